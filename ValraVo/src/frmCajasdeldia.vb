Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Public Class frmCajasdeldia

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Dispose rather than Hide, so this form instance cannot be shown again after leaving
        ' through the menu.
        Me.Dispose()
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever the grid currently holds, which is nothing if CargarGrid failed to bind
        ' data.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    Sub CargarGrid()

        ' The client is fetched before the Try so that each Catch block can call Abort on it.
        Dim client = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = cliente.Selectcajasdeldia(id_cliente_ws, ZonaHoraria)
            ' Only the first table of the DataSet returned by the service is bound, and this
            ' replaces the empty DataSet created above.
            Me.DGVEntradaSalida.DataSource = ds.Tables(0)
            Me.DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Rows alternate between colorDGPRI and colorDGSEG.
            Me.DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            Me.DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            ' On timeout, the form is hidden, not disposed, and the WCF channel is aborted instead
            ' of closed.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()

        End Try

    End Sub

    Private Sub frmCajasdeldia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The service is queried each time the form loads.
        CargarGrid()
    End Sub
End Class
