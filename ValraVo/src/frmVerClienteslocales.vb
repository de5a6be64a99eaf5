' A form that lists the clients linked to the id_cliente_ws value and lets the user search, add,
' edit or export them. On load, and again on every change to the search box, it fetches a DataSet
' through a new local service object and binds its first table to the grid. It then hides the
' correo column and applies centred alignment and alternating row colours. Add and edit open a new
' frmVerClientesESlocal with volverListadoClientes set to True, then hide this form. On a timeout,
' fault or communication error, a load shows a message, hides the form and aborts the shared
' client from Instancia.
Imports System.Data.SqlClient
Imports AccesoLocalDB

Public Class frmVerClienteslocales
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hide keeps this form instance and its grid alive, unlike Close.
        Me.Hide()
    End Sub

    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click
        ' A fresh detail form is created on each click, so no state carries over from an earlier
        ' add or edit.
        Dim frmVerClientesESlocal As New frmVerClientesESlocal()
        frmVerClientesESlocal.volverListadoClientes = True
        Me.Hide()
        frmVerClientesESlocal.Show()
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports the rows the grid currently holds, which after a search are only the filtered
        ' ones.
        DATAGRIDVIEW_TO_EXCEL(Me.DGVCate)
    End Sub

    Public Sub CargarClientes(id_cliente_ws As Integer)
        ' This shared client is only used to abort it in the catch blocks; the query itself goes
        ' through the separate object created below.
        Dim clienteWS = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim clientes As New FentabexToolsServiceLocal()
            Dim Tabla As New DataSet
            ' The empty DataSet created above is replaced by the returned one, and only its first
            ' table is shown.
            Tabla = clientes.SelectClientesdeClientesWS(id_cliente_ws)
            'Mostrando datos en el DatagridView
            DGVCate.DataSource = Tabla.Tables(0)
            'Ocultando columnas
            DGVCate.Columns("correo").Visible = False

            'Estilo para Celdas
            Me.DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Row colours come from the shared values colorDGPRI and colorDGSEG.
            Me.DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            Me.DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWS.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so each character typed triggers a new filtered query.
    ''' </summary>
    Public Sub txtbuscarprov_TextChanged(sender As Object, e As EventArgs) Handles txtbuscarprov.TextChanged
        Dim clienteWS = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Tabla As New DataSet

            Dim cprovl As New FentabexToolsServiceLocal()
            ' The client id comes from the id_cliente_ws value rather than a parameter, so it
            ' matches the id the form load uses.
            Tabla = cprovl.SelectClientesdeClientesWSFiltro(id_cliente_ws, txtbuscarprov.Text, Nothing)


            'Mostrando datos en el DatagridView
            Me.DGVCate.DataSource = Tabla.Tables(0)
            'Ocultando columnas
            Me.DGVCate.Columns("correo").Visible = False

            'Estilo para Celdas
            Me.DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            Me.DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            Me.DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWS.Abort()
        End Try
    End Sub

    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        ' Editing is skipped when the grid has no rows.
        If DGVCate.RowCount <> 0 Then
            Dim I As Integer = DGVCate.CurrentCell.RowIndex
            Dim Reg As DataGridViewRow = DGVCate.Rows(I)

            Dim frmVerClientesESlocal As New frmVerClientesESlocal() With {
                .volverListadoClientes = True
            }
            ' Cells are read by position (0–4, 7, 6, 13–17) and then by name, so this depends on
            ' the query's column order. DBNull in cells 13, 14 and 16 becomes an empty string. In
            ' cells 15 and 17 it becomes "0", which CBool turns into False.
            frmVerClientesESlocal.CargarEditar(CStr(Reg.Cells(0).Value), CStr(Reg.Cells(1).Value), CStr(Reg.Cells(2).Value), CStr(Reg.Cells(3).Value), CStr(Reg.Cells(4).Value), CStr(Reg.Cells(7).Value), "N", CStr(Reg.Cells(6).Value), CStr(IIf(IsDBNull(Reg.Cells(13).Value), "", Reg.Cells(13).Value)), CStr(IIf(IsDBNull(Reg.Cells(14).Value), "", Reg.Cells(14).Value)), CBool(IIf(IsDBNull(Reg.Cells(15).Value), "0", Reg.Cells(15).Value)), CStr(IIf(IsDBNull(Reg.Cells(16).Value), "", Reg.Cells(16).Value)), CBool(IIf(IsDBNull(Reg.Cells(17).Value), "0", Reg.Cells(17).Value)), CInt(Reg.Cells("id_tienda_virtual").Value), CStr(Reg.Cells("nom_localizacion_virtual").Value), CStr(Reg.Cells("Precio Venta Default").Value))
            Me.Hide()
            frmVerClientesESlocal.Show()
        End If
    End Sub

    Private Sub frmVerClienteslocales_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Loads the list for the same id_cliente_ws that the search filter later uses.
        Call CargarClientes(id_cliente_ws)
    End Sub
End Class
