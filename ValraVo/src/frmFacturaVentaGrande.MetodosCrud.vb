' Loads, saves and discards the sales invoice shown on this form by calling a web service client
' from FentabexToolsServiceClientInstance.Instancia. It fetches invoice totals into labels and
' fills the sale-condition, payment-method, currency and credit-term combo boxes. It also creates
' or completes an invoice and deletes an unfinished one. Lookup lists are kept in form fields
' (CondicionVentas, MediosPagos, Monedas, PlazocreditoAux), so the service is queried only while a
' field is still empty and later calls just rebind it. The document number in txtDocu ties the
' steps together: invoice creation writes it from the service reply, and the totals and delete
' calls read it. Saving opens the payment dialog and uses its results to decide which buttons and
' groups stay enabled.
Partial Public Class frmFacturaVentaGrande
    Inherits System.Windows.Forms.Form

#Region "Metodos de CRUD"

    ''' <summary>
    ''' Copies the five total columns from the first row of the first returned table into the
    ''' labels, for the client, location and current document number. It then refreshes the totals
    ''' in other currencies.
    ''' </summary>
    Private Sub traertarifastotales()

        ' The client is taken outside the Try so every catch block below can reach it and call
        ' Abort.
        Dim oWSPuntoVenta = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim oWSPuntoVenta2 = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet()
            ds = oWSPuntoVenta2.Selectfacturatotales(id_cliente_ws, UsuarioUbicacion, txtDocu.Text)

            lblsubtotal1.Text = ds.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = ds.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = ds.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = ds.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = ds.Tables(0).Rows(0).Item("TOTALFINAL").ToString

            ' Runs only after all five labels were filled without a service error.
            CargarTotalesOtrasMonedas()

        Catch tmex As TimeoutException
            ' On timeout the form is hidden rather than closed. Abort drops the WCF channel at
            ' once instead of trying a graceful close on a connection that already failed.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

            oWSPuntoVenta.Abort()


        Catch ex As System.ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so this catch must come before
            ' the CommunicationException one. Otherwise service faults would fall into the generic
            ' communication branch.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            oWSPuntoVenta.Abort()

        Catch cex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()

            oWSPuntoVenta.Abort()


        End Try


    End Sub

    ''' <summary>
    ''' Sends the invoice to ProcesoFacturasPV and branches on the integer reply. A negative reply
    ''' shows an error and closes the form. Zero opens the payment dialog and sets the form's
    ''' buttons from its outcome. A positive reply is written to txtDocu as a document number.
    ''' Errors here abort the client but leave the form visible.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(id_facturaPV As Integer, consecutivoMH As String,
                                      id_tipo_identificacion As String, identificacion_cliente As String, sucursal As String,
                                      nro_terminal As String, nom_localizacion As String, cliente As String,
                                       id_condicion_venta As String, plazo_credito As Integer, id_medio_pago As String,
                                      id_moneda As String, tipo_cambio As Decimal, observaciones As String, isguardado As String, codigo_actividad As String)

        Dim oWSPuntoVenta = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim oWSPuntoVenta2 = FentabexToolsServiceClientInstance.Instancia

            Dim respuesta As Integer
            Dim vFormaEnvio As String = String.Empty

            ' The two calls differ only in the affiliate argument: vCodigoAfiliado is sent when
            ' vAfiliado is True, and Nothing otherwise.
            If vAfiliado = True Then

                respuesta = oWSPuntoVenta2.ProcesoFacturasPV(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente,
                                       id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, vCodigoAfiliado, codigo_actividad, ZonaHoraria, Usuario)

            Else

                respuesta = oWSPuntoVenta2.ProcesoFacturasPV(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente,
                                                   id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, codigo_actividad, ZonaHoraria, Usuario)

            End If


            ' The reply code has three meanings: below zero is failure, exactly zero is a
            ' processed invoice, and above zero is a document number.
            If respuesta < 0 Then

                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()

            Else

                ' The delivery mode is read for every non-negative reply, but only the zero branch
                ' uses it. The value "Auto" selects the document-type checks further down.
                vFormaEnvio = oWSPuntoVenta2.SelectFormaEnvioHacienda(id_cliente_ws, "EnvioTiqueteHacienda")

                If respuesta = 0 Then

                    'FINALIZAR PAGO
                    Using fff As New frmFacturaFinalizarPago

                    ' The returned value is indexed by the keys "Cliente" and "Correos", which are
                    ' passed to the payment dialog.
                    Dim datosCorreo = ObtenerDatosCorreo()

                    ' The total label text is passed twice, along with the form's pending amount
                    ' and saved-payment flag. Both are overwritten from the dialog after it
                    ' closes, so a later save passes the dialog's last values.
                    fff.CargarTotal(id_facturaPV, id_tipo_identificacion, identificacion_cliente, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, lbltotaltotal.Text, lbltotaltotal.Text, Me.montoPendienteNuevo, Me.PagoguardadoP, "E",
                                    vAfiliado, vLimiteAfiliado, vSaldoAfiliado, vFormaEnvio, datosCorreo.Item("Cliente"), datosCorreo.Item("Correos"), False, "FacturaVentaGrande")

                    ' ShowDialog blocks until the dialog closes. Reading its fields afterwards
                    ' works because the Using block disposes it only at End Using.
                    fff.ShowDialog()
                    Me.montoPendienteNuevo = fff.GbloMontoPendiente
                    PagoguardadoP = fff.Pagoguardado
                    vPagaConLocal = fff.vPagaConLocal
                    vVueltoLocal = fff.vVueltoLocal

                    ' Printing is enabled after every dialog close, whether or not payment was
                    ' made.
                    btnImprimir.Enabled = True

                    Dim vGlobTipo As String = fff.vGlobalTipoDocumentoEnviado

                    ' Only an actual press of pay locks the line and customer groups. The
                    ' affiliate button is disabled only for affiliated sales.
                    If fff.vPresionadoPagar = True Then
                        grbdatoslinea.Enabled = False
                        grbClientes.Enabled = False
                        Totales.Enabled = True

                        If vAfiliado = True Then
                            btnAfiliados.Enabled = False
                        End If
                    End If


                    ''Si queda pendiente el pago... no hay mas logica
                    If vFormaEnvio = "Auto" Then

                        ' With automatic delivery, the email and Hacienda buttons are set only
                        ' when the dialog reports type "01" or "04" and the payment was saved.
                        ' Other combinations leave them as they were. Example: type "01", saved,
                        ' state "ACEPTADO" disables both Hacienda buttons. The same case with an
                        ' empty state falls to vverEstadoHacienda, and if that is empty too, both
                        ' buttons are enabled.
                        If vGlobTipo = "01" And PagoguardadoP = True Then

                            '---FACTURA ELECTRONICA TIPO 01 --- 
                            btnenviaremail.Enabled = True

                            Dim vGlobEstado = fff.vGlobalEstado

                            ' The dialog's state takes precedence. Only when it is none of these
                            ' six values does the state stored on the form from an earlier save
                            ' decide.
                            If vGlobEstado = "RECIBIDO" Or vGlobEstado = "PROCESANDO" Or vGlobEstado = "ACEPTADO" Or vGlobEstado = "RECHAZADO" Or vGlobEstado = "ERROR" Or vGlobEstado = "CONSULTANDO" Then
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

                        ElseIf vGlobTipo = "04" And PagoguardadoP = True Then


                            ' Type "04" follows exactly the same rules as the "01" branch above.
                            btnenviaremail.Enabled = True

                            Dim vGlobEstado = fff.vGlobalEstado

                            If vGlobEstado = "RECIBIDO" Or vGlobEstado = "PROCESANDO" Or vGlobEstado = "ACEPTADO" Or vGlobEstado = "RECHAZADO" Or vGlobEstado = "ERROR" Or vGlobEstado = "CONSULTANDO" Then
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

                        ' For any other delivery mode, only the stored state decides, regardless
                        ' of document type or whether payment was saved.
                        Select Case vverEstadoHacienda

                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False

                            Case Else
                                btnTicketHacienda.Enabled = True
                                btEnviarHacienda.Enabled = True

                        End Select


                    End If



                    ' An empty key leaves the label, the stored key and state, and the refresh
                    ' button untouched.
                    If fff.vGlobalClave <> String.Empty Then

                        Dim vGlobEstado = fff.vGlobalEstado

                        If vGlobEstado = "RECIBIDO" Or vGlobEstado = "PROCESANDO" Or vGlobEstado = "ACEPTADO" Or vGlobEstado = "RECHAZADO" Or vGlobEstado = "ERROR" Or vGlobEstado = "CONSULTANDO" Then
                            ' The key and state are shown only for the six recognized states. Any
                            ' other state returned with a key is ignored.
                            lblHacienda.Text = "Clave: " & fff.vGlobalClave & Environment.NewLine &
                          "Estado: " & fff.vGlobalEstado

                            ' Storing these values makes the vverEstadoHacienda checks in a later
                            ' save see this result.
                            Me.vverClaveHacienda = fff.vGlobalClave.ToString
                            Me.vverEstadoHacienda = fff.vGlobalEstado.ToString

                            lblHacienda.Visible = True
                        End If

                        Dim vGlobEstado2 = fff.vGlobalEstado

                        ' Only the three in-progress states show the refresh button. Nothing in
                        ' this method hides it again.
                        If vGlobEstado2 = "RECIBIDO" Or vGlobEstado2 = "PROCESANDO" Or vGlobEstado2 = "CONSULTANDO" Then
                            Btn_actualziar_estado.Visible = True
                        End If

                    End If



                    ''SIN HACIENDA y CON Permiso
                    If UsuarioRegimen = "SimplificadoSinHacienda" Then

                        ' This runs after all the branches above, so for this regime it overrides
                        ' any enabling of the Hacienda buttons made earlier.
                        btnTicketHacienda.Enabled = False
                        btEnviarHacienda.Enabled = False

                    End If

                    ' For both simplified regimes, email is enabled once payment is saved,
                    ' whatever the delivery mode or document type.
                    If (UsuarioRegimen = "SimplificadoSinHacienda" Or UsuarioRegimen = "SimplificadoConHacienda") AndAlso PagoguardadoP = True Then

                        btnenviaremail.Enabled = True

                    End If


                    End Using
                Else
                    ' A positive reply skips the payment dialog and only updates the document
                    ' number.
                    txtDocu.Text = respuesta.ToString


                End If

            End If


        Catch tmex As TimeoutException
            ' Unlike the loaders, this method does not hide the form on service errors, so the
            ' invoice stays on screen.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            oWSPuntoVenta.Abort()


        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            oWSPuntoVenta.Abort()

        Catch cex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            oWSPuntoVenta.Abort()


        End Try

    End Sub

    ''' <summary>
    ''' Binds the sale-condition combo box, showing condicion_venta and using id_condicion_venta as
    ''' the value.
    ''' </summary>
    Public Sub CargarCondicionVenta()

        ' A DataSet with no tables means the list was never loaded. CondicionVentas is assigned
        ' only after a successful call, so after a service error the next call retries.
        If CondicionVentas.Tables.Count = 0 Then

            Dim oWSPuntoVenta = FentabexToolsServiceClientInstance.Instancia

            Try

                Dim oWSPuntoVenta2 = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet()
                ds = oWSPuntoVenta2.SelectCondicionVentas()
                CondicionVentas = ds
                txtCondicionVenta.DataSource = ds.Tables(0)
                txtCondicionVenta.DisplayMember = "condicion_venta"
                txtCondicionVenta.ValueMember = "id_condicion_venta"


            Catch tmex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()

                oWSPuntoVenta.Abort()


            Catch ex As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()

                oWSPuntoVenta.Abort()

            Catch cex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()

                oWSPuntoVenta.Abort()

            End Try


        Else

            txtCondicionVenta.DataSource = CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"

        End If


    End Sub

    ''' <summary>
    ''' Same caching pattern as the sale conditions, for payment methods (medio_pago shown,
    ''' id_medio_pago as the value).
    ''' </summary>
    Public Sub CargarMediosPagos()

        ' MediosPagos is set only on success, so an empty DataSet after a failure triggers a new
        ' fetch on the next call.
        If MediosPagos.Tables.Count = 0 Then

            Dim oWSPuntoVenta = FentabexToolsServiceClientInstance.Instancia

            Try

                Dim oWSPuntoVenta2 = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet()
                ds = oWSPuntoVenta2.SelectMediosPagos()
                MediosPagos = ds
                txtmedioPago.DataSource = ds.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"


            Catch tmex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()

                oWSPuntoVenta.Abort()


            Catch ex As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()

                oWSPuntoVenta.Abort()

            Catch cex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()

                oWSPuntoVenta.Abort()

            End Try


        Else

            txtmedioPago.DataSource = MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"

        End If

    End Sub

    ''' <summary>
    ''' Same caching pattern for currencies (nombre_moneda shown, id_moneda as the value), kept in
    ''' Monedas.
    ''' </summary>
    Public Sub CargarMonedas()

        ' Monedas stays empty if the service call fails, so the next call queries the service
        ' again.
        If Monedas.Tables.Count = 0 Then

            Dim oWSPuntoVenta = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim oWSPuntoVenta2 = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet()
                ds = oWSPuntoVenta2.SelectMonedas()
                Monedas = ds
                txtmondeda.DataSource = ds.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"

            Catch tmex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()

                oWSPuntoVenta.Abort()


            Catch ex As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()

                oWSPuntoVenta.Abort()

            Catch cex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()

                oWSPuntoVenta.Abort()

            End Try


        Else

            txtmondeda.DataSource = Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If


    End Sub

    ''' <summary>
    ''' Starts an invoice by calling ProcesoFacturasPV with invoice id 0, consecutive "0" and blank
    ''' customer and payment fields. It supplies only the user's branch, terminal, location,
    ''' vindFactNueva, activity code, time zone and user.
    ''' </summary>
    Public Sub CargarEncabezadoFactura()

        Dim oWSPuntoVenta = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim respuesta = FentabexToolsServiceClientInstance.Instancia.ProcesoFacturasPV(id_cliente_ws, 0, "0", "", "", UsuarioSucursal.ToString,
                                                                                       UsuarioTerminal.ToString, UsuarioUbicacion.ToString, "", "", 0, "", "", 0D, "", vindFactNueva, Nothing, CodigoActividadEconomicaLocal, ZonaHoraria, Usuario)

            ' Same reply rules as saving: negative closes the form and zero shows a success
            ' message. A positive value becomes the document number that the totals and delete
            ' calls read from txtDocu.
            If respuesta < 0 Then

                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()

            ElseIf respuesta = 0 Then

                MsgBox("MENSAJE: Procesado Exitosamente")

            Else

                txtDocu.Text = respuesta.ToString

            End If

        Catch tmex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

            oWSPuntoVenta.Abort()


        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            oWSPuntoVenta.Abort()

        Catch cex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()

            oWSPuntoVenta.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Binds the credit-term combo box from the cached DataTable, using Codigo as the value and
    ''' Descripcion as the text. There is no Try here, so service exceptions reach the caller.
    ''' </summary>
    Private Sub CargarPlazocredito()

        If PlazocreditoAux.Rows.Count = 0 Then

            ' If the service returns a table with no rows, the cache stays empty and the next call
            ' fetches again.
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
    ''' Deletes the temporary invoice identified by txtDocu together with the user's branch,
    ''' terminal and location. A blank document number shows a message and makes no service call.
    ''' Errors abort the client but do not hide the form.
    ''' </summary>
    Public Sub EliminarFacturaSinTerminar()

        Dim oWSPuntoVenta = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim oWSPuntoVenta2 = FentabexToolsServiceClientInstance.Instancia

            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema Factura NO asignada Correctamente")
            Else

                oWSPuntoVenta2.EliminarFacturaTemporalPV(id_cliente_ws, txtDocu.Text, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, Usuario, ZonaHoraria)

            End If

        Catch tmex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")

            oWSPuntoVenta.Abort()


        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            oWSPuntoVenta.Abort()

        Catch cex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")

            oWSPuntoVenta.Abort()

        End Try


    End Sub

#End Region

End Class
