' Loads the lookup lists of the debit-note form from the remote service and drives the issuing of
' the note. Sale conditions, payment methods, currencies and credit terms are kept in
' VariablesLocales after the first fetch, so later loads bind the kept tables without calling the
' service again. Payment accounts, reasons and totals are fetched on every call. btnEmitir_Click
' checks that the form's branch and terminal are the user's, that the cash box is open, and that
' ValidarCampos passed. Only then does it either have the service process the note or save a full
' document. ValidarCampos reports through the validacion and RspuestaValidacion fields, which the
' click handler reads right after calling it.
Imports System.ServiceModel

Partial Public Class frmNDCliente
    Inherits Form

    ''' <summary>
    ''' Binds txtFormaPago to the first table of active payment accounts for the current client id,
    ''' showing "Forma de pago" and keeping "Codigo" as the value. On a timeout, fault or
    ''' communication error it shows a support message, hides the form and aborts the instance taken
    ''' before the Try.
    ''' </summary>
    Public Sub CargarComboCuentasFormasPago()
        Dim client = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim MiWSFentabex = FentabexToolsServiceClientInstance.Instancia
            Dim FormasdePago As New DataSet

            ' The empty DataSet created above is replaced by the service result, and only its
            ' first table is bound.
            FormasdePago = MiWSFentabex.SelectCuentasFormasdePagoActivas(VariablesLocales.id_cliente_ws)

            txtFormaPago.DataSource = FormasdePago.Tables(0)
            txtFormaPago.DisplayMember = "Forma de pago"
            txtFormaPago.ValueMember = "Codigo"


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' vISNCNueva picks the path. When it is False, the service processes the note and returns its
    ''' id. When it is True, a complete document is saved locally through GuardarFacturaCompleta.
    ''' Both paths first run the same branch, cash-box and field checks.
    ''' </summary>
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click
        If vISNCNueva = False Then
            ' Or evaluates both comparisons, and a mismatch in either the branch or the terminal
            ' shown on the form blocks emission.
            If txtsucursal.Text <> VariablesLocales.UsuarioSucursal Or txtterminal.Text <> VariablesLocales.UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de Débito y enviarla a Hacienda")
                Exit Sub
            End If

            Dim vverValidacion As String = ""
            ' validarCajaUsuario returning Nothing stops silently. "CIERRE DIARIO" and "CERRADA"
            ' lead to the closing and opening forms, and any other text lets emission continue.
            vverValidacion = validarCajaUsuario()
            If vverValidacion Is Nothing Then Exit Sub
            If vverValidacion = "CIERRE DIARIO" Then
                Dim mensaje = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)
                If mensaje = MsgBoxResult.Yes Then
                    Dim Respuesta = New frmCierreCajaUsuario()
                    Respuesta.ShowDialog()
                End If
                ' The form is disposed whatever the user answered, so emission has to be restarted
                ' after the box is closed.
                Me.Dispose()
                Exit Sub
            ElseIf vverValidacion = "CERRADA" Then
                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                Dim Respuesta = New frmAperturaCaja()
                Respuesta.ShowDialog()
                Me.Dispose()
                Exit Sub
            End If

            ' ValidarCampos must run immediately before validacion is read, because it resets both
            ' result fields on every call.
            ValidarCampos()
            If validacion = False Then
                MsgBox(RspuestaValidacion)
                Exit Sub
            Else
                Dim client = FentabexToolsServiceClientInstance.Instancia

                ' The payment account is passed as the combo's displayed text, while the reason is
                ' passed as its selected value. A negative result is an error that closes the
                ' form, zero means the note already has an annulling debit note, and a positive
                ' result is the new note id.
                Dim resultadoND As Integer = client.ProcesoNDClientes(VariablesLocales.id_cliente_ws, vConsultaNCPV, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, txtFormaPago.Text, CStr(CBMotivosNC.SelectedValue), txtobservacionNC.Text, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                If resultadoND < 0 Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                    Exit Sub
                ElseIf resultadoND = 0 Then
                    MsgBox("MENSAJE: NC ya tiene ND de anulación")
                    Exit Sub
                End If

                ' The positive id becomes the document number shown in txt_n_nc, and it is reused
                ' as both number arguments of the notification mail below.
                vIdNotaCredito = resultadoND

                txt_n_nc.Text = CStr(vIdNotaCredito)

                MsgBox("MENSAJE: Procesado Exitosamente")

                ' The invoice view, payment history and debit-note totals are reloaded from the
                ' service so the form shows what was just processed.
                traerDatosVerFactura()

                CargarHistoricoPagos()

                traertarifastotalesND()

                ' The tax-submission button is enabled for every regime except
                ' "SimplificadoSinHacienda".
                If VariablesLocales.UsuarioRegimen <> "SimplificadoSinHacienda" Then
                    btEnviarHacienda.Enabled = True
                End If

                ' Emitting is disabled once a note id exists, because another click would call
                ' ProcesoNDClientes again.
                btnEmitir.Enabled = False

                Dim vTipoFac As String = ""
                ' The automatic-send setting is looked up only for the two simplified regimes.
                ' Mail goes out automatically only when it is "Auto" and the regime is
                ' "SimplificadoSinHacienda", yet the email button is enabled for both regimes
                ' either way.
                If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" Then
                    vTipoFac = client.SelectFormaEnvioHacienda(VariablesLocales.id_cliente_ws, "EnvioTiqueteHacienda")

                    If vTipoFac = "Auto" And VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                        Dim dtDatosEmisorND As DataTable
                        Dim dtDatosND As DataTable

                        ' Only the "correo" column of the first row of the document data is used,
                        ' and txtDocu must hold an integer for CInt.
                        dtDatosND = client.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text)).Tables(0)

                        Dim vCorreoEnvioEnviar As String = ""

                        ' Recipients are joined with commas: client, then the document's address,
                        ' then the copy field. For example, "a@x", "b@x" and "c@x" give
                        ' "a@x,b@x,c@x". An empty client address with document address "b@x" and
                        ' no copy gives "b@x", and only a copy gives just the copy. If all three
                        ' are empty, no mail is sent.
                        If vCorreoCliente <> String.Empty Or dtDatosND.Rows(0)("correo").ToString <> String.Empty Or txtcopiaCorreo.Text <> String.Empty Then

                            vCorreoEnvioEnviar = vCorreoCliente
                            'CUANDO NO HABIA CORREO DEL CLIENTE SE TOMABA EL QUE ESTA LIGADO A LA FACTURA U ND
                            If vCorreoCliente <> String.Empty Then
                                If dtDatosND.Rows(0)("correo").ToString <> String.Empty Then
                                    ' The document's address is appended only when the client
                                    ' address is present, so an empty document address leaves
                                    ' "client" alone, or "client,copy" once the copy is added.
                                    vCorreoEnvioEnviar = vCorreoCliente & "," & dtDatosND.Rows(0)("correo").ToString
                                End If
                                If txtcopiaCorreo.Text <> String.Empty Then
                                    vCorreoEnvioEnviar = vCorreoEnvioEnviar & "," & txtcopiaCorreo.Text
                                End If
                            ElseIf dtDatosND.Rows(0)("correo").ToString <> String.Empty Then
                                vCorreoEnvioEnviar = dtDatosND.Rows(0)("correo").ToString
                                If txtcopiaCorreo.Text <> String.Empty Then
                                    vCorreoEnvioEnviar = vCorreoEnvioEnviar & "," & txtcopiaCorreo.Text
                                End If
                            ElseIf txtcopiaCorreo.Text <> String.Empty Then
                                vCorreoEnvioEnviar = txtcopiaCorreo.Text
                            End If

                            dtDatosEmisorND = client.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)
                            ' The timestamp uses the round-trip "o" format, which includes the
                            ' offset, and "RPTDocumento" is passed as the report name together
                            ' with the emitter data fetched just before.
                            client.NotificationMailSimplificado(ConstNotaDebito, vCorreoEnvioEnviar, CStr(vIdNotaCredito), CStr(vIdNotaCredito), DateTime.Now.ToString("o"), dtDatosEmisorND,
                                                                txtnombreCliente.Text, "RPTDocumento", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                        End If
                    End If

                    btnenviaremail.Enabled = True
                End If
            End If
        Else
            ' This branch repeats the same branch, terminal and cash-box checks as the processing
            ' branch before it saves anything.
            If txtsucursal.Text <> VariablesLocales.UsuarioSucursal Or txtterminal.Text <> VariablesLocales.UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de Débito y enviarla a Hacienda")
                Exit Sub
            End If
            'VALIDAR QUE LA CAJA ESTE APERTURADA PARA ACCEOR A CREAR LA FACTURA
            Dim vverValidacion = validarCajaUsuario()
            If vverValidacion Is Nothing Then Exit Sub
            If vverValidacion = "CIERRE DIARIO" Then
                Dim mensaje = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)
                If mensaje = MsgBoxResult.Yes Then
                    Dim Respuesta = New frmCierreCajaUsuario()
                    Respuesta.ShowDialog()
                End If
                Me.Dispose()
                Exit Sub
            ElseIf vverValidacion = "CERRADA" Then
                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                Dim Respuesta = New frmAperturaCaja()
                Respuesta.ShowDialog()
                Me.Dispose()
                Exit Sub
            End If
            ValidarCampos()
            If validacion = False Then
                MsgBox(RspuestaValidacion)
                Exit Sub
            End If

            ' vindFactNueva is set to "S" just before it is passed as the last argument of the
            ' save.
            vindFactNueva = "S"

            ' CInt and CDec convert the document number, the credit term value and the
            ' exchange-rate text, so non-numeric content throws before the save starts.
            GuardarFacturaCompleta(CInt(txtDocu.Text), vverClaveHacienda, vcedulaTipo, vcedulaCliente, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, txtnombreCliente.Text, CStr(txtCondicionVenta.SelectedValue), CInt(txtplazocredito.SelectedValue), CStr(txtmedioPago.SelectedValue), CStr(txtmondeda.SelectedValue), CDec(txttipocambio.Text), txtobservacionNC.Text, vindFactNueva)
        End If
    End Sub
    ''' <summary>
    ''' Every check runs without stopping at the first failure, and each failure overwrites
    ''' RspuestaValidacion. The message shown therefore comes from the last failing check in source
    ''' order. For example, an unselected currency together with an empty observation reports "Debe
    ''' indicar la razón de la creación de la nota de débito".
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
        ' Only sale condition "02" adds the credit rules: a term other than "0", plus a client
        ' name and an id type.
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

        ' A blank or zero total fails only when the product grid is also empty, so rows with a
        ' total of "0.00" still pass.
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0" Or lbltotaltotal.Text = "0.00") Then
            If DGVFACTURA.Rows.Count = 0 Then
                validacion = False
                RspuestaValidacion = "Seleccionar un producto para Venta"
            End If
        End If
        If Trim(CBMotivosNC.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un motivo para la Nota Debito"
        End If
        If Trim(txtobservacionNC.Text = "") Then
            validacion = False
            RspuestaValidacion = "Debe indicar la razón de la creación de la nota de débito"
        End If
        ' The payment-account combo loaded by CargarComboCuentasFormasPago must have a value other
        ' than "-".
        If Trim(txtFormaPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de entrada de dinero para la Nota Débito (Venta)"
        End If
    End Sub
    'TOTAL COMPROBANTE
    Private Sub traertarifastotales(ByVal Ubicacion As String)
        Dim client = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim MiWSFentabex = FentabexToolsServiceClientInstance.Instancia
            Dim Totales As New DataSet

            ' Reads the first row of totals for the given location and the document in txtDocu
            ' into five labels. lbltotaltotal is one of them, and ValidarCampos later checks it.
            ' CargarTotalesOtrasMonedas runs only after all five labels have been set.
            Totales = MiWSFentabex.Selectfacturatotales(VariablesLocales.id_cliente_ws, Ubicacion, CInt(txtDocu.Text))
            lblsubtotal1.Text = Totales.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = Totales.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = Totales.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = Totales.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = Totales.Tables(0).Rows(0).Item("TOTALFINAL").ToString

            CargarTotalesOtrasMonedas()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    Public Sub CargarCondicionVenta()
        ' An empty cache, meaning no tables yet, triggers the service call, and any later call
        ' binds the kept DataSet instead.
        If VariablesLocales.CondicionVentas.Tables.Count = 0 Then
            Dim client = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim MiWSFentabex = FentabexToolsServiceClientInstance.Instancia
                Dim CondicionVentas As New DataSet
                CondicionVentas = MiWSFentabex.SelectCondicionVentas

                ' The cache is stored only after the service call returns, so a failed call leaves
                ' it empty and the next load tries again.
                VariablesLocales.CondicionVentas = CondicionVentas

                txtCondicionVenta.DataSource = CondicionVentas.Tables(0)
                txtCondicionVenta.DisplayMember = "condicion_venta"
                txtCondicionVenta.ValueMember = "id_condicion_venta"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
            End Try
        Else
            txtCondicionVenta.DataSource = VariablesLocales.CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub
    ''' <summary>
    ''' Reasons are fetched on every call and not cached. The selected "id_codigo_referencia" is
    ''' what ProcesoNDClientes receives, and ValidarCampos rejects "-".
    ''' </summary>
    Public Sub CargarMotivosNC()
        Dim client = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim MiWSFentabex = FentabexToolsServiceClientInstance.Instancia
            Dim MotivosNC As New DataSet
            MotivosNC = MiWSFentabex.SelectMotivosNC
            CBMotivosNC.DataSource = MotivosNC.Tables(0)
            CBMotivosNC.DisplayMember = "codigo_referencia"
            CBMotivosNC.ValueMember = "id_codigo_referencia"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    Public Sub CargarMediosPagos()
        ' Same caching rule as the sale conditions: the service is called only while
        ' VariablesLocales.MediosPagos has no tables, and a failed call leaves it empty.
        If VariablesLocales.MediosPagos.Tables.Count = 0 Then
            Dim client = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim MiWSFentabex = FentabexToolsServiceClientInstance.Instancia
                Dim MediosPagos As New DataSet
                MediosPagos = MiWSFentabex.SelectMediosPagos

                VariablesLocales.MediosPagos = MediosPagos

                txtmedioPago.DataSource = MediosPagos.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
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
        ' Currencies follow the same cache-on-first-success rule, and ValidarCampos rejects an
        ' "id_moneda" of "-".
        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim client = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim MiWSFentabex = FentabexToolsServiceClientInstance.Instancia
                Dim Monedas As New DataSet
                Monedas = MiWSFentabex.SelectMonedas
                VariablesLocales.Monedas = Monedas

                txtmondeda.DataSource = Monedas.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
            End Try
        Else
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub

    Private Sub CargarPlazocredito()
        ' The credit-term cache is a DataTable tested by its row count, so an empty result from
        ' the service makes every later load fetch again. Its "Codigo" value "0" is what
        ' ValidarCampos rejects for credit sales.
        If VariablesLocales.PlazocreditoAux.Rows.Count = 0 Then
            Dim MiWSFentabex = FentabexToolsServiceClientInstance.Instancia
            VariablesLocales.PlazocreditoAux = MiWSFentabex.SelectPlazoCredito

            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"

        Else
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        End If
    End Sub
End Class
