' Shows a debit note received by email against a purchase invoice and turns it into a definitive
' internal debit note through a shared web-service client. CargarEditar fills the form: it stores
' the invoice and note keys in fields and loads the combos. Then traerDatosVerFactura reads the
' invoice header, the payment summary and the totals, and CargarProductosND binds the note's lines
' to the grid. The convert button checks the cash-register state and validates the selections.
' GuardarFacturaCompleta then creates the internal header, saves each grid row as a detail and
' completes the header, and ActualizarNDTemporal links the received note to the new one before the
' result opens in frmNDProveedoresVer. Every service call handles timeout, fault and communication
' errors the same way: it shows a message, hides the form and aborts the client.
Imports System.ServiceModel

Public Class frmNotaDebitoRecepcionCorreoVer

    Private Sub frmNotaDebitoRecepcionCorreoVer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Registers _ButtonLogger with Application.AddMessageFilter, so it sees window messages
        ' for the whole application thread before they are dispatched, not only this form's
        ' messages.
        Application.AddMessageFilter(_ButtonLogger)
        ' RemoveAt(1) removes the second page of the Factura tab control; it throws
        ' ArgumentOutOfRangeException if the control has fewer than two pages.
        Factura.TabPages.RemoveAt(1)
    End Sub
    ''' <summary>
    ''' Client identification and its type are read from the invoice by traerDatosVerFactura and
    ''' sent unchanged in both header calls; an empty type fails validation when the sale condition
    ''' is "02".
    ''' </summary>
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' Passed as isguardado to the first header call in GuardarFacturaCompleta; the completing call
    ''' sends "S" instead.
    ''' </summary>
    Dim vindFactNueva As String = "N"
    ''' <summary>
    ''' ValidarCampos resets these two on each run, and the button reads them right after it.
    ''' </summary>
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""

    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    Dim PagoguardadoP As Boolean = False
    Dim montoPendienteNuevo As Decimal = 0


    ''' <summary>
    ''' Keys of the shown invoice, copied from CargarEditar's arguments; the lookups and
    ''' ActualizarNDTemporal send these, while the new header gets the logged-in user's branch,
    ''' terminal and location.
    ''' </summary>
    Dim vConsultaFacturaPV As Integer = 0
    Dim vConsultaSucursal As String = ""
    Dim vConsultaTerminal As String = ""
    Dim vClaveReferFactura As String
    Dim vConsultaLocalizacion As String = ""
    ''' <summary>
    ''' Current rate of the selected currency, set by traertarifasTipoCambioActual and used there as
    ''' the divisor of the pending amount.
    ''' </summary>
    Dim TipoCambioActual As Decimal

    Dim TextToPrint As String
    ''' <summary>
    ''' Key of the received document; "0" keeps the reference label hidden in CargarEditar, and the
    ''' value is passed on to ProcesoNDTemporalesRecepcion.
    ''' </summary>
    Dim vClaveReferencia As String = String.Empty
    ''' <summary>
    ''' Stays empty when the service returns no email row for the client.
    ''' </summary>
    Dim vCorreoCliente As String = String.Empty
    ''' <summary>
    ''' Number of the received temporary note, used to fetch its lines.
    ''' </summary>
    Dim vIdNotaCredito As Integer = 0
    Dim vISNCNueva As Boolean = False
    ''' <summary>
    ''' Written by GuardarDetalles and read by GuardarFacturaCompleta right after that call.
    ''' </summary>
    Dim vDetallesGuardados As Boolean = True


    ''' <summary>
    ''' Sent as consecutivoMH in both header calls; this form never changes it from "0".
    ''' </summary>
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"

    ''' <summary>
    ''' The exemption values keep these defaults in this form, so every detail row is sent with
    ''' exemption off, empty codes and 0 percent.
    ''' </summary>
    Dim exoneracionImpuestoActivo As Boolean = False

    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    Dim porcentajeExoneracion As Integer = 0

    ''' <summary>
    ''' Binds the motive combo to the first table from SelectMotivosNC, showing codigo_referencia
    ''' and keeping id_codigo_referencia as the value, so CargarEditar can select the motive by its
    ''' id.
    ''' </summary>
    Public Sub CargarMotivosNC()
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy_fentabex_tools = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            dt = proxy_fentabex_tools.SelectMotivosNC()
            CBMotivosNC.DataSource = dt.Tables(0)
            CBMotivosNC.DisplayMember = "codigo_referencia"
            CBMotivosNC.ValueMember = "id_codigo_referencia"
        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            ' Abort closes the client at once instead of closing it gracefully.
            ws.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Must run before the form is shown. The tipo de cambio and note number text boxes are set
    ''' before the totals are read, because traertarifastotalesNDTemporal and
    ''' CargarTotalesOtrasMonedas read them from the controls.
    ''' </summary>
    Public Sub CargarEditar(facturaPV As Integer, DocumNC As Integer, pClave As String, Sucursal As String, Terminal As String, localizacion As String, motivoNCt As String, tipocambio As Decimal, observacinesNC As String, formaPago As String, pClaveHaciendaFact As String)
        vConsultaFacturaPV = facturaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vClaveReferFactura = pClaveHaciendaFact
        vConsultaLocalizacion = localizacion
        vClaveReferencia = pClave
        vIdNotaCredito = DocumNC
        txtsucursal.Text = vConsultaSucursal
        txtDocu.Text = vConsultaFacturaPV
        txtterminal.Text = vConsultaTerminal
        txtubicacion.Text = vConsultaLocalizacion
        ' N2 turns a rate of 1 into "1.00", the exact text CargarTotalesOtrasMonedas tests to hide
        ' the second-currency totals.
        txttipocambio.Text = tipocambio.ToString("N2")
        txt_n_nc.Text = DocumNC


        ' The combos are filled before traerDatosVerFactura, which selects the invoice's values in
        ' them.
        Utils.CargarComboCondicionVenta(txtCondicionVenta)
        Utils.CargarComboMediosPagos(txtmedioPago)
        Utils.CargarMonedas(txtmondeda)
        Utils.CargaComboPlazoCredito(txtplazocredito)
        Utils.CargarCuentasFormasPago(txtFormaPago)
        CargarMotivosNC()

        traerDatosVerFactura()
        ' The lines are fetched by id_cliente_ws, location and the received note number stored
        ' just above.
        CargarProductosND(id_cliente_ws, vConsultaLocalizacion, vIdNotaCredito)

        If vClaveReferencia <> "0" Then
            lblclavereferencia.Visible = True
            lblclavereferencia.Text = "Clave Ref Documento:" + vClaveReferencia
        End If
        ' The form stays read-only except for the client group and the payment form: the term,
        ' line editing and motive are locked, and the motive and observation come from the
        ' arguments.
        txtplazocredito.Enabled = False
        gruDatoscliente.Enabled = True
        grbdatoslinea.Enabled = False
        ' Selects by id_codigo_referencia, which matches the ValueMember set in CargarMotivosNC.
        CBMotivosNC.SelectedValue = motivoNCt
        CBMotivosNC.Enabled = False
        ' Preselects the second entry of the payment-form list; this throws if the list has fewer
        ' than two items.
        txtFormaPago.SelectedIndex = 1
        txtFormaPago.Enabled = True
        txtobservacionNC.Text = observacinesNC
        txtobservacionNC.ReadOnly = True

    End Sub

    ''' <summary>
    ''' Binds the first returned table directly to the grid, so its column names, such as "Código
    ''' Producto" and "Cantidad", are the ones GuardarDetalles reads back from each row.
    ''' </summary>
    Public Sub CargarProductosND(id_cliente_ws As Integer, vConsultaLocalizacion As String, txtnunfac As Integer)
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy_fentabex_tools = FentabexToolsServiceClientInstance.Instancia

            Dim dt As New DataSet
            dt = proxy_fentabex_tools.SelectProductosNDTempRecepcionCorreo(id_cliente_ws, vConsultaLocalizacion, txtnunfac)
            DGVFACTURA.DataSource = dt.Tables(0)

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Expects three tables: table 0 holds the invoice header in its first row, table 1 may hold
    ''' the client's email, and table 2 holds the payment summary in its first row. An empty table 0
    ''' or 2 throws IndexOutOfRangeException, which is not among the caught exceptions.
    ''' </summary>
    Private Sub traerDatosVerFactura()
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy_fentabex_tools = FentabexToolsServiceClientInstance.Instancia
            Dim valMon As String = ""
            Dim dtdatos As New DataSet
            valMon = txtmondeda.SelectedValue
            dtdatos = proxy_fentabex_tools.SelecttraerDatosVerFacturacompra(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

            ' The values selected here are the ones that ValidarCampos and both save calls read
            ' later.
            txtnombreCliente.Text = dtdatos.Tables(0).Rows(0)("Clientes").ToString()
            txtCondicionVenta.SelectedValue = dtdatos.Tables(0).Rows(0)("id_condicion_venta").ToString()
            txtplazocredito.SelectedValue = dtdatos.Tables(0).Rows(0)("plazo_credito").ToString()
            txtmedioPago.SelectedValue = dtdatos.Tables(0).Rows(0)("id_medio_pago").ToString()
            ' The currency is selected here, before traertarifasTipoCambioActual reads it further
            ' down.
            txtmondeda.SelectedValue = dtdatos.Tables(0).Rows(0)("Monedas").ToString()
            vcedulaCliente = dtdatos.Tables(0).Rows(0)("N° Identificación").ToString()
            vcedulaTipo = dtdatos.Tables(0).Rows(0)("id_tipo_identificacion").ToString()

            txtobservaciones.Text = dtdatos.Tables(0).Rows(0)("Observaciones").ToString()
            lblmontoFac.Text = CDec(dtdatos.Tables(0).Rows(0)("Total de Comprobante")).ToString("N2")

            ' N2 rounds to two decimals and adds group separators; lblmontoPE is parsed back with
            ' CDec in traertarifasTipoCambioActual.
            lblmontoPE.Text = CDec(dtdatos.Tables(2).Rows(0)("totalpendiente")).ToString("N2")
            lblmontoPa.Text = CDec(dtdatos.Tables(2).Rows(0)("totalabono")).ToString("N2")
            lblbalance.Text = CDec(dtdatos.Tables(2).Rows(0)("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(dtdatos.Tables(2).Rows(0)("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(dtdatos.Tables(2).Rows(0)("conNC")).ToString("N2")
            lblcantNC.Text = CDec(dtdatos.Tables(2).Rows(0)("cantNCs")).ToString("N2")

            lblfechacreacion.Text = dtdatos.Tables(0).Rows(0)("Fechas Creación").ToString()
            lblfechaPago.Text = dtdatos.Tables(0).Rows(0)("Fecha Pago").ToString()

            If dtdatos.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = dtdatos.Tables(1).Rows(0)("correo").ToString()
            End If

            ' A negative delay means the invoice is not yet due: -3 shows "Sin Atraso", while 0 or
            ' more shows the number.
            If CInt(dtdatos.Tables(0).Rows(0)("Dias de Atraso.").ToString()) >= 0 Then
                lbldias.Text = dtdatos.Tables(0).Rows(0)("Dias de Atraso.").ToString()
            Else
                lbldias.Text = "Sin Atraso"
            End If

            ' A fully paid invoice shows "Sin Atraso" whatever its delay, so 12 days with 0.00
            ' pending still shows it.
            If (CDec(dtdatos.Tables(0).Rows(0)("Total Pendiente de Pago")).ToString("N2")) = 0 Then
                lbldias.Text = "Sin Atraso"
            End If

            ' Totals and the current rate are fetched only after the currency combo has been set.
            traertarifastotalesNDTemporal(txtubicacion.Text)
            traertarifasTipoCambioActual()
            ' Any currency other than CRC shows the exchange group with the invoice's currency
            ' code.
            If dtdatos.Tables(0).Rows(0)("Monedas").ToString() <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = dtdatos.Tables(0).Rows(0)("Monedas").ToString()
            Else
                GBTipoCambio.Visible = False
            End If
        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Converts the pending amount with the selected currency's rate: 1,000.00 pending at a rate of
    ''' 500 gives 2.00. A zero rate throws DivideByZeroException, which none of the catches handles.
    ''' </summary>
    Private Sub traertarifasTipoCambioActual()
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy_fentabex_tools = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            Dim monedaCambio As String = txtmondeda.SelectedValue
            dt = proxy_fentabex_tools.SelecttarifasTipoCambio(id_cliente_ws, monedaCambio.ToString())
            ' The tarifa text converts implicitly to Decimal; a non-numeric value throws
            ' InvalidCastException.
            TipoCambioActual = dt.Tables(0).Rows(0)("tarifa").ToString()
            lblnewTC.Text = TipoCambioActual
            LblNEWMonto.Text = (CDec(lblmontoPE.Text) / TipoCambioActual).ToString("N2")

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Queries the totals of the internal note by its new id, together with the invoice number
    ''' taken from txtDocu.
    ''' </summary>
    Private Sub traertarifastotalesND(id_documento_interno As Integer)
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy_fentabex_tools = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            dt = proxy_fentabex_tools.SelectNDTotalesProveedores(id_cliente_ws, vConsultaLocalizacion, id_documento_interno, txtDocu.Text)

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the five total labels from the first row of the temporary note's totals, keyed by
    ''' location, the note number in txt_n_nc and the invoice. It then recalculates the
    ''' second-currency totals from those labels.
    ''' </summary>
    Private Sub traertarifastotalesNDTemporal(Ubicacion As String)
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy_fentabex_tools = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            dt = proxy_fentabex_tools.SelectNDTemporalTotales(id_cliente_ws, Ubicacion, txt_n_nc.Text, vConsultaFacturaPV)
            lblsubtotal1.Text = dt.Tables(0).Rows(0)("SUBTOTAL").ToString()
            lbldescuentos.Text = dt.Tables(0).Rows(0)("MONDESCUENTO").ToString()
            lblsubtotal2.Text = dt.Tables(0).Rows(0)("SUBTOTALDESC").ToString()
            lblimpuestos.Text = dt.Tables(0).Rows(0)("MONIMPUESTO").ToString()
            lbltotaltotal.Text = dt.Tables(0).Rows(0)("TOTALFINAL").ToString()
            CargarTotalesOtrasMonedas()
        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the totals in a second currency. When MonedaLocal differs from MonedaGlobal each total
    ''' is multiplied by the rate, and when they are equal it is divided: a subtotal of 100 at 2.50
    ''' gives 250.00 in the first case and 40.00 in the second.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()

        ' This compares text, so only the exact text "1.00" hides the group.
        If txttipocambio.Text <> "1.00" Then
            If MonedaLocal <> MonedaGlobal Then
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal
                Label9.Text = MonedaGlobal
                Label21.Text = MonedaGlobal
                Label24.Text = MonedaGlobal
                ' Empty labels become "0" so that CDec below does not throw on them.
                If lblsubtotal1.Text = "" Then
                    lblsubtotal1.Text = "0"
                End If

                If lbldescuentos.Text = "" Then
                    lbldescuentos.Text = "0"
                End If

                If lblimpuestos.Text = "" Then
                    lblimpuestos.Text = "0"
                End If

                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If

                If lbltotaltotal.Text = "" Then
                    lbltotaltotal.Text = "0"
                End If
                Dim mondext As String
                ' The caption is MonedaLocal when the selected currency equals MonedaGlobal,
                ' otherwise the selected currency code.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    mondext = MonedaLocal
                Else
                    mondext = txtmondeda.SelectedValue.ToString()
                End If
                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = mondext
                lblmonedaExtrangera1.Text = mondext
                lblmonedaExtrangera5.Text = mondext
                lblmonedaExtrangera3.Text = mondext
                lblmonedaExtrangera4.Text = mondext
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
            Else
                If lblsubtotal1.Text = "" Then
                    lblsubtotal1.Text = "0"
                End If

                If lbldescuentos.Text = "" Then
                    lbldescuentos.Text = "0"
                End If

                If lblimpuestos.Text = "" Then
                    lblimpuestos.Text = "0"
                End If

                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If

                If lbltotaltotal.Text = "" Then
                    lbltotaltotal.Text = "0"
                End If
                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString()
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString()
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString()
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString()
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString()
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
    ''' Runs every check without stopping; each failure overwrites RspuestaValidacion, so only the
    ''' last failing check's message is shown. With neither a currency nor a payment form chosen,
    ''' the user sees the payment-form message.
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""
        If Trim(txtmondeda.SelectedValue.ToString() = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If

        If Trim(txtmedioPago.SelectedValue.ToString() = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ' Condition "02" requires a credit term other than "0" and a client with both a name and
        ' an identification type.
        If Trim(txtCondicionVenta.SelectedValue.ToString() = "02") Then
            If Trim(txtplazocredito.SelectedValue.ToString() = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If

        If Trim(txtCondicionVenta.SelectedValue.ToString() = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If

        ' An empty or zero total counts as having no lines.
        If Trim(lbltotaltotal.Text = "" OrElse CDec(lbltotaltotal.Text) = 0) Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If
        If Trim(CBMotivosNC.SelectedValue.ToString() = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un motivo para la Nota Credito"
        End If
        If Trim(txtobservacionNC.Text = "") Then
            validacion = False
            RspuestaValidacion = "Debe indicar la razón de la creación de la nota de crédito"
        End If
        If Trim(txtFormaPago.SelectedValue.ToString() = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de salida de dinero para la Nota Credito (Devolución)"
        End If
    End Sub


    ''' <summary>
    ''' Links the received temporary note to the new internal one by sending both ids with the
    ''' invoice, client and form values. It returns True only when the msg column of the first row
    ''' is "EXITO"; a caught service error leaves the result at its default False.
    ''' </summary>
    Private Function ActualizarNDTemporal(id_documento_temporal As String, id_documento_interno As Integer) As Boolean
        Dim resultado As Boolean
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            If FentabexToolsServiceClientInstance.Instancia.ProcesoNDTemporalesRecepcion(id_cliente_ws, vConsultaFacturaPV, id_documento_temporal, id_documento_interno, vClaveReferencia, "", vcedulaTipo, vcedulaCliente, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, txtnombreCliente.Text, txtFormaPago.SelectedValue, "", "", txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, CDec(txttipocambio.Text), txtobservacionNC.Text, CBMotivosNC.SelectedValue, "S", "", ZonaHoraria, Usuario).Tables(0).Rows(0)("msg").ToString = "EXITO" Then
                resultado = True
            Else
                resultado = False
            End If
        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            ws.Abort()
        End Try
        Return resultado
    End Function


    ''' <summary>
    ''' Makes one ProcesoDetalleNDProveedores call per grid row under the given header id. Product,
    ''' quantity, discount and unit price come from the row; location and exemption come from the
    ''' form. Success is the text "EXITO".
    ''' </summary>
    Private Sub GuardarDetalles(id_documento_interno As Integer)

        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' Reset first, so a failure from an earlier save does not block this one.
        vDetallesGuardados = True
        Try
            Dim proxy_fentabex_tools = FentabexToolsServiceClientInstance.Instancia
            For i As Integer = 0 To DGVFACTURA.Rows.Count - 1
                Dim row As DataGridViewRow = Me.DGVFACTURA.Rows(i)
                Dim resultado = proxy_fentabex_tools.ProcesoDetalleNDProveedores(id_cliente_ws, id_documento_interno, row.Cells("Código Producto").Value, txtubicacion.Text, row.Cells("Cantidad").Value, row.Cells("% Descuento").Value, row.Cells("Precio Unitario").Value, 0, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, "", Usuario, ZonaHoraria).ToString
                ' A rejected row stops the loop, so the remaining rows are not sent.
                If resultado <> "EXITO" Then
                    MsgBox("MENSAJE: El detalle: " & row.Cells("Código Producto").Value & " no se pudo guardar.  Favor comunicarse con el area de Tecnología.")
                    vDetallesGuardados = False
                    ' The form closes and the loop ends; GuardarFacturaCompleta then sees
                    ' vDetallesGuardados as False and returns 0.
                    Me.Close()
                    Exit For
                End If
            Next
        Catch ex1 As TimeoutException
            ' Each caught error marks the save as failed, so GuardarFacturaCompleta stops before
            ' the completing header call.
            vDetallesGuardados = False
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex2 As FaultException
            vDetallesGuardados = False
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex3 As CommunicationException
            vDetallesGuardados = False
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Credit condition "02" enables the term; any other condition disables it and reloads the term
    ''' list through Utils.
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
    ''' Puts the newly selected currency's rate into the rate box, and fetches nothing when the
    ''' currency list is empty. Only the box changes here; the rate label and the converted totals
    ''' keep their values until they are computed again.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy_fentabex_tools = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            If txtmondeda.Items.Count <> 0 Then
                Dim monedaCambio As String = txtmondeda.SelectedValue
                dt = proxy_fentabex_tools.SelecttarifasTipoCambio(id_cliente_ws, monedaCambio.ToString())
                txttipocambio.Text = dt.Tables(0).Rows(0)("tarifa").ToString()
            End If
        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Two service calls build the note. The first, with id 0, creates the header and returns its
    ''' new id, where a negative id means failure. The details are saved next. The second call, with
    ''' the new id, the chosen motive and "S", completes the note. On failure or a caught exception
    ''' the function yields 0.
    ''' </summary>
    Public Function GuardarFacturaCompleta(id_facturaPV As Integer, consecutivoMH As String, id_tipo_identificacion As String, identificacion_cliente As String, sucursal As String, nro_terminal As String, nom_localizacion As String, cliente As String, id_condicion_venta As String, plazo_credito As Integer, id_medio_pago As String, id_moneda As String, tipo_cambio As Decimal, observaciones As String, isguardado As String) As Integer
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy_fentabex_tools = FentabexToolsServiceClientInstance.Instancia
            Dim str As String = String.Empty
            ' This first call passes internal id 0 to request a new header, and the fixed "03"
            ' fills the slot where the completing call passes the chosen motive.
            Dim id_factura_nuevaPV = proxy_fentabex_tools.ProcesoNDParcialesProveedores(id_cliente_ws, id_facturaPV, 0, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, txtFormaPago.SelectedValue, "03", id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, ZonaHoraria, Usuario)
            If id_factura_nuevaPV < 0 Then
                MsgBox("ERROR: No se pudo crear la ND interna. Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                ' Details need the new header id, so they are saved between the two header calls.
                GuardarDetalles(id_factura_nuevaPV)
                ' Returning here skips the completing call, so a header whose details failed is
                ' never sent with "S".
                If Not vDetallesGuardados Then
                    Return 0
                End If
                traertarifastotalesND(id_factura_nuevaPV)


                isguardado = "S"
                ' The result of the completing call is not read; the id from the first call is
                ' returned either way.
                proxy_fentabex_tools.ProcesoNDParcialesProveedores(id_cliente_ws, id_facturaPV, id_factura_nuevaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, txtFormaPago.SelectedValue, CBMotivosNC.SelectedValue, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, ZonaHoraria, Usuario)
                traertarifastotalesND(id_factura_nuevaPV)
                Return id_factura_nuevaPV
            End If
        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Function


    ''' <summary>
    ''' Converts the received note: it checks the cash register and validates the form, then saves
    ''' the internal note, links the received note and shows the result.
    ''' </summary>
    Private Sub btnConvertirAFacturaDefinitiva_Click(sender As Object, e As EventArgs) Handles btnConvertirAFacturaDefinitiva.Click
        Dim cierreCajaUsuario = ""
        cierreCajaUsuario = Utils.validarCajaUsuario()
        ' When validarCajaUsuario returns Nothing, the click ends without a message.
        If cierreCajaUsuario Is Nothing Then Return

        ' With daily closing the form offers the closing dialog, and it is disposed whether or not
        ' the user accepts.
        If cierreCajaUsuario = "CIERRE DIARIO" Then
            If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = vbYes Then
                Dim objCierreCajaUsuario = New frmCierreCajaUsuario()
                objCierreCajaUsuario.ShowDialog()
            End If
            Me.Dispose()
            Return
        ElseIf cierreCajaUsuario = "CERRADA" Then ' la caja principal se encuentra cerrada y no se permite vender.
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim objAperturaCaja = New frmAperturaCaja
            objAperturaCaja.ShowDialog()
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

        ' The received note's number is read before saving, because ActualizarNDTemporal needs it
        ' together with the new id.
        Dim consulNCRealPV = txt_n_nc.Text
        ' The header gets the logged-in user's branch, terminal and location, with vindFactNueva
        ' as the first isguardado value.
        Dim codigoNCRealPV As Integer = GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, CDec(txttipocambio.Text), txtobservacionNC.Text, vindFactNueva)
        ' 0 means the header or its details failed, and that error has already been shown.
        If codigoNCRealPV = 0 Then
            Return
        End If

        ' A failed link only warns, because the internal note already exists; the success message
        ' and the viewer still follow.
        If ActualizarNDTemporal(consulNCRealPV, codigoNCRealPV) = False Then
            MsgBox("Ha ocurrio un error actualizando la ND de Recepción. ND Interna creada correctamente")
        End If
        MsgBox("Procesado Exitosamente. Se mostrará la ND creada.")
        Me.Hide()
        Dim verND As frmNDProveedoresVer = New frmNDProveedoresVer()
        ' The viewer receives the new internal id and "0" as the key, and the invoice's key from
        ' pClaveHaciendaFact as the last argument.
        verND.CargarEditar(vConsultaFacturaPV, codigoNCRealPV, "0", txtsucursal.Text, txtterminal.Text, txtubicacion.Text, CBMotivosNC.SelectedValue, CDec(txttipocambio.Text), txtobservacionNC.Text, vClaveReferFactura)
        verND.ShowDialog()
    End Sub

End Class
