' Lists the current client's out-of-stock products, fetched from a remote WCF service, and lets
' the user filter them and export them to Excel. On load the grid is filled using an empty filter.
' Each change to the filter box repeats the same service call with the box text, binds the grid to
' the first returned table and reapplies centered alignment and alternating row colors. Service
' timeouts, faults and communication failures show a message, hide the form and abort the shared
' client instance.
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.ServiceModel.Description
Public Class frmSinExistencia

    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim frmAddCate As New frmVerProductosES
        Me.Hide()
        frmAddCate.Show()
    End Sub

    ''' <summary>
    ''' Hiding rather than closing keeps this form instance and its grid alive.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub frmSinExistencia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarCategorias(id_cliente_ws)
    End Sub
    Sub CargarCategorias(id_cliente_ws As Integer)
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim servicio = FentabexToolsServiceClientInstance.Instancia
            Dim resultado As DataSet = New DataSet
            ' Passing an empty filter makes the initial load match the text-box handler's call
            ' with no search text.
            resultado = servicio.SelectProductossinExistenciaFiltro(id_cliente_ws, "")
            ' Only the first table of the returned DataSet is displayed.
            DGVCate.DataSource = resultado.Tables(0)
            Me.DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' A faulted WCF channel cannot be closed gracefully, so Abort is used to tear down the
            ' shared client.
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' The export receives the grid itself, so it works from whatever rows the current filter
        ' has loaded.
        DATAGRIDVIEW_TO_EXCEL(DGVCate)
    End Sub

    Sub txtCategorias_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCategorias.TextChanged
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim resultado As DataSet = New DataSet
            ' Every keystroke triggers a full service round trip, so typing "abc" issues three
            ' calls, with "a", "ab" and "abc".
            resultado = FentabexToolsServiceClientInstance.Instancia.SelectProductossinExistenciaFiltro(id_cliente_ws, txtCategorias.Text)
            DGVCate.DataSource = resultado.Tables(0)
            Me.DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
End Class
