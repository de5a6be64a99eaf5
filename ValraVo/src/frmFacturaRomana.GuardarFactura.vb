' Wires the invoice form to the remote tools service: it creates a temporary invoice header, loads
' the invoice totals, fills the condition, payment, currency and credit-term combo boxes, saves
' the finished invoice and deletes an unfinished one. The document number returned by the service
' is kept in txtDocu. CargarEncabezadoFactura and GuardarFacturaCompleta write it, and
' traertarifastotales and EliminarFacturaSinTerminar read it, so the header must exist before the
' others run. GuardarFacturaCompleta also reads the total that traertarifastotales writes into
' lbltotaltotal. Every service call handles timeout, fault and communication exceptions the same
' way: it shows a message box and aborts the client, and most methods also hide the form.
Imports ValraVo.WSwolkPV
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports ValraVo.frmFacturaRomana
Imports System.Web.UI
Imports System.ServiceModel


Partial Public Class frmFacturaRomana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks the service for the totals of the invoice in txtDocu and shows them in the summary
    ''' labels. The amounts are shown as the service returns them, with no formatting.
    ''' </summary>
    Private Sub traertarifastotales()


        ' This client, not wsDatos, is the one aborted in the Catch blocks; a faulted WCF channel
        ' cannot be closed normally, so it is aborted instead.
        Dim wsCliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim wsDatos As FentabexToolsServiceClient
        Try
            wsDatos = FentabexToolsServiceClientInstance.Instancia
            Dim dsDatos As New DataSet

            ' The call needs id_cliente_ws, UsuarioUbicacion and a document number in txtDocu, so
            ' CargarEncabezadoFactura must have run first.
            dsDatos = wsDatos.Selectfacturatotales(id_cliente_ws, UsuarioUbicacion, txtDocu.Text)
            ' Only the first row of the first table is read; an empty result throws
            ' IndexOutOfRangeException, which none of the three Catch blocks below handles.
            lblsubtotal1.Text = dsDatos.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = dsDatos.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = dsDatos.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = dsDatos.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = dsDatos.Tables(0).Rows(0).Item("TOTALFINAL").ToString

            ' Runs only after all five labels are set without error; any caught exception skips
            ' it.
            CargarTotalesOtrasMonedas()

        Catch ex As TimeoutException
            ' Each of the three WCF exception types gets its own message, and the form is hidden
            ' before the client is aborted.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsCliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsCliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsCliente.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Saves the invoice through ProcesoFacturasPV and branches on the returned integer. A negative
    ''' value shows an error and closes the form. Zero opens the payment dialog and then sets the
    ''' Hacienda, email and print buttons from its outcome. A positive value is taken as a new
    ''' document number and put in txtDocu. Unlike the other methods here, the Catch blocks do not
    ''' hide the form.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(id_facturaPV As Integer, consecutivoMH As String,
                                 id_tipo_identificacion As String, identificacion_cliente As String, sucursal As String,
                                   nro_terminal As String, nom_localizacion As String, cliente As String,
                                   id_condicion_venta As String, plazo_credito As Integer,
                                   id_medio_pago As String, id_moneda As String,
                                   codigo_actividad As String, tipo_cambio As Decimal, observaciones As String,
                                   isguardado As String)
        Dim wsCliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wsDatos As FentabexToolsServiceClient
            wsDatos = FentabexToolsServiceClientInstance.Instancia

            Dim guardadoID As Integer
            Dim envioT As String = String.Empty
            ' An affiliate sale sends vCodigoAfiliado; otherwise Nothing goes in that position,
            ' and all other arguments are identical.
            If vAfiliado = True Then
                guardadoID = wsDatos.ProcesoFacturasPV(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente,
                                              sucursal, nro_terminal, nom_localizacion, cliente,
                                              id_condicion_venta, plazo_credito, id_medio_pago, id_moneda,
                                                    tipo_cambio, observaciones, isguardado, vCodigoAfiliado, codigo_actividad,
                                                       ZonaHoraria, Usuario)
            Else
                guardadoID = wsDatos.ProcesoFacturasPV(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente,
                                              sucursal, nro_terminal, nom_localizacion, cliente,
                                              id_condicion_venta, plazo_credito, id_medio_pago, id_moneda,
                                                    tipo_cambio, observaciones, isguardado, Nothing, codigo_actividad,
                                                       ZonaHoraria, Usuario)
            End If

            ' Close is only reached for a negative result, so the envio lookup and the dialog
            ' never run after a failed save.
            If guardadoID < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else

                ' Fetched before checking for zero, although only the zero branch uses envioT;
                ' "Auto" is the only value tested below.
                envioT = wsDatos.SelectFormaEnvioHacienda(id_cliente_ws, "EnvioTiqueteHacienda")

                If guardadoID = 0 Then

                    ' The Using block disposes the payment form after every field has been read
                    ' back from it below.
                    Using frmTotal As New frmFacturaFinalizarPago

                    ' ObtenerDatosCorreo must return the keys "Cliente" and "Correos"; a missing
                    ' key throws KeyNotFoundException, which is not caught here.
                    Dim Datoscorreo As Dictionary(Of String, String) = ObtenerDatosCorreo()

                    ' CDec parses the text that traertarifastotales put in lbltotaltotal, so that
                    ' label must hold a number, or an InvalidCastException escapes the Catch
                    ' blocks. montoPendienteNuevo and PagoguardadoP come from an earlier pass
                    ' through this dialog and are updated again after it closes.
                    frmTotal.CargarTotal(id_facturaPV, id_tipo_identificacion, identificacion_cliente, cliente, id_condicion_venta, plazo_credito,
                  id_moneda, tipo_cambio, CDec(lbltotaltotal.Text), lbltotaltotal.Text, montoPendienteNuevo, PagoguardadoP, "E",
                                         vAfiliado, vLimiteAfiliado, vSaldoAfiliado, envioT, Datoscorreo("Cliente"), Datoscorreo("Correos"), False, "FacturaVentaGrande")

                    ' Modal: execution waits here until the user closes the payment dialog.
                    frmTotal.ShowDialog()
                    ' Copying these four values back to form fields lets the next save hand the
                    ' pending amount and the paid flag to CargarTotal again.
                    montoPendienteNuevo = frmTotal.GbloMontoPendiente
                    PagoguardadoP = frmTotal.Pagoguardado
                    vPagaConLocal = frmTotal.vPagaConLocal
                    vVueltoLocal = frmTotal.vVueltoLocal
                    ' Printing is enabled after every closed dialog, whether or not payment was
                    ' pressed.
                    btnImprimir.Enabled = True
                    Dim tipoDocumento As String

                    tipoDocumento = frmTotal.vGlobalTipoDocumentoEnviado

                    ' After payment the line and client groups are locked so the saved invoice
                    ' cannot be edited; the totals group is enabled.
                    If frmTotal.vPresionadoPagar = True Then
                        grbdatoslinea.Enabled = False
                        grbClientes.Enabled = False
                        Totales.Enabled = True
                        If vAfiliado = True Then
                            btnAfiliados.Enabled = False
                        End If

                    End If


                    ' With automatic sending, the buttons change only for document types "01" or
                    ' "04" that have been paid; for any other type or an unpaid invoice, the
                    ' Hacienda buttons keep their earlier state.
                    If envioT = "Auto" Then

                        If tipoDocumento = "01" And PagoguardadoP = True Then

                            btnenviaremail.Enabled = True

                            ' A state reported by the dialog wins over the one stored on the form.
                            ' Example: dialog state "" and vverEstadoHacienda "ACEPTADO" still
                            ' disables both buttons; both empty enables them.
                            Select Case frmTotal.vGlobalEstado
                                Case Is = "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"

                                    btnTicketHacienda.Enabled = False
                                    btEnviarHacienda.Enabled = False

                                Case Else
                                    Select Case vverEstadoHacienda
                                        Case Is = "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"

                                            btnTicketHacienda.Enabled = False
                                            btEnviarHacienda.Enabled = False
                                        Case Else
                                            btnTicketHacienda.Enabled = True
                                            btEnviarHacienda.Enabled = True
                                    End Select

                            End Select


                        ElseIf tipoDocumento = "04" And PagoguardadoP = True Then

                            ' Same rule as type "01": email is enabled, and the Hacienda buttons
                            ' depend on the dialog state, then on the stored state.
                            btnenviaremail.Enabled = True

                            Select Case frmTotal.vGlobalEstado
                                Case Is = "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"

                                    btnTicketHacienda.Enabled = False
                                    btEnviarHacienda.Enabled = False

                                Case Else
                                    Select Case vverEstadoHacienda
                                        Case Is = "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"

                                            btnTicketHacienda.Enabled = False
                                            btEnviarHacienda.Enabled = False
                                        Case Else
                                            btnTicketHacienda.Enabled = True
                                            btEnviarHacienda.Enabled = True
                                    End Select

                            End Select


                        End If

                    Else
                        ' When sending is not "Auto", only the state stored on the form decides;
                        ' this branch does not check the dialog state, the document type or the
                        ' paid flag.
                        Select Case vverEstadoHacienda
                            Case Is = "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"

                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False
                            Case Else
                                btnTicketHacienda.Enabled = True
                                btEnviarHacienda.Enabled = True
                        End Select

                    End If

                    ' An empty key means nothing was sent from the dialog, so the stored key and
                    ' state and lblHacienda stay as they were.
                    If frmTotal.vGlobalClave <> String.Empty Then
                        Select Case frmTotal.vGlobalEstado
                            Case Is = "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & frmTotal.vGlobalClave & Environment.NewLine & "Estado: " & frmTotal.vGlobalEstado
                                ' These stored values feed the vverEstadoHacienda checks above on
                                ' the next save, so a known state keeps the send buttons disabled.
                                vverClaveHacienda = frmTotal.vGlobalClave.ToString
                                vverEstadoHacienda = frmTotal.vGlobalEstado.ToString
                                lblHacienda.Visible = True

                        End Select

                        ' The refresh button is shown only for states that are still in progress;
                        ' this method never hides it again.
                        Select Case frmTotal.vGlobalEstado
                            Case Is = "RECIBIDO", "PROCESANDO", "CONSULTANDO"

                                Btn_actualziar_estado.Visible = True

                        End Select

                    End If

                    ' Runs after all the state checks, so this regime always ends with both
                    ' Hacienda buttons disabled, whatever was set above.
                    If UsuarioRegimen = "SimplificadoSinHacienda" Then
                        btnTicketHacienda.Enabled = False
                        btEnviarHacienda.Enabled = False
                    End If

                    ' Both simplified regimes get email once the invoice is paid, even without
                    ' automatic sending.
                    If (UsuarioRegimen = "SimplificadoSinHacienda" Or UsuarioRegimen = "SimplificadoConHacienda") AndAlso PagoguardadoP = True Then

                        btnenviaremail.Enabled = True

                    End If
                    End Using

                Else


                    ' A positive result is written to txtDocu as the document number, and the
                    ' payment dialog is not shown.
                    txtDocu.Text = guardadoID.ToString
                End If
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            wsCliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            wsCliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            wsCliente.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The DataSet in CondicionVentas works as a cache: zero tables means not loaded yet, so the
    ''' service is called only once per form. A failed call leaves it empty, and the next call tries
    ''' again.
    ''' </summary>
    Public Sub CargarCondicionVenta()
        If CondicionVentas.Tables.Count = 0 Then
            Dim wsCliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim wsDatos As FentabexToolsServiceClient
            Try
                wsDatos = FentabexToolsServiceClientInstance.Instancia
                Dim dsDatos As New DataSet
                dsDatos = wsDatos.SelectCondicionVentas
                ' Cached before binding, so later calls take the Else branch and reuse the same
                ' table without another service call.
                CondicionVentas = dsDatos
                txtCondicionVenta.DataSource = dsDatos.Tables(0)
                txtCondicionVenta.DisplayMember = "condicion_venta"
                txtCondicionVenta.ValueMember = "id_condicion_venta"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wsCliente.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wsCliente.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wsCliente.Abort()
            End Try
        Else
            ' Reuses the cached table; it must still have the condicion_venta and
            ' id_condicion_venta columns for the binding to resolve.
            txtCondicionVenta.DataSource = CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If

    End Sub


    ''' <summary>
    ''' Same caching pattern as CargarCondicionVenta: MediosPagos is filled on the first call that
    ''' succeeds and rebound from memory afterwards.
    ''' </summary>
    Public Sub CargarMediosPagos()
        If MediosPagos.Tables.Count = 0 Then

            Dim wsCliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim wsDatos As FentabexToolsServiceClient
            Try
                wsDatos = FentabexToolsServiceClientInstance.Instancia
                Dim dsDatos As New DataSet
                dsDatos = wsDatos.SelectMediosPagos
                MediosPagos = dsDatos
                txtmedioPago.DataSource = dsDatos.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wsCliente.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wsCliente.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wsCliente.Abort()
            End Try
        Else
            txtmedioPago.DataSource = MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If
    End Sub


    ''' <summary>
    ''' Same caching pattern, using the Monedas field; txtmondeda shows nombre_moneda and stores
    ''' id_moneda as its value.
    ''' </summary>
    Public Sub CargarMonedas()
        If Monedas.Tables.Count = 0 Then
            Dim wsCliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim wsDatos As FentabexToolsServiceClient
            Try
                wsDatos = FentabexToolsServiceClientInstance.Instancia
                Dim dsDatos As New DataSet
                dsDatos = wsDatos.SelectMonedas
                Monedas = dsDatos
                txtmondeda.DataSource = dsDatos.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wsCliente.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wsCliente.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wsCliente.Abort()
            End Try

        Else
            txtmondeda.DataSource = Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If

    End Sub



    ''' <summary>
    ''' Creates a placeholder invoice on the service with empty client data and zero amounts, using
    ''' vindFactNueva as the saved flag and Nothing for the affiliate code. A positive result
    ''' becomes the working document number in txtDocu, which later calls depend on.
    ''' </summary>
    Public Sub CargarEncabezadoFactura()
        'CONSULTA POR DATOS PARA CARGAR EL ENCABEBADO
        Dim wsDatos As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            'AGREGANDO TITULO TEMPORAL
            Dim resultadoFactura As Integer = FentabexToolsServiceClientInstance.Instancia.ProcesoFacturasPV(id_cliente_ws, 0, "0", "", "", UsuarioSucursal.ToString, UsuarioTerminal.ToString,
                                                                            UsuarioUbicacion.ToString,
                                                                            String.Empty, String.Empty, 0,
                                                                            String.Empty, String.Empty, 0,
                                                                            String.Empty, vindFactNueva, Nothing, CodigoActividadEconomicaLocal, ZonaHoraria, Usuario)

            ' Same result codes as in GuardarFacturaCompleta: negative closes the form, zero only
            ' reports success and leaves txtDocu unchanged.
            If resultadoFactura < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf resultadoFactura = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")

            Else
                txtDocu.Text = resultadoFactura.ToString

            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' The call above goes straight through Instancia, but the client aborted here is
            ' wsDatos, obtained before the Try.
            wsDatos.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsDatos.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsDatos.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' PlazocreditoAux must already be a DataTable instance; zero rows triggers the service load.
    ''' There is no Try here, so service exceptions reach the caller. Both branches bind with the
    ''' Codigo value and the Descripcion text.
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
    ''' Deletes the temporary invoice whose number is in txtDocu, identified together with the
    ''' sucursal, terminal, ubicacion, user and time zone.
    ''' </summary>
    Public Sub EliminarFacturaSinTerminar()
        Dim wsCliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim wsDatos As FentabexToolsServiceClient
        Try
            wsDatos = FentabexToolsServiceClientInstance.Instancia
            ' Without a document number the service is not called; only a message is shown, and
            ' the form stays visible.
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema Factura NO asignada Correctamente")
            Else
                wsDatos.EliminarFacturaTemporalPV(id_cliente_ws, txtDocu.Text, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, Usuario, ZonaHoraria)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsCliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsCliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsCliente.Abort()
        End Try

    End Sub

End Class
