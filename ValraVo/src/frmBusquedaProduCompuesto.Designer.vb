<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBusquedaProduCompuesto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBusquedaProduCompuesto))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn_elegir_arriba = New System.Windows.Forms.Button()
        Me.btn_elegir_abajo = New System.Windows.Forms.Button()
        Me.DGVCate = New System.Windows.Forms.DataGridView()
        Me.txtbuscar = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DGVCate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn_elegir_arriba)
        Me.GroupBox1.Controls.Add(Me.btn_elegir_abajo)
        Me.GroupBox1.Controls.Add(Me.DGVCate)
        Me.GroupBox1.Controls.Add(Me.txtbuscar)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(877, 423)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Productos"
        '
        'btn_elegir_arriba
        '
        Me.btn_elegir_arriba.Location = New System.Drawing.Point(763, 22)
        Me.btn_elegir_arriba.Name = "btn_elegir_arriba"
        Me.btn_elegir_arriba.Size = New System.Drawing.Size(95, 23)
        Me.btn_elegir_arriba.TabIndex = 25
        Me.btn_elegir_arriba.Text = "[F2] ELEGIR"
        Me.btn_elegir_arriba.UseVisualStyleBackColor = True
        '
        'btn_elegir_abajo
        '
        Me.btn_elegir_abajo.Location = New System.Drawing.Point(12, 388)
        Me.btn_elegir_abajo.Name = "btn_elegir_abajo"
        Me.btn_elegir_abajo.Size = New System.Drawing.Size(846, 23)
        Me.btn_elegir_abajo.TabIndex = 4
        Me.btn_elegir_abajo.Text = "[F2] ELEGIR PRODUCTO"
        Me.btn_elegir_abajo.UseVisualStyleBackColor = True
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
        Me.DGVCate.Location = New System.Drawing.Point(12, 55)
        Me.DGVCate.Name = "DGVCate"
        Me.DGVCate.ReadOnly = True
        Me.DGVCate.Size = New System.Drawing.Size(846, 317)
        Me.DGVCate.TabIndex = 24
        '
        'txtbuscar
        '
        Me.txtbuscar.Location = New System.Drawing.Point(49, 19)
        Me.txtbuscar.Name = "txtbuscar"
        Me.txtbuscar.Size = New System.Drawing.Size(365, 20)
        Me.txtbuscar.TabIndex = 23
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Buscar:"
        '
        'frmBusquedaProduCompuesto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(901, 457)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBusquedaProduCompuesto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Elegir Producto"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DGVCate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_elegir_abajo As System.Windows.Forms.Button
    Friend WithEvents txtbuscar As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DGVCate As System.Windows.Forms.DataGridView
    Friend WithEvents btn_elegir_arriba As System.Windows.Forms.Button
End Class
