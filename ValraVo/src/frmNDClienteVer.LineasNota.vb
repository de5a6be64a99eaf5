' Edits the product lines of the note numbered in txt_n_nc and submits it, with a remote service
' call for every change. Adding or removing a line first runs ValidarCamposProducto, which fills
' validacionPro and RspuestaValidacionPro for the caller to read. Each successful change
' recomputes the totals, reloads DGVFACTURA and returns the entry controls to add mode. Submission
' goes through GuardarFacturaCompleta, and on success it reloads the invoice header and balances
' through HistoricoPagosFactura. vISNCNueva decides whether a grid click selects a line for
' removal and whether closing asks for confirmation.
Imports System.ServiceModel
Imports System.ServiceModel.Description
Partial Public Class frmNDClienteVer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Submits the note through ProcesoNCParciales with the note number from txt_n_nc and the
    ''' payment form and reason from the combos. The integer result picks the branch, and the
    ''' editing controls are locked only on the success path.
    ''' </summary>
    Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String)
        ' Taken before Try so each Catch block can abort the client the call used.
        Dim clientePV As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim cliente_ws As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim mensaje As String = String.Empty
            Dim result As Integer

            result = cliente_ws.ProcesoNCParciales(id_cliente_ws, id_facturaPV, CInt(txt_n_nc.Text),
                                                   consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal,
                                                   nro_terminal, nom_localizacion, cliente, txtFormaPago.SelectedValue, CBMotivosNC.SelectedValue,
                                                   id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio,
                                                   observaciones, isguardado, Nothing, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            ' Worked cases: result -1 shows the error and closes; result 0 takes the success path;
            ' result 5 matches neither branch, so no message appears and the form is unchanged.
            If result < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología", vbOKOnly)
                ' Close raises FormClosing, so for a new note the user is asked to confirm before
                ' the form goes away.
                Close()
            ElseIf result = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente", vbOKOnly)
                ' HistoricoPagosFactura then reloads header and balances from the server, so the
                ' screen shows the figures after the note was processed.
                vIdNotaCredito = txt_n_nc.Text
                HistoricoPagosFactura()
                ' From here the note can only be sent and not emitted again, and the grid, reason
                ' and payment form are disabled so it cannot be changed.
                btEnviarHacienda.Enabled = True
                btnEmitir.Enabled = False

                grdatosventas.Enabled = False
                CBMotivosNC.Enabled = False

                txtFormaPago.Enabled = False

            End If
        Catch ex As TimeoutException
            ' Every service failure in this file is handled the same way: a message, Hide (which
            ' keeps the form alive and does not raise FormClosing), then Abort, which drops the
            ' client's channel at once instead of closing it gracefully.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            clientePV.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so it must be caught before that
            ' block or the CommunicationException handler would take it.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            clientePV.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            clientePV.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Adds one product line by sending code, quantity, discount, price and exoneration data to
    ''' ProcesoDetalleNDClientes. Only the exact string "EXITO" counts as success; any other
    ''' returned text is shown to the user as is.
    ''' </summary>
    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim clientePV As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        'agrego PRODUCTOS
        Try
            Dim cliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
            ' Writes the defaults for empty quantity (1) and discount (0) into the text boxes
            ' before the CDec conversions below.
            ValidarCamposProducto()
            If validacionPro = False Then 'error
                MsgBox(RspuestaValidacionPro)
            Else
                Dim result, rspta As String
                Dim EXONERA_IMPUESTO As String
                ' Only Unchecked yields "0", so an Indeterminate checkbox is sent as "1".
                If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                    EXONERA_IMPUESTO = "0"
                Else
                    EXONERA_IMPUESTO = "1"
                End If
                ' An empty price becomes "0" because CDec of an empty string throws
                ' InvalidCastException.
                If Trim(txtprecio.Text) = "" Then
                    txtprecio.Text = "0"
                End If
                ' The exoneration fields after EXONERA_IMPUESTO are form state passed as they
                ' stand; this method does not set them.
                result = cliente.ProcesoDetalleNDClientes(VariablesLocales.id_cliente_ws,
                                     CInt(txt_n_nc.Text), txtcodpro.Text, vConsultaLocalizacion,
                                     CDec(txtCantidad.Text), CDec(txtdesccompra.Text), CDec(txtprecio.Text),
                                     EXONERA_IMPUESTO, exoneracionImpuestoActivo,
                                      codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion,
                                     VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                rspta = result.ToString


                If rspta = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False

                    ' Totals are recomputed before the grid reload, and the controls go back to
                    ' add mode in case a grid click had switched them to remove mode.
                    traertarifastotalesNC()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    CargarProductosNC(VariablesLocales.id_cliente_ws, CInt(txt_n_nc.Text))
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" + rspta, vbOKOnly)
                End If

            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            clientePV.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            clientePV.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            clientePV.Abort()
        Catch ex As InvalidCastException
            ' Reached when quantity, discount or price text cannot be converted, for example
            ' "abc". Unlike the service errors, the form stays visible and the client is not
            ' aborted.
            MsgBox("Cantidad, descuento y precio deben ser valores numéricos.")
        End Try

    End Sub
    ''' <summary>
    ''' Resets the result to valid and then applies each rule in turn. A later failure overwrites
    ''' the message, so with both the product code and txtDocu empty the caller sees only the
    ''' txtDocu message. The defaults stay in the text boxes even when validation fails.
    ''' </summary>
    Private Sub ValidarCamposProducto()
        validacionPro = True
        RspuestaValidacionPro = ""
        If Trim(txtdesccompra.Text) = "" Then
            txtdesccompra.Text = "0"
        End If

        If (Trim(txtcodpro.Text) = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If

        'Validacion Campos Vacios
        If (Trim(txtCantidad.Text) = "") Then
            ' The integer 1 reaches Text through VB's implicit conversion to "1".
            txtCantidad.Text = 1
        End If

        If (Trim(txtDocu.Text) = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If
    End Sub
    ''' <summary>
    ''' Loads the lines of note txtnunfac at the current location into DGVFACTURA. Only Tables(0) is
    ''' bound, and the centred alignment and row colours are applied again on each call, with
    ''' alternate rows in colorDGSEG.
    ''' </summary>
    Sub CargarProductosNC(ByVal id_cliente_ws As Integer, ByVal txtnunfac As Integer)
        Dim clientePV As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim cliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim dts As New DataSet
            ' The new DataSet declared above is replaced by the one the service returns.
            dts = cliente.SelectProductosNDCLIENTESUbicaGrid(id_cliente_ws, vConsultaLocalizacion, txtnunfac)
            DGVFACTURA.DataSource = dts.Tables(0)
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            clientePV.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            clientePV.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            clientePV.Abort()
        End Try
    End Sub
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        ' A click selects a line for removal only while vISNCNueva is True. Adding is disabled and
        ' code and quantity are locked, so btn_quitarPro_Click sends exactly the values copied
        ' from the row.
        If vISNCNueva = True Then
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False
            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False
            Dim r As Integer
            r = DGVFACTURA.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVFACTURA.Rows(r)

            ' Cell indexes are shifted by one: the code comes from column 1, the quantity from
            ' column 3 and the price from column 4.
            txtcodpro.Text = row.Cells(0 + 1).Value  'barcode
            txtCantidad.Text = row.Cells(2 + 1).Value 'cant
            txtprecio.Text = row.Cells(3 + 1).Value 'precio
        End If
    End Sub
    ''' <summary>
    ''' Removes a line through EliminarLineaNDCliente, keyed by document txtDocu, note txt_n_nc,
    ''' product code, location and quantity. Validation runs first, so an empty txtDocu or code
    ''' blocks the call.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        'quito PRODUCTOS FACTURACION FACTURAS
        Dim clientePV As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim cliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim result, rspta As String
            ValidarCamposProducto()
            If validacionPro = False Then 'error
                MsgBox(RspuestaValidacionPro)
            Else
                result = cliente.EliminarLineaNDCliente(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), CInt(txt_n_nc.Text),
                                                   txtcodpro.Text, vConsultaLocalizacion, CDec(txtCantidad.Text),
                                                   VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                rspta = result.ToString
                ' Unlike adding, a successful removal also shows a confirmation message after
                ' totals, grid and controls are reset.
                If rspta = "EXITO" Then

                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    traertarifastotalesNC()
                    CargarProductosNC(VariablesLocales.id_cliente_ws, CInt(txt_n_nc.Text))
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    MsgBox("MENSAJE: Procesado Exitosamente", vbOKOnly)
                Else
                    MsgBox("MENSAJE:" + rspta, vbOKOnly)

                End If

            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            clientePV.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            clientePV.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            clientePV.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the source invoice named by vConsultaFacturaPV, sucursal, terminal and location.
    ''' Tables(0) holds the header, Tables(1) the optional customer e-mail and Tables(2) the payment
    ''' totals. Tables(0) and Tables(2) must each return at least one row for the Rows(0) reads to
    ''' succeed.
    ''' </summary>
    Private Sub HistoricoPagosFactura()
        Dim clientePV As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim cliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim dts As New DataSet
            Dim vmoneda As String

            vmoneda = txtmondeda.SelectedValue
            'codido ws, factura, sucu,ter localizacion
            dts = cliente.SelecttraerDatosVerFactura(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
            ' Combo values are assigned through SelectedValue as text taken from the returned row.
            txtnombreCliente.Text = dts.Tables(0).Rows(0)("Clientes").ToString
            txtCondicionVenta.SelectedValue = dts.Tables(0).Rows(0)("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = dts.Tables(0).Rows(0)("plazo_credito").ToString
            txtmedioPago.SelectedValue = dts.Tables(0).Rows(0)("id_medio_pago").ToString
            txtmondeda.SelectedValue = dts.Tables(0).Rows(0)("Monedas").ToString

            vcedulaCliente = dts.Tables(0).Rows(0)("N° Identificación").ToString
            vcedulaTipo = dts.Tables(0).Rows(0)("id_tipo_identificacion").ToString

            txtobservaciones.Text = dts.Tables(0).Rows(0)("Observaciones").ToString

            ' Amounts use "N2", so 1234.5 shows as "1,234.50" under en-US. The counts cantNCs and
            ' cantNDs get the same format, so 3 shows as "3.00".
            lblmontoFac.Text = CDec(dts.Tables(0).Rows(0)("Total de Comprobante")).ToString("N2")  ' total factura
            lblmontoPE.Text = CDec(dts.Tables(0).Rows(0)("Total Pendiente de Pago")).ToString("N2")  ' total pendiente factura
            lblmontoPa.Text = CDec(dts.Tables(2).Rows(0)("totalabono")).ToString("N2") 'total abonado
            lblbalance.Text = CDec(dts.Tables(2).Rows(0)("balancePagado")).ToString("N2") 'total balance
            lblultimomoviento.Text = CDec(dts.Tables(2).Rows(0)("ultimoabono")).ToString("N2") 'total abono
            lbltotaldeNC.Text = CDec(dts.Tables(2).Rows(0)("conNC")).ToString("N2") 'Total de NC
            lblcantNC.Text = CDec(dts.Tables(2).Rows(0)("cantNCs")).ToString("N2") 'CantidadNC
            lblcantND.Text = CDec(dts.Tables(2).Rows(0)("cantNDs")).ToString("N2") 'Cantidad ND
            lblfechacreacion.Text = dts.Tables(0).Rows(0)("Fechas Creación").ToString
            lblfechaPago.Text = dts.Tables(0).Rows(0)("Fecha Pago").ToString

            If dts.Tables(1).Rows.Count > 0 Then
                ' vCorreoCliente is assigned only when Tables(1) has a row; otherwise it keeps its
                ' previous value.
                vCorreoCliente = dts.Tables(1).Rows(0)("correo").ToString
            End If


            'atrasos
            If CInt(dts.Tables(0).Rows(0)("Dias de Atraso.").ToString) >= 0 Then
                ' Zero or more days are shown as the number, so 0 shows "0"; a negative value such
                ' as -4 shows "Sin Atraso".
                lbldias.Text = dts.Tables(0).Rows(0)("Dias de Atraso.").ToString 'dias atraso
            Else
                lbldias.Text = "Sin Atraso"

            End If
            ' The formatted string is compared with 0 through VB's numeric conversion. A pending
            ' amount of 0 gives "0.00", which equals 0, so emitting is disabled and the delay
            ' label is forced to "Sin Atraso" even when the days value was positive.
            If CDec(dts.Tables(0).Rows(0)("Total Pendiente de Pago")).ToString("N2") = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If

            ' Totals and payment history are refreshed each time the invoice header is reloaded.
            traertarifastotalesNC()
            CargarHistoricoPagos()
            'Validar mostrar datos Cambio.
            If dts.Tables(0).Rows(0)("Monedas").ToString <> "CRC" Then
                ' Any currency other than "CRC" shows the exchange-rate group with the currency
                ' code in lblnewmone: "USD" shows it, "CRC" hides it.
                GBTipoCambio.Visible = True
                lblnewmone.Text = dts.Tables(0).Rows(0)("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            clientePV.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            clientePV.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            clientePV.Abort()
        End Try
    End Sub
    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        ' Arrow keys move focus between entry fields: Up goes to btn_buscar and Down goes to
        ' txtCantidad.
        If e.KeyCode = Keys.Up Then
            btn_buscar.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtCantidad.Focus()
        End If
    End Sub

    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        ' Enter (character 13) adds the line at once with whatever quantity, discount and price
        ' are present; validation defaults an empty quantity to 1.
        If (Asc(e.KeyChar) = 13) Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Limits quantity input to digits and a single '.', and backspace (8) always passes. Enter
    ''' first triggers the add, then runs through the filter, where it is dropped as a non-digit.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim tieneDecimal As Boolean = False
            Dim tieneMasdeDosDecimales As Integer = 0
            ' Counts characters from the first '.' to the end of the text, the '.' included,
            ' wherever the caret is. With a limit of 3, "1.23" counts 3 and still accepts a key,
            ' while "1.234" counts 4 and rejects every key except backspace, which allows three
            ' decimals.
            For i As Integer = 0 To txtCantidad.Text.Length - 1
                If txtCantidad.Text.Chars(i) = "." Then
                    tieneDecimal = True
                End If
                If tieneDecimal = True Then
                    If Threading.Interlocked.Increment(tieneMasdeDosDecimales) > 3 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            ' Digits 48–57 ('0'–'9') pass, and '.' (46) passes only if the text has no '.' yet.
            ' Each key code is turned into a string and converted back to a number by VB for these
            ' comparisons.
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                e.Handled = tieneDecimal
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
    ''' Uses the same filter as quantity, but the limit of 2 allows only two decimals: "5.2" (count
    ''' 2) accepts a key, while "5.25" (count 3) rejects everything but backspace.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim tieneDecimal As Boolean = False
            Dim tieneMasdeDosDecimales As Integer = 0
            For i As Integer = 0 To txtdesccompra.Text.Length - 1
                If txtdesccompra.Text.Chars(i) = "." Then
                    tieneDecimal = True
                End If
                If tieneDecimal = True Then
                    If Threading.Interlocked.Increment(tieneMasdeDosDecimales) > 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                e.Handled = tieneDecimal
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

    ''' <summary>
    ''' Applies the same two-decimal filter to the price.
    ''' </summary>
    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim tieneDecimal As Boolean = False
            Dim tieneMasdeDosDecimales As Integer = 0
            For i As Integer = 0 To txtprecio.Text.Length - 1
                If txtprecio.Text.Chars(i) = "." Then
                    tieneDecimal = True
                End If
                If tieneDecimal = True Then
                    If Threading.Interlocked.Increment(tieneMasdeDosDecimales) > 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                e.Handled = tieneDecimal
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        ' Up jumps straight to the code field and Down returns to the discount field.
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub frmNCCliente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing a note still being created asks for confirmation. Yes disposes the form, calling
        ' EliminarNCSinTerminar first when vindFactNueva is "N"; No sets e.Cancel so the form
        ' stays open. Any other note is disposed without asking.
        If vISNCNueva = True Then
            Dim result As DialogResult = MessageBox.Show("Desea Cerrar la Nota de Debito?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If (result = DialogResult.Yes) Then
                If vindFactNueva = "N" Then
                    EliminarNCSinTerminar()
                    Me.Dispose()
                Else
                    Me.Dispose()
                End If
            End If

            If (result = DialogResult.No) Then
                e.Cancel = True
            End If
        Else
            Me.Dispose()
        End If
    End Sub

    Private Sub frmNDClienteVer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Adds VariablesLocales._ButtonLogger as an application-wide message filter, so it sees
        ' window messages before they are dispatched; this happens once per form instance on Load.
        Application.AddMessageFilter(ValraVo.VariablesLocales._ButtonLogger)
    End Sub
End Class
