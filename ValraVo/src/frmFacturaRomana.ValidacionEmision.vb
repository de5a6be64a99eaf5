' Validates and issues an invoice from this form, and prepares each product line before it is
' added. The emit button runs the invoice-level checks, fills default client and remarks values,
' saves the whole invoice through the remote service, and then reloads the saved record to sync
' the payment-method combo. The product check adds the client's fixed discount to the typed
' discount. It uses vDescuentoFijoAplicado together with the discount box's TextChanged handler,
' so the fixed discount is added only once per edit.
Imports System.ServiceModel
Imports FontAwesome.Sharp
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports ValraVo.WSwolkPV
Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices
Imports System.Data.SqlTypes
Imports System.Drawing.Printing
Imports Fentabex.BaseDeDatosLocal
Imports System.Windows.Forms
Imports System.Drawing.Imaging

Partial Public Class frmFacturaRomana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the discount text produced by the last fixed-discount addition; Nothing means the
    ''' box's current value does not yet include the fixed discount.
    ''' </summary>
    Private vDescuentoFijoAplicado As String = Nothing

    Private Sub txtdesccompra_TextChanged(sender As Object, e As EventArgs) Handles txtdesccompra.TextChanged
        ' Any edit that makes the text differ from the stored value clears the marker, so the next
        ' product check adds the fixed discount again on top of the new value.
        If txtdesccompra.Text <> vDescuentoFijoAplicado Then vDescuentoFijoAplicado = Nothing
    End Sub

    ''' <summary>
    ''' Returns the "respuestacaja" value from the first row, or Nothing when a timeout, fault or
    ''' communication error was caught; in those cases the form is hidden and the shared client is
    ''' aborted, and any other exception reaches the caller.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim vconfirmacionUS As String
        Dim DS As New DataSet
        Dim consulta = FentabexToolsServiceClientInstance.Instancia
        Try
            DS = FentabexToolsServiceClientInstance.Instancia.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)
            vconfirmacionUS = DS.Tables(0).Rows(0).Item("respuestacaja").ToString
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            consulta.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            consulta.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            consulta.Abort()
        End Try
        Return vconfirmacionUS
    End Function

    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click

        ValidarCampos()

        ' ValidarCampos overwrites the message on each failed check, so only the last failing rule
        ' is shown.
        If validacion = False Then
            MsgBox(RspuestaValidacion)
            Exit Sub
        End If
        ' A blank name is treated as the generic client, and its identification fields are cleared
        ' so no registered client is saved with it.
        If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
            txtnombreCliente.Text = "CLIENTE GENERICO"
            vcedulaTipo = ""
            vcedulaCliente = ""
        End If
        If txtobservaciones.Text = "" Then
            txtobservaciones.Text = "SIN OBSERVACIONES"
        End If

        vindFactNueva = "S" 'ind_facto_nueva

        GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, UsuarioSucursal.ToString(), UsuarioTerminal.ToString(), UsuarioUbicacion.ToString(), txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, MonedaGlobal, CBActividadEconomica.SelectedValue, TipoCambioGlobla, txtobservaciones.Text, vindFactNueva)

        'ACTUALIZA EL MEDIO DE PAGO POR SI EL COMBO BOX NO ENCONTRABA ALGO CORRECTO
        Dim ds As DataSet
        ' Reads the invoice back after saving so the payment combo shows the value actually
        ' stored, not whatever the combo had selected.
        ds = FentabexToolsServiceClientInstance.Instancia.SelecttraerDatosVerFactura(id_cliente_ws, CInt(txtDocu.Text), UsuarioSucursal.ToString(), UsuarioTerminal.ToString(), UsuarioUbicacion.ToString())

        If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
            txtmedioPago.SelectedValue = ds.Tables(0).Rows(0).Item("id_medio_pago").ToString

        End If

    End Sub
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""
        ' The comparison runs before Trim, so the trimmed Boolean text is what the If tests.
        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If

        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ' Condition "02" needs a credit term and a registered client, shown by a non-empty
        ' identification type.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then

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

        If lblAfiliado.Text <> String.Empty Then
            ' For an affiliate, the term may not exceed the affiliate's days; for example, a term
            ' of 60 against 30 allowed days fails.
            If txtplazocredito.SelectedValue > vDiasAfiliado Then
                validacion = False
                RspuestaValidacion = "El plazo del crédito es mayor al asignado para el afilaido seleccionado"
            End If

            ' Example: a total of 50000 plus a balance of 30000 is 80000, which exceeds a limit of
            ' 70000, so validation fails.
            If lbltotaltotal.Text <> "" AndAlso Convert.ToDecimal(lbltotaltotal.Text) + vSaldoAfiliado > vLimiteAfiliado Then
                validacion = False
                RspuestaValidacion = "El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido"
            End If
        End If

    End Sub
    Private Sub ValidarCamposProducto()
        validacionPro = True
        RspuestaValidacionPro = ""

        ' With no fixed client discount and no typed value, the discount defaults to zero.
        If Trim(txtdesccompra.Text) = "" And desc_fijo_cliente = "" Then
            txtdesccompra.Text = "0"
        ElseIf desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then
            ' Example: with a fixed discount of "5.000" and "2" typed, the box becomes "7.000"; on
            ' a later check the text equals the marker, so 5 is not added again.
            If vDescuentoFijoAplicado Is Nothing OrElse txtdesccompra.Text <> vDescuentoFijoAplicado Then
                Dim Descn As Decimal = CDec(IIf(txtdesccompra.Text.Trim() = "", "0", txtdesccompra.Text.Trim()))
                txtdesccompra.Text = (CDec(desc_fijo_cliente) + Descn).ToString
                ' This must follow the assignment above, because setting Text fires TextChanged,
                ' which clears the marker while the new text differs from it.
                vDescuentoFijoAplicado = txtdesccompra.Text
            End If
        ElseIf Trim(txtdesccompra.Text) = "" Then
            txtdesccompra.Text = "0"
        End If

        If Trim(txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If


        ' An empty quantity defaults to one and does not fail validation.
        If Trim(txtCantidad.Text) = "" Then
            txtCantidad.Text = 1
        End If


        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If


    End Sub
End Class
