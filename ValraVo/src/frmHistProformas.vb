''' <summary>
''' Shows a client's proforma history in a grid, loaded from the web service for the module-level
''' id_cliente_ws and Usuario, and lets the user narrow it by date range, sale condition, currency
''' and product code. On load the unfiltered grid is fetched first, then the two filter combos are
''' bound from DataSets cached in the shared CondicionVentas and Monedas fields. Any filter change
''' calls CargarGridFiltro with the combo values as strings. Every service call handles timeout,
''' fault and communication errors by showing a message, hiding the form and aborting the shared
''' proxy from FentabexToolsServiceClientInstance.Instancia.
''' </summary>
Public Class frmHistProformas

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hide keeps this instance alive, so Load does not fire again if the same instance is
        ' shown later, and the grid keeps its last contents.
        Hide()
    End Sub

    Sub CargarCondicionVenta()

        ' A DataSet with no tables means the lookup has not been fetched yet. After one successful
        ' call the cached first table is rebound with no further service round trip.
        If (CondicionVentas.Tables.Count = 0) Then
            Dim serviceProxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim serviceProxy2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim NewDataSet As DataSet = New DataSet()
                NewDataSet = serviceProxy2.SelectCondicionVentas()
                ' The cache is filled before the first table is read, so the DataSet is stored
                ' even if the bind below fails.
                CondicionVentas = NewDataSet
                CBCondicionVenta.DataSource = NewDataSet.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                ' ValueMember makes SelectedValue the id, which is what the filter call sends as
                ' text.
                CBCondicionVenta.ValueMember = "id_condicion_venta"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Hide()
                ' Only these three exception types are caught. Any other error propagates to the
                ' caller, and the cache stays empty so the next call retries.
                serviceProxy.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Hide()
                serviceProxy.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema comunicación : commProblem")
                Hide()
                serviceProxy.Abort()
            End Try
        Else
            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If

    End Sub

    Sub CargarMonedas()

        ' Follows the same caching rule as the sale-condition lookup, using the Monedas field
        ' instead.
        If (Monedas.Tables.Count = 0) Then
            Dim serviceProxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim serviceProxy2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim NewDataSet As DataSet = New DataSet()
                NewDataSet = serviceProxy2.SelectMonedas()
                Monedas = NewDataSet
                CbMoneda.DataSource = NewDataSet.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Hide()
                serviceProxy.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Hide()
                serviceProxy.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema comunicación : commProblem")
                Hide()
                serviceProxy.Abort()
            End Try
        Else
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If

    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever the grid currently shows, so a filtered view exports only the filtered
        ' rows.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim serviceProxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim serviceProxy2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim NewDataSet As DataSet = New DataSet()
            ' Usuario is sent with the client id, so the service decides which proformas are
            ' visible to this user.
            NewDataSet = serviceProxy2.SelecthistoricoProformas(id_cliente_ws, Usuario)
            DGVEntradaSalida.DataSource = NewDataSet.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Row colors come from shared colorDGPRI and colorDGSEG values, so both grid loaders
            ' alternate rows the same way.
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Hide()
            serviceProxy.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Hide()
            serviceProxy.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema comunicación : commProblem")
            Hide()
            serviceProxy.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' All filters go to the service as strings. The dates arrive already formatted by the callers,
    ''' and an empty product code is passed through unchanged.
    ''' </summary>
    Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String)

        Dim serviceProxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim serviceProxy2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim NewDataSet As DataSet = New DataSet()
            ' The whole grid is replaced by the filtered result rather than filtered locally.
            NewDataSet = serviceProxy2.SelecthistoricoProformasConFiltros(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)

            DGVEntradaSalida.DataSource = NewDataSet.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Hide()
            serviceProxy.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Hide()
            serviceProxy.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema comunicación : commProblem")
            Hide()
            serviceProxy.Abort()
        End Try
    End Sub

    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid loads before the combos, so a failure here hides the form but the combo loads
        ' still run.
        CargarGrid(id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' SelectedValue is Nothing when a combo never got bound, for example after a failed lookup
        ' load. Leaving early avoids a NullReferenceException on ToString.
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        ' Both dates are formatted as day/month/four-digit year strings, regardless of the
        ' machine's culture.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    ''' <summary>
    ''' Every keystroke triggers a full service query with the current date and combo filters.
    ''' </summary>
    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        ' The RowCount check stops the row lookup when the grid is empty.
        If DGVEntradaSalida.RowCount <> 0 Then
            Dim currentRowIndex As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim row As DataGridViewRow = Me.DGVEntradaSalida.Rows(currentRowIndex)
            Dim delete As New frmProformaVer
            ' Cell positions are fixed: column 0 is converted to an Integer id and columns 2 to 4
            ' to strings. This depends on the column order returned by the history query.
            delete.CargarEditar(CInt(row.Cells(0).Value), CStr(row.Cells(2).Value), CStr(row.Cells(3).Value), CStr(row.Cells(4).Value))
            delete.Show()
            ' The viewer opens modelessly, and the grid is reloaded without filters right away, so
            ' any active filter is dropped.
            CargarGrid(id_cliente_ws)
        End If
    End Sub
End Class
