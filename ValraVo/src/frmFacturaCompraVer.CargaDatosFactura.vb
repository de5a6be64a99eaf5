' Loads a purchase invoice into this form for viewing. CargarEditar stores the invoice keys in
' form-level fields and fills the lookup combos from the web service. It then calls
' traerDatosVerFactura, which copies the invoice header, totals and status flags into the controls
' and triggers the tax-total and payment-history loads. CargarTotalesOtrasMonedas converts the
' shown totals with the rate in txttipocambio, so it needs those labels and that text box filled
' first. Each service method takes the client from FentabexToolsServiceClientInstance.Instancia;
' on a timeout, fault or communication error it shows a message, hides the form and aborts that
' client.
Imports System.Data
Imports System.ServiceModel
Imports AccesoLocalDB

Partial Public Class frmFacturaCompraVer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shows the totals in a second currency. The group stays hidden only when the rate text is
    ''' exactly "1.00"; a rate typed as "1" does not match and is still converted.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        If txttipocambio.Text <> "1.00" Then

            ' Chooses the direction of conversion. When the local and global currencies differ,
            ' totals are multiplied by the rate (subtotal 100 at rate 540.50 gives 54,050.00).
            ' Otherwise they are divided (54050 / 540.50 gives 100.00).
            If MonedaLocal <> MonedaGlobal Then
                'etiquetas
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal

                Label9.Text = MonedaGlobal
                Label21.Text = MonedaGlobal
                Label24.Text = MonedaGlobal

                ' Blank totals become "0" so the CDec calls below do not throw on an empty string.
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"

                'datos
                Dim vmon As String
                ' If the invoice is already in the global currency, the second-currency labels
                ' name the local currency instead. Otherwise they name the invoice currency.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    vmon = MonedaLocal
                Else
                    vmon = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True

                lblmonedaExtrangera.Text = vmon

                lblmonedaExtrangera1.Text = vmon
                lblmonedaExtrangera5.Text = vmon

                lblmonedaExtrangera3.Text = vmon
                lblmonedaExtrangera4.Text = vmon

                ' N2 formats with two decimals and the current culture's group separators, so
                ' these labels are display text, not raw numbers.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")

            Else
                ' Same blank-to-zero guard as the other branch, needed before the divisions below.
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"

                gbtotalesmonedext.Visible = True

                ' In this branch the labels always name the currency selected on the invoice.
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString

                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString

                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString


                ' Divides by the rate. A rate text such as "0.00" also reaches this branch,
                ' because it is not "1.00", and the division then raises DivideByZeroException.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")
            End If

        Else
            ' A rate of exactly "1.00" means no conversion is shown at all.
            gbtotalesmonedext.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Entry point for opening an existing purchase invoice. The combos must be loaded before
    ''' traerDatosVerFactura runs, because that method selects items in them by value and reads
    ''' txtmondeda. The keys stored here are the ones that method sends to the service.
    ''' </summary>
    Public Sub CargarEditar(facturaPV As Integer, Sucursal As String, Terminal As String, localizacion As String)
        vConsultaFacturaPV = facturaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vConsultaLocalizacion = localizacion

        ' These boxes are filled straight away and later overwritten with the values the service
        ' returns for the same invoice.
        txtsucursal.Text = vConsultaSucursal
        txtterminal.Text = vConsultaTerminal
        txtubicacion.Text = vConsultaLocalizacion


        CargarComboCondicionVenta(txtCondicionVenta)
        CargarComboMediosPagos(txtmedioPago)
        CargarMonedas()
        CargarComboPlazoCredito(txtplazocredito)
        CargarComboTiposMensaje()
        CargarComboCondicionesImpuesto()
        CargarComboPorcentajes()

        ' Fills the header, including txtDocu, before the product lines are loaded with the same
        ' client id and keys.
        traerDatosVerFactura()
        CargarProductos(id_cliente_ws, vConsultaLocalizacion, vConsultaFacturaPV)

        ' The form is view-only, so the credit term, print, email and client-data controls start
        ' disabled.
        txtplazocredito.Enabled = False

        btnImprimir.Enabled = False
        btnenviaremail.Enabled = False

        gruDatoscliente.Enabled = False


        'si es factura proveeedor enviar a hacienda se bloquea 

        If UsuarioRegimen = "SimplificadoSinHacienda" Then
            ' This runs after traerDatosVerFactura, so it overrides the enabled state that method
            ' may have set on this button for this regimen.
            btEnviarHacienda.Enabled = False
        End If

        'si el pago está hecho y el documento se puede enviar por hacienda entonces se puede enviar a email 

        If (UsuarioRegimen = "SimplificadoSinHacienda" Or
            UsuarioRegimen = "SimplificadoConHacienda") AndAlso PagoguardadoP = True Then
            ' Email is re-enabled only for the two simplified regimens and only when PagoguardadoP
            ' is True. It overrides the disable done a few lines above.
            btnenviaremail.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Reads one invoice from the service. Header fields come from row 0 of table 0 and balance
    ''' figures from row 0 of table 2. An empty table would raise an index error, which none of the
    ''' three catch blocks handles.
    ''' </summary>
    Private Sub traerDatosVerFactura()
        Dim WSwolkPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim vMoneda As String

            Dim WSwolkPV_obj As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            vMoneda = txtmondeda.SelectedValue
            ds = WSwolkPV_obj.SelecttraerDatosVerFacturacompra(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

            ' A value of "0" marks an invoice that has no Hacienda key yet. The send-button block
            ' further down depends on it.
            Dim NumHacienda As String = ds.Tables(0).Rows(0).Item("Consecutivo Hacienda").ToString

            txtterminal.Text = ds.Tables(0).Rows(0).Item("N° Terminal").ToString
            txtubicacion.Text = ds.Tables(0).Rows(0).Item("Localización").ToString
            txtsucursal.Text = ds.Tables(0).Rows(0).Item("Sucursal").ToString

            txtDocu.Text = ds.Tables(0).Rows(0).Item("N° Factura").ToString
            txtnombreCliente.Text = ds.Tables(0).Rows(0).Item("Clientes").ToString

            ' Combos are selected by their value member as strings, so each value must match one
            ' in the lists loaded by CargarEditar.
            txtCondicionVenta.SelectedValue = ds.Tables(0).Rows(0).Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = ds.Tables(0).Rows(0).Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = ds.Tables(0).Rows(0).Item("id_medio_pago").ToString

            txtmondeda.SelectedValue = ds.Tables(0).Rows(0).Item("Monedas").ToString

            vcedulaCliente = ds.Tables(0).Rows(0).Item("N° Identificación").ToString
            vcedulaTipo = ds.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString

            txtobservaciones.Text = ds.Tables(0).Rows(0).Item("Observaciones").ToString

            ' CargarTotalesOtrasMonedas reads this stored rate, and its exact text decides whether
            ' conversion is shown.
            txttipocambio.Text = ds.Tables(0).Rows(0).Item("Tipo de Cambio").ToString

            lblmontoFac.Text = CDec(ds.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(ds.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")
            lblmontoPa.Text = CDec(ds.Tables(0).Rows(0).Item("Total abonado")).ToString("N2")
            ' Payment balance, last payment and note counts come from the third table of the
            ' result.
            lblbalance.Text = CDec(ds.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(ds.Tables(2).Rows(0).Item("ultimoabono")).ToString("N2")

            lbltotaldeNC.Text = CDec(ds.Tables(2).Rows(0).Item("conNC")).ToString("N2")
            lblcantNC.Text = CDec(ds.Tables(2).Rows(0).Item("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(ds.Tables(2).Rows(0).Item("cantNDs")).ToString("N2")

            ' Parsed back from the formatted label text, so "1,250.00" becomes 1250.
            montoPendienteNuevo = CDec(lblmontoPE.Text)

            lblfechacreacion.Text = ds.Tables(0).Rows(0).Item("Fechas Creación").ToString
            lblfechaPago.Text = ds.Tables(0).Rows(0).Item("Fecha Pago").ToString
            ' A negative delay shows "Sin Atraso", while zero or more shows the number. For
            ' example, -3 gives "Sin Atraso" and 0 gives "0".
            If CInt(ds.Tables(0).Rows(0).Item("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = ds.Tables(0).Rows(0).Item("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If


            ' When nothing is pending, emitting is disabled and the days label is forced to "Sin
            ' Atraso", even if the delay above was zero or more.
            If (CDec(ds.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")) = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If

            ' Runs after the header is loaded because CargarHistoricoPagos looks up payments by
            ' txtDocu.Text, which is set above.
            traertarifastotales(vConsultaLocalizacion)
            CargarHistoricoPagos()

            Call traertarifasTipoCambioActual()

            ' The exchange-rate group appears only for invoices whose currency is not "CRC".
            If ds.Tables(0).Rows(0).Item("Monedas").ToString <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = ds.Tables(0).Rows(0).Item("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If

            ' Without a key the send button is offered. With one, the key is shown and the button
            ' is hidden and disabled.
            If NumHacienda = "0" Then
                btEnviarHacienda.Visible = True
                btEnviarHacienda.Enabled = True
            Else
                lblHacienda.Text = "Clave: " + NumHacienda
                lblHacienda.Visible = True
                btEnviarHacienda.Visible = False
                btEnviarHacienda.Enabled = False
            End If

            'datos ingresos/ gastos
            If ds.Tables(0).Rows(0).Item("Tipo Documento Recepcion").ToString = "G" Then
                ' Expense documents ("G") unlock the tax-condition combo, and the percentage combo
                ' is unlocked only for condition "02". The percentage goes through Convert.ToInt32
                ' so that a stored 50.00 selects the item valued "50".
                checkEsGasto.Checked = True
                cmbCondicionImpuesto.Enabled = True
                cmbCondicionImpuesto.SelectedValue = ds.Tables(0).Rows(0).Item("Recepcion Gasto Condicion Impuesto").ToString
                If ds.Tables(0).Rows(0).Item("Recepcion Gasto Condicion Impuesto").ToString = "02" Then
                    cbmPorcentaje.Enabled = True
                End If
                cbmPorcentaje.SelectedValue = Convert.ToInt32(ds.Tables(0).Rows(0).Item("Recepcion Gasto Porcentaje Acreditacion")).ToString
            Else
                ' Non-expense documents keep both tax combos locked.
                checkEsGasto.Checked = False
                cmbCondicionImpuesto.Enabled = False
                cbmPorcentaje.Enabled = False
            End If


            ' Once a reception key exists, the XML reception group can no longer be used.
            If ds.Tables(0).Rows(0).Item("Clave Recepcion Hacienda").ToString <> "0" Then
                gpboxRecepcionDocumentoXML.Enabled = False
            End If

            ' When a provider invoice key is stored, it replaces the observations text loaded
            ' earlier.
            If ds.Tables(0).Rows(0).Item("Clave Factura Proveedor").ToString <> "0" Then
                txtobservaciones.Text = ds.Tables(0).Rows(0).Item("Clave Factura Proveedor").ToString
            End If

        Catch ex As System.TimeoutException
            ' Hides the form and aborts the client shared through Instancia, so the rest of this
            ' method does not run.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            WSwolkPV.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WSwolkPV.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WSwolkPV.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the supplier payment history by the document number in txtDocu, so it must run after
    ''' traerDatosVerFactura has filled that box.
    ''' </summary>
    Sub CargarHistoricoPagos()
        Dim WSwolkPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try


            'vidventa se trae de cargareditar 
            Dim WSwolkPV_obj As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = WSwolkPV_obj.SelectHistoricosPagosProveedores(id_cliente_ws, txtDocu.Text)
            ' Binds the first returned table directly; its columns are whatever the service sends.
            DGVHistorypagos.DataSource = ds.Tables(0)

            'alinear las celdas del encabezado 
            DGVHistorypagos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVHistorypagos.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Rows alternate between the two shared grid colors colorDGPRI and colorDGSEG.
            DGVHistorypagos.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVHistorypagos.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            WSwolkPV.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WSwolkPV.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WSwolkPV.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Registers _ButtonLogger as an application-wide message filter when the form loads.
    ''' </summary>
    Private Sub frmFacturaCompraVer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Application.AddMessageFilter(_ButtonLogger)

        If UsuarioRegimen = "Tradicional" _
        Or UsuarioRegimen = "SimplificadoConHacienda" Then
            ' The XML reception group is shown only for the Tradicional and
            ' SimplificadoConHacienda regimens.
            gpboxRecepcionDocumentoXML.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' Binds the service result itself, not a table taken from it, and shows "mensaje" while
    ''' keeping "id_mensaje" as the value.
    ''' </summary>
    Private Sub CargarComboTiposMensaje()
        Dim WSwolkPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim WSwolkPV_obj As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            cmbTipoMensaje.DataSource = WSwolkPV_obj.SelectTiposdeMensajeRecepcion

            cmbTipoMensaje.DisplayMember = "mensaje"
            cmbTipoMensaje.ValueMember = "id_mensaje"

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            WSwolkPV.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WSwolkPV.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WSwolkPV.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Values are the "codigo" column. traerDatosVerFactura selects by these codes and treats "02"
    ''' as the one that unlocks the percentage combo.
    ''' </summary>
    Private Sub CargarComboCondicionesImpuesto()
        Dim WSwolkPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim WSwolkPV_obj As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            cmbCondicionImpuesto.DataSource = WSwolkPV_obj.SelectCondicionesImpuestoRecepcion.Tables(0)

            cmbCondicionImpuesto.DisplayMember = "descripcion"
            cmbCondicionImpuesto.ValueMember = "codigo"

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            WSwolkPV.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WSwolkPV.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WSwolkPV.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Delegates to CargarComboPorcentajesImpuestoAcreditar. Only the three service exceptions
    ''' below are handled; any other error reaches the caller.
    ''' </summary>
    Private Sub CargarComboPorcentajes()
        Dim WSwolkPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            CargarComboPorcentajesImpuestoAcreditar(cbmPorcentaje)
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            WSwolkPV.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WSwolkPV.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WSwolkPV.Abort()
        End Try
    End Sub

End Class
