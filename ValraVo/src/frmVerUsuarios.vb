''' <summary>
''' Lists the users belonging to the client in the shared `id_cliente_ws`, fetched from the web
''' service into the `DGVCate` grid, and lets the operator filter them, export them or open
''' `frmUsuariosES` to add or edit one. `CargarGrid` and the search box call the same service query,
''' bind its first table and apply the same styling. Navigation hides this form instead of closing
''' it, so the instance stays alive to be shown again. A timeout, fault or communication error shows
''' a message, hides the form and aborts the shared service client.
''' </summary>
Public Class frmVerUsuarios

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hides instead of closing, so the form and its loaded grid survive for a later Show.
        Me.Hide()

    End Sub

    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click
        ' A fresh add/edit form is created on each click, and this list is hidden while it is
        ' open.
        Dim VentanaAnadir As New frmUsuariosES
        Me.Hide()
        VentanaAnadir.Show()

    End Sub
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs)

        ' Exports whatever the grid currently holds, so any search filter in effect is reflected.
        DATAGRIDVIEW_TO_EXCEL(DGVCate)

    End Sub
    ''' <summary>
    ''' Rebinds the grid with no search text, and restyles it each time because the data source is
    ''' replaced.
    ''' </summary>
    Sub CargarGrid(id_cliente_ws As Integer)

        Dim WS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WS2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = WS2.SelectClientesdeUSUARIOSWSFiltro(id_cliente_ws, "")
            ' Only the first table of the returned DataSet is shown; any other tables are ignored.
            DGVCate.DataSource = ds.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException 'Servicio web
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' A WCF client that has failed cannot be reused normally, so the shared instance is
            ' aborted rather than left open.
            WS.Abort()
        Catch ex As ServiceModel.FaultException 'Servicio web
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WS.Abort()
        Catch ex As ServiceModel.CommunicationException 'Servicio web
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WS.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Fires on every keystroke, so each character typed costs one service call with the full box
    ''' text as the filter.
    ''' </summary>
    Private Sub txtbuscarprov_TextChanged(sender As Object, e As EventArgs) Handles txtbuscarprov.TextChanged

        Dim WS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ds As New DataSet
            ds = FentabexToolsServiceClientInstance.Instancia.SelectClientesdeUSUARIOSWSFiltro(id_cliente_ws, txtbuscarprov.Text)
            DGVCate.DataSource = ds.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException 'Servicio web
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WS.Abort()
        Catch ex As ServiceModel.FaultException 'Servicio web
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WS.Abort()
        Catch ex As ServiceModel.CommunicationException 'Servicio web
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WS.Abort()
        End Try

    End Sub

    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click

        ' The Integer row count converts to Boolean: zero rows skips editing, any other count
        ' proceeds.
        If DGVCate.RowCount Then
            Dim rowIndex As Integer = Me.DGVCate.CurrentCell.RowIndex
            Dim selectedRow As DataGridViewRow = Me.DGVCate.Rows(rowIndex)

            Dim VentanaEditar As New frmUsuariosES

            ' Cells are read by position (0, 2 to 10, 15 to 22) plus one by name; columns 1 and 11
            ' to 14 are never passed, and reordering the query's columns would shift every
            ' argument.
            VentanaEditar.CargarEditar(selectedRow.Cells(0).Value, selectedRow.Cells(2).Value, selectedRow.Cells(3).Value, selectedRow.Cells(4).Value,
                                       selectedRow.Cells(5).Value, selectedRow.Cells(6).Value, selectedRow.Cells(7).Value, selectedRow.Cells(8).Value,
                                       selectedRow.Cells(9).Value, selectedRow.Cells(10).Value, selectedRow.Cells(15).Value, selectedRow.Cells(16).Value,
                                       selectedRow.Cells(17).Value, selectedRow.Cells(18).Value, selectedRow.Cells(19).Value, selectedRow.Cells(20).Value, selectedRow.Cells(21).Value, selectedRow.Cells(22).Value, selectedRow.Cells("modo conexión").Value)

            Me.Hide()
            VentanaEditar.Show()
            ' Reloads while the list is hidden, so it is current when it is shown again.
            CargarGrid(id_cliente_ws)

        End If
    End Sub

    Private Sub frmVerUsuarios_Load(sender As Object, e As EventArgs) Handles Me.Load
        CargarGrid(id_cliente_ws)
    End Sub

    Private Sub DGVCate_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellContentDoubleClick
        ' Double-clicking reuses the Editar path, which reads the row from CurrentCell rather than
        ' from the event arguments.
        EditarToolStripMenuItem_Click(sender, e)
    End Sub
End Class
