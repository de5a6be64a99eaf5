' Manages the product lines of a supplier debit note and the payment summary of the document it is
' based on, all through a shared web service client. CargarProductosND fills the lines grid.
' Clicking a row copies that line into the entry boxes and switches the form to remove mode;
' btn_quitarPro_Click then deletes the line on the server, refreshes totals and the grid, and
' switches back to add mode. HistoricoPagosFactura fills the balance labels from a three-table
' result. Key handlers move focus between the entry boxes and restrict what can be typed, and
' closing a new note asks for confirmation and may delete the unfinished note.
Imports System.ServiceModel
Partial Public Class frmNDProveedor
    Inherits System.Windows.Forms.Form

    'Declaración de variables para la exoneración
#Region "Procesamiento de Facturas"
    ''' <summary>
    ''' Loads the lines of the note numbered txtnunfac for the given client and the user's location,
    ''' binds the first returned table to the grid and styles it with alternating row colours. On a
    ''' timeout, a service fault or a communication failure it shows a support message, hides the
    ''' form and aborts the client.
    ''' </summary>
    Sub CargarProductosND(ByVal id_cliente_ws As Integer, ByVal txtnunfac As Integer)
        ' The client used in the catch blocks is fetched before the Try so that it is in scope
        ' there; Abort tears down its channel after a failure.
        Dim rst_noti As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        ' The catch order matters: FaultException derives from CommunicationException, so it has
        ' to come before it, or service faults would get the generic communication message.
        Try

            Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = client.SelectProductosNDProveedoresUbicaGrid(id_cliente_ws, VariablesLocales.UsuarioUbicacion, txtnunfac)

            DGVFACTURA.DataSource = ds.Tables(0)
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            rst_noti.Abort()
        Catch fault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            rst_noti.Abort()
        Catch ex1 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            rst_noti.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' This only runs while a new note is being edited. Selecting a line locks the code and
    ''' quantity boxes, enables removal and disables adding, so the boxes show exactly the line
    ''' btn_quitarPro_Click will delete. Cells 1, 3 and 4 hold code, quantity and price; the
    ''' description box keeps whatever it had.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        If vISNCNueva = True Then
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False
            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False

            Dim RowD As Integer
            RowD = Me.DGVFACTURA.CurrentCell.RowIndex
            Dim ssd = Me.DGVFACTURA.Rows.Item(RowD)
            txtcodpro.Text = ssd.Cells(1).Value
            txtCantidad.Text = ssd.Cells(3).Value
            txtprecio.Text = ssd.Cells(4).Value
        End If
    End Sub


    ''' <summary>
    ''' Removes the line shown in the entry boxes from note txt_n_nc of document txtDocu at the
    ''' user's location, passing the quantity, user and time zone. txtDocu and txt_n_nc must hold
    ''' integers and txtCantidad a decimal. A failed CInt or CDec raises an InvalidCastException,
    ''' which none of the catches below handle.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        Dim lstn_emitir As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' The validation outcome is read from validacionPro after this call, and
            ' RspuestaValidacionPro holds the message shown when validation fails.
            ValidarCamposProducto()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
            Else
                Dim hecho As String

                hecho = client.EliminarLineaNDProveedor(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), CInt(txt_n_nc.Text), txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                ' The service reports success with the exact text "EXITO". Any other reply is
                ' shown to the user as it is, and the form stays in remove mode so the user can
                ' try again.
                If hecho.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    ' Totals are refreshed before the grid is reloaded. The buttons and boxes then
                    ' return to add mode, undoing what the cell click set.
                    traertarifastotalesND()
                    CargarProductosND(VariablesLocales.id_cliente_ws, CInt(txt_n_nc.Text))
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    MsgBox("MENSAJE: Procesado Exitosamente")
                Else
                    MsgBox("MENSAJE:" & hecho.ToString)
                End If
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            lstn_emitir.Abort()
        Catch fault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            lstn_emitir.Abort()
        Catch ex1 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            lstn_emitir.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the payment summary of the document identified by vConsultaFacturaPV,
    ''' vConsultaSucursal, vConsultaTerminal and vConsultaLocalizacion. The result needs three
    ''' tables: table 0 is the document header (total, days overdue, amount pending, currency),
    ''' table 1 is an optional row with the contact email, and table 2 holds the payment figures.
    ''' Tables 0 and 2 need at least one row, or Rows(0) throws.
    ''' </summary>
    Private Sub HistoricoPagosFactura()
        Dim ws_histt As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws_hist As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet

            Dim tarifaPago As String
            tarifaPago = txtmondeda.SelectedValue

            ds = ws_hist.SelecttraerDatosVerFacturacompra(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

            ' Each amount is converted to Decimal and shown with two decimals and group separators
            ' in the current culture, e.g. 1234.5 becomes "1,234.50" in an English culture. The
            ' note counts from table 2 get the same format.
            lblmontoFac.Text = CDec(ds.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(ds.Tables(2).Rows(0).Item("totalpendiente")).ToString("N2")
            lblmontoPa.Text = CDec(ds.Tables(2).Rows(0).Item("totalabono")).ToString("N2")
            lblbalance.Text = CDec(ds.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(ds.Tables(2).Rows(0).Item("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(ds.Tables(2).Rows(0).Item("conNC")).ToString("N2")
            lblcantNC.Text = CDec(ds.Tables(2).Rows(0).Item("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(ds.Tables(2).Rows(0).Item("cantNDs")).ToString("N2")

            ' The email is stored only when table 1 has a row; otherwise vCorreoCliente keeps its
            ' previous value.
            If ds.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = ds.Tables(1).Rows(0).Item("correo").ToString()
            End If

            ' A negative day count means the document is not yet due: -3 shows "Sin Atraso" and 5
            ' shows "5".
            If CInt(ds.Tables(0).Rows(0).Item("Dias de Atraso.").ToString()) >= 0 Then
                lbldias.Text = ds.Tables(0).Rows(0).Item("Dias de Atraso.").ToString()
            Else
                lbldias.Text = "Sin Atraso"
            End If

            ' The formatted pending total, e.g. "0.00", is converted back to a number for the
            ' comparison with 0. A fully paid document disables btnEmitir and overrides the days
            ' label set just above.
            If CDec(ds.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2") = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If

            ' After the labels are filled, totals, payment history and the current exchange rate
            ' are loaded, in that order.
            traertarifastotalesND()


            CargarHistoricoPagos()

            'Carga informacion para el tipo de cambio
            traertarifasTipoCambioActual()
            ' Any currency code other than CRC shows the exchange-rate group with that code; for
            ' CRC the group stays hidden.
            If ds.Tables(0).Rows(0).Item("Monedas").ToString() <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = ds.Tables(0).Rows(0).Item("Monedas").ToString()
            Else
                GBTipoCambio.Visible = False
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws_histt.Abort()
        Catch fault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws_histt.Abort()
        Catch ex1 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws_histt.Abort()
        End Try

    End Sub

#End Region
#Region "KeyDown para teclas de flecha Down"
    ''' <summary>
    ''' Up and Down arrows chain focus along search button, code, quantity, description and price;
    ''' from price, Up returns to code and Down goes to description.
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
        ' Enter adds the product right away, as on the other entry boxes, and puts the cursor back
        ' in the code box for the next line.
        If Asc(e.KeyChar) = 13 Then '13=enter
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Accepts digits, one decimal point and Backspace, with at most three digits after the point.
    ''' Enter triggers the add first; since 13 is neither a digit nor a point, the Enter character
    ''' itself is then suppressed.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        If Asc(e.KeyChar) = 13 Then '13=enter
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' KeyChar is turned into its character code: 8 is Backspace, 48 to 57 are the digits 0 to
        ' 9, and 46 is the point. Backspace always passes so the user can shorten the number.
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else
            Dim parteDecimal As Boolean = False
            Dim Cnt As Integer = 0
            For x As Integer = 0 To txtCantidad.Text.Length - 1
                If txtCantidad.Text(x) = "." Then
                    parteDecimal = True
                End If
                If parteDecimal = True Then
                    ' Math.Min(Increment(Cnt), Cnt - 1) yields Cnt as it was before the increment,
                    ' counting the point and each character after it. For "1.23" the checks see 0,
                    ' 1 and 2, so the key passes; for "1.234" the fourth check sees 3 and the key
                    ' is refused. The whole text is scanned whatever the caret position, so once
                    ' three decimals exist only Backspace gets through.
                    If Math.Min(System.Threading.Interlocked.Increment(Cnt), Cnt - 1) >= 3 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                ' A point is refused when the text already contains one.
                e.Handled = parteDecimal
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
    ''' Applies the same filter as the quantity box with a limit of 2 decimals: "1.2" still accepts
    ''' a digit, while "1.23" refuses every key except Backspace.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        If Asc(e.KeyChar) = 13 Then '13=enter
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else
            Dim parteDecimal As Boolean = False
            Dim Cnt As Integer = 0
            For x As Integer = 0 To txtdesccompra.Text.Length - 1
                If txtdesccompra.Text(x) = "." Then
                    parteDecimal = True
                End If
                If parteDecimal = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(Cnt), Cnt - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                e.Handled = parteDecimal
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
    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        If Asc(e.KeyChar) = 13 Then '13=enter
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else
            Dim parteDecimal As Boolean = False
            Dim Cnt As Integer = 0
            ' This is the text left once the typed key replaces the selection, so a selected point
            ' no longer counts and a new one is allowed.
            Dim restante As String = txtprecio.Text.Remove(txtprecio.SelectionStart, txtprecio.SelectionLength)
            For x As Integer = 0 To restante.Length - 1
                If restante(x) = "." Then
                    parteDecimal = True
                End If
                ' Decimals are counted only when the caret is to the right of the point, so digits
                ' typed before the point are never limited.
                If parteDecimal = True AndAlso txtprecio.SelectionStart > restante.IndexOf(".") Then
                    ' Same rule with a limit of 5, but only for a key going after the point
                    ' once the selection is replaced. The price holds up to five decimals, e.g.
                    ' "1.23456".
                    If Math.Min(System.Threading.Interlocked.Increment(Cnt), Cnt - 1) >= 5 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                e.Handled = parteDecimal
            Else
                e.Handled = True
            End If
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


#End Region

#Region "Cerrar Formulario"
    ''' <summary>
    ''' Closing an unfinished new note needs confirmation, and No cancels the close. Yes with
    ''' vindFactNueva equal to "N" first removes the unfinished note through EliminarNCSinTerminar,
    ''' then disposes the form. When no new note is open, the form is disposed without asking.
    ''' </summary>
    Private Sub frmNCCliente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If vISNCNueva = True Then
            Dim cerrar As DialogResult
            cerrar = MessageBox.Show("Desea Cerrar la Nota de Débito?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If cerrar = DialogResult.Yes Then
                If vindFactNueva = "N" Then
                    EliminarNCSinTerminar()
                    Me.Dispose()

                Else
                    Me.Dispose()
                End If
            End If
            If cerrar = DialogResult.No Then
                e.Cancel = True
            End If
        Else
            Me.Dispose()
        End If
    End Sub
#End Region
#Region "Control de Exoneraciones"
    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click
        ' A supplier must be selected first, because its identifier is passed to the exemption
        ' dialog.
        If vcedulaCliente = "" Then
            MessageBox.Show("Debe seleccionar un Proveedor para verificar la exoneración con hacienda.")
            Exit Sub
        End If

        Dim exoneracion As New ValraVo.frmExoneracionFactura With {
            .frmEditar = True,
            .cedula = vcedulaCliente
        }


        ' After the modal dialog closes, the six exemption values are copied back from it however
        ' it was closed. The label then shows whether an exemption is active.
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
#End Region
    Private Sub frmNCCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Registers the shared button logger as an application message filter, so it sees the
        ' thread's window messages before they are dispatched.
        Application.AddMessageFilter(VariablesLocales._ButtonLogger)
    End Sub



End Class
