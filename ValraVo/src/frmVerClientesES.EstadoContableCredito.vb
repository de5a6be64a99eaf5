Imports ValraVo.WSwolkPV

Partial Public Class frmVerClientesES
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "" when valid, otherwise one line for the error list of ValidarCampos. Required
    ''' lengths: "01" exactly 9, "02" 10, "03" 11 or 12, "04" 10, all numeric. Other type codes pass
    ''' without checks.
    ''' </summary>
    Private Function ValidarIdentificacionCliente() As String
        ' The length is taken after trimming, so leading or trailing spaces never count toward the
        ' required digit count.
        Dim len = txtNumIdentificacion.Text.Trim().Length

        ' The checks run in a fixed order and the first failure returns at once, so the caller
        ' gets at most one message per call: type first, then presence, then length, then digits.
        If drpTipoIdentifica.SelectedValue Is Nothing OrElse drpTipoIdentifica.SelectedValue.ToString() = "0" Then
            Return "Debe seleccionar el tipo de identificación." + Environment.NewLine
        End If

        If len = 0 Then
            Return "Debe ingresar el número de identificación del cliente." + Environment.NewLine
        End If

        ' Only codes "01" to "04" reach the digit check below; the Case Else returns before it.
        Select Case drpTipoIdentifica.SelectedValue.ToString()
            Case "01"
                If len <> 9 Then
                    Return "La cédula del cliente debe contener 9 dígitos. Sin cero al inicio y sin guiones." + Environment.NewLine
                End If
            Case "02", "04"
                If len <> 10 Then
                    Return "La cédula del cliente debe contener 10 dígitos y sin guiones." + Environment.NewLine
                End If
            Case "03"
                ' Either bound failing rejects the number: 10 digits fails len < 11 and 13 digits
                ' fails len > 12, while 11 and 12 pass.
                If len > 12 Or len < 11 Then
                    Return "La cédula del cliente debe contener 11 o 12 dígitos. Sin ceros al inicio y sin guiones." + Environment.NewLine
                End If
            Case Else
                Return String.Empty
        End Select

        ' This runs only after the length matched, so a 9-character value such as "12345678A"
        ' under "01" passes the length test and is rejected here.
        If Not IsNumeric(txtNumIdentificacion.Text.Trim()) Then
            Return "La cédula del cliente debe contener solo números y sin guiones." + Environment.NewLine
        End If

        Return String.Empty
    End Function

#Region "Estado Contable"

    ''' <summary>
    ''' Handlers are attached in code and only when a customer is loaded for editing; the account
    ''' tab is disabled for new customers.
    ''' </summary>
    Private Sub PrepararTabEstadoContable()
        ' The header checkbox must exist before the next two lines attach handlers to it. Each
        ' call creates a new checkbox and attaches every handler again.
        AddHeaderCheckBoxFacturas()
        AddHandler HeaderCheckBoxFacturas.KeyUp, AddressOf HeaderCheckBoxFacturas_KeyUp
        AddHandler HeaderCheckBoxFacturas.MouseClick, AddressOf HeaderCheckBoxFacturas_MouseClick
        AddHandler dgvFacturas.CellValueChanged, AddressOf dgvFacturas_CellValueChanged
        AddHandler dgvFacturas.CurrentCellDirtyStateChanged, AddressOf dgvFacturas_CurrentCellDirtyStateChanged
        AddHandler dgvFacturas.CellPainting, AddressOf dgvFacturas_CellPainting
    End Sub

    Private Sub AddHeaderCheckBoxFacturas()
        ' The checkbox is a child control of the grid, not a cell, so it floats over the header of
        ' column 0; dgvFacturas_CellPainting places it.
        HeaderCheckBoxFacturas = New CheckBox()
        HeaderCheckBoxFacturas.Size = New System.Drawing.Size(15, 15)
        dgvFacturas.Controls.Add(HeaderCheckBoxFacturas)
    End Sub

    Private Sub dgvFacturas_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' The flag skips the per-row updates that HeaderCheckBoxClickFacturas causes when it sets
        ' every row at once, because that method sets the counter itself. RowIndex >= 0 leaves out
        ' the header row, and column 0 is taken to be the selection checkbox column.
        If Not IsHeaderCheckBoxClickedFacturas AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex = 0 Then
            RowCheckBoxClickFacturas(DirectCast(dgvFacturas(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    Private Sub dgvFacturas_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        ' A checkbox cell's new value is normally committed only when the cell loses focus.
        ' Committing on the dirty change makes CellValueChanged fire on each click, so the counter
        ' and the total follow every tick at once.
        If TypeOf dgvFacturas.CurrentCell Is DataGridViewCheckBoxCell Then
            dgvFacturas.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HeaderCheckBoxFacturas_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' By the time MouseClick fires the checkbox has already toggled, so its Checked property
        ' holds the new state that is copied to the rows.
        HeaderCheckBoxClickFacturas(CType(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxFacturas_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Space is the keyboard way to toggle a checkbox, so the rows follow the header the same
        ' way as with the mouse.
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickFacturas(CType(sender, CheckBox))
        End If
    End Sub

    Private Sub dgvFacturas_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
        ' RowIndex -1 is the column header row. Running on every header repaint keeps the checkbox
        ' centred after column resizes and scrolling.
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            Dim oRectangle As System.Drawing.Rectangle = dgvFacturas.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
            ' "/" is floating division and the sum is rounded to Integer for the Point. For
            ' example, a header cell at X 0 that is 50 wide and 22 high gives 0 + 17.5 + 1 = 18.5,
            ' which rounds to 18, and 0 + 3.5 + 1 = 4.5, which rounds to 4.
            HeaderCheckBoxFacturas.Location = New System.Drawing.Point(oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxFacturas.Width) / 2 + 1,
                                                                     oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxFacturas.Height) / 2 + 1)
        End If
    End Sub

    Private Sub HeaderCheckBoxClickFacturas(ByVal HCheckBox As CheckBox)
        ' The flag stays raised while every row's value is set, so the CellValueChanged events
        ' this loop raises do not also change the counter.
        IsHeaderCheckBoxClickedFacturas = True
        For Each Row As DataGridViewRow In dgvFacturas.Rows
            DirectCast(Row.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next
        ' RefreshEdit redisplays the current cell from its stored value, so a cell being edited
        ' shows the header's new state instead of its old edit value.
        dgvFacturas.RefreshEdit()
        ' The counter is set directly to all rows or none, which matches the loop that just set
        ' every row to the same value.
        TotalCheckedCheckBoxesFacturas = If(HCheckBox.Checked, TotalCheckBoxesFacturas, 0)
        IsHeaderCheckBoxClickedFacturas = False

        lblCantFilasSeleccionadas.Text = TotalCheckedCheckBoxesFacturas
        SumarMontoAbonar()
    End Sub

    Private Sub RowCheckBoxClickFacturas(ByVal RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then
            ' The counter is kept between 0 and TotalCheckBoxesFacturas. For example, with 3 rows
            ' and 2 checked, ticking the third row raises it to 3.
            If CBool(RCheckBox.Value) AndAlso TotalCheckedCheckBoxesFacturas < TotalCheckBoxesFacturas Then
                TotalCheckedCheckBoxesFacturas += 1
            ElseIf TotalCheckedCheckBoxesFacturas > 0 Then
                TotalCheckedCheckBoxesFacturas -= 1
            End If
            ' The header shows checked only when every row is checked. Setting Checked in code
            ' raises no MouseClick, so this does not call HeaderCheckBoxClickFacturas back.
            HeaderCheckBoxFacturas.Checked = (TotalCheckedCheckBoxesFacturas = TotalCheckBoxesFacturas)

            lblCantFilasSeleccionadas.Text = TotalCheckedCheckBoxesFacturas
            SumarMontoAbonar()
        End If
    End Sub

    ''' <summary>
    ''' Sums monto_pendiente of the checked rows; the payment button is enabled only for a positive
    ''' total.
    ''' </summary>
    Private Sub SumarMontoAbonar()
        ' The total is rebuilt from the grid on every call, not adjusted by increments. For
        ' example, checked rows with 100 and 250.50 pending give 350.50, and the payment button is
        ' enabled.
        MontoTotalFacturasCheck = 0
        For Each Row As DataGridViewRow In dgvFacturas.Rows
            If CBool(DirectCast(Row.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value) Then
                MontoTotalFacturasCheck += Row.Cells("monto_pendiente").Value
            End If
        Next
        ' Every recalculation locks the amount box again and replaces any amount typed in it, even
        ' if chbxModificarMonto is still checked.
        tbxTotalAbonar.Enabled = False
        tbxTotalAbonar.Text = MontoTotalFacturasCheck
        btnConfirmarPago.Enabled = MontoTotalFacturasCheck > 0
    End Sub

    Private Sub chbxModificarMonto_CheckedChanged(sender As Object, e As EventArgs) Handles chbxModificarMonto.CheckedChanged
        ' Checking the box lets the user type an amount other than the sum of the checked
        ' invoices. That amount is what btnConfirmarPago_Click sends to the payment dialog.
        If chbxModificarMonto.Checked = True Then
            tbxTotalAbonar.Enabled = True
        Else
            tbxTotalAbonar.Enabled = False
            ' Unchecking discards the typed amount and restores the sum of the checked rows.
            SumarMontoAbonar()
        End If
    End Sub

    Private Sub btnConfirmarPago_Click(sender As Object, e As EventArgs) Handles btnConfirmarPago.Click
        Dim frmFacturaFPaFinalIzar = New frmFacturaFinalizarPagoMasivo

        ' The dialog receives the box's text, which is either the computed sum or the amount typed
        ' after checking chbxModificarMonto.
        frmFacturaFPaFinalIzar.CargarTotal(tbxTotalAbonar.Text)
        frmFacturaFPaFinalIzar.ShowDialog()

        ' Closing the payment dialog without paying leaves no payment method.
        If String.IsNullOrEmpty(frmFacturaFPaFinalIzar.vMedioPago) OrElse frmFacturaFPaFinalIzar.vMontoAbonado <= 0 Then
            Exit Sub
        End If

        ' ProcesarPago handles its own service errors, so the reload below runs even when a
        ' payment call failed.
        ProcesarPago(frmFacturaFPaFinalIzar.vMedioPago, frmFacturaFPaFinalIzar.vMontoAbonado, frmFacturaFPaFinalIzar.vNroVoucher)
        ' The reload rebinds the grid and resets the selection counters, the amount box and the
        ' buttons, so the paid invoices show their new balances.
        CargarEstadoContableCliente(VariablesLocales.id_cliente_ws, txtNumIdentificacion.Text)
    End Sub

    ''' <summary>
    ''' Spreads montoAbonar over the checked rows in grid order: each invoice that fits is paid in
    ''' full, the first that does not takes the remainder. The voucher number travels as the
    ''' payment's observations, as in the single-invoice payment.
    ''' </summary>
    Private Sub ProcesarPago(ByVal formaPago As String, ByVal montoAbonar As Decimal, ByVal nroVoucher As String)

        ' The client comes from a shared instance, and the catch blocks below abort it.
        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Every invoice paid in this batch carries the same voucher number as its
            ' observations.
            Dim observaciones As String = nroVoucher

            ' montoAbonarRestante is the part of the payment not yet given to any invoice. It is
            ' compared with monto_pendiente as the grid shows it, and it is converted only for the
            ' amounts sent.
            Dim montoAbonarRestante = montoAbonar
            For Each row As DataGridViewRow In dgvFacturas.Rows
                ' Rows are visited in grid order, so re-sorting the grid changes which invoice
                ' takes a partial payment.
                If CBool(DirectCast(row.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value) Then

                    Dim id_facturaPV As Object = row.Cells("id_facturaPV").Value
                    Dim cliente As Object = row.Cells("cliente").Value
                    Dim monto_pendiente As Object = row.Cells("monto_pendiente").Value
                    Dim id_condicion_venta As Object = row.Cells("id_condicion_venta").Value
                    Dim plazo_credito As Object = row.Cells("plazo_credito").Value
                    Dim id_moneda As Object = row.Cells("id_moneda").Value
                    Dim tipo_cambio As Object = row.Cells("tipo_cambio").Value
                    Dim total_comprobante As Object = row.Cells("total_comprobante").Value
                    Dim montoAbonarTC As Decimal = 0
                    Dim montoAbonadoActual As Decimal = montoAbonarRestante

                    ' Amounts sent are in the invoice's currency.
                    If VariablesLocales.MonedaLocal <> id_moneda Then
                        ' For a foreign-currency invoice both amounts are divided by the invoice's
                        ' exchange rate. For example, with a rate of 500, 50000 pending becomes
                        ' 100 and 20000 remaining becomes 40.
                        montoAbonarTC = Convert.ToDecimal(monto_pendiente) / Convert.ToDecimal(tipo_cambio)
                        montoAbonadoActual = Decimal.Divide(Convert.ToDecimal(montoAbonarRestante), Convert.ToDecimal(tipo_cambio))
                    Else
                        montoAbonarTC = Convert.ToDecimal(monto_pendiente)
                    End If

                    ' Full payment: the argument before the paid amount is 0 and the whole pending
                    ' amount is sent. For example, with 160 to spread and a first invoice of 100,
                    ' that invoice is paid in full and 60 remains.
                    If monto_pendiente <= montoAbonarRestante Then
                        servicio.ProcesoPagoFacturaCliente(VariablesLocales.id_cliente_ws, id_facturaPV, drpTipoIdentifica.SelectedValue.ToString(), txtNumIdentificacion.Text, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion,
                                                           formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda,
                                                           tipo_cambio, total_comprobante, 0, montoAbonarTC, observaciones, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                        montoAbonarRestante = montoAbonarRestante - monto_pendiente
                    ElseIf montoAbonarRestante > 0 Then
                        servicio.ProcesoPagoFacturaCliente(VariablesLocales.id_cliente_ws, id_facturaPV, drpTipoIdentifica.SelectedValue.ToString(), txtNumIdentificacion.Text, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion,
                                                           formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda,
                                                           tipo_cambio, total_comprobante, montoAbonarTC - montoAbonadoActual, montoAbonadoActual, observaciones, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                        montoAbonarRestante = 0
                    End If
                End If
            Next
        Catch ex As TimeoutException
            ' An exception stops the loop, and service calls already made for earlier rows are not
            ' undone here. The form is hidden and the shared client aborted.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Table 1 holds the customer's invoices with a pending balance and table 0 the total pending.
    ''' </summary>
    Private Sub CargarEstadoContableCliente(ByVal id_cliente_ws As Integer, ByVal vtxtNumIdentificacion As String)

        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Table 1 of this data set is bound to the grid below and table 0 gives the total
            ' pending.
            dsGlobal = servicio.SelectEstadosCuentasClientesPV(id_cliente_ws, vtxtNumIdentificacion)
            ' Observations are loaded from the company settings only when the box is empty, so
            ' text typed before a reload after a payment is kept. If several rows match, the last
            ' one wins.
            If tbxObservaciones.Text = "" Then
                For Each atributo As DataRow In servicio.ObtenerDatosEmpresa(id_cliente_ws).Tables(0).Rows
                    If Not IsDBNull(atributo("atributo")) AndAlso atributo("atributo") = "ObservacionesEstadoCuenta" Then tbxObservaciones.Text = atributo("valor").ToString()
                Next
            End If

            dgvFacturas.DataSource = dsGlobal.Tables(1)
            ' Hidden columns stay in the grid, so ProcesarPago can still read cliente,
            ' id_condicion_venta, plazo_credito, tipo_cambio and total_comprobante from each row.
            ' Contains avoids an error when the service leaves a column out.
            For Each oculta As String In {"cliente", "identificacion_cliente", "monto_abonado", "id_cliente_ws", "id_condicion_venta", "plazo_credito", "tipo_cambio", "total_comprobante"}
                If dgvFacturas.Columns.Contains(oculta) Then dgvFacturas.Columns(oculta).Visible = False
            Next

            ' The newly bound rows are all unchecked, so the counter starts at zero and the total
            ' equals the new row count.
            TotalCheckBoxesFacturas = dgvFacturas.RowCount()
            TotalCheckedCheckBoxesFacturas = 0
            dgvFacturas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.RowsDefaultCellStyle.BackColor = colorDGPRI
            dgvFacturas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

            Dim tpendiente As Decimal = 0
            ' With no summary row, or a null total, the label shows 0.
            If dsGlobal.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(dsGlobal.Tables(0).Rows(0).Item("monto_pendiente")) Then
                tpendiente = Convert.ToDecimal(dsGlobal.Tables(0).Rows(0).Item("monto_pendiente"))
            End If

            ' The total is rounded to 4 decimals, for example 1234.56789 shows as 1234.5679.
            lblTotalPendiente.Text = Math.Round(tpendiente, 4)
            lblCantFilasSeleccionadas.Text = 0
            tbxTotalAbonar.Text = 0
            tbxTotalAbonar.Enabled = False
            ' If the box was checked, unchecking it raises CheckedChanged, which recomputes the
            ' sum over the new, unchecked rows. The button is disabled on the next line either
            ' way.
            chbxModificarMonto.Checked = False
            btnConfirmarPago.Enabled = False

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        End Try

    End Sub

#End Region

#Region "Otros datos y crédito"

    ''' <summary>
    ''' The enable/disable state only changes the labels; it is saved with the customer (Procesar),
    ''' which sends "Habilitado" as credito_activo.
    ''' </summary>
    Private Sub btnHabilitar_Click(sender As Object, e As EventArgs) Handles btnHabilitar.Click
        ' The label's text is the state itself, and the button's text always names the opposite
        ' action.
        If lblEstadoCredito.Text = "Habilitado" Then
            btnHabilitar.Text = "Habilitar"
            lblEstadoCredito.Text = "Deshabilitado"
        Else
            btnHabilitar.Text = "Deshabilitar"
            lblEstadoCredito.Text = "Habilitado"
        End If
    End Sub

    ''' <summary>
    ''' The tab's data (copy addresses, credit limit and state, default price) travel with the
    ''' customer, so saving the tab saves the customer.
    ''' </summary>
    Private Sub btnProcesarOtrosDatos_Click(sender As Object, e As EventArgs) Handles btnProcesarOtrosDatos.Click
        Dim limite As Decimal
        ' An empty limit is accepted, and only non-empty text that does not parse as a decimal in
        ' the current culture is rejected.
        If tbxLimiteCredito.Text.Trim() <> "" AndAlso Not Decimal.TryParse(tbxLimiteCredito.Text, limite) Then
            MsgBox("El límite de crédito debe ser un monto numérico.")
            tbxLimiteCredito.Focus()
            Exit Sub
        End If
        ' Saving goes through the general save, which sends this tab's values with the rest of the
        ' customer.
        btnprocesarGeneral_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Only one default price can be checked: checking one unchecks the other two.
    ''' </summary>
    Private Sub chkPrecioVenta_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta1.CheckedChanged, chkPrecioVenta2.CheckedChanged, chkPrecioVenta3.CheckedChanged
        Dim marcado As CheckBox = DirectCast(sender, CheckBox)
        ' Unchecking one of the others raises its own CheckedChanged with Checked False, which
        ' does nothing, so there is no recursion. Unchecking the checked box leaves no default
        ' price at all.
        If marcado.Checked Then
            For Each chk As CheckBox In {chkPrecioVenta1, chkPrecioVenta2, chkPrecioVenta3}
                If chk IsNot marcado Then chk.Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' A user whose role may not change credit asks for an authorisation (as configured in
    ''' TipoAutorizacionCreditoClientes); the authoriser's role must be allowed by
    ''' RolCambioCreditoCliente (DUENO: owner; ADMINDUENO or not set: owner or administrator; TODOS).
    ''' </summary>
    Private Sub linkModificarLimiteCredito_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkModificarLimiteCredito.LinkClicked
        Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")

        ' The role compared here is whatever UsuarioRolAutorizador holds once the authorisation
        ' request returns.
        Select Case rolCambioCreditoCliente
            Case "TODOS"
                autorizadoCambioCredito = True
            Case "DUENO"
                autorizadoCambioCredito = (UsuarioRolAutorizador = "01")
            Case Else
                autorizadoCambioCredito = (UsuarioRolAutorizador = "01" Or UsuarioRolAutorizador = "02")
        End Select
        ' After the check the role is reset to "03", so a later attempt does not reuse this
        ' authorisation. "03" passes neither the "DUENO" rule nor the default rule.
        UsuarioRolAutorizador = "03"

        ' Once authorised, the limit and the state stay editable for the rest of the form's life,
        ' because the link is hidden.
        If autorizadoCambioCredito Then
            btnHabilitar.Enabled = True
            tbxLimiteCredito.Enabled = True
            linkModificarLimiteCredito.Visible = False
            tbxLimiteCredito.Focus()
        Else
            MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
        End If
    End Sub

    ''' <summary>
    ''' Amount boxes: digits, one decimal point and backspace.
    ''' </summary>
    Private Sub tbxMonto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxLimiteCredito.KeyPress, txt_desc.KeyPress
        Dim caja As TextBox = DirectCast(sender, TextBox)
        ' Control characters such as backspace are let through unchanged.
        If Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then
            e.Handled = False
        ElseIf e.KeyChar = "."c Then
            ' A second point is refused, so with "12.5" in the box another "." is ignored.
            e.Handled = caja.Text.Contains(".")
        Else
            e.Handled = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' For a new customer: with the type chosen the number is checked against it; with no type
    ''' chosen yet it is looked up in the registry (which fills the type and the names), as Enter
    ''' does.
    ''' </summary>
    Private Sub txtNumIdentificacion_Leave(sender As Object, e As EventArgs) Handles txtNumIdentificacion.Leave
        ' The check is skipped for a disabled box, for editing an existing customer, for the
        ' virtual store flow and for an empty number.
        If Not txtNumIdentificacion.Enabled OrElse frmEditar OrElse desdeTiendaVirtual OrElse txtNumIdentificacion.Text.Trim() = "" Then Exit Sub

        If drpTipoIdentifica.SelectedValue Is Nothing OrElse drpTipoIdentifica.SelectedValue.ToString() = "0" Then
            ' With no type chosen the number cannot be validated, so the registry lookup runs
            ' instead and fills in the type.
            traerClientesPadron()
            Exit Sub
        End If

        Dim errorIdentificacion As String = ValidarIdentificacionCliente()
        If errorIdentificacion <> String.Empty Then
            ' Only a message is shown; focus is not sent back, so the user can still move on and
            ' fix the number later.
            MsgBox(errorIdentificacion, , "Valide la cédula del cliente")
        End If
    End Sub

    ''' <summary>
    ''' Closing the window follows the Salir menu for a saved customer (an e-mail, address and phone
    ''' are required, then back to the list). A customer not saved yet just closes.
    ''' </summary>
    Private Sub frmVerClientesES_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The form is not redirected for closes not started by the user, for a hidden form (the
        ' service error handlers hide it) or for the virtual store flow.
        If e.CloseReason <> CloseReason.UserClosing OrElse Not Me.Visible OrElse desdeTiendaVirtual Then Exit Sub

        If tabCorreos.Enabled AndAlso guardadoCorrectamente Then
            ' The close is cancelled so the Salir menu's checks and navigation decide what happens
            ' instead.
            e.Cancel = True
            SalirToolStripMenuItem_Click(sender, EventArgs.Empty)
        ElseIf volverListadoClientes Then
            ' For a customer that was not saved, the list reopens only when volverListadoClientes
            ' is set; otherwise the form simply closes.
            Dim f As New frmVerClientes
            f.Show()
        End If
    End Sub

    ''' <summary>
    ''' Mails the account statement to the customer's e-mail addresses (main one first), with a copy
    ''' and the observations typed. "Utilizar estas Observaciones en el futuro" keeps them as the
    ''' company's default (ObservacionesEstadoCuenta), which the tab shows next time.
    ''' </summary>
    Private Sub btnEnviarEstadoMail_Click(sender As Object, e As EventArgs) Handles btnEnviarEstadoMail.Click
        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim correos As New List(Of String)
            For Each fila As DataGridViewRow In DGVCorreos.Rows
                ' Empty cells, including the grid's blank new-entry row, are skipped, and the
                ' addresses keep the grid's row order.
                If fila.Cells(0).Value IsNot Nothing AndAlso Not IsDBNull(fila.Cells(0).Value) Then correos.Add(fila.Cells(0).Value.ToString())
            Next
            If correos.Count = 0 Then
                MsgBox("El cliente no tiene correos electrónicos registrados. Agréguelos en la pestaña Correos.")
                Exit Sub
            End If
            ' The copy address is optional, but a non-empty one must pass EmailAddressCheck before
            ' anything is saved or sent.
            If tbxCopiaMail.Text.Trim() <> "" AndAlso Not EmailAddressCheck(tbxCopiaMail.Text.Trim()) Then
                MsgBox("El correo de copia no tiene un formato válido.")
                tbxCopiaMail.Focus()
                Exit Sub
            End If

            If checkGuardarObservaciones.Checked Then
                ' The observations are saved before the mail is sent, so they stay stored as the
                ' default even if the sending fails.
                servicio.GuardarDatosConfig(New Dictionary(Of String, String) From {{"ObservacionesEstadoCuenta", tbxObservaciones.Text}}, VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If

            ' Trim drops the joining space when a part is empty, for example a first name with no
            ' surname.
            Dim nombre As String = (txtNomCliente.Text + " " + txtapellido.Text).Trim()
            ' The service gets the addresses joined with "," and the current local time as
            ' "dd/MM/yyyy HH:mm", while the message shown to the user joins them with ", ".
            If servicio.EnviarEstadoCuentaCliente(String.Join(",", correos), VariablesLocales.id_cliente_ws, DateTime.Now.ToString("dd/MM/yyyy HH:mm"), nombre,
                                                  "Estado de cuenta " + nombre, txtNumIdentificacion.Text, tbxObservaciones.Text, tbxCopiaMail.Text.Trim()) Then
                MsgBox("MENSAJE: Estado de cuenta enviado a " + String.Join(", ", correos))
            Else
                MsgBox("ERROR: No se pudo enviar el estado de cuenta.")
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        End Try
    End Sub

#Region "Tienda virtual"

    ''' <summary>
    ''' Brings the customer's billing and shipping data as the virtual store has them now.
    ''' </summary>
    Private Sub btnActualizarDatosTiendaVirtual_Click(sender As Object, e As EventArgs) Handles btnActualizarDatosTiendaVirtual.Click
        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The virtual store is named by the label's text and its id is parsed from the other
            ' label.
            Dim cliente = servicio.TiendaVirtualGetCliente(VariablesLocales.id_cliente_ws, lblNombreLocVirtual.Text, CInt(lblIdTiendaVirtual.Text))
            ' The billing data is required, but a missing shipping block is allowed; in that case
            ' the shipping boxes keep their current text.
            If cliente Is Nothing OrElse cliente.billing Is Nothing Then
                MsgBox("El cliente no se encontró en la tienda virtual " + lblNombreLocVirtual.Text + ".")
                Exit Sub
            End If
            With cliente.billing
                tbxBillingNombre.Text = .first_name
                tbxBillingApellido.Text = .last_name
                tbxBillingDir1.Text = .address_1
                tbxBillingDir2.Text = .address_2
                tbxBillingCiudad.Text = .city
                tbxBillingEstado.Text = .state
                tbxBillingCodigoPostal.Text = .postcode
                tbxBillingPais.Text = .country
                tbxBillingEmail.Text = .email
                tbxBillingTelefono.Text = .phone
            End With
            If cliente.shipping IsNot Nothing Then
                With cliente.shipping
                    tbxShippingNombre.Text = .first_name
                    tbxShippingApellido.Text = .last_name
                    tbxShippingDir1.Text = .address_1
                    tbxShippingDir2.Text = .address_2
                    tbxShippingCiudad.Text = .city
                    tbxShippingEstado.Text = .state
                    tbxShippingCodPostal.Text = .postcode
                    tbxShippingPais.Text = .country
                End With
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the tab's billing and shipping data in PV and then sends the customer to its virtual
    ''' store.
    ''' </summary>
    Private Sub btnProcesarInfoTiendaVirtual_Click(sender As Object, e As EventArgs) Handles btnProcesarInfoTiendaVirtual.Click
        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The billing e-mail is optional, but a non-empty one must be valid before either
            ' service call is made.
            If tbxBillingEmail.Text.Trim() <> "" AndAlso Not EmailAddressCheck(tbxBillingEmail.Text.Trim()) Then
                MsgBox("El correo de facturación no tiene un formato válido.")
                tbxBillingEmail.Focus()
                Exit Sub
            End If

            ' The commercial name fills the company field of both the billing and the shipping
            ' data.
            Dim resultado As String = servicio.ProcesoTiendaVirtualClientesDatosEnvio(VariablesLocales.id_cliente_ws, CInt(lblIdTiendaVirtual.Text), lblNombreLocVirtual.Text, txtNumIdentificacion.Text, drpTipoIdentifica.SelectedValue.ToString(),
                tbxBillingNombre.Text, tbxBillingApellido.Text, txtnombreComercial.Text, tbxBillingDir1.Text, tbxBillingDir2.Text, tbxBillingCiudad.Text, tbxBillingEstado.Text, tbxBillingCodigoPostal.Text, tbxBillingPais.Text, tbxBillingEmail.Text.Trim(), tbxBillingTelefono.Text,
                tbxShippingNombre.Text, tbxShippingApellido.Text, txtnombreComercial.Text, tbxShippingDir1.Text, tbxShippingDir2.Text, tbxShippingCiudad.Text, tbxShippingEstado.Text, tbxShippingCodPostal.Text, tbxShippingPais.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            ' Only this exact result text counts as success; any other text is shown as the error,
            ' and the store is not contacted.
            If resultado <> "Transacción Exitosa DB" Then
                MsgBox("ERROR: " + resultado)
                Exit Sub
            End If

            ' The sync with the virtual store runs only after the data was saved in PV. Its
            ' contact data comes from the billing fields, while the names come from the customer's
            ' main name boxes.
            Dim ds As DataSet = servicio.TiendaVirtualAgregarEditarClientes(VariablesLocales.id_cliente_ws, lblNombreLocVirtual.Text, VariablesLocales.UsuarioUbicacion, txtNumIdentificacion.Text, CInt(lblIdTiendaVirtual.Text),
                txtNomCliente.Text, txtapellido.Text, txtnombreComercial.Text, tbxBillingEmail.Text.Trim(), "", tbxBillingTelefono.Text, tbxBillingPais.Text, tbxBillingCodigoPostal.Text, tbxBillingDir1.Text, tbxBillingCiudad.Text, tbxBillingEstado.Text,
                VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            ' A data set with no rows means the PV save stands but the store did not take the
            ' customer, and the message says so.
            MsgBox(If(ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0, "MENSAJE: Procesado Exitosamente", "Los datos se guardaron en PV pero el cliente no se pudo sincronizar con la tienda virtual."))
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            servicio.Abort()
        End Try
    End Sub

#End Region

End Class
