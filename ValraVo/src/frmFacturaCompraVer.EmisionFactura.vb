' Handles the emit action on the purchase invoice view. It first asks the shared web service
' client for the user's cash register state. Depending on that state, it sends the user to close
' or open the register, or it validates the form and opens the payment-completion dialog. Service
' errors show a message, hide the form and abort the client, so the state comes back as Nothing
' and the click stops. The pending amount and the saved-payment flag live in form fields that go
' into the dialog and are read back afterwards, so a later emit picks up where the last one ended.
Imports System.ServiceModel

Partial Public Class frmFacturaCompraVer
    Inherits System.Windows.Forms.Form

    Private Function validarCajaUsuario() As String

        ' wcf and the With block point to the same shared instance, so aborting wcf in a handler
        ' discards the client that the call used.
        Dim wcf As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            With FentabexToolsServiceClientInstance.Instancia
                Dim respuestaTabla As New DataSet
                ' Only the "respuestacaja" column of the first row of the first table is read. If
                ' an exception is caught, the function is never assigned and returns Nothing.
                validarCajaUsuario = .ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria).Tables(0).Rows(0)("respuestacaja").ToString
            End With
        Catch objException As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcf.Abort()
        Catch objException As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcf.Abort()
        Catch objException As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcf.Abort()
        End Try

    End Function
    Private Sub btnEmitir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmitir.Click
        Dim vRespuestaCaja As String = ""

        vRespuestaCaja = validarCajaUsuario()
        ' Nothing here means the service call failed and the user has already been told.
        If vRespuestaCaja Is Nothing Then
            Exit Sub
        End If
        ' The form is disposed whether or not the user agrees to close the register now.
        If vRespuestaCaja = "CIERRE DIARIO" Then
            If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim nuevoform As New frmCierreCajaUsuario
                nuevoform.ShowDialog()
            End If
            Me.Dispose()
        ElseIf vRespuestaCaja = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim nuevoform As New frmAperturaCaja
            nuevoform.ShowDialog()
            Me.Dispose()
        Else
            'Compruebo la validacion
            ValidarCampos()
            ' The validacion flag and RspuestaValidacion are read after ValidarCampos has run.
            If validacion = False Then
                'Si esta mal muestra el mensaje
                MsgBox(RspuestaValidacion)
            Else
                Dim WsFentabexPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim vFormaEnvioHacienda As String = String.Empty
                ' This service setting is not used here; it is passed through to the payment
                ' dialog.
                vFormaEnvioHacienda = WsFentabexPV.SelectFormaEnvioHacienda(VariablesLocales.id_cliente_ws, "EnvioTiqueteHacienda")
                Dim DictionaryCorreo As Dictionary(Of String, String) = ObtenerDatosCorreo()
                Dim frmfinalizarcompra As New frmFacturaFinalizarPagoCompra

                ' montoPendienteNuevo and PagoguardadoP go in here and are overwritten from the
                ' dialog at 65–66, so a partial payment carries over to the next emit.
                frmfinalizarcompra.CargarTotal(CInt(txtDocu.Text), vcedulaTipo, vcedulaCliente, txtnombreCliente.Text, CStr(txtCondicionVenta.SelectedValue), CInt(txtplazocredito.SelectedValue),
                                               CStr(txtmondeda.SelectedValue), TipoCambioActual, CDec(Me.lbltotaltotal.Text), lblmontoPE.Text, montoPendienteNuevo, PagoguardadoP, "E", vFormaEnvioHacienda, DictionaryCorreo("Cliente"), DictionaryCorreo("Correos"))

                frmfinalizarcompra.ShowDialog()
                montoPendienteNuevo = frmfinalizarcompra.GbloMontoPendiente
                PagoguardadoP = frmfinalizarcompra.Pagoguardado
                ' Only a completed payment enables the output buttons, disables emit and resets
                ' the pending labels to 0.
                If frmfinalizarcompra.PagoCompletado = True Then
                    Totales.Enabled = True
                    btnImprimir.Enabled = True
                    btnenviaremail.Enabled = True
                    btEnviarHacienda.Enabled = True
                    btnEmitir.Enabled = False
                    CargarHistoricoPagos()
                    lblmontoPE.Text = 0
                    LblNEWMonto.Text = 0
                End If
                frmfinalizarcompra.Dispose()
                ' The invoice data is reloaded after every dialog, whether or not the payment was
                ' completed.
                traerDatosVerFactura()
                If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                    btEnviarHacienda.Enabled = False
                End If
                If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" Then
                    ' In both simplified regimes, email is enabled once a payment is saved, even
                    ' if it is not complete.
                    If PagoguardadoP = True Then
                        btnenviaremail.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub
#Region "FuncionesAuxiliares"
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)
        Dim VecotrMail As String = String.Empty
        Dim SegundoCorreo As Boolean
        Dim Vcliente As String
        Dim DictionaryCorreo As New Dictionary(Of String, String)
        Try
            If Me.txtcopiaCorreo.Text <> String.Empty Then
                VecotrMail = Me.txtcopiaCorreo.Text
                SegundoCorreo = True
            End If
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                Vcliente = "Cliente"
            Else
                If SegundoCorreo = True Then
                    If vCorreoCliente <> String.Empty Then
                        VecotrMail = VecotrMail + "," + vCorreoCliente
                    End If
                Else
                    VecotrMail = vCorreoCliente
                End If
                Vcliente = txtnombreCliente.Text
            End If

            DictionaryCorreo.Add("Cliente", Vcliente)
            DictionaryCorreo.Add("Correos", VecotrMail)

            Return DictionaryCorreo
        Catch ex As Exception

        End Try
    End Function

#End Region

End Class
