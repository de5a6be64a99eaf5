<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParametrosCorreoPersonalizado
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParametrosCorreoPersonalizado))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtServidor = New System.Windows.Forms.TextBox()
        Me.ckbAceptaConfigurar = New System.Windows.Forms.CheckBox()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPuerto = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCuentaCorreo = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ckbEnvioActivo = New System.Windows.Forms.CheckBox()
        Me.tbxCorreoTest = New System.Windows.Forms.TextBox()
        Me.btnEnviarCorreoTest = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.MenuCategorias.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(456, 24)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Servidor Smtp:"
        '
        'txtServidor
        '
        Me.txtServidor.Location = New System.Drawing.Point(97, 43)
        Me.txtServidor.MaxLength = 250
        Me.txtServidor.Name = "txtServidor"
        Me.txtServidor.Size = New System.Drawing.Size(264, 20)
        Me.txtServidor.TabIndex = 3
        '
        'ckbAceptaConfigurar
        '
        Me.ckbAceptaConfigurar.Location = New System.Drawing.Point(26, 190)
        Me.ckbAceptaConfigurar.Name = "ckbAceptaConfigurar"
        Me.ckbAceptaConfigurar.Size = New System.Drawing.Size(350, 96)
        Me.ckbAceptaConfigurar.TabIndex = 7
        Me.ckbAceptaConfigurar.Text = resources.GetString("ckbAceptaConfigurar.Text")
        Me.ckbAceptaConfigurar.UseVisualStyleBackColor = True
        '
        'ProcesarToolStripMenuItem
        '
        Me.ProcesarToolStripMenuItem.Image = CType(resources.GetObject("ProcesarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProcesarToolStripMenuItem.Name = "ProcesarToolStripMenuItem"
        Me.ProcesarToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.ProcesarToolStripMenuItem.Text = "Procesar"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Puerto Smtp:"
        '
        'txtPuerto
        '
        Me.txtPuerto.Location = New System.Drawing.Point(97, 81)
        Me.txtPuerto.MaxLength = 250
        Me.txtPuerto.Name = "txtPuerto"
        Me.txtPuerto.Size = New System.Drawing.Size(264, 20)
        Me.txtPuerto.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(56, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Email:"
        '
        'txtCuentaCorreo
        '
        Me.txtCuentaCorreo.Location = New System.Drawing.Point(97, 120)
        Me.txtCuentaCorreo.MaxLength = 250
        Me.txtCuentaCorreo.Name = "txtCuentaCorreo"
        Me.txtCuentaCorreo.Size = New System.Drawing.Size(264, 20)
        Me.txtCuentaCorreo.TabIndex = 13
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(97, 157)
        Me.txtPassword.MaxLength = 250
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(264, 20)
        Me.txtPassword.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(35, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Password:"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(23, 38)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(406, 383)
        Me.TabControl1.TabIndex = 16
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.btnEnviarCorreoTest)
        Me.TabPage2.Controls.Add(Me.tbxCorreoTest)
        Me.TabPage2.Controls.Add(Me.ckbEnvioActivo)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.txtPassword)
        Me.TabPage2.Controls.Add(Me.txtServidor)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.ckbAceptaConfigurar)
        Me.TabPage2.Controls.Add(Me.txtCuentaCorreo)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.txtPuerto)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(398, 357)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Configurar"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ckbEnvioActivo
        '
        Me.ckbEnvioActivo.Location = New System.Drawing.Point(301, 6)
        Me.ckbEnvioActivo.Name = "ckbEnvioActivo"
        Me.ckbEnvioActivo.Size = New System.Drawing.Size(60, 27)
        Me.ckbEnvioActivo.TabIndex = 16
        Me.ckbEnvioActivo.Text = "Activo"
        Me.ckbEnvioActivo.UseVisualStyleBackColor = True
        '
        'tbxCorreoTest
        '
        Me.tbxCorreoTest.Location = New System.Drawing.Point(97, 289)
        Me.tbxCorreoTest.MaxLength = 250
        Me.tbxCorreoTest.Name = "tbxCorreoTest"
        Me.tbxCorreoTest.Size = New System.Drawing.Size(264, 20)
        Me.tbxCorreoTest.TabIndex = 17
        '
        'btnEnviarCorreoTest
        '
        Me.btnEnviarCorreoTest.Location = New System.Drawing.Point(97, 315)
        Me.btnEnviarCorreoTest.Name = "btnEnviarCorreoTest"
        Me.btnEnviarCorreoTest.Size = New System.Drawing.Size(264, 23)
        Me.btnEnviarCorreoTest.TabIndex = 18
        Me.btnEnviarCorreoTest.Text = "Testear Configuración Guardada"
        Me.btnEnviarCorreoTest.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(23, 292)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Correo Test:"
        '
        'frmParametrosCorreoPersonalizado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(456, 433)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmParametrosCorreoPersonalizado"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración Cuenta Correo Personalizada"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label2 As Label
    Friend WithEvents txtServidor As TextBox
    Friend WithEvents ckbAceptaConfigurar As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtPuerto As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtCuentaCorreo As TextBox
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents ckbEnvioActivo As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents btnEnviarCorreoTest As Button
    Friend WithEvents tbxCorreoTest As TextBox
End Class
