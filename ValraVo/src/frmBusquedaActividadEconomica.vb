''' <summary>
''' Shows a grid of activity types fetched through a web service client and lets the user pick one.
''' Loading fills the grid with every type, and pressing Enter in a search box replaces it with the
''' filtered result for tbxBusqueda's text. Choosing a row by double-click or Enter stores its first
''' cell in CodigoActividadSeleccionada and hides the form, so the caller reads the field
''' afterwards; Escape disposes the form without setting it. Timeouts, service faults and
''' communication errors show a message, hide the form and abort the client.
''' </summary>
Public Class frmBusquedaActividadEconomica
    ''' <summary>
    ''' This stays unset until a row is chosen, and Escape or a service error leaves it unchanged.
    ''' </summary>
    Public CodigoActividadSeleccionada As String
    Private Sub frmBusquedaActividadEconomica_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Dispose()
        End Select
    End Sub
    Private Sub frmBusquedaActividadEconomica_Load(sender As Object, e As EventArgs) Handles Me.Load
        CargarActividadesEconomicas()
    End Sub
    Private Sub CargarActividadesEconomicas()
        ' The client is taken before Try so every Catch can abort it, and it comes from the same
        ' Instancia property used for the call.
        Dim AbortConnection As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ClienteFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsActividades As New DataSet

            ' The first table of the returned DataSet is bound to the grid directly.
            dsActividades = ClienteFentabex.SelectTiposActividades()
            DGVActividades.DataSource = dsActividades.Tables(0)
            ' Both row styles get colorDGPRI, so rows are not striped.
            DGVActividades.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVActividades.AlternatingRowsDefaultCellStyle.BackColor = colorDGPRI
        Catch et As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' FaultException derives from CommunicationException, so its Catch must stay above the
            ' general communication handler to show its own message.
            Me.Hide()
            AbortConnection.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            AbortConnection.Abort()
        Catch eEndPoint As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            AbortConnection.Abort()
        End Try
        ' This runs after success or failure, leaving no row highlighted when the grid first
        ' appears.
        DGVActividades.ClearSelection()
    End Sub
    ''' <summary>
    ''' There is no Handles clause; the grid's double-click and Enter handlers call this directly.
    ''' An empty grid does nothing, otherwise the current cell's row supplies the code from column
    ''' 0.
    ''' </summary>
    Private Sub btn_elegir_abajo_Click(sender As Object, e As EventArgs)
        If DGVActividades.RowCount <> 0 Then
            Dim selectedrowindex As Integer
            selectedrowindex = DGVActividades.CurrentCell.RowIndex
            Dim selectedRow As DataGridViewRow
            selectedRow = DGVActividades.Rows(selectedrowindex)
            CodigoActividadSeleccionada = selectedRow.Cells(0).Value
            ' Hide rather than Dispose keeps the form alive so the caller can still read
            ' CodigoActividadSeleccionada.
            Me.Hide()
        End If
    End Sub
    Private Sub DGVActividades_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVActividades.CellDoubleClick
        btn_elegir_abajo_Click(sender, e)
    End Sub
    Private Sub txtbuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbuscar.KeyDown
        If e.KeyCode = Keys.Down Then
            ' The Down arrow in txtbuscar moves focus into the grid for keyboard selection.
            DGVActividades.Select()
        End If
    End Sub

    Private Sub DGVActividades_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVActividades.KeyDown
        If e.KeyCode = Keys.Enter Then
            btn_elegir_abajo_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' This handles KeyPress for both text boxes, but the filter always reads tbxBusqueda.Text.
    ''' Character 13 is the carriage return sent by Enter.
    ''' </summary>
    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxBusqueda.KeyPress, txtbuscar.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Dim AbortConnection As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim dsActividades As New DataSet
                dsActividades = FentabexToolsServiceClientInstance.Instancia.SelectTiposActividadesFiltros(tbxBusqueda.Text)

                DGVActividades.DataSource = dsActividades.Tables(0)
                DGVActividades.RowsDefaultCellStyle.BackColor = colorDGPRI
                DGVActividades.AlternatingRowsDefaultCellStyle.BackColor = colorDGPRI

                ' Focus moves to the grid, so a second Enter picks the current row through
                ' DGVActividades_KeyDown.
                DGVActividades.Select()
            Catch et As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                AbortConnection.Abort()
            Catch ex As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                AbortConnection.Abort()
            Catch eEndPoint As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                AbortConnection.Abort()
            End Try
        End If
    End Sub

    Private Sub frmBusquedaActividadEconomica_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close, or a close with reason None, brings the open form named MenuPrincipal
        ' back to the front.
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then
            Application.OpenForms("MenuPrincipal").Activate()
        End If
    End Sub

End Class
