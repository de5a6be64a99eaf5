' Shows the users currently connected under one client ID, fetched from a web service, and lets
' the operator close one selected connection. Load, search and refresh all go through
' CargarListado, which binds the first returned table to the grid and reads summary counts from
' later tables whose positions depend on modoMostrar. Clicking a cell copies that row's user and
' id into two labels, which act as the selection the disconnect button reads. After a successful
' disconnect the list reloads through the refresh button. id_cliente and modoMostrar are read on
' Load, so the caller must set them before the form is shown.
Imports System.ServiceModel
Imports System.Security.Cryptography
Imports System.Management

Public Class frmListadoConexionesActuales

    ''' <summary>
    ''' Sent with both the listing and the disconnect calls.
    ''' </summary>
    Public id_cliente As Integer
    ''' <summary>
    ''' Passed through to the service. The value "PORLOCALIZACION" also selects which table indices
    ''' CargarListado reads.
    ''' </summary>
    Public modoMostrar As String

    Private Sub frmListadoConexionesActualesPorLocalizacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarListado()
    End Sub

    Private Sub DGVConexionesLocalizacion_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub DGVConexionesOtrasLocalizaciones_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVConexionesOtrasLocalizaciones.CellClick
        ' Header clicks report index -1, so this guard keeps header clicks from being read as a
        ' selection.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' The grid must contain columns named USUARIO and id, which come from the first table
            ' returned by the service.
            lblUsuarioSeleccionado.Text = DGVConexionesOtrasLocalizaciones.Rows(e.RowIndex).Cells("USUARIO").Value.ToString()
            lblIdAccesoSeleccionada.Text = DGVConexionesOtrasLocalizaciones.Rows(e.RowIndex).Cells("id").Value.ToString()
        End If
    End Sub
    Private Sub btnDesconectarSession_Click(sender As Object, e As EventArgs) Handles btnDesconectarSession.Click
        ' The id label is the only check that a row was chosen. The user label is not tested
        ' separately.
        If lblIdAccesoSeleccionada.Text = "" Then
            MsgBox("Debe seleccionar una conexión para continuar.", vbInformation, "Desconectar Usuario")
            Exit Sub
        End If

        Dim ResultDialog As DialogResult = MsgBox("Esta acción eliminará la conexión de esta usuario en esta plataforma. En versión DESK esto puede demorar unos minutos en reflejarse.", vbYesNo, "¿Desea continuar?")
        If ResultDialog = DialogResult.Yes Then
            ' Keeps a local reference to the shared client so each catch block can abort the same
            ' instance.
            Dim servicioFentabexTools As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' TimeoutException and FaultException both derive from CommunicationException, so they
            ' must be caught first. Otherwise the general handler would take them.
            Try
                'llamada WS Fentabex
                Dim Resultado As DataSet = FentabexToolsServiceClientInstance.Instancia.ProcesoCERRARLoginPVFentabex(id_cliente, lblUsuarioSeleccionado.Text.Trim(), lblIdAccesoSeleccionada.Text.Trim(), VariablesLocales.ZonaHoraria)
                ' The service signals success with the literal "EXITO" in the msg column of the
                ' first row. Any other text is shown to the user.
                If Resultado.Tables(0).Rows(0)("msg").ToString() = "EXITO" Then
                    Dim frmPrincipal As New MenuPrincipal
                    MsgBox("Procesado Correctamente")
                    ' Goes through btnActualizar_Click, which calls CargarListado, so the closed
                    ' connection drops out of the grid.
                    btnActualizar.PerformClick()
                Else
                    MsgBox("MENSAJE:" + Resultado.Tables(0).Rows(0)("msg").ToString())
                End If
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                ' Aborting the channel rather than closing it avoids a further exchange with a
                ' service that has just failed.
                servicioFentabexTools.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                servicioFentabexTools.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                servicioFentabexTools.Abort()
            End Try
        End If

    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        CargarListado()
    End Sub

    Private Sub CargarListado()
        Dim servicioFentabexTools As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            'llamada WS Fentabex 
            Dim ds_Tablas As New DataSet
            ' The search box text and the current user go along with the mode, so filtering is
            ' done by the service.
            ds_Tablas = FentabexToolsServiceClientInstance.Instancia.SelectUsuariosConectados(id_cliente, tbxBusqueda.Text, VariablesLocales.Usuario, modoMostrar)
            ' Table 0 is always the row list. The tables after it hold single-row summaries.
            DGVConexionesOtrasLocalizaciones.DataSource = ds_Tablas.Tables(0)
            DGVConexionesOtrasLocalizaciones.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVConexionesOtrasLocalizaciones.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVConexionesOtrasLocalizaciones.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVConexionesOtrasLocalizaciones.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

            ' In this mode table 1 holds the other-locations count, so every later summary sits
            ' one index higher. For example, the total is read from table 2 instead of 1,
            ' connected users from 4 instead of 3, and the plan from 6 instead of 5.
            If modoMostrar = "PORLOCALIZACION" Then
                Dim numeroLicencias As String = ds_Tablas.Tables(1).Rows(0)("totalOtrasLocalizaciones").ToString()
                lblCantidadConexionesOtrasLocalizaciones.Text = "Licencias Activas en otras localizaciones: " + numeroLicencias
                lblCantidadConexionesOtrasLocalizaciones.Visible = True
                lblTotalConexionesACTIVAS.Text = "Conexiones activas en este ID FENTABEX: " + ds_Tablas.Tables(2).Rows(0)("total").ToString()
                lblTotalLicenciasActivas.Text = "Licencias activas en este ID FENTABEX: " + ds_Tablas.Tables(4).Rows(0)("UsuariosConectados").ToString()
                lblPlanYLicencias.Text = $"Plan: {ds_Tablas.Tables(6).Rows(0)("CodPlan")} - {ds_Tablas.Tables(6).Rows(0)("Nombre_plan")} | LICENCIAS: {ds_Tablas.Tables(6).Rows(0)("Cantidad_usuarios")}"
            Else
                lblTotalConexionesACTIVAS.Text = "Conexiones activas en este ID FENTABEX: " + ds_Tablas.Tables(1).Rows(0)("total").ToString()
                lblTotalLicenciasActivas.Text = "Licencias activas en este ID FENTABEX: " + ds_Tablas.Tables(3).Rows(0)("UsuariosConectados").ToString()
                lblPlanYLicencias.Text = $"Plan: {ds_Tablas.Tables(5).Rows(0)("CodPlan")} - {ds_Tablas.Tables(5).Rows(0)("Nombre_plan")} | LICENCIAS: {ds_Tablas.Tables(5).Rows(0)("Cantidad_usuarios")}"
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' The form is hidden after a failed load. This also happens when a search or refresh
            ' fails, not only on open.
            Me.Hide()
            servicioFentabexTools.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicioFentabexTools.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            servicioFentabexTools.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Also triggered programmatically after a successful disconnect.
    ''' </summary>
    Private Sub btnActualizar_Click(sender As Object, e As EventArgs) Handles btnActualizar.Click
        CargarListado()
    End Sub
End Class
