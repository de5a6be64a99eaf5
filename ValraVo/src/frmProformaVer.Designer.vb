<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmProformaVer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProformaVer))
        Me.grbClientes = New System.Windows.Forms.GroupBox()
        Me.CBActividadEconomica = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txttipocambio = New System.Windows.Forms.TextBox()
        Me.txtmondeda = New System.Windows.Forms.ComboBox()
        Me.txtmedioPago = New System.Windows.Forms.ComboBox()
        Me.txtplazocredito = New System.Windows.Forms.ComboBox()
        Me.txtCondicionVenta = New System.Windows.Forms.ComboBox()
        Me.txtobservaciones = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtnombreCliente = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.grdatosventas = New System.Windows.Forms.GroupBox()
        Me.lblfechacreacion = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblAfiliado = New System.Windows.Forms.Label()
        Me.DGVFACTURA = New System.Windows.Forms.DataGridView()
        Me.txtubicacion = New System.Windows.Forms.TextBox()
        Me.txtterminal = New System.Windows.Forms.TextBox()
        Me.txtsucursal = New System.Windows.Forms.TextBox()
        Me.Totales = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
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
        Me.btnenviaremail = New System.Windows.Forms.Button()
        Me.txtcopiaCorreo = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.btnConvertirFactura = New System.Windows.Forms.Button()
        Me.grbClientes.SuspendLayout()
        Me.grdatosventas.SuspendLayout()
        CType(Me.DGVFACTURA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Totales.SuspendLayout()
        Me.gbtotalesmonedext.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbClientes
        '
        Me.grbClientes.Controls.Add(Me.CBActividadEconomica)
        Me.grbClientes.Controls.Add(Me.Label22)
        Me.grbClientes.Controls.Add(Me.txttipocambio)
        Me.grbClientes.Controls.Add(Me.txtmondeda)
        Me.grbClientes.Controls.Add(Me.txtmedioPago)
        Me.grbClientes.Controls.Add(Me.txtplazocredito)
        Me.grbClientes.Controls.Add(Me.txtCondicionVenta)
        Me.grbClientes.Controls.Add(Me.txtobservaciones)
        Me.grbClientes.Controls.Add(Me.Label7)
        Me.grbClientes.Controls.Add(Me.txtnombreCliente)
        Me.grbClientes.Controls.Add(Me.Label5)
        Me.grbClientes.Controls.Add(Me.Label6)
        Me.grbClientes.Controls.Add(Me.Label4)
        Me.grbClientes.Controls.Add(Me.Label3)
        Me.grbClientes.Controls.Add(Me.Label2)
        Me.grbClientes.Controls.Add(Me.Label1)
        Me.grbClientes.Location = New System.Drawing.Point(701, 12)
        Me.grbClientes.Name = "grbClientes"
        Me.grbClientes.Size = New System.Drawing.Size(359, 256)
        Me.grbClientes.TabIndex = 0
        Me.grbClientes.TabStop = False
        Me.grbClientes.Text = "Información Cliente"
        '
        'CBActividadEconomica
        '
        Me.CBActividadEconomica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBActividadEconomica.FormattingEnabled = True
        Me.CBActividadEconomica.Location = New System.Drawing.Point(94, 217)
        Me.CBActividadEconomica.Name = "CBActividadEconomica"
        Me.CBActividadEconomica.Size = New System.Drawing.Size(245, 21)
        Me.CBActividadEconomica.TabIndex = 513
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(13, 211)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(61, 27)
        Me.Label22.TabIndex = 512
        Me.Label22.Text = "Actividad Económica:"
        '
        'txttipocambio
        '
        Me.txttipocambio.Enabled = False
        Me.txttipocambio.Location = New System.Drawing.Point(259, 139)
        Me.txttipocambio.Name = "txttipocambio"
        Me.txttipocambio.Size = New System.Drawing.Size(80, 20)
        Me.txttipocambio.TabIndex = 13
        '
        'txtmondeda
        '
        Me.txtmondeda.FormattingEnabled = True
        Me.txtmondeda.Location = New System.Drawing.Point(95, 139)
        Me.txtmondeda.Name = "txtmondeda"
        Me.txtmondeda.Size = New System.Drawing.Size(83, 21)
        Me.txtmondeda.TabIndex = 12
        '
        'txtmedioPago
        '
        Me.txtmedioPago.FormattingEnabled = True
        Me.txtmedioPago.Location = New System.Drawing.Point(95, 114)
        Me.txtmedioPago.Name = "txtmedioPago"
        Me.txtmedioPago.Size = New System.Drawing.Size(164, 21)
        Me.txtmedioPago.TabIndex = 4
        '
        'txtplazocredito
        '
        Me.txtplazocredito.FormattingEnabled = True
        Me.txtplazocredito.Location = New System.Drawing.Point(94, 89)
        Me.txtplazocredito.Name = "txtplazocredito"
        Me.txtplazocredito.Size = New System.Drawing.Size(164, 21)
        Me.txtplazocredito.TabIndex = 3
        '
        'txtCondicionVenta
        '
        Me.txtCondicionVenta.FormattingEnabled = True
        Me.txtCondicionVenta.Location = New System.Drawing.Point(94, 64)
        Me.txtCondicionVenta.Name = "txtCondicionVenta"
        Me.txtCondicionVenta.Size = New System.Drawing.Size(164, 21)
        Me.txtCondicionVenta.TabIndex = 2
        '
        'txtobservaciones
        '
        Me.txtobservaciones.Location = New System.Drawing.Point(94, 166)
        Me.txtobservaciones.Multiline = True
        Me.txtobservaciones.Name = "txtobservaciones"
        Me.txtobservaciones.Size = New System.Drawing.Size(245, 40)
        Me.txtobservaciones.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Observaciones:"
        '
        'txtnombreCliente
        '
        Me.txtnombreCliente.Location = New System.Drawing.Point(94, 41)
        Me.txtnombreCliente.Name = "txtnombreCliente"
        Me.txtnombreCliente.Size = New System.Drawing.Size(245, 20)
        Me.txtnombreCliente.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(192, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Tipo Cambio:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(45, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Moneda:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Medio Pago:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Plazo Crédito:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Condición Venta:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nombre Cliente:"
        '
        'btnImprimir
        '
        Me.btnImprimir.Location = New System.Drawing.Point(701, 340)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(357, 23)
        Me.btnImprimir.TabIndex = 5
        Me.btnImprimir.Text = "IMPRIMIR"
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'grdatosventas
        '
        Me.grdatosventas.Controls.Add(Me.lblfechacreacion)
        Me.grdatosventas.Controls.Add(Me.Label21)
        Me.grdatosventas.Controls.Add(Me.lblAfiliado)
        Me.grdatosventas.Controls.Add(Me.DGVFACTURA)
        Me.grdatosventas.Controls.Add(Me.txtubicacion)
        Me.grdatosventas.Controls.Add(Me.txtterminal)
        Me.grdatosventas.Controls.Add(Me.txtsucursal)
        Me.grdatosventas.Controls.Add(Me.Totales)
        Me.grdatosventas.Controls.Add(Me.Label13)
        Me.grdatosventas.Controls.Add(Me.Label12)
        Me.grdatosventas.Controls.Add(Me.Label11)
        Me.grdatosventas.Controls.Add(Me.txtDocu)
        Me.grdatosventas.Controls.Add(Me.Label10)
        Me.grdatosventas.Location = New System.Drawing.Point(12, 12)
        Me.grdatosventas.Name = "grdatosventas"
        Me.grdatosventas.Size = New System.Drawing.Size(670, 485)
        Me.grdatosventas.TabIndex = 5
        Me.grdatosventas.TabStop = False
        Me.grdatosventas.Text = "Datos de proforma"
        '
        'lblfechacreacion
        '
        Me.lblfechacreacion.AutoSize = True
        Me.lblfechacreacion.Location = New System.Drawing.Point(450, 19)
        Me.lblfechacreacion.Name = "lblfechacreacion"
        Me.lblfechacreacion.Size = New System.Drawing.Size(13, 13)
        Me.lblfechacreacion.TabIndex = 34
        Me.lblfechacreacion.Text = "0"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(359, 19)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(85, 13)
        Me.Label21.TabIndex = 15
        Me.Label21.Text = "Fecha Creación:"
        '
        'lblAfiliado
        '
        Me.lblAfiliado.AutoSize = True
        Me.lblAfiliado.Enabled = False
        Me.lblAfiliado.ForeColor = System.Drawing.Color.Red
        Me.lblAfiliado.Location = New System.Drawing.Point(359, 15)
        Me.lblAfiliado.Name = "lblAfiliado"
        Me.lblAfiliado.Size = New System.Drawing.Size(0, 13)
        Me.lblAfiliado.TabIndex = 33
        Me.lblAfiliado.Visible = False
        '
        'DGVFACTURA
        '
        Me.DGVFACTURA.AllowUserToAddRows = False
        Me.DGVFACTURA.AllowUserToDeleteRows = False
        Me.DGVFACTURA.AllowUserToOrderColumns = True
        Me.DGVFACTURA.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVFACTURA.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVFACTURA.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVFACTURA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVFACTURA.Location = New System.Drawing.Point(8, 68)
        Me.DGVFACTURA.Name = "DGVFACTURA"
        Me.DGVFACTURA.ReadOnly = True
        Me.DGVFACTURA.Size = New System.Drawing.Size(654, 242)
        Me.DGVFACTURA.TabIndex = 28
        '
        'txtubicacion
        '
        Me.txtubicacion.Enabled = False
        Me.txtubicacion.Location = New System.Drawing.Point(75, 41)
        Me.txtubicacion.Name = "txtubicacion"
        Me.txtubicacion.Size = New System.Drawing.Size(83, 20)
        Me.txtubicacion.TabIndex = 24
        '
        'txtterminal
        '
        Me.txtterminal.Enabled = False
        Me.txtterminal.Location = New System.Drawing.Point(75, 16)
        Me.txtterminal.Name = "txtterminal"
        Me.txtterminal.Size = New System.Drawing.Size(83, 20)
        Me.txtterminal.TabIndex = 23
        '
        'txtsucursal
        '
        Me.txtsucursal.Enabled = False
        Me.txtsucursal.Location = New System.Drawing.Point(253, 40)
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
        Me.Totales.Controls.Add(Me.gbtotalesmonedext)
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
        Me.Totales.Location = New System.Drawing.Point(6, 324)
        Me.Totales.Name = "Totales"
        Me.Totales.Size = New System.Drawing.Size(656, 152)
        Me.Totales.TabIndex = 20
        Me.Totales.TabStop = False
        Me.Totales.Text = "Montos Totales"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(207, 115)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(46, 20)
        Me.Label38.TabIndex = 48
        Me.Label38.Text = "CRC"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(169, 87)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(29, 13)
        Me.Label37.TabIndex = 38
        Me.Label37.Text = "CRC"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(169, 68)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(29, 13)
        Me.Label36.TabIndex = 37
        Me.Label36.Text = "CRC"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(169, 48)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(29, 13)
        Me.Label35.TabIndex = 36
        Me.Label35.Text = "CRC"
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
        Me.gbtotalesmonedext.Location = New System.Drawing.Point(345, 13)
        Me.gbtotalesmonedext.Name = "gbtotalesmonedext"
        Me.gbtotalesmonedext.Size = New System.Drawing.Size(305, 133)
        Me.gbtotalesmonedext.TabIndex = 35
        Me.gbtotalesmonedext.TabStop = False
        Me.gbtotalesmonedext.Text = "Totales en :"
        '
        'lblmonedaExtrangera5
        '
        Me.lblmonedaExtrangera5.AutoSize = True
        Me.lblmonedaExtrangera5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera5.Location = New System.Drawing.Point(182, 100)
        Me.lblmonedaExtrangera5.Name = "lblmonedaExtrangera5"
        Me.lblmonedaExtrangera5.Size = New System.Drawing.Size(43, 20)
        Me.lblmonedaExtrangera5.TabIndex = 47
        Me.lblmonedaExtrangera5.Text = "Mod"
        '
        'lbltotaltotalOM
        '
        Me.lbltotaltotalOM.AutoSize = True
        Me.lbltotaltotalOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotaltotalOM.ForeColor = System.Drawing.Color.Red
        Me.lbltotaltotalOM.Location = New System.Drawing.Point(74, 99)
        Me.lbltotaltotalOM.Name = "lbltotaltotalOM"
        Me.lbltotaltotalOM.Size = New System.Drawing.Size(25, 25)
        Me.lbltotaltotalOM.TabIndex = 33
        Me.lbltotaltotalOM.Text = "0"
        '
        'lblmonedaExtrangera4
        '
        Me.lblmonedaExtrangera4.AutoSize = True
        Me.lblmonedaExtrangera4.Location = New System.Drawing.Point(171, 78)
        Me.lblmonedaExtrangera4.Name = "lblmonedaExtrangera4"
        Me.lblmonedaExtrangera4.Size = New System.Drawing.Size(28, 13)
        Me.lblmonedaExtrangera4.TabIndex = 46
        Me.lblmonedaExtrangera4.Text = "Mod"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(6, 99)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 25)
        Me.Label25.TabIndex = 32
        Me.Label25.Text = "Total:"
        '
        'lblmonedaExtrangera3
        '
        Me.lblmonedaExtrangera3.AutoSize = True
        Me.lblmonedaExtrangera3.Location = New System.Drawing.Point(171, 58)
        Me.lblmonedaExtrangera3.Name = "lblmonedaExtrangera3"
        Me.lblmonedaExtrangera3.Size = New System.Drawing.Size(28, 13)
        Me.lblmonedaExtrangera3.TabIndex = 45
        Me.lblmonedaExtrangera3.Text = "Mod"
        '
        'lblmonedaExtrangera1
        '
        Me.lblmonedaExtrangera1.AutoSize = True
        Me.lblmonedaExtrangera1.Location = New System.Drawing.Point(171, 36)
        Me.lblmonedaExtrangera1.Name = "lblmonedaExtrangera1"
        Me.lblmonedaExtrangera1.Size = New System.Drawing.Size(28, 13)
        Me.lblmonedaExtrangera1.TabIndex = 44
        Me.lblmonedaExtrangera1.Text = "Mod"
        '
        'lblimpuestosOM
        '
        Me.lblimpuestosOM.AutoSize = True
        Me.lblimpuestosOM.Location = New System.Drawing.Point(84, 77)
        Me.lblimpuestosOM.Name = "lblimpuestosOM"
        Me.lblimpuestosOM.Size = New System.Drawing.Size(13, 13)
        Me.lblimpuestosOM.TabIndex = 43
        Me.lblimpuestosOM.Text = "0"
        '
        'lblmonedaExtrangera
        '
        Me.lblmonedaExtrangera.AutoSize = True
        Me.lblmonedaExtrangera.Location = New System.Drawing.Point(171, 17)
        Me.lblmonedaExtrangera.Name = "lblmonedaExtrangera"
        Me.lblmonedaExtrangera.Size = New System.Drawing.Size(28, 13)
        Me.lblmonedaExtrangera.TabIndex = 35
        Me.lblmonedaExtrangera.Text = "Mod"
        '
        'lblsubtotal2OM
        '
        Me.lblsubtotal2OM.AutoSize = True
        Me.lblsubtotal2OM.Location = New System.Drawing.Point(84, 58)
        Me.lblsubtotal2OM.Name = "lblsubtotal2OM"
        Me.lblsubtotal2OM.Size = New System.Drawing.Size(13, 13)
        Me.lblsubtotal2OM.TabIndex = 42
        Me.lblsubtotal2OM.Text = "0"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(20, 17)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(56, 13)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Sub Total:"
        '
        'lbldescuentosOM
        '
        Me.lbldescuentosOM.AutoSize = True
        Me.lbldescuentosOM.Location = New System.Drawing.Point(85, 38)
        Me.lbldescuentosOM.Name = "lbldescuentosOM"
        Me.lbldescuentosOM.Size = New System.Drawing.Size(13, 13)
        Me.lbldescuentosOM.TabIndex = 41
        Me.lbldescuentosOM.Text = "0"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 36)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(67, 13)
        Me.Label29.TabIndex = 37
        Me.Label29.Text = "Descuentos:"
        '
        'lblsubtotal1OM
        '
        Me.lblsubtotal1OM.AutoSize = True
        Me.lblsubtotal1OM.Location = New System.Drawing.Point(85, 19)
        Me.lblsubtotal1OM.Name = "lblsubtotal1OM"
        Me.lblsubtotal1OM.Size = New System.Drawing.Size(13, 13)
        Me.lblsubtotal1OM.TabIndex = 40
        Me.lblsubtotal1OM.Text = "0"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(21, 58)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(56, 13)
        Me.Label28.TabIndex = 38
        Me.Label28.Text = "Sub Total:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(20, 78)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(58, 13)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "Impuestos:"
        '
        'lbltotaltotal
        '
        Me.lbltotaltotal.AutoSize = True
        Me.lbltotaltotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotaltotal.ForeColor = System.Drawing.Color.Red
        Me.lbltotaltotal.Location = New System.Drawing.Point(70, 112)
        Me.lbltotaltotal.Name = "lbltotaltotal"
        Me.lbltotaltotal.Size = New System.Drawing.Size(25, 25)
        Me.lbltotaltotal.TabIndex = 23
        Me.lbltotaltotal.Text = "0"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(169, 29)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 13)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "CRC"
        '
        'lblimpuestos
        '
        Me.lblimpuestos.AutoSize = True
        Me.lblimpuestos.Location = New System.Drawing.Point(77, 87)
        Me.lblimpuestos.Name = "lblimpuestos"
        Me.lblimpuestos.Size = New System.Drawing.Size(13, 13)
        Me.lblimpuestos.TabIndex = 22
        Me.lblimpuestos.Text = "0"
        '
        'lblsubtotal2
        '
        Me.lblsubtotal2.AutoSize = True
        Me.lblsubtotal2.Location = New System.Drawing.Point(77, 68)
        Me.lblsubtotal2.Name = "lblsubtotal2"
        Me.lblsubtotal2.Size = New System.Drawing.Size(13, 13)
        Me.lblsubtotal2.TabIndex = 21
        Me.lblsubtotal2.Text = "0"
        '
        'lbldescuentos
        '
        Me.lbldescuentos.AutoSize = True
        Me.lbldescuentos.Location = New System.Drawing.Point(78, 48)
        Me.lbldescuentos.Name = "lbldescuentos"
        Me.lbldescuentos.Size = New System.Drawing.Size(13, 13)
        Me.lbldescuentos.TabIndex = 20
        Me.lbldescuentos.Text = "0"
        '
        'lblsubtotal1
        '
        Me.lblsubtotal1.AutoSize = True
        Me.lblsubtotal1.Location = New System.Drawing.Point(78, 29)
        Me.lblsubtotal1.Name = "lblsubtotal1"
        Me.lblsubtotal1.Size = New System.Drawing.Size(13, 13)
        Me.lblsubtotal1.TabIndex = 19
        Me.lblsubtotal1.Text = "0"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(4, 112)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 25)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "Total:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(13, 88)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(58, 13)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "Impuestos:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(14, 68)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 13)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Sub Total:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 46)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 13)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Descuentos:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(13, 27)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Sub Total:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(204, 43)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Sucursal:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "N° Terminal:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 45)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Ubicación:"
        '
        'txtDocu
        '
        Me.txtDocu.Enabled = False
        Me.txtDocu.Location = New System.Drawing.Point(253, 15)
        Me.txtDocu.Name = "txtDocu"
        Me.txtDocu.Size = New System.Drawing.Size(83, 20)
        Me.txtDocu.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(175, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "N° Documento:"
        '
        'btnenviaremail
        '
        Me.btnenviaremail.Location = New System.Drawing.Point(701, 369)
        Me.btnenviaremail.Name = "btnenviaremail"
        Me.btnenviaremail.Size = New System.Drawing.Size(357, 23)
        Me.btnenviaremail.TabIndex = 7
        Me.btnenviaremail.Text = "ENVIAR EMAIL "
        Me.btnenviaremail.UseVisualStyleBackColor = True
        '
        'txtcopiaCorreo
        '
        Me.txtcopiaCorreo.Location = New System.Drawing.Point(792, 398)
        Me.txtcopiaCorreo.Name = "txtcopiaCorreo"
        Me.txtcopiaCorreo.Size = New System.Drawing.Size(264, 20)
        Me.txtcopiaCorreo.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(709, 401)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Copiar en Email:"
        '
        'btnConvertirFactura
        '
        Me.btnConvertirFactura.Location = New System.Drawing.Point(701, 311)
        Me.btnConvertirFactura.Name = "btnConvertirFactura"
        Me.btnConvertirFactura.Size = New System.Drawing.Size(357, 23)
        Me.btnConvertirFactura.TabIndex = 9
        Me.btnConvertirFactura.Text = "CONVERTIR A FACTURA"
        Me.btnConvertirFactura.UseVisualStyleBackColor = True
        '
        'frmProformaVer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1068, 500)
        Me.Controls.Add(Me.btnConvertirFactura)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtcopiaCorreo)
        Me.Controls.Add(Me.btnenviaremail)
        Me.Controls.Add(Me.grdatosventas)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.grbClientes)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmProformaVer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ver Proforma - Cotización"
        Me.grbClientes.ResumeLayout(False)
        Me.grbClientes.PerformLayout()
        Me.grdatosventas.ResumeLayout(False)
        Me.grdatosventas.PerformLayout()
        CType(Me.DGVFACTURA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Totales.ResumeLayout(False)
        Me.Totales.PerformLayout()
        Me.gbtotalesmonedext.ResumeLayout(False)
        Me.gbtotalesmonedext.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grbClientes As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtnombreCliente As TextBox
    Friend WithEvents txtobservaciones As TextBox
    Friend WithEvents txttipocambio As TextBox
    Friend WithEvents txtmondeda As ComboBox
    Friend WithEvents txtmedioPago As ComboBox
    Friend WithEvents txtplazocredito As ComboBox
    Friend WithEvents txtCondicionVenta As ComboBox
    Friend WithEvents btEnviarHacienda As Button
    Friend WithEvents btnImprimir As Button
    Friend WithEvents grdatosventas As GroupBox
    Friend WithEvents btnenviaremail As Button
    Friend WithEvents txtcopiaCorreo As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtDocu As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Totales As GroupBox
    Friend WithEvents Label19 As Label
    Friend WithEvents lbltotaltotal As Label
    Friend WithEvents txtubicacion As TextBox
    Friend WithEvents txtterminal As TextBox
    Friend WithEvents txtsucursal As TextBox
    Friend WithEvents DGVFACTURA As DataGridView
    Friend WithEvents lbltotaltotalOM As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents lblmonedaExtrangera As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents gbtotalesmonedext As GroupBox
    Friend WithEvents lblmonedaExtrangera5 As Label
    Friend WithEvents lblmonedaExtrangera4 As Label
    Friend WithEvents lblmonedaExtrangera3 As Label
    Friend WithEvents lblmonedaExtrangera1 As Label
    Friend WithEvents lblimpuestosOM As Label
    Friend WithEvents lblsubtotal2OM As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents lbldescuentosOM As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents lblsubtotal1OM As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents lblimpuestos As Label
    Friend WithEvents lblsubtotal2 As Label
    Friend WithEvents lbldescuentos As Label
    Friend WithEvents lblsubtotal1 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents PrintDocument1 As Drawing.Printing.PrintDocument
    Friend WithEvents lblAfiliado As Label
    Friend WithEvents btnConvertirFactura As Button
    Friend WithEvents lblfechacreacion As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label22 As Label
End Class
