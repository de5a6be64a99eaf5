<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFacturaVentaVer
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

    Friend WithEvents gruDatoscliente As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtnombreCliente As TextBox
    Friend WithEvents txtobservaciones As TextBox
    Friend WithEvents txttipocambio As TextBox
    Friend WithEvents txtmondeda As ComboBox
    Friend WithEvents txtmedioPago As ComboBox
    Friend WithEvents txtplazocredito As ComboBox
    Friend WithEvents txtCondicionVenta As ComboBox
    Friend WithEvents btnEmitir As Button
    Friend WithEvents btnImprimir As Button
    Friend WithEvents btnenviaremail As Button
    Friend WithEvents txtcopiaCorreo As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Factura As TabControl
    Friend WithEvents tbventa As TabPage
    Friend WithEvents grdatosventas As GroupBox
    Friend WithEvents DGVFACTURA As DataGridView
    Friend WithEvents txtubicacion As TextBox
    Friend WithEvents txtterminal As TextBox
    Friend WithEvents txtsucursal As TextBox
    Friend WithEvents Totales As GroupBox
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents gbtotalesmonedext As GroupBox
    Friend WithEvents lblmonedaExtrangera5 As Label
    Friend WithEvents lbltotaltotalOM As Label
    Friend WithEvents lblmonedaExtrangera4 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents lblmonedaExtrangera3 As Label
    Friend WithEvents lblmonedaExtrangera1 As Label
    Friend WithEvents lblimpuestosOM As Label
    Friend WithEvents lblmonedaExtrangera As Label
    Friend WithEvents lblsubtotal2OM As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents lbldescuentosOM As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents lblsubtotal1OM As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents lbltotaltotal As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents lblimpuestos As Label
    Friend WithEvents lblsubtotal2 As Label
    Friend WithEvents lbldescuentos As Label
    Friend WithEvents lblsubtotal1 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txtDocu As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents TBDtaPagos As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lbldias As Label
    Friend WithEvents lblfechaPago As Label
    Friend WithEvents lblfechacreacion As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents DGVHistorypagos As DataGridView
    Friend WithEvents GBTipoCambio As GroupBox
    Friend WithEvents lblnewTC As Label
    Friend WithEvents lblnewmone As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents LblNEWMonto As Label
    Friend WithEvents lblHacienda As Label
    Friend WithEvents btnTicketHacienda As Button
    Friend WithEvents btEnviarHacienda As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label44 As Label
    Friend WithEvents lblbalance As Label
    Friend WithEvents Label49 As Label
    Friend WithEvents lblcantNC As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents lbltotaldeNC As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents lblultimomoviento As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents lblmontoPa As Label
    Friend WithEvents d As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents lblmontoPE As Label
    Friend WithEvents s As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents lblmontoFac As Label
    Friend WithEvents e As Label
    Friend WithEvents Btn_actualziar_estado As Button
    Friend WithEvents lblcantND As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents btnReversarPago As Button
End Class
