Imports ValraVo

''' <summary>
''' Area A23, offline files and synchronisation: local customers and products (create, edit, list,
''' stock), the local database made by the program, and "synchronise everything": what was made
''' offline goes up to the server stand-in and the server's lists come down. Company 23, whose local
''' and server rows each test deletes and makes again.
''' </summary>
Public Class SincronizacionTests
    Implements IDisposable

    ' The session's connection mode is process-wide: set offline here, put back after each test so
    ' the other classes keep working online.
    Private ReadOnly modoAnterior As Object = Variable("ModoConexion")

    ''' <summary>
    ''' Every SQL string in this class writes the company number 23 as a literal, so changing this
    ''' constant alone leaves the cleanup and seed rows on 23.
    ''' </summary>
    Private Const Empresa As Integer = 23
    ''' <summary>
    ''' Each test gets its own instance, so the constructor runs again and this local service object
    ''' is rebuilt for every test.
    ''' </summary>
    Private ReadOnly local As New AccesoLocalDB.FentabexToolsServiceLocal()

    ''' <summary>
    ''' Before each test, it empties company 23's server and local tables and seeds the catalogs the
    ''' screens need. It then sets the shared session fields to an offline sign-in and makes sure a
    ''' hidden main menu form exists.
    ''' </summary>
    Public Sub New()
        ' Without these two lines, showing a form would install a Windows Forms context on the
        ' test thread, and continuations of the async helper blocked with .Wait() or .Result could
        ' never run.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' en-US fixes the separators the assertions compare, such as "8,400.00" for the stock
        ' investment and "512.35" for the exchange rate.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture("en-US")
        ' This runs before any local table below is touched.
        VentasLocalesTests.AsegurarBaseLocal()

        ' These are the server tables, filtered by company number. The company and location rows
        ' are kept and only inserted if absent.
        For Each tabla In {"clientes", "clientes_correos", "clientes_telefonos", "clientes_direcciones", "productos_pv", "productos_pv_impuestos",
                           "facturas_pv", "detalle_facturas_pv", "pagos_facturas_pv", "facturas_sincronizadas", "configuracion_cliente_ws"}
            Consultar("DELETE FROM " & tabla & " WHERE id_cliente_ws = 23")
        Next
        ' INSERT IGNORE keeps an existing company row across runs. A new one gets 5 allowed
        ' connections and an expiry a year from today.
        Consultar("INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, conexiones_permitidas, fecha_vencimiento) " &
                  "VALUES (23, 'Abastecedor Sincronizado', '3101000023', 'sinc@example.test', 5, DATE_ADD(CURDATE(), INTERVAL 365 DAY))")
        ' This is the server location PRINCIPAL, matching the local LOCALIZACIONPV row inserted
        ' further down.
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, nombre_impresora) VALUES (23, 'PRINCIPAL', '001', '00001', 'TICKETS')")

        ' These are the local tables keyed by id_cliente_ws. The local customers table keys the
        ' company in a differently named column, so it is cleared on its own next.
        For Each tabla In {"FACTURASPV", "DETALLE_FACTURASPV", "PAGOS_FACTURA", "HISTORICO_PAGOS", "PRODUCTOSPV", "IMPUESTOS_PRODUCTOS", "DESCUENTOS_PRODUCTOS",
                           "CUENTAS_FORMAS_DE_PAGO", "LOCALIZACIONPV", "UNIDADES_MEDIDA_INTERNAS", "CATEGORIAS", "PROVEEDORES"}
            VentasLocalesTests.ConsultarLocal("DELETE FROM " & tabla & " WHERE id_cliente_ws = 23")
        Next
        VentasLocalesTests.ConsultarLocal("DELETE FROM FACTURACION_CLIENTES WHERE id_cliente_fentabex = 23")
        ' These seeds are what the product screens and offline calls pick by code: location
        ' PRINCIPAL, unit UNID, category LACTEOS and the payment form Efectivo used by the offline
        ' sale.
        VentasLocalesTests.ConsultarLocal("INSERT INTO LOCALIZACIONPV (id_cliente_ws, nom_localizacion) VALUES (23, 'PRINCIPAL')")
        VentasLocalesTests.ConsultarLocal("INSERT INTO UNIDADES_MEDIDA_INTERNAS (id_cliente_ws, codigo, nom_unidadmedida) VALUES (23, 'UNID', 'Unidad')")
        VentasLocalesTests.ConsultarLocal("INSERT INTO CATEGORIAS (id_cliente_ws, codigo, categoria) VALUES (23, 'LACTEOS', 'Lácteos')")
        VentasLocalesTests.ConsultarLocal("INSERT INTO PROVEEDORES (id_cliente_ws, cod_proveedor, proveedor) VALUES (23, 'DOSPINOS', 'Cooperativa Dos Pinos')")
        VentasLocalesTests.ConsultarLocal("INSERT INTO CUENTAS_FORMAS_DE_PAGO (id_cliente_ws, nom_formaPago, MedioPago) VALUES (23, 'Efectivo', '01')")

        ' The lists the screens keep in memory, as the sign-in of an offline user leaves them.
        Dim variables = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")
        ' Each pair is a field name and a value, written by reflection into a shared static field.
        ' The four Aux tables are read from the local database only after the seeds above, so they
        ' contain PRINCIPAL, UNID, LACTEOS and the supplier.
        For Each par In {({"id_cliente_ws", Empresa}), ({"Usuario", "sincronizador"}), ({"UsuarioRol", "01"}), ({"UsuarioSucursal", "001"}),
                         ({"UsuarioTerminal", "00001"}), ({"UsuarioUbicacion", "PRINCIPAL"}), ({"ModoConexion", "SINCONEXION"}),
                         ({"RolCambioCreditoCliente", ""}), ({"MonedaGlobal", "CRC"}), ({"MonedaLocal", "CRC"}), ({"CambioPrecioSinImpuesto", "0"}),
                         ({"ConfiguracionesClienteWS", New DataTable("table")}),
                         ({"LocalizacionesActivasAux", local.SelectLocalizacionPVActivas(Empresa).Tables(0)}),
                         ({"UnidadesMedidaInternasAux", local.SelectUnidadMedidasintActivas(Empresa).Tables(0)}),
                         ({"CategoriasProductosAux", local.SelectCategoriasActivas(Empresa).Tables(0)}),
                         ({"ProveedoresActivosAux", local.SelectProveedoresActivos(Empresa).Tables(0)})}
            variables.GetField(CStr(par(0))).SetValue(Nothing, par(1))
        Next
        ' A hidden form named MenuPrincipal is created only when none is open, so a single one
        ' serves every test in the process.
        If Application.OpenForms("MenuPrincipal") Is Nothing Then
            Dim menu As New Form() With {.Name = "MenuPrincipal", .ShowInTaskbar = False}
            menu.Show()
        End If
    End Sub

    ''' <summary>
    ''' This is shorthand for a local query whose result the tests compare directly, for example a
    ''' Long from COUNT(*).
    ''' </summary>
    Private Shared Function EnLocal(sql As String, ParamArray valores As Object()) As Object
        Return VentasLocalesTests.ConsultarLocal(sql, valores)
    End Function

    ''' <summary>
    ''' Only the connection mode is restored. The other session fields keep the values set in the
    ''' constructor until the next test sets them again.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("ModoConexion").SetValue(Nothing, modoAnterior)
    End Sub

    <Fact>
    Public Sub ClienteLocalSeValidaSeCreaConCorreoSeEditaYSeLista()
        Dim frm As New frmVerClientesESlocal()
        ' Mensajes returns the texts of the messages raised while its action runs. The tests check
        ' them with Single, Empty or Contains.
        Mensajes(Sub() frm.Show())
        Elemento(Of ComboBox)(frm, "drpTipoIdentifica").SelectedValue = "01"
        Elemento(Of TextBox)(frm, "txtNumIdentificacion").Text = "2033"
        Elemento(Of TextBox)(frm, "txtNomCliente").Text = "Pedro"
        Elemento(Of TextBox)(frm, "txtapellido").Text = "Quesada Mora"
        ' With type 01, the 4-digit number 2033 produces exactly one error, and the count below
        ' proves nothing was written locally.
        Dim errores = Mensajes(Sub() Invocar(frm, "btnprocesarGeneral_Click", frm, EventArgs.Empty))
        Assert.Contains("La identificación del cliente debe contener 9 dígitos.", errores.Single())
        Assert.Equal(0L, EnLocal("SELECT COUNT(*) FROM FACTURACION_CLIENTES WHERE id_cliente_fentabex = 23"))

        Elemento(Of TextBox)(frm, "txtNumIdentificacion").Text = "203330444"
        ' The same form succeeds once the identification has 9 digits, 203330444.
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(frm, "btnprocesarGeneral_Click", frm, EventArgs.Empty)))
        Elemento(Of TextBox)(frm, "txtCorreo").Text = "pedro@example.test"
        ' Adding the email shows no message and puts one row in the emails grid.
        Assert.Empty(Mensajes(Sub() Invocar(frm, "btnProcesarCorreo_Click", frm, EventArgs.Empty)))
        Assert.Equal(1, Elemento(Of DataGridView)(frm, "DGVCorreos").Rows.Count)
        frm.Dispose()
        ' The email is read back after the form is disposed, so it comes from the local customers
        ' table rather than the screen.
        Assert.Equal("pedro@example.test", EnLocal("SELECT correo FROM FACTURACION_CLIENTES WHERE id_cliente_fentabex = 23 AND identificacion_cliente = '203330444'"))

        ' The local list shows it; Editar opens it with its data, and a change is saved.
        Dim lista As New frmVerClienteslocales()
        Mensajes(Sub() lista.Show())
        Dim grilla = Elemento(Of DataGridView)(lista, "DGVCate")
        ' Row 0 is the only customer of company 23, since the constructor cleared the table, and
        ' column 3 holds its identification.
        Assert.Equal("203330444", CStr(grilla.Rows(0).Cells(3).Value))
        Mensajes(Sub() Invocar(lista, "EditarToolStripMenuItem_Click", lista, EventArgs.Empty))
        ' The creation form was disposed earlier, so the one visible form of this type is the one
        ' opened by Editar.
        Dim editar = Application.OpenForms.OfType(Of frmVerClientesESlocal)().Single(Function(f) f.Visible)
        Assert.Equal("Pedro", Elemento(Of TextBox)(editar, "txtNomCliente").Text)
        Elemento(Of TextBox)(editar, "txt_desc").Text = "10"
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(editar, "btnprocesarGeneral_Click", editar, EventArgs.Empty)))
        ' A discount of "10" typed in the edit form is stored as the decimal 10.
        Assert.Equal(10D, CDec(EnLocal("SELECT descuento FROM FACTURACION_CLIENTES WHERE id_cliente_fentabex = 23 AND identificacion_cliente = '203330444'")))
        editar.Dispose()
        lista.Dispose()
    End Sub

    <Fact>
    Public Sub ProductoLocalSeCreaYElInventarioMuestraSuExistencia()
        Dim frm As New frmVerProductosESlocal("1")
        Mensajes(Sub() frm.Show())
        Elemento(Of TextBox)(frm, "txtcodigoPro").Text = "LECHE"
        Elemento(Of TextBox)(frm, "txtnombreP").Text = "Leche entera 1L"
        Elemento(Of ComboBox)(frm, "CBTipoPro").SelectedValue = "Mercancia"
        Elemento(Of ComboBox)(frm, "CBUnidadMedida").SelectedValue = 9
        Elemento(Of ComboBox)(frm, "CBMedidaInternaPro").SelectedValue = "UNID"
        Elemento(Of ComboBox)(frm, "CBUbicacion").SelectedValue = "PRINCIPAL"
        ' The values are: stock 12 under a minimum of 20, purchase price 700, and a margin of 50
        ' that gives the sale price 1050, which is 700 × 1.5.
        For Each campo In {({"txtexistenciaActual", "12"}), ({"txtCantMinima", "20"}), ({"txtUnidadReponer", "24"}), ({"txtPrecioCompra", "700"}),
                           ({"txtutilidad", "50"}), ({"txtprecioVenta", "1050"}), ({"txtPrecioVenta2", "1000"}), ({"txtPrecioVenta3", "950"})}
            Elemento(Of TextBox)(frm, campo(0)).Text = campo(1)
        Next
        Assert.Contains("MENSAJE: Procesado Exitosamente", Mensajes(Sub() Invocar(frm, "btnprocesarProGener_Click", frm, EventArgs.Empty)))
        frm.Dispose()
        ' A product made offline is stored with sincronizado false until it is sent up.
        Assert.False(CBool(EnLocal("SELECT sincronizado FROM PRODUCTOSPV WHERE id_cliente_ws = 23 AND codigo_producto = 'LECHE'")))

        ' The local stock screen lists it with the totals; it is under its minimum.
        Dim inventario As New frmInventariolocal()
        Mensajes(Sub() inventario.Show())
        ' Row 0 is LECHE, the only product of company 23.
        Dim fila = Elemento(Of DataGridView)(inventario, "DGVCate").Rows(0)
        Assert.Equal("LECHE", CStr(fila.Cells("Código Producto").Value))
        Assert.Equal(12D, CDec(fila.Cells(11).Value))
        Assert.Equal("1", Elemento(Of Label)(inventario, "lblcantlineas").Text)
        ' 8,400.00 matches 12 units at the purchase price of 700, formatted with the en-US
        ' separators.
        Assert.Equal("8,400.00", Elemento(Of Label)(inventario, "lblinversion").Text)

        ' Editar opens it with its data, and a change is saved.
        Mensajes(Sub() Invocar(inventario, "EditarToolStripMenuItem_Click", inventario, EventArgs.Empty))
        Dim editar = Application.OpenForms.OfType(Of frmVerProductosESlocal)().Single(Function(f) f.Visible)
        Assert.Equal("Leche entera 1L", Elemento(Of TextBox)(editar, "txtnombreP").Text)
        Elemento(Of TextBox)(editar, "txtprecioVenta").Text = "1100"
        Assert.Contains("MENSAJE: Procesado Exitosamente", Mensajes(Sub() Invocar(editar, "btnprocesarProGener_Click", editar, EventArgs.Empty)))
        Assert.Equal(1100D, CDec(EnLocal("SELECT precio_venta FROM PRODUCTOSPV WHERE id_cliente_ws = 23 AND codigo_producto = 'LECHE'")))

        ' A supervisor whom the company lets edit homologations may edit them on its page.
        Consultar("INSERT INTO configuracion_cliente_ws (id_cliente_ws, atributo, valor) VALUES (23, 'RecepcionAutomaticaDocumentosPorEmail', 'True'), (23, 'RolAdminPuedeEditarHomologaciones', 'True')")
        ' With the two settings just inserted for company 23, role 02 finds the homologation edit
        ' button enabled after the grid is reloaded.
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("UsuarioRol").SetValue(Nothing, "02")
        Mensajes(Sub() Invocar(editar, "CargarGridProductosHomologacion"))
        Assert.True(Elemento(Of Button)(editar, "btnProcesarEdicionHomologacion").Enabled)

        ' Copying it to a server location whose stock entry the server fails stops at the support
        ' notice.
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, nombre_impresora) VALUES (23, 'BODEGA', '002', '00001', 'TICKETS')")
        ' The trigger makes any insert into ordenes_es for company 23 fail with SQLSTATE 45000, so
        ' the server's stock entry for the copied product errors out.
        Consultar("CREATE OR REPLACE TRIGGER falla_bodega BEFORE INSERT ON ordenes_es FOR EACH ROW IF NEW.id_cliente_ws = 23 THEN SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Disco lleno'; END IF")
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("LocalizacionesActivasAux").SetValue(Nothing, New DataTable("table"))
        Try
            ' The action is answered with Yes and with the choice BODEGA, and the error surfaces
            ' as the support notice checked here.
            Assert.Contains("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace",
                            Mensajes(Sub() Invocar(editar, "btnReplicarProductoEnOtraUbicacion_Click", editar, EventArgs.Empty), DialogResult.Yes, ProductosTests.Elegir("BODEGA")))
        Finally
            ' This runs in Finally so the trigger and the extra location are removed even when the
            ' assertion fails, leaving other tests unaffected.
            Consultar("DROP TRIGGER falla_bodega")
            Consultar("DELETE FROM localizaciones WHERE id_cliente_ws = 23 AND nom_localizacion = 'BODEGA'")
        End Try
        editar.Dispose()
        inventario.Dispose()
    End Sub

    <Fact>
    Public Sub LaBaseLocalSeCreaConSusProcedimientos()
        VentasLocalesTests.ConsultarLocal("DROP PROCEDURE IF EXISTS SELECT_PAISES")
        ' The procedure is dropped first, so finding it again in information_schema shows this
        ' call creates it.
        local.inicarLocalDB()
        Assert.Equal(1L, EnLocal("SELECT COUNT(*) FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = 'localdb' AND ROUTINE_NAME = 'SELECT_PAISES'"))
        Assert.Equal("Costa Rica", local.SelectPaises().Tables(0).Rows(0)("nombre_pais"))
    End Sub

    <Fact>
    Public Sub SincronizarTodoSubeLoHechoSinConexionYBajaLoDelServidor()
        ' Made offline: a customer, a product and a paid sale of 2 units to that customer.
        local.ProcesoClientesC(Empresa, "Ana", "Rojas", "", "01", "104440555", "1", 0D, "sincronizador", "", "", 0D, False, "1")
        local.Procesotelefonos(Empresa, "01", "104440555", 3, "506", 88001122, "1", "N", "sincronizador", "")
        local.ProcesoProductosPV(Empresa, "YOGURT", "Yogurt 250ml", "04", "", "Mercancia", "LACTEOS", "PRINCIPAL", 9, "UNID", "", 10D, 2D, 5D, 400D, 50D, 600D, 0D, 0D, "0", "", "1", "0", 0, "sincronizador", "")
        ' The first call passes invoice id 0 and returns the new invoice id. The second call
        ' reuses that id with the customer's data and S where the first passed N.
        Dim factura = local.ProcesoFacturasPV(Empresa, 0, "0", "", "", "001", "00001", "PRINCIPAL", "", "", 0, "", "", 0D, "", "N", Nothing, "", "", "sincronizador")
        ' This sells 2 of the 10 YOGURT in stock, which leaves the 8 expected on the server.
        Assert.Equal("EXITO", local.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(Empresa, factura, "YOGURT", "PRINCIPAL", 2D, 0D, 0D, "0", False, "", "", "", 0, "", "1", "0", "sincronizador", "", 0D))
        local.ProcesoFacturasPV(Empresa, factura, "", "01", "104440555", "001", "00001", "PRINCIPAL", "Ana Rojas", "01", 0, "01", "CRC", 1D, "", "S", Nothing, "", "", "sincronizador")
        ' The paid amount is 1200, which is 2 units × 600.
        local.ProcesoPagoFacturaCliente(Empresa, factura, "01", "104440555", "001", "00001", "PRINCIPAL", "Efectivo", "Ana Rojas", "01", 0, "CRC", 1D, 1200D, 1200D, 1200D, "", "", "sincronizador")

        Dim helper As New SincronizacionLocalHelper()
        ' Customers and products are uploaded and waited for before the sale that names them.
        helper.SincronizarClientes(True).Wait()
        helper.SincronizarProductos(True).Wait()
        helper.SincronizarFacturasDetallesYPagos(True, "1").Wait()

        Assert.Equal("Ana", Consultar("SELECT nombre FROM clientes WHERE id_cliente_ws = 23 AND identificacion_cliente = '104440555'"))
        Assert.Equal(88001122L, Consultar("SELECT telefono FROM clientes_telefonos WHERE id_cliente_ws = 23 AND identificacion_cliente = '104440555'"))
        ' The product arrives with the stock it had before the sale, and the sale takes it out.
        Assert.Equal(8D, CDec(Consultar("SELECT existencia_actual FROM productos_pv WHERE id_cliente_ws = 23 AND codigo_producto = 'YOGURT'")))
        Assert.Equal("GUARDADA", Consultar("SELECT estado FROM facturas_pv WHERE id_cliente_ws = 23 AND cliente = 'Ana Rojas'"))
        Assert.Equal(1200D, CDec(Consultar("SELECT SUM(p.monto) FROM pagos_facturas_pv p JOIN facturas_pv f ON f.id_facturaPV = p.id_facturaPV WHERE f.id_cliente_ws = 23")))
        ' Once uploaded, the sale's rows are gone from the local FACTURASPV table, while the
        ' customer stays locally, marked as synchronised.
        Assert.Equal(0L, EnLocal("SELECT COUNT(*) FROM FACTURASPV WHERE id_cliente_ws = 23"))
        Assert.True(CBool(EnLocal("SELECT sincronizado FROM FACTURACION_CLIENTES WHERE id_cliente_fentabex = 23")))


        ' Down: a product made on the server reaches the local lists, with the one sent up.
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, existencia_actual, precio_venta, activo) " &
                  "VALUES (23, 'QUESO', 'PRINCIPAL', 'Queso fresco', 15, 2500, a23_si_no('productos_pv', 'activo', '1'))")
        Dim textos = Mensajes(Sub() helper.ObtenerYSincronizarProductosDesdeServidorRemoto(Empresa).Wait())
        ' The single message counts 2 products: YOGURT, sent up earlier, and QUESO, inserted on
        ' the server just above.
        Assert.Contains("Productos sincronizados: 2", textos.Single())
        Assert.Equal("Queso fresco", EnLocal("SELECT nom_producto FROM PRODUCTOSPV WHERE id_cliente_ws = 23 AND codigo_producto = 'QUESO'"))
        ' Bringing products down keeps YOGURT's stock at 8, the value after the sale.
        Assert.Equal(8D, CDec(EnLocal("SELECT existencia_actual FROM PRODUCTOSPV WHERE id_cliente_ws = 23 AND codigo_producto = 'YOGURT'")))
        ' The server's exchange rates reach the offline sale screens, one row per currency.
        Consultar("CALL GuardarTipoCambio(23, 'USD', 512.35, CURDATE(), 'sincronizador', '')")
        ' This loads the server's rates into the TarifasTipoCambioClienteAux field, which is read
        ' back by reflection.
        helper.CargarTarifasTipoCambio()
        Dim tarifas = CType(GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("TarifasTipoCambioClienteAux").GetValue(Nothing), DataTable)
        Assert.Equal("512.35", tarifas.Select("codigo = 'USD'").Single()("tarifa").ToString())
    End Sub

    <Fact>
    Public Sub UnClienteConIdentificacionInvalidaNoSeMarcaSincronizado()
        ' A DIMEX of 5 digits: the server refuses it and it stays pending on the terminal.
        local.ProcesoClientesC(Empresa, "Luc", "Dubois", "", "03", "12345", "1", 0D, "sincronizador", "", "", 0D, False, "1")
        ' The False flag returns a table of results, and its ERRONEA column reads "1" for this
        ' customer, which stays unsynchronised locally.
        Dim resultado = New SincronizacionLocalHelper().SincronizarClientes(False).Result
        Assert.Equal("1", resultado.Rows(0)("ERRONEA"))
        Assert.False(CBool(EnLocal("SELECT sincronizado FROM FACTURACION_CLIENTES WHERE id_cliente_fentabex = 23")))
    End Sub

End Class
