''' <summary>
''' A Windows Forms screen that lists one client's history records, taken from the web service, for
''' the client in id_cliente_ws. On load it fills the grid with the unfiltered history, then fills
''' the sale-condition and currency combo boxes. Those lists are cached in the shared datasets
''' CondicionVentas and Monedas, so later loads reuse them. The filter button and every keystroke in
''' the product-code box rebuild the grid through the filtered query, which reads both combos'
''' SelectedValue. Menu items export the grid or open the current row in frmNCClienteVer. When a
''' service call fails, the form shows a message, hides itself and aborts the client.
''' </summary>
Public Class frmHistNCClientes
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hiding rather than closing keeps this instance and its controls alive, so the same form
        ' can be shown again.
        Me.Hide()
    End Sub

    Public Sub CargarCondicionVenta()
        ' CondicionVentas acts as a cache: the service is called only while it holds no tables,
        ' and otherwise its first table is rebound without a round trip.
        If CondicionVentas.Tables.Count = 0 Then
            ' WS_online is declared outside the Try so the Catch blocks can reach it; it comes
            ' from the same Instancia property as wcfserv.
            Dim WS_online As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim wcfserv As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dsUsuarios As New DataSet
                dsUsuarios = wcfserv.SelectCondicionVentas()
                ' The dataset is stored before binding, so the next call takes the Else branch
                ' even if binding throws after this point.
                CondicionVentas = dsUsuarios
                ' DisplayMember shows the condition name, while ValueMember makes SelectedValue
                ' the id, which the filter handlers pass to the query as text.
                CBCondicionVenta.DataSource = dsUsuarios.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                CBCondicionVenta.ValueMember = "id_condicion_venta"

            Catch ex As TimeoutException
                ' Each handler shows a message, hides the form and aborts the client. Exception
                ' types not listed here are not caught and reach the caller.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                WS_online.Abort()
            Catch ex As ServiceModel.FaultException
                ' FaultException derives from CommunicationException, so it must be caught before
                ' that broader handler to get its own message.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                WS_online.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                WS_online.Abort()
            End Try
        Else

            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If

    End Sub

    Public Sub CargarMonedas()
        ' This uses the same caching rule as CargarCondicionVenta, with Monedas as the shared
        ' cache.
        If Monedas.Tables.Count = 0 Then

            Dim WS_online As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim wcfserv As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dsUsuarios As New DataSet
                dsUsuarios = wcfserv.SelectMonedas()
                Monedas = dsUsuarios
                CbMoneda.DataSource = dsUsuarios.Tables(0)
                ' With ValueMember set to id_moneda, SelectedValue yields the currency id rather
                ' than its display name.
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                WS_online.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                WS_online.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                WS_online.Abort()
            End Try

        Else
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' The grid is handed over with whatever result is bound at the moment, either the initial
        ' history or the last filtered one.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    Public Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim WS_online As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wcfserv As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsUsuarios As New DataSet
            ' The current Usuario is sent together with the client id, and no filters are applied.
            dsUsuarios = wcfserv.SelecthistoricoNCClientesInicial(id_cliente_ws, Usuario)
            ' Only the first table of the returned dataset is shown. The alignment and colours are
            ' reapplied on every load.
            DGVEntradaSalida.DataSource = dsUsuarios.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' colorDGPRI and colorDGSEG give rows alternating background colours.
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WS_online.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WS_online.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            WS_online.Abort()
        End Try
    End Sub

    Public Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String)
        Dim WS_online As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wcfserv As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsUsuarios As New DataSet
            ' The dates arrive as dd/MM/yyyy text, with a two-digit day and month and a four-digit
            ' year. The condition and currency arrive as their ids converted to strings.
            dsUsuarios = wcfserv.SelecthistoricoNCClientes(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
            DGVEntradaSalida.DataSource = dsUsuarios.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WS_online.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WS_online.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            WS_online.Abort()
        End Try
    End Sub


    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid loads before the lists. The filter handlers read both combos' SelectedValue, so
        ' the lists need to be bound before a filter runs.
        CargarGrid(id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' The form sends the date pickers' values, the selected ids and the product-code text
        ' exactly as shown.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString(), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' The full filtered query runs on every text change, so typing a five-character code makes
        ' five service calls.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString(), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click


        ' When the grid has no rows, nothing happens.
        If DGVEntradaSalida.RowCount = 0 Then
        Else
            Dim row As Integer
            ' The row is taken from the current cell, which can differ from the highlighted
            ' selection.
            row = DGVEntradaSalida.CurrentCell.RowIndex

            Dim CurrentRecord1 As DataGridViewRow = DGVEntradaSalida.Rows(row)

            Dim frmver As New frmNCClienteVer

            ' Cells are passed by column position rather than by name: 0 to 5, then 23, 14, 20 and
            ' 24. The column order returned by the service therefore has to stay stable for this
            ' call to receive the right values.
            frmver.CargarEditar(
            CurrentRecord1.Cells(0).Value,
            CurrentRecord1.Cells(1).Value,
            CurrentRecord1.Cells(2).Value,
            CurrentRecord1.Cells(3).Value,
            CurrentRecord1.Cells(4).Value,
            CurrentRecord1.Cells(5).Value,
            CurrentRecord1.Cells(23).Value,
            CurrentRecord1.Cells(14).Value,
            CurrentRecord1.Cells(20).Value,
            CurrentRecord1.Cells(24).Value
        )
            ' ShowDialog blocks until the viewer closes. A form shown modally is not disposed on
            ' close, so it is disposed here.
            frmver.ShowDialog()
            frmver.Dispose()

            ' The grid reloads the unfiltered history, so any active filter is dropped after a
            ' record is viewed.
            CargarGrid(id_cliente_ws)
        End If

    End Sub
End Class
