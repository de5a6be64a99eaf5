' Partial form code that creates, saves, totals and deletes a sales invoice through the shared web
' service client returned by Instancia, and fills the sale-condition, payment-method, currency and
' credit-term combo boxes. The invoice number travels through txtDocu.Text:
' CargarEncabezadoFactura and GuardarFacturaCompleta write a positive service result there, and
' traertarifastotales and EliminarFacturaSinTerminar read it back. Lookup lists are kept in
' form-level fields (CondicionVentas, MediosPagos, Monedas, PlazocreditoAux), so the service is
' asked only while the cache is empty. GuardarFacturaCompleta opens frmFacturaFinalizarPago
' modally, then copies its payment and status results into form fields and button states. Most
' methods catch timeout, fault and communication exceptions the same way: they show a message and
' abort the client, and all but GuardarFacturaCompleta also hide the form.
Partial Public Class frmFacturaVenta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the five total labels from the first row of the first table that Selectfacturatotales
    ''' returns for the document number in txtDocu.Text and the user's location. Values are copied
    ''' with ToString, so the labels show whatever text the returned column types produce. If no
    ''' table or row comes back, the indexing throws an exception that is not one of the three
    ''' caught types, so it reaches the caller.
    ''' </summary>
    Private Sub traertarifastotales()
        Dim ClienteServicio = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexToolsServiceClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim vDS As DataSet
            vDS = New DataSet
            vDS = FentabexToolsServiceClient.Selectfacturatotales(id_cliente_ws, UsuarioUbicacion, txtDocu.Text)
            lblsubtotal1.Text = vDS.Tables(0).Rows(0)("SUBTOTAL").ToString
            lbldescuentos.Text = vDS.Tables(0).Rows(0)("MONDESCUENTO").ToString
            lblsubtotal2.Text = vDS.Tables(0).Rows(0)("SUBTOTALDESC").ToString
            lblimpuestos.Text = vDS.Tables(0).Rows(0)("MONIMPUESTO").ToString
            lbltotaltotal.Text = vDS.Tables(0).Rows(0)("TOTALFINAL").ToString

            ' Runs only after all five labels are set, and is skipped when the service call
            ' throws. It sits inside the Try, so its own timeout, fault or communication
            ' exceptions land in the handlers below.
            CargarTotalesOtrasMonedas()

        Catch ex As System.TimeoutException
            ' Each handler hides the form instead of closing it and aborts the client; a WCF
            ' client whose channel has faulted cannot be closed normally, so Abort is used.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClienteServicio.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClienteServicio.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ClienteServicio.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Sends the whole invoice to ProcesoFacturasPV and branches on the integer it returns. A
    ''' negative value is treated as an error and closes the form. Zero means the invoice was
    ''' accepted, and the payment dialog opens. A positive value is written into txtDocu as the
    ''' document number. The isguardado string is passed to the service unchanged.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer,
                                      ByVal consecutivoMH As String,
                                      ByVal id_tipo_identificacion As String,
                                      ByVal identificacion_cliente As String,
                                      ByVal sucursal As String,
                                      ByVal nro_terminal As String,
                                      ByVal nom_localizacion As String,
                                      ByVal cliente As String,
                                      ByVal id_condicion_venta As String,
                                      ByVal plazo_credito As Integer,
                                      ByVal id_medio_pago As String,
                                      ByVal id_moneda As String,
                                      ByVal tipo_cambio As Decimal,
                                      ByVal codigo_actividad As String,
                                      ByVal observaciones As String,
                                      ByVal isguardado As String)

        Dim ClienteServicio = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexToolsServiceClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim vDevolver As Integer
            Dim medio_envio As String = String.Empty
            ' The affiliate code is sent only when vAfiliado is True; otherwise Nothing goes in
            ' that slot and every other argument is the same.
            If vAfiliado = True Then
                vDevolver = FentabexToolsServiceClient.ProcesoFacturasPV(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, vCodigoAfiliado, codigo_actividad, ZonaHoraria, Usuario)
            Else
                vDevolver = FentabexToolsServiceClient.ProcesoFacturasPV(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, codigo_actividad, ZonaHoraria, Usuario)
            End If

            ' Close runs after the message box returns, so the user sees the error before the form
            ' goes away.
            If vDevolver < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                ' Read for every non-negative result, but used only in the zero branch; the value
                ' "Auto" picks the branch at the If below that looks at the dialog's own status
                ' first.
                medio_envio = FentabexToolsServiceClient.SelectFormaEnvioHacienda(id_cliente_ws, "EnvioTiqueteHacienda")

                If vDevolver = 0 Then

                    ' The total label text is passed as both amount arguments, so
                    ' traertarifastotales must already have filled lbltotaltotal; otherwise
                    ' whatever text the label holds is sent.
                    Dim cargartotal As New frmFacturaFinalizarPago
                    Dim datos = ObtenerDatosCorreo()
                    cargartotal.CargarTotal(id_facturaPV, id_tipo_identificacion, identificacion_cliente, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, lbltotaltotal.Text, lbltotaltotal.Text, montoPendienteNuevo, PagoguardadoP, "E", vAfiliado, vLimiteAfiliado, vSaldoAfiliado, medio_envio, datos("Cliente"), datos("Correos"), False, "FacturaVentaGrande")
                    ' ShowDialog blocks until the payment form closes, so every property read
                    ' below holds that form's final values.
                    cargartotal.ShowDialog()
                    ' montoPendienteNuevo and PagoguardadoP were passed into the dialog and are
                    ' replaced by its results, so a later call starts from the new pending amount
                    ' and payment flag.
                    montoPendienteNuevo = cargartotal.GbloMontoPendiente
                    PagoguardadoP = cargartotal.Pagoguardado
                    vPagaConLocal = cargartotal.vPagaConLocal
                    vVueltoLocal = cargartotal.vVueltoLocal

                    ' Printing is enabled after the dialog closes, whether or not payment was
                    ' confirmed.
                    btnImprimir.Enabled = True

                    Dim tipofactura As String = cargartotal.vGlobalTipoDocumentoEnviado

                    ' Only a confirmed payment locks the line and client groups and the affiliate
                    ' button; closing the dialog any other way leaves them editable.
                    If cargartotal.vPresionadoPagar = True Then
                        grbdatoslinea.Enabled = False
                        Me.grbClientes.Enabled = False
                        Me.Totales.Enabled = True
                        If vAfiliado = True Then
                            btnAfiliados.Enabled = False
                        End If
                    End If

                    ' With "Auto", only document types "01" and "04" with a saved payment change
                    ' the two send buttons; any other type leaves them as they were. The dialog's
                    ' status is checked first, and any of the six known states disables both
                    ' buttons. If the dialog's status is something else, the previously stored
                    ' vverEstadoHacienda decides, and only when neither is known are both enabled.
                    ' Example: dialog status empty and stored state "ACEPTADO" gives both
                    ' disabled.
                    If medio_envio = "Auto" Then
                        If tipofactura = "01" And PagoguardadoP = True Then
                            btnenviaremail.Enabled = True
                            Select Case cargartotal.vGlobalEstado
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
                                Case Else
                                    ' vverEstadoHacienda still holds the state from before this
                                    ' save, because it is only refreshed after this block, further
                                    ' below.
                                    Select Case vverEstadoHacienda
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
                                        Case Else
                                            btnTicketHacienda.Enabled = True
                                            btEnviarHacienda.Enabled = True
                                    End Select
                            End Select
                        ElseIf tipofactura = "04" And PagoguardadoP = True Then
                            btnenviaremail.Enabled = True
                            Select Case cargartotal.vGlobalEstado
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
                                Case Else
                                    Select Case vverEstadoHacienda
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
                                        Case Else
                                            btnTicketHacienda.Enabled = True
                                            btEnviarHacienda.Enabled = True
                                    End Select
                            End Select
                        End If
                    Else
                        ' When sending is not "Auto", the dialog's status is not looked at here;
                        ' only the state stored before this save decides. Example: stored state
                        ' empty gives both buttons enabled.
                        Select Case vverEstadoHacienda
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
                            Case Else
                                btnTicketHacienda.Enabled = True
                                btEnviarHacienda.Enabled = True
                        End Select

                    End If

                    ' Label and stored key and state change only for the six recognised states.
                    ' Any other status leaves vverClaveHacienda and vverEstadoHacienda with their
                    ' old values, even though a key came back.
                    If cargartotal.vGlobalClave <> String.Empty Then
                        Select Case cargartotal.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & cargartotal.vGlobalClave & Environment.NewLine & "Estado: " & cargartotal.vGlobalEstado
                                vverClaveHacienda = cargartotal.vGlobalClave.ToString
                                vverEstadoHacienda = cargartotal.vGlobalEstado.ToString
                                lblHacienda.Visible = True

                        End Select
                        ' The refresh button is shown for the three in-progress states and is
                        ' never hidden here, so it stays visible from an earlier save.
                        Select Case cargartotal.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select
                    End If

                    ' Forms shown with ShowDialog are not disposed when they close, so this
                    ' explicit Dispose comes after the last read of cargartotal.
                    cargartotal.Dispose()

                    ' Runs after all the status-based enabling, so this regime always wins.
                    ' Example: "Auto", type "01" and no known status enable both buttons above,
                    ' and then this line disables them again.
                    If UsuarioRegimen = "SimplificadoSinHacienda" Then
                        btnTicketHacienda.Enabled = False
                        btEnviarHacienda.Enabled = False
                    End If

                    ' Unlike the "Auto" branch, this enables email for either simplified regime
                    ' once payment is saved, whatever the document type.
                    If (UsuarioRegimen = "SimplificadoSinHacienda" Or UsuarioRegimen = "SimplificadoConHacienda") AndAlso PagoguardadoP = True Then
                        btnenviaremail.Enabled = True
                    End If
                Else
                    ' A positive result is taken as the invoice number, which the other methods
                    ' read from txtDocu.
                    txtDocu.Text = vDevolver.ToString
                End If
            End If

        Catch ex As System.TimeoutException
            ' Unlike the other methods, these handlers abort the client without hiding the form.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ClienteServicio.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            ClienteServicio.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            ClienteServicio.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Tables.Count = 0 marks the cache as not yet loaded, so CondicionVentas must already refer to
    ''' a DataSet. A failed call leaves the cache empty, and the next call tries the service again.
    ''' Both branches bind the same two columns of the first table.
    ''' </summary>
    Public Sub CargarCondicionVenta()
        If CondicionVentas.Tables.Count = 0 Then
            Dim ClienteServicio = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim FentabexToolsServiceClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim vDS As DataSet
                vDS = New DataSet
                vDS = FentabexToolsServiceClient.SelectCondicionVentas()
                ' The result is cached before binding, so later calls reuse it without another
                ' request.
                CondicionVentas = vDS
                txtCondicionVenta.DataSource = vDS.Tables(0)
                txtCondicionVenta.DisplayMember = "condicion_venta"
                txtCondicionVenta.ValueMember = "id_condicion_venta"
            Catch ex As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ClienteServicio.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ClienteServicio.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                ClienteServicio.Abort()
            End Try
        Else
            ' Cached path: binds the stored first table with no service call.
            txtCondicionVenta.DataSource = CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub

    ''' <summary>
    ''' Same cache-or-fetch pattern as CargarCondicionVenta, for payment methods held in
    ''' MediosPagos.
    ''' </summary>
    Public Sub CargarMediosPagos()
        If MediosPagos.Tables.Count = 0 Then
            Dim ClienteServicio = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim FentabexToolsServiceClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim vDS As DataSet
                vDS = New DataSet
                vDS = FentabexToolsServiceClient.SelectMediosPagos()
                MediosPagos = vDS
                txtmedioPago.DataSource = vDS.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"
            Catch ex As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ClienteServicio.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ClienteServicio.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                ClienteServicio.Abort()
            End Try
        Else
            txtmedioPago.DataSource = MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If
    End Sub

    ''' <summary>
    ''' Same cache-or-fetch pattern, for currencies held in Monedas and bound to txtmondeda.
    ''' </summary>
    Public Sub CargarMonedas()
        If Monedas.Tables.Count = 0 Then
            Dim ClienteServicio = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim FentabexToolsServiceClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim vDS As DataSet
                vDS = New DataSet
                vDS = FentabexToolsServiceClient.SelectMonedas()
                Monedas = vDS
                txtmondeda.DataSource = vDS.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"
            Catch ex As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ClienteServicio.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ClienteServicio.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                ClienteServicio.Abort()
            End Try
        Else
            txtmondeda.DataSource = Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub

    ''' <summary>
    ''' Asks ProcesoFacturasPV for a new invoice header, using id 0, consecutive "0", blank customer
    ''' and payment fields, the user's branch, terminal and location, and vindFactNueva as the
    ''' isguardado argument. A positive result becomes the document number in txtDocu, zero shows a
    ''' success message, and a negative value closes the form.
    ''' </summary>
    Public Sub CargarEncabezadoFactura()
        Dim FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            ' The call goes through Instancia directly, while Abort in the handlers uses the
            ' variable taken from Instancia just above.
            Dim vDevolver As Integer = FentabexToolsServiceClientInstance.Instancia.ProcesoFacturasPV(id_cliente_ws, 0, "0", "", "", UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, "", "", 0, "", "", 0, "", vindFactNueva, Nothing, CodigoActividadEconomicaLocal, ZonaHoraria, Usuario)
            If vDevolver < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                If vDevolver = 0 Then
                    MsgBox("MENSAJE: Procesado Exitosamente")
                Else
                    txtDocu.Text = vDevolver.ToString
                End If
            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same cache-or-fetch pattern, but PlazocreditoAux is a table checked by row count, and there
    ''' is no Try. Service exceptions therefore go straight to the caller. An empty table returned
    ''' by the service leaves the count at zero, so the next call asks again.
    ''' </summary>
    Private Sub CargarPlazocredito()

        If PlazocreditoAux.Rows.Count = 0 Then
            PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito()
            txtplazocredito.DataSource = PlazocreditoAux

            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        Else
            txtplazocredito.DataSource = PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        End If
    End Sub

    ''' <summary>
    ''' Deletes the temporary invoice whose number is in txtDocu, along with the user's branch,
    ''' terminal, location, user and time zone. An empty txtDocu shows a message and returns before
    ''' any service call.
    ''' </summary>
    Public Sub EliminarFacturaSinTerminar()
        Dim ClienteServicio = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexToolsServiceClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema Factura NO asignada Correctamente")
                Exit Sub
            Else
                FentabexToolsServiceClient.EliminarFacturaTemporalPV(id_cliente_ws, txtDocu.Text, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, Usuario, ZonaHoraria)
            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClienteServicio.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClienteServicio.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ClienteServicio.Abort()
        End Try
    End Sub

End Class
