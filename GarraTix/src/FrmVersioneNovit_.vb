''' <summary>
''' On load, records the running version in Voci once, inserting a VersioneNovità row only if a
''' count finds none, then puts the version in the title and loads Varie\ChangeLog\info.rtf into
''' Rtf1.
''' </summary>
Public Class FrmVersioneNovità
    Private Sub FrmVersioneNovità_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim VersioneCorrente As String = My.Application.Info.Version.ToString
        If Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'VersioneNovità' and Voce = '" & VersioneCorrente & "'", True) = 0 Then
            Dbl.ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) values ('VersioneNovità','" & VersioneCorrente & "','-')", False)
        End If
        Me.Text = "Novità versione v." & VersioneCorrente
        Rtf1.LoadFile(My.Application.Info.DirectoryPath & "\Varie\ChangeLog\info.rtf", RichTextBoxStreamType.RichText)
    End Sub
End Class
