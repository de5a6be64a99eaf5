Imports System.IO
Imports ValraVo

''' <summary>
''' Area A08, other sales screens: the invoice in dollars at the stored exchange rate, the sale on
''' the scale screen priced from the weight the scale answers (stubs/Romana, a pseudo-terminal
''' answering as the scale does; the test process must run with LD_PRELOAD of its
''' liblineasmodem.so, as tests/run sets it), the price look-up and the product search across
''' locations.
''' </summary>
Public Class OtrasVentasTests

    Private Const Empresa As Integer = 9
    Private Const Cajero As String = "cajeromonedas"
    Private ReadOnly sufijo As String = DateTime.Now.ToString("HHmmssfff")
    Private ReadOnly variables As Type = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")

    Public Sub New()
        ' Mono's WCF client can wait forever for a reply under the WinForms synchronization context.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        variables.GetField("id_cliente_ws").SetValue(Nothing, Empresa)
        variables.GetField("Usuario").SetValue(Nothing, "admin")
        variables.GetField("UsuarioUbicacion").SetValue(Nothing, "PRINCIPAL")
        Consultar("INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, conexiones_permitidas, fecha_vencimiento) VALUES (9, 'Restaurante Prueba', '3101000009', 'resto@example.test', 5, DATE_ADD(CURDATE(), INTERVAL 365 DAY))")
        ' A product with a 10% discount of its own and VAT 13%, at two locations.
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, existencia_actual, precio_venta, precio_venta2, activo) VALUES (9, @p0, 'PRINCIPAL', @p1, 7, 10000, 9500, 'S'), (9, @p0, 'BODEGA', @p1, 30, 10000, 9500, 'S')",
                  "QUE" & sufijo, "Queso tierno " & sufijo)
        Consultar("INSERT INTO productos_pv_impuestos (id_cliente_ws, codigo_producto, id_impuesto, codigo_tarifa_iva, activo) VALUES (9, @p0, '01', '08', 'S')", "QUE" & sufijo)
        Consultar("INSERT INTO productos_pv_descuentos (id_cliente_ws, codigo_producto, id_descuento, tarifa_descuento, activo) VALUES (9, @p0, 'D1', 10, 'S')", "QUE" & sufijo)
    End Sub

    ''' <summary>
    ''' Signs in through Login as a cashier of company 9 (register of today open, the scale on port 3,
    ''' today's dollar rate 512.35), clicks the menu entry and runs usar on the screen it opens; the
    ''' payment screen is paid in cash with what it asks. Then signs out. Returns the messages shown.
    ''' </summary>
    Private Function DesdeElMenu(opcion As String, usar As Action(Of Form)) As List(Of String)
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, nombre_impresora) VALUES (9, 'PRINCIPAL', '001', '00001', 'TICKETS')")
        Consultar("INSERT INTO usuarios (id_cliente_ws, usuario, password, nombre, rol, nom_localizacion, protocolo, portname, baudrate, parity, stopbits) " &
                  "VALUES (9, @p0, 'monedas123', 'Carlos Cajero', '03', 'PRINCIPAL', '1', '3', '9600', 'None', '1') ON DUPLICATE KEY UPDATE password = 'monedas123'", Cajero)
        Consultar("INSERT IGNORE INTO cuentas_formas_pago (id_cliente_ws, nom_formaPago, medio_pago) VALUES (9, 'Efectivo', '01')")
        Consultar("DELETE FROM cajas_diarias WHERE id_cliente_ws = 9 AND usuario = @p0", Cajero)
        Consultar("CALL ProcesoAperturaCaja(9, '001', '00001', 'PRINCIPAL', 0, @p0, '')", Cajero)
        Consultar("INSERT INTO tipos_cambio (id_cliente_ws, codigo, fecha, compra, venta) VALUES (9, 'USD', CURDATE(), 500, 512.35) ON DUPLICATE KEY UPDATE compra = 500, venta = 512.35")
        ' A program just started has no scale settings yet (they are read from the user's).
        For Each campo In {"VG_protocolo", "VG_portname", "VG_baudrate", "VG_parity", "VG_stopbits"}
            variables.GetField(campo).SetValue(Nothing, "")
        Next
        variables.GetField("ActividadesEconomicasClienteWs").SetValue(Nothing, New DataTable("table"))

        Dim textos As New List(Of String)
        Dim fallo = ConElMenu("9", Cajero, "monedas123",
            Sub(menu)
                Try
                    textos.AddRange(Mensajes(Sub()
                                                 Dim antes = Application.OpenForms.Cast(Of Form).ToList()
                                                 Elemento(Of ToolStripMenuItem)(menu, opcion).PerformClick()
                                                 Dim pantalla = Application.OpenForms.Cast(Of Form).Except(antes).Single()
                                                 usar(pantalla)
                                                 pantalla.Dispose()
                                             End Sub, DialogResult.Yes,
                                             Sub(f)
                                                 If TypeOf f Is frmFacturaFinalizarPago Then
                                                     f.BeginInvoke(New Action(Sub()
                                                                                  Dim pago = DirectCast(f, frmFacturaFinalizarPago)
                                                                                  VentasTests.PagarEfectivo(pago, Elemento(Of Label)(pago, "lblpendite").Text.Replace(",", ""))
                                                                                  Invocar(pago, "btn_volver_Click", pago, EventArgs.Empty)
                                                                              End Sub))
                                                 End If
                                             End Sub))
                Finally
                    ' The payment screen ends with Hide(), which under Mono leaves the menu disabled; the
                    ' program's start enables it again when idle.
                    menu.Enabled = True
                End Try
                textos.AddRange(Mensajes(Sub() menu.Close(), DialogResult.Yes))
            End Sub)
        If fallo IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(fallo).Throw()
        Return textos
    End Function

    <Fact>
    Public Sub FacturaEnDolaresAlTipoDeCambioGuardado()
        Dim documento As String = Nothing
        Dim textos = DesdeElMenu("PantallaOtrasMonedasToolStripMenuItem",
            Sub(frm)
                documento = Elemento(Of TextBox)(frm, "txtDocu").Text
                Elemento(Of ComboBox)(frm, "txtmondeda").SelectedValue = "USD"
                Invocar(frm, "txtmondeda_SelectionChangeCommitted", frm, EventArgs.Empty)
                Assert.Equal("512.35", Elemento(Of TextBox)(frm, "txttipocambio").Text)

                ' Two cheeses at 10,000 with their 10% discount and VAT 13%: 20,340 colones, 39.70 dollars.
                Elemento(Of TextBox)(frm, "txtcodpro").Text = "QUE" & sufijo
                Elemento(Of TextBox)(frm, "txtCantidad").Text = "2"
                Invocar(frm, "btn_agregarPro_Click", frm, EventArgs.Empty)
                Assert.Equal("20,340.00", Elemento(Of Label)(frm, "lbltotaltotal").Text)
                Assert.Equal("USD", Elemento(Of Label)(frm, "lblmonedaExtrangera").Text)
                Assert.Equal("39.70", Elemento(Of Label)(frm, "lbltotaltotalOM").Text)
                Invocar(frm, "btnEmitir_Click", frm, EventArgs.Empty)
            End Sub)
        Assert.Equal({"Desea Cerrar la Sesión?", "MENSAJE: Gracias por Utilizar sistema de Lantadex , Bendiciones"}, textos)
        Assert.Equal("GUARDADA", Consultar("SELECT estado FROM facturas_pv WHERE id_facturaPV = @p0", documento))
        Assert.Equal("USD", Consultar("SELECT id_moneda FROM facturas_pv WHERE id_facturaPV = @p0", documento))
        Assert.Equal(512.35D, CDec(Consultar("SELECT tipo_cambio FROM facturas_pv WHERE id_facturaPV = @p0", documento)))
        Assert.Equal(20340D, CDec(Consultar("SELECT SUM(monto) FROM pagos_facturas_pv WHERE id_facturaPV = @p0", documento)))
    End Sub

    <Fact>
    Public Sub ConsultaDePreciosMuestraPrecioDescuentoImpuestoYLogo()
        ' The company's logo is an image the stand-in serves.
        Consultar("UPDATE clientes_ws SET logo = 'http://127.0.0.1:8734/imagenes/cuentas_fentabex.png' WHERE id_cliente_ws = 9")
        Dim textos = DesdeElMenu("ConsultaPreciosToolStripMenuItem",
            Sub(frm)
                Assert.NotNull(Elemento(Of PictureBox)(frm, "logoempresaclientes").Image)
                Assert.Equal("512.35", Elemento(Of TextBox)(frm, "txttipocambio").Text)
                Elemento(Of TextBox)(frm, "txtcodpro").Text = "QUE" & sufijo
                Invocar(frm, "btn_agregarPro_Click", frm, EventArgs.Empty)
                Assert.Equal("QUE" & sufijo, Elemento(Of Label)(frm, "lblcodpro").Text)
                Assert.Equal("10,000.00", Elemento(Of Label)(frm, "lblsubtotal1").Text)
                Assert.Equal("1,000.00", Elemento(Of Label)(frm, "lbldescuentos").Text)
                Assert.Equal("1,170.00", Elemento(Of Label)(frm, "lblimpuestos").Text)
                Assert.Equal("10,170.00", Elemento(Of Label)(frm, "lbltotaltotal").Text)
                Assert.Equal("19.85", Elemento(Of Label)(frm, "lbltotaltotalOM").Text)

                Elemento(Of TextBox)(frm, "txtcodpro").Text = "NOEXISTE" & sufijo
                Invocar(frm, "btn_agregarPro_Click", frm, EventArgs.Empty)
            End Sub)
        Assert.Equal("El Producto No Existe", textos(0))
    End Sub

    <Fact>
    Public Sub BusquedaDeProductoEnOtrasUbicaciones()
        Dim frm As New frmBusquedaProduOrdenesUbicacion()
        Assert.Empty(Mensajes(Sub() frm.CargarUsuarios(Empresa, "")))
        Dim buscar = Elemento(Of TextBox)(frm, "txtbuscar")
        buscar.Text = "Queso tierno " & sufijo
        Invocar(frm, "txtbuscar_KeyPress", buscar, New KeyPressEventArgs(ChrW(Keys.Enter)))
        Dim grilla = Elemento(Of DataGridView)(frm, "DGVCate")
        Assert.Equal(2, grilla.Rows.Count)
        Dim existencias = grilla.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(f) f.Cells("Localización").Value.ToString(), Function(f) CDec(f.Cells("Existencia").Value))
        Assert.Equal(7D, existencias("PRINCIPAL"))
        Assert.Equal(30D, existencias("BODEGA"))
        frm.Show()
        grilla.CurrentCell = grilla.Rows(1).Cells(0)
        frm.PasarseleccionadaFRMPrincipal()
        Assert.Equal("QUE" & sufijo, frm.valor)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub VentaEnLaRomanaConElPesoDeLaBalanzaYConCodigoVariable()
        ' A product sold by weight whose code fits a variable barcode (6 digits, no leading zero).
        Dim variable = "9" & sufijo.Substring(4)
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, existencia_actual, precio_venta, activo) VALUES (9, @p0, 'PRINCIPAL', 'Jamón por kilo', 20, 8000, 'S') " &
                  "ON DUPLICATE KEY UPDATE precio_venta = 8000, activo = 'S'", variable)
        Dim carpeta = Path.Combine(Path.GetTempPath(), "romana" & sufijo)
        Directory.CreateDirectory(carpeta)
        File.WriteAllText(Path.Combine(carpeta, "peso.txt"), "1.525")
        Dim guion = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "Romana", "romana.sh"))
        Dim romana = Process.Start(New ProcessStartInfo("bash", """" & guion & """ """ & carpeta & """ 3") With {.UseShellExecute = False})
        Dim anterior = Directory.GetCurrentDirectory()
        Dim documento As String = Nothing
        Try
            For i = 1 To 50
                If File.Exists(Path.Combine(carpeta, "COM3")) Then Exit For
                Threading.Thread.Sleep(200)
            Next
            ' The program opens port "COM3", which Mono takes as the path ./COM3.
            Directory.SetCurrentDirectory(carpeta)
            Dim textos = DesdeElMenu("PantallaCodigoVariablesToolStripMenuItem",
                Sub(frm)
                    documento = Elemento(Of TextBox)(frm, "txtDocu").Text
                    ' A typed code (SCV) weighed on the scale: 1.525 kg of cheese at 10,000 less 10%, VAT 13%.
                    Elemento(Of CheckBox)(frm, "ck_sinCovar").Checked = True
                    Elemento(Of TextBox)(frm, "txtcodpro").Text = "QUE" & sufijo
                    Invocar(frm, "btn_traerpeso_Click", frm, EventArgs.Empty)
                    Assert.Equal("1.525", Elemento(Of TextBox)(frm, "txtCantidad").Text)
                    Invocar(frm, "btn_agregarPro_Click", frm, EventArgs.Empty)
                    Assert.Equal("15,509.25", Elemento(Of Label)(frm, "lbltotaltotal").Text)

                    ' An unstable reading leaves the quantity alone.
                    File.WriteAllText(Path.Combine(carpeta, "peso.txt"), "INESTABLE")
                    Invocar(frm, "btn_traerpeso_Click", frm, EventArgs.Empty)
                    Assert.Equal("", Elemento(Of TextBox)(frm, "txtCantidad").Text)

                    ' A scanned variable barcode carries code and weight (0.750 kg of ham at 8,000,
                    ' VAT 13%); the bare product code is refused while SCV is off.
                    Elemento(Of TextBox)(frm, "txtcodpro").Text = variable
                    Invocar(frm, "btn_agregarPro_Click", frm, EventArgs.Empty)
                    Elemento(Of TextBox)(frm, "txtcodpro").Text = variable & "007500"
                    Invocar(frm, "btn_agregarPro_Click", frm, EventArgs.Empty)
                    Assert.Equal("22,289.25", Elemento(Of Label)(frm, "lbltotaltotal").Text)
                    Invocar(frm, "btnEmitir_Click", frm, EventArgs.Empty)
                End Sub)
            Assert.Equal({"ERROR: Peso insteable, vuelva a intentarlo.",
                          "EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR MARQUE LA CASILLA 'SCV'"},
                         textos.Take(2))
        Finally
            Directory.SetCurrentDirectory(anterior)
            romana.Kill()
            romana.WaitForExit()
        End Try
        Assert.Equal(0.75D, CDec(Consultar("SELECT cantidad FROM detalle_facturas_pv WHERE id_facturaPV = @p0 AND codigo_producto = @p1", documento, variable)))
        Assert.Equal("GUARDADA", Consultar("SELECT estado FROM facturas_pv WHERE id_facturaPV = @p0", documento))
        Assert.Equal(22289.25D, CDec(Consultar("SELECT SUM(monto) FROM pagos_facturas_pv WHERE id_facturaPV = @p0", documento)))
    End Sub

End Class
