' A dialog that lists composite products for the current client, fetched from a web service, and
' hands the chosen row back to its caller. Loading fills the grid, and pressing Enter in the
' search box refills it with a filtered query. The choose buttons, a double-click on the grid and
' F2 all go through btn_elegir_abajo_Click. That method copies the row's values into the public
' fields and hides the form, so the caller can still read them. If a service call fails, the user
' sees a message, the form hides and the shared client is aborted.
Imports System.Data.SqlClient
Imports ValraVo.WSwolkPV.FentabexToolsServiceClient
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports System.Web
Public Class frmBusquedaProduCompuesto

    ''' <summary>
    ''' These three fields are set only when a row is chosen, and are read by the caller after the
    ''' form hides.
    ''' </summary>
    Public valuePro As String
    Public valueLocali As String
    Public valuePrecioCompra As Decimal

    ''' <summary>
    ''' Binds the first table of the returned DataSet to the grid, which replaces any earlier
    ''' results, then reapplies the centred alignment and alternating row colours.
    ''' </summary>
    Public Sub CargarProductos(id_cliente_ws As Integer)

        Dim ws = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim WSFentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = WSFentabexToolsServiceClient.SelectProductosCompuestosPVXES(id_cliente_ws)
            DGVCate.DataSource = ds.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort drops the faulted channel immediately rather than attempting a graceful close.
            ws.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    Private Sub btn_elegir_arriba_Click(sender As Object, e As EventArgs) Handles btn_elegir_arriba.Click
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaProdu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarProductos(id_cliente_ws)
    End Sub

    Private Sub btn_elegir_abajo_Click(sender As Object, e As EventArgs) Handles btn_elegir_abajo.Click

        ' With an empty grid nothing happens: the fields keep their previous values and the form
        ' stays open.
        If DGVCate.RowCount = 0 Then
        Else
            Dim curRowIndex As Integer
            curRowIndex = Me.DGVCate.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVCate.Rows(curRowIndex)
            ' Columns are read by position: 1 gives the product, 3 the location and 14 the
            ' purchase price. If the service changes its column order, these fields will get
            ' different values.
            valuePro = row.Cells(1).Value
            valueLocali = row.Cells(3).Value
            valuePrecioCompra = row.Cells(14).Value
            ' The form is hidden rather than closed, so the instance and its fields stay available
            ' to the caller.
            Me.Hide()
        End If

    End Sub

    Private Sub DGVCate_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellDoubleClick
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaProduFactUbica_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case (e.KeyCode)

            Case Keys.Escape
                ' Escape disposes the form instead of hiding it, so nothing is chosen and the
                ' instance cannot be shown again.
                Dispose()
            Case Keys.F2
                btn_elegir_abajo_Click(sender, e)

        End Select
    End Sub

    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbuscar.KeyPress
        ' Character code 13 is the Enter key.
        If Asc(e.KeyChar) = 13 Then
            Dim ws = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ds As New DataSet

                ' The search text is sent exactly as typed, including when it is empty.
                ds = FentabexToolsServiceClientInstance.Instancia.SelectProductosCompuestosPVXESFiltro(id_cliente_ws, txtbuscar.Text)
                DGVCate.DataSource = ds.Tables(0)
                DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
                DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ws.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ws.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                ws.Abort()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if wired up elsewhere.
    ''' </summary>
    Private Sub DGVCate_KeyPress(sender As Object, e As KeyPressEventArgs)
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaProduCompuesto_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only user or unspecified closes bring the main menu back to the front. Hiding the form
        ' does not raise this event.
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then
            Application.OpenForms("MenuPrincipal").Activate()
        End If
    End Sub

End Class
