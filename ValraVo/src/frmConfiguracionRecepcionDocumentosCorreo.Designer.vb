<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmConfiguracionRecepcionDocumentosCorreo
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfiguracionRecepcionDocumentosCorreo))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnProcesarConfig = New System.Windows.Forms.Button()
        Me.GbxConfigHomologaciones = New System.Windows.Forms.GroupBox()
        Me.chkRolAdminNoCreaOEditaHomologaciones = New System.Windows.Forms.CheckBox()
        Me.chkRolAdminEditaHomologaciones = New System.Windows.Forms.CheckBox()
        Me.chkRolAdminEditaHomologacionPorLocalizacion = New System.Windows.Forms.CheckBox()
        Me.chkRecepcionAutomaticaDocumentos = New System.Windows.Forms.CheckBox()
        Me.TabCorreos = New System.Windows.Forms.TabPage()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbxHost = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CBXServidoresCorreo = New System.Windows.Forms.ComboBox()
        Me.lblloagind = New System.Windows.Forms.Label()
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnConectar = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CBUbicacion = New System.Windows.Forms.ComboBox()
        Me.DGVCorreos = New System.Windows.Forms.DataGridView()
        Me.chkCompartirParaLocalizacionesActivas = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbxUsuario = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbxPassword = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbxPuerto = New System.Windows.Forms.TextBox()
        Me.TabProveedoresTemporales = New System.Windows.Forms.TabPage()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DGVProveedoresTemporales = New System.Windows.Forms.DataGridView()
        Me.TabHomologacion = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnExportarProductosHomologados = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbxNombreProdInterno = New System.Windows.Forms.TextBox()
        Me.tbxNombreProdProveedor = New System.Windows.Forms.TextBox()
        Me.btnBuscarProveedor = New System.Windows.Forms.Button()
        Me.btnLimpiarHomologacion = New System.Windows.Forms.Button()
        Me.tbxIdentificacionHomologacion = New System.Windows.Forms.TextBox()
        Me.CBTipoIdentificacionHomologacion = New System.Windows.Forms.ComboBox()
        Me.tbxProveedorHomologacion = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbxTipoIdentificacionProveedor = New System.Windows.Forms.Label()
        Me.tbxIdentificacionProveedor = New System.Windows.Forms.Label()
        Me.btnProcesarEdicionHomologacion = New System.Windows.Forms.Button()
        Me.CBUbicacionProdHomologacion = New System.Windows.Forms.ComboBox()
        Me.tbxCodProducto = New System.Windows.Forms.TextBox()
        Me.tbxCodProductoProveedor = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DGVProductosHomologados = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnExportarProductosNoHomologados = New System.Windows.Forms.Button()
        Me.lblIdProductoHomologacion = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.DGVProductosNoHomologados = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnExportarLogsRecepcion = New System.Windows.Forms.Button()
        Me.btnLimpiarBusquedaLogs = New System.Windows.Forms.Button()
        Me.btnFiltrarLogRecepcion = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tbxClaveDocumentoBuscar = New System.Windows.Forms.TextBox()
        Me.DGVLogs = New System.Windows.Forms.DataGridView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnExportarLogsRecuperacion = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DGVLogsRecuperacion = New System.Windows.Forms.DataGridView()
        Me.lblAlertas = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GbxConfigHomologaciones.SuspendLayout()
        Me.TabCorreos.SuspendLayout()
        Me.MenuCategorias.SuspendLayout()
        CType(Me.DGVCorreos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabProveedoresTemporales.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DGVProveedoresTemporales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabHomologacion.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DGVProductosHomologados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DGVProductosNoHomologados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DGVLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.DGVLogsRecuperacion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabCorreos)
        Me.TabControl1.Controls.Add(Me.TabProveedoresTemporales)
        Me.TabControl1.Controls.Add(Me.TabHomologacion)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 73)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1073, 532)
        Me.TabControl1.TabIndex = 60
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnProcesarConfig)
        Me.TabPage1.Controls.Add(Me.GbxConfigHomologaciones)
        Me.TabPage1.Controls.Add(Me.chkRecepcionAutomaticaDocumentos)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1065, 506)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Configuraciones Generales"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnProcesarConfig
        '
        Me.btnProcesarConfig.Location = New System.Drawing.Point(767, 206)
        Me.btnProcesarConfig.Name = "btnProcesarConfig"
        Me.btnProcesarConfig.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarConfig.TabIndex = 74
        Me.btnProcesarConfig.Text = "Procesar"
        Me.btnProcesarConfig.UseVisualStyleBackColor = True
        '
        'GbxConfigHomologaciones
        '
        Me.GbxConfigHomologaciones.Controls.Add(Me.chkRolAdminNoCreaOEditaHomologaciones)
        Me.GbxConfigHomologaciones.Controls.Add(Me.chkRolAdminEditaHomologaciones)
        Me.GbxConfigHomologaciones.Controls.Add(Me.chkRolAdminEditaHomologacionPorLocalizacion)
        Me.GbxConfigHomologaciones.Location = New System.Drawing.Point(16, 66)
        Me.GbxConfigHomologaciones.Name = "GbxConfigHomologaciones"
        Me.GbxConfigHomologaciones.Size = New System.Drawing.Size(913, 116)
        Me.GbxConfigHomologaciones.TabIndex = 4
        Me.GbxConfigHomologaciones.TabStop = False
        Me.GbxConfigHomologaciones.Text = "Permisos de edición y creación de homologación en el expediente del producto"
        '
        'chkRolAdminNoCreaOEditaHomologaciones
        '
        Me.chkRolAdminNoCreaOEditaHomologaciones.AutoSize = True
        Me.chkRolAdminNoCreaOEditaHomologaciones.Location = New System.Drawing.Point(6, 23)
        Me.chkRolAdminNoCreaOEditaHomologaciones.Name = "chkRolAdminNoCreaOEditaHomologaciones"
        Me.chkRolAdminNoCreaOEditaHomologaciones.Size = New System.Drawing.Size(660, 17)
        Me.chkRolAdminNoCreaOEditaHomologaciones.TabIndex = 4
        Me.chkRolAdminNoCreaOEditaHomologaciones.Text = "EL ROL ADMINISTRADOR NO PUEDE CREAR Y EDITAR HOMOLOGACIONES DE PRODUCTOS EN LA FIC" &
    "HA DEL PRODUCTO"
        Me.chkRolAdminNoCreaOEditaHomologaciones.UseVisualStyleBackColor = True
        '
        'chkRolAdminEditaHomologaciones
        '
        Me.chkRolAdminEditaHomologaciones.AutoSize = True
        Me.chkRolAdminEditaHomologaciones.Location = New System.Drawing.Point(6, 52)
        Me.chkRolAdminEditaHomologaciones.Name = "chkRolAdminEditaHomologaciones"
        Me.chkRolAdminEditaHomologaciones.Size = New System.Drawing.Size(563, 17)
        Me.chkRolAdminEditaHomologaciones.TabIndex = 2
        Me.chkRolAdminEditaHomologaciones.Text = "El ROL ADMINISTRADOR puede crear y editar las homologaciones de productos en cualq" &
    "uier localización activa" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkRolAdminEditaHomologaciones.UseVisualStyleBackColor = True
        '
        'chkRolAdminEditaHomologacionPorLocalizacion
        '
        Me.chkRolAdminEditaHomologacionPorLocalizacion.AutoSize = True
        Me.chkRolAdminEditaHomologacionPorLocalizacion.Location = New System.Drawing.Point(6, 84)
        Me.chkRolAdminEditaHomologacionPorLocalizacion.Name = "chkRolAdminEditaHomologacionPorLocalizacion"
        Me.chkRolAdminEditaHomologacionPorLocalizacion.Size = New System.Drawing.Size(545, 17)
        Me.chkRolAdminEditaHomologacionPorLocalizacion.TabIndex = 3
        Me.chkRolAdminEditaHomologacionPorLocalizacion.Text = "El ROL ADMINISTRADOR Solo puede crear y editar homologaciones de productos  de su l" &
    "ocalización actual."
        Me.chkRolAdminEditaHomologacionPorLocalizacion.UseVisualStyleBackColor = True
        '
        'chkRecepcionAutomaticaDocumentos
        '
        Me.chkRecepcionAutomaticaDocumentos.AutoSize = True
        Me.chkRecepcionAutomaticaDocumentos.Location = New System.Drawing.Point(16, 30)
        Me.chkRecepcionAutomaticaDocumentos.Name = "chkRecepcionAutomaticaDocumentos"
        Me.chkRecepcionAutomaticaDocumentos.Size = New System.Drawing.Size(459, 17)
        Me.chkRecepcionAutomaticaDocumentos.TabIndex = 0
        Me.chkRecepcionAutomaticaDocumentos.Text = "HABILITAR LA RECEPCIÓN AUTOMÁTICA DE DOCUMENTOS RECIBIDOS POR EMAIL."
        Me.chkRecepcionAutomaticaDocumentos.UseVisualStyleBackColor = True
        '
        'TabCorreos
        '
        Me.TabCorreos.Controls.Add(Me.Label13)
        Me.TabCorreos.Controls.Add(Me.Label5)
        Me.TabCorreos.Controls.Add(Me.tbxHost)
        Me.TabCorreos.Controls.Add(Me.Label11)
        Me.TabCorreos.Controls.Add(Me.CBXServidoresCorreo)
        Me.TabCorreos.Controls.Add(Me.lblloagind)
        Me.TabCorreos.Controls.Add(Me.MenuCategorias)
        Me.TabCorreos.Controls.Add(Me.btnConectar)
        Me.TabCorreos.Controls.Add(Me.Label7)
        Me.TabCorreos.Controls.Add(Me.CBUbicacion)
        Me.TabCorreos.Controls.Add(Me.DGVCorreos)
        Me.TabCorreos.Controls.Add(Me.chkCompartirParaLocalizacionesActivas)
        Me.TabCorreos.Controls.Add(Me.Label4)
        Me.TabCorreos.Controls.Add(Me.tbxUsuario)
        Me.TabCorreos.Controls.Add(Me.Label3)
        Me.TabCorreos.Controls.Add(Me.tbxPassword)
        Me.TabCorreos.Controls.Add(Me.Label2)
        Me.TabCorreos.Controls.Add(Me.tbxPuerto)
        Me.TabCorreos.Location = New System.Drawing.Point(4, 22)
        Me.TabCorreos.Name = "TabCorreos"
        Me.TabCorreos.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCorreos.Size = New System.Drawing.Size(1065, 506)
        Me.TabCorreos.TabIndex = 1
        Me.TabCorreos.Text = "Correos de recepción "
        Me.TabCorreos.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Lavender
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label13.Location = New System.Drawing.Point(6, 42)
        Me.Label13.Name = "Label13"
        Me.Label13.Padding = New System.Windows.Forms.Padding(5)
        Me.Label13.Size = New System.Drawing.Size(1050, 34)
        Me.Label13.TabIndex = 80
        Me.Label13.Text = "Fentabex Software realizará la verificación en tu correo cada 30 min para validar si t" &
    "ienes nuevos correos que te mostrará en la pestaña Logs Recepción."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(284, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 78
        Me.Label5.Text = "Host/Servidor"
        '
        'tbxHost
        '
        Me.tbxHost.Enabled = False
        Me.tbxHost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxHost.Location = New System.Drawing.Point(287, 101)
        Me.tbxHost.Name = "tbxHost"
        Me.tbxHost.Size = New System.Drawing.Size(258, 22)
        Me.tbxHost.TabIndex = 77
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 87)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 13)
        Me.Label11.TabIndex = 76
        Me.Label11.Text = "Tipo de correo"
        '
        'CBXServidoresCorreo
        '
        Me.CBXServidoresCorreo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBXServidoresCorreo.FormattingEnabled = True
        Me.CBXServidoresCorreo.Location = New System.Drawing.Point(9, 103)
        Me.CBXServidoresCorreo.Name = "CBXServidoresCorreo"
        Me.CBXServidoresCorreo.Size = New System.Drawing.Size(258, 21)
        Me.CBXServidoresCorreo.TabIndex = 75
        '
        'lblloagind
        '
        Me.lblloagind.AutoSize = True
        Me.lblloagind.BackColor = System.Drawing.Color.Cornsilk
        Me.lblloagind.ForeColor = System.Drawing.Color.Red
        Me.lblloagind.Location = New System.Drawing.Point(116, 358)
        Me.lblloagind.Name = "lblloagind"
        Me.lblloagind.Padding = New System.Windows.Forms.Padding(10)
        Me.lblloagind.Size = New System.Drawing.Size(583, 33)
        Me.lblloagind.TabIndex = 74
        Me.lblloagind.Text = "PROCESANDO SOLICITUD, ESPERE UN MOMENTO POR FAVOR, ESTO PUEDE DEMORAR UNOS MINUTO" &
    "S..."
        Me.lblloagind.Visible = False
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(3, 3)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(1059, 28)
        Me.MenuCategorias.TabIndex = 73
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ProcesarToolStripMenuItem
        '
        Me.ProcesarToolStripMenuItem.Image = CType(resources.GetObject("ProcesarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProcesarToolStripMenuItem.Name = "ProcesarToolStripMenuItem"
        Me.ProcesarToolStripMenuItem.Size = New System.Drawing.Size(84, 24)
        Me.ProcesarToolStripMenuItem.Text = "Procesar"
        '
        'btnConectar
        '
        Me.btnConectar.BackColor = System.Drawing.Color.PaleGreen
        Me.btnConectar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConectar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConectar.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnConectar.Location = New System.Drawing.Point(747, 347)
        Me.btnConectar.Name = "btnConectar"
        Me.btnConectar.Size = New System.Drawing.Size(309, 44)
        Me.btnConectar.TabIndex = 59
        Me.btnConectar.Text = "CONECTAR Y PROCESAR CORREOS MANUALMENTE"
        Me.btnConectar.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(560, 85)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 13)
        Me.Label7.TabIndex = 72
        Me.Label7.Text = "Localización"
        '
        'CBUbicacion
        '
        Me.CBUbicacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUbicacion.FormattingEnabled = True
        Me.CBUbicacion.Location = New System.Drawing.Point(563, 101)
        Me.CBUbicacion.Name = "CBUbicacion"
        Me.CBUbicacion.Size = New System.Drawing.Size(220, 21)
        Me.CBUbicacion.TabIndex = 71
        '
        'DGVCorreos
        '
        Me.DGVCorreos.AllowUserToAddRows = False
        Me.DGVCorreos.AllowUserToDeleteRows = False
        Me.DGVCorreos.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
        Me.DGVCorreos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVCorreos.DefaultCellStyle = DataGridViewCellStyle1
        Me.DGVCorreos.Location = New System.Drawing.Point(6, 175)
        Me.DGVCorreos.MultiSelect = False
        Me.DGVCorreos.Name = "DGVCorreos"
        Me.DGVCorreos.ReadOnly = True
        Me.DGVCorreos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVCorreos.ShowEditingIcon = False
        Me.DGVCorreos.Size = New System.Drawing.Size(1050, 166)
        Me.DGVCorreos.TabIndex = 61
        '
        'chkCompartirParaLocalizacionesActivas
        '
        Me.chkCompartirParaLocalizacionesActivas.AutoSize = True
        Me.chkCompartirParaLocalizacionesActivas.Location = New System.Drawing.Point(563, 147)
        Me.chkCompartirParaLocalizacionesActivas.Name = "chkCompartirParaLocalizacionesActivas"
        Me.chkCompartirParaLocalizacionesActivas.Size = New System.Drawing.Size(238, 17)
        Me.chkCompartirParaLocalizacionesActivas.TabIndex = 70
        Me.chkCompartirParaLocalizacionesActivas.Text = "Utilizar para todas las localizaciones actuales"
        Me.chkCompartirParaLocalizacionesActivas.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(493, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 69
        Me.Label4.Text = "Puerto"
        '
        'tbxUsuario
        '
        Me.tbxUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxUsuario.Location = New System.Drawing.Point(7, 147)
        Me.tbxUsuario.Name = "tbxUsuario"
        Me.tbxUsuario.Size = New System.Drawing.Size(260, 22)
        Me.tbxUsuario.TabIndex = 63
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(284, 131)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "Contraseña"
        '
        'tbxPassword
        '
        Me.tbxPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxPassword.Location = New System.Drawing.Point(287, 147)
        Me.tbxPassword.Name = "tbxPassword"
        Me.tbxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbxPassword.Size = New System.Drawing.Size(171, 22)
        Me.tbxPassword.TabIndex = 64
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = "Cuenta de correo"
        '
        'tbxPuerto
        '
        Me.tbxPuerto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxPuerto.Location = New System.Drawing.Point(496, 146)
        Me.tbxPuerto.MaxLength = 4
        Me.tbxPuerto.Name = "tbxPuerto"
        Me.tbxPuerto.Size = New System.Drawing.Size(49, 22)
        Me.tbxPuerto.TabIndex = 65
        '
        'TabProveedoresTemporales
        '
        Me.TabProveedoresTemporales.Controls.Add(Me.MenuStrip1)
        Me.TabProveedoresTemporales.Controls.Add(Me.DGVProveedoresTemporales)
        Me.TabProveedoresTemporales.Location = New System.Drawing.Point(4, 22)
        Me.TabProveedoresTemporales.Name = "TabProveedoresTemporales"
        Me.TabProveedoresTemporales.Padding = New System.Windows.Forms.Padding(3)
        Me.TabProveedoresTemporales.Size = New System.Drawing.Size(1065, 506)
        Me.TabProveedoresTemporales.TabIndex = 2
        Me.TabProveedoresTemporales.Text = "Proveedores Temporales"
        Me.TabProveedoresTemporales.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(3, 3)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1059, 28)
        Me.MenuStrip1.TabIndex = 74
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(119, 24)
        Me.ToolStripMenuItem1.Text = "Ver y confirmar"
        '
        'DGVProveedoresTemporales
        '
        Me.DGVProveedoresTemporales.AllowUserToAddRows = False
        Me.DGVProveedoresTemporales.AllowUserToDeleteRows = False
        Me.DGVProveedoresTemporales.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVProveedoresTemporales.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGVProveedoresTemporales.Location = New System.Drawing.Point(6, 45)
        Me.DGVProveedoresTemporales.MultiSelect = False
        Me.DGVProveedoresTemporales.Name = "DGVProveedoresTemporales"
        Me.DGVProveedoresTemporales.ReadOnly = True
        Me.DGVProveedoresTemporales.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVProveedoresTemporales.ShowEditingIcon = False
        Me.DGVProveedoresTemporales.Size = New System.Drawing.Size(1050, 369)
        Me.DGVProveedoresTemporales.TabIndex = 62
        '
        'TabHomologacion
        '
        Me.TabHomologacion.Controls.Add(Me.GroupBox2)
        Me.TabHomologacion.Controls.Add(Me.GroupBox1)
        Me.TabHomologacion.Location = New System.Drawing.Point(4, 22)
        Me.TabHomologacion.Name = "TabHomologacion"
        Me.TabHomologacion.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHomologacion.Size = New System.Drawing.Size(1065, 506)
        Me.TabHomologacion.TabIndex = 3
        Me.TabHomologacion.Text = "Homologación de productos"
        Me.TabHomologacion.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnExportarProductosHomologados)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.tbxNombreProdInterno)
        Me.GroupBox2.Controls.Add(Me.tbxNombreProdProveedor)
        Me.GroupBox2.Controls.Add(Me.btnBuscarProveedor)
        Me.GroupBox2.Controls.Add(Me.btnLimpiarHomologacion)
        Me.GroupBox2.Controls.Add(Me.tbxIdentificacionHomologacion)
        Me.GroupBox2.Controls.Add(Me.CBTipoIdentificacionHomologacion)
        Me.GroupBox2.Controls.Add(Me.tbxProveedorHomologacion)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.tbxTipoIdentificacionProveedor)
        Me.GroupBox2.Controls.Add(Me.tbxIdentificacionProveedor)
        Me.GroupBox2.Controls.Add(Me.btnProcesarEdicionHomologacion)
        Me.GroupBox2.Controls.Add(Me.CBUbicacionProdHomologacion)
        Me.GroupBox2.Controls.Add(Me.tbxCodProducto)
        Me.GroupBox2.Controls.Add(Me.tbxCodProductoProveedor)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.DGVProductosHomologados)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 239)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1053, 264)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "PRODUCTOS HOMOLOGADOS"
        '
        'btnExportarProductosHomologados
        '
        Me.btnExportarProductosHomologados.Location = New System.Drawing.Point(892, 13)
        Me.btnExportarProductosHomologados.Name = "btnExportarProductosHomologados"
        Me.btnExportarProductosHomologados.Size = New System.Drawing.Size(146, 23)
        Me.btnExportarProductosHomologados.TabIndex = 515
        Me.btnExportarProductosHomologados.Text = "Exportar Listado"
        Me.btnExportarProductosHomologados.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(280, 51)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(108, 13)
        Me.Label14.TabIndex = 518
        Me.Label14.Text = "Nombre Prod. Interno"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(264, 82)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(124, 13)
        Me.Label10.TabIndex = 517
        Me.Label10.Text = "Nombre Prod. Proveedor"
        '
        'tbxNombreProdInterno
        '
        Me.tbxNombreProdInterno.Enabled = False
        Me.tbxNombreProdInterno.Location = New System.Drawing.Point(392, 48)
        Me.tbxNombreProdInterno.Name = "tbxNombreProdInterno"
        Me.tbxNombreProdInterno.Size = New System.Drawing.Size(359, 20)
        Me.tbxNombreProdInterno.TabIndex = 516
        '
        'tbxNombreProdProveedor
        '
        Me.tbxNombreProdProveedor.Location = New System.Drawing.Point(394, 75)
        Me.tbxNombreProdProveedor.Name = "tbxNombreProdProveedor"
        Me.tbxNombreProdProveedor.Size = New System.Drawing.Size(357, 20)
        Me.tbxNombreProdProveedor.TabIndex = 515
        '
        'btnBuscarProveedor
        '
        Me.btnBuscarProveedor.Location = New System.Drawing.Point(392, 19)
        Me.btnBuscarProveedor.Name = "btnBuscarProveedor"
        Me.btnBuscarProveedor.Size = New System.Drawing.Size(104, 23)
        Me.btnBuscarProveedor.TabIndex = 514
        Me.btnBuscarProveedor.Text = "Buscar proveedor"
        Me.btnBuscarProveedor.UseVisualStyleBackColor = True
        '
        'btnLimpiarHomologacion
        '
        Me.btnLimpiarHomologacion.Location = New System.Drawing.Point(766, 72)
        Me.btnLimpiarHomologacion.Name = "btnLimpiarHomologacion"
        Me.btnLimpiarHomologacion.Size = New System.Drawing.Size(104, 23)
        Me.btnLimpiarHomologacion.TabIndex = 513
        Me.btnLimpiarHomologacion.Text = "Limpiar"
        Me.btnLimpiarHomologacion.UseVisualStyleBackColor = True
        '
        'tbxIdentificacionHomologacion
        '
        Me.tbxIdentificacionHomologacion.Location = New System.Drawing.Point(921, 42)
        Me.tbxIdentificacionHomologacion.Name = "tbxIdentificacionHomologacion"
        Me.tbxIdentificacionHomologacion.Size = New System.Drawing.Size(117, 20)
        Me.tbxIdentificacionHomologacion.TabIndex = 512
        Me.tbxIdentificacionHomologacion.Visible = False
        '
        'CBTipoIdentificacionHomologacion
        '
        Me.CBTipoIdentificacionHomologacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTipoIdentificacionHomologacion.FormattingEnabled = True
        Me.CBTipoIdentificacionHomologacion.Location = New System.Drawing.Point(766, 43)
        Me.CBTipoIdentificacionHomologacion.Name = "CBTipoIdentificacionHomologacion"
        Me.CBTipoIdentificacionHomologacion.Size = New System.Drawing.Size(142, 21)
        Me.CBTipoIdentificacionHomologacion.TabIndex = 509
        Me.CBTipoIdentificacionHomologacion.Visible = False
        '
        'tbxProveedorHomologacion
        '
        Me.tbxProveedorHomologacion.Enabled = False
        Me.tbxProveedorHomologacion.Location = New System.Drawing.Point(71, 21)
        Me.tbxProveedorHomologacion.Name = "tbxProveedorHomologacion"
        Me.tbxProveedorHomologacion.Size = New System.Drawing.Size(315, 20)
        Me.tbxProveedorHomologacion.TabIndex = 77
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 13)
        Me.Label9.TabIndex = 76
        Me.Label9.Text = "Proveedor"
        '
        'tbxTipoIdentificacionProveedor
        '
        Me.tbxTipoIdentificacionProveedor.AutoSize = True
        Me.tbxTipoIdentificacionProveedor.Location = New System.Drawing.Point(512, 10)
        Me.tbxTipoIdentificacionProveedor.Name = "tbxTipoIdentificacionProveedor"
        Me.tbxTipoIdentificacionProveedor.Size = New System.Drawing.Size(0, 13)
        Me.tbxTipoIdentificacionProveedor.TabIndex = 75
        '
        'tbxIdentificacionProveedor
        '
        Me.tbxIdentificacionProveedor.AutoSize = True
        Me.tbxIdentificacionProveedor.Location = New System.Drawing.Point(9, 40)
        Me.tbxIdentificacionProveedor.Name = "tbxIdentificacionProveedor"
        Me.tbxIdentificacionProveedor.Size = New System.Drawing.Size(0, 13)
        Me.tbxIdentificacionProveedor.TabIndex = 74
        '
        'btnProcesarEdicionHomologacion
        '
        Me.btnProcesarEdicionHomologacion.Location = New System.Drawing.Point(889, 72)
        Me.btnProcesarEdicionHomologacion.Name = "btnProcesarEdicionHomologacion"
        Me.btnProcesarEdicionHomologacion.Size = New System.Drawing.Size(96, 23)
        Me.btnProcesarEdicionHomologacion.TabIndex = 73
        Me.btnProcesarEdicionHomologacion.Text = "Procesar"
        Me.btnProcesarEdicionHomologacion.UseVisualStyleBackColor = True
        '
        'CBUbicacionProdHomologacion
        '
        Me.CBUbicacionProdHomologacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUbicacionProdHomologacion.FormattingEnabled = True
        Me.CBUbicacionProdHomologacion.Location = New System.Drawing.Point(572, 20)
        Me.CBUbicacionProdHomologacion.Name = "CBUbicacionProdHomologacion"
        Me.CBUbicacionProdHomologacion.Size = New System.Drawing.Size(179, 21)
        Me.CBUbicacionProdHomologacion.TabIndex = 72
        '
        'tbxCodProducto
        '
        Me.tbxCodProducto.Location = New System.Drawing.Point(95, 48)
        Me.tbxCodProducto.Name = "tbxCodProducto"
        Me.tbxCodProducto.Size = New System.Drawing.Size(141, 20)
        Me.tbxCodProducto.TabIndex = 70
        '
        'tbxCodProductoProveedor
        '
        Me.tbxCodProductoProveedor.Location = New System.Drawing.Point(135, 75)
        Me.tbxCodProductoProveedor.Name = "tbxCodProductoProveedor"
        Me.tbxCodProductoProveedor.Size = New System.Drawing.Size(101, 20)
        Me.tbxCodProductoProveedor.TabIndex = 69
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(517, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 68
        Me.Label8.Text = "Ubicación"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 13)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "Código Producto"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 13)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "Código Prod. Proveedor"
        '
        'DGVProductosHomologados
        '
        Me.DGVProductosHomologados.AllowUserToAddRows = False
        Me.DGVProductosHomologados.AllowUserToDeleteRows = False
        Me.DGVProductosHomologados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVProductosHomologados.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGVProductosHomologados.Location = New System.Drawing.Point(6, 103)
        Me.DGVProductosHomologados.MultiSelect = False
        Me.DGVProductosHomologados.Name = "DGVProductosHomologados"
        Me.DGVProductosHomologados.ReadOnly = True
        Me.DGVProductosHomologados.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVProductosHomologados.ShowEditingIcon = False
        Me.DGVProductosHomologados.Size = New System.Drawing.Size(1038, 146)
        Me.DGVProductosHomologados.TabIndex = 65
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnExportarProductosNoHomologados)
        Me.GroupBox1.Controls.Add(Me.lblIdProductoHomologacion)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.DGVProductosNoHomologados)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1050, 221)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PRODUCTOS NO HOMOLOGADOS"
        '
        'btnExportarProductosNoHomologados
        '
        Me.btnExportarProductosNoHomologados.Location = New System.Drawing.Point(898, 38)
        Me.btnExportarProductosNoHomologados.Name = "btnExportarProductosNoHomologados"
        Me.btnExportarProductosNoHomologados.Size = New System.Drawing.Size(146, 23)
        Me.btnExportarProductosNoHomologados.TabIndex = 514
        Me.btnExportarProductosNoHomologados.Text = "Exportar Listado"
        Me.btnExportarProductosNoHomologados.UseVisualStyleBackColor = True
        '
        'lblIdProductoHomologacion
        '
        Me.lblIdProductoHomologacion.AutoSize = True
        Me.lblIdProductoHomologacion.Location = New System.Drawing.Point(797, 16)
        Me.lblIdProductoHomologacion.Name = "lblIdProductoHomologacion"
        Me.lblIdProductoHomologacion.Size = New System.Drawing.Size(13, 13)
        Me.lblIdProductoHomologacion.TabIndex = 513
        Me.lblIdProductoHomologacion.Text = "0"
        Me.lblIdProductoHomologacion.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Lavender
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label23.Location = New System.Drawing.Point(6, 25)
        Me.Label23.Name = "Label23"
        Me.Label23.Padding = New System.Windows.Forms.Padding(10)
        Me.Label23.Size = New System.Drawing.Size(702, 36)
        Me.Label23.TabIndex = 64
        Me.Label23.Text = "Haga doble click sobre la fila que desea homologar y luego busque el producto que" &
    " corresponda"
        '
        'DGVProductosNoHomologados
        '
        Me.DGVProductosNoHomologados.AllowUserToAddRows = False
        Me.DGVProductosNoHomologados.AllowUserToDeleteRows = False
        Me.DGVProductosNoHomologados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVProductosNoHomologados.DefaultCellStyle = DataGridViewCellStyle4
        Me.DGVProductosNoHomologados.Location = New System.Drawing.Point(3, 70)
        Me.DGVProductosNoHomologados.MultiSelect = False
        Me.DGVProductosNoHomologados.Name = "DGVProductosNoHomologados"
        Me.DGVProductosNoHomologados.ReadOnly = True
        Me.DGVProductosNoHomologados.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVProductosNoHomologados.ShowEditingIcon = False
        Me.DGVProductosNoHomologados.Size = New System.Drawing.Size(1041, 145)
        Me.DGVProductosNoHomologados.TabIndex = 63
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnExportarLogsRecepcion)
        Me.TabPage2.Controls.Add(Me.btnLimpiarBusquedaLogs)
        Me.TabPage2.Controls.Add(Me.btnFiltrarLogRecepcion)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.tbxClaveDocumentoBuscar)
        Me.TabPage2.Controls.Add(Me.DGVLogs)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1065, 506)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "Logs Recepción"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnExportarLogsRecepcion
        '
        Me.btnExportarLogsRecepcion.Location = New System.Drawing.Point(910, 24)
        Me.btnExportarLogsRecepcion.Name = "btnExportarLogsRecepcion"
        Me.btnExportarLogsRecepcion.Size = New System.Drawing.Size(146, 23)
        Me.btnExportarLogsRecepcion.TabIndex = 83
        Me.btnExportarLogsRecepcion.Text = "Exportar Listado"
        Me.btnExportarLogsRecepcion.UseVisualStyleBackColor = True
        '
        'btnLimpiarBusquedaLogs
        '
        Me.btnLimpiarBusquedaLogs.Location = New System.Drawing.Point(459, 25)
        Me.btnLimpiarBusquedaLogs.Name = "btnLimpiarBusquedaLogs"
        Me.btnLimpiarBusquedaLogs.Size = New System.Drawing.Size(75, 23)
        Me.btnLimpiarBusquedaLogs.TabIndex = 82
        Me.btnLimpiarBusquedaLogs.Text = "Limpiar"
        Me.btnLimpiarBusquedaLogs.UseVisualStyleBackColor = True
        '
        'btnFiltrarLogRecepcion
        '
        Me.btnFiltrarLogRecepcion.Location = New System.Drawing.Point(362, 25)
        Me.btnFiltrarLogRecepcion.Name = "btnFiltrarLogRecepcion"
        Me.btnFiltrarLogRecepcion.Size = New System.Drawing.Size(75, 23)
        Me.btnFiltrarLogRecepcion.TabIndex = 81
        Me.btnFiltrarLogRecepcion.Text = "Filtrar"
        Me.btnFiltrarLogRecepcion.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(241, 13)
        Me.Label15.TabIndex = 80
        Me.Label15.Text = "Buscar por clave, localizacion o cuenta de correo"
        '
        'tbxClaveDocumentoBuscar
        '
        Me.tbxClaveDocumentoBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxClaveDocumentoBuscar.Location = New System.Drawing.Point(8, 25)
        Me.tbxClaveDocumentoBuscar.Name = "tbxClaveDocumentoBuscar"
        Me.tbxClaveDocumentoBuscar.Size = New System.Drawing.Size(348, 22)
        Me.tbxClaveDocumentoBuscar.TabIndex = 79
        '
        'DGVLogs
        '
        Me.DGVLogs.AllowUserToAddRows = False
        Me.DGVLogs.AllowUserToDeleteRows = False
        Me.DGVLogs.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCellsExceptHeader
        Me.DGVLogs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVLogs.DefaultCellStyle = DataGridViewCellStyle6
        Me.DGVLogs.Location = New System.Drawing.Point(6, 53)
        Me.DGVLogs.Name = "DGVLogs"
        Me.DGVLogs.ReadOnly = True
        Me.DGVLogs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVLogs.ShowEditingIcon = False
        Me.DGVLogs.Size = New System.Drawing.Size(1050, 417)
        Me.DGVLogs.TabIndex = 64
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnExportarLogsRecuperacion)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.DGVLogsRecuperacion)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1065, 506)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Text = "Logs Recuperación Correos"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnExportarLogsRecuperacion
        '
        Me.btnExportarLogsRecuperacion.Location = New System.Drawing.Point(913, 16)
        Me.btnExportarLogsRecuperacion.Name = "btnExportarLogsRecuperacion"
        Me.btnExportarLogsRecuperacion.Size = New System.Drawing.Size(146, 23)
        Me.btnExportarLogsRecuperacion.TabIndex = 84
        Me.btnExportarLogsRecuperacion.Text = "Exportar Listado"
        Me.btnExportarLogsRecuperacion.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Lavender
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label12.Location = New System.Drawing.Point(6, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Padding = New System.Windows.Forms.Padding(5)
        Me.Label12.Size = New System.Drawing.Size(465, 34)
        Me.Label12.TabIndex = 81
        Me.Label12.Text = "Haga doble click sobre una fila para ver más detalles"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGVLogsRecuperacion
        '
        Me.DGVLogsRecuperacion.AllowUserToAddRows = False
        Me.DGVLogsRecuperacion.AllowUserToDeleteRows = False
        Me.DGVLogsRecuperacion.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCellsExceptHeader
        Me.DGVLogsRecuperacion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVLogsRecuperacion.DefaultCellStyle = DataGridViewCellStyle5
        Me.DGVLogsRecuperacion.Location = New System.Drawing.Point(6, 45)
        Me.DGVLogsRecuperacion.Name = "DGVLogsRecuperacion"
        Me.DGVLogsRecuperacion.ReadOnly = True
        Me.DGVLogsRecuperacion.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVLogsRecuperacion.ShowEditingIcon = False
        Me.DGVLogsRecuperacion.Size = New System.Drawing.Size(1050, 378)
        Me.DGVLogsRecuperacion.TabIndex = 65
        '
        'lblAlertas
        '
        Me.lblAlertas.AutoSize = True
        Me.lblAlertas.BackColor = System.Drawing.Color.Beige
        Me.lblAlertas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlertas.ForeColor = System.Drawing.Color.Goldenrod
        Me.lblAlertas.Location = New System.Drawing.Point(15, 15)
        Me.lblAlertas.Name = "lblAlertas"
        Me.lblAlertas.Padding = New System.Windows.Forms.Padding(10)
        Me.lblAlertas.Size = New System.Drawing.Size(20, 36)
        Me.lblAlertas.TabIndex = 65
        '
        'frmConfiguracionRecepcionDocumentosCorreo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 606)
        Me.Controls.Add(Me.lblAlertas)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfiguracionRecepcionDocumentosCorreo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuraciones recepción documentos por correo"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GbxConfigHomologaciones.ResumeLayout(False)
        Me.GbxConfigHomologaciones.PerformLayout()
        Me.TabCorreos.ResumeLayout(False)
        Me.TabCorreos.PerformLayout()
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        CType(Me.DGVCorreos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabProveedoresTemporales.ResumeLayout(False)
        Me.TabProveedoresTemporales.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DGVProveedoresTemporales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabHomologacion.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DGVProductosHomologados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DGVProductosNoHomologados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.DGVLogs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DGVLogsRecuperacion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents chkRecepcionAutomaticaDocumentos As CheckBox
    Friend WithEvents TabCorreos As TabPage
    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnConectar As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents CBUbicacion As ComboBox
    Friend WithEvents DGVCorreos As DataGridView
    Friend WithEvents chkCompartirParaLocalizacionesActivas As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents tbxUsuario As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents tbxPassword As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents tbxPuerto As TextBox
    Friend WithEvents TabProveedoresTemporales As TabPage
    Friend WithEvents TabHomologacion As TabPage
    Friend WithEvents DGVProveedoresTemporales As DataGridView
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DGVProductosNoHomologados As DataGridView
    Friend WithEvents Label23 As Label
    Friend WithEvents lblAlertas As Label
    Friend WithEvents DGVProductosHomologados As DataGridView
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents tbxCodProducto As TextBox
    Friend WithEvents tbxCodProductoProveedor As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents CBUbicacionProdHomologacion As ComboBox
    Friend WithEvents tbxTipoIdentificacionProveedor As Label
    Friend WithEvents tbxIdentificacionProveedor As Label
    Friend WithEvents tbxProveedorHomologacion As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents CBTipoIdentificacionHomologacion As ComboBox
    Friend WithEvents tbxIdentificacionHomologacion As TextBox
    Friend WithEvents btnProcesarEdicionHomologacion As Button
    Friend WithEvents lblIdProductoHomologacion As Label
    Friend WithEvents GbxConfigHomologaciones As GroupBox
    Friend WithEvents chkRolAdminEditaHomologaciones As CheckBox
    Friend WithEvents chkRolAdminEditaHomologacionPorLocalizacion As CheckBox
    Friend WithEvents btnProcesarConfig As Button
    Friend WithEvents lblloagind As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents tbxHost As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents CBXServidoresCorreo As ComboBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents DGVLogs As DataGridView
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents DGVLogsRecuperacion As DataGridView
    Friend WithEvents Label13 As Label
    Friend WithEvents btnLimpiarHomologacion As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents btnBuscarProveedor As Button
    Friend WithEvents tbxNombreProdProveedor As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents tbxNombreProdInterno As TextBox
    Friend WithEvents btnFiltrarLogRecepcion As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents tbxClaveDocumentoBuscar As TextBox
    Friend WithEvents btnLimpiarBusquedaLogs As Button
    Friend WithEvents btnExportarLogsRecepcion As Button
    Friend WithEvents btnExportarLogsRecuperacion As Button
    Friend WithEvents btnExportarProductosNoHomologados As Button
    Friend WithEvents btnExportarProductosHomologados As Button
    Friend WithEvents chkRolAdminNoCreaOEditaHomologaciones As CheckBox
    Friend WithEvents ToolTip1 As ToolTip
End Class
