' Manages the composite-product and pricing parts of the product form. Component lines come from
' the web service into a grid, and their quantity, cost and stock columns yield the purchase
' price, the suggested price and how many composite units can be built. Purchase price, profit
' percent, sale price and final price are kept in step both ways: forward through
' ObtenerPrecioConDescuentos then ObtenerPrecioConImpuestos, and backward from the final price by
' stripping the selected taxes. The form-level flag links these handlers. Other handlers filter
' key input and fill and check the supplier-homologation fields.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Imports System.Math

Partial Public Class frmVerProductosESlocal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cells 3, 4 and 6 are read as quantity, cost and stock. Possible stock is the smallest stock
    ''' / quantity over components with a quantity. Example: 10 / 2 = 5 and 9 / 3 = 3 give 3.
    ''' </summary>
    Private Sub CargarProductosProductoCompuesto(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_padre As String,
                                                 ByVal cod_producto_padre As String)
        ' This proxy and the one inside the Try come from the same Instancia property; the catch
        ' blocks abort it and hide the form, so a failed load leaves the form hidden rather than
        ' partly filled.
        Dim objProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WebService As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsProduCompuesto As New DataSet()

            ' Only the first table of the returned DataSet is bound. The later loops read grid
            ' cells by position, so the service's column order must stay fixed.
            dsProduCompuesto = WebService.SelectProductosProductosCompuestosUbicaGrid(id_cliente_ws, cod_producto_padre, nom_localizacion_padre)


            DGVProductoCompuestoDetalle.DataSource = dsProduCompuesto.Tables(0)
            ' Any earlier row selection is gone after rebinding, so removal stays off until
            ' DGVProductoCompuestoDetalle_CellClick picks a row again.
            btn_productoCompuesto_quitar.Enabled = False

            '----------------------------------------LLenar el Precio Compra Segun COsto de Componentes---------------------------------------
            Dim rowsDgvPcompu As DataGridViewRowCollection = DGVProductoCompuestoDetalle.Rows
            'Este if agrega en el txtPrecioCompra el precio Compra sumado de todos los componentes
            'Solo para inicialización
            If CDbl(txtPrecioCompra.Text) = 0 Then
                ' Quantity × cost is summed into the purchase price only while it is still zero,
                ' so a price already typed or loaded is kept. Example: 2 × 5 + 3 × 4 gives 22.
                For Each row As DataGridViewRow In rowsDgvPcompu
                    'Multiplicación cantidad x costo
                    Dim resultadoMultiplicacion As Double = Decimal.Parse(row.Cells(3).Value) * Decimal.Parse(row.Cells(4).Value)
                    'Suma de todas las multiplicaciones
                    txtPrecioCompra.Text = CDbl(txtPrecioCompra.Text) + resultadoMultiplicacion
                Next
            End If

            '----------------------------------Llenar el Precio Sugerido segun el precio de cada componente------
            'Agrega en el txtPrecioSugerido el precio sumado de todos los componentes
            txtPrecioSugerido.Text = 0
            ' Unlike the purchase price, the suggested price is reset to 0 and rebuilt on every
            ' load, so it always reflects the current components.
            For Each row As DataGridViewRow In rowsDgvPcompu
                'Multiplicación cantidad x costo
                Dim resultadoMultiplicacion As Double = Decimal.Parse(row.Cells(3).Value) * Decimal.Parse(row.Cells(4).Value)
                'Suma de todas las multiplicaciones
                txtPrecioSugerido.Text = CDbl(txtPrecioSugerido.Text) + resultadoMultiplicacion
            Next

            '-----------------------------------------Llenado de Existencia---------------------------------------
            Dim existProdCompuest As Decimal = 0
            ' If no row has a quantity above zero, the possible quantity stays 0 and
            ' txtexistenciaActual keeps its previous text.
            Dim primerComponente As Boolean = True
            txtProductoCompuestoCantidadPosible.Text = existProdCompuest
            For Each row As DataGridViewRow In rowsDgvPcompu
                If Decimal.Parse(row.Cells(3).Value) > 0 Then
                    ' Stock is divided by quantity without rounding, so a fraction such as 7 / 2 =
                    ' 3.5 can become the minimum.
                    existProdCompuest = row.Cells(6).Value / Decimal.Parse(row.Cells(3).Value)
                    ' primerComponente marks that no component has been taken yet. The first
                    ' quotient is taken as is, and later ones only when smaller.
                    If primerComponente Then
                        primerComponente = False
                        txtProductoCompuestoCantidadPosible.Text = existProdCompuest
                        txtexistenciaActual.Text = existProdCompuest
                    ElseIf CDbl(existProdCompuest) < CDbl(txtProductoCompuestoCantidadPosible.Text) Then
                        txtProductoCompuestoCantidadPosible.Text = existProdCompuest
                        txtexistenciaActual.Text = existProdCompuest
                    End If
                End If
            Next

            ' Below one whole unit the possible quantity shows 0, but txtexistenciaActual keeps
            ' the fraction. Example: a minimum of 0.5 shows 0 here and 0.5 there.
            If CDbl(txtProductoCompuestoCantidadPosible.Text) < 1 Then
                txtProductoCompuestoCantidadPosible.Text = 0
            End If
            ' Stores the stock just computed in the form-level ExistenciaAnterior.
            ExistenciaAnterior = txtexistenciaActual.Text

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objProxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objProxy.Abort()


        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            objProxy.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the form-level validacionPro and RspuestaValidacionPro for the caller to read. When
    ''' both checks fail, the quantity message overwrites the code message.
    ''' </summary>
    Private Sub ValidarCamposProducto()
        validacionPro = True
        RspuestaValidacionPro = ""
        If Trim(txtcodpro.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If
        If Trim(txtCantidad.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar una Cantidad"
        End If
    End Sub


    '---------------------------------------------------------------FIN BOTONES Y TRANSACCION---------------------------

    Private Sub btnProcesarProductoCompuesto_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Removes the component in txtcodpro from the composite in txtcodigoPro at the selected
    ''' location. The user and time zone from VariablesLocales go with the request.
    ''' </summary>
    Private Sub btn_productoCompuesto_quitar_Click(sender As Object, e As EventArgs) Handles btn_productoCompuesto_quitar.Click
        'Rutina para quitar la fila del grid
        Dim objProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim accionRealizada As String

            'Antes de hacer la intervencion que penetra en el Webservice debe de probarse que las condiciones sean las indicadas para realizarla

            accionRealizada = FentabexToolsServiceClientInstance.Instancia.EliminarDetalleProductoCompuesto(
                VariablesLocales.id_cliente_ws, txtcodigoPro.Text, CBUbicacion.Text, txtcodpro.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)


            ' Any other reply is treated as a failure and shown to the user as the service
            ' returned it.
            If accionRealizada.ToString() = "EXITO" Then
                txtCantidad.Text = ""
                txtcodpro.Text = ""
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                ' The inputs were locked by the grid click. Clearing and re-enabling them before
                ' the reload leaves the form ready to add a new component, and the reload
                ' recalculates the suggested price and stock.
                CargarProductosProductoCompuesto(VariablesLocales.id_cliente_ws, CBUbicacion.Text,
                                                 txtcodigoPro.Text)
                txtcodpro.Focus()
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                MsgBox("MENSAJE:" + accionRealizada.ToString) 'Mensaje fluido a traves del WebService
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objProxy.Abort()


        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objProxy.Abort()


        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            objProxy.Abort()

        End Try
    End Sub

    ''' <summary>
    ''' Choosing a row switches to remove mode: the code and quantity inputs take the row's values
    ''' and are locked, add is disabled, and remove is enabled. Only a successful removal unlocks
    ''' the inputs again.
    ''' </summary>
    Private Sub DGVProductoCompuestoDetalle_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVProductoCompuestoDetalle.CellClick
        If DGVProductoCompuestoDetalle.RowCount = 0 Then
            'No hace nada porque no hay líneas en el grid
        Else
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False
            btn_productoCompuesto_quitar.Enabled = True
            btn_prodCompuesto_agregar.Enabled = False
            'Esta es la forma de identificar cual fila del grid se ha seleccionado y su contenido para luego usarlo
            Dim fila As Integer = DGVProductoCompuestoDetalle.CurrentCell.RowIndex
            Dim d = DGVProductoCompuestoDetalle.Rows.Item(fila)
            ' Cell 1 holds the component code and cell 3 its quantity, the same quantity column
            ' the load routine multiplies and divides by.
            txtcodpro.Text = d.Cells(1).Value
            txtCantidad.Text = d.Cells(3).Value

        End If

    End Sub

    ''' <summary>
    ''' Runs only for composite products. Example: suggested 100 with a profit of 25 gives a sale
    ''' price of 100 + 100 × 25 / 100 = 125, then discounts and taxes are applied to reach the final
    ''' price.
    ''' </summary>
    Private Sub btnUtilizarPrecioSugerido_Click(sender As Object, e As EventArgs) Handles btnUtilizarPrecioSugerido.Click

        If ChkProductoCompuesto.Checked = True Then
            txtPrecioCompra.Text = txtPrecioSugerido.Text

            If txtPrecioCompra.Text = "" Then
                txtPrecioCompra.Text = 0
            End If
            If txtutilidad.Text = "" Then
                txtutilidad.Text = 0
            End If
            ' Clearing flag makes the next final-price edit keep this purchase price and work out
            ' the profit instead of recomputing the purchase price.
            flag = False

            txtprecioVenta.Text = CDec(txtPrecioCompra.Text) + (CDec(txtPrecioCompra.Text) * CDec(txtutilidad.Text)) / 100
            txtprecioFinal.Text = ObtenerPrecioConDescuentos(txtprecioVenta.Text)
            txtprecioFinal.Text = CDec(ObtenerPrecioConImpuestos(txtprecioFinal.Text)).ToString("N2")

        End If
    End Sub

    Private Sub txtPrecioCompra_TextChanged_1(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' Asc of the Enter key character is 13, the same as Keys.Enter, so Enter in the quantity box
    ''' runs the add-button handler and returns focus to the code box for the next component.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_prodCompuesto_agregar_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub

    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtCantidad.Select()
        End If
    End Sub

    ''' <summary>
    ''' Existing comments mark type "01" as IVA, "07"/"08" as consumption or ESP, and the rest as
    ''' exempt or not subject. Only "07" and "08" let the user pick the IVA factor; "01" forces it
    ''' to "08", and all others force "0".
    ''' </summary>
    Private Sub drpImpuestos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpImpuestos.SelectedIndexChanged
        Dim tipo_impuesto = drpImpuestos.SelectedValue.ToString

        If tipo_impuesto = "01" Then 'impuesto de tipo iva
            CBFactorIVA.SelectedValue = "08"
            CBFactorIVA.Enabled = False

        Else 'no es impuesto de iva
            CBFactorIVA.SelectedValue = "0"
            If tipo_impuesto = "07" Or tipo_impuesto = "08" Then 'si es consumo o ESP
                CBFactorIVA.Enabled = True
            Else 'es exento o no sujeto
                CBFactorIVA.Enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Key code 8 (backspace) is always accepted, even when the two-decimal limit below would block
    ''' other keys.
    ''' </summary>
    Private Sub txtprecioFinal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecioFinal.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Exit Sub
        End If

        ' este indica la presencia de punto decimal

        Dim isPointDec As Boolean = False

        ' count starts at the decimal point itself, so the point and the next two digits give
        ' counts 1 and 2.
        Dim count As Integer = 0


        For i As Integer = 0 To txtprecioFinal.Text.Length - 1

            ' si el caracter presente es '.' cambiarlo a TRUE

            If (txtprecioFinal.Text(i) = "."c) Then

                isPointDec = True

            End If

            ' Si se ha visto el punto decimal, contar

            If (isPointDec = True) Then

                ' Si hay más de 2 decimales, no acepta caracteres

                If (System.Math.Min(System.Threading.Interlocked.Increment(count), count - 1) >= 2) Then

                    ' evitar que el próximo carácter ingrese en el textbox

                    e.Handled = True

                    Exit Sub

                End If
            End If
        Next


        ' Si presiona cualquier número de 0 a 9 entonces este será

        ' agregado en el campo de texto, otra vez, si es un punto decimal, será

        ' agregado en el campo de texto

        If (Convert.ToInt16(e.KeyChar).ToString >= 48) Then

            If (Convert.ToInt16(e.KeyChar).ToString <= 57) Then

                e.Handled = False

                Exit Sub

            End If

        End If

        If (Convert.ToInt16(e.KeyChar).ToString = 46) Then

            e.Handled = isPointDec

        Else

            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Forward pass after editing the purchase price. Blanks become 0 and the caret moves to the
    ''' end so typing goes on after it. Clearing flag lets a later final-price edit compute the
    ''' profit from this price.
    ''' </summary>
    Private Sub txtPrecioCompra_KeyUp(sender As Object, e As KeyEventArgs) Handles txtPrecioCompra.KeyUp
        If txtPrecioCompra.Text = "" Then
            txtPrecioCompra.Text = 0
            txtPrecioCompra.SelectionStart = txtPrecioCompra.Text.Length
        End If
        If txtutilidad.Text = "" Then
            txtutilidad.Text = 0
        End If
        flag = False
        txtprecioVenta.Text = CDec(txtPrecioCompra.Text) + (CDec(txtPrecioCompra.Text) * CDec(txtutilidad.Text)) / 100
        txtprecioFinal.Text = ObtenerPrecioConDescuentos(txtprecioVenta.Text)
        txtprecioFinal.Text = CDec(ObtenerPrecioConImpuestos(txtprecioFinal.Text)).ToString("N2")
    End Sub

    ''' <summary>
    ''' Same forward pass as the purchase-price handler, but a lone "-" is also turned into 0, and
    ''' flag is not cleared.
    ''' </summary>
    Private Sub txtutilidad_KeyUp(sender As Object, e As KeyEventArgs) Handles txtutilidad.KeyUp

        If txtPrecioCompra.Text = "" Then
            txtPrecioCompra.Text = 0
        End If
        If txtutilidad.Text = "" Or txtutilidad.Text = "-" Then
            txtutilidad.Text = 0
            txtutilidad.SelectionStart = txtutilidad.Text.Length
        End If
        txtprecioVenta.Text = CDec(txtPrecioCompra.Text) + (CDec(txtPrecioCompra.Text) * CDec(txtutilidad.Text)) / 100
        txtprecioFinal.Text = ObtenerPrecioConDescuentos(txtprecioVenta.Text)
        txtprecioFinal.Text = CDec(ObtenerPrecioConImpuestos(txtprecioFinal.Text)).ToString("N2")

    End Sub

    ''' <summary>
    ''' Backward pass: the final price typed is stripped of the selected taxes, and then either the
    ''' profit or the purchase price is recomputed depending on flag and the current purchase price.
    ''' </summary>
    Private Sub txtprecioFinal_KeyUp(sender As Object, e As KeyEventArgs) Handles txtprecioFinal.KeyUp


        Dim precioVentaFinal As Decimal = CDec(IIf(txtprecioFinal.Text = "", "0", txtprecioFinal.Text))
        Dim porcentajeImpues As Double = 0 'porcentajeImpues representa el porcentaje de los impuestos
        Dim porcentajeDesc As Double = 0 'porcentajeDesc representa el porcentaje de los descuentos
        Dim impuestoUTIP As Double = 0
        Dim resultadoDescEnPesos As Double = 0
        Dim porcentajeUtilidad As Double = 0
        Dim resultadoDiv As Double = 0
        Dim resultadoRestaDesc As Double = 0
        Dim auxImpuesto As Double = 0
        Dim cod_imp As String = ""
        Dim cod_fac_iva As String = ""
        Dim esNoEsencial As String = ""
        Dim estadoSelect As String = ""
        Dim resultadoPrecioSacandoImpuesto As String = ""
        Dim impUtilidadTotal As Boolean = False

        If DGVImpuestos.RowCount = 0 Then

        Else

            ' Only rows whose cell 4 is "1" count. Type "01" adds no percent; it turns on the
            ' extra 1.13 divisor below. For "07"/"08" with a code in cell 7, the factor in cell 6
            ' is used as the percent; otherwise cell 3 is.
            For Each row As DataGridViewRow In DGVImpuestos.Rows
                cod_imp = row.Cells(7).Value
                cod_fac_iva = IIf(IsDBNull(row.Cells(6).Value), "", row.Cells(6).Value)
                esNoEsencial = row.Cells(1).Value
                estadoSelect = row.Cells(4).Value = "1"

                If esNoEsencial = "01" And estadoSelect Then
                    impUtilidadTotal = True

                ElseIf estadoSelect Then
                    If (esNoEsencial = "07" Or esNoEsencial = "08") And cod_imp <> String.Empty Then
                        resultadoPrecioSacandoImpuesto = cod_fac_iva
                    Else
                        resultadoPrecioSacandoImpuesto = row.Cells(3).Value
                    End If


                    porcentajeImpues += CDec(resultadoPrecioSacandoImpuesto)

                End If
            Next


            If impUtilidadTotal Then
                ' Example: a final price of 113 with 13 percent of taxes gives 113 / 1.13 = 100.
                ' With only a selected "01" row, 226 / (1 × 1.13) gives 200.
                resultadoDiv = precioVentaFinal / (CDec(porcentajeImpues / 100 + 1) * 1.13)
            Else
                resultadoDiv = precioVentaFinal / CDec(porcentajeImpues / 100 + 1)
            End If

        End If

        impuestoUTIP = (porcentajeImpues / 100)
        resultadoRestaDesc = resultadoDiv

        If DGVDescuento.RowCount = 0 Then
        Else
            For Each row As DataGridViewRow In DGVDescuento.Rows
                If row.Cells(2).Value = "1" Then
                    porcentajeDesc += CDec(row.Cells(1).Value)
                End If
            Next
            ' Turns a discount percent on the original price into an amount on the discounted
            ' price. Example: 10 percent on 90 gives 10 / 90 × 90 = 10.
            resultadoDescEnPesos = (porcentajeDesc / (100 - porcentajeDesc)) * resultadoDiv
        End If

        resultadoRestaDesc = resultadoRestaDesc - resultadoDescEnPesos


        ' With no taxes and no purchase price, the final price itself becomes the purchase price
        ' and the profit stays 0.
        If porcentajeImpues = 0 And Not impUtilidadTotal And
            Convert.ToDecimal(txtPrecioCompra.Text) = 0 Then

            auxImpuesto = ((precioVentaFinal))
        ElseIf (CDec(txtPrecioCompra.Text) <> 0 And txtPrecioCompra.Text <> "") And Not flag Then
            Dim valTotalPc = 0.0
            ' With no tax rows resultadoDiv stays 0, so the raw final price is used in its place.
            If resultadoDiv = 0 Then 'cuando se tiene un impuesto y se cambia massss
                valTotalPc = CDec(IIf(txtprecioFinal.Text = String.Empty, 0, txtprecioFinal.Text)) - CDec(txtPrecioCompra.Text)
            Else
                valTotalPc = CDec(resultadoDiv) - CDec(txtPrecioCompra.Text.Replace(",", ""))
            End If


            porcentajeUtilidad = (valTotalPc * 100) / CDec(txtPrecioCompra.Text)

            auxImpuesto = CDec(txtPrecioCompra.Text)
        Else
            ' Here the purchase price is the tax-stripped final price and the profit is zeroed.
            ' Setting flag makes later final-price edits keep taking this branch until a
            ' purchase-price edit or the suggested-price button clears it.
            If impUtilidadTotal Then

                auxImpuesto = ((precioVentaFinal) / (porcentajeImpues / 100 + 1)) / 1.13
            Else
                auxImpuesto = ((precioVentaFinal) / (porcentajeImpues / 100 + 1))
            End If

            flag = True
            porcentajeUtilidad = 0
        End If


        ' Five decimals are written back so the next forward pass starts from values close to what
        ' was derived.
        txtPrecioCompra.Text = auxImpuesto.ToString("N5")
        txtutilidad.Text = porcentajeUtilidad.ToString("N5")
        txtprecioVenta.Text = (auxImpuesto + auxImpuesto * porcentajeUtilidad / 100).ToString("N5")
    End Sub

    ''' <summary>
    ''' Blocks typed spaces in the product code; txtcodigoPro_Leave also removes spaces that come in
    ''' by pasting.
    ''' </summary>
    Private Sub txtcodigoPro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodigoPro.KeyDown
        If e.KeyCode = Keys.Space Then e.SuppressKeyPress = True

    End Sub

    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        If e.KeyCode = Keys.Space Then e.SuppressKeyPress = True

    End Sub

    Private Sub txtcodigoPro_Leave(sender As Object, e As EventArgs) Handles txtcodigoPro.Leave
        Dim cod As String = txtcodigoPro.Text
        txtcodigoPro.Text = cod.Replace(" ", "")
    End Sub

    ''' <summary>
    ''' Fills in 0 when blank and rounds the display to two decimals once the user leaves the field.
    ''' </summary>
    Private Sub txtprecioFinal_Leave(sender As Object, e As EventArgs) Handles txtprecioFinal.Leave
        If txtprecioFinal.Text = String.Empty Then
            txtprecioFinal.Text = 0
        End If
        txtprecioFinal.Text = CDec(txtprecioFinal.Text).ToString("N2")
    End Sub

    ''' <summary>
    ''' Cells are read by column header name, so these names must match the bound table's columns
    ''' exactly. The last three values are assigned without ToString, so they rely on implicit
    ''' conversion.
    ''' </summary>
    Private Sub DGVProductosHomologados_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVProductosHomologados.CellClick
        If DGVProductosHomologados.CurrentCell Is Nothing Then Exit Sub
        Dim fila As Integer = DGVProductosHomologados.CurrentCell.RowIndex
        Dim d = DGVProductosHomologados.Rows.Item(fila)
        lblIdProductoHomologacion.Text = d.Cells("Id").Value.ToString()
        tbxCodProducto.Text = d.Cells("Código Prod Interno").Value.ToString()
        tbxNombreProdInterno.Text = d.Cells("Nombre Prod Interno").Value.ToString()
        tbxCodProductoProveedor.Text = d.Cells("Código Prod Proveedor").Value.ToString()
        tbxNombreProdProveedor.Text = d.Cells("Nombre Prod Proveedor").Value.ToString()
        CBUbicacionProdHomologacion.SelectedValue = d.Cells("Localización").Value
        tbxProveedorHomologacion.Text = d.Cells("Nombre Proveedor").Value
        CBTipoIdentificacionHomologacion.SelectedValue = d.Cells("Id Tipo Idenficación").Value
        tbxIdentificacionHomologacion.Text = d.Cells("Identificación Proveedor").Value
    End Sub

    ''' <summary>
    ''' Opens the product search prefilled with the current code and the homologation location. Only
    ''' after the dialog closes is valuePro read, and only then is the form disposed, so the chosen
    ''' code can be copied back.
    ''' </summary>
    Private Sub tbxCodProducto_Click(sender As Object, e As EventArgs) Handles tbxCodProducto.Click
        If DGVProductosHomologados.RowCount = 0 Then
        Else
            Dim formProdSearchUbica As New frmBusquedaProduFactUbica
            formProdSearchUbica.txtbuscar.Text = tbxCodProducto.Text
            formProdSearchUbica.ubicacionseleccionada = CBUbicacionProdHomologacion.SelectedValue
            formProdSearchUbica.ShowDialog()
            Dim productoSeleccionadoCat As String = formProdSearchUbica.valuePro
            formProdSearchUbica.Dispose()
            tbxCodProducto.Text = productoSeleccionadoCat

        End If
    End Sub

    ''' <summary>
    ''' Every check runs and shows its own message, so several boxes can appear in a row. The result
    ''' is True only if no check fails.
    ''' </summary>
    Private Function ValidacionesHomologacion() As Boolean
        Dim validacionGuardado As Boolean = True
        If tbxProveedorHomologacion.Text = String.Empty Then
            MsgBox("Debe seleccionar un proveedor")
            validacionGuardado = False
        End If
        If CBTipoIdentificacionHomologacion.SelectedValue = String.Empty Or
            CBTipoIdentificacionHomologacion.SelectedValue = "0" Then
            MsgBox("Este proveedor no tiene tipo de identificación asignada.")
            validacionGuardado = False
        End If
        If tbxIdentificacionHomologacion.Text = String.Empty Then
            MsgBox("Este proveedor no posee un nro de identificación.")
            validacionGuardado = False
        End If
        If tbxCodProductoProveedor.Text = String.Empty Then
            MsgBox("Ingrese una codigo de producto del proveedor.")
            validacionGuardado = False
        End If
        If tbxCodProducto.Text = String.Empty Then
            MsgBox("Ingrese una codigo de producto interno.")
            validacionGuardado = False
        End If
        If CBUbicacionProdHomologacion.SelectedValue = String.Empty Then
            MsgBox("Seleccione una localización para esta homologación.")
            validacionGuardado = False
        End If
        Return validacionGuardado
    End Function
End Class
