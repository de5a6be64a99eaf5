''' <summary>
''' Lists units of measure for the current client in the DGVCate grid, loading them from a WCF
''' service through the shared FentabexToolsServiceClientInstance.Instancia client when the form
''' loads, and loading them again with a text filter whenever txtCategorias changes. Adding and
''' editing both hide this form and open frmUnidadMedidaES, and editing first fills that form from
''' the selected row. Timeouts, service faults and communication errors show a message, hide the
''' form and abort the client. Exporting hands the grid to VariablesLocales.DATAGRIDVIEW_TO_EXCEL.
''' </summary>
Public Class frmUnidadMedida
    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click
        Dim frmUnidadMedidas As New frmUnidadMedidaES
        ' The list form is only hidden, not closed, so it stays loaded while frmUnidadMedidaES is
        ' shown.
        Hide()
        frmUnidadMedidas.Show()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Hide()
    End Sub

    Private Sub frmUnidadMedida_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fills the grid as soon as the form loads, using the client id held in VariablesLocales.
        CargarCategorias(VariablesLocales.id_cliente_ws)
    End Sub
    Public Sub CargarCategorias(id_cliente_ws As Integer)
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = ws2.SelectUnidadMedidas(id_cliente_ws)
            ' Binds the grid to the first table of the returned DataSet, then sets the alignment
            ' and alternating row colours, so every reload gets the same look.
            DGVCate.DataSource = ds.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Aborting rather than closing drops a channel that may be faulted after the error,
            ' since Close on a faulted WCF channel throws.
            ws.Abort()
        Catch ex2 As ServiceModel.FaultException
            ' This handler must stay ahead of the CommunicationException one because
            ' FaultException derives from it; in the other order, service faults would get the
            ' communication message.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex3 As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        VariablesLocales.DATAGRIDVIEW_TO_EXCEL(DGVCate)
    End Sub

    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        ' On an empty grid nothing happens, so no row lookup is attempted without data.
        If DGVCate.RowCount <> 0 Then
            Dim fila As Integer
            fila = DGVCate.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVCate.Rows(fila)
            Dim formEditarCat As New frmUnidadMedidaES
            ' Passes the first four columns of the selected row as strings in grid column order,
            ' so the column order of the service result decides what the edit form receives.
            formEditarCat.CargarEditar(CStr(row.Cells(0).Value), CStr(row.Cells(1).Value), CStr(row.Cells(2).Value), CStr(row.Cells(3).Value))
            Me.Hide()
            formEditarCat.Show()
        End If
    End Sub

    ''' <summary>
    ''' Queries the service on every text change, so each keystroke replaces the grid with the
    ''' current client's rows that match the typed filter.
    ''' </summary>
    Public Sub txtCategorias_TextChanged(sender As Object, e As EventArgs) Handles txtCategorias.TextChanged
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ds As New DataSet
            ' Calls Instancia directly; the ws local is used only to abort after a failure.
            ds = FentabexToolsServiceClientInstance.Instancia.SelectUnidadMedidasFiltro(VariablesLocales.id_cliente_ws, txtCategorias.Text)

            DGVCate.DataSource = ds.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex2 As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex3 As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub

End Class
