' Handles the composite-product and pricing part of the product form: it loads a composite
' product's components from the web service, derives purchase, suggested price and buildable
' quantity from them, and lets the user remove components. Price boxes are kept in step both ways.
' Editing the purchase price or margin pushes forward to sale and final price, while editing the
' final price strips taxes back out to a purchase price and margin. The shared flag field decides
' which backward case applies. Product-mapping rows are shown, looked up and validated in the same
' region.
Imports ValraVo.WSwolkPV


Partial Public Class frmVerProductosES
    Inherits Form

#Region "PRODUCTOS COMPUESTOS"

    ''' <summary>
    ''' Fills the component grid for the parent product at one location and recomputes the derived
    ''' boxes from it. Grid columns are read by position: 3 is the component quantity, 4 its price
    ''' and 6 the stock used for the buildable quantity. Only timeout, fault and communication
    ''' errors are caught. Each one shows a message, hides the form and aborts the shared client,
    ''' and any other exception propagates to the caller.
    ''' </summary>
    Private Sub CargarProductosProductoCompuesto(id_cliente_ws As Integer, nom_localizacion_padre As String,
                                                 cod_producto_padre As String)
        Dim bd As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dt As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dst As New DataSet
            dst = dt.SelectProductosProductosCompuestosUbicaGrid(id_cliente_ws, cod_producto_padre, nom_localizacion_padre)

            DGVProductoCompuestoDetalle.DataSource = dst.Tables( _
                0)
            ' Removal stays disabled until a row is clicked, because the CellClick handler is what
            ' loads the component code that removal sends.
            btn_productoCompuesto_quitar.Enabled = False


            'PRODUCTO COMPUESTO - PRECIO DE COMPRA -> DE LA SUMA DE LOS PRECIOS DE LOS DETALLES 

            Dim dgvrow As DataGridViewRow

            'Aqui se actuliza el precio de compra para que se pueda mostrar antes de ver las homologaciones y productos compuestos
            Dim rows = DGVProductoCompuestoDetalle.Rows

            ' The purchase price is filled from the components only when it is still zero, so a
            ' price already entered is kept. VB adds the Double to the box's text numerically:
            ' rows (quantity 2, price 5) and (1, 10) give 20.
            If txtPrecioCompra.Text = 0 Then
                For Each dgvrow In rows
                    txtPrecioCompra.Text += Convert.ToDouble(Decimal.Parse(dgvrow.Cells(3).Value) *
                                                             Decimal.Parse(dgvrow.Cells(4).Value))
                Next
            End If


            ' The suggested price is always rebuilt from scratch with the same
            ' quantity-times-price sum, whatever the purchase price holds.
            txtPrecioSugerido.Text = 0

            For Each dgvrow In rows
                txtPrecioSugerido.Text +=
                    Convert.ToDouble(Decimal.Parse(dgvrow.Cells(3).Value) * Decimal.Parse(dgvrow.Cells(4).Value))
            Next

            '-------------------------------------------
            'PRODUCTO COMPUESTO - cantidad posible de producto compuesto

            Dim cantidad_producto_compuesto As Decimal = 0
            Dim primerComponente As Boolean = True
            ' Resetting to zero first leaves the box at 0 when no row has a positive quantity.
            txtProductoCompuestoCantidadPosible.Text = cantidad_producto_compuesto

            ' The buildable quantity is the smallest ratio of column 6 to quantity across the
            ' rows with a quantity. For example, 10/2 = 5 and 9/3 = 3 give 3. The first such row
            ' seeds the box, and later rows replace it only when smaller.
            For Each dgvrow In rows

                ' Rows with zero or negative quantity are skipped, which also avoids dividing by
                ' zero.
                If Decimal.Parse(dgvrow.Cells(3).Value) > 0 Then
                    cantidad_producto_compuesto = dgvrow.Cells(6).Value / Decimal.Parse(dgvrow.Cells(3).Value)

                    If primerComponente Then
                        primerComponente = False
                        txtProductoCompuestoCantidadPosible.Text = cantidad_producto_compuesto
                        txtexistenciaActual.Text = cantidad_producto_compuesto
                    ElseIf Convert.ToDouble(cantidad_producto_compuesto) _
                        < txtProductoCompuestoCantidadPosible.Text Then
                        txtProductoCompuestoCantidadPosible.Text = cantidad_producto_compuesto
                        txtexistenciaActual.Text = cantidad_producto_compuesto
                    End If

                End If
            Next

            ' A buildable quantity under one is shown as 0: 0.5 becomes 0. The stock box is not
            ' reset here and keeps the fractional value.
            If txtProductoCompuestoCantidadPosible.Text < 1 Then
                txtProductoCompuestoCantidadPosible.Text = 0
            End If

            ' Stores the stock shown after this load so later code can compare against it.
            ExistenciaAnterior = txtexistenciaActual.Text

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            bd.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor " & "Dase de Datos : " & "StackTrace")
            Me.Hide()
            bd.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            bd.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Sets validacionPro and RspuestaValidacionPro for the caller to read. Both checks run, and
    ''' the quantity check is last, so when both boxes are empty the quantity message is the one
    ''' kept.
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


    Private Sub btnProcesarProductoCompuesto_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Deletes the selected component (txtcodpro) from the parent product (txtcodigoPro) at the
    ''' chosen location through the service. The service answers with a text status.
    ''' </summary>
    Private Sub btn_productoCompuesto_quitar_Click(sender As Object, e As EventArgs) _
        Handles btn_productoCompuesto_quitar.Click
        Dim bd As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim rspDetalleEliminado As String = FentabexToolsServiceClientInstance.Instancia.EliminarDetalleProductoCompuesto(
            VariablesLocales.id_cliente_ws, txtcodigoPro.Text, CBUbicacion.Text, txtcodpro.Text, VariablesLocales.Usuario,
            VariablesLocales.ZonaHoraria)

            ' Only the exact text "EXITO" counts as success. Any other text is shown to the user
            ' as returned.
            If rspDetalleEliminado.ToString() = "EXITO" Then
                txtCantidad.Text = ""
                txtcodpro.Text = ""
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                ' Reloading the grid also recomputes the suggested price and buildable quantity,
                ' and disables the remove button again until another row is clicked.
                CargarProductosProductoCompuesto(VariablesLocales.id_cliente_ws, CBUbicacion.Text, txtcodigoPro.Text)
                txtcodpro.Focus()
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                MsgBox("MENSAJE:" & rspDetalleEliminado.ToString())
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            bd.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor " & "Dase de Datos : " & "StackTrace")
            Me.Hide()
            bd.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            bd.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Selecting a row switches the inputs into removal mode. The code and quantity boxes are
    ''' locked to show the chosen component, removal is enabled and adding is disabled.
    ''' </summary>
    Private Sub DGVProductoCompuestoDetalle_CellClick(sender As Object, e As DataGridViewCellEventArgs) _
        Handles DGVProductoCompuestoDetalle.CellClick
        If DGVProductoCompuestoDetalle.RowCount <> 0 Then
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False

            btn_productoCompuesto_quitar.Enabled = True
            btn_prodCompuesto_agregar.Enabled = False

            Dim i As Integer = DGVProductoCompuestoDetalle.CurrentCell.RowIndex
            Dim dgr As DataGridViewRow = DGVProductoCompuestoDetalle.Rows(i)


            ' Column 1 holds the component code and column 3 its quantity, matching the columns
            ' the loader reads.
            txtcodpro.Text = dgr.Cells(1).Value
            txtCantidad.Text = dgr.Cells(3).Value
        End If
    End Sub

    ''' <summary>
    ''' Acts only for composite products. It copies the suggested price into the purchase price and
    ''' then runs the same forward calculation as the purchase-price KeyUp handler.
    ''' </summary>
    Private Sub btnUtilizarPrecioSugerido_Click(sender As Object, e As EventArgs) Handles btnUtilizarPrecioSugerido.Click
        If ChkProductoCompuesto.Checked Then
            txtPrecioCompra.Text = txtPrecioSugerido.Text

            If txtPrecioCompra.Text = "" Then
                txtPrecioCompra.Text = 0
            End If

            If txtutilidad.Text = "" Then
                txtutilidad.Text = 0
            End If

            ' Clearing flag means the next final-price edit recomputes the margin from this
            ' purchase price instead of deriving a new purchase price.
            flag = False

            ' Sale price is purchase plus the margin percent: 100 with margin 25 gives 125.
            Dim calculoPrecio As Decimal = CDec(txtPrecioCompra.Text) +
                                           CDec(txtPrecioCompra.Text) * CDec(txtutilidad.Text) / 100

            txtprecioVenta.Text = calculoPrecio.ToString

            ' The sale price goes through ObtenerPrecioConDescuentos, that result goes through
            ' ObtenerPrecioConImpuestos, and the final box gets two decimals.
            txtprecioFinal.Text = ObtenerPrecioConDescuentos(txtprecioVenta.Text)


            txtprecioFinal.Text = CDec(ObtenerPrecioConImpuestos(txtprecioFinal.Text)).ToString("N2")

        End If
    End Sub

    Private Sub txtPrecioCompra_TextChanged_1(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Enter (code 13) in the quantity box runs the add-component handler directly, then returns
    ''' focus to the code box for the next component.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_prodCompuesto_agregar_Click(sender, e)
            Me.txtcodpro.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the code box moves to the quantity box, so a component can be keyed as code, Enter,
    ''' quantity, Enter.
    ''' </summary>
    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtCantidad.Select()
        End If
    End Sub

    ''' <summary>
    ''' Tax code "01" forces the factor combo to "08" and locks it. Any other code resets the factor
    ''' to "0" and unlocks it only for "07" or "08".
    ''' </summary>
    Private Sub drpImpuestos_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles drpImpuestos.SelectedIndexChanged
        Dim tipoIVA As String = drpImpuestos.SelectedValue.ToString
        If tipoIVA = "01" Then
            'Cuando el impuesto es ventas, solo por consumidor final, se debe asignar el impuesto IVA
            CBFactorIVA.SelectedValue = "08"
            CBFactorIVA.Enabled = False
            Exit Sub
        End If
        CBFactorIVA.SelectedValue = "0"
        If tipoIVA = "07" Or tipoIVA = "08" Then
            CBFactorIVA.Enabled = True
        Else
            CBFactorIVA.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Limits the final-price box to digits, at most one dot and at most two digits after the dot.
    ''' Backspace (8) is always allowed.
    ''' </summary>
    Private Sub txtprecioFinal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecioFinal.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else
            Dim dotcontrol As Boolean = False
            Dim cashcontrol = 0
            For i = 0 To txtprecioFinal.Text.Length - 1

                If txtprecioFinal.Text(i) = "." Then
                    dotcontrol = True
                End If

                If dotcontrol Then
                    ' The Min of the incremented value and the value minus one is the count before
                    ' incrementing. The dot counts as 0, the first decimal as 1 and the second as
                    ' 2. So once "12.34" has two decimals, every further key except backspace is
                    ' rejected, wherever the caret is.
                    If Math.Min(System.Threading.Interlocked.Increment(cashcontrol), cashcontrol - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            ' The char codes turned into strings are compared against numbers, so 48 to 57 are the
            ' digits. Code 46 (the dot) is accepted only when the text has no dot yet.
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then

                If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                    e.Handled = False
                Else

                    If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                        e.Handled = dotcontrol
                    Else
                        e.Handled = True
                    End If
                End If
            Else
                If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                    e.Handled = dotcontrol
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Forward recalculation whenever the purchase price changes. An empty box becomes 0 with the
    ''' caret moved after it, so typing continues past the zero.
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


        Dim calculoPrecio = CDec(txtPrecioCompra.Text) + CDec(txtPrecioCompra.Text) * CDec(txtutilidad.Text) / 100

        txtprecioVenta.Text = calculoPrecio.ToString


        txtprecioFinal.Text = ObtenerPrecioConDescuentos(txtprecioVenta.Text)

        txtprecioFinal.Text = CDec(ObtenerPrecioConImpuestos(txtprecioFinal.Text)).ToString("N2")

    End Sub

    ''' <summary>
    ''' Same forward calculation when the margin changes. A lone "-" is treated like empty and
    ''' becomes 0, so CDec below gets a number while a negative margin is still being typed.
    ''' </summary>
    Private Sub txtutilidad_KeyUp(sender As Object, e As KeyEventArgs) Handles txtutilidad.KeyUp
        If txtPrecioCompra.Text = "" Then
            txtPrecioCompra.Text = 0
        End If

        If txtutilidad.Text = "" Or txtutilidad.Text = "-" Then
            txtutilidad.Text = 0
            txtutilidad.SelectionStart = txtutilidad.Text.Length
        End If


        '.... Existe otro método llamado 'txtprecioFinal_KeyUp'. Es casi una copia de este, en donde el cálculo es inverso, osea, se parte
        'dle precio final para calcular con Impuestos, Descuentos y utilidad, hasta llegar al PRECIO DE COMPRA..

        Dim calculoPrecio = CDec(txtPrecioCompra.Text) + CDec(txtPrecioCompra.Text) * CDec(txtutilidad.Text) / 100

        txtprecioVenta.Text = calculoPrecio.ToString


        txtprecioFinal.Text = ObtenerPrecioConDescuentos(txtprecioVenta.Text)

        txtprecioFinal.Text = CDec(ObtenerPrecioConImpuestos(txtprecioFinal.Text)).ToString("N2")
    End Sub


    ''' <summary>
    ''' Backward calculation from the final price. It removes the selected taxes and then chooses
    ''' one of three cases to set purchase price and margin. Finally it rewrites purchase, margin
    ''' and sale price with five decimals.
    ''' </summary>
    Private Sub txtprecioFinal_KeyUp(sender As Object, e As KeyEventArgs) Handles txtprecioFinal.KeyUp
        '                                     PRECIO VENTA

        'Este método llena invertido, osea, toma el PRECIO al pubico y le saca los 
        'impuestos y luego hace los cálculos de los descuentos, para sacar el PRECIO VENTA inicial, de ahí se calcula el PRECIO DE COMPRA
        'y la Utilidad..

        Dim precioConDescuento As Decimal = IIf(txtprecioFinal.Text = "", "0", txtprecioFinal.Text)

        'Primer cálculo Obtener el denominador..
        Dim totalIVA_IMPUSTOS_Porcentage As Double = 0
        Dim totalDescuentos_Porcentage As Double = 0

        Dim utilidad_porcentage As Double = 0

        Dim precioCompraInicial As Double = 0
        Dim precioVentaInicialSinDescuentos As Double = 0
        Dim precioVentaInicialSinDescuentos_conPorcentajedescuento As Double = 0
        Dim valorDescuento As Double = 0


        Dim valorPorcentajeTotal As String = ""
        Dim valorCantidadTotal As String = ""
        Dim nombreImpuesto As String = ""
        Dim esImpuestoSeleccionado As String = ""
        Dim factorImpuesto As String = ""
        Dim esTipoImpuestoVentassinIVA As Boolean = False


        ' With no tax rows, the price without taxes stays 0, and the margin case below then falls
        ' back to final price minus purchase price.
        If DGVImpuestos.RowCount <> 0 Then

            For Each row As DataGridViewRow In DGVImpuestos.Rows


                valorPorcentajeTotal = CStr(row.Cells(7).Value) 'este es el (sumatoria)
                valorCantidadTotal = IIf(IsDBNull(row.Cells(6).Value) = True, "", row.Cells(6).Value)
                nombreImpuesto = CStr(row.Cells(1).Value)
                ' A tax row counts only when column 4 is "1". Column 1 holds the tax code.
                esImpuestoSeleccionado = (row.Cells(4).Value = "1")


                'Caso en que el impuesto sea ventas pero un Consumidor Final..
                If nombreImpuesto = "01" And esImpuestoSeleccionado Then
                    esTipoImpuestoVentassinIVA = True
                Else 'asumir los impuestos que se soliciten, seleccionen y vengan con porcentaje
                    If esImpuestoSeleccionado Then


                        ' For codes "07" and "08" with a value in column 7, the percent is taken
                        ' from column 6. Otherwise it is taken from column 3. All chosen percents
                        ' are added together.
                        If (nombreImpuesto = "07" Or nombreImpuesto = "08") And valorPorcentajeTotal <> String.Empty Then
                            factorImpuesto = valorCantidadTotal
                        Else
                            factorImpuesto = row.Cells(3).Value
                        End If

                        totalIVA_IMPUSTOS_Porcentage += Convert.ToDouble(CDec(factorImpuesto))

                    End If

                End If
            Next

            ' Taxes come off by division: final 113 with 13 percent gives 113 / 1.13 = 100. When a
            ' selected "01" row is present, the result is also divided by 1.13, so 113 with no
            ' other tax gives 100.
            If esTipoImpuestoVentassinIVA Then
                precioVentaInicialSinDescuentos = Convert.ToDouble(precioConDescuento) /
                    (Convert.ToDouble(CDec(totalIVA_IMPUSTOS_Porcentage / 100 + 1)) * 1.13)
            Else
                precioVentaInicialSinDescuentos = Convert.ToDouble(precioConDescuento / CDec(totalIVA_IMPUSTOS_Porcentage / 100 + 1))
            End If

        End If


        '-----------------Caso de extraer cifras por porcentaje para Descuentos---------------------------

        precioVentaInicialSinDescuentos_conPorcentajedescuento = precioVentaInicialSinDescuentos
        If DGVDescuento.RowCount <> 0 Then

            For Each row As DataGridViewRow In DGVDescuento.Rows

                If row.Cells(2).Value = "1" Then
                    totalDescuentos_Porcentage += Convert.ToDouble(CDec(row.Cells(1).Value))
                End If

            Next

            valorDescuento = totalDescuentos_Porcentage / (100 - totalDescuentos_Porcentage) * precioVentaInicialSinDescuentos
        Else
            valorDescuento = 0
        End If

        precioVentaInicialSinDescuentos_conPorcentajedescuento -= valorDescuento


        ' First case: no tax percent, no "01" row and a zero purchase price. The final price is
        ' taken as the purchase price, and the margin stays 0.
        If totalIVA_IMPUSTOS_Porcentage = 0 And Not esTipoImpuestoVentassinIVA And Convert.ToDecimal(txtPrecioCompra.Text) = 0 Then
            precioCompraInicial = Convert.ToDouble(precioConDescuento)
        ElseIf ((CDec(txtPrecioCompra.Text) <> 0) And txtPrecioCompra.Text <> "") And Not flag Then

            'En este caso se calcula el porcentaje de utilidad, pues el PrecioCompra es muchas veces diferente 
            'del PrecioVenta. El precioVenta, tiene impuestos y Utilidades, mientras el de compra no.


            Dim calculoUtilidad As Double = 0
            If precioVentaInicialSinDescuentos = 0 Then
                calculoUtilidad = Convert.ToDouble(
                    CDec(IIf(txtprecioFinal.Text = String.Empty, 0, txtprecioFinal.Text)) -
                    CDec(txtPrecioCompra.Text))
            Else
                calculoUtilidad = Convert.ToDouble(
                CDec(precioVentaInicialSinDescuentos) - CDec(txtPrecioCompra.Text.Replace(",", "")))
            End If


            utilidad_porcentage = (calculoUtilidad * 100) / Convert.ToDouble(CDec(txtPrecioCompra.Text))
            precioCompraInicial = Convert.ToDouble(CDec(txtPrecioCompra.Text))


        Else


            '-----.... El caso anterior calcula el porcentaje de utilidad a partir de un precio final dado y un precio de venta asignado...
            ' Este caso calcula el prfecioCompra asumiendo que ya hay un porcentaje de utilidad, calculado que proviene del ESC-Pulsado en el precioCompra
            ' y cuando se calculó esto, entonces se vuelve la variable 'flag'=true, que indica que no se debe modificar la utilidad..
            ' Y casi todo se hace de manera inversa al otro método.


            If esTipoImpuestoVentassinIVA Then
                ' Third case: the purchase price becomes the final price without taxes and the
                ' margin becomes 0. Setting flag makes later final-price edits stay in this case
                ' until a purchase or margin edit clears it.
                precioCompraInicial = Convert.ToDouble(precioConDescuento) / (totalIVA_IMPUSTOS_Porcentage / 100 + 1) / 1.13
            Else
                precioCompraInicial = Convert.ToDouble(precioConDescuento) / (totalIVA_IMPUSTOS_Porcentage / 100 + 1)
            End If

            flag = True

            utilidad_porcentage = 0
        End If

        txtPrecioCompra.Text = precioCompraInicial.ToString("N5")
        txtutilidad.Text = utilidad_porcentage.ToString("N5")
        ' Sale price is rebuilt from the chosen purchase price and margin. It is purchase times
        ' one plus the margin percent.
        txtprecioVenta.Text = (precioCompraInicial + precioCompraInicial * utilidad_porcentage / 100).ToString("N5")

    End Sub

    ''' <summary>
    ''' Suppressing the space key keeps spaces out of typed product codes. Pasted spaces are removed
    ''' by the Leave handler below.
    ''' </summary>
    Private Sub txtcodigoPro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodigoPro.KeyDown
        'Macro: Para que no se puedan digitar espacios en blanco en el código del producto.
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Strips every space from the parent code when focus leaves, catching spaces that arrived by
    ''' paste.
    ''' </summary>
    Private Sub txtcodigoPro_Leave(sender As Object, e As EventArgs) Handles txtcodigoPro.Leave
        Dim codigoProducto As String = txtcodigoPro.Text
        txtcodigoPro.Text = codigoProducto.Replace(" ", "")
    End Sub

    ''' <summary>
    ''' An empty final price becomes 0, and any value is reformatted with two decimals when focus
    ''' leaves.
    ''' </summary>
    Private Sub txtprecioFinal_Leave(sender As Object, e As EventArgs) Handles txtprecioFinal.Leave


        If txtprecioFinal.Text = String.Empty Then
            txtprecioFinal.Text = 0
        End If

        txtprecioFinal.Text = CDec(txtprecioFinal.Text).ToString("N2")
    End Sub

    ''' <summary>
    ''' Copies the clicked mapping row into the edit fields by column header name. The early exit
    ''' covers a grid with no current cell.
    ''' </summary>
    Private Sub DGVProductosHomologados_CellClick(sender As Object, e As DataGridViewCellEventArgs) _
        Handles DGVProductosHomologados.CellClick
        If DGVProductosHomologados.CurrentCell Is Nothing Then Exit Sub
        Dim row = DGVProductosHomologados.CurrentCell.RowIndex
        Dim dgr As DataGridViewRow = DGVProductosHomologados.Rows(row)

        lblIdProductoHomologacion.Text = dgr.Cells("Id").Value.ToString()
        tbxCodProducto.Text = dgr.Cells("Código Prod Interno").Value.ToString()
        tbxNombreProdInterno.Text = dgr.Cells("Nombre Prod Interno").Value.ToString()
        tbxCodProductoProveedor.Text = dgr.Cells("Código Prod Proveedor").Value.ToString()
        tbxNombreProdProveedor.Text = dgr.Cells("Nombre Prod Proveedor").Value.ToString()
        CBUbicacionProdHomologacion.SelectedValue = dgr.Cells("Localización").Value
        tbxProveedorHomologacion.Text = dgr.Cells("Nombre Proveedor").Value
        CBTipoIdentificacionHomologacion.SelectedValue = dgr.Cells("Id Tipo Idenficación").Value
        tbxIdentificacionHomologacion.Text = dgr.Cells("Identificación Proveedor").Value
    End Sub


    ''' <summary>
    ''' Opens the product search only when the mapping grid has rows. The search is seeded with the
    ''' current code and location. The returned value is read before the dialog is disposed and then
    ''' replaces the internal code.
    ''' </summary>
    Private Sub tbxCodProducto_Click(sender As Object, e As EventArgs) Handles tbxCodProducto.Click
        If DGVProductosHomologados.RowCount <> 0 Then
            Dim form As New frmBusquedaProduFactUbica
            form.txtbuscar.Text = tbxCodProducto.Text
            form.ubicacionseleccionada = CBUbicacionProdHomologacion.SelectedValue
            form.ShowDialog()
            Dim nombrePro As String = form.valuePro
            form.Dispose()
            tbxCodProducto.Text = nombrePro
        End If
    End Sub

    ''' <summary>
    ''' Runs every check instead of stopping at the first failure. Each failing check shows its own
    ''' message box, and the result is False if any check failed.
    ''' </summary>
    Private Function ValidacionesHomologacion() As Boolean
        Dim esValido As Boolean = True
        If tbxProveedorHomologacion.Text = String.Empty Then
            MsgBox("Debe seleccionar un proveedor")
            esValido = False
        End If

        If CBTipoIdentificacionHomologacion.SelectedValue = String.Empty Or CBTipoIdentificacionHomologacion.SelectedValue = "0" Then
            MsgBox("Este proveedor no tiene tipo de identificación asignada.")
            esValido = False
        End If
        If tbxIdentificacionHomologacion.Text = String.Empty Then
            MsgBox("Este proveedor no posee un nro de identificación.")
            esValido = False
        End If
        If tbxCodProductoProveedor.Text = String.Empty Then
            MsgBox("Ingrese una codigo de producto del proveedor.")
            esValido = False
        End If
        If tbxCodProducto.Text = String.Empty Then
            MsgBox("Ingrese una codigo de producto interno.")
            esValido = False
        End If
        If CBUbicacionProdHomologacion.SelectedValue = String.Empty Then
            MsgBox("Seleccione una localización para esta homologación.")
            esValido = False
        End If
        Return esValido
    End Function

#End Region

End Class
