' Moves invoice lines between the original invoice table DTFacturaPadre and the new split invoice
' table DTFacturaNueva, each shown in its own grid. Four buttons move either one unit or a whole
' line in either direction. The product code in the selected grid row finds the source row. The
' destination row with the same code has its Cantidad raised, or a new row is built by copying the
' source's columns. The source quantity is then lowered, or its row removed. Each move rebinds
' both grids, resets the manual quantity controls and calls ProcesarMovimiento, while the
' SelectionChanged handlers keep a selection in one grid and enable the buttons that fit that
' side.
Partial Public Class frmDividirCuentaFactura
    Inherits System.Windows.Forms.Form

    Private Sub btnQuitarUnidad_Click(sender As Object, e As EventArgs) Handles btnQuitarUnidad.Click
        ' Only the first selected row is used below, even if the grid allows several.
        Dim filasSeleccionadas = DGVFacturaPadre.SelectedRows

        If filasSeleccionadas.Count = 0 Then
            MsgBox("Debe seleccionar una fila para realizar el movimiento", MsgBoxStyle.Exclamation)
            Return
        End If

        ' A quantity below one, such as 0.5, cannot give up a whole unit, so the move stops here.
        ' The cell at index 3 is read as text and converted with CDec, so an empty or non-numeric
        ' value throws.
        If CDec(filasSeleccionadas(0).Cells(3).Value.ToString) < 1 Then
            MsgBox("La cantidad no supera la unidad para poder realizar el movimiento", MsgBoxStyle.Exclamation)
            Return
        End If

        ' Rows are matched by the text in cell index 1 against the Código Producto column. That
        ' code ties a grid row to its DataTable row and to any row for the same product in the
        ' other table.
        Dim codigoProducto = filasSeleccionadas(0).Cells(1).Value.ToString
        ' ElementAt(0) takes the first parent row with that code and throws if none matches; when
        ' several rows share a code, only the first is changed.
        Dim filaProductoPadre = (From detalle In DTFacturaPadre Where detalle.Item("Código Producto") = codigoProducto Select detalle).ElementAt(0)
        ' Kept as a deferred query rather than a row, so Any and each ElementAt below run the
        ' search against DTFacturaNueva again.
        Dim filaProductoNuevo = (From detalle In DTFacturaNueva Where detalle.Item("Código Producto") = codigoProducto Select detalle)

        If filaProductoNuevo.Any Then
            ' The product already has a line on the new invoice, so it gains one unit while its
            ' amount columns are left as they are.
            filaProductoNuevo.ElementAt(0).Item("Cantidad") = CDec(filaProductoNuevo.ElementAt(0).Item("Cantidad")) + 1
        Else
            ' No line yet, so the new row copies the parent row's columns as they stand, including
            ' Sub Total, Impuestos and Total Linea; only Cantidad is set apart, starting at 1.
            Dim nuevaFila = DTFacturaNueva.NewRow()
            nuevaFila.Item("TP") = filaProductoPadre.Item("TP")
            nuevaFila.Item("Código Producto") = filaProductoPadre.Item("Código Producto")
            nuevaFila.Item("Nombre Producto") = filaProductoPadre.Item("Nombre Producto")
            nuevaFila.Item("Cantidad") = 1
            nuevaFila.Item("Precio Unitario") = filaProductoPadre.Item("Precio Unitario")
            nuevaFila.Item("Sub Total") = filaProductoPadre.Item("Sub Total")
            nuevaFila.Item("Descuento") = filaProductoPadre.Item("Descuento")
            nuevaFila.Item("Sub Total descuento") = filaProductoPadre.Item("Sub Total descuento")
            nuevaFila.Item("Impuestos") = filaProductoPadre.Item("Impuestos")
            nuevaFila.Item("Total Linea") = filaProductoPadre.Item("Total Linea")
            nuevaFila.Item("IsExonerado") = filaProductoPadre.Item("IsExonerado")
            nuevaFila.Item("Enoneracion Impuesto Activo") = filaProductoPadre.Item("Enoneracion Impuesto Activo")
            nuevaFila.Item("Codigo Tipo Exoneracion") = filaProductoPadre.Item("Codigo Tipo Exoneracion")
            nuevaFila.Item("Codigo Autorizacion Exoneracion") = filaProductoPadre.Item("Codigo Autorizacion Exoneracion")
            nuevaFila.Item("Institucion Exoneracion") = filaProductoPadre.Item("Institucion Exoneracion")
            nuevaFila.Item("Porcentaje Exoneracion") = filaProductoPadre.Item("Porcentaje Exoneracion")
            nuevaFila.Item("Descuento Producto") = filaProductoPadre.Item("Descuento Producto")
            nuevaFila.Item("Descuento Factura") = filaProductoPadre.Item("Descuento Factura")
            nuevaFila.Item("Precio Ingresado") = filaProductoPadre.Item("Precio Ingresado")
            DTFacturaNueva.Rows.Add(nuevaFila)
        End If

        ' Worked example: parent holds 3 and the new invoice has none, giving a new row with 1 and
        ' a parent of 2. A parent of 1 drops to 0 and its row is removed. A parent of 1.5 drops to
        ' 0.5 and stays, since the test is exact equality with 0.
        filaProductoPadre.Item("Cantidad") = CDec(filaProductoPadre.Item("Cantidad")) - 1
        If CDec(filaProductoPadre.Item("Cantidad")) = 0 Then
            DTFacturaPadre.Rows.Remove(filaProductoPadre)
        End If
        ' Both grids are bound to the tables again and the manual controls are reset, so the
        ' manual buttons stay off until the next SelectionChanged turns one back on.
        DGVFacturaPadre.DataSource = DTFacturaPadre
        DGVFacturaNueva.DataSource = DTFacturaNueva
        tbxCantidadManual.Text = ""
        btnQuitarManual.Enabled = False
        btnDevolverManual.Enabled = False

        ' ProcesarMovimiento runs last, so it sees both tables after the move is complete.
        ProcesarMovimiento()
    End Sub

    ''' <summary>
    ''' Moves the whole selected line; unlike the single-unit move there is no quantity check, so
    ''' any quantity, including a fraction below one, is moved.
    ''' </summary>
    Private Sub btnQuitarTotal_Click(sender As Object, e As EventArgs) Handles btnQuitarTotal.Click
        Dim filasSeleccionadas = DGVFacturaPadre.SelectedRows

        If filasSeleccionadas.Count = 0 Then
            MsgBox("Debe seleccionar una fila para realizar el movimiento", MsgBoxStyle.Exclamation)
            Return
        End If

        Dim codigoProducto = filasSeleccionadas(0).Cells(1).Value.ToString
        Dim filaProductoPadre = (From detalle In DTFacturaPadre Where detalle.Item("Código Producto") = codigoProducto Select detalle).ElementAt(0)
        Dim filaProductoNuevo = (From detalle In DTFacturaNueva Where detalle.Item("Código Producto") = codigoProducto Select detalle)

        If filaProductoNuevo.Any Then
            ' Worked example: the new invoice already holds 2 of the product and the parent holds
            ' 3, so the new line becomes 5 and the parent row is removed below.
            filaProductoNuevo.ElementAt(0).Item("Cantidad") = CDec(filaProductoNuevo.ElementAt(0).Item("Cantidad")) + CDec(filaProductoPadre.Item("Cantidad"))
        Else
            Dim nuevaFila = DTFacturaNueva.NewRow()
            nuevaFila.Item("TP") = filaProductoPadre.Item("TP")
            nuevaFila.Item("Código Producto") = filaProductoPadre.Item("Código Producto")
            nuevaFila.Item("Nombre Producto") = filaProductoPadre.Item("Nombre Producto")
            ' The new row takes the parent's full quantity instead of a single unit.
            nuevaFila.Item("Cantidad") = filaProductoPadre.Item("Cantidad")
            nuevaFila.Item("Precio Unitario") = filaProductoPadre.Item("Precio Unitario")
            nuevaFila.Item("Sub Total") = filaProductoPadre.Item("Sub Total")
            nuevaFila.Item("Descuento") = filaProductoPadre.Item("Descuento")
            nuevaFila.Item("Sub Total descuento") = filaProductoPadre.Item("Sub Total descuento")
            nuevaFila.Item("Impuestos") = filaProductoPadre.Item("Impuestos")
            nuevaFila.Item("Total Linea") = filaProductoPadre.Item("Total Linea")
            nuevaFila.Item("IsExonerado") = filaProductoPadre.Item("IsExonerado")
            nuevaFila.Item("Enoneracion Impuesto Activo") = filaProductoPadre.Item("Enoneracion Impuesto Activo")
            nuevaFila.Item("Codigo Tipo Exoneracion") = filaProductoPadre.Item("Codigo Tipo Exoneracion")
            nuevaFila.Item("Codigo Autorizacion Exoneracion") = filaProductoPadre.Item("Codigo Autorizacion Exoneracion")
            nuevaFila.Item("Institucion Exoneracion") = filaProductoPadre.Item("Institucion Exoneracion")
            nuevaFila.Item("Porcentaje Exoneracion") = filaProductoPadre.Item("Porcentaje Exoneracion")
            nuevaFila.Item("Descuento Producto") = filaProductoPadre.Item("Descuento Producto")
            nuevaFila.Item("Descuento Factura") = filaProductoPadre.Item("Descuento Factura")
            nuevaFila.Item("Precio Ingresado") = filaProductoPadre.Item("Precio Ingresado")
            DTFacturaNueva.Rows.Add(nuevaFila)
        End If

        ' Within this method the parent row is removed in both branches, because its whole
        ' quantity has been moved.
        DTFacturaPadre.Rows.Remove(filaProductoPadre)
        DGVFacturaPadre.DataSource = DTFacturaPadre
        DGVFacturaNueva.DataSource = DTFacturaNueva
        tbxCantidadManual.Text = ""
        btnQuitarManual.Enabled = False
        btnDevolverManual.Enabled = False

        ProcesarMovimiento()
    End Sub

    ''' <summary>
    ''' Mirror of the whole-line move, taking the selected line from the new invoice back to the
    ''' original invoice, again linked by product code.
    ''' </summary>
    Private Sub btnDevolverTotal_Click(sender As Object, e As EventArgs) Handles btnDevolverTotal.Click
        Dim filasSeleccionadas = DGVFacturaNueva.SelectedRows

        If filasSeleccionadas.Count = 0 Then
            MsgBox("Debe seleccionar una fila para realizar el movimiento", MsgBoxStyle.Exclamation)
            Return
        End If

        Dim codigoProducto = filasSeleccionadas(0).Cells(1).Value.ToString
        ' filaProductoNuevo is the source row in DTFacturaNueva; filaProductoPadre is the matching
        ' destination row in DTFacturaPadre.
        Dim filaProductoNuevo = (From detalle In DTFacturaNueva Where detalle.Item("Código Producto") = codigoProducto Select detalle).ElementAt(0)
        Dim filaProductoPadre = (From detalle In DTFacturaPadre Where detalle.Item("Código Producto") = codigoProducto Select detalle)

        If filaProductoPadre.Any Then
            ' The whole returned quantity is added to the existing parent line: a parent of 1 plus
            ' a returned 4 gives 5.
            filaProductoPadre.ElementAt(0).Item("Cantidad") = CDec(filaProductoPadre.ElementAt(0).Item("Cantidad")) + CDec(filaProductoNuevo.Item("Cantidad"))
        Else
            Dim nuevaFila = DTFacturaPadre.NewRow()
            nuevaFila.Item("TP") = filaProductoNuevo.Item("TP")
            nuevaFila.Item("Código Producto") = filaProductoNuevo.Item("Código Producto")
            nuevaFila.Item("Nombre Producto") = filaProductoNuevo.Item("Nombre Producto")
            nuevaFila.Item("Cantidad") = filaProductoNuevo.Item("Cantidad")
            nuevaFila.Item("Precio Unitario") = filaProductoNuevo.Item("Precio Unitario")
            nuevaFila.Item("Sub Total") = filaProductoNuevo.Item("Sub Total")
            nuevaFila.Item("Descuento") = filaProductoNuevo.Item("Descuento")
            nuevaFila.Item("Sub Total descuento") = filaProductoNuevo.Item("Sub Total descuento")
            nuevaFila.Item("Impuestos") = filaProductoNuevo.Item("Impuestos")
            nuevaFila.Item("Total Linea") = filaProductoNuevo.Item("Total Linea")
            nuevaFila.Item("IsExonerado") = filaProductoNuevo.Item("IsExonerado")
            nuevaFila.Item("Enoneracion Impuesto Activo") = filaProductoNuevo.Item("Enoneracion Impuesto Activo")
            nuevaFila.Item("Codigo Tipo Exoneracion") = filaProductoNuevo.Item("Codigo Tipo Exoneracion")
            nuevaFila.Item("Codigo Autorizacion Exoneracion") = filaProductoNuevo.Item("Codigo Autorizacion Exoneracion")
            nuevaFila.Item("Institucion Exoneracion") = filaProductoNuevo.Item("Institucion Exoneracion")
            nuevaFila.Item("Porcentaje Exoneracion") = filaProductoNuevo.Item("Porcentaje Exoneracion")
            nuevaFila.Item("Descuento Producto") = filaProductoNuevo.Item("Descuento Producto")
            nuevaFila.Item("Descuento Factura") = filaProductoNuevo.Item("Descuento Factura")
            nuevaFila.Item("Precio Ingresado") = filaProductoNuevo.Item("Precio Ingresado")
            DTFacturaPadre.Rows.Add(nuevaFila)
        End If

        ' The source row on the new invoice is removed whichever branch ran.
        DTFacturaNueva.Rows.Remove(filaProductoNuevo)
        DGVFacturaPadre.DataSource = DTFacturaPadre
        DGVFacturaNueva.DataSource = DTFacturaNueva
        tbxCantidadManual.Text = ""
        btnQuitarManual.Enabled = False
        btnDevolverManual.Enabled = False

        ProcesarMovimiento()
    End Sub

    Private Sub DGVFacturaPadre_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFacturaPadre.RowEnter

    End Sub

    Private Sub DGVFacturaNueva_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFacturaNueva.RowEnter

    End Sub

    ''' <summary>
    ''' Returns one unit from the new invoice to the original, following the same steps as the
    ''' single-unit move in the other direction.
    ''' </summary>
    Private Sub btnDevolverUnidad_Click(sender As Object, e As EventArgs) Handles btnDevolverUnidad.Click
        Dim filasSeleccionadas = DGVFacturaNueva.SelectedRows

        If filasSeleccionadas.Count = 0 Then
            MsgBox("Debe seleccionar una fila para realizar el movimiento", MsgBoxStyle.Exclamation)
            Return
        End If

        If CDec(filasSeleccionadas(0).Cells(3).Value.ToString) < 1 Then
            MsgBox("La cantidad no supera la unidad para poder realizar el movimiento")
            Return
        End If

        Dim codigoProducto = filasSeleccionadas(0).Cells(1).Value.ToString
        ' As in the whole-line return, filaProductoNuevo is the source row in DTFacturaNueva.
        Dim filaProductoNuevo = (From detalle In DTFacturaNueva Where detalle.Item("Código Producto") = codigoProducto Select detalle).ElementAt(0)
        Dim filaProductoPadre = (From detalle In DTFacturaPadre Where detalle.Item("Código Producto") = codigoProducto Select detalle)

        If filaProductoPadre.Any Then
            ' The parent still has the product, so it gains one unit; otherwise the copied row
            ' below starts at 1.
            filaProductoPadre.ElementAt(0).Item("Cantidad") = CDec(filaProductoPadre.ElementAt(0).Item("Cantidad")) + 1
        Else
            Dim nuevaFila = DTFacturaPadre.NewRow()
            nuevaFila.Item("TP") = filaProductoNuevo.Item("TP")
            nuevaFila.Item("Código Producto") = filaProductoNuevo.Item("Código Producto")
            nuevaFila.Item("Nombre Producto") = filaProductoNuevo.Item("Nombre Producto")
            nuevaFila.Item("Cantidad") = 1
            nuevaFila.Item("Precio Unitario") = filaProductoNuevo.Item("Precio Unitario")
            nuevaFila.Item("Sub Total") = filaProductoNuevo.Item("Sub Total")
            nuevaFila.Item("Descuento") = filaProductoNuevo.Item("Descuento")
            nuevaFila.Item("Sub Total descuento") = filaProductoNuevo.Item("Sub Total descuento")
            nuevaFila.Item("Impuestos") = filaProductoNuevo.Item("Impuestos")
            nuevaFila.Item("Total Linea") = filaProductoNuevo.Item("Total Linea")
            nuevaFila.Item("IsExonerado") = filaProductoNuevo.Item("IsExonerado")
            nuevaFila.Item("Enoneracion Impuesto Activo") = filaProductoNuevo.Item("Enoneracion Impuesto Activo")
            nuevaFila.Item("Codigo Tipo Exoneracion") = filaProductoNuevo.Item("Codigo Tipo Exoneracion")
            nuevaFila.Item("Codigo Autorizacion Exoneracion") = filaProductoNuevo.Item("Codigo Autorizacion Exoneracion")
            nuevaFila.Item("Institucion Exoneracion") = filaProductoNuevo.Item("Institucion Exoneracion")
            nuevaFila.Item("Porcentaje Exoneracion") = filaProductoNuevo.Item("Porcentaje Exoneracion")
            nuevaFila.Item("Descuento Producto") = filaProductoNuevo.Item("Descuento Producto")
            nuevaFila.Item("Descuento Factura") = filaProductoNuevo.Item("Descuento Factura")
            nuevaFila.Item("Precio Ingresado") = filaProductoNuevo.Item("Precio Ingresado")

            DTFacturaPadre.Rows.Add(nuevaFila)
        End If

        ' Worked example: a new line holding 2 drops to 1 and stays, one holding 1 reaches 0 and
        ' is removed, and one holding 1.25 stays with 0.25.
        filaProductoNuevo.Item("Cantidad") = CDec(filaProductoNuevo.Item("Cantidad")) - 1
        If CDec(filaProductoNuevo.Item("Cantidad")) = 0 Then
            DTFacturaNueva.Rows.Remove(filaProductoNuevo)
        End If
        DGVFacturaPadre.DataSource = DTFacturaPadre
        DGVFacturaNueva.DataSource = DTFacturaNueva
        tbxCantidadManual.Text = ""
        btnQuitarManual.Enabled = False
        btnDevolverManual.Enabled = False

        ProcesarMovimiento()
    End Sub

    ''' <summary>
    ''' Only one grid holds a selection at a time. ClearSelection on the other grid can raise that
    ''' grid's SelectionChanged handler, so each handler clears the other grid only while its own
    ''' grid holds a selection. Any change to either handler must keep that in mind.
    ''' </summary>
    Private Sub DGVFacturaPadre_SelectionChanged(sender As Object, e As EventArgs) Handles DGVFacturaPadre.SelectionChanged
        ' The other grid is cleared before any button is set here, so button changes made by that
        ' grid's handler during ClearSelection are overwritten by the lines below.
        If DGVFacturaPadre.SelectedRows.Count > 0 Then DGVFacturaNueva.ClearSelection()
        ' Defaults for the original side run even when its selection has just been cleared, so the
        ' return buttons go off and manual removal goes on before any row is checked.
        btnDevolverTotal.Enabled = False
        btnDevolverUnidad.Enabled = False
        btnQuitarManual.Enabled = True
        btnDevolverManual.Enabled = False
        Dim filasSeleccionadas = DGVFacturaPadre.SelectedRows

        If filasSeleccionadas.Count > 0 Then
            ' Same limit as the single-unit button: below 1 the unit move is turned off, with the
            ' column read by name rather than by index 3.
            If CDec(filasSeleccionadas(0).Cells("Cantidad").Value.ToString) < 1 Then
                btnQuitarUnidad.Enabled = False
            Else
                btnQuitarUnidad.Enabled = True
            End If

            btnQuitarTotal.Enabled = True
            lblNombreProductoSeleccionado.Text = filasSeleccionadas(0).Cells("Nombre Producto").Value.ToString
            ' The original side empties the manual box, while the new-invoice side fills it with
            ' the current quantity.
            tbxCantidadManual.Text = ""
            btn_agregarPro.Enabled = True
            btn_quitarPro.Enabled = True

            ' A row whose code is exactly ISW has every move button turned off after the lines
            ' above enabled some, so this block must stay last; btn_agregarPro and btn_quitarPro
            ' stay enabled.
            If filasSeleccionadas(0).Cells(1).Value.ToString = "ISW" Then
                btnDevolverTotal.Enabled = False
                btnDevolverUnidad.Enabled = False
                btnQuitarManual.Enabled = False
                btnDevolverManual.Enabled = False
                btnQuitarUnidad.Enabled = False
                btnQuitarTotal.Enabled = False
            End If
        End If
    End Sub

    Private Sub DGVFacturaNueva_SelectionChanged(sender As Object, e As EventArgs) Handles DGVFacturaNueva.SelectionChanged
        ' As in the other handler, clearing comes first so the settings below win over anything
        ' set during ClearSelection.
        If DGVFacturaNueva.SelectedRows.Count > 0 Then DGVFacturaPadre.ClearSelection()
        btnQuitarTotal.Enabled = False
        btnQuitarUnidad.Enabled = False
        btnQuitarManual.Enabled = False
        btnDevolverManual.Enabled = True
        Dim filasSeleccionadas = DGVFacturaNueva.SelectedRows

        If filasSeleccionadas.Count > 0 Then
            Dim cantidad = New Decimal()
            ' The parsed quantity is held in a variable because it also fills the manual box
            ' below.
            cantidad = CDec(filasSeleccionadas(0).Cells("Cantidad").Value.ToString)
            If cantidad < 1 Then
                btnDevolverUnidad.Enabled = False
            Else
                btnDevolverUnidad.Enabled = True
            End If

            btnDevolverTotal.Enabled = True
            lblNombreProductoSeleccionado.Text = filasSeleccionadas(0).Cells("Nombre Producto").Value.ToString
            ' The Decimal quantity is turned into text implicitly, so the box shows the line's
            ' current amount ready for a manual return.
            tbxCantidadManual.Text = cantidad
            btn_agregarPro.Enabled = True
            btn_quitarPro.Enabled = True

            If filasSeleccionadas(0).Cells(1).Value.ToString = "ISW" Then
                btnDevolverTotal.Enabled = False
                btnDevolverUnidad.Enabled = False
                btnQuitarManual.Enabled = False
                btnDevolverManual.Enabled = False
                btnQuitarUnidad.Enabled = False
                btnQuitarTotal.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnCancelarDividirCuenta_Click(sender As Object, e As EventArgs) Handles btnCancelarDividirCuenta.Click

        ' The flag is set before Close, so it already holds False when the form's closing events
        ' run.
        mostrarMsjCierreVentana = False
        Me.Close()

    End Sub

End Class
