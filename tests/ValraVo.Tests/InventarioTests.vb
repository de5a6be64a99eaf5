Imports System.IO
Imports ValraVo

''' <summary>
''' Area A16, inventory: an entry order of ten units and an exit order of three with their printed
''' tickets, the movements report, current stock / about to run out / missing, the movements of a
''' product and of a composite product, and the price history with its rises and falls. Company 303
''' (see ProductosTests); each test works on products of its own. Printing goes to a stand-in "lp"
''' (first on the PATH) that appends every raw document to a file, read back as the printed text.
''' </summary>
Public Class InventarioTests

    ''' <summary>
    ''' Shares ProductosTests' company, whose PrepararEmpresa the constructor runs.
    ''' </summary>
    Private Const Empresa As Integer = ProductosTests.Empresa
    ''' <summary>
    ''' A time stamp down to milliseconds, taken per test instance, so every test builds product
    ''' codes of its own, for example "E" followed by nine digits.
    ''' </summary>
    Private ReadOnly sufijo As String = DateTime.Now.ToString("HHmmssfff")
    Private Shared ReadOnly Impresiones As String = Path.Combine(Path.GetTempPath(), "valravo-inventario-lp")
    ''' <summary>
    ''' Passed as both the from and the to date of the report filters, so they cover today only. In
    ''' this format, "/" is the current culture's date separator.
    ''' </summary>
    Private ReadOnly hoy As String = DateTime.Now.ToString("dd/MM/yyyy")

    Public Sub New()
        ProductosTests.PrepararEmpresa()
        Directory.CreateDirectory(Impresiones)
        Dim lp = Path.Combine(Impresiones, "lp")
        File.WriteAllText(lp, "#!/bin/sh" & vbLf & "cat >> """ & Path.Combine(Impresiones, "impreso.txt") & """" & vbLf)
        Process.Start("chmod", "+x " & lp).WaitForExit()
        ' The output file is deleted in each constructor, so Impreso returns only what the current
        ' test printed.
        File.Delete(Path.Combine(Impresiones, "impreso.txt"))
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(Impresiones) Then
            Environment.SetEnvironmentVariable("PATH", Impresiones & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
    End Sub

    Private Shared Function Impreso() As String
        Dim archivo = Path.Combine(Impresiones, "impreso.txt")
        ' Returns an empty string when nothing was printed, instead of failing on a missing file.
        Return If(File.Exists(archivo), File.ReadAllText(archivo, Text.Encoding.GetEncoding(1252)), "")
    End Function

    Private Shared Function Filas(grid As DataGridView) As List(Of DataGridViewRow)
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
    End Function

    ''' <summary>
    ''' A product of PRINCIPAL created through the product screen.
    ''' </summary>
    Private Shared Sub CrearProducto(codigo As String, existencia As String, minima As String, Optional compuesto As Boolean = False)
        Dim frm = ProductosTests.NuevoProducto()
        ' Cost 100 and sale price 150. The 150 is the earlier price that the price-rise report
        ' later shows.
        ProductosTests.Llenar(frm, codigo, "Producto " & codigo, existencia, minima, "100", "150")
        Elemento(Of CheckBox)(frm, "ChkProductoCompuesto").Checked = compuesto
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, ProductosTests.Procesar(frm))
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Chooses the item of a bound list whose value is valor (whatever number type the list holds).
    ''' </summary>
    Private Shared Sub Elegir(lista As ComboBox, valor As String)
        For i = 0 To lista.Items.Count - 1
            ' Both sides are compared as strings, so a reason given as "9" matches a list value
            ' held as any integer type.
            If CStr(CType(lista.Items(i), DataRowView)(lista.ValueMember)) = valor Then
                lista.SelectedIndex = i
                Return
            End If
        Next
        ' A reason that is not in the list fails the test and names the value, instead of leaving
        ' the first item selected.
        Throw New ArgumentException("No está en la lista: " & valor)
    End Sub

    ''' <summary>
    ''' An order of the menu's "Entradas | Salidas" screen: the header with its reason, then the
    ''' products; answers the order's number.
    ''' </summary>
    Private Shared Function Orden(tipo As String, motivo As String, observaciones As String, ParamArray lineas As String()()) As frmInventarioOrdenSalida
        ' TipoAjuste "E" makes an entry order and "S" an exit order. The load handler is called
        ' directly, so the form is never shown.
        Dim frm As New frmInventarioOrdenSalida() With {.TipoAjuste = tipo}
        Assert.Empty(Mensajes(Sub() Invocar(frm, "frmInventarioOrdenSalida_Load", frm, EventArgs.Empty)))
        Elegir(Elemento(Of ComboBox)(frm, "CBTipoOrdenes"), motivo)
        Elemento(Of TextBox)(frm, "txtObservaciones").Text = observaciones
        ' The order header has to be generated before products can be added, and the order number
        ' then appears in txtnunOrden.
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(frm, "btn_generara_Orden_Click", frm, EventArgs.Empty)))
        ' Each line is a product code followed by a quantity, and each must be accepted.
        For Each linea In lineas
            Elemento(Of TextBox)(frm, "txtcodigoPro").Text = linea(0)
            Elemento(Of TextBox)(frm, "txtcantidad").Text = linea(1)
            Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(frm, "btn_añadirProducto_Click", frm, EventArgs.Empty)))
        Next
        ' The caller reads the order number from the returned form and must dispose it.
        Return frm
    End Function

    Private Shared Function Existencia(codigo As String) As Decimal
        Return CDec(Consultar("SELECT existencia_actual FROM productos_pv WHERE id_cliente_ws = @p0 AND codigo_producto = @p1 AND nom_localizacion = 'PRINCIPAL'", Empresa, codigo))
    End Function

    <Fact>
    Public Sub OrdenDeEntradaYDeSalidaConSusImpresiones()
        Dim codigo = "E" & sufijo
        CrearProducto(codigo, "0", "0")

        ' Reason 9 is the entry reason that prints as "Ingreso de mercader…".
        Dim entrada = Orden("E", "9", "Compra de mercadería", {codigo, "10"})
        Dim numeroEntrada = Elemento(Of TextBox)(entrada, "txtnunOrden").Text
        Assert.Equal(10D, CDec(Filas(Elemento(Of DataGridView)(entrada, "DGVCate")).Single().Cells(6).Value))
        Assert.Empty(Mensajes(Sub() Invocar(entrada, "btn_print_orden_Click", entrada, EventArgs.Empty)))
        entrada.Dispose()
        Assert.Equal(10D, Existencia(codigo))

        ' An exit can take no more than the stock.
        Dim salida = Orden("S", "2", "Producto dañado")
        Elemento(Of TextBox)(salida, "txtcodigoPro").Text = codigo
        Elemento(Of TextBox)(salida, "txtcantidad").Text = "11"
        ' Asking for 11 when only 10 are in stock is refused, and the message states the current
        ' stock.
        Assert.Equal({"MENSAJE:Existencia insuficiente del producto " & codigo & " en PRINCIPAL: hay 10"},
                     Mensajes(Sub() Invocar(salida, "btn_añadirProducto_Click", salida, EventArgs.Empty)))
        Elemento(Of TextBox)(salida, "txtcantidad").Text = "3"
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(salida, "btn_añadirProducto_Click", salida, EventArgs.Empty)))
        Dim numeroSalida = Elemento(Of TextBox)(salida, "txtnunOrden").Text
        Assert.Empty(Mensajes(Sub() Invocar(salida, "btn_print_orden_Click", salida, EventArgs.Empty)))
        salida.Dispose()
        ' 10 units entered minus 3 taken out leaves 7.
        Assert.Equal(7D, Existencia(codigo))

        Dim texto = Impreso()
        ' The line feed after the number makes the match cover the whole order number.
        Assert.Contains(": " & numeroEntrada & vbLf, texto)
        Assert.Contains("Movimiento: Entrada", texto)
        ' The reason checks stop before the accented letters of each text.
        Assert.Contains("Motivo: Ingreso de mercader", texto)
        Assert.Contains(": " & numeroSalida & vbLf, texto)
        Assert.Contains("Movimiento: Salida", texto)
        Assert.Contains("Motivo: Merma o producto da", texto)
        Assert.Contains(codigo, texto)
        ' One print of the exit order is counted on the order.
        Assert.Equal(1, CInt(Consultar("SELECT impresiones FROM ordenes_es WHERE id_cliente_ws = @p0 AND num_documento = @p1", Empresa, numeroSalida)))

        ' Both orders in the orders list, the exit one by its filter.
        Dim listado As New frmRPEntradaSalida()
        Invocar(listado, "frmRPEntradaSalida_Load", listado, EventArgs.Empty)
        Dim ordenes = Filas(Elemento(Of DataGridView)(listado, "DGVEntradaSalida")).Select(Function(r) CStr(r.Cells(0).Value)).ToList()
        Assert.Contains(numeroEntrada, ordenes)
        Assert.Contains(numeroSalida, ordenes)
        ' With today's dates and type "S", every row left must be an exit.
        listado.CargarGridFiltro(Empresa, hoy, hoy, "S")
        Assert.All(Filas(Elemento(Of DataGridView)(listado, "DGVEntradaSalida")), Sub(r) Assert.Equal("S", r.Cells(2).Value))
        listado.Dispose()
    End Sub

    <Fact>
    Public Sub ReporteDeMovimientosMuestraLaEntradaYLaSalida()
        Dim codigo = "M" & sufijo
        CrearProducto(codigo, "0", "0")
        ' Only the stock movement matters here, so each form is disposed at once.
        Orden("E", "9", "Ingreso", {codigo, "10"}).Dispose()
        Orden("S", "4", "Consumo", {codigo, "3"}).Dispose()

        Dim reporte As New frmReportES()
        Invocar(reporte, "frmReportES_Load", reporte, EventArgs.Empty)
        reporte.CargarGridFiltro(Empresa, hoy, hoy, "", codigo)
        Dim lineas = Filas(Elemento(Of DataGridView)(reporte, "DGVEntradaSalida"))
        ' The newest movement comes first: the exit of 3, then the entry of 10.
        Assert.Equal({"Salida", "Entrada"}, lineas.Select(Function(r) CStr(r.Cells("Movimiento").Value)).ToArray())
        Assert.Equal({3D, 10D}, lineas.Select(Function(r) CDec(r.Cells("Cantidad").Value)).ToArray())
        reporte.CargarGridFiltro(Empresa, hoy, hoy, "E", codigo)
        Assert.Equal(10D, CDec(Filas(Elemento(Of DataGridView)(reporte, "DGVEntradaSalida")).Single().Cells("Cantidad").Value))
        reporte.Dispose()
    End Sub

    <Fact>
    Public Sub ExistenciaActualPorAcabarYFaltantes()
        ' actual ends with 7 in stock and minimum 0, poca has 2 against a minimum of 5, and sin
        ' has 0 against a minimum of 1.
        Dim actual = "X" & sufijo, poca = "Y" & sufijo, sin = "Z" & sufijo
        CrearProducto(actual, "0", "0")
        Orden("E", "9", "Ingreso", {actual, "10"}).Dispose()
        Orden("S", "2", "Dañados", {actual, "3"}).Dispose()
        CrearProducto(poca, "2", "5")
        CrearProducto(sin, "0", "1")

        Dim existencias As New frmExistenciaActual()
        ' Setting the filter to this test's suffix is enough to fill the grid, with only this
        ' test's products.
        Elemento(Of TextBox)(existencias, "txtCategorias").Text = sufijo
        Dim fila = Filas(Elemento(Of DataGridView)(existencias, "DGVCate")).Single(Function(r) CStr(r.Cells(0).Value) = actual)
        Assert.Equal(7D, CDec(fila.Cells("Existencia").Value))
        existencias.Dispose()

        Dim porAcabar As New frmPorAcabarExistencia()
        Elemento(Of TextBox)(porAcabar, "txtCategorias").Text = sufijo
        ' Only poca is below its minimum while still holding stock.
        Assert.Equal({poca}, Filas(Elemento(Of DataGridView)(porAcabar, "DGVCate")).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        porAcabar.Dispose()

        Dim faltantes As New frmSinExistencia()
        Elemento(Of TextBox)(faltantes, "txtCategorias").Text = sufijo
        ' Only sin has no stock at all.
        Assert.Equal({sin}, Filas(Elemento(Of DataGridView)(faltantes, "DGVCate")).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        faltantes.Dispose()
    End Sub

    <Fact>
    Public Sub MovimientosDeUnProductoYDeUnProductoCompuesto()
        Dim parte = "Q" & sufijo, kit = "KQ" & sufijo
        ' Its ten units typed on the product screen, which enters them with an opening order.
        CrearProducto(parte, "10", "0")
        ' A note longer than 300 characters (the screen takes up to 900).
        Dim nota = "Consumo del taller: " & String.Join(", ", Enumerable.Repeat("tornillos, arandelas y tuercas de la bodega norte", 8))
        Orden("S", "4", nota, {parte, "3"}).Dispose()

        Dim movimientos As New frmMoviProducto()
        Assert.Empty(Mensajes(Sub() movimientos.CargarGridFiltro(Empresa, hoy, hoy, "", "", parte)))
        Dim lineas = Filas(Elemento(Of DataGridView)(movimientos, "DGVEntradaSalida"))
        ' Two movements: the opening entry of 10 and the exit of 3.
        Assert.Equal(2, lineas.Count)
        Dim apertura = lineas.Single(Function(r) CStr(r.Cells("Movimiento").Value) = "Entrada")
        Assert.Equal("Orden de entrada: Carga o ajuste manual de existencia (entrada)", apertura.Cells("Documento").Value)
        Assert.Equal(10D, CDec(apertura.Cells("Cantidad").Value))
        ' The exit keeps the full note.
        Assert.Equal(nota, lineas.Single(Function(r) CStr(r.Cells("Movimiento").Value) = "Salida").Cells("Cliente / Proveedor / Detalle").Value)
        Assert.Equal("Existencia Actual: 7.00", Elemento(Of Label)(movimientos, "lblcantactual").Text)
        Assert.Equal("Cantidad Entradas: 10.00", Elemento(Of Label)(movimientos, "LBLCANTENTRA").Text)
        Assert.Equal("Cantidad Salidas: 3.00", Elemento(Of Label)(movimientos, "LBLCANTSALIENTE").Text)
        movimientos.Dispose()

        ' A kit of two units of the part: taking one kit out of stock takes two parts.
        CrearProducto(kit, "0", "0", True)
        ' Links the kit to two units of the part, and the procedure answers EXITO.
        Assert.Equal("EXITO", Consultar("CALL ProcesoDetalleProductoCompuesto(@p0, @p1, 'PRINCIPAL', @p2, 'PRINCIPAL', 2, 'admin', '')", Empresa, kit, parte))
        Orden("S", "4", "Kit para taller", {kit, "1"}).Dispose()
        ' One kit out takes 2 parts: 7 − 2 = 5.
        Assert.Equal(5D, Existencia(parte))

        Dim compuestos As New frmMoviProductoCompuesto()
        compuestos.CargarGridFiltro(Empresa, hoy, hoy, "", "", kit)
        Dim fila = Filas(Elemento(Of DataGridView)(compuestos, "DGVEntradaSalida")).Single()
        Assert.Equal("Salida", fila.Cells("Movimiento").Value)
        ' The exit lists the kit's components as the part code with its quantity.
        Assert.Equal(parte & " x 2", fila.Cells("Componentes").Value)
        Assert.Equal("Existencia Actual: 2.00", Elemento(Of Label)(compuestos, "lblcantactual").Text)
        compuestos.Dispose()
    End Sub

    <Fact>
    Public Sub HistorialDePreciosConSubidasYBajadas()
        Dim codigo = "H" & sufijo
        ' Starts with 5 in stock at a sale price of 150.
        CrearProducto(codigo, "5", "0")
        ' Edited twice from the product screen: the price rises, then falls.
        For Each venta In {"180", "160"}
            Dim frm = ProductosTests.NuevoProducto()
            ' Loads the existing product into a new product form for editing, and the sale price
            ' box is then set to the new price.
            Invocar(frm, "CargarEditarPRO", codigo, "Producto " & codigo, "Mercancía", "PRV1", "Código del producto del vendedor", "Ferretería",
                    "PRINCIPAL", "Unid - Unidad", "UND", "", "5.000", "0", "0", "100", "0", venta, "0", "0", "0", "", "1", "0", "")
            Elemento(Of TextBox)(frm, "txtprecioVenta").Text = venta
            Assert.Contains("MENSAJE: Procesado Exitosamente", ProductosTests.Procesar(frm))
            frm.Dispose()
        Next

        Dim historico As New frmReportHistoricoPrecios()
        historico.CargarGridFiltro(Empresa, hoy, hoy, codigo)
        ' The newest price comes first. F5 formatting makes the comparison independent of the
        ' decimal scale in the cell.
        Assert.Equal({"160.00000", "180.00000"}, Filas(Elemento(Of DataGridView)(historico, "DGVEntradaSalida")).Select(Function(r) CDec(r.Cells("Precio Venta").Value).ToString("F5")).ToArray())
        historico.Dispose()

        Dim subidas As New frmReportCambiosUP()
        subidas.CargarGridFiltro(Empresa, hoy, hoy, codigo)
        Dim subida = Filas(Elemento(Of DataGridView)(subidas, "DGVEntradaSalida")).Single()
        ' The rise is the first edit, from 150 to 180.
        Assert.Equal(150D, CDec(subida.Cells("Precio Venta Anterior").Value))
        Assert.Equal(180D, CDec(subida.Cells("Precio Venta").Value))
        subidas.Dispose()

        Dim bajadas As New frmReportCambiosDown()
        bajadas.CargarGridFiltro(Empresa, hoy, hoy, codigo)
        Dim bajada = Filas(Elemento(Of DataGridView)(bajadas, "DGVEntradaSalida")).Single()
        ' The fall is the second edit, from 180 to 160.
        Assert.Equal(180D, CDec(bajada.Cells("Precio Venta Anterior").Value))
        Assert.Equal(160D, CDec(bajada.Cells("Precio Venta").Value))
        bajadas.Dispose()
    End Sub

End Class
