' Issues a sale invoice from this form. The emit button runs the header checks, saves the full
' invoice only when they pass, and then reads it back from the web service to refresh the payment
' method shown. The checks report through form-level flags and messages (validacion with
' RspuestaValidacion, and validacionPro with RspuestaValidacionPro). Each validating method resets
' its pair first and then overwrites it at every failing check. The product-line check fills in
' defaults and adds the customer's fixed discount, remembering the result so it is not added
' twice.
Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports FontAwesome.Sharp
Imports Newtonsoft.Json

Partial Public Class frmFacturaVentaGrande
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Asks the service for the current user's cash-register status in the local time zone and
    ''' returns the respuestacaja column of the first row. On a timeout, fault or communication
    ''' error it shows a message, and the function then returns Nothing.
    ''' </summary>
    Private Function validarCajaUsuario() As String

        Dim objWebService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim usuarioRS As DataSet
        Dim Usuario, respuestaCaja As String

        Try
            usuarioRS = New DataSet
            usuarioRS = FentabexToolsServiceClientInstance.Instancia.ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            respuestaCaja = usuarioRS.Tables(0).Rows(0).Item("respuestacaja").ToString()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Abort drops the shared client's channel at once instead of closing it gracefully,
            ' because a faulted WCF channel cannot be closed normally.
            objWebService.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            objWebService.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            objWebService.Abort()
        End Try

        Return respuestaCaja

    End Function

    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click
        Dim rsTiqueteHacienda As DataSet
        Dim estadoHacienda As String
        Dim EstadoHac As String

        ' When several checks fail, only the message of the last failing check is shown.
        ValidarCampos()
        If (validacion = False) Then
            MsgBox(RspuestaValidacion)
        Else
            ' An empty or generic name becomes the generic customer, and the identification type
            ' and number are cleared, so the invoice is saved without a registered client.
            If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
                txtnombreCliente.Text = "CLIENTE GENERICO"
                vcedulaTipo = ""
                vcedulaCliente = ""
            End If
            If (txtobservaciones.Text = "") Then txtobservaciones.Text = "SIN OBSERVACIONES"

            vindFactNueva = "S"

            GuardarFacturaCompleta(CInt(txtDocu.Text), vverClaveHacienda, vcedulaTipo, vcedulaCliente, VariablesLocales.UsuarioSucursal.ToString(), VariablesLocales.UsuarioTerminal.ToString(), VariablesLocales.UsuarioUbicacion.ToString(), txtnombreCliente.Text, CStr(txtCondicionVenta.SelectedValue), CInt(txtplazocredito.SelectedValue), CStr(txtmedioPago.SelectedValue), VariablesLocales.MonedaGlobal, CDec(TipoCambioGlobla), txtobservaciones.Text, vindFactNueva, CStr(CBActividadEconomica.SelectedValue))

            ' Reloads the saved invoice by document number, branch, terminal and location. If a
            ' row comes back, its id_medio_pago is selected again in the payment-method combo.
            rsTiqueteHacienda = FentabexToolsServiceClientInstance.Instancia.SelecttraerDatosVerFactura(VariablesLocales.id_cliente_ws,
                                                                                                    CInt(txtDocu.Text),
                                                                                                    VariablesLocales.UsuarioSucursal.ToString(),
                                                                                                    VariablesLocales.UsuarioTerminal.ToString(),
                                                                                                    VariablesLocales.UsuarioUbicacion.ToString())

            If rsTiqueteHacienda.Tables.Count > 0 AndAlso rsTiqueteHacienda.Tables(0).Rows.Count > 0 Then
                txtmedioPago.SelectedValue = rsTiqueteHacienda.Tables(0).Rows(0).Item("id_medio_pago").ToString()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The checks run in a fixed order and each failure replaces the message. For example, no
    ''' currency plus a total of "0" ends with "Seleccionar un producto para Venta".
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""

        If (Trim(txtmondeda.SelectedValue.ToString() = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If

        If (Trim(txtmedioPago.SelectedValue.ToString() = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ' Condition "02" also requires a credit term other than "0" and a client that has an
        ' identification type.
        If (Trim(txtCondicionVenta.SelectedValue.ToString() = "02")) Then

            If (Trim(txtplazocredito.SelectedValue.ToString() = "0")) Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If

            If (Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "")) Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If

        End If

        If (Trim(txtCondicionVenta.SelectedValue.ToString() = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If

        If (Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If

        ' Affiliate limits apply only while the affiliate label has text. For example, a total of
        ' 500 plus a balance of 800 against a limit of 1000 gives 1300, which fails.
        If (lblAfiliado.Text <> String.Empty) Then
            If (txtplazocredito.SelectedValue > vDiasAfiliado) Then
                validacion = False
                RspuestaValidacion = "El plazo del crédito es mayor al asignado para el afilaido seleccionado"
            End If
            If (Trim(lbltotaltotal.Text) <> "" AndAlso Convert.ToDecimal(lbltotaltotal.Text) + vSaldoAfiliado > vLimiteAfiliado) Then
                validacion = False
                RspuestaValidacion = "El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido"
            End If

        End If

    End Sub

    ''' <summary>
    ''' Holds the discount text produced by the last addition of the client's fixed discount.
    ''' Nothing means the fixed discount has not yet been applied to the current value.
    ''' </summary>
    Private vDescuentoFijoAplicado As String = Nothing

    Private Sub txtdesccompra_TextChanged(sender As Object, e As EventArgs) Handles txtdesccompra.TextChanged
        ' Any edit away from the applied value clears the marker, so the next product check adds
        ' the fixed discount again.
        If txtdesccompra.Text <> vDescuentoFijoAplicado Then vDescuentoFijoAplicado = Nothing
    End Sub

    Private Sub ValidarCamposProducto()
        validacionPro = True
        RspuestaValidacionPro = ""

        If (Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = ".") And desc_fijo_cliente = "" Then
            txtdesccompra.Text = "0"
        ElseIf desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then
            ' Adds the fixed discount on top of what the user typed, once per resulting value. For
            ' example, a fixed "5.000" plus a typed "2" gives "7.000", which is then stored so
            ' re-validating leaves it alone.
            If vDescuentoFijoAplicado Is Nothing OrElse txtdesccompra.Text <> vDescuentoFijoAplicado Then
                Dim desc_nuevo_pro As Decimal = IIf(txtdesccompra.Text.Trim = "" Or txtdesccompra.Text.Trim = ".", "0", txtdesccompra.Text.Trim)
                txtdesccompra.Text = (CDec(desc_fijo_cliente) + desc_nuevo_pro).ToString()
                vDescuentoFijoAplicado = txtdesccompra.Text
            End If
        ElseIf (Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = ".") Then
            txtdesccompra.Text = "0"
        End If

        If (Trim(txtcodpro.Text) = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If

        ' A blank or lone "." quantity defaults to 1 instead of failing.
        If (Trim(txtCantidad.Text) = "" Or Trim(txtCantidad.Text) = ".") Then
            txtCantidad.Text = 1
        End If

        ' Without a document number the line cannot belong to an invoice, so adding the product is
        ' blocked.
        If (Trim(txtDocu.Text) = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub

End Class
