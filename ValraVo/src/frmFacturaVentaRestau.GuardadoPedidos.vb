' Saves a restaurant sale's order lines, table link and seller link through a shared service
' proxy, and checks the form's fields before saving. SaveDetallesFacturaCache reads the invoice
' lines and the order rows already stored for the document number in txtDocu, then sends one order
' record per product, either new or updated from the stored row. GuardarMesaFactura and
' GuardarRelacionVentaVendedor send single records and close the form when the service answers
' False. ValidarCampos and ValidarCamposProducto set the shared flags validacion and validacionPro
' and their message fields, which callers read after the call.
Imports FontAwesome.Sharp
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Text
Imports System.Drawing.Printing
Imports System.Management

Partial Public Class frmFacturaVentaRestau
    Inherits System.Windows.Forms.Form

    ' Discount text last produced by adding the fixed client discount to the line discount.
    Private vDescLineaConFijo As String = Nothing

    ''' <summary>
    ''' Any edit that makes the box differ from the last combined value clears the marker, so the
    ''' next ValidarCamposProducto adds the fixed discount to the new entry. An edit that leaves the
    ''' same text keeps the marker.
    ''' </summary>
    Private Sub txtdesccompra_TextChanged(sender As Object, e As EventArgs) Handles txtdesccompra.TextChanged
        If txtdesccompra.Text.Trim() <> vDescLineaConFijo Then vDescLineaConFijo = Nothing
    End Sub

    ''' <summary>
    ''' Product by product, compares each invoice line with the stored order row for the same
    ''' product and code, and decides whether to insert it or to resend it with updated printed,
    ''' prepared and take-away quantities.
    ''' </summary>
    Private Sub SaveDetallesFacturaCache()

        Dim proxySrv = FentabexToolsServiceClientInstance.Instancia

        ' Table 1 of the invoice data holds the lines. The stored order rows for this document and
        ' location are kept in vDetallesFacturaCopyCache, and the branch below changes them in
        ' place.
        Dim vDetallesFactura = proxySrv.ObtenerInformacionFactura(id_cliente_ws, txtDocu.Text).Tables.Item(1).Copy()
        vDetallesFacturaCopyCache = proxySrv.SelectPedidosPorFactura(id_cliente_ws, txtDocu.Text, UsuarioUbicacion, "").Tables.Item(0)

        For vCounter = 0 To (vDetallesFactura.Rows.Count - 1)
            'Validamos que si el producto es ISW no lo graba en la tabla de detalles para pedidos
            Dim vDetalle As DataRow = vDetallesFactura.Rows(vCounter)
            If vDetalle.Item("codigo_producto") <> "ISW" Then
                ' Rows are matched only by product code, and only the first match, ElementAt(0),
                ' is used below.
                Dim vDetallesFacturaCopySubset = From detalle In vDetallesFacturaCopyCache
                                                 Where vDetalle.Item("codigo_producto") = detalle.Item("codigo_producto")
                                                 Select detalle

                ' With no stored row, the product is sent as new: prior and prepared quantities 0,
                ' and the whole quantity counted as not printed and not prepared.
                If vDetallesFacturaCopySubset.Count = 0 Then
                    'insert producto
                    Dim vEstadoPedido As String = ""
                    ' And binds tighter than Or, so this holds for a new invoice ("S"), or for an
                    ' existing one ("N") when the unconfirmed-orders setting is on. Then "NP" is
                    ' chosen if a table is linked, or if no table is linked and orders without a
                    ' table are allowed. Otherwise "T".
                    If vConfigMostrarPedidosFacturaSinConfirmar And vindFactNueva = "N" Or vindFactNueva = "S" Then
                        If (id_mesa = String.Empty And vConfigMostrarPedidosSinMesaEnlazada) Or id_mesa <> String.Empty Then
                            vEstadoPedido = "NP"
                        Else
                            vEstadoPedido = "T"
                        End If
                    Else
                        vEstadoPedido = "T"
                    End If

                    ' When chkParaLlevar is checked the full quantity goes to the take-away slot
                    ' and the other slot gets 0, and the reverse when it is unchecked. The printed
                    ' flag is '0'.
                    proxySrv.ProcesoPedidoFactura(id_cliente_ws, txtDocu.Text, vDetalle.Item("codigo_producto"), UsuarioUbicacion, vDetalle.Item("descripcion_producto"), id_mesa, 0, vDetalle.Item("cantidad"), 0, vDetalle.Item("cantidad"), IIf(chkParaLlevar.Checked = True, vDetalle.Item("cantidad"), 0), IIf(chkParaLlevar.Checked = True, 0, vDetalle.Item("cantidad")), tbxObservacionesPedido.Text, vEstadoPedido, "0"c, IIf(chkParaLlevar.Checked = True, "1", "0"), 0, vDetalle.Item("monto_total_linea"), txtnombreCliente.Text, Usuario, ZonaHoraria)
                Else
                    'ya existe el producto, preguntamos: cantidad de vDetallesFacturaCopy = cantidad de vDetallesFactura?

                    Dim vIndImpreso As Char
                    Dim vEstadoPedido As String = ""
                    Dim vObservaciones As String = ""
                    Dim vParaLlevar As Object = IIf(chkParaLlevar.Checked = True, "1", "0")
                    ' Invoice quantity minus the stored not-take-away quantity. For example, 5 on
                    ' the invoice and 3 stored gives 2. The next line does the same with the
                    ' take-away quantity.
                    Dim vCantidadNoLlevarActual As Decimal = CDec(vDetalle.Item("cantidad")) - CDec(vDetallesFacturaCopySubset.ElementAt(0)("cantidad_para_no_llevar"))
                    Dim vCantidadLlevarActual As Decimal = CDec(vDetalle.Item("cantidad")) - CDec(vDetallesFacturaCopySubset.ElementAt(0)("cantidad_para_llevar"))

                    If vConfigMostrarPedidosFacturaSinConfirmar And vindFactNueva = "N" Or vindFactNueva = "S" Then
                        If (id_mesa = String.Empty And vConfigMostrarPedidosSinMesaEnlazada) Or id_mesa <> String.Empty Then
                            vEstadoPedido = "NP"
                        Else
                            vEstadoPedido = "T"
                        End If
                    Else
                        vEstadoPedido = "T"
                    End If

                    ' Only the product now in the entry box takes the typed observations, when any
                    ' are typed, and the checkbox's take-away flag. Other products keep their
                    ' stored observations and flag.
                    If txtcodpro.Text.Trim() = vDetalle.Item("codigo_producto") Then
                        If (tbxObservacionesPedido.Text.Trim() <> String.Empty) Then
                            vObservaciones = tbxObservacionesPedido.Text.Trim()
                        Else
                            vObservaciones = vDetallesFacturaCopySubset.ElementAt(0)("observaciones")
                        End If

                        vIndImpreso = Char.Parse(vDetallesFacturaCopySubset.ElementAt(0)("para_llevar").ToString().Trim())
                        vIndImpreso = vParaLlevar
                    Else
                        vObservaciones = vDetallesFacturaCopySubset.ElementAt(0)("observaciones")
                        vIndImpreso = vDetallesFacturaCopySubset.ElementAt(0)("para_llevar")
                    End If

                    ' When the quantity changed, the cached row gets the differences. For example,
                    ' invoice 5 with stored cantidad 3 and cantidad_preparada 1 gives
                    ' cantidad_no_impresa 2 and cantidad_no_preparada 4, and the row is marked not
                    ' printed.
                    If CDec(vDetallesFacturaCopySubset.ElementAt(0)("cantidad_total")) <> vDetalle.Item("cantidad") Then
                        'Si la cantidad total cargada en pantalla para este producto no es la misma que la de la factura editada,
                        'sumamos la cantidad agregada actualmente con lo que habia a este producto
                        vDetallesFacturaCopySubset.ElementAt(0)("cantidad_no_impresa") = vDetalle.Item("cantidad") - vDetallesFacturaCopySubset.ElementAt(0)("cantidad")
                        vDetallesFacturaCopySubset.ElementAt(0)("cantidad_no_preparada") = vDetalle.Item("cantidad") - vDetallesFacturaCopySubset.ElementAt(0)("cantidad_preparada")
                        vDetallesFacturaCopySubset.ElementAt(0)("monto_total_linea_no_impreso") = vDetalle.Item("monto_total_linea") - vDetallesFacturaCopySubset.ElementAt(0)("monto_total_linea")
                        vDetallesFacturaCopySubset.ElementAt(0)("impreso") = False


                        ' With the checkbox checked, the take-away slot gets
                        ' vCantidadNoLlevarActual. With it unchecked, the not-take-away slot gets
                        ' vCantidadLlevarActual. The other slot keeps its stored value, and the
                        ' printed flag is sent as '0'.
                        proxySrv.ProcesoPedidoFactura(id_cliente_ws, txtDocu.Text, vDetallesFacturaCopySubset.ElementAt(0)("codigo_producto"), UsuarioUbicacion, vDetalle.Item("descripcion_producto"), id_mesa, vDetallesFacturaCopySubset.ElementAt(0)("cantidad"), vDetallesFacturaCopySubset.ElementAt(0)("cantidad_no_impresa"), vDetallesFacturaCopySubset.ElementAt(0)("cantidad_preparada"), vDetallesFacturaCopySubset.ElementAt(0)("cantidad_no_preparada"), IIf(chkParaLlevar.Checked = True, vCantidadNoLlevarActual, vDetallesFacturaCopySubset.ElementAt(0)("cantidad_para_llevar")), IIf(chkParaLlevar.Checked = False, vCantidadLlevarActual, vDetallesFacturaCopySubset.ElementAt(0)("cantidad_para_no_llevar")), vObservaciones, vEstadoPedido, "0"c, vIndImpreso, vDetallesFacturaCopySubset.ElementAt(0)("monto_total_linea"), vDetallesFacturaCopySubset.ElementAt(0)("monto_total_linea_no_impreso"), vDetallesFacturaCopySubset.ElementAt(0)("nombre_cliente"), Usuario, ZonaHoraria)
                    Else
                        ' When the quantity is unchanged, a stored "P" or "E" state replaces the
                        ' state computed above, and the stored printed flag is sent as it is.
                        If vDetallesFacturaCopySubset.ElementAt(0)("estadoPedido").ToString().Trim() = "P" Or vDetallesFacturaCopySubset.ElementAt(0)("estadoPedido").ToString().Trim() = "E" Then
                            vEstadoPedido = vDetallesFacturaCopySubset.ElementAt(0)("estadoPedido")
                        End If

                        proxySrv.ProcesoPedidoFactura(id_cliente_ws, txtDocu.Text, vDetallesFacturaCopySubset.ElementAt(0)("codigo_producto"), UsuarioUbicacion, vDetalle.Item("descripcion_producto"), id_mesa, vDetallesFacturaCopySubset.ElementAt(0)("cantidad"), vDetallesFacturaCopySubset.ElementAt(0)("cantidad_no_impresa"), vDetallesFacturaCopySubset.ElementAt(0)("cantidad_preparada"), vDetallesFacturaCopySubset.ElementAt(0)("cantidad_no_preparada"), vDetallesFacturaCopySubset.ElementAt(0)("cantidad_para_llevar"), vDetallesFacturaCopySubset.ElementAt(0)("cantidad_para_no_llevar"), vObservaciones, vEstadoPedido, vDetallesFacturaCopySubset.ElementAt(0)("impreso"), vIndImpreso, vDetallesFacturaCopySubset.ElementAt(0)("monto_total_linea"), vDetallesFacturaCopySubset.ElementAt(0)("monto_total_linea_no_impreso"), vDetallesFacturaCopySubset.ElementAt(0)("nombre_cliente"), Usuario, ZonaHoraria)
                    End If

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Links the document to the table only for a new invoice whose montoPendienteNuevo is not
    ''' zero. For any other invoice nothing is sent.
    ''' </summary>
    Private Function GuardarMesaFactura()
        Dim proxySrv = FentabexToolsServiceClientInstance.Instancia

        Try
            If montoPendienteNuevo <> 0 And vindFactNueva = "S" Then


                Dim vFacturaEnMesa As String
                vFacturaEnMesa = txtDocu.Text

                Try
                    Dim respuesta = FentabexToolsServiceClientInstance.Instancia.ProcesaMesasFacturasPV(id_cliente_ws, UsuarioUbicacion,
                                                                 id_mesa, vFacturaEnMesa, Usuario, ZonaHoraria)

                    ' A False answer from the service shows a message and closes the form.
                    If respuesta = False Then
                        MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                        Me.Close()
                    End If
                Catch e As TimeoutException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 2555 0100" & " : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
                    Me.Hide()
                    ' A channel that has timed out or faulted cannot be closed normally, so it is
                    ' aborted after the form is hidden.
                    proxySrv.Abort()
                Catch ex As ServiceModel.FaultException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 2555 0100" & " : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
                    Me.Hide()
                    proxySrv.Abort()
                Catch ex As ServiceModel.CommunicationException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 2555 0100" & " : " & "Problema comunicación : " & "commProblem")
                    Me.Hide()
                    proxySrv.Abort()
                End Try

            End If

        Catch ex As TimeoutException
            ' These handlers repeat the inner ones for the same three exception types when they
            ' are raised outside the inner block.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2555 0100" & " : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            proxySrv.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2555 0100" & " : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            proxySrv.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2555 0100" & " : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            proxySrv.Abort()
        End Try

    End Function

    ''' <summary>
    ''' Does nothing when no seller is selected in UsuarioVenta. A False answer from the service
    ''' shows a message and closes the form.
    ''' </summary>
    Private Sub GuardarRelacionVentaVendedor()

        If UsuarioVenta <> String.Empty Then

            Dim proxySrv = FentabexToolsServiceClientInstance.Instancia
            Dim vDatoIngresoFactura = proxySrv.ProcesoRelacionVentaVendedor(id_cliente_ws, txtDocu.Text, UsuarioVenta, UsuarioUbicacion.ToString(), Usuario, ZonaHoraria)

            If vDatoIngresoFactura = False Then
                MsgBox("ERROR: Ha ocurrido un error al guardar la venta para el vendedor seleccionado. Favor comunicarse con el area de Tecnología")
                Me.Close()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs the checks in order: currency, payment method, credit term and client for condition
    ''' "02", sale condition, total, then affiliate limits. Once a check fails, validacion stays
    ''' False. Each failing check overwrites the message, so the message shown is the last failing
    ''' check's.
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

        ' A credit sale ("02") needs a term other than "0" and a client with a name and an ID
        ' type.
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

        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If

        ' Applies only when an affiliate is shown. For example, a total of 100 with an affiliate
        ' balance of 400 and a limit of 450 gives 500 > 450, which fails.
        If lblAfiliado.Text <> String.Empty Then

            If txtplazocredito.SelectedValue > vDiasAfiliado Then
                validacion = False
                RspuestaValidacion = "El plazo del crédito es mayor al asignado para el afilaido seleccionado"
            End If

            If System.Convert.ToDecimal(lbltotaltotal.Text) + vSaldoAfiliado > vLimiteAfiliado Then
                validacion = False
                RspuestaValidacion = "El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido"
            End If

        End If

    End Sub

    ''' <summary>
    ''' Normalises the discount and quantity boxes before the product checks. Only a missing product
    ''' code or document number sets validacionPro to False.
    ''' </summary>
    Private Sub ValidarCamposProducto()
        validacionPro = True
        RspuestaValidacionPro = ""

        'valida y deja en 0 si esta vacio el campo
        If (Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = ".") And desc_fijo_cliente = "" Then

            txtdesccompra.Text = "0"

        ElseIf desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then

            ' A fixed client discount other than "0.000" is added to the discount typed on the
            ' line. For example, a fixed 5 plus a typed 2 gives 7. A blank or "." entry counts as
            ' 0.
            ' A value that already holds the fixed discount is left as it is.
            If vDescLineaConFijo Is Nothing OrElse txtdesccompra.Text.Trim() <> vDescLineaConFijo Then
                Dim vLinea_actual As Decimal = CDec(IIf(txtdesccompra.Text.Trim() = "" Or txtdesccompra.Text.Trim() = ".", "0", txtdesccompra.Text.Trim()))
                txtdesccompra.Text = (CDec(desc_fijo_cliente) + (vLinea_actual)).ToString()
                ' Storing the combined text stops a repeated validation from adding the fixed
                ' discount again. For example, 7 stays 7 until the box is edited.
                vDescLineaConFijo = txtdesccompra.Text.Trim()
            End If

        ElseIf Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = "." Then

            txtdesccompra.Text = "0"

        End If

        If Trim(txtcodpro.Text) = "" Then

            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"

        End If

        ' A blank or "." quantity defaults to 1.
        If Trim(txtCantidad.Text) = "" Or Trim(txtCantidad.Text) = "." Then

            txtCantidad.Text = 1

        End If

        ' Without a document number no product can be attached to an invoice, so the check fails
        ' with a support message.
        If Trim(txtDocu.Text) = "" Then

            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 2555 0100" & " : " & "Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"

        End If

    End Sub

End Class
