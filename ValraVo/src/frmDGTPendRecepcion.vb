''' <summary>
''' Shows documents pending reception for the client, loaded from a web service either in full
''' (status "P") or filtered by a date range and key text, and binds the first table of the returned
''' DataSet to the grid. A 15×15 checkbox laid over the first column header acts as select-all. Two
''' counters (rows, checked rows) plus a suppression flag keep that header box and the row
''' checkboxes in step. The update menu asks the service to recheck the status of each checked row's
''' key and then reloads the full list. Service timeouts, faults and communication errors show a
''' message, hide the form and abort the client.
''' </summary>
Public Class frmDGTPendRecepcion


    ''' <summary>
    ''' Hides rather than closes, so the instance and its loaded grid survive for reuse, unlike
    ''' Escape, which closes the form.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Holds the last DataSet from either load method and is replaced on each successful call; only
    ''' its first table is bound.
    ''' </summary>
    Dim dsGlobal = New DataSet

    ''' <summary>
    ''' After binding, the selection state is reset: total is the new RowCount, checked is 0, and
    ''' the header is unchecked, since a freshly bound grid has no checked rows.
    ''' </summary>
    Public Sub CargarTiquetesPendientes()

        Dim wsLocal As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            dsGlobal = wsLocal.SelectDocumentosRecepcionPendientes(id_cliente_ws, "P"c)

            dtgTiquetes.DataSource = dsGlobal.Tables(0)
            TotalCheckBoxesTickets = dtgTiquetes.RowCount
            TotalCheckedCheckBoxesTickets = 0
            If HeaderCheckBoxTickets IsNot Nothing Then HeaderCheckBoxTickets.Checked = False

            dtgTiquetes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgTiquetes.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgTiquetes.RowsDefaultCellStyle.BackColor = colorDGPRI
            dtgTiquetes.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema " &
                         "con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort is called on the instance returned by Instancia, after the form is hidden.
            wsLocal.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsLocal.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsLocal.Abort()
        End Try

    End Sub


    Public Sub CargarTiquetesPendientesfiltros()

        Dim wsLocal As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Dates are sent as short date strings in the current culture's format, the fifth
            ' argument is always empty, and the key filter is the raw text of txtclave.
            dsGlobal = wsLocal.SelectDocumentosRecepcionPendientesFiltros(id_cliente_ws, "P"c, Me.dtpFechaIni.Value.ToShortDateString(), Me.dtpFechaFin.Value.ToShortDateString(), "", txtclave.Text)

            dtgTiquetes.DataSource = dsGlobal.Tables(0)
            TotalCheckBoxesTickets = dtgTiquetes.RowCount
            TotalCheckedCheckBoxesTickets = 0
            If HeaderCheckBoxTickets IsNot Nothing Then HeaderCheckBoxTickets.Checked = False

            dtgTiquetes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgTiquetes.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgTiquetes.RowsDefaultCellStyle.BackColor = colorDGPRI
            dtgTiquetes.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema " &
                         "con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsLocal.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsLocal.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsLocal.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Thin wrapper, also used after the status update, so a refresh always drops any search
    ''' filter.
    ''' </summary>
    Public Sub ActualizarGrids()
        CargarTiquetesPendientes()

    End Sub


    Public Sub ActualizarGridsfiltros()
        CargarTiquetesPendientesfiltros()

    End Sub


    ''' <summary>
    ''' Rows are processed in grid order. An exception from any call stops the loop there, skips
    ''' later rows and skips the reload. A row whose chkBxSelect value is Nothing counts as
    ''' unchecked.
    ''' </summary>
    Private Sub ActualizarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualizarToolStripMenuItem.Click
        Dim wsLocal As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            For Each row As DataGridViewRow In dtgTiquetes.Rows
                Dim Seleccionado As DataGridViewCheckBoxCell = row.Cells("chkBxSelect")
                If Seleccionado.Value Then
                    wsLocal.ConsultarEstadoDocumentoHaciendaRecepcion(row.Cells("clave").Value, id_cliente_ws, Usuario, ZonaHoraria)
                End If
            Next
            ActualizarGrids()

        Catch ex As Exception
            MsgBox("No se pudo actualizar el estado de los documentos seleccionados : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The header box must be created before its handlers are attached, and it exists before the
    ''' first load resets it.
    ''' </summary>
    Private Sub frmDGTPendientes_Load(sender As Object, e As EventArgs) Handles Me.Load
        AddHeaderCheckBoxTickets()
        AddHandler HeaderCheckBoxTickets.KeyUp, AddressOf HeaderCheckBoxTickets_KeyUp
        AddHandler HeaderCheckBoxTickets.MouseClick, AddressOf HeaderCheckBoxTickets_MouseClick
        AddHandler dtgTiquetes.CellValueChanged, AddressOf dtgTiquetes_CellValueChanged
        AddHandler dtgTiquetes.CurrentCellDirtyStateChanged, AddressOf dtgTiquetes_CurrentCellDirtyStateChanged
        AddHandler dtgTiquetes.CellPainting, AddressOf dtgTiquetes_CellPainting
        ActualizarGrids()

    End Sub


    ''' <summary>
    ''' While the header sets every row, each assignment raises this event. The flag stops those
    ''' changes from being counted one by one.
    ''' </summary>
    Private Sub dtgTiquetes_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        If Not IsHeaderCheckBoxClickedTickets Then
            RowCheckBoxClickTiquetes(DirectCast(dtgTiquetes(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' Committing at once makes CellValueChanged fire on the click itself instead of only when the
    ''' cell loses focus.
    ''' </summary>
    Private Sub dtgTiquetes_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        If TypeOf dtgTiquetes.CurrentCell Is DataGridViewCheckBoxCell Then dtgTiquetes.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub HeaderCheckBoxTickets_MouseClick(sender As Object, e As MouseEventArgs)
        HeaderCheckBoxClickTickets(DirectCast(sender, CheckBox))
    End Sub


    ''' <summary>
    ''' Space toggles the CheckBox itself first, so the handler applies its new Checked state to the
    ''' rows.
    ''' </summary>
    Private Sub HeaderCheckBoxTickets_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then HeaderCheckBoxClickTickets(DirectCast(sender, CheckBox))
    End Sub


    ''' <summary>
    ''' Row -1 is the header row. Repositioning on every paint of column 0's header keeps the box
    ''' over it as the grid scrolls or resizes.
    ''' </summary>
    Private Sub dtgTiquetes_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then ResetHeaderCheckBoxLocationTiquetes(e.ColumnIndex, e.RowIndex)
    End Sub


    ''' <summary>
    ''' Added as a child of the grid, so its Location is in grid coordinates, matching
    ''' GetCellDisplayRectangle.
    ''' </summary>
    Private Sub AddHeaderCheckBoxTickets()
        HeaderCheckBoxTickets = New CheckBox()
        HeaderCheckBoxTickets.Size = New Size(15, 15)
        dtgTiquetes.Controls.Add(HeaderCheckBoxTickets)
    End Sub


    ''' <summary>
    ''' Centres the box and nudges it by 1. For example, a header cell at X=10 with width 51 gives X
    ''' = 10 + (51-15)/2 + 1 = 29, and height 25 gives a Y offset of (25-15)/2 + 1 = 6.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationTiquetes(ColumnIndex As Integer, RowIndex As Integer)
        'Get the column header cell bounds
        Dim oRectangle As System.Drawing.Rectangle = dtgTiquetes.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)
        Dim oPoint As New Point
        oPoint.X = oRectangle.Location.X +
            (oRectangle.Width - HeaderCheckBoxTickets.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y +
                    (oRectangle.Height - HeaderCheckBoxTickets.Height) / 2 + 1
        'Change the location of the CheckBox to make it stay on the header
        HeaderCheckBoxTickets.Location = oPoint
    End Sub


    ''' <summary>
    ''' Sets every row to the header state, then refreshes the edit so the current cell shows the
    ''' new value. The checked counter jumps to all or zero instead of being counted.
    ''' </summary>
    Private Sub HeaderCheckBoxClickTickets(HCheckBox As CheckBox)
        IsHeaderCheckBoxClickedTickets = True
        For Each Row As DataGridViewRow In dtgTiquetes.Rows
            DirectCast(Row.Cells("chkBxSelect"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next
        dtgTiquetes.RefreshEdit()
        TotalCheckedCheckBoxesTickets = If(HCheckBox.Checked, TotalCheckBoxesTickets, 0)
        IsHeaderCheckBoxClickedTickets = False
    End Sub


    ''' <summary>
    ''' A checked row increments the counter while it is below total; otherwise the counter
    ''' decrements if above zero. With 3 rows and 2 checked, checking the third gives 3 and checks
    ''' the header, and unchecking one gives 2 and clears it. Setting Checked here does not touch
    ''' any row, because the header reacts only to MouseClick and KeyUp.
    ''' </summary>
    Private Sub RowCheckBoxClickTiquetes(RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then
            If CBool(RCheckBox.Value) AndAlso TotalCheckedCheckBoxesTickets < TotalCheckBoxesTickets Then
                TotalCheckedCheckBoxesTickets += 1
            ElseIf TotalCheckedCheckBoxesTickets > 0 Then
                TotalCheckedCheckBoxesTickets -= 1
            End If
            If TotalCheckedCheckBoxesTickets < TotalCheckBoxesTickets Then
                HeaderCheckBoxTickets.Checked = False
            ElseIf TotalCheckedCheckBoxesTickets = TotalCheckBoxesTickets Then
                HeaderCheckBoxTickets.Checked = True
            End If
        End If
    End Sub


    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        ActualizarGridsfiltros()
    End Sub


    ''' <summary>
    ''' F1 runs the filtered search, F3 exports the grid and Escape closes the form.
    ''' </summary>
    Private Sub frmDGTPendientes_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_buscar_Click(sender, e)
            Case Keys.F3
                brn_export_tickets_Click(sender, e)
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub


    ''' <summary>
    ''' Exports the grid as currently bound, so after a search only the filtered rows are exported.
    ''' </summary>
    Private Sub brn_export_tickets_Click(sender As Object, e As EventArgs) Handles brn_export_tickets.Click
        DATAGRIDVIEW_TO_EXCEL(Me.dtgTiquetes)
    End Sub


    ''' <summary>
    ''' Selection state for the tickets grid, valid only since its last load.
    ''' </summary>
    Private TotalCheckBoxesTickets As Integer = 0
    Private TotalCheckedCheckBoxesTickets As Integer = 0
    Private HeaderCheckBoxTickets As CheckBox = Nothing
    Private IsHeaderCheckBoxClickedTickets As Boolean = False

    Private TotalCheckBoxesFacturas As Integer = 0
    Private TotalCheckedCheckBoxesFacturas As Integer = 0
    Private HeaderCheckBoxFacturas As CheckBox = Nothing
    Private IsHeaderCheckBoxClickedFacturas As Boolean = False

    Private TotalCheckBoxesNotas As Integer = 0
    Private TotalCheckedCheckBoxesNotas As Integer = 0
    Private HeaderCheckBoxNotas As CheckBox = Nothing
    Private IsHeaderCheckBoxClickedNotas As Boolean = False
End Class
