<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAperturaCaja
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAperturaCaja))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn_registro = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtfecha = New System.Windows.Forms.TextBox()
        Me.txtmonto = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtcedula = New System.Windows.Forms.TextBox()
        Me.CBUbicacLocaliza = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtterminal = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtsucursal = New System.Windows.Forms.TextBox()
        Me.btn_cerrarf = New System.Windows.Forms.Button()
        Me.MenuCategorias.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.Color.Transparent
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(501, 28)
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
        'btn_registro
        '
        Me.btn_registro.Location = New System.Drawing.Point(27, 273)
        Me.btn_registro.Name = "btn_registro"
        Me.btn_registro.Size = New System.Drawing.Size(453, 23)
        Me.btn_registro.TabIndex = 500
        Me.btn_registro.Text = "[F1] ABRIR CAJA DIARIA"
        Me.btn_registro.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtfecha)
        Me.GroupBox2.Controls.Add(Me.txtmonto)
        Me.GroupBox2.Location = New System.Drawing.Point(27, 185)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(453, 79)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Información Apertura"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(244, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 15)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Fecha:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(33, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 15)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Monto Inicio:"
        '
        'txtfecha
        '
        Me.txtfecha.Location = New System.Drawing.Point(243, 38)
        Me.txtfecha.MaxLength = 5
        Me.txtfecha.Name = "txtfecha"
        Me.txtfecha.Size = New System.Drawing.Size(185, 20)
        Me.txtfecha.TabIndex = 41
        '
        'txtmonto
        '
        Me.txtmonto.Location = New System.Drawing.Point(35, 38)
        Me.txtmonto.MaxLength = 8
        Me.txtmonto.Name = "txtmonto"
        Me.txtmonto.Size = New System.Drawing.Size(185, 20)
        Me.txtmonto.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.txtcedula)
        Me.GroupBox4.Controls.Add(Me.CBUbicacLocaliza)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtterminal)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.txtsucursal)
        Me.GroupBox4.Location = New System.Drawing.Point(27, 43)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(453, 136)
        Me.GroupBox4.TabIndex = 35
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Información Usuario"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(241, 77)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 15)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "Cedula / Usuario:"
        '
        'txtcedula
        '
        Me.txtcedula.Location = New System.Drawing.Point(244, 93)
        Me.txtcedula.MaxLength = 25
        Me.txtcedula.Name = "txtcedula"
        Me.txtcedula.Size = New System.Drawing.Size(184, 20)
        Me.txtcedula.TabIndex = 39
        '
        'CBUbicacLocaliza
        '
        Me.CBUbicacLocaliza.FormattingEnabled = True
        Me.CBUbicacLocaliza.Location = New System.Drawing.Point(31, 93)
        Me.CBUbicacLocaliza.Name = "CBUbicacLocaliza"
        Me.CBUbicacLocaliza.Size = New System.Drawing.Size(185, 21)
        Me.CBUbicacLocaliza.TabIndex = 38
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(246, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 15)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "N terminal:"
        '
        'txtterminal
        '
        Me.txtterminal.Location = New System.Drawing.Point(245, 44)
        Me.txtterminal.MaxLength = 5
        Me.txtterminal.Name = "txtterminal"
        Me.txtterminal.Size = New System.Drawing.Size(185, 20)
        Me.txtterminal.TabIndex = 35
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(29, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(143, 15)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Ubicación / Localización:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(30, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 15)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Sucursal"
        '
        'txtsucursal
        '
        Me.txtsucursal.Location = New System.Drawing.Point(33, 44)
        Me.txtsucursal.MaxLength = 3
        Me.txtsucursal.Name = "txtsucursal"
        Me.txtsucursal.Size = New System.Drawing.Size(184, 20)
        Me.txtsucursal.TabIndex = 20
        '
        'btn_cerrarf
        '
        Me.btn_cerrarf.Location = New System.Drawing.Point(27, 305)
        Me.btn_cerrarf.Name = "btn_cerrarf"
        Me.btn_cerrarf.Size = New System.Drawing.Size(453, 23)
        Me.btn_cerrarf.TabIndex = 503
        Me.btn_cerrarf.Text = "[F9] CERRAR "
        Me.btn_cerrarf.UseVisualStyleBackColor = True
        '
        'frmAperturaCaja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(501, 340)
        Me.Controls.Add(Me.btn_cerrarf)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btn_registro)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmAperturaCaja"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Apertura de Caja Diaria"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btn_registro As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtmonto As TextBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtterminal As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents txtsucursal As TextBox
    Friend WithEvents CBUbicacLocaliza As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtcedula As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtfecha As TextBox
    Friend WithEvents btn_cerrarf As Button
End Class
