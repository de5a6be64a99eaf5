' Emits a supplier credit note from this form. The emit button either asks the shared web service
' client to create the note for an existing document or saves a complete new document, after
' checking the user's cash register and the form fields. ValidarCampos reports through the form
' fields validacion and RspuestaValidacion, which the caller reads right after calling it. Helper
' routines load the reason combo, delete an unfinished note and fetch exchange rates through the
' same client instance; on timeout, fault or communication errors they hide the form and abort
' that client. Choosing a currency reloads the rate, and the rate's text change recalculates
' totals in other currencies.
Imports System.ServiceModel
Imports FontAwesome.Sharp

Partial Public Class frmNCProveedorVer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two paths depend on vISNCNueva. For an existing document, the checks run in order: branch
    ''' and terminal, register state, then fields; only then is ProcesoNCProveedores called. For a
    ''' new document, only the field check runs before GuardarFacturaCompleta saves the whole
    ''' document.
    ''' </summary>
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click

        If vISNCNueva = False Then
            ' A mismatch on either the branch or the terminal stops the flow, so both must equal
            ' the logged-in user's values.
            If txtsucursal.Text <> VariablesLocales.UsuarioSucursal Or txtterminal.Text <> VariablesLocales.UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de credito y enviarla a Hacienda")
                Exit Sub
            End If

            Dim resultadoCaja As String = ""
            ' Only "CIERRE DIARIO", "CERRADA" and no result, after a failed call, stop the flow;
            ' any other result lets the credit note go ahead.
            resultadoCaja = Utils.validarCajaUsuario()
            ' Nothing comes back when the register check itself failed, so the flow stops here
            ' without a message of its own.
            If resultadoCaja Is Nothing Then Exit Sub


            If resultadoCaja = "CIERRE DIARIO" Then


                If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", vbYesNo) = MsgBoxResult.Yes Then
                    Dim frm As New frmCierreCajaUsuario
                    frm.ShowDialog()
                End If
                ' The form is disposed whether the user answers Yes or No, so no note is emitted
                ' in this session while daily closing is pending.
                Dispose()
                Exit Sub
            ElseIf resultadoCaja = "CERRADA" Then


                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                Dim frm As New frmAperturaCaja
                frm.ShowDialog()
                Dispose()
                Exit Sub
            End If


            ' This call resets validacion and RspuestaValidacion, so it must run before they are
            ' read.
            ValidarCampos()

            If validacion = False Then
                MsgBox(RspuestaValidacion)
                Exit Sub
            End If




            Dim respuestaSP As Integer
            ' The reason sent is the combo's value member, id_codigo_referencia, loaded by
            ' CargarMotivosNC. The integer returned encodes the outcome.
            respuestaSP = FentabexToolsServiceClientInstance.Instancia.ProcesoNCProveedores(VariablesLocales.id_cliente_ws, txtDocu.Text, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, txtFormaPago.Text, CBMotivosNC.SelectedValue, txtobservacionNC.Text, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

            ' Worked cases: -1 shows the error and closes the form; 0 means the document already
            ' has a cancellation note and the form stays open; 57 becomes note number 57 in
            ' txt_n_nc.
            If respuestaSP < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
                Exit Sub
            ElseIf respuestaSP = 0 Then
                MsgBox("MENSAJE: Factura ya tiene NC de anulación")
                Exit Sub
            End If
            vIdNotaCredito = respuestaSP
            txt_n_nc.Text = vIdNotaCredito
            MsgBox("MENSAJE: Procesado Exitosamente")

            ' These reloads run only after the new note id is stored in vIdNotaCredito and
            ' txt_n_nc.
            CargarHistoricoPagos()


            traerDatosVerFactura()

            ' Resulting buttons by regime: "SimplificadoSinHacienda" enables only email;
            ' "SimplificadoConHacienda" enables both; any other value enables only the Hacienda
            ' send button.
            If VariablesLocales.UsuarioRegimen <> "SimplificadoSinHacienda" Then
                btEnviarHacienda.Enabled = True
            End If

            If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" Then
                btnenviaremail.Enabled = True
            End If

        Else
            ValidarCampos()

            If validacion = False Then
                MsgBox(RspuestaValidacion)
                Exit Sub
            End If
            ' The "S" flag goes to GuardarFacturaCompleta as its last argument.
            vindFactNueva = "S"
            GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, txttipocambio.Text, txtobservacionNC.Text, vindFactNueva)

        End If
    End Sub
    ''' <summary>
    ''' Every check runs, and each failure overwrites the message. The message shown is therefore
    ''' from the last failing check. If both currency and the money-out form are missing, the user
    ''' sees only the money-out message.
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""
        ' Each condition is the comparison inside Trim; Trim turns the Boolean into its text and
        ' If turns it back, so the result is the comparison's value. "-" marks the placeholder
        ' entry with no selection.
        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If
        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ' Condition "02" is the only one that requires a credit term other than "0" and a
        ' registered client.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then
            If Trim(txtplazocredito.SelectedValue.ToString = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If

            ' The client counts as missing if either the name box or vcedulaTipo is empty.
            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If

        End If
        If Trim(txtCondicionVenta.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If


        ' Only the exact texts "", "0" and "0.00" count as no product selected.
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0" Or lbltotaltotal.Text = "0.00") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If
        If Trim(CBMotivosNC.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un motivo para la Nota Credito"
        End If
        If Trim(txtobservacionNC.Text = "") Then
            validacion = False
            RspuestaValidacion = "Debe indicar la razón de la creación de la nota de crédito"
        End If
        ' As the last check, this message wins whenever this field is unset.
        If Trim(txtFormaPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de salida de dinero para la Nota Credito (Devolución)"
        End If
    End Sub
    ''' <summary>
    ''' CargarMotivosNC binds the first table from SelectMotivosNC, showing codigo_referencia and
    ''' storing id_codigo_referencia as the value that ValidarCampos checks and the emit handler
    ''' sends.
    ''' </summary>
    Sub CargarMotivosNC()
        Dim cliente As WSwolkPV.FentabexToolsServiceClient
        cliente = FentabexToolsServiceClientInstance.Instancia

        Try


            Dim cliente1 As WSwolkPV.FentabexToolsServiceClient
            cliente1 = FentabexToolsServiceClientInstance.Instancia

            Dim dsReporte As New DataSet
            dsReporte = cliente1.SelectMotivosNC()
            CBMotivosNC.DataSource = dsReporte.Tables(0)
            CBMotivosNC.DisplayMember = "codigo_referencia"
            CBMotivosNC.ValueMember = "id_codigo_referencia"


        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Aborting affects the shared instance that the other service calls in this form also
            ' use.
            cliente.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this handler must stay above
            ' the generic communication handler.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' The delete request is sent only when txt_n_nc holds a note number; an empty box shows a
    ''' message and makes no call.
    ''' </summary>
    Sub EliminarNCSinTerminar()

        Dim cliente As WSwolkPV.FentabexToolsServiceClient
        cliente = FentabexToolsServiceClientInstance.Instancia

        Try


            Dim cliente1 As WSwolkPV.FentabexToolsServiceClient
            cliente1 = FentabexToolsServiceClientInstance.Instancia
            If txt_n_nc.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente")
            Else
                cliente1.EliminarNCPROVEEDORESTemporal(VariablesLocales.id_cliente_ws, txtDocu.Text, txt_n_nc.Text, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Nothing happens when the currency combo has no items. Otherwise the first row's "tarifa"
    ''' goes into txttipocambio, whose TextChanged handler then recalculates the other-currency
    ''' totals.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim cliente As WSwolkPV.FentabexToolsServiceClient
        cliente = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim cliente1 As WSwolkPV.FentabexToolsServiceClient
            cliente1 = FentabexToolsServiceClientInstance.Instancia

            Dim dsConsulta As New DataSet
            If txtmondeda.Items.Count <> 0 Then
                Dim vmoneda As String

                vmoneda = txtmondeda.SelectedValue

                dsConsulta = cliente1.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, vmoneda.ToString)
                txttipocambio.Text = dsConsulta.Tables(0).Rows(0).Item("tarifa").ToString
            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Unlike traertarifasTipoCambio, this has no item-count check. It stores the current rate and
    ''' converts lblmontoPE with it; an amount of 10000 at a rate of 500 shows 20.00 in LblNEWMonto.
    ''' </summary>
    Private Sub traertarifasTipoCambioActual()
        Dim cliente As WSwolkPV.FentabexToolsServiceClient
        cliente = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim cliente1 As WSwolkPV.FentabexToolsServiceClient
            cliente1 = FentabexToolsServiceClientInstance.Instancia

            Dim dsConsulta As New DataSet

            Dim vmoneda As String

            vmoneda = txtmondeda.SelectedValue

            dsConsulta = cliente1.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, vmoneda.ToString)
            TipoCambioActual = dsConsulta.Tables(0).Rows(0).Item("tarifa").ToString
            lblnewTC.Text = TipoCambioActual

            ' Both label texts are converted to Decimal for the division, and "N2" formats the
            ' result with two decimals and group separators.
            LblNEWMonto.Text = (Decimal.Divide(lblmontoPE.Text, TipoCambioActual)).ToString("N2")
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        'se habilitan y deshabilitan campos
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            ' Any condition other than "02" disables the term combo and reloads it through
            ' Utils.CargarComboPlazoCredito.
            txtplazocredito.Enabled = False
            Utils.CargarComboPlazoCredito(txtplazocredito)

        End If
    End Sub

    ''' <summary>
    ''' F1 runs the search and F10 the price change, as if their buttons were clicked. Escape
    ''' returns to product entry by re-enabling code, quantity and add, and disabling remove.
    ''' </summary>
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_buscar_Click(sender, e)
            Case Keys.F10
                btn_cambioprecio_Click(sender, e)
            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()

        End Select
    End Sub

    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        ' The rate lookup changes txttipocambio, which chains into CargarTotalesOtrasMonedas.
        traertarifasTipoCambio()
    End Sub
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        ' Any change to the rate text, typed or loaded, recalculates the totals in other
        ' currencies.
        CargarTotalesOtrasMonedas()
    End Sub

End Class
