''' <summary>
''' Shows the current client's categories in a grid, fetched through a shared web-service client and
''' refreshed as the user types a filter. Loading binds the unfiltered list. Each text change runs a
''' filtered query and rebinds the grid. Add and Edit hide this form and open frmCategoriasES; Edit
''' first fills it with the selected row's first five cells through CargarEditar. Both queries
''' restyle the grid after binding, and on a timeout, fault or communication error they show a
''' message, hide the form and abort the client.
''' </summary>
Public Class frmCategorias

    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click


        Dim frmNuevo As frmCategoriasES = New frmCategoriasES()
        Me.Hide()
        frmNuevo.Show()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()

    End Sub

    ''' <summary>
    ''' Uses the module-level id_cliente_ws value, so that value must be set before this form first
    ''' loads.
    ''' </summary>
    Private Sub frmCategorias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarCategorias(id_cliente_ws)
    End Sub

    ''' <summary>
    ''' Binds the first table of the returned DataSet. The styling is set again after each bind,
    ''' with colorDGPRI and colorDGSEG on alternating rows.
    ''' </summary>
    Public Sub CargarCategorias(ByVal id_cliente_ws As Integer)
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsolk As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim resultado As DataSet = New DataSet()
            resultado = wsolk.SelectCategorias(id_cliente_ws)
            DGVCate.DataSource = resultado.Tables(0)

            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.FaultException

            ' This handler must come before the CommunicationException one, because FaultException
            ' derives from it and would otherwise be caught there.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVCate)
    End Sub

    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        If DGVCate.RowCount <> 0 Then
            ' Uses the row of the current cell, which may differ from the highlighted selection.
            Dim fila As Integer = (DGVCate.CurrentCell.RowIndex)
            Dim record As DataGridViewRow = DGVCate.Rows(fila)


            Dim frmEditar As New frmCategoriasES
            ' Passes cells 0 to 4 by position, so the service's column order must match
            ' CargarEditar's parameter order.
            frmEditar.CargarEditar(record.Cells(0).Value, record.Cells(1).Value, record.Cells(2).Value, record.Cells(3).Value, record.Cells(4).Value)
            Me.Hide()
            frmEditar.Show()

        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so each change makes one service call. Cleared text is still sent
    ''' as the filter.
    ''' </summary>
    Public Sub txtCategorias_TextChanged(sender As Object, e As EventArgs) Handles txtCategorias.TextChanged
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim resultado As DataSet = New DataSet()
            resultado = FentabexToolsServiceClientInstance.Instancia.SelectCategoriasFiltro(id_cliente_ws, txtCategorias.Text)

            ' Replacing the DataSource drops the earlier rows. An empty result leaves zero rows,
            ' so Edit does nothing.
            DGVCate.DataSource = resultado.Tables(0)

            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
End Class
