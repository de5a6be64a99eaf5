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
    Private falloDialogo As Exception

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

        ' Tapped with the register open, the invoice opens in the editor, where a removed line is gone.
        Consultar("UPDATE cajas_diarias SET fecha_cierre = NOW() WHERE id_cliente_ws = 9 AND usuario = 'admin' AND fecha_cierre IS NULL AND DATE(fecha_apertura) < CURDATE()")
        Consultar("CALL ProcesoAperturaCaja(9, '001', '00001', 'PRINCIPAL', 0, 'admin', '')")
        Assert.Empty(Mensajes(Sub() Invocar(frm, "DGVEntradaSalida_CellClick", grilla, New DataGridViewCellEventArgs(0, 0))))
        Dim editor = Application.OpenForms.OfType(Of frmFacturaVentaRestauEditar)().Single()
        Dim lineas = Elemento(Of DataGridView)(editor, "DGVFACTURA")
        lineas.CurrentCell = lineas.Rows.Cast(Of DataGridViewRow).Single(Function(f) f.Cells(1).Value.ToString() = "OLL" & sufijo).Cells(1)
        Invocar(editor, "DGVFACTURA_CellContentClick", lineas, New DataGridViewCellEventArgs(1, lineas.CurrentCell.RowIndex))
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(editor, "btn_quitarPro_Click", editor, EventArgs.Empty)))
        Assert.Equal(2, lineas.Rows.Count)
        editor.Dispose()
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

        ' A sale still in progress, with its order and waiter, closed with F9: nothing of it is left.
        Dim enCurso = CInt(Consultar("CALL ProcesoFacturasPV(9, 0, '0', '', '', '001', '00001', 'PRINCIPAL', '', '', 0, '', '', 0, '', 'N', NULL, '', '', 'admin')"))
        Consultar("CALL ProcesoDetalleFacturasPVConExoneracionPrecioExtra(9, @p0, @p1, 'PRINCIPAL', 1, 0, 0, '0', 0, '', '', '', 0, '', '', 'admin', '')", enCurso, "CAS" & sufijo)
        Dim venta As New frmFacturaVentaRestau() With {.id_mesa = mesaOcupada.ToString()}
        Elemento(Of TextBox)(venta, "txtDocu").Text = enCurso.ToString()
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetProperty("UsuarioVenta").SetValue(Nothing, "mesero")
        Assert.Empty(Mensajes(Sub()
                                  Invocar(venta, "SaveDetallesFacturaCache")
                                  Invocar(venta, "GuardarRelacionVentaVendedor")
                              End Sub))
        Assert.Equal(1L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM pedidos_factura WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", enCurso)))
        Assert.Equal({"Desea Cerrar la Factura?"}, Mensajes(Sub() Invocar(venta, "frmFacturaVentaRestau_KeyDown", venta, New KeyEventArgs(Keys.F9)), DialogResult.Yes))
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetProperty("UsuarioVenta").SetValue(Nothing, "")
        Assert.Equal(0L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM facturas_pv WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", enCurso)))
        Assert.Equal(0L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM pedidos_factura WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", enCurso)))
        Assert.Equal(0L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM ventas_vendedor WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", enCurso)))
    End Sub

    <Fact>
    Public Sub ProductosDeUnaCategoriaSeEligenEnLaPantallaTactil()
        Dim frm As New frmProductosPorCategoriaTactil() With {.categoriaCodigo = "PLA" & sufijo}
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Dim grilla = Elemento(Of DataGridView)(frm, "GVProductos")
        Dim celdas = CeldasConValor(grilla)
        Assert.Equal({"CAS" & sufijo, "OLL" & sufijo}, celdas.Select(Function(c) c.Value.ToString().Split(ControlChars.Cr)(0)).OrderBy(Function(c) c))
        Dim olla = celdas.Single(Function(c) c.Value.ToString().StartsWith("OLL" & sufijo))
        grilla.CurrentCell = olla
        Invocar(frm, "GVProductos_CellContentClick", grilla, New DataGridViewCellEventArgs(olla.ColumnIndex, olla.RowIndex))
        Assert.Equal("OLL" & sufijo, frm.productoCodigoSeleccionado)
    End Sub

    <Fact>
    Public Sub LineaElegidaEnLaPantallaTactilMuestraSoloSuDescuentoExtra()
        ' A customer's fixed discount of 2.5: the stew carries 5 more, the casado nothing more.
        Consultar("UPDATE detalle_facturas_pv SET descuento_factura = IF(codigo_producto = @p1, 7.5, 2.5) WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", factura, "OLL" & sufijo)
        Dim frm As New frmFacturaVentaRestau()
        frm.GetType().GetField("desc_fijo_cliente", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, "2.500")
        Elemento(Of TextBox)(frm, "txtDocu").Text = factura.ToString()
        Invocar(frm, "CargarProductos", Empresa, factura)
        Dim grilla = Elemento(Of DataGridView)(frm, "DGVFACTURA")
        For Each linea In {("OLL", "5.000"), ("CAS", "")}
            grilla.CurrentCell = grilla.Rows.Cast(Of DataGridViewRow).Single(Function(f) f.Cells(1).Value.ToString() = linea.Item1 & sufijo).Cells(1)
            Invocar(frm, "DGVFACTURA_CellContentClick", grilla, New DataGridViewCellEventArgs(1, grilla.CurrentCell.RowIndex))
            Assert.Equal(linea.Item2, Elemento(Of TextBox)(frm, "txtdesccompra").Text)
        Next
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DividirLaCuentaPasaUnPlatoAOtraFacturaDeLaMesa()
        Consultar("CALL ProcesoAperturaCaja(9, '001', '00001', 'PRINCIPAL', 0, 'admin', '')")
        Consultar("INSERT IGNORE INTO configuracion_cliente_ws (id_cliente_ws, atributo, valor) VALUES (9, 'ISW', '10')")
        Dim frm As New frmDividirCuentaFactura() With {.id_facturaPVPadre = factura, .id_mesa = mesaOcupada.ToString(), .id_condicion_venta = "01",
                                                       .id_medio_pago = "01", .id_moneda = "CRC", .tipo_cambio = 1, .desc_fijo_cliente = "",
                                                       .nombreCliente = "CLIENTE GENERICO", .vCodigoAfiliado = ""}
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Dim padre = Elemento(Of DataGridView)(frm, "DGVFacturaPadre")
        Assert.Equal(3, padre.Rows.Count)
        Dim olla = padre.Rows.Cast(Of DataGridViewRow).Single(Function(f) f.Cells("Código Producto").Value.ToString() = "OLL" & sufijo)
        padre.ClearSelection()
        olla.Selected = True
        ' A quantity of zero typed on the keypad ("00") moves nothing.
        Invocar(frm, "btn_0_Click", frm, EventArgs.Empty)
        Invocar(frm, "btn_0_Click", frm, EventArgs.Empty)
        Assert.Equal({"La cantidad debe ser mayor a cero."}, Mensajes(Sub() Invocar(frm, "btnQuitarManual_Click", frm, EventArgs.Empty)))
        Assert.Equal(0, frm.DTFacturaNueva.Rows.Count)
        Assert.Equal(3, padre.Rows.Count)
        Assert.Equal(0L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM detalle_facturas_pv WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", frm.id_facturaPVNueva)))
        Assert.Empty(Mensajes(Sub() Invocar(frm, "btnQuitarTotal_Click", frm, EventArgs.Empty)))
        Assert.Equal(1, frm.DTFacturaNueva.Rows.Count)
        ' The service charge (10% of the stew) joins the new invoice once, however often it is pressed.
        For vez = 1 To 2
            Assert.Empty(Mensajes(Sub() Invocar(frm, "btnImpuestoServ_Click", frm, EventArgs.Empty)))
        Next
        Assert.Equal(500D, CDec(frm.DTFacturaNueva.Select("[Código Producto] = 'ISW'").Single()("Total Linea")))

        ' Saving opens the payment of the new invoice; it is left unpaid, so it stays at the table.
        Dim pagos As New List(Of String)
        Mensajes(Sub() Invocar(frm, "btnGuardarEmitir_Click", frm, EventArgs.Empty), DialogResult.No,
                 Sub(f)
                     pagos.Add(f.GetType().Name)
                     f.Close()
                 End Sub)
        Assert.Contains("frmFacturaFinalizarPago", pagos)
        Dim nueva = frm.id_facturaPVNueva
        Assert.Equal("ISW,OLL" & sufijo, Consultar("SELECT GROUP_CONCAT(codigo_producto ORDER BY codigo_producto) FROM detalle_facturas_pv WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", nueva))
        Assert.Equal(500D, CDec(Consultar("SELECT precio_unitario FROM detalle_facturas_pv WHERE id_cliente_ws = 9 AND id_facturaPV = @p0 AND codigo_producto = 'ISW'", nueva)))
        Assert.Equal(0L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM detalle_facturas_pv WHERE id_cliente_ws = 9 AND id_facturaPV = @p0 AND codigo_producto = @p1", factura, "OLL" & sufijo)))
        Assert.Equal(2L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM mesas_facturas WHERE id_cliente_ws = 9 AND id_mesa = @p0", mesaOcupada)))
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Runs accion on a dialog once it is shown (its ShowDialog waits meanwhile); what it throws is kept
    ''' for the test and the dialog is dropped.
    ''' </summary>
    Private Sub EnDialogo(dialogo As Form, accion As Action)
        dialogo.BeginInvoke(New Action(Sub()
                                           Try
                                               accion()
                                           Catch ex As Exception
                                               If falloDialogo Is Nothing Then falloDialogo = ex
                                               dialogo.Dispose()
                                           End Try
                                       End Sub))
    End Sub

    ''' <summary>Taps the button cell of a touch grid whose text starts with texto.</summary>
    Private Shared Sub Tocar(pantalla As Form, grilla As String, texto As String, manejador As String)
        Dim gv = Elemento(Of DataGridView)(pantalla, grilla)
        Dim celda = CeldasConValor(gv).First(Function(c) c.Value.ToString().StartsWith(texto))
        gv.CurrentCell = celda
        Invocar(pantalla, manejador, gv, New DataGridViewCellEventArgs(celda.ColumnIndex, celda.RowIndex))
    End Sub

    Private Shared Function Celda(panel As Form, mesa As String) As DataGridViewCell
        Return CeldasConValor(Elemento(Of DataGridView)(panel, "GVMesas")).Single(Function(c) c.Value.ToString().StartsWith(mesa & " "))
    End Function

    Private Shared Function Pagina(url As String) As String
        Using web As New Net.WebClient() With {.Encoding = Text.Encoding.UTF8}
            Return web.DownloadString(url)
        End Using
    End Function

    ''' <summary>Pays in cash on the payment screen (Enter works out the change) and goes back.</summary>
    Private Shared Sub PagarEfectivo(pago As Form, monto As String)
        VentasTests.PagarEfectivo(DirectCast(pago, frmFacturaFinalizarPago), monto)
        Invocar(pago, "btn_volver_Click", pago, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub MesaCompletaDesdeElPanelConPedidoALaCocinaCuentaDivididaYMesaLibre()
        ' The restaurant as the scenario needs it: the touch panel service, its kitchen and bar
        ' printers, an open register, and only this run's touch buttons (a category of dishes and the
        ' drink).
        Consultar("INSERT IGNORE INTO configuracion_cliente_ws (id_cliente_ws, atributo, valor) VALUES (9, 'ISW', '10')")
        Consultar("INSERT INTO impresoras_cliente (id_cliente_ws, nom_localizacion, nombre, tamano_papel, cortar_papel, tipo) VALUES (9, 'PRINCIPAL', @p0, '80mm', 1, 'IMPRESORA1'), (9, 'PRINCIPAL', @p1, '80mm', 1, 'IMPRESORA2')",
                  "COCINA" & sufijo, "BAR" & sufijo)
        Consultar("DELETE FROM productos_config_tactil WHERE id_cliente_ws = 9 AND RIGHT(codigo_producto, 9) <> @p0", sufijo)
        Consultar("INSERT INTO productos_config_tactil (id_cliente_ws, codigo_producto, nom_localizacion, descripcion_producto, color, valor, nombre_tipo) VALUES (9, @p0, 'PRINCIPAL', 'Platos', '#FF0000', '0', 'IMPRESORA1')", "PLA" & sufijo)
        ' (A register left open on an earlier day would ask for the daily closing: today's is opened.)
        Consultar("UPDATE cajas_diarias SET fecha_cierre = NOW() WHERE id_cliente_ws = 9 AND usuario = 'admin' AND fecha_cierre IS NULL AND DATE(fecha_apertura) < CURDATE()")
        Consultar("CALL ProcesoAperturaCaja(9, '001', '00001', 'PRINCIPAL', 0, 'admin', '')")
        ' Printing goes to a stand-in "lp" first on the PATH that keeps each printer's jobs in a file.
        Dim impresiones = IO.Path.Combine(IO.Path.GetTempPath(), "valravo-restaurante-lp")
        IO.Directory.CreateDirectory(impresiones)
        IO.File.WriteAllText(IO.Path.Combine(impresiones, "lp"), "#!/bin/sh" & vbLf & "while [ $# -gt 0 ]; do [ ""$1"" = -d ] && d=""$2""; shift; done" & vbLf & "cat >> """ & impresiones & "/$d.txt""" & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(impresiones, "lp")).WaitForExit()
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(impresiones) Then
            Environment.SetEnvironmentVariable("PATH", impresiones & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        Dim mesa = mesaLibre.ToString()
        Dim documento As String = Nothing, nueva As Integer, cocina As String = Nothing, bar As String = Nothing
        Dim avisos As New List(Of String)

        Dim fallo = ConElMenu("9", "admin", "admin123", Sub(menu)
            ' The tables panel from its menu entry; the waiter is chosen on the active users' screen.
            Dim opcion = Elemento(Of ToolStripMenuItem)(menu, "PANELTACTILToolStripMenuItem")
            Assert.True(opcion.Available)
            avisos.AddRange(Mensajes(Sub() opcion.PerformClick()))
            Dim panel = Application.OpenForms.OfType(Of frmMesasTactil)().Single()
            avisos.AddRange(Mensajes(Sub() Invocar(panel, "btnSeleccionarUsuario_Click", panel, EventArgs.Empty),
                                       alAbrir:=Sub(f) If TypeOf f Is frmUsuariosActivosTactil Then EnDialogo(f, Sub() Tocar(f, "GVUsuarios", "mesero", "GVUsuarios_CellContentClick"))))
            Assert.Equal("mesero Mario Mesero", Elemento(Of Label)(panel, "lblUsuarioVenta").Text)

            ' The free table is green; a tap opens a touch-screen sale for it.
            Dim buscar = Elemento(Of TextBox)(panel, "tbxBusquedaMesas")
            buscar.Text = sufijo
            Invocar(panel, "tbxBusquedaMesas_KeyPress", buscar, New KeyPressEventArgs(ChrW(Keys.Enter)))
            Assert.EndsWith("FACTURAS: 0", Celda(panel, mesa).Value.ToString())
            Assert.Equal(Drawing.Color.ForestGreen, Celda(panel, mesa).Style.BackColor)
            avisos.AddRange(Mensajes(Sub() Tocar(panel, "GVMesas", mesa & " ", "GVMesas_CellContentClick")))
            Dim venta = Application.OpenForms.OfType(Of frmFacturaVentaRestau)().Single()
            documento = Elemento(Of TextBox)(venta, "txtDocu").Text
            Assert.Equal(mesa, venta.id_mesa)
            Assert.Contains("mesero Mario Mesero", venta.Text)

            ' Two dishes from the category of dishes (the first with a note) and the drink's button.
            Dim boton = Function(texto As String) Enumerable.Range(1, 15).Select(Function(i) Elemento(Of Button)(venta, "btn_pro" & i)).Single(Function(b) b.Visible AndAlso b.Text = texto)
            Elemento(Of TextBox)(venta, "tbxObservacionesPedido").Text = "sin cebolla"
            For Each plato In {"CAS", "OLL"}
                avisos.AddRange(Mensajes(Sub() boton("Platos").PerformClick(),
                                           alAbrir:=Sub(f) If TypeOf f Is frmProductosPorCategoriaTactil Then EnDialogo(f, Sub() Tocar(f, "GVProductos", plato & sufijo, "GVProductos_CellContentClick"))))
            Next
            avisos.AddRange(Mensajes(Sub() boton("Refresco").PerformClick()))
            Assert.Equal(3, Elemento(Of DataGridView)(venta, "DGVFACTURA").Rows.Count)
            Assert.Equal("11,865.00", Elemento(Of Label)(venta, "lbltotaltotal").Text)

            ' Emitted and left unpaid, the invoice sits at the table; the order goes to the kitchen.
            avisos.AddRange(Mensajes(Sub() Invocar(venta, "btnEmitir_Click", venta, EventArgs.Empty),
                                       alAbrir:=Sub(f) If TypeOf f Is frmFacturaFinalizarPago Then EnDialogo(f, Sub() Invocar(f, "btn_volver_Click", f, EventArgs.Empty))))
            ' The payment screen ended with Hide(), which under Mono leaves the sale disabled; the
            ' program's start enables it again when idle.
            venta.Enabled = True
            Assert.Equal(mesaLibre, CInt(Consultar("SELECT id_mesa FROM mesas_facturas WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", documento)))
            avisos.AddRange(Mensajes(Sub() Invocar(venta, "BTN_Print_Pedido_Click", venta, EventArgs.Empty)))
            cocina = IO.File.ReadAllText(IO.Path.Combine(impresiones, "COCINA" & sufijo & ".txt"), Text.Encoding.GetEncoding(1252))
            bar = IO.File.ReadAllText(IO.Path.Combine(impresiones, "BAR" & sufijo & ".txt"), Text.Encoding.GetEncoding(1252))

            ' While it is open the table is red and its pending invoices list it with its waiter.
            Invocar(panel, "btnRefrescarMesas_Click", panel, EventArgs.Empty)
            Assert.EndsWith("FACTURAS: 1", Celda(panel, mesa).Value.ToString())
            Assert.Equal(Drawing.Color.Firebrick, Celda(panel, mesa).Style.BackColor)
            avisos.AddRange(Mensajes(Sub() Tocar(panel, "GVMesas", mesa & " ", "GVMesas_CellContentClick")))
            Dim pendientes = Application.OpenForms.OfType(Of frmFacturaPendientesMesaRestau)().Single()
            Dim fila = Elemento(Of DataGridView)(pendientes, "DGVEntradaSalida").Rows.Cast(Of DataGridViewRow).Single()
            Assert.Equal(documento, fila.Cells("N° Factura").Value.ToString())
            Assert.Equal(11865D, CDec(fila.Cells("Total Pendiente de Pago").Value))
            Assert.Equal("Mario Mesero", fila.Cells("Nombre Usuario Venta").Value.ToString())
            pendientes.Close()

            ' The orders screens show the kitchen's pages (blank under Mono): they are driven by HTTP
            ' at the address the screens open, and the two dishes and the drink are marked served.
            Dim web = FentabexToolsServiceClientInstance.Instancia.SelectUsuario(Empresa, "admin").Tables(1).Rows(0)("url_web").ToString()
            Dim consulta = "?id_cliente_ws=9&usuario=admin&nom_localizacion=PRINCIPAL&zonaHoraria=" & Net.WebUtility.UrlEncode(GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetProperty("ZonaHoraria").GetValue(Nothing).ToString())
            avisos.AddRange(Mensajes(Sub() Invocar(panel, "Button1_Click", panel, EventArgs.Empty)))
            Application.OpenForms.OfType(Of frmPedidosRestaurante)().Single().Close()
            Dim enlaces = Text.RegularExpressions.Regex.Matches(Pagina(web & "/Restaurante/Pedidos/ConsultaPendientesDesdePV" & consulta), "href=""([^""]*id_facturaPV=" & documento & "&amp;[^""]*estado=A&amp;[^""]*)""").
                Cast(Of Text.RegularExpressions.Match).Select(Function(m) Net.WebUtility.HtmlDecode(m.Groups(1).Value)).ToList()
            Assert.Equal(3, enlaces.Count)
            For Each enlace In enlaces
                Pagina(web & enlace)
            Next
            Assert.Equal(3L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM pedidos_factura WHERE id_cliente_ws = 9 AND id_facturaPV = @p0 AND estadoPedido = 'A'", documento)))
            avisos.AddRange(Mensajes(Sub() Invocar(panel, "btnPedidosAtendidos_Click", panel, EventArgs.Empty)))
            Application.OpenForms.OfType(Of frmPedidosAtendidosRestaurante)().Single().Close()
            Assert.Contains("Olla de carne", Pagina(web & "/Restaurante/Pedidos/ConsultaAtendidosDesdePV" & consulta))

            ' Split in two: the stew goes to a new invoice, paid at once in cash.
            avisos.AddRange(Mensajes(Sub() Invocar(venta, "btnDividirCuenta_Click", venta, EventArgs.Empty), DialogResult.No,
                Sub(f)
                    If TypeOf f IsNot frmDividirCuentaFactura Then Return
                    EnDialogo(f, Sub()
                                     Dim division = DirectCast(f, frmDividirCuentaFactura)
                                     Dim padre = Elemento(Of DataGridView)(division, "DGVFacturaPadre")
                                     padre.ClearSelection()
                                     padre.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Código Producto").Value.ToString() = "OLL" & sufijo).Selected = True
                                     Invocar(division, "btnQuitarTotal_Click", division, EventArgs.Empty)
                                     avisos.AddRange(Mensajes(Sub() Invocar(division, "btnGuardarEmitir_Click", division, EventArgs.Empty), DialogResult.No,
                                                              Sub(p) If TypeOf p Is frmFacturaFinalizarPago Then EnDialogo(p, Sub() PagarEfectivo(p, "6000"))))
                                     division.Enabled = True ' (Mono, as above)
                                     nueva = division.id_facturaPVNueva
                                     Invocar(division, "btnCancelarDividirCuenta_Click", division, EventArgs.Empty)
                                 End Sub)
                End Sub))
            Assert.Equal(2, Elemento(Of DataGridView)(venta, "DGVFACTURA").Rows.Count)
            Assert.Equal("6,215.00", Elemento(Of Label)(venta, "lbltotaltotal").Text)

            ' The rest is paid on the touch screen; once it is closed the table is free again.
            avisos.AddRange(Mensajes(Sub() Invocar(venta, "btnEmitir_Click", venta, EventArgs.Empty),
                                       alAbrir:=Sub(f) If TypeOf f Is frmFacturaFinalizarPago Then EnDialogo(f, Sub() PagarEfectivo(f, "6215"))))
            venta.Enabled = True ' (Mono, as above)
            Assert.Equal({"Desea Cerrar la Factura?"}, Mensajes(Sub() venta.Close(), DialogResult.Yes))
            Assert.EndsWith("FACTURAS: 0", Celda(panel, mesa).Value.ToString())
            Assert.Equal(Drawing.Color.ForestGreen, Celda(panel, mesa).Style.BackColor)
            panel.Close()
        End Sub)
        For Each error_ In {fallo, falloDialogo}.Where(Function(x) x IsNot Nothing)
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(error_).Throw()
        Next

        Assert.Equal({"Factura Dividida correctamente. ¿Desea realizar una nueva división?"}, avisos)
        ' The kitchen printer got the two dishes (with the note) for the table, the bar the drink.
        Assert.Contains("Libre" & sufijo, cocina)
        Assert.Contains("Casado de pollo", cocina)
        Assert.Contains("Olla de carne", cocina)
        Assert.Contains("Obs: sin cebolla", cocina)
        Assert.DoesNotContain("Refresco", cocina)
        Assert.Contains("Refresco natural", bar)
        ' Printed once, and what the kitchen served stays served when the bill is paid.
        Assert.Equal(0L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM pedidos_factura WHERE id_cliente_ws = 9 AND id_facturaPV = @p0 AND impreso = '0'", documento)))
        Assert.Equal(3L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM pedidos_factura WHERE id_cliente_ws = 9 AND id_facturaPV = @p0 AND estadoPedido = 'A'", documento)))
        ' Both parts are paid in full and carry the waiter.
        Assert.Equal(6215D, CDec(Consultar("SELECT SUM(monto) FROM pagos_facturas_pv WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", documento)))
        Assert.Equal(5650D, CDec(Consultar("SELECT SUM(monto) FROM pagos_facturas_pv WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", nueva)))
        Assert.Equal("OLL" & sufijo, Consultar("SELECT GROUP_CONCAT(codigo_producto) FROM detalle_facturas_pv WHERE id_cliente_ws = 9 AND id_facturaPV = @p0", nueva))
        Assert.Equal(2L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM ventas_vendedor WHERE id_cliente_ws = 9 AND id_facturaPV IN (@p0, @p1) AND usuario_venta = 'mesero'", documento, nueva)))
    End Sub

End Class
