' Shows a report of "UP" price changes for one client, fetched as a DataSet from a WCF service
' client and bound to a grid. On load it asks for a fixed window of ten days ago to tomorrow with
' no product filter. The view button and every edit of the product-code box re-query using the two
' date pickers and the box text. Both loaders share the same error handling: show a message, hide
' the form and abort the shared service client.
Imports System.ServiceModel
Public Class frmReportCambiosUP


    ''' <summary>
    ''' Hide keeps the form instance alive instead of disposing it, so the same form can be shown
    ''' again later.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)

    End Sub

    Public Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim chanel = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim servicioFENTABEX = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet

            Dim fechaIni As DateTime
            Dim fechaFin As DateTime

            Dim ahora As DateTime = Now

            ' Example: if Now is 15/03 at 09:00, the service gets "05/03/yyyy" to "16/03/yyyy", so
            ' all of today is included.
            fechaIni = ahora.AddDays(-10)
            fechaFin = ahora.AddDays(+1)

            ' The product filter is an empty string here; CargarGridFiltro forwards the text box
            ' contents instead.
            ds = servicioFENTABEX.SelectCambioPreciosUp(id_cliente_ws, fechaIni.ToString("dd/MM/yyyy"), fechaFin.ToString("dd/MM/yyyy"), "")

            ' Only the first returned table is bound. A DataSet with no tables makes Tables(0)
            ' throw, and none of the handlers below catches that exception.
            DGVEntradaSalida.DataSource = ds.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            ' Each handler hides the form and aborts the client, so nothing more runs on that
            ' call.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            chanel.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this handler must stay above
            ' the general communication handler or it could never be reached.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            chanel.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            chanel.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The dates arrive as preformatted strings and go to the service unchanged. Both callers build
    ''' them with "dd/MM/yyyy".
    ''' </summary>
    Public Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String)

        Dim chanel = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim servicioFENTABEX = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet


            ds = servicioFENTABEX.SelectCambioPreciosUp(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro)

            DGVEntradaSalida.DataSource = ds.Tables(0)

            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            chanel.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            chanel.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            chanel.Abort()
        End Try
    End Sub


    Private Sub frmReportCambiosUP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(id_cliente_ws)
    End Sub


    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' Runs on every text change, so each keystroke sends a new service query.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), txtCodProd.Text)
    End Sub
End Class
