Partial Class UcRaccoglitoreVisualizzatore
    Inherits System.Windows.Forms.UserControl

End Class
