''' <summary>
''' When IsModello is true, hides UcRV's Tbc, Sep10 and export menu and passes the flag to UcRV.
''' </summary>
Public Class FrmRaccoglitoriElenco

    Public Sub New(ByVal IsModello As Boolean)
        InitializeComponent()
        UcRV.Tbc.Visible = Not IsModello
        UcRV.IsModello = IsModello
        UcRV.Sep10.Visible = Not IsModello
        UcRV.MnuEsportazione.Visible = Not IsModello
    End Sub

End Class
