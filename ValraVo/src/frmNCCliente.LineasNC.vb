' Handles the line items of a customer credit note (add, remove, list), saves the finished note,
' and reloads the invoice's payment summary, all through a web-service client taken from the
' Instancia property. Adding and removing a line both run ValidarCamposProducto first, then a
' service call that answers "EXITO" on success. After success they refresh the totals with
' traertarifastotalesNC and the grid with CargarProductosNC. GuardarFacturaCompleta calls
' HistoricoPagosFactura before its mail step, because that method sets vCorreoCliente. Each
' service method handles timeout, fault and communication errors the same way: it shows a message,
' hides the form and aborts the client.
Imports System.ServiceModel
Partial Public Class frmNCCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Submits the whole credit note in one service call. Only a result of exactly zero unlocks the
    ''' follow-up steps. A negative result closes the form. A positive result matches neither
    ''' branch, so no message appears and the form stays as it is.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(id_facturaPV As Integer, consecutivoMH As String, id_tipo_identificacion As String, identificacion_cliente As String, sucursal As String, nro_terminal As String, nom_localizacion As String, cliente As String, id_condicion_venta As String, plazo_credito As Integer, id_medio_pago As String, id_moneda As String, tipo_cambio As Decimal, observaciones As String, isguardado As String)
        ' This client is the one aborted in the Catch blocks. It is taken before the Try so the
        ' handlers can reach it.
        Dim xService4 As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim xService As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim busqueda As String
            busqueda = String.Empty

            ' Arguments are positional and must match the service's order. The note number,
            ' payment form and reason come straight from the form's controls. The Nothing in the
            ' fourth-from-last slot is passed as is.
            Dim procesoFactura As Integer = xService.ProcesoNCParciales(VariablesLocales.id_cliente_ws, id_facturaPV, txt_n_nc.Text, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, txtFormaPago.SelectedValue, CBMotivosNC.SelectedValue, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

            If procesoFactura < 0 Then
                busqueda = "ERROR: Favor comunicarse con el area de Tecnología"
                MsgBox(busqueda)
                Me.Close()
            ElseIf procesoFactura = 0 Then
                busqueda = "MENSAJE: Procesado Exitosamente"
                MsgBox(busqueda)
                ' The note number is kept in vIdNotaCredito so the mail call below can use it as
                ' both of its identifier arguments.
                vIdNotaCredito = txt_n_nc.Text
                HistoricoPagosFactura()
                ' Sending to the authority stays disabled for the regimen that works without it.
                ' Every other regimen gets the button.
                If VariablesLocales.UsuarioRegimen <> "SimplificadoSinHacienda" Then
                    btEnviarHacienda.Enabled = True
                End If
                If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" Then
                    If xService.SelectFormaEnvioHacienda(VariablesLocales.id_cliente_ws, "EnvioTiqueteHacienda") = "Auto" And VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                        ' Uses the first table of the invoice data looked up by txtDocu. Row 0 is
                        ' read without a count check, so the lookup is expected to return a row.
                        Dim tablaFac = xService.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, txtDocu.Text).Tables.Item(0)
                        Dim correoFacturaA As String = ""
                        ' Builds a comma-separated recipient list from three sources, in order:
                        ' client email, invoice email, copy box. With "a", "b" and "c" the list is
                        ' "a,b,c". With only "b" and "c" it is "b,c". With only "c" it is "c". The
                        ' mail is skipped when all three are empty.
                        If vCorreoCliente <> String.Empty Or tablaFac.Rows(0).Item("correo").ToString <> String.Empty Or txtcopiaCorreo.Text <> String.Empty Then
                            correoFacturaA = vCorreoCliente
                            If vCorreoCliente <> String.Empty Then
                                If tablaFac.Rows(0).Item("correo").ToString <> String.Empty Then
                                    correoFacturaA = vCorreoCliente & "," & tablaFac.Rows(0).Item("correo").ToString
                                End If
                                If txtcopiaCorreo.Text <> String.Empty Then
                                    correoFacturaA = correoFacturaA & "," & txtcopiaCorreo.Text
                                End If
                            Else
                                If tablaFac.Rows(0).Item("correo").ToString <> String.Empty Then
                                    correoFacturaA = tablaFac.Rows(0).Item("correo").ToString
                                    If txtcopiaCorreo.Text <> String.Empty Then
                                        correoFacturaA = correoFacturaA & "," & txtcopiaCorreo.Text
                                    End If
                                Else
                                    If txtcopiaCorreo.Text <> String.Empty Then
                                        correoFacturaA = txtcopiaCorreo.Text
                                    End If
                                End If
                            End If
                            ' The issuer data from the service is passed unchanged to the mail
                            ' call. The timestamp is the local time in round-trip "o" format.
                            Dim DatosEmisor = xService.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)
                            xService.NotificationMailSimplificado(ConstNotaCredito, correoFacturaA, vIdNotaCredito, vIdNotaCredito, Date.Now.ToString("o"), DatosEmisor, txtnombreCliente.Text, "RPTDocumento", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                        End If
                    End If
                    btnenviaremail.Enabled = True
                End If
                ' Once the note is saved, emitting again, editing lines, changing the payment form
                ' and changing the reason are all locked, so the saved note can't be changed from
                ' this form.
                btnEmitir.Enabled = False
                grdatosventas.Enabled = False
                CBMotivosNC.Enabled = False
                txtFormaPago.Enabled = False
            End If
        Catch ext As TimeoutException
            ' A TimeoutException is not a CommunicationException, so it needs its own handler.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort is used instead of Close because a channel that has failed can throw when
            ' closed. Abort tears it down at once.
            xService4.Abort()
        Catch exf As FaultException
            ' FaultException derives from CommunicationException, so this handler must stay above
            ' the CommunicationException one or it would never be reached.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            xService4.Abort()
        Catch exc As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            xService4.Abort()
        End Try
    End Sub

    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim xservice4 As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim xService As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
            ValidarCamposProducto()
            ' ValidarCamposProducto sets validacionPro and RspuestaValidacionPro as fields, so
            ' they must be read right after the call.
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
            Else

                Dim sJson As String
                Dim conExoneracionImp As String
                ' The service takes the exemption flag as text: "1" when the box is checked or
                ' indeterminate, "0" only when unchecked. The other exemption values (type,
                ' authorization, institution, percent, date) come from fields set elsewhere in the
                ' class.
                If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                    conExoneracionImp = "0"
                Else
                    conExoneracionImp = "1"
                End If
                ' A blank price is sent as "0" instead of an empty string.
                If Trim(txtprecio.Text) = "" Then
                    txtprecio.Text = "0"
                End If
                sJson = xService.ProcesoDetalleNCClientes(VariablesLocales.id_cliente_ws, txt_n_nc.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, txtCantidad.Text, txtdesccompra.Text, txtprecio.Text, conExoneracionImp, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                ' Any answer other than "EXITO" is treated as a message from the service and shown
                ' to the user. The entry fields are kept so the user can correct them.
                If sJson.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    ' Totals are refreshed before the grid reload. The controls are put back in
                    ' add mode, which undoes the remove mode that a grid click sets.
                    traertarifastotalesNC()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    CargarProductosNC(VariablesLocales.id_cliente_ws, txt_n_nc.Text)
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" + sJson.ToString)
                End If
            End If
        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            xservice4.Abort()
        Catch exf As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            xservice4.Abort()
        Catch exc As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            xservice4.Abort()
        Catch exi As InvalidCastException
            ' A cast failure only shows the message. Unlike the service errors, the form stays
            ' open and the client is not aborted.
            MsgBox("Cantidad, descuento y precio deben ser valores numéricos.")
        End Try

    End Sub
    ''' <summary>
    ''' Also changes the form: a blank discount becomes "0" and a blank quantity becomes 1, even
    ''' when validation then fails. Each failing check overwrites the message, so a missing invoice
    ''' number (txtDocu) wins over a missing product code.
    ''' </summary>
    Private Sub ValidarCamposProducto()
        validacionPro = True
        RspuestaValidacionPro = ""

        If Trim(txtdesccompra.Text) = "" Then
            txtdesccompra.Text = "0"
        End If

        If Trim(txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If

        If Trim(txtCantidad.Text) = "" Then
            txtCantidad.Text = 1
        End If

        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub
    ''' <summary>
    ''' Fills the line grid for the credit note number txtnunfac at the user's location. Callers
    ''' pass txt_n_nc.Text, which is converted to Integer on the way in. Rows use Lavender and the
    ''' alternating rows use the configured second color.
    ''' </summary>
    Public Sub CargarProductosNC(id_cliente_ws As Integer, txtnunfac As Integer)
        Dim xservice4 As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim xService As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim sDatos As New DataSet
            sDatos = xService.SelectProductosNCCLIENTESUbicaGrid(id_cliente_ws, VariablesLocales.UsuarioUbicacion, txtnunfac)
            ' Binds the first returned table directly, so the grid's column order is whatever the
            ' service returns. The cell handler below depends on that order.
            DGVFACTURA.DataSource = sDatos.Tables(0)
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            xservice4.Abort()
        Catch exf As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            xservice4.Abort()
        Catch exc As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            xservice4.Abort()
        End Try
    End Sub


    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        ' Only a new credit note can have lines picked for removal. Picking one locks the code and
        ' quantity fields and swaps the add button for the remove button.
        If vISNCNueva = True Then
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False
            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False
            Dim FilaActual As Integer = DGVFACTURA.CurrentCell.RowIndex
            Dim fila As DataGridViewRow = DGVFACTURA.Rows.Item(FilaActual)
            ' Cells 1, 3 and 4 are read by position as code, quantity and price. If the service
            ' changes its column order, the wrong values are loaded.
            txtcodpro.Text = fila.Cells(1).Value
            txtCantidad.Text = fila.Cells(3).Value
            txtprecio.Text = fila.Cells(4).Value
        End If
    End Sub
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        Dim xservice4 As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim xService As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
            ValidarCamposProducto()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
            Else
                Dim sJson As String
                ' Removal is identified by invoice, note number, product code, location and
                ' quantity. The quantity comes from the grid row loaded by the cell click handler.
                sJson = xService.EliminarLineaNCCliente(VariablesLocales.id_cliente_ws, txtDocu.Text, txt_n_nc.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, txtCantidad.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                If sJson.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    ' Same refresh as after an add, followed by a confirmation message, which the
                    ' add path does not show.
                    traertarifastotalesNC()
                    CargarProductosNC(VariablesLocales.id_cliente_ws, txt_n_nc.Text)
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    MsgBox("MENSAJE: Procesado Exitosamente")
                Else
                    MsgBox("MENSAJE:" + sJson.ToString)
                End If
            End If
        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            xservice4.Abort()
        Catch exf As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            xservice4.Abort()
        Catch exc As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            xservice4.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the invoice summary from a three-table result. Table 0 holds the invoice totals,
    ''' days late and currency. Table 1 holds the client email, which is optional. Table 2 holds the
    ''' payment aggregates. The totals calls run only when a note number exists.
    ''' </summary>
    Private Sub HistoricoPagosFactura()
        Dim xservice4 As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim xService As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim sDatos As New DataSet
            Dim monedacod As String
            monedacod = txtmondeda.SelectedValue
            ' The invoice, branch, terminal and location come from class fields (vConsulta...),
            ' not from this method's inputs.
            sDatos = xService.SelecttraerDatosVerFactura(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
            lblmontoFac.Text = CDec(sDatos.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(sDatos.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")
            lblmontoPa.Text = CDec(sDatos.Tables(2).Rows(0).Item("totalabono")).ToString("N2")
            lblbalance.Text = CDec(sDatos.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(sDatos.Tables(2).Rows(0).Item("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(sDatos.Tables(2).Rows(0).Item("conNC")).ToString("N2")
            ' The note and debit-note counts are also formatted with "N2", so a count of 3 shows
            ' with two decimals, for example 3.00.
            lblcantNC.Text = CDec(sDatos.Tables(2).Rows(0).Item("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(sDatos.Tables(2).Rows(0).Item("cantNDs")).ToString("N2")
            ' The client email is set only when table 1 has a row. Otherwise vCorreoCliente keeps
            ' its earlier value.
            If (sDatos.Tables(1).Rows.Count > 0) Then
                vCorreoCliente = sDatos.Tables(1).Rows(0).Item("correo").ToString
            End If

            ' A negative number of days late is shown as "Sin Atraso" instead of the number. Zero
            ' and positive values are shown as they are.
            If CInt(sDatos.Tables(0).Rows(0).Item("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = sDatos.Tables(0).Rows(0).Item("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If

            If txt_n_nc.Text <> String.Empty Then
                ' When nothing is left to pay on the invoice, emitting is disabled and the
                ' days-late label is reset to "Sin Atraso".
                If CDec(sDatos.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2") = 0 Then
                    btnEmitir.Enabled = False
                    lbldias.Text = "Sin Atraso"
                Else
                    btnEmitir.Enabled = True
                End If
                traertarifastotalesNC()
                CargarHistoricoPagos()
                traertarifasTipoCambioActual()
            End If

            ' Any currency other than "CRC" shows the exchange-rate group and labels it with the
            ' invoice's currency code.
            If sDatos.Tables(0).Rows(0).Item("Monedas").ToString <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = sDatos.Tables(0).Rows(0).Item("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If

        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            xservice4.Abort()
        Catch exf As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            xservice4.Abort()
        Catch exc As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            xservice4.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Arrow keys move through the entry fields in this order: search button, code, quantity,
    ''' discount, price.
    ''' </summary>
    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        If e.KeyCode = Keys.Up Then
            btn_buscar.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtCantidad.Focus()
        End If
    End Sub
    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        ' Enter (character 13) in the code box acts like pressing the add button, then returns
        ' focus to the code box.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' Character 8 is backspace. It is always allowed, so input blocked by the decimal limit
        ' can still be deleted.
        If (Convert.ToInt16(e.KeyChar).ToString = 8) Then
            e.Handled = False
        Else
            Dim isDecPoint As Boolean = False
            Dim count As Integer = 0
            ' Counts the characters from the first "." to the end, including the dot itself.
            ' "1.23" gives 3, which is not above 3, so one more key is allowed. "1.234" gives 4,
            ' so every key except backspace is rejected, whatever the caret position. This allows
            ' three decimals.
            For i As Integer = 0 To (txtCantidad.Text.Length - 1)
                If (txtCantidad.Text(i) = ".") Then
                    isDecPoint = True
                End If
                If (isDecPoint = True) Then
                    count += 1
                    If (count > 3) Then
                        e.Handled = True
                        Return
                    End If
                End If
            Next

            ' Only digits (codes 48 to 57) are accepted. A "." (46) is accepted only when the text
            ' has no dot yet. Everything else, including the Enter already handled above, is
            ' suppressed.
            If (Convert.ToInt16(e.KeyChar).ToString >= 48) Then
                If (Convert.ToInt16(e.KeyChar).ToString <= 57) Then
                    e.Handled = False
                Else
                    e.Handled = True
                End If
            ElseIf (Convert.ToInt16(e.KeyChar).ToString = 46) Then
                e.Handled = isDecPoint
            Else
                e.Handled = True
            End If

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
    ''' <summary>
    ''' Same filter as the quantity box, but the limit is two characters after the dot. "5.2" counts
    ''' 2 and allows one more digit. "5.25" counts 3 and blocks further keys.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        If (Convert.ToInt16(e.KeyChar).ToString = 8) Then
            e.Handled = False
        Else
            Dim isDecPoint As Boolean = False
            Dim count As Integer = 0
            For i As Integer = 0 To (txtdesccompra.Text.Length - 1)
                If (txtdesccompra.Text(i) = ".") Then
                    isDecPoint = True
                End If
                If (isDecPoint = True) Then
                    count += 1
                    If (count > 2) Then
                        e.Handled = True
                        Return
                    End If
                End If
            Next

            If (Convert.ToInt16(e.KeyChar).ToString >= 48) Then
                If (Convert.ToInt16(e.KeyChar).ToString <= 57) Then
                    e.Handled = False
                Else
                    e.Handled = True
                End If
            ElseIf (Convert.ToInt16(e.KeyChar).ToString = 46) Then
                e.Handled = isDecPoint
            Else
                e.Handled = True
            End If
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
End Class
