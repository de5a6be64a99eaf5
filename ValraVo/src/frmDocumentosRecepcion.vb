' Receives an electronic invoice XML file chosen by the user and sends it to a remote web service
' in one of two ways. By default, the process handler reads the key, issuer, activity code,
' currency and summary totals out of the file. It sends them with the chosen message type and
' expense settings to build a reception document, then passes the returned table to a second
' service call and shows that call's "Mensaje" entry. When chkRecibirDocumento is checked, the
' whole file is instead sent as text to be registered as a purchase invoice. The load handler
' fills the three combo boxes first, and the expense check box and tax-condition combo decide
' which of those inputs are enabled.
Imports System.ServiceModel
Imports System.Xml

Public Class frmDocumentosRecepcion

    ''' <summary>
    ''' Only the load handler reads this; while it is False the combo boxes are filled when the form
    ''' loads.
    ''' </summary>
    Dim frmEditar As Boolean = False
    ''' <summary>
    ''' Receives the comprobante_xml column of the first row returned by the reception call.
    ''' </summary>
    Dim vXml As String
    ''' <summary>
    ''' Copied from the expense check box when processing starts; when True the tax condition and
    ''' percentage are read from their combos and sent to the service.
    ''' </summary>
    Dim esGasto As Boolean
    Private myProgress As Progress(Of Integer)
    ''' <summary>
    ''' Progress-bar value for the current run, reset to 0 on each click and raised in steps up to
    ''' 100.
    ''' </summary>
    Dim Counter As Integer = 0

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs one whole submission synchronously on the UI thread, so the form does not respond until
    ''' the service calls return; any exception in either branch ends in the single generic message
    ''' at the bottom.
    ''' </summary>
    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click
        Try
            esGasto = checkEsGasto.Checked
            Counter = 0

            Dim valorIVA As Double = 0
            ' This is read before the branch, so a percentage must be selected even when only
            ' registering a purchase invoice; with no selection the call throws into the catch.
            ' Example: 13 passes, 13.5 is rejected.
            valorIVA = Convert.ToDouble(Convert.ToDecimal(cbmPorcentaje.SelectedValue.ToString))
            If valorIVA > 13 Then
                MessageBox.Show("El porcentaje no puede ser mayor al 13%", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Not chkRecibirDocumento.Checked Then

                ' The integer 0 becomes the string "0" here, and that is what the service receives
                ' if Emisor has no Identificacion child.
                Dim emisorTipoIdentificacion As String = 0
                Dim emisorNumeroIdentificacion As String = 0
                Dim documentoFechaEmision As Date
                Dim documentoTipoDocumento As String
                Dim xmlCodigoTipoMoneda As String = ""
                ' Stays -1 if ResumenFactura has no TotalImpuesto child, and the reception call
                ' then gets -1.
                Dim xmlTotalFactura As Decimal = -1
                Dim xmlTotalComprobante As Decimal
                Dim condicionVenta As String = String.Empty
                Dim nombreComercialEmisor As String = String.Empty
                Dim codigoActividadEmisor As String = String.Empty
                Dim correoElectronicoEmisor As String = String.Empty
                Dim receptorNumeroIdentificacion As String = 0
                Dim codigoActividadReceptor As String = 0
                Dim tipoDeCambio As Decimal
                Dim xmlTotalServGravados As Decimal
                Dim xmlTotalServExentos As Decimal
                Dim xmlTotalMercanciasGravadas As Decimal
                Dim xmlTotalMercanciasExentas As Decimal
                Dim xmlTotalGravado As Decimal
                Dim xmlTotalExento As Decimal
                Dim xmlTotalVenta As Decimal
                Dim xmlTotalDescuentos As Decimal
                Dim xmlTotalVentaNeta As Decimal
                Dim xmlTotalServExonerado As Decimal
                Dim xmlTotalMercExonerada As Decimal
                Dim xmlTotalExonerado As Decimal
                Dim xmlTotalOtrosCargos As Decimal
                Dim condicionImpuesto As String = String.Empty
                Dim porcentajeIva As Decimal


                'Documento Fecha Emision
                Dim XmlDoc As New XmlDocument()
                ' Reads from the path typed or picked into the text box; a missing or malformed
                ' file throws into the catch.
                XmlDoc.Load(txtArchivo.Text)

                Dim xmlElementfehca As XmlNodeList = XmlDoc.GetElementsByTagName("FechaEmision")
                ' Only the first FechaEmision in document order is used; text that CDate cannot
                ' turn into a date throws.
                documentoFechaEmision = CDate(xmlElementfehca.Item(0).InnerXml)

                'Documento Clave
                Dim xmlElement As XmlNodeList = XmlDoc.GetElementsByTagName("Clave")
                Dim documentoClave As String = xmlElement.Item(0).InnerXml
                ' Takes the two characters at zero-based positions 29 and 30 of the key; a key
                ' shorter than 31 characters throws ArgumentOutOfRangeException.
                documentoTipoDocumento = documentoClave.Substring(29, 2)

                'Codigo de Actividad 
                xmlElement = XmlDoc.GetElementsByTagName("CodigoActividad")
                ' Optional element: without it the activity code is sent as an empty string.
                If xmlElement.Count > 0 Then
                    codigoActividadEmisor = xmlElement.Item(0).InnerXml
                End If

                'Emisor
                xmlElement = XmlDoc.GetElementsByTagName("Emisor")
                ' Walks the direct children of the first Emisor element. Identificacion's type and
                ' number are taken by child position (first, then second), not by name.
                For Each emisor As XmlNode In xmlElement.Item(0).ChildNodes
                    If emisor.Name.Equals("Identificacion") Then
                        emisorTipoIdentificacion = emisor.ChildNodes.Item(0).InnerXml
                        emisorNumeroIdentificacion = emisor.ChildNodes.Item(1).InnerXml
                    ElseIf emisor.Name.Equals("CorreoElectronico") Then
                        ' Value of the first child node, which for a text child is its text.
                        correoElectronicoEmisor = emisor.ChildNodes.Item(0).Value

                    ElseIf emisor.Name.Equals("Nombre") Then
                        nombreComercialEmisor = emisor.ChildNodes.Item(0).Value
                    End If
                Next

                'ResumenFactura
                xmlElement = XmlDoc.GetElementsByTagName("ResumenFactura")
                ' CurrentCulture can be read-only, so a clone is changed instead. Forcing "." as
                ' separator makes "1500.25" parse as 1500.25 even under a culture whose decimal
                ' separator is a comma.
                Dim XMLCultureInfo As System.Globalization.CultureInfo = CType(System.Globalization.CultureInfo.CurrentCulture.Clone(), System.Globalization.CultureInfo)
                XMLCultureInfo.NumberFormat.NumberDecimalSeparator = "."

                ' Unknown child names are ignored, and totals that are not present keep the
                ' Decimal default of 0. TotalImpuesto is stored in xmlTotalFactura.
                For Each codigoTipoMoneda As XmlNode In xmlElement.Item(0).ChildNodes
                    Select Case codigoTipoMoneda.Name
                        Case "TotalImpuesto"
                            xmlTotalFactura = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalComprobante"
                            xmlTotalComprobante = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "CodigoMoneda"
                            xmlCodigoTipoMoneda = Convert.ToString(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TipoCambio"
                            tipoDeCambio = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalServGravados"
                            xmlTotalServGravados = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalServExentos"
                            xmlTotalServExentos = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalMercanciasGravadas"
                            xmlTotalMercanciasGravadas = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalMercanciasExentas"
                            xmlTotalMercanciasExentas = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalGravado"
                            xmlTotalGravado = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalExento"
                            xmlTotalExento = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalVenta"
                            xmlTotalVenta = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalDescuentos"
                            xmlTotalDescuentos = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalVentaNeta"
                            xmlTotalVentaNeta = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalServExonerado"
                            xmlTotalServExonerado = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalMercExonerada"
                            xmlTotalMercExonerada = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalExonerado"
                            xmlTotalExonerado = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)

                        Case "TotalOtrosCargos"
                            xmlTotalOtrosCargos = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)
                    End Select
                Next


                'Codigo Moneda
                xmlElement = XmlDoc.GetElementsByTagName("CodigoTipoMoneda")
                ' This runs after the summary loop, so a CodigoTipoMoneda element's CodigoMoneda
                ' and TipoCambio override any values taken from ResumenFactura.
                If xmlElement.Count > 0 Then
                    For Each codigoTipoMoneda As XmlNode In xmlElement.Item(0).ChildNodes
                        Select Case codigoTipoMoneda.Name
                            Case "CodigoMoneda"
                                xmlCodigoTipoMoneda = Convert.ToString(codigoTipoMoneda.InnerXml, XMLCultureInfo)
                            Case "TipoCambio"
                                tipoDeCambio = Convert.ToDecimal(codigoTipoMoneda.InnerXml, XMLCultureInfo)
                        End Select
                    Next
                End If

                ' For currency code CRC the exchange rate is forced to 1, whatever TipoCambio said
                ' or even if it was absent.
                If xmlCodigoTipoMoneda = "CRC" Then
                    tipoDeCambio = 1
                End If

                ' When the file is not an expense, the condition stays empty and the percentage
                ' stays 0 in the call below.
                If esGasto Then
                    condicionImpuesto = cmbCondicionImpuesto.SelectedValue.ToString
                    porcentajeIva = CDec(valorIVA)
                End If

                ' Llamada al WS para recepción
                Dim esquemaConfig As New DataTable
                Dim xmlConfig As New Dictionary(Of String, Object)
                ' The reception timestamp is the current time, converted to text by the service
                ' client; the document's own issue date is passed separately as
                ' CStr(documentoFechaEmision).
                Dim fechaEmision As Date = Date.Now
                Dim objWS = FentabexToolsServiceClientInstance.Instancia
                Dim fechaEmisionString As String = objWS.ToRfc3339String(fechaEmision)

                Dim detalleMensaje As String = txtDetalleMensaje.Text
                ' An empty detail box falls back to a fixed default text.
                If detalleMensaje = "" Then
                    detalleMensaje = "Recepcion Documento Electronico"
                End If

                ' The arguments are positional, so adding or reordering a field here must follow
                ' the service method's parameter order exactly.
                esquemaConfig = objWS.ProcesoDocumentoRecepcion(VariablesLocales.id_cliente_ws, cmbTipoMensaje.SelectedValue, detalleMensaje, documentoTipoDocumento, documentoClave, emisorTipoIdentificacion, emisorNumeroIdentificacion, xmlTotalFactura, xmlTotalComprobante, VariablesLocales.Usuario, fechaEmisionString, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, nombreComercialEmisor, CStr(documentoFechaEmision), xmlCodigoTipoMoneda, tipoDeCambio, xmlTotalMercanciasGravadas, xmlTotalServGravados, xmlTotalServExentos, xmlTotalMercanciasExentas, xmlTotalGravado, xmlTotalExento, xmlTotalVenta, xmlTotalDescuentos, xmlTotalVentaNeta, codigoActividadEmisor, esGasto, condicionImpuesto, porcentajeIva, xmlTotalServExonerado, xmlTotalMercExonerada, xmlTotalExonerado, xmlTotalOtrosCargos)
                ' Reads the first returned row; an empty table throws into the catch before any
                ' progress is shown.
                vXml = CType(esquemaConfig.Rows(0).Item("comprobante_xml"), String)
                ' The bar steps through 15, 40, 80, 95 and 100, while the labels show 20%, 45%,
                ' 85% and 95%. Each Sleep pauses the UI thread for one second.
                Counter = Counter + 15
                ProgressBar1.Value = Counter
                lblStatus.Text = "Firmando documento 20% ..."
                System.Threading.Thread.Sleep(1000)

                Counter = Counter + 25
                ProgressBar1.Value = Counter
                lblStatus.Text = "Enviando documento 45% ..."
                System.Threading.Thread.Sleep(1000)

                Counter = Counter + 40
                ProgressBar1.Value = Counter
                lblStatus.Text = "Consultando estado del documento 85% ..."
                ' The second call receives the table from the first one. Branch and terminal are
                ' zero-padded, for example "1" becomes "001" and "7" becomes "00007".
                Dim patternResult As Dictionary(Of String, String) = objWS.ProcesarDocumentoHaciendaRecepcion(VariablesLocales.id_cliente_ws, esquemaConfig, VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                Counter = Counter + 15
                ProgressBar1.Value = Counter
                lblStatus.Text = "Finalizando proceso de confirmación de recepción 95% ..."
                ' The returned dictionary must contain "Mensaje", otherwise a KeyNotFoundException
                ' goes to the catch with the bar left at 95.
                MessageBox.Show(patternResult.Item("Mensaje"))

                Counter = Counter + 5
                ProgressBar1.Value = Counter

                lblStatus.Text = "Proceso Finalizado"
            Else
                'Registro del documento como una factura
                Dim objWS = FentabexToolsServiceClientInstance.Instancia


                Dim xDoc As XmlDocument = New XmlDocument
                ' Loading first rejects a non-XML file before any call is made; OuterXml then
                ' sends the re-serialized document.
                xDoc.Load(txtArchivo.Text)

                ProgressBar1.Value = 95
                lblStatus.Text = "Registrando documento como factura de compra 95% ..."
                ' The result is not inspected, so the success message appears whenever this call
                ' returns without throwing.
                objWS.ProcesoRecepcionXmlManual(VariablesLocales.id_cliente_ws, xDoc.OuterXml, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                MessageBox.Show("Procesado Correctamente")

                Counter = 100
                ProgressBar1.Value = Counter

                lblStatus.Text = "Proceso Finalizado"
            End If



        Catch ex As Exception
            ' Parse errors, missing elements and service failures all end here, and the bar and
            ' label keep whatever step they last reached.
            MessageBox.Show("Ha ocurrido un error enviando el documento a Tributación, por favor intente de nuevo.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The expense settings start disabled; the tax-condition combo is enabled only through the
    ''' expense check box.
    ''' </summary>
    Private Sub frmDocumentosRecepcion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not frmEditar Then
            CargarComboTiposMensaje()
            CargarComboCondicionesImpuesto()
            CargarComboPorcentajes()
            cmbCondicionImpuesto.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Binds the message-type combo to the service list. Timeout, fault and communication failures
    ''' show a support message, hide the form and abort the client; any other exception propagates
    ''' out of the load handler.
    ''' </summary>
    Private Sub CargarComboTiposMensaje()
        Dim objWS = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objWs2 = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje.DataSource = objWs2.SelectTiposdeMensajeRecepcion
            cmbTipoMensaje.DisplayMember = "mensaje"
            ' ProcesarToolStripMenuItem_Click sends SelectedValue, so id_mensaje is what reaches
            ' the reception call.
            cmbTipoMensaje.ValueMember = "id_mensaje"
        Catch toex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort tears the client down immediately instead of a graceful close, which is what a
            ' faulted channel allows.
            objWS.Abort()

        Catch cex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objWS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            objWS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same failure handling as the message-type loader; only the first table of the returned data
    ''' set is bound.
    ''' </summary>
    Private Sub CargarComboCondicionesImpuesto()
        Dim objWS = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objWs2 = FentabexToolsServiceClientInstance.Instancia
            cmbCondicionImpuesto.DataSource = objWs2.SelectCondicionesImpuestoRecepcion.Tables(0)
            cmbCondicionImpuesto.DisplayMember = "descripcion"
            ' The codigo values are what the percentage check in
            ' cmbCondicionImpuesto_SelectedIndexChanged compares with "02".
            cmbCondicionImpuesto.ValueMember = "codigo"
        Catch toex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objWS.Abort()

        Catch cex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objWS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            objWS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The percentage list comes from a shared helper; the service client is fetched only so the
    ''' catch blocks can abort it.
    ''' </summary>
    Private Sub CargarComboPorcentajes()
        Dim objWS = FentabexToolsServiceClientInstance.Instancia
        Try
            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje)
        Catch toex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objWS.Abort()

        Catch cex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objWS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            objWS.Abort()
        End Try
    End Sub

    Private Sub frmDocumentosRecepcion_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Hides the form after it has closed.
        Me.Hide()
    End Sub

    Private Sub btnSeleccionarArchivo_Click(sender As Object, e As EventArgs) Handles btnSeleccionarArchivo.Click
        ' The path is only stored here; the file is opened and parsed when processing starts.
        Dim result As DialogResult = OpenFileDialog1.ShowDialog()
        If result = DialogResult.OK Then
            txtArchivo.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub ReportProgress(ByVal myInt As Integer)
        lblStatus.Text = "Step Number: " & myInt.ToString()
        ProgressBar1.Value = myInt
    End Sub

    ''' <summary>
    ''' Only enables or disables the tax-condition combo; its value is read at processing time only
    ''' if esGasto is True.
    ''' </summary>
    Private Sub checkEsGasto_CheckedChanged(sender As Object, e As EventArgs) Handles checkEsGasto.CheckedChanged
        If checkEsGasto.Checked Then
            cmbCondicionImpuesto.Enabled = True
        Else
            cmbCondicionImpuesto.Enabled = False
        End If
    End Sub

    Private Sub cmbCondicionImpuesto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCondicionImpuesto.SelectedIndexChanged
        ' Only condition code "02" enables the percentage combo; any other code disables it. Even
        ' while disabled, its current selection is still read and checked against 13 during
        ' processing.
        If cmbCondicionImpuesto.SelectedValue.ToString = "02" Then
            cbmPorcentaje.Enabled = True
            cbmPorcentaje.Focus()
        Else
            cbmPorcentaje.Refresh()
            cbmPorcentaje.Enabled = False
        End If
    End Sub

    Private Sub txtPorcentajeIVA_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Only digits and control keys such as Backspace get through; setting Handled drops every
        ' other character.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
End Class
