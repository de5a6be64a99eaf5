' Lets the company-parameters form save tax settings, exchange rates and economic activities
' through a web-service client read from FentabexToolsServiceClientInstance.Instancia, then reload
' the grids and combos it binds. Save handlers validate first and call the service. On success
' they reset the inputs and call a Cargar method to refresh the view. Most service calls catch
' timeout, fault and communication exceptions, show a message, hide the form and abort the client.
' Currencies are cached in Monedas after the first fetch. Paired check boxes keep each other
' mutually exclusive from inside their CheckedChanged handlers.
Imports System.ServiceModel
Imports Newtonsoft.Json

Partial Public Class frmParametrosEmpresa
    Inherits Form

    Private Sub btnProcesarDatosHacienda_Click(sender As Object, e As EventArgs) Handles btnProcesarDatosHacienda.Click
        Try
            ' When validation fails nothing is sent, but the ticket check boxes below are still
            ' adjusted, because that block sits outside this If.
            If ValidarCamposHacienda() Then
                Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia

                Dim datosHacienda = New Dictionary(Of String, Object)

                datosHacienda.Add("pin", txtPin.Text)
                datosHacienda.Add("Usuario", txtUsuario.Text)
                datosHacienda.Add("Contrasenia", txtContrasenia.Text)
                datosHacienda.Add("certificado_url", vRutaCertificado)

                Dim datosConfiguracion As New Dictionary(Of String, String)
                ' Boolean.ToString stores the flags as the text "True" or "False".
                datosConfiguracion.Add("SimplificadoConHacienda", checkSimplificadoConHacienda.Checked.ToString)
                datosConfiguracion.Add("SimplificadoSinHacienda", checkSimplificadoSinHacienda.Checked.ToString)
                ' SelectedItem is an Object placed into a Dictionary(Of String, String), so it is
                ' converted to text implicitly; the label below mirrors the same choice.
                datosConfiguracion.Add("SistemaFacturacionHacienda", cbxConfiguracionEnvioHacienda.SelectedItem)
                lblConfEnvioHacienda.Text = cbxConfiguracionEnvioHacienda.SelectedItem


                ' Configuration is saved before the tax data, so it stays stored even if
                ' GuardarDatosHacienda later returns False or throws.
                wsFentabex.GuardarDatosConfig(datosConfiguracion, VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                ' The credential dictionary is serialized to JSON, with the keys as property
                ' names, and encrypted by the service before it is sent. The certificate path
                ' travels both inside the encrypted text and as its own argument.
                Dim datosTributariosStr = JsonConvert.SerializeObject(datosHacienda)
                Dim datosTributariosEncriptado = wsFentabex.EncriptarData(datosTributariosStr)


                If wsFentabex.GuardarDatosHacienda(VariablesLocales.id_cliente_ws, datosTributariosEncriptado, vRutaCertificado, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria, tbxSyncpointGS.Text, tbxContrasenaGS.Text) Then
                    MsgBox("MENSAJE: Procesado Exitosamente")
                Else
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema: No se pudieron almacenar los datos de tributación.")
                End If

            Else
                MsgBox(vRespuestaValidacionHacienda.ToString)
            End If

            ' With the simplified-with-tax mode on, automatic tickets are forced off and locked,
            ' and manual is forced on. Setting chkTicketAuto to False first raises its
            ' CheckedChanged handler, which already checks manual, so the next line finds it set.
            If checkSimplificadoConHacienda.Checked = True Then
                chkTicketAuto.Checked = False
                chkTicketManual.Checked = True
                chkTicketAuto.Enabled = False

            Else
                chkTicketAuto.Enabled = True
            End If
        Catch ex As Exception
            ' This handler catches every exception type but does not abort the client, unlike the
            ' other service handlers in this class.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema: " & ex.Message)
        End Try

    End Sub

    Private Sub btnProcesarTipoCambio_Click(sender As Object, e As EventArgs) Handles btnProcesarTipoCambio.Click
        ' The client is read before the Try so the Catch blocks can call Abort on it.
        Dim clientFentabex = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia
            If ValidarCamposTipoCambio() Then
                ' The start date is sent as text in yyyy-MM-dd form, and the rate is sent as the
                ' raw textbox text.
                Dim updateTipoCambio = wsFentabex.GuardarTipoCambio(VariablesLocales.id_cliente_ws, drpMoneda.SelectedValue, txtValorCambio.Text, txtFechaDesde.Value.ToString("yyyy-MM-dd"), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                If updateTipoCambio = False Then
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema: No se pudieron almacenar los datos de tipo de cambio.")
                Else
                    ' After a successful save the grid is reloaded from the service before the
                    ' inputs are cleared, so the new rate shows at once.
                    CargarTipoCambioClientesWS(VariablesLocales.id_cliente_ws)
                    drpMoneda.SelectedValue = 0
                    txtValorCambio.Text = String.Empty
                    txtFechaDesde.Value = Date.Now
                    MsgBox("MENSAJE: Procesado Exitosamente")
                End If

            Else
                MsgBox(vRespuestaValidacionTipoCambio.ToString)
            End If

        Catch tEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientFentabex.Abort()
        Catch fEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientFentabex.Abort()
        Catch cEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientFentabex.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the grid's data with the first table the service returns for the given client id.
    ''' It then reapplies centred alignment and the two alternating row colours from
    ''' VariablesLocales.
    ''' </summary>
    Public Sub CargarTipoCambioClientesWS(ByVal id_cliente_ws As Integer)
        Dim clientFentabex = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia
            Dim dtTipoCambio As New DataSet
            dtTipoCambio = wsFentabex.SelectTiposCambioClienteWS(id_cliente_ws)

            DGVTipoCambio.DataSource = dtTipoCambio.Tables(0)
            DGVTipoCambio.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVTipoCambio.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVTipoCambio.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVTipoCambio.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
        Catch tEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientFentabex.Abort()
        Catch fEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientFentabex.Abort()
        Catch cEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientFentabex.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Keeps automatic and manual tickets exclusive and never both off. Checking auto unchecks
    ''' manual. Unchecking auto while manual is off rechecks manual. Each assignment raises the
    ''' other box's handler, whose conditions then no longer match, so the recursion stops after one
    ''' hop.
    ''' </summary>
    Private Sub chkTicketAuto_CheckedChanged(sender As Object, e As EventArgs) Handles chkTicketAuto.CheckedChanged
        If chkTicketAuto.CheckState = CheckState.Checked And chkTicketManual.CheckState = CheckState.Checked Then
            chkTicketManual.CheckState = CheckState.Unchecked
        End If

        If chkTicketAuto.CheckState = CheckState.Unchecked And chkTicketManual.CheckState = CheckState.Unchecked Then
            chkTicketManual.CheckState = CheckState.Checked
        End If
    End Sub

    Private Sub chkTicketManual_CheckedChanged(sender As Object, e As EventArgs) Handles chkTicketManual.CheckedChanged
        If chkTicketManual.CheckState = CheckState.Checked And chkTicketAuto.CheckState = CheckState.Checked Then
            chkTicketAuto.CheckState = CheckState.Unchecked
        End If

        ' Auto is only rechecked while it is enabled. When the simplified-with-tax mode has
        ' disabled it, unchecking manual leaves both boxes off.
        If chkTicketManual.CheckState = CheckState.Unchecked And chkTicketAuto.CheckState = CheckState.Unchecked And chkTicketAuto.Enabled = True Then
            chkTicketAuto.CheckState = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Fills the sequence editor from the row of the current cell, not from e.RowIndex. Cell 3
    ''' holds a two-character document code mapped to a label. A code outside "01" to "05" leaves
    ''' txttipodedoc showing the previous row's text.
    ''' </summary>
    Private Sub DGVConsecutivos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVConsecutivos.CellContentClick
        If DGVConsecutivos.RowCount = 0 Then
            'no hay filas
        Else
            Dim dataGriIndexView As Integer = DGVConsecutivos.CurrentCell.RowIndex
            Dim fila As DataGridViewRow = DGVConsecutivos.Rows(dataGriIndexView)

            lblusu.Text = fila.Cells(0).Value

            txtsuc.Text = fila.Cells(1).Value

            txtterm.Text = fila.Cells(2).Value

            txtconsecuti.Text = fila.Cells(4).Value

            If fila.Cells(3).Value = "01" Then
                txttipodedoc.Text = "FACTURA"
            End If
            If fila.Cells(3).Value = "02" Then
                txttipodedoc.Text = "NOTA DEBITO"
            End If
            If fila.Cells(3).Value = "03" Then
                txttipodedoc.Text = "NOTA CREDITO"
            End If
            If fila.Cells(3).Value = "04" Then
                txttipodedoc.Text = "TICKETS"
            End If
            If fila.Cells(3).Value = "05" Then
                txttipodedoc.Text = "RECEPCION"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the product settings only after the master-key prompt succeeds. Is_claveMaestra_true
    ''' is cleared once the modal form closes, so it does not stay set after this access. The three
    ''' other buttons below follow the same pattern.
    ''' </summary>
    Private Sub btn_conf_prod_Click(sender As Object, e As EventArgs) Handles btn_conf_prod.Click
        If SolicitarClaveMaestra() Then
            Dim formConfProducto As New frmParametrosProductos
            formConfProducto.ShowDialog()
            Is_claveMaestra_true = False
        Else
            MsgBox("Comunícate con el soporte técnico Fentabex (+506) 5550 0101 / (+506) 5550 0102 : ACCESO RESTRINGO LLAME / ESCRIBA, PARA VALIDAR SU CONTRATO")
        End If
    End Sub

    ''' <summary>
    ''' Only the first call with an empty Monedas fetches currencies from the service and stores the
    ''' DataSet in Monedas. Later calls rebind the combo to the cached first table without a service
    ''' call.
    ''' </summary>
    Public Sub CargarMonedas()
        If Monedas.Tables.Count = 0 Then
            Dim clientFentabex = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia
                Dim dsMonedas As New DataSet
                dsMonedas = wsFentabex.SelectMonedas()
                Monedas = dsMonedas

                ' DataSource is set before DisplayMember and ValueMember, so the combo shows
                ' nombre_moneda and returns id_moneda as SelectedValue.
                txtmondeda.DataSource = dsMonedas.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"
            Catch tEx As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                clientFentabex.Abort()
            Catch fEx As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                clientFentabex.Abort()
            Catch cEx As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                clientFentabex.Abort()
            End Try
        Else
            txtmondeda.DataSource = Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub

    ''' <summary>
    ''' CargarlinkPlanes fills urlpago for the selected plan code, and the link is then opened with
    ''' the shell's default handler.
    ''' </summary>
    Private Sub btn_paypal_Click(sender As Object, e As EventArgs) Handles btn_paypal.Click
        CargarlinkPlanes(CBUplanesFentabex.SelectedValue)
        ' Plan code "0" makes CargarlinkPlanes show its own prompt and leave urlpago unchanged.
        ' With no earlier link, this check then shows the prompt a second time; with an earlier
        ' link, that old link is opened.
        If urlpago.ToString = "" Then
            MsgBox("Debe elejir un Plan fentabex")
        Else
            Process.Start(urlpago.ToString)
        End If
    End Sub
    ''' <summary>
    ''' Binds the plan combo so it displays Nombre_plan and returns CodPlan as SelectedValue, which
    ''' btn_paypal_Click passes on as the plan code.
    ''' </summary>
    Public Sub CargarComboPlanes()


        Dim clientFentabex = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia
            Dim dtPlanes As New DataSet
            dtPlanes = wsFentabex.SelectPlanesFentabex

            CBUplanesFentabex.DataSource = dtPlanes.Tables(0)
            CBUplanesFentabex.DisplayMember = "Nombre_plan"
            CBUplanesFentabex.ValueMember = "CodPlan"

        Catch tEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientFentabex.Abort()
        Catch fEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientFentabex.Abort()
        Catch cEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientFentabex.Abort()
        End Try


    End Sub
    ''' <summary>
    ''' Takes link_pago from the first row of the filtered plan table and stores it in urlpago. A
    ''' result with no rows raises an exception not among the three caught here.
    ''' </summary>
    Public Sub CargarlinkPlanes(ByVal CodPlan As String)
        Dim clientFentabex = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia
            Dim dtdtPlanesFiltro As New DataSet
            If CodPlan = "0" Then
                MsgBox("Debe elejir un Plan fentabex")
            Else
                dtdtPlanesFiltro = wsFentabex.SelectPlanesFentabexFiltro(CodPlan)

                urlpago = dtdtPlanesFiltro.Tables(0).Rows(0).Item("link_pago").ToString

            End If


        Catch tEx As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientFentabex.Abort()
        Catch fEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientFentabex.Abort()
        Catch cEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientFentabex.Abort()
        End Try
    End Sub

    Private Sub btnProcesarActividadCliente_Click(sender As Object, e As EventArgs) Handles btnProcesarActividadCliente.Click
        Dim idActividad = CBTipoActividad.SelectedValue
        Dim idLocalizacion = CBLocalizacionActividad.SelectedValue

        ' SelectedValue is an Object, so both tests run through late binding. Or evaluates both
        ' sides, and either an empty value or 0 counts as no activity chosen.
        If String.IsNullOrEmpty(idActividad) Or idActividad = 0 Then

            MsgBox("Debe seleccionar una actividad")
            Return

        ElseIf String.IsNullOrEmpty(idLocalizacion) Then
            MsgBox("Debe seleccionar una localización")
            Return
        End If

        Dim clientFentabex = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia

            ' validacionActividad and RespuestaValidacionActividad are read right after this call
            ' to decide whether to send.
            ValidarCampoActividad()

            If validacionActividad = False Then

                MsgBox(RespuestaValidacionActividad)

            Else

                ' The identification type and number come from the company controls, the activity
                ' row id from tbxIdClienteActividad, and the principal flag is passed as a
                ' CheckState. The same "S" flag is passed to the reload call below.
                Dim respuestaActActualizada = wsFentabex.ProcesoClienteActividades(VariablesLocales.id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text, tbxIdClienteActividad.Text, idActividad, idLocalizacion, chxActividadPrincipal.CheckState, "S", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                If respuestaActActualizada = False Then

                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    ' A False reply closes the whole form rather than only reporting the error.
                    Me.Close()

                Else

                    ' On success the activity inputs are reset, and the row id goes back to "0" so
                    ' no grid row stays selected for the next save. The grid is then reloaded.
                    CBTipoActividad.SelectedIndex = 0
                    chxActividadPrincipal.Checked = False
                    CBLocalizacionActividad.SelectedValue = 0
                    tbxIdClienteActividad.Text = "0"

                    CargarActividadesClientes(VariablesLocales.id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text, "S")

                End If
            End If

        Catch tEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientFentabex.Abort()
        Catch fEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientFentabex.Abort()
        Catch cEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientFentabex.Abort()
        End Try

    End Sub

    Private Sub ValidarCampoActividad()

    End Sub

    ''' <summary>
    ''' Double-clicking an activity row loads it for editing. Cell 0 holds the row id, cell 1 the
    ''' activity code, cell 3 the principal flag and cell 4 the location; cell 2 is not read.
    ''' </summary>
    Private Sub DGVActividadesEconomicas_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVActividadesEconomicas.CellContentDoubleClick
        If DGVActividadesEconomicas.RowCount = 0 Then
            'no hay filas
        Else
            Dim dataGriIndexView As Integer = DGVActividadesEconomicas.CurrentCell.RowIndex
            Dim fila As DataGridViewRow = DGVActividadesEconomicas.Rows(dataGriIndexView)

            tbxIdClienteActividad.Text = fila.Cells(0).Value

            CBTipoActividad.SelectedValue = fila.Cells(1).Value

            chxActividadPrincipal.Checked = fila.Cells(3).Value

            CBLocalizacionActividad.SelectedValue = fila.Cells(4).Value

        End If

    End Sub

    Private Sub btnBuscarActividad_Click(sender As Object, e As EventArgs) Handles btnBuscarActividad.Click
        Dim formBusquedaActividadEconomica As New frmBusquedaActividadEconomica

        formBusquedaActividadEconomica.ShowDialog()

        ' The combo is only changed when the search form returns a code, so closing the search
        ' without choosing keeps the current activity.
        If Not formBusquedaActividadEconomica.CodigoActividadSeleccionada = Nothing Then
            CBTipoActividad.SelectedValue = formBusquedaActividadEconomica.CodigoActividadSeleccionada
        End If

    End Sub

    Private Sub btnConfigCorreoPersonalizado_Click(sender As Object, e As EventArgs) Handles btnConfigCorreoPersonalizado.Click
        If SolicitarClaveMaestra() Then
            Dim formConfiguracionCorreo As New frmParametrosCorreoPersonalizado
            formConfiguracionCorreo.ShowDialog()
            Is_claveMaestra_true = False
        Else
            MsgBox("Comunícate con el soporte técnico Fentabex (+506) 5550 0101 / (+506) 5550 0102 : ACCESO RESTRINGO LLAME / ESCRIBA, PARA VALIDAR SU CONTRATO")
        End If
    End Sub

    Private Sub btnConfiguracionPedidos_Click(sender As Object, e As EventArgs) Handles btnConfiguracionPedidos.Click
        If SolicitarClaveMaestra() Then
            Dim frmConfiguracionPedidos As New frmParametrosPedidosRestaurante
            frmConfiguracionPedidos.ShowDialog()
            Is_claveMaestra_true = False
        Else
            MsgBox("Comunícate con el soporte técnico Fentabex (+506) 5550 0101 / (+506) 5550 0102 : ACCESO RESTRINGO LLAME / ESCRIBA, PARA VALIDAR SU CONTRATO")
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If SolicitarClaveMaestra() Then
            Dim frmConfiguracionesVarias As New frmConfiguracionesVarias
            frmConfiguracionesVarias.ShowDialog()
            Is_claveMaestra_true = False
        Else
            MsgBox("Comunícate con el soporte técnico Fentabex (+506) 5550 0101 / (+506) 5550 0102 : ACCESO RESTRINGO LLAME / ESCRIBA, PARA VALIDAR SU CONTRATO")
        End If
    End Sub

    ''' <summary>
    ''' The two simplified modes are exclusive: checking this one unchecks the other. The
    ''' send-configuration group box is shown exactly when this box is unchecked.
    ''' </summary>
    Private Sub checkSimplificadoSinHacienda_CheckedChanged(sender As Object, e As EventArgs) Handles checkSimplificadoSinHacienda.CheckedChanged
        If checkSimplificadoSinHacienda.Checked Then
            checkSimplificadoConHacienda.Checked = False
        End If
        If Not checkSimplificadoSinHacienda.Checked Then
            gbConfiguracionEnvioHacienda.Visible = True
        Else
            gbConfiguracionEnvioHacienda.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Visibility is decided by the without-tax box in both handlers. For example, checking this
    ''' box unchecks the without-tax box, so the group box becomes visible.
    ''' </summary>
    Private Sub checkSimplificadoConHacienda_CheckedChanged(sender As Object, e As EventArgs) Handles checkSimplificadoConHacienda.CheckedChanged
        If checkSimplificadoConHacienda.Checked Then
            checkSimplificadoSinHacienda.Checked = False
        End If
        If Not checkSimplificadoSinHacienda.Checked Then
            gbConfiguracionEnvioHacienda.Visible = True
        Else
            gbConfiguracionEnvioHacienda.Visible = False
        End If
    End Sub
End Class
