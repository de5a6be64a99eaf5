Imports ValraVo

''' <summary>
''' Area A12, credit accounts: a customer's invoice on credit is listed with its balance, an
''' instalment taken from its view lowers it, a payment larger than the balance is refused, the
''' overdue invoices are listed and the instalments appear in their history; the same for a
''' supplier's purchase on credit. Company 12 of the stand-in with its own user, register, products,
''' customer and supplier (codes end in a per-run suffix); the documents the screens list are made
''' with the stand-in's own sale and purchase operations.
''' </summary>
Public Class CreditosTests

    Private ReadOnly e12 As New EmpresaH12()

    Public Sub New()
        e12.Preparar()
    End Sub

    Private Shared Function Fila(grilla As DataGridView, columna As Integer, valor As Integer) As DataGridViewRow
        Return grilla.Rows.Cast(Of DataGridViewRow)().SingleOrDefault(Function(r) CInt(r.Cells(columna).Value) = valor)
    End Function

    <Fact>
    Public Sub FacturaACreditoSeListaConSuSaldoYUnAbonoLoBaja()
        Dim factura = e12.Venta(e12.Martillo, 2, "02", 1)          ' 2 x 1000 + 13% = 2260 owed

        Dim lista As New frmFacturaCreditoClientes()
        Assert.Empty(Mensajes(Sub() lista.Show()))
        Dim grilla = Elemento(Of DataGridView)(lista, "DGVEntradaSalida")
        Dim f = Fila(grilla, 0, factura)
        Assert.NotNull(f)
        Assert.Equal(2260D, CDec(f.Cells(13).Value))
        Assert.Equal(2260D, CDec(f.Cells(15).Value))

        ' Editar opens the invoice's view; Emitir there opens the payment screen: 1000 in cash.
        grilla.CurrentCell = f.Cells(0)
        Mensajes(Sub() Invocar(lista, "EditarToolStripMenuItem_Click", lista, EventArgs.Empty),
                 alAbrir:=Sub(dialogo)
                              If TypeOf dialogo Is frmFacturaVentaVer Then
                                  dialogo.BeginInvoke(New Action(Sub()
                                                                     Invocar(dialogo, "btnEmitir_Click", dialogo, EventArgs.Empty)
                                                                     ' The payment dialog's Hide() left it disabled under Mono (the program's
                                                                     ' idle handler enables it again before the user closes it).
                                                                     dialogo.Enabled = True
                                                                     dialogo.Close()
                                                                 End Sub))
                              ElseIf TypeOf dialogo Is frmFacturaFinalizarPago Then
                                  dialogo.BeginInvoke(New Action(Sub()
                                                                     EmpresaH12.PagarEfectivo(DirectCast(dialogo, frmFacturaFinalizarPago), "1000")
                                                                     Invocar(dialogo, "btn_volver_Click", dialogo, EventArgs.Empty)
                                                                 End Sub))
                              End If
                          End Sub)
        Assert.Equal(1000D, e12.Pagado(factura))

        ' The list reloads with the lower balance.
        f = Fila(Elemento(Of DataGridView)(lista, "DGVEntradaSalida"), 0, factura)
        Assert.Equal(1000D, CDec(f.Cells(14).Value))
        Assert.Equal(1260D, CDec(f.Cells(15).Value))
        lista.Dispose()

        ' The instalment is in the history of instalments, also when filtered by cash and the customer.
        Dim abonos As New frmAboClientesFactCredito()
        Assert.Empty(Mensajes(Sub() abonos.Show()))
        Dim filaAbono = Fila(Elemento(Of DataGridView)(abonos, "DGVEntradaSalida"), 0, factura)
        Assert.Equal(1000D, CDec(filaAbono.Cells("Monto Abono").Value))
        Assert.Equal(1260D, CDec(filaAbono.Cells("Saldo").Value))
        Elemento(Of ComboBox)(abonos, "txtFormaPago").SelectedValue = "Efectivo"
        Elemento(Of TextBox)(abonos, "txtCodProd").Text = e12.ClienteCredito
        Assert.NotNull(Fila(Elemento(Of DataGridView)(abonos, "DGVEntradaSalida"), 0, factura))
        Elemento(Of ComboBox)(abonos, "txtFormaPago").SelectedValue = "Tarjeta"
        Invocar(abonos, "btn_mirar_Click", abonos, EventArgs.Empty)
        Assert.Null(Fila(Elemento(Of DataGridView)(abonos, "DGVEntradaSalida"), 0, factura))
        abonos.Dispose()
    End Sub

    <Fact>
    Public Sub UnPagoMayorAlSaldoSeRechaza()
        Dim factura = e12.Venta(e12.Martillo, 1, "02", 1)          ' 1130 owed
        Dim ds = FentabexToolsServiceClientInstance.Instancia.ProcesoPagoFacturaCliente(EmpresaH12.Empresa, factura, "01", e12.ClienteCredito,
                    "001", "00001", "PRINCIPAL", "Efectivo", "José Crédito", "02", 1, "CRC", 1, 1130, 1130, 5000, "", "", EmpresaH12.Usuario)
        Assert.StartsWith("El monto del pago (5,000.00) no puede ser mayor al pendiente (1,130.00)", ds.Tables(0).Rows(0)("ErrorMessage").ToString())
        Assert.Equal(0D, e12.Pagado(factura))

        Dim lista As New frmFacturaCreditoClientes()
        Assert.Empty(Mensajes(Sub() lista.Show()))
        Assert.Equal(1130D, CDec(Fila(Elemento(Of DataGridView)(lista, "DGVEntradaSalida"), 0, factura).Cells(15).Value))
        lista.Dispose()
    End Sub

    <Fact>
    Public Sub LasFacturasVencidasSeListanYLasAlDiaNo()
        Dim vencida = e12.Venta(e12.Martillo, 1, "02", 1, diasAtras:=45)   ' one month of term, 45 days ago
        Dim alDia = e12.Venta(e12.Martillo, 1, "02", 1)
        Dim ochoDias = e12.Venta(e12.Martillo, 1, "02", 100, diasAtras:=10)  ' "8 Dias", 10 days ago

        Dim vencidas As New frmPagosVenClientes()
        Assert.Empty(Mensajes(Sub() vencidas.Show()))
        Dim grilla = Elemento(Of DataGridView)(vencidas, "DGVEntradaSalida")
        Dim f = Fila(grilla, 1, vencida)
        Assert.NotNull(f)
        Assert.True(CInt(f.Cells(0).Value) >= 14)                          ' days overdue
        Assert.Equal(1130D, CDec(f.Cells(16).Value))
        Assert.Null(Fila(grilla, 1, alDia))
        Assert.Equal(2, CInt(Fila(grilla, 1, ochoDias).Cells(0).Value))

        ' Filtered by dates that include it and by the customer's identification.
        Elemento(Of DateTimePicker)(vencidas, "DTPFechaIni").Value = Date.Today.AddDays(-60)
        Elemento(Of DateTimePicker)(vencidas, "DTPFechaFin").Value = Date.Today
        Elemento(Of ComboBox)(vencidas, "CbMoneda").SelectedValue = "CRC"
        Elemento(Of TextBox)(vencidas, "txtCodProd").Text = e12.ClienteCredito
        grilla = Elemento(Of DataGridView)(vencidas, "DGVEntradaSalida")
        Assert.Equal(2, grilla.Rows.Count)
        Assert.Equal("2,260.00", Elemento(Of Label)(vencidas, "lblVVTotalVentaNeta").Text)
        vencidas.Dispose()
    End Sub

    <Fact>
    Public Sub CompraACreditoSeListaSeAbonaYVencidaSeLista()
        Dim compra = e12.Compra(e12.Martillo, 2, 500, 1, diasAtras:=45)    ' 2 x 500 + 13% = 1130, one month, 45 days ago
        Dim ochoDias = e12.Compra(e12.Martillo, 1, 500, 100, diasAtras:=30) ' "8 Dias", 30 days ago: 22 days late

        Dim lista As New frmFacturaCreditoProveedores()
        Assert.Empty(Mensajes(Sub() lista.Show()))
        Dim f = Fila(Elemento(Of DataGridView)(lista, "DGVEntradaSalida"), 0, compra)
        Assert.Equal(1130D, CDec(f.Cells(12).Value))
        Assert.Equal(1130D, CDec(f.Cells(14).Value))
        lista.Dispose()

        ' An instalment of 300 from the purchase's payment screen (frmFacturaCompraVer's service call).
        FentabexToolsServiceClientInstance.Instancia.ProcesoPagoFacturaProveedores(EmpresaH12.Empresa, compra, "02", e12.Proveedor, "001", "00001",
                    "PRINCIPAL", "Efectivo", "Distribuidora h12", "02", 1, "CRC", 1, 1130, 1130, 300, "", "", EmpresaH12.Usuario)

        lista = New frmFacturaCreditoProveedores()
        Assert.Empty(Mensajes(Sub() lista.Show()))
        f = Fila(Elemento(Of DataGridView)(lista, "DGVEntradaSalida"), 0, compra)
        Assert.Equal(300D, CDec(f.Cells(13).Value))
        Assert.Equal(830D, CDec(f.Cells(14).Value))
        lista.Dispose()

        Dim abonos As New frmAboProveedoresFactCredito()
        Assert.Empty(Mensajes(Sub() abonos.Show()))
        Assert.Equal(300D, CDec(Fila(Elemento(Of DataGridView)(abonos, "DGVEntradaSalida"), 0, compra).Cells("Monto Abono").Value))
        abonos.Dispose()

        Dim vencidas As New frmPagosVenProvee()
        Assert.Empty(Mensajes(Sub() vencidas.Show()))
        f = Fila(Elemento(Of DataGridView)(vencidas, "DGVEntradaSalida"), 1, compra)
        Assert.Equal(DateDiff(DateInterval.Day, Date.Today.AddDays(-45).AddMonths(1), Date.Today), CLng(f.Cells(0).Value))
        Assert.Equal(830D, CDec(f.Cells(16).Value))
        ' Añadir abono opens its view, with the day it fell due.
        f = Fila(Elemento(Of DataGridView)(vencidas, "DGVEntradaSalida"), 1, ochoDias)
        Assert.Equal(22, CInt(f.Cells(0).Value))
        f.DataGridView.CurrentCell = f.Cells(1)
        Dim vence = ""
        Mensajes(Sub() Invocar(vencidas, "AñadirAbonoToolStripMenuItem_Click", vencidas, EventArgs.Empty),
                 alAbrir:=Sub(vista)
                              vence = Elemento(Of Label)(vista, "lblfechaPago").Text & " " & Elemento(Of Label)(vista, "lbldias").Text
                              vista.BeginInvoke(New Action(AddressOf vista.Close))
                          End Sub)
        Assert.Equal(Date.Today.AddDays(-22).ToString("dd/MM/yyyy") & " 22", vence)
        vencidas.Dispose()
    End Sub

    ''' <summary>
    ''' From the program's start: the user signs in and opens, from the main menu, every screen of the
    ''' credit accounts, customers' notes, incomplete documents and reports; each loads its list.
    ''' </summary>
    <Fact>
    Public Sub DesdeElMenuPrincipalSeAbrenLasPantallasDeCreditosNotasIncompletosYReportes()
        Dim factura = e12.Venta(e12.Martillo, 1, "02", 1)
        Dim compra = e12.Compra(e12.Martillo, 1, 500, 100, diasAtras:=30)  ' "8 Dias", 30 days ago
        Consultar("UPDATE accesos SET activo = 0 WHERE activo = 1 AND id_cliente_ws = 12")
        Consultar("UPDATE usuarios SET password = 'clave12' WHERE id_cliente_ws = 12 AND usuario = @p0", EmpresaH12.Usuario)
        Dim entradas As New Dictionary(Of String, Type) From {
            {"PagarFacturaPendienteToolStripMenuItem1", GetType(frmFacturaCreditoClientes)}, {"AbonosFacturasCreditoToolStripMenuItem1", GetType(frmAboClientesFactCredito)},
            {"CobrosVencidosToolStripMenuItem", GetType(frmPagosVenClientes)}, {"PagarFacturaPendienteToolStripMenuItem", GetType(frmFacturaCreditoProveedores)},
            {"AbonosFacturasCreditoToolStripMenuItem", GetType(frmAboProveedoresFactCredito)}, {"PagosVencidosToolStripMenuItem", GetType(frmPagosVenProvee)},
            {"CrearNotaCreditoToolStripMenuItem", GetType(frmNCClientes)}, {"VerNotasCreditoToolStripMenuItem", GetType(frmHistNCClientes)},
            {"CrearNotaDebitoToolStripMenuItem", GetType(frmNDClientes)}, {"VerNotasDebitoToolStripMenuItem", GetType(frmHistNDClientes)},
            {"AnularNotaCreditoToolStripMenuItem", GetType(frmNDClientesDeNC)},
            {"FacturasIncompletasToolStripMenuItem", GetType(frmFacturasIncompletas)}, {"FacturasCompraReverzarToolStripMenuItem", GetType(frmFacturasCompraIncompletas)},
            {"NotasCreditoIncompletasToolStripMenuItem", GetType(frmNCIncompletasClientes)}, {"NotasDebitoIncompletasToolStripMenuItem", GetType(frmNDIncompletasClientes)},
            {"NotasCreditoToolStripMenuItem", GetType(frmNCIncompletasProveedor)}, {"NotasDebitoToolStripMenuItem", GetType(frmNDIncompletasProveedor)},
            {"GeneralToolStripMenuItem", GetType(frmResumenMovimientos)}, {"DetalleToolStripMenuItem", GetType(frmResumenMovimientosDetalles)},
            {"EspecificoToolStripMenuItem", GetType(frmResumenMovimientosEspecifico)},
            {"RelaciónVentaVendedorToolStripMenuItem", GetType(frmResumenMovimientosEspecificoRelacionVentaVendedor)},
            {"ImpServicioToolStripMenuItem", GetType(frmReporImpServicio)}, {"ImpServicioRelaciónVentaVendedorToolStripMenuItem", GetType(frmReporImpServicioRelacionVentaVendedor)},
            {"FacturasPorAfiliadoToolStripMenuItem", GetType(frmReporteFacturasAfiliado)}, {"ProrrataPreeliminarToolStripMenuItem", GetType(frmReporteProrrataPreeliminar)},
            {"BitacoraEventosToolStripMenuItem", GetType(frmBitacoraEventos)}}
        Dim abiertas As New List(Of String)
        Dim creditoListaLaFactura = False
        Dim vencidaLaCompra = False
        Dim login As New Login()
        Elemento(Of TextBox)(login, "txtclienteWS").Text = CStr(EmpresaH12.Empresa)
        Elemento(Of TextBox)(login, "txtuser").Text = EmpresaH12.Usuario
        Elemento(Of TextBox)(login, "txtpass").Text = "clave12"
        Dim textos = Mensajes(Sub() Invocar(login, "BTNIncioSesion_Click", login, EventArgs.Empty), DialogResult.Yes,
                              Sub(f)
                                  If TypeOf f Is frmResumenMovimientosEspecificoRelacionVentaVendedor Then
                                      ' The one report the menu opens as a dialog.
                                      abiertas.Add("RelaciónVentaVendedorToolStripMenuItem")
                                      f.BeginInvoke(New Action(AddressOf f.Close))
                                  ElseIf TypeOf f Is MenuPrincipal Then
                                      f.BeginInvoke(New Action(Sub()
                                                                   For Each entrada In entradas
                                                                       Dim antes = Application.OpenForms.Cast(Of Form)().ToList()
                                                                       Invocar(f, entrada.Key & "_Click", f, EventArgs.Empty)
                                                                       Dim nueva = Application.OpenForms.Cast(Of Form)().Except(antes).SingleOrDefault(Function(x) x.GetType() Is entrada.Value)
                                                                       If nueva IsNot Nothing AndAlso nueva.Visible Then abiertas.Add(entrada.Key)
                                                                       If TypeOf nueva Is frmFacturaCreditoClientes Then
                                                                           creditoListaLaFactura = Elemento(Of DataGridView)(nueva, "DGVEntradaSalida").Rows.Cast(Of DataGridViewRow)().Any(Function(r) CInt(r.Cells(0).Value) = factura)
                                                                       End If
                                                                       If TypeOf nueva Is frmPagosVenProvee Then
                                                                           vencidaLaCompra = Elemento(Of DataGridView)(nueva, "DGVEntradaSalida").Rows.Cast(Of DataGridViewRow)().Any(Function(r) CInt(r.Cells(1).Value) = compra AndAlso CInt(r.Cells(0).Value) = 22)
                                                                       End If
                                                                       If nueva IsNot Nothing Then nueva.Dispose()
                                                                   Next
                                                                   f.Close()
                                                               End Sub))
                                  End If
                              End Sub)
        login.Dispose()
        Assert.Equal(entradas.Keys.ToList(), abiertas)
        Assert.True(creditoListaLaFactura)
        Assert.True(vencidaLaCompra)
        Assert.Contains("MENSAJE: Gracias por Utilizar sistema de Lantadex , Bendiciones", textos)
    End Sub

End Class

''' <summary>
''' Company 12 of the stand-in for the tests of areas A12, A13, A15 and A17 (h12): its user with an
''' open register, two products, a customer with credit and a supplier, the program's session set
''' to them, and helpers that make saved sales and purchases with the stand-in's own operations.
''' </summary>
Public Class EmpresaH12

    Public Const Empresa As Integer = 12
    Public Const Usuario As String = "h12admin"
    Public ReadOnly Sufijo As String = DateTime.Now.ToString("HHmmssfff")
    Public ReadOnly Martillo As String = "MA" & Sufijo
    Public ReadOnly Clavos As String = "CL" & Sufijo
    Public ReadOnly ClienteCredito As String = "3" & Sufijo.Substring(0, 8)
    Public ReadOnly Proveedor As String = "31" & Sufijo
    Private ReadOnly variables As Type = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")

    Private Shared reactivando As Boolean

    Private Shared Sub ReactivarFormularios(sender As Object, e As EventArgs)
        Dim formas = Application.OpenForms.Cast(Of Form)().ToList()
        Dim desde = 0
        For i = 0 To formas.Count - 1
            If formas(i).Modal AndAlso formas(i).Visible Then desde = i
        Next
        For i = desde To formas.Count - 1
            If Not formas(i).Enabled Then formas(i).Enabled = True
        Next
    End Sub

    Public Sub Preparar()
        ' Under Mono a service call made while the Windows Forms synchronization context is installed
        ' may never return; the program's start turns it off the same way.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture("en-US")
        ' As the program's start does under Mono (My/MyApplicationMono.vb): a dialog that ends with
        ' Hide() leaves the other forms disabled, so they are enabled again when the program is idle.
        If Not reactivando Then
            AddHandler Application.Idle, AddressOf ReactivarFormularios
            reactivando = True
        End If

        Consultar("INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, telefono, conexiones_permitidas, codigo_actividad, fecha_vencimiento) " &
                  "VALUES (12, 'Comercial Créditos h12 S.A.', '3101000012', 'h12@example.test', '22220012', 5, '523601', DATE_ADD(CURDATE(), INTERVAL 365 DAY))")
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, nombre_impresora) VALUES (12, 'PRINCIPAL', '001', '00001', 'TICKETS')")
        Consultar("INSERT IGNORE INTO usuarios (id_cliente_ws, usuario, password, nombre, rol, nom_localizacion) VALUES (12, @p0, 'x', 'Ana Admin', '01', 'PRINCIPAL')", Usuario)
        Consultar("INSERT IGNORE INTO cuentas_formas_pago (id_cliente_ws, nom_formaPago, medio_pago) VALUES (12, 'Efectivo', '01'), (12, 'Tarjeta', '02')")
        If Consultar("SELECT fn_caja_abierta(12, @p0)", Usuario) Is DBNull.Value Then
            Consultar("DELETE FROM cajas_diarias WHERE id_cliente_ws = 12 AND usuario = @p0 AND fecha_cierre IS NULL", Usuario)
            Consultar("CALL ProcesoAperturaCaja(12, '001', '00001', 'PRINCIPAL', 0, @p0, '')", Usuario)
        ElseIf CLng(Consultar("SELECT COUNT(*) FROM cajas_diarias WHERE id_cliente_ws = 12 AND usuario = @p0 AND fecha_cierre IS NULL AND DATE(fecha_apertura) < CURDATE()", Usuario)) > 0 Then
            ' A register left open on an earlier day asks for the daily closing: start today's.
            Consultar("UPDATE cajas_diarias SET fecha_cierre = NOW() WHERE id_cliente_ws = 12 AND usuario = @p0 AND fecha_cierre IS NULL", Usuario)
            Consultar("CALL ProcesoAperturaCaja(12, '001', '00001', 'PRINCIPAL', 0, @p0, '')", Usuario)
        End If
        ' Two products with VAT 13%, a customer with 100,000 of credit and a supplier.
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, existencia_actual, precio_venta, precio_venta2, precio_venta3, activo) " &
                  "VALUES (12, @p0, 'PRINCIPAL', 'Martillo de acero', 50, 1000, 900, 800, '1'), (12, @p1, 'PRINCIPAL', 'Caja de clavos', 100, 2500, 0, 0, '1')", Martillo, Clavos)
        Consultar("INSERT INTO productos_pv_impuestos (id_cliente_ws, codigo_producto, id_impuesto, codigo_tarifa_iva, activo) VALUES (12, @p0, '01', '08', 'S'), (12, @p1, '01', '08', 'S')", Martillo, Clavos)
        Consultar("INSERT INTO clientes (id_cliente_ws, id_tipo_identificacion, identificacion_cliente, nombre, apellidos, activo, descuento, limite_credito, credito_activo, precio_venta_default, fecha_registro) " &
                  "VALUES (12, '01', @p0, 'José', 'Crédito Mora', 1, 0, 100000, 1, '1', NOW())", ClienteCredito)

        For Each par In {({"id_cliente_ws", Empresa}), ({"Usuario", Usuario}), ({"NombreUsuario", "Ana Admin"}), ({"UsuarioRol", "01"}),
                         ({"UsuarioSucursal", "001"}), ({"UsuarioTerminal", "00001"}), ({"UsuarioUbicacion", "PRINCIPAL"}),
                         ({"NombreImpresora", "TICKETS"}), ({"TamanoPapel", "80"}), ({"MonedaGlobal", "CRC"}), ({"MonedaLocal", "CRC"}),
                         ({"UsuarioRegimen", "Tradicional"}), ({"RolCambioCreditoCliente", ""}), ({"CambioPrecioSinImpuesto", "0"}),
                         ({"CodigoActividadEconomicaLocal", "523601"}), ({"ModoConexion", "CONEXION"}), ({"TarifaTipoCambioMonedaGlobal", ""})}
            variables.GetField(CStr(par(0))).SetValue(Nothing, par(1))
        Next
        ' The search dialogs give the focus back to the main menu (by its name) when they close.
        If Application.OpenForms("MenuPrincipal") Is Nothing Then
            Dim menu As New Form() With {.Name = "MenuPrincipal", .ShowInTaskbar = False}
            menu.Show()
        End If
        ' Printing goes to a stand-in "lp" first on the PATH that keeps what it gets.
        Dim carpeta = IO.Path.Combine(IO.Path.GetTempPath(), "valravo-h12-lp")
        IO.Directory.CreateDirectory(carpeta)
        Dim lp = IO.Path.Combine(carpeta, "lp")
        If Not IO.File.Exists(lp) Then
            IO.File.WriteAllText(lp, "#!/bin/sh" & vbLf & "cat >> """ & IO.Path.Combine(carpeta, "impreso.txt") & """" & vbLf)
            Process.Start("chmod", "+x " & lp).WaitForExit()
        End If
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(carpeta) Then
            Environment.SetEnvironmentVariable("PATH", carpeta & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
    End Sub

    ''' <summary>
    ''' A saved sale to the credit customer ('' = a walk-in customer): a line of a product, the sale
    ''' condition and term in months; diasAtras moves its emission back. Answers its number.
    ''' </summary>
    Public Function Venta(codigo As String, cantidad As Decimal, condicion As String, plazo As Integer, Optional diasAtras As Integer = 0,
                          Optional cliente As String = Nothing, Optional afiliado As String = Nothing, Optional usuarioVenta As String = Usuario) As Integer
        Dim numero = Abrir(usuarioVenta)
        Linea(numero, codigo, cantidad)
        Dim ident = If(cliente, ClienteCredito)
        Consultar("CALL ProcesoFacturasPV(12, @p0, '0', IF(@p1 = '', '', '01'), @p1, '001', '00001', 'PRINCIPAL', IF(@p1 = '', '', 'José Crédito Mora'), @p2, @p3, '01', 'CRC', 1, '', 'S', @p4, '523601', '', @p5)",
                  numero, ident, condicion, plazo, If(afiliado, ""), usuarioVenta)
        If diasAtras > 0 Then
            Consultar("UPDATE facturas_pv SET fecha_emision = DATE_SUB(NOW(), INTERVAL @p1 DAY) WHERE id_facturaPV = @p0", numero, diasAtras)
        End If
        Return numero
    End Function

    ''' <summary>An invoice opened by the sale screen and not saved yet (estado TEMPORAL).</summary>
    Public Function Abrir(Optional usuarioVenta As String = Usuario) As Integer
        Return CInt(Consultar("CALL ProcesoFacturasPV(12, 0, '0', '', '', '001', '00001', 'PRINCIPAL', '', '01', 0, '01', 'CRC', 1, '', 'N', NULL, '523601', '', @p0)", usuarioVenta))
    End Function

    Public Sub Linea(numero As Integer, codigo As String, cantidad As Decimal)
        Consultar("CALL ProcesoDetalleFacturasPVConExoneracionPrecioExtra(12, @p0, @p1, 'PRINCIPAL', @p2, 0, 0, '0', 0, '', '', '', 0, '', '1', @p3, '')",
                  numero, codigo, cantidad, Usuario)
    End Sub

    ''' <summary>
    ''' A saved purchase on credit from the supplier: a line of a product at a price without tax, the
    ''' term in months; diasAtras moves its emission back. Answers its number.
    ''' </summary>
    Public Function Compra(codigo As String, cantidad As Decimal, precio As Decimal, plazo As Integer, Optional diasAtras As Integer = 0,
                           Optional usuarioCompra As String = Usuario) As Integer
        Dim numero = AbrirCompra(usuarioCompra)
        Consultar("CALL ProcesoDetalleFacturasCompra(12, @p0, @p1, 'PRINCIPAL', @p2, @p3, 0, '02', @p4, '')", numero, codigo, cantidad, precio, usuarioCompra)
        Consultar("CALL ProcesoFacturasCompra(12, @p0, '0', '02', @p1, '001', '00001', 'PRINCIPAL', 'Distribuidora h12', '02', @p2, '01', 'CRC', 1, '', 'S', '514901', '', @p3)",
                  numero, Proveedor, plazo, usuarioCompra)
        If diasAtras > 0 Then
            Consultar("UPDATE facturas_compra SET fecha_emision = DATE_SUB(NOW(), INTERVAL @p1 DAY) WHERE id_facturaPV = @p0", numero, diasAtras)
        End If
        Return numero
    End Function

    Public Function AbrirCompra(Optional usuarioCompra As String = Usuario) As Integer
        Return CInt(Consultar("CALL ProcesoFacturasCompra(12, 0, '0', '', '', '001', '00001', 'PRINCIPAL', '', '', 0, '', '', 0, '', 'N', '', '', @p0)", usuarioCompra))
    End Function

    Public Function Pagado(numero As Integer) As Decimal
        Return CDec(Consultar("SELECT a07_pagado_factura(12, @p0)", numero))
    End Function

    Public Function Pendiente(numero As Integer) As Decimal
        Return CDec(Consultar("SELECT a07_pendiente_factura(12, @p0)", numero))
    End Function

    Public Function Existencia(codigo As String) As Decimal
        Return CDec(Consultar("SELECT existencia_actual FROM productos_pv WHERE id_cliente_ws = 12 AND codigo_producto = @p0", codigo))
    End Function

    ''' <summary>Types what the customer hands over in cash (Enter works out the change) and pays.</summary>
    Public Shared Sub PagarEfectivo(pago As frmFacturaFinalizarPago, monto As String)
        Elemento(Of ComboBox)(pago, "txtFormaPago").SelectedValue = "Efectivo"
        Dim montoCliente = Elemento(Of TextBox)(pago, "txtmontocliente")
        montoCliente.Text = monto
        Invocar(pago, "txtmontocliente_KeyPress", montoCliente, New KeyPressEventArgs(ChrW(Keys.Enter)))
        Invocar(pago, "btn_pago_ClickAsync", pago, EventArgs.Empty)
    End Sub

End Class
