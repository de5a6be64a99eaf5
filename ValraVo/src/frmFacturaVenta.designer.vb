Partial Class frmFacturaVenta
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFacturaVenta))
        Me.grbClientes = New System.Windows.Forms.GroupBox()
        Me.CBActividadEconomica = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btn_newcliente = New System.Windows.Forms.Button()
        Me.txtbuscarClientes = New System.Windows.Forms.Button()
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
        Me.grdatosventas = New System.Windows.Forms.GroupBox()
        Me.Btn_actualziar_estado = New System.Windows.Forms.Button()
        Me.btn_buscar_otras_sucr = New System.Windows.Forms.Button()
        Me.btnAfiliados = New System.Windows.Forms.Button()
        Me.DGVFACTURA = New System.Windows.Forms.DataGridView()
        Me.btn_buscar = New System.Windows.Forms.Button()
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
        Me.grbdatoslinea = New System.Windows.Forms.GroupBox()
        Me.chkPrecioVenta3 = New System.Windows.Forms.CheckBox()
        Me.btn_traerpeso = New System.Windows.Forms.Button()
        Me.chkPrecioVenta2 = New System.Windows.Forms.CheckBox()
        Me.tbxPrecio = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnCambioPrecio = New System.Windows.Forms.Button()
        Me.cbk_exonerarimp = New System.Windows.Forms.CheckBox()
        Me.btnAgregarExoneracion = New System.Windows.Forms.Button()
        Me.lblExoneracionActiva = New System.Windows.Forms.Label()
        Me.txtcodpro = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCantidad = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btn_quitarPro = New System.Windows.Forms.Button()
        Me.txtdesccompra = New System.Windows.Forms.TextBox()
        Me.btn_agregarPro = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblAfiliado = New System.Windows.Forms.Label()
        Me.btnenviaremail = New System.Windows.Forms.Button()
        Me.txtcopiaCorreo = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnTicketHacienda = New System.Windows.Forms.Button()
        Me.lblHacienda = New System.Windows.Forms.Label()
        Me.btn_pantallanueva = New System.Windows.Forms.Button()
        Me.btn_cerrarf = New System.Windows.Forms.Button()
        Me.grbClientes.SuspendLayout()
        Me.grdatosventas.SuspendLayout()
        CType(Me.DGVFACTURA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Totales.SuspendLayout()
        Me.gbtotalesmonedext.SuspendLayout()
        Me.grbdatoslinea.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbClientes
        '
        Me.grbClientes.Controls.Add(Me.CBActividadEconomica)
        Me.grbClientes.Controls.Add(Me.Label22)
        Me.grbClientes.Controls.Add(Me.btn_newcliente)
        Me.grbClientes.Controls.Add(Me.txtbuscarClientes)
        Me.grbClientes.Controls.Add(Me.txttipocambio)
        Me.grbClientes.Controls.Add(Me.txtmondeda)
        Me.grbClientes.Controls.Add(Me.txtmedioPago)
        Me.grbClientes.Controls.Add(Me.txtplazocredito)
        Me.grbClientes.Controls.Add(Me.txtCondicionVenta)
        Me.grbClientes.Controls.Add(Me.txtobservaciones)
        Me.grbClientes.Controls.Add(Me.Label7)
        Me.grbClientes.Controls.Add(Me.txtnombreCliente)
        Me.grbClientes.Controls.Add(Me.Label5)
        Me.grbClientes.Controls.Add(Me.Label6)
        Me.grbClientes.Controls.Add(Me.Label4)
        Me.grbClientes.Controls.Add(Me.Label3)
        Me.grbClientes.Controls.Add(Me.Label2)
        Me.grbClientes.Controls.Add(Me.Label1)
        Me.grbClientes.Location = New System.Drawing.Point(701, 7)
        Me.grbClientes.Name = "grbClientes"
        Me.grbClientes.Size = New System.Drawing.Size(357, 256)
        Me.grbClientes.TabIndex = 500
        Me.grbClientes.TabStop = False
        Me.grbClientes.Text = "Información Cliente"
        '
        'CBActividadEconomica
        '
        Me.CBActividadEconomica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBActividadEconomica.FormattingEnabled = True
        Me.CBActividadEconomica.Location = New System.Drawing.Point(94, 212)
        Me.CBActividadEconomica.Name = "CBActividadEconomica"
        Me.CBActividadEconomica.Size = New System.Drawing.Size(259, 21)
        Me.CBActividadEconomica.TabIndex = 509
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(27, 206)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(61, 27)
        Me.Label22.TabIndex = 508
        Me.Label22.Text = "Actividad Económica:"
        '
        'btn_newcliente
        '
        Me.btn_newcliente.Location = New System.Drawing.Point(264, 13)
        Me.btn_newcliente.Name = "btn_newcliente"
        Me.btn_newcliente.Size = New System.Drawing.Size(89, 23)
        Me.btn_newcliente.TabIndex = 502
        Me.btn_newcliente.Text = "[F11] NUEVO"
        Me.btn_newcliente.UseVisualStyleBackColor = True
        '
        'txtbuscarClientes
        '
        Me.txtbuscarClientes.Location = New System.Drawing.Point(94, 14)
        Me.txtbuscarClientes.Name = "txtbuscarClientes"
        Me.txtbuscarClientes.Size = New System.Drawing.Size(164, 23)
        Me.txtbuscarClientes.TabIndex = 500
        Me.txtbuscarClientes.Text = "[F2] BUSCAR CLIENTE"
        Me.txtbuscarClientes.UseVisualStyleBackColor = True
        '
        'txttipocambio
        '
        Me.txttipocambio.Enabled = False
        Me.txttipocambio.Location = New System.Drawing.Point(259, 139)
        Me.txttipocambio.Name = "txttipocambio"
        Me.txttipocambio.Size = New System.Drawing.Size(94, 20)
        Me.txttipocambio.TabIndex = 500
        '
        'txtmondeda
        '
        Me.txtmondeda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmondeda.FormattingEnabled = True
        Me.txtmondeda.Location = New System.Drawing.Point(95, 139)
        Me.txtmondeda.Name = "txtmondeda"
        Me.txtmondeda.Size = New System.Drawing.Size(83, 21)
        Me.txtmondeda.TabIndex = 106
        '
        'txtmedioPago
        '
        Me.txtmedioPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmedioPago.FormattingEnabled = True
        Me.txtmedioPago.Location = New System.Drawing.Point(95, 114)
        Me.txtmedioPago.Name = "txtmedioPago"
        Me.txtmedioPago.Size = New System.Drawing.Size(164, 21)
        Me.txtmedioPago.TabIndex = 105
        '
        'txtplazocredito
        '
        Me.txtplazocredito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtplazocredito.FormattingEnabled = True
        Me.txtplazocredito.Location = New System.Drawing.Point(94, 89)
        Me.txtplazocredito.Name = "txtplazocredito"
        Me.txtplazocredito.Size = New System.Drawing.Size(164, 21)
        Me.txtplazocredito.TabIndex = 104
        '
        'txtCondicionVenta
        '
        Me.txtCondicionVenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtCondicionVenta.FormattingEnabled = True
        Me.txtCondicionVenta.Location = New System.Drawing.Point(94, 64)
        Me.txtCondicionVenta.Name = "txtCondicionVenta"
        Me.txtCondicionVenta.Size = New System.Drawing.Size(164, 21)
        Me.txtCondicionVenta.TabIndex = 103
        '
        'txtobservaciones
        '
        Me.txtobservaciones.Location = New System.Drawing.Point(94, 166)
        Me.txtobservaciones.MaxLength = 150
        Me.txtobservaciones.Multiline = True
        Me.txtobservaciones.Name = "txtobservaciones"
        Me.txtobservaciones.Size = New System.Drawing.Size(259, 40)
        Me.txtobservaciones.TabIndex = 107
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Observaciones:"
        '
        'txtnombreCliente
        '
        Me.txtnombreCliente.Location = New System.Drawing.Point(94, 41)
        Me.txtnombreCliente.MaxLength = 80
        Me.txtnombreCliente.Name = "txtnombreCliente"
        Me.txtnombreCliente.Size = New System.Drawing.Size(259, 20)
        Me.txtnombreCliente.TabIndex = 102
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(192, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Tipo Cambio:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(45, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Moneda:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Medio Pago:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Plazo Crédito:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Condición Venta:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nombre Cliente:"
        '
        'btnEmitir
        '
        Me.btnEmitir.Location = New System.Drawing.Point(703, 269)
        Me.btnEmitir.Name = "btnEmitir"
        Me.btnEmitir.Size = New System.Drawing.Size(355, 23)
        Me.btnEmitir.TabIndex = 500
        Me.btnEmitir.Text = "[F3] GUARDAR | EMITIR"
        Me.btnEmitir.UseVisualStyleBackColor = True
        '
        'btEnviarHacienda
        '
        Me.btEnviarHacienda.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btEnviarHacienda.ForeColor = System.Drawing.Color.Red
        Me.btEnviarHacienda.Location = New System.Drawing.Point(701, 330)
        Me.btEnviarHacienda.Name = "btEnviarHacienda"
        Me.btEnviarHacienda.Size = New System.Drawing.Size(357, 23)
        Me.btEnviarHacienda.TabIndex = 31
        Me.btEnviarHacienda.Text = "[F5] ENVIAR | FACTURA ELECTRONICA"
        Me.btEnviarHacienda.UseVisualStyleBackColor = False
        '
        'btnImprimir
        '
        Me.btnImprimir.Location = New System.Drawing.Point(701, 359)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(357, 23)
        Me.btnImprimir.TabIndex = 32
        Me.btnImprimir.Text = "[F6] IMPRIMIR"
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'grdatosventas
        '
        Me.grdatosventas.Controls.Add(Me.Btn_actualziar_estado)
        Me.grdatosventas.Controls.Add(Me.btn_buscar_otras_sucr)
        Me.grdatosventas.Controls.Add(Me.btnAfiliados)
        Me.grdatosventas.Controls.Add(Me.DGVFACTURA)
        Me.grdatosventas.Controls.Add(Me.btn_buscar)
        Me.grdatosventas.Controls.Add(Me.txtubicacion)
        Me.grdatosventas.Controls.Add(Me.txtterminal)
        Me.grdatosventas.Controls.Add(Me.txtsucursal)
        Me.grdatosventas.Controls.Add(Me.Totales)
        Me.grdatosventas.Controls.Add(Me.Label13)
        Me.grdatosventas.Controls.Add(Me.Label12)
        Me.grdatosventas.Controls.Add(Me.Label11)
        Me.grdatosventas.Controls.Add(Me.txtDocu)
        Me.grdatosventas.Controls.Add(Me.Label10)
        Me.grdatosventas.Controls.Add(Me.grbdatoslinea)
        Me.grdatosventas.Location = New System.Drawing.Point(12, 9)
        Me.grdatosventas.Name = "grdatosventas"
        Me.grdatosventas.Size = New System.Drawing.Size(670, 561)
        Me.grdatosventas.TabIndex = 500
        Me.grdatosventas.TabStop = False
        Me.grdatosventas.Text = "Datos de venta"
        '
        'Btn_actualziar_estado
        '
        Me.Btn_actualziar_estado.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Btn_actualziar_estado.ForeColor = System.Drawing.Color.Red
        Me.Btn_actualziar_estado.Location = New System.Drawing.Point(346, 40)
        Me.Btn_actualziar_estado.Name = "Btn_actualziar_estado"
        Me.Btn_actualziar_estado.Size = New System.Drawing.Size(187, 23)
        Me.Btn_actualziar_estado.TabIndex = 5002
        Me.Btn_actualziar_estado.Text = "ACTUALIZAR ESTADO DOCUMENTO"
        Me.Btn_actualziar_estado.UseVisualStyleBackColor = False
        Me.Btn_actualziar_estado.Visible = False
        '
        'btn_buscar_otras_sucr
        '
        Me.btn_buscar_otras_sucr.Location = New System.Drawing.Point(346, 15)
        Me.btn_buscar_otras_sucr.Name = "btn_buscar_otras_sucr"
        Me.btn_buscar_otras_sucr.Size = New System.Drawing.Size(187, 23)
        Me.btn_buscar_otras_sucr.TabIndex = 5003
        Me.btn_buscar_otras_sucr.Text = "BUSCAR OTRAS SUCURSALES"
        Me.btn_buscar_otras_sucr.UseVisualStyleBackColor = True
        '
        'btnAfiliados
        '
        Me.btnAfiliados.Location = New System.Drawing.Point(538, 14)
        Me.btnAfiliados.Name = "btnAfiliados"
        Me.btnAfiliados.Size = New System.Drawing.Size(126, 23)
        Me.btnAfiliados.TabIndex = 500
        Me.btnAfiliados.Text = "[F12] AFILIADOS"
        Me.btnAfiliados.UseVisualStyleBackColor = True
        '
        'DGVFACTURA
        '
        Me.DGVFACTURA.AllowUserToAddRows = False
        Me.DGVFACTURA.AllowUserToDeleteRows = False
        Me.DGVFACTURA.AllowUserToOrderColumns = True
        Me.DGVFACTURA.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVFACTURA.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVFACTURA.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.InfoText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVFACTURA.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVFACTURA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVFACTURA.Location = New System.Drawing.Point(8, 168)
        Me.DGVFACTURA.MultiSelect = False
        Me.DGVFACTURA.Name = "DGVFACTURA"
        Me.DGVFACTURA.ReadOnly = True
        Me.DGVFACTURA.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVFACTURA.Size = New System.Drawing.Size(654, 218)
        Me.DGVFACTURA.TabIndex = 28
        '
        'btn_buscar
        '
        Me.btn_buscar.Location = New System.Drawing.Point(538, 38)
        Me.btn_buscar.Name = "btn_buscar"
        Me.btn_buscar.Size = New System.Drawing.Size(126, 23)
        Me.btn_buscar.TabIndex = 500
        Me.btn_buscar.Text = "[F1] BUSCAR"
        Me.btn_buscar.UseVisualStyleBackColor = True
        '
        'txtubicacion
        '
        Me.txtubicacion.Enabled = False
        Me.txtubicacion.Location = New System.Drawing.Point(75, 41)
        Me.txtubicacion.Name = "txtubicacion"
        Me.txtubicacion.Size = New System.Drawing.Size(83, 20)
        Me.txtubicacion.TabIndex = 500
        '
        'txtterminal
        '
        Me.txtterminal.Enabled = False
        Me.txtterminal.Location = New System.Drawing.Point(75, 16)
        Me.txtterminal.Name = "txtterminal"
        Me.txtterminal.Size = New System.Drawing.Size(83, 20)
        Me.txtterminal.TabIndex = 500
        '
        'txtsucursal
        '
        Me.txtsucursal.Enabled = False
        Me.txtsucursal.Location = New System.Drawing.Point(253, 40)
        Me.txtsucursal.Name = "txtsucursal"
        Me.txtsucursal.Size = New System.Drawing.Size(83, 20)
        Me.txtsucursal.TabIndex = 500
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
        Me.Totales.Location = New System.Drawing.Point(6, 398)
        Me.Totales.Name = "Totales"
        Me.Totales.Size = New System.Drawing.Size(656, 152)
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
        Me.gbtotalesmonedext.Location = New System.Drawing.Point(292, 13)
        Me.gbtotalesmonedext.Name = "gbtotalesmonedext"
        Me.gbtotalesmonedext.Size = New System.Drawing.Size(358, 133)
        Me.gbtotalesmonedext.TabIndex = 35
        Me.gbtotalesmonedext.TabStop = False
        Me.gbtotalesmonedext.Text = "Totales en :"
        '
        'lblmonedaExtrangera5
        '
        Me.lblmonedaExtrangera5.AutoSize = True
        Me.lblmonedaExtrangera5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera5.Location = New System.Drawing.Point(231, 100)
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
        Me.lblmonedaExtrangera4.Location = New System.Drawing.Point(220, 78)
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
        Me.lblmonedaExtrangera3.Location = New System.Drawing.Point(220, 58)
        Me.lblmonedaExtrangera3.Name = "lblmonedaExtrangera3"
        Me.lblmonedaExtrangera3.Size = New System.Drawing.Size(28, 13)
        Me.lblmonedaExtrangera3.TabIndex = 45
        Me.lblmonedaExtrangera3.Text = "Mod"
        '
        'lblmonedaExtrangera1
        '
        Me.lblmonedaExtrangera1.AutoSize = True
        Me.lblmonedaExtrangera1.Location = New System.Drawing.Point(220, 36)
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
        Me.lblmonedaExtrangera.Location = New System.Drawing.Point(220, 17)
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
        Me.Label13.Location = New System.Drawing.Point(204, 43)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Sucursal:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "N° Terminal:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 45)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Ubicación:"
        '
        'txtDocu
        '
        Me.txtDocu.Enabled = False
        Me.txtDocu.Location = New System.Drawing.Point(253, 15)
        Me.txtDocu.Name = "txtDocu"
        Me.txtDocu.Size = New System.Drawing.Size(83, 20)
        Me.txtDocu.TabIndex = 500
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(175, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "N° Documento:"
        '
        'grbdatoslinea
        '
        Me.grbdatoslinea.Controls.Add(Me.chkPrecioVenta3)
        Me.grbdatoslinea.Controls.Add(Me.btn_traerpeso)
        Me.grbdatoslinea.Controls.Add(Me.chkPrecioVenta2)
        Me.grbdatoslinea.Controls.Add(Me.tbxPrecio)
        Me.grbdatoslinea.Controls.Add(Me.Label21)
        Me.grbdatoslinea.Controls.Add(Me.btnCambioPrecio)
        Me.grbdatoslinea.Controls.Add(Me.cbk_exonerarimp)
        Me.grbdatoslinea.Controls.Add(Me.btnAgregarExoneracion)
        Me.grbdatoslinea.Controls.Add(Me.lblExoneracionActiva)
        Me.grbdatoslinea.Controls.Add(Me.txtcodpro)
        Me.grbdatoslinea.Controls.Add(Me.Label9)
        Me.grbdatoslinea.Controls.Add(Me.txtCantidad)
        Me.grbdatoslinea.Controls.Add(Me.Label20)
        Me.grbdatoslinea.Controls.Add(Me.btn_quitarPro)
        Me.grbdatoslinea.Controls.Add(Me.txtdesccompra)
        Me.grbdatoslinea.Controls.Add(Me.btn_agregarPro)
        Me.grbdatoslinea.Controls.Add(Me.Label14)
        Me.grbdatoslinea.Location = New System.Drawing.Point(8, 68)
        Me.grbdatoslinea.Name = "grbdatoslinea"
        Me.grbdatoslinea.Size = New System.Drawing.Size(654, 94)
        Me.grbdatoslinea.TabIndex = 100
        Me.grbdatoslinea.TabStop = False
        Me.grbdatoslinea.Text = "Datos Linea"
        '
        'chkPrecioVenta3
        '
        Me.chkPrecioVenta3.AutoSize = True
        Me.chkPrecioVenta3.Enabled = False
        Me.chkPrecioVenta3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrecioVenta3.Location = New System.Drawing.Point(538, 67)
        Me.chkPrecioVenta3.Name = "chkPrecioVenta3"
        Me.chkPrecioVenta3.Size = New System.Drawing.Size(84, 20)
        Me.chkPrecioVenta3.TabIndex = 521
        Me.chkPrecioVenta3.Text = "Precio 3"
        Me.chkPrecioVenta3.UseVisualStyleBackColor = True
        '
        'btn_traerpeso
        '
        Me.btn_traerpeso.BackColor = System.Drawing.Color.ForestGreen
        Me.btn_traerpeso.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_traerpeso.Location = New System.Drawing.Point(4, 43)
        Me.btn_traerpeso.Name = "btn_traerpeso"
        Me.btn_traerpeso.Size = New System.Drawing.Size(28, 22)
        Me.btn_traerpeso.TabIndex = 522
        Me.btn_traerpeso.Text = "P"
        Me.btn_traerpeso.UseVisualStyleBackColor = False
        '
        'chkPrecioVenta2
        '
        Me.chkPrecioVenta2.AutoSize = True
        Me.chkPrecioVenta2.Enabled = False
        Me.chkPrecioVenta2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrecioVenta2.Location = New System.Drawing.Point(538, 44)
        Me.chkPrecioVenta2.Name = "chkPrecioVenta2"
        Me.chkPrecioVenta2.Size = New System.Drawing.Size(84, 20)
        Me.chkPrecioVenta2.TabIndex = 520
        Me.chkPrecioVenta2.Text = "Precio 2"
        Me.chkPrecioVenta2.UseVisualStyleBackColor = True
        '
        'tbxPrecio
        '
        Me.tbxPrecio.Enabled = False
        Me.tbxPrecio.Location = New System.Drawing.Point(209, 46)
        Me.tbxPrecio.MaxLength = 19
        Me.tbxPrecio.Name = "tbxPrecio"
        Me.tbxPrecio.Size = New System.Drawing.Size(161, 20)
        Me.tbxPrecio.TabIndex = 520
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(167, 49)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 13)
        Me.Label21.TabIndex = 521
        Me.Label21.Text = "Precio:"
        '
        'btnCambioPrecio
        '
        Me.btnCambioPrecio.Location = New System.Drawing.Point(382, 15)
        Me.btnCambioPrecio.Name = "btnCambioPrecio"
        Me.btnCambioPrecio.Size = New System.Drawing.Size(143, 27)
        Me.btnCambioPrecio.TabIndex = 519
        Me.btnCambioPrecio.Text = "[F10] CAMBIO PRECIO"
        Me.btnCambioPrecio.UseVisualStyleBackColor = True
        '
        'cbk_exonerarimp
        '
        Me.cbk_exonerarimp.AutoSize = True
        Me.cbk_exonerarimp.Enabled = False
        Me.cbk_exonerarimp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cbk_exonerarimp.Location = New System.Drawing.Point(170, 71)
        Me.cbk_exonerarimp.Name = "cbk_exonerarimp"
        Me.cbk_exonerarimp.Size = New System.Drawing.Size(65, 17)
        Me.cbk_exonerarimp.TabIndex = 516
        Me.cbk_exonerarimp.Text = "Exento"
        Me.cbk_exonerarimp.UseVisualStyleBackColor = True
        '
        'btnAgregarExoneracion
        '
        Me.btnAgregarExoneracion.Location = New System.Drawing.Point(382, 44)
        Me.btnAgregarExoneracion.Name = "btnAgregarExoneracion"
        Me.btnAgregarExoneracion.Size = New System.Drawing.Size(143, 27)
        Me.btnAgregarExoneracion.TabIndex = 515
        Me.btnAgregarExoneracion.Text = "EXONERACIÓN"
        Me.btnAgregarExoneracion.UseVisualStyleBackColor = True
        '
        'lblExoneracionActiva
        '
        Me.lblExoneracionActiva.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExoneracionActiva.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblExoneracionActiva.Location = New System.Drawing.Point(379, 74)
        Me.lblExoneracionActiva.Name = "lblExoneracionActiva"
        Me.lblExoneracionActiva.Size = New System.Drawing.Size(151, 18)
        Me.lblExoneracionActiva.TabIndex = 514
        Me.lblExoneracionActiva.Text = "Exoneración Activa"
        Me.lblExoneracionActiva.Visible = False
        '
        'txtcodpro
        '
        Me.txtcodpro.Location = New System.Drawing.Point(50, 19)
        Me.txtcodpro.MaxLength = 20
        Me.txtcodpro.Name = "txtcodpro"
        Me.txtcodpro.Size = New System.Drawing.Size(320, 20)
        Me.txtcodpro.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Código:"
        '
        'txtCantidad
        '
        Me.txtCantidad.Location = New System.Drawing.Point(80, 44)
        Me.txtCantidad.MaxLength = 19
        Me.txtCantidad.Name = "txtCantidad"
        Me.txtCantidad.Size = New System.Drawing.Size(80, 20)
        Me.txtCantidad.TabIndex = 2
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(3, 73)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 13)
        Me.Label20.TabIndex = 30
        Me.Label20.Text = " % Descuento:"
        '
        'btn_quitarPro
        '
        Me.btn_quitarPro.BackColor = System.Drawing.Color.IndianRed
        Me.btn_quitarPro.Location = New System.Drawing.Point(591, 15)
        Me.btn_quitarPro.Name = "btn_quitarPro"
        Me.btn_quitarPro.Size = New System.Drawing.Size(47, 23)
        Me.btn_quitarPro.TabIndex = 5
        Me.btn_quitarPro.Text = "-"
        Me.btn_quitarPro.UseVisualStyleBackColor = False
        '
        'txtdesccompra
        '
        Me.txtdesccompra.Enabled = False
        Me.txtdesccompra.Location = New System.Drawing.Point(81, 69)
        Me.txtdesccompra.MaxLength = 21
        Me.txtdesccompra.Name = "txtdesccompra"
        Me.txtdesccompra.Size = New System.Drawing.Size(80, 20)
        Me.txtdesccompra.TabIndex = 3
        '
        'btn_agregarPro
        '
        Me.btn_agregarPro.BackColor = System.Drawing.Color.ForestGreen
        Me.btn_agregarPro.Location = New System.Drawing.Point(538, 15)
        Me.btn_agregarPro.Name = "btn_agregarPro"
        Me.btn_agregarPro.Size = New System.Drawing.Size(47, 23)
        Me.btn_agregarPro.TabIndex = 4
        Me.btn_agregarPro.Text = "+"
        Me.btn_agregarPro.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(31, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Cantidad:"
        '
        'lblAfiliado
        '
        Me.lblAfiliado.AutoSize = True
        Me.lblAfiliado.Enabled = False
        Me.lblAfiliado.ForeColor = System.Drawing.Color.Red
        Me.lblAfiliado.Location = New System.Drawing.Point(708, 250)
        Me.lblAfiliado.Name = "lblAfiliado"
        Me.lblAfiliado.Size = New System.Drawing.Size(0, 13)
        Me.lblAfiliado.TabIndex = 33
        Me.lblAfiliado.Visible = False
        '
        'btnenviaremail
        '
        Me.btnenviaremail.Location = New System.Drawing.Point(701, 388)
        Me.btnenviaremail.Name = "btnenviaremail"
        Me.btnenviaremail.Size = New System.Drawing.Size(357, 23)
        Me.btnenviaremail.TabIndex = 33
        Me.btnenviaremail.Text = "[F7] ENVIAR EMAIL "
        Me.btnenviaremail.UseVisualStyleBackColor = True
        '
        'txtcopiaCorreo
        '
        Me.txtcopiaCorreo.Location = New System.Drawing.Point(785, 415)
        Me.txtcopiaCorreo.MaxLength = 80
        Me.txtcopiaCorreo.Name = "txtcopiaCorreo"
        Me.txtcopiaCorreo.Size = New System.Drawing.Size(273, 20)
        Me.txtcopiaCorreo.TabIndex = 501
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(700, 418)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Copiar en Email:"
        '
        'btnTicketHacienda
        '
        Me.btnTicketHacienda.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnTicketHacienda.ForeColor = System.Drawing.Color.Red
        Me.btnTicketHacienda.Location = New System.Drawing.Point(701, 299)
        Me.btnTicketHacienda.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTicketHacienda.Name = "btnTicketHacienda"
        Me.btnTicketHacienda.Size = New System.Drawing.Size(357, 23)
        Me.btnTicketHacienda.TabIndex = 9
        Me.btnTicketHacienda.Text = "[F4] ENVIAR | TIQUETE ELECTRONICO"
        Me.btnTicketHacienda.UseVisualStyleBackColor = False
        '
        'lblHacienda
        '
        Me.lblHacienda.AutoSize = True
        Me.lblHacienda.ForeColor = System.Drawing.Color.Red
        Me.lblHacienda.Location = New System.Drawing.Point(700, 497)
        Me.lblHacienda.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHacienda.Name = "lblHacienda"
        Me.lblHacienda.Size = New System.Drawing.Size(63, 13)
        Me.lblHacienda.TabIndex = 101
        Me.lblHacienda.Text = "lblHacienda"
        Me.lblHacienda.Visible = False
        '
        'btn_pantallanueva
        '
        Me.btn_pantallanueva.Location = New System.Drawing.Point(701, 440)
        Me.btn_pantallanueva.Name = "btn_pantallanueva"
        Me.btn_pantallanueva.Size = New System.Drawing.Size(357, 23)
        Me.btn_pantallanueva.TabIndex = 501
        Me.btn_pantallanueva.Text = "[F8] FACTURA NUEVA"
        Me.btn_pantallanueva.UseVisualStyleBackColor = True
        '
        'btn_cerrarf
        '
        Me.btn_cerrarf.Location = New System.Drawing.Point(701, 467)
        Me.btn_cerrarf.Name = "btn_cerrarf"
        Me.btn_cerrarf.Size = New System.Drawing.Size(357, 23)
        Me.btn_cerrarf.TabIndex = 502
        Me.btn_cerrarf.Text = "[F9] CERRAR FACTURA"
        Me.btn_cerrarf.UseVisualStyleBackColor = True
        '
        'frmFacturaVenta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1081, 582)
        Me.Controls.Add(Me.lblAfiliado)
        Me.Controls.Add(Me.btn_cerrarf)
        Me.Controls.Add(Me.btn_pantallanueva)
        Me.Controls.Add(Me.lblHacienda)
        Me.Controls.Add(Me.btnTicketHacienda)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtcopiaCorreo)
        Me.Controls.Add(Me.btnenviaremail)
        Me.Controls.Add(Me.grdatosventas)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btEnviarHacienda)
        Me.Controls.Add(Me.btnEmitir)
        Me.Controls.Add(Me.grbClientes)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmFacturaVenta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Factura Venta"
        Me.grbClientes.ResumeLayout(False)
        Me.grbClientes.PerformLayout()
        Me.grdatosventas.ResumeLayout(False)
        Me.grdatosventas.PerformLayout()
        CType(Me.DGVFACTURA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Totales.ResumeLayout(False)
        Me.Totales.PerformLayout()
        Me.gbtotalesmonedext.ResumeLayout(False)
        Me.gbtotalesmonedext.PerformLayout()
        Me.grbdatoslinea.ResumeLayout(False)
        Me.grbdatoslinea.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
