<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAfiliadosES
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAfiliadosES))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbinfoge = New System.Windows.Forms.TabPage()
        Me.chkActivo = New System.Windows.Forms.CheckBox()
        Me.grbCredito = New System.Windows.Forms.GroupBox()
        Me.txtDias = New System.Windows.Forms.TextBox()
        Me.lblSaldo = New System.Windows.Forms.Label()
        Me.lblDias = New System.Windows.Forms.Label()
        Me.txtSaldo = New System.Windows.Forms.TextBox()
        Me.txtLimite = New System.Windows.Forms.TextBox()
        Me.lblLimite = New System.Windows.Forms.Label()
        Me.btnprocesarGeneral = New System.Windows.Forms.Button()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkCredito = New System.Windows.Forms.CheckBox()
        Me.lblDireccion = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDireccion = New System.Windows.Forms.TextBox()
        Me.txtNomCliente = New System.Windows.Forms.TextBox()
        Me.txtTeléfono = New System.Windows.Forms.TextBox()
        Me.txtNumIdentificacion = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.drpTipoIdentifica = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel = New System.Windows.Forms.TabControl()
        Me.MenuCategorias.SuspendLayout()
        Me.tbinfoge.SuspendLayout()
        Me.grbCredito.SuspendLayout()
        Me.Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(868, 28)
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
        'tbinfoge
        '
        Me.tbinfoge.Controls.Add(Me.chkActivo)
        Me.tbinfoge.Controls.Add(Me.grbCredito)
        Me.tbinfoge.Controls.Add(Me.btnprocesarGeneral)
        Me.tbinfoge.Controls.Add(Me.txtCodigo)
        Me.tbinfoge.Controls.Add(Me.Label1)
        Me.tbinfoge.Controls.Add(Me.Label4)
        Me.tbinfoge.Controls.Add(Me.chkCredito)
        Me.tbinfoge.Controls.Add(Me.lblDireccion)
        Me.tbinfoge.Controls.Add(Me.Label5)
        Me.tbinfoge.Controls.Add(Me.txtDireccion)
        Me.tbinfoge.Controls.Add(Me.txtNomCliente)
        Me.tbinfoge.Controls.Add(Me.txtTeléfono)
        Me.tbinfoge.Controls.Add(Me.txtNumIdentificacion)
        Me.tbinfoge.Controls.Add(Me.Label3)
        Me.tbinfoge.Controls.Add(Me.drpTipoIdentifica)
        Me.tbinfoge.Controls.Add(Me.Label2)
        Me.tbinfoge.Location = New System.Drawing.Point(4, 22)
        Me.tbinfoge.Name = "tbinfoge"
        Me.tbinfoge.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tbinfoge.Size = New System.Drawing.Size(800, 234)
        Me.tbinfoge.TabIndex = 0
        Me.tbinfoge.Text = "Informacion General"
        Me.tbinfoge.UseVisualStyleBackColor = True
        '
        'chkActivo
        '
        Me.chkActivo.AutoSize = True
        Me.chkActivo.Checked = True
        Me.chkActivo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActivo.Location = New System.Drawing.Point(430, 141)
        Me.chkActivo.Name = "chkActivo"
        Me.chkActivo.Size = New System.Drawing.Size(56, 17)
        Me.chkActivo.TabIndex = 6
        Me.chkActivo.Text = "Activo"
        Me.chkActivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkActivo.UseVisualStyleBackColor = True
        '
        'grbCredito
        '
        Me.grbCredito.Controls.Add(Me.txtDias)
        Me.grbCredito.Controls.Add(Me.lblSaldo)
        Me.grbCredito.Controls.Add(Me.lblDias)
        Me.grbCredito.Controls.Add(Me.txtSaldo)
        Me.grbCredito.Controls.Add(Me.txtLimite)
        Me.grbCredito.Controls.Add(Me.lblLimite)
        Me.grbCredito.Enabled = False
        Me.grbCredito.Location = New System.Drawing.Point(524, 46)
        Me.grbCredito.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.grbCredito.Name = "grbCredito"
        Me.grbCredito.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.grbCredito.Size = New System.Drawing.Size(253, 126)
        Me.grbCredito.TabIndex = 35
        Me.grbCredito.TabStop = False
        Me.grbCredito.Text = "Datos Crédito"
        '
        'txtDias
        '
        Me.txtDias.Location = New System.Drawing.Point(84, 61)
        Me.txtDias.MaxLength = 50
        Me.txtDias.Name = "txtDias"
        Me.txtDias.Size = New System.Drawing.Size(108, 20)
        Me.txtDias.TabIndex = 9
        Me.txtDias.Text = "0"
        '
        'lblSaldo
        '
        Me.lblSaldo.AutoSize = True
        Me.lblSaldo.Location = New System.Drawing.Point(33, 96)
        Me.lblSaldo.Name = "lblSaldo"
        Me.lblSaldo.Size = New System.Drawing.Size(37, 13)
        Me.lblSaldo.TabIndex = 18
        Me.lblSaldo.Text = "Saldo:"
        '
        'lblDias
        '
        Me.lblDias.AutoSize = True
        Me.lblDias.Location = New System.Drawing.Point(33, 63)
        Me.lblDias.Name = "lblDias"
        Me.lblDias.Size = New System.Drawing.Size(33, 13)
        Me.lblDias.TabIndex = 16
        Me.lblDias.Text = "Días:"
        '
        'txtSaldo
        '
        Me.txtSaldo.Location = New System.Drawing.Point(84, 92)
        Me.txtSaldo.MaxLength = 50
        Me.txtSaldo.Name = "txtSaldo"
        Me.txtSaldo.ReadOnly = True
        Me.txtSaldo.Size = New System.Drawing.Size(108, 20)
        Me.txtSaldo.TabIndex = 10
        Me.txtSaldo.Text = "0"
        '
        'txtLimite
        '
        Me.txtLimite.Location = New System.Drawing.Point(84, 28)
        Me.txtLimite.MaxLength = 50
        Me.txtLimite.Name = "txtLimite"
        Me.txtLimite.Size = New System.Drawing.Size(108, 20)
        Me.txtLimite.TabIndex = 8
        Me.txtLimite.Text = "0"
        '
        'lblLimite
        '
        Me.lblLimite.AutoSize = True
        Me.lblLimite.Location = New System.Drawing.Point(27, 28)
        Me.lblLimite.Name = "lblLimite"
        Me.lblLimite.Size = New System.Drawing.Size(41, 13)
        Me.lblLimite.TabIndex = 14
        Me.lblLimite.Text = "Líimite:"
        '
        'btnprocesarGeneral
        '
        Me.btnprocesarGeneral.Location = New System.Drawing.Point(701, 192)
        Me.btnprocesarGeneral.Name = "btnprocesarGeneral"
        Me.btnprocesarGeneral.Size = New System.Drawing.Size(75, 23)
        Me.btnprocesarGeneral.TabIndex = 11
        Me.btnprocesarGeneral.Text = "Procesar"
        Me.btnprocesarGeneral.UseVisualStyleBackColor = True
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(112, 24)
        Me.txtCodigo.MaxLength = 10
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(148, 20)
        Me.txtCodigo.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "N° Identificación:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(59, 138)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Nombre:"
        '
        'chkCredito
        '
        Me.chkCredito.AutoSize = True
        Me.chkCredito.Location = New System.Drawing.Point(524, 24)
        Me.chkCredito.Name = "chkCredito"
        Me.chkCredito.Size = New System.Drawing.Size(59, 17)
        Me.chkCredito.TabIndex = 7
        Me.chkCredito.Text = "Crédito"
        Me.chkCredito.UseVisualStyleBackColor = True
        '
        'lblDireccion
        '
        Me.lblDireccion.AutoSize = True
        Me.lblDireccion.Location = New System.Drawing.Point(274, 24)
        Me.lblDireccion.Name = "lblDireccion"
        Me.lblDireccion.Size = New System.Drawing.Size(55, 13)
        Me.lblDireccion.TabIndex = 33
        Me.lblDireccion.Text = "Dirección:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Tipo Identificación:"
        '
        'txtDireccion
        '
        Me.txtDireccion.Location = New System.Drawing.Point(334, 22)
        Me.txtDireccion.MaxLength = 500
        Me.txtDireccion.Multiline = True
        Me.txtDireccion.Name = "txtDireccion"
        Me.txtDireccion.Size = New System.Drawing.Size(148, 58)
        Me.txtDireccion.TabIndex = 4
        '
        'txtNomCliente
        '
        Me.txtNomCliente.Location = New System.Drawing.Point(112, 134)
        Me.txtNomCliente.MaxLength = 100
        Me.txtNomCliente.Name = "txtNomCliente"
        Me.txtNomCliente.Size = New System.Drawing.Size(148, 20)
        Me.txtNomCliente.TabIndex = 3
        '
        'txtTeléfono
        '
        Me.txtTeléfono.Location = New System.Drawing.Point(334, 103)
        Me.txtTeléfono.MaxLength = 100
        Me.txtTeléfono.Name = "txtTeléfono"
        Me.txtTeléfono.Size = New System.Drawing.Size(148, 20)
        Me.txtTeléfono.TabIndex = 5
        '
        'txtNumIdentificacion
        '
        Me.txtNumIdentificacion.Location = New System.Drawing.Point(112, 98)
        Me.txtNumIdentificacion.MaxLength = 12
        Me.txtNumIdentificacion.Name = "txtNumIdentificacion"
        Me.txtNumIdentificacion.Size = New System.Drawing.Size(148, 20)
        Me.txtNumIdentificacion.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(277, 107)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "Teléfono:"
        '
        'drpTipoIdentifica
        '
        Me.drpTipoIdentifica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpTipoIdentifica.FormattingEnabled = True
        Me.drpTipoIdentifica.Location = New System.Drawing.Point(112, 59)
        Me.drpTipoIdentifica.Name = "drpTipoIdentifica"
        Me.drpTipoIdentifica.Size = New System.Drawing.Size(148, 21)
        Me.drpTipoIdentifica.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(59, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Código:"
        '
        'Panel
        '
        Me.Panel.Controls.Add(Me.tbinfoge)
        Me.Panel.Location = New System.Drawing.Point(34, 40)
        Me.Panel.Name = "Panel"
        Me.Panel.SelectedIndex = 0
        Me.Panel.Size = New System.Drawing.Size(808, 260)
        Me.Panel.TabIndex = 8
        '
        'frmAfiliadosES
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(868, 326)
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmAfiliadosES"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Expediente Afiliado"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.tbinfoge.ResumeLayout(False)
        Me.tbinfoge.PerformLayout()
        Me.grbCredito.ResumeLayout(False)
        Me.grbCredito.PerformLayout()
        Me.Panel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tbinfoge As TabPage
    Friend WithEvents Panel As TabControl
    Friend WithEvents grbCredito As GroupBox
    Friend WithEvents txtDias As TextBox
    Friend WithEvents lblSaldo As Label
    Friend WithEvents lblDias As Label
    Friend WithEvents txtSaldo As TextBox
    Friend WithEvents txtLimite As TextBox
    Friend WithEvents lblLimite As Label
    Friend WithEvents btnprocesarGeneral As Button
    Friend WithEvents txtCodigo As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents chkCredito As CheckBox
    Friend WithEvents lblDireccion As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtDireccion As TextBox
    Friend WithEvents txtNomCliente As TextBox
    Friend WithEvents txtTeléfono As TextBox
    Friend WithEvents txtNumIdentificacion As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents drpTipoIdentifica As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents chkActivo As CheckBox
End Class
