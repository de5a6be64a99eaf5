''' <summary>
''' Lists a client's incomplete purchase invoices from a web service and lets the user send selected
''' ones back for reversal. Form load, the btn_mirar button and the F1 key all refresh the grid
''' through CargarGrid. The Actualizar menu item copies the selected rows into a four-column
''' DataTable, asks for confirmation and passes the table to ProcesarFacturasSeleccionadas, which
''' calls the reversal and then reloads the grid. Both service calls use the client from Instancia
''' and handle errors the same way: show a message, hide the form and abort the client.
''' </summary>
Public Class frmFacturasCompraIncompletas

    Private Sub frmFacturasCompraIncompletas_Load(sender As Object, e As EventArgs) Handles Me.Load
        CargarGrid(id_cliente_ws)
    End Sub

    ''' <summary>
    ''' The parameter shadows the outer id_cliente_ws, and every caller passes that same value. Only
    ''' the first table of the returned DataSet is bound, and it replaces the previous binding, so
    ''' the grid always shows the latest server result.
    ''' </summary>
    Private Sub CargarGrid(id_cliente_ws As Integer)
        Dim clienteWs = FentabexToolsServiceClientInstance.Instancia
        Try
            With FentabexToolsServiceClientInstance.Instancia

                Dim DataSet As New DataSet
                DataSet = .SelectFacturasCompraIncompletas(id_cliente_ws)

                'Llenar Grid Pos
                DGVFacturasIncompletas.DataSource = DataSet.Tables(0)

            End With
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem", , Nothing)
            Me.Hide()
            ' Abort tears the channel down at once rather than closing it gracefully. Exceptions
            ' other than the three caught types propagate to the caller.
            clienteWs.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema con el Servidor Dase de Datos : StackTrace", , Nothing)
            Me.Hide()
            clienteWs.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema comunicación : commProblem", , Nothing)
            Me.Hide()
            clienteWs.Abort()
        End Try
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        CargarGrid(id_cliente_ws)
    End Sub

    Private Sub frmFacturasCompraIncompletas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    Private Sub frmFacturasCompraIncompletas_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                ' Reuses the button handler. A form's KeyDown only sees keys that a focused child
                ' control has not already consumed, unless KeyPreview is enabled.
                btn_mirar_Click(sender, e)
        End Select
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ActualizarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualizarToolStripMenuItem.Click
        ' Crear una tabla temporal para almacenar los datos seleccionados
        Dim tablaFacturas As New DataTable("facturas")
        tablaFacturas.Columns.Add("id_facturaPV")
        tablaFacturas.Columns.Add("sucursal")
        tablaFacturas.Columns.Add("nro_terminal")
        tablaFacturas.Columns.Add("nom_localizacion")

        ' Recorrer las filas seleccionadas del DataGridView y agregarlas a la tabla temporal
        If (Int32.Parse(DGVFacturasIncompletas.SelectedRows.Count.ToString) > 0) Then
            For Each fila As DataGridViewRow In DGVFacturasIncompletas.SelectedRows
                ' Cells are looked up by the grid's column names, which come from the service
                ' table's headers such as "N° Factura". If the service renames a column, this
                ' lookup throws.
                Dim idFactura = fila.Cells("N° Factura").Value
                Dim sucursal = fila.Cells("Sucursal").Value
                Dim terminal = fila.Cells("N° Terminal").Value
                Dim localizacion = fila.Cells("Localización").Value

                ' Agregar los datos a la tabla temporal
                Dim nuevaFila As DataRow = tablaFacturas.NewRow()
                ' The columns were added without a type, so they are String columns and each cell
                ' value is converted to text on assignment.
                nuevaFila("id_facturaPV") = idFactura
                nuevaFila("sucursal") = sucursal
                nuevaFila("nro_terminal") = terminal
                nuevaFila("nom_localizacion") = localizacion
                tablaFacturas.Rows.Add(nuevaFila)
            Next
        Else
            MsgBox("Debe seleccionar al menos una factura para esta operación.", MsgBoxStyle.Information)
            Return
        End If

        ' Confirmar la acción con el usuario
        Dim respuesta As MsgBoxResult = MsgBox("¿Desea continuar con el reverso de las facturas seleccionadas?", MsgBoxStyle.YesNo, "Confirmación")

        ' Any answer other than Yes discards the table without calling the service.
        If respuesta = MsgBoxResult.Yes Then
            ' Llamar a la función que procesa las facturas seleccionadas
            ProcesarFacturasSeleccionadas(tablaFacturas)
        End If
    End Sub

    Private Sub ProcesarFacturasSeleccionadas(facturas As DataTable)
        Dim clienteWs = FentabexToolsServiceClientInstance.Instancia
        Try
            With FentabexToolsServiceClientInstance.Instancia

                Dim DataSet As New DataSet
                ' Sends the client id, the selected rows, and the Usuario and ZonaHoraria values.
                ' The grid is reloaded only if this call returns without an exception, so after a
                ' failure the old rows stay visible.
                .ReversarFacturasCompraIncompletas(id_cliente_ws, facturas, Usuario, ZonaHoraria)
                'Llenar Grid Pos
                CargarGrid(id_cliente_ws)

            End With
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem", , Nothing)
            Me.Hide()
            clienteWs.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema con el Servidor Dase de Datos : StackTrace", , Nothing)
            Me.Hide()
            clienteWs.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema comunicación : commProblem", , Nothing)
            Me.Hide()
            clienteWs.Abort()
        End Try
    End Sub

    Private Sub DGVFacturasIncompletas_SelectionChanged(sender As Object, e As EventArgs) Handles DGVFacturasIncompletas.SelectionChanged
        ' Selecting three rows, for example, sets the label to "Facturas Seleccionadas: 3".
        Dim filasSeleccionadas As String = DGVFacturasIncompletas.SelectedRows().Count().ToString
        ' Actualizar el Label con el número de filas seleccionadas
        lblTotalFilasSeleccionadas.Text = "Facturas Seleccionadas: " & filasSeleccionadas
    End Sub
End Class
