' Shows a checkbox grid of active point-of-sale locations fetched from a web service, lets the
' user tick locations and enter an existence amount for each, and on accept copies the ticked rows
' into a public table that the caller reads after the form closes. Loading fills the grid, cell
' validation keeps the third column numeric, and accept builds the result. Service timeout, fault
' or communication errors show a message, hide the form and abort the client.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV
Public Class frmLocalidadesActivasSeleccion
    ''' <summary>
    ''' Gets its columns and rows only through the accept button, so closing any other way leaves it
    ''' empty.
    ''' </summary>
    Public localidadesSeleccionadas As New DataTable
    ''' <summary>
    ''' Location code left out of the grid; it must be set before the form loads to take effect.
    ''' </summary>
    Public localidadAExcluir As String

    Private Sub frmLocalidadesActivasSeleccion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarLocalizacionPVActivas()
    End Sub

    Sub CargarLocalizacionPVActivas()
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim _FentabexToolsService = FentabexToolsServiceClientInstance.Instancia
            Dim _tabla As New DataTable
            _tabla = _FentabexToolsService.SelectLocalizacionPVActivas(id_cliente_ws).Tables(0)
            ' The first row returned by the service is dropped before listing.
            _tabla.Rows.RemoveAt(0)

            Dim checkBoxColum As New DataGridViewCheckBoxColumn With {.Name = "cbxSeleccionar", .HeaderText = "#"}
            Dim nombreColumn As New DataGridViewTextBoxColumn With {.Name = "localidad", .HeaderText = "Localidad", .ReadOnly = True}
            Dim existeciaColumn As New DataGridViewTextBoxColumn With {.Name = "existencia", .HeaderText = "Existencia"}

            Me.DGV.Columns.Add(checkBoxColum)
            Me.DGV.Columns.Add(nombreColumn)
            Me.DGV.Columns.Add(existeciaColumn)

            Dim tablaDVG As New DataTable
            For i = 0 To _tabla.Rows.Count - 1
                If _tabla.Rows(i).Item("Codigo") <> localidadAExcluir Then
                    ' Every listed location starts ticked with an existence of 0.
                    Me.DGV.Rows.Add(True, _tabla.Rows(i).Item("Codigo"), 0)
                End If
            Next i
            Me.DGV.Update()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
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
    End Sub

    Private Sub GetSelectedRecords()
        ' Result columns mirror the grid's location and existence columns, and rows keep grid
        ' order.
        localidadesSeleccionadas.Columns.AddRange(New DataColumn() {New DataColumn("localidad"), New DataColumn("existencia")})

        For Each currentRow As DataGridViewRow In DGV.Rows
            If CBool(CType(currentRow.Cells("cbxSeleccionar"), DataGridViewCheckBoxCell).Value) Then
                Dim local = currentRow.Cells("localidad").Value.ToString
                ' A blank cell becomes 0; otherwise CDec converts the text, so "12.5" gives 12.5.
                Dim existencia As Decimal = IIf(currentRow.Cells("existencia").Value.ToString = "", 0.0, CDec(currentRow.Cells("existencia").Value))
                localidadesSeleccionadas.Rows.Add(local, existencia)
            End If
        Next
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        GetSelectedRecords()
        Me.Close()
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub

    Private Sub DGV_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DGV.CellValidating
        ' Index 2 is the existence column, added third during loading. Non-numeric input or an
        ' empty current value resets the cell to 0 and cancels, which keeps focus on the cell.
        If e.ColumnIndex() = 2 Then
            If Not IsNumeric(e.FormattedValue) Then
                MessageBox.Show("Ingrese un valor válido para la existencia.")
                DGV.CurrentCell.Value = 0
                DGV.Update()
                e.Cancel = True
            End If
            If DGV.CurrentCell.Value.ToString = String.Empty Then
                MessageBox.Show("Ingrese un valor para la existencia.")
                DGV.CurrentCell.Value = 0
                DGV.Update()
                e.Cancel = True
            End If
        End If
    End Sub
End Class
