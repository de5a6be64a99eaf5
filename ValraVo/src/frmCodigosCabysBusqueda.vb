' Lets the user search a remote service for CABYS codes and pick one, handing the choice back
' through public fields. The caller sets busqueda before showing the form, and Load copies it into
' the search box. Pressing Enter there queries the service, binds the first returned table to the
' grid and keeps the second as the category list. Choosing a row by button, double-click or grid
' Enter fills the code, description and tax fields and a category view filtered to that code, then
' hides the form so the caller can read them.
Imports System.ServiceModel
Public Class frmCodigosCabysBusqueda
    Public valueCodigoCabys As String
    Public valueDescripcion As String
    Public valueImpuesto As String
    ''' <summary>
    ''' Second table of the last search result; selection filters it, so it is filled only once a
    ''' search has returned tables.
    ''' </summary>
    Public valueCategorias As DataTable
    Public valueCategoriasSeleccionada As DataView
    Public busqueda As String

    Private Sub btn_elegir_arriba_Click(sender As Object, e As EventArgs) Handles btn_elegir_arriba.Click
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaProdu_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtbuscar.Text = busqueda
    End Sub

    ''' <summary>
    ''' Has no Handles clause and is reached through the upper button, grid double-click and grid
    ''' Enter. Cells are read by position (0 code, 1 description, 2 tax), so the service's column
    ''' order must match.
    ''' </summary>
    Private Sub btn_elegir_abajo_Click(sender As System.Object, e As System.EventArgs)

        If dgvCodigosCabys.RowCount <> 0 Then

            Dim indice As Integer
            Dim fila As DataGridViewRow
            indice = dgvCodigosCabys.CurrentCell.RowIndex
            fila = Me.dgvCodigosCabys.Rows(indice)

            valueCodigoCabys = CType(fila.Cells(0).Value, String)
            valueDescripcion = CType(fila.Cells(1).Value, String)
            valueImpuesto = CType(fila.Cells(2).Value, String)


            Dim dataview As New DataView(valueCategorias)
            ' Leaves visible only category rows whose codigo_cabys equals the chosen code.
            dataview.RowFilter = "codigo_cabys = " + valueCodigoCabys

            valueCategoriasSeleccionada = dataview


            ' Hiding rather than closing keeps the instance and its public fields readable by the
            ' caller.
            Me.Hide()
        End If

    End Sub

    Private Sub dgvCodigosCabys_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCodigosCabys.CellDoubleClick
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaProduFactUbica_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case 27 ' ESC
                Me.Dispose()
        End Select
    End Sub

    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbuscar.KeyPress

        ' The box text is sent as typed, with an empty second argument.
        If Asc(e.KeyChar) = Keys.Enter Then

            Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim ds As New DataSet
                ds = FentabexToolsServiceClientInstance.Instancia.ObtenerCodigosCabys(txtbuscar.Text, "")

                If ds.Tables.Count > 0 Then
                    dgvCodigosCabys.DataSource = ds.Tables(0)
                    valueCategorias = ds.Tables(1)


                    dgvCodigosCabys.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    dgvCodigosCabys.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    dgvCodigosCabys.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
                    dgvCodigosCabys.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI

                    dgvCodigosCabys.Select()
                End If

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ' On any of these three failures the user is told, the form is hidden and the
                ' shared client instance is aborted.
                client.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
            End Try
        End If
    End Sub

    Private Sub DGVCate_KeyPress(sender As Object, e As KeyPressEventArgs)
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub txtbuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbuscar.KeyDown
        If (e.KeyCode = Keys.Down) Then
            dgvCodigosCabys.Select()
        End If
    End Sub

    Private Sub DGVCate_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvCodigosCabys.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            btn_elegir_abajo_Click(sender, e)
        End If
    End Sub
    Private Sub frmCodigosCabysBusqueda_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only user or unspecified closes bring the form named MenuPrincipal back to the front.
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then
            Application.OpenForms("MenuPrincipal").Activate()
        End If
    End Sub

End Class
