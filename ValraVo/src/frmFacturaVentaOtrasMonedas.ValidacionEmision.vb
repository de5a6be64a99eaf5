' Validates and issues an invoice in a chosen currency, and checks each product line before it is
' added. btnEmitir_Click runs ValidarCampos first, stops on the message it leaves, fills default
' customer and notes, saves the invoice, then reloads the payment method from the stored record.
' ValidarCamposProducto normalises the discount and quantity boxes. It adds the customer's fixed
' discount at most once, using vDescuentoFijoAplicado, which the discount box's TextChanged
' handler clears whenever the user edits the box.
Imports System.Security
Imports System.Data.SqlClient
Imports System.Data.Sql
Partial Public Class frmFacturaVentaOtrasMonedas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the discount text last written after adding the customer's fixed discount; Nothing
    ''' means the current box text does not yet include that discount.
    ''' </summary>
    Private vDescuentoFijoAplicado As String = Nothing

    Private Sub txtdesccompra_TextChanged(sender As Object, e As EventArgs) Handles txtdesccompra.TextChanged
        ' Any text other than the stored sum means the user changed the box, so the fixed discount
        ' must be added again on the next product validation.
        If txtdesccompra.Text <> vDescuentoFijoAplicado Then vDescuentoFijoAplicado = Nothing
    End Sub

    ''' <summary>
    ''' Reads the "respuestacaja" column of the first row of the service's first table for the
    ''' current user, cashier and time zone.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim res As String
        Dim cliente_ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            res = FentabexToolsServiceClientInstance.Instancia.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria).Tables(0).Rows(0).Item("respuestacaja").ToString
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente_ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente_ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente_ws.Abort()
        End Try
        Return res
    End Function
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click
        ValidarCampos()
        ' RspuestaValidacion holds the message of the last rule that failed, since ValidarCampos
        ' overwrites it on each failure.
        If validacion = False Then
            MsgBox(RspuestaValidacion)
            Exit Sub
        End If
        ' An empty or generic name is saved as the generic customer with no identification, so a
        ' previously selected customer's ID is not sent.
        If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
            txtnombreCliente.Text = "CLIENTE GENERICO"
            vcedulaTipo = ""
            vcedulaCliente = ""
        End If
        If txtobservaciones.Text = "" Then
            txtobservaciones.Text = "SIN OBSERVACIONES"
        End If
        ' "S" is passed to GuardarFacturaCompleta to mark this save as a new invoice.
        vindFactNueva = "S"
        GuardarFacturaCompleta(Me.txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString,
                               txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, txttipocambio.Text, CBActividadEconomica.SelectedValue, txtobservaciones.Text,
                               vindFactNueva)
        ' After saving, the stored invoice is read back and its payment method replaces the form's
        ' selection when at least one row is returned.
        Dim resultadoConDatosFact As DataSet = FentabexToolsServiceClientInstance.Instancia.SelecttraerDatosVerFactura(id_cliente_ws, Me.txtDocu.Text, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString)
        If resultadoConDatosFact.Tables.Count > 0 And resultadoConDatosFact.Tables(0).Rows.Count > 0 Then
            txtmedioPago.SelectedValue = resultadoConDatosFact.Tables(0).Rows(0).Item("id_medio_pago").ToString
        End If

    End Sub
    Private Sub ValidarCampos()
        ' Starts valid each call; checks run in order and each failure overwrites the message, so
        ' a later failing check decides what the user sees.
        validacion = True
        RspuestaValidacion = ""
        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If
        If Trim(txtmedioPago.SelectedValue.ToString() = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If
        ' Credit sales need a term other than "0" and a customer with an identification type, so
        ' typing a name alone does not pass.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then 'condición Crédito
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
            'valida para si es Credito se valide los dias asignados para credito(DiasAfiliado) al selecionado
            If txtplazocredito.SelectedValue > vDiasAfiliado Then
                validacion = False
                RspuestaValidacion = "El plazo del crédito es mayor al asignado para el afilaido seleccionado"
            End If
            ' With total 50000, balance 20000 and limit 60000, the sum is 70000, which is over the
            ' limit, so the invoice is rejected.
            If lbltotaltotal.Text <> "" AndAlso Convert.ToDecimal(lbltotaltotal.Text) + vSaldoAfiliado > vLimiteAfiliado Then
                validacion = False
                RspuestaValidacion = "El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido"
            End If
        End If
    End Sub
    Private Sub ValidarCamposProducto()
        validacionPro = True
        RspuestaValidacionPro = ""
        ' With no fixed discount, an empty or "." box becomes 0. With a fixed discount of "5.000"
        ' and a typed 2, the box becomes 7.000 and is stored. A later validation sees 7.000
        ' unchanged, so 5 is not added again.
        If (Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = ".") And desc_fijo_cliente = "" Then
            txtdesccompra.Text = "0"
        ElseIf desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then
            ' An empty or "." typed discount counts as 0 before the customer's fixed discount is
            ' added. A box that still holds the sum from an earlier validation is left as it is.
            If vDescuentoFijoAplicado Is Nothing OrElse txtdesccompra.Text <> vDescuentoFijoAplicado Then
                Dim vtmpPorcDesc As Decimal = IIf(txtdesccompra.Text.Trim = "" Or txtdesccompra.Text.Trim = ".", "0", txtdesccompra.Text.Trim)
                txtdesccompra.Text = (CDec(desc_fijo_cliente) + vtmpPorcDesc).ToString
                vDescuentoFijoAplicado = txtdesccompra.Text
            End If
        ElseIf Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = "." Then
            txtdesccompra.Text = "0"
        End If

        If Trim(txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If
        'valida que no venga vacío o que quede la caja vacía
        If Trim(txtCantidad.Text) = "" Or Trim(txtCantidad.Text) = "." Then
            ' A blank quantity defaults to one unit rather than failing validation.
            txtCantidad.Text = 1
        End If

        ' An invoice number is required before any product line can be added.
        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If
    End Sub

End Class
