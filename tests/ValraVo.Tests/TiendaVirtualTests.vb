Imports System.Reflection
Imports ValraVo

''' <summary>
''' Area A20, virtual store: publishing PV products, a category and a customer to a web store through
''' frmTiendaVirtualProductos (the store's side is what the stand-in records), their extra data, the
''' store's locations and the web payment options. Each test works on a store of its own.
''' </summary>
Public Class TiendaVirtualTests

    ''' <summary>
    ''' The suffix is the construction time to the millisecond, so 14:05:09.123 gives "140509123".
    ''' xUnit builds a new instance of this class for each test, so each test gets its own suffix,
    ''' store name and product, category and customer codes.
    ''' </summary>
    Private ReadOnly sufijo As String = DateTime.Now.ToString("HHmmssfff")
    Private ReadOnly tienda As String

    ''' <summary>
    ''' The synchronization context is cleared before any form is created. The static fields of
    ''' VariablesLocales are then set by reflection, and the store is registered before any test
    ''' body runs. If that type or a field is not found, GetType or GetField returns Nothing and the
    ''' next call throws.
    ''' </summary>
    Public Sub New()
        ' Mono's WCF client can wait forever for a reply when it runs under the WinForms
        ' synchronization context, so the screens here are driven without it.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' AutoInstall only stops new controls from installing a context. A context already set on
        ' this thread would stay unless it is cleared here as well.
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        tienda = "TiendaPrueba" & sufijo
        Dim variables = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")
        ' The value 1 matches the id_cliente_ws used by every INSERT and CALL in the tests, and
        ' the client number typed into the login screen.
        variables.GetField("id_cliente_ws").SetValue(Nothing, 1)
        variables.GetField("Usuario").SetValue(Nothing, "admin")
        ' A store in colones, prices without taxes (frmConfiguracionesVarias saves it the same way).
        Consultar("CALL ProcesoConfiguraciontiendasweb(1, @p0, '1', 'https://tienda.example.test', 'ck', 'cs', 'CRC', '0', '0', '1', 0, 0, 0, '', '', '', '', '', 'admin', '')", tienda)
    End Sub

    ''' <summary>
    ''' Each test that opens the products screen comes through here. The screen is shown first so
    ''' that its combos are filled before the location and destination store are chosen. Setting
    ''' SelectedValue picks the store registered in the constructor by its name.
    ''' </summary>
    Private Function AbrirTienda() As frmTiendaVirtualProductos
        Dim frm As New frmTiendaVirtualProductos()
        Mensajes(Sub() frm.Show())
        Dim localizacion = Elemento(Of ComboBox)(frm, "cbxLocalizacion")
        ' PRINCIPAL is the location of every seeded product and reservation. It is added by hand
        ' only when loading left the combo empty, so the Text set next always names an item.
        If localizacion.Items.Count = 0 Then
            localizacion.Items.Add("PRINCIPAL")
        End If
        localizacion.Text = "PRINCIPAL"
        Elemento(Of ComboBox)(frm, "cbxTiendaDestino").SelectedValue = tienda
        Return frm
    End Function

    ''' <summary>
    ''' Every row of the grid gets its check column set to True. The button handlers called
    ''' afterwards then act on all rows the grid currently shows.
    ''' </summary>
    Private Shared Sub Marcar(grilla As DataGridView, columna As String)
        For Each fila As DataGridViewRow In grilla.Rows
            fila.Cells(columna).Value = True
        Next
    End Sub

    ''' <summary>
    ''' Convert.ToString turns both Nothing and DBNull into an empty string, so an empty cell never
    ''' throws. The list keeps grid order, so callers sort it when the order is not fixed.
    ''' </summary>
    Private Shared Function Columna(grilla As DataGridView, nombre As String) As List(Of String)
        Return grilla.Rows.Cast(Of DataGridViewRow).Select(Function(f) Convert.ToString(f.Cells(nombre).Value)).ToList()
    End Function

    <Fact>
    Public Sub PublicaDosProductosYLosLeeDeLaTienda()
        ' Both product codes contain the suffix, so the filter set next matches exactly these two
        ' rows and no product left by other tests.
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, codigo_categoria, existencia_actual, precio_venta, activo) VALUES (1, @p0, 'PRINCIPAL', 'Camiseta', 'ROPA', 10, 5000, 'S'), (1, @p1, 'PRINCIPAL', 'Gorra', 'ROPA', 4, 2500, 'S')", "A" & sufijo, "B" & sufijo)
        Dim frm = AbrirTienda()
        Elemento(Of TextBox)(frm, "filterProductosPV").Text = sufijo
        Mensajes(Sub() Invocar(frm, "btn_buscarprod_Click", frm, EventArgs.Empty))
        Dim padre = Elemento(Of DataGridView)(frm, "DGVProductosPadre")
        ' The codes are sorted before comparing, so the assert does not depend on the order in
        ' which the grid lists them.
        Assert.Equal({"A" & sufijo, "B" & sufijo}, Columna(padre, "Código Producto").OrderBy(Function(c) c))

        Marcar(padre, "checkProductoPadre")
        Elemento(Of TextBox)(frm, "tbxCantidadTienda").Text = "2"
        ' The reservation must run without any message box being shown.
        Assert.Empty(Mensajes(Sub() Invocar(frm, "btnQuitarUnidad_Click", frm, EventArgs.Empty)))
        ' Two products with 2 units each gives SUM(cantidad) = 2 + 2 = 4 in this store's rows
        ' still pending (sincronizado = 0). This holds even though the PV stock is 10 and 4.
        Assert.Equal(4L, Convert.ToInt64(Consultar("SELECT SUM(cantidad) FROM tienda_virtual_productos WHERE nom_localizacion_virtual = @p0 AND sincronizado = 0", tienda)))

        ' The reservations are sent to the store, then the store's own list is read back.
        Mensajes(Sub() Invocar(frm, "btnCargarDatosPVTienda_Click", frm, EventArgs.Empty))
        Dim reservados = Elemento(Of DataGridView)(frm, "DGVProductosTienda")
        Marcar(reservados, "checkProductoTienda")
        ' The send handler shows exactly one confirmation. Answering Yes sends every checked
        ' reservation.
        Assert.Equal({"Este proceso sincronizará todos los productos seleccionados en la tienda virtual elegida ¿Desea continuar?"}, Mensajes(Sub() Invocar(frm, "btnEnviarProductosTienda_Click", frm, EventArgs.Empty), DialogResult.Yes))
        Mensajes(Sub() Invocar(frm, "btnCargarDatosTienda_Click", frm, EventArgs.Empty))
        ' Reading the store back refills the same grid, now with the store's own list. Both codes
        ' must appear there, each marked as existing in PV.
        Assert.Equal({"A" & sufijo, "B" & sufijo}, Columna(reservados, "codigo_producto").OrderBy(Function(c) c))
        Assert.Equal({"1", "1"}, Columna(reservados, "existe_en_pv"))
        ' Each product must now exist in woo_productos with the reserved stock of 2, not with its
        ' PV stock.
        Assert.Equal(2L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM woo_productos WHERE nom_localizacion_virtual = @p0 AND cantidad_stock = 2", tienda)))
        ' Sending must have marked every reservation of this store as synchronized, leaving none
        ' pending.
        Assert.Equal(0L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM tienda_virtual_productos WHERE nom_localizacion_virtual = @p0 AND sincronizado = 0", tienda)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub EditaLosOtrosDatosDeUnProductoPublicado()
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, codigo_categoria, existencia_actual, precio_venta, activo) VALUES (1, @p0, 'PRINCIPAL', 'Taza', 'HOGAR', 5, 3000, 'S')", "T" & sufijo)
        ' The reservation is created directly through the procedure, so this test starts from one
        ' reserved product without using the reserve button.
        Consultar("CALL ProcesoTiendaVirtualProductos(0, 1, @p0, @p1, 'PRINCIPAL', 1, 0, 0, 3000, 3000, 3000, 3000, 1, '', 0, 'Taza', '', '', 'HOGAR', 1, 1, 1, 'Mercancia', 'admin', '')", "T" & sufijo, tienda)
        Dim frm = AbrirTienda()
        Mensajes(Sub() Invocar(frm, "btnCargarDatosPVTienda_Click", frm, EventArgs.Empty))
        Marcar(Elemento(Of DataGridView)(frm, "DGVProductosTienda"), "checkProductoTienda")
        ' The callback receives each form opened during the click. Only the extra-data dialog is
        ' filled and accepted; any other form is left alone.
        Dim textos = Mensajes(Sub() Invocar(frm, "btnEditarOtrosDatos_Click", frm, EventArgs.Empty), DialogResult.Yes,
                              Sub(f)
                                  If TypeOf f Is frmTiendaVirtualProductosOtrosDatos Then
                                      Elemento(Of TextBox)(f, "tbxPrecioRebajado").Text = "2500"
                                      Elemento(Of TextBox)(f, "tbxDescripcionCorta").Text = "Taza de cerámica"
                                      Invocar(f, "btnAceptar_Click", f, EventArgs.Empty)
                                  End If
                              End Sub)
        Assert.Contains("Procesado correctamente", textos)
        ' The discounted price is looked up in woo_productos by sku, which is the PV product code.
        Assert.Equal(2500D, Convert.ToDecimal(Consultar("SELECT precio_rebajado FROM woo_productos WHERE nom_localizacion_virtual = @p0 AND sku = @p1", tienda, "T" & sufijo)))
        ' This query filters only by store. That is enough because this test's store holds a
        ' single reservation.
        Assert.Equal("Taza de cerámica", Consultar("SELECT descripcion_corta FROM tienda_virtual_productos WHERE nom_localizacion_virtual = @p0", tienda))
        frm.Close()
    End Sub

    <Fact>
    Public Sub PublicaUnaCategoriaYLaLeeDeLaTienda()
        Consultar("INSERT INTO categorias (id_cliente_ws, codigo, categoria) VALUES (1, @p0, 'Juguetes')", "C" & sufijo)
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, codigo_categoria, existencia_actual, precio_venta, activo) VALUES (1, @p0, 'PRINCIPAL', 'Pelota', @p1, 5, 1500, 'S')", "J" & sufijo, "C" & sufijo)
        Dim frm = AbrirTienda()
        ' The same search button is used with tab 0, 1 and 2 selected in these tests. The
        ' assertions then read the grid of the selected tab.
        Elemento(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
        Mensajes(Sub() Invocar(frm, "btn_buscarprod_Click", frm, EventArgs.Empty))
        Dim padre = Elemento(Of DataGridView)(frm, "DGVCategoriasPadre")
        ' No filter text is set, so the category grid can list categories of other tests. Only the
        ' row with this test's code is checked, and First throws if that row is missing.
        padre.Rows.Cast(Of DataGridViewRow).First(Function(f) Convert.ToString(f.Cells("codigo").Value) = "C" & sufijo).Cells("checkCategoriaPadre").Value = True
        ' One category checked: the screen offers to edit it first (answered No).
        Dim textos = Mensajes(Sub() Invocar(frm, "btnQuitarUnidadCategoria_Click", frm, EventArgs.Empty), DialogResult.No)
        ' Only the edit question appears. Answering No means no edit dialog opens before the
        ' category is reserved.
        Assert.Equal({"¿Desea modificar los datos de la categoría antes de pasarlo?"}, textos)
        Marcar(Elemento(Of DataGridView)(frm, "DGVCategoriasTienda"), "checkCategoriaTienda")
        Assert.Equal({"Este proceso sincronizará todas las categorías seleccionadas en la tienda virtual elegida ¿Desea continuar?"}, Mensajes(Sub() Invocar(frm, "btnEnviarCategoriasTienda_Click", frm, EventArgs.Empty), DialogResult.Yes))
        Mensajes(Sub() Invocar(frm, "btnCargarDatosTienda_Click", frm, EventArgs.Empty))
        Dim tiendaCategorias = Elemento(Of DataGridView)(frm, "DGVCategoriasTienda")
        ' After the store is read back, its category list holds only this test's category, under
        ' its name and its PV code.
        Assert.Equal({"Juguetes"}, Columna(tiendaCategorias, "Nombre Categoria Tienda"))
        Assert.Equal({"C" & sufijo}, Columna(tiendaCategorias, "codigo_categoria_origen"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub PublicaUnClienteConSusOtrosDatosYLoLeeDeLaTienda()
        ' The customer id is "9" plus the suffix, e.g. "9140509123", so it is unique per test.
        Dim cedula = "9" & sufijo
        Consultar("CALL ProcesoClientesC(1, 'Maria', 'Solis', '', '01', @p0, '1', 0, 'admin', '', '', 0, 0, '1')", cedula)
        Dim frm = AbrirTienda()
        Elemento(Of TabControl)(frm, "TabControl1").SelectedIndex = 2
        Elemento(Of TextBox)(frm, "filterClientesPV").Text = cedula
        Mensajes(Sub() Invocar(frm, "btn_buscarprod_Click", frm, EventArgs.Empty))
        Marcar(Elemento(Of DataGridView)(frm, "DGVClientesPadre"), "checkClientePadre")
        ' Only one customer and no e-mail: its extra data are asked for before reserving it.
        Mensajes(Sub() Invocar(frm, "btnQuitarUnidadCliente_Click", frm, EventArgs.Empty), DialogResult.OK,
                 Sub(f)
                     If TypeOf f Is frmTiendaVirtualClientesOtrosDatos Then
                         Elemento(Of TextBox)(f, "tbxEmail").Text = "maria" & sufijo & "@example.test"
                         Elemento(Of TextBox)(f, "tbxPassword").Text = "Clave123"
                         Elemento(Of TextBox)(f, "tbxCiudad").Text = "Heredia"
                         Invocar(f, "btnAceptar_Click", f, EventArgs.Empty)
                     End If
                 End Sub)
        Dim reservados = Elemento(Of DataGridView)(frm, "DGVClientesTienda")
        ' Reserving refills the store grid, which must list exactly this customer by its PV
        ' identification.
        Assert.Equal({cedula}, Columna(reservados, "identificacion_cliente_origen"))
        Marcar(reservados, "checkClienteTienda")
        Assert.Equal({"Este proceso sincronizará todos los clientes seleccionados en la tienda virtual elegida ¿Desea continuar?"}, Mensajes(Sub() Invocar(frm, "btnEnviarClientesTienda_Click", frm, EventArgs.Empty), DialogResult.Yes))
        Mensajes(Sub() Invocar(frm, "btnCargarDatosTienda_Click", frm, EventArgs.Empty))
        ' After the store is read back, the e-mail and city entered in the dialog come from the
        ' store's list, and the customer is marked as existing in PV.
        Assert.Equal({"maria" & sufijo & "@example.test"}, Columna(reservados, "Email"))
        Assert.Equal({"Heredia"}, Columna(reservados, "Ciudad"))
        Assert.Equal({"1"}, Columna(reservados, "existe_en_pv"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub SinTiendaElegidaNoReservaNada()
        ' The form is opened directly instead of through AbrirTienda, so no destination store has
        ' been chosen.
        Dim frm As New frmTiendaVirtualProductos()
        Mensajes(Sub() frm.Show())
        Elemento(Of ComboBox)(frm, "cbxTiendaDestino").SelectedIndex = -1
        Elemento(Of ComboBox)(frm, "cbxTiendaDestino").SelectedIndex = -1
        ' With no store selected, the delete handler must refuse and show a message starting with
        ' "Debe seleccionar".
        Dim textos = Mensajes(Sub() Invocar(frm, "btnEliminarProductos_Click", frm, EventArgs.Empty))
        Assert.Contains(textos, Function(t) t.StartsWith("Debe seleccionar"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub LaTiendaRechazaUnClienteSinCorreo()
        Dim textos As New List(Of String)
        ' The reservation is inserted straight through the procedure, with the e-mail field left
        ' blank.
        Consultar("CALL ProcesoTiendaVirtualClientes(1, @p0, 'PRINCIPAL', @p1, 0, 'Luis', 'Mora', '', '', '', '', '', '', '', '', '', 0, 'admin', '')", tienda, "8" & sufijo)
        Dim frm = AbrirTienda()
        Elemento(Of TabControl)(frm, "TabControl1").SelectedIndex = 2
        Mensajes(Sub() Invocar(frm, "btnCargarDatosPVTienda_Click", frm, EventArgs.Empty))
        Marcar(Elemento(Of DataGridView)(frm, "DGVClientesTienda"), "checkClienteTienda")
        textos = Mensajes(Sub() Invocar(frm, "btnEnviarClientesTienda_Click", frm, EventArgs.Empty), DialogResult.Yes)
        Assert.Contains(textos, Function(t) t.Contains("La tienda exige un correo para el cliente."))
        ' After the refusal, nothing may have been written to woo_clientes for this store.
        Assert.Equal(0L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM woo_clientes WHERE nom_localizacion_virtual = @p0", tienda)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub GuardaLoQueMuestraCadaLocalizacionEnLaTienda()
        ' The store name is set before Show, so loading lists the locations for this store.
        Dim frm As New frmLocalizacionesParaTiendaVirtual() With {.nom_localizacion_virtual = tienda}
        Mensajes(Sub() frm.Show())
        Dim grilla = Elemento(Of DataGridView)(frm, "DGV")
        ' First throws if no PRINCIPAL row was loaded, which would end the test here.
        Dim fila = grilla.Rows.Cast(Of DataGridViewRow).First(Function(r) Convert.ToString(r.Cells("nom_localizacion").Value) = "PRINCIPAL")
        fila.Cells("activo").Value = True
        fila.Cells("nom_localizacion_mostrar").Value = "Tienda central"
        fila.Cells("act_transferencia").Value = True
        fila.Cells("horas_eliminar_ordenes_incompletas").Value = "48"
        ' GetSelectedRecords is called with no arguments. It saves the edited rows and reports one
        ' message per saved location.
        Dim textos = Mensajes(Sub() Invocar(frm, "GetSelectedRecords"))
        Assert.Contains("Datos guardados correctamente para localización PRINCIPAL", textos)
        ' The query only returns a value when all four edits were stored: '1' for each checked box
        ' and '48' for the hours.
        Assert.Equal("Tienda central", Consultar("SELECT nom_localizacion_mostrar FROM tienda_virtual_localizaciones WHERE nom_localizacion_virtual = @p0 AND nom_localizacion = 'PRINCIPAL' AND activo = '1' AND act_transferencia = '1' AND horas_eliminar_ordenes_incompletas = '48'", tienda))
        fila.Cells("act_tarjeta").Value = True
        Dim abiertas As New List(Of String)
        ' A change of state of the button cell, then of each checked payment column, as the grid raises it.
        For Each nombre In {"Opciones de cobro", "act_transferencia", "act_tarjeta"}
            Mensajes(Sub() Invocar(frm, "DGV_CellStateChanged", grilla, New DataGridViewCellStateChangedEventArgs(fila.Cells(nombre), DataGridViewElementStates.Selected)), DialogResult.OK,
                     Sub(f)
                         If TypeOf f Is frmOpcionesCobroPortalesWeb Then
                             abiertas.Add(Elemento(Of TextBox)(f, "txt_nombre_portal").Text & " " & Elemento(Of TabControl)(f, "TabControl1").SelectedTab.Name)
                             ' Each dialog is closed inside the callback, so the loop can raise
                             ' the next state change.
                             f.Close()
                         End If
                     End Sub)
        Next
        Assert.Equal({tienda & "-PRINCIPAL tabTransferencia", tienda & "-PRINCIPAL tabTarjeta"}, abiertas)
        frm.Close()
    End Sub

    <Fact>
    Public Sub GuardaYLeeLasOpcionesDeCobroDeUnPortal()
        ' The portal name has the same form the location grid uses, e.g.
        ' "TiendaPrueba140509123-PRINCIPAL".
        Dim portal = tienda & "-PRINCIPAL"
        ' The active tab "TRANSFERENCIA" is what selects tabTransferencia, as checked when the
        ' second instance is opened.
        Dim frm As New frmOpcionesCobroPortalesWeb() With {._nombre_portal = portal, ._tipo_portal_web = "TIENDAVIRTUAL", ._tab_activo = "TRANSFERENCIA"}
        Mensajes(Sub() frm.Show())
        Elemento(Of TextBox)(frm, "txt_indicaciones_act_transferencia_encabezado").Text = "Transfiera a la cuenta IBAN CR00 0000"
        Elemento(Of CheckBox)(frm, "Cbk_activo").Checked = True
        ' Saving must show exactly one message, the success text.
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty)))
        frm.Close()
        ' A second, separate instance has to load the saved instructions from the database. This
        ' proves they were stored, not just kept in the first form.
        Dim otra As New frmOpcionesCobroPortalesWeb() With {._nombre_portal = portal, ._tipo_portal_web = "TIENDAVIRTUAL", ._tab_activo = "TRANSFERENCIA"}
        Mensajes(Sub() otra.Show())
        Assert.Equal("Transfiera a la cuenta IBAN CR00 0000", Elemento(Of TextBox)(otra, "txt_indicaciones_act_transferencia_encabezado").Text)
        Assert.Equal("tabTransferencia", Elemento(Of TabControl)(otra, "TabControl1").SelectedTab.Name)
        otra.Close()
    End Sub

    <Fact>
    Public Sub GuardaEnPVUnClienteReservadoDeLaTienda()
        ' The id is "2" followed by the suffix without its first digit, e.g. "240509123". This
        ' keeps the length of the suffix.
        Dim cedula = "2" & sufijo.Substring(1)
        Dim correo = "ana" & sufijo & "@example.test"
        Consultar("CALL ProcesoTiendaVirtualClientes(1, @p0, 'PRINCIPAL', @p1, 0, 'Ana', 'Rojas', '', @p2, 'Clave1', '88887777', 'CR', '40101', 'Calle 5', 'Heredia', 'Heredia', 0, 'admin', '')", tienda, cedula, correo)
        ' Both procedures get the same customer data, so the reserved row and the second record
        ' agree before the customer is brought into PV.
        Consultar("CALL TiendaVirtualAgregarEditarClientes(1, @p0, 'PRINCIPAL', @p1, 0, 'Ana', 'Rojas', '', @p2, 'Clave1', '88887777', 'CR', '40101', 'Calle 5', 'Heredia', 'Heredia', 'admin', '')", tienda, cedula, correo)
        Dim frm = AbrirTienda()
        Elemento(Of TabControl)(frm, "TabControl1").SelectedIndex = 2
        Mensajes(Sub() Invocar(frm, "btnCargarDatosPVTienda_Click", frm, EventArgs.Empty))
        Marcar(Elemento(Of DataGridView)(frm, "DGVClientesTienda"), "checkClienteTienda")
        ' The return button answered Yes must not report any "no se pudo" failure.
        Dim textos = Mensajes(Sub() Invocar(frm, "btnDevolverUnidadCliente_Click", frm, EventArgs.Empty), DialogResult.Yes)
        Assert.DoesNotContain(textos, Function(t) t.Contains("no se pudo"))
        ' The customer must now exist in PV tied to this store, with a store id above zero. Its
        ' e-mail, shipping city and synchronized flag are checked next.
        Assert.Equal("Ana Rojas", Consultar("SELECT CONCAT(nombre, ' ', apellidos) FROM clientes WHERE id_cliente_ws = 1 AND identificacion_cliente = @p0 AND nom_localizacion_virtual = @p1 AND id_tienda_virtual > 0", cedula, tienda))
        Assert.Equal(correo, Consultar("SELECT correo FROM clientes_correos WHERE id_cliente_ws = 1 AND identificacion_cliente = @p0", cedula))
        Assert.Equal("Heredia", Consultar("SELECT shipping_city FROM tienda_virtual_clientes_datos_envio WHERE nom_localizacion_virtual = @p0 AND identificacion_cliente = @p1", tienda, cedula))
        Assert.Equal(1L, Convert.ToInt64(Consultar("SELECT sincronizado FROM tienda_virtual_clientes WHERE nom_localizacion_virtual = @p0 AND identificacion_cliente = @p1", tienda, cedula)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ElMenuGestionarStockAbreLaTiendaVirtual()
        Dim login As New Login()
        Elemento(Of TextBox)(login, "txtclienteWS").Text = "1"
        Elemento(Of TextBox)(login, "txtuser").Text = "admin"
        Elemento(Of TextBox)(login, "txtpass").Text = "admin123"
        Dim abierta As Form = Nothing
        ' Every message box during login is answered Yes. The callback only acts on the main menu.
        Mensajes(Sub() Invocar(login, "BTNIncioSesion_Click", login, EventArgs.Empty), DialogResult.Yes,
                 Sub(f)
                     ' The menu is used once the tick that saw it has ended, so the message boxes
                     ' it shows meanwhile are still answered.
                     If TypeOf f Is MenuPrincipal Then
                         f.BeginInvoke(New Action(Sub()
                                                      Elemento(Of ToolStripMenuItem)(f, "GestionarStockToolStripMenuItem").PerformClick()
                                                      ' FirstOrDefault gives Nothing when no products
                                                      ' screen is open. In that case abierta stays Nothing
                                                      ' and the final assert fails.
                                                      abierta = Application.OpenForms.OfType(Of frmTiendaVirtualProductos)().FirstOrDefault()
                                                      If abierta IsNot Nothing Then abierta.Close()
                                                      f.Close()
                                                  End Sub))
                     End If
                 End Sub)
        ' The assert also fails if the queued action never ran, because only that action sets
        ' abierta.
        Assert.NotNull(abierta)
    End Sub

End Class
