Partial Class frmVerClientesES
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerClientesES))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbinfoge = New System.Windows.Forms.TabPage()
        Me.PanelGeneral = New System.Windows.Forms.TabControl()
        Me.tbgeneral = New System.Windows.Forms.TabPage()
        Me.txt_desc = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.drpTipoIdentifica = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CkbIndActivoCliente = New System.Windows.Forms.CheckBox()
        Me.txtapellido = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnprocesarGeneral = New System.Windows.Forms.Button()
        Me.txtNumIdentificacion = New System.Windows.Forms.TextBox()
        Me.txtnombreComercial = New System.Windows.Forms.TextBox()
        Me.txtNomCliente = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbdirecciones = New System.Windows.Forms.TabPage()
        Me.DGVDirecciones = New System.Windows.Forms.DataGridView()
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
        Me.tabtelefono = New System.Windows.Forms.TabPage()
        Me.DGVTelefonos = New System.Windows.Forms.DataGridView()
        Me.btnProcesarTelefonos = New System.Windows.Forms.Button()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ind_telPrincipal = New System.Windows.Forms.CheckBox()
        Me.drpTelefono = New System.Windows.Forms.ComboBox()
        Me.drpPaisTelefono = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tabCorreos = New System.Windows.Forms.TabPage()
        Me.DGVCorreos = New System.Windows.Forms.DataGridView()
        Me.btnProcesarCorreo = New System.Windows.Forms.Button()
        Me.txtCorreo = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ind_correoP = New System.Windows.Forms.CheckBox()
        Me.tabOtrosDatos = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkPrecioVenta1 = New System.Windows.Forms.CheckBox()
        Me.chkPrecioVenta3 = New System.Windows.Forms.CheckBox()
        Me.chkPrecioVenta2 = New System.Windows.Forms.CheckBox()
        Me.grbdatoslinea = New System.Windows.Forms.GroupBox()
        Me.lblMonedaGlobal = New System.Windows.Forms.Label()
        Me.lblLimiteCRC = New System.Windows.Forms.Label()
        Me.lblLimiteCreditoCRC = New System.Windows.Forms.Label()
        Me.lblTipoCambio = New System.Windows.Forms.Label()
        Me.lblTipoCambioText = New System.Windows.Forms.Label()
        Me.lblValidoCorreoCuentaCredito = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.linkModificarLimiteCredito = New System.Windows.Forms.LinkLabel()
        Me.lblMontoDisponibleCredito = New System.Windows.Forms.Label()
        Me.lblMontoDisponibleText = New System.Windows.Forms.Label()
        Me.lblMontoUtilizado = New System.Windows.Forms.Label()
        Me.lblMontoUtilizadoText = New System.Windows.Forms.Label()
        Me.lblEstadoCredito = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.btnHabilitar = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tbxLimiteCredito = New System.Windows.Forms.TextBox()
        Me.btnProcesarOtrosDatos = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tbxCorreosCopia = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel = New System.Windows.Forms.TabControl()
        Me.tabEstadoCuenta = New System.Windows.Forms.TabPage()
        Me.checkGuardarObservaciones = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tbxObservaciones = New System.Windows.Forms.TextBox()
        Me.lblTotalPendiente = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tbxCopiaMail = New System.Windows.Forms.TextBox()
        Me.btnEnviarEstadoMail = New System.Windows.Forms.Button()
        Me.chbxModificarMonto = New System.Windows.Forms.CheckBox()
        Me.tbxTotalAbonar = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnConfirmarPago = New System.Windows.Forms.Button()
        Me.lblCantFilasSeleccionadas = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.dgvFacturas = New System.Windows.Forms.DataGridView()
        Me.chkBxSelectFacturas = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.id_facturaPV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.monto_total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.monto_pendiente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_moneda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ultimo_abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_emision = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dias_vencidos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabTiendaVirtual = New System.Windows.Forms.TabPage()
        Me.lblNombreLocVirtual = New System.Windows.Forms.Label()
        Me.lblIdTiendaVirtual = New System.Windows.Forms.Label()
        Me.btnActualizarDatosTiendaVirtual = New System.Windows.Forms.Button()
        Me.btnProcesarInfoTiendaVirtual = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.tbxShippingCodPostal = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.tbxShippingDir2 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.tbxShippingDir1 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.tbxShippingNombre = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.tbxShippingEstado = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.tbxShippingCiudad = New System.Windows.Forms.TextBox()
        Me.tbxShippingApellido = New System.Windows.Forms.TextBox()
        Me.tbxShippingPais = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tbxBillingTelefono = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.tbxBillingCodigoPostal = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.tbxBillingDir2 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.tbxBillingDir1 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.tbxBillingNombre = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.tbxBillingEstado = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.tbxBillingEmail = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.tbxBillingCiudad = New System.Windows.Forms.TextBox()
        Me.tbxBillingApellido = New System.Windows.Forms.TextBox()
        Me.tbxBillingPais = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuCategorias.SuspendLayout()
        Me.tbinfoge.SuspendLayout()
        Me.PanelGeneral.SuspendLayout()
        Me.tbgeneral.SuspendLayout()
        Me.tbdirecciones.SuspendLayout()
        CType(Me.DGVDirecciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabtelefono.SuspendLayout()
        CType(Me.DGVTelefonos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCorreos.SuspendLayout()
        CType(Me.DGVCorreos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOtrosDatos.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grbdatoslinea.SuspendLayout()
        Me.Panel.SuspendLayout()
        Me.tabEstadoCuenta.SuspendLayout()
        CType(Me.dgvFacturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTiendaVirtual.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        'MenuCategorias
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(915, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        'SalirToolStripMenuItem
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        'tbinfoge
        Me.tbinfoge.Controls.Add(Me.PanelGeneral)
        Me.tbinfoge.Location = New System.Drawing.Point(4, 22)
        Me.tbinfoge.Name = "tbinfoge"
        Me.tbinfoge.Padding = New System.Windows.Forms.Padding(3)
        Me.tbinfoge.Size = New System.Drawing.Size(861, 365)
        Me.tbinfoge.TabIndex = 0
        Me.tbinfoge.Text = "Informacion General"
        Me.tbinfoge.UseVisualStyleBackColor = True
        'PanelGeneral
        Me.PanelGeneral.Controls.Add(Me.tbgeneral)
        Me.PanelGeneral.Controls.Add(Me.tbdirecciones)
        Me.PanelGeneral.Controls.Add(Me.tabtelefono)
        Me.PanelGeneral.Controls.Add(Me.tabCorreos)
        Me.PanelGeneral.Controls.Add(Me.tabOtrosDatos)
        Me.PanelGeneral.Location = New System.Drawing.Point(88, 29)
        Me.PanelGeneral.Name = "PanelGeneral"
        Me.PanelGeneral.SelectedIndex = 0
        Me.PanelGeneral.Size = New System.Drawing.Size(661, 330)
        Me.PanelGeneral.TabIndex = 0
        'tbgeneral
        Me.tbgeneral.Controls.Add(Me.txt_desc)
        Me.tbgeneral.Controls.Add(Me.Label7)
        Me.tbgeneral.Controls.Add(Me.Label6)
        Me.tbgeneral.Controls.Add(Me.drpTipoIdentifica)
        Me.tbgeneral.Controls.Add(Me.Label5)
        Me.tbgeneral.Controls.Add(Me.CkbIndActivoCliente)
        Me.tbgeneral.Controls.Add(Me.txtapellido)
        Me.tbgeneral.Controls.Add(Me.Label2)
        Me.tbgeneral.Controls.Add(Me.btnprocesarGeneral)
        Me.tbgeneral.Controls.Add(Me.txtNumIdentificacion)
        Me.tbgeneral.Controls.Add(Me.txtnombreComercial)
        Me.tbgeneral.Controls.Add(Me.txtNomCliente)
        Me.tbgeneral.Controls.Add(Me.Label4)
        Me.tbgeneral.Controls.Add(Me.Label3)
        Me.tbgeneral.Controls.Add(Me.Label1)
        Me.tbgeneral.Location = New System.Drawing.Point(4, 22)
        Me.tbgeneral.Name = "tbgeneral"
        Me.tbgeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tbgeneral.Size = New System.Drawing.Size(653, 304)
        Me.tbgeneral.TabIndex = 0
        Me.tbgeneral.Text = "General"
        Me.tbgeneral.UseVisualStyleBackColor = True
        'txt_desc
        Me.txt_desc.Location = New System.Drawing.Point(424, 97)
        Me.txt_desc.MaxLength = 60
        Me.txt_desc.Name = "txt_desc"
        Me.txt_desc.Size = New System.Drawing.Size(80, 20)
        Me.txt_desc.TabIndex = 14
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(515, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(15, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "%"
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(340, 101)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Descuento Fijo:"
        'drpTipoIdentifica
        Me.drpTipoIdentifica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpTipoIdentifica.FormattingEnabled = True
        Me.drpTipoIdentifica.Location = New System.Drawing.Point(106, 32)
        Me.drpTipoIdentifica.Name = "drpTipoIdentifica"
        Me.drpTipoIdentifica.Size = New System.Drawing.Size(216, 21)
        Me.drpTipoIdentifica.TabIndex = 10
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Tipo Identificación:"
        'CkbIndActivoCliente
        Me.CkbIndActivoCliente.AutoSize = True
        Me.CkbIndActivoCliente.Location = New System.Drawing.Point(588, 6)
        Me.CkbIndActivoCliente.Name = "CkbIndActivoCliente"
        Me.CkbIndActivoCliente.Size = New System.Drawing.Size(56, 17)
        Me.CkbIndActivoCliente.TabIndex = 6
        Me.CkbIndActivoCliente.Text = "Activo"
        Me.CkbIndActivoCliente.UseVisualStyleBackColor = True
        'txtapellido
        Me.txtapellido.Location = New System.Drawing.Point(424, 67)
        Me.txtapellido.MaxLength = 80
        Me.txtapellido.Name = "txtapellido"
        Me.txtapellido.Size = New System.Drawing.Size(216, 20)
        Me.txtapellido.TabIndex = 4
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(338, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Apellido Cliente:"
        'btnprocesarGeneral
        Me.btnprocesarGeneral.Location = New System.Drawing.Point(569, 211)
        Me.btnprocesarGeneral.Name = "btnprocesarGeneral"
        Me.btnprocesarGeneral.Size = New System.Drawing.Size(75, 23)
        Me.btnprocesarGeneral.TabIndex = 7
        Me.btnprocesarGeneral.Text = "Procesar"
        Me.btnprocesarGeneral.UseVisualStyleBackColor = True
        'txtNumIdentificacion
        Me.txtNumIdentificacion.Location = New System.Drawing.Point(424, 32)
        Me.txtNumIdentificacion.MaxLength = 12
        Me.txtNumIdentificacion.Name = "txtNumIdentificacion"
        Me.txtNumIdentificacion.Size = New System.Drawing.Size(216, 20)
        Me.txtNumIdentificacion.TabIndex = 1
        'txtnombreComercial
        Me.txtnombreComercial.Location = New System.Drawing.Point(106, 97)
        Me.txtnombreComercial.MaxLength = 60
        Me.txtnombreComercial.Name = "txtnombreComercial"
        Me.txtnombreComercial.Size = New System.Drawing.Size(217, 20)
        Me.txtnombreComercial.TabIndex = 5
        'txtNomCliente
        Me.txtNomCliente.Location = New System.Drawing.Point(106, 65)
        Me.txtNomCliente.MaxLength = 50
        Me.txtNomCliente.Name = "txtNomCliente"
        Me.txtNomCliente.Size = New System.Drawing.Size(217, 20)
        Me.txtNomCliente.TabIndex = 3
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Nombre Cliente:"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Nombre Comercial:"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(338, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "N° Identificación:"
        'tbdirecciones
        Me.tbdirecciones.Controls.Add(Me.DGVDirecciones)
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
        Me.tbdirecciones.Location = New System.Drawing.Point(4, 22)
        Me.tbdirecciones.Name = "tbdirecciones"
        Me.tbdirecciones.Padding = New System.Windows.Forms.Padding(3)
        Me.tbdirecciones.Size = New System.Drawing.Size(653, 304)
        Me.tbdirecciones.TabIndex = 1
        Me.tbdirecciones.Text = "Direcciones"
        Me.tbdirecciones.UseVisualStyleBackColor = True
        'DGVDirecciones
        Me.DGVDirecciones.AllowUserToAddRows = False
        Me.DGVDirecciones.AllowUserToDeleteRows = False
        Me.DGVDirecciones.AllowUserToOrderColumns = True
        Me.DGVDirecciones.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVDirecciones.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVDirecciones.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVDirecciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVDirecciones.Location = New System.Drawing.Point(9, 74)
        Me.DGVDirecciones.Name = "DGVDirecciones"
        Me.DGVDirecciones.ReadOnly = True
        Me.DGVDirecciones.Size = New System.Drawing.Size(622, 155)
        Me.DGVDirecciones.TabIndex = 34
        'btnprocedirecciones
        Me.btnprocedirecciones.Location = New System.Drawing.Point(554, 44)
        Me.btnprocedirecciones.Name = "btnprocedirecciones"
        Me.btnprocedirecciones.Size = New System.Drawing.Size(75, 23)
        Me.btnprocedirecciones.TabIndex = 14
        Me.btnprocedirecciones.Text = "Procesar"
        Me.btnprocedirecciones.UseVisualStyleBackColor = True
        'txtsennas
        Me.txtsennas.Location = New System.Drawing.Point(434, 15)
        Me.txtsennas.Name = "txtsennas"
        Me.txtsennas.Size = New System.Drawing.Size(195, 20)
        Me.txtsennas.TabIndex = 12
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(391, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Señas:"
        'drpBarrios
        Me.drpBarrios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpBarrios.FormattingEnabled = True
        Me.drpBarrios.Location = New System.Drawing.Point(248, 46)
        Me.drpBarrios.Name = "drpBarrios"
        Me.drpBarrios.Size = New System.Drawing.Size(137, 21)
        Me.drpBarrios.TabIndex = 11
        'CkbDireccPrincipal
        Me.CkbDireccPrincipal.AutoSize = True
        Me.CkbDireccPrincipal.Location = New System.Drawing.Point(434, 48)
        Me.CkbDireccPrincipal.Name = "CkbDireccPrincipal"
        Me.CkbDireccPrincipal.Size = New System.Drawing.Size(113, 17)
        Me.CkbDireccPrincipal.TabIndex = 13
        Me.CkbDireccPrincipal.Text = "Indicador Principal"
        Me.CkbDireccPrincipal.UseVisualStyleBackColor = True
        'drpDistritos
        Me.drpDistritos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpDistritos.FormattingEnabled = True
        Me.drpDistritos.Location = New System.Drawing.Point(248, 15)
        Me.drpDistritos.Name = "drpDistritos"
        Me.drpDistritos.Size = New System.Drawing.Size(137, 21)
        Me.drpDistritos.TabIndex = 10
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(204, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Distrito:"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(204, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Barrio:"
        'drpCanton
        Me.drpCanton.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpCanton.FormattingEnabled = True
        Me.drpCanton.Location = New System.Drawing.Point(61, 46)
        Me.drpCanton.Name = "drpCanton"
        Me.drpCanton.Size = New System.Drawing.Size(137, 21)
        Me.drpCanton.TabIndex = 9
        'drpProvincias
        Me.drpProvincias.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpProvincias.FormattingEnabled = True
        Me.drpProvincias.Location = New System.Drawing.Point(61, 15)
        Me.drpProvincias.Name = "drpProvincias"
        Me.drpProvincias.Size = New System.Drawing.Size(137, 21)
        Me.drpProvincias.TabIndex = 8
        'ln
        Me.ln.AutoSize = True
        Me.ln.Location = New System.Drawing.Point(6, 21)
        Me.ln.Name = "ln"
        Me.ln.Size = New System.Drawing.Size(54, 13)
        Me.ln.TabIndex = 11
        Me.ln.Text = "Provincia:"
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Cantón:"
        'tabtelefono
        Me.tabtelefono.Controls.Add(Me.DGVTelefonos)
        Me.tabtelefono.Controls.Add(Me.btnProcesarTelefonos)
        Me.tabtelefono.Controls.Add(Me.txtTelefono)
        Me.tabtelefono.Controls.Add(Me.Label14)
        Me.tabtelefono.Controls.Add(Me.ind_telPrincipal)
        Me.tabtelefono.Controls.Add(Me.drpTelefono)
        Me.tabtelefono.Controls.Add(Me.drpPaisTelefono)
        Me.tabtelefono.Controls.Add(Me.Label12)
        Me.tabtelefono.Controls.Add(Me.Label13)
        Me.tabtelefono.Location = New System.Drawing.Point(4, 22)
        Me.tabtelefono.Name = "tabtelefono"
        Me.tabtelefono.Padding = New System.Windows.Forms.Padding(3)
        Me.tabtelefono.Size = New System.Drawing.Size(653, 304)
        Me.tabtelefono.TabIndex = 2
        Me.tabtelefono.Text = "Teléfonos"
        Me.tabtelefono.UseVisualStyleBackColor = True
        'DGVTelefonos
        Me.DGVTelefonos.AllowUserToAddRows = False
        Me.DGVTelefonos.AllowUserToDeleteRows = False
        Me.DGVTelefonos.AllowUserToOrderColumns = True
        Me.DGVTelefonos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVTelefonos.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVTelefonos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVTelefonos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVTelefonos.Location = New System.Drawing.Point(16, 75)
        Me.DGVTelefonos.Name = "DGVTelefonos"
        Me.DGVTelefonos.ReadOnly = True
        Me.DGVTelefonos.Size = New System.Drawing.Size(622, 155)
        Me.DGVTelefonos.TabIndex = 33
        'btnProcesarTelefonos
        Me.btnProcesarTelefonos.Location = New System.Drawing.Point(481, 44)
        Me.btnProcesarTelefonos.Name = "btnProcesarTelefonos"
        Me.btnProcesarTelefonos.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarTelefonos.TabIndex = 18
        Me.btnProcesarTelefonos.Text = "Procesar"
        Me.btnProcesarTelefonos.UseVisualStyleBackColor = True
        'txtTelefono
        Me.txtTelefono.Location = New System.Drawing.Point(361, 15)
        Me.txtTelefono.MaxLength = 8
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Size = New System.Drawing.Size(195, 20)
        Me.txtTelefono.TabIndex = 17
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(294, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 13)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "N° Teléfono:"
        'ind_telPrincipal
        Me.ind_telPrincipal.AutoSize = True
        Me.ind_telPrincipal.Location = New System.Drawing.Point(361, 48)
        Me.ind_telPrincipal.Name = "ind_telPrincipal"
        Me.ind_telPrincipal.Size = New System.Drawing.Size(113, 17)
        Me.ind_telPrincipal.TabIndex = 20
        Me.ind_telPrincipal.Text = "Indicador Principal"
        Me.ind_telPrincipal.UseVisualStyleBackColor = True
        'drpTelefono
        Me.drpTelefono.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpTelefono.FormattingEnabled = True
        Me.drpTelefono.Location = New System.Drawing.Point(151, 46)
        Me.drpTelefono.Name = "drpTelefono"
        Me.drpTelefono.Size = New System.Drawing.Size(137, 21)
        Me.drpTelefono.TabIndex = 16
        'drpPaisTelefono
        Me.drpPaisTelefono.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpPaisTelefono.FormattingEnabled = True
        Me.drpPaisTelefono.Location = New System.Drawing.Point(151, 15)
        Me.drpPaisTelefono.Name = "drpPaisTelefono"
        Me.drpPaisTelefono.Size = New System.Drawing.Size(137, 21)
        Me.drpPaisTelefono.TabIndex = 15
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(96, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Cod País:"
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(77, 52)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 13)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Tipo Telefono:"
        'tabCorreos
        Me.tabCorreos.Controls.Add(Me.DGVCorreos)
        Me.tabCorreos.Controls.Add(Me.btnProcesarCorreo)
        Me.tabCorreos.Controls.Add(Me.txtCorreo)
        Me.tabCorreos.Controls.Add(Me.Label15)
        Me.tabCorreos.Controls.Add(Me.ind_correoP)
        Me.tabCorreos.Location = New System.Drawing.Point(4, 22)
        Me.tabCorreos.Name = "tabCorreos"
        Me.tabCorreos.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCorreos.Size = New System.Drawing.Size(653, 304)
        Me.tabCorreos.TabIndex = 3
        Me.tabCorreos.Text = "Correos"
        Me.tabCorreos.UseVisualStyleBackColor = True
        'DGVCorreos
        Me.DGVCorreos.AllowUserToAddRows = False
        Me.DGVCorreos.AllowUserToDeleteRows = False
        Me.DGVCorreos.AllowUserToOrderColumns = True
        Me.DGVCorreos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVCorreos.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVCorreos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVCorreos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVCorreos.Location = New System.Drawing.Point(15, 77)
        Me.DGVCorreos.Name = "DGVCorreos"
        Me.DGVCorreos.ReadOnly = True
        Me.DGVCorreos.Size = New System.Drawing.Size(622, 155)
        Me.DGVCorreos.TabIndex = 32
        'btnProcesarCorreo
        Me.btnProcesarCorreo.Location = New System.Drawing.Point(348, 48)
        Me.btnProcesarCorreo.Name = "btnProcesarCorreo"
        Me.btnProcesarCorreo.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarCorreo.TabIndex = 21
        Me.btnProcesarCorreo.Text = "Procesar"
        Me.btnProcesarCorreo.UseVisualStyleBackColor = True
        'txtCorreo
        Me.txtCorreo.Location = New System.Drawing.Point(228, 19)
        Me.txtCorreo.MaxLength = 50
        Me.txtCorreo.Name = "txtCorreo"
        Me.txtCorreo.Size = New System.Drawing.Size(195, 20)
        Me.txtCorreo.TabIndex = 19
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(134, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 13)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "Correo Electrónico:"
        'ind_correoP
        Me.ind_correoP.AutoSize = True
        Me.ind_correoP.Location = New System.Drawing.Point(228, 52)
        Me.ind_correoP.Name = "ind_correoP"
        Me.ind_correoP.Size = New System.Drawing.Size(113, 17)
        Me.ind_correoP.TabIndex = 20
        Me.ind_correoP.Text = "Indicador Principal"
        Me.ind_correoP.UseVisualStyleBackColor = True
        'tabOtrosDatos
        Me.tabOtrosDatos.Controls.Add(Me.GroupBox3)
        Me.tabOtrosDatos.Controls.Add(Me.grbdatoslinea)
        Me.tabOtrosDatos.Controls.Add(Me.btnProcesarOtrosDatos)
        Me.tabOtrosDatos.Controls.Add(Me.Label21)
        Me.tabOtrosDatos.Controls.Add(Me.tbxCorreosCopia)
        Me.tabOtrosDatos.Controls.Add(Me.Label18)
        Me.tabOtrosDatos.Location = New System.Drawing.Point(4, 22)
        Me.tabOtrosDatos.Name = "tabOtrosDatos"
        Me.tabOtrosDatos.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOtrosDatos.Size = New System.Drawing.Size(653, 304)
        Me.tabOtrosDatos.TabIndex = 4
        Me.tabOtrosDatos.Text = "Otros Datos"
        Me.tabOtrosDatos.UseVisualStyleBackColor = True
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.chkPrecioVenta1)
        Me.GroupBox3.Controls.Add(Me.chkPrecioVenta3)
        Me.GroupBox3.Controls.Add(Me.chkPrecioVenta2)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 242)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(507, 56)
        Me.GroupBox3.TabIndex = 503
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Precio venta por defecto"
        'chkPrecioVenta1
        Me.chkPrecioVenta1.AutoSize = True
        Me.chkPrecioVenta1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrecioVenta1.Location = New System.Drawing.Point(11, 19)
        Me.chkPrecioVenta1.Name = "chkPrecioVenta1"
        Me.chkPrecioVenta1.Size = New System.Drawing.Size(84, 20)
        Me.chkPrecioVenta1.TabIndex = 5011
        Me.chkPrecioVenta1.Text = "Precio 1"
        Me.chkPrecioVenta1.UseVisualStyleBackColor = True
        'chkPrecioVenta3
        Me.chkPrecioVenta3.AutoSize = True
        Me.chkPrecioVenta3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrecioVenta3.Location = New System.Drawing.Point(204, 19)
        Me.chkPrecioVenta3.Name = "chkPrecioVenta3"
        Me.chkPrecioVenta3.Size = New System.Drawing.Size(84, 20)
        Me.chkPrecioVenta3.TabIndex = 5010
        Me.chkPrecioVenta3.Text = "Precio 3"
        Me.chkPrecioVenta3.UseVisualStyleBackColor = True
        'chkPrecioVenta2
        Me.chkPrecioVenta2.AutoSize = True
        Me.chkPrecioVenta2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrecioVenta2.Location = New System.Drawing.Point(108, 19)
        Me.chkPrecioVenta2.Name = "chkPrecioVenta2"
        Me.chkPrecioVenta2.Size = New System.Drawing.Size(84, 20)
        Me.chkPrecioVenta2.TabIndex = 5009
        Me.chkPrecioVenta2.Text = "Precio 2"
        Me.chkPrecioVenta2.UseVisualStyleBackColor = True
        'grbdatoslinea
        Me.grbdatoslinea.Controls.Add(Me.lblMonedaGlobal)
        Me.grbdatoslinea.Controls.Add(Me.lblLimiteCRC)
        Me.grbdatoslinea.Controls.Add(Me.lblLimiteCreditoCRC)
        Me.grbdatoslinea.Controls.Add(Me.lblTipoCambio)
        Me.grbdatoslinea.Controls.Add(Me.lblTipoCambioText)
        Me.grbdatoslinea.Controls.Add(Me.lblValidoCorreoCuentaCredito)
        Me.grbdatoslinea.Controls.Add(Me.Label24)
        Me.grbdatoslinea.Controls.Add(Me.linkModificarLimiteCredito)
        Me.grbdatoslinea.Controls.Add(Me.lblMontoDisponibleCredito)
        Me.grbdatoslinea.Controls.Add(Me.lblMontoDisponibleText)
        Me.grbdatoslinea.Controls.Add(Me.lblMontoUtilizado)
        Me.grbdatoslinea.Controls.Add(Me.lblMontoUtilizadoText)
        Me.grbdatoslinea.Controls.Add(Me.lblEstadoCredito)
        Me.grbdatoslinea.Controls.Add(Me.Label25)
        Me.grbdatoslinea.Controls.Add(Me.btnHabilitar)
        Me.grbdatoslinea.Controls.Add(Me.Label22)
        Me.grbdatoslinea.Controls.Add(Me.tbxLimiteCredito)
        Me.grbdatoslinea.Location = New System.Drawing.Point(16, 69)
        Me.grbdatoslinea.Name = "grbdatoslinea"
        Me.grbdatoslinea.Size = New System.Drawing.Size(622, 167)
        Me.grbdatoslinea.TabIndex = 502
        Me.grbdatoslinea.TabStop = False
        Me.grbdatoslinea.Text = "Cuenta Crédito del Cliente"
        'lblMonedaGlobal
        Me.lblMonedaGlobal.AutoSize = True
        Me.lblMonedaGlobal.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonedaGlobal.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblMonedaGlobal.Location = New System.Drawing.Point(104, 32)
        Me.lblMonedaGlobal.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMonedaGlobal.Name = "lblMonedaGlobal"
        Me.lblMonedaGlobal.Size = New System.Drawing.Size(32, 13)
        Me.lblMonedaGlobal.TabIndex = 517
        Me.lblMonedaGlobal.Text = "CRC"
        'lblLimiteCRC
        Me.lblLimiteCRC.AutoSize = True
        Me.lblLimiteCRC.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimiteCRC.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblLimiteCRC.Location = New System.Drawing.Point(178, 80)
        Me.lblLimiteCRC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblLimiteCRC.Name = "lblLimiteCRC"
        Me.lblLimiteCRC.Size = New System.Drawing.Size(14, 13)
        Me.lblLimiteCRC.TabIndex = 516
        Me.lblLimiteCRC.Text = "0"
        'lblLimiteCreditoCRC
        Me.lblLimiteCreditoCRC.AutoSize = True
        Me.lblLimiteCreditoCRC.Location = New System.Drawing.Point(65, 80)
        Me.lblLimiteCreditoCRC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblLimiteCreditoCRC.Name = "lblLimiteCreditoCRC"
        Me.lblLimiteCreditoCRC.Size = New System.Drawing.Size(115, 13)
        Me.lblLimiteCreditoCRC.TabIndex = 515
        Me.lblLimiteCreditoCRC.Text = "Límite de Crédito CRC:"
        'lblTipoCambio
        Me.lblTipoCambio.AutoSize = True
        Me.lblTipoCambio.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoCambio.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblTipoCambio.Location = New System.Drawing.Point(507, 80)
        Me.lblTipoCambio.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTipoCambio.Name = "lblTipoCambio"
        Me.lblTipoCambio.Size = New System.Drawing.Size(14, 13)
        Me.lblTipoCambio.TabIndex = 514
        Me.lblTipoCambio.Text = "0"
        'lblTipoCambioText
        Me.lblTipoCambioText.AutoSize = True
        Me.lblTipoCambioText.Location = New System.Drawing.Point(394, 80)
        Me.lblTipoCambioText.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTipoCambioText.Name = "lblTipoCambioText"
        Me.lblTipoCambioText.Size = New System.Drawing.Size(109, 13)
        Me.lblTipoCambioText.TabIndex = 513
        Me.lblTipoCambioText.Text = "Tipo de Cambio CRC:"
        'lblValidoCorreoCuentaCredito
        Me.lblValidoCorreoCuentaCredito.AutoSize = True
        Me.lblValidoCorreoCuentaCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValidoCorreoCuentaCredito.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblValidoCorreoCuentaCredito.Location = New System.Drawing.Point(178, 136)
        Me.lblValidoCorreoCuentaCredito.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblValidoCorreoCuentaCredito.Name = "lblValidoCorreoCuentaCredito"
        Me.lblValidoCorreoCuentaCredito.Size = New System.Drawing.Size(25, 13)
        Me.lblValidoCorreoCuentaCredito.TabIndex = 512
        Me.lblValidoCorreoCuentaCredito.Text = "NO"
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(28, 136)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(149, 13)
        Me.Label24.TabIndex = 511
        Me.Label24.Text = "Validó Correo Cuenta Crédito: "
        'linkModificarLimiteCredito
        Me.linkModificarLimiteCredito.AutoSize = True
        Me.linkModificarLimiteCredito.Location = New System.Drawing.Point(138, 53)
        Me.linkModificarLimiteCredito.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.linkModificarLimiteCredito.Name = "linkModificarLimiteCredito"
        Me.linkModificarLimiteCredito.Size = New System.Drawing.Size(133, 13)
        Me.linkModificarLimiteCredito.TabIndex = 510
        Me.linkModificarLimiteCredito.TabStop = True
        Me.linkModificarLimiteCredito.Text = "Modificar Límite de Crédito"
        'lblMontoDisponibleCredito
        Me.lblMontoDisponibleCredito.AutoSize = True
        Me.lblMontoDisponibleCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMontoDisponibleCredito.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblMontoDisponibleCredito.Location = New System.Drawing.Point(507, 108)
        Me.lblMontoDisponibleCredito.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMontoDisponibleCredito.Name = "lblMontoDisponibleCredito"
        Me.lblMontoDisponibleCredito.Size = New System.Drawing.Size(14, 13)
        Me.lblMontoDisponibleCredito.TabIndex = 509
        Me.lblMontoDisponibleCredito.Text = "0"
        'lblMontoDisponibleText
        Me.lblMontoDisponibleText.AutoSize = True
        Me.lblMontoDisponibleText.Location = New System.Drawing.Point(339, 108)
        Me.lblMontoDisponibleText.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMontoDisponibleText.Name = "lblMontoDisponibleText"
        Me.lblMontoDisponibleText.Size = New System.Drawing.Size(168, 13)
        Me.lblMontoDisponibleText.TabIndex = 508
        Me.lblMontoDisponibleText.Text = "Monto Disponible de Crédito CRC:"
        'lblMontoUtilizado
        Me.lblMontoUtilizado.AutoSize = True
        Me.lblMontoUtilizado.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMontoUtilizado.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblMontoUtilizado.Location = New System.Drawing.Point(178, 108)
        Me.lblMontoUtilizado.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMontoUtilizado.Name = "lblMontoUtilizado"
        Me.lblMontoUtilizado.Size = New System.Drawing.Size(14, 13)
        Me.lblMontoUtilizado.TabIndex = 507
        Me.lblMontoUtilizado.Text = "0"
        'lblMontoUtilizadoText
        Me.lblMontoUtilizadoText.AutoSize = True
        Me.lblMontoUtilizadoText.Location = New System.Drawing.Point(20, 108)
        Me.lblMontoUtilizadoText.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMontoUtilizadoText.Name = "lblMontoUtilizadoText"
        Me.lblMontoUtilizadoText.Size = New System.Drawing.Size(159, 13)
        Me.lblMontoUtilizadoText.TabIndex = 506
        Me.lblMontoUtilizadoText.Text = "Monto Utilizado de Crédito CRC:"
        'lblEstadoCredito
        Me.lblEstadoCredito.AutoSize = True
        Me.lblEstadoCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstadoCredito.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblEstadoCredito.Location = New System.Drawing.Point(502, 32)
        Me.lblEstadoCredito.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEstadoCredito.Name = "lblEstadoCredito"
        Me.lblEstadoCredito.Size = New System.Drawing.Size(84, 13)
        Me.lblEstadoCredito.TabIndex = 505
        Me.lblEstadoCredito.Text = "Deshabilitado"
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(460, 32)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(43, 13)
        Me.Label25.TabIndex = 504
        Me.Label25.Text = "Estado:"
        'btnHabilitar
        Me.btnHabilitar.Location = New System.Drawing.Point(358, 28)
        Me.btnHabilitar.Name = "btnHabilitar"
        Me.btnHabilitar.Size = New System.Drawing.Size(85, 23)
        Me.btnHabilitar.TabIndex = 503
        Me.btnHabilitar.Text = "Habilitar Cuenta Crédito"
        Me.btnHabilitar.UseVisualStyleBackColor = True
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(11, 32)
        Me.Label22.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(90, 13)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "Límite de Crédito:"
        'tbxLimiteCredito
        Me.tbxLimiteCredito.Enabled = False
        Me.tbxLimiteCredito.Location = New System.Drawing.Point(138, 30)
        Me.tbxLimiteCredito.Margin = New System.Windows.Forms.Padding(2)
        Me.tbxLimiteCredito.Name = "tbxLimiteCredito"
        Me.tbxLimiteCredito.Size = New System.Drawing.Size(216, 20)
        Me.tbxLimiteCredito.TabIndex = 25
        'btnProcesarOtrosDatos
        Me.btnProcesarOtrosDatos.Location = New System.Drawing.Point(563, 275)
        Me.btnProcesarOtrosDatos.Name = "btnProcesarOtrosDatos"
        Me.btnProcesarOtrosDatos.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarOtrosDatos.TabIndex = 27
        Me.btnProcesarOtrosDatos.Text = "Procesar"
        Me.btnProcesarOtrosDatos.UseVisualStyleBackColor = True
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label21.Location = New System.Drawing.Point(103, 39)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(137, 13)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "Separar correos con comas"
        'tbxCorreosCopia
        Me.tbxCorreosCopia.Location = New System.Drawing.Point(105, 19)
        Me.tbxCorreosCopia.Margin = New System.Windows.Forms.Padding(2)
        Me.tbxCorreosCopia.Name = "tbxCorreosCopia"
        Me.tbxCorreosCopia.Size = New System.Drawing.Size(534, 20)
        Me.tbxCorreosCopia.TabIndex = 22
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(5, 21)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 13)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "Correos con copia:"
        'Panel
        Me.Panel.Controls.Add(Me.tbinfoge)
        Me.Panel.Controls.Add(Me.tabEstadoCuenta)
        Me.Panel.Controls.Add(Me.tabTiendaVirtual)
        Me.Panel.Location = New System.Drawing.Point(34, 40)
        Me.Panel.Name = "Panel"
        Me.Panel.SelectedIndex = 0
        Me.Panel.Size = New System.Drawing.Size(869, 391)
        Me.Panel.TabIndex = 8
        'tabEstadoCuenta
        Me.tabEstadoCuenta.Controls.Add(Me.checkGuardarObservaciones)
        Me.tabEstadoCuenta.Controls.Add(Me.Label23)
        Me.tabEstadoCuenta.Controls.Add(Me.tbxObservaciones)
        Me.tabEstadoCuenta.Controls.Add(Me.lblTotalPendiente)
        Me.tabEstadoCuenta.Controls.Add(Me.Label20)
        Me.tabEstadoCuenta.Controls.Add(Me.tbxCopiaMail)
        Me.tabEstadoCuenta.Controls.Add(Me.btnEnviarEstadoMail)
        Me.tabEstadoCuenta.Controls.Add(Me.chbxModificarMonto)
        Me.tabEstadoCuenta.Controls.Add(Me.tbxTotalAbonar)
        Me.tabEstadoCuenta.Controls.Add(Me.Label19)
        Me.tabEstadoCuenta.Controls.Add(Me.btnConfirmarPago)
        Me.tabEstadoCuenta.Controls.Add(Me.lblCantFilasSeleccionadas)
        Me.tabEstadoCuenta.Controls.Add(Me.Label17)
        Me.tabEstadoCuenta.Controls.Add(Me.Label16)
        Me.tabEstadoCuenta.Controls.Add(Me.dgvFacturas)
        Me.tabEstadoCuenta.Location = New System.Drawing.Point(4, 22)
        Me.tabEstadoCuenta.Margin = New System.Windows.Forms.Padding(2)
        Me.tabEstadoCuenta.Name = "tabEstadoCuenta"
        Me.tabEstadoCuenta.Padding = New System.Windows.Forms.Padding(2)
        Me.tabEstadoCuenta.Size = New System.Drawing.Size(861, 365)
        Me.tabEstadoCuenta.TabIndex = 1
        Me.tabEstadoCuenta.Text = "Estado de Cuenta"
        Me.tabEstadoCuenta.UseVisualStyleBackColor = True
        'checkGuardarObservaciones
        Me.checkGuardarObservaciones.AutoSize = True
        Me.checkGuardarObservaciones.Location = New System.Drawing.Point(128, 329)
        Me.checkGuardarObservaciones.Margin = New System.Windows.Forms.Padding(2)
        Me.checkGuardarObservaciones.Name = "checkGuardarObservaciones"
        Me.checkGuardarObservaciones.Size = New System.Drawing.Size(215, 17)
        Me.checkGuardarObservaciones.TabIndex = 16
        Me.checkGuardarObservaciones.Text = "Utilizar estas Observaciones en el futuro"
        Me.checkGuardarObservaciones.UseVisualStyleBackColor = True
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(42, 285)
        Me.Label23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(81, 13)
        Me.Label23.TabIndex = 15
        Me.Label23.Text = "Observaciones:"
        'tbxObservaciones
        Me.tbxObservaciones.Location = New System.Drawing.Point(127, 285)
        Me.tbxObservaciones.Margin = New System.Windows.Forms.Padding(2)
        Me.tbxObservaciones.MaxLength = 150
        Me.tbxObservaciones.Multiline = True
        Me.tbxObservaciones.Name = "tbxObservaciones"
        Me.tbxObservaciones.Size = New System.Drawing.Size(514, 36)
        Me.tbxObservaciones.TabIndex = 14
        'lblTotalPendiente
        Me.lblTotalPendiente.AutoSize = True
        Me.lblTotalPendiente.Location = New System.Drawing.Point(127, 261)
        Me.lblTotalPendiente.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalPendiente.Name = "lblTotalPendiente"
        Me.lblTotalPendiente.Size = New System.Drawing.Size(13, 13)
        Me.lblTotalPendiente.TabIndex = 13
        Me.lblTotalPendiente.Text = "0"
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(211, 261)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(68, 13)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "Copiar Email:"
        'tbxCopiaMail
        Me.tbxCopiaMail.Location = New System.Drawing.Point(283, 258)
        Me.tbxCopiaMail.Margin = New System.Windows.Forms.Padding(2)
        Me.tbxCopiaMail.Name = "tbxCopiaMail"
        Me.tbxCopiaMail.Size = New System.Drawing.Size(358, 20)
        Me.tbxCopiaMail.TabIndex = 11
        'btnEnviarEstadoMail
        Me.btnEnviarEstadoMail.Location = New System.Drawing.Point(656, 258)
        Me.btnEnviarEstadoMail.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEnviarEstadoMail.Name = "btnEnviarEstadoMail"
        Me.btnEnviarEstadoMail.Size = New System.Drawing.Size(167, 63)
        Me.btnEnviarEstadoMail.TabIndex = 10
        Me.btnEnviarEstadoMail.Text = "Enviar Estado de Cuenta"
        Me.btnEnviarEstadoMail.UseVisualStyleBackColor = True
        'chbxModificarMonto
        Me.chbxModificarMonto.AutoSize = True
        Me.chbxModificarMonto.Location = New System.Drawing.Point(576, 16)
        Me.chbxModificarMonto.Margin = New System.Windows.Forms.Padding(2)
        Me.chbxModificarMonto.Name = "chbxModificarMonto"
        Me.chbxModificarMonto.Size = New System.Drawing.Size(69, 17)
        Me.chbxModificarMonto.TabIndex = 9
        Me.chbxModificarMonto.Text = "Modificar"
        Me.chbxModificarMonto.UseVisualStyleBackColor = True
        'tbxTotalAbonar
        Me.tbxTotalAbonar.Enabled = False
        Me.tbxTotalAbonar.Location = New System.Drawing.Point(356, 15)
        Me.tbxTotalAbonar.Margin = New System.Windows.Forms.Padding(2)
        Me.tbxTotalAbonar.Name = "tbxTotalAbonar"
        Me.tbxTotalAbonar.Size = New System.Drawing.Size(206, 20)
        Me.tbxTotalAbonar.TabIndex = 8
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(239, 17)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(113, 13)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "Monto Total a Abonar:"
        'btnConfirmarPago
        Me.btnConfirmarPago.Enabled = False
        Me.btnConfirmarPago.Location = New System.Drawing.Point(657, 10)
        Me.btnConfirmarPago.Margin = New System.Windows.Forms.Padding(2)
        Me.btnConfirmarPago.Name = "btnConfirmarPago"
        Me.btnConfirmarPago.Size = New System.Drawing.Size(164, 28)
        Me.btnConfirmarPago.TabIndex = 6
        Me.btnConfirmarPago.Text = "Confirmar Pago"
        Me.btnConfirmarPago.UseVisualStyleBackColor = True
        'lblCantFilasSeleccionadas
        Me.lblCantFilasSeleccionadas.AutoSize = True
        Me.lblCantFilasSeleccionadas.Location = New System.Drawing.Point(139, 17)
        Me.lblCantFilasSeleccionadas.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCantFilasSeleccionadas.Name = "lblCantFilasSeleccionadas"
        Me.lblCantFilasSeleccionadas.Size = New System.Drawing.Size(13, 13)
        Me.lblCantFilasSeleccionadas.TabIndex = 5
        Me.lblCantFilasSeleccionadas.Text = "0"
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(14, 261)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 13)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Total Pendiente CRC:"
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 17)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(124, 13)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Facturas Seleccionadas:"
        'dgvFacturas
        Me.dgvFacturas.AllowUserToAddRows = False
        Me.dgvFacturas.AllowUserToDeleteRows = False
        Me.dgvFacturas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFacturas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkBxSelectFacturas, Me.id_facturaPV, Me.monto_total, Me.monto_pendiente, Me.id_moneda, Me.ultimo_abono, Me.fecha_emision, Me.dias_vencidos})
        Me.dgvFacturas.Location = New System.Drawing.Point(12, 50)
        Me.dgvFacturas.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvFacturas.Name = "dgvFacturas"
        Me.dgvFacturas.RowTemplate.Height = 24
        Me.dgvFacturas.Size = New System.Drawing.Size(811, 195)
        Me.dgvFacturas.TabIndex = 2
        'chkBxSelectFacturas
        Me.chkBxSelectFacturas.DataPropertyName = "IsChecked"
        Me.chkBxSelectFacturas.HeaderText = ""
        Me.chkBxSelectFacturas.Name = "chkBxSelectFacturas"
        Me.chkBxSelectFacturas.Width = 50
        'id_facturaPV
        Me.id_facturaPV.DataPropertyName = "id_facturaPV"
        Me.id_facturaPV.HeaderText = "Factura"
        Me.id_facturaPV.Name = "id_facturaPV"
        Me.id_facturaPV.Width = 75
        'monto_total
        Me.monto_total.DataPropertyName = "monto_total"
        Me.monto_total.HeaderText = "Monto Total CRC"
        Me.monto_total.Name = "monto_total"
        'monto_pendiente
        Me.monto_pendiente.DataPropertyName = "monto_pendiente"
        Me.monto_pendiente.HeaderText = "Monto Pendiente CRC"
        Me.monto_pendiente.Name = "monto_pendiente"
        'id_moneda
        Me.id_moneda.DataPropertyName = "id_moneda"
        Me.id_moneda.HeaderText = "Moneda"
        Me.id_moneda.Name = "id_moneda"
        'ultimo_abono
        Me.ultimo_abono.DataPropertyName = "ultimo_abono"
        Me.ultimo_abono.HeaderText = "Últ. Abono"
        Me.ultimo_abono.Name = "ultimo_abono"
        'fecha_emision
        Me.fecha_emision.DataPropertyName = "fecha_emision"
        Me.fecha_emision.HeaderText = "Fecha Emision"
        Me.fecha_emision.Name = "fecha_emision"
        'dias_vencidos
        Me.dias_vencidos.DataPropertyName = "dias_vencidos"
        Me.dias_vencidos.HeaderText = "Dias Vencidos"
        Me.dias_vencidos.Name = "dias_vencidos"
        Me.dias_vencidos.Width = 75
        'tabTiendaVirtual
        Me.tabTiendaVirtual.AccessibleName = "tabTiendaVirtual"
        Me.tabTiendaVirtual.Controls.Add(Me.lblNombreLocVirtual)
        Me.tabTiendaVirtual.Controls.Add(Me.lblIdTiendaVirtual)
        Me.tabTiendaVirtual.Controls.Add(Me.btnActualizarDatosTiendaVirtual)
        Me.tabTiendaVirtual.Controls.Add(Me.btnProcesarInfoTiendaVirtual)
        Me.tabTiendaVirtual.Controls.Add(Me.GroupBox2)
        Me.tabTiendaVirtual.Controls.Add(Me.GroupBox1)
        Me.tabTiendaVirtual.Location = New System.Drawing.Point(4, 22)
        Me.tabTiendaVirtual.Name = "tabTiendaVirtual"
        Me.tabTiendaVirtual.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTiendaVirtual.Size = New System.Drawing.Size(861, 365)
        Me.tabTiendaVirtual.TabIndex = 2
        Me.tabTiendaVirtual.Text = "Tienda Virtual"
        Me.tabTiendaVirtual.UseVisualStyleBackColor = True
        'lblNombreLocVirtual
        Me.lblNombreLocVirtual.AutoSize = True
        Me.lblNombreLocVirtual.Location = New System.Drawing.Point(175, 338)
        Me.lblNombreLocVirtual.Name = "lblNombreLocVirtual"
        Me.lblNombreLocVirtual.Size = New System.Drawing.Size(127, 13)
        Me.lblNombreLocVirtual.TabIndex = 65
        Me.lblNombreLocVirtual.Text = "NOMBRE LOC VIRTUAL"
        'lblIdTiendaVirtual
        Me.lblIdTiendaVirtual.AutoSize = True
        Me.lblIdTiendaVirtual.Location = New System.Drawing.Point(17, 338)
        Me.lblIdTiendaVirtual.Name = "lblIdTiendaVirtual"
        Me.lblIdTiendaVirtual.Size = New System.Drawing.Size(13, 13)
        Me.lblIdTiendaVirtual.TabIndex = 63
        Me.lblIdTiendaVirtual.Text = "0"
        'btnActualizarDatosTiendaVirtual
        Me.btnActualizarDatosTiendaVirtual.Location = New System.Drawing.Point(442, 333)
        Me.btnActualizarDatosTiendaVirtual.Name = "btnActualizarDatosTiendaVirtual"
        Me.btnActualizarDatosTiendaVirtual.Size = New System.Drawing.Size(159, 23)
        Me.btnActualizarDatosTiendaVirtual.TabIndex = 62
        Me.btnActualizarDatosTiendaVirtual.Text = "Actualizar desde tienda virtual"
        Me.btnActualizarDatosTiendaVirtual.UseVisualStyleBackColor = True
        'btnProcesarInfoTiendaVirtual
        Me.btnProcesarInfoTiendaVirtual.Location = New System.Drawing.Point(767, 333)
        Me.btnProcesarInfoTiendaVirtual.Name = "btnProcesarInfoTiendaVirtual"
        Me.btnProcesarInfoTiendaVirtual.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarInfoTiendaVirtual.TabIndex = 61
        Me.btnProcesarInfoTiendaVirtual.Text = "Procesar"
        Me.btnProcesarInfoTiendaVirtual.UseVisualStyleBackColor = True
        'GroupBox2
        Me.GroupBox2.Controls.Add(Me.tbxShippingCodPostal)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.tbxShippingDir2)
        Me.GroupBox2.Controls.Add(Me.Label43)
        Me.GroupBox2.Controls.Add(Me.tbxShippingDir1)
        Me.GroupBox2.Controls.Add(Me.Label44)
        Me.GroupBox2.Controls.Add(Me.Label45)
        Me.GroupBox2.Controls.Add(Me.tbxShippingNombre)
        Me.GroupBox2.Controls.Add(Me.Label46)
        Me.GroupBox2.Controls.Add(Me.tbxShippingEstado)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.tbxShippingCiudad)
        Me.GroupBox2.Controls.Add(Me.tbxShippingApellido)
        Me.GroupBox2.Controls.Add(Me.tbxShippingPais)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me.TextBox8)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.TextBox11)
        Me.GroupBox2.Controls.Add(Me.TextBox12)
        Me.GroupBox2.Location = New System.Drawing.Point(442, 11)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(400, 316)
        Me.GroupBox2.TabIndex = 60
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "INFORMACIÓN DE ENVÍO"
        'tbxShippingCodPostal
        Me.tbxShippingCodPostal.Location = New System.Drawing.Point(292, 204)
        Me.tbxShippingCodPostal.MaxLength = 60
        Me.tbxShippingCodPostal.Name = "tbxShippingCodPostal"
        Me.tbxShippingCodPostal.Size = New System.Drawing.Size(94, 20)
        Me.tbxShippingCodPostal.TabIndex = 82
        'Label35
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(214, 207)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(72, 13)
        Me.Label35.TabIndex = 81
        Me.Label35.Text = "Código Postal"
        'Label36
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(12, 131)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(61, 13)
        Me.Label36.TabIndex = 80
        Me.Label36.Text = "Direccion 2"
        'tbxShippingDir2
        Me.tbxShippingDir2.Location = New System.Drawing.Point(79, 128)
        Me.tbxShippingDir2.MaxLength = 200
        Me.tbxShippingDir2.Name = "tbxShippingDir2"
        Me.tbxShippingDir2.Size = New System.Drawing.Size(307, 20)
        Me.tbxShippingDir2.TabIndex = 79
        'Label43
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(12, 93)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(61, 13)
        Me.Label43.TabIndex = 78
        Me.Label43.Text = "Direccion 1"
        'tbxShippingDir1
        Me.tbxShippingDir1.Location = New System.Drawing.Point(79, 93)
        Me.tbxShippingDir1.MaxLength = 200
        Me.tbxShippingDir1.Name = "tbxShippingDir1"
        Me.tbxShippingDir1.Size = New System.Drawing.Size(307, 20)
        Me.tbxShippingDir1.TabIndex = 77
        'Label44
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(29, 28)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(44, 13)
        Me.Label44.TabIndex = 73
        Me.Label44.Text = "Nombre"
        'Label45
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(29, 62)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(44, 13)
        Me.Label45.TabIndex = 66
        Me.Label45.Text = "Apellido"
        'tbxShippingNombre
        Me.tbxShippingNombre.Location = New System.Drawing.Point(79, 28)
        Me.tbxShippingNombre.MaxLength = 300
        Me.tbxShippingNombre.Name = "tbxShippingNombre"
        Me.tbxShippingNombre.Size = New System.Drawing.Size(307, 20)
        Me.tbxShippingNombre.TabIndex = 76
        'Label46
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(33, 210)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(40, 13)
        Me.Label46.TabIndex = 68
        Me.Label46.Text = "Ciudad"
        'tbxShippingEstado
        Me.tbxShippingEstado.Location = New System.Drawing.Point(267, 156)
        Me.tbxShippingEstado.MaxLength = 60
        Me.tbxShippingEstado.Name = "tbxShippingEstado"
        Me.tbxShippingEstado.Size = New System.Drawing.Size(119, 20)
        Me.tbxShippingEstado.TabIndex = 75
        'Label48
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(215, 159)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(40, 13)
        Me.Label48.TabIndex = 74
        Me.Label48.Text = "Estado"
        'tbxShippingCiudad
        Me.tbxShippingCiudad.Location = New System.Drawing.Point(79, 207)
        Me.tbxShippingCiudad.MaxLength = 60
        Me.tbxShippingCiudad.Name = "tbxShippingCiudad"
        Me.tbxShippingCiudad.Size = New System.Drawing.Size(115, 20)
        Me.tbxShippingCiudad.TabIndex = 71
        'tbxShippingApellido
        Me.tbxShippingApellido.Location = New System.Drawing.Point(79, 62)
        Me.tbxShippingApellido.MaxLength = 300
        Me.tbxShippingApellido.Name = "tbxShippingApellido"
        Me.tbxShippingApellido.Size = New System.Drawing.Size(307, 20)
        Me.tbxShippingApellido.TabIndex = 65
        'tbxShippingPais
        Me.tbxShippingPais.Location = New System.Drawing.Point(79, 162)
        Me.tbxShippingPais.MaxLength = 80
        Me.tbxShippingPais.Name = "tbxShippingPais"
        Me.tbxShippingPais.Size = New System.Drawing.Size(115, 20)
        Me.tbxShippingPais.TabIndex = 69
        'Label49
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(46, 169)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(27, 13)
        Me.Label49.TabIndex = 72
        Me.Label49.Text = "Pais"
        'TextBox8
        Me.TextBox8.Location = New System.Drawing.Point(438, 92)
        Me.TextBox8.MaxLength = 60
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(80, 20)
        Me.TextBox8.TabIndex = 55
        'Label37
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(529, 94)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(15, 13)
        Me.Label37.TabIndex = 54
        Me.Label37.Text = "%"
        'TextBox11
        Me.TextBox11.Location = New System.Drawing.Point(438, 27)
        Me.TextBox11.MaxLength = 12
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(216, 20)
        Me.TextBox11.TabIndex = 44
        'TextBox12
        Me.TextBox12.Location = New System.Drawing.Point(438, 62)
        Me.TextBox12.MaxLength = 80
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(216, 20)
        Me.TextBox12.TabIndex = 48
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.tbxBillingTelefono)
        Me.GroupBox1.Controls.Add(Me.Label42)
        Me.GroupBox1.Controls.Add(Me.tbxBillingCodigoPostal)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.tbxBillingDir2)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.tbxBillingDir1)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.tbxBillingNombre)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.tbxBillingEstado)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.tbxBillingEmail)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.tbxBillingCiudad)
        Me.GroupBox1.Controls.Add(Me.tbxBillingApellido)
        Me.GroupBox1.Controls.Add(Me.tbxBillingPais)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(409, 316)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "INFORMACIÓN DE FACTURACIÓN"
        'tbxBillingTelefono
        Me.tbxBillingTelefono.Location = New System.Drawing.Point(83, 281)
        Me.tbxBillingTelefono.MaxLength = 50
        Me.tbxBillingTelefono.Name = "tbxBillingTelefono"
        Me.tbxBillingTelefono.Size = New System.Drawing.Size(307, 20)
        Me.tbxBillingTelefono.TabIndex = 64
        'Label42
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(28, 284)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(49, 13)
        Me.Label42.TabIndex = 63
        Me.Label42.Text = "Teléfono"
        'tbxBillingCodigoPostal
        Me.tbxBillingCodigoPostal.Location = New System.Drawing.Point(296, 210)
        Me.tbxBillingCodigoPostal.MaxLength = 60
        Me.tbxBillingCodigoPostal.Name = "tbxBillingCodigoPostal"
        Me.tbxBillingCodigoPostal.Size = New System.Drawing.Size(94, 20)
        Me.tbxBillingCodigoPostal.TabIndex = 62
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(218, 213)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 13)
        Me.Label26.TabIndex = 61
        Me.Label26.Text = "Código Postal"
        'Label41
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(16, 131)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(61, 13)
        Me.Label41.TabIndex = 60
        Me.Label41.Text = "Direccion 2"
        'tbxBillingDir2
        Me.tbxBillingDir2.Location = New System.Drawing.Point(83, 128)
        Me.tbxBillingDir2.MaxLength = 200
        Me.tbxBillingDir2.Name = "tbxBillingDir2"
        Me.tbxBillingDir2.Size = New System.Drawing.Size(307, 20)
        Me.tbxBillingDir2.TabIndex = 59
        'Label40
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(16, 93)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(61, 13)
        Me.Label40.TabIndex = 58
        Me.Label40.Text = "Direccion 1"
        'tbxBillingDir1
        Me.tbxBillingDir1.Location = New System.Drawing.Point(83, 93)
        Me.tbxBillingDir1.MaxLength = 200
        Me.tbxBillingDir1.Name = "tbxBillingDir1"
        Me.tbxBillingDir1.Size = New System.Drawing.Size(307, 20)
        Me.tbxBillingDir1.TabIndex = 57
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(33, 28)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(44, 13)
        Me.Label28.TabIndex = 52
        Me.Label28.Text = "Nombre"
        'Label32
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(33, 62)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 13)
        Me.Label32.TabIndex = 45
        Me.Label32.Text = "Apellido"
        'tbxBillingNombre
        Me.tbxBillingNombre.Location = New System.Drawing.Point(83, 28)
        Me.tbxBillingNombre.MaxLength = 300
        Me.tbxBillingNombre.Name = "tbxBillingNombre"
        Me.tbxBillingNombre.Size = New System.Drawing.Size(307, 20)
        Me.tbxBillingNombre.TabIndex = 56
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(37, 210)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(40, 13)
        Me.Label31.TabIndex = 47
        Me.Label31.Text = "Ciudad"
        'tbxBillingEstado
        Me.tbxBillingEstado.Location = New System.Drawing.Point(271, 162)
        Me.tbxBillingEstado.MaxLength = 60
        Me.tbxBillingEstado.Name = "tbxBillingEstado"
        Me.tbxBillingEstado.Size = New System.Drawing.Size(119, 20)
        Me.tbxBillingEstado.TabIndex = 55
        'Label30
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(45, 245)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(32, 13)
        Me.Label30.TabIndex = 49
        Me.Label30.Text = "Email"
        'tbxBillingEmail
        Me.tbxBillingEmail.Location = New System.Drawing.Point(83, 242)
        Me.tbxBillingEmail.MaxLength = 200
        Me.tbxBillingEmail.Name = "tbxBillingEmail"
        Me.tbxBillingEmail.Size = New System.Drawing.Size(307, 20)
        Me.tbxBillingEmail.TabIndex = 46
        'Label27
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(219, 165)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(40, 13)
        Me.Label27.TabIndex = 53
        Me.Label27.Text = "Estado"
        'tbxBillingCiudad
        Me.tbxBillingCiudad.Location = New System.Drawing.Point(83, 207)
        Me.tbxBillingCiudad.MaxLength = 60
        Me.tbxBillingCiudad.Name = "tbxBillingCiudad"
        Me.tbxBillingCiudad.Size = New System.Drawing.Size(115, 20)
        Me.tbxBillingCiudad.TabIndex = 50
        'tbxBillingApellido
        Me.tbxBillingApellido.Location = New System.Drawing.Point(83, 62)
        Me.tbxBillingApellido.MaxLength = 300
        Me.tbxBillingApellido.Name = "tbxBillingApellido"
        Me.tbxBillingApellido.Size = New System.Drawing.Size(307, 20)
        Me.tbxBillingApellido.TabIndex = 44
        'tbxBillingPais
        Me.tbxBillingPais.Location = New System.Drawing.Point(83, 162)
        Me.tbxBillingPais.MaxLength = 80
        Me.tbxBillingPais.Name = "tbxBillingPais"
        Me.tbxBillingPais.Size = New System.Drawing.Size(115, 20)
        Me.tbxBillingPais.TabIndex = 48
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(50, 169)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(27, 13)
        Me.Label29.TabIndex = 51
        Me.Label29.Text = "Pais"
        'frmVerClientesES
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(915, 433)
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmVerClientesES"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Expediente Cliente"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.tbinfoge.ResumeLayout(False)
        Me.PanelGeneral.ResumeLayout(False)
        Me.tbgeneral.ResumeLayout(False)
        Me.tbgeneral.PerformLayout()
        Me.tbdirecciones.ResumeLayout(False)
        Me.tbdirecciones.PerformLayout()
        CType(Me.DGVDirecciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabtelefono.ResumeLayout(False)
        Me.tabtelefono.PerformLayout()
        CType(Me.DGVTelefonos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCorreos.ResumeLayout(False)
        Me.tabCorreos.PerformLayout()
        CType(Me.DGVCorreos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOtrosDatos.ResumeLayout(False)
        Me.tabOtrosDatos.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grbdatoslinea.ResumeLayout(False)
        Me.grbdatoslinea.PerformLayout()
        Me.Panel.ResumeLayout(False)
        Me.tabEstadoCuenta.ResumeLayout(False)
        Me.tabEstadoCuenta.PerformLayout()
        CType(Me.dgvFacturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTiendaVirtual.ResumeLayout(False)
        Me.tabTiendaVirtual.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
