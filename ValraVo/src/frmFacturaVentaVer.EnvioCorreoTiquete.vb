' Runs the follow-up actions of a sales invoice viewer: it loads the payment history into a grid,
' prints a ticket, emails the document and submits it to Hacienda as an electronic ticket. Each
' action gets the service client from FentabexToolsServiceClientInstance.Instancia and keys its
' calls by id_cliente_ws and the document number in txtDocu. Printing, emailing and the Hacienda
' submission use the same gate: when PagoguardadoP is False and ValidacionesCreditoFacturaActivas
' returns True, the action is blocked and the user can go to btnEmitir_Click instead. Timeout,
' fault and communication failures show a message, hide the form and abort the client.
Imports ValraVo.Utils

Partial Public Class frmFacturaVentaVer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Binds the first table returned by SelectHistoricosPagos to DGVHistorypagos, centers the
    ''' headers and cells, and alternates row colors between colorDGPRI and colorDGSEG. Only the
    ''' three service exception types are caught, so any other exception goes to the caller.
    ''' </summary>
    Sub CargarHistoricoPagos()

        ' This client, taken before the Try, is the one aborted in the handlers. The query itself
        ' runs through servicioFentabexToolsLocal, which comes from the same Instancia property.
        Dim servicioFentabexTools As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim servicioFentabexToolsLocal As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim vHistoricoPagos As New DataSet
            ' The empty DataSet created above is replaced by the service result. Here the document
            ' number is passed as text, not converted to an integer.
            vHistoricoPagos = servicioFentabexToolsLocal.SelectHistoricosPagos(id_cliente_ws, txtDocu.Text)

            ' A result with no tables raises an exception that none of the handlers below catch.
            DGVHistorypagos.DataSource = vHistoricoPagos.Tables(0)

            DGVHistorypagos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVHistorypagos.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVHistorypagos.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVHistorypagos.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            ' FaultException derives from CommunicationException in WCF, so its handler has to
            ' come before the CommunicationException one or it would never run. Abort drops the
            ' channel without a graceful close, which fits a channel that may already be faulted.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicioFentabexTools.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicioFentabexTools.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicioFentabexTools.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Gets the invoice from ObtenerInformacionFactura, removes the table named Table6 and hands
    ''' the rest to PrintTicket along with vPagaConLocal and vVueltoLocal. There is no Try here, so
    ''' service exceptions reach the caller.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

        Dim servicioFentabexTools As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        ' Printing is blocked only when both conditions hold. Example: PagoguardadoP False and
        ' ValidacionesCreditoFacturaActivas True make tienePagos False, which leads to the prompt
        ' below; if either condition fails, printing goes ahead.
        Dim tienePagos As Boolean = True

        'Si el documento todavia no ha guardado ningun pago y requiere realizar alguno, no permite imprimir y abre la pantalla de pagos.
        If PagoguardadoP = False Then

            If ValidacionesCreditoFacturaActivas() Then
                tienePagos = False
            End If

        End If

        If tienePagos Then

            Dim vDataSet As DataSet
            ' CInt raises an exception if txtDocu does not hold an integer.
            vDataSet = servicioFentabexTools.ObtenerInformacionFactura(id_cliente_ws, CInt(txtDocu.Text))
            Dim vtipo_documento As String = String.Empty

            ' Table 3 holds the document type. vtipo_documento is set only when that table has a
            ' row; otherwise it stays empty.
            If vDataSet.Tables(3).Rows.Count > 0 Then
                vtipo_documento = vDataSet.Tables(3).Rows(0)("id_tipo_documento")
            End If

            Dim TableToRemove As DataTable
            ' If the service returns no table named Table6, this lookup gives Nothing and
            ' Tables.Remove raises ArgumentNullException.
            TableToRemove = vDataSet.Tables("Table6")

            vDataSet.Tables.Remove(TableToRemove)

            ' ~~~~~~ Sustituir Pagos por Vuelto si algún pago es mayor a el precio total de la compra ~~~~~~
            PrintTicket(vDataSet, vPagaConLocal, vVueltoLocal, True)

        Else
            Dim result As DialogResult = MessageBox.Show("Debe realizar algún pago antes de Imprimir. ¿Desea hacerlo ahora?",
                        "FentabexFacturación",
                        MessageBoxButtons.YesNo,
                        MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                ' Calls the emit handler with the same sender and arguments, so the user enters
                ' the payment flow from here.
                btnEmitir_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the recipient list, refuses electronic tickets (type "04") and sends either the
    ''' simplified or the full Hacienda notification, then reports the result. The whole body is
    ''' inside a Try that catches every Exception.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim servicioFentabexTools As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim vDataSet As New DataSet
        Dim vtipo_documento As String = String.Empty
        Dim vcorreo As String = String.Empty

        Try
            Dim tienePagos As Boolean = True

            'Si el documento todavia no ha guardado ningun pago y requiere realizar alguno, no permite imprimir y abre la pantalla de pagos.
            If PagoguardadoP = False Then
                If ValidacionesCreditoFacturaActivas() Then
                    tienePagos = False
                End If

            End If

            If tienePagos Then
                ' In this dataset, table 3 holds the document type and table 7 holds the
                ' customer's correo and correos_copia columns.
                vDataSet = servicioFentabexTools.ProcesoImprimirTicket(id_cliente_ws, CInt(txtDocu.Text))

                If vDataSet.Tables(3).Rows.Count > 0 Then
                    vtipo_documento = vDataSet.Tables(3).Rows(0)("id_tipo_documento")
                End If
                ' correo is used only when table 7 has a row and the value is neither null nor
                ' empty; in every other case the address stays empty.
                If vDataSet.Tables(7).Rows.Count > 0 AndAlso Not IsDBNull(vDataSet.Tables(7).Rows(0)("correo")) AndAlso vDataSet.Tables(7).Rows(0)("correo") <> "" Then
                    vcorreo = vDataSet.Tables(7).Rows(0)("correo")
                Else
                    vcorreo = String.Empty
                End If

                If vDataSet.Tables(7).Rows.Count > 0 AndAlso Not IsDBNull(vDataSet.Tables(7).Rows(0)("correos_copia")) AndAlso vDataSet.Tables(7).Rows(0)("correos_copia") <> "" Then
                    If vcorreo = String.Empty Then
                        vcorreo = vDataSet.Tables(7).Rows(0)("correos_copia")
                    Else
                        vcorreo = vcorreo + "," + vDataSet.Tables(7).Rows(0)("correos_copia")
                    End If
                End If
                'Si el tipo es distinto a un tiquete electronico                    
                If vtipo_documento <> "04" Then
                    ' Documents of type "04" skip this block and get the refusal message in the
                    ' Else branch.
                    Dim vCorreoCopia As String = String.Empty
                    Dim vTieneCopiaEspecificada = False

                    ' An address typed in txtcopiaCorreo goes first in the final list.
                    If txtcopiaCorreo.Text <> String.Empty Then
                        vCorreoCopia = txtcopiaCorreo.Text
                        vTieneCopiaEspecificada = True
                    End If

                    Dim vClienteNombre As String

                    'si es cliente generico
                    If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                        ' For the generic customer, only the typed address is used, the addresses
                        ' from the document data are ignored, and the notification uses the name
                        ' "Cliente".
                        vClienteNombre = "Cliente"
                    Else
                        'si no es cliente generico pero si tiene el correo del cliente
                        If vTieneCopiaEspecificada Then
                            If vcorreo <> String.Empty Then
                                vCorreoCopia = vCorreoCopia & "," & vcorreo
                            End If
                        Else
                            'si no es cliente generico y no tiene el correo porque es de contado
                            vCorreoCopia = vcorreo
                        End If
                        vClienteNombre = txtnombreCliente.Text
                    End If

                    ' An empty list here means there was neither a typed address nor a stored one.
                    ' The method exits before any Hacienda data is requested.
                    If vCorreoCopia = String.Empty Then
                        MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.",
                                        "Información",
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    ' Each row of dtHacienda is a submission record for the document; no rows
                    ' means it has not been sent.
                    Dim dtHacienda As DataTable = servicioFentabexTools.SelectDocumentoHacienda(id_cliente_ws, txtDocu.Text)
                    Dim vDatosEmisor As DataTable = servicioFentabexTools.ObtenerDatosEmisor(id_cliente_ws)
                    Dim vEnviado As Boolean

                    ' Example: regime "SimplificadoConHacienda" with 0 rows takes the simplified
                    ' mail; with 1 row it takes the full branch. Or and And evaluate every
                    ' operand, which is harmless here because each one is a plain comparison.
                    If UsuarioRegimen = "SimplificadoSinHacienda" Or (UsuarioRegimen = "SimplificadoConHacienda" And dtHacienda.Rows.Count = 0) Then

                        ' The simplified notification sends no XML. It passes the document number
                        ' twice and the current local time as text.
                        vEnviado = servicioFentabexTools.NotificationMailSimplificado("01", vCorreoCopia, txtDocu.Text,
                                               txtDocu.Text,
                                               Date.Now.ToString,
                                               vDatosEmisor,
                                               vClienteNombre,
                                               "RPTDocumento",
                                               id_cliente_ws,
                                               Usuario,
                                               ZonaHoraria)
                    Else

                        ' Other regimes reach this point, and for them a missing record blocks the
                        ' send.
                        If dtHacienda.Rows.Count = 0 Then
                            MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.",
                                            "Información",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        ' Only "RECHAZADO" is blocked; every other state, including "RECIBIDO",
                        ' goes on to be sent.
                        If dtHacienda.Rows(0)("estado") = "RECHAZADO" Then
                            MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.",
                                               "Información",
                                               MessageBoxButtons.OK,
                                               MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        ' The full notification takes the document XML, Hacienda's response XML,
                        ' consecutive, send date, state and key from the first record.
                        vEnviado = servicioFentabexTools.NotificationMail("01", vCorreoCopia, txtDocu.Text,
                                               dtHacienda.Rows(0)("xml_documento"),
                                               dtHacienda.Rows(0)("xml_respuesta_hacienda"),
                                               dtHacienda.Rows(0)("num_consecutivo"),
                                               dtHacienda.Rows(0)("fecha_envio"),
                                               dtHacienda.Rows(0)("estado"),
                                               dtHacienda.Rows(0)("clave"),
                                               vDatosEmisor,
                                               vClienteNombre,
                                               "RPTDocumento",
                                               id_cliente_ws,
                                               Usuario,
                                               ZonaHoraria)
                    End If

                    ' A False result shows the same text as the exception handler, but without an
                    ' exception message.
                    If vEnviado Then
                        MessageBox.Show("Correo enviado satisfactoriamente.",
                                        "Información",
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5555 0100",
                                        "Error",
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("No se pueden enviar por correo tiquetes electrónicos.",
                                        "Información",
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                Dim result As DialogResult = MessageBox.Show("Debe realizar algún pago antes de enviar el mail. ¿Desea hacerlo ahora?",
                            "FentabexFacturación",
                            MessageBoxButtons.YesNo,
                            MessageBoxIcon.Question)

                If result = DialogResult.Yes Then
                    btnEmitir_Click(sender, e)
                End If
            End If
        Catch ex As Exception
            ' Every exception, service failures included, lands here with ex.Message appended.
            ' Unlike the other handlers, this one leaves the form visible and does not abort the
            ' client.
            MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5555 0100" & Environment.NewLine & ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Submits the document to Hacienda as type "04", then shows the resulting key and state and
    ''' enables or disables the send buttons to match.
    ''' </summary>
    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click

        Dim servicioFentabexTools As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            ' Only the branch and terminal stored on the invoice can resend it; the text fields
            ' are compared with UsuarioSucursal and UsuarioTerminal.
            If txtsucursal.Text <> UsuarioSucursal Or txtterminal.Text <> UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede Reenviarla a Hacienda")
                Exit Sub
            End If

            ' Refuses to run when the button is disabled, which happens below once a state has
            ' already reached Hacienda.
            If Not btnTicketHacienda.Enabled = True Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If

            Dim tienePagos As Boolean = True

            'Si el documento todavia no ha guardado ningun pago y requiere realizar alguno, no permite imprimir y abre la pantalla de pagos.
            If PagoguardadoP = False Then
                If ValidacionesCreditoFacturaActivas() Then
                    tienePagos = False
                End If
            End If

            ' An empty string from ValidarDatosHacienda means the issuer data is complete;
            ' otherwise the text lists the problems shown in the Else branch. Both service calls
            ' run before the payment gate is checked.
            Dim vResultadoDatosHacienda As String = servicioFentabexTools.ValidarDatosHacienda(id_cliente_ws)
            Dim vDatosEmisor = servicioFentabexTools.ObtenerDatosEmisor(id_cliente_ws)

            If vResultadoDatosHacienda = String.Empty Then

                If tienePagos Then

                    ' Branch and terminal are zero-padded, so "1" becomes "001" and "2" becomes
                    ' "00002". The dictionary must contain the keys "Clave" and "Estado", or the
                    ' lookups raise KeyNotFoundException.
                    Dim vdiccionario As Dictionary(Of String, String) = servicioFentabexTools.ObtenerClaveFacturaYEstado(id_cliente_ws, txtDocu.Text, "04", UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, String.Empty, vDatosEmisor, String.Empty, ZonaHoraria, Usuario)
                    ' The label and buttons below reflect the state returned by
                    ' ObtenerClaveFacturaYEstado; this processing call's result is not inspected.
                    servicioFentabexTools.ProcesarDocHaciendaSFAsync(id_cliente_ws, txtDocu.Text, "04", UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, String.Empty, String.Empty, vdiccionario("Clave"), ZonaHoraria, Usuario, True)
                    vverEstadoHacienda = vdiccionario("Estado")
                    vverClaveHacienda = vdiccionario("Clave")

                    ' The label appears only when there is a key and the state is one of six known
                    ' values; the refresh button appears only for the in-progress states.
                    If vverClaveHacienda <> String.Empty Then

                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine &
                                                   "Estado: " & vverEstadoHacienda
                                lblHacienda.Visible = True
                        End Select

                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select

                    End If

                    ' States that have already reached Hacienda disable both send buttons.
                    ' ENVIANDO, FIRMANDO and any other value re-enable them. Example: an empty
                    ' state enables both buttons and also shows the error.
                    Select Case vdiccionario("Estado")
                        Case "RECIBIDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "PROCESANDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "ACEPTADO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "RECHAZADO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "ERROR"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "CONSULTANDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "ENVIANDO"
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                        Case "FIRMANDO"
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                        Case Else
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True

                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.",
                                            "Error",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Error)
                    End Select
                Else
                    Dim result As DialogResult = MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?",
                        "FentabexFacturación",
                        MessageBoxButtons.YesNo,
                        MessageBoxIcon.Question)
                    If result = DialogResult.Yes Then
                        btnEmitir_Click(sender, e)
                    End If
                End If
            Else
                ' Lists each inconsistency returned by ValidarDatosHacienda and points to the menu
                ' option where an administrator can complete the data.
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" &
                       Environment.NewLine &
                       Environment.NewLine &
                       vResultadoDatosHacienda &
                       Environment.NewLine &
                       Environment.NewLine &
                       "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." &
                       Environment.NewLine &
                       "Estos cambios solo los puede realizar el administrador del sistema.")
            End If
        Catch ex As TimeoutException
            ' Same handling as in CargarHistoricoPagos: hide the form and abort the shared client.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicioFentabexTools.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicioFentabexTools.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicioFentabexTools.Abort()
        End Try

    End Sub

End Class
