' Shows the documents sent for the current client in a grid and lets the user search them or
' export them. On load the grid is filled from a web-service call with no filter. The search
' button or F1 repeats the call with the text box as the filter. Both paths store the result in
' dsGlobal, bind its first table, and handle service errors the same way: show a message, hide the
' form and abort the client.
Imports System.ServiceModel

Public Class frmDGTEnviados
    ''' <summary>
    ''' Holds the DataSet from the latest service call. Each load replaces it, and the grid shows
    ''' only its first table.
    ''' </summary>
    Dim dsGlobal = New DataSet
    Dim documento = Nothing

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        'Salir del formulario
        Me.Hide()
    End Sub

    'PENDIENTES
    Public Sub CargarDocumentosEnviados()

        ' The client comes from the shared Instancia property rather than a new instance, so
        ' aborting it in a handler affects that shared client.
        Dim wsFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            ' Passes Nothing as the second argument, where the search path passes the text box
            ' contents.
            dsGlobal = wsFentabex.SelectDocumentosEnviadosFiltros(id_cliente_ws, Nothing)
            dtgEnviados.DataSource = dsGlobal.Tables(0)
            dtgEnviados.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgEnviados.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgEnviados.RowsDefaultCellStyle.BackColor = colorDGPRI
            dtgEnviados.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch tm As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort is used rather than Close, because Close on a faulted WCF channel throws
            ' again.
            wsFentabex.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsFentabex.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsFentabex.Abort()

        End Try


    End Sub
    Public Sub CargarDocumentosEnviadosfiltros()

        Dim wsFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            ' The text is sent unchanged, with no trimming or validation.
            dsGlobal = wsFentabex.SelectDocumentosEnviadosFiltros(id_cliente_ws, txtdoc.Text)
            dtgEnviados.DataSource = dsGlobal.Tables(0)
            dtgEnviados.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgEnviados.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dtgEnviados.RowsDefaultCellStyle.BackColor = colorDGPRI
            dtgEnviados.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch tm As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsFentabex.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsFentabex.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsFentabex.Abort()

        End Try
    End Sub

    Public Sub ActualizarGrids()
        CargarDocumentosEnviados()
    End Sub
    Public Sub ActualizarGridsfiltros()
        CargarDocumentosEnviadosfiltros()
    End Sub

    Private Sub frmDGTPendientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ActualizarGrids()
    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        ActualizarGridsfiltros()

    End Sub

    ''' <summary>
    ''' F1 and F3 reuse the button handlers, so keyboard and mouse behave alike. Escape closes the
    ''' form, while the menu and the error paths only hide it.
    ''' </summary>
    Private Sub frmDGTPendientes_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_buscar_Click(sender, e)
            Case Keys.F3
                brn_export_tickets_Click(sender, e)
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Exports whatever the grid currently shows, so a filtered search exports only the filtered
    ''' rows.
    ''' </summary>
    Private Sub brn_export_tickets_Click(sender As Object, e As EventArgs) Handles brn_export_tickets.Click
        DATAGRIDVIEW_TO_EXCEL(dtgEnviados)
    End Sub
End Class
