<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
   Partial Class frmReporteProrrataPreeliminar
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReporteProrrataPreeliminar))
      Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
      Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.tbcProrrata = New System.Windows.Forms.TabControl()
      Me.tbpProrrataGeneral = New System.Windows.Forms.TabPage()
      Me.btnExportarProrrataGral = New System.Windows.Forms.Button()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.btnRecalcularGral = New System.Windows.Forms.Button()
      Me.btnEditarValoresGral = New System.Windows.Forms.Button()
      Me.tbxTotalProrrataGral = New System.Windows.Forms.TextBox()
      Me.Label3 = New System.Windows.Forms.Label()
      Me.tbxTotalVentasGral = New System.Windows.Forms.TextBox()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.tbxTotalVentasGravadasGral = New System.Windows.Forms.TextBox()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.TabPage1 = New System.Windows.Forms.TabPage()
      Me.Label14 = New System.Windows.Forms.Label()
      Me.tbxTotalVentasGravadasReducida = New System.Windows.Forms.TextBox()
      Me.Button1 = New System.Windows.Forms.Button()
      Me.btnEditarReducida = New System.Windows.Forms.Button()
      Me.btnRecalcularReducida = New System.Windows.Forms.Button()
      Me.Label9 = New System.Windows.Forms.Label()
      Me.tbxTotalProrrataReducida = New System.Windows.Forms.TextBox()
      Me.Label10 = New System.Windows.Forms.Label()
      Me.Splitter1 = New System.Windows.Forms.Splitter()
      Me.Label13 = New System.Windows.Forms.Label()
      Me.tbxProporcional13 = New System.Windows.Forms.TextBox()
      Me.tbxProporcional4 = New System.Windows.Forms.TextBox()
      Me.tbxProporcional2 = New System.Windows.Forms.TextBox()
      Me.tbxProporcional1 = New System.Windows.Forms.TextBox()
      Me.Label12 = New System.Windows.Forms.Label()
      Me.Label11 = New System.Windows.Forms.Label()
      Me.Label19 = New System.Windows.Forms.Label()
      Me.tbxParticipacion13 = New System.Windows.Forms.TextBox()
      Me.tbxParticipacion4 = New System.Windows.Forms.TextBox()
      Me.tbxParticipacion2 = New System.Windows.Forms.TextBox()
      Me.tbxParticipacion1 = New System.Windows.Forms.TextBox()
      Me.tbxMontoIva13 = New System.Windows.Forms.TextBox()
      Me.tbxMontoIva4 = New System.Windows.Forms.TextBox()
      Me.tbxMontoIva2 = New System.Windows.Forms.TextBox()
      Me.tbxMontoIva1 = New System.Windows.Forms.TextBox()
      Me.tbxVentaGravada13 = New System.Windows.Forms.TextBox()
      Me.tbxVentaGravada4 = New System.Windows.Forms.TextBox()
      Me.tbxVentaGravada2 = New System.Windows.Forms.TextBox()
      Me.tbxVentaGravada1 = New System.Windows.Forms.TextBox()
      Me.Label8 = New System.Windows.Forms.Label()
      Me.Label7 = New System.Windows.Forms.Label()
      Me.Label6 = New System.Windows.Forms.Label()
      Me.Label5 = New System.Windows.Forms.Label()
      Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
      Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
      Me.lblFechaFin = New System.Windows.Forms.Label()
      Me.lblFechaIni = New System.Windows.Forms.Label()
      Me.btn_buscar = New System.Windows.Forms.Button()
      Me.tbxProporcional0 = New System.Windows.Forms.TextBox()
      Me.tbxParticipacion0 = New System.Windows.Forms.TextBox()
      Me.tbxMontoIva0 = New System.Windows.Forms.TextBox()
      Me.tbxVentaGravada0 = New System.Windows.Forms.TextBox()
      Me.Label15 = New System.Windows.Forms.Label()
      Me.MenuCategorias.SuspendLayout()
      Me.tbcProrrata.SuspendLayout()
      Me.tbpProrrataGeneral.SuspendLayout()
      Me.TabPage1.SuspendLayout()
      Me.SuspendLayout()
      '
      'MenuCategorias
      '
      Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
      Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
      Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
      Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
      Me.MenuCategorias.Name = "MenuCategorias"
      Me.MenuCategorias.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
      Me.MenuCategorias.Size = New System.Drawing.Size(855, 28)
      Me.MenuCategorias.TabIndex = 0
      Me.MenuCategorias.Text = "MenuStrip1"
      '
      'SalirToolStripMenuItem
      '
      Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
      Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
      Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(70, 24)
      Me.SalirToolStripMenuItem.Text = "Salir"
      '
      'tbcProrrata
      '
      Me.tbcProrrata.Controls.Add(Me.tbpProrrataGeneral)
      Me.tbcProrrata.Controls.Add(Me.TabPage1)
      Me.tbcProrrata.Location = New System.Drawing.Point(20, 90)
      Me.tbcProrrata.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
      Me.tbcProrrata.Name = "tbcProrrata"
      Me.tbcProrrata.SelectedIndex = 0
      Me.tbcProrrata.Size = New System.Drawing.Size(812, 383)
      Me.tbcProrrata.TabIndex = 507
      '
      'tbpProrrataGeneral
      '
      Me.tbpProrrataGeneral.Controls.Add(Me.btnExportarProrrataGral)
      Me.tbpProrrataGeneral.Controls.Add(Me.Label4)
      Me.tbpProrrataGeneral.Controls.Add(Me.btnRecalcularGral)
      Me.tbpProrrataGeneral.Controls.Add(Me.btnEditarValoresGral)
      Me.tbpProrrataGeneral.Controls.Add(Me.tbxTotalProrrataGral)
      Me.tbpProrrataGeneral.Controls.Add(Me.Label3)
      Me.tbpProrrataGeneral.Controls.Add(Me.tbxTotalVentasGral)
      Me.tbpProrrataGeneral.Controls.Add(Me.Label2)
      Me.tbpProrrataGeneral.Controls.Add(Me.tbxTotalVentasGravadasGral)
      Me.tbpProrrataGeneral.Controls.Add(Me.Label1)
      Me.tbpProrrataGeneral.Location = New System.Drawing.Point(4, 25)
      Me.tbpProrrataGeneral.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
      Me.tbpProrrataGeneral.Name = "tbpProrrataGeneral"
      Me.tbpProrrataGeneral.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbpProrrataGeneral.Size = New System.Drawing.Size(804, 354)
      Me.tbpProrrataGeneral.TabIndex = 1
      Me.tbpProrrataGeneral.Text = "Prorrata General"
      Me.tbpProrrataGeneral.UseVisualStyleBackColor = True
      '
      'btnExportarProrrataGral
      '
      Me.btnExportarProrrataGral.Location = New System.Drawing.Point(604, 274)
      Me.btnExportarProrrataGral.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.btnExportarProrrataGral.Name = "btnExportarProrrataGral"
      Me.btnExportarProrrataGral.Size = New System.Drawing.Size(169, 26)
      Me.btnExportarProrrataGral.TabIndex = 513
      Me.btnExportarProrrataGral.Text = "Exportar"
      Me.btnExportarProrrataGral.UseVisualStyleBackColor = True
      '
      'Label4
      '
      Me.Label4.AutoSize = True
      Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label4.ForeColor = System.Drawing.SystemColors.Highlight
      Me.Label4.Location = New System.Drawing.Point(512, 211)
      Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(25, 20)
      Me.Label4.TabIndex = 8
      Me.Label4.Text = "%"
      '
      'btnRecalcularGral
      '
      Me.btnRecalcularGral.Location = New System.Drawing.Point(579, 207)
      Me.btnRecalcularGral.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.btnRecalcularGral.Name = "btnRecalcularGral"
      Me.btnRecalcularGral.Size = New System.Drawing.Size(195, 28)
      Me.btnRecalcularGral.TabIndex = 7
      Me.btnRecalcularGral.Text = "Recalcular"
      Me.btnRecalcularGral.UseVisualStyleBackColor = True
      '
      'btnEditarValoresGral
      '
      Me.btnEditarValoresGral.Location = New System.Drawing.Point(579, 63)
      Me.btnEditarValoresGral.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.btnEditarValoresGral.Name = "btnEditarValoresGral"
      Me.btnEditarValoresGral.Size = New System.Drawing.Size(195, 28)
      Me.btnEditarValoresGral.TabIndex = 6
      Me.btnEditarValoresGral.Text = "Editar Valores"
      Me.btnEditarValoresGral.UseVisualStyleBackColor = True
      '
      'tbxTotalProrrataGral
      '
      Me.tbxTotalProrrataGral.Enabled = False
      Me.tbxTotalProrrataGral.Location = New System.Drawing.Point(204, 210)
      Me.tbxTotalProrrataGral.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxTotalProrrataGral.Name = "tbxTotalProrrataGral"
      Me.tbxTotalProrrataGral.Size = New System.Drawing.Size(299, 22)
      Me.tbxTotalProrrataGral.TabIndex = 5
      '
      'Label3
      '
      Me.Label3.AutoSize = True
      Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label3.ForeColor = System.Drawing.SystemColors.Highlight
      Me.Label3.Location = New System.Drawing.Point(48, 213)
      Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(136, 17)
      Me.Label3.TabIndex = 4
      Me.Label3.Text = "Prorrata General:"
      '
      'tbxTotalVentasGral
      '
      Me.tbxTotalVentasGral.Enabled = False
      Me.tbxTotalVentasGral.Location = New System.Drawing.Point(204, 120)
      Me.tbxTotalVentasGral.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxTotalVentasGral.Name = "tbxTotalVentasGral"
      Me.tbxTotalVentasGral.Size = New System.Drawing.Size(335, 22)
      Me.tbxTotalVentasGral.TabIndex = 3
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label2.Location = New System.Drawing.Point(71, 123)
      Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(105, 17)
      Me.Label2.TabIndex = 2
      Me.Label2.Text = "Total Ventas:"
      '
      'tbxTotalVentasGravadasGral
      '
      Me.tbxTotalVentasGravadasGral.Enabled = False
      Me.tbxTotalVentasGravadasGral.Location = New System.Drawing.Point(204, 66)
      Me.tbxTotalVentasGravadasGral.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxTotalVentasGravadasGral.Name = "tbxTotalVentasGravadasGral"
      Me.tbxTotalVentasGravadasGral.Size = New System.Drawing.Size(335, 22)
      Me.tbxTotalVentasGravadasGral.TabIndex = 1
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label1.Location = New System.Drawing.Point(8, 69)
      Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(180, 17)
      Me.Label1.TabIndex = 0
      Me.Label1.Text = "Total Ventas Gravadas:"
      '
      'TabPage1
      '
      Me.TabPage1.Controls.Add(Me.tbxProporcional0)
      Me.TabPage1.Controls.Add(Me.tbxParticipacion0)
      Me.TabPage1.Controls.Add(Me.tbxMontoIva0)
      Me.TabPage1.Controls.Add(Me.tbxVentaGravada0)
      Me.TabPage1.Controls.Add(Me.Label15)
      Me.TabPage1.Controls.Add(Me.Label14)
      Me.TabPage1.Controls.Add(Me.tbxTotalVentasGravadasReducida)
      Me.TabPage1.Controls.Add(Me.Button1)
      Me.TabPage1.Controls.Add(Me.btnEditarReducida)
      Me.TabPage1.Controls.Add(Me.btnRecalcularReducida)
      Me.TabPage1.Controls.Add(Me.Label9)
      Me.TabPage1.Controls.Add(Me.tbxTotalProrrataReducida)
      Me.TabPage1.Controls.Add(Me.Label10)
      Me.TabPage1.Controls.Add(Me.Splitter1)
      Me.TabPage1.Controls.Add(Me.Label13)
      Me.TabPage1.Controls.Add(Me.tbxProporcional13)
      Me.TabPage1.Controls.Add(Me.tbxProporcional4)
      Me.TabPage1.Controls.Add(Me.tbxProporcional2)
      Me.TabPage1.Controls.Add(Me.tbxProporcional1)
      Me.TabPage1.Controls.Add(Me.Label12)
      Me.TabPage1.Controls.Add(Me.Label11)
      Me.TabPage1.Controls.Add(Me.Label19)
      Me.TabPage1.Controls.Add(Me.tbxParticipacion13)
      Me.TabPage1.Controls.Add(Me.tbxParticipacion4)
      Me.TabPage1.Controls.Add(Me.tbxParticipacion2)
      Me.TabPage1.Controls.Add(Me.tbxParticipacion1)
      Me.TabPage1.Controls.Add(Me.tbxMontoIva13)
      Me.TabPage1.Controls.Add(Me.tbxMontoIva4)
      Me.TabPage1.Controls.Add(Me.tbxMontoIva2)
      Me.TabPage1.Controls.Add(Me.tbxMontoIva1)
      Me.TabPage1.Controls.Add(Me.tbxVentaGravada13)
      Me.TabPage1.Controls.Add(Me.tbxVentaGravada4)
      Me.TabPage1.Controls.Add(Me.tbxVentaGravada2)
      Me.TabPage1.Controls.Add(Me.tbxVentaGravada1)
      Me.TabPage1.Controls.Add(Me.Label8)
      Me.TabPage1.Controls.Add(Me.Label7)
      Me.TabPage1.Controls.Add(Me.Label6)
      Me.TabPage1.Controls.Add(Me.Label5)
      Me.TabPage1.Location = New System.Drawing.Point(4, 25)
      Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.TabPage1.Name = "TabPage1"
      Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.TabPage1.Size = New System.Drawing.Size(804, 354)
      Me.TabPage1.TabIndex = 2
      Me.TabPage1.Text = "Prorrata Reducida"
      Me.TabPage1.UseVisualStyleBackColor = True
      '
      'Label14
      '
      Me.Label14.AutoSize = True
      Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Label14.Location = New System.Drawing.Point(19, 268)
      Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label14.Name = "Label14"
      Me.Label14.Size = New System.Drawing.Size(180, 17)
      Me.Label14.TabIndex = 70
      Me.Label14.Text = "Total Ventas Gravadas:"
      '
      'tbxTotalVentasGravadasReducida
      '
      Me.tbxTotalVentasGravadasReducida.Enabled = False
      Me.tbxTotalVentasGravadasReducida.Location = New System.Drawing.Point(215, 263)
      Me.tbxTotalVentasGravadasReducida.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxTotalVentasGravadasReducida.Name = "tbxTotalVentasGravadasReducida"
      Me.tbxTotalVentasGravadasReducida.Size = New System.Drawing.Size(169, 22)
      Me.tbxTotalVentasGravadasReducida.TabIndex = 69
      '
      'Button1
      '
      Me.Button1.Location = New System.Drawing.Point(639, 308)
      Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.Button1.Name = "Button1"
      Me.Button1.Size = New System.Drawing.Size(127, 28)
      Me.Button1.TabIndex = 68
      Me.Button1.Text = "Exportar"
      Me.Button1.UseVisualStyleBackColor = True
      '
      'btnEditarReducida
      '
      Me.btnEditarReducida.Location = New System.Drawing.Point(23, 308)
      Me.btnEditarReducida.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.btnEditarReducida.Name = "btnEditarReducida"
      Me.btnEditarReducida.Size = New System.Drawing.Size(164, 28)
      Me.btnEditarReducida.TabIndex = 67
      Me.btnEditarReducida.Text = "Editar Valores"
      Me.btnEditarReducida.UseVisualStyleBackColor = True
      '
      'btnRecalcularReducida
      '
      Me.btnRecalcularReducida.Location = New System.Drawing.Point(195, 308)
      Me.btnRecalcularReducida.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.btnRecalcularReducida.Name = "btnRecalcularReducida"
      Me.btnRecalcularReducida.Size = New System.Drawing.Size(171, 28)
      Me.btnRecalcularReducida.TabIndex = 66
      Me.btnRecalcularReducida.Text = "Recalcular"
      Me.btnRecalcularReducida.UseVisualStyleBackColor = True
      '
      'Label9
      '
      Me.Label9.AutoSize = True
      Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label9.ForeColor = System.Drawing.SystemColors.Highlight
      Me.Label9.Location = New System.Drawing.Point(752, 266)
      Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label9.Name = "Label9"
      Me.Label9.Size = New System.Drawing.Size(25, 20)
      Me.Label9.TabIndex = 65
      Me.Label9.Text = "%"
      '
      'tbxTotalProrrataReducida
      '
      Me.tbxTotalProrrataReducida.Enabled = False
      Me.tbxTotalProrrataReducida.Location = New System.Drawing.Point(554, 263)
      Me.tbxTotalProrrataReducida.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxTotalProrrataReducida.Name = "tbxTotalProrrataReducida"
      Me.tbxTotalProrrataReducida.Size = New System.Drawing.Size(189, 22)
      Me.tbxTotalProrrataReducida.TabIndex = 64
      '
      'Label10
      '
      Me.Label10.AutoSize = True
      Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label10.ForeColor = System.Drawing.SystemColors.Highlight
      Me.Label10.Location = New System.Drawing.Point(394, 268)
      Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label10.Name = "Label10"
      Me.Label10.Size = New System.Drawing.Size(146, 17)
      Me.Label10.TabIndex = 63
      Me.Label10.Text = "Prorrata Reducida:"
      '
      'Splitter1
      '
      Me.Splitter1.BackColor = System.Drawing.SystemColors.Window
      Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.Splitter1.Location = New System.Drawing.Point(4, 247)
      Me.Splitter1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.Splitter1.Name = "Splitter1"
      Me.Splitter1.Size = New System.Drawing.Size(796, 103)
      Me.Splitter1.TabIndex = 62
      Me.Splitter1.TabStop = False
      '
      'Label13
      '
      Me.Label13.AutoSize = True
      Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label13.Location = New System.Drawing.Point(628, 16)
      Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label13.Name = "Label13"
      Me.Label13.Size = New System.Drawing.Size(130, 17)
      Me.Label13.TabIndex = 56
      Me.Label13.Text = "PROPORCIONAL"
      '
      'tbxProporcional13
      '
      Me.tbxProporcional13.Enabled = False
      Me.tbxProporcional13.Location = New System.Drawing.Point(619, 203)
      Me.tbxProporcional13.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxProporcional13.Name = "tbxProporcional13"
      Me.tbxProporcional13.Size = New System.Drawing.Size(155, 22)
      Me.tbxProporcional13.TabIndex = 55
      '
      'tbxProporcional4
      '
      Me.tbxProporcional4.Enabled = False
      Me.tbxProporcional4.Location = New System.Drawing.Point(619, 164)
      Me.tbxProporcional4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxProporcional4.Name = "tbxProporcional4"
      Me.tbxProporcional4.Size = New System.Drawing.Size(155, 22)
      Me.tbxProporcional4.TabIndex = 54
      '
      'tbxProporcional2
      '
      Me.tbxProporcional2.Enabled = False
      Me.tbxProporcional2.Location = New System.Drawing.Point(619, 125)
      Me.tbxProporcional2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxProporcional2.Name = "tbxProporcional2"
      Me.tbxProporcional2.Size = New System.Drawing.Size(155, 22)
      Me.tbxProporcional2.TabIndex = 53
      '
      'tbxProporcional1
      '
      Me.tbxProporcional1.Enabled = False
      Me.tbxProporcional1.Location = New System.Drawing.Point(619, 86)
      Me.tbxProporcional1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxProporcional1.Name = "tbxProporcional1"
      Me.tbxProporcional1.Size = New System.Drawing.Size(155, 22)
      Me.tbxProporcional1.TabIndex = 52
      '
      'Label12
      '
      Me.Label12.AutoSize = True
      Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label12.Location = New System.Drawing.Point(447, 16)
      Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label12.Name = "Label12"
      Me.Label12.Size = New System.Drawing.Size(142, 17)
      Me.Label12.TabIndex = 51
      Me.Label12.Text = "% PARTICIPACIÓN"
      '
      'Label11
      '
      Me.Label11.AutoSize = True
      Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label11.Location = New System.Drawing.Point(299, 16)
      Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label11.Name = "Label11"
      Me.Label11.Size = New System.Drawing.Size(94, 17)
      Me.Label11.TabIndex = 50
      Me.Label11.Text = "MONTO IVA"
      '
      'Label19
      '
      Me.Label19.AutoSize = True
      Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label19.Location = New System.Drawing.Point(120, 16)
      Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label19.Name = "Label19"
      Me.Label19.Size = New System.Drawing.Size(115, 17)
      Me.Label19.TabIndex = 49
      Me.Label19.Text = "TOTAL VENTA"
      '
      'tbxParticipacion13
      '
      Me.tbxParticipacion13.Enabled = False
      Me.tbxParticipacion13.Location = New System.Drawing.Point(445, 203)
      Me.tbxParticipacion13.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxParticipacion13.Name = "tbxParticipacion13"
      Me.tbxParticipacion13.Size = New System.Drawing.Size(155, 22)
      Me.tbxParticipacion13.TabIndex = 48
      '
      'tbxParticipacion4
      '
      Me.tbxParticipacion4.Enabled = False
      Me.tbxParticipacion4.Location = New System.Drawing.Point(445, 164)
      Me.tbxParticipacion4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxParticipacion4.Name = "tbxParticipacion4"
      Me.tbxParticipacion4.Size = New System.Drawing.Size(155, 22)
      Me.tbxParticipacion4.TabIndex = 47
      '
      'tbxParticipacion2
      '
      Me.tbxParticipacion2.Enabled = False
      Me.tbxParticipacion2.Location = New System.Drawing.Point(445, 125)
      Me.tbxParticipacion2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxParticipacion2.Name = "tbxParticipacion2"
      Me.tbxParticipacion2.Size = New System.Drawing.Size(155, 22)
      Me.tbxParticipacion2.TabIndex = 46
      '
      'tbxParticipacion1
      '
      Me.tbxParticipacion1.Enabled = False
      Me.tbxParticipacion1.Location = New System.Drawing.Point(445, 86)
      Me.tbxParticipacion1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxParticipacion1.Name = "tbxParticipacion1"
      Me.tbxParticipacion1.Size = New System.Drawing.Size(155, 22)
      Me.tbxParticipacion1.TabIndex = 45
      '
      'tbxMontoIva13
      '
      Me.tbxMontoIva13.Enabled = False
      Me.tbxMontoIva13.Location = New System.Drawing.Point(273, 203)
      Me.tbxMontoIva13.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxMontoIva13.Name = "tbxMontoIva13"
      Me.tbxMontoIva13.Size = New System.Drawing.Size(155, 22)
      Me.tbxMontoIva13.TabIndex = 40
      '
      'tbxMontoIva4
      '
      Me.tbxMontoIva4.Enabled = False
      Me.tbxMontoIva4.Location = New System.Drawing.Point(273, 164)
      Me.tbxMontoIva4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxMontoIva4.Name = "tbxMontoIva4"
      Me.tbxMontoIva4.Size = New System.Drawing.Size(155, 22)
      Me.tbxMontoIva4.TabIndex = 39
      '
      'tbxMontoIva2
      '
      Me.tbxMontoIva2.Enabled = False
      Me.tbxMontoIva2.Location = New System.Drawing.Point(273, 125)
      Me.tbxMontoIva2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxMontoIva2.Name = "tbxMontoIva2"
      Me.tbxMontoIva2.Size = New System.Drawing.Size(155, 22)
      Me.tbxMontoIva2.TabIndex = 38
      '
      'tbxMontoIva1
      '
      Me.tbxMontoIva1.Enabled = False
      Me.tbxMontoIva1.Location = New System.Drawing.Point(273, 86)
      Me.tbxMontoIva1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxMontoIva1.Name = "tbxMontoIva1"
      Me.tbxMontoIva1.Size = New System.Drawing.Size(155, 22)
      Me.tbxMontoIva1.TabIndex = 37
      '
      'tbxVentaGravada13
      '
      Me.tbxVentaGravada13.Enabled = False
      Me.tbxVentaGravada13.Location = New System.Drawing.Point(103, 203)
      Me.tbxVentaGravada13.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxVentaGravada13.Name = "tbxVentaGravada13"
      Me.tbxVentaGravada13.Size = New System.Drawing.Size(155, 22)
      Me.tbxVentaGravada13.TabIndex = 32
      '
      'tbxVentaGravada4
      '
      Me.tbxVentaGravada4.Enabled = False
      Me.tbxVentaGravada4.Location = New System.Drawing.Point(103, 164)
      Me.tbxVentaGravada4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxVentaGravada4.Name = "tbxVentaGravada4"
      Me.tbxVentaGravada4.Size = New System.Drawing.Size(155, 22)
      Me.tbxVentaGravada4.TabIndex = 31
      '
      'tbxVentaGravada2
      '
      Me.tbxVentaGravada2.Enabled = False
      Me.tbxVentaGravada2.Location = New System.Drawing.Point(103, 125)
      Me.tbxVentaGravada2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxVentaGravada2.Name = "tbxVentaGravada2"
      Me.tbxVentaGravada2.Size = New System.Drawing.Size(155, 22)
      Me.tbxVentaGravada2.TabIndex = 30
      '
      'tbxVentaGravada1
      '
      Me.tbxVentaGravada1.Enabled = False
      Me.tbxVentaGravada1.Location = New System.Drawing.Point(103, 86)
      Me.tbxVentaGravada1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.tbxVentaGravada1.Name = "tbxVentaGravada1"
      Me.tbxVentaGravada1.Size = New System.Drawing.Size(155, 22)
      Me.tbxVentaGravada1.TabIndex = 29
      '
      'Label8
      '
      Me.Label8.AutoSize = True
      Me.Label8.Location = New System.Drawing.Point(28, 207)
      Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label8.Name = "Label8"
      Me.Label8.Size = New System.Drawing.Size(65, 17)
      Me.Label8.TabIndex = 28
      Me.Label8.Text = "IVA 13%:"
      '
      'Label7
      '
      Me.Label7.AutoSize = True
      Me.Label7.Location = New System.Drawing.Point(36, 167)
      Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label7.Name = "Label7"
      Me.Label7.Size = New System.Drawing.Size(57, 17)
      Me.Label7.TabIndex = 27
      Me.Label7.Text = "IVA 4%:"
      '
      'Label6
      '
      Me.Label6.AutoSize = True
      Me.Label6.Location = New System.Drawing.Point(36, 129)
      Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label6.Name = "Label6"
      Me.Label6.Size = New System.Drawing.Size(57, 17)
      Me.Label6.TabIndex = 26
      Me.Label6.Text = "IVA 2%:"
      '
      'Label5
      '
      Me.Label5.AutoSize = True
      Me.Label5.Location = New System.Drawing.Point(36, 90)
      Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label5.Name = "Label5"
      Me.Label5.Size = New System.Drawing.Size(57, 17)
      Me.Label5.TabIndex = 25
      Me.Label5.Text = "IVA 1%:"
      '
      'dtpFechaFin
      '
      Me.dtpFechaFin.CustomFormat = "dd/MM/yyyy"
      Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
      Me.dtpFechaFin.Location = New System.Drawing.Point(435, 37)
      Me.dtpFechaFin.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
      Me.dtpFechaFin.Name = "dtpFechaFin"
      Me.dtpFechaFin.Size = New System.Drawing.Size(179, 22)
      Me.dtpFechaFin.TabIndex = 520
      '
      'dtpFechaIni
      '
      Me.dtpFechaIni.CustomFormat = "dd/MM/yyyy"
      Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
      Me.dtpFechaIni.Location = New System.Drawing.Point(131, 37)
      Me.dtpFechaIni.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
      Me.dtpFechaIni.Name = "dtpFechaIni"
      Me.dtpFechaIni.Size = New System.Drawing.Size(179, 22)
      Me.dtpFechaIni.TabIndex = 519
      '
      'lblFechaFin
      '
      Me.lblFechaFin.AutoSize = True
      Me.lblFechaFin.Enabled = False
      Me.lblFechaFin.Location = New System.Drawing.Point(347, 37)
      Me.lblFechaFin.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
      Me.lblFechaFin.Name = "lblFechaFin"
      Me.lblFechaFin.Size = New System.Drawing.Size(74, 17)
      Me.lblFechaFin.TabIndex = 518
      Me.lblFechaFin.Text = "Fecha Fin:"
      '
      'lblFechaIni
      '
      Me.lblFechaIni.AutoSize = True
      Me.lblFechaIni.Enabled = False
      Me.lblFechaIni.Location = New System.Drawing.Point(29, 39)
      Me.lblFechaIni.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
      Me.lblFechaIni.Name = "lblFechaIni"
      Me.lblFechaIni.Size = New System.Drawing.Size(88, 17)
      Me.lblFechaIni.TabIndex = 517
      Me.lblFechaIni.Text = "Fecha Incio: "
      '
      'btn_buscar
      '
      Me.btn_buscar.Location = New System.Drawing.Point(660, 32)
      Me.btn_buscar.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
      Me.btn_buscar.Name = "btn_buscar"
      Me.btn_buscar.Size = New System.Drawing.Size(119, 30)
      Me.btn_buscar.TabIndex = 516
      Me.btn_buscar.Text = "[F1] FILTRAR"
      Me.btn_buscar.UseVisualStyleBackColor = True
      '
      'tbxProporcional0
      '
      Me.tbxProporcional0.Enabled = False
      Me.tbxProporcional0.Location = New System.Drawing.Point(619, 47)
      Me.tbxProporcional0.Margin = New System.Windows.Forms.Padding(4)
      Me.tbxProporcional0.Name = "tbxProporcional0"
      Me.tbxProporcional0.Size = New System.Drawing.Size(155, 22)
      Me.tbxProporcional0.TabIndex = 75
      '
      'tbxParticipacion0
      '
      Me.tbxParticipacion0.Enabled = False
      Me.tbxParticipacion0.Location = New System.Drawing.Point(445, 47)
      Me.tbxParticipacion0.Margin = New System.Windows.Forms.Padding(4)
      Me.tbxParticipacion0.Name = "tbxParticipacion0"
      Me.tbxParticipacion0.Size = New System.Drawing.Size(155, 22)
      Me.tbxParticipacion0.TabIndex = 74
      '
      'tbxMontoIva0
      '
      Me.tbxMontoIva0.Enabled = False
      Me.tbxMontoIva0.Location = New System.Drawing.Point(273, 47)
      Me.tbxMontoIva0.Margin = New System.Windows.Forms.Padding(4)
      Me.tbxMontoIva0.Name = "tbxMontoIva0"
      Me.tbxMontoIva0.Size = New System.Drawing.Size(155, 22)
      Me.tbxMontoIva0.TabIndex = 73
      '
      'tbxVentaGravada0
      '
      Me.tbxVentaGravada0.Enabled = False
      Me.tbxVentaGravada0.Location = New System.Drawing.Point(103, 47)
      Me.tbxVentaGravada0.Margin = New System.Windows.Forms.Padding(4)
      Me.tbxVentaGravada0.Name = "tbxVentaGravada0"
      Me.tbxVentaGravada0.Size = New System.Drawing.Size(155, 22)
      Me.tbxVentaGravada0.TabIndex = 72
      '
      'Label15
      '
      Me.Label15.AutoSize = True
      Me.Label15.Location = New System.Drawing.Point(36, 51)
      Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label15.Name = "Label15"
      Me.Label15.Size = New System.Drawing.Size(57, 17)
      Me.Label15.TabIndex = 71
      Me.Label15.Text = "IVA 0%:"
      '
      'frmReporteProrrataPreeliminar
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(855, 510)
      Me.Controls.Add(Me.dtpFechaFin)
      Me.Controls.Add(Me.dtpFechaIni)
      Me.Controls.Add(Me.lblFechaFin)
      Me.Controls.Add(Me.lblFechaIni)
      Me.Controls.Add(Me.btn_buscar)
      Me.Controls.Add(Me.tbcProrrata)
      Me.Controls.Add(Me.MenuCategorias)
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.KeyPreview = True
      Me.MainMenuStrip = Me.MenuCategorias
      Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
      Me.MaximizeBox = False
      Me.Name = "frmReporteProrrataPreeliminar"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "Reporte Prorrata Preeliminar"
      Me.MenuCategorias.ResumeLayout(False)
      Me.MenuCategorias.PerformLayout()
      Me.tbcProrrata.ResumeLayout(False)
      Me.tbpProrrataGeneral.ResumeLayout(False)
      Me.tbpProrrataGeneral.PerformLayout()
      Me.TabPage1.ResumeLayout(False)
      Me.TabPage1.PerformLayout()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub

   Friend WithEvents MenuCategorias As MenuStrip
   Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
   Friend WithEvents tbcProrrata As TabControl
   Friend WithEvents tbpProrrataGeneral As TabPage
   Friend WithEvents dtpFechaFin As DateTimePicker
   Friend WithEvents dtpFechaIni As DateTimePicker
   Friend WithEvents lblFechaFin As Label
   Friend WithEvents lblFechaIni As Label
   Friend WithEvents btn_buscar As Button
   Friend WithEvents btnExportarProrrataGral As Button
   Friend WithEvents btnRecalcularGral As Button
   Friend WithEvents btnEditarValoresGral As Button
   Friend WithEvents tbxTotalProrrataGral As TextBox
   Friend WithEvents Label3 As Label
   Friend WithEvents tbxTotalVentasGral As TextBox
   Friend WithEvents Label2 As Label
   Friend WithEvents tbxTotalVentasGravadasGral As TextBox
   Friend WithEvents Label1 As Label
   Friend WithEvents Label4 As Label
   Friend WithEvents TabPage1 As TabPage
   Friend WithEvents Label13 As Label
   Friend WithEvents tbxProporcional13 As TextBox
   Friend WithEvents tbxProporcional4 As TextBox
   Friend WithEvents tbxProporcional2 As TextBox
   Friend WithEvents tbxProporcional1 As TextBox
   Friend WithEvents Label12 As Label
   Friend WithEvents Label11 As Label
   Friend WithEvents Label19 As Label
   Friend WithEvents tbxParticipacion13 As TextBox
   Friend WithEvents tbxParticipacion4 As TextBox
   Friend WithEvents tbxParticipacion2 As TextBox
   Friend WithEvents tbxParticipacion1 As TextBox
   Friend WithEvents tbxMontoIva13 As TextBox
   Friend WithEvents tbxMontoIva4 As TextBox
   Friend WithEvents tbxMontoIva2 As TextBox
   Friend WithEvents tbxMontoIva1 As TextBox
   Friend WithEvents tbxVentaGravada13 As TextBox
   Friend WithEvents tbxVentaGravada4 As TextBox
   Friend WithEvents tbxVentaGravada2 As TextBox
   Friend WithEvents tbxVentaGravada1 As TextBox
   Friend WithEvents Label8 As Label
   Friend WithEvents Label7 As Label
   Friend WithEvents Label6 As Label
   Friend WithEvents Label5 As Label
   Friend WithEvents Label14 As Label
   Friend WithEvents tbxTotalVentasGravadasReducida As TextBox
   Friend WithEvents Button1 As Button
   Friend WithEvents btnEditarReducida As Button
   Friend WithEvents btnRecalcularReducida As Button
   Friend WithEvents Label9 As Label
   Friend WithEvents tbxTotalProrrataReducida As TextBox
   Friend WithEvents Label10 As Label
   Friend WithEvents Splitter1 As Splitter
   Friend WithEvents tbxProporcional0 As TextBox
   Friend WithEvents tbxParticipacion0 As TextBox
   Friend WithEvents tbxMontoIva0 As TextBox
   Friend WithEvents tbxVentaGravada0 As TextBox
   Friend WithEvents Label15 As Label
End Class
