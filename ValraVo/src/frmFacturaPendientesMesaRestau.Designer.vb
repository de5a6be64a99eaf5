<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFacturaPendientesMesaRestau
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFacturaPendientesMesaRestau))
        Me.DGVEntradaSalida = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblVVTotalVentaNeta = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblcantArticulos = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblVVTotaldesc = New System.Windows.Forms.Label()
        Me.lblVVTotalventa = New System.Windows.Forms.Label()
        Me.btnNuevaFacturaMesa = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.DGVEntradaSalida, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGVEntradaSalida
        '
        Me.DGVEntradaSalida.AllowUserToAddRows = False
        Me.DGVEntradaSalida.AllowUserToDeleteRows = False
        Me.DGVEntradaSalida.AllowUserToOrderColumns = True
        Me.DGVEntradaSalida.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVEntradaSalida.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVEntradaSalida.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVEntradaSalida.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVEntradaSalida.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVEntradaSalida.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGVEntradaSalida.Location = New System.Drawing.Point(4, 12)
        Me.DGVEntradaSalida.Name = "DGVEntradaSalida"
        Me.DGVEntradaSalida.ReadOnly = True
        Me.DGVEntradaSalida.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVEntradaSalida.Size = New System.Drawing.Size(1213, 430)
        Me.DGVEntradaSalida.TabIndex = 30
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.lblVVTotalVentaNeta)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblcantArticulos)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lblVVTotaldesc)
        Me.GroupBox1.Controls.Add(Me.lblVVTotalventa)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 455)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(491, 101)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Resumen Informativo"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(390, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 16)
        Me.Label7.TabIndex = 61
        Me.Label7.Text = "CRC"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(33, 80)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(122, 16)
        Me.Label12.TabIndex = 60
        Me.Label12.Text = "Total Pendiente:"
        '
        'lblVVTotalVentaNeta
        '
        Me.lblVVTotalVentaNeta.AutoSize = True
        Me.lblVVTotalVentaNeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVVTotalVentaNeta.ForeColor = System.Drawing.Color.Red
        Me.lblVVTotalVentaNeta.Location = New System.Drawing.Point(224, 80)
        Me.lblVVTotalVentaNeta.Name = "lblVVTotalVentaNeta"
        Me.lblVVTotalVentaNeta.Size = New System.Drawing.Size(21, 24)
        Me.lblVVTotalVentaNeta.TabIndex = 59
        Me.lblVVTotalVentaNeta.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(62, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 16)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Cant Ventas:"
        '
        'lblcantArticulos
        '
        Me.lblcantArticulos.AutoSize = True
        Me.lblcantArticulos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcantArticulos.ForeColor = System.Drawing.Color.Black
        Me.lblcantArticulos.Location = New System.Drawing.Point(224, 13)
        Me.lblcantArticulos.Name = "lblcantArticulos"
        Me.lblcantArticulos.Size = New System.Drawing.Size(21, 24)
        Me.lblcantArticulos.TabIndex = 53
        Me.lblcantArticulos.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(390, 38)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 16)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "CRC"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(390, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 16)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "CRC"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(41, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(115, 16)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Total Abonado:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(64, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(92, 16)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "Total Venta:"
        '
        'lblVVTotaldesc
        '
        Me.lblVVTotaldesc.AutoSize = True
        Me.lblVVTotaldesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVVTotaldesc.ForeColor = System.Drawing.Color.Green
        Me.lblVVTotaldesc.Location = New System.Drawing.Point(224, 55)
        Me.lblVVTotaldesc.Name = "lblVVTotaldesc"
        Me.lblVVTotaldesc.Size = New System.Drawing.Size(21, 24)
        Me.lblVVTotaldesc.TabIndex = 32
        Me.lblVVTotaldesc.Text = "0"
        '
        'lblVVTotalventa
        '
        Me.lblVVTotalventa.AutoSize = True
        Me.lblVVTotalventa.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVVTotalventa.ForeColor = System.Drawing.Color.Red
        Me.lblVVTotalventa.Location = New System.Drawing.Point(224, 34)
        Me.lblVVTotalventa.Name = "lblVVTotalventa"
        Me.lblVVTotalventa.Size = New System.Drawing.Size(21, 24)
        Me.lblVVTotalventa.TabIndex = 31
        Me.lblVVTotalventa.Text = "0"
        '
        'btnNuevaFacturaMesa
        '
        Me.btnNuevaFacturaMesa.BackColor = System.Drawing.Color.Green
        Me.btnNuevaFacturaMesa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNuevaFacturaMesa.ForeColor = System.Drawing.Color.White
        Me.btnNuevaFacturaMesa.Location = New System.Drawing.Point(553, 445)
        Me.btnNuevaFacturaMesa.Name = "btnNuevaFacturaMesa"
        Me.btnNuevaFacturaMesa.Size = New System.Drawing.Size(655, 53)
        Me.btnNuevaFacturaMesa.TabIndex = 38
        Me.btnNuevaFacturaMesa.Text = "AGREGAR FACTURA A MESA N° #"
        Me.btnNuevaFacturaMesa.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.DodgerBlue
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(553, 504)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(655, 53)
        Me.Button1.TabIndex = 39
        Me.Button1.Text = "REFRESCAR LISTADO DE FACTURAS"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'frmFacturaPendientesMesaRestau
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1220, 561)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnNuevaFacturaMesa)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DGVEntradaSalida)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmFacturaPendientesMesaRestau"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Facturas Pendientes Cobro del Día"
        CType(Me.DGVEntradaSalida, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGVEntradaSalida As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents lblVVTotalVentaNeta As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblcantArticulos As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents lblVVTotaldesc As Label
    Friend WithEvents lblVVTotalventa As Label
    Friend WithEvents btnNuevaFacturaMesa As Button
    Friend WithEvents Button1 As Button
End Class
