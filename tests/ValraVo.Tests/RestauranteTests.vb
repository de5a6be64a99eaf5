Imports ValraVo

''' <summary>
''' Area A09, restaurant: the tables panel, the open invoices of a table, the kitchen orders of an
''' invoice (sent, printed per kitchen printer), the waiter of a sale, products by category and
''' splitting the bill. Company 9 is the restaurant of these tests; each test seats its own table
''' and products (suffix of the run).
''' </summary>
Public Class RestauranteTests

    Private Const Empresa As Integer = 9
    Private ReadOnly sufijo As String = DateTime.Now.ToString("HHmmssfff")
    Private ReadOnly mesaLibre As Integer
    Private ReadOnly mesaOcupada As Integer
    Private ReadOnly factura As Integer

    Public Sub New()
        ' Mono's WCF client can wait forever for a reply under the WinForms synchronization context.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        Dim variables = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")
        variables.GetField("id_cliente_ws").SetValue(Nothing, Empresa)
        variables.GetField("Usuario").SetValue(Nothing, "admin")
        variables.GetField("UsuarioUbicacion").SetValue(Nothing, "PRINCIPAL")
        variables.GetField("UsuarioSucursal").SetValue(Nothing, "001")
        variables.GetField("UsuarioTerminal").SetValue(Nothing, "00001")
        variables.GetField("ProductosConfigFacturaTactil").SetValue(Nothing, New DataSet())
        ' No waiter chosen yet (a sign-in elsewhere leaves its own user as the seller).
        variables.GetProperty("UsuarioVenta").SetValue(Nothing, "")
        Consultar("INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, conexiones_permitidas, fecha_vencimiento) VALUES (9, 'Restaurante Prueba', '3101000009', 'resto@example.test', 5, DATE_ADD(CURDATE(), INTERVAL 365 DAY))")
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion) VALUES (9, 'PRINCIPAL')")
        Consultar("INSERT IGNORE INTO usuarios (id_cliente_ws, usuario, password, nombre, rol, nom_localizacion) VALUES (9, 'admin', 'admin123', 'Ana Administradora', '01', 'PRINCIPAL'), (9, 'mesero', 'mesero123', 'Mario Mesero', '03', 'PRINCIPAL')")
        ' The payment screen of a split bill offers the restaurant's payment accounts (cash first).
        FentabexToolsServiceClientInstance.Instancia.ProcesoCuentasFormasdePago(Empresa, "Efectivo", "Pagos en efectivo", "1", "01", "admin", "Central America Standard Time")
        FentabexToolsServiceClientInstance.Instancia.ProcesoCuentasFormasdePago(Empresa, "Tarjeta", "Pagos con tarjeta", "1", "02", "admin", "Central America Standard Time")
        ' The kitchen screens show the orders of a table as soon as they are entered.
        Consultar("INSERT IGNORE INTO configuracion_cliente_ws (id_cliente_ws, atributo, valor) VALUES (9, 'PedidosPermitirPedidosSinFacturaGuardada', 'True')")

        ' Two dishes (kitchen printer IMPRESORA1) and a drink (bar printer IMPRESORA2) on the touch screen.
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, codigo_categoria, existencia_actual, precio_venta, activo) VALUES (9, @p0, 'PRINCIPAL', 'Casado de pollo', @p3, 50, 4000, 'S'), (9, @p1, 'PRINCIPAL', 'Olla de carne', @p3, 50, 5000, 'S'), (9, @p2, 'PRINCIPAL', 'Refresco natural', 'BEBIDAS', 80, 1500, 'S')",
                  "CAS" & sufijo, "OLL" & sufijo, "REF" & sufijo, "PLA" & sufijo)
        Consultar("INSERT INTO productos_pv_impuestos (id_cliente_ws, codigo_producto, id_impuesto, codigo_tarifa_iva, activo) VALUES (9, @p0, '01', '08', 'S'), (9, @p1, '01', '08', 'S'), (9, @p2, '01', '08', 'S')",
                  "CAS" & sufijo, "OLL" & sufijo, "REF" & sufijo)
        Consultar("INSERT INTO productos_config_tactil (id_cliente_ws, codigo_producto, nom_localizacion, descripcion_producto, color, valor, nombre_tipo) VALUES (9, @p0, 'PRINCIPAL', 'Casado', '#FFCC00', '1', 'IMPRESORA1'), (9, @p1, 'PRINCIPAL', 'Olla', '#FF8800', '1', 'IMPRESORA1'), (9, @p2, 'PRINCIPAL', 'Refresco', '#00AAFF', '1', 'IMPRESORA2')",
                  "CAS" & sufijo, "OLL" & sufijo, "REF" & sufijo)

        mesaLibre = CInt(Consultar("SELECT IFNULL(MAX(id_mesa), 0) + 1 FROM mesas_pv WHERE id_cliente_ws = 9"))
        mesaOcupada = mesaLibre + 1
        Consultar("INSERT INTO mesas_pv (id_cliente_ws, nom_localizacion, id_mesa, nom_mesa, activo) VALUES (9, 'PRINCIPAL', @p0, @p2, 1), (9, 'PRINCIPAL', @p1, @p3, 1)",
                  mesaLibre, mesaOcupada, "Libre" & sufijo, "Terraza" & sufijo)

        ' The table's invoice as the touch screen leaves it: two dishes and two drinks, saved
        ' unpaid and seated at the table.
        factura = CInt(Consultar("CALL ProcesoFacturasPV(9, 0, '0', '', '', '001', '00001', 'PRINCIPAL', '', '', 0, '', '', 0, '', 'N', NULL, '', '', 'admin')"))
        For Each linea In {("CAS", 1), ("OLL", 1), ("REF", 2)}
            Consultar("CALL ProcesoDetalleFacturasPVConExoneracionPrecioExtra(9, @p0, @p1, 'PRINCIPAL', @p2, 0, 0, '0', 0, '', '', '', 0, '', '', 'admin', '')",
                      factura, linea.Item1 & sufijo, linea.Item2)
        Next
        Consultar("CALL ProcesoFacturasPV(9, @p0, '0', '', '', '001', '00001', 'PRINCIPAL', 'CLIENTE GENERICO', '01', 0, '01', 'CRC', 1, 'SIN OBSERVACIONES', 'S', NULL, '', '', 'admin')", factura)
        Consultar("CALL ProcesaMesasFacturasPV(9, 'PRINCIPAL', @p0, @p1, 'admin', '')", mesaOcupada, factura)
    End Sub

    Private Shared Function CeldasConValor(grilla As DataGridView) As List(Of DataGridViewCell)
        Return grilla.Rows.Cast(Of DataGridViewRow).SelectMany(Function(f) f.Cells.Cast(Of DataGridViewCell)).
            Where(Function(c) TypeOf c.Value Is String AndAlso CStr(c.Value) <> "").ToList()
    End Function

    <Fact>
    Public Sub PanelDeMesasMuestraLaMesaOcupadaEnRojoYLaLibreEnVerde()
        Dim frm As New frmMesasTactil()
        Elemento(Of TextBox)(frm, "tbxBusquedaMesas").Text = sufijo
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Dim celdas = CeldasConValor(Elemento(Of DataGridView)(frm, "GVMesas"))
        Dim libre = celdas.Single(Function(c) c.Value.ToString().StartsWith(mesaLibre & " "))
        Dim ocupada = celdas.Single(Function(c) c.Value.ToString().StartsWith(mesaOcupada & " "))
        Assert.EndsWith("FACTURAS: 0", libre.Value.ToString())
        Assert.Equal(Drawing.Color.ForestGreen, libre.Style.BackColor)
        Assert.EndsWith("FACTURAS: 1", ocupada.Value.ToString())
        Assert.Equal(Drawing.Color.Firebrick, ocupada.Style.BackColor)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FacturasPendientesDeLaMesaConSuMesero()
        ' The waiter is recorded as the touch screen does when the sale is saved.
        Dim venta As New frmFacturaVentaRestau()
        Elemento(Of TextBox)(venta, "txtDocu").Text = factura.ToString()
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetProperty("UsuarioVenta").SetValue(Nothing, "mesero")
        Assert.Empty(Mensajes(Sub() Invocar(venta, "GuardarRelacionVentaVendedor")))
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetProperty("UsuarioVenta").SetValue(Nothing, "")
        venta.Dispose()

        Dim frm As New frmFacturaPendientesMesaRestau() With {.id_mesa = mesaOcupada}
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Dim grilla = Elemento(Of DataGridView)(frm, "DGVEntradaSalida")
        Assert.Equal(1, grilla.Rows.Count)
        Assert.Equal(factura, CInt(grilla.Rows(0).Cells("N° Factura").Value))
        Assert.Equal(13560D, CDec(grilla.Rows(0).Cells("Total Pendiente de Pago").Value))
        Assert.Equal("Mario Mesero", grilla.Rows(0).Cells("Nombre Usuario Venta").Value.ToString())
        Assert.Equal("12,000.00", Elemento(Of Label)(frm, "lblVVTotalventa").Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub PedidoALaCocinaSeImprimePorImpresoraUnaSolaVez()
        Dim frm As New frmFacturaVentaRestau() With {.id_mesa = mesaOcupada.ToString(), .vindFactNueva = "S"}
        Elemento(Of TextBox)(frm, "txtDocu").Text = factura.ToString()
        Elemento(Of TextBox)(frm, "tbxObservacionesPedido").Text = "sin cebolla"
        Elemento(Of TextBox)(frm, "txtcodpro").Text = "CAS" & sufijo
        Assert.Empty(Mensajes(Sub() Invocar(frm, "SaveDetallesFacturaCache")))
        Assert.Equal(3L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM pedidos_factura WHERE id_cliente_ws = 9 AND id_facturaPV = @p0 AND estadoPedido = 'NP' AND impreso = '0' AND id_mesa = @p1", factura, mesaOcupada)))
        Assert.Equal("sin cebolla", Consultar("SELECT observaciones FROM pedidos_factura WHERE id_cliente_ws = 9 AND id_facturaPV = @p0 AND codigo_producto = @p1", factura, "CAS" & sufijo))

        ' The kitchen printer gets the two dishes, the bar printer the drinks.
        Dim cocina As DataSet = Nothing
        Assert.Empty(Mensajes(Sub() cocina = CType(Invocar(frm, "GetCachedDetallesParaImprimir", "IMPRESORA1"), DataSet)))
        Assert.Equal({"CAS" & sufijo, "OLL" & sufijo}, cocina.Tables(1).Rows.Cast(Of DataRow).Select(Function(f) f("codigo_producto").ToString()).OrderBy(Function(c) c))
        Dim bar = CType(Invocar(frm, "GetCachedDetallesParaImprimir", "IMPRESORA2"), DataSet)
        Assert.Equal(2D, CDec(bar.Tables(1).Rows.Cast(Of DataRow).Single()("cantidad")))

        ' Once printed, nothing is left to send.
        Assert.Empty(Mensajes(Sub() Invocar(frm, "UpdateCachedDetallesParaImprimir", "")))
        Assert.Equal(0L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM pedidos_factura WHERE id_cliente_ws = 9 AND id_facturaPV = @p0 AND (impreso = '0' OR cantidad_no_impresa <> 0)", factura)))
        Assert.Empty(CType(Invocar(frm, "GetCachedDetallesParaImprimir", "IMPRESORA1"), DataSet).Tables(1).Rows.Cast(Of DataRow))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ProductosDeUnaCategoriaSeEligenEnLaPantallaTactil()
        Dim frm As New frmProductosPorCategoriaTactil() With {.categoriaCodigo = "PLA" & sufijo}
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Dim grilla = Elemento(Of DataGridView)(frm, "GVProductos")
        Dim celdas = CeldasConValor(grilla)
        Assert.Equal({"CAS" & sufijo, "OLL" & sufijo}, celdas.Select(Function(c) c.Value.ToString().Split(ChrW(13))(0)).OrderBy(Function(c) c))
        Dim olla = celdas.Single(Function(c) c.Value.ToString().StartsWith("OLL" & sufijo))
        grilla.CurrentCell = olla
        Invocar(frm, "GVProductos_CellContentClick", grilla, New DataGridViewCellEventArgs(olla.ColumnIndex, olla.RowIndex))
        Assert.Equal("OLL" & sufijo, frm.productoCodigoSeleccionado)
    End Sub

    <Fact>
    Public Sub DividirLaCuentaPasaUnPlatoAOtraFacturaDeLaMesa()
        Consultar("CALL ProcesoAperturaCaja(9, '001', '00001', 'PRINCIPAL', 0, 'admin', '')")
        Dim frm As New frmDividirCuentaFactura() With {.id_facturaPVPadre = factura, .id_mesa = mesaOcupada.ToString(), .id_condicion_venta = "01",
                                                       .id_medio_pago = "01", .id_moneda = "CRC", .tipo_cambio = 1, .desc_fijo_cliente = "",
                                                       .nombreCliente = "CLIENTE GENERICO", .vCodigoAfiliado = ""}
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Dim padre = Elemento(Of DataGridView)(frm, "DGVFacturaPadre")
        Assert.Equal(3, padre.Rows.Count)
        Dim olla = padre.Rows.Cast(Of DataGridViewRow).Single(Function(f) f.Cells("Código Producto").Value.ToString() = "OLL" & sufijo)
        padre.ClearSelection()
        olla.Selected = True
        Assert.Empty(Mensajes(Sub() Invocar(frm, "btnQuitarTotal_Click", frm, EventArgs.Empty)))
        Assert.Equal(1, frm.DTFacturaNueva.Rows.Count)

        ' Saving opens the payment of the new invoice; it is left unpaid, so it stays at the table.
        Dim pagos As New List(Of String)
        Mensajes(Sub() Invocar(frm, "btnGuardarEmitir_Click", frm, EventArgs.Empty), DialogResult.No,
                 Sub(f)
                     pagos.Add(f.GetType().Name)
                     f.Close()
                 End Sub)
        Assert.Contains("frmFacturaFinalizarPago", pagos)
        Dim nueva = frm.id_facturaPVNueva
        Assert.Equal(1L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM detalle_facturas_pv WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", nueva)))
        Assert.Equal("OLL" & sufijo, Consultar("SELECT codigo_producto FROM detalle_facturas_pv WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", nueva))
        Assert.Equal(0L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM detalle_facturas_pv WHERE id_cliente_ws = 9 AND id_facturaPV = @p0 AND codigo_producto = @p1", factura, "OLL" & sufijo)))
        Assert.Equal(2L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM mesas_facturas WHERE id_cliente_ws = 9 AND id_mesa = @p0", mesaOcupada)))
        frm.Dispose()
    End Sub

End Class
