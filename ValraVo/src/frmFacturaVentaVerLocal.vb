' Shows a sale invoice already stored in the local database and lets the user add payments,
' reverse a payment, reprint it, and mark it for email or electronic submission. CargarEditar is
' the entry point. It stores the invoice key (number, branch, terminal, location) in the vConsulta
' fields, fills the combos, and calls traerDatosVerFactura. That method reads the header and the
' balance summary, then refreshes the totals, the payment history and the current exchange rate.
' Payment and reversal handlers call traerDatosVerFactura again, so the screen shows the balance
' the database now holds. The email and submission buttons send nothing themselves; they flag the
' invoice through UpdateDatosParaSincronizarFactura so the synchronization process sends it later.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Imports AccesoLocalDB
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization
Imports System.Math

Public Class frmFacturaVentaVerLocal
    ''' <summary>
    ''' Client identification number and its type, both taken from the invoice header in
    ''' traerDatosVerFactura. They are passed to the payment dialog and to the reversal call. An
    ''' empty type makes ValidarCampos reject a credit sale.
    ''' </summary>
    Private vcedulaCliente As String = ""
    Private vcedulaTipo As String = ""
    Private vLocalizacion As String = ""
    '<summary>
    'Factura Nueva
    '</summary>
    Private vindFactNueva As String = "N"
    ''' <summary>
    ''' Result of the last ValidarCampos run. The flag is reset to True on every call. The message
    ''' holds only the text of the last failing check, because each failing check overwrites the one
    ''' before.
    ''' </summary>
    Private validacion As Boolean = True
    Private RspuestaValidacion As String = ""
    Private validacionPro As Boolean = True
    Private RspuestaValidacionPro As String = ""
    ''' <summary>
    ''' True when at least one payment exists for this invoice. traerDatosVerFactura sets it from
    ''' the payment history row count, and the payment dialog sets it after it closes. While it is
    ''' False, printing and submission are blocked whenever Utils.ValidacionesCreditoFacturaActivas
    ''' returns True.
    ''' </summary>
    Private PagoguardadoP As Boolean = False
    ''' <summary>
    ''' Pending balance carried into the payment dialog. It is seeded from the header's pending
    ''' total on every reload and replaced by the dialog's GbloMontoPendiente once the dialog
    ''' closes.
    ''' </summary>
    Private montoPendienteNuevo As Decimal = 0

    ''' <summary>
    ''' Key of the invoice being viewed. CargarEditar sets it once, and every reload uses it to
    ''' query the local database; the reversal call also uses the invoice number.
    ''' </summary>
    Private vConsultaFacturaPV As Integer = 0
    Private vConsultaSucursal As String = ""
    Private vConsultaTerminal As String = ""
    Private vConsultaLocalizacion As String = ""

    ''' <summary>
    ''' Rate for the invoice currency, read from the cached rate table by
    ''' traertarifasTipoCambioActual, or 1 when the table has no row for that currency. It divides
    ''' the pending amount for display and is passed to the payment and reversal calls.
    ''' </summary>
    Private TipoCambioActual As Decimal
    Private TextToPrint As String
    Private vLimiteAfiliado As Decimal = 0
    Private vSaldoAfiliado As Decimal = 0
    Private vDiasAfiliado As Short = 0
    Private vAfiliado As Boolean = False
    Private vCodigoAfiliado As String = String.Empty
    ''' <summary>
    ''' Asks the remote service for the user's cash register state and returns the "respuestacaja"
    ''' column of the first row. If a timeout, fault or communication error is caught, the form is
    ''' hidden, the client is aborted and estado is never assigned, so the function returns Nothing;
    ''' btnEmitir_Click checks for that and stops. Exceptions of any other type, such as an empty
    ''' result table, are not caught here.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim estado As String
        Dim wsTools = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws = FentabexToolsServiceClientInstance.Instancia
            Dim calc As New DataSet
            estado = ws.ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria).Tables(0).Rows(0).Item("respuestacaja").ToString
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wsTools.Abort()
        End Try
        Return estado
    End Function
    ''' <summary>
    ''' Opens the payment dialog for the pending balance. Before that it checks that the user's
    ''' register is open and that the form fields pass ValidarCampos. After the dialog closes it
    ''' reloads the invoice so labels and buttons match the database.
    ''' </summary>
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click
        ''Valido que la caja este abierta
        Dim vValidCaja As String = validarCajaUsuario()
        ' Nothing means validarCajaUsuario already showed an error and hid the form, so no payment
        ' is attempted.
        If vValidCaja Is Nothing Then Exit Sub
        ' A daily-close register must be closed before selling. The close form is offered, and
        ' this form is disposed whether the user accepts or not.
        If vValidCaja = "CIERRE DIARIO" Then
            If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) =
                      MsgBoxResult.Yes Then
                Dim frmCerrarCaja = New frmCierreCajaUsuario
                frmCerrarCaja.ShowDialog()
            End If
            Me.Dispose()
            Exit Sub
        ElseIf vValidCaja = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim frmAbrirCaja As New frmAperturaCaja
            frmAbrirCaja.ShowDialog()
            Me.Dispose()
            Exit Sub
        Else
            ''continua la venta
        End If
        ValidarCampos()
        If (validacion = False) Then
            MsgBox(RspuestaValidacion)
            Exit Sub
        End If
        Dim Pagos = New frmFacturaFinalizarPagoLocal
        ' The labels hold N2-formatted text, and VB compares them numerically with 0. When nothing
        ' has been paid and nothing is pending, the full invoice amount is offered as pending. For
        ' example, paid "0.00", pending "0.00" and invoice "15,000.00" make the pending label
        ' "15,000.00" before the dialog opens.
        If lblmontoPa.Text = 0 And lblmontoPE.Text = 0 Then
            lblmontoPE.Text = lblmontoFac.Text
        End If
        ' Passes the invoice number, client identity, sale condition, credit term, currency and
        ' rate, the invoice total, the pending text and the carried pending amount, and whether a
        ' payment was already saved. The remaining arguments are fixed literals for this screen.
        Pagos.CargarTotal(CInt(txtDocu.Text), vcedulaTipo, vcedulaCliente, txtnombreCliente.Text, txtCondicionVenta.SelectedValue,
                          txtplazocredito.SelectedValue, txtmondeda.SelectedValue, TipoCambioActual, CDec(lbltotaltotal.Text), lblmontoPE.Text, montoPendienteNuevo, PagoguardadoP, "C", False, 0, 0, "Manual", "", "", False, "FacturaVentaGrande")
        Pagos.ShowDialog()
        ' Reads back the dialog's state so the next time the dialog opens it continues from the
        ' remaining balance and the saved-payment flag.
        montoPendienteNuevo = Pagos.GbloMontoPendiente
        PagoguardadoP = Pagos.Pagoguardado
        'recargar abonos pagos
        If Pagos.PagoCompletado = True Then
            Totales.Enabled = True
            btnImprimir.Enabled = True
            btnenviaremail.Enabled = True
            btnEmitir.Enabled = False
            CargarHistoricoPagos()
            lblmontoPE.Text = 0
            LblNEWMonto.Text = 0
        End If
        'recargar 
        traerDatosVerFactura()
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and each failure overwrites the message, so the message shown
    ''' comes from the last failing check. For example, no currency selected and a zero total shows
    ''' "Seleccionar un producto para Venta". Sale condition "02" also requires a credit term other
    ''' than "0", plus a client name and identification type.
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""
        If (Trim(txtmondeda.SelectedValue.ToString = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If
        If (Trim(txtmedioPago.SelectedValue.ToString = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If
        If (Trim(txtCondicionVenta.SelectedValue.ToString = "02")) Then
            If (Trim(txtplazocredito.SelectedValue.ToString = "0")) Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
            If (Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "")) Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If
        If (Trim(txtCondicionVenta.SelectedValue.ToString = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If
        If (Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If
    End Sub

#Region "CARGAR INFORMACION"

    ''' <summary>
    ''' Reads the totals row for the invoice at the given location from the local database and
    ''' writes each amount to its label in N2 format. CargarTotalesOtrasMonedas parses those labels,
    ''' so it is called only after all five are set.
    ''' </summary>
    Private Sub traertarifastotales(Ubicacion As String)
        Dim wsTools = FentabexToolsServiceClientInstance.Instancia
        Try
            ' This is the local database accessor, not the remote client. The catch blocks below
            ' handle only service exception types.
            Dim WSFentabexTraslator = New AccesoLocalDB.FentabexToolsServiceLocal()
            Dim calc As New DataSet
            calc = WSFentabexTraslator.Selectfacturatotales(VariablesLocales.id_cliente_ws, Ubicacion, CInt(txtDocu.Text))
            lblsubtotal1.Text = CDec(calc.Tables(0).Rows(0).Item("SUBTOTAL")).ToString("N2")
            lbldescuentos.Text = CDec(calc.Tables(0).Rows(0).Item("MONDESCUENTO")).ToString("N2")
            lblsubtotal2.Text = CDec(calc.Tables(0).Rows(0).Item("SUBTOTALDESC")).ToString("N2")
            lblimpuestos.Text = CDec(calc.Tables(0).Rows(0).Item("MONIMPUESTO")).ToString("N2")
            lbltotaltotal.Text = CDec(calc.Tables(0).Rows(0).Item("TOTALFINAL")).ToString("N2")
            CargarTotalesOtrasMonedas()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wsTools.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Binds the payment-method combo. The first call finds the shared VariablesLocales.MediosPagos
    ''' with no tables, fetches the list from the service and stores it. Later calls on any form
    ''' reuse the cached table without a service call.
    ''' </summary>
    Public Sub CargarMediosPagos()
        ''---------------cargar medios de pagos -----------------' 
        If VariablesLocales.MediosPagos.Tables.Count = 0 Then
            Dim wsTools = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws = FentabexToolsServiceClientInstance.Instancia
                Dim calc As New DataSet
                calc = ws.SelectMediosPagos()
                VariablesLocales.MediosPagos = calc
                txtmedioPago.DataSource = calc.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wsTools.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wsTools.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                wsTools.Abort()
            End Try
        Else
            txtmedioPago.DataSource = VariablesLocales.MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If
        ''---------------cargar medios de pagos -----------------' 
    End Sub

    ''' <summary>
    ''' Same caching pattern as CargarMediosPagos, for currencies: the service is called only while
    ''' VariablesLocales.Monedas holds no tables, and the combo is always bound to the "id_moneda"
    ''' value column.
    ''' </summary>
    Public Sub CargarMonedas()
        'Cargar las Monedas
        If VariablesLocales.Monedas.Tables.Count = 0 Then

            Dim wsTools = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws = FentabexToolsServiceClientInstance.Instancia
                Dim calc As New DataSet
                calc = ws.SelectMonedas()
                VariablesLocales.Monedas = calc
                txtmondeda.DataSource = calc.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wsTools.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wsTools.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                wsTools.Abort()
            End Try
        Else
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub
    ''' <summary>
    ''' Fills the credit-term combo from the shared VariablesLocales.PlazocreditoAux table and calls
    ''' the service only while that table has no rows. Unlike the two loaders above, service errors
    ''' here are not caught.
    ''' </summary>
    Private Sub CargarPlazocredito()
        If VariablesLocales.PlazocreditoAux.Rows.Count = 0 Then ''Cargar el tipo de Descuento
            VariablesLocales.PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        Else
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        End If
    End Sub
    '<summary>
    'Eliminar la Factura Temporal 
    '</summary>
    Public Sub EliminarFacturaSinTerminar()
        Dim wsTools = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws = FentabexToolsServiceClientInstance.Instancia
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema Factura NO asignada Correctamente")
            Else
                ws.EliminarFacturaTemporalPV(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wsTools.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Fetches the rate for the selected currency from the service and writes it to txttipocambio.
    ''' That text change runs CargarTotalesOtrasMonedas through the TextChanged handler. When the
    ''' currency combo has no items, nothing is fetched and the rate text stays as it was.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim wsTools = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws = FentabexToolsServiceClientInstance.Instancia
            Dim calc As New DataSet
            If txtmondeda.Items.Count = 0 Then

            Else
                Dim vCodigoMoneda As String
                vCodigoMoneda = txtmondeda.SelectedValue
                calc = ws.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, vCodigoMoneda.ToString)
                txttipocambio.Text = calc.Tables(0).Rows(0).Item("tarifa").ToString
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wsTools.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Works from the cached client rate table in VariablesLocales, not from a service call. The
    ''' rate is stored in TipoCambioActual and shown in lblnewTC, and the pending amount is then
    ''' converted with it.
    ''' </summary>
    Private Sub traertarifasTipoCambioActual()
        Dim wsTools = FentabexToolsServiceClientInstance.Instancia
        Try


            Dim WSFentabexTraslator = New AccesoLocalDB.FentabexToolsServiceLocal()
            Dim datosCliente As New DataSet


            Dim datarowPV As DataRow
            Dim Codigomoneda As String
            Codigomoneda = txtmondeda.SelectedValue
            ' FirstOrDefault returns Nothing when the cached rate table has no row for this
            ' currency code; the rate is then "1", as the other local screens take it.
            datarowPV = VariablesLocales.TarifasTipoCambioClienteAux.AsEnumerable().Where(Function(c) c.Field(Of String)("codigo") = Codigomoneda).FirstOrDefault
            TipoCambioActual = If(datarowPV Is Nothing, "1", datarowPV.Item("tarifa").ToString)

            lblnewTC.Text = TipoCambioActual
            ' The pending amount is divided by the rate. For example, pending "56,000.00" at rate
            ' 560 shows 100.00, and at the default rate of 1 the amount is unchanged. lblmontoPE
            ' must already hold the reloaded pending total, which is why traerDatosVerFactura
            ' calls this method after setting it.
            LblNEWMonto.Text = (CDec(lblmontoPE.Text) / TipoCambioActual).ToString("N2")
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wsTools.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the invoice line grid to the lines stored locally for the given client, location and
    ''' invoice number, then centres the text and applies the shared alternating row colours.
    ''' </summary>
    Public Sub CargarProductos(id_cliente_ws As Integer, Ubicacion As String, txtnunfac As Integer)
        Dim wsTools = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSFentabexTraslator = New AccesoLocalDB.FentabexToolsServiceLocal()
            Dim calc As New DataSet
            calc = WSFentabexTraslator.SelectProductosFacturaUbicaGrid(id_cliente_ws, Ubicacion, txtnunfac)

            DGVFACTURA.DataSource = calc.Tables(0)
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wsTools.Abort()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Only condition "02" allows choosing a credit term. Any other condition disables the term
    ''' combo, sets it back to "0" and rebinds it from the cached term table.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            txtplazocredito.SelectedValue = "0"
            CargarPlazocredito()
        End If
    End Sub
    Private Sub frmFacturaVenta_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
            Case Keys.F1
        End Select
    End Sub

#Region "FUNCIONES DE MONEDA"
    ''' <summary>
    ''' Choosing a currency fetches its rate. Writing the rate to txttipocambio raises TextChanged,
    ''' which recalculates the other-currency totals below.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub
    ''' <summary>
    ''' Runs on every change to the rate text, including the assignment in traerDatosVerFactura, so
    ''' the other-currency box follows whatever rate is shown.
    ''' </summary>
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub
    ''' <summary>
    ''' Shows the totals converted at the rate in txttipocambio. A rate text of exactly "1.00" hides
    ''' the box; other spellings of one, such as "1", still show it. When the local currency differs
    ''' from the global one, amounts are multiplied by the rate; otherwise they are divided. For
    ''' example, subtotal 100.00 at rate 560 becomes 56,000.00 in the first case and 0.18 in the
    ''' second.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        If txttipocambio.Text <> "1.00" Then
            'cargar información 
            If VariablesLocales.MonedaLocal <> VariablesLocales.MonedaGlobal Then
                Label26.Text = VariablesLocales.MonedaGlobal
                Label35.Text = VariablesLocales.MonedaGlobal
                Label36.Text = VariablesLocales.MonedaGlobal
                Label37.Text = VariablesLocales.MonedaGlobal
                Label38.Text = VariablesLocales.MonedaGlobal  ''Total 
                Label9.Text = VariablesLocales.MonedaGlobal
                Label21.Text = VariablesLocales.MonedaGlobal
                Label24.Text = VariablesLocales.MonedaGlobal
                Label46.Text = VariablesLocales.MonedaGlobal
                Label43.Text = VariablesLocales.MonedaGlobal
                Label44.Text = VariablesLocales.MonedaGlobal

                ' Empty totals are set to "0" first, because CDec on an empty string throws and
                ' would stop the conversion.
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
                Dim m As String
                ' When the selected currency is the global one, the converted amounts are in the
                ' local currency, so the local code is shown instead of the selected one.
                If txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal Then
                    m = VariablesLocales.MonedaLocal
                Else
                    m = txtmondeda.SelectedValue.ToString
                End If
                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = m
                lblmonedaExtrangera1.Text = m
                lblmonedaExtrangera5.Text = m
                lblmonedaExtrangera3.Text = m
                lblmonedaExtrangera4.Text = m
                'cargar los totales otras monedas 

                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
            Else
                ' Same zero defaults as the multiply branch, so the divisions below always receive
                ' a number.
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
                ' In the divide branch the converted amounts are in the selected currency, so its
                ' code labels every converted total.
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString
                'cargar los totales otras monedas 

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
#End Region

#Region "CARGA INICIAL"

    ''' <summary>
    ''' Entry point for viewing a stored invoice. The key fields are set first because
    ''' traerDatosVerFactura and CargarProductos read them. The combos are filled before
    ''' traerDatosVerFactura so that its SelectedValue assignments find matching items. Editing
    ''' controls are disabled afterwards, because only payments, printing and submission happen
    ''' here.
    ''' </summary>
    Public Sub CargarEditar(facturaPV As Integer, Sucursal As String, Terminal As String, localizacion As String)
        vConsultaFacturaPV = facturaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vConsultaLocalizacion = localizacion

        txtsucursal.Text = vConsultaSucursal
        txtterminal.Text = vConsultaTerminal
        txtubicacion.Text = vConsultaLocalizacion

        Utils.CargarComboCondicionVenta(txtCondicionVenta)
        Utils.CargarComboMediosPagos(txtmedioPago)
        Utils.CargarMonedas(txtmondeda)
        Utils.CargarComboPlazoCredito(txtplazocredito)
        traerDatosVerFactura()
        CargarProductos(VariablesLocales.id_cliente_ws, vConsultaLocalizacion, vConsultaFacturaPV)
        txtplazocredito.Enabled = False
        btnImprimir.Enabled = True
        btnenviaremail.Enabled = True
        gruDatoscliente.Enabled = False

    End Sub
    ''' <summary>
    ''' Loads the invoice from the local database, which must return at least three tables. Table 0
    ''' is the header, table 1 holds the client email and may be empty, and table 2 holds the
    ''' payment summary. Row 0 of tables 0 and 2 is read without a count check. The labels, flags
    ''' and dependent grids are then refreshed in the order that later steps rely on.
    ''' </summary>
    Private Sub traerDatosVerFactura()
        Dim wsTools = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSFentabexTraslator = New AccesoLocalDB.FentabexToolsServiceLocal()
            Dim datosFactura As New DataSet
            Dim vCodigoMoneda As String
            vCodigoMoneda = txtmondeda.SelectedValue
            datosFactura = WSFentabexTraslator.SelecttraerDatosVerFactura(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

            txtterminal.Text = datosFactura.Tables(0).Rows(0).Item("N° Terminal").ToString
            txtubicacion.Text = datosFactura.Tables(0).Rows(0).Item("Localización").ToString
            txtsucursal.Text = datosFactura.Tables(0).Rows(0).Item("Sucursal").ToString
            txtDocu.Text = datosFactura.Tables(0).Rows(0).Item("N° Factura").ToString
            txtnombreCliente.Text = datosFactura.Tables(0).Rows(0).Item("Clientes").ToString
            ' These SelectedValue assignments select nothing unless the combos were bound earlier,
            ' as CargarEditar does.
            txtCondicionVenta.SelectedValue = datosFactura.Tables(0).Rows(0).Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = datosFactura.Tables(0).Rows(0).Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = datosFactura.Tables(0).Rows(0).Item("id_medio_pago").ToString
            ''-----------------
            txtmondeda.SelectedValue = datosFactura.Tables(0).Rows(0).Item("Monedas").ToString
            vcedulaCliente = datosFactura.Tables(0).Rows(0).Item("N° Identificación").ToString
            vcedulaTipo = datosFactura.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString
            txtobservaciones.Text = datosFactura.Tables(0).Rows(0).Item("Observaciones").ToString
            ' Assigning the rate text fires TextChanged and recalculates the other-currency totals
            ' from the labels as they stand now. traertarifastotales recalculates them again
            ' below, once the totals are fresh.
            txttipocambio.Text = datosFactura.Tables(0).Rows(0).Item("Tipo de Cambio").ToString

            lblmontoFac.Text = CDec(datosFactura.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(datosFactura.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")

            ' Payment summary from table 2: amount paid, balance, last payment, credit-note total
            ' and the counts of credit and debit notes, each shown in N2 format.
            lblmontoPa.Text = CDec(datosFactura.Tables(2).Rows(0).Item("totalabono")).ToString("N2")
            lblbalance.Text = CDec(datosFactura.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(datosFactura.Tables(2).Rows(0).Item("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(datosFactura.Tables(2).Rows(0).Item("conNC")).ToString("N2")
            lblcantNC.Text = CDec(datosFactura.Tables(2).Rows(0).Item("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(datosFactura.Tables(2).Rows(0).Item("cantNDs")).ToString("N2")
            ' The carried pending amount is replaced from the database on every reload, so
            ' anything left from an earlier payment dialog is discarded here.
            montoPendienteNuevo = CDec(lblmontoPE.Text)
            ' The client email is taken only when table 1 has a row; otherwise vCorreoCliente
            ' keeps its previous value, which starts empty.
            If datosFactura.Tables(1).Rows.Count <> 0 Then
                vCorreoCliente = datosFactura.Tables(1).Rows(0).Item("correo").ToString
            End If

            lblfechacreacion.Text = datosFactura.Tables(0).Rows(0).Item("Fechas Creación").ToString
            lblfechaPago.Text = datosFactura.Tables(0).Rows(0).Item("Fecha Pago").ToString

            ' Zero or more days is shown as the number of days; a negative value means the payment
            ' date has not passed yet, so "Sin Atraso" is shown.
            If (CInt(datosFactura.Tables(0).Rows(0).Item("Dias de Atraso.").ToString) >= 0) Then
                lbldias.Text = datosFactura.Tables(0).Rows(0).Item("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If
            ''---

            If (CDec(datosFactura.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")) = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If
            'calcular totales 
            traertarifastotales(vConsultaLocalizacion)
            CargarHistoricoPagos()
            traertarifasTipoCambioActual()
            ''-----------------

            If datosFactura.Tables(0).Rows(0).Item("Monedas").ToString <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = datosFactura.Tables(0).Rows(0).Item("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If

            Dim verClaveHacienda As String
            verClaveHacienda = datosFactura.Tables(0).Rows(0).Item("Consecutivo Hacienda").ToString

            ' A consecutive other than "0" means the invoice already has a key: it is shown and
            ' both submission buttons are disabled. Without one, the buttons are enabled unless
            ' the user's regime is "SimplificadoSinHacienda".
            If (verClaveHacienda <> "0") Then
                lblHacienda.Text = "Clave Tributación:" + Environment.NewLine + verClaveHacienda
                lblHacienda.Visible = True
                btnTicketHacienda.Enabled = False
                btEnviarHacienda.Enabled = False
            Else
                If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                    btnTicketHacienda.Enabled = False
                    btEnviarHacienda.Enabled = False
                Else
                    btnTicketHacienda.Enabled = True
                    btEnviarHacienda.Enabled = True
                End If
            End If
            If DGVHistorypagos.Rows.Count > 0 Then
                PagoguardadoP = True ''para que no active ventana de recordatorio para credito 
            Else
                'si agrego pago se activa
                PagoguardadoP = False
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wsTools.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Binds the payment history grid for the invoice number in txtDocu, so it must run after
    ''' traerDatosVerFactura has filled that box.
    ''' </summary>
    Public Sub CargarHistoricoPagos()
        Dim wsTools = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSFentabexTraslator = New AccesoLocalDB.FentabexToolsServiceLocal()
            Dim calc As New DataSet
            calc = WSFentabexTraslator.SelectHistoricosPagos(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))
            DGVHistorypagos.DataSource = calc.Tables(0)
            DGVHistorypagos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVHistorypagos.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVHistorypagos.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVHistorypagos.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wsTools.Abort()
        End Try
    End Sub
#End Region


    ''se puede reimprimir si esta pagada
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim db = New FentabexToolsServiceLocal()
        Dim imprimir As Boolean = True
        If Not PagoguardadoP Then '' si no se ha pagado nada 
            If Utils.ValidacionesCreditoFacturaActivas() Then
                imprimir = False
            End If
        End If
        If imprimir Then
            Dim info As DataSet = db.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, CInt(Me.txtDocu.Text))
            Dim idTipoDocumento As String = String.Empty
            If info.Tables(3).Rows.Count > 0 Then
                idTipoDocumento = info.Tables(3).Rows(0).Item("id_tipo_documento")
            End If
            info.Tables.Remove(info.Tables("Table6"))
            Utils.PrintTicket(info, -1D, -1D, True)
        Else
            If (MessageBox.Show("Debe realizar algún pago antes de Imprimir. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                btnEmitir_Click(sender, e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Client email from table 1 of the invoice load; it stays empty when that table has no rows.
    ''' </summary>
    Dim vCorreoCliente As String = String.Empty
    ''' <summary>
    ''' Queues the invoice for email with document type "01"; the synchronization process sends it
    ''' later. If the copy box is filled, its text is the recipient and, for a named client, the
    ''' stored client email is not added. If the copy box is empty, the stored client email is used.
    ''' A generic client is named "Cliente"; with an empty copy box the recipient stays empty.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim db = New FentabexToolsServiceLocal()
        Dim correoElectronicoCliente = String.Empty
        Dim usarSegundoCorreo As Boolean
        If Me.txtcopiaCorreo.Text <> String.Empty Then
            correoElectronicoCliente = Me.txtcopiaCorreo.Text
            usarSegundoCorreo = True
        End If
        Dim nombreCliente As String
        If Me.txtnombreCliente.Text = "CLIENTE GENERICO" Then
            nombreCliente = "Cliente"
        Else
            If usarSegundoCorreo Then
                If vCorreoCliente <> String.Empty Then
                End If
            Else
                correoElectronicoCliente = vCorreoCliente
            End If
            nombreCliente = txtnombreCliente.Text
        End If
        db.UpdateDatosParaSincronizarFactura(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), txtsucursal.Text, txtterminal.Text, txtubicacion.Text, "01", "", correoElectronicoCliente, nombreCliente, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
        MessageBox.Show("El email será enviado a los corres correspondientes durante el proceso de sincronización.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    ''' <summary>
    ''' Queues a ticket-type submission with document type "04", with no recipient or client name.
    ''' Only a user on the invoice's own branch and terminal may do this, and without a payment the
    ''' credit validations can block it. Before queuing, the state is set to "ACEPTADO" with key
    ''' "0", so the label shows that pair and both submission buttons are disabled.
    ''' </summary>
    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click
        Dim wsTool = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Either a branch or a terminal mismatch blocks the action; both must match the user's
            ' own values.
            If txtsucursal.Text <> VariablesLocales.UsuarioSucursal Or txtterminal.Text <> VariablesLocales.UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede Reenviarla a Hacienda")
            Else
                If btnTicketHacienda.Enabled = False Then
                    MsgBox("El Boton esta desabilitado")
                Else
                    Dim validar As Boolean = True
                    ' Same payment rule as printing: only an invoice with no payment is subject to
                    ' the credit validations.
                    If Not PagoguardadoP Then '' si no se ha pagado nada 
                        If Utils.ValidacionesCreditoFacturaActivas() Then
                            validar = False
                        End If
                    End If

                    Dim mensaje As String = ""

                    If mensaje = String.Empty Then
                        If validar Then
                            vverEstadoHacienda = "ACEPTADO"
                            vverClaveHacienda = "0"

                            If vverClaveHacienda <> String.Empty Then
                                Select Case vverEstadoHacienda
                                    Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"

                                        lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine +
                                                       "Estado: " + vverEstadoHacienda
                                        lblHacienda.Visible = True
                                End Select
                            End If
                            Select Case vverEstadoHacienda
                                Case "ACEPTADO"
                                    btnTicketHacienda.Enabled = False
                                    btEnviarHacienda.Enabled = False
                            End Select

                            Dim db = New FentabexToolsServiceLocal()
                            db.UpdateDatosParaSincronizarFactura(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), txtsucursal.Text, txtterminal.Text, txtubicacion.Text, "04", "", "", "", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                            MessageBox.Show("El documento será enviado durante el proceso de sincronización.", "Enviar Tiquete", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Else
                            If (MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                                btnEmitir_Click(sender, e)
                            End If
                        End If
                    Else
                        MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine +
               mensaje + Environment.NewLine + Environment.NewLine +
               "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine +
               "Estos cambios solo los puede realizar el administrador del sistema.")
                    End If
                End If
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsTool.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsTool.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wsTool.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Queues the invoice for submission as document type "01", together with a recipient list and
    ''' the client name. The same branch, terminal and payment rules as the ticket button apply. The
    ''' local state is set to "ACEPTADO", which disables both submission buttons and enables email.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim wsTool = FentabexToolsServiceClientInstance.Instancia
        Try
            If txtsucursal.Text <> VariablesLocales.UsuarioSucursal Or txtterminal.Text <> VariablesLocales.UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede Reenviarla a Hacienda")
            Else
                If btEnviarHacienda.Enabled = False Then
                    MsgBox("El Boton esta desabilitado")
                Else


                    Dim validar As Boolean = True
                    If Not PagoguardadoP Then '' si no se ha pagado nada 
                        If Utils.ValidacionesCreditoFacturaActivas() Then
                            validar = False
                        End If
                    End If

                    Dim mensaje As String = ""
                    Dim emailDestinatariosHacienda As String = String.Empty
                    If mensaje = String.Empty Then


                        If validar Then
                            Dim usarSegundoCorreo As Boolean
                            ' The recipient list starts with the copy box. For a named client, the
                            ' stored client email is appended after a comma, giving "copy,client".
                            ' With an empty copy box, only the stored email is used. A generic
                            ' client is sent as "Cliente" and its stored email is never added.
                            If txtcopiaCorreo.Text <> String.Empty Then
                                emailDestinatariosHacienda = txtcopiaCorreo.Text
                                usarSegundoCorreo = True
                            End If
                            Dim nombreCliente As String
                            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                                nombreCliente = "Cliente"
                            Else
                                If usarSegundoCorreo Then
                                    If vCorreoCliente <> String.Empty Then
                                        emailDestinatariosHacienda = emailDestinatariosHacienda & "," & vCorreoCliente
                                    End If
                                Else
                                    emailDestinatariosHacienda = vCorreoCliente
                                End If
                                nombreCliente = txtnombreCliente.Text
                            End If
                            vverEstadoHacienda = "ACEPTADO"
                            vverClaveHacienda = "0"

                            If vverClaveHacienda <> String.Empty Then
                                Select Case vverEstadoHacienda
                                    Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"

                                        lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine +
                                                       "Estado: " + vverEstadoHacienda
                                        lblHacienda.Visible = True
                                End Select
                            End If

                            Select Case vverEstadoHacienda
                                Case "ACEPTADO"
                                    btEnviarHacienda.Enabled = False
                                    btnTicketHacienda.Enabled = False
                                    btnenviaremail.Enabled = True
                            End Select

                            Dim idTipoDoc As String = "01"
                            Dim db = New FentabexToolsServiceLocal()
                            db.UpdateDatosParaSincronizarFactura(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), txtsucursal.Text, txtterminal.Text, txtubicacion.Text, idTipoDoc, "", emailDestinatariosHacienda, nombreCliente, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                            MessageBox.Show("El documento será enviado durante el proceso de sincronización.", "Enviar Factura Electrónica", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Else
                            If (MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                                btnEmitir_Click(sender, e)
                            End If
                        End If
                    Else
                        MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine +
               mensaje + Environment.NewLine + Environment.NewLine +
               "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine +
               "Estos cambios solo los puede realizar el administrador del sistema.")
                    End If

                End If
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsTool.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsTool.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wsTool.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Key and state shown in the submission label. Both start at "0", and the two submission
    ''' handlers overwrite them before updating the label.
    ''' </summary>
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    ''' <summary>
    ''' Queries the service for the document state using slices of the key. Substring(29, 2) and
    ''' Substring(21, 20) need a key of at least 41 characters. The returned state is shown in upper
    ''' case in the label. Any exception is caught and ignored, so the label simply keeps its
    ''' previous text.
    ''' </summary>
    Private Sub Btn_actualziar_estado_Click(sender As Object, e As EventArgs)
        Dim wsTools = FentabexToolsServiceClientInstance.Instancia
        Try
            ''consultar a hacienda 
            Dim estado As String = wsTools.ConsultarEstadoDocumentoHacienda(txtDocu.Text, vverClaveHacienda.Substring(29, 2), vverClaveHacienda, vverClaveHacienda.Substring(21, 20), VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine +
                                                "Estado: " + estado.ToUpper()

            Select Case estado.ToUpper()
                Case "RECIBIDO", "PROCESANDO"
                Case "CONSULTANDO"
                Case Else
            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmFacturaVentaVer_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub


    ''' <summary>
    ''' Payment selected in the history grid. It is declared without a type, so it holds whatever
    ''' the "Id Pago" cell contains, and btnReversarPago_Click passes it to the reversal call and
    ''' the reversal note.
    ''' </summary>
    Public id_pago
    Public montoPagoLineaSeleccionada As Decimal
    Private formaPagoNombre As String

    ''' <summary>
    ''' Remembers the payment in the clicked row for btnReversarPago_Click. Rows whose "Id Pago" is
    ''' 0 are ignored, and the column check skips grids bound to a table without that column.
    ''' Reversal is enabled only for a positive amount, so a reversal line, which carries a negative
    ''' amount, cannot be reversed again.
    ''' </summary>
    Private Sub DGVHistorypagos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVHistorypagos.CellClick
        If DGVHistorypagos.CurrentCell Is Nothing Then Exit Sub
        Dim currentrowIndex As Integer = DGVHistorypagos.CurrentCell.RowIndex

        Dim rowPago As DataGridViewRow = DGVHistorypagos.Rows(currentrowIndex)
        If DGVHistorypagos.Columns.Contains("Id Pago") Then
            If rowPago.Cells("Id Pago").Value <> 0 Then
                id_pago = rowPago.Cells("Id Pago").Value
                montoPagoLineaSeleccionada = rowPago.Cells("Monto Abono / Pago").Value
                formaPagoNombre = rowPago.Cells("Medio Pago").Value
                btnReversarPago.Enabled = montoPagoLineaSeleccionada > 0
            End If
        End If
    End Sub


    ''' <summary>
    ''' Reverses the selected payment. A user with role "03" must first get authorization; the
    ''' action goes ahead only if the authorizing role set by Utils.SolicitarAutorizacionAccion is
    ''' not also "03". The service receives the invoice, client, sale data, the negated amount and a
    ''' note with the payment id. For example, payment 12 of 5,000.00 is sent as -5,000.00 with note
    ''' "REVERSO PAGO NRO: 12".
    ''' </summary>
    Private Sub btnReversarPago_Click(sender As Object, e As EventArgs) Handles btnReversarPago.Click
        Dim wsTools = FentabexToolsServiceClientInstance.Instancia
        Dim ejecutarAccion As Boolean = False

        Try
            If VariablesLocales.UsuarioRol = "03" Then 'es vendedor 
                Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                If VariablesLocales.UsuarioRolAutorizador = "03" Then
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    ejecutarAccion = False
                Else
                    ejecutarAccion = True
                End If
            Else
                ejecutarAccion = True
            End If

            If ejecutarAccion Then
                Dim respuesta As DataSet = wsTools.ProcesoReversarPagoFacturaCliente(VariablesLocales.id_cliente_ws,
                                                              Me.vConsultaFacturaPV,
                                                              Me.id_pago, Me.vcedulaTipo, Me.vcedulaCliente,
                                                              VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion,
                                                              Me.formaPagoNombre, Me.txtnombreCliente.Text, Me.txtCondicionVenta.SelectedValue, Me.txtplazocredito.SelectedValue,
                                                              Me.txtmondeda.SelectedValue,
                                                              Me.TipoCambioActual,
                                                              CDec(Me.lbltotaltotal.Text), CDec(Me.lblmontoPE.Text), Decimal.Negate(Me.montoPagoLineaSeleccionada), "REVERSO PAGO NRO: " & Me.id_pago,
                                                              VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                ' Errors come back as an "ErrorMessage" column in the first table. A non-empty
                ' message is shown and the method stops before reloading, so the screen keeps its
                ' previous figures.
                If respuesta.Tables(0).Columns.Contains("ErrorMessage") Then 'hubo error 
                    If respuesta.Tables(0).Rows(0).Item("ErrorMessage") <> "" Then
                        MsgBox(respuesta.Tables(0).Rows(0).Item("ErrorMessage"))
                        Exit Sub
                    End If
                End If
                MsgBox("Procesado Correctamente")

                ' Reloads the invoice so pending, paid and button states reflect the reversal,
                ' then reloads the history again. The button is disabled so a fresh row click is
                ' needed before another reversal.
                traerDatosVerFactura()
                CargarHistoricoPagos()
                btnReversarPago.Enabled = False
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsTools.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wsTools.Abort()
        End Try
    End Sub
End Class
