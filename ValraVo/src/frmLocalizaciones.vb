''' <summary>
''' Shows a client's locations in the DGVCate grid from a web service, and opens frmLocalizacionesES
''' blank to add a location or preloaded with the selected row to edit it. On load and on each edit
''' of the filter box, the grid is bound to the first table of the returned DataSet and its styling
''' is reapplied. Timeout, fault and communication errors show a message, hide the form and abort
''' the proxy.
''' </summary>
Public Class frmLocalizaciones
    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click
        Dim niu As New frmLocalizacionesES
        Me.Hide()
        niu.Show()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Salir only hides the form, so the instance stays loaded rather than being closed.
        Me.Hide()
    End Sub

    Private Sub frmLocalizaciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Passes the shared id_cliente_ws value, which the method's parameter of the same name
        ' then shadows.
        Call CargarLocalizaciones(id_cliente_ws)
    End Sub


    Sub CargarLocalizaciones(id_cliente_ws As Integer)
        ' Abrir las conexiones
        Dim disposableProxy = FentabexToolsServiceClientInstance.Instancia()
        Try
            Dim wsLocalizaciones = FentabexToolsServiceClientInstance.Instancia()
            Dim TablaLocalizaciones As New DataSet
            TablaLocalizaciones = wsLocalizaciones.SelectLocalizacionPV(id_cliente_ws)
            ' Only the first table of the returned DataSet is shown, so the service must return at
            ' least one table.
            DGVCate.DataSource = TablaLocalizaciones.Tables(0)

            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' colorDGPRI and colorDGSEG give alternating row stripes and must be set again after
            ' each rebind.
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            disposableProxy.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            disposableProxy.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            disposableProxy.Abort()

        End Try
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVCate)
    End Sub

    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        ' With no rows, CurrentCell would be Nothing and reading its RowIndex would fail.
        If DGVCate.RowCount = 0 Then Exit Sub

        Dim cr As Integer = DGVCate.CurrentCell.RowIndex
        Dim row As DataGridViewRow = DGVCate.Rows(cr)
        Dim niu As New frmLocalizacionesES
        ' Cells are read by position, so the column order of the service's table must match
        ' CargarEditar's parameter order.
        niu.CargarEditar(row.Cells(0).Value, row.Cells(1).Value, row.Cells(2).Value, row.Cells(3).Value, row.Cells(4).Value)

        ' Hiding rather than closing keeps this instance alive while the edit form is open.
        Me.Hide()

        niu.Show()
    End Sub

    ''' <summary>
    ''' Runs on every change to the text, making one service call per keystroke with the current
    ''' text as the filter.
    ''' </summary>
    Sub txtCategorias_TextChanged(sender As Object, e As EventArgs) Handles txtCategorias.TextChanged
        ' Abrir las conexiones
        Dim disposableProxy = FentabexToolsServiceClientInstance.Instancia()
        Try


            Dim TablaLocalizaciones As New DataSet

            TablaLocalizaciones = FentabexToolsServiceClientInstance.Instancia.SelectLocalizacionPVFiltro(id_cliente_ws, txtCategorias.Text)

            DGVCate.DataSource = TablaLocalizaciones.Tables(0)

            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG



        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            disposableProxy.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            disposableProxy.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            disposableProxy.Abort()

        End Try
    End Sub


End Class
