' Code-behind for the online-store and closing-cash-email tabs of the settings form.
' CargarTabTiendasVirtuales pulls the configured stores and the base store URL from the web
' service, then fills the currency and store-type combos. Clicking a grid row copies that record
' into the editor. btn_procesar_tiendas_web_Click validates the editor, sends every field in one
' service call and reloads the tab on success. The store-type combo and the virtual-location
' textbox switch the editor between two layouts and build the URL from the shared
' urlBaseWebTiendaVirtual. The KeyPress handlers limit the amount fields to numbers with at most
' two decimals.
Imports FontAwesome.Sharp
Imports ValraVo.WSwolkPV
Imports System.Math
Imports System.Drawing.Printing
Imports System.Threading
Imports System.ServiceModel

Partial Public Class frmConfiguracionesVarias
    Inherits System.Windows.Forms.Form

    Private Function ValidacionesCorreosCierreCaja() As Boolean
        'aseguramos que solo haya correos validos en el registro
        Dim correos() As String = tbxCorreosCierreCaja.Text.Replace(" ", "").Split(",")
        Dim esEmailValido As Boolean
        For Each correo In correos
            esEmailValido = Utils.EmailAddressCheck(correo)
            If esEmailValido = False Then
                MessageBox.Show("El correo: " + correo & " no es un correo válido. Verifiquelo por favor para continuar")
                Return False
            End If
        Next
        If CBUbicacionCorreoCierreCaja.SelectedValue = "" Then
            MessageBox.Show("Por favor seleccione una localización para continuar.")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The checks run in order, and only the first failing one shows a message. When the store
    ''' type's value is "3", only type, currency, name and URL are required, and the URL is not
    ''' passed through Utils.UrlIsValid.
    ''' </summary>
    Private Function ValidacionesTabTiendasWeb() As Boolean
        Dim r As Boolean
        If Trim(cb_tiendas_disponibles.SelectedValue = 0) Then
            MessageBox.Show("Por favor seleccione un tipo de tienda web, para continuar.")
            r = False
        ElseIf Trim(txtmondeda.SelectedValue.ToString() = "-") Then
            MessageBox.Show("Por favor seleccione una moneda en que se encuentra la tienda web, para continuar.")
            r = False
        ElseIf Trim(txt_localizacion_virtual.Text) = "" Then
            MessageBox.Show("Por favor escriba el nombre para la localizacion virtual (identifica tu tienda en linea), para continuar.")
            r = False
        ElseIf Trim(txt_url_tienda.Text) = "" Then
            MessageBox.Show("Por favor escriba la direccion URL de tu tienda web (www.tutienda.com), para continuar.")
            r = False
        Else
            ' The two keys and the URL format are only checked here, in this same order, so store
            ' type "3" skips all three.
            If cb_tiendas_disponibles.SelectedValue.ToString() <> "3" Then 'esto por que con las integradas de Fentabex no necesitamos clave y es insegura la excluimos a la vista
                If Trim(txt_clave_cliente_api.Text) = "" Then
                    MessageBox.Show("Por favor escriba la clave Cliente (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
                    r = False
                    Return r
                ElseIf Trim(txt_clave_secreta_api.Text) = "" Then
                    MessageBox.Show("Por favor escriba la clave secreta (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
                    r = False
                    Return r
                ElseIf Utils.UrlIsValid(txt_url_tienda.Text, False) = False Then
                    MessageBox.Show("Hay un error en la Url. Verifique que sea correcta para continuar. No debe llevar / al final.")
                    r = False
                    Return r
                End If
            End If

            r = True
        End If

        Return r
    End Function

    Private Sub chkPermitirEnvioCorreosCierreCaja_CheckedChanged(sender As Object, e As EventArgs) Handles chkPermitirEnvioCorreosCierreCaja.CheckedChanged
        ' Tab index 3 is unlocked and filled each time the box is checked. Unchecking only
        ' disables the tab and keeps its contents.
        If chkPermitirEnvioCorreosCierreCaja.Checked = True Then
            TabControl1.TabPages(3).Enabled = True
            CargarTabCorreosCierreCaja()
        Else
            TabControl1.TabPages(3).Enabled = False
        End If
    End Sub

    Private Sub DGVCorreosCierreCaja_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCorreosCierreCaja.CellClick
        'traer el codigo del registro seleccionado
        If Me.DGVCorreosCierreCaja.CurrentCell Is Nothing Then Exit Sub
        Dim PosicionSeleccionada As Integer = Me.DGVCorreosCierreCaja.CurrentCell.RowIndex
        Dim RowDatos As DataGridViewRow = Me.DGVCorreosCierreCaja.Rows(PosicionSeleccionada)

        ' The row's values are copied back into the editor. Activo is stored as the text "1", so
        ' any other value leaves the box unchecked.
        tbxCorreosCierreCaja.Text = RowDatos.Cells("Correos").Value.ToString()
        CBUbicacionCorreoCierreCaja.SelectedValue = RowDatos.Cells("Localización").Value
        chkCorreosCierreCajaActivo.Checked = RowDatos.Cells("Activo").Value = "1"

    End Sub

    ''' <summary>
    ''' The three options are kept exclusive by hand, and each click handler clears the other two.
    ''' After any click, only the clicked option stays checked.
    ''' </summary>
    Private Sub rdbNoMostrarConexionesActuales_Click(sender As Object, e As EventArgs) Handles rdbNoMostrarConexionesActuales.Click
        If rdbNoMostrarConexionesActuales.Checked = True Then
            rdbConexionesExcedidasMostrarPorEmpresa.Checked = False
            rdbConexionesExcedidasMostrarPorLocalizacion.Checked = False
        End If
    End Sub

    Private Sub rdbConexionesExcedidasMostrarPorEmpresa_Click(sender As Object, e As EventArgs) Handles rdbConexionesExcedidasMostrarPorEmpresa.Click
        If rdbConexionesExcedidasMostrarPorEmpresa.Checked = True Then
            rdbConexionesExcedidasMostrarPorLocalizacion.Checked = False
            rdbNoMostrarConexionesActuales.Checked = False
        End If
    End Sub

    Private Sub rdbConexionesExcedidasMostrarPorLocalizacion_Click(sender As Object, e As EventArgs) Handles rdbConexionesExcedidasMostrarPorLocalizacion.Click
        If rdbConexionesExcedidasMostrarPorLocalizacion.Checked = True Then
            rdbConexionesExcedidasMostrarPorEmpresa.Checked = False
            rdbNoMostrarConexionesActuales.Checked = False
        End If
    End Sub

    Private Sub CargarTabTiendasVirtuales()
        Dim ClienteWSTiendasVirtuales As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' urlBaseWebTiendaVirtual is set before CargarComboTiendasVirtuales runs. That order
            ' matters because selecting the first store type raises
            ' cb_tiendas_disponibles_SelectedIndexChanged, which can copy this base URL into the
            ' URL box.
            Dim data As DataSet = Servicio.SelectTiendasvirtualesconfiguradas(id_cliente_ws)

            'obtenemos la url base de la tienda virtual
            urlBaseWebTiendaVirtual = Servicio.SelectUsuario(id_cliente_ws, Usuario).Tables(1).Rows(0)("url_web").ToString()

            DG_TiendasOnline.DataSource = data.Tables(0)
            CargarMonedas()
            CargarComboTiendasVirtuales()
        Catch err As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClienteWSTiendasVirtuales.Abort()
        Catch err As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClienteWSTiendasVirtuales.Abort()
        Catch err As CommunicationException 'CommunicationException   , cuando falla la comunicacion cn el ws
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ClienteWSTiendasVirtuales.Abort()
        End Try
    End Sub
    Private Sub CargarComboPorcentajeComision(dataTable As DataTable)

    End Sub
    ''' <summary>
    ''' Currencies are fetched from the service only while the cached Monedas dataset has no tables.
    ''' Later calls rebind the cached table, and every path selects the first currency.
    ''' </summary>
    Public Sub CargarMonedas()

        If Monedas.Tables.Count = 0 Then
            Dim Cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim data As New DataSet
                data = Servicio.SelectMonedas()
                ' The dataset is cached before binding, so reopening the tab does not call
                ' SelectMonedas again.
                Monedas = data
                txtmondeda.DataSource = data.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"
                txtmondeda.SelectedIndex = 0
            Catch err As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                Cliente.Abort()
            Catch err As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                Cliente.Abort()
            Catch err As CommunicationException 'CommunicationException   , cuando falla la comunicacion cn el ws
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                Cliente.Abort()
            End Try
        Else
            txtmondeda.DataSource = Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
            txtmondeda.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Binds the store types from the service, using nom_tipo_tienda as the text and id_tipo_tienda
    ''' as the value. Unlike the other loaders, a service failure here does not hide the form.
    ''' </summary>
    Private Sub CargarComboTiendasVirtuales()
        Dim Cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dataTable As New DataTable
            dataTable = Servicio.SelectTiposdetiendasintegradas().Tables(0)
            cb_tiendas_disponibles.DataSource = dataTable
            cb_tiendas_disponibles.DisplayMember = "nom_tipo_tienda"
            cb_tiendas_disponibles.ValueMember = "id_tipo_tienda"
            ' Selecting index 0 raises cb_tiendas_disponibles_SelectedIndexChanged, which lays out
            ' the editor for the first store type.
            cb_tiendas_disponibles.SelectedIndex = 0


        Catch err As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Cliente.Abort()
        Catch err As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Cliente.Abort()
        Catch err As CommunicationException 'CommunicationException   , cuando falla la comunicacion cn el ws
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Cliente.Abort()
        End Try
    End Sub

    Private Sub btn_procesar_tiendas_web_Click(sender As Object, e As EventArgs) Handles btn_procesar_tiendas_web.Click
        Dim Cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try


            ' Nothing is sent unless ValidacionesTabTiendasWeb passes.
            If ValidacionesTabTiendasWeb() Then
                ' Empty amount boxes are sent as 0 and empty catalog text boxes as an empty
                ' string. fechavencetoken is the value kept from the last row clicked, or an empty
                ' string.
                Dim res As String = FentabexToolsServiceClientInstance.Instancia.ProcesoConfiguraciontiendasweb(
                id_cliente_ws, txt_localizacion_virtual.Text, cb_tiendas_disponibles.SelectedValue, txt_url_tienda.Text, txt_clave_cliente_api.Text, txt_clave_secreta_api.Text, txtmondeda.SelectedValue, IIf(cbk_Sync_automatica.Checked, 1, 0), IIf(cbk_precio_con_imp.Checked, 1, 0), IIf(cbk_activ_tiendas_web.Checked, 1, 0), IIf(TXT_gancia_fija_X_venta.Text = "", 0, TXT_gancia_fija_X_venta.Text), IIf(TXT_gancia_percentual_X_venta.Text = "", 0, TXT_gancia_percentual_X_venta.Text), IIf(TXT_percentual_aumento_anual_X_venta.Text = "", 0, TXT_percentual_aumento_anual_X_venta.Text), IIf(txtcatalogoID.Text = "", "", txtcatalogoID.Text), IIf(txttokenFacebook.Text = "", "", txttokenFacebook.Text), IIf(txtidentificadorApp.Text = "", "", txtidentificadorApp.Text), IIf(txtclaveSecretaApp.Text = "", "", txtclaveSecretaApp.Text), fechavencetoken, Usuario, ZonaHoraria)
                ' Only this exact reply counts as success, and any other text is shown as the
                ' error.
                If res <> "Transacción Exitosa DB" Then
                    MsgBox("ERROR: " & res)
                    Exit Sub
                Else
                    MsgBox("MENSAJE: Procesado Exitosamente")

                    ' With the catalog option checked, the editor keeps its values and only the
                    ' catalog sync button is enabled. In that case the tab is not reloaded.
                    If cbkhabilitarCatalogoRedes.Checked = True Then
                        btnsincronizarProductosCatalogo.Enabled = True
                        Exit Sub
                    End If
                    ' Resets the editor to its defaults, with all three boxes checked and zero
                    ' amounts. It also re-enables the name and currency fields that a row click
                    ' locked.
                    txt_localizacion_virtual.Text = ""
                    txt_url_tienda.Text = ""
                    txt_clave_cliente_api.Text = ""
                    txt_clave_secreta_api.Text = ""
                    cbk_activ_tiendas_web.Checked = True
                    txt_localizacion_virtual.Enabled = True
                    cbk_Sync_automatica.Checked = True
                    cbk_precio_con_imp.Checked = True
                    TXT_gancia_fija_X_venta.Text = 0
                    TXT_gancia_percentual_X_venta.Text = 0
                    TXT_percentual_aumento_anual_X_venta.Text = 0
                    txtmondeda.Enabled = True
                    ' The reload refreshes the grid and rebinds both combos, so the currency and
                    ' store type go back to their first entries.
                    CargarTabTiendasVirtuales()

                End If

            End If
        Catch err As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Cliente.Abort()
        Catch err As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Cliente.Abort()
        Catch err As CommunicationException 'CommunicationException   , cuando falla la comunicacion cn el ws
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Cliente.Abort()
        End Try
    End Sub

    Private Sub DG_TiendasOnline_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DG_TiendasOnline.CellClick
        'traer el codigo del registro seleccionado
        If Me.DG_TiendasOnline.CurrentCell Is Nothing Then Exit Sub
        Dim PosicionSeleccionada As Integer = Me.DG_TiendasOnline.CurrentCell.RowIndex
        Dim RowDatos As DataGridViewRow = Me.DG_TiendasOnline.Rows(PosicionSeleccionada)
        Dim clienteWSTienda As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' The virtual location name of the clicked row is the key for this query. Only rows whose
        ' first column is "1" add their second column to cblocalizacionTienda, and the list is
        ' cleared first so earlier rows do not pile up.
        Dim ds = FentabexToolsServiceClientInstance.Instancia.SelectTiendaVirtualLocalizaciones(Convert.ToInt32(id_cliente_ws), RowDatos.Cells("nombrevirtual").Value.ToString(), "")
        cblocalizacionTienda.Items.Clear()
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            If (ds.Tables(0).Rows(i)(0).ToString() = "1") Then
                cblocalizacionTienda.Items.Add(ds.Tables(0).Rows(i)(1).ToString())
            End If
        Next
        ' Name and currency stay disabled while an existing record is edited. btnCancelar or a
        ' successful save enables them again.
        txt_localizacion_virtual.Enabled = False
        ' Setting the name raises txt_localizacion_virtual_TextChanged, which may rebuild the URL
        ' for store type "3". The next line then puts back the URL stored for the row.
        txt_localizacion_virtual.Text = RowDatos.Cells("nombrevirtual").Value.ToString()
        txt_url_tienda.Text = RowDatos.Cells("URL_tienda_virtual").Value.ToString()
        txt_clave_cliente_api.Text = RowDatos.Cells("clave_cliente").Value.ToString()
        txt_clave_secreta_api.Text = RowDatos.Cells("clave_secreta_cliente").Value.ToString()
        ' Setting the type by the row's id raises cb_tiendas_disponibles_SelectedIndexChanged.
        ' Because the name is already filled, the URL box keeps the row's URL.
        cb_tiendas_disponibles.SelectedValue = RowDatos.Cells("id").Value
        ' Each flag is stored as the text "1" for on, and any other value unchecks the box.
        cbk_activ_tiendas_web.Checked = RowDatos.Cells("activo").Value = "1"
        cbk_Sync_automatica.Checked = RowDatos.Cells("AutoSincronizacionActiva").Value = "1"
        cbk_precio_con_imp.Checked = RowDatos.Cells("PrecioTiendaConImpuestos").Value = "1"

        TXT_gancia_fija_X_venta.Text = RowDatos.Cells("Ganancia fija por venta").Value
        TXT_gancia_percentual_X_venta.Text = RowDatos.Cells("% Ganancia por venta").Value
        TXT_percentual_aumento_anual_X_venta.Text = RowDatos.Cells("% Aumento anual por venta").Value
        txtmondeda.SelectedValue = RowDatos.Cells("MonedaTienda").Value
        txtmondeda.Enabled = False
        ' A non-empty catalog ID turns on the social catalog section and loads its four fields
        ' plus the token date. Otherwise all of them are cleared, so values from a previous row
        ' are not carried over.
        If RowDatos.Cells("ID del Catalogo").Value.ToString() <> "" Then
            cbkhabilitarCatalogoRedes.Checked = True
            gbconfigRedesSociales.Enabled = True
            txtcatalogoID.Text = RowDatos.Cells("ID del Catalogo").Value.ToString()
            txttokenFacebook.Text = RowDatos.Cells("Token de Acceso").Value.ToString()
            txtidentificadorApp.Text = RowDatos.Cells("ID de la APP").Value.ToString()
            txtclaveSecretaApp.Text = RowDatos.Cells("ID secreta APP").Value.ToString()
            ' Kept in the form-level fechavencetoken so btn_procesar_tiendas_web_Click can send it
            ' back unchanged.
            fechavencetoken = RowDatos.Cells("Fecha de vencimiento").Value.ToString()

        Else
            cbkhabilitarCatalogoRedes.Checked = False
            gbconfigRedesSociales.Enabled = False
            txtcatalogoID.Text = ""
            txttokenFacebook.Text = ""
            txtidentificadorApp.Text = ""
            txtclaveSecretaApp.Text = ""
            fechavencetoken = ""
        End If
    End Sub

    Private Sub cb_tiendas_disponibles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_tiendas_disponibles.SelectedIndexChanged
        ' Store type "3" hides the credentials, sync and tax options and locks the URL, which is
        ' then built from the name. It also shows the location button and the commission group,
        ' and the other branch reverses each of these.
        If cb_tiendas_disponibles.SelectedValue.ToString() = "3" Then
            'ocultamos el grupo de credenciales
            groupCredenciales.Visible = False
            txt_url_tienda.Enabled = False
            cbk_Sync_automatica.Visible = False
            cbk_precio_con_imp.Visible = False
            btnConfigurarLocalizaciones.Visible = True
            groupComisionesTiendaFentabex.Visible = True
            ' The base URL is copied in only when no name is typed yet. A name already in place
            ' keeps its full URL.
            If txt_localizacion_virtual.Text = "" Then
                txt_url_tienda.Text = urlBaseWebTiendaVirtual
            End If

        Else
            groupCredenciales.Visible = True
            txt_url_tienda.Enabled = True
            cbk_Sync_automatica.Visible = True
            cbk_precio_con_imp.Visible = True
            btnConfigurarLocalizaciones.Visible = False
            groupComisionesTiendaFentabex.Visible = False
        End If

    End Sub

    Private Sub txt_localizacion_virtual_TextChanged(sender As Object, e As EventArgs) Handles txt_localizacion_virtual.TextChanged
        If cb_tiendas_disponibles.SelectedValue.ToString() = "3" Then
            ' The URL is base + "TiendaVirtual/" + the name in upper case, without spaces and
            ' URL-encoded. For example, the name "mi tienda" adds "TiendaVirtual/MITIENDA". Spaces
            ' are removed again here because pasted text gets past the KeyDown filter.
            txt_url_tienda.Text = urlBaseWebTiendaVirtual + "TiendaVirtual/" + Utils.URLEncode(txt_localizacion_virtual.Text.ToUpper().Replace(" ", ""))
        End If
    End Sub

    ''' <summary>
    ''' Clears the name, URL and keys and turns off the sync and tax boxes. The store type, amounts
    ''' and catalog fields are left as they are.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click

        txt_localizacion_virtual.Enabled = True

        txtmondeda.Enabled = True
        txt_clave_cliente_api.Text = ""
        txt_clave_secreta_api.Text = ""
        txt_localizacion_virtual.Text = ""
        txt_url_tienda.Text = ""
        cbk_precio_con_imp.Checked = False
        cbk_Sync_automatica.Checked = False
    End Sub

    Private Sub btnConfigurarLocalizaciones_Click(sender As Object, e As EventArgs) Handles btnConfigurarLocalizaciones.Click
        ' The current virtual location name is passed in before the modal dialog opens. The dialog
        ' blocks until it is closed.
        Dim ventana As New frmLocalizacionesParaTiendaVirtual()
        ventana.nom_localizacion_virtual = txt_localizacion_virtual.Text
        ventana.ShowDialog()
    End Sub

    Private Sub TXT_gancia_fija_X_venta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_gancia_fija_X_venta.KeyPress
        ' Backspace (8) is always allowed, even when the field already has two decimals.
        If Convert.ToInt16(e.KeyChar) = 8 Then
            e.Handled = False
        Else
            Dim contaPuntos As Boolean = False
            Dim nDecimales As Integer = 0
            Dim contador As Integer
            ' nDecimales starts counting at the dot itself. Min(Increment(n), n - 1) gives the
            ' count before the increment, because n - 1 is evaluated after the increment. For
            ' "1.5" the values are 0 at "." and 1 at "5", so the key passes. For "1.55" they reach
            ' 2 at the second "5", so every further key except backspace is rejected. The caret
            ' position is not considered.
            For contador = 0 To TXT_gancia_fija_X_venta.Text.Length - 1
                If TXT_gancia_fija_X_venta.Text(contador) = "." Then
                    contaPuntos = True
                End If
                If contaPuntos Then
                    If Min(System.Threading.Interlocked.Increment(nDecimales), nDecimales - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If

                End If
            Next

            ' Only digits (48 to 57) and "." (46) get through. A second "." is rejected because
            ' contaPuntos is already set.
            If Convert.ToInt16(e.KeyChar) >= 48 AndAlso Convert.ToInt16(e.KeyChar) <= 57 OrElse Convert.ToInt16(e.KeyChar) = 46 Then

                If Convert.ToInt16(e.KeyChar) = 46 Then
                    e.Handled = If(contaPuntos, True, False)
                Else
                    e.Handled = False
                End If
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same two-decimal and single-dot filter as TXT_gancia_fija_X_venta_KeyPress, applied to the
    ''' percentage gain box.
    ''' </summary>
    Private Sub TXT_gancia_percentual_X_venta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_gancia_percentual_X_venta.KeyPress
        If Convert.ToInt16(e.KeyChar) = 8 Then
            e.Handled = False
        Else
            Dim contaPuntos As Boolean = False
            Dim nDecimales As Integer = 0
            Dim contador As Integer
            For contador = 0 To TXT_gancia_percentual_X_venta.Text.Length - 1
                If TXT_gancia_percentual_X_venta.Text(contador) = "." Then
                    contaPuntos = True
                End If
                If contaPuntos Then
                    ' The value is the count before the increment, starting at the dot. Two digits
                    ' after the dot therefore block any further key except backspace.
                    If Min(System.Threading.Interlocked.Increment(nDecimales), nDecimales - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If

                End If
            Next

            If Convert.ToInt16(e.KeyChar) >= 48 AndAlso Convert.ToInt16(e.KeyChar) <= 57 OrElse Convert.ToInt16(e.KeyChar) = 46 Then

                If Convert.ToInt16(e.KeyChar) = 46 Then
                    e.Handled = If(contaPuntos, True, False)
                Else
                    e.Handled = False
                End If
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same two-decimal and single-dot filter, applied to the yearly increase box.
    ''' </summary>
    Private Sub TXT_percentual_aumento_anual_X_venta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_percentual_aumento_anual_X_venta.KeyPress
        If Convert.ToInt16(e.KeyChar) = 8 Then
            e.Handled = False
        Else
            Dim contaPuntos As Boolean = False
            Dim nDecimales As Integer = 0
            Dim contador As Integer
            For contador = 0 To TXT_percentual_aumento_anual_X_venta.Text.Length - 1
                If TXT_percentual_aumento_anual_X_venta.Text(contador) = "." Then
                    contaPuntos = True
                End If
                If contaPuntos Then
                    ' As above, two digits after the dot block every key except backspace,
                    ' wherever the caret is.
                    If Min(System.Threading.Interlocked.Increment(nDecimales), nDecimales - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If

                End If
            Next

            If Convert.ToInt16(e.KeyChar) >= 48 AndAlso Convert.ToInt16(e.KeyChar) <= 57 OrElse Convert.ToInt16(e.KeyChar) = 46 Then

                If Convert.ToInt16(e.KeyChar) = 46 Then
                    e.Handled = If(contaPuntos, True, False)
                Else
                    e.Handled = False
                End If
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txt_localizacion_virtual_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_localizacion_virtual.KeyDown
        ' Typed spaces are suppressed so the name maps straight to the URL path. Pasted spaces are
        ' still removed when the URL is built.
        If e.KeyCode = Keys.Space Then e.SuppressKeyPress = True
    End Sub
End Class
