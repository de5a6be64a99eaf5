Imports System.IO
Imports MySqlConnector
Imports ValraVo

''' <summary>
''' Area A22, offline sales: a user who works without connection sells on the local invoice (and on
''' the local scale screen), pays, prints, edits an invoice not paid yet, views it and finds it in the
''' local sales history; all of it in the local database (localdb). Company 22 with its own local
''' customer, products and payment accounts, deleted and made again by each test. Printing goes to a
''' stand-in "lp" first on the PATH that appends every raw document to a file.
''' </summary>
Public Class VentasLocalesTests
    Implements IDisposable

    ' The session's connection mode is process-wide: set offline here, put back after each test so
    ' the other classes keep working online.
    Private ReadOnly modoAnterior As Object = Variable("ModoConexion")

    ''' <summary>
    ''' Many queries in this class write 22 directly in their SQL instead of using this constant, so
    ''' the two have to change together.
    ''' </summary>
    Private Const Empresa As Integer = 22
    ''' <summary>
    ''' A fixed folder in the temp directory, shared by every test, that holds the lp script and the
    ''' impreso.txt file the script appends to.
    ''' </summary>
    Private Shared ReadOnly Impresiones As String = Path.Combine(Path.GetTempPath(), "valravo-local-lp")
    ''' <summary>
    ''' The local-database service, which the setup uses to create the customer, products and taxes
    ''' and to read the active payment accounts.
    ''' </summary>
    Private ReadOnly local As New AccesoLocalDB.FentabexToolsServiceLocal()

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every Fact. It empties and
    ''' refills company 22's local tables, makes the server's company rows and register ready, and
    ''' sets the session to an offline user.
    ''' </summary>
    Public Sub New()
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' Amounts checked as text below, such as 512.35 and 4,400.00, assume en-US separators, so
        ' the thread's culture is fixed here.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture("en-US")
        ' The local database has to exist before the deletes below can run.
        AsegurarBaseLocal()
        ' Every delete is limited to company 22, and the table names come only from this fixed
        ' array.
        For Each tabla In {"FACTURASPV", "DETALLE_FACTURASPV", "PAGOS_FACTURA", "HISTORICO_PAGOS", "PRODUCTOSPV", "IMPUESTOS_PRODUCTOS",
                           "DESCUENTOS_PRODUCTOS", "CUENTAS_FORMAS_DE_PAGO"}
            ConsultarLocal("DELETE FROM " & tabla & " WHERE id_cliente_ws = 22")
        Next
        ' The local customers table holds the company in id_cliente_fentabex instead of
        ' id_cliente_ws.
        ConsultarLocal("DELETE FROM FACTURACION_CLIENTES WHERE id_cliente_fentabex = 22")
        ' EmitirYPagar picks cash in the payment screen by the name "Efectivo" given here.
        ConsultarLocal("INSERT INTO CUENTAS_FORMAS_DE_PAGO (id_cliente_ws, nom_formaPago, MedioPago) VALUES (22, 'Efectivo', '01'), (22, 'Tarjeta', '02')")
        ' ElegirCliente searches for this customer by the id 111220333.
        local.ProcesoClientesC(Empresa, "Laura", "Jiménez Soto", "", "01", "111220333", "1", 0D, "vendedorlocal", "", "", 0D, False, "1")
        ' The later asserts rest on two of these arguments: the stock of 20, 30 and 10 (CAFE, for
        ' example, is at 18 after two are sold) and the sale prices of 3,000, 1,000 and 4,000.
        local.ProcesoProductosPV(Empresa, "CAFE", "Café molido 500g", "04", "", "Mercancia", "", "PRINCIPAL", 9, "", "", 20D, 2D, 5D, 2000D, 50D, 3000D, 0D, 0D, "0", "", "1", "0", 0, "vendedorlocal", "")
        local.ProcesoProductosPV(Empresa, "AZUCAR", "Azúcar 1kg", "04", "", "Mercancia", "", "PRINCIPAL", 9, "", "", 30D, 2D, 5D, 800D, 25D, 1000D, 0D, 0D, "0", "", "1", "0", 0, "vendedorlocal", "")
        ' Cheese sold by weight on the scale screen: product code 7001 of the variable-code labels.
        local.ProcesoProductosPV(Empresa, "7001", "Queso por kilo", "04", "", "Mercancia", "", "PRINCIPAL", 10, "", "", 10D, 1D, 5D, 3000D, 50D, 4000D, 0D, 0D, "0", "", "1", "0", 0, "vendedorlocal", "")
        ' Tax code 08 on CAFE and 02 on AZUCAR give the 13% and 1% in the sale total; product 7001
        ' gets no tax row at all.
        local.ProcesoImpuestoPV(Empresa, "CAFE", "01", "08", "PRINCIPAL", "1", "vendedorlocal", "")
        local.ProcesoImpuestoPV(Empresa, "AZUCAR", "01", "02", "PRINCIPAL", "1", "vendedorlocal", "")

        ' The company on the server, whose data the offline ticket prints (downloaded at sign-in).
        Consultar("INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, telefono, conexiones_permitidas, fecha_vencimiento) " &
                  "VALUES (22, 'Pulpería Sin Conexión', '3101000022', 'local@example.test', '22220022', 5, DATE_ADD(CURDATE(), INTERVAL 365 DAY))")
        ' INSERT IGNORE leaves an existing company or location row as it is; the company row is
        ' the one whose name the ticket check reads.
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, nombre_impresora) VALUES (22, 'PRINCIPAL', '001', '00001', 'TICKETS')")
        ' The register the sale screens check is the server's, open for today.
        Consultar("DELETE FROM cajas_diarias WHERE id_cliente_ws = 22 AND usuario = 'vendedorlocal'")
        ' After this user's registers are deleted, one register is opened for today, so every test
        ' starts with it open; the first sale test closes it and opens it again.
        Consultar("CALL ProcesoAperturaCaja(22, '001', '00001', 'PRINCIPAL', 0, 'vendedorlocal', '')")

        Dim variables = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")
        ' Exchange rates by currency code; the sale screen takes the USD rate of 512.35 from here
        ' when the currency changes.
        Dim tarifas As New DataTable("table")
        tarifas.Columns.Add("codigo") : tarifas.Columns.Add("tarifa") : tarifas.Rows.Add("CRC", "1") : tarifas.Rows.Add("USD", "512.35")
        Dim tiposPago As New DataTable("table")
        tiposPago.Columns.Add("Codigo") : tiposPago.Columns.Add("Descripcion") : tiposPago.Rows.Add("UNICO", "Pago único")
        ' Name-value pairs for the session fields, set through reflection as shared fields: an
        ' offline user with role 01 at PRINCIPAL, branch 001, terminal 00001 and printer TICKETS,
        ' with colones as both currencies and the two local accounts just inserted as FormasPago.
        For Each par In {({"id_cliente_ws", Empresa}), ({"Usuario", "vendedorlocal"}), ({"NombreUsuario", "Vera Vendedora"}), ({"UsuarioRol", "01"}),
                         ({"UsuarioSucursal", "001"}), ({"UsuarioTerminal", "00001"}), ({"UsuarioUbicacion", "PRINCIPAL"}),
                         ({"NombreImpresora", "TICKETS"}), ({"TamanoPapel", "80"}), ({"MonedaGlobal", "CRC"}), ({"MonedaLocal", "CRC"}),
                         ({"UsuarioRegimen", "Tradicional"}), ({"RolCambioCreditoCliente", ""}), ({"CambioPrecioSinImpuesto", "0"}),
                         ({"ModoConexion", "SINCONEXION"}), ({"TarifaTipoCambioMonedaGlobal", ""}), ({"TarifasTipoCambioClienteAux", tarifas}),
                         ({"TipoPagos", tiposPago}), ({"FormasPago", local.SelectCuentasFormasdePagoActivas(Empresa).Tables(0)})}
            variables.GetField(CStr(par(0))).SetValue(Nothing, par(1))
        Next
        ' Run after the session fields are set; the ticket check later expects the server
        ' company's name in the printout.
        Call New SincronizacionLocalHelper().CargarDatosParaImprimir()

        ' The search dialogs bring the main menu back to the front when they close.
        If Application.OpenForms("MenuPrincipal") Is Nothing Then
            ' Application.OpenForms is looked up by name, so an empty form with that name is
            ' enough. It is created once per process, and no Dispose here closes it.
            Dim menu As New Form() With {.Name = "MenuPrincipal", .ShowInTaskbar = False}
            menu.Show()
        End If

        Directory.CreateDirectory(Impresiones)
        Dim lp = Path.Combine(Impresiones, "lp")
        ' The script appends whatever lp receives on standard input to impreso.txt. It is written
        ' with LF line endings and a shebang, and the PATH below is joined with a colon, so this
        ' setup assumes a Unix-like system.
        File.WriteAllText(lp, "#!/bin/sh" & vbLf & "cat >> """ & Path.Combine(Impresiones, "impreso.txt") & """" & vbLf)
        ' The script is made executable, and the call waits for chmod, so the file can be run
        ' before the first print.
        Process.Start("chmod", "+x " & lp).WaitForExit()
        ' Deleting the old printout means each test reads only what it printed itself.
        File.Delete(Path.Combine(Impresiones, "impreso.txt"))
        ' The folder is prepended only once per process, so PATH does not grow with each test; the
        ' change applies to this process's environment, which child processes started later
        ' inherit.
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(Impresiones) Then
            Environment.SetEnvironmentVariable("PATH", Impresiones & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
    End Sub

    ''' <summary>
    ''' On a fresh machine there is no local database until a user makes it (users screen); the
    ''' program's own script makes it, as that button does.
    ''' </summary>
    Friend Shared Sub AsegurarBaseLocal()
        ' The creation script runs only when the localdb schema is missing, and its return text
        ' must be the success message or the setup fails.
        If CLng(Consultar("SELECT COUNT(*) FROM information_schema.SCHEMATA WHERE SCHEMA_NAME = 'localdb'")) = 0 Then
            Assert.Equal("BASE DATOS LOCAL, CREADA CORRECTAMENTE", New AccesoLocalDB.FentabexToolsServiceLocal().inicarLocalDB())
        End If
    End Sub

    ''' <summary>The first column of the first row of a query on the local database.</summary>
    Friend Shared Function ConsultarLocal(sql As String, ParamArray valores As Object()) As Object
        ' Opens a new connection for each call. Values bind to @p0, @p1 and so on by position, and
        ' ExecuteScalar gives Nothing when there is no row and DBNull for a NULL value.
        Using cn As New MySqlConnection("Server=127.0.0.1;User ID=valravo;Password=valravo;Database=localdb")
            cn.Open()
            Using cmd As New MySqlCommand(sql, cn)
                For i = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, valores(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Impreso() As String
        Dim archivo = Path.Combine(Impresiones, "impreso.txt")
        ' With no file, nothing has been printed yet and an empty string comes back; the bytes are
        ' decoded as code page 1252 so that accented names such as Café match.
        Return If(File.Exists(archivo), File.ReadAllText(archivo, Text.Encoding.GetEncoding(1252)), "")
    End Function

    Private Shared Function Agregar(frm As Form, codigo As String, cantidad As String) As List(Of String)
        Elemento(Of TextBox)(frm, "txtcodpro").Text = codigo
        Elemento(Of TextBox)(frm, "txtCantidad").Text = cantidad
        ' The discount box is cleared on each add, so a value left from an earlier line does not
        ' carry over.
        Elemento(Of TextBox)(frm, "txtdesccompra").Text = ""
        Return Mensajes(Sub() Invocar(frm, "btn_agregarPro_Click", frm, EventArgs.Empty))
    End Function

    ''' <summary>Picks the local customer in the search the sale screen opens (F2).</summary>
    Private Shared Sub ElegirCliente(frm As Form, identificacion As String)
        ' The callback sees each form that opens. The customer search is driven through
        ' BeginInvoke so its steps run once it is showing: type the id, press Enter to search,
        ' take the first row and choose it.
        Mensajes(Sub() Invocar(frm, "txtbuscarClientes_Click", frm, EventArgs.Empty),
                 alAbrir:=Sub(dialogo)
                              If TypeOf dialogo Is frmBusquedaClienteFacturaLocal Then
                                  dialogo.BeginInvoke(New Action(Sub()
                                                                     Dim buscar = Elemento(Of TextBox)(dialogo, "txtbuscar")
                                                                     buscar.Text = identificacion
                                                                     Invocar(dialogo, "txtbuscar_KeyPress", buscar, New KeyPressEventArgs(ChrW(Keys.Enter)))
                                                                     Dim grilla = Elemento(Of DataGridView)(dialogo, "DGVCate")
                                                                     ' Rows(0) takes the first result, so the id must
                                                                     ' match at least one customer.
                                                                     grilla.CurrentCell = grilla.Rows(0).Cells(0)
                                                                     Invocar(dialogo, "btn_elegir_abajo_Click", dialogo, EventArgs.Empty)
                                                                 End Sub))
                              ElseIf TypeOf dialogo Is LoginAutorizacion Then
                                  ' A credit authorization dialog is closed without authorizing,
                                  ' which is how the credit-limit case in the edit test refuses
                                  ' it.
                                  dialogo.BeginInvoke(New Action(Sub() dialogo.Close()))
                              End If
                          End Sub)
    End Sub

    ''' <summary>
    ''' Emits the invoice (F3); in the payment screen it opens, pays monto in cash (nothing: leaves it
    ''' unpaid) and prints, then goes back.
    ''' </summary>
    Private Shared Function EmitirYPagar(frm As Form, monto As String) As List(Of String)
        ' The payment dialog's steps are queued with BeginInvoke. Finally always presses volver,
        ' so the dialog returns to the sale screen even when a step throws or nothing is paid.
        Return Mensajes(Sub() Invocar(frm, "btnEmitir_Click", frm, EventArgs.Empty),
                        alAbrir:=Sub(dialogo)
                                     If TypeOf dialogo Is frmFacturaFinalizarPagoLocal Then
                                         dialogo.BeginInvoke(New Action(Sub()
                                                                            Try
                                                                                If monto <> "" Then
                                                                                    Elemento(Of ComboBox)(dialogo, "txtFormaPago").SelectedValue = "Efectivo"
                                                                                    Dim montoCliente = Elemento(Of TextBox)(dialogo, "txtmontocliente")
                                                                                    montoCliente.Text = monto
                                                                                    ' Enter is sent to the amount box, as a user would
                                                                                    ' confirm it, before the pay and print buttons are
                                                                                    ' pressed.
                                                                                    Invocar(dialogo, "txtmontocliente_KeyPress", montoCliente, New KeyPressEventArgs(ChrW(Keys.Enter)))
                                                                                    Invocar(dialogo, "btn_pago_ClickAsync", dialogo, EventArgs.Empty)
                                                                                    Invocar(dialogo, "btnImprimir_Click", dialogo, EventArgs.Empty)
                                                                                End If
                                                                            Finally
                                                                                Invocar(dialogo, "btn_volver_Click", dialogo, EventArgs.Empty)
                                                                            End Try
                                                                        End Sub))
                                     End If
                                 End Sub)
    End Function

    Private Shared Function Existencia(codigo As String) As Decimal
        ' Reads the stock straight from the local table, so it shows at once what adding or
        ' removing a line did, even before the invoice is emitted.
        Return CDec(ConsultarLocal("SELECT existencia_actual FROM PRODUCTOSPV WHERE id_cliente_ws = 22 AND codigo_producto = @p0", codigo))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the connection mode is put back; the other session fields keep the values set in
        ' the constructor.
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("ModoConexion").SetValue(Nothing, modoAnterior)
    End Sub

    <Fact>
    Public Sub VentaLocalConClientePagoEnEfectivoEImpresion()
        ' With the register closed the screen refuses the sale and offers to open the register.
        Consultar("UPDATE cajas_diarias SET fecha_cierre = NOW() WHERE id_cliente_ws = 22 AND usuario = 'vendedorlocal'")
        ' With today's register closed, opening the sale screen fails, and the screen then opens
        ' the register dialog, which the callback closes.
        Dim cerrada As New frmFacturaVentalLocal()
        Assert.Equal({"ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'"},
                     Mensajes(Sub() cerrada.Show(), alAbrir:=Sub(d) If TypeOf d Is frmAperturaCaja Then d.BeginInvoke(New Action(AddressOf d.Close))))
        ' The refused screen disposes itself.
        Assert.True(cerrada.IsDisposed)
        ' A register is opened again for the rest of the test.
        Consultar("CALL ProcesoAperturaCaja(22, '001', '00001', 'PRINCIPAL', 0, 'vendedorlocal', '')")

        Dim frm As New frmFacturaVentalLocal()
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Dim documento = Elemento(Of TextBox)(frm, "txtDocu").Text
        ' Opening the screen already creates the local invoice row, numbered as shown in txtDocu
        ' and marked "N" (not saved) until it is paid.
        Assert.Equal("N", ConsultarLocal("SELECT isguardado FROM FACTURASPV WHERE id_cliente_ws = 22 AND id_facturaPV = @p0", documento))

        ' The discount takes one point and two decimals: a second point on "2.5" is refused, and
        ' a third decimal on "2.55".
        Dim descuento = Elemento(Of TextBox)(frm, "txtdesccompra")
        ' Each case pairs the text already typed with the key pressed next; Handled set to True
        ' means the key is refused.
        For Each caso In {("2.5", "."c), ("2.55", "5"c)}
            descuento.Text = caso.Item1
            Dim tecla As New KeyPressEventArgs(caso.Item2)
            Invocar(frm, "txtdesccompra_KeyPress", descuento, tecla)
            Assert.True(tecla.Handled, caso.Item1 & caso.Item2)
        Next

        ElegirCliente(frm, "111220333")
        Assert.Equal("Laura Jiménez Soto", Elemento(Of TextBox)(frm, "txtnombreCliente").Text)
        Assert.Empty(Agregar(frm, "CAFE", "2"))
        Assert.Empty(Agregar(frm, "AZUCAR", "3"))
        ' 2 x 3,000 + 13% and 3 x 1,000 + 1%: 6,780 + 3,030.
        Assert.Equal(9810D, CDec(Elemento(Of Label)(frm, "lbltotaltotal").Text))
        ' In dollars the screen takes the dollar's rate, not the colón's it looked up on opening.
        Dim moneda = Elemento(Of ComboBox)(frm, "txtmondeda")
        moneda.SelectedValue = "USD" : Invocar(frm, "txtmondeda_SelectionChangeCommitted", frm, EventArgs.Empty)
        Assert.Equal("512.35", Elemento(Of TextBox)(frm, "txttipocambio").Text)
        ' 9,810 / 512.35 = 19.147..., which is shown rounded to two decimals as 19.15.
        Assert.Equal("19.15", Elemento(Of Label)(frm, "lbltotaltotalOM").Text)
        ' The currency goes back to colones before paying, so the payment below is in colones.
        moneda.SelectedValue = "CRC" : Invocar(frm, "txtmondeda_SelectionChangeCommitted", frm, EventArgs.Empty)
        ' Stock falls as lines are added: CAFE is at 18, down from 20, before the invoice is
        ' emitted.
        Assert.Equal(18D, Existencia("CAFE"))

        ' 10,000 is tendered against a total of 9,810.
        EmitirYPagar(frm, "10000")
        Assert.Equal("S", ConsultarLocal("SELECT isguardado FROM FACTURASPV WHERE id_cliente_ws = 22 AND id_facturaPV = @p0", documento))
        Assert.Equal(0D, CDec(ConsultarLocal("SELECT total_pendiente FROM FACTURASPV WHERE id_cliente_ws = 22 AND id_facturaPV = @p0", documento)))
        ' The history records the invoice total of 9,810, not the 10,000 tendered, and nothing is
        ' left pending.
        Assert.Equal(9810D, CDec(ConsultarLocal("SELECT SUM(monto) FROM HISTORICO_PAGOS WHERE id_cliente_ws = 22 AND id_facturaPV = @p0", documento)))
        ' The printout holds the product, the customer and the company name read from the server,
        ' and is marked as a provisional receipt.
        Assert.Contains("Café molido 500g", Impreso())
        Assert.Contains("Laura Jiménez Soto", Impreso())
        Assert.Contains(CStr(Consultar("SELECT nombre FROM clientes_ws WHERE id_cliente_ws = 22")), Impreso())
        Assert.Contains("Comprobante provisional", Impreso())
        ' Without Hacienda the e-mail button queues the invoice as "00" with the simplified notice.
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("UsuarioRegimen").SetValue(Nothing, "SimplificadoSinHacienda")
        Elemento(Of TextBox)(frm, "txtcopiaCorreo").Text = "laura@example.test"
        Assert.Equal({"El email será enviado a los corres correspondientes durante el proceso de sincronización."}, Mensajes(Sub() Invocar(frm, "btnenviaremail_Click", frm, EventArgs.Empty)))
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("UsuarioRegimen").SetValue(Nothing, "Tradicional")
        Assert.Equal("00|1|laura@example.test", ConsultarLocal("SELECT CONCAT_WS('|', tipo_documento_envio_hacienda, notificar_email_regimen_simplificado, correos_enviar_documento) FROM FACTURASPV WHERE id_cliente_ws = 22 AND id_facturaPV = @p0", documento))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ProductoQueNoExisteSeRechazaYUnaLineaQuitadaVuelveAlInventario()
        Dim frm As New frmFacturaVentalLocal()
        Mensajes(Sub() frm.Show())
        ' The code is checked against the products of the user's location, PRINCIPAL.
        Assert.Equal({"MENSAJE:El producto NOEXISTE no existe en la localización PRINCIPAL."}, Agregar(frm, "NOEXISTE", "1"))
        Agregar(frm, "AZUCAR", "4")
        ' 30 less the four added leaves 26.
        Assert.Equal(26D, Existencia("AZUCAR"))

        ' Removing a line uses the same code and quantity boxes as adding one.
        Elemento(Of TextBox)(frm, "txtcodpro").Text = "AZUCAR"
        Elemento(Of TextBox)(frm, "txtCantidad").Text = "4"
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(frm, "btn_quitarPro_Click", frm, EventArgs.Empty)))
        ' The four are back in stock and no detail line is left; the count covers only this test's
        ' lines because the constructor emptied the table.
        Assert.Equal(30D, Existencia("AZUCAR"))
        Assert.Equal(0L, ConsultarLocal("SELECT COUNT(*) FROM DETALLE_FACTURASPV WHERE id_cliente_ws = 22"))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub VentaEnLaPantallaDeRomana()
        Dim frm As New frmFacturaRomanaLocal()
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Dim documento = Elemento(Of TextBox)(frm, "txtDocu").Text
        ' A plain code is not a scale label; the label 007001 01 250 5 is 1.250 kg of product 7001.
        Assert.Equal({"EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR MARQUE LA CASILLA 'SCV'"},
                     Agregar(frm, "AZUCAR", "1"))
        ' The quantity is left empty because the label itself carries the weight.
        Assert.Empty(Agregar(frm, "007001012505", ""))
        ' 1.25 kg at 4,000 with no tax row gives 5,000.
        Assert.Equal(5000D, CDec(ConsultarLocal("SELECT total_comprobante FROM FACTURASPV WHERE id_cliente_ws = 22 AND id_facturaPV = @p0", documento)))
        ' 10 less 1.25 leaves 8.75.
        Assert.Equal(8.75D, Existencia("7001"))
        ' Without Hacienda the e-mail button queues the invoice as "00" with the simplified notice.
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("UsuarioRegimen").SetValue(Nothing, "SimplificadoSinHacienda")
        Elemento(Of TextBox)(frm, "txtcopiaCorreo").Text = "romana@example.test"
        Assert.Equal({"El email será enviado a los corres correspondientes durante el proceso de sincronización."}, Mensajes(Sub() Invocar(frm, "btnenviaremail_Click", frm, EventArgs.Empty)))
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("UsuarioRegimen").SetValue(Nothing, "Tradicional")
        Assert.Equal("00|1|romana@example.test", ConsultarLocal("SELECT CONCAT_WS('|', tipo_documento_envio_hacienda, notificar_email_regimen_simplificado, correos_enviar_documento) FROM FACTURASPV WHERE id_cliente_ws = 22 AND id_facturaPV = @p0", documento))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FacturaSinPagarSeEditaSeVeYApareceEnElHistorial()
        Dim frm As New frmFacturaVentalLocal()
        Mensajes(Sub() frm.Show())
        ' The document number is kept as an Integer because the history grid's first cell is
        ' compared with CInt.
        Dim documento = CInt(Elemento(Of TextBox)(frm, "txtDocu").Text)
        Agregar(frm, "CAFE", "1")
        ' An empty amount skips paying, so the invoice keeps its whole total pending: 3,000 plus
        ' 13% is 3,390.
        EmitirYPagar(frm, "")
        frm.Dispose()
        Assert.Equal(3390D, CDec(ConsultarLocal("SELECT total_pendiente FROM FACTURASPV WHERE id_cliente_ws = 22 AND id_facturaPV = @p0", documento)))

        ' The history lists it with its balance; its "Editar Factura" opens the local editor.
        Dim historial As New frmHistVentasLocal()
        Mensajes(Sub() historial.Show())
        ' The row is found by its first cell, which holds the invoice number.
        Dim fila = Elemento(Of DataGridView)(historial, "DGVEntradaSalida").Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = documento)
        Assert.Equal(3390D, CDec(fila.Cells("Pendiente").Value))
        historial.Dispose()

        Dim editar As New frmFacturaVentaLocalEditar()
        Mensajes(Sub()
                     ' The editor is loaded with the invoice, its branch, terminal and location,
                     ' and the amount pending before it is shown.
                     editar.CargarEditar(documento, "001", "00001", "PRINCIPAL", 3390D, "0")
                     editar.Show()
                 End Sub)
        Assert.Empty(Agregar(editar, "AZUCAR", "1"))
        ' One AZUCAR adds 1,000 plus 1%, which is 1,010, to 3,390, giving 4,400.
        Assert.Equal(4400D, CDec(ConsultarLocal("SELECT total_comprobante FROM FACTURASPV WHERE id_cliente_ws = 22 AND id_facturaPV = @p0", documento)))
        ' A customer over the credit limit (price list 2) whose authorization is refused, the dialog
        ' closed, is not taken: the name is cleared and the invoice keeps its own price list.
        ConsultarLocal("UPDATE FACTURACION_CLIENTES SET limite_credito = 1000, monto_utilizado_credito = 5000, precio_venta_default = '2' WHERE id_cliente_fentabex = 22")
        Dim variables = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")
        ' With 5,000 of credit used against a limit of 1,000, a role-03 user picking the customer
        ' needs DUENO's authorization; both session fields are restored right after the pick.
        variables.GetField("RolCambioCreditoCliente").SetValue(Nothing, "DUENO")
        variables.GetField("UsuarioRol").SetValue(Nothing, "03")
        ElegirCliente(editar, "111220333")
        variables.GetField("UsuarioRol").SetValue(Nothing, "01")
        variables.GetField("RolCambioCreditoCliente").SetValue(Nothing, "")
        Assert.Equal("", Elemento(Of TextBox)(editar, "txtnombreCliente").Text)
        ' The price-list-2 box stays unchecked, so the invoice's prices are not switched to that
        ' list.
        Assert.False(Elemento(Of CheckBox)(editar, "chkPrecioVenta2").Checked)
        editar.Dispose()

        ' The invoice view shows the total and what is still pending.
        Dim ver As New frmFacturaVentaVerLocal()
        ' The view is loaded with the same invoice, branch, terminal and location before it is
        ' shown.
        Mensajes(Sub()
                     ver.CargarEditar(documento, "001", "00001", "PRINCIPAL")
                     ver.Show()
                 End Sub)
        ' Nothing has been paid yet, so the total and the pending amount are both 4,400.00.
        Assert.Equal("4,400.00", Elemento(Of Label)(ver, "lblmontoFac").Text)
        Assert.Equal("4,400.00", Elemento(Of Label)(ver, "lblmontoPE").Text)
        ver.Dispose()

        ' With tickets sent automatically, paying in the editor takes the automatic path and shows the
        ' ticket's state.
        Dim configuraciones = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("ConfiguracionesClienteWS")
        ' The current configuration is kept and put back in Finally, so later tests see it even if
        ' an assert here fails.
        Dim anteriores = configuraciones.GetValue(Nothing)
        Dim auto As New DataTable("table")
        ' A single attribute-value row turns automatic ticket sending on.
        auto.Columns.Add("atributo") : auto.Columns.Add("valor") : auto.Rows.Add("EnvioTiqueteHacienda", "Auto")
        configuraciones.SetValue(Nothing, auto)
        Try
            Dim pagar As New frmFacturaVentaLocalEditar()
            Mensajes(Sub()
                         pagar.CargarEditar(documento, "001", "00001", "PRINCIPAL", 4400D, "0")
                         pagar.Show()
                     End Sub)
            ' 5,000 is tendered against the 4,400 pending.
            EmitirYPagar(pagar, "5000")
            ' After paying on the automatic path, the label must show the ticket's state as
            ' ACEPTADO.
            Assert.Contains("Estado: ACEPTADO", Elemento(Of Label)(pagar, "lblHacienda").Text)
            pagar.Dispose()
        Finally
            configuraciones.SetValue(Nothing, anteriores)
        End Try
    End Sub

End Class
