' Saves, loads and deletes the sale document shown on frmFacturaRomanaLocal, with a new local
' service object (oComDB) for each call. CargarEncabezadoFactura creates an empty header and puts
' the positive number it gets back into txtDocu. That value is the shared key: traertarifastotales
' reads its totals and EliminarFacturaSinTerminar deletes it, so a header must exist before either
' call. GuardarFacturaCompleta saves the full document, shows the payment dialog modally, copies
' its results into form fields and sets the buttons from them. Each method catches timeout, fault
' and communication errors, shows a message and aborts the shared remote client.
Imports System.ServiceModel
Imports AccesoLocalDB
Imports System.Windows.Forms
Imports System.Web
Imports Newtonsoft.Json
Imports System.Net.Mail

Partial Public Class frmFacturaRomanaLocal
    Inherits System.Windows.Forms.Form

    'Pago

    ''' <summary>
    ''' Fills the total labels from the first row of the first table, so the service must return at
    ''' least one row with the columns SUBTOTAL, MONDESCUENTO, SUBTOTALDESC, MONIMPUESTO and
    ''' TOTALFINAL. On a connection failure the form is hidden and the client from
    ''' FentabexToolsServiceClientInstance.Instancia is aborted.
    ''' </summary>
    Private Sub traertarifastotales()
        ' The remote client is taken before the Try so the catch blocks can abort it, even though
        ' the totals themselves are read through oComDB.
        Dim _objComServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim oComDB As FentabexToolsServiceLocal = New FentabexToolsServiceLocal()
            Dim dataTarifas As DataSet
            dataTarifas = New DataSet
            ' The query is keyed by txtDocu.Text, so the header must already have been created. An
            ' empty table or a missing column throws an exception that none of these catches
            ' handle, so it reaches the caller.
            dataTarifas = oComDB.Selectfacturatotales(id_cliente_ws, UsuarioUbicacion, txtDocu.Text)
            lblsubtotal1.Text = dataTarifas.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = dataTarifas.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = dataTarifas.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = dataTarifas.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = dataTarifas.Tables(0).Rows(0).Item("TOTALFINAL").ToString
            ' Runs only after all five labels have been filled.
            CargarTotalesOtrasMonedas()
        Catch ex As TimeoutException
            ' FaultException derives from CommunicationException, so the fault handler must stay
            ' above the communication handler or faults would get the generic message.
            ' TimeoutException is unrelated to both.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            _objComServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            _objComServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            _objComServicio.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' isguardado is passed to ProcesoFacturasPV unchanged, and codigo_actividad goes with it.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String)
        Dim _objComServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim oComDB As FentabexToolsServiceLocal = New FentabexToolsServiceLocal()
            Dim _frmLocalPago = New frmFacturaFinalizarPagoLocal
            'Tema Correos y cliente Fentabex
            Dim valoresCorreoCliente As Dictionary(Of String, String) = ObtenerDatosCorreo()

            Dim resultado As Integer
            Dim strEnvioTiqueteHacienda As String = String.Empty


            'Guarda todos los datos
            If vAfiliado = True Then

                ' Affiliated sales send vCodigoAfiliado. Otherwise the same call is made with
                ' Nothing in that position.
                resultado = oComDB.ProcesoFacturasPV(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, vCodigoAfiliado, codigo_actividad, ZonaHoraria, Usuario)
            Else
                resultado = oComDB.ProcesoFacturasPV(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, codigo_actividad, ZonaHoraria, Usuario)
            End If

            ' ProcesoFacturasPV reports its outcome through its sign: negative is an error and
            ' closes the form, 0 leads to payment, and a positive value is a document number. For
            ' example, a return of 1523 puts "1523" in txtDocu and no dialog is opened.
            If resultado < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                'Envio de correos Fentabex
                strEnvioTiqueteHacienda = oComDB.ObtenerValorConfiguracionClienteWs("EnvioTiqueteHacienda", variablesLocales.ConfiguracionesClienteWS)

                If resultado = 0 Then
                    ' lbltotaltotal.Text is passed for two parameters. The previous
                    ' montoPendienteNuevo and PagoguardadoP go in, so a second payment attempt
                    ' continues from the first.
                    _frmLocalPago.CargarTotal(id_facturaPV, id_tipo_identificacion, identificacion_cliente, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, lbltotaltotal.Text, lbltotaltotal.Text, montoPendienteNuevo, Me.PagoguardadoP, "E", vAfiliado, vLimiteAfiliado, vSaldoAfiliado, strEnvioTiqueteHacienda, valoresCorreoCliente("Cliente"), valoresCorreoCliente("Correos"), False, "FacturaVentaGrande")
                    ' ShowDialog blocks until the dialog closes. Its public fields are read
                    ' afterwards, and this must happen before Dispose further down.
                    _frmLocalPago.ShowDialog()

                    Me.montoPendienteNuevo = _frmLocalPago.GbloMontoPendiente
                    Me.PagoguardadoP = _frmLocalPago.Pagoguardado


                    'Cantidad paga cliente y vuelto, facturas local
                    Me.vPagaConLocal = _frmLocalPago.vPagaConLocal
                    Me.vVueltoLocal = _frmLocalPago.vVueltoLocal

                    btnImprimir.Enabled = True
                    Me.vTipoDocumentoEnviado = _frmLocalPago.vGlobalTipoDocumentoEnviado
                    Me.enviarNotificacionEmailSimplificado = _frmLocalPago.enviarNotificacionEmailSimplificado

                    ' The line and client group boxes are locked only when the dialog reports that
                    ' Pagar was pressed. Closing it any other way leaves them editable.
                    If _frmLocalPago.vPresionadoPagar = True Then
                        grbdatoslinea.Enabled = False
                        grbClientes.Enabled = False
                        Totales.Enabled = True

                        If vAfiliado = True Then
                            btnAfiliados.Enabled = False
                        End If

                    End If

                    If strEnvioTiqueteHacienda = "Auto" Then

                        ' In Auto mode only document types "01" and "04" with a saved payment
                        ' enable email and can enable the Hacienda buttons. Any other type leaves
                        ' those buttons as they were.
                        If Me.vTipoDocumentoEnviado = "01" And PagoguardadoP = True Then
                            btnenviaremail.Enabled = True

                            ' The six states mean the document has already gone out, so sending is
                            ' blocked. The dialog's vGlobalEstado is checked first. Only when it
                            ' is not one of them is the form's earlier vverEstadoHacienda
                            ' consulted, and the buttons are enabled only if neither holds a sent
                            ' state.
                            Select Case _frmLocalPago.vGlobalEstado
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

                        ElseIf Me.vTipoDocumentoEnviado = "04" And PagoguardadoP = True Then
                            btnenviaremail.Enabled = True

                            Select Case _frmLocalPago.vGlobalEstado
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

                        ' Outside Auto mode the decision uses only vverEstadoHacienda. It is
                        ' checked before the update a few lines down, so it still holds the state
                        ' from before this dialog.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False
                            Case Else
                                btnTicketHacienda.Enabled = True
                                btEnviarHacienda.Enabled = True
                        End Select

                    End If

                    'Esconder el de Hacienda si esta e línea
                    If _frmLocalPago.vGlobalClave <> String.Empty Then

                        ' The key and state are shown and stored only for one of the six states. A
                        ' key with any other state leaves lblHacienda and the stored values
                        ' unchanged.
                        Select Case _frmLocalPago.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " + _frmLocalPago.vGlobalClave + Environment.NewLine + "Estado: " + _frmLocalPago.vGlobalEstado
                                vverClaveHacienda = _frmLocalPago.vGlobalClave.ToString
                                vverEstadoHacienda = _frmLocalPago.vGlobalEstado.ToString
                                lblHacienda.Visible = True
                        End Select

                    End If

                    'Si es la simplificada sin hacienda, no se muestra el boton de hacienda
                    If UsuarioRegimen = "SimplificadoSinHacienda" Then
                        ' Runs after the state checks, so this regime disables both Hacienda
                        ' buttons whatever those checks decided.
                        btnTicketHacienda.Enabled = False
                        btEnviarHacienda.Enabled = False
                    End If

                    ' Both simplified regimes allow email once payment is saved, whatever the
                    ' document type. AndAlso skips the payment check when the regime does not
                    ' match.
                    If (UsuarioRegimen = "SimplificadoSinHacienda" Or UsuarioRegimen = "SimplificadoConHacienda") AndAlso PagoguardadoP = True Then

                        'Ahora si envia el correo
                        btnenviaremail.Enabled = True

                    End If

                    _frmLocalPago.Dispose()

                Else
                    ' A positive result is shown as the document number, with no payment step.
                    txtDocu.Text = resultado.ToString
                End If

            End If

            ' PagoguardadoP is a form field, not a local. This update therefore also runs when
            ' resultado was not 0 if an earlier call had already set it to True.
            If PagoguardadoP = True Then
                'Tema Sincronizacion
                oComDB.UpdateDatosParaSincronizarFactura(id_cliente_ws, id_facturaPV, txtsucursal.Text, txtterminal.Text, txtubicacion.Text, vTipoDocumentoEnviado, enviarNotificacionEmailSimplificado, valoresCorreoCliente("Correos"), valoresCorreoCliente("Cliente"), Usuario, ZonaHoraria)
            End If

        Catch ex As TimeoutException
            ' Unlike the other methods, these handlers leave the form visible. Only the shared
            ' client is aborted.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            _objComServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            _objComServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            _objComServicio.Abort()
        End Try
    End Sub

    Public Sub CargarEncabezadoFactura()
        Dim _objComServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim oComDB As FentabexToolsServiceLocal = New FentabexToolsServiceLocal()
            Dim resultado As Integer

            ' Called with document id 0, consecutive "0" and empty client and payment values, so
            ' only the header is created. vindFactNueva goes in the isguardado position, and there
            ' is no affiliate code. The location fields come from the user's session values.
            resultado = oComDB.ProcesoFacturasPV(id_cliente_ws, 0, "0", "", "", UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, "", "", 0, "", "", 0, "", vindFactNueva, Nothing, CodigoActividadEconomicaLocal, ZonaHoraria, Usuario)


            ' Uses the same sign convention as in GuardarFacturaCompleta. Here 0 shows a success
            ' message, and a positive value becomes the number in txtDocu.
            If resultado < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf resultado = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                txtDocu.Text = resultado.ToString
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            _objComServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            _objComServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            _objComServicio.Abort()
        End Try
    End Sub

    Public Sub EliminarFacturaSinTerminar()
        Dim _objComServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim oComDB As FentabexToolsServiceLocal = New FentabexToolsServiceLocal()

            ' txtDocu is filled only when ProcesoFacturasPV returns a positive number. If it is
            ' empty, only a message is shown and nothing is deleted.
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente")
            Else
                ' The document number goes as the text of txtDocu, together with the session's
                ' branch, terminal and location.
                oComDB.EliminarFacturaTemporalPV(id_cliente_ws, txtDocu.Text, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, Usuario, ZonaHoraria)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            _objComServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            _objComServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            _objComServicio.Abort()
        End Try
    End Sub

    Private Sub traertarifasTipoCambio()
        Dim _objComServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            ' The same shared instance as _objComServicio. Unlike the totals, this lookup goes to
            ' the remote client directly, not through oComDB.
            Dim _oComServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dataCombo As DataSet
            dataCombo = New DataSet

            ' With no currencies loaded, nothing is looked up and txttipocambio keeps its text.
            ' Otherwise the first row's "tarifa" of the selected code is used.
            If txtmondeda.Items.Count <> 0 Then
                Dim strMonedaBuscar As String = txtmondeda.SelectedValue
                dataCombo = _oComServicio.SelecttarifasTipoCambio(id_cliente_ws, strMonedaBuscar.ToString)
                txttipocambio.Text = dataCombo.Tables(0).Rows(0).Item("tarifa").ToString
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            _objComServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            _objComServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            _objComServicio.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The rate of MonedaGlobal is cached in TarifaTipoCambioMonedaGlobal. Any other currency
    ''' code is looked up on every call and not cached.
    ''' </summary>
    Private Function traertarifasTipoCambioGlobal(ByVal moneda As String) As String

        ' The lookup runs when nothing is cached yet or another currency is asked for. For
        ' example, the first call for MonedaGlobal finds the cache empty, looks the rate up and
        ' caches it. Later calls for that code return the cache directly.
        If TarifaTipoCambioMonedaGlobal = "" OrElse moneda <> MonedaGlobal Then
            Dim _objComServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' "1" is the fallback rate when no currencies are loaded or no row matches the code.
            ' The fallback is never cached, so the next call looks the rate up again.
            Dim strTarifa As String = "1"
            Try


                If txtmondeda.Items.Count <> 0 Then

                    ' The search runs over the in-memory rows of TarifasTipoCambioClienteAux,
                    ' comparing column "codigo" with the requested code. FirstOrDefault returns
                    ' the first match, or Nothing if there is none.
                    Dim dr1 = (From c In TarifasTipoCambioClienteAux Where c.Field(Of String)("codigo") = moneda).FirstOrDefault 'Con la moneda tráemos la dila

                    If IsNothing(dr1) Then
                        Return strTarifa 'y sale del procedimiento
                    End If

                    strTarifa = dr1("tarifa").ToString 'Aqui tenemos la fila
                    If moneda = MonedaGlobal Then TarifaTipoCambioMonedaGlobal = strTarifa
                End If


                Return strTarifa
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                _objComServicio.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                _objComServicio.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                _objComServicio.Abort()
            End Try
        Else
            Return TarifaTipoCambioMonedaGlobal
        End If

    End Function

    ''' <summary>
    ''' The parameter id_cliente_ws shadows the form field of the same name, so the value passed in
    ''' is the one used for the query.
    ''' </summary>
    Public Sub CargarProductos(ByVal id_cliente_ws As Integer, ByVal txtnunfac As Integer)
        Dim _objComServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim oComDB As FentabexToolsServiceLocal = New FentabexToolsServiceLocal()
            Dim dataPro As DataSet
            dataPro = New DataSet
            ' Lines are read by location and document number, and the first table is bound
            ' directly as the grid's DataSource.
            dataPro = oComDB.SelectProductosFacturaUbicaGrid(id_cliente_ws, UsuarioUbicacion, txtnunfac)
            DGVFACTURA.DataSource = dataPro.Tables(0)

            ' Column names are looked up only after binding, because the columns come from the
            ' bound table. Columns("name") returns Nothing for a name that is missing from the
            ' table.
            If CambioPrecioSinImpuesto = "1" Then
                DGVFACTURA.Columns("Descuento Producto").Visible = False
                DGVFACTURA.Columns("Descuento Factura").Visible = False
                DGVFACTURA.Columns("Precio Ingresado").Visible = False
            End If

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            ' Rows alternate between Lavender and the shared colour variablesLocales.colorDGSEG.
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = variablesLocales.colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            _objComServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            _objComServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            _objComServicio.Abort()
        End Try
    End Sub

End Class
