' Handles the line items and final submission of a credit note against a customer invoice through
' a WCF service client. Adding or removing a line validates the entry fields and calls the
' service. On an "EXITO" reply it clears the fields, recomputes totals and reloads the lines grid.
' Clicking a grid row switches the editor into remove mode, and a successful add or remove
' switches it back. GuardarFacturaCompleta submits the note and, when the service returns 0,
' reloads the invoice summary through HistoricoPagosFactura and locks editing, while the key
' handlers restrict the numeric boxes and let Enter add a line.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Partial Public Class frmNCClienteVer
    Inherits Form

    ''' <summary>
    ''' Submits the credit note through ProcesoNCParciales, combining the passed invoice data with
    ''' the note number, payment type and reason taken from this form's controls. The integer reply
    ''' decides the outcome: below 0 is an error, 0 is success, and any positive value changes
    ''' nothing on screen.
    ''' </summary>
    Sub GuardarFacturaCompleta(id_facturaPV As Integer, consecutivoMH As String, id_tipo_identificacion As String,
                               identificacion_cliente As String, sucursal As String, nro_terminal As String,
                               nom_localizacion As String, cliente As String, id_condicion_venta As String,
                               plazo_credito As Integer, id_medio_pago As String, id_moneda As String,
                               tipo_cambio As Decimal, observaciones As String, isguardado As String)

        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim client1 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim Resp As String = String.Empty

            ' The payment type and credit-note reason come from the combo boxes' SelectedValue,
            ' not from parameters, so both combos must have a selection before this runs.
            Dim Res As Integer = client1.ProcesoNCParciales(VariablesLocales.id_cliente_ws, id_facturaPV, txt_n_nc.Text, consecutivoMH,
                            id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion,
                            cliente, txtFormaPago.SelectedValue, CBMotivosNC.SelectedValue, id_condicion_venta, plazo_credito, id_medio_pago,
                            id_moneda, tipo_cambio, observaciones, isguardado, Nothing, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

            If Res < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                ' An error reply closes the form, which runs the FormClosing handler below and may
                ' delete an unfinished note.
                Me.Close()
            ElseIf Res = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
                ' The note number is kept in vIdNotaCredito before the summary reload, so later
                ' steps refer to the note just processed.
                vIdNotaCredito = txt_n_nc.Text
                HistoricoPagosFactura()
                btEnviarHacienda.Enabled = True
                ' This must stay after HistoricoPagosFactura, because that method re-enables
                ' btnEmitir whenever a balance is pending. Disabling it here keeps a processed
                ' note from being issued twice.
                btnEmitir.Enabled = False
                grdatosventas.Enabled = False
                CBMotivosNC.Enabled = False
                txtFormaPago.Enabled = False
            End If

        Catch ex As TimeoutException
            ' Only these three WCF-related exception types are caught. The form is hidden rather
            ' than closed, and the client fetched before the Try is aborted. Any other exception
            ' propagates to the caller.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this handler must stay above
            ' the CommunicationException one, or service faults would fall into the generic
            ' communication message.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Adds one product line to the note. It also runs when Enter is pressed in the code, quantity,
    ''' discount or price boxes.
    ''' </summary>
    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click

        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim client1 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' ValidarCamposProducto reports through the form-level validacionPro and
            ' RspuestaValidacionPro fields rather than a return value, so it must run before they
            ' are read.
            ValidarCamposProducto()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                Exit Sub
            End If
            Dim exoneracionImpuesto As String

            ' The service expects the exemption choice as the text "0" or "1", not as a Boolean.
            ' An indeterminate check box counts as "1" because only Unchecked maps to "0".
            If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                exoneracionImpuesto = "0"
            Else
                exoneracionImpuesto = "1"
            End If

            ' A blank price is sent as "0" instead of an empty string. The same box is cleared
            ' again after a successful add.
            If Trim(txtprecio.Text) = "" Then
                txtprecio.Text = "0"
            End If

            ' The exemption details (active flag, type, authorization, institution, percentage,
            ' issue date) are form-level values that this method reads but does not set.
            Dim cadenaEnviarPRO As String = client1.ProcesoDetalleNCClientes(VariablesLocales.id_cliente_ws, txt_n_nc.Text, txtcodpro.Text, vConsultaLocalizacion, txtCantidad.Text, txtdesccompra.Text, txtprecio.Text,
                                                                             exoneracionImpuesto, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion,
                                                                             nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            ' Only the exact text "EXITO" counts as success. Any other reply is treated as an
            ' error text and shown to the user as it is.
            If cadenaEnviarPRO.ToString = "EXITO" Then
                txtCantidad.Text = ""
                txtcodpro.Text = ""
                txtdesccompra.Text = ""
                txtprecio.Text = ""
                cbk_exonerarimp.Checked = False
                traertarifastotalesNC()
                btn_quitarPro.Enabled = False
                btn_agregarPro.Enabled = True
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                ' The note number text is converted to Integer for CargarProductosNC, so a
                ' non-numeric value throws InvalidCastException.
                CargarProductosNC(VariablesLocales.id_cliente_ws, txt_n_nc.Text)
                txtcodpro.Focus()
            Else
                MsgBox("MENSAJE:" + cadenaEnviarPRO.ToString)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        Catch ex As InvalidCastException
            ' Any conversion failure inside the Try lands here with this fixed message, including
            ' the note-number conversion for CargarProductosNC. The form stays open and the client
            ' is not aborted.
            MsgBox("Cantidad, descuento y precio deben ser valores numéricos.")
        End Try
    End Sub
    ''' <summary>
    ''' Resets the validation result, then fills defaults and checks required fields. The checks run
    ''' in order and each failure overwrites the message, so when both the product code and txtDocu
    ''' are blank, only the txtDocu message is shown.
    ''' </summary>
    Private Sub ValidarCamposProducto()
        validacionPro = True
        RspuestaValidacionPro = ""

        ' A blank discount becomes "0" and a blank quantity becomes "1" (further down). These
        ' defaults do not make validation fail; they are written back into the boxes.
        If Trim(txtdesccompra.Text) = "" Then
            txtdesccompra.Text = "0"
        End If
        If Trim(txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If
        If Trim(txtCantidad.Text) = "" Then
            txtCantidad.Text = "1"
        End If
        ' txtDocu holds the invoice reference. Without it neither the add nor the remove call can
        ' proceed.
        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub
    ''' <summary>
    ''' Reloads the note's lines for the current location and binds them to DGVFACTURA with centered
    ''' cells and alternating row colors.
    ''' </summary>
    Public Sub CargarProductosNC(ByVal id_cliente_ws As Integer, ByVal txtnunfac As Integer)

        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim client1 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = client1.SelectProductosNCCLIENTESUbicaGrid(id_cliente_ws, vConsultaLocalizacion, txtnunfac)
            ' Only the first table of the reply is shown. Its column order matters, because the
            ' row-click handler reads cells 1, 3 and 4 by position.
            DGVFACTURA.DataSource = ds.Tables(0)
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Only for a new note (vISNCNueva), clicking a row puts the editor in remove mode. Code and
    ''' quantity are locked, removing is enabled and adding is disabled, so the removal targets
    ''' exactly the clicked line.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        If vISNCNueva = True Then
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False
            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False
            ' The row comes from the grid's current cell. The values are copied by column
            ' position: cell 1 is the product code, cell 3 the quantity and cell 4 the price.
            Dim lf_selectrow As Integer = DGVFACTURA.CurrentCell.RowIndex
            Dim ActRow As DataGridViewRow = DGVFACTURA.Rows(lf_selectrow)
            txtcodpro.Text = ActRow.Cells(1).Value
            txtCantidad.Text = ActRow.Cells(3).Value
            txtprecio.Text = ActRow.Cells(4).Value
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected line. It reuses the add validation, so blank discount and quantity
    ''' boxes get their defaults before the call.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click

        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim client1 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ValidarCamposProducto()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                Exit Sub
            End If

            ' The line is identified by invoice reference, note number, product code, location and
            ' quantity, all taken from the boxes that the row click filled.
            Dim cadenaEnviarPRO As String = client1.EliminarLineaNCCliente(VariablesLocales.id_cliente_ws, txtDocu.Text, txt_n_nc.Text, txtcodpro.Text, vConsultaLocalizacion, txtCantidad.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            If cadenaEnviarPRO.ToString = "EXITO" Then
                txtCantidad.Text = ""
                txtcodpro.Text = ""
                txtdesccompra.Text = ""
                txtprecio.Text = ""
                cbk_exonerarimp.Checked = False
                traertarifastotalesNC()
                ' Totals are recomputed before the grid reload, then the editor returns to add
                ' mode: code and quantity are unlocked, adding is enabled and removing is
                ' disabled.
                CargarProductosNC(VariablesLocales.id_cliente_ws, txt_n_nc.Text)
                btn_quitarPro.Enabled = False
                btn_agregarPro.Enabled = True
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                MsgBox("MENSAJE:" + cadenaEnviarPRO.ToString)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the invoice summary from SelecttraerDatosVerFactura. Table 0 row 0 holds the invoice
    ''' header, table 1 the optional customer email, and table 2 row 0 the payment totals. Tables 0
    ''' and 2 are read without row-count checks, so each must return at least one row.
    ''' </summary>
    Private Sub HistoricoPagosFactura()
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim client1 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet
            Dim vMoneda As String
            vMoneda = txtmondeda.SelectedValue

            ds = client1.SelecttraerDatosVerFactura(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
            txtnombreCliente.Text = ds.Tables(0).Rows(0)("Clientes").ToString
            txtCondicionVenta.SelectedValue = ds.Tables(0).Rows(0)("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = ds.Tables(0).Rows(0)("plazo_credito").ToString
            txtmedioPago.SelectedValue = ds.Tables(0).Rows(0)("id_medio_pago").ToString
            txtmondeda.SelectedValue = ds.Tables(0).Rows(0)("Monedas").ToString
            vcedulaCliente = ds.Tables(0).Rows(0)("N° Identificación").ToString
            vcedulaTipo = ds.Tables(0).Rows(0)("id_tipo_identificacion").ToString
            txtobservaciones.Text = ds.Tables(0).Rows(0)("Observaciones").ToString

            ' Amounts are converted with CDec and shown with two decimals and group separators in
            ' the current culture. The counts of credit and debit notes are formatted the same
            ' way, e.g. 3 becomes "3.00".
            lblmontoFac.Text = CDec(ds.Tables(0).Rows(0)("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(ds.Tables(0).Rows(0)("Total Pendiente de Pago")).ToString("N2")
            lblmontoPa.Text = CDec(ds.Tables(2).Rows(0)("totalabono")).ToString("N2")
            lblbalance.Text = CDec(ds.Tables(2).Rows(0)("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(ds.Tables(2).Rows(0)("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(ds.Tables(2).Rows(0)("conNC")).ToString("N2")
            lblcantNC.Text = CDec(ds.Tables(2).Rows(0)("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(ds.Tables(2).Rows(0)("cantNDs")).ToString("N2")
            lblfechacreacion.Text = ds.Tables(0).Rows(0)("Fechas Creación").ToString()
            lblfechaPago.Text = ds.Tables(0).Rows(0)("Fecha Pago").ToString()
            ' The email is optional. When table 1 is empty, vCorreoCliente keeps its earlier
            ' value.
            If ds.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = ds.Tables(1).Rows(0)("correo").ToString
            End If

            ' Negative days mean the invoice is not yet overdue. For example, -5 shows "Sin
            ' Atraso", while 0 or 12 shows the number itself.
            If CInt(ds.Tables(0).Rows(0)("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = ds.Tables(0).Rows(0)("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If

            ' The "N2" text is compared numerically with 0 through late binding, so "0.00"
            ' disables issuing and also overrides the overdue label with "Sin Atraso". Any pending
            ' balance, such as "15.50", enables btnEmitir.
            If CDec(ds.Tables(0).Rows(0)("Total Pendiente de Pago")).ToString("N2") = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If
            traertarifastotalesNC()
            CargarHistoricoPagos()

            ' The exchange-rate group is hidden only for "CRC"; any other currency shows it
            ' together with that currency's code.
            If ds.Tables(0).Rows(0)("Monedas").ToString = "CRC" Then
                GBTipoCambio.Visible = False
            Else
                GBTipoCambio.Visible = True
                lblnewmone.Text = ds.Tables(0).Rows(0)("Monedas").ToString
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        If e.KeyCode = Keys.Up Then btn_buscar.Focus()
        If e.KeyCode = Keys.Down Then txtCantidad.Focus()
    End Sub

    ''' <summary>
    ''' Enter in the product code box adds the line and returns focus to the code box, ready for the
    ''' next product.
    ''' </summary>
    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        If Asc(e.KeyChar) = 13 Then

            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Enter adds the line. The rest filters keys: backspace always passes, digits pass, and a dot
    ''' passes only if the text has none yet. Everything else, including Enter itself after the add,
    ''' is blocked.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        If Asc(e.KeyChar) = 13 Then

            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()

        End If

        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim coincidencia As Boolean = False
            Dim contador As Integer = 0

            ' From the first dot onward, each character adds one to contador. Because
            ' Interlocked.Increment returns the new value, Math.Min yields the count before the
            ' increment.
            For i = 0 To txtCantidad.Text.Length - 1
                If (txtCantidad.Text(i)) = "." Then
                    coincidencia = True
                End If
                If coincidencia = True Then
                    ' Worked example: for "1.234" the counts are 0, 1, 2, 3, so the fourth
                    ' character reaches 3 and any further key is rejected. This allows three
                    ' decimals. The whole text is scanned regardless of caret position.
                    If Math.Min(System.Threading.Interlocked.Increment(contador), contador - 1) >= 3 Then
                        e.Handled = True
                        Return
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                    e.Handled = False
                Else
                    e.Handled = True
                End If

            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                ' Handled equals coincidencia, so a second dot is rejected and the first is
                ' accepted.
                e.Handled = coincidencia
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtCantidad_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCantidad.KeyDown
        If e.KeyCode = Keys.Up Then txtcodpro.Focus()
        If e.KeyCode = Keys.Down Then txtdesccompra.Focus()
    End Sub

    ''' <summary>
    ''' Same filter as the quantity box, but with a limit of 2. For "1.23" the counts are 0, 1, 2,
    ''' so a third decimal is blocked, which allows two decimals.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        If Asc(e.KeyChar) = 13 Then

            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()

        End If

        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim coincidencia As Boolean = False
            Dim contador As Integer = 0

            For i = 0 To txtdesccompra.Text.Length - 1
                If (txtdesccompra.Text(i)) = "." Then
                    coincidencia = True
                End If
                If coincidencia = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(contador), contador - 1) >= 2 Then
                        e.Handled = True
                        Return
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                    e.Handled = False
                Else
                    e.Handled = True
                End If

            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                e.Handled = coincidencia
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtdesccompra_KeyDown(sender As Object, e As KeyEventArgs) Handles txtdesccompra.KeyDown
        If e.KeyCode = Keys.Up Then txtCantidad.Focus()
        If e.KeyCode = Keys.Down Then txtprecio.Focus()
    End Sub

    ''' <summary>
    ''' Same two-decimal filter as the discount box, applied to the price. Enter adds the line.
    ''' </summary>
    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        If Asc(e.KeyChar) = 13 Then

            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()

        End If

        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim coincidencia As Boolean = False
            Dim contador As Integer = 0

            For i = 0 To txtprecio.Text.Length - 1
                If (txtprecio.Text(i)) = "." Then
                    coincidencia = True
                End If
                If coincidencia = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(contador), contador - 1) >= 2 Then
                        e.Handled = True
                        Return
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                    e.Handled = False
                Else
                    e.Handled = True
                End If

            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                e.Handled = coincidencia
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up and Down move focus between the entry boxes. From the price box, Up goes to the code box
    ''' and Down goes back to the discount box.
    ''' </summary>
    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        If e.KeyCode = Keys.Up Then txtcodpro.Focus()
        If e.KeyCode = Keys.Down Then txtdesccompra.Focus()
    End Sub
    ''' <summary>
    ''' For a new note, closing asks for confirmation. Answering No cancels the close. Answering Yes
    ''' disposes the form, first deleting the unfinished note when vindFactNueva is "N". When the
    ''' note is not new, the form is disposed without asking.
    ''' </summary>
    Private Sub frmNCCliente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If vISNCNueva = True Then
            Dim resp As DialogResult = MessageBox.Show("Desea Cerrar la Nota de Credito?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If resp = DialogResult.Yes Then
                If vindFactNueva = "N" Then

                    EliminarNCSinTerminar()

                    MyBase.Dispose()
                Else
                    MyBase.Dispose()
                End If
            End If
            If resp = DialogResult.No Then
                e.Cancel = True
            End If
            Exit Sub
        Else
            MyBase.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Registers the shared message filter on load. Application.AddMessageFilter applies to the
    ''' whole application's message loop, not only to this form.
    ''' </summary>
    Private Sub frmNCClienteVer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Application.AddMessageFilter(VariablesLocales._ButtonLogger)
    End Sub
End Class
