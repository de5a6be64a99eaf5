Partial Class frmParametrosEmpresa
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParametrosEmpresa))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.tbtipocambio = New System.Windows.Forms.TabPage()
        Me.txtFechaDesde = New System.Windows.Forms.DateTimePicker()
        Me.btnProcesarTipoCambio = New System.Windows.Forms.Button()
        Me.txtValorCambio = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.drpMoneda = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.DGVTipoCambio = New System.Windows.Forms.DataGridView()
        Me.tbtribu = New System.Windows.Forms.TabPage()
        Me.gbConfiguracionEnvioHacienda = New System.Windows.Forms.GroupBox()
        Me.btnHabilitarModConfEnvioHacienda = New System.Windows.Forms.Button()
        Me.lblConfEnvioHacienda = New System.Windows.Forms.Label()
        Me.cbxConfiguracionEnvioHacienda = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.tbxContrasenaGS = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.tbxSyncpointGS = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.checkSimplificadoConHacienda = New System.Windows.Forms.CheckBox()
        Me.checkSimplificadoSinHacienda = New System.Windows.Forms.CheckBox()
        Me.txtContrasenia = New System.Windows.Forms.TextBox()
        Me.btnProcesarDatosHacienda = New System.Windows.Forms.Button()
        Me.txtPin = New System.Windows.Forms.TextBox()
        Me.txtUsuario = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblCertificado = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.fileUploadCertificate = New System.Windows.Forms.Button()
        Me.tbconsecuti = New System.Windows.Forms.TabPage()
        Me.txtconsecuti = New System.Windows.Forms.TextBox()
        Me.txttipodedoc = New System.Windows.Forms.TextBox()
        Me.txtterm = New System.Windows.Forms.TextBox()
        Me.txtsuc = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblusu = New System.Windows.Forms.Label()
        Me.DGVConsecutivos = New System.Windows.Forms.DataGridView()
        Me.btnproceConsecutivos = New System.Windows.Forms.Button()
        Me.tabconfi = New System.Windows.Forms.TabPage()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.btn_conf_boleterias = New System.Windows.Forms.Button()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.cbxPagoPaypal = New System.Windows.Forms.ComboBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.btnEmailsRecepcion = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.btnConfiguracionPedidos = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.btnConfigCorreoPersonalizado = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.CBControlarStock = New System.Windows.Forms.ComboBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtmondeda = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cbCierreCaja = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCorreoReenvio = New System.Windows.Forms.TextBox()
        Me.drpEnviarCorreo = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cbFormatoFactura = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btn_conf_prod = New System.Windows.Forms.Button()
        Me.grbTickets = New System.Windows.Forms.GroupBox()
        Me.chkTicketManual = New System.Windows.Forms.CheckBox()
        Me.chkTicketAuto = New System.Windows.Forms.CheckBox()
        Me.btnProceConfiFact = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtColor2 = New System.Windows.Forms.Button()
        Me.txtColor1 = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tbinfoge = New System.Windows.Forms.TabPage()
        Me.PanelGeneral = New System.Windows.Forms.TabControl()
        Me.tbgeneral = New System.Windows.Forms.TabPage()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.logoempresaclientes = New System.Windows.Forms.PictureBox()
        Me.lbl_localizacion_actual = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lbl_hiper_localiza = New System.Windows.Forms.LinkLabel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lbl_id_cliente_ws = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblRutaLogo = New System.Windows.Forms.Label()
        Me.lblTextoLogo = New System.Windows.Forms.Label()
        Me.btnSubirLogo = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnprocesarGeneral = New System.Windows.Forms.Button()
        Me.drpTipoIdentifica = New System.Windows.Forms.ComboBox()
        Me.drpTipoCliente = New System.Windows.Forms.ComboBox()
        Me.txtNumIdentificacion = New System.Windows.Forms.TextBox()
        Me.drpTipoContribuyente = New System.Windows.Forms.ComboBox()
        Me.txtnombreComercial = New System.Windows.Forms.TextBox()
        Me.txtNomCliente = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbdirecciones = New System.Windows.Forms.TabPage()
        Me.btnprocedirecciones = New System.Windows.Forms.Button()
        Me.txtsennas = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.drpBarrios = New System.Windows.Forms.ComboBox()
        Me.CkbDireccPrincipal = New System.Windows.Forms.CheckBox()
        Me.drpDistritos = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.drpCanton = New System.Windows.Forms.ComboBox()
        Me.drpProvincias = New System.Windows.Forms.ComboBox()
        Me.ln = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DGVDirecciones = New System.Windows.Forms.DataGridView()
        Me.tabtelefono = New System.Windows.Forms.TabPage()
        Me.btnProcesarTelefonos = New System.Windows.Forms.Button()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ind_telPrincipal = New System.Windows.Forms.CheckBox()
        Me.drpTelefono = New System.Windows.Forms.ComboBox()
        Me.drpPaises = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DGVTelefonos = New System.Windows.Forms.DataGridView()
        Me.tabCorreos = New System.Windows.Forms.TabPage()
        Me.btnProcesarCorreo = New System.Windows.Forms.Button()
        Me.txtCorreo = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ind_correoP = New System.Windows.Forms.CheckBox()
        Me.DGVCorreos = New System.Windows.Forms.DataGridView()
        Me.tabActividades = New System.Windows.Forms.TabPage()
        Me.btnBuscarActividad = New System.Windows.Forms.Button()
        Me.tbxIdClienteActividad = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.CBLocalizacionActividad = New System.Windows.Forms.ComboBox()
        Me.btnProcesarActividadCliente = New System.Windows.Forms.Button()
        Me.chxActividadPrincipal = New System.Windows.Forms.CheckBox()
        Me.CBTipoActividad = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.DGVActividadesEconomicas = New System.Windows.Forms.DataGridView()
        Me.Panel = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.btn_paypal = New System.Windows.Forms.Button()
        Me.CBUplanesFentabex = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.MenuCategorias.SuspendLayout()
        Me.tbtipocambio.SuspendLayout()
        CType(Me.DGVTipoCambio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbtribu.SuspendLayout()
        Me.gbConfiguracionEnvioHacienda.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tbconsecuti.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DGVConsecutivos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabconfi.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grbTickets.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tbinfoge.SuspendLayout()
        Me.PanelGeneral.SuspendLayout()
        Me.tbgeneral.SuspendLayout()
        CType(Me.logoempresaclientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbdirecciones.SuspendLayout()
        CType(Me.DGVDirecciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabtelefono.SuspendLayout()
        CType(Me.DGVTelefonos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCorreos.SuspendLayout()
        CType(Me.DGVCorreos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabActividades.SuspendLayout()
        CType(Me.DGVActividadesEconomicas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(806, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'ColorDialog1
        '
        '
        'SaveFileDialog1
        '
        '
        'tbtipocambio
        '
        Me.tbtipocambio.Controls.Add(Me.txtFechaDesde)
        Me.tbtipocambio.Controls.Add(Me.btnProcesarTipoCambio)
        Me.tbtipocambio.Controls.Add(Me.txtValorCambio)
        Me.tbtipocambio.Controls.Add(Me.Label26)
        Me.tbtipocambio.Controls.Add(Me.drpMoneda)
        Me.tbtipocambio.Controls.Add(Me.Label27)
        Me.tbtipocambio.Controls.Add(Me.Label28)
        Me.tbtipocambio.Controls.Add(Me.DGVTipoCambio)
        Me.tbtipocambio.Location = New System.Drawing.Point(4, 22)
        Me.tbtipocambio.Name = "tbtipocambio"
        Me.tbtipocambio.Padding = New System.Windows.Forms.Padding(3)
        Me.tbtipocambio.Size = New System.Drawing.Size(774, 394)
        Me.tbtipocambio.TabIndex = 4
        Me.tbtipocambio.Text = "Tipo Cambio"
        Me.tbtipocambio.UseVisualStyleBackColor = True
        '
        'txtFechaDesde
        '
        Me.txtFechaDesde.CustomFormat = "dd/MM/yyyy"
        Me.txtFechaDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.txtFechaDesde.Location = New System.Drawing.Point(181, 81)
        Me.txtFechaDesde.Name = "txtFechaDesde"
        Me.txtFechaDesde.Size = New System.Drawing.Size(137, 20)
        Me.txtFechaDesde.TabIndex = 32
        '
        'btnProcesarTipoCambio
        '
        Me.btnProcesarTipoCambio.Location = New System.Drawing.Point(693, 365)
        Me.btnProcesarTipoCambio.Name = "btnProcesarTipoCambio"
        Me.btnProcesarTipoCambio.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarTipoCambio.TabIndex = 30
        Me.btnProcesarTipoCambio.Text = "Procesar"
        Me.btnProcesarTipoCambio.UseVisualStyleBackColor = True
        '
        'txtValorCambio
        '
        Me.txtValorCambio.Location = New System.Drawing.Point(411, 48)
        Me.txtValorCambio.Name = "txtValorCambio"
        Me.txtValorCambio.Size = New System.Drawing.Size(179, 20)
        Me.txtValorCambio.TabIndex = 27
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(324, 52)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(87, 13)
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "Valor de Cambio:"
        '
        'drpMoneda
        '
        Me.drpMoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpMoneda.FormattingEnabled = True
        Me.drpMoneda.Location = New System.Drawing.Point(181, 49)
        Me.drpMoneda.Name = "drpMoneda"
        Me.drpMoneda.Size = New System.Drawing.Size(137, 21)
        Me.drpMoneda.TabIndex = 23
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(126, 55)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(49, 13)
        Me.Label27.TabIndex = 26
        Me.Label27.Text = "Moneda:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(97, 86)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 13)
        Me.Label28.TabIndex = 25
        Me.Label28.Text = "Fecha (Desde):"
        '
        'DGVTipoCambio
        '
        Me.DGVTipoCambio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVTipoCambio.Location = New System.Drawing.Point(72, 122)
        Me.DGVTipoCambio.Name = "DGVTipoCambio"
        Me.DGVTipoCambio.Size = New System.Drawing.Size(641, 150)
        Me.DGVTipoCambio.TabIndex = 2
        '
        'tbtribu
        '
        Me.tbtribu.Controls.Add(Me.gbConfiguracionEnvioHacienda)
        Me.tbtribu.Controls.Add(Me.GroupBox14)
        Me.tbtribu.Controls.Add(Me.checkSimplificadoConHacienda)
        Me.tbtribu.Controls.Add(Me.checkSimplificadoSinHacienda)
        Me.tbtribu.Controls.Add(Me.txtContrasenia)
        Me.tbtribu.Controls.Add(Me.btnProcesarDatosHacienda)
        Me.tbtribu.Controls.Add(Me.txtPin)
        Me.tbtribu.Controls.Add(Me.txtUsuario)
        Me.tbtribu.Controls.Add(Me.Label31)
        Me.tbtribu.Controls.Add(Me.Label32)
        Me.tbtribu.Controls.Add(Me.Label33)
        Me.tbtribu.Controls.Add(Me.GroupBox3)
        Me.tbtribu.Location = New System.Drawing.Point(4, 22)
        Me.tbtribu.Name = "tbtribu"
        Me.tbtribu.Padding = New System.Windows.Forms.Padding(3)
        Me.tbtribu.Size = New System.Drawing.Size(774, 394)
        Me.tbtribu.TabIndex = 3
        Me.tbtribu.Text = "Tributación"
        Me.tbtribu.UseVisualStyleBackColor = True
        '
        'gbConfiguracionEnvioHacienda
        '
        Me.gbConfiguracionEnvioHacienda.Controls.Add(Me.btnHabilitarModConfEnvioHacienda)
        Me.gbConfiguracionEnvioHacienda.Controls.Add(Me.lblConfEnvioHacienda)
        Me.gbConfiguracionEnvioHacienda.Controls.Add(Me.cbxConfiguracionEnvioHacienda)
        Me.gbConfiguracionEnvioHacienda.Controls.Add(Me.Label48)
        Me.gbConfiguracionEnvioHacienda.Controls.Add(Me.Label47)
        Me.gbConfiguracionEnvioHacienda.Location = New System.Drawing.Point(61, 224)
        Me.gbConfiguracionEnvioHacienda.Name = "gbConfiguracionEnvioHacienda"
        Me.gbConfiguracionEnvioHacienda.Size = New System.Drawing.Size(591, 92)
        Me.gbConfiguracionEnvioHacienda.TabIndex = 35
        Me.gbConfiguracionEnvioHacienda.TabStop = False
        Me.gbConfiguracionEnvioHacienda.Text = "Configuración de Facturación a Utilizar"
        Me.gbConfiguracionEnvioHacienda.Visible = False
        '
        'btnHabilitarModConfEnvioHacienda
        '
        Me.btnHabilitarModConfEnvioHacienda.Location = New System.Drawing.Point(471, 57)
        Me.btnHabilitarModConfEnvioHacienda.Name = "btnHabilitarModConfEnvioHacienda"
        Me.btnHabilitarModConfEnvioHacienda.Size = New System.Drawing.Size(75, 23)
        Me.btnHabilitarModConfEnvioHacienda.TabIndex = 36
        Me.btnHabilitarModConfEnvioHacienda.Text = "Habilitar"
        Me.btnHabilitarModConfEnvioHacienda.UseVisualStyleBackColor = True
        '
        'lblConfEnvioHacienda
        '
        Me.lblConfEnvioHacienda.AutoSize = True
        Me.lblConfEnvioHacienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfEnvioHacienda.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblConfEnvioHacienda.Location = New System.Drawing.Point(461, 25)
        Me.lblConfEnvioHacienda.Name = "lblConfEnvioHacienda"
        Me.lblConfEnvioHacienda.Size = New System.Drawing.Size(112, 13)
        Me.lblConfEnvioHacienda.TabIndex = 37
        Me.lblConfEnvioHacienda.Text = "WOLKSOFTWARE"
        '
        'cbxConfiguracionEnvioHacienda
        '
        Me.cbxConfiguracionEnvioHacienda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxConfiguracionEnvioHacienda.Enabled = False
        Me.cbxConfiguracionEnvioHacienda.FormattingEnabled = True
        Me.cbxConfiguracionEnvioHacienda.Items.AddRange(New Object() {"WOLKSOFTWARE", "GOSOCKET"})
        Me.cbxConfiguracionEnvioHacienda.Location = New System.Drawing.Point(185, 59)
        Me.cbxConfiguracionEnvioHacienda.Name = "cbxConfiguracionEnvioHacienda"
        Me.cbxConfiguracionEnvioHacienda.Size = New System.Drawing.Size(276, 21)
        Me.cbxConfiguracionEnvioHacienda.TabIndex = 36
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label48.Location = New System.Drawing.Point(14, 25)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(447, 13)
        Me.Label48.TabIndex = 35
        Me.Label48.Text = "Para el envío a Hacienda de documentos, está utilizando la Configuración de"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(56, 62)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(123, 13)
        Me.Label47.TabIndex = 33
        Me.Label47.Text = "Utilizar configuración de:"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.tbxContrasenaGS)
        Me.GroupBox14.Controls.Add(Me.Label38)
        Me.GroupBox14.Controls.Add(Me.tbxSyncpointGS)
        Me.GroupBox14.Controls.Add(Me.Label37)
        Me.GroupBox14.Location = New System.Drawing.Point(61, 322)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(591, 66)
        Me.GroupBox14.TabIndex = 32
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Datos GoSocket"
        Me.GroupBox14.Visible = False
        '
        'tbxContrasenaGS
        '
        Me.tbxContrasenaGS.Location = New System.Drawing.Point(384, 29)
        Me.tbxContrasenaGS.Name = "tbxContrasenaGS"
        Me.tbxContrasenaGS.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbxContrasenaGS.Size = New System.Drawing.Size(162, 20)
        Me.tbxContrasenaGS.TabIndex = 33
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(311, 32)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(64, 13)
        Me.Label38.TabIndex = 34
        Me.Label38.Text = "Contraseña:"
        '
        'tbxSyncpointGS
        '
        Me.tbxSyncpointGS.Location = New System.Drawing.Point(125, 29)
        Me.tbxSyncpointGS.Name = "tbxSyncpointGS"
        Me.tbxSyncpointGS.Size = New System.Drawing.Size(180, 20)
        Me.tbxSyncpointGS.TabIndex = 33
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(56, 32)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(58, 13)
        Me.Label37.TabIndex = 33
        Me.Label37.Text = "SyncPoint:"
        '
        'checkSimplificadoConHacienda
        '
        Me.checkSimplificadoConHacienda.AutoSize = True
        Me.checkSimplificadoConHacienda.Location = New System.Drawing.Point(233, 32)
        Me.checkSimplificadoConHacienda.Margin = New System.Windows.Forms.Padding(2)
        Me.checkSimplificadoConHacienda.Name = "checkSimplificadoConHacienda"
        Me.checkSimplificadoConHacienda.Size = New System.Drawing.Size(145, 17)
        Me.checkSimplificadoConHacienda.TabIndex = 24
        Me.checkSimplificadoConHacienda.Text = "Simplicado con hacienda"
        Me.checkSimplificadoConHacienda.UseVisualStyleBackColor = True
        '
        'checkSimplificadoSinHacienda
        '
        Me.checkSimplificadoSinHacienda.AutoSize = True
        Me.checkSimplificadoSinHacienda.Location = New System.Drawing.Point(67, 32)
        Me.checkSimplificadoSinHacienda.Margin = New System.Windows.Forms.Padding(2)
        Me.checkSimplificadoSinHacienda.Name = "checkSimplificadoSinHacienda"
        Me.checkSimplificadoSinHacienda.Size = New System.Drawing.Size(140, 17)
        Me.checkSimplificadoSinHacienda.TabIndex = 22
        Me.checkSimplificadoSinHacienda.Text = "Simplicado sin hacienda"
        Me.checkSimplificadoSinHacienda.UseVisualStyleBackColor = True
        '
        'txtContrasenia
        '
        Me.txtContrasenia.Location = New System.Drawing.Point(445, 116)
        Me.txtContrasenia.Name = "txtContrasenia"
        Me.txtContrasenia.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtContrasenia.Size = New System.Drawing.Size(162, 20)
        Me.txtContrasenia.TabIndex = 16
        '
        'btnProcesarDatosHacienda
        '
        Me.btnProcesarDatosHacienda.Location = New System.Drawing.Point(693, 365)
        Me.btnProcesarDatosHacienda.Name = "btnProcesarDatosHacienda"
        Me.btnProcesarDatosHacienda.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarDatosHacienda.TabIndex = 31
        Me.btnProcesarDatosHacienda.Text = "Procesar"
        Me.btnProcesarDatosHacienda.UseVisualStyleBackColor = True
        '
        'txtPin
        '
        Me.txtPin.Location = New System.Drawing.Point(186, 154)
        Me.txtPin.Name = "txtPin"
        Me.txtPin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPin.Size = New System.Drawing.Size(180, 20)
        Me.txtPin.TabIndex = 14
        '
        'txtUsuario
        '
        Me.txtUsuario.Location = New System.Drawing.Point(186, 116)
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(180, 20)
        Me.txtUsuario.TabIndex = 12
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(372, 119)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(64, 13)
        Me.Label31.TabIndex = 17
        Me.Label31.Text = "Contraseña:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(150, 157)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(25, 13)
        Me.Label32.TabIndex = 15
        Me.Label32.Text = "Pin:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(134, 119)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(46, 13)
        Me.Label33.TabIndex = 13
        Me.Label33.Text = "Usuario:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblCertificado)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.fileUploadCertificate)
        Me.GroupBox3.Location = New System.Drawing.Point(61, 67)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(591, 151)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Datos del Ministerio de hacienda"
        '
        'lblCertificado
        '
        Me.lblCertificado.AutoSize = True
        Me.lblCertificado.Location = New System.Drawing.Point(125, 123)
        Me.lblCertificado.Name = "lblCertificado"
        Me.lblCertificado.Size = New System.Drawing.Size(103, 13)
        Me.lblCertificado.TabIndex = 32
        Me.lblCertificado.Text = "lblResultoCertificado"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(4, 123)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(115, 13)
        Me.Label30.TabIndex = 19
        Me.Label30.Text = "Estatus del Certificado:"
        '
        'fileUploadCertificate
        '
        Me.fileUploadCertificate.Location = New System.Drawing.Point(382, 85)
        Me.fileUploadCertificate.Name = "fileUploadCertificate"
        Me.fileUploadCertificate.Size = New System.Drawing.Size(164, 23)
        Me.fileUploadCertificate.TabIndex = 21
        Me.fileUploadCertificate.Text = "Subir Certificado"
        Me.fileUploadCertificate.UseVisualStyleBackColor = True
        '
        'tbconsecuti
        '
        Me.tbconsecuti.Controls.Add(Me.txtconsecuti)
        Me.tbconsecuti.Controls.Add(Me.txttipodedoc)
        Me.tbconsecuti.Controls.Add(Me.txtterm)
        Me.tbconsecuti.Controls.Add(Me.txtsuc)
        Me.tbconsecuti.Controls.Add(Me.Label24)
        Me.tbconsecuti.Controls.Add(Me.Label25)
        Me.tbconsecuti.Controls.Add(Me.Label22)
        Me.tbconsecuti.Controls.Add(Me.Label23)
        Me.tbconsecuti.Controls.Add(Me.GroupBox2)
        Me.tbconsecuti.Location = New System.Drawing.Point(4, 22)
        Me.tbconsecuti.Name = "tbconsecuti"
        Me.tbconsecuti.Padding = New System.Windows.Forms.Padding(3)
        Me.tbconsecuti.Size = New System.Drawing.Size(774, 394)
        Me.tbconsecuti.TabIndex = 2
        Me.tbconsecuti.Text = "Consecutivos"
        Me.tbconsecuti.UseVisualStyleBackColor = True
        '
        'txtconsecuti
        '
        Me.txtconsecuti.Location = New System.Drawing.Point(479, 68)
        Me.txtconsecuti.Name = "txtconsecuti"
        Me.txtconsecuti.Size = New System.Drawing.Size(87, 20)
        Me.txtconsecuti.TabIndex = 10
        '
        'txttipodedoc
        '
        Me.txttipodedoc.BackColor = System.Drawing.SystemColors.Window
        Me.txttipodedoc.Location = New System.Drawing.Point(479, 30)
        Me.txttipodedoc.Name = "txttipodedoc"
        Me.txttipodedoc.ReadOnly = True
        Me.txttipodedoc.Size = New System.Drawing.Size(87, 20)
        Me.txttipodedoc.TabIndex = 8
        '
        'txtterm
        '
        Me.txtterm.BackColor = System.Drawing.SystemColors.Window
        Me.txtterm.Location = New System.Drawing.Point(253, 68)
        Me.txtterm.Name = "txtterm"
        Me.txtterm.ReadOnly = True
        Me.txtterm.Size = New System.Drawing.Size(87, 20)
        Me.txtterm.TabIndex = 6
        '
        'txtsuc
        '
        Me.txtsuc.BackColor = System.Drawing.SystemColors.Window
        Me.txtsuc.Location = New System.Drawing.Point(253, 30)
        Me.txtsuc.Name = "txtsuc"
        Me.txtsuc.ReadOnly = True
        Me.txtsuc.Size = New System.Drawing.Size(87, 20)
        Me.txtsuc.TabIndex = 4
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(402, 71)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(66, 13)
        Me.Label24.TabIndex = 11
        Me.Label24.Text = "Consecutivo"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(385, 33)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(86, 13)
        Me.Label25.TabIndex = 9
        Me.Label25.Text = "Tipo Documento"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(189, 71)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(47, 13)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "Terminal"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(191, 33)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(48, 13)
        Me.Label23.TabIndex = 5
        Me.Label23.Text = "Sucursal"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblusu)
        Me.GroupBox2.Controls.Add(Me.DGVConsecutivos)
        Me.GroupBox2.Controls.Add(Me.btnproceConsecutivos)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(763, 381)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Consecutivos Documentos Hacienda"
        '
        'lblusu
        '
        Me.lblusu.AutoSize = True
        Me.lblusu.Location = New System.Drawing.Point(6, 26)
        Me.lblusu.Name = "lblusu"
        Me.lblusu.Size = New System.Drawing.Size(0, 13)
        Me.lblusu.TabIndex = 13
        '
        'DGVConsecutivos
        '
        Me.DGVConsecutivos.AllowUserToAddRows = False
        Me.DGVConsecutivos.AllowUserToDeleteRows = False
        Me.DGVConsecutivos.AllowUserToOrderColumns = True
        Me.DGVConsecutivos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVConsecutivos.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVConsecutivos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVConsecutivos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVConsecutivos.Location = New System.Drawing.Point(50, 87)
        Me.DGVConsecutivos.Name = "DGVConsecutivos"
        Me.DGVConsecutivos.ReadOnly = True
        Me.DGVConsecutivos.Size = New System.Drawing.Size(663, 259)
        Me.DGVConsecutivos.TabIndex = 32
        '
        'btnproceConsecutivos
        '
        Me.btnproceConsecutivos.Location = New System.Drawing.Point(682, 352)
        Me.btnproceConsecutivos.Name = "btnproceConsecutivos"
        Me.btnproceConsecutivos.Size = New System.Drawing.Size(75, 23)
        Me.btnproceConsecutivos.TabIndex = 31
        Me.btnproceConsecutivos.Text = "Procesar"
        Me.btnproceConsecutivos.UseVisualStyleBackColor = True
        '
        'tabconfi
        '
        Me.tabconfi.Controls.Add(Me.GroupBox16)
        Me.tabconfi.Controls.Add(Me.GroupBox15)
        Me.tabconfi.Controls.Add(Me.GroupBox13)
        Me.tabconfi.Controls.Add(Me.GroupBox12)
        Me.tabconfi.Controls.Add(Me.GroupBox11)
        Me.tabconfi.Controls.Add(Me.GroupBox10)
        Me.tabconfi.Controls.Add(Me.GroupBox8)
        Me.tabconfi.Controls.Add(Me.GroupBox7)
        Me.tabconfi.Controls.Add(Me.GroupBox6)
        Me.tabconfi.Controls.Add(Me.GroupBox5)
        Me.tabconfi.Controls.Add(Me.GroupBox4)
        Me.tabconfi.Controls.Add(Me.grbTickets)
        Me.tabconfi.Controls.Add(Me.btnProceConfiFact)
        Me.tabconfi.Controls.Add(Me.GroupBox1)
        Me.tabconfi.Location = New System.Drawing.Point(4, 22)
        Me.tabconfi.Name = "tabconfi"
        Me.tabconfi.Padding = New System.Windows.Forms.Padding(3)
        Me.tabconfi.Size = New System.Drawing.Size(774, 394)
        Me.tabconfi.TabIndex = 1
        Me.tabconfi.Text = "Configuración"
        Me.tabconfi.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.btn_conf_boleterias)
        Me.GroupBox16.Location = New System.Drawing.Point(533, 293)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(183, 68)
        Me.GroupBox16.TabIndex = 46
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Configuraciones Boleteria"
        '
        'btn_conf_boleterias
        '
        Me.btn_conf_boleterias.Location = New System.Drawing.Point(17, 26)
        Me.btn_conf_boleterias.Name = "btn_conf_boleterias"
        Me.btn_conf_boleterias.Size = New System.Drawing.Size(154, 23)
        Me.btn_conf_boleterias.TabIndex = 43
        Me.btn_conf_boleterias.Text = "Configurar"
        Me.btn_conf_boleterias.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.cbxPagoPaypal)
        Me.GroupBox15.Location = New System.Drawing.Point(339, 293)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(186, 68)
        Me.GroupBox15.TabIndex = 109
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Pagos Facturas por Paypal"
        '
        'cbxPagoPaypal
        '
        Me.cbxPagoPaypal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPagoPaypal.FormattingEnabled = True
        Me.cbxPagoPaypal.Location = New System.Drawing.Point(17, 28)
        Me.cbxPagoPaypal.Name = "cbxPagoPaypal"
        Me.cbxPagoPaypal.Size = New System.Drawing.Size(154, 21)
        Me.cbxPagoPaypal.TabIndex = 108
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.btnEmailsRecepcion)
        Me.GroupBox13.Location = New System.Drawing.Point(533, 219)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(183, 68)
        Me.GroupBox13.TabIndex = 46
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Recepción Documentos Por Correo"
        '
        'btnEmailsRecepcion
        '
        Me.btnEmailsRecepcion.Location = New System.Drawing.Point(17, 32)
        Me.btnEmailsRecepcion.Name = "btnEmailsRecepcion"
        Me.btnEmailsRecepcion.Size = New System.Drawing.Size(154, 23)
        Me.btnEmailsRecepcion.TabIndex = 43
        Me.btnEmailsRecepcion.Text = "Configurar"
        Me.btnEmailsRecepcion.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Button1)
        Me.GroupBox12.Location = New System.Drawing.Point(533, 152)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(183, 68)
        Me.GroupBox12.TabIndex = 45
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Configuraciones Varias"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(17, 25)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(154, 23)
        Me.Button1.TabIndex = 43
        Me.Button1.Text = "Configurar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.btnConfiguracionPedidos)
        Me.GroupBox11.Location = New System.Drawing.Point(533, 79)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(183, 62)
        Me.GroupBox11.TabIndex = 44
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Configuración de Pedidos"
        '
        'btnConfiguracionPedidos
        '
        Me.btnConfiguracionPedidos.Location = New System.Drawing.Point(17, 24)
        Me.btnConfiguracionPedidos.Name = "btnConfiguracionPedidos"
        Me.btnConfiguracionPedidos.Size = New System.Drawing.Size(154, 23)
        Me.btnConfiguracionPedidos.TabIndex = 43
        Me.btnConfiguracionPedidos.Text = "Configurar"
        Me.btnConfiguracionPedidos.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.btnConfigCorreoPersonalizado)
        Me.GroupBox10.Location = New System.Drawing.Point(533, 20)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(183, 53)
        Me.GroupBox10.TabIndex = 44
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Envío Correo Personalizado"
        '
        'btnConfigCorreoPersonalizado
        '
        Me.btnConfigCorreoPersonalizado.Location = New System.Drawing.Point(17, 19)
        Me.btnConfigCorreoPersonalizado.Name = "btnConfigCorreoPersonalizado"
        Me.btnConfigCorreoPersonalizado.Size = New System.Drawing.Size(154, 23)
        Me.btnConfigCorreoPersonalizado.TabIndex = 43
        Me.btnConfigCorreoPersonalizado.Text = "Configurar"
        Me.btnConfigCorreoPersonalizado.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.CBControlarStock)
        Me.GroupBox8.Location = New System.Drawing.Point(339, 219)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(186, 68)
        Me.GroupBox8.TabIndex = 45
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Controlar Stock Productos"
        '
        'CBControlarStock
        '
        Me.CBControlarStock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBControlarStock.FormattingEnabled = True
        Me.CBControlarStock.Location = New System.Drawing.Point(17, 28)
        Me.CBControlarStock.Name = "CBControlarStock"
        Me.CBControlarStock.Size = New System.Drawing.Size(154, 21)
        Me.CBControlarStock.TabIndex = 108
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtmondeda)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Location = New System.Drawing.Point(339, 146)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(186, 68)
        Me.GroupBox7.TabIndex = 44
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Moneda Predefinida Productos"
        '
        'txtmondeda
        '
        Me.txtmondeda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmondeda.FormattingEnabled = True
        Me.txtmondeda.Location = New System.Drawing.Point(70, 28)
        Me.txtmondeda.Name = "txtmondeda"
        Me.txtmondeda.Size = New System.Drawing.Size(83, 21)
        Me.txtmondeda.TabIndex = 108
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(20, 33)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(49, 13)
        Me.Label29.TabIndex = 107
        Me.Label29.Text = "Moneda:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cbCierreCaja)
        Me.GroupBox6.Location = New System.Drawing.Point(339, 20)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(186, 53)
        Me.GroupBox6.TabIndex = 44
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Cierre de Caja"
        '
        'cbCierreCaja
        '
        Me.cbCierreCaja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCierreCaja.FormattingEnabled = True
        Me.cbCierreCaja.Items.AddRange(New Object() {"CIERRE MANUAL", "CIERRE DIARIO"})
        Me.cbCierreCaja.Location = New System.Drawing.Point(17, 19)
        Me.cbCierreCaja.Name = "cbCierreCaja"
        Me.cbCierreCaja.Size = New System.Drawing.Size(154, 21)
        Me.cbCierreCaja.TabIndex = 42
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.txtCorreoReenvio)
        Me.GroupBox5.Controls.Add(Me.drpEnviarCorreo)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.cbFormatoFactura)
        Me.GroupBox5.Location = New System.Drawing.Point(40, 20)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(293, 121)
        Me.GroupBox5.TabIndex = 38
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Conf Factura y copia"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(4, 28)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(78, 13)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "Email Reenvio:"
        '
        'txtCorreoReenvio
        '
        Me.txtCorreoReenvio.Location = New System.Drawing.Point(82, 24)
        Me.txtCorreoReenvio.Name = "txtCorreoReenvio"
        Me.txtCorreoReenvio.Size = New System.Drawing.Size(205, 20)
        Me.txtCorreoReenvio.TabIndex = 27
        '
        'drpEnviarCorreo
        '
        Me.drpEnviarCorreo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpEnviarCorreo.FormattingEnabled = True
        Me.drpEnviarCorreo.Items.AddRange(New Object() {"SI", "NO"})
        Me.drpEnviarCorreo.Location = New System.Drawing.Point(121, 50)
        Me.drpEnviarCorreo.Name = "drpEnviarCorreo"
        Me.drpEnviarCorreo.Size = New System.Drawing.Size(166, 21)
        Me.drpEnviarCorreo.TabIndex = 23
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(23, 83)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(87, 13)
        Me.Label19.TabIndex = 25
        Me.Label19.Text = "Formato Factura:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 54)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(108, 13)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "Facturas con Copia ?"
        '
        'cbFormatoFactura
        '
        Me.cbFormatoFactura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFormatoFactura.Enabled = False
        Me.cbFormatoFactura.FormattingEnabled = True
        Me.cbFormatoFactura.Location = New System.Drawing.Point(121, 80)
        Me.cbFormatoFactura.Name = "cbFormatoFactura"
        Me.cbFormatoFactura.Size = New System.Drawing.Size(166, 21)
        Me.cbFormatoFactura.TabIndex = 24
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btn_conf_prod)
        Me.GroupBox4.Location = New System.Drawing.Point(339, 79)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(186, 62)
        Me.GroupBox4.TabIndex = 38
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Configuraciones táctiles"
        '
        'btn_conf_prod
        '
        Me.btn_conf_prod.Location = New System.Drawing.Point(17, 22)
        Me.btn_conf_prod.Name = "btn_conf_prod"
        Me.btn_conf_prod.Size = New System.Drawing.Size(154, 23)
        Me.btn_conf_prod.TabIndex = 43
        Me.btn_conf_prod.Text = "Configurar"
        Me.btn_conf_prod.UseVisualStyleBackColor = True
        '
        'grbTickets
        '
        Me.grbTickets.Controls.Add(Me.chkTicketManual)
        Me.grbTickets.Controls.Add(Me.chkTicketAuto)
        Me.grbTickets.Location = New System.Drawing.Point(39, 146)
        Me.grbTickets.Margin = New System.Windows.Forms.Padding(2)
        Me.grbTickets.Name = "grbTickets"
        Me.grbTickets.Padding = New System.Windows.Forms.Padding(2)
        Me.grbTickets.Size = New System.Drawing.Size(294, 68)
        Me.grbTickets.TabIndex = 40
        Me.grbTickets.TabStop = False
        Me.grbTickets.Text = "Tiquetes Caja"
        '
        'chkTicketManual
        '
        Me.chkTicketManual.AutoSize = True
        Me.chkTicketManual.Location = New System.Drawing.Point(98, 38)
        Me.chkTicketManual.Margin = New System.Windows.Forms.Padding(2)
        Me.chkTicketManual.Name = "chkTicketManual"
        Me.chkTicketManual.Size = New System.Drawing.Size(93, 17)
        Me.chkTicketManual.TabIndex = 3
        Me.chkTicketManual.Text = "Envío Manual"
        Me.chkTicketManual.UseVisualStyleBackColor = True
        '
        'chkTicketAuto
        '
        Me.chkTicketAuto.AutoSize = True
        Me.chkTicketAuto.Checked = True
        Me.chkTicketAuto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTicketAuto.Location = New System.Drawing.Point(98, 17)
        Me.chkTicketAuto.Margin = New System.Windows.Forms.Padding(2)
        Me.chkTicketAuto.Name = "chkTicketAuto"
        Me.chkTicketAuto.Size = New System.Drawing.Size(111, 17)
        Me.chkTicketAuto.TabIndex = 2
        Me.chkTicketAuto.Text = "Envío Automático"
        Me.chkTicketAuto.UseVisualStyleBackColor = True
        '
        'btnProceConfiFact
        '
        Me.btnProceConfiFact.Location = New System.Drawing.Point(693, 365)
        Me.btnProceConfiFact.Name = "btnProceConfiFact"
        Me.btnProceConfiFact.Size = New System.Drawing.Size(75, 23)
        Me.btnProceConfiFact.TabIndex = 30
        Me.btnProceConfiFact.Text = "Procesar"
        Me.btnProceConfiFact.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtColor2)
        Me.GroupBox1.Controls.Add(Me.txtColor1)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Location = New System.Drawing.Point(39, 219)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(293, 142)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Colores Factura Enviada Email"
        '
        'txtColor2
        '
        Me.txtColor2.Location = New System.Drawing.Point(135, 74)
        Me.txtColor2.Name = "txtColor2"
        Me.txtColor2.Size = New System.Drawing.Size(137, 23)
        Me.txtColor2.TabIndex = 35
        Me.txtColor2.UseVisualStyleBackColor = True
        '
        'txtColor1
        '
        Me.txtColor1.Location = New System.Drawing.Point(135, 46)
        Me.txtColor1.Name = "txtColor1"
        Me.txtColor1.Size = New System.Drawing.Size(137, 23)
        Me.txtColor1.TabIndex = 32
        Me.txtColor1.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(11, 51)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(121, 13)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "Combinación de color 1:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 79)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(121, 13)
        Me.Label20.TabIndex = 36
        Me.Label20.Text = "Combinación de color 2:"
        '
        'tbinfoge
        '
        Me.tbinfoge.Controls.Add(Me.PanelGeneral)
        Me.tbinfoge.Location = New System.Drawing.Point(4, 22)
        Me.tbinfoge.Name = "tbinfoge"
        Me.tbinfoge.Padding = New System.Windows.Forms.Padding(3)
        Me.tbinfoge.Size = New System.Drawing.Size(774, 394)
        Me.tbinfoge.TabIndex = 0
        Me.tbinfoge.Text = "Información General"
        Me.tbinfoge.UseVisualStyleBackColor = True
        '
        'PanelGeneral
        '
        Me.PanelGeneral.Controls.Add(Me.tbgeneral)
        Me.PanelGeneral.Controls.Add(Me.tbdirecciones)
        Me.PanelGeneral.Controls.Add(Me.tabtelefono)
        Me.PanelGeneral.Controls.Add(Me.tabCorreos)
        Me.PanelGeneral.Controls.Add(Me.tabActividades)
        Me.PanelGeneral.Location = New System.Drawing.Point(25, 20)
        Me.PanelGeneral.Name = "PanelGeneral"
        Me.PanelGeneral.SelectedIndex = 0
        Me.PanelGeneral.Size = New System.Drawing.Size(712, 353)
        Me.PanelGeneral.TabIndex = 0
        '
        'tbgeneral
        '
        Me.tbgeneral.Controls.Add(Me.Label45)
        Me.tbgeneral.Controls.Add(Me.Label44)
        Me.tbgeneral.Controls.Add(Me.Label42)
        Me.tbgeneral.Controls.Add(Me.logoempresaclientes)
        Me.tbgeneral.Controls.Add(Me.lbl_localizacion_actual)
        Me.tbgeneral.Controls.Add(Me.Label43)
        Me.tbgeneral.Controls.Add(Me.Label41)
        Me.tbgeneral.Controls.Add(Me.lbl_hiper_localiza)
        Me.tbgeneral.Controls.Add(Me.Label40)
        Me.tbgeneral.Controls.Add(Me.lbl_id_cliente_ws)
        Me.tbgeneral.Controls.Add(Me.Label39)
        Me.tbgeneral.Controls.Add(Me.lblRutaLogo)
        Me.tbgeneral.Controls.Add(Me.lblTextoLogo)
        Me.tbgeneral.Controls.Add(Me.btnSubirLogo)
        Me.tbgeneral.Controls.Add(Me.Label16)
        Me.tbgeneral.Controls.Add(Me.btnprocesarGeneral)
        Me.tbgeneral.Controls.Add(Me.drpTipoIdentifica)
        Me.tbgeneral.Controls.Add(Me.drpTipoCliente)
        Me.tbgeneral.Controls.Add(Me.txtNumIdentificacion)
        Me.tbgeneral.Controls.Add(Me.drpTipoContribuyente)
        Me.tbgeneral.Controls.Add(Me.txtnombreComercial)
        Me.tbgeneral.Controls.Add(Me.txtNomCliente)
        Me.tbgeneral.Controls.Add(Me.Label7)
        Me.tbgeneral.Controls.Add(Me.Label6)
        Me.tbgeneral.Controls.Add(Me.Label5)
        Me.tbgeneral.Controls.Add(Me.Label4)
        Me.tbgeneral.Controls.Add(Me.Label3)
        Me.tbgeneral.Controls.Add(Me.Label2)
        Me.tbgeneral.Controls.Add(Me.Label1)
        Me.tbgeneral.Location = New System.Drawing.Point(4, 22)
        Me.tbgeneral.Name = "tbgeneral"
        Me.tbgeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tbgeneral.Size = New System.Drawing.Size(704, 327)
        Me.tbgeneral.TabIndex = 0
        Me.tbgeneral.Text = "General"
        Me.tbgeneral.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(390, 242)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(159, 9)
        Me.Label45.TabIndex = 23
        Me.Label45.Text = "* Complete su tipo de identificación"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(390, 292)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(207, 9)
        Me.Label44.TabIndex = 22
        Me.Label44.Text = "* Complete su tipo de cliente: Fisico | Juridico"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(24, 292)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(159, 9)
        Me.Label42.TabIndex = 21
        Me.Label42.Text = "* Complete su tipo de contribuyente"
        '
        'logoempresaclientes
        '
        Me.logoempresaclientes.BackColor = System.Drawing.Color.Transparent
        Me.logoempresaclientes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.logoempresaclientes.ImageLocation = ""
        Me.logoempresaclientes.Location = New System.Drawing.Point(19, 28)
        Me.logoempresaclientes.Name = "logoempresaclientes"
        Me.logoempresaclientes.Size = New System.Drawing.Size(139, 90)
        Me.logoempresaclientes.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.logoempresaclientes.TabIndex = 20
        Me.logoempresaclientes.TabStop = False
        '
        'lbl_localizacion_actual
        '
        Me.lbl_localizacion_actual.AutoSize = True
        Me.lbl_localizacion_actual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_localizacion_actual.Location = New System.Drawing.Point(258, 105)
        Me.lbl_localizacion_actual.Name = "lbl_localizacion_actual"
        Me.lbl_localizacion_actual.Size = New System.Drawing.Size(23, 13)
        Me.lbl_localizacion_actual.TabIndex = 19
        Me.lbl_localizacion_actual.Text = "##"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(168, 105)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(89, 13)
        Me.Label43.TabIndex = 18
        Me.Label43.Text = "Localidad Actual:"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(23, 242)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(342, 9)
        Me.Label41.TabIndex = 17
        Me.Label41.Text = "* Complete la indentificacion del contribuyente y PRESIONE TECLA ""ENTER"""
        '
        'lbl_hiper_localiza
        '
        Me.lbl_hiper_localiza.AutoSize = True
        Me.lbl_hiper_localiza.Location = New System.Drawing.Point(477, 186)
        Me.lbl_hiper_localiza.Name = "lbl_hiper_localiza"
        Me.lbl_hiper_localiza.Size = New System.Drawing.Size(33, 13)
        Me.lbl_hiper_localiza.TabIndex = 16
        Me.lbl_hiper_localiza.TabStop = True
        Me.lbl_hiper_localiza.Text = "AQUI"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(23, 186)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(454, 13)
        Me.Label40.TabIndex = 15
        Me.Label40.Text = "** IMPORTANTE: Sí desea incluir mas logos por localizaciones puede hacerlo:"
        '
        'lbl_id_cliente_ws
        '
        Me.lbl_id_cliente_ws.AutoSize = True
        Me.lbl_id_cliente_ws.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_id_cliente_ws.Location = New System.Drawing.Point(621, 50)
        Me.lbl_id_cliente_ws.Name = "lbl_id_cliente_ws"
        Me.lbl_id_cliente_ws.Size = New System.Drawing.Size(23, 13)
        Me.lbl_id_cliente_ws.TabIndex = 14
        Me.lbl_id_cliente_ws.Text = "##"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(538, 50)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(84, 13)
        Me.Label39.TabIndex = 13
        Me.Label39.Text = "ID Cliente Fentabex:"
        '
        'lblRutaLogo
        '
        Me.lblRutaLogo.Enabled = False
        Me.lblRutaLogo.ForeColor = System.Drawing.Color.Black
        Me.lblRutaLogo.Location = New System.Drawing.Point(157, 136)
        Me.lblRutaLogo.Name = "lblRutaLogo"
        Me.lblRutaLogo.Size = New System.Drawing.Size(337, 18)
        Me.lblRutaLogo.TabIndex = 12
        Me.lblRutaLogo.Visible = False
        '
        'lblTextoLogo
        '
        Me.lblTextoLogo.Enabled = False
        Me.lblTextoLogo.ForeColor = System.Drawing.Color.Black
        Me.lblTextoLogo.Location = New System.Drawing.Point(132, 157)
        Me.lblTextoLogo.Name = "lblTextoLogo"
        Me.lblTextoLogo.Size = New System.Drawing.Size(130, 14)
        Me.lblTextoLogo.TabIndex = 11
        Me.lblTextoLogo.Text = "Sin Logo"
        '
        'btnSubirLogo
        '
        Me.btnSubirLogo.Location = New System.Drawing.Point(23, 131)
        Me.btnSubirLogo.Name = "btnSubirLogo"
        Me.btnSubirLogo.Size = New System.Drawing.Size(123, 23)
        Me.btnSubirLogo.TabIndex = 10
        Me.btnSubirLogo.Text = "Subir Imagen"
        Me.btnSubirLogo.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(44, 174)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(231, 9)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "La imagen debe medir 130x130 y tener fondo blanco."
        '
        'btnprocesarGeneral
        '
        Me.btnprocesarGeneral.Location = New System.Drawing.Point(623, 298)
        Me.btnprocesarGeneral.Name = "btnprocesarGeneral"
        Me.btnprocesarGeneral.Size = New System.Drawing.Size(75, 23)
        Me.btnprocesarGeneral.TabIndex = 8
        Me.btnprocesarGeneral.Text = "Procesar"
        Me.btnprocesarGeneral.UseVisualStyleBackColor = True
        '
        'drpTipoIdentifica
        '
        Me.drpTipoIdentifica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpTipoIdentifica.FormattingEnabled = True
        Me.drpTipoIdentifica.Location = New System.Drawing.Point(457, 217)
        Me.drpTipoIdentifica.Name = "drpTipoIdentifica"
        Me.drpTipoIdentifica.Size = New System.Drawing.Size(226, 21)
        Me.drpTipoIdentifica.TabIndex = 4
        '
        'drpTipoCliente
        '
        Me.drpTipoCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpTipoCliente.FormattingEnabled = True
        Me.drpTipoCliente.Location = New System.Drawing.Point(457, 267)
        Me.drpTipoCliente.Name = "drpTipoCliente"
        Me.drpTipoCliente.Size = New System.Drawing.Size(226, 21)
        Me.drpTipoCliente.TabIndex = 3
        '
        'txtNumIdentificacion
        '
        Me.txtNumIdentificacion.Location = New System.Drawing.Point(117, 219)
        Me.txtNumIdentificacion.Name = "txtNumIdentificacion"
        Me.txtNumIdentificacion.Size = New System.Drawing.Size(216, 20)
        Me.txtNumIdentificacion.TabIndex = 1
        '
        'drpTipoContribuyente
        '
        Me.drpTipoContribuyente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpTipoContribuyente.FormattingEnabled = True
        Me.drpTipoContribuyente.Location = New System.Drawing.Point(117, 268)
        Me.drpTipoContribuyente.Name = "drpTipoContribuyente"
        Me.drpTipoContribuyente.Size = New System.Drawing.Size(216, 21)
        Me.drpTipoContribuyente.TabIndex = 2
        '
        'txtnombreComercial
        '
        Me.txtnombreComercial.Location = New System.Drawing.Point(258, 75)
        Me.txtnombreComercial.Name = "txtnombreComercial"
        Me.txtnombreComercial.Size = New System.Drawing.Size(274, 20)
        Me.txtnombreComercial.TabIndex = 6
        '
        'txtNomCliente
        '
        Me.txtNomCliente.Location = New System.Drawing.Point(258, 47)
        Me.txtNomCliente.Name = "txtNomCliente"
        Me.txtNomCliente.Size = New System.Drawing.Size(274, 20)
        Me.txtNomCliente.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 271)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Tipo Contribuyente:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(389, 272)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Tipo Cliente:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(360, 221)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Tipo Identificación:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(175, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Nombre Cliente:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(161, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Nombre Comercial:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(43, 157)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Logo Empresa:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 223)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "N° Identificación:"
        '
        'tbdirecciones
        '
        Me.tbdirecciones.Controls.Add(Me.btnprocedirecciones)
        Me.tbdirecciones.Controls.Add(Me.txtsennas)
        Me.tbdirecciones.Controls.Add(Me.Label11)
        Me.tbdirecciones.Controls.Add(Me.drpBarrios)
        Me.tbdirecciones.Controls.Add(Me.CkbDireccPrincipal)
        Me.tbdirecciones.Controls.Add(Me.drpDistritos)
        Me.tbdirecciones.Controls.Add(Me.Label8)
        Me.tbdirecciones.Controls.Add(Me.Label10)
        Me.tbdirecciones.Controls.Add(Me.drpCanton)
        Me.tbdirecciones.Controls.Add(Me.drpProvincias)
        Me.tbdirecciones.Controls.Add(Me.ln)
        Me.tbdirecciones.Controls.Add(Me.Label9)
        Me.tbdirecciones.Controls.Add(Me.DGVDirecciones)
        Me.tbdirecciones.Location = New System.Drawing.Point(4, 22)
        Me.tbdirecciones.Name = "tbdirecciones"
        Me.tbdirecciones.Padding = New System.Windows.Forms.Padding(3)
        Me.tbdirecciones.Size = New System.Drawing.Size(704, 327)
        Me.tbdirecciones.TabIndex = 1
        Me.tbdirecciones.Text = "Direcciones"
        Me.tbdirecciones.UseVisualStyleBackColor = True
        '
        'btnprocedirecciones
        '
        Me.btnprocedirecciones.Location = New System.Drawing.Point(553, 42)
        Me.btnprocedirecciones.Name = "btnprocedirecciones"
        Me.btnprocedirecciones.Size = New System.Drawing.Size(75, 23)
        Me.btnprocedirecciones.TabIndex = 18
        Me.btnprocedirecciones.Text = "Procesar"
        Me.btnprocedirecciones.UseVisualStyleBackColor = True
        '
        'txtsennas
        '
        Me.txtsennas.Location = New System.Drawing.Point(434, 15)
        Me.txtsennas.Name = "txtsennas"
        Me.txtsennas.Size = New System.Drawing.Size(252, 20)
        Me.txtsennas.TabIndex = 12
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(391, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Señas:"
        '
        'drpBarrios
        '
        Me.drpBarrios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpBarrios.FormattingEnabled = True
        Me.drpBarrios.Location = New System.Drawing.Point(248, 46)
        Me.drpBarrios.Name = "drpBarrios"
        Me.drpBarrios.Size = New System.Drawing.Size(137, 21)
        Me.drpBarrios.TabIndex = 11
        '
        'CkbDireccPrincipal
        '
        Me.CkbDireccPrincipal.AutoSize = True
        Me.CkbDireccPrincipal.Checked = True
        Me.CkbDireccPrincipal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CkbDireccPrincipal.Location = New System.Drawing.Point(434, 48)
        Me.CkbDireccPrincipal.Name = "CkbDireccPrincipal"
        Me.CkbDireccPrincipal.Size = New System.Drawing.Size(113, 17)
        Me.CkbDireccPrincipal.TabIndex = 13
        Me.CkbDireccPrincipal.Text = "Indicador Principal"
        Me.CkbDireccPrincipal.UseVisualStyleBackColor = True
        '
        'drpDistritos
        '
        Me.drpDistritos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpDistritos.FormattingEnabled = True
        Me.drpDistritos.Location = New System.Drawing.Point(248, 15)
        Me.drpDistritos.Name = "drpDistritos"
        Me.drpDistritos.Size = New System.Drawing.Size(137, 21)
        Me.drpDistritos.TabIndex = 10
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(204, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Distrito:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(204, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Barrio:"
        '
        'drpCanton
        '
        Me.drpCanton.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpCanton.FormattingEnabled = True
        Me.drpCanton.Location = New System.Drawing.Point(61, 46)
        Me.drpCanton.Name = "drpCanton"
        Me.drpCanton.Size = New System.Drawing.Size(137, 21)
        Me.drpCanton.TabIndex = 9
        '
        'drpProvincias
        '
        Me.drpProvincias.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpProvincias.FormattingEnabled = True
        Me.drpProvincias.Location = New System.Drawing.Point(61, 15)
        Me.drpProvincias.Name = "drpProvincias"
        Me.drpProvincias.Size = New System.Drawing.Size(137, 21)
        Me.drpProvincias.TabIndex = 8
        '
        'ln
        '
        Me.ln.AutoSize = True
        Me.ln.Location = New System.Drawing.Point(6, 21)
        Me.ln.Name = "ln"
        Me.ln.Size = New System.Drawing.Size(54, 13)
        Me.ln.TabIndex = 11
        Me.ln.Text = "Provincia:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Cantón:"
        '
        'DGVDirecciones
        '
        Me.DGVDirecciones.AllowUserToAddRows = False
        Me.DGVDirecciones.AllowUserToDeleteRows = False
        Me.DGVDirecciones.AllowUserToOrderColumns = True
        Me.DGVDirecciones.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVDirecciones.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVDirecciones.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVDirecciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVDirecciones.Location = New System.Drawing.Point(6, 84)
        Me.DGVDirecciones.Name = "DGVDirecciones"
        Me.DGVDirecciones.ReadOnly = True
        Me.DGVDirecciones.Size = New System.Drawing.Size(692, 237)
        Me.DGVDirecciones.TabIndex = 0
        '
        'tabtelefono
        '
        Me.tabtelefono.Controls.Add(Me.btnProcesarTelefonos)
        Me.tabtelefono.Controls.Add(Me.txtTelefono)
        Me.tabtelefono.Controls.Add(Me.Label14)
        Me.tabtelefono.Controls.Add(Me.ind_telPrincipal)
        Me.tabtelefono.Controls.Add(Me.drpTelefono)
        Me.tabtelefono.Controls.Add(Me.drpPaises)
        Me.tabtelefono.Controls.Add(Me.Label12)
        Me.tabtelefono.Controls.Add(Me.Label13)
        Me.tabtelefono.Controls.Add(Me.DGVTelefonos)
        Me.tabtelefono.Location = New System.Drawing.Point(4, 22)
        Me.tabtelefono.Name = "tabtelefono"
        Me.tabtelefono.Padding = New System.Windows.Forms.Padding(3)
        Me.tabtelefono.Size = New System.Drawing.Size(704, 327)
        Me.tabtelefono.TabIndex = 2
        Me.tabtelefono.Text = "Teléfonos"
        Me.tabtelefono.UseVisualStyleBackColor = True
        '
        'btnProcesarTelefonos
        '
        Me.btnProcesarTelefonos.Location = New System.Drawing.Point(481, 44)
        Me.btnProcesarTelefonos.Name = "btnProcesarTelefonos"
        Me.btnProcesarTelefonos.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarTelefonos.TabIndex = 22
        Me.btnProcesarTelefonos.Text = "Procesar"
        Me.btnProcesarTelefonos.UseVisualStyleBackColor = True
        '
        'txtTelefono
        '
        Me.txtTelefono.Location = New System.Drawing.Point(361, 15)
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Size = New System.Drawing.Size(195, 20)
        Me.txtTelefono.TabIndex = 19
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(294, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 13)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "N° Teléfono:"
        '
        'ind_telPrincipal
        '
        Me.ind_telPrincipal.AutoSize = True
        Me.ind_telPrincipal.Checked = True
        Me.ind_telPrincipal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ind_telPrincipal.Location = New System.Drawing.Point(361, 48)
        Me.ind_telPrincipal.Name = "ind_telPrincipal"
        Me.ind_telPrincipal.Size = New System.Drawing.Size(113, 17)
        Me.ind_telPrincipal.TabIndex = 20
        Me.ind_telPrincipal.Text = "Indicador Principal"
        Me.ind_telPrincipal.UseVisualStyleBackColor = True
        '
        'drpTelefono
        '
        Me.drpTelefono.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpTelefono.FormattingEnabled = True
        Me.drpTelefono.Location = New System.Drawing.Point(151, 46)
        Me.drpTelefono.Name = "drpTelefono"
        Me.drpTelefono.Size = New System.Drawing.Size(137, 21)
        Me.drpTelefono.TabIndex = 13
        '
        'drpPaises
        '
        Me.drpPaises.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpPaises.FormattingEnabled = True
        Me.drpPaises.Location = New System.Drawing.Point(151, 15)
        Me.drpPaises.Name = "drpPaises"
        Me.drpPaises.Size = New System.Drawing.Size(137, 21)
        Me.drpPaises.TabIndex = 12
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(96, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Cod País:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(77, 52)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 13)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Tipo Telefono:"
        '
        'DGVTelefonos
        '
        Me.DGVTelefonos.AllowUserToAddRows = False
        Me.DGVTelefonos.AllowUserToDeleteRows = False
        Me.DGVTelefonos.AllowUserToOrderColumns = True
        Me.DGVTelefonos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVTelefonos.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVTelefonos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVTelefonos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVTelefonos.Location = New System.Drawing.Point(6, 86)
        Me.DGVTelefonos.Name = "DGVTelefonos"
        Me.DGVTelefonos.ReadOnly = True
        Me.DGVTelefonos.Size = New System.Drawing.Size(692, 237)
        Me.DGVTelefonos.TabIndex = 1
        '
        'tabCorreos
        '
        Me.tabCorreos.Controls.Add(Me.btnProcesarCorreo)
        Me.tabCorreos.Controls.Add(Me.txtCorreo)
        Me.tabCorreos.Controls.Add(Me.Label15)
        Me.tabCorreos.Controls.Add(Me.ind_correoP)
        Me.tabCorreos.Controls.Add(Me.DGVCorreos)
        Me.tabCorreos.Location = New System.Drawing.Point(4, 22)
        Me.tabCorreos.Name = "tabCorreos"
        Me.tabCorreos.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCorreos.Size = New System.Drawing.Size(704, 327)
        Me.tabCorreos.TabIndex = 3
        Me.tabCorreos.Text = "Correos"
        Me.tabCorreos.UseVisualStyleBackColor = True
        '
        'btnProcesarCorreo
        '
        Me.btnProcesarCorreo.Location = New System.Drawing.Point(348, 48)
        Me.btnProcesarCorreo.Name = "btnProcesarCorreo"
        Me.btnProcesarCorreo.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarCorreo.TabIndex = 26
        Me.btnProcesarCorreo.Text = "Procesar"
        Me.btnProcesarCorreo.UseVisualStyleBackColor = True
        '
        'txtCorreo
        '
        Me.txtCorreo.Location = New System.Drawing.Point(228, 19)
        Me.txtCorreo.Name = "txtCorreo"
        Me.txtCorreo.Size = New System.Drawing.Size(195, 20)
        Me.txtCorreo.TabIndex = 23
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(134, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 13)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "Correo Electrónico:"
        '
        'ind_correoP
        '
        Me.ind_correoP.AutoSize = True
        Me.ind_correoP.Checked = True
        Me.ind_correoP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ind_correoP.Location = New System.Drawing.Point(228, 52)
        Me.ind_correoP.Name = "ind_correoP"
        Me.ind_correoP.Size = New System.Drawing.Size(113, 17)
        Me.ind_correoP.TabIndex = 24
        Me.ind_correoP.Text = "Indicador Principal"
        Me.ind_correoP.UseVisualStyleBackColor = True
        '
        'DGVCorreos
        '
        Me.DGVCorreos.AllowUserToAddRows = False
        Me.DGVCorreos.AllowUserToDeleteRows = False
        Me.DGVCorreos.AllowUserToOrderColumns = True
        Me.DGVCorreos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVCorreos.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVCorreos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVCorreos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVCorreos.Location = New System.Drawing.Point(6, 84)
        Me.DGVCorreos.Name = "DGVCorreos"
        Me.DGVCorreos.ReadOnly = True
        Me.DGVCorreos.Size = New System.Drawing.Size(692, 237)
        Me.DGVCorreos.TabIndex = 1
        '
        'tabActividades
        '
        Me.tabActividades.Controls.Add(Me.btnBuscarActividad)
        Me.tabActividades.Controls.Add(Me.tbxIdClienteActividad)
        Me.tabActividades.Controls.Add(Me.Label36)
        Me.tabActividades.Controls.Add(Me.CBLocalizacionActividad)
        Me.tabActividades.Controls.Add(Me.btnProcesarActividadCliente)
        Me.tabActividades.Controls.Add(Me.chxActividadPrincipal)
        Me.tabActividades.Controls.Add(Me.CBTipoActividad)
        Me.tabActividades.Controls.Add(Me.Label35)
        Me.tabActividades.Controls.Add(Me.DGVActividadesEconomicas)
        Me.tabActividades.Location = New System.Drawing.Point(4, 22)
        Me.tabActividades.Name = "tabActividades"
        Me.tabActividades.Padding = New System.Windows.Forms.Padding(3)
        Me.tabActividades.Size = New System.Drawing.Size(704, 327)
        Me.tabActividades.TabIndex = 4
        Me.tabActividades.Text = "Actividad Económica"
        Me.tabActividades.UseVisualStyleBackColor = True
        '
        'btnBuscarActividad
        '
        Me.btnBuscarActividad.Location = New System.Drawing.Point(309, 42)
        Me.btnBuscarActividad.Name = "btnBuscarActividad"
        Me.btnBuscarActividad.Size = New System.Drawing.Size(75, 23)
        Me.btnBuscarActividad.TabIndex = 30
        Me.btnBuscarActividad.Text = "Buscar"
        Me.btnBuscarActividad.UseVisualStyleBackColor = True
        '
        'tbxIdClienteActividad
        '
        Me.tbxIdClienteActividad.Location = New System.Drawing.Point(92, 44)
        Me.tbxIdClienteActividad.Name = "tbxIdClienteActividad"
        Me.tbxIdClienteActividad.Size = New System.Drawing.Size(75, 20)
        Me.tbxIdClienteActividad.TabIndex = 29
        Me.tbxIdClienteActividad.Text = "0"
        Me.tbxIdClienteActividad.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(390, 19)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(69, 13)
        Me.Label36.TabIndex = 28
        Me.Label36.Text = "Localización:"
        '
        'CBLocalizacionActividad
        '
        Me.CBLocalizacionActividad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBLocalizacionActividad.FormattingEnabled = True
        Me.CBLocalizacionActividad.Location = New System.Drawing.Point(463, 13)
        Me.CBLocalizacionActividad.Name = "CBLocalizacionActividad"
        Me.CBLocalizacionActividad.Size = New System.Drawing.Size(137, 21)
        Me.CBLocalizacionActividad.TabIndex = 27
        '
        'btnProcesarActividadCliente
        '
        Me.btnProcesarActividadCliente.Location = New System.Drawing.Point(525, 41)
        Me.btnProcesarActividadCliente.Name = "btnProcesarActividadCliente"
        Me.btnProcesarActividadCliente.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarActividadCliente.TabIndex = 26
        Me.btnProcesarActividadCliente.Text = "Procesar"
        Me.btnProcesarActividadCliente.UseVisualStyleBackColor = True
        '
        'chxActividadPrincipal
        '
        Me.chxActividadPrincipal.AutoSize = True
        Me.chxActividadPrincipal.Checked = True
        Me.chxActividadPrincipal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chxActividadPrincipal.Location = New System.Drawing.Point(406, 45)
        Me.chxActividadPrincipal.Name = "chxActividadPrincipal"
        Me.chxActividadPrincipal.Size = New System.Drawing.Size(113, 17)
        Me.chxActividadPrincipal.TabIndex = 25
        Me.chxActividadPrincipal.Text = "Indicador Principal"
        Me.chxActividadPrincipal.UseVisualStyleBackColor = True
        '
        'CBTipoActividad
        '
        Me.CBTipoActividad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTipoActividad.FormattingEnabled = True
        Me.CBTipoActividad.Location = New System.Drawing.Point(165, 13)
        Me.CBTipoActividad.Name = "CBTipoActividad"
        Me.CBTipoActividad.Size = New System.Drawing.Size(219, 21)
        Me.CBTipoActividad.TabIndex = 23
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(89, 19)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(54, 13)
        Me.Label35.TabIndex = 24
        Me.Label35.Text = "Actividad:"
        '
        'DGVActividadesEconomicas
        '
        Me.DGVActividadesEconomicas.AllowUserToAddRows = False
        Me.DGVActividadesEconomicas.AllowUserToDeleteRows = False
        Me.DGVActividadesEconomicas.AllowUserToOrderColumns = True
        Me.DGVActividadesEconomicas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVActividadesEconomicas.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVActividadesEconomicas.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVActividadesEconomicas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVActividadesEconomicas.Location = New System.Drawing.Point(6, 86)
        Me.DGVActividadesEconomicas.Name = "DGVActividadesEconomicas"
        Me.DGVActividadesEconomicas.ReadOnly = True
        Me.DGVActividadesEconomicas.Size = New System.Drawing.Size(692, 237)
        Me.DGVActividadesEconomicas.TabIndex = 1
        '
        'Panel
        '
        Me.Panel.Controls.Add(Me.tbinfoge)
        Me.Panel.Controls.Add(Me.tabconfi)
        Me.Panel.Controls.Add(Me.tbconsecuti)
        Me.Panel.Controls.Add(Me.tbtribu)
        Me.Panel.Controls.Add(Me.tbtipocambio)
        Me.Panel.Controls.Add(Me.TabPage1)
        Me.Panel.Location = New System.Drawing.Point(12, 40)
        Me.Panel.Name = "Panel"
        Me.Panel.SelectedIndex = 0
        Me.Panel.Size = New System.Drawing.Size(782, 420)
        Me.Panel.TabIndex = 8
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox9)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(774, 394)
        Me.TabPage1.TabIndex = 5
        Me.TabPage1.Text = "Planes & Afiliaciones"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox9.Controls.Add(Me.btn_paypal)
        Me.GroupBox9.Controls.Add(Me.CBUplanesFentabex)
        Me.GroupBox9.Controls.Add(Me.Label34)
        Me.GroupBox9.Location = New System.Drawing.Point(137, 69)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(453, 214)
        Me.GroupBox9.TabIndex = 41
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Planes y afiliaciones"
        '
        'btn_paypal
        '
        Me.btn_paypal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn_paypal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_paypal.Image = CType(resources.GetObject("btn_paypal.Image"), System.Drawing.Image)
        Me.btn_paypal.Location = New System.Drawing.Point(65, 55)
        Me.btn_paypal.Name = "btn_paypal"
        Me.btn_paypal.Size = New System.Drawing.Size(347, 147)
        Me.btn_paypal.TabIndex = 40
        Me.btn_paypal.UseVisualStyleBackColor = True
        '
        'CBUplanesFentabex
        '
        Me.CBUplanesFentabex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUplanesFentabex.FormattingEnabled = True
        Me.CBUplanesFentabex.Location = New System.Drawing.Point(53, 19)
        Me.CBUplanesFentabex.Name = "CBUplanesFentabex"
        Me.CBUplanesFentabex.Size = New System.Drawing.Size(386, 21)
        Me.CBUplanesFentabex.TabIndex = 39
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(9, 22)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(42, 13)
        Me.Label34.TabIndex = 37
        Me.Label34.Text = "Planes:"
        '
        'frmParametrosEmpresa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(806, 472)
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmParametrosEmpresa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Información Empresa"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.tbtipocambio.ResumeLayout(False)
        Me.tbtipocambio.PerformLayout()
        CType(Me.DGVTipoCambio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbtribu.ResumeLayout(False)
        Me.tbtribu.PerformLayout()
        Me.gbConfiguracionEnvioHacienda.ResumeLayout(False)
        Me.gbConfiguracionEnvioHacienda.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tbconsecuti.ResumeLayout(False)
        Me.tbconsecuti.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DGVConsecutivos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabconfi.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.grbTickets.ResumeLayout(False)
        Me.grbTickets.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tbinfoge.ResumeLayout(False)
        Me.PanelGeneral.ResumeLayout(False)
        Me.tbgeneral.ResumeLayout(False)
        Me.tbgeneral.PerformLayout()
        CType(Me.logoempresaclientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbdirecciones.ResumeLayout(False)
        Me.tbdirecciones.PerformLayout()
        CType(Me.DGVDirecciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabtelefono.ResumeLayout(False)
        Me.tabtelefono.PerformLayout()
        CType(Me.DGVTelefonos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCorreos.ResumeLayout(False)
        Me.tabCorreos.PerformLayout()
        CType(Me.DGVCorreos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabActividades.ResumeLayout(False)
        Me.tabActividades.PerformLayout()
        CType(Me.DGVActividadesEconomicas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
