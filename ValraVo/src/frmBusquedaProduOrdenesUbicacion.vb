' Shows the products for one location, fetched from a web service into the grid, and lets the user
' filter them by typing and pressing Enter. CargarUsuarios must run first: it stores the location
' that later searches reuse and fills the grid with an empty filter. Picking a row by click,
' double-click or Enter copies its first two cells into valor and valorID and hides the form, so
' the caller can still read them; Escape disposes the form instead. Service failures show a
' message, hide the form and abort the shared client.
Imports System.ServiceModel
Public Class frmBusquedaProduOrdenesUbicacion

    ''' <summary>
    ''' Set only in CargarUsuarios, so an Enter search made before that call passes Nothing as the
    ''' location.
    ''' </summary>
    Private ubicacionseleccionada As String
    Public Sub CargarUsuarios(ByVal id_cliente_ws As Integer, ByVal Ubicacion As String)

        ' clienteWS and Service1 both come from the same Instancia property, and the catch blocks
        ' abort clienteWS.
        Dim clienteWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            ubicacionseleccionada = Ubicacion
            Dim Service1 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dataSetProductoAserSeleccionadoFRMVENTAS As New DataSet
            ' An empty search text asks for the whole list for this location.
            dataSetProductoAserSeleccionadoFRMVENTAS = Service1.SelectProductosXubicacionOrdenesES(id_cliente_ws, "", Ubicacion)
            ' Only the first table of the returned DataSet is shown.
            DGVCate.DataSource = dataSetProductoAserSeleccionadoFRMVENTAS.Tables(0)

            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Catch ex As TimeoutException
            ' Each of the three WCF error kinds gets its own message; Abort drops the channel at
            ' once instead of closing it gracefully.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWS.Abort()
        End Try
    End Sub

    Private Sub frmBusquedaUsuariosActivos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtbuscar.Select()
    End Sub

    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbuscar.KeyPress
        ' Keys.Enter is 13, the same code as the carriage-return character, so Asc(e.KeyChar) = 13
        ' catches the Enter key here.
        If Asc(e.KeyChar) = Keys.Enter Then 'esto es para cuando se da enter en el textbox

            Dim clienteWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim dataSetProductoAserSeleccionadoFRMBuscarproductosOrden As New DataSet
                ' Takes the client id from VariablesLocales rather than the one passed to
                ' CargarUsuarios, and uses the typed text as the filter.
                dataSetProductoAserSeleccionadoFRMBuscarproductosOrden = FentabexToolsServiceClientInstance.Instancia.SelectProductosXubicacionOrdenesES(VariablesLocales.id_cliente_ws, txtbuscar.Text, ubicacionseleccionada)
                DGVCate.DataSource = dataSetProductoAserSeleccionadoFRMBuscarproductosOrden.Tables(0)

                DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                clienteWS.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                clienteWS.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                clienteWS.Abort()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Wired to both single and double clicks on cell content, so one click already picks the row.
    ''' </summary>
    Private Sub DGVCate_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellContentClick, DGVCate.CellContentDoubleClick
        PasarseleccionadaFRMPrincipal()
        Me.Hide()
    End Sub

    Private Sub DGVCate_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVCate.KeyDown

        Select Case e.KeyCode
            Case Keys.Escape

                ' Dispose, unlike Hide, leaves a form that cannot be shown again.
                MyBase.Dispose()

        End Select

        If (e.KeyCode = Keys.Enter) Then
            ' Stops the grid's own Enter handling, which would move to the next row before the
            ' current row is read.
            e.SuppressKeyPress = True
            PasarseleccionadaFRMPrincipal()
            Me.Hide()
        End If
    End Sub

    Private Sub frmBusquedaUsuariosActivos_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape

                MyBase.Dispose()

        End Select
    End Sub

    Private Sub txtbuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbuscar.KeyDown
        ' Down arrow moves focus from the search box to the grid, so the choice can continue by
        ' keyboard.
        If e.KeyCode = Keys.Down Then
            DGVCate.Focus()
        End If
        Select Case e.KeyCode
            Case Keys.Escape
                MyBase.Dispose()
        End Select

    End Sub
    ''' <summary>
    ''' valor gets cell 0 and valorID gets cell 1 of the chosen row; both keep their earlier values
    ''' when nothing is picked.
    ''' </summary>
    Public valor As String
    Public valorID As String
    Public Sub PasarseleccionadaFRMPrincipal() 'esta funcion captura las lineas seleccionadas en el formulario de busqueda y los pasa a la forma principal
        ' With zero rows nothing is copied and the form stays visible.
        If DGVCate.RowCount <> 0 Then
            ' The row is taken from the current cell, not from the grid's selection list.
            Dim NumeroFila As Integer = DGVCate.CurrentCell.RowIndex
            Dim selected As DataGridViewRow = DGVCate.Rows(NumeroFila)
            valor = CStr(selected.Cells(0).Value)
            valorID = CStr(selected.Cells(1).Value)


            Me.Hide()
        End If
    End Sub

    Private Sub frmBusquedaProduOrdenesUbicacion_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' Only a user close or an unknown close reason brings the form named "MenuPrincipal" back
        ' to the front.
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then
            Application.OpenForms("MenuPrincipal").Activate()


        End If
    End Sub
End Class
