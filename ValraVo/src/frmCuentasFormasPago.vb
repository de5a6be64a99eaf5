' Shows the client's payment-method accounts in a grid. The grid is filled from a web service when
' the form loads, and refilled through a filtered service call as the search box changes. Both
' load paths bind the first table of the returned DataSet to DGVCate and reapply the same centered
' alignment and alternating row colours. Add and edit open frmCuentasFormasPagoES and hide this
' form; edit first hands it the selected row's values through CargarEditar. On a timeout, service
' fault or communication failure, the form shows a message, hides itself and aborts the client.
Imports ValraVo.WSwolkPV

Public Class frmCuentasFormasPago


    ''' <summary>
    ''' Hides rather than closes this form, so its instance and grid stay alive while the entry form
    ''' is open.
    ''' </summary>
    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click
        Dim frm As New frmCuentasFormasPagoES

        Me.Hide()
        frm.Show()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Load fires only the first time a form is shown, so if this instance is shown again the
        ' grid keeps its old rows.
        Me.Hide()
    End Sub

    Private Sub frmCategorias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The id_cliente_ws passed here is the outer shared value; the parameter of the same name
        ' below shadows it inside the method.
        CargarCuentasFormasPago(id_cliente_ws)
    End Sub

    Sub CargarCuentasFormasPago(ByVal id_cliente_ws As Integer)
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSC = FentabexToolsServiceClientInstance.Instancia
            Dim dtsCategorias As New DataSet
            dtsCategorias = WSC.SelectCuentasFormasdePago(id_cliente_ws)
            ' Only the first table is bound; an empty table leaves an empty grid, which the
            ' RowCount check in the edit handler guards against.
            DGVCate.DataSource = (dtsCategorias.Tables(0))
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch timeEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Ejemplo +000 0000 0000 " &
                   ": Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort drops the channel at once, where a graceful Close would itself throw on a
            ' faulted channel.
            ws.Abort()
        Catch faultEx As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Ejemplo +000 0000 0000 " &
                   ": Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch commEx As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Ejemplo +000 0000 0000 " &
                   ": Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVCate)
    End Sub


    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        If DGVCate.RowCount <> 0 Then
            Dim int As Integer = DGVCate.CurrentCell.RowIndex

            Dim myRow As DataGridViewRow = DGVCate.Rows(int)

            Dim frm As New frmCuentasFormasPagoES
            ' Cells are read by position (0, 1, 2 and 8), so reordering the service's columns
            ' changes what the edit form receives; a DBNull in cell 8 is sent as an empty string.
            frm.CargarEditar(myRow.Cells(0).Value, myRow.Cells(1).Value, myRow.Cells(2).Value, IIf(IsDBNull(myRow.Cells(8).Value) = True, "", myRow.Cells(8).Value))
            Me.Hide()
            frm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke makes one service call. Clearing the box sends an empty filter instead of
    ''' reusing CargarCuentasFormasPago.
    ''' </summary>
    Public Sub txtCategorias_TextChanged(sender As Object, e As EventArgs) Handles txtCategorias.TextChanged
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dtsCategorias As New DataSet
            ' The box's current text is sent as typed, so the service decides how the filter
            ' matches.
            dtsCategorias = FentabexToolsServiceClientInstance.Instancia.SelectCuentasFormasdePagoFiltro(id_cliente_ws, txtCategorias.Text)
            DGVCate.DataSource = (dtsCategorias.Tables(0))
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch timeEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Ejemplo +000 0000 0000 " &
                   ": Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch faultEx As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Ejemplo +000 0000 0000 " &
                   ": Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch commEx As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Ejemplo +000 0000 0000 " &
                   ": Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

End Class
