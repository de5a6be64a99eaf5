<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFacturaVentaLocalEditar
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnEmitir As System.Windows.Forms.Button
    Friend WithEvents btEnviarHacienda As System.Windows.Forms.Button
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents grdatosventas As System.Windows.Forms.GroupBox
    Friend WithEvents btnenviaremail As System.Windows.Forms.Button
    Friend WithEvents txtcopiaCorreo As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDocu As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Totales As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lbltotaltotal As System.Windows.Forms.Label
    Friend WithEvents txtcodpro As System.Windows.Forms.TextBox
    Friend WithEvents txtubicacion As System.Windows.Forms.TextBox
    Friend WithEvents txtterminal As System.Windows.Forms.TextBox
    Friend WithEvents txtsucursal As System.Windows.Forms.TextBox
    Friend WithEvents btn_quitarPro As System.Windows.Forms.Button
    Friend WithEvents btn_agregarPro As System.Windows.Forms.Button
    Friend WithEvents btn_buscar As System.Windows.Forms.Button
    Friend WithEvents DGVFACTURA As System.Windows.Forms.DataGridView
    Friend WithEvents lbltotaltotalOM As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblmonedaExtrangera As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents gbtotalesmonedext As System.Windows.Forms.GroupBox
    Friend WithEvents lblmonedaExtrangera5 As System.Windows.Forms.Label
    Friend WithEvents lblmonedaExtrangera4 As System.Windows.Forms.Label
    Friend WithEvents lblmonedaExtrangera3 As System.Windows.Forms.Label
    Friend WithEvents lblmonedaExtrangera1 As System.Windows.Forms.Label
    Friend WithEvents lblimpuestosOM As System.Windows.Forms.Label
    Friend WithEvents lblsubtotal2OM As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lbldescuentosOM As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lblsubtotal1OM As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblimpuestos As System.Windows.Forms.Label
    Friend WithEvents lblsubtotal2 As System.Windows.Forms.Label
    Friend WithEvents lbldescuentos As System.Windows.Forms.Label
    Friend WithEvents lblsubtotal1 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtdesccompra As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents grbdatoslinea As System.Windows.Forms.GroupBox
    Friend WithEvents btnAfiliados As System.Windows.Forms.Button
    Friend WithEvents lblAfiliado As System.Windows.Forms.Label
    Friend WithEvents grbClientes As System.Windows.Forms.GroupBox
    Friend WithEvents txtbuscarClientes As System.Windows.Forms.Button
    Friend WithEvents txttipocambio As System.Windows.Forms.TextBox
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
    Friend WithEvents btn_pantallanueva As System.Windows.Forms.Button
    Friend WithEvents btn_cerrarf As System.Windows.Forms.Button
    Friend WithEvents btn_cambioprecio As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtprecio As System.Windows.Forms.TextBox
    Friend WithEvents cbk_exonerarimp As CheckBox
    Friend WithEvents lblHacienda As Label
    Friend WithEvents btn_newcliente As Button
    Friend WithEvents ck_sinCovar As CheckBox
    Friend WithEvents Btn_actualziar_estado As Button
    Friend WithEvents btn_buscar_otras_sucr As Button
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents lblExoneracionActiva As Label
    Friend WithEvents btnAgregarExoneracion As Button
    Friend WithEvents btn_traerpeso As Button
    Friend WithEvents chkPrecioVenta3 As CheckBox
    Friend WithEvents chkPrecioVenta2 As CheckBox
End Class
