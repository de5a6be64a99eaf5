''' <summary>
''' Lists a client's incomplete credit notes fetched from a web service and lets the user reverse
''' selected ones. The list loads when the form is first shown, on the view button or on F1, and
''' CargarGrid binds the first table of the returned DataSet to the grid. The Actualizar menu item
''' copies the selected rows into a five-column DataTable, asks for confirmation, then
''' ProcesarFacturasSeleccionadas sends it with id_cliente_ws, Usuario and ZonaHoraria and reloads
''' the grid. Both service calls handle failures the same way: show a message, hide the form and
''' abort the client from FentabexToolsServiceClientInstance.Instancia.
''' </summary>
Public Class frmNCIncompletasClientes
    Private Sub frmFacturasIncompletas_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Shown fires after the form is first displayed, so the window is already on screen when
        ' the service call runs.
        CargarGrid(id_cliente_ws)
    End Sub

    ''' <summary>
    ''' Every caller passes id_cliente_ws, so the parameter always carries that client id.
    ''' </summary>
    Private Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim conexionWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim servicioWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim lNCIncompletas As New DataSet
            lNCIncompletas = servicioWS.SelectNCIncompletasClientes(id_cliente_ws)
            ' The grid's columns come from the service table, so its column names must include
            ' those read in ActualizarToolStripMenuItem_Click, such as "N° Factura".
            DGVFacturasIncompletas.DataSource = lNCIncompletas.Tables(0)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            'forzar a cerrar cuando pierde la conexión 
            Me.Hide()
            ' Abort drops the channel at once instead of attempting a graceful close on a
            ' connection that has already failed.
            conexionWS.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            'forzar a cerrar cuando pierde la conexión 
            Me.Hide()
            conexionWS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
            'forzar a cerrar cuando pierde la conexión 
            Me.Hide()
            conexionWS.Abort()
        End Try
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        CargarGrid(id_cliente_ws)
    End Sub

    Private Sub frmFacturasIncompletas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

    End Sub


    Private Sub frmFacturasIncompletas_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_mirar_Click(sender, e)
        End Select
    End Sub
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ActualizarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualizarToolStripMenuItem.Click
        ' The columns are added without a type, so they hold strings and each cell value is
        ' converted when it is assigned.
        Dim facturasSeleccionadas As New DataTable("facturas")
        facturasSeleccionadas.Columns.Add("id_facturaPV")
        facturasSeleccionadas.Columns.Add("id_DocumentoPV")
        facturasSeleccionadas.Columns.Add("sucursal")
        facturasSeleccionadas.Columns.Add("nro_terminal")
        facturasSeleccionadas.Columns.Add("nom_localizacion")


        ' Validar que haya al menos una fila seleccionada
        If Integer.Parse(DGVFacturasIncompletas.SelectedRows.Count.ToString) > 0 Then
            For Each row As DataGridViewRow In DGVFacturasIncompletas.SelectedRows
                ' A cell name that is not a grid column throws an ArgumentException.
                Dim id_facturaPV = row.Cells("N° Factura").Value
                Dim id_DocumentoPV = row.Cells("id_DocumentoPV").Value
                Dim sucursal = row.Cells("Sucursal").Value
                Dim nro_terminal = row.Cells("N° Terminal").Value
                Dim nom_localizacion = row.Cells("Localización").Value

                Dim newRow As DataRow = facturasSeleccionadas.NewRow()
                newRow("id_facturaPV") = id_facturaPV
                newRow("id_DocumentoPV") = id_DocumentoPV
                newRow("sucursal") = sucursal
                newRow("nro_terminal") = nro_terminal
                newRow("nom_localizacion") = nom_localizacion
                facturasSeleccionadas.Rows.Add(newRow)
            Next
        Else
            ' An empty selection stops here, before the confirmation, so the service is never
            ' called with an empty table.
            MsgBox("Debe seleccionar al menos un documento para esta operación.", vbInformation)
            Return
        End If

        'preguntar si desea proceder con la siguiente operación
        Dim pregunta As MsgBoxResult = MsgBox("¿Desea continuar con el reverso de los documentos seleccionados?", MsgBoxStyle.YesNo, "Confirmación")
        ' Any answer other than Yes leaves the documents untouched.
        If pregunta = MsgBoxResult.Yes Then
            ' Llamar a la función para procesar las facturas seleccionadas
            ProcesarFacturasSeleccionadas(facturasSeleccionadas)
        End If



    End Sub

    Private Sub ProcesarFacturasSeleccionadas(ByVal facturas As DataTable)
        Dim conexionWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim servicioWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ncIncompletasReversada As New DataSet

            ' The selected rows go to the service as one table, so several documents are reversed
            ' in a single call.
            servicioWS.ReversarNCIncompletasClientes(id_cliente_ws, facturas, Usuario, ZonaHoraria)

            ' The reload runs only if the reverse call did not throw, so the grid then shows what
            ' the server returns after the reversal.
            CargarGrid(id_cliente_ws)


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            conexionWS.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            conexionWS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            conexionWS.Abort()
        End Try
    End Sub
    Private Sub DGVFacturasIncompletas_SelectionChanged(sender As Object, e As EventArgs) Handles DGVFacturasIncompletas.SelectionChanged
        Dim totalFilasSeleccionadas As String = DGVFacturasIncompletas.SelectedRows.Count.ToString()
        ' Selecting three rows, for example, shows "Documentos Seleccionados: 3".
        lblTotalFilasSeleccionadas.Text = "Documentos Seleccionados: " & totalFilasSeleccionadas


    End Sub
End Class
