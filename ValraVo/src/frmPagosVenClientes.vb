' Lists a client's overdue credit invoices from the web service, shows their totals, and lets the
' user filter, export to Excel or open an invoice to add a payment. On load the unfiltered grid is
' fetched for id_cliente_ws and then the currency list is bound; the filter button and
' product-code box re-query with the date range and the selected currency. Every grid load ends by
' recomputing the total labels from the bound rows. Each service call shares one client instance,
' and on timeout, fault or communication failure it shows a message, hides the form and aborts
' that client.
Imports System.ServiceModel
Public Class frmPagosVenClientes

    ''' <summary>
    ''' Hides instead of closing, so the form instance and its loaded data stay in memory.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Binds the currency combo from the Monedas DataSet; the service is asked only while Monedas
    ''' has no tables, so later calls reuse the cached set.
    ''' </summary>
    Sub CargarMonedas()
        If Monedas.Tables.Count = 0 Then
            ' The client is kept in i so the catch handlers can call Abort on it, which discards
            ' the channel after a failure.
            Dim i = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim fentabexFactV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim M As New DataSet
                M = fentabexFactV.SelectMonedas()
                Monedas = M
                CbMoneda.DataSource = Monedas.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                ' id_moneda becomes SelectedValue and is later passed to the filtered query as the
                ' currency.
                CbMoneda.ValueMember = "id_moneda"

            Catch ex As TimeoutException

                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                i.Abort()
            Catch ex As FaultException
                ' FaultException is caught before CommunicationException because it derives from
                ' it; in the reverse order the generic handler would take server faults.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                i.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                i.Abort()
            End Try
        Else
            ' Cached path: rebinds the existing table with the same display and value columns.
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If

    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    ''' <summary>
    ''' Resets the labels to 0, styles the grid and sums columns 14, 15 and 16 by position, so the
    ''' service's column order must match. The row count is formatted with N2, so 3 rows show as
    ''' 3.00.
    ''' </summary>
    Sub CargarTotalesUsuario()
        lblcantArticulos.Text = 0
        lblVVTotalventa.Text = 0
        lblVVTotaldesc.Text = 0
        lblVVTotalVentaNeta.Text = 0
        DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
        DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Dim cant_ventas As Decimal
        Dim ventas As Decimal
        Dim descuentos As Decimal

        Dim totaldiferencia As Decimal
        ' With no rows the labels keep the 0 set above.
        If DGVEntradaSalida.RowCount <> 0 Then
            Dim rowSelect As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVEntradaSalida.Rows(rowSelect)

            ' Example: two rows with column 14 of 100 and 50, column 15 of 10 and 0 and column 16
            ' of 90 and 50 give 150.00, 10.00 and 140.00.
            For Each fila As DataGridViewRow In DGVEntradaSalida.Rows
                cant_ventas = cant_ventas + 1
                ventas = ventas + CDec(fila.Cells(14).Value)
                descuentos = descuentos + CDec(fila.Cells(15).Value)

                totaldiferencia = totaldiferencia + CDec(fila.Cells(16).Value)


            Next
            lblcantArticulos.Text = cant_ventas.ToString("N2")
            lblVVTotalventa.Text = ventas.ToString("N2")
            lblVVTotaldesc.Text = descuentos.ToString("N2")

            lblVVTotalVentaNeta.Text = totaldiferencia.ToString("N2")

        End If
    End Sub
    ''' <summary>
    ''' Unfiltered load of the client's overdue invoices; only table 0 of the returned DataSet is
    ''' bound.
    ''' </summary>
    Sub CargarGrid(id_cliente_ws As Integer)
        Dim i = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim fentabexFactV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim G As New DataSet
            G = fentabexFactV.SelectfacturascreditoVencidasIni(id_cliente_ws)
            DGVEntradaSalida.DataSource = G.Tables(0)
            CargarTotalesUsuario()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            i.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            i.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            i.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Dates arrive as text already formatted dd/MM/yyyy by the callers, and Moneda is the
    ''' id_moneda value as text.
    ''' </summary>
    Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, Moneda As String, FiltroCodiPro As String)
        Dim i = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim fentabexFactV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim G As New DataSet
            G = fentabexFactV.SelectfacturascreditoVencidasFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)
            DGVEntradaSalida.DataSource = G.Tables(0)
            CargarTotalesUsuario()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            i.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            i.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            i.Abort()
        End Try

    End Sub

    Private Sub frmPagosVenClientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The grid load does not read the combo, so it can run before the currencies are bound.
        CargarGrid(id_cliente_ws)
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' Nothing is sent until a currency is selected, for example before the combo has been
        ' bound.
        If CbMoneda.SelectedValue Is Nothing Then Exit Sub
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
    End Sub

    ''' <summary>
    ''' Each keystroke in the product-code box triggers a new service query.
    ''' </summary>
    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        If CbMoneda.SelectedValue Is Nothing Then Exit Sub
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)

    End Sub

    ''' <summary>
    ''' Cells 1, 3, 4 and 5 of the current row are passed to the invoice viewer, which is shown
    ''' modally and disposed. Afterwards the grid reloads unfiltered, so the added payment is
    ''' reflected but any active filter is dropped.
    ''' </summary>
    Private Sub AñadirAbonoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirAbonoToolStripMenuItem.Click
        If DGVEntradaSalida.RowCount <> 0 Then
            Dim rowSelect As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVEntradaSalida.Rows(rowSelect)
            Dim mirarventa As New frmFacturaVentaVer
            mirarventa.CargarEditar(row.Cells(1).Value, row.Cells(3).Value, row.Cells(4).Value, row.Cells(5).Value)
            mirarventa.ShowDialog()
            mirarventa.Dispose()
            CargarGrid(id_cliente_ws)
        End If
    End Sub
End Class
