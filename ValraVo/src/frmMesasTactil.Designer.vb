<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMesasTactil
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMesasTactil))
        Me.tbxBusquedaMesas = New System.Windows.Forms.TextBox()
        Me.btnSeleccionarUsuario = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblUsuarioVenta = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnPedidosAtendidos = New System.Windows.Forms.Button()
        Me.btnPedidosAbrirWeb = New System.Windows.Forms.Button()
        Me.btnRefrescarMesas = New System.Windows.Forms.Button()
        Me.GVMesas = New System.Windows.Forms.DataGridView()
        Me.btnSubirScroll = New System.Windows.Forms.Button()
        Me.btnBajarScroll = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.GVMesas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbxBusquedaMesas
        '
        Me.tbxBusquedaMesas.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxBusquedaMesas.Location = New System.Drawing.Point(9, 4)
        Me.tbxBusquedaMesas.Name = "tbxBusquedaMesas"
        Me.tbxBusquedaMesas.Size = New System.Drawing.Size(976, 38)
        Me.tbxBusquedaMesas.TabIndex = 1
        '
        'btnSeleccionarUsuario
        '
        Me.btnSeleccionarUsuario.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.btnSeleccionarUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSeleccionarUsuario.ForeColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(143, Byte), Integer))
        Me.btnSeleccionarUsuario.Location = New System.Drawing.Point(1007, 50)
        Me.btnSeleccionarUsuario.Name = "btnSeleccionarUsuario"
        Me.btnSeleccionarUsuario.Size = New System.Drawing.Size(294, 40)
        Me.btnSeleccionarUsuario.TabIndex = 2
        Me.btnSeleccionarUsuario.Text = "SELECCIONAR USUARIO PARA FACTURACION [F1]"
        Me.btnSeleccionarUsuario.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1010, 282)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Usuario Venta:"
        '
        'lblUsuarioVenta
        '
        Me.lblUsuarioVenta.AutoSize = True
        Me.lblUsuarioVenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsuarioVenta.Location = New System.Drawing.Point(1010, 299)
        Me.lblUsuarioVenta.Name = "lblUsuarioVenta"
        Me.lblUsuarioVenta.Size = New System.Drawing.Size(124, 18)
        Me.lblUsuarioVenta.TabIndex = 4
        Me.lblUsuarioVenta.Text = "[Usuario Venta]"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(1010, 142)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(291, 40)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "PEDIDOS"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnPedidosAtendidos
        '
        Me.btnPedidosAtendidos.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPedidosAtendidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPedidosAtendidos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(118, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.btnPedidosAtendidos.Location = New System.Drawing.Point(1010, 96)
        Me.btnPedidosAtendidos.Name = "btnPedidosAtendidos"
        Me.btnPedidosAtendidos.Size = New System.Drawing.Size(291, 40)
        Me.btnPedidosAtendidos.TabIndex = 6
        Me.btnPedidosAtendidos.Text = "PEDIDOS ATENDIDOS"
        Me.btnPedidosAtendidos.UseVisualStyleBackColor = False
        '
        'btnPedidosAbrirWeb
        '
        Me.btnPedidosAbrirWeb.BackColor = System.Drawing.Color.LightGray
        Me.btnPedidosAbrirWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPedidosAbrirWeb.ForeColor = System.Drawing.Color.Black
        Me.btnPedidosAbrirWeb.Location = New System.Drawing.Point(1010, 188)
        Me.btnPedidosAbrirWeb.Name = "btnPedidosAbrirWeb"
        Me.btnPedidosAbrirWeb.Size = New System.Drawing.Size(291, 40)
        Me.btnPedidosAbrirWeb.TabIndex = 7
        Me.btnPedidosAbrirWeb.Text = "IR A LA VERSIÓN WEB"
        Me.btnPedidosAbrirWeb.UseVisualStyleBackColor = False
        '
        'btnRefrescarMesas
        '
        Me.btnRefrescarMesas.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.btnRefrescarMesas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefrescarMesas.ForeColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(143, Byte), Integer))
        Me.btnRefrescarMesas.Location = New System.Drawing.Point(1007, 4)
        Me.btnRefrescarMesas.Name = "btnRefrescarMesas"
        Me.btnRefrescarMesas.Size = New System.Drawing.Size(294, 40)
        Me.btnRefrescarMesas.TabIndex = 8
        Me.btnRefrescarMesas.Text = "REFRESCAR PANEL"
        Me.btnRefrescarMesas.UseVisualStyleBackColor = False
        '
        'GVMesas
        '
        Me.GVMesas.AllowUserToAddRows = False
        Me.GVMesas.AllowUserToDeleteRows = False
        Me.GVMesas.AllowUserToResizeColumns = False
        Me.GVMesas.AllowUserToResizeRows = False
        Me.GVMesas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GVMesas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GVMesas.ColumnHeadersVisible = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GVMesas.DefaultCellStyle = DataGridViewCellStyle1
        Me.GVMesas.GridColor = System.Drawing.SystemColors.Control
        Me.GVMesas.Location = New System.Drawing.Point(12, 44)
        Me.GVMesas.MultiSelect = False
        Me.GVMesas.Name = "GVMesas"
        Me.GVMesas.ReadOnly = True
        Me.GVMesas.RowHeadersVisible = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(1)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GVMesas.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.GVMesas.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.Transparent
        Me.GVMesas.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.White
        Me.GVMesas.RowTemplate.DefaultCellStyle.Padding = New System.Windows.Forms.Padding(1)
        Me.GVMesas.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Transparent
        Me.GVMesas.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.GVMesas.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GVMesas.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GVMesas.Size = New System.Drawing.Size(913, 639)
        Me.GVMesas.TabIndex = 0
        '
        'btnSubirScroll
        '
        Me.btnSubirScroll.BackColor = System.Drawing.SystemColors.HotTrack
        Me.btnSubirScroll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSubirScroll.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubirScroll.ForeColor = System.Drawing.SystemColors.Control
        Me.btnSubirScroll.Location = New System.Drawing.Point(931, 44)
        Me.btnSubirScroll.Name = "btnSubirScroll"
        Me.btnSubirScroll.Size = New System.Drawing.Size(54, 73)
        Me.btnSubirScroll.TabIndex = 9
        Me.btnSubirScroll.Text = "↑"
        Me.btnSubirScroll.UseVisualStyleBackColor = False
        '
        'btnBajarScroll
        '
        Me.btnBajarScroll.BackColor = System.Drawing.SystemColors.HotTrack
        Me.btnBajarScroll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBajarScroll.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBajarScroll.ForeColor = System.Drawing.SystemColors.Control
        Me.btnBajarScroll.Location = New System.Drawing.Point(931, 610)
        Me.btnBajarScroll.Name = "btnBajarScroll"
        Me.btnBajarScroll.Size = New System.Drawing.Size(54, 73)
        Me.btnBajarScroll.TabIndex = 10
        Me.btnBajarScroll.Text = "↓"
        Me.btnBajarScroll.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button2.Location = New System.Drawing.Point(1012, 234)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(291, 40)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "PEDIDOS EN ESPERA"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'frmMesasTactil
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1311, 697)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btnBajarScroll)
        Me.Controls.Add(Me.btnSubirScroll)
        Me.Controls.Add(Me.GVMesas)
        Me.Controls.Add(Me.btnRefrescarMesas)
        Me.Controls.Add(Me.btnPedidosAbrirWeb)
        Me.Controls.Add(Me.btnPedidosAtendidos)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblUsuarioVenta)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSeleccionarUsuario)
        Me.Controls.Add(Me.tbxBusquedaMesas)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMesasTactil"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Panel Tactil"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GVMesas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbxBusquedaMesas As TextBox
    Friend WithEvents btnSeleccionarUsuario As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents lblUsuarioVenta As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents btnPedidosAtendidos As Button
    Friend WithEvents btnPedidosAbrirWeb As Button
    Friend WithEvents btnRefrescarMesas As Button
    Friend WithEvents GVMesas As DataGridView
    Friend WithEvents btnSubirScroll As Button
    Friend WithEvents btnBajarScroll As Button
    Friend WithEvents Button2 As Button
End Class
