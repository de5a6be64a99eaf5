' Partial form code that toggles a service-tax line with product code "ISW" on the new invoice of
' an account split, both on the remote service and in the local DTFacturaNueva table, and loads
' the percentage that line uses. It also filters keys in the manual quantity box, maps F-keys to
' buttons, and rewrites the server lines of the parent and new invoices from their local tables.
' ISW holds the percentage text and ISW_is records whether the server holds the line; the click
' handler depends on both. CargarPorcentajeImpuestoServicio must set ISW and enable the button
' before the click handler can run, and ProcesarMovimiento calls it after saving the header. In
' the click handler and the percentage loader, a timeout, fault or communication error shows a
' message, hides the form and aborts the client.
Imports System.ServiceModel
Partial Public Class frmDividirCuentaFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When ISW_is is False, one ISW line worth calculo is added on the server. When it is True,
    ''' the server line is deleted and added again, priced from the current subtotal, so a second
    ''' click recomputes the charge rather than removing it. The local grid is then brought in line
    ''' with ISW_is.
    ''' </summary>
    Private Sub btnImpuestoServ_Click(sender As Object, e As EventArgs) Handles btnImpuestoServ.Click
        ' The charge is a percentage of the subtotal label, and an empty label counts as 0. For
        ' example, a subtotal of 10000 with ISW "10" gives 10000 * 0.10 = 1000.
        Dim calculo As Decimal = If(lblsubtotal2.Text = "", 0D, CDec(lblsubtotal2.Text)) * (CDec(ISW) / 100)
        Dim dr As DataRow
        If ISW_is = False Then
            Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim proxy2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

                ' A blank label is replaced by "0" so that later CDec reads of it succeed; in that
                ' case calculo has already been computed as 0.
                If (lblsubtotal2.Text = "") Then
                    lblsubtotal2.Text = "0"
                End If

                ' The line is added with quantity 1, discount 0, calculo as its price and no
                ' exoneration data. Only the exact reply "EXITO" is treated as success.
                Dim mistring As String = proxy2.ProcesoDetalleFacturasPVConExoneracion(id_cliente_ws, id_facturaPVNueva, "ISW", UsuarioUbicacion, 1, 0, calculo, "",
                                                          False, String.Empty, String.Empty, String.Empty, Nothing, fechaEmisionExoneracion, Usuario, ZonaHoraria)
                If mistring.ToString = "EXITO" Then
                    ' ISW_is now records that the server holds the line, and the grid step after
                    ' the If relies on it.
                    ISW_is = True
                    traertarifastotales()
                Else
                    MsgBox("MENSAJE:" & mistring.ToString)
                    ' A rejected reply returns before the grid is touched, so the local table
                    ' keeps its previous state.
                    Return
                End If
            Catch ex As TimeoutException
                ' On any of these failures the form is hidden, the client read before the Try is
                ' aborted, and the handler returns with ISW_is and the grid unchanged.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
                Me.Hide()
                proxy.Abort()
                Return
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
                Me.Hide()
                proxy.Abort()
                Return
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema comunicación : " & "commProblem")
                Me.Hide()
                proxy.Abort()
                Return
            End Try
        Else
            Dim proxy2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                ' The existing ISW line is removed with quantity "0". The call goes through
                ' Instancia directly, and proxy2 serves only the catch blocks, which abort it.
                Dim mistring As String = FentabexToolsServiceClientInstance.Instancia.EliminarLineaFacturaPV(id_cliente_ws, id_facturaPVNueva, "ISW", UsuarioUbicacion, "0", Usuario, ZonaHoraria)
                If mistring.ToString = "EXITO" Then
                    ' The server holds no ISW line now, until it is added again below.
                    ISW_is = False
                    traertarifastotales()
                Else
                    MsgBox("MENSAJE:" & mistring.ToString)
                    ' A rejected removal returns early: ISW_is stays True and neither the server
                    ' line nor the grid row is recomputed.
                    Return
                End If
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
                Me.Hide()
                proxy2.Abort()
                Return
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
                Me.Hide()
                proxy2.Abort()
                Return
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema comunicación : " & "commProblem")
                Me.Hide()
                proxy2.Abort()
                Return
            End Try
            Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim proxy3 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

                If (lblsubtotal2.Text = "") Then
                    lblsubtotal2.Text = "0"
                End If
                ' calculo is recomputed from the label as it stands after the removal and the
                ' totals call, instead of keeping the value read at the start of the handler.
                calculo = CDec(lblsubtotal2.Text) * (CDec(ISW) / 100)
                Dim mistring As String = proxy3.ProcesoDetalleFacturasPVConExoneracion(id_cliente_ws, id_facturaPVNueva, "ISW", UsuarioUbicacion, 1, 0, calculo, "",
                                                          False, String.Empty, String.Empty, String.Empty, Nothing, fechaEmisionExoneracion, Usuario, ZonaHoraria)
                If mistring.ToString = "EXITO" Then
                    ISW_is = True
                    traertarifastotales()
                Else
                    ' Unlike the first add, a rejected re-add does not return, so the grid step
                    ' below still runs, with ISW_is False from the removal.
                    MsgBox("MENSAJE:" & mistring.ToString)
                End If
            Catch ex As TimeoutException
                ' These handlers do not return either, so once the form is hidden, execution still
                ' reaches the grid step, where ISW_is is False.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
                Me.Hide()
                proxy.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
                Me.Hide()
                proxy.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema comunicación : " & "commProblem")
                Me.Hide()
                proxy.Abort()
            End Try

        End If

        ' Only the first local ISW row is removed, so that appending the new row keeps one
        ' service-tax line in the grid. The new row is appended only when the server holds the
        ' line, so a removal whose adding back failed leaves none, as on the server.
        Dim selectedRows As EnumerableRowCollection(Of DataRow) = From detalle In DTFacturaNueva
                            Where detalle.Field(Of String)("Código Producto") = "ISW"
                            Select detalle
        ' A count of zero means there is no local ISW row, as on the first add.
        If selectedRows.Count() > 0 Then
            DTFacturaNueva.Rows.Remove(selectedRows.ElementAt(0))
        End If
        If ISW_is = False Then
            Return
        End If


        ' The new row carries calculo in every price and total column. Tax, discount and
        ' exoneration fields are zero or blank, and TP is "S".
        dr = DTFacturaNueva.NewRow()
        dr("TP") = "S"
        dr("Código Producto") = "ISW"
        dr("Nombre Producto") = "IMPUESTO DE SERVICIO"
        dr("Cantidad") = 1
        dr("Precio Unitario") = calculo
        dr("Sub Total") = calculo
        dr("Descuento") = 0
        dr("Sub Total descuento") = calculo
        dr("Impuestos") = 0
        dr("Total Linea") = calculo
        dr("IsExonerado") = 0
        dr("Enoneracion Impuesto Activo") = 0
        dr("Codigo Tipo Exoneracion") = ""
        dr("Codigo Autorizacion Exoneracion") = ""
        dr("Institucion Exoneracion") = ""
        dr("Porcentaje Exoneracion") = 0
        dr("Descuento Producto") = 0
        dr("Descuento Factura") = 0
        dr("Precio Ingresado") = calculo

        DTFacturaNueva.Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' Row 0, column "valor" of table 15 in the returned configuration set becomes the service-tax
    ''' percentage text. An empty table leaves ISW and the button state unchanged, so a percentage
    ''' loaded earlier stays in force.
    ''' </summary>
    Public Sub CargarPorcentajeImpuestoServicio(ByVal id_cliente_w As Integer, ByVal UsuarioUbicacion As String)
        Dim Proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy_instancia As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dssectoresproduc As New DataSet
            dssectoresproduc = proxy_instancia.SelectproductosconfiLocalizacion(id_cliente_w, UsuarioUbicacion)
            If dssectoresproduc.Tables(15).Rows.Count <> 0 Then
                ISW = dssectoresproduc.Tables(15).Rows(0)("valor").ToString
                btnImpuestoServ.Enabled = True
            End If


        Catch ex As TimeoutException
            ' This uses the same failure handling as the click handler: a message, then the form
            ' is hidden, the client aborted and the method left.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            Proxy.Abort()
            Return
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            Proxy.Abort()
            Return
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            Proxy.Abort()
            Return
        End Try
    End Sub

    ''' <summary>
    ''' The manual quantity box accepts only digits, a single decimal point and at most three
    ''' characters after the point; backspace is always allowed.
    ''' </summary>
    Private Sub tbxCantidadManual_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxCantidadManual.KeyPress
        ' Key code 8 is backspace. Comparing the string from ToString with a number relies on VB's
        ' implicit numeric conversion.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then 'padra que acepte el control
            e.Handled = False
            Return
        End If

        Dim HayPunto As Boolean = 0
        Dim CuentaDec As Integer = 0
        ' The scan covers the whole text, not the caret position, so once three decimals exist it
        ' also blocks digits typed before the point.
        For C As Integer = 0 To tbxCantidadManual.Text.Length - 1
            If tbxCantidadManual.Text(C) = "."c Then HayPunto = True
            If HayPunto Then
                ' Increment returns the new count, and CuentaDec - 1 is evaluated afterwards, so
                ' Min yields the count before incrementing. The point itself counts first: for
                ' "5.123", the point, 1, 2 and 3 give 0, 1, 2 and 3, and reaching 3 rejects the
                ' key, so a fourth decimal cannot be typed.
                If Math.Min(System.Threading.Interlocked.Increment(CuentaDec), CuentaDec - 1) >= 3 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next
        ' Codes 48 to 57 are the digits 0 to 9.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
            e.Handled = False
        ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = HayPunto
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' F4, F5, F6 and F8 first check that their button is enabled, while F2, F3, F7 and F11 call
    ''' their handler unconditionally; F9 and F10 do nothing. The form sees these keys while a child
    ''' control has focus only when KeyPreview is set.
    ''' </summary>
    Private Sub frmDividirCuentaFactura_KeyDown(sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                txtbuscarClientes_Click(sender, e)
            Case Keys.F3
                btnGuardarEmitir_Click(sender, e)
            Case Keys.F4
                If btnTicketHacienda.Enabled Then
                    btnTicketHacienda_Click(sender, e)
                End If
            Case Keys.F5
                If btEnviarHacienda.Enabled Then
                    btEnviarHacienda_Click(sender, e)
                End If
            Case Keys.F6
                If btnImprimir.Enabled Then
                    btnImprimir_Click(sender, e)
                End If
            Case Keys.F7
                btnenviaremail_Click(sender, e)
            Case Keys.F8
                If btnNuevaDivision.Enabled Then
                    btnNuevaDivision_Click(sender, e)
                End If
            Case Keys.F11
                btn_newcliente_Click(sender, e)
            Case Keys.F9

            Case Keys.F10

        End Select

    End Sub


    ''' <summary>
    ''' After saving the new invoice's header, the server lines of both invoices are rebuilt from
    ''' the local tables: each invoice's existing server lines are read and deleted, and every local
    ''' row is sent again. The parent invoice is rewritten before the new one, and the service's
    ''' replies for individual lines are not checked.
    ''' </summary>
    Private Sub ProcesarMovimiento()

        ' A new invoice whose only row is ISW loses that row, so a service charge alone is not
        ' sent as the split. Column index 1 is taken as the product code for this check.
        If DTFacturaNueva.Rows.Count = 1 Then

            If DTFacturaNueva.Rows(0)(1).ToString = "ISW" Then
                Dim selectedRows As EnumerableRowCollection(Of DataRow) = From detalle In DTFacturaNueva
                                Where detalle.Field(Of String)("Código Producto") = "ISW"
                                Select detalle
                Dim dr As DataRow = selectedRows.ElementAt(0)
                DTFacturaNueva.Rows.Remove(dr)
            End If
        End If
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        ' An empty or generic name becomes the generic customer, with blank identification type
        ' and number.
        If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
            txtnombreCliente.Text = "CLIENTE GENERICO"
            id_tipoidentificacion_nueva = ""
            identificacion_cliente_nueva = ""
        End If


        ' A negative result from the header call stops the process before any line is touched.
        If proxy.ProcesoFacturasPV(id_cliente_ws, id_facturaPVNueva, "0", id_tipoidentificacion_nueva, identificacion_cliente_nueva,
                            UsuarioSucursal, UsuarioTerminal,
                            UsuarioUbicacion, txtnombreCliente.Text, id_condicion_venta_nueva,
                            plazo_credito_nueva, id_medio_pago_nueva, id_moneda_nueva, tipo_cambio_nueva,
                            tbxObservaciones.Text, vIndFacturaDividida, vCodigoAfiliado, ActividadEconomica_nueva, ZonaHoraria, Usuario) < 0 Then
            MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
            Return
        End If
        ' Reloading the percentage here gives the button check at the end the configured ISW
        ' value.
        Call CargarPorcentajeImpuestoServicio(id_cliente_ws, UsuarioUbicacion)

        Dim DTFacturaPadrePV As DataTable = proxy.SelectProductosFacturaParaDividir(id_cliente_ws, UsuarioUbicacion, id_facturaPVPadre).Tables(0)
        Dim DTFacturaNuevaPV As DataTable = proxy.SelectProductosFacturaParaDividir(id_cliente_ws, UsuarioUbicacion, id_facturaPVNueva).Tables(0)

        Dim sumaTotalPadre As Integer = 0
        Dim sumaTotalNueva As Integer = 0

        For Each row2 As DataRow In DTFacturaPadrePV.Rows
            sumaTotalPadre += row2("Cantidad")
        Next

        For Each row2 As DataRow In DTFacturaNuevaPV.Rows
            sumaTotalNueva += row2("Cantidad")
        Next

        For Each row As DataRow In DTFacturaPadrePV.Rows
            ' Each parent line is deleted with its own quantity before the local DTFacturaPadre
            ' rows are sent, so the server ends with the local lines rather than both sets.
            proxy.EliminarLineaFacturaPV(id_cliente_ws, id_facturaPVPadre, row("Código Producto"), UsuarioUbicacion, row("Cantidad"), Usuario, ZonaHoraria)
        Next

        For Each row As DataRow In DTFacturaPadre.Rows
            Dim descuento_factura_padre = 0.0
            Dim precio_ingresado_padre As Decimal = 0
            ' When CambioPrecioSinImpuesto is "1", the unit price is sent; any other value sends
            ' the entered price.
            If CambioPrecioSinImpuesto = "1" Then
                precio_ingresado_padre = row("Precio Unitario").ToString
            Else
                precio_ingresado_padre = row("Precio Ingresado").ToString
            End If
            descuento_factura_padre = row("Descuento Factura")
            proxy.ProcesoDetalleFacturasPVConExoneracion(id_cliente_ws, id_facturaPVPadre, row("Código Producto").ToString, UsuarioUbicacion, row("Cantidad").ToString, descuento_factura_padre, precio_ingresado_padre, row("IsExonerado").ToString, IIf(row("Enoneracion Impuesto Activo").ToString = "0", False, True), row("Codigo Tipo Exoneracion").ToString, row("Codigo Autorizacion Exoneracion").ToString, row("Institucion Exoneracion").ToString, row("Porcentaje Exoneracion").ToString, fechaEmisionExoneracion, Usuario, ZonaHoraria)
        Next
        ' The new invoice is read again after the parent rewrite, so the deletion works on its
        ' current server lines.
        Dim DTFacturaNuevaX As DataTable = proxy.SelectProductosFacturaParaDividir(id_cliente_ws, UsuarioUbicacion, id_facturaPVNueva).Tables(0)

        For Each row3 As DataRow In DTFacturaNuevaX.Rows
            proxy.EliminarLineaFacturaPV(id_cliente_ws, id_facturaPVNueva, row3("Código Producto"), UsuarioUbicacion, row3("Cantidad"), Usuario, ZonaHoraria)
        Next

        For Each row2 As DataRow In DTFacturaNueva.Rows
            Dim descuento_factura_ As Double = 0.0
            Dim precio_ingresado_nueva As Decimal = 0
            If CambioPrecioSinImpuesto = "1" Then
                precio_ingresado_nueva = row2("Precio Unitario").ToString
            Else
                precio_ingresado_nueva = row2("Precio Ingresado").ToString
            End If
            ' descuento_factura_ is always 0 here, so the choice rests on desc_fijo_cliente. If it
            ' is empty or "0.000", the row's Descuento Factura is kept; any other text replaces it
            ' with the client's fixed discount, so "5.000" gives 5 for every line.
            If (descuento_factura_ = 0) And ((desc_fijo_cliente = "") Or (desc_fijo_cliente = "0.000")) Then
                descuento_factura_ = row2("Descuento Factura")
            ElseIf desc_fijo_cliente <> "" Then
                descuento_factura_ = CDec(desc_fijo_cliente) + descuento_factura_
            End If

            ' The exoneration flag is False only when the row's value reads "0"; any other text
            ' sends True.
            proxy.ProcesoDetalleFacturasPVConExoneracion(id_cliente_ws, id_facturaPVNueva, row2("Código Producto").ToString, UsuarioUbicacion, row2("Cantidad").ToString, descuento_factura_, precio_ingresado_nueva, row2("IsExonerado").ToString, IIf(row2("Enoneracion Impuesto Activo").ToString = "0", False, True), row2("Codigo Tipo Exoneracion").ToString, row2("Codigo Autorizacion Exoneracion").ToString, row2("Institucion Exoneracion").ToString, row2("Porcentaje Exoneracion").ToString, fechaEmisionExoneracion, Usuario, ZonaHoraria)
        Next

        traertarifastotales()
        GuardarRelacionVentaVendedor()
        ' The service-tax button stays available only while the new invoice has lines and a
        ' service-tax percentage is configured.
        If DTFacturaNueva.Rows.Count > 0 AndAlso ISW <> "" Then
            btnImpuestoServ.Enabled = True
        Else
            btnImpuestoServ.Enabled = False
        End If

    End Sub

End Class
