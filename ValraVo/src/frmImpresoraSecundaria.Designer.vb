<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImpresoraSecundaria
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImpresoraSecundaria))
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CBUbicacion = New System.Windows.Forms.ComboBox()
        Me.cboPapel = New System.Windows.Forms.ComboBox()
        Me.chbCortarPapel = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNombreImpresora = New System.Windows.Forms.TextBox()
        Me.tbxIdImpresoraCliente = New System.Windows.Forms.TextBox()
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cb_tipo_print = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox5.SuspendLayout()
        Me.MenuCategorias.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.cb_tipo_print)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.CBUbicacion)
        Me.GroupBox5.Controls.Add(Me.cboPapel)
        Me.GroupBox5.Controls.Add(Me.chbCortarPapel)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.txtNombreImpresora)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 32)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(542, 140)
        Me.GroupBox5.TabIndex = 40
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Información de Impresión"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(367, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 48
        Me.Label7.Text = "Ubicación:"
        '
        'CBUbicacion
        '
        Me.CBUbicacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUbicacion.FormattingEnabled = True
        Me.CBUbicacion.Location = New System.Drawing.Point(370, 43)
        Me.CBUbicacion.Name = "CBUbicacion"
        Me.CBUbicacion.Size = New System.Drawing.Size(159, 21)
        Me.CBUbicacion.TabIndex = 47
        '
        'cboPapel
        '
        Me.cboPapel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPapel.FormattingEnabled = True
        Me.cboPapel.Location = New System.Drawing.Point(245, 43)
        Me.cboPapel.Name = "cboPapel"
        Me.cboPapel.Size = New System.Drawing.Size(97, 21)
        Me.cboPapel.TabIndex = 14
        '
        'chbCortarPapel
        '
        Me.chbCortarPapel.AutoSize = True
        Me.chbCortarPapel.Checked = True
        Me.chbCortarPapel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCortarPapel.Location = New System.Drawing.Point(33, 75)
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
        Me.Label4.Location = New System.Drawing.Point(242, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Tamaño del Papel:"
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
        'tbxIdImpresoraCliente
        '
        Me.tbxIdImpresoraCliente.Location = New System.Drawing.Point(12, 178)
        Me.tbxIdImpresoraCliente.MaxLength = 250
        Me.tbxIdImpresoraCliente.Name = "tbxIdImpresoraCliente"
        Me.tbxIdImpresoraCliente.Size = New System.Drawing.Size(65, 20)
        Me.tbxIdImpresoraCliente.TabIndex = 37
        Me.tbxIdImpresoraCliente.Visible = False
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(565, 24)
        Me.MenuCategorias.TabIndex = 57
        Me.MenuCategorias.Text = "MenuStrip1"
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
        'cb_tipo_print
        '
        Me.cb_tipo_print.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_tipo_print.FormattingEnabled = True
        Me.cb_tipo_print.Items.AddRange(New Object() {"DOBLE-FUNCION", "IMPRESORA1", "IMPRESORA2"})
        Me.cb_tipo_print.Location = New System.Drawing.Point(245, 92)
        Me.cb_tipo_print.Name = "cb_tipo_print"
        Me.cb_tipo_print.Size = New System.Drawing.Size(97, 21)
        Me.cb_tipo_print.TabIndex = 49
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(242, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Tipo Impresion:"
        '
        'frmImpresoraSecundaria
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(565, 181)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Controls.Add(Me.tbxIdImpresoraCliente)
        Me.Controls.Add(Me.GroupBox5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImpresoraSecundaria"
        Me.Text = "Configurar Impresora Secundaria"
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents cboPapel As ComboBox
    Friend WithEvents chbCortarPapel As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtNombreImpresora As TextBox
    Friend WithEvents tbxIdImpresoraCliente As TextBox
    Friend WithEvents Label7 As Label
    Public WithEvents CBUbicacion As ComboBox
    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cb_tipo_print As ComboBox
    Friend WithEvents Label1 As Label
End Class
