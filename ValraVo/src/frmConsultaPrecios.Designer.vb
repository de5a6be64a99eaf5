<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsultaPrecios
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsultaPrecios))
        Me.grdatosventas = New System.Windows.Forms.GroupBox()
        Me.logoempresaclientes = New System.Windows.Forms.PictureBox()
        Me.lblnomPro = New System.Windows.Forms.Label()
        Me.lblcodpro = New System.Windows.Forms.Label()
        Me.txtcodpro = New System.Windows.Forms.TextBox()
        Me.btn_agregarPro = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btn_cerrarf = New System.Windows.Forms.Button()
        Me.grbClientes = New System.Windows.Forms.GroupBox()
        Me.txttipocambio = New System.Windows.Forms.TextBox()
        Me.txtmondeda = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btn_buscar = New System.Windows.Forms.Button()
        Me.lblAfiliado = New System.Windows.Forms.Label()
        Me.txtubicacion = New System.Windows.Forms.TextBox()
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
        Me.Label11 = New System.Windows.Forms.Label()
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
        Me.grdatosventas.SuspendLayout()
        CType(Me.logoempresaclientes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbClientes.SuspendLayout()
        Me.Totales.SuspendLayout()
        Me.gbtotalesmonedext.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdatosventas
        '
        Me.grdatosventas.Controls.Add(Me.logoempresaclientes)
        Me.grdatosventas.Controls.Add(Me.lblnomPro)
        Me.grdatosventas.Controls.Add(Me.lblcodpro)
        Me.grdatosventas.Controls.Add(Me.txtcodpro)
        Me.grdatosventas.Controls.Add(Me.btn_agregarPro)
        Me.grdatosventas.Controls.Add(Me.PictureBox1)
        Me.grdatosventas.Controls.Add(Me.Label9)
        Me.grdatosventas.Controls.Add(Me.btn_cerrarf)
        Me.grdatosventas.Controls.Add(Me.grbClientes)
        Me.grdatosventas.Controls.Add(Me.btn_buscar)
        Me.grdatosventas.Controls.Add(Me.lblAfiliado)
        Me.grdatosventas.Controls.Add(Me.txtubicacion)
        Me.grdatosventas.Controls.Add(Me.Totales)
        Me.grdatosventas.Controls.Add(Me.Label11)
        Me.grdatosventas.Controls.Add(Me.gbtotalesmonedext)
        Me.grdatosventas.Location = New System.Drawing.Point(12, 6)
        Me.grdatosventas.Name = "grdatosventas"
        Me.grdatosventas.Size = New System.Drawing.Size(1081, 398)
        Me.grdatosventas.TabIndex = 5
        Me.grdatosventas.TabStop = False
        Me.grdatosventas.Text = "Datos de Productos"
        '
        'logoempresaclientes
        '
        Me.logoempresaclientes.BackColor = System.Drawing.Color.Transparent
        Me.logoempresaclientes.ImageLocation = ""
        Me.logoempresaclientes.Location = New System.Drawing.Point(927, 111)
        Me.logoempresaclientes.Name = "logoempresaclientes"
        Me.logoempresaclientes.Size = New System.Drawing.Size(128, 87)
        Me.logoempresaclientes.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.logoempresaclientes.TabIndex = 5003
        Me.logoempresaclientes.TabStop = False
        '
        'lblnomPro
        '
        Me.lblnomPro.AutoSize = True
        Me.lblnomPro.Font = New System.Drawing.Font("Arial Black", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnomPro.Location = New System.Drawing.Point(293, 157)
        Me.lblnomPro.Name = "lblnomPro"
        Me.lblnomPro.Size = New System.Drawing.Size(0, 41)
        Me.lblnomPro.TabIndex = 5002
        '
        'lblcodpro
        '
        Me.lblcodpro.AutoSize = True
        Me.lblcodpro.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcodpro.Location = New System.Drawing.Point(416, 110)
        Me.lblcodpro.Name = "lblcodpro"
        Me.lblcodpro.Size = New System.Drawing.Size(0, 39)
        Me.lblcodpro.TabIndex = 49
        '
        'txtcodpro
        '
        Me.txtcodpro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcodpro.Location = New System.Drawing.Point(115, 50)
        Me.txtcodpro.MaxLength = 20
        Me.txtcodpro.Name = "txtcodpro"
        Me.txtcodpro.Size = New System.Drawing.Size(472, 29)
        Me.txtcodpro.TabIndex = 1
        '
        'btn_agregarPro
        '
        Me.btn_agregarPro.BackColor = System.Drawing.Color.ForestGreen
        Me.btn_agregarPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_agregarPro.Location = New System.Drawing.Point(593, 50)
        Me.btn_agregarPro.Name = "btn_agregarPro"
        Me.btn_agregarPro.Size = New System.Drawing.Size(47, 32)
        Me.btn_agregarPro.TabIndex = 5
        Me.btn_agregarPro.Text = "+"
        Me.btn_agregarPro.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(24, 85)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(243, 112)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5001
        Me.PictureBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(26, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(93, 25)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Código:"
        '
        'btn_cerrarf
        '
        Me.btn_cerrarf.Location = New System.Drawing.Point(951, 13)
        Me.btn_cerrarf.Name = "btn_cerrarf"
        Me.btn_cerrarf.Size = New System.Drawing.Size(104, 23)
        Me.btn_cerrarf.TabIndex = 503
        Me.btn_cerrarf.Text = "[F9] CERRAR"
        Me.btn_cerrarf.UseVisualStyleBackColor = True
        '
        'grbClientes
        '
        Me.grbClientes.Controls.Add(Me.txttipocambio)
        Me.grbClientes.Controls.Add(Me.txtmondeda)
        Me.grbClientes.Controls.Add(Me.Label5)
        Me.grbClientes.Controls.Add(Me.Label6)
        Me.grbClientes.Location = New System.Drawing.Point(721, 39)
        Me.grbClientes.Name = "grbClientes"
        Me.grbClientes.Size = New System.Drawing.Size(334, 66)
        Me.grbClientes.TabIndex = 101
        Me.grbClientes.TabStop = False
        Me.grbClientes.Text = "Información Moneda"
        '
        'txttipocambio
        '
        Me.txttipocambio.Enabled = False
        Me.txttipocambio.Location = New System.Drawing.Point(245, 20)
        Me.txttipocambio.Name = "txttipocambio"
        Me.txttipocambio.Size = New System.Drawing.Size(80, 20)
        Me.txttipocambio.TabIndex = 500
        '
        'txtmondeda
        '
        Me.txtmondeda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmondeda.FormattingEnabled = True
        Me.txtmondeda.Location = New System.Drawing.Point(81, 20)
        Me.txtmondeda.Name = "txtmondeda"
        Me.txtmondeda.Size = New System.Drawing.Size(83, 21)
        Me.txtmondeda.TabIndex = 106
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(178, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Tipo Cambio:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(31, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Moneda:"
        '
        'btn_buscar
        '
        Me.btn_buscar.Location = New System.Drawing.Point(24, 19)
        Me.btn_buscar.Name = "btn_buscar"
        Me.btn_buscar.Size = New System.Drawing.Size(88, 23)
        Me.btn_buscar.TabIndex = 500
        Me.btn_buscar.Text = "[F1] BUSCAR"
        Me.btn_buscar.UseVisualStyleBackColor = True
        '
        'lblAfiliado
        '
        Me.lblAfiliado.AutoSize = True
        Me.lblAfiliado.Enabled = False
        Me.lblAfiliado.ForeColor = System.Drawing.Color.Red
        Me.lblAfiliado.Location = New System.Drawing.Point(701, 479)
        Me.lblAfiliado.Name = "lblAfiliado"
        Me.lblAfiliado.Size = New System.Drawing.Size(0, 13)
        Me.lblAfiliado.TabIndex = 33
        Me.lblAfiliado.Visible = False
        '
        'txtubicacion
        '
        Me.txtubicacion.BackColor = System.Drawing.SystemColors.Window
        Me.txtubicacion.ForeColor = System.Drawing.Color.Red
        Me.txtubicacion.Location = New System.Drawing.Point(782, 13)
        Me.txtubicacion.Name = "txtubicacion"
        Me.txtubicacion.ReadOnly = True
        Me.txtubicacion.Size = New System.Drawing.Size(141, 20)
        Me.txtubicacion.TabIndex = 5000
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
        Me.Totales.Location = New System.Drawing.Point(24, 203)
        Me.Totales.Name = "Totales"
        Me.Totales.Size = New System.Drawing.Size(581, 185)
        Me.Totales.TabIndex = 20
        Me.Totales.TabStop = False
        Me.Totales.Text = "Montos Totales"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(444, 141)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(95, 39)
        Me.Label38.TabIndex = 48
        Me.Label38.Text = "CRC"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(446, 105)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(57, 25)
        Me.Label37.TabIndex = 38
        Me.Label37.Text = "CRC"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(446, 78)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(57, 25)
        Me.Label36.TabIndex = 37
        Me.Label36.Text = "CRC"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(446, 52)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(57, 25)
        Me.Label35.TabIndex = 36
        Me.Label35.Text = "CRC"
        '
        'lbltotaltotal
        '
        Me.lbltotaltotal.AutoSize = True
        Me.lbltotaltotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotaltotal.ForeColor = System.Drawing.Color.Red
        Me.lbltotaltotal.Location = New System.Drawing.Point(115, 147)
        Me.lbltotaltotal.Name = "lbltotaltotal"
        Me.lbltotaltotal.Size = New System.Drawing.Size(32, 33)
        Me.lbltotaltotal.TabIndex = 23
        Me.lbltotaltotal.Text = "0"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(446, 26)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 25)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "CRC"
        '
        'lblimpuestos
        '
        Me.lblimpuestos.AutoSize = True
        Me.lblimpuestos.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimpuestos.Location = New System.Drawing.Point(141, 105)
        Me.lblimpuestos.Name = "lblimpuestos"
        Me.lblimpuestos.Size = New System.Drawing.Size(24, 25)
        Me.lblimpuestos.TabIndex = 22
        Me.lblimpuestos.Text = "0"
        '
        'lblsubtotal2
        '
        Me.lblsubtotal2.AutoSize = True
        Me.lblsubtotal2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtotal2.Location = New System.Drawing.Point(141, 78)
        Me.lblsubtotal2.Name = "lblsubtotal2"
        Me.lblsubtotal2.Size = New System.Drawing.Size(24, 25)
        Me.lblsubtotal2.TabIndex = 21
        Me.lblsubtotal2.Text = "0"
        '
        'lbldescuentos
        '
        Me.lbldescuentos.AutoSize = True
        Me.lbldescuentos.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldescuentos.Location = New System.Drawing.Point(142, 52)
        Me.lbldescuentos.Name = "lbldescuentos"
        Me.lbldescuentos.Size = New System.Drawing.Size(24, 25)
        Me.lbldescuentos.TabIndex = 20
        Me.lbldescuentos.Text = "0"
        '
        'lblsubtotal1
        '
        Me.lblsubtotal1.AutoSize = True
        Me.lblsubtotal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtotal1.Location = New System.Drawing.Point(142, 26)
        Me.lblsubtotal1.Name = "lblsubtotal1"
        Me.lblsubtotal1.Size = New System.Drawing.Size(24, 25)
        Me.lblsubtotal1.TabIndex = 19
        Me.lblsubtotal1.Text = "0"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(11, 142)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(110, 39)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "Total:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(20, 105)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(116, 25)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "Impuestos:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(25, 78)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 25)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Sub Total:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(2, 51)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(132, 25)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Descuentos:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(23, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 25)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Sub Total:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(724, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Ubicación:"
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
        Me.gbtotalesmonedext.Location = New System.Drawing.Point(611, 204)
        Me.gbtotalesmonedext.Name = "gbtotalesmonedext"
        Me.gbtotalesmonedext.Size = New System.Drawing.Size(444, 184)
        Me.gbtotalesmonedext.TabIndex = 35
        Me.gbtotalesmonedext.TabStop = False
        Me.gbtotalesmonedext.Text = "Totales en :"
        '
        'lblmonedaExtrangera5
        '
        Me.lblmonedaExtrangera5.AutoSize = True
        Me.lblmonedaExtrangera5.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera5.Location = New System.Drawing.Point(355, 139)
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
        Me.lblmonedaExtrangera4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera4.Location = New System.Drawing.Point(373, 97)
        Me.lblmonedaExtrangera4.Name = "lblmonedaExtrangera4"
        Me.lblmonedaExtrangera4.Size = New System.Drawing.Size(54, 25)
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
        Me.lblmonedaExtrangera3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera3.Location = New System.Drawing.Point(373, 73)
        Me.lblmonedaExtrangera3.Name = "lblmonedaExtrangera3"
        Me.lblmonedaExtrangera3.Size = New System.Drawing.Size(54, 25)
        Me.lblmonedaExtrangera3.TabIndex = 45
        Me.lblmonedaExtrangera3.Text = "Mod"
        '
        'lblmonedaExtrangera1
        '
        Me.lblmonedaExtrangera1.AutoSize = True
        Me.lblmonedaExtrangera1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera1.Location = New System.Drawing.Point(373, 50)
        Me.lblmonedaExtrangera1.Name = "lblmonedaExtrangera1"
        Me.lblmonedaExtrangera1.Size = New System.Drawing.Size(54, 25)
        Me.lblmonedaExtrangera1.TabIndex = 44
        Me.lblmonedaExtrangera1.Text = "Mod"
        '
        'lblimpuestosOM
        '
        Me.lblimpuestosOM.AutoSize = True
        Me.lblimpuestosOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimpuestosOM.Location = New System.Drawing.Point(129, 112)
        Me.lblimpuestosOM.Name = "lblimpuestosOM"
        Me.lblimpuestosOM.Size = New System.Drawing.Size(24, 25)
        Me.lblimpuestosOM.TabIndex = 43
        Me.lblimpuestosOM.Text = "0"
        '
        'lblmonedaExtrangera
        '
        Me.lblmonedaExtrangera.AutoSize = True
        Me.lblmonedaExtrangera.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaExtrangera.Location = New System.Drawing.Point(373, 27)
        Me.lblmonedaExtrangera.Name = "lblmonedaExtrangera"
        Me.lblmonedaExtrangera.Size = New System.Drawing.Size(54, 25)
        Me.lblmonedaExtrangera.TabIndex = 35
        Me.lblmonedaExtrangera.Text = "Mod"
        '
        'lblsubtotal2OM
        '
        Me.lblsubtotal2OM.AutoSize = True
        Me.lblsubtotal2OM.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtotal2OM.Location = New System.Drawing.Point(129, 84)
        Me.lblsubtotal2OM.Name = "lblsubtotal2OM"
        Me.lblsubtotal2OM.Size = New System.Drawing.Size(24, 25)
        Me.lblsubtotal2OM.TabIndex = 42
        Me.lblsubtotal2OM.Text = "0"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(22, 27)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(110, 25)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Sub Total:"
        '
        'lbldescuentosOM
        '
        Me.lbldescuentosOM.AutoSize = True
        Me.lbldescuentosOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldescuentosOM.Location = New System.Drawing.Point(130, 57)
        Me.lbldescuentosOM.Name = "lbldescuentosOM"
        Me.lbldescuentosOM.Size = New System.Drawing.Size(24, 25)
        Me.lbldescuentosOM.TabIndex = 41
        Me.lbldescuentosOM.Text = "0"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(1, 55)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(132, 25)
        Me.Label29.TabIndex = 37
        Me.Label29.Text = "Descuentos:"
        '
        'lblsubtotal1OM
        '
        Me.lblsubtotal1OM.AutoSize = True
        Me.lblsubtotal1OM.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtotal1OM.Location = New System.Drawing.Point(130, 27)
        Me.lblsubtotal1OM.Name = "lblsubtotal1OM"
        Me.lblsubtotal1OM.Size = New System.Drawing.Size(24, 25)
        Me.lblsubtotal1OM.TabIndex = 40
        Me.lblsubtotal1OM.Text = "0"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(22, 84)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(110, 25)
        Me.Label28.TabIndex = 38
        Me.Label28.Text = "Sub Total:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(16, 112)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(116, 25)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "Impuestos:"
        '
        'frmConsultaPrecios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1105, 410)
        Me.Controls.Add(Me.grdatosventas)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmConsultaPrecios"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consulta de Precios"
        Me.grdatosventas.ResumeLayout(False)
        Me.grdatosventas.PerformLayout()
        CType(Me.logoempresaclientes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbClientes.ResumeLayout(False)
        Me.grbClientes.PerformLayout()
        Me.Totales.ResumeLayout(False)
        Me.Totales.PerformLayout()
        Me.gbtotalesmonedext.ResumeLayout(False)
        Me.gbtotalesmonedext.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdatosventas As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Totales As GroupBox
    Friend WithEvents Label19 As Label
    Friend WithEvents lbltotaltotal As Label
    Friend WithEvents txtcodpro As TextBox
    Friend WithEvents btn_agregarPro As Button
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
    Friend WithEvents lblAfiliado As Label
    Friend WithEvents grbClientes As GroupBox
    Friend WithEvents txttipocambio As TextBox
    Friend WithEvents txtmondeda As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents btn_cerrarf As Button
    Friend WithEvents btn_buscar As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents txtubicacion As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents lblnomPro As Label
    Friend WithEvents lblcodpro As Label
    Friend WithEvents logoempresaclientes As PictureBox
End Class
