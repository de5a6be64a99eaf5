' Shows a received credit note tied to a purchase document and turns it into an internal supplier
' credit note. CargarEditar is the entry point. It stores the document keys in fields, fills the
' combos, and loads the reasons, the document header with its balances, and the temporary note
' lines that drive the totals panels. Every service call uses the shared client instance. On a
' timeout, fault or communication exception, the form shows a message, hides itself, aborts the
' client and lets the caller go on. The convert button checks the cash register state and
' validates the form. It then runs GuardarFacturaCompleta and ActualizarNCTemporal, and opens the
' new note in another form.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports ValraVo.WSwolkPV
Public Class frmNotaCreditoRecepcionCorreoVer
    ''' <summary>
    ''' Filled by traerDatosVerFactura from the header row and sent to both the save call and the
    ''' temporary-note update; an empty vcedulaTipo fails validation when the sale condition is
    ''' "02".
    ''' </summary>
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' Passed as isguardado to the first creation call; GuardarFacturaCompleta switches only its
    ''' own parameter copy to "S" for the second call, so this field stays "N".
    ''' </summary>
    Dim vindFactNueva As String = "N"
    ''' <summary>
    ''' ValidarCampos resets both to their defaults on each run; the convert button only proceeds
    ''' when validacion is still True afterwards.
    ''' </summary>
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    Dim PagoguardadoP As Boolean = False
    Dim montoPendienteNuevo As Decimal = 0
    ''' <summary>
    ''' The consulta fields are set once by CargarEditar and reused as keys for the header query,
    ''' the temporary totals, the temporary-note update and the viewer opened after saving.
    ''' </summary>
    Dim vConsultaFacturaPV As Integer = 0
    Dim vConsultaSucursal As String = ""
    Dim vConsultaTerminal As String = ""
    ''' <summary>
    ''' Carried through unchanged to the viewer form as its last argument.
    ''' </summary>
    Dim vClaveReferFactura As String
    Dim vConsultaLocalizacion As String = ""
    ''' <summary>
    ''' Rate fetched by traertarifasTipoCambioActual; it divides the pending amount to show it in
    ''' the selected currency.
    ''' </summary>
    Dim TipoCambioActual As Decimal
    Private TextToPrint As String
    ''' <summary>
    ''' "0" means there is no reference key; any other value is shown in lblclavereferencia and sent
    ''' with the temporary-note update.
    ''' </summary>
    Private vClaveReferencia As String = String.Empty
    ''' <summary>
    ''' Taken from the first row of the second result table of the header query, and only when that
    ''' table has rows.
    ''' </summary>
    Private vCorreoCliente As String = String.Empty
    ''' <summary>
    ''' Identifier of the temporary note received from the caller; it selects the lines loaded into
    ''' the grid.
    ''' </summary>
    Private vIdNotaCredito As Integer = 0
    Private vISNCNueva As Boolean = False
    ''' <summary>
    ''' Passed as consecutivoMH to GuardarFacturaCompleta; nothing in this form reassigns it, so the
    ''' creation calls always receive "0".
    ''' </summary>
    Private vverClaveHacienda As String = "0"
    Private vverEstadoHacienda As String = "0"
    ''' <summary>
    ''' GuardarDetalles clears this at the start and sets it only after every grid row is accepted;
    ''' GuardarFacturaCompleta reads it to stop before updating the header.
    ''' </summary>
    Private vDetallesOk As Boolean = False

    ''' <summary>
    ''' These exoneration values are sent with every detail line; this form never changes them, so
    ''' lines go out with exoneration off, empty codes and 0 percent.
    ''' </summary>
    Dim exoneracionImpuestoActivo As Boolean = False
    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    Dim porcentajeExoneracion As Integer = 0

    ''' <summary>
    ''' Registers the shared button logger as a message filter and drops the second tab page, so
    ''' that page must exist in the designer at load time.
    ''' </summary>
    Private Sub frmNotaCreditoRecepcionCorreoVer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Application.AddMessageFilter(VariablesLocales._ButtonLogger)
        Factura.TabPages.RemoveAt(1)

    End Sub

    ''' <summary>
    ''' Binds the reasons combo to the first returned table, showing the code text and keeping the
    ''' id as value; CargarEditar runs this before assigning SelectedValue, so the binding must
    ''' exist first.
    ''' </summary>
    Public Sub CargarMotivosNC()
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet

            dt = wsw.SelectMotivosNC
            CBMotivosNC.DataSource = dt.Tables(0)
            CBMotivosNC.DisplayMember = "codigo_referencia"
            CBMotivosNC.ValueMember = "id_codigo_referencia"
        Catch ex As TimeoutException
            ' Each service failure shows a message, hides the form and aborts the client; nothing
            ' is rethrown, so the caller keeps running with whatever was loaded so far.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Called by the opening form before it shows this one. Order matters: fields and text boxes
    ''' are set first, combos are bound next, and only then are the header and lines loaded, because
    ''' those steps assign SelectedValue and read txt_n_nc, txtubicacion and txttipocambio.
    ''' </summary>
    Public Sub CargarEditar(ByVal facturaPV As Integer, ByVal DocumNC As Integer, pClave As String, ByVal Sucursal As String, ByVal Terminal As String,
                            ByVal localizacion As String, ByVal motivoNCt As String, ByVal tipocambio As Decimal, observacinesNC As String,
                            ByVal formaPago As String, pClaveHaciendaFact As String)

        vConsultaFacturaPV = facturaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vClaveReferFactura = pClaveHaciendaFact
        vConsultaLocalizacion = localizacion
        vClaveReferencia = pClave
        vIdNotaCredito = DocumNC

        txtsucursal.Text = Sucursal
        txtDocu.Text = vConsultaFacturaPV
        txtterminal.Text = Terminal
        txtubicacion.Text = vConsultaLocalizacion
        ' Formatted with two decimals; CargarTotalesOtrasMonedas hides the other-currency panel
        ' only when this text is exactly "1.00".
        txttipocambio.Text = tipocambio.ToString("N2")
        txt_n_nc.Text = DocumNC


        ' These combos must be populated before traerDatosVerFactura assigns their SelectedValue
        ' from the header row, or the selections have nothing to match.
        Utils.CargarComboCondicionVenta(txtCondicionVenta)
        Utils.CargarComboMediosPagos(txtmedioPago)
        Utils.CargarMonedas(txtmondeda)
        Utils.CargaComboPlazoCredito(txtplazocredito)
        Utils.CargarCuentasFormasPago(txtFormaPago)
        CargarMotivosNC()
        traerDatosVerFactura()
        ' Lines are loaded by client, location and the temporary note id, not by the purchase
        ' document number.
        CargarProductosNC(VariablesLocales.id_cliente_ws, vConsultaLocalizacion, vIdNotaCredito)

        If vClaveReferencia <> "0" Then
            lblclavereferencia.Visible = True
            lblclavereferencia.Text = "Clave Ref Documento:" + vClaveReferencia
        End If

        ' The form is view-and-convert: plazo, line editing, reason and observation are locked,
        ' and only the customer group and the form of payment stay editable.
        txtplazocredito.Enabled = False
        gruDatoscliente.Enabled = True
        grbdatoslinea.Enabled = False

        CBMotivosNC.SelectedValue = motivoNCt
        CBMotivosNC.Enabled = False

        ' Picks the second entry by position, so the result depends on the order in which
        ' Utils.CargarCuentasFormasPago loads the list.
        txtFormaPago.SelectedIndex = 1
        txtFormaPago.Enabled = True
        txtobservacionNC.Text = observacinesNC
        txtobservacionNC.ReadOnly = True


    End Sub
    ''' <summary>
    ''' The parameters shadow the form fields of the same name; txtnunfac carries the temporary note
    ''' id. GuardarDetalles later reads the grid by the headers "Código Producto", "Cantidad", "%
    ''' Descuento" and "Precio Unitario", so the service result must contain those columns.
    ''' </summary>
    Public Sub CargarProductosNC(ByVal id_cliente_ws As Integer, ByVal vConsultaLocalizacion As String, ByVal txtnunfac As Integer)
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet

            dt = wsw.SelectProductosNCTempRecepcionCorreo(id_cliente_ws, vConsultaLocalizacion, txtnunfac)
            DGVFACTURA.DataSource = dt.Tables(0)

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment =
               DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment =
               DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' The header query returns three tables: 0 holds the document row, 1 the optional contact
    ''' email and 2 the balances. Tables 0 and 2 are read at Rows(0) without a count check, so an
    ''' empty table raises an exception that none of the catch blocks here handle.
    ''' </summary>
    Private Sub traerDatosVerFactura()
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            Dim valorMoneda As String

            valorMoneda = txtmondeda.SelectedValue

            dt = wsw.SelecttraerDatosVerFacturacompra(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

            txtnombreCliente.Text = dt.Tables(0).Rows(0).Item("Clientes").ToString
            ' Combo values are assigned as strings and must match the ValueMember values loaded
            ' earlier by CargarEditar.
            txtCondicionVenta.SelectedValue = dt.Tables(0).Rows(0).Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = dt.Tables(0).Rows(0).Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = dt.Tables(0).Rows(0).Item("id_medio_pago").ToString
            txtmondeda.SelectedValue = dt.Tables(0).Rows(0).Item("Monedas").ToString
            vcedulaCliente = dt.Tables(0).Rows(0).Item("N° Identificación").ToString
            vcedulaTipo = dt.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString
            txtobservaciones.Text = dt.Tables(0).Rows(0).Item("Observaciones").ToString

            ' Amounts are shown with two decimals; traertarifasTipoCambioActual later parses
            ' lblmontoPE back with CDec, so this label must hold a number.
            lblmontoFac.Text = CDec(dt.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(dt.Tables(2).Rows(0).Item("totalpendiente")).ToString("N2")
            lblmontoPa.Text = CDec(dt.Tables(2).Rows(0).Item("totalabono")).ToString("N2")
            lblbalance.Text = CDec(dt.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(dt.Tables(2).Rows(0).Item("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(dt.Tables(2).Rows(0).Item("conNC")).ToString("N2")
            lblcantNC.Text = CDec(dt.Tables(2).Rows(0).Item("cantNCs")).ToString("N2")

            lblfechacreacion.Text = dt.Tables(0).Rows(0).Item("Fechas Creación").ToString
            lblfechaPago.Text = dt.Tables(0).Rows(0).Item("Fecha Pago").ToString

            If dt.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = dt.Tables(1).Rows(0).Item("correo").ToString
            End If


            ' Non-negative day counts are shown as they are; negative ones read "Sin Atraso". For
            ' example, 5 shows "5" and -3 shows "Sin Atraso".
            If CInt(dt.Tables(0).Rows(0).Item("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = dt.Tables(0).Rows(0).Item("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If

            ' A pending total that formats to zero overrides the day count, so a fully paid
            ' document shows "Sin Atraso" even when it has positive late days.
            If CDec(dt.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2") = 0 Then
                lbldias.Text = "Sin Atraso"
            End If
            ' Totals are loaded before the current rate; the totals step uses txttipocambio from
            ' CargarEditar, and the rate step uses lblmontoPE set above.
            traertarifastotalesNCTemporal(txtubicacion.Text)
            traertarifasTipoCambioActual()

            ' Any currency other than CRC shows the exchange-rate group labelled with that
            ' currency code.
            If dt.Tables(0).Rows(0).Item("Monedas").ToString <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = dt.Tables(0).Rows(0).Item("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Looks up the current rate for the selected currency and shows the pending amount converted
    ''' by division. For example, 50,000.00 pending at a rate of 500 shows 100.00. The "tarifa"
    ''' string is implicitly converted to Decimal on assignment.
    ''' </summary>
    Private Sub traertarifasTipoCambioActual()
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            Dim var_moneda As String

            var_moneda = txtmondeda.SelectedValue
            dt = wsw.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, var_moneda.ToString)
            TipoCambioActual = dt.Tables(0).Rows(0).Item("tarifa").ToString
            lblnewTC.Text = TipoCambioActual
            LblNEWMonto.Text = (CDec(lblmontoPE.Text) / TipoCambioActual).ToString("N2")
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Queries the supplier-note totals for the internal note, using the document number from
    ''' txtDocu; GuardarFacturaCompleta calls it both before and after the header update.
    ''' </summary>
    Private Sub traertarifastotalesNC(ByVal id_documento_interno As Integer)
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet

            dt = wsw.SelectNCTotalesProveedores(VariablesLocales.id_cliente_ws, vConsultaLocalizacion, id_documento_interno, txtDocu.Text)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the temporary note totals by location, temporary id and purchase document. The five
    ''' labels receive the raw strings from the service before the other-currency panel is
    ''' recomputed from them.
    ''' </summary>
    Private Sub traertarifastotalesNCTemporal(ByVal Ubicacion As String)
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet

            dt = wsw.SelectNCTemporalTotales(VariablesLocales.id_cliente_ws, Ubicacion, txt_n_nc.Text, vConsultaFacturaPV)
            lblsubtotal1.Text = dt.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = dt.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = dt.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = dt.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = dt.Tables(0).Rows(0).Item("TOTALFINAL").ToString

            CargarTotalesOtrasMonedas()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' The panel stays hidden when the rate text is "1.00". When local and global currencies
    ''' differ, the labels show the global currency and each amount is multiplied by the rate:
    ''' 100.00 at 540.00 gives 54,000.00. Otherwise each amount is divided by the rate: 54,000.00 at
    ''' 540.00 gives 100.00.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        Dim Moneda_M_G As String

        If txttipocambio.Text <> "1.00" Then
            'OBtener el valor de la moneda a la que se le va a calcular las monedas
            If VariablesLocales.MonedaLocal <> VariablesLocales.MonedaGlobal Then

                Label26.Text = VariablesLocales.MonedaGlobal
                Label35.Text = VariablesLocales.MonedaGlobal
                Label36.Text = VariablesLocales.MonedaGlobal
                Label37.Text = VariablesLocales.MonedaGlobal
                Label38.Text = VariablesLocales.MonedaGlobal

                Label9.Text = VariablesLocales.MonedaGlobal
                Label21.Text = VariablesLocales.MonedaGlobal
                Label24.Text = VariablesLocales.MonedaGlobal

                ' Empty total labels are set to 0 so the CDec conversions below do not fail on an
                ' empty string.
                If lblsubtotal1.Text = "" Then
                    lblsubtotal1.Text = 0
                End If

                If lbldescuentos.Text = "" Then
                    lbldescuentos.Text = 0
                End If

                If lblimpuestos.Text = "" Then
                    lblimpuestos.Text = 0
                End If

                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = 0
                End If

                If lbltotaltotal.Text = "" Then
                    lbltotaltotal.Text = 0
                End If


                ' If the document is already in the global currency, the secondary labels name the
                ' local currency; otherwise they name the document's own currency.
                If txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal Then
                    Moneda_M_G = VariablesLocales.MonedaLocal
                Else
                    Moneda_M_G = txtmondeda.SelectedValue.ToString
                End If
                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = Moneda_M_G
                lblmonedaExtrangera1.Text = Moneda_M_G
                lblmonedaExtrangera5.Text = Moneda_M_G
                lblmonedaExtrangera3.Text = Moneda_M_G
                lblmonedaExtrangera4.Text = Moneda_M_G

                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")

                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")

                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")

                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")

                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")

            Else
                ' Same empty-to-zero guard for the branch where local and global currencies match.
                If lblsubtotal1.Text = "" Then
                    lblsubtotal1.Text = 0
                End If

                If lbldescuentos.Text = "" Then
                    lbldescuentos.Text = 0
                End If

                If lblimpuestos.Text = "" Then
                    lblimpuestos.Text = 0
                End If

                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = 0
                End If

                If lbltotaltotal.Text = "" Then
                    lbltotaltotal.Text = 0
                End If


                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString

                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")

                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")

                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")
            End If

        Else
            gbtotalesmonedext.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and each failure overwrites the message, so the user sees only
    ''' the last failing check. For example, a missing currency plus an empty observation reports
    ''' only the observation message. The form-of-payment check runs last and therefore wins over
    ''' all the others.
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
        ' Sale condition "02" also requires a plazo other than "0", a customer name and an
        ' identification type.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then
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

        ' OrElse keeps CDec from running on an empty label.
        If Trim(lbltotaltotal.Text = "" OrElse CDec(lbltotaltotal.Text) = 0) Then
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

        If Trim(txtFormaPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de salida de dinero para la Nota Credito (Devolución)"
        End If
    End Sub

    ''' <summary>
    ''' Marks the received temporary note with the new internal id and flag "S". The result is True
    ''' only when the first row's msg column equals "EXITO". When a service exception is caught, no
    ''' Return runs, so the Function gives back its default of False.
    ''' </summary>
    Private Function ActualizarNCTemporal(ByVal id_documento_temporal As String, ByVal id_documento_interno As Integer) As Boolean
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            If FentabexToolsServiceClientInstance.Instancia.ProcesoNCTemporalesRecepcion(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, id_documento_temporal, id_documento_interno, vClaveReferencia,
                                                                                   "", vcedulaTipo, vcedulaCliente, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, txtnombreCliente.Text, txtFormaPago.SelectedValue, "", "",
                                                                                   txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, txttipocambio.Text, txtobservacionNC.Text, CBMotivosNC.SelectedValue, "S", "", VariablesLocales.ZonaHoraria, VariablesLocales.Usuario).Tables(0).Rows(0)("msg").ToString = "EXITO" Then
                Return True
            Else
                Return False
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Function

    ''' <summary>
    ''' Sends one service call per grid row with the tax amount fixed at 0. At the first rejected
    ''' line it shows that product code, closes the form and returns with vDetallesOk still False;
    ''' lines sent before that point are not undone here.
    ''' </summary>
    Private Sub GuardarDetalles(ByVal id_documento_interno As Integer)
        vDetallesOk = False
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            For i As Integer = 0 To DGVFACTURA.Rows.Count - 1
                Dim row As DataGridViewRow = DGVFACTURA.Rows(i)
                ' The service result is compared as text to "EXITO"; the empty Then branch lets
                ' the loop move to the next row.
                If wsw.ProcesoDetalleNCProveedores(VariablesLocales.id_cliente_ws, id_documento_interno, row.Cells("Código Producto").Value, txtubicacion.Text, row.Cells("Cantidad").Value, row.Cells("% Descuento").Value, row.Cells("Precio Unitario").Value, 0, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria).ToString = "EXITO" Then
                Else
                    MsgBox("MENSAJE: El detalle: " & row.Cells("Código Producto").Value & " no se pudo guardar.  Favor comunicarse con el area de Tecnología.")
                    Me.Close()
                    Return
                End If

            Next
            vDetallesOk = True
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Only condition "02" allows choosing a credit term; any other choice disables the combo and
    ''' reloads it, which resets its selection.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            Utils.CargarComboPlazoCredito(txtplazocredito)
        End If
    End Sub

    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub
    ''' <summary>
    ''' The Items.Count check skips the lookup when the currency combo is empty. The fetched rate
    ''' only replaces txttipocambio, which the save and update calls send; the totals labels are not
    ''' recomputed here.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            Dim var_moneda As String

            If txtmondeda.Items.Count <> 0 Then
                var_moneda = txtmondeda.SelectedValue
                dt = wsw.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, var_moneda.ToString)
                txttipocambio.Text = dt.Tables(0).Rows(0).Item("tarifa").ToString
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Two-phase save. The first call passes internal id 0 and reason "03" to create the header and
    ''' get the internal number. The details are saved next. A second call then updates that header
    ''' with the selected reason and flag "S". The caller gets 0 when creation returns a
    ''' negative number, when a detail line is not saved and when a service exception is caught.
    ''' </summary>
    Public Function GuardarFacturaCompleta(ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String,
                                           ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String,
                                           ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String,
                                           ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String) As Integer
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim id_facturaTemp As String = String.Empty

            ' The creation call receives the isguardado value given by the caller, which is "N"
            ' from the convert button, and returns the internal note number.
            Dim consecutivoInterno As Integer = wsw.ProcesoNCParcialesProveedores(VariablesLocales.id_cliente_ws, id_facturaPV, 0, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, txtFormaPago.SelectedValue, "03", id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

            If consecutivoInterno < 0 Then
                MsgBox("ERROR: No se pudo crear la NC interna. Favor comunicarse con el area de Tecnología")
                ' After closing, execution falls through to the end of the Function without a
                ' Return.
                Me.Close()
            Else
                ' Changes only this call's copy, so the header update below is sent with "S".
                isguardado = "S"
                GuardarDetalles(consecutivoInterno)
                If Not vDetallesOk Then Return 0

                traertarifastotalesNC(consecutivoInterno)
                ' The update result is not checked; only a service exception would stop the method
                ' before it returns the internal number.
                wsw.ProcesoNCParcialesProveedores(VariablesLocales.id_cliente_ws, id_facturaPV, consecutivoInterno, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, txtFormaPago.SelectedValue, CBMotivosNC.SelectedValue, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                traertarifastotalesNC(consecutivoInterno)
                Return consecutivoInterno
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Function

    ''' <summary>
    ''' The cash check controls entry. A Nothing result returns silently. "CIERRE DIARIO" offers the
    ''' closing dialog and then disposes this form whatever the answer. "CERRADA" opens the opening
    ''' dialog and disposes this form. Any other value continues to validation and saving.
    ''' </summary>
    Private Sub btnConvertirAFacturaDefinitiva_Click(sender As Object, e As EventArgs) Handles btnConvertirAFacturaDefinitiva.Click
        Dim rspCaja As String = ""
        rspCaja = Utils.validarCajaUsuario
        If rspCaja Is Nothing Then Return
        If rspCaja = "CIERRE DIARIO" Then
            If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", vbYesNo) = MsgBoxResult.Yes Then
                Dim frm = New frmCierreCajaUsuario()
                frm.ShowDialog()
            End If
            Me.Dispose()
            Return
        ElseIf rspCaja = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim frm = New frmAperturaCaja()
            frm.ShowDialog()
            Me.Dispose()
            Return
        End If

        ValidarCampos()
        If validacion = False Then
            MsgBox(RspuestaValidacion)
            Return
        End If

        ValidarCampos()

        If validacion = False Then
            MsgBox(RspuestaValidacion)
            Return
        End If

        ' The temporary note id is read before saving because ActualizarNCTemporal needs it to
        ' link the received note to the new internal one.
        Dim idnctempRep As String = txt_n_nc.Text
        ' The session's branch, terminal and location are sent instead of the document's. The rate
        ' text is implicitly converted to Decimal. A return of 0 means the save stopped, and the
        ' flow ends without a further message.
        Dim NCinsertada = GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, txttipocambio.Text, txtobservacionNC.Text, vindFactNueva)
        If NCinsertada = 0 Then
            Return
        End If
        ' A failed temporary-note update only warns, since the internal note already exists, and
        ' the flow still reports success and opens the viewer.
        Dim ncValida = ActualizarNCTemporal(idnctempRep, NCinsertada)
        If ncValida = False Then
            MsgBox("Ha ocurrio un error actualizando la NC de Recepción. NC Interna creda correctamente.")
        End If
        MsgBox("Procesado Exitosamente. Se mostrará la NC creada.")
        Me.Hide()
        ' This form is hidden, not closed, while the viewer opens modally with reference key "0",
        ' the new internal number and the purchase document's key.
        Dim dev As New frmNCProveedorVer()
        dev.CargarEditar(vConsultaFacturaPV, NCinsertada, "0", txtsucursal.Text, txtterminal.Text, txtubicacion.Text, CBMotivosNC.SelectedValue, txttipocambio.Text, txtobservacionNC.Text, vClaveReferFactura)
        dev.ShowDialog()

    End Sub


End Class
