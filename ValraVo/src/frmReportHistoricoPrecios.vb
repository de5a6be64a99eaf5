' Shows a price-history report in a grid, with rows fetched from a web service client for the
' current customer id. On load the grid covers a fixed window around today with no product filter.
' The button and every edit of the product-code box fetch again using the two picked dates and the
' typed code. Both loaders bind the first returned table and style the grid the same way. On a
' timeout, service fault or communication failure they show a message, hide the form and abort the
' shared client.
Imports System.Data.SqlClient
Public Class frmReportHistoricoPrecios

    ''funcion cerrar
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hides rather than closes, so the form instance and its controls stay alive for reuse.
        Me.Hide()
    End Sub

    '' accion exportar a excel el grid general
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever the grid currently shows, so the last load or filter decides which rows
        ' go out.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub


    ''' <summary>
    ''' cargar el datagridview inicial 
    ''' </summary>
    Public Sub CargarGrid(ByVal id_cliente_ws As Integer)

        ' Taken outside the Try so each catch block can still reach the client to abort it.
        Dim WSLocalTemp As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSTemp As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet
            Dim FechaLocFin, FechaLocIni As Date
            Dim FechaActual As Date = Now
            ' The window runs from ten days back to one day ahead. Only the date part is sent, so
            ' all of today falls inside the range.
            FechaLocIni = FechaActual.AddDays(-10)
            FechaLocFin = FechaActual.AddDays(+1)
            ' The empty last argument applies no product-code filter; the filtered loader passes
            ' the typed code in this position.
            ds = WSTemp.SelectHistoricoPreciosProducto(id_cliente_ws, FechaLocIni.ToString("dd/MM/yyyy"), FechaLocFin.ToString("dd/MM/yyyy"), "")

            ' Only the first table of the returned set is bound; any others are ignored.
            DGVEntradaSalida.DataSource = ds.Tables(0)
            ''configuro el tamaño y color del data grid 
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ''controlo el color de las filas del grid
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex3 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort tears down the client's channel at once instead of closing it gracefully,
            ' which is what a failed channel needs.
            WSLocalTemp.Abort()
        Catch ex As ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so this handler must stay above
            ' the CommunicationException one or it would never run.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSLocalTemp.Abort()
        Catch ex2 As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSLocalTemp.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Dates arrive as text already formatted as day/month/year, like the default load. Exception
    ''' types other than the three caught here reach the caller.
    ''' </summary>
    Public Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String)

        Dim WSLocalTemp As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSTemp As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet
            ds = WSTemp.SelectHistoricoPreciosProducto(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro)

            DGVEntradaSalida.DataSource = ds.Tables(0)
            ''configuro el tamaño y color del data grid 
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ''controlo el color de las filas del grid
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex3 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WSLocalTemp.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSLocalTemp.Abort()
        Catch ex2 As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSLocalTemp.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' carga de la vista 
    ''' carga el grid de los productos 
    ''' </summary>
    Private Sub frmReportHistoricoPrecios_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Uses the default ten-day window with no code filter, not the initial values of the date
        ' pickers.
        CargarGrid(id_cliente_ws)
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click

        ' Sends the picker values as day/month/year text, so the time part of each picker is
        ' dropped.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' Fetches again on every change of the text, so each keystroke, including clearing the
        ' box, makes one service call.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), txtCodProd.Text)
    End Sub
End Class
