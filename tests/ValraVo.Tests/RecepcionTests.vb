Imports System.IO
Imports ValraVo

''' <summary>
''' Electronic documents as a supplier (Distribuidora Centroamericana, 3101123456) sends them to the
''' company of account 1 (3101000001), each with a key of its own, as the received-documents and
''' tax-authority tests need them.
''' </summary>
Public Module DocumentosDePrueba

    Public Const CedulaEmpresa As String = "3101000001"
    Public Const CedulaProveedor As String = "3101123456"
    Public Const Buzon As String = "recepcion@comercialdemo.test"

    ''' <summary>
    ''' Holds the last number NumeroNuevo handed out. It is shared by every test that runs in the
    ''' same process, so numbers stay strictly increasing across tests.
    ''' </summary>
    Private ultimo As Long = 0

    ''' <summary>
    ''' A number not used before (10 digits), for consecutives and keys.
    ''' </summary>
    Public Function NumeroNuevo() As String
        ' Ticks divided by 10000 gives milliseconds. VB applies integer division before Mod, so
        ' Mod then keeps only the last ten digits of that millisecond count.
        Dim n = DateTime.Now.Ticks \ 10000 Mod 10000000000L
        ' Two calls within the same millisecond would give the same value, so the second one takes
        ' the previous number plus one. For example, if the last number was 0123456789 and n is
        ' the same, the result is 0123456790.
        If n <= ultimo Then n = ultimo + 1
        ultimo = n
        ' The format pads to exactly ten digits, so the consecutive built from this value in
        ' XmlProveedor keeps its fixed width.
        Return n.ToString("0000000000")
    End Function

    ''' <summary>
    ''' The key of a document: country, date, issuer (12), consecutive (20), situation, security code.
    ''' </summary>
    Public Function Clave(emisor As String, consecutivo As String) As String
        ' The parts have 3 + 6 + 12 + 20 + 1 + 8 characters, which makes a 50-character key when
        ' consecutivo has 20. For instance, emisor 3101123456 is padded to 003101123456. The date
        ' part uses today's date, so keys made on different days differ even with the same
        ' consecutive.
        Return "506" & DateTime.Now.ToString("ddMMyy") & emisor.PadLeft(12, "0"c) & consecutivo & "1" & "12345678"
    End Function

    ''' <summary>
    ''' A supplier's invoice (tipo 01) or credit note (03, referring to clave referencia) with two
    ''' lines: 10 units of codigo1 at 1000 less 5% and 13% VAT, 5 of codigo2 at 1200 with 1% VAT.
    ''' </summary>
    Public Function XmlProveedor(tipo As String, ByRef claveDocumento As String, codigo1 As String, codigo2 As String,
                                 Optional receptor As String = CedulaEmpresa, Optional referencia As String = "") As String
        ' Seven fixed characters, "1", the two-character tipo and a ten-digit NumeroNuevo make the
        ' 20-character consecutive that Clave expects. The new number makes both consecutive and
        ' key unique per call.
        Dim consecutivo = "0010000" & "1" & tipo & NumeroNuevo()
        ' The key goes back to the caller through ByRef, because the tests later look up database
        ' rows by this key.
        claveDocumento = Clave(CedulaProveedor, consecutivo)
        ' Only tipo "03" produces a credit-note root. Any other tipo produces an invoice root.
        Dim raiz = If(tipo = "03", "NotaCreditoElectronica", "FacturaElectronica")
        ' The reference block is added only when a referencia is given. An empty string leaves the
        ' document without one.
        Dim ref = If(referencia = "", "", "<InformacionReferencia><TipoDoc>01</TipoDoc><Numero>" & referencia &
                     "</Numero><FechaEmision>2026-12-14T10:30:00-06:00</FechaEmision><Codigo>03</Codigo><Razon>Devolución de mercadería</Razon></InformacionReferencia>")
        Return "<?xml version=""1.0"" encoding=""utf-8""?><" & raiz & " xmlns=""https://cdn.comprobanteselectronicos.go.cr/xml-schemas/v4.3/x"">" &
            "<Clave>" & claveDocumento & "</Clave><CodigoActividad>514901</CodigoActividad><NumeroConsecutivo>" & consecutivo & "</NumeroConsecutivo>" &
            "<FechaEmision>" & DateTime.Now.ToString("yyyy-MM-dd") & "T10:30:00-06:00</FechaEmision>" &
            "<Emisor><Nombre>DISTRIBUIDORA CENTROAMERICANA S.A.</Nombre><Identificacion><Tipo>02</Tipo><Numero>" & CedulaProveedor & "</Numero></Identificacion>" &
            "<CorreoElectronico>ventas@distribuidora.test</CorreoElectronico></Emisor>" &
            "<Receptor><Nombre>COMERCIAL DEMO S.A.</Nombre><Identificacion><Tipo>02</Tipo><Numero>" & receptor & "</Numero></Identificacion></Receptor>" &
            "<CondicionVenta>02</CondicionVenta><PlazoCredito>30</PlazoCredito><MedioPago>04</MedioPago><DetalleServicio>" &
            "<LineaDetalle><NumeroLinea>1</NumeroLinea><Codigo>2399999000000</Codigo><CodigoComercial><Tipo>01</Tipo><Codigo>" & codigo1 & "</Codigo></CodigoComercial>" &
            "<Cantidad>10</Cantidad><UnidadMedida>Unid</UnidadMedida><Detalle>Arroz 1kg</Detalle><PrecioUnitario>1000.00</PrecioUnitario><MontoTotal>10000.00</MontoTotal>" &
            "<Descuento><MontoDescuento>500.00</MontoDescuento><NaturalezaDescuento>Promo</NaturalezaDescuento></Descuento><SubTotal>9500.00</SubTotal>" &
            "<Impuesto><Codigo>01</Codigo><CodigoTarifa>08</CodigoTarifa><Tarifa>13.00</Tarifa><Monto>1235.00</Monto></Impuesto><MontoTotalLinea>10735.00</MontoTotalLinea></LineaDetalle>" &
            "<LineaDetalle><NumeroLinea>2</NumeroLinea><Codigo>2399999000001</Codigo><CodigoComercial><Tipo>01</Tipo><Codigo>" & codigo2 & "</Codigo></CodigoComercial>" &
            "<Cantidad>5</Cantidad><UnidadMedida>Unid</UnidadMedida><Detalle>Frijol 800g</Detalle><PrecioUnitario>1200.00</PrecioUnitario><MontoTotal>6000.00</MontoTotal>" &
            "<SubTotal>6000.00</SubTotal><Impuesto><Codigo>01</Codigo><CodigoTarifa>02</CodigoTarifa><Tarifa>1.00</Tarifa><Monto>60.00</Monto></Impuesto><MontoTotalLinea>6060.00</MontoTotalLinea></LineaDetalle>" &
            "</DetalleServicio><ResumenFactura><CodigoTipoMoneda><CodigoMoneda>CRC</CodigoMoneda><TipoCambio>1</TipoCambio></CodigoTipoMoneda>" &
            "<TotalMercanciasGravadas>16000.00</TotalMercanciasGravadas><TotalGravado>16000.00</TotalGravado><TotalVenta>16000.00</TotalVenta>" &
            "<TotalDescuentos>500.00</TotalDescuentos><TotalVentaNeta>15500.00</TotalVentaNeta><TotalImpuesto>1295.00</TotalImpuesto>" &
            "<TotalComprobante>16795.00</TotalComprobante></ResumenFactura>" & ref & "</" & raiz & ">"
    End Function

    ''' <summary>
    ''' Writes the XML to a uniquely named file in the temp folder and returns its path, because the
    ''' reception screens take a file path rather than XML text.
    ''' </summary>
    Public Function Archivo(xml As String) As String
        Dim ruta = Path.Combine(Path.GetTempPath(), "h19_" & NumeroNuevo() & ".xml")
        File.WriteAllText(ruta, xml)
        Return ruta
    End Function

    ''' <summary>
    ''' The session of the company's administrator at location PRINCIPAL, as the login leaves it.
    ''' Without the WinForms synchronization context, Mono's synchronous service calls made while a
    ''' screen loads cannot deadlock on the blocked UI thread.
    ''' </summary>
    Public Sub SesionAdministrador()
        ' This must run before any form or control is created on the thread; otherwise WinForms
        ' installs its own context when the first control appears.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' The session fields are set by reflection on the application's assembly. SetValue with
        ' Nothing as target means they are Shared fields, and GetField with no binding flags finds
        ' them only while they are public.
        Dim variables = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")
        variables.GetField("id_cliente_ws").SetValue(Nothing, 1)
        variables.GetField("Usuario").SetValue(Nothing, "admin")
        variables.GetField("UsuarioRol").SetValue(Nothing, "01")
        variables.GetField("UsuarioUbicacion").SetValue(Nothing, "PRINCIPAL")
        variables.GetField("UsuarioSucursal").SetValue(Nothing, "001")
        variables.GetField("UsuarioTerminal").SetValue(Nothing, "00001")
    End Sub

    ''' <summary>
    ''' Returns one text per grid row for the named column. Convert.ToString turns Nothing or DBNull
    ''' into an empty string, so empty cells appear as "" rather than failing.
    ''' </summary>
    Public Function Columna(grilla As DataGridView, nombre As String) As List(Of String)
        Return grilla.Rows.Cast(Of DataGridViewRow).Select(Function(f) Convert.ToString(f.Cells(nombre).Value)).ToList()
    End Function

    ''' <summary>
    ''' Returns the first row whose cell text equals valor. First throws when no row matches, which
    ''' makes the calling test fail at that point.
    ''' </summary>
    Public Function Fila(grilla As DataGridView, columna As String, valor As String) As DataGridViewRow
        Return grilla.Rows.Cast(Of DataGridViewRow).First(Function(f) Convert.ToString(f.Cells(columna).Value) = valor)
    End Function

End Module

''' <summary>
''' Area A19, received documents: confirming a supplier's electronic document from its XML (one, then
''' several), registering a loaded XML as a document to convert, reading the company's mailbox, the
''' received-documents screen and its invoice viewer (conversion into a purchase invoice), the
''' product matching and the reception report.
''' </summary>
Public Class RecepcionTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the administrator session and the cleared
    ''' synchronization context are set again before every test.
    ''' </summary>
    Public Sub New()
        SesionAdministrador()
    End Sub

    ''' <summary>
    ''' Shows the single-document reception form, fills the file, message type and detail, and runs
    ''' its Procesar handler. It returns the texts Mensajes gathers during that click, which the
    ''' tests compare with the expected dialog messages.
    ''' </summary>
    Private Shared Function Confirmar(archivoXml As String, tipoMensaje As String, detalle As String) As List(Of String)
        Dim frm As New frmDocumentosRecepcion()
        Mensajes(Sub() frm.Show())
        Elemento(Of TextBox)(frm, "txtArchivo").Text = archivoXml
        Elemento(Of ComboBox)(frm, "cmbTipoMensaje").SelectedValue = tipoMensaje
        Elemento(Of TextBox)(frm, "txtDetalleMensaje").Text = detalle
        Dim textos = Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty))
        frm.Close()
        Return textos
    End Function

    <Fact>
    Public Sub AceptaLaFacturaDeUnProveedorYEnviaLaConfirmacionAHacienda()
        Dim claveFactura As String = ""
        ' Message type "1" accepts the document. The confirmation consecutive is expected to carry
        ' 05 for this case.
        Dim textos = Confirmar(Archivo(XmlProveedor("01", claveFactura, "DC-A", "DC-B")), "1", "Mercadería recibida conforme")

        Assert.Single(textos)
        ' A single text is expected: the confirmation number followed by a note that the tax
        ' authority is still processing it.
        Assert.StartsWith("Confirmación 0010000105", textos(0))
        Assert.Contains("procesando", textos(0))
        Assert.Equal("1", Consultar("SELECT tipo_mensaje FROM recepcion_documentos WHERE clave = @p0", claveFactura))
        ' 16795 is the TotalComprobante that XmlProveedor writes, so the stored total comes from
        ' the XML summary.
        Assert.Equal(16795D, Convert.ToDecimal(Consultar("SELECT total_comprobante FROM recepcion_documentos WHERE clave = @p0", claveFactura)))
        ' The tax authority holds the reception message (05 = accepted) still without verdict.
        Assert.Equal("PENDIENTE", Consultar("SELECT estado FROM hacienda_documentos WHERE clave = @p0 AND id_tipo_documento = '05'", claveFactura))
        ' The stored confirmation XML must carry the chosen message type, 1.
        Assert.Contains("<Mensaje>1</Mensaje>", CStr(Consultar("SELECT comprobante_xml FROM recepcion_documentos WHERE clave = @p0", claveFactura)))
    End Sub

    <Fact>
    Public Sub UnArchivoQueNoEsComprobanteMuestraElErrorYNoConfirmaNada()
        ' Counts rows before the attempt, so the test can show that a non-invoice XML adds no row,
        ' whatever earlier tests left behind.
        Dim antes = Convert.ToInt64(Consultar("SELECT COUNT(*) FROM recepcion_documentos"))
        Dim textos = Confirmar(Archivo("<?xml version=""1.0""?><Nota><Texto>hola</Texto></Nota>"), "1", "x")
        ' The XML is well formed but has no invoice root. The test expects only the generic
        ' sending error, not a parse error.
        Assert.Equal({"Ha ocurrido un error enviando el documento a Tributación, por favor intente de nuevo."}, textos)
        Assert.Equal(antes, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM recepcion_documentos")))
    End Sub

    <Fact>
    Public Sub ConfirmaVariasFacturasALaVezUnaAceptadaYOtraRechazada()
        Dim clave1 As String = "", clave2 As String = ""
        ' The multiple-document form has numbered rows of file, message type and detail controls;
        ' rows 1 and 2 are filled here.
        Dim frm As New frmDocumentosRecepcionMultiples()
        Mensajes(Sub() frm.Show())
        Elemento(Of TextBox)(frm, "txtArchivo").Text = Archivo(XmlProveedor("01", clave1, "DC-A", "DC-B"))
        Elemento(Of ComboBox)(frm, "cmbTipoMensaje").SelectedValue = "1"
        Elemento(Of TextBox)(frm, "txtDetalleMensaje").Text = "Conforme"
        Elemento(Of TextBox)(frm, "txtArchivo2").Text = Archivo(XmlProveedor("01", clave2, "DC-A", "DC-B"))
        ' Message type "3" rejects the second invoice. Its confirmation is expected to carry 07
        ' instead of 05.
        Elemento(Of ComboBox)(frm, "cmbTipoMensaje2").SelectedValue = "3"
        Elemento(Of TextBox)(frm, "txtDetalleMensaje2").Text = "No se pidió"
        ' With several documents, no dialog is expected; each result is written to that row's
        ' label instead.
        Assert.Empty(Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty)))

        Assert.StartsWith("Confirmación 0010000105", Elemento(Of Label)(frm, "lblRespuesta").Text)
        Assert.StartsWith("Confirmación 0010000107", Elemento(Of Label)(frm, "lblRespuesta2").Text)
        Assert.Equal("1", Consultar("SELECT tipo_mensaje FROM recepcion_documentos WHERE clave = @p0", clave1))
        Assert.Equal("3", Consultar("SELECT tipo_mensaje FROM recepcion_documentos WHERE clave = @p0", clave2))

        ' A third file in the next free row and Procesar again: only that one is sent, the two
        ' confirmed before are not confirmed a second time.
        Dim clave3 As String = ""
        ' Keeps the first row's answer so the test can show that the second Procesar leaves
        ' already confirmed rows untouched.
        Dim respuesta1 = Elemento(Of Label)(frm, "lblRespuesta").Text
        Elemento(Of TextBox)(frm, "txtArchivo3").Text = Archivo(XmlProveedor("01", clave3, "DC-A", "DC-B"))
        Elemento(Of ComboBox)(frm, "cmbTipoMensaje3").SelectedValue = "1"
        Elemento(Of TextBox)(frm, "txtDetalleMensaje3").Text = "Conforme"
        Assert.Empty(Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty)))
        For Each claveAnterior In {clave1, clave2}
            ' Exactly one row per earlier key means the second Procesar did not insert them again.
            Assert.Equal(1L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM recepcion_documentos WHERE clave = @p0", claveAnterior)))
        Next
        Assert.Equal(respuesta1, Elemento(Of Label)(frm, "lblRespuesta").Text)
        Assert.StartsWith("Confirmación 0010000105", Elemento(Of Label)(frm, "lblRespuesta3").Text)
        Assert.Equal("1", Consultar("SELECT tipo_mensaje FROM recepcion_documentos WHERE clave = @p0", clave3))
        frm.Close()
    End Sub

    ''' <summary>
    ''' "Recibir documento" registers the file as a document to convert: it is then listed on the
    ''' received-documents screen, with its products waiting to be matched.
    ''' </summary>
    <Fact>
    Public Sub RegistraElXmlCargadoYSeListaEntreLosDocumentosRecibidos()
        Dim claveFactura As String = ""
        Dim sufijo = NumeroNuevo()
        Dim frm As New frmDocumentosRecepcion()
        Mensajes(Sub() frm.Show())
        ' The suffix makes both supplier product codes new, so neither one can already be matched;
        ' that is why two unmatched products are expected below.
        Elemento(Of TextBox)(frm, "txtArchivo").Text = Archivo(XmlProveedor("01", claveFactura, "M1-" & sufijo, "M2-" & sufijo))
        ' With this box checked, Procesar registers the document for later conversion instead of
        ' sending a confirmation, and a plain success text is expected.
        Elemento(Of CheckBox)(frm, "chkRecibirDocumento").Checked = True
        Assert.Equal({"Procesado Correctamente"}, Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty)))
        frm.Close()

        Dim lista As New frmDocumentosRecibidosCorreo()
        Mensajes(Sub() lista.Show())
        ' The listing screen loads its grid when shown, so the new document is searched for by its
        ' key right after Show.
        Dim filaFactura = Fila(Elemento(Of DataGridView)(lista, "dgvFacturasTiquetes"), "Clave", claveFactura)
        Assert.Equal("2", Convert.ToString(filaFactura.Cells("Productos sin homologar").Value))
        Assert.Contains("producto(s) no homologado(s)", Elemento(Of Label)(lista, "lblAlertas").Text)
        lista.Close()
    End Sub

    <Fact>
    Public Sub UnComprobanteDirigidoAOtraEmpresaNoSeRegistra()
        Dim claveFactura As String = ""
        Dim frm As New frmDocumentosRecepcion()
        Mensajes(Sub() frm.Show())
        ' The receptor is a different company, so the document is addressed to someone other than
        ' the session's company.
        Elemento(Of TextBox)(frm, "txtArchivo").Text = Archivo(XmlProveedor("01", claveFactura, "X1", "X2", receptor:="3101999999"))
        Elemento(Of CheckBox)(frm, "chkRecibirDocumento").Checked = True
        Assert.Equal({"Ha ocurrido un error enviando el documento a Tributación, por favor intente de nuevo."},
                     Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty)))
        frm.Close()
        ' The refused document leaves no row among the documents to convert, only a log entry
        ' explaining why.
        Assert.Equal(0L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM recepcion_temp_documentos WHERE clave = @p0", claveFactura)))
        Assert.Contains("no a la de esta empresa", CStr(Consultar("SELECT error FROM recepcion_logs WHERE clave = @p0", claveFactura)))
    End Sub

    ''' <summary>
    ''' Leaving the settings screen checks the mailbox account box: an empty or invalid one asks
    ''' whether to correct it, answered No.
    ''' </summary>
    Private Shared Sub Cerrar(frm As frmConfiguracionRecepcionDocumentosCorreo)
        ' Closing answers No to the question about the mailbox account, so the screen closes
        ' without asking for a correction.
        Mensajes(Sub() frm.Close(), DialogResult.No)
    End Sub

    Private Shared Function AbrirConfiguracion() As frmConfiguracionRecepcionDocumentosCorreo
        Dim frm As New frmConfiguracionRecepcionDocumentosCorreo()
        Mensajes(Sub() frm.Show())
        Return frm
    End Function

    ''' <summary>
    ''' The supplier's e-mail with the invoice arrives in the company's mailbox; the settings screen
    ''' keeps the mailbox, reads it, logs the reading, and the invoice is listed to convert.
    ''' </summary>
    <Fact>
    Public Sub LeeElBuzonConfiguradoYRegistraLaFacturaRecibida()
        Dim claveFactura As String = ""
        Dim sufijo = NumeroNuevo()
        Dim xml = XmlProveedor("01", claveFactura, "C1-" & sufijo, "C2-" & sufijo)
        ' The stored procedure places an e-mail carrying the supplier XML into the Buzon mailbox,
        ' so the reading below has something to fetch.
        Consultar("CALL EnviarCorreo('01', @p0, '77', @p1, '', '', '', 'ACEPTADO', @p2, '[]', 'Comercial Demo', 1, 'proveedor', '')", Buzon, xml, claveFactura)

        Dim frm = AbrirConfiguracion()
        Elemento(Of TextBox)(frm, "tbxHost").Text = "imap.comercialdemo.test"
        Elemento(Of TextBox)(frm, "tbxPuerto").Text = "993"
        Elemento(Of TextBox)(frm, "tbxUsuario").Text = Buzon
        Elemento(Of TextBox)(frm, "tbxPassword").Text = "Recepcion2026"
        Elemento(Of ComboBox)(frm, "CBUbicacion").SelectedValue = "PRINCIPAL"
        ' Procesar saves the mailbox settings. The grid of accounts must then list the account.
        Assert.Equal({"Procesado Correctamente"}, Mensajes(Sub() Invocar(frm, "ProcesarToolStripMenuItem_Click", frm, EventArgs.Empty)))
        Assert.Contains(Buzon, Columna(Elemento(Of DataGridView)(frm, "DGVCorreos"), "Cuenta"))

        Dim tarea As Task(Of Boolean) = Nothing
        ' The task is started inside Mensajes and its Result is read outside. Blocking on Result
        ' works because no synchronization context is installed to which the task's continuations
        ' would need to return.
        Mensajes(Sub() tarea = frm.ObtenerDataDesdeCorreo("993", Buzon, "Recepcion2026", "PRINCIPAL", "imap.comercialdemo.test"))
        Assert.True(tarea.Result)
        Cerrar(frm)
        ' CORREO as origin shows that the document came from the mailbox reading and not from a
        ' loaded file.
        Assert.Equal("CORREO", Consultar("SELECT origen FROM recepcion_temp_documentos WHERE clave = @p0", claveFactura))
        ' The newest log row for the account, by highest id, has an empty error, meaning the last
        ' reading succeeded.
        Assert.Equal("", Consultar("SELECT error FROM recepcion_logs_recuperacion WHERE cuenta = @p0 ORDER BY id DESC LIMIT 1", Buzon))

        Dim lista As New frmDocumentosRecibidosCorreo()
        Mensajes(Sub() lista.Show())
        Assert.Contains(claveFactura, Columna(Elemento(Of DataGridView)(lista, "dgvFacturasTiquetes"), "Clave"))
        lista.Close()
    End Sub

    <Fact>
    Public Sub UnaClaveDeCorreoEquivocadaQuedaEnLaBitacoraYSeVeSuDetalle()
        Dim frm = AbrirConfiguracion()
        ' The wrong password "otra" makes the reading fail. Waiting here ensures the log row
        ' exists before the grid is reloaded.
        Mensajes(Sub() frm.ObtenerDataDesdeCorreo("993", Buzon, "otra", "PRINCIPAL", "imap.comercialdemo.test").Wait())
        Mensajes(Sub() Invocar(frm, "CargarLogsProcesoRecuperacionCorreos"))
        Dim logs = Elemento(Of DataGridView)(frm, "DGVLogsRecuperacion")
        ' The test expects the newest log entry in row 0, holding the authentication failure
        ' message.
        Assert.Equal("Autenticación fallida para la cuenta " & Buzon & ".", Convert.ToString(logs.Rows(0).Cells("Error").Value))

        ' The current cell is set before the double-click so the handler sees row 0 as selected.
        logs.CurrentCell = logs.Rows(0).Cells("Error")
        Dim detalle As String = Nothing
        ' The callback reads the error text from the detail form as it opens, then closes it so
        ' the handler can go on.
        Mensajes(Sub() Invocar(frm, "DGVLogsRecuperacion_CellDoubleClick", logs, New DataGridViewCellEventArgs(0, 0)), DialogResult.OK,
                 Sub(f)
                     If TypeOf f Is frmDetalleLogRecepcionAutomatica Then
                         detalle = Elemento(Of TextBox)(f, "tbxError").Text
                         f.Close()
                     End If
                 End Sub)
        Assert.Equal("Autenticación fallida para la cuenta " & Buzon & ".", detalle)
        Cerrar(frm)
    End Sub

    ''' <summary>
    ''' The invoice viewer refuses to convert while a supplier product is not matched; once both are
    ''' matched (on the settings screen) the conversion makes the purchase invoice with the
    ''' supplier's lines and takes the document off the list.
    ''' </summary>
    <Fact>
    Public Sub ConvierteLaFacturaRecibidaEnFacturaDeCompraDespuesDeHomologar()
        Dim sufijo = NumeroNuevo()
        Dim claveFactura As String = ""
        ' The XML is registered directly through the stored procedure, bypassing the reception
        ' form, and idTemporal is then taken from the row it created.
        Consultar("CALL ProcesoRecepcionXmlManual(1, @p0, '001', '00001', 'PRINCIPAL', 'admin', '')", XmlProveedor("01", claveFactura, "V1-" & sufijo, "V2-" & sufijo))
        Dim idTemporal = Convert.ToInt32(Consultar("SELECT id_documento FROM recepcion_temp_documentos WHERE clave = @p0", claveFactura))
        ' Two active internal products with unique codes are created so the supplier codes can be
        ' matched to them.
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, codigo_categoria, existencia_actual, precio_venta, activo) VALUES (1, @p0, 'PRINCIPAL', 'Arroz', 'ABARROTES', 0, 1500, 'S'), (1, @p1, 'PRINCIPAL', 'Frijol', 'ABARROTES', 0, 1800, 'S')", "ARR" & sufijo, "FRI" & sufijo)
        ' The conversion below runs with the user's till open; it is opened only when
        ' ValidarCajaUsuario does not report ABIERTA.
        If Convert.ToString(Consultar("CALL ValidarCajaUsuario(1, 'admin', '')")) <> "ABIERTA" Then
            Consultar("CALL ProcesoAperturaCaja(1, '001', '00001', 'PRINCIPAL', 0, 'admin', '')")
        End If

        Dim ver As New frmFacturaTiqueteRecepcionCorreoVer()
        Mensajes(Sub()
                     ver.Show()
                     ver.CargarEditar(idTemporal, "001", "00001", "PRINCIPAL")
                 End Sub)
        Assert.Equal("DISTRIBUIDORA CENTROAMERICANA S.A.", Elemento(Of TextBox)(ver, "txtnombreCliente").Text)
        ' The viewer shows the supplier's name and the XML total of 16795.00 before any
        ' conversion.
        Assert.Equal("16795.00", Elemento(Of Label)(ver, "lbltotaltotal").Text)
        Dim textos = Mensajes(Sub() Invocar(ver, "btnConvertirAFacturaDefinitiva_Click", ver, EventArgs.Empty))
        Assert.Equal(1, textos.Count)
        ' Neither product is matched yet, so the conversion is refused with a single message.
        Assert.Contains("no está homologado", textos(0))

        ' Matching the two products on the settings screen, as the user does with the edit form.
        Dim config = AbrirConfiguracion()
        ' Each pair maps a supplier product code to the internal code created above.
        For Each par In {({"V1-" & sufijo, "ARR" & sufijo}), ({"V2-" & sufijo, "FRI" & sufijo})}
            ' Registering the XML left one matching row per supplier code; its id tells the edit
            ' form which row to update.
            Dim id = Convert.ToString(Consultar("SELECT id FROM recepcion_homologaciones WHERE codigo_producto_proveedor = @p0", par(0)))
            Elemento(Of Label)(config, "lblIdProductoHomologacion").Text = id
            Elemento(Of TextBox)(config, "tbxProveedorHomologacion").Text = "DISTRIBUIDORA CENTROAMERICANA S.A."
            Elemento(Of ComboBox)(config, "CBTipoIdentificacionHomologacion").SelectedValue = "02"
            Elemento(Of TextBox)(config, "tbxIdentificacionHomologacion").Text = CedulaProveedor
            Elemento(Of TextBox)(config, "tbxCodProductoProveedor").Text = par(0)
            Elemento(Of TextBox)(config, "tbxCodProducto").Text = par(1)
            Elemento(Of ComboBox)(config, "CBUbicacionProdHomologacion").SelectedValue = "PRINCIPAL"
            ' The first text is the confirmation question, answered Yes. The second is the success
            ' message.
            Assert.Equal({"¿Desea realizar la homologación con este Código de producto?", "Procesado Correctamente"},
                         Mensajes(Sub() Invocar(config, "btnProcesarEdicionHomologacion_Click", config, EventArgs.Empty), DialogResult.Yes))
        Next
        Assert.Contains("ARR" & sufijo, Columna(Elemento(Of DataGridView)(config, "DGVProductosHomologados"), "Código Prod Interno"))
        Cerrar(config)

        ' Reloads the document so the viewer picks up the matches made on the settings screen.
        Mensajes(Sub() ver.CargarEditar(idTemporal, "001", "00001", "PRINCIPAL"))
        Dim compraVista As Integer = 0
        ' After success, the created purchase invoice opens. The callback records its document
        ' number and closes it.
        textos = Mensajes(Sub() Invocar(ver, "btnConvertirAFacturaDefinitiva_Click", ver, EventArgs.Empty), DialogResult.OK,
                          Sub(f)
                              If TypeOf f Is frmFacturaCompraVer Then
                                  compraVista = CInt(Elemento(Of TextBox)(f, "txtDocu").Text)
                                  f.Close()
                              End If
                          End Sub)
        Assert.Equal({"Procesado Exitosamente. Se mostrará la factura de compra creada."}, textos)
        ' The document to convert keeps the id of the purchase invoice it produced, which links it
        ' to facturas_compra.
        Dim compra = Convert.ToInt32(Consultar("SELECT id_documento_interno FROM recepcion_temp_documentos WHERE clave = @p0", claveFactura))
        Assert.Equal("GUARDADA", Consultar("SELECT estado FROM facturas_compra WHERE id_cliente_ws = 1 AND id_facturaPV = @p0", compra))
        ' The 10 units of the first supplier line are expected under the matched internal code.
        Assert.Equal(10D, Convert.ToDecimal(Consultar("SELECT cantidad FROM detalle_facturas_compra WHERE id_cliente_ws = 1 AND id_facturaPV = @p0 AND codigo_producto = @p1", compra, "ARR" & sufijo)))
        Assert.Equal(compra, compraVista)
    End Sub

    <Fact>
    Public Sub ElReporteListaLasConfirmacionesAceptadasPorHacienda()
        Dim claveFactura As String = ""
        Confirmar(Archivo(XmlProveedor("01", claveFactura, "R1", "R2")), "1", "Conforme")
        ' Queries the tax authority state for the confirmation, so its status can become accepted
        ' before the report runs.
        Consultar("CALL ConsultarEstadoDocumentoHaciendaRecepcion(@p0, 1, 'admin', '')", claveFactura)

        ' From the menu (Recepción > Consulta XML enviados); its [F4] Exportar goes through the Excel
        ' stand-in, whose file holds the grid's header and rows as the screen shows them.
        Dim carpeta = Path.Combine(Path.GetTempPath(), "valravo-recepcion-excel-" & NumeroNuevo())
        ' The callback drives the menu and report. The test expects ConElMenu to return Nothing
        ' once the callback has finished.
        Assert.Null(ConElMenu("1", "admin", "admin123",
                              Sub(menu)
                                  Mensajes(Sub() Elemento(Of ToolStripMenuItem)(menu, "CToolStripMenuItem").PerformClick())
                                  Dim frm = Application.OpenForms.OfType(Of frmReporteRecepcion)().Single()
                                  ' "A" filters accepted documents, and today's range matches the
                                  ' issue date XmlProveedor writes.
                                  Elemento(Of ComboBox)(frm, "cmbEstados").SelectedValue = "A"
                                  Elemento(Of DateTimePicker)(frm, "dtpFechaIni").Value = DateTime.Today
                                  Elemento(Of DateTimePicker)(frm, "dtpFechaFin").Value = DateTime.Today
                                  Elemento(Of TextBox)(frm, "txtEmisor").Text = CedulaProveedor
                                  Mensajes(Sub() Invocar(frm, "btn_buscar_Click", frm, EventArgs.Empty))
                                  Dim grilla = Elemento(Of DataGridView)(frm, "dgvFacturas")
                                  Assert.Equal("Aceptado", Convert.ToString(Fila(grilla, "Clave", claveFactura).Cells("Estado Hacienda").Value))
                                  ' Every listed row must be accepted, not just this invoice's
                                  ' row.
                                  Assert.All(Columna(grilla, "Estado Hacienda"), Sub(e) Assert.Equal("Aceptado", e))
                                  ' The environment variable sends the export into a fresh folder
                                  ' and is cleared right after, so other exports are not
                                  ' redirected.
                                  Environment.SetEnvironmentVariable("VALRAVO_EXCEL_DIR", carpeta)
                                  Invocar(frm, "btn_export_fact_Click", frm, EventArgs.Empty)
                                  Environment.SetEnvironmentVariable("VALRAVO_EXCEL_DIR", Nothing)
                                  ' The first column is the grid's row headers (blank), as the copy brings it.
                                  Dim pantalla = {vbTab & String.Join(vbTab, grilla.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))}.Concat(
                                      grilla.Rows.Cast(Of DataGridViewRow).Select(Function(r) vbTab & String.Join(vbTab, r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))))
                                  ' The expected lines are rebuilt from the grid's headers and
                                  ' formatted cell values, tab-separated. Exactly one libro*.txt
                                  ' file must be in the folder.
                                  Assert.Equal(pantalla, File.ReadAllLines(Directory.GetFiles(carpeta, "libro*.txt").Single()))
                              End Sub))
        ' Deleting the folder recursively removes the exported file along with it.
        Directory.Delete(carpeta, True)
    End Sub

End Class
