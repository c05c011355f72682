Partial Class FrmXRayC
    Inherits System.Windows.Forms.Form

End Class
