' A Windows form that lists the current client's products that are running low on stock, fetched
' as a DataSet from a WCF service and bound to a grid. On load the list is requested with an empty
' filter, and every change to the text box requests it again using the typed text as the filter.
' Both paths style the grid the same way and handle timeout, fault and communication errors alike:
' they show a message, hide the form and abort the service client.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel

Public Class frmPorAcabarExistencia

    ''' <summary>
    ''' Hides rather than closes, so the form instance survives and can be shown again.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub frmPorAcabarExistencia_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The client id comes from shared VariablesLocales state, so it must be set before this
        ' form loads.
        CargarCategorias(VariablesLocales.id_cliente_ws)
    End Sub

    Public Sub CargarCategorias(id_cliente_ws As Integer)
        Dim svc = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim svcLocal = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            ' An empty filter string requests the unfiltered list, and only the first table of the
            ' returned DataSet is bound.
            dt = svcLocal.SelectProductoPorAcabarFiltro(id_cliente_ws, "")
            DGVCate.DataSource = dt.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Rows alternate between the two shared colours, primary on even rows and secondary on
            ' odd rows.
            DGVCate.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
        Catch ex As TimeoutException
            Dim ms As MsgBoxResult = MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            ' Abort tears down the client channel at once instead of closing it gracefully.
            svc.Abort()
        Catch ex As FaultException
            Dim ms As MsgBoxResult = MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            svc.Abort()
        Catch ex As CommunicationException
            Dim ms As MsgBoxResult = MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            svc.Abort()
        End Try
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever the grid currently shows, so a filtered view is exported as filtered.
        VariablesLocales.DATAGRIDVIEW_TO_EXCEL(DGVCate)
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, making one service round trip per change with the box's text as the
    ''' filter.
    ''' </summary>
    Public Sub txtCategorias_TextChanged(sender As Object, e As EventArgs) Handles txtCategorias.TextChanged

        Dim svc = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dt As New DataSet
            dt = FentabexToolsServiceClientInstance.Instancia.SelectProductoPorAcabarFiltro(VariablesLocales.id_cliente_ws, txtCategorias.Text)
            DGVCate.DataSource = dt.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
        Catch ex As TimeoutException
            Dim ms As MsgBoxResult = MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            svc.Abort()
        Catch ex As FaultException
            Dim ms As MsgBoxResult = MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            svc.Abort()
        Catch ex As CommunicationException
            Dim ms As MsgBoxResult = MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            svc.Abort()
        End Try
    End Sub
End Class
