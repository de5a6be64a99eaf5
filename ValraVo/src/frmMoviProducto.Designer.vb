<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMoviProducto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMoviProducto))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ExportarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CBCondicionVenta = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCodProd = New System.Windows.Forms.TextBox()
        Me.DTPFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.DTPFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.btn_mirar = New System.Windows.Forms.Button()
        Me.DGVEntradaSalida = New System.Windows.Forms.DataGridView()
        Me.CbMoneda = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CBUbicacLocaliza = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btn_buscar = New System.Windows.Forms.Button()
        Me.lblNombreProducto = New System.Windows.Forms.Label()
        Me.lblcantactual = New System.Windows.Forms.Label()
        Me.LBLCANTENTRA = New System.Windows.Forms.Label()
        Me.LBLCANTSALIENTE = New System.Windows.Forms.Label()
        Me.CBProveedor = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CBCategoria = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.MenuCategorias.SuspendLayout()
        CType(Me.DGVEntradaSalida, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(1220, 24)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ExportarToolStripMenuItem
        '
        Me.ExportarToolStripMenuItem.Image = CType(resources.GetObject("ExportarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportarToolStripMenuItem.Name = "ExportarToolStripMenuItem"
        Me.ExportarToolStripMenuItem.Size = New System.Drawing.Size(82, 20)
        Me.ExportarToolStripMenuItem.Text = "Exportar "
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Fecha Inicio : "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(192, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Fecha Fin :"
        '
        'CBCondicionVenta
        '
        Me.CBCondicionVenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCondicionVenta.FormattingEnabled = True
        Me.CBCondicionVenta.Location = New System.Drawing.Point(465, 34)
        Me.CBCondicionVenta.Name = "CBCondicionVenta"
        Me.CBCondicionVenta.Size = New System.Drawing.Size(121, 21)
        Me.CBCondicionVenta.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(34, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Buscar:"
        '
        'txtCodProd
        '
        Me.txtCodProd.Location = New System.Drawing.Point(83, 61)
        Me.txtCodProd.MaxLength = 20
        Me.txtCodProd.Name = "txtCodProd"
        Me.txtCodProd.Size = New System.Drawing.Size(434, 20)
        Me.txtCodProd.TabIndex = 12
        '
        'DTPFechaFin
        '
        Me.DTPFechaFin.CustomFormat = "dd/MM/yyyy"
        Me.DTPFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFechaFin.Location = New System.Drawing.Point(258, 35)
        Me.DTPFechaFin.Name = "DTPFechaFin"
        Me.DTPFechaFin.Size = New System.Drawing.Size(97, 20)
        Me.DTPFechaFin.TabIndex = 28
        '
        'DTPFechaIni
        '
        Me.DTPFechaIni.CustomFormat = "dd/MM/yyyy"
        Me.DTPFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFechaIni.Location = New System.Drawing.Point(83, 35)
        Me.DTPFechaIni.Name = "DTPFechaIni"
        Me.DTPFechaIni.Size = New System.Drawing.Size(96, 20)
        Me.DTPFechaIni.TabIndex = 27
        '
        'btn_mirar
        '
        Me.btn_mirar.Location = New System.Drawing.Point(1132, 32)
        Me.btn_mirar.Name = "btn_mirar"
        Me.btn_mirar.Size = New System.Drawing.Size(75, 50)
        Me.btn_mirar.TabIndex = 29
        Me.btn_mirar.Text = "Consultar"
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
        Me.DGVEntradaSalida.Location = New System.Drawing.Point(12, 163)
        Me.DGVEntradaSalida.Name = "DGVEntradaSalida"
        Me.DGVEntradaSalida.ReadOnly = True
        Me.DGVEntradaSalida.Size = New System.Drawing.Size(1200, 431)
        Me.DGVEntradaSalida.TabIndex = 30
        '
        'CbMoneda
        '
        Me.CbMoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbMoneda.FormattingEnabled = True
        Me.CbMoneda.Location = New System.Drawing.Point(946, 34)
        Me.CbMoneda.Name = "CbMoneda"
        Me.CbMoneda.Size = New System.Drawing.Size(181, 21)
        Me.CbMoneda.TabIndex = 32
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(891, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Moneda:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(370, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Condicion Venta:"
        '
        'CBUbicacLocaliza
        '
        Me.CBUbicacLocaliza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUbicacLocaliza.FormattingEnabled = True
        Me.CBUbicacLocaliza.Location = New System.Drawing.Point(733, 34)
        Me.CBUbicacLocaliza.Name = "CBUbicacLocaliza"
        Me.CBUbicacLocaliza.Size = New System.Drawing.Size(150, 21)
        Me.CBUbicacLocaliza.TabIndex = 33
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(604, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 13)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "Ubicación / Localización:"
        '
        'btn_buscar
        '
        Me.btn_buscar.Location = New System.Drawing.Point(544, 59)
        Me.btn_buscar.Name = "btn_buscar"
        Me.btn_buscar.Size = New System.Drawing.Size(158, 23)
        Me.btn_buscar.TabIndex = 37
        Me.btn_buscar.Text = "Buscar producto"
        Me.btn_buscar.UseVisualStyleBackColor = True
        '
        'lblNombreProducto
        '
        Me.lblNombreProducto.AutoSize = True
        Me.lblNombreProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreProducto.Location = New System.Drawing.Point(21, 89)
        Me.lblNombreProducto.Name = "lblNombreProducto"
        Me.lblNombreProducto.Size = New System.Drawing.Size(0, 13)
        Me.lblNombreProducto.TabIndex = 38
        '
        'lblcantactual
        '
        Me.lblcantactual.AutoSize = True
        Me.lblcantactual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcantactual.Location = New System.Drawing.Point(515, 28)
        Me.lblcantactual.Name = "lblcantactual"
        Me.lblcantactual.Size = New System.Drawing.Size(0, 13)
        Me.lblcantactual.TabIndex = 39
        '
        'LBLCANTENTRA
        '
        Me.LBLCANTENTRA.AutoSize = True
        Me.LBLCANTENTRA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLCANTENTRA.Location = New System.Drawing.Point(238, 28)
        Me.LBLCANTENTRA.Name = "LBLCANTENTRA"
        Me.LBLCANTENTRA.Size = New System.Drawing.Size(0, 13)
        Me.LBLCANTENTRA.TabIndex = 41
        '
        'LBLCANTSALIENTE
        '
        Me.LBLCANTSALIENTE.AutoSize = True
        Me.LBLCANTSALIENTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLCANTSALIENTE.Location = New System.Drawing.Point(6, 28)
        Me.LBLCANTSALIENTE.Name = "LBLCANTSALIENTE"
        Me.LBLCANTSALIENTE.Size = New System.Drawing.Size(0, 13)
        Me.LBLCANTSALIENTE.TabIndex = 40
        '
        'CBProveedor
        '
        Me.CBProveedor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBProveedor.FormattingEnabled = True
        Me.CBProveedor.Location = New System.Drawing.Point(771, 61)
        Me.CBProveedor.Name = "CBProveedor"
        Me.CBProveedor.Size = New System.Drawing.Size(142, 21)
        Me.CBProveedor.TabIndex = 42
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(711, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "Proveedor:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(921, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "Categoría:"
        '
        'CBCategoria
        '
        Me.CBCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCategoria.FormattingEnabled = True
        Me.CBCategoria.Location = New System.Drawing.Point(982, 61)
        Me.CBCategoria.Name = "CBCategoria"
        Me.CBCategoria.Size = New System.Drawing.Size(144, 21)
        Me.CBCategoria.TabIndex = 44
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LBLCANTSALIENTE)
        Me.GroupBox1.Controls.Add(Me.LBLCANTENTRA)
        Me.GroupBox1.Controls.Add(Me.lblcantactual)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 107)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(755, 52)
        Me.GroupBox1.TabIndex = 46
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Resumen"
        '
        'frmMoviProducto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1220, 603)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CBCategoria)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CBProveedor)
        Me.Controls.Add(Me.lblNombreProducto)
        Me.Controls.Add(Me.btn_buscar)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CBUbicacLocaliza)
        Me.Controls.Add(Me.CbMoneda)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.DGVEntradaSalida)
        Me.Controls.Add(Me.btn_mirar)
        Me.Controls.Add(Me.DTPFechaFin)
        Me.Controls.Add(Me.DTPFechaIni)
        Me.Controls.Add(Me.txtCodProd)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CBCondicionVenta)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmMoviProducto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Historico de Movimiento de productos"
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
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents CBCondicionVenta As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtCodProd As TextBox
    Friend WithEvents DTPFechaFin As DateTimePicker
    Friend WithEvents DTPFechaIni As DateTimePicker
    Friend WithEvents btn_mirar As Button
    Friend WithEvents DGVEntradaSalida As DataGridView
    Friend WithEvents CbMoneda As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents CBUbicacLocaliza As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents btn_buscar As Button
    Friend WithEvents lblNombreProducto As Label
    Friend WithEvents lblcantactual As Label
    Friend WithEvents LBLCANTENTRA As Label
    Friend WithEvents LBLCANTSALIENTE As Label
    Friend WithEvents CBProveedor As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents CBCategoria As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
End Class
