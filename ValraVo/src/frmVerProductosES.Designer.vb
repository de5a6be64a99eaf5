Partial Class frmVerProductosES
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerProductosES))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CkbIndActivoProducto = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabgenePro = New System.Windows.Forms.TabPage()
        Me.btnprocesarProGener = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChkProductoCompuesto = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtUnidadReponer = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCantMinima = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtexistenciaActual = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnReplicarProductoEnOtraUbicacion = New System.Windows.Forms.Button()
        Me.CBUnidadMedida = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CBMedidaInternaPro = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txttamanoPro = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CBCategoria = New System.Windows.Forms.ComboBox()
        Me.CBUbicacion = New System.Windows.Forms.ComboBox()
        Me.CBTipoPro = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Tabimpuestos = New System.Windows.Forms.TabPage()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CBFactorIVA = New System.Windows.Forms.ComboBox()
        Me.DGVImpuestos = New System.Windows.Forms.DataGridView()
        Me.btnproImpuest = New System.Windows.Forms.Button()
        Me.txtTarifa = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Ckb_indImpuestoActivo = New System.Windows.Forms.CheckBox()
        Me.drpImpuestos = New System.Windows.Forms.ComboBox()
        Me.ln = New System.Windows.Forms.Label()
        Me.TabdesPro = New System.Windows.Forms.TabPage()
        Me.DGVDescuento = New System.Windows.Forms.DataGridView()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtdescuento = New System.Windows.Forms.TextBox()
        Me.btnProcesarDescu = New System.Windows.Forms.Button()
        Me.txttarifadescuento = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ck_inddescuento = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabPrecioPro = New System.Windows.Forms.TabPage()
        Me.precioVenta3ConIVA = New System.Windows.Forms.Label()
        Me.precioVenta2ConIVA = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtPrecioVenta3 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtPrecioVenta2 = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.DGVHistoricoCam = New System.Windows.Forms.DataGridView()
        Me.btnprocesarProGenerP = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnUtilizarPrecioSugerido = New System.Windows.Forms.Button()
        Me.txtPrecioSugerido = New System.Windows.Forms.TextBox()
        Me.lblPrecioSugerido = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtprecioFinal = New System.Windows.Forms.TextBox()
        Me.ind_UltimoPrecioCompra = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtprecioVenta = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtutilidad = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPrecioCompra = New System.Windows.Forms.TextBox()
        Me.TabProductoCompuestoProductos = New System.Windows.Forms.TabPage()
        Me.txtLocalizacionProductoHijo = New System.Windows.Forms.TextBox()
        Me.txtProductoCompuestoCantidadPosible = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.DGVProductoCompuestoDetalle = New System.Windows.Forms.DataGridView()
        Me.txtcodpro = New System.Windows.Forms.TextBox()
        Me.txtCantidad = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btn_buscar = New System.Windows.Forms.Button()
        Me.btn_prodCompuesto_agregar = New System.Windows.Forms.Button()
        Me.btn_productoCompuesto_quitar = New System.Windows.Forms.Button()
        Me.TabHomologacionProducto = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.CBTipoIdentificacionHomologacion = New System.Windows.Forms.ComboBox()
        Me.tbxIdentificacionHomologacion = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.tbxNombreProdInterno = New System.Windows.Forms.TextBox()
        Me.tbxNombreProdProveedor = New System.Windows.Forms.TextBox()
        Me.btnReplicarHomologacion = New System.Windows.Forms.Button()
        Me.btnBuscarProveedor = New System.Windows.Forms.Button()
        Me.lblIdProductoHomologacion = New System.Windows.Forms.Label()
        Me.btnLimpiarHomologacion = New System.Windows.Forms.Button()
        Me.tbxProveedorHomologacion = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.tbxTipoIdentificacionProveedor = New System.Windows.Forms.Label()
        Me.btnProcesarEdicionHomologacion = New System.Windows.Forms.Button()
        Me.CBUbicacionProdHomologacion = New System.Windows.Forms.ComboBox()
        Me.tbxCodProducto = New System.Windows.Forms.TextBox()
        Me.tbxCodProductoProveedor = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.DGVProductosHomologados = New System.Windows.Forms.DataGridView()
        Me.tabTiendaVirtual = New System.Windows.Forms.TabPage()
        Me.tbxDescripcionTiendaVirtual = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtNombreProductoTienda = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cbxTiendaVirtual = New System.Windows.Forms.ComboBox()
        Me.btnProcesarTabTienda = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lblPrecioTiendaConIVA = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.tbxPrecioEnTienda = New System.Windows.Forms.TextBox()
        Me.tbxPorcentajeDescuentoTienda = New System.Windows.Forms.TextBox()
        Me.tbxPrecioPromocion = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.chkMostrarProductoEnTiendaVirtual = New System.Windows.Forms.CheckBox()
        Me.lblRutaImagenTienda = New System.Windows.Forms.Label()
        Me.lblTextoLogo = New System.Windows.Forms.Label()
        Me.btnSubirImagenProducto = New System.Windows.Forms.Button()
        Me.imagenProductoTiendaVirtual = New System.Windows.Forms.PictureBox()
        Me.tabCodigoCabys = New System.Windows.Forms.TabPage()
        Me.btnProcesarCodigoCabys = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.dgvCategoriasCodigoCabys = New System.Windows.Forms.DataGridView()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.tbxIVACodigoCabys = New System.Windows.Forms.TextBox()
        Me.tbxDescripcionCodigoCabys = New System.Windows.Forms.TextBox()
        Me.btnBuscarCodigosCabys = New System.Windows.Forms.Button()
        Me.tbxCodigoCabys = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtcodigoPro = New System.Windows.Forms.TextBox()
        Me.txtdescripPro = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.drpProveedores = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbtipoCodigo = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtnombreP = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.MenuCategorias.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabgenePro.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Tabimpuestos.SuspendLayout()
        CType(Me.DGVImpuestos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabdesPro.SuspendLayout()
        CType(Me.DGVDescuento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPrecioPro.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.DGVHistoricoCam, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TabProductoCompuestoProductos.SuspendLayout()
        CType(Me.DGVProductoCompuestoDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.TabHomologacionProducto.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.DGVProductosHomologados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTiendaVirtual.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.imagenProductoTiendaVirtual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCodigoCabys.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.dgvCategoriasCodigoCabys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(1075, 24)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'CkbIndActivoProducto
        '
        Me.CkbIndActivoProducto.AutoSize = True
        Me.CkbIndActivoProducto.Location = New System.Drawing.Point(980, 12)
        Me.CkbIndActivoProducto.Name = "CkbIndActivoProducto"
        Me.CkbIndActivoProducto.Size = New System.Drawing.Size(56, 17)
        Me.CkbIndActivoProducto.TabIndex = 7
        Me.CkbIndActivoProducto.Text = "Activo"
        Me.CkbIndActivoProducto.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabgenePro)
        Me.TabControl1.Controls.Add(Me.Tabimpuestos)
        Me.TabControl1.Controls.Add(Me.TabdesPro)
        Me.TabControl1.Controls.Add(Me.TabPrecioPro)
        Me.TabControl1.Controls.Add(Me.TabProductoCompuestoProductos)
        Me.TabControl1.Controls.Add(Me.TabHomologacionProducto)
        Me.TabControl1.Controls.Add(Me.tabTiendaVirtual)
        Me.TabControl1.Controls.Add(Me.tabCodigoCabys)
        Me.TabControl1.Location = New System.Drawing.Point(26, 119)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1022, 336)
        Me.TabControl1.TabIndex = 8
        '
        'tabgenePro
        '
        Me.tabgenePro.Controls.Add(Me.btnprocesarProGener)
        Me.tabgenePro.Controls.Add(Me.GroupBox1)
        Me.tabgenePro.Controls.Add(Me.GroupBox2)
        Me.tabgenePro.Location = New System.Drawing.Point(4, 22)
        Me.tabgenePro.Name = "tabgenePro"
        Me.tabgenePro.Padding = New System.Windows.Forms.Padding(3)
        Me.tabgenePro.Size = New System.Drawing.Size(1014, 301)
        Me.tabgenePro.TabIndex = 0
        Me.tabgenePro.Text = "Generalidades de Producto"
        Me.tabgenePro.UseVisualStyleBackColor = True
        '
        'btnprocesarProGener
        '
        Me.btnprocesarProGener.Location = New System.Drawing.Point(931, 226)
        Me.btnprocesarProGener.Name = "btnprocesarProGener"
        Me.btnprocesarProGener.Size = New System.Drawing.Size(75, 23)
        Me.btnprocesarProGener.TabIndex = 31
        Me.btnprocesarProGener.Text = "Procesar"
        Me.btnprocesarProGener.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChkProductoCompuesto)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtUnidadReponer)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCantMinima)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtexistenciaActual)
        Me.GroupBox1.Location = New System.Drawing.Point(612, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(394, 200)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cantidades"
        '
        'ChkProductoCompuesto
        '
        Me.ChkProductoCompuesto.AutoSize = True
        Me.ChkProductoCompuesto.Location = New System.Drawing.Point(80, 142)
        Me.ChkProductoCompuesto.Name = "ChkProductoCompuesto"
        Me.ChkProductoCompuesto.Size = New System.Drawing.Size(125, 17)
        Me.ChkProductoCompuesto.TabIndex = 38
        Me.ChkProductoCompuesto.Text = "Producto Compuesto"
        Me.ChkProductoCompuesto.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(68, 86)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(99, 13)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "Unidades Reponer:"
        '
        'txtUnidadReponer
        '
        Me.txtUnidadReponer.Location = New System.Drawing.Point(170, 83)
        Me.txtUnidadReponer.MaxLength = 100
        Me.txtUnidadReponer.Name = "txtUnidadReponer"
        Me.txtUnidadReponer.Size = New System.Drawing.Size(126, 20)
        Me.txtUnidadReponer.TabIndex = 36
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(77, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Existencia Actual:"
        '
        'txtCantMinima
        '
        Me.txtCantMinima.Location = New System.Drawing.Point(170, 56)
        Me.txtCantMinima.MaxLength = 100
        Me.txtCantMinima.Name = "txtCantMinima"
        Me.txtCantMinima.Size = New System.Drawing.Size(126, 20)
        Me.txtCantMinima.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(80, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Cantidad Minima:"
        '
        'txtexistenciaActual
        '
        Me.txtexistenciaActual.Location = New System.Drawing.Point(170, 26)
        Me.txtexistenciaActual.MaxLength = 100
        Me.txtexistenciaActual.Name = "txtexistenciaActual"
        Me.txtexistenciaActual.Size = New System.Drawing.Size(126, 20)
        Me.txtexistenciaActual.TabIndex = 32
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnReplicarProductoEnOtraUbicacion)
        Me.GroupBox2.Controls.Add(Me.CBUnidadMedida)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.CBMedidaInternaPro)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txttamanoPro)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.CBCategoria)
        Me.GroupBox2.Controls.Add(Me.CBUbicacion)
        Me.GroupBox2.Controls.Add(Me.CBTipoPro)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Location = New System.Drawing.Point(25, 20)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(565, 200)
        Me.GroupBox2.TabIndex = 41
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Especificaciones"
        '
        'btnReplicarProductoEnOtraUbicacion
        '
        Me.btnReplicarProductoEnOtraUbicacion.Location = New System.Drawing.Point(393, 83)
        Me.btnReplicarProductoEnOtraUbicacion.Name = "btnReplicarProductoEnOtraUbicacion"
        Me.btnReplicarProductoEnOtraUbicacion.Size = New System.Drawing.Size(158, 23)
        Me.btnReplicarProductoEnOtraUbicacion.TabIndex = 50
        Me.btnReplicarProductoEnOtraUbicacion.Text = "Replicar en otra Ubicación"
        Me.btnReplicarProductoEnOtraUbicacion.UseVisualStyleBackColor = True
        '
        'CBUnidadMedida
        '
        Me.CBUnidadMedida.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUnidadMedida.FormattingEnabled = True
        Me.CBUnidadMedida.Location = New System.Drawing.Point(108, 110)
        Me.CBUnidadMedida.Name = "CBUnidadMedida"
        Me.CBUnidadMedida.Size = New System.Drawing.Size(279, 21)
        Me.CBUnidadMedida.TabIndex = 49
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(21, 140)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 13)
        Me.Label9.TabIndex = 48
        Me.Label9.Text = "Medida Interna:"
        '
        'CBMedidaInternaPro
        '
        Me.CBMedidaInternaPro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBMedidaInternaPro.FormattingEnabled = True
        Me.CBMedidaInternaPro.Location = New System.Drawing.Point(108, 137)
        Me.CBMedidaInternaPro.Name = "CBMedidaInternaPro"
        Me.CBMedidaInternaPro.Size = New System.Drawing.Size(279, 21)
        Me.CBMedidaInternaPro.TabIndex = 47
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(22, 168)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Tamaño | Talla:"
        '
        'txttamanoPro
        '
        Me.txttamanoPro.Location = New System.Drawing.Point(108, 165)
        Me.txttamanoPro.MaxLength = 50
        Me.txttamanoPro.Name = "txttamanoPro"
        Me.txttamanoPro.Size = New System.Drawing.Size(87, 20)
        Me.txttamanoPro.TabIndex = 45
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(42, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "Ubicación:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 13)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Unidad medida:"
        '
        'CBCategoria
        '
        Me.CBCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCategoria.FormattingEnabled = True
        Me.CBCategoria.Location = New System.Drawing.Point(108, 56)
        Me.CBCategoria.Name = "CBCategoria"
        Me.CBCategoria.Size = New System.Drawing.Size(279, 21)
        Me.CBCategoria.TabIndex = 42
        '
        'CBUbicacion
        '
        Me.CBUbicacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUbicacion.FormattingEnabled = True
        Me.CBUbicacion.Location = New System.Drawing.Point(108, 83)
        Me.CBUbicacion.Name = "CBUbicacion"
        Me.CBUbicacion.Size = New System.Drawing.Size(279, 21)
        Me.CBUbicacion.TabIndex = 40
        '
        'CBTipoPro
        '
        Me.CBTipoPro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTipoPro.FormattingEnabled = True
        Me.CBTipoPro.Location = New System.Drawing.Point(108, 29)
        Me.CBTipoPro.Name = "CBTipoPro"
        Me.CBTipoPro.Size = New System.Drawing.Size(279, 21)
        Me.CBTipoPro.TabIndex = 39
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(25, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(77, 13)
        Me.Label23.TabIndex = 33
        Me.Label23.Text = "Tipo Producto:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(44, 60)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(57, 13)
        Me.Label22.TabIndex = 35
        Me.Label22.Text = "Categoría:"
        '
        'Tabimpuestos
        '
        Me.Tabimpuestos.Controls.Add(Me.Label26)
        Me.Tabimpuestos.Controls.Add(Me.CBFactorIVA)
        Me.Tabimpuestos.Controls.Add(Me.DGVImpuestos)
        Me.Tabimpuestos.Controls.Add(Me.btnproImpuest)
        Me.Tabimpuestos.Controls.Add(Me.txtTarifa)
        Me.Tabimpuestos.Controls.Add(Me.Label11)
        Me.Tabimpuestos.Controls.Add(Me.Ckb_indImpuestoActivo)
        Me.Tabimpuestos.Controls.Add(Me.drpImpuestos)
        Me.Tabimpuestos.Controls.Add(Me.ln)
        Me.Tabimpuestos.Location = New System.Drawing.Point(4, 22)
        Me.Tabimpuestos.Name = "Tabimpuestos"
        Me.Tabimpuestos.Padding = New System.Windows.Forms.Padding(3)
        Me.Tabimpuestos.Size = New System.Drawing.Size(1014, 301)
        Me.Tabimpuestos.TabIndex = 1
        Me.Tabimpuestos.Text = "Impuestos "
        Me.Tabimpuestos.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(3, 35)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 13)
        Me.Label26.TabIndex = 33
        Me.Label26.Text = "Factor IVA"
        '
        'CBFactorIVA
        '
        Me.CBFactorIVA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBFactorIVA.FormattingEnabled = True
        Me.CBFactorIVA.Location = New System.Drawing.Point(70, 34)
        Me.CBFactorIVA.Name = "CBFactorIVA"
        Me.CBFactorIVA.Size = New System.Drawing.Size(402, 21)
        Me.CBFactorIVA.TabIndex = 32
        '
        'DGVImpuestos
        '
        Me.DGVImpuestos.AllowUserToAddRows = False
        Me.DGVImpuestos.AllowUserToDeleteRows = False
        Me.DGVImpuestos.AllowUserToOrderColumns = True
        Me.DGVImpuestos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVImpuestos.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVImpuestos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVImpuestos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVImpuestos.Location = New System.Drawing.Point(6, 61)
        Me.DGVImpuestos.Name = "DGVImpuestos"
        Me.DGVImpuestos.ReadOnly = True
        Me.DGVImpuestos.Size = New System.Drawing.Size(1000, 187)
        Me.DGVImpuestos.TabIndex = 31
        '
        'btnproImpuest
        '
        Me.btnproImpuest.Location = New System.Drawing.Point(687, 5)
        Me.btnproImpuest.Name = "btnproImpuest"
        Me.btnproImpuest.Size = New System.Drawing.Size(75, 23)
        Me.btnproImpuest.TabIndex = 30
        Me.btnproImpuest.Text = "Procesar"
        Me.btnproImpuest.UseVisualStyleBackColor = True
        '
        'txtTarifa
        '
        Me.txtTarifa.Enabled = False
        Me.txtTarifa.Location = New System.Drawing.Point(513, 8)
        Me.txtTarifa.Name = "txtTarifa"
        Me.txtTarifa.Size = New System.Drawing.Size(58, 20)
        Me.txtTarifa.TabIndex = 25
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(474, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Tarifa:"
        '
        'Ckb_indImpuestoActivo
        '
        Me.Ckb_indImpuestoActivo.AutoSize = True
        Me.Ckb_indImpuestoActivo.Location = New System.Drawing.Point(579, 10)
        Me.Ckb_indImpuestoActivo.Name = "Ckb_indImpuestoActivo"
        Me.Ckb_indImpuestoActivo.Size = New System.Drawing.Size(103, 17)
        Me.Ckb_indImpuestoActivo.TabIndex = 26
        Me.Ckb_indImpuestoActivo.Text = "Indicador Activo"
        Me.Ckb_indImpuestoActivo.UseVisualStyleBackColor = True
        '
        'drpImpuestos
        '
        Me.drpImpuestos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpImpuestos.FormattingEnabled = True
        Me.drpImpuestos.Location = New System.Drawing.Point(70, 8)
        Me.drpImpuestos.Name = "drpImpuestos"
        Me.drpImpuestos.Size = New System.Drawing.Size(402, 21)
        Me.drpImpuestos.TabIndex = 19
        '
        'ln
        '
        Me.ln.AutoSize = True
        Me.ln.Location = New System.Drawing.Point(4, 12)
        Me.ln.Name = "ln"
        Me.ln.Size = New System.Drawing.Size(53, 13)
        Me.ln.TabIndex = 24
        Me.ln.Text = "Impuesto:"
        '
        'TabdesPro
        '
        Me.TabdesPro.Controls.Add(Me.DGVDescuento)
        Me.TabdesPro.Controls.Add(Me.Label19)
        Me.TabdesPro.Controls.Add(Me.txtdescuento)
        Me.TabdesPro.Controls.Add(Me.btnProcesarDescu)
        Me.TabdesPro.Controls.Add(Me.txttarifadescuento)
        Me.TabdesPro.Controls.Add(Me.Label12)
        Me.TabdesPro.Controls.Add(Me.ck_inddescuento)
        Me.TabdesPro.Controls.Add(Me.Label13)
        Me.TabdesPro.Location = New System.Drawing.Point(4, 22)
        Me.TabdesPro.Name = "TabdesPro"
        Me.TabdesPro.Padding = New System.Windows.Forms.Padding(3)
        Me.TabdesPro.Size = New System.Drawing.Size(1014, 301)
        Me.TabdesPro.TabIndex = 2
        Me.TabdesPro.Text = "Descuentos"
        Me.TabdesPro.UseVisualStyleBackColor = True
        '
        'DGVDescuento
        '
        Me.DGVDescuento.AllowUserToAddRows = False
        Me.DGVDescuento.AllowUserToDeleteRows = False
        Me.DGVDescuento.AllowUserToOrderColumns = True
        Me.DGVDescuento.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVDescuento.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVDescuento.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVDescuento.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVDescuento.Location = New System.Drawing.Point(6, 61)
        Me.DGVDescuento.Name = "DGVDescuento"
        Me.DGVDescuento.ReadOnly = True
        Me.DGVDescuento.Size = New System.Drawing.Size(1000, 187)
        Me.DGVDescuento.TabIndex = 40
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(411, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(15, 13)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "%"
        '
        'txtdescuento
        '
        Me.txtdescuento.Location = New System.Drawing.Point(133, 15)
        Me.txtdescuento.Name = "txtdescuento"
        Me.txtdescuento.Size = New System.Drawing.Size(137, 20)
        Me.txtdescuento.TabIndex = 38
        '
        'btnProcesarDescu
        '
        Me.btnProcesarDescu.Location = New System.Drawing.Point(587, 15)
        Me.btnProcesarDescu.Name = "btnProcesarDescu"
        Me.btnProcesarDescu.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarDescu.TabIndex = 37
        Me.btnProcesarDescu.Text = "Procesar"
        Me.btnProcesarDescu.UseVisualStyleBackColor = True
        '
        'txttarifadescuento
        '
        Me.txttarifadescuento.Location = New System.Drawing.Point(339, 15)
        Me.txttarifadescuento.Name = "txttarifadescuento"
        Me.txttarifadescuento.Size = New System.Drawing.Size(70, 20)
        Me.txttarifadescuento.TabIndex = 34
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(296, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 13)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "Tarifa:"
        '
        'ck_inddescuento
        '
        Me.ck_inddescuento.AutoSize = True
        Me.ck_inddescuento.Location = New System.Drawing.Point(449, 17)
        Me.ck_inddescuento.Name = "ck_inddescuento"
        Me.ck_inddescuento.Size = New System.Drawing.Size(103, 17)
        Me.ck_inddescuento.TabIndex = 35
        Me.ck_inddescuento.Text = "Indicador Activo"
        Me.ck_inddescuento.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(30, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(102, 13)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "Nombre Descuento:"
        '
        'TabPrecioPro
        '
        Me.TabPrecioPro.Controls.Add(Me.Label46)
        Me.TabPrecioPro.Controls.Add(Me.Label45)
        Me.TabPrecioPro.Controls.Add(Me.precioVenta3ConIVA)
        Me.TabPrecioPro.Controls.Add(Me.precioVenta2ConIVA)
        Me.TabPrecioPro.Controls.Add(Me.Label43)
        Me.TabPrecioPro.Controls.Add(Me.txtPrecioVenta3)
        Me.TabPrecioPro.Controls.Add(Me.Label42)
        Me.TabPrecioPro.Controls.Add(Me.txtPrecioVenta2)
        Me.TabPrecioPro.Controls.Add(Me.GroupBox4)
        Me.TabPrecioPro.Controls.Add(Me.btnprocesarProGenerP)
        Me.TabPrecioPro.Controls.Add(Me.GroupBox3)
        Me.TabPrecioPro.Location = New System.Drawing.Point(4, 22)
        Me.TabPrecioPro.Name = "TabPrecioPro"
        Me.TabPrecioPro.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPrecioPro.Size = New System.Drawing.Size(1014, 310)
        Me.TabPrecioPro.TabIndex = 3
        Me.TabPrecioPro.Text = "Precios"
        Me.TabPrecioPro.UseVisualStyleBackColor = True
        '
        'precioVenta3ConIVA
        '
        Me.precioVenta3ConIVA.AutoSize = True
        Me.precioVenta3ConIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.precioVenta3ConIVA.Location = New System.Drawing.Point(206, 283)
        Me.precioVenta3ConIVA.Name = "precioVenta3ConIVA"
        Me.precioVenta3ConIVA.Size = New System.Drawing.Size(103, 13)
        Me.precioVenta3ConIVA.TabIndex = 51
        Me.precioVenta3ConIVA.Text = "Precio 3 con IVA"
        '
        'precioVenta2ConIVA
        '
        Me.precioVenta2ConIVA.AutoSize = True
        Me.precioVenta2ConIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.precioVenta2ConIVA.Location = New System.Drawing.Point(205, 242)
        Me.precioVenta2ConIVA.Name = "precioVenta2ConIVA"
        Me.precioVenta2ConIVA.Size = New System.Drawing.Size(103, 13)
        Me.precioVenta2ConIVA.TabIndex = 50
        Me.precioVenta2ConIVA.Text = "Precio 2 con IVA"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(47, 281)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(52, 13)
        Me.Label43.TabIndex = 49
        Me.Label43.Text = "Precio 3: "
        '
        'txtPrecioVenta3
        '
        Me.txtPrecioVenta3.Location = New System.Drawing.Point(111, 278)
        Me.txtPrecioVenta3.Name = "txtPrecioVenta3"
        Me.txtPrecioVenta3.Size = New System.Drawing.Size(87, 20)
        Me.txtPrecioVenta3.TabIndex = 48
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(48, 239)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(49, 13)
        Me.Label42.TabIndex = 47
        Me.Label42.Text = "Precio 2:"
        '
        'txtPrecioVenta2
        '
        Me.txtPrecioVenta2.Location = New System.Drawing.Point(111, 236)
        Me.txtPrecioVenta2.Name = "txtPrecioVenta2"
        Me.txtPrecioVenta2.Size = New System.Drawing.Size(87, 20)
        Me.txtPrecioVenta2.TabIndex = 46
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.DGVHistoricoCam)
        Me.GroupBox4.Location = New System.Drawing.Point(365, 21)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(641, 200)
        Me.GroupBox4.TabIndex = 45
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Historico Cambio Precios"
        '
        'DGVHistoricoCam
        '
        Me.DGVHistoricoCam.AllowUserToAddRows = False
        Me.DGVHistoricoCam.AllowUserToDeleteRows = False
        Me.DGVHistoricoCam.AllowUserToOrderColumns = True
        Me.DGVHistoricoCam.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVHistoricoCam.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVHistoricoCam.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVHistoricoCam.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVHistoricoCam.Location = New System.Drawing.Point(6, 20)
        Me.DGVHistoricoCam.Name = "DGVHistoricoCam"
        Me.DGVHistoricoCam.ReadOnly = True
        Me.DGVHistoricoCam.Size = New System.Drawing.Size(629, 162)
        Me.DGVHistoricoCam.TabIndex = 41
        '
        'btnprocesarProGenerP
        '
        Me.btnprocesarProGenerP.Location = New System.Drawing.Point(931, 239)
        Me.btnprocesarProGenerP.Name = "btnprocesarProGenerP"
        Me.btnprocesarProGenerP.Size = New System.Drawing.Size(75, 23)
        Me.btnprocesarProGenerP.TabIndex = 44
        Me.btnprocesarProGenerP.Text = "Procesar"
        Me.btnprocesarProGenerP.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnUtilizarPrecioSugerido)
        Me.GroupBox3.Controls.Add(Me.txtPrecioSugerido)
        Me.GroupBox3.Controls.Add(Me.lblPrecioSugerido)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtprecioFinal)
        Me.GroupBox3.Controls.Add(Me.ind_UltimoPrecioCompra)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtprecioVenta)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txtutilidad)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtPrecioCompra)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 21)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(334, 200)
        Me.GroupBox3.TabIndex = 43
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Definición de Calculos"
        '
        'btnUtilizarPrecioSugerido
        '
        Me.btnUtilizarPrecioSugerido.Location = New System.Drawing.Point(253, 17)
        Me.btnUtilizarPrecioSugerido.Name = "btnUtilizarPrecioSugerido"
        Me.btnUtilizarPrecioSugerido.Size = New System.Drawing.Size(75, 23)
        Me.btnUtilizarPrecioSugerido.TabIndex = 43
        Me.btnUtilizarPrecioSugerido.Text = "Utilizar"
        Me.btnUtilizarPrecioSugerido.UseVisualStyleBackColor = True
        '
        'txtPrecioSugerido
        '
        Me.txtPrecioSugerido.Enabled = False
        Me.txtPrecioSugerido.Location = New System.Drawing.Point(158, 19)
        Me.txtPrecioSugerido.Name = "txtPrecioSugerido"
        Me.txtPrecioSugerido.Size = New System.Drawing.Size(87, 20)
        Me.txtPrecioSugerido.TabIndex = 42
        '
        'lblPrecioSugerido
        '
        Me.lblPrecioSugerido.AutoSize = True
        Me.lblPrecioSugerido.Location = New System.Drawing.Point(71, 22)
        Me.lblPrecioSugerido.Name = "lblPrecioSugerido"
        Me.lblPrecioSugerido.Size = New System.Drawing.Size(85, 13)
        Me.lblPrecioSugerido.TabIndex = 41
        Me.lblPrecioSugerido.Text = "Precio Sugerido:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(85, 146)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 13)
        Me.Label20.TabIndex = 40
        Me.Label20.Text = "Precio Final:"
        '
        'txtprecioFinal
        '
        Me.txtprecioFinal.Location = New System.Drawing.Point(158, 143)
        Me.txtprecioFinal.Name = "txtprecioFinal"
        Me.txtprecioFinal.Size = New System.Drawing.Size(87, 20)
        Me.txtprecioFinal.TabIndex = 39
        '
        'ind_UltimoPrecioCompra
        '
        Me.ind_UltimoPrecioCompra.AutoSize = True
        Me.ind_UltimoPrecioCompra.Location = New System.Drawing.Point(6, 177)
        Me.ind_UltimoPrecioCompra.Name = "ind_UltimoPrecioCompra"
        Me.ind_UltimoPrecioCompra.Size = New System.Drawing.Size(242, 17)
        Me.ind_UltimoPrecioCompra.TabIndex = 38
        Me.ind_UltimoPrecioCompra.Text = "Utilizar Precio de la última Compra Registrada "
        Me.ind_UltimoPrecioCompra.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(53, 118)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(99, 13)
        Me.Label14.TabIndex = 37
        Me.Label14.Text = "Precio con Utilidad:"
        '
        'txtprecioVenta
        '
        Me.txtprecioVenta.Enabled = False
        Me.txtprecioVenta.Location = New System.Drawing.Point(158, 115)
        Me.txtprecioVenta.Name = "txtprecioVenta"
        Me.txtprecioVenta.Size = New System.Drawing.Size(87, 20)
        Me.txtprecioVenta.TabIndex = 36
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(62, 61)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(94, 13)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Precio de Compra:"
        '
        'txtutilidad
        '
        Me.txtutilidad.Location = New System.Drawing.Point(158, 88)
        Me.txtutilidad.Name = "txtutilidad"
        Me.txtutilidad.Size = New System.Drawing.Size(87, 20)
        Me.txtutilidad.TabIndex = 34
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(94, 91)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 13)
        Me.Label16.TabIndex = 35
        Me.Label16.Text = "Utilidad %:"
        '
        'txtPrecioCompra
        '
        Me.txtPrecioCompra.Location = New System.Drawing.Point(158, 58)
        Me.txtPrecioCompra.Name = "txtPrecioCompra"
        Me.txtPrecioCompra.Size = New System.Drawing.Size(87, 20)
        Me.txtPrecioCompra.TabIndex = 32
        '
        'TabProductoCompuestoProductos
        '
        Me.TabProductoCompuestoProductos.Controls.Add(Me.txtLocalizacionProductoHijo)
        Me.TabProductoCompuestoProductos.Controls.Add(Me.txtProductoCompuestoCantidadPosible)
        Me.TabProductoCompuestoProductos.Controls.Add(Me.Label21)
        Me.TabProductoCompuestoProductos.Controls.Add(Me.DGVProductoCompuestoDetalle)
        Me.TabProductoCompuestoProductos.Controls.Add(Me.txtcodpro)
        Me.TabProductoCompuestoProductos.Controls.Add(Me.txtCantidad)
        Me.TabProductoCompuestoProductos.Controls.Add(Me.Label24)
        Me.TabProductoCompuestoProductos.Controls.Add(Me.Label25)
        Me.TabProductoCompuestoProductos.Controls.Add(Me.GroupBox5)
        Me.TabProductoCompuestoProductos.Location = New System.Drawing.Point(4, 22)
        Me.TabProductoCompuestoProductos.Name = "TabProductoCompuestoProductos"
        Me.TabProductoCompuestoProductos.Padding = New System.Windows.Forms.Padding(3)
        Me.TabProductoCompuestoProductos.Size = New System.Drawing.Size(1014, 301)
        Me.TabProductoCompuestoProductos.TabIndex = 4
        Me.TabProductoCompuestoProductos.Text = "Agregar Productos"
        Me.TabProductoCompuestoProductos.UseVisualStyleBackColor = True
        '
        'txtLocalizacionProductoHijo
        '
        Me.txtLocalizacionProductoHijo.Location = New System.Drawing.Point(621, 39)
        Me.txtLocalizacionProductoHijo.Name = "txtLocalizacionProductoHijo"
        Me.txtLocalizacionProductoHijo.Size = New System.Drawing.Size(80, 20)
        Me.txtLocalizacionProductoHijo.TabIndex = 42
        Me.txtLocalizacionProductoHijo.Visible = False
        '
        'txtProductoCompuestoCantidadPosible
        '
        Me.txtProductoCompuestoCantidadPosible.Enabled = False
        Me.txtProductoCompuestoCantidadPosible.Location = New System.Drawing.Point(672, 19)
        Me.txtProductoCompuestoCantidadPosible.Name = "txtProductoCompuestoCantidadPosible"
        Me.txtProductoCompuestoCantidadPosible.Size = New System.Drawing.Size(80, 20)
        Me.txtProductoCompuestoCantidadPosible.TabIndex = 40
        Me.txtProductoCompuestoCantidadPosible.Text = "0"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(621, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(52, 13)
        Me.Label21.TabIndex = 41
        Me.Label21.Text = "Cantidad:"
        '
        'DGVProductoCompuestoDetalle
        '
        Me.DGVProductoCompuestoDetalle.AllowUserToAddRows = False
        Me.DGVProductoCompuestoDetalle.AllowUserToDeleteRows = False
        Me.DGVProductoCompuestoDetalle.AllowUserToOrderColumns = True
        Me.DGVProductoCompuestoDetalle.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVProductoCompuestoDetalle.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVProductoCompuestoDetalle.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVProductoCompuestoDetalle.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVProductoCompuestoDetalle.Location = New System.Drawing.Point(12, 64)
        Me.DGVProductoCompuestoDetalle.Name = "DGVProductoCompuestoDetalle"
        Me.DGVProductoCompuestoDetalle.ReadOnly = True
        Me.DGVProductoCompuestoDetalle.Size = New System.Drawing.Size(994, 171)
        Me.DGVProductoCompuestoDetalle.TabIndex = 39
        '
        'txtcodpro
        '
        Me.txtcodpro.Location = New System.Drawing.Point(59, 23)
        Me.txtcodpro.Name = "txtcodpro"
        Me.txtcodpro.Size = New System.Drawing.Size(185, 20)
        Me.txtcodpro.TabIndex = 32
        '
        'txtCantidad
        '
        Me.txtCantidad.Location = New System.Drawing.Point(299, 23)
        Me.txtCantidad.Name = "txtCantidad"
        Me.txtCantidad.Size = New System.Drawing.Size(80, 20)
        Me.txtCantidad.TabIndex = 33
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(248, 27)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(52, 13)
        Me.Label24.TabIndex = 34
        Me.Label24.Text = "Cantidad:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(17, 27)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(43, 13)
        Me.Label25.TabIndex = 35
        Me.Label25.Text = "Código:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btn_buscar)
        Me.GroupBox5.Controls.Add(Me.btn_prodCompuesto_agregar)
        Me.GroupBox5.Controls.Add(Me.btn_productoCompuesto_quitar)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(603, 45)
        Me.GroupBox5.TabIndex = 38
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Datos Linea"
        '
        'btn_buscar
        '
        Me.btn_buscar.Location = New System.Drawing.Point(383, 14)
        Me.btn_buscar.Name = "btn_buscar"
        Me.btn_buscar.Size = New System.Drawing.Size(100, 23)
        Me.btn_buscar.TabIndex = 30
        Me.btn_buscar.Text = "[F1] Buscar "
        Me.btn_buscar.UseVisualStyleBackColor = True
        '
        'btn_prodCompuesto_agregar
        '
        Me.btn_prodCompuesto_agregar.BackColor = System.Drawing.Color.ForestGreen
        Me.btn_prodCompuesto_agregar.Enabled = False
        Me.btn_prodCompuesto_agregar.Location = New System.Drawing.Point(492, 14)
        Me.btn_prodCompuesto_agregar.Name = "btn_prodCompuesto_agregar"
        Me.btn_prodCompuesto_agregar.Size = New System.Drawing.Size(47, 23)
        Me.btn_prodCompuesto_agregar.TabIndex = 28
        Me.btn_prodCompuesto_agregar.Text = "+"
        Me.btn_prodCompuesto_agregar.UseVisualStyleBackColor = False
        '
        'btn_productoCompuesto_quitar
        '
        Me.btn_productoCompuesto_quitar.BackColor = System.Drawing.Color.IndianRed
        Me.btn_productoCompuesto_quitar.Location = New System.Drawing.Point(548, 14)
        Me.btn_productoCompuesto_quitar.Name = "btn_productoCompuesto_quitar"
        Me.btn_productoCompuesto_quitar.Size = New System.Drawing.Size(47, 23)
        Me.btn_productoCompuesto_quitar.TabIndex = 29
        Me.btn_productoCompuesto_quitar.Text = "-"
        Me.btn_productoCompuesto_quitar.UseVisualStyleBackColor = False
        '
        'TabHomologacionProducto
        '
        Me.TabHomologacionProducto.AccessibleName = "TabHomologacionProducto"
        Me.TabHomologacionProducto.Controls.Add(Me.GroupBox6)
        Me.TabHomologacionProducto.Location = New System.Drawing.Point(4, 22)
        Me.TabHomologacionProducto.Name = "TabHomologacionProducto"
        Me.TabHomologacionProducto.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHomologacionProducto.Size = New System.Drawing.Size(1014, 301)
        Me.TabHomologacionProducto.TabIndex = 5
        Me.TabHomologacionProducto.Text = "Homologación de producto"
        Me.TabHomologacionProducto.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Controls.Add(Me.CBTipoIdentificacionHomologacion)
        Me.GroupBox6.Controls.Add(Me.tbxIdentificacionHomologacion)
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Controls.Add(Me.tbxNombreProdInterno)
        Me.GroupBox6.Controls.Add(Me.tbxNombreProdProveedor)
        Me.GroupBox6.Controls.Add(Me.btnReplicarHomologacion)
        Me.GroupBox6.Controls.Add(Me.btnBuscarProveedor)
        Me.GroupBox6.Controls.Add(Me.lblIdProductoHomologacion)
        Me.GroupBox6.Controls.Add(Me.btnLimpiarHomologacion)
        Me.GroupBox6.Controls.Add(Me.tbxProveedorHomologacion)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Controls.Add(Me.tbxTipoIdentificacionProveedor)
        Me.GroupBox6.Controls.Add(Me.btnProcesarEdicionHomologacion)
        Me.GroupBox6.Controls.Add(Me.CBUbicacionProdHomologacion)
        Me.GroupBox6.Controls.Add(Me.tbxCodProducto)
        Me.GroupBox6.Controls.Add(Me.tbxCodProductoProveedor)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Controls.Add(Me.Label31)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Controls.Add(Me.DGVProductosHomologados)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 21)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(994, 284)
        Me.GroupBox6.TabIndex = 68
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "HOMOLOGACIÓN DE PRODUCTO"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(244, 52)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(108, 13)
        Me.Label27.TabIndex = 533
        Me.Label27.Text = "Nombre Prod. Interno"
        '
        'CBTipoIdentificacionHomologacion
        '
        Me.CBTipoIdentificacionHomologacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTipoIdentificacionHomologacion.FormattingEnabled = True
        Me.CBTipoIdentificacionHomologacion.Location = New System.Drawing.Point(799, 42)
        Me.CBTipoIdentificacionHomologacion.Name = "CBTipoIdentificacionHomologacion"
        Me.CBTipoIdentificacionHomologacion.Size = New System.Drawing.Size(105, 21)
        Me.CBTipoIdentificacionHomologacion.TabIndex = 523
        Me.CBTipoIdentificacionHomologacion.Visible = False
        '
        'tbxIdentificacionHomologacion
        '
        Me.tbxIdentificacionHomologacion.Location = New System.Drawing.Point(910, 44)
        Me.tbxIdentificacionHomologacion.Name = "tbxIdentificacionHomologacion"
        Me.tbxIdentificacionHomologacion.Size = New System.Drawing.Size(59, 20)
        Me.tbxIdentificacionHomologacion.TabIndex = 526
        Me.tbxIdentificacionHomologacion.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(244, 80)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(124, 13)
        Me.Label28.TabIndex = 532
        Me.Label28.Text = "Nombre Prod. Proveedor"
        '
        'tbxNombreProdInterno
        '
        Me.tbxNombreProdInterno.Enabled = False
        Me.tbxNombreProdInterno.Location = New System.Drawing.Point(374, 49)
        Me.tbxNombreProdInterno.Name = "tbxNombreProdInterno"
        Me.tbxNombreProdInterno.Size = New System.Drawing.Size(409, 20)
        Me.tbxNombreProdInterno.TabIndex = 531
        '
        'tbxNombreProdProveedor
        '
        Me.tbxNombreProdProveedor.Location = New System.Drawing.Point(374, 76)
        Me.tbxNombreProdProveedor.Name = "tbxNombreProdProveedor"
        Me.tbxNombreProdProveedor.Size = New System.Drawing.Size(409, 20)
        Me.tbxNombreProdProveedor.TabIndex = 530
        '
        'btnReplicarHomologacion
        '
        Me.btnReplicarHomologacion.Location = New System.Drawing.Point(815, 13)
        Me.btnReplicarHomologacion.Name = "btnReplicarHomologacion"
        Me.btnReplicarHomologacion.Size = New System.Drawing.Size(173, 23)
        Me.btnReplicarHomologacion.TabIndex = 529
        Me.btnReplicarHomologacion.Text = "Replicar en otra Ubicación"
        Me.btnReplicarHomologacion.UseVisualStyleBackColor = True
        '
        'btnBuscarProveedor
        '
        Me.btnBuscarProveedor.Location = New System.Drawing.Point(353, 16)
        Me.btnBuscarProveedor.Name = "btnBuscarProveedor"
        Me.btnBuscarProveedor.Size = New System.Drawing.Size(159, 23)
        Me.btnBuscarProveedor.TabIndex = 528
        Me.btnBuscarProveedor.Text = "Buscar proveedor"
        Me.btnBuscarProveedor.UseVisualStyleBackColor = True
        '
        'lblIdProductoHomologacion
        '
        Me.lblIdProductoHomologacion.AutoSize = True
        Me.lblIdProductoHomologacion.Location = New System.Drawing.Point(975, 49)
        Me.lblIdProductoHomologacion.Name = "lblIdProductoHomologacion"
        Me.lblIdProductoHomologacion.Size = New System.Drawing.Size(13, 13)
        Me.lblIdProductoHomologacion.TabIndex = 527
        Me.lblIdProductoHomologacion.Text = "0"
        Me.lblIdProductoHomologacion.Visible = False
        '
        'btnLimpiarHomologacion
        '
        Me.btnLimpiarHomologacion.Location = New System.Drawing.Point(814, 73)
        Me.btnLimpiarHomologacion.Name = "btnLimpiarHomologacion"
        Me.btnLimpiarHomologacion.Size = New System.Drawing.Size(75, 23)
        Me.btnLimpiarHomologacion.TabIndex = 527
        Me.btnLimpiarHomologacion.Text = "Limpiar"
        Me.btnLimpiarHomologacion.UseVisualStyleBackColor = True
        '
        'tbxProveedorHomologacion
        '
        Me.tbxProveedorHomologacion.Enabled = False
        Me.tbxProveedorHomologacion.Location = New System.Drawing.Point(76, 19)
        Me.tbxProveedorHomologacion.Name = "tbxProveedorHomologacion"
        Me.tbxProveedorHomologacion.Size = New System.Drawing.Size(271, 20)
        Me.tbxProveedorHomologacion.TabIndex = 522
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(14, 23)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(56, 13)
        Me.Label29.TabIndex = 521
        Me.Label29.Text = "Proveedor"
        '
        'tbxTipoIdentificacionProveedor
        '
        Me.tbxTipoIdentificacionProveedor.AutoSize = True
        Me.tbxTipoIdentificacionProveedor.Location = New System.Drawing.Point(140, 36)
        Me.tbxTipoIdentificacionProveedor.Name = "tbxTipoIdentificacionProveedor"
        Me.tbxTipoIdentificacionProveedor.Size = New System.Drawing.Size(0, 13)
        Me.tbxTipoIdentificacionProveedor.TabIndex = 520
        '
        'btnProcesarEdicionHomologacion
        '
        Me.btnProcesarEdicionHomologacion.Location = New System.Drawing.Point(913, 73)
        Me.btnProcesarEdicionHomologacion.Name = "btnProcesarEdicionHomologacion"
        Me.btnProcesarEdicionHomologacion.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarEdicionHomologacion.TabIndex = 519
        Me.btnProcesarEdicionHomologacion.Text = "Procesar"
        Me.btnProcesarEdicionHomologacion.UseVisualStyleBackColor = True
        '
        'CBUbicacionProdHomologacion
        '
        Me.CBUbicacionProdHomologacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUbicacionProdHomologacion.Enabled = False
        Me.CBUbicacionProdHomologacion.FormattingEnabled = True
        Me.CBUbicacionProdHomologacion.Location = New System.Drawing.Point(609, 16)
        Me.CBUbicacionProdHomologacion.Name = "CBUbicacionProdHomologacion"
        Me.CBUbicacionProdHomologacion.Size = New System.Drawing.Size(174, 21)
        Me.CBUbicacionProdHomologacion.TabIndex = 518
        '
        'tbxCodProducto
        '
        Me.tbxCodProducto.Enabled = False
        Me.tbxCodProducto.Location = New System.Drawing.Point(143, 49)
        Me.tbxCodProducto.Name = "tbxCodProducto"
        Me.tbxCodProducto.Size = New System.Drawing.Size(87, 20)
        Me.tbxCodProducto.TabIndex = 517
        '
        'tbxCodProductoProveedor
        '
        Me.tbxCodProductoProveedor.Location = New System.Drawing.Point(143, 78)
        Me.tbxCodProductoProveedor.Name = "tbxCodProductoProveedor"
        Me.tbxCodProductoProveedor.Size = New System.Drawing.Size(87, 20)
        Me.tbxCodProductoProveedor.TabIndex = 516
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(549, 20)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(55, 13)
        Me.Label30.TabIndex = 515
        Me.Label30.Text = "Ubicación"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(45, 56)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(86, 13)
        Me.Label31.TabIndex = 514
        Me.Label31.Text = "Código Producto"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(11, 80)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(120, 13)
        Me.Label32.TabIndex = 513
        Me.Label32.Text = "Código Prod. Proveedor"
        '
        'DGVProductosHomologados
        '
        Me.DGVProductosHomologados.AllowUserToAddRows = False
        Me.DGVProductosHomologados.AllowUserToDeleteRows = False
        Me.DGVProductosHomologados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVProductosHomologados.DefaultCellStyle = DataGridViewCellStyle1
        Me.DGVProductosHomologados.Location = New System.Drawing.Point(6, 101)
        Me.DGVProductosHomologados.MultiSelect = False
        Me.DGVProductosHomologados.Name = "DGVProductosHomologados"
        Me.DGVProductosHomologados.ReadOnly = True
        Me.DGVProductosHomologados.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVProductosHomologados.ShowEditingIcon = False
        Me.DGVProductosHomologados.Size = New System.Drawing.Size(982, 161)
        Me.DGVProductosHomologados.TabIndex = 65
        '
        'tabTiendaVirtual
        '
        Me.tabTiendaVirtual.Controls.Add(Me.tbxDescripcionTiendaVirtual)
        Me.tabTiendaVirtual.Controls.Add(Me.Label38)
        Me.tabTiendaVirtual.Controls.Add(Me.Label37)
        Me.tabTiendaVirtual.Controls.Add(Me.txtNombreProductoTienda)
        Me.tabTiendaVirtual.Controls.Add(Me.Label36)
        Me.tabTiendaVirtual.Controls.Add(Me.cbxTiendaVirtual)
        Me.tabTiendaVirtual.Controls.Add(Me.btnProcesarTabTienda)
        Me.tabTiendaVirtual.Controls.Add(Me.GroupBox7)
        Me.tabTiendaVirtual.Controls.Add(Me.chkMostrarProductoEnTiendaVirtual)
        Me.tabTiendaVirtual.Controls.Add(Me.lblRutaImagenTienda)
        Me.tabTiendaVirtual.Controls.Add(Me.lblTextoLogo)
        Me.tabTiendaVirtual.Controls.Add(Me.btnSubirImagenProducto)
        Me.tabTiendaVirtual.Controls.Add(Me.imagenProductoTiendaVirtual)
        Me.tabTiendaVirtual.Location = New System.Drawing.Point(4, 22)
        Me.tabTiendaVirtual.Name = "tabTiendaVirtual"
        Me.tabTiendaVirtual.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTiendaVirtual.Size = New System.Drawing.Size(1014, 301)
        Me.tabTiendaVirtual.TabIndex = 6
        Me.tabTiendaVirtual.Text = "Tienda Virtual"
        Me.tabTiendaVirtual.UseVisualStyleBackColor = True
        '
        'tbxDescripcionTiendaVirtual
        '
        Me.tbxDescripcionTiendaVirtual.Location = New System.Drawing.Point(407, 70)
        Me.tbxDescripcionTiendaVirtual.MaxLength = 900
        Me.tbxDescripcionTiendaVirtual.Multiline = True
        Me.tbxDescripcionTiendaVirtual.Name = "tbxDescripcionTiendaVirtual"
        Me.tbxDescripcionTiendaVirtual.Size = New System.Drawing.Size(309, 48)
        Me.tbxDescripcionTiendaVirtual.TabIndex = 39
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(338, 73)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(66, 13)
        Me.Label38.TabIndex = 38
        Me.Label38.Text = "Descripción:"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(9, 54)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(163, 13)
        Me.Label37.TabIndex = 33
        Me.Label37.Text = "Nombre alternativo para la tienda"
        '
        'txtNombreProductoTienda
        '
        Me.txtNombreProductoTienda.Location = New System.Drawing.Point(12, 70)
        Me.txtNombreProductoTienda.Name = "txtNombreProductoTienda"
        Me.txtNombreProductoTienda.Size = New System.Drawing.Size(303, 20)
        Me.txtNombreProductoTienda.TabIndex = 32
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(10, 9)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 13)
        Me.Label36.TabIndex = 32
        Me.Label36.Text = "Tienda Virtual"
        '
        'cbxTiendaVirtual
        '
        Me.cbxTiendaVirtual.FormattingEnabled = True
        Me.cbxTiendaVirtual.Location = New System.Drawing.Point(12, 25)
        Me.cbxTiendaVirtual.Name = "cbxTiendaVirtual"
        Me.cbxTiendaVirtual.Size = New System.Drawing.Size(303, 21)
        Me.cbxTiendaVirtual.TabIndex = 34
        '
        'btnProcesarTabTienda
        '
        Me.btnProcesarTabTienda.Location = New System.Drawing.Point(867, 272)
        Me.btnProcesarTabTienda.Name = "btnProcesarTabTienda"
        Me.btnProcesarTabTienda.Size = New System.Drawing.Size(139, 23)
        Me.btnProcesarTabTienda.TabIndex = 33
        Me.btnProcesarTabTienda.Text = "Procesar"
        Me.btnProcesarTabTienda.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblPrecioTiendaConIVA)
        Me.GroupBox7.Controls.Add(Me.Label39)
        Me.GroupBox7.Controls.Add(Me.Label33)
        Me.GroupBox7.Controls.Add(Me.Label35)
        Me.GroupBox7.Controls.Add(Me.tbxPrecioEnTienda)
        Me.GroupBox7.Controls.Add(Me.tbxPorcentajeDescuentoTienda)
        Me.GroupBox7.Controls.Add(Me.tbxPrecioPromocion)
        Me.GroupBox7.Controls.Add(Me.Label34)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 103)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(303, 184)
        Me.GroupBox7.TabIndex = 32
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Precios"
        '
        'lblPrecioTiendaConIVA
        '
        Me.lblPrecioTiendaConIVA.AutoSize = True
        Me.lblPrecioTiendaConIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrecioTiendaConIVA.Location = New System.Drawing.Point(168, 91)
        Me.lblPrecioTiendaConIVA.Name = "lblPrecioTiendaConIVA"
        Me.lblPrecioTiendaConIVA.Size = New System.Drawing.Size(41, 18)
        Me.lblPrecioTiendaConIVA.TabIndex = 33
        Me.lblPrecioTiendaConIVA.Text = "XXX"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(168, 73)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(129, 13)
        Me.Label39.TabIndex = 32
        Me.Label39.Text = "Precio en Tienda con IVA"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 19)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(124, 13)
        Me.Label33.TabIndex = 27
        Me.Label33.Text = "Precio en Tienda sin IVA"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(5, 73)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(111, 13)
        Me.Label35.TabIndex = 31
        Me.Label35.Text = "Porcentaje descuento"
        '
        'tbxPrecioEnTienda
        '
        Me.tbxPrecioEnTienda.Location = New System.Drawing.Point(9, 35)
        Me.tbxPrecioEnTienda.Name = "tbxPrecioEnTienda"
        Me.tbxPrecioEnTienda.Size = New System.Drawing.Size(125, 20)
        Me.tbxPrecioEnTienda.TabIndex = 26
        '
        'tbxPorcentajeDescuentoTienda
        '
        Me.tbxPorcentajeDescuentoTienda.Location = New System.Drawing.Point(8, 89)
        Me.tbxPorcentajeDescuentoTienda.Name = "tbxPorcentajeDescuentoTienda"
        Me.tbxPorcentajeDescuentoTienda.Size = New System.Drawing.Size(125, 20)
        Me.tbxPorcentajeDescuentoTienda.TabIndex = 30
        '
        'tbxPrecioPromocion
        '
        Me.tbxPrecioPromocion.Enabled = False
        Me.tbxPrecioPromocion.Location = New System.Drawing.Point(9, 145)
        Me.tbxPrecioPromocion.Name = "tbxPrecioPromocion"
        Me.tbxPrecioPromocion.Size = New System.Drawing.Size(125, 20)
        Me.tbxPrecioPromocion.TabIndex = 28
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 129)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(140, 13)
        Me.Label34.TabIndex = 29
        Me.Label34.Text = "Precio de promoción sin IVA"
        '
        'chkMostrarProductoEnTiendaVirtual
        '
        Me.chkMostrarProductoEnTiendaVirtual.AutoSize = True
        Me.chkMostrarProductoEnTiendaVirtual.Location = New System.Drawing.Point(344, 25)
        Me.chkMostrarProductoEnTiendaVirtual.Name = "chkMostrarProductoEnTiendaVirtual"
        Me.chkMostrarProductoEnTiendaVirtual.Size = New System.Drawing.Size(195, 17)
        Me.chkMostrarProductoEnTiendaVirtual.TabIndex = 25
        Me.chkMostrarProductoEnTiendaVirtual.Text = "Mostrar producto en la tienda virtual"
        Me.chkMostrarProductoEnTiendaVirtual.UseVisualStyleBackColor = True
        '
        'lblRutaImagenTienda
        '
        Me.lblRutaImagenTienda.Enabled = False
        Me.lblRutaImagenTienda.ForeColor = System.Drawing.Color.Black
        Me.lblRutaImagenTienda.Location = New System.Drawing.Point(837, 247)
        Me.lblRutaImagenTienda.Name = "lblRutaImagenTienda"
        Me.lblRutaImagenTienda.Size = New System.Drawing.Size(139, 18)
        Me.lblRutaImagenTienda.TabIndex = 24
        Me.lblRutaImagenTienda.Visible = False
        '
        'lblTextoLogo
        '
        Me.lblTextoLogo.Enabled = False
        Me.lblTextoLogo.ForeColor = System.Drawing.Color.Black
        Me.lblTextoLogo.Location = New System.Drawing.Point(834, 233)
        Me.lblTextoLogo.Name = "lblTextoLogo"
        Me.lblTextoLogo.Size = New System.Drawing.Size(130, 14)
        Me.lblTextoLogo.TabIndex = 23
        Me.lblTextoLogo.Text = "Sin Logo"
        '
        'btnSubirImagenProducto
        '
        Me.btnSubirImagenProducto.Location = New System.Drawing.Point(837, 207)
        Me.btnSubirImagenProducto.Name = "btnSubirImagenProducto"
        Me.btnSubirImagenProducto.Size = New System.Drawing.Size(139, 23)
        Me.btnSubirImagenProducto.TabIndex = 21
        Me.btnSubirImagenProducto.Text = "Subir Imagen"
        Me.btnSubirImagenProducto.UseVisualStyleBackColor = True
        '
        'imagenProductoTiendaVirtual
        '
        Me.imagenProductoTiendaVirtual.BackColor = System.Drawing.Color.Transparent
        Me.imagenProductoTiendaVirtual.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.imagenProductoTiendaVirtual.ImageLocation = ""
        Me.imagenProductoTiendaVirtual.Location = New System.Drawing.Point(780, 15)
        Me.imagenProductoTiendaVirtual.Name = "imagenProductoTiendaVirtual"
        Me.imagenProductoTiendaVirtual.Size = New System.Drawing.Size(226, 186)
        Me.imagenProductoTiendaVirtual.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imagenProductoTiendaVirtual.TabIndex = 22
        Me.imagenProductoTiendaVirtual.TabStop = False
        '
        'tabCodigoCabys
        '
        Me.tabCodigoCabys.Controls.Add(Me.btnProcesarCodigoCabys)
        Me.tabCodigoCabys.Controls.Add(Me.GroupBox8)
        Me.tabCodigoCabys.Controls.Add(Me.btnBuscarCodigosCabys)
        Me.tabCodigoCabys.Controls.Add(Me.tbxCodigoCabys)
        Me.tabCodigoCabys.Controls.Add(Me.Label40)
        Me.tabCodigoCabys.Location = New System.Drawing.Point(4, 22)
        Me.tabCodigoCabys.Name = "tabCodigoCabys"
        Me.tabCodigoCabys.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCodigoCabys.Size = New System.Drawing.Size(1014, 301)
        Me.tabCodigoCabys.TabIndex = 7
        Me.tabCodigoCabys.Text = "Código Cabys"
        Me.tabCodigoCabys.UseVisualStyleBackColor = True
        '
        'btnProcesarCodigoCabys
        '
        Me.btnProcesarCodigoCabys.Location = New System.Drawing.Point(776, 267)
        Me.btnProcesarCodigoCabys.Name = "btnProcesarCodigoCabys"
        Me.btnProcesarCodigoCabys.Size = New System.Drawing.Size(214, 23)
        Me.btnProcesarCodigoCabys.TabIndex = 47
        Me.btnProcesarCodigoCabys.Text = "Procesar"
        Me.btnProcesarCodigoCabys.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.GroupBox9)
        Me.GroupBox8.Controls.Add(Me.Label41)
        Me.GroupBox8.Controls.Add(Me.Label44)
        Me.GroupBox8.Controls.Add(Me.tbxIVACodigoCabys)
        Me.GroupBox8.Controls.Add(Me.tbxDescripcionCodigoCabys)
        Me.GroupBox8.Location = New System.Drawing.Point(36, 70)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(954, 188)
        Me.GroupBox8.TabIndex = 46
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Datos del Código Cabys"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.dgvCategoriasCodigoCabys)
        Me.GroupBox9.Location = New System.Drawing.Point(370, 19)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(578, 163)
        Me.GroupBox9.TabIndex = 46
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Categorías a la que pertenece el Código:"
        '
        'dgvCategoriasCodigoCabys
        '
        Me.dgvCategoriasCodigoCabys.AllowUserToAddRows = False
        Me.dgvCategoriasCodigoCabys.AllowUserToDeleteRows = False
        Me.dgvCategoriasCodigoCabys.AllowUserToOrderColumns = True
        Me.dgvCategoriasCodigoCabys.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvCategoriasCodigoCabys.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvCategoriasCodigoCabys.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvCategoriasCodigoCabys.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCategoriasCodigoCabys.Location = New System.Drawing.Point(6, 20)
        Me.dgvCategoriasCodigoCabys.Name = "dgvCategoriasCodigoCabys"
        Me.dgvCategoriasCodigoCabys.ReadOnly = True
        Me.dgvCategoriasCodigoCabys.Size = New System.Drawing.Size(566, 132)
        Me.dgvCategoriasCodigoCabys.TabIndex = 41
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(20, 98)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(38, 13)
        Me.Label41.TabIndex = 40
        Me.Label41.Text = "IVA %:"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(20, 40)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(66, 13)
        Me.Label44.TabIndex = 33
        Me.Label44.Text = "Descripción:"
        '
        'tbxIVACodigoCabys
        '
        Me.tbxIVACodigoCabys.Location = New System.Drawing.Point(100, 95)
        Me.tbxIVACodigoCabys.Name = "tbxIVACodigoCabys"
        Me.tbxIVACodigoCabys.Size = New System.Drawing.Size(238, 20)
        Me.tbxIVACodigoCabys.TabIndex = 34
        '
        'tbxDescripcionCodigoCabys
        '
        Me.tbxDescripcionCodigoCabys.Location = New System.Drawing.Point(100, 37)
        Me.tbxDescripcionCodigoCabys.Name = "tbxDescripcionCodigoCabys"
        Me.tbxDescripcionCodigoCabys.Size = New System.Drawing.Size(238, 20)
        Me.tbxDescripcionCodigoCabys.TabIndex = 32
        '
        'btnBuscarCodigosCabys
        '
        Me.btnBuscarCodigosCabys.Location = New System.Drawing.Point(634, 32)
        Me.btnBuscarCodigosCabys.Name = "btnBuscarCodigosCabys"
        Me.btnBuscarCodigosCabys.Size = New System.Drawing.Size(117, 20)
        Me.btnBuscarCodigosCabys.TabIndex = 45
        Me.btnBuscarCodigosCabys.Text = "Buscar Cabys"
        Me.btnBuscarCodigosCabys.UseVisualStyleBackColor = True
        '
        'tbxCodigoCabys
        '
        Me.tbxCodigoCabys.Location = New System.Drawing.Point(248, 32)
        Me.tbxCodigoCabys.MaxLength = 250
        Me.tbxCodigoCabys.Name = "tbxCodigoCabys"
        Me.tbxCodigoCabys.Size = New System.Drawing.Size(362, 20)
        Me.tbxCodigoCabys.TabIndex = 44
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(167, 35)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(75, 13)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Código Cabys:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(39, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Código:"
        '
        'txtcodigoPro
        '
        Me.txtcodigoPro.Location = New System.Drawing.Point(81, 32)
        Me.txtcodigoPro.MaxLength = 20
        Me.txtcodigoPro.Name = "txtcodigoPro"
        Me.txtcodigoPro.Size = New System.Drawing.Size(289, 20)
        Me.txtcodigoPro.TabIndex = 35
        '
        'txtdescripPro
        '
        Me.txtdescripPro.Location = New System.Drawing.Point(472, 61)
        Me.txtdescripPro.MaxLength = 900
        Me.txtdescripPro.Multiline = True
        Me.txtdescripPro.Name = "txtdescripPro"
        Me.txtdescripPro.Size = New System.Drawing.Size(309, 48)
        Me.txtdescripPro.TabIndex = 37
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(403, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Descripción:"
        '
        'drpProveedores
        '
        Me.drpProveedores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpProveedores.FormattingEnabled = True
        Me.drpProveedores.Location = New System.Drawing.Point(81, 86)
        Me.drpProveedores.Name = "drpProveedores"
        Me.drpProveedores.Size = New System.Drawing.Size(289, 21)
        Me.drpProveedores.TabIndex = 38
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(23, 90)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "Proveedor:"
        '
        'cbtipoCodigo
        '
        Me.cbtipoCodigo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbtipoCodigo.FormattingEnabled = True
        Me.cbtipoCodigo.Location = New System.Drawing.Point(81, 58)
        Me.cbtipoCodigo.Name = "cbtipoCodigo"
        Me.cbtipoCodigo.Size = New System.Drawing.Size(289, 21)
        Me.cbtipoCodigo.TabIndex = 40
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 64)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(67, 13)
        Me.Label17.TabIndex = 41
        Me.Label17.Text = "Tipo Código:"
        '
        'txtnombreP
        '
        Me.txtnombreP.Location = New System.Drawing.Point(473, 33)
        Me.txtnombreP.MaxLength = 250
        Me.txtnombreP.Name = "txtnombreP"
        Me.txtnombreP.Size = New System.Drawing.Size(308, 20)
        Me.txtnombreP.TabIndex = 43
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(422, 36)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 13)
        Me.Label18.TabIndex = 42
        Me.Label18.Text = "Nombre:"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(204, 224)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(87, 13)
        Me.Label45.TabIndex = 52
        Me.Label45.Text = "Precio 2 con IVA"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(206, 268)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(87, 13)
        Me.Label46.TabIndex = 53
        Me.Label46.Text = "Precio 3 con IVA"
        '
        'frmVerProductosES
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1075, 461)
        Me.Controls.Add(Me.txtnombreP)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.cbtipoCodigo)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.drpProveedores)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtdescripPro)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtcodigoPro)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.CkbIndActivoProducto)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmVerProductosES"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Expediente Producto"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabgenePro.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Tabimpuestos.ResumeLayout(False)
        Me.Tabimpuestos.PerformLayout()
        CType(Me.DGVImpuestos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabdesPro.ResumeLayout(False)
        Me.TabdesPro.PerformLayout()
        CType(Me.DGVDescuento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPrecioPro.ResumeLayout(False)
        Me.TabPrecioPro.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.DGVHistoricoCam, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabProductoCompuestoProductos.ResumeLayout(False)
        Me.TabProductoCompuestoProductos.PerformLayout()
        CType(Me.DGVProductoCompuestoDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.TabHomologacionProducto.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.DGVProductosHomologados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTiendaVirtual.ResumeLayout(False)
        Me.tabTiendaVirtual.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.imagenProductoTiendaVirtual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCodigoCabys.ResumeLayout(False)
        Me.tabCodigoCabys.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.dgvCategoriasCodigoCabys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
