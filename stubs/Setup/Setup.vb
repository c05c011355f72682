' Stand-in for the ClickOnce bootstrapper Data\Programma\Setup.exe that the installer launches, which
' installed the program and started it. Here the program's files lie beside this exe (the installer's
' build copies them into Data/Programma/), so it only starts GarraTix.exe from its own folder.
Module Setup
    Sub Main()
        System.Diagnostics.Process.Start(System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "GarraTix.exe"))
    End Sub
End Module
