Imports System.Windows.Forms

Public Class ListViewPlus
    Inherits ListView
    Private WithEvents _tm As Windows.Forms.Timer
    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        ' Only the first change starts the timer; later changes within its 100 ms window add no
        ' further event.
        If Me._tm.Enabled = False Then
            Me._tm.Enabled = True
            Me._tm.Start()
        End If
    End Sub
    Public Sub New()
        MyBase.New()
        Me._tm = New Windows.Forms.Timer
        Me._tm.Interval = 100
        Me._tm.Enabled = False
    End Sub
    Private Sub _tm_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tm.Tick
        ' Raised once per window, on the UI thread. Not for a disposed list: Mono clears its items,
        ' which starts the timer once more after the form is gone.
        If Not IsDisposed Then MyBase.OnSelectedIndexChanged(e)
        Me._tm.Enabled = False
        Me._tm.Stop()
    End Sub
End Class
