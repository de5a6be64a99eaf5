''' <summary>
''' Shows the current client's expense history in a grid and lets the user filter it, export it, add
''' entries and reverse entries. The data comes as a DataSet from the shared web-service client. On
''' load the form fills the grid unfiltered, then binds the sale-condition and currency combo boxes,
''' whose lookup DataSets are fetched once and then reused. Every grid reload, filtered or not, ends
''' in CargarTotalesUsuario, which recounts the grid rows into four labels. Timeout, fault and
''' communication errors from the service show a message, hide the form and abort the client; other
''' exceptions are not caught here.
''' </summary>
Public Class frmHistGastos

    Private Sub SalirToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hides rather than closes, so the form instance and the state it built at load stay
        ' available when it is shown again.
        Me.Hide()
    End Sub
    Sub CargarCondicionVenta()
        ' CondicionVentas works as a cache: the service is called only while it holds no table,
        ' and afterwards the stored first table is simply rebound, so later loads make no call.
        If CondicionVentas.Tables.Count = 0 Then
            Dim pcliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet
                ds = cliente.SelectCondicionVentas

                CondicionVentas = ds
                CBCondicionVenta.DataSource = ds.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                CBCondicionVenta.ValueMember = "id_condicion_venta"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                pcliente.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                pcliente.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                pcliente.Abort()
            End Try
        Else
            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub
    Sub CargarMonedas()
        ' Uses the same cache-or-fetch pattern as CargarCondicionVenta, with the Monedas DataSet
        ' and the currency columns.
        If Monedas.Tables.Count = 0 Then
            Dim pcliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet
                ds = cliente.SelectMonedas
                Monedas = ds
                CbMoneda.DataSource = ds.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                pcliente.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                pcliente.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                pcliente.Abort()
            End Try
        Else
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever table is currently bound, so any filter already applied also limits the
        ' export.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    ''' <summary>
    ''' Recomputes the summary from every grid row. A row whose first cell is "Aplicado" counts as
    ''' applied and any other value counts as reversed; column 6 is summed per group. Example: rows
    ''' (Aplicado, 100), (Aplicado, 50) and (Reversado, 30) give 2.00, 1.00, 150.00 and 30.00 in the
    ''' four labels.
    ''' </summary>
    Sub CargarTotalesUsuario()
        DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
        DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        ' The labels are reset to 0 first, so an empty grid shows zeros instead of the previous
        ' totals.
        lblcantArticulos.Text = 0
        lblVVTotalventa.Text = 0
        lblVVTotaldesc.Text = 0
        lblVVTotalVentaNeta.Text = 0
        Dim CantAplicados As Decimal
        Dim CantReversados As Decimal
        Dim TotalAplicados As Decimal
        Dim TotalReversados As Decimal
        If DGVEntradaSalida.RowCount = 0 Then
        Else
            Dim mRowIndex As Integer
            mRowIndex = DGVEntradaSalida.CurrentCell.RowIndex
            Dim mDataGridViewRow As DataGridViewRow
            mDataGridViewRow = DGVEntradaSalida.Rows(mRowIndex)
            For Each row As DataGridViewRow In DGVEntradaSalida.Rows
                If row.Cells(0).Value = "Aplicado" Then
                    CantAplicados = CantAplicados + 1
                    TotalAplicados = TotalAplicados + row.Cells(6).Value
                Else
                    CantReversados = CantReversados + 1
                    TotalReversados = TotalReversados + row.Cells(6).Value
                End If
            Next
            ' The label names do not match their contents. The first two labels receive the
            ' applied and reversed counts, and the last two receive the summed amounts, all
            ' formatted with two decimals.
            lblcantArticulos.Text = CantAplicados.ToString("N2")
            lblVVTotalventa.Text = CantReversados.ToString("N2")
            lblVVTotaldesc.Text = TotalAplicados.ToString("N2")
            lblVVTotalVentaNeta.Text = TotalReversados.ToString("N2")
        End If
    End Sub
    ''' <summary>
    ''' Loads the grid with fixed arguments for dates, condition, currency and product code: "", "",
    ''' "-", "-" and "". The "-" is the same placeholder the filter button sends when a combo box
    ''' has no selection.
    ''' </summary>
    Public Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim pcliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = cliente.SelecthistoricoGastos(id_cliente_ws, "", "", "-", "-", "")
            DGVEntradaSalida.DataSource = ds.Tables(0)
            ' Totals are computed only after the new table is bound, because they read the grid
            ' rows.
            CargarTotalesUsuario()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            pcliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            pcliente.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            pcliente.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Passes the filter strings unchanged to SelecthistoricoGastos; the callers in this form
    ''' format the dates as dd/MM/yyyy before calling.
    ''' </summary>
    Public Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)
        Dim pcliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = cliente.SelecthistoricoGastos(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
            DGVEntradaSalida.DataSource = ds.Tables(0)
            CargarTotalesUsuario()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            pcliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            pcliente.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            pcliente.Abort()
        End Try

    End Sub
    Private Sub frmReportES_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The grid loads first, then the lookups. If the grid load fails, the form is hidden but
        ' the lookups are still loaded.
        CargarGrid(id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
    End Sub
    Private Sub btn_mirar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_mirar.Click
        ' If(value, "-") sends "-" whenever a combo box has no SelectedValue, for example when it
        ' was never bound.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), If(CBCondicionVenta.SelectedValue, "-").ToString, If(CbMoneda.SelectedValue, "-").ToString, txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCodProd.TextChanged
        ' Runs the same filtered query on every text change, so each typed character makes one
        ' service call and recomputes the totals.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), If(CBCondicionVenta.SelectedValue, "-").ToString, If(CbMoneda.SelectedValue, "-").ToString, txtCodProd.Text)
    End Sub

    Private Sub AgregarGastoSalidaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AgregarGastoSalidaToolStripMenuItem.Click
        ' This form stays hidden while the dialog runs modally. Afterwards the grid is reloaded
        ' unfiltered, which drops any filter the user had applied.
        Dim pf As New frmRegistroGasto
        Me.Hide()
        pf.ShowDialog()
        pf.Dispose()
        CargarGrid(id_cliente_ws)
        Me.Show()
    End Sub

    Private Sub ReversarGastoSalidaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReversarGastoSalidaToolStripMenuItem.Click
        ' Does nothing on an empty grid; otherwise it hands the row holding the current cell to
        ' the dialog.
        If DGVEntradaSalida.RowCount = 0 Then
        Else
            Dim mRowIndex As Integer
            mRowIndex = DGVEntradaSalida.CurrentCell.RowIndex
            Dim mDataGridViewRow As DataGridViewRow
            mDataGridViewRow = DGVEntradaSalida.Rows(mRowIndex)

            Dim nc As New frmRegistroGasto
            ' Cell values go to CargarEditar in the column order 1, 5, 6, 7, 8, 10, 0, 12, so the
            ' status from column 0 is the seventh argument. Changing the grid's column order
            ' changes what the dialog receives.
            nc.CargarEditar(mDataGridViewRow.Cells(1).Value,
                            mDataGridViewRow.Cells(5).Value,
                            mDataGridViewRow.Cells(6).Value,
                            mDataGridViewRow.Cells(7).Value,
                            mDataGridViewRow.Cells(8).Value,
                            mDataGridViewRow.Cells(10).Value,
                            mDataGridViewRow.Cells(0).Value,
                            mDataGridViewRow.Cells(12).Value
                            )
            Me.Hide()
            nc.ShowDialog()
            nc.Dispose()
            ' The grid is reloaded after the dialog so the reversal shows in the rows and totals;
            ' as with adding, any filter is dropped.
            CargarGrid(id_cliente_ws)
            Me.Show()
        End If
    End Sub
End Class
