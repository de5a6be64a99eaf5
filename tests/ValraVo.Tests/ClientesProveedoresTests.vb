Imports ValraVo

''' <summary>
''' Area A02, customers and suppliers: the customer file (create a person and a company with phone,
''' e-mail and address, refuse an identification of the wrong length, find them, edit the credit
''' limit, the account statement tab) and the supplier file (create, find, edit, pay several
''' purchases at once from its account statement). Company account 202 of the stand-in.
''' </summary>
Public Class ClientesProveedoresTests

    ''' <summary>
    ''' Every row and the session use this company id, kept apart from company 1, which the register
    ''' tests use.
    ''' </summary>
    Private Const Empresa As Integer = 202
    ''' <summary>
    ''' Gives each test instance its own codes and identifications without deleting earlier rows.
    ''' For example, 14:03:27.45 gives 14032745, so 6 &amp; sufijo has 9 digits, as type 01 needs,
    ''' and 31 &amp; sufijo has 10, as type 02 needs.
    ''' </summary>
    Private ReadOnly sufijo As String = DateTime.Now.ToString("HHmmssff")
    Private ReadOnly variables As Type = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")

    ''' <summary>
    ''' INSERT IGNORE skips a row whose key already exists, so every instance can run these inserts.
    ''' The location matches the UsuarioUbicacion, UsuarioSucursal and UsuarioTerminal values set
    ''' below.
    ''' </summary>
    Public Sub New()
        ' As in the register tests, this stops Windows Forms from installing its synchronization
        ' context on controls created later.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Consultar("INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, conexiones_permitidas, fecha_vencimiento) VALUES (@p0, 'Pruebas Clientes S.A.', '3101000202', 'h02@example.test', 5, DATE_ADD(CURDATE(), INTERVAL 365 DAY))", Empresa)
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal) VALUES (@p0, 'PRINCIPAL', '001', '00001')", Empresa)
        ' The company's payment-method accounts (cash and card) the payment screens list.
        Consultar("INSERT IGNORE INTO cuentas_formas_pago (id_cliente_ws, nom_formaPago, medio_pago) VALUES (@p0, 'Efectivo', '01'), (@p0, 'Tarjeta', '02')", Empresa)
        variables.GetField("id_cliente_ws").SetValue(Nothing, Empresa)
        For Each valor In {({"Usuario", "admin"}), ({"UsuarioUbicacion", "PRINCIPAL"}), ({"UsuarioSucursal", "001"}), ({"UsuarioTerminal", "00001"}),
                           ({"UsuarioRol", "01"}), ({"MonedaLocal", "CRC"}), ({"MonedaGlobal", "CRC"})}
            ' Every value here is a String, so the pairs form a String array and valor(0) needs no
            ' conversion.
            variables.GetField(valor(0)).SetValue(Nothing, valor(1))
        Next
    End Sub

    ''' <summary>
    ''' A new customer screen as the menu opens it, with its lists loaded.
    ''' </summary>
    Private Function NuevoCliente() As frmVerClientesES
        Dim frm As New frmVerClientesES()
        ' The Load handler is called directly, without showing the form, and it must raise no
        ' message.
        Assert.Empty(Mensajes(Sub() Invocar(frm, "frmVerClientesES_Load", frm, EventArgs.Empty)))
        Return frm
    End Function

    Private Function Guardar(frm As frmVerClientesES, tipo As String, cedula As String, nombre As String, apellido As String, Optional comercial As String = "") As List(Of String)
        ' SelectedValue chooses the item by value. In these tests 01 goes with 9-digit ids and 02
        ' with 10-digit ids.
        Elemento(Of ComboBox)(frm, "drpTipoIdentifica").SelectedValue = tipo
        Elemento(Of TextBox)(frm, "txtnombreComercial").Text = comercial
        Elemento(Of TextBox)(frm, "txtNumIdentificacion").Text = cedula
        Elemento(Of TextBox)(frm, "txtNomCliente").Text = nombre
        Elemento(Of TextBox)(frm, "txtapellido").Text = apellido
        ' The general Procesar handler saves everything typed above, and its messages are returned
        ' for the caller to check.
        Return Mensajes(Sub() Invocar(frm, "btnprocesarGeneral_Click", frm, EventArgs.Empty))
    End Function

    ''' <summary>
    ''' Phone, e-mail and address of the customer shown, through the tabs' Procesar buttons.
    ''' </summary>
    Private Sub AgregarContactos(frm As frmVerClientesES, telefono As String, correo As String)
        ' Phone, e-mail and address are each saved by their own tab's handler, and each save must
        ' raise no message.
        Elemento(Of ComboBox)(frm, "drpTelefono").SelectedValue = 1
        Elemento(Of ComboBox)(frm, "drpPaisTelefono").SelectedValue = "506"
        Elemento(Of TextBox)(frm, "txtTelefono").Text = telefono
        Assert.Empty(Mensajes(Sub() Invocar(frm, "btnProcesarTelefonos_Click", frm, EventArgs.Empty)))

        Elemento(Of TextBox)(frm, "txtCorreo").Text = correo
        Elemento(Of CheckBox)(frm, "ind_correoP").Checked = True
        Assert.Empty(Mensajes(Sub() Invocar(frm, "btnProcesarCorreo_Click", frm, EventArgs.Empty)))

        Elemento(Of ComboBox)(frm, "drpProvincias").SelectedValue = "1"
        ' Each child list is loaded for the parent just chosen, so the value set next exists in
        ' it; barrio 02 is the value later read back from clientes_direcciones.
        frm.CargarComboCantones("1")
        Elemento(Of ComboBox)(frm, "drpCanton").SelectedValue = "01"
        frm.CargarComboDistritos("1", "01")
        Elemento(Of ComboBox)(frm, "drpDistritos").SelectedValue = "01"
        frm.CargarComboBarrios("1", "01", "01")
        Elemento(Of ComboBox)(frm, "drpBarrios").SelectedValue = "02"
        Elemento(Of TextBox)(frm, "txtsennas").Text = "De la iglesia 100 m norte"
        Elemento(Of CheckBox)(frm, "CkbDireccPrincipal").Checked = True
        Assert.Empty(Mensajes(Sub() Invocar(frm, "btnprocedirecciones_Click", frm, EventArgs.Empty)))
    End Sub

    <Fact>
    Public Sub ClientePersonaYEmpresaConContactosSeEncuentranEnLaBusqueda()
        Dim persona = "6" & sufijo
        Dim empresaCedula = "31" & sufijo

        Dim frm = NuevoCliente()
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Guardar(frm, "01", persona, "Ana" & sufijo, "Mora Solís"))
        AgregarContactos(frm, "88881234", "ana" & sufijo & "@example.test")
        ' One row in each grid shows that the contacts reached the screen; cell 8 of the address
        ' grid holds the directions.
        Assert.Equal(1, Elemento(Of DataGridView)(frm, "DGVTelefonos").Rows.Count)
        Assert.Equal(1, Elemento(Of DataGridView)(frm, "DGVCorreos").Rows.Count)
        Assert.Equal("De la iglesia 100 m norte", Elemento(Of DataGridView)(frm, "DGVDirecciones").Rows(0).Cells(8).Value)
        frm.Dispose()

        frm = NuevoCliente()
        ' For type 02 the surname is only a dot, and the trade name is what ends up in
        ' nombre_empresa.
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Guardar(frm, "02", empresaCedula, "Ferretería " & sufijo, ".", "Ferretería " & sufijo & " S.A."))
        AgregarContactos(frm, "22223333", "ventas" & sufijo & "@example.test")
        frm.Dispose()

        Assert.Equal("Mora Solís", Consultar("SELECT apellidos FROM clientes WHERE id_cliente_ws = @p0 AND identificacion_cliente = @p1", Empresa, persona))
        Assert.Equal("Ferretería " & sufijo & " S.A.", Consultar("SELECT nombre_empresa FROM clientes WHERE id_cliente_ws = @p0 AND identificacion_cliente = @p1", Empresa, empresaCedula))
        ' The phone comes back as a Long, hence the L suffix.
        Assert.Equal(88881234L, Consultar("SELECT telefono FROM clientes_telefonos WHERE id_cliente_ws = @p0 AND identificacion_cliente = @p1", Empresa, persona))
        Assert.Equal("02", Consultar("SELECT id_barrio FROM clientes_direcciones WHERE id_cliente_ws = @p0 AND identificacion_cliente = @p1", Empresa, empresaCedula))

        Dim lista As New frmVerClientes()
        ' Typing in the search box filters the grid. The person is found by id and the company by
        ' name, and each search must give exactly one row whose cell 3 is one of the two ids.
        For Each buscado In {persona, "Ferretería " & sufijo}
            Assert.Empty(Mensajes(Sub() Elemento(Of TextBox)(lista, "txtbuscarprov").Text = buscado))
            Dim grilla = Elemento(Of DataGridView)(lista, "DGVCate")
            Assert.Equal(1, grilla.Rows.Count)
            Assert.Contains(grilla.Rows(0).Cells(3).Value.ToString(), {persona, empresaCedula})
        Next
        lista.Dispose()
    End Sub

    <Fact>
    Public Sub IdentificacionDeLargoIncorrectoSeRechaza()
        Dim frm = NuevoCliente()
        ' A 5-digit id of type 01 gets a single message and saves nothing. The same screen is then
        ' used again with 8 digits of type 02, which is refused for needing 10.
        Dim textos = Guardar(frm, "01", "12345", "Luis", "Rojas")
        Assert.Single(textos)
        Assert.Contains("La cédula del cliente debe contener 9 dígitos", textos(0))
        Assert.Equal(0L, Consultar("SELECT COUNT(*) FROM clientes WHERE id_cliente_ws = @p0 AND identificacion_cliente = '12345'", Empresa))

        textos = Guardar(frm, "02", "31012345", "Luis", "Rojas")
        Assert.Contains("10 dígitos", textos(0))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub LimiteDeCreditoSeModificaYEstadoDeCuentaMuestraLasFacturas()
        Dim cedula = "2" & sufijo
        Dim frm = NuevoCliente()
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Guardar(frm, "01", cedula, "Carla" & sufijo, "Vega"))
        frm.Dispose()

        ' A saved credit invoice of the customer (sales area): 11300 with tax.
        Consultar("INSERT INTO facturas_pv (id_cliente_ws, nom_localizacion, identificacion_cliente, id_tipo_identificacion, cliente, id_condicion_venta, plazo_credito, estado, fecha_creacion, fecha_emision) VALUES (@p0, 'PRINCIPAL', @p1, '01', 'Carla Vega', '02', 1, 'GUARDADA', NOW(), NOW())", Empresa, cedula)
        ' MAX picks the id the insert just created, since this customer has only that invoice.
        Dim factura = Consultar("SELECT MAX(id_facturaPV) FROM facturas_pv WHERE id_cliente_ws = @p0 AND identificacion_cliente = @p1", Empresa, cedula)
        ' The line is 10000 + 1300 tax = 11300.
        Consultar("INSERT INTO detalle_facturas_pv (id_cliente_ws, id_facturaPV, linea, codigo_producto, descripcion_producto, nom_localizacion, cantidad, precio_unitario, monto_total, monto_descuento, subtotal, monto_impuesto, monto_total_linea, fecha) VALUES (@p0, @p1, 1, 'X1', 'Servicio', 'PRINCIPAL', 1, 10000, 10000, 0, 10000, 1300, 11300, NOW())", Empresa, factura)
        ' A first instalment of 1300 was paid at the register: 10000 remain.
        Consultar("INSERT INTO pagos_facturas_pv (id_cliente_ws, id_facturaPV, nom_formaPago, monto, monto_pendiente, id_moneda, fecha) VALUES (@p0, @p1, '01', 1300, 10000, 'CRC', NOW())", Empresa, factura)

        ' The file opens the customer from the list as the Editar menu does.
        Dim lista As New frmVerClientes()
        Assert.Empty(Mensajes(Sub() Elemento(Of TextBox)(lista, "txtbuscarprov").Text = cedula))
        Dim grilla = Elemento(Of DataGridView)(lista, "DGVCate")
        ' The Editar handler works on the current row, so the current cell is set first.
        grilla.CurrentCell = grilla.Rows(0).Cells(0)
        Assert.Empty(Mensajes(Sub() Invocar(lista, "EditarToolStripMenuItem_Click", lista, EventArgs.Empty)))
        ' Editar opens the customer file as a new form, taken as the last one in OpenForms;
        ' disposing the list does not close it.
        Dim ficha = Application.OpenForms.OfType(Of frmVerClientesES)().Last()
        lista.Dispose()

        Dim facturas = Elemento(Of DataGridView)(ficha, "dgvFacturas")
        Assert.Equal(1, facturas.Rows.Count)
        Assert.Equal(CInt(factura), CInt(facturas.Rows(0).Cells("id_facturaPV").Value))
        Assert.Equal(10000D, CDec(Elemento(Of Label)(ficha, "lblTotalPendiente").Text))

        Elemento(Of TextBox)(ficha, "tbxLimiteCredito").Text = "250000"
        ' Habilitar is pressed only when the label shows something else, so credit ends up enabled
        ' either way, as credito_activo = 1 confirms below.
        If Elemento(Of Label)(ficha, "lblEstadoCredito").Text <> "Habilitado" Then Invocar(ficha, "btnHabilitar_Click", ficha, EventArgs.Empty)
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(ficha, "btnProcesarOtrosDatos_Click", ficha, EventArgs.Empty)))
        ficha.Dispose()
        Assert.Equal(250000D, CDec(Consultar("SELECT limite_credito FROM clientes WHERE id_cliente_ws = @p0 AND identificacion_cliente = @p1", Empresa, cedula)))
        Assert.Equal(1, CInt(Consultar("SELECT credito_activo FROM clientes WHERE id_cliente_ws = @p0 AND identificacion_cliente = @p1", Empresa, cedula)))

        ' Read back through the list: the limit and the credit used (the pending invoice).
        lista = New frmVerClientes()
        Mensajes(Sub() Elemento(Of TextBox)(lista, "txtbuscarprov").Text = cedula)
        Dim fila = Elemento(Of DataGridView)(lista, "DGVCate").Rows(0)
        Assert.Equal(250000D, CDec(fila.Cells("limite_credito").Value))
        ' Monto Utilizado equals the 10000 still pending on the invoice.
        Assert.Equal(10000D, CDec(fila.Cells("Monto Utilizado").Value))
        lista.Dispose()
    End Sub

    ''' <summary>
    ''' A new supplier screen with its lists loaded, filled and saved; with contacto, the contact is
    ''' then typed and saved again on the same screen.
    ''' </summary>
    Private Function CrearProveedor(codigo As String, nombre As String, cedula As String, Optional contacto As String = Nothing) As List(Of String)
        Dim frm As New frmVerProveedoresES()
        Mensajes(Sub() Invocar(frm, "frmVerProveedoresES_Load", frm, EventArgs.Empty))
        Elemento(Of TextBox)(frm, "txtCodigo").Text = codigo
        Elemento(Of TextBox)(frm, "txtNomProve").Text = nombre
        Elemento(Of ComboBox)(frm, "drpTipoIdentifica").SelectedValue = "02"
        Elemento(Of TextBox)(frm, "txtcedula").Text = cedula
        ' The same activity code is passed to the purchase procedures in the payment test.
        Elemento(Of ComboBox)(frm, "CBActividadEconomica").SelectedValue = "514901"
        Elemento(Of TextBox)(frm, "txtTel1").Text = "22224444"
        Elemento(Of ComboBox)(frm, "CBCodPaisTel1").SelectedValue = "506"
        Elemento(Of TextBox)(frm, "txtemail").Text = codigo.ToLower() & "@example.test"
        Elemento(Of ComboBox)(frm, "txtprovincia").SelectedValue = "1"
        Elemento(Of ComboBox)(frm, "txtcanton").SelectedValue = "01"
        ' District 04 of province 1, canton 01 reads back as Catedral when the supplier is opened
        ' for editing.
        Elemento(Of ComboBox)(frm, "txtdistrito").SelectedValue = "04"
        Elemento(Of TextBox)(frm, "tbxSenia").Text = "Avenida central"
        ' The texts of both saves are gathered in order, and the form is disposed only after both.
        Dim textos = Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty))
        If contacto IsNot Nothing Then
            Elemento(Of TextBox)(frm, "txtcontacto").Text = contacto
            textos.AddRange(Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty)))
        End If
        frm.Dispose()
        Return textos
    End Function

    <Fact>
    Public Sub ProveedoresSeCreanEncuentranYEditan()
        Dim cedula1 = "31" & sufijo
        Dim cedula2 = "32" & sufijo
        ' Saved, then edited and saved again on the same screen: the second save is an update.
        Assert.Equal({"MENSAJE: Procesado Exitosamente", "MENSAJE: Procesado Exitosamente"}, CrearProveedor("A" & sufijo, "Distribuidora " & sufijo, cedula1, "Luis Soto"))
        Assert.Equal("Luis Soto", Consultar("SELECT contacto FROM proveedores WHERE id_cliente_ws = @p0 AND cod_proveedor = @p1", Empresa, "A" & sufijo))
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, CrearProveedor("B" & sufijo, "Importadora " & sufijo, cedula2))
        ' The same identification again is refused.
        Assert.Equal({"Este N° de Cédula ya se encuentra registrado. Verifíquelo por favor."}, CrearProveedor("C" & sufijo, "Otra " & sufijo, cedula1))

        Dim lista As New frmVerProveedores()
        ' Searching by name in txtCategorias leaves one row, whose cell 3 holds the
        ' identification.
        Mensajes(Sub() Elemento(Of TextBox)(lista, "txtCategorias").Text = "Importadora " & sufijo)
        Dim grilla = Elemento(Of DataGridView)(lista, "DGVCate")
        Assert.Equal(1, grilla.Rows.Count)
        Assert.Equal(cedula2, grilla.Rows(0).Cells(3).Value)
        grilla.CurrentCell = grilla.Rows(0).Cells(0)
        Mensajes(Sub() Invocar(lista, "EditarToolStripMenuItem_Click", lista, EventArgs.Empty))
        ' The file opened by Editar is the last frmVerProveedoresES in OpenForms; it shows the
        ' saved name and the district's name.
        Dim ficha = Application.OpenForms.OfType(Of frmVerProveedoresES)().Last()
        Assert.Equal("Importadora " & sufijo, Elemento(Of TextBox)(ficha, "txtNomProve").Text)
        Assert.Equal("Catedral", Elemento(Of ComboBox)(ficha, "txtdistrito").Text)
        Elemento(Of TextBox)(ficha, "txtcontacto").Text = "Marta Ruiz"
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(ficha, "ProcesarToolStripMenuItem_Click", ficha, EventArgs.Empty)))
        ficha.Dispose()
        lista.Dispose()
        Assert.Equal("Marta Ruiz", Consultar("SELECT contacto FROM proveedores WHERE id_cliente_ws = @p0 AND cod_proveedor = @p1", Empresa, "B" & sufijo))

        ' The list as the menu opens it: nothing raised or asked, and it holds the code saved last.
        Consultar("INSERT IGNORE INTO usuarios (id_cliente_ws, usuario, password, nombre, rol, nom_localizacion) VALUES (@p0, 'admin', 'admin123', 'Ana Administradora', '01', 'PRINCIPAL')", Empresa)
        Dim avisos As List(Of String) = Nothing, ultimo As String = Nothing
        Assert.Null(ConElMenu(Empresa.ToString(), "admin", "admin123",
                              Sub(menu)
                                  avisos = Mensajes(Sub() Elemento(Of ToolStripMenuItem)(menu, "ExpedienteProveedorToolStripMenuItem").PerformClick())
                                  ' Single needs exactly one supplier list open at that moment;
                                  ' the one used above was already disposed.
                                  ultimo = Application.OpenForms.OfType(Of frmVerProveedores)().Single().UltimoCodProveedorGuardado
                              End Sub))
        Assert.Empty(avisos)
        Assert.Equal("B" & sufijo, ultimo)
    End Sub

    <Fact>
    Public Sub VariasComprasSePaganDeUnaVezDesdeElEstadoDeCuenta()
        ' 33 & sufijo has 10 digits, as type 02 needs.
        Dim cedula = "33" & sufijo
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, CrearProveedor("D" & sufijo, "Mayorista " & sufijo, cedula))
        ' The product the purchase lines use, starting with zero stock.
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, existencia_actual) VALUES (@p0, @p1, 'PRINCIPAL', 'Cemento', 0)", Empresa, "CEM" & sufijo)
        ' Two saved credit purchases of the supplier: 5 x 1000 and 3 x 1000, no tax.
        Dim compras As New List(Of Integer)
        For Each cantidad In {5, 3}
            ' The first call, with number 0, returns the new purchase's number; the detail call
            ' adds cantidad x 1000 with no tax and returns EXITO; the second call, now given the
            ' number and the supplier's identification, must return 0.
            Dim numero = CInt(Consultar("CALL ProcesoFacturasCompra(@p0, 0, '0', '', '', '001', '00001', 'PRINCIPAL', '', '', 0, '', '', 0, '', 'N', '', '', 'admin')", Empresa))
            Assert.Equal("EXITO", Consultar("CALL ProcesoDetalleFacturasCompra(@p0, @p1, @p2, 'PRINCIPAL', @p3, 1000, 0, '02', 'admin', '')", Empresa, numero, "CEM" & sufijo, cantidad))
            Assert.Equal(0, CInt(Consultar("CALL ProcesoFacturasCompra(@p0, @p1, '0', '02', @p2, '001', '00001', 'PRINCIPAL', 'Mayorista', '02', 1, '01', 'CRC', 1, '', 'S', '514901', '', 'admin')", Empresa, numero, cedula)))
            compras.Add(numero)
        Next

        Dim lista As New frmVerProveedores()
        Mensajes(Sub() Elemento(Of TextBox)(lista, "txtCategorias").Text = cedula)
        Dim grilla = Elemento(Of DataGridView)(lista, "DGVCate")
        grilla.CurrentCell = grilla.Rows(0).Cells(0)
        Mensajes(Sub() Invocar(lista, "EditarToolStripMenuItem_Click", lista, EventArgs.Empty))
        Dim frm = Application.OpenForms.OfType(Of frmVerProveedoresES)().Last()
        lista.Dispose()

        Dim facturas = Elemento(Of DataGridView)(frm, "dgvFacturas")
        ' 5 x 1000 + 3 x 1000 = 8000 pending across the two rows.
        Assert.Equal(2, facturas.Rows.Count)
        Assert.Equal(8000D, CDec(Elemento(Of Label)(frm, "lblTotalPendiente").Text))
        For Each f As DataGridViewRow In facturas.Rows
            ' Ticking both checkboxes selects the purchases the payment covers.
            f.Cells("chkBxSelectFacturas").Value = True
        Next
        ' What the payment dialog hands back: cash, the whole 8000.
        Assert.Empty(Mensajes(Sub() Invocar(frm, "ProcesarPago", "01", 8000D, "")))
        frm.Dispose()
        For Each numero In compras
            ' a11_pendiente_compra returns 0 for each number, so the single 8000 payment settled
            ' both purchases in full.
            Assert.Equal(0D, CDec(Consultar("SELECT a11_pendiente_compra(@p0, @p1)", Empresa, numero)))
        Next
    End Sub

End Class
