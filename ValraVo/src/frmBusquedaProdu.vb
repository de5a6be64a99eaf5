' Lets the user search the product catalogue for the current client and pick one product.
' CargarProductos fills the grid from the shared service client when the form loads. Pressing
' Enter in the search box replaces the grid contents with a filtered result. The double-click,
' Enter-in-grid and button handlers all go through btn_elegir_abajo_Click, which copies the chosen
' row into the public value fields and then hides the form. If a service call fails, the form
' hides and the shared client is aborted.
Imports System.ServiceModel
Public Class frmBusquedaProdu
    ''' <summary>
    ''' These fields are set from the chosen row just before the form hides, so the caller reads
    ''' them afterwards. If nothing is chosen, they keep their earlier values.
    ''' </summary>
    Public valuePro As String
    Public valueNombre As String
    Public valueLocali As String
    Public valuePrecioCompra As Decimal
    Sub CargarProductos(id_cliente_ws As Integer)
        ' This is captured outside the Try so the catch blocks can abort the same shared client
        ' instance.
        Dim wsPV2 = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsPV = FentabexToolsServiceClientInstance.Instancia
            Dim dst As New DataSet
            dst = wsPV.SelectProductosPVXES(id_cliente_ws)
            Me.DGVCate.DataSource = dst.Tables(0)

            Me.DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            Me.DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGPRI
            ' Columns are hidden by header text, so the service's column names must match these
            ' strings exactly.
            Me.DGVCate.Columns("id").Visible = False
            Me.DGVCate.Columns("Tipo Código").Visible = False
            Me.DGVCate.Columns("Código Proveedor").Visible = False
            Me.DGVCate.Columns("Unidad Medida Hacienda").Visible = False
            Me.DGVCate.Columns("Unidad Medida Interna").Visible = False
            Me.DGVCate.Columns("Existencia Minima").Visible = False
            Me.DGVCate.Columns("Unidades a Reponer").Visible = False
            Me.DGVCate.Columns("Producto Compuesto").Visible = False

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Proveedor 555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsPV2.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this handler must stay before
            ' the more general one below; otherwise it could never run.
            MsgBox("Comunícate con el soporte técnico Proveedor 555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsPV2.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Proveedor 555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsPV2.Abort()
        End Try
    End Sub

    Private Sub btn_elegir_arriba_Click(sender As Object, e As EventArgs) Handles btn_elegir_arriba.Click
        ' The upper button shares the selection routine with the lower one.
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaProdu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarProductos(id_cliente_ws)
    End Sub
    ''' <summary>
    ''' This picks the row of the current cell and reads its cells by position (1, 2, 3 and 14), not
    ''' by name. It therefore relies on the column order the service returns, whether or not a
    ''' column is visible. The RowCount check makes an empty grid do nothing.
    ''' </summary>
    Private Sub btn_elegir_abajo_Click(sender As Object, e As EventArgs)
        If Me.DGVCate.RowCount <> 0 Then
            Dim indexRow As Integer
            Dim row As DataGridViewRow
            indexRow = Me.DGVCate.CurrentCell.RowIndex
            row = Me.DGVCate.Rows(indexRow)
            valuePro = row.Cells(1).Value
            valueNombre = row.Cells(2).Value
            valueLocali = row.Cells(3).Value
            valuePrecioCompra = row.Cells(14).Value
            Me.Hide()
        End If
    End Sub

    Private Sub DGVCate_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellDoubleClick
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaProduFactUbica_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape disposes the form instead of hiding it, so no value fields are set for
                ' this search.
                Me.Dispose()
        End Select

    End Sub

    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbuscar.KeyPress
        ' Character code 13 is Enter. Only that key runs the filtered search with the current box
        ' text.
        If Microsoft.VisualBasic.Asc(e.KeyChar) = 13 Then
            Dim wsPV2 = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim dst As New DataSet
                dst = FentabexToolsServiceClientInstance.Instancia.SelectProductosPVXESFiltro(id_cliente_ws, txtbuscar.Text)
                Me.DGVCate.DataSource = dst.Tables(0)

                Me.DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Me.DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Me.DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
                Me.DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGPRI
                ' Focus moves to the grid so Enter or a double-click can choose a result straight
                ' away.
                Me.DGVCate.Select()
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Proveedor 555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wsPV2.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Proveedor 555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wsPV2.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Proveedor 555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wsPV2.Abort()
            End Try
        End If
    End Sub

    Private Sub DGVCate_KeyPress(sender As Object, e As KeyPressEventArgs)
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub txtbuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbuscar.KeyDown
        ' Down arrow moves focus from the search box into the results grid.
        If e.KeyCode = Keys.Down Then
            Me.DGVCate.Select()
        End If
    End Sub

    Private Sub DGVCate_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVCate.KeyDown
        ' Enter in the grid chooses the row under the current cell.
        If e.KeyCode = Keys.Enter Then
            btn_elegir_abajo_Click(sender, e)
        End If
    End Sub

    Private Sub frmBusquedaProdu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The form named "MenuPrincipal" is brought forward only when the user closes this form or
        ' no close reason is given.
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then
            Application.OpenForms.Item("MenuPrincipal").Activate()
        End If
    End Sub
End Class
