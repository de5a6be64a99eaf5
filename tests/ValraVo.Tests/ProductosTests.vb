Imports System.Drawing
Imports System.IO
Imports ValraVo

''' <summary>
''' Area A03, products, categories and units: a category and a sub-category, units of measure, the
''' product file (a product without a name is refused; a product with tax, discount, three prices,
''' CABYS code and an image kept in the blob stand-in; a composite product; the search; a price change
''' with its history, replicated to another location) and the inventory lists by product and by
''' warehouse. Company account 303 of the stand-in, with locations PRINCIPAL, BODEGA and TIENDA; each
''' test uses codes of its own.
''' </summary>
Public Class ProductosTests

    Friend Const Empresa As Integer = 303
    ''' <summary>
    ''' xUnit creates a new instance of the class for each test, so each test gets its own
    ''' nine-digit suffix (hours, minutes, seconds, milliseconds; 14:05:09.123 gives "140509123"),
    ''' and codes built from it, such as "C140509123", do not clash with earlier runs in the same
    ''' database.
    ''' </summary>
    Private ReadOnly sufijo As String = DateTime.Now.ToString("HHmmssfff")

    ''' <summary>
    ''' Runs before every test; each statement in the preparation uses INSERT IGNORE or a procedure
    ''' call, so repeating it on a database that already holds the company leaves the rows as they
    ''' are.
    ''' </summary>
    Public Sub New()
        PrepararEmpresa()
    End Sub

    ''' <summary>
    ''' The company, its locations, supplier, category and unit, and a signed-in administrator.
    ''' </summary>
    Friend Shared Sub PrepararEmpresa()
        ' Mono's WCF client can wait forever for a reply under the WinForms synchronization context.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' AutoInstall = False keeps new controls from installing a Windows Forms context, and this
        ' line removes any context already set on the current thread; both are needed for the
        ' thread to run without one.
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' The company row for account 303 is what every later query filters on through
        ' id_cliente_ws; the arguments after the SQL fill @p0, @p1 and so on in order.
        Consultar("INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, conexiones_permitidas, fecha_vencimiento) VALUES (@p0, 'Ferretería Inventarios S.A.', '3101000303', 'h03@example.test', 50, DATE_ADD(CURDATE(), INTERVAL 365 DAY))", Empresa)
        For Each localizacion In {"PRINCIPAL", "BODEGA", "TIENDA"}
            ' One row per location; the product screen's location combo, the replication dialogs
            ' and the warehouse list all pick their values from these three names.
            Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, nombre_impresora) VALUES (@p0, @p1, 'TICKETS')", Empresa, localizacion)
        Next
        Consultar("INSERT IGNORE INTO usuarios (id_cliente_ws, usuario, password, nombre, rol, nom_localizacion) VALUES (@p0, 'admin', 'admin123', 'Ana Administradora', '01', 'PRINCIPAL')", Empresa)
        Consultar("INSERT IGNORE INTO proveedores (id_cliente_ws, cod_proveedor, proveedor, cedula, id_tipocedula, fecha_registro) VALUES (@p0, 'PRV1', 'Distribuidora Central', '3101999001', '02', NOW())", Empresa)
        ' The category FER is the one Llenar selects and the editor later shows as "Ferretería";
        ' its parent argument is '0', the same value a later test reads back for a top-level
        ' category.
        Consultar("CALL ProcesoCategoria(@p0, 'FER', 'Ferretería', '0', '', '1', 'admin', '')", Empresa)
        Consultar("CALL ProcesoUnidadMedida(@p0, 'Unidad', 'UND', '', '1', 'admin', '')", Empresa)
        ' The type is looked up by name in the assembly that holds Login; GetType returns Nothing
        ' for an unknown name, and the GetField calls below would then throw.
        Dim variables = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")
        For Each valor In {({"Usuario", "admin"}), ({"NombreUsuario", "Ana Administradora"}), ({"UsuarioUbicacion", "PRINCIPAL"}), ({"UsuarioRol", "01"}),
                           ({"UsuarioSucursal", "001"}), ({"UsuarioTerminal", "00001"}), ({"NombreImpresora", "TICKETS"}), ({"TamanoPapel", "80"}),
                           ({"MonedaLocal", "CRC"}), ({"MonedaGlobal", "CRC"})}
            ' GetField without binding flags finds only public fields, and SetValue with Nothing
            ' as target works only on Shared fields; a misspelled name returns Nothing and fails
            ' here with a NullReferenceException.
            variables.GetField(valor(0)).SetValue(Nothing, valor(1))
        Next
        ' Set apart from the string values because it takes the Integer company number; SetValue
        ' throws if the field's type cannot hold the value given.
        variables.GetField("id_cliente_ws").SetValue(Nothing, Empresa)
        ' Both lists start as empty tables named "table", so screens that read them see no rows
        ' rather than Nothing.
        variables.GetField("LocalizacionesActivasAux").SetValue(Nothing, New DataTable("table"))
        variables.GetField("UnidadesMedidaInternasAux").SetValue(Nothing, New DataTable("table"))
    End Sub

    ''' <summary>
    ''' A new product screen as the menu opens it, with its lists loaded.
    ''' </summary>
    Friend Shared Function NuevoProducto() As frmVerProductosES
        Dim frm As New frmVerProductosES()
        ' The load handler is called by reflection as the menu would fire it; Assert.Empty fails
        ' the caller if loading shows any message, so a screen that complains while filling its
        ' lists never reaches the test.
        Assert.Empty(Mensajes(Sub() Invocar(frm, "frmVerProductosES_Load", frm, EventArgs.Empty)))
        Return frm
    End Function

    ''' <summary>
    ''' Fills the general data and the prices of a product of PRINCIPAL, as a user types them.
    ''' </summary>
    Friend Shared Sub Llenar(frm As frmVerProductosES, codigo As String, nombre As String, existencia As String, minima As String,
                             compra As String, venta As String, Optional venta2 As String = "0", Optional venta3 As String = "0")
        ' Text boxes are filled before the combos; each SelectedValue must match a value in the
        ' combo's loaded data, so the supplier PRV1, category FER and unit UND from
        ' PrepararEmpresa must exist first.
        Elemento(Of TextBox)(frm, "txtcodigoPro").Text = codigo
        Elemento(Of TextBox)(frm, "txtnombreP").Text = nombre
        Elemento(Of ComboBox)(frm, "cbtipoCodigo").SelectedValue = "01"
        Elemento(Of ComboBox)(frm, "drpProveedores").SelectedValue = "PRV1"
        Elemento(Of ComboBox)(frm, "CBTipoPro").SelectedValue = "Mercancia"
        Elemento(Of ComboBox)(frm, "CBCategoria").SelectedValue = "FER"
        Elemento(Of ComboBox)(frm, "CBUbicacion").SelectedValue = "PRINCIPAL"
        Elemento(Of ComboBox)(frm, "CBUnidadMedida").SelectedValue = 9
        Elemento(Of ComboBox)(frm, "CBMedidaInternaPro").SelectedValue = "UND"
        Elemento(Of TextBox)(frm, "txtexistenciaActual").Text = existencia
        Elemento(Of TextBox)(frm, "txtCantMinima").Text = minima
        Elemento(Of TextBox)(frm, "txtPrecioCompra").Text = compra
        Elemento(Of TextBox)(frm, "txtprecioVenta").Text = venta
        Elemento(Of TextBox)(frm, "txtPrecioVenta2").Text = venta2
        Elemento(Of TextBox)(frm, "txtPrecioVenta3").Text = venta3
    End Sub

    ''' <summary>
    ''' Procesar on the general tab; the offer to create it at the other locations is declined.
    ''' </summary>
    Friend Shared Function Procesar(frm As frmVerProductosES) As List(Of String)
        ' DialogResult.No answers the question about the other locations; List.Remove drops only
        ' the first copy of that question, so the returned list holds every other text the save
        ' showed, in order.
        Dim textos = Mensajes(Sub() Invocar(frm, "btnprocesarProGener_Click", frm, EventArgs.Empty), DialogResult.No)
        textos.Remove("¿Desea crear el producto en las demás Localizaciones activas?")
        Return textos
    End Function

    ''' <summary>
    ''' Ticks one location, with 7 units, where the screen offers the other active locations.
    ''' </summary>
    Friend Shared Function Elegir(localidad As String) As Action(Of Form)
        ' The returned handler acts only on the location selection form and leaves any other form
        ' that opens untouched.
        Return Sub(f)
                   If TypeOf f Is frmLocalidadesActivasSeleccion Then
                       For Each fila As DataGridViewRow In Elemento(Of DataGridView)(f, "DGV").Rows
                           ' Each row gets True or False from the comparison, so exactly the rows
                           ' whose location cell equals the name are ticked; every row gets 7
                           ' units, ticked or not.
                           fila.Cells("cbxSeleccionar").Value = CStr(fila.Cells("localidad").Value) = localidad
                           fila.Cells("existencia").Value = 7
                       Next
                       ' PerformClick raises the button's Click event as a user's click would, so
                       ' the selection reaches the screen that opened the dialog.
                       Elemento(Of Button)(f, "btnAceptar").PerformClick()
                   End If
               End Sub
    End Function

    Private Shared Function Filas(grid As DataGridView) As List(Of DataGridViewRow)
        ' An editable grid keeps a trailing placeholder row for input; leaving it out means Single
        ' and Count see only real data rows.
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
    End Function

    <Fact>
    Public Sub CategoriaYSubcategoriaSeListanConSuPadre()
        Dim padre = "C" & sufijo
        Dim frm As New frmCategoriasES()
        Invocar(frm, "frmCategoriasES_Load", frm, EventArgs.Empty)
        Elemento(Of TextBox)(frm, "txtCodigo").Text = padre
        Elemento(Of TextBox)(frm, "txtNomCategoria").Text = "Eléctricos " & sufijo
        ' xUnit compares the expected array with the returned list item by item, so an extra
        ' message, even a harmless one, fails the test.
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty)))
        frm.Dispose()

        ' A fresh screen, so nothing from the first save is left in its fields or its parent list.
        frm = New frmCategoriasES()
        Invocar(frm, "frmCategoriasES_Load", frm, EventArgs.Empty)
        Elemento(Of TextBox)(frm, "txtCodigo").Text = "S" & sufijo
        Elemento(Of TextBox)(frm, "txtNomCategoria").Text = "Bombillos " & sufijo
        ' The parent list is loaded by the load handler above, so the category saved a moment ago
        ' is already among its values.
        Elemento(Of ComboBox)(frm, "txtpadreCategoria").SelectedValue = padre
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty)))
        frm.Dispose()

        Dim lista As New frmCategorias()
        Invocar(lista, "frmCategorias_Load", lista, EventArgs.Empty)
        ' Filtering by the suffix keeps only rows from this run; Single then demands exactly one
        ' row with the sub-category code, whose second and third cells hold its name and its
        ' parent's name.
        Elemento(Of TextBox)(lista, "txtCategorias").Text = sufijo
        Dim fila = Filas(Elemento(Of DataGridView)(lista, "DGVCate")).Single(Function(r) CStr(r.Cells(0).Value) = "S" & sufijo)
        Assert.Equal("Bombillos " & sufijo, fila.Cells(1).Value)
        Assert.Equal("Eléctricos " & sufijo, fila.Cells(2).Value)
        lista.Dispose()
    End Sub

    <Fact>
    Public Sub CategoriaSinNombreYPadreCircularSonRechazados()
        Dim frm As New frmCategoriasES()
        Invocar(frm, "frmCategoriasES_Load", frm, EventArgs.Empty)
        Elemento(Of TextBox)(frm, "txtCodigo").Text = "X" & sufijo
        ' Only the code is filled, so the save must stop with this one message and nothing else.
        Assert.Equal({"El codigo y Nombre de la Categoria son requeridos"}, Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty)))
        frm.Dispose()
        ' A category cannot hang under one of its own sub-categories.
        Consultar("CALL ProcesoCategoria(@p0, @p1, 'Padre', '0', '', '1', 'admin', '')", Empresa, "P" & sufijo)
        Consultar("CALL ProcesoCategoria(@p0, @p1, 'Hija', @p2, '', '1', 'admin', '')", Empresa, "H" & sufijo, "P" & sufijo)
        ' Moving P under its own child H must return 0 from the procedure, and the check that
        ' follows proves P still has the parent '0' it was created with.
        Assert.Equal(0, CInt(Consultar("CALL ProcesoCategoria(@p0, @p1, 'Padre', @p2, '', '1', 'admin', '')", Empresa, "P" & sufijo, "H" & sufijo)))
        Assert.Equal("0", Consultar("SELECT padre FROM categorias WHERE id_cliente_ws = @p0 AND codigo = @p1", Empresa, "P" & sufijo))
    End Sub

    <Fact>
    Public Sub DosUnidadesDeMedidaSeListan()
        ' Each pair is a code and a name, both made unique with the suffix.
        For Each unidad In {({"K" & sufijo, "Kilo " & sufijo}), ({"L" & sufijo, "Litro " & sufijo})}
            Dim frm As New frmUnidadMedidaES()
            Invocar(frm, "frmUnidadMedidaES_Load", frm, EventArgs.Empty)
            Elemento(Of TextBox)(frm, "txtCodigo").Text = unidad(0)
            Elemento(Of TextBox)(frm, "txtNomCategoria").Text = unidad(1)
            ' A new screen per unit, so the second save starts from empty fields.
            Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty)))
            frm.Dispose()
        Next
        Dim lista As New frmUnidadMedida()
        Invocar(lista, "frmUnidadMedida_Load", lista, EventArgs.Empty)
        ' The second cell of each list row is the unit's name; Contains lets the list hold units
        ' from other runs too.
        Dim nombres = Filas(Elemento(Of DataGridView)(lista, "DGVCate")).Select(Function(r) CStr(r.Cells(1).Value)).ToList()
        Assert.Contains("Kilo " & sufijo, nombres)
        Assert.Contains("Litro " & sufijo, nombres)
        lista.Dispose()
        ' The product screen lists them as internal units.
        Dim producto = NuevoProducto()
        ' The combo's DataSource must be a DataTable with a Codigo column; a different source type
        ' makes CType throw.
        Dim internas = CType(Elemento(Of ComboBox)(producto, "CBMedidaInternaPro").DataSource, DataTable)
        Assert.Contains(internas.Rows.Cast(Of DataRow), Function(r) CStr(r("Codigo")) = "L" & sufijo)
        producto.Dispose()
    End Sub

    <Fact>
    Public Sub ProductoSinNombreEsRechazado()
        Dim frm = NuevoProducto()
        Llenar(frm, "N" & sufijo, "", "1", "0", "100", "150")
        ' The name is empty while every other field is valid, so this is the only message
        ' expected.
        Assert.Equal({"El Nombre es requerido"}, Procesar(frm))
        ' COUNT(*) comes back as a Long; comparing it with an Integer 0 would fail even when no
        ' row exists, hence 0L.
        Assert.Equal(0L, Consultar("SELECT COUNT(*) FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, "N" & sufijo))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ProductoConImpuestoDescuentoPreciosCabysEImagen()
        Dim codigo = "P" & sufijo
        Dim frm = NuevoProducto()
        ' Existence 12, minimum 2, purchase 1000 and the three sale prices 1300, 1250 and 1200.
        Llenar(frm, codigo, "Martillo " & sufijo, "12", "2", "1000", "1300", "1250", "1200")
        ' Price 3 emptied with backspace and typed again: the typed digits follow the 0 it puts back.
        Dim precio3 = Elemento(Of TextBox)(frm, "txtPrecioVenta3")
        precio3.Text = ""
        Invocar(frm, "txtPrecioVenta3_KeyUp", precio3, New KeyEventArgs(Keys.Back))
        ' SelectedText inserts at the caret instead of replacing the whole text; whatever leading
        ' 0 stays, the decimal stored must be 1200, as checked near the end.
        precio3.SelectedText = "1200"
        ' So does the purchase price; the sale price is typed after it.
        Dim compra = Elemento(Of TextBox)(frm, "txtPrecioCompra")
        compra.Text = ""
        Invocar(frm, "txtPrecioCompra_KeyUp", compra, New KeyEventArgs(Keys.Back))
        compra.SelectedText = "1000"
        ' Set after the purchase price has been typed, so the 1300 is what the box holds when the
        ' save runs.
        Elemento(Of TextBox)(frm, "txtprecioVenta").Text = "1300"
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Procesar(frm))

        ' Tax: VAT, which takes the general rate.
        Elemento(Of ComboBox)(frm, "drpImpuestos").SelectedValue = "01"
        Elemento(Of CheckBox)(frm, "Ckb_indImpuestoActivo").Checked = True
        ' The tax is saved without any message, and the tax grid then holds a single row whose
        ' eighth cell must read "08".
        Assert.Empty(Mensajes(Sub() Invocar(frm, "btnproImpuest_Click", frm, EventArgs.Empty)))
        Assert.Equal("08", Filas(Elemento(Of DataGridView)(frm, "DGVImpuestos")).Single().Cells(7).Value)

        ' A discount of 5 %.
        Elemento(Of TextBox)(frm, "txtdescuento").Text = "Promoción diciembre"
        Elemento(Of TextBox)(frm, "txttarifadescuento").Text = "5"
        Elemento(Of CheckBox)(frm, "ck_inddescuento").Checked = True
        ' The discount needs its description, its rate and its active flag; the grid's first cell
        ' shows the description afterwards.
        Assert.Empty(Mensajes(Sub() Invocar(frm, "btnProcesarDescu_Click", frm, EventArgs.Empty)))
        Assert.Equal("Promoción diciembre", Filas(Elemento(Of DataGridView)(frm, "DGVDescuento")).Single().Cells(0).Value)

        ' The CABYS code, looked up by its description; an unknown code is refused.
        Dim buscador As New frmCodigosCabysBusqueda()
        Elemento(Of TextBox)(buscador, "txtbuscar").Text = "martillo"
        ' ChrW(Keys.Enter) is the carriage return character, so the key handler sees Enter and
        ' runs the search.
        Invocar(buscador, "txtbuscar_KeyPress", buscador, New KeyPressEventArgs(ChrW(Keys.Enter)))
        ' Single demands that the search for "martillo" return exactly one catalog row; its first
        ' cell is the code used for the product.
        Dim cabys = CStr(Filas(Elemento(Of DataGridView)(buscador, "dgvCodigosCabys")).Single().Cells(0).Value)
        buscador.Dispose()
        Elemento(Of TextBox)(frm, "tbxCodigoCabys").Text = "1234"
        ' A four-digit code that is not in the catalog gives exactly this refusal, and the valid
        ' code is then accepted on the same screen.
        Assert.Equal({"El código CABYS 1234 no existe en el catálogo de Hacienda"}, Mensajes(Sub() Invocar(frm, "btnProcesarCodigoCabys_Click", frm, EventArgs.Empty)))
        Elemento(Of TextBox)(frm, "tbxCodigoCabys").Text = cabys
        Assert.Equal({"Procesado Correctamente."}, Mensajes(Sub() Invocar(frm, "btnProcesarCodigoCabys_Click", frm, EventArgs.Empty)))

        ' The image goes to the blob stand-in (Utils.SaveBlob, as the store tab's upload does) and
        ' the product's store data keeps its URL; the tab shows it again downloaded from there.
        Dim tienda = "Web" & sufijo
        ' The virtual store row is inserted directly so the store tab has a store named for this
        ' run to offer.
        Consultar("INSERT INTO tiendas_virtuales (id_cliente_ws, nom_localizacion_virtual, id_tipo_tienda, id_moneda, fecha_modificacion) VALUES (@p0, @p1, '3', 'CRC', NOW())", Empresa, tienda)
        Dim imagen = Path.Combine(Path.GetTempPath(), codigo & ".png")
        ' A 40 by 30 picture; the width 40 checked after the reload proves that the image shown
        ' came back from the blob store.
        Using bmp As New Bitmap(40, 30)
            Graphics.FromImage(bmp).Clear(Color.Gold)
            bmp.Save(imagen, Imaging.ImageFormat.Png)
        End Using
        ' The blob name joins code, location and store; Empresa.ToString() gives "303", the folder
        ' the returned URL must sit under.
        Dim url = Utils.SaveBlob(imagen, codigo & "-PRINCIPAL-" & tienda & ".png", ".png", Empresa.ToString())
        Assert.StartsWith("http://127.0.0.1:10000/devstoreaccount1/puntoventa/303/", url)
        Dim combo = Elemento(Of ComboBox)(frm, "cbxTiendaVirtual")
        ' Emptying both the bound source and the items lets the tab reload its store list from
        ' scratch, including the store inserted above.
        combo.DataSource = Nothing
        combo.Items.Clear()
        Invocar(frm, "CargarTabTiendaVirtual", "")
        combo.SelectedValue = tienda
        Elemento(Of TextBox)(frm, "tbxPrecioEnTienda").Text = "1500"
        ' The label carries the uploaded image's URL, which the store save writes to url_imagen,
        ' checked below.
        Elemento(Of Label)(frm, "lblRutaImagenTienda").Text = url
        Assert.Equal({"Procesado correctamente"}, Mensajes(Sub() Invocar(frm, "btnProcesarTabTienda_Click", frm, EventArgs.Empty)))
        ' Clearing the picture first means any image found afterwards can only come from the
        ' reload with the store's name.
        Elemento(Of PictureBox)(frm, "imagenProductoTiendaVirtual").Image = Nothing
        Invocar(frm, "CargarTabTiendaVirtual", tienda)
        Assert.Equal(40, Elemento(Of PictureBox)(frm, "imagenProductoTiendaVirtual").Image.Width)
        frm.Dispose()

        ' Each query reads one saved column back; the sale price 3 and the purchase price must
        ' hold the values typed after the backspace.
        Assert.Equal("Martillo " & sufijo, Consultar("SELECT nom_producto FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto = @p1 AND nom_localizacion = 'PRINCIPAL'", Empresa, codigo))
        Assert.Equal(1200D, CDec(Consultar("SELECT precio_venta3 FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, codigo)))
        Assert.Equal(1000D, CDec(Consultar("SELECT precio_compra FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, codigo)))
        Assert.Equal(cabys, Consultar("SELECT codigo_cabys FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, codigo))
        Assert.Equal(5D, CDec(Consultar("SELECT tarifa_descuento FROM productos_pv_descuentos WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, codigo)))
        Assert.Equal(url, Consultar("SELECT url_imagen FROM productos_tienda_virtual_fentabex WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, codigo))
        ' Its stock entered with an opening order.
        Assert.Equal(12D, CDec(Consultar("SELECT d.cantidad FROM ordenes_es_detalle d JOIN ordenes_es o ON o.id_cliente_ws = d.id_cliente_ws AND o.num_documento = d.num_documento WHERE d.id_cliente_ws = @p0 AND d.codigo_producto = @p1 AND o.tipo_movimiento = 'E'", Empresa, codigo)))
    End Sub

    <Fact>
    Public Sub ProductoConCabysDesconocidoSeAbreParaEditar()
        Dim codigo = "U" & sufijo
        Dim frm = NuevoProducto()
        Llenar(frm, codigo, "Tenaza " & sufijo, "4", "0", "100", "150")
        ' The product is saved with a valid state first; the catalog code is then changed behind
        ' the screen's back.
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Procesar(frm))
        frm.Dispose()
        ' A code the catalog does not know, as the offline screen keeps any 13 digits and sends them up.
        Consultar("UPDATE productos_pv SET codigo_cabys = '9999999999999' WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, codigo)
        Dim lista As New frmInventario()
        Invocar(lista, "frmInventario_Load", lista, EventArgs.Empty)
        Elemento(Of TextBox)(lista, "txtCategorias").Text = codigo
        Invocar(lista, "btn_buscar_Click", lista, EventArgs.Empty)
        Dim grid = Elemento(Of DataGridView)(lista, "DGVCate")
        ' The current cell is the second cell of the only row found, so the edit command acts on
        ' this product.
        grid.CurrentCell = Filas(grid).Single().Cells(1)
        Dim fallos As New List(Of Exception)
        ' Exceptions raised on the UI thread go to Application.ThreadException instead of the
        ' test; collecting them lets the test fail if opening the editor throws.
        Dim anotar As Threading.ThreadExceptionEventHandler = Sub(s, a) fallos.Add(a.Exception)
        AddHandler Application.ThreadException, anotar
        Try
            Assert.Empty(Mensajes(Sub() Invocar(lista, "EditarToolStripMenuItem_Click", lista, EventArgs.Empty)))
        Finally
            ' Removed in Finally so the handler never stays attached for the tests that follow,
            ' even when the assertion inside fails.
            RemoveHandler Application.ThreadException, anotar
        End Try
        Assert.Empty(fallos)
        ' Last picks the most recently opened product screen, the one the edit command just
        ' showed.
        Dim editor = Application.OpenForms.OfType(Of frmVerProductosES)().Last()
        Assert.Equal("9999999999999", Elemento(Of TextBox)(editor, "tbxCodigoCabys").Text)
        ' The code is shown as stored, while its description stays empty because the catalog has
        ' no entry for it.
        Assert.Equal("", Elemento(Of TextBox)(editor, "tbxDescripcionCodigoCabys").Text)
        editor.Dispose()
        lista.Dispose()
    End Sub

    <Fact>
    Public Sub ProductoCompuestoDeDosProductos()
        Dim partes = {"A" & sufijo, "B" & sufijo}
        For Each parte In partes
            Dim frm = NuevoProducto()
            ' Each part has 9 in stock and a purchase price of 100.
            Llenar(frm, parte, "Parte " & parte, "9", "0", "100", "150")
            Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Procesar(frm))
            frm.Dispose()
        Next
        Dim kit = NuevoProducto()
        ' The kit itself has no stock and no purchase price, so everything the composite tab
        ' computes below comes from its parts.
        Llenar(kit, "K" & sufijo, "Kit " & sufijo, "0", "0", "0", "500")
        Elemento(Of CheckBox)(kit, "ChkProductoCompuesto").Checked = True
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Procesar(kit))
        ' The product itself is refused as its own part.
        Elemento(Of TextBox)(kit, "txtcodpro").Text = "K" & sufijo
        Elemento(Of TextBox)(kit, "txtCantidad").Text = "1"
        ' Adding the kit's own code as a part must give exactly this refusal and add no row.
        Assert.Equal({"No se puede asignar el producto actual como hijo de si mismo."}, Mensajes(Sub() Invocar(kit, "btn_prodCompuesto_agregar_Click", kit, EventArgs.Empty)))
        ' Part A with quantity 1, part B with quantity 3.
        For Each parte In {({partes(0), "1"}), ({partes(1), "3"})}
            Elemento(Of TextBox)(kit, "txtcodpro").Text = parte(0)
            Elemento(Of TextBox)(kit, "txtCantidad").Text = parte(1)
            Assert.Empty(Mensajes(Sub() Invocar(kit, "btn_prodCompuesto_agregar_Click", kit, EventArgs.Empty)))
        Next
        Assert.Equal(2, Filas(Elemento(Of DataGridView)(kit, "DGVProductoCompuestoDetalle")).Count)
        ' 9 of A (1 each) and 9 of B (3 each) make 3 kits; the purchase price is the parts' cost.
        Assert.Equal(3D, CDec(Elemento(Of TextBox)(kit, "txtProductoCompuestoCantidadPosible").Text))
        Assert.Equal(400D, CDec(Elemento(Of TextBox)(kit, "txtPrecioSugerido").Text))
        ' The database function, given the composite flag, must reach the same 3 as the screen.
        Assert.Equal(3D, CDec(Consultar("SELECT a03_existencia(id_cliente_ws, codigo_producto, nom_localizacion, compuesto, existencia_actual) FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, "K" & sufijo)))
        ' A part without stock, listed first by its name, leaves no kit to make.
        Dim vacia = NuevoProducto()
        ' The code starts with the digit 0 and the name reads "Parte 0…", which sorts before
        ' "Parte A…" and "Parte B…", so this part becomes the first row.
        Llenar(vacia, "0" & sufijo, "Parte 0" & sufijo, "0", "0", "100", "150")
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Procesar(vacia))
        vacia.Dispose()
        Elemento(Of TextBox)(kit, "txtcodpro").Text = "0" & sufijo
        Elemento(Of TextBox)(kit, "txtCantidad").Text = "1"
        Assert.Empty(Mensajes(Sub() Invocar(kit, "btn_prodCompuesto_agregar_Click", kit, EventArgs.Empty)))
        Assert.Equal("Parte 0" & sufijo, Filas(Elemento(Of DataGridView)(kit, "DGVProductoCompuestoDetalle")).First().Cells(2).Value)
        ' With 0 in stock and 1 needed, this part allows 0 / 1 = 0 kits, and the smallest value
        ' wins over 9 and 3.
        Assert.Equal(0D, CDec(Elemento(Of TextBox)(kit, "txtProductoCompuestoCantidadPosible").Text))
        kit.Dispose()
    End Sub

    <Fact>
    Public Sub LaBusquedaEncuentraCadaProducto()
        ' Two products whose codes differ only in S1 and S2, so each search must tell them apart.
        For Each codigo In {"S1" & sufijo, "S2" & sufijo}
            Dim frm = NuevoProducto()
            Llenar(frm, codigo, "Tornillo " & codigo, "5", "0", "10", "20")
            Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Procesar(frm))
            frm.Dispose()
        Next
        For Each codigo In {"S1" & sufijo, "S2" & sufijo}
            Dim busqueda As New frmBusquedaProdu()
            Elemento(Of TextBox)(busqueda, "txtbuscar").Text = codigo
            Invocar(busqueda, "txtbuscar_KeyPress", busqueda, New KeyPressEventArgs(ChrW(Keys.Enter)))
            ' Single demands that searching one code return only that product; the second and
            ' third cells hold code and name.
            Dim fila = Filas(Elemento(Of DataGridView)(busqueda, "DGVCate")).Single()
            Assert.Equal(codigo, fila.Cells(1).Value)
            Assert.Equal("Tornillo " & codigo, fila.Cells(2).Value)
            busqueda.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub CambioDePrecioConHistorialReplicadoAOtraLocalizacion()
        Dim codigo = "R" & sufijo
        ' Created at PRINCIPAL and, through the offer of the other locations, at BODEGA with 7.
        Dim frm = NuevoProducto()
        Llenar(frm, codigo, "Bombillo " & sufijo, "10", "0", "1000", "1300")
        ' DialogResult.Yes accepts the offer of the other locations, and Elegir ticks only BODEGA,
        ' giving the copy 7 units.
        Dim textos = Mensajes(Sub() Invocar(frm, "btnprocesarProGener_Click", frm, EventArgs.Empty), DialogResult.Yes, Elegir("BODEGA"))
        Assert.Contains("Producto replicado correctamente en la localización: BODEGA", textos)
        frm.Dispose()

        ' Edited from the inventory list: a new purchase and sale price, replicated to BODEGA.
        Dim lista As New frmInventario()
        Invocar(lista, "frmInventario_Load", lista, EventArgs.Empty)
        Elemento(Of TextBox)(lista, "txtCategorias").Text = codigo
        Invocar(lista, "btn_buscar_Click", lista, EventArgs.Empty)
        Dim grid = Elemento(Of DataGridView)(lista, "DGVCate")
        ' The product now has a PRINCIPAL and a BODEGA row, so the row is chosen by its
        ' Localización cell.
        grid.CurrentCell = Filas(grid).Single(Function(r) CStr(r.Cells("Localización").Value) = "PRINCIPAL").Cells(1)
        Assert.Empty(Mensajes(Sub() Invocar(lista, "EditarToolStripMenuItem_Click", lista, EventArgs.Empty)))
        Dim editor = Application.OpenForms.OfType(Of frmVerProductosES)().Last()
        Assert.Equal("Bombillo " & sufijo, Elemento(Of TextBox)(editor, "txtnombreP").Text)
        ' The editor must have loaded the product's fields from the database, including the
        ' category shown by its name.
        Assert.Equal("Ferretería", Elemento(Of ComboBox)(editor, "CBCategoria").Text)
        Elemento(Of TextBox)(editor, "txtPrecioCompra").Text = "1100"
        Elemento(Of TextBox)(editor, "txtprecioVenta").Text = "1450"
        textos = Mensajes(Sub() Invocar(editor, "btnprocesarProGener_Click", editor, EventArgs.Empty), DialogResult.Yes,
                          Sub(f)
                              If TypeOf f Is frmReplicarCambioPrecioProducto Then
                                  Dim localidades = Elemento(Of CheckedListBox)(f, "chxListLocalidades")
                                  ' Ticks the first listed location; the check at the end expects
                                  ' BODEGA's sale price to become 1450.
                                  localidades.SetItemChecked(0, True)
                                  Elemento(Of Button)(f, "btnAceptar").PerformClick()
                              End If
                          End Sub)
        Assert.Contains("MENSAJE: Procesado Exitosamente", textos)
        Dim historial = Filas(Elemento(Of DataGridView)(editor, "DGVHistoricoCam")).Single()
        ' The single history row pairs the old sale price 1300 with the new one 1450.
        Assert.Equal(1300D, CDec(historial.Cells("Precio Venta Anterior").Value))
        Assert.Equal(1450D, CDec(historial.Cells("Precio Venta").Value))

        ' A stock entry that the server fails stops the copy to that location, and a new product's
        ' save there, at the support notice.
        Consultar("CREATE OR REPLACE TRIGGER falla_tienda BEFORE INSERT ON ordenes_es FOR EACH ROW IF NEW.id_cliente_ws = 303 AND NEW.nom_localizacion_origen = 'TIENDA' THEN SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Disco lleno'; END IF")
        ' The exact text that must appear among the messages when the server reports the failure.
        Dim aviso = "Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace"
        Try
            ' Replicating the edited product to TIENDA is accepted and ticked, so the failing
            ' entry order is reached through the replication path.
            Assert.Contains(aviso, Mensajes(Sub() Invocar(editor, "btnReplicarProductoEnOtraUbicacion_Click", editor, EventArgs.Empty), DialogResult.Yes, Elegir("TIENDA")))
            Dim nuevo = NuevoProducto()
            Llenar(nuevo, "N" & sufijo, "Cable " & sufijo, "5", "0", "100", "150")
            ' Saving a new product directly at TIENDA reaches the same failing entry order through
            ' the general save.
            Elemento(Of ComboBox)(nuevo, "CBUbicacion").SelectedValue = "TIENDA"
            Assert.Contains(aviso, Mensajes(Sub() Invocar(nuevo, "btnprocesarProGener_Click", nuevo, EventArgs.Empty)))
            nuevo.Dispose()
        Finally
            ' Dropped in Finally so later tests at TIENDA are not hit by the failure, whatever
            ' happened above.
            Consultar("DROP TRIGGER falla_tienda")
        End Try
        ' Neither product may exist at TIENDA, so a failed stock entry leaves no product row
        ' behind at that location.
        Assert.Equal(0L, Consultar("SELECT COUNT(*) FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto IN (@p1, @p2) AND nom_localizacion = 'TIENDA'", Empresa, codigo, "N" & sufijo))
        editor.Dispose()
        lista.Dispose()
        ' The BODEGA copy keeps the 7 units chosen at creation and carries the new sale price from
        ' the replicated change.
        Assert.Equal(1450D, CDec(Consultar("SELECT precio_venta FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto = @p1 AND nom_localizacion = 'BODEGA'", Empresa, codigo)))
        Assert.Equal(7D, CDec(Consultar("SELECT existencia_actual FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto = @p1 AND nom_localizacion = 'BODEGA'", Empresa, codigo)))
        ' The test expects two history rows for this code after the single edit and its copy to
        ' BODEGA.
        Assert.Equal(2L, Consultar("SELECT COUNT(*) FROM hist_cambios_precio WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, codigo))
    End Sub

    <Fact>
    Public Sub InventarioPorProductoYPorBodegaMuestranLaExistencia()
        Dim codigo = "I" & sufijo
        Dim frm = NuevoProducto()
        Llenar(frm, codigo, "Cable " & sufijo, "25", "5", "100", "180")
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Procesar(frm))
        frm.Dispose()
        ' The product is moved to BODEGA directly in the table, so the warehouse list can be
        ' checked against a location other than PRINCIPAL.
        Consultar("UPDATE productos_pv SET nom_localizacion = 'BODEGA' WHERE id_cliente_ws = @p0 AND codigo_producto = @p1", Empresa, codigo)

        Dim lista As New frmInventario()
        Invocar(lista, "frmInventario_Load", lista, EventArgs.Empty)
        Elemento(Of TextBox)(lista, "txtCategorias").Text = codigo
        Invocar(lista, "btn_buscar_Click", lista, EventArgs.Empty)
        ' The twelfth cell of the single row holds the existence, 25.
        Assert.Equal(25D, CDec(Filas(Elemento(Of DataGridView)(lista, "DGVCate")).Single().Cells(11).Value))
        Assert.Equal("25.00", Elemento(Of Label)(lista, "lblcantArticulos").Text)
        ' Investment is existence times purchase price: 25 × 100 = 2500, formatted with a
        ' thousands separator and two decimals.
        Assert.Equal("2,500.00", Elemento(Of Label)(lista, "lblinversion").Text)
        lista.Dispose()

        Dim bodegas As New frmInventarioBode()
        Invocar(bodegas, "frmInventarioBode_Load", bodegas, EventArgs.Empty)
        ' The warehouse combo must list BODEGA from the locations set up by PrepararEmpresa.
        Elemento(Of ComboBox)(bodegas, "CBBodegas").SelectedValue = "BODEGA"
        Elemento(Of TextBox)(bodegas, "txtCategorias").Text = codigo
        Invocar(bodegas, "btn_mirar_Click", bodegas, EventArgs.Empty)
        Dim fila = Filas(Elemento(Of DataGridView)(bodegas, "DGVCate")).Single()
        ' The eighth cell shows the location and the twelfth the existence.
        Assert.Equal("BODEGA", fila.Cells(7).Value)
        Assert.Equal(25D, CDec(fila.Cells(11).Value))
        Elemento(Of ComboBox)(bodegas, "CBBodegas").SelectedValue = "TIENDA"
        Invocar(bodegas, "btn_mirar_Click", bodegas, EventArgs.Empty)
        ' The same code looked up at TIENDA must give no rows, since the product lives only at
        ' BODEGA.
        Assert.Empty(Filas(Elemento(Of DataGridView)(bodegas, "DGVCate")))
        bodegas.Dispose()
    End Sub

End Class
