' Lists the documents the service reports with status "R" for the current client, with one grid
' for each document kind. The user can tick rows, re-query their status, filter by date range,
' document text and key, and export a grid. Load creates a floating select-all checkbox over each
' grid header and wires its events, then ActualizarGrids fetches one DataSet into dsGlobal and
' binds its tables 0 to 4 to the tiquetes, facturas, notas crédito, facturas compra and notas
' débito grids. The search button follows the same path through ActualizarGridsfiltros with a
' filtered fetch. Each grid has its own row total, ticked count, header box and header flag, which
' the row and header handlers keep in step.
Imports System.ServiceModel
Imports System.Windows.Forms

Public Class frmDGTRechazados

#Region "Variables"
    ''' <summary>
    ''' State for the tiquetes grid: the row count taken when the grid was last bound, the running
    ''' number of ticked select cells, the header CheckBox that selects all rows, and a flag that is
    ''' raised while a header click writes every row, so CellValueChanged skips per-row counting.
    ''' RowCheckBoxClickTiquetes keeps the ticked count between 0 and the total.
    ''' </summary>
    Dim TotalCheckBoxesTickets As Integer = 0
    Dim TotalCheckedCheckBoxesTickets As Integer = 0
    Dim HeaderCheckBoxTickets As CheckBox = Nothing
    Dim IsHeaderCheckBoxClickedTickets As Boolean = False

    ''' <summary>
    ''' The same four roles for dgvFacturas, which is bound to table 1.
    ''' </summary>
    Dim TotalCheckBoxesFacturas As Integer = 0
    Dim TotalCheckedCheckBoxesFacturas As Integer = 0
    Dim HeaderCheckBoxFacturas As CheckBox = Nothing
    Dim IsHeaderCheckBoxClickedFacturas As Boolean = False

    ''' <summary>
    ''' The same four roles for dtgNotas, which is bound to table 2.
    ''' </summary>
    Dim TotalCheckBoxesNotas As Integer = 0
    Dim TotalCheckedCheckBoxesNotas As Integer = 0
    Dim HeaderCheckBoxNotas As CheckBox = Nothing
    Dim IsHeaderCheckBoxClickedNotas As Boolean = False

    ''' <summary>
    ''' The same four roles for dtgNotasDebito, which is bound to table 4.
    ''' </summary>
    Dim TotalCheckBoxesNotasDebito As Integer = 0
    Dim TotalCheckedCheckBoxesNotasDebito As Integer = 0
    Dim HeaderCheckBoxNotasDebito As CheckBox = Nothing
    Dim IsHeaderCheckBoxClickedNotasDebito As Boolean = False

    ''' <summary>
    ''' The same four roles for dtgFacturasCompra, which is bound to table 3.
    ''' </summary>
    Dim TotalCheckBoxesFacturasCompra As Integer = 0
    Dim TotalCheckedCheckBoxesFacturasCompra As Integer = 0
    Dim HeaderCheckBoxFacturasCompra As CheckBox = Nothing
    Dim IsHeaderCheckBoxClickedFacturasCompra As Boolean = False

    ''' <summary>
    ''' Holds the DataSet from the last successful fetch, and every loader reads its grid's table
    ''' from here by index. It is typed Object, so Tables and its indexer are resolved at run time.
    ''' It starts as an empty DataSet with zero tables, which is what both refresh methods test so
    ''' they can stop early.
    ''' </summary>
    Dim dsGlobal As Object = New DataSet
#End Region


#Region "Click handlers"

    ''' <summary>
    ''' Hides the form instead of closing it, so the form instance, its grids and its counters stay
    ''' alive. Load is raised only on the first show, so showing the form again does not refetch
    ''' anything.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

#End Region

#Region "Procesos"
    ''' <summary>
    ''' Fetches every rejected document for id_cliente_ws in one call and binds table 0 to the
    ''' tiquetes grid. It then resets that grid's counters and header mark and applies centered
    ''' alignment and the shared two-color row banding.
    ''' </summary>
    Sub CargarTiquetesRechazados()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            ' This is the only call in the unfiltered path that fetches data. The other four
            ' loaders bind tables 1 to 4 of whatever DataSet is stored here, so this must run
            ' before them. If it throws, dsGlobal keeps its previous DataSet, which on first load
            ' is the empty one from the declaration, and then the other loaders are skipped.
            dsGlobal = client.SelectDocumentosEnviadosHacienda(id_cliente_ws, "R"c)
            ' Rebinding rebuilds the grid's rows, so ticks from the previous data are gone, and
            ' the counters below are reset to match.
            dtgTiquetes.DataSource = dsGlobal.Tables(0)

            ' RowCount at bind time is the upper bound that RowCheckBoxClickTiquetes counts
            ' against, so it must be refreshed on every bind.
            Me.TotalCheckBoxesTickets = dtgTiquetes.RowCount
            Me.TotalCheckedCheckBoxesTickets = 0
            ' Assigning Checked in code raises neither MouseClick nor KeyUp, so this only clears
            ' the header mark and does not run HeaderCheckBoxClickTickets.
            ' AddHeaderCheckBoxTickets must already have run, otherwise this member access on
            ' Nothing raises NullReferenceException.
            Me.HeaderCheckBoxTickets.Checked = False

            'Se modifica el aspecto de los dtg
            dtgTiquetes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgTiquetes.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Rows alternate between colorDGPRI and colorDGSEG, so the bands stay consistent
            ' across all five grids.
            dtgTiquetes.RowsDefaultCellStyle.BackColor = colorDGPRI  '' Color Primario
            dtgTiquetes.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG '' Color Segundadario

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' The form is hidden on any of these service errors, but the method still returns
            ' normally, so the caller keeps running its remaining steps.
            Me.Hide()
            ' Abort is used rather than Close because a faulted WCF channel cannot be closed
            ' gracefully, while Abort tears it down at once.
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException 'When it is possible that WCF communication has gone into the Faulted state
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Binds table 1 of the DataSet that CargarTiquetesRechazados already fetched. It makes no
    ''' service call, and client is only touched by the catch clauses. It expects dsGlobal to hold a
    ''' table at index 1.
    ''' </summary>
    Sub CargarFacturasRechazadas()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            dgvFacturas.DataSource = dsGlobal.Tables(1)

            ' These resets mirror the tiquetes loader but use the facturas counters, so the header
            ' logic starts from zero ticks against the new row count.
            Me.TotalCheckBoxesFacturas = dgvFacturas.RowCount
            Me.TotalCheckedCheckBoxesFacturas = 0
            Me.HeaderCheckBoxFacturas.Checked = False

            'Se modifica el aspecto de los dtg
            dgvFacturas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.RowsDefaultCellStyle.BackColor = colorDGPRI  '' Color Primario
            dgvFacturas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG '' Color Segundadario

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException 'When it is possible that WCF communication has gone into the Faulted state
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Binds table 2 to dtgNotas and resets that grid's selection state. Like the other secondary
    ''' loaders, it only reads dsGlobal and relies on the fetch having already run.
    ''' </summary>
    Sub CargarNotasCreditoRechazadas()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            dtgNotas.DataSource = dsGlobal.Tables(2)

            Me.TotalCheckBoxesNotas = dtgNotas.RowCount
            Me.TotalCheckedCheckBoxesNotas = 0
            Me.HeaderCheckBoxNotas.Checked = False

            'Se modifica el aspecto de los dtg
            dtgNotas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotas.RowsDefaultCellStyle.BackColor = colorDGPRI  '' Color Primario
            dtgNotas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG '' Color Segundadario

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException 'When it is possible that WCF communication has gone into the Faulted state
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Binds table 3, not table 4, to dtgFacturasCompra. The table index decides which data each
    ''' grid shows, not the order of calls in ActualizarGrids.
    ''' </summary>
    Sub CargarFacturasCompraRechazadas()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            dtgFacturasCompra.DataSource = dsGlobal.Tables(3)

            Me.TotalCheckBoxesFacturasCompra = dtgFacturasCompra.RowCount
            Me.TotalCheckedCheckBoxesFacturasCompra = 0
            Me.HeaderCheckBoxFacturasCompra.Checked = False

            'Se modifica el aspecto de los dtg
            dtgFacturasCompra.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgFacturasCompra.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgFacturasCompra.RowsDefaultCellStyle.BackColor = colorDGPRI  '' Color Primario
            dtgFacturasCompra.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG '' Color Segundadario

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException 'When it is possible that WCF communication has gone into the Faulted state
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Binds table 4 to dtgNotasDebito, so the fetched DataSet must hold at least five tables for
    ''' every grid to load.
    ''' </summary>
    Sub CargarNotasDebitoRechazadas()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            dtgNotasDebito.DataSource = dsGlobal.Tables(4)

            Me.TotalCheckBoxesNotasDebito = dtgNotasDebito.RowCount
            Me.TotalCheckedCheckBoxesNotasDebito = 0
            Me.HeaderCheckBoxNotasDebito.Checked = False

            'Se modifica el aspecto de los dtg
            dtgNotasDebito.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotasDebito.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotasDebito.RowsDefaultCellStyle.BackColor = colorDGPRI  '' Color Primario
            dtgNotasDebito.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG '' Color Segundadario

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException 'When it is possible that WCF communication has gone into the Faulted state
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' The filtered counterpart of CargarTiquetesRechazados. It sends the same status code plus a
    ''' date range, document text and key text, and it likewise replaces dsGlobal before binding
    ''' table 0.
    ''' </summary>
    Sub CargarTiquetesRechazadosfiltros()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            ' Dates are sent as ToShortDateString strings, which follow the current culture's
            ' short date pattern, and the two text boxes are passed unchanged, even when empty. If
            ' this call throws after an earlier successful load, dsGlobal still holds the older
            ' tables. The Tables.Count check in ActualizarGridsfiltros then passes, and the other
            ' four grids rebind to that older data while the form is hidden.
            dsGlobal = client.SelectDocumentosEnviadosHaciendaFiltros(id_cliente_ws, "R"c, dtpFechaIni.Value.ToShortDateString(), dtpFechaFin.Value.ToShortDateString(), txtdoc.Text, txtclave.Text)
            dtgTiquetes.DataSource = dsGlobal.Tables(0)

            Me.TotalCheckBoxesTickets = dtgTiquetes.RowCount
            Me.TotalCheckedCheckBoxesTickets = 0
            Me.HeaderCheckBoxTickets.Checked = False

            'Se modifica el aspecto de los dtg
            dtgTiquetes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgTiquetes.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgTiquetes.RowsDefaultCellStyle.BackColor = colorDGPRI  '' Color Primario
            dtgTiquetes.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG '' Color Segundadario

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException 'When it is possible that WCF communication has gone into the Faulted state
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub


    ''' <summary>
    ''' Reads table 1 of whatever the filtered fetch stored in dsGlobal. The filters themselves are
    ''' applied only through the service call in CargarTiquetesRechazadosfiltros, so this body
    ''' matches the unfiltered loader.
    ''' </summary>
    Sub CargarFacturasRechazadasfiltros()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            dgvFacturas.DataSource = dsGlobal.Tables(1)
            ' Row count and tick counters restart for the filtered rows, so a header select-all
            ' afterwards counts only what the filter returned.
            Me.TotalCheckBoxesFacturas = dgvFacturas.RowCount
            Me.TotalCheckedCheckBoxesFacturas = 0
            Me.HeaderCheckBoxFacturas.Checked = False

            'Se modifica el aspecto de los dtg
            dgvFacturas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.RowsDefaultCellStyle.BackColor = colorDGPRI  '' Color Primario
            dgvFacturas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG '' Color Segundadario

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException 'When it is possible that WCF communication has gone into the Faulted state
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Binds table 2 of the filtered result to dtgNotas and resets its counters and header mark.
    ''' </summary>
    Sub CargarNotasCreditoRechazadasfiltros()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            dtgNotas.DataSource = dsGlobal.Tables(2)
            Me.TotalCheckBoxesNotas = dtgNotas.RowCount
            Me.TotalCheckedCheckBoxesNotas = 0
            Me.HeaderCheckBoxNotas.Checked = False

            'Se modifica el aspecto de los dtg
            dtgNotas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotas.RowsDefaultCellStyle.BackColor = colorDGPRI  '' Color Primario
            dtgNotas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG '' Color Segundadario

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException 'When it is possible that WCF communication has gone into the Faulted state
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Binds table 3 of the filtered result to dtgFacturasCompra and resets its counters and header
    ''' mark.
    ''' </summary>
    Sub CargarFacturasCompraRechazadasfiltros()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            dtgFacturasCompra.DataSource = dsGlobal.Tables(3)
            Me.TotalCheckBoxesFacturasCompra = dtgFacturasCompra.RowCount
            Me.TotalCheckedCheckBoxesFacturasCompra = 0
            Me.HeaderCheckBoxFacturasCompra.Checked = False

            'Se modifica el aspecto de los dtg
            dtgFacturasCompra.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgFacturasCompra.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgFacturasCompra.RowsDefaultCellStyle.BackColor = colorDGPRI  '' Color Primario
            dtgFacturasCompra.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG '' Color Segundadario

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException 'When it is possible that WCF communication has gone into the Faulted state
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Binds table 4 of the filtered result to dtgNotasDebito and resets its counters and header
    ''' mark.
    ''' </summary>
    Sub CargarNotasDebitoRechazadasfiltros()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            dtgNotasDebito.DataSource = dsGlobal.Tables(4)
            Me.TotalCheckBoxesNotasDebito = dtgNotasDebito.RowCount
            Me.TotalCheckedCheckBoxesNotasDebito = 0
            Me.HeaderCheckBoxNotasDebito.Checked = False

            'Se modifica el aspecto de los dtg
            dtgNotasDebito.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotasDebito.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotasDebito.RowsDefaultCellStyle.BackColor = colorDGPRI  '' Color Primario
            dtgNotasDebito.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG '' Color Segundadario

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException 'When it is possible that WCF communication has gone into the Faulted state
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Runs the filtered fetch first because it is the only step that replaces dsGlobal, and the
    ''' remaining loaders just bind tables from it.
    ''' </summary>
    Sub ActualizarGridsfiltros()
        CargarTiquetesRechazadosfiltros()
        ' Zero tables happens only while dsGlobal is still the empty initial DataSet, meaning no
        ' fetch has succeeded yet. A failure after an earlier success leaves the older tables in
        ' place, so this check passes.
        If dsGlobal.Tables.Count = 0 Then Exit Sub
        CargarFacturasRechazadasfiltros()
        CargarNotasCreditoRechazadasfiltros()
        CargarNotasDebitoRechazadasfiltros()
        CargarFacturasCompraRechazadasfiltros()
    End Sub

    ''' <summary>
    ''' Used by Load and after the status re-query. Its unfiltered fetch replaces any filtered
    ''' result the grids were showing.
    ''' </summary>
    Sub ActualizarGrids()
        CargarTiquetesRechazados()
        If dsGlobal.Tables.Count = 0 Then Exit Sub
        CargarFacturasRechazadas()
        CargarNotasCreditoRechazadas()
        CargarNotasDebitoRechazadas()
        CargarFacturasCompraRechazadas()
    End Sub


    ''' <summary>
    ''' Asks the service to re-check the status of each ticked row, one grid at a time. Each call
    ''' passes the row's id, the constant for that document kind, the key, the consecutive number,
    ''' the client id, the user and the time zone. Afterwards all grids are reloaded through
    ''' ActualizarGrids.
    ''' </summary>
    Private Sub ActualizarToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            For Each dtgRow As DataGridViewRow In dtgTiquetes.Rows

                ' Value is an Object that the If converts to Boolean, so a ticked cell qualifies
                ' and a cell still holding Nothing converts to False.
                If DirectCast(dtgRow.Cells("chkBxSelect"), DataGridViewCheckBoxCell).Value Then

                    ' Calls are made one row at a time and synchronously, and their return value
                    ' is not read, so updated statuses appear only through the reload at the end.
                    client.ConsultarEstadoDocumentoHacienda(dtgRow.Cells("id_documentoPV").Value, ConstTiquete, dtgRow.Cells("clave").Value, dtgRow.Cells("num_consecutivo").Value, id_cliente_ws, Usuario, ZonaHoraria)

                End If

            Next dtgRow

            ' Column names carry a per-grid suffix, so each loop has to use its own grid's names
            ' together with the matching document-kind constant.
            For Each dtgRow As DataGridViewRow In dgvFacturas.Rows

                If DirectCast(dtgRow.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value Then

                    client.ConsultarEstadoDocumentoHacienda(dtgRow.Cells("id_documentoPVFacturas").Value, ConstFactura, dtgRow.Cells("claveFacturas").Value, dtgRow.Cells("num_consecutivoFacturas").Value, id_cliente_ws, Usuario, ZonaHoraria)

                End If

            Next dtgRow

            For Each dtgRow As DataGridViewRow In dtgNotas.Rows

                If DirectCast(dtgRow.Cells("chkBxSelectNotas"), DataGridViewCheckBoxCell).Value Then

                    client.ConsultarEstadoDocumentoHacienda(dtgRow.Cells("id_documentoPVNotas").Value, ConstNotaCredito, dtgRow.Cells("claveNotas").Value, dtgRow.Cells("num_consecutivoNotas").Value, id_cliente_ws, Usuario, ZonaHoraria)

                End If

            Next dtgRow

            For Each dtgRow As DataGridViewRow In dtgNotasDebito.Rows

                If DirectCast(dtgRow.Cells("chkBxSelectNotasDebito"), DataGridViewCheckBoxCell).Value Then

                    client.ConsultarEstadoDocumentoHacienda(dtgRow.Cells("id_documentoPVNotasDebito").Value, ConstNotaDebito, dtgRow.Cells("claveNotasDebito").Value, dtgRow.Cells("num_consecutivoNotasDebito").Value, id_cliente_ws, Usuario, ZonaHoraria)

                End If

            Next dtgRow

            For Each dtgRow As DataGridViewRow In dtgFacturasCompra.Rows

                If DirectCast(dtgRow.Cells("chkBxSelectFacturasCompra"), DataGridViewCheckBoxCell).Value Then

                    client.ConsultarEstadoDocumentoHacienda(dtgRow.Cells("id_documentoPVFacturasCompra").Value, ConstFacturaCompra, dtgRow.Cells("claveFacturasCompra").Value, dtgRow.Cells("num_consecutivoFacturasCompra").Value, id_cliente_ws, Usuario, ZonaHoraria)

                End If

            Next dtgRow

            ' The reload runs only when every ticked row was sent without an exception. Because
            ' the fetch is unfiltered, it also drops any active filter.
            ActualizarGrids()

        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Creates and wires the header checkbox for each grid before the first load. The loaders write
    ''' HeaderCheckBox*.Checked, and each AddHandler on a header box needs that box to exist
    ''' already.
    ''' </summary>
    Private Sub frmDGTPendientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

#Region "Tickets"
        ' Handlers are attached here with AddHandler instead of Handles, so none of the grid or
        ' header events are handled until Load has run.
        Me.AddHeaderCheckBoxTickets()
        AddHandler Me.HeaderCheckBoxTickets.KeyUp, AddressOf HeaderCheckBoxTickets_KeyUp
        AddHandler Me.HeaderCheckBoxTickets.MouseClick, AddressOf HeaderCheckBoxTickets_MouseClick
        ' CellValueChanged keeps the counters in step, and CurrentCellDirtyStateChanged commits a
        ' checkbox click at once so that CellValueChanged fires on the click itself. CellPainting
        ' keeps the header box positioned over column 0.
        AddHandler dtgTiquetes.CellValueChanged, AddressOf dtgTiquetes_CellValueChanged
        AddHandler dtgTiquetes.CurrentCellDirtyStateChanged, AddressOf dtgTiquetes_CurrentCellDirtyStateChanged
        AddHandler dtgTiquetes.CellPainting, AddressOf dtgTiquetes_CellPainting
#End Region

#Region "Facturas"
        ' Same wiring for the facturas grid, with its own header box, counters and flag.
        Me.AddHeaderCheckBoxFacturas()
        AddHandler Me.HeaderCheckBoxFacturas.KeyUp, AddressOf HeaderCheckBoxFacturas_KeyUp
        AddHandler Me.HeaderCheckBoxFacturas.MouseClick, AddressOf HeaderCheckBoxFacturas_MouseClick
        AddHandler dgvFacturas.CellValueChanged, AddressOf dgvFacturas_CellValueChanged
        AddHandler dgvFacturas.CurrentCellDirtyStateChanged, AddressOf dgvFacturas_CurrentCellDirtyStateChanged
        AddHandler dgvFacturas.CellPainting, AddressOf dgvFacturas_CellPainting
#End Region

#Region "Notas"
        ' Same wiring for the credit-note grid.
        Me.AddHeaderCheckBoxNotas()
        AddHandler Me.HeaderCheckBoxNotas.KeyUp, AddressOf HeaderCheckBoxNotas_KeyUp
        AddHandler Me.HeaderCheckBoxNotas.MouseClick, AddressOf HeaderCheckBoxNotas_MouseClick
        AddHandler dtgNotas.CellValueChanged, AddressOf dtgNotas_CellValueChanged
        AddHandler dtgNotas.CurrentCellDirtyStateChanged, AddressOf dtgNotas_CurrentCellDirtyStateChanged
        AddHandler dtgNotas.CellPainting, AddressOf dtgNotas_CellPainting
#End Region

#Region "Notas Debito"
        ' Same wiring for the debit-note grid.
        Me.AddHeaderCheckBoxNotasDebito()
        AddHandler Me.HeaderCheckBoxNotasDebito.KeyUp, AddressOf HeaderCheckBoxNotasDebito_KeyUp
        AddHandler Me.HeaderCheckBoxNotasDebito.MouseClick, AddressOf HeaderCheckBoxNotasDebito_MouseClick
        AddHandler dtgNotasDebito.CellValueChanged, AddressOf dtgNotasDebito_CellValueChanged
        AddHandler dtgNotasDebito.CurrentCellDirtyStateChanged, AddressOf dtgNotasDebito_CurrentCellDirtyStateChanged
        AddHandler dtgNotasDebito.CellPainting, AddressOf dtgNotasDebito_CellPainting
#End Region

#Region "Facturas Compra"
        ' Same wiring for the purchase-invoice grid.
        Me.AddHeaderCheckBoxFacturasCompra()
        AddHandler Me.HeaderCheckBoxFacturasCompra.KeyUp, AddressOf HeaderCheckBoxFacturasCompra_KeyUp
        AddHandler Me.HeaderCheckBoxFacturasCompra.MouseClick, AddressOf HeaderCheckBoxFacturasCompra_MouseClick
        AddHandler dtgFacturasCompra.CellValueChanged, AddressOf dtgFacturasCompra_CellValueChanged
        AddHandler dtgFacturasCompra.CurrentCellDirtyStateChanged, AddressOf dtgFacturasCompra_CurrentCellDirtyStateChanged
        AddHandler dtgFacturasCompra.CellPainting, AddressOf dtgFacturasCompra_CellPainting
#End Region

        ' The first fetch and bind. Load is not raised again when a hidden form is shown, so this
        ' runs only once per form instance.
        ActualizarGrids()

    End Sub

#End Region

#Region "Tiquetes"

    ''' <summary>
    ''' Skipped while HeaderCheckBoxClickTickets is writing every row, so a select-all is not
    ''' counted row by row, because the header method sets the total itself. DirectCast needs the
    ''' changed cell to be a checkbox cell, and any other cell type raises InvalidCastException.
    ''' </summary>
    Private Sub dtgTiquetes_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        If IsHeaderCheckBoxClickedTickets = False Then
            Me.RowCheckBoxClickTiquetes(DirectCast(dtgTiquetes(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' A checkbox cell normally commits its value only when it loses focus. Committing on the dirty
    ''' event makes CellValueChanged fire on each click, so the count and header mark update
    ''' immediately.
    ''' </summary>
    Private Sub dtgTiquetes_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        If TypeOf dtgTiquetes.CurrentCell Is DataGridViewCheckBoxCell Then
            dtgTiquetes.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' By the time MouseClick is raised, the CheckBox has already toggled, so its Checked value is
    ''' the state to apply to every row.
    ''' </summary>
    Private Sub HeaderCheckBoxTickets_MouseClick(sender As Object, e As MouseEventArgs)
        Me.HeaderCheckBoxClickTickets(DirectCast(sender, CheckBox))
    End Sub

    ''' <summary>
    ''' Space on the focused header box is routed to the same select-all path, so keyboard users get
    ''' the same result as a mouse click.
    ''' </summary>
    Private Sub HeaderCheckBoxTickets_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            Me.HeaderCheckBoxClickTickets(DirectCast(sender, CheckBox))
        End If
    End Sub

    ''' <summary>
    ''' RowIndex -1 marks the column header row, so this runs only when the header cell of column 0
    ''' is painted. That also happens after scrolling or resizing, which keeps the floating box
    ''' aligned.
    ''' </summary>
    Private Sub dtgTiquetes_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            Me.ResetHeaderCheckBoxLocationTiquetes(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' The header box is an ordinary 15 by 15 CheckBox added as a child control of the grid, not a
    ''' grid cell. The grid neither paints it nor includes it in its rows.
    ''' </summary>
    Private Sub AddHeaderCheckBoxTickets()
        Me.HeaderCheckBoxTickets = New CheckBox()
        Me.HeaderCheckBoxTickets.Size = New Size(15, 15)
        Me.dtgTiquetes.Controls.Add(Me.HeaderCheckBoxTickets)
    End Sub

    ''' <summary>
    ''' Centers the box in the displayed header rectangle and shifts it one pixel right and down.
    ''' For a header cell at X 0 and Y 0 that is 45 wide and 25 high: X = 0 + (45 - 15) / 2 + 1 = 16
    ''' and Y = 0 + (25 - 15) / 2 + 1 = 6. The / operator yields a Double, which is rounded to the
    ''' nearest integer when stored in Point.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationTiquetes(ColumnIndex As Integer, RowIndex As Integer)

        ' Passing True for cutOverflow clips the rectangle to the visible part of the cell, so a
        ' partly scrolled header cell moves the box along with its visible part.
        Dim oRectangle As Rectangle = dtgTiquetes.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)
        Dim oPoint As New Point

        oPoint.X = oRectangle.Location.X + (oRectangle.Width - Me.HeaderCheckBoxTickets.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - Me.HeaderCheckBoxTickets.Height) / 2 + 1

        Me.HeaderCheckBoxTickets.Location = oPoint
    End Sub

    ''' <summary>
    ''' Writes the header state into the chkBxSelect cell of every row, then sets the ticked count
    ''' directly to all rows or none instead of counting them.
    ''' </summary>
    Private Sub HeaderCheckBoxClickTickets(HCheckBox As CheckBox)
        ' Raised for the whole loop because each Value assignment raises CellValueChanged. Without
        ' the flag, RowCheckBoxClickTiquetes would also count every row and could push the count
        ' out of step.
        Me.IsHeaderCheckBoxClickedTickets = True

        For Each DtgRow As DataGridViewRow In dtgTiquetes.Rows
            DirectCast(DtgRow.Cells("chkBxSelect"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next DtgRow

        ' RefreshEdit makes a cell that is currently in edit mode show the new value instead of
        ' its stale edit value.
        dtgTiquetes.RefreshEdit()
        ' For example, with 4 rows a ticked header gives 4 and a cleared header gives 0.
        Me.TotalCheckedCheckBoxesTickets = If(HCheckBox.Checked, Me.TotalCheckBoxesTickets, 0)

        Me.IsHeaderCheckBoxClickedTickets = False
    End Sub

    ''' <summary>
    ''' Adjusts the ticked count by one for a single row change, then sets the header mark from the
    ''' result. With 3 rows and 2 ticked, ticking the third raises the count to 3, which equals the
    ''' total, so the header is ticked. Clearing any row then lowers the count to 2, and the header
    ''' is cleared.
    ''' </summary>
    Private Sub RowCheckBoxClickTiquetes(RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then

            ' A tick counts only while the count is below the total. Any other change, including a
            ' tick when the count already equals the total, lowers the count if it is above zero,
            ' so the count stays between 0 and the total.
            If CBool(RCheckBox.Value) = True AndAlso Me.TotalCheckedCheckBoxesTickets < Me.TotalCheckBoxesTickets Then
                Me.TotalCheckedCheckBoxesTickets += 1
            ElseIf Me.TotalCheckedCheckBoxesTickets > 0 Then
                Me.TotalCheckedCheckBoxesTickets -= 1
            End If

            ' Checked is set in code here, which raises no MouseClick, so updating the header mark
            ' never rewrites the rows.
            If Me.TotalCheckedCheckBoxesTickets < Me.TotalCheckBoxesTickets Then
                Me.HeaderCheckBoxTickets.Checked = False
            ElseIf Me.TotalCheckedCheckBoxesTickets = Me.TotalCheckBoxesTickets Then
                Me.HeaderCheckBoxTickets.Checked = True
            End If

        End If
    End Sub

#End Region

#Region "Facturas"

    ''' <summary>
    ''' Same flow as the tiquetes region, against dgvFacturas, its counters and its flag.
    ''' </summary>
    Private Sub dgvFacturas_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        If IsHeaderCheckBoxClickedFacturas = False Then
            Me.RowCheckBoxClickFacturas(DirectCast(dgvFacturas(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' Commits each click in a facturas checkbox cell immediately, so the count follows every
    ''' click.
    ''' </summary>
    Private Sub dgvFacturas_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        If TypeOf dgvFacturas.CurrentCell Is DataGridViewCheckBoxCell Then
            dgvFacturas.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HeaderCheckBoxFacturas_MouseClick(sender As Object, e As MouseEventArgs)
        Me.HeaderCheckBoxClickFacturas(DirectCast(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxFacturas_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            Me.HeaderCheckBoxClickFacturas(DirectCast(sender, CheckBox))
        End If
    End Sub

    ''' <summary>
    ''' Repositions the facturas header box each time its column-0 header cell is painted.
    ''' </summary>
    Private Sub dgvFacturas_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            Me.ResetHeaderCheckBoxLocationFacturas(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    Private Sub AddHeaderCheckBoxFacturas()
        Me.HeaderCheckBoxFacturas = New CheckBox()
        Me.HeaderCheckBoxFacturas.Size = New Size(15, 15)
        Me.dgvFacturas.Controls.Add(Me.HeaderCheckBoxFacturas)
    End Sub

    ''' <summary>
    ''' Same centering as the tiquetes version: a 15-pixel box in a 45-pixel-wide cell gets X offset
    ''' (45 - 15) / 2 + 1 = 16.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationFacturas(ColumnIndex As Integer, RowIndex As Integer)

        Dim oRectangle As Rectangle = dgvFacturas.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)
        Dim oPoint As New Point

        oPoint.X = oRectangle.Location.X + (oRectangle.Width - Me.HeaderCheckBoxFacturas.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - Me.HeaderCheckBoxFacturas.Height) / 2 + 1

        Me.HeaderCheckBoxFacturas.Location = oPoint
    End Sub

    ''' <summary>
    ''' Uses the chkBxSelectFacturas column name. A name the grid does not have makes the Cells
    ''' lookup throw on the first row.
    ''' </summary>
    Private Sub HeaderCheckBoxClickFacturas(HCheckBox As CheckBox)
        Me.IsHeaderCheckBoxClickedFacturas = True

        For Each DgvRow As DataGridViewRow In dgvFacturas.Rows
            DirectCast(DgvRow.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next DgvRow

        dgvFacturas.RefreshEdit()
        Me.TotalCheckedCheckBoxesFacturas = If(HCheckBox.Checked, Me.TotalCheckBoxesFacturas, 0)

        Me.IsHeaderCheckBoxClickedFacturas = False
    End Sub

    ''' <summary>
    ''' The same bounded one-step count as the tiquetes version. For example, with 5 rows all
    ''' ticked, clearing one gives 4, and the header is cleared.
    ''' </summary>
    Private Sub RowCheckBoxClickFacturas(RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then

            If CBool(RCheckBox.Value) = True AndAlso Me.TotalCheckedCheckBoxesFacturas < Me.TotalCheckBoxesFacturas Then
                Me.TotalCheckedCheckBoxesFacturas += 1
            ElseIf Me.TotalCheckedCheckBoxesFacturas > 0 Then
                Me.TotalCheckedCheckBoxesFacturas -= 1
            End If

            If Me.TotalCheckedCheckBoxesFacturas < Me.TotalCheckBoxesFacturas Then
                Me.HeaderCheckBoxFacturas.Checked = False
            ElseIf Me.TotalCheckedCheckBoxesFacturas = Me.TotalCheckBoxesFacturas Then
                Me.HeaderCheckBoxFacturas.Checked = True
            End If

        End If
    End Sub
#End Region

#Region "Notas"
    ''' <summary>
    ''' The credit-note handlers mirror the tiquetes ones and use only the Notas counters and flag.
    ''' </summary>
    Private Sub dtgNotas_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        If IsHeaderCheckBoxClickedNotas = False Then
            Me.RowCheckBoxClickNotas(DirectCast(dtgNotas(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' Commits each click in a credit-note checkbox cell at once, so CellValueChanged follows every
    ''' click.
    ''' </summary>
    Private Sub dtgNotas_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        If TypeOf dtgNotas.CurrentCell Is DataGridViewCheckBoxCell Then
            dtgNotas.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HeaderCheckBoxNotas_MouseClick(sender As Object, e As MouseEventArgs)
        Me.HeaderCheckBoxClickNotas(DirectCast(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxNotas_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            Me.HeaderCheckBoxClickNotas(DirectCast(sender, CheckBox))
        End If
    End Sub

    ''' <summary>
    ''' Keeps the credit-note header box centered over column 0 whenever that header cell repaints.
    ''' </summary>
    Private Sub dtgNotas_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            Me.ResetHeaderCheckBoxLocationNotas(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    Private Sub AddHeaderCheckBoxNotas()
        Me.HeaderCheckBoxNotas = New CheckBox()
        Me.HeaderCheckBoxNotas.Size = New Size(15, 15)
        Me.dtgNotas.Controls.Add(Me.HeaderCheckBoxNotas)
    End Sub

    ''' <summary>
    ''' Centers the box over the credit-note header cell, plus one pixel on each axis.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationNotas(ColumnIndex As Integer, RowIndex As Integer)

        Dim oRectangle As Rectangle = dtgNotas.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)
        Dim oPoint As New Point

        oPoint.X = oRectangle.Location.X + (oRectangle.Width - Me.HeaderCheckBoxNotas.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - Me.HeaderCheckBoxNotas.Height) / 2 + 1

        Me.HeaderCheckBoxNotas.Location = oPoint
    End Sub

    ''' <summary>
    ''' Select-all for dtgNotas through chkBxSelectNotas. The flag suppresses per-row counting
    ''' during the loop, and the count is then set to all rows or zero.
    ''' </summary>
    Private Sub HeaderCheckBoxClickNotas(HCheckBox As CheckBox)
        Me.IsHeaderCheckBoxClickedNotas = True

        For Each DgvRow As DataGridViewRow In dtgNotas.Rows
            DirectCast(DgvRow.Cells("chkBxSelectNotas"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next DgvRow

        dtgNotas.RefreshEdit()
        Me.TotalCheckedCheckBoxesNotas = If(HCheckBox.Checked, Me.TotalCheckBoxesNotas, 0)

        Me.IsHeaderCheckBoxClickedNotas = False
    End Sub

    ''' <summary>
    ''' Keeps TotalCheckedCheckBoxesNotas between 0 and TotalCheckBoxesNotas, and ticks the header
    ''' only when the two are equal.
    ''' </summary>
    Private Sub RowCheckBoxClickNotas(RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then

            If CBool(RCheckBox.Value) = True AndAlso Me.TotalCheckedCheckBoxesNotas < Me.TotalCheckBoxesNotas Then
                Me.TotalCheckedCheckBoxesNotas += 1
            ElseIf Me.TotalCheckedCheckBoxesNotas > 0 Then
                Me.TotalCheckedCheckBoxesNotas -= 1
            End If

            If Me.TotalCheckedCheckBoxesNotas < Me.TotalCheckBoxesNotas Then
                Me.HeaderCheckBoxNotas.Checked = False
            ElseIf Me.TotalCheckedCheckBoxesNotas = Me.TotalCheckBoxesNotas Then
                Me.HeaderCheckBoxNotas.Checked = True
            End If

        End If
    End Sub
#End Region

#Region "Nota Debito"
    ''' <summary>
    ''' The debit-note handlers mirror the tiquetes ones and use only the NotasDebito counters and
    ''' flag.
    ''' </summary>
    Private Sub dtgNotasDebito_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        If IsHeaderCheckBoxClickedNotasDebito = False Then
            Me.RowCheckBoxClickNotasDebito(DirectCast(dtgNotasDebito(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' Commits each click in a debit-note checkbox cell immediately.
    ''' </summary>
    Private Sub dtgNotasDebito_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        If TypeOf dtgNotasDebito.CurrentCell Is DataGridViewCheckBoxCell Then
            dtgNotasDebito.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HeaderCheckBoxNotasDebito_MouseClick(sender As Object, e As MouseEventArgs)
        Me.HeaderCheckBoxClickNotasDebito(DirectCast(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxNotasDebito_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            Me.HeaderCheckBoxClickNotasDebito(DirectCast(sender, CheckBox))
        End If
    End Sub

    ''' <summary>
    ''' Keeps the debit-note header box over column 0 as the grid repaints.
    ''' </summary>
    Private Sub dtgNotasDebito_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            Me.ResetHeaderCheckBoxLocationNotasDebito(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    Private Sub AddHeaderCheckBoxNotasDebito()
        Me.HeaderCheckBoxNotasDebito = New CheckBox()
        Me.HeaderCheckBoxNotasDebito.Size = New Size(15, 15)
        Me.dtgNotasDebito.Controls.Add(Me.HeaderCheckBoxNotasDebito)
    End Sub

    ''' <summary>
    ''' Centers the box over the debit-note header cell, plus one pixel on each axis.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationNotasDebito(ColumnIndex As Integer, RowIndex As Integer)

        Dim oRectangle As Rectangle = dtgNotasDebito.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)
        Dim oPoint As New Point

        oPoint.X = oRectangle.Location.X + (oRectangle.Width - Me.HeaderCheckBoxNotasDebito.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - Me.HeaderCheckBoxNotasDebito.Height) / 2 + 1

        Me.HeaderCheckBoxNotasDebito.Location = oPoint
    End Sub

    ''' <summary>
    ''' Select-all for dtgNotasDebito through chkBxSelectNotasDebito, with per-row counting
    ''' suppressed while the loop runs.
    ''' </summary>
    Private Sub HeaderCheckBoxClickNotasDebito(HCheckBox As CheckBox)
        Me.IsHeaderCheckBoxClickedNotasDebito = True

        For Each DgvRow As DataGridViewRow In dtgNotasDebito.Rows
            DirectCast(DgvRow.Cells("chkBxSelectNotasDebito"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next DgvRow

        dtgNotasDebito.RefreshEdit()
        Me.TotalCheckedCheckBoxesNotasDebito = If(HCheckBox.Checked, Me.TotalCheckBoxesNotasDebito, 0)

        Me.IsHeaderCheckBoxClickedNotasDebito = False
    End Sub

    ''' <summary>
    ''' Keeps TotalCheckedCheckBoxesNotasDebito between 0 and the row total, and ticks the header
    ''' only when every row is ticked.
    ''' </summary>
    Private Sub RowCheckBoxClickNotasDebito(RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then

            If CBool(RCheckBox.Value) = True AndAlso Me.TotalCheckedCheckBoxesNotasDebito < Me.TotalCheckBoxesNotasDebito Then
                Me.TotalCheckedCheckBoxesNotasDebito += 1
            ElseIf Me.TotalCheckedCheckBoxesNotasDebito > 0 Then
                Me.TotalCheckedCheckBoxesNotasDebito -= 1
            End If

            If Me.TotalCheckedCheckBoxesNotasDebito < Me.TotalCheckBoxesNotasDebito Then
                Me.HeaderCheckBoxNotasDebito.Checked = False
            ElseIf Me.TotalCheckedCheckBoxesNotasDebito = Me.TotalCheckBoxesNotasDebito Then
                Me.HeaderCheckBoxNotasDebito.Checked = True
            End If

        End If
    End Sub
#End Region

#Region "Facturas Compra"
    ''' <summary>
    ''' The purchase-invoice handlers mirror the tiquetes ones and use only the FacturasCompra
    ''' counters and flag.
    ''' </summary>
    Private Sub dtgFacturasCompra_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        If IsHeaderCheckBoxClickedFacturasCompra = False Then
            Me.RowCheckBoxClickFacturasCompra(DirectCast(dtgFacturasCompra(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' Commits each click in a purchase-invoice checkbox cell immediately.
    ''' </summary>
    Private Sub dtgFacturasCompra_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        If TypeOf dtgFacturasCompra.CurrentCell Is DataGridViewCheckBoxCell Then
            dtgFacturasCompra.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HeaderCheckBoxFacturasCompra_MouseClick(sender As Object, e As MouseEventArgs)
        Me.HeaderCheckBoxClickFacturasCompra(DirectCast(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxFacturasCompra_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            Me.HeaderCheckBoxClickFacturasCompra(DirectCast(sender, CheckBox))
        End If
    End Sub

    ''' <summary>
    ''' Keeps the purchase-invoice header box over column 0 as the grid repaints.
    ''' </summary>
    Private Sub dtgFacturasCompra_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            Me.ResetHeaderCheckBoxLocationFacturasCompra(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    Private Sub AddHeaderCheckBoxFacturasCompra()
        Me.HeaderCheckBoxFacturasCompra = New CheckBox()
        Me.HeaderCheckBoxFacturasCompra.Size = New Size(15, 15)
        Me.dtgFacturasCompra.Controls.Add(Me.HeaderCheckBoxFacturasCompra)
    End Sub

    ''' <summary>
    ''' Centers the box over the purchase-invoice header cell, plus one pixel on each axis.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationFacturasCompra(ColumnIndex As Integer, RowIndex As Integer)

        Dim oRectangle As Rectangle = dtgFacturasCompra.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)
        Dim oPoint As New Point

        oPoint.X = oRectangle.Location.X + (oRectangle.Width - Me.HeaderCheckBoxFacturasCompra.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - Me.HeaderCheckBoxFacturasCompra.Height) / 2 + 1

        Me.HeaderCheckBoxFacturasCompra.Location = oPoint
    End Sub

    ''' <summary>
    ''' Select-all for dtgFacturasCompra through chkBxSelectFacturasCompra, with per-row counting
    ''' suppressed while the loop runs.
    ''' </summary>
    Private Sub HeaderCheckBoxClickFacturasCompra(HCheckBox As CheckBox)
        Me.IsHeaderCheckBoxClickedFacturasCompra = True

        For Each DgvRow As DataGridViewRow In dtgFacturasCompra.Rows
            DirectCast(DgvRow.Cells("chkBxSelectFacturasCompra"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next DgvRow

        dtgFacturasCompra.RefreshEdit()
        Me.TotalCheckedCheckBoxesFacturasCompra = If(HCheckBox.Checked, Me.TotalCheckBoxesFacturasCompra, 0)

        Me.IsHeaderCheckBoxClickedFacturasCompra = False

        ' Sums the ticked counts of the tiquetes, facturas, notas and facturas compra grids, and
        ' the debit-note count is not included. For example, 2, 1, 0 and 3 give 6.
        Dim Cantidad = Me.TotalCheckedCheckBoxesFacturas + Me.TotalCheckedCheckBoxesNotas + Me.TotalCheckedCheckBoxesTickets + Me.TotalCheckedCheckBoxesFacturasCompra

    End Sub

    ''' <summary>
    ''' Keeps TotalCheckedCheckBoxesFacturasCompra between 0 and its row total, and ticks the header
    ''' only when every row is ticked.
    ''' </summary>
    Private Sub RowCheckBoxClickFacturasCompra(RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then

            If CBool(RCheckBox.Value) = True AndAlso Me.TotalCheckedCheckBoxesFacturasCompra < Me.TotalCheckBoxesFacturasCompra Then
                Me.TotalCheckedCheckBoxesFacturasCompra += 1
            ElseIf Me.TotalCheckedCheckBoxesFacturasCompra > 0 Then
                Me.TotalCheckedCheckBoxesFacturasCompra -= 1
            End If

            ' The same four-grid sum as in the header method, taken after this row's count has
            ' changed.
            Dim Cantidad = Me.TotalCheckedCheckBoxesFacturas + Me.TotalCheckedCheckBoxesNotas + Me.TotalCheckedCheckBoxesTickets + Me.TotalCheckedCheckBoxesFacturasCompra


            If Me.TotalCheckedCheckBoxesFacturasCompra < Me.TotalCheckBoxesFacturasCompra Then
                Me.HeaderCheckBoxFacturasCompra.Checked = False
            ElseIf Me.TotalCheckedCheckBoxesFacturasCompra = Me.TotalCheckBoxesFacturasCompra Then
                Me.HeaderCheckBoxFacturasCompra.Checked = True
            End If

        End If
    End Sub
#End Region


    ''' <summary>
    ''' Each export button passes its own grid to DATAGRIDVIEW_TO_EXCEL. Among the handlers here,
    ''' none exports dtgNotasDebito.
    ''' </summary>
    Private Sub brn_export_tickets_Click(sender As Object, e As EventArgs) Handles brn_export_tickets.Click
        DATAGRIDVIEW_TO_EXCEL(dtgTiquetes)
    End Sub

    Private Sub btn_export_fact_Click(sender As Object, e As EventArgs) Handles btn_export_fact.Click
        DATAGRIDVIEW_TO_EXCEL(dgvFacturas)
    End Sub

    Private Sub btn_exportNC_Click(sender As Object, e As EventArgs) Handles btn_exportNC.Click
        DATAGRIDVIEW_TO_EXCEL(dtgNotas)
    End Sub

    Private Sub btn_exportFacturasCompra_Click_1(sender As Object, e As EventArgs) Handles btn_exportFacturasCompra.Click
        DATAGRIDVIEW_TO_EXCEL(dtgFacturasCompra)
    End Sub

    ''' <summary>
    ''' Runs the filtered path: one filtered fetch replaces dsGlobal, then all five grids rebind and
    ''' their selections reset.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        ActualizarGridsfiltros()
    End Sub
End Class
