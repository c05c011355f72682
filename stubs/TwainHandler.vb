' Stand-in for the TWAIN scanner (a device that cannot be had here). A "scan" takes the image
' files with the given extension from the folder named by the CartellaScanner setting in the
' program's .config file, copies each into Dir (the temp folder when Dir is empty) as a new file,
' and returns the copies' paths. No setting or no files means nothing was scanned.
Namespace Utilità.Scanner

    Public Class TwainHandler
        Public Shared Function ScanImages(ByVal Dir As String, ByVal Ext As String) As Collection
            Dim scansioni As New Collection
            ' From the .config file itself: once a web-service proxy is made, Mono's AppSettings answers
            ' from an empty web configuration.
            Dim voce = System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None).AppSettings.Settings("CartellaScanner")
            Dim cartella As String = If(voce Is Nothing, Nothing, voce.Value)
            If String.IsNullOrEmpty(cartella) OrElse Not IO.Directory.Exists(cartella) Then Return scansioni
            If Dir = "" Then Dir = IO.Path.GetTempPath
            Dim fogli As String() = IO.Directory.GetFiles(cartella, "*." & Ext)
            Array.Sort(fogli)
            For Each foglio As String In fogli
                Dim copia As String = IO.Path.Combine(Dir, Guid.NewGuid.ToString & "." & Ext)
                IO.File.Copy(foglio, copia)
                scansioni.Add(copia)
            Next
            Return scansioni
        End Function
    End Class

End Namespace
