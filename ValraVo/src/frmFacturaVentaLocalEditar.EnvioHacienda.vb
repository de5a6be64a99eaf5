' Handles the Hacienda actions of the local sales invoice editor: printing the invoice, sending it
' as document type "01" or "04", emailing it to the customer and choosing an affiliate. The send
' handlers first validate the issuer's data, then get a key and a status for the document, then
' start processing with that key. The returned status drives which controls stay enabled.
' vverClaveHacienda and vverEstadoHacienda hold the key and status afterwards; btnImprimir_Click
' reads the key when a quick ticket is printed. Recipient email and customer name follow the same
' rules in each place: the copy field first, then vCorreoCliente, with the generic customer sent
' as "Cliente".
Imports System.Data.SqlClient
Imports ValraVo.WSwolkPV

Partial Public Class frmFacturaVentaLocalEditar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the stored invoice, reading it again from the local database by client id and the
    ''' document number in txtDocu.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim ClienteWSC = FentabexToolsServiceClientInstance.Instancia

        If btnImprimir.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If

        ' CInt throws if txtDocu does not hold a whole number, so this needs a saved document
        ' number.
        Dim resultadoImprimir = New AccesoLocalDB.FentabexToolsServiceLocal().ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))

        ' The print routines receive the data set without "Table6".
        resultadoImprimir.Tables.Remove(resultadoImprimir.Tables("Table6"))

        ' While the label still shows its designer text "lblHacienda", no key has been shown for
        ' this document, so the plain ticket is printed. Once a send has written "Clave: ..." into
        ' it, the quick ticket is printed with the stored key.
        If lblHacienda.Text = "lblHacienda" Then
            Utils.PrintTicket(resultadoImprimir, vPagaConLocal, vVueltoLocal, False)
        Else
            Utils.PrintTicketRapido(resultadoImprimir, vPagaConLocal, vVueltoLocal, vverClaveHacienda, False)
        End If
    End Sub
    ''' <summary>
    ''' Sends the invoice to Hacienda as document type "01", using the customer name and email, then
    ''' reflects the returned status in the form.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim ClienteWSC = FentabexToolsServiceClientInstance.Instancia

        Try
            If btEnviarHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If

            ' An empty string means the issuer's configuration passed validation; any other text
            ' lists the problems, shown in the Else branch below.
            Dim existenErrores As String = ClienteWSC.ValidarDatosHacienda(VariablesLocales.id_cliente_ws)
            Dim resultado2 As Dictionary(Of String, String)
            Dim correoCliente As String = String.Empty
            Dim agregarCorreoAlterno As Boolean

            Dim datosEmisor As DataTable = ClienteWSC.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)


            If existenErrores = String.Empty Then

                If Not txtcopiaCorreo.Text = String.Empty Then
                    correoCliente = txtcopiaCorreo.Text
                    agregarCorreoAlterno = True
                End If

                Dim nombreCliente As String

                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    nombreCliente = "Cliente"
                Else

                    If agregarCorreoAlterno = True Then
                        If Not vCorreoCliente = String.Empty Then
                            correoCliente = correoCliente & "," & vCorreoCliente
                        End If
                    Else
                        correoCliente = vCorreoCliente
                    End If

                    nombreCliente = txtnombreCliente.Text
                End If


                ' Branch and terminal codes are left-padded with zeros, for example "7" becomes
                ' "007" and "12" becomes "00012". The returned dictionary must hold "Clave" and
                ' "Estado", and both are read below.
                resultado2 = ClienteWSC.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws, txtDocu.Text, "01", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, correoCliente, datosEmisor, nombreCliente, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                ' Runs after the key lookup because the key from resultado2 is passed in.
                ClienteWSC.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws, txtDocu.Text, "01", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, correoCliente, nombreCliente, resultado2("Clave"), VariablesLocales.ZonaHoraria, VariablesLocales.Usuario, True)

                vverEstadoHacienda = resultado2("Estado")
                vverClaveHacienda = resultado2("Clave")
                ' The status label is filled only when a key came back. The six listed states also
                ' lock the customer and line groups, so the invoice can't be edited after it
                ' reaches Hacienda.
                If Not vverClaveHacienda = String.Empty Then
                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & _
                        "Estado: " & vverEstadoHacienda
                            lblHacienda.Visible = True
                            grbClientes.Enabled = False
                            grbdatoslinea.Enabled = False
                    End Select

                    ' These three states still need a later status check, so the refresh button is
                    ' shown for them.
                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                            Btn_actualziar_estado.Visible = True
                    End Select

                End If

                ' This runs even when the key is empty. Email is enabled only for ACEPTADO.
                ' ENVIANDO, FIRMANDO and unknown states re-enable both send buttons so the user
                ' can retry. An unknown state also shows an error.
                Select Case resultado2("Estado")
                    Case "RECIBIDO"
                        btEnviarHacienda.Enabled = False
                        btnTicketHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "PROCESANDO"
                        btEnviarHacienda.Enabled = False
                        btnTicketHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "ACEPTADO"
                        btEnviarHacienda.Enabled = False
                        btnTicketHacienda.Enabled = False
                        btnenviaremail.Enabled = True
                    Case "RECHAZADO"
                        btEnviarHacienda.Enabled = False
                        btnTicketHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "ERROR"
                        btEnviarHacienda.Enabled = False
                        btnTicketHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "CONSULTANDO"
                        btEnviarHacienda.Enabled = False
                        btnTicketHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "ENVIANDO"
                        btEnviarHacienda.Enabled = True
                        btnTicketHacienda.Enabled = True
                        btnenviaremail.Enabled = False
                    Case "FIRMANDO"
                        btEnviarHacienda.Enabled = True
                        btnTicketHacienda.Enabled = True
                        btnenviaremail.Enabled = False
                    Case Else
                        btEnviarHacienda.Enabled = True
                        btnTicketHacienda.Enabled = True
                        btnenviaremail.Enabled = False
                        MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select
            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine &
                       existenErrores & Environment.NewLine & Environment.NewLine &
                       "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine &
                       "Estos cambios solo los puede realizar el administrador del sistema.")
            End If
        Catch timeProblem As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' The catch order matters: FaultException derives from CommunicationException, so it
            ' must be caught first. Abort discards the WCF channel, which can't be reused once it
            ' has failed.
            ClienteWSC.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            ClienteWSC.Abort()
        Catch commProblem As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            ClienteWSC.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same recipient and name rules as the send handlers and returns them under
    ''' "Cliente" and "Correos". Any exception is swallowed, and Nothing is returned.
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)
        Dim resultado As New Dictionary(Of String, String)
        Dim correoCliente As String = String.Empty
        Dim agregarCorreoAlterno As Boolean
        Dim nombreCliente As String

        Try
            If Not txtcopiaCorreo.Text = String.Empty Then
                correoCliente = txtcopiaCorreo.Text
                agregarCorreoAlterno = True
            End If

            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCliente = "Cliente"
            Else
                If agregarCorreoAlterno = True Then
                    If Not vCorreoCliente = String.Empty Then
                        correoCliente = correoCliente & "," & vCorreoCliente
                    End If
                Else
                    correoCliente = vCorreoCliente
                End If
                nombreCliente = txtnombreCliente.Text
            End If

            ' When the generic customer has no copy address, "Correos" holds an empty string, not
            ' Nothing.
            resultado.Add("Cliente", nombreCliente)
            resultado.Add("Correos", correoCliente)

            Return resultado
        Catch ex As Exception

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens the affiliate search with the invoice total and credit days, then copies the chosen
    ''' affiliate's limit, balance, days and code into the form's fields.
    ''' </summary>
    Private Sub btnAfiliados_Click(sender As Object, e As EventArgs) Handles btnAfiliados.Click
        If btnAfiliados.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If

        Dim _frmBusquedaAfiliados As New frmBusquedaAfiliados

        ' With no credit term the search form gets the total and 0 days; an empty total is passed
        ' as zero, with a term as well.
        If txtplazocredito.Text = "No aplica" Then
            If Not lbltotaltotal.Text = String.Empty Then
                _frmBusquedaAfiliados.SetTotal(Convert.ToDecimal(lbltotaltotal.Text), 0)
            Else
                _frmBusquedaAfiliados.SetTotal(Decimal.Zero, 0)
            End If
        Else
            ' SelectedValue is read as the credit term in days and converted to a 16-bit integer.
            _frmBusquedaAfiliados.SetTotal(If(lbltotaltotal.Text <> String.Empty, Convert.ToDecimal(lbltotaltotal.Text), 0D), Convert.ToInt16(txtplazocredito.SelectedValue))
        End If

        _frmBusquedaAfiliados.ShowDialog()

        ' The label text is set before the check. If nothing was chosen, the Else branch clears it
        ' again.
        lblAfiliado.Text = "AFILIADO: " & _frmBusquedaAfiliados.valueCodigoAfiliado & " - " & _frmBusquedaAfiliados.valueNombreCliente

        If Not _frmBusquedaAfiliados.valueCodigoAfiliado = String.Empty Then
            lblAfiliado.Visible = True
            lblAfiliado.Enabled = True
            vLimiteAfiliado = _frmBusquedaAfiliados.valueLimiteAfiliado
            vSaldoAfiliado = _frmBusquedaAfiliados.valueSaldoeAfiliado
            vDiasAfiliado = _frmBusquedaAfiliados.valueDiasAfiliado
            vCodigoAfiliado = _frmBusquedaAfiliados.valueCodigoAfiliado
            vAfiliado = True
        Else
            lblAfiliado.Visible = False
            lblAfiliado.Enabled = False
            lblAfiliado.Text = String.Empty
            vCodigoAfiliado = String.Empty
            vAfiliado = False
        End If
    End Sub

    ''' <summary>
    ''' Emails the document to the customer. The regimen and the stored Hacienda record decide
    ''' between the simplified mail and the mail with the XML.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim ClienteWSC = FentabexToolsServiceClientInstance.Instancia
        Dim ClienteWSC1 = FentabexToolsServiceClientInstance.Instancia
        Dim Seenvioemail As Boolean

        Try
            Dim correoCliente As String = String.Empty
            Dim agregarCorreoAlterno As Boolean

            If Not txtcopiaCorreo.Text = String.Empty Then
                correoCliente = txtcopiaCorreo.Text
                agregarCorreoAlterno = True
            End If

            Dim nombreCliente As String

            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCliente = "Cliente"
            Else

                If agregarCorreoAlterno = True Then
                    If Not vCorreoCliente = String.Empty Then
                        correoCliente = correoCliente & "," & vCorreoCliente
                    End If
                Else
                    correoCliente = vCorreoCliente
                End If

                nombreCliente = txtnombreCliente.Text
            End If

            ' Nothing is sent without at least one recipient, such as a generic customer with no
            ' copy address.
            If correoCliente = String.Empty Then
                MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Any rows describe the document's Hacienda submission. Only the first row is read
            ' below.
            Dim tablaDocumentosHacienda As DataTable = ClienteWSC.SelectDocumentoHacienda(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))

            Dim datosEmisor As DataTable = ClienteWSC.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

            ' SimplificadoSinHacienda always uses the simplified mail. SimplificadoConHacienda
            ' uses it only while no Hacienda record exists. Or and And evaluate both sides, so the
            ' row count is always read.
            If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or (VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" And tablaDocumentosHacienda.Rows.Count = 0) Then

                ' The document number fills two parameters, and the date comes from the local
                ' clock as text in the current culture.
                Seenvioemail = ClienteWSC1.NotificationMailSimplificado("01", correoCliente, txtDocu.Text, txtDocu.Text, DateTime.Now.ToString, datosEmisor, nombreCliente, "RPTDocumento", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            ElseIf tablaDocumentosHacienda.Rows.Count = 0 Then
                ' Outside the simplified regimens, a document with no Hacienda record can't be
                ' mailed.
                MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            ElseIf tablaDocumentosHacienda.Rows(0).Item("estado") = "RECHAZADO" Then
                MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            Else

                ' Each column is converted with CStr, so a null database value in any of these
                ' columns raises an exception, which the general catch shows.
                Seenvioemail = ClienteWSC1.NotificationMail("01", correoCliente, txtDocu.Text, CStr(tablaDocumentosHacienda.Rows(0).Item("xml_documento")), CStr(tablaDocumentosHacienda.Rows(0).Item("xml_respuesta_hacienda")), CStr(tablaDocumentosHacienda.Rows(0).Item("num_consecutivo")), CStr(tablaDocumentosHacienda.Rows(0).Item("fecha_envio")), CStr(tablaDocumentosHacienda.Rows(0).Item("estado")), CStr(tablaDocumentosHacienda.Rows(0).Item("clave")), datosEmisor, nombreCliente, "RPTDocumento", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            End If
            If Seenvioemail Then
                MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 0000 0000", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ' Any failure aborts ClienteWSC and shows the exception message to the user.
            ClienteWSC.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 0000 0000." & Environment.NewLine & Environment.NewLine &
                            "Se ha producido un inconveniente: " & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress

        ' Character 13 is Enter. It adds the product from the code box and puts the focus back
        ' there for the next code.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sends the document as type "04" with no customer name or email. When credit validations are
    ''' active and no payment has been saved, it first asks for a payment.
    ''' </summary>
    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click
        Dim ClienteWSC = FentabexToolsServiceClientInstance.Instancia

        Try
            If btnTicketHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If

            Dim resultado As Dictionary(Of String, String)

            Dim validoParaTiquete As Boolean = True

            ' validoParaTiquete turns false only when no payment was saved and Utils reports
            ' credit validations as active.
            If Not PagoguardadoP Then
                If Utils.ValidacionesCreditoFacturaActivas() Then
                    validoParaTiquete = False
                End If
            End If


            Dim existenErrores As String = ClienteWSC.ValidarDatosHacienda(VariablesLocales.id_cliente_ws)
            Dim datosEmisor As DataTable = ClienteWSC.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)


            If existenErrores = String.Empty Then
                If validoParaTiquete Then
                    ' Same key lookup as the "01" send, with empty email and name, and with the
                    ' padded branch and terminal codes.
                    resultado = ClienteWSC.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws, txtDocu.Text, "04", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, String.Empty, datosEmisor, String.Empty, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                    ClienteWSC.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws, txtDocu.Text, "04", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, String.Empty, String.Empty, resultado("Clave"), VariablesLocales.ZonaHoraria, VariablesLocales.Usuario, True)

                    vverEstadoHacienda = resultado("Estado")
                    vverClaveHacienda = resultado("Clave")
                    If Not vverClaveHacienda = String.Empty Then
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & _
                            "Estado: " & vverEstadoHacienda
                                lblHacienda.Visible = True
                                grbClientes.Enabled = False
                                grbdatoslinea.Enabled = False
                        End Select

                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select

                    End If

                    ' Unlike the "01" send, this never changes the email button. Only ENVIANDO,
                    ' FIRMANDO and unknown states re-enable both send buttons.
                    Select Case resultado("Estado")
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
                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select
                Else
                    ' Answering Yes hands the same sender and arguments to the emit handler to
                    ' record the payment. The ticket is not sent in this call.
                    Dim dialgResults As DialogResult = MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If dialgResults = System.Windows.Forms.DialogResult.Yes Then
                        btnEmitir_Click(sender, e)
                    End If
                End If
            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine &
                       existenErrores & Environment.NewLine & Environment.NewLine &
                       "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine &
                       "Estos cambios solo los puede realizar el administrador del sistema.")
            End If

        Catch timeProblem As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ClienteWSC.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            ClienteWSC.Abort()
        Catch commProblem As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            ClienteWSC.Abort()
        End Try
    End Sub
    ' boton salir de la pantalla para abrir una nueva
    Private Sub btn_pantallanueva_Click(sender As Object, e As EventArgs) Handles btn_pantallanueva.Click
        ' Close does not end this method, so the role is set and the new invoice form opens after
        ' this form closes.
        Me.Close()
        VariablesLocales.UsuarioRolAutorizador = "03"
        Dim nuevaFacturaLocal As New frmFacturaVentalLocal
        nuevaFacturaLocal.Show()
    End Sub

End Class
