' Report form for service-tax history. On load it fills a user combo and a location combo from the
' web service. A button click then queries the history for the client, a date range and the chosen
' user and location. The query's first table fills the grid, and its second table supplies a total
' for the labels. Each service call handles timeout, fault and communication errors the same way:
' show a message, hide the form and abort the service client.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV


Public Class frmReporImpServicio
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hides rather than closes, so the form instance and its filled combos stay available if
        ' the form is shown again.
        Me.Hide()
    End Sub

    Sub CargarUbicaciones()
        Dim oSvcLocal = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objWServiceLocal = FentabexToolsServiceClientInstance.Instancia
            Dim dtsLocal As New DataSet
            dtsLocal = objWServiceLocal.SelectUbicacionesClienteWS(VariablesLocales.id_cliente_ws)
            ' DisplayMember and ValueMember are the same column, so SelectedValue is the location
            ' text shown and is passed to the filter as-is.
            CBUbicacLocaliza.DataSource = dtsLocal.Tables(0)
            CBUbicacLocaliza.DisplayMember = "Localización"
            CBUbicacLocaliza.ValueMember = "Localización"
        Catch tm As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            oSvcLocal.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            oSvcLocal.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            oSvcLocal.Abort()
        End Try
    End Sub

    Sub CargarUsuarios()
        Dim oSvcLocal = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objWServiceLocal = FentabexToolsServiceClientInstance.Instancia
            Dim dtsLocal As New DataSet
            dtsLocal = objWServiceLocal.SelectClientesdeUSUARIOSActivos(VariablesLocales.id_cliente_ws)
            ' Shows the NOMBRE column but yields the Usuario column as SelectedValue, which
            ' btn_mirar passes as the user filter.
            CBCondicionVenta.DataSource = dtsLocal.Tables(0)
            CBCondicionVenta.DisplayMember = "NOMBRE"
            CBCondicionVenta.ValueMember = "Usuario"
        Catch tm As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            oSvcLocal.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            oSvcLocal.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            oSvcLocal.Abort()
        End Try
    End Sub
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports the grid as currently bound, so it reflects the last search made with btn_mirar.
        VariablesLocales.DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    Sub CargarEstilosGrids(cantlineas As Integer)
        ' Styling applies only below 100 rows; a call with 250 leaves the grid's default styles
        ' unchanged.
        If cantlineas < 100 Then
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
        End If
    End Sub
    Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, usuario As String, localizacion As String)

        Dim oSvcLocal = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objWServiceLocal = FentabexToolsServiceClientInstance.Instancia
            Dim dtsLocal As New DataSet
            dtsLocal = objWServiceLocal.SelecthistoricoImpServicio(id_cliente_ws, Fecha_ini, Fecha_fin, usuario, localizacion)
            ' The service result must hold at least two tables: the first holds detail rows and
            ' the second holds a total.
            DGVEntradaSalida.DataSource = dtsLocal.Tables(0)

            ' With no total row the labels stay empty, as btn_mirar cleared them. For example,
            ' monto_total_linea 1234.5 shows "Monto Total: 1,234.50" under an en-US culture.
            If dtsLocal.Tables(1).Rows.Count <> 0 Then
                lblNombreProducto.Text = "Impuesto Servicio"
                lblcantactual.Text = "Monto Total: " + CDec(dtsLocal.Tables(1).Rows(0).Item("monto_total_linea")).ToString("N2")
            End If


        Catch tm As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            oSvcLocal.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            oSvcLocal.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            oSvcLocal.Abort()
        End Try
    End Sub

    Private Sub frmReporImpServicio_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Users load before locations. Each call handles its own errors, so a failure in one still
        ' lets the other run.
        CargarUsuarios()
        CargarUbicaciones()

    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        lblcantactual.Text = ""
        lblNombreProducto.Text = ""
        ' Returns when either combo has no selection, for example when loading its list failed.
        ' The cleared labels then stay blank.
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CBUbicacLocaliza.SelectedValue Is Nothing Then Exit Sub
        ' Dates are sent as day-first text (dd/MM/yyyy), not as DateTime values, so the service
        ' must parse that format.
        CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CBUbicacLocaliza.SelectedValue.ToString)
    End Sub

End Class
