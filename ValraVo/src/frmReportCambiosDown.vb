' Shows price-change records fetched from a web service for the client in id_cliente_ws, and lets
' the user export them or narrow them by dates and product code. On load, CargarGrid asks for a
' fixed window around today; the search button and each edit of the product-code box call
' CargarGridFiltro with the pickers' dates. Both bind the first returned table, and on service
' errors they show a message, hide the form and abort the client.
Imports Newtonsoft.Json
Imports System.ServiceModel


Public Class frmReportCambiosDown
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hides rather than closes, so the form instance and its grid stay in memory for reuse.
        Me.Hide()
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' 1 - Exportar Excel 
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub


    ''' <summary>
    ''' Requests from ten days before now to one day after, so when it runs on day 20 of a month the
    ''' range is day 10 to day 21; the empty last argument applies no product-code filter.
    ''' </summary>
    Public Sub CargarGrid(ByVal id_cliente_ws As Integer)
        ' Read before the Try so the Catch branches can call Abort on it.
        Dim FENTABEX As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim DS_WS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' 1 -- Obtenermos los datos:
            Dim dsReportOut As New DataSet

            Dim startDate As DateTime
            Dim endDate As DateTime

            Dim currentDay As DateTime = Now
            startDate = currentDay.AddDays(-10)
            endDate = currentDay.AddDays(1)


            ' Este es el global
            dsReportOut = DS_WS.SelectCambioPreciosDown(id_cliente_ws, startDate.ToString("dd/MM/yyyy"), endDate.ToString("dd/MM/yyyy"), "")

            ' 2 - Cargar Grid 
            DGVEntradaSalida.DataSource = dsReportOut.Tables(0)

            ' Styling is applied after binding: centred headers and cells, with row colours
            ' alternating between colorDGPRI and colorDGSEG.
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort drops the channel at once instead of closing it; exception types not caught
            ' here reach the caller.
            FENTABEX.Abort()

        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this Catch must stay ahead of
            ' the one below or it would never run.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FENTABEX.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            FENTABEX.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as CargarGrid, but with dates given by the caller as text in the dd/MM/yyyy form
    ''' that the callers build; FiltroCodiPro is passed through unchanged.
    ''' </summary>
    Public Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String)
        Dim FENTABEX As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim DS_WS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' 1 -- Obtenermos los datos:
            Dim dsReportOut As New DataSet

            ' Este es el global
            dsReportOut = DS_WS.SelectCambioPreciosDown(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro)

            ' 2 - Cargar Grid POR  Local
            DGVEntradaSalida.DataSource = dsReportOut.Tables(0)

            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FENTABEX.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FENTABEX.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            FENTABEX.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the default unfiltered load once when the form first loads.
    ''' </summary>
    Private Sub frmReportCambiosDown_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(id_cliente_ws)
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        CargarGridFiltro(id_cliente_ws, Me.DTPFechaIni.Value.ToString("dd/MM/yyyy"), Me.DTPFechaFin.Value.ToString("dd/MM/yyyy"), txtCodProd.Text)
    End Sub

    ''' <summary>
    ''' Fires on every keystroke, so each character typed sends a new service request using the
    ''' pickers' current range.
    ''' </summary>
    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        CargarGridFiltro(id_cliente_ws, Me.DTPFechaIni.Value.ToString("dd/MM/yyyy"), Me.DTPFechaFin.Value.ToString("dd/MM/yyyy"), txtCodProd.Text)
    End Sub
End Class
