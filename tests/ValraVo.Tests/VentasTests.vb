Imports System.IO
Imports ValraVo

''' <summary>
''' Area A07, the sales invoice: sell from the classic and the large template (customer from the
''' search, products with a discount, totals and taxes), pay in cash with change or by card, print
''' the ticket and open the cash drawer, the credit limit, the invoice with no lines, exemptions and
''' general details kept on the invoice, the open invoices of the location (edited and collected),
''' the sales history and the invoice view. Company 7 with its own user, register, products and
''' customers (codes end in a per-run suffix). Printing goes to a stand-in "lp" first on the PATH
''' that appends every raw document to a file, read back as the printed text.
''' </summary>
Public Class VentasTests
    Implements IDisposable

    ''' <summary>
    ''' Every SQL statement in this class writes the literal 7 for the company, not this constant;
    ''' this value only goes into the program's shared variables, so both must change together.
    ''' </summary>
    Private Const Empresa As Integer = 7
    Private Const Cajero As String = "cajeroventas"
    ''' <summary>
    ''' The folder is shared by every test instance; the constructor puts a shell script named lp in
    ''' it, and the printed output file that Impreso reads also lives here.
    ''' </summary>
    Private Shared ReadOnly Impresiones As String = Path.Combine(Path.GetTempPath(), "valravo-ventas-lp")
    ''' <summary>
    ''' Nine digits of the time of day down to the millisecond, e.g. 140509123, so product codes and
    ''' customer identifications from earlier runs are not reused unless a run starts at the same
    ''' millisecond.
    ''' </summary>
    Private ReadOnly sufijo As String = DateTime.Now.ToString("HHmmssfff")
    ''' <summary>
    ''' Looked up by name in the program's assembly; the constructor sets its fields by reflection
    ''' with a Nothing target, so they are shared fields, and a misspelled field name makes GetField
    ''' return Nothing and the SetValue call fail.
    ''' </summary>
    Private ReadOnly variables As Type = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")
    ' The dialogs the screens opened (the program does not dispose them): disposed after each test,
    ' so no finalizer disposes a form later.
    Private Shared ReadOnly vistos As New List(Of Form)

    ' Product codes and customer identifications of this run.
    Private ReadOnly martillo As String = "MAR" & sufijo
    ''' <summary>
    ''' With the example suffix 140509123 the codes are MAR140509123 and CLA140509123.
    ''' </summary>
    Private ReadOnly clavos As String = "CLA" & sufijo
    ''' <summary>
    ''' Only the first eight suffix digits follow the leading digit, so each identification is nine
    ''' characters; the 1 and 2 prefixes keep the cash and credit customers apart even though they
    ''' share the digits.
    ''' </summary>
    Private ReadOnly clienteContado As String = "1" & sufijo.Substring(0, 8)
    Private ReadOnly clienteCredito As String = "2" & sufijo.Substring(0, 8)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this setup runs before every test. It reuses
    ''' company rows that already exist and inserts fresh products and customers under this run's
    ''' suffix.
    ''' </summary>
    Public Sub New()
        ' Under Mono a service call made while the Windows Forms synchronization context is installed
        ' may never return; the program's start turns it off the same way.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' Clearing the current context as well covers a context that was already installed before
        ' AutoInstall was turned off.
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' With en-US the screens format amounts as 5,876.00, which is the text the assertions
        ' compare.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture("en-US")

        ' INSERT IGNORE keeps the rows a previous run left, so running the tests again does not
        ' fail on duplicate keys.
        Consultar("INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, telefono, conexiones_permitidas, codigo_actividad, fecha_vencimiento) " &
                  "VALUES (7, 'Ferretería Ventas Prueba', '3101000007', 'ventas@example.test', '22220007', 5, '523601', DATE_ADD(CURDATE(), INTERVAL 365 DAY))")
        Consultar("INSERT IGNORE INTO clientes_direcciones (id_cliente_ws, es_cliente_fentabex, id_tipo_identificacion, identificacion_cliente, id_provincia, id_canton, id_distrito, id_barrio, sennas, ind_principal, fecha) " &
                  "VALUES (7, 'S', '02', '3101000007', '1', '01', '01', '01', 'Frente al parque', 1, NOW())")
        ' The location name, branch 001, terminal 00001 and printer name TICKETS must match the
        ' values put into the shared variables below and the register opened further down.
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, nombre_impresora) VALUES (7, 'PRINCIPAL', '001', '00001', 'TICKETS')")
        Consultar("INSERT IGNORE INTO usuarios (id_cliente_ws, usuario, password, nombre, rol, nom_localizacion) VALUES (7, @p0, 'x', 'Carla Cajera', '04', 'PRINCIPAL')", Cajero)
        ' ON DUPLICATE KEY UPDATE resets the setting to 'True' even when an earlier run left a
        ' different value, so the F10 price and discount change is allowed in the classic invoice.
        Consultar("INSERT INTO configuracion_cliente_ws (id_cliente_ws, atributo, valor) VALUES (7, 'HabilitarCambioPrecioFacturaClasica', 'True') ON DUPLICATE KEY UPDATE valor = 'True'")
        ' The names Efectivo and Tarjeta are the values the payment screen's form-of-payment combo
        ' is later set to.
        Consultar("INSERT IGNORE INTO cuentas_formas_pago (id_cliente_ws, nom_formaPago, medio_pago) VALUES (7, 'Efectivo', '01'), (7, 'Tarjeta', '02')")
        ' A register of today, open for the user.
        Consultar("DELETE FROM cajas_diarias WHERE id_cliente_ws = 7 AND usuario = @p0", Cajero)
        ' The old register rows are deleted first, so the procedure opens the cashier's register
        ' for today from scratch whatever state a previous run left.
        Consultar("CALL ProcesoAperturaCaja(7, '001', '00001', 'PRINCIPAL', 0, @p0, '')", Cajero)
        ' Two products with VAT 13%, and two customers: one paying cash, one with 2,000 of credit.
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, existencia_actual, precio_venta, precio_venta2, precio_venta3, activo) " &
                  "VALUES (7, @p0, 'PRINCIPAL', 'Martillo de acero', 50, 1000, 900, 800, '1'), (7, @p1, 'PRINCIPAL', 'Caja de clavos 1kg', 100, 2500, 0, 0, '1')", martillo, clavos)
        ' Both products get tax 01 with rate code 08, which the totals asserted later treat as 13%
        ' VAT.
        Consultar("INSERT INTO productos_pv_impuestos (id_cliente_ws, codigo_producto, id_impuesto, codigo_tarifa_iva, activo) VALUES (7, @p0, '01', '08', 'S'), (7, @p1, '01', '08', 'S')", martillo, clavos)
        ' The first customer has no credit; the second has a 2,000 limit with credit active, and
        ' the credit test depends on that.
        Consultar("INSERT INTO clientes (id_cliente_ws, id_tipo_identificacion, identificacion_cliente, nombre, apellidos, activo, descuento, limite_credito, credito_activo, precio_venta_default, fecha_registro) " &
                  "VALUES (7, '01', @p0, 'María', 'Solís Rojas', 1, 0, 0, 0, '1', NOW()), (7, '01', @p1, 'José', 'Vargas Mora', 1, 0, 2000, 1, '1', NOW())", clienteContado, clienteCredito)

        ' These values take the place of what a login would set: company, user, role, location,
        ' printer, paper width, currency and economic activity. RolCambioCreditoCliente is reset
        ' to empty here, so the credit test's change to it does not carry over to later tests.
        For Each par In {({"id_cliente_ws", Empresa}), ({"Usuario", Cajero}), ({"NombreUsuario", "Carla Cajera"}), ({"UsuarioRol", "04"}),
                         ({"UsuarioSucursal", "001"}), ({"UsuarioTerminal", "00001"}), ({"UsuarioUbicacion", "PRINCIPAL"}),
                         ({"NombreImpresora", "TICKETS"}), ({"TamanoPapel", "80"}), ({"MonedaGlobal", "CRC"}), ({"MonedaLocal", "CRC"}),
                         ({"UsuarioRegimen", "Tradicional"}), ({"RolCambioCreditoCliente", ""}), ({"CambioPrecioSinImpuesto", "0"}),
                         ({"CodigoActividadEconomicaLocal", "523601"}), ({"ModoConexion", "CONEXION"}), ({"TarifaTipoCambioMonedaGlobal", ""})}
            ' The array elements are typed Object, so Empresa is stored as a boxed Integer and the
            ' rest as strings.
            variables.GetField(CStr(par(0))).SetValue(Nothing, par(1))
        Next
        ' The search dialogs give the focus back to the main menu (by its name) when they close.
        If Application.OpenForms("MenuPrincipal") Is Nothing Then
            ' Created only when no form of that name is open, so later test instances reuse the
            ' first one instead of opening another.
            Dim menu As New Form() With {.Name = "MenuPrincipal", .ShowInTaskbar = False}
            menu.Show()
        End If
        ' Cached combo lists of an earlier company are loaded again.
        variables.GetField("ActividadesEconomicasClienteWs").SetValue(Nothing, New DataTable("table"))

        ' CreateDirectory does nothing when the folder already exists.
        Directory.CreateDirectory(Impresiones)
        Dim lp = Path.Combine(Impresiones, "lp")
        ' The script has no argument handling: whatever the program pipes to lp is appended to
        ' impreso.txt, so raw printer bytes stay in the file.
        File.WriteAllText(lp, "#!/bin/sh" & vbLf & "cat >> """ & Path.Combine(Impresiones, "impreso.txt") & """" & vbLf)
        ' WaitForExit makes sure the script is executable before any test prints.
        Process.Start("chmod", "+x " & lp).WaitForExit()
        ' Deleting the output file makes Impreso return only what the current test printed;
        ' File.Delete does not throw when the file does not exist.
        File.Delete(Path.Combine(Impresiones, "impreso.txt"))
        ' The folder is put in front of PATH once per process; the StartsWith check keeps repeated
        ' constructors from prepending it again.
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(Impresiones) Then
            Environment.SetEnvironmentVariable("PATH", Impresiones & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
    End Sub

    ''' <summary>
    ''' Called by xUnit after each test; every dialog the helpers recorded in vistos and that is
    ''' still alive is disposed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each dialogo In vistos
            If Not dialogo.IsDisposed Then dialogo.Dispose()
        Next
        ' The list is Shared, so clearing it keeps one test's dialogs from being handled again
        ' after the next test.
        vistos.Clear()
    End Sub

    ''' <summary>
    ''' Returns an empty string when nothing was printed, so an assertion on the ticket fails on its
    ''' content rather than on a missing file.
    ''' </summary>
    Private Shared Function Impreso() As String
        Dim archivo = Path.Combine(Impresiones, "impreso.txt")
        ' Read as code page 1252, so accented product names in the raw printer output compare as
        ' normal text.
        Return If(File.Exists(archivo), File.ReadAllText(archivo, Text.Encoding.GetEncoding(1252)), "")
    End Function

    ''' <summary>Opens a sale screen (it opens a new invoice) and answers nothing.</summary>
    Private Shared Function Abrir(Of T As {Form, New})() As T
        ' The New constraint lets any sale screen type be built here; showing it is what creates
        ' the new invoice number read from txtDocu.
        Dim frm As New T()
        ' Any message box raised while the screen opens fails the test.
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Return frm
    End Function

    ''' <summary>Picks a customer in the search dialog the sale screen opens (F2).</summary>
    Private Shared Sub ElegirCliente(frm As Form, identificacion As String)
        ' The dialog is only filled in through BeginInvoke, so the work is queued on the dialog's
        ' own thread and runs after the dialog has started processing messages.
        Mensajes(Sub() Invocar(frm, "txtbuscarClientes_Click", frm, EventArgs.Empty),
                 alAbrir:=Sub(dialogo)
                              vistos.Add(dialogo)
                              If TypeOf dialogo Is frmBusquedaClienteFactura Then
                                  dialogo.BeginInvoke(New Action(Sub()
                                                                     ' Typing the identification and pressing Enter runs
                                                                     ' the dialog's search; the first row of the result
                                                                     ' grid is then made current, because the choose
                                                                     ' button acts on the current row.
                                                                     Dim buscar = Elemento(Of TextBox)(dialogo, "txtbuscar")
                                                                     buscar.Text = identificacion
                                                                     Invocar(dialogo, "txtbuscar_KeyPress", buscar, New KeyPressEventArgs(ChrW(Keys.Enter)))
                                                                     Dim grilla = Elemento(Of DataGridView)(dialogo, "DGVCate")
                                                                     grilla.CurrentCell = grilla.Rows(0).Cells(0)
                                                                     Invocar(dialogo, "btn_elegir_abajo_Click", dialogo, EventArgs.Empty)
                                                                 End Sub))
                              End If
                          End Sub)
    End Sub

    ''' <summary>Types a line (code, quantity, discount %) and adds it; returns the messages.</summary>
    Private Shared Function Agregar(frm As Form, codigo As String, cantidad As String, Optional descuento As String = "") As List(Of String)
        ' The three text boxes are set directly, bypassing key handling, and the add button's
        ' handler reads them; an empty discount leaves the line without a typed discount.
        Elemento(Of TextBox)(frm, "txtcodpro").Text = codigo
        Elemento(Of TextBox)(frm, "txtCantidad").Text = cantidad
        Elemento(Of TextBox)(frm, "txtdesccompra").Text = descuento
        Return Mensajes(Sub() Invocar(frm, "btn_agregarPro_Click", frm, EventArgs.Empty))
    End Function

    ''' <summary>
    ''' Emits the invoice (F3) and does pagar in the payment screen it opens, then goes back.
    ''' </summary>
    Friend Shared Function Emitir(frm As Form, pagar As Action(Of frmFacturaFinalizarPago)) As List(Of String)
        ' The payment screen is driven from a queued action: pagar runs first, then the back
        ' button closes it. When no payment screen opens, for example on an invoice with no lines,
        ' pagar never runs and only the messages are returned.
        Return Mensajes(Sub() Invocar(frm, "btnEmitir_Click", frm, EventArgs.Empty),
                        alAbrir:=Sub(dialogo)
                                     vistos.Add(dialogo)
                                     If TypeOf dialogo Is frmFacturaFinalizarPago Then
                                         dialogo.BeginInvoke(New Action(Sub()
                                                                            pagar(DirectCast(dialogo, frmFacturaFinalizarPago))
                                                                            Invocar(dialogo, "btn_volver_Click", dialogo, EventArgs.Empty)
                                                                        End Sub))
                                     End If
                                 End Sub)
    End Function

    ''' <summary>Types what the customer hands over (Enter works out the change) and pays; returns the change.</summary>
    Friend Shared Function PagarEfectivo(pago As frmFacturaFinalizarPago, monto As String) As String
        ' The value must match a nom_formaPago inserted in the constructor.
        Elemento(Of ComboBox)(pago, "txtFormaPago").SelectedValue = "Efectivo"
        Dim montoCliente = Elemento(Of TextBox)(pago, "txtmontocliente")
        montoCliente.Text = monto
        ' Pressing Enter in the amount box makes the screen work out the change, e.g. 10,000
        ' handed over on 5,876 shows 4,124.00.
        Invocar(pago, "txtmontocliente_KeyPress", montoCliente, New KeyPressEventArgs(ChrW(Keys.Enter)))
        ' The change label is read before paying, so the returned text is the value Enter
        ' produced.
        Dim vuelto = Elemento(Of Label)(pago, "lblviuelto").Text
        Invocar(pago, "btn_pago_ClickAsync", pago, EventArgs.Empty)
        Return vuelto
    End Function

    ''' <summary>
    ''' IFNULL gives 0 when the invoice has no payment rows, so an unpaid invoice returns 0 rather
    ''' than a null that CDec would reject.
    ''' </summary>
    Private Function Pagado(documento As String) As Decimal
        Return CDec(Consultar("SELECT IFNULL(SUM(monto), 0) FROM pagos_facturas_pv WHERE id_cliente_ws = 7 AND id_facturaPV = @p0", documento))
    End Function

    <Fact>
    Public Sub VentaConClienteDescuentoPagoEnEfectivoTiqueteYCajon()
        ' A fresh invoice is created in the TEMPORAL state and only becomes GUARDADA once it is
        ' paid.
        Dim frm = Abrir(Of frmFacturaVenta)()
        Dim documento = Elemento(Of TextBox)(frm, "txtDocu").Text
        Assert.Equal("TEMPORAL", Consultar("SELECT estado FROM facturas_pv WHERE id_facturaPV = @p0", documento))

        ElegirCliente(frm, clienteContado)
        Assert.Equal("María Solís Rojas", Elemento(Of TextBox)(frm, "txtnombreCliente").Text)
        ' F10 lets the cashier type a discount; three hammers with 10% and a box of nails.
        Invocar(frm, "btnCambioPrecio_Click", frm, EventArgs.Empty)
        ' Three hammers at 1,000 with 10% off make 3,000 with a 300 discount.
        Assert.Empty(Agregar(frm, martillo, "3", "10"))
        Assert.Empty(Agregar(frm, clavos, "1"))
        Assert.Equal(2, Elemento(Of DataGridView)(frm, "DGVFACTURA").Rows.Count)
        ' Subtotal 3,000 + 2,500 = 5,500; tax 13% of the discounted 5,200 = 676; total 5,200 + 676
        ' = 5,876.
        Assert.Equal("5,500.00", Elemento(Of Label)(frm, "lblsubtotal1").Text)
        Assert.Equal("300.00", Elemento(Of Label)(frm, "lbldescuentos").Text)
        Assert.Equal("676.00", Elemento(Of Label)(frm, "lblimpuestos").Text)
        Assert.Equal("5,876.00", Elemento(Of Label)(frm, "lbltotaltotal").Text)

        ' Cash: the customer hands 10,000, the change is 4,124; then the ticket and the drawer.
        Dim vuelto As String = Nothing
        Assert.Empty(Emitir(frm, Sub(pago)
                                     vuelto = PagarEfectivo(pago, "10000")
                                     Invocar(pago, "btnImprimir_Click", pago, EventArgs.Empty)
                                 End Sub))
        ' 10,000 − 5,876 = 4,124.
        Assert.Equal("4,124.00", vuelto)
        Assert.Equal(5876D, Pagado(documento))
        Assert.Equal("GUARDADA", Consultar("SELECT estado FROM facturas_pv WHERE id_facturaPV = @p0", documento))
        Assert.Equal(clienteContado, Consultar("SELECT identificacion_cliente FROM facturas_pv WHERE id_facturaPV = @p0", documento))
        ' Stock drops from 50 to 47 for the three hammers sold.
        Assert.Equal(47D, CDec(Consultar("SELECT existencia_actual FROM productos_pv WHERE id_cliente_ws = 7 AND codigo_producto = @p0", martillo)))

        Dim ticket = Impreso()
        Assert.Contains("Martillo de acero", ticket)
        ' Assert.Matches takes regular expressions; ' +' allows the column padding and '\.'
        ' matches the literal decimal point.
        Assert.Matches("TOTAL +5,876\.00", ticket)
        Assert.Matches("Paga con +10,000\.00", ticket)
        Assert.Matches("Su cambio +4,124\.00", ticket)
        ' The escape byte followed by p0@@ must be the last thing written, after the ticket text.
        Assert.EndsWith(Chr(27) & "p0@@", ticket)
        frm.Dispose()

        ' Delivery addresses (señas) with a map link longer than a ticket line, last or first.
        Dim senas As New CreaTicket()
        Dim lineas As List(Of String)() = Nothing
        ' TrimText runs on a worker task and must finish within two seconds, so a split that never
        ' ends fails the test instead of hanging it.
        Assert.True(Threading.Tasks.Task.Run(Sub() lineas = {senas.TrimText("Casa azul: https://maps.app.goo.gl/AbCdEfGhIjKlMnOpQr", 40), senas.TrimText("https://maps.app.goo.gl/AbCdEfGhIjKlMnOpQr casa azul", 40)}).Wait(2000))
        ' When the long unbroken word comes last, the break is made at the space and the word
        ' stays whole on its own line, even though it is wider than 40.
        Assert.Equal({"Casa azul:", "https://maps.app.goo.gl/AbCdEfGhIjKlMnOpQr"}, lineas(0))
        ' When the long word comes first it is cut, and the rest continues on the next line
        ' together with the following words.
        Assert.Equal({"https://maps.app.goo.gl/AbCdEfGhIjKlMnO", "pQr casa azul"}, lineas(1))
    End Sub

    <Fact>
    Public Sub PagoCompletoConTarjeta()
        Dim frm = Abrir(Of frmFacturaVenta)()
        Dim documento = Elemento(Of TextBox)(frm, "txtDocu").Text
        ' Two boxes of nails: 5,000 plus 13% VAT gives the 5,650 checked below.
        Assert.Empty(Agregar(frm, clavos, "2"))
        Assert.Empty(Emitir(frm, Sub(pago)
                                     Elemento(Of ComboBox)(pago, "txtFormaPago").SelectedValue = "Tarjeta"
                                     ' Pay in full charges the whole total with the selected card
                                     ' payment and needs no amount typed.
                                     Invocar(pago, "Btn_pagoCompleto_Click", pago, EventArgs.Empty)
                                 End Sub))
        Assert.Equal("Tarjeta", Consultar("SELECT nom_formaPago FROM pagos_facturas_pv WHERE id_facturaPV = @p0", documento))
        Assert.Equal(5650D, Pagado(documento))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FacturaSinLineasNoSeEmite()
        Dim frm = Abrir(Of frmFacturaVenta)()
        Dim documento = Elemento(Of TextBox)(frm, "txtDocu").Text
        ' Emitting with no lines shows only this message, the payment screen never opens and the
        ' invoice stays TEMPORAL.
        Assert.Equal({"Seleccionar un producto para Venta"}, Emitir(frm, Sub(pago)
                                                                     End Sub))
        Assert.Equal("TEMPORAL", Consultar("SELECT estado FROM facturas_pv WHERE id_facturaPV = @p0", documento))
        ' A product that is not at the location is refused with the service's reason. The customer's
        ' fixed 5% is added once to the typed 2%, also when the line is retried with a real code
        ' without retyping; a later line typed with that same sum (7%) gets 5 + 7.
        Consultar("UPDATE clientes SET descuento = 5 WHERE id_cliente_ws = 7 AND identificacion_cliente = @p0", clienteContado)
        ElegirCliente(frm, clienteContado)
        ' The customer's 5% is added to the typed 2% before the refused add, so the discount box
        ' afterwards holds the sum (7).
        Assert.Equal({"MENSAJE:El producto NOEXISTE no existe en la localización PRINCIPAL."}, Agregar(frm, "NOEXISTE", "1", "2"))
        Dim suma = Elemento(Of TextBox)(frm, "txtdesccompra").Text
        Elemento(Of TextBox)(frm, "txtcodpro").Text = martillo
        ' The retry keeps the summed discount box and adds the hammer line at 7, not 12.
        Assert.Empty(Mensajes(Sub() Invocar(frm, "btn_agregarPro_Click", frm, EventArgs.Empty)))
        ' Typing that same 7 again gets the customer's 5% on top of it, giving 12 for the nails
        ' line.
        Assert.Empty(Agregar(frm, clavos, "1", suma))
        ' GROUP_CONCAT lists the line discounts in line order, as decimals.
        Assert.Equal("7.000,12.000", Consultar("SELECT GROUP_CONCAT(descuento_factura ORDER BY linea) FROM detalle_facturas_pv WHERE id_cliente_ws = 7 AND id_facturaPV = @p0", documento))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub VentaACreditoSobreElLimiteSeRechaza()
        ' Lets the current role change the sale condition to credit; the next constructor resets
        ' it.
        variables.GetField("RolCambioCreditoCliente").SetValue(Nothing, "TODOS")
        Dim frm = Abrir(Of frmFacturaVenta)()
        Dim documento = Elemento(Of TextBox)(frm, "txtDocu").Text
        ElegirCliente(frm, clienteCredito)
        ' Condition 02 is credit; the credit-term combo must be set as well for a credit sale.
        Elemento(Of ComboBox)(frm, "txtCondicionVenta").SelectedValue = "02"
        Elemento(Of ComboBox)(frm, "txtplazocredito").SelectedValue = "1"
        ' One box of nails: 2,500 plus 13% VAT is 2,825, above the 2,000 limit.
        Assert.Empty(Agregar(frm, clavos, "1"))
        ' 2,825 on credit against a limit of 2,000.
        Dim textos = Emitir(frm, Sub(pago) Invocar(pago, "Btn_pagarContado_Click", pago, EventArgs.Empty))
        ' The only message is the rejection, and no payment row is written for that invoice.
        Assert.Single(textos)
        Assert.StartsWith("El cliente sobrepasa su límite de crédito", textos(0))
        Assert.Equal(0L, Consultar("SELECT COUNT(*) FROM pagos_facturas_pv WHERE id_facturaPV = @p0", documento))

        ' Within the limit the credit sale goes through and uses the customer's credit.
        Dim otra = Abrir(Of frmFacturaVenta)()
        Dim segundo = Elemento(Of TextBox)(otra, "txtDocu").Text
        ElegirCliente(otra, clienteCredito)
        Elemento(Of ComboBox)(otra, "txtCondicionVenta").SelectedValue = "02"
        Elemento(Of ComboBox)(otra, "txtplazocredito").SelectedValue = "100"
        ' One hammer, 1,130 with VAT, fits within the 2,000 limit.
        Assert.Empty(Agregar(otra, martillo, "1"))
        Assert.Empty(Emitir(otra, Sub(pago) Invocar(pago, "Btn_pagarContado_Click", pago, EventArgs.Empty)))
        Assert.Equal("02", Consultar("SELECT id_condicion_venta FROM facturas_pv WHERE id_facturaPV = @p0", segundo))
        ' Sent to the tax authority, its document states the "8 Dias" term in days (the payment
        ' dialog's Hide() left the screen disabled under Mono until the program's idle handler runs).
        otra.Enabled = True
        Assert.Empty(Mensajes(Sub() Invocar(otra, "btEnviarHacienda_Click", otra, EventArgs.Empty)))
        Assert.Contains("<PlazoCredito>8</PlazoCredito>", CStr(Consultar("SELECT xml_documento FROM hacienda_documentos WHERE id_cliente_ws = 7 AND id_documentoPV = @p0", segundo)))
        ' Only the accepted 1,130 sale counts as used credit; the rejected 2,825 invoice does not.
        Assert.Equal(1130D, CDec(Consultar("SELECT a07_credito_utilizado(7, @p0)", clienteCredito)))
        frm.Dispose()
        otra.Dispose()
    End Sub

    <Fact>
    Public Sub ExoneracionSeGuardaEnLaLinea()
        Dim autorizacion = "AL-" & sufijo
        ' The insert gives no column list, so the values follow the table's column order; the
        ' validity window runs from ten days ago to a year ahead, so today falls inside it.
        Consultar("INSERT INTO exoneraciones_hacienda VALUES (@p0, @p1, '03', 'Ministerio de Hacienda', 13, DATE_SUB(NOW(), INTERVAL 10 DAY), DATE_ADD(NOW(), INTERVAL 1 YEAR))", autorizacion, clienteContado)
        Dim frm = Abrir(Of frmFacturaVenta)()
        Dim documento = Elemento(Of TextBox)(frm, "txtDocu").Text
        ElegirCliente(frm, clienteContado)
        Dim textos = Mensajes(Sub() Invocar(frm, "btnAgregarExoneracion_Click", frm, EventArgs.Empty),
                                alAbrir:=Sub(dialogo)
                                             vistos.Add(dialogo)
                                             If TypeOf dialogo Is frmExoneracionFactura Then
                                                 dialogo.BeginInvoke(New Action(Sub()
                                                                                    Elemento(Of TextBox)(dialogo, "txtCodigo").Text = autorizacion
                                                                                    Elemento(Of TextBox)(dialogo, "txtNomInstitucion").Text = "Hacienda"
                                                                                    Elemento(Of TextBox)(dialogo, "txtPorcentaje").Text = "13"
                                                                                    Invocar(dialogo, "btnProcesarExoneracion_Click", dialogo, EventArgs.Empty)
                                                                                End Sub))
                                             End If
                                         End Sub)
        ' The exemption dialog must produce exactly one message, the confirmation of a valid 13%.
        Assert.Single(textos)
        Assert.StartsWith("Exoneración válida: 13%", textos(0))
        Assert.Empty(Agregar(frm, martillo, "1"))
        ' The 13% exemption cancels the 13% VAT: 1,000 + 130 − 130 = 1,000.
        Assert.Equal("1,000.00", Elemento(Of Label)(frm, "lbltotaltotal").Text)
        Assert.Equal(autorizacion, Consultar("SELECT exoneracion_autorizacion FROM detalle_facturas_pv WHERE id_facturaPV = @p0", documento))
        ' The exempted amount is the 130 of VAT the line would have carried.
        Assert.Equal(130D, CDec(Consultar("SELECT monto_exonerado FROM detalle_facturas_pv WHERE id_facturaPV = @p0", documento)))

        ' An authorisation the tax authority does not know is not applied.
        Dim otra = Abrir(Of frmFacturaVenta)()
        ElegirCliente(otra, clienteContado)
        Dim rechazo = Mensajes(Sub() Invocar(otra, "btnAgregarExoneracion_Click", otra, EventArgs.Empty),
                               alAbrir:=Sub(dialogo)
                                            vistos.Add(dialogo)
                                            If TypeOf dialogo Is frmExoneracionFactura Then
                                                dialogo.BeginInvoke(New Action(Sub()
                                                                                   Elemento(Of TextBox)(dialogo, "txtCodigo").Text = "NO-" & sufijo
                                                                                   Elemento(Of TextBox)(dialogo, "txtNomInstitucion").Text = "Hacienda"
                                                                                   Elemento(Of TextBox)(dialogo, "txtPorcentaje").Text = "13"
                                                                                   Invocar(dialogo, "btnProcesarExoneracion_Click", dialogo, EventArgs.Empty)
                                                                               End Sub))
                                            End If
                                        End Sub)
        ' An unknown authorisation yields only this message and the active-exemption label stays
        ' hidden.
        Assert.Equal({"La autorización NO-" & sufijo & " no existe en Hacienda."}, rechazo)
        Assert.False(Elemento(Of Label)(otra, "lblExoneracionActiva").Visible)
        frm.Dispose()
        otra.Dispose()
    End Sub

    <Fact>
    Public Sub PlantillaGrandeGuardaLosDetallesGenerales()
        Dim frm = Abrir(Of frmFacturaVentaGrande)()
        Dim documento = Elemento(Of TextBox)(frm, "txtDocu").Text
        ElegirCliente(frm, clienteContado)
        ' Medio de pago 02 is set on the large template's header; the invoice keeps it even though
        ' it is then paid in cash.
        Elemento(Of ComboBox)(frm, "txtmedioPago").SelectedValue = "02"
        Elemento(Of TextBox)(frm, "txtobservaciones").Text = "Entregar en bodega"
        Assert.Empty(Agregar(frm, martillo, "2"))
        ' Two hammers: 2,000 plus 13% VAT is 2,260.
        Assert.Equal("2,260.00", Elemento(Of Label)(frm, "lbltotaltotal").Text)
        ' Exactly 2,260 handed over, so the change is zero and the invoice is fully paid.
        Assert.Empty(Emitir(frm, Sub(pago) PagarEfectivo(pago, "2260")))
        Assert.Equal("02", Consultar("SELECT id_medio_pago FROM facturas_pv WHERE id_facturaPV = @p0", documento))
        Assert.Equal("Entregar en bodega", Consultar("SELECT observaciones FROM facturas_pv WHERE id_facturaPV = @p0", documento))
        ' The activity code comes from CodigoActividadEconomicaLocal set in the constructor.
        Assert.Equal("523601", Consultar("SELECT codigo_actividad FROM facturas_pv WHERE id_facturaPV = @p0", documento))
        Assert.Equal(2260D, Pagado(documento))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FacturaAbiertaSeEditaYSeCobraDesdeLaLista()
        ' Emitted and left unpaid (the payment screen closed without paying).
        Dim venta = Abrir(Of frmFacturaVenta)()
        Dim documento = Elemento(Of TextBox)(venta, "txtDocu").Text
        Assert.Empty(Agregar(venta, clavos, "1"))
        ' The empty pagar lets Emitir press back without paying, so the invoice is emitted with
        ' nothing paid.
        Assert.Empty(Emitir(venta, Sub(pago)
                                   End Sub))
        venta.Dispose()
        Assert.Equal(0D, Pagado(documento))

        Dim lista As New frmFacturaPendinetesCajaUbica()
        Assert.Empty(Mensajes(Sub() lista.Show()))
        Dim grilla = Elemento(Of DataGridView)(lista, "DGVEntradaSalida")
        ' Single fails the test if the invoice is missing or listed twice; column 15 holds the
        ' amount still owed, 2,825 for one box.
        Dim fila = grilla.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells(0).Value.ToString() = documento)
        Assert.Equal(2825D, CDec(fila.Cells(15).Value))

        ' Edit: one more box of nails, then collect the whole invoice in cash.
        grilla.CurrentCell = fila.Cells(0)
        ' DialogResult.Yes answers the confirmation the edit action asks; the editor and the
        ' payment screen it opens are each driven by their own queued action.
        Dim textos = Mensajes(Sub() Invocar(lista, "EditarToolStripMenuItem_Click", lista, EventArgs.Empty), DialogResult.Yes,
                                alAbrir:=Sub(dialogo)
                                             vistos.Add(dialogo)
                                             If TypeOf dialogo Is frmFacturaVentaGrandeEditar Then
                                                 dialogo.BeginInvoke(New Action(Sub()
                                                                                    ' Adding the nails again raises the line to two
                                                                                    ' boxes, 5,650 with VAT.
                                                                                    Agregar(dialogo, clavos, "1")
                                                                                    Invocar(dialogo, "btnEmitir_Click", dialogo, EventArgs.Empty)
                                                                                    ' The payment screen ended with Hide(), which under Mono leaves the
                                                                                    ' editor disabled; the program's start enables it again when idle.
                                                                                    dialogo.Enabled = True
                                                                                    dialogo.Close()
                                                                                End Sub))
                                             ElseIf TypeOf dialogo Is frmFacturaFinalizarPago Then
                                                 dialogo.BeginInvoke(New Action(Sub()
                                                                                    ' 6,000 covers the 5,650 owed and leaves 350 change.
                                                                                    PagarEfectivo(DirectCast(dialogo, frmFacturaFinalizarPago), "6000")
                                                                                    Invocar(dialogo, "btn_volver_Click", dialogo, EventArgs.Empty)
                                                                                End Sub))
                                             End If
                                         End Sub)
        ' The existing line's quantity is now 2 rather than a second line being added.
        Assert.Equal(2D, CDec(Consultar("SELECT cantidad FROM detalle_facturas_pv WHERE id_facturaPV = @p0", documento)))
        Assert.Equal(5650D, Pagado(documento))
        ' Paid in full, it leaves the open invoices.
        Assert.DoesNotContain(grilla.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells(0).Value.ToString() = documento)
        lista.Dispose()
    End Sub

    <Fact>
    Public Sub VentaSeVeEnElHistorialYEnSuVista()
        Dim frm = Abrir(Of frmFacturaVenta)()
        Dim documento = Elemento(Of TextBox)(frm, "txtDocu").Text
        Assert.Empty(Agregar(frm, martillo, "2"))
        ' 3,000 handed over on 2,260 pays the invoice in full.
        Assert.Empty(Emitir(frm, Sub(pago) PagarEfectivo(pago, "3000")))
        frm.Dispose()

        Dim historial As New frmHistVentas()
        Assert.Empty(Mensajes(Sub() historial.Show()))
        Dim grilla = Elemento(Of DataGridView)(historial, "DGVEntradaSalida")
        Dim fila = grilla.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells(0).Value.ToString() = documento)
        ' The history grid's total column is read by its header name, not by position.
        Assert.Equal(2260D, CDec(fila.Cells("Total Comprobante").Value))

        ' Ver factura opens the invoice with its lines, total and payments.
        grilla.CurrentCell = fila.Cells(0)
        Dim total As String = Nothing, pendiente As String = Nothing, lineas As Integer, pagos As Integer
        ' The view is read from a queued action and closed there; the values are copied into
        ' locals so they can be asserted after Mensajes returns.
        Mensajes(Sub() Invocar(historial, "VerFacturaToolStripMenuItem_Click", historial, EventArgs.Empty),
                 alAbrir:=Sub(dialogo)
                              vistos.Add(dialogo)
                              If TypeOf dialogo Is frmFacturaVentaVer Then
                                  dialogo.BeginInvoke(New Action(Sub()
                                                                     total = Elemento(Of Label)(dialogo, "lblmontoFac").Text
                                                                     pendiente = Elemento(Of Label)(dialogo, "lblmontoPE").Text
                                                                     lineas = Elemento(Of DataGridView)(dialogo, "DGVFACTURA").Rows.Count
                                                                     pagos = Elemento(Of DataGridView)(dialogo, "DGVHistorypagos").Rows.Count
                                                                     dialogo.Close()
                                                                 End Sub))
                              End If
                          End Sub)
        Assert.Equal("2,260.00", total)
        ' Nothing is left to pay because the 3,000 covered the 2,260, and one payment row matches
        ' the single cash payment.
        Assert.Equal("0.00", pendiente)
        Assert.Equal(1, lineas)
        Assert.Equal(1, pagos)
        historial.Dispose()
    End Sub

End Class
