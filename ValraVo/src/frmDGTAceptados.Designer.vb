<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDGTAceptados
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDGTAceptados))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbcPendientes = New System.Windows.Forms.TabControl()
        Me.tbpTiquetes = New System.Windows.Forms.TabPage()
        Me.brn_export_tickets = New System.Windows.Forms.Button()
        Me.dtgTiquetes = New System.Windows.Forms.DataGridView()
        Me.chkBxSelect = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.id_documentoPV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clave = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_consecutivo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_envio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xml_documento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xml_respuesta_hacienda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_utc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tbpFacturas = New System.Windows.Forms.TabPage()
        Me.btn_export_fact = New System.Windows.Forms.Button()
        Me.btnEnviarCorreoFactura = New System.Windows.Forms.Button()
        Me.dgvFacturas = New System.Windows.Forms.DataGridView()
        Me.chkBxSelectFacturas = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.id_documentoPVFacturas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.claveFacturas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_consecutivoFacturas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_envioFacturas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xml_documentoFacturas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xml_respuesta_haciendaFacturas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_utc_facturas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tbpNotas = New System.Windows.Forms.TabPage()
        Me.btnEnviarCorreoNC = New System.Windows.Forms.Button()
        Me.btn_exportNC = New System.Windows.Forms.Button()
        Me.dtgNotas = New System.Windows.Forms.DataGridView()
        Me.chkBxSelectNotas = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.id_documentoPVNotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.claveNotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_consecutivoNotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_envioNotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xml_documentoNotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xml_respuesta_haciendaNotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_utc_nc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tbpNotasDebito = New System.Windows.Forms.TabPage()
        Me.btnEnviarCorreoND = New System.Windows.Forms.Button()
        Me.btn_exportND = New System.Windows.Forms.Button()
        Me.dtgNotasDebito = New System.Windows.Forms.DataGridView()
        Me.tbpFacturasCompra = New System.Windows.Forms.TabPage()
        Me.btn_exportFacturasCompra = New System.Windows.Forms.Button()
        Me.dtgFacturasCompra = New System.Windows.Forms.DataGridView()
        Me.chkBxSelectFacturasCompra = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.id_documentoPVFacturasCompra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.claveFacturasCompra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_consecutivoFacturasCompra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_envioFacturasCompra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_utc_fec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.lblFechaFin = New System.Windows.Forms.Label()
        Me.lblFechaIni = New System.Windows.Forms.Label()
        Me.btn_buscar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtclave = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtdoc = New System.Windows.Forms.TextBox()
        Me.chkBxSelectNotasDebito = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.id_documentoPVNotasDebito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.claveNotasDebito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_consecutivoNotasDebito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_envioNotasDebito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xml_documentoNotasDebito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xml_respuesta_haciendaNotasDebito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_utc_nd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuCategorias.SuspendLayout()
        Me.tbcPendientes.SuspendLayout()
        Me.tbpTiquetes.SuspendLayout()
        CType(Me.dtgTiquetes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpFacturas.SuspendLayout()
        CType(Me.dgvFacturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpNotas.SuspendLayout()
        CType(Me.dtgNotas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpNotasDebito.SuspendLayout()
        CType(Me.dtgNotasDebito, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpFacturasCompra.SuspendLayout()
        CType(Me.dtgFacturasCompra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(1142, 28)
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
        'tbcPendientes
        '
        Me.tbcPendientes.Controls.Add(Me.tbpTiquetes)
        Me.tbcPendientes.Controls.Add(Me.tbpFacturas)
        Me.tbcPendientes.Controls.Add(Me.tbpNotas)
        Me.tbcPendientes.Controls.Add(Me.tbpNotasDebito)
        Me.tbcPendientes.Controls.Add(Me.tbpFacturasCompra)
        Me.tbcPendientes.Location = New System.Drawing.Point(15, 74)
        Me.tbcPendientes.Margin = New System.Windows.Forms.Padding(2)
        Me.tbcPendientes.Name = "tbcPendientes"
        Me.tbcPendientes.SelectedIndex = 0
        Me.tbcPendientes.Size = New System.Drawing.Size(1116, 442)
        Me.tbcPendientes.TabIndex = 507
        '
        'tbpTiquetes
        '
        Me.tbpTiquetes.Controls.Add(Me.brn_export_tickets)
        Me.tbpTiquetes.Controls.Add(Me.dtgTiquetes)
        Me.tbpTiquetes.Location = New System.Drawing.Point(4, 22)
        Me.tbpTiquetes.Margin = New System.Windows.Forms.Padding(2)
        Me.tbpTiquetes.Name = "tbpTiquetes"
        Me.tbpTiquetes.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpTiquetes.Size = New System.Drawing.Size(1108, 416)
        Me.tbpTiquetes.TabIndex = 0
        Me.tbpTiquetes.Text = "Tiquetes"
        Me.tbpTiquetes.UseVisualStyleBackColor = True
        '
        'brn_export_tickets
        '
        Me.brn_export_tickets.Location = New System.Drawing.Point(5, 7)
        Me.brn_export_tickets.Name = "brn_export_tickets"
        Me.brn_export_tickets.Size = New System.Drawing.Size(175, 23)
        Me.brn_export_tickets.TabIndex = 514
        Me.brn_export_tickets.Text = "[F3] EXPORTAR EXCEL"
        Me.brn_export_tickets.UseVisualStyleBackColor = True
        '
        'dtgTiquetes
        '
        Me.dtgTiquetes.AllowUserToAddRows = False
        Me.dtgTiquetes.AllowUserToDeleteRows = False
        Me.dtgTiquetes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgTiquetes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkBxSelect, Me.id_documentoPV, Me.clave, Me.num_consecutivo, Me.fecha_envio, Me.xml_documento, Me.xml_respuesta_hacienda, Me.fecha_utc})
        Me.dtgTiquetes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dtgTiquetes.Location = New System.Drawing.Point(3, 34)
        Me.dtgTiquetes.Name = "dtgTiquetes"
        Me.dtgTiquetes.RowTemplate.Height = 24
        Me.dtgTiquetes.Size = New System.Drawing.Size(1102, 379)
        Me.dtgTiquetes.TabIndex = 0
        '
        'chkBxSelect
        '
        Me.chkBxSelect.DataPropertyName = "IsChecked"
        Me.chkBxSelect.HeaderText = ""
        Me.chkBxSelect.Name = "chkBxSelect"
        Me.chkBxSelect.Width = 50
        '
        'id_documentoPV
        '
        Me.id_documentoPV.DataPropertyName = "id_documentoPV"
        Me.id_documentoPV.HeaderText = "Documento"
        Me.id_documentoPV.Name = "id_documentoPV"
        Me.id_documentoPV.ReadOnly = True
        '
        'clave
        '
        Me.clave.DataPropertyName = "clave"
        Me.clave.HeaderText = "Clave"
        Me.clave.Name = "clave"
        Me.clave.ReadOnly = True
        Me.clave.Width = 350
        '
        'num_consecutivo
        '
        Me.num_consecutivo.DataPropertyName = "num_consecutivo"
        Me.num_consecutivo.HeaderText = "Consecutivo"
        Me.num_consecutivo.Name = "num_consecutivo"
        Me.num_consecutivo.ReadOnly = True
        Me.num_consecutivo.Width = 150
        '
        'fecha_envio
        '
        Me.fecha_envio.DataPropertyName = "fecha_envio"
        Me.fecha_envio.HeaderText = "Fecha de Envío"
        Me.fecha_envio.Name = "fecha_envio"
        Me.fecha_envio.ReadOnly = True
        Me.fecha_envio.Width = 130
        '
        'xml_documento
        '
        Me.xml_documento.DataPropertyName = "xml_documento"
        Me.xml_documento.HeaderText = "xml_documento"
        Me.xml_documento.Name = "xml_documento"
        Me.xml_documento.Visible = False
        '
        'xml_respuesta_hacienda
        '
        Me.xml_respuesta_hacienda.DataPropertyName = "xml_respuesta_hacienda"
        Me.xml_respuesta_hacienda.HeaderText = "xml_respuesta_hacienda"
        Me.xml_respuesta_hacienda.Name = "xml_respuesta_hacienda"
        Me.xml_respuesta_hacienda.Visible = False
        '
        'fecha_utc
        '
        Me.fecha_utc.DataPropertyName = "fecha_utc"
        Me.fecha_utc.HeaderText = "fecha_utc"
        Me.fecha_utc.Name = "fecha_utc"
        Me.fecha_utc.Visible = False
        '
        'tbpFacturas
        '
        Me.tbpFacturas.Controls.Add(Me.btn_export_fact)
        Me.tbpFacturas.Controls.Add(Me.btnEnviarCorreoFactura)
        Me.tbpFacturas.Controls.Add(Me.dgvFacturas)
        Me.tbpFacturas.Location = New System.Drawing.Point(4, 22)
        Me.tbpFacturas.Margin = New System.Windows.Forms.Padding(2)
        Me.tbpFacturas.Name = "tbpFacturas"
        Me.tbpFacturas.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpFacturas.Size = New System.Drawing.Size(1108, 416)
        Me.tbpFacturas.TabIndex = 1
        Me.tbpFacturas.Text = "Facturas"
        Me.tbpFacturas.UseVisualStyleBackColor = True
        '
        'btn_export_fact
        '
        Me.btn_export_fact.Location = New System.Drawing.Point(222, 15)
        Me.btn_export_fact.Name = "btn_export_fact"
        Me.btn_export_fact.Size = New System.Drawing.Size(175, 28)
        Me.btn_export_fact.TabIndex = 513
        Me.btn_export_fact.Text = "[F4] EXPORTAR EXCEL"
        Me.btn_export_fact.UseVisualStyleBackColor = True
        '
        'btnEnviarCorreoFactura
        '
        Me.btnEnviarCorreoFactura.Location = New System.Drawing.Point(45, 15)
        Me.btnEnviarCorreoFactura.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEnviarCorreoFactura.Name = "btnEnviarCorreoFactura"
        Me.btnEnviarCorreoFactura.Size = New System.Drawing.Size(170, 28)
        Me.btnEnviarCorreoFactura.TabIndex = 510
        Me.btnEnviarCorreoFactura.Text = "[F2] ENVIAR CORREO"
        Me.btnEnviarCorreoFactura.UseVisualStyleBackColor = True
        '
        'dgvFacturas
        '
        Me.dgvFacturas.AllowUserToAddRows = False
        Me.dgvFacturas.AllowUserToDeleteRows = False
        Me.dgvFacturas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFacturas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkBxSelectFacturas, Me.id_documentoPVFacturas, Me.claveFacturas, Me.num_consecutivoFacturas, Me.fecha_envioFacturas, Me.xml_documentoFacturas, Me.xml_respuesta_haciendaFacturas, Me.fecha_utc_facturas})
        Me.dgvFacturas.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgvFacturas.Location = New System.Drawing.Point(3, 61)
        Me.dgvFacturas.Name = "dgvFacturas"
        Me.dgvFacturas.RowTemplate.Height = 24
        Me.dgvFacturas.Size = New System.Drawing.Size(1102, 352)
        Me.dgvFacturas.TabIndex = 1
        '
        'chkBxSelectFacturas
        '
        Me.chkBxSelectFacturas.DataPropertyName = "IsChecked"
        Me.chkBxSelectFacturas.HeaderText = ""
        Me.chkBxSelectFacturas.Name = "chkBxSelectFacturas"
        Me.chkBxSelectFacturas.Width = 50
        '
        'id_documentoPVFacturas
        '
        Me.id_documentoPVFacturas.DataPropertyName = "id_documentoPV"
        Me.id_documentoPVFacturas.HeaderText = "Documento"
        Me.id_documentoPVFacturas.Name = "id_documentoPVFacturas"
        '
        'claveFacturas
        '
        Me.claveFacturas.DataPropertyName = "clave"
        Me.claveFacturas.HeaderText = "Clave"
        Me.claveFacturas.Name = "claveFacturas"
        Me.claveFacturas.Width = 350
        '
        'num_consecutivoFacturas
        '
        Me.num_consecutivoFacturas.DataPropertyName = "num_consecutivo"
        Me.num_consecutivoFacturas.HeaderText = "Consecutivo"
        Me.num_consecutivoFacturas.Name = "num_consecutivoFacturas"
        Me.num_consecutivoFacturas.Width = 150
        '
        'fecha_envioFacturas
        '
        Me.fecha_envioFacturas.DataPropertyName = "fecha_envio"
        Me.fecha_envioFacturas.HeaderText = "Fecha de Envío"
        Me.fecha_envioFacturas.Name = "fecha_envioFacturas"
        Me.fecha_envioFacturas.Width = 130
        '
        'xml_documentoFacturas
        '
        Me.xml_documentoFacturas.DataPropertyName = "xml_documento"
        Me.xml_documentoFacturas.HeaderText = "xml_documento"
        Me.xml_documentoFacturas.Name = "xml_documentoFacturas"
        Me.xml_documentoFacturas.Visible = False
        '
        'xml_respuesta_haciendaFacturas
        '
        Me.xml_respuesta_haciendaFacturas.DataPropertyName = "xml_respuesta_hacienda"
        Me.xml_respuesta_haciendaFacturas.HeaderText = "xml_respuesta_hacienda"
        Me.xml_respuesta_haciendaFacturas.Name = "xml_respuesta_haciendaFacturas"
        Me.xml_respuesta_haciendaFacturas.Visible = False
        '
        'fecha_utc_facturas
        '
        Me.fecha_utc_facturas.DataPropertyName = "fecha_utc"
        Me.fecha_utc_facturas.HeaderText = "fecha_utc_facturas"
        Me.fecha_utc_facturas.Name = "fecha_utc_facturas"
        Me.fecha_utc_facturas.Visible = False
        '
        'tbpNotas
        '
        Me.tbpNotas.Controls.Add(Me.btnEnviarCorreoNC)
        Me.tbpNotas.Controls.Add(Me.btn_exportNC)
        Me.tbpNotas.Controls.Add(Me.dtgNotas)
        Me.tbpNotas.Location = New System.Drawing.Point(4, 22)
        Me.tbpNotas.Margin = New System.Windows.Forms.Padding(2)
        Me.tbpNotas.Name = "tbpNotas"
        Me.tbpNotas.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpNotas.Size = New System.Drawing.Size(1108, 416)
        Me.tbpNotas.TabIndex = 2
        Me.tbpNotas.Text = "Notas Crédito"
        Me.tbpNotas.UseVisualStyleBackColor = True
        '
        'btnEnviarCorreoNC
        '
        Me.btnEnviarCorreoNC.Location = New System.Drawing.Point(46, 15)
        Me.btnEnviarCorreoNC.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEnviarCorreoNC.Name = "btnEnviarCorreoNC"
        Me.btnEnviarCorreoNC.Size = New System.Drawing.Size(170, 28)
        Me.btnEnviarCorreoNC.TabIndex = 511
        Me.btnEnviarCorreoNC.Text = "[F2] ENVIAR CORREO"
        Me.btnEnviarCorreoNC.UseVisualStyleBackColor = True
        '
        'btn_exportNC
        '
        Me.btn_exportNC.Location = New System.Drawing.Point(223, 15)
        Me.btn_exportNC.Name = "btn_exportNC"
        Me.btn_exportNC.Size = New System.Drawing.Size(175, 28)
        Me.btn_exportNC.TabIndex = 512
        Me.btn_exportNC.Text = "[F5] EXPORTAR EXCEL"
        Me.btn_exportNC.UseVisualStyleBackColor = True
        '
        'dtgNotas
        '
        Me.dtgNotas.AllowUserToAddRows = False
        Me.dtgNotas.AllowUserToDeleteRows = False
        Me.dtgNotas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgNotas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkBxSelectNotas, Me.id_documentoPVNotas, Me.claveNotas, Me.num_consecutivoNotas, Me.fecha_envioNotas, Me.xml_documentoNotas, Me.xml_respuesta_haciendaNotas, Me.fecha_utc_nc})
        Me.dtgNotas.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dtgNotas.Location = New System.Drawing.Point(3, 64)
        Me.dtgNotas.Name = "dtgNotas"
        Me.dtgNotas.RowTemplate.Height = 24
        Me.dtgNotas.Size = New System.Drawing.Size(1102, 349)
        Me.dtgNotas.TabIndex = 1
        '
        'chkBxSelectNotas
        '
        Me.chkBxSelectNotas.DataPropertyName = "IsChecked"
        Me.chkBxSelectNotas.HeaderText = ""
        Me.chkBxSelectNotas.Name = "chkBxSelectNotas"
        Me.chkBxSelectNotas.Width = 50
        '
        'id_documentoPVNotas
        '
        Me.id_documentoPVNotas.DataPropertyName = "id_documentoPV"
        Me.id_documentoPVNotas.HeaderText = "Documento"
        Me.id_documentoPVNotas.Name = "id_documentoPVNotas"
        '
        'claveNotas
        '
        Me.claveNotas.DataPropertyName = "clave"
        Me.claveNotas.HeaderText = "Clave"
        Me.claveNotas.Name = "claveNotas"
        Me.claveNotas.Width = 350
        '
        'num_consecutivoNotas
        '
        Me.num_consecutivoNotas.DataPropertyName = "num_consecutivo"
        Me.num_consecutivoNotas.HeaderText = "Consecutivo"
        Me.num_consecutivoNotas.Name = "num_consecutivoNotas"
        Me.num_consecutivoNotas.Width = 150
        '
        'fecha_envioNotas
        '
        Me.fecha_envioNotas.DataPropertyName = "fecha_envio"
        Me.fecha_envioNotas.HeaderText = "Fecha de Envío"
        Me.fecha_envioNotas.Name = "fecha_envioNotas"
        Me.fecha_envioNotas.Width = 130
        '
        'xml_documentoNotas
        '
        Me.xml_documentoNotas.DataPropertyName = "xml_documento"
        Me.xml_documentoNotas.HeaderText = "xml_documentoNC"
        Me.xml_documentoNotas.Name = "xml_documentoNotas"
        Me.xml_documentoNotas.Visible = False
        '
        'xml_respuesta_haciendaNotas
        '
        Me.xml_respuesta_haciendaNotas.DataPropertyName = "xml_respuesta_hacienda"
        Me.xml_respuesta_haciendaNotas.HeaderText = "xml_respuesta_haciendaNC"
        Me.xml_respuesta_haciendaNotas.Name = "xml_respuesta_haciendaNotas"
        Me.xml_respuesta_haciendaNotas.Visible = False
        '
        'fecha_utc_nc
        '
        Me.fecha_utc_nc.DataPropertyName = "fecha_utc"
        Me.fecha_utc_nc.HeaderText = "fecha_utc_nc"
        Me.fecha_utc_nc.Name = "fecha_utc_nc"
        Me.fecha_utc_nc.Visible = False
        '
        'tbpNotasDebito
        '
        Me.tbpNotasDebito.Controls.Add(Me.btnEnviarCorreoND)
        Me.tbpNotasDebito.Controls.Add(Me.btn_exportND)
        Me.tbpNotasDebito.Controls.Add(Me.dtgNotasDebito)
        Me.tbpNotasDebito.Location = New System.Drawing.Point(4, 22)
        Me.tbpNotasDebito.Margin = New System.Windows.Forms.Padding(2)
        Me.tbpNotasDebito.Name = "tbpNotasDebito"
        Me.tbpNotasDebito.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpNotasDebito.Size = New System.Drawing.Size(1108, 416)
        Me.tbpNotasDebito.TabIndex = 5
        Me.tbpNotasDebito.Text = "Notas Débito"
        Me.tbpNotasDebito.UseVisualStyleBackColor = True
        '
        'btnEnviarCorreoND
        '
        Me.btnEnviarCorreoND.Location = New System.Drawing.Point(46, 15)
        Me.btnEnviarCorreoND.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEnviarCorreoND.Name = "btnEnviarCorreoND"
        Me.btnEnviarCorreoND.Size = New System.Drawing.Size(170, 28)
        Me.btnEnviarCorreoND.TabIndex = 511
        Me.btnEnviarCorreoND.Text = "[F2] ENVIAR CORREO"
        Me.btnEnviarCorreoND.UseVisualStyleBackColor = True
        '
        'btn_exportND
        '
        Me.btn_exportND.Location = New System.Drawing.Point(223, 15)
        Me.btn_exportND.Name = "btn_exportND"
        Me.btn_exportND.Size = New System.Drawing.Size(175, 28)
        Me.btn_exportND.TabIndex = 512
        Me.btn_exportND.Text = "[F5] EXPORTAR EXCEL"
        Me.btn_exportND.UseVisualStyleBackColor = True
        '
        'dtgNotasDebito
        '
        Me.dtgNotasDebito.AllowUserToAddRows = False
        Me.dtgNotasDebito.AllowUserToDeleteRows = False
        Me.dtgNotasDebito.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgNotasDebito.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkBxSelectNotasDebito, Me.id_documentoPVNotasDebito, Me.claveNotasDebito, Me.num_consecutivoNotasDebito, Me.fecha_envioNotasDebito, Me.xml_documentoNotasDebito, Me.xml_respuesta_haciendaNotasDebito, Me.fecha_utc_nd})
        Me.dtgNotasDebito.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dtgNotasDebito.Location = New System.Drawing.Point(3, 64)
        Me.dtgNotasDebito.Name = "dtgNotasDebito"
        Me.dtgNotasDebito.RowTemplate.Height = 24
        Me.dtgNotasDebito.Size = New System.Drawing.Size(1102, 349)
        Me.dtgNotasDebito.TabIndex = 1
        '
        'tbpFacturasCompra
        '
        Me.tbpFacturasCompra.Controls.Add(Me.btn_exportFacturasCompra)
        Me.tbpFacturasCompra.Controls.Add(Me.dtgFacturasCompra)
        Me.tbpFacturasCompra.Location = New System.Drawing.Point(4, 22)
        Me.tbpFacturasCompra.Margin = New System.Windows.Forms.Padding(2)
        Me.tbpFacturasCompra.Name = "tbpFacturasCompra"
        Me.tbpFacturasCompra.Padding = New System.Windows.Forms.Padding(2)
        Me.tbpFacturasCompra.Size = New System.Drawing.Size(1108, 416)
        Me.tbpFacturasCompra.TabIndex = 4
        Me.tbpFacturasCompra.Text = "Facturas Compra"
        Me.tbpFacturasCompra.UseVisualStyleBackColor = True
        '
        'btn_exportFacturasCompra
        '
        Me.btn_exportFacturasCompra.Location = New System.Drawing.Point(5, 5)
        Me.btn_exportFacturasCompra.Name = "btn_exportFacturasCompra"
        Me.btn_exportFacturasCompra.Size = New System.Drawing.Size(175, 23)
        Me.btn_exportFacturasCompra.TabIndex = 512
        Me.btn_exportFacturasCompra.Text = "[F4] EXPORTAR EXCEL"
        Me.btn_exportFacturasCompra.UseVisualStyleBackColor = True
        '
        'dtgFacturasCompra
        '
        Me.dtgFacturasCompra.AllowUserToAddRows = False
        Me.dtgFacturasCompra.AllowUserToDeleteRows = False
        Me.dtgFacturasCompra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgFacturasCompra.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkBxSelectFacturasCompra, Me.id_documentoPVFacturasCompra, Me.claveFacturasCompra, Me.num_consecutivoFacturasCompra, Me.fecha_envioFacturasCompra, Me.fecha_utc_fec})
        Me.dtgFacturasCompra.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dtgFacturasCompra.Location = New System.Drawing.Point(2, 33)
        Me.dtgFacturasCompra.Margin = New System.Windows.Forms.Padding(2)
        Me.dtgFacturasCompra.Name = "dtgFacturasCompra"
        Me.dtgFacturasCompra.RowTemplate.Height = 24
        Me.dtgFacturasCompra.Size = New System.Drawing.Size(1104, 381)
        Me.dtgFacturasCompra.TabIndex = 1
        '
        'chkBxSelectFacturasCompra
        '
        Me.chkBxSelectFacturasCompra.DataPropertyName = "IsChecked"
        Me.chkBxSelectFacturasCompra.HeaderText = ""
        Me.chkBxSelectFacturasCompra.Name = "chkBxSelectFacturasCompra"
        Me.chkBxSelectFacturasCompra.Width = 50
        '
        'id_documentoPVFacturasCompra
        '
        Me.id_documentoPVFacturasCompra.DataPropertyName = "id_documentoPV"
        Me.id_documentoPVFacturasCompra.HeaderText = "Documento"
        Me.id_documentoPVFacturasCompra.Name = "id_documentoPVFacturasCompra"
        '
        'claveFacturasCompra
        '
        Me.claveFacturasCompra.DataPropertyName = "clave"
        Me.claveFacturasCompra.HeaderText = "Clave"
        Me.claveFacturasCompra.Name = "claveFacturasCompra"
        Me.claveFacturasCompra.Width = 350
        '
        'num_consecutivoFacturasCompra
        '
        Me.num_consecutivoFacturasCompra.DataPropertyName = "num_consecutivo"
        Me.num_consecutivoFacturasCompra.HeaderText = "Consecutivo"
        Me.num_consecutivoFacturasCompra.Name = "num_consecutivoFacturasCompra"
        Me.num_consecutivoFacturasCompra.Width = 150
        '
        'fecha_envioFacturasCompra
        '
        Me.fecha_envioFacturasCompra.DataPropertyName = "fecha_envio"
        Me.fecha_envioFacturasCompra.HeaderText = "Fecha de Envío"
        Me.fecha_envioFacturasCompra.Name = "fecha_envioFacturasCompra"
        Me.fecha_envioFacturasCompra.Width = 130
        '
        'fecha_utc_fec
        '
        Me.fecha_utc_fec.DataPropertyName = "fecha_utc"
        Me.fecha_utc_fec.HeaderText = "fecha_utc_facturas"
        Me.fecha_utc_fec.Name = "fecha_utc_fec"
        Me.fecha_utc_fec.Visible = False
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.CustomFormat = "dd/MM/yyyy"
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechaFin.Location = New System.Drawing.Point(326, 30)
        Me.dtpFechaFin.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(135, 20)
        Me.dtpFechaFin.TabIndex = 520
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.CustomFormat = "dd/MM/yyyy"
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechaIni.Location = New System.Drawing.Point(98, 30)
        Me.dtpFechaIni.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(135, 20)
        Me.dtpFechaIni.TabIndex = 519
        '
        'lblFechaFin
        '
        Me.lblFechaFin.AutoSize = True
        Me.lblFechaFin.Enabled = False
        Me.lblFechaFin.Location = New System.Drawing.Point(260, 30)
        Me.lblFechaFin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFechaFin.Name = "lblFechaFin"
        Me.lblFechaFin.Size = New System.Drawing.Size(60, 13)
        Me.lblFechaFin.TabIndex = 518
        Me.lblFechaFin.Text = "Fecha Fin :"
        '
        'lblFechaIni
        '
        Me.lblFechaIni.AutoSize = True
        Me.lblFechaIni.Enabled = False
        Me.lblFechaIni.Location = New System.Drawing.Point(21, 30)
        Me.lblFechaIni.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFechaIni.Name = "lblFechaIni"
        Me.lblFechaIni.Size = New System.Drawing.Size(72, 13)
        Me.lblFechaIni.TabIndex = 517
        Me.lblFechaIni.Text = "Fecha Incio : "
        '
        'btn_buscar
        '
        Me.btn_buscar.Location = New System.Drawing.Point(1005, 32)
        Me.btn_buscar.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_buscar.Name = "btn_buscar"
        Me.btn_buscar.Size = New System.Drawing.Size(123, 28)
        Me.btn_buscar.TabIndex = 516
        Me.btn_buscar.Text = "[F1] FILTRAR"
        Me.btn_buscar.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(674, 32)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 515
        Me.Label2.Text = "Clave:"
        '
        'txtclave
        '
        Me.txtclave.Location = New System.Drawing.Point(716, 32)
        Me.txtclave.MaxLength = 500
        Me.txtclave.Name = "txtclave"
        Me.txtclave.Size = New System.Drawing.Size(80, 20)
        Me.txtclave.TabIndex = 514
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(494, 30)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 513
        Me.Label1.Text = "N° Documento:"
        '
        'txtdoc
        '
        Me.txtdoc.Location = New System.Drawing.Point(578, 32)
        Me.txtdoc.MaxLength = 500
        Me.txtdoc.Name = "txtdoc"
        Me.txtdoc.Size = New System.Drawing.Size(80, 20)
        Me.txtdoc.TabIndex = 512
        '
        'chkBxSelectNotasDebito
        '
        Me.chkBxSelectNotasDebito.DataPropertyName = "IsChecked"
        Me.chkBxSelectNotasDebito.HeaderText = ""
        Me.chkBxSelectNotasDebito.Name = "chkBxSelectNotasDebito"
        Me.chkBxSelectNotasDebito.Width = 50
        '
        'id_documentoPVNotasDebito
        '
        Me.id_documentoPVNotasDebito.DataPropertyName = "id_documentoPV"
        Me.id_documentoPVNotasDebito.HeaderText = "Documento"
        Me.id_documentoPVNotasDebito.Name = "id_documentoPVNotasDebito"
        '
        'claveNotasDebito
        '
        Me.claveNotasDebito.DataPropertyName = "clave"
        Me.claveNotasDebito.HeaderText = "Clave"
        Me.claveNotasDebito.Name = "claveNotasDebito"
        Me.claveNotasDebito.Width = 350
        '
        'num_consecutivoNotasDebito
        '
        Me.num_consecutivoNotasDebito.DataPropertyName = "num_consecutivo"
        Me.num_consecutivoNotasDebito.HeaderText = "Consecutivo"
        Me.num_consecutivoNotasDebito.Name = "num_consecutivoNotasDebito"
        Me.num_consecutivoNotasDebito.Width = 150
        '
        'fecha_envioNotasDebito
        '
        Me.fecha_envioNotasDebito.DataPropertyName = "fecha_envio"
        Me.fecha_envioNotasDebito.HeaderText = "Fecha de Envío"
        Me.fecha_envioNotasDebito.Name = "fecha_envioNotasDebito"
        Me.fecha_envioNotasDebito.Width = 130
        '
        'xml_documentoNotasDebito
        '
        Me.xml_documentoNotasDebito.DataPropertyName = "xml_documento"
        Me.xml_documentoNotasDebito.HeaderText = "xml_documentoND"
        Me.xml_documentoNotasDebito.Name = "xml_documentoNotasDebito"
        Me.xml_documentoNotasDebito.Visible = False
        '
        'xml_respuesta_haciendaNotasDebito
        '
        Me.xml_respuesta_haciendaNotasDebito.DataPropertyName = "xml_respuesta_hacienda"
        Me.xml_respuesta_haciendaNotasDebito.HeaderText = "xml_respuesta_haciendaND"
        Me.xml_respuesta_haciendaNotasDebito.Name = "xml_respuesta_haciendaNotasDebito"
        Me.xml_respuesta_haciendaNotasDebito.Visible = False
        '
        'fecha_utc_nd
        '
        Me.fecha_utc_nd.DataPropertyName = "fecha_utc"
        Me.fecha_utc_nd.HeaderText = "fecha_utc_nd"
        Me.fecha_utc_nd.Name = "fecha_utc_nd"
        Me.fecha_utc_nd.Visible = False
        '
        'frmDGTAceptados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1142, 561)
        Me.Controls.Add(Me.dtpFechaFin)
        Me.Controls.Add(Me.dtpFechaIni)
        Me.Controls.Add(Me.lblFechaFin)
        Me.Controls.Add(Me.lblFechaIni)
        Me.Controls.Add(Me.btn_buscar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtclave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtdoc)
        Me.Controls.Add(Me.tbcPendientes)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmDGTAceptados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Documentos Electrónicos Aceptados"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.tbcPendientes.ResumeLayout(False)
        Me.tbpTiquetes.ResumeLayout(False)
        CType(Me.dtgTiquetes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpFacturas.ResumeLayout(False)
        CType(Me.dgvFacturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpNotas.ResumeLayout(False)
        CType(Me.dtgNotas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpNotasDebito.ResumeLayout(False)
        CType(Me.dtgNotasDebito, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpFacturasCompra.ResumeLayout(False)
        CType(Me.dtgFacturasCompra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuCategorias As System.Windows.Forms.MenuStrip
    Friend WithEvents SalirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbcPendientes As System.Windows.Forms.TabControl
    Friend WithEvents tbpTiquetes As System.Windows.Forms.TabPage
    Friend WithEvents tbpFacturas As System.Windows.Forms.TabPage
    Friend WithEvents tbpNotas As System.Windows.Forms.TabPage
    Friend WithEvents dtgTiquetes As System.Windows.Forms.DataGridView
    Friend WithEvents dgvFacturas As System.Windows.Forms.DataGridView
    Friend WithEvents dtgNotas As System.Windows.Forms.DataGridView
    Friend WithEvents btnEnviarCorreoFactura As System.Windows.Forms.Button
    Friend WithEvents btnEnviarCorreoNC As System.Windows.Forms.Button
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFechaFin As System.Windows.Forms.Label
    Friend WithEvents lblFechaIni As System.Windows.Forms.Label
    Friend WithEvents btn_buscar As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtclave As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtdoc As System.Windows.Forms.TextBox
    Friend WithEvents brn_export_tickets As System.Windows.Forms.Button
    Friend WithEvents btn_export_fact As System.Windows.Forms.Button
    Friend WithEvents btn_exportNC As System.Windows.Forms.Button
    Friend WithEvents chkBxSelect As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents id_documentoPV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clave As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents num_consecutivo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha_envio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xml_documento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xml_respuesta_hacienda As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha_utc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkBxSelectFacturas As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents id_documentoPVFacturas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents claveFacturas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents num_consecutivoFacturas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha_envioFacturas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xml_documentoFacturas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xml_respuesta_haciendaFacturas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha_utc_facturas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkBxSelectNotas As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents id_documentoPVNotas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents claveNotas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents num_consecutivoNotas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha_envioNotas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xml_documentoNotas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xml_respuesta_haciendaNotas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha_utc_nc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tbpFacturasCompra As System.Windows.Forms.TabPage
    Friend WithEvents btn_exportFacturasCompra As System.Windows.Forms.Button
    Friend WithEvents dtgFacturasCompra As System.Windows.Forms.DataGridView
    Friend WithEvents chkBxSelectFacturasCompra As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents id_documentoPVFacturasCompra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents claveFacturasCompra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents num_consecutivoFacturasCompra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha_envioFacturasCompra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha_utc_fec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tbpNotasDebito As System.Windows.Forms.TabPage
    Friend WithEvents btnEnviarCorreoND As System.Windows.Forms.Button
    Friend WithEvents btn_exportND As System.Windows.Forms.Button
    Friend WithEvents dtgNotasDebito As System.Windows.Forms.DataGridView
    Friend WithEvents chkBxSelectNotasDebito As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents id_documentoPVNotasDebito As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents claveNotasDebito As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents num_consecutivoNotasDebito As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha_envioNotasDebito As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xml_documentoNotasDebito As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xml_respuesta_haciendaNotasDebito As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha_utc_nd As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
