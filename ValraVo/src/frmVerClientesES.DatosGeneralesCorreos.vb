' Client-maintenance form logic for general data and email addresses. On load it sets up the form
' for a new or an edited client and reads company settings from the web service that control who
' may change credit limits. The main save runs ValidarCampos first, which sets the shared
' validacion flag that btnprocesarGeneral_Click then checks; a successful save unlocks the email,
' phone, address and other-data tabs and locks the identification fields. The email tab saves one
' address at a time and reloads the grid with CargarCorreosClientes. Service timeouts, faults and
' communication errors all end the same way: a message, the form hidden, and the shared client
' aborted.
Partial Public Class frmVerClientesES
    Inherits System.Windows.Forms.Form

    Private Sub frmVerClientesES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shared service client used for the company-settings query below; each method in this
        ' form takes the same instance from Instancia.
        Dim wsdt As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        ' When the form is opened from the virtual store, this whole block is skipped, so no
        ' combos are loaded and the tabs keep their designer state.
        If desdeTiendaVirtual = False Then
            ' New client: the identification type combo is loaded only here, and the dependent
            ' tabs stay disabled until the first successful save unlocks them.
            If frmEditar = False Then
                CargarComboTipoIdentificacion()
                CargarComboCodiPaisTel()
                CargarComboTiposTelefonos()
                CargarComboProvincias()
                tabCorreos.Enabled = False
                tabtelefono.Enabled = False
                tbdirecciones.Enabled = False
                drpTipoIdentifica.Enabled = True
                txtNumIdentificacion.Enabled = True
                CkbIndActivoCliente.Checked = True
                tabEstadoCuenta.Enabled = False
                tabOtrosDatos.Enabled = False
                ' A label value of "0" means no virtual-store id is linked, so that tab stays
                ' unusable.
                If lblIdTiendaVirtual.Text = "0" Then
                    tabTiendaVirtual.Enabled = False
                End If

                ' New clients start with sale price 1 selected.
                AsignarPrecioVentaDefault("1")
            Else
                ' Edit mode: the identification type and number are locked and the dependent tabs
                ' are enabled immediately.
                drpTipoIdentifica.Enabled = False
                txtNumIdentificacion.Enabled = False
                CargarComboCodiPaisTel()
                CargarComboTiposTelefonos()
                CargarComboProvincias()
                tabCorreos.Enabled = True
                tabtelefono.Enabled = True
                tbdirecciones.Enabled = True
                tabEstadoCuenta.Enabled = True
                ' Virtual-store shipping and billing data is fetched only when a store id is
                ' linked.
                If lblIdTiendaVirtual.Text <> "0" Then
                    CargarTabTiendaVirtual()
                Else
                    tabTiendaVirtual.Enabled = False
                End If
            End If
        End If


        Dim dtCorreo As New DataTable
        ' The first table holds attribute/value rows. Rows with a null atributo are skipped, and
        ' unknown attribute names are ignored, so their fields keep their previous values.
        dtCorreo = wsdt.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)

        For Each itr As DataRow In dtCorreo.Rows
            If Not IsDBNull(itr.Item("atributo")) Then
                Select Case itr.Item("atributo")
                    Case "GuardarClienteSinDireccion"
                        guardarClienteSinDireccion = Convert.ToBoolean(itr.Item("valor"))
                    Case "GuardarClienteSinTelefono"
                        guardarClienteSinTelefono = Convert.ToBoolean(itr.Item("valor"))
                    Case "RolCambioCreditoCliente"
                        rolCambioCreditoCliente = CStr(itr.Item("valor"))
                    Case "TipoAutorizacionCreditoClientes"
                        tipoAutorizacionCreditoClientes = CStr(itr.Item("valor"))
                End Select
            End If
        Next

        If rolCambioCreditoCliente = "DUENO" And UsuarioRol = "01" Or (rolCambioCreditoCliente = "ADMINDUENO") And (UsuarioRol = "01" Or UsuarioRol = "02") Or rolCambioCreditoCliente = "TODOS" Then
            btnHabilitar.Enabled = True
            tbxLimiteCredito.Enabled = True
            linkModificarLimiteCredito.Visible = False
        End If


        lblMonedaGlobal.Text = MonedaGlobal.ToString
        lblMontoUtilizadoText.Text = "Monto Utilizado de Crédito " + MonedaLocal.ToString + ":"
        lblLimiteCreditoCRC.Text = "Límite de Crédito " + MonedaLocal.ToString + ":"
        lblTipoCambioText.Text = "Tipo de Cambio " + MonedaLocal.ToString + ":"
        lblMontoDisponibleText.Text = "Monto Disponible de Crédito " + MonedaLocal.ToString + ":"


        ' If both currencies match, the separate local-currency limit would repeat the global one,
        ' so it is hidden.
        If MonedaGlobal.ToString = MonedaLocal.ToString Then
            lblLimiteCreditoCRC.Visible = False
            lblLimiteCRC.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Any value other than "2" or "3", including an empty string, falls back to price 1.
    ''' </summary>
    Private Sub AsignarPrecioVentaDefault(precio As String)


        Select Case precio
            Case "1"
                chkPrecioVenta1.Checked = True
            Case "2"
                chkPrecioVenta2.Checked = True
            Case "3"
                chkPrecioVenta3.Checked = True
            Case Else
                chkPrecioVenta1.Checked = True
        End Select

    End Sub


    ''' <summary>
    ''' Checks the boxes in the order 1, 2, 3, so the first checked box wins; with none checked it
    ''' returns "1". Its results match the inputs that AsignarPrecioVentaDefault accepts.
    ''' </summary>
    Private Function ObtenerPrecioVentaDefault() As String
        Dim precioSeleccionado As String

        If chkPrecioVenta1.Checked Then
            precioSeleccionado = "1"
        ElseIf chkPrecioVenta2.Checked Then
            precioSeleccionado = "2"
        ElseIf chkPrecioVenta3.Checked Then
            precioSeleccionado = "3"
        Else
            precioSeleccionado = "1"
        End If

        Return precioSeleccionado
    End Function


    ''' <summary>
    ''' Fills the virtual-store billing and shipping fields from the first row returned for this
    ''' client's identification; with no tables or no rows the fields are left as they were.
    ''' </summary>
    Private Sub CargarTabTiendaVirtual()

        ToolTip1.SetToolTip(btnActualizarDatosTiendaVirtual, "Busca los datos del cliente en la tienda virtual y los muestra en los campos correspondientes.")
        ToolTip1.SetToolTip(btnProcesarInfoTiendaVirtual, "Actualiza los datos del cliente en el PV y luego en la tienda virtual correspondiente.")

        Dim wsdt As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            ' The lookup key is the store id and store name labels plus the identification number
            ' and type, so the identification must already be loaded (edit mode).
            Dim DatosTiendaVirtualClientes As DataSet = FentabexToolsServiceClientInstance.Instancia.SelectTiendaVirtualClienteDatosEnvio(id_cliente_ws, lblIdTiendaVirtual.Text, lblNombreLocVirtual.Text, txtNumIdentificacion.Text, drpTipoIdentifica.SelectedValue)

            If DatosTiendaVirtualClientes.Tables.Count > 0 Then
                If DatosTiendaVirtualClientes.Tables(0).Rows.Count > 0 Then
                    Dim dt As DataTable = DatosTiendaVirtualClientes.Tables(0)
                    tbxBillingNombre.Text = dt.Rows(0).Item("billing_first_name")
                    tbxBillingApellido.Text = dt.Rows(0).Item("billing_last_name")
                    tbxBillingCiudad.Text = dt.Rows(0).Item("billing_city")
                    tbxBillingCodigoPostal.Text = dt.Rows(0).Item("billing_postcode")
                    tbxBillingDir1.Text = dt.Rows(0).Item("billing_address1")
                    tbxBillingDir2.Text = dt.Rows(0).Item("billing_address2")
                    tbxBillingEmail.Text = dt.Rows(0).Item("billing_email")
                    tbxBillingEstado.Text = dt.Rows(0).Item("billing_state")
                    tbxBillingPais.Text = dt.Rows(0).Item("billing_country")
                    tbxBillingTelefono.Text = dt.Rows(0).Item("billing_phone")
                    tbxShippingApellido.Text = dt.Rows(0).Item("shipping_last_name")
                    tbxShippingCiudad.Text = dt.Rows(0).Item("shipping_city")
                    tbxShippingCodPostal.Text = dt.Rows(0).Item("shipping_postcode")
                    tbxShippingDir1.Text = dt.Rows(0).Item("shipping_address1")
                    tbxShippingDir2.Text = dt.Rows(0).Item("shipping_address2")
                    tbxShippingEstado.Text = dt.Rows(0).Item("shipping_state")
                    tbxShippingNombre.Text = dt.Rows(0).Item("shipping_first_name")
                    tbxShippingPais.Text = dt.Rows(0).Item("shipping_country")
                End If
            End If


        Catch ex As TimeoutException
            ' TimeoutException and FaultException are caught before CommunicationException because
            ' in WCF FaultException derives from CommunicationException, so the more specific
            ' message must match first.
            guardadoCorrectamente = False
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            wsdt.Abort()
        Catch ex As ServiceModel.FaultException
            guardadoCorrectamente = False
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            wsdt.Abort()
        Catch ex As ServiceModel.CommunicationException
            guardadoCorrectamente = False
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            wsdt.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Province, canton, district and neighbourhood combos cascade. Each handler passes every
    ''' upstream selection so that the next level is filtered by the full path.
    ''' </summary>
    Private Sub drpProvincias_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles drpProvincias.SelectionChangeCommitted
        CargarComboCantones(drpProvincias.SelectedValue)
    End Sub

    Private Sub drpCanton_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles drpCanton.SelectionChangeCommitted
        CargarComboDistritos(drpProvincias.SelectedValue, drpCanton.SelectedValue)
    End Sub


    Private Sub drpDistritos_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles drpDistritos.SelectionChangeCommitted
        CargarComboBarrios(drpProvincias.SelectedValue, drpCanton.SelectedValue, drpDistritos.SelectedValue)
    End Sub

    ''' <summary>
    ''' Returns String.Empty when all checks pass; otherwise it returns a header followed by one
    ''' line per failed check. It also sets the form-level validacion flag that the caller reads.
    ''' </summary>
    Private Function ValidarCampos() As String
        Dim wsdt As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim dt As New DataTable
        Dim errores As New Text.StringBuilder
        errores.Append("No se puede guardar el registro. Se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine)


        validacion = True
        If Trim(txtapellido.Text = "") Then
            validacion = False
            errores.Append("Debe indicar el apellido para el cliente." + Environment.NewLine)
        End If

        If Trim(txtNomCliente.Text = "") Then
            validacion = False
            errores.Append("Debe indicar el nombre para el cliente." + Environment.NewLine)
        End If

        ' ValidarIdentificacionCliente returns an empty string when the identification is
        ' acceptable; any other text is appended as is.
        Dim errorIdentificacion As String = ValidarIdentificacionCliente()

        If errorIdentificacion <> String.Empty Then
            validacion = False
            errores.Append(errorIdentificacion)
        End If

        ' An empty discount is written back as "0" so that the save call later sends a number.
        ' Example: "100" passes, and "150" adds the over-100 error.
        If Trim(txt_desc.Text = "") Then
            txt_desc.Text = "0"
        Else
            If CDec(txt_desc.Text) > 100 Then
                validacion = False
                errores.Append("El Descuento no puede ser mayor a 100." + Environment.NewLine)
            End If
        End If

        If tbxCorreosCopia.Text.Trim() <> "" Then
            Dim listaCorreos() As String = tbxCorreosCopia.Text.Split(Convert.ToChar(","))
            Dim contador As Integer = 0

            If listaCorreos.Length >= 1 Then
                For i As Integer = 0 To listaCorreos.Length - 1
                    If EmailAddressCheck(listaCorreos(i).Trim()) = False Then
                        contador += 1
                    End If
                Next
            End If

            If contador > 0 Then
                errores.Append("Hay correo/s con formato inválido en la pestaña otros datos." + Environment.NewLine)
                validacion = False
            End If
        End If


        ' Reads the company's own identification from the first settings row and rejects a client
        ' whose number, after trimming, equals it.
        If wsdt.ObtenerDatosEmpresa(id_cliente_ws).Tables(0).Rows(0).Item("identificacion_cliente").ToString = txtNumIdentificacion.Text.Trim() Then
            errores.Append("No se puede registrar este cliente porque la cédula coincide con la del usuario actual." + Environment.NewLine)
            validacion = False
        End If

        If validacion Then
            Return String.Empty
        Else
            Return errores.ToString()
        End If

    End Function

    ''' <summary>
    ''' ValidarCampos must run before validacion is read, because that call is what sets the flag.
    ''' </summary>
    Private Sub btnprocesarGeneral_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnprocesarGeneral.Click
        Dim wsdt As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsdtx As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim validacionCampos As String = ValidarCampos()
            If validacion = False Then
                MessageBox.Show(validacionCampos, "Validación", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Dim nomComercial As String
                ' An empty commercial name defaults to name, a space, then surname, and is written
                ' back to the box. Example: "Ana" and "Mora" give "Ana Mora".
                If txtnombreComercial.Text = "" Then
                    nomComercial = txtNomCliente.Text + " " + txtapellido.Text
                    txtnombreComercial.Text = nomComercial
                Else
                    nomComercial = txtnombreComercial.Text
                End If

                ' An empty limit becomes "0" so that CDec in the save call gets a number.
                If tbxLimiteCredito.Text = "" Then
                    tbxLimiteCredito.Text = "0"
                End If

                Dim bAutorizarCredito As Boolean = False

                ' Credit authorization is derived from the status label's text; only the exact
                ' text "Habilitado" sends True.
                If lblEstadoCredito.Text = "Habilitado" Then
                    bAutorizarCredito = True
                End If

                Dim precioSeleccionado As String = ObtenerPrecioVentaDefault()

                guardadoCorrectamente = wsdtx.ProcesoClientesC(id_cliente_ws, txtNomCliente.Text, txtapellido.Text, _
                                                               nomComercial.ToString, drpTipoIdentifica.SelectedValue.ToString, _
                                                               txtNumIdentificacion.Text, CkbIndActivoCliente.CheckState, txt_desc.Text, Usuario, ZonaHoraria, tbxCorreosCopia.Text, CDec(tbxLimiteCredito.Text), bAutorizarCredito, precioSeleccionado)

                ' On failure the form is closed. On success the identification is locked, matching
                ' edit mode, because the email and other tabs use it to find this client's
                ' records.
                If guardadoCorrectamente = False Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else
                    tabCorreos.Enabled = True
                    tabtelefono.Enabled = True
                    tbdirecciones.Enabled = True
                    tabOtrosDatos.Enabled = True
                    drpTipoIdentifica.Enabled = False
                    txtNumIdentificacion.Enabled = False
                    MsgBox("MENSAJE: Procesado Exitosamente")
                End If

                Dim limiteCredito As Decimal
                ' Available credit is the limit minus the amount already used. Example: limit
                ' 500000 with 120000 used shows 380000; a limit that does not parse shows "-".
                If tbxLimiteCredito.Text <> "" And Decimal.TryParse(tbxLimiteCredito.Text, limiteCredito) = True Then
                    lblMontoDisponibleCredito.Text = Convert.ToDecimal(tbxLimiteCredito.Text) - Convert.ToDecimal(lblMontoUtilizado.Text)
                Else
                    lblMontoDisponibleCredito.Text = "-"
                End If

            End If


        Catch ex As TimeoutException
            guardadoCorrectamente = False
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            wsdt.Abort()
        Catch ex As ServiceModel.FaultException
            guardadoCorrectamente = False
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            wsdt.Abort()
        Catch ex As ServiceModel.CommunicationException
            guardadoCorrectamente = False
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            wsdt.Abort()
        End Try
    End Sub

    Private Sub btnProcesarCorreo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcesarCorreo.Click
        Dim wsdt As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsdtx As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            If Trim(txtNomCliente.Text = "") Then
                validacion = False
                RspuestaValidacion = "Digite un correo para el cliente"
            Else
                ' The address is saved with the client-type flag "N". On success the inputs are
                ' cleared and the grid is reloaded with the same flag, so the new row appears.
                If wsdtx.ProcesoCorreos(id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, _
                                        txtNumIdentificacion.Text, txtCorreo.Text, ind_correoP.CheckState, _
                                        "N", Usuario, ZonaHoraria) = False Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else
                    txtCorreo.Text = ""
                    ind_correoP.Checked = False
                    CargarCorreosClientes(id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, _
                                          txtNumIdentificacion.Text, "N")
                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            wsdt.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            wsdt.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            wsdt.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the first returned table to the email grid, centres headers and cells, and applies the
    ''' form's alternating row colours.
    ''' </summary>
    Public Sub CargarCorreosClientes(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, _
                                     ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String)
        Dim wsdt As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsdtx As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim correosUsuario As New DataSet
            correosUsuario = wsdtx.SelectCorreosClientes(id_cliente_ws, id_tipo_identificacion, _
                                                         identificacion_cliente, pEsClienteFentabex)
            DGVCorreos.DataSource = correosUsuario.Tables(0)
            DGVCorreos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCorreos.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVCorreos.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCorreos.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            wsdt.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            wsdt.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            wsdt.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Double-clicking a row copies its address (column 0) and primary flag (column 1) back into
    ''' the inputs for editing; an empty grid is ignored.
    ''' </summary>
    Private Sub DGVCorreos_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVCorreos.CellContentDoubleClick
        If DGVCorreos.RowCount <> 0 Then
            Dim fila As Integer
            fila = DGVCorreos.CurrentCell.RowIndex
            Dim dr As DataGridViewRow = DGVCorreos.Rows(fila)
            txtCorreo.Text = dr.Cells(0).Value
            ' The primary-flag cell value is assigned directly as a CheckState.
            ind_correoP.CheckState = dr.Cells(1).Value
        End If
    End Sub
    ''' <summary>
    ''' Answering Yes cancels validation so that focus stays in the box for correction; answering No
    ''' lets the invalid text stay and focus move on.
    ''' </summary>
    Private Sub txtCorreo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtCorreo.Validating
        If EmailAddressCheck(txtCorreo.Text) = False Then
            If MessageBox.Show("El email no es valido. Por favor ingrese un email valido, desea corregirlo?", _
                               "Email con formato incorrecto", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Error) = _
                                System.Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

End Class
