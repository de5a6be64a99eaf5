<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFacturaCompra
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFacturaCompra))
        Me.gruDatoscliente = New System.Windows.Forms.GroupBox()
        Me.CBActividadEconomica = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtbuscarClientes = New System.Windows.Forms.Button()
        Me.Btn_proveedor = New System.Windows.Forms.Button()
        Me.txttipocambio = New System.Windows.Forms.TextBox()
        Me.txtmondeda = New System.Windows.Forms.ComboBox()
        Me.txtmedioPago = New System.Windows.Forms.ComboBox()
        Me.txtplazocredito = New System.Windows.Forms.ComboBox()
        Me.txtCondicionVenta = New System.Windows.Forms.ComboBox()
        Me.txtnombreCliente = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtobservaciones = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnEmitir = New System.Windows.Forms.Button()
        Me.btEnviarHacienda = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.grdatosventas = New System.Windows.Forms.GroupBox()
        Me.Btn_actualziar_estado = New System.Windows.Forms.Button()
        Me.lblHacienda = New System.Windows.Forms.Label()
        Me.btn_pantallanueva = New System.Windows.Forms.Button()
        Me.btn_cerrarf = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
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
        Me.BTN_new_producto = New System.Windows.Forms.Button()
        Me.txtcopiaCorreo = New System.Windows.Forms.TextBox()
        Me.btnenviaremail = New System.Windows.Forms.Button()
        Me.DGVFACTURA = New System.Windows.Forms.DataGridView()
        Me.btn_buscar = New System.Windows.Forms.Button()
        Me.txtubicacion = New System.Windows.Forms.TextBox()
        Me.txtterminal = New System.Windows.Forms.TextBox()
        Me.txtsucursal = New System.Windows.Forms.TextBox()
        Me.Totales = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lbltotaltotal = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblimpuestos = New System.Windows.Forms.Label()
        Me.lblsubtotal2 = New System.Windows.Forms.Label()
        Me.lbldescuentos = New System.Windows.Forms.Label()
        Me.lblsubtotal1 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDocu = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.grbdatoslinea = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btn_quitarPro = New System.Windows.Forms.Button()
        Me.txtpreciocompra = New System.Windows.Forms.TextBox()
        Me.btn_agregarPro = New System.Windows.Forms.Button()
        Me.txtdesccompra = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtcodpro = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtCantidad = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.gruDatoscliente.SuspendLayout()
        Me.grdatosventas.SuspendLayout()
        Me.gbtotalesmonedext.SuspendLayout()
        CType(Me.DGVFACTURA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Totales.SuspendLayout()
        Me.grbdatoslinea.SuspendLayout()
        Me.SuspendLayout()
        '
        'gruDatoscliente
        '
        Me.gruDatoscliente.Controls.Add(Me.CBActividadEconomica)
        Me.gruDatoscliente.Controls.Add(Me.Label23)
        Me.gruDatoscliente.Controls.Add(Me.txtbuscarClientes)
        Me.gruDatoscliente.Controls.Add(Me.Btn_proveedor)
        Me.gruDatoscliente.Controls.Add(Me.txttipocambio)
        Me.gruDatoscliente.Controls.Add(Me.txtmondeda)
        Me.gruDatoscliente.Controls.Add(Me.txtmedioPago)
        Me.gruDatoscliente.Controls.Add(Me.txtplazocredito)
        Me.gruDatoscliente.Controls.Add(Me.txtCondicionVenta)
        Me.gruDatoscliente.Controls.Add(Me.txtnombreCliente)
        Me.gruDatoscliente.Controls.Add(Me.Label5)
        Me.gruDatoscliente.Controls.Add(Me.Label6)
        Me.gruDatoscliente.Controls.Add(Me.Label4)
        Me.gruDatoscliente.Controls.Add(Me.Label3)
        Me.gruDatoscliente.Controls.Add(Me.Label2)
        Me.gruDatoscliente.Controls.Add(Me.Label1)
        Me.gruDatoscliente.Location = New System.Drawing.Point(716, 12)
        Me.gruDatoscliente.Name = "gruDatoscliente"
        Me.gruDatoscliente.Size = New System.Drawing.Size(369, 191)
        Me.gruDatoscliente.TabIndex = 0
        Me.gruDatoscliente.TabStop = False
        Me.gruDatoscliente.Text = "InformaciónProveedor"
        '
        'CBActividadEconomica
        '
        Me.CBActividadEconomica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBActividadEconomica.FormattingEnabled = True
        Me.CBActividadEconomica.Location = New System.Drawing.Point(121, 165)
        Me.CBActividadEconomica.Name = "CBActividadEconomica"
        Me.CBActividadEconomica.Size = New System.Drawing.Size(238, 21)
        Me.CBActividadEconomica.TabIndex = 507
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(4, 168)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(110, 13)
        Me.Label23.TabIndex = 506
        Me.Label23.Text = "Actividad Económica:"
        '
        'txtbuscarClientes
        '
        Me.txtbuscarClientes.Location = New System.Drawing.Point(63, 12)
        Me.txtbuscarClientes.Name = "txtbuscarClientes"
        Me.txtbuscarClientes.Size = New System.Drawing.Size(182, 23)
        Me.txtbuscarClientes.TabIndex = 29
        Me.txtbuscarClientes.Text = "[F2] BUSCAR PROVEEDOR"
        Me.txtbuscarClientes.UseVisualStyleBackColor = True
        '
        'Btn_proveedor
        '
        Me.Btn_proveedor.Location = New System.Drawing.Point(251, 10)
        Me.Btn_proveedor.Name = "Btn_proveedor"
        Me.Btn_proveedor.Size = New System.Drawing.Size(92, 23)
        Me.Btn_proveedor.TabIndex = 10
        Me.Btn_proveedor.Text = "[F11] NUEVO"
        Me.Btn_proveedor.UseVisualStyleBackColor = True
        '
        'txttipocambio
        '
        Me.txttipocambio.Enabled = False
        Me.txttipocambio.Location = New System.Drawing.Point(288, 139)
        Me.txttipocambio.Name = "txttipocambio"
        Me.txttipocambio.Size = New System.Drawing.Size(71, 20)
        Me.txttipocambio.TabIndex = 13
        '
        'txtmondeda
        '
        Me.txtmondeda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmondeda.FormattingEnabled = True
        Me.txtmondeda.Location = New System.Drawing.Point(121, 141)
        Me.txtmondeda.Name = "txtmondeda"
        Me.txtmondeda.Size = New System.Drawing.Size(83, 21)
        Me.txtmondeda.TabIndex = 12
        '
        'txtmedioPago
        '
        Me.txtmedioPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmedioPago.FormattingEnabled = True
        Me.txtmedioPago.Location = New System.Drawing.Point(121, 115)
        Me.txtmedioPago.Name = "txtmedioPago"
        Me.txtmedioPago.Size = New System.Drawing.Size(164, 21)
        Me.txtmedioPago.TabIndex = 4
        '
        'txtplazocredito
        '
        Me.txtplazocredito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtplazocredito.FormattingEnabled = True
        Me.txtplazocredito.Location = New System.Drawing.Point(121, 90)
        Me.txtplazocredito.Name = "txtplazocredito"
        Me.txtplazocredito.Size = New System.Drawing.Size(164, 21)
        Me.txtplazocredito.TabIndex = 3
        '
        'txtCondicionVenta
        '
        Me.txtCondicionVenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtCondicionVenta.FormattingEnabled = True
        Me.txtCondicionVenta.Location = New System.Drawing.Point(121, 65)
        Me.txtCondicionVenta.Name = "txtCondicionVenta"
        Me.txtCondicionVenta.Size = New System.Drawing.Size(164, 21)
        Me.txtCondicionVenta.TabIndex = 2
        '
        'txtnombreCliente
        '
        Me.txtnombreCliente.Location = New System.Drawing.Point(121, 41)
        Me.txtnombreCliente.MaxLength = 80
        Me.txtnombreCliente.Name = "txtnombreCliente"
        Me.txtnombreCliente.Size = New System.Drawing.Size(238, 20)
        Me.txtnombreCliente.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(213, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Tipo Cambio:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(60, 146)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Moneda:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(48, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Medio Pago:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(43, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Plazo Crédito:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Condición Compra:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nombre Proveedor:"
        '
        'txtobservaciones
        '
        Me.txtobservaciones.Location = New System.Drawing.Point(704, 464)
        Me.txtobservaciones.MaxLength = 160
        Me.txtobservaciones.Multiline = True
        Me.txtobservaciones.Name = "txtobservaciones"
        Me.txtobservaciones.Size = New System.Drawing.Size(338, 27)
        Me.txtobservaciones.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(701, 448)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Observaciones:"
        '
        'btnEmitir
        '
        Me.btnEmitir.Location = New System.Drawing.Point(12, 446)
        Me.btnEmitir.Name = "btnEmitir"
        Me.btnEmitir.Size = New System.Drawing.Size(198, 23)
        Me.btnEmitir.TabIndex = 3
        Me.btnEmitir.Text = "GUARDAR | EMITIR"
        Me.btnEmitir.UseVisualStyleBackColor = True
        '
        'btEnviarHacienda
        '
        Me.btEnviarHacienda.Location = New System.Drawing.Point(230, 446)
        Me.btEnviarHacienda.Name = "btEnviarHacienda"
        Me.btEnviarHacienda.Size = New System.Drawing.Size(198, 23)
        Me.btEnviarHacienda.TabIndex = 4
        Me.btEnviarHacienda.Text = "ENVIAR HACIENDA"
        Me.btEnviarHacienda.UseVisualStyleBackColor = True
        '
        'btnImprimir
        '
        Me.btnImprimir.Location = New System.Drawing.Point(12, 475)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(198, 23)
        Me.btnImprimir.TabIndex = 5
        Me.btnImprimir.Text = "IMPRIMIR"
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'grdatosventas
        '
        Me.grdatosventas.Controls.Add(Me.Btn_actualziar_estado)
        Me.grdatosventas.Controls.Add(Me.lblHacienda)
        Me.grdatosventas.Controls.Add(Me.btn_pantallanueva)
        Me.grdatosventas.Controls.Add(Me.btn_cerrarf)
        Me.grdatosventas.Controls.Add(Me.Label8)
        Me.grdatosventas.Controls.Add(Me.gbtotalesmonedext)
        Me.grdatosventas.Controls.Add(Me.BTN_new_producto)
        Me.grdatosventas.Controls.Add(Me.txtcopiaCorreo)
        Me.grdatosventas.Controls.Add(Me.btnenviaremail)
        Me.grdatosventas.Controls.Add(Me.txtobservaciones)
        Me.grdatosventas.Controls.Add(Me.Label7)
        Me.grdatosventas.Controls.Add(Me.btnImprimir)
        Me.grdatosventas.Controls.Add(Me.DGVFACTURA)
        Me.grdatosventas.Controls.Add(Me.btEnviarHacienda)
        Me.grdatosventas.Controls.Add(Me.btn_buscar)
        Me.grdatosventas.Controls.Add(Me.btnEmitir)
        Me.grdatosventas.Controls.Add(Me.txtubicacion)
        Me.grdatosventas.Controls.Add(Me.gruDatoscliente)
        Me.grdatosventas.Controls.Add(Me.txtterminal)
        Me.grdatosventas.Controls.Add(Me.txtsucursal)
        Me.grdatosventas.Controls.Add(Me.Totales)
        Me.grdatosventas.Controls.Add(Me.Label13)
        Me.grdatosventas.Controls.Add(Me.Label12)
        Me.grdatosventas.Controls.Add(Me.Label11)
        Me.grdatosventas.Controls.Add(Me.txtDocu)
        Me.grdatosventas.Controls.Add(Me.Label10)
        Me.grdatosventas.Controls.Add(Me.grbdatoslinea)
        Me.grdatosventas.Location = New System.Drawing.Point(12, 3)
        Me.grdatosventas.Name = "grdatosventas"
        Me.grdatosventas.Size = New System.Drawing.Size(1090, 674)
        Me.grdatosventas.TabIndex = 5
        Me.grdatosventas.TabStop = False
        Me.grdatosventas.Text = "Datos de Compra"
        '
        'Btn_actualziar_estado
        '
        Me.Btn_actualziar_estado.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Btn_actualziar_estado.ForeColor = System.Drawing.Color.Red
        Me.Btn_actualziar_estado.Location = New System.Drawing.Point(445, 414)
        Me.Btn_actualziar_estado.Name = "Btn_actualziar_estado"
        Me.Btn_actualziar_estado.Size = New System.Drawing.Size(233, 23)
        Me.Btn_actualziar_estado.TabIndex = 5002
        Me.Btn_actualziar_estado.Text = "ACTUALIZAR ESTADO DOCUMENTO"
        Me.Btn_actualziar_estado.UseVisualStyleBackColor = False
        Me.Btn_actualziar_estado.Visible = False
        '
        'lblHacienda
        '
        Me.lblHacienda.AutoSize = True
        Me.lblHacienda.ForeColor = System.Drawing.Color.Red
        Me.lblHacienda.Location = New System.Drawing.Point(11, 413)
        Me.lblHacienda.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHacienda.Name = "lblHacienda"
        Me.lblHacienda.Size = New System.Drawing.Size(63, 13)
        Me.lblHacienda.TabIndex = 505
        Me.lblHacienda.Text = "lblHacienda"
        Me.lblHacienda.Visible = False
        '
        'btn_pantallanueva
        '
        Me.btn_pantallanueva.Location = New System.Drawing.Point(385, 10)
        Me.btn_pantallanueva.Name = "btn_pantallanueva"
        Me.btn_pantallanueva.Size = New System.Drawing.Size(161, 23)
        Me.btn_pantallanueva.TabIndex = 503
        Me.btn_pantallanueva.Text = "[F8] FACTURA NUEVA"
        Me.btn_pantallanueva.UseVisualStyleBackColor = True
        '
        'btn_cerrarf
        '
        Me.btn_cerrarf.Location = New System.Drawing.Point(385, 34)
        Me.btn_cerrarf.Name = "btn_cerrarf"
        Me.btn_cerrarf.Size = New System.Drawing.Size(161, 23)
        Me.btn_cerrarf.TabIndex = 504
        Me.btn_cerrarf.Text = "[F9] CERRAR FACTURA"
        Me.btn_cerrarf.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(442, 478)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Copiar en Email:"
        Me.Label8.Visible = False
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
        Me.gbtotalesmonedext.Location = New System.Drawing.Point(583, 515)
        Me.gbtotalesmonedext.Name = "gbtotalesmonedext"
        Me.gbtotalesmonedext.Size = New System.Drawing.Size(492, 151)
        Me.gbtotalesmonedext.TabIndex = 35
        Me.gbtotalesmonedext.TabStop = False
        Me.gbtotalesmonedext.Text = "Totales en :"
        '
        'lblmonedaExtrangera5
        '
        Me.lblmonedaExtrangera5.AutoSize = True
        Me.lblmonedaExtrangera5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera5.Location = New System.Drawing.Point(400, 116)
        Me.lblmonedaExtrangera5.Name = "lblmonedaExtrangera5"
        Me.lblmonedaExtrangera5.Size = New System.Drawing.Size(54, 25)
        Me.lblmonedaExtrangera5.TabIndex = 47
        Me.lblmonedaExtrangera5.Text = "Mod"
        '
        'lbltotaltotalOM
        '
        Me.lbltotaltotalOM.AutoSize = True
        Me.lbltotaltotalOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotaltotalOM.ForeColor = System.Drawing.Color.Red
        Me.lbltotaltotalOM.Location = New System.Drawing.Point(157, 117)
        Me.lbltotaltotalOM.Name = "lbltotaltotalOM"
        Me.lbltotaltotalOM.Size = New System.Drawing.Size(25, 25)
        Me.lbltotaltotalOM.TabIndex = 33
        Me.lbltotaltotalOM.Text = "0"
        '
        'lblmonedaExtrangera4
        '
        Me.lblmonedaExtrangera4.AutoSize = True
        Me.lblmonedaExtrangera4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera4.Location = New System.Drawing.Point(400, 89)
        Me.lblmonedaExtrangera4.Name = "lblmonedaExtrangera4"
        Me.lblmonedaExtrangera4.Size = New System.Drawing.Size(54, 25)
        Me.lblmonedaExtrangera4.TabIndex = 46
        Me.lblmonedaExtrangera4.Text = "Mod"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(77, 117)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 25)
        Me.Label25.TabIndex = 32
        Me.Label25.Text = "Total:"
        '
        'lblmonedaExtrangera3
        '
        Me.lblmonedaExtrangera3.AutoSize = True
        Me.lblmonedaExtrangera3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera3.Location = New System.Drawing.Point(399, 64)
        Me.lblmonedaExtrangera3.Name = "lblmonedaExtrangera3"
        Me.lblmonedaExtrangera3.Size = New System.Drawing.Size(54, 25)
        Me.lblmonedaExtrangera3.TabIndex = 45
        Me.lblmonedaExtrangera3.Text = "Mod"
        '
        'lblmonedaExtrangera1
        '
        Me.lblmonedaExtrangera1.AutoSize = True
        Me.lblmonedaExtrangera1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera1.Location = New System.Drawing.Point(400, 38)
        Me.lblmonedaExtrangera1.Name = "lblmonedaExtrangera1"
        Me.lblmonedaExtrangera1.Size = New System.Drawing.Size(54, 25)
        Me.lblmonedaExtrangera1.TabIndex = 44
        Me.lblmonedaExtrangera1.Text = "Mod"
        '
        'lblimpuestosOM
        '
        Me.lblimpuestosOM.AutoSize = True
        Me.lblimpuestosOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimpuestosOM.Location = New System.Drawing.Point(158, 89)
        Me.lblimpuestosOM.Name = "lblimpuestosOM"
        Me.lblimpuestosOM.Size = New System.Drawing.Size(24, 25)
        Me.lblimpuestosOM.TabIndex = 43
        Me.lblimpuestosOM.Text = "0"
        '
        'lblmonedaExtrangera
        '
        Me.lblmonedaExtrangera.AutoSize = True
        Me.lblmonedaExtrangera.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera.Location = New System.Drawing.Point(400, 13)
        Me.lblmonedaExtrangera.Name = "lblmonedaExtrangera"
        Me.lblmonedaExtrangera.Size = New System.Drawing.Size(54, 25)
        Me.lblmonedaExtrangera.TabIndex = 35
        Me.lblmonedaExtrangera.Text = "Mod"
        '
        'lblsubtotal2OM
        '
        Me.lblsubtotal2OM.AutoSize = True
        Me.lblsubtotal2OM.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtotal2OM.Location = New System.Drawing.Point(157, 62)
        Me.lblsubtotal2OM.Name = "lblsubtotal2OM"
        Me.lblsubtotal2OM.Size = New System.Drawing.Size(24, 25)
        Me.lblsubtotal2OM.TabIndex = 42
        Me.lblsubtotal2OM.Text = "0"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(39, 11)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(110, 25)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Sub Total:"
        '
        'lbldescuentosOM
        '
        Me.lbldescuentosOM.AutoSize = True
        Me.lbldescuentosOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldescuentosOM.Location = New System.Drawing.Point(157, 38)
        Me.lbldescuentosOM.Name = "lbldescuentosOM"
        Me.lbldescuentosOM.Size = New System.Drawing.Size(24, 25)
        Me.lbldescuentosOM.TabIndex = 41
        Me.lbldescuentosOM.Text = "0"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(17, 36)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(132, 25)
        Me.Label29.TabIndex = 37
        Me.Label29.Text = "Descuentos:"
        '
        'lblsubtotal1OM
        '
        Me.lblsubtotal1OM.AutoSize = True
        Me.lblsubtotal1OM.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtotal1OM.Location = New System.Drawing.Point(157, 11)
        Me.lblsubtotal1OM.Name = "lblsubtotal1OM"
        Me.lblsubtotal1OM.Size = New System.Drawing.Size(24, 25)
        Me.lblsubtotal1OM.TabIndex = 40
        Me.lblsubtotal1OM.Text = "0"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(39, 61)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(110, 25)
        Me.Label28.TabIndex = 38
        Me.Label28.Text = "Sub Total:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(21, 86)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(130, 29)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "Impuestos:"
        '
        'BTN_new_producto
        '
        Me.BTN_new_producto.Location = New System.Drawing.Point(879, 422)
        Me.BTN_new_producto.Name = "BTN_new_producto"
        Me.BTN_new_producto.Size = New System.Drawing.Size(198, 23)
        Me.BTN_new_producto.TabIndex = 9
        Me.BTN_new_producto.Text = "AGREGAR NUEVO PRODUCTO"
        Me.BTN_new_producto.UseVisualStyleBackColor = True
        '
        'txtcopiaCorreo
        '
        Me.txtcopiaCorreo.Location = New System.Drawing.Point(525, 475)
        Me.txtcopiaCorreo.MaxLength = 100
        Me.txtcopiaCorreo.Name = "txtcopiaCorreo"
        Me.txtcopiaCorreo.Size = New System.Drawing.Size(152, 20)
        Me.txtcopiaCorreo.TabIndex = 6
        Me.txtcopiaCorreo.Visible = False
        '
        'btnenviaremail
        '
        Me.btnenviaremail.Location = New System.Drawing.Point(230, 475)
        Me.btnenviaremail.Name = "btnenviaremail"
        Me.btnenviaremail.Size = New System.Drawing.Size(198, 23)
        Me.btnenviaremail.TabIndex = 7
        Me.btnenviaremail.Text = "ENVIAR EMAIL "
        Me.btnenviaremail.UseVisualStyleBackColor = True
        '
        'DGVFACTURA
        '
        Me.DGVFACTURA.AllowUserToAddRows = False
        Me.DGVFACTURA.AllowUserToDeleteRows = False
        Me.DGVFACTURA.AllowUserToOrderColumns = True
        Me.DGVFACTURA.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVFACTURA.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVFACTURA.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVFACTURA.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVFACTURA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVFACTURA.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGVFACTURA.Location = New System.Drawing.Point(12, 213)
        Me.DGVFACTURA.Name = "DGVFACTURA"
        Me.DGVFACTURA.ReadOnly = True
        Me.DGVFACTURA.Size = New System.Drawing.Size(1067, 197)
        Me.DGVFACTURA.TabIndex = 28
        '
        'btn_buscar
        '
        Me.btn_buscar.Location = New System.Drawing.Point(552, 34)
        Me.btn_buscar.Name = "btn_buscar"
        Me.btn_buscar.Size = New System.Drawing.Size(142, 23)
        Me.btn_buscar.TabIndex = 27
        Me.btn_buscar.Text = "[F1] BUSCAR"
        Me.btn_buscar.UseVisualStyleBackColor = True
        '
        'txtubicacion
        '
        Me.txtubicacion.Enabled = False
        Me.txtubicacion.Location = New System.Drawing.Point(75, 42)
        Me.txtubicacion.Name = "txtubicacion"
        Me.txtubicacion.Size = New System.Drawing.Size(83, 20)
        Me.txtubicacion.TabIndex = 24
        '
        'txtterminal
        '
        Me.txtterminal.Enabled = False
        Me.txtterminal.Location = New System.Drawing.Point(75, 17)
        Me.txtterminal.Name = "txtterminal"
        Me.txtterminal.Size = New System.Drawing.Size(83, 20)
        Me.txtterminal.TabIndex = 23
        '
        'txtsucursal
        '
        Me.txtsucursal.Enabled = False
        Me.txtsucursal.Location = New System.Drawing.Point(253, 41)
        Me.txtsucursal.Name = "txtsucursal"
        Me.txtsucursal.Size = New System.Drawing.Size(83, 20)
        Me.txtsucursal.TabIndex = 22
        '
        'Totales
        '
        Me.Totales.Controls.Add(Me.Label38)
        Me.Totales.Controls.Add(Me.Label37)
        Me.Totales.Controls.Add(Me.Label36)
        Me.Totales.Controls.Add(Me.Label35)
        Me.Totales.Controls.Add(Me.lbltotaltotal)
        Me.Totales.Controls.Add(Me.Label26)
        Me.Totales.Controls.Add(Me.lblimpuestos)
        Me.Totales.Controls.Add(Me.lblsubtotal2)
        Me.Totales.Controls.Add(Me.lbldescuentos)
        Me.Totales.Controls.Add(Me.lblsubtotal1)
        Me.Totales.Controls.Add(Me.Label19)
        Me.Totales.Controls.Add(Me.Label18)
        Me.Totales.Controls.Add(Me.Label17)
        Me.Totales.Controls.Add(Me.Label16)
        Me.Totales.Controls.Add(Me.Label15)
        Me.Totales.Location = New System.Drawing.Point(6, 514)
        Me.Totales.Name = "Totales"
        Me.Totales.Size = New System.Drawing.Size(556, 152)
        Me.Totales.TabIndex = 20
        Me.Totales.TabStop = False
        Me.Totales.Text = "Montos Totales"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(443, 120)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(60, 25)
        Me.Label38.TabIndex = 48
        Me.Label38.Text = "CRC"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(446, 93)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(57, 25)
        Me.Label37.TabIndex = 38
        Me.Label37.Text = "CRC"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(446, 68)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(57, 25)
        Me.Label36.TabIndex = 37
        Me.Label36.Text = "CRC"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(446, 44)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(57, 25)
        Me.Label35.TabIndex = 36
        Me.Label35.Text = "CRC"
        '
        'lbltotaltotal
        '
        Me.lbltotaltotal.AutoSize = True
        Me.lbltotaltotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotaltotal.ForeColor = System.Drawing.Color.Red
        Me.lbltotaltotal.Location = New System.Drawing.Point(140, 120)
        Me.lbltotaltotal.Name = "lbltotaltotal"
        Me.lbltotaltotal.Size = New System.Drawing.Size(25, 25)
        Me.lbltotaltotal.TabIndex = 23
        Me.lbltotaltotal.Text = "0"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(446, 23)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 25)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "CRC"
        '
        'lblimpuestos
        '
        Me.lblimpuestos.AutoSize = True
        Me.lblimpuestos.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimpuestos.Location = New System.Drawing.Point(141, 93)
        Me.lblimpuestos.Name = "lblimpuestos"
        Me.lblimpuestos.Size = New System.Drawing.Size(24, 25)
        Me.lblimpuestos.TabIndex = 22
        Me.lblimpuestos.Text = "0"
        '
        'lblsubtotal2
        '
        Me.lblsubtotal2.AutoSize = True
        Me.lblsubtotal2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtotal2.Location = New System.Drawing.Point(141, 68)
        Me.lblsubtotal2.Name = "lblsubtotal2"
        Me.lblsubtotal2.Size = New System.Drawing.Size(24, 25)
        Me.lblsubtotal2.TabIndex = 21
        Me.lblsubtotal2.Text = "0"
        '
        'lbldescuentos
        '
        Me.lbldescuentos.AutoSize = True
        Me.lbldescuentos.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldescuentos.Location = New System.Drawing.Point(141, 42)
        Me.lbldescuentos.Name = "lbldescuentos"
        Me.lbldescuentos.Size = New System.Drawing.Size(24, 25)
        Me.lbldescuentos.TabIndex = 20
        Me.lbldescuentos.Text = "0"
        '
        'lblsubtotal1
        '
        Me.lblsubtotal1.AutoSize = True
        Me.lblsubtotal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtotal1.Location = New System.Drawing.Point(141, 19)
        Me.lblsubtotal1.Name = "lblsubtotal1"
        Me.lblsubtotal1.Size = New System.Drawing.Size(24, 25)
        Me.lblsubtotal1.TabIndex = 19
        Me.lblsubtotal1.Text = "0"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(62, 118)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 25)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "Total:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(19, 93)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(116, 25)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "Impuestos:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(25, 68)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 25)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Sub Total:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(132, 25)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Descuentos:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(25, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 25)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Sub Total:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(204, 44)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Sucursal:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "N° Terminal:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Ubicación:"
        '
        'txtDocu
        '
        Me.txtDocu.Enabled = False
        Me.txtDocu.Location = New System.Drawing.Point(253, 16)
        Me.txtDocu.Name = "txtDocu"
        Me.txtDocu.Size = New System.Drawing.Size(83, 20)
        Me.txtDocu.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(175, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "N° Documento:"
        '
        'grbdatoslinea
        '
        Me.grbdatoslinea.Controls.Add(Me.Label22)
        Me.grbdatoslinea.Controls.Add(Me.btn_quitarPro)
        Me.grbdatoslinea.Controls.Add(Me.txtpreciocompra)
        Me.grbdatoslinea.Controls.Add(Me.btn_agregarPro)
        Me.grbdatoslinea.Controls.Add(Me.txtdesccompra)
        Me.grbdatoslinea.Controls.Add(Me.Label20)
        Me.grbdatoslinea.Controls.Add(Me.txtcodpro)
        Me.grbdatoslinea.Controls.Add(Me.Label9)
        Me.grbdatoslinea.Controls.Add(Me.Label14)
        Me.grbdatoslinea.Controls.Add(Me.txtCantidad)
        Me.grbdatoslinea.Controls.Add(Me.Label21)
        Me.grbdatoslinea.Location = New System.Drawing.Point(12, 66)
        Me.grbdatoslinea.Name = "grbdatoslinea"
        Me.grbdatoslinea.Size = New System.Drawing.Size(693, 139)
        Me.grbdatoslinea.TabIndex = 33
        Me.grbdatoslinea.TabStop = False
        Me.grbdatoslinea.Text = "Datos Linea"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(16, 91)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(32, 25)
        Me.Label22.TabIndex = 34
        Me.Label22.Text = "%"
        '
        'btn_quitarPro
        '
        Me.btn_quitarPro.BackColor = System.Drawing.Color.IndianRed
        Me.btn_quitarPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_quitarPro.Location = New System.Drawing.Point(597, 49)
        Me.btn_quitarPro.Name = "btn_quitarPro"
        Me.btn_quitarPro.Size = New System.Drawing.Size(47, 32)
        Me.btn_quitarPro.TabIndex = 4
        Me.btn_quitarPro.Text = "-"
        Me.btn_quitarPro.UseVisualStyleBackColor = False
        '
        'txtpreciocompra
        '
        Me.txtpreciocompra.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpreciocompra.Location = New System.Drawing.Point(358, 53)
        Me.txtpreciocompra.Name = "txtpreciocompra"
        Me.txtpreciocompra.Size = New System.Drawing.Size(135, 29)
        Me.txtpreciocompra.TabIndex = 29
        '
        'btn_agregarPro
        '
        Me.btn_agregarPro.BackColor = System.Drawing.Color.ForestGreen
        Me.btn_agregarPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_agregarPro.Location = New System.Drawing.Point(544, 49)
        Me.btn_agregarPro.Name = "btn_agregarPro"
        Me.btn_agregarPro.Size = New System.Drawing.Size(47, 32)
        Me.btn_agregarPro.TabIndex = 3
        Me.btn_agregarPro.Text = "+"
        Me.btn_agregarPro.UseVisualStyleBackColor = False
        '
        'txtdesccompra
        '
        Me.txtdesccompra.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdesccompra.Location = New System.Drawing.Point(175, 90)
        Me.txtdesccompra.Name = "txtdesccompra"
        Me.txtdesccompra.Size = New System.Drawing.Size(95, 29)
        Me.txtdesccompra.TabIndex = 30
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(42, 91)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(131, 25)
        Me.Label20.TabIndex = 31
        Me.Label20.Text = "Descuento:"
        '
        'txtcodpro
        '
        Me.txtcodpro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcodpro.Location = New System.Drawing.Point(175, 21)
        Me.txtcodpro.Name = "txtcodpro"
        Me.txtcodpro.Size = New System.Drawing.Size(318, 29)
        Me.txtcodpro.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(76, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(93, 25)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Código:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(56, 57)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(113, 25)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Cantidad:"
        '
        'txtCantidad
        '
        Me.txtCantidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCantidad.Location = New System.Drawing.Point(175, 55)
        Me.txtCantidad.Name = "txtCantidad"
        Me.txtCantidad.Size = New System.Drawing.Size(95, 29)
        Me.txtCantidad.TabIndex = 2
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(271, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(86, 25)
        Me.Label21.TabIndex = 32
        Me.Label21.Text = "Precio:"
        '
        'frmFacturaCompra
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1114, 685)
        Me.Controls.Add(Me.grdatosventas)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmFacturaCompra"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Factura Compra"
        Me.gruDatoscliente.ResumeLayout(False)
        Me.gruDatoscliente.PerformLayout()
        Me.grdatosventas.ResumeLayout(False)
        Me.grdatosventas.PerformLayout()
        Me.gbtotalesmonedext.ResumeLayout(False)
        Me.gbtotalesmonedext.PerformLayout()
        CType(Me.DGVFACTURA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Totales.ResumeLayout(False)
        Me.Totales.PerformLayout()
        Me.grbdatoslinea.ResumeLayout(False)
        Me.grbdatoslinea.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gruDatoscliente As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtnombreCliente As System.Windows.Forms.TextBox
    Friend WithEvents txtobservaciones As System.Windows.Forms.TextBox
    Friend WithEvents txttipocambio As System.Windows.Forms.TextBox
    Friend WithEvents txtmondeda As System.Windows.Forms.ComboBox
    Friend WithEvents txtmedioPago As System.Windows.Forms.ComboBox
    Friend WithEvents txtplazocredito As System.Windows.Forms.ComboBox
    Friend WithEvents txtCondicionVenta As System.Windows.Forms.ComboBox
    Friend WithEvents btnEmitir As System.Windows.Forms.Button
    Friend WithEvents btEnviarHacienda As System.Windows.Forms.Button
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents grdatosventas As System.Windows.Forms.GroupBox
    Friend WithEvents btnenviaremail As System.Windows.Forms.Button
    Friend WithEvents txtcopiaCorreo As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDocu As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Totales As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lbltotaltotal As System.Windows.Forms.Label
    Friend WithEvents txtcodpro As System.Windows.Forms.TextBox
    Friend WithEvents txtubicacion As System.Windows.Forms.TextBox
    Friend WithEvents txtterminal As System.Windows.Forms.TextBox
    Friend WithEvents txtsucursal As System.Windows.Forms.TextBox
    Friend WithEvents btn_quitarPro As System.Windows.Forms.Button
    Friend WithEvents btn_agregarPro As System.Windows.Forms.Button
    Friend WithEvents btn_buscar As System.Windows.Forms.Button
    Friend WithEvents DGVFACTURA As System.Windows.Forms.DataGridView
    Friend WithEvents txtbuscarClientes As System.Windows.Forms.Button
    Friend WithEvents lbltotaltotalOM As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblmonedaExtrangera As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents gbtotalesmonedext As System.Windows.Forms.GroupBox
    Friend WithEvents lblmonedaExtrangera5 As System.Windows.Forms.Label
    Friend WithEvents lblmonedaExtrangera4 As System.Windows.Forms.Label
    Friend WithEvents lblmonedaExtrangera3 As System.Windows.Forms.Label
    Friend WithEvents lblmonedaExtrangera1 As System.Windows.Forms.Label
    Friend WithEvents lblimpuestosOM As System.Windows.Forms.Label
    Friend WithEvents lblsubtotal2OM As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lbldescuentosOM As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lblsubtotal1OM As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblimpuestos As System.Windows.Forms.Label
    Friend WithEvents lblsubtotal2 As System.Windows.Forms.Label
    Friend WithEvents lbldescuentos As System.Windows.Forms.Label
    Friend WithEvents lblsubtotal1 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtpreciocompra As System.Windows.Forms.TextBox
    Friend WithEvents txtdesccompra As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents grbdatoslinea As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents BTN_new_producto As Button
    Friend WithEvents Btn_proveedor As Button
    Friend WithEvents btn_cerrarf As Button
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label23 As Label
    Friend WithEvents btn_pantallanueva As Button
    Friend WithEvents lblHacienda As Label
    Friend WithEvents Btn_actualziar_estado As Button
End Class
