' Fills the company-parameters form from a web service and limits what can be typed into three
' numeric boxes. On load it fetches the company record and fills the lookup combos. It keeps the
' detail tabs disabled, and when a record exists it enables them, locks the identification fields
' and passes the table to CargarEditar. The province, canton, district and neighbourhood combos
' form a cascade: each loader binds its list, reads the value selected after binding and calls the
' next level, while the SelectionChangeCommitted handlers restart the cascade from the level the
' user changed. Each service loader reports timeout, fault and communication errors with a
' message, hides the form and aborts the client, and two validators gather their problems into
' shared StringBuilder fields.
Imports System.Text
Imports AccesoLocalDB.Utiles
Partial Public Class frmParametrosEmpresa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts backspace, digits and one dot, with at most two characters after the dot. The key
    ''' code is turned into text and compared with numbers, so each comparison converts it back to
    ''' its numeric value: 8 is backspace, 48 to 57 are the digits and 46 is the dot.
    ''' </summary>
    Private Sub txttipodedoc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txttipodedoc.KeyPress
        ' Backspace is tested first so it can always delete, even when the decimal limit below
        ' would block every other key.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Exit Sub
        End If

        Dim findPoint As Boolean = False
        Dim counter As Integer = 0
        ' Once the dot is found, the dot and every character after it increment counter, and
        ' Math.Min(n, n - 1) is always n - 1, so the key is blocked when n reaches 3. For "12.34"
        ' the dot gives n = 1, "3" gives 2 and "4" gives 3, so 3 - 1 = 2 blocks the key. The caret
        ' position plays no part here.
        For i As Integer = 0 To txttipodedoc.Text.Length - 1
            If txttipodedoc.Text(i) = "." Then
                findPoint = True
            End If

            If findPoint Then
                Dim n As Integer = System.Threading.Interlocked.Increment(counter)
                If Math.Min(n, n - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        ' A dot is accepted only while the text has none; when findPoint is True the key is marked
        ' handled, which discards it.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = findPoint
            Exit Sub
        End If

        ' Every other character, including letters and signs, is discarded.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Applies the same rules as txttipodedoc_KeyPress: backspace always passes, only digits and
    ''' one dot are accepted, and all other keys are blocked once two characters follow the dot.
    ''' </summary>
    Private Sub txtconsecuti_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtconsecuti.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Exit Sub
        End If

        Dim findPoint As Boolean = False
        Dim counter As Integer = 0
        For i As Integer = 0 To txtconsecuti.Text.Length - 1
            If txtconsecuti.Text(i) = "." Then
                findPoint = True
            End If

            If findPoint Then
                Dim n As Integer = System.Threading.Interlocked.Increment(counter)
                ' This is the same two-decimal limit as in txttipodedoc_KeyPress: dot plus two
                ' characters blocks further keys.
                If Math.Min(n, n - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = findPoint
            Exit Sub
        End If

        e.Handled = True
    End Sub

    ''' <summary>
    ''' Uses the same filter as the two boxes above, except that the two-decimal block also depends
    ''' on the selection and the caret position.
    ''' </summary>
    Private Sub txtValorCambio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorCambio.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Exit Sub
        End If

        Dim findPoint As Boolean = False
        Dim counter As Integer = 0
        ' With "5.25" and the caret at position 1, a digit is still accepted because
        ' SelectionStart 1 is not greater than the dot's index 2; with the caret at 4 and nothing
        ' selected the key is blocked, and with text selected the key is always allowed through to
        ' replace it.
        For i As Integer = 0 To txtValorCambio.Text.Length - 1
            If txtValorCambio.Text(i) = "." Then
                findPoint = True
            End If

            If findPoint Then
                Dim n As Integer = System.Threading.Interlocked.Increment(counter)
                ' This is the same two-decimal limit applied to the exchange rate value, while the
                ' caret is after the dot and nothing is selected.
                If Math.Min(n, n - 1) >= 2 AndAlso txtValorCambio.SelectionLength = 0 AndAlso txtValorCambio.SelectionStart > txtValorCambio.Text.IndexOf(".") Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = findPoint
            Exit Sub
        End If

        e.Handled = True
    End Sub
    ''' <summary>
    ''' Runs the whole first setup. Any exception the loaders do not handle, including one from the
    ''' service call or from a default index beyond the returned rows, ends here with its message
    ''' and leaves the remaining steps undone.
    ''' </summary>
    Private Sub frmParametrosEmpresa_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim FentabexToolsService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsVentasPV As New DataSet
            ' The company record is fetched before any combo is filled, so an exception from this
            ' call skips all combo loading.
            dsVentasPV = FentabexToolsService.ObtenerDatosEmpresa(id_cliente_ws)
            ' If the identification-type combo cannot be filled, the form is hidden and nothing
            ' else is loaded; the simplified-ticket check after this block still runs.
            If Not Utils.CargarComboTipoIdentificacion(drpTipoIdentifica) Then
                Me.Hide()
            Else
                lbl_id_cliente_ws.Text = id_cliente_ws.ToString
                lbl_localizacion_actual.Text = UsuarioUbicacion.ToString
                CargarComboPlanes()
                CargarMonedas()
                Utils.CargarComboTipoCliente(drpTipoCliente)
                Utils.CargarComboTipContribuyente(drpTipoContribuyente)
                CargarComboCodiPaisTel()
                CargarComboTiposTelefonos()
                ' Loading provinces also fills cantons, districts and neighbourhoods for the
                ' province selected after binding.
                CargarComboProvincias()
                Utils.CargarTiposActividadesEconomicas(CBTipoActividad)
                CargarLocalizacionesActivasParaActividades()
                Utils.CargarComboControlHabilitadoDeshabilitado(CBControlarStock, False)
                Utils.CargarComboControlHabilitadoDeshabilitado(cbxPagoPaypal, True)
                Utils.CargarMonedas(drpMoneda)
                drpEnviarCorreo.SelectedIndex = 1
                ' Every detail tab starts disabled and the identification fields editable, which
                ' is the state kept for a company with no saved record.
                tabCorreos.Enabled = False
                tabtelefono.Enabled = False
                tbdirecciones.Enabled = False
                tabActividades.Enabled = False
                drpTipoIdentifica.Enabled = True
                txtNumIdentificacion.Enabled = True
                lblCertificado.Text = "Sin Certificado."
                tabconfi.Enabled = False
                tbconsecuti.Enabled = False
                tbtribu.Enabled = False
                tbtipocambio.Enabled = False

                cbxConfiguracionEnvioHacienda.SelectedItem = "WOLKSOFTWARE"

                ' A row in the first table means the company already exists, so its identification
                ' is locked, the tabs open and CargarEditar fills the controls from that table.
                ' Tables(0) is read unconditionally, so the result must contain at least one table
                ' even when it has no rows.
                If dsVentasPV.Tables(0).Rows.Count <> 0 Then
                    drpTipoIdentifica.Enabled = False
                    txtNumIdentificacion.Enabled = False
                    tabCorreos.Enabled = True
                    tabtelefono.Enabled = True
                    tbdirecciones.Enabled = True
                    tabActividades.Enabled = True
                    tabconfi.Enabled = True
                    tbconsecuti.Enabled = True
                    tbtribu.Enabled = True
                    tbtipocambio.Enabled = True

                    CargarEditar(dsVentasPV.Tables(0))
                End If

            End If

            'checkSimplificadoConHacienda: logica para deshabilitar la opcion de TICKET AUTOIMPRESOR si se tiene seleccionada la opcion de enviar los comprobantes simplificados a Hacienda
            If checkSimplificadoConHacienda.Checked = True Then
                chkTicketAuto.Checked = False
                chkTicketManual.Checked = True
                chkTicketAuto.Enabled = False
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only the three service exceptions are caught here; anything else goes up to the caller,
    ''' which during load is the message box in frmParametrosEmpresa_Load.
    ''' </summary>
    Private Sub CargarLocalizacionesActivasParaActividades()
        Dim FentabexToolsService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexToolsService2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsLocalizaciones As New DataSet
            dsLocalizaciones = FentabexToolsService2.SelectLocalizacionPVActivas(id_cliente_ws)
            CBLocalizacionActividad.DataSource = dsLocalizaciones.Tables(0)
            CBLocalizacionActividad.DisplayMember = "Localización"
            CBLocalizacionActividad.ValueMember = "Codigo"
        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort drops the client's channel at once instead of closing it, which is how a
            ' faulted WCF channel is released.
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the provinces and starts the cascade with the province that binding selects, normally
    ''' the first row.
    ''' </summary>
    Public Sub CargarComboProvincias()
        Dim FentabexToolsService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexToolsService2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsProvincias As New DataSet
            Dim drpProvinciasSelecionada As String
            dsProvincias = FentabexToolsService2.SelectProvincias()
            drpProvincias.DataSource = dsProvincias.Tables(0)
            drpProvincias.DisplayMember = "nombre_provincia"
            drpProvincias.ValueMember = "id_provincia"

            If drpProvincias.Items.Count <> 0 Then
                ' SelectedValue yields the id_provincia column because ValueMember is set before
                ' this read.
                drpProvinciasSelecionada = drpProvincias.SelectedValue
                CargarComboCantones(drpProvinciasSelecionada)
            Else
                ' With no provinces the three lower combos are unbound, so they keep no data from
                ' an earlier load.
                drpCanton.DataSource = Nothing
                drpDistritos.DataSource = Nothing
                drpBarrios.DataSource = Nothing
            End If
        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Refills the cantons of one province and cascades to the districts of the canton selected
    ''' after binding. id_provincia is passed down because each lower lookup needs the full chain of
    ''' ids above it.
    ''' </summary>
    Public Sub CargarComboCantones(id_provincia As String)
        Dim FentabexToolsService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexToolsService2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsCantones As New DataSet
            Dim drpCantonesSelecionado As String
            dsCantones = FentabexToolsService2.SelectCantones(id_provincia)
            drpCanton.DataSource = dsCantones.Tables(0)
            drpCanton.DisplayMember = "nombre_canton"
            drpCanton.ValueMember = "id_canton"
            If drpCanton.Items.Count <> 0 Then
                drpCantonesSelecionado = drpCanton.SelectedValue
                CargarComboDistritos(id_provincia, drpCantonesSelecionado)
            End If
        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Refills the districts of one canton and cascades to the neighbourhoods of the district
    ''' selected after binding.
    ''' </summary>
    Public Sub CargarComboDistritos(id_provincia As String, id_canton As String)
        Dim FentabexToolsService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexToolsService2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsDistritos As New DataSet
            Dim drpDistritosSeleccionado As String
            dsDistritos = FentabexToolsService2.SelectDistritos(id_provincia, id_canton)
            drpDistritos.DataSource = dsDistritos.Tables(0)
            drpDistritos.DisplayMember = "nombre_distrito"
            drpDistritos.ValueMember = "id_distrito"
            If drpDistritos.Items.Count <> 0 Then
                drpDistritosSeleccionado = drpDistritos.SelectedValue
                CargarComboBarrios(id_provincia, id_canton, drpDistritosSeleccionado)
            End If
        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Last level of the cascade: it binds neighbourhoods for the given province, canton and
    ''' district and calls nothing further.
    ''' </summary>
    Public Sub CargarComboBarrios(id_provincia As String, id_canton As String, id_distrito As String)
        Dim FentabexToolsService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexToolsService2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsBarrios As New DataSet
            dsBarrios = FentabexToolsService2.SelectBarrios(id_provincia, id_canton, id_distrito)
            drpBarrios.DataSource = dsBarrios.Tables(0)
            drpBarrios.DisplayMember = "nombre_barrio"
            drpBarrios.ValueMember = "id_barrio"
            Dim ancho As Integer = drpBarrios.Items.Count
        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Index 5 relies on the service returning countries in a fixed order with at least six rows;
    ''' with fewer rows the assignment raises an ArgumentOutOfRangeException that these catches do
    ''' not handle.
    ''' </summary>
    Public Sub CargarComboCodiPaisTel()
        Dim FentabexToolsService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexToolsService2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsPaises As New DataSet
            dsPaises = FentabexToolsService2.SelectPaises()
            drpPaises.DataSource = dsPaises.Tables(0)
            drpPaises.DisplayMember = "nombre_pais"
            drpPaises.ValueMember = "id_pais"
            drpPaises.SelectedIndex = 5 'Se cambio a Costa Rica ya que es del mercado
        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        End Try
    End Sub

    Public Sub CargarComboTiposTelefonos()
        Dim FentabexToolsService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexToolsService2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsTiposTelefonos As New DataSet
            dsTiposTelefonos = FentabexToolsService2.SelectTiposTelefono()
            drpTelefono.DataSource = dsTiposTelefonos.Tables(0)
            drpTelefono.DisplayMember = "descripcion_tipo_telefono"
            drpTelefono.ValueMember = "id_tipo_telefono"
            ' Index 4 is the default phone type and likewise needs at least five rows in the
            ' returned order.
            drpTelefono.SelectedIndex = 4
        Catch ext As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsService.Abort()
        Catch ext As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsService.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user commits a choice, not when code rebinds or
    ''' sets the selection, so the cascade loaders do not retrigger these handlers.
    ''' </summary>
    Private Sub drpProvincias_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles drpProvincias.SelectionChangeCommitted
        CargarComboCantones(drpProvincias.SelectedValue)
    End Sub

    Private Sub drpCanton_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles drpCanton.SelectionChangeCommitted
        ' The province value is read again from its combo because the district lookup needs both
        ' ids.
        CargarComboDistritos(drpProvincias.SelectedValue, drpCanton.SelectedValue)
    End Sub

    Private Sub drpDistritos_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles drpDistritos.SelectionChangeCommitted
        CargarComboBarrios(drpProvincias.SelectedValue, drpCanton.SelectedValue, drpDistritos.SelectedValue)
    End Sub
    ''' <summary>
    ''' Resets and fills the shared fields vValidacion and vRespuestaValidacion, which the caller
    ''' reads afterwards. Every check runs, so the message lists all problems found rather than only
    ''' the first.
    ''' </summary>
    Private Sub ValidarCampos()
        vValidacion = True
        vRespuestaValidacion = New StringBuilder
        vRespuestaValidacion.AppendLine("Se identificaron los siguientes inconvenientes:")
        vRespuestaValidacion.AppendLine()

        ' The comparison is evaluated first and gives True or False; Trim turns that into text and
        ' If converts it back, so the test is whether the selected value is 0. Each combo needs a
        ' selection, since ToString is called on SelectedValue.
        If Trim(drpTipoIdentifica.SelectedValue.ToString = 0) Then
            vValidacion = False
            vRespuestaValidacion.AppendLine("Debe seleccionar un tipo de identificación")
        End If

        ' Trim is applied to the comparison result rather than to the text, so only an exactly
        ' empty box counts as missing.
        If Trim(txtNumIdentificacion.Text = String.Empty) Then
            vValidacion = False
            vRespuestaValidacion.AppendLine("Debe indicar la identificación del cliente")
        End If

        If Trim(drpTipoCliente.SelectedValue.ToString = 0) Then
            vValidacion = False
            vRespuestaValidacion.AppendLine("Debe seleccionar el tipo de cliente")
        End If

        If Trim(drpTipoContribuyente.SelectedValue.ToString = 0) Then
            vValidacion = False
            vRespuestaValidacion.AppendLine("Debe seleccionar el tipo de contribuyente")
        End If

        If Trim(txtNomCliente.Text = "") Then
            vValidacion = False
            vRespuestaValidacion.AppendLine("Debe indicar el nombre del cliente")
        End If
    End Sub

    ''' <summary>
    ''' Unlike ValidarCampos, this returns its result directly and leaves only the message in the
    ''' shared field vRespuestaValidacionTipoCambio for the caller to show.
    ''' </summary>
    Private Function ValidarCamposTipoCambio() As Boolean
        Dim vValido As Boolean
        Dim vError As Boolean = False
        vRespuestaValidacionTipoCambio = New StringBuilder
        vRespuestaValidacionTipoCambio.AppendLine("Se identificaron los siguientes inconvenientes:")
        vRespuestaValidacionTipoCambio.AppendLine()

        ' Index 0 of drpMoneda counts as no currency chosen.
        If Me.drpMoneda.SelectedIndex = 0 Then
            vRespuestaValidacionTipoCambio.AppendLine("Debe seleccionar la moneda del tipo de cambio.")
            vError = True
        End If
        If Trim(Me.txtValorCambio.Text = String.Empty) Then
            vRespuestaValidacionTipoCambio.AppendLine("Debe indicar el valor de tipo de cambio.")
            vError = True
        End If

        ' Both checks run before the decision, so the message can hold both problems at once.
        If vError Then
            vValido = False
        Else
            vValido = True
        End If

        Return vValido
    End Function

End Class
