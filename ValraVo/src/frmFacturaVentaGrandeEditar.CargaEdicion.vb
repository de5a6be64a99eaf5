' Loads an existing sale invoice into this form for editing and saves it again as a new invoice.
' CargarEditar stores the invoice keys in the vConsulta fields and fills the combos. It then calls
' traerDatosVerFactura, which reads the invoice header through the shared service client and sets
' the controls from it. Next it loads the exchange rate and product lines, and finally decides
' whether line editing stays open. btnEmitir validates the form, normalises the customer and
' observations, saves through GuardarFacturaCompleta, and then reads the invoice again. Each
' service method here reacts the same way to timeout, fault and communication errors: it shows a
' message, hides the form and aborts the shared client.
Imports ValraVo.WSwolkPV
Imports Newtonsoft.Json.JsonConvert
Imports System.Net.NetworkInformation
Imports System.Math
Imports Newtonsoft.Json
Imports System.Web
Imports System.ServiceModel

Partial Public Class frmFacturaVentaGrandeEditar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the "respuestacaja" value from the first row of the first table the service sends
    ''' back for the current client, user and time zone. After a caught service error it returns
    ''' Nothing, so callers must handle a missing answer.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim respuestaCaja As String = Nothing
        Dim wcfClient = FentabexToolsServiceClientInstance.Instancia

        Try
            With FentabexToolsServiceClientInstance.Instancia
                Dim daCaja As New DataSet
                respuestaCaja = .ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria).Tables(0).Rows(0).Item("respuestacaja").ToString
            End With
        Catch eTime As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()

        Catch eFault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()

        Catch eComm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()

        End Try

        Return respuestaCaja
    End Function

    ''' <summary>
    ''' The order of steps matters. The combos are filled before traerDatosVerFactura assigns their
    ''' SelectedValue, and the stored vConsulta keys are what that method sends to the service.
    ''' </summary>
    Public Sub CargarEditar(ByVal facturaPV As Integer,
                                   ByVal Sucursal As String,
                                   ByVal Terminal As String,
                                   ByVal localizacion As String,
                                   ByVal montopendiente As Decimal,
                                   ByVal vclav As String)

        vConsultaFacturaPV = facturaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vConsultaLocalizacion = localizacion
        Me.txtsucursal.Text = vConsultaSucursal
        Me.txtterminal.Text = vConsultaTerminal
        Me.txtubicacion.Text = vConsultaLocalizacion
        CargarComboCondicionVenta(Me.txtCondicionVenta)
        CargarComboMediosPagos(Me.txtmedioPago)
        Utils.CargarMonedas(Me.txtmondeda)
        CargarComboTiposActividadesEconomicasClienteWs(CBActividadEconomica)
        'llenando de forma condicional, si rol es CAJERO solo puede usar su propia actividad, si es administrador nueva factura o editar puede usar todas
        If VariablesLocales.UsuarioRol = "03" Then
            Me.CBActividadEconomica.Enabled = False  'despues no lo puede cambiar
        Else
        End If
        CargarComboPlazoCredito(Me.txtplazocredito)
        traerDatosVerFactura()
        TipoCambioGlobla = traertarifasTipoCambioGlobal(VariablesLocales.MonedaGlobal) 'ES LA MONEDA GLOBAL AL INGRESAR
        CargarProductos(VariablesLocales.id_cliente_ws, vConsultaFacturaPV)

        montoPendienteNuevo = montopendiente
        'si los pagos = monto pendiente entonces se puede facturar
        If lbltotaltotal.Text = "" Then
            lbltotaltotal.Text = "0.0"
        End If

        ' Both sides are compared at two decimals. For example, a pending amount of 1500.004
        ' against a total of "1500.00" gives 1500.00 on both sides, so PagoguardadoP becomes False
        ' and the line group stays enabled. A pending amount of 1000 against 1500 sets it True and
        ' locks the lines.
        If Round(montoPendienteNuevo, 2) = Round(CDec(lbltotaltotal.Text), 2) Then
            PagoguardadoP = False
        Else
            PagoguardadoP = True
            'no deja editar la columna cantidad ni eliminar una linea
            grbdatoslinea.Enabled = False

        End If
    End Sub


    ''' <summary>
    ''' Fills the header controls and the customer fields from the first row of table 0. The
    ''' customer email comes from table 1 only when that table has rows. The caught errors leave the
    ''' form partly filled and hidden.
    ''' </summary>
    Private Sub traerDatosVerFactura()

        Dim wcfClient = FentabexToolsServiceClientInstance.Instancia

        Try
            With FentabexToolsServiceClientInstance.Instancia

                Dim daTotal As New DataSet

                Dim monedas As String
                monedas = CType(Me.txtmondeda.SelectedValue, String)
                daTotal = .SelecttraerDatosVerFactura(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

                Me.txtterminal.Text = daTotal.Tables(0).Rows(0).Item("N° Terminal").ToString
                Me.txtubicacion.Text = daTotal.Tables(0).Rows(0).Item("Localización").ToString
                Me.txtsucursal.Text = daTotal.Tables(0).Rows(0).Item("Sucursal").ToString
                Me.txtDocu.Text = daTotal.Tables(0).Rows(0).Item("N° Factura").ToString
                Me.txtnombreCliente.Text = daTotal.Tables(0).Rows(0).Item("Clientes").ToString
                Me.txtCondicionVenta.SelectedValue = daTotal.Tables(0).Rows(0).Item("id_condicion_venta").ToString
                Me.txtplazocredito.SelectedValue = daTotal.Tables(0).Rows(0).Item("plazo_credito").ToString
                Me.txtmedioPago.SelectedValue = daTotal.Tables(0).Rows(0).Item("id_medio_pago").ToString
                Me.txtmondeda.SelectedValue = daTotal.Tables(0).Rows(0).Item("Monedas").ToString
                vcedulaCliente = daTotal.Tables(0).Rows(0).Item("N° Identificación").ToString
                vcedulaTipo = daTotal.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString
                Me.txtobservaciones.Text = daTotal.Tables(0).Rows(0).Item("Observaciones").ToString
                Me.txttipocambio.Text = daTotal.Tables(0).Rows(0).Item("Tipo de Cambio").ToString
                precioVentaDefault = daTotal.Tables(0).Rows(0).Item("precio_venta_default").ToString
                ' When table 1 is empty, vCorreoCliente keeps whatever value it held before.
                If daTotal.Tables(1).Rows.Count = 0 Then

                Else
                    vCorreoCliente = daTotal.Tables(1).Rows(0).Item("correo").ToString
                End If

                'si el código de actividad es distinto de 0 lo selecciona, si no lo deja vacío para que lo seleccionen
                If (daTotal.Tables(0).Rows(0).Item("Código Actividad").ToString <> "0") Then
                    CBActividadEconomica.SelectedValue = daTotal.Tables(0).Rows(0).Item("Código Actividad").ToString
                End If

                ' Runs after the currency and exchange rate controls are set, so the totals are
                ' computed from the loaded values.
                Me.traertarifastotales()
                Dim vverClaveHacienda As String
                vverClaveHacienda = daTotal.Tables(0).Rows(0).Item("Consecutivo Hacienda").ToString
                ' A stored key of "0" means the invoice has no tax key yet, so the label stays
                ' hidden.
                If (vverClaveHacienda = "0") Then

                Else
                    Me.lblHacienda.Text = "Clave Tributación:" & System.Environment.NewLine() & vverClaveHacienda
                    Me.lblHacienda.Visible = True
                End If

                ' A customer discount is looked up only when the invoice carries an identification
                ' number.
                If vcedulaCliente = "" Then
                    'ESTO LO DEJO POR SI NO TIENE CEDULA AGREGADA EN LA FACTURA PV
                Else
                    Me.TraerDescuentoCliente(vcedulaCliente)
                End If


            End With
        Catch eTime As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()

        Catch eFault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()

        Catch eComm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()

        End Try

    End Sub


    ''' <summary>
    ''' Stops with the message from ValidarCampos when validation fails. Otherwise it saves the form
    ''' contents and reloads the payment method. The calls here are outside any Try, so service
    ''' errors propagate from the click handler.
    ''' </summary>
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click

        ValidarCampos()

        If Me.validacion = False Then
            MsgBox(Me.RspuestaValidacion)
            Return
        Else
        End If

        ' A blank name or the generic name saves the invoice as "CLIENTE GENERICO" with the
        ' identification type and number cleared.
        If Me.txtnombreCliente.Text = "" Or Me.txtnombreCliente.Text = "CLIENTE GENERICO" Then
            Me.txtnombreCliente.Text = "CLIENTE GENERICO"
            vcedulaTipo = ""
            vcedulaCliente = ""
        Else
        End If

        If Me.txtobservaciones.Text = "" Then
            Me.txtobservaciones.Text = "SIN OBSERVACIONES"

        Else
        End If

        'aqui crea la factura nueva
        vindFactNueva = "S"


        ' CInt on txtDocu.Text and on the plazo selection, and CDec on the exchange rate, throw if
        ' those controls do not hold numeric values.
        GuardarFacturaCompleta(CInt(Me.txtDocu.Text), Me.vverClaveHacienda, Me.vcedulaTipo, Me.vcedulaCliente, Me.txtsucursal.Text, Me.txtterminal.Text, VariablesLocales.UsuarioUbicacion.ToString, Me.txtnombreCliente.Text, CType(Me.txtCondicionVenta.SelectedValue, String), CInt(Me.txtplazocredito.SelectedValue), CType(Me.txtmedioPago.SelectedValue, String), CType(Me.txtmondeda.SelectedValue, String), CDec(Me.txttipocambio.Text), Me.txtobservaciones.Text, vindFactNueva, CType(Me.CBActividadEconomica.SelectedValue, String))
        ' Reads the saved invoice again using the user's own location rather than the location it
        ' was loaded with.
        Dim facturaPVFuncionaLINQ = FentabexToolsServiceClientInstance.Instancia.SelecttraerDatosVerFactura(VariablesLocales.id_cliente_ws, CInt(Me.txtDocu.Text), Me.txtsucursal.Text, Me.txtterminal.Text, VariablesLocales.UsuarioUbicacion.ToString)

        'para cargar el medio de pago ya seleccionado en el update de la factura
        If (facturaPVFuncionaLINQ.Tables.Count > 0 = True) AndAlso (facturaPVFuncionaLINQ.Tables(0).Rows.Count > 0 = True) Then
            Me.txtmedioPago.SelectedValue = facturaPVFuncionaLINQ.Tables(0).Rows(0).Item("id_medio_pago").ToString
        End If

    End Sub

End Class
