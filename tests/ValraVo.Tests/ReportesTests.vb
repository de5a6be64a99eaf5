Imports System.IO
Imports ValraVo

''' <summary>
''' Area A17, reports, after a few documents of a user made for the test (sales in cash and on
''' credit, an income, an expense, a purchase on credit with a payment): the movements summary
''' (general, detail, by user and by seller) sums them; the service-tax report (and by seller); the
''' invoices of an affiliate; the preliminary prorrata of a day exported through the Excel stand-in
''' (the workbook read back); the event log lists what was done. Company 12 (EmpresaH12 in
''' CreditosTests.vb); the user, the seller, the affiliate and the day's documents of the prorrata
''' are the test's own and are removed at the end.
''' </summary>
Public Class ReportesTests
    Implements IDisposable

    ''' <summary>
    ''' Shared by every test in the class; Sufijo makes the user names unique, and the helpers
    ''' Venta, Compra, Abrir and Linea create the documents of company 12.
    ''' </summary>
    Private ReadOnly e12 As New EmpresaH12()
    ''' <summary>
    ''' User name that records every document of the day; the by-user reports and the log are
    ''' filtered on it.
    ''' </summary>
    Private ReadOnly cajero As String
    ''' <summary>
    ''' User that only appears as usuario_venta in ventas_vendedor; the by-seller reports are
    ''' filtered on it.
    ''' </summary>
    Private ReadOnly vendedor As String

    ''' <summary>
    ''' xUnit builds a new instance for each test and disposes it afterwards, so each test gets its
    ''' own pair of users and its own opened register.
    ''' </summary>
    Public Sub New()
        ' Keeps WinForms from installing its synchronization context when the forms below create
        ' their controls.
        WindowsFormsSynchronizationContext.AutoInstall = False
        e12.Preparar()
        cajero = "rep" & e12.Sufijo
        vendedor = "ven" & e12.Sufijo
        ' @p0 and @p1 take cajero and vendedor in that order, so the cashier and the seller get
        ' different roles.
        Consultar("INSERT INTO usuarios (id_cliente_ws, usuario, password, nombre, rol, nom_localizacion) VALUES (12, @p0, 'x', 'Rita Reportes', '01', 'PRINCIPAL'), (12, @p1, 'x', 'Víctor Vendedor', '03', 'PRINCIPAL')", cajero, vendedor)
        ' Opens a register under cajero; the log test expects its "Apertura de caja" event.
        Consultar("CALL ProcesoAperturaCaja(12, '001', '00001', 'PRINCIPAL', 0, @p0, '')", cajero)
    End Sub

    ''' <summary>
    ''' Removes both users and closes whatever register cajero still has open.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Consultar("DELETE FROM usuarios WHERE id_cliente_ws = 12 AND usuario IN (@p0, @p1)", cajero, vendedor)
        ' The fecha_cierre IS NULL filter leaves a register that was already closed with its own
        ' closing time.
        Consultar("UPDATE cajas_diarias SET fecha_cierre = NOW() WHERE id_cliente_ws = 12 AND usuario = @p0 AND fecha_cierre IS NULL", cajero)
    End Sub

    ''' <summary>
    ''' The user's day: a cash sale of 1130 paid in cash and a credit sale of 2260 (both by the
    ''' seller), an income of 500 and an expense of 300 in cash, a credit purchase of 1130 with 200 paid
    ''' by card.
    ''' </summary>
    Private Sub Movimientos()
        ' One hammer on condition "01" with no customer: 1130, which the next call pays in full in
        ' cash.
        Dim contado = e12.Venta(e12.Martillo, 1, "01", 0, cliente:="", usuarioVenta:=cajero)
        Consultar("CALL ProcesoPagoFacturaCliente(12, @p0, '', '', '001', '00001', 'PRINCIPAL', 'Efectivo', '', '01', 0, 'CRC', 1, 1130, 1130, 1130, '', '', @p1)", contado, cajero)
        ' Two hammers on credit: 2260, left unpaid, so it shows as CXC "SIN PAGOS".
        Dim credito = e12.Venta(e12.Martillo, 2, "02", 1, usuarioVenta:=cajero)
        ' Links both sales to vendedor as usuario_venta, with cajero as usuario; the by-seller
        ' reports find sales only through these rows.
        Consultar("INSERT INTO ventas_vendedor (id_cliente_ws, id_facturaPV, usuario_venta, nom_localizacion, usuario, fecha) VALUES (12, @p0, @p2, 'PRINCIPAL', @p3, NOW()), (12, @p1, @p2, 'PRINCIPAL', @p3, NOW())",
                  contado, credito, vendedor, cajero)
        ' An income of 500 in cash, which joins the cash inflows but belongs to no sale.
        Consultar("CALL ProcesoIngresosEntradas(12, 0, '001', '00001', 'PRINCIPAL', 'Fondo de caja', 500, 'Efectivo', 'CRC', 1, '', '1', @p0, '')", cajero)
        ' An expense of 300 in cash, the only cash outflow of the day.
        Consultar("CALL ProcesoGastos(12, 0, '001', '00001', 'PRINCIPAL', 'Limpieza', 300, 'Efectivo', 'CRC', 1, '', '1', @p0, '')", cajero)
        ' One box of nails at 1000 on credit, 1130 in total; the payment of 200 by card leaves 930
        ' owed to the supplier.
        Dim compra = e12.Compra(e12.Clavos, 1, 1000, 1, usuarioCompra:=cajero)
        Consultar("CALL ProcesoPagoFacturaProveedores(12, @p0, '02', @p1, '001', '00001', 'PRINCIPAL', 'Tarjeta', 'Distribuidora h12', '02', 1, 'CRC', 1, 1130, 1130, 200, '', '', @p2)",
                  compra, e12.Proveedor, cajero)
    End Sub

    ''' <summary>
    ''' Flattens each row into its cell values joined by "|", formatted with the invariant culture
    ''' so decimals read "1630.00" on any machine; a null or DBNull cell becomes an empty string.
    ''' </summary>
    Private Shared Function Filas(grilla As DataGridView) As List(Of String)
        Return grilla.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value, Globalization.CultureInfo.InvariantCulture)))).ToList()
    End Function

    <Fact>
    Public Sub ResumenDeMovimientosGeneralDetalleEspecificoYPorVendedor()
        ' Must run before the forms open, since they read the day's movements when searched.
        Movimientos()

        Dim general As New frmResumenMovimientos()
        ' An empty list means the form loaded without raising a message box.
        Assert.Empty(Mensajes(Sub() general.Show()))
        ' Choosing the user filters the summary to cajero's documents only.
        Elemento(Of ComboBox)(general, "CBCondicionVenta").SelectedValue = cajero
        Assert.Empty(Mensajes(Sub() Invocar(general, "btn_mirar_Click", general, EventArgs.Empty)))
        ' The sort key swaps "Proveedor" for "x" and "Ventas" for "y" so the CXP and CXC rows
        ' follow Efectivo and Tarjeta; the compared values keep their real text.
        Assert.Equal({"Efectivo|1630.00|300.00", "Tarjeta|0.00|200.00", "Proveedor | CXP|0.00|930.00", "Ventas | CXC|2260.00|0.00"},
                     Filas(Elemento(Of DataGridView)(general, "DGVEntradaSalida")).OrderBy(Function(x) x.Replace("Proveedor", "x").Replace("Ventas", "y")).ToArray())
        ' Inflows: cash 1630 (1130 sale + 500 income) + CXC 2260 = 3890.
        Assert.Equal("3,890.00", Elemento(Of Label)(general, "lbltotalentrada").Text)
        ' Outflows: expense 300 + card 200 + CXP 930 = 1430.
        Assert.Equal("1,430.00", Elemento(Of Label)(general, "lbltotalsalida").Text)
        Assert.Equal("2,260.00", Elemento(Of Label)(general, "LBLCXC").Text)
        Assert.Equal("930.00", Elemento(Of Label)(general, "LBLCXP").Text)
        Assert.Equal("1,630.00", Elemento(Of Label)(general, "lblentrada").Text)
        ' Money actually paid out: 300 cash + 200 card = 500.
        Assert.Equal("500.00", Elemento(Of Control)(general, "txtsalida").Text)
        ' Cash in 1630 minus money paid out 500 = 1130.
        Assert.Equal("1,130.00", Elemento(Of Label)(general, "lblbalance").Text)
        general.Dispose()

        Dim detalle As New frmResumenMovimientosDetalles()
        Assert.Empty(Mensajes(Sub() detalle.Show()))
        Elemento(Of ComboBox)(detalle, "CBCondicionVenta").SelectedValue = cajero
        Invocar(detalle, "btn_mirar_Click", detalle, EventArgs.Empty)
        Dim filasDetalle = Filas(Elemento(Of DataGridView)(detalle, "DGVEntradaSalida"))
        ' The last field is the count of documents behind each row.
        Assert.Contains("Efectivo|Ventas|1130.00|0.00|1", filasDetalle)
        Assert.Contains("Efectivo|Ingresos de caja|500.00|0.00|1", filasDetalle)
        Assert.Contains("Efectivo|Gastos de caja|0.00|300.00|1", filasDetalle)
        Assert.Contains("Tarjeta|Pagos a proveedores|0.00|200.00|1", filasDetalle)
        Assert.Contains("Ventas | CXC|SIN PAGOS|2260.00|0.00|1", filasDetalle)
        Assert.Contains("Proveedor | CXP|CON ABONOS|0.00|930.00|1", filasDetalle)
        Assert.Equal("1", Elemento(Of Label)(detalle, "lblcantCXC").Text)
        ' Counts the cash sale and the income; the credit sale is left out.
        Assert.Equal("2", Elemento(Of Label)(detalle, "lblcantentradas").Text)       ' without the sale not paid yet
        ' The two cash entries plus the unpaid credit sale.
        Assert.Equal("3", Elemento(Of Label)(detalle, "lblcantotalEntradas").Text)
        ' The expense, the card payment and the supplier debt.
        Assert.Equal("3", Elemento(Of Label)(detalle, "lblcanttoalsalidas").Text)
        detalle.Dispose()

        Dim especifico As New frmResumenMovimientosEspecifico()
        Assert.Empty(Mensajes(Sub() especifico.Show()))
        Elemento(Of ComboBox)(especifico, "CBCondicionVenta").SelectedValue = cajero
        Invocar(especifico, "btn_mirar_Click", especifico, EventArgs.Empty)
        ' Per user, the cash row keeps the same 1630 in and 300 out as the general summary.
        Assert.Contains("Efectivo|" & cajero & "|1630.00|300.00", Filas(Elemento(Of DataGridView)(especifico, "DGVEntradaSalida")))
        especifico.Dispose()

        ' By seller: only what belongs to the seller's two sales.
        Dim porVendedor As New frmResumenMovimientosEspecificoRelacionVentaVendedor()
        Assert.Empty(Mensajes(Sub() porVendedor.Show()))
        Elemento(Of ComboBox)(porVendedor, "CBCondicionVenta").SelectedValue = vendedor
        Invocar(porVendedor, "btn_mirar_Click", porVendedor, EventArgs.Empty)
        ' The income, the expense and the purchase are not linked to the seller, so only the cash
        ' sale (1130) and the credit sale (2260) remain.
        Assert.Equal({"Efectivo|" & vendedor & "|1130.00|0.00", "Ventas | CXC|" & vendedor & "|2260.00|0.00"},
                     Filas(Elemento(Of DataGridView)(porVendedor, "DGVEntradaSalida")).ToArray())
        ' 1130 in cash with no outflows.
        Assert.Equal("1,130.00", Elemento(Of Label)(porVendedor, "lblbalance").Text)
        porVendedor.Dispose()
    End Sub

    <Fact>
    Public Sub ImpuestoDeServicioPorUsuarioYPorVendedor()
        ' A restaurant bill: a product and the 10% service charge (code ISW) of 100.
        Dim factura = e12.Abrir(cajero)
        ' A product line before the service line, so the bill is not made of the charge alone.
        e12.Linea(factura, e12.Martillo, 1)
        ' Adds the ISW line with an amount of 100, which the report totals as service tax.
        Consultar("CALL ProcesoDetalleFacturasPVConExoneracion(12, @p0, 'ISW', 'PRINCIPAL', 1, 0, 100, '0', 0, '', '', '', 0, '', @p1, '')", factura, cajero)
        ' Closes the invoice, so it counts as issued for the report.
        Consultar("CALL ProcesoFacturasPV(12, @p0, '0', '', '', '001', '00001', 'PRINCIPAL', '', '01', 0, '01', 'CRC', 1, '', 'S', NULL, '523601', '', @p1)", factura, cajero)
        ' Links the bill to vendedor, which the by-seller report needs.
        Consultar("INSERT INTO ventas_vendedor (id_cliente_ws, id_facturaPV, usuario_venta, nom_localizacion, usuario, fecha) VALUES (12, @p0, @p1, 'PRINCIPAL', @p2, NOW())", factura, vendedor, cajero)

        Dim reporte As New frmReporImpServicio()
        Assert.Empty(Mensajes(Sub() reporte.Show()))
        Elemento(Of ComboBox)(reporte, "CBCondicionVenta").SelectedValue = cajero
        Elemento(Of ComboBox)(reporte, "CBUbicacLocaliza").SelectedValue = "PRINCIPAL"
        Invocar(reporte, "btn_mirar_Click", reporte, EventArgs.Empty)
        Dim grilla = Elemento(Of DataGridView)(reporte, "DGVEntradaSalida")
        ' Since cajero is new for this instance, the only invoice of that user carrying service
        ' tax is the one above.
        Assert.Equal(1, grilla.Rows.Count)
        Assert.Equal(factura, CInt(grilla.Rows(0).Cells("N° Factura").Value))
        Assert.Equal(100D, CDec(grilla.Rows(0).Cells("Impuesto Servicio").Value))
        ' 100 from the single ISW line.
        Assert.Equal("Monto Total: 100.00", Elemento(Of Label)(reporte, "lblcantactual").Text)
        reporte.Dispose()

        Dim porVendedor As New frmReporImpServicioRelacionVentaVendedor()
        Assert.Empty(Mensajes(Sub() porVendedor.Show()))
        Elemento(Of ComboBox)(porVendedor, "CBCondicionVenta").SelectedValue = vendedor
        Elemento(Of ComboBox)(porVendedor, "CBUbicacLocaliza").SelectedValue = "PRINCIPAL"
        Invocar(porVendedor, "btn_mirar_Click", porVendedor, EventArgs.Empty)
        Assert.Equal(vendedor, Elemento(Of DataGridView)(porVendedor, "DGVEntradaSalida").Rows(0).Cells("Vendedor").Value)
        Assert.Equal("Monto Total: 100.00", Elemento(Of Label)(porVendedor, "lblcantactual").Text)
        ' The cashier sold nothing as a seller.
        Elemento(Of ComboBox)(porVendedor, "CBCondicionVenta").SelectedValue = cajero
        Elemento(Of Label)(porVendedor, "lblcantactual").Text = ""
        Invocar(porVendedor, "btn_mirar_Click", porVendedor, EventArgs.Empty)
        Assert.Equal(0, Elemento(Of DataGridView)(porVendedor, "DGVEntradaSalida").Rows.Count)
        Assert.Equal("", Elemento(Of Label)(porVendedor, "lblcantactual").Text)
        porVendedor.Dispose()
    End Sub

    <Fact>
    Public Sub FacturasDeUnAfiliadoConSuLimiteYSaldo()
        ' Affiliate code unique to the run; the Finally block deletes it.
        Dim afiliado = "AF" & e12.Sufijo
        ' A credit limit of 50000, which the report shows as is.
        Consultar("INSERT INTO afiliados (id_cliente_ws, codigo, nombre, credito, limite_credito, dias_credito, activo) VALUES (12, @p0, 'Cooperativa h12', 1, 50000, 30, 1)", afiliado)
        Try
            ' Two hammers on credit: 2260, nothing paid.
            Dim una = e12.Venta(e12.Martillo, 2, "02", 1, afiliado:=afiliado)      ' 2260
            ' One box of nails on credit: 2825, with an empty customer.
            Dim otra = e12.Venta(e12.Clavos, 1, "02", 1, cliente:="", afiliado:=afiliado)       ' 2825, a walk-in customer
            ' A payment of 825 against 2825 leaves 2000 pending.
            Consultar("CALL ProcesoPagoFacturaCliente(12, @p0, '01', @p1, '001', '00001', 'PRINCIPAL', 'Efectivo', '', '02', 1, 'CRC', 1, 2825, 2825, 825, '', '', @p2)", otra, e12.ClienteCredito, EmpresaH12.Usuario)

            Dim reporte As New frmReporteFacturasAfiliado()
            Assert.Empty(Mensajes(Sub() reporte.Show()))
            Dim combo = Elemento(Of ComboBox)(reporte, "cboAfiliados")
            ' Selects the affiliate by its late-bound Codigo; Single fails if the code is missing
            ' or appears twice.
            combo.SelectedIndex = Enumerable.Range(0, combo.Items.Count).Single(Function(i) CStr(combo.Items(i).Codigo) = afiliado)
            Dim grilla = Elemento(Of DataGridView)(reporte, "DGVFacturasAfiliado")
            ' The expected row order puts otra before una.
            Assert.Equal({otra, una}, grilla.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CInt(r.Cells("Factura").Value)).ToArray())
            ' 2825 − 825 = 2000 still pending on the first row.
            Assert.Equal(2000D, CDec(grilla.Rows(0).Cells("Monto Pendiente").Value))
            ' Grid balance: 2000 + 2260 = 4260, which also equals the total balance.
            Assert.Equal("4,260.00", Elemento(Of Label)(reporte, "lblSaldoGrid").Text)
            Assert.Equal("50,000.00", Elemento(Of Label)(reporte, "lblLimiteCredito").Text)
            Assert.Equal("4,260.00", Elemento(Of Label)(reporte, "lblSaldoTotal").Text)
            ' The search (the customer's name) narrows it to one invoice.
            Elemento(Of TextBox)(reporte, "txtBusqueda").Text = "Crédito Mora"
            ' After the search only una is left in the grid.
            Assert.Equal({una}, grilla.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CInt(r.Cells("Factura").Value)).ToArray())
            reporte.Dispose()
        Finally
            ' Runs even when an assertion fails, so the affiliate does not stay behind.
            Consultar("DELETE FROM afiliados WHERE id_cliente_ws = 12 AND codigo = @p0", afiliado)
        End Try
    End Sub

    <Fact>
    Public Sub ProrrataPreliminarDeUnDiaSeExportaAExcel()
        ' The test's own day long ago: 2 x 1000 at 13%, 1 x 1000 at 1% and 1 x 2500 exempt.
        Dim dia = New Date(2003, 3, 3)
        ' Deletes the detail rows through a join before the headers, because the join needs the
        ' headers to find those rows; it covers every invoice of company 12 dated that day.
        Dim borrar = Sub()
                         Consultar("DELETE d FROM detalle_facturas_pv d JOIN facturas_pv f ON f.id_cliente_ws = d.id_cliente_ws AND f.id_facturaPV = d.id_facturaPV WHERE f.id_cliente_ws = 12 AND DATE(f.fecha_emision) = @p0", dia)
                         Consultar("DELETE FROM facturas_pv WHERE id_cliente_ws = 12 AND DATE(fecha_emision) = @p0", dia)
                     End Sub
        ' Clears leftovers from an earlier run, so the day's totals contain only this invoice.
        borrar()
        Try
            Dim reducido = "RD" & e12.Sufijo
            ' The product that the report counts at the reduced rate of 1% (tbxVentaGravada1 =
            ' 1000).
            Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, existencia_actual, precio_venta, activo) VALUES (12, @p0, 'PRINCIPAL', 'Medicina', 10, 1000, '1')", reducido)
            ' Gives the product tax "01" with tarifa "02", the code that puts it at the reduced
            ' rate.
            Consultar("INSERT INTO productos_pv_impuestos (id_cliente_ws, codigo_producto, id_impuesto, codigo_tarifa_iva, activo) VALUES (12, @p0, '01', '02', 'S')", reducido)
            Dim factura = e12.Abrir()
            e12.Linea(factura, e12.Martillo, 2)
            e12.Linea(factura, reducido, 1)
            ' The nail line, which the report counts as the 2500 exempt sale.
            Consultar("CALL ProcesoDetalleFacturasPVConExoneracionPrecioExtra(12, @p0, @p1, 'PRINCIPAL', 1, 0, 0, '1', 0, '', '', '', 0, '', '1', @p2, '')", factura, e12.Clavos, EmpresaH12.Usuario)
            Consultar("CALL ProcesoFacturasPV(12, @p0, '0', '', '', '001', '00001', 'PRINCIPAL', '', '01', 0, '01', 'CRC', 1, '', 'S', NULL, '523601', '', @p1)", factura, EmpresaH12.Usuario)
            ' Moves the issue date to the test day at 10:00, so the date range finds it and no
            ' real day is touched.
            Consultar("UPDATE facturas_pv SET fecha_emision = @p1 WHERE id_facturaPV = @p0", factura, dia.AddHours(10))

            Dim reporte As New frmReporteProrrataPreeliminar()
            Assert.Empty(Mensajes(Sub() reporte.Show()))
            Elemento(Of DateTimePicker)(reporte, "dtpFechaIni").Value = dia
            Elemento(Of DateTimePicker)(reporte, "dtpFechaFin").Value = dia
            Assert.Empty(Mensajes(Sub() Invocar(reporte, "btn_buscar_Click", reporte, EventArgs.Empty)))
            ' Taxed sales: 2000 at 13% plus 1000 at 1% = 3000.
            Assert.Equal("3000.00000", Elemento(Of TextBox)(reporte, "tbxTotalVentasGravadasGral").Text)
            ' All sales: 3000 taxed + 2500 exempt = 5500.
            Assert.Equal("5500.00000", Elemento(Of TextBox)(reporte, "tbxTotalVentasGral").Text)
            ' 3000 / 5500 = 54.54545%.
            Assert.Equal("54.54545", Elemento(Of TextBox)(reporte, "tbxTotalProrrataGral").Text)
            Assert.Equal("2000.00000", Elemento(Of TextBox)(reporte, "tbxVentaGravada13").Text)
            ' 13% of 2000 = 260.
            Assert.Equal("260.00000", Elemento(Of TextBox)(reporte, "tbxMontoIva13").Text)
            ' 2000 / 3000 = 66.66667% of the taxed sales.
            Assert.Equal("66.66667", Elemento(Of TextBox)(reporte, "tbxParticipacion13").Text)
            Assert.Equal("1000.00000", Elemento(Of TextBox)(reporte, "tbxVentaGravada1").Text)
            ' 66.66667% × 13% = 8.66667, plus 33.33333% × 1% = 0.33333, gives 9.00000.
            Assert.Equal("9.00000", Elemento(Of TextBox)(reporte, "tbxTotalProrrataReducida").Text)

            ' Both exports through the Excel stand-in, read back from its folder.
            Dim carpeta = Path.Combine(Path.GetTempPath(), "valravo-h12-excel-" & e12.Sufijo)
            ' The exports write their workbooks as tab-separated libro*.txt files into this
            ' folder; the variable is cleared right after, so later tests are not affected.
            Environment.SetEnvironmentVariable("VALRAVO_EXCEL_DIR", carpeta)
            Invocar(reporte, "btnExportarProrrataGral_Click", reporte, EventArgs.Empty)
            Invocar(reporte, "Button1_Click", reporte, EventArgs.Empty)
            Environment.SetEnvironmentVariable("VALRAVO_EXCEL_DIR", Nothing)
            ' Sorting by write time puts the general export, made first, before the reduced one;
            ' the name breaks a tie between equal timestamps.
            Dim libros = Directory.GetFiles(carpeta, "libro*.txt").OrderBy(Function(f) File.GetLastWriteTimeUtc(f)).ThenBy(Function(f) f).ToArray()
            Assert.Equal(2, libros.Length)
            Dim general = File.ReadAllLines(libros(0))
            Assert.Equal("VENTAS GRAVADAS" & vbTab & "VENTAS TOTALES" & vbTab & "PRORRATA GENERAL", general(0))
            Assert.Equal("3000.00000" & vbTab & "5500.00000" & vbTab & "54.54545%", general(1))
            Dim reducida = File.ReadAllLines(libros(1))
            ' Row 5 of the reduced sheet: 13%, 2000, 260, a share of 66.66667%, and 66.66667% ×
            ' 13% = 8.66667%.
            Assert.Equal("13%" & vbTab & "2000.00000" & vbTab & "260.00000" & vbTab & "66.66667%" & vbTab & "8.66667%", reducida(5))
            ' Row 10 holds the reduced total of 9.00000%, followed by empty cells.
            Assert.Equal("TOTAL PRORRATA REDUCIDA:" & vbTab & "9.00000%" & vbTab & vbTab & vbTab, reducida(10))
            ' Deletes the folder with its files, so the next run starts with an empty folder.
            Directory.Delete(carpeta, True)
            reporte.Dispose()
        Finally
            borrar()
        End Try
    End Sub

    <Fact>
    Public Sub LaBitacoraListaLoQueSeHizo()
        ' An issued credit sale, logged as "Factura emitida".
        Dim venta = e12.Venta(e12.Martillo, 1, "02", 1, usuarioVenta:=cajero)
        ' An invoice opened but never closed, which the reversal below processes.
        Dim incompleta = e12.Abrir(cajero)
        Dim tabla As New DataTable("facturas")
        ' The reversal reads the invoice ids from an id_facturaPV column.
        tabla.Columns.Add("id_facturaPV")
        tabla.Rows.Add(incompleta)
        ' Reverses the incomplete invoice under cajero, which logs "Reverso de factura
        ' incompleta".
        FentabexToolsServiceClientInstance.Instancia.ReversarFacturasIncompletas(EmpresaH12.Empresa, tabla, cajero, "")

        Dim bitacora As New frmBitacoraEventos()
        Assert.Empty(Mensajes(Sub() bitacora.Show()))
        Dim eventos = Filas(Elemento(Of DataGridView)(bitacora, "DGVEntradaSalida"))
        ' Rows read as "...|user|event|detail|...", so each check matches the user, the event and
        ' the invoice number together.
        Assert.Contains(eventos, Function(x) x.Contains("|" & cajero & "|Factura emitida|Factura " & venta & "|"))
        Assert.Contains(eventos, Function(x) x.Contains("|" & cajero & "|Apertura de caja|"))
        Assert.Contains(eventos, Function(x) x.Contains("|" & cajero & "|Reverso de factura incompleta|Factura " & incompleta & "|"))

        ' Only the user's events of the day, narrowed by the text typed.
        Elemento(Of ComboBox)(bitacora, "CBCondicionVenta").SelectedValue = cajero
        Invocar(bitacora, "btn_mirar_Click", bitacora, EventArgs.Empty)
        eventos = Filas(Elemento(Of DataGridView)(bitacora, "DGVEntradaSalida"))
        ' cajero is new for this instance, so only its three events remain: the opening, the
        ' issued invoice and the reversal.
        Assert.Equal(3, eventos.Count)
        Assert.All(eventos, Sub(x) Assert.Contains("|" & cajero & "|", x))
        ' Typing the text filters the grid without another search.
        Elemento(Of TextBox)(bitacora, "txtCodProd").Text = "Reverso"
        eventos = Filas(Elemento(Of DataGridView)(bitacora, "DGVEntradaSalida"))
        ' Only the reversal matches "Reverso".
        Assert.Equal(1, eventos.Count)
        bitacora.Dispose()
    End Sub

End Class
