<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCuentasFormasPagoES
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCuentasFormasPagoES))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNomCategoria = New System.Windows.Forms.TextBox()
        Me.CkbIndActivo = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.ddlMediosPago = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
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
        Me.MenuCategorias.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuCategorias.Size = New System.Drawing.Size(697, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ProcesarToolStripMenuItem
        '
        Me.ProcesarToolStripMenuItem.Image = CType(resources.GetObject("ProcesarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProcesarToolStripMenuItem.Name = "ProcesarToolStripMenuItem"
        Me.ProcesarToolStripMenuItem.Size = New System.Drawing.Size(97, 24)
        Me.ProcesarToolStripMenuItem.Text = "Procesar"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(70, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 54)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(196, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Nombre Cuenta / Forma Pago"
        '
        'txtNomCategoria
        '
        Me.txtNomCategoria.Location = New System.Drawing.Point(20, 75)
        Me.txtNomCategoria.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNomCategoria.MaxLength = 250
        Me.txtNomCategoria.Name = "txtNomCategoria"
        Me.txtNomCategoria.Size = New System.Drawing.Size(245, 22)
        Me.txtNomCategoria.TabIndex = 3
        '
        'CkbIndActivo
        '
        Me.CkbIndActivo.AutoSize = True
        Me.CkbIndActivo.Location = New System.Drawing.Point(607, 9)
        Me.CkbIndActivo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CkbIndActivo.Name = "CkbIndActivo"
        Me.CkbIndActivo.Size = New System.Drawing.Size(68, 21)
        Me.CkbIndActivo.TabIndex = 7
        Me.CkbIndActivo.Text = "Activo"
        Me.CkbIndActivo.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(309, 50)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(107, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Observaciones:"
        '
        'txtObservaciones
        '
        Me.txtObservaciones.Location = New System.Drawing.Point(313, 70)
        Me.txtObservaciones.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtObservaciones.MaxLength = 900
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Size = New System.Drawing.Size(351, 115)
        Me.txtObservaciones.TabIndex = 9
        '
        'ddlMediosPago
        '
        Me.ddlMediosPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlMediosPago.FormattingEnabled = True
        Me.ddlMediosPago.Location = New System.Drawing.Point(20, 161)
        Me.ddlMediosPago.Margin = New System.Windows.Forms.Padding(4)
        Me.ddlMediosPago.Name = "ddlMediosPago"
        Me.ddlMediosPago.Size = New System.Drawing.Size(245, 24)
        Me.ddlMediosPago.TabIndex = 107
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 140)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 17)
        Me.Label1.TabIndex = 106
        Me.Label1.Text = "Medio Pago Relacionado"
        '
        'frmCuentasFormasPagoES
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(697, 249)
        Me.Controls.Add(Me.ddlMediosPago)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtObservaciones)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CkbIndActivo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNomCategoria)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.Name = "frmCuentasFormasPagoES"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cuentas o Formas de Pago"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label2 As Label
    Friend WithEvents txtNomCategoria As TextBox
    Friend WithEvents CkbIndActivo As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtObservaciones As TextBox
    Friend WithEvents ddlMediosPago As ComboBox
    Friend WithEvents Label1 As Label
End Class
