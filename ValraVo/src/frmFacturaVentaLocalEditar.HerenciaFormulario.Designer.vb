Partial Class frmFacturaVentaLocalEditar
    Inherits System.Windows.Forms.Form

End Class
