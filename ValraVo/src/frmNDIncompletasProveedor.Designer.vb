<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmNDIncompletasProveedor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNDIncompletasProveedor))
        Me.DGVFacturasIncompletas = New System.Windows.Forms.DataGridView()
        Me.btn_mirar = New System.Windows.Forms.Button()
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ActualizarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTotalFilasSeleccionadas = New System.Windows.Forms.Label()
        CType(Me.DGVFacturasIncompletas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuCategorias.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGVFacturasIncompletas
        '
        Me.DGVFacturasIncompletas.AllowUserToAddRows = False
        Me.DGVFacturasIncompletas.AllowUserToDeleteRows = False
        Me.DGVFacturasIncompletas.AllowUserToOrderColumns = True
        Me.DGVFacturasIncompletas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVFacturasIncompletas.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVFacturasIncompletas.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVFacturasIncompletas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVFacturasIncompletas.Location = New System.Drawing.Point(12, 73)
        Me.DGVFacturasIncompletas.Name = "DGVFacturasIncompletas"
        Me.DGVFacturasIncompletas.ReadOnly = True
        Me.DGVFacturasIncompletas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVFacturasIncompletas.Size = New System.Drawing.Size(1196, 386)
        Me.DGVFacturasIncompletas.TabIndex = 32
        '
        'btn_mirar
        '
        Me.btn_mirar.Location = New System.Drawing.Point(12, 41)
        Me.btn_mirar.Name = "btn_mirar"
        Me.btn_mirar.Size = New System.Drawing.Size(145, 23)
        Me.btn_mirar.TabIndex = 31
        Me.btn_mirar.Text = "[F1] ACTUALIZAR"
        Me.btn_mirar.UseVisualStyleBackColor = True
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActualizarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(1046, 28)
        Me.MenuCategorias.TabIndex = 33
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ActualizarToolStripMenuItem
        '
        Me.ActualizarToolStripMenuItem.Image = CType(resources.GetObject("ActualizarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualizarToolStripMenuItem.Name = "ActualizarToolStripMenuItem"
        Me.ActualizarToolStripMenuItem.Size = New System.Drawing.Size(159, 24)
        Me.ActualizarToolStripMenuItem.Text = "Reversar seleccionadas"
        Me.ActualizarToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'lblTotalFilasSeleccionadas
        '
        Me.lblTotalFilasSeleccionadas.AutoSize = True
        Me.lblTotalFilasSeleccionadas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalFilasSeleccionadas.Location = New System.Drawing.Point(173, 43)
        Me.lblTotalFilasSeleccionadas.Name = "lblTotalFilasSeleccionadas"
        Me.lblTotalFilasSeleccionadas.Size = New System.Drawing.Size(0, 16)
        Me.lblTotalFilasSeleccionadas.TabIndex = 34
        '
        'frmNDIncompletasProveedor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1046, 503)
        Me.Controls.Add(Me.lblTotalFilasSeleccionadas)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Controls.Add(Me.DGVFacturasIncompletas)
        Me.Controls.Add(Me.btn_mirar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmNDIncompletasProveedor"
        Me.Text = "ND Incompletas (Sin Guardar) - Proveedores"
        CType(Me.DGVFacturasIncompletas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGVFacturasIncompletas As DataGridView
    Friend WithEvents btn_mirar As Button
    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ActualizarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblTotalFilasSeleccionadas As Label
End Class
