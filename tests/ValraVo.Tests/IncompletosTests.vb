Imports ValraVo

''' <summary>
''' Area A15, incomplete documents: a sale, a purchase, a customer's credit and debit note and a
''' supplier's credit and debit note left unfinished (opened, lines written, never saved) appear in
''' their incomplete lists and are reversed from there: they leave the list, are marked REVERSADA and
''' what their lines did to the stock is undone. Reversing needs a selected row and a confirmation.
''' Company 12 (EmpresaH12 in CreditosTests.vb).
''' </summary>
Public Class IncompletosTests

    ''' <summary>
    ''' xUnit creates a new instance per test, so each test gets its own EmpresaH12 and its own
    ''' preparation.
    ''' </summary>
    Private ReadOnly e12 As New EmpresaH12()

    Public Sub New()
        ' Stops Windows Forms from installing its synchronization context when the first control
        ' is created.
        WindowsFormsSynchronizationContext.AutoInstall = False
        e12.Preparar()
    End Sub

    ''' <summary>Opens the list, selects the row whose column has the value, reverses it (Yes); the messages.</summary>
    Private Shared Function Reversar(lista As Form, columna As String, valor As Integer) As List(Of String)
        ' Showing the list loads the incomplete documents, and no message may appear.
        Assert.Empty(Mensajes(Sub() lista.Show()))
        Dim grilla = Elemento(Of DataGridView)(lista, "DGVFacturasIncompletas")
        ' Selection is cleared first so the target row is the only selected one when the handler
        ' runs.
        grilla.ClearSelection()
        ' Single fails if the value matches no row or more than one.
        Dim fila = grilla.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells(columna).Value) = valor)
        fila.Selected = True
        ' The confirmation is answered Yes. The returned texts are every message the reversal
        ' showed.
        Return Mensajes(Sub() Invocar(lista, "ActualizarToolStripMenuItem_Click", lista, EventArgs.Empty), DialogResult.Yes)
    End Function

    ''' <summary>
    ''' Reads the grid as it stands after the handler, so it tells whether the row was removed.
    ''' </summary>
    Private Shared Function Sigue(lista As Form, columna As String, valor As Integer) As Boolean
        Return Elemento(Of DataGridView)(lista, "DGVFacturasIncompletas").Rows.Cast(Of DataGridViewRow)().Any(Function(r) CInt(r.Cells(columna).Value) = valor)
    End Function

    <Fact>
    Public Sub VentaIncompletaSeListaYSeReversa()
        ' The sale is opened and given a line, but never saved.
        Dim factura = e12.Abrir()
        e12.Linea(factura, e12.Martillo, 2)
        Dim lista As New frmFacturasIncompletas()
        Dim textos = Reversar(lista, "N° Factura", factura)
        ' The confirmation is the only message; no success text follows.
        Assert.Equal({"¿Desea continuar con el reverso de las facturas seleccionadas?"}, textos)
        Assert.False(Sigue(lista, "N° Factura", factura))
        Assert.Equal("REVERSADA", Consultar("SELECT estado FROM facturas_pv WHERE id_facturaPV = @p0", factura))
        Assert.Equal(50D, e12.Existencia(e12.Martillo))                 ' an unsaved sale moved no stock
        ' The reversal is logged with the user who made it.
        Assert.Equal(EmpresaH12.Usuario, Consultar("SELECT usuario FROM documentos_reversados WHERE id_cliente_ws = 12 AND tipo_documento = 'FACTURA' AND id_documento = @p0", factura))
        lista.Dispose()
    End Sub

    <Fact>
    Public Sub SinSeleccionNoSeReversaNada()
        Dim factura = e12.Abrir()
        Dim lista As New frmFacturasIncompletas()
        Assert.Empty(Mensajes(Sub() lista.Show()))
        Elemento(Of DataGridView)(lista, "DGVFacturasIncompletas").ClearSelection()
        ' With no row selected, the handler only warns; the Yes answer is never used.
        Dim textos = Mensajes(Sub() Invocar(lista, "ActualizarToolStripMenuItem_Click", lista, EventArgs.Empty), DialogResult.Yes)
        Assert.Equal({"Debe seleccionar al menos una factura para esta operación."}, textos)
        Assert.True(Sigue(lista, "N° Factura", factura))
        ' Answering No to the confirmation keeps it too.
        Dim grilla = Elemento(Of DataGridView)(lista, "DGVFacturasIncompletas")
        grilla.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("N° Factura").Value) = factura).Selected = True
        ' With a row selected, answering No stops the reversal.
        Mensajes(Sub() Invocar(lista, "ActualizarToolStripMenuItem_Click", lista, EventArgs.Empty), DialogResult.No)
        ' TEMPORAL is the state of the unsaved sale, and it stays unchanged.
        Assert.Equal("TEMPORAL", Consultar("SELECT estado FROM facturas_pv WHERE id_facturaPV = @p0", factura))
        lista.Dispose()
    End Sub

    <Fact>
    Public Sub CompraIncompletaSeReversaYSuMercaderiaSaleDeLaExistencia()
        Dim compra = e12.AbrirCompra()
        ' The purchase line puts 10 hammers in stock before the purchase is saved, taking the
        ' stock from 50 to 60.
        Consultar("CALL ProcesoDetalleFacturasCompra(12, @p0, @p1, 'PRINCIPAL', 10, 500, 0, '02', @p2, '')", compra, e12.Martillo, EmpresaH12.Usuario)
        Assert.Equal(60D, e12.Existencia(e12.Martillo))
        Dim lista As New frmFacturasCompraIncompletas()
        Reversar(lista, "N° Factura", compra)
        Assert.False(Sigue(lista, "N° Factura", compra))
        Assert.Equal("REVERSADA", Consultar("SELECT estado FROM facturas_compra WHERE id_facturaPV = @p0", compra))
        ' Reversing the purchase takes those 10 out again: 60 - 10 = 50.
        Assert.Equal(50D, e12.Existencia(e12.Martillo))
        lista.Dispose()
    End Sub

    <Fact>
    Public Sub NotasDeClienteIncompletasSeReversanYDevuelvenLaExistencia()
        Dim factura = e12.Venta(e12.Martillo, 3, "02", 1)                 ' stock 47
        ' The credit note header is tied to the sale, and its id comes back from the procedure.
        Dim nc = CInt(Consultar("CALL ProcesoNCParciales(12, @p0, 0, '0', '', '', '001', '00001', 'PRINCIPAL', '', 'Efectivo', '03', '', 0, '', '', 0, 'devolución', 'N', NULL, '', @p1)", factura, EmpresaH12.Usuario))
        ' Returning 2 hammers gives 47 + 2 = 49.
        Consultar("CALL ProcesoDetalleNCClientes(12, @p0, @p1, 'PRINCIPAL', 2, 0, 0, '0', 0, '', '', '', 0, '', @p2, '')", nc, e12.Martillo, EmpresaH12.Usuario)
        Dim nd = CInt(Consultar("CALL ProcesoNDParciales(12, @p0, 0, '0', '', '', '001', '00001', 'PRINCIPAL', '', 'Efectivo', '03', '', 0, '', '', 0, 'cargo', 'N', NULL, '', @p1)", factura, EmpresaH12.Usuario))
        ' Charging 5 nails takes them from 100 to 95.
        Consultar("CALL ProcesoDetalleNDClientes(12, @p0, @p1, 'PRINCIPAL', 5, 0, 0, '0', 0, '', '', '', 0, '', @p2, '')", nd, e12.Clavos, EmpresaH12.Usuario)
        Assert.Equal(49D, e12.Existencia(e12.Martillo))
        Assert.Equal(95D, e12.Existencia(e12.Clavos))

        Dim listaNC As New frmNCIncompletasClientes()
        ' The notes lists use a different confirmation wording from the invoice lists.
        Assert.Equal({"¿Desea continuar con el reverso de los documentos seleccionados?"}, Reversar(listaNC, "id_DocumentoPV", nc))
        Assert.False(Sigue(listaNC, "id_DocumentoPV", nc))
        listaNC.Dispose()
        Dim listaND As New frmNDIncompletasClientes()
        Reversar(listaND, "id_DocumentoPV", nd)
        Assert.False(Sigue(listaND, "id_DocumentoPV", nd))
        listaND.Dispose()

        ' Reversing both notes undoes their lines: hammers 49 - 2 = 47 and nails 95 + 5 = 100.
        Assert.Equal(47D, e12.Existencia(e12.Martillo))
        Assert.Equal(100D, e12.Existencia(e12.Clavos))
        Assert.Equal(3390D, e12.Pendiente(factura))                      ' the invoice's balance did not move
        ' Both notes point to the same sale, so two REVERSADA rows are expected.
        Assert.Equal(2L, CLng(Consultar("SELECT COUNT(*) FROM notas_clientes WHERE id_cliente_ws = 12 AND id_facturaPV = @p0 AND estado = 'REVERSADA'", factura)))
    End Sub

    <Fact>
    Public Sub NotasDeProveedorIncompletasSeReversan()
        Dim compra = e12.Compra(e12.Martillo, 10, 500, 1)                  ' stock 60
        Dim nc = CInt(Consultar("CALL ProcesoNCParcialesProveedores(12, @p0, 0, '0', '', '', '001', '00001', 'PRINCIPAL', '', 'Efectivo', '03', '', 0, '', '', 0, 'devolución', 'N', NULL, '', @p1)", compra, EmpresaH12.Usuario))
        ' Returning 4 hammers to the supplier gives 60 - 4 = 56.
        Consultar("CALL ProcesoDetalleNCProveedores(12, @p0, @p1, 'PRINCIPAL', 4, 0, 500, '0', 0, '', '', '', 0, @p2, '')", nc, e12.Martillo, EmpresaH12.Usuario)
        Dim nd = CInt(Consultar("CALL ProcesoNDParcialesProveedores(12, @p0, 0, '0', '', '', '001', '00001', 'PRINCIPAL', '', 'Efectivo', '03', '', 0, '', '', 0, 'cargo', 'N', NULL, '', @p1)", compra, EmpresaH12.Usuario))
        ' The supplier's debit note adds 3 nails: 100 + 3 = 103.
        Consultar("CALL ProcesoDetalleNDProveedores(12, @p0, @p1, 'PRINCIPAL', 3, 0, 2000, '0', 0, '', '', '', 0, '', @p2, '')", nd, e12.Clavos, EmpresaH12.Usuario)
        Assert.Equal(56D, e12.Existencia(e12.Martillo))
        Assert.Equal(103D, e12.Existencia(e12.Clavos))

        Dim listaNC As New frmNCIncompletasProveedor()
        Reversar(listaNC, "id_DocumentoPV", nc)
        Assert.False(Sigue(listaNC, "id_DocumentoPV", nc))
        listaNC.Dispose()
        Dim listaND As New frmNDIncompletasProveedor()
        Reversar(listaND, "id_DocumentoPV", nd)
        Assert.False(Sigue(listaND, "id_DocumentoPV", nd))
        listaND.Dispose()

        ' Reversing both notes gives back 4 hammers (56 + 4 = 60) and takes 3 nails out again (103
        ' - 3 = 100).
        Assert.Equal(60D, e12.Existencia(e12.Martillo))
        Assert.Equal(100D, e12.Existencia(e12.Clavos))
        Assert.Equal("REVERSADA", Consultar("SELECT estado FROM notas_proveedores WHERE id_cliente_ws = 12 AND tipo_nota = 'ND' AND id_nota = @p0", nd))
    End Sub

End Class
