Partial Class frmFacturaVentaRestau
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtmondeda As System.Windows.Forms.ComboBox
    Friend WithEvents txtmedioPago As System.Windows.Forms.ComboBox
    Friend WithEvents txtplazocredito As System.Windows.Forms.ComboBox
    Friend WithEvents txtCondicionVenta As System.Windows.Forms.ComboBox
    Friend WithEvents txtobservaciones As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtnombreCliente As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnTicketHacienda As System.Windows.Forms.Button
    Friend WithEvents lblHacienda As System.Windows.Forms.Label
    Friend WithEvents btn_pantallanueva As System.Windows.Forms.Button
    Friend WithEvents btn_cerrarf As System.Windows.Forms.Button

    Friend WithEvents btn_cambioprecio As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtprecio As System.Windows.Forms.TextBox
    Friend WithEvents cbk_exonerarimp As System.Windows.Forms.CheckBox
    Friend WithEvents btn_newcliente As System.Windows.Forms.Button

    Friend WithEvents ck_sinCovar As System.Windows.Forms.CheckBox
    Friend WithEvents btn_pro15 As System.Windows.Forms.Button

    Friend WithEvents btn_pro14 As System.Windows.Forms.Button

    Friend WithEvents btn_pro13 As System.Windows.Forms.Button

    Friend WithEvents btn_pro12 As System.Windows.Forms.Button

    Friend WithEvents btn_pro11 As System.Windows.Forms.Button

    Friend WithEvents btn_pro10 As System.Windows.Forms.Button

    Friend WithEvents btn_pro9 As System.Windows.Forms.Button

    Friend WithEvents btn_pro8 As System.Windows.Forms.Button

    Friend WithEvents btn_pro7 As System.Windows.Forms.Button

    Friend WithEvents btn_pro6 As System.Windows.Forms.Button

    Friend WithEvents btn_pro5 As System.Windows.Forms.Button

    Friend WithEvents btn_pro4 As System.Windows.Forms.Button

    Friend WithEvents btn_pro3 As System.Windows.Forms.Button

    Friend WithEvents btn_pro2 As System.Windows.Forms.Button

    Friend WithEvents btn_pro1 As System.Windows.Forms.Button

    Friend WithEvents btn_fc As System.Windows.Forms.Button

    Friend WithEvents btn_0 As System.Windows.Forms.Button

    Friend WithEvents btn_OPEN_CACL As System.Windows.Forms.Button

    Friend WithEvents btn_9 As System.Windows.Forms.Button

    Friend WithEvents btn_8 As System.Windows.Forms.Button

    Friend WithEvents btn_7 As System.Windows.Forms.Button

    Friend WithEvents btn_6 As System.Windows.Forms.Button

    Friend WithEvents btn_5 As System.Windows.Forms.Button

    Friend WithEvents btn_4 As System.Windows.Forms.Button

    Friend WithEvents btn_3 As System.Windows.Forms.Button

    Friend WithEvents btn_2 As System.Windows.Forms.Button

    Friend WithEvents btn_1 As System.Windows.Forms.Button

    Friend WithEvents btn_punto As System.Windows.Forms.Button

    Friend WithEvents btn_imp_serv As System.Windows.Forms.Button

    Friend WithEvents Btn_actualziar_estado As System.Windows.Forms.Button

    Friend WithEvents btnUsuarioVenta As System.Windows.Forms.Button

    Friend WithEvents BTN_Print_Pedido As System.Windows.Forms.Button

    Friend WithEvents btnSeleccionarMesa As System.Windows.Forms.Button
    Friend WithEvents lblExoneracionActiva As Label
End Class
