' Validates the invoice header and the product-entry fields, applies the customer's fixed
' discount, and issues an invoice on the emit button. The emit handler runs ValidarCampos first
' and stops on the last failure message. Otherwise it normalizes the generic customer and the
' observations, saves the invoice through GuardarFacturaCompleta, and re-reads it from the local
' database. ValidarCamposProducto and the discount TextChanged handler share
' vDescuentoFijoAplicado, so the fixed discount is added once per edit of the discount text.
' validarCajaUsuario asks the remote service for the cashier/user state.
Imports FontAwesome.Sharp
Imports System.Windows.Forms
Imports System.Windows.Forms.ToolTip
Imports System.ServiceModel
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web
Imports System.Security.Cryptography.X509Certificates
Imports ValraVo.Negociolocal

Imports AccesoLocalDB.FentabexToolsServiceLocal
Imports AccesoLocalDB.DataSetFacturaLocal
Imports AccesoLocalDB.DataSetFacturaLocalTableAdapters
Imports System.Security.Cryptography


Partial Public Class frmFacturaRomanaLocal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the discount text produced by the last fixed-discount addition; Nothing means the
    ''' current text has not yet received the fixed discount.
    ''' </summary>
    Private vDescuentoFijoAplicado As String = Nothing

    ''' <summary>
    ''' Any edit that makes the text differ from the stored value clears the marker, so the next
    ''' product validation adds the fixed discount again on top of the user's new value.
    ''' </summary>
    Private Sub txtdesccompra_TextChanged(sender As Object, e As EventArgs) Handles txtdesccompra.TextChanged
        If txtdesccompra.Text <> vDescuentoFijoAplicado Then vDescuentoFijoAplicado = Nothing
    End Sub

    ''' <summary>
    ''' Returns the "respuestacaja" column of the first row of the first table the service sends
    ''' back. After a caught timeout, fault or communication error it shows a message, aborts the
    ''' shared client and returns Nothing.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim servidorFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim Verdatos As New DataSet
            Verdatos = servidorFentabex.ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            validarCajaUsuario = Verdatos.Tables(0).Rows(0)("respuestacaja").ToString
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            cliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el Servidor Dase de Datos : StackTrace")
            cliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema comunicación : commProblem")
            cliente.Abort()
        End Try

    End Function

    ''' <summary>
    ''' Validation runs before the generic-customer normalization, so the credit check still sees
    ''' the customer fields as entered.
    ''' </summary>
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click

        Me.ValidarCampos()
        If validacion = False Then
            MsgBox(RspuestaValidacion)
            Exit Sub
        End If

        ' A generic customer is sent with empty ID type and number.
        If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
            txtnombreCliente.Text = "CLIENTE GENERICO"
            vcedulaTipo = ""
            vcedulaCliente = ""

        End If

        If txtobservaciones.Text = "" Then
            txtobservaciones.Text = "SIN OBSERVACIONES"
        End If

        ' Marks the save as a new invoice.
        vindFactNueva = "S"

        Me.GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo,
                                  vcedulaCliente, UsuarioSucursal.ToString, UsuarioTerminal.ToString,
                                  UsuarioUbicacion.ToString,
                                  txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue,
                                  txtmedioPago.SelectedValue, MonedaGlobal, TipoCambioGlobla, txtobservaciones.Text, vindFactNueva, CBActividadEconomica.SelectedValue)

        ' Reloads the saved invoice by document, branch, terminal and location, and sets the
        ' payment method from the stored row when a row exists.
        Dim Var_local_ConsultaFacturas As New DataSet
        Var_local_ConsultaFacturas = New AccesoLocalDB.FentabexToolsServiceLocal().SelecttraerDatosVerFactura(VariablesLocales.id_cliente_ws, txtDocu.Text,
                    UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString)

        If Var_local_ConsultaFacturas.Tables.Count > 0 And Var_local_ConsultaFacturas.Tables(0).Rows.Count > 0 Then
            txtmedioPago.SelectedValue = Var_local_ConsultaFacturas.Tables(0).Rows(0)("id_medio_pago").ToString
        End If

    End Sub

    ''' <summary>
    ''' Each failing check overwrites RspuestaValidacion, so only the last failure is shown. With no
    ''' currency and no product, the message is "Seleccionar un producto para Venta".
    ''' </summary>
    Private Sub ValidarCampos()
        'Valida los Datos del Encabezado 
        validacion = True
        RspuestaValidacion = ""

        If (Trim(txtmondeda.SelectedValue.ToString = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If

        If (Trim(txtmedioPago.SelectedValue.ToString = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ' Sale condition "02" requires a credit term other than "0" and a customer with an ID
        ' type.
        If (Trim(txtCondicionVenta.SelectedValue.ToString = "02")) Then

            If (Trim(txtplazocredito.SelectedValue.ToString = "0")) Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If

            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If

        If (Trim(txtCondicionVenta.SelectedValue.ToString = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If


        'Valida si hay un producto en la venta
        If (Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If

        'Se valida si el plazo del crédito no es mayor a lo asignado, y/o si el monto de la factura más el saldo actual no sobrepasa el crédito permitido para el afiliado
        If lblAfiliado.Text <> String.Empty Then
            If txtplazocredito.SelectedValue > vDiasAfiliado Then
                validacion = False
                RspuestaValidacion = "El plazo del crédito es mayor al asignado para el afilaido seleccionado"
            End If

            If lbltotaltotal.Text <> "" AndAlso (Convert.ToDecimal(lbltotaltotal.Text) + vSaldoAfiliado) > vLimiteAfiliado Then
                validacion = False
                RspuestaValidacion = "El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido"
            End If
        End If

    End Sub

    Private Sub ValidarCamposProducto()
        'Valida Producto

        validacionPro = True
        RspuestaValidacionPro = ""

        'Esta IF es para incorporar un descuento fijo a cada cliente
        If (Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = ".") And desc_fijo_cliente = "" Then
            txtdesccompra.Text = "0"
        ElseIf desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then
            ' With a fixed discount of 5.000 and an entry of 2, the field becomes 7.000. The
            ' marker then equals the text, so a second validation does not add it again.
            If vDescuentoFijoAplicado Is Nothing OrElse txtdesccompra.Text <> vDescuentoFijoAplicado Then
                Dim valor1 As Decimal = IIf(txtdesccompra.Text.Trim() = "" Or txtdesccompra.Text.Trim() = ".", "0", txtdesccompra.Text.Trim())
                txtdesccompra.Text = (CDec(desc_fijo_cliente) + valor1).ToString
                ' The marker is set after the text change because the TextChanged handler has just
                ' cleared it.
                vDescuentoFijoAplicado = txtdesccompra.Text
            End If
        ElseIf (Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = ".") Then
            txtdesccompra.Text = "0"
        End If


        If (Trim(txtcodpro.Text) = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If

        ' An empty quantity or "." defaults to 1 and does not fail validation.
        If (Trim(txtCantidad.Text) = "" Or Trim(txtCantidad.Text) = ".") Then
            txtCantidad.Text = 1
        End If

        If (Trim(txtDocu.Text) = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub

End Class
