Partial Class frmFacturaRomanaLocal
    Inherits System.Windows.Forms.Form

End Class
