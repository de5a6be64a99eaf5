' Supports the restaurant invoice-editing form with helpers for printing, table selection, tax
' exoneration, bill splitting, scale reading and price-tier selection.
' GetCachedDetallesParaImprimir fetches invoice lines from the web service and reshapes table 1 of
' the returned DataSet so that already printed products drop out and unprinted ones carry only
' their unprinted quantity and amount. It also refreshes the shared cache
' vDetallesFacturaCopyCache. The exoneration button and the Exento checkbox each refuse to turn on
' while the other is active. The two price checkboxes are kept mutually exclusive, and their
' handlers keep precioVentaDefault in step with them.
Imports System.IO.Ports
Partial Public Class frmFacturaVentaRestauEditar
    Inherits System.Windows.Forms.Form

    Private Function GetCachedDetallesParaImprimir(nombre_tipo_print As String) As DataSet
        Dim ClienteWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' The cache is overwritten on every call with the server's per-product print state for
        ' this invoice, the user's location and the given print type.
        vDetallesFacturaCopyCache = ClienteWS.SelectPedidosPorFactura(VariablesLocales.id_cliente_ws, txtDocu.Text, VariablesLocales.UsuarioUbicacion, nombre_tipo_print).Tables(0)
        Dim ds = ClienteWS.ObtenerInformacionFacturaImprimirPedidos(VariablesLocales.id_cliente_ws, txtDocu.Text, nombre_tipo_print)
        ' The loop walks a copy while editing ds.Tables(1) by the same index i. This works because
        ' no rows are removed inside the loop, so the indexes stay aligned. Removals wait until
        ' after the loop for this reason. The clone has the same columns but no rows.
        Dim tblTotalFacturas As DataTable = ds.Tables(1).Copy()
        Dim nuevaFacturaCopia = ds.Tables(1).Clone()
        For i = 0 To tblTotalFacturas.Rows.Count - 1
            Dim facturaEditando = tblTotalFacturas.Rows(i)

            ' Obtenemos el detalle del producto en los detalles previos del pedido
            Dim detallesAgrupados = vDetallesFacturaCopyCache.AsEnumerable().Where(Function(detalle) detalle.Field(Of String)("codigo_producto") = facturaEditando("codigo_producto")).
            Select(Function(detalle) detalle)
            ' A product with no cached detail is left in the print table unchanged.
            If detallesAgrupados.Count > 0 Then
                ' Only the first cached row for the product is consulted. Printed products are
                ' collected in nuevaFacturaCopia so they can be removed later.
                If CBool(detallesAgrupados.ElementAt(0)("impreso")) = "1" Then

                    ' If the code occurs more than once, the first row with that code is the one
                    ' copied.
                    Dim rowsCorrecto = tblTotalFacturas.AsEnumerable().Where(Function(detalle) detalle.Field(Of String)("codigo_producto") = facturaEditando("codigo_producto")).
                                            Select(Function(detalle) detalle)

                    Dim nuevaLinea = nuevaFacturaCopia.NewRow()
                    nuevaLinea("codigo_producto") = rowsCorrecto(0)("codigo_producto")
                    nuevaLinea("cantidad") = rowsCorrecto(0)("cantidad")
                    nuevaLinea("monto_total_linea") = rowsCorrecto(0)("monto_total_linea")
                    nuevaFacturaCopia.Rows.Add(nuevaLinea)
                Else
                    ' Only the unprinted part is printed. For example, if the cache reports
                    ' cantidad_no_impresa 2 for a line of 5, this line prints 2 together with the
                    ' cached unprinted amount.
                    ds.Tables(1).Rows(i)("cantidad") = detallesAgrupados.ElementAt(0)("cantidad_no_impresa")
                    ds.Tables(1).Rows(i)("monto_total_linea") = detallesAgrupados.ElementAt(0)("monto_total_linea_no_impreso")
                End If
            End If
        Next
        If nuevaFacturaCopia.Rows.Count > 0 Then
            For j = 0 To nuevaFacturaCopia.Rows.Count - 1
                ' Each collected entry removes the first row in ds.Tables(1) with its code. A
                ' match always exists, because the codes came from this same table and nothing
                ' else has removed rows.
                Dim detalleRow = ds.Tables(1).AsEnumerable().Where(Function(detalle) detalle.Field(Of String)("codigo_producto") = nuevaFacturaCopia.Rows(j)("codigo_producto")).
                                            Select(Function(detalle) detalle)
                ds.Tables(1).Rows.Remove(detalleRow.ElementAt(0))
            Next
        End If
        ' Quitamos impuesto de Servicio de la impresion
        Dim detallesImpuestoServicio = ds.Tables(1).AsEnumerable().Where(Function(detalle) detalle.Field(Of String)("codigo_producto") = "ISW").
                                            Select(Function(detalle) detalle)
        ' Only the first row with code "ISW" is removed.
        If detallesImpuestoServicio.Count > 0 Then
            ds.Tables(1).Rows.Remove(detallesImpuestoServicio.ElementAt(0))
        End If

        ' Only table 1 has been altered. The other tables come back as the service returned them.
        Return ds
    End Function

    Private Sub btnSeleccionarMesa_Click(sender As Object, e As EventArgs) Handles btnSeleccionarMesa.Click
        Dim CapturaMesas = New frmMesasTactil
        ' The handler is attached before ShowDialog so that the table picked in the dialog is read
        ' when it closes.
        AddHandler CapturaMesas.FormClosing, AddressOf AsignarMesaId
        CapturaMesas.soloSeleccion = True
        CapturaMesas.ShowDialog()
    End Sub
    ''' <summary>
    ''' Runs on every close of the picker and copies its ultimaMesaSeleccionada into id_mesa.
    ''' </summary>
    Private Function AsignarMesaId(sender As Object, e As EventArgs) As FormClosingEventHandler
        Dim clienteWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim form As frmMesasTactil = CType(sender, frmMesasTactil)
        id_mesa = form.ultimaMesaSeleccionada
    End Function

    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click

        ' Exoneration and Exento exclude each other. cbk_exonerarimp_CheckedChanged enforces the
        ' same rule from the other side.
        If cbk_exonerarimp.Checked = True Then
            MsgBox("ALERTA: Exento está activo, no se puede exonerar y activar 'EXENTO' a la vez. Desactive 'Exento' y vuelva a intentar.")
            Exit Sub
        Else
            ' A client ID is required because the exoneration dialog receives it as cedula.
            If vcedulaCliente = "" Then
                MessageBox.Show("Debe seleccionar un cliente para verificar la exoneración con hacienda.")
                Exit Sub
            Else
                Dim CapturaExoneracion = New frmExoneracionFactura
                CapturaExoneracion.cedula = vcedulaCliente
                CapturaExoneracion.frmEditar = True
                CapturaExoneracion.ShowDialog()
                ' All exoneration fields are copied back once the dialog closes, whichever way it
                ' was closed.
                exoneracionImpuestoActivo = CapturaExoneracion.exoneracionImpuestoActivo
                codigoTipoExoneracion = CapturaExoneracion.codigoTipoExoneracion
                codigoAutorizacionExoneracion = CapturaExoneracion.codigoAutorizacionExoneracion
                nombreInstitucionExoneracion = CapturaExoneracion.nombreInstitucionExoneracion
                porcentajeExoneracion = CapturaExoneracion.porcentajeExoneracion
                fechaEmisionExoneracion = CapturaExoneracion.fechaEmisionExoneracion
            End If
        End If
        ' Reached only after the dialog has run, so the label mirrors the state the dialog
        ' returned.
        If exoneracionImpuestoActivo Then
            lblExoneracionActiva.Visible = True
        Else
            lblExoneracionActiva.Visible = False
        End If


    End Sub

    Private Sub btnDividirCuenta_Click(sender As Object, e As EventArgs) Handles btnDividirCuenta.Click
        ' Splitting is allowed only while vverClaveHacienda is "0" and no payment has been saved.
        If vverClaveHacienda = "0" AndAlso PagoguardadoP = False Then
            Dim nuevoFormDividirCuenta = New frmDividirCuentaFactura
            nuevoFormDividirCuenta.id_facturaPVPadre = txtDocu.Text
            nuevoFormDividirCuenta.ActividadEconomica = CBActividadEconomica.SelectedValue
            nuevoFormDividirCuenta.id_mesa = Me.id_mesa
            nuevoFormDividirCuenta.vCodigoAfiliado = vCodigoAfiliado
            nuevoFormDividirCuenta.vAfiliado = vAfiliado
            nuevoFormDividirCuenta.id_medio_pago = txtmedioPago.SelectedValue
            nuevoFormDividirCuenta.id_moneda = txtmondeda.SelectedValue
            nuevoFormDividirCuenta.plazo_credito = txtplazocredito.SelectedValue
            nuevoFormDividirCuenta.tipo_cambio = txttipocambio.Text
            nuevoFormDividirCuenta.id_condicion_venta = txtCondicionVenta.SelectedValue
            nuevoFormDividirCuenta.vLimiteAfiliado = vLimiteAfiliado
            nuevoFormDividirCuenta.vSaldoAfiliado = vSaldoAfiliado

            nuevoFormDividirCuenta.identificacion_cliente = vcedulaCliente
            nuevoFormDividirCuenta.id_tipoidentificacion = vcedulaTipo
            nuevoFormDividirCuenta.copiaCorreo = txtcopiaCorreo.Text
            nuevoFormDividirCuenta.vCorreoCliente = vCorreoCliente
            nuevoFormDividirCuenta.nombreCliente = txtnombreCliente.Text
            nuevoFormDividirCuenta.desc_fijo_cliente = desc_fijo_cliente

            nuevoFormDividirCuenta.ShowDialog()

            ' After the split dialog closes, products and totals are reloaded from the service so
            ' the form shows the invoice as it now stands.
            CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)
            traertarifastotales()
        Else
            MsgBox("La factura ya fue abonada o enviada a Hacienda. No puede ser dividida", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub cbk_exonerarimp_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_exonerarimp.CheckedChanged
        ' Setting Checked to False below raises this event again. On that pass the condition is
        ' false, so it does not loop.
        If (exoneracionImpuestoActivo And cbk_exonerarimp.Checked) Then
            MsgBox("La exoneración está activa, no se puede exonerar y activar 'EXENTO' a la vez. Solo se aplicará la exoneración.")
            cbk_exonerarimp.Checked = False
        End If
    End Sub

    Private Sub btn_traerpeso_Click(sender As Object, e As EventArgs) Handles btn_traerpeso.Click
        ' Reads the scale on port COM3. The string "ERROR" signals an unstable reading, and
        ' anything else is placed as the quantity.
        Dim peso As String = Utils.TraerPesoRomana("COM3")
        If peso = "ERROR" Then
            MsgBox("ERROR: Peso insteable, vuelva a intentarlo.")
        Else
            txtCantidad.Text = peso
        End If
    End Sub

    Private Sub AsignarPrecioVentaDefault(precio As String)
        ' "1" and any unknown value clear both boxes. "2" and "3" check one box, and its
        ' CheckedChanged handler unchecks the other.
        Select Case precio
            Case "1"
                chkPrecioVenta2.Checked = False
                chkPrecioVenta3.Checked = False
            Case "2"
                chkPrecioVenta2.Checked = True
            Case "3"
                chkPrecioVenta3.Checked = True
            Case Else
                chkPrecioVenta2.Checked = False
                chkPrecioVenta3.Checked = False
        End Select
    End Sub

    ''' <summary>
    ''' If both boxes were checked, tier 2 wins. With neither checked, the result is "1".
    ''' </summary>
    Private Function ObtenerPrecioVentaDefault() As String
        If chkPrecioVenta2.Checked Then
            Return "2"
        Else
            If chkPrecioVenta3.Checked Then
                Return "3"
            Else
                Return "1"
            End If
        End If
    End Function

    Private Sub chkPrecioVenta2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta2.CheckedChanged
        ' Choosing a fixed tier clears and locks the manual price. Unchecking resets
        ' precioVentaDefault to "" rather than "1".
        If chkPrecioVenta2.Checked Then
            chkPrecioVenta3.Checked = False
            txtprecio.Text = ""
            txtprecio.Enabled = False
            precioVentaDefault = "2"
        Else
            txtprecio.Enabled = True
            precioVentaDefault = ""
        End If
    End Sub

    Private Sub chkPrecioVenta3_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta3.CheckedChanged
        If chkPrecioVenta3.Checked Then
            ' Order matters here. Unchecking box 2 fires its handler, which re-enables txtprecio
            ' and sets precioVentaDefault to "". The next three lines then restore the locked
            ' state and "3". chkPrecioVenta2_CheckedChanged relies on the same sequence in
            ' reverse.
            chkPrecioVenta2.Checked = False
            txtprecio.Text = ""
            txtprecio.Enabled = False
            precioVentaDefault = "3"
        Else
            txtprecio.Enabled = True
            precioVentaDefault = ""
        End If
    End Sub

End Class
