' Lists a client's incomplete documents from a web service in a grid and lets the user reverse the
' selected ones. On Shown, F1 or the view button, CargarGrid fetches the data for
' VariablesLocales.id_cliente_ws and binds it to the grid. The update menu copies each selected
' row into a five-column table, asks for confirmation, then ProcesarFacturasSeleccionadas sends it
' to the service and reloads the grid. Both service calls handle timeout, fault and communication
' errors the same way: show a message, hide the form and abort the client obtained at the start of
' the method.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Drawing.Drawing2D
Imports ValraVo.WSwolkPV
Imports System.ServiceModel

Imports System.Net.Http

Public Class frmNDIncompletasClientes

    Private Sub frmFacturasIncompletas_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Loading on Shown means the form is already visible while the service call runs; every
        ' later reload uses the same client id.
        CargarGrid(VariablesLocales.id_cliente_ws)

    End Sub
    Private Sub CargarGrid(id_cliente_ws As Integer)
        Dim tmp = FentabexToolsServiceClientInstance.Instancia()
        Try
            Dim ws = FentabexToolsServiceClientInstance.Instancia()
            Dim dsNDIncompletas As New DataSet
            dsNDIncompletas = ws.SelectNDIncompletasClientes(id_cliente_ws)
            ' Only the first table of the returned DataSet is bound, so any further tables in the
            ' result are never shown.
            DGVFacturasIncompletas.DataSource = dsNDIncompletas.Tables(0)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Hide keeps the form instance alive instead of disposing it as Close would.
            Me.Hide()
            tmp.Abort()
        Catch ex As FaultException
            ' This handler must stay ahead of the CommunicationException one, because
            ' FaultException derives from CommunicationException and would otherwise be caught
            ' there.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            tmp.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            tmp.Abort()
        End Try
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        CargarGrid(VariablesLocales.id_cliente_ws)
    End Sub

    Private Sub frmFacturasIncompletas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress


    End Sub

    Private Sub frmFacturasIncompletas_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode

            Case Keys.F1

                ' F1 reuses the button handler, which ignores its arguments, so passing
                ' KeyEventArgs as EventArgs is harmless.
                btn_mirar_Click(sender, e)

        End Select
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub ActualizarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualizarToolStripMenuItem.Click
        ' Crear un DataTable personalizado
        Dim facturas As New DataTable("facturas")
        ' Columns added by name alone are String columns, so each copied cell value is stored as
        ' text.
        facturas.Columns.Add("id_facturaPV")
        facturas.Columns.Add("id_DocumentoPV")
        facturas.Columns.Add("sucursal")
        facturas.Columns.Add("nro_terminal")
        facturas.Columns.Add("nom_localizacion")

        ' Verificar si hay filas seleccionadas
        If Integer.Parse(DGVFacturasIncompletas.SelectedRows.Count.ToString) > 0 Then
            For Each row As DataGridViewRow In Me.DGVFacturasIncompletas.SelectedRows
                ' Cells are looked up by the column names the service returns; if one is missing,
                ' the lookup throws before anything is sent.
                Dim id_facturaPV = row.Cells("N° Factura").Value
                Dim id_DocumentoPV = row.Cells("id_DocumentoPV").Value
                Dim sucursal = row.Cells("Sucursal").Value
                Dim nro_terminal = row.Cells("N° Terminal").Value
                Dim nom_localizacion = row.Cells("Localización").Value

                ' Añadir filas seleccionadas al DataTable
                Dim newRow As DataRow = facturas.NewRow()
                newRow("id_facturaPV") = id_facturaPV
                newRow("id_DocumentoPV") = id_DocumentoPV
                newRow("sucursal") = sucursal
                newRow("nro_terminal") = nro_terminal
                newRow("nom_localizacion") = nom_localizacion
                facturas.Rows.Add(newRow)
            Next
        Else
            MsgBox("Debe seleccionar al menos un documento para esta operación.", vbInformation)
            Exit Sub ' Salir si no hay filas seleccionadas
        End If

        ' Pedir confirmación al usuario
        Dim confirmacion = MsgBox("¿Desea continuar con el reverso de los documentos seleccionados?", vbYesNo, "Confirmación")
        ' Any answer other than Yes, including closing the box, discards the built table and sends
        ' nothing.
        If confirmacion = vbYes Then
            ' Reversar facturas seleccionadas y actualizar la interfaz
            ProcesarFacturasSeleccionadas(facturas)
        End If
    End Sub

    Private Sub ProcesarFacturasSeleccionadas(facturas As DataTable)
        Dim tmp = FentabexToolsServiceClientInstance.Instancia()
        Try
            ' Llamada al servicio web para reversar las facturas seleccionadas
            Dim ws = FentabexToolsServiceClientInstance.Instancia()
            Dim dsNDIncompletas As New DataSet
            ' The reload below runs only if this call returns normally, so a failed reversal
            ' leaves the grid showing the old data.
            ws.ReversarNDIncompletasClientes(VariablesLocales.id_cliente_ws, facturas, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            ' Recargar la interfaz con las facturas actualizadas
            CargarGrid(VariablesLocales.id_cliente_ws)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            tmp.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            tmp.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            tmp.Abort()
        End Try
    End Sub

    'Función que actualiza el número de filas seleccionadas
    Private Sub DGVFacturasIncompletas_SelectionChanged(sender As Object, e As EventArgs) Handles DGVFacturasIncompletas.SelectionChanged
        ' Rebinding the grid also raises SelectionChanged, so the label follows reloads; three
        ' selected rows show "Documentos Seleccionados: 3".
        Dim totalRowSelected As String = Me.DGVFacturasIncompletas.SelectedRows.Count.ToString
        lblTotalFilasSeleccionadas.Text = "Documentos Seleccionados: " + totalRowSelected
    End Sub

End Class
