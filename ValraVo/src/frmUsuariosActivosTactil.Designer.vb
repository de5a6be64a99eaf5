<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsuariosActivosTactil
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsuariosActivosTactil))
        Me.GVUsuarios = New System.Windows.Forms.DataGridView()
        Me.tbxBusqueda = New System.Windows.Forms.TextBox()
        CType(Me.GVUsuarios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GVUsuarios
        '
        Me.GVUsuarios.AllowUserToAddRows = False
        Me.GVUsuarios.AllowUserToDeleteRows = False
        Me.GVUsuarios.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GVUsuarios.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GVUsuarios.ColumnHeadersVisible = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GVUsuarios.DefaultCellStyle = DataGridViewCellStyle1
        Me.GVUsuarios.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GVUsuarios.GridColor = System.Drawing.SystemColors.Control
        Me.GVUsuarios.Location = New System.Drawing.Point(0, 38)
        Me.GVUsuarios.MultiSelect = False
        Me.GVUsuarios.Name = "GVUsuarios"
        Me.GVUsuarios.ReadOnly = True
        Me.GVUsuarios.RowHeadersVisible = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(1)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GVUsuarios.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.GVUsuarios.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.Transparent
        Me.GVUsuarios.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.White
        Me.GVUsuarios.RowTemplate.DefaultCellStyle.Padding = New System.Windows.Forms.Padding(1)
        Me.GVUsuarios.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Transparent
        Me.GVUsuarios.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.GVUsuarios.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GVUsuarios.Size = New System.Drawing.Size(949, 501)
        Me.GVUsuarios.TabIndex = 0
        '
        'tbxBusqueda
        '
        Me.tbxBusqueda.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbxBusqueda.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxBusqueda.Location = New System.Drawing.Point(0, 0)
        Me.tbxBusqueda.Name = "tbxBusqueda"
        Me.tbxBusqueda.Size = New System.Drawing.Size(949, 38)
        Me.tbxBusqueda.TabIndex = 1
        '
        'frmUsuariosActivosTactil
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(949, 539)
        Me.Controls.Add(Me.tbxBusqueda)
        Me.Controls.Add(Me.GVUsuarios)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmUsuariosActivosTactil"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Usuarios Activos Tactil"
        CType(Me.GVUsuarios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GVUsuarios As DataGridView
    Friend WithEvents tbxBusqueda As TextBox
End Class
