Partial Class frmTiendaVirtualProductos
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxLocalizacion = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbxTiendaDestino = New System.Windows.Forms.ComboBox()
        Me.btn_buscarprod = New System.Windows.Forms.Button()
        Me.btnCargarDatosPVTienda = New System.Windows.Forms.Button()
        Me.btnCargarDatosTienda = New System.Windows.Forms.Button()
        Me.lblCargando = New System.Windows.Forms.Label()
        Me.pbLoading = New System.Windows.Forms.PictureBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabPage = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lblFacturaPadre = New System.Windows.Forms.Label()
        Me.lblFiltro = New System.Windows.Forms.Label()
        Me.filterProductosPV = New System.Windows.Forms.TextBox()
        Me.DGVProductosPadre = New System.Windows.Forms.DataGridView()
        Me.checkProductoPadre = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblNombreProductoSeleccionado = New System.Windows.Forms.Label()
        Me.btnQuitarUnidad = New System.Windows.Forms.Button()
        Me.btnDevolverUnidad = New System.Windows.Forms.Button()
        Me.lblDatosDesde = New System.Windows.Forms.Label()
        Me.DGVProductosTienda = New System.Windows.Forms.DataGridView()
        Me.checkProductoTienda = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnRecargarTodo = New System.Windows.Forms.Button()
        Me.btnEnviarProductosTienda = New System.Windows.Forms.Button()
        Me.btnEditarOtrosDatos = New System.Windows.Forms.Button()
        Me.btnEliminarProductos = New System.Windows.Forms.Button()
        Me.btnGuardarProductosDesdeTienda = New System.Windows.Forms.Button()
        Me.btnListadoProductos = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbxCantidadTienda = New System.Windows.Forms.TextBox()
        Me.chkNoReservados = New System.Windows.Forms.CheckBox()
        Me.chkReservadosSincronizados = New System.Windows.Forms.CheckBox()
        Me.chkReservadosNoSincronizados = New System.Windows.Forms.CheckBox()
        Me.chkReservadosNoExistentePV = New System.Windows.Forms.CheckBox()
        Me.chkSoloOrigen = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DGVCategoriasPadre = New System.Windows.Forms.DataGridView()
        Me.checkCategoriaPadre = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblNombreCategoriaSeleccionado = New System.Windows.Forms.Label()
        Me.btnQuitarUnidadCategoria = New System.Windows.Forms.Button()
        Me.btnDevolverUnidadCategoria = New System.Windows.Forms.Button()
        Me.lblCategoriasDatosDesde = New System.Windows.Forms.Label()
        Me.DGVCategoriasTienda = New System.Windows.Forms.DataGridView()
        Me.checkCategoriaTienda = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnRecargarCategorias = New System.Windows.Forms.Button()
        Me.btnEnviarCategoriasTienda = New System.Windows.Forms.Button()
        Me.btnEliminarCategorias = New System.Windows.Forms.Button()
        Me.btnGuardarCategoriasDesdeTienda = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.filterClientesPV = New System.Windows.Forms.TextBox()
        Me.DGVClientesPadre = New System.Windows.Forms.DataGridView()
        Me.checkClientePadre = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblClienteSeleccionadoPV = New System.Windows.Forms.Label()
        Me.btnQuitarUnidadCliente = New System.Windows.Forms.Button()
        Me.btnDevolverUnidadCliente = New System.Windows.Forms.Button()
        Me.lblClientesDatosDesde = New System.Windows.Forms.Label()
        Me.DGVClientesTienda = New System.Windows.Forms.DataGridView()
        Me.checkClienteTienda = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnRecargarClientes = New System.Windows.Forms.Button()
        Me.btnEnviarClientesTienda = New System.Windows.Forms.Button()
        Me.btnEditarParametrosClientes = New System.Windows.Forms.Button()
        Me.btnEliminarCliente = New System.Windows.Forms.Button()
        Me.btnGuardarClientesPV = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabPage.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.DGVProductosPadre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVProductosTienda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVCategoriasPadre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVCategoriasTienda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVClientesPadre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVClientesTienda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cbxLocalizacion)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.cbxTiendaDestino)
        Me.Panel1.Controls.Add(Me.btn_buscarprod)
        Me.Panel1.Controls.Add(Me.btnCargarDatosPVTienda)
        Me.Panel1.Controls.Add(Me.btnCargarDatosTienda)
        Me.Panel1.Controls.Add(Me.lblCargando)
        Me.Panel1.Controls.Add(Me.pbLoading)
        Me.Panel1.Controls.Add(Me.btnHelp)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(1264, 44)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 14)
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Localización origen:"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 1
        '
        'cbxLocalizacion
        '
        Me.cbxLocalizacion.Location = New System.Drawing.Point(118, 10)
        Me.cbxLocalizacion.Size = New System.Drawing.Size(190, 21)
        Me.cbxLocalizacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLocalizacion.Name = "cbxLocalizacion"
        Me.cbxLocalizacion.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(322, 14)
        Me.Label5.AutoSize = True
        Me.Label5.Text = "Tienda destino:"
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 3
        '
        'cbxTiendaDestino
        '
        Me.cbxTiendaDestino.Location = New System.Drawing.Point(408, 10)
        Me.cbxTiendaDestino.Size = New System.Drawing.Size(190, 21)
        Me.cbxTiendaDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTiendaDestino.Name = "cbxTiendaDestino"
        Me.cbxTiendaDestino.TabIndex = 4
        '
        'btn_buscarprod
        '
        Me.btn_buscarprod.Location = New System.Drawing.Point(612, 8)
        Me.btn_buscarprod.Size = New System.Drawing.Size(110, 26)
        Me.btn_buscarprod.Text = "Cargar datos PV"
        Me.btn_buscarprod.Name = "btn_buscarprod"
        Me.btn_buscarprod.TabIndex = 5
        Me.btn_buscarprod.UseVisualStyleBackColor = True
        '
        'btnCargarDatosPVTienda
        '
        Me.btnCargarDatosPVTienda.Location = New System.Drawing.Point(728, 8)
        Me.btnCargarDatosPVTienda.Size = New System.Drawing.Size(150, 26)
        Me.btnCargarDatosPVTienda.Text = "Ver reservados en PV"
        Me.btnCargarDatosPVTienda.Name = "btnCargarDatosPVTienda"
        Me.btnCargarDatosPVTienda.TabIndex = 6
        Me.btnCargarDatosPVTienda.UseVisualStyleBackColor = True
        '
        'btnCargarDatosTienda
        '
        Me.btnCargarDatosTienda.Location = New System.Drawing.Point(884, 8)
        Me.btnCargarDatosTienda.Size = New System.Drawing.Size(150, 26)
        Me.btnCargarDatosTienda.Text = "Ver datos de la tienda"
        Me.btnCargarDatosTienda.Name = "btnCargarDatosTienda"
        Me.btnCargarDatosTienda.TabIndex = 7
        Me.btnCargarDatosTienda.UseVisualStyleBackColor = True
        '
        'lblCargando
        '
        Me.lblCargando.Location = New System.Drawing.Point(1044, 14)
        Me.lblCargando.AutoSize = True
        Me.lblCargando.Text = "Cargando..."
        Me.lblCargando.Visible = False
        Me.lblCargando.Name = "lblCargando"
        Me.lblCargando.TabIndex = 8
        '
        'pbLoading
        '
        Me.pbLoading.Location = New System.Drawing.Point(1114, 10)
        Me.pbLoading.Size = New System.Drawing.Size(24, 24)
        Me.pbLoading.Visible = False
        Me.pbLoading.Name = "pbLoading"
        Me.pbLoading.TabIndex = 9
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(1218, 8)
        Me.btnHelp.Size = New System.Drawing.Size(34, 26)
        Me.btnHelp.Text = "?"
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabPage)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(0, 44)
        Me.TabControl1.Size = New System.Drawing.Size(1264, 626)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 11
        '
        'tabPage
        '
        Me.tabPage.Controls.Add(Me.lblFacturaPadre)
        Me.tabPage.Controls.Add(Me.lblFiltro)
        Me.tabPage.Controls.Add(Me.filterProductosPV)
        Me.tabPage.Controls.Add(Me.DGVProductosPadre)
        Me.tabPage.Controls.Add(Me.lblNombreProductoSeleccionado)
        Me.tabPage.Controls.Add(Me.btnQuitarUnidad)
        Me.tabPage.Controls.Add(Me.btnDevolverUnidad)
        Me.tabPage.Controls.Add(Me.lblDatosDesde)
        Me.tabPage.Controls.Add(Me.DGVProductosTienda)
        Me.tabPage.Controls.Add(Me.btnRecargarTodo)
        Me.tabPage.Controls.Add(Me.btnEnviarProductosTienda)
        Me.tabPage.Controls.Add(Me.btnEditarOtrosDatos)
        Me.tabPage.Controls.Add(Me.btnEliminarProductos)
        Me.tabPage.Controls.Add(Me.btnGuardarProductosDesdeTienda)
        Me.tabPage.Controls.Add(Me.btnListadoProductos)
        Me.tabPage.Controls.Add(Me.Label6)
        Me.tabPage.Controls.Add(Me.tbxCantidadTienda)
        Me.tabPage.Controls.Add(Me.chkNoReservados)
        Me.tabPage.Controls.Add(Me.chkReservadosSincronizados)
        Me.tabPage.Controls.Add(Me.chkReservadosNoSincronizados)
        Me.tabPage.Controls.Add(Me.chkReservadosNoExistentePV)
        Me.tabPage.Controls.Add(Me.chkSoloOrigen)
        Me.tabPage.Text = "Productos"
        Me.tabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage.Name = "tabPage"
        Me.tabPage.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.DGVCategoriasPadre)
        Me.TabPage1.Controls.Add(Me.lblNombreCategoriaSeleccionado)
        Me.TabPage1.Controls.Add(Me.btnQuitarUnidadCategoria)
        Me.TabPage1.Controls.Add(Me.btnDevolverUnidadCategoria)
        Me.TabPage1.Controls.Add(Me.lblCategoriasDatosDesde)
        Me.TabPage1.Controls.Add(Me.DGVCategoriasTienda)
        Me.TabPage1.Controls.Add(Me.btnRecargarCategorias)
        Me.TabPage1.Controls.Add(Me.btnEnviarCategoriasTienda)
        Me.TabPage1.Controls.Add(Me.btnEliminarCategorias)
        Me.TabPage1.Controls.Add(Me.btnGuardarCategoriasDesdeTienda)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Text = "Categorías"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.filterClientesPV)
        Me.TabPage2.Controls.Add(Me.DGVClientesPadre)
        Me.TabPage2.Controls.Add(Me.lblClienteSeleccionadoPV)
        Me.TabPage2.Controls.Add(Me.btnQuitarUnidadCliente)
        Me.TabPage2.Controls.Add(Me.btnDevolverUnidadCliente)
        Me.TabPage2.Controls.Add(Me.lblClientesDatosDesde)
        Me.TabPage2.Controls.Add(Me.DGVClientesTienda)
        Me.TabPage2.Controls.Add(Me.btnRecargarClientes)
        Me.TabPage2.Controls.Add(Me.btnEnviarClientesTienda)
        Me.TabPage2.Controls.Add(Me.btnEditarParametrosClientes)
        Me.TabPage2.Controls.Add(Me.btnEliminarCliente)
        Me.TabPage2.Controls.Add(Me.btnGuardarClientesPV)
        Me.TabPage2.Text = "Clientes"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblFacturaPadre
        '
        Me.lblFacturaPadre.Location = New System.Drawing.Point(6, 8)
        Me.lblFacturaPadre.AutoSize = True
        Me.lblFacturaPadre.Text = "Productos de la localización de origen"
        Me.lblFacturaPadre.Name = "lblFacturaPadre"
        Me.lblFacturaPadre.TabIndex = 12
        '
        'lblFiltro
        '
        Me.lblFiltro.Location = New System.Drawing.Point(6, 38)
        Me.lblFiltro.AutoSize = True
        Me.lblFiltro.Text = "Filtro:"
        Me.lblFiltro.Name = "lblFiltro"
        Me.lblFiltro.TabIndex = 13
        '
        'filterProductosPV
        '
        Me.filterProductosPV.Location = New System.Drawing.Point(52, 35)
        Me.filterProductosPV.Size = New System.Drawing.Size(300, 20)
        Me.filterProductosPV.Name = "filterProductosPV"
        Me.filterProductosPV.TabIndex = 14
        '
        'DGVProductosPadre
        '
        Me.DGVProductosPadre.AllowUserToAddRows = False
        Me.DGVProductosPadre.AllowUserToDeleteRows = False
        Me.DGVProductosPadre.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVProductosPadre.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.checkProductoPadre})
        Me.DGVProductosPadre.MultiSelect = False
        Me.DGVProductosPadre.RowHeadersVisible = False
        Me.DGVProductosPadre.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVProductosPadre.Location = New System.Drawing.Point(6, 72)
        Me.DGVProductosPadre.Size = New System.Drawing.Size(560, 470)
        Me.DGVProductosPadre.Name = "DGVProductosPadre"
        Me.DGVProductosPadre.TabIndex = 15
        '
        'checkProductoPadre
        '
        Me.checkProductoPadre.HeaderText = ""
        Me.checkProductoPadre.Name = "checkProductoPadre"
        Me.checkProductoPadre.Width = 30
        '
        'lblNombreProductoSeleccionado
        '
        Me.lblNombreProductoSeleccionado.Location = New System.Drawing.Point(6, 550)
        Me.lblNombreProductoSeleccionado.AutoSize = True
        Me.lblNombreProductoSeleccionado.Text = ""
        Me.lblNombreProductoSeleccionado.Name = "lblNombreProductoSeleccionado"
        Me.lblNombreProductoSeleccionado.TabIndex = 16
        '
        'btnQuitarUnidad
        '
        Me.btnQuitarUnidad.Location = New System.Drawing.Point(576, 240)
        Me.btnQuitarUnidad.Size = New System.Drawing.Size(58, 40)
        Me.btnQuitarUnidad.Text = ">>"
        Me.btnQuitarUnidad.Name = "btnQuitarUnidad"
        Me.btnQuitarUnidad.TabIndex = 17
        Me.btnQuitarUnidad.UseVisualStyleBackColor = True
        '
        'btnDevolverUnidad
        '
        Me.btnDevolverUnidad.Location = New System.Drawing.Point(576, 300)
        Me.btnDevolverUnidad.Size = New System.Drawing.Size(58, 40)
        Me.btnDevolverUnidad.Text = "<<"
        Me.btnDevolverUnidad.Name = "btnDevolverUnidad"
        Me.btnDevolverUnidad.TabIndex = 18
        Me.btnDevolverUnidad.UseVisualStyleBackColor = True
        '
        'lblDatosDesde
        '
        Me.lblDatosDesde.Location = New System.Drawing.Point(644, 8)
        Me.lblDatosDesde.AutoSize = True
        Me.lblDatosDesde.Text = ""
        Me.lblDatosDesde.Name = "lblDatosDesde"
        Me.lblDatosDesde.TabIndex = 19
        '
        'DGVProductosTienda
        '
        Me.DGVProductosTienda.AllowUserToAddRows = False
        Me.DGVProductosTienda.AllowUserToDeleteRows = False
        Me.DGVProductosTienda.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVProductosTienda.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.checkProductoTienda})
        Me.DGVProductosTienda.MultiSelect = False
        Me.DGVProductosTienda.RowHeadersVisible = False
        Me.DGVProductosTienda.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVProductosTienda.Location = New System.Drawing.Point(644, 72)
        Me.DGVProductosTienda.Size = New System.Drawing.Size(604, 470)
        Me.DGVProductosTienda.Name = "DGVProductosTienda"
        Me.DGVProductosTienda.TabIndex = 20
        '
        'checkProductoTienda
        '
        Me.checkProductoTienda.HeaderText = ""
        Me.checkProductoTienda.Name = "checkProductoTienda"
        Me.checkProductoTienda.Width = 30
        '
        'btnRecargarTodo
        '
        Me.btnRecargarTodo.Location = New System.Drawing.Point(644, 550)
        Me.btnRecargarTodo.Size = New System.Drawing.Size(96, 40)
        Me.btnRecargarTodo.Text = "Recargar"
        Me.btnRecargarTodo.Name = "btnRecargarTodo"
        Me.btnRecargarTodo.TabIndex = 21
        Me.btnRecargarTodo.UseVisualStyleBackColor = True
        '
        'btnEnviarProductosTienda
        '
        Me.btnEnviarProductosTienda.Location = New System.Drawing.Point(746, 550)
        Me.btnEnviarProductosTienda.Size = New System.Drawing.Size(96, 40)
        Me.btnEnviarProductosTienda.Text = "Enviar a la tienda"
        Me.btnEnviarProductosTienda.Name = "btnEnviarProductosTienda"
        Me.btnEnviarProductosTienda.TabIndex = 22
        Me.btnEnviarProductosTienda.UseVisualStyleBackColor = True
        '
        'btnEditarOtrosDatos
        '
        Me.btnEditarOtrosDatos.Location = New System.Drawing.Point(848, 550)
        Me.btnEditarOtrosDatos.Size = New System.Drawing.Size(96, 40)
        Me.btnEditarOtrosDatos.Text = "Editar otros datos"
        Me.btnEditarOtrosDatos.Name = "btnEditarOtrosDatos"
        Me.btnEditarOtrosDatos.TabIndex = 23
        Me.btnEditarOtrosDatos.UseVisualStyleBackColor = True
        '
        'btnEliminarProductos
        '
        Me.btnEliminarProductos.Location = New System.Drawing.Point(950, 550)
        Me.btnEliminarProductos.Size = New System.Drawing.Size(96, 40)
        Me.btnEliminarProductos.Text = "Eliminar"
        Me.btnEliminarProductos.Name = "btnEliminarProductos"
        Me.btnEliminarProductos.TabIndex = 24
        Me.btnEliminarProductos.UseVisualStyleBackColor = True
        '
        'btnGuardarProductosDesdeTienda
        '
        Me.btnGuardarProductosDesdeTienda.Location = New System.Drawing.Point(1052, 550)
        Me.btnGuardarProductosDesdeTienda.Size = New System.Drawing.Size(96, 40)
        Me.btnGuardarProductosDesdeTienda.Text = "Guardar en PV"
        Me.btnGuardarProductosDesdeTienda.Name = "btnGuardarProductosDesdeTienda"
        Me.btnGuardarProductosDesdeTienda.TabIndex = 25
        Me.btnGuardarProductosDesdeTienda.UseVisualStyleBackColor = True
        '
        'btnListadoProductos
        '
        Me.btnListadoProductos.Location = New System.Drawing.Point(1154, 550)
        Me.btnListadoProductos.Size = New System.Drawing.Size(96, 40)
        Me.btnListadoProductos.Text = "Listado de productos"
        Me.btnListadoProductos.Name = "btnListadoProductos"
        Me.btnListadoProductos.TabIndex = 26
        Me.btnListadoProductos.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(370, 38)
        Me.Label6.AutoSize = True
        Me.Label6.Text = "Cantidad:"
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 27
        '
        'tbxCantidadTienda
        '
        Me.tbxCantidadTienda.Location = New System.Drawing.Point(428, 35)
        Me.tbxCantidadTienda.Size = New System.Drawing.Size(60, 20)
        Me.tbxCantidadTienda.Name = "tbxCantidadTienda"
        Me.tbxCantidadTienda.TabIndex = 28
        '
        'chkNoReservados
        '
        Me.chkNoReservados.Location = New System.Drawing.Point(644, 28)
        Me.chkNoReservados.AutoSize = True
        Me.chkNoReservados.Text = "No reservados"
        Me.chkNoReservados.Name = "chkNoReservados"
        Me.chkNoReservados.TabIndex = 29
        '
        'chkReservadosSincronizados
        '
        Me.chkReservadosSincronizados.Location = New System.Drawing.Point(760, 28)
        Me.chkReservadosSincronizados.AutoSize = True
        Me.chkReservadosSincronizados.Text = "Reservados sincronizados"
        Me.chkReservadosSincronizados.Name = "chkReservadosSincronizados"
        Me.chkReservadosSincronizados.TabIndex = 30
        '
        'chkReservadosNoSincronizados
        '
        Me.chkReservadosNoSincronizados.Location = New System.Drawing.Point(930, 28)
        Me.chkReservadosNoSincronizados.AutoSize = True
        Me.chkReservadosNoSincronizados.Text = "Reservados no sincronizados"
        Me.chkReservadosNoSincronizados.Name = "chkReservadosNoSincronizados"
        Me.chkReservadosNoSincronizados.TabIndex = 31
        '
        'chkReservadosNoExistentePV
        '
        Me.chkReservadosNoExistentePV.Location = New System.Drawing.Point(644, 50)
        Me.chkReservadosNoExistentePV.AutoSize = True
        Me.chkReservadosNoExistentePV.Text = "Reservados que no existen en PV"
        Me.chkReservadosNoExistentePV.Name = "chkReservadosNoExistentePV"
        Me.chkReservadosNoExistentePV.TabIndex = 32
        '
        'chkSoloOrigen
        '
        Me.chkSoloOrigen.Location = New System.Drawing.Point(860, 50)
        Me.chkSoloOrigen.AutoSize = True
        Me.chkSoloOrigen.Text = "Solo de la localización de origen"
        Me.chkSoloOrigen.Name = "chkSoloOrigen"
        Me.chkSoloOrigen.TabIndex = 33
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 8)
        Me.Label9.AutoSize = True
        Me.Label9.Text = "Categorías de PV"
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 34
        '
        'DGVCategoriasPadre
        '
        Me.DGVCategoriasPadre.AllowUserToAddRows = False
        Me.DGVCategoriasPadre.AllowUserToDeleteRows = False
        Me.DGVCategoriasPadre.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVCategoriasPadre.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.checkCategoriaPadre})
        Me.DGVCategoriasPadre.MultiSelect = False
        Me.DGVCategoriasPadre.RowHeadersVisible = False
        Me.DGVCategoriasPadre.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVCategoriasPadre.Location = New System.Drawing.Point(6, 72)
        Me.DGVCategoriasPadre.Size = New System.Drawing.Size(560, 470)
        Me.DGVCategoriasPadre.Name = "DGVCategoriasPadre"
        Me.DGVCategoriasPadre.TabIndex = 35
        '
        'checkCategoriaPadre
        '
        Me.checkCategoriaPadre.HeaderText = ""
        Me.checkCategoriaPadre.Name = "checkCategoriaPadre"
        Me.checkCategoriaPadre.Width = 30
        '
        'lblNombreCategoriaSeleccionado
        '
        Me.lblNombreCategoriaSeleccionado.Location = New System.Drawing.Point(6, 550)
        Me.lblNombreCategoriaSeleccionado.AutoSize = True
        Me.lblNombreCategoriaSeleccionado.Text = ""
        Me.lblNombreCategoriaSeleccionado.Name = "lblNombreCategoriaSeleccionado"
        Me.lblNombreCategoriaSeleccionado.TabIndex = 36
        '
        'btnQuitarUnidadCategoria
        '
        Me.btnQuitarUnidadCategoria.Location = New System.Drawing.Point(576, 240)
        Me.btnQuitarUnidadCategoria.Size = New System.Drawing.Size(58, 40)
        Me.btnQuitarUnidadCategoria.Text = ">>"
        Me.btnQuitarUnidadCategoria.Name = "btnQuitarUnidadCategoria"
        Me.btnQuitarUnidadCategoria.TabIndex = 37
        Me.btnQuitarUnidadCategoria.UseVisualStyleBackColor = True
        '
        'btnDevolverUnidadCategoria
        '
        Me.btnDevolverUnidadCategoria.Location = New System.Drawing.Point(576, 300)
        Me.btnDevolverUnidadCategoria.Size = New System.Drawing.Size(58, 40)
        Me.btnDevolverUnidadCategoria.Text = "<<"
        Me.btnDevolverUnidadCategoria.Name = "btnDevolverUnidadCategoria"
        Me.btnDevolverUnidadCategoria.TabIndex = 38
        Me.btnDevolverUnidadCategoria.UseVisualStyleBackColor = True
        '
        'lblCategoriasDatosDesde
        '
        Me.lblCategoriasDatosDesde.Location = New System.Drawing.Point(644, 8)
        Me.lblCategoriasDatosDesde.AutoSize = True
        Me.lblCategoriasDatosDesde.Text = ""
        Me.lblCategoriasDatosDesde.Name = "lblCategoriasDatosDesde"
        Me.lblCategoriasDatosDesde.TabIndex = 39
        '
        'DGVCategoriasTienda
        '
        Me.DGVCategoriasTienda.AllowUserToAddRows = False
        Me.DGVCategoriasTienda.AllowUserToDeleteRows = False
        Me.DGVCategoriasTienda.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVCategoriasTienda.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.checkCategoriaTienda})
        Me.DGVCategoriasTienda.MultiSelect = False
        Me.DGVCategoriasTienda.RowHeadersVisible = False
        Me.DGVCategoriasTienda.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVCategoriasTienda.Location = New System.Drawing.Point(644, 72)
        Me.DGVCategoriasTienda.Size = New System.Drawing.Size(604, 470)
        Me.DGVCategoriasTienda.Name = "DGVCategoriasTienda"
        Me.DGVCategoriasTienda.TabIndex = 40
        '
        'checkCategoriaTienda
        '
        Me.checkCategoriaTienda.HeaderText = ""
        Me.checkCategoriaTienda.Name = "checkCategoriaTienda"
        Me.checkCategoriaTienda.Width = 30
        '
        'btnRecargarCategorias
        '
        Me.btnRecargarCategorias.Location = New System.Drawing.Point(644, 550)
        Me.btnRecargarCategorias.Size = New System.Drawing.Size(96, 40)
        Me.btnRecargarCategorias.Text = "Recargar"
        Me.btnRecargarCategorias.Name = "btnRecargarCategorias"
        Me.btnRecargarCategorias.TabIndex = 41
        Me.btnRecargarCategorias.UseVisualStyleBackColor = True
        '
        'btnEnviarCategoriasTienda
        '
        Me.btnEnviarCategoriasTienda.Location = New System.Drawing.Point(746, 550)
        Me.btnEnviarCategoriasTienda.Size = New System.Drawing.Size(96, 40)
        Me.btnEnviarCategoriasTienda.Text = "Enviar a la tienda"
        Me.btnEnviarCategoriasTienda.Name = "btnEnviarCategoriasTienda"
        Me.btnEnviarCategoriasTienda.TabIndex = 42
        Me.btnEnviarCategoriasTienda.UseVisualStyleBackColor = True
        '
        'btnEliminarCategorias
        '
        Me.btnEliminarCategorias.Location = New System.Drawing.Point(848, 550)
        Me.btnEliminarCategorias.Size = New System.Drawing.Size(96, 40)
        Me.btnEliminarCategorias.Text = "Eliminar"
        Me.btnEliminarCategorias.Name = "btnEliminarCategorias"
        Me.btnEliminarCategorias.TabIndex = 43
        Me.btnEliminarCategorias.UseVisualStyleBackColor = True
        '
        'btnGuardarCategoriasDesdeTienda
        '
        Me.btnGuardarCategoriasDesdeTienda.Location = New System.Drawing.Point(950, 550)
        Me.btnGuardarCategoriasDesdeTienda.Size = New System.Drawing.Size(96, 40)
        Me.btnGuardarCategoriasDesdeTienda.Text = "Guardar en PV"
        Me.btnGuardarCategoriasDesdeTienda.Name = "btnGuardarCategoriasDesdeTienda"
        Me.btnGuardarCategoriasDesdeTienda.TabIndex = 44
        Me.btnGuardarCategoriasDesdeTienda.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(1052, 550)
        Me.Button5.Size = New System.Drawing.Size(96, 40)
        Me.Button5.Text = "Otros datos"
        Me.Button5.Visible = False
        Me.Button5.Name = "Button5"
        Me.Button5.TabIndex = 45
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 8)
        Me.Label10.AutoSize = True
        Me.Label10.Text = "Clientes de la localización de origen"
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 46
        '
        'filterClientesPV
        '
        Me.filterClientesPV.Location = New System.Drawing.Point(52, 35)
        Me.filterClientesPV.Size = New System.Drawing.Size(300, 20)
        Me.filterClientesPV.Name = "filterClientesPV"
        Me.filterClientesPV.TabIndex = 47
        '
        'DGVClientesPadre
        '
        Me.DGVClientesPadre.AllowUserToAddRows = False
        Me.DGVClientesPadre.AllowUserToDeleteRows = False
        Me.DGVClientesPadre.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVClientesPadre.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.checkClientePadre})
        Me.DGVClientesPadre.MultiSelect = False
        Me.DGVClientesPadre.RowHeadersVisible = False
        Me.DGVClientesPadre.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVClientesPadre.Location = New System.Drawing.Point(6, 72)
        Me.DGVClientesPadre.Size = New System.Drawing.Size(560, 470)
        Me.DGVClientesPadre.Name = "DGVClientesPadre"
        Me.DGVClientesPadre.TabIndex = 48
        '
        'checkClientePadre
        '
        Me.checkClientePadre.HeaderText = ""
        Me.checkClientePadre.Name = "checkClientePadre"
        Me.checkClientePadre.Width = 30
        '
        'lblClienteSeleccionadoPV
        '
        Me.lblClienteSeleccionadoPV.Location = New System.Drawing.Point(6, 550)
        Me.lblClienteSeleccionadoPV.AutoSize = True
        Me.lblClienteSeleccionadoPV.Text = ""
        Me.lblClienteSeleccionadoPV.Name = "lblClienteSeleccionadoPV"
        Me.lblClienteSeleccionadoPV.TabIndex = 49
        '
        'btnQuitarUnidadCliente
        '
        Me.btnQuitarUnidadCliente.Location = New System.Drawing.Point(576, 240)
        Me.btnQuitarUnidadCliente.Size = New System.Drawing.Size(58, 40)
        Me.btnQuitarUnidadCliente.Text = ">>"
        Me.btnQuitarUnidadCliente.Name = "btnQuitarUnidadCliente"
        Me.btnQuitarUnidadCliente.TabIndex = 50
        Me.btnQuitarUnidadCliente.UseVisualStyleBackColor = True
        '
        'btnDevolverUnidadCliente
        '
        Me.btnDevolverUnidadCliente.Location = New System.Drawing.Point(576, 300)
        Me.btnDevolverUnidadCliente.Size = New System.Drawing.Size(58, 40)
        Me.btnDevolverUnidadCliente.Text = "<<"
        Me.btnDevolverUnidadCliente.Name = "btnDevolverUnidadCliente"
        Me.btnDevolverUnidadCliente.TabIndex = 51
        Me.btnDevolverUnidadCliente.UseVisualStyleBackColor = True
        '
        'lblClientesDatosDesde
        '
        Me.lblClientesDatosDesde.Location = New System.Drawing.Point(644, 8)
        Me.lblClientesDatosDesde.AutoSize = True
        Me.lblClientesDatosDesde.Text = ""
        Me.lblClientesDatosDesde.Name = "lblClientesDatosDesde"
        Me.lblClientesDatosDesde.TabIndex = 52
        '
        'DGVClientesTienda
        '
        Me.DGVClientesTienda.AllowUserToAddRows = False
        Me.DGVClientesTienda.AllowUserToDeleteRows = False
        Me.DGVClientesTienda.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVClientesTienda.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.checkClienteTienda})
        Me.DGVClientesTienda.MultiSelect = False
        Me.DGVClientesTienda.RowHeadersVisible = False
        Me.DGVClientesTienda.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVClientesTienda.Location = New System.Drawing.Point(644, 72)
        Me.DGVClientesTienda.Size = New System.Drawing.Size(604, 470)
        Me.DGVClientesTienda.Name = "DGVClientesTienda"
        Me.DGVClientesTienda.TabIndex = 53
        '
        'checkClienteTienda
        '
        Me.checkClienteTienda.HeaderText = ""
        Me.checkClienteTienda.Name = "checkClienteTienda"
        Me.checkClienteTienda.Width = 30
        '
        'btnRecargarClientes
        '
        Me.btnRecargarClientes.Location = New System.Drawing.Point(644, 550)
        Me.btnRecargarClientes.Size = New System.Drawing.Size(96, 40)
        Me.btnRecargarClientes.Text = "Recargar"
        Me.btnRecargarClientes.Name = "btnRecargarClientes"
        Me.btnRecargarClientes.TabIndex = 54
        Me.btnRecargarClientes.UseVisualStyleBackColor = True
        '
        'btnEnviarClientesTienda
        '
        Me.btnEnviarClientesTienda.Location = New System.Drawing.Point(746, 550)
        Me.btnEnviarClientesTienda.Size = New System.Drawing.Size(96, 40)
        Me.btnEnviarClientesTienda.Text = "Enviar a la tienda"
        Me.btnEnviarClientesTienda.Name = "btnEnviarClientesTienda"
        Me.btnEnviarClientesTienda.TabIndex = 55
        Me.btnEnviarClientesTienda.UseVisualStyleBackColor = True
        '
        'btnEditarParametrosClientes
        '
        Me.btnEditarParametrosClientes.Location = New System.Drawing.Point(848, 550)
        Me.btnEditarParametrosClientes.Size = New System.Drawing.Size(96, 40)
        Me.btnEditarParametrosClientes.Text = "Editar parámetros"
        Me.btnEditarParametrosClientes.Name = "btnEditarParametrosClientes"
        Me.btnEditarParametrosClientes.TabIndex = 56
        Me.btnEditarParametrosClientes.UseVisualStyleBackColor = True
        '
        'btnEliminarCliente
        '
        Me.btnEliminarCliente.Location = New System.Drawing.Point(950, 550)
        Me.btnEliminarCliente.Size = New System.Drawing.Size(96, 40)
        Me.btnEliminarCliente.Text = "Eliminar"
        Me.btnEliminarCliente.Name = "btnEliminarCliente"
        Me.btnEliminarCliente.TabIndex = 57
        Me.btnEliminarCliente.UseVisualStyleBackColor = True
        '
        'btnGuardarClientesPV
        '
        Me.btnGuardarClientesPV.Location = New System.Drawing.Point(1052, 550)
        Me.btnGuardarClientesPV.Size = New System.Drawing.Size(96, 40)
        Me.btnGuardarClientesPV.Text = "Guardar en PV"
        Me.btnGuardarClientesPV.Name = "btnGuardarClientesPV"
        Me.btnGuardarClientesPV.TabIndex = 58
        Me.btnGuardarClientesPV.UseVisualStyleBackColor = True
        '
        'frmTiendaVirtualProductos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 670)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmTiendaVirtualProductos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tienda Virtual: Productos, Categorías y Clientes"
        CType(Me.DGVProductosPadre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVProductosTienda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVCategoriasPadre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVCategoriasTienda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVClientesPadre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVClientesTienda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.tabPage.ResumeLayout(False)
        Me.tabPage.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblNombreProductoSeleccionado As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tabPage As TabPage
    Friend WithEvents tbxCantidadTienda As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents btnRecargarTodo As Button
    Friend WithEvents btnEnviarProductosTienda As Button
    Friend WithEvents btnEditarOtrosDatos As Button
    Friend WithEvents DGVProductosTienda As DataGridView
    Friend WithEvents DGVProductosPadre As DataGridView
    Friend WithEvents lblFacturaPadre As Label
    Friend WithEvents btnDevolverUnidad As Button
    Friend WithEvents btnQuitarUnidad As Button
    Friend WithEvents lblFiltro As Label
    Friend WithEvents btn_buscarprod As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents cbxLocalizacion As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cbxTiendaDestino As ComboBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnCargarDatosTienda As Button
    Friend WithEvents btnCargarDatosPVTienda As Button
    Friend WithEvents lblDatosDesde As Label
    Friend WithEvents btnEliminarProductos As Button
    Friend WithEvents lblCargando As Label
    Friend WithEvents pbLoading As PictureBox
    Friend WithEvents btnHelp As Button
    Friend WithEvents btnGuardarProductosDesdeTienda As Button
    Friend WithEvents checkProductoTienda As DataGridViewCheckBoxColumn
    Friend WithEvents checkProductoPadre As DataGridViewCheckBoxColumn
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents btnGuardarCategoriasDesdeTienda As Button
    Friend WithEvents btnEliminarCategorias As Button
    Friend WithEvents lblCategoriasDatosDesde As Label
    Friend WithEvents btnRecargarCategorias As Button
    Friend WithEvents lblNombreCategoriaSeleccionado As Label
    Friend WithEvents btnEnviarCategoriasTienda As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents DGVCategoriasTienda As DataGridView
    Friend WithEvents DGVCategoriasPadre As DataGridView
    Friend WithEvents Label9 As Label
    Friend WithEvents btnDevolverUnidadCategoria As Button
    Friend WithEvents btnQuitarUnidadCategoria As Button
    Friend WithEvents checkCategoriaTienda As DataGridViewCheckBoxColumn
    Friend WithEvents checkCategoriaPadre As DataGridViewCheckBoxColumn
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents btnGuardarClientesPV As Button
    Friend WithEvents btnEliminarCliente As Button
    Friend WithEvents lblClientesDatosDesde As Label
    Friend WithEvents btnRecargarClientes As Button
    Friend WithEvents lblClienteSeleccionadoPV As Label
    Friend WithEvents btnEnviarClientesTienda As Button
    Friend WithEvents btnEditarParametrosClientes As Button
    Friend WithEvents DGVClientesTienda As DataGridView
End Class
