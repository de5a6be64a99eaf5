' Validates the large sales-invoice form, saves it through the shared web-service client, and
' fills its lookup combos and totals. ValidarCamposProducto checks a line before it is added and
' folds the client's fixed discount into the discount box. ValidarCampos checks the whole invoice,
' and both report through form-level flags and message fields rather than return values.
' GuardarFacturaCompleta sends the invoice to the service: a returned positive id is stored in
' txtDocu for traertarifastotales and the product checks, and a returned zero opens the payment
' dialog. The Cargar methods bind the currency, payment, sale-condition and credit-term combos
' from lists cached in VariablesLocales, whose selected values ValidarCampos then reads.
Imports ValraVo.WSwolkPV
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Text
Imports System.ServiceModel
Partial Public Class frmFacturaVentaGrandeEditar
    Inherits Form

    ''' <summary>
    ''' Holds the discount text last written by adding the client's fixed discount, or Nothing when
    ''' none applies; ValidarCamposProducto compares the box with it so the fixed amount is added
    ''' only once.
    ''' </summary>
    Private vDescuentoFijoAplicado As String = Nothing

    ''' <summary>
    ''' Any edit that leaves the box different from the stored sum clears the field, so the next
    ''' product check adds the fixed discount again to whatever the user typed now, for example 3
    ''' plus the fixed amount instead of the earlier 7.
    ''' </summary>
    Private Sub txtdesccompra_TextChanged(sender As Object, e As EventArgs) Handles txtdesccompra.TextChanged
        If txtdesccompra.Text <> vDescuentoFijoAplicado Then vDescuentoFijoAplicado = Nothing
    End Sub

    ''' <summary>
    ''' Checks the whole invoice before saving and sets validacion and RspuestaValidacion, which the
    ''' caller reads afterwards. Every check runs and each failure overwrites the message, so only
    ''' the last failing check is reported: with no currency and no product chosen, the message asks
    ''' for a product.
    ''' </summary>
    Private Sub ValidarCampos()


        validacion = True
        RspuestaValidacion = ""

        'Validacion Moneda
        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If

        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ' Condition value 02 comes from the id_condicion_venta column bound in
        ' CargarCondicionVenta; on credit, a term other than 0 and a registered client are both
        ' required.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then
            If Trim(txtplazocredito.SelectedValue.ToString = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
            ' Or evaluates both sides, so either an empty client name or an empty vcedulaTipo is
            ' enough to fail.
            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If

        If Trim(txtCondicionVenta.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If

        ' Only the exact texts empty and 0 fail here; a total written as 0.00 passes this check.
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"

        End If

        'Validaciones para afilaidos
        If lblAfiliado.Text <> String.Empty Then
            ' The selected term value, bound from the Codigo column in CargarPlazocredito, is
            ' compared with vDiasAfiliado as a late-bound Object comparison.
            If txtplazocredito.SelectedValue > vDiasAfiliado Then
                validacion = False
                RspuestaValidacion = "El plazo del crédito es mayor al asignado para el afilaido seleccionado"
            End If

            ' This runs even when an earlier check has failed, and is skipped when the total label
            ' is empty. Example: total 50000 plus balance 120000 gives 170000, which fails
            ' against a limit of 150000.
            If Trim(lbltotaltotal.Text) <> "" AndAlso System.Convert.ToDecimal(lbltotaltotal.Text) + vSaldoAfiliado > vLimiteAfiliado Then
                validacion = False
                RspuestaValidacion = "El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks one product line before it is added, setting validacionPro and RspuestaValidacionPro.
    ''' It also rewrites the discount and quantity boxes in place: blanks and a lone point become
    ''' defaults that never fail the check themselves, and only an empty product code or an empty
    ''' document number fails.
    ''' </summary>
    Private Sub ValidarCamposProducto()


        validacionPro = True
        RspuestaValidacionPro = ""

        'Valida que si la casilla de descuento esta en blanco y el cliente tiene un descuento fijo se aplique el mismo
        If (Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = ".") And desc_fijo_cliente = "" Then
            txtdesccompra.Text = "0"
        ElseIf desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then
            ' The client's fixed discount is added once to the typed one: fixed 5.000 with 2
            ' typed gives 7, and validating again keeps 7, since the box still holds that sum.
            If vDescuentoFijoAplicado Is Nothing OrElse txtdesccompra.Text <> vDescuentoFijoAplicado Then
                Dim variable00 As Decimal
                ' A blank box or a lone point counts as 0, so a blank box ends up holding the
                ' fixed discount alone; any other non-numeric text raises a conversion error when
                ' assigned to the Decimal.
                variable00 = IIf(txtdesccompra.Text.Trim = "" Or txtdesccompra.Text.Trim = ".", "0", txtdesccompra.Text.Trim)
                txtdesccompra.Text = (CType(desc_fijo_cliente, Decimal) + variable00).ToString
                ' Setting Text on the line above fires txtdesccompra_TextChanged, which may clear
                ' the field, so the sum is stored only after that assignment.
                vDescuentoFijoAplicado = txtdesccompra.Text
            End If
        ElseIf Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = "." Then
            txtdesccompra.Text = "0"
        End If

        If Trim(txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If

        If Trim(txtCantidad.Text) = "" Or Trim(txtCantidad.Text) = "." Then 'llenar cero en la casilla de Cantidad
            txtCantidad.Text = "1"
        End If

        'Solo deveria validar ACTUAlIZAR CANTIDAD y ELIMINAR CANTIDAD
        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub



    ''' <summary>
    ''' Reads the service's totals for the document in txtDocu and copies the first row's SUBTOTAL,
    ''' MONDESCUENTO, SUBTOTALDESC, MONIMPUESTO and TOTALFINAL into the total labels before
    ''' refreshing the other-currency totals. The lbltotaltotal value set here is what ValidarCampos
    ''' and GuardarFacturaCompleta later read.
    ''' </summary>
    Private Sub traertarifastotales()
        Dim clienteWS = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim ClienteLocal2 = FentabexToolsServiceClientInstance.Instancia
            Dim Datos_ As New DataSet
            ' txtDocu must hold an integer; empty text raises a cast error that the Catch blocks
            ' below, which handle only service exceptions, do not catch.
            Datos_ = ClienteLocal2.Selectfacturatotales(VariablesLocales.id_cliente_ws, VariablesLocales.UsuarioUbicacion, CType(txtDocu.Text, Integer))
            lblsubtotal1.Text = Datos_.Tables(0).Rows(0)("SUBTOTAL").ToString
            lbldescuentos.Text = Datos_.Tables(0).Rows(0)("MONDESCUENTO").ToString
            lblsubtotal2.Text = Datos_.Tables(0).Rows(0)("SUBTOTALDESC").ToString
            lblimpuestos.Text = Datos_.Tables(0).Rows(0)("MONIMPUESTO").ToString
            lbltotaltotal.Text = Datos_.Tables(0).Rows(0)("TOTALFINAL").ToString
            CargarTotalesOtrasMonedas()

        Catch ex As TimeoutException
            ' On a timeout, FaultException or communication failure the user is told, the form is
            ' hidden and the client fetched before the Try is aborted; labels already written keep
            ' their new values.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWS.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Sends the invoice header to ProcesoFacturasPV and acts on the returned id. A negative id
    ''' shows an error and closes the form, and a positive id becomes the document number in
    ''' txtDocu. Zero opens the payment dialog, after which the buttons and the Hacienda status are
    ''' set from what that dialog reports.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer, ByVal consecutivoMH As String,
                              ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String,
                              ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String,
                              ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer,
                              ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal,
                            ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String)

        Dim clienteWS = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ClienteLocal2 = FentabexToolsServiceClientInstance.Instancia
            Dim id_factura As Integer
            Dim formaEnvio As String
            formaEnvio = String.Empty

            ' The affiliate code is sent only for affiliate invoices; otherwise Nothing goes in
            ' its place and every other argument is the same.
            If vAfiliado Then
                id_factura = ClienteLocal2.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, vCodigoAfiliado, codigo_actividad, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            Else
                id_factura = ClienteLocal2.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, codigo_actividad, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            End If

            If id_factura < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                ' The sending mode is fetched before the zero-or-positive branch, so this call
                ' also happens when only a document number is returned.
                formaEnvio = ClienteLocal2.SelectFormaEnvioHacienda(VariablesLocales.id_cliente_ws, "EnvioTiqueteHacienda")
                If id_factura = 0 Then

                    Dim pantallaFinalizarPago As New frmFacturaFinalizarPago()

                    ' The dialog gets the total both as a Decimal and as the label text, plus the
                    ' current pending amount and saved flag. A non-numeric total label makes CDec
                    ' throw before the dialog opens, and the dictionary must contain the keys
                    ' Cliente and Correos or the lookup throws.
                    Dim parametrosCliente As Dictionary(Of String, String) = ObtenerDatosCorreo()
                    pantallaFinalizarPago.CargarTotal(id_facturaPV, id_tipo_identificacion, identificacion_cliente, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, CDec(lbltotaltotal.Text), lbltotaltotal.Text, montoPendienteNuevo, PagoguardadoP, "E", vAfiliado, vLimiteAfiliado, vSaldoAfiliado, formaEnvio, parametrosCliente("Cliente"), parametrosCliente("Correos"), False, "FacturaVentaGrande")
                    pantallaFinalizarPago.ShowDialog()

                    ' Reading these back makes the pending amount and saved flag carry into the
                    ' next call of this method, which passes them to the dialog again.
                    montoPendienteNuevo = pantallaFinalizarPago.GbloMontoPendiente
                    PagoguardadoP = pantallaFinalizarPago.Pagoguardado


                    'MONTOS DE CAMBIO
                    vPagaConLocal = pantallaFinalizarPago.vPagaConLocal
                    vVueltoLocal = pantallaFinalizarPago.vVueltoLocal

                    Dim vtipoDocEnviado As String
                    vtipoDocEnviado = pantallaFinalizarPago.vGlobalTipoDocumentoEnviado

                    ' After payment the line and client groups are locked and the totals and
                    ' printing are opened; the affiliate button is locked only for affiliate
                    ' invoices.
                    If pantallaFinalizarPago.vPresionadoPagar Then
                        grbdatoslinea.Enabled = False
                        grbClientes.Enabled = False
                        Totales.Enabled = True
                        btnImprimir.Enabled = True
                        If (vAfiliado) Then
                            btnAfiliados.Enabled = False
                        End If
                    End If

                    ' In Auto mode only document types 01 and 04 with a saved payment touch the
                    ' email and Hacienda buttons, and any other type leaves them as they were.
                    ' Both branches keep the Hacienda buttons disabled if either the dialog's
                    ' state or the stored vverEstadoHacienda is one of the six listed states; for
                    ' example, an empty dialog state with a stored ACEPTADO disables them.
                    If formaEnvio = "Auto" Then
                        If vtipoDocEnviado = "01" And PagoguardadoP Then
                            btnenviaremail.Enabled = True

                            Select Case pantallaFinalizarPago.vGlobalEstado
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

                        ElseIf vtipoDocEnviado = "04" And PagoguardadoP Then
                            btnenviaremail.Enabled = True

                            Select Case pantallaFinalizarPago.vGlobalEstado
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
                        ' Outside Auto mode only the state stored by an earlier save decides,
                        ' whatever the document type or payment.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False
                            Case Else
                                btnTicketHacienda.Enabled = True
                                btEnviarHacienda.Enabled = True
                        End Select
                    End If

                    'Si tiene datos la clave y clave
                    If pantallaFinalizarPago.vGlobalClave <> String.Empty Then
                        ' The key and state are stored only for the six listed states. The
                        ' Hacienda buttons were already set from the previously stored state, so a
                        ' state saved here takes effect on the next call.
                        Select Case pantallaFinalizarPago.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " + pantallaFinalizarPago.vGlobalClave & Environment.NewLine & "Estado: " & pantallaFinalizarPago.vGlobalEstado
                                vverClaveHacienda = pantallaFinalizarPago.vGlobalClave.ToString
                                vverEstadoHacienda = pantallaFinalizarPago.vGlobalEstado.ToString
                                lblHacienda.Visible = True
                        End Select

                        Select Case pantallaFinalizarPago.vGlobalEstado
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                ' For states still in progress the refresh-status button is shown;
                                ' nothing in this method hides it again.
                                Btn_actualziar_estado.Visible = True
                        End Select
                    End If

                    'CASOS CON DE USUARIOS SIN HACIENDA
                    If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then


                        ' This comes after all the Hacienda button decisions, so this regimen
                        ' always ends with both buttons disabled.
                        btnTicketHacienda.Enabled = False
                        btEnviarHacienda.Enabled = False
                    End If

                    ' Under either simplified regimen a saved payment enables email, even when the
                    ' sending mode is not Auto or the document type is neither 01 nor 04.
                    If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" Then
                        If PagoguardadoP Then
                            btnenviaremail.Enabled = True
                        End If
                    End If
                    ' Disposed only after every property needed from the dialog has been read.
                    pantallaFinalizarPago.Dispose()

                Else
                    ' A positive id is the newly assigned document number; later product checks
                    ' and traertarifastotales read it from txtDocu.
                    txtDocu.Text = id_factura.ToString
                End If
            End If
        Catch ex As TimeoutException
            ' Unlike the other service calls in this class, failures here leave the form shown;
            ' only the message is given and the client is aborted.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            clienteWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            clienteWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")

            clienteWS.Abort()
        End Try

    End Sub


    ''' <summary>
    ''' Binds the sale-condition combo, fetching the list only when the cached DataSet in
    ''' VariablesLocales has no tables. The cache is filled only after a successful fetch, so a
    ''' failed call is retried next time. Its id_condicion_venta values are what ValidarCampos
    ''' compares with 02 and -.
    ''' </summary>
    Public Sub CargarCondicionVenta()
        If VariablesLocales.CondicionVentas.Tables.Count = 0 Then
            Dim clienteWS = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ClienteLocal = FentabexToolsServiceClientInstance.Instancia

                Dim Datos_ As New DataSet
                Datos_ = ClienteLocal.SelectCondicionVentas()
                VariablesLocales.CondicionVentas = Datos_
                txtCondicionVenta.DataSource = Datos_.Tables(0)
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
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                clienteWS.Abort()
            End Try
        Else
            txtCondicionVenta.DataSource = VariablesLocales.CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If

    End Sub

    ''' <summary>
    ''' Uses the same caching as CargarCondicionVenta, here for payment methods keyed by
    ''' id_medio_pago, whose - value ValidarCampos rejects.
    ''' </summary>
    Public Sub CargarMediosPagos()
        If VariablesLocales.MediosPagos.Tables.Count = 0 Then
            Dim clienteWS = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ClienteLocal = FentabexToolsServiceClientInstance.Instancia


                Dim Datos_ As New DataSet
                Datos_ = ClienteLocal.SelectMediosPagos()
                VariablesLocales.MediosPagos = Datos_
                txtmedioPago.DataSource = Datos_.Tables(0)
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
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                clienteWS.Abort()
            End Try
        Else
            txtmedioPago.DataSource = VariablesLocales.MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If

    End Sub

    ''' <summary>
    ''' Uses the same caching for currencies keyed by id_moneda; ValidarCampos rejects the - value
    ''' bound here.
    ''' </summary>
    Public Sub CargarMonedas()

        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim clienteWS = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ClienteLocal = FentabexToolsServiceClientInstance.Instancia


                Dim Datos_ As New DataSet
                Datos_ = ClienteLocal.SelectMonedas()
                VariablesLocales.Monedas = Datos_
                txtmondeda.DataSource = Datos_.Tables(0)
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
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                clienteWS.Abort()
            End Try
        Else
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub

    ''' <summary>
    ''' Caches the credit-term table in VariablesLocales on first use and binds it with Codigo as
    ''' the value that ValidarCampos compares with 0 and vDiasAfiliado. Unlike the other loaders it
    ''' has no Try, so a service failure goes to the caller and the cache stays empty.
    ''' </summary>
    Private Sub CargarPlazocredito()
        If VariablesLocales.PlazocreditoAux.Rows.Count = 0 Then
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

End Class
