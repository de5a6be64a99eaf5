' Handles several invoice-form actions: sending the invoice to Hacienda as a ticket and refreshing
' its state, deleting invoice lines, unlocking price edits under authorization, reading a weight
' from the scale, and choosing among three sale prices. The service calls in these handlers go
' through the client returned by Instancia, and the timeout, fault and communication handlers
' abort that client. The send handler stores the key and state in vverClaveHacienda and
' vverEstadoHacienda, and the state refresh later reads them.
' VariablesLocales.UsuarioRolAutorizador holds the result of SolicitarAutorizacionAccion and is
' reset to "03" when this screen is closed or replaced.
Imports ValraVo.WSwolkPV

Partial Public Class frmFacturaRomana
    Inherits System.Windows.Forms.Form

    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click
        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            ' Returns without calling the service when the button is disabled, so a ticket already
            ' in a final state is not sent again.
            If btnTicketHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Return
            End If

            Dim infoDocElectronico As Dictionary(Of String, String)
            Dim pasaCredito As Boolean = True

            ' Sending is blocked when no payment has been saved and the credit validations are
            ' active; in that case the user is offered the payment screen instead.
            If PagoguardadoP = False Then
                If ValidacionesCreditoFacturaActivas() Then
                    pasaCredito = False
                End If
            End If

            ' A non-empty string from ValidarDatosHacienda lists missing issuer data and stops the
            ' send before any key is requested.
            Dim erroresHacienda As String = servicio.ValidarDatosHacienda(VariablesLocales.id_cliente_ws)
            Dim datosEmisor As DataTable = servicio.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

            If erroresHacienda = String.Empty Then
                If pasaCredito = True Then

                    ' Requests the electronic key and current state first, because the processing
                    ' call below needs that key as an argument.
                    infoDocElectronico = servicio.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws, txtDocu.Text, "04", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, String.Empty, datosEmisor, String.Empty, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

                    ' The returned task is not awaited, so the label and buttons below reflect the
                    ' state from the earlier lookup, not the result of this processing.
                    servicio.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws, txtDocu.Text, "04", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, String.Empty, String.Empty, infoDocElectronico("Clave"), VariablesLocales.ZonaHoraria, VariablesLocales.Usuario, True)

                    vverEstadoHacienda = infoDocElectronico("Estado")
                    vverClaveHacienda = infoDocElectronico("Clave")

                    ' With an empty key nothing is displayed. With a known state, the customer and
                    ' line groups are locked so the sent invoice cannot be edited.
                    If vverClaveHacienda <> String.Empty Then
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine + "Estado: " + vverEstadoHacienda
                                lblHacienda.Visible = True
                                grbClientes.Enabled = False
                                grbdatoslinea.Enabled = False
                        End Select

                        ' Only the intermediate states show the refresh button. ACEPTADO,
                        ' RECHAZADO and ERROR are treated as settled.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select
                    End If

                    ' ENVIANDO and FIRMANDO leave both send buttons enabled without a message. Any
                    ' state outside the listed ones, including an empty one, also re-enables them
                    ' but reports a failure.
                    Select Case infoDocElectronico("Estado")
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "ENVIANDO", "FIRMANDO"
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                        Case Else
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select

                Else
                    If MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' Reuses the emit handler so the payment flow runs exactly as if its
                        ' button had been pressed.
                        btnEmitir_Click(sender, e)
                    End If
                End If
            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" + Environment.NewLine +
                       Environment.NewLine + erroresHacienda + Environment.NewLine +
                       Environment.NewLine + "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine +
                       "Estos cambios solo los puede realizar el administrador del sistema.")
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Aborting tears down the client's channel after a timeout, so the next call does not
            ' reuse a faulted channel.
            servicio.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            servicio.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            servicio.Abort()
        End Try
    End Sub
    Private Sub btn_pantallanueva_Click(sender As Object, e As EventArgs) Handles btn_pantallanueva.Click
        ' Resetting the authorizer role to "03" drops any authorization granted on this screen
        ' before the fresh instance opens.
        Me.Close()
        VariablesLocales.UsuarioRolAutorizador = "03"
        Dim Nueva As New frmFacturaRomana : Nueva.Show()
    End Sub

    Private Sub btncerrarfac_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        Dim Pregunta As Integer = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' 6 is the value of DialogResult.Yes.
        If Pregunta = 6 Then
            VariablesLocales.UsuarioRolAutorizador = "03"
            ' When vindFactNueva is "N", the unfinished invoice is deleted on the service before
            ' the form is disposed. Otherwise the form is only disposed.
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Dispose()
            Else
                Dispose()
            End If
        End If
    End Sub

    Private Sub txtcopiaCorreo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcopiaCorreo.KeyPress
        ' Character code 13 is Enter: the email is sent and focus returns to the copy box for the
        ' next address.
        If Asc(e.KeyChar) = 13 Then
            btnenviaremail_Click(sender, e)
            txtcopiaCorreo.Focus()
        End If
    End Sub

    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click
        ' Users with role "03" must be authorized first. SolicitarAutorizacionAccion leaves
        ' UsuarioRolAutorizador at "03" when no authorization was granted, and any other value
        ' counts as permission. The value is not reset here, so later checks see it too.
        If VariablesLocales.UsuarioRol = "03" Then
            SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
            CambioPrecioCallBack(If(VariablesLocales.UsuarioRolAutorizador <> "03", True, False))
        Else
            CambioPrecioCallBack(True)
        End If

        txtCantidad.Focus()
    End Sub

    Private Sub CambioPrecioCallBack(permitir As Boolean)
        If permitir Then
            txtdesccompra.Enabled = True
            txtprecio.Enabled = True
            cbk_exonerarimp.Enabled = True
            chkPrecioVenta2.Enabled = True
            chkPrecioVenta3.Enabled = True
        Else
            MsgBox("No tienes los permisos suficientes para realizar esta acción.")
            txtdesccompra.Enabled = False
            txtprecio.Enabled = False
            cbk_exonerarimp.Enabled = False
        End If
    End Sub

    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress

        ' Enter adds the product and moves to the code box. The key then falls through and is
        ' swallowed by the final Handled = True, because 13 is neither a digit nor a dot.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' Backspace (code 8) is always accepted, even when the decimal limit below is reached.
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then e.Handled = False : Return
        Dim txt As String = txtprecio.Text, isAfterDot As Boolean = False, cnt As Integer = 0

        ' Counts the characters from the dot onward, and Math.Min yields the count before the
        ' increment. For "1.23456" the sixth character after the dot reads 5, so the key is
        ' rejected. "1.2345" reaches only 4 and passes.
        For i As Integer = 0 To txt.Length - 1
            If txt(i) = "."c Then isAfterDot = True
            If isAfterDot AndAlso Math.Min(System.Threading.Interlocked.Increment(cnt), cnt - 1) >= 5 Then
                'if you wanted five numbers after the dot
                e.Handled = True
                Return
            End If
        Next
        ' Codes 48 to 57 are the digits 0 to 9.
        If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                e.Handled = False : Return
            End If
        End If
        ' Code 46 is '.', accepted only when the text has no dot yet. Every other key is rejected.
        If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
            e.Handled = isAfterDot : Return
        End If
        e.Handled = True

    End Sub

    Private Sub DGVFACTURA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFACTURA.KeyDown

        If DGVFACTURA.RowCount = 0 Then
            Exit Sub
        End If

        ' Lines can be deleted only while no payment has been saved for the invoice.
        If e.KeyCode = Keys.Delete And PagoguardadoP = False Then
            e.Handled = True
            Dim rowCount As Integer = CType(sender, DataGridView).CurrentRow.Index
            Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim wsConfig = FentabexToolsServiceClientInstance.Instancia
                Dim dtNuevo As New DataTable : Dim solicitarConfirmacion As Boolean = False

                ' Scans the company settings for the line-deletion flag. Rows with a null
                ' attribute are skipped, and if the flag appears more than once the last row wins.
                ' When the flag is absent, no confirmation is required.
                dtNuevo = wsConfig.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)
                For Each dRow As DataRow In dtNuevo.Rows
                    If IsDBNull(dRow.Item("atributo")) Then
                        Continue For
                    End If
                    If dRow.Item("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                        solicitarConfirmacion = Convert.ToBoolean(dRow.Item("valor"))
                    End If
                Next

                ' A role "03" user needs authorization when the flag is set, and
                ' UsuarioRolAutorizador staying "03" means it was refused. Other roles, or an
                ' unset flag, go directly to the deletion branch below.
                If solicitarConfirmacion And VariablesLocales.UsuarioRol = "03" Then
                    SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                    If VariablesLocales.UsuarioRolAutorizador = "03" Then
                        MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    Else
                        ValidarCamposProducto()
                        If validacionPro = False Then
                            MsgBox(RspuestaValidacionPro)
                        Else
                            Dim row As Integer = DGVFACTURA.CurrentCell.RowIndex
                            Dim selectedRow As DataGridViewRow = DGVFACTURA.Rows(row)

                            ' Product code and quantity come from cells 1 and 3 of the current
                            ' row, passed through the entry boxes to EliminarLineaFacturaPV.
                            txtcodpro.Text = selectedRow.Cells(1).Value
                            txtCantidad.Text = selectedRow.Cells(3).Value

                            Dim prespuestaProceso As String = wsConfig.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                            ' Only the literal "EXITO" counts as success. Any other text is the
                            ' service's error message and is shown as is.
                            If prespuestaProceso.ToString() = "EXITO" Then
                                txtCantidad.Text = ""
                                txtcodpro.Text = ""
                                txtdesccompra.Text = ""
                                txtprecio.Text = ""
                                cbk_exonerarimp.Checked = False

                                ' Totals are recomputed and the lines reloaded from the service,
                                ' so the grid reflects the deletion as stored rather than a local
                                ' removal.
                                traertarifastotales()
                                CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)

                                btn_quitarPro.Enabled = False
                                btn_agregarPro.Enabled = True
                                txtcodpro.Enabled = True
                                txtCantidad.Enabled = True

                                MsgBox("MENSAJE: Procesado Exitosamente")
                                txtcodpro.Focus()
                            Else
                                MsgBox("MENSAJE:" + prespuestaProceso.ToString())
                            End If
                        End If
                    End If
                Else
                    ValidarCamposProducto()
                    If validacionPro = False Then
                        MsgBox(RspuestaValidacionPro)
                    Else
                        Dim row As Integer = DGVFACTURA.CurrentCell.RowIndex
                        Dim selectedRow As DataGridViewRow = DGVFACTURA.Rows(row)

                        txtcodpro.Text = selectedRow.Cells(1).Value
                        txtCantidad.Text = selectedRow.Cells(3).Value

                        Dim prespuestaProceso As String = wsConfig.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                        If prespuestaProceso.ToString() = "EXITO" Then
                            txtCantidad.Text = ""
                            txtcodpro.Text = ""
                            txtdesccompra.Text = ""
                            txtprecio.Text = ""
                            cbk_exonerarimp.Checked = False

                            traertarifastotales()
                            CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)

                            btn_quitarPro.Enabled = False
                            btn_agregarPro.Enabled = True
                            txtcodpro.Enabled = True
                            txtCantidad.Enabled = True

                            MsgBox("MENSAJE: Procesado Exitosamente")
                            txtcodpro.Focus()
                        Else
                            MsgBox("MENSAJE:" + prespuestaProceso.ToString())
                        End If
                    End If
                End If
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                ' Unlike the send handler, a service failure here also hides the form.
                Me.Hide()
                servicio.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                servicio.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                servicio.Abort()
            End Try

        End If
    End Sub

    Private Sub btn_newcliente_Click(sender As Object, e As EventArgs) Handles btn_newcliente.Click

        Dim vclie As New frmVerClientesES
        vclie.ShowDialog()
    End Sub

    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        ' Up and Down move focus through the entry fields: search, code, quantity, description and
        ' price.
        If e.KeyCode = Keys.Up Then
            btn_buscar.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtCantidad.Focus()
        End If
    End Sub

    Private Sub txtCantidad_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCantidad.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub txtdesccompra_KeyDown(sender As Object, e As KeyEventArgs) Handles txtdesccompra.KeyDown
        If e.KeyCode = Keys.Up Then
            txtCantidad.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtprecio.Focus()
        End If
    End Sub

    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub btn_buscar_otras_sucr_Click(sender As Object, e As EventArgs) Handles btn_buscar_otras_sucr.Click

        Dim usersearch As New frmBusquedaProduOrdenesUbicacion()
        ' The search dialog is loaded before it is shown modally, with an empty second argument.
        usersearch.CargarUsuarios(VariablesLocales.id_cliente_ws, "")
        usersearch.ShowDialog()
    End Sub

    Private Sub Btn_actualziar_estado_Click(sender As Object, e As EventArgs) Handles Btn_actualziar_estado.Click
        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            ' The key is cut at offsets 29 (length 2) and 21 (length 20), so it must be at least
            ' 41 characters long. A shorter or empty key raises an exception that the empty Catch
            ' swallows, leaving the label unchanged.
            Dim nuevoEstado As String = servicio.ConsultarEstadoDocumentoHacienda(txtDocu.Text, vverClaveHacienda.Substring(29, 2), vverClaveHacienda, vverClaveHacienda.Substring(21, 20), VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine + "Estado: " + nuevoEstado.ToUpper

            ' The state is upper-cased before display and comparison. The refresh button stays
            ' visible only for the intermediate states.
            Select Case nuevoEstado.ToUpper
                Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                    Btn_actualziar_estado.Visible = True
                Case Else
                    Btn_actualziar_estado.Visible = False
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click
        Dim exoneracion As New frmExoneracionFactura
        exoneracion.frmEditar = True
        ' After the modal dialog closes, all six exemption values are copied back whatever way it
        ' was closed, and the label shows whether an exemption is active.
        exoneracion.ShowDialog()

        exoneracionImpuestoActivo = exoneracion.exoneracionImpuestoActivo
        codigoTipoExoneracion = exoneracion.codigoTipoExoneracion
        codigoAutorizacionExoneracion = exoneracion.codigoAutorizacionExoneracion
        nombreInstitucionExoneracion = exoneracion.nombreInstitucionExoneracion
        porcentajeExoneracion = exoneracion.porcentajeExoneracion
        fechaEmisionExoneracion = exoneracion.fechaEmisionExoneracion

        If exoneracionImpuestoActivo = True Then
            lblExoneracionActiva.Visible = True
        Else
            lblExoneracionActiva.Visible = False
        End If
    End Sub

    Private Sub btn_traerpeso_Click(sender As Object, e As EventArgs) Handles btn_traerpeso.Click

        ' TraerPesoRomana returns the marker "ERROR" for an unstable reading. Any other result is
        ' put into the quantity unchanged.
        Dim pesoRomana As String = TraerPesoRomana("COM3")

        If pesoRomana = "ERROR" Then
            MsgBox("ERROR: Peso insteable, vuelva a intentarlo.")
            Return
        End If

        txtCantidad.Text = pesoRomana
    End Sub

    Private Sub AsignarPrecioVentaDefault(precio As String)
        ' Checking one box unchecks the other through the CheckedChanged handlers. "1" and any
        ' unknown value clear both, which leaves the manual price enabled.
        Select Case precio
            Case "1"
                chkPrecioVenta2.Checked = False
                chkPrecioVenta3.Checked = False
            Case "2"
                chkPrecioVenta2.Checked = True
            Case "3"
                chkPrecioVenta3.Checked = True
            Case Else
                chkPrecioVenta2.Checked = False
                chkPrecioVenta3.Checked = False
        End Select
    End Sub

    Private Function ObtenerPrecioVentaDefault() As String
        ' Inverse of AsignarPrecioVentaDefault. If both boxes were checked, price 2 would win, and
        ' "1" is returned when neither is.
        If chkPrecioVenta2.Checked Then
            Return "2"
        ElseIf chkPrecioVenta3.Checked Then
            Return "3"
        Else
            Return "1"
        End If
    End Function

    Private Sub chkPrecioVenta2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta2.CheckedChanged
        If chkPrecioVenta2.Checked Then
            ' The other box must be cleared first. Its handler then re-enables the price and sets
            ' precioVentaDefault to "", and the next three lines override that. Reversing the
            ' order would leave the price enabled and the default empty.
            chkPrecioVenta3.Checked = False
            txtprecio.Text = ""
            txtprecio.Enabled = False
            precioVentaDefault = "2"
        Else
            txtprecio.Enabled = True
            ' Unchecking stores "" rather than "1" for the default.
            precioVentaDefault = ""
        End If
    End Sub

    Private Sub chkPrecioVenta3_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta3.CheckedChanged
        If chkPrecioVenta3.Checked Then
            chkPrecioVenta2.Checked = False
            txtprecio.Text = ""
            txtprecio.Enabled = False
            precioVentaDefault = "3"
        Else
            txtprecio.Enabled = True
            precioVentaDefault = ""
        End If
    End Sub

End Class
