Partial Class frmFacturaCompraVer
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFacturaCompraVer))
        Me.gruDatoscliente = New System.Windows.Forms.GroupBox()
        Me.CBActividadEconomica = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txttipocambio = New System.Windows.Forms.TextBox()
        Me.txtmondeda = New System.Windows.Forms.ComboBox()
        Me.txtmedioPago = New System.Windows.Forms.ComboBox()
        Me.txtplazocredito = New System.Windows.Forms.ComboBox()
        Me.txtCondicionVenta = New System.Windows.Forms.ComboBox()
        Me.txtobservaciones = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtnombreCliente = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnEmitir = New System.Windows.Forms.Button()
        Me.btEnviarHacienda = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.btnenviaremail = New System.Windows.Forms.Button()
        Me.txtcopiaCorreo = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Factura = New System.Windows.Forms.TabControl()
        Me.tbventa = New System.Windows.Forms.TabPage()
        Me.grdatosventas = New System.Windows.Forms.GroupBox()
        Me.DGVFACTURA = New System.Windows.Forms.DataGridView()
        Me.txtubicacion = New System.Windows.Forms.TextBox()
        Me.txtterminal = New System.Windows.Forms.TextBox()
        Me.txtsucursal = New System.Windows.Forms.TextBox()
        Me.Totales = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.gbtotalesmonedext = New System.Windows.Forms.GroupBox()
        Me.lblmonedaExtrangera5 = New System.Windows.Forms.Label()
        Me.lbltotaltotalOM = New System.Windows.Forms.Label()
        Me.lblmonedaExtrangera4 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblmonedaExtrangera3 = New System.Windows.Forms.Label()
        Me.lblmonedaExtrangera1 = New System.Windows.Forms.Label()
        Me.lblimpuestosOM = New System.Windows.Forms.Label()
        Me.lblmonedaExtrangera = New System.Windows.Forms.Label()
        Me.lblsubtotal2OM = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lbldescuentosOM = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblsubtotal1OM = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lbltotaltotal = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblimpuestos = New System.Windows.Forms.Label()
        Me.lblsubtotal2 = New System.Windows.Forms.Label()
        Me.lbldescuentos = New System.Windows.Forms.Label()
        Me.lblsubtotal1 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDocu = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TBDtaPagos = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GBTipoCambio = New System.Windows.Forms.GroupBox()
        Me.lblnewTC = New System.Windows.Forms.Label()
        Me.lblnewmone = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.LblNEWMonto = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblcantND = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblbalance = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.lblcantNC = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lbltotaldeNC = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.lblultimomoviento = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblmontoPa = New System.Windows.Forms.Label()
        Me.d = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblmontoPE = New System.Windows.Forms.Label()
        Me.s = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblmontoFac = New System.Windows.Forms.Label()
        Me.e = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lbldias = New System.Windows.Forms.Label()
        Me.lblfechaPago = New System.Windows.Forms.Label()
        Me.lblfechacreacion = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.DGVHistorypagos = New System.Windows.Forms.DataGridView()
        Me.lblHacienda = New System.Windows.Forms.Label()
        Me.btnReversarPago = New System.Windows.Forms.Button()
        Me.cbmPorcentaje = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbCondicionImpuesto = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.cmbTipoMensaje = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnConfirmarRecepcionXML = New System.Windows.Forms.Button()
        Me.checkEsGasto = New System.Windows.Forms.CheckBox()
        Me.gpboxRecepcionDocumentoXML = New System.Windows.Forms.GroupBox()
        Me.gruDatoscliente.SuspendLayout()
        Me.Factura.SuspendLayout()
        Me.tbventa.SuspendLayout()
        Me.grdatosventas.SuspendLayout()
        CType(Me.DGVFACTURA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Totales.SuspendLayout()
        Me.gbtotalesmonedext.SuspendLayout()
        Me.TBDtaPagos.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GBTipoCambio.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DGVHistorypagos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpboxRecepcionDocumentoXML.SuspendLayout()
        Me.SuspendLayout()
        '
        'gruDatoscliente
        '
        Me.gruDatoscliente.Controls.Add(Me.CBActividadEconomica)
        Me.gruDatoscliente.Controls.Add(Me.Label23)
        Me.gruDatoscliente.Controls.Add(Me.txttipocambio)
        Me.gruDatoscliente.Controls.Add(Me.txtmondeda)
        Me.gruDatoscliente.Controls.Add(Me.txtmedioPago)
        Me.gruDatoscliente.Controls.Add(Me.txtplazocredito)
        Me.gruDatoscliente.Controls.Add(Me.txtCondicionVenta)
        Me.gruDatoscliente.Controls.Add(Me.txtobservaciones)
        Me.gruDatoscliente.Controls.Add(Me.Label7)
        Me.gruDatoscliente.Controls.Add(Me.txtnombreCliente)
        Me.gruDatoscliente.Controls.Add(Me.Label5)
        Me.gruDatoscliente.Controls.Add(Me.Label6)
        Me.gruDatoscliente.Controls.Add(Me.Label4)
        Me.gruDatoscliente.Controls.Add(Me.Label3)
        Me.gruDatoscliente.Controls.Add(Me.Label2)
        Me.gruDatoscliente.Controls.Add(Me.Label1)
        Me.gruDatoscliente.Location = New System.Drawing.Point(822, 14)
        Me.gruDatoscliente.Name = "gruDatoscliente"
        Me.gruDatoscliente.Size = New System.Drawing.Size(359, 231)
        Me.gruDatoscliente.TabIndex = 0
        Me.gruDatoscliente.TabStop = False
        Me.gruDatoscliente.Text = "Información Proveedor"
        '
        'CBActividadEconomica
        '
        Me.CBActividadEconomica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBActividadEconomica.FormattingEnabled = True
        Me.CBActividadEconomica.Location = New System.Drawing.Point(103, 196)
        Me.CBActividadEconomica.Name = "CBActividadEconomica"
        Me.CBActividadEconomica.Size = New System.Drawing.Size(250, 21)
        Me.CBActividadEconomica.TabIndex = 509
        Me.CBActividadEconomica.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(-2, 199)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(110, 13)
        Me.Label23.TabIndex = 508
        Me.Label23.Text = "Actividad Económica:"
        Me.Label23.Visible = False
        '
        'txttipocambio
        '
        Me.txttipocambio.Enabled = False
        Me.txttipocambio.Location = New System.Drawing.Point(267, 123)
        Me.txttipocambio.Name = "txttipocambio"
        Me.txttipocambio.Size = New System.Drawing.Size(80, 20)
        Me.txttipocambio.TabIndex = 13
        '
        'txtmondeda
        '
        Me.txtmondeda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmondeda.FormattingEnabled = True
        Me.txtmondeda.Location = New System.Drawing.Point(103, 123)
        Me.txtmondeda.Name = "txtmondeda"
        Me.txtmondeda.Size = New System.Drawing.Size(83, 21)
        Me.txtmondeda.TabIndex = 12
        '
        'txtmedioPago
        '
        Me.txtmedioPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmedioPago.FormattingEnabled = True
        Me.txtmedioPago.Location = New System.Drawing.Point(103, 98)
        Me.txtmedioPago.Name = "txtmedioPago"
        Me.txtmedioPago.Size = New System.Drawing.Size(164, 21)
        Me.txtmedioPago.TabIndex = 4
        '
        'txtplazocredito
        '
        Me.txtplazocredito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtplazocredito.FormattingEnabled = True
        Me.txtplazocredito.Location = New System.Drawing.Point(102, 73)
        Me.txtplazocredito.Name = "txtplazocredito"
        Me.txtplazocredito.Size = New System.Drawing.Size(164, 21)
        Me.txtplazocredito.TabIndex = 3
        '
        'txtCondicionVenta
        '
        Me.txtCondicionVenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtCondicionVenta.FormattingEnabled = True
        Me.txtCondicionVenta.Location = New System.Drawing.Point(102, 48)
        Me.txtCondicionVenta.Name = "txtCondicionVenta"
        Me.txtCondicionVenta.Size = New System.Drawing.Size(164, 21)
        Me.txtCondicionVenta.TabIndex = 2
        '
        'txtobservaciones
        '
        Me.txtobservaciones.Location = New System.Drawing.Point(102, 150)
        Me.txtobservaciones.MaxLength = 160
        Me.txtobservaciones.Multiline = True
        Me.txtobservaciones.Name = "txtobservaciones"
        Me.txtobservaciones.Size = New System.Drawing.Size(245, 40)
        Me.txtobservaciones.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(21, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Observaciones:"
        '
        'txtnombreCliente
        '
        Me.txtnombreCliente.Location = New System.Drawing.Point(102, 25)
        Me.txtnombreCliente.MaxLength = 80
        Me.txtnombreCliente.Name = "txtnombreCliente"
        Me.txtnombreCliente.Size = New System.Drawing.Size(245, 20)
        Me.txtnombreCliente.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(200, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Tipo Cambio:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(53, 127)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Moneda:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(35, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Medio Pago:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(30, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Plazo Crédito:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Condición Venta:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nombre Proveedor:"
        '
        'btnEmitir
        '
        Me.btnEmitir.Location = New System.Drawing.Point(767, 251)
        Me.btnEmitir.Name = "btnEmitir"
        Me.btnEmitir.Size = New System.Drawing.Size(228, 23)
        Me.btnEmitir.TabIndex = 3
        Me.btnEmitir.Text = "PAGO | ABONO"
        Me.btnEmitir.UseVisualStyleBackColor = True
        '
        'btEnviarHacienda
        '
        Me.btEnviarHacienda.Location = New System.Drawing.Point(770, 284)
        Me.btEnviarHacienda.Name = "btEnviarHacienda"
        Me.btEnviarHacienda.Size = New System.Drawing.Size(225, 23)
        Me.btEnviarHacienda.TabIndex = 4
        Me.btEnviarHacienda.Text = "ENVIAR HACIENDA"
        Me.btEnviarHacienda.UseVisualStyleBackColor = True
        Me.btEnviarHacienda.Visible = False
        '
        'btnImprimir
        '
        Me.btnImprimir.Location = New System.Drawing.Point(1004, 280)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(225, 23)
        Me.btnImprimir.TabIndex = 5
        Me.btnImprimir.Text = "IMPRIMIR"
        Me.btnImprimir.UseVisualStyleBackColor = True
        Me.btnImprimir.Visible = False
        '
        'btnenviaremail
        '
        Me.btnenviaremail.Location = New System.Drawing.Point(770, 319)
        Me.btnenviaremail.Name = "btnenviaremail"
        Me.btnenviaremail.Size = New System.Drawing.Size(225, 23)
        Me.btnenviaremail.TabIndex = 7
        Me.btnenviaremail.Text = "ENVIAR EMAIL "
        Me.btnenviaremail.UseVisualStyleBackColor = True
        Me.btnenviaremail.Visible = False
        '
        'txtcopiaCorreo
        '
        Me.txtcopiaCorreo.Location = New System.Drawing.Point(1004, 320)
        Me.txtcopiaCorreo.MaxLength = 100
        Me.txtcopiaCorreo.Name = "txtcopiaCorreo"
        Me.txtcopiaCorreo.Size = New System.Drawing.Size(225, 20)
        Me.txtcopiaCorreo.TabIndex = 6
        Me.txtcopiaCorreo.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1008, 304)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Copiar en Email:"
        Me.Label8.Visible = False
        '
        'Factura
        '
        Me.Factura.Controls.Add(Me.tbventa)
        Me.Factura.Controls.Add(Me.TBDtaPagos)
        Me.Factura.Location = New System.Drawing.Point(1, 6)
        Me.Factura.Name = "Factura"
        Me.Factura.SelectedIndex = 0
        Me.Factura.Size = New System.Drawing.Size(763, 592)
        Me.Factura.TabIndex = 9
        '
        'tbventa
        '
        Me.tbventa.Controls.Add(Me.grdatosventas)
        Me.tbventa.Location = New System.Drawing.Point(4, 22)
        Me.tbventa.Name = "tbventa"
        Me.tbventa.Padding = New System.Windows.Forms.Padding(3)
        Me.tbventa.Size = New System.Drawing.Size(755, 566)
        Me.tbventa.TabIndex = 0
        Me.tbventa.Text = "Factura"
        Me.tbventa.UseVisualStyleBackColor = True
        '
        'grdatosventas
        '
        Me.grdatosventas.Controls.Add(Me.DGVFACTURA)
        Me.grdatosventas.Controls.Add(Me.txtubicacion)
        Me.grdatosventas.Controls.Add(Me.txtterminal)
        Me.grdatosventas.Controls.Add(Me.txtsucursal)
        Me.grdatosventas.Controls.Add(Me.Totales)
        Me.grdatosventas.Controls.Add(Me.Label13)
        Me.grdatosventas.Controls.Add(Me.Label12)
        Me.grdatosventas.Controls.Add(Me.Label11)
        Me.grdatosventas.Controls.Add(Me.txtDocu)
        Me.grdatosventas.Controls.Add(Me.Label10)
        Me.grdatosventas.Location = New System.Drawing.Point(3, 5)
        Me.grdatosventas.Name = "grdatosventas"
        Me.grdatosventas.Size = New System.Drawing.Size(746, 510)
        Me.grdatosventas.TabIndex = 6
        Me.grdatosventas.TabStop = False
        Me.grdatosventas.Text = "Datos de Compra"
        '
        'DGVFACTURA
        '
        Me.DGVFACTURA.AllowUserToAddRows = False
        Me.DGVFACTURA.AllowUserToDeleteRows = False
        Me.DGVFACTURA.AllowUserToOrderColumns = True
        Me.DGVFACTURA.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVFACTURA.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVFACTURA.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVFACTURA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVFACTURA.Location = New System.Drawing.Point(12, 75)
        Me.DGVFACTURA.Name = "DGVFACTURA"
        Me.DGVFACTURA.ReadOnly = True
        Me.DGVFACTURA.Size = New System.Drawing.Size(728, 234)
        Me.DGVFACTURA.TabIndex = 28
        '
        'txtubicacion
        '
        Me.txtubicacion.Enabled = False
        Me.txtubicacion.Location = New System.Drawing.Point(75, 45)
        Me.txtubicacion.Name = "txtubicacion"
        Me.txtubicacion.Size = New System.Drawing.Size(83, 20)
        Me.txtubicacion.TabIndex = 24
        '
        'txtterminal
        '
        Me.txtterminal.Enabled = False
        Me.txtterminal.Location = New System.Drawing.Point(75, 20)
        Me.txtterminal.Name = "txtterminal"
        Me.txtterminal.Size = New System.Drawing.Size(83, 20)
        Me.txtterminal.TabIndex = 23
        '
        'txtsucursal
        '
        Me.txtsucursal.Enabled = False
        Me.txtsucursal.Location = New System.Drawing.Point(253, 44)
        Me.txtsucursal.Name = "txtsucursal"
        Me.txtsucursal.Size = New System.Drawing.Size(83, 20)
        Me.txtsucursal.TabIndex = 22
        '
        'Totales
        '
        Me.Totales.Controls.Add(Me.Label38)
        Me.Totales.Controls.Add(Me.Label37)
        Me.Totales.Controls.Add(Me.Label36)
        Me.Totales.Controls.Add(Me.Label35)
        Me.Totales.Controls.Add(Me.gbtotalesmonedext)
        Me.Totales.Controls.Add(Me.lbltotaltotal)
        Me.Totales.Controls.Add(Me.Label26)
        Me.Totales.Controls.Add(Me.lblimpuestos)
        Me.Totales.Controls.Add(Me.lblsubtotal2)
        Me.Totales.Controls.Add(Me.lbldescuentos)
        Me.Totales.Controls.Add(Me.lblsubtotal1)
        Me.Totales.Controls.Add(Me.Label19)
        Me.Totales.Controls.Add(Me.Label18)
        Me.Totales.Controls.Add(Me.Label17)
        Me.Totales.Controls.Add(Me.Label16)
        Me.Totales.Controls.Add(Me.Label15)
        Me.Totales.Location = New System.Drawing.Point(6, 345)
        Me.Totales.Name = "Totales"
        Me.Totales.Size = New System.Drawing.Size(734, 152)
        Me.Totales.TabIndex = 20
        Me.Totales.TabStop = False
        Me.Totales.Text = "Montos Totales"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(207, 115)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(46, 20)
        Me.Label38.TabIndex = 48
        Me.Label38.Text = "CRC"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(169, 87)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(29, 13)
        Me.Label37.TabIndex = 38
        Me.Label37.Text = "CRC"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(169, 68)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(29, 13)
        Me.Label36.TabIndex = 37
        Me.Label36.Text = "CRC"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(169, 48)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(29, 13)
        Me.Label35.TabIndex = 36
        Me.Label35.Text = "CRC"
        '
        'gbtotalesmonedext
        '
        Me.gbtotalesmonedext.Controls.Add(Me.lblmonedaExtrangera5)
        Me.gbtotalesmonedext.Controls.Add(Me.lbltotaltotalOM)
        Me.gbtotalesmonedext.Controls.Add(Me.lblmonedaExtrangera4)
        Me.gbtotalesmonedext.Controls.Add(Me.Label25)
        Me.gbtotalesmonedext.Controls.Add(Me.lblmonedaExtrangera3)
        Me.gbtotalesmonedext.Controls.Add(Me.lblmonedaExtrangera1)
        Me.gbtotalesmonedext.Controls.Add(Me.lblimpuestosOM)
        Me.gbtotalesmonedext.Controls.Add(Me.lblmonedaExtrangera)
        Me.gbtotalesmonedext.Controls.Add(Me.lblsubtotal2OM)
        Me.gbtotalesmonedext.Controls.Add(Me.Label30)
        Me.gbtotalesmonedext.Controls.Add(Me.lbldescuentosOM)
        Me.gbtotalesmonedext.Controls.Add(Me.Label29)
        Me.gbtotalesmonedext.Controls.Add(Me.lblsubtotal1OM)
        Me.gbtotalesmonedext.Controls.Add(Me.Label28)
        Me.gbtotalesmonedext.Controls.Add(Me.Label27)
        Me.gbtotalesmonedext.Location = New System.Drawing.Point(442, 13)
        Me.gbtotalesmonedext.Name = "gbtotalesmonedext"
        Me.gbtotalesmonedext.Size = New System.Drawing.Size(286, 133)
        Me.gbtotalesmonedext.TabIndex = 35
        Me.gbtotalesmonedext.TabStop = False
        Me.gbtotalesmonedext.Text = "Totales en :"
        '
        'lblmonedaExtrangera5
        '
        Me.lblmonedaExtrangera5.AutoSize = True
        Me.lblmonedaExtrangera5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera5.Location = New System.Drawing.Point(182, 100)
        Me.lblmonedaExtrangera5.Name = "lblmonedaExtrangera5"
        Me.lblmonedaExtrangera5.Size = New System.Drawing.Size(43, 20)
        Me.lblmonedaExtrangera5.TabIndex = 47
        Me.lblmonedaExtrangera5.Text = "Mod"
        '
        'lbltotaltotalOM
        '
        Me.lbltotaltotalOM.AutoSize = True
        Me.lbltotaltotalOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotaltotalOM.ForeColor = System.Drawing.Color.Red
        Me.lbltotaltotalOM.Location = New System.Drawing.Point(74, 99)
        Me.lbltotaltotalOM.Name = "lbltotaltotalOM"
        Me.lbltotaltotalOM.Size = New System.Drawing.Size(25, 25)
        Me.lbltotaltotalOM.TabIndex = 33
        Me.lbltotaltotalOM.Text = "0"
        '
        'lblmonedaExtrangera4
        '
        Me.lblmonedaExtrangera4.AutoSize = True
        Me.lblmonedaExtrangera4.Location = New System.Drawing.Point(171, 78)
        Me.lblmonedaExtrangera4.Name = "lblmonedaExtrangera4"
        Me.lblmonedaExtrangera4.Size = New System.Drawing.Size(28, 13)
        Me.lblmonedaExtrangera4.TabIndex = 46
        Me.lblmonedaExtrangera4.Text = "Mod"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(6, 99)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 25)
        Me.Label25.TabIndex = 32
        Me.Label25.Text = "Total:"
        '
        'lblmonedaExtrangera3
        '
        Me.lblmonedaExtrangera3.AutoSize = True
        Me.lblmonedaExtrangera3.Location = New System.Drawing.Point(171, 58)
        Me.lblmonedaExtrangera3.Name = "lblmonedaExtrangera3"
        Me.lblmonedaExtrangera3.Size = New System.Drawing.Size(28, 13)
        Me.lblmonedaExtrangera3.TabIndex = 45
        Me.lblmonedaExtrangera3.Text = "Mod"
        '
        'lblmonedaExtrangera1
        '
        Me.lblmonedaExtrangera1.AutoSize = True
        Me.lblmonedaExtrangera1.Location = New System.Drawing.Point(171, 36)
        Me.lblmonedaExtrangera1.Name = "lblmonedaExtrangera1"
        Me.lblmonedaExtrangera1.Size = New System.Drawing.Size(28, 13)
        Me.lblmonedaExtrangera1.TabIndex = 44
        Me.lblmonedaExtrangera1.Text = "Mod"
        '
        'lblimpuestosOM
        '
        Me.lblimpuestosOM.AutoSize = True
        Me.lblimpuestosOM.Location = New System.Drawing.Point(84, 77)
        Me.lblimpuestosOM.Name = "lblimpuestosOM"
        Me.lblimpuestosOM.Size = New System.Drawing.Size(13, 13)
        Me.lblimpuestosOM.TabIndex = 43
        Me.lblimpuestosOM.Text = "0"
        '
        'lblmonedaExtrangera
        '
        Me.lblmonedaExtrangera.AutoSize = True
        Me.lblmonedaExtrangera.Location = New System.Drawing.Point(171, 17)
        Me.lblmonedaExtrangera.Name = "lblmonedaExtrangera"
        Me.lblmonedaExtrangera.Size = New System.Drawing.Size(28, 13)
        Me.lblmonedaExtrangera.TabIndex = 35
        Me.lblmonedaExtrangera.Text = "Mod"
        '
        'lblsubtotal2OM
        '
        Me.lblsubtotal2OM.AutoSize = True
        Me.lblsubtotal2OM.Location = New System.Drawing.Point(84, 58)
        Me.lblsubtotal2OM.Name = "lblsubtotal2OM"
        Me.lblsubtotal2OM.Size = New System.Drawing.Size(13, 13)
        Me.lblsubtotal2OM.TabIndex = 42
        Me.lblsubtotal2OM.Text = "0"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(20, 17)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(56, 13)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Sub Total:"
        '
        'lbldescuentosOM
        '
        Me.lbldescuentosOM.AutoSize = True
        Me.lbldescuentosOM.Location = New System.Drawing.Point(85, 38)
        Me.lbldescuentosOM.Name = "lbldescuentosOM"
        Me.lbldescuentosOM.Size = New System.Drawing.Size(13, 13)
        Me.lbldescuentosOM.TabIndex = 41
        Me.lbldescuentosOM.Text = "0"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 36)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(67, 13)
        Me.Label29.TabIndex = 37
        Me.Label29.Text = "Descuentos:"
        '
        'lblsubtotal1OM
        '
        Me.lblsubtotal1OM.AutoSize = True
        Me.lblsubtotal1OM.Location = New System.Drawing.Point(85, 19)
        Me.lblsubtotal1OM.Name = "lblsubtotal1OM"
        Me.lblsubtotal1OM.Size = New System.Drawing.Size(13, 13)
        Me.lblsubtotal1OM.TabIndex = 40
        Me.lblsubtotal1OM.Text = "0"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(21, 58)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(56, 13)
        Me.Label28.TabIndex = 38
        Me.Label28.Text = "Sub Total:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(20, 78)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(58, 13)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "Impuestos:"
        '
        'lbltotaltotal
        '
        Me.lbltotaltotal.AutoSize = True
        Me.lbltotaltotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotaltotal.ForeColor = System.Drawing.Color.Red
        Me.lbltotaltotal.Location = New System.Drawing.Point(70, 112)
        Me.lbltotaltotal.Name = "lbltotaltotal"
        Me.lbltotaltotal.Size = New System.Drawing.Size(25, 25)
        Me.lbltotaltotal.TabIndex = 23
        Me.lbltotaltotal.Text = "0"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(169, 29)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 13)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "CRC"
        '
        'lblimpuestos
        '
        Me.lblimpuestos.AutoSize = True
        Me.lblimpuestos.Location = New System.Drawing.Point(77, 87)
        Me.lblimpuestos.Name = "lblimpuestos"
        Me.lblimpuestos.Size = New System.Drawing.Size(13, 13)
        Me.lblimpuestos.TabIndex = 22
        Me.lblimpuestos.Text = "0"
        '
        'lblsubtotal2
        '
        Me.lblsubtotal2.AutoSize = True
        Me.lblsubtotal2.Location = New System.Drawing.Point(77, 68)
        Me.lblsubtotal2.Name = "lblsubtotal2"
        Me.lblsubtotal2.Size = New System.Drawing.Size(13, 13)
        Me.lblsubtotal2.TabIndex = 21
        Me.lblsubtotal2.Text = "0"
        '
        'lbldescuentos
        '
        Me.lbldescuentos.AutoSize = True
        Me.lbldescuentos.Location = New System.Drawing.Point(78, 48)
        Me.lbldescuentos.Name = "lbldescuentos"
        Me.lbldescuentos.Size = New System.Drawing.Size(13, 13)
        Me.lbldescuentos.TabIndex = 20
        Me.lbldescuentos.Text = "0"
        '
        'lblsubtotal1
        '
        Me.lblsubtotal1.AutoSize = True
        Me.lblsubtotal1.Location = New System.Drawing.Point(78, 29)
        Me.lblsubtotal1.Name = "lblsubtotal1"
        Me.lblsubtotal1.Size = New System.Drawing.Size(13, 13)
        Me.lblsubtotal1.TabIndex = 19
        Me.lblsubtotal1.Text = "0"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(4, 112)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 25)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "Total:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(13, 88)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(58, 13)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "Impuestos:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(14, 68)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 13)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Sub Total:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 46)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 13)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Descuentos:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(13, 27)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Sub Total:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(204, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Sucursal:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "N° Terminal:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 49)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Ubicación:"
        '
        'txtDocu
        '
        Me.txtDocu.Enabled = False
        Me.txtDocu.Location = New System.Drawing.Point(253, 19)
        Me.txtDocu.Name = "txtDocu"
        Me.txtDocu.Size = New System.Drawing.Size(83, 20)
        Me.txtDocu.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(175, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "N° Documento:"
        '
        'TBDtaPagos
        '
        Me.TBDtaPagos.Controls.Add(Me.GroupBox1)
        Me.TBDtaPagos.Location = New System.Drawing.Point(4, 22)
        Me.TBDtaPagos.Name = "TBDtaPagos"
        Me.TBDtaPagos.Padding = New System.Windows.Forms.Padding(3)
        Me.TBDtaPagos.Size = New System.Drawing.Size(755, 566)
        Me.TBDtaPagos.TabIndex = 1
        Me.TBDtaPagos.Text = "Datos Abonos & Pagos"
        Me.TBDtaPagos.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GBTipoCambio)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.DGVHistorypagos)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(743, 455)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Información de Pagos"
        '
        'GBTipoCambio
        '
        Me.GBTipoCambio.Controls.Add(Me.lblnewTC)
        Me.GBTipoCambio.Controls.Add(Me.lblnewmone)
        Me.GBTipoCambio.Controls.Add(Me.Label22)
        Me.GBTipoCambio.Controls.Add(Me.LblNEWMonto)
        Me.GBTipoCambio.Location = New System.Drawing.Point(601, 16)
        Me.GBTipoCambio.Name = "GBTipoCambio"
        Me.GBTipoCambio.Size = New System.Drawing.Size(81, 81)
        Me.GBTipoCambio.TabIndex = 67
        Me.GBTipoCambio.TabStop = False
        Me.GBTipoCambio.Text = "Nuevo         Tipo Cambio"
        '
        'lblnewTC
        '
        Me.lblnewTC.AutoSize = True
        Me.lblnewTC.Location = New System.Drawing.Point(6, 29)
        Me.lblnewTC.Name = "lblnewTC"
        Me.lblnewTC.Size = New System.Drawing.Size(13, 13)
        Me.lblnewTC.TabIndex = 50
        Me.lblnewTC.Text = "0"
        '
        'lblnewmone
        '
        Me.lblnewmone.AutoSize = True
        Me.lblnewmone.Location = New System.Drawing.Point(47, 62)
        Me.lblnewmone.Name = "lblnewmone"
        Me.lblnewmone.Size = New System.Drawing.Size(28, 13)
        Me.lblnewmone.TabIndex = 49
        Me.lblnewmone.Text = "Mod"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 13)
        Me.Label22.TabIndex = 47
        Me.Label22.Text = "Pendiente"
        '
        'LblNEWMonto
        '
        Me.LblNEWMonto.AutoSize = True
        Me.LblNEWMonto.ForeColor = System.Drawing.Color.Red
        Me.LblNEWMonto.Location = New System.Drawing.Point(6, 62)
        Me.LblNEWMonto.Name = "LblNEWMonto"
        Me.LblNEWMonto.Size = New System.Drawing.Size(13, 13)
        Me.LblNEWMonto.TabIndex = 48
        Me.LblNEWMonto.Text = "0"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblcantND)
        Me.GroupBox3.Controls.Add(Me.Label47)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.lblbalance)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Controls.Add(Me.lblcantNC)
        Me.GroupBox3.Controls.Add(Me.Label50)
        Me.GroupBox3.Controls.Add(Me.Label46)
        Me.GroupBox3.Controls.Add(Me.lbltotaldeNC)
        Me.GroupBox3.Controls.Add(Me.Label48)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.lblultimomoviento)
        Me.GroupBox3.Controls.Add(Me.Label45)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.lblmontoPa)
        Me.GroupBox3.Controls.Add(Me.d)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.lblmontoPE)
        Me.GroupBox3.Controls.Add(Me.s)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.lblmontoFac)
        Me.GroupBox3.Controls.Add(Me.e)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(380, 82)
        Me.GroupBox3.TabIndex = 66
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Montos"
        '
        'lblcantND
        '
        Me.lblcantND.AutoSize = True
        Me.lblcantND.Location = New System.Drawing.Point(341, 59)
        Me.lblcantND.Name = "lblcantND"
        Me.lblcantND.Size = New System.Drawing.Size(13, 13)
        Me.lblcantND.TabIndex = 106
        Me.lblcantND.Text = "0"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(314, 58)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(26, 13)
        Me.Label47.TabIndex = 105
        Me.Label47.Text = "ND:"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(336, 43)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(29, 13)
        Me.Label44.TabIndex = 104
        Me.Label44.Text = "CRC"
        '
        'lblbalance
        '
        Me.lblbalance.AutoSize = True
        Me.lblbalance.Location = New System.Drawing.Point(277, 43)
        Me.lblbalance.Name = "lblbalance"
        Me.lblbalance.Size = New System.Drawing.Size(13, 13)
        Me.lblbalance.TabIndex = 103
        Me.lblbalance.Text = "0"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(221, 43)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(49, 13)
        Me.Label49.TabIndex = 102
        Me.Label49.Text = "Balance:"
        '
        'lblcantNC
        '
        Me.lblcantNC.AutoSize = True
        Me.lblcantNC.Location = New System.Drawing.Point(278, 58)
        Me.lblcantNC.Name = "lblcantNC"
        Me.lblcantNC.Size = New System.Drawing.Size(13, 13)
        Me.lblcantNC.TabIndex = 101
        Me.lblcantNC.Text = "0"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(201, 59)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(70, 13)
        Me.Label50.TabIndex = 100
        Me.Label50.Text = "Cantidad NC:"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(336, 27)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(29, 13)
        Me.Label46.TabIndex = 99
        Me.Label46.Text = "CRC"
        '
        'lbltotaldeNC
        '
        Me.lbltotaldeNC.AutoSize = True
        Me.lbltotaldeNC.Location = New System.Drawing.Point(278, 27)
        Me.lbltotaldeNC.Name = "lbltotaldeNC"
        Me.lbltotaldeNC.Size = New System.Drawing.Size(13, 13)
        Me.lbltotaldeNC.TabIndex = 98
        Me.lbltotaldeNC.Text = "0"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(197, 27)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(75, 13)
        Me.Label48.TabIndex = 97
        Me.Label48.Text = "Devoluciones:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(336, 10)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(29, 13)
        Me.Label43.TabIndex = 96
        Me.Label43.Text = "CRC"
        '
        'lblultimomoviento
        '
        Me.lblultimomoviento.AutoSize = True
        Me.lblultimomoviento.Location = New System.Drawing.Point(278, 11)
        Me.lblultimomoviento.Name = "lblultimomoviento"
        Me.lblultimomoviento.Size = New System.Drawing.Size(13, 13)
        Me.lblultimomoviento.TabIndex = 95
        Me.lblultimomoviento.Text = "0"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(208, 11)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(64, 13)
        Me.Label45.TabIndex = 94
        Me.Label45.Text = "Movimiento:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(131, 36)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(29, 13)
        Me.Label24.TabIndex = 73
        Me.Label24.Text = "CRC"
        '
        'lblmontoPa
        '
        Me.lblmontoPa.AutoSize = True
        Me.lblmontoPa.Location = New System.Drawing.Point(73, 34)
        Me.lblmontoPa.Name = "lblmontoPa"
        Me.lblmontoPa.Size = New System.Drawing.Size(13, 13)
        Me.lblmontoPa.TabIndex = 72
        Me.lblmontoPa.Text = "0"
        '
        'd
        '
        Me.d.AutoSize = True
        Me.d.Location = New System.Drawing.Point(8, 34)
        Me.d.Name = "d"
        Me.d.Size = New System.Drawing.Size(47, 13)
        Me.d.TabIndex = 71
        Me.d.Text = "Pagado:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(141, 61)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 13)
        Me.Label21.TabIndex = 70
        Me.Label21.Text = "CRC"
        '
        'lblmontoPE
        '
        Me.lblmontoPE.AutoSize = True
        Me.lblmontoPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmontoPE.ForeColor = System.Drawing.Color.Red
        Me.lblmontoPE.Location = New System.Drawing.Point(83, 60)
        Me.lblmontoPE.Name = "lblmontoPE"
        Me.lblmontoPE.Size = New System.Drawing.Size(14, 13)
        Me.lblmontoPE.TabIndex = 69
        Me.lblmontoPE.Text = "0"
        '
        's
        '
        Me.s.AutoSize = True
        Me.s.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.s.Location = New System.Drawing.Point(8, 59)
        Me.s.Name = "s"
        Me.s.Size = New System.Drawing.Size(68, 13)
        Me.s.TabIndex = 68
        Me.s.Text = "Pendiente:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(131, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 13)
        Me.Label9.TabIndex = 67
        Me.Label9.Text = "CRC"
        '
        'lblmontoFac
        '
        Me.lblmontoFac.AutoSize = True
        Me.lblmontoFac.Location = New System.Drawing.Point(73, 18)
        Me.lblmontoFac.Name = "lblmontoFac"
        Me.lblmontoFac.Size = New System.Drawing.Size(13, 13)
        Me.lblmontoFac.TabIndex = 66
        Me.lblmontoFac.Text = "0"
        '
        'e
        '
        Me.e.AutoSize = True
        Me.e.Location = New System.Drawing.Point(8, 16)
        Me.e.Name = "e"
        Me.e.Size = New System.Drawing.Size(58, 13)
        Me.e.TabIndex = 65
        Me.e.Text = "Facturado:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbldias)
        Me.GroupBox2.Controls.Add(Me.lblfechaPago)
        Me.GroupBox2.Controls.Add(Me.lblfechacreacion)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Location = New System.Drawing.Point(394, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 82)
        Me.GroupBox2.TabIndex = 65
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Fechas Pago"
        '
        'lbldias
        '
        Me.lbldias.AutoSize = True
        Me.lbldias.Location = New System.Drawing.Point(97, 53)
        Me.lbldias.Name = "lbldias"
        Me.lbldias.Size = New System.Drawing.Size(13, 13)
        Me.lbldias.TabIndex = 68
        Me.lbldias.Text = "0"
        '
        'lblfechaPago
        '
        Me.lblfechaPago.AutoSize = True
        Me.lblfechaPago.Location = New System.Drawing.Point(97, 35)
        Me.lblfechaPago.Name = "lblfechaPago"
        Me.lblfechaPago.Size = New System.Drawing.Size(13, 13)
        Me.lblfechaPago.TabIndex = 67
        Me.lblfechaPago.Text = "0"
        '
        'lblfechacreacion
        '
        Me.lblfechacreacion.AutoSize = True
        Me.lblfechacreacion.Location = New System.Drawing.Point(97, 17)
        Me.lblfechacreacion.Name = "lblfechacreacion"
        Me.lblfechacreacion.Size = New System.Drawing.Size(13, 13)
        Me.lblfechacreacion.TabIndex = 66
        Me.lblfechacreacion.Text = "0"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(24, 55)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(66, 13)
        Me.Label39.TabIndex = 38
        Me.Label39.Text = "Días Atraso:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(23, 37)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(68, 13)
        Me.Label34.TabIndex = 37
        Me.Label34.Text = "Fecha Pago:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 19)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(85, 13)
        Me.Label33.TabIndex = 36
        Me.Label33.Text = "Fecha Creación:"
        '
        'DGVHistorypagos
        '
        Me.DGVHistorypagos.AllowUserToAddRows = False
        Me.DGVHistorypagos.AllowUserToDeleteRows = False
        Me.DGVHistorypagos.AllowUserToOrderColumns = True
        Me.DGVHistorypagos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVHistorypagos.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVHistorypagos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVHistorypagos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVHistorypagos.Location = New System.Drawing.Point(8, 108)
        Me.DGVHistorypagos.Name = "DGVHistorypagos"
        Me.DGVHistorypagos.ReadOnly = True
        Me.DGVHistorypagos.Size = New System.Drawing.Size(729, 329)
        Me.DGVHistorypagos.TabIndex = 58
        '
        'lblHacienda
        '
        Me.lblHacienda.AutoSize = True
        Me.lblHacienda.ForeColor = System.Drawing.Color.Red
        Me.lblHacienda.Location = New System.Drawing.Point(769, 348)
        Me.lblHacienda.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHacienda.Name = "lblHacienda"
        Me.lblHacienda.Size = New System.Drawing.Size(63, 13)
        Me.lblHacienda.TabIndex = 104
        Me.lblHacienda.Text = "lblHacienda"
        Me.lblHacienda.Visible = False
        '
        'btnReversarPago
        '
        Me.btnReversarPago.BackColor = System.Drawing.Color.IndianRed
        Me.btnReversarPago.Enabled = False
        Me.btnReversarPago.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnReversarPago.ForeColor = System.Drawing.Color.White
        Me.btnReversarPago.Location = New System.Drawing.Point(1001, 251)
        Me.btnReversarPago.Name = "btnReversarPago"
        Me.btnReversarPago.Size = New System.Drawing.Size(228, 23)
        Me.btnReversarPago.TabIndex = 5004
        Me.btnReversarPago.Text = "REVERSAR PAGO SELECCIONADO"
        Me.btnReversarPago.UseVisualStyleBackColor = False
        '
        'cbmPorcentaje
        '
        Me.cbmPorcentaje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje.FormattingEnabled = True
        Me.cbmPorcentaje.Location = New System.Drawing.Point(220, 93)
        Me.cbmPorcentaje.Name = "cbmPorcentaje"
        Me.cbmPorcentaje.Size = New System.Drawing.Size(234, 21)
        Me.cbmPorcentaje.TabIndex = 5014
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(217, 76)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(143, 13)
        Me.Label14.TabIndex = 5013
        Me.Label14.Text = "Porcentaje Acreditación IVA:"
        '
        'cmbCondicionImpuesto
        '
        Me.cmbCondicionImpuesto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto.FormattingEnabled = True
        Me.cmbCondicionImpuesto.Location = New System.Drawing.Point(220, 43)
        Me.cmbCondicionImpuesto.Name = "cmbCondicionImpuesto"
        Me.cmbCondicionImpuesto.Size = New System.Drawing.Size(234, 21)
        Me.cmbCondicionImpuesto.TabIndex = 5012
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(217, 25)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(118, 13)
        Me.Label20.TabIndex = 5011
        Me.Label20.Text = "Condicion de Impuesto:"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(781, 559)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 5010
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(10, 153)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(2)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(443, 19)
        Me.ProgressBar1.TabIndex = 5009
        '
        'cmbTipoMensaje
        '
        Me.cmbTipoMensaje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje.FormattingEnabled = True
        Me.cmbTipoMensaje.Location = New System.Drawing.Point(11, 42)
        Me.cmbTipoMensaje.Name = "cmbTipoMensaje"
        Me.cmbTipoMensaje.Size = New System.Drawing.Size(192, 21)
        Me.cmbTipoMensaje.TabIndex = 5008
        '
        'txtDetalleMensaje
        '
        Me.txtDetalleMensaje.Location = New System.Drawing.Point(11, 94)
        Me.txtDetalleMensaje.MaxLength = 900
        Me.txtDetalleMensaje.Multiline = True
        Me.txtDetalleMensaje.Name = "txtDetalleMensaje"
        Me.txtDetalleMensaje.Size = New System.Drawing.Size(192, 52)
        Me.txtDetalleMensaje.TabIndex = 5007
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(11, 76)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(103, 13)
        Me.Label31.TabIndex = 5006
        Me.Label31.Text = "Detalle del Mensaje:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(8, 25)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(89, 13)
        Me.Label32.TabIndex = 5005
        Me.Label32.Text = "Tipo de Mensaje:"
        '
        'btnConfirmarRecepcionXML
        '
        Me.btnConfirmarRecepcionXML.Location = New System.Drawing.Point(220, 125)
        Me.btnConfirmarRecepcionXML.Name = "btnConfirmarRecepcionXML"
        Me.btnConfirmarRecepcionXML.Size = New System.Drawing.Size(233, 23)
        Me.btnConfirmarRecepcionXML.TabIndex = 5015
        Me.btnConfirmarRecepcionXML.Text = "CONFIRMAR"
        Me.btnConfirmarRecepcionXML.UseVisualStyleBackColor = True
        '
        'checkEsGasto
        '
        Me.checkEsGasto.AutoSize = True
        Me.checkEsGasto.Location = New System.Drawing.Point(384, 20)
        Me.checkEsGasto.Name = "checkEsGasto"
        Me.checkEsGasto.Size = New System.Drawing.Size(69, 17)
        Me.checkEsGasto.TabIndex = 5016
        Me.checkEsGasto.Text = "Es Gasto"
        Me.checkEsGasto.UseVisualStyleBackColor = True
        '
        'gpboxRecepcionDocumentoXML
        '
        Me.gpboxRecepcionDocumentoXML.Controls.Add(Me.checkEsGasto)
        Me.gpboxRecepcionDocumentoXML.Controls.Add(Me.cmbTipoMensaje)
        Me.gpboxRecepcionDocumentoXML.Controls.Add(Me.btnConfirmarRecepcionXML)
        Me.gpboxRecepcionDocumentoXML.Controls.Add(Me.Label32)
        Me.gpboxRecepcionDocumentoXML.Controls.Add(Me.cbmPorcentaje)
        Me.gpboxRecepcionDocumentoXML.Controls.Add(Me.Label31)
        Me.gpboxRecepcionDocumentoXML.Controls.Add(Me.Label14)
        Me.gpboxRecepcionDocumentoXML.Controls.Add(Me.txtDetalleMensaje)
        Me.gpboxRecepcionDocumentoXML.Controls.Add(Me.cmbCondicionImpuesto)
        Me.gpboxRecepcionDocumentoXML.Controls.Add(Me.ProgressBar1)
        Me.gpboxRecepcionDocumentoXML.Controls.Add(Me.Label20)
        Me.gpboxRecepcionDocumentoXML.Location = New System.Drawing.Point(767, 391)
        Me.gpboxRecepcionDocumentoXML.Name = "gpboxRecepcionDocumentoXML"
        Me.gpboxRecepcionDocumentoXML.Size = New System.Drawing.Size(462, 203)
        Me.gpboxRecepcionDocumentoXML.TabIndex = 5017
        Me.gpboxRecepcionDocumentoXML.TabStop = False
        Me.gpboxRecepcionDocumentoXML.Text = "Confirmar Documento"
        Me.gpboxRecepcionDocumentoXML.Visible = False
        '
        'frmFacturaCompraVer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1235, 610)
        Me.Controls.Add(Me.gpboxRecepcionDocumentoXML)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnReversarPago)
        Me.Controls.Add(Me.lblHacienda)
        Me.Controls.Add(Me.Factura)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtcopiaCorreo)
        Me.Controls.Add(Me.btnenviaremail)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btEnviarHacienda)
        Me.Controls.Add(Me.btnEmitir)
        Me.Controls.Add(Me.gruDatoscliente)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmFacturaCompraVer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Factura Compra - Ver"
        Me.gruDatoscliente.ResumeLayout(False)
        Me.gruDatoscliente.PerformLayout()
        Me.Factura.ResumeLayout(False)
        Me.tbventa.ResumeLayout(False)
        Me.grdatosventas.ResumeLayout(False)
        Me.grdatosventas.PerformLayout()
        CType(Me.DGVFACTURA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Totales.ResumeLayout(False)
        Me.Totales.PerformLayout()
        Me.gbtotalesmonedext.ResumeLayout(False)
        Me.gbtotalesmonedext.PerformLayout()
        Me.TBDtaPagos.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GBTipoCambio.ResumeLayout(False)
        Me.GBTipoCambio.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DGVHistorypagos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpboxRecepcionDocumentoXML.ResumeLayout(False)
        Me.gpboxRecepcionDocumentoXML.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
