' Runs a purchase-invoice screen whose every read and write goes through the WCF client returned
' by Instancia. On load it checks the user's cash box, then asks the service for a draft document
' number that is held in txtDocu and keys every later call. Lines are added or removed one at a
' time on the server; after each success traertarifastotales reloads the totals and
' CargarProductos reloads the grid, and any change to the exchange-rate text recomputes the
' second-currency totals. Emitting validates the header, saves it with vindFactNueva set to "S"
' and opens the payment dialog, whose results decide which send buttons are enabled; one button
' submits the document to Hacienda and another polls its state. Closing while vindFactNueva is
' still "N" deletes the draft on the server.
Imports ValraVo.WSwolkPV

Public Class frmFacturaCompra

#Region "variables"
    ''' <summary>
    ''' Supplier identification number, filled by txtbuscarClientes_Click and cleared by btnEmitir
    ''' when the generic supplier name is used; btEnviarHacienda_Click refuses to send while it is
    ''' empty.
    ''' </summary>
    Dim vcedulaCliente As String = ""
    ''' <summary>
    ''' Supplier identification type; empty is what ValidarCampos and ValidarCamposProducto read as
    ''' no registered supplier chosen, and btn_agregarPro sends it with every line.
    ''' </summary>
    Dim vcedulaTipo As String = ""
    ''' <summary>
    ''' Set from the product search dialog together with the product code and purchase price.
    ''' </summary>
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' Stays "N" while the invoice is only a server draft; btnEmitir sets it to "S" before saving,
    ''' and both close paths delete the draft only while it is still "N". Load passes the "N" value
    ''' to CargarEncabezadoFactura.
    ''' </summary>
    Dim vindFactNueva = "N"
    ''' <summary>
    ''' Outputs of ValidarCampos; because every check overwrites the message, it holds only the last
    ''' failing check.
    ''' </summary>
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    ''' <summary>
    ''' Outputs of ValidarCamposProducto, which stops at the first failing check, so the message is
    ''' always the first problem found.
    ''' </summary>
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    ''' <summary>
    ''' Carried to and from the payment dialog: GuardarFacturaCompleta passes both into CargarTotal
    ''' and reads them back after the dialog closes, so a second emit on the same form continues
    ''' from what the previous dialog left.
    ''' </summary>
    Dim PagoguardadoP As Boolean = False
    Dim montoPendienteNuevo As Decimal = 0
    Dim TextToPrint As String
    Dim vLimiteAfiliado As Decimal = 0
    Dim vSaldoAfiliado As Decimal = 0
    Dim vDiasAfiliado As Int16 = 0
    Dim vAfiliado As Boolean = False
    Dim vCodigoAfiliado As String = String.Empty
    Private vCorreoCliente As String = String.Empty
    ''' <summary>
    ''' Key and state of the Hacienda submission, set from the payment dialog or from
    ''' btEnviarHacienda_Click and read to decide whether btEnviarHacienda may be enabled. btnEmitir
    ''' sends the key as consecutivoMH, so before any submission the service receives "0".
    ''' </summary>
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    Dim desc_fijo_cliente As String = ""

    Dim TipoCambioGlobla As String = "1"
#End Region

#Region "funciones"
    ''' <summary>
    ''' Asks the service about the user's cash box. On a WCF error the form is hidden and Nothing is
    ''' returned, on which Load disposes the form.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim respuestacaja As String
        Dim wcfClient As FentabexToolsServiceClient
        ' wcfClient and ws both come from Instancia, so Abort is called on the instance returned at that
        ' point.
        wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As FentabexToolsServiceClient
            ws = FentabexToolsServiceClientInstance.Instancia
            Dim dsSelectComercio As New DataSet
            ' Reads column respuestacaja of the first row of the first table; Load treats "CIERRE
            ' DIARIO" and "CERRADA" as blocking and lets the form continue for any other text.
            respuestacaja = ws.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria).Tables(0).Rows(0).Item("respuestacaja").ToString
        Catch ex As TimeoutException
            ' Each WCF failure path in this form has this shape: a message, hiding the form and
            ' aborting the client taken before the Try. Hide does not raise FormClosing, so the
            ' draft-deletion logic there does not run on these paths.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try
        Return respuestacaja
    End Function

    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click
        ' Validation must pass before anything changes; on failure only the last failing message
        ' is shown and the form is left as it was.
        ValidarCampos()
        If validacion = False Then
            MsgBox(RspuestaValidacion)
            Exit Sub
        End If

        ' ValidarCampos has already rejected an empty name, so this branch fires when the supplier
        ' name is PROVEEDOR GENERICO; it then drops the identification so the header is saved
        ' without one.
        If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "PROVEEDOR GENERICO" Then
            txtnombreCliente.Text = "PROVEEDOR GENERICO"
            vcedulaTipo = ""
            vcedulaCliente = ""
        End If
        If txtobservaciones.Text = "" Then
            txtobservaciones.Text = "SIN OBSERVACIONES"
        End If
        ' Set before saving, so from here on closing the form no longer deletes the invoice,
        ' including when the save below returns an error and closes the form.
        vindFactNueva = "S"
        ' Text values are converted implicitly to the Integer and Decimal parameters at this call,
        ' so txtDocu and txttipocambio must hold numbers here.
        GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, txttipocambio.Text, txtobservaciones.Text, vindFactNueva, CBActividadEconomica.SelectedValue)
        ' Re-reads the saved header and, when a row comes back, selects its id_medio_pago in the
        ' combo so the screen shows the payment method the server stored.
        Dim dsdatos As DataSet = FentabexToolsServiceClientInstance.Instancia.SelecttraerDatosVerFacturacompra(id_cliente_ws, txtDocu.Text, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString)
        If dsdatos.Tables.Count > 0 And dsdatos.Tables(0).Rows.Count > 0 Then
            txtmedioPago.SelectedValue = dsdatos.Tables(0).Rows(0).Item("id_medio_pago").ToString
        End If

    End Sub

    Private Sub ValidarCampos()
        ' Outputs are reset first because the checks below only ever record failures; the method
        ' runs afresh on every emit.
        validacion = True
        RspuestaValidacion = ""
        ' Checks run in a fixed order and each overwrites the message. Example: with no currency
        ' chosen, an activity selected and lbltotaltotal at "0", the currency check fails first
        ' but the user sees "Seleccionar un producto para compra" from the later total check.
        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If
        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If
        ' Condition "02" is the branch whose messages speak of credit; it also needs a term other
        ' than "0" and a registered supplier.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then
            If Trim(txtplazocredito.SelectedValue.ToString = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un PROVEEDOR Registrado"
            End If
        End If
        If Trim(txtCondicionVenta.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de compra"
        End If

        If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
            validacion = False
            RspuestaValidacion = "DEBE de seleccionar un PROVEEDOR Registrado [F2] "
        End If
        ' lbltotaltotal stays empty until traertarifastotales first runs after a line change, so
        ' emitting before any line is added fails here.
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para compra"
        End If

        ' Checked last and exits, so a missing activity replaces any earlier message;
        ' SelectedValue is compared with the number 0 through late binding.
        If (CBActividadEconomica.SelectedValue = 0) Then
            validacion = False
            RspuestaValidacion = "Seleccionar una actividad económica."
            Exit Sub
        End If

    End Sub

    Private Sub ValidarCamposProducto()
        ' Unlike ValidarCampos this stops at the first failure, and it also writes defaults into
        ' the boxes as it goes. A blank discount becomes "0" only once the supplier check has
        ' passed, and a blank quantity becomes 1 only once code and price are present, so the
        ' defaults depend on how far the checks got.
        validacionPro = True
        RspuestaValidacionPro = ""
        If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
            validacionPro = False
            RspuestaValidacionPro = "DEBE de seleccionar un PROVEEDOR Registrado [F2] "
            Exit Sub
        End If
        If Trim(txtdesccompra.Text = "") Then
            txtdesccompra.Text = "0"
        End If

        If Trim(txtcodpro.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
            Exit Sub
        End If

        If Trim(txtpreciocompra.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar el Precio de Compra"
            Exit Sub
        End If

        If Trim(txtCantidad.Text = "") Then
            txtCantidad.Text = 1
        End If

        ' txtDocu is filled by CargarEncabezadoFactura during Load; every line call is keyed on
        ' it, so an empty value stops here before any service call.
        If Trim(txtDocu.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
            Exit Sub
        End If
        If (CBActividadEconomica.SelectedValue = 0) Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar una actividad económica."

        End If
    End Sub

    Private Sub traertarifastotales()
        Dim wcfClient As FentabexToolsServiceClient
        wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As FentabexToolsServiceClient
            ws = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ' Totals come from the lines the server holds for txtDocu, not from the grid, so they
            ' are right only after an add or delete call has succeeded; that is why callers run
            ' this after a successful line change.
            ds = ws.SelectfacturaCompratotales(id_cliente_ws, UsuarioUbicacion, txtDocu.Text)
            lblsubtotal1.Text = ds.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = ds.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = ds.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = ds.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = ds.Tables(0).Rows(0).Item("TOTALFINAL").ToString
            ' Second-currency figures are computed from the labels just set, so this call has to
            ' come after them.
            CargarTotalesOtrasMonedas()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the header through ProcesoFacturasCompra, the same service call
    ''' CargarEncabezadoFactura makes with empty fields, and acts on its integer result. A negative
    ''' result shows an error and closes the form, zero opens the payment dialog and then sets the
    ''' send buttons from its outcome, and a positive result is taken as a document number and
    ''' written into txtDocu.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String)

        Dim wcfClient As FentabexToolsServiceClient
        wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As FentabexToolsServiceClient
            ws = FentabexToolsServiceClientInstance.Instancia
            Dim vRespuesta As Integer = 0
            vRespuesta = ws.ProcesoFacturasCompra(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, codigo_actividad, ZonaHoraria, Usuario)
            If vRespuesta < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
                Exit Sub
            End If

            Dim FormaEnvioHacienda As String = String.Empty
            ' Read on every save; the text "Auto" selects the branch that ties the Hacienda button
            ' to whether the payment was saved.
            FormaEnvioHacienda = ws.SelectFormaEnvioHacienda(id_cliente_ws, "EnvioTiqueteHacienda")

            If vRespuesta = 0 Then

                ' The dialog is modal: the code after ShowDialog runs only once the payment window
                ' has closed, and its public fields are read from then on.
                Dim frmpagarf As New frmFacturaFinalizarPagoCompra

                Dim datoscorreo = ObtenerDatosCorreo()
                ' The grand total is passed twice as label text, along with the previous pending
                ' amount and saved flag; "E" and the send mode go through unchanged. The two
                ' indexes into datoscorreo rely on ObtenerDatosCorreo returning its dictionary.
                frmpagarf.CargarTotal(id_facturaPV, id_tipo_identificacion, identificacion_cliente, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, lbltotaltotal.Text, lbltotaltotal.Text, montoPendienteNuevo, PagoguardadoP, "E", FormaEnvioHacienda, datoscorreo("Cliente"), datoscorreo("Correos"))
                frmpagarf.ShowDialog()
                ' Copied back so the next emit on this form starts from the pending amount and
                ' saved flag the dialog ended with.
                montoPendienteNuevo = frmpagarf.GbloMontoPendiente
                PagoguardadoP = frmpagarf.Pagoguardado
                btnImprimir.Enabled = True

                Dim vRespuestaVentana = frmpagarf.vGlobalTipoDocumentoEnviado

                'Si se pagó el doc
                If frmpagarf.vPresionadoPagar Then
                    grbdatoslinea.Enabled = False
                    gruDatoscliente.Enabled = False
                    Totales.Enabled = True
                End If

                ' In Auto mode btnenviaremail and btEnviarHacienda change only when the payment
                ' was saved; if it was not, neither button changes, because the inner Else tests
                ' the same flag again. In any other mode only the previously known state decides.
                If FormaEnvioHacienda = "Auto" Then
                    If PagoguardadoP Then
                        btnenviaremail.Enabled = True
                        ' A dialog state from the listed set wins and disables sending; otherwise
                        ' vverEstadoHacienda from an earlier submission is checked against the
                        ' same set. Example: an empty dialog state with vverEstadoHacienda
                        ' "ACEPTADO" still disables the button.
                        Select Case frmpagarf.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                btEnviarHacienda.Enabled = False
                            Case Else
                                Select Case vverEstadoHacienda
                                    Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                        btEnviarHacienda.Enabled = False
                                    Case Else

                                        btEnviarHacienda.Enabled = True

                                End Select

                        End Select
                    Else
                        If PagoguardadoP Then
                            btnenviaremail.Enabled = True
                            Select Case frmpagarf.vGlobalEstado
                                Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                    btEnviarHacienda.Enabled = False
                                Case Else

                                    Select Case vverEstadoHacienda
                                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                            btEnviarHacienda.Enabled = False
                                        Case Else

                                            btEnviarHacienda.Enabled = True

                                    End Select

                            End Select
                        End If
                    End If
                Else
                    ' Example: with vverEstadoHacienda still at its initial "0", the button is
                    ' enabled even when the payment dialog saved nothing.
                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            btEnviarHacienda.Enabled = False
                        Case Else
                            btEnviarHacienda.Enabled = True
                    End Select
                End If

                ' Key and state are stored and shown only when the dialog returned a key together
                ' with a listed state; a key with any other state leaves vverClaveHacienda and
                ' vverEstadoHacienda unchanged.
                If (frmpagarf.vGlobalClave <> String.Empty) Then

                    Select Case frmpagarf.vGlobalEstado
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"

                            lblHacienda.Text = "Clave: " + frmpagarf.vGlobalClave + System.Environment.NewLine + "Estado: " + frmpagarf.vGlobalEstado
                            vverClaveHacienda = frmpagarf.vGlobalClave.ToString
                            vverEstadoHacienda = frmpagarf.vGlobalEstado.ToString
                            lblHacienda.Visible = True

                    End Select
                    ' The refresh button is shown for RECIBIDO, PROCESANDO and CONSULTANDO, the
                    ' same three states Btn_actualziar_estado_Click uses to keep itself visible;
                    ' this method never hides it.
                    Select Case frmpagarf.vGlobalEstado
                        Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"

                            Btn_actualziar_estado.Visible = True

                        Case Else

                    End Select
                Else

                End If
                ' The regime checks come last so they override the choices above: under
                ' SimplificadoSinHacienda this method never leaves btEnviarHacienda enabled.
                If UsuarioRegimen = "SimplificadoSinHacienda" Then
                    btEnviarHacienda.Enabled = False
                End If
                If UsuarioRegimen = "SimplificadoSinHacienda" Or UsuarioRegimen = "SimplificadoConHacienda" Then
                    If PagoguardadoP Then
                        btnenviaremail.Enabled = True
                    End If

                End If

            Else
                ' A positive result is used as the document number, so it becomes the key for
                ' every later call on this form.
                txtDocu.Text = vRespuesta.ToString
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the two values the payment dialog receives: a display name under "Cliente" and a
    ''' comma-separated recipient list under "Correos", with the copy text from txtcopiaCorreo first
    ''' and vCorreoCliente after it. Example: copy "A" and supplier address "B" give "A,B"; no copy
    ''' gives "B"; a copy with an empty supplier address gives "A". On an exception the function
    ''' returns Nothing.
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)
        'Obtener los datos y preparar el correo

        Dim Resultados As New Dictionary(Of String, String)

        Try
            Dim vCorreo As String = String.Empty

            Dim vEsCopia As Boolean

            If txtcopiaCorreo.Text <> String.Empty Then
                vCorreo = txtcopiaCorreo.Text
                vEsCopia = True
            End If

            Dim vTextoCliente As String

            ' For this generic name only the copy text is used and the display name becomes the
            ' word Cliente.
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                'Esto ya se verifica antes de llamar el correo y solamente se pregunta cuando no es generico
                vTextoCliente = "Cliente"
            Else
                If vEsCopia Then
                    If vCorreoCliente <> String.Empty Then
                        vCorreo = vCorreo + "," + vCorreoCliente
                    End If
                Else
                    vCorreo = vCorreoCliente
                End If

                vTextoCliente = txtnombreCliente.Text
            End If

            Resultados.Add("Cliente", vTextoCliente)
            Resultados.Add("Correos", vCorreo)

            Return Resultados

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Binds the condition combo from a dataset declared outside this class that serves as a cache:
    ''' the service is asked only while that dataset has no tables, and later calls just rebind.
    ''' Load binds the combo through Utils.CargarComboCondicionVenta instead.
    ''' </summary>
    Public Sub CargarCondicionVenta()
        If CondicionVentas.Tables.Count = 0 Then
            Dim wcfClient As FentabexToolsServiceClient
            wcfClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws As FentabexToolsServiceClient
                ws = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet
                ds = ws.SelectCondicionVentas()
                CondicionVentas = ds
                txtCondicionVenta.DataSource = ds.Tables(0)
                txtCondicionVenta.DisplayMember = "condicion_venta"
                txtCondicionVenta.ValueMember = "id_condicion_venta"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wcfClient.Abort()
            End Try
        Else
            txtCondicionVenta.DataSource = CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If


    End Sub

    ''' <summary>
    ''' Same cache-then-bind pattern for payment methods keyed by id_medio_pago; btnEmitir later
    ''' selects a value from this column after saving.
    ''' </summary>
    Public Sub CargarMediosPagos()

        If MediosPagos.Tables.Count = 0 Then
            Dim wcfClient As FentabexToolsServiceClient
            wcfClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws As FentabexToolsServiceClient
                ws = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet
                ds = ws.SelectMediosPagos()
                MediosPagos = ds
                txtmedioPago.DataSource = ds.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wcfClient.Abort()
            End Try
        Else
            txtmedioPago.DataSource = MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"

        End If


    End Sub

    ''' <summary>
    ''' Same pattern for currencies; the id_moneda values bound here are what traertarifasTipoCambio
    ''' sends to get a rate and what CargarTotalesOtrasMonedas compares with MonedaGlobal.
    ''' </summary>
    Public Sub CargarMonedas()

        If Monedas.Tables.Count = 0 Then
            Dim wcfClient As FentabexToolsServiceClient
            wcfClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws As FentabexToolsServiceClient
                ws = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet
                ds = ws.SelectMonedas()
                Monedas = ds
                txtmondeda.DataSource = ds.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wcfClient.Abort()
            End Try
        Else

            txtmondeda.DataSource = Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"

        End If

    End Sub

    Public Sub CargarEncabezadoFactura()
        Dim wcfClient As FentabexToolsServiceClient
        wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim vsaberid As Integer = 0
            ' Creates the draft header by calling ProcesoFacturasCompra with document 0, empty
            ' identification and zero amounts, plus the user's branch, terminal and location and
            ' the current vindFactNueva. A positive result is the new draft number that every
            ' later line, total and save call is keyed on. Zero only reports success and leaves
            ' txtDocu empty, which ValidarCamposProducto then rejects, and a negative result
            ' closes the form.
            vsaberid = FentabexToolsServiceClientInstance.Instancia.ProcesoFacturasCompra(id_cliente_ws, 0, 0, "", "", UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, "", "", 0, "", "", 0, "", vindFactNueva, "", ZonaHoraria, Usuario)
            If vsaberid < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
                Exit Sub
            End If
            If vsaberid = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                txtDocu.Text = vsaberid.ToString
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Cache-then-bind for credit terms; PlazocreditoAux is declared outside this class, and its
    ''' Codigo values are what ValidarCampos compares with "0" for credit invoices.
    ''' </summary>
    Private Sub CargarPlazocredito()
        If PlazocreditoAux.Rows.Count = 0 Then
            PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito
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
    ''' Deletes the draft invoice on the server; in this class the two close paths call it while
    ''' vindFactNueva is still "N". With no document number it shows a message and deletes nothing.
    ''' </summary>
    Public Sub EliminarFacturaSinTerminar()
        Dim wcfClient As FentabexToolsServiceClient
        wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As FentabexToolsServiceClient
            ws = FentabexToolsServiceClientInstance.Instancia
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema Factura NO asignada Correctamente")
                Exit Sub
            End If
            ws.EliminarFacturaTemporalCompra(id_cliente_ws, txtDocu.Text, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, Usuario, ZonaHoraria)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the rate for the selected currency into txttipocambio. Setting that text raises
    ''' TextChanged, which recomputes the second-currency totals through CargarTotalesOtrasMonedas,
    ''' and nothing happens while the currency combo has no items.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim wcfClient As FentabexToolsServiceClient
        wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim ws As FentabexToolsServiceClient
            ws = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            Dim codigoMoneda As String
            If txtmondeda.Items.Count <> 0 Then
                codigoMoneda = txtmondeda.SelectedValue
                ds = ws.SelecttarifasTipoCambio(id_cliente_ws, codigoMoneda.ToString)
                txttipocambio.Text = ds.Tables(0).Rows(0).Item("tarifa").ToString
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The parameter id_cliente_ws shadows the variable of the same name used elsewhere; callers
    ''' pass that variable, and txtnunfac receives txtDocu.Text converted to Integer.
    ''' </summary>
    Public Sub CargarProductos(ByVal id_cliente_ws As Integer, ByVal txtnunfac As Integer)
        Dim wcfClient As FentabexToolsServiceClient
        wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As FentabexToolsServiceClient
            ws = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = ws.SelectProductosFacturCompraGrid(id_cliente_ws, UsuarioUbicacion, txtnunfac)

            ' Rebinding replaces the whole grid. The click and Delete handlers read cells 1, 3, 4
            ' and 6 by position, so they depend on the column order of the table bound here.
            DGVFACTURA.DataSource = ds.Tables(0)
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try
    End Sub

#End Region

#Region "frmFacturaVentaLoad"
    Private Sub frmFacturaCompra_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' _ButtonLogger is added as an application message filter each time an instance of this
        ' form loads, before the cash-box check.
        System.Windows.Forms.Application.AddMessageFilter(_ButtonLogger)

        Dim respuestacaja As String = ""
        ' The cash-box answer gates the form: Nothing from a WCF failure, CIERRE DIARIO and
        ' CERRADA all dispose the form before CargarEncabezadoFactura runs, so none of them leaves
        ' a draft on the server.
        respuestacaja = validarCajaUsuario()
        If respuestacaja Is Nothing Then
            MyBase.Dispose()
            Exit Sub
        End If

        ' A daily close blocks the form whether or not the user performs the close now.
        If respuestacaja = "CIERRE DIARIO" Then
            If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim frmCierrecj As New frmCierreCajaUsuario
                frmCierrecj.ShowDialog()
            End If
            MyBase.Dispose()
            Exit Sub
        End If

        ' A closed box opens the opening dialog, but the form is disposed either way, so the user
        ' has to reopen this screen after opening the box.
        If respuestacaja = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim frmaperturacj As New frmAperturaCaja
            frmaperturacj.ShowDialog()
            MyBase.Dispose()
            Exit Sub
        End If

        ' The draft header is created before the combos are filled, so txtDocu holds the document
        ' number before the user can add any line.
        CargarEncabezadoFactura()
        txtsucursal.Text = UsuarioSucursal.ToString
        txtterminal.Text = UsuarioTerminal.ToString
        txtubicacion.Text = UsuarioUbicacion.ToString

        txtplazocredito.Enabled = False
        btnImprimir.Visible = False
        btnenviaremail.Visible = False
        ' Print, email and Hacienda buttons start unavailable; GuardarFacturaCompleta and
        ' btEnviarHacienda_Click switch them on later.
        btEnviarHacienda.Enabled = False

        Utils.CargarComboCondicionVenta(txtCondicionVenta)
        Utils.CargarComboMediosPagos(txtmedioPago)

        Utils.CargarMonedas(txtmondeda)

        Utils.CargarComboPlazoCredito(txtplazocredito)

        Utils.CargarTiposActividadesEconomicas(CBActividadEconomica)
        btn_quitarPro.Enabled = False
        ' Setting SelectedValue from code does not raise SelectionChangeCommitted, so the handler
        ' is called directly to load the rate for the default currency.
        txtmondeda.SelectedValue = MonedaGlobal
        txtmondeda_SelectionChangeCommitted(sender, e)

        ' Condition "01" is not "02", so the credit term combo stays disabled as set above.
        txtCondicionVenta.SelectedValue = "01"
        txtmedioPago.SelectedValue = "01"

        txtcodpro.Focus()

    End Sub
#End Region

#Region "FOCUS"
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        ' Enter adds the line and then still falls through to the filter below, where character 13
        ' is neither a digit nor the period and is swallowed.
        If (Asc(e.KeyChar) = 13) Then 'Si presiona Enter
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' Key characters are turned into their numeric code and compared with Keys values by
        ' number: Keys.Back is 8, the backspace character; Keys.D0 to Keys.D9 are 48 to 57, the
        ' characters 0 to 9; Keys.Delete is 46, the code of the period, so the Delete branch below
        ' is the one that handles the decimal point.
        If (Convert.ToInt16(e.KeyChar).ToString = Keys.Back) Then
            e.Handled = False

        Else

            Dim haypunto As Boolean = False
            Dim posicion As Integer = 0
            ' Scores every character from the first period on: Min of the incremented counter and
            ' the counter minus one yields the value before the increment, so the period scores 0,
            ' the next character 1, and so on. A score of 3 refuses every key but backspace.
            ' Example: "1.23" still accepts one digit, giving "1.234", after which further keys
            ' are blocked. The whole text is scanned, not the caret, so digits typed before the
            ' period are refused too.
            For i As Integer = 0 To txtCantidad.Text.Length - 1
                If txtCantidad.Text(i) = "." Then
                    haypunto = True

                End If
                If haypunto = True Then
                    If Math.Min(Threading.Interlocked.Increment(posicion), posicion - 1) >= 3 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If (Convert.ToInt16(e.KeyChar).ToString >= Keys.D0 AndAlso Convert.ToInt16(e.KeyChar).ToString <= Keys.D9) Then
                e.Handled = False
                'Si introduce un punto
            ElseIf (Convert.ToInt16(e.KeyChar).ToString = Keys.Delete) Then
                'Solo dejará introducir el punto si no hay otro con anterioridad
                e.Handled = haypunto
                'Si no es ninguno de estos casos, no dejamos que se escriba
            Else
                e.Handled = True
            End If

        End If
    End Sub

#End Region

#Region "Botones"
    ''' <summary>
    ''' After the product search dialog closes, its code, location and purchase price are copied in
    ''' and the editor returns to add mode, undoing the lock a grid click applies; the quantity is
    ''' cleared so ValidarCamposProducto defaults it to 1 if left blank.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        Dim buscarclientepro As New frmBusquedaProdu
        buscarclientepro.ShowDialog()
        txtcodpro.Text = buscarclientepro.valuePro
        vLocalizacion = buscarclientepro.valueLocali
        txtpreciocompra.Text = buscarclientepro.valuePrecioCompra
        btn_agregarPro.Enabled = True
        btn_quitarPro.Enabled = False
        txtcodpro.Enabled = True
        txtCantidad.Enabled = True
        txtpreciocompra.Enabled = True
        txtdesccompra.Enabled = True

        txtCantidad.Text = ""
        txtcodpro.Focus()

    End Sub

    ''' <summary>
    ''' Runs on every Close, including the one from btn_pantallanueva_Click and the one on
    ''' GuardarFacturaCompleta's error path. Yes deletes the server draft only if the invoice was
    ''' never emitted and disposes the form from inside the event; No cancels the close.
    ''' </summary>
    Private Sub frmFacturaCompra_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim Result As DialogResult
        Result = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Result = DialogResult.Yes Then
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                MyBase.Dispose()

                Exit Sub
            Else
                MyBase.Dispose()
                Exit Sub
            End If
        End If
        If Result = DialogResult.No Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Only the credit condition "02" unlocks the term combo; any other choice locks it and rebinds
    ''' the terms through CargarPlazocredito.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            CargarPlazocredito()
        End If

    End Sub

    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim wcfClient As FentabexToolsServiceClient
        wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As FentabexToolsServiceClient
            ws = FentabexToolsServiceClientInstance.Instancia
            ' Validation runs inside the Try but before any service call; a failure only shows the
            ' message and leaves the fields as they are.
            ValidarCamposProducto()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                Exit Sub
            End If
            ' Quantity, price and discount go as entered text. Only the literal reply "EXITO"
            ' counts as success, and any other reply is shown to the user as it came.
            Dim vRespuesta As String = ws.ProcesoDetalleFacturasCompra(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, txtCantidad.Text, txtpreciocompra.Text, txtdesccompra.Text, vcedulaTipo, Usuario, ZonaHoraria)
            If vRespuesta.ToString = "EXITO" Then
                txtCantidad.Text = ""
                txtcodpro.Text = ""
                txtpreciocompra.Text = ""
                txtdesccompra.Text = ""
                ' Totals are reloaded before the grid; both read the server's state for txtDocu,
                ' and lbltotaltotal is what ValidarCampos later checks to allow emitting.
                traertarifastotales()
                btn_quitarPro.Enabled = False
                btn_agregarPro.Enabled = True
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                txtpreciocompra.Enabled = True
                txtdesccompra.Enabled = True
                CargarProductos(id_cliente_ws, txtDocu.Text)
                txtcodpro.Focus()
            Else
                MsgBox("MENSAJE:" + vRespuesta.ToString)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Form-level shortcuts: Escape returns the line editor to add mode after a grid click locked
    ''' it; F1 product search, F2 supplier search, F8 new screen, F9 close prompt, F11 supplier
    ''' maintenance.
    ''' </summary>
    Private Sub frmFacturaCompra_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                txtpreciocompra.Enabled = True
                txtdesccompra.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()
                Exit Sub
            Case Keys.F1
                btn_buscar_Click(sender, e)

            Case Keys.F2
                txtbuscarClientes_Click(sender, e)

            Case Keys.F8
                btn_pantallanueva_Click(sender, e)

            Case Keys.F9
                btn_cerrarf_Click(sender, e)

            Case Keys.F11

                Btn_proveedor_Click(sender, e)

        End Select
    End Sub

    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        Dim wcfClient As FentabexToolsServiceClient
        wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As FentabexToolsServiceClient
            ws = FentabexToolsServiceClientInstance.Instancia
            ' Reuses the add-line validation, so a removal also needs a supplier, a code, a price
            ' and an activity; the grid click fills code, quantity, price and discount from the
            ' row, which meets the field checks.
            ValidarCamposProducto()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                Exit Sub
            End If
            ' The line is identified to the server by document, product code and quantity; price
            ' and discount are not sent.
            Dim vRespuesta As String = ws.EliminarLineaFacturaCompras(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, txtCantidad.Text, Usuario, ZonaHoraria)
            If vRespuesta.ToString = "EXITO" Then
                txtCantidad.Text = ""
                txtcodpro.Text = ""
                txtpreciocompra.Text = ""
                txtdesccompra.Text = ""
                traertarifastotales()
                CargarProductos(id_cliente_ws, txtDocu.Text)
                btn_quitarPro.Enabled = False
                btn_agregarPro.Enabled = True
                txtpreciocompra.Enabled = True
                txtdesccompra.Enabled = True
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                MsgBox("MENSAJE:" + vRespuesta.ToString)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Puts the editor into remove mode: fields are filled from the clicked row and locked, add is
    ''' disabled and remove enabled. Escape, a product search or a successful add or remove switch
    ''' back to add mode.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        txtcodpro.Enabled = False
        txtCantidad.Enabled = False
        txtpreciocompra.Enabled = False
        txtdesccompra.Enabled = False
        btn_quitarPro.Enabled = True
        btn_agregarPro.Enabled = False
        Dim indice As Integer
        ' The row comes from CurrentCell, and cells 1, 3, 4 and 6 are taken by position from the
        ' table CargarProductos binds.
        indice = DGVFACTURA.CurrentCell.RowIndex
        Dim fila As DataGridViewRow
        fila = DGVFACTURA.Rows(indice)
        txtcodpro.Text = fila.Cells(1).Value
        txtCantidad.Text = fila.Cells(3).Value
        txtpreciocompra.Text = fila.Cells(4).Value
        txtdesccompra.Text = fila.Cells(6).Value
    End Sub

    ''' <summary>
    ''' Copies name, identification type and number from the supplier search dialog; these are what
    ''' ValidarCampos, ValidarCamposProducto and btEnviarHacienda_Click check for a registered
    ''' supplier.
    ''' </summary>
    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles txtbuscarClientes.Click
        Dim vBusClientes As New frmBusquedaProveedores
        vBusClientes.ShowDialog()
        txtnombreCliente.Text = vBusClientes.valueNombreProveedor
        vcedulaTipo = vBusClientes.valueidTipoIdentificacion
        vcedulaCliente = vBusClientes.valuecedulacliente
        ' An empty activity code is replaced with "0", the value both validation methods treat as
        ' no activity selected.
        CBActividadEconomica.SelectedValue = IIf(vBusClientes.valuecodigoactividad = String.Empty, "0", vBusClientes.valuecodigoactividad)
    End Sub

    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        ' Runs only on user-committed changes; Load calls it directly for the default currency.
        traertarifasTipoCambio()

    End Sub

    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub

    ''' <summary>
    ''' Shows the totals in a second currency, derived from the main total labels and txttipocambio.
    ''' The exact text "1.00" hides the panel. When MonedaLocal differs from MonedaGlobal each label
    ''' is multiplied by the rate, otherwise divided. Example: a total of 100 and a rate of 540 give
    ''' 54,000.00 in the first case and 0.19 in the second, both formatted with N2 in the current
    ''' culture.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        If txttipocambio.Text <> "1.00" Then
            If MonedaLocal <> MonedaGlobal Then
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal

                ' Blank labels are set to "0" before CDec, which does not accept an empty string;
                ' this also writes the zeros into the visible main totals.
                If lblsubtotal1.Text = "" Then
                    lblsubtotal1.Text = "0"
                End If
                If lbldescuentos.Text = "" Then
                    lbldescuentos.Text = "0"
                End If
                If lblimpuestos.Text = "" Then
                    lblimpuestos.Text = "0"
                End If
                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If
                If lbltotaltotal.Text = "" Then
                    lbltotaltotal.Text = "0"
                End If

                Dim otramonedax As String

                ' The caption is the local currency when the chosen currency is the global one,
                ' otherwise the chosen currency's id.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    otramonedax = MonedaLocal
                Else
                    otramonedax = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = otramonedax
                lblmonedaExtrangera1.Text = otramonedax
                lblmonedaExtrangera5.Text = otramonedax
                lblmonedaExtrangera3.Text = otramonedax
                lblmonedaExtrangera4.Text = otramonedax


                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")


            Else
                If lblsubtotal1.Text = "" Then
                    lblsubtotal1.Text = "0"
                End If
                If lbldescuentos.Text = "" Then
                    lbldescuentos.Text = "0"
                End If
                If lblimpuestos.Text = "" Then
                    lblimpuestos.Text = "0"
                End If
                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If
                If lbltotaltotal.Text = "" Then
                    lbltotaltotal.Text = "0"
                End If
                gbtotalesmonedext.Visible = True
                ' In this branch the caption is always the chosen currency's id.
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString


                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")

            End If
        Else
            gbtotalesmonedext.Visible = False

        End If
    End Sub

    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        ' Enter adds the line, as in the quantity and code boxes, and the character is then
        ' swallowed by the filter.
        If (Asc(e.KeyChar) = 13) Then 'Si presiona Enter
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        If (Convert.ToInt16(e.KeyChar).ToString = Keys.Back) Then
            e.Handled = False
            'validamos que solo se puedan introducir números, un punto o la tecla retroceso borrar
        Else

            Dim haypunto As Boolean = False
            Dim posicion As Integer = 0
            ' Same scoring as in the quantity box with a limit of 2: "5.1" accepts one more digit,
            ' giving "5.12", and then only backspace gets through.
            For i As Integer = 0 To txtdesccompra.Text.Length - 1
                If txtdesccompra.Text(i) = "." Then
                    haypunto = True

                End If
                If haypunto = True Then
                    If Math.Min(Threading.Interlocked.Increment(posicion), posicion - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If (Convert.ToInt16(e.KeyChar).ToString >= Keys.D0 AndAlso Convert.ToInt16(e.KeyChar).ToString <= Keys.D9) Then
                e.Handled = False
                'Si introduce un punto
            ElseIf (Convert.ToInt16(e.KeyChar).ToString = Keys.Delete) Then
                'Solo dejará introducir el punto si no hay otro con anterioridad
                e.Handled = haypunto
                'Si no es ninguno de estos casos, no dejamos que se escriba
            Else
                e.Handled = True
            End If

        End If
    End Sub

    Private Sub txtpreciocompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtpreciocompra.KeyPress
        'validamos que solo se puedan introducir números, un punto o la tecla retroceso borrar
        If (Convert.ToInt16(e.KeyChar).ToString = Keys.Back) Then
            e.Handled = False
        Else

            Dim haypunto As Boolean = False
            Dim posicion As Integer = 0
            ' Limit of 5: "2.1234" accepts one more digit, giving "2.12345", and then only
            ' backspace gets through. Enter has no special meaning here and is swallowed by the
            ' final branch.
            For i As Integer = 0 To txtpreciocompra.Text.Length - 1
                If txtpreciocompra.Text(i) = "." Then
                    haypunto = True

                End If
                If haypunto = True Then
                    If Math.Min(Threading.Interlocked.Increment(posicion), posicion - 1) >= 5 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If (Convert.ToInt16(e.KeyChar).ToString >= Keys.D0 AndAlso Convert.ToInt16(e.KeyChar).ToString <= Keys.D9) Then
                e.Handled = False
                'Si introduce un punto
            ElseIf (Convert.ToInt16(e.KeyChar).ToString = Keys.Delete) Then
                'Solo dejará introducir el punto si no hay otro con anterioridad
                e.Handled = haypunto
                'Si no es ninguno de estos casos, no dejamos que se escriba
            Else
                e.Handled = True
            End If

        End If
    End Sub

    Private Sub BTN_new_producto_Click(sender As Object, e As EventArgs) Handles BTN_new_producto.Click
        Dim ventana As frmVerProductosES
        ventana = New frmVerProductosES
        ventana.ShowDialog()
    End Sub

    Private Sub Btn_proveedor_Click(sender As Object, e As EventArgs) Handles Btn_proveedor.Click
        Dim ventana As frmVerProveedoresES
        ventana = New frmVerProveedoresES
        ventana.ShowDialog()
    End Sub
    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        ' Enter in the code box submits the line directly, using whatever quantity, price and
        ' discount are already in the editor.
        If (Asc(e.KeyChar) = 13) Then 'Si presiona Enter
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Delete on the grid removes the current row right away, with no confirmation and no
    ''' ValidarCamposProducto, unlike the remove button. Handled is set first so the key does not
    ''' also go to the grid's own processing.
    ''' </summary>
    Private Sub DGVFACTURA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFACTURA.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
            Dim DGV = DirectCast(sender, DataGridView)
            ' With no current row there is nothing to remove.
            If DGV.CurrentRow Is Nothing Then Exit Sub
            Dim FilaActual = DGV.CurrentRow.Index
            Dim wcfClient As FentabexToolsServiceClient
            wcfClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws As FentabexToolsServiceClient
                ws = FentabexToolsServiceClientInstance.Instancia
                Dim indice As Integer
                Dim vRespuesta As String
                indice = DGVFACTURA.CurrentCell.RowIndex
                Dim fila As DataGridViewRow
                fila = DGVFACTURA.Rows(indice)
                ' Code and quantity go into the editor boxes because the service call reads them
                ' from there; on a failed reply they stay in the boxes.
                txtcodpro.Text = fila.Cells(1).Value
                txtCantidad.Text = fila.Cells(3).Value
                vRespuesta = ws.EliminarLineaFacturaCompras(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, txtCantidad.Text, Usuario, ZonaHoraria)
                If vRespuesta.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtpreciocompra.Text = ""
                    txtdesccompra.Text = ""
                    traertarifastotales()
                    CargarProductos(id_cliente_ws, txtDocu.Text)
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtpreciocompra.Enabled = True
                    txtdesccompra.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    MsgBox("MENSAJE: Procesado Exitosamente")
                Else
                    MsgBox("MENSAJE:" + vRespuesta.ToString)
                End If
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wcfClient.Abort()
            End Try
        End If
    End Sub
    Private Sub btn_pantallanueva_Click(sender As Object, e As EventArgs) Handles btn_pantallanueva.Click
        ' Close runs FormClosing with its prompt, and the new form is shown only if this one was
        ' closed.
        Close()
        If Not Me.IsDisposed Then Exit Sub
        ' The role reset and the new form run only after this one is disposed; the new form
        ' repeats the whole Load sequence, including the cash-box check and a new draft number.
        UsuarioRolAutorizador = "03"
        Dim VFacturav As New frmFacturaCompra
        VFacturav.Show()

    End Sub

    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim wcfClient As FentabexToolsServiceClient
        wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            If MsgBox("La factura de compra se envia a hacienda, solo cuando su proveedor es de regimen simplificado, y el mismo esta inscrito en el ministerio de hacienda como contribuyente." _
                           + vbCrLf + "¿ Desea enviar la factura de compra a hacienda?", MsgBoxStyle.YesNo, "Enviar a hacienda Factura de compra") = MsgBoxResult.No Then
                Exit Sub
            End If

            ' Covers a direct call to this handler, since a disabled button raises no Click of its
            ' own.
            If btEnviarHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If

            Dim Resultados As Dictionary(Of String, String)

            ' An empty reply means the issuer's configuration is complete; any other text lists
            ' the problems and is shown in the Else branch without sending anything.
            Dim vResultadoValidar = wcfClient.ValidarDatosHacienda(id_cliente_ws)

            'Para los correos
            Dim vCorreo As String = String.Empty
            Dim vEsCopia As Boolean
            Dim dsDatos As DataTable
            ' Issuer data is fetched before the validation result is checked and passed on to
            ' ObtenerClaveFacturaYEstado.
            dsDatos = wcfClient.ObtenerDatosEmisor(id_cliente_ws)

            'Copiar en el correo
            If vResultadoValidar = String.Empty Then
                If txtcopiaCorreo.Text <> String.Empty Then
                    vCorreo = txtcopiaCorreo.Text
                    vEsCopia = True
                End If
                ' Sending needs a registered supplier with both identification number and type, a
                ' stricter check than ValidarCampos, which does not look at vcedulaCliente.
                If txtnombreCliente.Text = "" Or vcedulaCliente = "" Or vcedulaTipo = "" Then
                    MsgBox("DEBE de seleccionar un PROVEEDOR Registrado [F2] ")
                    Exit Sub
                End If

                ' Recipients are built as in ObtenerDatosCorreo: the copy text first, then
                ' vCorreoCliente after a comma when both exist.
                If vEsCopia Then
                    If vCorreoCliente <> String.Empty Then
                        vCorreo = vCorreo + "," + vCorreoCliente
                    End If
                Else
                    vCorreo = vCorreoCliente
                End If

                Dim vnombrecliente As String = txtnombreCliente.Text

                ' Branch and terminal are left-padded with zeros to 3 and 5 characters, so branch
                ' "1" becomes "001" and terminal "12" becomes "00012". The returned dictionary is
                ' read by its Clave and Estado entries right after.
                Resultados = wcfClient.ObtenerClaveFacturaYEstado(id_cliente_ws, txtDocu.Text, "08", UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, vCorreo, dsDatos, vnombrecliente, ZonaHoraria, Usuario)

                ' The submission is started with the key just obtained and is not awaited, so the
                ' state handled below is the one ObtenerClaveFacturaYEstado returned, not the
                ' outcome of this call.
                wcfClient.ProcesarDocHaciendaSFAsync(id_cliente_ws, txtDocu.Text, "08", UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, vCorreo, vnombrecliente, Resultados("Clave"), ZonaHoraria, Usuario, True)

                ' Stored so GuardarFacturaCompleta and Btn_actualziar_estado_Click see this
                ' submission later.
                vverEstadoHacienda = Resultados("Estado")
                vverClaveHacienda = Resultados("Clave")

                If vverClaveHacienda <> String.Empty Then

                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"

                            lblHacienda.Text = "Clave: " + vverClaveHacienda + System.Environment.NewLine + "Estado: " + vverEstadoHacienda
                            lblHacienda.Visible = True

                    End Select
                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"

                            Btn_actualziar_estado.Visible = True

                        Case Else

                    End Select
                End If

                ' Buttons by state: only ACEPTADO enables email; ENVIANDO and FIRMANDO keep
                ' sending available; any state not listed also keeps sending available and tells
                ' the user to retry.
                Select Case Resultados("Estado")

                    Case "RECIBIDO", "PROCESANDO"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = False

                    Case "ACEPTADO"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = True

                    Case "RECHAZADO", "ERROR", "CONSULTANDO"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = False

                    Case "ENVIANDO", "FIRMANDO"
                        btEnviarHacienda.Enabled = True
                        btnenviaremail.Enabled = False

                    Case Else
                        btEnviarHacienda.Enabled = True
                        btnenviaremail.Enabled = False
                        MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Select
            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" + System.Environment.NewLine + System.Environment.NewLine +
                       vResultadoValidar + System.Environment.NewLine + System.Environment.NewLine + "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + System.Environment.NewLine +
                       "Estos cambios solo los puede realizar el administrador del sistema.")
            End If


        Catch ex As TimeoutException
            ' These catches abort the client but, unlike the other handlers of this form, leave
            ' the form visible.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            wcfClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            wcfClient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            wcfClient.Abort()
        End Try

    End Sub

    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        'Este boton queda sin uso
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

    End Sub

    Private Sub Btn_actualziar_estado_Click(sender As Object, e As EventArgs) Handles Btn_actualziar_estado.Click
        Dim WS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The key is sliced by position, two characters from index 29 and twenty from index
            ' 21, so it needs at least 41 characters; a shorter key makes Substring throw, which
            ' the last catch reports.
            Dim vResultadoHacienda As String = WS.ConsultarEstadoDocumentoHacienda(txtDocu.Text, vverClaveHacienda.Substring(29, 2), vverClaveHacienda, vverClaveHacienda.Substring(21, 20), id_cliente_ws,
                                                                     Usuario, ZonaHoraria)
            'Mostramos el estado
            lblHacienda.Text = "Clave: " + vverClaveHacienda + System.Environment.NewLine + "Estado: " + vResultadoHacienda.ToUpper

            ' ToUpper makes the comparison case-insensitive; the button hides itself once the
            ' state is none of RECIBIDO, PROCESANDO and CONSULTANDO.
            Select Case vResultadoHacienda.ToUpper

                Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                    Btn_actualziar_estado.Visible = True

                Case Else
                    Btn_actualziar_estado.Visible = False 'No se muestra el botón de acutalziar estado

            End Select

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            WS.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            WS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            WS.Abort()
        Catch ex As Exception
            ' Catches any other error, including the Substring range error, and shows its message
            ' without aborting the client.
            MsgBox("No se pudo consultar el estado del documento: " + ex.Message)
        End Try

    End Sub

    Private Sub btn_cerrarf_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        Dim Result As DialogResult
        Result = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Same prompt as FormClosing, but the form is disposed directly rather than through Close;
        ' a No answer leaves everything as it is.
        If Result = DialogResult.Yes Then
            UsuarioRolAutorizador = "03" 'Regresa a ser cajero
            ' The server draft is deleted only when the invoice was never emitted.
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                MyBase.Dispose()
            Else
                MyBase.Dispose()
            End If
        End If
    End Sub
#End Region

End Class
