Imports ValraVo

''' <summary>
''' Area A14, credit and debit notes of suppliers: the credit note that cancels a purchase (from
''' the list of purchases without one), its view and history; the debit note that cancels that
''' credit note (from the list of credit notes without one) and its history; a credit note and a
''' debit note with lines typed. Notes move the stock (a credit note returns the goods) and what is
''' owed on the purchase. Company account 202 of the stand-in.
''' </summary>
Public Class NotasProveedoresTests

    ''' <summary>
    ''' Every query in this file is scoped by this account, and it is also set into the shared
    ''' id_cliente_ws field.
    ''' </summary>
    Private Const Empresa As Integer = 202
    ''' <summary>
    ''' Eight digits of the time of day down to hundredths, appended to product codes and to the
    ''' supplier invoice number so each test instance makes its own products instead of reusing
    ''' those of an earlier run.
    ''' </summary>
    Private ReadOnly sufijo As String = DateTime.Now.ToString("HHmmssff")
    ''' <summary>
    ''' The settings type is found by name in the assembly of Login and its fields are set by
    ''' reflection; GetType returns Nothing when no type has that name, and the constructor then
    ''' fails on GetField.
    ''' </summary>
    Private ReadOnly variables As Type = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")

    Public Sub New()
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' INSERT IGNORE leaves an existing row as it is, so the constructor can run before every
        ' test; the company's expiry is 365 days after today.
        Consultar("INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, conexiones_permitidas, fecha_vencimiento) VALUES (@p0, 'Pruebas Clientes S.A.', '3101000202', 'h02@example.test', 5, DATE_ADD(CURDATE(), INTERVAL 365 DAY))", Empresa)
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal) VALUES (@p0, 'PRINCIPAL', '001', '00001')", Empresa)
        ' The company's payment-method accounts (cash and card) the payment screens list.
        Consultar("INSERT IGNORE INTO cuentas_formas_pago (id_cliente_ws, nom_formaPago, medio_pago) VALUES (@p0, 'Efectivo', '01'), (@p0, 'Tarjeta', '02')", Empresa)
        ' SetValue with Nothing as target sets a Shared field, so these settings hold for the
        ' whole process, not just this instance.
        variables.GetField("id_cliente_ws").SetValue(Nothing, Empresa)
        ' Each pair is a field name and its value; user, location, branch and terminal match the
        ' rows inserted above.
        For Each valor In {({"Usuario", "admin"}), ({"UsuarioUbicacion", "PRINCIPAL"}), ({"UsuarioSucursal", "001"}), ({"UsuarioTerminal", "00001"}),
                           ({"UsuarioRol", "01"}), ({"MonedaLocal", "CRC"}), ({"MonedaGlobal", "CRC"}), ({"UsuarioRegimen", "Tradicional"})}
            variables.GetField(valor(0)).SetValue(Nothing, valor(1))
        Next
        ' A form named MenuPrincipal is shown only when no open form has that name, so
        ' Application.OpenForms holds one while the screens run.
        If Application.OpenForms.Item("MenuPrincipal") Is Nothing Then
            Dim menu As New Form() With {.Name = "MenuPrincipal", .ShowInTaskbar = False}
            menu.Show()
        End If
        ' Opens the cash register for this branch, terminal and location with 0, before any
        ' purchase is recorded.
        Consultar("CALL ProcesoAperturaCaja(@p0, '001', '00001', 'PRINCIPAL', 0, 'admin', '')", Empresa)
        ' A starts at 5 and B at 0, so the purchase brings them to 8 and 2; a plain INSERT, the
        ' codes being new each run.
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, existencia_actual) VALUES (@p0, @p1, 'PRINCIPAL', 'Tornillo', 5), (@p0, @p2, 'PRINCIPAL', 'Arandela', 0)", Empresa, "A" & sufijo, "B" & sufijo)
        ' Each product gets its own tax row, which gives A 13% and B 4% in the totals below.
        Consultar("INSERT INTO productos_pv_impuestos (id_cliente_ws, codigo_producto, id_impuesto, codigo_tarifa_iva, activo) VALUES (@p0, @p1, '01', '08', 'S'), (@p0, @p2, '01', '04', 'S')", Empresa, "A" & sufijo, "B" & sufijo)
    End Sub

    ''' <summary>
    ''' A saved credit purchase: 3 A at 1000 (+13% = 3390) and 2 B at 500 (+4% = 1040), 4430 owed.
    ''' </summary>
    Private Function Compra() As Integer
        ' The first call with number 0 creates the purchase and returns its number; lines are
        ' added to that number, and the second call completes it with supplier, condition "02" and
        ' the invoice number "35" & sufijo.
        Dim numero = CInt(Consultar("CALL ProcesoFacturasCompra(@p0, 0, '0', '', '', '001', '00001', 'PRINCIPAL', '', '', 0, '', '', 0, '', 'N', '', '', 'admin')", Empresa))
        ' 3 of A at 1000: 3000 + 390 = 3390.
        Consultar("CALL ProcesoDetalleFacturasCompra(@p0, @p1, @p2, 'PRINCIPAL', 3, 1000, 0, '02', 'admin', '')", Empresa, numero, "A" & sufijo)
        ' 2 of B at 500: 1000 + 40 = 1040, for 4430 in all.
        Consultar("CALL ProcesoDetalleFacturasCompra(@p0, @p1, @p2, 'PRINCIPAL', 2, 500, 0, '02', 'admin', '')", Empresa, numero, "B" & sufijo)
        Consultar("CALL ProcesoFacturasCompra(@p0, @p1, '0', '02', @p2, '001', '00001', 'PRINCIPAL', 'Proveedora', '02', 1, '01', 'CRC', 1, '', 'S', '514901', '', 'admin')", Empresa, numero, "35" & sufijo)
        Return numero
    End Function

    Private Function Existencia(codigo As String) As Decimal
        Return CDec(Consultar("SELECT existencia_actual FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, codigo))
    End Function

    Private Function Pendiente(numero As Integer) As Decimal
        ' The amount still owed comes from the database function, so it reflects every saved note
        ' on the purchase.
        Return CDec(Consultar("SELECT a11_pendiente_compra(@p0, @p1)", Empresa, numero))
    End Function

    Private Shared Sub ElegirFila(grilla As DataGridView, columna As Integer, valor As Integer)
        Dim fila = grilla.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells(columna).Value) = valor)
        grilla.CurrentCell = fila.Cells(0)
    End Sub

    <Fact>
    Public Sub NotaCreditoAnulaLaCompraYNotaDebitoAnulaLaNotaCredito()
        ' The purchase moved A from 5 to 8 and leaves 4430 owed.
        Dim numero = Compra()
        Assert.Equal(8D, Existencia("A" & sufijo))
        Assert.Equal(4430D, Pendiente(numero))

        ' Credit note: the purchase is picked in the list of purchases without one, motive 01.
        Dim lista As New frmNCProveedores()
        ' The Load handler is invoked without showing the form; it fills the grid and may raise no
        ' message.
        Assert.Empty(Mensajes(Sub() Invocar(lista, "frmNCProveedores_Load", lista, EventArgs.Empty)))
        ElegirFila(Elemento(Of DataGridView)(lista, "DGVEntradaSalida"), 0, numero)
        Dim nc As Integer = 0
        Dim internos As New List(Of String)
        ' OK answers each message box raised while the note form is open; the callback runs
        ' directly, with no BeginInvoke, and fills the form as soon as it opens.
        Dim textos = Mensajes(Sub() Invocar(lista, "VerFacturaToolStripMenuItem_Click", lista, EventArgs.Empty), DialogResult.OK,
                              Sub(f)
                                  If TypeOf f Is frmNCProveedor Then
                                      ' Motive 01 with no lines typed: the note cancels the whole
                                      ' purchase, as the stock and balance asserts show.
                                      Elemento(Of ComboBox)(f, "CBMotivosNC").SelectedValue = "01"
                                      Elemento(Of TextBox)(f, "txtobservacionNC").Text = "Mercadería devuelta completa"
                                      ' Its messages are answered by a timer of their own (this runs in the outer one).
                                      internos.AddRange(Mensajes(Sub() Invocar(f, "btnEmitir_Click", f, EventArgs.Empty)))
                                      ' Read after emitting, so it is the saved note's number,
                                      ' which must be above 0.
                                      nc = CInt(Elemento(Of TextBox)(f, "txt_n_nc").Text)
                                      f.Hide()
                                  End If
                              End Sub)
        Assert.Contains("MENSAJE: Procesado Exitosamente", internos)
        Assert.True(nc > 0)
        ' The purchase must be gone from the list without the grid being reloaded.
        Assert.DoesNotContain(Elemento(Of DataGridView)(lista, "DGVEntradaSalida").Rows.Cast(Of DataGridViewRow)(), Function(r) CInt(r.Cells(0).Value) = numero)
        lista.Dispose()
        ' Both lines come back out of stock: A 8 - 3 = 5, B 2 - 2 = 0, and all 4430 is cleared.
        Assert.Equal(5D, Existencia("A" & sufijo))
        Assert.Equal(0D, Existencia("B" & sufijo))
        Assert.Equal(0D, Pendiente(numero))

        ' Its history and its view.
        Dim historial As New frmHistNCProveedores()
        ' CargarGrid is called with the company instead of showing the form.
        Assert.Empty(Mensajes(Sub() historial.CargarGrid(Empresa)))
        Dim grilla = Elemento(Of DataGridView)(historial, "DGVEntradaSalida")
        ' Here the cell is read by the column's name "N° NC", not by index.
        Dim fila = grilla.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("N° NC").Value) = nc)
        ' The whole purchase, 3390 + 1040.
        Assert.Equal(4430D, CDec(fila.Cells("Total").Value))
        grilla.CurrentCell = fila.Cells(0)
        ' Starts at -1, so the assert fails if the view form never opens.
        Dim lineasVistas As Integer = -1
        Mensajes(Sub() Invocar(historial, "VerFacturaToolStripMenuItem_Click", historial, EventArgs.Empty), DialogResult.OK,
                 Sub(f)
                     If TypeOf f Is frmNCProveedorVer Then
                         lineasVistas = Elemento(Of DataGridView)(f, "DGVFACTURA").Rows.Count
                         f.Hide()
                     End If
                 End Sub)
        ' Two lines, one per purchase line.
        Assert.Equal(2, lineasVistas)
        historial.Dispose()

        ' Debit note that cancels the credit note, from the list of credit notes without one.
        Dim deNC As New frmNDProveedoresDeNC()
        Assert.Empty(Mensajes(Sub() Invocar(deNC, "frmNDProveedoresDeNC_Load", deNC, EventArgs.Empty)))
        ElegirFila(Elemento(Of DataGridView)(deNC, "DGVEntradaSalida"), 1, nc)
        Dim nd As Integer = 0
        ' Cleared so only the debit note's own messages are checked.
        internos.Clear()
        textos = Mensajes(Sub() Invocar(deNC, "VerFacturaToolStripMenuItem_Click", deNC, EventArgs.Empty), DialogResult.OK,
                          Sub(f)
                              If TypeOf f Is frmNDProveedor Then
                                  Elemento(Of TextBox)(f, "txtobservacionNC").Text = "Se anula la nota de crédito"
                                  internos.AddRange(Mensajes(Sub() Invocar(f, "btnEmitir_Click", f, EventArgs.Empty)))
                                  nd = CInt(Elemento(Of TextBox)(f, "txt_n_nc").Text)
                                  f.Hide()
                              End If
                          End Sub)
        Assert.Contains("MENSAJE: Procesado Exitosamente", internos)
        Assert.True(nd > 0)
        deNC.Dispose()
        ' The debit note undoes the credit note: A 5 + 3 = 8, B 0 + 2 = 2, and 4430 owed again.
        Assert.Equal(8D, Existencia("A" & sufijo))
        Assert.Equal(2D, Existencia("B" & sufijo))
        Assert.Equal(4430D, Pendiente(numero))
        ' Cast to CHAR so the result compares as a string with nc.ToString().
        Assert.Equal(nc.ToString(), Consultar("SELECT CAST(id_nc_referencia AS CHAR) FROM notas_proveedores WHERE id_cliente_ws = @p0 AND tipo_nota = 'ND' AND id_nota = @p1", Empresa, nd))

        Dim historialND As New frmHistNDProveedores()
        Assert.Empty(Mensajes(Sub() historialND.CargarGrid(Empresa)))
        ' The row must carry the debit note's number in column 1 and the purchase's in column 0.
        Assert.Contains(Elemento(Of DataGridView)(historialND, "DGVEntradaSalida").Rows.Cast(Of DataGridViewRow)(), Function(r) CInt(r.Cells(1).Value) = nd AndAlso CInt(r.Cells(0).Value) = numero)
        historialND.Dispose()
    End Sub

    <Fact>
    Public Sub NotasConLineasDevuelvenMercaderiaYCarganMontoALaCompra()
        Dim numero = Compra()

        ' A credit note for 1 A returned (1000 + 13%).
        Dim nota As New frmNCProveedor()
        ' CargarEditar loads the purchase for this branch, terminal and location; its messages are
        ' not checked, unlike those of the following calls.
        Mensajes(Sub() nota.CargarEditar(numero, "0", "001", "00001", "PRINCIPAL"))
        Elemento(Of ComboBox)(nota, "CBMotivosNC").SelectedValue = "03"
        Elemento(Of TextBox)(nota, "txtobservacionNC").Text = "Un tornillo defectuoso"
        ' Called once motive and observation are set; it must give the note a number, which the
        ' next assert requires to be non-empty.
        Assert.Empty(Mensajes(Sub() nota.CargarEncabezadoNC()))
        Assert.NotEqual("", Elemento(Of TextBox)(nota, "txt_n_nc").Text)
        Elemento(Of TextBox)(nota, "txtcodpro").Text = "A" & sufijo
        Elemento(Of TextBox)(nota, "txtCantidad").Text = "."           ' a lone point is refused, not a crash
        Assert.Equal({"Cantidad, descuento y precio deben ser valores numéricos."}, Mensajes(Sub() Invocar(nota, "btn_agregarPro_Click", nota, EventArgs.Empty)))
        Elemento(Of TextBox)(nota, "txtCantidad").Text = "1"
        Elemento(Of TextBox)(nota, "txtdesccompra").Text = "0"
        Elemento(Of TextBox)(nota, "txtprecio").Text = "1000"
        ' Discount 0 and price 1000; the add must raise no message.
        Assert.Empty(Mensajes(Sub() Invocar(nota, "btn_agregarPro_Click", nota, EventArgs.Empty)))
        ' Stock moves when the line is added, before btnEmitir: 8 - 1 = 7.
        Assert.Equal(7D, Existencia("A" & sufijo))
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(nota, "btnEmitir_Click", nota, EventArgs.Empty)))
        nota.Dispose()
        ' 4430 - 1130 (1000 + 13%) = 3300.
        Assert.Equal(3300D, Pendiente(numero))

        ' A debit note on the purchase for 2 more B (500 + 4% each).
        Dim debito As New frmNDProveedor()
        Dim preparada As Boolean
        ' CargarEditar on the debit note returns a Boolean, which must be True before lines are
        ' typed.
        Assert.Empty(Mensajes(Sub() preparada = debito.CargarEditar(numero, "0", "001", "00001", "PRINCIPAL", "Factura", 0)))
        Assert.True(preparada)
        Elemento(Of TextBox)(debito, "txtobservacionNC").Text = "Flete adicional"
        Elemento(Of TextBox)(debito, "txtcodpro").Text = "B" & sufijo
        Elemento(Of TextBox)(debito, "txtCantidad").Text = "2"
        Elemento(Of TextBox)(debito, "txtdesccompra").Text = "0"
        Elemento(Of TextBox)(debito, "txtprecio").Text = "500"
        Assert.Empty(Mensajes(Sub() Invocar(debito, "btn_agregarPro_Click", debito, EventArgs.Empty)))
        ' Adding the line already raises B: 2 + 2 = 4.
        Assert.Equal(4D, Existencia("B" & sufijo))
        Assert.Contains("MENSAJE: Procesado Exitosamente", Mensajes(Sub() Invocar(debito, "btnEmitir_Click", debito, EventArgs.Empty)))
        debito.Dispose()
        ' 3300 + 2 x 500 + 4% = 3300 + 1040 = 4340.
        Assert.Equal(4340D, Pendiente(numero))
        ' COUNT(*) is compared as Long; only saved debit notes of this purchase count, so the
        ' credit note above is not included.
        Assert.Equal(1L, Consultar("SELECT COUNT(*) FROM notas_proveedores WHERE id_cliente_ws = @p0 AND id_facturaPV = @p1 AND tipo_nota = 'ND' AND estado = 'GUARDADA'", Empresa, numero))
    End Sub

End Class
