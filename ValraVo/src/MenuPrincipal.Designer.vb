Partial Class MenuPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MenuPrincipal))
        Me.FACTURARToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearFacturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlantillaClasicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlantillaGrandeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PantallaCodigoVariablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PantallaTáctilToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PantallaOtrasMonedasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConsultaPreciosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlantillaSimplificadaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConsultaDocHaciendaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerEstatusHaciendaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RechazadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PendientesDeRespuestaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecepciónXMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnviarConfirmaciónDGTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnvioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PendientesDeRespuestaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConsultaContribuyenteHaciendaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CajaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ABRIRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CerrarCajaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReportarGastoOSalidaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportarIngresoOEntradaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClientesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CobroFacturasAbiertasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PagoFacturasPendientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearNuevoClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NCNotasCreditoToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearNotaCreditoToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerNotasCreditoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NDNotasDébitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearNotaDebitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnularNotaCreditoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerNotasDebitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProformasCotizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearNuevaProformaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerProformaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.PersonalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambioClaveUsuarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContingenciasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturarToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoricoDeVentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearProductoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SincronizarProductosLocalmente = New System.Windows.Forms.ToolStripMenuItem()
        Me.SincronizarProductosLocalmenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SincronizarClientesLocalmenteToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SincronizarTodoServidorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PantallaCodigoVariablesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFactura = New System.Windows.Forms.MenuStrip()
        Me.INVENTARIOSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoriasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnidadMedidaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocalizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.InventarioPrincipalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgregarProductoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrincipalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.EntradasSalidasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReportesInventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExistenciasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProntoAcabarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaltantesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreciosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambioPreciosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevoPrecioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevoPrecioToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambioPreciosHistoricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MovimientoProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MovimientoProductosCompuestosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteMovimientosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.UbicacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventarioBodegasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramaciónEventosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentosIncompletosReverzarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClientesToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturasIncompletasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotasCreditoIncompletasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotasDebitoIncompletasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProveedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturasCompraReverzarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotasCreditoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotasDebitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuInventarios = New System.Windows.Forms.MenuStrip()
        Me.PROVEDDORESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProveedorNuevoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpedienteProveedorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PagosVencidosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AbonosFacturasCreditoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.NCNotasCreditoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearNotaCreditoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerNotaCreditoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NDNotasDebitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearNotaDébitoFacturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnularNotaCréditoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerNotasDébitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PagarFacturaPendienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentosRecibidosCorreoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.AñadirFacturaCompraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistorialDeComprasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuProveedores = New System.Windows.Forms.MenuStrip()
        Me.CLIENTESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClienteNuevoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpedienteClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CobrosVencidosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AbonosFacturasCreditoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.NCNotasCreditoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearNotaCreditoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerNotasCreditoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearNotasDebitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnularNotasDebitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerNotasDebitoClientesToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PagarFacturaPendienteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.HistorialDeVentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuClientes = New System.Windows.Forms.MenuStrip()
        Me.UtilidadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CajaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CajaDiariaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistorialDeCajasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.MantenimientosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfiliadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfiliadosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturasPorAfiliadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MovimientosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetalleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EspecificoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RelaciónVentaVendedorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpServicioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpServicioRelaciónVentaVendedorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProrrataPreeliminarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentosEnviadosHaciendaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GastosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportarGastoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportarEntradaIngresoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfiguracionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsuariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpedienteUsuariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambioClaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsuariosConectadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametrosSistemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametrosEmpresaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfCuentasFormaPagoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BitacoraEventosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestRomanasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TiendaVirtualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestionarStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SolicitarAyudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.CerrarSesiónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUtilidades = New System.Windows.Forms.MenuStrip()
        Me.logoempresaclientes = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.PANELTACTILToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblMensajeMasivoImportanteNoUrgente = New System.Windows.Forms.Label()
        Me.lblCerrarMensajeMasivo = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIconAlerta = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.imageModoConexion = New System.Windows.Forms.PictureBox()
        Me.TimerSincronizacionRemota = New System.Windows.Forms.Timer(Me.components)
        Me.pic_box_logo_pv = New System.Windows.Forms.PictureBox()
        Me.pic_fb = New System.Windows.Forms.PictureBox()
        Me.pic_yt = New System.Windows.Forms.PictureBox()
        Me.pic_link = New System.Windows.Forms.PictureBox()
        Me.pic_ws = New System.Windows.Forms.PictureBox()
        Me.MenuFactura.SuspendLayout()
        Me.MenuInventarios.SuspendLayout()
        Me.MenuProveedores.SuspendLayout()
        Me.MenuClientes.SuspendLayout()
        Me.MenuUtilidades.SuspendLayout()
        CType(Me.logoempresaclientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.imageModoConexion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_box_logo_pv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_fb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_yt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_link, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_ws, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FACTURARToolStripMenuItem
        '
        Me.FACTURARToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CrearFacturaToolStripMenuItem, Me.ConsultaDocHaciendaToolStripMenuItem, Me.CajaToolStripMenuItem1, Me.ClientesToolStripMenuItem1, Me.NCNotasCreditoToolStripMenuItem2, Me.NDNotasDébitoToolStripMenuItem, Me.ProformasCotizacionesToolStripMenuItem, Me.ToolStripSeparator13, Me.PersonalToolStripMenuItem, Me.ToolStripSeparator15, Me.ToolStripMenuItem2, Me.ContingenciasToolStripMenuItem})
        Me.FACTURARToolStripMenuItem.Image = CType(resources.GetObject("FACTURARToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FACTURARToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FACTURARToolStripMenuItem.Name = "FACTURARToolStripMenuItem"
        Me.FACTURARToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FACTURARToolStripMenuItem.Size = New System.Drawing.Size(168, 70)
        Me.FACTURARToolStripMenuItem.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        Me.FACTURARToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'CrearFacturaToolStripMenuItem
        '
        Me.CrearFacturaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlantillaClasicaToolStripMenuItem, Me.PlantillaGrandeToolStripMenuItem, Me.PantallaCodigoVariablesToolStripMenuItem, Me.PantallaTáctilToolStripMenuItem, Me.PantallaOtrasMonedasToolStripMenuItem, Me.ConsultaPreciosToolStripMenuItem, Me.PlantillaSimplificadaToolStripMenuItem})
        Me.CrearFacturaToolStripMenuItem.Name = "CrearFacturaToolStripMenuItem"
        Me.CrearFacturaToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CrearFacturaToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.CrearFacturaToolStripMenuItem.Text = "Crear Factura"
        '
        'PlantillaClasicaToolStripMenuItem
        '
        Me.PlantillaClasicaToolStripMenuItem.Name = "PlantillaClasicaToolStripMenuItem"
        Me.PlantillaClasicaToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.PlantillaClasicaToolStripMenuItem.Text = "[F1] Plantilla Clasica"
        '
        'PlantillaGrandeToolStripMenuItem
        '
        Me.PlantillaGrandeToolStripMenuItem.Name = "PlantillaGrandeToolStripMenuItem"
        Me.PlantillaGrandeToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.PlantillaGrandeToolStripMenuItem.Text = "[F2] Plantilla Grande"
        '
        'PantallaCodigoVariablesToolStripMenuItem
        '
        Me.PantallaCodigoVariablesToolStripMenuItem.Name = "PantallaCodigoVariablesToolStripMenuItem"
        Me.PantallaCodigoVariablesToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.PantallaCodigoVariablesToolStripMenuItem.Text = "[F3] Pantalla Codigo Variables"
        '
        'PantallaTáctilToolStripMenuItem
        '
        Me.PantallaTáctilToolStripMenuItem.Name = "PantallaTáctilToolStripMenuItem"
        Me.PantallaTáctilToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.PantallaTáctilToolStripMenuItem.Text = "Pantalla Táctil"
        '
        'PantallaOtrasMonedasToolStripMenuItem
        '
        Me.PantallaOtrasMonedasToolStripMenuItem.Name = "PantallaOtrasMonedasToolStripMenuItem"
        Me.PantallaOtrasMonedasToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.PantallaOtrasMonedasToolStripMenuItem.Text = "Pantalla Otras Monedas"
        '
        'ConsultaPreciosToolStripMenuItem
        '
        Me.ConsultaPreciosToolStripMenuItem.Name = "ConsultaPreciosToolStripMenuItem"
        Me.ConsultaPreciosToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.ConsultaPreciosToolStripMenuItem.Text = "Consulta Precios"
        '
        'PlantillaSimplificadaToolStripMenuItem
        '
        Me.PlantillaSimplificadaToolStripMenuItem.Name = "PlantillaSimplificadaToolStripMenuItem"
        Me.PlantillaSimplificadaToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.PlantillaSimplificadaToolStripMenuItem.Text = "Plantilla Simplificada"
        '
        'ConsultaDocHaciendaToolStripMenuItem
        '
        Me.ConsultaDocHaciendaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerEstatusHaciendaToolStripMenuItem1, Me.RecepciónXMLToolStripMenuItem, Me.ConsultaContribuyenteHaciendaToolStripMenuItem})
        Me.ConsultaDocHaciendaToolStripMenuItem.Name = "ConsultaDocHaciendaToolStripMenuItem"
        Me.ConsultaDocHaciendaToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ConsultaDocHaciendaToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.ConsultaDocHaciendaToolStripMenuItem.Text = "Documentos Electrónicos DGT"
        '
        'VerEstatusHaciendaToolStripMenuItem1
        '
        Me.VerEstatusHaciendaToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AToolStripMenuItem, Me.RechazadosToolStripMenuItem, Me.PendientesDeRespuestaToolStripMenuItem})
        Me.VerEstatusHaciendaToolStripMenuItem1.Name = "VerEstatusHaciendaToolStripMenuItem1"
        Me.VerEstatusHaciendaToolStripMenuItem1.Size = New System.Drawing.Size(253, 22)
        Me.VerEstatusHaciendaToolStripMenuItem1.Text = "Ver Documentos Enviados"
        '
        'AToolStripMenuItem
        '
        Me.AToolStripMenuItem.Name = "AToolStripMenuItem"
        Me.AToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.AToolStripMenuItem.Text = "Aceptados"
        '
        'RechazadosToolStripMenuItem
        '
        Me.RechazadosToolStripMenuItem.Name = "RechazadosToolStripMenuItem"
        Me.RechazadosToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.RechazadosToolStripMenuItem.Text = "Rechazados"
        '
        'PendientesDeRespuestaToolStripMenuItem
        '
        Me.PendientesDeRespuestaToolStripMenuItem.Name = "PendientesDeRespuestaToolStripMenuItem"
        Me.PendientesDeRespuestaToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.PendientesDeRespuestaToolStripMenuItem.Text = "Pendientes de Respuesta"
        '
        'RecepciónXMLToolStripMenuItem
        '
        Me.RecepciónXMLToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnviarConfirmaciónDGTToolStripMenuItem, Me.EnvioToolStripMenuItem, Me.PendientesDeRespuestaToolStripMenuItem1, Me.CToolStripMenuItem})
        Me.RecepciónXMLToolStripMenuItem.Name = "RecepciónXMLToolStripMenuItem"
        Me.RecepciónXMLToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RecepciónXMLToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.RecepciónXMLToolStripMenuItem.Text = "Recepción"
        '
        'EnviarConfirmaciónDGTToolStripMenuItem
        '
        Me.EnviarConfirmaciónDGTToolStripMenuItem.Name = "EnviarConfirmaciónDGTToolStripMenuItem"
        Me.EnviarConfirmaciónDGTToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.EnviarConfirmaciónDGTToolStripMenuItem.Text = "Enviar Confirmación a DGT"
        '
        'EnvioToolStripMenuItem
        '
        Me.EnvioToolStripMenuItem.Name = "EnvioToolStripMenuItem"
        Me.EnvioToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.EnvioToolStripMenuItem.Text = "Enviar Confirmación a DGT (Multiples)"
        '
        'PendientesDeRespuestaToolStripMenuItem1
        '
        Me.PendientesDeRespuestaToolStripMenuItem1.Name = "PendientesDeRespuestaToolStripMenuItem1"
        Me.PendientesDeRespuestaToolStripMenuItem1.Size = New System.Drawing.Size(277, 22)
        Me.PendientesDeRespuestaToolStripMenuItem1.Text = "Pendientes de Respuesta"
        '
        'CToolStripMenuItem
        '
        Me.CToolStripMenuItem.Name = "CToolStripMenuItem"
        Me.CToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.CToolStripMenuItem.Text = "Consulta XML enviados"
        '
        'ConsultaContribuyenteHaciendaToolStripMenuItem
        '
        Me.ConsultaContribuyenteHaciendaToolStripMenuItem.Name = "ConsultaContribuyenteHaciendaToolStripMenuItem"
        Me.ConsultaContribuyenteHaciendaToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.ConsultaContribuyenteHaciendaToolStripMenuItem.Text = "Consulta Contribuyente Hacienda"
        '
        'CajaToolStripMenuItem1
        '
        Me.CajaToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ABRIRToolStripMenuItem, Me.CerrarCajaToolStripMenuItem, Me.ToolStripSeparator14, Me.ReportarGastoOSalidaToolStripMenuItem, Me.ReportarIngresoOEntradaToolStripMenuItem})
        Me.CajaToolStripMenuItem1.Name = "CajaToolStripMenuItem1"
        Me.CajaToolStripMenuItem1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CajaToolStripMenuItem1.Size = New System.Drawing.Size(235, 22)
        Me.CajaToolStripMenuItem1.Text = "Caja   "
        '
        'ABRIRToolStripMenuItem
        '
        Me.ABRIRToolStripMenuItem.Name = "ABRIRToolStripMenuItem"
        Me.ABRIRToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ABRIRToolStripMenuItem.Text = "Abrir Caja"
        '
        'CerrarCajaToolStripMenuItem
        '
        Me.CerrarCajaToolStripMenuItem.Name = "CerrarCajaToolStripMenuItem"
        Me.CerrarCajaToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.CerrarCajaToolStripMenuItem.Text = "Cerrar Caja"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(211, 6)
        '
        'ReportarGastoOSalidaToolStripMenuItem
        '
        Me.ReportarGastoOSalidaToolStripMenuItem.Name = "ReportarGastoOSalidaToolStripMenuItem"
        Me.ReportarGastoOSalidaToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ReportarGastoOSalidaToolStripMenuItem.Text = "Reportar Gasto o Salida"
        '
        'ReportarIngresoOEntradaToolStripMenuItem
        '
        Me.ReportarIngresoOEntradaToolStripMenuItem.Name = "ReportarIngresoOEntradaToolStripMenuItem"
        Me.ReportarIngresoOEntradaToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ReportarIngresoOEntradaToolStripMenuItem.Text = "Reportar Ingreso o Entrada"
        '
        'ClientesToolStripMenuItem1
        '
        Me.ClientesToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CobroFacturasAbiertasToolStripMenuItem, Me.PagoFacturasPendientesToolStripMenuItem, Me.CrearNuevoClienteToolStripMenuItem, Me.ToolStripMenuItem3})
        Me.ClientesToolStripMenuItem1.Name = "ClientesToolStripMenuItem1"
        Me.ClientesToolStripMenuItem1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClientesToolStripMenuItem1.Size = New System.Drawing.Size(235, 22)
        Me.ClientesToolStripMenuItem1.Text = "Clientes"
        '
        'CobroFacturasAbiertasToolStripMenuItem
        '
        Me.CobroFacturasAbiertasToolStripMenuItem.Name = "CobroFacturasAbiertasToolStripMenuItem"
        Me.CobroFacturasAbiertasToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.CobroFacturasAbiertasToolStripMenuItem.Text = "Cobro Facturas Abiertas"
        '
        'PagoFacturasPendientesToolStripMenuItem
        '
        Me.PagoFacturasPendientesToolStripMenuItem.Name = "PagoFacturasPendientesToolStripMenuItem"
        Me.PagoFacturasPendientesToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.PagoFacturasPendientesToolStripMenuItem.Text = "Pago Facturas Pendientes"
        '
        'CrearNuevoClienteToolStripMenuItem
        '
        Me.CrearNuevoClienteToolStripMenuItem.Name = "CrearNuevoClienteToolStripMenuItem"
        Me.CrearNuevoClienteToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.CrearNuevoClienteToolStripMenuItem.Text = "Cliente Nuevo"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItem3.Text = "Historial de Ventas"
        '
        'NCNotasCreditoToolStripMenuItem2
        '
        Me.NCNotasCreditoToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CrearNotaCreditoToolStripMenuItem2, Me.VerNotasCreditoToolStripMenuItem1})
        Me.NCNotasCreditoToolStripMenuItem2.Name = "NCNotasCreditoToolStripMenuItem2"
        Me.NCNotasCreditoToolStripMenuItem2.Size = New System.Drawing.Size(235, 22)
        Me.NCNotasCreditoToolStripMenuItem2.Text = "NC Notas Crédito"
        '
        'CrearNotaCreditoToolStripMenuItem2
        '
        Me.CrearNotaCreditoToolStripMenuItem2.Name = "CrearNotaCreditoToolStripMenuItem2"
        Me.CrearNotaCreditoToolStripMenuItem2.Size = New System.Drawing.Size(173, 22)
        Me.CrearNotaCreditoToolStripMenuItem2.Text = "Crear Nota Crédito"
        '
        'VerNotasCreditoToolStripMenuItem1
        '
        Me.VerNotasCreditoToolStripMenuItem1.Name = "VerNotasCreditoToolStripMenuItem1"
        Me.VerNotasCreditoToolStripMenuItem1.Size = New System.Drawing.Size(173, 22)
        Me.VerNotasCreditoToolStripMenuItem1.Text = "Ver Notas Crédito"
        '
        'NDNotasDébitoToolStripMenuItem
        '
        Me.NDNotasDébitoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CrearNotaDebitoToolStripMenuItem, Me.AnularNotaCreditoToolStripMenuItem, Me.VerNotasDebitoToolStripMenuItem})
        Me.NDNotasDébitoToolStripMenuItem.Name = "NDNotasDébitoToolStripMenuItem"
        Me.NDNotasDébitoToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.NDNotasDébitoToolStripMenuItem.Text = "ND Notas Débito"
        '
        'CrearNotaDebitoToolStripMenuItem
        '
        Me.CrearNotaDebitoToolStripMenuItem.Name = "CrearNotaDebitoToolStripMenuItem"
        Me.CrearNotaDebitoToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.CrearNotaDebitoToolStripMenuItem.Text = "Crear Nota Débito Factura"
        '
        'AnularNotaCreditoToolStripMenuItem
        '
        Me.AnularNotaCreditoToolStripMenuItem.Name = "AnularNotaCreditoToolStripMenuItem"
        Me.AnularNotaCreditoToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AnularNotaCreditoToolStripMenuItem.Text = "Anular Nota Crédito"
        '
        'VerNotasDebitoToolStripMenuItem
        '
        Me.VerNotasDebitoToolStripMenuItem.Name = "VerNotasDebitoToolStripMenuItem"
        Me.VerNotasDebitoToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.VerNotasDebitoToolStripMenuItem.Text = "Ver Notas Débito"
        '
        'ProformasCotizacionesToolStripMenuItem
        '
        Me.ProformasCotizacionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CrearNuevaProformaToolStripMenuItem, Me.VerProformaToolStripMenuItem})
        Me.ProformasCotizacionesToolStripMenuItem.Name = "ProformasCotizacionesToolStripMenuItem"
        Me.ProformasCotizacionesToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.ProformasCotizacionesToolStripMenuItem.Text = "Proformas - Cotizaciones"
        '
        'CrearNuevaProformaToolStripMenuItem
        '
        Me.CrearNuevaProformaToolStripMenuItem.Name = "CrearNuevaProformaToolStripMenuItem"
        Me.CrearNuevaProformaToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.CrearNuevaProformaToolStripMenuItem.Text = "Crear Nueva Proforma"
        '
        'VerProformaToolStripMenuItem
        '
        Me.VerProformaToolStripMenuItem.Name = "VerProformaToolStripMenuItem"
        Me.VerProformaToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.VerProformaToolStripMenuItem.Text = "Ver Proforma"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(232, 6)
        '
        'PersonalToolStripMenuItem
        '
        Me.PersonalToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CambioClaveUsuarioToolStripMenuItem})
        Me.PersonalToolStripMenuItem.Name = "PersonalToolStripMenuItem"
        Me.PersonalToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PersonalToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.PersonalToolStripMenuItem.Text = "Personal"
        '
        'CambioClaveUsuarioToolStripMenuItem
        '
        Me.CambioClaveUsuarioToolStripMenuItem.Name = "CambioClaveUsuarioToolStripMenuItem"
        Me.CambioClaveUsuarioToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CambioClaveUsuarioToolStripMenuItem.Text = "Cambio clave usuario"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(232, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItem2.Text = "Cerrar Sesión"
        '
        'ContingenciasToolStripMenuItem
        '
        Me.ContingenciasToolStripMenuItem.Checked = True
        Me.ContingenciasToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ContingenciasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FacturarToolStripMenuItem1, Me.HistoricoDeVentasToolStripMenuItem, Me.CrearClienteToolStripMenuItem, Me.VerClientesToolStripMenuItem, Me.CrearProductoToolStripMenuItem, Me.VerProductosToolStripMenuItem, Me.SincronizarProductosLocalmente, Me.SincronizarTodoServidorToolStripMenuItem, Me.PantallaCodigoVariablesToolStripMenuItem1})
        Me.ContingenciasToolStripMenuItem.Name = "ContingenciasToolStripMenuItem"
        Me.ContingenciasToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.ContingenciasToolStripMenuItem.Text = "Contingencias"
        Me.ContingenciasToolStripMenuItem.Visible = False
        '
        'FacturarToolStripMenuItem1
        '
        Me.FacturarToolStripMenuItem1.Name = "FacturarToolStripMenuItem1"
        Me.FacturarToolStripMenuItem1.Size = New System.Drawing.Size(222, 22)
        Me.FacturarToolStripMenuItem1.Text = "Facturar"
        '
        'HistoricoDeVentasToolStripMenuItem
        '
        Me.HistoricoDeVentasToolStripMenuItem.Name = "HistoricoDeVentasToolStripMenuItem"
        Me.HistoricoDeVentasToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.HistoricoDeVentasToolStripMenuItem.Text = "Historico de Ventas"
        '
        'CrearClienteToolStripMenuItem
        '
        Me.CrearClienteToolStripMenuItem.Name = "CrearClienteToolStripMenuItem"
        Me.CrearClienteToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.CrearClienteToolStripMenuItem.Text = "Crear Cliente"
        '
        'VerClientesToolStripMenuItem
        '
        Me.VerClientesToolStripMenuItem.Name = "VerClientesToolStripMenuItem"
        Me.VerClientesToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.VerClientesToolStripMenuItem.Text = "Ver Clientes"
        '
        'CrearProductoToolStripMenuItem
        '
        Me.CrearProductoToolStripMenuItem.Name = "CrearProductoToolStripMenuItem"
        Me.CrearProductoToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.CrearProductoToolStripMenuItem.Text = "Crear Producto"
        '
        'VerProductosToolStripMenuItem
        '
        Me.VerProductosToolStripMenuItem.Name = "VerProductosToolStripMenuItem"
        Me.VerProductosToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.VerProductosToolStripMenuItem.Text = "Ver Productos"
        '
        'SincronizarProductosLocalmente
        '
        Me.SincronizarProductosLocalmente.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SincronizarProductosLocalmenteToolStripMenuItem, Me.SincronizarClientesLocalmenteToolStripMenuItem2})
        Me.SincronizarProductosLocalmente.Name = "SincronizarProductosLocalmente"
        Me.SincronizarProductosLocalmente.Size = New System.Drawing.Size(222, 22)
        Me.SincronizarProductosLocalmente.Text = "Sincronizar datos locales"
        '
        'SincronizarProductosLocalmenteToolStripMenuItem
        '
        Me.SincronizarProductosLocalmenteToolStripMenuItem.Name = "SincronizarProductosLocalmenteToolStripMenuItem"
        Me.SincronizarProductosLocalmenteToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.SincronizarProductosLocalmenteToolStripMenuItem.Text = "Productos"
        '
        'SincronizarClientesLocalmenteToolStripMenuItem2
        '
        Me.SincronizarClientesLocalmenteToolStripMenuItem2.Name = "SincronizarClientesLocalmenteToolStripMenuItem2"
        Me.SincronizarClientesLocalmenteToolStripMenuItem2.Size = New System.Drawing.Size(128, 22)
        Me.SincronizarClientesLocalmenteToolStripMenuItem2.Text = "Clientes"
        '
        'SincronizarTodoServidorToolStripMenuItem
        '
        Me.SincronizarTodoServidorToolStripMenuItem.Name = "SincronizarTodoServidorToolStripMenuItem"
        Me.SincronizarTodoServidorToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.SincronizarTodoServidorToolStripMenuItem.Text = "Sincronizar Servidor ( Todo )"
        '
        'PantallaCodigoVariablesToolStripMenuItem1
        '
        Me.PantallaCodigoVariablesToolStripMenuItem1.Name = "PantallaCodigoVariablesToolStripMenuItem1"
        Me.PantallaCodigoVariablesToolStripMenuItem1.Size = New System.Drawing.Size(222, 22)
        Me.PantallaCodigoVariablesToolStripMenuItem1.Text = "Pantalla Codigo Variable"
        '
        'MenuFactura
        '
        Me.MenuFactura.BackColor = System.Drawing.Color.Transparent
        Me.MenuFactura.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuFactura.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FACTURARToolStripMenuItem})
        Me.MenuFactura.Location = New System.Drawing.Point(0, 0)
        Me.MenuFactura.Name = "MenuFactura"
        Me.MenuFactura.Size = New System.Drawing.Size(957, 74)
        Me.MenuFactura.TabIndex = 3
        Me.MenuFactura.Text = "MenuFacturar"
        Me.MenuFactura.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'INVENTARIOSToolStripMenuItem
        '
        Me.INVENTARIOSToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CategoriasToolStripMenuItem, Me.UnidadMedidaToolStripMenuItem, Me.LocalizacionesToolStripMenuItem, Me.ToolStripSeparator1, Me.InventarioPrincipalToolStripMenuItem, Me.ToolStripSeparator2, Me.UbicacionesToolStripMenuItem, Me.ProgramaciónEventosToolStripMenuItem, Me.DocumentosIncompletosReverzarToolStripMenuItem})
        Me.INVENTARIOSToolStripMenuItem.Image = CType(resources.GetObject("INVENTARIOSToolStripMenuItem.Image"), System.Drawing.Image)
        Me.INVENTARIOSToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.INVENTARIOSToolStripMenuItem.Name = "INVENTARIOSToolStripMenuItem"
        Me.INVENTARIOSToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INVENTARIOSToolStripMenuItem.Size = New System.Drawing.Size(167, 69)
        Me.INVENTARIOSToolStripMenuItem.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        Me.INVENTARIOSToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'CategoriasToolStripMenuItem
        '
        Me.CategoriasToolStripMenuItem.CheckOnClick = True
        Me.CategoriasToolStripMenuItem.Name = "CategoriasToolStripMenuItem"
        Me.CategoriasToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CategoriasToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.CategoriasToolStripMenuItem.Text = "Categorías"
        '
        'UnidadMedidaToolStripMenuItem
        '
        Me.UnidadMedidaToolStripMenuItem.Name = "UnidadMedidaToolStripMenuItem"
        Me.UnidadMedidaToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UnidadMedidaToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.UnidadMedidaToolStripMenuItem.Text = "Unidad Medida"
        '
        'LocalizacionesToolStripMenuItem
        '
        Me.LocalizacionesToolStripMenuItem.Name = "LocalizacionesToolStripMenuItem"
        Me.LocalizacionesToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LocalizacionesToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.LocalizacionesToolStripMenuItem.Text = "Localizaciones"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(269, 6)
        '
        'InventarioPrincipalToolStripMenuItem
        '
        Me.InventarioPrincipalToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AgregarProductoToolStripMenuItem, Me.PrincipalToolStripMenuItem, Me.ToolStripSeparator11, Me.EntradasSalidasToolStripMenuItem, Me.ToolStripSeparator12, Me.ReportesInventarioToolStripMenuItem, Me.ReporteMovimientosToolStripMenuItem})
        Me.InventarioPrincipalToolStripMenuItem.Name = "InventarioPrincipalToolStripMenuItem"
        Me.InventarioPrincipalToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InventarioPrincipalToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.InventarioPrincipalToolStripMenuItem.Text = "Inventario Principal"
        '
        'AgregarProductoToolStripMenuItem
        '
        Me.AgregarProductoToolStripMenuItem.Name = "AgregarProductoToolStripMenuItem"
        Me.AgregarProductoToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.AgregarProductoToolStripMenuItem.Text = "Producto Nuevo"
        '
        'PrincipalToolStripMenuItem
        '
        Me.PrincipalToolStripMenuItem.Name = "PrincipalToolStripMenuItem"
        Me.PrincipalToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PrincipalToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.PrincipalToolStripMenuItem.Text = "Inventario Principal"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(185, 6)
        '
        'EntradasSalidasToolStripMenuItem
        '
        Me.EntradasSalidasToolStripMenuItem.Name = "EntradasSalidasToolStripMenuItem"
        Me.EntradasSalidasToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EntradasSalidasToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.EntradasSalidasToolStripMenuItem.Text = "Entradas | Salidas"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(185, 6)
        '
        'ReportesInventarioToolStripMenuItem
        '
        Me.ReportesInventarioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExistenciasToolStripMenuItem, Me.PreciosToolStripMenuItem, Me.MovimientoProductosToolStripMenuItem, Me.MovimientoProductosCompuestosToolStripMenuItem})
        Me.ReportesInventarioToolStripMenuItem.Name = "ReportesInventarioToolStripMenuItem"
        Me.ReportesInventarioToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ReportesInventarioToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.ReportesInventarioToolStripMenuItem.Text = "Reportes Inventario"
        '
        'ExistenciasToolStripMenuItem
        '
        Me.ExistenciasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActualToolStripMenuItem, Me.ProntoAcabarToolStripMenuItem, Me.FaltantesToolStripMenuItem})
        Me.ExistenciasToolStripMenuItem.Name = "ExistenciasToolStripMenuItem"
        Me.ExistenciasToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.ExistenciasToolStripMenuItem.Text = "Existencias"
        '
        'ActualToolStripMenuItem
        '
        Me.ActualToolStripMenuItem.Name = "ActualToolStripMenuItem"
        Me.ActualToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ActualToolStripMenuItem.Text = "Actual"
        '
        'ProntoAcabarToolStripMenuItem
        '
        Me.ProntoAcabarToolStripMenuItem.Name = "ProntoAcabarToolStripMenuItem"
        Me.ProntoAcabarToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ProntoAcabarToolStripMenuItem.Text = "Pronto acabar"
        '
        'FaltantesToolStripMenuItem
        '
        Me.FaltantesToolStripMenuItem.Name = "FaltantesToolStripMenuItem"
        Me.FaltantesToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.FaltantesToolStripMenuItem.Text = "Faltantes"
        '
        'PreciosToolStripMenuItem
        '
        Me.PreciosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CambioPreciosToolStripMenuItem, Me.CambioPreciosHistoricoToolStripMenuItem})
        Me.PreciosToolStripMenuItem.Name = "PreciosToolStripMenuItem"
        Me.PreciosToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.PreciosToolStripMenuItem.Text = "Precios"
        '
        'CambioPreciosToolStripMenuItem
        '
        Me.CambioPreciosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoPrecioToolStripMenuItem, Me.NuevoPrecioToolStripMenuItem1})
        Me.CambioPreciosToolStripMenuItem.Name = "CambioPreciosToolStripMenuItem"
        Me.CambioPreciosToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.CambioPreciosToolStripMenuItem.Text = "Cambio Precios"
        '
        'NuevoPrecioToolStripMenuItem
        '
        Me.NuevoPrecioToolStripMenuItem.Name = "NuevoPrecioToolStripMenuItem"
        Me.NuevoPrecioToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.NuevoPrecioToolStripMenuItem.Text = "Nuevo Precio +"
        '
        'NuevoPrecioToolStripMenuItem1
        '
        Me.NuevoPrecioToolStripMenuItem1.Name = "NuevoPrecioToolStripMenuItem1"
        Me.NuevoPrecioToolStripMenuItem1.Size = New System.Drawing.Size(156, 22)
        Me.NuevoPrecioToolStripMenuItem1.Text = "Nuevo Precio -"
        '
        'CambioPreciosHistoricoToolStripMenuItem
        '
        Me.CambioPreciosHistoricoToolStripMenuItem.Name = "CambioPreciosHistoricoToolStripMenuItem"
        Me.CambioPreciosHistoricoToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.CambioPreciosHistoricoToolStripMenuItem.Text = "Cambio Precios Historico"
        '
        'MovimientoProductosToolStripMenuItem
        '
        Me.MovimientoProductosToolStripMenuItem.Name = "MovimientoProductosToolStripMenuItem"
        Me.MovimientoProductosToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.MovimientoProductosToolStripMenuItem.Text = "Movimiento Productos"
        '
        'MovimientoProductosCompuestosToolStripMenuItem
        '
        Me.MovimientoProductosCompuestosToolStripMenuItem.Name = "MovimientoProductosCompuestosToolStripMenuItem"
        Me.MovimientoProductosCompuestosToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.MovimientoProductosCompuestosToolStripMenuItem.Text = "Movimiento Productos Compuestos"
        '
        'ReporteMovimientosToolStripMenuItem
        '
        Me.ReporteMovimientosToolStripMenuItem.Name = "ReporteMovimientosToolStripMenuItem"
        Me.ReporteMovimientosToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ReporteMovimientosToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.ReporteMovimientosToolStripMenuItem.Text = "Reporte Movimientos"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(269, 6)
        '
        'UbicacionesToolStripMenuItem
        '
        Me.UbicacionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InventarioBodegasToolStripMenuItem})
        Me.UbicacionesToolStripMenuItem.Name = "UbicacionesToolStripMenuItem"
        Me.UbicacionesToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UbicacionesToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.UbicacionesToolStripMenuItem.Text = "Ubicaciones"
        '
        'InventarioBodegasToolStripMenuItem
        '
        Me.InventarioBodegasToolStripMenuItem.Name = "InventarioBodegasToolStripMenuItem"
        Me.InventarioBodegasToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InventarioBodegasToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.InventarioBodegasToolStripMenuItem.Text = "Inventario Bodegas"
        '
        'ProgramaciónEventosToolStripMenuItem
        '
        Me.ProgramaciónEventosToolStripMenuItem.Name = "ProgramaciónEventosToolStripMenuItem"
        Me.ProgramaciónEventosToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.ProgramaciónEventosToolStripMenuItem.Text = "Programación Eventos"
        '
        'DocumentosIncompletosReverzarToolStripMenuItem
        '
        Me.DocumentosIncompletosReverzarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClientesToolStripMenuItem2, Me.ProveedoresToolStripMenuItem})
        Me.DocumentosIncompletosReverzarToolStripMenuItem.Name = "DocumentosIncompletosReverzarToolStripMenuItem"
        Me.DocumentosIncompletosReverzarToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.DocumentosIncompletosReverzarToolStripMenuItem.Text = "Documentos Incompletos ( Reverzar )"
        '
        'ClientesToolStripMenuItem2
        '
        Me.ClientesToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FacturasIncompletasToolStripMenuItem, Me.NotasCreditoIncompletasToolStripMenuItem, Me.NotasDebitoIncompletasToolStripMenuItem})
        Me.ClientesToolStripMenuItem2.Name = "ClientesToolStripMenuItem2"
        Me.ClientesToolStripMenuItem2.Size = New System.Drawing.Size(218, 22)
        Me.ClientesToolStripMenuItem2.Text = "Doc Clientes (Reverzar)"
        '
        'FacturasIncompletasToolStripMenuItem
        '
        Me.FacturasIncompletasToolStripMenuItem.Name = "FacturasIncompletasToolStripMenuItem"
        Me.FacturasIncompletasToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.FacturasIncompletasToolStripMenuItem.Text = "Facturas Venta Incompletas "
        '
        'NotasCreditoIncompletasToolStripMenuItem
        '
        Me.NotasCreditoIncompletasToolStripMenuItem.Name = "NotasCreditoIncompletasToolStripMenuItem"
        Me.NotasCreditoIncompletasToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.NotasCreditoIncompletasToolStripMenuItem.Text = "Notas Credito Incompletas"
        '
        'NotasDebitoIncompletasToolStripMenuItem
        '
        Me.NotasDebitoIncompletasToolStripMenuItem.Name = "NotasDebitoIncompletasToolStripMenuItem"
        Me.NotasDebitoIncompletasToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.NotasDebitoIncompletasToolStripMenuItem.Text = "Notas Debito Incompletas"
        '
        'ProveedoresToolStripMenuItem
        '
        Me.ProveedoresToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FacturasCompraReverzarToolStripMenuItem, Me.NotasCreditoToolStripMenuItem, Me.NotasDebitoToolStripMenuItem})
        Me.ProveedoresToolStripMenuItem.Name = "ProveedoresToolStripMenuItem"
        Me.ProveedoresToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ProveedoresToolStripMenuItem.Text = "Doc Proveedores (Reverzar)"
        '
        'FacturasCompraReverzarToolStripMenuItem
        '
        Me.FacturasCompraReverzarToolStripMenuItem.Name = "FacturasCompraReverzarToolStripMenuItem"
        Me.FacturasCompraReverzarToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.FacturasCompraReverzarToolStripMenuItem.Text = "Facturas Compra Incompletas"
        '
        'NotasCreditoToolStripMenuItem
        '
        Me.NotasCreditoToolStripMenuItem.Name = "NotasCreditoToolStripMenuItem"
        Me.NotasCreditoToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.NotasCreditoToolStripMenuItem.Text = "Notas Credito Incompletas"
        '
        'NotasDebitoToolStripMenuItem
        '
        Me.NotasDebitoToolStripMenuItem.Name = "NotasDebitoToolStripMenuItem"
        Me.NotasDebitoToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.NotasDebitoToolStripMenuItem.Text = "Notas Debito Incompletas"
        '
        'MenuInventarios
        '
        Me.MenuInventarios.BackColor = System.Drawing.Color.Transparent
        Me.MenuInventarios.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuInventarios.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.INVENTARIOSToolStripMenuItem})
        Me.MenuInventarios.Location = New System.Drawing.Point(0, 74)
        Me.MenuInventarios.Name = "MenuInventarios"
        Me.MenuInventarios.Size = New System.Drawing.Size(957, 73)
        Me.MenuInventarios.TabIndex = 0
        Me.MenuInventarios.Text = "MenuStrip1"
        Me.MenuInventarios.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical90
        '
        'PROVEDDORESToolStripMenuItem
        '
        Me.PROVEDDORESToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProveedorNuevoToolStripMenuItem, Me.ExpedienteProveedorToolStripMenuItem, Me.PagosVencidosToolStripMenuItem, Me.ToolStripSeparator3, Me.AbonosFacturasCreditoToolStripMenuItem, Me.ToolStripSeparator4, Me.NCNotasCreditoToolStripMenuItem, Me.NDNotasDebitoToolStripMenuItem, Me.PagarFacturaPendienteToolStripMenuItem, Me.DocumentosRecibidosCorreoToolStripMenuItem, Me.ToolStripSeparator7, Me.AñadirFacturaCompraToolStripMenuItem, Me.HistorialDeComprasToolStripMenuItem})
        Me.PROVEDDORESToolStripMenuItem.Image = CType(resources.GetObject("PROVEDDORESToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PROVEDDORESToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PROVEDDORESToolStripMenuItem.Name = "PROVEDDORESToolStripMenuItem"
        Me.PROVEDDORESToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PROVEDDORESToolStripMenuItem.Size = New System.Drawing.Size(167, 69)
        Me.PROVEDDORESToolStripMenuItem.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        Me.PROVEDDORESToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ProveedorNuevoToolStripMenuItem
        '
        Me.ProveedorNuevoToolStripMenuItem.Name = "ProveedorNuevoToolStripMenuItem"
        Me.ProveedorNuevoToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.ProveedorNuevoToolStripMenuItem.Text = "Proveedor Nuevo"
        '
        'ExpedienteProveedorToolStripMenuItem
        '
        Me.ExpedienteProveedorToolStripMenuItem.Name = "ExpedienteProveedorToolStripMenuItem"
        Me.ExpedienteProveedorToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExpedienteProveedorToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.ExpedienteProveedorToolStripMenuItem.Text = "Expediente Proveedor"
        '
        'PagosVencidosToolStripMenuItem
        '
        Me.PagosVencidosToolStripMenuItem.Name = "PagosVencidosToolStripMenuItem"
        Me.PagosVencidosToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PagosVencidosToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.PagosVencidosToolStripMenuItem.Text = "Pagos Vencidos"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(232, 6)
        '
        'AbonosFacturasCreditoToolStripMenuItem
        '
        Me.AbonosFacturasCreditoToolStripMenuItem.Name = "AbonosFacturasCreditoToolStripMenuItem"
        Me.AbonosFacturasCreditoToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AbonosFacturasCreditoToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.AbonosFacturasCreditoToolStripMenuItem.Text = "Abonos Facturas Credito"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(232, 6)
        '
        'NCNotasCreditoToolStripMenuItem
        '
        Me.NCNotasCreditoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CrearNotaCreditoToolStripMenuItem1, Me.VerNotaCreditoToolStripMenuItem})
        Me.NCNotasCreditoToolStripMenuItem.Name = "NCNotasCreditoToolStripMenuItem"
        Me.NCNotasCreditoToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NCNotasCreditoToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.NCNotasCreditoToolStripMenuItem.Text = "NC Notas Credito"
        '
        'CrearNotaCreditoToolStripMenuItem1
        '
        Me.CrearNotaCreditoToolStripMenuItem1.Name = "CrearNotaCreditoToolStripMenuItem1"
        Me.CrearNotaCreditoToolStripMenuItem1.Size = New System.Drawing.Size(173, 22)
        Me.CrearNotaCreditoToolStripMenuItem1.Text = "Crear Nota Credito"
        '
        'VerNotaCreditoToolStripMenuItem
        '
        Me.VerNotaCreditoToolStripMenuItem.Name = "VerNotaCreditoToolStripMenuItem"
        Me.VerNotaCreditoToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.VerNotaCreditoToolStripMenuItem.Text = "Ver Nota Credito"
        '
        'NDNotasDebitoToolStripMenuItem
        '
        Me.NDNotasDebitoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CrearNotaDébitoFacturaToolStripMenuItem, Me.AnularNotaCréditoToolStripMenuItem, Me.VerNotasDébitoToolStripMenuItem})
        Me.NDNotasDebitoToolStripMenuItem.Name = "NDNotasDebitoToolStripMenuItem"
        Me.NDNotasDebitoToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.NDNotasDebitoToolStripMenuItem.Text = "ND Notas Debito"
        '
        'CrearNotaDébitoFacturaToolStripMenuItem
        '
        Me.CrearNotaDébitoFacturaToolStripMenuItem.Name = "CrearNotaDébitoFacturaToolStripMenuItem"
        Me.CrearNotaDébitoFacturaToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.CrearNotaDébitoFacturaToolStripMenuItem.Text = "Crear Nota Débito Factura"
        '
        'AnularNotaCréditoToolStripMenuItem
        '
        Me.AnularNotaCréditoToolStripMenuItem.Name = "AnularNotaCréditoToolStripMenuItem"
        Me.AnularNotaCréditoToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AnularNotaCréditoToolStripMenuItem.Text = "Anular Nota Crédito"
        '
        'VerNotasDébitoToolStripMenuItem
        '
        Me.VerNotasDébitoToolStripMenuItem.Name = "VerNotasDébitoToolStripMenuItem"
        Me.VerNotasDébitoToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.VerNotasDébitoToolStripMenuItem.Text = "Ver Notas Débito"
        '
        'PagarFacturaPendienteToolStripMenuItem
        '
        Me.PagarFacturaPendienteToolStripMenuItem.Name = "PagarFacturaPendienteToolStripMenuItem"
        Me.PagarFacturaPendienteToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PagarFacturaPendienteToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.PagarFacturaPendienteToolStripMenuItem.Text = "Pagar Factura Pendiente"
        '
        'DocumentosRecibidosCorreoToolStripMenuItem
        '
        Me.DocumentosRecibidosCorreoToolStripMenuItem.Name = "DocumentosRecibidosCorreoToolStripMenuItem"
        Me.DocumentosRecibidosCorreoToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DocumentosRecibidosCorreoToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.DocumentosRecibidosCorreoToolStripMenuItem.Text = "Documentos Recibidos Correo"
        Me.DocumentosRecibidosCorreoToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(232, 6)
        '
        'AñadirFacturaCompraToolStripMenuItem
        '
        Me.AñadirFacturaCompraToolStripMenuItem.Name = "AñadirFacturaCompraToolStripMenuItem"
        Me.AñadirFacturaCompraToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AñadirFacturaCompraToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.AñadirFacturaCompraToolStripMenuItem.Text = "Añadir Factura Compra"
        '
        'HistorialDeComprasToolStripMenuItem
        '
        Me.HistorialDeComprasToolStripMenuItem.Name = "HistorialDeComprasToolStripMenuItem"
        Me.HistorialDeComprasToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HistorialDeComprasToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.HistorialDeComprasToolStripMenuItem.Text = "Historial de Compras"
        '
        'MenuProveedores
        '
        Me.MenuProveedores.BackColor = System.Drawing.Color.Transparent
        Me.MenuProveedores.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuProveedores.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PROVEDDORESToolStripMenuItem})
        Me.MenuProveedores.Location = New System.Drawing.Point(0, 147)
        Me.MenuProveedores.Name = "MenuProveedores"
        Me.MenuProveedores.Size = New System.Drawing.Size(957, 73)
        Me.MenuProveedores.TabIndex = 1
        Me.MenuProveedores.Text = "MenuStrip2"
        Me.MenuProveedores.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical90
        '
        'CLIENTESToolStripMenuItem
        '
        Me.CLIENTESToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClienteNuevoToolStripMenuItem, Me.ExpedienteClienteToolStripMenuItem, Me.CobrosVencidosToolStripMenuItem, Me.ToolStripSeparator5, Me.AbonosFacturasCreditoToolStripMenuItem1, Me.ToolStripSeparator6, Me.NCNotasCreditoToolStripMenuItem1, Me.ToolStripMenuItem1, Me.PagarFacturaPendienteToolStripMenuItem1, Me.ToolStripSeparator8, Me.HistorialDeVentasToolStripMenuItem})
        Me.CLIENTESToolStripMenuItem.Image = CType(resources.GetObject("CLIENTESToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CLIENTESToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CLIENTESToolStripMenuItem.Name = "CLIENTESToolStripMenuItem"
        Me.CLIENTESToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CLIENTESToolStripMenuItem.Size = New System.Drawing.Size(167, 69)
        Me.CLIENTESToolStripMenuItem.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        Me.CLIENTESToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ClienteNuevoToolStripMenuItem
        '
        Me.ClienteNuevoToolStripMenuItem.Name = "ClienteNuevoToolStripMenuItem"
        Me.ClienteNuevoToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ClienteNuevoToolStripMenuItem.Text = "Cliente Nuevo"
        '
        'ExpedienteClienteToolStripMenuItem
        '
        Me.ExpedienteClienteToolStripMenuItem.Name = "ExpedienteClienteToolStripMenuItem"
        Me.ExpedienteClienteToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExpedienteClienteToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ExpedienteClienteToolStripMenuItem.Text = "Expediente Cliente"
        '
        'CobrosVencidosToolStripMenuItem
        '
        Me.CobrosVencidosToolStripMenuItem.Name = "CobrosVencidosToolStripMenuItem"
        Me.CobrosVencidosToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CobrosVencidosToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.CobrosVencidosToolStripMenuItem.Text = "Cobros Vencidos"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(205, 6)
        '
        'AbonosFacturasCreditoToolStripMenuItem1
        '
        Me.AbonosFacturasCreditoToolStripMenuItem1.Name = "AbonosFacturasCreditoToolStripMenuItem1"
        Me.AbonosFacturasCreditoToolStripMenuItem1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AbonosFacturasCreditoToolStripMenuItem1.Size = New System.Drawing.Size(208, 22)
        Me.AbonosFacturasCreditoToolStripMenuItem1.Text = "Abonos Facturas Credito"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(205, 6)
        '
        'NCNotasCreditoToolStripMenuItem1
        '
        Me.NCNotasCreditoToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CrearNotaCreditoToolStripMenuItem, Me.VerNotasCreditoToolStripMenuItem})
        Me.NCNotasCreditoToolStripMenuItem1.Name = "NCNotasCreditoToolStripMenuItem1"
        Me.NCNotasCreditoToolStripMenuItem1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NCNotasCreditoToolStripMenuItem1.Size = New System.Drawing.Size(208, 22)
        Me.NCNotasCreditoToolStripMenuItem1.Text = "NC Notas Credito"
        '
        'CrearNotaCreditoToolStripMenuItem
        '
        Me.CrearNotaCreditoToolStripMenuItem.Name = "CrearNotaCreditoToolStripMenuItem"
        Me.CrearNotaCreditoToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.CrearNotaCreditoToolStripMenuItem.Text = "Crear Nota Credito"
        '
        'VerNotasCreditoToolStripMenuItem
        '
        Me.VerNotasCreditoToolStripMenuItem.Name = "VerNotasCreditoToolStripMenuItem"
        Me.VerNotasCreditoToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.VerNotasCreditoToolStripMenuItem.Text = "Ver Notas Credito"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CrearNotasDebitoToolStripMenuItem, Me.AnularNotasDebitoToolStripMenuItem, Me.VerNotasDebitoClientesToolStripMenuItem4})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItem1.Text = "ND Notas Débito"
        '
        'CrearNotasDebitoToolStripMenuItem
        '
        Me.CrearNotasDebitoToolStripMenuItem.Name = "CrearNotasDebitoToolStripMenuItem"
        Me.CrearNotasDebitoToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.CrearNotasDebitoToolStripMenuItem.Text = "Crear Nota Débito Factura"
        '
        'AnularNotasDebitoToolStripMenuItem
        '
        Me.AnularNotasDebitoToolStripMenuItem.Name = "AnularNotasDebitoToolStripMenuItem"
        Me.AnularNotasDebitoToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AnularNotasDebitoToolStripMenuItem.Text = "Anular Nota Crédito"
        '
        'VerNotasDebitoClientesToolStripMenuItem4
        '
        Me.VerNotasDebitoClientesToolStripMenuItem4.Name = "VerNotasDebitoClientesToolStripMenuItem4"
        Me.VerNotasDebitoClientesToolStripMenuItem4.Size = New System.Drawing.Size(211, 22)
        Me.VerNotasDebitoClientesToolStripMenuItem4.Text = "Ver Notas Débito"
        '
        'PagarFacturaPendienteToolStripMenuItem1
        '
        Me.PagarFacturaPendienteToolStripMenuItem1.Name = "PagarFacturaPendienteToolStripMenuItem1"
        Me.PagarFacturaPendienteToolStripMenuItem1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PagarFacturaPendienteToolStripMenuItem1.Size = New System.Drawing.Size(208, 22)
        Me.PagarFacturaPendienteToolStripMenuItem1.Text = "Cobrar Factura Pendiente"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(205, 6)
        '
        'HistorialDeVentasToolStripMenuItem
        '
        Me.HistorialDeVentasToolStripMenuItem.Name = "HistorialDeVentasToolStripMenuItem"
        Me.HistorialDeVentasToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HistorialDeVentasToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.HistorialDeVentasToolStripMenuItem.Text = "Historial de Ventas"
        '
        'MenuClientes
        '
        Me.MenuClientes.BackColor = System.Drawing.Color.Transparent
        Me.MenuClientes.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuClientes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CLIENTESToolStripMenuItem})
        Me.MenuClientes.Location = New System.Drawing.Point(0, 220)
        Me.MenuClientes.Name = "MenuClientes"
        Me.MenuClientes.Size = New System.Drawing.Size(957, 73)
        Me.MenuClientes.TabIndex = 2
        Me.MenuClientes.Text = "MenuStrip3"
        Me.MenuClientes.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical90
        '
        'UtilidadesToolStripMenuItem
        '
        Me.UtilidadesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CajaToolStripMenuItem, Me.ToolStripSeparator9, Me.MantenimientosToolStripMenuItem, Me.ReportesToolStripMenuItem, Me.GastosToolStripMenuItem, Me.ConfiguracionesToolStripMenuItem, Me.TiendaVirtualToolStripMenuItem, Me.SolicitarAyudaToolStripMenuItem, Me.ToolStripSeparator10, Me.CerrarSesiónToolStripMenuItem})
        Me.UtilidadesToolStripMenuItem.Image = CType(resources.GetObject("UtilidadesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UtilidadesToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UtilidadesToolStripMenuItem.Name = "UtilidadesToolStripMenuItem"
        Me.UtilidadesToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UtilidadesToolStripMenuItem.Size = New System.Drawing.Size(167, 69)
        Me.UtilidadesToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'CajaToolStripMenuItem
        '
        Me.CajaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CajaDiariaToolStripMenuItem, Me.HistorialDeCajasToolStripMenuItem})
        Me.CajaToolStripMenuItem.Name = "CajaToolStripMenuItem"
        Me.CajaToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CajaToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.CajaToolStripMenuItem.Text = "Caja "
        '
        'CajaDiariaToolStripMenuItem
        '
        Me.CajaDiariaToolStripMenuItem.Name = "CajaDiariaToolStripMenuItem"
        Me.CajaDiariaToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CajaDiariaToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.CajaDiariaToolStripMenuItem.Text = "Caja Diaria"
        '
        'HistorialDeCajasToolStripMenuItem
        '
        Me.HistorialDeCajasToolStripMenuItem.Name = "HistorialDeCajasToolStripMenuItem"
        Me.HistorialDeCajasToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HistorialDeCajasToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.HistorialDeCajasToolStripMenuItem.Text = "Historial de Cajas"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(205, 6)
        '
        'MantenimientosToolStripMenuItem
        '
        Me.MantenimientosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AfiliadosToolStripMenuItem})
        Me.MantenimientosToolStripMenuItem.Name = "MantenimientosToolStripMenuItem"
        Me.MantenimientosToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.MantenimientosToolStripMenuItem.Text = "Mantenimientos"
        '
        'AfiliadosToolStripMenuItem
        '
        Me.AfiliadosToolStripMenuItem.Name = "AfiliadosToolStripMenuItem"
        Me.AfiliadosToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.AfiliadosToolStripMenuItem.Text = "Afiliados"
        '
        'ReportesToolStripMenuItem
        '
        Me.ReportesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AfiliadosToolStripMenuItem1, Me.MovimientosToolStripMenuItem, Me.ImpServicioToolStripMenuItem, Me.ImpServicioRelaciónVentaVendedorToolStripMenuItem, Me.ProrrataPreeliminarToolStripMenuItem, Me.DocumentosEnviadosHaciendaToolStripMenuItem})
        Me.ReportesToolStripMenuItem.Name = "ReportesToolStripMenuItem"
        Me.ReportesToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ReportesToolStripMenuItem.Text = "Reportes"
        '
        'AfiliadosToolStripMenuItem1
        '
        Me.AfiliadosToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FacturasPorAfiliadoToolStripMenuItem})
        Me.AfiliadosToolStripMenuItem1.Name = "AfiliadosToolStripMenuItem1"
        Me.AfiliadosToolStripMenuItem1.Size = New System.Drawing.Size(272, 22)
        Me.AfiliadosToolStripMenuItem1.Text = "Afiliados"
        '
        'FacturasPorAfiliadoToolStripMenuItem
        '
        Me.FacturasPorAfiliadoToolStripMenuItem.Name = "FacturasPorAfiliadoToolStripMenuItem"
        Me.FacturasPorAfiliadoToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.FacturasPorAfiliadoToolStripMenuItem.Text = "Facturas por Afiliado"
        '
        'MovimientosToolStripMenuItem
        '
        Me.MovimientosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GeneralToolStripMenuItem, Me.DetalleToolStripMenuItem, Me.EspecificoToolStripMenuItem, Me.RelaciónVentaVendedorToolStripMenuItem})
        Me.MovimientosToolStripMenuItem.Name = "MovimientosToolStripMenuItem"
        Me.MovimientosToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.MovimientosToolStripMenuItem.Text = "Movimientos"
        '
        'GeneralToolStripMenuItem
        '
        Me.GeneralToolStripMenuItem.Name = "GeneralToolStripMenuItem"
        Me.GeneralToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.GeneralToolStripMenuItem.Text = "General"
        '
        'DetalleToolStripMenuItem
        '
        Me.DetalleToolStripMenuItem.Name = "DetalleToolStripMenuItem"
        Me.DetalleToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.DetalleToolStripMenuItem.Text = "Detalle "
        '
        'EspecificoToolStripMenuItem
        '
        Me.EspecificoToolStripMenuItem.Name = "EspecificoToolStripMenuItem"
        Me.EspecificoToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.EspecificoToolStripMenuItem.Text = "Especifico"
        '
        'RelaciónVentaVendedorToolStripMenuItem
        '
        Me.RelaciónVentaVendedorToolStripMenuItem.Name = "RelaciónVentaVendedorToolStripMenuItem"
        Me.RelaciónVentaVendedorToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.RelaciónVentaVendedorToolStripMenuItem.Text = "Relación Venta Vendedor"
        '
        'ImpServicioToolStripMenuItem
        '
        Me.ImpServicioToolStripMenuItem.Name = "ImpServicioToolStripMenuItem"
        Me.ImpServicioToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.ImpServicioToolStripMenuItem.Text = "Imp Servicio"
        '
        'ImpServicioRelaciónVentaVendedorToolStripMenuItem
        '
        Me.ImpServicioRelaciónVentaVendedorToolStripMenuItem.Name = "ImpServicioRelaciónVentaVendedorToolStripMenuItem"
        Me.ImpServicioRelaciónVentaVendedorToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.ImpServicioRelaciónVentaVendedorToolStripMenuItem.Text = "Imp Servicio Relación Venta Vendedor"
        '
        'ProrrataPreeliminarToolStripMenuItem
        '
        Me.ProrrataPreeliminarToolStripMenuItem.Name = "ProrrataPreeliminarToolStripMenuItem"
        Me.ProrrataPreeliminarToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.ProrrataPreeliminarToolStripMenuItem.Text = "Prorrata Preeliminar"
        '
        'DocumentosEnviadosHaciendaToolStripMenuItem
        '
        Me.DocumentosEnviadosHaciendaToolStripMenuItem.Name = "DocumentosEnviadosHaciendaToolStripMenuItem"
        Me.DocumentosEnviadosHaciendaToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.DocumentosEnviadosHaciendaToolStripMenuItem.Text = "Cantidad Envíos Documentos"
        '
        'GastosToolStripMenuItem
        '
        Me.GastosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReportarGastoToolStripMenuItem, Me.ReportarEntradaIngresoToolStripMenuItem})
        Me.GastosToolStripMenuItem.Name = "GastosToolStripMenuItem"
        Me.GastosToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GastosToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.GastosToolStripMenuItem.Text = "Dinero: Gastos / Ingresos "
        '
        'ReportarGastoToolStripMenuItem
        '
        Me.ReportarGastoToolStripMenuItem.Name = "ReportarGastoToolStripMenuItem"
        Me.ReportarGastoToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ReportarGastoToolStripMenuItem.Text = "Reportar Salida / Gasto"
        '
        'ReportarEntradaIngresoToolStripMenuItem
        '
        Me.ReportarEntradaIngresoToolStripMenuItem.Name = "ReportarEntradaIngresoToolStripMenuItem"
        Me.ReportarEntradaIngresoToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ReportarEntradaIngresoToolStripMenuItem.Text = "Reportar Entrada / Ingreso"
        '
        'ConfiguracionesToolStripMenuItem
        '
        Me.ConfiguracionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UsuariosToolStripMenuItem, Me.ParametrosSistemaToolStripMenuItem})
        Me.ConfiguracionesToolStripMenuItem.Name = "ConfiguracionesToolStripMenuItem"
        Me.ConfiguracionesToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ConfiguracionesToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ConfiguracionesToolStripMenuItem.Text = "Configuraciones"
        '
        'UsuariosToolStripMenuItem
        '
        Me.UsuariosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExpedienteUsuariosToolStripMenuItem, Me.CambioClaveToolStripMenuItem, Me.UsuariosConectadosToolStripMenuItem})
        Me.UsuariosToolStripMenuItem.Name = "UsuariosToolStripMenuItem"
        Me.UsuariosToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UsuariosToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.UsuariosToolStripMenuItem.Text = "Usuarios Sistema"
        '
        'ExpedienteUsuariosToolStripMenuItem
        '
        Me.ExpedienteUsuariosToolStripMenuItem.Name = "ExpedienteUsuariosToolStripMenuItem"
        Me.ExpedienteUsuariosToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ExpedienteUsuariosToolStripMenuItem.Text = "Expediente Usuarios"
        '
        'CambioClaveToolStripMenuItem
        '
        Me.CambioClaveToolStripMenuItem.Name = "CambioClaveToolStripMenuItem"
        Me.CambioClaveToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.CambioClaveToolStripMenuItem.Text = "Cambio Clave"
        '
        'UsuariosConectadosToolStripMenuItem
        '
        Me.UsuariosConectadosToolStripMenuItem.Enabled = False
        Me.UsuariosConectadosToolStripMenuItem.Name = "UsuariosConectadosToolStripMenuItem"
        Me.UsuariosConectadosToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.UsuariosConectadosToolStripMenuItem.Text = "Usuarios Conectados"
        '
        'ParametrosSistemaToolStripMenuItem
        '
        Me.ParametrosSistemaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParametrosEmpresaToolStripMenuItem, Me.ConfCuentasFormaPagoToolStripMenuItem, Me.BitacoraEventosToolStripMenuItem, Me.TestRomanasToolStripMenuItem})
        Me.ParametrosSistemaToolStripMenuItem.Name = "ParametrosSistemaToolStripMenuItem"
        Me.ParametrosSistemaToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ParametrosSistemaToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ParametrosSistemaToolStripMenuItem.Text = "Parametros Sistema"
        '
        'ParametrosEmpresaToolStripMenuItem
        '
        Me.ParametrosEmpresaToolStripMenuItem.Name = "ParametrosEmpresaToolStripMenuItem"
        Me.ParametrosEmpresaToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.ParametrosEmpresaToolStripMenuItem.Text = "Parametros Empresa"
        '
        'ConfCuentasFormaPagoToolStripMenuItem
        '
        Me.ConfCuentasFormaPagoToolStripMenuItem.Name = "ConfCuentasFormaPagoToolStripMenuItem"
        Me.ConfCuentasFormaPagoToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.ConfCuentasFormaPagoToolStripMenuItem.Text = "Conf Cuentas Forma Pago"
        '
        'BitacoraEventosToolStripMenuItem
        '
        Me.BitacoraEventosToolStripMenuItem.Name = "BitacoraEventosToolStripMenuItem"
        Me.BitacoraEventosToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.BitacoraEventosToolStripMenuItem.Text = "Bitacora Eventos"
        '
        'TestRomanasToolStripMenuItem
        '
        Me.TestRomanasToolStripMenuItem.Name = "TestRomanasToolStripMenuItem"
        Me.TestRomanasToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.TestRomanasToolStripMenuItem.Text = "Configuración Romanas"
        '
        'TiendaVirtualToolStripMenuItem
        '
        Me.TiendaVirtualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GestionarStockToolStripMenuItem})
        Me.TiendaVirtualToolStripMenuItem.Name = "TiendaVirtualToolStripMenuItem"
        Me.TiendaVirtualToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.TiendaVirtualToolStripMenuItem.Text = "Tiendas Virtuales"
        '
        'GestionarStockToolStripMenuItem
        '
        Me.GestionarStockToolStripMenuItem.Name = "GestionarStockToolStripMenuItem"
        Me.GestionarStockToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.GestionarStockToolStripMenuItem.Text = "Gestionar Stock"
        '
        'SolicitarAyudaToolStripMenuItem
        '
        Me.SolicitarAyudaToolStripMenuItem.Name = "SolicitarAyudaToolStripMenuItem"
        Me.SolicitarAyudaToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SolicitarAyudaToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.SolicitarAyudaToolStripMenuItem.Text = "Solicitar Ayuda"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(205, 6)
        '
        'CerrarSesiónToolStripMenuItem
        '
        Me.CerrarSesiónToolStripMenuItem.Name = "CerrarSesiónToolStripMenuItem"
        Me.CerrarSesiónToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CerrarSesiónToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.CerrarSesiónToolStripMenuItem.Text = "Cerrar Sesión"
        '
        'MenuUtilidades
        '
        Me.MenuUtilidades.BackColor = System.Drawing.Color.Transparent
        Me.MenuUtilidades.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuUtilidades.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UtilidadesToolStripMenuItem})
        Me.MenuUtilidades.Location = New System.Drawing.Point(0, 293)
        Me.MenuUtilidades.Name = "MenuUtilidades"
        Me.MenuUtilidades.Size = New System.Drawing.Size(957, 73)
        Me.MenuUtilidades.TabIndex = 4
        Me.MenuUtilidades.Text = "MenuUtilidades"
        Me.MenuUtilidades.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'logoempresaclientes
        '
        Me.logoempresaclientes.BackColor = System.Drawing.Color.Transparent
        Me.logoempresaclientes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.logoempresaclientes.ImageLocation = ""
        Me.logoempresaclientes.Location = New System.Drawing.Point(192, 139)
        Me.logoempresaclientes.Name = "logoempresaclientes"
        Me.logoempresaclientes.Size = New System.Drawing.Size(375, 202)
        Me.logoempresaclientes.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.logoempresaclientes.TabIndex = 5
        Me.logoempresaclientes.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Transparent
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PANELTACTILToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 366)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(957, 73)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'PANELTACTILToolStripMenuItem
        '
        Me.PANELTACTILToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.PANELTACTILToolStripMenuItem.Image = CType(resources.GetObject("PANELTACTILToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PANELTACTILToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PANELTACTILToolStripMenuItem.Name = "PANELTACTILToolStripMenuItem"
        Me.PANELTACTILToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PANELTACTILToolStripMenuItem.Size = New System.Drawing.Size(167, 69)
        Me.PANELTACTILToolStripMenuItem.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        Me.PANELTACTILToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 442)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(162, 130)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5002
        Me.PictureBox1.TabStop = False
        '
        'lblMensajeMasivoImportanteNoUrgente
        '
        Me.lblMensajeMasivoImportanteNoUrgente.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.lblMensajeMasivoImportanteNoUrgente.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMensajeMasivoImportanteNoUrgente.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensajeMasivoImportanteNoUrgente.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblMensajeMasivoImportanteNoUrgente.Location = New System.Drawing.Point(3, 5)
        Me.lblMensajeMasivoImportanteNoUrgente.Name = "lblMensajeMasivoImportanteNoUrgente"
        Me.lblMensajeMasivoImportanteNoUrgente.Padding = New System.Windows.Forms.Padding(5)
        Me.lblMensajeMasivoImportanteNoUrgente.Size = New System.Drawing.Size(372, 188)
        Me.lblMensajeMasivoImportanteNoUrgente.TabIndex = 5003
        Me.lblMensajeMasivoImportanteNoUrgente.Visible = False
        '
        'lblCerrarMensajeMasivo
        '
        Me.lblCerrarMensajeMasivo.AutoSize = True
        Me.lblCerrarMensajeMasivo.ForeColor = System.Drawing.Color.Red
        Me.lblCerrarMensajeMasivo.Location = New System.Drawing.Point(304, 193)
        Me.lblCerrarMensajeMasivo.Name = "lblCerrarMensajeMasivo"
        Me.lblCerrarMensajeMasivo.Size = New System.Drawing.Size(71, 13)
        Me.lblCerrarMensajeMasivo.TabIndex = 5004
        Me.lblCerrarMensajeMasivo.Text = "Entendido [X]"
        Me.lblCerrarMensajeMasivo.Visible = False
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblMensajeMasivoImportanteNoUrgente)
        Me.Panel1.Controls.Add(Me.lblCerrarMensajeMasivo)
        Me.Panel1.Location = New System.Drawing.Point(189, 354)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(378, 225)
        Me.Panel1.TabIndex = 5005
        '
        'NotifyIconAlerta
        '
        Me.NotifyIconAlerta.Icon = CType(resources.GetObject("NotifyIconAlerta.Icon"), System.Drawing.Icon)
        Me.NotifyIconAlerta.Text = "NotifyIcon2"
        Me.NotifyIconAlerta.Visible = True
        '
        'imageModoConexion
        '
        Me.imageModoConexion.Image = My.Resources.Resources.CONEXION_LENTA
        Me.imageModoConexion.Location = New System.Drawing.Point(280, 8)
        Me.imageModoConexion.Name = "imageModoConexion"
        Me.imageModoConexion.Size = New System.Drawing.Size(178, 125)
        Me.imageModoConexion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imageModoConexion.TabIndex = 5007
        Me.imageModoConexion.TabStop = False
        Me.imageModoConexion.Visible = False
        '
        'pic_box_logo_pv
        '
        Me.pic_box_logo_pv.BackColor = System.Drawing.Color.Transparent
        Me.pic_box_logo_pv.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pic_box_logo_pv.Image = CType(resources.GetObject("pic_box_logo_pv.Image"), System.Drawing.Image)
        Me.pic_box_logo_pv.ImageLocation = ""
        Me.pic_box_logo_pv.Location = New System.Drawing.Point(660, 163)
        Me.pic_box_logo_pv.Name = "pic_box_logo_pv"
        Me.pic_box_logo_pv.Size = New System.Drawing.Size(160, 127)
        Me.pic_box_logo_pv.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_box_logo_pv.TabIndex = 5008
        Me.pic_box_logo_pv.TabStop = False
        '
        'pic_fb
        '
        Me.pic_fb.BackColor = System.Drawing.Color.Transparent
        Me.pic_fb.Image = CType(resources.GetObject("pic_fb.Image"), System.Drawing.Image)
        Me.pic_fb.Location = New System.Drawing.Point(609, 442)
        Me.pic_fb.Name = "pic_fb"
        Me.pic_fb.Size = New System.Drawing.Size(62, 47)
        Me.pic_fb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_fb.TabIndex = 5009
        Me.pic_fb.TabStop = False
        '
        'pic_yt
        '
        Me.pic_yt.BackColor = System.Drawing.Color.Transparent
        Me.pic_yt.Image = CType(resources.GetObject("pic_yt.Image"), System.Drawing.Image)
        Me.pic_yt.Location = New System.Drawing.Point(677, 442)
        Me.pic_yt.Name = "pic_yt"
        Me.pic_yt.Size = New System.Drawing.Size(62, 47)
        Me.pic_yt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_yt.TabIndex = 5010
        Me.pic_yt.TabStop = False
        '
        'pic_link
        '
        Me.pic_link.BackColor = System.Drawing.Color.Transparent
        Me.pic_link.Image = CType(resources.GetObject("pic_link.Image"), System.Drawing.Image)
        Me.pic_link.Location = New System.Drawing.Point(745, 442)
        Me.pic_link.Name = "pic_link"
        Me.pic_link.Size = New System.Drawing.Size(62, 47)
        Me.pic_link.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_link.TabIndex = 5011
        Me.pic_link.TabStop = False
        '
        'pic_ws
        '
        Me.pic_ws.BackColor = System.Drawing.Color.Transparent
        Me.pic_ws.Image = CType(resources.GetObject("pic_ws.Image"), System.Drawing.Image)
        Me.pic_ws.Location = New System.Drawing.Point(813, 442)
        Me.pic_ws.Name = "pic_ws"
        Me.pic_ws.Size = New System.Drawing.Size(62, 47)
        Me.pic_ws.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_ws.TabIndex = 5012
        Me.pic_ws.TabStop = False
        '
        'MenuPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(957, 586)
        Me.Controls.Add(Me.pic_ws)
        Me.Controls.Add(Me.pic_link)
        Me.Controls.Add(Me.pic_yt)
        Me.Controls.Add(Me.pic_fb)
        Me.Controls.Add(Me.pic_box_logo_pv)
        Me.Controls.Add(Me.imageModoConexion)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.logoempresaclientes)
        Me.Controls.Add(Me.MenuUtilidades)
        Me.Controls.Add(Me.MenuClientes)
        Me.Controls.Add(Me.MenuProveedores)
        Me.Controls.Add(Me.MenuInventarios)
        Me.Controls.Add(Me.MenuFactura)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuInventarios
        Me.Name = "MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuFactura.ResumeLayout(False)
        Me.MenuFactura.PerformLayout()
        Me.MenuInventarios.ResumeLayout(False)
        Me.MenuInventarios.PerformLayout()
        Me.MenuProveedores.ResumeLayout(False)
        Me.MenuProveedores.PerformLayout()
        Me.MenuClientes.ResumeLayout(False)
        Me.MenuClientes.PerformLayout()
        Me.MenuUtilidades.ResumeLayout(False)
        Me.MenuUtilidades.PerformLayout()
        CType(Me.logoempresaclientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.imageModoConexion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_box_logo_pv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_fb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_yt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_link, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_ws, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
