''' <summary>
''' Shows the active users returned by the web service as a touch grid of large buttons, four per
''' row, filtered by the text in the search box. Loading the form and pressing Enter in the search
''' box both rebuild the grid through CargarUsuarios. Clicking a button, or pressing Enter on one,
''' splits the button text into two parts. ActualizarUsuarioVenta stores those parts in
''' VariablesLocales.UsuarioVenta and UsuarioVentaNombre, and then the form closes. The cell enter,
''' leave and paint handlers work together to draw a thick outline around the current cell.
''' </summary>
Public Class frmUsuariosActivosTactil
    Public usuarioSeleccionado As String

    Private Sub frmUsuariosActivosTactil_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call CargarUsuarios()
    End Sub

    ''' <summary>
    ''' Clears and rebuilds the whole grid on each call, so repeated searches never stack rows, and
    ''' returns no value. A service timeout, fault or communication error shows a message, hides the
    ''' form and aborts the client, leaving the grid empty.
    ''' </summary>
    Function CargarUsuarios() As String
        Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            ' Focus goes back to the search box so the user can keep typing after each reload.
            tbxBusqueda.Select()
            GVUsuarios.Rows.Clear()
            GVUsuarios.Columns.Clear()
            GVUsuarios.Update()

            Dim servicio2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim CantColumnas As Integer = 4             'PARAMETRO EDITABLE (DEFINE CUANTAS COLUMNAS MISMAS MESAS POR FILA)
            ' Each inner list holds the data rows for one grid row, at most CantColumnas of them.
            Dim MatrizMesaFilas As New List(Of List(Of DataRow))
            Dim CantFilas As Integer = 0          'RESULTADO DEL CALCULO
            Dim IndexGlobal As Integer = 0
            Dim usuariosSource As DataTable = servicio2.SelectUSUARIOSActivosFiltro(VariablesLocales.id_cliente_ws, VariablesLocales.UsuarioUbicacion, tbxBusqueda.Text.Trim()).Tables(0)
            ' Rounds up so that a partial last row still gets a grid row. For example, 10 users
            ' with 4 columns gives 2.5, so 3 rows, and the last row holds only users 8 and 9. With
            ' no users the value stays 0, and the grid is left with no columns at all.
            CantFilas = Math.Ceiling(usuariosSource.Rows.Count / CantColumnas)

            If CantFilas > 0 Then
                For FilasCuantasMesas As Integer = 0 To CantFilas - 1
                    MatrizMesaFilas.Add(New List(Of DataRow))

                    ' IndexGlobal is the index of the first user in this row. The check below
                    ' stops the last row at the end of the table.
                    For ColumnasCuantasMesas As Integer = IndexGlobal To (IndexGlobal + (CantColumnas - 1))

                        If ColumnasCuantasMesas < usuariosSource.Rows.Count Then
                            Dim rowUsuario As DataRow = usuariosSource.Rows(ColumnasCuantasMesas)
                            MatrizMesaFilas(FilasCuantasMesas).Add(rowUsuario)
                        End If
                    Next
                    IndexGlobal = IndexGlobal + CantColumnas
                Next

                For NumeroColumnas = 0 To CantColumnas - 1
                    GVUsuarios.Columns.Add(NumeroColumnas, "")
                Next

                For NumeroFilas = 0 To CantFilas - 1
                    ' Adds one row. Its cells are replaced by button cells only where a user
                    ' exists, so the trailing cells of the last row keep no value.
                    GVUsuarios.Rows.Add(New DataGridViewButtonColumn)
                    GVUsuarios.Rows(NumeroFilas).Height = 100
                    For ColumnasMesas As Integer = 0 To MatrizMesaFilas(NumeroFilas).Count - 1
                        Dim usuarioRow As DataRow = MatrizMesaFilas(NumeroFilas)(ColumnasMesas)
                        Dim BotonCelda As New DataGridViewButtonCell
                        BotonCelda.FlatStyle = FlatStyle.Flat
                        BotonCelda.ToolTipText = usuarioRow.ItemArray(0) & " - " & usuarioRow.ItemArray(1)
                        BotonCelda.Style.BackColor = Color.White
                        BotonCelda.Style.ForeColor = Color.Black
                        BotonCelda.Style.SelectionBackColor = Color.Gray
                        BotonCelda.Style.SelectionForeColor = Color.White
                        ' Puts column 1 above column 0, separated by a line break. Both selection
                        ' handlers depend on exactly this layout.
                        BotonCelda.Value = usuarioRow.ItemArray(1) & vbNewLine & usuarioRow.ItemArray(0).ToString
                        GVUsuarios.Rows(NumeroFilas).Cells(ColumnasMesas) = BotonCelda
                        GVUsuarios.Update()
                    Next
                Next
            End If

        Catch tpex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Aborts the client that was read into servicio at the top of the method.
            servicio.Abort()
        Catch excp As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch commProblem As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try

        ' Runs after success or after a caught error, so no button appears chosen before the user
        ' picks one.
        GVUsuarios.ClearSelection()
    End Function

    Private Sub GVUsuarios_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles GVUsuarios.CellContentClick
        For Each celda As DataGridViewCell In GVUsuarios.SelectedCells
            ' Empty cells in the short last row have no value, so clicking them does nothing.
            If celda.Value = Nothing Then
                Exit For
            End If

            Dim cadena As String = celda.Value.ToString
            ' The string argument converts to its first Char, so the split happens on the carriage
            ' return only. For "Ana" & vbNewLine & "17" the parts are "Ana" and a line feed
            ' followed by "17". Splitting the second part on Chr(10) and taking index 1 then
            ' yields "17".
            Dim usuario() As String = cadena.Split(vbNewLine)
            ActualizarUsuarioVenta(usuario(0), usuario(1).Split(Chr(10))(1))
            ' Only the first selected cell is used, because the form closes inside the loop.
            Me.Close()
        Next

    End Sub

    Private Sub GVUsuarios_KeyDown(sender As Object, e As KeyEventArgs) Handles GVUsuarios.KeyDown
        If e.KeyCode = Keys.Enter Then
            For Each celda As DataGridViewCell In GVUsuarios.SelectedCells
                If celda.Value = Nothing Then
                    Exit For
                End If

                Dim cadena As String = celda.Value.ToString
                Dim usuario() As String = cadena.Split(vbNewLine)
                ' Uses the same parsing as the click handler, so both paths store identical
                ' values.
                ActualizarUsuarioVenta(usuario(0), usuario(1).Split(Chr(10))(1))
                Me.Close()
            Next
        End If
    End Sub

    Private Function ActualizarUsuarioVenta(ByVal Usuario As String, ByVal Nombre As String)
        VariablesLocales.UsuarioVenta = Usuario
        VariablesLocales.UsuarioVentaNombre = Nombre
    End Function

    Private Sub tbxBusqueda_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxBusqueda.KeyPress
        ' Character 13 is Enter, which reloads the grid using the current search text.
        If Asc(e.KeyChar) = 13 Then
            Call CargarUsuarios()
        End If
    End Sub

    Private Sub tbxBusqueda_KeyDown(sender As Object, e As KeyEventArgs) Handles tbxBusqueda.KeyDown
        If e.KeyCode = Keys.Down Then
            ' The Down arrow moves focus from the search box into the grid so a user can be chosen
            ' with the keyboard.
            GVUsuarios.Select()
        End If
    End Sub

    Private Sub GVUsuarios_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles GVUsuarios.CellEnter
        ' Repainting the whole grid on enter and leave removes the outline from the previous cell
        ' and draws it on the new one.
        GVUsuarios.Invalidate()
    End Sub

    Private Sub GVUsuarios_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles GVUsuarios.CellLeave
        GVUsuarios.Invalidate()
    End Sub

    Private Sub GVUsuarios_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles GVUsuarios.CellPainting
        If GVUsuarios.CurrentCell IsNot Nothing AndAlso e.ColumnIndex = GVUsuarios.CurrentCell.ColumnIndex AndAlso e.RowIndex = GVUsuarios.CurrentCell.RowIndex Then
            ' Paints every part except the border, then draws the outline on top of it.
            e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.ContentBackground Or DataGridViewPaintParts.ContentForeground Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground)

            Using focusPen As Pen = New Pen(Color.Khaki, 4)
                Dim focusRect As Rectangle
                focusRect = e.CellBounds
                ' Shrinking the rectangle by 2 keeps its right and bottom edges inside the cell
                ' bounds.
                focusRect.Width = focusRect.Width - 2
                focusRect.Height = focusRect.Height - 2
                e.Graphics.DrawRectangle(focusPen, focusRect)
            End Using

            ' Marking the event handled stops the default painting from drawing over the outline.
            e.Handled = True
        End If
    End Sub

    Private Sub GVUsuarios_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles GVUsuarios.DataBindingComplete

    End Sub
End Class
