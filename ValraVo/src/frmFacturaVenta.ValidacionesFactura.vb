' Validates the sale invoice form before saving it and before adding each product line, and checks
' the user's cash register through the web service client. Both validators reset and then fill
' shared flags and message fields, which the callers read right after the call. Emitting an
' invoice runs ValidarCampos, fills default customer and notes text, saves through
' GuardarFacturaCompleta, then reads the saved invoice back to refresh the payment method. The
' fixed client discount is added to the typed discount only once, tracked by vDescFijoAplicado.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Partial Public Class frmFacturaVenta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the discount text as it stood after the fixed client discount was added; Nothing means
    ''' the fixed discount has not been added to the current text yet.
    ''' </summary>
    Private vDescFijoAplicado As String = Nothing

    Private Sub txtdesccompra_TextChanged(sender As Object, e As EventArgs) Handles txtdesccompra.TextChanged
        ' Any edit that changes the discount away from the recorded text clears the marker, so the
        ' next product validation adds the fixed discount again.
        If txtdesccompra.Text <> vDescFijoAplicado Then vDescFijoAplicado = Nothing
    End Sub

    ''' <summary>
    ''' Returns the "respuestacaja" column of the first row of the first table. On a timeout, fault
    ''' or communication error it shows a message, hides the form, aborts the client and returns
    ''' Nothing.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim Result As String
        Try
            Dim clientCaja As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dataset As DataSet = New DataSet
            Result = clientCaja.ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria).Tables(0).Rows(0).Item("respuestacaja").ToString
        Catch ex As TimeoutException 'Problema con el TIEMPO de espera de la conexión.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.FaultException 'Problema con el Servidor Dase de Datos
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.CommunicationException 'Probelema de comunicación
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

        Return Result
    End Function

    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click
        'VALIDAR VARIBALES
        ValidarCampos()
        ' ValidarCampos leaves its result in validacion and RspuestaValidacion; a failure stops
        ' before anything is sent.
        If validacion = False Then
            MsgBox(RspuestaValidacion)
            Exit Sub
        End If

        'las factura de contado mandarla con la linea en blanco cuando no se ha ingresado nada
        If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
            txtnombreCliente.Text = "CLIENTE GENERICO"
            vcedulaTipo = ""
            vcedulaCliente = ""
        End If
        If txtobservaciones.Text = "" Then
            txtobservaciones.Text = "SIN OBSERVACIONES"
        End If
        vindFactNueva = "S"

        'Enviar Factura
        Call GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, VariablesLocales.MonedaGlobal, TipoCambioGlobla, CBActividadEconomica.SelectedValue, txtobservaciones.Text, vindFactNueva)
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        'traer datos de la factura para validar si crea o no
        Dim EditarFact As DataSet = client.SelecttraerDatosVerFactura(VariablesLocales.id_cliente_ws, txtDocu.Text, VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString)
        ' Only when the service returns a row for this document is the payment method set from the
        ' stored invoice.
        If EditarFact.Tables.Count > 0 AndAlso EditarFact.Tables(0).Rows.Count > 0 Then
            txtmedioPago.SelectedValue = EditarFact.Tables(0).Rows(0).Item("id_medio_pago").ToString
        End If
    End Sub

    ''' <summary>
    ''' Each failing check overwrites the message, so only the last failure is shown; with no
    ''' currency and a zero total, the user sees "Seleccionar un producto para Venta".
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""

        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If

        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ' Credit sales ("02") also need a term other than "0" and a registered client with an
        ' identification type.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then 'Condicion de Venta a cédito
            If Trim(txtplazocredito.SelectedValue.ToString = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If

        If Trim(txtCondicionVenta.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If

        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If

        'Validaciones para Pautas de Afiliados
        If lblAfiliado.Text <> String.Empty Then
            ' Affiliate term limit: a term longer than the affiliate's allowed days fails.
            If txtplazocredito.SelectedValue > vDiasAfiliado Then
                validacion = False
                RspuestaValidacion = "El plazo del crédito es mayor al asignado para el afilaido seleccionado"

            End If

            ' Example: total 50000 plus balance 30000 is 80000, which exceeds a limit of 70000, so
            ' validation fails. Only a blank total is guarded before conversion.
            If Trim(lbltotaltotal.Text) <> "" AndAlso Convert.ToDecimal(lbltotaltotal.Text) + vSaldoAfiliado > vLimiteAfiliado Then
                validacion = False
                RspuestaValidacion = "El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido"

            End If
        End If

    End Sub
    Private Sub ValidarCamposProducto()

        validacionPro = True
        RspuestaValidacionPro = ""

        'VALIDAR DESCUENTO/DESCRIPCION
        If (Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = ".") And desc_fijo_cliente = "" Then
            txtdesccompra.Text = "0"
        Else
            If desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then
                Dim vvalorev As Decimal
                ' Blank or "." counts as 0. With fixed "5.000" and typed "2", the text becomes
                ' "7.000" on the first call.
                vvalorev = IIf(txtdesccompra.Text.Trim = "" Or txtdesccompra.Text.Trim = ".", "0", txtdesccompra.Text.Trim)
                If vDescFijoAplicado Is Nothing Then txtdesccompra.Text = (CDec(desc_fijo_cliente) + vvalorev).ToString
                ' Recorded after the text is set, so the TextChanged handler does not clear it.
                ' Later calls see a non-Nothing marker and do not add the fixed discount again.
                vDescFijoAplicado = txtdesccompra.Text
            Else
                If Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = "." Then
                    txtdesccompra.Text = "0"
                End If
            End If
        End If

        'VALIDAR CAMPOS
        If Trim(txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If

        ' A blank or "." quantity defaults to 1.
        If Trim(txtCantidad.Text) = "" Or Trim(txtCantidad.Text) = "." Then
            txtCantidad.Text = 1
        End If

        ' A product line cannot be added without an assigned document number.
        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub

End Class
