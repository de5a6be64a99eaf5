<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsuariosES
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsuariosES))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn_registro = New System.Windows.Forms.Button()
        Me.GENERAL = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cboPapel = New System.Windows.Forms.ComboBox()
        Me.chbCortarPapel = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblNombre = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNombreImpresora = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.BTN_RESET_LOCAL = New System.Windows.Forms.Button()
        Me.lblModoMensaje = New System.Windows.Forms.Label()
        Me.cmbModoConexion = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtsucursal = New System.Windows.Forms.ComboBox()
        Me.CBUbicacLocaliza = New System.Windows.Forms.ComboBox()
        Me.CBIndActivo = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtterminal = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtconfirmarContraseña = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtcontraseña = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtemail = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTel1 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CBRolsistema = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtAPELLIDO = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNomProve = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtcedula = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cbl_StopBit = New System.Windows.Forms.ComboBox()
        Me.cbl_Parity = New System.Windows.Forms.ComboBox()
        Me.cbl_baudrate = New System.Windows.Forms.ComboBox()
        Me.cbl_COMPortName = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cbl_Protocolosbalanza = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuCategorias.SuspendLayout()
        Me.GENERAL.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.Color.Transparent
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(1009, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ProcesarToolStripMenuItem
        '
        Me.ProcesarToolStripMenuItem.Image = CType(resources.GetObject("ProcesarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProcesarToolStripMenuItem.Name = "ProcesarToolStripMenuItem"
        Me.ProcesarToolStripMenuItem.Size = New System.Drawing.Size(84, 24)
        Me.ProcesarToolStripMenuItem.Text = "Procesar"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'btn_registro
        '
        Me.btn_registro.Location = New System.Drawing.Point(252, 426)
        Me.btn_registro.Name = "btn_registro"
        Me.btn_registro.Size = New System.Drawing.Size(515, 23)
        Me.btn_registro.TabIndex = 16
        Me.btn_registro.Text = "PROCESAR"
        Me.btn_registro.UseVisualStyleBackColor = True
        '
        'GENERAL
        '
        Me.GENERAL.Controls.Add(Me.TabPage1)
        Me.GENERAL.Controls.Add(Me.TabPage2)
        Me.GENERAL.Location = New System.Drawing.Point(12, 28)
        Me.GENERAL.Name = "GENERAL"
        Me.GENERAL.SelectedIndex = 0
        Me.GENERAL.Size = New System.Drawing.Size(994, 392)
        Me.GENERAL.TabIndex = 40
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(986, 366)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Generales "
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.cboPapel)
        Me.GroupBox5.Controls.Add(Me.chbCortarPapel)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.lblNombre)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.txtNombreImpresora)
        Me.GroupBox5.Location = New System.Drawing.Point(465, 170)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(453, 98)
        Me.GroupBox5.TabIndex = 44
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Información de Impresión"
        '
        'cboPapel
        '
        Me.cboPapel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPapel.FormattingEnabled = True
        Me.cboPapel.Location = New System.Drawing.Point(245, 46)
        Me.cboPapel.Name = "cboPapel"
        Me.cboPapel.Size = New System.Drawing.Size(97, 21)
        Me.cboPapel.TabIndex = 14
        '
        'chbCortarPapel
        '
        Me.chbCortarPapel.AutoSize = True
        Me.chbCortarPapel.Checked = True
        Me.chbCortarPapel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCortarPapel.Location = New System.Drawing.Point(354, 46)
        Me.chbCortarPapel.Name = "chbCortarPapel"
        Me.chbCortarPapel.Size = New System.Drawing.Size(84, 17)
        Me.chbCortarPapel.TabIndex = 15
        Me.chbCortarPapel.Text = "Cortar Papel"
        Me.chbCortarPapel.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(246, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Tamaño del Papel:"
        '
        'lblNombre
        '
        Me.lblNombre.AutoSize = True
        Me.lblNombre.BackColor = System.Drawing.Color.Transparent
        Me.lblNombre.ForeColor = System.Drawing.Color.Red
        Me.lblNombre.Location = New System.Drawing.Point(30, 68)
        Me.lblNombre.Name = "lblNombre"
        Me.lblNombre.Size = New System.Drawing.Size(44, 13)
        Me.lblNombre.TabIndex = 23
        Me.lblNombre.Text = "Nombre"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(30, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(108, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Nombre de Impresora"
        '
        'txtNombreImpresora
        '
        Me.txtNombreImpresora.Location = New System.Drawing.Point(33, 44)
        Me.txtNombreImpresora.MaxLength = 250
        Me.txtNombreImpresora.Name = "txtNombreImpresora"
        Me.txtNombreImpresora.Size = New System.Drawing.Size(184, 20)
        Me.txtNombreImpresora.TabIndex = 13
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.BTN_RESET_LOCAL)
        Me.GroupBox4.Controls.Add(Me.lblModoMensaje)
        Me.GroupBox4.Controls.Add(Me.cmbModoConexion)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.txtsucursal)
        Me.GroupBox4.Controls.Add(Me.CBUbicacLocaliza)
        Me.GroupBox4.Controls.Add(Me.CBIndActivo)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtterminal)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 148)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(453, 212)
        Me.GroupBox4.TabIndex = 43
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Información Usuario"
        '
        'BTN_RESET_LOCAL
        '
        Me.BTN_RESET_LOCAL.Location = New System.Drawing.Point(237, 122)
        Me.BTN_RESET_LOCAL.Name = "BTN_RESET_LOCAL"
        Me.BTN_RESET_LOCAL.Size = New System.Drawing.Size(193, 23)
        Me.BTN_RESET_LOCAL.TabIndex = 109
        Me.BTN_RESET_LOCAL.Text = "LIMPIAR BASE DATOS LOCAL"
        Me.BTN_RESET_LOCAL.UseVisualStyleBackColor = True
        '
        'lblModoMensaje
        '
        Me.lblModoMensaje.AutoSize = True
        Me.lblModoMensaje.BackColor = System.Drawing.Color.Khaki
        Me.lblModoMensaje.ForeColor = System.Drawing.Color.Red
        Me.lblModoMensaje.Location = New System.Drawing.Point(30, 146)
        Me.lblModoMensaje.Name = "lblModoMensaje"
        Me.lblModoMensaje.Size = New System.Drawing.Size(123, 13)
        Me.lblModoMensaje.TabIndex = 108
        Me.lblModoMensaje.Text = "Modo Conexión mensaje"
        Me.lblModoMensaje.Visible = False
        '
        'cmbModoConexion
        '
        Me.cmbModoConexion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModoConexion.FormattingEnabled = True
        Me.cmbModoConexion.Location = New System.Drawing.Point(31, 122)
        Me.cmbModoConexion.Name = "cmbModoConexion"
        Me.cmbModoConexion.Size = New System.Drawing.Size(185, 21)
        Me.cmbModoConexion.TabIndex = 106
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(29, 107)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(81, 13)
        Me.Label20.TabIndex = 107
        Me.Label20.Text = "Modo Conexión"
        '
        'txtsucursal
        '
        Me.txtsucursal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtsucursal.FormattingEnabled = True
        Me.txtsucursal.Location = New System.Drawing.Point(33, 37)
        Me.txtsucursal.Name = "txtsucursal"
        Me.txtsucursal.Size = New System.Drawing.Size(184, 21)
        Me.txtsucursal.TabIndex = 105
        '
        'CBUbicacLocaliza
        '
        Me.CBUbicacLocaliza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUbicacLocaliza.FormattingEnabled = True
        Me.CBUbicacLocaliza.Location = New System.Drawing.Point(31, 77)
        Me.CBUbicacLocaliza.Name = "CBUbicacLocaliza"
        Me.CBUbicacLocaliza.Size = New System.Drawing.Size(185, 21)
        Me.CBUbicacLocaliza.TabIndex = 7
        '
        'CBIndActivo
        '
        Me.CBIndActivo.AutoSize = True
        Me.CBIndActivo.Location = New System.Drawing.Point(245, 72)
        Me.CBIndActivo.Name = "CBIndActivo"
        Me.CBIndActivo.Size = New System.Drawing.Size(103, 17)
        Me.CBIndActivo.TabIndex = 8
        Me.CBIndActivo.Text = "Indicador Activo"
        Me.CBIndActivo.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(246, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "N terminal:"
        '
        'txtterminal
        '
        Me.txtterminal.Enabled = False
        Me.txtterminal.Location = New System.Drawing.Point(245, 37)
        Me.txtterminal.MaxLength = 5
        Me.txtterminal.Name = "txtterminal"
        Me.txtterminal.Size = New System.Drawing.Size(185, 20)
        Me.txtterminal.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(29, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 13)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Ubicación / Localización:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(30, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Sucursal"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtconfirmarContraseña)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtcontraseña)
        Me.GroupBox3.Location = New System.Drawing.Point(465, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(453, 72)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Crear Contraseña"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(251, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(111, 13)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Confirmar Contraseña:"
        '
        'txtconfirmarContraseña
        '
        Me.txtconfirmarContraseña.Location = New System.Drawing.Point(254, 40)
        Me.txtconfirmarContraseña.MaxLength = 8
        Me.txtconfirmarContraseña.Name = "txtconfirmarContraseña"
        Me.txtconfirmarContraseña.Size = New System.Drawing.Size(185, 20)
        Me.txtconfirmarContraseña.TabIndex = 10
        Me.txtconfirmarContraseña.UseSystemPasswordChar = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(32, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Contraseña :"
        '
        'txtcontraseña
        '
        Me.txtcontraseña.Location = New System.Drawing.Point(35, 40)
        Me.txtcontraseña.MaxLength = 8
        Me.txtcontraseña.Name = "txtcontraseña"
        Me.txtcontraseña.Size = New System.Drawing.Size(185, 20)
        Me.txtcontraseña.TabIndex = 9
        Me.txtcontraseña.UseSystemPasswordChar = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtemail)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtTel1)
        Me.GroupBox2.Location = New System.Drawing.Point(465, 84)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(453, 79)
        Me.GroupBox2.TabIndex = 41
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Información Contacto"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(249, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(131, 13)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "Correo Electronico (Email):"
        '
        'txtemail
        '
        Me.txtemail.Location = New System.Drawing.Point(252, 40)
        Me.txtemail.MaxLength = 100
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(185, 20)
        Me.txtemail.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(32, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Telefono:"
        '
        'txtTel1
        '
        Me.txtTel1.Location = New System.Drawing.Point(35, 38)
        Me.txtTel1.MaxLength = 8
        Me.txtTel1.Name = "txtTel1"
        Me.txtTel1.Size = New System.Drawing.Size(185, 20)
        Me.txtTel1.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.CBRolsistema)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtAPELLIDO)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNomProve)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtcedula)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(453, 136)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Información Personal"
        '
        'CBRolsistema
        '
        Me.CBRolsistema.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBRolsistema.FormattingEnabled = True
        Me.CBRolsistema.Location = New System.Drawing.Point(245, 45)
        Me.CBRolsistema.Name = "CBRolsistema"
        Me.CBRolsistema.Size = New System.Drawing.Size(185, 21)
        Me.CBRolsistema.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(246, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Rol Sistema:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(242, 78)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Apellido:"
        '
        'txtAPELLIDO
        '
        Me.txtAPELLIDO.Location = New System.Drawing.Point(245, 94)
        Me.txtAPELLIDO.MaxLength = 250
        Me.txtAPELLIDO.Name = "txtAPELLIDO"
        Me.txtAPELLIDO.Size = New System.Drawing.Size(185, 20)
        Me.txtAPELLIDO.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(29, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Nombre:"
        '
        'txtNomProve
        '
        Me.txtNomProve.Location = New System.Drawing.Point(32, 94)
        Me.txtNomProve.MaxLength = 250
        Me.txtNomProve.Name = "txtNomProve"
        Me.txtNomProve.Size = New System.Drawing.Size(185, 20)
        Me.txtNomProve.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(30, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 13)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "Cedula / Usuario:"
        '
        'txtcedula
        '
        Me.txtcedula.Location = New System.Drawing.Point(33, 44)
        Me.txtcedula.MaxLength = 25
        Me.txtcedula.Name = "txtcedula"
        Me.txtcedula.Size = New System.Drawing.Size(184, 20)
        Me.txtcedula.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(986, 366)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dispositivos Especiales"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 292)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(766, 17)
        Me.Label19.TabIndex = 42
        Me.Label19.Text = "Configuración de balanza o bascula COM, para tomar el peso en las facturas con el" &
    " boton ""P"" y colocar la cantidad en el espacio asigando para este fin."
        Me.Label19.UseCompatibleTextRendering = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.cbl_StopBit)
        Me.GroupBox6.Controls.Add(Me.cbl_Parity)
        Me.GroupBox6.Controls.Add(Me.cbl_baudrate)
        Me.GroupBox6.Controls.Add(Me.cbl_COMPortName)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.cbl_Protocolosbalanza)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Location = New System.Drawing.Point(26, 17)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(230, 258)
        Me.GroupBox6.TabIndex = 41
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Información Balanza (COM)"
        '
        'cbl_StopBit
        '
        Me.cbl_StopBit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbl_StopBit.FormattingEnabled = True
        Me.cbl_StopBit.Location = New System.Drawing.Point(21, 217)
        Me.cbl_StopBit.Name = "cbl_StopBit"
        Me.cbl_StopBit.Size = New System.Drawing.Size(185, 21)
        Me.cbl_StopBit.TabIndex = 41
        '
        'cbl_Parity
        '
        Me.cbl_Parity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbl_Parity.FormattingEnabled = True
        Me.cbl_Parity.Location = New System.Drawing.Point(22, 175)
        Me.cbl_Parity.Name = "cbl_Parity"
        Me.cbl_Parity.Size = New System.Drawing.Size(185, 21)
        Me.cbl_Parity.TabIndex = 40
        '
        'cbl_baudrate
        '
        Me.cbl_baudrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbl_baudrate.FormattingEnabled = True
        Me.cbl_baudrate.Location = New System.Drawing.Point(22, 132)
        Me.cbl_baudrate.Name = "cbl_baudrate"
        Me.cbl_baudrate.Size = New System.Drawing.Size(185, 21)
        Me.cbl_baudrate.TabIndex = 39
        '
        'cbl_COMPortName
        '
        Me.cbl_COMPortName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbl_COMPortName.FormattingEnabled = True
        Me.cbl_COMPortName.Items.AddRange(New Object() {"1,1", "1,jjjj"})
        Me.cbl_COMPortName.Location = New System.Drawing.Point(22, 85)
        Me.cbl_COMPortName.Name = "cbl_COMPortName"
        Me.cbl_COMPortName.Size = New System.Drawing.Size(185, 21)
        Me.cbl_COMPortName.TabIndex = 37
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(25, 68)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(84, 13)
        Me.Label18.TabIndex = 38
        Me.Label18.Text = "COM PortName:"
        '
        'cbl_Protocolosbalanza
        '
        Me.cbl_Protocolosbalanza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbl_Protocolosbalanza.FormattingEnabled = True
        Me.cbl_Protocolosbalanza.Location = New System.Drawing.Point(21, 44)
        Me.cbl_Protocolosbalanza.Name = "cbl_Protocolosbalanza"
        Me.cbl_Protocolosbalanza.Size = New System.Drawing.Size(185, 21)
        Me.cbl_Protocolosbalanza.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(24, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 13)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Protocolo:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(24, 160)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "Parity:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(25, 114)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(142, 13)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "BaudRate / Bits per segund:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(23, 201)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 13)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "StopBits:"
        '
        'frmUsuariosES
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1009, 452)
        Me.Controls.Add(Me.btn_registro)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Controls.Add(Me.GENERAL)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmUsuariosES"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mantenimiento de Usuarios"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.GENERAL.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btn_registro As Button
    Friend WithEvents GENERAL As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents cboPapel As ComboBox
    Friend WithEvents chbCortarPapel As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lblNombre As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtNombreImpresora As TextBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents txtsucursal As ComboBox
    Friend WithEvents CBUbicacLocaliza As ComboBox
    Friend WithEvents CBIndActivo As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtterminal As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtconfirmarContraseña As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtcontraseña As TextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtemail As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtTel1 As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents CBRolsistema As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txtAPELLIDO As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtNomProve As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtcedula As TextBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents cbl_Protocolosbalanza As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents cbl_COMPortName As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents cbl_StopBit As ComboBox
    Friend WithEvents cbl_Parity As ComboBox
    Friend WithEvents cbl_baudrate As ComboBox
    Friend WithEvents cmbModoConexion As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lblModoMensaje As Label
    Friend WithEvents BTN_RESET_LOCAL As Button
End Class
