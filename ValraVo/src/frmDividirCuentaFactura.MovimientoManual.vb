' Lets the user split a bill by moving product quantities between two in-memory tables,
' DTFacturaPadre and DTFacturaNueva, each shown in its own grid. An on-screen keypad builds the
' amount in tbxCantidadManual. The two move buttons read that amount and the selected grid row,
' match rows between the tables by the "Código Producto" column, and call ProcesarMovimiento after
' each move. When the form closes with vIndFacturaDividida still "N" and the user confirms, the
' moved lines are folded back into DTFacturaPadre. The service client then deletes the temporary
' bill and, when UsuarioVenta is set, the sale relation. Both service calls need id_facturaPVNueva
' to be nonzero.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel

Partial Public Class frmDividirCuentaFactura
    Inherits System.Windows.Forms.Form

    '///Parametros

    '/// Eliminar la relacion de venta vendedor
    Private Sub EliminarRelacionVentaVendedor()
        ' Removes on the server the relation for id_facturaPVNueva, using the user, location and
        ' time zone values in VariablesLocales. The client used for Abort is fetched before the
        ' Try so that every Catch block can reach it. Each handled failure shows a message, hides
        ' the form and aborts the client, which tears the channel down at once instead of closing
        ' it gracefully. FaultException must stay ahead of CommunicationException, because it
        ' derives from it and the later block would otherwise take it.
        Dim VFentabexToolsServiceClient As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim vFentabexTools As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' A zero id skips the service call and only shows a message.
            If id_facturaPVNueva = 0 Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente")
            Else
                vFentabexTools.EliminarRelacionVentaVendedor(VariablesLocales.id_cliente_ws, id_facturaPVNueva, VariablesLocales.UsuarioVenta, VariablesLocales.UsuarioUbicacion, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            VFentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            VFentabexToolsServiceClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            VFentabexToolsServiceClient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Folds quantities from DTFacturaNueva back into DTFacturaPadre, one row at a time. For each
    ''' product code other than "ISW", the first row with that code in DTFacturaNueva supplies the
    ''' quantity. That quantity is added to the first matching row of DTFacturaPadre, or copied into
    ''' a new row there when none matches. For example, with 3 units left in DTFacturaPadre and 2 in
    ''' DTFacturaNueva, the DTFacturaPadre row ends at 5. The rows of DTFacturaNueva are left in
    ''' place.
    ''' </summary>
    Public Sub DeshacerDivisionOrigen()
        For Each filaDetalle As DataRow In DTFacturaNueva.Rows
            Dim cantFacturaNueva As Decimal = filaDetalle.ItemArray(3).ToString()
            ' Item 1 of the row is read as the product code, the same position the move buttons
            ' read from grid cell 1.
            Dim vCodigoProducto As String = filaDetalle.ItemArray(1).ToString()

            ' Rows with product code "ISW" are never returned to DTFacturaPadre by this method.
            If vCodigoProducto <> "ISW" Then
                Dim detalleNuevoFacturaNueva As DataRow = DTFacturaNueva.AsEnumerable().Where(Function(t) t.Item("Código Producto") = vCodigoProducto).Select(Function(detalle) detalle).ElementAt(0)
                Dim rowsDetallePadre As EnumerableRowCollection(Of DataRow) = DTFacturaPadre.AsEnumerable().Where(Function(t) t.Item("Código Producto") = vCodigoProducto).Select(Function(detalle) detalle)
                If rowsDetallePadre.Any Then
                    ' Only the quantity is added; the other amounts in the existing row keep their
                    ' values.
                    rowsDetallePadre.ElementAt(0).Item("Cantidad") = CDec(rowsDetallePadre.ElementAt(0).Item("Cantidad")) + CDec(detalleNuevoFacturaNueva.Item("Cantidad"))
                Else
                    ' When no row matches, every listed column is copied from the DTFacturaNueva
                    ' row as it stands, so the new row carries the same quantity and amounts.
                    Dim rowsFactPadre2 As DataRow
                    rowsFactPadre2 = DTFacturaPadre.NewRow()
                    rowsFactPadre2.Item("TP") = detalleNuevoFacturaNueva.Item("TP")
                    rowsFactPadre2.Item("Código Producto") = detalleNuevoFacturaNueva.Item("Código Producto")
                    rowsFactPadre2.Item("Nombre Producto") = detalleNuevoFacturaNueva.Item("Nombre Producto")
                    rowsFactPadre2.Item("Cantidad") = detalleNuevoFacturaNueva.Item("Cantidad")
                    rowsFactPadre2.Item("Precio Unitario") = detalleNuevoFacturaNueva.Item("Precio Unitario")
                    rowsFactPadre2.Item("Sub Total") = detalleNuevoFacturaNueva.Item("Sub Total")
                    rowsFactPadre2.Item("Descuento") = detalleNuevoFacturaNueva.Item("Descuento")
                    rowsFactPadre2.Item("Sub Total descuento") = detalleNuevoFacturaNueva.Item("Sub Total descuento")
                    rowsFactPadre2.Item("Impuestos") = detalleNuevoFacturaNueva.Item("Impuestos")
                    rowsFactPadre2.Item("Total Linea") = detalleNuevoFacturaNueva.Item("Total Linea")
                    rowsFactPadre2.Item("IsExonerado") = detalleNuevoFacturaNueva.Item("IsExonerado")
                    rowsFactPadre2.Item("Enoneracion Impuesto Activo") = detalleNuevoFacturaNueva.Item("Enoneracion Impuesto Activo")
                    rowsFactPadre2.Item("Codigo Tipo Exoneracion") = detalleNuevoFacturaNueva.Item("Codigo Tipo Exoneracion")
                    rowsFactPadre2.Item("Codigo Autorizacion Exoneracion") = detalleNuevoFacturaNueva.Item("Codigo Autorizacion Exoneracion")
                    rowsFactPadre2.Item("Institucion Exoneracion") = detalleNuevoFacturaNueva.Item("Institucion Exoneracion")
                    rowsFactPadre2.Item("Porcentaje Exoneracion") = detalleNuevoFacturaNueva.Item("Porcentaje Exoneracion")
                    rowsFactPadre2.Item("Descuento Producto") = detalleNuevoFacturaNueva.Item("Descuento Producto")
                    rowsFactPadre2.Item("Descuento Factura") = detalleNuevoFacturaNueva.Item("Descuento Factura")
                    rowsFactPadre2.Item("Precio Ingresado") = detalleNuevoFacturaNueva.Item("Precio Ingresado")
                    DTFacturaPadre.Rows.Add(rowsFactPadre2)
                End If

                ' Both grids are rebound, and the amount box and move buttons are reset, once for
                ' each handled row inside the loop.
                DGVFacturaPadre.DataSource = DTFacturaPadre
                DGVFacturaNueva.DataSource = DTFacturaNueva

                tbxCantidadManual.Text = ""
                btnQuitarManual.Enabled = False
                btnDevolverManual.Enabled = False
            End If
        Next

        ' Runs once after the loop, even when DTFacturaNueva has no rows.
        ProcesarMovimiento()
    End Sub

    '/// Eliminar la factura que no fue finalizada
    Public Sub EliminarFacturaSinTerminar()
        ' Restores the split locally first. It then asks the service to delete the temporary bill
        ' id_facturaPVNueva, passing the branch, terminal, location, user and time zone from
        ' VariablesLocales. Errors are handled the same way as in EliminarRelacionVentaVendedor.
        Dim VFentabexToolsServiceClient As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim vFentabexTools As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            If id_facturaPVNueva = 0 Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente")
            Else
                ' The local restore runs before the delete call, so if the call fails the tables
                ' have already been folded back.
                DeshacerDivisionOrigen()
                vFentabexTools.EliminarFacturaTemporalPV(VariablesLocales.id_cliente_ws, id_facturaPVNueva, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            VFentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            VFentabexToolsServiceClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            VFentabexToolsServiceClient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether closing goes ahead. While vIndFacturaDividida is "N", the user is asked
    ''' whether to cancel the split. "Yes" undoes the split, deletes the temporary bill and then
    ''' removes the sale relation when UsuarioVenta is set; "No" keeps the form open. In any other
    ''' state, a confirmation is asked only when mostrarMsjCierreVentana is set.
    ''' </summary>
    Private Sub frmDividirCuentaFactura_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' A form closed by its Load before the products were loaded has no split to undo.
        If DTFacturaNueva Is Nothing Then Return

        If vIndFacturaDividida = "N" Then
            Dim result As DialogResult = MessageBox.Show("¿Desea cancelar la división de la cuenta?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If result = DialogResult.Yes Then
                ' The bill deletion runs before the relation removal; both use id_facturaPVNueva
                ' and skip the service when it is zero.
                EliminarFacturaSinTerminar()
                If VariablesLocales.UsuarioVenta <> String.Empty Then
                    EliminarRelacionVentaVendedor()
                End If
                e.Cancel = False
            End If

            If result = DialogResult.No Then
                ' Setting Cancel keeps the form open with the split intact.
                e.Cancel = True
            End If
        Else
            If mostrarMsjCierreVentana Then
                Dim result As DialogResult = MessageBox.Show("¿Desea cerrar la división actual?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            Else
                e.Cancel = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Appends the keypad character to tbxCantidadManual. A decimal point is added only when the
    ''' text has none yet, so pressing 1, ., . and 5 gives "1.5".
    ''' </summary>
    Private Sub DeterminarConcatenar(nomtxt As String, tecla As String)

        If tecla = "." Then
            ' InStr returns 0 when the point is absent.
            If InStr(tbxCantidadManual.Text, ".", CompareMethod.Text) = 0 Then
                tbxCantidadManual.Text &= "."
            End If
        Else
            tbxCantidadManual.Text &= tecla
        End If

    End Sub

    ''' <summary>
    ''' Each digit button sends its own digit; the point button sends ".".
    ''' </summary>
    Private Sub btn_1_Click(sender As Object, e As EventArgs) Handles btn_1.Click
        DeterminarConcatenar("tbxCantidadManual", "1")
    End Sub

    Private Sub btn_2_Click(sender As Object, e As EventArgs) Handles btn_2.Click
        DeterminarConcatenar("tbxCantidadManual", "2")
    End Sub

    Private Sub btn_3_Click(sender As Object, e As EventArgs) Handles btn_3.Click
        DeterminarConcatenar("tbxCantidadManual", "3")
    End Sub

    Private Sub btn_4_Click(sender As Object, e As EventArgs) Handles btn_4.Click
        DeterminarConcatenar("tbxCantidadManual", "4")
    End Sub

    Private Sub btn_5_Click(sender As Object, e As EventArgs) Handles btn_5.Click
        DeterminarConcatenar("tbxCantidadManual", "5")
    End Sub

    Private Sub btn_6_Click(sender As Object, e As EventArgs) Handles btn_6.Click
        DeterminarConcatenar("tbxCantidadManual", "6")
    End Sub

    Private Sub btn_7_Click(sender As Object, e As EventArgs) Handles btn_7.Click
        DeterminarConcatenar("tbxCantidadManual", "7")
    End Sub

    Private Sub btn_8_Click(sender As Object, e As EventArgs) Handles btn_8.Click
        DeterminarConcatenar("tbxCantidadManual", "8")
    End Sub

    Private Sub btn_9_Click(sender As Object, e As EventArgs) Handles btn_9.Click
        DeterminarConcatenar("tbxCantidadManual", "9")
    End Sub

    Private Sub btn_punto_Click(sender As Object, e As EventArgs) Handles btn_punto.Click
        DeterminarConcatenar("tbxCantidadManual", ".")
    End Sub

    Private Sub btn_0_Click(sender As Object, e As EventArgs) Handles btn_0.Click
        DeterminarConcatenar("tbxCantidadManual", "0")
    End Sub

    ''' <summary>
    ''' Clears the amount and returns focus to the box, so the next key press starts a new number.
    ''' </summary>
    Private Sub btn_fc_Click(sender As Object, e As EventArgs) Handles btn_fc.Click
        tbxCantidadManual.Text = ""
        tbxCantidadManual.Focus()
    End Sub

    ''' <summary>
    ''' Adds one to the amount. Empty text is first set to "0", so the first press gives "1", and
    ''' "3" becomes "4". The text is converted to Integer before the addition.
    ''' </summary>
    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click

        tbxCantidadManual.Focus()
        If String.IsNullOrEmpty(tbxCantidadManual.Text) Then
            tbxCantidadManual.Text = "0"
        End If

        tbxCantidadManual.Text = CType(tbxCantidadManual.Text, Integer) + 1.0
    End Sub

    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click

        tbxCantidadManual.Focus()
        ' This button never takes the amount below 1. Empty text, or a value of 1 or less, is left
        ' as it is, so "1" stays "1" and "4" becomes "3". OrElse keeps the conversion from running
        ' on empty text.
        If String.IsNullOrEmpty(tbxCantidadManual.Text) OrElse CType(tbxCantidadManual.Text, Integer) <= 1 Then
            Return
        End If

        tbxCantidadManual.Text = CType(tbxCantidadManual.Text, Integer) - 1.0
    End Sub

    ''' <summary>
    ''' Moves the typed amount of the selected DTFacturaPadre product into DTFacturaNueva. For
    ''' example, with 5 units on the selected row and 2 typed, 3 units stay in DTFacturaPadre. The 2
    ''' units are added to DTFacturaNueva, either onto the first row with the same product code or
    ''' as a new row. A source row whose quantity reaches 0 is removed, and ProcesarMovimiento runs
    ''' after the move.
    ''' </summary>
    Private Sub btnQuitarManual_Click(sender As Object, e As EventArgs) Handles btnQuitarManual.Click

        ' Empty, non-numeric and non-positive amounts are rejected here. The other limit is checked
        ' against the selected row below.
        Dim vCantidadValida As Decimal
        If Not Decimal.TryParse(tbxCantidadManual.Text, vCantidadValida) OrElse vCantidadValida <= 0 Then
            MsgBox("La cantidad debe ser mayor a cero.", vbExclamation)
            Return
        End If

        Dim DGVSelectedRow As DataGridViewSelectedRowCollection
        DGVSelectedRow = DGVFacturaPadre.SelectedRows()
        If DGVSelectedRow.Count = 0 Then
            MsgBox("Debe seleccionar una fila para realizar el movimiento", vbExclamation)
            Return
        End If

        Dim vCantidadManual As Decimal = vCantidadValida
        ' Cell 3 of the selected row is read as the upper limit for the amount, and cell 1 as the
        ' product code.
        Dim vCantidadPadre As Decimal = DGVSelectedRow(0).Cells(3).Value.ToString()

        ' An amount equal to the row's quantity is allowed, and it empties the row.
        If vCantidadManual > vCantidadPadre Then
            MsgBox("La cantidad ingresada supera la permitida.", vbExclamation)
            Return
        End If

        Dim vcodigoProductoSelecionado As String
        vcodigoProductoSelecionado = DGVSelectedRow(0).Cells(1).Value.ToString()
        ' The row to change is found by product code, taking the first match, and not by the
        ' grid's row index.
        Dim vrowPFP As DataRow = DTFacturaPadre.AsEnumerable().Where(Function(t) t.Item("Código Producto") = vcodigoProductoSelecionado).Select(Function(detalle) detalle).ElementAt(0)
        Dim rowsFPN As EnumerableRowCollection(Of DataRow) = DTFacturaNueva.AsEnumerable().Where(Function(t) t.Item("Código Producto") = vcodigoProductoSelecionado).Select(Function(detalle) detalle)


        If rowsFPN.Any Then
            rowsFPN.ElementAt(0).Item("Cantidad") = CDec(rowsFPN.ElementAt(0).Item("Cantidad")) + vCantidadManual
        Else
            ' A new row takes only the moved amount as its quantity; all the other columns,
            ' including the line totals, are copied unchanged from the source row.
            Dim rowsFactPadre2 As DataRow
            rowsFactPadre2 = DTFacturaNueva.NewRow()
            rowsFactPadre2.Item("TP") = vrowPFP.Item("TP")
            rowsFactPadre2.Item("Código Producto") = vrowPFP.Item("Código Producto")
            rowsFactPadre2.Item("Nombre Producto") = vrowPFP.Item("Nombre Producto")
            rowsFactPadre2.Item("Cantidad") = vCantidadManual
            rowsFactPadre2.Item("Precio Unitario") = vrowPFP.Item("Precio Unitario")
            rowsFactPadre2.Item("Sub Total") = vrowPFP.Item("Sub Total")
            rowsFactPadre2.Item("Descuento") = vrowPFP.Item("Descuento")
            rowsFactPadre2.Item("Sub Total descuento") = vrowPFP.Item("Sub Total descuento")
            rowsFactPadre2.Item("Impuestos") = vrowPFP.Item("Impuestos")
            rowsFactPadre2.Item("Total Linea") = vrowPFP.Item("Total Linea")
            rowsFactPadre2.Item("IsExonerado") = vrowPFP.Item("IsExonerado")
            rowsFactPadre2.Item("Enoneracion Impuesto Activo") = vrowPFP.Item("Enoneracion Impuesto Activo")
            rowsFactPadre2.Item("Codigo Tipo Exoneracion") = vrowPFP.Item("Codigo Tipo Exoneracion")
            rowsFactPadre2.Item("Codigo Autorizacion Exoneracion") = vrowPFP.Item("Codigo Autorizacion Exoneracion")
            rowsFactPadre2.Item("Institucion Exoneracion") = vrowPFP.Item("Institucion Exoneracion")
            rowsFactPadre2.Item("Porcentaje Exoneracion") = vrowPFP.Item("Porcentaje Exoneracion")
            rowsFactPadre2.Item("Descuento Producto") = vrowPFP.Item("Descuento Producto")
            rowsFactPadre2.Item("Descuento Factura") = vrowPFP.Item("Descuento Factura")
            rowsFactPadre2.Item("Precio Ingresado") = vrowPFP.Item("Precio Ingresado")
            DTFacturaNueva.Rows.Add(rowsFactPadre2)
        End If

        vrowPFP.Item("Cantidad") = CDec(vrowPFP.Item("Cantidad")) - vCantidadManual
        ' A source row at exactly zero is dropped, so moving all 5 of 5 units removes it from
        ' DTFacturaPadre.
        If CDec(vrowPFP.Item("Cantidad")) = 0 Then
            DTFacturaPadre.Rows.Remove(vrowPFP)
        End If

        ' Rebinding both grids shows the changed tables.
        DGVFacturaPadre.DataSource = DTFacturaPadre
        DGVFacturaNueva.DataSource = DTFacturaNueva

        ' The box is cleared and both move buttons are disabled after each move.
        tbxCantidadManual.Text = ""
        btnQuitarManual.Enabled = False
        btnDevolverManual.Enabled = False
        ProcesarMovimiento()

    End Sub

    ''' <summary>
    ''' Does the same as btnQuitarManual_Click in the other direction. The amount leaves the
    ''' selected DTFacturaNueva row and is added to the first DTFacturaPadre row with the same
    ''' product code, or to a new row copied from the source row. With 2 units in DTFacturaNueva and
    ''' 2 typed, the DTFacturaNueva row is removed and its 2 units join DTFacturaPadre.
    ''' </summary>
    Private Sub btnDevolverManual_Click(sender As Object, e As EventArgs) Handles btnDevolverManual.Click

        ' The amount is checked before the selection, so a bad amount is reported even when no row
        ' is selected.
        Dim vCantidadValida As Decimal
        If Not Decimal.TryParse(tbxCantidadManual.Text, vCantidadValida) OrElse vCantidadValida <= 0 Then
            MsgBox("La cantidad debe ser mayor a cero.", vbExclamation)
            Return
        End If

        Dim DGVSelectedRow As DataGridViewSelectedRowCollection
        DGVSelectedRow = DGVFacturaNueva.SelectedRows()
        If DGVSelectedRow.Count = 0 Then
            MsgBox("Debe seleccionar una fila para realizar el movimiento", vbExclamation)
            Return
        End If

        Dim vCantidadManual As Decimal = vCantidadValida
        ' The quantity on the selected DTFacturaNueva row is the most that can be returned.
        Dim vCantidadPadre As Decimal = DGVSelectedRow(0).Cells(3).Value.ToString()

        If vCantidadManual > vCantidadPadre Then
            MsgBox("La cantidad ingresada supera la permitida.", vbExclamation)
            Return
        End If

        Dim vcodigoProductoSelecionado As String
        vcodigoProductoSelecionado = DGVSelectedRow(0).Cells(1).Value.ToString()
        Dim vrowPFN As DataRow = DTFacturaNueva.AsEnumerable().Where(Function(t) t.Item("Código Producto") = vcodigoProductoSelecionado).Select(Function(detalle) detalle).ElementAt(0)
        Dim rowsFactPadre As EnumerableRowCollection(Of DataRow) = DTFacturaPadre.AsEnumerable().Where(Function(t) t.Item("Código Producto") = vcodigoProductoSelecionado).Select(Function(detalle) detalle)

        If rowsFactPadre.Any Then
            rowsFactPadre.ElementAt(0).Item("Cantidad") = CDec(rowsFactPadre.ElementAt(0).Item("Cantidad")) + vCantidadManual
        Else
            Dim rowsFactPadre2 As DataRow
            rowsFactPadre2 = DTFacturaPadre.NewRow()
            rowsFactPadre2.Item("TP") = vrowPFN.Item("TP")
            rowsFactPadre2.Item("Código Producto") = vrowPFN.Item("Código Producto")
            rowsFactPadre2.Item("Nombre Producto") = vrowPFN.Item("Nombre Producto")
            rowsFactPadre2.Item("Cantidad") = vCantidadManual
            rowsFactPadre2.Item("Precio Unitario") = vrowPFN.Item("Precio Unitario")
            rowsFactPadre2.Item("Sub Total") = vrowPFN.Item("Sub Total")
            rowsFactPadre2.Item("Descuento") = vrowPFN.Item("Descuento")
            rowsFactPadre2.Item("Sub Total descuento") = vrowPFN.Item("Sub Total descuento")
            rowsFactPadre2.Item("Impuestos") = vrowPFN.Item("Impuestos")
            rowsFactPadre2.Item("Total Linea") = vrowPFN.Item("Total Linea")
            rowsFactPadre2.Item("IsExonerado") = vrowPFN.Item("IsExonerado")
            rowsFactPadre2.Item("Enoneracion Impuesto Activo") = vrowPFN.Item("Enoneracion Impuesto Activo")
            rowsFactPadre2.Item("Codigo Tipo Exoneracion") = vrowPFN.Item("Codigo Tipo Exoneracion")
            rowsFactPadre2.Item("Codigo Autorizacion Exoneracion") = vrowPFN.Item("Codigo Autorizacion Exoneracion")
            rowsFactPadre2.Item("Institucion Exoneracion") = vrowPFN.Item("Institucion Exoneracion")
            rowsFactPadre2.Item("Porcentaje Exoneracion") = vrowPFN.Item("Porcentaje Exoneracion")
            rowsFactPadre2.Item("Descuento Producto") = vrowPFN.Item("Descuento Producto")
            rowsFactPadre2.Item("Descuento Factura") = vrowPFN.Item("Descuento Factura")
            rowsFactPadre2.Item("Precio Ingresado") = vrowPFN.Item("Precio Ingresado")
            DTFacturaPadre.Rows.Add(rowsFactPadre2)

        End If

        ' Same zero rule as the forward move: a DTFacturaNueva row emptied by the return is
        ' removed.
        vrowPFN.Item("Cantidad") = CDec(vrowPFN.Item("Cantidad")) - vCantidadManual
        If CDec(vrowPFN.Item("Cantidad")) = 0 Then
            DTFacturaNueva.Rows.Remove(vrowPFN)
        End If

        DGVFacturaPadre.DataSource = DTFacturaPadre
        DGVFacturaNueva.DataSource = DTFacturaNueva

        ' The box is cleared and the buttons disabled after every return.
        tbxCantidadManual.Text = ""
        btnQuitarManual.Enabled = False
        btnDevolverManual.Enabled = False
        ProcesarMovimiento()

    End Sub

End Class
