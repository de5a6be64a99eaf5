' Handles the address, configuration, consecutive-number and certificate actions of the company
' parameters form, all through the shared service client instance. CargarEditar fills the form
' from a customer DataTable. It then calls the loaders for phones, addresses, emails, activities,
' consecutives and exchange rate, all keyed by the form field id_cliente_ws. The save handlers
' send edited values to the service and, on success, reload the matching grid so it shows the
' stored state. The service loaders and the address save share one error pattern: on timeout,
' fault or communication exceptions they show a message, hide the form and abort the client.
Imports System.IO
Imports System.Net
Imports System.ServiceModel
Imports Newtonsoft.Json

Partial Public Class frmParametrosEmpresa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves one address for the customer identified by the identification type and number fields,
    ''' then clears the address inputs and reloads the address grid.
    ''' </summary>
    Private Sub btnprocedirecciones_Click(sender As Object, e As EventArgs) Handles btnprocedirecciones.Click
        ' This client reference is used only by the catch blocks, to abort the channel after a
        ' failed call.
        Dim vWsFENTABEX As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim vWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' The outcome is read right after this call from validacionDirecciones and
            ' RspuestaValidacionDirecciones, so the validation must run before either is checked.
            ValidarCamposDirecciones()


            If validacionDirecciones = False Then

                MsgBox(RspuestaValidacionDirecciones)

            Else

                ' Sends the four location combo values, the details text and the main-address
                ' check state; a False return shows an error and closes the form.
                If vWs.Procesodirecciones(id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text, drpProvincias.SelectedValue, drpCanton.SelectedValue, drpDistritos.SelectedValue, drpBarrios.SelectedValue, txtsennas.Text, CkbDireccPrincipal.CheckState, "S", Usuario, ZonaHoraria) = False Then

                    MsgBox("ERROR: Favor comunicarse con el área de Tecnología")
                    Me.Close()

                Else


                    ' Inputs are reset from neighbourhood up to province before the reload, so the
                    ' next entry starts with no location chosen.
                    txtsennas.Text = ""
                    CkbDireccPrincipal.Checked = False
                    drpBarrios.SelectedValue = 0
                    drpDistritos.SelectedValue = 0
                    drpCanton.SelectedValue = 0
                    drpProvincias.SelectedValue = 0

                    ' Reloads with the same identity fields used for the save, so the new address
                    ' appears in the grid.
                    CargarDireccionesClientes(id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text)

                End If

            End If

        Catch tOut As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            vWsFENTABEX.Abort()
        Catch FEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            vWsFENTABEX.Abort()
        Catch comEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            vWsFENTABEX.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the double-clicked address row back into the inputs. Cells 0, 2, 4 and 6 hold the
    ''' province, canton, district and neighbourhood values, and cells 8 and 9 hold the details text
    ''' and the main-address flag.
    ''' </summary>
    Private Sub DGVDirecciones_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVDirecciones.CellContentDoubleClick

        If Me.DGVDirecciones.RowCount <> 0 Then

            Dim RowIndex As Integer = DGVDirecciones.CurrentCell.RowIndex

            ' Se obtiene la fila seleccionada
            Dim vFilaSelecionada As DataGridViewRow = Me.DGVDirecciones.Rows(RowIndex)
            txtsennas.Text = vFilaSelecionada.Cells(8).Value
            CkbDireccPrincipal.Checked = vFilaSelecionada.Cells(9).Value

            drpProvincias.SelectedValue = vFilaSelecionada.Cells(0).Value

            ' Each child combo is filled from its parent's selection before its own value is set;
            ' setting the canton before CargarComboCantones would look for the value in a list
            ' that has not been filled yet.
            CargarComboCantones(drpProvincias.SelectedValue)

            drpCanton.SelectedValue = vFilaSelecionada.Cells(2).Value

            CargarComboDistritos(drpProvincias.SelectedValue, drpCanton.SelectedValue)

            drpDistritos.SelectedValue = vFilaSelecionada.Cells(4).Value

            CargarComboBarrios(drpProvincias.SelectedValue, drpCanton.SelectedValue, drpDistritos.SelectedValue)
            drpBarrios.SelectedValue = vFilaSelecionada.Cells(6).Value

        End If
    End Sub

    ''' <summary>
    ''' Fills every tab from the customer table. Row 0 supplies the identity, names, logo, encrypted
    ''' tax configuration, certificate and GS fields. Every row is then scanned for attribute/valor
    ''' pairs, so each row can contribute one setting.
    ''' </summary>
    Public Sub CargarEditar(pDTCliente As DataTable)

        Dim vIdTipIdentificacion As String = pDTCliente.Rows(0)("id_tipo_identificacion_cliente").ToString
        Dim vIdentificacion As String = pDTCliente.Rows(0)("identificacion_cliente").ToString

        drpTipoIdentifica.SelectedValue = vIdTipIdentificacion
        txtNumIdentificacion.Text = vIdentificacion

        txtNomCliente.Text = pDTCliente.Rows(0)("nombre_cliente").ToString
        txtnombreComercial.Text = pDTCliente.Rows(0)("nombre_comercial_cliente").ToString
        drpTipoCliente.SelectedValue = pDTCliente.Rows(0)("id_tipo_cliente").ToString
        drpTipoContribuyente.SelectedValue = pDTCliente.Rows(0)("id_tipo_contribuyente_cliente").ToString

        ' The four child lists use the type and number just read and the form's id_cliente_ws,
        ' which must already hold this customer's id.
        Me.CargartelefonosClientes(id_cliente_ws, vIdTipIdentificacion, vIdentificacion, "S")
        Me.CargarDireccionesClientes(id_cliente_ws, vIdTipIdentificacion, vIdentificacion.ToString)
        CargarCorreosClientes(id_cliente_ws, vIdTipIdentificacion, vIdentificacion.ToString, "S")
        Me.CargarActividadesClientes(id_cliente_ws, vIdTipIdentificacion, vIdentificacion.ToString, "S")

        Me.lblRutaLogo.Text = pDTCliente.Rows(0)("image_logo_cliente").ToString()

        Dim vRutaLogo As String = pDTCliente.Rows(0)("image_logo_cliente").ToString()
        Dim wclient As New WebClient


        ' The logo path is treated as a URL, downloaded with WebClient and decoded into a Bitmap
        ' from memory; an empty path skips the download.
        If Not vRutaLogo = "" Then
            Dim bmp As Bitmap = Bitmap.FromStream(New MemoryStream(wclient.DownloadData(vRutaLogo)))
            logoempresaclientes.Image = bmp
        End If

        ' The status label follows lblRutaLogo, which was set above from the same column.
        If lblRutaLogo.Text = String.Empty Then
            lblTextoLogo.Text = "Sin Logo."
        Else
            lblTextoLogo.Text = "Logo Cargado."
        End If

        ' Rows whose attribute is DBNull are skipped, and unknown attribute names match no Case
        ' and change nothing.
        For Each vRowData As DataRow In pDTCliente.Rows

            If Not IsDBNull(vRowData("atributo")) Then
                Select Case vRowData("atributo")
                    Case "Color1"
                        ' valor must be an HTML colour string for ColorTranslator.FromHtml; the
                        ' raw string is also kept in vHexColor1 because btnProceConfiFact_Click
                        ' saves that field, not the box colour.
                        txtColor1.BackColor = ColorTranslator.FromHtml(vRowData("valor"))
                        Me.vHexColor1 = vRowData("valor")
                    Case "Color2"
                        txtColor2.BackColor = ColorTranslator.FromHtml(vRowData("valor"))
                        Me.vHexColor2 = vRowData("valor")
                    Case "RecibirCorreo"
                        drpEnviarCorreo.SelectedItem = vRowData("valor")
                    Case "CorreoReenvio"
                        txtCorreoReenvio.Text = vRowData("valor")
                    Case "FormatoFactura"
                        cbFormatoFactura.Text = vRowData("valor")
                    Case "CierreCaja"
                        cbCierreCaja.Text = vRowData("valor")
                    Case "MonedaGlobal"
                        txtmondeda.SelectedValue = vRowData("valor")
                    Case "EnvioTiqueteHacienda"
                        ' Only the exact text "Auto" checks chkTicketAuto; any other value, for
                        ' example "Manual", checks chkTicketManual.
                        If vRowData("valor") = "Auto" Then
                            chkTicketAuto.Checked = True
                        Else
                            chkTicketManual.Checked = True
                        End If
                    Case "ControlarStock"
                        CBControlarStock.SelectedValue = vRowData("valor")
                    Case "SimplificadoSinHacienda"
                        ' valor is converted to Boolean implicitly, so it must be text such as
                        ' "True" or "False".
                        checkSimplificadoSinHacienda.Checked = vRowData("valor")
                    Case "SimplificadoConHacienda"
                        checkSimplificadoConHacienda.Checked = vRowData("valor")
                    Case "PagosConPaypal"
                        cbxPagoPaypal.SelectedValue = vRowData("valor")
                    Case "SistemaFacturacionHacienda"
                        cbxConfiguracionEnvioHacienda.SelectedItem = vRowData("valor")
                        lblConfEnvioHacienda.Text = vRowData("valor")
                End Select
            End If

        Next

        Dim vWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia


        Me.Cargarconsecutivos(id_cliente_ws)


        ' Conf_Tributaria is decrypted by the service, and the result is parsed as a JSON object
        ' with string keys.
        Dim DeserializedData As Dictionary(Of String, Object) = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(vWS.DesEncriptarData(pDTCliente.Rows(0)("Conf_Tributaria").ToString))

        If Not IsNothing(DeserializedData) Then
            ' The Usuario, Contrasenia and pin keys must all be present, since the Dictionary
            ' indexer throws for a missing key; a null Usuario value becomes an empty string.
            txtUsuario.Text = IIf(IsNothing(DeserializedData("Usuario")), "", DeserializedData("Usuario"))
            txtContrasenia.Text = DeserializedData("Contrasenia")
            txtPin.Text = DeserializedData("pin")
        End If

        ' The certificate location is kept in vRutaCertificado, and the label only reports whether
        ' it is empty.
        Me.vRutaCertificado = pDTCliente.Rows(0)("certificado_url").ToString()

        If Me.vRutaCertificado <> String.Empty Then
            lblCertificado.Text = "Cargado."
        Else
            lblCertificado.Text = "Sin Certificado."
        End If

        tbxSyncpointGS.Text = pDTCliente.Rows(0)("syncpoint_gs").ToString()
        tbxContrasenaGS.Text = pDTCliente.Rows(0)("password_gs").ToString()

        CargarTipoCambioClientesWS(id_cliente_ws)

    End Sub

    ''' <summary>
    ''' Binds the customer's economic activities from the first table the service returns. Rows
    ''' alternate between the form colours colorDGPRI and colorDGSEG.
    ''' </summary>
    Private Sub CargarActividadesClientes(id_cliente_ws As Integer, id_tipo_identificacion As String, identificacion_cliente As String, pEsClienteFentabex As String)

        Dim vWSl As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim vWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet

            'Call SelectActividades  del Servicio WCF
            ds = vWs.SelectActividadesCliente(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex)

            'Mostrar los valores en el DataGridView
            Me.DGVActividadesEconomicas.DataSource = ds.Tables(0)
            DGVActividadesEconomicas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVActividadesEconomicas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVActividadesEconomicas.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVActividadesEconomicas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch tOut As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            vWSl.Abort()
        Catch FEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            vWSl.Abort()
        Catch comEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            vWSl.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Gathers ten settings from the configuration controls and saves them in one call. Each key
    ''' matches an attribute name that CargarEditar reads back, so renaming a key would stop that
    ''' value from loading into its control.
    ''' </summary>
    Private Sub btnProceConfiFact_Click(sender As Object, e As EventArgs) Handles btnProceConfiFact.Click

        Dim vConfigGeneral As New Dictionary(Of String, String)
        Dim vWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            vConfigGeneral.Add("Color1", Me.vHexColor1)
            vConfigGeneral.Add("Color2", Me.vHexColor2)
            vConfigGeneral.Add("RecibirCorreo", Me.drpEnviarCorreo.SelectedItem)
            vConfigGeneral.Add("CorreoReenvio", Me.txtCorreoReenvio.Text)
            vConfigGeneral.Add("FormatoFactura", Me.cbFormatoFactura.Text)
            vConfigGeneral.Add("EnvioTiqueteHacienda", IIf(Me.chkTicketAuto.Checked, "Auto", "Manual"))
            vConfigGeneral.Add("CierreCaja", Me.cbCierreCaja.Text)
            ' SelectedValue.ToString throws when a combo has no selection; the general catch below
            ' then shows the exception message.
            vConfigGeneral.Add("MonedaGlobal", Me.txtmondeda.SelectedValue.ToString)
            vConfigGeneral.Add("ControlarStock", Me.CBControlarStock.SelectedValue.ToString)
            vConfigGeneral.Add("PagosConPaypal", Me.cbxPagoPaypal.SelectedValue.ToString)

            Dim vRes As Boolean = vWs.GuardarDatosConfig(vConfigGeneral, id_cliente_ws, Usuario, ZonaHoraria)

            ' The Paypal payment method is sent as active (1) only when the combo value is "1",
            ' and as 0 otherwise. This runs even when GuardarDatosConfig returned False.
            If Me.cbxPagoPaypal.SelectedValue.ToString = "1" Then
                vWs.ProcesoCuentasFormasdePago(id_cliente_ws, "Paypal", "Pagos con Paypal", 1, "", Usuario, ZonaHoraria)
            Else
                vWs.ProcesoCuentasFormasdePago(id_cliente_ws, "Paypal", "Pagos con Paypal", 0, "", Usuario, ZonaHoraria)
            End If


            If vRes = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else

                ' On success the email, phone and address tabs are enabled and the identity fields
                ' are locked, so later saves on those tabs use the identity just stored.
                Me.tabCorreos.Enabled = True
                Me.tabtelefono.Enabled = True
                Me.tbdirecciones.Enabled = True

                Me.drpTipoIdentifica.Enabled = False
                Me.txtNumIdentificacion.Enabled = False
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If
        Catch ex As Exception
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema: " & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Changes a stored consecutive after a master-key prompt and a Yes/No confirmation; if the key
    ''' check fails, a restricted-access message is shown instead.
    ''' </summary>
    Private Sub btnproceConsecutivos_Click(sender As Object, e As EventArgs) Handles btnproceConsecutivos.Click
        Dim vTipDocumento As String

        Try

            If Utils.SolicitarClaveMaestra() Then

                If MessageBox.Show("¿ Desea Cambiar el consecutivo? , ¿ Es consiente del cambio a realizar?", "FentabexFacturación",
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    Dim vWsFENTABEX As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

                    '01 FACTURA
                    '02 NOTA DEBITO
                    '03 NOTA CREDITO
                    '04 TICKETS
                    '05 RECEPCION
                    If txttipodedoc.Text = "FACTURA" Then
                        vTipDocumento = "01"
                    End If
                    If txttipodedoc.Text = "NOTA DEBITO" Then
                        vTipDocumento = "02"
                    End If
                    If txttipodedoc.Text = "NOTA CREDITO" Then
                        vTipDocumento = "03"
                    End If
                    If txttipodedoc.Text = "TICKETS" Then
                        vTipDocumento = "04"
                    End If
                    If txttipodedoc.Text = "RECEPCION" Then
                        vTipDocumento = "05"
                    End If

                    ' Keys are positional: "01" carries txtsuc, "02" txtterm, "03" the two-digit
                    ' document code and "04" the new number. For example, a txttipodedoc of "NOTA
                    ' CREDITO" puts "03" under key "03".
                    Dim valorconsecutivo As New Dictionary(Of String, String)
                    valorconsecutivo.Add("01", Me.txtsuc.Text)
                    valorconsecutivo.Add("02", Me.txtterm.Text)
                    valorconsecutivo.Add("03", vTipDocumento)
                    valorconsecutivo.Add("04", Me.txtconsecuti.Text)

                    ' After a successful save the consecutive grid is reloaded; a False result
                    ' leaves the grid unchanged and shows a message.
                    If vWsFENTABEX.GuardarConsecutivos(id_cliente_ws, valorconsecutivo, Usuario, ZonaHoraria) Then
                        MsgBox("MENSAJE: Procesado Exitosamente")
                        Me.Cargarconsecutivos(id_cliente_ws)
                    Else
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema: Almacenando los números de consecutivos.")
                    End If

                End If

                ' The flag is cleared whenever the key check passed, whether the user answered Yes
                ' or No to the confirmation.
                Is_claveMaestra_true = False
            Else
                MsgBox("Comunícate con el soporte técnico Fentabex (+506) 5555 0101 / (+506) 5555 0102 : ACCESO RESTRINGO LLAME / ESCRIBA, PARA VALIDAR SU CONTRATO")
            End If


        Catch ex As Exception
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema: " & ex.Message)
        End Try



    End Sub

    ''' <summary>
    ''' Loads every consecutive row of the customer into DGVConsecutivos with the same styling as
    ''' the other grids. It is called from CargarEditar and after a successful consecutive save.
    ''' </summary>
    Public Sub Cargarconsecutivos(id_cliente_ws As Integer)

        Dim vWSl As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim vWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet

            ds = vWs.Selectconsecutivosempresatodos(id_cliente_ws)

            'Mostrar los valores en el DataGridView
            Me.DGVConsecutivos.DataSource = ds.Tables(0)
            DGVConsecutivos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVConsecutivos.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVConsecutivos.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVConsecutivos.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch tOut As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            vWSl.Abort()
        Catch FEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            vWSl.Abort()
        Catch comEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            vWSl.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a .p12 file and uploads it with Utils.SaveBlob under the customer id. A
    ''' non-empty returned location is then recorded in vRutaCertificado, and ActualizarCertficiP12
    ''' is called with "0".
    ''' </summary>
    Private Sub fileUploadCertificate_Click(sender As Object, e As EventArgs) Handles fileUploadCertificate.Click

        Dim vWsFENTABEX As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim stream As Stream
        Dim dialog As OpenFileDialog = New OpenFileDialog()
        Dim vRutaCertifActual As String = String.Empty

        dialog.Filter = "Certificado (.p12)|*.p12"
        dialog.RestoreDirectory = True

        If dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            stream = dialog.OpenFile()

            If (stream IsNot Nothing) Then

                ' SaveBlob receives the file path and file name, not the opened stream; the stream
                ' is closed right after the upload returns.
                vRutaCertifActual = Utils.SaveBlob(dialog.FileName, dialog.SafeFileName, Nothing, id_cliente_ws.ToString)
                stream.Close()

            End If

            ' An empty returned location counts as a failed upload, and the label and
            ' vRutaCertificado keep their previous values.
            If vRutaCertifActual <> String.Empty Then
                Dim vWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                MsgBox("Certificado cargado satisfactoriamente")

                lblCertificado.Text = "Cargado"

                vWS.ActualizarCertficiP12(id_cliente_ws, "0")

                Me.vRutaCertificado = vRutaCertifActual
            Else
                MsgBox("No se pudo cargar el certificado, intente de nuevo o comunícate con el soporte técnico Fentabex +506 5555 0100")
            End If

        End If

    End Sub

End Class
