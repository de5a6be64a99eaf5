' Shows a touch-friendly picker of the active products in one category. On load, and whenever
' Enter is pressed in the search box, CargarProductos asks the web service for products matching
' the search text, the user's location and categoriaCodigo, then lays them out four to a row as
' button cells in GVProductos. Clicking a cell, or pressing Enter on it, stores the text before
' the first carriage return (the product code) in productoCodigoSeleccionado and closes the form,
' so the caller reads that field afterwards. The painting handlers draw a khaki frame around the
' current cell and refresh it on each cell enter and leave.
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports System.Web.UI.WebControls
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class frmProductosPorCategoriaTactil
    ''' <summary>
    ''' The caller must set this before the form loads, because it is passed to the service query as
    ''' the category filter.
    ''' </summary>
    Public categoriaCodigo As String
    ''' <summary>
    ''' Only the click and Enter handlers write this field, and it is not cleared when the form
    ''' opens.
    ''' </summary>
    Public productoCodigoSeleccionado As String
    Public categoriaDescripcion As String
    Public productoPrecioSeleccionado As String

    Private Sub frmProductosPorCategoriaTactil_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarProductos()
    End Sub

    Public Function CargarProductos() As String

        Dim ws_conexion As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            ' Focus goes back to the search box, so the user can keep typing and press Enter again
            ' after each reload.
            tbxBusquedaMesas.Select()
            GVProductos.Rows.Clear()
            GVProductos.Columns.Clear()
            GVProductos.Update()

            Dim ws_fentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim numColumnas = 4

            Dim filas As System.Collections.Generic.List(Of System.Collections.Generic.List(Of System.Data.DataRow)) = New System.Collections.Generic.List(Of System.Collections.Generic.List(Of System.Data.DataRow))
            Dim numFilas = 0
            Dim filaIndice = 0

            Dim table = ws_fentabex.SelectProductosActivosPorCategoria(VariablesLocales.id_cliente_ws, Me.tbxBusquedaMesas.Text.Trim(), VariablesLocales.UsuarioUbicacion, categoriaCodigo).Tables(0)
            ' For example, 10 products divided by 4 columns gives 2.5, which rounds up to 3 grid
            ' rows; the last row holds 2 products. With zero products this is 0 and the grid stays
            ' empty.
            numFilas = Math.Ceiling(table.Rows.Count / numColumnas)

            If numFilas > 0 Then
                For fila As Integer = 0 To numFilas - 1
                    filas.Add(New List(Of System.Data.DataRow))
                    ' filaIndice grows by numColumnas on each row, so row k takes table indices 4k
                    ' to 4k+3. The bound check stops a short last row from reading past the table.
                    For indiceTabla As Integer = filaIndice To filaIndice + (numColumnas - 1)
                        If indiceTabla < table.Rows.Count Then
                            Dim row As System.Data.DataRow = table.Rows(indiceTabla)
                            filas(fila).Add(row)
                        End If
                    Next
                    filaIndice = filaIndice + numColumnas
                Next

                For numColumna As Integer = 0 To numColumnas - 1
                    GVProductos.Columns.Add(numColumna, "")
                Next

                For numFila As Integer = 0 To numFilas - 1

                    ' In a short last row, the cells beyond the products keep no value, and the
                    ' click and Enter handlers skip them.
                    GVProductos.Rows.Add(New System.Windows.Forms.DataGridViewButtonColumn)
                    GVProductos.Rows(numFila).Height = 100

                    For numIndice As Integer = 0 To filas(numFila).Count - 1
                        Dim row As DataRow = filas(numFila)(numIndice)

                        Dim dataGridBoton As DataGridViewButtonCell = New DataGridViewButtonCell
                        dataGridBoton.FlatStyle = FlatStyle.Flat

                        dataGridBoton.ToolTipText = row.ItemArray(0) & " - " & row.ItemArray(1)
                        dataGridBoton.Style.BackColor = Color.White
                        dataGridBoton.Style.ForeColor = Color.Black
                        dataGridBoton.Style.SelectionBackColor = Color.Gray
                        dataGridBoton.Style.SelectionForeColor = Color.White
                        ' The cell text is the code, a line break, then the description. vbNewLine
                        ' is CR LF, so splitting on CR later gives the code as the first part.
                        dataGridBoton.Value = row.ItemArray(0) & vbNewLine & row.ItemArray(1).ToString

                        GVProductos.Rows(numFila).Cells(numIndice) = dataGridBoton
                        GVProductos.Update()
                    Next
                Next
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws_conexion.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this catch must stay before
            ' the general communication catch or it could never run.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws_conexion.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws_conexion.Abort()
        End Try
        ' This runs after a failure too, so no cell starts highlighted.
        GVProductos.ClearSelection()
    End Function

    Private Sub GVProductos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles GVProductos.CellContentClick
        Dim Celda As DataGridViewCell
        For Each Celda In Me.GVProductos.SelectedCells
            ' Solo si la celda tiene un valor
            If Celda.Value <> Nothing Then
                ' Splitting on CR alone leaves the LF on the second part, but only the first part,
                ' the code, is used.
                Dim words As String() = Celda.Value.ToString.Split(New Char() {vbCr})
                productoCodigoSeleccionado = words(0)
                ' The form closes on the first selected cell that has a value.
                Me.Close()
            End If
        Next
    End Sub


    ' Si oprime enter
    Private Sub GVProductos_KeyDown(sender As Object, e As KeyEventArgs) Handles GVProductos.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim Celda As DataGridViewCell
            For Each Celda In Me.GVProductos.SelectedCells
                If Celda.Value IsNot Nothing Then
                    Dim words As String() = Celda.Value.ToString.Split(New Char() {vbCr})
                    productoCodigoSeleccionado = words(0)
                    Me.Close()
                End If
            Next
        End If
    End Sub
    ' Si presiono enter en el buscador
    Private Sub tbxBusquedaMesas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxBusquedaMesas.KeyPress
        ' Character code 13 is the carriage return that Enter produces, so pressing Enter in the
        ' search box reloads the product list.
        If Asc(e.KeyChar) = 13 Then
            CargarProductos()
        End If
    End Sub

    Private Sub tbxBusquedaMesas_KeyDown(sender As Object, e As KeyEventArgs) Handles tbxBusquedaMesas.KeyDown
        Select Case e.KeyCode
            Case Keys.Down
                ' The Down arrow moves focus from the search box into the grid, so the user can
                ' choose a product with the keyboard.
                GVProductos.Select()
        End Select
    End Sub
    Private Sub GVProductos_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles GVProductos.CellEnter
        ' Invalidating the whole grid repaints both cells, so the frame leaves the old cell and
        ' appears on the new one.
        GVProductos.Invalidate()
    End Sub

    Private Sub GVProductos_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles GVProductos.CellLeave
        GVProductos.Invalidate()
    End Sub

    Private Sub GVProductos_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles GVProductos.CellPainting
        ' Only the current cell gets custom painting; every other cell paints normally.
        If GVProductos.CurrentCell IsNot Nothing AndAlso e.ColumnIndex = GVProductos.CurrentCell.ColumnIndex AndAlso e.RowIndex = GVProductos.CurrentCell.RowIndex Then
            e.Paint(e.CellBounds, DataGridViewPaintParts.ContentForeground Or DataGridViewPaintParts.ContentBackground Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground Or DataGridViewPaintParts.Background)
            Using p = New Pen(Color.Khaki, 4)
                Dim rc = e.CellBounds
                ' Shrinking the rectangle by 2 keeps the right and bottom edges of the 4-pixel pen
                ' inside the cell bounds.
                rc.Width -= 2
                rc.Height -= 2
                e.Graphics.DrawRectangle(p, rc)
            End Using
            ' Marking the event handled stops the default painting from drawing over the frame.
            e.Handled = True
        End If
    End Sub

    Private Sub GVProductos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles GVProductos.DataBindingComplete
    End Sub

End Class
