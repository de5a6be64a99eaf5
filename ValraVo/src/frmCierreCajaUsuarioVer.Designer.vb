<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCierreCajaUsuarioVer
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
        Me.ReimprimirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DGVResumen = New System.Windows.Forms.DataGridView()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lbl_id_asiganado = New System.Windows.Forms.Label()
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtapertura = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtventas = New System.Windows.Forms.TextBox()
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
        Me.MenuCategorias.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DGVResumen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReimprimirToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(860, 24)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ReimprimirToolStripMenuItem
        '
        Me.ReimprimirToolStripMenuItem.Name = "ReimprimirToolStripMenuItem"
        Me.ReimprimirToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.ReimprimirToolStripMenuItem.Text = "Reimprimir"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.lbl_id_asiganado)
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
        Me.GroupBox4.Size = New System.Drawing.Size(836, 70)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Caja"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtapertura)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtventas)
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
        Me.GroupBox2.Location = New System.Drawing.Point(12, 106)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(836, 185)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Resumen del cierre"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Nro. cierre:"
        '
        'lbl_id_asiganado
        '
        Me.lbl_id_asiganado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_id_asiganado.Location = New System.Drawing.Point(10, 40)
        Me.lbl_id_asiganado.Name = "lbl_id_asiganado"
        Me.lbl_id_asiganado.Size = New System.Drawing.Size(100, 20)
        Me.lbl_id_asiganado.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(120, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Usuario:"
        '
        'txtcedula
        '
        Me.txtcedula.Location = New System.Drawing.Point(120, 40)
        Me.txtcedula.Name = "txtcedula"
        Me.txtcedula.ReadOnly = True
        Me.txtcedula.Size = New System.Drawing.Size(150, 20)
        Me.txtcedula.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(280, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Sucursal:"
        '
        'txtsucursal
        '
        Me.txtsucursal.Location = New System.Drawing.Point(280, 40)
        Me.txtsucursal.Name = "txtsucursal"
        Me.txtsucursal.ReadOnly = True
        Me.txtsucursal.Size = New System.Drawing.Size(80, 20)
        Me.txtsucursal.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(370, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Terminal:"
        '
        'txtterminal
        '
        Me.txtterminal.Location = New System.Drawing.Point(370, 40)
        Me.txtterminal.Name = "txtterminal"
        Me.txtterminal.ReadOnly = True
        Me.txtterminal.Size = New System.Drawing.Size(80, 20)
        Me.txtterminal.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(460, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Localización:"
        '
        'txtlocalizacion
        '
        Me.txtlocalizacion.Location = New System.Drawing.Point(460, 40)
        Me.txtlocalizacion.Name = "txtlocalizacion"
        Me.txtlocalizacion.ReadOnly = True
        Me.txtlocalizacion.Size = New System.Drawing.Size(180, 20)
        Me.txtlocalizacion.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(650, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Fecha de apertura:"
        '
        'txtfechaApertura
        '
        Me.txtfechaApertura.Location = New System.Drawing.Point(650, 40)
        Me.txtfechaApertura.Name = "txtfechaApertura"
        Me.txtfechaApertura.ReadOnly = True
        Me.txtfechaApertura.Size = New System.Drawing.Size(180, 20)
        Me.txtfechaApertura.TabIndex = 5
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
        Me.txtapertura.Location = New System.Drawing.Point(200, 22)
        Me.txtapertura.Name = "txtapertura"
        Me.txtapertura.ReadOnly = True
        Me.txtapertura.Size = New System.Drawing.Size(150, 20)
        Me.txtapertura.TabIndex = 6
        Me.txtapertura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "(+) Entradas (ventas e ingresos):"
        '
        'txtventas
        '
        Me.txtventas.Location = New System.Drawing.Point(200, 48)
        Me.txtventas.Name = "txtventas"
        Me.txtventas.ReadOnly = True
        Me.txtventas.Size = New System.Drawing.Size(150, 20)
        Me.txtventas.TabIndex = 7
        Me.txtventas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "(-) Gastos / salidas:"
        '
        'txtgastos
        '
        Me.txtgastos.Location = New System.Drawing.Point(200, 74)
        Me.txtgastos.Name = "txtgastos"
        Me.txtgastos.ReadOnly = True
        Me.txtgastos.Size = New System.Drawing.Size(150, 20)
        Me.txtgastos.TabIndex = 8
        Me.txtgastos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "(=) Saldo de caja:"
        '
        'txtsaldo
        '
        Me.txtsaldo.Location = New System.Drawing.Point(200, 100)
        Me.txtsaldo.Name = "txtsaldo"
        Me.txtsaldo.ReadOnly = True
        Me.txtsaldo.Size = New System.Drawing.Size(150, 20)
        Me.txtsaldo.TabIndex = 9
        Me.txtsaldo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 129)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Monto contado (cierre):"
        '
        'txtmontocierre
        '
        Me.txtmontocierre.Location = New System.Drawing.Point(200, 126)
        Me.txtmontocierre.Name = "txtmontocierre"
        Me.txtmontocierre.ReadOnly = True
        Me.txtmontocierre.Size = New System.Drawing.Size(150, 20)
        Me.txtmontocierre.TabIndex = 10
        Me.txtmontocierre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 155)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Diferencia:"
        '
        'txtdiferencia
        '
        Me.txtdiferencia.Location = New System.Drawing.Point(200, 152)
        Me.txtdiferencia.Name = "txtdiferencia"
        Me.txtdiferencia.ReadOnly = True
        Me.txtdiferencia.Size = New System.Drawing.Size(150, 20)
        Me.txtdiferencia.TabIndex = 11
        Me.txtdiferencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(370, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Observaciones:"
        '
        'txtobservaciones
        '
        Me.txtobservaciones.Location = New System.Drawing.Point(370, 44)
        Me.txtobservaciones.Name = "txtobservaciones"
        Me.txtobservaciones.ReadOnly = True
        Me.txtobservaciones.Size = New System.Drawing.Size(450, 110)
        Me.txtobservaciones.TabIndex = 12
        Me.txtobservaciones.Multiline = True
        '
        'DGVResumen
        '
        Me.DGVResumen.AllowUserToAddRows = False
        Me.DGVResumen.AllowUserToDeleteRows = False
        Me.DGVResumen.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVResumen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVResumen.Location = New System.Drawing.Point(12, 297)
        Me.DGVResumen.Name = "DGVResumen"
        Me.DGVResumen.ReadOnly = True
        Me.DGVResumen.Size = New System.Drawing.Size(836, 220)
        Me.DGVResumen.TabIndex = 3
        '
        'frmCierreCajaUsuarioVer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 529)
        Me.Controls.Add(Me.DGVResumen)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.MenuCategorias)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmCierreCajaUsuarioVer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ver Cierre de Caja"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DGVResumen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ReimprimirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents DGVResumen As DataGridView
    Friend WithEvents Label13 As Label
    Friend WithEvents lbl_id_asiganado As Label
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
    Friend WithEvents Label2 As Label
    Friend WithEvents txtapertura As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtventas As TextBox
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
End Class
