Imports System.IO
Imports ValraVo

''' <summary>
''' The cash register (area A06): open it, record expenses and incomes and see their histories,
''' close it with a cash count and its printed ticket and summary, see the closing in the history
''' and today's registers. Each test works on its own register: user "pruebacaja" of company 1,
''' whose rows it deletes first. Printing goes to a stand-in "lp" (put first on the PATH) that
''' appends every raw document to a file, read back as the printed text.
''' </summary>
Public Class CajaTests

    Private Const UsuarioPrueba As String = "pruebacaja"
    ''' <summary>
    ''' Folder in the temp path shared by every test and every run: it holds the lp script, the
    ''' impreso.txt file that script appends to, and is the folder put at the front of PATH.
    ''' </summary>
    Private Shared ReadOnly Impresiones As String = Path.Combine(Path.GetTempPath(), "valravo-caja-lp")

    ''' <summary>
    ''' xUnit makes a new instance for each test, so this runs before every test: the user has no
    ''' register rows, the session fields hold the values below, a cash account exists, and nothing
    ''' has been printed yet.
    ''' </summary>
    Public Sub New()
        ' Under Mono a WCF call made while the Windows Forms synchronization context is installed
        ' waits now and then for ever (its reply is posted to the waiting thread); without it every
        ' call returns.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' AutoInstall = False only stops later controls from installing a context; this also
        ' clears any context already set on the current thread.
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' Deleting this user's expenses, incomes and registers lets each test open a new register,
        ' since an open one left behind would make the service refuse the opening, as the first
        ' test shows.
        For Each tabla In {"gastos_caja", "ingresos_caja", "cajas_diarias"}
            Consultar("DELETE FROM " & tabla & " WHERE id_cliente_ws = 1 AND usuario = @p0", UsuarioPrueba)
        Next
        ' VariablesLocales is reached by name through reflection, and each pair is a field name
        ' and the value to store; TamanoPapel goes back to 80 here even after a test sets it to
        ' 58.
        Dim modulo = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")
        For Each par In {({"id_cliente_ws", 1}), ({"Usuario", UsuarioPrueba}), ({"UsuarioSucursal", "001"}), ({"UsuarioTerminal", "00001"}),
                         ({"UsuarioUbicacion", "PRINCIPAL"}), ({"NombreImpresora", "TICKETS"}), ({"TamanoPapel", "80"}), ({"MonedaGlobal", "CRC"})}
            ' GetField with no binding flags finds only public fields and matches the name
            ' case-sensitively; a wrong name returns Nothing and SetValue then throws. The Nothing
            ' target works because the fields are shared.
            modulo.GetField(CStr(par(0))).SetValue(Nothing, par(1))
        Next
        ' The expense and income screens take the company's first payment account (index 1 after
        ' "Seleccione"): cash, created as the payment accounts screen does.
        FentabexToolsServiceClientInstance.Instancia.ProcesoCuentasFormasdePago(1, "Efectivo", "Pagos en efectivo", "1", "01", UsuarioPrueba, "Central America Standard Time")
        ' CreateDirectory does nothing when the folder exists, so later tests reuse it.
        Directory.CreateDirectory(Impresiones)
        Dim lp = Path.Combine(Impresiones, "lp")
        ' The script ignores whatever arguments lp is given and appends its standard input to
        ' impreso.txt, so several prints in one test pile up in the order they were sent.
        File.WriteAllText(lp, "#!/bin/sh" & vbLf & "cat >> """ & Path.Combine(Impresiones, "impreso.txt") & """" & vbLf)
        ' Waiting for chmod makes the script executable before any print can start it.
        Process.Start("chmod", "+x " & lp).WaitForExit()
        ' Every test starts with no print file, so Impreso returns only that test's output;
        ' File.Delete raises no error when the file is absent.
        File.Delete(Path.Combine(Impresiones, "impreso.txt"))
        ' The environment belongs to the process and outlives each instance, so the check keeps
        ' the folder from being prepended once per test; the entries are separated by a colon, and
        ' child processes inherit the changed PATH.
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(Impresiones) Then
            Environment.SetEnvironmentVariable("PATH", Impresiones & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
    End Sub

    ''' <summary>
    ''' Returns everything printed since the constructor ran, decoded with code page 1252, or an
    ''' empty string if nothing was printed; a later document is isolated by cutting off the length
    ''' already read, as the closing test does.
    ''' </summary>
    Private Shared Function Impreso() As String
        Dim archivo = Path.Combine(Impresiones, "impreso.txt")
        Return If(File.Exists(archivo), File.ReadAllText(archivo, Text.Encoding.GetEncoding(1252)), "")
    End Function

    ''' <summary>
    ''' The opening screen is never shown: the amount is typed and the Procesar handler is called
    ''' directly, which keeps the load-time check out of the way, so the service's own refusal can
    ''' be reached.
    ''' </summary>
    Private Shared Function Abrir(monto As String) As List(Of String)
        Dim frm As New frmAperturaCaja()
        Elemento(Of TextBox)(frm, "txtmonto").Text = monto
        Return Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty))
    End Function

    ''' <summary>Records an expense or income the way its screen does: open it, type, Emitir.</summary>
    Private Shared Function Registrar(frm As Form, motivo As String, monto As String) As List(Of String)
        ' Messages raised by Show and by Emitir both go into the result, so a screen that refuses
        ' on load shows up in what callers get back. The form is disposed, so each call needs a
        ' new one.
        Dim textos As New List(Of String)
        textos.AddRange(Mensajes(Sub() frm.Show()))
        Elemento(Of TextBox)(frm, "txtmotivo").Text = motivo
        Elemento(Of TextBox)(frm, "txtmonto").Text = monto
        textos.AddRange(Mensajes(Sub() Invocar(frm, "btnEmitir_Click", frm, EventArgs.Empty)))
        frm.Dispose()
        Return textos
    End Function

    ''' <summary>
    ''' Drops the blank placeholder row a grid keeps for new entries, so counts and indexes refer to
    ''' data rows only.
    ''' </summary>
    Private Shared Function Filas(grid As DataGridView) As List(Of DataGridViewRow)
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
    End Function

    <Fact>
    Public Sub AbrirCajaConMontoYUnaSegundaAperturaSeRechaza()
        ' An empty amount gets only the validation text, and no row is written.
        Assert.Equal({"Debe indicar el monto de apertura de Caja Diaria"}, Abrir(""))
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Abrir("50000"))
        Assert.Equal(50000D, CDec(Consultar("SELECT monto_apertura FROM cajas_diarias WHERE id_cliente_ws = 1 AND usuario = @p0 AND fecha_cierre IS NULL", UsuarioPrueba)))

        ' The screen itself refuses to open while the register is open, and the service refuses too.
        Dim segunda As New frmAperturaCaja()
        ' Show alone is enough for the screen to refuse, so its check runs while the form loads.
        Assert.Equal({"ERROR: Acceso no permitido , Primero se debe de  'Cerrar caja'"}, Mensajes(Sub() segunda.Show()))
        ' Calling Procesar directly skips that check and reaches the service, which refuses with a
        ' generic error; the count below shows no second row was written.
        Assert.Equal({"ERROR: Favor comunicarse con el area de Tecnología"}, Abrir("100"))
        Assert.Equal(1L, Consultar("SELECT COUNT(*) FROM cajas_diarias WHERE id_cliente_ws = 1 AND usuario = @p0", UsuarioPrueba))
    End Sub

    <Fact>
    Public Sub GastosRegistradosSeVenEnSuHistorial()
        ' The opening's messages are not checked here, since the first test covers them.
        Abrir("50000")
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Registrar(New frmRegistroGasto(), "Compra de hielo", "2500"))
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Registrar(New frmRegistroGasto(), "Taxi de mensajería", "1500.50"))

        Dim hist As New frmHistGastos()
        Dim visto As List(Of DataGridViewRow) = Nothing
        ' Typing the user in the filter reloads the grid, and the rows are read inside the same
        ' Mensajes block as that change.
        Mensajes(Sub()
                     hist.Show()
                     Elemento(Of TextBox)(hist, "txtCodProd").Text = UsuarioPrueba
                     visto = Filas(Elemento(Of DataGridView)(hist, "DGVEntradaSalida"))
                 End Sub)
        Assert.Equal(2, visto.Count)
        ' The later expense comes first. Cell 5 holds the reason and cell 0 the state.
        Assert.Equal({"Taxi de mensajería", "Compra de hielo"}, visto.Select(Function(r) CStr(r.Cells(5).Value)))
        Assert.All(visto, Sub(r) Assert.Equal("Aplicado", r.Cells(0).Value))
        ' 2500 + 1500.50 = 4000.50.
        Assert.Equal(4000.5D, CDec(Elemento(Of Label)(hist, "lblVVTotaldesc").Text))
        hist.Dispose()
    End Sub

    <Fact>
    Public Sub IngresoRegistradoSeVeEnSuHistorialYSeReversaElMismoDia()
        Abrir("50000")
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Registrar(New frmRegistroIngresoDinero(), "Fondo de cambio", "10000"))

        Dim hist As New frmHistIngresosEntradas()
        Dim visto As List(Of DataGridViewRow) = Nothing
        Mensajes(Sub()
                     hist.Show()
                     Elemento(Of TextBox)(hist, "txtCodProd").Text = UsuarioPrueba
                     visto = Filas(Elemento(Of DataGridView)(hist, "DGVEntradaSalida"))
                 End Sub)
        Assert.Single(visto)
        Assert.Equal("Fondo de cambio", visto(0).Cells(5).Value)
        Assert.Equal(10000D, CDec(visto(0).Cells(6).Value))

        ' Reversing it: the history hands the row to the income screen, which sends it back reversed.
        Dim fila = visto(0)
        Dim reverso As New frmRegistroIngresoDinero()
        ' Cell 1 is the id that the query below matches against id_gastos; cell 5 is the reason,
        ' cell 6 the amount and cell 0 the state.
        reverso.CargarEditar(fila.Cells(1).Value, fila.Cells(5).Value, fila.Cells(6).Value, fila.Cells(7).Value, fila.Cells(8).Value, fila.Cells(10).Value, fila.Cells(0).Value, fila.Cells(12).Value)
        Mensajes(Sub() reverso.Show())
        ' With cbactivo checked, Emitir on the loaded row sends the reversal, and the row's activo
        ' ends up at 0.
        Elemento(Of CheckBox)(reverso, "cbactivo").Checked = True
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(reverso, "btnEmitir_Click", reverso, EventArgs.Empty)))
        Assert.Equal(0, CInt(Consultar("SELECT activo FROM ingresos_caja WHERE id_gastos = @p0", fila.Cells(1).Value)))
        hist.Dispose()
    End Sub

    <Fact>
    Public Sub CierreConConteoMuestraLosTotalesImprimeElCierreYElResumen()
        Abrir("50000")
        Registrar(New frmRegistroGasto(), "Compra de hielo", "2500")
        Registrar(New frmRegistroGasto(), "Taxi", "1500")
        Registrar(New frmRegistroIngresoDinero(), "Fondo de cambio", "10000")

        Dim cierre As New frmCierreCajaUsuario()
        ' With a register open, showing the closing screen raises no message and fills the totals:
        ' 50000 opening + 10000 incomes − (2500 + 1500) expenses = 56000 balance.
        Assert.Empty(Mensajes(Sub() cierre.Show()))
        Assert.Equal(50000D, CDec(Elemento(Of TextBox)(cierre, "txtapertura").Text))
        Assert.Equal(10000D, CDec(Elemento(Of TextBox)(cierre, "txtingresos").Text))
        Assert.Equal(4000D, CDec(Elemento(Of TextBox)(cierre, "txtgastos").Text))
        Assert.Equal(56000D, CDec(Elemento(Of TextBox)(cierre, "txtsaldo").Text))

        ' Cash count: 2 x 20000 + 1 x 10000 + 3 x 2000 = 56000, no difference.
        Dim conteo = Elemento(Of DataGridView)(cierre, "DGVConteo")
        ' Row 2 stays empty. Values set in code raise no end-edit event, so the handler is called
        ' once by hand for the last cell edited (column 1, row 3) to recompute the counted total.
        conteo.Rows(0).Cells(1).Value = 2
        conteo.Rows(1).Cells(1).Value = 1
        conteo.Rows(3).Cells(1).Value = 3
        Invocar(cierre, "DGVConteo_CellEndEdit", conteo, New DataGridViewCellEventArgs(1, 3))
        Assert.Equal(56000D, CDec(Elemento(Of TextBox)(cierre, "txtmontocierre").Text))
        ' 56000 counted − 56000 balance = 0.
        Assert.Equal(0D, CDec(Elemento(Of TextBox)(cierre, "txtdiferencia").Text))

        ' Printed summary by account: Efectivo 10000 in, 4000 out.
        Invocar(cierre, "ImprimirResumenToolStripMenuItem_Click", cierre, EventArgs.Empty)
        Dim resumen = Impreso()
        Assert.Contains("*** Resumen de Caja ***", resumen)
        ' The columns are account, incomes and expenses; the balance is 10000 − 4000 = 6000.
        Assert.Contains("Efectivo  10,000.00        4,000.00", resumen)
        Assert.Contains("Balance: $6,000.00", resumen)

        ' The closing ticket goes to a 58 mm printer.
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("TamanoPapel").SetValue(Nothing, "58")
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(cierre, "ProcesarToolStripMenuItem_Click", cierre, EventArgs.Empty)))
        ' The print file now holds the summary followed by the ticket, so skipping the summary's
        ' length leaves only the ticket.
        Dim ticket = Impreso().Substring(resumen.Length)
        Assert.Contains("*** Cierre de Caja General ***", ticket)
        ' Its two rows (Efectivo: Gastos, Ingresos) print count, entry and exit once each.
        Assert.Equal(2, ticket.Split(CChar(vbLf)).Count(Function(l) l.StartsWith("Cant: ")))
        Assert.Contains("CIERRE DE CAJA", ticket)
        Assert.Contains("56,000.00", ticket)
        Assert.Equal(1L, Consultar("SELECT COUNT(*) FROM cajas_diarias WHERE usuario = @p0 AND fecha_cierre IS NOT NULL AND monto_cierre = 56000 AND monto_contabilizado = 56000 AND monto_diferencia = 0 AND total_gastos = 4000", UsuarioPrueba))
        Dim utils = GetType(Login).Assembly.GetType("ValraVo.Utils")
        ' validarCajaUsuario is shared and not public, so it is found with these binding flags and
        ' invoked with no target or arguments; after the closing it reports CERRADA for the
        ' session user.
        Assert.Equal("CERRADA", utils.GetMethod("validarCajaUsuario", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing))
    End Sub

    <Fact>
    Public Sub CierreConDiferenciaPideConfirmacionYSinCajaNoAbre()
        ' The constructor deleted every register, so showing the closing screen is refused at
        ' once; Call lets the New expression stand as a statement.
        Assert.Equal({"ERROR: No existe una caja abierta, Primero se debe de  'Abrir caja'"}, Mensajes(Sub() Call New frmCierreCajaUsuario().Show()))

        Abrir("1000")
        Dim cierre As New frmCierreCajaUsuario()
        Mensajes(Sub() cierre.Show())
        Elemento(Of TextBox)(cierre, "txtmontocierre").Text = "900"
        ' The second argument answers the confirmation. With No the question is the only text and
        ' the register stays open; 900 counted − 1000 opening = −100.00.
        Dim textos = Mensajes(Sub() Invocar(cierre, "ProcesarToolStripMenuItem_Click", cierre, EventArgs.Empty), DialogResult.No)
        Assert.Equal({"La caja presenta una diferencia de -100.00. ¿Desea cerrar la caja de todas formas?"}, textos)
        Assert.Equal(1L, Consultar("SELECT COUNT(*) FROM cajas_diarias WHERE usuario = @p0 AND fecha_cierre IS NULL", UsuarioPrueba))
        cierre.Dispose()
    End Sub

    <Fact>
    Public Sub ElCierreSeVeEnElHistorialEnSuDetalleYEnLasCajasDelDia()
        Abrir("20000")
        Registrar(New frmRegistroGasto(), "Limpieza", "3000")
        Dim cierre As New frmCierreCajaUsuario()
        Mensajes(Sub() cierre.Show())
        Elemento(Of TextBox)(cierre, "txtmontocierre").Text = "17500"
        ' Yes closes the register despite the difference: 20000 − 3000 = 17000 expected, 17500
        ' counted, difference +500.
        Mensajes(Sub() Invocar(cierre, "ProcesarToolStripMenuItem_Click", cierre, EventArgs.Empty), DialogResult.Yes)

        Dim hist As New frmHistCierresCaja()
        Dim detalle As New Dictionary(Of String, String)
        Mensajes(Sub()
                     hist.Show()
                     Elemento(Of TextBox)(hist, "txtCodProd").Text = UsuarioPrueba
                     Dim grid = Elemento(Of DataGridView)(hist, "DGVEntradaSalida")
                     Assert.Single(Filas(grid))
                     ' lblcajasdifere reads 1 with this single closing, whose difference is 500.
                     Assert.Equal(1D, CDec(Elemento(Of Label)(hist, "lblcajasdifere").Text))
                     ' The Ver handler works on the current row, so the current cell is set before
                     ' it is called.
                     grid.CurrentCell = grid.Rows(0).Cells(0)
                     Invocar(hist, "VerFacturaToolStripMenuItem_Click", hist, EventArgs.Empty)
                 End Sub, alAbrir:=Sub(f)
                                       If TypeOf f Is frmCierreCajaUsuarioVer Then
                                           For Each nombre In {"txtcedula", "txtapertura", "txtgastos", "txtsaldo", "txtmontocierre", "txtdiferencia"}
                                               detalle(nombre) = Elemento(Of TextBox)(f, nombre).Text
                                           Next
                                           ' The single expense is the only row in DGVResumen.
                                           detalle("movimientos") = Filas(Elemento(Of DataGridView)(f, "DGVResumen")).Count.ToString()
                                           f.Close()
                                       End If
                                   End Sub)
        Assert.Equal(UsuarioPrueba, detalle("txtcedula"))
        Assert.Equal(20000D, CDec(detalle("txtapertura")))
        Assert.Equal(3000D, CDec(detalle("txtgastos")))
        Assert.Equal(17000D, CDec(detalle("txtsaldo")))
        Assert.Equal(17500D, CDec(detalle("txtmontocierre")))
        Assert.Equal(500D, CDec(detalle("txtdiferencia")))
        Assert.Equal("1", detalle("movimientos"))
        hist.Dispose()

        Dim dia As New frmCajasdeldia()
        Dim fila As DataGridViewRow = Nothing
        Mensajes(Sub()
                     dia.Show()
                     ' The day's list can hold other users' registers, so the row is picked by
                     ' user, with cells looked up by column name.
                     fila = Filas(Elemento(Of DataGridView)(dia, "DGVEntradaSalida")).FirstOrDefault(Function(r) CStr(r.Cells("Usuario").Value) = UsuarioPrueba)
                 End Sub)
        Assert.NotNull(fila)
        Assert.Equal("CERRADA", fila.Cells("Estado").Value)
        Assert.Equal(17500D, CDec(fila.Cells("Monto cierre").Value))
        dia.Dispose()
    End Sub

End Class
