<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReporteFacturasAfiliado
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReporteFacturasAfiliado))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.VerFacturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblFechaIni = New System.Windows.Forms.Label()
        Me.lblFechaFin = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboAfiliados = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtBusqueda = New System.Windows.Forms.TextBox()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.btnConsultar = New System.Windows.Forms.Button()
        Me.DGVFacturasAfiliado = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblSaldoTotal = New System.Windows.Forms.Label()
        Me.lblLimiteCredito = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblSaldoGrid = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkAplicarFecha = New System.Windows.Forms.CheckBox()
        Me.MenuCategorias.SuspendLayout()
        CType(Me.DGVFacturasAfiliado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerFacturaToolStripMenuItem, Me.ExportarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuCategorias.Size = New System.Drawing.Size(1170, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'VerFacturaToolStripMenuItem
        '
        Me.VerFacturaToolStripMenuItem.Image = CType(resources.GetObject("VerFacturaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VerFacturaToolStripMenuItem.Name = "VerFacturaToolStripMenuItem"
        Me.VerFacturaToolStripMenuItem.Size = New System.Drawing.Size(113, 24)
        Me.VerFacturaToolStripMenuItem.Text = "Ver Factura"
        '
        'ExportarToolStripMenuItem
        '
        Me.ExportarToolStripMenuItem.Image = CType(resources.GetObject("ExportarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportarToolStripMenuItem.Name = "ExportarToolStripMenuItem"
        Me.ExportarToolStripMenuItem.Size = New System.Drawing.Size(101, 24)
        Me.ExportarToolStripMenuItem.Text = "Exportar "
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(70, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'lblFechaIni
        '
        Me.lblFechaIni.AutoSize = True
        Me.lblFechaIni.Enabled = False
        Me.lblFechaIni.Location = New System.Drawing.Point(169, 52)
        Me.lblFechaIni.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFechaIni.Name = "lblFechaIni"
        Me.lblFechaIni.Size = New System.Drawing.Size(92, 17)
        Me.lblFechaIni.TabIndex = 2
        Me.lblFechaIni.Text = "Fecha Incio : "
        '
        'lblFechaFin
        '
        Me.lblFechaFin.AutoSize = True
        Me.lblFechaFin.Enabled = False
        Me.lblFechaFin.Location = New System.Drawing.Point(419, 52)
        Me.lblFechaFin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFechaFin.Name = "lblFechaFin"
        Me.lblFechaFin.Size = New System.Drawing.Size(78, 17)
        Me.lblFechaFin.TabIndex = 4
        Me.lblFechaFin.Text = "Fecha Fin :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(697, 49)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Afiliado:"
        '
        'cboAfiliados
        '
        Me.cboAfiliados.FormattingEnabled = True
        Me.cboAfiliados.Location = New System.Drawing.Point(763, 49)
        Me.cboAfiliados.Margin = New System.Windows.Forms.Padding(4)
        Me.cboAfiliados.Name = "cboAfiliados"
        Me.cboAfiliados.Size = New System.Drawing.Size(378, 24)
        Me.cboAfiliados.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(93, 84)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 17)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Buscar:"
        '
        'txtBusqueda
        '
        Me.txtBusqueda.Location = New System.Drawing.Point(172, 87)
        Me.txtBusqueda.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBusqueda.MaxLength = 250
        Me.txtBusqueda.Name = "txtBusqueda"
        Me.txtBusqueda.Size = New System.Drawing.Size(325, 22)
        Me.txtBusqueda.TabIndex = 12
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.CustomFormat = "dd/MM/yyyy"
        Me.dtpFechaFin.Enabled = False
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechaFin.Location = New System.Drawing.Point(505, 52)
        Me.dtpFechaFin.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(135, 22)
        Me.dtpFechaFin.TabIndex = 28
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.CustomFormat = "dd/MM/yyyy"
        Me.dtpFechaIni.Enabled = False
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechaIni.Location = New System.Drawing.Point(265, 52)
        Me.dtpFechaIni.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(135, 22)
        Me.dtpFechaIni.TabIndex = 27
        '
        'btnConsultar
        '
        Me.btnConsultar.Location = New System.Drawing.Point(550, 87)
        Me.btnConsultar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.Size = New System.Drawing.Size(90, 28)
        Me.btnConsultar.TabIndex = 29
        Me.btnConsultar.Text = "Consultar"
        Me.btnConsultar.UseVisualStyleBackColor = True
        '
        'DGVFacturasAfiliado
        '
        Me.DGVFacturasAfiliado.AllowUserToAddRows = False
        Me.DGVFacturasAfiliado.AllowUserToDeleteRows = False
        Me.DGVFacturasAfiliado.AllowUserToOrderColumns = True
        Me.DGVFacturasAfiliado.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVFacturasAfiliado.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVFacturasAfiliado.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVFacturasAfiliado.Location = New System.Drawing.Point(21, 133)
        Me.DGVFacturasAfiliado.Margin = New System.Windows.Forms.Padding(4)
        Me.DGVFacturasAfiliado.Name = "DGVFacturasAfiliado"
        Me.DGVFacturasAfiliado.ReadOnly = True
        Me.DGVFacturasAfiliado.Size = New System.Drawing.Size(1120, 390)
        Me.DGVFacturasAfiliado.TabIndex = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(929, 537)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 17)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Saldo Total:"
        '
        'lblSaldoTotal
        '
        Me.lblSaldoTotal.AutoSize = True
        Me.lblSaldoTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaldoTotal.ForeColor = System.Drawing.Color.Red
        Me.lblSaldoTotal.Location = New System.Drawing.Point(1033, 537)
        Me.lblSaldoTotal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSaldoTotal.Name = "lblSaldoTotal"
        Me.lblSaldoTotal.Size = New System.Drawing.Size(17, 17)
        Me.lblSaldoTotal.TabIndex = 32
        Me.lblSaldoTotal.Text = "0"
        '
        'lblLimiteCredito
        '
        Me.lblLimiteCredito.AutoSize = True
        Me.lblLimiteCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimiteCredito.ForeColor = System.Drawing.Color.Red
        Me.lblLimiteCredito.Location = New System.Drawing.Point(760, 537)
        Me.lblLimiteCredito.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLimiteCredito.Name = "lblLimiteCredito"
        Me.lblLimiteCredito.Size = New System.Drawing.Size(17, 17)
        Me.lblLimiteCredito.TabIndex = 34
        Me.lblLimiteCredito.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(616, 537)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 17)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Limite de Crédito:"
        '
        'lblSaldoGrid
        '
        Me.lblSaldoGrid.AutoSize = True
        Me.lblSaldoGrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaldoGrid.ForeColor = System.Drawing.Color.Red
        Me.lblSaldoGrid.Location = New System.Drawing.Point(414, 537)
        Me.lblSaldoGrid.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSaldoGrid.Name = "lblSaldoGrid"
        Me.lblSaldoGrid.Size = New System.Drawing.Size(17, 17)
        Me.lblSaldoGrid.TabIndex = 36
        Me.lblSaldoGrid.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(352, 537)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 17)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Saldo:"
        '
        'chkAplicarFecha
        '
        Me.chkAplicarFecha.AutoSize = True
        Me.chkAplicarFecha.Location = New System.Drawing.Point(21, 51)
        Me.chkAplicarFecha.Name = "chkAplicarFecha"
        Me.chkAplicarFecha.Size = New System.Drawing.Size(138, 21)
        Me.chkAplicarFecha.TabIndex = 37
        Me.chkAplicarFecha.Text = "Filtrar por Fecha:"
        Me.chkAplicarFecha.UseVisualStyleBackColor = True
        '
        'frmReporteFacturasAfiliado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1170, 570)
        Me.Controls.Add(Me.chkAplicarFecha)
        Me.Controls.Add(Me.lblSaldoGrid)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblLimiteCredito)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblSaldoTotal)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.DGVFacturasAfiliado)
        Me.Controls.Add(Me.btnConsultar)
        Me.Controls.Add(Me.dtpFechaFin)
        Me.Controls.Add(Me.dtpFechaIni)
        Me.Controls.Add(Me.txtBusqueda)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboAfiliados)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblFechaFin)
        Me.Controls.Add(Me.lblFechaIni)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmReporteFacturasAfiliado"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Facturas por Afiliado"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        CType(Me.DGVFacturasAfiliado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ExportarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblFechaIni As Label
    Friend WithEvents lblFechaFin As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cboAfiliados As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtBusqueda As TextBox
    Friend WithEvents dtpFechaFin As DateTimePicker
    Friend WithEvents dtpFechaIni As DateTimePicker
    Friend WithEvents btnConsultar As Button
    Friend WithEvents DGVFacturasAfiliado As DataGridView
    Friend WithEvents VerFacturaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label5 As Label
    Friend WithEvents lblSaldoTotal As Label
    Friend WithEvents lblLimiteCredito As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblSaldoGrid As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents chkAplicarFecha As CheckBox
End Class
