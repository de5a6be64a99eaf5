' Edits the lines of a supplier debit note tied to a purchase invoice and shows its totals and
' payment history, all through calls on the shared web-service client instance. The user types a
' product code, quantity, discount and price, and the add handler sends that line. On the reply
' "EXITO" it reloads the totals labels and the line grid. Clicking a grid line switches the form
' into remove mode for that line, and GuardarFacturaCompleta processes the note and then locks
' editing. The note number in txt_n_nc, the document number in txtDocu and form fields such as
' vConsultaLocalizacion are shared by every call, and each service timeout, fault or communication
' error shows a message, hides the form and aborts the client.
Imports ValraVo.WSwolkPV
Imports System.Net.Mail
Imports System.IO.Directory
Imports Newtonsoft.Json
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.Math

Partial Public Class frmNDProveedoresVer
    Inherits Form

    ''' <summary>
    ''' Asks the service for the totals of the note given by txt_n_nc and txtDocu and writes the
    ''' five amounts of the first row as N2 text, with thousands separators and two decimals. For
    ''' example, 12345.678 shows as 12,345.68 in an en-US culture. It runs after every add or remove
    ''' and from HistoricoPagosFactura, so the labels always match what the server holds.
    ''' </summary>
    Private Sub traertarifastotalesNC()
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim TraeTotales As New DataSet

            ' Both numbers go through CInt, so empty or non-numeric text raises
            ' InvalidCastException, and an empty first table makes Rows(0) throw. None of the
            ' Catch clauses here match these, so they reach the caller.
            TraeTotales = servicio.SelectNDTotalesProveedores(id_cliente_ws, vConsultaLocalizacion, CInt(txt_n_nc.Text), CInt(txtDocu.Text))

            lblsubtotal1.Text = CDec(TraeTotales.Tables(0).Rows(0)("SUBTOTAL")).ToString("N2")
            lbldescuentos.Text = CDec(TraeTotales.Tables(0).Rows(0)("MONDESCUENTO")).ToString("N2")
            lblsubtotal2.Text = CDec(TraeTotales.Tables(0).Rows(0)("SUBTOTALDESC")).ToString("N2")
            lblimpuestos.Text = CDec(TraeTotales.Tables(0).Rows(0)("MONIMPUESTO")).ToString("N2")
            lbltotaltotal.Text = CDec(TraeTotales.Tables(0).Rows(0)("TOTALFINAL")).ToString("N2")
            CargarTotalesOtrasMonedas()
            client = Nothing
        Catch generatedExceptionName As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort drops the channel at once, whereas Close on a faulted WCF channel would itself
            ' throw.
            client.Abort()
        Catch generatedExceptionName As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch generatedExceptionName As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Sends the whole note to ProcesoNCParcialesProveedores. Besides its parameters, it reads the
    ''' note number, payment form and reason from the form's controls. A negative result closes the
    ''' form after an error message, and zero means success. A positive result shows nothing and
    ''' changes no controls.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String)
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim resultado As Integer
            Dim documentoGenerado As String = String.Empty

            resultado = servicio.ProcesoNCParcialesProveedores(id_cliente_ws, id_facturaPV, txt_n_nc.Text, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, txtFormaPago.SelectedValue, CBMotivosNC.SelectedValue, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, ZonaHoraria, Usuario)

            If resultado < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf resultado = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
                vIdNotaCredito = txt_n_nc.Text

                ' HistoricoPagosFactura reloads the balances and sets btnEmitir from the pending
                ' amount. The assignments after it run later, so btnEmitir ends disabled whatever
                ' the balance. The grid, reason and payment form also lock, so a processed note's
                ' lines and header cannot be changed from this form.
                HistoricoPagosFactura()
                btEnviarHacienda.Enabled = True
                btnEmitir.Enabled = False
                grdatosventas.Enabled = False
                CBMotivosNC.Enabled = False
                txtFormaPago.Enabled = False
            End If

            client = Nothing
        Catch generatedExceptionName As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch generatedExceptionName As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch generatedExceptionName As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Adds one line to the note. It validates the inputs, derives the exemption flag and sends the
    ''' line to the service. On "EXITO" it clears the inputs, refreshes the totals and grid and
    ''' returns to add mode. The Enter key in the code, quantity and discount boxes also calls it.
    ''' </summary>
    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ValidarCamposProducto()

            ' ValidarCamposProducto sets these form fields just above. It has also already
            ' replaced a blank discount with 0 and a blank quantity with 1.
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                Return
            End If

            Dim exoneracionImpuesto As String
            ' Only Unchecked gives "0", so an Indeterminate checkbox counts as exempt ("1").
            If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                exoneracionImpuesto = "0"
            Else
                exoneracionImpuesto = "1"
            End If

            ' A blank price is sent as zero, because CDec on empty text would throw.
            If Trim(txtprecio.Text) = "" Then
                txtprecio.Text = "0"
            End If

            Dim resultado As String
            ' The remaining exemption arguments (active flag, type, authorization, institution,
            ' percentage, date) are form fields filled elsewhere and are sent as they stand. If
            ' any CInt or CDec here meets non-numeric text, the InvalidCastException goes to the
            ' last Catch clause.
            resultado = servicio.ProcesoDetalleNDProveedores(id_cliente_ws, CInt(txt_n_nc.Text), txtcodpro.Text, vConsultaLocalizacion, CDec(txtCantidad.Text), CDec(txtdesccompra.Text), CDec(txtprecio.Text), exoneracionImpuesto, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)

            ' Only the exact text "EXITO" counts as success. Any other reply is shown as a
            ' message, and the inputs are kept so the user can correct them.
            If resultado.ToString = "EXITO" Then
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
                CargarProductosNC(id_cliente_ws, CInt(txt_n_nc.Text))

                txtcodpro.Focus()
            Else
                MsgBox("MENSAJE:" + resultado.ToString)
            End If

            client = Nothing
        Catch generatedExceptionName As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch generatedExceptionName As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch generatedExceptionName As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        Catch generatedExceptionName As InvalidCastException
            MsgBox("Cantidad, descuento y precio deben ser valores numéricos.")
        End Try
    End Sub
    ''' <summary>
    ''' Resets the shared flags, then checks the inputs. A blank discount becomes "0" and a blank
    ''' quantity becomes 1, so those two never fail. A blank product code or document number fails.
    ''' The message is overwritten in order, so if both the code and the document are blank, the
    ''' user sees only the document message.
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
            ' The Integer 1 converts implicitly to the text "1".
            txtCantidad.Text = 1
        End If

        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Nota Debito NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub
    ''' <summary>
    ''' Despite its name, txtnunfac receives the note number, since every caller passes
    ''' CInt(txt_n_nc.Text). Table 0 is bound directly, so the grid columns follow the service's
    ''' column order, and DGVFACTURA_CellContentClick depends on columns 1, 3 and 4 staying in
    ''' place.
    ''' </summary>
    Public Sub CargarProductosNC(id_cliente_ws As Integer, txtnunfac As Integer)
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim TraerInventario As New DataSet

            TraerInventario = servicio.SelectProductosNDProveedoresUbicaGrid(id_cliente_ws, vConsultaLocalizacion, txtnunfac)

            Me.DGVFACTURA.DataSource = TraerInventario.Tables(0)
            Me.DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch generatedExceptionName As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch generatedExceptionName As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch generatedExceptionName As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Acts only while vISNCNueva is True. It puts the form into remove mode: code and quantity
    ''' locked, remove enabled, add disabled. It then copies columns 1, 3 and 4 of the clicked row
    ''' into the code, quantity and price boxes. CellContentClick fires only when the click lands on
    ''' a cell's content.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        If vISNCNueva = True Then
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False

            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False
            Dim fila As Integer = DGVFACTURA.CurrentCell.RowIndex
            Dim valores As DataGridViewRow = DGVFACTURA.Rows(fila)
            txtcodpro.Text = valores.Cells(1).Value
            txtCantidad.Text = valores.Cells(3).Value
            txtprecio.Text = valores.Cells(4).Value
        End If
    End Sub

    ''' <summary>
    ''' Removes the line selected in remove mode, identified by document, note, product code and
    ''' quantity. It shares ValidarCamposProducto with adding, so a blank quantity is sent as 1.
    ''' After success it clears the inputs, refreshes the totals and grid and restores add mode,
    ''' just as adding does.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try


            Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ValidarCamposProducto()

            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                Return
            End If

            Dim resultado As String
            resultado = servicio.EliminarLineaNCProveedor(id_cliente_ws, CInt(txtDocu.Text), CInt(txt_n_nc.Text), txtcodpro.Text, vConsultaLocalizacion, CDec(txtCantidad.Text), Usuario, ZonaHoraria)

            If resultado.ToString = "EXITO" Then
                txtCantidad.Text = ""
                txtcodpro.Text = ""
                txtdesccompra.Text = ""
                txtprecio.Text = ""
                cbk_exonerarimp.Checked = False

                traertarifastotalesNC()
                CargarProductosNC(id_cliente_ws, CInt(txt_n_nc.Text))
                btn_quitarPro.Enabled = False
                btn_agregarPro.Enabled = True
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                MsgBox("MENSAJE:" + resultado.ToString)
            End If

            client = Nothing
        Catch generatedExceptionName As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch generatedExceptionName As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch generatedExceptionName As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Loads the purchase invoice given by vConsultaFacturaPV, branch, terminal and location. It
    ''' expects three tables: table 0 holds the invoice header row, table 1 an optional row with the
    ''' contact email, and table 2 the payment summary row. It fills the labels and the fields
    ''' vcedulaCliente, vcedulaTipo and vCorreoCliente, then refreshes the note totals and the
    ''' payment history.
    ''' </summary>
    Private Sub HistoricoPagosFactura()
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim TraerDatos As New DataSet
            Dim monedas As String

            monedas = txtmondeda.SelectedValue
            TraerDatos = servicio.SelecttraerDatosVerFacturacompra(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)


            txtnombreCliente.Text = TraerDatos.Tables(0).Rows(0).Item("Clientes").ToString
            txtCondicionVenta.SelectedValue = TraerDatos.Tables(0).Rows(0).Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = TraerDatos.Tables(0).Rows(0).Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = TraerDatos.Tables(0).Rows(0).Item("id_medio_pago").ToString
            txtmondeda.SelectedValue = TraerDatos.Tables(0).Rows(0).Item("Monedas").ToString

            vcedulaCliente = TraerDatos.Tables(0).Rows(0).Item("N° Identificación").ToString
            vcedulaTipo = TraerDatos.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString

            txtobservaciones.Text = TraerDatos.Tables(0).Rows(0).Item("Observaciones").ToString

            lblmontoFac.Text = CDec(TraerDatos.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(TraerDatos.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")

            lblmontoPa.Text = CDec(TraerDatos.Tables(2).Rows(0).Item("totalabono")).ToString("N2")
            lblbalance.Text = CDec(TraerDatos.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(TraerDatos.Tables(2).Rows(0).Item("ultimoabono")).ToString("N2")

            lbltotaldeNC.Text = CDec(TraerDatos.Tables(2).Rows(0).Item("conNC")).ToString("N2")

            lblcantNC.Text = CDec(TraerDatos.Tables(2).Rows(0).Item("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(TraerDatos.Tables(2).Rows(0).Item("cantNDs")).ToString("N2")
            'Fechas y dias
            lblfechacreacion.Text = TraerDatos.Tables(0).Rows(0).Item("Fechas Creación").ToString
            lblfechaPago.Text = TraerDatos.Tables(0).Rows(0).Item("Fecha Pago").ToString
            ' When table 1 has no rows, vCorreoCliente keeps whatever value it already had.
            If TraerDatos.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = TraerDatos.Tables(1).Rows(0).Item("correo").ToString
            End If
            ' A negative day count means the invoice is not yet due. For example, -5 shows "Sin
            ' Atraso" and 3 shows "3". A blank or non-numeric value makes CInt throw an exception
            ' that none of the Catch clauses match.
            If CInt(TraerDatos.Tables(0).Rows(0).Item("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = TraerDatos.Tables(0).Rows(0).Item("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If

            ' The pending amount is formatted to two decimals, and that text is compared with 0,
            ' which converts it back to a number. A pending 0.004 therefore becomes "0.00" and
            ' counts as zero. Emitting is then disabled, and "Sin Atraso" replaces any day count
            ' set just above.
            If CDec(TraerDatos.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2") = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If

            traertarifastotalesNC()
            CargarHistoricoPagos()

            ' Any currency code other than CRC shows the exchange-rate box, with that code in its
            ' label.
            If TraerDatos.Tables(0).Rows(0).Item("Monedas").ToString <> "CRC" Then

                GBTipoCambio.Visible = True
                lblnewmone.Text = TraerDatos.Tables(0).Rows(0).Item("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If
            client = Nothing
        Catch generatedExceptionName As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch generatedExceptionName As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch generatedExceptionName As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Arrow keys move focus along a chain, together with txtCantidad_KeyDown: Up from here goes to
    ''' the search button, and Down goes to quantity.
    ''' </summary>
    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        If (e.KeyCode = Keys.Up) Then
            btn_buscar.Focus()
        End If

        If (e.KeyCode = Keys.Down) Then
            txtCantidad.Focus()
        End If
    End Sub

    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress

        ' Asc of the Enter character is 13, the same value as Keys.Enter, so pressing Enter adds
        ' the line. Focus then returns to the code box whatever the result.
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Enter adds the line. Otherwise the box accepts only digits, a single dot, Backspace, and at
    ''' most three decimals.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If


        Dim t As String

        ' t holds the character code as text, and the comparisons below convert it back to a
        ' number: 8 is Backspace, 48 to 57 are digits, 46 is the dot.
        t = Convert.ToInt16(e.KeyChar).ToString

        If t = 8 Then
            e.Handled = False
            Exit Sub
        End If

        Dim punto As Boolean = False
        Dim cont_dig As Integer = 0
        ' Counts the characters from the first dot onward. The Math.Min expression yields the
        ' count before the increment, because cont_dig - 1 is evaluated after
        ' Interlocked.Increment. Trace "1.23": the dot, 2 and 3 give 0, 1, 2, which never reach 3,
        ' so one more digit is accepted. With "1.234", the last character gives 3 and the key is
        ' refused. The whole text is checked, not the caret position, so with three decimals even
        ' digits before the dot are refused.
        For i As Integer = 0 To txtCantidad.Text.Length - 1

            If txtCantidad.Text(i) = "."c Then
                punto = True
            End If

            If punto Then
                If Math.Min(Interlocked.Increment(cont_dig), cont_dig - 1) >= 3 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next


        If t >= 48 Then
            If t <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If

        ' A dot is accepted only while the text has none; e.Handled = punto refuses a second one.
        If t = 46 Then
            e.Handled = punto
        Else
            e.Handled = True
        End If


    End Sub


    ''' <summary>
    ''' Continues the arrow chain: Up goes back to the code box, Down to the discount box.
    ''' </summary>
    Private Sub txtCantidad_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCantidad.KeyDown
        If (e.KeyCode = Keys.Up) Then
            txtcodpro.Focus()
        End If

        If (e.KeyCode = Keys.Down) Then
            txtdesccompra.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Same rules as the quantity box but with at most two decimals, because the threshold is 2.
    ''' With "5.2" the counts are 0 and 1, so a digit is accepted. With "5.25" the last character
    ''' reaches 2 and further keys are refused. Enter again adds the line before any filtering.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        Dim t As String

        t = Convert.ToInt16(e.KeyChar).ToString

        If t = 8 Then
            e.Handled = False
            Exit Sub
        End If


        Dim punto As Boolean = False
        Dim cont_dig As Integer = 0
        For i As Integer = 0 To txtdesccompra.Text.Length - 1

            If txtdesccompra.Text(i) = "."c Then
                punto = True
            End If

            If punto Then
                If Math.Min(Interlocked.Increment(cont_dig), cont_dig - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next


        If t >= 48 Then
            If t <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If

        If t = 46 Then
            e.Handled = punto
        Else
            e.Handled = True
        End If

    End Sub


End Class
