''' <summary>
''' Requests a ranking from the web service when the form appears. On completion it hides the update
''' notice and lists, one per line in a label, the Item attribute of each child of the returned
''' XML's first node.
''' </summary>
Public Class FrmTop100

    ''' <summary>
    ''' Gestisce l'evento visualizzazione della maschera. 
    ''' </summary>
    Private Sub FrmTop100_Shown(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.Shown

        'Aggiungo l'handler
        RemoveHandler WS.P004Completed, AddressOf Me.WS_P004Completed
        ' Removing before adding leaves a single subscription, so one completion is not handled
        ' twice.
        AddHandler WS.P004Completed, AddressOf Me.WS_P004Completed

        LblControlloAggiornamenti.Visible = True
        LblClassifica.Text = ""
        Try
            WS.P004Async(PwdWs, Ck, System.Guid.NewGuid())
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Gestisce l'evento di caricamento completato del WS. 
    ''' </summary>
    Private Sub WS_P004Completed(ByVal sender As Object, _
                                   ByVal e As GarraTix.WebReference.P004CompletedEventArgs)
        LblControlloAggiornamenti.Visible = False
        If e.Error Is Nothing Then
            If e.Result <> "" Then
                Dim myNode As Xml.XmlNode
                Try
                    Dim myXmlDoc As New Xml.XmlDocument
                    myXmlDoc.LoadXml(e.Result)
                    For Each myNode In myXmlDoc.FirstChild
                        ' A node lacking Item throws, ending the loop but keeping the lines
                        ' already appended.
                        LblClassifica.Text &= myNode.Attributes("Item").InnerXml & vbCrLf
                    Next
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

End Class
