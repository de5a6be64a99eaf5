<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMesasES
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMesasES))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbxObservaciones = New System.Windows.Forms.TextBox()
        Me.CkbIndActivo = New System.Windows.Forms.CheckBox()
        Me.tbxMesaId = New System.Windows.Forms.TextBox()
        Me.tbxMesaNombre = New System.Windows.Forms.TextBox()
        Me.chbxActivo = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CBUbicacion = New System.Windows.Forms.ComboBox()
        Me.MenuCategorias.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(338, 24)
        Me.MenuCategorias.TabIndex = 1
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
        'tbxObservaciones
        '
        Me.tbxObservaciones.Location = New System.Drawing.Point(12, 142)
        Me.tbxObservaciones.MaxLength = 900
        Me.tbxObservaciones.Multiline = True
        Me.tbxObservaciones.Name = "tbxObservaciones"
        Me.tbxObservaciones.Size = New System.Drawing.Size(314, 80)
        Me.tbxObservaciones.TabIndex = 4
        '
        'CkbIndActivo
        '
        Me.CkbIndActivo.AutoSize = True
        Me.CkbIndActivo.Location = New System.Drawing.Point(494, 55)
        Me.CkbIndActivo.Name = "CkbIndActivo"
        Me.CkbIndActivo.Size = New System.Drawing.Size(56, 17)
        Me.CkbIndActivo.TabIndex = 11
        Me.CkbIndActivo.Text = "Activo"
        Me.CkbIndActivo.UseVisualStyleBackColor = True
        '
        'tbxMesaId
        '
        Me.tbxMesaId.Location = New System.Drawing.Point(12, 53)
        Me.tbxMesaId.MaxLength = 250
        Me.tbxMesaId.Name = "tbxMesaId"
        Me.tbxMesaId.Size = New System.Drawing.Size(81, 20)
        Me.tbxMesaId.TabIndex = 1
        '
        'tbxMesaNombre
        '
        Me.tbxMesaNombre.Location = New System.Drawing.Point(99, 53)
        Me.tbxMesaNombre.MaxLength = 250
        Me.tbxMesaNombre.Name = "tbxMesaNombre"
        Me.tbxMesaNombre.Size = New System.Drawing.Size(227, 20)
        Me.tbxMesaNombre.TabIndex = 2
        '
        'chbxActivo
        '
        Me.chbxActivo.AutoSize = True
        Me.chbxActivo.Checked = True
        Me.chbxActivo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbxActivo.Location = New System.Drawing.Point(270, 7)
        Me.chbxActivo.Name = "chbxActivo"
        Me.chbxActivo.Size = New System.Drawing.Size(56, 17)
        Me.chbxActivo.TabIndex = 5
        Me.chbxActivo.Text = "Activo"
        Me.chbxActivo.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Observaciones:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Identificador"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(99, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Nombre Opción:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "Ubicación:"
        '
        'CBUbicacion
        '
        Me.CBUbicacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUbicacion.FormattingEnabled = True
        Me.CBUbicacion.Location = New System.Drawing.Point(79, 88)
        Me.CBUbicacion.Name = "CBUbicacion"
        Me.CBUbicacion.Size = New System.Drawing.Size(247, 21)
        Me.CBUbicacion.TabIndex = 3
        '
        'frmMesasES
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(338, 237)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CBUbicacion)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chbxActivo)
        Me.Controls.Add(Me.tbxMesaNombre)
        Me.Controls.Add(Me.tbxObservaciones)
        Me.Controls.Add(Me.CkbIndActivo)
        Me.Controls.Add(Me.tbxMesaId)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMesasES"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMesasES"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tbxObservaciones As TextBox
    Friend WithEvents CkbIndActivo As CheckBox
    Friend WithEvents tbxMesaId As TextBox
    Friend WithEvents tbxMesaNombre As TextBox
    Friend WithEvents chbxActivo As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label7 As Label
    Public WithEvents CBUbicacion As ComboBox
End Class
