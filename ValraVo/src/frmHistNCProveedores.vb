' Shows a grid of supplier credit-note history fetched from a web service and lets the user filter
' it, export it and open one record in a detail dialog. On load the grid gets an unfiltered query
' for the current client and user. Then the sale-condition and currency combo boxes are bound from
' datasets stored in VariablesLocales. The filter button and the product-code box re-run the query
' with the chosen dates, combo values and code. Each service call handles timeout, fault and
' communication errors the same way: it shows a message, hides the form and aborts the service
' client.
Imports System.Data.SqlClient
Imports System.ServiceModel
Public Class frmHistNCProveedores
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        'Cerrando formulario 
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Fetches the sale conditions from the service only when the shared
    ''' VariablesLocales.CondicionVentas dataset has no tables, and stores the result there. Later
    ''' loads while it holds tables rebind from that stored copy instead.
    ''' </summary>
    Sub CargarCondicionVenta()
        If VariablesLocales.CondicionVentas.Tables.Count = 0 Then
            Dim tool As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws = FentabexToolsServiceClientInstance.Instancia
                Dim dts As New DataSet
                dts = ws.SelectCondicionVentas
                VariablesLocales.CondicionVentas = dts
                CBCondicionVenta.DataSource = dts.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                ' Setting ValueMember makes SelectedValue return the id_condicion_venta value,
                ' which the filter handlers pass to the service as the condition filter.
                CBCondicionVenta.ValueMember = "id_condicion_venta"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ' Abort drops the channel at once instead of closing it gracefully, since a
                ' graceful close on a faulted WCF channel throws.
                tool.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                tool.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                tool.Abort()
            End Try
        Else
            CBCondicionVenta.DataSource = VariablesLocales.CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub

    ''' <summary>
    ''' Follows the same fetch-once-then-reuse pattern as CargarCondicionVenta for currencies, keyed
    ''' on VariablesLocales.Monedas. Its id_moneda value becomes the Moneda filter argument.
    ''' </summary>
    Sub CargarMonedas()

        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim tool As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws = FentabexToolsServiceClientInstance.Instancia
                Dim dts As New DataSet
                dts = ws.SelectMonedas
                VariablesLocales.Monedas = dts
                CbMoneda.DataSource = dts.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                tool.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                tool.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                tool.Abort()
            End Try
        Else

            CbMoneda.DataSource = VariablesLocales.Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever the grid currently holds, whether that is the unfiltered load or the
        ' last filtered result.
        VariablesLocales.DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)

    End Sub
    ''' <summary>
    ''' Loads the unfiltered history for the given client and the logged-in user, and replaces the
    ''' grid's source with the first table of the returned dataset.
    ''' </summary>
    Sub CargarGrid(id_cliente_ws As Integer)
        Dim tool As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws = FentabexToolsServiceClientInstance.Instancia
            Dim dts As New DataSet
            dts = ws.SelecthistoricoNCProveedoresInicial(id_cliente_ws, VariablesLocales.Usuario)

            DGVEntradaSalida.DataSource = dts.Tables(0)

            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' The two colours come from colorDGPRI and colorDGSEG, so rows alternate between them.
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            tool.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            tool.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            tool.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Receives every filter as a string, with the callers formatting dates as day/month/year. It
    ''' appends the current user as the last service argument and rebinds and restyles the grid the
    ''' same way CargarGrid does.
    ''' </summary>
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)
        Dim tool As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws = FentabexToolsServiceClientInstance.Instancia
            Dim dts As New DataSet
            dts = ws.SelecthistoricoNCProveedores(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, VariablesLocales.Usuario)

            DGVEntradaSalida.DataSource = dts.Tables(0)

            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            tool.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            tool.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            tool.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the grid before the combos. The filter handlers read both combos' SelectedValue, so
    ''' those combos must be bound by the time a filter runs.
    ''' </summary>
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(VariablesLocales.id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' In ToString, the "/" in "dd/MM/yyyy" is replaced by the current culture's date
        ' separator. A picker value with day 5 and month 3 becomes "05", that separator, "03", the
        ' separator again and the four-digit year.
        CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' Every change to the product-code text runs the full filtered query again with the
        ' current dates and combo selections, so the grid follows the text as it is typed.
        CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        ' With an empty grid there is no current cell to read, so the action does nothing.
        If DGVEntradaSalida.RowCount <> 0 Then
            ' Takes the row of the focused cell, so only that one record is opened even if several
            ' rows are highlighted.
            Dim index = DGVEntradaSalida.CurrentCell.RowIndex
            Dim selectedRow = DGVEntradaSalida.Rows(index)

            Dim Hijo = New frmNCProveedorVer

            ' Cells are looked up by column name, so these names must match the columns of the
            ' dataset the service returns. Invoice and credit-note numbers are parsed as integers
            ' and the exchange rate as a decimal using the current culture. The remaining values
            ' are passed through as raw cell objects.
            Hijo.CargarEditar(Integer.Parse(CStr(selectedRow.Cells("N° Factura").Value)), Integer.Parse(CStr(selectedRow.Cells("N° NC").Value)), selectedRow.Cells("Consecutivo Hacienda").Value, selectedRow.Cells("Sucursal").Value, selectedRow.Cells("N° Terminal").Value, selectedRow.Cells("Localización").Value, selectedRow.Cells("CodVerificador").Value, Decimal.Parse(CStr(selectedRow.Cells("Tipo de Cambio").Value)), selectedRow.Cells("Observaciones").Value, selectedRow.Cells("Referencia Factura Hacienda").Value)
            ' ShowDialog blocks until the detail form closes. The form is then disposed
            ' explicitly, because a form shown modally is not disposed on close.
            Hijo.ShowDialog()
            Hijo.Dispose()
            ' Reloads the unfiltered history, so any filter the user had applied is dropped after
            ' viewing a record.
            CargarGrid(VariablesLocales.id_cliente_ws)
        End If
    End Sub
End Class
