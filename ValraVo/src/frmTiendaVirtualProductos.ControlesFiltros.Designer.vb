Partial Class frmTiendaVirtualProductos
    Inherits System.Windows.Forms.Form

    Friend WithEvents DGVClientesPadre As DataGridView
    Friend WithEvents Label10 As Label
    Friend WithEvents btnDevolverUnidadCliente As Button
    Friend WithEvents btnQuitarUnidadCliente As Button
    Friend WithEvents checkClienteTienda As DataGridViewCheckBoxColumn
    Friend WithEvents checkClientePadre As DataGridViewCheckBoxColumn
    Friend WithEvents chkNoReservados As CheckBox
    Friend WithEvents chkReservadosSincronizados As CheckBox
    Friend WithEvents chkReservadosNoSincronizados As CheckBox
    Friend WithEvents chkReservadosNoExistentePV As CheckBox
    Friend WithEvents chkSoloOrigen As CheckBox
    Friend WithEvents btnListadoProductos As Button
    Friend WithEvents filterProductosPV As TextBox
    Friend WithEvents filterClientesPV As TextBox
End Class
