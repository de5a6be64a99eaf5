Imports ValraVo

''' <summary>
''' Area A18, electronic documents with the tax authority: documents the company sent wait as
''' pending until their state is consulted, then show as accepted or rejected; the list of every
''' send; mailing an accepted invoice; the confirmations of received documents pending an answer;
''' the taxpayer register. The tax authority is the stand-in's: a document is handed to it as the
''' sales screens' send does (hacienda_recibir), with a key of its own.
''' </summary>
Public Class HaciendaTests

    ''' <summary>
    ''' Runs once, before the first test of this class, and calls the program's Mono start-up method
    ''' on an instance of ValraVo.My.MyApplication. The True argument lets CreateInstance use a
    ''' non-public constructor.
    ''' </summary>
    Shared Sub New()
        ' The program's start under Mono (My/MyApplicationMono.vb).
        Invocar(Activator.CreateInstance(GetType(Login).Assembly.GetType("ValraVo.My.MyApplication"), True), "MyApplication_StartupMono", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' xUnit builds a new instance for each test, so an administrator session is opened again
    ''' before every test.
    ''' </summary>
    Public Sub New()
        SesionAdministrador()
    End Sub

    ''' <summary>
    ''' The company's own invoice (tipo 01; 03 a credit note, 02 a debit note) number documento, handed
    ''' to the tax authority. With cuadra False its TotalComprobante is not TotalVentaNeta + TotalImpuesto.
    ''' </summary>
    Private Shared Function Enviar(documento As Integer, cuadra As Boolean, Optional correos As String = "", Optional tipo As String = "01") As String
        ' Example: with tipo "03" the consecutive number is "0010000103" followed by a fresh
        ' NumeroNuevo. The document type is therefore part of the number, and Clave derives the
        ' key from that number.
        Dim consecutivo = "00100001" & tipo & NumeroNuevo()
        Dim claveFactura = Clave(CedulaEmpresa, consecutivo)
        ' Both totals use the same net sale (1000.00) and tax (130.00). A balanced document
        ' carries 1130.00; an unbalanced one carries 1500.00, which is 370 more than the sum.
        Dim xml = "<?xml version=""1.0"" encoding=""utf-8""?><FacturaElectronica><Clave>" & claveFactura & "</Clave><NumeroConsecutivo>" & consecutivo &
                  "</NumeroConsecutivo><Emisor><Nombre>Comercial Demo</Nombre><Identificacion><Tipo>02</Tipo><Numero>" & CedulaEmpresa &
                  "</Numero></Identificacion></Emisor><Receptor><Nombre>Cliente</Nombre><Identificacion><Tipo>01</Tipo><Numero>109870654</Numero></Identificacion></Receptor>" &
                  "<ResumenFactura><TotalVentaNeta>1000.00</TotalVentaNeta><TotalImpuesto>130.00</TotalImpuesto><TotalComprobante>" &
                  If(cuadra, "1130.00", "1500.00") & "</TotalComprobante></ResumenFactura></FacturaElectronica>"
        ' As the sales screens' send does (A07's ObtenerClaveFacturaYEstado): the document goes to the
        ' tax authority, which keeps it without verdict.
        Using cn As New MySqlConnector.MySqlConnection("Server=127.0.0.1;User ID=valravo;Password=valravo;Database=fentabexws;AllowUserVariables=True")
            cn.Open()
            ' @estado is a MySQL user variable, not a command parameter. AllowUserVariables=True
            ' in the connection string is what lets MySqlConnector pass it through instead of
            ' failing on an undefined parameter. The type (@p5) is the call's third argument,
            ' although its parameter is added last.
            Using cmd As New MySqlConnector.MySqlCommand("CALL hacienda_recibir(1, @p0, @p5, @p1, @p2, @p3, @p4, 'Cliente de prueba', 'admin', @estado)", cn)
                cmd.Parameters.AddWithValue("@p0", documento)
                cmd.Parameters.AddWithValue("@p1", claveFactura)
                cmd.Parameters.AddWithValue("@p2", consecutivo)
                cmd.Parameters.AddWithValue("@p3", xml)
                cmd.Parameters.AddWithValue("@p4", correos)
                cmd.Parameters.AddWithValue("@p5", tipo)
                ' Only the row left in the tax authority's tables matters, so any result the
                ' procedure returns is discarded.
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' Callers find the document by this key, both in hacienda_documentos and in the screens'
        ' key columns.
        Return claveFactura
    End Function

    Private Shared Function DocumentoNuevo() As Integer
        ' Taking the remainder by 2,000,000,000 while the value is still a Long keeps it below
        ' Integer's maximum of 2,147,483,647. Without that, CInt would overflow on a larger
        ' NumeroNuevo.
        Return CInt(CLng(NumeroNuevo()) Mod 2000000000L)
    End Function

    ''' <summary>
    ''' The New constraint is what allows New T(). The form is shown inside Mensajes and its
    ''' collected messages are dropped. The caller must close the form.
    ''' </summary>
    Private Shared Function Abrir(Of T As {Form, New})() As T
        Dim frm As New T()
        Mensajes(Sub() frm.Show())
        Return frm
    End Function

    ''' <summary>
    ''' Signs in, opens Pendientes de Respuesta from the menu and, on its invoices, ticks the boxes
    ''' of these keys with the mouse, sees the time each takes counted, and presses Actualizar.
    ''' </summary>
    Private Shared Sub ConsultarPendiente(ParamArray claves As String())
        ' ConElMenu signs in as administrator for company "1" and runs the lambda against the main
        ' menu. The whole run must end with ConElMenu returning Nothing.
        Assert.Null(ConElMenu("1", "admin", "admin123",
            Sub(menu)
                ' Opening the screen must raise no message.
                Assert.Empty(Mensajes(Sub() Elemento(Of ToolStripMenuItem)(menu, "PendientesDeRespuestaToolStripMenuItem").PerformClick()))
                ' Single also checks that exactly one pending-documents screen is open.
                Dim pendientes = Application.OpenForms.OfType(Of frmDGTPendientes)().Single()
                ' The invoices tab is selected first so its grid is on screen. Clic needs a
                ' displayed rectangle for the row.
                Elemento(Of TabControl)(pendientes, "tbcPendientes").SelectedTab = Elemento(Of TabPage)(pendientes, "tbpFacturas")
                Dim grilla = Elemento(Of DataGridView)(pendientes, "dgvFacturas")
                For Each claveFactura In claves
                    ' The box is ticked with real mouse messages, not by setting the cell's Value.
                    ' This goes through the screen's own click handling, which counts the time in
                    ' lblDuracionEjecucion.
                    Clic(Fila(grilla, "claveFacturas", claveFactura).Cells("chkBxSelectFacturas"))
                Next
                ' Each ticked invoice adds 12 seconds. Example: two keys give "24 segundos".
                Assert.Equal(claves.Length * 12 & " segundos", Elemento(Of Label)(pendientes, "lblDuracionEjecucion").Text)
                ' Actualizar consults every ticked invoice; no message may appear.
                Assert.Empty(Mensajes(Sub() Elemento(Of ToolStripMenuItem)(pendientes, "ActualizarToolStripMenuItem").PerformClick()))
                ' After the consultation, none of the consulted keys may stay in the pending grid.
                Assert.Empty(claves.Intersect(Columna(grilla, "claveFacturas")))
            End Sub))
    End Sub

    ''' <summary>
    ''' Clicks the middle of a cell's content as the mouse does under Mono: the grid, shown, gets its
    ''' messages through the message loop, then the press and the release reach its window.
    ''' </summary>
    Private Shared Sub Clic(celda As DataGridViewCell)
        Dim grilla = celda.DataGridView
        ' Scrolling the row to the top makes sure it is displayed. GetCellDisplayRectangle returns
        ' an empty rectangle for a row that is not displayed.
        grilla.FirstDisplayedScrollingRowIndex = celda.RowIndex
        ' Processes the pending layout and scroll messages so the rectangle read next reflects the
        ' new position.
        Application.DoEvents()
        Dim caja = grilla.GetCellDisplayRectangle(celda.ColumnIndex, celda.RowIndex, False)
        ' The mouse position is packed as y in the high word and x in the low word. Example: a
        ' cell at (100, 40) with content at (10, 5) sized 13x13 gives x = 100+10+6 = 116 and y =
        ' 40+5+6 = 51, packed as 51<<16 Or 116.
        Dim punto = New IntPtr((caja.Y + celda.ContentBounds.Y + celda.ContentBounds.Height \ 2) << 16 Or (caja.X + celda.ContentBounds.X + celda.ContentBounds.Width \ 2))
        ' &H201 is WM_LBUTTONDOWN and wParam 1 is MK_LBUTTON. WndProc is protected, so it is
        ' reached by name through Invocar.
        Invocar(grilla, "WndProc", Message.Create(grilla.Handle, &H201, New IntPtr(1), punto))
        ' &H202 is WM_LBUTTONUP; the press and release together make the click.
        Invocar(grilla, "WndProc", Message.Create(grilla.Handle, &H202, IntPtr.Zero, punto))
    End Sub

    <Fact>
    Public Sub DosFacturasPendientesSeConsultanYPasanAAceptadas()
        ' Both invoices balance, so both should come back accepted.
        Dim claves = {Enviar(DocumentoNuevo(), True), Enviar(DocumentoNuevo(), True)}
        ConsultarPendiente(claves)

        ' The accepted list is opened only after the consultation, so it loads the new verdicts.
        Dim aceptadas = Abrir(Of frmDGTAceptados)()
        For Each claveFactura In claves
            ' The database and the screen must both agree on the verdict for each key.
            Assert.Equal("ACEPTADO", Consultar("SELECT estado FROM hacienda_documentos WHERE clave = @p0", claveFactura))
            Assert.Contains(claveFactura, Columna(Elemento(Of DataGridView)(aceptadas, "dgvFacturas"), "claveFacturas"))
        Next
        aceptadas.Close()
    End Sub

    <Fact>
    Public Sub UnaFacturaCuyoTotalNoCuadraQuedaRechazada()
        ' The total of 1500 does not match 1000 + 130, so the consultation must reject it.
        Dim claveFactura = Enviar(DocumentoNuevo(), False)
        ConsultarPendiente(claveFactura)

        ' The rejection detail starts by naming the stored total, 1500.
        Assert.StartsWith("El TotalComprobante (1500", CStr(Consultar("SELECT detalle_respuesta FROM hacienda_documentos WHERE clave = @p0", claveFactura)))
        Dim rechazadas = Abrir(Of frmDGTRechazados)()
        Assert.Contains(claveFactura, Columna(Elemento(Of DataGridView)(rechazadas, "dgvFacturas"), "claveFacturas"))
        rechazadas.Close()
    End Sub

    <Fact>
    Public Sub LosEnviadosSeFiltranPorNumeroDeDocumento()
        ' A fresh document number lets the filter match this single send.
        Dim documento = DocumentoNuevo()
        Dim claveFactura = Enviar(documento, True)
        Dim enviados = Abrir(Of frmDGTEnviados)()
        Elemento(Of TextBox)(enviados, "txtdoc").Text = documento.ToString()
        ' The search handler is invoked directly rather than through a button click.
        Mensajes(Sub() Invocar(enviados, "btn_buscar_Click", enviados, EventArgs.Empty))
        Dim grilla = Elemento(Of DataGridView)(enviados, "dtgEnviados")
        ' Exactly one row, holding this key, must survive the filter.
        Assert.Equal({claveFactura}, Columna(grilla, "clave"))
        ' The document has not been consulted yet, so it is still PENDIENTE.
        Assert.Equal("PENDIENTE", Convert.ToString(grilla.Rows(0).Cells("estado").Value))
        enviados.Close()
    End Sub

    <Fact>
    Public Sub UnaFacturaAceptadaSeEnviaPorCorreoConSusXml()
        ' A unique recipient lets the correos_enviados row be found by its destinatarios alone.
        Dim claveFactura = Enviar(DocumentoNuevo(), True, "cliente" & NumeroNuevo() & "@example.test")
        ' The state is consulted through the procedure directly, bypassing the pending screen, to
        ' make the invoice accepted.
        Consultar("CALL ConsultarEstadoDocumentoHacienda('', '01', @p0, '', 1, 'admin', '')", claveFactura)
        ' The recipient is read back as stored, so the later lookup matches exactly what the
        ' sending used.
        Dim correo = CStr(Consultar("SELECT correos FROM hacienda_documentos WHERE clave = @p0", claveFactura))

        Dim aceptadas = Abrir(Of frmDGTAceptados)()
        ' Setting the checkbox's Value is enough here, because the mail handler reads the ticked
        ' rows.
        Fila(Elemento(Of DataGridView)(aceptadas, "dgvFacturas"), "claveFacturas", claveFactura).Cells("chkBxSelectFacturas").Value = True
        ' The send must show exactly one message, the success text.
        Assert.Equal({"Correo enviado satisfactoriamente."}, Mensajes(Sub() Invocar(aceptadas, "btnEnviarCorreoFactura_Click", aceptadas, EventArgs.Empty)))
        aceptadas.Close()

        Dim idCorreo = Consultar("SELECT id FROM correos_enviados WHERE destinatarios = @p0", correo)
        Assert.NotNull(idCorreo)
        ' Two attachments are expected, and one of them is the response.
        Assert.Equal(2L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM correos_adjuntos WHERE id_correo = @p0", idCorreo)))
        ' The attachment whose name contains "respuesta" must hold the tax authority's message
        ' code 1.
        Assert.Contains("<Mensaje>1</Mensaje>", CStr(Consultar("SELECT contenido FROM correos_adjuntos WHERE id_correo = @p0 AND nombre LIKE '%respuesta%'", idCorreo)))

        ' An accepted credit note (03) and debit note (02) are mailed with their own document type.
        Dim correoNC = "cliente" & NumeroNuevo() & "@example.test", correoND = "cliente" & NumeroNuevo() & "@example.test"
        ' Type 03 is a credit note and 02 a debit note, each with its own recipient so its mail
        ' row can be told apart.
        Dim claveNC = Enviar(DocumentoNuevo(), True, correoNC, "03"), claveND = Enviar(DocumentoNuevo(), True, correoND, "02")
        Consultar("CALL ConsultarEstadoDocumentoHacienda('', '03', @p0, '', 1, 'admin', '')", claveNC)
        Consultar("CALL ConsultarEstadoDocumentoHacienda('', '02', @p0, '', 1, 'admin', '')", claveND)
        aceptadas = Abrir(Of frmDGTAceptados)()
        ' Credit notes show in dtgNotas and debit notes in dtgNotasDebito, each with its own key
        ' and checkbox columns.
        Fila(Elemento(Of DataGridView)(aceptadas, "dtgNotas"), "claveNotas", claveNC).Cells("chkBxSelectNotas").Value = True
        Fila(Elemento(Of DataGridView)(aceptadas, "dtgNotasDebito"), "claveNotasDebito", claveND).Cells("chkBxSelectNotasDebito").Value = True
        Assert.Equal({"Correo enviado satisfactoriamente."}, Mensajes(Sub() Invocar(aceptadas, "btnEnviarCorreoNC_Click", aceptadas, EventArgs.Empty)))
        Assert.Equal({"Correo enviado satisfactoriamente."}, Mensajes(Sub() Invocar(aceptadas, "btnEnviarCorreoND_Click", aceptadas, EventArgs.Empty)))
        aceptadas.Close()
        ' The mail row records the document type as DOCUMENTO followed by the type code.
        Assert.Equal("DOCUMENTO03", Consultar("SELECT tipo FROM correos_enviados WHERE destinatarios = @p0", correoNC))
        Assert.Equal("DOCUMENTO02", Consultar("SELECT tipo FROM correos_enviados WHERE destinatarios = @p0", correoND))
    End Sub

    <Fact>
    Public Sub UnaFacturaSinCorreoSeInformaComoNoEnviada()
        ' This is declared outside the lambda because the message is checked against it after the
        ' form closes.
        Dim consecutivoTexto = ""
        ' No mail address is passed, so the invoice has an empty correos.
        Dim claveFactura = Enviar(DocumentoNuevo(), True)
        Consultar("CALL ConsultarEstadoDocumentoHacienda('', '01', @p0, '', 1, 'admin', '')", claveFactura)
        Dim aceptadas = Abrir(Of frmDGTAceptados)()
        Dim filaFactura = Fila(Elemento(Of DataGridView)(aceptadas, "dgvFacturas"), "claveFacturas", claveFactura)
        filaFactura.Cells("chkBxSelectFacturas").Value = True
        ' The consecutive number shown in the row is what the failure message must mention.
        consecutivoTexto = Convert.ToString(filaFactura.Cells("num_consecutivoFacturas").Value)
        Dim textos = Mensajes(Sub() Invocar(aceptadas, "btnEnviarCorreoFactura_Click", aceptadas, EventArgs.Empty))
        aceptadas.Close()
        Assert.Single(textos)
        ' A single message lists every invoice that could not be sent, including this one's
        ' consecutive number.
        Assert.StartsWith("Las siguientes facturas no pudieron ser enviadas:", textos(0))
        Assert.Contains(consecutivoTexto, textos(0))
    End Sub

    ''' <summary>
    ''' A received invoice confirmed twice: the first confirmation is accepted when consulted on the
    ''' pending-reception screen, the second is rejected by the tax authority.
    ''' </summary>
    <Fact>
    Public Sub LasConfirmacionesPendientesSeConsultanYUnaSegundaSeRechaza()
        ' claveFactura starts empty and is used after XmlProveedor to find the row, so
        ' XmlProveedor fills it through its argument.
        Dim claveFactura As String = ""
        Dim archivoXml = Archivo(XmlProveedor("01", claveFactura, "P1", "P2"))
        ' The same supplier file is confirmed twice, first as message type "1" and then as "3".
        For Each tipo In {"1", "3"}
            ' Each pass uses a fresh reception screen, closed before the pending list is opened.
            Dim confirmacion As New frmDocumentosRecepcion()
            Mensajes(Sub() confirmacion.Show())
            Elemento(Of TextBox)(confirmacion, "txtArchivo").Text = archivoXml
            Elemento(Of ComboBox)(confirmacion, "cmbTipoMensaje").SelectedValue = tipo
            Mensajes(Sub() Invocar(confirmacion, "ProcesarToolStripMenuItem_Click", confirmacion, EventArgs.Empty))
            confirmacion.Close()

            ' A new pending list each pass loads the confirmation just processed.
            Dim pendientes = Abrir(Of frmDGTPendRecepcion)()
            Dim grilla = Elemento(Of DataGridView)(pendientes, "dtgTiquetes")
            Fila(grilla, "clave", claveFactura).Cells("chkBxSelect").Value = True
            Mensajes(Sub() Invocar(pendientes, "ActualizarToolStripMenuItem_Click", pendientes, EventArgs.Empty))
            ' Once consulted, the confirmation leaves the pending list.
            Assert.DoesNotContain(claveFactura, Columna(grilla, "clave"))
            pendientes.Close()
        Next
        ' A and R are the stored verdicts for the first and second confirmation of the same key.
        Assert.Equal("A", Consultar("SELECT estado_hacienda FROM recepcion_documentos WHERE clave = @p0 AND tipo_mensaje = '1'", claveFactura))
        Assert.Equal("R", Consultar("SELECT estado_hacienda FROM recepcion_documentos WHERE clave = @p0 AND tipo_mensaje = '3'", claveFactura))
        Assert.Equal("El comprobante ya fue confirmado por el receptor.", Consultar("SELECT detalle_hacienda FROM recepcion_documentos WHERE clave = @p0 AND tipo_mensaje = '3'", claveFactura))
    End Sub

    <Fact>
    Public Sub ElPadronMuestraAlContribuyenteYAvisaDeUnoDesconocido()
        Dim padron = Abrir(Of frmPadronHacienda)()
        Elemento(Of TextBox)(padron, "txtIdentificacion").Text = CedulaProveedor
        ' A known identification must fill the screen without any message.
        Assert.Empty(Mensajes(Sub() Invocar(padron, "btnConsultarDatos_Click", padron, EventArgs.Empty)))
        Assert.Equal("DISTRIBUIDORA CENTROAMERICANA SOCIEDAD ANONIMA", Elemento(Of TextBox)(padron, "txtNombreRegistrado").Text)
        Assert.Equal("Cédula Jurídica", Elemento(Of TextBox)(padron, "txtTipoIdentificacion").Text)
        ' The known taxpayer has two activities.
        Assert.Equal(2, Elemento(Of DataGridView)(padron, "DgvActividades").Rows.Count)

        ' An identification unknown to the register must produce the single not-found message.
        Elemento(Of TextBox)(padron, "txtIdentificacion").Text = "999999999"
        Assert.Equal({"Información de la persona no encontrada en hacienda. Intente nuevamente."},
                     Mensajes(Sub() Invocar(padron, "btnConsultarDatos_Click", padron, EventArgs.Empty)))
        padron.Close()
    End Sub

End Class
