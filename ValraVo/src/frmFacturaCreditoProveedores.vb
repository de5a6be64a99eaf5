''' <summary>
''' Shows a supplier's credit purchase invoices fetched from a remote service, with running totals,
''' a currency and date filter, Excel export and an edit dialog. On load, CargarGrid binds the
''' unfiltered list and CargarMonedas then fills the currency combo, which the filter handlers read
''' through SelectedValue. CargarGrid and CargarGridFiltro both bind the first table of the returned
''' DataSet to the grid and then call CargarTotalesUsuario, so the totals always match the rows on
''' screen. Every service call uses the shared client instance; a timeout, fault or communication
''' error shows a message, hides the form and aborts that shared client.
''' </summary>
Public Class frmFacturaCreditoProveedores
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub
    Public Sub CargarMonedas()
        ' Currencies are cached in VariablesLocales.Monedas, so the service is queried only while
        ' that DataSet has no tables; later loads rebind from the cache.
        If VariablesLocales.Monedas.Tables.Count = 0 Then
            ' svc is taken before the Try so the Catch blocks can abort the same shared client the
            ' With block uses.
            Dim svc As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                With FentabexToolsServiceClientInstance.Instancia
                    Dim dts As New DataSet
                    dts = .SelectMonedas
                    VariablesLocales.Monedas = dts
                    Me.CbMoneda.DataSource = dts.Tables(0)
                    Me.CbMoneda.DisplayMember = "nombre_moneda"
                    Me.CbMoneda.ValueMember = "id_moneda"
                End With
            Catch exTimeOutWCFaPR As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                svc.Abort()
            Catch exFaultWCFaPR As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                svc.Abort()
            Catch exCommuWCFaPR As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                svc.Abort()
            End Try
        Else
            CbMoneda.DataSource = VariablesLocales.Monedas.Tables(0)
            Me.CbMoneda.DisplayMember = "nombre_moneda"
            Me.CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        VariablesLocales.DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    Public Sub CargarTotalesUsuario()
        ' The labels are zeroed before the RowCount check, so an empty grid shows zeros instead of
        ' totals left over from an earlier result.
        DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
        DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
        Me.lblcantArticulos.Text = 0
        Me.lblVVTotalventa.Text = 0
        Me.lblVVTotaldesc.Text = 0
        Me.lblVVTotalVentaNeta.Text = 0
        If Me.DGVEntradaSalida.RowCount <> Nothing Then
            Dim indiceF As Integer = If(Me.DGVEntradaSalida.CurrentCell Is Nothing, 0, Me.DGVEntradaSalida.CurrentCell.RowIndex)
            Dim indiceFila As DataGridViewRow = DGVEntradaSalida.Rows.Item(indiceF)
            Dim contadorRegistros, totalCompras, totalAbonado, totalPendiente As Decimal
            contadorRegistros = Nothing
            totalCompras = Nothing
            totalAbonado = Nothing
            totalPendiente = Nothing
            ' Sums columns 12, 13 and 14 by position, so a change to the service's column order
            ' changes which values are totalled. For example, two rows with 100 and 50.5 in column
            ' 12 give 150.50 in lblVVTotalventa.
            For Each fila As DataGridViewRow In Me.DGVEntradaSalida.Rows
                contadorRegistros = contadorRegistros + 1
                totalCompras = totalCompras + CDec(fila.Cells(12).Value)
                totalAbonado = totalAbonado + CDec(fila.Cells(13).Value)
                totalPendiente = totalPendiente + CDec(fila.Cells(14).Value)
            Next
            ' The row count is formatted with N2 like the amounts, so three rows show as 3.00 in
            ' the current culture's number format.
            lblcantArticulos.Text = contadorRegistros.ToString("N2")
            Me.lblVVTotalventa.Text = totalCompras.ToString("N2")
            Me.lblVVTotaldesc.Text = totalAbonado.ToString("N2")
            Me.lblVVTotalVentaNeta.Text = totalPendiente.ToString("N2")
        End If
    End Sub
    ''' <summary>
    ''' Replaces the grid's data source with the unfiltered invoice list for the given id and then
    ''' recomputes the totals from the new rows.
    ''' </summary>
    Public Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim svc As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            With FentabexToolsServiceClientInstance.Instancia
                Dim dts As New DataSet
                dts = .SelectfacturascreditoIniProvee(id_cliente_ws)
                DGVEntradaSalida.DataSource = dts.Tables(0)
                CargarTotalesUsuario()
            End With
        Catch exTimeOutWCFaPR As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            svc.Abort()
        Catch exFaultWCFaPR As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            svc.Abort()
        Catch exCommuWCFaPR As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            svc.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as CargarGrid, but the dates, currency id and product code are passed through to
    ''' the service as strings for filtering on the server.
    ''' </summary>
    Public Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String)
        Dim svc As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            With FentabexToolsServiceClientInstance.Instancia
                Dim dts As New DataSet
                dts = .SelectfacturasCompracreditoFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)
                DGVEntradaSalida.DataSource = dts.Tables(0)
                CargarTotalesUsuario()
            End With
        Catch exTimeOutWCFaPR As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            svc.Abort()
        Catch exFaultWCFaPR As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            svc.Abort()
        Catch exCommuWCFaPR As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            svc.Abort()
        End Try
    End Sub
    Private Sub frmFacturaCreditoProveedores_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(VariablesLocales.id_cliente_ws)
        CargarMonedas()
    End Sub
    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' The dates go out as text with a two-digit day, a two-digit month and a four-digit year,
        ' for example day 5 of month 3 becomes 05/03 followed by the year. The currency is the
        ' id_moneda value bound in CargarMonedas.
        CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' Runs the same filtered query as the button on every change to the product code text, so
        ' each keystroke makes a service call.
        CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        ' RowCount compared with Nothing is a comparison with zero, so the edit dialog opens only
        ' when the grid has rows.
        If Me.DGVEntradaSalida.RowCount <> Nothing Then
            Dim indiceF As Integer = Me.DGVEntradaSalida.CurrentCell.RowIndex
            Dim indiceFila As DataGridViewRow = DGVEntradaSalida.Rows.Item(indiceF)
            Dim frm As New frmFacturaCompraVer
            ' Column 0 is passed as the integer key, and columns 2, 3 and 4 are passed as text to
            ' the edit form.
            frm.CargarEditar(CInt(indiceFila.Cells(0).Value), CStr(indiceFila.Cells(2).Value), CStr(indiceFila.Cells(3).Value), CStr(indiceFila.Cells(4).Value))
            frm.ShowDialog()
            ' After the modal dialog closes, the grid is reloaded unfiltered, so any active date,
            ' currency or product filter is dropped.
            CargarGrid(VariablesLocales.id_cliente_ws)
        End If
    End Sub
End Class
