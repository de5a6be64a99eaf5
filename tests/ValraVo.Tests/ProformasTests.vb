Imports System.IO
Imports ValraVo

''' <summary>
''' Area A10, proformas (sales quotes): create one for a customer with two products, take a line
''' off, print and mail it, find it in the history and view it, convert it into an invoice that is
''' then collected and shows in the sales history; a proforma with no lines is refused, and one with
''' a product out of stock is not converted. Company 510 with its own user, register, products and
''' customer (codes end in a per-run suffix). Printing goes to a stand-in "lp" first on the PATH
''' that appends every raw document to a file, read back as the printed text.
''' </summary>
Public Class ProformasTests
    Implements IDisposable

    Private Const Empresa As Integer = 510
    Private Const Vendedor As String = "vendedorprof"
    Private Shared ReadOnly Impresiones As String = Path.Combine(Path.GetTempPath(), "valravo-proformas-lp")
    ''' <summary>
    ''' Forms reported as opened during a test, added by the alAbrir callbacks below; it is Shared
    ''' because it must outlive the calls that fill it, and it is emptied by Cerrar and Dispose.
    ''' </summary>
    Private Shared ReadOnly vistos As New List(Of Form)
    ''' <summary>
    ''' Taken again for each test instance, so each test gets its own product and customer codes,
    ''' e.g. 14:05:09.123 gives "140509123".
    ''' </summary>
    Private ReadOnly sufijo As String = DateTime.Now.ToString("HHmmssfff")
    ''' <summary>
    ''' The shared settings of the program, reached through reflection on the assembly that holds
    ''' Login; its fields are static, so SetValue is given Nothing as the target.
    ''' </summary>
    Private ReadOnly variables As Type = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")

    Private ReadOnly silla As String = "SIL" & sufijo
    Private ReadOnly mesa As String = "MES" & sufijo
    Private ReadOnly agotado As String = "AGO" & sufijo
    ''' <summary>
    ''' Nine characters in all: "3" plus the first eight of the suffix, e.g. "314050912" for the
    ''' suffix "140509123".
    ''' </summary>
    Private ReadOnly cliente As String = "3" & sufijo.Substring(0, 8)

    Public Sub New()
        ' Under Mono a service call made while the Windows Forms synchronization context is installed
        ' may never return; the program's start turns it off the same way.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' Also clears any context already installed on this thread, and not only the automatic
        ' install for new forms.
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' The amount labels and the printout are compared with texts such as "80,000.00", which
        ' need comma thousands and point decimals.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture("en-US")

        ' INSERT IGNORE lets each test and each run repeat these seed rows without failing on rows
        ' left by earlier ones; the company's expiry is set a year ahead of the current date.
        Consultar("INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, conexiones_permitidas, codigo_actividad, fecha_vencimiento) " &
                  "VALUES (510, 'Muebles Proformas S.A.', '3101000510', 'proformas@example.test', 5, '523601', DATE_ADD(CURDATE(), INTERVAL 365 DAY))")
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, nombre_impresora) VALUES (510, 'PRINCIPAL', '001', '00001', 'TICKETS')")
        Consultar("INSERT IGNORE INTO usuarios (id_cliente_ws, usuario, password, nombre, rol, nom_localizacion) VALUES (510, @p0, 'x', 'Pedro Proformas', '01', 'PRINCIPAL')", Vendedor)
        Consultar("INSERT IGNORE INTO cuentas_formas_pago (id_cliente_ws, nom_formaPago, medio_pago) VALUES (510, 'Efectivo', '01'), (510, 'Tarjeta', '02')")
        ' Removes any ControlarStock setting of the company, so no setting left by another run
        ' applies here.
        Consultar("DELETE FROM configuracion_cliente_ws WHERE id_cliente_ws = 510 AND atributo = 'ControlarStock'")
        ' Old registers of the user are removed first, so the procedure below opens a new one the
        ' same way on every run.
        Consultar("DELETE FROM cajas_diarias WHERE id_cliente_ws = 510 AND usuario = @p0", Vendedor)
        Consultar("CALL ProcesoAperturaCaja(510, '001', '00001', 'PRINCIPAL', 0, @p0, '')", Vendedor)
        ' A chair and a table with VAT 13%, a lamp out of stock, and a customer with an e-mail.
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, existencia_actual, precio_venta, activo) " &
                  "VALUES (510, @p0, 'PRINCIPAL', 'Silla de madera', 30, 10000, '1'), (510, @p1, 'PRINCIPAL', 'Mesa de comedor', 5, 50000, '1'), " &
                  "(510, @p2, 'PRINCIPAL', 'Lámpara de pie', 0, 20000, '1')", silla, mesa, agotado)
        ' All three products get the same tax row, so every line is taxed at the one rate the
        ' totals below are checked against.
        Consultar("INSERT INTO productos_pv_impuestos (id_cliente_ws, codigo_producto, id_impuesto, codigo_tarifa_iva, activo) VALUES (510, @p0, '01', '08', 'S'), (510, @p1, '01', '08', 'S'), (510, @p2, '01', '08', 'S')", silla, mesa, agotado)
        Consultar("INSERT INTO clientes (id_cliente_ws, id_tipo_identificacion, identificacion_cliente, nombre, apellidos, activo, descuento, limite_credito, credito_activo, precio_venta_default, fecha_registro) " &
                  "VALUES (510, '01', @p0, 'Laura', 'Campos Rojas', 1, 0, 0, 0, '1', NOW())", cliente)
        ' Marked as the customer's main address; the e-mail test looks for exactly this address as
        ' the recipient.
        Consultar("INSERT INTO clientes_correos (id_cliente_ws, es_cliente_fentabex, id_tipo_identificacion, identificacion_cliente, correo, ind_principal, usuario, fecha) " &
                  "VALUES (510, 'N', '01', @p0, 'laura.campos@example.test', 1, @p1, NOW())", cliente, Vendedor)

        ' Each pair is an Object array of field name and value; every value must fit the type of
        ' its field, or SetValue throws.
        For Each par In {({"id_cliente_ws", Empresa}), ({"Usuario", Vendedor}), ({"NombreUsuario", "Pedro Proformas"}), ({"UsuarioRol", "01"}),
                         ({"UsuarioSucursal", "001"}), ({"UsuarioTerminal", "00001"}), ({"UsuarioUbicacion", "PRINCIPAL"}),
                         ({"NombreImpresora", "TICKETS"}), ({"TamanoPapel", "80"}), ({"MonedaGlobal", "CRC"}), ({"MonedaLocal", "CRC"}),
                         ({"UsuarioRegimen", "Tradicional"}), ({"RolCambioCreditoCliente", ""}), ({"CambioPrecioSinImpuesto", "0"}),
                         ({"CodigoActividadEconomicaLocal", "523601"}), ({"ModoConexion", "CONEXION"}), ({"TarifaTipoCambioMonedaGlobal", ""})}
            ' GetField returns Nothing for a name the type lacks, and the call on it then throws,
            ' so a renamed field fails here and not later in a test.
            variables.GetField(CStr(par(0))).SetValue(Nothing, par(1))
        Next
        ' The search dialogs give the focus back to the main menu (by its name) when they close.
        If Application.OpenForms("MenuPrincipal") Is Nothing Then
            Dim menu As New Form() With {.Name = "MenuPrincipal", .ShowInTaskbar = False}
            menu.Show()
        End If
        ' An empty table, so code that reads the company's activities finds no rows instead of
        ' Nothing.
        variables.GetField("ActividadesEconomicasClienteWs").SetValue(Nothing, New DataTable("table"))

        Directory.CreateDirectory(Impresiones)
        Dim lp = Path.Combine(Impresiones, "lp")
        ' The script copies its standard input to the end of impreso.txt, so everything sent to
        ' the printer piles up in one file.
        File.WriteAllText(lp, "#!/bin/sh" & vbLf & "cat >> """ & Path.Combine(Impresiones, "impreso.txt") & """" & vbLf)
        ' Waits for chmod so the script is executable before any print is sent.
        Process.Start("chmod", "+x " & lp).WaitForExit()
        ' Each test starts with no printout, so Impreso returns only what that test printed.
        File.Delete(Path.Combine(Impresiones, "impreso.txt"))
        ' PATH belongs to the whole process and this runs for each test, so the folder is put in
        ' front only once; ":" is the Unix separator.
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(Impresiones) Then
            Environment.SetEnvironmentVariable("PATH", Impresiones & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
    End Sub

    Private Shared Function Impreso() As String
        Dim archivo = Path.Combine(Impresiones, "impreso.txt")
        ' Read as code page 1252; an empty string, not an exception, when nothing was printed.
        Return If(File.Exists(archivo), File.ReadAllText(archivo, Text.Encoding.GetEncoding(1252)), "")
    End Function

    Private Shared Sub Cerrar()
        ' Invoice editors are added because the conversion opens one without it being reported to
        ' alAbrir; Distinct disposes each form once, and ToList takes a snapshot because disposing
        ' changes OpenForms while it is being walked.
        For Each f In vistos.Concat(Application.OpenForms.OfType(Of frmFacturaVentaGrandeEditar)).Distinct().ToList()
            If Not f.IsDisposed Then f.Dispose()
        Next
        vistos.Clear()
    End Sub

    ''' <summary>
    ''' Runs the named handler with the form as sender, answers its dialogs with respuesta, records
    ''' every form it opens in vistos and returns the list that the tests compare with the expected
    ''' message texts.
    ''' </summary>
    Private Shared Function Clic(frm As Form, manejador As String, Optional respuesta As DialogResult = DialogResult.OK, Optional alAbrir As Action(Of Form) = Nothing) As List(Of String)
        Return Mensajes(Sub() Invocar(frm, manejador, frm, EventArgs.Empty), respuesta,
                        Sub(f)
                            vistos.Add(f)
                            If alAbrir IsNot Nothing Then alAbrir(f)
                        End Sub)
    End Function

    ''' <summary>Opens the proforma screen (it opens a new proforma) and answers nothing.</summary>
    Private Shared Function NuevaProforma() As frmProforma
        Dim frm As New frmProforma()
        ' Opening the screen must bring up no message at all.
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Return frm
    End Function

    Private Shared Sub ElegirCliente(frm As Form, identificacion As String)
        ' Clicks the customer search and drives the search dialog from inside, since that dialog
        ' holds control until it closes.
        Mensajes(Sub() Invocar(frm, "txtbuscarClientes_Click", frm, EventArgs.Empty),
                 alAbrir:=Sub(dialogo)
                              vistos.Add(dialogo)
                              If TypeOf dialogo Is frmBusquedaClienteFactura Then
                                  ' BeginInvoke queues the steps until the dialog is up and
                                  ' handling messages; run at once, they would act on a dialog not
                                  ' yet shown.
                                  dialogo.BeginInvoke(New Action(Sub()
                                                                     Dim buscar = Elemento(Of TextBox)(dialogo, "txtbuscar")
                                                                     buscar.Text = identificacion
                                                                     ' Enter in the search box runs the search for the
                                                                     ' identification.
                                                                     Invocar(dialogo, "txtbuscar_KeyPress", buscar, New KeyPressEventArgs(ChrW(Keys.Enter)))
                                                                     Dim grilla = Elemento(Of DataGridView)(dialogo, "DGVCate")
                                                                     ' Picks the first row; the identification is unique
                                                                     ' to this run, so the customer is expected to be the
                                                                     ' only match.
                                                                     grilla.CurrentCell = grilla.Rows(0).Cells(0)
                                                                     Invocar(dialogo, "btn_elegir_abajo_Click", dialogo, EventArgs.Empty)
                                                                 End Sub))
                              End If
                          End Sub)
        ' The dialog ends with Hide(), which under Mono leaves its owner disabled; the program's
        ' start enables it again when idle (My/MyApplicationMono.vb), which a test does itself.
        frm.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills code, quantity and discount (empty by default) before adding, so no value is left from
    ''' the line added before.
    ''' </summary>
    Private Shared Function Agregar(frm As Form, codigo As String, cantidad As String, Optional descuento As String = "") As List(Of String)
        Elemento(Of TextBox)(frm, "txtcodpro").Text = codigo
        Elemento(Of TextBox)(frm, "txtCantidad").Text = cantidad
        Elemento(Of TextBox)(frm, "txtdesccompra").Text = descuento
        Return Clic(frm, "btn_agregarPro_Click")
    End Function

    ''' <summary>A proforma of the customer with two chairs and a table, emitted; returns its number.</summary>
    Private Function ProformaEmitida() As String
        Dim frm = NuevaProforma()
        ' The number is read before emitting, from the proforma the screen made on opening.
        Dim numero = Elemento(Of TextBox)(frm, "txtDocu").Text
        ElegirCliente(frm, cliente)
        Assert.Empty(Agregar(frm, silla, "2"))
        Assert.Empty(Agregar(frm, mesa, "1"))
        ' Two chairs and a table: 2 x 10,000 + 50,000 = 70,000 plus 13% VAT 9,100, total 79,100,
        ' the total the callers check.
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btnEmitir_Click"))
        frm.Dispose()
        ' Clears the forms from the customer search, so the next caller starts with an empty
        ' vistos.
        Cerrar()
        Return numero
    End Function

    ''' <summary>Opens a proforma from the history (Ver) and returns its view.</summary>
    Private Shared Function VerDesdeHistorial(numero As String) As frmProformaVer
        Dim historial As New frmHistProformas()
        Assert.Empty(Mensajes(Sub() historial.Show()))
        Dim grilla = Elemento(Of DataGridView)(historial, "DGVEntradaSalida")
        ' New rows are left out because their cells hold Nothing; Single fails unless exactly one
        ' row carries the number.
        Dim fila = grilla.Rows.Cast(Of DataGridViewRow).Single(Function(r) Not r.IsNewRow AndAlso r.Cells(0).Value.ToString() = numero)
        grilla.CurrentCell = fila.Cells(0)
        Dim vista As frmProformaVer = Nothing
        Assert.Empty(Mensajes(Sub() Invocar(historial, "VerFacturaToolStripMenuItem_Click", historial, EventArgs.Empty),
                              alAbrir:=Sub(f) If TypeOf f Is frmProformaVer Then vista = DirectCast(f, frmProformaVer)))
        ' When no view was reported to the callback, the most recently opened frmProformaVer is
        ' taken instead.
        If vista Is Nothing Then vista = Application.OpenForms.OfType(Of frmProformaVer).Last()
        historial.Dispose()
        Return vista
    End Function

    <Fact>
    Public Sub AlIniciarSesionElMenuAbreLaProformaNuevaYElHistorial()
        ' Turns off every active access of the company, so this login starts with none.
        Consultar("UPDATE accesos SET activo = 0 WHERE id_cliente_ws = 510 AND activo = 1")
        Dim login As New Login()
        Elemento(Of TextBox)(login, "txtclienteWS").Text = "510"
        Elemento(Of TextBox)(login, "txtuser").Text = Vendedor
        Elemento(Of TextBox)(login, "txtpass").Text = "x"
        Dim numero As String = Nothing, historialAbierto As Boolean
        ' Every question during login is answered Yes; the menu is driven from inside once it
        ' opens.
        Dim textos = Mensajes(Sub() Invocar(login, "BTNIncioSesion_Click", login, EventArgs.Empty), DialogResult.Yes,
                              Sub(f)
                                  vistos.Add(f)
                                  If TypeOf f Is MenuPrincipal Then
                                      f.BeginInvoke(New Action(Sub()
                                                                   Elemento(Of ToolStripMenuItem)(f, "CrearNuevaProformaToolStripMenuItem").PerformClick()
                                                                   Dim proforma = Application.OpenForms.OfType(Of frmProforma).Last()
                                                                   numero = Elemento(Of TextBox)(proforma, "txtDocu").Text
                                                                   proforma.Dispose()
                                                                   ' The new proforma is disposed first, so the history
                                                                   ' opened next can be found as the last one open.
                                                                   Elemento(Of ToolStripMenuItem)(f, "VerProformaToolStripMenuItem").PerformClick()
                                                                   Dim historial = Application.OpenForms.OfType(Of frmHistProformas).Last()
                                                                   historialAbierto = historial.Visible
                                                                   historial.Dispose()
                                                                   ' Closing the menu ends the session the login
                                                                   ' started, which is when its closing message
                                                                   ' appears.
                                                                   f.Close()
                                                               End Sub))
                                  End If
                              End Sub)
        ' A proforma row exists as TEMPORAL as soon as the new proforma screen opens.
        Assert.Equal("TEMPORAL", Consultar("SELECT estado FROM proformas_pv WHERE id_cliente_ws = 510 AND id_proformaPV = @p0", numero))
        Assert.True(historialAbierto)
        Assert.Contains("MENSAJE: Gracias por Utilizar sistema de Lantadex , Bendiciones", textos)
        login.Dispose()
    End Sub

    <Fact>
    Public Sub ProformaConDosProductosParaUnClienteSeEmiteSeQuitaUnaLineaYSeImprime()
        Dim frm = NuevaProforma()
        Dim numero = Elemento(Of TextBox)(frm, "txtDocu").Text
        Assert.Equal("TEMPORAL", Consultar("SELECT estado FROM proformas_pv WHERE id_cliente_ws = 510 AND id_proformaPV = @p0", numero))
        ElegirCliente(frm, cliente)
        Assert.Equal("Laura Campos Rojas", Elemento(Of TextBox)(frm, "txtnombreCliente").Text)
        Assert.Empty(Agregar(frm, silla, "3"))
        Assert.Empty(Agregar(frm, mesa, "1"))
        ' The lamp has no stock, yet adding it to a proforma brings up no message.
        Assert.Empty(Agregar(frm, agotado, "1"))
        ' The lamp is taken off again: its line is clicked and removed.
        Dim grilla = Elemento(Of DataGridView)(frm, "DGVFACTURA")
        ' The second column holds the product code.
        Dim lampara = grilla.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = agotado)
        grilla.CurrentCell = lampara.Cells(1)
        ' The cell click marks the lamp's line as the one that the remove button acts on.
        Invocar(frm, "DGVFACTURA_CellContentClick", grilla, New DataGridViewCellEventArgs(1, lampara.Index))
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btn_quitarPro_Click"))
        ' Two lines left: the chairs and the table.
        Assert.Equal(2, grilla.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        ' 3 x 10,000 + 50,000 = 80,000, VAT 13% 10,400.
        Assert.Equal("80,000.00", Elemento(Of Label)(frm, "lblsubtotal1").Text)
        Assert.Equal("10,400.00", Elemento(Of Label)(frm, "lblimpuestos").Text)
        Assert.Equal("90,400.00", Elemento(Of Label)(frm, "lbltotaltotal").Text)

        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btnEmitir_Click"))
        ' Emitting turns TEMPORAL into GUARDADA and saves the chosen customer with it.
        Assert.Equal("GUARDADA", Consultar("SELECT estado FROM proformas_pv WHERE id_cliente_ws = 510 AND id_proformaPV = @p0", numero))
        Assert.Equal(cliente, Consultar("SELECT identificacion_cliente FROM proformas_pv WHERE id_cliente_ws = 510 AND id_proformaPV = @p0", numero))
        ' A proforma moves no stock.
        Assert.Equal(30D, CDec(Consultar("SELECT existencia_actual FROM productos_pv WHERE id_cliente_ws = 510 AND codigo_producto = @p0", silla)))

        ' The print button must be enabled once the proforma is emitted.
        Assert.True(Elemento(Of Button)(frm, "btnImprimir").Enabled)
        Assert.Empty(Clic(frm, "btnImprimir_Click"))
        Dim ticket = Impreso()
        Assert.Contains("PROFORMA N", ticket)
        Assert.Contains(": " & numero, ticket)
        Assert.Contains("Silla de madera", ticket)
        Assert.Contains("Mesa de comedor", ticket)
        Assert.Contains("90,400.00", ticket)
        ' The check leaves out the accented letter of "Lámpara", so it holds whatever byte the
        ' printout uses for it.
        Assert.DoesNotContain("mpara de pie", ticket)
        frm.Dispose()
        Cerrar()
    End Sub

    <Fact>
    Public Sub ProformaSinLineasSeRechazaYAlCerrarseSeBorra()
        Dim frm = NuevaProforma()
        Dim numero = Elemento(Of TextBox)(frm, "txtDocu").Text
        ' With no lines the screen refuses to emit, and the row stays TEMPORAL.
        Assert.Equal({"Seleccionar un producto para Venta"}, Clic(frm, "btnEmitir_Click"))
        Assert.Equal("TEMPORAL", Consultar("SELECT estado FROM proformas_pv WHERE id_cliente_ws = 510 AND id_proformaPV = @p0", numero))
        ' The service refuses it too.
        Assert.Equal(-1, FentabexToolsServiceClientInstance.Instancia.ProcesoProformasPV(Empresa, CInt(numero), 0, "", "", "001", "00001", "PRINCIPAL",
                                                                                          "CLIENTE GENERICO", "01", 0, "01", "CRC", 1D, "", "S", Nothing, "", "", Vendedor))
        ' Confirming the close with Yes deletes the temporary proforma, so no row is left.
        Assert.Equal({"Desea Cerrar la Proforma?"}, Clic(frm, "btncerrarfac_Click", DialogResult.Yes))
        Assert.Equal(0L, Consultar("SELECT COUNT(*) FROM proformas_pv WHERE id_cliente_ws = 510 AND id_proformaPV = @p0", numero))
    End Sub

    <Fact>
    Public Sub ProformaSeEncuentraEnElHistorialSeVeYSeEnviaPorCorreo()
        Dim numero = ProformaEmitida()

        Dim historial As New frmHistProformas()
        Assert.Empty(Mensajes(Sub() historial.Show()))
        Dim txtCodigo = Elemento(Of TextBox)(historial, "txtCodProd")
        ' Typing a product code filters the history; the table's code is unique to this run, so
        ' only this proforma can match.
        Assert.Empty(Mensajes(Sub() txtCodigo.Text = mesa))
        Dim filas = Elemento(Of DataGridView)(historial, "DGVEntradaSalida").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
        Assert.Equal(numero, filas.Single().Cells(0).Value.ToString())
        ' 79,100 is the total worked out in ProformaEmitida.
        Assert.Equal(79100D, CDec(filas.Single().Cells("Total Comprobante").Value))
        historial.Dispose()

        Dim vista = VerDesdeHistorial(numero)
        Assert.Equal(numero, Elemento(Of TextBox)(vista, "txtDocu").Text)
        Assert.Equal("Laura Campos Rojas", Elemento(Of TextBox)(vista, "txtnombreCliente").Text)
        Assert.Equal("79,100.00", Elemento(Of Label)(vista, "lbltotaltotal").Text)
        Assert.Equal(2, Elemento(Of DataGridView)(vista, "DGVFACTURA").Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))

        Assert.Equal({"Correo enviado satisfactoriamente."}, Clic(vista, "btnenviaremail_Click"))
        ' Exactly one mail log row of type PROFORMA_95 for the customer's main address, with the
        ' number in its subject.
        Assert.Equal(1L, Consultar("SELECT COUNT(*) FROM correos_enviados WHERE id_cliente_ws = 510 AND tipo = 'PROFORMA_95' AND destinatarios = 'laura.campos@example.test' AND asunto LIKE @p0", "%" & numero & "%"))
        ' A copy address that is not an address makes the second send fail with the error text
        ' below.
        Elemento(Of TextBox)(vista, "txtcopiaCorreo").Text = "no-es-un-correo"
        Assert.Equal({"Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5550 0000"}, Clic(vista, "btnenviaremail_Click"))
        vista.Dispose()
    End Sub

    <Fact>
    Public Sub ProformaSeConvierteEnFacturaQueSeCobraYSeVeEnElHistorialDeVentas()
        Dim numero = ProformaEmitida()
        Dim vista = VerDesdeHistorial(numero)
        ' Yes answers the confirmation; the second message reports the conversion.
        Assert.Equal({"Desea Convertir esta PROFORMA en una FACTURA?", "PROCESADO CORRECTAMENTE"}, Clic(vista, "btnConvertirFactura_Click", DialogResult.Yes))
        ' The proforma row keeps the number of the invoice made from it.
        Dim factura = CStr(Consultar("SELECT id_facturaPV FROM proformas_pv WHERE id_cliente_ws = 510 AND id_proformaPV = @p0", numero))
        Assert.Equal("FACTURADA", Consultar("SELECT estado FROM proformas_pv WHERE id_cliente_ws = 510 AND id_proformaPV = @p0", numero))
        ' One detail line per proforma line: the chairs and the table.
        Assert.Equal(2L, Consultar("SELECT COUNT(*) FROM detalle_facturas_pv WHERE id_cliente_ws = 510 AND id_facturaPV = @p0", factura))
        Assert.Equal(cliente, Consultar("SELECT identificacion_cliente FROM facturas_pv WHERE id_cliente_ws = 510 AND id_facturaPV = @p0", factura))
        vista.Dispose()

        ' The invoice opens in the invoice screen: it is collected in cash.
        Dim editor = Application.OpenForms.OfType(Of frmFacturaVentaGrandeEditar).Last()
        Assert.Equal(factura, Elemento(Of TextBox)(editor, "txtDocu").Text)
        Mensajes(Sub() Invocar(editor, "btnEmitir_Click", editor, EventArgs.Empty), DialogResult.Yes,
                 alAbrir:=Sub(dialogo)
                              vistos.Add(dialogo)
                              If TypeOf dialogo Is frmFacturaFinalizarPago Then
                                  dialogo.BeginInvoke(New Action(Sub()
                                                                     Dim pago = DirectCast(dialogo, frmFacturaFinalizarPago)
                                                                     ' Pays in cash with 80,000 handed over, more than
                                                                     ' the 79,100 total; Enter in the amount box is sent
                                                                     ' before paying, and volver leaves the payment
                                                                     ' dialog.
                                                                     Elemento(Of ComboBox)(pago, "txtFormaPago").SelectedValue = "Efectivo"
                                                                     Dim montoCliente = Elemento(Of TextBox)(pago, "txtmontocliente")
                                                                     montoCliente.Text = "80000"
                                                                     Invocar(pago, "txtmontocliente_KeyPress", montoCliente, New KeyPressEventArgs(ChrW(Keys.Enter)))
                                                                     Invocar(pago, "btn_pago_ClickAsync", pago, EventArgs.Empty)
                                                                     Invocar(pago, "btn_volver_Click", pago, EventArgs.Empty)
                                                                 End Sub))
                              End If
                          End Sub)
        ' Disposes the editor and the payment dialog, which stay open or hidden after the payment.
        Cerrar()
        Assert.Equal("GUARDADA", Consultar("SELECT estado FROM facturas_pv WHERE id_cliente_ws = 510 AND id_facturaPV = @p0", factura))
        ' The payments add up to the invoice total of 79,100, not to the 80,000 handed over;
        ' IFNULL gives 0 when there is no payment row.
        Assert.Equal(79100D, CDec(Consultar("SELECT IFNULL(SUM(monto), 0) FROM pagos_facturas_pv WHERE id_cliente_ws = 510 AND id_facturaPV = @p0", factura)))
        ' Saving the invoice takes its products out of stock.
        Assert.Equal(28D, CDec(Consultar("SELECT existencia_actual FROM productos_pv WHERE id_cliente_ws = 510 AND codigo_producto = @p0", silla)))

        Dim ventas As New frmHistVentas()
        Assert.Empty(Mensajes(Sub() ventas.Show()))
        ' Single fails unless the sales history shows exactly one row with the invoice number.
        Dim fila = Elemento(Of DataGridView)(ventas, "DGVEntradaSalida").Rows.Cast(Of DataGridViewRow).Single(Function(r) Not r.IsNewRow AndAlso r.Cells(0).Value.ToString() = factura)
        Assert.Equal(79100D, CDec(fila.Cells("Total Comprobante").Value))
        ventas.Dispose()
    End Sub

    <Fact>
    Public Sub ProformaConUnProductoAgotadoNoSeConvierte()
        Dim frm = NuevaProforma()
        Dim numero = Elemento(Of TextBox)(frm, "txtDocu").Text
        Assert.Empty(Agregar(frm, silla, "1"))
        ' Two lamps, of which there are none in stock, are still accepted on a proforma.
        Assert.Empty(Agregar(frm, agotado, "2"))
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btnEmitir_Click"))
        frm.Dispose()

        Dim vista = VerDesdeHistorial(numero)
        ' The conversion names the product that is out of stock and makes no invoice.
        Assert.Equal({"Desea Convertir esta PROFORMA en una FACTURA?", "ERROR: Hay productos que no están disponibles: Lámpara de pie"}, Clic(vista, "btnConvertirFactura_Click", DialogResult.Yes))
        ' The failed conversion leaves the proforma GUARDADA.
        Assert.Equal("GUARDADA", Consultar("SELECT estado FROM proformas_pv WHERE id_cliente_ws = 510 AND id_proformaPV = @p0", numero))
        ' The view may already be disposed after the refused conversion, hence the check.
        If Not vista.IsDisposed Then vista.Dispose()
        Cerrar()
    End Sub

    ''' <summary>
    ''' Disposes the screens and dialogs the test left open or hidden (a dialog ended with Hide() or
    ''' Close() is not disposed), so none is left for the finalizer.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Forms both still open and in vistos are disposed once; the menu is kept for the next
        ' test, and ToList takes a snapshot because disposing changes OpenForms.
        For Each f In Application.OpenForms.Cast(Of Form).Concat(vistos).Where(Function(x) x.Name <> "MenuPrincipal").Distinct().ToList()
            If Not f.IsDisposed Then f.Dispose()
        Next
        vistos.Clear()
    End Sub

End Class
