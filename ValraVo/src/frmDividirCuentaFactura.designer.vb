Partial Class frmDividirCuentaFactura
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDividirCuentaFactura))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnNuevaDivision = New System.Windows.Forms.Button()
        Me.btnImpuestoServ = New System.Windows.Forms.Button()
        Me.txtnombreCliente = New System.Windows.Forms.TextBox()
        Me.btn_newcliente = New System.Windows.Forms.Button()
        Me.btnBuscarClientes = New System.Windows.Forms.Button()
        Me.btnDetallesFacturaNueva = New System.Windows.Forms.Button()
        Me.tbxObservaciones = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnDevolverManual = New System.Windows.Forms.Button()
        Me.btnQuitarManual = New System.Windows.Forms.Button()
        Me.btnCancelarDividirCuenta = New System.Windows.Forms.Button()
        Me.btnGuardarEmitir = New System.Windows.Forms.Button()
        Me.btn_quitarPro = New System.Windows.Forms.Button()
        Me.btn_agregarPro = New System.Windows.Forms.Button()
        Me.tbxCantidadManual = New System.Windows.Forms.TextBox()
        Me.btn_punto = New System.Windows.Forms.Button()
        Me.btn_fc = New System.Windows.Forms.Button()
        Me.btn_0 = New System.Windows.Forms.Button()
        Me.btn_9 = New System.Windows.Forms.Button()
        Me.btn_8 = New System.Windows.Forms.Button()
        Me.btn_7 = New System.Windows.Forms.Button()
        Me.btn_6 = New System.Windows.Forms.Button()
        Me.btn_5 = New System.Windows.Forms.Button()
        Me.btn_4 = New System.Windows.Forms.Button()
        Me.btn_3 = New System.Windows.Forms.Button()
        Me.btn_2 = New System.Windows.Forms.Button()
        Me.btn_1 = New System.Windows.Forms.Button()
        Me.lblNombreProductoSeleccionado = New System.Windows.Forms.Label()
        Me.btnQuitarUnidad = New System.Windows.Forms.Button()
        Me.btnQuitarTotal = New System.Windows.Forms.Button()
        Me.btnDevolverUnidad = New System.Windows.Forms.Button()
        Me.btnDevolverTotal = New System.Windows.Forms.Button()
        Me.lblFacturaPadre = New System.Windows.Forms.Label()
        Me.lblFacturaNueva = New System.Windows.Forms.Label()
        Me.DGVFacturaPadre = New System.Windows.Forms.DataGridView()
        Me.DGVFacturaNueva = New System.Windows.Forms.DataGridView()
        Me.Totales = New System.Windows.Forms.GroupBox()
        Me.lbltotaltotal = New System.Windows.Forms.Label()
        Me.lblimpuestos = New System.Windows.Forms.Label()
        Me.lblsubtotal2 = New System.Windows.Forms.Label()
        Me.lbldescuentos = New System.Windows.Forms.Label()
        Me.lblsubtotal1 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.gbtotalesmonedext = New System.Windows.Forms.GroupBox()
        Me.lblmonedaExtrangera5 = New System.Windows.Forms.Label()
        Me.lbltotaltotalOM = New System.Windows.Forms.Label()
        Me.lblmonedaExtrangera4 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblmonedaExtrangera3 = New System.Windows.Forms.Label()
        Me.lblmonedaExtrangera1 = New System.Windows.Forms.Label()
        Me.lblimpuestosOM = New System.Windows.Forms.Label()
        Me.lblmonedaExtrangera = New System.Windows.Forms.Label()
        Me.lblsubtotal2OM = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lbldescuentosOM = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblsubtotal1OM = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.btnTicketHacienda = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.btEnviarHacienda = New System.Windows.Forms.Button()
        Me.lblHacienda = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtcopiaCorreo = New System.Windows.Forms.TextBox()
        Me.btnenviaremail = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.DGVFacturaPadre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVFacturaNueva, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Totales.SuspendLayout()
        Me.gbtotalesmonedext.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnNuevaDivision)
        Me.Panel1.Controls.Add(Me.btnImpuestoServ)
        Me.Panel1.Controls.Add(Me.txtnombreCliente)
        Me.Panel1.Controls.Add(Me.btn_newcliente)
        Me.Panel1.Controls.Add(Me.btnBuscarClientes)
        Me.Panel1.Controls.Add(Me.btnDetallesFacturaNueva)
        Me.Panel1.Controls.Add(Me.tbxObservaciones)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnDevolverManual)
        Me.Panel1.Controls.Add(Me.btnQuitarManual)
        Me.Panel1.Controls.Add(Me.btnCancelarDividirCuenta)
        Me.Panel1.Controls.Add(Me.btnGuardarEmitir)
        Me.Panel1.Controls.Add(Me.btn_quitarPro)
        Me.Panel1.Controls.Add(Me.btn_agregarPro)
        Me.Panel1.Controls.Add(Me.tbxCantidadManual)
        Me.Panel1.Controls.Add(Me.btn_punto)
        Me.Panel1.Controls.Add(Me.btn_fc)
        Me.Panel1.Controls.Add(Me.btn_0)
        Me.Panel1.Controls.Add(Me.btn_9)
        Me.Panel1.Controls.Add(Me.btn_8)
        Me.Panel1.Controls.Add(Me.btn_7)
        Me.Panel1.Controls.Add(Me.btn_6)
        Me.Panel1.Controls.Add(Me.btn_5)
        Me.Panel1.Controls.Add(Me.btn_4)
        Me.Panel1.Controls.Add(Me.btn_3)
        Me.Panel1.Controls.Add(Me.btn_2)
        Me.Panel1.Controls.Add(Me.btn_1)
        Me.Panel1.Controls.Add(Me.lblNombreProductoSeleccionado)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1233, 220)
        Me.Panel1.TabIndex = 0
        '
        'btnNuevaDivision
        '
        Me.btnNuevaDivision.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNuevaDivision.Location = New System.Drawing.Point(17, 171)
        Me.btnNuevaDivision.Name = "btnNuevaDivision"
        Me.btnNuevaDivision.Size = New System.Drawing.Size(204, 34)
        Me.btnNuevaDivision.TabIndex = 5058
        Me.btnNuevaDivision.Text = "F8 | NUEVA DIVISIÓN"
        Me.btnNuevaDivision.UseVisualStyleBackColor = True
        '
        'btnImpuestoServ
        '
        Me.btnImpuestoServ.Enabled = False
        Me.btnImpuestoServ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpuestoServ.Location = New System.Drawing.Point(405, 188)
        Me.btnImpuestoServ.Name = "btnImpuestoServ"
        Me.btnImpuestoServ.Size = New System.Drawing.Size(201, 28)
        Me.btnImpuestoServ.TabIndex = 5057
        Me.btnImpuestoServ.Text = "Impuesto Servicio"
        Me.btnImpuestoServ.UseVisualStyleBackColor = True
        '
        'txtnombreCliente
        '
        Me.txtnombreCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnombreCliente.Location = New System.Drawing.Point(680, 40)
        Me.txtnombreCliente.Multiline = True
        Me.txtnombreCliente.Name = "txtnombreCliente"
        Me.txtnombreCliente.Size = New System.Drawing.Size(431, 33)
        Me.txtnombreCliente.TabIndex = 5056
        '
        'btn_newcliente
        '
        Me.btn_newcliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_newcliente.Location = New System.Drawing.Point(913, 2)
        Me.btn_newcliente.Name = "btn_newcliente"
        Me.btn_newcliente.Size = New System.Drawing.Size(197, 34)
        Me.btn_newcliente.TabIndex = 5055
        Me.btn_newcliente.Text = "F11 | NUEVO"
        Me.btn_newcliente.UseVisualStyleBackColor = True
        '
        'btnBuscarClientes
        '
        Me.btnBuscarClientes.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuscarClientes.Location = New System.Drawing.Point(680, 2)
        Me.btnBuscarClientes.Name = "btnBuscarClientes"
        Me.btnBuscarClientes.Size = New System.Drawing.Size(226, 34)
        Me.btnBuscarClientes.TabIndex = 5054
        Me.btnBuscarClientes.Text = "F2 | BUSCAR CLIENTE"
        Me.btnBuscarClientes.UseVisualStyleBackColor = True
        '
        'btnDetallesFacturaNueva
        '
        Me.btnDetallesFacturaNueva.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetallesFacturaNueva.Location = New System.Drawing.Point(978, 160)
        Me.btnDetallesFacturaNueva.Name = "btnDetallesFacturaNueva"
        Me.btnDetallesFacturaNueva.Size = New System.Drawing.Size(132, 56)
        Me.btnDetallesFacturaNueva.TabIndex = 5053
        Me.btnDetallesFacturaNueva.Text = "DETALLES"
        Me.btnDetallesFacturaNueva.UseVisualStyleBackColor = True
        '
        'tbxObservaciones
        '
        Me.tbxObservaciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxObservaciones.Location = New System.Drawing.Point(680, 161)
        Me.tbxObservaciones.Multiline = True
        Me.tbxObservaciones.Name = "tbxObservaciones"
        Me.tbxObservaciones.Size = New System.Drawing.Size(292, 55)
        Me.tbxObservaciones.TabIndex = 5050
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(676, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(267, 20)
        Me.Label1.TabIndex = 5049
        Me.Label1.Text = "Observaciones de factura nueva"
        '
        'btnDevolverManual
        '
        Me.btnDevolverManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDevolverManual.Location = New System.Drawing.Point(17, 100)
        Me.btnDevolverManual.Name = "btnDevolverManual"
        Me.btnDevolverManual.Size = New System.Drawing.Size(75, 52)
        Me.btnDevolverManual.TabIndex = 5049
        Me.btnDevolverManual.Text = "<"
        Me.btnDevolverManual.UseVisualStyleBackColor = True
        '
        'btnQuitarManual
        '
        Me.btnQuitarManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuitarManual.Location = New System.Drawing.Point(146, 100)
        Me.btnQuitarManual.Name = "btnQuitarManual"
        Me.btnQuitarManual.Size = New System.Drawing.Size(75, 52)
        Me.btnQuitarManual.TabIndex = 5049
        Me.btnQuitarManual.Text = ">"
        Me.btnQuitarManual.UseVisualStyleBackColor = True
        '
        'btnCancelarDividirCuenta
        '
        Me.btnCancelarDividirCuenta.BackColor = System.Drawing.Color.IndianRed
        Me.btnCancelarDividirCuenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelarDividirCuenta.ForeColor = System.Drawing.SystemColors.Control
        Me.btnCancelarDividirCuenta.Location = New System.Drawing.Point(913, 77)
        Me.btnCancelarDividirCuenta.Name = "btnCancelarDividirCuenta"
        Me.btnCancelarDividirCuenta.Size = New System.Drawing.Size(198, 56)
        Me.btnCancelarDividirCuenta.TabIndex = 5048
        Me.btnCancelarDividirCuenta.Text = "CANCELAR"
        Me.btnCancelarDividirCuenta.UseVisualStyleBackColor = False
        '
        'btnGuardarEmitir
        '
        Me.btnGuardarEmitir.BackColor = System.Drawing.Color.ForestGreen
        Me.btnGuardarEmitir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardarEmitir.ForeColor = System.Drawing.SystemColors.Control
        Me.btnGuardarEmitir.Location = New System.Drawing.Point(680, 77)
        Me.btnGuardarEmitir.Name = "btnGuardarEmitir"
        Me.btnGuardarEmitir.Size = New System.Drawing.Size(226, 55)
        Me.btnGuardarEmitir.TabIndex = 5049
        Me.btnGuardarEmitir.Text = "F3 | GUARDAR | EMITIR"
        Me.btnGuardarEmitir.UseVisualStyleBackColor = False
        '
        'btn_quitarPro
        '
        Me.btn_quitarPro.BackColor = System.Drawing.Color.IndianRed
        Me.btn_quitarPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_quitarPro.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btn_quitarPro.Location = New System.Drawing.Point(326, 48)
        Me.btn_quitarPro.Name = "btn_quitarPro"
        Me.btn_quitarPro.Size = New System.Drawing.Size(61, 56)
        Me.btn_quitarPro.TabIndex = 5046
        Me.btn_quitarPro.Text = "-"
        Me.btn_quitarPro.UseVisualStyleBackColor = False
        '
        'btn_agregarPro
        '
        Me.btn_agregarPro.BackColor = System.Drawing.Color.ForestGreen
        Me.btn_agregarPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_agregarPro.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btn_agregarPro.Location = New System.Drawing.Point(256, 49)
        Me.btn_agregarPro.Name = "btn_agregarPro"
        Me.btn_agregarPro.Size = New System.Drawing.Size(62, 55)
        Me.btn_agregarPro.TabIndex = 5047
        Me.btn_agregarPro.Text = "+"
        Me.btn_agregarPro.UseVisualStyleBackColor = False
        '
        'tbxCantidadManual
        '
        Me.tbxCantidadManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxCantidadManual.Location = New System.Drawing.Point(17, 54)
        Me.tbxCantidadManual.Multiline = True
        Me.tbxCantidadManual.Name = "tbxCantidadManual"
        Me.tbxCantidadManual.Size = New System.Drawing.Size(204, 40)
        Me.tbxCantidadManual.TabIndex = 5045
        Me.tbxCantidadManual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn_punto
        '
        Me.btn_punto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_punto.Location = New System.Drawing.Point(405, 141)
        Me.btn_punto.Name = "btn_punto"
        Me.btn_punto.Size = New System.Drawing.Size(63, 40)
        Me.btn_punto.TabIndex = 5044
        Me.btn_punto.Text = "."
        Me.btn_punto.UseVisualStyleBackColor = True
        '
        'btn_fc
        '
        Me.btn_fc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_fc.Location = New System.Drawing.Point(543, 141)
        Me.btn_fc.Name = "btn_fc"
        Me.btn_fc.Size = New System.Drawing.Size(63, 40)
        Me.btn_fc.TabIndex = 5043
        Me.btn_fc.Text = "F C"
        Me.btn_fc.UseVisualStyleBackColor = True
        '
        'btn_0
        '
        Me.btn_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_0.Location = New System.Drawing.Point(474, 141)
        Me.btn_0.Name = "btn_0"
        Me.btn_0.Size = New System.Drawing.Size(63, 40)
        Me.btn_0.TabIndex = 5042
        Me.btn_0.Text = "0"
        Me.btn_0.UseVisualStyleBackColor = True
        '
        'btn_9
        '
        Me.btn_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_9.Location = New System.Drawing.Point(543, 95)
        Me.btn_9.Name = "btn_9"
        Me.btn_9.Size = New System.Drawing.Size(63, 40)
        Me.btn_9.TabIndex = 5041
        Me.btn_9.Text = "9"
        Me.btn_9.UseVisualStyleBackColor = True
        '
        'btn_8
        '
        Me.btn_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_8.Location = New System.Drawing.Point(474, 95)
        Me.btn_8.Name = "btn_8"
        Me.btn_8.Size = New System.Drawing.Size(63, 40)
        Me.btn_8.TabIndex = 5040
        Me.btn_8.Text = "8"
        Me.btn_8.UseVisualStyleBackColor = True
        '
        'btn_7
        '
        Me.btn_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_7.Location = New System.Drawing.Point(405, 95)
        Me.btn_7.Name = "btn_7"
        Me.btn_7.Size = New System.Drawing.Size(63, 40)
        Me.btn_7.TabIndex = 5039
        Me.btn_7.Text = "7"
        Me.btn_7.UseVisualStyleBackColor = True
        '
        'btn_6
        '
        Me.btn_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_6.Location = New System.Drawing.Point(543, 49)
        Me.btn_6.Name = "btn_6"
        Me.btn_6.Size = New System.Drawing.Size(63, 40)
        Me.btn_6.TabIndex = 5038
        Me.btn_6.Text = "6"
        Me.btn_6.UseVisualStyleBackColor = True
        '
        'btn_5
        '
        Me.btn_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_5.Location = New System.Drawing.Point(474, 49)
        Me.btn_5.Name = "btn_5"
        Me.btn_5.Size = New System.Drawing.Size(63, 40)
        Me.btn_5.TabIndex = 5037
        Me.btn_5.Text = "5"
        Me.btn_5.UseVisualStyleBackColor = True
        '
        'btn_4
        '
        Me.btn_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_4.Location = New System.Drawing.Point(405, 49)
        Me.btn_4.Name = "btn_4"
        Me.btn_4.Size = New System.Drawing.Size(63, 40)
        Me.btn_4.TabIndex = 5036
        Me.btn_4.Text = "4"
        Me.btn_4.UseVisualStyleBackColor = True
        '
        'btn_3
        '
        Me.btn_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_3.Location = New System.Drawing.Point(543, 3)
        Me.btn_3.Name = "btn_3"
        Me.btn_3.Size = New System.Drawing.Size(63, 40)
        Me.btn_3.TabIndex = 5035
        Me.btn_3.Text = "3"
        Me.btn_3.UseVisualStyleBackColor = True
        '
        'btn_2
        '
        Me.btn_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_2.Location = New System.Drawing.Point(474, 3)
        Me.btn_2.Name = "btn_2"
        Me.btn_2.Size = New System.Drawing.Size(63, 40)
        Me.btn_2.TabIndex = 5034
        Me.btn_2.Text = "2"
        Me.btn_2.UseVisualStyleBackColor = True
        '
        'btn_1
        '
        Me.btn_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_1.Location = New System.Drawing.Point(405, 3)
        Me.btn_1.Name = "btn_1"
        Me.btn_1.Size = New System.Drawing.Size(63, 40)
        Me.btn_1.TabIndex = 5033
        Me.btn_1.Text = "1"
        Me.btn_1.UseVisualStyleBackColor = True
        '
        'lblNombreProductoSeleccionado
        '
        Me.lblNombreProductoSeleccionado.AutoSize = True
        Me.lblNombreProductoSeleccionado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreProductoSeleccionado.Location = New System.Drawing.Point(13, 22)
        Me.lblNombreProductoSeleccionado.Name = "lblNombreProductoSeleccionado"
        Me.lblNombreProductoSeleccionado.Size = New System.Drawing.Size(208, 20)
        Me.lblNombreProductoSeleccionado.TabIndex = 0
        Me.lblNombreProductoSeleccionado.Text = "Descripcion del producto"
        '
        'btnQuitarUnidad
        '
        Me.btnQuitarUnidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuitarUnidad.Location = New System.Drawing.Point(578, 245)
        Me.btnQuitarUnidad.Name = "btnQuitarUnidad"
        Me.btnQuitarUnidad.Size = New System.Drawing.Size(75, 52)
        Me.btnQuitarUnidad.TabIndex = 3
        Me.btnQuitarUnidad.Text = ">"
        Me.btnQuitarUnidad.UseVisualStyleBackColor = True
        '
        'btnQuitarTotal
        '
        Me.btnQuitarTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuitarTotal.Location = New System.Drawing.Point(578, 315)
        Me.btnQuitarTotal.Name = "btnQuitarTotal"
        Me.btnQuitarTotal.Size = New System.Drawing.Size(75, 52)
        Me.btnQuitarTotal.TabIndex = 4
        Me.btnQuitarTotal.Text = ">>"
        Me.btnQuitarTotal.UseVisualStyleBackColor = True
        '
        'btnDevolverUnidad
        '
        Me.btnDevolverUnidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDevolverUnidad.Location = New System.Drawing.Point(578, 388)
        Me.btnDevolverUnidad.Name = "btnDevolverUnidad"
        Me.btnDevolverUnidad.Size = New System.Drawing.Size(75, 52)
        Me.btnDevolverUnidad.TabIndex = 5
        Me.btnDevolverUnidad.Text = "<"
        Me.btnDevolverUnidad.UseVisualStyleBackColor = True
        '
        'btnDevolverTotal
        '
        Me.btnDevolverTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDevolverTotal.Location = New System.Drawing.Point(578, 466)
        Me.btnDevolverTotal.Name = "btnDevolverTotal"
        Me.btnDevolverTotal.Size = New System.Drawing.Size(75, 52)
        Me.btnDevolverTotal.TabIndex = 6
        Me.btnDevolverTotal.Text = "<<"
        Me.btnDevolverTotal.UseVisualStyleBackColor = True
        '
        'lblFacturaPadre
        '
        Me.lblFacturaPadre.AutoSize = True
        Me.lblFacturaPadre.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFacturaPadre.Location = New System.Drawing.Point(13, 221)
        Me.lblFacturaPadre.Name = "lblFacturaPadre"
        Me.lblFacturaPadre.Size = New System.Drawing.Size(177, 20)
        Me.lblFacturaPadre.TabIndex = 5045
        Me.lblFacturaPadre.Text = "N° Factura Principal: "
        '
        'lblFacturaNueva
        '
        Me.lblFacturaNueva.AutoSize = True
        Me.lblFacturaNueva.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFacturaNueva.Location = New System.Drawing.Point(684, 222)
        Me.lblFacturaNueva.Name = "lblFacturaNueva"
        Me.lblFacturaNueva.Size = New System.Drawing.Size(154, 20)
        Me.lblFacturaNueva.TabIndex = 5046
        Me.lblFacturaNueva.Text = "N° Factura Nueva:"
        '
        'DGVFacturaPadre
        '
        Me.DGVFacturaPadre.AllowUserToAddRows = False
        Me.DGVFacturaPadre.AllowUserToDeleteRows = False
        Me.DGVFacturaPadre.AllowUserToOrderColumns = True
        Me.DGVFacturaPadre.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVFacturaPadre.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVFacturaPadre.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVFacturaPadre.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVFacturaPadre.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.InfoText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVFacturaPadre.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGVFacturaPadre.Location = New System.Drawing.Point(12, 244)
        Me.DGVFacturaPadre.MultiSelect = False
        Me.DGVFacturaPadre.Name = "DGVFacturaPadre"
        Me.DGVFacturaPadre.ReadOnly = True
        Me.DGVFacturaPadre.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVFacturaPadre.Size = New System.Drawing.Size(551, 273)
        Me.DGVFacturaPadre.TabIndex = 5047
        '
        'DGVFacturaNueva
        '
        Me.DGVFacturaNueva.AllowUserToAddRows = False
        Me.DGVFacturaNueva.AllowUserToDeleteRows = False
        Me.DGVFacturaNueva.AllowUserToOrderColumns = True
        Me.DGVFacturaNueva.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVFacturaNueva.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVFacturaNueva.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVFacturaNueva.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGVFacturaNueva.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.InfoText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVFacturaNueva.DefaultCellStyle = DataGridViewCellStyle4
        Me.DGVFacturaNueva.Location = New System.Drawing.Point(668, 244)
        Me.DGVFacturaNueva.MultiSelect = False
        Me.DGVFacturaNueva.Name = "DGVFacturaNueva"
        Me.DGVFacturaNueva.ReadOnly = True
        Me.DGVFacturaNueva.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVFacturaNueva.Size = New System.Drawing.Size(554, 273)
        Me.DGVFacturaNueva.TabIndex = 5048
        '
        'Totales
        '
        Me.Totales.Controls.Add(Me.lbltotaltotal)
        Me.Totales.Controls.Add(Me.lblimpuestos)
        Me.Totales.Controls.Add(Me.lblsubtotal2)
        Me.Totales.Controls.Add(Me.lbldescuentos)
        Me.Totales.Controls.Add(Me.lblsubtotal1)
        Me.Totales.Controls.Add(Me.Label38)
        Me.Totales.Controls.Add(Me.Label37)
        Me.Totales.Controls.Add(Me.Label36)
        Me.Totales.Controls.Add(Me.Label35)
        Me.Totales.Controls.Add(Me.Label26)
        Me.Totales.Controls.Add(Me.Label19)
        Me.Totales.Controls.Add(Me.Label18)
        Me.Totales.Controls.Add(Me.Label17)
        Me.Totales.Controls.Add(Me.Label16)
        Me.Totales.Controls.Add(Me.Label15)
        Me.Totales.Location = New System.Drawing.Point(274, 566)
        Me.Totales.Name = "Totales"
        Me.Totales.Size = New System.Drawing.Size(431, 214)
        Me.Totales.TabIndex = 5049
        Me.Totales.TabStop = False
        Me.Totales.Text = "Montos Totales"
        '
        'lbltotaltotal
        '
        Me.lbltotaltotal.AutoSize = True
        Me.lbltotaltotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotaltotal.ForeColor = System.Drawing.Color.Red
        Me.lbltotaltotal.Location = New System.Drawing.Point(115, 140)
        Me.lbltotaltotal.Name = "lbltotaltotal"
        Me.lbltotaltotal.Size = New System.Drawing.Size(32, 33)
        Me.lbltotaltotal.TabIndex = 53
        Me.lbltotaltotal.Text = "0"
        '
        'lblimpuestos
        '
        Me.lblimpuestos.AutoSize = True
        Me.lblimpuestos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimpuestos.Location = New System.Drawing.Point(123, 101)
        Me.lblimpuestos.Name = "lblimpuestos"
        Me.lblimpuestos.Size = New System.Drawing.Size(20, 24)
        Me.lblimpuestos.TabIndex = 52
        Me.lblimpuestos.Text = "0"
        '
        'lblsubtotal2
        '
        Me.lblsubtotal2.AutoSize = True
        Me.lblsubtotal2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtotal2.Location = New System.Drawing.Point(123, 74)
        Me.lblsubtotal2.Name = "lblsubtotal2"
        Me.lblsubtotal2.Size = New System.Drawing.Size(20, 24)
        Me.lblsubtotal2.TabIndex = 51
        Me.lblsubtotal2.Text = "0"
        '
        'lbldescuentos
        '
        Me.lbldescuentos.AutoSize = True
        Me.lbldescuentos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldescuentos.Location = New System.Drawing.Point(124, 48)
        Me.lbldescuentos.Name = "lbldescuentos"
        Me.lbldescuentos.Size = New System.Drawing.Size(20, 24)
        Me.lbldescuentos.TabIndex = 50
        Me.lbldescuentos.Text = "0"
        '
        'lblsubtotal1
        '
        Me.lblsubtotal1.AutoSize = True
        Me.lblsubtotal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtotal1.Location = New System.Drawing.Point(124, 22)
        Me.lblsubtotal1.Name = "lblsubtotal1"
        Me.lblsubtotal1.Size = New System.Drawing.Size(20, 24)
        Me.lblsubtotal1.TabIndex = 49
        Me.lblsubtotal1.Text = "0"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(330, 125)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(95, 39)
        Me.Label38.TabIndex = 48
        Me.Label38.Text = "CRC"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(338, 96)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(49, 24)
        Me.Label37.TabIndex = 38
        Me.Label37.Text = "CRC"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(338, 69)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(49, 24)
        Me.Label36.TabIndex = 37
        Me.Label36.Text = "CRC"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(338, 43)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(49, 24)
        Me.Label35.TabIndex = 36
        Me.Label35.Text = "CRC"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(338, 17)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 24)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "CRC"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(11, 135)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(110, 39)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "Total:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(20, 105)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(101, 24)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "Impuestos:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(25, 78)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(95, 24)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Sub Total:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(2, 51)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(115, 24)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Descuentos:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(23, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(95, 24)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Sub Total:"
        '
        'gbtotalesmonedext
        '
        Me.gbtotalesmonedext.Controls.Add(Me.lblmonedaExtrangera5)
        Me.gbtotalesmonedext.Controls.Add(Me.lbltotaltotalOM)
        Me.gbtotalesmonedext.Controls.Add(Me.lblmonedaExtrangera4)
        Me.gbtotalesmonedext.Controls.Add(Me.Label25)
        Me.gbtotalesmonedext.Controls.Add(Me.lblmonedaExtrangera3)
        Me.gbtotalesmonedext.Controls.Add(Me.lblmonedaExtrangera1)
        Me.gbtotalesmonedext.Controls.Add(Me.lblimpuestosOM)
        Me.gbtotalesmonedext.Controls.Add(Me.lblmonedaExtrangera)
        Me.gbtotalesmonedext.Controls.Add(Me.lblsubtotal2OM)
        Me.gbtotalesmonedext.Controls.Add(Me.Label30)
        Me.gbtotalesmonedext.Controls.Add(Me.lbldescuentosOM)
        Me.gbtotalesmonedext.Controls.Add(Me.Label29)
        Me.gbtotalesmonedext.Controls.Add(Me.lblsubtotal1OM)
        Me.gbtotalesmonedext.Controls.Add(Me.Label28)
        Me.gbtotalesmonedext.Controls.Add(Me.Label27)
        Me.gbtotalesmonedext.Location = New System.Drawing.Point(855, 561)
        Me.gbtotalesmonedext.Name = "gbtotalesmonedext"
        Me.gbtotalesmonedext.Size = New System.Drawing.Size(341, 218)
        Me.gbtotalesmonedext.TabIndex = 5050
        Me.gbtotalesmonedext.TabStop = False
        Me.gbtotalesmonedext.Text = "Totales en :"
        '
        'lblmonedaExtrangera5
        '
        Me.lblmonedaExtrangera5.AutoSize = True
        Me.lblmonedaExtrangera5.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera5.Location = New System.Drawing.Point(267, 132)
        Me.lblmonedaExtrangera5.Name = "lblmonedaExtrangera5"
        Me.lblmonedaExtrangera5.Size = New System.Drawing.Size(74, 33)
        Me.lblmonedaExtrangera5.TabIndex = 47
        Me.lblmonedaExtrangera5.Text = "Mod"
        '
        'lbltotaltotalOM
        '
        Me.lbltotaltotalOM.AutoSize = True
        Me.lbltotaltotalOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotaltotalOM.ForeColor = System.Drawing.Color.Red
        Me.lbltotaltotalOM.Location = New System.Drawing.Point(101, 139)
        Me.lbltotaltotalOM.Name = "lbltotaltotalOM"
        Me.lbltotaltotalOM.Size = New System.Drawing.Size(32, 33)
        Me.lbltotaltotalOM.TabIndex = 33
        Me.lbltotaltotalOM.Text = "0"
        '
        'lblmonedaExtrangera4
        '
        Me.lblmonedaExtrangera4.AutoSize = True
        Me.lblmonedaExtrangera4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera4.Location = New System.Drawing.Point(285, 97)
        Me.lblmonedaExtrangera4.Name = "lblmonedaExtrangera4"
        Me.lblmonedaExtrangera4.Size = New System.Drawing.Size(48, 24)
        Me.lblmonedaExtrangera4.TabIndex = 46
        Me.lblmonedaExtrangera4.Text = "Mod"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(15, 139)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(94, 33)
        Me.Label25.TabIndex = 32
        Me.Label25.Text = "Total:"
        '
        'lblmonedaExtrangera3
        '
        Me.lblmonedaExtrangera3.AutoSize = True
        Me.lblmonedaExtrangera3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera3.Location = New System.Drawing.Point(285, 73)
        Me.lblmonedaExtrangera3.Name = "lblmonedaExtrangera3"
        Me.lblmonedaExtrangera3.Size = New System.Drawing.Size(48, 24)
        Me.lblmonedaExtrangera3.TabIndex = 45
        Me.lblmonedaExtrangera3.Text = "Mod"
        '
        'lblmonedaExtrangera1
        '
        Me.lblmonedaExtrangera1.AutoSize = True
        Me.lblmonedaExtrangera1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera1.Location = New System.Drawing.Point(285, 50)
        Me.lblmonedaExtrangera1.Name = "lblmonedaExtrangera1"
        Me.lblmonedaExtrangera1.Size = New System.Drawing.Size(48, 24)
        Me.lblmonedaExtrangera1.TabIndex = 44
        Me.lblmonedaExtrangera1.Text = "Mod"
        '
        'lblimpuestosOM
        '
        Me.lblimpuestosOM.AutoSize = True
        Me.lblimpuestosOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimpuestosOM.Location = New System.Drawing.Point(129, 112)
        Me.lblimpuestosOM.Name = "lblimpuestosOM"
        Me.lblimpuestosOM.Size = New System.Drawing.Size(20, 24)
        Me.lblimpuestosOM.TabIndex = 43
        Me.lblimpuestosOM.Text = "0"
        '
        'lblmonedaExtrangera
        '
        Me.lblmonedaExtrangera.AutoSize = True
        Me.lblmonedaExtrangera.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera.Location = New System.Drawing.Point(285, 27)
        Me.lblmonedaExtrangera.Name = "lblmonedaExtrangera"
        Me.lblmonedaExtrangera.Size = New System.Drawing.Size(48, 24)
        Me.lblmonedaExtrangera.TabIndex = 35
        Me.lblmonedaExtrangera.Text = "Mod"
        '
        'lblsubtotal2OM
        '
        Me.lblsubtotal2OM.AutoSize = True
        Me.lblsubtotal2OM.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtotal2OM.Location = New System.Drawing.Point(129, 84)
        Me.lblsubtotal2OM.Name = "lblsubtotal2OM"
        Me.lblsubtotal2OM.Size = New System.Drawing.Size(20, 24)
        Me.lblsubtotal2OM.TabIndex = 42
        Me.lblsubtotal2OM.Text = "0"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(22, 27)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(95, 24)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Sub Total:"
        '
        'lbldescuentosOM
        '
        Me.lbldescuentosOM.AutoSize = True
        Me.lbldescuentosOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldescuentosOM.Location = New System.Drawing.Point(130, 57)
        Me.lbldescuentosOM.Name = "lbldescuentosOM"
        Me.lbldescuentosOM.Size = New System.Drawing.Size(20, 24)
        Me.lbldescuentosOM.TabIndex = 41
        Me.lbldescuentosOM.Text = "0"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(1, 55)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(115, 24)
        Me.Label29.TabIndex = 37
        Me.Label29.Text = "Descuentos:"
        '
        'lblsubtotal1OM
        '
        Me.lblsubtotal1OM.AutoSize = True
        Me.lblsubtotal1OM.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtotal1OM.Location = New System.Drawing.Point(130, 27)
        Me.lblsubtotal1OM.Name = "lblsubtotal1OM"
        Me.lblsubtotal1OM.Size = New System.Drawing.Size(20, 24)
        Me.lblsubtotal1OM.TabIndex = 40
        Me.lblsubtotal1OM.Text = "0"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(22, 84)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(95, 24)
        Me.Label28.TabIndex = 38
        Me.Label28.Text = "Sub Total:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(16, 112)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(101, 24)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "Impuestos:"
        '
        'btnTicketHacienda
        '
        Me.btnTicketHacienda.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnTicketHacienda.ForeColor = System.Drawing.Color.Red
        Me.btnTicketHacienda.Location = New System.Drawing.Point(256, 536)
        Me.btnTicketHacienda.Name = "btnTicketHacienda"
        Me.btnTicketHacienda.Size = New System.Drawing.Size(198, 23)
        Me.btnTicketHacienda.TabIndex = 5053
        Me.btnTicketHacienda.Text = "[F4] ENVIAR | TIQUETE ELECTRONICO"
        Me.btnTicketHacienda.UseVisualStyleBackColor = False
        '
        'btnImprimir
        '
        Me.btnImprimir.Location = New System.Drawing.Point(22, 536)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(198, 23)
        Me.btnImprimir.TabIndex = 5052
        Me.btnImprimir.Text = "[F6] IMPRIMIR"
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'btEnviarHacienda
        '
        Me.btEnviarHacienda.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btEnviarHacienda.ForeColor = System.Drawing.Color.Red
        Me.btEnviarHacienda.Location = New System.Drawing.Point(494, 536)
        Me.btEnviarHacienda.Name = "btEnviarHacienda"
        Me.btEnviarHacienda.Size = New System.Drawing.Size(233, 23)
        Me.btEnviarHacienda.TabIndex = 5051
        Me.btEnviarHacienda.Text = "[F5] ENVIAR | FACTURA ELECTRONICA"
        Me.btEnviarHacienda.UseVisualStyleBackColor = False
        '
        'lblHacienda
        '
        Me.lblHacienda.AutoSize = True
        Me.lblHacienda.ForeColor = System.Drawing.Color.Red
        Me.lblHacienda.Location = New System.Drawing.Point(765, 541)
        Me.lblHacienda.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHacienda.Name = "lblHacienda"
        Me.lblHacienda.Size = New System.Drawing.Size(63, 13)
        Me.lblHacienda.TabIndex = 5054
        Me.lblHacienda.Text = "lblHacienda"
        Me.lblHacienda.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(22, 622)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 13)
        Me.Label8.TabIndex = 5055
        Me.Label8.Text = "Copiar en Email:"
        '
        'txtcopiaCorreo
        '
        Me.txtcopiaCorreo.Location = New System.Drawing.Point(25, 640)
        Me.txtcopiaCorreo.MaxLength = 80
        Me.txtcopiaCorreo.Name = "txtcopiaCorreo"
        Me.txtcopiaCorreo.Size = New System.Drawing.Size(197, 20)
        Me.txtcopiaCorreo.TabIndex = 5057
        '
        'btnenviaremail
        '
        Me.btnenviaremail.Location = New System.Drawing.Point(23, 583)
        Me.btnenviaremail.Name = "btnenviaremail"
        Me.btnenviaremail.Size = New System.Drawing.Size(198, 23)
        Me.btnenviaremail.TabIndex = 5056
        Me.btnenviaremail.Text = "[F7] ENVIAR EMAIL "
        Me.btnenviaremail.UseVisualStyleBackColor = True
        '
        'frmDividirCuentaFactura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1233, 792)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtcopiaCorreo)
        Me.Controls.Add(Me.btnenviaremail)
        Me.Controls.Add(Me.lblHacienda)
        Me.Controls.Add(Me.btnTicketHacienda)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btEnviarHacienda)
        Me.Controls.Add(Me.Totales)
        Me.Controls.Add(Me.gbtotalesmonedext)
        Me.Controls.Add(Me.DGVFacturaNueva)
        Me.Controls.Add(Me.DGVFacturaPadre)
        Me.Controls.Add(Me.lblFacturaNueva)
        Me.Controls.Add(Me.lblFacturaPadre)
        Me.Controls.Add(Me.btnDevolverTotal)
        Me.Controls.Add(Me.btnDevolverUnidad)
        Me.Controls.Add(Me.btnQuitarTotal)
        Me.Controls.Add(Me.btnQuitarUnidad)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmDividirCuentaFactura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dividir Cuenta Factura Tactil"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DGVFacturaPadre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVFacturaNueva, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Totales.ResumeLayout(False)
        Me.Totales.PerformLayout()
        Me.gbtotalesmonedext.ResumeLayout(False)
        Me.gbtotalesmonedext.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
