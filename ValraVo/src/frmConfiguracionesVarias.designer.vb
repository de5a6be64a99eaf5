Partial Class frmConfiguracionesVarias
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfiguracionesVarias))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.chbxHabilitarProcesoColasImpresion = New System.Windows.Forms.CheckBox()
        Me.chkPermitirEnvioCorreosCierreCaja = New System.Windows.Forms.CheckBox()
        Me.chbAutorizacionEliminarLineaFactura = New System.Windows.Forms.CheckBox()
        Me.grbdatoslinea = New System.Windows.Forms.GroupBox()
        Me.chkHabilitarCambioPrecioFacturaClasica = New System.Windows.Forms.CheckBox()
        Me.rdbAutorizacionCambioPrecioC = New System.Windows.Forms.RadioButton()
        Me.rdbAutorizacionCambioPrecioUyC = New System.Windows.Forms.RadioButton()
        Me.tabDeclaraciones = New System.Windows.Forms.TabPage()
        Me.chkCalculoDeclaracionAutomatico = New System.Windows.Forms.CheckBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.checkSinDireccion = New System.Windows.Forms.CheckBox()
        Me.checkSinTelefono = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chbTodos = New System.Windows.Forms.CheckBox()
        Me.chbAdminDueno = New System.Windows.Forms.CheckBox()
        Me.chbDueno = New System.Windows.Forms.CheckBox()
        Me.chbDefault = New System.Windows.Forms.CheckBox()
        Me.rdbAutorizacionCreditoC = New System.Windows.Forms.RadioButton()
        Me.rdbAutorizacionCreditoUyC = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.chkCorreosCierreCajaActivo = New System.Windows.Forms.CheckBox()
        Me.btnProcesarCorreosCierreCaja = New System.Windows.Forms.Button()
        Me.CBUbicacionCorreoCierreCaja = New System.Windows.Forms.ComboBox()
        Me.tbxCorreosCierreCaja = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.DGVCorreosCierreCaja = New System.Windows.Forms.DataGridView()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdbNoMostrarConexionesActuales = New System.Windows.Forms.RadioButton()
        Me.rdbConexionesExcedidasMostrarPorLocalizacion = New System.Windows.Forms.RadioButton()
        Me.rdbConexionesExcedidasMostrarPorEmpresa = New System.Windows.Forms.RadioButton()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Gb_tiendasWeb = New System.Windows.Forms.GroupBox()
        Me.cbkhabilitarCatalogoRedes = New System.Windows.Forms.CheckBox()
        Me.gbconfigRedesSociales = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cblocalizacionTienda = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btneliminarProductosCatalogo = New System.Windows.Forms.Button()
        Me.txtidentificadorApp = New System.Windows.Forms.TextBox()
        Me.btnsincronizarProductosCatalogo = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtclaveSecretaApp = New System.Windows.Forms.TextBox()
        Me.txtcatalogoID = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txttokenFacebook = New System.Windows.Forms.TextBox()
        Me.groupComisionesTiendaFentabex = New System.Windows.Forms.GroupBox()
        Me.TXT_percentual_aumento_anual_X_venta = New System.Windows.Forms.TextBox()
        Me.TXT_gancia_percentual_X_venta = New System.Windows.Forms.TextBox()
        Me.TXT_gancia_fija_X_venta = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnConfigurarLocalizaciones = New System.Windows.Forms.Button()
        Me.groupCredenciales = New System.Windows.Forms.GroupBox()
        Me.txt_clave_cliente_api = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_clave_secreta_api = New System.Windows.Forms.TextBox()
        Me.cbk_precio_con_imp = New System.Windows.Forms.CheckBox()
        Me.cbk_Sync_automatica = New System.Windows.Forms.CheckBox()
        Me.txtmondeda = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_url_tienda = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_localizacion_virtual = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbk_activ_tiendas_web = New System.Windows.Forms.CheckBox()
        Me.btn_procesar_tiendas_web = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cb_tiendas_disponibles = New System.Windows.Forms.ComboBox()
        Me.DG_TiendasOnline = New System.Windows.Forms.DataGridView()
        Me.cbk_activar_tiendas_web = New System.Windows.Forms.CheckBox()
        Me.tabCodigosCabys = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chbxConCabys = New System.Windows.Forms.CheckBox()
        Me.chbxTodasCategorias = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CBCategorias = New System.Windows.Forms.ComboBox()
        Me.btnActualizarListadoCabys = New System.Windows.Forms.Button()
        Me.btnBuscarCabysManual = New System.Windows.Forms.Button()
        Me.dgvProductosSinCabys = New System.Windows.Forms.DataGridView()
        Me.chkSoloActivos = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnBuscarCabys = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbxCodigoCabys = New System.Windows.Forms.TextBox()
        Me.btnAsignarCabysListado = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tbxPalabrasBusqCabys = New System.Windows.Forms.TextBox()
        Me.lblCantidadActualizar = New System.Windows.Forms.Label()
        Me.lblCantidadActualizada = New System.Windows.Forms.Label()
        Me.lblNoEncontrados = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnActualizarCodigosCabys = New System.Windows.Forms.Button()
        Me.tabFacturacion = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cbk_leyendaSinConexion = New System.Windows.Forms.CheckBox()
        Me.cbk_leyendaConexionLenta = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cbk_PrecioFinalDescuentoIncluido = New System.Windows.Forms.CheckBox()
        Me.cbk_CambioPrecioSinImpuesto = New System.Windows.Forms.CheckBox()
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grbdatoslinea.SuspendLayout()
        Me.tabDeclaraciones.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DGVCorreosCierreCaja, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Gb_tiendasWeb.SuspendLayout()
        Me.gbconfigRedesSociales.SuspendLayout()
        Me.groupComisionesTiendaFentabex.SuspendLayout()
        Me.groupCredenciales.SuspendLayout()
        CType(Me.DG_TiendasOnline, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCodigosCabys.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.dgvProductosSinCabys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.tabFacturacion.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.MenuCategorias.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.tabDeclaraciones)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.tabCodigosCabys)
        Me.TabControl1.Controls.Add(Me.tabFacturacion)
        Me.TabControl1.Location = New System.Drawing.Point(10, 34)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(826, 624)
        Me.TabControl1.TabIndex = 19
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chbxHabilitarProcesoColasImpresion)
        Me.TabPage2.Controls.Add(Me.chkPermitirEnvioCorreosCierreCaja)
        Me.TabPage2.Controls.Add(Me.chbAutorizacionEliminarLineaFactura)
        Me.TabPage2.Controls.Add(Me.grbdatoslinea)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(818, 598)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Permisos"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chbxHabilitarProcesoColasImpresion
        '
        Me.chbxHabilitarProcesoColasImpresion.AutoSize = True
        Me.chbxHabilitarProcesoColasImpresion.Location = New System.Drawing.Point(24, 186)
        Me.chbxHabilitarProcesoColasImpresion.Name = "chbxHabilitarProcesoColasImpresion"
        Me.chbxHabilitarProcesoColasImpresion.Size = New System.Drawing.Size(597, 17)
        Me.chbxHabilitarProcesoColasImpresion.TabIndex = 504
        Me.chbxHabilitarProcesoColasImpresion.Text = "Habilitar proceso automático de colas de impresión (Permite imprimir desde disposi" &
    "tivos remotos en la sucursal del usuario)"
        Me.chbxHabilitarProcesoColasImpresion.UseVisualStyleBackColor = True
        '
        'chkPermitirEnvioCorreosCierreCaja
        '
        Me.chkPermitirEnvioCorreosCierreCaja.AutoSize = True
        Me.chkPermitirEnvioCorreosCierreCaja.Location = New System.Drawing.Point(24, 154)
        Me.chkPermitirEnvioCorreosCierreCaja.Name = "chkPermitirEnvioCorreosCierreCaja"
        Me.chkPermitirEnvioCorreosCierreCaja.Size = New System.Drawing.Size(287, 17)
        Me.chkPermitirEnvioCorreosCierreCaja.TabIndex = 503
        Me.chkPermitirEnvioCorreosCierreCaja.Text = "Permitir el envío de emails automáticos al cierre de caja"
        Me.chkPermitirEnvioCorreosCierreCaja.UseVisualStyleBackColor = True
        '
        'chbAutorizacionEliminarLineaFactura
        '
        Me.chbAutorizacionEliminarLineaFactura.AutoSize = True
        Me.chbAutorizacionEliminarLineaFactura.Location = New System.Drawing.Point(24, 119)
        Me.chbAutorizacionEliminarLineaFactura.Name = "chbAutorizacionEliminarLineaFactura"
        Me.chbAutorizacionEliminarLineaFactura.Size = New System.Drawing.Size(317, 17)
        Me.chbAutorizacionEliminarLineaFactura.TabIndex = 502
        Me.chbAutorizacionEliminarLineaFactura.Text = "Solicitar autorización para eliminar un producto de una factura"
        Me.chbAutorizacionEliminarLineaFactura.UseVisualStyleBackColor = True
        '
        'grbdatoslinea
        '
        Me.grbdatoslinea.Controls.Add(Me.chkHabilitarCambioPrecioFacturaClasica)
        Me.grbdatoslinea.Controls.Add(Me.rdbAutorizacionCambioPrecioC)
        Me.grbdatoslinea.Controls.Add(Me.rdbAutorizacionCambioPrecioUyC)
        Me.grbdatoslinea.Location = New System.Drawing.Point(8, 6)
        Me.grbdatoslinea.Name = "grbdatoslinea"
        Me.grbdatoslinea.Size = New System.Drawing.Size(671, 107)
        Me.grbdatoslinea.TabIndex = 501
        Me.grbdatoslinea.TabStop = False
        Me.grbdatoslinea.Text = "Tipos de autorización para cambio de precio en la factura"
        '
        'chkHabilitarCambioPrecioFacturaClasica
        '
        Me.chkHabilitarCambioPrecioFacturaClasica.AutoSize = True
        Me.chkHabilitarCambioPrecioFacturaClasica.Location = New System.Drawing.Point(16, 74)
        Me.chkHabilitarCambioPrecioFacturaClasica.Name = "chkHabilitarCambioPrecioFacturaClasica"
        Me.chkHabilitarCambioPrecioFacturaClasica.Size = New System.Drawing.Size(337, 17)
        Me.chkHabilitarCambioPrecioFacturaClasica.TabIndex = 504
        Me.chkHabilitarCambioPrecioFacturaClasica.Text = "Habilitar la funcionalidad de cambio de precio en facturas clásicas"
        Me.chkHabilitarCambioPrecioFacturaClasica.UseVisualStyleBackColor = True
        '
        'rdbAutorizacionCambioPrecioC
        '
        Me.rdbAutorizacionCambioPrecioC.AutoSize = True
        Me.rdbAutorizacionCambioPrecioC.Location = New System.Drawing.Point(204, 34)
        Me.rdbAutorizacionCambioPrecioC.Name = "rdbAutorizacionCambioPrecioC"
        Me.rdbAutorizacionCambioPrecioC.Size = New System.Drawing.Size(131, 17)
        Me.rdbAutorizacionCambioPrecioC.TabIndex = 1
        Me.rdbAutorizacionCambioPrecioC.TabStop = True
        Me.rdbAutorizacionCambioPrecioC.Text = "SOLO CONTRASEÑA"
        Me.rdbAutorizacionCambioPrecioC.UseVisualStyleBackColor = True
        '
        'rdbAutorizacionCambioPrecioUyC
        '
        Me.rdbAutorizacionCambioPrecioUyC.AutoSize = True
        Me.rdbAutorizacionCambioPrecioUyC.Location = New System.Drawing.Point(16, 34)
        Me.rdbAutorizacionCambioPrecioUyC.Name = "rdbAutorizacionCambioPrecioUyC"
        Me.rdbAutorizacionCambioPrecioUyC.Size = New System.Drawing.Size(161, 17)
        Me.rdbAutorizacionCambioPrecioUyC.TabIndex = 0
        Me.rdbAutorizacionCambioPrecioUyC.TabStop = True
        Me.rdbAutorizacionCambioPrecioUyC.Text = "USUARIO Y CONTRASEÑA"
        Me.rdbAutorizacionCambioPrecioUyC.UseVisualStyleBackColor = True
        '
        'tabDeclaraciones
        '
        Me.tabDeclaraciones.Controls.Add(Me.chkCalculoDeclaracionAutomatico)
        Me.tabDeclaraciones.Location = New System.Drawing.Point(4, 22)
        Me.tabDeclaraciones.Margin = New System.Windows.Forms.Padding(2)
        Me.tabDeclaraciones.Name = "tabDeclaraciones"
        Me.tabDeclaraciones.Padding = New System.Windows.Forms.Padding(2)
        Me.tabDeclaraciones.Size = New System.Drawing.Size(818, 598)
        Me.tabDeclaraciones.TabIndex = 2
        Me.tabDeclaraciones.Text = "Declaraciones"
        Me.tabDeclaraciones.UseVisualStyleBackColor = True
        '
        'chkCalculoDeclaracionAutomatico
        '
        Me.chkCalculoDeclaracionAutomatico.AutoSize = True
        Me.chkCalculoDeclaracionAutomatico.Location = New System.Drawing.Point(20, 22)
        Me.chkCalculoDeclaracionAutomatico.Name = "chkCalculoDeclaracionAutomatico"
        Me.chkCalculoDeclaracionAutomatico.Size = New System.Drawing.Size(227, 17)
        Me.chkCalculoDeclaracionAutomatico.TabIndex = 503
        Me.chkCalculoDeclaracionAutomatico.Text = "Cálculo mensual declaraciones automático"
        Me.chkCalculoDeclaracionAutomatico.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(818, 598)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Carga Cliente"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.checkSinDireccion)
        Me.GroupBox3.Controls.Add(Me.checkSinTelefono)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 14)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(714, 126)
        Me.GroupBox3.TabIndex = 507
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Autorización para creación de clientes"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(457, 39)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Si marca alguna de las opciones, se permitirá la carga de clientes sin completar " &
    "estos datos. Tampoco se enviarán esos datos en la factura a hacienda."
        '
        'checkSinDireccion
        '
        Me.checkSinDireccion.AutoSize = True
        Me.checkSinDireccion.Location = New System.Drawing.Point(16, 58)
        Me.checkSinDireccion.Name = "checkSinDireccion"
        Me.checkSinDireccion.Size = New System.Drawing.Size(221, 17)
        Me.checkSinDireccion.TabIndex = 0
        Me.checkSinDireccion.Text = "Permitir guardar clientes SIN DIRECCIÓN"
        Me.checkSinDireccion.UseVisualStyleBackColor = True
        '
        'checkSinTelefono
        '
        Me.checkSinTelefono.AutoSize = True
        Me.checkSinTelefono.Location = New System.Drawing.Point(16, 81)
        Me.checkSinTelefono.Name = "checkSinTelefono"
        Me.checkSinTelefono.Size = New System.Drawing.Size(219, 17)
        Me.checkSinTelefono.TabIndex = 1
        Me.checkSinTelefono.Text = "Permitir guardar clientes SIN TELÉFONO"
        Me.checkSinTelefono.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chbTodos)
        Me.GroupBox1.Controls.Add(Me.chbAdminDueno)
        Me.GroupBox1.Controls.Add(Me.chbDueno)
        Me.GroupBox1.Controls.Add(Me.chbDefault)
        Me.GroupBox1.Controls.Add(Me.rdbAutorizacionCreditoC)
        Me.GroupBox1.Controls.Add(Me.rdbAutorizacionCreditoUyC)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 146)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(714, 126)
        Me.GroupBox1.TabIndex = 503
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Autorización de Crédito para Clientes"
        '
        'chbTodos
        '
        Me.chbTodos.AutoSize = True
        Me.chbTodos.Location = New System.Drawing.Point(359, 37)
        Me.chbTodos.Name = "chbTodos"
        Me.chbTodos.Size = New System.Drawing.Size(64, 17)
        Me.chbTodos.TabIndex = 506
        Me.chbTodos.Text = "TODOS"
        Me.chbTodos.UseVisualStyleBackColor = True
        '
        'chbAdminDueno
        '
        Me.chbAdminDueno.AutoSize = True
        Me.chbAdminDueno.Location = New System.Drawing.Point(221, 37)
        Me.chbAdminDueno.Name = "chbAdminDueno"
        Me.chbAdminDueno.Size = New System.Drawing.Size(138, 17)
        Me.chbAdminDueno.TabIndex = 505
        Me.chbAdminDueno.Text = "ROL ADMIN Y DUEÑO"
        Me.chbAdminDueno.UseVisualStyleBackColor = True
        '
        'chbDueno
        '
        Me.chbDueno.AutoSize = True
        Me.chbDueno.Location = New System.Drawing.Point(98, 37)
        Me.chbDueno.Name = "chbDueno"
        Me.chbDueno.Size = New System.Drawing.Size(122, 17)
        Me.chbDueno.TabIndex = 504
        Me.chbDueno.Text = "SOLO ROL DUEÑO"
        Me.chbDueno.UseVisualStyleBackColor = True
        '
        'chbDefault
        '
        Me.chbDefault.AutoSize = True
        Me.chbDefault.Location = New System.Drawing.Point(16, 37)
        Me.chbDefault.Name = "chbDefault"
        Me.chbDefault.Size = New System.Drawing.Size(75, 17)
        Me.chbDefault.TabIndex = 503
        Me.chbDefault.Text = "DEFAULT"
        Me.chbDefault.UseVisualStyleBackColor = True
        '
        'rdbAutorizacionCreditoC
        '
        Me.rdbAutorizacionCreditoC.AutoSize = True
        Me.rdbAutorizacionCreditoC.Location = New System.Drawing.Point(204, 80)
        Me.rdbAutorizacionCreditoC.Name = "rdbAutorizacionCreditoC"
        Me.rdbAutorizacionCreditoC.Size = New System.Drawing.Size(131, 17)
        Me.rdbAutorizacionCreditoC.TabIndex = 1
        Me.rdbAutorizacionCreditoC.TabStop = True
        Me.rdbAutorizacionCreditoC.Text = "SOLO CONTRASEÑA"
        Me.rdbAutorizacionCreditoC.UseVisualStyleBackColor = True
        '
        'rdbAutorizacionCreditoUyC
        '
        Me.rdbAutorizacionCreditoUyC.AutoSize = True
        Me.rdbAutorizacionCreditoUyC.Location = New System.Drawing.Point(16, 80)
        Me.rdbAutorizacionCreditoUyC.Name = "rdbAutorizacionCreditoUyC"
        Me.rdbAutorizacionCreditoUyC.Size = New System.Drawing.Size(161, 17)
        Me.rdbAutorizacionCreditoUyC.TabIndex = 0
        Me.rdbAutorizacionCreditoUyC.TabStop = True
        Me.rdbAutorizacionCreditoUyC.Text = "USUARIO Y CONTRASEÑA"
        Me.rdbAutorizacionCreditoUyC.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.chkCorreosCierreCajaActivo)
        Me.TabPage3.Controls.Add(Me.btnProcesarCorreosCierreCaja)
        Me.TabPage3.Controls.Add(Me.CBUbicacionCorreoCierreCaja)
        Me.TabPage3.Controls.Add(Me.tbxCorreosCierreCaja)
        Me.TabPage3.Controls.Add(Me.Label30)
        Me.TabPage3.Controls.Add(Me.Label31)
        Me.TabPage3.Controls.Add(Me.DGVCorreosCierreCaja)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(818, 598)
        Me.TabPage3.TabIndex = 4
        Me.TabPage3.Text = "Cierre de caja"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Lavender
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label23.Location = New System.Drawing.Point(43, 10)
        Me.Label23.Name = "Label23"
        Me.Label23.Padding = New System.Windows.Forms.Padding(10)
        Me.Label23.Size = New System.Drawing.Size(670, 36)
        Me.Label23.TabIndex = 526
        Me.Label23.Text = "Ingrese los correos para recibir el email del cierre de caja separados por coma"
        '
        'chkCorreosCierreCajaActivo
        '
        Me.chkCorreosCierreCajaActivo.AutoSize = True
        Me.chkCorreosCierreCajaActivo.Location = New System.Drawing.Point(340, 79)
        Me.chkCorreosCierreCajaActivo.Name = "chkCorreosCierreCajaActivo"
        Me.chkCorreosCierreCajaActivo.Size = New System.Drawing.Size(56, 17)
        Me.chkCorreosCierreCajaActivo.TabIndex = 525
        Me.chkCorreosCierreCajaActivo.Text = "Activo"
        Me.chkCorreosCierreCajaActivo.UseVisualStyleBackColor = True
        '
        'btnProcesarCorreosCierreCaja
        '
        Me.btnProcesarCorreosCierreCaja.Location = New System.Drawing.Point(605, 79)
        Me.btnProcesarCorreosCierreCaja.Name = "btnProcesarCorreosCierreCaja"
        Me.btnProcesarCorreosCierreCaja.Size = New System.Drawing.Size(108, 23)
        Me.btnProcesarCorreosCierreCaja.TabIndex = 524
        Me.btnProcesarCorreosCierreCaja.Text = "Procesar"
        Me.btnProcesarCorreosCierreCaja.UseVisualStyleBackColor = True
        '
        'CBUbicacionCorreoCierreCaja
        '
        Me.CBUbicacionCorreoCierreCaja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUbicacionCorreoCierreCaja.FormattingEnabled = True
        Me.CBUbicacionCorreoCierreCaja.Location = New System.Drawing.Point(103, 79)
        Me.CBUbicacionCorreoCierreCaja.Name = "CBUbicacionCorreoCierreCaja"
        Me.CBUbicacionCorreoCierreCaja.Size = New System.Drawing.Size(220, 21)
        Me.CBUbicacionCorreoCierreCaja.TabIndex = 523
        '
        'tbxCorreosCierreCaja
        '
        Me.tbxCorreosCierreCaja.Location = New System.Drawing.Point(103, 53)
        Me.tbxCorreosCierreCaja.Name = "tbxCorreosCierreCaja"
        Me.tbxCorreosCierreCaja.Size = New System.Drawing.Size(610, 20)
        Me.tbxCorreosCierreCaja.TabIndex = 522
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(43, 83)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(55, 13)
        Me.Label30.TabIndex = 521
        Me.Label30.Text = "Ubicación"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(43, 56)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(43, 13)
        Me.Label31.TabIndex = 520
        Me.Label31.Text = "Correos"
        '
        'DGVCorreosCierreCaja
        '
        Me.DGVCorreosCierreCaja.AllowUserToAddRows = False
        Me.DGVCorreosCierreCaja.AllowUserToDeleteRows = False
        Me.DGVCorreosCierreCaja.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVCorreosCierreCaja.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVCorreosCierreCaja.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGVCorreosCierreCaja.Location = New System.Drawing.Point(3, 107)
        Me.DGVCorreosCierreCaja.MultiSelect = False
        Me.DGVCorreosCierreCaja.Name = "DGVCorreosCierreCaja"
        Me.DGVCorreosCierreCaja.ReadOnly = True
        Me.DGVCorreosCierreCaja.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVCorreosCierreCaja.ShowEditingIcon = False
        Me.DGVCorreosCierreCaja.Size = New System.Drawing.Size(752, 305)
        Me.DGVCorreosCierreCaja.TabIndex = 66
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(818, 598)
        Me.TabPage4.TabIndex = 5
        Me.TabPage4.Text = "Conexiones de usuarios"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdbNoMostrarConexionesActuales)
        Me.GroupBox2.Controls.Add(Me.rdbConexionesExcedidasMostrarPorLocalizacion)
        Me.GroupBox2.Controls.Add(Me.rdbConexionesExcedidasMostrarPorEmpresa)
        Me.GroupBox2.Location = New System.Drawing.Point(45, 33)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(658, 135)
        Me.GroupBox2.TabIndex = 502
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "¿Cómo mostrar las conexiones actuales en caso de excederse la cantidad (de usuario" &
    "s) permitida?"
        '
        'rdbNoMostrarConexionesActuales
        '
        Me.rdbNoMostrarConexionesActuales.AutoSize = True
        Me.rdbNoMostrarConexionesActuales.Location = New System.Drawing.Point(16, 23)
        Me.rdbNoMostrarConexionesActuales.Name = "rdbNoMostrarConexionesActuales"
        Me.rdbNoMostrarConexionesActuales.Size = New System.Drawing.Size(459, 17)
        Me.rdbNoMostrarConexionesActuales.TabIndex = 2
        Me.rdbNoMostrarConexionesActuales.TabStop = True
        Me.rdbNoMostrarConexionesActuales.Text = "No mostrar las conexiones actuales (Sólo se mostrará un mensaje de conexiones exced" &
    "idas)"
        Me.rdbNoMostrarConexionesActuales.UseVisualStyleBackColor = True
        '
        'rdbConexionesExcedidasMostrarPorLocalizacion
        '
        Me.rdbConexionesExcedidasMostrarPorLocalizacion.Location = New System.Drawing.Point(16, 71)
        Me.rdbConexionesExcedidasMostrarPorLocalizacion.Name = "rdbConexionesExcedidasMostrarPorLocalizacion"
        Me.rdbConexionesExcedidasMostrarPorLocalizacion.Size = New System.Drawing.Size(611, 43)
        Me.rdbConexionesExcedidasMostrarPorLocalizacion.TabIndex = 1
        Me.rdbConexionesExcedidasMostrarPorLocalizacion.TabStop = True
        Me.rdbConexionesExcedidasMostrarPorLocalizacion.Text = "Por ubicacion/localizacion/sucursal (Muestra todas las conexiones de las diferent" &
    "es plataformas pero sólo de la localización a la que pertenece el usuario que in" &
    "tenta ingresar)"
        Me.rdbConexionesExcedidasMostrarPorLocalizacion.UseVisualStyleBackColor = True
        '
        'rdbConexionesExcedidasMostrarPorEmpresa
        '
        Me.rdbConexionesExcedidasMostrarPorEmpresa.AutoSize = True
        Me.rdbConexionesExcedidasMostrarPorEmpresa.Location = New System.Drawing.Point(16, 52)
        Me.rdbConexionesExcedidasMostrarPorEmpresa.Name = "rdbConexionesExcedidasMostrarPorEmpresa"
        Me.rdbConexionesExcedidasMostrarPorEmpresa.Size = New System.Drawing.Size(473, 17)
        Me.rdbConexionesExcedidasMostrarPorEmpresa.TabIndex = 0
        Me.rdbConexionesExcedidasMostrarPorEmpresa.TabStop = True
        Me.rdbConexionesExcedidasMostrarPorEmpresa.Text = "Por la empresa actual (Muestra todas las conexiones de las diferentes plataformas " &
    "sin discrimar)"
        Me.rdbConexionesExcedidasMostrarPorEmpresa.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Gb_tiendasWeb)
        Me.TabPage5.Controls.Add(Me.DG_TiendasOnline)
        Me.TabPage5.Controls.Add(Me.cbk_activar_tiendas_web)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(818, 598)
        Me.TabPage5.TabIndex = 6
        Me.TabPage5.Text = "Conf de Tiendas web"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Gb_tiendasWeb
        '
        Me.Gb_tiendasWeb.Controls.Add(Me.cbkhabilitarCatalogoRedes)
        Me.Gb_tiendasWeb.Controls.Add(Me.gbconfigRedesSociales)
        Me.Gb_tiendasWeb.Controls.Add(Me.groupComisionesTiendaFentabex)
        Me.Gb_tiendasWeb.Controls.Add(Me.btnCancelar)
        Me.Gb_tiendasWeb.Controls.Add(Me.btnConfigurarLocalizaciones)
        Me.Gb_tiendasWeb.Controls.Add(Me.groupCredenciales)
        Me.Gb_tiendasWeb.Controls.Add(Me.cbk_precio_con_imp)
        Me.Gb_tiendasWeb.Controls.Add(Me.cbk_Sync_automatica)
        Me.Gb_tiendasWeb.Controls.Add(Me.txtmondeda)
        Me.Gb_tiendasWeb.Controls.Add(Me.Label7)
        Me.Gb_tiendasWeb.Controls.Add(Me.txt_url_tienda)
        Me.Gb_tiendasWeb.Controls.Add(Me.Label6)
        Me.Gb_tiendasWeb.Controls.Add(Me.txt_localizacion_virtual)
        Me.Gb_tiendasWeb.Controls.Add(Me.Label3)
        Me.Gb_tiendasWeb.Controls.Add(Me.cbk_activ_tiendas_web)
        Me.Gb_tiendasWeb.Controls.Add(Me.btn_procesar_tiendas_web)
        Me.Gb_tiendasWeb.Controls.Add(Me.Label2)
        Me.Gb_tiendasWeb.Controls.Add(Me.cb_tiendas_disponibles)
        Me.Gb_tiendasWeb.Location = New System.Drawing.Point(10, 32)
        Me.Gb_tiendasWeb.Name = "Gb_tiendasWeb"
        Me.Gb_tiendasWeb.Size = New System.Drawing.Size(800, 374)
        Me.Gb_tiendasWeb.TabIndex = 530
        Me.Gb_tiendasWeb.TabStop = False
        Me.Gb_tiendasWeb.Text = "Configuración de los credenciales  API para cada una de las tiendas"
        '
        'cbkhabilitarCatalogoRedes
        '
        Me.cbkhabilitarCatalogoRedes.AutoSize = True
        Me.cbkhabilitarCatalogoRedes.Location = New System.Drawing.Point(508, 96)
        Me.cbkhabilitarCatalogoRedes.Name = "cbkhabilitarCatalogoRedes"
        Me.cbkhabilitarCatalogoRedes.Size = New System.Drawing.Size(193, 17)
        Me.cbkhabilitarCatalogoRedes.TabIndex = 544
        Me.cbkhabilitarCatalogoRedes.Tag = "Precio final con estos ya reflejados en la tienda"
        Me.cbkhabilitarCatalogoRedes.Text = "Habilitar catálogo en redes sociales"
        Me.cbkhabilitarCatalogoRedes.UseVisualStyleBackColor = True
        '
        'gbconfigRedesSociales
        '
        Me.gbconfigRedesSociales.Controls.Add(Me.Label25)
        Me.gbconfigRedesSociales.Controls.Add(Me.Label24)
        Me.gbconfigRedesSociales.Controls.Add(Me.cblocalizacionTienda)
        Me.gbconfigRedesSociales.Controls.Add(Me.Label22)
        Me.gbconfigRedesSociales.Controls.Add(Me.btneliminarProductosCatalogo)
        Me.gbconfigRedesSociales.Controls.Add(Me.txtidentificadorApp)
        Me.gbconfigRedesSociales.Controls.Add(Me.btnsincronizarProductosCatalogo)
        Me.gbconfigRedesSociales.Controls.Add(Me.Label20)
        Me.gbconfigRedesSociales.Controls.Add(Me.Label21)
        Me.gbconfigRedesSociales.Controls.Add(Me.txtclaveSecretaApp)
        Me.gbconfigRedesSociales.Controls.Add(Me.txtcatalogoID)
        Me.gbconfigRedesSociales.Controls.Add(Me.Label18)
        Me.gbconfigRedesSociales.Controls.Add(Me.Label19)
        Me.gbconfigRedesSociales.Controls.Add(Me.txttokenFacebook)
        Me.gbconfigRedesSociales.Location = New System.Drawing.Point(6, 167)
        Me.gbconfigRedesSociales.Name = "gbconfigRedesSociales"
        Me.gbconfigRedesSociales.Size = New System.Drawing.Size(488, 201)
        Me.gbconfigRedesSociales.TabIndex = 541
        Me.gbconfigRedesSociales.TabStop = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(15, 143)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(127, 13)
        Me.Label24.TabIndex = 548
        Me.Label24.Text = "Localización de la tienda:"
        '
        'cblocalizacionTienda
        '
        Me.cblocalizacionTienda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cblocalizacionTienda.FormattingEnabled = True
        Me.cblocalizacionTienda.Location = New System.Drawing.Point(153, 143)
        Me.cblocalizacionTienda.Name = "cblocalizacionTienda"
        Me.cblocalizacionTienda.Size = New System.Drawing.Size(148, 21)
        Me.cblocalizacionTienda.TabIndex = 547
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(15, 15)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(177, 13)
        Me.Label22.TabIndex = 546
        Me.Label22.Text = "Configuraciones para redes sociales"
        '
        'btneliminarProductosCatalogo
        '
        Me.btneliminarProductosCatalogo.Location = New System.Drawing.Point(54, 170)
        Me.btneliminarProductosCatalogo.Name = "btneliminarProductosCatalogo"
        Me.btneliminarProductosCatalogo.Size = New System.Drawing.Size(170, 23)
        Me.btneliminarProductosCatalogo.TabIndex = 545
        Me.btneliminarProductosCatalogo.Text = "Eliminar productos del catálogo"
        Me.btneliminarProductosCatalogo.UseVisualStyleBackColor = True
        '
        'txtidentificadorApp
        '
        Me.txtidentificadorApp.Location = New System.Drawing.Point(153, 89)
        Me.txtidentificadorApp.MaxLength = 500
        Me.txtidentificadorApp.Name = "txtidentificadorApp"
        Me.txtidentificadorApp.Size = New System.Drawing.Size(329, 20)
        Me.txtidentificadorApp.TabIndex = 537
        '
        'btnsincronizarProductosCatalogo
        '
        Me.btnsincronizarProductosCatalogo.Location = New System.Drawing.Point(266, 170)
        Me.btnsincronizarProductosCatalogo.Name = "btnsincronizarProductosCatalogo"
        Me.btnsincronizarProductosCatalogo.Size = New System.Drawing.Size(172, 23)
        Me.btnsincronizarProductosCatalogo.TabIndex = 544
        Me.btnsincronizarProductosCatalogo.Text = "Sincronizar productos a catálogo"
        Me.btnsincronizarProductosCatalogo.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(14, 92)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(115, 13)
        Me.Label20.TabIndex = 536
        Me.Label20.Text = "Identificador de la app:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(14, 119)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(122, 13)
        Me.Label21.TabIndex = 538
        Me.Label21.Text = "Clave secreta de la app:"
        '
        'txtclaveSecretaApp
        '
        Me.txtclaveSecretaApp.Location = New System.Drawing.Point(153, 116)
        Me.txtclaveSecretaApp.MaxLength = 500
        Me.txtclaveSecretaApp.Name = "txtclaveSecretaApp"
        Me.txtclaveSecretaApp.Size = New System.Drawing.Size(329, 20)
        Me.txtclaveSecretaApp.TabIndex = 539
        '
        'txtcatalogoID
        '
        Me.txtcatalogoID.Location = New System.Drawing.Point(153, 41)
        Me.txtcatalogoID.MaxLength = 500
        Me.txtcatalogoID.Name = "txtcatalogoID"
        Me.txtcatalogoID.Size = New System.Drawing.Size(329, 20)
        Me.txtcatalogoID.TabIndex = 533
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 43)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(148, 13)
        Me.Label18.TabIndex = 532
        Me.Label18.Text = "ID del catálogo en Facebook:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 68)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(94, 13)
        Me.Label19.TabIndex = 534
        Me.Label19.Text = "Token de acceso:"
        '
        'txttokenFacebook
        '
        Me.txttokenFacebook.Location = New System.Drawing.Point(153, 64)
        Me.txttokenFacebook.MaxLength = 500
        Me.txttokenFacebook.Name = "txttokenFacebook"
        Me.txttokenFacebook.Size = New System.Drawing.Size(329, 20)
        Me.txttokenFacebook.TabIndex = 535
        '
        'groupComisionesTiendaFentabex
        '
        Me.groupComisionesTiendaFentabex.Controls.Add(Me.TXT_percentual_aumento_anual_X_venta)
        Me.groupComisionesTiendaFentabex.Controls.Add(Me.TXT_gancia_percentual_X_venta)
        Me.groupComisionesTiendaFentabex.Controls.Add(Me.TXT_gancia_fija_X_venta)
        Me.groupComisionesTiendaFentabex.Controls.Add(Me.Label8)
        Me.groupComisionesTiendaFentabex.Controls.Add(Me.Label9)
        Me.groupComisionesTiendaFentabex.Controls.Add(Me.Label11)
        Me.groupComisionesTiendaFentabex.Location = New System.Drawing.Point(509, 121)
        Me.groupComisionesTiendaFentabex.Name = "groupComisionesTiendaFentabex"
        Me.groupComisionesTiendaFentabex.Size = New System.Drawing.Size(283, 104)
        Me.groupComisionesTiendaFentabex.TabIndex = 543
        Me.groupComisionesTiendaFentabex.TabStop = False
        Me.groupComisionesTiendaFentabex.Text = "Comisiones integrada Tienda Fentabex"
        Me.groupComisionesTiendaFentabex.Visible = False
        '
        'TXT_percentual_aumento_anual_X_venta
        '
        Me.TXT_percentual_aumento_anual_X_venta.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_percentual_aumento_anual_X_venta.Location = New System.Drawing.Point(174, 74)
        Me.TXT_percentual_aumento_anual_X_venta.Name = "TXT_percentual_aumento_anual_X_venta"
        Me.TXT_percentual_aumento_anual_X_venta.Size = New System.Drawing.Size(87, 20)
        Me.TXT_percentual_aumento_anual_X_venta.TabIndex = 44
        '
        'TXT_gancia_percentual_X_venta
        '
        Me.TXT_gancia_percentual_X_venta.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_gancia_percentual_X_venta.Location = New System.Drawing.Point(174, 52)
        Me.TXT_gancia_percentual_X_venta.Name = "TXT_gancia_percentual_X_venta"
        Me.TXT_gancia_percentual_X_venta.Size = New System.Drawing.Size(87, 20)
        Me.TXT_gancia_percentual_X_venta.TabIndex = 43
        '
        'TXT_gancia_fija_X_venta
        '
        Me.TXT_gancia_fija_X_venta.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_gancia_fija_X_venta.Location = New System.Drawing.Point(174, 30)
        Me.TXT_gancia_fija_X_venta.Name = "TXT_gancia_fija_X_venta"
        Me.TXT_gancia_fija_X_venta.Size = New System.Drawing.Size(87, 20)
        Me.TXT_gancia_fija_X_venta.TabIndex = 42
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(57, 57)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 13)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "Ganancia % por Venta:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(80, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "% Aumento anual:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(50, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(124, 13)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Ganancia Fija por Venta:"
        '
        'btnCancelar
        '
        Me.btnCancelar.Location = New System.Drawing.Point(550, 236)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(102, 23)
        Me.btnCancelar.TabIndex = 542
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnConfigurarLocalizaciones
        '
        Me.btnConfigurarLocalizaciones.Location = New System.Drawing.Point(322, 13)
        Me.btnConfigurarLocalizaciones.Name = "btnConfigurarLocalizaciones"
        Me.btnConfigurarLocalizaciones.Size = New System.Drawing.Size(169, 23)
        Me.btnConfigurarLocalizaciones.TabIndex = 541
        Me.btnConfigurarLocalizaciones.Text = "Configurar Localizaciones"
        Me.btnConfigurarLocalizaciones.UseVisualStyleBackColor = True
        Me.btnConfigurarLocalizaciones.Visible = False
        '
        'groupCredenciales
        '
        Me.groupCredenciales.Controls.Add(Me.txt_clave_cliente_api)
        Me.groupCredenciales.Controls.Add(Me.Label4)
        Me.groupCredenciales.Controls.Add(Me.Label5)
        Me.groupCredenciales.Controls.Add(Me.txt_clave_secreta_api)
        Me.groupCredenciales.Location = New System.Drawing.Point(5, 98)
        Me.groupCredenciales.Name = "groupCredenciales"
        Me.groupCredenciales.Size = New System.Drawing.Size(488, 68)
        Me.groupCredenciales.TabIndex = 540
        Me.groupCredenciales.TabStop = False
        '
        'txt_clave_cliente_api
        '
        Me.txt_clave_cliente_api.Location = New System.Drawing.Point(155, 12)
        Me.txt_clave_cliente_api.MaxLength = 500
        Me.txt_clave_cliente_api.Name = "txt_clave_cliente_api"
        Me.txt_clave_cliente_api.Size = New System.Drawing.Size(329, 20)
        Me.txt_clave_cliente_api.TabIndex = 533
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 13)
        Me.Label4.TabIndex = 532
        Me.Label4.Text = "Clave del cliente :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(127, 13)
        Me.Label5.TabIndex = 534
        Me.Label5.Text = "Clave secreta de cliente :"
        '
        'txt_clave_secreta_api
        '
        Me.txt_clave_secreta_api.Location = New System.Drawing.Point(156, 38)
        Me.txt_clave_secreta_api.MaxLength = 500
        Me.txt_clave_secreta_api.Name = "txt_clave_secreta_api"
        Me.txt_clave_secreta_api.Size = New System.Drawing.Size(329, 20)
        Me.txt_clave_secreta_api.TabIndex = 535
        '
        'cbk_precio_con_imp
        '
        Me.cbk_precio_con_imp.AutoSize = True
        Me.cbk_precio_con_imp.Location = New System.Drawing.Point(509, 68)
        Me.cbk_precio_con_imp.Name = "cbk_precio_con_imp"
        Me.cbk_precio_con_imp.Size = New System.Drawing.Size(164, 17)
        Me.cbk_precio_con_imp.TabIndex = 539
        Me.cbk_precio_con_imp.Tag = "Precio final con estos ya reflejados en la tienda"
        Me.cbk_precio_con_imp.Text = "Precio Tienda con Impuestos"
        Me.cbk_precio_con_imp.UseVisualStyleBackColor = True
        '
        'cbk_Sync_automatica
        '
        Me.cbk_Sync_automatica.AutoSize = True
        Me.cbk_Sync_automatica.Location = New System.Drawing.Point(508, 43)
        Me.cbk_Sync_automatica.Name = "cbk_Sync_automatica"
        Me.cbk_Sync_automatica.Size = New System.Drawing.Size(172, 17)
        Me.cbk_Sync_automatica.TabIndex = 538
        Me.cbk_Sync_automatica.Tag = "Sincroniza todos los dias los precios de los productos de la tienda web"
        Me.cbk_Sync_automatica.Text = "Sincronizar Automatico Precios"
        Me.cbk_Sync_automatica.UseVisualStyleBackColor = True
        '
        'txtmondeda
        '
        Me.txtmondeda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmondeda.FormattingEnabled = True
        Me.txtmondeda.Location = New System.Drawing.Point(554, 16)
        Me.txtmondeda.Name = "txtmondeda"
        Me.txtmondeda.Size = New System.Drawing.Size(122, 21)
        Me.txtmondeda.TabIndex = 532
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(508, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 531
        Me.Label7.Text = "Moneda:"
        '
        'txt_url_tienda
        '
        Me.txt_url_tienda.Location = New System.Drawing.Point(159, 75)
        Me.txt_url_tienda.MaxLength = 900
        Me.txt_url_tienda.Name = "txt_url_tienda"
        Me.txt_url_tienda.Size = New System.Drawing.Size(329, 20)
        Me.txt_url_tienda.TabIndex = 537
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(118, 13)
        Me.Label6.TabIndex = 536
        Me.Label6.Text = "URL de tienda a conf. :"
        '
        'txt_localizacion_virtual
        '
        Me.txt_localizacion_virtual.Location = New System.Drawing.Point(159, 46)
        Me.txt_localizacion_virtual.MaxLength = 50
        Me.txt_localizacion_virtual.Name = "txt_localizacion_virtual"
        Me.txt_localizacion_virtual.Size = New System.Drawing.Size(329, 20)
        Me.txt_localizacion_virtual.TabIndex = 531
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 13)
        Me.Label3.TabIndex = 530
        Me.Label3.Text = "Nombre Localizacion Virtual :"
        '
        'cbk_activ_tiendas_web
        '
        Me.cbk_activ_tiendas_web.AutoSize = True
        Me.cbk_activ_tiendas_web.Location = New System.Drawing.Point(738, 16)
        Me.cbk_activ_tiendas_web.Name = "cbk_activ_tiendas_web"
        Me.cbk_activ_tiendas_web.Size = New System.Drawing.Size(56, 17)
        Me.cbk_activ_tiendas_web.TabIndex = 529
        Me.cbk_activ_tiendas_web.Text = "Activo"
        Me.cbk_activ_tiendas_web.UseVisualStyleBackColor = True
        '
        'btn_procesar_tiendas_web
        '
        Me.btn_procesar_tiendas_web.Location = New System.Drawing.Point(669, 236)
        Me.btn_procesar_tiendas_web.Name = "btn_procesar_tiendas_web"
        Me.btn_procesar_tiendas_web.Size = New System.Drawing.Size(102, 23)
        Me.btn_procesar_tiendas_web.TabIndex = 528
        Me.btn_procesar_tiendas_web.Text = "Procesar"
        Me.btn_procesar_tiendas_web.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 526
        Me.Label2.Text = "Tienda Web:"
        '
        'cb_tiendas_disponibles
        '
        Me.cb_tiendas_disponibles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_tiendas_disponibles.FormattingEnabled = True
        Me.cb_tiendas_disponibles.Location = New System.Drawing.Point(90, 16)
        Me.cb_tiendas_disponibles.Name = "cb_tiendas_disponibles"
        Me.cb_tiendas_disponibles.Size = New System.Drawing.Size(217, 21)
        Me.cb_tiendas_disponibles.TabIndex = 527
        '
        'DG_TiendasOnline
        '
        Me.DG_TiendasOnline.AllowUserToAddRows = False
        Me.DG_TiendasOnline.AllowUserToDeleteRows = False
        Me.DG_TiendasOnline.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DG_TiendasOnline.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DG_TiendasOnline.DefaultCellStyle = DataGridViewCellStyle1
        Me.DG_TiendasOnline.Location = New System.Drawing.Point(3, 412)
        Me.DG_TiendasOnline.MultiSelect = False
        Me.DG_TiendasOnline.Name = "DG_TiendasOnline"
        Me.DG_TiendasOnline.ReadOnly = True
        Me.DG_TiendasOnline.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DG_TiendasOnline.ShowEditingIcon = False
        Me.DG_TiendasOnline.Size = New System.Drawing.Size(804, 141)
        Me.DG_TiendasOnline.TabIndex = 505
        '
        'cbk_activar_tiendas_web
        '
        Me.cbk_activar_tiendas_web.AutoSize = True
        Me.cbk_activar_tiendas_web.Location = New System.Drawing.Point(16, 9)
        Me.cbk_activar_tiendas_web.Name = "cbk_activar_tiendas_web"
        Me.cbk_activar_tiendas_web.Size = New System.Drawing.Size(356, 17)
        Me.cbk_activar_tiendas_web.TabIndex = 504
        Me.cbk_activar_tiendas_web.Text = "Habilitar uso integrado de Fentabex con funcionalidades para tiendas web"
        Me.cbk_activar_tiendas_web.UseVisualStyleBackColor = True
        '
        'tabCodigosCabys
        '
        Me.tabCodigosCabys.Controls.Add(Me.GroupBox5)
        Me.tabCodigosCabys.Controls.Add(Me.Label17)
        Me.tabCodigosCabys.Controls.Add(Me.GroupBox4)
        Me.tabCodigosCabys.Location = New System.Drawing.Point(4, 22)
        Me.tabCodigosCabys.Name = "tabCodigosCabys"
        Me.tabCodigosCabys.Size = New System.Drawing.Size(818, 598)
        Me.tabCodigosCabys.TabIndex = 0
        Me.tabCodigosCabys.Text = "Códigos Cabys"
        Me.tabCodigosCabys.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chbxConCabys)
        Me.GroupBox5.Controls.Add(Me.chbxTodasCategorias)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.CBCategorias)
        Me.GroupBox5.Controls.Add(Me.btnActualizarListadoCabys)
        Me.GroupBox5.Controls.Add(Me.btnBuscarCabysManual)
        Me.GroupBox5.Controls.Add(Me.dgvProductosSinCabys)
        Me.GroupBox5.Controls.Add(Me.chkSoloActivos)
        Me.GroupBox5.Location = New System.Drawing.Point(25, 186)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(768, 283)
        Me.GroupBox5.TabIndex = 509
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Productos Sin Código Cabys"
        '
        'chbxConCabys
        '
        Me.chbxConCabys.AutoSize = True
        Me.chbxConCabys.Location = New System.Drawing.Point(146, 23)
        Me.chbxConCabys.Name = "chbxConCabys"
        Me.chbxConCabys.Size = New System.Drawing.Size(77, 17)
        Me.chbxConCabys.TabIndex = 546
        Me.chbxConCabys.Text = "Con Cabys"
        Me.chbxConCabys.UseVisualStyleBackColor = True
        '
        'chbxTodasCategorias
        '
        Me.chbxTodasCategorias.AutoSize = True
        Me.chbxTodasCategorias.Location = New System.Drawing.Point(229, 23)
        Me.chbxTodasCategorias.Name = "chbxTodasCategorias"
        Me.chbxTodasCategorias.Size = New System.Drawing.Size(127, 17)
        Me.chbxTodasCategorias.TabIndex = 545
        Me.chbxTodasCategorias.Text = "Todas las Categorías"
        Me.chbxTodasCategorias.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(424, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 13)
        Me.Label14.TabIndex = 544
        Me.Label14.Text = "Filtrar Categoría:"
        '
        'CBCategorias
        '
        Me.CBCategorias.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCategorias.FormattingEnabled = True
        Me.CBCategorias.Location = New System.Drawing.Point(517, 19)
        Me.CBCategorias.Name = "CBCategorias"
        Me.CBCategorias.Size = New System.Drawing.Size(245, 21)
        Me.CBCategorias.TabIndex = 528
        '
        'btnActualizarListadoCabys
        '
        Me.btnActualizarListadoCabys.Location = New System.Drawing.Point(6, 244)
        Me.btnActualizarListadoCabys.Name = "btnActualizarListadoCabys"
        Me.btnActualizarListadoCabys.Size = New System.Drawing.Size(202, 30)
        Me.btnActualizarListadoCabys.TabIndex = 527
        Me.btnActualizarListadoCabys.Text = "Actualizar Listado"
        Me.btnActualizarListadoCabys.UseVisualStyleBackColor = True
        '
        'btnBuscarCabysManual
        '
        Me.btnBuscarCabysManual.Location = New System.Drawing.Point(560, 244)
        Me.btnBuscarCabysManual.Name = "btnBuscarCabysManual"
        Me.btnBuscarCabysManual.Size = New System.Drawing.Size(202, 30)
        Me.btnBuscarCabysManual.TabIndex = 526
        Me.btnBuscarCabysManual.Text = "Buscar Manualmente y Reemplazar"
        Me.btnBuscarCabysManual.UseVisualStyleBackColor = True
        '
        'dgvProductosSinCabys
        '
        Me.dgvProductosSinCabys.AllowUserToAddRows = False
        Me.dgvProductosSinCabys.AllowUserToDeleteRows = False
        Me.dgvProductosSinCabys.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvProductosSinCabys.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvProductosSinCabys.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvProductosSinCabys.Location = New System.Drawing.Point(6, 52)
        Me.dgvProductosSinCabys.MultiSelect = False
        Me.dgvProductosSinCabys.Name = "dgvProductosSinCabys"
        Me.dgvProductosSinCabys.ReadOnly = True
        Me.dgvProductosSinCabys.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvProductosSinCabys.ShowEditingIcon = False
        Me.dgvProductosSinCabys.Size = New System.Drawing.Size(756, 186)
        Me.dgvProductosSinCabys.TabIndex = 506
        '
        'chkSoloActivos
        '
        Me.chkSoloActivos.AutoSize = True
        Me.chkSoloActivos.Location = New System.Drawing.Point(6, 23)
        Me.chkSoloActivos.Name = "chkSoloActivos"
        Me.chkSoloActivos.Size = New System.Drawing.Size(136, 17)
        Me.chkSoloActivos.TabIndex = 526
        Me.chkSoloActivos.Text = "Solo Productos Activos"
        Me.chkSoloActivos.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(216, 146)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(369, 13)
        Me.Label17.TabIndex = 543
        Me.Label17.Text = "Para evitar sobrecargas, se procesarán un máximo de 500 productos por vez"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnBuscarCabys)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.tbxCodigoCabys)
        Me.GroupBox4.Controls.Add(Me.btnAsignarCabysListado)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.tbxPalabrasBusqCabys)
        Me.GroupBox4.Controls.Add(Me.lblCantidadActualizar)
        Me.GroupBox4.Controls.Add(Me.lblCantidadActualizada)
        Me.GroupBox4.Controls.Add(Me.lblNoEncontrados)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.btnActualizarCodigosCabys)
        Me.GroupBox4.Location = New System.Drawing.Point(25, 27)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(768, 116)
        Me.GroupBox4.TabIndex = 508
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Actualizar Productos con Códigos Cabys"
        '
        'btnBuscarCabys
        '
        Me.btnBuscarCabys.Location = New System.Drawing.Point(412, 66)
        Me.btnBuscarCabys.Name = "btnBuscarCabys"
        Me.btnBuscarCabys.Size = New System.Drawing.Size(85, 28)
        Me.btnBuscarCabys.TabIndex = 549
        Me.btnBuscarCabys.Text = "Buscar Cabys"
        Me.btnBuscarCabys.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(62, 74)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(161, 13)
        Me.Label16.TabIndex = 548
        Me.Label16.Text = "Asignar Código Cabys al Listado:"
        '
        'tbxCodigoCabys
        '
        Me.tbxCodigoCabys.Location = New System.Drawing.Point(229, 71)
        Me.tbxCodigoCabys.Name = "tbxCodigoCabys"
        Me.tbxCodigoCabys.Size = New System.Drawing.Size(177, 20)
        Me.tbxCodigoCabys.TabIndex = 547
        '
        'btnAsignarCabysListado
        '
        Me.btnAsignarCabysListado.Location = New System.Drawing.Point(503, 66)
        Me.btnAsignarCabysListado.Name = "btnAsignarCabysListado"
        Me.btnAsignarCabysListado.Size = New System.Drawing.Size(85, 28)
        Me.btnAsignarCabysListado.TabIndex = 546
        Me.btnAsignarCabysListado.Text = "Asignar Cabys"
        Me.btnAsignarCabysListado.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(18, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(205, 13)
        Me.Label15.TabIndex = 545
        Me.Label15.Text = "Buscar Cabys con las siguientes palabras:"
        '
        'tbxPalabrasBusqCabys
        '
        Me.tbxPalabrasBusqCabys.Location = New System.Drawing.Point(229, 29)
        Me.tbxPalabrasBusqCabys.Name = "tbxPalabrasBusqCabys"
        Me.tbxPalabrasBusqCabys.Size = New System.Drawing.Size(177, 20)
        Me.tbxPalabrasBusqCabys.TabIndex = 544
        '
        'lblCantidadActualizar
        '
        Me.lblCantidadActualizar.AutoSize = True
        Me.lblCantidadActualizar.Location = New System.Drawing.Point(730, 33)
        Me.lblCantidadActualizar.Name = "lblCantidadActualizar"
        Me.lblCantidadActualizar.Size = New System.Drawing.Size(13, 13)
        Me.lblCantidadActualizar.TabIndex = 542
        Me.lblCantidadActualizar.Text = "0"
        '
        'lblCantidadActualizada
        '
        Me.lblCantidadActualizada.AutoSize = True
        Me.lblCantidadActualizada.Location = New System.Drawing.Point(730, 56)
        Me.lblCantidadActualizada.Name = "lblCantidadActualizada"
        Me.lblCantidadActualizada.Size = New System.Drawing.Size(13, 13)
        Me.lblCantidadActualizada.TabIndex = 541
        Me.lblCantidadActualizada.Text = "0"
        '
        'lblNoEncontrados
        '
        Me.lblNoEncontrados.AutoSize = True
        Me.lblNoEncontrados.Location = New System.Drawing.Point(730, 79)
        Me.lblNoEncontrados.Name = "lblNoEncontrados"
        Me.lblNoEncontrados.Size = New System.Drawing.Size(13, 13)
        Me.lblNoEncontrados.TabIndex = 540
        Me.lblNoEncontrados.Text = "0"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(611, 79)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(87, 13)
        Me.Label13.TabIndex = 539
        Me.Label13.Text = "No Encontrados:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(611, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(113, 13)
        Me.Label12.TabIndex = 538
        Me.Label12.Text = "Cantidad Actualizada: "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(611, 33)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(113, 13)
        Me.Label10.TabIndex = 537
        Me.Label10.Text = "Cantidad a Actualizar: "
        '
        'btnActualizarCodigosCabys
        '
        Me.btnActualizarCodigosCabys.Location = New System.Drawing.Point(412, 24)
        Me.btnActualizarCodigosCabys.Name = "btnActualizarCodigosCabys"
        Me.btnActualizarCodigosCabys.Size = New System.Drawing.Size(176, 28)
        Me.btnActualizarCodigosCabys.TabIndex = 525
        Me.btnActualizarCodigosCabys.Text = "Buscar Códigos y Actualizar"
        Me.btnActualizarCodigosCabys.UseVisualStyleBackColor = True
        '
        'tabFacturacion
        '
        Me.tabFacturacion.Controls.Add(Me.GroupBox7)
        Me.tabFacturacion.Controls.Add(Me.GroupBox6)
        Me.tabFacturacion.Location = New System.Drawing.Point(4, 22)
        Me.tabFacturacion.Name = "tabFacturacion"
        Me.tabFacturacion.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFacturacion.Size = New System.Drawing.Size(818, 598)
        Me.tabFacturacion.TabIndex = 7
        Me.tabFacturacion.Text = "Facturación"
        Me.tabFacturacion.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cbk_leyendaSinConexion)
        Me.GroupBox7.Controls.Add(Me.cbk_leyendaConexionLenta)
        Me.GroupBox7.Location = New System.Drawing.Point(18, 171)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(654, 114)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Leyenda en Factura ""Autorizado mediante resolución..."""
        '
        'cbk_leyendaSinConexion
        '
        Me.cbk_leyendaSinConexion.AutoSize = True
        Me.cbk_leyendaSinConexion.Checked = True
        Me.cbk_leyendaSinConexion.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbk_leyendaSinConexion.Location = New System.Drawing.Point(7, 59)
        Me.cbk_leyendaSinConexion.Name = "cbk_leyendaSinConexion"
        Me.cbk_leyendaSinConexion.Size = New System.Drawing.Size(103, 17)
        Me.cbk_leyendaSinConexion.TabIndex = 1
        Me.cbk_leyendaSinConexion.Text = "SIN CONEXION"
        Me.cbk_leyendaSinConexion.UseVisualStyleBackColor = True
        '
        'cbk_leyendaConexionLenta
        '
        Me.cbk_leyendaConexionLenta.Checked = True
        Me.cbk_leyendaConexionLenta.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbk_leyendaConexionLenta.Location = New System.Drawing.Point(6, 35)
        Me.cbk_leyendaConexionLenta.Name = "cbk_leyendaConexionLenta"
        Me.cbk_leyendaConexionLenta.Size = New System.Drawing.Size(172, 17)
        Me.cbk_leyendaConexionLenta.TabIndex = 0
        Me.cbk_leyendaConexionLenta.Text = "CONEXION LENTA"
        Me.cbk_leyendaConexionLenta.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cbk_PrecioFinalDescuentoIncluido)
        Me.GroupBox6.Controls.Add(Me.cbk_CambioPrecioSinImpuesto)
        Me.GroupBox6.Location = New System.Drawing.Point(18, 25)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(654, 114)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Cambio de Precio"
        '
        'cbk_PrecioFinalDescuentoIncluido
        '
        Me.cbk_PrecioFinalDescuentoIncluido.AutoSize = True
        Me.cbk_PrecioFinalDescuentoIncluido.Location = New System.Drawing.Point(7, 59)
        Me.cbk_PrecioFinalDescuentoIncluido.Name = "cbk_PrecioFinalDescuentoIncluido"
        Me.cbk_PrecioFinalDescuentoIncluido.Size = New System.Drawing.Size(173, 17)
        Me.cbk_PrecioFinalDescuentoIncluido.TabIndex = 1
        Me.cbk_PrecioFinalDescuentoIncluido.Text = "Precio final descuento incluido."
        Me.cbk_PrecioFinalDescuentoIncluido.UseVisualStyleBackColor = True
        '
        'cbk_CambioPrecioSinImpuesto
        '
        Me.cbk_CambioPrecioSinImpuesto.Location = New System.Drawing.Point(6, 35)
        Me.cbk_CambioPrecioSinImpuesto.Name = "cbk_CambioPrecioSinImpuesto"
        Me.cbk_CambioPrecioSinImpuesto.Size = New System.Drawing.Size(172, 17)
        Me.cbk_CambioPrecioSinImpuesto.TabIndex = 0
        Me.cbk_CambioPrecioSinImpuesto.Text = "Cambio de precio sin impuesto."
        Me.cbk_CambioPrecioSinImpuesto.UseVisualStyleBackColor = True
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(836, 28)
        Me.MenuCategorias.TabIndex = 18
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ProcesarToolStripMenuItem
        '
        Me.ProcesarToolStripMenuItem.Image = CType(resources.GetObject("ProcesarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProcesarToolStripMenuItem.Name = "ProcesarToolStripMenuItem"
        Me.ProcesarToolStripMenuItem.Size = New System.Drawing.Size(84, 24)
        Me.ProcesarToolStripMenuItem.Text = "Procesar"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(307, 146)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(160, 13)
        Me.Label25.TabIndex = 549
        Me.Label25.Text = "Seleccionar antes de sincronizar"
        '
        'frmConfiguracionesVarias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(836, 621)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfiguracionesVarias"
        Me.Text = "Configuraciones Varias"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.grbdatoslinea.ResumeLayout(False)
        Me.grbdatoslinea.PerformLayout()
        Me.tabDeclaraciones.ResumeLayout(False)
        Me.tabDeclaraciones.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.DGVCorreosCierreCaja, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Gb_tiendasWeb.ResumeLayout(False)
        Me.Gb_tiendasWeb.PerformLayout()
        Me.gbconfigRedesSociales.ResumeLayout(False)
        Me.gbconfigRedesSociales.PerformLayout()
        Me.groupComisionesTiendaFentabex.ResumeLayout(False)
        Me.groupComisionesTiendaFentabex.PerformLayout()
        Me.groupCredenciales.ResumeLayout(False)
        Me.groupCredenciales.PerformLayout()
        CType(Me.DG_TiendasOnline, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCodigosCabys.ResumeLayout(False)
        Me.tabCodigosCabys.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.dgvProductosSinCabys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tabFacturacion.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
