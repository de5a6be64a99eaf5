<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFacturaRomanaLocal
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

    Friend WithEvents btnEmitir As Button
    Friend WithEvents btEnviarHacienda As Button
    Friend WithEvents btnImprimir As Button
    Friend WithEvents grdatosventas As GroupBox
    Friend WithEvents btnenviaremail As Button
    Friend WithEvents txtcopiaCorreo As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtDocu As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtCantidad As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Totales As GroupBox
    Friend WithEvents Label19 As Label
    Friend WithEvents lbltotaltotal As Label
    Friend WithEvents txtcodpro As TextBox
    Friend WithEvents txtubicacion As TextBox
    Friend WithEvents txtterminal As TextBox
    Friend WithEvents txtsucursal As TextBox
    Friend WithEvents btn_quitarPro As Button
    Friend WithEvents btn_agregarPro As Button
    Friend WithEvents btn_buscar As Button
    Friend WithEvents DGVFACTURA As DataGridView
    Friend WithEvents lbltotaltotalOM As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents lblmonedaExtrangera As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents gbtotalesmonedext As GroupBox
    Friend WithEvents lblmonedaExtrangera5 As Label
    Friend WithEvents lblmonedaExtrangera4 As Label
    Friend WithEvents lblmonedaExtrangera3 As Label
    Friend WithEvents lblmonedaExtrangera1 As Label
    Friend WithEvents lblimpuestosOM As Label
    Friend WithEvents lblsubtotal2OM As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents lbldescuentosOM As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents lblsubtotal1OM As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents lblimpuestos As Label
    Friend WithEvents lblsubtotal2 As Label
    Friend WithEvents lbldescuentos As Label
    Friend WithEvents lblsubtotal1 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents txtdesccompra As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents grbdatoslinea As GroupBox
    Friend WithEvents btnAfiliados As Button
    Friend WithEvents lblAfiliado As Label
    Friend WithEvents grbClientes As GroupBox
    Friend WithEvents txtbuscarClientes As Button
    Friend WithEvents txttipocambio As TextBox
    Friend WithEvents txtmondeda As ComboBox
    Friend WithEvents txtmedioPago As ComboBox
    Friend WithEvents txtplazocredito As ComboBox
    Friend WithEvents txtCondicionVenta As ComboBox
    Friend WithEvents txtobservaciones As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtnombreCliente As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btnTicketHacienda As Button
    Friend WithEvents lblHacienda As Label
    Friend WithEvents btn_pantallanueva As Button
    Friend WithEvents btn_cerrarf As Button
    Friend WithEvents btn_cambioprecio As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents txtprecio As TextBox
    Friend WithEvents cbk_exonerarimp As CheckBox
    Friend WithEvents btn_newcliente As Button
    Friend WithEvents ck_sinCovar As CheckBox
    Friend WithEvents btn_buscar_otras_sucr As Button
    Friend WithEvents lblExoneracionActiva As Label
    Friend WithEvents btnAgregarExoneracion As Button
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents btn_traerpeso As Button
    Friend WithEvents chkPrecioVenta3 As CheckBox
    Friend WithEvents chkPrecioVenta2 As CheckBox
End Class
