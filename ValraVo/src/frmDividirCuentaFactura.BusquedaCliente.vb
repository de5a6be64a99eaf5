Imports System.Windows.Forms
Imports Newtonsoft.Json
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Partial Public Class frmDividirCuentaFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Links the new invoice to the table through the remote service. It does so only when there is
    ''' a nonzero pending amount and the split flag is "S"; otherwise no call is made.
    ''' </summary>
    Private Function GuardarMesaFactura()
        ' The reference read from Instancia here is the one the catch blocks abort. The service
        ' call inside the inner Try reads Instancia again rather than using this local.
        Dim FentabexPV As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The function has no Return statement, so every path yields Nothing to a caller. Its
            ' effects are the service call, the message boxes, and closing or hiding the form.
            If montoPendienteNuevo <> 0 Then
                If vIndFacturaDividida = "S" Then

                    ' id_facturaPVNueva is filled by CargarEncabezadoFactura during load when the
                    ' service returns a positive header number. When that call returns zero or
                    ' less, the variable is not assigned there.
                    Dim idFactura = id_facturaPVNueva
                    Try
                        ' A False reply is treated as a server-side failure and closes this
                        ' window.
                        If Not FentabexToolsServiceClientInstance.Instancia.ProcesaMesasFacturasPV(id_cliente_ws, UsuarioUbicacion, id_mesa, idFactura, Usuario, ZonaHoraria) Then
                            MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                            Me.Close()
                        End If
                    Catch timeProblem As TimeoutException
                        ' On these failures the window is hidden, not closed as it is after a
                        ' False reply, so the form object stays loaded.
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                        Me.Hide()
                        ' After a timeout or communication error the channel may be faulted, and
                        ' closing it normally would throw. Abort releases it without that.
                        FentabexPV.Abort()
                    Catch stackProblem As FaultException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                        Me.Hide()
                        FentabexPV.Abort()
                    Catch commProblem As CommunicationException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                        Me.Hide()
                        FentabexPV.Abort()
                    End Try

                End If
            End If
        Catch timeProblem As TimeoutException
            ' The service call sits inside the inner Try, which handles these same three types
            ' first. This outer set only sees such exceptions if they are raised outside that
            ' block.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexPV.Abort()
        Catch stackProblem As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexPV.Abort()
        Catch commProblem As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexPV.Abort()
        End Try

    End Function

    ''' <summary>
    ''' It draws nothing itself, so the panel keeps its default appearance.
    ''' </summary>
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    ''' <summary>
    ''' Handles btnBuscarClientes. There are three paths: the generic customer, a current customer
    ''' with a nonzero fixed discount, and a current customer with no fixed discount.
    ''' </summary>
    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles btnBuscarClientes.Click
        ' Only this exact name takes the generic path. An empty box, as left by the form's Load,
        ' goes to the Else branch and its discount test.
        If txtnombreCliente.Text = "CLIENTE GENERICO" Then
            Dim frmBusquedaSolonombreCliente As New frmBusquedaClienteFactura
            ' ShowDialog blocks until the search form closes, so every value read from it below
            ' reflects what the user left there.
            frmBusquedaSolonombreCliente.ShowDialog()
            txtnombreCliente.Text = frmBusquedaSolonombreCliente.valueNombreCliente
            ' No identification type back from the search leaves the new invoice without a
            ' customer identification.
            If IsNothing(frmBusquedaSolonombreCliente.valuecoditipocedula) Then
                id_tipoidentificacion_nueva = ""
                identificacion_cliente_nueva = ""

            Else
                id_tipoidentificacion_nueva = frmBusquedaSolonombreCliente.valuecoditipocedula
                identificacion_cliente_nueva = frmBusquedaSolonombreCliente.valuecedulacliente
                'verificamos el disponible del credito del cliente.
                creditoClienteDisponible = IIf(frmBusquedaSolonombreCliente.valueMontoDisponibleCredito >= 0, True, False)

                ' Worked case: an available credit of 0 gives True and no check; -0.01 gives False
                ' and leads to the role test below.
                If creditoClienteDisponible = False Then

                    If ValidacionesCreditoFacturaActivas() AndAlso ((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or
                        (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02") Then
                        MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                        ' The Select below reads UsuarioRolAutorizador after this call. A value
                        ' other than "02" or "03" matches no Case, so the customer is kept.
                        SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")

                        Select Case UsuarioRolAutorizador
                            Case "02"
                                If VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "TODOS" Then

                                Else
                                    ' A rejected customer is cleared so the new invoice cannot
                                    ' carry it.
                                    txtnombreCliente.Text = ""
                                    id_tipoidentificacion_nueva = ""
                                    identificacion_cliente_nueva = ""
                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                    ' Leaving here skips copying the discount and email and leaves
                                    ' clienteBuscado unchanged.
                                    Exit Sub
                                End If
                            Case "03"
                                If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                    txtnombreCliente.Text = ""
                                    id_tipoidentificacion_nueva = ""
                                    identificacion_cliente_nueva = ""
                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                    Exit Sub
                                End If
                        End Select
                    End If
                End If
            End If

            '################################################################################
            '### INCLUIMOS EL DESCUENTO FIJO EN EL CLIENTE
            desc_fijo_cliente_nueva = frmBusquedaSolonombreCliente.desc_cliente
            ' These copies run whether or not an identification came back, so a customer without
            ' one still brings its discount and email.
            vCorreoCliente = frmBusquedaSolonombreCliente.valueCorreoCliente
        Else
            ' The string is converted to a number for the comparison, so this branch runs when the
            ' new invoice has a nonzero fixed discount.
            If Convert.ToDouble(desc_fijo_cliente_nueva) <> "0.000" Then
                If txtnombreCliente.Text = "" And desc_fijo_cliente_nueva.ToString = "" Then

                    ' This is the same search as the generic path, but here the discount and email
                    ' are copied before the credit check instead of after it.
                    Dim frmBusquedaSolonombreCliente As New frmBusquedaClienteFactura
                    frmBusquedaSolonombreCliente.ShowDialog()
                    txtnombreCliente.Text = frmBusquedaSolonombreCliente.valueNombreCliente
                    If IsNothing(frmBusquedaSolonombreCliente.valuecoditipocedula) Then
                        id_tipoidentificacion_nueva = ""
                        identificacion_cliente_nueva = ""

                    Else
                        id_tipoidentificacion_nueva = frmBusquedaSolonombreCliente.valuecoditipocedula
                        identificacion_cliente_nueva = frmBusquedaSolonombreCliente.valuecedulacliente
                    End If

                    '################################################################################
                    '### INCLUIMOS EL DESCUENTO FIJO EN EL CLIENTE
                    desc_fijo_cliente_nueva = frmBusquedaSolonombreCliente.desc_cliente
                    vCorreoCliente = frmBusquedaSolonombreCliente.valueCorreoCliente

                    'verificamos el disponible del credito del cliente.
                    creditoClienteDisponible = IIf(frmBusquedaSolonombreCliente.valueMontoDisponibleCredito >= 0, True, False)

                    ' Because the discount and email were already copied above, a rejection below
                    ' clears the name and identification but leaves those two set.
                    If creditoClienteDisponible = False Then

                        If ValidacionesCreditoFacturaActivas() AndAlso ((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or
                        (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02") Then
                            MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                            SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")

                            Select Case UsuarioRolAutorizador
                                Case "02"
                                    If VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "TODOS" Then

                                    Else
                                        txtnombreCliente.Text = ""
                                        id_tipoidentificacion_nueva = ""
                                        identificacion_cliente_nueva = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                                Case "03"
                                    If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                        txtnombreCliente.Text = ""
                                        id_tipoidentificacion_nueva = ""
                                        identificacion_cliente_nueva = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                            End Select
                        End If
                    End If

                Else
                    ' Reached when a customer with a fixed discount is already set. Answering Yes
                    ' closes this window and opens a fresh restaurant invoice form. Execution
                    ' still continues to the end of this handler.
                    If MessageBox.Show("Desea cambiar el cliente? - ya que el mismo cuenta con un descuento fijo y hay productos en la factura", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                        Me.Close()
                        ' UsuarioRolAutorizador is overwritten here, so a later Select Case on it
                        ' takes its "03" branch unless it is set again first.
                        UsuarioRolAutorizador = "03"

                        ' Show is not modal, so the new invoice form stays open after this window
                        ' closes and this handler finishes.
                        Dim frmFactura = New frmFacturaVentaRestau
                        frmFactura.Show()
                    End If
                End If

            Else
                ' No fixed discount on the current customer: search again.
                Dim frmBusquedaSolonombreCliente As New frmBusquedaClienteFactura
                ' With no fixed discount the customer is replaced without any confirmation, and
                ' the same credit and role checks as the generic path follow.
                frmBusquedaSolonombreCliente.ShowDialog()
                txtnombreCliente.Text = frmBusquedaSolonombreCliente.valueNombreCliente
                ' When no identification type comes back, the credit check is skipped, yet the
                ' discount and email below are still copied.
                If IsNothing(frmBusquedaSolonombreCliente.valuecoditipocedula) Then
                    id_tipoidentificacion_nueva = ""
                    identificacion_cliente_nueva = ""

                Else
                    id_tipoidentificacion_nueva = frmBusquedaSolonombreCliente.valuecoditipocedula
                    identificacion_cliente_nueva = frmBusquedaSolonombreCliente.valuecedulacliente

                    'verificamos el disponible del credito del cliente.
                    creditoClienteDisponible = IIf(frmBusquedaSolonombreCliente.valueMontoDisponibleCredito >= 0, True, False)
                    If creditoClienteDisponible = False Then

                        If ValidacionesCreditoFacturaActivas() AndAlso ((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or
                            (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02") Then
                            MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                            SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")

                            Select Case UsuarioRolAutorizador
                                Case "02"
                                    If VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "TODOS" Then

                                    Else
                                        txtnombreCliente.Text = ""
                                        id_tipoidentificacion_nueva = ""
                                        identificacion_cliente_nueva = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                                Case "03"
                                    If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                        txtnombreCliente.Text = ""
                                        id_tipoidentificacion_nueva = ""
                                        identificacion_cliente_nueva = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                            End Select
                        End If
                    End If
                End If

                '################################################################################
                '### INCLUIMOS EL DESCUENTO FIJO EN EL CLIENTE
                desc_fijo_cliente_nueva = frmBusquedaSolonombreCliente.desc_cliente
                vCorreoCliente = frmBusquedaSolonombreCliente.valueCorreoCliente

            End If
        End If

        ' Also reached after the change-customer question, whichever answer was given.
        clienteBuscado = True

    End Sub

    ''' <summary>
    ''' It has no Handles clause, so nothing in this file connects it to an event.
    ''' </summary>
    Private Sub txtbuscarClientes_Click_1(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Nothing is read back from this dialog. A customer created there still has to be picked with
    ''' the search button.
    ''' </summary>
    Private Sub btn_newcliente_Click(sender As Object, e As EventArgs) Handles btn_newcliente.Click
        Dim frmver As New frmVerClientesES
        frmver.ShowDialog()
    End Sub
    ''' <summary>
    ''' Only the new invoice's terms are edited here. The parent invoice's own values, which were
    ''' copied into these at load, stay unchanged.
    ''' </summary>
    Private Sub btnDetallesFacturaNueva_Click(sender As Object, e As EventArgs) Handles btnDetallesFacturaNueva.Click

        ' The dialog opens with the new invoice's current terms.
        Dim frmver As New frmDetallesGeneralesFactura With
        {
            .id_condicion_venta = id_condicion_venta_nueva,
            .plazo_credito = plazo_credito_nueva,
            .id_medio_pago = id_medio_pago_nueva,
            .id_moneda = id_moneda_nueva,
            .tipo_cambio = tipo_cambio_nueva,
            .ActividadEconomica = ActividadEconomica_nueva
        }
        ' ShowDialog blocks, so the copies below see the values exactly as the dialog left them.
        frmver.ShowDialog()

        ' The terms are copied back regardless of how the dialog was closed.
        id_condicion_venta_nueva = frmver.id_condicion_venta
        plazo_credito_nueva = frmver.plazo_credito
        id_medio_pago_nueva = frmver.id_medio_pago
        id_moneda_nueva = frmver.id_moneda
        tipo_cambio_nueva = frmver.tipo_cambio
        ActividadEconomica_nueva = frmver.ActividadEconomica

    End Sub


End Class
