' Lists a supplier's incomplete debit-note documents from the web service and lets the user
' reverse the selected ones. Form load, F1 and the look button all call CargarGrid, which fills
' the grid from the service. The update menu copies the selected rows into a DataTable and, after
' a yes/no confirmation, ProcesarFacturasSeleccionadas sends that table for reversal and reloads
' the grid. Both service calls use the shared client instance. On a timeout, fault or
' communication error they show a message, hide the form and abort that client.
Imports ValraVo.WSwolkPV

Public Class frmNDIncompletasProveedor
    Private Sub frmFacturasIncompletas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(VariablesLocales.id_cliente_ws)
    End Sub

    ''' <summary>
    ''' Binds the first table of the returned DataSet, so the grid's columns are whatever the
    ''' service returns. The row copying in the update handler depends on columns named "N°
    ''' Factura", "id_DocumentoPV", "Sucursal", "N° Terminal" and "Localización" being present.
    ''' </summary>
    Private Sub CargarGrid(id_cliente_ws As Integer)
        Dim cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ds As New DataSet
            ds = FentabexToolsServiceClientInstance.Instancia.SelectNDIncompletasProveedores(id_cliente_ws)
            DGVFacturasIncompletas.DataSource = ds.Tables(0)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            cliente.Abort()
        Catch ex As Global.System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            cliente.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        CargarGrid(VariablesLocales.id_cliente_ws)
    End Sub

    Private Sub frmFacturasIncompletas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress

    End Sub

    ''' <summary>
    ''' F1 reuses the look button's handler and passes the KeyEventArgs through as its EventArgs,
    ''' which that handler ignores.
    ''' </summary>
    Private Sub frmFacturasIncompletas_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_mirar_Click(sender, e)
        End Select
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each selected grid row becomes one row of a five-column table whose column names are what
    ''' the reversal call receives, with the grid's "N° Factura" value stored as id_facturaPV. Rows
    ''' are taken in SelectedRows order, not grid order.
    ''' </summary>
    Private Sub ActualizarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualizarToolStripMenuItem.Click
        ' Crear un DataTable para las facturas seleccionadas
        Dim facturasSeleccionadas As New DataTable("facturas")
        facturasSeleccionadas.Columns.Add("id_facturaPV")
        facturasSeleccionadas.Columns.Add("id_DocumentoPV")
        facturasSeleccionadas.Columns.Add("sucursal")
        facturasSeleccionadas.Columns.Add("nro_terminal")
        facturasSeleccionadas.Columns.Add("nom_localizacion")

        ' Recorrer las filas seleccionadas en el DataGridView
        If Integer.Parse(DGVFacturasIncompletas.SelectedRows.Count.ToString) > 0 Then
            For Each fila As DataGridViewRow In DGVFacturasIncompletas.SelectedRows
                Dim consecutivo = fila.Cells("N° Factura").Value
                Dim id_documentoPV = fila.Cells("id_DocumentoPV").Value
                Dim sucursal = fila.Cells("Sucursal").Value
                Dim N_Terminal = fila.Cells("N° Terminal").Value
                Dim localizacion = fila.Cells("Localización").Value
                Dim nuevaFila As DataRow = facturasSeleccionadas.NewRow()
                nuevaFila("id_facturaPV") = consecutivo
                nuevaFila("id_DocumentoPV") = id_documentoPV
                nuevaFila("sucursal") = sucursal
                nuevaFila("nro_terminal") = N_Terminal
                nuevaFila("nom_localizacion") = localizacion
                facturasSeleccionadas.Rows.Add(nuevaFila)
            Next
        Else
            MsgBox("Debe seleccionar al menos un documento para esta operación.", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' Confirmar con el usuario antes de proceder
        If MsgBox("¿Desea continuar con el reverso de los documentos seleccionados?", MsgBoxStyle.YesNo, "Confirmación") = MsgBoxResult.Yes Then
            ' Aquí llamas al servicio para realizar la actualización
            ProcesarFacturasSeleccionadas(facturasSeleccionadas)
        End If
    End Sub

    ''' <summary>
    ''' Sends the whole selection in a single call, together with the client id, user and time zone
    ''' from VariablesLocales. The returned DataSet is not used. The grid is reloaded only when the
    ''' call raises none of the caught exceptions; if that reload fails, CargarGrid's own handlers
    ''' report it.
    ''' </summary>
    Private Sub ProcesarFacturasSeleccionadas(facturas As DataTable)
        Dim cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ds As New DataSet
            ds = FentabexToolsServiceClientInstance.Instancia.ReversarNDIncompletasProveedores(VariablesLocales.id_cliente_ws, facturas, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            CargarGrid(VariablesLocales.id_cliente_ws)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            cliente.Abort()
        Catch ex As Global.System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            cliente.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every selection change, so selecting three rows shows "Documentos Seleccionados: 3",
    ''' and clearing the selection shows 0.
    ''' </summary>
    Private Sub DGVFacturasIncompletas_SelectionChanged(sender As Object, e As EventArgs) Handles DGVFacturasIncompletas.SelectionChanged
        ' Mostrar el total de filas seleccionadas
        Dim totalFilasSeleccionadas As String = DGVFacturasIncompletas.SelectedRows.Count.ToString()
        lblTotalFilasSeleccionadas.Text = "Documentos Seleccionados: " & totalFilasSeleccionadas
    End Sub
End Class
