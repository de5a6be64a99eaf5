' Shows a saved credit note and the invoice it refers to, filling the form from DataSets returned
' by the web service client and from values the caller passes in. CargarEditar is the entry point:
' it stores the invoice and credit note identifiers in form-level fields, fills the lookup combos,
' loads the note's lines and then sets the email and Hacienda buttons from the user's regime and
' the two reference keys. traerDatosVerFactura reads those stored fields to fill the header and
' balance labels, then calls the totals, payment-history and current-rate loaders. Every service
' call uses the same handling: on a timeout, fault or communication error it shows a message,
' hides the form and aborts the client.
Imports FontAwesome.Sharp
Imports System.ServiceModel
Imports ValraVo.WSwolkPV


Partial Public Class frmNCClienteVer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fetches the current rate for the selected currency and shows how much the pending balance is
    ''' in that currency. It reads lblmontoPE, so it must run after that label has been filled.
    ''' </summary>
    Private Sub traertarifasTipoCambioActual()
        Dim UsaER As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim usaClient = FentabexToolsServiceClientInstance.Instancia

            Dim Datos As New DataSet
            Dim moneda As String = txtmondeda.SelectedValue
            ' The rate is the "tarifa" column of the first row of the first table; an empty table
            ' raises an error that the handlers below do not catch.
            Datos = usaClient.SelecttarifasTipoCambio(id_cliente_ws, moneda.ToString)

            TipoCambioActual = Datos.Tables(0).Rows(0).Item("tarifa").ToString
            lblnewTC.Text = TipoCambioActual
            ' Pending amount divided by the current rate. For example, 52,000.00 pending at a rate
            ' of 520 shows 100.00.
            LblNEWMonto.Text = (CDec(lblmontoPE.Text) / TipoCambioActual).ToString("N2")


        Catch ex As TimeoutException
            ' Each service failure shows a message, hides the form and aborts the client.
            ' Exceptions of any other type are not caught here and reach the caller.
            MsgBox("Comunícate con el soporte técnico Ventix +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            UsaER.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Ventix +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            UsaER.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Ventix +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            UsaER.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Cargar datos factura en la tabla productosfacturapv
    ''' </summary>
    Public Sub CargarProductos(id_cliente_ws As Integer, Ubicacion As String, txtnunfac As Integer)
        ' Binds the invoice's product lines for the given location and invoice number to
        ' DGVFACTURA.
        Dim UsaER As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim usaClient = FentabexToolsServiceClientInstance.Instancia

            Dim Datos As New DataSet

            Datos = usaClient.SelectProductosFacturaUbicaGrid(id_cliente_ws, Ubicacion, txtnunfac)
            ' The grid shows the first table directly, so its columns and headers are whatever the
            ' service returns.
            DGVFACTURA.DataSource = Datos.Tables(0)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Ventix +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            UsaER.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Ventix +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            UsaER.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Ventix +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            UsaER.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Credit terms apply only to sale condition "02". Any other condition disables the term box
    ''' and reloads its list through CargarPlazocredito.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted

        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            CargarPlazocredito()
        End If

    End Sub


    ''' <summary>
    ''' Keyboard shortcuts for the form: F1 runs the search button handler and F10 runs the
    ''' price-change handler, passing on the same sender and arguments.
    ''' </summary>
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Windows.Forms.Keys.F1
                btn_buscar_Click(sender, e)
            Case Windows.Forms.Keys.F10
                btn_cambioprecio_Click(sender, e)

            ' Escape turns product entry back on and turns off removal, leaving the cursor in the
            ' product code box.
            Case Windows.Forms.Keys.Escape ' Limpiar
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False

                txtcodpro.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Changing the currency reloads its rate through traertarifasTipoCambio. A change to
    ''' txttipocambio then triggers the TextChanged handler below.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub

    ''' <summary>
    ''' Each edit of the exchange-rate text recalculates the foreign-currency totals at once.
    ''' </summary>
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub


    ''' <summary>
    ''' Fills the group of converted totals from the five total labels and the rate in
    ''' txttipocambio.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()

        ' The test is on the text, so only the exact string "1.00" hides the group. Any other rate
        ' shows it.
        If txttipocambio.Text <> "1.00" Then

            ' When the local currency differs from the global one, each total is multiplied by the
            ' rate and the labels show the global currency. Otherwise each total is divided by the
            ' rate.
            If MonedaLocal <> MonedaGlobal Then


                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal
                Label9.Text = MonedaGlobal
                Label21.Text = MonedaGlobal
                Label24.Text = MonedaGlobal
                Label46.Text = MonedaGlobal
                Label43.Text = MonedaGlobal
                Label44.Text = MonedaGlobal

                ' Empty totals are set to "0" so that the CDec calls below have a number to
                ' convert.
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

                Dim vMonedaGlobalCambio As String

                ' The converted column is labelled with the local currency when the selected
                ' currency is the global one, and with the selected currency otherwise.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    vMonedaGlobalCambio = MonedaLocal
                Else
                    vMonedaGlobalCambio = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = vMonedaGlobalCambio
                lblmonedaExtrangera1.Text = vMonedaGlobalCambio
                lblmonedaExtrangera5.Text = vMonedaGlobalCambio
                lblmonedaExtrangera3.Text = vMonedaGlobalCambio
                lblmonedaExtrangera4.Text = vMonedaGlobalCambio

                ' Multiplying: a subtotal of 1000 at a rate of 2.00 shows 2,000.00.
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
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString

                ' Dividing: a subtotal of 1000 at a rate of 500 shows 2.00. A rate of zero here
                ' would make the division fail.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")

            End If

        Else
            ' A rate of exactly "1.00" needs no conversion, so the group is hidden.
            gbtotalesmonedext.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Opens an existing credit note read-only. It stores the identifiers, loads the lists and
    ''' lines, sets the send buttons and then locks the inputs.
    ''' </summary>
    Public Sub CargarEditar(facturaPV As Integer, DocumNC As Integer, pClave As String, Sucursal As String, Terminal As String, localizacion As String, motivoNCt As String, tipocambio As Decimal, observacinesNC As String, pClaveHaciendaFact As String)

        ' The currency list is loaded first because setting txttipocambio below fires
        ' CargarTotalesOtrasMonedas, which reads txtmondeda.SelectedValue.
        CargarMonedas()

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
        ' Setting this text raises TextChanged, so the converted totals are worked out here from
        ' whatever the total labels hold at this point.
        txttipocambio.Text = tipocambio.ToString("N2")
        txt_n_nc.Text = DocumNC
        CargarCondicionVenta()
        CargarMediosPagos()
        CargarPlazocredito()

        HistoricoPagosFactura()
        CargarMotivosNC()

        CargarComboCuentasFormasPago()

        ' The lines shown are the credit note's own lines, looked up by the note number in
        ' vIdNotaCredito.
        CargarProductosNC(id_cliente_ws, vIdNotaCredito)

        ' A simplified regime without Hacienda allows email only. Otherwise the four cases depend
        ' on whether the note's key (vClaveReferencia) and the invoice's key (vClaveReferFactura)
        ' are "0".
        If UsuarioRegimen = "SimplificadoSinHacienda" Then
            btnenviaremail.Enabled = True
            txtcopiaCorreo.ReadOnly = False

            btEnviarHacienda.Enabled = False
        Else

            ' The note already has a key. If the invoice has none, both email and sending are
            ' blocked. If the invoice has one, email is allowed and both keys are shown.
            If vClaveReferencia <> "0" Then
                'Referida Nota Credito
                If vClaveReferFactura = "0" Then
                    ' la factura principal no se envio a hacienda

                    btnenviaremail.Enabled = False
                    txtcopiaCorreo.ReadOnly = True

                    btEnviarHacienda.Enabled = False

                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Nota: La Factura Principal no se envió a Ministerio de Hacienda"
                Else
                    'la factura principal fue enviada a hacienda

                    btnenviaremail.Enabled = True
                    txtcopiaCorreo.ReadOnly = False

                    btEnviarHacienda.Enabled = False

                    lblHacienda.Visible = True
                    lblHacienda.Text = "Clave: " + vClaveReferencia
                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Clave Ref Factura:" + vClaveReferFactura

                End If

            Else

                ' The note has no key yet. Sending to Hacienda is enabled only when the invoice
                ' has a key, and email stays disabled in both cases.
                If vClaveReferFactura = "0" Then
                    ' la factura principal no se envio a hacienda

                    btnenviaremail.Enabled = False
                    txtcopiaCorreo.ReadOnly = True

                    btEnviarHacienda.Enabled = False

                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Nota: La Factura Principal no se envió a Ministerio de Hacienda"
                Else
                    'la factura principal fue enviada a hacienda

                    btnenviaremail.Enabled = False
                    txtcopiaCorreo.ReadOnly = False
                    btEnviarHacienda.Enabled = True

                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Clave Ref Factura:" + vClaveReferFactura


                End If

            End If

        End If

        'Para que no permita modidificar datos 
        txtplazocredito.Enabled = False
        ' The view cannot emit, print or edit the customer or line data, whatever the branch above
        ' decided.
        btnEmitir.Enabled = False
        btnImprimir.Enabled = False
        gruDatoscliente.Enabled = False
        grbdatoslinea.Enabled = False

        ' The reason is selected after CargarMotivosNC has filled the combo, then locked.
        CBMotivosNC.SelectedValue = motivoNCt.ToString
        CBMotivosNC.Enabled = False

        ' Selects the second payment method, so the list must already hold at least two items.
        txtFormaPago.SelectedIndex = 1
        txtFormaPago.Enabled = False

        txtobservacionNC.Text = observacinesNC
        txtobservacionNC.ReadOnly = True

        ' A simplified regime with Hacienda re-enables email after the branches above, overriding
        ' any case that disabled it.
        If UsuarioRegimen = "SimplificadoConHacienda" Then
            btnenviaremail.Enabled = True
            txtcopiaCorreo.ReadOnly = False
        End If

    End Sub

    ''' <summary>
    ''' Loads the invoice header, its balance summary and the client's email using the identifiers
    ''' stored by CargarEditar.
    ''' </summary>
    Private Sub traerDatosVerFactura()
        Dim UsaER As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim usaClient = FentabexToolsServiceClientInstance.Instancia

            Dim Datos As New DataSet
            Dim moneda As String = txtmondeda.SelectedValue
            ' Table 0 holds the invoice row, table 1 the client's email and table 2 the balance
            ' summary. Tables 0 and 2 are read at row 0 without a check, so each must have at
            ' least one row.
            Datos = usaClient.SelecttraerDatosVerFactura(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

            txtterminal.Text = Datos.Tables(0).Rows(0).Item("N° Terminal").ToString
            txtubicacion.Text = Datos.Tables(0).Rows(0).Item("Localización").ToString
            txtsucursal.Text = Datos.Tables(0).Rows(0).Item("Sucursal").ToString

            txtDocu.Text = Datos.Tables(0).Rows(0).Item("N° Factura").ToString
            txtnombreCliente.Text = Datos.Tables(0).Rows(0).Item("Clientes").ToString
            txtCondicionVenta.SelectedValue = Datos.Tables(0).Rows(0).Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = Datos.Tables(0).Rows(0).Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = Datos.Tables(0).Rows(0).Item("id_medio_pago").ToString
            txtmondeda.SelectedValue = Datos.Tables(0).Rows(0).Item("Monedas").ToString
            vcedulaCliente = Datos.Tables(0).Rows(0).Item("N° Identificación").ToString
            vcedulaTipo = Datos.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString
            txtobservaciones.Text = Datos.Tables(0).Rows(0).Item("Observaciones").ToString
            txttipocambio.Text = Datos.Tables(0).Rows(0).Item("Tipo de Cambio").ToString
            lblmontoFac.Text = CDec(Datos.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")

            ' The balance labels take their values from the summary in table 2, each formatted to
            ' two decimals.
            lblmontoPE.Text = (CDec(Datos.Tables(2).Rows(0).Item("totalpendiente"))).ToString("N2")
            lblmontoPa.Text = (CDec(Datos.Tables(2).Rows(0).Item("totalabono"))).ToString("N2")
            lblbalance.Text = (CDec(Datos.Tables(2).Rows(0).Item("balancePagado"))).ToString("N2")
            lblultimomoviento.Text = (CDec(Datos.Tables(2).Rows(0).Item("ultimoabono"))).ToString("N2")
            lbltotaldeNC.Text = (CDec(Datos.Tables(2).Rows(0).Item("conNC"))).ToString("N2")
            lblcantNC.Text = (CDec(Datos.Tables(2).Rows(0).Item("cantNCs"))).ToString("N2")
            lblcantND.Text = (CDec(Datos.Tables(2).Rows(0).Item("cantNDs"))).ToString("N2")

            ' This replaces the paid amount taken from table 2 with the invoice row's "Total
            ' abonado".
            lblmontoPa.Text = CDec(Datos.Tables(0).Rows(0).Item("Total abonado")).ToString("N2")
            lblfechacreacion.Text = Datos.Tables(0).Rows(0).Item("Fechas Creación").ToString
            lblfechaPago.Text = Datos.Tables(0).Rows(0).Item("Fecha Pago").ToString


            ' The email is optional. When table 1 is empty, vCorreoCliente keeps its previous
            ' value.
            If Datos.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = Datos.Tables(1).Rows(0).Item("correo").ToString
            End If

            ' Zero or more days is shown as the number, and a negative value as "Sin Atraso". For
            ' example, 5 shows "5" and -3 shows "Sin Atraso".
            If CInt(Datos.Tables(0).Rows(0).Item("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = Datos.Tables(0).Rows(0).Item("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If

            ' A pending total of zero disables emission and overrides the days label with "Sin
            ' Atraso".
            If (CDec(Datos.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")) = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If


            ' These calls run after txtDocu and lblmontoPE are set, because the payment history
            ' reads the invoice number and the current-rate step divides the pending amount.
            traertarifastotalesNC()
            CargarHistoricoPagos()
            traertarifasTipoCambioActual()

            ' The exchange-rate group appears only for invoices in a currency other than CRC, and
            ' shows that currency's code.
            If (Datos.Tables(0).Rows(0).Item("Monedas").ToString) <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = Datos.Tables(0).Rows(0).Item("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Ventix +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            UsaER.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Ventix +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            UsaER.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Ventix +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            UsaER.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Binds the payment history for the invoice number currently in txtDocu to DGVHistorypagos.
    ''' </summary>
    Public Sub CargarHistoricoPagos()
        Dim UsaER As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim usaClient = FentabexToolsServiceClientInstance.Instancia

            Dim Datos As New DataSet

            ' The invoice number comes from the text box, so txtDocu must already be filled, as
            ' traerDatosVerFactura and CargarEditar do.
            Datos = usaClient.SelectHistoricosPagos(id_cliente_ws, txtDocu.Text)
            DGVHistorypagos.DataSource = Datos.Tables(0)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Ventix +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            UsaER.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Ventix +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            UsaER.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Ventix +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            UsaER.Abort()
        End Try

    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

    End Sub
End Class
