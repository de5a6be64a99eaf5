''' <summary>
''' Shows a searchable list of active users for one client and location, fetched from a web service,
''' and returns the picked row through two public fields. The caller runs CargarUsuarios first,
''' which stores the location so that later Enter-key searches reuse it. Clicking a row,
''' double-clicking it or pressing Enter copies the row's first two cells into valor and valorID and
''' hides the form. Escape disposes the form instead.
''' </summary>
Public Class frmBusquedaUsuariosActivos
    Dim ubicacionseleccionada As String

    ''' <summary>
    ''' Set only when a row is selected; keeps its previous value if the grid is empty.
    ''' </summary>
    Public valor As String
    Public valorID As String
    ''' <summary>
    ''' Passes an empty filter so every active user for the location is listed; on each of the three
    ''' service errors it shows a message, hides the form and aborts the client.
    ''' </summary>
    Public Sub CargarUsuarios(id_cliente_ws As Integer, Ubicacion As String)
        Dim WSToolss As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Stored before the call so that txtbuscar_KeyPress searches within the same location
            ' even if this load fails.
            ubicacionseleccionada = Ubicacion
            Dim WSTools = FentabexToolsServiceClientInstance.Instancia
            Dim DataSet As New DataSet
            DataSet = WSTools.SelectUSUARIOSActivosFiltro(id_cliente_ws, Ubicacion, "")
            DGVCate.DataSource = DataSet.Tables(0)

            Me.DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Catch Tp As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WSToolss.Abort()
        Catch Fe As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSToolss.Abort()
        Catch Cex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSToolss.Abort()
        End Try
    End Sub

    Private Sub frmBusquedaUsuariosActivos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtbuscar.Select()
    End Sub

    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbuscar.KeyPress
        ' Character code 13 is Enter, so the search runs only when it is pressed, not on every
        ' keystroke.
        If Asc(e.KeyChar) = 13 Then
            Dim WStools As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim dataset As New DataSet
                ' The typed text is the filter, but the client id comes from VariablesLocales, not
                ' from the id passed to CargarUsuarios.
                dataset = FentabexToolsServiceClientInstance.Instancia.SelectUSUARIOSActivosFiltro(VariablesLocales.id_cliente_ws, ubicacionseleccionada, txtbuscar.Text)
                DGVCate.DataSource = dataset.Tables(0)
                Me.DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Catch Tp As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                WStools.Abort()
            Catch Fe As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                WStools.Abort()
            Catch Cex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                WStools.Abort()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Handles both single and double clicks on cell content, so one click already selects the row
    ''' and closes the list.
    ''' </summary>
    Private Sub DGVCate_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellContentDoubleClick, DGVCate.CellContentClick

        PasarseleccionadaFRMPrincipal()
        Me.Hide()
    End Sub
    Private Sub DGVCate_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVCate.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' Disposing ends the form, whereas selecting a row only hides it.
                Me.Dispose()
        End Select
        If e.KeyCode = Keys.Enter Then
            ' Marks the key as handled so the grid does not also act on Enter before the current
            ' row is read.
            e.SuppressKeyPress = True
            PasarseleccionadaFRMPrincipal()
            Me.Hide()
        End If
    End Sub

    Private Sub frmBusquedaUsuariosActivos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Dispose()
        End Select
    End Sub

    Private Sub txtbuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbuscar.KeyDown
        ' Down arrow moves focus into the grid so a result can be picked without the mouse.
        If e.KeyCode = Keys.Down Then
            DGVCate.Focus()
        End If
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Dispose()
        End Select
    End Sub
    Sub PasarseleccionadaFRMPrincipal()
        ' Skips the read on an empty result, where there is no current cell.
        If DGVCate.RowCount <> 0 Then
            Dim RowID = DGVCate.CurrentCell.RowIndex
            Dim DataGridView = DGVCate.Rows(RowID)
            ' Cell 0 fills valor and cell 1 fills valorID, so the column order returned by the
            ' service decides what each field holds.
            valor = DataGridView.Cells(0).Value
            valorID = DataGridView.Cells(1).Value
            Me.Hide()
        End If
    End Sub

    Private Sub frmBusquedaUsuariosActivos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The form named MenuPrincipal is brought forward only when the user or an unspecified
        ' reason closes this one.
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then

            Application.OpenForms.Item("MenuPrincipal").Activate()
        End If
    End Sub
End Class
