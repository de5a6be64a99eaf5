' Part of the supplier credit-note viewer form: it fills the form from a saved credit note and its
' purchase invoice, then locks it for viewing. CargarEditar stores the keys it receives in
' form-level fields, fills the combos and grids, and sets which email and send actions are open
' from the regime and the two reference keys. It ends with a service check that can lock the
' document-receipt group. traerDatosVerFactura and CargarHistoricoPagos read the same fields
' through the web-service client. CargarTotalesOtrasMonedas turns the shown totals into a second
' currency using the rate in txttipocambio.
Imports ValraVo.WSwolkPV
Imports Newtonsoft
Imports System.Web.Script.Serialization
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.ServiceModel

Partial Public Class frmNCProveedorVer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the foreign-currency totals group from the five local total labels. It multiplies or
    ''' divides by the exchange rate depending on whether the local and global currencies differ.
    ''' </summary>
    Sub CargarTotalesOtrasMonedas()
        ' A rate of exactly "1.00" means no conversion, so the group is hidden. CargarEditar
        ' writes the rate with "N2", so a rate of 1 arrives as this string.
        If txttipocambio.Text <> "1.00" Then
            ' Different local and global currencies: totals are multiplied by the rate. The Else
            ' branch divides instead. Example: 100 with rate 540.00 gives 54,000.00 here, while
            ' 54000 with the same rate gives 100.00 in the Else branch.
            If MonedaLocal <> MonedaGlobal Then
                'monedas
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


                ' Blank totals are set to "0" first, because CDec on an empty string throws. This
                ' lets the conversions below always parse.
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

                Dim newMon As String

                ' Choosing the global currency shows the local one as the target, so the second
                ' column never repeats the currency of the first.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    newMon = MonedaLocal 'nueva moneda
                Else
                    newMon = txtmondeda.SelectedValue.ToString    'nueva moneda
                End If

                gbtotalesmonedext.Visible = True

                lblmonedaExtrangera.Text = newMon
                lblmonedaExtrangera1.Text = newMon
                lblmonedaExtrangera5.Text = newMon
                lblmonedaExtrangera3.Text = newMon
                lblmonedaExtrangera4.Text = newMon

                ' Each converted value is formatted with "N2", which means two decimals and group
                ' separators. 1234.5 × 2 shows as 2,469.00.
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

                ' Division by the rate. A rate text of "0.00" would reach a division by zero here,
                ' since only "1.00" is filtered above.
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
    ''' Entry point for showing an existing credit note. The order matters: each combo is filled
    ''' before its SelectedValue or SelectedIndex is set below, and vIdNotaCredito is stored before
    ''' CargarProductosNC and verificarRecepcionNCProveedor read it.
    ''' </summary>
    Sub CargarEditar(facturaPV As Integer, DocumNC As Integer, pClave As String, Sucursal As String, Terminal As String, localizacion As String, motivoNCt As String, tipocambio As Decimal, observacinesNC As String, pClaveHaciendaFact As String)
        Utils.CargarMonedas(txtmondeda)
        ' These form-level fields carry the invoice keys that traerDatosVerFactura later sends to
        ' the service.
        vConsultaFacturaPV = facturaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vClaveReferFactura = pClaveHaciendaFact
        vConsultaLocalizacion = localizacion
        vClaveReferencia = pClave
        vIdNotaCredito = DocumNC

        txtsucursal.Text = vConsultaSucursal
        ' The integer invoice number becomes text here. CargarHistoricoPagos parses it back with
        ' CInt, so this box must hold a plain number.
        txtDocu.Text = vConsultaFacturaPV
        txtterminal.Text = vConsultaTerminal
        txtubicacion.Text = vConsultaLocalizacion
        txttipocambio.Text = tipocambio.ToString("N2")

        txt_n_nc.Text = DocumNC

        Utils.CargarComboCondicionVenta(txtCondicionVenta)
        Utils.CargarComboMediosPagos(txtmedioPago)
        Utils.CargarComboPlazoCredito(txtplazocredito)
        CargarComboTiposMensaje()
        CargarComboCondicionesImpuesto()
        CargarComboPorcentajes()


        ' Payment history and credit-note reasons are loaded before CBMotivosNC.SelectedValue is
        ' assigned further down, so the reason can match an item.
        HistoricoPagosFactura()
        CargarMotivosNC()

        Utils.CargarCuentasFormasPago(txtFormaPago)
        CargarProductosNC(id_cliente_ws, vIdNotaCredito)


        ' In the simplified regime without Hacienda only email is offered and sending is off. A
        ' key value of "0" means no key was stored.
        If UsuarioRegimen = "SimplificadoSinHacienda" Then
            btnenviaremail.Enabled = True
            txtcopiaCorreo.ReadOnly = False
            btEnviarHacienda.Enabled = False
        Else

            ' With a credit-note key, email is allowed only if the invoice also has one. Without
            ' an invoice key both actions are closed and a note says the main invoice was not
            ' sent.
            If vClaveReferencia <> "0" Then
                If vClaveReferFactura = "0" Then
                    btnenviaremail.Enabled = False
                    txtcopiaCorreo.ReadOnly = True
                    btEnviarHacienda.Enabled = False

                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Nota: La Factura Principal no se envió a Ministerio de Hacienda"
                Else
                    btnenviaremail.Enabled = True
                    txtcopiaCorreo.ReadOnly = False
                    btEnviarHacienda.Enabled = False

                    lblHacienda.Visible = True
                    lblHacienda.Text = "Clave: " + vClaveReferencia
                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Clave Ref Factura:" + vClaveReferFactura
                End If
            Else
                If vClaveReferFactura = "0" Then
                    btnenviaremail.Enabled = False
                    txtcopiaCorreo.ReadOnly = True
                    btEnviarHacienda.Enabled = False

                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Nota: La Factura Principal no se envió a Ministerio de Hacienda"
                Else
                    btnenviaremail.Enabled = False
                    txtcopiaCorreo.ReadOnly = False
                    btEnviarHacienda.Enabled = True
                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Clave Ref Factura:" + vClaveReferFactura
                End If

            End If
        End If

        ' From here the form is read-only: emission, printing, customer data and line data are
        ' disabled whatever the branches above set.
        txtplazocredito.Enabled = False
        btnEmitir.Enabled = False
        btnImprimir.Enabled = False

        gruDatoscliente.Enabled = False

        grbdatoslinea.Enabled = False
        ' The motivoNCt string must equal a value loaded by CargarMotivosNC. Otherwise the combo
        ' is left without the intended selection.
        CBMotivosNC.SelectedValue = motivoNCt.ToString
        CBMotivosNC.Enabled = False
        ' Fixes the payment form to the second item. This needs CargarCuentasFormasPago to have
        ' loaded at least two entries, or the assignment throws.
        txtFormaPago.SelectedIndex = 1
        txtFormaPago.Enabled = False
        txtobservacionNC.Text = observacinesNC
        txtobservacionNC.ReadOnly = True

        btEnviarHacienda.Visible = False
        ' Runs last, after vIdNotaCredito and txtubicacion have been set, because the service
        ' query uses both.
        verificarRecepcionNCProveedor()
    End Sub

    ''' <summary>
    ''' Asks the service whether the credit note's receipt is already registered. A non-"0" receipt
    ''' key in the first row disables the receipt group so it cannot be submitted twice.
    ''' </summary>
    Private Sub verificarRecepcionNCProveedor()
        Dim objwsPV = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objwsPV2 = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ' The query passes the client id, the credit-note id, the document kind "NC", the
            ' location text and the time zone. Only table 0 is read.
            ds = objwsPV2.VerificarRecepcionProveedor(id_cliente_ws, vIdNotaCredito, "NC", txtubicacion.Text, ZonaHoraria)
            If ds.Tables(0).Rows.Count > 0 Then
                ' An empty table leaves the group enabled. The key is compared as text, so only
                ' the exact string "0" counts as not received.
                If Not (ds.Tables(0).Rows(0)("Clave Recepcion Hacienda").ToString() = "0") Then
                    gpboxRecepcionDocumentoXML.Enabled = False
                End If
            End If
        Catch e As TimeoutException
            ' TimeoutException and FaultException are caught before CommunicationException because
            ' FaultException derives from it. Each handler shows a message, hides the form and
            ' aborts the client. Any other exception type propagates to the caller.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objwsPV.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objwsPV.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema comunicación : commProblem")
            Me.Hide()
            objwsPV.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the purchase invoice through the keys stored by CargarEditar. The service returns
    ''' three tables: table 0 is the invoice header, table 1 the contact email and table 2 the
    ''' payment summary. The code reads row 0 of tables 0 and 2 without checking counts.
    ''' </summary>
    Private Sub traerDatosVerFactura()
        Dim objwsPV As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            'traer datos facturaPV
            Dim objwsPV2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            Dim newmoned As String
            newmoned = txtmondeda.SelectedValue

            ' The header fields are written back over the text boxes. This includes txtDocu, which
            ' CargarHistoricoPagos parses later in this method.
            ds = objwsPV2.SelecttraerDatosVerFacturacompra(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
            txtterminal.Text = ds.Tables(0).Rows(0)("N° Terminal").ToString
            txtubicacion.Text = ds.Tables(0).Rows(0)("Localización").ToString
            txtsucursal.Text = ds.Tables(0).Rows(0)("Sucursal").ToString
            txtDocu.Text = ds.Tables(0).Rows(0)("N° Factura").ToString

            txtnombreCliente.Text = ds.Tables(0).Rows(0)("Clientes").ToString
            txtCondicionVenta.SelectedValue = ds.Tables(0).Rows(0)("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = ds.Tables(0).Rows(0)("plazo_credito").ToString
            txtmedioPago.SelectedValue = ds.Tables(0).Rows(0)("id_medio_pago").ToString
            txtmondeda.SelectedValue = ds.Tables(0).Rows(0)("Monedas").ToString
            vcedulaCliente = ds.Tables(0).Rows(0)("N° Identificación").ToString
            vcedulaTipo = ds.Tables(0).Rows(0)("id_tipo_identificacion").ToString

            txtobservaciones.Text = ds.Tables(0).Rows(0)("Observaciones").ToString
            txttipocambio.Text = ds.Tables(0).Rows(0)("Tipo de Cambio").ToString

            lblmontoFac.Text = CDec(ds.Tables(0).Rows(0)("Total de Comprobante")).ToString("N2")

            ' Amounts are converted with CDec and shown with two decimals, for example 1500 as
            ' 1,500.00. The counts of notes are formatted the same way.
            lblmontoPE.Text = CDec(ds.Tables(2).Rows(0)("totalpendiente")).ToString("N2")
            lblmontoPa.Text = CDec(ds.Tables(2).Rows(0)("totalabono")).ToString("N2")
            lblbalance.Text = CDec(ds.Tables(2).Rows(0)("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(ds.Tables(2).Rows(0)("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(ds.Tables(2).Rows(0)("conNC")).ToString("N2")
            lblcantNC.Text = CDec(ds.Tables(2).Rows(0)("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(ds.Tables(2).Rows(0)("cantNDs")).ToString("N2")

            ' lblmontoPa is assigned a second time, so the header's "Total abonado" is what
            ' remains shown, not table 2's totalabono.
            lblmontoPa.Text = CDec(ds.Tables(0).Rows(0)("Total abonado")).ToString("N2")
            lblfechacreacion.Text = ds.Tables(0).Rows(0)("Fechas Creación").ToString
            lblfechaPago.Text = ds.Tables(0).Rows(0)("Fecha Pago").ToString

            ' Table 1 is optional. vCorreoCliente keeps its previous value when the table has no
            ' rows.
            If ds.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = ds.Tables(1).Rows(0)("correo").ToString
            End If

            ' Zero or more days is shown as the number. A negative value shows "Sin Atraso".
            If CInt(ds.Tables(0).Rows(0)("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = ds.Tables(0).Rows(0)("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If

            'validar si esta pago o no la factura para permitir hacerle la Nota
            If CDec(ds.Tables(0).Rows(0)("Total Pendiente de Pago")).ToString("N2") <> 0 Then
                ' The emit button depends on the pending balance. A fully paid invoice also forces
                ' "Sin Atraso", replacing the day count set above.
                btnEmitir.Enabled = True
            Else
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            End If

            traertarifastotalesNC()
            CargarHistoricoPagos()


            'habiliardad cambiar moneda nota 
            traertarifasTipoCambioActual()
            ' Any invoice currency other than "CRC" shows the exchange-rate group and names that
            ' currency. The check reads the row directly, not the combo set earlier.
            If ds.Tables(0).Rows(0)("Monedas").ToString <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = ds.Tables(0).Rows(0)("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If

            ' Type "G" marks the receipt as an expense, which unlocks the tax-condition combo. The
            ' percentage combo is enabled only for condition "02", but its value is loaded either
            ' way.
            If ds.Tables(0).Rows(0)("Tipo Documento Recepcion").ToString = "G" Then
                checkEsGasto.Checked = True
                cmbCondicionImpuesto.Enabled = True
                cmbCondicionImpuesto.SelectedValue = ds.Tables(0).Rows(0)("Recepcion Gasto Condicion Impuesto").ToString
                If ds.Tables(0).Rows(0)("Recepcion Gasto Condicion Impuesto").ToString = "02" Then cbmPorcentaje.Enabled = True
                ' The stored percentage goes through Convert.ToInt32 before ToString, so 50.0
                ' selects the item whose value is "50".
                cbmPorcentaje.SelectedValue = Convert.ToInt32(ds.Tables(0).Rows(0)("Recepcion Gasto Porcentaje Acreditacion")).ToString
            Else
                checkEsGasto.Checked = False
                cmbCondicionImpuesto.Enabled = False
                cbmPorcentaje.Enabled = False
            End If


        Catch e As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objwsPV.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objwsPV.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema comunicación : commProblem")
            Me.Hide()
            objwsPV.Abort()
        End Try


    End Sub
    ''' <summary>
    ''' Binds the supplier payment history grid to table 0 for the invoice number in txtDocu. It
    ''' uses the same abort-and-hide handling as the other service calls.
    ''' </summary>
    Sub CargarHistoricoPagos()
        Dim objwsPV As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objwsPV3 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ' CInt throws on a blank or non-numeric txtDocu, and the Catch blocks below do not
            ' handle that.
            ds = objwsPV3.SelectHistoricosPagosProveedores(id_cliente_ws, CInt(txtDocu.Text))
            DGVHistorypagos.DataSource = ds.Tables(0)
        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objwsPV.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objwsPV.Abort()
        Catch ex2 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema comunicación : commProblem")
            Me.Hide()
            objwsPV.Abort()
        End Try
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

    End Sub


End Class
