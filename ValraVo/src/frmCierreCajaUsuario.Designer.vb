<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCierreCajaUsuario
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
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimirResumenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtcedula = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtsucursal = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtterminal = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtlocalizacion = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtfechaApertura = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DGVConteo = New System.Windows.Forms.DataGridView()
        Me.colDenominacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtapertura = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtventas = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtingresos = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtgastos = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtsaldo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtmontocierre = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtdiferencia = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtobservaciones = New System.Windows.Forms.TextBox()
        Me.chkAmpliado = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabResumen = New System.Windows.Forms.TabPage()
        Me.DGVResumen = New System.Windows.Forms.DataGridView()
        Me.TabGastos = New System.Windows.Forms.TabPage()
        Me.DGVGastos = New System.Windows.Forms.DataGridView()
        Me.TabIngresos = New System.Windows.Forms.TabPage()
        Me.DGVIngresos = New System.Windows.Forms.DataGridView()
        Me.MenuCategorias.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DGVConteo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabResumen.SuspendLayout()
        CType(Me.DGVResumen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGastos.SuspendLayout()
        CType(Me.DGVGastos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabIngresos.SuspendLayout()
        CType(Me.DGVIngresos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.ImprimirResumenToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(880, 24)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ProcesarToolStripMenuItem
        '
        Me.ProcesarToolStripMenuItem.Name = "ProcesarToolStripMenuItem"
        Me.ProcesarToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.ProcesarToolStripMenuItem.Text = "Cerrar caja"
        '
        'ImprimirResumenToolStripMenuItem
        '
        Me.ImprimirResumenToolStripMenuItem.Name = "ImprimirResumenToolStripMenuItem"
        Me.ImprimirResumenToolStripMenuItem.Size = New System.Drawing.Size(120, 20)
        Me.ImprimirResumenToolStripMenuItem.Text = "Imprimir resumen"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.txtcedula)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.txtsucursal)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.txtterminal)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtlocalizacion)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.txtfechaApertura)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 30)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(856, 75)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Caja"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Usuario:"
        '
        'txtcedula
        '
        Me.txtcedula.Location = New System.Drawing.Point(10, 40)
        Me.txtcedula.Name = "txtcedula"
        Me.txtcedula.ReadOnly = True
        Me.txtcedula.Size = New System.Drawing.Size(150, 20)
        Me.txtcedula.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(170, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Sucursal:"
        '
        'txtsucursal
        '
        Me.txtsucursal.Location = New System.Drawing.Point(170, 40)
        Me.txtsucursal.Name = "txtsucursal"
        Me.txtsucursal.ReadOnly = True
        Me.txtsucursal.Size = New System.Drawing.Size(80, 20)
        Me.txtsucursal.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(260, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Terminal:"
        '
        'txtterminal
        '
        Me.txtterminal.Location = New System.Drawing.Point(260, 40)
        Me.txtterminal.Name = "txtterminal"
        Me.txtterminal.ReadOnly = True
        Me.txtterminal.Size = New System.Drawing.Size(80, 20)
        Me.txtterminal.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(350, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Localización:"
        '
        'txtlocalizacion
        '
        Me.txtlocalizacion.Location = New System.Drawing.Point(350, 40)
        Me.txtlocalizacion.Name = "txtlocalizacion"
        Me.txtlocalizacion.ReadOnly = True
        Me.txtlocalizacion.Size = New System.Drawing.Size(200, 20)
        Me.txtlocalizacion.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(560, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Fecha de apertura:"
        '
        'txtfechaApertura
        '
        Me.txtfechaApertura.Location = New System.Drawing.Point(560, 40)
        Me.txtfechaApertura.Name = "txtfechaApertura"
        Me.txtfechaApertura.ReadOnly = True
        Me.txtfechaApertura.Size = New System.Drawing.Size(180, 20)
        Me.txtfechaApertura.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DGVConteo)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 111)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 300)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Conteo de efectivo"
        '
        'DGVConteo
        '
        Me.DGVConteo.AllowUserToAddRows = False
        Me.DGVConteo.AllowUserToDeleteRows = False
        Me.DGVConteo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVConteo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDenominacion, Me.colCantidad, Me.colTotal})
        Me.DGVConteo.Location = New System.Drawing.Point(8, 19)
        Me.DGVConteo.Name = "DGVConteo"
        Me.DGVConteo.RowHeadersVisible = False
        Me.DGVConteo.Size = New System.Drawing.Size(324, 272)
        Me.DGVConteo.TabIndex = 0
        '
        'colDenominacion
        '
        Me.colDenominacion.HeaderText = "Denominación"
        Me.colDenominacion.Name = "colDenominacion"
        Me.colDenominacion.ReadOnly = True
        '
        'colCantidad
        '
        Me.colCantidad.HeaderText = "Cantidad"
        Me.colCantidad.Name = "colCantidad"
        '
        'colTotal
        '
        Me.colTotal.HeaderText = "Total"
        Me.colTotal.Name = "colTotal"
        Me.colTotal.ReadOnly = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtapertura)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtventas)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtingresos)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtgastos)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtsaldo)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtmontocierre)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtdiferencia)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtobservaciones)
        Me.GroupBox2.Controls.Add(Me.chkAmpliado)
        Me.GroupBox2.Location = New System.Drawing.Point(358, 111)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(510, 300)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Resumen de caja"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Monto de apertura:"
        '
        'txtapertura
        '
        Me.txtapertura.Location = New System.Drawing.Point(170, 22)
        Me.txtapertura.Name = "txtapertura"
        Me.txtapertura.ReadOnly = True
        Me.txtapertura.Size = New System.Drawing.Size(150, 20)
        Me.txtapertura.TabIndex = 1
        Me.txtapertura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "(+) Ventas:"
        '
        'txtventas
        '
        Me.txtventas.Location = New System.Drawing.Point(170, 48)
        Me.txtventas.Name = "txtventas"
        Me.txtventas.ReadOnly = True
        Me.txtventas.Size = New System.Drawing.Size(150, 20)
        Me.txtventas.TabIndex = 2
        Me.txtventas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "(+) Ingresos / entradas:"
        '
        'txtingresos
        '
        Me.txtingresos.Location = New System.Drawing.Point(170, 74)
        Me.txtingresos.Name = "txtingresos"
        Me.txtingresos.ReadOnly = True
        Me.txtingresos.Size = New System.Drawing.Size(150, 20)
        Me.txtingresos.TabIndex = 3
        Me.txtingresos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 103)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "(-) Gastos / salidas:"
        '
        'txtgastos
        '
        Me.txtgastos.Location = New System.Drawing.Point(170, 100)
        Me.txtgastos.Name = "txtgastos"
        Me.txtgastos.ReadOnly = True
        Me.txtgastos.Size = New System.Drawing.Size(150, 20)
        Me.txtgastos.TabIndex = 4
        Me.txtgastos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 129)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "(=) Saldo de caja:"
        '
        'txtsaldo
        '
        Me.txtsaldo.Location = New System.Drawing.Point(170, 126)
        Me.txtsaldo.Name = "txtsaldo"
        Me.txtsaldo.ReadOnly = True
        Me.txtsaldo.Size = New System.Drawing.Size(150, 20)
        Me.txtsaldo.TabIndex = 5
        Me.txtsaldo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 155)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Monto contado (cierre):"
        '
        'txtmontocierre
        '
        Me.txtmontocierre.Location = New System.Drawing.Point(170, 152)
        Me.txtmontocierre.Name = "txtmontocierre"
        Me.txtmontocierre.Size = New System.Drawing.Size(150, 20)
        Me.txtmontocierre.TabIndex = 6
        Me.txtmontocierre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 181)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Diferencia:"
        '
        'txtdiferencia
        '
        Me.txtdiferencia.Location = New System.Drawing.Point(170, 178)
        Me.txtdiferencia.Name = "txtdiferencia"
        Me.txtdiferencia.ReadOnly = True
        Me.txtdiferencia.Size = New System.Drawing.Size(150, 20)
        Me.txtdiferencia.TabIndex = 7
        Me.txtdiferencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 207)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Observaciones:"
        '
        'txtobservaciones
        '
        Me.txtobservaciones.Location = New System.Drawing.Point(170, 204)
        Me.txtobservaciones.MaxLength = 500
        Me.txtobservaciones.Multiline = True
        Me.txtobservaciones.Name = "txtobservaciones"
        Me.txtobservaciones.Size = New System.Drawing.Size(330, 60)
        Me.txtobservaciones.TabIndex = 8
        '
        'chkAmpliado
        '
        Me.chkAmpliado.AutoSize = True
        Me.chkAmpliado.Location = New System.Drawing.Point(170, 272)
        Me.chkAmpliado.Name = "chkAmpliado"
        Me.chkAmpliado.TabIndex = 9
        Me.chkAmpliado.Text = "Resumen ampliado (por canal)"
        Me.chkAmpliado.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabResumen)
        Me.TabControl1.Controls.Add(Me.TabGastos)
        Me.TabControl1.Controls.Add(Me.TabIngresos)
        Me.TabControl1.Location = New System.Drawing.Point(12, 417)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(856, 230)
        Me.TabControl1.TabIndex = 4
        '
        'TabResumen
        '
        Me.TabResumen.Controls.Add(Me.DGVResumen)
        Me.TabResumen.Name = "TabResumen"
        Me.TabResumen.Text = "Movimientos por cuenta"
        '
        'DGVResumen
        '
        Me.DGVResumen.AllowUserToAddRows = False
        Me.DGVResumen.AllowUserToDeleteRows = False
        Me.DGVResumen.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVResumen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVResumen.Name = "DGVResumen"
        Me.DGVResumen.ReadOnly = True
        Me.DGVResumen.TabIndex = 0
        '
        'TabGastos
        '
        Me.TabGastos.Controls.Add(Me.DGVGastos)
        Me.TabGastos.Name = "TabGastos"
        Me.TabGastos.Text = "Gastos / salidas"
        '
        'DGVGastos
        '
        Me.DGVGastos.AllowUserToAddRows = False
        Me.DGVGastos.AllowUserToDeleteRows = False
        Me.DGVGastos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVGastos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVGastos.Name = "DGVGastos"
        Me.DGVGastos.ReadOnly = True
        Me.DGVGastos.TabIndex = 0
        '
        'TabIngresos
        '
        Me.TabIngresos.Controls.Add(Me.DGVIngresos)
        Me.TabIngresos.Name = "TabIngresos"
        Me.TabIngresos.Text = "Ingresos / entradas"
        '
        'DGVIngresos
        '
        Me.DGVIngresos.AllowUserToAddRows = False
        Me.DGVIngresos.AllowUserToDeleteRows = False
        Me.DGVIngresos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVIngresos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVIngresos.Name = "DGVIngresos"
        Me.DGVIngresos.ReadOnly = True
        Me.DGVIngresos.TabIndex = 0
        '
        'frmCierreCajaUsuario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 659)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.MenuCategorias)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmCierreCajaUsuario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cierre de Caja Diaria"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DGVConteo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabResumen.ResumeLayout(False)
        CType(Me.DGVResumen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGastos.ResumeLayout(False)
        CType(Me.DGVGastos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabIngresos.ResumeLayout(False)
        CType(Me.DGVIngresos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImprimirResumenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtcedula As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtsucursal As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtterminal As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtlocalizacion As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtfechaApertura As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents DGVConteo As DataGridView
    Friend WithEvents colDenominacion As DataGridViewTextBoxColumn
    Friend WithEvents colCantidad As DataGridViewTextBoxColumn
    Friend WithEvents colTotal As DataGridViewTextBoxColumn
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtapertura As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtventas As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtingresos As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtgastos As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtsaldo As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtmontocierre As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtdiferencia As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtobservaciones As TextBox
    Friend WithEvents chkAmpliado As CheckBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabResumen As TabPage
    Friend WithEvents DGVResumen As DataGridView
    Friend WithEvents TabGastos As TabPage
    Friend WithEvents DGVGastos As DataGridView
    Friend WithEvents TabIngresos As TabPage
    Friend WithEvents DGVIngresos As DataGridView
End Class
