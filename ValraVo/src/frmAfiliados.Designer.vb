<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAfiliados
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAfiliados))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.AñadirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtFiltroAfiliados = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DGVCate = New System.Windows.Forms.DataGridView()
        Me.MenuCategorias.SuspendLayout()
        CType(Me.DGVCate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AñadirToolStripMenuItem, Me.EditarToolStripMenuItem, Me.ExportarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuCategorias.Size = New System.Drawing.Size(1232, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'AñadirToolStripMenuItem
        '
        Me.AñadirToolStripMenuItem.Image = CType(resources.GetObject("AñadirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AñadirToolStripMenuItem.Name = "AñadirToolStripMenuItem"
        Me.AñadirToolStripMenuItem.Size = New System.Drawing.Size(85, 24)
        Me.AñadirToolStripMenuItem.Text = "Añadir"
        Me.AñadirToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditarToolStripMenuItem
        '
        Me.EditarToolStripMenuItem.Image = CType(resources.GetObject("EditarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EditarToolStripMenuItem.Name = "EditarToolStripMenuItem"
        Me.EditarToolStripMenuItem.Size = New System.Drawing.Size(80, 24)
        Me.EditarToolStripMenuItem.Text = "Editar"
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
        'txtFiltroAfiliados
        '
        Me.txtFiltroAfiliados.Location = New System.Drawing.Point(212, 43)
        Me.txtFiltroAfiliados.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFiltroAfiliados.MaxLength = 500
        Me.txtFiltroAfiliados.Name = "txtFiltroAfiliados"
        Me.txtFiltroAfiliados.Size = New System.Drawing.Size(653, 22)
        Me.txtFiltroAfiliados.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 49)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Busqueda de Afiliados:"
        '
        'DGVCate
        '
        Me.DGVCate.AllowUserToAddRows = False
        Me.DGVCate.AllowUserToDeleteRows = False
        Me.DGVCate.AllowUserToOrderColumns = True
        Me.DGVCate.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVCate.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVCate.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVCate.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVCate.Location = New System.Drawing.Point(16, 87)
        Me.DGVCate.Margin = New System.Windows.Forms.Padding(4)
        Me.DGVCate.Name = "DGVCate"
        Me.DGVCate.ReadOnly = True
        Me.DGVCate.Size = New System.Drawing.Size(1183, 390)
        Me.DGVCate.TabIndex = 3
        '
        'frmAfiliados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1232, 548)
        Me.Controls.Add(Me.DGVCate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFiltroAfiliados)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmAfiliados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Afiliados Facturas"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        CType(Me.DGVCate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents AñadirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EditarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExportarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents txtFiltroAfiliados As TextBox
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents DGVCate As DataGridView
End Class
