' Lists the active connections for the current client through a web service, lets the user pick
' one, and asks the service to close that session. Loading the form, the refresh button and the
' search button all run CargarListado, which fills the grid and three summary labels from one
' DataSet. A cell click copies the user, platform and id into the fields that the disconnect
' button reads. A successful close clicks refresh so the grid reloads; timeouts, service faults
' and communication errors are reported in a message box and the shared client is aborted.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV
Public Class frmUsuariosConectados

    Public Property id_cliente As Integer

    Private Sub frmUsuariosConectados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarListado()
    End Sub

    ''' <summary>
    ''' The tbxBusqueda text is sent as the filter. The DataSet is read by position: table 0 feeds
    ''' the grid, table 1 the "total" count, table 3 "UsuariosConectados" and table 5 the plan code,
    ''' name and licence count. Each label reads row 0, so those tables must hold at least one row.
    ''' </summary>
    Private Sub CargarListado()
        ' ws is taken before the Try so the Catch blocks can abort it.
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsLocal As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim ds As New DataSet
            ds = wsLocal.SelectUsuariosConectados(VariablesLocales.id_cliente_ws, Me.tbxBusqueda.Text, VariablesLocales.Usuario, "")

            'VISUAL
            DGVCate.DataSource = ds.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

            lblTotalConexionesACTIVAS.Text = "Conexiones activas en este ID FENTABEX: " & ds.Tables(1).Rows(0).Item("total").ToString
            lblTotalLicenciasActivas.Text = "Licencias activas en este ID FENTABEX: " & ds.Tables(3).Rows(0).Item("UsuariosConectados").ToString
            lblPlanYLicencias.Text = String.Format("Plan: {0} - {1} | LICENCIAS: {2}", ds.Tables(5).Rows(0).Item("CodPlan"), ds.Tables(5).Rows(0).Item("Nombre_plan"), ds.Tables(5).Rows(0).Item("Cantidad_usuarios"))

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' A failed load hides the form instead of leaving an empty grid on screen.
            Me.Hide()
            ws.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub
    Private Sub btnActualizarListado_Click(sender As Object, e As EventArgs) Handles btnActualizarListado.Click
        CargarListado()
    End Sub

    Private Sub DGVCate_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellClick
        ' Header clicks give an index of -1 and are ignored. And evaluates both sides, which is
        ' harmless here.
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
            ' The columns USUARIO, PLATAFORMA and id must exist in the table that the service
            ' returns.
            tbxUsuario.Text = DGVCate.Rows(e.RowIndex).Cells("USUARIO").Value.ToString
            tbxPlataforma.Text = DGVCate.Rows(e.RowIndex).Cells("PLATAFORMA").Value.ToString

            lblIdAccesoSeleccionada.Text = DGVCate.Rows(e.RowIndex).Cells("id").Value.ToString
        End If
    End Sub

    Private Sub btnDesconectarSession_Click(sender As Object, e As EventArgs) Handles btnDesconectarSession.Click
        ' These fields are filled only by a cell click, so empty values mean no connection has
        ' been chosen yet.
        If Me.tbxPlataforma.Text = "" Or Me.lblIdAccesoSeleccionada.Text = "" Then
            MsgBox("Debe seleccionar una conexión para continuar.", MsgBoxStyle.Information, "Desconectar Usuario")
            Exit Sub
        End If

        If MsgBox("Esta acción eliminará la conexión de esta usuario en esta plataforma. En versión DESK esto puede demorar unos minutos en reflejarse.", vbYesNo, "¿Desea continuar?") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The service reports its result in the "msg" column of table 0, row 0.
            Dim ds1 = FentabexToolsServiceClientInstance.Instancia.ProcesoCERRARLoginPVFentabex(VariablesLocales.id_cliente_ws, Me.tbxUsuario.Text, Me.lblIdAccesoSeleccionada.Text, VariablesLocales.ZonaHoraria)

            ' Only the exact text "EXITO" counts as success. Any other text is shown to the user
            ' as it is.
            If ds1.Tables(0).Rows(0).Item("msg").ToString = "EXITO" Then
                Dim frmMen As New MenuPrincipal
                MsgBox("Procesado Correctamente")
                ' Runs CargarListado through the refresh handler, so the closed session leaves the
                ' grid. The selection fields keep the old values.
                btnActualizarListado.PerformClick()
            Else
                MsgBox("MENSAJE:" & ds1.Tables(0).Rows(0).Item("msg").ToString)
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Unlike a failed load, an error here leaves the form open.
            ws.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            ws.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            ws.Abort()
        End Try

    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        CargarListado()
    End Sub
End Class
