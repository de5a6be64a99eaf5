''' <summary>
''' Shows a client's incomplete invoices in a grid, fetched from a web service, and lets the user
''' reverse the selected ones. Form load, the F1 key and the view button all go through CargarGrid,
''' which binds the grid to the first table the service returns. The reverse menu item copies the
''' selected rows into a four-column DataTable, asks for confirmation, and sends it to the service
''' with usuario and ZonaHoraria. It then reloads the grid. Both service calls handle timeout, fault
''' and communication errors the same way: a message box, hiding the form, and aborting the shared
''' client instance.
''' </summary>
Public Class frmFacturasIncompletas
    Private Sub frmFacturasIncompletas_Load(sender As Object, e As EventArgs) Handles Me.Load
        CargarGrid(id_cliente_ws)
    End Sub

    Private Sub CargarGrid(id_cliente_ws As Integer)
        ' The client is taken before the Try so that the Catch blocks can abort it; it comes from
        ' the same Instancia property as servicio.
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim cDatos As New DataSet
            cDatos = servicio.SelectFacturasIncompletas(id_cliente_ws)
            ' Only the first table of the returned DataSet is bound. The reverse action reads
            ' cells by column name ("N° Factura", "Sucursal", "N° Terminal", "Localización"), so
            ' this table must supply those column names.
            DGVFacturasIncompletas.DataSource = cDatos.Tables(0)
        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' On any handled error the form is hidden, not closed, and the channel is aborted at
            ' once rather than closed gracefully.
            Me.Hide()
            client.Abort()
        Catch ext As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ext As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub
    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        CargarGrid(id_cliente_ws)
    End Sub

    Private Sub frmFacturasIncompletas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
    End Sub

    Private Sub frmFacturasIncompletas_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F1 refreshes by calling the view button's handler, passing the KeyEventArgs in as its
        ' EventArgs.
        Select Case e.KeyCode
            Case Keys.F1
                btn_mirar_Click(sender, e)
        End Select
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub


    Private Sub ActualizarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualizarToolStripMenuItem.Click
        ' 1. Crear un DataTable para almacenar las facturas seleccionadas
        Dim facturas As New DataTable("facturas")
        ' Columns added by name alone are of type String, so cell values are stored as text; for
        ' example, the number 123 becomes "123".
        facturas.Columns.Add("id_facturaPV")
        facturas.Columns.Add("sucursal")
        facturas.Columns.Add("nro_terminal")
        facturas.Columns.Add("nom_localizacion")

        ' 2. Determinar si hay filas seleccionadas y añadir datos al DataTable
        If Integer.Parse(DGVFacturasIncompletas.SelectedRows.Count.ToString) > 0 Then
            ' Each selected grid row becomes one DataTable row, so selecting three invoices sends
            ' three rows.
            For Each row As DataGridViewRow In DGVFacturasIncompletas.SelectedRows
                Dim id_factura_pv = row.Cells("N° Factura").Value
                Dim sucursal = row.Cells("Sucursal").Value
                Dim nro_terminal = row.Cells("N° Terminal").Value
                Dim nom_localizacion = row.Cells("Localización").Value

                ' Añadir los datos al DataTable
                Dim newRow As DataRow = facturas.NewRow()
                newRow("id_facturaPV") = id_factura_pv
                newRow("sucursal") = sucursal
                newRow("nro_terminal") = nro_terminal
                newRow("nom_localizacion") = nom_localizacion
                facturas.Rows.Add(newRow)
            Next
        Else
            MsgBox("Debe seleccionar al menos una factura para esta operación.", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' 3. Confirmar la acción con el usuario
        Dim response As MsgBoxResult = MsgBox("¿Desea continuar con el reverso de las facturas seleccionadas?", MsgBoxStyle.YesNo, "Confirmación")

        ' Any answer other than Yes discards the table and sends nothing.
        If response = MsgBoxResult.Yes Then
            ' 4. Enviar el DataTable al servicio web para ejecutar la acción
            ProcesarFacturasSeleccionadas(facturas)
        End If
    End Sub

    ' Nueva función para ejecutar la acción en las facturas seleccionadas
    Private Sub ProcesarFacturasSeleccionadas(facturas As DataTable)
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            ' Aquí llamas al servicio web pasándole el DataTable de facturas
            Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim cDatos As New DataSet
            cDatos = servicio.ReversarFacturasIncompletas(id_cliente_ws, facturas, usuario, ZonaHoraria)
            ' Reloading through CargarGrid shows the service's list after the reversal; if that
            ' reload fails, CargarGrid's own handlers report it.
            CargarGrid(id_cliente_ws)
        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ext As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ext As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' The label tracks every selection change, so it shows the same count of rows that the reverse
    ''' action would send.
    ''' </summary>
    Private Sub DGVFacturasIncompletas_SelectionChanged(sender As Object, e As EventArgs) Handles DGVFacturasIncompletas.SelectionChanged
        ' Asignar el total de filas al Label
        Dim total As String = DGVFacturasIncompletas.SelectedRows.Count.ToString
        lblTotalFilasSeleccionadas.Text = "Facturas Seleccionadas: " & total
    End Sub
End Class
