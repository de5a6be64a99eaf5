' Validates and issues a sale invoice from the form, and prepares product-line input before it is
' added. The emit button runs ValidarCampos, which sets the shared validacion and
' RspuestaValidacion fields, and only saves through GuardarFacturaCompleta when every check
' passes. It then reads the saved invoice back from the local store to refresh the payment method.
' ValidarCamposProducto works the same way through validacionPro and RspuestaValidacionPro, and
' adds the client's fixed discount to the typed discount. The field vDescuentoFijoAplicado and the
' TextChanged handler keep that discount from being added twice.
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.Web.Script.Serialization
Imports System.Drawing.Image
Imports Newtonsoft.Json
Imports FontAwesome.Sharp

Partial Public Class frmFacturaVentalLocal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Discount text produced the last time the fixed client discount was added; Nothing means the
    ''' current text does not yet include it.
    ''' </summary>
    Private vDescuentoFijoAplicado As String = Nothing

    ''' <summary>
    ''' Any edit that makes the text differ from the stored result clears the marker, so the next
    ''' product validation adds the fixed discount again.
    ''' </summary>
    Private Sub txtdesccompra_TextChanged(sender As Object, e As EventArgs) Handles txtdesccompra.TextChanged
        If txtdesccompra.Text <> vDescuentoFijoAplicado Then vDescuentoFijoAplicado = Nothing
    End Sub

    ''' <summary>
    ''' Asks the remote service for the user's cash-box status and returns the "respuestacaja"
    ''' column of the first row of its first table as text.
    ''' </summary>
    Private Function validarCajaUsuario() As String

        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim saldoCaja As String

        ' On a timeout, fault or communication error the user sees a message, the client from
        ' FentabexToolsServiceClientInstance.Instancia is aborted and Nothing is returned. Any
        ' other exception reaches the caller.
        Try
            Dim clienteCaja As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ListaDatosDataSet As New DataSet

            saldoCaja = clienteCaja.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria).Tables(0).Rows(0)("respuestacaja").ToString
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            client.Abort()
        End Try

        Return saldoCaja
    End Function

    ''' <summary>
    ''' Emits the invoice only when ValidarCampos passes; otherwise it shows the single message left
    ''' by the last failing check.
    ''' </summary>
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click
        ValidarCampos()


        If validacion = False Then
            MsgBox(RspuestaValidacion)

            Exit Sub
        Else
            ' A blank or generic client name is saved as "CLIENTE GENERICO" with empty ID type and
            ' number, so no registered client is attached.
            If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
                txtnombreCliente.Text = "CLIENTE GENERICO"
                vcedulaTipo = ""
                vcedulaCliente = ""
            End If


            If txtobservaciones.Text = "" Then
                Me.txtobservaciones.Text = "SIN OBSERVACIONES"
            End If
            ' "S" is passed to the save routine to mark the invoice as new.
            vindFactNueva = "S"

            GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, MonedaGlobal, TipoCambioGlobla, txtobservaciones.Text, vindFactNueva, CBActividadEconomica.SelectedValue)

            Dim accesoLocal As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim ListaDatosDataSet As DataSet
            ' Reads the invoice back by client, document number, branch, terminal and location;
            ' the payment method is updated only when a row comes back.
            ListaDatosDataSet = accesoLocal.SelecttraerDatosVerFactura(id_cliente_ws, txtDocu.Text, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString)


            If ListaDatosDataSet.Tables.Count > 0 AndAlso ListaDatosDataSet.Tables(0).Rows.Count > 0 Then

                Me.txtmedioPago.SelectedValue = ListaDatosDataSet.Tables(0).Rows(0)("id_medio_pago").ToString
            End If


        End If
    End Sub

    ''' <summary>
    ''' Every check runs in order and a later failure overwrites an earlier message, so only the
    ''' last failing condition is reported.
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

        ' Condition "02" requires a credit term other than "0" and a registered client with an ID
        ' type.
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


        ' A non-empty affiliate label adds the affiliate's day and credit limits.
        If lblAfiliado.Text <> String.Empty Then

            If txtplazocredito.SelectedValue > vDiasAfiliado Then

                validacion = False

                RspuestaValidacion = "El plazo del crédito es mayor al asignado para el afilaido seleccionado"

            End If

            ' Example: total 500 plus affiliate balance 300 is 800, which exceeds a limit of 700
            ' and fails; a blank total skips this check.
            If Me.lbltotaltotal.Text <> "" AndAlso Convert.ToDecimal(Me.lbltotaltotal.Text) + vSaldoAfiliado > vLimiteAfiliado Then

                validacion = False

                RspuestaValidacion = "El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido"

            End If

        End If

    End Sub

    Private Sub ValidarCamposProducto()

        validacionPro = True

        RspuestaValidacionPro = ""

        ' With no fixed client discount, a blank or lone "." discount becomes "0"; a fixed
        ' discount of "" or "0.000" takes the Else branch.
        If (Trim(Me.txtdesccompra.Text) = "" Or Trim(Me.txtdesccompra.Text) = ".") And desc_fijo_cliente = "" Then
            Me.txtdesccompra.Text = "0"
        ElseIf desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then


            ' Example: fixed "5.000" and typed "2" give "7.000", which is stored, so a later call
            ' with text still "7.000" adds nothing.
            If vDescuentoFijoAplicado Is Nothing OrElse Me.txtdesccompra.Text <> vDescuentoFijoAplicado Then
                Dim vdescuentoProducto As Decimal = IIf(Me.txtdesccompra.Text.Trim = "" Or Me.txtdesccompra.Text.Trim = ".", "0", Me.txtdesccompra.Text.Trim)
                Me.txtdesccompra.Text = (CDec(desc_fijo_cliente) + vdescuentoProducto).ToString
                ' Set after the text change, because the TextChanged handler clears the marker
                ' when the new text differs from the old value.
                vDescuentoFijoAplicado = Me.txtdesccompra.Text
            End If

        Else
            If Trim(Me.txtdesccompra.Text) = "" Or Trim(Me.txtdesccompra.Text) = "." Then
                Me.txtdesccompra.Text = "0"
            End If

        End If


        If Trim(Me.txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If

        ' A blank or "." quantity defaults to 1 instead of failing.
        If Trim(Me.txtCantidad.Text) = "" Or Trim(Me.txtCantidad.Text) = "." Then
            Me.txtCantidad.Text = 1
        End If

        If Trim(Me.txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"

        End If


    End Sub


End Class
