' Shows a customer's credit invoices in a grid, with their count, total, paid and pending sums in
' labels. The rows come from a web service. On load, the unfiltered list for
' VariablesLocales.id_cliente_ws is fetched first, then the currency combo is filled. The look
' button and every edit of the product-code box re-query with date, currency and code filters, and
' the edit menu opens a viewer dialog and then reloads the unfiltered list. Each service call
' handles timeout, fault and communication errors the same way: it shows a message, hides the form
' and aborts the client.
Imports System.ServiceModel
Public Class frmFacturaCreditoClientes

    ''' <summary>
    ''' Hides instead of closing, so the form instance and its loaded grid stay alive for the next
    ''' Show.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub
    Sub CargarMonedas()
        ' An empty Tables collection means currencies were never fetched. Later loads rebind from
        ' the VariablesLocales.Monedas cache without calling the service.
        If VariablesLocales.Monedas.Tables.Count() = 0 Then
            ' Declared before the Try so the Catch blocks can reach the client to abort it.
            Dim WSPosSistem As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ServiceWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dtdatosReq As New DataSet
                dtdatosReq = ServiceWS.SelectMonedas
                ' Cached before binding, so every later call takes the Else branch instead of
                ' querying again.
                VariablesLocales.Monedas = dtdatosReq
                Me.CbMoneda.DataSource = dtdatosReq.Tables(0)
                Me.CbMoneda.DisplayMember = "nombre_moneda"
                Me.CbMoneda.ValueMember = "id_moneda"
            Catch ex2 As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ' Abort, not Close, because a channel left faulted by the exception cannot be
                ' closed gracefully.
                WSPosSistem.Abort()
            Catch ex2 As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                WSPosSistem.Abort()
            Catch ex3 As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                WSPosSistem.Abort()
            End Try
        Else
            Me.CbMoneda.DataSource = VariablesLocales.Monedas.Tables(0)
            Me.CbMoneda.DisplayMember = "nombre_moneda"
            Me.CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        VariablesLocales.DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    ''' <summary>
    ''' Sums the bound rows into the four summary labels. It reads cells by position, so the
    ''' service's column order (13 total, 14 paid, 15 pending) must not change.
    ''' </summary>
    Sub CargarTotalesUsuario()

        Me.DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Me.DGVEntradaSalida.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
        Me.DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        ' Reset first so an empty grid leaves the labels at zero instead of stale totals.
        Me.lblcantArticulos.Text = 0
        Me.lblVVTotalventa.Text = 0
        Me.lblVVTotaldesc.Text = 0
        Me.lblVVTotalVentaNeta.Text = 0

        Dim cantidadVentas As Decimal
        Dim totalPendiente As Decimal
        Dim totalAbonado As Decimal
        Dim TotalVentas As Decimal

        If Me.DGVEntradaSalida.RowCount <> 0 Then
            Dim i As Integer
            If Me.DGVEntradaSalida.CurrentCell IsNot Nothing Then i = Me.DGVEntradaSalida.CurrentCell.RowIndex
            Dim dtrwV As DataGridViewRow
            dtrwV = Me.DGVEntradaSalida.Rows(i)

            For Each dtrw As DataGridViewRow In Me.DGVEntradaSalida.Rows
                cantidadVentas = cantidadVentas + 1                                 'cant Ventas
                TotalVentas += CDec(dtrw.Cells(13).Value)
                totalAbonado = totalAbonado + CDec(dtrw.Cells(14).Value)         ''cells= total abonado
                ' Example: two rows pending 100 and 50 give 150, shown as "150.00". The row count
                ' uses N2 too, so 2 rows show "2.00".
                totalPendiente = totalPendiente + CDec(dtrw.Cells(15).Value)             'Total Pendiente
            Next
            Me.lblcantArticulos.Text = cantidadVentas.ToString("N2")
            Me.lblVVTotalventa.Text = TotalVentas.ToString("N2")
            Me.lblVVTotaldesc.Text = totalAbonado.ToString("N2")
            Me.lblVVTotalVentaNeta.Text = totalPendiente.ToString("N2")
        End If
    End Sub
    Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim WSPosSistem As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ServiceWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dtdatosReq As New DataSet
            ' Only the first table of the returned DataSet is bound.
            dtdatosReq = ServiceWS.SelectfacturascreditoIni(id_cliente_ws)
            Me.DGVEntradaSalida.DataSource = dtdatosReq.Tables(0)
            ' Totals are recomputed after binding because they read the grid rows, not the
            ' DataSet.
            CargarTotalesUsuario()
        Catch ex2 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WSPosSistem.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSPosSistem.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSPosSistem.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Dates arrive as dd/MM/yyyy strings, Moneda as the currency id text and FiltroCodiPro as the
    ''' raw box text, all passed unchanged to the service.
    ''' </summary>
    Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String)
        Dim WSPosSistem As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ServiceWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dtdatosReq As New DataSet
            dtdatosReq = ServiceWS.SelectfacturascreditoFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)
            Me.DGVEntradaSalida.DataSource = dtdatosReq.Tables(0)
            CargarTotalesUsuario()
        Catch ex2 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WSPosSistem.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSPosSistem.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSPosSistem.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The grid loads before the currencies, so the currency combo is still unbound while the first
    ''' query runs.
    ''' </summary>
    Private Sub frmFacturaCreditoClientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(VariablesLocales.id_cliente_ws)
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' SelectedValue yields id_moneda because CargarMonedas sets it as the ValueMember.
        CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' Runs a full service query on each keystroke, using the current dates and currency.
        CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        If Me.DGVEntradaSalida.RowCount <> 0 Then
            Dim i As Integer
            ' The invoice to open is the row holding the current cell.
            i = Me.DGVEntradaSalida.CurrentCell.RowIndex
            Dim dtrw As DataGridViewRow
            dtrw = Me.DGVEntradaSalida.Rows(i)

            Using frm As New frmFacturaVentaVer
                ' Column 0 goes to CargarEditar as an integer and columns 2 to 4 as strings. The
                ' viewer must be loaded before ShowDialog displays it.
                frm.CargarEditar(CInt(dtrw.Cells(0).Value), CStr(dtrw.Cells(2).Value), CStr(dtrw.Cells(3).Value), CStr(dtrw.Cells(4).Value))
                frm.ShowDialog()
            End Using
            ' Reloads after the dialog closes so changes show. It uses the unfiltered query, so
            ' any active filters are dropped.
            CargarGrid(VariablesLocales.id_cliente_ws)
        End If
    End Sub

End Class
