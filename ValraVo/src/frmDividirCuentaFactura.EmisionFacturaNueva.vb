' Splits a point-of-sale invoice in two through web-service calls, then takes payment for the new
' invoice and updates the form. The save handler first creates the new invoice. It then rebuilds
' the parent invoice on the server from DTFacturaPadre and rebuilds the new invoice from
' DTFacturaNueva, so both server invoices match the two local tables. After that it loads totals,
' runs the payment dialog, records related data, and decides whether another split can follow.
' Form fields such as id_facturaPVNueva, montoPendienteNuevo, PagoguardadoP and vverEstadoHacienda
' carry state between these steps. Totals must be loaded before payment, because the payment
' dialog reads lbltotaltotal.Text.
Imports System.Data.SqlClient
Imports ClasesCompartidas
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.ServiceModel

Partial Public Class frmDividirCuentaFactura
    Inherits Form

    ''' <summary>
    ''' The order of steps matters. The new invoice header must exist before lines are added to it,
    ''' and the parent's server lines are all removed before its remaining lines are re-added.
    ''' Payment can only run after totals load successfully.
    ''' </summary>
    Private Sub btnGuardarEmitir_Click(sender As Object, e As EventArgs) Handles btnGuardarEmitir.Click

        ' Stops before any server call, so nothing is created when no product has been moved into
        ' the new invoice.
        If DTFacturaNueva.Rows.Count = 0 Then
            MsgBox("La factura nueva no tiene productos. Mueva los que desee dividir e intente nuevamente.")
            Exit Sub
        End If

        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        ' Passed to ProcesoFacturasPV below to mark the created invoice as the product of a split.
        vIndFacturaDividida = "S"
        ' An empty or generic name turns the invoice into a generic-customer invoice. The
        ' identification and email fields are blanked, so ObtenerDatosCorreo later offers only the
        ' copy address, if any.
        If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
            txtnombreCliente.Text = "CLIENTE GENERICO"
            id_tipoidentificacion_nueva = ""
            identificacion_cliente_nueva = ""
            nombreCliente = "CLIENTE GENERICO"
            vCorreoCliente = ""
        End If

        ' Fills empty observations with a fixed text before the value is sent with the invoice
        ' header.
        If tbxObservaciones.Text = "" Then
            tbxObservaciones.Text = "SIN OBSERVACIONES"
        End If

        'Crear la nueva factura con esos datos iniciales.

        Dim proceso = proxy.ProcesoFacturasPV(id_cliente_ws, id_facturaPVNueva, vverClaveHacienda, id_tipoidentificacion_nueva, identificacion_cliente_nueva, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, txtnombreCliente.Text, id_condicion_venta_nueva, plazo_credito_nueva, id_medio_pago_nueva, id_moneda_nueva, tipo_cambio_nueva, tbxObservaciones.Text, vIndFacturaDividida, vCodigoAfiliado, ActividadEconomica_nueva, ZonaHoraria, Usuario)

        ' A negative result is treated as failure. No lines have been touched yet, so both
        ' invoices stay as they were.
        If proceso < 0 Then
            MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
            Exit Sub
        End If

        'Mueve los productos

        CargarPorcentajeImpuestoServicio(id_cliente_ws, UsuarioUbicacion)

        ' Reads every line the parent invoice holds on the server. Each one is deleted below by
        ' product code and quantity, which empties the parent before it is rebuilt from the local
        ' table.
        Dim DtFacturaNuevaTabla As DataTable = proxy.SelectProductosFacturaParaDividir(id_cliente_ws, UsuarioUbicacion, id_facturaPVPadre).Tables(0)

        'Revertir cambios en la factura padre.

        For Each row As DataRow In DtFacturaNuevaTabla.Rows
            ' These deletions must all finish before the re-add loop. Otherwise the lines re-added
            ' from DTFacturaPadre would be added on top of the old quantities.
            proxy.EliminarLineaFacturaPV(id_cliente_ws, id_facturaPVPadre, row.Item("Código Producto"), UsuarioUbicacion, row.Item("Cantidad"), Usuario, ZonaHoraria)
        Next

        'Reagregar productos que sí se van a quedar en la factura Padre.

        For Each row As DataRow In DTFacturaPadre.Rows
            ' The discount and price are taken per row, so each line keeps its own values when it
            ' is re-added to the parent.
            Dim descuentoTotal As Double = 0
            Dim tPrecioUnitario As Decimal = 0.0
            ' With the flag "1" the discounted unit price is sent. Any other value sends the price
            ' originally entered, before discount.
            If CambioPrecioSinImpuesto = "1" Then
                tPrecioUnitario = row.Item("Precio Unitario").ToString 'Precio Unitario con Descuento
            Else
                tPrecioUnitario = row.Item("Precio Ingresado").ToString 'Precio Ingresado, sin descuento
            End If
            descuentoTotal = row.Item("Descuento Factura")

            ' The exoneration-active column maps "0" to False and any other text to True,
            ' including an empty value.
            proxy.ProcesoDetalleFacturasPVConExoneracion(id_cliente_ws, id_facturaPVPadre, row.Item("Código Producto").ToString, UsuarioUbicacion, row.Item("Cantidad").ToString, descuentoTotal, tPrecioUnitario, row.Item("IsExonerado").ToString, If(row.Item("Enoneracion Impuesto Activo").ToString = "0", False, True), row.Item("Codigo Tipo Exoneracion").ToString, row.Item("Codigo Autorizacion Exoneracion").ToString, row.Item("Institucion Exoneracion").ToString, row.Item("Porcentaje Exoneracion").ToString, fechaEmisionExoneracion, Usuario, ZonaHoraria)

        Next

        'Eliminamos todos los productos anteriores en la factura nueva porque aún no está registrada la mitad de los productos, los que no fueron tomados por el cliente.

        Dim DtFacturaMitadNueva As DataTable = proxy.SelectProductosFacturaParaDividir(id_cliente_ws, UsuarioUbicacion, id_facturaPVNueva).Tables(0)
        ' Clears whatever lines the new invoice already holds on the server, so re-adding from
        ' DTFacturaNueva does not double any quantity.
        For Each row As DataRow In DtFacturaMitadNueva.Rows
            proxy.EliminarLineaFacturaPV(id_cliente_ws, id_facturaPVNueva, row.Item("Código Producto"), UsuarioUbicacion, row.Item("Cantidad"), Usuario, ZonaHoraria)
        Next

        For Each row As DataRow In DTFacturaNueva.Rows
            Dim descuentoTotal As Double = 0
            Dim tPrecioUnitario As Decimal = 0.0
            If CambioPrecioSinImpuesto = "1" Then
                tPrecioUnitario = row.Item("Precio Unitario").ToString 'Precio Unitario con Descuento
            Else
                tPrecioUnitario = row.Item("Precio Ingresado").ToString 'Precio Ingresado, sin descuento
            End If
            ' descuentoTotal is always 0 here because it was just reset, so the choice depends
            ' only on desc_fijo_cliente. With "" or "0.000" the row's own discount is used. With
            ' "5" the line gets 5 + 0 = 5 and the row discount is ignored. With "0" it gets 0, and
            ' the row discount is also ignored.
            If descuentoTotal = 0 And (desc_fijo_cliente = "" Or desc_fijo_cliente = "0.000") Then
                'no hay descuento prestablecido, ni por parte del cliente normal, ni del afiliado del CR.
                descuentoTotal = row.Item("Descuento Factura")
            Else
                If desc_fijo_cliente <> "" Then 'buscar si algún cliente normal está sumando un descuento por tener un cliente asignado a la factura.
                    descuentoTotal = CDec(desc_fijo_cliente) + descuentoTotal
                End If
            End If
            proxy.ProcesoDetalleFacturasPVConExoneracion(id_cliente_ws, id_facturaPVNueva, row.Item("Código Producto").ToString, UsuarioUbicacion, row.Item("Cantidad").ToString, descuentoTotal, tPrecioUnitario, row.Item("IsExonerado").ToString, If(row.Item("Enoneracion Impuesto Activo").ToString = "0", False, True), row.Item("Codigo Tipo Exoneracion").ToString, row.Item("Codigo Autorizacion Exoneracion").ToString, row.Item("Institucion Exoneracion").ToString, row.Item("Porcentaje Exoneracion").ToString, fechaEmisionExoneracion, Usuario, ZonaHoraria)

        Next


        ' Totals fill the labels that the payment dialog and the other-currency display read. If
        ' loading fails, the new invoice remains on the server with its lines but without payment.
        traertarifastotales()
        If Not totalesCargados Then
            Exit Sub
        End If
        ' The payment dialog updates montoPendienteNuevo and PagoguardadoP, and the checks below
        ' depend on them.
        FinalizarPagoFacturaNueva()
        GuardarRelacionVentaVendedor()

        ' A table link is saved only when the split started from a table.
        If id_mesa <> "" Then
            GuardarMesaFactura()
        End If

        btnNuevaDivision.Enabled = True

        ' Reloads the payment method stored for the new invoice, because the payment dialog may
        ' have changed it.
        Dim dsDatosFactura As DataSet = proxy.SelecttraerDatosVerFactura(id_cliente_ws, id_facturaPVNueva, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion)
        If dsDatosFactura.Tables.Count > 0 AndAlso dsDatosFactura.Tables(0).Rows.Count > 0 Then
            id_medio_pago_nueva = dsDatosFactura.Tables(0).Rows(0).Item("id_medio_pago").ToString
        End If

        ' A saved payment with nothing pending locks the form and offers another split. A saved
        ' payment with an amount still pending locks the controls, and the check below also offers
        ' another split. If no payment was saved, the form stays editable.
        If PagoguardadoP = True AndAlso CDbl(montoPendienteNuevo) = 0 Then
            btnGuardarEmitir.Enabled = False
            DeshabilitarControles()
            VerificarNuevaDivision()
        ElseIf PagoguardadoP = True Then
            DeshabilitarControles()
        End If

        If PagoguardadoP = True AndAlso CDbl(montoPendienteNuevo) > 0 Then
            VerificarNuevaDivision()
        End If


    End Sub
    ''' <summary>
    ''' Offers another split only while the parent grid still has rows. With no rows left, the
    ''' new-division button is disabled.
    ''' </summary>
    Private Sub VerificarNuevaDivision()
        If DGVFacturaPadre.Rows.Count > 0 Then

            If MsgBox("Factura Dividida correctamente. ¿Desea realizar una nueva división?", MsgBoxStyle.YesNo, "División de factura") = MsgBoxResult.Yes Then
                ' The new form receives the parent invoice id and the customer, affiliate and sale
                ' context. Its currency is set to MonedaGlobal rather than this form's id_moneda.
                Dim frmnuevo As New frmDividirCuentaFactura
                frmnuevo.id_facturaPVPadre = id_facturaPVPadre
                frmnuevo.ActividadEconomica = ActividadEconomica
                frmnuevo.identificacion_cliente = identificacion_cliente
                frmnuevo.id_tipoidentificacion = id_tipoidentificacion
                frmnuevo.id_mesa = id_mesa
                frmnuevo.vCodigoAfiliado = vCodigoAfiliado
                frmnuevo.vAfiliado = vAfiliado
                frmnuevo.id_medio_pago = id_medio_pago
                frmnuevo.id_moneda = MonedaGlobal
                frmnuevo.plazo_credito = plazo_credito
                frmnuevo.tipo_cambio = tipo_cambio
                frmnuevo.id_condicion_venta = id_condicion_venta
                frmnuevo.vLimiteAfiliado = vLimiteAfiliado
                frmnuevo.vSaldoAfiliado = vSaldoAfiliado
                frmnuevo.copiaCorreo = copiaCorreo
                frmnuevo.nombreCliente = nombreCliente
                frmnuevo.desc_fijo_cliente = desc_fijo_cliente

                ' Cleared before Close so that any closing logic reading the flag sees False.
                ' ShowDialog then blocks until the next split form closes, and only afterward does
                ' the button update below run.
                mostrarMsjCierreVentana = False
                Me.Close()
                frmnuevo.ShowDialog()
            Else
                Me.Close()
            End If

            btnNuevaDivision.Enabled = True
        Else
            btnNuevaDivision.Enabled = False
            mostrarMsjCierreVentana = False
        End If
    End Sub
    ''' <summary>
    ''' Prevents any further movement of products or change of customer on a split that already has
    ''' a saved payment. The cancel button is relabelled so it acts as the way out.
    ''' </summary>
    Private Sub DeshabilitarControles()
        btnCancelarDividirCuenta.Text = "CERRAR"
        btnQuitarManual.Enabled = False
        btnQuitarTotal.Enabled = False
        btnQuitarUnidad.Enabled = False
        btnDevolverManual.Enabled = False
        btnDevolverUnidad.Enabled = False
        btnDevolverTotal.Enabled = False
        btn_agregarPro.Enabled = False
        btn_quitarPro.Enabled = False
        btnDetallesFacturaNueva.Enabled = False
        btnBuscarClientes.Enabled = False
        btn_newcliente.Enabled = False
        DGVFacturaNueva.Enabled = False
        DGVFacturaPadre.Enabled = False
        tbxCantidadManual.Enabled = False
        txtnombreCliente.Enabled = False
        btnImpuestoServ.Enabled = False
    End Sub
    ''' <summary>
    ''' Reset at the start of each load and set only after every label and the other-currency totals
    ''' are filled. The save handler uses it to skip payment after a failure.
    ''' </summary>
    Private totalesCargados As Boolean = False
    Private Sub traertarifastotales()
        totalesCargados = False
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim tblfacturastotales As New DataSet
            ' Reads the first row of the totals query for the new invoice. Its columns fill the
            ' five total labels as text exactly as the server returns them.
            tblfacturastotales = proxy2.Selectfacturatotales(id_cliente_ws, UsuarioUbicacion, id_facturaPVNueva)
            lblsubtotal1.Text = tblfacturastotales.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = tblfacturastotales.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = tblfacturastotales.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = tblfacturastotales.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = tblfacturastotales.Tables(0).Rows(0).Item("TOTALFINAL").ToString

            'Calcular total otras monedas.

            CargarTotalesOtrasMonedas()
            totalesCargados = True

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Converts the five totals into a second currency with tipo_cambio_nueva. An exchange rate of
    ''' 1 hides the second-currency group entirely.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        If CDbl(tipo_cambio_nueva) <> "1.00" Then 'Si el usuario elige pagar en moneda local en su divisa interna.

            ' When local and global currencies differ, amounts are multiplied by the rate: a total
            ' of 100 at rate 540 shows 54,000.00. Otherwise they are divided: 54000 at rate 540
            ' shows 100.00.
            If MonedaLocal <> MonedaGlobal Then
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal

                ' Empty labels are set to "0" so the CDec conversions below do not fail on blank
                ' text.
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
                Dim temoneda As String
                ' The currency label shows the local currency when the invoice is already in the
                ' global currency. Otherwise it shows the invoice's own currency.
                If id_moneda_nueva = MonedaGlobal Then
                    temoneda = MonedaLocal
                Else
                    temoneda = id_moneda_nueva
                End If
                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = temoneda
                lblmonedaExtrangera1.Text = temoneda
                lblmonedaExtrangera5.Text = temoneda
                lblmonedaExtrangera3.Text = temoneda
                lblmonedaExtrangera4.Text = temoneda

                ' "N2" formats with two decimals and group separators in the current culture.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * tipo_cambio_nueva).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * tipo_cambio_nueva).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * tipo_cambio_nueva).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * tipo_cambio_nueva).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * tipo_cambio_nueva).ToString("N2")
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
                lblmonedaExtrangera.Text = id_moneda_nueva
                lblmonedaExtrangera1.Text = id_moneda_nueva
                lblmonedaExtrangera5.Text = id_moneda_nueva
                lblmonedaExtrangera3.Text = id_moneda_nueva
                lblmonedaExtrangera4.Text = id_moneda_nueva

                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / tipo_cambio_nueva).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / tipo_cambio_nueva).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / tipo_cambio_nueva).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / tipo_cambio_nueva).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / tipo_cambio_nueva).ToString("N2")
            End If

        Else
            gbtotalesmonedext.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Opens the payment dialog for the new invoice and reads its results back into the form's
    ''' fields. It then enables or disables the email and tax-authority buttons from the send mode,
    ''' the document type, the electronic state and the regime.
    ''' </summary>
    Private Sub FinalizarPagoFacturaNueva()

        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim FormaEnvio As String = String.Empty

        Dim frm As New frmFacturaFinalizarPago
        ' The send mode comes from the setting key "EnvioTiqueteHacienda". The value "Auto"
        ' selects the first branch below, and any other value is treated as manual sending.
        FormaEnvio = proxy.SelectFormaEnvioHacienda(id_cliente_ws, "EnvioTiqueteHacienda")

        Dim dtCorreo As Dictionary(Of String, String) = ObtenerDatosCorreo()

        ' The total is passed both as a decimal and as its label text, together with the pending
        ' amount and the saved flag, so the dialog can continue a partial payment.
        frm.CargarTotal(id_facturaPVNueva, id_tipoidentificacion_nueva, identificacion_cliente_nueva, txtnombreCliente.Text, id_condicion_venta_nueva, plazo_credito_nueva, id_moneda_nueva, tipo_cambio_nueva, CDec(lbltotaltotal.Text), lbltotaltotal.Text, montoPendienteNuevo, PagoguardadoP, "E", vAfiliado, vLimiteAfiliado, vSaldoAfiliado, FormaEnvio, dtCorreo("Cliente"), dtCorreo("Correos"), False, "FacturaVentaGrande")

        frm.ShowDialog()

        ' The pending amount and the saved flag read back here drive the locking and the new-split
        ' offer in the save handler.
        montoPendienteNuevo = frm.GbloMontoPendiente
        PagoguardadoP = frm.Pagoguardado
        vPagaConLocal = frm.vPagaConLocal
        vVueltoLocal = frm.vVueltoLocal
        btnImprimir.Enabled = True

        Dim TipoDocumentoEnviado As String = frm.vGlobalTipoDocumentoEnviado 'Variable de tipo de documento enviado de la ventada

        ' In automatic mode the buttons change only when the payment was saved and the document is
        ' an invoice or a ticket. Otherwise they keep their previous state.
        If FormaEnvio = "Auto" Then
            If TipoDocumentoEnviado = ConstFactura And PagoguardadoP = True Then
                btnenviaremail.Enabled = True

                ' If either the dialog's state or the stored state is one of the six listed
                ' values, the document is treated as already sent and both tax-authority buttons
                ' are disabled.
                Select Case frm.vGlobalEstado
                    Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                        btnTicketHacienda.Enabled = False
                        btEnviarHacienda.Enabled = False
                    Case Else
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False
                            Case Else
                                btnTicketHacienda.Enabled = True
                                btEnviarHacienda.Enabled = True

                        End Select

                End Select
            ElseIf TipoDocumentoEnviado = ConstTiquete And PagoguardadoP = True Then
                btnenviaremail.Enabled = True
                Select Case frm.vGlobalEstado
                    Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                        btnTicketHacienda.Enabled = False
                        btEnviarHacienda.Enabled = False
                    Case Else
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                btnTicketHacienda.Enabled = False
                                btEnviarHacienda.Enabled = False
                            Case Else
                                btnTicketHacienda.Enabled = True
                                btEnviarHacienda.Enabled = True
                        End Select
                End Select
            End If
        Else 'Si es envio manual
            ' Manual mode looks only at the stored state, because the dialog's state is not
            ' consulted on this path.
            Select Case vverEstadoHacienda
                Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                    btnTicketHacienda.Enabled = False
                    btEnviarHacienda.Enabled = False
                Case Else
                    btnTicketHacienda.Enabled = True
                    btEnviarHacienda.Enabled = True
            End Select
        End If


        ' The stored key and state are updated only after the button decisions above. Those
        ' decisions therefore used the earlier vverEstadoHacienda together with the dialog's
        ' state.
        If frm.vGlobalClave <> String.Empty Then
            'actualizar el label de hacienda.
            Select Case frm.vGlobalEstado
                Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                    lblHacienda.Text = "Clave: " & frm.vGlobalClave & System.Environment.NewLine & "Estado: " & frm.vGlobalEstado
                    vverClaveHacienda = frm.vGlobalClave.ToString
                    vverEstadoHacienda = frm.vGlobalEstado.ToString
                    lblHacienda.Visible = True
            End Select
        End If


        ' These regime checks run last, so they override whatever the branches above decided for
        ' the same buttons.
        If UsuarioRegimen = "SimplificadoSinHacienda" Then
            btnTicketHacienda.Enabled = False
            btEnviarHacienda.Enabled = False
        End If

        If (UsuarioRegimen = "SimplificadoSinHacienda" Or UsuarioRegimen = "SimplificadoConHacienda") AndAlso PagoguardadoP = True Then
            btnenviaremail.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Builds the two entries the payment dialog needs: "Cliente" holds the display name, and
    ''' "Correos" holds a comma-joined address list. For a named customer with copy address A and
    ''' customer address B, Correos becomes "A,B". With no copy address it is just B. For the
    ''' generic customer, Cliente is the literal "Cliente" and Correos holds only the copy address,
    ''' or an empty string.
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)
        Dim vcorreo As String = String.Empty
        Dim vTrepetido As Boolean

        Dim olista As New Dictionary(Of String, String)

        Try

            ' vTrepetido records that a copy address exists, so the customer's address is appended
            ' after it rather than replacing it.
            If copiaCorreo <> String.Empty Then
                vcorreo = copiaCorreo
                vTrepetido = True
            End If

            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                olista.Add("Cliente", "Cliente")
            Else
                If vTrepetido = True Then
                    If vCorreoCliente <> String.Empty Then
                        vcorreo = vcorreo & "," & vCorreoCliente
                    End If
                Else
                    vcorreo = vCorreoCliente

                End If
                olista.Add("Cliente", txtnombreCliente.Text)
            End If

            olista.Add("Correos", vcorreo)

            Return olista

        Catch ex As Exception

        End Try
    End Function
End Class
