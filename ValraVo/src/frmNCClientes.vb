' Lists a client's documents that have no credit note or cancellation, and lets the user filter
' them by date range, sale condition, currency and product code text. The grid, sale-condition
' combo and currency combo are filled from the web service client in VariablesLocales and
' FentabexToolsServiceClientInstance. Both lookup lists are cached in VariablesLocales datasets,
' so only the first successful load calls the service. On load the unfiltered grid is fetched
' first, then both combos. Any timeout, fault or communication error shows a message, hides the
' form and aborts the service client.
Imports System.ServiceModel

Public Class frmNCClientes
    ''' <summary>
    ''' Hides rather than closes, so this instance and its grid contents stay in memory.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub
    Public Sub CargarCondicionVenta()
        ' An empty cached DataSet means no earlier load succeeded. The cache is assigned only
        ' after the service call returns, so a failed call leaves it empty and the next call
        ' retries.
        If VariablesLocales.CondicionVentas.Tables.Count = 0 Then
            Dim servicio = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim instancia = FentabexToolsServiceClientInstance.Instancia
                Dim dataSet As New DataSet
                dataSet = instancia.SelectCondicionVentas
                VariablesLocales.CondicionVentas = dataSet
                ' The first returned table must have the condicion_venta and id_condicion_venta
                ' columns named below, or the bindings fail.
                CBCondicionVenta.DataSource = dataSet.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                CBCondicionVenta.ValueMember = "id_condicion_venta"
            Catch ex As TimeoutException
                ' On each failure the combo stays unbound, so its SelectedValue remains Nothing
                ' and the search handlers skip their query.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ' Abort is called on the client taken before the Try, which drops the channel at
                ' once instead of closing it gracefully.
                servicio.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                servicio.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                servicio.Abort()
            End Try
        Else
            ' Cache hit: rebinds the stored first table without calling the service.
            CBCondicionVenta.DataSource = VariablesLocales.CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub

    Public Sub CargarMonedas()
        ' Same cache-or-fetch pattern as CargarCondicionVenta, using VariablesLocales.Monedas and
        ' the nombre_moneda and id_moneda columns.
        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim servicio = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim instancia = FentabexToolsServiceClientInstance.Instancia
                Dim dataSet As New DataSet
                dataSet = instancia.SelectMonedas
                VariablesLocales.Monedas = dataSet
                CbMoneda.DataSource = dataSet.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                servicio.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                servicio.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                servicio.Abort()
            End Try
        Else
            CbMoneda.DataSource = VariablesLocales.Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Passes the grid with its current contents, filtered or unfiltered, to the shared helper.
        VariablesLocales.DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    ''' <summary>
    ''' Unfiltered load for one client. The service returns a DataTable here, while the filtered
    ''' call returns a DataSet.
    ''' </summary>
    Public Sub CargarGrid(id_cliente_ws As Integer)
        Dim servicio = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim instancia = FentabexToolsServiceClientInstance.Instancia
            Dim datatable As New DataTable

            datatable = instancia.SelectDocumentosSinNotaCreditoAnulacion(id_cliente_ws)

            DGVEntradaSalida.DataSource = datatable
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' All filter values arrive as text. An empty FiltroCodiPro is still sent, and the service
    ''' decides how to handle it.
    ''' </summary>
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)
        Dim servicio = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim instancia = FentabexToolsServiceClientInstance.Instancia
            Dim dataSet As New DataSet

            dataSet = instancia.SelectDocumentosSinNotaCreditoAnulacionFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)

            ' Replacing DataSource discards the previous rows and any current selection.
            DGVEntradaSalida.DataSource = dataSet.Tables(0)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' The grid loads before the combos, so a service failure there hides the form before the combo
    ''' loads run.
    ''' </summary>
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(VariablesLocales.id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' SelectedValue is Nothing when a combo failed to load, and the search is then skipped. Dates
        ' are sent as day/month/four-digit-year text, which the service has to parse in that
        ' order.
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString(), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
    End Sub

    ''' <summary>
    ''' Every keystroke runs a full filtered service query, with the same guard as the search
    ''' button.
    ''' </summary>
    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString(), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        ' With no rows there is no current cell, so the dialog is not opened.
        If DGVEntradaSalida.RowCount <> 0 Then
            ' Uses the row of the focused cell, which can differ from a highlighted multi-row
            ' selection.
            Dim numeroFilaSeleccionada As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim fila As DataGridViewRow = DGVEntradaSalida.Rows(numeroFilaSeleccionada)
            Dim frm As New frmNCCliente
            ' The first five grid columns must come in the order CargarEditar expects: an integer
            ' id followed by four text values. CStr turns a Nothing cell into Nothing rather than
            ' failing.
            frm.CargarEditar(CInt(fila.Cells(0).Value), CStr(fila.Cells(1).Value), CStr(fila.Cells(2).Value), CStr(fila.Cells(3).Value), CStr(fila.Cells(4).Value))
            ' ShowDialog blocks until the edit form closes, so the reload below sees its changes.
            frm.ShowDialog()
            ' Reloads unfiltered, so any filter the user had applied is dropped after viewing a
            ' document.
            CargarGrid(VariablesLocales.id_cliente_ws)
        End If
    End Sub
End Class
