' Loads a supplier purchase invoice into this form so a debit note can be prepared against it. The
' invoice header, balances, payment history and, when the form is opened from the credit-note
' screen, that note's products and totals all come from the web service. CargarEditar is the entry
' point: it checks the user's branch and terminal, stores the lookup keys in shared fields, fills
' the combo boxes, then calls traerDatosVerFactura, whose vErrorCargaFactura flag stops the load.
' Each service helper catches timeout, fault and communication errors the same way: it shows a
' message, hides the form and aborts the client. Second-currency totals are recomputed by
' CargarTotalesOtrasMonedas whenever the exchange-rate text changes.
Imports System.Net.Mail
Imports System.Web
Imports System.Windows.Forms.ComboBox
Imports System.ServiceModel
Imports ValraVo.WSwolkPV
Partial Public Class frmNDProveedor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cleared at the start of traerDatosVerFactura and set to True only by its three service catch
    ''' blocks; CargarEditar reads it right after that call to abandon the load. Other exceptions
    ''' from that method, such as a missing row, skip this flag and reach CargarEditar's general
    ''' catch instead.
    ''' </summary>
    Private vErrorCargaFactura As Boolean

    ''' <summary>
    ''' Fetches the rate for the selected currency and writes it to txttipocambio, whose TextChanged
    ''' handler then recalculates the second-currency totals. Nothing happens while the currency
    ''' combo is empty. The service must return at least one row in its first table, or Rows(0)
    ''' throws.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        ' WS and WSt are both read from Instancia; WS is the one aborted by the handlers below.
        Dim WS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSt As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            If txtmondeda.Items.Count <> 0 Then
                Dim tc As String

                tc = txtmondeda.SelectedValue
                ds = WSt.SelecttarifasTipoCambio(id_cliente_ws, tc.ToString)
                txttipocambio.Text = ds.Tables(0).Rows(0).Item("tarifa").ToString
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

            WS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            WS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WS.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Works like traertarifasTipoCambio, but keeps the rate in TipoCambioActual and shows the
    ''' pending amount converted by it, without touching txttipocambio.
    ''' </summary>
    Private Sub traertarifasTipoCambioActual()
        Dim WS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSt As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            Dim tc As String
            tc = txtmondeda.SelectedValue
            ds = WSt.SelecttarifasTipoCambio(id_cliente_ws, tc.ToString)
            TipoCambioActual = ds.Tables(0).Rows(0).Item("tarifa").ToString
            lblnewTC.Text = TipoCambioActual
            ' Divides the pending amount by the new rate: a pending 100,000.00 at a rate of 500
            ' shows 200.00. lblmontoPE holds N2-formatted text that CDec parses back with the
            ' current culture.
            LblNEWMonto.Text = (CDec(lblmontoPE.Text) / TipoCambioActual).ToString("N2")

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

            WS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            WS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WS.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Binds the credit note's product lines (note number txtnunfac at location Ubicacion) to
    ''' DGVFACTURA. The id_cliente_ws parameter shadows the shared field of the same name.
    ''' </summary>
    Sub CargarProductos(ByVal id_cliente_ws As Integer, Ubicacion As String, txtnunfac As Integer)
        Dim WS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ds As New DataSet
            Dim WSt As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ds = WSt.SelectProductosNCProveedoresUbicaGrid(id_cliente_ws, Ubicacion, txtnunfac)
            DGVFACTURA.DataSource = ds.Tables(0)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

            WS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            WS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WS.Abort()
        End Try
    End Sub
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        ' Only condition "02" lets the user pick a credit term; any other condition locks the
        ' combo and reloads it through CargarPlazocredito.
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            CargarPlazocredito()
        End If
    End Sub

    ''' <summary>
    ''' Form-level shortcuts: F1 searches, F10 changes price, and Escape reopens product entry while
    ''' disabling product removal. The form sees these keys before its focused control only when
    ''' KeyPreview is True.
    ''' </summary>
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_buscar_Click(sender, e)
            Case Keys.F10
                btn_cambioprecio_Click(sender, e)
            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()
        End Select
    End Sub
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only on a user choice, so assigning SelectedValue in code
        ' does not refetch the rate.
        traertarifasTipoCambio()
    End Sub

    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub
    ''' <summary>
    ''' Fills the second-currency totals panel from the five total labels. Exactly the text "1.00"
    ''' hides the panel; any other text, even "1", shows it. When MonedaLocal differs from
    ''' MonedaGlobal, totals are multiplied by the rate; otherwise they are divided. For example, a
    ''' total of 100 at rate 500 becomes 50,000.00 when multiplied, and a total of 50,000 at rate
    ''' 500 becomes 100.00 when divided.
    ''' </summary>
    Sub CargarTotalesOtrasMonedas()
        If txttipocambio.Text <> "1.00" Then
            If MonedaLocal <> MonedaGlobal Then
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal
                ' Blank totals become "0" so the CDec conversions below do not fail on empty text.
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"
                Dim monext As String
                ' If the chosen currency is already the global one, the converted figures are in
                ' the local currency, so the panel is labelled with MonedaLocal.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    monext = MonedaLocal
                Else
                    monext = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = monext
                lblmonedaExtrangera1.Text = monext
                lblmonedaExtrangera5.Text = monext
                lblmonedaExtrangera3.Text = monext
                lblmonedaExtrangera4.Text = monext
                ' txttipocambio must hold numeric text here; CDec throws otherwise, and the
                ' exception reaches whichever caller triggered the recalculation.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")


            Else
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"

                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString
                ' In this branch a rate of zero raises DivideByZeroException.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")
            End If
        Else
            ' A rate of "1.00" means the invoice is in the base currency, so there is nothing to
            ' convert.
            gbtotalesmonedext.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Entry point for preparing the debit note. It returns False on a branch or terminal mismatch,
    ''' on a failed invoice load, or on any exception (after showing its message); otherwise it
    ''' returns the result of PrepararPantallaNotaDebito.
    ''' </summary>
    Function CargarEditar(facturaPV As Integer, pClave As String, vSucursal As String, vTerminal As String, localizacion As String, pantallaorigencarga As String, ncPV As Integer) As Boolean
        Try
            ' Both comparisons are evaluated because Or does not short-circuit; a mismatch on
            ' either one refuses the load.
            If UsuarioSucursal <> vSucursal Or UsuarioTerminal <> vTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de Débito y enviarla a Hacienda")
                Return False
            End If
            ' The helpers called below (traerDatosVerFactura, CargarProductos,
            ' traertarifastotalesNC) read these shared fields, so they must be set first.
            pantallaOrigen = pantallaorigencarga
            vConsultaFacturaPV = facturaPV
            vConsultaNCPV = ncPV
            vConsultaSucursal = vSucursal
            vConsultaTerminal = vTerminal
            vConsultaLocalizacion = localizacion
            vClaveReferencia = pClave
            txtsucursal.Text = vConsultaSucursal
            txtterminal.Text = vConsultaTerminal
            txtubicacion.Text = vConsultaLocalizacion

            ' The combos must be filled before traerDatosVerFactura, which selects values in them
            ' by SelectedValue; a value not yet in a list would not be selected.
            Utils.CargarComboCondicionVenta(txtCondicionVenta)
            Utils.CargarComboMediosPagos(txtmedioPago)
            Utils.CargarMonedas(Me.txtmondeda)
            Utils.CargarComboPlazoCredito(txtplazocredito)
            Utils.CargarCuentasFormasPago(txtFormaPago)
            traerDatosVerFactura()
            If vErrorCargaFactura Then Return False
            ' CargarHistoricoPagos and traertarifastotalesNC query by txtDocu.Text, which
            ' traerDatosVerFactura fills, so they must run after it.
            CargarHistoricoPagos()
            CargarMotivosNC()
            ' When opened from the credit-note screen, the note's products and totals are loaded
            ' with motive "01". Any other origin uses motive "03" and prefixes the window title.
            If pantallaOrigen = "NotaCredito" Then
                CargarProductos(id_cliente_ws, vConsultaLocalizacion, vConsultaNCPV)
                CBMotivosNC.SelectedValue = "01"
                CBMotivosNC.Refresh()
                traertarifastotalesNC()
            Else
                CBMotivosNC.SelectedValue = "03"
                CBMotivosNC.Refresh()
                Me.Text = "Factura Compra - " & Me.Text
            End If
            ' The motive is decided by the origin screen, so the user cannot change it.
            CBMotivosNC.Enabled = False
            ' The text "0" stands for no reference key; any other value is shown as the referenced
            ' invoice key.
            If vClaveReferencia <> "0" Then
                lblclavereferencia.Visible = True
                lblclavereferencia.Text = "Clave Ref Factura:" & vClaveReferencia
            End If
            txtplazocredito.Enabled = False
            btnEmitir.Enabled = True
            btnImprimir.Enabled = False
            btnenviaremail.Enabled = False
            btEnviarHacienda.Enabled = False
            gruDatoscliente.Enabled = False
            grbdatoslinea.Enabled = False
            ' Selects the second payment form, so txtFormaPago needs at least two items or the
            ' general catch returns False.
            txtFormaPago.SelectedIndex = 1
            Return PrepararPantallaNotaDebito()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads the totals of credit note vConsultaNCPV for invoice txtDocu.Text into the five total
    ''' labels. It then calls CargarTotalesOtrasMonedas directly, because only a change to
    ''' txttipocambio triggers that recalculation.
    ''' </summary>
    Private Sub traertarifastotalesNC()
        Dim WS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSt As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = WSt.SelectNCTotalesProveedores(id_cliente_ws, vConsultaLocalizacion, vConsultaNCPV, txtDocu.Text)

            lblsubtotal1.Text = CDec(ds.Tables(0).Rows(0).Item("SUBTOTAL")).ToString("N2")
            lbldescuentos.Text = CDec(ds.Tables(0).Rows(0).Item("MONDESCUENTO")).ToString("N2")
            lblsubtotal2.Text = CDec(ds.Tables(0).Rows(0).Item("SUBTOTALDESC")).ToString("N2")
            lblimpuestos.Text = CDec(ds.Tables(0).Rows(0).Item("MONIMPUESTO")).ToString("N2")
            lbltotaltotal.Text = CDec(ds.Tables(0).Rows(0).Item("TOTALFINAL")).ToString("N2")
            CargarTotalesOtrasMonedas()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

            WS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            WS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WS.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Reads three tables from one service call: table 0 is the invoice header, table 1 optionally
    ''' holds the contact email, and table 2 holds the payment summary. Tables 0 and 2 must each
    ''' have a row.
    ''' </summary>
    Private Sub traerDatosVerFactura()
        Dim WS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSt As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            vErrorCargaFactura = False
            Dim mon As String
            mon = txtmondeda.SelectedValue
            ds = WSt.SelecttraerDatosVerFacturacompra(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
            txtterminal.Text = ds.Tables(0).Rows(0).Item("N° Terminal").ToString
            txtubicacion.Text = ds.Tables(0).Rows(0).Item("Localización").ToString
            txtsucursal.Text = ds.Tables(0).Rows(0).Item("Sucursal").ToString
            txtDocu.Text = ds.Tables(0).Rows(0).Item("N° Factura").ToString
            txtnombreCliente.Text = ds.Tables(0).Rows(0).Item("Clientes").ToString
            ' These SelectedValue assignments work only because CargarEditar filled the combos
            ' before calling this method.
            txtCondicionVenta.SelectedValue = ds.Tables(0).Rows(0).Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = ds.Tables(0).Rows(0).Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = ds.Tables(0).Rows(0).Item("id_medio_pago").ToString
            txtmondeda.SelectedValue = ds.Tables(0).Rows(0).Item("Monedas").ToString
            vcedulaCliente = ds.Tables(0).Rows(0).Item("N° Identificación").ToString
            vcedulaTipo = ds.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString
            txtobservaciones.Text = ds.Tables(0).Rows(0).Item("Observaciones").ToString
            ' Setting the stored rate raises TextChanged, which recalculates the second-currency
            ' totals from the invoice's own rate.
            txttipocambio.Text = ds.Tables(0).Rows(0).Item("Tipo de Cambio").ToString
            lblmontoFac.Text = CDec(ds.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(ds.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")
            lblmontoPa.Text = CDec(ds.Tables(2).Rows(0).Item("totalabono")).ToString("N2")
            lblbalance.Text = CDec(ds.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(ds.Tables(2).Rows(0).Item("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(ds.Tables(2).Rows(0).Item("conNC")).ToString("N2")
            lblcantNC.Text = CDec(ds.Tables(2).Rows(0).Item("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(ds.Tables(2).Rows(0).Item("cantNDs")).ToString("N2")
            lblfechacreacion.Text = ds.Tables(0).Rows(0).Item("Fechas Creación").ToString
            lblfechaPago.Text = ds.Tables(0).Rows(0).Item("Fecha Pago").ToString
            ' The email row is optional; without it, vCorreoCliente keeps its previous value.
            If ds.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = ds.Tables(1).Rows(0).Item("correo").ToString
            End If


            ' A negative day count means the invoice is not yet due, so it shows "Sin Atraso".
            ' CInt requires the column to hold integer text.
            If CInt(ds.Tables(0).Rows(0).Item("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = ds.Tables(0).Rows(0).Item("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If
            ' The N2 string is compared with 0 by numeric conversion, so "0.00" counts as zero. A
            ' fully paid invoice cannot be emitted against and is never overdue.
            If CDec(ds.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2") = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If
            ' Any currency other than "CRC" shows the exchange-rate group with the invoice's
            ' currency code.
            If ds.Tables(0).Rows(0).Item("Monedas").ToString <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = ds.Tables(0).Rows(0).Item("Monedas").ToString
            Else
                GBTipoCambio.Visible = False

            End If
        Catch ex As TimeoutException
            ' Signals CargarEditar to stop. The form is also hidden here, before CargarEditar
            ' returns False.
            vErrorCargaFactura = True
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

            WS.Abort()
        Catch ex As FaultException
            vErrorCargaFactura = True
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            WS.Abort()
        Catch ex As CommunicationException
            vErrorCargaFactura = True
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the payment history of document txtDocu.Text to DGVHistorypagos, so
    ''' traerDatosVerFactura must have run first.
    ''' </summary>
    Sub CargarHistoricoPagos()
        Dim WS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ds As New DataSet
            Dim WSt As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ds = WSt.SelectHistoricosPagosProveedores(id_cliente_ws, txtDocu.Text)
            DGVHistorypagos.DataSource = ds.Tables(0)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

            WS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            WS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WS.Abort()
        End Try
    End Sub


    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

    End Sub


    ''' <summary>
    ''' This handler has no Handles clause, so the button's Click event reaches it only if it is
    ''' wired with AddHandler.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs)

    End Sub

End Class
