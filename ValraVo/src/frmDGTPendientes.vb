' Loads pending documents (status character "P") from a web service into five grids: tickets,
' invoices, credit notes, purchase invoices and debit notes. The user ticks rows, and the form
' asks the service to query the status of each ticked document. Only the ticket load methods call
' the service; they fill dsGlobal, and the other four load methods only bind its tables 1 to 4, so
' the ticket load must run first. Each grid has a select-all checkbox drawn over its first header
' cell and a pair of counters, and the click handlers keep those counters current. They also cap
' the ticked rows across all grids at 10 and show an estimate of 12 seconds per document. Function
' keys start the search or export a grid.
Imports System.ServiceModel
Public Class frmDGTPendientes
    ''' <summary>
    ''' Ticket grid selection state. TotalCheckBoxes is the grid's row count taken right after
    ''' binding. TotalChecked is the running count of ticked rows kept by the click handlers.
    ''' HeaderCheckBox is the select-all box laid over the header. IsHeaderCheckBoxClicked is True
    ''' while the header writes every row, so per-row counting is skipped. The next four groups
    ''' repeat this pattern for the other grids.
    ''' </summary>
    Private TotalCheckBoxesTickets As Integer = 0
    Private TotalCheckedCheckBoxesTickets As Integer = 0
    Private HeaderCheckBoxTickets As CheckBox = Nothing
    Private IsHeaderCheckBoxClickedTickets As Boolean = False
    ''' <summary>
    ''' Same four pieces of state for the invoice grid dgvFacturas, which is bound to table 1 of
    ''' dsGlobal.
    ''' </summary>
    Private TotalCheckBoxesFacturas As Integer = 0
    Private TotalCheckedCheckBoxesFacturas As Integer = 0
    Private HeaderCheckBoxFacturas As CheckBox = Nothing
    Private IsHeaderCheckBoxClickedFacturas As Boolean = False
    ''' <summary>
    ''' Same state for the credit note grid dtgNotas, which is bound to table 2.
    ''' </summary>
    Private TotalCheckBoxesNotas As Integer = 0
    Private TotalCheckedCheckBoxesNotas As Integer = 0
    Private HeaderCheckBoxNotas As CheckBox = Nothing
    Private IsHeaderCheckBoxClickedNotas As Boolean = False
    ''' <summary>
    ''' Same state for the purchase invoice grid dtgFacturasCompra, which is bound to table 3.
    ''' </summary>
    Private TotalCheckBoxesFacturasCompra As Integer = 0
    Private TotalCheckedCheckBoxesFacturasCompra As Integer = 0
    Private HeaderCheckBoxFacturasCompra As CheckBox = Nothing
    Private IsHeaderCheckBoxClickedFacturasCompra As Boolean = False
    ''' <summary>
    ''' Same state for the debit note grid dtgNotasDebito, which is bound to table 4.
    ''' </summary>
    Private TotalCheckBoxesNotasDebito As Integer = 0
    Private TotalCheckedCheckBoxesNotasDebito As Integer = 0
    Private HeaderCheckBoxNotasDebito As CheckBox = Nothing
    Private IsHeaderCheckBoxClickedNotasDebito As Boolean = False

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hide keeps the form object and its loaded grids alive, unlike the Escape shortcut
        ' further down, which calls Close.
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Holds the DataSet from the last service query. It is declared As Object, so the .Tables
    ''' calls on it are late bound at run time. It starts as an empty DataSet with zero tables, and
    ''' ActualizarGrids relies on that: if the first fetch fails, the count stays 0 and the reload
    ''' stops before touching Tables(1).
    ''' </summary>
    Dim dsGlobal As Object = New DataSet

    ''' <summary>
    ''' Fetches the unfiltered DataSet for VariablesLocales.id_cliente_ws with status "P", stores it
    ''' in dsGlobal, binds table 0 to the ticket grid and resets that grid's counters. If the call
    ''' throws one of the caught types, dsGlobal keeps its previous value.
    ''' </summary>
    Sub CargarTiquetesPendientes()
        Dim cliente_ws As WSwolkPV.FentabexToolsServiceClient

        ' The client is taken before the Try so that every Catch block can abort it.
        cliente_ws = FentabexToolsServiceClientInstance.Instancia
        Try

            ' This assignment replaces the DataSet that the four other grids read, so those grids
            ' must be rebound after it to match.
            dsGlobal = cliente_ws.SelectDocumentosEnviadosHacienda(VariablesLocales.id_cliente_ws, "P"c)

            dtgTiquetes.DataSource = dsGlobal.Tables(0)
            ' This is the counter baseline: the header becomes ticked once the running count
            ' reaches this value. Setting Checked on the header in code does not raise its
            ' MouseClick or KeyUp handlers, so no row values are written by the reset below.
            TotalCheckBoxesTickets = dtgTiquetes.RowCount
            TotalCheckedCheckBoxesTickets = 0
            HeaderCheckBoxTickets.Checked = False

            '' Asigna el alineamiento
            dtgTiquetes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgTiquetes.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ''''      COLOR DE LAS LINEAS VARIABLE GLOBAL     '''
            dtgTiquetes.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            dtgTiquetes.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch toutEx As TimeoutException
            ' On a timeout the form is hidden and the channel is aborted rather than closed. Abort
            ' drops a stuck or faulted channel without waiting for a graceful shutdown.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente_ws.Abort()
        Catch faultEx As FaultException
            ' FaultException derives from CommunicationException, so it has to be caught first; in
            ' the reverse order this branch could never run. Exception types other than these
            ' three are not caught and reach the caller.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente_ws.Abort()
        Catch commEx As CommunicationException
            ' Any other communication failure takes the same path: a message, the form hidden, the
            ' client aborted.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente_ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Makes no service call. It binds table 1 of whatever dsGlobal currently holds, so it only
    ''' shows fresh data after CargarTiquetesPendientes has run. If dsGlobal has fewer than two
    ''' tables, Tables(1) throws an exception that none of these Catch blocks handle;
    ''' ActualizarGrids checks the count before calling it.
    ''' </summary>
    Sub CargarFacturasPendientes()
        Dim cliente_ws As WSwolkPV.FentabexToolsServiceClient

        cliente_ws = FentabexToolsServiceClientInstance.Instancia
        Try

            dgvFacturas.DataSource = dsGlobal.Tables(1)
            ' Resets the invoice counters to the new row count with nothing ticked, the same way
            ' the ticket load does.
            TotalCheckBoxesFacturas = dgvFacturas.RowCount
            TotalCheckedCheckBoxesFacturas = 0
            HeaderCheckBoxFacturas.Checked = False

            '' Asigna el alineamiento
            dgvFacturas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ''''      COLOR DE LAS LINEAS VARIABLE GLOBAL     '''
            dgvFacturas.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            dgvFacturas.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente_ws.Abort()
        Catch faultEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente_ws.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente_ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds table 2, the credit notes, from the DataSet the ticket load left in dsGlobal, and
    ''' resets the dtgNotas counters and styling.
    ''' </summary>
    Sub CargarNotasCreditoPendientes()
        Dim cliente_ws As WSwolkPV.FentabexToolsServiceClient

        cliente_ws = FentabexToolsServiceClientInstance.Instancia
        Try

            dtgNotas.DataSource = dsGlobal.Tables(2)
            ' Row total and running count for the credit note header checkbox, set the same way as
            ' for tickets.
            TotalCheckBoxesNotas = dtgNotas.RowCount
            TotalCheckedCheckBoxesNotas = 0
            HeaderCheckBoxNotas.Checked = False

            '' Asigna el alineamiento
            dtgNotas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ''''      COLOR DE LAS LINEAS VARIABLE GLOBAL     '''
            dtgNotas.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            dtgNotas.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente_ws.Abort()
        Catch faultEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente_ws.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente_ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds table 3, the purchase invoices, from dsGlobal and resets the dtgFacturasCompra
    ''' counters; like the other binders it depends on the ticket load having filled dsGlobal.
    ''' </summary>
    Sub CargarFacturasCompraPendientes()
        Dim cliente_ws As WSwolkPV.FentabexToolsServiceClient

        cliente_ws = FentabexToolsServiceClientInstance.Instancia
        Try

            dtgFacturasCompra.DataSource = dsGlobal.Tables(3)
            TotalCheckBoxesFacturasCompra = dtgFacturasCompra.RowCount
            TotalCheckedCheckBoxesFacturasCompra = 0
            HeaderCheckBoxFacturasCompra.Checked = False

            '' Asigna el alineamiento
            dtgFacturasCompra.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgFacturasCompra.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ''''      COLOR DE LAS LINEAS VARIABLE GLOBAL     '''
            dtgFacturasCompra.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            dtgFacturasCompra.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente_ws.Abort()
        Catch faultEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente_ws.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente_ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds table 4, the debit notes, the last table the grids use, so the DataSet needs at least
    ''' five tables for this to succeed.
    ''' </summary>
    Sub CargarNotasDebitoPendientes()
        Dim cliente_ws As WSwolkPV.FentabexToolsServiceClient

        cliente_ws = FentabexToolsServiceClientInstance.Instancia
        Try

            dtgNotasDebito.DataSource = dsGlobal.Tables(4)
            TotalCheckBoxesNotasDebito = dtgNotasDebito.RowCount
            TotalCheckedCheckBoxesNotasDebito = 0
            HeaderCheckBoxNotasDebito.Checked = False

            '' Asigna el alineamiento
            dtgNotasDebito.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotasDebito.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ''''      COLOR DE LAS LINEAS VARIABLE GLOBAL     '''
            dtgNotasDebito.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            dtgNotasDebito.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente_ws.Abort()
        Catch faultEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente_ws.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente_ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Filtered counterpart of CargarTiquetesPendientes. It replaces dsGlobal with the service's
    ''' filtered result (status "P", the date range from dtpFechaIni and dtpFechaFin, and the txtdoc
    ''' and txtclave text), then binds table 0. The four ...filtros binders below read this new
    ''' DataSet.
    ''' </summary>
    Sub CargarTiquetesPendientesfiltros()
        Dim cliente_ws As WSwolkPV.FentabexToolsServiceClient

        cliente_ws = FentabexToolsServiceClientInstance.Instancia
        Try

            ' Each date is sent as ToShortDateString text, so only the date part is sent,
            ' formatted by the machine's regional settings.
            dsGlobal = cliente_ws.SelectDocumentosEnviadosHaciendaFiltros(VariablesLocales.id_cliente_ws, "P"c, dtpFechaIni.Value.ToShortDateString, dtpFechaFin.Value.ToShortDateString, txtdoc.Text, txtclave.Text)

            dtgTiquetes.DataSource = dsGlobal.Tables(0)
            TotalCheckBoxesTickets = dtgTiquetes.RowCount
            TotalCheckedCheckBoxesTickets = 0
            HeaderCheckBoxTickets.Checked = False

            '' Asigna el alineamiento
            dtgTiquetes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgTiquetes.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ''''      COLOR DE LAS LINEAS VARIABLE GLOBAL     '''
            dtgTiquetes.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            dtgTiquetes.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente_ws.Abort()
        Catch faultEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente_ws.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente_ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds table 1 of the filtered DataSet to dgvFacturas; it matches CargarFacturasPendientes
    ''' and only differs in being called after the filtered fetch.
    ''' </summary>
    Sub CargarFacturasPendientesfiltros()
        Dim cliente_ws As WSwolkPV.FentabexToolsServiceClient

        cliente_ws = FentabexToolsServiceClientInstance.Instancia
        Try

            dgvFacturas.DataSource = dsGlobal.Tables(1)
            TotalCheckBoxesFacturas = dgvFacturas.RowCount
            TotalCheckedCheckBoxesFacturas = 0
            HeaderCheckBoxFacturas.Checked = False

            '' Asigna el alineamiento
            dgvFacturas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ''''      COLOR DE LAS LINEAS VARIABLE GLOBAL     '''
            dgvFacturas.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            dgvFacturas.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente_ws.Abort()
        Catch faultEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente_ws.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente_ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds table 2 of the filtered result to dtgNotas and resets its counters.
    ''' </summary>
    Sub CargarNotasCreditoPendientesfiltros()
        Dim cliente_ws As WSwolkPV.FentabexToolsServiceClient

        cliente_ws = FentabexToolsServiceClientInstance.Instancia
        Try

            dtgNotas.DataSource = dsGlobal.Tables(2)
            TotalCheckBoxesNotas = dtgNotas.RowCount
            TotalCheckedCheckBoxesNotas = 0
            HeaderCheckBoxNotas.Checked = False

            '' Asigna el alineamiento
            dtgNotas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ''''      COLOR DE LAS LINEAS VARIABLE GLOBAL     '''
            dtgNotas.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            dtgNotas.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente_ws.Abort()
        Catch faultEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente_ws.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente_ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds table 3 of the filtered result to dtgFacturasCompra and resets its counters.
    ''' </summary>
    Sub CargarFacturasCompraPendientesfiltros()
        Dim cliente_ws As WSwolkPV.FentabexToolsServiceClient

        cliente_ws = FentabexToolsServiceClientInstance.Instancia
        Try

            dtgFacturasCompra.DataSource = dsGlobal.Tables(3)
            TotalCheckBoxesFacturasCompra = dtgFacturasCompra.RowCount
            TotalCheckedCheckBoxesFacturasCompra = 0
            HeaderCheckBoxFacturasCompra.Checked = False

            '' Asigna el alineamiento
            dtgFacturasCompra.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgFacturasCompra.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ''''      COLOR DE LAS LINEAS VARIABLE GLOBAL     '''
            dtgFacturasCompra.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            dtgFacturasCompra.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente_ws.Abort()
        Catch faultEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente_ws.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente_ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds table 4 of the filtered result to dtgNotasDebito and resets its counters.
    ''' </summary>
    Sub CargarNotasDebitoPendientesfiltros()
        Dim cliente_ws As WSwolkPV.FentabexToolsServiceClient

        cliente_ws = FentabexToolsServiceClientInstance.Instancia
        Try

            dtgNotasDebito.DataSource = dsGlobal.Tables(4)
            TotalCheckBoxesNotasDebito = dtgNotasDebito.RowCount
            TotalCheckedCheckBoxesNotasDebito = 0
            HeaderCheckBoxNotasDebito.Checked = False

            '' Asigna el alineamiento
            dtgNotasDebito.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgNotasDebito.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ''''      COLOR DE LAS LINEAS VARIABLE GLOBAL     '''
            dtgNotasDebito.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            dtgNotasDebito.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente_ws.Abort()
        Catch faultEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente_ws.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente_ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Unfiltered reload of all five grids. The ticket load fetches the DataSet, and the count
    ''' check then guards the four table lookups. Example: if the fetch times out at form load,
    ''' dsGlobal is still the initial empty DataSet, Tables.Count is 0, and the sub exits. A failure
    ''' on a later reload leaves the previous five-table result, so the other grids rebind that
    ''' older data.
    ''' </summary>
    Sub ActualizarGrids()
        CargarTiquetesPendientes()
        If dsGlobal.Tables.Count < 5 Then Exit Sub
        CargarFacturasPendientes()
        CargarNotasCreditoPendientes()
        CargarFacturasCompraPendientes()
        CargarNotasDebitoPendientes()
    End Sub

    ''' <summary>
    ''' Filtered reload in the same fixed order; the ticket method must come first because it alone
    ''' fetches the data the others bind.
    ''' </summary>
    Sub ActualizarGridsfiltros()
        CargarTiquetesPendientesfiltros()
        CargarFacturasPendientesfiltros()
        CargarNotasCreditoPendientesfiltros()
        CargarFacturasCompraPendientesfiltros()
        CargarNotasDebitoPendientesfiltros()
    End Sub

    ''' <summary>
    ''' Sends one ConsultarEstadoDocumentoHacienda call per ticked row, grid by grid in the order
    ''' tickets, invoices, credit notes, purchase invoices, debit notes. Each call carries the row's
    ''' document id, a per-grid type constant, key and consecutive number, plus the client id, user
    ''' and time zone from VariablesLocales. The selection handlers disable this menu item while
    ''' more than 10 rows are ticked in total.
    ''' </summary>
    Private Sub ActualizarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualizarToolStripMenuItem.Click

        Dim cliente_ws As WSwolkPV.FentabexToolsServiceClient

        cliente_ws = FentabexToolsServiceClientInstance.Instancia
        Try
            For Each row As DataGridViewRow In dtgTiquetes.Rows
                ' CBool of a Nothing cell value is False, so a row whose box was never touched
                ' counts as unticked. Each grid uses its own column names with a suffix, such as
                ' chkBxSelectFacturas or id_documentoPVFacturas.
                If CBool(DirectCast(row.Cells("chkBxSelect"), DataGridViewCheckBoxCell).Value) Then
                    cliente_ws.ConsultarEstadoDocumentoHacienda(CStr(row.Cells("id_documentoPV").Value), ConstTiquete, CStr(row.Cells("clave").Value), CStr(row.Cells("num_consecutivo").Value), VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                End If
            Next

            ' Invoice rows use the ConstFactura type constant and the Facturas-suffixed columns.
            For Each row As DataGridViewRow In dgvFacturas.Rows
                If CBool(DirectCast(row.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value) Then
                    cliente_ws.ConsultarEstadoDocumentoHacienda(CStr(row.Cells("id_documentoPVFacturas").Value), ConstFactura, CStr(row.Cells("claveFacturas").Value), CStr(row.Cells("num_consecutivoFacturas").Value), VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                End If
            Next

            ' Credit note rows use ConstNotaCredito and the Notas-suffixed columns.
            For Each row As DataGridViewRow In dtgNotas.Rows
                If CBool(DirectCast(row.Cells("chkBxSelectNotas"), DataGridViewCheckBoxCell).Value) Then
                    cliente_ws.ConsultarEstadoDocumentoHacienda(CStr(row.Cells("id_documentoPVNotas").Value), ConstNotaCredito, CStr(row.Cells("claveNotas").Value), CStr(row.Cells("num_consecutivoNotas").Value), VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                End If
            Next

            ' Purchase invoice rows use ConstFacturaCompra and the FacturasCompra-suffixed
            ' columns.
            For Each row As DataGridViewRow In dtgFacturasCompra.Rows
                If CBool(DirectCast(row.Cells("chkBxSelectFacturasCompra"), DataGridViewCheckBoxCell).Value) Then
                    cliente_ws.ConsultarEstadoDocumentoHacienda(CStr(row.Cells("id_documentoPVFacturasCompra").Value), ConstFacturaCompra, CStr(row.Cells("claveFacturasCompra").Value), CStr(row.Cells("num_consecutivoFacturasCompra").Value), VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                End If
            Next

            ' Debit note rows use ConstNotaDebito and the NotasDebito-suffixed columns.
            For Each row As DataGridViewRow In dtgNotasDebito.Rows
                If CBool(DirectCast(row.Cells("chkBxSelectNotasDebito"), DataGridViewCheckBoxCell).Value) Then
                    cliente_ws.ConsultarEstadoDocumentoHacienda(CStr(row.Cells("id_documentoPVNotasDebito").Value), ConstNotaDebito, CStr(row.Cells("claveNotasDebito").Value), CStr(row.Cells("num_consecutivoNotasDebito").Value), VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                End If
            Next

            ' Reloads so the statuses returned by the service show up. The reload uses the
            ' unfiltered query, so a search done with btn_buscar is replaced by the full list, and
            ' the selection counters start again at 0.
            ActualizarGrids()
        Catch ex As Exception
            ' Any exception stops the remaining calls, shows its message and reloads the grids.
            ' Calls sent before the failure are not repeated.
            MsgBox("No se pudo completar la consulta de estado de los documentos: " & ex.Message)
            ActualizarGrids()
            Exit Sub
        End Try

    End Sub

    '*****************************************************************************************************************************************
    '************************        TIQUETES
    '*****************************************************************************************************************************************

    Private Sub frmDGTPendientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The header checkboxes are created before any AddHandler and before ActualizarGrids.
        ' AddHandler on a Nothing checkbox would throw, and every load method sets
        ' HeaderCheckBox...Checked.
        Call AddHeaderCheckBoxTickets()

        ' Each grid gets the same five handlers wired here with AddHandler rather than Handles
        ' clauses: header KeyUp and MouseClick, plus the grid's CellValueChanged,
        ' CurrentCellDirtyStateChanged and CellPainting.
        AddHandler HeaderCheckBoxTickets.KeyUp, AddressOf HeaderCheckBoxTickets_KeyUp
        AddHandler HeaderCheckBoxTickets.MouseClick, AddressOf HeaderCheckBoxTickets_MouseClick
        AddHandler dtgTiquetes.CellValueChanged, AddressOf dtgTiquetes_CellValueChanged
        AddHandler dtgTiquetes.CurrentCellDirtyStateChanged, AddressOf dtgTiquetes_CurrentCellDirtyStateChanged
        AddHandler dtgTiquetes.CellPainting, AddressOf dtgTiquetes_CellPainting

        Call AddHeaderCheckBoxFacturas()

        AddHandler HeaderCheckBoxFacturas.KeyUp, AddressOf HeaderCheckBoxFacturas_KeyUp
        AddHandler HeaderCheckBoxFacturas.MouseClick, AddressOf HeaderCheckBoxFacturas_MouseClick
        AddHandler dgvFacturas.CellValueChanged, AddressOf dgvFacturas_CellValueChanged
        AddHandler dgvFacturas.CurrentCellDirtyStateChanged, AddressOf dgvFacturas_CurrentCellDirtyStateChanged
        AddHandler dgvFacturas.CellPainting, AddressOf dgvFacturas_CellPainting

        Call AddHeaderCheckBoxNotas()
        AddHandler HeaderCheckBoxNotas.KeyUp, AddressOf HeaderCheckBoxNotas_KeyUp
        AddHandler HeaderCheckBoxNotas.MouseClick, AddressOf HeaderCheckBoxNotas_MouseClick
        AddHandler dtgNotas.CellValueChanged, AddressOf dtgNotas_CellValueChanged
        AddHandler dtgNotas.CurrentCellDirtyStateChanged, AddressOf dtgNotas_CurrentCellDirtyStateChanged
        AddHandler dtgNotas.CellPainting, AddressOf dtgNotas_CellPainting


        Call AddHeaderCheckBoxFacturasCompra()
        AddHandler HeaderCheckBoxFacturasCompra.KeyUp, AddressOf HeaderCheckBoxFacturasCompra_KeyUp
        AddHandler HeaderCheckBoxFacturasCompra.MouseClick, AddressOf HeaderCheckBoxFacturasCompra_MouseClick
        AddHandler dtgFacturasCompra.CellValueChanged, AddressOf dtgFacturasCompra_CellValueChanged
        AddHandler dtgFacturasCompra.CurrentCellDirtyStateChanged, AddressOf dtgFacturasCompra_CurrentCellDirtyStateChanged
        AddHandler dtgFacturasCompra.CellPainting, AddressOf dtgFacturasCompra_CellPainting

        Call AddHeaderCheckBoxNotasDebito()
        AddHandler HeaderCheckBoxNotasDebito.KeyUp, AddressOf HeaderCheckBoxNotasDebito_KeyUp
        AddHandler HeaderCheckBoxNotasDebito.MouseClick, AddressOf HeaderCheckBoxNotasDebito_MouseClick
        AddHandler dtgNotasDebito.CellValueChanged, AddressOf dtgNotasDebito_CellValueChanged
        AddHandler dtgNotasDebito.CurrentCellDirtyStateChanged, AddressOf dtgNotasDebito_CurrentCellDirtyStateChanged
        AddHandler dtgNotasDebito.CellPainting, AddressOf dtgNotasDebito_CellPainting


        ' The first load runs last, once every header checkbox and handler exists.
        ActualizarGrids()
    End Sub
#Region "CheckBoxes Tiquetes"
    ''' <summary>
    ''' Counts a tick the user makes on a row. While the header is writing every row the flag is
    ''' True and this handler does nothing. Without the flag, select-all over 8 rows would run 8
    ''' separate increments and 8 limit checks, each of which could show the limit message.
    ''' </summary>
    Private Sub dtgTiquetes_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        If Not IsHeaderCheckBoxClickedTickets Then
            ' Passes the changed cell as a checkbox cell; RowCheckBoxClickTiquetes returns early
            ' if it gets Nothing.
            RowCheckBoxClickTiquetes(DirectCast(dtgTiquetes(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' A checkbox edit stays uncommitted until the cell loses focus. Committing on the dirty-state
    ''' change makes CellValueChanged fire on the click itself, so the counter and the duration
    ''' label follow each tick at once.
    ''' </summary>
    Private Sub dtgTiquetes_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        If TypeOf dtgTiquetes.CurrentCell Is DataGridViewCheckBoxCell Then
            dtgTiquetes.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HeaderCheckBoxTickets_MouseClick(sender As Object, e As MouseEventArgs)
        ' Both the mouse and the Space key lead to the same select-all routine, which copies the
        ' header's Checked value to every row.
        HeaderCheckBoxClickTickets(DirectCast(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxTickets_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickTickets(DirectCast(sender, CheckBox))
        End If
    End Sub

    Private Sub dtgTiquetes_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        ' RowIndex -1 is the column header row and ColumnIndex 0 is the first column, where the
        ' selection checkbox sits. Moving the header checkbox each time that cell is painted keeps
        ' it over the cell after resizing or scrolling.
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            ResetHeaderCheckBoxLocationTiquetes(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    Private Sub AddHeaderCheckBoxTickets()
        HeaderCheckBoxTickets = New CheckBox()
        ' The checkbox is a fixed 15 by 15 pixels; ResetHeaderCheckBoxLocationTiquetes centers it
        ' using these dimensions.
        HeaderCheckBoxTickets.Size = New Size(15, 15)

        ' Added to the grid's own Controls, so its Location is in grid coordinates, the same space
        ' GetCellDisplayRectangle returns.
        dtgTiquetes.Controls.Add(HeaderCheckBoxTickets)
    End Sub

    ''' <summary>
    ''' Centers the checkbox in the header cell, shifted one pixel right and down. The / operator
    ''' gives a Double, which is rounded to an Integer with banker's rounding. For a cell at X 0
    ''' that is 50 wide, (50 - 15) / 2 + 1 = 18.5, stored as 18; a height of 22 gives 4.5, stored as
    ''' 4.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationTiquetes(ColumnIndex As Integer, RowIndex As Integer)
        ' Passing True clips the rectangle to the visible part of the cell, so a partly scrolled
        ' header gives a smaller rectangle.
        Dim oRectangle As Rectangle = dtgTiquetes.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)
        Dim oPoint As New Point()
        oPoint.X = oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxTickets.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxTickets.Height) / 2 + 1
        HeaderCheckBoxTickets.Location = oPoint
    End Sub

    ''' <summary>
    ''' Select-all for tickets. It writes the header state into every chkBxSelect cell while the
    ''' flag suppresses per-row counting, then sets the count directly to the row total or 0. The
    ''' header is not re-synced afterwards because it is the control that changed.
    ''' </summary>
    Private Sub HeaderCheckBoxClickTickets(HCheckBox As CheckBox)
        IsHeaderCheckBoxClickedTickets = True

        For Each Row As DataGridViewRow In dtgTiquetes.Rows
            DirectCast(Row.Cells("chkBxSelect"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        ' RefreshEdit reloads the current cell from its value, so a checkbox cell still in edit
        ' mode shows the new state instead of its pending edit.
        dtgTiquetes.RefreshEdit()
        TotalCheckedCheckBoxesTickets = If(HCheckBox.Checked, TotalCheckBoxesTickets, 0)
        IsHeaderCheckBoxClickedTickets = False
        Dim TotalDocumentos As Integer
        ' The 10-document cap applies to the sum over all five grids. Example: 6 tickets and 5
        ' invoices give 11, so the menu item is disabled and the message shown; unticking one
        ' brings the total to 10 and enables it again.
        TotalDocumentos = TotalCheckedCheckBoxesFacturas + TotalCheckedCheckBoxesNotas + TotalCheckedCheckBoxesTickets + TotalCheckedCheckBoxesFacturasCompra + TotalCheckedCheckBoxesNotasDebito
        If (TotalDocumentos > 10) Then
            Me.ActualizarToolStripMenuItem.Enabled = False
            MsgBox("Solo se pueden seleccionar 10 documentos para enviar como máximo!")
        Else

            Me.ActualizarToolStripMenuItem.Enabled = True
            ' Estimates 12 seconds per document and passes the seconds to
            ' ConvertirSegundosAMinutos; for example, 10 documents give 120. The label is only
            ' updated in this branch, so above the cap it keeps the previous estimate.
            Me.lblDuracionEjecucion.Text = String.Format("{0}", ConvertirSegundosAMinutos(TotalDocumentos * 12))
        End If
    End Sub

    ''' <summary>
    ''' Adjusts the ticket count for one toggled row, then reapplies the cap and syncs the header.
    ''' The count rises only when the cell is ticked and below the row total. The ElseIf branch is
    ''' taken in every other case and lowers the count while it is above 0, so the count stays
    ''' between 0 and TotalCheckBoxesTickets.
    ''' </summary>
    Private Sub RowCheckBoxClickTiquetes(RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox Is Nothing Then
            Exit Sub
        End If

        If CBool(RCheckBox.Value) AndAlso TotalCheckedCheckBoxesTickets < TotalCheckBoxesTickets Then
            TotalCheckedCheckBoxesTickets += 1
        ElseIf TotalCheckedCheckBoxesTickets > 0 Then
            TotalCheckedCheckBoxesTickets -= 1
        End If

        Dim TotalDocumentos As Integer
        TotalDocumentos = TotalCheckedCheckBoxesFacturas + TotalCheckedCheckBoxesNotas + TotalCheckedCheckBoxesTickets + TotalCheckedCheckBoxesFacturasCompra + TotalCheckedCheckBoxesNotasDebito
        ' The cap check runs after every single row tick as well, so the message can appear on the
        ' eleventh tick across any mix of grids.
        If (TotalDocumentos > 10) Then
            Me.ActualizarToolStripMenuItem.Enabled = False
            MsgBox("Solo se pueden seleccionar 10 documentos para enviar como máximo!")
        Else

            Me.ActualizarToolStripMenuItem.Enabled = True
            Me.lblDuracionEjecucion.Text = String.Format("{0}", ConvertirSegundosAMinutos(TotalDocumentos * 12))
        End If

        ' The header mirrors the rows: it is unticked while fewer than all rows are ticked and
        ' ticked once the count equals the total. Example: with 3 rows, ticking the third makes
        ' the count 3 and ticks the header. Setting Checked here raises neither MouseClick nor
        ' KeyUp, so select-all does not run.
        If TotalCheckedCheckBoxesTickets < TotalCheckBoxesTickets Then
            HeaderCheckBoxTickets.Checked = False
        ElseIf TotalCheckedCheckBoxesTickets = TotalCheckBoxesTickets Then
            HeaderCheckBoxTickets.Checked = True
        End If
    End Sub
#End Region


    '*****************************************************************************************************************************************
    '************************        FACTURAS
    '*****************************************************************************************************************************************

#Region "CheckBoxes Facturas"
    ''' <summary>
    ''' Invoice version of the row tick handler; it is skipped while the invoice header writes all
    ''' rows.
    ''' </summary>
    Private Sub dgvFacturas_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        If Not IsHeaderCheckBoxClickedFacturas Then
            RowCheckBoxClickFacturas(DirectCast(dgvFacturas(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' Commits the checkbox edit immediately so CellValueChanged fires on the click, as in the
    ''' ticket grid.
    ''' </summary>
    Private Sub dgvFacturas_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        If TypeOf dgvFacturas.CurrentCell Is DataGridViewCheckBoxCell Then
            dgvFacturas.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' The mouse click on the invoice header runs select-all for the invoice grid.
    ''' </summary>
    Private Sub HeaderCheckBoxFacturas_MouseClick(sender As Object, e As MouseEventArgs)
        HeaderCheckBoxClickFacturas(DirectCast(sender, CheckBox))
    End Sub

    ''' <summary>
    ''' The Space key on the invoice header does the same, giving keyboard users select-all.
    ''' </summary>
    Private Sub HeaderCheckBoxFacturas_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickFacturas(DirectCast(sender, CheckBox))
        End If
    End Sub

    Private Sub dgvFacturas_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        ' Keeps the invoice header checkbox over the first header cell each time that cell is
        ' painted.
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            ResetHeaderCheckBoxLocationFacturas(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Creates the 15 by 15 invoice header checkbox as a child of dgvFacturas, so its position uses
    ''' grid coordinates.
    ''' </summary>
    Private Sub AddHeaderCheckBoxFacturas()
        HeaderCheckBoxFacturas = New CheckBox()
        HeaderCheckBoxFacturas.Size = New Size(15, 15)

        dgvFacturas.Controls.Add(HeaderCheckBoxFacturas)
    End Sub

    ''' <summary>
    ''' Same centering arithmetic as for tickets, including the Integer rounding of the / result.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationFacturas(ColumnIndex As Integer, RowIndex As Integer)
        Dim oRectangle As Rectangle = dgvFacturas.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)
        Dim oPoint As New Point()
        oPoint.X = oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxFacturas.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxFacturas.Height) / 2 + 1
        HeaderCheckBoxFacturas.Location = oPoint
    End Sub

    ''' <summary>
    ''' Select-all for invoices. It writes chkBxSelectFacturas on every row under the suppressing
    ''' flag, then sets the invoice count to the full total or 0.
    ''' </summary>
    Private Sub HeaderCheckBoxClickFacturas(HCheckBox As CheckBox)
        IsHeaderCheckBoxClickedFacturas = True

        For Each Row As DataGridViewRow In dgvFacturas.Rows
            DirectCast(Row.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        dgvFacturas.RefreshEdit()
        ' The count is set directly instead of being accumulated, because the flag stopped the
        ' per-row handler from counting each row.
        TotalCheckedCheckBoxesFacturas = If(HCheckBox.Checked, TotalCheckBoxesFacturas, 0)
        IsHeaderCheckBoxClickedFacturas = False
        Dim TotalDocumentos As Integer
        ' The combined total over all five grids decides the cap, as in the other handlers.
        TotalDocumentos = TotalCheckedCheckBoxesFacturas + TotalCheckedCheckBoxesNotas + TotalCheckedCheckBoxesTickets + TotalCheckedCheckBoxesFacturasCompra + TotalCheckedCheckBoxesNotasDebito

        If (TotalDocumentos > 10) Then
            Me.ActualizarToolStripMenuItem.Enabled = False
            MsgBox("Solo se pueden seleccionar 10 documentos para enviar como máximo!")
        Else

            Me.ActualizarToolStripMenuItem.Enabled = True
            ' 12 seconds per selected document; for example, 3 documents give 36 seconds before
            ' conversion.
            Me.lblDuracionEjecucion.Text = String.Format("{0}", ConvertirSegundosAMinutos(TotalDocumentos * 12))
        End If
    End Sub

    ''' <summary>
    ''' Adjusts the invoice count for one toggled row, keeping it between 0 and
    ''' TotalCheckBoxesFacturas, then applies the shared cap.
    ''' </summary>
    Private Sub RowCheckBoxClickFacturas(RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox Is Nothing Then
            Exit Sub
        End If

        If CBool(RCheckBox.Value) AndAlso TotalCheckedCheckBoxesFacturas < TotalCheckBoxesFacturas Then
            TotalCheckedCheckBoxesFacturas += 1
        ElseIf TotalCheckedCheckBoxesFacturas > 0 Then
            TotalCheckedCheckBoxesFacturas -= 1
        End If

        Dim TotalDocumentos As Integer
        TotalDocumentos = TotalCheckedCheckBoxesFacturas + TotalCheckedCheckBoxesNotas + TotalCheckedCheckBoxesTickets + TotalCheckedCheckBoxesFacturasCompra + TotalCheckedCheckBoxesNotasDebito
        If (TotalDocumentos > 10) Then
            Me.ActualizarToolStripMenuItem.Enabled = False
            MsgBox("Solo se pueden seleccionar 10 documentos para enviar como máximo!")
        Else

            Me.ActualizarToolStripMenuItem.Enabled = True
            Me.lblDuracionEjecucion.Text = String.Format("{0}", ConvertirSegundosAMinutos(TotalDocumentos * 12))
        End If
        ' Ticks the invoice header only when every invoice row is ticked.
        If TotalCheckedCheckBoxesFacturas < TotalCheckBoxesFacturas Then
            HeaderCheckBoxFacturas.Checked = False
        ElseIf TotalCheckedCheckBoxesFacturas = TotalCheckBoxesFacturas Then
            HeaderCheckBoxFacturas.Checked = True
        End If
    End Sub
#End Region


    '*****************************************************************************************************************************************
    '************************        NOTAS DE CREDITO
    '*****************************************************************************************************************************************

#Region "CheckBoxes Notas de Crédito"
    ''' <summary>
    ''' Credit note row tick handler; it does nothing while the credit note header is writing all
    ''' rows.
    ''' </summary>
    Private Sub dtgNotas_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        If Not IsHeaderCheckBoxClickedNotas Then
            RowCheckBoxClickNotas(DirectCast(dtgNotas(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' An immediate commit makes each credit note tick raise CellValueChanged straight away.
    ''' </summary>
    Private Sub dtgNotas_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        If TypeOf dtgNotas.CurrentCell Is DataGridViewCheckBoxCell Then
            dtgNotas.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Credit note header clicks run HeaderCheckBoxClickNotas.
    ''' </summary>
    Private Sub HeaderCheckBoxNotas_MouseClick(sender As Object, e As MouseEventArgs)
        HeaderCheckBoxClickNotas(DirectCast(sender, CheckBox))
    End Sub

    ''' <summary>
    ''' The Space key on the credit note header also runs select-all.
    ''' </summary>
    Private Sub HeaderCheckBoxNotas_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickNotas(DirectCast(sender, CheckBox))
        End If
    End Sub

    Private Sub dtgNotas_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        ' Repositions the credit note header checkbox whenever the first column's header cell is
        ' painted.
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            ResetHeaderCheckBoxLocationNotas(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Creates the credit note header checkbox inside dtgNotas.
    ''' </summary>
    Private Sub AddHeaderCheckBoxNotas()
        HeaderCheckBoxNotas = New CheckBox()
        HeaderCheckBoxNotas.Size = New Size(15, 15)

        dtgNotas.Controls.Add(HeaderCheckBoxNotas)
    End Sub

    ''' <summary>
    ''' Centers the checkbox within the visible header cell; see the ticket version for a worked
    ''' example.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationNotas(ColumnIndex As Integer, RowIndex As Integer)
        Dim oRectangle As Rectangle = dtgNotas.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)
        Dim oPoint As New Point()
        oPoint.X = oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxNotas.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxNotas.Height) / 2 + 1
        HeaderCheckBoxNotas.Location = oPoint
    End Sub

    ''' <summary>
    ''' Select-all for credit notes through the chkBxSelectNotas column, followed by the shared cap
    ''' check.
    ''' </summary>
    Private Sub HeaderCheckBoxClickNotas(HCheckBox As CheckBox)
        IsHeaderCheckBoxClickedNotas = True

        For Each Row As DataGridViewRow In dtgNotas.Rows
            DirectCast(Row.Cells("chkBxSelectNotas"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        dtgNotas.RefreshEdit()
        ' Sets the credit note count to all rows or none, matching the value just written to every
        ' row.
        TotalCheckedCheckBoxesNotas = If(HCheckBox.Checked, TotalCheckBoxesNotas, 0)
        IsHeaderCheckBoxClickedNotas = False
        Dim TotalDocumentos As Integer
        TotalDocumentos = TotalCheckedCheckBoxesFacturas + TotalCheckedCheckBoxesNotas + TotalCheckedCheckBoxesTickets + TotalCheckedCheckBoxesFacturasCompra + TotalCheckedCheckBoxesNotasDebito

        If (TotalDocumentos > 10) Then
            Me.ActualizarToolStripMenuItem.Enabled = False
            MsgBox("Solo se pueden seleccionar 10 documentos para enviar como máximo!")
        Else

            Me.ActualizarToolStripMenuItem.Enabled = True
            Me.lblDuracionEjecucion.Text = String.Format("{0}", ConvertirSegundosAMinutos(TotalDocumentos * 12))
        End If
    End Sub

    ''' <summary>
    ''' Adjusts the credit note count for one row, applies the cap over all grids and syncs the
    ''' header.
    ''' </summary>
    Private Sub RowCheckBoxClickNotas(RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox Is Nothing Then
            Exit Sub
        End If

        If CBool(RCheckBox.Value) AndAlso TotalCheckedCheckBoxesNotas < TotalCheckBoxesNotas Then
            TotalCheckedCheckBoxesNotas += 1
        ElseIf TotalCheckedCheckBoxesNotas > 0 Then
            TotalCheckedCheckBoxesNotas -= 1
        End If
        Dim TotalDocumentos As Integer
        TotalDocumentos = TotalCheckedCheckBoxesFacturas + TotalCheckedCheckBoxesNotas + TotalCheckedCheckBoxesTickets + TotalCheckedCheckBoxesFacturasCompra + TotalCheckedCheckBoxesNotasDebito

        If (TotalDocumentos > 10) Then
            Me.ActualizarToolStripMenuItem.Enabled = False
            MsgBox("Solo se pueden seleccionar 10 documentos para enviar como máximo!")
        Else

            Me.ActualizarToolStripMenuItem.Enabled = True
            Me.lblDuracionEjecucion.Text = String.Format("{0}", ConvertirSegundosAMinutos(TotalDocumentos * 12))
        End If
        ' The credit note header is ticked only when its count equals the row total.
        If TotalCheckedCheckBoxesNotas < TotalCheckBoxesNotas Then
            HeaderCheckBoxNotas.Checked = False
        ElseIf TotalCheckedCheckBoxesNotas = TotalCheckBoxesNotas Then
            HeaderCheckBoxNotas.Checked = True
        End If
    End Sub
#End Region


    '*****************************************************************************************************************************************
    '************************        FACTURAS de COMPRA
    '*****************************************************************************************************************************************

#Region "CheckBoxes Facturas de compra"
    ''' <summary>
    ''' Purchase invoice row tick handler; it does nothing while that grid's header is writing all
    ''' rows.
    ''' </summary>
    Private Sub dtgFacturasCompra_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        If Not IsHeaderCheckBoxClickedFacturasCompra Then
            RowCheckBoxClickFacturasCompra(DirectCast(dtgFacturasCompra(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' An immediate commit so that purchase invoice ticks are counted on the click.
    ''' </summary>
    Private Sub dtgFacturasCompra_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        If TypeOf dtgFacturasCompra.CurrentCell Is DataGridViewCheckBoxCell Then
            dtgFacturasCompra.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Purchase invoice header clicks run HeaderCheckBoxClickFacturasCompra.
    ''' </summary>
    Private Sub HeaderCheckBoxFacturasCompra_MouseClick(sender As Object, e As MouseEventArgs)
        HeaderCheckBoxClickFacturasCompra(DirectCast(sender, CheckBox))
    End Sub

    ''' <summary>
    ''' The Space key on the purchase invoice header also runs select-all.
    ''' </summary>
    Private Sub HeaderCheckBoxFacturasCompra_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickFacturasCompra(DirectCast(sender, CheckBox))
        End If
    End Sub

    Private Sub dtgFacturasCompra_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        ' Repositions the purchase invoice header checkbox whenever the first header cell is
        ' painted.
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            ResetHeaderCheckBoxLocationFacturasCompra(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Creates the purchase invoice header checkbox as a child of dtgFacturasCompra.
    ''' </summary>
    Private Sub AddHeaderCheckBoxFacturasCompra()
        HeaderCheckBoxFacturasCompra = New CheckBox()
        HeaderCheckBoxFacturasCompra.Size = New Size(15, 15)

        dtgFacturasCompra.Controls.Add(HeaderCheckBoxFacturasCompra)
    End Sub

    ''' <summary>
    ''' Same centering and rounding as the other grids.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationFacturasCompra(ColumnIndex As Integer, RowIndex As Integer)
        Dim oRectangle As Rectangle = dtgFacturasCompra.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)
        Dim oPoint As New Point()
        oPoint.X = oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxFacturasCompra.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxFacturasCompra.Height) / 2 + 1
        HeaderCheckBoxFacturasCompra.Location = oPoint
    End Sub

    ''' <summary>
    ''' Select-all for purchase invoices through the chkBxSelectFacturasCompra column.
    ''' </summary>
    Private Sub HeaderCheckBoxClickFacturasCompra(HCheckBox As CheckBox)
        IsHeaderCheckBoxClickedFacturasCompra = True

        For Each Row As DataGridViewRow In dtgFacturasCompra.Rows
            DirectCast(Row.Cells("chkBxSelectFacturasCompra"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        dtgFacturasCompra.RefreshEdit()
        ' The count becomes the full row total or 0 to match the header state.
        TotalCheckedCheckBoxesFacturasCompra = If(HCheckBox.Checked, TotalCheckBoxesFacturasCompra, 0)
        IsHeaderCheckBoxClickedFacturasCompra = False

        Dim TotalDocumentos As Integer
        TotalDocumentos = TotalCheckedCheckBoxesFacturas + TotalCheckedCheckBoxesNotas + TotalCheckedCheckBoxesTickets + TotalCheckedCheckBoxesFacturasCompra + TotalCheckedCheckBoxesNotasDebito
        If (TotalDocumentos > 10) Then
            Me.ActualizarToolStripMenuItem.Enabled = False
            MsgBox("Solo se pueden seleccionar 10 documentos para enviar como máximo!")
        Else

            Me.ActualizarToolStripMenuItem.Enabled = True
            Me.lblDuracionEjecucion.Text = String.Format("{0}", ConvertirSegundosAMinutos(TotalDocumentos * 12))
        End If
    End Sub

    ''' <summary>
    ''' Adjusts the purchase invoice count for one toggled row, then applies the cap and syncs the
    ''' header.
    ''' </summary>
    Private Sub RowCheckBoxClickFacturasCompra(RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox Is Nothing Then
            Exit Sub
        End If

        If CBool(RCheckBox.Value) AndAlso TotalCheckedCheckBoxesFacturasCompra < TotalCheckBoxesFacturasCompra Then
            TotalCheckedCheckBoxesFacturasCompra += 1
        ElseIf TotalCheckedCheckBoxesFacturasCompra > 0 Then
            TotalCheckedCheckBoxesFacturasCompra -= 1
        End If

        Dim TotalDocumentos As Integer
        TotalDocumentos = TotalCheckedCheckBoxesFacturas + TotalCheckedCheckBoxesNotas + TotalCheckedCheckBoxesTickets + TotalCheckedCheckBoxesFacturasCompra + TotalCheckedCheckBoxesNotasDebito
        If (TotalDocumentos > 10) Then
            Me.ActualizarToolStripMenuItem.Enabled = False
            MsgBox("Solo se pueden seleccionar 10 documentos para enviar como máximo!")
        Else

            Me.ActualizarToolStripMenuItem.Enabled = True
            Me.lblDuracionEjecucion.Text = String.Format("{0}", ConvertirSegundosAMinutos(TotalDocumentos * 12))
        End If

        ' The purchase invoice header is ticked only when all of its rows are counted as ticked.
        If TotalCheckedCheckBoxesFacturasCompra < TotalCheckBoxesFacturasCompra Then
            HeaderCheckBoxFacturasCompra.Checked = False
        ElseIf TotalCheckedCheckBoxesFacturasCompra = TotalCheckBoxesFacturasCompra Then
            HeaderCheckBoxFacturasCompra.Checked = True
        End If
    End Sub
#End Region


    '*****************************************************************************************************************************************
    '************************        NOTAS DE DEBITO
    '*****************************************************************************************************************************************

#Region "CheckBoxes Notas de Débito"
    ''' <summary>
    ''' Debit note row tick handler; it does nothing while the debit note header is writing all
    ''' rows.
    ''' </summary>
    Private Sub dtgNotasDebito_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        If Not IsHeaderCheckBoxClickedNotasDebito Then
            RowCheckBoxClickNotasDebito(DirectCast(dtgNotasDebito(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' An immediate commit so that debit note ticks are counted on the click.
    ''' </summary>
    Private Sub dtgNotasDebito_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        If TypeOf dtgNotasDebito.CurrentCell Is DataGridViewCheckBoxCell Then
            dtgNotasDebito.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Debit note header clicks run HeaderCheckBoxClickNotasDebito.
    ''' </summary>
    Private Sub HeaderCheckBoxNotasDebito_MouseClick(sender As Object, e As MouseEventArgs)
        HeaderCheckBoxClickNotasDebito(DirectCast(sender, CheckBox))
    End Sub

    ''' <summary>
    ''' The Space key on the debit note header also runs select-all.
    ''' </summary>
    Private Sub HeaderCheckBoxNotasDebito_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickNotasDebito(DirectCast(sender, CheckBox))
        End If
    End Sub

    Private Sub dtgNotasDebito_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        ' Repositions the debit note header checkbox whenever the first header cell is painted.
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            ResetHeaderCheckBoxLocationNotasDebito(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Creates the debit note header checkbox as a child of dtgNotasDebito.
    ''' </summary>
    Private Sub AddHeaderCheckBoxNotasDebito()
        HeaderCheckBoxNotasDebito = New CheckBox()
        HeaderCheckBoxNotasDebito.Size = New Size(15, 15)

        dtgNotasDebito.Controls.Add(HeaderCheckBoxNotasDebito)
    End Sub

    ''' <summary>
    ''' Same centering and rounding as the other grids.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationNotasDebito(ColumnIndex As Integer, RowIndex As Integer)
        Dim oRectangle As Rectangle = dtgNotasDebito.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)
        Dim oPoint As New Point()
        oPoint.X = oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxNotasDebito.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxNotasDebito.Height) / 2 + 1
        HeaderCheckBoxNotasDebito.Location = oPoint
    End Sub

    ''' <summary>
    ''' Select-all for debit notes through the chkBxSelectNotasDebito column, followed by the shared
    ''' cap check.
    ''' </summary>
    Private Sub HeaderCheckBoxClickNotasDebito(HCheckBox As CheckBox)
        IsHeaderCheckBoxClickedNotasDebito = True

        For Each Row As DataGridViewRow In dtgNotasDebito.Rows
            DirectCast(Row.Cells("chkBxSelectNotasDebito"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        dtgNotasDebito.RefreshEdit()
        ' Sets the debit note count to all rows or none.
        TotalCheckedCheckBoxesNotasDebito = If(HCheckBox.Checked, TotalCheckBoxesNotasDebito, 0)
        IsHeaderCheckBoxClickedNotasDebito = False

        Dim TotalDocumentos As Integer
        TotalDocumentos = TotalCheckedCheckBoxesFacturas + TotalCheckedCheckBoxesNotas + TotalCheckedCheckBoxesTickets + TotalCheckedCheckBoxesFacturasCompra + TotalCheckedCheckBoxesNotasDebito
        If (TotalDocumentos > 10) Then
            Me.ActualizarToolStripMenuItem.Enabled = False
            MsgBox("Solo se pueden seleccionar 10 documentos para enviar como máximo!")
        Else

            Me.ActualizarToolStripMenuItem.Enabled = True
            Me.lblDuracionEjecucion.Text = String.Format("{0}", ConvertirSegundosAMinutos(TotalDocumentos * 12))
        End If
    End Sub

    ''' <summary>
    ''' Adjusts the debit note count for one toggled row, then applies the cap and syncs the header.
    ''' </summary>
    Private Sub RowCheckBoxClickNotasDebito(RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox Is Nothing Then
            Exit Sub
        End If

        If CBool(RCheckBox.Value) AndAlso TotalCheckedCheckBoxesNotasDebito < TotalCheckBoxesNotasDebito Then
            TotalCheckedCheckBoxesNotasDebito += 1
        ElseIf TotalCheckedCheckBoxesNotasDebito > 0 Then
            TotalCheckedCheckBoxesNotasDebito -= 1
        End If

        Dim TotalDocumentos As Integer
        TotalDocumentos = TotalCheckedCheckBoxesFacturas + TotalCheckedCheckBoxesNotas + TotalCheckedCheckBoxesTickets + TotalCheckedCheckBoxesFacturasCompra + TotalCheckedCheckBoxesNotasDebito
        If (TotalDocumentos > 10) Then
            Me.ActualizarToolStripMenuItem.Enabled = False
            MsgBox("Solo se pueden seleccionar 10 documentos para enviar como máximo!")
        Else

            Me.ActualizarToolStripMenuItem.Enabled = True
            Me.lblDuracionEjecucion.Text = String.Format("{0}", ConvertirSegundosAMinutos(TotalDocumentos * 12))
        End If

        ' The debit note header is ticked only when every debit note row is ticked.
        If TotalCheckedCheckBoxesNotasDebito < TotalCheckBoxesNotasDebito Then
            HeaderCheckBoxNotasDebito.Checked = False
        ElseIf TotalCheckedCheckBoxesNotasDebito = TotalCheckBoxesNotasDebito Then
            HeaderCheckBoxNotasDebito.Checked = True
        End If
    End Sub
#End Region


    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click

        ' Runs the filtered reload with the current date range and text box values.
        ActualizarGridsfiltros()
    End Sub

    Private Sub frmDGTPendientes_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Keyboard shortcuts: F1 searches, and F3 to F7 export tickets, invoices, credit notes,
        ' debit notes and purchase invoices, in that order (F6 is debit notes, F7 purchase
        ' invoices). Escape closes the form. The button handlers are called directly and receive
        ' the key event as their EventArgs.
        Select Case e.KeyCode
            Case Keys.F1
                btn_buscar_Click(sender, e)
            Case Keys.F3
                brn_export_tickets_Click(sender, e)
            Case Keys.F4
                btn_export_fact_Click(sender, e)
            Case Keys.F5
                btn_exportNC_Click(sender, e)
            Case Keys.F6
                btn_exportND_Click(sender, e)
            Case Keys.F7
                btn_exportFacturasCompra_Click(sender, e)
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub brn_export_tickets_Click(sender As Object, e As EventArgs) Handles brn_export_tickets.Click
        ' Passes the ticket grid to DATAGRIDVIEW_TO_EXCEL; the same routine serves all five export
        ' buttons.
        DATAGRIDVIEW_TO_EXCEL(dtgTiquetes)

    End Sub

    Private Sub btn_export_fact_Click(sender As Object, e As EventArgs) Handles btn_export_fact.Click
        ' Exports the invoice grid; it is also reached with F4.
        DATAGRIDVIEW_TO_EXCEL(dgvFacturas)
    End Sub

    Private Sub btn_exportNC_Click(sender As Object, e As EventArgs) Handles btn_exportNC.Click
        ' Exports the credit note grid; it is also reached with F5.
        DATAGRIDVIEW_TO_EXCEL(dtgNotas)
    End Sub

    Private Sub btn_exportFacturasCompra_Click(sender As Object, e As EventArgs) Handles btn_exportFacturasCompra.Click
        ' Exports the purchase invoice grid; it is also reached with F7.
        DATAGRIDVIEW_TO_EXCEL(dtgFacturasCompra)
    End Sub

    Private Sub btn_exportND_Click(sender As Object, e As EventArgs) Handles btn_exportND.Click
        ' Exports the debit note grid; it is also reached with F6.
        DATAGRIDVIEW_TO_EXCEL(dtgNotasDebito)
    End Sub
End Class
