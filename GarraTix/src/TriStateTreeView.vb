''' <summary>
''' The state of a node's check box. The value is the node's index in the state image list:
''' 1 unchecked, 2 checked, 3 partly checked (some children checked).
''' </summary>
Public Enum CheckBoxState
    Unchecked = 1
    Checked = 2
    Indeterminate = 3
End Enum

''' <summary>
''' A TreeView whose nodes carry a three-state check box drawn from the state image list. Checking
''' or unchecking a node (click on its box, or Space) sets all its descendants alike; each parent
''' then becomes checked, unchecked or indeterminate from its children.
''' </summary>
Public Class TriStateTreeView
    Inherits TreeView

    Public Sub New(ByVal StateImages As ImageList)
        Me.StateImageList = StateImages
    End Sub

    Public Function AddTreeNode(ByVal Nodes As TreeNodeCollection, ByVal Text As String, ByVal ImageIndex As Integer, ByVal State As CheckBoxState) As TreeNode
        Dim nodo As TreeNode = Nodes.Add(Text)
        nodo.ImageIndex = ImageIndex
        nodo.SelectedImageIndex = ImageIndex
        nodo.StateImageIndex = State
        Return nodo
    End Function

    Public Function GetTreeNodeState(ByVal Nodo As TreeNode) As CheckBoxState
        Return Nodo.StateImageIndex
    End Function

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Dim info As TreeViewHitTestInfo = HitTest(e.Location)
        If e.Button = MouseButtons.Left AndAlso info.Location = TreeViewHitTestLocations.StateImage Then CambiaStato(info.Node)
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Space AndAlso SelectedNode IsNot Nothing Then CambiaStato(SelectedNode)
        MyBase.OnKeyDown(e)
    End Sub

    Private Sub CambiaStato(ByVal Nodo As TreeNode)
        If Not Me.Enabled Then Exit Sub
        ' An indeterminate node becomes checked, like an unchecked one.
        ImpostaStato(Nodo, IIf(GetTreeNodeState(Nodo) = CheckBoxState.Checked, CheckBoxState.Unchecked, CheckBoxState.Checked))
        Dim padre As TreeNode = Nodo.Parent
        Do While padre IsNot Nothing
            Dim selezionati As Integer = 0
            Dim deselezionati As Integer = 0
            For Each figlio As TreeNode In padre.Nodes
                If GetTreeNodeState(figlio) = CheckBoxState.Checked Then selezionati += 1
                If GetTreeNodeState(figlio) = CheckBoxState.Unchecked Then deselezionati += 1
            Next
            If selezionati = padre.Nodes.Count Then
                padre.StateImageIndex = CheckBoxState.Checked
            ElseIf deselezionati = padre.Nodes.Count Then
                padre.StateImageIndex = CheckBoxState.Unchecked
            Else
                padre.StateImageIndex = CheckBoxState.Indeterminate
            End If
            padre = padre.Parent
        Loop
    End Sub

    Private Sub ImpostaStato(ByVal Nodo As TreeNode, ByVal Stato As CheckBoxState)
        Nodo.StateImageIndex = Stato
        For Each figlio As TreeNode In Nodo.Nodes
            ImpostaStato(figlio, Stato)
        Next
    End Sub
End Class
