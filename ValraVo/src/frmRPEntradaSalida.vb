' Lists a client's inventory entry and exit orders from a WCF service in a grid. The grid can be
' filtered by date range and movement type, exported to Excel, and used to open orders in
' frmInventarioOrdenSalida. On load the grid is filled with every order for id_cliente_ws, then
' the type combo is built; the filter button queries the service again using the combo's code.
' Each navigation hides this form instead of closing it, so its state stays in memory.
Imports System.ServiceModel

Public Class frmRPEntradaSalida
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub OrdenSalidaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OrdenSalidaToolStripMenuItem.Click
        Dim frmOrden As New frmInventarioOrdenSalida
        ' The same order form handles both directions; TipoAjuste "S" makes it an exit order, and
        ' the handler below passes "E" for an entry order.
        frmOrden.TipoAjuste = "S"
        Me.Hide()
        frmOrden.Show()

    End Sub

    Private Sub OrdenEntradaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OrdenEntradaToolStripMenuItem.Click
        Dim frmOrden As New frmInventarioOrdenSalida
        frmOrden.TipoAjuste = "E"
        Me.Hide()
        frmOrden.Show()

    End Sub

    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        ' Runs only when the grid has rows; the row opened is the one holding the current cell.
        If (DGVEntradaSalida.RowCount() <> 0) Then
            Dim index As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVEntradaSalida.Rows(index)
            Dim frmOrden As New frmInventarioOrdenSalida
            ' SoloVer is set before cargarDatos, which receives the first five cells by position,
            ' so the column order of the service's result table matters.
            frmOrden.SoloVer = "SI"
            frmOrden.cargarDatos(row.Cells(0).Value, row.Cells(1).Value, row.Cells(2).Value, row.Cells(3).Value, row.Cells(4).Value)
            Me.Hide()
            frmOrden.Show()
        End If

    End Sub

    Private Sub CargarTipoMovimiento()
        Dim TableMovimientos As New DataTable("Tabla")
        TableMovimientos.Columns.Add("Codigo")
        TableMovimientos.Columns.Add("Descripcion")

        ' The first option has an empty code shown as "Todas"; that empty string is the type value
        ' the filter sends when all movements are wanted.
        Dim row As DataRow = TableMovimientos.NewRow()
        row("Codigo") = ""
        row("Descripcion") = "Todas"
        TableMovimientos.Rows.Add(row)
        row = TableMovimientos.NewRow()
        row("Codigo") = "S"
        row("Descripcion") = "Salida"
        TableMovimientos.Rows.Add(row)
        row = TableMovimientos.NewRow()
        row("Codigo") = "E"
        row("Descripcion") = "Entrada"
        TableMovimientos.Rows.Add(row)
        ' Once bound, SelectedValue yields the Codigo column ("", "S" or "E"), which
        ' btn_mirar_Click passes on.
        CBTipoDocumento.DataSource = TableMovimientos
        CBTipoDocumento.ValueMember = "Codigo"
        CBTipoDocumento.DisplayMember = "Descripcion"

    End Sub

    Public Sub CargarGrid(id_cliente_ws As Integer)
        ' client and proxy both refer to the shared service instance, so Abort in the handlers
        ' below discards the channel that failed.
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy = FentabexToolsServiceClientInstance.Instancia
            Dim set1 As DataSet = New DataSet
            set1 = proxy.SelectEntradaSalidaInventarioPV(id_cliente_ws)
            ' Only the first table of the returned DataSet is shown; the grid's columns come from
            ' it.
            DGVEntradaSalida.DataSource = set1.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Rows alternate between the two shared colours colorDGPRI and colorDGSEG.
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, TipoMovimiento As String)
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy = FentabexToolsServiceClientInstance.Instancia
            Dim set1 As DataSet = New DataSet
            ' Dates arrive as text; the filter results replace the unfiltered list in the grid.
            set1 = proxy.SelectOrdenesESFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, TipoMovimiento)
            DGVEntradaSalida.DataSource = set1.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    Private Sub frmRPEntradaSalida_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid shows all orders before any filter is chosen; the combo is filled afterwards.
        CargarGrid(id_cliente_ws)
        CargarTipoMovimiento()
    End Sub
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever the grid currently shows, filtered or not.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' "/" in the format is replaced by the current culture's date separator, and the value is
        ' day first, then month, then a four-digit year; choosing "Entrada" sends "E".
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBTipoDocumento.SelectedValue.ToString)

    End Sub
End Class
