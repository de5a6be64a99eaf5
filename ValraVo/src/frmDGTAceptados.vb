' Shows five grids filled from a single service query for the current client with status "A". The
' user can tick rows in each grid and then act on the ticked rows: export a grid, query their
' status again, or e-mail them. CargarTiquetesAceptados, or its filtered twin, stores the query
' result in the form-level dsGlobal, and the other four Cargar methods only bind its tables 1 to
' 4, so the ticket loader must run first. Each grid has a header check box drawn over its first
' column header, plus a row count, a ticked count and a guard flag that the row and header
' handlers keep in step. The load handler builds the header boxes, wires every grid event and then
' calls ActualizarGrids.
Imports System.ServiceModel
Imports System.IO.Compression
Imports System.ServiceModel.Description

Public Class frmDGTAceptados

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hides rather than closes, so the form instance and the data it has loaded stay alive for
        ' the next time it is shown. The Escape key in frmDGTAceptados_KeyDown closes the form
        ' instead.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Runs the one unfiltered service query, stores the whole DataSet in dsGlobal and binds table
    ''' 0 to dtgTiquetes. The other four grids read that DataSet later through their own Cargar
    ''' methods.
    ''' </summary>
    Public Sub CargarTiquetesAceptados()
        ' Fetched before the Try so that each catch clause can still reach the client and abort
        ' it.
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Replaces dsGlobal only if the call returns. If it throws, the assignment never
            ' happens and dsGlobal keeps whatever the previous load stored, which is still the
            ' empty DataSet on a first failed load.
            dsGlobal = wcfwolk.SelectDocumentosEnviadosHacienda(id_cliente_ws, "A")
            dtgTiquetes.DataSource = dsGlobal.Tables(0)
            ' The counters restart from the rows just bound, so the header logic compares against
            ' the new grid. For example, 12 rows bound gives a total of 12 and a ticked count of
            ' 0.
            TotalCheckBoxesTickets = dtgTiquetes.RowCount
            TotalCheckedCheckBoxesTickets = 0
            ' Cleared so that the header box agrees with the ticked count of zero set just above.
            HeaderCheckBoxTickets.Checked = False
            dtgTiquetes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgTiquetes.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' The two shared colours alternate row by row. The same pair is used in all five grids
            ' so they look alike.
            dtgTiquetes.RowsDefaultCellStyle.BackColor = colorDGPRI
            dtgTiquetes.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            ' Catch order matters: FaultException derives from CommunicationException, so placing
            ' the CommunicationException clause first would route server faults to the generic
            ' communication message. TimeoutException is not a CommunicationException and is
            ' caught on its own.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort, not Close, is used because a channel that has timed out or faulted cannot be
            ' closed gracefully, and Close would throw again.
            wcfwolk.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfwolk.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds table 1 of the DataSet already loaded by CargarTiquetesAceptados. No service call
    ''' happens here, so calling this on its own shows data from the last ticket load.
    ''' </summary>
    Public Sub CargarFacturasAceptadas()
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            ' dsGlobal is typed Object, so Tables(1) is resolved by late binding at run time. The
            ' DataSet must therefore hold at least two tables when this runs.
            dgvFacturas.DataSource = dsGlobal.Tables(1)
            ' Same counter reset as the ticket grid, now counting the rows of dgvFacturas.
            TotalCheckBoxesFacturas = dgvFacturas.RowCount
            TotalCheckedCheckBoxesFacturas = 0
            HeaderCheckBoxFacturas.Checked = False
            dgvFacturas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.RowsDefaultCellStyle.BackColor = colorDGPRI
            dgvFacturas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfwolk.Abort()
        End Try
    End Sub

    Public Sub CargarNotasCreditoAceptadas()
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Binds table 2 of the stored DataSet, so the last query must have returned at least
            ' three tables.
            dtgNotas.DataSource = dsGlobal.Tables(2)
            ' Resets the dtgNotas counters and header box to match the newly bound rows, as the
            ' other loaders do.
            TotalCheckBoxesNotas = dtgNotas.RowCount
            TotalCheckedCheckBoxesNotas = 0
            HeaderCheckBoxNotas.Checked = False
            dtgNotas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotas.RowsDefaultCellStyle.BackColor = colorDGPRI
            dtgNotas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfwolk.Abort()
        End Try
    End Sub

    Public Sub CargarFacturasCompraAceptadas()
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Binds table 3 of the stored DataSet to dtgFacturasCompra, so at least four tables
            ' are needed.
            dtgFacturasCompra.DataSource = dsGlobal.Tables(3)
            TotalCheckBoxesFacturasCompra = dtgFacturasCompra.RowCount
            TotalCheckedCheckBoxesFacturasCompra = 0
            HeaderCheckBoxFacturasCompra.Checked = False
            dtgFacturasCompra.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgFacturasCompra.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgFacturasCompra.RowsDefaultCellStyle.BackColor = colorDGPRI
            dtgFacturasCompra.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfwolk.Abort()
        End Try
    End Sub

    Public Sub CargarNotasDebitoAceptadas()
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Binds table 4, the last table any loader reads, so the query must have returned at
            ' least five tables for every grid to fill.
            dtgNotasDebito.DataSource = dsGlobal.Tables(4)
            TotalCheckBoxesNotasDebito = dtgNotasDebito.RowCount
            TotalCheckedCheckBoxesNotasDebito = 0
            HeaderCheckBoxNotasDebito.Checked = False
            dtgNotasDebito.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotasDebito.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotasDebito.RowsDefaultCellStyle.BackColor = colorDGPRI
            dtgNotasDebito.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfwolk.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Same steps as CargarTiquetesAceptados, except that the query is narrowed by the date pickers
    ''' and the two text boxes. The result still replaces dsGlobal as a whole, so all five grids
    ''' then show filtered data.
    ''' </summary>
    Public Sub CargarTiquetesAceptadosfiltros()
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            ' ToShortDateString formats each date in the current culture's short date pattern, so
            ' the strings sent depend on the machine's regional settings. The text of txtdoc and
            ' txtclave is passed exactly as typed.
            dsGlobal = wcfwolk.SelectDocumentosEnviadosHaciendaFiltros(id_cliente_ws, "A", dtpFechaIni.Value.ToShortDateString, dtpFechaFin.Value.ToShortDateString, txtdoc.Text, txtclave.Text)
            dtgTiquetes.DataSource = dsGlobal.Tables(0)
            TotalCheckBoxesTickets = dtgTiquetes.RowCount
            TotalCheckedCheckBoxesTickets = 0
            HeaderCheckBoxTickets.Checked = False
            dtgTiquetes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgTiquetes.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgTiquetes.RowsDefaultCellStyle.BackColor = colorDGPRI
            dtgTiquetes.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfwolk.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The body is identical to CargarFacturasAceptadas. The filter lives only in the query made by
    ''' CargarTiquetesAceptadosfiltros, and this method just rebinds table 1 of whatever dsGlobal
    ''' now holds.
    ''' </summary>
    Public Sub CargarFacturasAceptadasfiltros()
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            dgvFacturas.DataSource = dsGlobal.Tables(1)
            TotalCheckBoxesFacturas = dgvFacturas.RowCount
            TotalCheckedCheckBoxesFacturas = 0
            HeaderCheckBoxFacturas.Checked = False
            dgvFacturas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.RowsDefaultCellStyle.BackColor = colorDGPRI
            dgvFacturas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfwolk.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds table 2 of the filtered DataSet to dtgNotas and resets that grid's counters.
    ''' </summary>
    Public Sub CargarNotasCreditoAceptadasfiltros()
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            dtgNotas.DataSource = dsGlobal.Tables(2)
            TotalCheckBoxesNotas = dtgNotas.RowCount
            TotalCheckedCheckBoxesNotas = 0
            HeaderCheckBoxNotas.Checked = False
            dtgNotas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotas.RowsDefaultCellStyle.BackColor = colorDGPRI
            dtgNotas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfwolk.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds table 3 of the filtered DataSet to dtgFacturasCompra and resets that grid's
    ''' counters.
    ''' </summary>
    Public Sub CargarFacturasCompraAceptadasfiltros()
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            dtgFacturasCompra.DataSource = dsGlobal.Tables(3)
            TotalCheckBoxesFacturasCompra = dtgFacturasCompra.RowCount
            TotalCheckedCheckBoxesFacturasCompra = 0
            HeaderCheckBoxFacturasCompra.Checked = False
            dtgFacturasCompra.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgFacturasCompra.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgFacturasCompra.RowsDefaultCellStyle.BackColor = colorDGPRI
            dtgFacturasCompra.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfwolk.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds table 4 of the filtered DataSet to dtgNotasDebito and resets that grid's counters.
    ''' </summary>
    Public Sub CargarNotasDebitoAceptadasfiltros()
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            dtgNotasDebito.DataSource = dsGlobal.Tables(4)
            TotalCheckBoxesNotasDebito = dtgNotasDebito.RowCount
            TotalCheckedCheckBoxesNotasDebito = 0
            HeaderCheckBoxNotasDebito.Checked = False
            dtgNotasDebito.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotasDebito.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotasDebito.RowsDefaultCellStyle.BackColor = colorDGPRI
            dtgNotasDebito.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfwolk.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfwolk.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same order rule as ActualizarGrids. CargarTiquetesAceptadosfiltros runs the filtered query,
    ''' and the other four bind its tables 1 to 4.
    ''' </summary>
    Public Sub ActualizarGridsfiltros()
        ' Must stay first: the four calls after it read the tables this query stores.
        Me.CargarTiquetesAceptadosfiltros()
        Me.CargarFacturasAceptadasfiltros()
        Me.CargarNotasCreditoAceptadasfiltros()
        Me.CargarFacturasCompraAceptadasfiltros()
        Me.CargarNotasDebitoAceptadasfiltros()
    End Sub

    ''' <summary>
    ''' Starts as an empty DataSet, so Tables.Count is 0 until a query succeeds, which is what
    ''' ActualizarGrids checks. It is declared as Object, so every member access on it is
    ''' late-bound.
    ''' </summary>
    Private dsGlobal As Object = New DataSet

    ''' <summary>
    ''' Order matters here. CargarTiquetesAceptados must run first because it is the only one that
    ''' queries the service. The four calls after it only bind tables of the DataSet that call
    ''' stored.
    ''' </summary>
    Public Sub ActualizarGrids()
        Me.CargarTiquetesAceptados()
        ' Stops when the ticket query has never succeeded and dsGlobal is still the empty initial
        ' DataSet, because Tables(1) to Tables(4) would not exist. After an earlier success, a
        ' failed query leaves the old tables, and the grids are rebound to them.
        If dsGlobal.Tables.Count = 0 Then Exit Sub
        Me.CargarFacturasAceptadas()
        Me.CargarNotasCreditoAceptadas()
        Me.CargarFacturasCompraAceptadas()
        Me.CargarNotasDebitoAceptadas()
    End Sub

    ''' <summary>
    ''' For every ticked row in every grid, asks the service for the document's current status,
    ''' passing the row's id, clave and consecutive number together with the grid's document-type
    ''' constant. Afterwards it reloads all grids.
    ''' </summary>
    Private Sub ActualizarToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            'Verificar estado de Facturas marcadas.
            For Each row As DataGridViewRow In dtgTiquetes.Rows
                ' CBool turns a cell value that was never set (Nothing) into False, so rows the
                ' user never touched count as unticked.
                If CBool(DirectCast(row.Cells("chkBxSelect"), DataGridViewCheckBoxCell).Value) Then
                    ' Each grid reads its own column names, for example id_documentoPV in
                    ' dtgTiquetes versus id_documentoPVFacturas in dgvFacturas. Copying a loop to
                    ' another grid needs both the column names and the type constant changed.
                    wcfwolk.ConsultarEstadoDocumentoHacienda(row.Cells("id_documentoPV").Value, ConstTiquete, row.Cells("clave").Value, row.Cells("num_consecutivo").Value, id_cliente_ws, Usuario, ZonaHoraria)
                End If
            Next
            For Each row As DataGridViewRow In dgvFacturas.Rows
                If CBool(DirectCast(row.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value) Then
                    wcfwolk.ConsultarEstadoDocumentoHacienda(row.Cells("id_documentoPVFacturas").Value, ConstFactura, row.Cells("claveFacturas").Value, row.Cells("num_consecutivoFacturas").Value, id_cliente_ws, Usuario, ZonaHoraria)
                End If
            Next
            For Each row As DataGridViewRow In dtgNotas.Rows
                If CBool(DirectCast(row.Cells("chkBxSelectNotas"), DataGridViewCheckBoxCell).Value) Then
                    wcfwolk.ConsultarEstadoDocumentoHacienda(row.Cells("id_documentoPVNotas").Value, ConstNotaCredito, row.Cells("claveNotas").Value, row.Cells("num_consecutivoNotas").Value, id_cliente_ws, Usuario, ZonaHoraria)
                End If
            Next
            For Each row As DataGridViewRow In dtgFacturasCompra.Rows
                If CBool(DirectCast(row.Cells("chkBxSelectFacturasCompra"), DataGridViewCheckBoxCell).Value) Then
                    wcfwolk.ConsultarEstadoDocumentoHacienda(row.Cells("id_documentoPVFacturasCompra").Value, ConstFacturaCompra, row.Cells("claveFacturasCompra").Value, row.Cells("num_consecutivoFacturasCompra").Value, id_cliente_ws, Usuario, ZonaHoraria)
                End If
            Next
            For Each row As DataGridViewRow In dtgNotasDebito.Rows
                If CBool(DirectCast(row.Cells("chkBxSelectNotasDebito"), DataGridViewCheckBoxCell).Value) Then
                    wcfwolk.ConsultarEstadoDocumentoHacienda(row.Cells("id_documentoPVNotasDebito").Value, ConstNotaDebito, row.Cells("claveNotasDebito").Value, row.Cells("num_consecutivoNotasDebito").Value, id_cliente_ws, Usuario, ZonaHoraria)
                End If
            Next
            ' Reloads through the unfiltered ActualizarGrids, so any date or text filter the user
            ' applied is dropped and all ticks and counters are reset.
            Me.ActualizarGrids()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The five blocks follow one pattern: create the header box, hook its keyboard and mouse
    ''' events, then hook the grid's value, dirty-state and painting events.
    ''' </summary>
    Private Sub frmDGTPendientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Tiquetes
        Me.AddHeaderCheckBoxTickets()
        ' AddHandler needs the header box instance, which is Nothing until the AddHeaderCheckBox
        ' call above creates it. Reversing the two steps would throw a NullReferenceException.
        AddHandler HeaderCheckBoxTickets.KeyUp, AddressOf HeaderCheckBoxTickets_KeyUp
        AddHandler HeaderCheckBoxTickets.MouseClick, AddressOf HeaderCheckBoxTickets_MouseClick
        AddHandler dtgTiquetes.CellValueChanged, AddressOf dtgTiquetes_CellValueChanged
        AddHandler dtgTiquetes.CurrentCellDirtyStateChanged, AddressOf dtgTiquetes_CurrentCellDirtyStateChanged
        ' CellPainting is what moves the header box, so without this handler the box would stay
        ' where it was created and would not follow column resizing or scrolling.
        AddHandler dtgTiquetes.CellPainting, AddressOf dtgTiquetes_CellPainting

        'Facturas
        Me.AddHeaderCheckBoxFacturas()
        AddHandler HeaderCheckBoxFacturas.KeyUp, AddressOf HeaderCheckBoxFacturas_KeyUp
        AddHandler HeaderCheckBoxFacturas.MouseClick, AddressOf HeaderCheckBoxFacturas_MouseClick
        AddHandler dgvFacturas.CellValueChanged, AddressOf dgvFacturas_CellValueChanged
        AddHandler dgvFacturas.CurrentCellDirtyStateChanged, AddressOf dgvFacturas_CurrentCellDirtyStateChanged
        AddHandler dgvFacturas.CellPainting, AddressOf dgvFacturas_CellPainting

        'Notas de Crédito
        Me.AddHeaderCheckBoxNotas()
        AddHandler HeaderCheckBoxNotas.KeyUp, AddressOf HeaderCheckBoxNotas_KeyUp
        AddHandler HeaderCheckBoxNotas.MouseClick, AddressOf HeaderCheckBoxNotas_MouseClick
        AddHandler dtgNotas.CellValueChanged, AddressOf dtgNotas_CellValueChanged
        AddHandler dtgNotas.CurrentCellDirtyStateChanged, AddressOf dtgNotas_CurrentCellDirtyStateChanged
        AddHandler dtgNotas.CellPainting, AddressOf dtgNotas_CellPainting

        'Facturas de Compra
        Me.AddHeaderCheckBoxFacturasCompra()
        AddHandler HeaderCheckBoxFacturasCompra.KeyUp, AddressOf HeaderCheckBoxFacturasCompra_KeyUp
        AddHandler HeaderCheckBoxFacturasCompra.MouseClick, AddressOf HeaderCheckBoxFacturasCompra_MouseClick
        AddHandler dtgFacturasCompra.CellValueChanged, AddressOf dtgFacturasCompra_CellValueChanged
        AddHandler dtgFacturasCompra.CurrentCellDirtyStateChanged, AddressOf dtgFacturasCompra_CurrentCellDirtyStateChanged
        AddHandler dtgFacturasCompra.CellPainting, AddressOf dtgFacturasCompra_CellPainting

        'Notas de Débito
        Me.AddHeaderCheckBoxNotasDebito()
        AddHandler HeaderCheckBoxNotasDebito.KeyUp, AddressOf HeaderCheckBoxNotasDebito_KeyUp
        AddHandler HeaderCheckBoxNotasDebito.MouseClick, AddressOf HeaderCheckBoxNotasDebito_MouseClick
        AddHandler dtgNotasDebito.CellValueChanged, AddressOf dtgNotasDebito_CellValueChanged
        AddHandler dtgNotasDebito.CurrentCellDirtyStateChanged, AddressOf dtgNotasDebito_CurrentCellDirtyStateChanged
        AddHandler dtgNotasDebito.CellPainting, AddressOf dtgNotasDebito_CellPainting


        ' Runs last because the Cargar methods set HeaderCheckBox*.Checked, which needs all five
        ' header boxes to exist already.
        ActualizarGrids()

    End Sub

#Region "Codigo Seleccionar Todos"

    ' Holds a count on the row check boxes
    Dim TotalCheckBoxesTickets As Integer = 0
    ''' <summary>
    ''' Number of ticked rows in dtgTiquetes. RowCheckBoxClickTiquetes keeps it between 0 and
    ''' TotalCheckBoxesTickets, and HeaderCheckBoxClickTickets sets it directly.
    ''' </summary>
    Dim TotalCheckedCheckBoxesTickets As Integer = 0
    ''' <summary>
    ''' Created in AddHeaderCheckBoxTickets and owned by the grid's Controls collection, so it stays
    ''' Nothing until the form loads.
    ''' </summary>
    Dim HeaderCheckBoxTickets As CheckBox = Nothing
    ''' <summary>
    ''' True only while HeaderCheckBoxClickTickets is writing every row. That stops the per-row
    ''' counting from running once for each cell it sets.
    ''' </summary>
    Dim IsHeaderCheckBoxClickedTickets As Boolean = False

    ''' <summary>
    ''' Counts a single row toggle. It is skipped during a header click, whose loop raises this
    ''' event once per row and then sets the count itself.
    ''' </summary>
    Private Sub dtgTiquetes_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If Not Me.IsHeaderCheckBoxClickedTickets Then
            RowCheckBoxClickTiquetes(DirectCast(Me.dtgTiquetes(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' A check box cell stays dirty until it loses focus, so the edit is committed right away here.
    ''' This makes CellValueChanged fire on the click itself and keeps the counters current.
    ''' </summary>
    Private Sub dtgTiquetes_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (Me.dtgTiquetes.CurrentCell) Is DataGridViewCheckBoxCell Then
            Me.dtgTiquetes.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Toggles all rows to the header box's state, reading the box's Checked value as it stands
    ''' when the event arrives.
    ''' </summary>
    Private Sub HeaderCheckBoxTickets_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        HeaderCheckBoxClickTickets(DirectCast(sender, CheckBox))
    End Sub

    ''' <summary>
    ''' Space is the keyboard way to toggle a focused check box, so it goes through the same
    ''' all-rows path as a mouse click. Other keys are ignored.
    ''' </summary>
    Private Sub HeaderCheckBoxTickets_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickTickets(DirectCast(sender, CheckBox))
        End If
    End Sub

    ''' <summary>
    ''' A row index of -1 means a header cell. Only the first column's header is used, so the header
    ''' box sits over that column, which is expected to hold the selection check boxes.
    ''' </summary>
    Private Sub dtgTiquetes_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            Me.ResetHeaderCheckBoxLocationTiquetes(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Adding the box to the grid's Controls makes it a child of the grid, so its Location is
    ''' measured in the grid's client coordinates, the same space GetCellDisplayRectangle returns.
    ''' </summary>
    Private Sub AddHeaderCheckBoxTickets()

        Me.HeaderCheckBoxTickets = New CheckBox()
        ' The 15 x 15 size feeds the centring arithmetic in ResetHeaderCheckBoxLocationTiquetes.
        Me.HeaderCheckBoxTickets.Size = New Size(15, 15)
        Me.dtgTiquetes.Controls.Add(Me.HeaderCheckBoxTickets)
    End Sub

    ''' <summary>
    ''' Places the header box in the middle of the visible part of the header cell. Passing True
    ''' asks for the rectangle clipped to what is on screen.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationTiquetes(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer)
        ' Get the column header cell bounds
        Dim oRectangle As Rectangle = dtgTiquetes.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)

        Dim oPoint As New Point()

        ' The "/" operator divides as Double, and assigning the result to an Integer coordinate
        ' rounds half to even. For a cell at x 0 and width 50: (50 - 15) / 2 + 1 = 18.5, so X
        ' becomes 18. For height 25: (25 - 15) / 2 + 1 = 6.
        oPoint.X = oRectangle.Location.X + (oRectangle.Width - Me.HeaderCheckBoxTickets.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - Me.HeaderCheckBoxTickets.Height) / 2 + 1

        ' Change the location of the CheckBox to make it stay on the header
        Me.HeaderCheckBoxTickets.Location = oPoint
    End Sub

    ''' <summary>
    ''' Sets every row to the header's state and then sets the ticked count directly, instead of
    ''' counting row by row.
    ''' </summary>
    Private Sub HeaderCheckBoxClickTickets(ByVal HCheckBox As CheckBox)
        Me.IsHeaderCheckBoxClickedTickets = True

        For Each Row As DataGridViewRow In Me.dtgTiquetes.Rows
            ' Each assignment raises CellValueChanged. With the guard flag set,
            ' RowCheckBoxClickTiquetes is not run once per row.
            CType(Row.Cells("chkBxSelect"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        ' Makes a cell that is currently in edit mode show the value just written, rather than its
        ' old edited value.
        Me.dtgTiquetes.RefreshEdit()
        ' All ticked gives the full row count and none ticked gives 0. For example, 8 rows with
        ' the header ticked gives 8.
        Me.TotalCheckedCheckBoxesTickets = If(HCheckBox.Checked, Me.TotalCheckBoxesTickets, 0)

        Me.IsHeaderCheckBoxClickedTickets = False
    End Sub

    ''' <summary>
    ''' Adjusts the ticked count by one for the cell that changed and then ticks the header box only
    ''' when every row is ticked.
    ''' </summary>
    Private Sub RowCheckBoxClickTiquetes(ByVal RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then
            ' Modify total checked checkboxes based on the current checkboxes value
            If CBool(RCheckBox.Value) AndAlso Me.TotalCheckedCheckBoxesTickets < Me.TotalCheckBoxesTickets Then
                ' Example: with 3 rows and 2 ticked, ticking the third makes the count 3 and ticks
                ' the header below. Unticking one then drops the count to 2, which is less than 3,
                ' so the header clears.
                Me.TotalCheckedCheckBoxesTickets += 1
            ElseIf Me.TotalCheckedCheckBoxesTickets > 0 Then
                Me.TotalCheckedCheckBoxesTickets -= 1
            End If

            ' Change state of the header CheckBox.
            If Me.TotalCheckedCheckBoxesTickets < Me.TotalCheckBoxesTickets Then
                ' Any row left unticked clears the header, so the header shows "all ticked" only.
                Me.HeaderCheckBoxTickets.Checked = False
            ElseIf Me.TotalCheckedCheckBoxesTickets = Me.TotalCheckBoxesTickets Then
                Me.HeaderCheckBoxTickets.Checked = True
            End If
        End If
    End Sub

    'Facturas

    Dim TotalCheckBoxesFacturas As Integer = 0
    ''' <summary>
    ''' Same roles as the ticket fields above, applied to dgvFacturas and its chkBxSelectFacturas
    ''' column.
    ''' </summary>
    Dim TotalCheckedCheckBoxesFacturas As Integer = 0
    Dim HeaderCheckBoxFacturas As CheckBox = Nothing
    Dim IsHeaderCheckBoxClickedFacturas As Boolean = False

    ''' <summary>
    ''' Same guard-then-count path as the ticket grid, for dgvFacturas.
    ''' </summary>
    Private Sub dgvFacturas_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If Not Me.IsHeaderCheckBoxClickedFacturas Then
            RowCheckBoxClickFacturas(DirectCast(Me.dgvFacturas(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' Commits the check box edit right away so that the invoice counters update on the click
    ''' itself.
    ''' </summary>
    Private Sub dgvFacturas_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (Me.dgvFacturas.CurrentCell) Is DataGridViewCheckBoxCell Then
            Me.dgvFacturas.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HeaderCheckBoxFacturas_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        HeaderCheckBoxClickFacturas(DirectCast(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxFacturas_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickFacturas(DirectCast(sender, CheckBox))
        End If
    End Sub

    ''' <summary>
    ''' Moves the invoice header box whenever the first column's header cell is painted.
    ''' </summary>
    Private Sub dgvFacturas_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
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
    ''' Same centring arithmetic and half-to-even rounding as the ticket version, using dgvFacturas.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationFacturas(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer)
        ' Get the column header cell bounds
        Dim oRectangle As Rectangle = dgvFacturas.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)

        Dim oPoint As New Point()

        oPoint.X = oRectangle.Location.X + (oRectangle.Width - Me.HeaderCheckBoxFacturas.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - Me.HeaderCheckBoxFacturas.Height) / 2 + 1

        ' Change the location of the CheckBox to make it stay on the header
        Me.HeaderCheckBoxFacturas.Location = oPoint
    End Sub

    ''' <summary>
    ''' Writes the header state into chkBxSelectFacturas on every row while the guard flag keeps the
    ''' per-row counting out.
    ''' </summary>
    Private Sub HeaderCheckBoxClickFacturas(ByVal HCheckBox As CheckBox)
        Me.IsHeaderCheckBoxClickedFacturas = True

        For Each Row As DataGridViewRow In Me.dgvFacturas.Rows
            CType(Row.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        Me.dgvFacturas.RefreshEdit()
        Me.TotalCheckedCheckBoxesFacturas = If(HCheckBox.Checked, Me.TotalCheckBoxesFacturas, 0)

        Me.IsHeaderCheckBoxClickedFacturas = False
    End Sub

    ''' <summary>
    ''' Same plus-or-minus-one counting and header update as the ticket grid, for dgvFacturas.
    ''' </summary>
    Private Sub RowCheckBoxClickFacturas(ByVal RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then
            ' Modify total checked checkboxes based on the current checkboxes value
            If CBool(RCheckBox.Value) AndAlso Me.TotalCheckedCheckBoxesFacturas < Me.TotalCheckBoxesFacturas Then
                Me.TotalCheckedCheckBoxesFacturas += 1
            ElseIf Me.TotalCheckedCheckBoxesFacturas > 0 Then
                Me.TotalCheckedCheckBoxesFacturas -= 1
            End If

            ' Change state of the header CheckBox.
            If Me.TotalCheckedCheckBoxesFacturas < Me.TotalCheckBoxesFacturas Then
                Me.HeaderCheckBoxFacturas.Checked = False
            ElseIf Me.TotalCheckedCheckBoxesFacturas = Me.TotalCheckBoxesFacturas Then
                Me.HeaderCheckBoxFacturas.Checked = True
            End If
        End If
    End Sub

    'Notas de Crédito

    Dim TotalCheckBoxesNotas As Integer = 0
    ''' <summary>
    ''' Same roles as the ticket fields, applied to dtgNotas and its chkBxSelectNotas column.
    ''' </summary>
    Dim TotalCheckedCheckBoxesNotas As Integer = 0
    Dim HeaderCheckBoxNotas As CheckBox = Nothing
    Dim IsHeaderCheckBoxClickedNotas As Boolean = False

    ''' <summary>
    ''' Same guard-then-count path as the ticket grid, for dtgNotas.
    ''' </summary>
    Private Sub dtgNotas_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If Not Me.IsHeaderCheckBoxClickedNotas Then
            RowCheckBoxClickNotas(DirectCast(Me.dtgNotas(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    Private Sub dtgNotas_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (Me.dtgNotas.CurrentCell) Is DataGridViewCheckBoxCell Then
            Me.dtgNotas.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HeaderCheckBoxNotas_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        HeaderCheckBoxClickNotas(DirectCast(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxNotas_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickNotas(DirectCast(sender, CheckBox))
        End If
    End Sub

    Private Sub dtgNotas_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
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
    ''' Centres the header box over dtgNotas' first header cell, with the same rounding as the other
    ''' grids.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationNotas(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer)
        ' Get the column header cell bounds
        Dim oRectangle As Rectangle = dtgNotas.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)

        Dim oPoint As New Point()

        oPoint.X = oRectangle.Location.X + (oRectangle.Width - Me.HeaderCheckBoxNotas.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - Me.HeaderCheckBoxNotas.Height) / 2 + 1

        ' Change the location of the CheckBox to make it stay on the header
        Me.HeaderCheckBoxNotas.Location = oPoint
    End Sub

    ''' <summary>
    ''' Sets chkBxSelectNotas on every row to the header state and then sets the ticked count to the
    ''' total or to 0.
    ''' </summary>
    Private Sub HeaderCheckBoxClickNotas(ByVal HCheckBox As CheckBox)
        Me.IsHeaderCheckBoxClickedNotas = True

        For Each Row As DataGridViewRow In Me.dtgNotas.Rows
            CType(Row.Cells("chkBxSelectNotas"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        Me.dtgNotas.RefreshEdit()
        Me.TotalCheckedCheckBoxesNotas = If(HCheckBox.Checked, Me.TotalCheckBoxesNotas, 0)

        Me.IsHeaderCheckBoxClickedNotas = False
    End Sub

    ''' <summary>
    ''' Keeps TotalCheckedCheckBoxesNotas in step with one row toggle and mirrors "all ticked" on
    ''' the header box.
    ''' </summary>
    Private Sub RowCheckBoxClickNotas(ByVal RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then
            ' Modify total checked checkboxes based on the current checkboxes value
            If CBool(RCheckBox.Value) AndAlso Me.TotalCheckedCheckBoxesNotas < Me.TotalCheckBoxesNotas Then
                Me.TotalCheckedCheckBoxesNotas += 1
            ElseIf Me.TotalCheckedCheckBoxesNotas > 0 Then
                Me.TotalCheckedCheckBoxesNotas -= 1
            End If

            ' Change state of the header CheckBox.
            If Me.TotalCheckedCheckBoxesNotas < Me.TotalCheckBoxesNotas Then
                Me.HeaderCheckBoxNotas.Checked = False
            ElseIf Me.TotalCheckedCheckBoxesNotas = Me.TotalCheckBoxesNotas Then
                Me.HeaderCheckBoxNotas.Checked = True
            End If
        End If
    End Sub

    'Facturas de Compra

    Dim TotalCheckBoxesFacturasCompra As Integer = 0
    ''' <summary>
    ''' Same roles as the ticket fields, applied to dtgFacturasCompra and its
    ''' chkBxSelectFacturasCompra column.
    ''' </summary>
    Dim TotalCheckedCheckBoxesFacturasCompra As Integer = 0
    Dim HeaderCheckBoxFacturasCompra As CheckBox = Nothing
    Dim IsHeaderCheckBoxClickedFacturasCompra As Boolean = False

    ''' <summary>
    ''' Same guard-then-count path as the ticket grid, for dtgFacturasCompra.
    ''' </summary>
    Private Sub dtgFacturasCompra_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If Not Me.IsHeaderCheckBoxClickedFacturasCompra Then
            RowCheckBoxClickFacturasCompra(DirectCast(Me.dtgFacturasCompra(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    Private Sub dtgFacturasCompra_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (Me.dtgFacturasCompra.CurrentCell) Is DataGridViewCheckBoxCell Then
            Me.dtgFacturasCompra.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HeaderCheckBoxFacturasCompra_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        HeaderCheckBoxClickFacturasCompra(DirectCast(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxFacturasCompra_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickFacturasCompra(DirectCast(sender, CheckBox))
        End If
    End Sub

    Private Sub dtgFacturasCompra_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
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
    ''' Centres the header box over dtgFacturasCompra's first header cell, with the same arithmetic
    ''' as the other grids.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationFacturasCompra(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer)
        ' Get the column header cell bounds
        Dim oRectangle As Rectangle = dtgFacturasCompra.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)

        Dim oPoint As New Point()

        oPoint.X = oRectangle.Location.X + (oRectangle.Width - Me.HeaderCheckBoxFacturasCompra.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - Me.HeaderCheckBoxFacturasCompra.Height) / 2 + 1

        ' Change the location of the CheckBox to make it stay on the header
        Me.HeaderCheckBoxFacturasCompra.Location = oPoint
    End Sub

    ''' <summary>
    ''' Writes the header state into chkBxSelectFacturasCompra on every row, under the guard flag,
    ''' and then sets the ticked count directly.
    ''' </summary>
    Private Sub HeaderCheckBoxClickFacturasCompra(ByVal HCheckBox As CheckBox)
        Me.IsHeaderCheckBoxClickedFacturasCompra = True

        For Each Row As DataGridViewRow In Me.dtgFacturasCompra.Rows
            CType(Row.Cells("chkBxSelectFacturasCompra"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        Me.dtgFacturasCompra.RefreshEdit()
        Me.TotalCheckedCheckBoxesFacturasCompra = If(HCheckBox.Checked, Me.TotalCheckBoxesFacturasCompra, 0)

        Me.IsHeaderCheckBoxClickedFacturasCompra = False

        Dim varTotalchecados As Integer = 0
        varTotalchecados = varTotalchecados + Me.TotalCheckedCheckBoxesFacturas + Me.TotalCheckedCheckBoxesNotas + Me.TotalCheckedCheckBoxesTickets + Me.TotalCheckedCheckBoxesFacturasCompra
    End Sub

    ''' <summary>
    ''' Same plus-or-minus-one counting and header update as the other grids, for dtgFacturasCompra.
    ''' </summary>
    Private Sub RowCheckBoxClickFacturasCompra(ByVal RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then
            ' Modify total checked checkboxes based on the current checkboxes value
            If CBool(RCheckBox.Value) AndAlso Me.TotalCheckedCheckBoxesFacturasCompra < Me.TotalCheckBoxesFacturasCompra Then
                Me.TotalCheckedCheckBoxesFacturasCompra += 1
            ElseIf Me.TotalCheckedCheckBoxesFacturasCompra > 0 Then
                Me.TotalCheckedCheckBoxesFacturasCompra -= 1
            End If

            Dim varTotalchecados As Integer = 0
            varTotalchecados = Me.TotalCheckedCheckBoxesFacturas + Me.TotalCheckedCheckBoxesNotas + Me.TotalCheckedCheckBoxesTickets + Me.TotalCheckedCheckBoxesFacturasCompra
            ' Change state of the header CheckBox.
            If Me.TotalCheckedCheckBoxesFacturasCompra < Me.TotalCheckBoxesFacturasCompra Then
                Me.HeaderCheckBoxFacturasCompra.Checked = False
            ElseIf Me.TotalCheckedCheckBoxesFacturasCompra = Me.TotalCheckBoxesFacturasCompra Then
                Me.HeaderCheckBoxFacturasCompra.Checked = True
            End If
        End If
    End Sub

    'Notas de Débito

    Dim TotalCheckBoxesNotasDebito As Integer = 0
    ''' <summary>
    ''' Same roles as the ticket fields, applied to dtgNotasDebito and its chkBxSelectNotasDebito
    ''' column.
    ''' </summary>
    Dim TotalCheckedCheckBoxesNotasDebito As Integer = 0
    Dim HeaderCheckBoxNotasDebito As CheckBox = Nothing
    Dim IsHeaderCheckBoxClickedNotasDebito As Boolean = False

    ''' <summary>
    ''' Same guard-then-count path as the ticket grid, for dtgNotasDebito.
    ''' </summary>
    Private Sub dtgNotasDebito_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If Not Me.IsHeaderCheckBoxClickedNotasDebito Then
            RowCheckBoxClickNotasDebito(DirectCast(Me.dtgNotasDebito(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    Private Sub dtgNotasDebito_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (Me.dtgNotasDebito.CurrentCell) Is DataGridViewCheckBoxCell Then
            Me.dtgNotasDebito.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HeaderCheckBoxNotasDebito_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        HeaderCheckBoxClickNotasDebito(DirectCast(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxNotasDebito_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickNotasDebito(DirectCast(sender, CheckBox))
        End If
    End Sub

    Private Sub dtgNotasDebito_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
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
    ''' Centres the header box over dtgNotasDebito's first header cell, with the same arithmetic as
    ''' the other grids.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationNotasDebito(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer)
        ' Get the column header cell bounds
        Dim oRectangle As Rectangle = dtgNotasDebito.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)

        Dim oPoint As New Point()

        oPoint.X = oRectangle.Location.X + (oRectangle.Width - Me.HeaderCheckBoxNotasDebito.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - Me.HeaderCheckBoxNotasDebito.Height) / 2 + 1

        ' Change the location of the CheckBox to make it stay on the header
        Me.HeaderCheckBoxNotasDebito.Location = oPoint
    End Sub

    ''' <summary>
    ''' Sets chkBxSelectNotasDebito on every row to the header state and then sets the ticked count
    ''' to the total or to 0.
    ''' </summary>
    Private Sub HeaderCheckBoxClickNotasDebito(ByVal HCheckBox As CheckBox)
        Me.IsHeaderCheckBoxClickedNotasDebito = True

        For Each Row As DataGridViewRow In Me.dtgNotasDebito.Rows
            CType(Row.Cells("chkBxSelectNotasDebito"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        Me.dtgNotasDebito.RefreshEdit()
        Me.TotalCheckedCheckBoxesNotasDebito = If(HCheckBox.Checked, Me.TotalCheckBoxesNotasDebito, 0)

        Me.IsHeaderCheckBoxClickedNotasDebito = False
    End Sub

    ''' <summary>
    ''' Keeps TotalCheckedCheckBoxesNotasDebito in step with one row toggle and mirrors "all ticked"
    ''' on the header box.
    ''' </summary>
    Private Sub RowCheckBoxClickNotasDebito(ByVal RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then
            ' Modify total checked checkboxes based on the current checkboxes value
            If CBool(RCheckBox.Value) AndAlso Me.TotalCheckedCheckBoxesNotasDebito < Me.TotalCheckBoxesNotasDebito Then
                Me.TotalCheckedCheckBoxesNotasDebito += 1
            ElseIf Me.TotalCheckedCheckBoxesNotasDebito > 0 Then
                Me.TotalCheckedCheckBoxesNotasDebito -= 1
            End If

            ' Change state of the header CheckBox.
            If Me.TotalCheckedCheckBoxesNotasDebito < Me.TotalCheckBoxesNotasDebito Then
                Me.HeaderCheckBoxNotasDebito.Checked = False
            ElseIf Me.TotalCheckedCheckBoxesNotasDebito = Me.TotalCheckBoxesNotasDebito Then
                Me.HeaderCheckBoxNotasDebito.Checked = True
            End If
        End If
    End Sub

#End Region

    Private Sub btn_exportNC_Click(sender As Object, e As EventArgs) Handles btn_exportNC.Click
        ' Each export button passes its own grid to DATAGRIDVIEW_TO_EXCEL, so what is exported is
        ' whatever that grid currently shows, filtered or not.
        DATAGRIDVIEW_TO_EXCEL(dtgNotas)
    End Sub

    Private Sub brn_export_tickets_Click(sender As Object, e As EventArgs) Handles brn_export_tickets.Click
        DATAGRIDVIEW_TO_EXCEL(dtgTiquetes)
    End Sub

    Private Sub btn_export_fact_Click(sender As Object, e As EventArgs) Handles btn_export_fact.Click
        DATAGRIDVIEW_TO_EXCEL(dgvFacturas)
    End Sub

    Private Sub btn_exportFacturasCompra_Click(sender As Object, e As EventArgs) Handles btn_exportFacturasCompra.Click
        DATAGRIDVIEW_TO_EXCEL(dtgFacturasCompra)
    End Sub

    Private Sub btn_exportND_Click(sender As Object, e As EventArgs) Handles btn_exportND.Click
        DATAGRIDVIEW_TO_EXCEL(dtgNotasDebito)
    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        ' Runs the filtered reload, which replaces all five grids' data and resets every tick.
        ActualizarGridsfiltros()
    End Sub

    Private Sub frmDGTAceptados_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F1 searches; F3, F4 and F5 export the ticket, invoice and dtgNotas grids. F2 and all
        ' other keys do nothing.
        Select Case e.KeyCode
            ' Close here, unlike the Salir menu item, which only hides the form.
            Case Keys.Escape : Me.Close()
            Case Keys.F1
                btn_buscar_Click(sender, e)
            Case Keys.F2

            Case Keys.F3
                brn_export_tickets_Click(sender, e)
            Case Keys.F4
                btn_export_fact_Click(sender, e)
            Case Keys.F5
                btn_exportNC_Click(sender, e)
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Sends each ticked row of dgvFacturas to the service's mail method. Rows that cannot be sent
    ''' are collected into one message shown at the end, and a summary box appears once for the
    ''' whole batch.
    ''' </summary>
    Private Sub btnEnviarCorreoFactura_Click(sender As Object, e As EventArgs) Handles btnEnviarCorreoFactura.Click
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The header text stays unchanged when nothing fails. The failure flag below, not the
            ' text, decides which summary box is shown.
            Dim mensajeError As String = "Las siguientes facturas no pudieron ser enviadas:" + Environment.NewLine + Environment.NewLine
            Dim mostrarMensajeError As Boolean = False
            ' Fetched once before the loop and passed unchanged with every row, so a batch of 10
            ' rows makes one ObtenerDatosEmisor call.
            Dim dtDatosCliente As DataTable = wcfwolk.ObtenerDatosEmisor(id_cliente_ws)
            For Each row As DataGridViewRow In dgvFacturas.Rows
                If CBool(DirectCast(row.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value) Then
                    Dim drEmisorReceptor As DataTable = New DataTable
                    Dim correoReceptor As String = String.Empty
                    ' Fetches recipient name and addresses for this one document. Only the first
                    ' row of the result is read, and an empty result throws, which ends the whole
                    ' batch and shows the error message in place of the summary.
                    drEmisorReceptor = wcfwolk.SelectCorreosDocumento(id_cliente_ws, row.Cells("id_documentoPVFacturas").Value, "01", "", "", "")
                    ' A DBNull address skips the send and lists the row as failed. The loop then
                    ' goes on with the next ticked row.
                    If IsDBNull(drEmisorReceptor.Rows(0)("correos_factura")) = False Then
                        correoReceptor = drEmisorReceptor.Rows(0)("correos_factura")
                        Dim enviado As Boolean
                        ' The status string "ACEPTADO" is fixed for every row. The recipient name
                        ' comes from the same first result row that supplied the address.
                        enviado = wcfwolk.EnviarCorreo(ConstFactura, correoReceptor, row.Cells("id_documentoPVFacturas").Value, row.Cells("xml_documentoFacturas").Value, row.Cells("xml_respuesta_haciendaFacturas").Value, row.Cells("num_consecutivoFacturas").Value, row.Cells("fecha_utc_facturas").Value, "ACEPTADO", row.Cells("claveFacturas").Value, dtDatosCliente, drEmisorReceptor.Rows(0)("nombre_receptor"), id_cliente_ws, Usuario, ZonaHoraria)
                        ' A False return only adds the row's consecutive number to the list, and
                        ' the remaining rows are still sent.
                        If enviado = False Then
                            mostrarMensajeError = True
                            mensajeError = mensajeError & row.Cells("num_consecutivoFacturas").Value & Environment.NewLine
                        End If
                    Else
                        mostrarMensajeError = True
                        mensajeError = mensajeError & row.Cells("num_consecutivoFacturas").Value & Environment.NewLine
                    End If
                End If
            Next
            ' Example: with 3 ticked rows where the second has no address, rows 1 and 3 are sent
            ' and the box lists only the second row's consecutive number under the header line.
            If mostrarMensajeError Then
                MessageBox.Show(mensajeError, "Error de Envío", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Any exception ends the batch at that row. Rows already sent stay sent, and only the
            ' exception text is shown, with no list of failed rows.
            MessageBox.Show(ex.Message, "Error de Envío", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the invoice sender, applied to ticked dtgNotas rows and their Notas column
    ''' names.
    ''' </summary>
    Private Sub btnEnviarCorreoNC_Click(sender As Object, e As EventArgs) Handles btnEnviarCorreoNC.Click
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim mensajeError As String = "Las siguientes notas de crédito no pudieron ser enviadas a su receptor:" + Environment.NewLine + Environment.NewLine
            Dim mostrarMensajeError As Boolean = False
            ' As in the invoice sender, the sender data is read once per click and reused for
            ' every row.
            Dim dtDatosCliente As DataTable = wcfwolk.ObtenerDatosEmisor(id_cliente_ws)
            For Each row As DataGridViewRow In dtgNotas.Rows
                If CBool(DirectCast(row.Cells("chkBxSelectNotas"), DataGridViewCheckBoxCell).Value) Then
                    Dim drEmisorReceptor As DataTable = New DataTable
                    Dim correoReceptor As String = String.Empty
                    ' The type-code string differs from the invoice sender's. Only the first
                    ' result row is read, so an empty result throws and stops the batch in the
                    ' catch below.
                    drEmisorReceptor = wcfwolk.SelectCorreosDocumento(id_cliente_ws, row.Cells("id_documentoPVNotas").Value, "04", "", "", "")
                    ' A DBNull address counts the row as failed without attempting a send.
                    If IsDBNull(drEmisorReceptor.Rows(0)("correos_factura")) = False Then
                        correoReceptor = drEmisorReceptor.Rows(0)("correos_factura")
                        Dim enviado As Boolean
                        ' Reads the fecha_utc_nc column, so the date column name differs per grid
                        ' as well as the id, XML and clave columns.
                        enviado = wcfwolk.EnviarCorreo(ConstNotaCredito, correoReceptor, row.Cells("id_documentoPVNotas").Value, row.Cells("xml_documentoNotas").Value, row.Cells("xml_respuesta_haciendaNotas").Value, row.Cells("num_consecutivoNotas").Value, row.Cells("fecha_utc_nc").Value, "ACEPTADO", row.Cells("claveNotas").Value, dtDatosCliente, drEmisorReceptor.Rows(0)("nombre_receptor"), id_cliente_ws, Usuario, ZonaHoraria)
                        If enviado = False Then
                            mostrarMensajeError = True
                            mensajeError = mensajeError & row.Cells("num_consecutivoNotas").Value & Environment.NewLine
                        End If
                    Else
                        mostrarMensajeError = True
                        mensajeError = mensajeError & row.Cells("num_consecutivoNotas").Value & Environment.NewLine
                    End If
                End If
            Next
            ' A single summary box per click: the failure list if any row failed, otherwise the
            ' success text.
            If mostrarMensajeError Then
                MessageBox.Show(mensajeError, "Error de Envío", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error de Envío", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the invoice sender, applied to ticked dtgNotasDebito rows and their NotasDebito
    ''' column names.
    ''' </summary>
    Private Sub btnEnviarCorreoND_Click(sender As Object, e As EventArgs) Handles btnEnviarCorreoND.Click
        Dim wcfwolk = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim mensajeError As String = "Las siguientes notas de crédito no pudieron ser enviadas a su receptor:" + Environment.NewLine + Environment.NewLine
            Dim mostrarMensajeError As Boolean = False
            ' The sender data is read once per click and passed with each row's send.
            Dim dtDatosCliente As DataTable = wcfwolk.ObtenerDatosEmisor(id_cliente_ws)
            For Each row As DataGridViewRow In dtgNotasDebito.Rows
                If CBool(DirectCast(row.Cells("chkBxSelectNotasDebito"), DataGridViewCheckBoxCell).Value) Then
                    Dim drEmisorReceptor As DataTable = New DataTable
                    Dim correoReceptor As String = String.Empty
                    ' Passes its own type-code string. An empty result throws on Rows(0) and ends
                    ' the batch in the catch below.
                    drEmisorReceptor = wcfwolk.SelectCorreosDocumento(id_cliente_ws, row.Cells("id_documentoPVNotasDebito").Value, "02", "", "", "")
                    If IsDBNull(drEmisorReceptor.Rows(0)("correos_factura")) = False Then
                        correoReceptor = drEmisorReceptor.Rows(0)("correos_factura")
                        Dim enviado As Boolean
                        ' Sends with ConstNotaDebito, the fecha_utc_nd column and the fixed status
                        ' "ACEPTADO". A False return adds the row to the failure list.
                        enviado = wcfwolk.EnviarCorreo(ConstNotaDebito, correoReceptor, row.Cells("id_documentoPVNotasDebito").Value, row.Cells("xml_documentoNotasDebito").Value, row.Cells("xml_respuesta_haciendaNotasDebito").Value, row.Cells("num_consecutivoNotasDebito").Value, row.Cells("fecha_utc_nd").Value, "ACEPTADO", row.Cells("claveNotasDebito").Value, dtDatosCliente, drEmisorReceptor.Rows(0)("nombre_receptor"), id_cliente_ws, Usuario, ZonaHoraria)
                        If enviado = False Then
                            mostrarMensajeError = True
                            mensajeError = mensajeError & row.Cells("num_consecutivoNotasDebito").Value & Environment.NewLine
                        End If
                    Else
                        mostrarMensajeError = True
                        mensajeError = mensajeError & row.Cells("num_consecutivoNotasDebito").Value & Environment.NewLine
                    End If
                End If
            Next
            ' The failure list, when shown, holds one consecutive number per line, in grid order.
            If mostrarMensajeError Then
                MessageBox.Show(mensajeError, "Error de Envío", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error de Envío", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
