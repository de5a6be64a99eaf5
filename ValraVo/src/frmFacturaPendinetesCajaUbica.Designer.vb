<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFacturaPendinetesCajaUbica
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFacturaPendinetesCajaUbica))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.EditarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn_mirar = New System.Windows.Forms.Button()
        Me.DGVEntradaSalida = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblVVTotalVentaNeta = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblcantArticulos = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblVVTotaldesc = New System.Windows.Forms.Label()
        Me.lblVVTotalventa = New System.Windows.Forms.Label()
        Me.MenuCategorias.SuspendLayout()
        CType(Me.DGVEntradaSalida, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditarToolStripMenuItem, Me.ExportarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuCategorias.Size = New System.Drawing.Size(1627, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'EditarToolStripMenuItem
        '
        Me.EditarToolStripMenuItem.Image = CType(resources.GetObject("EditarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EditarToolStripMenuItem.Name = "EditarToolStripMenuItem"
        Me.EditarToolStripMenuItem.Size = New System.Drawing.Size(154, 24)
        Me.EditarToolStripMenuItem.Text = "Pagar | Modificar"
        '
        'ExportarToolStripMenuItem
        '
        Me.ExportarToolStripMenuItem.Image = CType(resources.GetObject("ExportarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportarToolStripMenuItem.Name = "ExportarToolStripMenuItem"
        Me.ExportarToolStripMenuItem.Size = New System.Drawing.Size(97, 24)
        Me.ExportarToolStripMenuItem.Text = "Exportar"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(70, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'btn_mirar
        '
        Me.btn_mirar.Location = New System.Drawing.Point(16, 33)
        Me.btn_mirar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btn_mirar.Name = "btn_mirar"
        Me.btn_mirar.Size = New System.Drawing.Size(193, 28)
        Me.btn_mirar.TabIndex = 29
        Me.btn_mirar.Text = "[F1] ACTUALIZAR"
        Me.btn_mirar.UseVisualStyleBackColor = True
        '
        'DGVEntradaSalida
        '
        Me.DGVEntradaSalida.AllowUserToAddRows = False
        Me.DGVEntradaSalida.AllowUserToDeleteRows = False
        Me.DGVEntradaSalida.AllowUserToOrderColumns = True
        Me.DGVEntradaSalida.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVEntradaSalida.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVEntradaSalida.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVEntradaSalida.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVEntradaSalida.Location = New System.Drawing.Point(16, 69)
        Me.DGVEntradaSalida.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DGVEntradaSalida.Name = "DGVEntradaSalida"
        Me.DGVEntradaSalida.ReadOnly = True
        Me.DGVEntradaSalida.Size = New System.Drawing.Size(1595, 475)
        Me.DGVEntradaSalida.TabIndex = 30
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.lblVVTotalVentaNeta)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblcantArticulos)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lblVVTotaldesc)
        Me.GroupBox1.Controls.Add(Me.lblVVTotalventa)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 560)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(655, 124)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Resumen Informativo"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(520, 89)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 20)
        Me.Label7.TabIndex = 61
        Me.Label7.Text = "CRC"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(44, 89)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(146, 20)
        Me.Label12.TabIndex = 60
        Me.Label12.Text = "Total Pendiente:"
        '
        'lblVVTotalVentaNeta
        '
        Me.lblVVTotalVentaNeta.AutoSize = True
        Me.lblVVTotalVentaNeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVVTotalVentaNeta.ForeColor = System.Drawing.Color.Red
        Me.lblVVTotalVentaNeta.Location = New System.Drawing.Point(299, 89)
        Me.lblVVTotalVentaNeta.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVTotalVentaNeta.Name = "lblVVTotalVentaNeta"
        Me.lblVVTotalVentaNeta.Size = New System.Drawing.Size(19, 20)
        Me.lblVVTotalVentaNeta.TabIndex = 59
        Me.lblVVTotalVentaNeta.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(83, 26)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(118, 20)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Cant Ventas:"
        '
        'lblcantArticulos
        '
        Me.lblcantArticulos.AutoSize = True
        Me.lblcantArticulos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcantArticulos.ForeColor = System.Drawing.Color.Black
        Me.lblcantArticulos.Location = New System.Drawing.Point(299, 26)
        Me.lblcantArticulos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblcantArticulos.Name = "lblcantArticulos"
        Me.lblcantArticulos.Size = New System.Drawing.Size(19, 20)
        Me.lblcantArticulos.TabIndex = 53
        Me.lblcantArticulos.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(520, 47)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 20)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "CRC"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(520, 66)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 20)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "CRC"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(55, 66)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(135, 20)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Total Abonado:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(85, 47)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(111, 20)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "Total Venta:"
        '
        'lblVVTotaldesc
        '
        Me.lblVVTotaldesc.AutoSize = True
        Me.lblVVTotaldesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVVTotaldesc.ForeColor = System.Drawing.Color.Green
        Me.lblVVTotaldesc.Location = New System.Drawing.Point(299, 66)
        Me.lblVVTotaldesc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVTotaldesc.Name = "lblVVTotaldesc"
        Me.lblVVTotaldesc.Size = New System.Drawing.Size(19, 20)
        Me.lblVVTotaldesc.TabIndex = 32
        Me.lblVVTotaldesc.Text = "0"
        '
        'lblVVTotalventa
        '
        Me.lblVVTotalventa.AutoSize = True
        Me.lblVVTotalventa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVVTotalventa.ForeColor = System.Drawing.Color.Red
        Me.lblVVTotalventa.Location = New System.Drawing.Point(299, 47)
        Me.lblVVTotalventa.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVTotalventa.Name = "lblVVTotalventa"
        Me.lblVVTotalventa.Size = New System.Drawing.Size(19, 20)
        Me.lblVVTotalventa.TabIndex = 31
        Me.lblVVTotalventa.Text = "0"
        '
        'frmFacturaPendinetesCajaUbica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1627, 690)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DGVEntradaSalida)
        Me.Controls.Add(Me.btn_mirar)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuCategorias
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmFacturaPendinetesCajaUbica"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Facturas Pendientes Cobro del Día"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        CType(Me.DGVEntradaSalida, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ExportarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btn_mirar As Button
    Friend WithEvents DGVEntradaSalida As DataGridView
    Friend WithEvents EditarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents lblVVTotalVentaNeta As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblcantArticulos As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents lblVVTotaldesc As Label
    Friend WithEvents lblVVTotalventa As Label
End Class
