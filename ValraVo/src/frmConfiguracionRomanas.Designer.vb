<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfiguracionRomanas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfiguracionRomanas))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn_registro = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtTerminal = New System.Windows.Forms.TextBox()
        Me.txtsucursal = New System.Windows.Forms.ComboBox()
        Me.CBUbicacLocaliza = New System.Windows.Forms.ComboBox()
        Me.CBIndActivo = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtPuerto = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDireccionIp = New System.Windows.Forms.TextBox()
        Me.btnTestComunicacion = New System.Windows.Forms.Button()
        Me.MenuCategorias.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.Color.Transparent
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(509, 28)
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
        Me.btn_registro.Location = New System.Drawing.Point(276, 344)
        Me.btn_registro.Name = "btn_registro"
        Me.btn_registro.Size = New System.Drawing.Size(155, 23)
        Me.btn_registro.TabIndex = 16
        Me.btn_registro.Text = "PROCESAR"
        Me.btn_registro.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.txtTerminal)
        Me.GroupBox4.Controls.Add(Me.txtsucursal)
        Me.GroupBox4.Controls.Add(Me.CBUbicacLocaliza)
        Me.GroupBox4.Controls.Add(Me.CBIndActivo)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Location = New System.Drawing.Point(27, 173)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(453, 150)
        Me.GroupBox4.TabIndex = 35
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Información Usuario"
        '
        'txtTerminal
        '
        Me.txtTerminal.Enabled = False
        Me.txtTerminal.Location = New System.Drawing.Point(245, 45)
        Me.txtTerminal.MaxLength = 250
        Me.txtTerminal.Name = "txtTerminal"
        Me.txtTerminal.Size = New System.Drawing.Size(184, 20)
        Me.txtTerminal.TabIndex = 38
        '
        'txtsucursal
        '
        Me.txtsucursal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtsucursal.FormattingEnabled = True
        Me.txtsucursal.Location = New System.Drawing.Point(33, 44)
        Me.txtsucursal.Name = "txtsucursal"
        Me.txtsucursal.Size = New System.Drawing.Size(184, 21)
        Me.txtsucursal.TabIndex = 105
        '
        'CBUbicacLocaliza
        '
        Me.CBUbicacLocaliza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUbicacLocaliza.FormattingEnabled = True
        Me.CBUbicacLocaliza.Location = New System.Drawing.Point(31, 93)
        Me.CBUbicacLocaliza.Name = "CBUbicacLocaliza"
        Me.CBUbicacLocaliza.Size = New System.Drawing.Size(185, 21)
        Me.CBUbicacLocaliza.TabIndex = 7
        '
        'CBIndActivo
        '
        Me.CBIndActivo.AutoSize = True
        Me.CBIndActivo.Location = New System.Drawing.Point(245, 96)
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
        Me.Label3.Location = New System.Drawing.Point(246, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "N terminal:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(29, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 13)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Ubicación / Localización:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(30, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Sucursal"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.txtPuerto)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.txtDireccionIp)
        Me.GroupBox5.Location = New System.Drawing.Point(27, 56)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(453, 94)
        Me.GroupBox5.TabIndex = 39
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Información de Romana"
        '
        'txtPuerto
        '
        Me.txtPuerto.Location = New System.Drawing.Point(249, 44)
        Me.txtPuerto.MaxLength = 250
        Me.txtPuerto.Name = "txtPuerto"
        Me.txtPuerto.Size = New System.Drawing.Size(184, 20)
        Me.txtPuerto.TabIndex = 37
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(246, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Puerto:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(30, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Direccion IP"
        '
        'txtDireccionIp
        '
        Me.txtDireccionIp.Location = New System.Drawing.Point(33, 44)
        Me.txtDireccionIp.MaxLength = 250
        Me.txtDireccionIp.Name = "txtDireccionIp"
        Me.txtDireccionIp.Size = New System.Drawing.Size(184, 20)
        Me.txtDireccionIp.TabIndex = 13
        '
        'btnTestComunicacion
        '
        Me.btnTestComunicacion.Location = New System.Drawing.Point(58, 344)
        Me.btnTestComunicacion.Name = "btnTestComunicacion"
        Me.btnTestComunicacion.Size = New System.Drawing.Size(157, 23)
        Me.btnTestComunicacion.TabIndex = 40
        Me.btnTestComunicacion.Text = "TEST COMUNICACION"
        Me.btnTestComunicacion.UseVisualStyleBackColor = True
        '
        'frmConfiguracionRomanas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(509, 379)
        Me.Controls.Add(Me.btnTestComunicacion)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btn_registro)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmConfiguracionRomanas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuracion Romanas"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btn_registro As Button
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents CBIndActivo As CheckBox
    Friend WithEvents CBUbicacLocaliza As ComboBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtDireccionIp As TextBox
    Friend WithEvents txtsucursal As ComboBox
    Friend WithEvents txtPuerto As TextBox
    Friend WithEvents btnTestComunicacion As Button
    Friend WithEvents txtTerminal As TextBox
End Class
