<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductosPorCategoriaTactil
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductosPorCategoriaTactil))
        Me.GVProductos = New System.Windows.Forms.DataGridView()
        Me.tbxBusquedaMesas = New System.Windows.Forms.TextBox()
        CType(Me.GVProductos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GVProductos
        '
        Me.GVProductos.AllowUserToAddRows = False
        Me.GVProductos.AllowUserToDeleteRows = False
        Me.GVProductos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GVProductos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GVProductos.ColumnHeadersVisible = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GVProductos.DefaultCellStyle = DataGridViewCellStyle4
        Me.GVProductos.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GVProductos.GridColor = System.Drawing.SystemColors.Control
        Me.GVProductos.Location = New System.Drawing.Point(0, 38)
        Me.GVProductos.MultiSelect = False
        Me.GVProductos.Name = "GVProductos"
        Me.GVProductos.ReadOnly = True
        Me.GVProductos.RowHeadersVisible = False
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(1)
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GVProductos.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.GVProductos.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.Transparent
        Me.GVProductos.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.White
        Me.GVProductos.RowTemplate.DefaultCellStyle.Padding = New System.Windows.Forms.Padding(1)
        Me.GVProductos.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Transparent
        Me.GVProductos.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.GVProductos.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GVProductos.Size = New System.Drawing.Size(949, 501)
        Me.GVProductos.TabIndex = 0
        '
        'tbxBusquedaMesas
        '
        Me.tbxBusquedaMesas.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbxBusquedaMesas.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxBusquedaMesas.Location = New System.Drawing.Point(0, 0)
        Me.tbxBusquedaMesas.Name = "tbxBusquedaMesas"
        Me.tbxBusquedaMesas.Size = New System.Drawing.Size(949, 38)
        Me.tbxBusquedaMesas.TabIndex = 1
        '
        'frmProductosPorCategoriaTactil
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(949, 539)
        Me.Controls.Add(Me.tbxBusquedaMesas)
        Me.Controls.Add(Me.GVProductos)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmProductosPorCategoriaTactil"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Productos Por Categoria"
        CType(Me.GVProductos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GVProductos As DataGridView
    Friend WithEvents tbxBusquedaMesas As TextBox
End Class
