' These methods connect an invoice editing form to a web service client. CargarEncabezadoFactura
' reserves a document number and writes it to txtDocu. GuardarFacturaCompleta sends the whole
' invoice and, on a zero result, runs a payment dialog whose results set which buttons are
' enabled. EliminarFacturaSinTerminar reads txtDocu to delete the unfinished invoice. The lookup
' loaders cache service data in VariablesLocales and bind it to combo boxes. Every method but
' CargarPlazocredito catches timeout, fault and communication errors, shows a message, hides the
' form and aborts the client.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports ValraVo.Constantes
Imports ValraVo.mod_ImagenProductos
Imports ValraVo.WSwolkPV
Imports System.ServiceModel

Partial Public Class frmFacturaVentaRestauEditar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the full invoice through ProcesoFacturasPV and branches on the integer result. A
    ''' negative result closes the form. Zero opens the payment dialog and then sets button states.
    ''' A positive result is only written to txtDocu. isguardado is passed to the service unchanged.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal codigo_actividad As String, ByVal observaciones As String, ByVal isguardado As String)

        ' Read before the Try so that each Catch clause has a client to abort; the call itself
        ' goes through a second read of the same Instancia property.
        Dim clienteWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim WsFacturaNueva As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia


            Dim result As Integer
            Dim verFormaEnvioHacienda As String = String.Empty
            ' The two calls differ only in the afiliado argument: vCodigoAfiliado when vAfiliado
            ' is True, otherwise Nothing in that position.
            If vAfiliado = True Then
                result = WsFacturaNueva.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, vCodigoAfiliado, codigo_actividad, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

            Else
                result = WsFacturaNueva.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, codigo_actividad, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            End If

            ' Example: -1 shows the error and closes the form. 0 runs the payment flow below. 57
            ' puts "57" in txtDocu and skips the dialog.
            If result < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                'BUSCAMOS SI ESTA AUTOMATICO ENVIO DE HACIENDA
                verFormaEnvioHacienda = WsFacturaNueva.SelectFormaEnvioHacienda(VariablesLocales.id_cliente_ws, "EnvioTiqueteHacienda")
                ' SelectFormaEnvioHacienda has already run for any non-negative result, but its
                ' value is only used inside this branch.
                If result = 0 Then
                    ' The Using block disposes the dialog when it ends, so every read of its
                    ' properties (GbloMontoPendiente, vGlobalEstado, vGlobalClave and the rest)
                    ' must stay inside it.
                    Using frmFacturaFinalizar As New frmFacturaFinalizarPago()
                    Dim datoscliente As Dictionary(Of String, String)
                    ' The dictionary must contain the keys "Cliente" and "Correos"; indexing a
                    ' missing key throws KeyNotFoundException, which none of the Catch clauses
                    ' handles.
                    datoscliente = ObtenerDatosCorreo()
                    ' CDec on the label text throws InvalidCastException if the total is not
                    ' numeric, and that exception is not caught here. montoPendienteNuevo and
                    ' PagoguardadoP go in and are read back after ShowDialog, so their values
                    ' carry over to the next call.
                    frmFacturaFinalizar.CargarTotal(id_facturaPV, id_tipo_identificacion, identificacion_cliente, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, CDec(lbltotaltotal.Text), lbltotaltotal.Text, montoPendienteNuevo, PagoguardadoP, "E", vAfiliado, vLimiteAfiliado, vSaldoAfiliado, verFormaEnvioHacienda, datoscliente("Cliente"), datoscliente("Correos"), False, "FacturaVentaGrande")
                    frmFacturaFinalizar.ShowDialog()
                    ' These copies happen after ShowDialog returns, so they hold whatever the user
                    ' left in the dialog, even if the user did not pay.
                    montoPendienteNuevo = frmFacturaFinalizar.GbloMontoPendiente
                    PagoguardadoP = frmFacturaFinalizar.Pagoguardado
                    vPagaConLocal = frmFacturaFinalizar.vPagaConLocal
                    vVueltoLocal = frmFacturaFinalizar.vVueltoLocal
                    Dim vTipoDocumento As String = frmFacturaFinalizar.vGlobalTipoDocumentoEnviado
                    ' Only a completed payment locks the line and client groups and enables
                    ' printing. Otherwise the form stays editable with the values copied above.
                    If frmFacturaFinalizar.vPresionadoPagar = True Then
                        grbdatoslinea.Enabled = False
                        grbClientes.Enabled = False
                        Totales.Enabled = True
                        btnImprimir.Enabled = True
                        btn_imp_serv.Enabled = False
                        If vAfiliado = True Then
                            btnAfiliados.Enabled = False
                        End If

                    End If

                    ' In "Auto" mode only document types "01" and "04" with a saved payment reach
                    ' the state checks. Any other type, or an unsaved payment, leaves every button
                    ' as it was.
                    If verFormaEnvioHacienda = "Auto" Then
                        If vTipoDocumento = "01" And PagoguardadoP = True Then
                            btnenviaremail.Enabled = True
                            ' The state returned by this dialog takes precedence. If it is empty
                            ' or not in the list, the stored vverEstadoHacienda from an earlier
                            ' call decides instead. Each listed state disables the two send
                            ' buttons, btn_buscar and btn_pro1 to btn_pro15. Case Else re-enables
                            ' only the two send buttons and leaves the product buttons untouched.
                            Select Case frmFacturaFinalizar.vGlobalEstado
                                Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                    btnTicketHacienda.Enabled = False
                                    btEnviarHacienda.Enabled = False
                                    btn_buscar.Enabled = False
                                    btn_pro1.Enabled = False
                                    btn_pro2.Enabled = False
                                    btn_pro3.Enabled = False
                                    btn_pro4.Enabled = False
                                    btn_pro5.Enabled = False
                                    btn_pro6.Enabled = False
                                    btn_pro7.Enabled = False
                                    btn_pro8.Enabled = False
                                    btn_pro9.Enabled = False
                                    btn_pro10.Enabled = False
                                    btn_pro11.Enabled = False
                                    btn_pro12.Enabled = False
                                    btn_pro13.Enabled = False
                                    btn_pro14.Enabled = False
                                    btn_pro15.Enabled = False
                                Case Else
                                    Select Case vverEstadoHacienda
                                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                            btnTicketHacienda.Enabled = False
                                            btEnviarHacienda.Enabled = False
                                            btn_buscar.Enabled = False
                                            btn_pro1.Enabled = False
                                            btn_pro2.Enabled = False
                                            btn_pro3.Enabled = False
                                            btn_pro4.Enabled = False
                                            btn_pro5.Enabled = False
                                            btn_pro6.Enabled = False
                                            btn_pro7.Enabled = False
                                            btn_pro8.Enabled = False
                                            btn_pro9.Enabled = False
                                            btn_pro10.Enabled = False
                                            btn_pro11.Enabled = False
                                            btn_pro12.Enabled = False
                                            btn_pro13.Enabled = False
                                            btn_pro14.Enabled = False
                                            btn_pro15.Enabled = False
                                        Case Else
                                            btnTicketHacienda.Enabled = True
                                            btEnviarHacienda.Enabled = True
                                    End Select
                            End Select

                        ElseIf vTipoDocumento = "04" And PagoguardadoP = True Then
                            ' Same logic as the "01" branch. A change to the state list or to the
                            ' button set must be made in both branches and in the non-Auto branch
                            ' below.
                            btnenviaremail.Enabled = True
                            Select Case frmFacturaFinalizar.vGlobalEstado
                                Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                    btnTicketHacienda.Enabled = False
                                    btEnviarHacienda.Enabled = False
                                    btn_buscar.Enabled = False
                                    btn_pro1.Enabled = False
                                    btn_pro2.Enabled = False
                                    btn_pro3.Enabled = False
                                    btn_pro4.Enabled = False
                                    btn_pro5.Enabled = False
                                    btn_pro6.Enabled = False
                                    btn_pro7.Enabled = False
                                    btn_pro8.Enabled = False
                                    btn_pro9.Enabled = False
                                    btn_pro10.Enabled = False
                                    btn_pro11.Enabled = False
                                    btn_pro12.Enabled = False
                                    btn_pro13.Enabled = False
                                    btn_pro14.Enabled = False
                                    btn_pro15.Enabled = False
                                Case Else
                                    Select Case vverEstadoHacienda
                                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                            btnTicketHacienda.Enabled = False
                                            btEnviarHacienda.Enabled = False
                                            btn_buscar.Enabled = False
                                            btn_pro1.Enabled = False
                                            btn_pro2.Enabled = False
                                            btn_pro3.Enabled = False
                                            btn_pro4.Enabled = False
                                            btn_pro5.Enabled = False
                                            btn_pro6.Enabled = False
                                            btn_pro7.Enabled = False
                                            btn_pro8.Enabled = False
                                            btn_pro9.Enabled = False
                                            btn_pro10.Enabled = False
                                            btn_pro11.Enabled = False
                                            btn_pro12.Enabled = False
                                            btn_pro13.Enabled = False
                                            btn_pro14.Enabled = False
                                            btn_pro15.Enabled = False
                                        Case Else
                                            btnTicketHacienda.Enabled = True
                                            btEnviarHacienda.Enabled = True
                                    End Select
                            End Select

                        End If
                    Else
                        ' Outside "Auto" mode only the stored vverEstadoHacienda is checked, and
                        ' it is updated further down. So this check sees the state from before the
                        ' current dialog. Example: a dialog that returns "ACEPTADO" leaves the
                        ' send buttons enabled now, and they are disabled on the next call.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False
                                btn_buscar.Enabled = False
                                btn_pro1.Enabled = False
                                btn_pro2.Enabled = False
                                btn_pro3.Enabled = False
                                btn_pro4.Enabled = False
                                btn_pro5.Enabled = False
                                btn_pro6.Enabled = False
                                btn_pro7.Enabled = False
                                btn_pro8.Enabled = False
                                btn_pro9.Enabled = False
                                btn_pro10.Enabled = False
                                btn_pro11.Enabled = False
                                btn_pro12.Enabled = False
                                btn_pro13.Enabled = False
                                btn_pro14.Enabled = False
                                btn_pro15.Enabled = False
                            Case Else
                                btnTicketHacienda.Enabled = True
                                btEnviarHacienda.Enabled = True
                        End Select
                    End If

                    ' The label and the stored key and state change only when the dialog returns a
                    ' non-empty key together with one of the listed states. An empty key or
                    ' another state keeps the values from earlier calls.
                    If Not frmFacturaFinalizar.vGlobalClave = String.Empty Then
                        Select Case frmFacturaFinalizar.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & frmFacturaFinalizar.vGlobalClave & Environment.NewLine & "Estado: " & frmFacturaFinalizar.vGlobalEstado
                                vverClaveHacienda = frmFacturaFinalizar.vGlobalClave.ToString
                                vverEstadoHacienda = frmFacturaFinalizar.vGlobalEstado.ToString
                                lblHacienda.Visible = True
                        End Select

                        ' The refresh button is only made visible here, for the three in-progress
                        ' states; nothing in this method hides it again.
                        Select Case frmFacturaFinalizar.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select

                    End If

                    ' Placed after all the state logic so that this regime always ends with both
                    ' send buttons disabled, whatever the branches above set.
                    If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                        btnTicketHacienda.Enabled = False
                        btEnviarHacienda.Enabled = False
                    End If

                    ' Email is enabled for both simplified regimes once the payment is saved,
                    ' regardless of the "Auto" setting or the document type.
                    If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" Then
                        If PagoguardadoP = True Then
                            btnenviaremail.Enabled = True
                        End If
                    End If

                    End Using
                Else
                    ' A positive result is treated as a document number only. No dialog opens and
                    ' no button changes, and vNroDocumento is not updated here.
                    txtDocu.Text = result.ToString
                End If
            End If


        Catch ex As TimeoutException
            ' Only these three exception types are handled. Each one shows a message, hides the
            ' form without closing it, and aborts clienteWS so it is not reused in a faulted
            ' state. Any other exception reaches the caller.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As FaultException
            ' FaultException must come before CommunicationException because it derives from it;
            ' if the order were reversed, this clause could never run.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads sale conditions into txtCondicionVenta. The service is called only while the cached
    ''' DataSet has no tables; every later call binds the cached copy.
    ''' VariablesLocales.CondicionVentas must not be Nothing, or Tables.Count throws.
    ''' </summary>
    Public Sub CargarCondicionVenta()
        If VariablesLocales.CondicionVentas.Tables.Count = 0 Then
            Dim clienteWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim WsCondicionVentas As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim DS_CondicionVentas As New DataSet

                ' The DataSet created on the line above is replaced by the service result, so that
                ' empty instance is never used.
                DS_CondicionVentas = WsCondicionVentas.SelectCondicionVentas()
                ' The result is cached before binding. If the service returns a DataSet with no
                ' tables, Tables.Item(0) throws an exception that is not caught, and the cache
                ' stays at zero tables, so the next call asks the server again.
                VariablesLocales.CondicionVentas = DS_CondicionVentas

                ' Table 0 must contain the columns condicion_venta and id_condicion_venta;
                ' SelectedValue is read from the id column.
                txtCondicionVenta.DataSource = DS_CondicionVentas.Tables.Item(0)
                txtCondicionVenta.DisplayMember = "condicion_venta"
                txtCondicionVenta.ValueMember = "id_condicion_venta"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                clienteWS.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                clienteWS.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                clienteWS.Abort()
            End Try
        Else
            ' The cached branch must bind the same column names as the server branch, or the combo
            ' box would behave differently after the first load.
            txtCondicionVenta.DataSource = VariablesLocales.CondicionVentas.Tables.Item(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub

    ''' <summary>
    ''' Same cache-then-bind pattern as CargarCondicionVenta, for payment methods. Table 0 must
    ''' expose medio_pago and id_medio_pago.
    ''' </summary>
    Public Sub CargarMediosPagos()
        If VariablesLocales.MediosPagos.Tables.Count = 0 Then
            Dim clienteWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim WSMediosPago As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim DS_Mediospago As New DataSet

                DS_Mediospago = WSMediosPago.SelectMediosPagos()
                VariablesLocales.MediosPagos = DS_Mediospago

                txtmedioPago.DataSource = DS_Mediospago.Tables.Item(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                clienteWS.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                clienteWS.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                clienteWS.Abort()
            End Try
        Else
            ' Reuses the DataSet cached on the first successful load, with no server call.
            txtmedioPago.DataSource = VariablesLocales.MediosPagos.Tables.Item(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If
    End Sub

    ''' <summary>
    ''' Same cache-then-bind pattern for currencies. Table 0 must expose nombre_moneda and
    ''' id_moneda.
    ''' </summary>
    Public Sub CargarMonedas()
        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim clienteWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim WsMonedas As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim DS_Monedas As New DataSet

                DS_Monedas = WsMonedas.SelectMonedas()
                VariablesLocales.Monedas = DS_Monedas

                txtmondeda.DataSource = DS_Monedas.Tables.Item(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                clienteWS.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                clienteWS.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                clienteWS.Abort()
            End Try
        Else
            ' Cached path; it binds the same columns as the server path.
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables.Item(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub

    ''' <summary>
    ''' Opens a new invoice by calling ProcesoFacturasPV with id 0, consecutive "0", and empty or
    ''' zero values for the customer and payment fields. It also passes the user's branch, terminal
    ''' and location, and vindFactNueva in the isguardado position. A positive result is the
    ''' document number that the other methods read from txtDocu.
    ''' </summary>
    Public Sub CargarEncabezadoFactura()
        Dim clienteWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim result As Integer

            result = FentabexToolsServiceClientInstance.Instancia.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, 0, "0", "", "", VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString, "", "", 0, "", "", 0, "", vindFactNueva, Nothing, Nothing, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

            ' Zero shows a success message but assigns no number. txtDocu then keeps its previous
            ' text, and EliminarFacturaSinTerminar will act on that text.
            If result < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf result = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                txtDocu.Text = result.ToString
                ' vNroDocumento is set only here, from the same text as txtDocu.
                vNroDocumento = txtDocu.Text
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Uses a DataTable cache and checks Rows.Count instead of Tables.Count. There is no Try, so
    ''' any service exception reaches the caller. An empty result is cached as zero rows, so the
    ''' next call goes back to the server.
    ''' </summary>
    Private Sub CargarPlazocredito()
        'cargamos los plazos de credito en una tabla variable para no volver una y otra vez al servidor.
        If VariablesLocales.PlazocreditoAux.Rows.Count = 0 Then
            ' SelectPlazoCredito is used without parentheses, which Visual Basic allows for a call
            ' with no arguments.
            VariablesLocales.PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito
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
    ''' Deletes the temporary invoice whose number is in txtDocu, for the current user's branch,
    ''' terminal and location. The number is normally placed there by CargarEncabezadoFactura or by
    ''' a positive result in GuardarFacturaCompleta.
    ''' </summary>
    Public Sub EliminarFacturaSinTerminar()
        Dim clienteWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim WsFacturaNueva As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' An empty txtDocu shows a message and makes no service call, so a form that never
            ' received a number does not try to delete document 0.
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente")
            Else
                ' CInt throws InvalidCastException on non-numeric text, and that exception is not
                ' caught here. The service result is ignored, so the form cannot tell whether the
                ' delete succeeded.
                WsFacturaNueva.EliminarFacturaTemporalPV(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If


        Catch ex As TimeoutException
            ' Same handling as the other methods: message, hide, then abort the shared client.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWS.Abort()
        End Try

    End Sub

End Class
