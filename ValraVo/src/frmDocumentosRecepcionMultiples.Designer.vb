Partial Class frmDocumentosRecepcionMultiples
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocumentosRecepcionMultiples))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtArchivo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDetalleMensaje = New System.Windows.Forms.TextBox()
        Me.cmbTipoMensaje = New System.Windows.Forms.ComboBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btnSeleccionarArchivo = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmbTipoMensaje2 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje2 = New System.Windows.Forms.TextBox()
        Me.txtArchivo2 = New System.Windows.Forms.TextBox()
        Me.cmbTipoMensaje3 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje3 = New System.Windows.Forms.TextBox()
        Me.txtArchivo3 = New System.Windows.Forms.TextBox()
        Me.lblRespuesta = New System.Windows.Forms.Label()
        Me.lblRespuesta2 = New System.Windows.Forms.Label()
        Me.lblRespuesta3 = New System.Windows.Forms.Label()
        Me.lblRespuesta6 = New System.Windows.Forms.Label()
        Me.lblRespuesta5 = New System.Windows.Forms.Label()
        Me.lblRespuesta4 = New System.Windows.Forms.Label()
        Me.cmbTipoMensaje6 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje6 = New System.Windows.Forms.TextBox()
        Me.txtArchivo6 = New System.Windows.Forms.TextBox()
        Me.cmbTipoMensaje5 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje5 = New System.Windows.Forms.TextBox()
        Me.txtArchivo5 = New System.Windows.Forms.TextBox()
        Me.cmbTipoMensaje4 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje4 = New System.Windows.Forms.TextBox()
        Me.txtArchivo4 = New System.Windows.Forms.TextBox()
        Me.lblRespuesta9 = New System.Windows.Forms.Label()
        Me.lblRespuesta8 = New System.Windows.Forms.Label()
        Me.lblRespuesta7 = New System.Windows.Forms.Label()
        Me.cmbTipoMensaje9 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje9 = New System.Windows.Forms.TextBox()
        Me.txtArchivo9 = New System.Windows.Forms.TextBox()
        Me.cmbTipoMensaje8 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje8 = New System.Windows.Forms.TextBox()
        Me.txtArchivo8 = New System.Windows.Forms.TextBox()
        Me.cmbTipoMensaje7 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje7 = New System.Windows.Forms.TextBox()
        Me.txtArchivo7 = New System.Windows.Forms.TextBox()
        Me.lblRespuesta12 = New System.Windows.Forms.Label()
        Me.lblRespuesta11 = New System.Windows.Forms.Label()
        Me.lblRespuesta10 = New System.Windows.Forms.Label()
        Me.cmbTipoMensaje12 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje12 = New System.Windows.Forms.TextBox()
        Me.txtArchivo12 = New System.Windows.Forms.TextBox()
        Me.cmbTipoMensaje11 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje11 = New System.Windows.Forms.TextBox()
        Me.txtArchivo11 = New System.Windows.Forms.TextBox()
        Me.cmbTipoMensaje10 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje10 = New System.Windows.Forms.TextBox()
        Me.txtArchivo10 = New System.Windows.Forms.TextBox()
        Me.lblRespuesta15 = New System.Windows.Forms.Label()
        Me.lblRespuesta14 = New System.Windows.Forms.Label()
        Me.lblRespuesta13 = New System.Windows.Forms.Label()
        Me.cmbTipoMensaje15 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje15 = New System.Windows.Forms.TextBox()
        Me.txtArchivo15 = New System.Windows.Forms.TextBox()
        Me.cmbTipoMensaje14 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje14 = New System.Windows.Forms.TextBox()
        Me.txtArchivo14 = New System.Windows.Forms.TextBox()
        Me.cmbTipoMensaje13 = New System.Windows.Forms.ComboBox()
        Me.txtDetalleMensaje13 = New System.Windows.Forms.TextBox()
        Me.txtArchivo13 = New System.Windows.Forms.TextBox()
        Me.checkEsGasto = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbCondicionImpuesto = New System.Windows.Forms.ComboBox()
        Me.cbmPorcentaje = New System.Windows.Forms.ComboBox()
        Me.cbmPorcentaje2 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto2 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto2 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje3 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto3 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto3 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje4 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto4 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto4 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje5 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto5 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto5 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje6 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto6 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto6 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje7 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto7 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto7 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje8 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto8 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto8 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje9 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto9 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto9 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje10 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto10 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto10 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje11 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto11 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto11 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje12 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto12 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto12 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje13 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto13 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto13 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje14 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto14 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto14 = New System.Windows.Forms.CheckBox()
        Me.cbmPorcentaje15 = New System.Windows.Forms.ComboBox()
        Me.cmbCondicionImpuesto15 = New System.Windows.Forms.ComboBox()
        Me.checkEsGasto15 = New System.Windows.Forms.CheckBox()
        Me.MenuCategorias.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(1268, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ProcesarToolStripMenuItem
        '
        Me.ProcesarToolStripMenuItem.Image = CType(resources.GetObject("ProcesarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProcesarToolStripMenuItem.Name = "ProcesarToolStripMenuItem"
        Me.ProcesarToolStripMenuItem.Size = New System.Drawing.Size(93, 24)
        Me.ProcesarToolStripMenuItem.Text = "Confirmar"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Documento(XML):"
        '
        'txtArchivo
        '
        Me.txtArchivo.Location = New System.Drawing.Point(15, 66)
        Me.txtArchivo.MaxLength = 250
        Me.txtArchivo.Name = "txtArchivo"
        Me.txtArchivo.ReadOnly = True
        Me.txtArchivo.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(589, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Tipo de Mensaje:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(729, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Detalle del Mensaje:"
        '
        'txtDetalleMensaje
        '
        Me.txtDetalleMensaje.Location = New System.Drawing.Point(732, 65)
        Me.txtDetalleMensaje.MaxLength = 900
        Me.txtDetalleMensaje.Multiline = True
        Me.txtDetalleMensaje.Name = "txtDetalleMensaje"
        Me.txtDetalleMensaje.Size = New System.Drawing.Size(327, 21)
        Me.txtDetalleMensaje.TabIndex = 9
        '
        'cmbTipoMensaje
        '
        Me.cmbTipoMensaje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje.FormattingEnabled = True
        Me.cmbTipoMensaje.Location = New System.Drawing.Point(592, 65)
        Me.cmbTipoMensaje.Name = "cmbTipoMensaje"
        Me.cmbTipoMensaje.Size = New System.Drawing.Size(132, 21)
        Me.cmbTipoMensaje.TabIndex = 10
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Multiselect = True
        '
        'btnSeleccionarArchivo
        '
        Me.btnSeleccionarArchivo.Location = New System.Drawing.Point(1066, 11)
        Me.btnSeleccionarArchivo.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSeleccionarArchivo.Name = "btnSeleccionarArchivo"
        Me.btnSeleccionarArchivo.Size = New System.Drawing.Size(193, 27)
        Me.btnSeleccionarArchivo.TabIndex = 11
        Me.btnSeleccionarArchivo.Text = "Seleccionar multiples ..."
        Me.btnSeleccionarArchivo.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(14, 480)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(2)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(1181, 19)
        Me.ProgressBar1.TabIndex = 12
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(17, 458)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 13
        '
        'cmbTipoMensaje2
        '
        Me.cmbTipoMensaje2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje2.FormattingEnabled = True
        Me.cmbTipoMensaje2.Location = New System.Drawing.Point(592, 91)
        Me.cmbTipoMensaje2.Name = "cmbTipoMensaje2"
        Me.cmbTipoMensaje2.Size = New System.Drawing.Size(133, 21)
        Me.cmbTipoMensaje2.TabIndex = 19
        '
        'txtDetalleMensaje2
        '
        Me.txtDetalleMensaje2.Location = New System.Drawing.Point(732, 91)
        Me.txtDetalleMensaje2.MaxLength = 900
        Me.txtDetalleMensaje2.Multiline = True
        Me.txtDetalleMensaje2.Name = "txtDetalleMensaje2"
        Me.txtDetalleMensaje2.Size = New System.Drawing.Size(327, 21)
        Me.txtDetalleMensaje2.TabIndex = 18
        '
        'txtArchivo2
        '
        Me.txtArchivo2.Location = New System.Drawing.Point(15, 92)
        Me.txtArchivo2.MaxLength = 250
        Me.txtArchivo2.Name = "txtArchivo2"
        Me.txtArchivo2.ReadOnly = True
        Me.txtArchivo2.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo2.TabIndex = 14
        '
        'cmbTipoMensaje3
        '
        Me.cmbTipoMensaje3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje3.FormattingEnabled = True
        Me.cmbTipoMensaje3.Location = New System.Drawing.Point(591, 118)
        Me.cmbTipoMensaje3.Name = "cmbTipoMensaje3"
        Me.cmbTipoMensaje3.Size = New System.Drawing.Size(133, 21)
        Me.cmbTipoMensaje3.TabIndex = 25
        '
        'txtDetalleMensaje3
        '
        Me.txtDetalleMensaje3.Location = New System.Drawing.Point(731, 118)
        Me.txtDetalleMensaje3.MaxLength = 900
        Me.txtDetalleMensaje3.Multiline = True
        Me.txtDetalleMensaje3.Name = "txtDetalleMensaje3"
        Me.txtDetalleMensaje3.Size = New System.Drawing.Size(328, 21)
        Me.txtDetalleMensaje3.TabIndex = 24
        '
        'txtArchivo3
        '
        Me.txtArchivo3.Location = New System.Drawing.Point(14, 119)
        Me.txtArchivo3.MaxLength = 250
        Me.txtArchivo3.Name = "txtArchivo3"
        Me.txtArchivo3.ReadOnly = True
        Me.txtArchivo3.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo3.TabIndex = 20
        '
        'lblRespuesta
        '
        Me.lblRespuesta.AutoSize = True
        Me.lblRespuesta.Location = New System.Drawing.Point(1063, 69)
        Me.lblRespuesta.Name = "lblRespuesta"
        Me.lblRespuesta.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta.TabIndex = 26
        Me.lblRespuesta.Text = "RP del Mensaje:"
        '
        'lblRespuesta2
        '
        Me.lblRespuesta2.AutoSize = True
        Me.lblRespuesta2.Location = New System.Drawing.Point(1065, 95)
        Me.lblRespuesta2.Name = "lblRespuesta2"
        Me.lblRespuesta2.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta2.TabIndex = 27
        Me.lblRespuesta2.Text = "RP del Mensaje:"
        '
        'lblRespuesta3
        '
        Me.lblRespuesta3.AutoSize = True
        Me.lblRespuesta3.Location = New System.Drawing.Point(1065, 121)
        Me.lblRespuesta3.Name = "lblRespuesta3"
        Me.lblRespuesta3.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta3.TabIndex = 28
        Me.lblRespuesta3.Text = "RP del Mensaje:"
        '
        'lblRespuesta6
        '
        Me.lblRespuesta6.AutoSize = True
        Me.lblRespuesta6.Location = New System.Drawing.Point(1064, 200)
        Me.lblRespuesta6.Name = "lblRespuesta6"
        Me.lblRespuesta6.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta6.TabIndex = 40
        Me.lblRespuesta6.Text = "RP del Mensaje:"
        '
        'lblRespuesta5
        '
        Me.lblRespuesta5.AutoSize = True
        Me.lblRespuesta5.Location = New System.Drawing.Point(1064, 174)
        Me.lblRespuesta5.Name = "lblRespuesta5"
        Me.lblRespuesta5.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta5.TabIndex = 39
        Me.lblRespuesta5.Text = "RP del Mensaje:"
        '
        'lblRespuesta4
        '
        Me.lblRespuesta4.AutoSize = True
        Me.lblRespuesta4.Location = New System.Drawing.Point(1064, 148)
        Me.lblRespuesta4.Name = "lblRespuesta4"
        Me.lblRespuesta4.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta4.TabIndex = 38
        Me.lblRespuesta4.Text = "RP del Mensaje:"
        '
        'cmbTipoMensaje6
        '
        Me.cmbTipoMensaje6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje6.FormattingEnabled = True
        Me.cmbTipoMensaje6.Location = New System.Drawing.Point(590, 197)
        Me.cmbTipoMensaje6.Name = "cmbTipoMensaje6"
        Me.cmbTipoMensaje6.Size = New System.Drawing.Size(134, 21)
        Me.cmbTipoMensaje6.TabIndex = 37
        '
        'txtDetalleMensaje6
        '
        Me.txtDetalleMensaje6.Location = New System.Drawing.Point(731, 197)
        Me.txtDetalleMensaje6.MaxLength = 900
        Me.txtDetalleMensaje6.Multiline = True
        Me.txtDetalleMensaje6.Name = "txtDetalleMensaje6"
        Me.txtDetalleMensaje6.Size = New System.Drawing.Size(327, 21)
        Me.txtDetalleMensaje6.TabIndex = 36
        '
        'txtArchivo6
        '
        Me.txtArchivo6.Location = New System.Drawing.Point(13, 198)
        Me.txtArchivo6.MaxLength = 250
        Me.txtArchivo6.Name = "txtArchivo6"
        Me.txtArchivo6.ReadOnly = True
        Me.txtArchivo6.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo6.TabIndex = 35
        '
        'cmbTipoMensaje5
        '
        Me.cmbTipoMensaje5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje5.FormattingEnabled = True
        Me.cmbTipoMensaje5.Location = New System.Drawing.Point(591, 170)
        Me.cmbTipoMensaje5.Name = "cmbTipoMensaje5"
        Me.cmbTipoMensaje5.Size = New System.Drawing.Size(133, 21)
        Me.cmbTipoMensaje5.TabIndex = 34
        '
        'txtDetalleMensaje5
        '
        Me.txtDetalleMensaje5.Location = New System.Drawing.Point(731, 170)
        Me.txtDetalleMensaje5.MaxLength = 900
        Me.txtDetalleMensaje5.Multiline = True
        Me.txtDetalleMensaje5.Name = "txtDetalleMensaje5"
        Me.txtDetalleMensaje5.Size = New System.Drawing.Size(327, 21)
        Me.txtDetalleMensaje5.TabIndex = 33
        '
        'txtArchivo5
        '
        Me.txtArchivo5.Location = New System.Drawing.Point(14, 171)
        Me.txtArchivo5.MaxLength = 250
        Me.txtArchivo5.Name = "txtArchivo5"
        Me.txtArchivo5.ReadOnly = True
        Me.txtArchivo5.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo5.TabIndex = 32
        '
        'cmbTipoMensaje4
        '
        Me.cmbTipoMensaje4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje4.FormattingEnabled = True
        Me.cmbTipoMensaje4.Location = New System.Drawing.Point(591, 144)
        Me.cmbTipoMensaje4.Name = "cmbTipoMensaje4"
        Me.cmbTipoMensaje4.Size = New System.Drawing.Size(133, 21)
        Me.cmbTipoMensaje4.TabIndex = 31
        '
        'txtDetalleMensaje4
        '
        Me.txtDetalleMensaje4.Location = New System.Drawing.Point(731, 144)
        Me.txtDetalleMensaje4.MaxLength = 900
        Me.txtDetalleMensaje4.Multiline = True
        Me.txtDetalleMensaje4.Name = "txtDetalleMensaje4"
        Me.txtDetalleMensaje4.Size = New System.Drawing.Size(327, 21)
        Me.txtDetalleMensaje4.TabIndex = 30
        '
        'txtArchivo4
        '
        Me.txtArchivo4.Location = New System.Drawing.Point(14, 145)
        Me.txtArchivo4.MaxLength = 250
        Me.txtArchivo4.Name = "txtArchivo4"
        Me.txtArchivo4.ReadOnly = True
        Me.txtArchivo4.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo4.TabIndex = 29
        '
        'lblRespuesta9
        '
        Me.lblRespuesta9.AutoSize = True
        Me.lblRespuesta9.Location = New System.Drawing.Point(1064, 278)
        Me.lblRespuesta9.Name = "lblRespuesta9"
        Me.lblRespuesta9.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta9.TabIndex = 52
        Me.lblRespuesta9.Text = "RP del Mensaje:"
        '
        'lblRespuesta8
        '
        Me.lblRespuesta8.AutoSize = True
        Me.lblRespuesta8.Location = New System.Drawing.Point(1064, 252)
        Me.lblRespuesta8.Name = "lblRespuesta8"
        Me.lblRespuesta8.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta8.TabIndex = 51
        Me.lblRespuesta8.Text = "RP del Mensaje:"
        '
        'lblRespuesta7
        '
        Me.lblRespuesta7.AutoSize = True
        Me.lblRespuesta7.Location = New System.Drawing.Point(1064, 226)
        Me.lblRespuesta7.Name = "lblRespuesta7"
        Me.lblRespuesta7.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta7.TabIndex = 50
        Me.lblRespuesta7.Text = "RP del Mensaje:"
        '
        'cmbTipoMensaje9
        '
        Me.cmbTipoMensaje9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje9.FormattingEnabled = True
        Me.cmbTipoMensaje9.Location = New System.Drawing.Point(591, 275)
        Me.cmbTipoMensaje9.Name = "cmbTipoMensaje9"
        Me.cmbTipoMensaje9.Size = New System.Drawing.Size(133, 21)
        Me.cmbTipoMensaje9.TabIndex = 49
        '
        'txtDetalleMensaje9
        '
        Me.txtDetalleMensaje9.Location = New System.Drawing.Point(732, 275)
        Me.txtDetalleMensaje9.MaxLength = 900
        Me.txtDetalleMensaje9.Multiline = True
        Me.txtDetalleMensaje9.Name = "txtDetalleMensaje9"
        Me.txtDetalleMensaje9.Size = New System.Drawing.Size(327, 21)
        Me.txtDetalleMensaje9.TabIndex = 48
        '
        'txtArchivo9
        '
        Me.txtArchivo9.Location = New System.Drawing.Point(14, 276)
        Me.txtArchivo9.MaxLength = 250
        Me.txtArchivo9.Name = "txtArchivo9"
        Me.txtArchivo9.ReadOnly = True
        Me.txtArchivo9.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo9.TabIndex = 47
        '
        'cmbTipoMensaje8
        '
        Me.cmbTipoMensaje8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje8.FormattingEnabled = True
        Me.cmbTipoMensaje8.Location = New System.Drawing.Point(591, 248)
        Me.cmbTipoMensaje8.Name = "cmbTipoMensaje8"
        Me.cmbTipoMensaje8.Size = New System.Drawing.Size(133, 21)
        Me.cmbTipoMensaje8.TabIndex = 46
        '
        'txtDetalleMensaje8
        '
        Me.txtDetalleMensaje8.Location = New System.Drawing.Point(732, 248)
        Me.txtDetalleMensaje8.MaxLength = 900
        Me.txtDetalleMensaje8.Multiline = True
        Me.txtDetalleMensaje8.Name = "txtDetalleMensaje8"
        Me.txtDetalleMensaje8.Size = New System.Drawing.Size(326, 21)
        Me.txtDetalleMensaje8.TabIndex = 45
        '
        'txtArchivo8
        '
        Me.txtArchivo8.Location = New System.Drawing.Point(14, 249)
        Me.txtArchivo8.MaxLength = 250
        Me.txtArchivo8.Name = "txtArchivo8"
        Me.txtArchivo8.ReadOnly = True
        Me.txtArchivo8.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo8.TabIndex = 44
        '
        'cmbTipoMensaje7
        '
        Me.cmbTipoMensaje7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje7.FormattingEnabled = True
        Me.cmbTipoMensaje7.Location = New System.Drawing.Point(591, 222)
        Me.cmbTipoMensaje7.Name = "cmbTipoMensaje7"
        Me.cmbTipoMensaje7.Size = New System.Drawing.Size(133, 21)
        Me.cmbTipoMensaje7.TabIndex = 43
        '
        'txtDetalleMensaje7
        '
        Me.txtDetalleMensaje7.Location = New System.Drawing.Point(732, 222)
        Me.txtDetalleMensaje7.MaxLength = 900
        Me.txtDetalleMensaje7.Multiline = True
        Me.txtDetalleMensaje7.Name = "txtDetalleMensaje7"
        Me.txtDetalleMensaje7.Size = New System.Drawing.Size(326, 21)
        Me.txtDetalleMensaje7.TabIndex = 42
        '
        'txtArchivo7
        '
        Me.txtArchivo7.Location = New System.Drawing.Point(14, 223)
        Me.txtArchivo7.MaxLength = 250
        Me.txtArchivo7.Name = "txtArchivo7"
        Me.txtArchivo7.ReadOnly = True
        Me.txtArchivo7.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo7.TabIndex = 41
        '
        'lblRespuesta12
        '
        Me.lblRespuesta12.AutoSize = True
        Me.lblRespuesta12.Location = New System.Drawing.Point(1065, 356)
        Me.lblRespuesta12.Name = "lblRespuesta12"
        Me.lblRespuesta12.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta12.TabIndex = 64
        Me.lblRespuesta12.Text = "RP del Mensaje:"
        '
        'lblRespuesta11
        '
        Me.lblRespuesta11.AutoSize = True
        Me.lblRespuesta11.Location = New System.Drawing.Point(1065, 330)
        Me.lblRespuesta11.Name = "lblRespuesta11"
        Me.lblRespuesta11.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta11.TabIndex = 63
        Me.lblRespuesta11.Text = "RP del Mensaje:"
        '
        'lblRespuesta10
        '
        Me.lblRespuesta10.AutoSize = True
        Me.lblRespuesta10.Location = New System.Drawing.Point(1065, 304)
        Me.lblRespuesta10.Name = "lblRespuesta10"
        Me.lblRespuesta10.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta10.TabIndex = 62
        Me.lblRespuesta10.Text = "RP del Mensaje:"
        '
        'cmbTipoMensaje12
        '
        Me.cmbTipoMensaje12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje12.FormattingEnabled = True
        Me.cmbTipoMensaje12.Location = New System.Drawing.Point(592, 353)
        Me.cmbTipoMensaje12.Name = "cmbTipoMensaje12"
        Me.cmbTipoMensaje12.Size = New System.Drawing.Size(133, 21)
        Me.cmbTipoMensaje12.TabIndex = 61
        '
        'txtDetalleMensaje12
        '
        Me.txtDetalleMensaje12.Location = New System.Drawing.Point(732, 353)
        Me.txtDetalleMensaje12.MaxLength = 900
        Me.txtDetalleMensaje12.Multiline = True
        Me.txtDetalleMensaje12.Name = "txtDetalleMensaje12"
        Me.txtDetalleMensaje12.Size = New System.Drawing.Size(327, 21)
        Me.txtDetalleMensaje12.TabIndex = 60
        '
        'txtArchivo12
        '
        Me.txtArchivo12.Location = New System.Drawing.Point(14, 354)
        Me.txtArchivo12.MaxLength = 250
        Me.txtArchivo12.Name = "txtArchivo12"
        Me.txtArchivo12.ReadOnly = True
        Me.txtArchivo12.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo12.TabIndex = 59
        '
        'cmbTipoMensaje11
        '
        Me.cmbTipoMensaje11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje11.FormattingEnabled = True
        Me.cmbTipoMensaje11.Location = New System.Drawing.Point(593, 326)
        Me.cmbTipoMensaje11.Name = "cmbTipoMensaje11"
        Me.cmbTipoMensaje11.Size = New System.Drawing.Size(132, 21)
        Me.cmbTipoMensaje11.TabIndex = 58
        '
        'txtDetalleMensaje11
        '
        Me.txtDetalleMensaje11.Location = New System.Drawing.Point(732, 326)
        Me.txtDetalleMensaje11.MaxLength = 900
        Me.txtDetalleMensaje11.Multiline = True
        Me.txtDetalleMensaje11.Name = "txtDetalleMensaje11"
        Me.txtDetalleMensaje11.Size = New System.Drawing.Size(326, 21)
        Me.txtDetalleMensaje11.TabIndex = 57
        '
        'txtArchivo11
        '
        Me.txtArchivo11.Location = New System.Drawing.Point(15, 327)
        Me.txtArchivo11.MaxLength = 250
        Me.txtArchivo11.Name = "txtArchivo11"
        Me.txtArchivo11.ReadOnly = True
        Me.txtArchivo11.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo11.TabIndex = 56
        '
        'cmbTipoMensaje10
        '
        Me.cmbTipoMensaje10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje10.FormattingEnabled = True
        Me.cmbTipoMensaje10.Location = New System.Drawing.Point(592, 300)
        Me.cmbTipoMensaje10.Name = "cmbTipoMensaje10"
        Me.cmbTipoMensaje10.Size = New System.Drawing.Size(132, 21)
        Me.cmbTipoMensaje10.TabIndex = 55
        '
        'txtDetalleMensaje10
        '
        Me.txtDetalleMensaje10.Location = New System.Drawing.Point(732, 300)
        Me.txtDetalleMensaje10.MaxLength = 900
        Me.txtDetalleMensaje10.Multiline = True
        Me.txtDetalleMensaje10.Name = "txtDetalleMensaje10"
        Me.txtDetalleMensaje10.Size = New System.Drawing.Size(326, 21)
        Me.txtDetalleMensaje10.TabIndex = 54
        '
        'txtArchivo10
        '
        Me.txtArchivo10.Location = New System.Drawing.Point(15, 301)
        Me.txtArchivo10.MaxLength = 250
        Me.txtArchivo10.Name = "txtArchivo10"
        Me.txtArchivo10.ReadOnly = True
        Me.txtArchivo10.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo10.TabIndex = 53
        '
        'lblRespuesta15
        '
        Me.lblRespuesta15.AutoSize = True
        Me.lblRespuesta15.Location = New System.Drawing.Point(1065, 434)
        Me.lblRespuesta15.Name = "lblRespuesta15"
        Me.lblRespuesta15.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta15.TabIndex = 76
        Me.lblRespuesta15.Text = "RP del Mensaje:"
        '
        'lblRespuesta14
        '
        Me.lblRespuesta14.AutoSize = True
        Me.lblRespuesta14.Location = New System.Drawing.Point(1065, 408)
        Me.lblRespuesta14.Name = "lblRespuesta14"
        Me.lblRespuesta14.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta14.TabIndex = 75
        Me.lblRespuesta14.Text = "RP del Mensaje:"
        '
        'lblRespuesta13
        '
        Me.lblRespuesta13.AutoSize = True
        Me.lblRespuesta13.Location = New System.Drawing.Point(1065, 382)
        Me.lblRespuesta13.Name = "lblRespuesta13"
        Me.lblRespuesta13.Size = New System.Drawing.Size(85, 13)
        Me.lblRespuesta13.TabIndex = 74
        Me.lblRespuesta13.Text = "RP del Mensaje:"
        '
        'cmbTipoMensaje15
        '
        Me.cmbTipoMensaje15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje15.FormattingEnabled = True
        Me.cmbTipoMensaje15.Location = New System.Drawing.Point(591, 431)
        Me.cmbTipoMensaje15.Name = "cmbTipoMensaje15"
        Me.cmbTipoMensaje15.Size = New System.Drawing.Size(134, 21)
        Me.cmbTipoMensaje15.TabIndex = 73
        '
        'txtDetalleMensaje15
        '
        Me.txtDetalleMensaje15.Location = New System.Drawing.Point(732, 431)
        Me.txtDetalleMensaje15.MaxLength = 900
        Me.txtDetalleMensaje15.Multiline = True
        Me.txtDetalleMensaje15.Name = "txtDetalleMensaje15"
        Me.txtDetalleMensaje15.Size = New System.Drawing.Size(327, 21)
        Me.txtDetalleMensaje15.TabIndex = 72
        '
        'txtArchivo15
        '
        Me.txtArchivo15.Location = New System.Drawing.Point(14, 432)
        Me.txtArchivo15.MaxLength = 250
        Me.txtArchivo15.Name = "txtArchivo15"
        Me.txtArchivo15.ReadOnly = True
        Me.txtArchivo15.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo15.TabIndex = 71
        '
        'cmbTipoMensaje14
        '
        Me.cmbTipoMensaje14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje14.FormattingEnabled = True
        Me.cmbTipoMensaje14.Location = New System.Drawing.Point(592, 404)
        Me.cmbTipoMensaje14.Name = "cmbTipoMensaje14"
        Me.cmbTipoMensaje14.Size = New System.Drawing.Size(133, 21)
        Me.cmbTipoMensaje14.TabIndex = 70
        '
        'txtDetalleMensaje14
        '
        Me.txtDetalleMensaje14.Location = New System.Drawing.Point(733, 404)
        Me.txtDetalleMensaje14.MaxLength = 900
        Me.txtDetalleMensaje14.Multiline = True
        Me.txtDetalleMensaje14.Name = "txtDetalleMensaje14"
        Me.txtDetalleMensaje14.Size = New System.Drawing.Size(326, 21)
        Me.txtDetalleMensaje14.TabIndex = 69
        '
        'txtArchivo14
        '
        Me.txtArchivo14.Location = New System.Drawing.Point(15, 405)
        Me.txtArchivo14.MaxLength = 250
        Me.txtArchivo14.Name = "txtArchivo14"
        Me.txtArchivo14.ReadOnly = True
        Me.txtArchivo14.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo14.TabIndex = 68
        '
        'cmbTipoMensaje13
        '
        Me.cmbTipoMensaje13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje13.FormattingEnabled = True
        Me.cmbTipoMensaje13.Location = New System.Drawing.Point(592, 378)
        Me.cmbTipoMensaje13.Name = "cmbTipoMensaje13"
        Me.cmbTipoMensaje13.Size = New System.Drawing.Size(133, 21)
        Me.cmbTipoMensaje13.TabIndex = 67
        '
        'txtDetalleMensaje13
        '
        Me.txtDetalleMensaje13.Location = New System.Drawing.Point(733, 378)
        Me.txtDetalleMensaje13.MaxLength = 900
        Me.txtDetalleMensaje13.Multiline = True
        Me.txtDetalleMensaje13.Name = "txtDetalleMensaje13"
        Me.txtDetalleMensaje13.Size = New System.Drawing.Size(326, 21)
        Me.txtDetalleMensaje13.TabIndex = 66
        '
        'txtArchivo13
        '
        Me.txtArchivo13.Location = New System.Drawing.Point(15, 379)
        Me.txtArchivo13.MaxLength = 250
        Me.txtArchivo13.Name = "txtArchivo13"
        Me.txtArchivo13.ReadOnly = True
        Me.txtArchivo13.Size = New System.Drawing.Size(253, 20)
        Me.txtArchivo13.TabIndex = 65
        '
        'checkEsGasto
        '
        Me.checkEsGasto.AutoSize = True
        Me.checkEsGasto.Location = New System.Drawing.Point(282, 68)
        Me.checkEsGasto.Name = "checkEsGasto"
        Me.checkEsGasto.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto.TabIndex = 77
        Me.checkEsGasto.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(279, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "Gasto:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(323, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 13)
        Me.Label5.TabIndex = 79
        Me.Label5.Text = "Condicion de Impuesto:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(490, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Porcentaje:"
        '
        'cmbCondicionImpuesto
        '
        Me.cmbCondicionImpuesto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto.Enabled = False
        Me.cmbCondicionImpuesto.FormattingEnabled = True
        Me.cmbCondicionImpuesto.Location = New System.Drawing.Point(326, 65)
        Me.cmbCondicionImpuesto.Name = "cmbCondicionImpuesto"
        Me.cmbCondicionImpuesto.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto.TabIndex = 81
        '
        'cbmPorcentaje
        '
        Me.cbmPorcentaje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje.Enabled = False
        Me.cbmPorcentaje.FormattingEnabled = True
        Me.cbmPorcentaje.Location = New System.Drawing.Point(493, 65)
        Me.cbmPorcentaje.Name = "cbmPorcentaje"
        Me.cbmPorcentaje.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje.TabIndex = 82
        '
        'cbmPorcentaje2
        '
        Me.cbmPorcentaje2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje2.Enabled = False
        Me.cbmPorcentaje2.FormattingEnabled = True
        Me.cbmPorcentaje2.Location = New System.Drawing.Point(493, 91)
        Me.cbmPorcentaje2.Name = "cbmPorcentaje2"
        Me.cbmPorcentaje2.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje2.TabIndex = 85
        '
        'cmbCondicionImpuesto2
        '
        Me.cmbCondicionImpuesto2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto2.Enabled = False
        Me.cmbCondicionImpuesto2.FormattingEnabled = True
        Me.cmbCondicionImpuesto2.Location = New System.Drawing.Point(326, 91)
        Me.cmbCondicionImpuesto2.Name = "cmbCondicionImpuesto2"
        Me.cmbCondicionImpuesto2.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto2.TabIndex = 84
        '
        'checkEsGasto2
        '
        Me.checkEsGasto2.AutoSize = True
        Me.checkEsGasto2.Location = New System.Drawing.Point(282, 94)
        Me.checkEsGasto2.Name = "checkEsGasto2"
        Me.checkEsGasto2.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto2.TabIndex = 83
        Me.checkEsGasto2.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje3
        '
        Me.cbmPorcentaje3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje3.Enabled = False
        Me.cbmPorcentaje3.FormattingEnabled = True
        Me.cbmPorcentaje3.Location = New System.Drawing.Point(493, 118)
        Me.cbmPorcentaje3.Name = "cbmPorcentaje3"
        Me.cbmPorcentaje3.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje3.TabIndex = 88
        '
        'cmbCondicionImpuesto3
        '
        Me.cmbCondicionImpuesto3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto3.Enabled = False
        Me.cmbCondicionImpuesto3.FormattingEnabled = True
        Me.cmbCondicionImpuesto3.Location = New System.Drawing.Point(326, 118)
        Me.cmbCondicionImpuesto3.Name = "cmbCondicionImpuesto3"
        Me.cmbCondicionImpuesto3.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto3.TabIndex = 87
        '
        'checkEsGasto3
        '
        Me.checkEsGasto3.AutoSize = True
        Me.checkEsGasto3.Location = New System.Drawing.Point(282, 121)
        Me.checkEsGasto3.Name = "checkEsGasto3"
        Me.checkEsGasto3.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto3.TabIndex = 86
        Me.checkEsGasto3.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje4
        '
        Me.cbmPorcentaje4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje4.Enabled = False
        Me.cbmPorcentaje4.FormattingEnabled = True
        Me.cbmPorcentaje4.Location = New System.Drawing.Point(493, 144)
        Me.cbmPorcentaje4.Name = "cbmPorcentaje4"
        Me.cbmPorcentaje4.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje4.TabIndex = 91
        '
        'cmbCondicionImpuesto4
        '
        Me.cmbCondicionImpuesto4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto4.Enabled = False
        Me.cmbCondicionImpuesto4.FormattingEnabled = True
        Me.cmbCondicionImpuesto4.Location = New System.Drawing.Point(326, 144)
        Me.cmbCondicionImpuesto4.Name = "cmbCondicionImpuesto4"
        Me.cmbCondicionImpuesto4.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto4.TabIndex = 90
        '
        'checkEsGasto4
        '
        Me.checkEsGasto4.AutoSize = True
        Me.checkEsGasto4.Location = New System.Drawing.Point(282, 147)
        Me.checkEsGasto4.Name = "checkEsGasto4"
        Me.checkEsGasto4.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto4.TabIndex = 89
        Me.checkEsGasto4.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje5
        '
        Me.cbmPorcentaje5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje5.Enabled = False
        Me.cbmPorcentaje5.FormattingEnabled = True
        Me.cbmPorcentaje5.Location = New System.Drawing.Point(493, 170)
        Me.cbmPorcentaje5.Name = "cbmPorcentaje5"
        Me.cbmPorcentaje5.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje5.TabIndex = 94
        '
        'cmbCondicionImpuesto5
        '
        Me.cmbCondicionImpuesto5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto5.Enabled = False
        Me.cmbCondicionImpuesto5.FormattingEnabled = True
        Me.cmbCondicionImpuesto5.Location = New System.Drawing.Point(326, 170)
        Me.cmbCondicionImpuesto5.Name = "cmbCondicionImpuesto5"
        Me.cmbCondicionImpuesto5.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto5.TabIndex = 93
        '
        'checkEsGasto5
        '
        Me.checkEsGasto5.AutoSize = True
        Me.checkEsGasto5.Location = New System.Drawing.Point(282, 173)
        Me.checkEsGasto5.Name = "checkEsGasto5"
        Me.checkEsGasto5.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto5.TabIndex = 92
        Me.checkEsGasto5.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje6
        '
        Me.cbmPorcentaje6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje6.Enabled = False
        Me.cbmPorcentaje6.FormattingEnabled = True
        Me.cbmPorcentaje6.Location = New System.Drawing.Point(493, 197)
        Me.cbmPorcentaje6.Name = "cbmPorcentaje6"
        Me.cbmPorcentaje6.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje6.TabIndex = 97
        '
        'cmbCondicionImpuesto6
        '
        Me.cmbCondicionImpuesto6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto6.Enabled = False
        Me.cmbCondicionImpuesto6.FormattingEnabled = True
        Me.cmbCondicionImpuesto6.Location = New System.Drawing.Point(326, 197)
        Me.cmbCondicionImpuesto6.Name = "cmbCondicionImpuesto6"
        Me.cmbCondicionImpuesto6.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto6.TabIndex = 96
        '
        'checkEsGasto6
        '
        Me.checkEsGasto6.AutoSize = True
        Me.checkEsGasto6.Location = New System.Drawing.Point(282, 200)
        Me.checkEsGasto6.Name = "checkEsGasto6"
        Me.checkEsGasto6.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto6.TabIndex = 95
        Me.checkEsGasto6.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje7
        '
        Me.cbmPorcentaje7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje7.Enabled = False
        Me.cbmPorcentaje7.FormattingEnabled = True
        Me.cbmPorcentaje7.Location = New System.Drawing.Point(493, 222)
        Me.cbmPorcentaje7.Name = "cbmPorcentaje7"
        Me.cbmPorcentaje7.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje7.TabIndex = 100
        '
        'cmbCondicionImpuesto7
        '
        Me.cmbCondicionImpuesto7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto7.Enabled = False
        Me.cmbCondicionImpuesto7.FormattingEnabled = True
        Me.cmbCondicionImpuesto7.Location = New System.Drawing.Point(326, 222)
        Me.cmbCondicionImpuesto7.Name = "cmbCondicionImpuesto7"
        Me.cmbCondicionImpuesto7.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto7.TabIndex = 99
        '
        'checkEsGasto7
        '
        Me.checkEsGasto7.AutoSize = True
        Me.checkEsGasto7.Location = New System.Drawing.Point(282, 226)
        Me.checkEsGasto7.Name = "checkEsGasto7"
        Me.checkEsGasto7.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto7.TabIndex = 98
        Me.checkEsGasto7.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje8
        '
        Me.cbmPorcentaje8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje8.Enabled = False
        Me.cbmPorcentaje8.FormattingEnabled = True
        Me.cbmPorcentaje8.Location = New System.Drawing.Point(493, 248)
        Me.cbmPorcentaje8.Name = "cbmPorcentaje8"
        Me.cbmPorcentaje8.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje8.TabIndex = 103
        '
        'cmbCondicionImpuesto8
        '
        Me.cmbCondicionImpuesto8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto8.Enabled = False
        Me.cmbCondicionImpuesto8.FormattingEnabled = True
        Me.cmbCondicionImpuesto8.Location = New System.Drawing.Point(326, 248)
        Me.cmbCondicionImpuesto8.Name = "cmbCondicionImpuesto8"
        Me.cmbCondicionImpuesto8.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto8.TabIndex = 102
        '
        'checkEsGasto8
        '
        Me.checkEsGasto8.AutoSize = True
        Me.checkEsGasto8.Location = New System.Drawing.Point(282, 253)
        Me.checkEsGasto8.Name = "checkEsGasto8"
        Me.checkEsGasto8.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto8.TabIndex = 101
        Me.checkEsGasto8.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje9
        '
        Me.cbmPorcentaje9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje9.Enabled = False
        Me.cbmPorcentaje9.FormattingEnabled = True
        Me.cbmPorcentaje9.Location = New System.Drawing.Point(493, 275)
        Me.cbmPorcentaje9.Name = "cbmPorcentaje9"
        Me.cbmPorcentaje9.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje9.TabIndex = 106
        '
        'cmbCondicionImpuesto9
        '
        Me.cmbCondicionImpuesto9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto9.Enabled = False
        Me.cmbCondicionImpuesto9.FormattingEnabled = True
        Me.cmbCondicionImpuesto9.Location = New System.Drawing.Point(326, 275)
        Me.cmbCondicionImpuesto9.Name = "cmbCondicionImpuesto9"
        Me.cmbCondicionImpuesto9.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto9.TabIndex = 105
        '
        'checkEsGasto9
        '
        Me.checkEsGasto9.AutoSize = True
        Me.checkEsGasto9.Location = New System.Drawing.Point(282, 279)
        Me.checkEsGasto9.Name = "checkEsGasto9"
        Me.checkEsGasto9.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto9.TabIndex = 104
        Me.checkEsGasto9.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje10
        '
        Me.cbmPorcentaje10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje10.Enabled = False
        Me.cbmPorcentaje10.FormattingEnabled = True
        Me.cbmPorcentaje10.Location = New System.Drawing.Point(493, 300)
        Me.cbmPorcentaje10.Name = "cbmPorcentaje10"
        Me.cbmPorcentaje10.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje10.TabIndex = 109
        '
        'cmbCondicionImpuesto10
        '
        Me.cmbCondicionImpuesto10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto10.Enabled = False
        Me.cmbCondicionImpuesto10.FormattingEnabled = True
        Me.cmbCondicionImpuesto10.Location = New System.Drawing.Point(326, 300)
        Me.cmbCondicionImpuesto10.Name = "cmbCondicionImpuesto10"
        Me.cmbCondicionImpuesto10.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto10.TabIndex = 108
        '
        'checkEsGasto10
        '
        Me.checkEsGasto10.AutoSize = True
        Me.checkEsGasto10.Location = New System.Drawing.Point(282, 304)
        Me.checkEsGasto10.Name = "checkEsGasto10"
        Me.checkEsGasto10.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto10.TabIndex = 107
        Me.checkEsGasto10.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje11
        '
        Me.cbmPorcentaje11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje11.Enabled = False
        Me.cbmPorcentaje11.FormattingEnabled = True
        Me.cbmPorcentaje11.Location = New System.Drawing.Point(493, 326)
        Me.cbmPorcentaje11.Name = "cbmPorcentaje11"
        Me.cbmPorcentaje11.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje11.TabIndex = 112
        '
        'cmbCondicionImpuesto11
        '
        Me.cmbCondicionImpuesto11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto11.Enabled = False
        Me.cmbCondicionImpuesto11.FormattingEnabled = True
        Me.cmbCondicionImpuesto11.Location = New System.Drawing.Point(326, 326)
        Me.cmbCondicionImpuesto11.Name = "cmbCondicionImpuesto11"
        Me.cmbCondicionImpuesto11.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto11.TabIndex = 111
        '
        'checkEsGasto11
        '
        Me.checkEsGasto11.AutoSize = True
        Me.checkEsGasto11.Location = New System.Drawing.Point(282, 330)
        Me.checkEsGasto11.Name = "checkEsGasto11"
        Me.checkEsGasto11.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto11.TabIndex = 110
        Me.checkEsGasto11.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje12
        '
        Me.cbmPorcentaje12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje12.Enabled = False
        Me.cbmPorcentaje12.FormattingEnabled = True
        Me.cbmPorcentaje12.Location = New System.Drawing.Point(493, 353)
        Me.cbmPorcentaje12.Name = "cbmPorcentaje12"
        Me.cbmPorcentaje12.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje12.TabIndex = 115
        '
        'cmbCondicionImpuesto12
        '
        Me.cmbCondicionImpuesto12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto12.Enabled = False
        Me.cmbCondicionImpuesto12.FormattingEnabled = True
        Me.cmbCondicionImpuesto12.Location = New System.Drawing.Point(326, 353)
        Me.cmbCondicionImpuesto12.Name = "cmbCondicionImpuesto12"
        Me.cmbCondicionImpuesto12.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto12.TabIndex = 114
        '
        'checkEsGasto12
        '
        Me.checkEsGasto12.AutoSize = True
        Me.checkEsGasto12.Location = New System.Drawing.Point(282, 357)
        Me.checkEsGasto12.Name = "checkEsGasto12"
        Me.checkEsGasto12.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto12.TabIndex = 113
        Me.checkEsGasto12.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje13
        '
        Me.cbmPorcentaje13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje13.Enabled = False
        Me.cbmPorcentaje13.FormattingEnabled = True
        Me.cbmPorcentaje13.Location = New System.Drawing.Point(493, 378)
        Me.cbmPorcentaje13.Name = "cbmPorcentaje13"
        Me.cbmPorcentaje13.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje13.TabIndex = 118
        '
        'cmbCondicionImpuesto13
        '
        Me.cmbCondicionImpuesto13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto13.Enabled = False
        Me.cmbCondicionImpuesto13.FormattingEnabled = True
        Me.cmbCondicionImpuesto13.Location = New System.Drawing.Point(326, 378)
        Me.cmbCondicionImpuesto13.Name = "cmbCondicionImpuesto13"
        Me.cmbCondicionImpuesto13.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto13.TabIndex = 117
        '
        'checkEsGasto13
        '
        Me.checkEsGasto13.AutoSize = True
        Me.checkEsGasto13.Location = New System.Drawing.Point(282, 382)
        Me.checkEsGasto13.Name = "checkEsGasto13"
        Me.checkEsGasto13.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto13.TabIndex = 116
        Me.checkEsGasto13.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje14
        '
        Me.cbmPorcentaje14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje14.Enabled = False
        Me.cbmPorcentaje14.FormattingEnabled = True
        Me.cbmPorcentaje14.Location = New System.Drawing.Point(493, 404)
        Me.cbmPorcentaje14.Name = "cbmPorcentaje14"
        Me.cbmPorcentaje14.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje14.TabIndex = 121
        '
        'cmbCondicionImpuesto14
        '
        Me.cmbCondicionImpuesto14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto14.Enabled = False
        Me.cmbCondicionImpuesto14.FormattingEnabled = True
        Me.cmbCondicionImpuesto14.Location = New System.Drawing.Point(326, 404)
        Me.cmbCondicionImpuesto14.Name = "cmbCondicionImpuesto14"
        Me.cmbCondicionImpuesto14.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto14.TabIndex = 120
        '
        'checkEsGasto14
        '
        Me.checkEsGasto14.AutoSize = True
        Me.checkEsGasto14.Location = New System.Drawing.Point(282, 408)
        Me.checkEsGasto14.Name = "checkEsGasto14"
        Me.checkEsGasto14.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto14.TabIndex = 119
        Me.checkEsGasto14.UseVisualStyleBackColor = True
        '
        'cbmPorcentaje15
        '
        Me.cbmPorcentaje15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje15.Enabled = False
        Me.cbmPorcentaje15.FormattingEnabled = True
        Me.cbmPorcentaje15.Location = New System.Drawing.Point(493, 431)
        Me.cbmPorcentaje15.Name = "cbmPorcentaje15"
        Me.cbmPorcentaje15.Size = New System.Drawing.Size(84, 21)
        Me.cbmPorcentaje15.TabIndex = 124
        '
        'cmbCondicionImpuesto15
        '
        Me.cmbCondicionImpuesto15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto15.Enabled = False
        Me.cmbCondicionImpuesto15.FormattingEnabled = True
        Me.cmbCondicionImpuesto15.Location = New System.Drawing.Point(326, 431)
        Me.cmbCondicionImpuesto15.Name = "cmbCondicionImpuesto15"
        Me.cmbCondicionImpuesto15.Size = New System.Drawing.Size(151, 21)
        Me.cmbCondicionImpuesto15.TabIndex = 123
        '
        'checkEsGasto15
        '
        Me.checkEsGasto15.AutoSize = True
        Me.checkEsGasto15.Location = New System.Drawing.Point(282, 435)
        Me.checkEsGasto15.Name = "checkEsGasto15"
        Me.checkEsGasto15.Size = New System.Drawing.Size(15, 14)
        Me.checkEsGasto15.TabIndex = 122
        Me.checkEsGasto15.UseVisualStyleBackColor = True
        '
        'frmDocumentosRecepcionMultiples
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1268, 510)
        Me.Controls.Add(Me.cbmPorcentaje15)
        Me.Controls.Add(Me.cmbCondicionImpuesto15)
        Me.Controls.Add(Me.checkEsGasto15)
        Me.Controls.Add(Me.cbmPorcentaje14)
        Me.Controls.Add(Me.cmbCondicionImpuesto14)
        Me.Controls.Add(Me.checkEsGasto14)
        Me.Controls.Add(Me.cbmPorcentaje13)
        Me.Controls.Add(Me.cmbCondicionImpuesto13)
        Me.Controls.Add(Me.checkEsGasto13)
        Me.Controls.Add(Me.cbmPorcentaje12)
        Me.Controls.Add(Me.cmbCondicionImpuesto12)
        Me.Controls.Add(Me.checkEsGasto12)
        Me.Controls.Add(Me.cbmPorcentaje11)
        Me.Controls.Add(Me.cmbCondicionImpuesto11)
        Me.Controls.Add(Me.checkEsGasto11)
        Me.Controls.Add(Me.cbmPorcentaje10)
        Me.Controls.Add(Me.cmbCondicionImpuesto10)
        Me.Controls.Add(Me.checkEsGasto10)
        Me.Controls.Add(Me.cbmPorcentaje9)
        Me.Controls.Add(Me.cmbCondicionImpuesto9)
        Me.Controls.Add(Me.checkEsGasto9)
        Me.Controls.Add(Me.cbmPorcentaje8)
        Me.Controls.Add(Me.cmbCondicionImpuesto8)
        Me.Controls.Add(Me.checkEsGasto8)
        Me.Controls.Add(Me.cbmPorcentaje7)
        Me.Controls.Add(Me.cmbCondicionImpuesto7)
        Me.Controls.Add(Me.checkEsGasto7)
        Me.Controls.Add(Me.cbmPorcentaje6)
        Me.Controls.Add(Me.cmbCondicionImpuesto6)
        Me.Controls.Add(Me.checkEsGasto6)
        Me.Controls.Add(Me.cbmPorcentaje5)
        Me.Controls.Add(Me.cmbCondicionImpuesto5)
        Me.Controls.Add(Me.checkEsGasto5)
        Me.Controls.Add(Me.cbmPorcentaje4)
        Me.Controls.Add(Me.cmbCondicionImpuesto4)
        Me.Controls.Add(Me.checkEsGasto4)
        Me.Controls.Add(Me.cbmPorcentaje3)
        Me.Controls.Add(Me.cmbCondicionImpuesto3)
        Me.Controls.Add(Me.checkEsGasto3)
        Me.Controls.Add(Me.cbmPorcentaje2)
        Me.Controls.Add(Me.cmbCondicionImpuesto2)
        Me.Controls.Add(Me.checkEsGasto2)
        Me.Controls.Add(Me.cbmPorcentaje)
        Me.Controls.Add(Me.cmbCondicionImpuesto)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.checkEsGasto)
        Me.Controls.Add(Me.lblRespuesta15)
        Me.Controls.Add(Me.lblRespuesta14)
        Me.Controls.Add(Me.lblRespuesta13)
        Me.Controls.Add(Me.cmbTipoMensaje15)
        Me.Controls.Add(Me.txtDetalleMensaje15)
        Me.Controls.Add(Me.txtArchivo15)
        Me.Controls.Add(Me.cmbTipoMensaje14)
        Me.Controls.Add(Me.txtDetalleMensaje14)
        Me.Controls.Add(Me.txtArchivo14)
        Me.Controls.Add(Me.cmbTipoMensaje13)
        Me.Controls.Add(Me.txtDetalleMensaje13)
        Me.Controls.Add(Me.txtArchivo13)
        Me.Controls.Add(Me.lblRespuesta12)
        Me.Controls.Add(Me.lblRespuesta11)
        Me.Controls.Add(Me.lblRespuesta10)
        Me.Controls.Add(Me.cmbTipoMensaje12)
        Me.Controls.Add(Me.txtDetalleMensaje12)
        Me.Controls.Add(Me.txtArchivo12)
        Me.Controls.Add(Me.cmbTipoMensaje11)
        Me.Controls.Add(Me.txtDetalleMensaje11)
        Me.Controls.Add(Me.txtArchivo11)
        Me.Controls.Add(Me.cmbTipoMensaje10)
        Me.Controls.Add(Me.txtDetalleMensaje10)
        Me.Controls.Add(Me.txtArchivo10)
        Me.Controls.Add(Me.lblRespuesta9)
        Me.Controls.Add(Me.lblRespuesta8)
        Me.Controls.Add(Me.lblRespuesta7)
        Me.Controls.Add(Me.cmbTipoMensaje9)
        Me.Controls.Add(Me.txtDetalleMensaje9)
        Me.Controls.Add(Me.txtArchivo9)
        Me.Controls.Add(Me.cmbTipoMensaje8)
        Me.Controls.Add(Me.txtDetalleMensaje8)
        Me.Controls.Add(Me.txtArchivo8)
        Me.Controls.Add(Me.cmbTipoMensaje7)
        Me.Controls.Add(Me.txtDetalleMensaje7)
        Me.Controls.Add(Me.txtArchivo7)
        Me.Controls.Add(Me.lblRespuesta6)
        Me.Controls.Add(Me.lblRespuesta5)
        Me.Controls.Add(Me.lblRespuesta4)
        Me.Controls.Add(Me.cmbTipoMensaje6)
        Me.Controls.Add(Me.txtDetalleMensaje6)
        Me.Controls.Add(Me.txtArchivo6)
        Me.Controls.Add(Me.cmbTipoMensaje5)
        Me.Controls.Add(Me.txtDetalleMensaje5)
        Me.Controls.Add(Me.txtArchivo5)
        Me.Controls.Add(Me.cmbTipoMensaje4)
        Me.Controls.Add(Me.txtDetalleMensaje4)
        Me.Controls.Add(Me.txtArchivo4)
        Me.Controls.Add(Me.lblRespuesta3)
        Me.Controls.Add(Me.lblRespuesta2)
        Me.Controls.Add(Me.lblRespuesta)
        Me.Controls.Add(Me.cmbTipoMensaje3)
        Me.Controls.Add(Me.txtDetalleMensaje3)
        Me.Controls.Add(Me.txtArchivo3)
        Me.Controls.Add(Me.cmbTipoMensaje2)
        Me.Controls.Add(Me.txtDetalleMensaje2)
        Me.Controls.Add(Me.txtArchivo2)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnSeleccionarArchivo)
        Me.Controls.Add(Me.cmbTipoMensaje)
        Me.Controls.Add(Me.txtDetalleMensaje)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtArchivo)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmDocumentosRecepcionMultiples"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Confirmar Documento"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
