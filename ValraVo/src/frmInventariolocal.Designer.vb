<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventariolocal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventariolocal))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.AñadirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtCategorias = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DGVCate = New System.Windows.Forms.DataGridView()
        Me.GBOX_INFO = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblcantlineas = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.lblbalance = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblcantArticulos = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblproyeccionve = New System.Windows.Forms.Label()
        Me.lblinversion = New System.Windows.Forms.Label()
        Me.btn_cerrarf = New System.Windows.Forms.Button()
        Me.btn_buscar = New System.Windows.Forms.Button()
        Me.MenuCategorias.SuspendLayout()
        CType(Me.DGVCate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBOX_INFO.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AñadirToolStripMenuItem, Me.EditarToolStripMenuItem, Me.ExportarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(1220, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'AñadirToolStripMenuItem
        '
        Me.AñadirToolStripMenuItem.Image = CType(resources.GetObject("AñadirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AñadirToolStripMenuItem.Name = "AñadirToolStripMenuItem"
        Me.AñadirToolStripMenuItem.Size = New System.Drawing.Size(74, 24)
        Me.AñadirToolStripMenuItem.Text = "Añadir"
        Me.AñadirToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditarToolStripMenuItem
        '
        Me.EditarToolStripMenuItem.Image = CType(resources.GetObject("EditarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EditarToolStripMenuItem.Name = "EditarToolStripMenuItem"
        Me.EditarToolStripMenuItem.Size = New System.Drawing.Size(69, 24)
        Me.EditarToolStripMenuItem.Text = "Editar"
        '
        'ExportarToolStripMenuItem
        '
        Me.ExportarToolStripMenuItem.Image = CType(resources.GetObject("ExportarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportarToolStripMenuItem.Name = "ExportarToolStripMenuItem"
        Me.ExportarToolStripMenuItem.Size = New System.Drawing.Size(85, 24)
        Me.ExportarToolStripMenuItem.Text = "Exportar "
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'txtCategorias
        '
        Me.txtCategorias.Location = New System.Drawing.Point(150, 37)
        Me.txtCategorias.MaxLength = 20
        Me.txtCategorias.Name = "txtCategorias"
        Me.txtCategorias.Size = New System.Drawing.Size(491, 20)
        Me.txtCategorias.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Busqueda de Productos:"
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
        Me.DGVCate.Location = New System.Drawing.Point(12, 71)
        Me.DGVCate.Name = "DGVCate"
        Me.DGVCate.ReadOnly = True
        Me.DGVCate.Size = New System.Drawing.Size(1196, 362)
        Me.DGVCate.TabIndex = 3
        '
        'GBOX_INFO
        '
        Me.GBOX_INFO.Controls.Add(Me.Label3)
        Me.GBOX_INFO.Controls.Add(Me.lblcantlineas)
        Me.GBOX_INFO.Controls.Add(Me.Label2)
        Me.GBOX_INFO.Controls.Add(Me.Label38)
        Me.GBOX_INFO.Controls.Add(Me.lblbalance)
        Me.GBOX_INFO.Controls.Add(Me.Label6)
        Me.GBOX_INFO.Controls.Add(Me.lblcantArticulos)
        Me.GBOX_INFO.Controls.Add(Me.Label8)
        Me.GBOX_INFO.Controls.Add(Me.Label7)
        Me.GBOX_INFO.Controls.Add(Me.Label5)
        Me.GBOX_INFO.Controls.Add(Me.Label4)
        Me.GBOX_INFO.Controls.Add(Me.lblproyeccionve)
        Me.GBOX_INFO.Controls.Add(Me.lblinversion)
        Me.GBOX_INFO.Location = New System.Drawing.Point(12, 439)
        Me.GBOX_INFO.Name = "GBOX_INFO"
        Me.GBOX_INFO.Size = New System.Drawing.Size(491, 132)
        Me.GBOX_INFO.TabIndex = 34
        Me.GBOX_INFO.TabStop = False
        Me.GBOX_INFO.Text = "Resumen Informativo"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(60, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 16)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "Cant Lineas:"
        '
        'lblcantlineas
        '
        Me.lblcantlineas.AutoSize = True
        Me.lblcantlineas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcantlineas.ForeColor = System.Drawing.Color.Black
        Me.lblcantlineas.Location = New System.Drawing.Point(224, 22)
        Me.lblcantlineas.Name = "lblcantlineas"
        Me.lblcantlineas.Size = New System.Drawing.Size(16, 16)
        Me.lblcantlineas.TabIndex = 59
        Me.lblcantlineas.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(47, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 16)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Cant Articulos:"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(391, 102)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(39, 16)
        Me.Label38.TabIndex = 57
        Me.Label38.Text = "CRC"
        '
        'lblbalance
        '
        Me.lblbalance.AutoSize = True
        Me.lblbalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbalance.ForeColor = System.Drawing.Color.Black
        Me.lblbalance.Location = New System.Drawing.Point(224, 102)
        Me.lblbalance.Name = "lblbalance"
        Me.lblbalance.Size = New System.Drawing.Size(16, 16)
        Me.lblbalance.TabIndex = 56
        Me.lblbalance.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(42, 101)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 16)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "Utilidad Aprox:"
        '
        'lblcantArticulos
        '
        Me.lblcantArticulos.AutoSize = True
        Me.lblcantArticulos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcantArticulos.ForeColor = System.Drawing.Color.Black
        Me.lblcantArticulos.Location = New System.Drawing.Point(224, 40)
        Me.lblcantArticulos.Name = "lblcantArticulos"
        Me.lblcantArticulos.Size = New System.Drawing.Size(16, 16)
        Me.lblcantArticulos.TabIndex = 53
        Me.lblcantArticulos.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(390, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 16)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "CRC"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(390, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 16)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "CRC"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(11, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(142, 16)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Proyección Ventas:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(34, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(119, 16)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Inversión Aprox:"
        '
        'lblproyeccionve
        '
        Me.lblproyeccionve.AutoSize = True
        Me.lblproyeccionve.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblproyeccionve.ForeColor = System.Drawing.Color.Green
        Me.lblproyeccionve.Location = New System.Drawing.Point(255, 81)
        Me.lblproyeccionve.Name = "lblproyeccionve"
        Me.lblproyeccionve.Size = New System.Drawing.Size(16, 16)
        Me.lblproyeccionve.TabIndex = 32
        Me.lblproyeccionve.Text = "0"
        '
        'lblinversion
        '
        Me.lblinversion.AutoSize = True
        Me.lblinversion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinversion.ForeColor = System.Drawing.Color.Red
        Me.lblinversion.Location = New System.Drawing.Point(172, 60)
        Me.lblinversion.Name = "lblinversion"
        Me.lblinversion.Size = New System.Drawing.Size(16, 16)
        Me.lblinversion.TabIndex = 31
        Me.lblinversion.Text = "0"
        '
        'btn_cerrarf
        '
        Me.btn_cerrarf.Location = New System.Drawing.Point(1091, 35)
        Me.btn_cerrarf.Name = "btn_cerrarf"
        Me.btn_cerrarf.Size = New System.Drawing.Size(117, 23)
        Me.btn_cerrarf.TabIndex = 503
        Me.btn_cerrarf.Text = "[F9] CERRAR "
        Me.btn_cerrarf.UseVisualStyleBackColor = True
        '
        'btn_buscar
        '
        Me.btn_buscar.Location = New System.Drawing.Point(968, 35)
        Me.btn_buscar.Name = "btn_buscar"
        Me.btn_buscar.Size = New System.Drawing.Size(117, 23)
        Me.btn_buscar.TabIndex = 504
        Me.btn_buscar.Text = "[F1] BUSCAR"
        Me.btn_buscar.UseVisualStyleBackColor = True
        '
        'frmInventariolocal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1220, 583)
        Me.Controls.Add(Me.btn_buscar)
        Me.Controls.Add(Me.btn_cerrarf)
        Me.Controls.Add(Me.GBOX_INFO)
        Me.Controls.Add(Me.DGVCate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCategorias)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuCategorias
        Me.Name = "frmInventariolocal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inventario -  (Conexión Local)"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        CType(Me.DGVCate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBOX_INFO.ResumeLayout(False)
        Me.GBOX_INFO.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents AñadirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EditarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExportarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents txtCategorias As TextBox
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents DGVCate As DataGridView
    Friend WithEvents GBOX_INFO As GroupBox
    Friend WithEvents Label38 As Label
    Friend WithEvents lblbalance As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblcantArticulos As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblproyeccionve As Label
    Friend WithEvents lblinversion As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblcantlineas As Label
    Friend WithEvents btn_cerrarf As Button
    Friend WithEvents btn_buscar As Button
End Class
