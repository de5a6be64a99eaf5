' Loads, saves and clears a point-of-sale invoice on this form through a local service object, and
' reflects the results in labels, the product grid and which buttons are enabled.
' CargarEncabezadoFactura obtains an invoice number into txtDocu. traertarifastotales and
' EliminarFacturaSinTerminar then key on that text. GuardarFacturaCompleta registers the invoice,
' runs the payment dialog, copies its payment and tax-document results into form fields, and flags
' a paid invoice for synchronization. Exchange rates come from the shared web-service client or
' from a preloaded table, with one cached rate for MonedaGlobal. Communication failures are
' trapped per method with a message and an abort of the shared client.
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.ServiceModel
Imports FontAwesome.Sharp
Imports System.Net.Mail
Imports AccesoLocalDB
Imports ValraVo.ServicioFacturaElectronica
Imports ValraVo.WSwolkPV
Imports Newtonsoft.Json.Linq
Imports ValraVo.ServicioHacienda

Partial Public Class frmFacturaVentalLocal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the five total labels from the totals row for the invoice number in txtDocu at the
    ''' user's location, then refreshes the other-currency totals. Only row 0 of table 0 is read. An
    ''' empty result raises an indexing exception that none of the three handlers below catches, so
    ''' it reaches the caller.
    ''' </summary>
    Private Sub traertarifastotales()
        ' The shared client is fetched here only so the handlers can abort it; the totals
        ' themselves come from the local service object.
        Dim VServicioWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Service2 As New FentabexToolsServiceLocal
            Dim dset As New DataSet
            dset = Service2.Selectfacturatotales(VariablesLocales.id_cliente_ws, VariablesLocales.UsuarioUbicacion, txtDocu.Text)

            lblsubtotal1.Text = dset.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = dset.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = dset.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = dset.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = dset.Tables(0).Rows(0).Item("TOTALFINAL").ToString
            ' Reached only when all five labels were set without an exception.
            CargarTotalesOtrasMonedas()
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' The form is hidden rather than closed, so its fields and grid keep their values.
            Me.Hide()
            VServicioWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            VServicioWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            VServicioWS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Registers the invoice through ProcesoFacturasPV and branches on the integer result. Negative
    ''' closes the form. Zero means registered: the payment dialog runs and its outcome drives the
    ''' button states. Positive is taken as an invoice number and written to txtDocu. In every case
    ''' a saved payment then triggers the synchronization update.
    ''' </summary>
    Sub GuardarFacturaCompleta(id_facturaPV As Integer, consecutivoMH As String, id_tipo_identificacion As String, identificacion_cliente As String, sucursal As String, nro_terminal As String, nom_localizacion As String _
                                       , cliente As String, id_condicion_venta As String, plazo_credito As Integer, id_medio_pago As String, id_moneda As String, tipo_cambio As Decimal, observaciones As String, isguardado As String,
                                       codigo_actividad As String)
        Dim VServicioWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Service2 As New FentabexToolsServiceLocal
            Dim frmSubFinPago As New frmFacturaFinalizarPagoLocal

            ' The mail data is read once and used twice: by the payment dialog and by the
            ' synchronization update. Its "Cliente" and "Correos" keys must exist, since
            ' Dictionary.Item throws KeyNotFoundException otherwise.
            Dim Correos As Dictionary(Of String, String) = ObtenerDatosCorreo

            Dim result As Integer
            Dim verConfigtipodocumento As String = String.Empty

            ' The two calls differ only in the affiliate argument: vCodigoAfiliado for affiliated
            ' customers, Nothing for the rest.
            If vAfiliado = True Then
                result = Service2.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion _
                                       , cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, vCodigoAfiliado, codigo_actividad, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            Else
                result = Service2.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion _
                                       , cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, codigo_actividad, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            End If


            If result < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                ' Read before branching because the same setting is handed to the payment dialog
                ' and, compared with "Auto", also chooses the button logic below.
                verConfigtipodocumento = Service2.ObtenerValorConfiguracionClienteWs("EnvioTiqueteHacienda", VariablesLocales.ConfiguracionesClienteWS)

                If result = 0 Then

                    ' CDec requires lbltotaltotal to hold a number valid in the current culture,
                    ' or an InvalidCastException is thrown. montoPendienteNuevo and PagoguardadoP
                    ' go in and are read back after the dialog, so a pending amount carries over
                    ' into the next save.
                    frmSubFinPago.CargarTotal(id_facturaPV, id_tipo_identificacion, identificacion_cliente, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, CDec(lbltotaltotal.Text), lbltotaltotal.Text, montoPendienteNuevo, PagoguardadoP, "E", vAfiliado, vLimiteAfiliado, vSaldoAfiliado, verConfigtipodocumento, Correos.Item("Cliente"), Correos.Item("Correos"), False, "FacturaVentaGrande")
                    ' ShowDialog blocks until the payment dialog closes, so every value read below
                    ' reflects what the user did there.
                    frmSubFinPago.ShowDialog()
                    montoPendienteNuevo = frmSubFinPago.GbloMontoPendiente
                    PagoguardadoP = frmSubFinPago.Pagoguardado
                    vPagaConLocal = frmSubFinPago.vPagaConLocal
                    vVueltoLocal = frmSubFinPago.vVueltoLocal

                    btnImprimir.Enabled = True
                    vTipoDocumentoEnviado = frmSubFinPago.vGlobalTipoDocumentoEnviado
                    enviarNotificacionEmailSimplificado = frmSubFinPago.enviarNotificacionEmailSimplificado

                    ' Only a pressed pay button locks line entry and the customer group and
                    ' enables the totals group. The affiliate button is locked only for affiliated
                    ' customers.
                    If frmSubFinPago.vPresionadoPagar = True Then
                        grbdatoslinea.Enabled = False
                        grbClientes.Enabled = False
                        Totales.Enabled = True
                        If vAfiliado = True Then
                            btnAfiliados.Enabled = False
                        End If
                    End If

                    ' With "Auto", buttons change only for document type "01" or "04" with a saved
                    ' payment; any other type leaves the current button states as they were.
                    If verConfigtipodocumento = "Auto" Then
                        If vTipoDocumentoEnviado = "01" And PagoguardadoP = True Then
                            btnenviaremail.Enabled = True
                            Dim vEstadoHacienda As String = frmSubFinPago.vGlobalEstado

                            ' The tax-send buttons are disabled if either the state just returned
                            ' by the dialog or the state stored from an earlier save is one of the
                            ' six listed. They are enabled only when neither is. Example: dialog
                            ' state empty and stored state "ACEPTADO" gives both buttons disabled.
                            Select Case vEstadoHacienda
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


                        ElseIf vTipoDocumentoEnviado = "04" And PagoguardadoP = True Then
                            ' Same state rule as the "01" branch, applied to document type "04".
                            btnenviaremail.Enabled = True
                            Dim vEstadoHacienda As String = frmSubFinPago.vGlobalEstado

                            Select Case vEstadoHacienda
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

                        ' Without "Auto", payment and document type do not matter; only the state
                        ' stored from an earlier save decides.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"

                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False

                            Case Else

                                btnTicketHacienda.Enabled = True
                                btEnviarHacienda.Enabled = True

                        End Select

                    End If

                    ' This runs after the button logic, so a state stored here affects the buttons
                    ' only on the next call. With an empty key or an unlisted state, the previous
                    ' vverClaveHacienda and vverEstadoHacienda stay in place.
                    If frmSubFinPago.vGlobalClave <> String.Empty Then


                        Select Case frmSubFinPago.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"

                                lblHacienda.Text = "Clave: " & frmSubFinPago.vGlobalClave & Environment.NewLine & "Estado: " & frmSubFinPago.vGlobalEstado
                                vverClaveHacienda = frmSubFinPago.vGlobalClave.ToString
                                vverEstadoHacienda = frmSubFinPago.vGlobalEstado.ToString
                                lblHacienda.Visible = True


                        End Select

                    End If

                    ' Placed after all enabling above so that this regime always ends with both
                    ' tax-send buttons disabled.
                    If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then

                        btnTicketHacienda.Enabled = False
                        btEnviarHacienda.Enabled = False

                    End If

                    ' For either simplified regime, a saved payment enables email regardless of
                    ' document type or tax state.
                    If (VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda") AndAlso PagoguardadoP = True Then

                        btnenviaremail.Enabled = True

                    End If


                Else

                    ' A positive result is shown as the invoice number, and no payment dialog is
                    ' opened.
                    txtDocu.Text = result.ToString

                End If
            End If

            ' PagoguardadoP may be set by the dialog above or carried from an earlier call. The
            ' update sends the location from the text boxes, plus the document type and email flag
            ' captured from the dialog.
            If PagoguardadoP = True Then

                Service2.UpdateDatosParaSincronizarFactura(VariablesLocales.id_cliente_ws, id_facturaPV, txtsucursal.Text, txtterminal.Text, txtubicacion.Text, vTipoDocumentoEnviado, enviarNotificacionEmailSimplificado, Correos.Item("Correos"), Correos.Item("Cliente"), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")

            ' Unlike the other methods here, the form is not hidden on failure and stays in front
            ' of the user.
            VServicioWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")

            VServicioWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")

            VServicioWS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Calls the same registration procedure with id 0, empty customer fields and vindFactNueva as
    ''' the saved flag, only to obtain an invoice number. A positive result goes to txtDocu, zero
    ''' shows a success message without a number, and a negative result closes the form.
    ''' </summary>
    Sub CargarEncabezadoFactura()
        Dim VServicioWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Service2 As New FentabexToolsServiceLocal

            'CARGAR NUMERO DE FACTURA SI NO HA SIDO GUARDADA
            Dim result As Integer = Service2.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, 0, "0", "", "", VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString _
                                                                          , VariablesLocales.UsuarioUbicacion.ToString, "", "", 0, "", "", 0D, "", vindFactNueva, Nothing, VariablesLocales.CodigoActividadEconomicaLocal, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            If result < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf result = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                txtDocu.Text = result.ToString
            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            VServicioWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            VServicioWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            VServicioWS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the temporary invoice named by txtDocu for the user's branch, terminal and location.
    ''' An empty txtDocu shows a message and returns without any service call.
    ''' </summary>
    Sub EliminarFacturaSinTerminar()
        Dim VServicioWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Service2 As New FentabexToolsServiceLocal

            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema Factura NO asignada Correctamente")

                Exit Sub
            Else


                Service2.EliminarFacturaTemporalPV(VariablesLocales.id_cliente_ws, txtDocu.Text, VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            End If
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            VServicioWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            VServicioWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            VServicioWS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other methods, this one asks the shared web-service client directly for the rate
    ''' of the currency selected in txtmondeda and writes row 0's tarifa into txttipocambio. When
    ''' the currency list has no items, nothing is requested and txttipocambio keeps its text.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim VServicioWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim VServicioWSS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dset As New DataSet

            If txtmondeda.Items.Count <> 0 Then

                Dim tarMoneda As String = txtmondeda.SelectedValue
                dset = VServicioWSS.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, tarMoneda.ToString)
                txttipocambio.Text = dset.Tables(0).Rows(0).Item("tarifa").ToString

            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            VServicioWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            VServicioWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            VServicioWS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The cache is a single string, the rate of MonedaGlobal. Any other moneda is looked up
    ''' on every call and not cached.
    ''' </summary>
    Private Function traertarifasTipoCambioGlobal(moneda As String) As String
        ' A cached value is returned only when the cache is non-empty and the requested currency
        ' is MonedaGlobal. Example: a first call for MonedaGlobal with an empty cache looks up the
        ' table and stores the rate, and a second call returns the stored string. A call for any
        ' other code looks up every time.
        If VariablesLocales.TarifaTipoCambioMonedaGlobal = "" OrElse moneda <> MonedaGlobal Then
            Dim VServicioWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                ' "1" is returned when the currency list is empty or no row matches. It is never
                ' cached, because the cache is written only after a row is found.
                Dim TipoCambio As String = "1"
                If txtmondeda.Items.Count <> 0 Then
                    ' The rate comes from the preloaded table filtered by currency code, as the other
                    ' local screens read it, with no service call. If rows are duplicated, the first
                    ' one wins.
                    Dim selectedTarifaTipoCambioCliente As DataRow = VariablesLocales.TarifasTipoCambioClienteAux.AsEnumerable().Where(Function(x) x.Item("codigo").ToString() = moneda).FirstOrDefault()
                    If IsNothing(selectedTarifaTipoCambioCliente) Then
                        Return TipoCambio
                    End If
                    TipoCambio = selectedTarifaTipoCambioCliente.Item("tarifa").ToString
                    ' Only MonedaGlobal's rate is stored. Other currencies' rates are returned
                    ' without being cached.
                    If moneda = MonedaGlobal Then VariablesLocales.TarifaTipoCambioMonedaGlobal = TipoCambio

                End If
                Return TipoCambio
            Catch ex As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                VServicioWS.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                VServicioWS.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                VServicioWS.Abort()
            End Try
        Else
            Return VariablesLocales.TarifaTipoCambioMonedaGlobal
        End If
    End Function

    ''' <summary>
    ''' Binds DGVFACTURA to the product lines of invoice txtnunfac at the user's location, then
    ''' restyles the grid. The style is reapplied on every call.
    ''' </summary>
    Sub CargarProductos(id_cliente_ws As Integer, txtnunfac As Integer)
        Dim VServicioWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Service2 As New FentabexToolsServiceLocal
            Dim dset As New DataSet

            dset = Service2.SelectProductosFacturaUbicaGrid(id_cliente_ws, VariablesLocales.UsuarioUbicacion, txtnunfac)


            DGVFACTURA.DataSource = dset.Tables(0)

            ' With this setting, the three discount and entered-price columns are hidden. Each
            ' name must match a column of the bound table, because a missing name makes the
            ' indexer return Nothing and the Visible assignment throw.
            If VariablesLocales.CambioPrecioSinImpuesto = "1" Then
                DGVFACTURA.Columns("Descuento Producto").Visible = False
                DGVFACTURA.Columns("Descuento Factura").Visible = False
                DGVFACTURA.Columns("Precio Ingresado").Visible = False

            End If


            'MODIFICACION AL GRID DE PRODUCTOS'
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            ' Alternating rows take the configured colour over the lavender base, so each pair of
            ' rows contrasts.
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
            'MODIFICACION AL GRID DE PRODUCTOS'

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            VServicioWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            VServicioWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            VServicioWS.Abort()
        End Try
    End Sub

End Class
