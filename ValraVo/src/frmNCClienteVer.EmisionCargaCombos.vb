' The form class fills its combo boxes from the shared web service client and runs the credit-note
' emission. Each Cargar method gets a DataSet or DataTable from
' FentabexToolsServiceClientInstance.Instancia and binds it to a combo through DisplayMember and
' ValueMember. Payment means, currencies and credit terms are cached in VariablesLocales, so later
' loads bind the cached data without calling the service again. btnEmitir_Click checks the user,
' the cash box and the shared validacion flag set by ValidarCampos. It then asks the service to
' create the credit note, or saves a complete invoice when vISNCNueva is True. Timeout, fault and
' communication errors show a message, hide the form and abort the client.
Imports System.ServiceModel

Partial Public Class frmNCClienteVer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Binds the active payment-form accounts of id_cliente_ws to txtFormaPago. Its "Codigo" values
    ''' are what ValidarCampos compares with "-".
    ''' </summary>
    Public Sub CargarComboCuentasFormasPago()

        ' This instance is taken outside the Try so that every Catch can abort it. client2 is the
        ' instance that actually makes the call.
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client2 = FentabexToolsServiceClientInstance.Instancia
            Dim vFormasPagos As New DataSet
            vFormasPagos = client2.SelectCuentasFormasdePagoActivas(id_cliente_ws)

            ' Only the first table of the returned DataSet is bound.
            txtFormaPago.DataSource = vFormasPagos.Tables(0)
            txtFormaPago.DisplayMember = "Forma de pago"
            txtFormaPago.ValueMember = "Codigo"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort is used rather than Close because a WCF channel that has failed cannot be
            ' closed normally. Any exception type not listed here passes to the caller.
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click

        ' When vISNCNueva is False, a credit note is issued against an existing document.
        ' Otherwise the full invoice is saved instead.
        If vISNCNueva = False Then
            ' If either the branch or the terminal differs from the logged-in user's, the click
            ' ends.
            If txtsucursal.Text <> UsuarioSucursal Or txtterminal.Text <> UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de credito y enviarla a Hacienda")
                Exit Sub
            End If
            Dim resp As String = ""
            resp = validarCajaUsuario()
            ' A Nothing result ends the click here without any further message.
            If resp Is Nothing Then Exit Sub

            ' Under daily closing, the form is disposed whether or not the user chooses to close
            ' the cash box, so no credit note is issued in this case.
            If resp = "CIERRE DIARIO" Then
                Dim res As MsgBoxResult
                res = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)
                If res = MsgBoxResult.Yes Then
                    Dim frm = New frmCierreCajaUsuario
                    frm.ShowDialog()
                End If
                Me.Dispose()
                Exit Sub
            ElseIf resp = "CERRADA" Then
                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                Dim frm = New frmAperturaCaja
                frm.ShowDialog()
                Me.Dispose()
                Exit Sub
            End If

            ' ValidarCampos has to run first, because it is what sets validacion and
            ' RspuestaValidacion read just below.
            ValidarCampos()

            If validacion = False Then
                MsgBox(RspuestaValidacion)
                Exit Sub
            End If
            Dim Tiporeturn As Integer
            ' The return code chooses the outcome. A negative value means an error, zero means the
            ' invoice already has a cancelling note, and a positive value is the new note's id.
            ' CInt throws if txtDocu does not hold a number. The payment form is sent as the
            ' combo's display text.
            Tiporeturn = FentabexToolsServiceClientInstance.Instancia.ProcesoNCClientes(id_cliente_ws, CInt(txtDocu.Text), vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, txtFormaPago.Text, CStr(CBMotivosNC.SelectedValue), txtobservacionNC.Text, ZonaHoraria, Usuario)
            If Tiporeturn < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                ' A negative result closes the form instead of leaving it open for another try.
                Me.Close()
                Exit Sub
            ElseIf Tiporeturn = 0 Then
                MsgBox("MENSAJE: Factura ya tiene NC de anulación")
                Exit Sub
            Else
                ' For example, a return of 57 puts "57" in txt_n_nc. EliminarNCSinTerminar later
                ' reads that box to identify the note.
                vIdNotaCredito = Tiporeturn
                txt_n_nc.Text = CStr(vIdNotaCredito)
                MsgBox("MENSAJE: Procesado Exitosamente")
                CargarHistoricoPagos()
                traerDatosVerFactura()
                ' SimplificadoConHacienda enables both buttons. SimplificadoSinHacienda enables
                ' only email. Any other regime enables only the Hacienda button.
                If UsuarioRegimen <> "SimplificadoSinHacienda" Then
                    btEnviarHacienda.Enabled = True
                End If

                If UsuarioRegimen = "SimplificadoSinHacienda" Or UsuarioRegimen = "SimplificadoConHacienda" Then
                    btnenviaremail.Enabled = True
                End If

            End If
        Else
            ' The same validation gates the new-invoice path.
            ValidarCampos()

            If validacion = False Then
                MsgBox(RspuestaValidacion)
                Exit Sub
            End If

            vindFactNueva = "S"
            ' CInt and CDec throw if the document number or exchange rate text is not numeric, or
            ' if a combo has no value. The "S" flag goes in as the last argument.
            GuardarFacturaCompleta(CInt(txtDocu.Text), vverClaveHacienda, vcedulaTipo, vcedulaCliente, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, txtnombreCliente.Text, CStr(txtCondicionVenta.SelectedValue), CInt(txtplazocredito.SelectedValue), CStr(txtmedioPago.SelectedValue), CStr(txtmondeda.SelectedValue), CDec(txttipocambio.Text), txtobservacionNC.Text, vindFactNueva)

        End If

    End Sub
    ''' <summary>
    ''' Each failing check overwrites RspuestaValidacion, so only the last failure in order is
    ''' reported. For example, with no currency and an empty observation, the observation message is
    ''' shown. Every combo must have a selection, because SelectedValue.ToString is called on it
    ''' directly.
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""
        ' Trim wraps the Boolean result of the comparison. It is turned to text and back, so each
        ' test is just the comparison itself.
        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If
        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ' Condition "02" requires a credit term other than "0" and a client that has both a name
        ' and an id type.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then
            If Trim(txtplazocredito.SelectedValue.ToString = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
            ' With Or, an empty name or an empty id type alone is enough to fail this check.
            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then

                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If

        If Trim(txtCondicionVenta.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If
        ' Only the exact texts "", "0" and "0.00" count as no sale. A text such as "0,00" passes
        ' this check.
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
        ' These values come from CargarComboCuentasFormasPago.
        If Trim(txtFormaPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de salida de dinero para la Nota Credito (Devolución)"
        End If
    End Sub
    ''' <summary>
    ''' Binds the sale conditions. The "02" value tested in ValidarCampos comes from
    ''' id_condicion_venta.
    ''' </summary>
    Public Sub CargarCondicionVenta()
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim client2 = FentabexToolsServiceClientInstance.Instancia
            Dim svCondicionVenta As New DataSet
            svCondicionVenta = client2.SelectCondicionVentas()

            txtCondicionVenta.DataSource = svCondicionVenta.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' The selected id_codigo_referencia is what btnEmitir_Click sends to the service as the
    ''' credit-note reason.
    ''' </summary>
    Public Sub CargarMotivosNC()
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client2 = FentabexToolsServiceClientInstance.Instancia
            Dim svMotivosnc As New DataSet
            svMotivosnc = client2.SelectMotivosNC()

            CBMotivosNC.DataSource = svMotivosnc.Tables(0)
            CBMotivosNC.DisplayMember = "codigo_referencia"
            CBMotivosNC.ValueMember = "id_codigo_referencia"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    Public Sub CargarMediosPagos()
        ' An empty DataSet means nothing is cached yet. The cache is assigned only after a
        ' successful call, so a failed load is retried on the next call.
        If VariablesLocales.MediosPagos.Tables.Count = 0 Then
            Dim client = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim client2 = FentabexToolsServiceClientInstance.Instancia
                Dim vMediosPagos As New DataSet
                vMediosPagos = client2.SelectMediosPagos()
                VariablesLocales.MediosPagos = vMediosPagos

                txtmedioPago.DataSource = vMediosPagos.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
            End Try
        Else
            txtmedioPago.DataSource = VariablesLocales.MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If
    End Sub
    Public Sub CargarMonedas()
        ' Uses the same caching pattern as CargarMediosPagos. traertarifasTipoCambio reads the
        ' id_moneda selected here.
        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim client = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim client2 = FentabexToolsServiceClientInstance.Instancia
                Dim vMonedas As New DataSet
                vMonedas = client2.SelectMonedas()
                VariablesLocales.Monedas = vMonedas

                txtmondeda.DataSource = vMonedas.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
            End Try
        Else
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"

        End If
    End Sub
    ''' <summary>
    ''' The cache test uses the row count of a DataTable, so an empty result from the service is
    ''' fetched again on every call. There is no Try, so service exceptions reach the caller.
    ''' </summary>
    Private Sub CargarPlazocredito()
        If VariablesLocales.PlazocreditoAux.Rows.Count = 0 Then
            VariablesLocales.PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito()
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        Else
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        End If
    End Sub
    ''' <summary>
    ''' Deletes the temporary credit note whose id is in txt_n_nc. That id is filled by
    ''' btnEmitir_Click. If the box is empty, only a message is shown, and CInt throws if it is not
    ''' numeric.
    ''' </summary>
    Public Sub EliminarNCSinTerminar()
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client2 = FentabexToolsServiceClientInstance.Instancia

            If txt_n_nc.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema Factura NO asignada Correctamente")
            Else
                client2.EliminarNCCLIENTESTemporal(id_cliente_ws, CInt(txtDocu.Text), CInt(txt_n_nc.Text), vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, Usuario, ZonaHoraria)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Puts the "tarifa" of the first returned row for the selected currency into txttipocambio.
    ''' Nothing is fetched if the currency combo has no items.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client2 = FentabexToolsServiceClientInstance.Instancia
            Dim dsTipoCambio As New DataSet
            If txtmondeda.Items.Count <> 0 Then

                Dim vIdmoneda As String = CStr(txtmondeda.SelectedValue)
                dsTipoCambio = client2.SelecttarifasTipoCambio(id_cliente_ws, vIdmoneda.ToString)

                ' Rows(0) requires at least one row. An empty result raises an exception that none
                ' of the Catch clauses below handles.
                txttipocambio.Text = dsTipoCambio.Tables(0).Rows(0).Item("tarifa").ToString

            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
End Class
