<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerClientesESlocal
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel = New System.Windows.Forms.TabControl()
        Me.tbgeneral = New System.Windows.Forms.TabPage()
        Me.tabCorreos = New System.Windows.Forms.TabPage()
        Me.tabtelefono = New System.Windows.Forms.TabPage()
        Me.tbdirecciones = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.drpTipoIdentifica = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNumIdentificacion = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNomCliente = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtapellido = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtnombreComercial = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_desc = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbxCorreosCopia = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbxLimiteCredito = New System.Windows.Forms.TextBox()
        Me.lblMonedaGlobal = New System.Windows.Forms.Label()
        Me.chkCreditoActivo = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblMontoUtilizado = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkPrecioVenta1 = New System.Windows.Forms.RadioButton()
        Me.chkPrecioVenta2 = New System.Windows.Forms.RadioButton()
        Me.chkPrecioVenta3 = New System.Windows.Forms.RadioButton()
        Me.CkbIndActivoCliente = New System.Windows.Forms.CheckBox()
        Me.btnprocesarGeneral = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCorreo = New System.Windows.Forms.TextBox()
        Me.ind_correoP = New System.Windows.Forms.CheckBox()
        Me.btnProcesarCorreo = New System.Windows.Forms.Button()
        Me.DGVCorreos = New System.Windows.Forms.DataGridView()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.drpTelefono = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.drpPaisTelefono = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.ind_telPrincipal = New System.Windows.Forms.CheckBox()
        Me.btnProcesarTelefonos = New System.Windows.Forms.Button()
        Me.DGVTelefonos = New System.Windows.Forms.DataGridView()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.drpProvincias = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.drpCanton = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.drpDistritos = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.drpBarrios = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtsennas = New System.Windows.Forms.TextBox()
        Me.CkbDireccPrincipal = New System.Windows.Forms.CheckBox()
        Me.btnprocedirecciones = New System.Windows.Forms.Button()
        Me.DGVDirecciones = New System.Windows.Forms.DataGridView()
        Me.MenuCategorias.SuspendLayout()
        Me.Panel.SuspendLayout()
        Me.SuspendLayout()
        Me.Panel.Controls.Add(Me.tbgeneral)
        Me.Panel.Controls.Add(Me.tabCorreos)
        Me.Panel.Controls.Add(Me.tabtelefono)
        Me.Panel.Controls.Add(Me.tbdirecciones)
        Me.tbgeneral.Controls.Add(Me.Label1)
        Me.tbgeneral.Controls.Add(Me.drpTipoIdentifica)
        Me.tbgeneral.Controls.Add(Me.Label2)
        Me.tbgeneral.Controls.Add(Me.txtNumIdentificacion)
        Me.tbgeneral.Controls.Add(Me.Label3)
        Me.tbgeneral.Controls.Add(Me.txtNomCliente)
        Me.tbgeneral.Controls.Add(Me.Label4)
        Me.tbgeneral.Controls.Add(Me.txtapellido)
        Me.tbgeneral.Controls.Add(Me.Label5)
        Me.tbgeneral.Controls.Add(Me.txtnombreComercial)
        Me.tbgeneral.Controls.Add(Me.Label6)
        Me.tbgeneral.Controls.Add(Me.txt_desc)
        Me.tbgeneral.Controls.Add(Me.Label7)
        Me.tbgeneral.Controls.Add(Me.tbxCorreosCopia)
        Me.tbgeneral.Controls.Add(Me.Label8)
        Me.tbgeneral.Controls.Add(Me.tbxLimiteCredito)
        Me.tbgeneral.Controls.Add(Me.lblMonedaGlobal)
        Me.tbgeneral.Controls.Add(Me.chkCreditoActivo)
        Me.tbgeneral.Controls.Add(Me.Label9)
        Me.tbgeneral.Controls.Add(Me.lblMontoUtilizado)
        Me.tbgeneral.Controls.Add(Me.Label10)
        Me.tbgeneral.Controls.Add(Me.chkPrecioVenta1)
        Me.tbgeneral.Controls.Add(Me.chkPrecioVenta2)
        Me.tbgeneral.Controls.Add(Me.chkPrecioVenta3)
        Me.tbgeneral.Controls.Add(Me.CkbIndActivoCliente)
        Me.tbgeneral.Controls.Add(Me.btnprocesarGeneral)
        Me.tabCorreos.Controls.Add(Me.Label11)
        Me.tabCorreos.Controls.Add(Me.txtCorreo)
        Me.tabCorreos.Controls.Add(Me.ind_correoP)
        Me.tabCorreos.Controls.Add(Me.btnProcesarCorreo)
        Me.tabCorreos.Controls.Add(Me.DGVCorreos)
        Me.tabtelefono.Controls.Add(Me.Label12)
        Me.tabtelefono.Controls.Add(Me.drpTelefono)
        Me.tabtelefono.Controls.Add(Me.Label13)
        Me.tabtelefono.Controls.Add(Me.drpPaisTelefono)
        Me.tabtelefono.Controls.Add(Me.Label14)
        Me.tabtelefono.Controls.Add(Me.txtTelefono)
        Me.tabtelefono.Controls.Add(Me.ind_telPrincipal)
        Me.tabtelefono.Controls.Add(Me.btnProcesarTelefonos)
        Me.tabtelefono.Controls.Add(Me.DGVTelefonos)
        Me.tbdirecciones.Controls.Add(Me.Label15)
        Me.tbdirecciones.Controls.Add(Me.drpProvincias)
        Me.tbdirecciones.Controls.Add(Me.Label16)
        Me.tbdirecciones.Controls.Add(Me.drpCanton)
        Me.tbdirecciones.Controls.Add(Me.Label17)
        Me.tbdirecciones.Controls.Add(Me.drpDistritos)
        Me.tbdirecciones.Controls.Add(Me.Label18)
        Me.tbdirecciones.Controls.Add(Me.drpBarrios)
        Me.tbdirecciones.Controls.Add(Me.Label19)
        Me.tbdirecciones.Controls.Add(Me.txtsennas)
        Me.tbdirecciones.Controls.Add(Me.CkbDireccPrincipal)
        Me.tbdirecciones.Controls.Add(Me.btnprocedirecciones)
        Me.tbdirecciones.Controls.Add(Me.DGVDirecciones)
        '
        'MenuCategorias
        '
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'Panel
        '
        Me.Panel.Name = "Panel"
        Me.Panel.Location = New System.Drawing.Point(8, 30)
        Me.Panel.Size = New System.Drawing.Size(684, 400)
        '
        'tbgeneral
        '
        Me.tbgeneral.Name = "tbgeneral"
        Me.tbgeneral.Text = "General"
        Me.tbgeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tbgeneral.UseVisualStyleBackColor = True
        '
        'tabCorreos
        '
        Me.tabCorreos.Name = "tabCorreos"
        Me.tabCorreos.Text = "Correos"
        Me.tabCorreos.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCorreos.UseVisualStyleBackColor = True
        '
        'tabtelefono
        '
        Me.tabtelefono.Name = "tabtelefono"
        Me.tabtelefono.Text = "Teléfonos"
        Me.tabtelefono.Padding = New System.Windows.Forms.Padding(3)
        Me.tabtelefono.UseVisualStyleBackColor = True
        '
        'tbdirecciones
        '
        Me.tbdirecciones.Name = "tbdirecciones"
        Me.tbdirecciones.Text = "Direcciones"
        Me.tbdirecciones.Padding = New System.Windows.Forms.Padding(3)
        Me.tbdirecciones.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Size = New System.Drawing.Size(130, 13)
        Me.Label1.Text = "Tipo identificación:"
        Me.Label1.AutoSize = True
        '
        'drpTipoIdentifica
        '
        Me.drpTipoIdentifica.Name = "drpTipoIdentifica"
        Me.drpTipoIdentifica.Location = New System.Drawing.Point(150, 15)
        Me.drpTipoIdentifica.Size = New System.Drawing.Size(260, 21)
        Me.drpTipoIdentifica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(15, 48)
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.Text = "Identificación:"
        Me.Label2.AutoSize = True
        '
        'txtNumIdentificacion
        '
        Me.txtNumIdentificacion.Name = "txtNumIdentificacion"
        Me.txtNumIdentificacion.Location = New System.Drawing.Point(150, 45)
        Me.txtNumIdentificacion.Size = New System.Drawing.Size(260, 21)
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(15, 78)
        Me.Label3.Size = New System.Drawing.Size(130, 13)
        Me.Label3.Text = "Nombre:"
        Me.Label3.AutoSize = True
        '
        'txtNomCliente
        '
        Me.txtNomCliente.Name = "txtNomCliente"
        Me.txtNomCliente.Location = New System.Drawing.Point(150, 75)
        Me.txtNomCliente.Size = New System.Drawing.Size(260, 21)
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(15, 108)
        Me.Label4.Size = New System.Drawing.Size(130, 13)
        Me.Label4.Text = "Apellidos:"
        Me.Label4.AutoSize = True
        '
        'txtapellido
        '
        Me.txtapellido.Name = "txtapellido"
        Me.txtapellido.Location = New System.Drawing.Point(150, 105)
        Me.txtapellido.Size = New System.Drawing.Size(260, 21)
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(15, 138)
        Me.Label5.Size = New System.Drawing.Size(130, 13)
        Me.Label5.Text = "Nombre comercial:"
        Me.Label5.AutoSize = True
        '
        'txtnombreComercial
        '
        Me.txtnombreComercial.Name = "txtnombreComercial"
        Me.txtnombreComercial.Location = New System.Drawing.Point(150, 135)
        Me.txtnombreComercial.Size = New System.Drawing.Size(260, 21)
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(15, 168)
        Me.Label6.Size = New System.Drawing.Size(130, 13)
        Me.Label6.Text = "Descuento fijo %:"
        Me.Label6.AutoSize = True
        '
        'txt_desc
        '
        Me.txt_desc.Name = "txt_desc"
        Me.txt_desc.Location = New System.Drawing.Point(150, 165)
        Me.txt_desc.Size = New System.Drawing.Size(80, 21)
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(15, 198)
        Me.Label7.Size = New System.Drawing.Size(130, 13)
        Me.Label7.Text = "Correos copia:"
        Me.Label7.AutoSize = True
        '
        'tbxCorreosCopia
        '
        Me.tbxCorreosCopia.Name = "tbxCorreosCopia"
        Me.tbxCorreosCopia.Location = New System.Drawing.Point(150, 195)
        Me.tbxCorreosCopia.Size = New System.Drawing.Size(400, 21)
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(15, 228)
        Me.Label8.Size = New System.Drawing.Size(130, 13)
        Me.Label8.Text = "Límite de crédito:"
        Me.Label8.AutoSize = True
        '
        'tbxLimiteCredito
        '
        Me.tbxLimiteCredito.Name = "tbxLimiteCredito"
        Me.tbxLimiteCredito.Location = New System.Drawing.Point(150, 225)
        Me.tbxLimiteCredito.Size = New System.Drawing.Size(120, 21)
        '
        'lblMonedaGlobal
        '
        Me.lblMonedaGlobal.Name = "lblMonedaGlobal"
        Me.lblMonedaGlobal.Location = New System.Drawing.Point(280, 228)
        Me.lblMonedaGlobal.Size = New System.Drawing.Size(40, 13)
        Me.lblMonedaGlobal.Text = "CRC"
        Me.lblMonedaGlobal.AutoSize = True
        '
        'chkCreditoActivo
        '
        Me.chkCreditoActivo.Name = "chkCreditoActivo"
        Me.chkCreditoActivo.Location = New System.Drawing.Point(330, 226)
        Me.chkCreditoActivo.Size = New System.Drawing.Size(120, 17)
        Me.chkCreditoActivo.Text = "Crédito activo"
        Me.chkCreditoActivo.AutoSize = True
        '
        'Label9
        '
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(15, 258)
        Me.Label9.Size = New System.Drawing.Size(130, 13)
        Me.Label9.Text = "Crédito utilizado:"
        Me.Label9.AutoSize = True
        '
        'lblMontoUtilizado
        '
        Me.lblMontoUtilizado.Name = "lblMontoUtilizado"
        Me.lblMontoUtilizado.Location = New System.Drawing.Point(150, 258)
        Me.lblMontoUtilizado.Size = New System.Drawing.Size(100, 13)
        Me.lblMontoUtilizado.Text = "0.00"
        Me.lblMontoUtilizado.AutoSize = True
        '
        'Label10
        '
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(15, 288)
        Me.Label10.Size = New System.Drawing.Size(130, 13)
        Me.Label10.Text = "Precio de venta:"
        Me.Label10.AutoSize = True
        '
        'chkPrecioVenta1
        '
        Me.chkPrecioVenta1.Name = "chkPrecioVenta1"
        Me.chkPrecioVenta1.Location = New System.Drawing.Point(150, 286)
        Me.chkPrecioVenta1.Size = New System.Drawing.Size(70, 17)
        Me.chkPrecioVenta1.Text = "Precio 1"
        Me.chkPrecioVenta1.AutoSize = True
        '
        'chkPrecioVenta2
        '
        Me.chkPrecioVenta2.Name = "chkPrecioVenta2"
        Me.chkPrecioVenta2.Location = New System.Drawing.Point(230, 286)
        Me.chkPrecioVenta2.Size = New System.Drawing.Size(70, 17)
        Me.chkPrecioVenta2.Text = "Precio 2"
        Me.chkPrecioVenta2.AutoSize = True
        '
        'chkPrecioVenta3
        '
        Me.chkPrecioVenta3.Name = "chkPrecioVenta3"
        Me.chkPrecioVenta3.Location = New System.Drawing.Point(310, 286)
        Me.chkPrecioVenta3.Size = New System.Drawing.Size(70, 17)
        Me.chkPrecioVenta3.Text = "Precio 3"
        Me.chkPrecioVenta3.AutoSize = True
        '
        'CkbIndActivoCliente
        '
        Me.CkbIndActivoCliente.Name = "CkbIndActivoCliente"
        Me.CkbIndActivoCliente.Location = New System.Drawing.Point(150, 316)
        Me.CkbIndActivoCliente.Size = New System.Drawing.Size(60, 17)
        Me.CkbIndActivoCliente.Text = "Activo"
        Me.CkbIndActivoCliente.AutoSize = True
        '
        'btnprocesarGeneral
        '
        Me.btnprocesarGeneral.Name = "btnprocesarGeneral"
        Me.btnprocesarGeneral.Location = New System.Drawing.Point(150, 345)
        Me.btnprocesarGeneral.Size = New System.Drawing.Size(120, 28)
        Me.btnprocesarGeneral.Text = "Procesar"
        '
        'Label11
        '
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(15, 18)
        Me.Label11.Size = New System.Drawing.Size(130, 13)
        Me.Label11.Text = "Correo:"
        Me.Label11.AutoSize = True
        '
        'txtCorreo
        '
        Me.txtCorreo.Name = "txtCorreo"
        Me.txtCorreo.Location = New System.Drawing.Point(150, 15)
        Me.txtCorreo.Size = New System.Drawing.Size(300, 21)
        '
        'ind_correoP
        '
        Me.ind_correoP.Name = "ind_correoP"
        Me.ind_correoP.Location = New System.Drawing.Point(460, 17)
        Me.ind_correoP.Size = New System.Drawing.Size(80, 17)
        Me.ind_correoP.Text = "Principal"
        Me.ind_correoP.AutoSize = True
        '
        'btnProcesarCorreo
        '
        Me.btnProcesarCorreo.Name = "btnProcesarCorreo"
        Me.btnProcesarCorreo.Location = New System.Drawing.Point(560, 12)
        Me.btnProcesarCorreo.Size = New System.Drawing.Size(100, 28)
        Me.btnProcesarCorreo.Text = "Procesar"
        '
        'DGVCorreos
        '
        Me.DGVCorreos.Name = "DGVCorreos"
        Me.DGVCorreos.Location = New System.Drawing.Point(15, 55)
        Me.DGVCorreos.Size = New System.Drawing.Size(650, 300)
        Me.DGVCorreos.AllowUserToAddRows = False
        Me.DGVCorreos.AllowUserToDeleteRows = False
        Me.DGVCorreos.ReadOnly = True
        Me.DGVCorreos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        '
        'Label12
        '
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(15, 18)
        Me.Label12.Size = New System.Drawing.Size(130, 13)
        Me.Label12.Text = "Tipo teléfono:"
        Me.Label12.AutoSize = True
        '
        'drpTelefono
        '
        Me.drpTelefono.Name = "drpTelefono"
        Me.drpTelefono.Location = New System.Drawing.Point(150, 15)
        Me.drpTelefono.Size = New System.Drawing.Size(200, 21)
        Me.drpTelefono.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label13
        '
        Me.Label13.Name = "Label13"
        Me.Label13.Location = New System.Drawing.Point(15, 48)
        Me.Label13.Size = New System.Drawing.Size(130, 13)
        Me.Label13.Text = "País:"
        Me.Label13.AutoSize = True
        '
        'drpPaisTelefono
        '
        Me.drpPaisTelefono.Name = "drpPaisTelefono"
        Me.drpPaisTelefono.Location = New System.Drawing.Point(150, 45)
        Me.drpPaisTelefono.Size = New System.Drawing.Size(200, 21)
        Me.drpPaisTelefono.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Label14.Location = New System.Drawing.Point(15, 78)
        Me.Label14.Size = New System.Drawing.Size(130, 13)
        Me.Label14.Text = "Teléfono:"
        Me.Label14.AutoSize = True
        '
        'txtTelefono
        '
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Location = New System.Drawing.Point(150, 75)
        Me.txtTelefono.Size = New System.Drawing.Size(200, 21)
        '
        'ind_telPrincipal
        '
        Me.ind_telPrincipal.Name = "ind_telPrincipal"
        Me.ind_telPrincipal.Location = New System.Drawing.Point(360, 77)
        Me.ind_telPrincipal.Size = New System.Drawing.Size(80, 17)
        Me.ind_telPrincipal.Text = "Principal"
        Me.ind_telPrincipal.AutoSize = True
        '
        'btnProcesarTelefonos
        '
        Me.btnProcesarTelefonos.Name = "btnProcesarTelefonos"
        Me.btnProcesarTelefonos.Location = New System.Drawing.Point(460, 72)
        Me.btnProcesarTelefonos.Size = New System.Drawing.Size(100, 28)
        Me.btnProcesarTelefonos.Text = "Procesar"
        '
        'DGVTelefonos
        '
        Me.DGVTelefonos.Name = "DGVTelefonos"
        Me.DGVTelefonos.Location = New System.Drawing.Point(15, 110)
        Me.DGVTelefonos.Size = New System.Drawing.Size(650, 245)
        Me.DGVTelefonos.AllowUserToAddRows = False
        Me.DGVTelefonos.AllowUserToDeleteRows = False
        Me.DGVTelefonos.ReadOnly = True
        Me.DGVTelefonos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        '
        'Label15
        '
        Me.Label15.Name = "Label15"
        Me.Label15.Location = New System.Drawing.Point(15, 18)
        Me.Label15.Size = New System.Drawing.Size(130, 13)
        Me.Label15.Text = "Provincia:"
        Me.Label15.AutoSize = True
        '
        'drpProvincias
        '
        Me.drpProvincias.Name = "drpProvincias"
        Me.drpProvincias.Location = New System.Drawing.Point(150, 15)
        Me.drpProvincias.Size = New System.Drawing.Size(200, 21)
        Me.drpProvincias.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label16
        '
        Me.Label16.Name = "Label16"
        Me.Label16.Location = New System.Drawing.Point(15, 48)
        Me.Label16.Size = New System.Drawing.Size(130, 13)
        Me.Label16.Text = "Cantón:"
        Me.Label16.AutoSize = True
        '
        'drpCanton
        '
        Me.drpCanton.Name = "drpCanton"
        Me.drpCanton.Location = New System.Drawing.Point(150, 45)
        Me.drpCanton.Size = New System.Drawing.Size(200, 21)
        Me.drpCanton.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label17
        '
        Me.Label17.Name = "Label17"
        Me.Label17.Location = New System.Drawing.Point(15, 78)
        Me.Label17.Size = New System.Drawing.Size(130, 13)
        Me.Label17.Text = "Distrito:"
        Me.Label17.AutoSize = True
        '
        'drpDistritos
        '
        Me.drpDistritos.Name = "drpDistritos"
        Me.drpDistritos.Location = New System.Drawing.Point(150, 75)
        Me.drpDistritos.Size = New System.Drawing.Size(200, 21)
        Me.drpDistritos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label18
        '
        Me.Label18.Name = "Label18"
        Me.Label18.Location = New System.Drawing.Point(15, 108)
        Me.Label18.Size = New System.Drawing.Size(130, 13)
        Me.Label18.Text = "Barrio:"
        Me.Label18.AutoSize = True
        '
        'drpBarrios
        '
        Me.drpBarrios.Name = "drpBarrios"
        Me.drpBarrios.Location = New System.Drawing.Point(150, 105)
        Me.drpBarrios.Size = New System.Drawing.Size(200, 21)
        Me.drpBarrios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label19
        '
        Me.Label19.Name = "Label19"
        Me.Label19.Location = New System.Drawing.Point(15, 138)
        Me.Label19.Size = New System.Drawing.Size(130, 13)
        Me.Label19.Text = "Otras señas:"
        Me.Label19.AutoSize = True
        '
        'txtsennas
        '
        Me.txtsennas.Name = "txtsennas"
        Me.txtsennas.Location = New System.Drawing.Point(150, 135)
        Me.txtsennas.Size = New System.Drawing.Size(400, 21)
        '
        'CkbDireccPrincipal
        '
        Me.CkbDireccPrincipal.Name = "CkbDireccPrincipal"
        Me.CkbDireccPrincipal.Location = New System.Drawing.Point(150, 163)
        Me.CkbDireccPrincipal.Size = New System.Drawing.Size(80, 17)
        Me.CkbDireccPrincipal.Text = "Principal"
        Me.CkbDireccPrincipal.AutoSize = True
        '
        'btnprocedirecciones
        '
        Me.btnprocedirecciones.Name = "btnprocedirecciones"
        Me.btnprocedirecciones.Location = New System.Drawing.Point(250, 160)
        Me.btnprocedirecciones.Size = New System.Drawing.Size(100, 28)
        Me.btnprocedirecciones.Text = "Procesar"
        '
        'DGVDirecciones
        '
        Me.DGVDirecciones.Name = "DGVDirecciones"
        Me.DGVDirecciones.Location = New System.Drawing.Point(15, 195)
        Me.DGVDirecciones.Size = New System.Drawing.Size(650, 160)
        Me.DGVDirecciones.AllowUserToAddRows = False
        Me.DGVDirecciones.AllowUserToDeleteRows = False
        Me.DGVDirecciones.ReadOnly = True
        Me.DGVDirecciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        '
        'frmVerClientesESlocal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 440)
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.MenuCategorias)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.Name = "frmVerClientesESlocal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cliente (local)"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.Panel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Panel As TabControl
    Friend WithEvents tbgeneral As TabPage
    Friend WithEvents tabCorreos As TabPage
    Friend WithEvents tabtelefono As TabPage
    Friend WithEvents tbdirecciones As TabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents drpTipoIdentifica As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtNumIdentificacion As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtNomCliente As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtapellido As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtnombreComercial As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txt_desc As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents tbxCorreosCopia As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents tbxLimiteCredito As TextBox
    Friend WithEvents lblMonedaGlobal As Label
    Friend WithEvents chkCreditoActivo As CheckBox
    Friend WithEvents Label9 As Label
    Friend WithEvents lblMontoUtilizado As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents chkPrecioVenta1 As RadioButton
    Friend WithEvents chkPrecioVenta2 As RadioButton
    Friend WithEvents chkPrecioVenta3 As RadioButton
    Friend WithEvents CkbIndActivoCliente As CheckBox
    Friend WithEvents btnprocesarGeneral As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents txtCorreo As TextBox
    Friend WithEvents ind_correoP As CheckBox
    Friend WithEvents btnProcesarCorreo As Button
    Friend WithEvents DGVCorreos As DataGridView
    Friend WithEvents Label12 As Label
    Friend WithEvents drpTelefono As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents drpPaisTelefono As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtTelefono As TextBox
    Friend WithEvents ind_telPrincipal As CheckBox
    Friend WithEvents btnProcesarTelefonos As Button
    Friend WithEvents DGVTelefonos As DataGridView
    Friend WithEvents Label15 As Label
    Friend WithEvents drpProvincias As ComboBox
    Friend WithEvents Label16 As Label
    Friend WithEvents drpCanton As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents drpDistritos As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents drpBarrios As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtsennas As TextBox
    Friend WithEvents CkbDireccPrincipal As CheckBox
    Friend WithEvents btnprocedirecciones As Button
    Friend WithEvents DGVDirecciones As DataGridView
End Class
