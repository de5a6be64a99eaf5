Partial Class frmFacturaVentaVer
    Inherits System.Windows.Forms.Form

End Class
