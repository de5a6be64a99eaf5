Imports ValraVo

''' <summary>
''' Area A13, customers' credit and debit notes: a credit note for one line of a credit invoice
''' (the goods go back to stock and the invoice's balance goes down), viewed and found in the
''' history; a note for more than the invoice sold is refused; a debit note on an invoice, viewed
''' from its history; the credit note that cancels the whole invoice, cancelled in turn by a debit
''' note from the list of credit notes without one. Company 12 (EmpresaH12 in CreditosTests.vb).
''' </summary>
Public Class NotasClientesTests

    Private ReadOnly e12 As New EmpresaH12()

    Public Sub New()
        WindowsFormsSynchronizationContext.AutoInstall = False
        e12.Preparar()
    End Sub

    ''' <summary>
    ''' Selection goes through CurrentCell in column 0 of the matching row, which makes that row the
    ''' grid's CurrentRow; the tests invoke the screens' menu handlers right after, with that row
    ''' current. Single throws when no row or more than one row holds the value, so a missing or
    ''' duplicated document fails the test here and is never acted on.
    ''' </summary>
    Private Shared Sub ElegirFila(grilla As DataGridView, columna As Integer, valor As Integer)
        Dim fila = grilla.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells(columna).Value) = valor)
        grilla.CurrentCell = fila.Cells(0)
    End Sub

    ''' <summary>
    ''' Same match as ElegirFila but with Any: false on an empty grid, and true however many rows
    ''' match; used to check that a document has left a list.
    ''' </summary>
    Private Shared Function Tiene(grilla As DataGridView, columna As Integer, valor As Integer) As Boolean
        Return grilla.Rows.Cast(Of DataGridViewRow)().Any(Function(r) CInt(r.Cells(columna).Value) = valor)
    End Function

    ''' <summary>
    ''' Opens the credit note screen on the invoice from the list of invoices without a cancelling
    ''' credit note and runs enLaNota in it (message boxes answered Yes); returns their texts.
    ''' </summary>
    Private Shared Function EnNotaCredito(factura As Integer, enLaNota As Action(Of frmNCCliente)) As List(Of String)
        ' The list of invoices without a cancelling credit note; the invoice must be in it, or
        ' ElegirFila throws.
        Dim lista As New frmNCClientes()
        ' Showing the list loads its grid, and Assert.Empty demands that loading raised no message
        ' box.
        Assert.Empty(Mensajes(Sub() lista.Show()))
        ElegirFila(Elemento(Of DataGridView)(lista, "DGVEntradaSalida"), 0, factura)
        ' The menu handler opens the credit note form; each message box raised while it is open
        ' gets Yes, including the question about a blank note that the first test looks for.
        Dim textos = Mensajes(Sub() Invocar(lista, "VerFacturaToolStripMenuItem_Click", lista, EventArgs.Empty), DialogResult.Yes,
                              Sub(f)
                                  If TypeOf f Is frmNCCliente Then
                                      ' BeginInvoke posts the work to the form's message queue, so
                                      ' enLaNota runs once the form is up and handling messages,
                                      ' not inside the call that opens it; the messages it raises
                                      ' still end up in textos.
                                      f.BeginInvoke(New Action(Sub()
                                                                   enLaNota(DirectCast(f, frmNCCliente))
                                                                   f.Enabled = True
                                                                   f.Close()
                                                               End Sub))
                                  End If
                              End Sub)
        ' Disposed only after the note form has closed, so textos holds every message from opening
        ' the note to closing it.
        lista.Dispose()
        Return textos
    End Function

    ''' <summary>A note with lines typed: motive 03, a blank note is opened (Yes), then the lines.</summary>
    Private Shared Function NotaParcial(nc As frmNCCliente, codigo As String, cantidad As String) As Integer
        ' Setting SelectedValue in code does not raise SelectionChangeCommitted, which fires only
        ' on user input, so the handler is called by hand next.
        Elemento(Of ComboBox)(nc, "CBMotivosNC").SelectedValue = "03"
        Invocar(nc, "CBMotivosNC_SelectionChangeCommitted", nc, EventArgs.Empty)
        Elemento(Of TextBox)(nc, "txtcodpro").Text = codigo
        Elemento(Of TextBox)(nc, "txtCantidad").Text = cantidad
        Invocar(nc, "btn_agregarPro_Click", nc, EventArgs.Empty)
        ' The number is read after the lines are added; CInt throws if the box is empty, so the
        ' note must already be numbered by then.
        Return CInt(Elemento(Of TextBox)(nc, "txt_n_nc").Text)
    End Function

    <Fact>
    Public Sub NotaDeCreditoDeUnaLineaDevuelveExistenciaYBajaElSaldo()
        Dim factura = e12.Venta(e12.Martillo, 3, "02", 1)            ' 3 x 1000 + 13% = 3390 on credit
        ' The 3 sold leave 47 in stock; the credit note for 1 must bring it back to 48.
        Assert.Equal(47D, e12.Existencia(e12.Martillo))
        Dim nota = 0
        ' nota is assigned inside the posted work, so it only holds the number once EnNotaCredito
        ' has returned.
        Dim textos = EnNotaCredito(factura, Sub(nc)
                                                nota = NotaParcial(nc, e12.Martillo, "1")
                                                Elemento(Of TextBox)(nc, "txtobservacionNC").Text = "Devuelve un martillo"
                                                ' Emitting saves the note; its single line is 1 x
                                                ' 1000 + 13% = 1130.
                                                Invocar(nc, "btnEmitir_Click", nc, EventArgs.Empty)
                                            End Sub)
        Assert.Contains("Desea Crear una Nota de Credito (NC) en blanco?", textos)
        Assert.Contains("MENSAJE: Procesado Exitosamente", textos)
        Assert.Equal("GUARDADA", Consultar("SELECT estado FROM notas_clientes WHERE id_cliente_ws = 12 AND tipo_nota = 'NC' AND id_nota = @p0", nota))
        Assert.Equal(48D, e12.Existencia(e12.Martillo))
        Assert.Equal(2260D, e12.Pendiente(factura))                    ' 3390 less the note's 1130

        ' Found in the history (credit sales, by the product's code) and viewed from there.
        Dim historial As New frmHistNCClientes()
        Assert.Empty(Mensajes(Sub() historial.Show()))
        ' The history is filtered by condition "02" and the product's code; the note must then be
        ' the only row with its number in column 1.
        Elemento(Of ComboBox)(historial, "CBCondicionVenta").SelectedValue = "02"
        Elemento(Of TextBox)(historial, "txtCodProd").Text = e12.Martillo
        Dim grilla = Elemento(Of DataGridView)(historial, "DGVEntradaSalida")
        ElegirFila(grilla, 1, nota)
        ' The Total column is the note's own amount, not the invoice's 3390 nor its new balance.
        Assert.Equal(1130D, CDec(grilla.CurrentRow.Cells("Total").Value))
        Dim lineas = 0, total = ""
        ' The view form is only read and closed; lineas and total are set inside the posted work
        ' and checked after Mensajes returns.
        Mensajes(Sub() Invocar(historial, "VerFacturaToolStripMenuItem_Click", historial, EventArgs.Empty),
                 alAbrir:=Sub(f)
                              If TypeOf f Is frmNCClienteVer Then
                                  f.BeginInvoke(New Action(Sub()
                                                               lineas = Elemento(Of DataGridView)(f, "DGVFACTURA").Rows.Count
                                                               total = Elemento(Of Label)(f, "lbltotaltotal").Text
                                                               f.Close()
                                                           End Sub))
                              End If
                          End Sub)
        Assert.Equal(1, lineas)
        ' The label shows the total with a thousands separator and two decimals, so 1130 reads
        ' "1,130.00".
        Assert.Equal("1,130.00", total)
        historial.Dispose()
    End Sub

    <Fact>
    Public Sub UnaNotaPorMasDeLoFacturadoSeRechaza()
        ' 2 sold on credit: 2 x 1130 = 2260 owed and stock down to 48, both of which must still
        ' hold at the end.
        Dim factura = e12.Venta(e12.Martillo, 2, "02", 1)
        Dim nota = 0
        Dim textos = EnNotaCredito(factura, Sub(nc)
                                                ' Asking 3 of a line that sold 2 is refused;
                                                ' NotaParcial still returns the note's number, so
                                                ' the queries below can check nothing was saved
                                                ' under it.
                                                nota = NotaParcial(nc, e12.Martillo, "3")
                                                ' A second product in the same note: first a
                                                ' quantity that is not a number, then 1 of a product
                                                ' the invoice does not carry, each add refused with
                                                ' its own message.
                                                Elemento(Of TextBox)(nc, "txtcodpro").Text = e12.Clavos
                                                Elemento(Of TextBox)(nc, "txtCantidad").Text = "."
                                                Invocar(nc, "btn_agregarPro_Click", nc, EventArgs.Empty)
                                                Elemento(Of TextBox)(nc, "txtCantidad").Text = "1"
                                                ' With quantity 1 the numeric check passes, so the
                                                ' refusal now is the product-not-on-invoice one.
                                                Invocar(nc, "btn_agregarPro_Click", nc, EventArgs.Empty)
                                            End Sub)
        ' The message gives invoiced, already credited and requested quantities with two decimals;
        ' 0.00 is credited because no note was saved on this invoice before.
        Assert.Contains("MENSAJE:La nota de crédito no puede sobrepasar la cantidad facturada del producto " & e12.Martillo &
                        ": facturado 2.00, ya acreditado 0.00, solicitado 3.00.", textos)
        Assert.Contains("Cantidad, descuento y precio deben ser valores numéricos.", textos)   ' a lone point typed as quantity
        ' Nor can a product that is not on the invoice be credited.
        Assert.Contains("MENSAJE:El producto " & e12.Clavos & " no está en la factura " & factura & ".", textos)
        ' The unsaved note is dropped on closing; stock and balance stay.
        Assert.Equal(0L, CLng(Consultar("SELECT COUNT(*) FROM detalle_notas_clientes WHERE id_cliente_ws = 12 AND tipo_nota = 'NC' AND id_nota = @p0", nota)))
        ' btnEmitir is never called in this test, so neither the note's header nor its lines may
        ' exist once the form has closed.
        Assert.Equal(0L, CLng(Consultar("SELECT COUNT(*) FROM notas_clientes WHERE id_cliente_ws = 12 AND tipo_nota = 'NC' AND id_nota = @p0", nota)))
        Assert.Equal(48D, e12.Existencia(e12.Martillo))
        Assert.Equal(2260D, e12.Pendiente(factura))
    End Sub

    <Fact>
    Public Sub NotaDeDebitoSobreUnaFacturaSeVeDesdeSuHistorial()
        Dim factura = e12.Venta(e12.Martillo, 1, "02", 1)            ' 1130 on credit
        ' Debit notes start from the invoice list of frmNDClientes, with the invoice picked by
        ' column 0 as for credit notes.
        Dim lista As New frmNDClientes()
        Assert.Empty(Mensajes(Sub() lista.Show()))
        ElegirFila(Elemento(Of DataGridView)(lista, "DGVEntradaSalida"), 0, factura)
        Dim nota = 0
        Dim textos = Mensajes(Sub() Invocar(lista, "VerFacturaToolStripMenuItem_Click", lista, EventArgs.Empty), DialogResult.Yes,
                              Sub(f)
                                  If TypeOf f Is frmNDCliente Then
                                      f.BeginInvoke(New Action(Sub()
                                                                   ' The debit note form already holds its number when
                                                                   ' it opens; it is read before any line is added.
                                                                   nota = CInt(Elemento(Of TextBox)(f, "txt_n_nc").Text)
                                                                   Elemento(Of TextBox)(f, "txtcodpro").Text = e12.Clavos
                                                                   Elemento(Of TextBox)(f, "txtCantidad").Text = "."
                                                                   Invocar(f, "btn_agregarPro_Click", f, EventArgs.Empty)
                                                                   ' With quantity 2 the add goes through; the lone
                                                                   ' point left only its message and no line.
                                                                   Elemento(Of TextBox)(f, "txtCantidad").Text = "2"
                                                                   Invocar(f, "btn_agregarPro_Click", f, EventArgs.Empty)
                                                                   Elemento(Of TextBox)(f, "txtobservacionNC").Text = "Clavos entregados de más"
                                                                   Invocar(f, "btnEmitir_Click", f, EventArgs.Empty)
                                                                   f.Enabled = True
                                                                   f.Close()
                                                               End Sub))
                                  End If
                              End Sub)
        lista.Dispose()
        Assert.Contains("MENSAJE: Procesado Exitosamente", textos)
        Assert.Contains("Cantidad, descuento y precio deben ser valores numéricos.", textos)   ' a lone point typed as quantity
        Assert.Equal(98D, e12.Existencia(e12.Clavos))                  ' the 2 boxes left the stock
        ' 2 x 2500 = 5000 plus 650 of tax is 5650, added to the 1130 already owed: 6780.
        Assert.Equal(1130D + 5650D, e12.Pendiente(factura))            ' 2 x 2500 + 13% more owed

        ' No filters are set on this history, unlike the credit note one, and the note is still
        ' found by its number in column 1.
        Dim historial As New frmHistNDClientes()
        Assert.Empty(Mensajes(Sub() historial.Show()))
        Dim grilla = Elemento(Of DataGridView)(historial, "DGVEntradaSalida")
        ElegirFila(grilla, 1, nota)
        ' The row's Total is the note's own 5650, not the invoice's new balance.
        Assert.Equal(5650D, CDec(grilla.CurrentRow.Cells("Total").Value))
        Dim lineas = 0
        Mensajes(Sub() Invocar(historial, "VerFacturaToolStripMenuItem_Click", historial, EventArgs.Empty),
                 alAbrir:=Sub(f)
                              If TypeOf f Is frmNDClienteVer Then
                                  f.BeginInvoke(New Action(Sub()
                                                               lineas = Elemento(Of DataGridView)(f, "DGVFACTURA").Rows.Count
                                                               f.Close()
                                                           End Sub))
                              End If
                          End Sub)
        ' One line, the two boxes of Clavos; the refused attempt added none.
        Assert.Equal(1, lineas)
        historial.Dispose()
    End Sub

    <Fact>
    Public Sub NotaDeCreditoQueAnulaLaFacturaSeAnulaConUnaNotaDeDebito()
        ' 2 x 1130.
        Dim factura = e12.Venta(e12.Martillo, 2, "02", 1)            ' 2260 on credit
        Dim nc = 0
        ' No motive and no lines are set, unlike NotaParcial; emitting the note as it opens gives
        ' a note of class ANULACION, as the asserts below check.
        Dim textos = EnNotaCredito(factura, Sub(f)
                                                Elemento(Of TextBox)(f, "txtobservacionNC").Text = "Anula la factura"
                                                Invocar(f, "btnEmitir_Click", f, EventArgs.Empty)
                                                ' Read after btnEmitir, so it is the number of the
                                                ' saved note.
                                                nc = CInt(Elemento(Of TextBox)(f, "txt_n_nc").Text)
                                            End Sub)
        Assert.Contains("MENSAJE: Procesado Exitosamente", textos)
        Assert.Equal("ANULACION", Consultar("SELECT clase FROM notas_clientes WHERE id_cliente_ws = 12 AND tipo_nota = 'NC' AND id_nota = @p0", nc))
        ' The cancelling note clears all 2260 and returns both hammers: 48 + 2 = 50.
        Assert.Equal(0D, e12.Pendiente(factura))
        Assert.Equal(50D, e12.Existencia(e12.Martillo))
        ' The invoice leaves the list of invoices without a cancelling credit note.
        Dim sinNC As New frmNCClientes()
        Assert.Empty(Mensajes(Sub() sinNC.Show()))
        Assert.False(Tiene(Elemento(Of DataGridView)(sinNC, "DGVEntradaSalida"), 0, factura))
        sinNC.Dispose()

        ' The debit note that cancels it, from the list of credit notes without one.
        Dim lista As New frmNDClientesDeNC()
        Assert.Empty(Mensajes(Sub() lista.Show()))
        ' In this list the credit note's number is in column 1, not the invoice's in column 0.
        ElegirFila(Elemento(Of DataGridView)(lista, "DGVEntradaSalida"), 1, nc)
        Dim nd = 0, lineas = 0
        textos = Mensajes(Sub() Invocar(lista, "VerFacturaToolStripMenuItem_Click", lista, EventArgs.Empty), DialogResult.Yes,
                          Sub(f)
                              If TypeOf f Is frmNDCliente Then
                                  f.BeginInvoke(New Action(Sub()
                                                               ' The debit note arrives with one line before
                                                               ' anything is typed; only an observation is added
                                                               ' before emitting.
                                                               lineas = Elemento(Of DataGridView)(f, "DGVFACTURA").Rows.Count
                                                               Elemento(Of TextBox)(f, "txtobservacionNC").Text = "Anula la nota de crédito"
                                                               Invocar(f, "btnEmitir_Click", f, EventArgs.Empty)
                                                               nd = CInt(Elemento(Of TextBox)(f, "txt_n_nc").Text)
                                                               f.Enabled = True
                                                               f.Close()
                                                           End Sub))
                              End If
                          End Sub)
        Assert.Equal(1, lineas)
        Assert.Contains("MENSAJE: Procesado Exitosamente", textos)
        ' id_nc_referencia ties the debit note to the credit note it cancels.
        Assert.Equal(nc, CInt(Consultar("SELECT id_nc_referencia FROM notas_clientes WHERE id_cliente_ws = 12 AND tipo_nota = 'ND' AND id_nota = @p0", nd)))
        ' Cancelling the cancellation restores the invoice: 2260 owed again and stock back from 50
        ' to 48.
        Assert.Equal(2260D, e12.Pendiente(factura))
        Assert.Equal(48D, e12.Existencia(e12.Martillo))
        ' The credit note leaves its list; a second cancelling debit note is refused.
        Invocar(lista, "frmNDClientesDeNC_Load", lista, EventArgs.Empty)
        Assert.False(Tiene(Elemento(Of DataGridView)(lista, "DGVEntradaSalida"), 1, nc))
        lista.Dispose()
        ' The service is called directly with the company, the same credit note, branch, terminal,
        ' location, payment method and user; the 0 it returns is the refusal, whatever the list
        ' shows.
        Assert.Equal(0, FentabexToolsServiceClientInstance.Instancia.ProcesoNDClientes(EmpresaH12.Empresa, nc, "001", "00001", "PRINCIPAL", "Efectivo", "01", "otra", "", EmpresaH12.Usuario))
    End Sub

End Class
