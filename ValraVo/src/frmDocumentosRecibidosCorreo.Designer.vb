<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentosRecibidosCorreo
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocumentosRecibidosCorreo))
    Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
    Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
    Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
    Me.lblFechaFin = New System.Windows.Forms.Label()
    Me.lblFechaIni = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.txtclave = New System.Windows.Forms.TextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.txtdoc = New System.Windows.Forms.TextBox()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.btn_buscar = New System.Windows.Forms.Button()
    Me.tbcPendientes = New System.Windows.Forms.TabControl()
    Me.tbpFacturas = New System.Windows.Forms.TabPage()
    Me.btn_export_fact = New System.Windows.Forms.Button()
    Me.btnVerConvertirFactura = New System.Windows.Forms.Button()
    Me.dgvFacturasTiquetes = New System.Windows.Forms.DataGridView()
    Me.tbpNotas = New System.Windows.Forms.TabPage()
    Me.btnVerConvertirNC = New System.Windows.Forms.Button()
    Me.btn_exportNC = New System.Windows.Forms.Button()
    Me.dgvNotasCredito = New System.Windows.Forms.DataGridView()
    Me.tbpFacturasCompra = New System.Windows.Forms.TabPage()
    Me.btnVerConvertirND = New System.Windows.Forms.Button()
    Me.Button2 = New System.Windows.Forms.Button()
    Me.dgvNotasDebito = New System.Windows.Forms.DataGridView()
    Me.lblAlertas = New System.Windows.Forms.Label()
    Me.MenuCategorias.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    Me.tbcPendientes.SuspendLayout()
    Me.tbpFacturas.SuspendLayout()
    CType(Me.dgvFacturasTiquetes, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tbpNotas.SuspendLayout()
    CType(Me.dgvNotasCredito, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tbpFacturasCompra.SuspendLayout()
    CType(Me.dgvNotasDebito, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'MenuCategorias
    '
    Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
    Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
    Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
    Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
    Me.MenuCategorias.Name = "MenuCategorias"
    Me.MenuCategorias.Size = New System.Drawing.Size(1142, 28)
    Me.MenuCategorias.TabIndex = 1
    Me.MenuCategorias.Text = "MenuStrip1"
    '
    'SalirToolStripMenuItem
    '
    Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
    Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
    Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
    Me.SalirToolStripMenuItem.Text = "Salir"
    '
    'dtpFechaFin
    '
    Me.dtpFechaFin.CustomFormat = "dd/MM/yyyy"
    Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.dtpFechaFin.Location = New System.Drawing.Point(312, 26)
    Me.dtpFechaFin.Margin = New System.Windows.Forms.Padding(4)
    Me.dtpFechaFin.Name = "dtpFechaFin"
    Me.dtpFechaFin.Size = New System.Drawing.Size(135, 20)
    Me.dtpFechaFin.TabIndex = 528
    '
    'dtpFechaIni
    '
    Me.dtpFechaIni.CustomFormat = "dd/MM/yyyy"
    Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.dtpFechaIni.Location = New System.Drawing.Point(84, 26)
    Me.dtpFechaIni.Margin = New System.Windows.Forms.Padding(4)
    Me.dtpFechaIni.Name = "dtpFechaIni"
    Me.dtpFechaIni.Size = New System.Drawing.Size(135, 20)
    Me.dtpFechaIni.TabIndex = 527
    '
    'lblFechaFin
    '
    Me.lblFechaFin.AutoSize = True
    Me.lblFechaFin.Enabled = False
    Me.lblFechaFin.Location = New System.Drawing.Point(246, 26)
    Me.lblFechaFin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblFechaFin.Name = "lblFechaFin"
    Me.lblFechaFin.Size = New System.Drawing.Size(60, 13)
    Me.lblFechaFin.TabIndex = 526
    Me.lblFechaFin.Text = "Fecha Fin :"
    '
    'lblFechaIni
    '
    Me.lblFechaIni.AutoSize = True
    Me.lblFechaIni.Enabled = False
    Me.lblFechaIni.Location = New System.Drawing.Point(7, 26)
    Me.lblFechaIni.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblFechaIni.Name = "lblFechaIni"
    Me.lblFechaIni.Size = New System.Drawing.Size(72, 13)
    Me.lblFechaIni.TabIndex = 525
    Me.lblFechaIni.Text = "Fecha Incio : "
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(660, 28)
    Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(37, 13)
    Me.Label2.TabIndex = 524
    Me.Label2.Text = "Clave:"
    '
    'txtclave
    '
    Me.txtclave.Location = New System.Drawing.Point(702, 28)
    Me.txtclave.MaxLength = 500
    Me.txtclave.Name = "txtclave"
    Me.txtclave.Size = New System.Drawing.Size(251, 20)
    Me.txtclave.TabIndex = 523
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(480, 26)
    Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(80, 13)
    Me.Label1.TabIndex = 522
    Me.Label1.Text = "N° Documento:"
    '
    'txtdoc
    '
    Me.txtdoc.Location = New System.Drawing.Point(564, 28)
    Me.txtdoc.MaxLength = 500
    Me.txtdoc.Name = "txtdoc"
    Me.txtdoc.Size = New System.Drawing.Size(80, 20)
    Me.txtdoc.TabIndex = 521
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.btn_buscar)
    Me.GroupBox1.Controls.Add(Me.lblFechaIni)
    Me.GroupBox1.Controls.Add(Me.dtpFechaFin)
    Me.GroupBox1.Controls.Add(Me.txtdoc)
    Me.GroupBox1.Controls.Add(Me.dtpFechaIni)
    Me.GroupBox1.Controls.Add(Me.Label1)
    Me.GroupBox1.Controls.Add(Me.lblFechaFin)
    Me.GroupBox1.Controls.Add(Me.txtclave)
    Me.GroupBox1.Controls.Add(Me.Label2)
    Me.GroupBox1.Location = New System.Drawing.Point(12, 76)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(1108, 57)
    Me.GroupBox1.TabIndex = 529
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Filtros"
    '
    'btn_buscar
    '
    Me.btn_buscar.Location = New System.Drawing.Point(978, 18)
    Me.btn_buscar.Margin = New System.Windows.Forms.Padding(4)
    Me.btn_buscar.Name = "btn_buscar"
    Me.btn_buscar.Size = New System.Drawing.Size(123, 28)
    Me.btn_buscar.TabIndex = 529
    Me.btn_buscar.Text = "[F1] FILTRAR"
    Me.btn_buscar.UseVisualStyleBackColor = True
    '
    'tbcPendientes
    '
    Me.tbcPendientes.Controls.Add(Me.tbpFacturas)
    Me.tbcPendientes.Controls.Add(Me.tbpNotas)
    Me.tbcPendientes.Controls.Add(Me.tbpFacturasCompra)
    Me.tbcPendientes.Location = New System.Drawing.Point(11, 135)
    Me.tbcPendientes.Margin = New System.Windows.Forms.Padding(2)
    Me.tbcPendientes.Name = "tbcPendientes"
    Me.tbcPendientes.SelectedIndex = 0
    Me.tbcPendientes.Size = New System.Drawing.Size(1116, 442)
    Me.tbcPendientes.TabIndex = 530
    '
    'tbpFacturas
    '
    Me.tbpFacturas.AccessibleName = "TabFacturasYTiquetes"
    Me.tbpFacturas.Controls.Add(Me.btn_export_fact)
    Me.tbpFacturas.Controls.Add(Me.btnVerConvertirFactura)
    Me.tbpFacturas.Controls.Add(Me.dgvFacturasTiquetes)
    Me.tbpFacturas.Location = New System.Drawing.Point(4, 22)
    Me.tbpFacturas.Margin = New System.Windows.Forms.Padding(2)
    Me.tbpFacturas.Name = "tbpFacturas"
    Me.tbpFacturas.Padding = New System.Windows.Forms.Padding(3)
    Me.tbpFacturas.Size = New System.Drawing.Size(1108, 416)
    Me.tbpFacturas.TabIndex = 1
    Me.tbpFacturas.Text = "Facturas/Tiquetes"
    Me.tbpFacturas.UseVisualStyleBackColor = True
    '
    'btn_export_fact
    '
    Me.btn_export_fact.Location = New System.Drawing.Point(184, 8)
    Me.btn_export_fact.Name = "btn_export_fact"
    Me.btn_export_fact.Size = New System.Drawing.Size(175, 28)
    Me.btn_export_fact.TabIndex = 513
    Me.btn_export_fact.Text = "[F3] EXPORTAR EXCEL"
    Me.btn_export_fact.UseVisualStyleBackColor = True
    Me.btn_export_fact.Visible = False
    '
    'btnVerConvertirFactura
    '
    Me.btnVerConvertirFactura.Location = New System.Drawing.Point(7, 8)
    Me.btnVerConvertirFactura.Margin = New System.Windows.Forms.Padding(4)
    Me.btnVerConvertirFactura.Name = "btnVerConvertirFactura"
    Me.btnVerConvertirFactura.Size = New System.Drawing.Size(170, 28)
    Me.btnVerConvertirFactura.TabIndex = 510
    Me.btnVerConvertirFactura.Text = "[F2] VER Y CONVERTIR"
    Me.btnVerConvertirFactura.UseVisualStyleBackColor = True
    '
    'dgvFacturasTiquetes
    '
    Me.dgvFacturasTiquetes.AllowUserToAddRows = False
    Me.dgvFacturasTiquetes.AllowUserToDeleteRows = False
    Me.dgvFacturasTiquetes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgvFacturasTiquetes.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.dgvFacturasTiquetes.Location = New System.Drawing.Point(3, 43)
    Me.dgvFacturasTiquetes.Name = "dgvFacturasTiquetes"
    Me.dgvFacturasTiquetes.ReadOnly = True
    Me.dgvFacturasTiquetes.RowTemplate.Height = 24
    Me.dgvFacturasTiquetes.Size = New System.Drawing.Size(1102, 370)
    Me.dgvFacturasTiquetes.TabIndex = 1
    '
    'tbpNotas
    '
    Me.tbpNotas.AccessibleName = "TabNC"
    Me.tbpNotas.Controls.Add(Me.btnVerConvertirNC)
    Me.tbpNotas.Controls.Add(Me.btn_exportNC)
    Me.tbpNotas.Controls.Add(Me.dgvNotasCredito)
    Me.tbpNotas.Location = New System.Drawing.Point(4, 22)
    Me.tbpNotas.Margin = New System.Windows.Forms.Padding(2)
    Me.tbpNotas.Name = "tbpNotas"
    Me.tbpNotas.Padding = New System.Windows.Forms.Padding(3)
    Me.tbpNotas.Size = New System.Drawing.Size(1108, 416)
    Me.tbpNotas.TabIndex = 2
    Me.tbpNotas.Text = "Notas Crédito"
    Me.tbpNotas.UseVisualStyleBackColor = True
    '
    'btnVerConvertirNC
    '
    Me.btnVerConvertirNC.Location = New System.Drawing.Point(7, 7)
    Me.btnVerConvertirNC.Margin = New System.Windows.Forms.Padding(4)
    Me.btnVerConvertirNC.Name = "btnVerConvertirNC"
    Me.btnVerConvertirNC.Size = New System.Drawing.Size(170, 28)
    Me.btnVerConvertirNC.TabIndex = 511
    Me.btnVerConvertirNC.Text = "[F2] VER Y CONVERTIR"
    Me.btnVerConvertirNC.UseVisualStyleBackColor = True
    '
    'btn_exportNC
    '
    Me.btn_exportNC.Location = New System.Drawing.Point(184, 7)
    Me.btn_exportNC.Name = "btn_exportNC"
    Me.btn_exportNC.Size = New System.Drawing.Size(175, 28)
    Me.btn_exportNC.TabIndex = 512
    Me.btn_exportNC.Text = "[F3] EXPORTAR EXCEL"
    Me.btn_exportNC.UseVisualStyleBackColor = True
    Me.btn_exportNC.Visible = False
    '
    'dgvNotasCredito
    '
    Me.dgvNotasCredito.AllowUserToAddRows = False
    Me.dgvNotasCredito.AllowUserToDeleteRows = False
    Me.dgvNotasCredito.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgvNotasCredito.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.dgvNotasCredito.Location = New System.Drawing.Point(3, 42)
    Me.dgvNotasCredito.Name = "dgvNotasCredito"
    Me.dgvNotasCredito.ReadOnly = True
    Me.dgvNotasCredito.RowTemplate.Height = 24
    Me.dgvNotasCredito.Size = New System.Drawing.Size(1102, 371)
    Me.dgvNotasCredito.TabIndex = 1
    '
    'tbpFacturasCompra
    '
    Me.tbpFacturasCompra.AccessibleName = "TabND"
    Me.tbpFacturasCompra.Controls.Add(Me.btnVerConvertirND)
    Me.tbpFacturasCompra.Controls.Add(Me.Button2)
    Me.tbpFacturasCompra.Controls.Add(Me.dgvNotasDebito)
    Me.tbpFacturasCompra.Location = New System.Drawing.Point(4, 22)
    Me.tbpFacturasCompra.Margin = New System.Windows.Forms.Padding(2)
    Me.tbpFacturasCompra.Name = "tbpFacturasCompra"
    Me.tbpFacturasCompra.Padding = New System.Windows.Forms.Padding(2)
    Me.tbpFacturasCompra.Size = New System.Drawing.Size(1108, 416)
    Me.tbpFacturasCompra.TabIndex = 4
    Me.tbpFacturasCompra.Text = "Notas Débito"
    Me.tbpFacturasCompra.UseVisualStyleBackColor = True
    '
    'btnVerConvertirND
    '
    Me.btnVerConvertirND.Location = New System.Drawing.Point(7, 10)
    Me.btnVerConvertirND.Margin = New System.Windows.Forms.Padding(4)
    Me.btnVerConvertirND.Name = "btnVerConvertirND"
    Me.btnVerConvertirND.Size = New System.Drawing.Size(170, 28)
    Me.btnVerConvertirND.TabIndex = 513
    Me.btnVerConvertirND.Text = "[F2] VER Y CONVERTIR"
    Me.btnVerConvertirND.UseVisualStyleBackColor = True
    '
    'Button2
    '
    Me.Button2.Location = New System.Drawing.Point(184, 10)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(175, 28)
    Me.Button2.TabIndex = 514
    Me.Button2.Text = "[F3] EXPORTAR EXCEL"
    Me.Button2.UseVisualStyleBackColor = True
    Me.Button2.Visible = False
    '
    'dgvNotasDebito
    '
    Me.dgvNotasDebito.AllowUserToAddRows = False
    Me.dgvNotasDebito.AllowUserToDeleteRows = False
    Me.dgvNotasDebito.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgvNotasDebito.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.dgvNotasDebito.Location = New System.Drawing.Point(2, 44)
    Me.dgvNotasDebito.Margin = New System.Windows.Forms.Padding(2)
    Me.dgvNotasDebito.Name = "dgvNotasDebito"
    Me.dgvNotasDebito.ReadOnly = True
    Me.dgvNotasDebito.RowTemplate.Height = 24
    Me.dgvNotasDebito.Size = New System.Drawing.Size(1104, 370)
    Me.dgvNotasDebito.TabIndex = 1
    '
    'lblAlertas
    '
    Me.lblAlertas.AutoSize = True
    Me.lblAlertas.BackColor = System.Drawing.Color.Beige
    Me.lblAlertas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAlertas.ForeColor = System.Drawing.Color.Goldenrod
    Me.lblAlertas.Location = New System.Drawing.Point(19, 37)
    Me.lblAlertas.Name = "lblAlertas"
    Me.lblAlertas.Padding = New System.Windows.Forms.Padding(10)
    Me.lblAlertas.Size = New System.Drawing.Size(20, 36)
    Me.lblAlertas.TabIndex = 531
    '
    'frmDocumentosRecibidosCorreo
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1142, 579)
    Me.Controls.Add(Me.lblAlertas)
    Me.Controls.Add(Me.tbcPendientes)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.MenuCategorias)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Name = "frmDocumentosRecibidosCorreo"
    Me.Text = "Documentos Temporales Recibidos por Correo"
    Me.MenuCategorias.ResumeLayout(False)
    Me.MenuCategorias.PerformLayout()
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.tbcPendientes.ResumeLayout(False)
    Me.tbpFacturas.ResumeLayout(False)
    CType(Me.dgvFacturasTiquetes, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tbpNotas.ResumeLayout(False)
    CType(Me.dgvNotasCredito, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tbpFacturasCompra.ResumeLayout(False)
    CType(Me.dgvNotasDebito, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents MenuCategorias As MenuStrip
  Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents dtpFechaFin As DateTimePicker
  Friend WithEvents dtpFechaIni As DateTimePicker
  Friend WithEvents lblFechaFin As Label
  Friend WithEvents lblFechaIni As Label
  Friend WithEvents Label2 As Label
  Friend WithEvents txtclave As TextBox
  Friend WithEvents Label1 As Label
  Friend WithEvents txtdoc As TextBox
  Friend WithEvents GroupBox1 As GroupBox
  Friend WithEvents btn_buscar As Button
  Friend WithEvents tbcPendientes As TabControl
  Friend WithEvents tbpFacturas As TabPage
  Friend WithEvents btn_export_fact As Button
  Friend WithEvents btnVerConvertirFactura As Button
  Friend WithEvents dgvFacturasTiquetes As DataGridView
  Friend WithEvents tbpNotas As TabPage
  Friend WithEvents btnVerConvertirNC As Button
  Friend WithEvents btn_exportNC As Button
  Friend WithEvents dgvNotasCredito As DataGridView
  Friend WithEvents tbpFacturasCompra As TabPage
  Friend WithEvents dgvNotasDebito As DataGridView
  Friend WithEvents btnVerConvertirND As Button
  Friend WithEvents Button2 As Button
  Friend WithEvents lblAlertas As Label
End Class
