' Loads the lookup combo boxes of a supplier debit-note form from a shared web-service client and
' runs the emit flow for that note. Each loader binds a combo to the first table of a DataSet
' returned by the client. The sale-condition, payment-means, currency and credit-term loaders keep
' their data in form-level fields, so later calls rebind without calling the service. The emit
' handler checks the user's branch and terminal, then the cash-register state, then ValidarCampos,
' and only then processes the note through the service or saves a full document, depending on
' vISNCNueva. Timeout, fault and communication failures show a message, hide the form and abort
' the client.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV


Partial Public Class frmNDProveedor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills txtFormaPago with the active payment-form accounts for id_cliente_ws; the selected
    ''' "Codigo" is later checked by ValidarCampos, and the combo's text is sent by the emit
    ''' handler.
    ''' </summary>
    Public Sub CargarComboCuentasFormasPago()

        ' Read before Try so that every Catch block can abort the client instance obtained here.
        Dim client = FentabexToolsServiceClientInstance.Instancia

        Try
            With FentabexToolsServiceClientInstance.Instancia
                Dim vDS As New DataSet
                vDS = .SelectCuentasFormasdePagoActivas(id_cliente_ws)
                txtFormaPago.DataSource = vDS.Tables(0)
                txtFormaPago.DisplayMember = "Forma de pago"
                txtFormaPago.ValueMember = "Codigo"
            End With
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            ' Abort drops the channel at once, whereas Close on a faulted WCF channel would itself
            ' throw inside the handler.
            client.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this clause must stay ahead
            ' of the next one or service faults would be reported as communication problems.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub


    ''' <summary>
    ''' Emits the debit note. The branch on vISNCNueva chooses between processing an existing note
    ''' through the service and saving a complete new document; both branches run the same user,
    ''' cash-register and field checks first.
    ''' </summary>
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click

        ' Existing-note path: the note is already stored and the service turns it into a processed
        ' debit note.
        If vISNCNueva = False Then
            'ES LLAMADO DE UNA NDE PARA ENVIAR A HACIENDA
            If txtsucursal.Text <> UsuarioSucursal Or txtterminal.Text <> UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de Débito y enviarla a Hacienda")

                Me.Close()

            Else

                ' validarCajaUsuario returns the register state; a Nothing result stops here with
                ' no message.
                Dim strvscajaUsuario As String = ""
                strvscajaUsuario = validarCajaUsuario()
                If strvscajaUsuario Is Nothing Then Exit Sub

                ' With a daily closing pending, the user may run the closing dialog, but the form
                ' is disposed either way and must be reopened to emit.
                If strvscajaUsuario = "CIERRE DIARIO" Then
                    If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Dim frmvcierreNCNE As New frmCierreCajaUsuario
                        frmvcierreNCNE.ShowDialog()
                    End If
                    Me.Dispose()
                ElseIf strvscajaUsuario = "CERRADA" Then
                    ' A closed register opens the opening dialog modally and then discards this
                    ' form, so emission never continues in the same session.
                    MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                    Dim frmApertura As frmAperturaCaja
                    frmApertura = New frmAperturaCaja()
                    frmApertura.ShowDialog()
                    Me.Dispose()
                Else
                    ' ValidarCampos sets validacion and RspuestaValidacion, which are read on the
                    ' next lines.
                    ValidarCampos()

                    If validacion = False Then
                        MsgBox(RspuestaValidacion)
                    Else


                        ' Sends the current note (vConsultaNCPV), the user's location, the payment
                        ' form text, the selected reason and the observation; the integer result
                        ' encodes the outcome.
                        Dim verrorBDintNDP As Integer = FentabexToolsServiceClientInstance.Instancia.ProcesoNDProveedores(id_cliente_ws, vConsultaNCPV, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, txtFormaPago.Text, CBMotivosNC.SelectedValue, txtobservacionNC.Text, ZonaHoraria, Usuario)

                        ' Negative means a database error, zero means the credit note already has
                        ' an annulment debit note, and a positive value is the new note's number;
                        ' for example, 57 is stored in vIdNotaCredito and shown in txt_n_nc.
                        If verrorBDintNDP < 0 Then
                            'error en la base
                            MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                            Me.Close()
                        ElseIf verrorBDintNDP = 0 Then
                            'Ya existe ND anulación
                            MsgBox("MENSAJE: NC ya tiene ND de anulación")
                            Me.Close()
                        Else

                            vIdNotaCredito = verrorBDintNDP
                            txt_n_nc.Text = vIdNotaCredito
                            MsgBox("MENSAJE: Procesado Exitosamente")

                            ' Reloads the document, its payment history and its totals so the form
                            ' shows what the service stored.
                            traerDatosVerFactura()
                            CargarHistoricoPagos()
                            traertarifastotalesND()
                            ' Disabling the button keeps a second click from processing the same
                            ' note again.
                            btnEmitir.Enabled = False

                        End If

                    End If
                End If


            End If
        Else

            ' New-note path. Each ElseIf below calls validarCajaUsuario again, so the register
            ' state can be queried up to twice, and a Nothing result is not stopped here.
            If txtsucursal.Text <> UsuarioSucursal Or txtterminal.Text <> UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de Débito y enviarla a Hacienda")

                Me.Close()

            ElseIf validarCajaUsuario() = "CIERRE DIARIO" Then
                If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Dim frmvcierreNCNE As New frmCierreCajaUsuario
                    frmvcierreNCNE.ShowDialog()
                End If
                Me.Dispose()
            ElseIf validarCajaUsuario() = "CERRADA" Then
                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                Dim frmApertura As frmAperturaCaja
                frmApertura = New frmAperturaCaja()
                frmApertura.ShowDialog()
                Me.Dispose()
            Else
                'NE no existe en BD
                ValidarCampos()

                If validacion = False Then
                    MsgBox(RspuestaValidacion)
                Else


                    ' The "S" flag is passed as the last argument of GuardarFacturaCompleta,
                    ' marking the document as new.
                    vindFactNueva = "S"
                    GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, txttipocambio.Text, txtobservacionNC.Text, vindFactNueva)

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Checks the form before emission. Each failing check sets validacion to False and overwrites
    ''' the message, so the message shown is that of the last failing check in order. Example: with
    ''' no currency and an empty observation, the user sees only the observation message. Every
    ''' combo must have a selected value, because SelectedValue.ToString is called on each one.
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
        ' Condition "02" adds two requirements: a credit term other than "0", and both a customer
        ' name and a cedula type.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then
            'VALIDAR SI ES FACTURA DE CREDITO
            If Trim(txtplazocredito.SelectedValue.ToString = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un proveedor Registrado"
            End If
        End If
        If Trim(txtCondicionVenta.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If
        ' A sale fails only when the total looks empty or zero and the grid also has no rows; a
        ' zero total with rows still passes.
        If (Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0" Or lbltotaltotal.Text = "0.00")) AndAlso DGVFACTURA.Rows.Count = 0 Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If
        If Trim(CBMotivosNC.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un motivo para la Nota Debito"
        End If
        If Trim(txtobservacionNC.Text = "") Then
            validacion = False
            RspuestaValidacion = "Debe indicar la razón de la creación de la nota de débito"
        End If
        ' Runs last, so a missing payment form hides any earlier message.
        If Trim(txtFormaPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Salida de dinero para la Nota Débito (Compra)"
        End If

    End Sub

    ''' <summary>
    ''' Shows the debit-note totals for the note in txt_n_nc and the document in txtDocu. Both text
    ''' boxes must hold integers; otherwise CInt throws an exception that none of the Catch clauses
    ''' handles.
    ''' </summary>
    Private Sub traertarifastotales(Ubicacion As String)
        Dim client = FentabexToolsServiceClientInstance.Instancia

        Try
            With FentabexToolsServiceClientInstance.Instancia
                Dim vDS As New DataSet
                vDS = .SelectNDTotalesProveedores(id_cliente_ws, vConsultaLocalizacion, CInt(txt_n_nc.Text), CInt(txtDocu.Text))

                ' Only the first row of the first table is read; an empty result throws when
                ' Rows(0) is accessed.
                lblsubtotal1.Text = vDS.Tables(0).Rows(0).Item("SUBTOTAL").ToString
                lbldescuentos.Text = vDS.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
                lblsubtotal2.Text = vDS.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
                lblimpuestos.Text = vDS.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
                lbltotaltotal.Text = vDS.Tables(0).Rows(0).Item("TOTALFINAL").ToString

                ' Runs after lbltotaltotal is set, so the other-currency totals are computed from
                ' the freshly loaded labels.
                CargarTotalesOtrasMonedas()

            End With

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Binds the sale-condition combo, whose "id_condicion_venta" values ValidarCampos compares
    ''' with "-" and "02".
    ''' </summary>
    Public Sub CargarCondicionVenta()

        ' An empty cached DataSet means no successful load yet, so the service is called;
        ' otherwise the cached table is rebound.
        If CondicionVentas.Tables.Count = 0 Then
            Dim client = FentabexToolsServiceClientInstance.Instancia

            Try
                With FentabexToolsServiceClientInstance.Instancia
                    Dim vDS As New DataSet
                    vDS = .SelectCondicionVentas

                    ' The cache is assigned only after a successful call, so a failed load is
                    ' retried the next time.
                    CondicionVentas = vDS

                    txtCondicionVenta.DataSource = vDS.Tables(0)
                    txtCondicionVenta.DisplayMember = "condicion_venta"
                    txtCondicionVenta.ValueMember = "id_condicion_venta"

                End With
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : " & "commProblem")
                Me.Hide()
                client.Abort()
            End Try
        Else
            txtCondicionVenta.DataSource = CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If

    End Sub

    ''' <summary>
    ''' Fetches the reasons from the service on every call, with no caching; "id_codigo_referencia"
    ''' becomes the value sent as the reason when emitting.
    ''' </summary>
    Public Sub CargarMotivosNC()

        Dim client = FentabexToolsServiceClientInstance.Instancia

        Try
            With FentabexToolsServiceClientInstance.Instancia
                Dim vDS As New DataSet
                vDS = .SelectMotivosNC

                CBMotivosNC.DataSource = vDS.Tables(0)
                CBMotivosNC.DisplayMember = "codigo_referencia"
                CBMotivosNC.ValueMember = "id_codigo_referencia"

            End With
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Same caching pattern as CargarCondicionVenta, using MediosPagos; the "-" value counts as no
    ''' selection in ValidarCampos.
    ''' </summary>
    Public Sub CargarMediosPagos()

        If MediosPagos.Tables.Count = 0 Then
            Dim client = FentabexToolsServiceClientInstance.Instancia

            Try
                With FentabexToolsServiceClientInstance.Instancia
                    Dim vDS As New DataSet
                    vDS = .SelectMediosPagos()

                    MediosPagos = vDS

                    txtmedioPago.DataSource = vDS.Tables(0)
                    txtmedioPago.DisplayMember = "medio_pago"
                    txtmedioPago.ValueMember = "id_medio_pago"

                End With
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : " & "commProblem")
                Me.Hide()
                client.Abort()
            End Try
        Else
            txtmedioPago.DataSource = MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If

    End Sub

    ''' <summary>
    ''' Same caching pattern for currencies, using Monedas; "id_moneda" is the value checked against
    ''' "-" and passed when saving.
    ''' </summary>
    Public Sub CargarMonedas()

        If Monedas.Tables.Count = 0 Then
            Dim client = FentabexToolsServiceClientInstance.Instancia

            Try
                With FentabexToolsServiceClientInstance.Instancia
                    Dim vDS As New DataSet
                    vDS = .SelectMonedas()

                    Monedas = vDS

                    txtmondeda.DataSource = vDS.Tables(0)
                    txtmondeda.DisplayMember = "nombre_moneda"
                    txtmondeda.ValueMember = "id_moneda"

                End With
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : " & "commProblem")
                Me.Hide()
                client.Abort()
            End Try
        Else
            txtmondeda.DataSource = Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If


    End Sub

    ''' <summary>
    ''' Caches the credit terms in PlazocreditoAux. This loader has no Try block, so service
    ''' exceptions reach the caller. An empty result leaves the cache empty, and the service is
    ''' called again next time.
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


    ''' <summary>
    ''' Deletes the temporary debit note identified by txtDocu and txt_n_nc for the current user,
    ''' location and time zone.
    ''' </summary>
    Public Sub EliminarNCSinTerminar()
        'BORRA LA NC
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            With FentabexToolsServiceClientInstance.Instancia


                ' Without a note number, only a message is shown and the service is not called.
                If txt_n_nc.Text = "" Then
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema Factura NO asignada Correctamente")
                Else


                    .EliminarNDPROVEEDORESTemporal(id_cliente_ws, txtDocu.Text, txt_n_nc.Text, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, Usuario, ZonaHoraria)
                End If

            End With

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            client.Abort()

        End Try

    End Sub

End Class
