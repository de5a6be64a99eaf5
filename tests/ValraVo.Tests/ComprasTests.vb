Imports ValraVo

''' <summary>
''' Area A11, purchases: a purchase invoice from a registered supplier with two products and their
''' taxes raises the stock of both, is paid in its payment dialog, shows in the purchase history and
''' in its view; the rules it rests on (unknown product refused, removing a line takes its stock
''' back, a credit purchase keeps what is owed). Company account 202 of the stand-in.
''' </summary>
Public Class ComprasTests

    Private Const Empresa As Integer = 202
    ''' <summary>
    ''' Time-of-day suffix on the product and supplier codes; xUnit builds a new instance for each
    ''' test, so each test gets its own products and supplier, and codes from earlier runs are not
    ''' reused.
    ''' </summary>
    Private ReadOnly sufijo As String = DateTime.Now.ToString("HHmmssff")
    ''' <summary>
    ''' Found by name in the assembly that holds Login, so that its shared session fields can be set
    ''' through reflection.
    ''' </summary>
    Private ReadOnly variables As Type = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")

    Public Sub New()
        ' Keeps Windows Forms from installing its synchronization context when the first form is
        ' created, as EmpresaH12.Preparar does.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' INSERT IGNORE lets the constructor run before every test without failing on rows it
        ' already made.
        Consultar("INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, conexiones_permitidas, fecha_vencimiento) VALUES (@p0, 'Pruebas Clientes S.A.', '3101000202', 'h02@example.test', 5, DATE_ADD(CURDATE(), INTERVAL 365 DAY))", Empresa)
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal) VALUES (@p0, 'PRINCIPAL', '001', '00001')", Empresa)
        ' The company's payment-method accounts (cash and card) the payment screens list.
        Consultar("INSERT IGNORE INTO cuentas_formas_pago (id_cliente_ws, nom_formaPago, medio_pago) VALUES (@p0, 'Efectivo', '01'), (@p0, 'Tarjeta', '02')", Empresa)
        ' The target is Nothing because the field is shared; every screen then works on account
        ' 202.
        variables.GetField("id_cliente_ws").SetValue(Nothing, Empresa)
        ' Name/value pairs; the branch, terminal and location match the localizaciones row and the
        ' register opened below.
        For Each valor In {({"Usuario", "admin"}), ({"UsuarioUbicacion", "PRINCIPAL"}), ({"UsuarioSucursal", "001"}), ({"UsuarioTerminal", "00001"}),
                           ({"UsuarioRol", "01"}), ({"MonedaLocal", "CRC"}), ({"MonedaGlobal", "CRC"}), ({"UsuarioRegimen", "Tradicional"})}
            variables.GetField(valor(0)).SetValue(Nothing, valor(1))
        Next
        ' The search dialogs give the focus back to the main menu when they close.
        If Application.OpenForms.Item("MenuPrincipal") Is Nothing Then
            ' The form must be shown to appear in Application.OpenForms, where the lookup by name
            ' finds it.
            Dim menu As New Form() With {.Name = "MenuPrincipal", .ShowInTaskbar = False}
            menu.Show()
        End If
        ' The user's register is open (purchases refuse to start otherwise).
        Consultar("CALL ProcesoAperturaCaja(@p0, '001', '00001', 'PRINCIPAL', 0, 'admin', '')", Empresa)
        ' Two products: A with VAT 13% (5 in stock), B with VAT 4% (none in stock); a supplier.
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, existencia_actual, precio_compra) VALUES (@p0, @p1, 'PRINCIPAL', 'Tornillo', 5, 900), (@p0, @p2, 'PRINCIPAL', 'Arandela', 0, 450)", Empresa, "A" & sufijo, "B" & sufijo)
        Consultar("INSERT INTO productos_pv_impuestos (id_cliente_ws, codigo_producto, id_impuesto, codigo_tarifa_iva, activo) VALUES (@p0, @p1, '01', '08', 'S'), (@p0, @p2, '01', '04', 'S')", Empresa, "A" & sufijo, "B" & sufijo)
        ' The supplier's name, "Proveedora " plus the suffix, is the text NuevaCompra types into
        ' the supplier search.
        Consultar("CALL ProcesoProveedores(@p0, @p1, @p2, 'Luis', @p3, '04', '1', '01', 'ventas@example.test', '', '22223333', '506', '', '0', '', '', '05/03/2021', '0', '1', '514901', 'Centro', '0', '02', 'FC', '', 0, 'admin', '')",
                  Empresa, "Proveedora " & sufijo, "P" & sufijo, "34" & sufijo)
    End Sub

    ''' <summary>
    ''' Reads stock straight from the table, so the tests can check that adding or removing a line
    ''' changes it at once, before the purchase is saved.
    ''' </summary>
    Private Function Existencia(codigo As String) As Decimal
        Return CDec(Consultar("SELECT existencia_actual FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, codigo))
    End Function

    ''' <summary>
    ''' The purchase screen as the menu opens it, with the supplier chosen in its search dialog.
    ''' </summary>
    Private Function NuevaCompra() As frmFacturaCompra
        Dim frm As New frmFacturaCompra()
        ' The load handler must raise no message; it also fills txtDocu with the purchase's
        ' number.
        Assert.Empty(Mensajes(Sub() Invocar(frm, "frmFacturaCompra_Load", frm, EventArgs.Empty)))
        Assert.NotEqual("", Elemento(Of TextBox)(frm, "txtDocu").Text)
        ' The callback runs for each form the click opens as a dialog; only the supplier search is
        ' driven, and it ends with OK.
        Mensajes(Sub() Invocar(frm, "txtbuscarClientes_Click", frm, EventArgs.Empty), DialogResult.OK,
                 Sub(f)
                     If TypeOf f Is frmBusquedaProveedores Then
                         Dim buscar = Elemento(Of TextBox)(f, "txtbuscar")
                         buscar.Text = "Proveedora " & sufijo
                         Invocar(f, "txtbuscar_KeyPress", buscar, New KeyPressEventArgs(ChrW(Keys.Enter)))
                         Dim grilla = Elemento(Of DataGridView)(f, "DGVCate")
                         ' The first row is taken, because the suffixed name matches only this
                         ' run's supplier; the choose handler reads the current cell's row.
                         grilla.CurrentCell = grilla.Rows(0).Cells(2)
                         Invocar(f, "btn_elegir_abajo_Click", f, EventArgs.Empty)
                     End If
                 End Sub)
        Assert.Equal("Proveedora " & sufijo, Elemento(Of TextBox)(frm, "txtnombreCliente").Text)
        Return frm
    End Function

    ''' <summary>
    ''' Fills the line's four boxes with text as a user would type it and clicks Add. It returns the
    ''' messages raised, so an empty list means the line was accepted.
    ''' </summary>
    Private Function Agregar(frm As frmFacturaCompra, codigo As String, cantidad As String, precio As String, descuento As String) As List(Of String)
        Elemento(Of TextBox)(frm, "txtcodpro").Text = codigo
        Elemento(Of TextBox)(frm, "txtCantidad").Text = cantidad
        Elemento(Of TextBox)(frm, "txtpreciocompra").Text = precio
        Elemento(Of TextBox)(frm, "txtdesccompra").Text = descuento
        Return Mensajes(Sub() Invocar(frm, "btn_agregarPro_Click", frm, EventArgs.Empty))
    End Function

    <Fact>
    Public Sub CompraConDosProductosSubeExistenciasSePagaYSeVeEnHistorialYEnSuVista()
        Dim frm = NuevaCompra()
        ' Read before any line is added; later it finds the purchase in the table, the history and
        ' the view.
        Dim numero = CInt(Elemento(Of TextBox)(frm, "txtDocu").Text)
        ' 3 x 1000 less 10% = 2700 + 13% = 3051; 2 x 500 = 1000 + 4% = 1040.
        Assert.Empty(Agregar(frm, "A" & sufijo, "3", "1000", "10"))
        Assert.Empty(Agregar(frm, "B" & sufijo, "2", "500", "0"))
        ' Subtotal 3000 + 1000 = 4000; discount 10% of 3000 = 300; tax 351 + 40 = 391; total 4000
        ' - 300 + 391 = 4091.
        Assert.Equal("4,000.00", Elemento(Of Label)(frm, "lblsubtotal1").Text)
        Assert.Equal("300.00", Elemento(Of Label)(frm, "lbldescuentos").Text)
        Assert.Equal("391.00", Elemento(Of Label)(frm, "lblimpuestos").Text)
        Assert.Equal("4,091.00", Elemento(Of Label)(frm, "lbltotaltotal").Text)
        Assert.Equal(2, Elemento(Of DataGridView)(frm, "DGVFACTURA").Rows.Count)
        ' Stock rises as each line is added: A goes 5 + 3 = 8 and B goes 0 + 2 = 2.
        Assert.Equal(8D, Existencia("A" & sufijo))
        Assert.Equal(2D, Existencia("B" & sufijo))
        ' A's purchase price moves from 900 to the line's price of 1000.
        Assert.Equal(1000D, CDec(Consultar("SELECT precio_compra FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, "A" & sufijo)))

        ' Emitir saves it and opens the payment dialog, where the whole amount is paid (F1), with an
        ' amount typed before but not confirmed with Enter.
        Dim pagado As Boolean = False
        Mensajes(Sub() Invocar(frm, "btnEmitir_Click", frm, EventArgs.Empty), DialogResult.OK,
                 Sub(f)
                     If TypeOf f Is frmFacturaFinalizarPagoCompra Then
                         ' 1000 is typed but not confirmed; the full-payment button must still pay
                         ' the whole 4091, as the paid total checked below shows.
                         Elemento(Of TextBox)(f, "txtmontocliente").Text = "1000"
                         Invocar(f, "Btn_pagoCompleto_Click", f, EventArgs.Empty)
                         ' Read before hiding, while the dialog still holds its state.
                         pagado = DirectCast(f, frmFacturaFinalizarPagoCompra).PagoCompletado
                         ' Hiding the modal dialog ends its ShowDialog call, so the Emitir handler
                         ' can go on.
                         f.Hide()
                     End If
                 End Sub)
        Assert.True(pagado)
        ' The screen is disposed before the database is checked.
        frm.Dispose()
        Assert.Equal("GUARDADA", Consultar("SELECT estado FROM facturas_compra WHERE id_cliente_ws = @p0 AND id_facturaPV = @p1", Empresa, numero))
        Assert.Equal(0D, CDec(Consultar("SELECT a11_pendiente_compra(@p0, @p1)", Empresa, numero)))
        Assert.Equal(4091D, CDec(Consultar("SELECT a11_pagado_compra(@p0, @p1)", Empresa, numero)))

        Dim historial As New frmHistCompras()
        ' CargarGrid fills the grid without showing the form.
        Assert.Empty(Mensajes(Sub() historial.CargarGrid(Empresa)))
        ' Single fails unless exactly one row carries this purchase's number.
        Dim fila = Elemento(Of DataGridView)(historial, "DGVEntradaSalida").Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells(0).Value) = numero)
        Assert.Equal("Proveedora " & sufijo, fila.Cells("Proveedor").Value)
        Assert.Equal(4091D, CDec(fila.Cells("Total").Value))
        historial.Dispose()

        Dim vista As New frmFacturaCompraVer()
        ' The branch, terminal and location are the ones the session was set to.
        Assert.Empty(Mensajes(Sub() vista.CargarEditar(numero, "001", "00001", "PRINCIPAL")))
        Assert.Equal("4,091.00", Elemento(Of Label)(vista, "lblmontoFac").Text)
        Assert.Equal("0.00", Elemento(Of Label)(vista, "lblmontoPE").Text)
        Assert.Equal(2, Elemento(Of DataGridView)(vista, "DGVFACTURA").Rows.Count)
        vista.Dispose()
    End Sub

    <Fact>
    Public Sub ProductoInexistenteSeRechazaYQuitarUnaLineaDevuelveLaExistencia()
        Dim frm = NuevaCompra()
        ' The unknown code is refused with this exact message and adds no line.
        Assert.Equal({"MENSAJE:El producto NOEXISTE" & sufijo & " no existe en la localización PRINCIPAL."}, Agregar(frm, "NOEXISTE" & sufijo, "1", "10", "0"))
        Assert.Empty(Agregar(frm, "B" & sufijo, "4", "450", "0"))
        ' B's stock goes from 0 to 4 as soon as the line is added.
        Assert.Equal(4D, Existencia("B" & sufijo))

        ' Clicking the line loads it; Quitar removes it.
        Dim grilla = Elemento(Of DataGridView)(frm, "DGVFACTURA")
        grilla.CurrentCell = grilla.Rows(0).Cells(1)
        ' Setting CurrentCell raises no click, so the handler is called to load the line before it
        ' is removed.
        Invocar(frm, "DGVFACTURA_CellContentClick", grilla, New DataGridViewCellEventArgs(1, 0))
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(frm, "btn_quitarPro_Click", frm, EventArgs.Empty)))
        ' Removing the line takes B's stock back from 4 to 0.
        Assert.Equal(0D, Existencia("B" & sufijo))
        Assert.Equal(0, grilla.Rows.Count)
        Dim numero = CInt(Elemento(Of TextBox)(frm, "txtDocu").Text)
        ' Leaving it unsaved drops the purchase.
        Invocar(frm, "EliminarFacturaSinTerminar")
        frm.Dispose()
        ' COUNT(*) comes back as a Long, hence 0L.
        Assert.Equal(0L, Consultar("SELECT COUNT(*) FROM facturas_compra WHERE id_cliente_ws = @p0 AND id_facturaPV = @p1", Empresa, numero))
    End Sub

    <Fact>
    Public Sub CompraACreditoConAbonoQuedaPendiente()
        Dim frm = NuevaCompra()
        Dim numero = CInt(Elemento(Of TextBox)(frm, "txtDocu").Text)
        Assert.Empty(Agregar(frm, "B" & sufijo, "10", "100", "0"))
        ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so its handler is
        ' called directly; condition "02" is read back from id_condicion_venta below.
        Elemento(Of ComboBox)(frm, "txtCondicionVenta").SelectedValue = "02"
        Invocar(frm, "txtCondicionVenta_SelectionChangeCommitted", frm, EventArgs.Empty)
        Dim plazo = Elemento(Of ComboBox)(frm, "txtplazocredito")
        ' The last term in the list is chosen.
        plazo.SelectedIndex = plazo.Items.Count - 1
        ' 1040 owed; 400 paid now.
        Mensajes(Sub() Invocar(frm, "btnEmitir_Click", frm, EventArgs.Empty), DialogResult.OK,
                 Sub(f)
                     If TypeOf f Is frmFacturaFinalizarPagoCompra Then
                         Elemento(Of TextBox)(f, "txtmontocliente").Text = "400"
                         ' Works out the change for 400 as confirming with Enter would, before the
                         ' payment button records the partial payment.
                         Invocar(f, "Calculovueltol", 400D)
                         Invocar(f, "btn_pago_Click", f, EventArgs.Empty)
                         f.Hide()
                     End If
                 End Sub)
        frm.Dispose()
        Assert.Equal("02", Consultar("SELECT id_condicion_venta FROM facturas_compra WHERE id_cliente_ws = @p0 AND id_facturaPV = @p1", Empresa, numero))
        ' 10 x 100 = 1000, plus 4% = 1040, less the 400 paid, leaves 640.
        Assert.Equal(640D, CDec(Consultar("SELECT a11_pendiente_compra(@p0, @p1)", Empresa, numero)))

        ' The history filtered by the product's code finds it, with what is still owed.
        Dim historial As New frmHistCompras()
        ' The date range is today only, in dd/MM/yyyy, with condition "02", CRC, and B's code,
        ' which belongs only to this run.
        Mensajes(Sub() historial.CargarGridFiltro(Empresa, DateTime.Today.ToString("dd/MM/yyyy"), DateTime.Today.ToString("dd/MM/yyyy"), "02", "CRC", "B" & sufijo))
        Dim filas = Elemento(Of DataGridView)(historial, "DGVEntradaSalida").Rows
        Assert.Equal(1, filas.Count)
        ' The history shows what is still owed, the same 640.
        Assert.Equal(640D, CDec(filas(0).Cells("Pendiente").Value))
        historial.Dispose()
    End Sub

End Class
