' A supplier lookup dialog. On load it fills a grid from a web service for the current client, and
' Enter in the search box reloads the grid with the typed filter. Picking a row by Enter or
' double-click copies several of its cells into public fields, then hides the form so the caller
' can read them. A service failure shows a message, hides the form and aborts the client held in
' proxy.
Imports System.ServiceModel

Public Class frmBusquedaProveedores
    Public valuePro As String
    Public valueLocali As String
    Public valueNombreProveedor As String
    Public valuecedulacliente As String

    ''' <summary>
    ''' Set from the current row in btn_elegir_abajo_Click; they keep their earlier values when the
    ''' grid is empty.
    ''' </summary>
    Public valueCodigoProveedor As String
    Public valuecodigoactividad As String
    Public valueidTipoIdentificacion As String

    Public Sub CargarProveedores(id_cliente_ws As Integer)
        ' proxy and conexion are both read from Instancia; the catch blocks abort the one held in
        ' proxy.
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim conexion As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds = New DataSet
            ds = conexion.SelectProveedoresbuscar(id_cliente_ws)
            ' Only the first table of the returned DataSet is bound, and normal and alternating
            ' rows get the same color, so rows are not striped.
            DGVCate.DataSource = ds.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI

        Catch generatedExceptionName As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem", MsgBoxStyle.OkOnly, Nothing)
            Me.Hide()
            proxy.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el Servidor Dase de Datos : " & "StackTrace", MsgBoxStyle.OkOnly, Nothing)
            Me.Hide()
            proxy.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema comunicación : " & "commProblem", MsgBoxStyle.OkOnly, Nothing)
            Me.Hide()
            proxy.Abort()
        End Try
        ' Runs after both success and a caught failure, so the grid opens with no highlighted row.
        DGVCate.ClearSelection()
    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs)
        ' Reuses the same selection routine as double-click and Enter in the grid.
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaProdu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarProveedores(VariablesLocales.id_cliente_ws)
    End Sub

    Private Sub btn_elegir_abajo_Click(sender As Object, e As EventArgs)
        ' With no rows nothing is copied and the form stays open.
        If DGVCate.RowCount = 0 Then
        Else
            ' Uses the current cell's row, not the highlighted selection. The column indexes
            ' depend on the column order of the service table, and CStr throws on a DBNull cell.
            Dim currentRowIndex As Integer = DGVCate.CurrentCell.RowIndex
            Dim selectedRow As DataGridViewRow = DGVCate.Rows(currentRowIndex)
            valueCodigoProveedor = CStr(selectedRow.Cells(6).Value)
            valueidTipoIdentificacion = CStr(selectedRow.Cells(4).Value)
            valuecedulacliente = CStr(selectedRow.Cells(3).Value)
            valueNombreProveedor = CStr(selectedRow.Cells(2).Value)

            valuecodigoactividad = CStr(selectedRow.Cells(12).Value)
            ' The form is hidden, not closed, so the caller can still read the public fields.
            Me.Hide()
        End If
    End Sub

    Private Sub DGVCate_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellDoubleClick
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaProduFactUbica_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape disposes the form instead of hiding it, so no selection is made.
                MyBase.Dispose()
        End Select
    End Sub

    Private Sub txtbuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbuscar.KeyDown
        If e.KeyCode = Keys.Down Then
            ' The Down arrow moves focus from the search box into the grid.
            DGVCate.Select()
        End If
    End Sub

    Private Sub DGVCate_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVCate.KeyDown
        If e.KeyCode = Keys.Enter Then
            btn_elegir_abajo_Click(sender, e)
        End If
    End Sub

    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbuscar.KeyPress
        ' Character 13 is the carriage return sent by Enter.
        If Asc(e.KeyChar) = 13 Then
            Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ds = New DataSet
                ' The search text goes to the service as typed. On success, focus moves to the
                ' grid so that a second Enter picks the current row.
                ds = FentabexToolsServiceClientInstance.Instancia.SelectProveedoresWSFiltro(VariablesLocales.id_cliente_ws, txtbuscar.Text)
                DGVCate.DataSource = ds.Tables(0)
                DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGVCate.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
                DGVCate.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
                DGVCate.Select()
            Catch generatedExceptionName As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem", MsgBoxStyle.OkOnly, Nothing)
                Me.Hide()
                proxy.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el Servidor Dase de Datos : " & "StackTrace", MsgBoxStyle.OkOnly, Nothing)
                Me.Hide()
                proxy.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema comunicación : " & "commProblem", MsgBoxStyle.OkOnly, Nothing)
                Me.Hide()
                proxy.Abort()
            End Try
        End If
    End Sub

    Private Sub frmBusquedaProveedores_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Reactivates the main menu only when the close comes from the user or has no reason. An
        ' open form named MenuPrincipal is expected.
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then
            Application.OpenForms.Item("MenuPrincipal").Activate()
        End If
    End Sub
End Class
