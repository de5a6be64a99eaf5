' Shows a supplier's incomplete credit notes in a grid and lets the user reverse selected ones
' through a WCF service. The grid is filled from CargarGrid when the form loads, on the button or
' F1, and again after each reversal. The Actualizar menu copies the selected rows into a
' DataTable, asks for confirmation, and passes the table to ProcesarFacturasSeleccionadas, which
' calls the service and reloads. Both service calls use the shared client from
' FentabexToolsServiceClientInstance.Instancia. On a timeout, fault or communication error they
' show a message, hide the form and abort that client.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Public Class frmNCIncompletasProveedor
    Private Sub frmFacturasIncompletas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(id_cliente_ws)
    End Sub
    ''' <summary>
    ''' Only the first table of the returned DataSet is bound. Its column names become the grid
    ''' columns that the Actualizar handler reads by name.
    ''' </summary>
    Private Sub CargarGrid(id_cliente_ws As Integer)

        Dim fentabexService = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim fentabex = FentabexToolsServiceClientInstance.Instancia
            Dim objdatos As New DataSet
            objdatos = fentabex.SelectNCIncompletasProveedores(id_cliente_ws)

            DGVFacturasIncompletas.DataSource = objdatos.Tables(0)


        Catch err As TimeoutException
            ' FaultException derives from CommunicationException, so its Catch must stay above the
            ' CommunicationException one to be reached.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort is used because a faulted WCF channel cannot be closed normally.
            fentabexService.Abort()
        Catch fault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            fentabexService.Abort()
        Catch commsEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            fentabexService.Abort()
        End Try
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        CargarGrid(id_cliente_ws)
    End Sub

    Private Sub frmFacturasIncompletas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress

    End Sub

    ''' <summary>
    ''' F1 behaves like the button. The form only receives it when it has focus itself or KeyPreview
    ''' is enabled.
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
    ''' DataColumns added by name alone are String typed, so a cell value such as 1234 is stored as
    ''' "1234" in the table sent to the service.
    ''' </summary>
    Private Sub ActualizarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualizarToolStripMenuItem.Click
        ' Paso 1: Crear DataTable temporal
        Dim facturas As New DataTable("facturas")
        facturas.Columns.Add("id_facturaPV") ' ← NC
        facturas.Columns.Add("id_DocumentoPV")
        facturas.Columns.Add("sucursal")
        facturas.Columns.Add("nro_terminal")
        facturas.Columns.Add("nom_localizacion")

        ' Paso 2: Validar selección
        If Integer.Parse(DGVFacturasIncompletas.SelectedRows.Count.ToString()) > 0 Then
            ' Solo si hay filas seleccionadas
            For Each row As DataGridViewRow In DGVFacturasIncompletas.SelectedRows
                ' The grid column "N° Factura" is copied into the id_facturaPV field. Lookup by
                ' column name throws if the bound table lacks that column.
                Dim nc As Object = row.Cells("N° Factura").Value ' ← Lo guardamos como NC
                Dim id_documento As Object = row.Cells("id_DocumentoPV").Value
                Dim sucursal As Object = row.Cells("Sucursal").Value
                Dim nro_terminal As Object = row.Cells("N° Terminal").Value
                Dim nom_localizacion As Object = row.Cells("Localización").Value

                Dim newRow As DataRow = facturas.NewRow()
                newRow("id_facturaPV") = nc
                newRow("id_DocumentoPV") = id_documento
                newRow("sucursal") = sucursal
                newRow("nro_terminal") = nro_terminal
                newRow("nom_localizacion") = nom_localizacion

                facturas.Rows.Add(newRow)
            Next
        Else
            MsgBox("Debe seleccionar al menos un documento para esta operación.", MsgBoxStyle.Information)
            ' Returning here means nothing is sent to the service when no whole rows are selected.
            Return
        End If

        ' Paso 3: Confirmar la acción del usuario
        Dim confirm = MsgBox("¿Desea continuar con el reverso de los documentos seleccionados?", MsgBoxStyle.YesNo, "Confirmación")
        ' Any answer but Yes discards the table and leaves the grid as it was.
        If confirm = MsgBoxResult.Yes Then
            ProcesarFacturasSeleccionadas(facturas)
        End If
    End Sub
    Private Sub ProcesarFacturasSeleccionadas(facturas As DataTable)
        Dim fentabexService = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim fentabex = FentabexToolsServiceClientInstance.Instancia
            Dim result = New DataSet
            ' The grid reloads only after this call returns. If the call throws, the Catch blocks
            ' run instead and no reload happens.
            fentabex.ReversarNCIncompletasProveedores(id_cliente_ws, facturas, Usuario, ZonaHoraria)

            ' Recargar la grid luego del proceso
            CargarGrid(id_cliente_ws)
        Catch err As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            fentabexService.Abort()
        Catch fault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            fentabexService.Abort()
        Catch commsEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            fentabexService.Abort()
        End Try
    End Sub
    Private Sub DGVFacturasIncompletas_SelectionChanged(sender As Object, e As EventArgs) Handles DGVFacturasIncompletas.SelectionChanged
        Dim totalFilasSeleccionadas As String
        ' SelectedRows counts only fully selected rows, so selecting single cells leaves the label
        ' at 0.
        totalFilasSeleccionadas = DGVFacturasIncompletas.SelectedRows.Count.ToString()
        lblTotalFilasSeleccionadas.Text = "Documentos Seleccionados: " & totalFilasSeleccionadas
    End Sub
End Class
