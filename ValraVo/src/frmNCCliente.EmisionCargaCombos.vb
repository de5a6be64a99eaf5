' Drives the credit-note form: fills its combo boxes and total labels from the web service,
' validates the entered fields, and issues a credit note when btnEmitir is clicked. The loaders
' for sale conditions, payment means, currencies and credit terms keep their first result in
' form-level fields and rebind from them on later calls, while payment-account forms and
' credit-note reasons are fetched on every call. ValidarCampos writes its verdict into the shared
' fields validacion and RspuestaValidacion, and the click handler reads them right after calling
' it. For an existing document the handler first requires the same branch and terminal and a
' usable cash session, then calls the service and, depending on the regime, enables the follow-up
' send buttons and may mail the note. The service loaders handle timeouts, faults and
' communication errors the same way: they show a message, hide the form and abort the client.
Partial Public Class frmNCCliente
    Inherits System.Windows.Forms.Form

    ''Buscar las formas de pagos
    Public Sub CargarComboCuentasFormasPago()

        ' Binds txtFormaPago to the client's active payment-form accounts. The displayed "Forma de
        ' pago" text is what btnEmitir later passes to ProcesoNCClientes, and the "Codigo" value
        ' is what ValidarCampos checks against "-". Each handler aborts the client taken before
        ' the Try.
        Dim port As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim port2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Ds_ProductoswsSP As New DataSet
            Ds_ProductoswsSP = port2.SelectCuentasFormasdePagoActivas(id_cliente_ws)
            ' Only the first table of the returned DataSet is used, and the column names set below
            ' must exist in that table for the combo to show the intended columns.
            txtFormaPago.DataSource = Ds_ProductoswsSP.Tables(0)
            txtFormaPago.DisplayMember = "Forma de pago"
            txtFormaPago.ValueMember = "Codigo"

        Catch ex As TimeoutException
            ' Each handler shows a support message, hides the form and aborts the client, which
            ' tears the channel down at once instead of closing it gracefully. The combo keeps
            ' whatever it was bound to before.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            port.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            port.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            port.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' There are two paths. When vISNCNueva is False, the note is issued against the existing
    ''' document through ProcesoNCClientes. Otherwise the fields are validated and the whole
    ''' document is saved through GuardarFacturaCompleta.
    ''' </summary>
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click

        ' The check compares the form's branch and terminal with the logged-in user's, not the
        ' user name, so any user on that branch and terminal passes.
        If vISNCNueva = False Then
            ' COnsultar primero si el terminal aun esta activo
            If txtsucursal.Text <> UsuarioSucursal Or txtterminal.Text <> UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de credito y enviarla a Hacienda")
                Exit Sub
            Else
                Dim VConsultaCajero As String = ""
                ' validarCajaUsuario decides whether the cash session is usable. Nothing aborts
                ' silently, "CIERRE DIARIO" and "CERRADA" redirect to the closing or opening
                ' forms, and any other value lets the note proceed.
                VConsultaCajero = validarCajaUsuario()
                If VConsultaCajero Is Nothing Then Exit Sub
                If VConsultaCajero = "CIERRE DIARIO" Then
                    Dim respuestaNo = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", vbYesNo)
                    If respuestaNo = vbNo Then
                    Else
                        ' si confirma , tonces sale del form y abre el del cierre de caja.
                        Dim frmcc As New frmCierreCajaUsuario
                        frmcc.ShowDialog()
                    End If
                    ' The form is disposed whatever the answer, so after the daily-close prompt no
                    ' note is issued in this click, even when the closing form was not shown.
                    Me.Dispose()
                    Exit Sub
                ElseIf VConsultaCajero = "CERRADA" Then
                    MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                    ' Opening the cash box is modal. Once it returns, this form is disposed rather
                    ' than resumed.
                    Dim frmapc As New frmAperturaCaja
                    frmapc.ShowDialog()
                    Me.Dispose()
                    Exit Sub
                End If

                ' ValidarCampos only sets validacion and RspuestaValidacion, so it must run right
                ' before they are read here.
                ValidarCampos()

                If validacion = False Then
                    MsgBox(RspuestaValidacion)
                Else

                    Dim port2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                    Dim VconsultaNC As Integer
                    ' txtDocu.Text must convert to Integer, or CType throws before any service
                    ' call. The payment form is sent as its display text and the reason as its
                    ' selected value. A negative result means an error, zero means the document
                    ' already has an annulment note, and a positive value is the new note's id.
                    VconsultaNC = port2.ProcesoNCClientes(id_cliente_ws, CType(txtDocu.Text, Integer), UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, txtFormaPago.Text, CBMotivosNC.SelectedValue, txtobservacionNC.Text, ZonaHoraria, Usuario)

                    ' On a negative result the form closes, while the zero case below leaves it
                    ' open.
                    If VconsultaNC < 0 Then
                        MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                        Me.Close()
                        Exit Sub
                    ElseIf VconsultaNC = 0 Then
                        MsgBox("MENSAJE: Factura ya tiene NC de anulación")
                        Exit Sub
                    Else
                        ' The id is kept in vIdNotaCredito for the mail call below and shown in
                        ' txt_n_nc. History and the document view are reloaded only after a
                        ' successful note.
                        vIdNotaCredito = VconsultaNC
                        txt_n_nc.Text = vIdNotaCredito

                        MsgBox("MENSAJE: Procesado Exitosamente")
                        CargarHistoricoPagos()
                        traerDatosVerFactura()

                        ' Every regime except "SimplificadoSinHacienda" enables btEnviarHacienda.
                        ' Both simplified regimes also get btnenviaremail below, so
                        ' "SimplificadoConHacienda" receives both buttons.
                        If UsuarioRegimen <> "SimplificadoSinHacienda" Then
                            btEnviarHacienda.Enabled = True
                        End If

                        ' VB's And does not short-circuit, so SelectFormaEnvioHacienda is called
                        ' for both simplified regimes. Automatic mailing happens only when it
                        ' returns "Auto" and the regime is "SimplificadoSinHacienda".
                        If UsuarioRegimen = "SimplificadoSinHacienda" Or UsuarioRegimen = "SimplificadoConHacienda" Then

                            '''' ACA SE CONSULTA SI EL CLIENTE NECESITA DE ENVIAR EL XML A HACIENDA
                            If port2.SelectFormaEnvioHacienda(id_cliente_ws, "EnvioTiqueteHacienda") = "Auto" And UsuarioRegimen = "SimplificadoSinHacienda" Then

                                ' The issuer address is read from row 0 of the document lookup, so
                                ' the service must return at least one row there.
                                Dim dtDatosEmisor As DataTable = port2.ObtenerInformacionFactura(id_cliente_ws, CType(txtDocu.Text, Integer)).Tables(0)

                                Dim correodelCliente As String = ""
                                ' Mail is built only when at least one of three addresses is
                                ' present: vCorreoCliente, the document's "correo" column and the
                                ' copy box. If all three are empty, nothing is sent.
                                If vCorreoCliente <> String.Empty Or dtDatosEmisor.Rows(0).Item("correo").ToString <> String.Empty Or txtcopiaCorreo.Text <> String.Empty Then

                                    ''VALIDAR correos electronicos vacios
                                    correodelCliente = vCorreoCliente
                                    ''validar si tiene los 3 correos electronicos o solo 1, 2 correos.
                                    If vCorreoCliente <> String.Empty Then

                                        ' Addresses are joined with commas in that order, skipping
                                        ' empty ones. For example, client "a", document "b" and
                                        ' copy "c" give "a,b,c", and client "a" with an empty
                                        ' document address and copy "c" gives "a,c".
                                        If dtDatosEmisor.Rows(0).Item("correo").ToString <> String.Empty Then
                                            correodelCliente = vCorreoCliente & "," & dtDatosEmisor.Rows(0).Item("correo").ToString
                                        End If
                                        If txtcopiaCorreo.Text <> String.Empty Then
                                            correodelCliente = correodelCliente & "," & txtcopiaCorreo.Text
                                        End If

                                    Else
                                        ' Without a client address the list starts from the
                                        ' document address. Document "b" with copy "c" gives
                                        ' "b,c", and a copy alone gives just "c".
                                        If dtDatosEmisor.Rows(0).Item("correo").ToString <> String.Empty Then
                                            correodelCliente = dtDatosEmisor.Rows(0).Item("correo").ToString
                                            If txtcopiaCorreo.Text <> String.Empty Then
                                                correodelCliente = correodelCliente & "," & txtcopiaCorreo.Text
                                            End If
                                        Else
                                            If txtcopiaCorreo.Text <> String.Empty Then
                                                correodelCliente = txtcopiaCorreo.Text
                                            End If
                                        End If

                                    End If

                                    ' Issuer data is fetched separately from the document data and
                                    ' passed along with the recipient list. The note id is sent
                                    ' twice, and the timestamp is the local clock in the
                                    ' round-trip "o" format.
                                    Dim vconsultaDatosEmisor As DataTable = port2.ObtenerDatosEmisor(id_cliente_ws)
                                    ''Envio simplificado
                                    port2.NotificationMailSimplificado(ConstNotaCredito, correodelCliente, vIdNotaCredito, vIdNotaCredito, DateTime.Now.ToString("o"), vconsultaDatosEmisor, txtnombreCliente.Text, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                                End If
                            End If
                            ' This button is enabled for both simplified regimes, whether or not
                            ' an automatic mail was sent above.
                            btnenviaremail.Enabled = True
                        End If
                    End If

                End If
            End If
        Else
            ' A new document passes through the same validation gate, but no branch, terminal or
            ' cash-session checks run before saving.
            ValidarCampos()
            If validacion = False Then
                MsgBox(RspuestaValidacion)
            Else
                ' vindFactNueva is set to "S" and passed as the last argument. txtDocu.Text and
                ' txttipocambio.Text must convert to Integer and Decimal, or CInt and CDec throw.
                vindFactNueva = "S"
                GuardarFacturaCompleta(CInt(txtDocu.Text), vverClaveHacienda, vcedulaTipo, vcedulaCliente, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, CDec(txttipocambio.Text), txtobservacionNC.Text, vindFactNueva)
            End If

        End If


    End Sub


    ''' <summary>
    ''' Every check runs without stopping, so validacion ends False if any check fails, but
    ''' RspuestaValidacion holds only the message of the last failing check. Reordering the checks
    ''' changes which message the user sees. Each combo needs a selected value, because
    ''' SelectedValue.ToString on Nothing throws.
    ''' </summary>
    Private Sub ValidarCampos()

        ' Both fields are reset first because they are shared with btnEmitir and would otherwise
        ' keep the previous click's result.
        validacion = True
        RspuestaValidacion = ""

        ''Verificar si aun no ha seleccionado una Moneda
        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If
        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If
        ''cuando la condicion de venta es credito
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then

            ' Under the credit condition, a term of "0" fails, and so does a missing client name
            ' or id type. These checks are skipped for every other condition.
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
        ' The product check fails only when the total label is empty, "0" or "0.00" and the grid
        ' also has no rows. A zero total with rows passes, and so do rows with an empty total.
        If (Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0" Or lbltotaltotal.Text = "0.00")) AndAlso DGVFACTURA.Rows.Count = 0 Then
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
        ' Because this check comes last, its message wins whenever no payment form is chosen, even
        ' if earlier checks also failed.
        If Trim(txtFormaPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de salida de dinero para la Nota Credito (Devolución)"
        End If


    End Sub


    ''' <summary>
    ''' Reads the document's totals for the given location and copies the five amounts in row 0, as
    ''' text, into the summary labels. lbltotaltotal is the label ValidarCampos inspects later.
    ''' </summary>
    Private Sub traertarifastotales(Ubicacion As String)
        Dim port As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim port2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Ds_ProductoswsSP As New DataSet
            ' txtDocu.Text must be numeric for CInt, and the service must return at least one row
            ' in the first table.
            Ds_ProductoswsSP = port2.Selectfacturatotales(id_cliente_ws, Ubicacion, CInt(txtDocu.Text))
            lblsubtotal1.Text = Ds_ProductoswsSP.Tables(0).Rows(0)("SUBTOTAL").ToString
            lbldescuentos.Text = Ds_ProductoswsSP.Tables(0).Rows(0)("MONDESCUENTO").ToString
            lblsubtotal2.Text = Ds_ProductoswsSP.Tables(0).Rows(0)("SUBTOTALDESC").ToString
            lblimpuestos.Text = Ds_ProductoswsSP.Tables(0).Rows(0)("MONIMPUESTO").ToString
            ' CargarTotalesOtrasMonedas runs after this last label is set, and it is skipped when
            ' any earlier step throws.
            lbltotaltotal.Text = Ds_ProductoswsSP.Tables(0).Rows(0)("TOTALFINAL").ToString

            ''Agregar Totales de otras monedas
            CargarTotalesOtrasMonedas()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            port.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            port.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            port.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Caches sale conditions in CondicionVentas. The first call, when the DataSet still has no
    ''' tables, fetches them, and later calls rebind the cached first table without asking the
    ''' service again. CondicionVentas must already hold a DataSet instance before the first call.
    ''' </summary>
    Public Sub CargarCondicionVenta()
        If CondicionVentas.Tables.Count = 0 Then

            Dim port As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim port2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim Ds_ProductoswsSP As New DataSet
                Ds_ProductoswsSP = port2.SelectCondicionVentas()
                ' The cache is assigned only after the service returns, so a failed call leaves
                ' the table count at zero and the next call fetches again.
                CondicionVentas = Ds_ProductoswsSP
                txtCondicionVenta.DataSource = Ds_ProductoswsSP.Tables(0)
                txtCondicionVenta.DisplayMember = "condicion_venta"
                txtCondicionVenta.ValueMember = "id_condicion_venta"


            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                port.Abort()
            Catch ex As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                port.Abort()
            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                port.Abort()
            End Try
        Else
            ' The combo is rebound to the same cached table with the same display and value
            ' members as the fetch branch, so both branches bind identically.
            txtCondicionVenta.DataSource = CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub

    ''' <summary>
    ''' Reasons are fetched from the service on every call, unlike the cached loaders. The
    ''' "id_codigo_referencia" value is what ValidarCampos compares with "-" and what
    ''' ProcesoNCClientes receives.
    ''' </summary>
    Public Sub CargarMotivosNC()

        Dim port As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim port2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Ds_CodigoReferenciaMotivo As New DataSet
            Ds_CodigoReferenciaMotivo = port2.SelectMotivosNC()
            CBMotivosNC.DataSource = Ds_CodigoReferenciaMotivo.Tables(0)
            CBMotivosNC.DisplayMember = "codigo_referencia"
            CBMotivosNC.ValueMember = "id_codigo_referencia"


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            port.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            port.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            port.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same cache pattern as CargarCondicionVenta, using MediosPagos. txtmedioPago's
    ''' "id_medio_pago" value is checked by ValidarCampos and passed to GuardarFacturaCompleta.
    ''' </summary>
    Public Sub CargarMediosPagos()
        If MediosPagos.Tables.Count = 0 Then

            Dim port As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim port2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim Ds_ProductoswsSP As New DataSet
                Ds_ProductoswsSP = port2.SelectMediosPagos
                MediosPagos = Ds_ProductoswsSP
                txtmedioPago.DataSource = Ds_ProductoswsSP.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                port.Abort()
            Catch ex As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                port.Abort()
            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                port.Abort()
            End Try

        Else
            txtmedioPago.DataSource = MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If

    End Sub
    ''' <summary>
    ''' Follows the same cache pattern for currencies, using Monedas. The "id_moneda" value is
    ''' checked by ValidarCampos and passed to GuardarFacturaCompleta.
    ''' </summary>
    Public Sub CargarMonedas()
        If Monedas.Tables.Count = 0 Then

            Dim port As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim port2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim Ds_ProductoswsSP As New DataSet
                Ds_ProductoswsSP = port2.SelectMonedas
                Monedas = Ds_ProductoswsSP
                txtmondeda.DataSource = Ds_ProductoswsSP.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                port.Abort()
            Catch ex As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                port.Abort()
            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                port.Abort()
            End Try

        Else
            txtmondeda.DataSource = Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If

    End Sub

    ''' <summary>
    ''' Caches credit terms in the DataTable PlazocreditoAux, keyed on its row count rather than a
    ''' table count. An empty result leaves the count at zero, so the next call fetches again. There
    ''' is no Try here, so service errors reach the caller instead of hiding the form.
    ''' </summary>
    Private Sub CargarPlazocredito()
        If PlazocreditoAux.Rows.Count = 0 Then
            PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito()
            txtplazocredito.DataSource = PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        Else

            txtplazocredito.DataSource = PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        End If
    End Sub

End Class
