' Handles the line-editing and saving stage of a supplier credit note on this form, using a remote
' service client for every data operation. Adding or removing a line follows the same path:
' ValidarCamposProducto sets the shared flag and message, the service call runs, and on "EXITO"
' the inputs are cleared, totals are refreshed with traertarifastotalesNC and the grid is reloaded
' with CargarProductosNC. GuardarFacturaCompleta sends the header, and on success reloads the
' invoice's payment summary and locks editing. The key handlers limit numeric input and move focus
' between fields, and FormClosing asks before discarding an unfinished note.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports System.Data.DataTableExtensions
Imports System.Linq
Imports System.ServiceModel

Partial Public Class frmNCProveedorVer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the credit-note header for invoice id_facturaPV to the service, along with the note
    ''' number, reason and payment form taken from the controls. A negative result shows an error
    ''' and closes the form. Zero counts as success. A positive result matches neither branch, so it
    ''' shows nothing and changes nothing.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer, ByVal consecutivoMH As String,
                                      ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String,
                                      ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String,
                                      ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String,
                                      ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String)
        ' The catch blocks abort this instance, not the one used for the call below. Each handled
        ' failure hides the form rather than closing it. Any other exception type propagates to
        ' the caller.
        Dim objWSFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objWSFentabex1 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Resp As String = String.Empty

            ' The Nothing argument is passed in a fixed position, so the argument order has to
            ' match the service signature exactly.
            Dim respuestaEncabezado As Integer = objWSFentabex1.ProcesoNCParcialesProveedores(VariablesLocales.id_cliente_ws, id_facturaPV, txt_n_nc.Text,
                                                                                         consecutivoMH, id_tipo_identificacion, identificacion_cliente,
                                                                                         sucursal, nro_terminal, nom_localizacion, cliente, txtFormaPago.SelectedValue,
                                                                                         CBMotivosNC.SelectedValue, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda,
                                                                                          tipo_cambio, observaciones, isguardado, Nothing, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            If respuestaEncabezado < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología",, )
                ' Close raises FormClosing, so when vISNCNueva is True the user is still asked to
                ' confirm.
                Me.Close()
            ElseIf respuestaEncabezado = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente",, )
                ' Stores the saved note number in the form-level field so later steps, such as
                ' sending the note on, can use it.
                vIdNotaCredito = txt_n_nc.Text
                ' The refresh runs before the controls below are changed. HistoricoPagosFactura
                ' may re-enable btnEmitir when an amount is still pending, and the next lines then
                ' disable it again, so moving these lines above the refresh would leave emission
                ' enabled.
                HistoricoPagosFactura()
                btEnviarHacienda.Enabled = True
                btnEmitir.Enabled = False
                grdatosventas.Enabled = False
                CBMotivosNC.Enabled = False
                txtFormaPago.Enabled = False
            End If

        Catch ex As TimeoutException
            ' Each catch here and in the other service methods follows the same pattern: tell the
            ' user the kind of failure, hide the form and abort the client.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem",,)
            Me.Hide()
            objWSFentabex.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace",,)
            Me.Hide()
            objWSFentabex.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem",,)
            Me.Hide()
            objWSFentabex.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Adds one product line to the credit note. The add path is also reached when Enter is pressed
    ''' in the code, quantity, discount or price box.
    ''' </summary>
    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim objWSFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objWSFentabex1 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim impuesto_exonerado As String

            ' Sets validacionPro and RspuestaValidacionPro, which are read on the next line. It
            ' can also fill in default values in the discount and quantity boxes before they are
            ' sent.
            ValidarCamposProducto()

            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
            Else
                ' The service receives the exemption as the text "1" or "0". Any checked state
                ' other than Unchecked, including Indeterminate, counts as exempt.
                If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                    impuesto_exonerado = "0"
                Else
                    impuesto_exonerado = "1"
                End If

                ' An empty price is sent as "0" rather than as an empty string.
                If Trim(txtprecio.Text) = "" Then
                    txtprecio.Text = "0"
                End If

                ' The text fields go to the service as they stand. The exemption details (type
                ' code, authorization, institution, percentage) are form-level fields set
                ' elsewhere and are passed along unchanged.
                Dim detalle_dev As String = objWSFentabex1.ProcesoDetalleNCProveedores(VariablesLocales.id_cliente_ws, txt_n_nc.Text, txtcodpro.Text, vConsultaLocalizacion, txtCantidad.Text, txtdesccompra.Text, txtprecio.Text, impuesto_exonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                ' Only the exact reply "EXITO" counts as success. Any other text is shown to the
                ' user, and the inputs are kept so the line can be corrected.
                If detalle_dev.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    ' Totals are recalculated before the grid reload, and the form returns to add
                    ' mode, which is the reverse of the row-selection state set by
                    ' DGVFACTURA_CellContentClick.
                    traertarifastotalesNC()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    CargarProductosNC(VariablesLocales.id_cliente_ws, txt_n_nc.Text)
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" + detalle_dev.ToString(),, )
                End If
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem",,)
            Me.Hide()
            objWSFentabex.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace",,)
            Me.Hide()
            objWSFentabex.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem",,)
            Me.Hide()
            objWSFentabex.Abort()

        Catch ex As InvalidCastException
            ' Handles an InvalidCastException from the code above, for example a text field that
            ' cannot be converted where a number is needed. The form stays visible in this case
            ' and the client is not aborted.
            MsgBox("Cantidad, descuento y precio deben ser valores numéricos.",,)
        End Try
    End Sub

    ''' <summary>
    ''' Resets and then recomputes the shared validation result. The checks run in order without
    ''' stopping, so a later failure overwrites an earlier message. For example, with both the code
    ''' and txtDocu empty, only the txtDocu message is kept.
    ''' </summary>
    Private Sub ValidarCamposProducto()
        validacionPro = True
        RspuestaValidacionPro = ""

        ' An empty discount is not an error. It is replaced with "0".
        If Trim(txtdesccompra.Text) = "" Then
            txtdesccompra.Text = "0"
        End If

        ' A missing product code is the only line-level field that blocks the operation.
        If Trim(txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If

        If Trim(txtCantidad.Text) = "" Then
            ' An empty quantity defaults to 1. The integer is assigned to Text through implicit
            ' conversion.
            txtCantidad.Text = 1
        End If

        ' An empty txtDocu means the form has no source invoice loaded. The removal call sends
        ' this value, and both add and remove are blocked while it is empty.
        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub

    ''' <summary>
    ''' Fills DGVFACTURA with the lines of credit note txtnunfac at the current location. Callers
    ''' pass txt_n_nc.Text, which must convert to an Integer.
    ''' </summary>
    Sub CargarProductosNC(id_cliente_ws As Integer, txtnunfac As Integer)
        Dim objWSFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objWSFentabex1 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet

            ds = objWSFentabex1.SelectProductosNCProveedoresUbicaGrid(id_cliente_ws, vConsultaLocalizacion, txtnunfac)
            ' Only the first table of the returned DataSet is bound to the grid. Each call
            ' replaces the previous data source.
            Me.DGVFACTURA.DataSource = ds.Tables(0)
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem",,)
            Me.Hide()
            objWSFentabex.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace",,)
            Me.Hide()
            objWSFentabex.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem",,)
            Me.Hide()
            objWSFentabex.Abort()

        End Try
    End Sub

    ''' <summary>
    ''' Only when the note is still new does clicking a row switch the form to remove mode. Code and
    ''' quantity are locked so the removal targets exactly the selected line.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        If vISNCNueva = True Then
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False
            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False

            ' Uses the current cell's row, not e.RowIndex, to find the selected line.
            Dim indice_fila As Integer = DGVFACTURA.CurrentCell.RowIndex
            Dim lafila As DataGridViewRow = DGVFACTURA.Rows(indice_fila)
            ' Relies on column positions: cell 1 holds the product code, cell 3 the quantity and
            ' cell 4 the price. Reordering the query's columns would fill the boxes with the wrong
            ' values.
            txtcodpro.Text = lafila.Cells(1).Value
            txtCantidad.Text = lafila.Cells(3).Value
            txtprecio.Text = lafila.Cells(4).Value
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected line. It goes through the same validation as adding, so the product
    ''' code and txtDocu must be filled in.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        Dim objWSFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objWSFentabex1 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ValidarCamposProducto()

            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
            Else
                ' The line is identified by the invoice, note number, product code, location and
                ' quantity, all taken from the boxes that DGVFACTURA_CellContentClick filled.
                Dim detalle_dev As String = objWSFentabex1.EliminarLineaNCProveedor(VariablesLocales.id_cliente_ws, txtDocu.Text, txt_n_nc.Text, txtcodpro.Text, vConsultaLocalizacion, txtCantidad.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                If detalle_dev.ToString = "EXITO" Then

                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    ' On success the form returns to add mode, as in btn_agregarPro_Click. Unlike
                    ' adding, this path also shows a confirmation message.
                    traertarifastotalesNC()
                    CargarProductosNC(VariablesLocales.id_cliente_ws, txt_n_nc.Text)
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    MsgBox("MENSAJE: Procesado Exitosamente",, )

                Else
                    MsgBox("MENSAJE:" + detalle_dev.ToString(),, )
                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem",,)
            Me.Hide()
            objWSFentabex.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace",,)
            Me.Hide()
            objWSFentabex.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem",,)
            Me.Hide()
            objWSFentabex.Abort()

        End Try
    End Sub

    ''' <summary>
    ''' Loads the invoice's header and payment summary into the labels and combos. The returned
    ''' DataSet is read as three tables: table 0 is the invoice header, table 1 the optional contact
    ''' email, and table 2 the payment and note totals. Tables 0 and 2 must have at least one row
    ''' each, otherwise Rows(0) throws.
    ''' </summary>
    Private Sub HistoricoPagosFactura()
        Dim objWSFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objWSFentabex1 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            Dim dt As New DataTable
            Dim tp_excento As String
            Dim tp_gravados As String
            Dim tp_exencion As String
            Dim totales As Decimal
            Dim impuesto As Decimal
            Dim montoImp As Decimal
            Dim totalSinimpuesto As Decimal
            Dim tipoMoneda As String

            tipoMoneda = txtmondeda.SelectedValue

            ' The invoice is identified by the vConsulta fields for invoice, branch, terminal and
            ' location, which must be set before this runs.
            ds = objWSFentabex1.SelecttraerDatosVerFacturacompra(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
            txtnombreCliente.Text = ds.Tables(0).Rows(0).Item("Clientes").ToString()
            txtCondicionVenta.SelectedValue = ds.Tables(0).Rows(0).Item("id_condicion_venta").ToString()
            txtplazocredito.SelectedValue = ds.Tables(0).Rows(0).Item("plazo_credito").ToString()

            txtmedioPago.SelectedValue = ds.Tables(0).Rows(0).Item("id_medio_pago").ToString()
            txtmondeda.SelectedValue = ds.Tables(0).Rows(0).Item("Monedas").ToString()

            ' Stores the supplier's identification and its type in form-level fields for later
            ' steps.
            vcedulaCliente = ds.Tables(0).Rows(0).Item("N° Identificación").ToString()
            vcedulaTipo = ds.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString()

            txtobservaciones.Text = ds.Tables(0).Rows(0).Item("Observaciones").ToString()
            ' Amounts are shown with two decimals and group separators. For example, 1234.5
            ' displays as 1,234.50.
            lblmontoFac.Text = CDec(ds.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(ds.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")
            lblmontoPa.Text = CDec(ds.Tables(2).Rows(0).Item("totalabono")).ToString("N2")
            lblbalance.Text = CDec(ds.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(ds.Tables(2).Rows(0).Item("ultimoabono")).ToString("N2")

            lbltotaldeNC.Text = CDec(ds.Tables(2).Rows(0).Item("conNC")).ToString("N2")
            lblcantNC.Text = CDec(ds.Tables(2).Rows(0).Item("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(ds.Tables(2).Rows(0).Item("cantNDs")).ToString("N2")

            lblfechacreacion.Text = ds.Tables(0).Rows(0).Item("Fechas Creación").ToString()
            lblfechaPago.Text = ds.Tables(0).Rows(0).Item("Fecha Pago").ToString()

            ' The email row is optional. If it is missing, vCorreoCliente keeps whatever value it
            ' had before.
            If ds.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = ds.Tables(1).Rows(0).Item("correo").ToString()
            End If

            ' A negative number of days late means the payment is not yet due, and it is shown as
            ' "Sin Atraso".
            If CInt(ds.Tables(0).Rows(0).Item("Dias de Atraso.").ToString()) >= 0 Then
                lbldias.Text = ds.Tables(0).Rows(0).Item("Dias de Atraso.").ToString()
            Else
                lbldias.Text = "Sin Atraso"
            End If

            ' Compares the pending amount after rounding to two decimals. A balance of 0.004
            ' rounds to 0.00, which disables emission and overrides the days-late label with "Sin
            ' Atraso".
            If CDbl(CDec(ds.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")) = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If

            ' Totals and payment history are refreshed after the header fields are filled.
            traertarifastotalesNC()
            CargarHistoricoPagos()

            ' Only non-CRC currencies show the exchange-rate group, with the currency code as its
            ' caption.
            If ds.Tables(0).Rows(0).Item("Monedas").ToString() <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = ds.Tables(0).Rows(0).Item("Monedas").ToString()
            Else
                GBTipoCambio.Visible = False
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem",,)
            Me.Hide()
            objWSFentabex.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace",,)
            Me.Hide()
            objWSFentabex.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem",,)
            Me.Hide()
            objWSFentabex.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Up and Down arrows move focus through the line-entry fields in order: search button, code,
    ''' quantity, discount, price.
    ''' </summary>
    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        If e.KeyCode = Keys.Up Then
            btn_buscar.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtCantidad.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the code box triggers the same add action as the button, then returns focus to the
    ''' code box.
    ''' </summary>
    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Filters the quantity box to digits and one decimal point with at most three decimals. Enter
    ''' first triggers an add, then goes through the filter, where code 13 is neither a digit nor a
    ''' point, so it is marked handled.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        'SOLO SE PERMITEN NUMEROS Y UN PUNTI DECIMAL
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else
            ' The loop scans the whole current text regardless of caret position. Counting starts
            ' at the point character itself.
            Dim punto As Boolean = False
            Dim cantidad_decimales As Integer = 0
            For i As Integer = 0 To txtCantidad.Text.Length - 1
                If txtCantidad.Text(i) = "." Then
                    punto = True
                End If
                ' The Math.Min expression returns the counter's value before the increment. For
                ' "1.234" the point gives 0, then the digits give 1, 2 and 3. The value 3 reaches
                ' the limit, so the key is rejected once three decimals exist. "1.23" never
                ' reaches 3, so a third decimal is still allowed.
                If punto AndAlso Math.Min(Threading.Interlocked.Increment(cantidad_decimales), cantidad_decimales - 1) >= 3 Then
                    e.Handled = True
                    Return
                End If
            Next
            ' Codes 48 to 57 are the ASCII digits 0 to 9, and these are always accepted once the
            ' decimal limit has not been hit.
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                e.Handled = False
            Else
                ' Code 46 is the point. It is rejected if the text already contains one, so only a
                ' single decimal separator is possible.
                If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                    e.Handled = punto
                Else
                    e.Handled = True
                End If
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
    ''' Uses the same filter as the quantity box, but with a limit of two decimals.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        'SOLO SE PERMITEN NUMEROS Y UN PUNTI DECIMAL
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else
            Dim punto As Boolean = False
            Dim cantidad_decimales As Integer = 0
            For i As Integer = 0 To txtdesccompra.Text.Length - 1
                If txtdesccompra.Text(i) = "." Then
                    punto = True
                End If
                ' With a limit of 2, "5.25" gives counts 0, 1 and 2 across the point and the two
                ' digits, so a third decimal is rejected.
                If punto AndAlso Math.Min(Threading.Interlocked.Increment(cantidad_decimales), cantidad_decimales - 1) >= 2 Then
                    e.Handled = True
                    Return
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                e.Handled = False
            Else
                If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                    e.Handled = punto
                Else
                    e.Handled = True
                End If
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

    ''' <summary>
    ''' The price box uses the same two-decimal filter as the discount box. Enter adds the line
    ''' using the current price text.
    ''' </summary>
    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        'SOLO SE PERMITEN NUMEROS Y UN PUNTI DECIMAL
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else
            Dim punto As Boolean = False
            Dim cantidad_decimales As Integer = 0
            For i As Integer = 0 To txtprecio.Text.Length - 1
                If txtprecio.Text(i) = "." Then
                    punto = True
                End If
                ' For example, "10.50" already has two decimals, so any key other than backspace
                ' is rejected.
                If punto AndAlso Math.Min(Threading.Interlocked.Increment(cantidad_decimales), cantidad_decimales - 1) >= 2 Then
                    e.Handled = True
                    Return
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                e.Handled = False
            Else
                If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                    e.Handled = punto
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up from price jumps back to the code box rather than to discount, and Down returns to
    ''' discount.
    ''' </summary>
    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Confirms closing only while the note is still new. A note that is not new is disposed
    ''' without asking.
    ''' </summary>
    Private Sub frmNCCliente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If vISNCNueva = True Then
            Dim Resultado As DialogResult = MessageBox.Show("Desea Cerrar la Nota de Credito?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If Resultado = DialogResult.Yes Then
                ' When vindFactNueva is "N", the unfinished note is deleted through
                ' EliminarNCSinTerminar before the form is disposed. For any other value the note
                ' is left as it is.
                If vindFactNueva = "N" Then
                    EliminarNCSinTerminar()
                    Me.Dispose()
                Else
                    Me.Dispose()
                End If
            End If
            ' Answering No cancels the close, including a close started by GuardarFacturaCompleta
            ' after an error.
            If Resultado = DialogResult.No Then
                e.Cancel = True
            End If
        Else
            Me.Dispose()
        End If
    End Sub
End Class
