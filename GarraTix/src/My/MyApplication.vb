' When a network-deployed application runs for the first time, its Start-menu shortcut file is
' copied to the desktop. The copy is made once per installed version, and none of this code is
' compiled in the Test configuration.
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Security.Permissions
Imports System.IO
Imports System.Deployment.Application


Namespace My
    Partial Friend Class MyApplication

#If Not CONFIG = "Test" Then
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As StartupEventArgs) _
Handles Me.Startup
            Try
                CheckForShortcut()
            Catch ex As Exception
                ' Any failure, such as a missing source shortcut, is shown to the user rather than
                ' stopping startup.
                MessageBox.Show(ex.Message)
            End Try

        End Sub

        Private Shared Sub CheckForShortcut()
            ' This guard avoids reading CurrentDeployment, which throws when the application was
            ' not network deployed.
            If (ApplicationDeployment.IsNetworkDeployed) Then
                Dim AD As ApplicationDeployment = ApplicationDeployment.CurrentDeployment
                If AD.IsFirstRun Then
                    Dim target As String = _
                    Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & _
                    "\Francobollino.appref-ms"

                    Dim source As String = _
                    Environment.GetFolderPath(Environment.SpecialFolder.Programs) & _
                    "\BellaTix Informatica\Francobollino.appref-ms"
                    ' Passing True overwrites an existing desktop shortcut.
                    File.Copy(source, target, True)
                End If
            End If
        End Sub

#End If


    End Class
End Namespace
