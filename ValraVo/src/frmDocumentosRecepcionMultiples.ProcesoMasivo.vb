' Partial form code that confirms receipt of electronic vouchers in bulk, one XML file per call.
' ProcesarMasivo reads the issuer, the key and the summary totals from the file and passes them to
' the shared service client in two calls: the first builds the reply document and the second
' submits it. The method also advances the form's progress bar and status label. The other methods
' fill up to fifteen rows of tax-condition and percentage combos. Each row's checkbox enables its
' condition combo, and a condition value of "02" enables that row's percentage combo.
Partial Public Class frmDocumentosRecepcionMultiples
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the "Mensaje" entry that the second service call produces. EsGasto,
    ''' CondicionImpuesto and PorcentajeIva are not read from the file; they are passed through
    ''' unchanged to the first service call.
    ''' </summary>
    Private Function ProcesarMasivo(pfile As String, TipoMensaje As String, DetalleMensaje As String, EsGasto As Boolean, CondicionImpuesto As String, PorcentajeIva As Decimal) As String
        Try


            Dim identificacionEmisor As String = 0
            Dim idTipoIdentificacion As String = 0

            Dim Emisor As String = ""

            Dim tipoCambio As Decimal

            Dim EmisorCorreo As String = String.Empty
            Dim receptorCorreo As String = ""
            Dim actividadEmisor As String = String.Empty

            ' Resetting the shared Counter makes each document's progress restart from zero. The
            ' increments below bring it to 15, 40, 80 and finally 95.
            Counter = 0

            Dim oDoc As New Xml.XmlDocument()
            ' If the file is missing or its XML is malformed, Load throws, and the Catch at the
            ' end turns that into the fixed error text.
            oDoc.Load(pfile.ToString())
            Dim msgNodeList As Xml.XmlNodeList
            ' GetElementsByTagName searches the whole document in document order, and index 0
            ' takes the first match. When a tag is absent, the item is Nothing and reading
            ' InnerXml throws into the Catch.
            msgNodeList = oDoc.GetElementsByTagName("FechaEmision")
            ' The text is converted to DateTime by Visual Basic's implicit string conversion,
            ' which follows the current culture's date rules.
            Dim FechaEmision As DateTime = msgNodeList(0).InnerXml
            msgNodeList = oDoc.GetElementsByTagName("Clave")
            Dim clave As String = msgNodeList(0).InnerXml
            ' Takes the two characters at zero-based positions 29 and 30 of the key. A key shorter
            ' than 31 characters makes Substring throw, which ends in the generic error message.
            Dim consecutivoComprobante As String = clave.Substring(29, 2)

            msgNodeList = oDoc.GetElementsByTagName("CodigoActividad")
            ' The activity code is optional. When no such element exists, actividadEmisor stays an
            ' empty string and is sent that way.
            If msgNodeList.Count > 0 Then
                actividadEmisor = msgNodeList(0).InnerXml
            End If

            msgNodeList = oDoc.GetElementsByTagName("Emisor")
            ' Only the direct children of the first Emisor element are examined, and children with
            ' other names are ignored. If Emisor is absent, msgNodeList(0) is Nothing and the loop
            ' throws into the Catch.
            For Each xNode As Xml.XmlNode In msgNodeList(0).ChildNodes

                If xNode.Name.Equals("Identificacion") Then
                    ' Reads by position, not by name: the first child is taken as the
                    ' identification type and the second as the number, so the element order in
                    ' the file matters. InnerXml returns escaped markup, for example "&amp;"
                    ' rather than "&".
                    idTipoIdentificacion = xNode.ChildNodes(0).InnerXml
                    identificacionEmisor = xNode.ChildNodes(1).InnerXml
                ElseIf xNode.Name.Equals("CorreoElectronico") Then
                    ' Value of the first child, which is the text node, yields the unescaped text.
                    ' An empty element has no child node, so this access would throw into the
                    ' Catch.
                    EmisorCorreo = xNode.ChildNodes(0).Value
                ElseIf xNode.Name.Equals("Nombre") Then
                    Emisor = xNode.ChildNodes(0).Value
                End If

            Next

            msgNodeList = oDoc.GetElementsByTagName("ResumenFactura")

            Dim vLocCult As System.Globalization.CultureInfo
            ' CurrentCulture is read-only, so it is cloned before being changed. Forcing "." as
            ' the decimal separator makes "1500.75" parse as 1500.75 even on a machine whose
            ' culture uses a comma. The group separator still comes from the current culture.
            vLocCult = CType(System.Globalization.CultureInfo.CurrentCulture.Clone(), System.Globalization.CultureInfo)
            vLocCult.NumberFormat.NumberDecimalSeparator = "."

            ' The value -1 marks a total that the summary did not contain; it is sent to the
            ' service as-is rather than as zero.
            Dim TotalImpuesto As Decimal = -1

            Dim TotalComprobante As Decimal = -1

            Dim CodigoMoneda As String = ""
            Dim TotalComprobanteCodigoMoneda As Decimal = 0

            Dim TotalServGravados As Decimal = 0
            Dim TotalServExentos As Decimal = 0
            Dim TotalMercanciasGravadas As Decimal = 0
            Dim TotalMercanciasExentas As Decimal = 0
            Dim TotalGravado As Decimal = 0
            Dim TotalExento As Decimal = 0
            Dim TotalVenta As Decimal = 0
            Dim TotalDescuentos As Decimal = 0
            Dim TotalVentaNeta As Decimal = 0

            Dim TotalServExonerado As Decimal = 0
            Dim TotalMercExonerada As Decimal = 0
            Dim TotalExonerado As Decimal = 0

            Dim TotalOtrosCargos As Decimal = 0

            ' Each recognised child overwrites its variable, so if a name appears twice the last
            ' occurrence wins. Unrecognised children are skipped. A value that is not a number
            ' under vLocCult makes ToDecimal throw, and the whole document fails.
            For Each xNode As Xml.XmlNode In msgNodeList(0).ChildNodes
                Select Case xNode.Name
                    Case "TotalImpuesto"
                        TotalImpuesto = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)
                    Case "TotalComprobante"
                        ' The summary's TotalComprobante is stored in
                        ' TotalComprobanteCodigoMoneda, and that variable is the one passed to the
                        ' service.
                        TotalComprobanteCodigoMoneda = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)
                    Case "CodigoMoneda"
                        CodigoMoneda = System.Convert.ToString(xNode.InnerXml, vLocCult)
                    Case "TipoCambio"
                        tipoCambio = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)
                    Case "TotalServGravados"
                        TotalServGravados = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)

                    Case "TotalServExentos"
                        TotalServExentos = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)

                    Case "TotalMercanciasGravadas"
                        TotalMercanciasGravadas = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)

                    Case "TotalMercanciasExentas"
                        TotalMercanciasExentas = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)

                    Case "TotalGravado"
                        TotalGravado = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)

                    Case "TotalExento"
                        TotalExento = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)

                    Case "TotalVenta"
                        TotalVenta = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)

                    Case "TotalDescuentos"
                        TotalDescuentos = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)

                    Case "TotalVentaNeta"
                        TotalVentaNeta = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)

                    Case "TotalServExonerado"
                        TotalServExonerado = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)

                    Case "TotalMercExonerada"
                        TotalMercExonerada = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)

                    Case "TotalExonerado"
                        TotalExonerado = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)


                    Case "TotalOtrosCargos"
                        TotalOtrosCargos = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)


                End Select

            Next

            ' Values found under CodigoTipoMoneda replace those read from the summary. For
            ' example, if the summary gives TipoCambio 1 and CodigoTipoMoneda gives 540.25, then
            ' 540.25 is sent. If this element is absent, the summary values stand.
            msgNodeList = oDoc.GetElementsByTagName("CodigoTipoMoneda")
            If msgNodeList.Count > 0 Then
                For Each xNode As Xml.XmlNode In msgNodeList(0).ChildNodes
                    Select Case xNode.Name
                        Case "CodigoMoneda"
                            CodigoMoneda = System.Convert.ToString(xNode.InnerXml, vLocCult)
                        Case "TipoCambio"
                            tipoCambio = System.Convert.ToDecimal(xNode.InnerXml, vLocCult)
                    End Select
                Next
            End If

            ' For CRC the exchange rate is forced to 1 whatever the file said. For any other
            ' currency the parsed rate is kept, or the Decimal default of 0 if no TipoCambio was
            ' found.
            If CodigoMoneda = "CRC" Then
                tipoCambio = 1
            End If

            Dim resultadoFentabex As New DataTable

            Dim ParametrosAdicionales As New Dictionary(Of String, Object)

            Dim Fecha As DateTime = DateTime.Now

            Dim client = FentabexToolsServiceClientInstance.Instancia
            ' The timestamp records when processing happened, not the voucher date, and the client
            ' helper formats it as an RFC 3339 string.
            Dim textoFecha As String = client.ToRfc3339String(Fecha)

            ' First service call. It combines the values parsed from the file, the caller's
            ' expense and tax choices, and the session values in VariablesLocales, and returns a
            ' DataTable that is later passed whole to the second call.
            resultadoFentabex = client.ProcesoDocumentoRecepcion(VariablesLocales.id_cliente_ws, TipoMensaje.ToString(), DetalleMensaje.ToString(), consecutivoComprobante, clave, idTipoIdentificacion, identificacionEmisor, TotalImpuesto, TotalComprobanteCodigoMoneda, VariablesLocales.Usuario, textoFecha, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, Emisor, FechaEmision, CodigoMoneda, tipoCambio, TotalMercanciasGravadas, TotalServGravados, TotalServExentos, TotalMercanciasExentas, TotalGravado, TotalExento, TotalVenta, TotalDescuentos, TotalVentaNeta, actividadEmisor, EsGasto, CondicionImpuesto, PorcentajeIva, TotalServExonerado, TotalMercExonerada, TotalExonerado, TotalOtrosCargos)
            ' Only the first row is read, and its comprobante_xml value is kept in the form-level
            ' vXml field. An empty table makes Rows(0) throw, which ends in the generic error.
            vXml = resultadoFentabex.Rows(0).Item("comprobante_xml")

            ' The progress value steps 15, 40, 80 and then 95 across the three stages. The status
            ' labels show their own percentages. Each Sleep blocks the calling thread for one
            ' second before the next stage.
            Counter += 15
            ProgressBar1.Value = Counter
            lblStatus.Text = "Firmando documento 20% ..."
            Threading.Thread.Sleep(1000)
            Counter += 25
            ProgressBar1.Value = Counter
            lblStatus.Text = "Enviando documento 45% ..."
            Threading.Thread.Sleep(1000)
            Counter += 40
            ProgressBar1.Value = Counter
            lblStatus.Text = "Consultando estado del documento 85% ..."
            ' Second service call. It receives the whole table from the first call. The branch is
            ' left-padded with zeros to 3 characters and the terminal to 5; for example, "1"
            ' becomes "001" and "12" becomes "00012". Longer values are not truncated.
            Dim dicResultado As Dictionary(Of String, String) = client.ProcesarDocumentoHaciendaRecepcion(VariablesLocales.id_cliente_ws, resultadoFentabex, VariablesLocales.UsuarioSucursal.PadLeft(3, "0"), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            Counter += 15
            ProgressBar1.Value = Counter

            lblStatus.Text = "Finalizado proceso de confirmación de recepción 100% ..."

            ' If the returned dictionary has no "Mensaje" key, a KeyNotFoundException is thrown
            ' and caught below.
            Return dicResultado("Mensaje")

        Catch ex As Exception
            ' Every exception, whether from parsing, either service call or the dictionary lookup,
            ' collapses into this one fixed text ending in "- Error". The caller cannot tell the
            ' causes apart.
            Return "Ha ocurrido un error enviando el documento a Tributación, por favor intente de nuevo. - Error"
        End Try

    End Function



    ''' <summary>
    ''' Binds fifteen condition combos to the tax-condition list that the service returns. Their
    ''' values are later checked against "02" by the SelectedIndexChanged handlers.
    ''' </summary>
    Private Sub CargarComboCondicionesImpuesto()

        Dim client = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim client1 As WSwolkPV.FentabexToolsServiceClient
            client1 = FentabexToolsServiceClientInstance.Instancia
            ' The service is called once per combo, so each combo gets its own DataTable. Combos
            ' bound to one shared table under the same BindingContext would move their selection
            ' together.
            cmbCondicionImpuesto.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            ' DataSource is set before DisplayMember and ValueMember. Until ValueMember is set,
            ' SelectedValue is the row object itself, whose text never equals "02".
            cmbCondicionImpuesto.DisplayMember = "descripcion"
            cmbCondicionImpuesto.ValueMember = "codigo"

            cmbCondicionImpuesto2.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto2.DisplayMember = "descripcion"
            cmbCondicionImpuesto2.ValueMember = "codigo"

            cmbCondicionImpuesto3.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto3.DisplayMember = "descripcion"
            cmbCondicionImpuesto3.ValueMember = "codigo"

            cmbCondicionImpuesto4.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto4.DisplayMember = "descripcion"
            cmbCondicionImpuesto4.ValueMember = "codigo"

            cmbCondicionImpuesto5.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto5.DisplayMember = "descripcion"
            cmbCondicionImpuesto5.ValueMember = "codigo"

            cmbCondicionImpuesto6.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto6.DisplayMember = "descripcion"
            cmbCondicionImpuesto6.ValueMember = "codigo"

            cmbCondicionImpuesto7.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto7.DisplayMember = "descripcion"
            cmbCondicionImpuesto7.ValueMember = "codigo"

            cmbCondicionImpuesto8.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto8.DisplayMember = "descripcion"
            cmbCondicionImpuesto8.ValueMember = "codigo"

            cmbCondicionImpuesto9.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto9.DisplayMember = "descripcion"
            cmbCondicionImpuesto9.ValueMember = "codigo"

            cmbCondicionImpuesto10.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto10.DisplayMember = "descripcion"
            cmbCondicionImpuesto10.ValueMember = "codigo"

            cmbCondicionImpuesto11.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto11.DisplayMember = "descripcion"
            cmbCondicionImpuesto11.ValueMember = "codigo"

            cmbCondicionImpuesto12.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto12.DisplayMember = "descripcion"
            cmbCondicionImpuesto12.ValueMember = "codigo"

            cmbCondicionImpuesto13.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto13.DisplayMember = "descripcion"
            cmbCondicionImpuesto13.ValueMember = "codigo"

            cmbCondicionImpuesto14.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto14.DisplayMember = "descripcion"
            cmbCondicionImpuesto14.ValueMember = "codigo"

            cmbCondicionImpuesto15.DataSource = client1.SelectCondicionesImpuestoRecepcion().Tables(0)
            cmbCondicionImpuesto15.DisplayMember = "descripcion"
            cmbCondicionImpuesto15.ValueMember = "codigo"

        Catch eTime As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch eFault As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch eComm As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try


    End Sub

    ''' <summary>
    ''' Fills fifteen percentage combos through the shared Utils helper. Only the service timeout,
    ''' fault and communication exceptions are handled; anything else propagates to the caller.
    ''' </summary>
    Private Sub CargarComboPorcentajes()
        Dim client = FentabexToolsServiceClientInstance.Instancia

        Try

            ' One helper call per combo, so every row gets the same list.
            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje)

            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje2)

            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje3)

            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje4)

            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje5)

            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje6)

            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje7)

            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje8)

            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje9)

            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje10)
            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje11)
            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje12)
            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje13)
            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje14)
            Utils.CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje15)

        Catch eTime As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch eFault As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch eComm As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The condition combo's Enabled state follows the checkbox. The percentage combo is not
    ''' touched here, so it keeps whatever state the condition handler last gave it. Rows 2 to 15
    ''' repeat this rule with their own controls.
    ''' </summary>
    Private Sub checkEsGasto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto.CheckedChanged
        If checkEsGasto.Checked Then
            cmbCondicionImpuesto.Enabled = True
        Else
            cmbCondicionImpuesto.Enabled = False
        End If
    End Sub

    Private Sub checkEsGasto2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto2.CheckedChanged
        If checkEsGasto2.Checked Then
            cmbCondicionImpuesto2.Enabled = True
        Else
            cmbCondicionImpuesto2.Enabled = False
        End If
    End Sub

    Private Sub checkEsGasto3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto3.CheckedChanged
        If checkEsGasto3.Checked Then
            cmbCondicionImpuesto3.Enabled = True
        Else
            cmbCondicionImpuesto3.Enabled = False
        End If
    End Sub

    Private Sub checkEsGasto4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto4.CheckedChanged
        If checkEsGasto4.Checked Then
            cmbCondicionImpuesto4.Enabled = True
        Else
            cmbCondicionImpuesto4.Enabled = False
        End If
    End Sub

    Private Sub checkEsGasto5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto5.CheckedChanged
        If checkEsGasto5.Checked Then
            cmbCondicionImpuesto5.Enabled = True
        Else
            cmbCondicionImpuesto5.Enabled = False
        End If
    End Sub

    Private Sub checkEsGasto6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto6.CheckedChanged
        If checkEsGasto6.Checked Then
            cmbCondicionImpuesto6.Enabled = True
        Else
            cmbCondicionImpuesto6.Enabled = False
        End If
    End Sub

    Private Sub checkEsGasto7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto7.CheckedChanged
        If checkEsGasto7.Checked Then
            cmbCondicionImpuesto7.Enabled = True
        Else
            cmbCondicionImpuesto7.Enabled = False
        End If
    End Sub

    Private Sub checkEsGasto8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto8.CheckedChanged
        If checkEsGasto8.Checked Then
            cmbCondicionImpuesto8.Enabled = True
        Else
            cmbCondicionImpuesto8.Enabled = False
        End If
    End Sub

    Private Sub checkEsGasto9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto9.CheckedChanged
        If checkEsGasto9.Checked Then
            cmbCondicionImpuesto9.Enabled = True
        Else
            cmbCondicionImpuesto9.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule for row 10: the condition combo is enabled only while its expense checkbox is
    ''' checked.
    ''' </summary>
    Private Sub checkEsGasto10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto10.CheckedChanged
        If checkEsGasto10.Checked Then
            cmbCondicionImpuesto10.Enabled = True
        Else
            cmbCondicionImpuesto10.Enabled = False
        End If
    End Sub
    Private Sub checkEsGasto11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto11.CheckedChanged
        If checkEsGasto11.Checked Then
            cmbCondicionImpuesto11.Enabled = True
        Else
            cmbCondicionImpuesto11.Enabled = False
        End If
    End Sub

    Private Sub checkEsGasto12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto12.CheckedChanged
        If checkEsGasto12.Checked Then
            cmbCondicionImpuesto12.Enabled = True
        Else
            cmbCondicionImpuesto12.Enabled = False
        End If
    End Sub

    Private Sub checkEsGasto13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto13.CheckedChanged
        If checkEsGasto13.Checked Then
            cmbCondicionImpuesto13.Enabled = True
        Else
            cmbCondicionImpuesto13.Enabled = False
        End If
    End Sub

    Private Sub checkEsGasto14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto14.CheckedChanged
        If checkEsGasto14.Checked Then
            cmbCondicionImpuesto14.Enabled = True
        Else
            cmbCondicionImpuesto14.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for row 15, pairing checkEsGasto15 with cmbCondicionImpuesto15.
    ''' </summary>
    Private Sub checkEsGasto15_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkEsGasto15.CheckedChanged
        If checkEsGasto15.Checked Then
            cmbCondicionImpuesto15.Enabled = True
        Else
            cmbCondicionImpuesto15.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A condition code of "02" enables and focuses the percentage combo; any other code disables
    ''' it. When nothing is selected, SelectedValue is Nothing and calling ToString throws inside
    ''' the event.
    ''' </summary>
    Private Sub cmbCondicionImpuesto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCondicionImpuesto.SelectedIndexChanged
        If cmbCondicionImpuesto.SelectedValue.ToString() = "02" Then
            cbmPorcentaje.Enabled = True
            cbmPorcentaje.Focus()
        Else
            cbmPorcentaje.Refresh()
            cbmPorcentaje.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same "02" rule for row 2, applied to cbmPorcentaje2.
    ''' </summary>
    Private Sub cmbCondicionImpuesto2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCondicionImpuesto2.SelectedIndexChanged
        If cmbCondicionImpuesto2.SelectedValue.ToString() = "02" Then
            cbmPorcentaje2.Enabled = True
            cbmPorcentaje2.Focus()
        Else
            cbmPorcentaje2.Refresh()
            cbmPorcentaje2.Enabled = False
        End If
    End Sub

    Private Sub cmbCondicionImpuesto3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCondicionImpuesto3.SelectedIndexChanged
        If cmbCondicionImpuesto3.SelectedValue.ToString() = "02" Then
            cbmPorcentaje3.Enabled = True
            cbmPorcentaje3.Focus()
        Else
            cbmPorcentaje3.Refresh()
            cbmPorcentaje3.Enabled = False
        End If
    End Sub

    Private Sub cmbCondicionImpuesto4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCondicionImpuesto4.SelectedIndexChanged
        If cmbCondicionImpuesto4.SelectedValue.ToString() = "02" Then
            cbmPorcentaje4.Enabled = True
            cbmPorcentaje4.Focus()
        Else
            cbmPorcentaje4.Refresh()
            cbmPorcentaje4.Enabled = False
        End If
    End Sub

    Private Sub cmbCondicionImpuesto5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCondicionImpuesto5.SelectedIndexChanged
        If cmbCondicionImpuesto5.SelectedValue.ToString() = "02" Then
            cbmPorcentaje5.Enabled = True
            cbmPorcentaje5.Focus()
        Else
            cbmPorcentaje5.Refresh()
            cbmPorcentaje5.Enabled = False
        End If
    End Sub

    Private Sub cmbCondicionImpuesto6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCondicionImpuesto6.SelectedIndexChanged
        If cmbCondicionImpuesto6.SelectedValue.ToString() = "02" Then
            cbmPorcentaje6.Enabled = True
            cbmPorcentaje6.Focus()
        Else
            cbmPorcentaje6.Refresh()
            cbmPorcentaje6.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same "02" rule for row 7, applied to cbmPorcentaje7.
    ''' </summary>
    Private Sub cmbCondicionImpuesto7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCondicionImpuesto7.SelectedIndexChanged
        If cmbCondicionImpuesto7.SelectedValue.ToString() = "02" Then
            cbmPorcentaje7.Enabled = True
            cbmPorcentaje7.Focus()
        Else
            cbmPorcentaje7.Refresh()
            cbmPorcentaje7.Enabled = False
        End If
    End Sub

    Private Sub cmbCondicionImpuesto8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCondicionImpuesto8.SelectedIndexChanged
        If cmbCondicionImpuesto8.SelectedValue.ToString() = "02" Then
            cbmPorcentaje8.Enabled = True
            cbmPorcentaje8.Focus()
        Else
            cbmPorcentaje8.Refresh()
            cbmPorcentaje8.Enabled = False
        End If
    End Sub

    Private Sub cmbCondicionImpuesto9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCondicionImpuesto9.SelectedIndexChanged
        If cmbCondicionImpuesto9.SelectedValue.ToString() = "02" Then
            cbmPorcentaje9.Enabled = True
            cbmPorcentaje9.Focus()
        Else
            cbmPorcentaje9.Refresh()
            cbmPorcentaje9.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same "02" rule for row 10, comparing cmbCondicionImpuesto10's "codigo" value and switching
    ''' cbmPorcentaje10.
    ''' </summary>
    Private Sub cmbCondicionImpuesto10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCondicionImpuesto10.SelectedIndexChanged
        If cmbCondicionImpuesto10.SelectedValue.ToString() = "02" Then
            cbmPorcentaje10.Enabled = True
            cbmPorcentaje10.Focus()
        Else
            cbmPorcentaje10.Refresh()
            cbmPorcentaje10.Enabled = False
        End If
    End Sub
End Class
