<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBitacoraEventos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBitacoraEventos))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ExportarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CBCondicionVenta = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCodProd = New System.Windows.Forms.TextBox()
        Me.DTPFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.DTPFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.btn_mirar = New System.Windows.Forms.Button()
        Me.DGVEntradaSalida = New System.Windows.Forms.DataGridView()
        Me.MenuCategorias.SuspendLayout()
        CType(Me.DGVEntradaSalida, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(924, 24)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ExportarToolStripMenuItem
        '
        Me.ExportarToolStripMenuItem.Image = CType(resources.GetObject("ExportarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportarToolStripMenuItem.Name = "ExportarToolStripMenuItem"
        Me.ExportarToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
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
        Me.Label1.Location = New System.Drawing.Point(11, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Fecha Incio : "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(270, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Fecha Fin :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(579, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Usuario:"
        '
        'CBCondicionVenta
        '
        Me.CBCondicionVenta.FormattingEnabled = True
        Me.CBCondicionVenta.Location = New System.Drawing.Point(636, 34)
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
        Me.txtCodProd.Name = "txtCodProd"
        Me.txtCodProd.Size = New System.Drawing.Size(434, 20)
        Me.txtCodProd.TabIndex = 12
        '
        'DTPFechaFin
        '
        Me.DTPFechaFin.CustomFormat = "dd/MM/yyyy"
        Me.DTPFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFechaFin.Location = New System.Drawing.Point(336, 35)
        Me.DTPFechaFin.Name = "DTPFechaFin"
        Me.DTPFechaFin.Size = New System.Drawing.Size(181, 20)
        Me.DTPFechaFin.TabIndex = 28
        '
        'DTPFechaIni
        '
        Me.DTPFechaIni.CustomFormat = "dd/MM/yyyy"
        Me.DTPFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFechaIni.Location = New System.Drawing.Point(83, 35)
        Me.DTPFechaIni.Name = "DTPFechaIni"
        Me.DTPFechaIni.Size = New System.Drawing.Size(181, 20)
        Me.DTPFechaIni.TabIndex = 27
        '
        'btn_mirar
        '
        Me.btn_mirar.Location = New System.Drawing.Point(806, 32)
        Me.btn_mirar.Name = "btn_mirar"
        Me.btn_mirar.Size = New System.Drawing.Size(75, 23)
        Me.btn_mirar.TabIndex = 29
        Me.btn_mirar.Text = "Ver"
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
        Me.DGVEntradaSalida.Location = New System.Drawing.Point(16, 96)
        Me.DGVEntradaSalida.Name = "DGVEntradaSalida"
        Me.DGVEntradaSalida.ReadOnly = True
        Me.DGVEntradaSalida.Size = New System.Drawing.Size(887, 317)
        Me.DGVEntradaSalida.TabIndex = 30
        '
        'frmBitacoraEventos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(924, 445)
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
        Me.Name = "frmBitacoraEventos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bitácora de Eventos"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        CType(Me.DGVEntradaSalida, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ExportarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents CBCondicionVenta As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtCodProd As TextBox
    Friend WithEvents DTPFechaFin As DateTimePicker
    Friend WithEvents DTPFechaIni As DateTimePicker
    Friend WithEvents btn_mirar As Button
    Friend WithEvents DGVEntradaSalida As DataGridView
End Class
