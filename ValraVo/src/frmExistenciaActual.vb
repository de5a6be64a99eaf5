' Form that lists a client's current product stock, fetched from the web service, in the DGVCate
' grid. On load, CargarExistencias queries with an empty filter, and each edit of txtCategorias
' repeats the query with the box's text. Both paths bind the first returned table and apply the
' same centring and alternating row colours. On a timeout, fault or communication error, each path
' shows a support message, hides the form and aborts the client it fetched before its Try block.
Imports ValraVo.WSwolkPV
Public Class frmExistenciaActual
    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim menuPrincipal As New frmVerProductosES
        Me.Hide()
        menuPrincipal.Show()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The parameter of CargarExistencias shadows the outer id_cliente_ws, so the value passed here
    ''' is the one used inside.
    ''' </summary>
    Private Sub frmCategorias_Load(sender As Object, e As EventArgs) Handles Me.Load
        CargarExistencias(id_cliente_ws)
    End Sub
    ''' <summary>
    ''' Passing "" as the filter asks for the unfiltered list, the same request the text box sends
    ''' when it is cleared.
    ''' </summary>
    Sub CargarExistencias(ByVal id_cliente_ws As Integer)
        'Indico el WebService que voy a utilizar 
        Dim WOLKWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            'Indico el WebService que voy a utilizar 
            Dim WOLKWS2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dataset As New DataSet
            dataset = WOLKWS2.SelectProductosExistenciaActualFiltro(id_cliente_ws, "")
            ' Only the first table of the returned DataSet is shown.
            DGVCate.DataSource = dataset.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            '-----colores-----
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch toa As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            WOLKWS.Abort()
        Catch nfa As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            WOLKWS.Abort()
        Catch ce As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            WOLKWS.Abort()

        End Try
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever the grid currently holds, including any filter applied through
        ' txtCategorias.
        DATAGRIDVIEW_TO_EXCEL(Me.DGVCate)
    End Sub

    Public Sub txtCategorias_TextChanged(sender As Object, e As EventArgs) Handles txtCategorias.TextChanged
        'Indico el WebService que voy a utilizar 
        Dim WOLKWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim dataset As New DataSet
            ' This runs on every change of the text, so typing "abc" sends three requests,
            ' filtered by "a", "ab" and "abc".
            dataset = FentabexToolsServiceClientInstance.Instancia.SelectProductosExistenciaActualFiltro(VariablesLocales.id_cliente_ws, txtCategorias.Text)
            DGVCate.DataSource = dataset.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            '-----colores-----
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch toa As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            WOLKWS.Abort()
        Catch nfa As System.ServiceModel.FaultException
            ' Must stay before the CommunicationException catch, for the same reason as in
            ' CargarExistencias.
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            WOLKWS.Abort()
        Catch ce As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            WOLKWS.Abort()

        End Try
    End Sub
End Class
