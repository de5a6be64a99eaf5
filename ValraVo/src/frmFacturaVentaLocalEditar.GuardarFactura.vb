' Validates the invoice header and the current product line, loads the invoice totals from the
' local database, saves the invoice and hands it to the payment dialog, then sets which buttons
' are enabled from the payment and Hacienda results. ValidarCampos and ValidarCamposProducto
' report through the validacion/RspuestaValidacion and validacionPro/RspuestaValidacionPro fields
' rather than return values. lbltotaltotal, which traertarifastotales fills, is read later by the
' validation and by GuardarFacturaCompleta. Payment state (montoPendienteNuevo, PagoguardadoP) and
' the Hacienda state (vverEstadoHacienda) are fields carried from one payment dialog to the next,
' and exchange rates and credit terms are cached in VariablesLocales.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Imports AccesoLocalDB

Partial Public Class frmFacturaVentaLocalEditar
    Inherits System.Windows.Forms.Form

    'Validaciones de campos Obligatorios

    'Saldos Pendientes y pagoparcial
    'Variables Globales que indican si hay un afiliado y los datos asociados a este

    'Variables locales para copiar monto que paga y vuelto

    Private vDescuentoFijoAplicado As String = Nothing

    ''' <summary>
    ''' When the user edits the discount box to anything other than the value last produced by
    ''' adding the client's fixed discount, the marker is cleared, so the next ValidarCamposProducto
    ''' adds the fixed discount again on top of the new value.
    ''' </summary>
    Private Sub txtdesccompra_TextChanged(sender As Object, e As EventArgs) Handles txtdesccompra.TextChanged
        If txtdesccompra.Text <> vDescuentoFijoAplicado Then vDescuentoFijoAplicado = Nothing
    End Sub

#Region "METODOS"

#Region ""
    ''' <summary>
    ''' Each failing check overwrites the message, so only the last failing check in this order is
    ''' reported. If both currency and payment method are "-", the user sees "Seleccionar un medio
    ''' de Pago".
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True

        RspuestaValidacion = ""

        ' The comparison runs on the untrimmed SelectedValue. Its Boolean result passes through
        ' Trim as text and is turned back into a Boolean for If.
        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If

        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ' The credit checks run only for sale condition "02". A client is required when either the
        ' name box or vcedulaTipo is empty. Or evaluates both sides.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then

            If Trim(txtplazocredito.SelectedValue.ToString = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If

            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If

        If Trim(txtCondicionVenta.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If

        ' A total of "" or "0" means no product line has been added yet.
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If

        ' The affiliate checks run whenever an affiliate label is shown, whatever the sale
        ' condition. For example, a total of 50000 plus a balance of 30000 gives 80000, which
        ' fails against a limit of 75000.
        If lblAfiliado.Text <> String.Empty Then
            'Hay un afiliado seleccionado se debe de validar que el plazo del credito no sea mayor al permitido y que el limite sea menor o igual al credito
            If txtplazocredito.SelectedValue > vDiasAfiliado Then
                validacion = False
                RspuestaValidacion = "El plazo del crédito es mayor al asignado para el afilaido seleccionado"
            End If

            If lbltotaltotal.Text <> "" AndAlso (Convert.ToDecimal(lbltotaltotal.Text) + vSaldoAfiliado) > vLimiteAfiliado Then
                validacion = False
                RspuestaValidacion = "El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido"
            End If

        End If

    End Sub

    ''' <summary>
    ''' Unlike ValidarCampos, this fills defaults into the discount and quantity boxes as well as
    ''' checking them, so running it changes what the user sees.
    ''' </summary>
    Private Sub ValidarCamposProducto()
        validacionPro = True

        RspuestaValidacionPro = ""

        ' This branch runs only when no fixed client discount exists: an empty or "." discount
        ' becomes 0.
        If (Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = ".") And desc_fijo_cliente = "" Then
            txtdesccompra.Text = "0"
        ElseIf desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then
            If vDescuentoFijoAplicado Is Nothing OrElse txtdesccompra.Text <> vDescuentoFijoAplicado Then
                ' IIf evaluates both arguments and returns an Object, so the typed text is
                ' converted to Decimal here. Text that is not numeric throws at this line.
                Dim vdescuentoProducto As Decimal = IIf(txtdesccompra.Text.Trim = "" Or txtdesccompra.Text.Trim = ".", "0", txtdesccompra.Text.Trim)
                txtdesccompra.Text = (CDec(desc_fijo_cliente) + vdescuentoProducto).ToString
                ' The marker is stored only after the text is set, because setting the text fires
                ' txtdesccompra_TextChanged, which may clear the marker.
                vDescuentoFijoAplicado = txtdesccompra.Text
            End If
        ElseIf Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = "." Then
            txtdesccompra.Text = "0"
        End If

        If Trim(txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If

        If Trim(txtCantidad.Text) = "" Or Trim(txtCantidad.Text) = "." Then
            ' An empty or "." quantity becomes 1 instead of failing validation.
            txtCantidad.Text = 1
        End If

        ' An empty document number means no invoice was assigned to the form, so no line can be
        ' added.
        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub

    ''' <summary>
    ''' Reads the one totals row for the invoice number in txtDocu from the local database into the
    ''' five total labels, then refreshes the other-currency totals. CInt throws if txtDocu is not
    ''' numeric, and Rows(0) throws if no row comes back. Those exceptions are not among the three
    ''' caught types.
    ''' </summary>
    Private Sub traertarifastotales()
        Dim Clienteserv2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim LDB As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim Datalocal As New DataSet

            Datalocal = LDB.Selectfacturatotales(VariablesLocales.id_cliente_ws, VariablesLocales.UsuarioUbicacion, CInt(txtDocu.Text))

            lblsubtotal1.Text = Datalocal.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = Datalocal.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = Datalocal.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = Datalocal.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = Datalocal.Tables(0).Rows(0).Item("TOTALFINAL").ToString

            CargarTotalesOtrasMonedas()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Clienteserv2.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Clienteserv2.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            Clienteserv2.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Saves the invoice through the local ProcesoFacturasPV. A result below zero closes the form,
    ''' zero opens the modal payment dialog, and a positive value is written to txtDocu as the
    ''' document number without opening the dialog.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String)

        Dim Clienteserv2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim miconsultaserv As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim ConsultaInsert As Integer
            ' Takes the company's EnvioTiqueteHacienda setting before the payment dialog opens and
            ' is handed to CargarTotal. The "Auto" branch below depends on it.
            Dim vRespuestaGuardado As String = String.Empty 'Me indica si la factura se está llamando desde un proceso AUTOMÁTICO O manual

            'Hago un proceso de insercion de los datos
            If vAfiliado = True Then
                ' The two calls differ only in the affiliate code: vCodigoAfiliado when an
                ' affiliate is selected, otherwise Nothing.
                ConsultaInsert = miconsultaserv.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, vCodigoAfiliado, codigo_actividad, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            Else
                ConsultaInsert = miconsultaserv.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, codigo_actividad, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            End If

            If ConsultaInsert < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf ConsultaInsert = 0 Then
                'En esta parte sabemos que el doc. se guardó exitosamente, por lo tanto abrimos la venta de Pagar la factura para terminar con el flujo
                Dim vFacturaFinalizarPagoLocal As frmFacturaFinalizarPagoLocal
                vFacturaFinalizarPagoLocal = New frmFacturaFinalizarPagoLocal

                'verificamos si se envio al correo los datos de facturacion
                Dim datos_envio_correo As Dictionary(Of String, String)
                datos_envio_correo = ObtenerDatosCorreo()
                vRespuestaGuardado = miconsultaserv.ObtenerValorConfiguracionClienteWs("EnvioTiqueteHacienda", VariablesLocales.ConfiguracionesClienteWS)

                ' The pending amount and saved-payment flag from any earlier dialog go in, and the
                ' dialog's results replace them after ShowDialog returns. A second payment on the
                ' same invoice therefore starts from what was left.
                vFacturaFinalizarPagoLocal.CargarTotal(id_facturaPV, id_tipo_identificacion, identificacion_cliente, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, CDec(lbltotaltotal.Text), lbltotaltotal.Text, montoPendienteNuevo, PagoguardadoP, "E", vAfiliado, vLimiteAfiliado, vSaldoAfiliado, vRespuestaGuardado, datos_envio_correo("Cliente"), datos_envio_correo("Correos"), False, "FacturaVentaGrande")
                vFacturaFinalizarPagoLocal.ShowDialog()
                ' The dialog's fields are read here, before Dispose at the end of this branch.
                montoPendienteNuevo = vFacturaFinalizarPagoLocal.GbloMontoPendiente
                PagoguardadoP = vFacturaFinalizarPagoLocal.Pagoguardado
                vPagaConLocal = vFacturaFinalizarPagoLocal.vPagaConLocal
                vVueltoLocal = vFacturaFinalizarPagoLocal.vVueltoLocal

                Dim vGlobalTipoDoc As String = vFacturaFinalizarPagoLocal.vGlobalTipoDocumentoEnviado

                ' Once the user pressed pay, the line and client groups are locked so the paid
                ' invoice cannot be edited, and only totals and printing stay enabled.
                If vFacturaFinalizarPagoLocal.vPresionadoPagar = True Then
                    grbdatoslinea.Enabled = False
                    grbClientes.Enabled = False
                    Totales.Enabled = True
                    btnImprimir.Enabled = True
                    If vAfiliado = True Then
                        btnAfiliados.Enabled = False
                    End If

                End If

                ' In automatic mode the submission buttons change only for document types "01" and
                ' "04" with a saved payment, and both branches apply the same rules. Any other
                ' type leaves the buttons as they were.
                If vRespuestaGuardado = "Auto" Then
                    'Se llamo la funcion de enviar a hacienda de manera AUTOMÁTICA
                    'Tengo que validar si el estado es aceptado, rechazado u otro
                    If vGlobalTipoDoc = "01" And PagoguardadoP = True Then

                        btnenviaremail.Enabled = True
                        ' A status from this dialog takes precedence. Only when it is none of the
                        ' listed ones does the status stored from an earlier submission decide.
                        Select Case vFacturaFinalizarPagoLocal.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False
                            Case Else
                                Select Case vverEstadoHacienda
                                    Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                        btnTicketHacienda.Enabled = False
                                        btEnviarHacienda.Enabled = False
                                    Case Else
                                        btnTicketHacienda.Enabled = True
                                        btEnviarHacienda.Enabled = True
                                End Select

                        End Select
                    ElseIf vGlobalTipoDoc = "04" And PagoguardadoP = True Then

                        btnenviaremail.Enabled = True
                        Select Case vFacturaFinalizarPagoLocal.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False
                            Case Else
                                Select Case vverEstadoHacienda
                                    Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                        btnTicketHacienda.Enabled = False
                                        btEnviarHacienda.Enabled = False
                                    Case Else
                                        btnTicketHacienda.Enabled = True
                                        btEnviarHacienda.Enabled = True
                                End Select

                        End Select

                    End If

                Else

                    ' In manual mode only the stored status counts, because the block below
                    ' updates vverEstadoHacienda after this runs. Any listed status means the
                    ' document was already submitted, so both submission buttons are disabled.
                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case Else
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                    End Select

                End If

                ' The key and status are shown and stored only for the listed statuses. Another
                ' status with a key leaves the label and stored values unchanged.
                If vFacturaFinalizarPagoLocal.vGlobalClave <> String.Empty Then
                    Select Case vFacturaFinalizarPagoLocal.vGlobalEstado
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            lblHacienda.Text = "Clave: " & vFacturaFinalizarPagoLocal.vGlobalClave & Environment.NewLine & "Estado: " & vFacturaFinalizarPagoLocal.vGlobalEstado
                            vverClaveHacienda = vFacturaFinalizarPagoLocal.vGlobalClave.ToString
                            vverEstadoHacienda = vFacturaFinalizarPagoLocal.vGlobalEstado.ToString
                            lblHacienda.Visible = True
                    End Select
                    ' RECIBIDO, PROCESANDO and CONSULTANDO show the refresh button so the status
                    ' can be queried again later.
                    Select Case vFacturaFinalizarPagoLocal.vGlobalEstado
                        Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                            Btn_actualziar_estado.Visible = True
                    End Select

                End If

                ' This comes after all the earlier button logic, so the SimplificadoSinHacienda
                ' regime always ends with both submission buttons disabled.
                If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                    btnTicketHacienda.Enabled = False
                    btEnviarHacienda.Enabled = False
                End If
                ' In both simplified regimes a saved payment enables e-mail sending even when the
                ' document-type branches above did not.
                If (VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda") And PagoguardadoP = True Then
                    btnenviaremail.Enabled = True
                End If
                vFacturaFinalizarPagoLocal.Dispose()
            Else
                txtDocu.Text = ConsultaInsert.ToString
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Clienteserv2.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Clienteserv2.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Clienteserv2.Abort()
        End Try


    End Sub

    ''' <summary>
    ''' Loads the credit terms from the service only when the cache in
    ''' VariablesLocales.PlazocreditoAux has no rows. Later forms bind the cached table with Codigo
    ''' as value and Descripcion as text.
    ''' </summary>
    Private Sub CargarPlazocredito()
        If VariablesLocales.PlazocreditoAux.Rows.Count = 0 Then
            Dim Clienteserv As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            VariablesLocales.PlazocreditoAux = Clienteserv.SelectPlazoCredito

            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        Else
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        End If
    End Sub

    ''' <summary>
    ''' Sets the rate box from the service for the selected currency on every call, with no cache.
    ''' It does nothing while the currency combo is empty.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim Clienteserv2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Clienteserv As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dt As New DataSet

            If txtmondeda.Items.Count <> 0 Then
                Dim tmoneda As String = txtmondeda.SelectedValue
                dt = Clienteserv.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, tmoneda.ToString)
                txttipocambio.Text = dt.Tables(0).Rows(0).Item("tarifa").ToString
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Clienteserv2.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Clienteserv2.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            Clienteserv2.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' The first successful lookup is cached in VariablesLocales.TarifaTipoCambioMonedaGlobal.
    ''' After that the cached rate is returned for any moneda, with no service call.
    ''' </summary>
    Private Function traertarifasTipoCambioGlobal(ByVal moneda As String) As String
        If VariablesLocales.TarifaTipoCambioMonedaGlobal = "" Then
            Dim Clienteserv2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                ' With an empty currency combo the function returns "1" without caching it, so the
                ' next call tries the service again.
                Dim respuesta As String = "1"
                Dim Clienteserv As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dt As New DataSet
                If txtmondeda.Items.Count <> 0 Then
                    dt = Clienteserv.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, moneda.ToString)
                    respuesta = dt.Tables(0).Rows(0).Item("tarifa").ToString
                    VariablesLocales.TarifaTipoCambioMonedaGlobal = respuesta
                End If
                Return respuesta
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                Clienteserv2.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                Clienteserv2.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                Clienteserv2.Abort()
            End Try
        Else
            Return VariablesLocales.TarifaTipoCambioMonedaGlobal
        End If


    End Function

#End Region


#End Region

End Class
