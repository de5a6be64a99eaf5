' Keeps a sale invoice in step with a remote WCF service reached through
' FentabexToolsServiceClientInstance.Instancia. CargarEncabezadoFactura asks the service to open a
' header and writes the returned number into txtDocu, which traertarifastotales and
' EliminarFacturaSinTerminar later read back with CInt. GuardarFacturaCompleta sends the full
' header and, when the service answers 0, opens the payment dialog modally and uses its results to
' set the print, e-mail and sending buttons. The catalog loaders fill combo boxes from form-level
' DataSets or a DataTable that are fetched once and reused on later calls. Most service calls
' share one pattern: catch timeout, fault and communication errors, show a message and abort the
' client.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Partial Public Class frmFacturaVentaOtrasMonedas
    Inherits System.Windows.Forms.Form

#Region "Variables globales"
#End Region

    ''' <summary>
    ''' Reads the totals for the invoice number held in txtDocu and copies five columns of the first
    ''' returned row into the total labels. txtDocu must hold an integer, and the first table must
    ''' have at least one row, or CInt or Rows(0) throws an exception that none of the handlers
    ''' below catch.
    ''' </summary>
    Private Sub traertarifastotales()
        ' Declared outside the Try so that every Catch block can reach it and call Abort.
        Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim Fentabex As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet()

            ds = Fentabex.Selectfacturatotales(id_cliente_ws, UsuarioUbicacion, CInt(txtDocu.Text))

            ' lbltotaltotal is parsed back with CDec in GuardarFacturaCompleta, so the text the
            ' service returns here must stay a number the current culture can read.
            lblsubtotal1.Text = ds.Tables(0).Rows(0)("SUBTOTAL").ToString()
            lbldescuentos.Text = ds.Tables(0).Rows(0)("MONDESCUENTO").ToString()
            lblsubtotal2.Text = ds.Tables(0).Rows(0)("SUBTOTALDESC").ToString()
            lblimpuestos.Text = ds.Tables(0).Rows(0)("MONIMPUESTO").ToString()
            lbltotaltotal.Text = ds.Tables(0).Rows(0)("TOTALFINAL").ToString()

            ' Reached only when all five labels were filled; any caught error skips it.
            CargarTotalesOtrasMonedas()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Hiding instead of closing keeps the form instance and its fields alive; aborting is
            ' the usual way to discard a WCF client after a failed call.
            Me.Hide()
            Servicio.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this handler has to stay
            ' ahead of the CommunicationException one or it would never run.
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            Servicio.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Sends the full invoice header to ProcesoFacturasPV and branches on the integer it returns:
    ''' negative means error and closes the form, 0 opens the payment dialog, and a positive value
    ''' is taken as the document number. For example, a reply of 57 only puts "57" into txtDocu and
    ''' shows no dialog.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal codigo_actividad As String, ByVal observaciones As String, ByVal isguardado As String)
        Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim Fentabex As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim respu As Integer
            Dim vEnviohacienda As String = String.Empty
            ' Both calls are identical except for one position: vCodigoAfiliado is passed only for
            ' affiliated customers, Nothing otherwise.
            If vAfiliado = True Then
                respu = Fentabex.ProcesoFacturasPV(id_cliente_ws,
                                               id_facturaPV,
                                               consecutivoMH,
                                               id_tipo_identificacion,
                                               identificacion_cliente,
                                               sucursal,
                                               nro_terminal,
                                               nom_localizacion,
                                               cliente,
                                               id_condicion_venta,
                                               plazo_credito,
                                               id_medio_pago,
                                               id_moneda,
                                               tipo_cambio,
                                               observaciones,
                                               isguardado,
                                               vCodigoAfiliado,
                                               codigo_actividad,
                                               ZonaHoraria,
                                               Usuario)
            Else
                respu = Fentabex.ProcesoFacturasPV(id_cliente_ws,
                                               id_facturaPV,
                                               consecutivoMH,
                                               id_tipo_identificacion,
                                               identificacion_cliente,
                                               sucursal,
                                               nro_terminal,
                                               nom_localizacion,
                                               cliente,
                                               id_condicion_venta,
                                               plazo_credito,
                                               id_medio_pago,
                                               id_moneda,
                                               tipo_cambio,
                                               observaciones,
                                               isguardado,
                                               Nothing,
                                               codigo_actividad,
                                               ZonaHoraria,
                                               Usuario)
            End If

            If respu < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()

            Else

                ' Only the value "Auto" is tested below; any other reply, including an empty
                ' string, takes the branch that looks only at the stored state.
                vEnviohacienda = Fentabex.SelectFormaEnvioHacienda(id_cliente_ws, "EnvioTiqueteHacienda")

                If respu = 0 Then
                    ' The Using block disposes the dialog when it ends, so every read of its
                    ' results has to stay inside the block.
                    Using NuevafrmFacturaFinalizarPago As New frmFacturaFinalizarPago
                    ' The dictionary must contain the keys "Cliente" and "Correos"; a missing key
                    ' throws KeyNotFoundException, which is not among the caught exceptions.
                    Dim DatosCleinte As Dictionary(Of String, String) = ObtenerDatosCorreo()

                    ' The total is passed twice, as a Decimal from CDec and as the label text, so
                    ' lbltotaltotal must already hold a numeric total, as set by
                    ' traertarifastotales.
                    NuevafrmFacturaFinalizarPago.CargarTotal(id_facturaPV,
                                                             id_tipo_identificacion,
                                                             identificacion_cliente,
                                                             cliente,
                                                             id_condicion_venta,
                                                             plazo_credito,
                                                             id_moneda,
                                                             tipo_cambio,
                                                             CDec(lbltotaltotal.Text),
                                                             lbltotaltotal.Text,
                                                             montoPendienteNuevo,
                                                             PagoguardadoP,
                                                             "E",
                                                             vAfiliado,
                                                             vLimiteAfiliado,
                                                             vSaldoAfiliado,
                                                             vEnviohacienda,
                                                             DatosCleinte("Cliente"),
                                                             DatosCleinte("Correos"),
                                                             False,
                                                             "FacturaVentaGrande")

                    ' ShowDialog blocks until the dialog closes. The pending amount and paid flag
                    ' were passed in and are read back into form fields, so a later save sends the
                    ' updated values.
                    NuevafrmFacturaFinalizarPago.ShowDialog()
                    montoPendienteNuevo = NuevafrmFacturaFinalizarPago.GbloMontoPendiente
                    PagoguardadoP = NuevafrmFacturaFinalizarPago.Pagoguardado
                    vPagaConLocal = NuevafrmFacturaFinalizarPago.vPagaConLocal
                    vVueltoLocal = NuevafrmFacturaFinalizarPago.vVueltoLocal

                    ' Printing is enabled once the dialog closes, whether or not the user paid.
                    btnImprimir.Enabled = True

                    Dim vTipoDocumento As String = NuevafrmFacturaFinalizarPago.vGlobalTipoDocumentoEnviado

                    ' The line and customer groups are locked only when the user pressed pay; the
                    ' affiliate button is disabled only for affiliated customers.
                    If NuevafrmFacturaFinalizarPago.vPresionadoPagar = True Then
                        grbdatoslinea.Enabled = False
                        grbClientes.Enabled = False
                        Totales.Enabled = True
                        If vAfiliado = True Then
                            btnAfiliados.Enabled = False
                        End If
                    End If

                    ' In Auto mode the buttons change only for paid documents of type "01" or
                    ' "04". For example, type "01", paid, dialog state "ACEPTADO" enables e-mail
                    ' and disables both sending buttons, while an unpaid "01" leaves every button
                    ' as it was.
                    If vEnviohacienda = "Auto" Then
                        If vTipoDocumento = "01" And PagoguardadoP = True Then
                            btnenviaremail.Enabled = True
                            If NuevafrmFacturaFinalizarPago.vGlobalEstado = "RECIBIDO" _
                                    OrElse NuevafrmFacturaFinalizarPago.vGlobalEstado = "PROCESANDO" _
                                    OrElse NuevafrmFacturaFinalizarPago.vGlobalEstado = "ACEPTADO" _
                                    OrElse NuevafrmFacturaFinalizarPago.vGlobalEstado = "RECHAZADO" _
                                    OrElse NuevafrmFacturaFinalizarPago.vGlobalEstado = "ERROR" _
                                    OrElse NuevafrmFacturaFinalizarPago.vGlobalEstado = "CONSULTANDO" Then

                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False

                            Else

                                ' When the dialog reports none of the six states, the decision
                                ' falls back to vverEstadoHacienda from an earlier save; only a
                                ' state outside the list, such as an empty one, re-enables
                                ' sending.
                                Select Case vverEstadoHacienda
                                    Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                        btnTicketHacienda.Enabled = False
                                        btEnviarHacienda.Enabled = False
                                    Case Else
                                        btnTicketHacienda.Enabled = True
                                        btEnviarHacienda.Enabled = True
                                End Select

                            End If
                        ElseIf vTipoDocumento = "04" And PagoguardadoP = True Then
                            ' Same rules as the "01" branch, applied to type "04".
                            btnenviaremail.Enabled = True
                            If NuevafrmFacturaFinalizarPago.vGlobalEstado = "RECIBIDO" _
                                    OrElse NuevafrmFacturaFinalizarPago.vGlobalEstado = "PROCESANDO" _
                                    OrElse NuevafrmFacturaFinalizarPago.vGlobalEstado = "ACEPTADO" _
                                    OrElse NuevafrmFacturaFinalizarPago.vGlobalEstado = "RECHAZADO" _
                                    OrElse NuevafrmFacturaFinalizarPago.vGlobalEstado = "ERROR" _
                                    OrElse NuevafrmFacturaFinalizarPago.vGlobalEstado = "CONSULTANDO" Then

                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False

                            Else

                                Select Case vverEstadoHacienda
                                    Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                        btnTicketHacienda.Enabled = False
                                        btEnviarHacienda.Enabled = False
                                    Case Else
                                        btnTicketHacienda.Enabled = True
                                        btEnviarHacienda.Enabled = True
                                End Select

                            End If
                        End If
                    Else
                        ' Outside Auto mode the buttons depend only on the stored state, not on
                        ' document type or payment.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False
                            Case Else
                                btnTicketHacienda.Enabled = True
                                btEnviarHacienda.Enabled = True
                        End Select

                    End If

                    ' The stored key and state are updated only after the button logic above, so
                    ' those Select blocks saw the values from before this save. An empty key, or a
                    ' state outside the six, leaves the label and the stored values unchanged.
                    If Not NuevafrmFacturaFinalizarPago.vGlobalClave = String.Empty Then

                        Select Case NuevafrmFacturaFinalizarPago.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & NuevafrmFacturaFinalizarPago.vGlobalClave & Environment.NewLine & "Estado: " & NuevafrmFacturaFinalizarPago.vGlobalEstado
                                vverClaveHacienda = NuevafrmFacturaFinalizarPago.vGlobalClave.ToString
                                vverEstadoHacienda = NuevafrmFacturaFinalizarPago.vGlobalEstado.ToString
                                lblHacienda.Visible = True
                        End Select

                        ' The refresh button is shown for three of the six states and is never
                        ' hidden here, so it stays visible if an earlier save showed it.
                        Select Case NuevafrmFacturaFinalizarPago.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select
                    End If

                    ' The regime checks run last so that they override whatever the state logic
                    ' enabled.
                    If UsuarioRegimen = "SimplificadoSinHacienda" Then
                        btnTicketHacienda.Enabled = False
                        btEnviarHacienda.Enabled = False
                    End If

                    ' Both simplified regimes get e-mail once payment is saved, whatever the
                    ' sending mode or document type.
                    If (UsuarioRegimen = "SimplificadoSinHacienda" Or UsuarioRegimen = "SimplificadoConHacienda") AndAlso PagoguardadoP = True Then
                        btnenviaremail.Enabled = True
                    End If
                    End Using
                Else
                    ' A positive reply is taken as the document number for the following calls.
                    txtDocu.Text = respu.ToString
                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Unlike the other methods here, these handlers abort the client but do not hide the
            ' form.
            Servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Servicio.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the sale-condition combo, calling the service only while the cached DataSet has no
    ''' tables. CondicionVentas must already be a DataSet object before the first call. After a
    ''' caught error the cache stays empty, so the next call tries the service again.
    ''' </summary>
    Public Sub CargarCondicionVenta()
        If CondicionVentas.Tables.Count = 0 Then
            Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim Fentabex As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet()

                ds = Fentabex.SelectCondicionVentas()
                ' Stored before binding so that later calls take the Else branch and skip the
                ' service.
                CondicionVentas = ds
                txtCondicionVenta.DataSource = ds.Tables(0)
                ' These column names must match the table the service returns; an unknown name
                ' makes the binding fail.
                txtCondicionVenta.DisplayMember = "condicion_venta"
                txtCondicionVenta.ValueMember = "id_condicion_venta"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                Servicio.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                Servicio.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                Servicio.Abort()
            End Try
        Else
            txtCondicionVenta.DataSource = CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub

    ''' <summary>
    ''' Loads the payment-method combo with the same once-then-cached pattern as
    ''' CargarCondicionVenta, using the MediosPagos DataSet.
    ''' </summary>
    Public Sub CargarMediosPagos()
        If MediosPagos.Tables.Count = 0 Then
            Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim Fentabex As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet()

                ds = Fentabex.SelectMediosPagos()
                MediosPagos = ds
                txtmedioPago.DataSource = ds.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                Servicio.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                Servicio.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                Servicio.Abort()
            End Try
        Else
            txtmedioPago.DataSource = MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If
    End Sub

    ''' <summary>
    ''' Loads the currency combo with the same once-then-cached pattern, using the Monedas DataSet.
    ''' </summary>
    Public Sub CargarMonedas()
        If Monedas.Tables.Count = 0 Then
            Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim Fentabex As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet()

                ds = Fentabex.SelectMonedas()
                Monedas = ds
                txtmondeda.DataSource = ds.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                Servicio.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                Servicio.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                Servicio.Abort()
            End Try
        Else
            txtmondeda.DataSource = Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub

    ''' <summary>
    ''' Opens a new header by calling ProcesoFacturasPV with id 0, document "0", and zeros or empty
    ''' strings for the customer and payment fields; only the user's branch, terminal, location and
    ''' activity code are filled, plus vindFactNueva as the saved flag. A reply of 1203 puts "1203"
    ''' into txtDocu for the later calls; a reply of 0 only shows a message and leaves txtDocu
    ''' unchanged.
    ''' </summary>
    Public Sub CargarEncabezadoFactura()
        Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            ' The service is called through Instancia directly; Servicio above is used only by the
            ' Catch blocks.
            Dim respu As Integer = FentabexToolsServiceClientInstance.Instancia.ProcesoFacturasPV(id_cliente_ws, 0, "0", "", "", UsuarioSucursal.ToString(), UsuarioTerminal.ToString(), UsuarioUbicacion.ToString(), "", "", 0, "", "", 0, "", vindFactNueva, Nothing, CodigoActividadEconomicaLocal, ZonaHoraria, Usuario)

            If respu < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf respu = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                txtDocu.Text = respu.ToString
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            Servicio.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the credit-term combo from PlazocreditoAux, fetching it only while the table has no
    ''' rows; PlazocreditoAux must already be a DataTable object. This method has no Try, so any
    ''' service exception reaches the caller.
    ''' </summary>
    Private Sub CargarPlazocredito()
        If PlazocreditoAux.Rows.Count = 0 Then
            ' An empty reply leaves the row count at 0, so the next call fetches again.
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
    ''' Asks the service to delete the unfinished invoice whose number is in txtDocu, along with the
    ''' user's branch, terminal and location. Empty text shows a message and makes no call; text
    ''' that is not an integer makes CInt throw, and that exception is not caught here.
    ''' </summary>
    Public Sub EliminarFacturaSinTerminar()
        Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim Fentabex As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema Factura NO asignada Correctamente")
            Else
                Fentabex.EliminarFacturaTemporalPV(id_cliente_ws, CInt(txtDocu.Text), UsuarioSucursal.ToString(), UsuarioTerminal.ToString(), UsuarioUbicacion.ToString(), Usuario, ZonaHoraria)
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            Servicio.Abort()
        End Try
    End Sub

End Class
