''' <summary>
''' Shows a customer's client records from a web service in a grid and lets the user filter them,
''' export them to Excel, or open the add/edit form. On load, CargarClientes fills the grid. Each
''' change to the search box runs a filtered query and replaces the grid's data source. Both loaders
''' then apply the same layout: they hide "correo", center the cells and alternate the row colours.
''' Add and Edit open frmVerClientesES with volverListadoClientes set to True and hide this form
''' instead of closing it. Timeouts, service faults and communication errors show a message, hide
''' the form and abort the service client obtained at the start of the method.
''' </summary>
Public Class frmVerClientes

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hiding keeps this instance and its grid data alive, so the form can be shown again
        ' without reloading.
        Me.Hide()
    End Sub

    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click

        Dim frmCR As frmVerClientesES = New frmVerClientesES()
        frmCR.volverListadoClientes = True
        Me.Hide()
        frmCR.Show()
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        Me.lblMensajes.Text = "Aguarde mientras preparamos su archivo..."
        lblMensajes.Visible = True
        ' With an empty search box, this reruns the filter handler with empty text, so the grid is
        ' reloaded from the filtered query before export.
        If txtbuscarprov.Text = "" Then
            txtbuscarprov_TextChanged(sender, e)
        End If

        DATAGRIDVIEW_TO_EXCEL(DGVCate)
        lblMensajes.Visible = False
    End Sub

    Sub CargarClientes(ByVal id_cliente_ws As Integer)
        Dim SelectClientes As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()
        Try

            Dim WSverd As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim PDS As DataSet = New DataSet()
            ' The DataSet from the service replaces the empty one created above, and only its
            ' first table is bound.
            PDS = WSverd.SelectClientesdeClientesWS(id_cliente_ws, 50)
            ' Columns are generated from the bound table, so the result must contain a "correo"
            ' column or the next line fails.
            Me.DGVCate.DataSource = PDS.Tables(0)

            ' Ocultar columnas, 
            DGVCate.Columns("correo").Visible = False

            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            'coloreado de filas
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch TimoutExc As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            ' The TimeoutException and FaultException clauses come before CommunicationException
            ' because FaultException derives from it. In the other order, the fault clause would
            ' never be reached.
            SelectClientes.Abort()
        Catch unkEx As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            SelectClientes.Abort()
        Catch CommEx As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " & "commProblem")
            Me.Hide()
            SelectClientes.Abort()
        End Try

    End Sub

    Sub txtbuscarprov_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtbuscarprov.TextChanged
        Dim SelectClientes As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try


            Dim PDS As DataSet = New DataSet
            ' The filter is applied on every keystroke, so each character typed makes a new
            ' service call and rebinds the grid.
            PDS = FentabexToolsServiceClientInstance.Instancia().SelectClientesdeClientesWSFiltro(id_cliente_ws, txtbuscarprov.Text, Nothing)
            Me.DGVCate.DataSource = PDS.Tables(0)
            DGVCate.Columns("correo").Visible = False

            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            'coloreado de filas
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch TimoutExc As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            SelectClientes.Abort()
        Catch unkEx As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            SelectClientes.Abort()
        Catch CommEx As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " & "commProblem")
            Me.Hide()
            SelectClientes.Abort()
        End Try

    End Sub

    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        ' The guard skips editing when the grid has no rows, for example after a filter that
        ' matched nothing.
        If DGVCate.RowCount <> 0 Then

            Dim cordi As Integer = DGVCate.CurrentCell.RowIndex
            Dim rowSelect As DataGridViewRow = DGVCate.Rows(cordi)
            Dim frmED As New frmVerClientesES With {
                                                         .volverListadoClientes = True
                                                        }
            ' Values are read by column position (0–4, 7, 6, 13–17) and, for the last three, by
            ' column name. Nulls become "" or "0", so a DBNull in cell 15 is passed as "0".
            frmED.CargarEditar(rowSelect.Cells(0).Value, rowSelect.Cells(1).Value, rowSelect.Cells(2).Value, rowSelect.Cells(3).Value, rowSelect.Cells(4).Value, rowSelect.Cells(7).Value, "N", rowSelect.Cells(6).Value, IIf(IsDBNull(rowSelect.Cells(13).Value), "", rowSelect.Cells(13).Value), IIf(IsDBNull(rowSelect.Cells(14).Value), "", rowSelect.Cells(14).Value), IIf(IsDBNull(rowSelect.Cells(15).Value), "0", rowSelect.Cells(15).Value), IIf(IsDBNull(rowSelect.Cells(16).Value), "", rowSelect.Cells(16).Value), IIf(IsDBNull(rowSelect.Cells(17).Value), "0", rowSelect.Cells(17).Value), CInt(rowSelect.Cells("id_tienda_virtual").Value), CStr(rowSelect.Cells("nom_localizacion_virtual").Value), CStr(rowSelect.Cells("Precio Venta Default").Value))
            Me.Hide()
            frmED.Show()

        End If

    End Sub

    Private Sub frmVerClientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The unfiltered load runs once, when the form first opens.
        CargarClientes(id_cliente_ws)
    End Sub
End Class
