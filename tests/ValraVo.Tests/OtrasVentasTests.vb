Imports System.IO
Imports ValraVo

''' <summary>
''' Area A08, other sales screens: the price look-up, the product search across locations and the
''' weight read from the scale (stubs/Romana, a pseudo-terminal answering as the scale does; the
''' test process must run with LD_PRELOAD of its liblineasmodem.so, as tests/run sets it).
''' </summary>
Public Class OtrasVentasTests

    Private Const Empresa As Integer = 9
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

    <Fact>
    Public Sub ConsultaDePreciosMuestraPrecioDescuentoEImpuesto()
        Dim frm As New frmConsultaPrecios()
        Elemento(Of TextBox)(frm, "txttipocambio").Text = "1.00"
        Elemento(Of TextBox)(frm, "txtcodpro").Text = "QUE" & sufijo
        Assert.Empty(Mensajes(Sub() Invocar(frm, "btn_agregarPro_Click", frm, EventArgs.Empty)))
        Assert.Equal("QUE" & sufijo, Elemento(Of Label)(frm, "lblcodpro").Text)
        Assert.Equal("10,000.00", Elemento(Of Label)(frm, "lblsubtotal1").Text)
        Assert.Equal("1,000.00", Elemento(Of Label)(frm, "lbldescuentos").Text)
        Assert.Equal("1,170.00", Elemento(Of Label)(frm, "lblimpuestos").Text)
        Assert.Equal("10,170.00", Elemento(Of Label)(frm, "lbltotaltotal").Text)

        Elemento(Of TextBox)(frm, "txtcodpro").Text = "NOEXISTE" & sufijo
        Assert.Equal({"El Producto No Existe"}, Mensajes(Sub() Invocar(frm, "btn_agregarPro_Click", frm, EventArgs.Empty)))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub BusquedaDeProductoEnOtrasUbicaciones()
        Dim frm As New frmBusquedaProduOrdenesUbicacion()
        Assert.Empty(Mensajes(Sub() frm.CargarUsuarios(Empresa, "")))
        Dim buscar = Elemento(Of TextBox)(frm, "txtbuscar")
        buscar.Text = "Queso tierno " & sufijo
        Invocar(frm, "txtbuscar_KeyPress", buscar, New KeyPressEventArgs(ChrW(13)))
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
    Public Sub PesoDeLaRomanaParaUnProductoDeCodigoVariable()
        variables.GetField("VG_protocolo").SetValue(Nothing, "1")
        variables.GetField("VG_portname").SetValue(Nothing, "3")
        variables.GetField("VG_baudrate").SetValue(Nothing, "9600")
        variables.GetField("VG_parity").SetValue(Nothing, "None")
        variables.GetField("VG_stopbits").SetValue(Nothing, "1")
        Dim carpeta = Path.Combine(Path.GetTempPath(), "romana" & sufijo)
        Directory.CreateDirectory(carpeta)
        File.WriteAllText(Path.Combine(carpeta, "peso.txt"), "1.525")
        Dim guion = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "Romana", "romana.sh"))
        Dim romana = Process.Start(New ProcessStartInfo("bash", """" & guion & """ """ & carpeta & """ 3") With {.UseShellExecute = False})
        Dim anterior = Directory.GetCurrentDirectory()
        Try
            For i = 1 To 50
                If File.Exists(Path.Combine(carpeta, "COM3")) Then Exit For
                Threading.Thread.Sleep(200)
            Next
            ' The program opens port "COM3", which Mono takes as the path ./COM3.
            Directory.SetCurrentDirectory(carpeta)
            Dim peso As String = Nothing
            Assert.Empty(Mensajes(Sub() peso = Utils.TraerPesoRomana("COM3")))
            Assert.Equal("1.525", peso)
            File.WriteAllText(Path.Combine(carpeta, "peso.txt"), "INESTABLE")
            Assert.Empty(Mensajes(Sub() peso = Utils.TraerPesoRomana("COM3")))
            Assert.Equal("ERROR", peso)
        Finally
            Directory.SetCurrentDirectory(anterior)
            romana.Kill()
            romana.WaitForExit()
        End Try
    End Sub

End Class
