' Partial form code that saves a sale invoice through a shared web-service client, opens the
' payment dialog, and then enables or disables the form's buttons based on the payment result and
' the returned Hacienda status. Two validators set flag and message fields for the product-button
' and service-tax flows. traertarifastotales copies the totals of the current document (txtDocu)
' from the service into labels. Three loaders fill the sale-condition, payment-method and currency
' combos from the service once and cache the DataSets in form fields for later calls. Each service
' call catches timeout, fault and communication errors the same way: show a message, hide the
' form, and abort the client.
Imports System.Drawing.Printing
Imports System.ServiceModel
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports ValraVo.WSwolkPV

Partial Public Class frmFacturaVentaRestau
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks and defaults the line-entry fields before a product button adds a line. It reports
    ''' through validacionProBOTO and RspuestaValidacionProBOTO, which it resets first, so the
    ''' caller must read them right after this call.
    ''' </summary>
    Private Sub ValidaProductoBotones()
        validacionProBOTO = True
        RspuestaValidacionProBOTO = ""

        ' The customer's fixed discount always wins over anything typed. For example,
        ' desc_fijo_cliente "5.000" gives "5.000", while "0.000" gives "0". An empty fixed
        ' discount with "10" typed falls to the Else branch, so the result is also "0".
        If Trim(txtdesccompra.Text) = "" And desc_fijo_cliente = "" Then
            txtdesccompra.Text = "0"
        ElseIf desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then
            txtdesccompra.Text = desc_fijo_cliente
        Else
            txtdesccompra.Text = "0"
        End If

        If Trim(txtcodpro.Text) = "" Then
            txtcodpro.Text = ""
        End If

        ' An empty quantity defaults to one unit, so the line can still be added.
        If Trim(txtCantidad.Text) = "" Then
            txtCantidad.Text = 1
        End If

        ' Without a document number there is no invoice to attach the line to. This is the only
        ' check that can make the result False.
        If Trim(txtDocu.Text) = "" Then
            validacionProBOTO = False
            RspuestaValidacionProBOTO = "Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If
    End Sub

    ''' <summary>
    ''' Prepares the fields for adding the service-tax line and reports through validacionIS and
    ''' RspuestaValidacionIS. When both checks below fail, the message from the later check
    ''' overwrites the earlier one, so the document error is the one shown.
    ''' </summary>
    Private Sub ValidarCamposImpuesToServicio()
        validacionIS = True
        RspuestaValidacionIS = ""
        ' The service-tax line never carries a discount, whatever was typed or set for the
        ' customer.
        txtdesccompra.Text = "0"

        If Trim(txtcodpro.Text) = "" Then
            txtcodpro.Text = ""
        End If

        If Trim(txtCantidad.Text) = "" Then
            txtCantidad.Text = 1
        Else
            ' The service tax is added once as a single unit. A typed "3" becomes "1".
            If txtCantidad.Text > 1 Then
                txtCantidad.Text = 1
            End If
        End If

        ' The tax is based on the discounted subtotal that traertarifastotales puts in
        ' lblsubtotal2. An empty or "0" label means no sale lines have been totalled yet.
        If lblsubtotal2.Text = "" Or lblsubtotal2.Text = "0" Then
            validacionIS = False
            RspuestaValidacionIS = "Se debe de elegir un producto de venta para poder calcular el impuesto de servicio"
        End If

        ' Same missing-document guard as in ValidaProductoBotones.
        If Trim(txtDocu.Text) = "" Then
            validacionIS = False
            RspuestaValidacionIS = "Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the totals labels for the document in txtDocu, scoped by id_cliente_ws and
    ''' UsuarioUbicacion. It reads only the first row of the first returned table, so the service
    ''' must return at least one row.
    ''' </summary>
    Private Sub traertarifastotales()
        Dim dt As DataSet
        Dim servicio As WSwolkPV.FentabexToolsServiceClient
        servicio = FentabexToolsServiceClientInstance.Instancia

        ' FaultException is a subclass of CommunicationException in WCF. It is caught before the
        ' general communication case so that it gets its own message. TimeoutException is separate
        ' from both. Other exception types are not caught here.
        Try
            Dim servicioSel As WSwolkPV.FentabexToolsServiceClient
            servicioSel = FentabexToolsServiceClientInstance.Instancia

            dt = New DataSet
            dt = servicioSel.Selectfacturatotales(id_cliente_ws, UsuarioUbicacion, txtDocu.Text)

            ' Columns map to labels in order: subtotal, discount amount, subtotal after discount,
            ' tax amount, final total. lblsubtotal2 is later checked by
            ' ValidarCamposImpuesToServicio, and lbltotaltotal is passed to the payment dialog.
            lblsubtotal1.Text = dt.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = dt.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = dt.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = dt.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = dt.Tables(0).Rows(0).Item("TOTALFINAL").ToString
            ' Runs only after all five labels have been set from the fresh row.
            CargarTotalesOtrasMonedas()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()

        End Try
    End Sub

    ''' <summary>
    ''' Sends the full invoice header to ProcesoFacturasPV and acts on its integer result. A
    ''' negative result shows an error and closes the form. Zero opens frmFacturaFinalizarPago for
    ''' payment and then sets the button states. A positive value is written back into txtDocu.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal codigo_actividad As String, ByVal observaciones As String, ByVal isguardado As String)
        Dim servicio As WSwolkPV.FentabexToolsServiceClient
        servicio = FentabexToolsServiceClientInstance.Instancia
        Dim resp As Integer
        Dim rest As String
        rest = String.Empty

        Try
            Dim servicioSel As WSwolkPV.FentabexToolsServiceClient
            servicioSel = FentabexToolsServiceClientInstance.Instancia

            'Se guarda factura
            If vAfiliado = True Then
                ' Affiliated customers send vCodigoAfiliado in the affiliate position. The Else
                ' call passes Nothing there, with every other argument unchanged.
                resp = servicioSel.ProcesoFacturasPV(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, vCodigoAfiliado, codigo_actividad, ZonaHoraria, Usuario)
            Else
                resp = servicioSel.ProcesoFacturasPV(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, codigo_actividad, ZonaHoraria, Usuario)
            End If

            ' A negative result is treated as failure. The form closes, and no payment dialog or
            ' button changes follow.
            If resp < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else

                'Traer la forma de envio de haacienda
                rest = servicioSel.SelectFormaEnvioHacienda(id_cliente_ws, "EnvioTiqueteHacienda")

                ' Only a zero result leads to payment. The send mode fetched into rest just above
                ' decides the button logic further down.
                If resp = 0 Then
                    'Se abre pantalla para recibir pago
                    Using objFacturaFinalizar As New frmFacturaFinalizarPago
                    ' ObtenerDatosCorreo must return both a "Cliente" and a "Correos" key. The
                    ' dictionary indexer throws if either is missing.
                    Dim datosCorreo As Dictionary(Of String, String) = ObtenerDatosCorreo()

                    ' The same lbltotaltotal value is passed twice, followed by the pending amount
                    ' and saved-payment flag from any earlier pass. This means reopening the
                    ' dialog for the same invoice carries the previous partial payment forward.
                    objFacturaFinalizar.CargarTotal(id_facturaPV, id_tipo_identificacion, identificacion_cliente, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, lbltotaltotal.Text, lbltotaltotal.Text, montoPendienteNuevo, PagoguardadoP, "E", vAfiliado, vLimiteAfiliado, vSaldoAfiliado, rest, datosCorreo("Cliente"), datosCorreo("Correos"), cbkEsExpress.Checked, "FacturaVentaGrande")
                    objFacturaFinalizar.ShowDialog()

                    ' The dialog's results are copied into form fields before End Using disposes
                    ' it. Reading them after the block would use a disposed form.
                    montoPendienteNuevo = objFacturaFinalizar.GbloMontoPendiente
                    PagoguardadoP = objFacturaFinalizar.Pagoguardado
                    vPagaConLocal = objFacturaFinalizar.vPagaConLocal
                    vVueltoLocal = objFacturaFinalizar.vVueltoLocal

                    btnImprimir.Enabled = True
                    BTN_Print_Pedido.Enabled = True

                    Dim tipodocRecibido As String
                    tipodocRecibido = objFacturaFinalizar.vGlobalTipoDocumentoEnviado
                    ' Once the user actually pressed pay, the line and customer groups and the
                    ' service-tax button are locked so the paid invoice cannot be edited. The
                    ' affiliate button is locked only when it applies.
                    If objFacturaFinalizar.vPresionadoPagar = True Then
                        grbdatoslinea.Enabled = False
                        grbClientes.Enabled = False
                        Totales.Enabled = True
                        btn_imp_serv.Enabled = False
                        If vAfiliado = True Then
                            btnAfiliados.Enabled = False
                        End If
                    End If

                    ' In "Auto" mode, buttons change only for document type "01" or "04" with a
                    ' saved payment. Any other type, or an unsaved payment, leaves them as they
                    ' were.
                    If rest = "Auto" Then
                        If tipodocRecibido = "01" And PagoguardadoP = True Then
                            btnenviaremail.Enabled = True
                            ' The status returned by the dialog is checked first. Any of these six
                            ' values means the document was already sent, so both send buttons and
                            ' all fifteen product buttons are disabled.
                            Select Case objFacturaFinalizar.vGlobalEstado
                                Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                    btnTicketHacienda.Enabled = False
                                    btEnviarHacienda.Enabled = False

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
                                    ' When the dialog returned no known status, the status stored
                                    ' from an earlier pass decides instead. For example, "" from
                                    ' the dialog with a stored "ACEPTADO" still disables
                                    ' everything, while "" with a stored "" re-enables both send
                                    ' buttons.
                                    Select Case vverEstadoHacienda
                                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                            btnTicketHacienda.Enabled = False
                                            btEnviarHacienda.Enabled = False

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

                        ElseIf tipodocRecibido = "04" And PagoguardadoP = True Then

                            ' Same decision as for type "01", applied to type "04".
                            btnenviaremail.Enabled = True
                            Select Case objFacturaFinalizar.vGlobalEstado

                                Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                    btnTicketHacienda.Enabled = False
                                    btEnviarHacienda.Enabled = False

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
                        ' In any mode other than "Auto", only the stored status is consulted. The
                        ' dialog's status does not affect the buttons here.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False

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

                    ' Runs after the button logic, so that logic saw the previous stored status.
                    ' The new key and status are stored here and are read the next time this
                    ' method runs.
                    If objFacturaFinalizar.vGlobalClave <> String.Empty Then

                        Select Case objFacturaFinalizar.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " + objFacturaFinalizar.vGlobalClave + Environment.NewLine + "Estado: " + objFacturaFinalizar.vGlobalEstado
                                vverClaveHacienda = objFacturaFinalizar.vGlobalClave.ToString
                                vverEstadoHacienda = objFacturaFinalizar.vGlobalEstado.ToString
                                lblHacienda.Visible = True
                        End Select
                        ' These three statuses mean the result is not final yet, so the button for
                        ' refreshing the status is shown.
                        Select Case objFacturaFinalizar.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select

                    End If
                    ' Runs last so it overrides any earlier enabling of the send buttons for this
                    ' regime.
                    If UsuarioRegimen = "SimplificadoSinHacienda" Then
                        btnTicketHacienda.Enabled = False
                        btEnviarHacienda.Enabled = False
                    End If
                    ' Under either simplified regime, email is enabled whenever the payment was
                    ' saved, whatever the document type or send mode.
                    If (UsuarioRegimen = "SimplificadoSinHacienda" Or UsuarioRegimen = "SimplificadoConHacienda") AndAlso PagoguardadoP = True Then
                        btnenviaremail.Enabled = True
                    End If
                    End Using
                Else
                    ' A positive result is taken as the document number and put into txtDocu,
                    ' which the validators and traertarifastotales depend on.
                    txtDocu.Text = resp.ToString
                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Fills txtCondicionVenta, calling the service only while the CondicionVentas cache has no
    ''' tables. A failed call leaves the cache empty, so the next call tries again. CondicionVentas
    ''' must already be an instance when this runs, because Tables is read on it.
    ''' </summary>
    Public Sub CargarCondicionVenta()
        If CondicionVentas.Tables.Count = 0 Then
            Dim servicio As WSwolkPV.FentabexToolsServiceClient
            servicio = FentabexToolsServiceClientInstance.Instancia
            Dim dt As DataSet

            Try
                Dim servicioSel As WSwolkPV.FentabexToolsServiceClient
                servicioSel = FentabexToolsServiceClientInstance.Instancia
                dt = New DataSet
                dt = servicioSel.SelectCondicionVentas()

                ' The result is cached before binding, so later calls skip the service and only
                ' rebind.
                CondicionVentas = dt
                txtCondicionVenta.DataSource = dt.Tables(0)
                txtCondicionVenta.DisplayMember = "condicion_venta"
                txtCondicionVenta.ValueMember = "id_condicion_venta"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                servicio.Abort()

            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                servicio.Abort()

            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                servicio.Abort()

            End Try
        Else
            ' Cached path: bind the stored first table with the same display and value columns as
            ' the fresh load.
            txtCondicionVenta.DataSource = CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub


    ''' <summary>
    ''' Same load-once-then-rebind pattern as CargarCondicionVenta, using the MediosPagos cache and
    ''' the txtmedioPago combo, which shows medio_pago and stores id_medio_pago.
    ''' </summary>
    Public Sub CargarMediosPagos()
        If MediosPagos.Tables.Count = 0 Then
            Dim servicio As WSwolkPV.FentabexToolsServiceClient
            servicio = FentabexToolsServiceClientInstance.Instancia
            Dim dt As DataSet

            Try
                Dim servicioSel As WSwolkPV.FentabexToolsServiceClient
                servicioSel = FentabexToolsServiceClientInstance.Instancia
                dt = New DataSet
                dt = servicioSel.SelectMediosPagos()

                MediosPagos = dt
                txtmedioPago.DataSource = dt.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                servicio.Abort()

            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                servicio.Abort()

            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                servicio.Abort()

            End Try
        Else
            txtmedioPago.DataSource = MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If
    End Sub


    ''' <summary>
    ''' Same load-once-then-rebind pattern, using the Monedas cache and the txtmondeda combo, which
    ''' shows nombre_moneda and stores id_moneda.
    ''' </summary>
    Public Sub CargarMonedas()
        If Monedas.Tables.Count = 0 Then
            Dim servicio As WSwolkPV.FentabexToolsServiceClient
            servicio = FentabexToolsServiceClientInstance.Instancia
            Dim dt As DataSet

            Try
                Dim servicioSel As WSwolkPV.FentabexToolsServiceClient
                servicioSel = FentabexToolsServiceClientInstance.Instancia
                dt = New DataSet
                dt = servicioSel.SelectMonedas()

                Monedas = dt
                txtmondeda.DataSource = dt.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                servicio.Abort()

            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                servicio.Abort()

            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                servicio.Abort()

            End Try
        Else
            txtmondeda.DataSource = Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub

End Class
