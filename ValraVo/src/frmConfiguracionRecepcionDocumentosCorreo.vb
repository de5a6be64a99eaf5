Imports ValraVo.WSwolkPV
''' <summary>
''' Windows form that sets up how documents are received from mailboxes. Every read and write goes
''' through the shared web-service client. Load fills the grids and combos and applies the stored
''' company flags. Three tabs (mailboxes, temporary providers, product matching) stay disabled until
''' automatic reception is on. A matching done from either grid refreshes the grids and the alert
''' label.
''' </summary>
Public Class frmConfiguracionRecepcionDocumentosCorreo

#Region "Variables"
    Dim mensajesNuevos As New DataTable
    Dim UidsLeidosArray() As String
    Dim mensajeValidacion As String
    Dim frmValido As Boolean

    Dim notify As New NotifyIcon
    ''' <summary>
    ''' Becomes True once the company flags have been loaded or saved. ActivarDesactivarOpciones
    ''' uses it to pick between following the reception checkbox and forcing the default disabled
    ''' layout.
    ''' </summary>
    Dim procesado As Boolean = False
    ''' <summary>
    ''' The four indicator fields have no declared type, so they hold Object and stay Nothing until
    ''' CargarConfiguraciones finds a matching attribute or a save succeeds. Only this one is tested
    ''' for Nothing. The other three are assigned straight to Checked, where a Nothing Object
    ''' converts to False.
    ''' </summary>
    Dim RecepcionAutomaticaDocumentosInd = Nothing
    Dim RolAdminEditaHomologacionesInd = Nothing
    Dim RolAdminNOEditaHomologacionesInd = Nothing
    Dim RolAdminEditaHomologacionPorLocalizacionInd = Nothing
#End Region


    ''' <summary>
    ''' Order matters here. The company flags are loaded first, so tabs are enabled or disabled
    ''' before the grids fill. Both grids that VerificarAlertas counts must be loaded before it
    ''' runs, or the alert label would report zero.
    ''' </summary>
    Private Sub frmPruebaLecturaEmail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting SelectedIndex inside CargarServidoresCorreo raises the combo's
        ' SelectedIndexChanged handler. That handler clears the host box and puts 993 in the port
        ' box.
        CargarConfiguraciones()
        CargarServidoresCorreo()

        CargarLogsRecepcion()
        CargarLogsProcesoRecuperacionCorreos()

        Call Utils.CargarLocalizacionesActivas(CBUbicacion, True)
        Call Utils.CargarLocalizacionesActivas(CBUbicacionProdHomologacion, True)
        Call Utils.CargarComboTipoIdentificacion(CBTipoIdentificacionHomologacion)
        CargarGridCorreosRecepcion()
        CargarGridProveedoresTemporales()
        CargarGridProductosHomologacion()
        VerificarAlertas()
    End Sub

    ''' <summary>
    ''' Loads the mailbox-recovery log for this client and the user's own location. Binding the
    ''' table raises DGVLogsRecuperacion_DataBindingComplete, which paints the rows that have an
    ''' error.
    ''' </summary>
    Private Sub CargarLogsProcesoRecuperacionCorreos()
        Dim myWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim logs As New DataSet()
            logs = myWs.SelectLogsRecuperacionCorreos(id_cliente_ws, UsuarioUbicacion)
            DGVLogsRecuperacion.DataSource = logs.Tables(0)
            DGVLogsRecuperacion.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader
        Catch ex As TimeoutException
            ' This catch pattern is repeated around every service call in the form. A timeout,
            ' fault or communication failure shows a message, hides the form and aborts the shared
            ' client. Any other exception type is not caught and propagates to the caller.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            myWs.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            myWs.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            myWs.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the reception log using the document-key text box as the filter. This lets the filter
    ''' button and the clear button both reuse this method just by changing the box's text first.
    ''' </summary>
    Private Sub CargarLogsRecepcion()
        Dim myWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim logs As New DataSet()
            logs = myWs.SelectLogsRecepcionDocumentos(id_cliente_ws, tbxClaveDocumentoBuscar.Text)
            DGVLogs.DataSource = logs.Tables(0)
            DGVLogs.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            myWs.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            myWs.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            myWs.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Builds the fixed list of mail providers shown in the server combo. Each key is the text
    ''' shown and each value is the IMAP host.
    ''' </summary>
    Private Sub CargarServidoresCorreo()

        ' The custom entry has an empty host. CBXServidoresCorreo_SelectedIndexChanged and
        ' btnConectar_ClickAsync both read an empty value as "take the host from tbxHost".
        Dim myDictionary As Dictionary(Of String, String) =
                            New Dictionary(Of String, String)() From {
                                {"GMAIL (google)", "imap.gmail.com"},
                                {"OUTLOOK - HOTMAIL - OFFICE 365", "imap-mail.outlook.com"},
                                {"Personalizado (Ingrese host en el campo Servidor)", ""}
                            }

        ' A BindingSource over a Dictionary enumerates KeyValuePair items. That is why the display
        ' and value members are the pair's Key and Value properties.
        CBXServidoresCorreo.DataSource = New BindingSource(myDictionary, Nothing)
        CBXServidoresCorreo.DisplayMember = "Key"
        CBXServidoresCorreo.ValueMember = "Value"
        ' Index 2 is the custom entry, so the form opens with an empty, enabled host box and port
        ' 993 filled in by the change handler.
        CBXServidoresCorreo.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Reads the company attribute rows and keeps only the four reception and matching flags. Rows
    ''' with a null attribute and unknown attribute names are skipped. These attribute names match
    ''' the keys btnProcesarConfig_Click saves, so a save followed by a reload round-trips.
    ''' </summary>
    Private Sub CargarConfiguraciones()

        Dim myws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dtEmpresa As New DataTable
            dtEmpresa = myws.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
            For Each rowEmpresa As DataRow In dtEmpresa.Rows
                If IsDBNull(rowEmpresa.Item("atributo")) Then
                Else
                    Select Case rowEmpresa.Item("atributo")
                        Case "RecepcionAutomaticaDocumentosPorEmail"
                            ' Convert.ToBoolean accepts strings such as "True" or "false"
                            ' regardless of case. A value it cannot convert raises an exception
                            ' that none of the catch blocks below handle.
                            RecepcionAutomaticaDocumentosInd = Convert.ToBoolean(rowEmpresa.Item("valor"))
                        Case "RolAdminNOPuedeEditarHomologaciones"
                            RolAdminNOEditaHomologacionesInd = Convert.ToBoolean(rowEmpresa.Item("valor"))
                        Case "RolAdminPuedeEditarHomologaciones"
                            RolAdminEditaHomologacionesInd = Convert.ToBoolean(rowEmpresa.Item("valor"))
                        Case "RolAdminEditaHomologacionesPorLocalizacion"
                            RolAdminEditaHomologacionPorLocalizacionInd = Convert.ToBoolean(rowEmpresa.Item("valor"))
                    End Select
                End If
            Next
            ToolTip1.SetToolTip(chkCompartirParaLocalizacionesActivas, "Si esta activo se utilizará la ubicación actual para registrar los documentos obtenidos. De lo contrario se utilizará la configurada en el correo.")
            ' Runs after the loop, so the checkboxes and tabs reflect every flag that was found.
            ActivarDesactivarOpciones()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            myws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            myws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            myws.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the alert text from the row counts of the temporary-provider grid and the
    ''' unmatched-product grid. For example, 3 providers and 0 products give only the provider
    ''' sentence, and the label is shown. When both counts are 0 the text is empty and the label is
    ''' hidden.
    ''' </summary>
    Private Sub VerificarAlertas()
        Dim mensajes As String = String.Empty
        If (DGVProveedoresTemporales.Rows.Count > 0) Then
            mensajes = mensajes & String.Format("Hay {0} proveedor(es) temporal(es) que requieren su atención {1}", DGVProveedoresTemporales.Rows.Count, vbNewLine)
        End If
        If (DGVProductosNoHomologados.Rows.Count > 0) Then
            mensajes = mensajes & String.Format("Hay {0} producto(s) no homologado(s) que requiere(n) su atención", DGVProductosNoHomologados.Rows.Count, vbNewLine)
        End If

        lblAlertas.Text = mensajes
        lblAlertas.Visible = If(mensajes <> String.Empty, True, False)
    End Sub

    ''' <summary>
    ''' One service call returns two tables. Table 0 feeds the matched-product grid and table 1
    ''' feeds the unmatched grid. The request always uses the user's own location, whatever the
    ''' location combo later shows.
    ''' </summary>
    Private Sub CargarGridProductosHomologacion()

        Dim myws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim productosHomologacion As New DataSet()
            ' Sets the edit panel's location combo to the user's location. This is the same value
            ' btnLimpiarHomologacion_Click restores.
            CBUbicacionProdHomologacion.SelectedValue = UsuarioUbicacion
            productosHomologacion = myws.SelectProductosHomologacion(id_cliente_ws, UsuarioUbicacion)
            DGVProductosHomologados.DataSource = productosHomologacion.Tables(0)
            DGVProductosNoHomologados.DataSource = productosHomologacion.Tables(1)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            myws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            myws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            myws.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Temporary providers are requested for the client as a whole, with no location filter. The
    ''' row count of this grid feeds the alert label.
    ''' </summary>
    Private Sub CargarGridProveedoresTemporales()
        Dim myTable As New DataTable
        Dim myws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            myTable = myws.SelectProveedoresTemporalesRecepcion(id_cliente_ws).Tables(0)
            DGVProveedoresTemporales.DataSource = myTable
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            myws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            myws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            myws.Abort()
        End Try
    End Sub
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Saves a mailbox setup through the service. It validates first and stops with the first
    ''' validation message.
    ''' </summary>
    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click
        If Not Validaciones() Then
            MsgBox(mensajeValidacion)
            Exit Sub
        End If
        Dim myWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The share-with-active-locations checkbox is sent to the service as the text "1" or
            ' "0".
            Dim parametroParaLocalizacionesActivas = IIf(chkCompartirParaLocalizacionesActivas.Checked, "1", "0")

            ' Spaces are stripped from the host, port and account before sending, but the password
            ' is sent exactly as typed.
            Dim resultado As Boolean = myWs.ProcesoCorreosRecepcionClientesWs(id_cliente_ws, CBUbicacion.SelectedValue, tbxHost.Text.Replace(" ", ""), tbxPuerto.Text.Replace(" ", ""), tbxUsuario.Text.Replace(" ", ""), tbxPassword.Text, parametroParaLocalizacionesActivas, Usuario, ZonaHoraria)

            ' Only on success are the entry fields cleared and the mailbox grid reloaded. On a
            ' False result the fields are kept so the user can correct them and retry.
            If resultado Then
                MsgBox("Procesado Correctamente", MsgBoxStyle.Information)
                tbxHost.Text = ""
                tbxPuerto.Text = ""
                tbxUsuario.Text = ""
                tbxPassword.Text = ""
                chkCompartirParaLocalizacionesActivas.Checked = False
                CargarGridCorreosRecepcion()
            Else
                MsgBox("Ha ocurrido un error procesando la solicitud. Póngase en contacto con soporte técnico.", MsgBoxStyle.Exclamation)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            myWs.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            myWs.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            myWs.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Lists the client's configured mailboxes. DGVCorreos_CellClick reads this table's columns by
    ''' position (0 host, 1 port, 2 account, 3 password, 4 location, 5 "SI"/other share flag), so
    ''' the column order must stay as returned.
    ''' </summary>
    Private Sub CargarGridCorreosRecepcion()
        Dim myTable As New DataTable
        Dim myWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            myTable = myWs.SelectCorreosRecepcionClientesWs(id_cliente_ws).Tables(0)
            DGVCorreos.DataSource = myTable
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            myWs.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            myWs.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            myWs.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first empty one. The matching text goes
    ''' into mensajeValidacion for the caller to show. The port is only checked for presence here;
    ''' its numeric check lives in ObtenerDataDesdeCorreo.
    ''' </summary>
    Private Function Validaciones() As Boolean
        If String.IsNullOrEmpty(tbxHost.Text) Then
            mensajeValidacion = "Debe ingresar un nombre para el host. Por ejemplo: imap-mail.outlook.com para Outlook"
            Return False
        ElseIf String.IsNullOrEmpty(tbxPuerto.Text) Then
            mensajeValidacion = "Debe ingresar un puerto para el host. Por ejemplo: 993"
            Return False
        ElseIf String.IsNullOrEmpty(tbxUsuario.Text) Then
            mensajeValidacion = "Debe ingresar una cuenta. Por ejemplo: demo@hotmail.com "
            Return False
        ElseIf String.IsNullOrEmpty(tbxPassword.Text) Then
            mensajeValidacion = "Debe ingresar el password de su cuenta."
            Return False
        ElseIf String.IsNullOrEmpty(CBUbicacion.SelectedValue) Then
            mensajeValidacion = "Debe seleccionar alguna localización"
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Copies the clicked mailbox row into the entry fields so it can be edited and saved again
    ''' through ProcesarToolStripMenuItem_Click. The provider combo is not changed.
    ''' </summary>
    Private Sub DGVCorreos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCorreos.CellClick
        If DGVCorreos.CurrentCell Is Nothing Then Return
        Dim currentRowCorreos As Integer
        Dim selectedRowCorreos As DataGridViewRow
        currentRowCorreos = DGVCorreos.CurrentCell.RowIndex
        selectedRowCorreos = DGVCorreos.Rows(currentRowCorreos)
        tbxHost.Text = selectedRowCorreos.Cells(0).Value
        tbxPuerto.Text = selectedRowCorreos.Cells(1).Value
        tbxUsuario.Text = selectedRowCorreos.Cells(2).Value
        tbxPassword.Text = selectedRowCorreos.Cells(3).Value
        CBUbicacion.SelectedValue = selectedRowCorreos.Cells(4).Value
        ' Only the exact text "SI" checks the box. Any other value, including a different case,
        ' leaves it unchecked.
        chkCompartirParaLocalizacionesActivas.Checked = If(selectedRowCorreos.Cells(5).Value = "SI", True, False)
    End Sub

    ''' <summary>
    ''' Opens the provider editor for the selected temporary provider. Most cells are passed by
    ''' position and the last two by column name, so the grid's column layout must match what
    ''' CargarEditar expects. The DBNull-prone cells are turned into empty strings before passing.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If DGVProveedoresTemporales.RowCount <> 0 Then
            Dim currentRowProveedoresTemporales As Integer
            Dim selectedRowProveedoresTemporales As DataGridViewRow
            currentRowProveedoresTemporales = DGVProveedoresTemporales.CurrentCell.RowIndex
            selectedRowProveedoresTemporales = DGVProveedoresTemporales.Rows(currentRowProveedoresTemporales)

            Dim frmProveedoresTemporales As New frmVerProveedoresES

            'Crear modo Editar con las cargas de la bd
            frmProveedoresTemporales.CargarEditar(
                selectedRowProveedoresTemporales.Cells(0).Value,
                selectedRowProveedoresTemporales.Cells(1).Value,
                selectedRowProveedoresTemporales.Cells(2).Value,
                selectedRowProveedoresTemporales.Cells(3).Value,
                IIf(IsDBNull(selectedRowProveedoresTemporales.Cells(5).Value), "", selectedRowProveedoresTemporales.Cells(5).Value),
                IIf(IsDBNull(selectedRowProveedoresTemporales.Cells(6).Value), "", selectedRowProveedoresTemporales.Cells(6).Value),
                IIf(IsDBNull(selectedRowProveedoresTemporales.Cells(4).Value), "", selectedRowProveedoresTemporales.Cells(4).Value),
                selectedRowProveedoresTemporales.Cells(10).Value,
                selectedRowProveedoresTemporales.Cells(11).Value,
                selectedRowProveedoresTemporales.Cells(12).Value,
                 IIf(IsDBNull(selectedRowProveedoresTemporales.Cells(13).Value), "", selectedRowProveedoresTemporales.Cells(13).Value),
                selectedRowProveedoresTemporales.Cells(14).Value,
                IIf(IsDBNull(selectedRowProveedoresTemporales.Cells(15).Value), "", selectedRowProveedoresTemporales.Cells(15).Value),
                selectedRowProveedoresTemporales.Cells(16).Value,
                selectedRowProveedoresTemporales.Cells(17).Value,
                selectedRowProveedoresTemporales.Cells(18).Value,
                selectedRowProveedoresTemporales.Cells(19).Value,
                "1",
                IIf(IsDBNull(selectedRowProveedoresTemporales.Cells(7).Value), "", selectedRowProveedoresTemporales.Cells(7).Value),
                IIf(IsDBNull(selectedRowProveedoresTemporales.Cells(9).Value), "", selectedRowProveedoresTemporales.Cells(9).Value),
                selectedRowProveedoresTemporales.Cells(21).Value,
                 selectedRowProveedoresTemporales.Cells(23).Value,
                 selectedRowProveedoresTemporales.Cells(24).Value,
                 selectedRowProveedoresTemporales.Cells(25).Value,
                 selectedRowProveedoresTemporales.Cells(26).Value,
                selectedRowProveedoresTemporales.Cells("Recepción Gasto Cond. Imp.").Value,
                 selectedRowProveedoresTemporales.Cells("Recepción Gasto Porc. Acreditación IVA").Value,
           True)
            ' The editor is modal, so the temporary-provider grid is reloaded only after it
            ' closes. This picks up any provider that was made permanent.
            frmProveedoresTemporales.ShowDialog()
            CargarGridProveedoresTemporales()
            Me.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking an unmatched product starts a matching. Values are read by column name. The
    ''' user picks an internal product from a search limited to the row's location, confirms, and
    ''' the choice is sent to HomologarProducto along with the provider's CABYS code.
    ''' </summary>
    Private Sub DGVProductosNoHomologados_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVProductosNoHomologados.CellDoubleClick
        If DGVProductosNoHomologados.RowCount <> 0 Then
            Dim currentRow As Integer
            Dim selectedRow As DataGridViewRow
            currentRow = DGVProductosNoHomologados.CurrentCell.RowIndex
            selectedRow = DGVProductosNoHomologados.Rows(currentRow)
            Dim id As String = selectedRow.Cells("Id").Value.ToString
            Dim codigoProductoProveedor As String = selectedRow.Cells("Cod Prod Proveedor").Value.ToString
            Dim nombreProductoProveedor As String = selectedRow.Cells("Nombre Prod Proveedor").Value.ToString
            Dim localizacion As String = selectedRow.Cells("Localización").Value.ToString
            Dim identificacionProveedor As String = selectedRow.Cells("Identificación Proveedor").Value.ToString
            Dim tipoIdentificacionProveedor As String = selectedRow.Cells("Id Tipo Idenficación").Value.ToString
            Dim nombreProveedor As String = selectedRow.Cells("Nombre Proveedor").Value.ToString
            Dim codigoCabysProveedor As String = selectedRow.Cells("Cod Cabys Proveedor").Value.ToString

            Dim busquedaProducto As New frmBusquedaProduFactUbica()
            ' Passing the row's location limits the product search to products of that location.
            busquedaProducto.ubicacionseleccionada = localizacion
            busquedaProducto.ShowDialog()
            ' The chosen product code and name are read back from the search form after it closes.
            Dim id_productoOriginal As String = busquedaProducto.valuePro
            Dim nombreProductoOriginal As String = busquedaProducto.valueNombre
            If MsgBox("¿Desea realizar la homologación con este Código de producto?",
                      MsgBoxStyle.YesNo,
                      "Homologación de productos") = MsgBoxResult.Yes Then

                Call HomologarProducto(id, codigoProductoProveedor, nombreProductoProveedor, id_productoOriginal, nombreProductoOriginal, localizacion, identificacionProveedor, tipoIdentificacionProveedor, nombreProveedor, codigoCabysProveedor)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends one product matching to the service. On success it also copies the provider's CABYS
    ''' code onto the internal product when one was given, then reloads both product grids and the
    ''' alert label. A False result shows nothing and leaves the grids as they were.
    ''' </summary>
    Private Sub HomologarProducto(id As String, codigoProductoProveedor As String, nombreProductoProveedor As String, codigoProductoOriginal As String, nombreProductoOriginal As String, localizacion As String, identificacionProveedor As String, tipoIdentificacionProveedor As String, nombreProveedor As String, codigoCabysProveedor As String)
        Dim myws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            If myws.ProcesarHomologacionProducto(id_cliente_ws, localizacion, id, identificacionProveedor, tipoIdentificacionProveedor, nombreProveedor, codigoProductoProveedor, nombreProductoProveedor, nombreProductoOriginal, codigoProductoOriginal, Usuario, ZonaHoraria) Then
                MsgBox("Procesado Correctamente", MsgBoxStyle.OkOnly)
                ' The edit button passes an empty CABYS code, so only matchings started from the
                ' unmatched grid update the internal product's CABYS code. The result of that
                ' update is not checked.
                If codigoCabysProveedor <> "" Then
                    myws.UpdateCodigoCabysProducto(id_cliente_ws, codigoProductoOriginal, codigoCabysProveedor, Usuario, ZonaHoraria)
                End If
                CargarGridProductosHomologacion()
                VerificarAlertas()
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            myws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            myws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            myws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the edit panel from the clicked matched row, using the column names of table 0. This
    ''' lets btnProcesarEdicionHomologacion_Click resend the matching with changes. The row id goes
    ''' into lblIdProductoHomologacion, which is passed as the id.
    ''' </summary>
    Private Sub DGVProductosHomologados_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVProductosHomologados.CellClick

        If IsNothing(DGVProductosHomologados.CurrentCell) Then
            Return
        End If
        Dim currentRow = DGVProductosHomologados.CurrentCell.RowIndex
        Dim selectedRow As DataGridViewRow = DGVProductosHomologados.Rows(currentRow)
        lblIdProductoHomologacion.Text = selectedRow.Cells("Id").Value.ToString

        tbxCodProducto.Text = selectedRow.Cells("Código Prod Interno").Value
        tbxNombreProdInterno.Text = selectedRow.Cells("Nombre Prod Interno").Value

        tbxCodProductoProveedor.Text = selectedRow.Cells("Código Prod Proveedor").Value
        tbxNombreProdProveedor.Text = selectedRow.Cells("Nombre Prod Proveedor").Value

        CBUbicacionProdHomologacion.SelectedValue = selectedRow.Cells("Localización").Value

        tbxProveedorHomologacion.Text = selectedRow.Cells("Nombre Proveedor").Value
        CBTipoIdentificacionHomologacion.SelectedValue = selectedRow.Cells("Id Tipo Idenficación").Value
        tbxIdentificacionHomologacion.Text = selectedRow.Cells("Identificación Proveedor").Value

    End Sub

    ''' <summary>
    ''' Clicking the internal-code box opens a product search seeded with the current code. Whatever
    ''' the search returns overwrites both the code and the name, even when it is empty. Nothing
    ''' happens while the matched grid has no rows.
    ''' </summary>
    Private Sub tbxCodProducto_Click(sender As Object, e As EventArgs) Handles tbxCodProducto.Click
        If DGVProductosHomologados.RowCount <> 0 Then
            Dim frmBusquedaProdu As New frmBusquedaProdu()
            frmBusquedaProdu.txtbuscar.Text = tbxCodProducto.Text
            frmBusquedaProdu.ShowDialog()
            Dim id_producto As String = frmBusquedaProdu.valuePro
            Dim nombreProducto As String = frmBusquedaProdu.valueNombre
            tbxCodProducto.Text = id_producto
            tbxNombreProdInterno.Text = nombreProducto
        End If
    End Sub

    ''' <summary>
    ''' Runs every check rather than stopping at the first, so several message boxes can appear one
    ''' after another. It returns False if any check failed. An identification type of "0" counts as
    ''' not assigned.
    ''' </summary>
    Private Function ValidacionesHomologacion() As Boolean
        Dim resultado As Boolean = True

        If tbxProveedorHomologacion.Text = String.Empty Then
            MsgBox("Debe seleccionar un proveedor")
            resultado = False
        End If

        If CBTipoIdentificacionHomologacion.SelectedValue = String.Empty Or CBTipoIdentificacionHomologacion.SelectedValue = "0" Then
            MsgBox("Este proveedor no tiene tipo de identificación asignada.")
            resultado = False
        End If

        If tbxIdentificacionHomologacion.Text = String.Empty Then
            MsgBox("Este proveedor no posee un nro de identificación.")
            resultado = False
        End If

        If tbxCodProductoProveedor.Text = String.Empty Then
            MsgBox("Ingrese una codigo de producto del proveedor.")
            resultado = False
        End If

        If tbxCodProducto.Text = String.Empty Then
            MsgBox("Ingrese una codigo de producto interno.")
            resultado = False
        End If


        If CBUbicacionProdHomologacion.SelectedValue = String.Empty Then
            MsgBox("Seleccione una localización para esta homologación.")
            resultado = False
        End If

        Return resultado
    End Function
    ''' <summary>
    ''' Resends an edited matching. Only Yes proceeds, while No and Cancel both do nothing. The
    ''' location is passed as the combo's displayed Text. The CABYS argument is empty, so
    ''' HomologarProducto skips the CABYS update.
    ''' </summary>
    Private Sub btnProcesarEdicionHomologacion_Click(sender As Object, e As EventArgs) Handles btnProcesarEdicionHomologacion.Click

        If ValidacionesHomologacion() Then
            If MsgBox("¿Desea realizar la homologación con este Código de producto?",
                      MsgBoxStyle.YesNoCancel,
                      "Homologación de productos") = MsgBoxResult.Yes Then
                Call HomologarProducto(lblIdProductoHomologacion.Text, tbxCodProductoProveedor.Text, tbxNombreProdProveedor.Text, tbxCodProducto.Text, tbxNombreProdInterno.Text, CBUbicacionProdHomologacion.Text, tbxIdentificacionHomologacion.Text, CBTipoIdentificacionHomologacion.SelectedValue, tbxProveedorHomologacion.Text, "")
            End If
        End If
    End Sub

    Private Sub chkRecepcionAutomaticaDocumentos_CheckedChanged(sender As Object, e As EventArgs) Handles chkRecepcionAutomaticaDocumentos.CheckedChanged
    End Sub
    ''' <summary>
    ''' Applies the flags to the checkboxes and tabs, with three outcomes. A loaded flag sets
    ''' procesado and copies all four values. With reception on, the tabs are enabled. With
    ''' reception off, the tabs are disabled and the three role boxes cleared. With nothing loaded
    ''' or saved yet, the tabs are disabled and only the "admin cannot edit" box is checked.
    ''' </summary>
    Private Sub ActivarDesactivarOpciones()
        If Not IsNothing(RecepcionAutomaticaDocumentosInd) Then
            procesado = True
            chkRecepcionAutomaticaDocumentos.Checked = RecepcionAutomaticaDocumentosInd
            ' Each Checked assignment fires the exclusivity handlers, so the last box set to True
            ' wins. For example, loaded flags NO=True and Edita=True first check NO, then checking
            ' Edita clears NO, leaving only Edita checked.
            chkRolAdminNoCreaOEditaHomologaciones.Checked = RolAdminNOEditaHomologacionesInd
            chkRolAdminEditaHomologaciones.Checked = RolAdminEditaHomologacionesInd
            chkRolAdminEditaHomologacionPorLocalizacion.Checked = RolAdminEditaHomologacionPorLocalizacionInd
        End If
        If procesado Then
            If chkRecepcionAutomaticaDocumentos.Checked Then
                TabCorreos.Enabled = True
                TabProveedoresTemporales.Enabled = True
                TabHomologacion.Enabled = True
                GbxConfigHomologaciones.Enabled = True
            Else
                TabCorreos.Enabled = False
                TabProveedoresTemporales.Enabled = False
                TabHomologacion.Enabled = False
                GbxConfigHomologaciones.Enabled = False
                chkRolAdminNoCreaOEditaHomologaciones.Checked = False
                chkRolAdminEditaHomologaciones.Checked = False
                chkRolAdminEditaHomologacionPorLocalizacion.Checked = False
            End If
        Else
            TabCorreos.Enabled = False
            TabProveedoresTemporales.Enabled = False
            TabHomologacion.Enabled = False
            GbxConfigHomologaciones.Enabled = False
            chkRolAdminNoCreaOEditaHomologaciones.Checked = True
            chkRolAdminEditaHomologaciones.Checked = False
            chkRolAdminEditaHomologacionPorLocalizacion.Checked = False
        End If

    End Sub
    ''' <summary>
    ''' Saves the four checkbox states as "True"/"False" strings under the same attribute names
    ''' CargarConfiguraciones reads. A False result closes the form. A True result updates the
    ''' cached indicators, sets procesado, and reapplies ActivarDesactivarOpciones so the tabs
    ''' follow the saved reception flag.
    ''' </summary>
    Private Sub btnProcesarConfig_Click(sender As Object, e As EventArgs) Handles btnProcesarConfig.Click


        Dim myWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim myWsGuardar = FentabexToolsServiceClientInstance.Instancia
            Dim datos As New Dictionary(Of String, String) From {
                {"RecepcionAutomaticaDocumentosPorEmail", chkRecepcionAutomaticaDocumentos.Checked.ToString},
                {"RolAdminNOPuedeEditarHomologaciones", chkRolAdminNoCreaOEditaHomologaciones.Checked.ToString},
                {"RolAdminPuedeEditarHomologaciones", chkRolAdminEditaHomologaciones.Checked.ToString},
                {"RolAdminEditaHomologacionesPorLocalizacion", chkRolAdminEditaHomologacionPorLocalizacion.Checked.ToString}
            }

            If Not myWsGuardar.GuardarDatosConfig(datos, id_cliente_ws, Usuario, ZonaHoraria) Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Close()
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
                procesado = True
                RecepcionAutomaticaDocumentosInd = chkRecepcionAutomaticaDocumentos.Checked
                RolAdminNOEditaHomologacionesInd = chkRolAdminNoCreaOEditaHomologaciones.Checked
                RolAdminEditaHomologacionesInd = chkRolAdminEditaHomologaciones.Checked
                RolAdminEditaHomologacionPorLocalizacionInd = chkRolAdminEditaHomologacionPorLocalizacion.Checked
                ActivarDesactivarOpciones()
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            myWs.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            myWs.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            myWs.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Together with the two similar handlers below, this keeps at most one of the three admin-role
    ''' boxes checked. Checking one clears the others. Unchecking does nothing, so all three may end
    ''' up unchecked. Clearing a box fires its own handler, which does nothing on False, so the
    ''' handlers do not loop.
    ''' </summary>
    Private Sub chkRolAdminEditaHomologaciones_CheckedChanged(sender As Object, e As EventArgs) Handles chkRolAdminEditaHomologaciones.CheckedChanged
        If chkRolAdminEditaHomologaciones.Checked Then
            If chkRolAdminEditaHomologacionPorLocalizacion.Checked Then
                chkRolAdminEditaHomologacionPorLocalizacion.Checked = False
            End If
            If chkRolAdminNoCreaOEditaHomologaciones.Checked Then
                chkRolAdminNoCreaOEditaHomologaciones.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every provider change clears the host and resets the port to 993, the standard IMAP-over-SSL
    ''' port. The custom entry (empty value) enables the host box for typing. A preset fills in its
    ''' host instead.
    ''' </summary>
    Private Sub CBXServidoresCorreo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBXServidoresCorreo.SelectedIndexChanged
        tbxHost.Text = ""
        If CBXServidoresCorreo.SelectedValue.ToString = "" Then
            tbxHost.Enabled = True
        Else
            ' The Replace calls strip square brackets, the delimiters KeyValuePair.ToString puts
            ' around a pair when SelectedValue holds the whole item.
            tbxHost.Text = CBXServidoresCorreo.SelectedValue.ToString().Replace("[", "").Replace("]", "")
        End If
        tbxPuerto.Text = "993"
    End Sub

    Private Sub chkRolAdminEditaHomologacionPorLocalizacion_CheckedChanged(sender As Object, e As EventArgs) Handles chkRolAdminEditaHomologacionPorLocalizacion.CheckedChanged

        If chkRolAdminEditaHomologacionPorLocalizacion.Checked Then
            If chkRolAdminEditaHomologaciones.Checked Then
                chkRolAdminEditaHomologaciones.Checked = False
            End If
            If chkRolAdminNoCreaOEditaHomologaciones.Checked Then
                chkRolAdminNoCreaOEditaHomologaciones.Checked = False
            End If
        End If

    End Sub

    Private Sub tbxIdentificacionHomologacion_Click(sender As Object, e As EventArgs) Handles tbxIdentificacionHomologacion.Click

    End Sub

    ''' <summary>
    ''' Resets the matching edit panel. The id label goes back to "0", and that value is what
    ''' HomologarProducto sends as the id for the next matching from this panel. The location
    ''' returns to the user's own location.
    ''' </summary>
    Private Sub btnLimpiarHomologacion_Click(sender As Object, e As EventArgs) Handles btnLimpiarHomologacion.Click

        lblIdProductoHomologacion.Text = "0"
        tbxProveedorHomologacion.Text = ""
        tbxIdentificacionHomologacion.Text = ""
        tbxCodProductoProveedor.Text = ""
        CBUbicacionProdHomologacion.SelectedValue = UsuarioUbicacion
        CBTipoIdentificacionHomologacion.SelectedValue = ""
        tbxCodProducto.Text = ""

    End Sub

    ''' <summary>
    ''' Runs after each rebinding of the recovery log and paints every row with a non-empty Error
    ''' cell red with white text. Because And evaluates both sides, ToString also runs on DBNull.
    ''' DBNull.Value.ToString returns an empty string, so rows without an error pass through without
    ''' throwing.
    ''' </summary>
    Private Sub DGVLogsRecuperacion_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DGVLogsRecuperacion.DataBindingComplete
        For index = 0 To DGVLogsRecuperacion.Rows.Count - 1
            If Not IsDBNull(DGVLogsRecuperacion.Rows(index).Cells("Error").Value) And DGVLogsRecuperacion.Rows(index).Cells("Error").Value.ToString <> "" Then
                DGVLogsRecuperacion.Rows(index).DefaultCellStyle.BackColor = Color.Firebrick

                DGVLogsRecuperacion.Rows(index).DefaultCellStyle.ForeColor = Color.White

            End If

        Next
    End Sub

    ''' <summary>
    ''' Shows the date, error and message of the double-clicked recovery-log row in a modal detail
    ''' form. The RowIndex check ignores header cells, whose index is -1.
    ''' </summary>
    Private Sub DGVLogsRecuperacion_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVLogsRecuperacion.CellDoubleClick

        If DGVLogsRecuperacion.CurrentCell Is Nothing Then Return
        Dim currentRow As Integer = DGVLogsRecuperacion.CurrentCell.RowIndex
        If currentRow < 0 Then Return
        Dim selectedRow As DataGridViewRow = DGVLogsRecuperacion.Rows(currentRow)


        Dim mensaje As New frmDetalleLogRecepcionAutomatica
        mensaje.fecha.Text = selectedRow.Cells("fecha_creacion").Value.ToString
        mensaje.tbxError.Text = selectedRow.Cells("Error").Value.ToString
        mensaje.tbxMensaje.Text = selectedRow.Cells("mensaje").Value.ToString
        mensaje.ShowDialog()
    End Sub

    ''' <summary>
    ''' Fills the provider fields of the matching panel from the provider search. A value the search
    ''' leaves as Nothing becomes an empty string, so ValidacionesHomologacion then reports it as
    ''' missing.
    ''' </summary>
    Private Sub btnBuscarProveedor_Click(sender As Object, e As EventArgs) Handles btnBuscarProveedor.Click
        Dim frmbuscarProveedores As New frmBusquedaProveedores()
        frmbuscarProveedores.ShowDialog()
        tbxProveedorHomologacion.Text = IIf(IsNothing(frmbuscarProveedores.valueNombreProveedor), "", frmbuscarProveedores.valueNombreProveedor)
        CBTipoIdentificacionHomologacion.SelectedValue = IIf(IsNothing(frmbuscarProveedores.valueidTipoIdentificacion), "", frmbuscarProveedores.valueidTipoIdentificacion)
        tbxIdentificacionHomologacion.Text = IIf(IsNothing(frmbuscarProveedores.valuecedulacliente), "", frmbuscarProveedores.valuecedulacliente)

    End Sub

    Private Sub btnFiltrarLogRecepcion_Click(sender As Object, e As EventArgs) Handles btnFiltrarLogRecepcion.Click
        CargarLogsRecepcion()
    End Sub

    Private Sub btnLimpiarBusquedaLogs_Click(sender As Object, e As EventArgs) Handles btnLimpiarBusquedaLogs.Click
        ' Clearing the filter text before reloading makes CargarLogsRecepcion request the log with
        ' an empty document key.
        tbxClaveDocumentoBuscar.Text = ""
        CargarLogsRecepcion()
    End Sub

    Private Sub btnExportarLogsRecepcion_Click(sender As Object, e As EventArgs) Handles btnExportarLogsRecepcion.Click
        ' Each export button hands its own grid to DATAGRIDVIEW_TO_EXCEL. What is exported is
        ' whatever the grid currently shows, including any filter applied to the reception log.
        DATAGRIDVIEW_TO_EXCEL(DGVLogs)
    End Sub

    Private Sub btnExportarLogsRecuperacion_Click(sender As Object, e As EventArgs) Handles btnExportarLogsRecuperacion.Click
        DATAGRIDVIEW_TO_EXCEL(DGVLogsRecuperacion)
    End Sub

    Private Sub btnExportarProductosNoHomologados_Click(sender As Object, e As EventArgs) Handles btnExportarProductosNoHomologados.Click
        DATAGRIDVIEW_TO_EXCEL(DGVProductosNoHomologados)
    End Sub

    Private Sub btnExportarProductosHomologados_Click(sender As Object, e As EventArgs) Handles btnExportarProductosHomologados.Click
        DATAGRIDVIEW_TO_EXCEL(DGVProductosHomologados)
    End Sub

    ''' <summary>
    ''' If the address fails EmailAddressCheck, answering Yes cancels validation and keeps focus in
    ''' the account box. Answering No lets focus leave with the address unchanged.
    ''' </summary>
    Private Sub tbxUsuario_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles tbxUsuario.Validating
        If EmailAddressCheck(tbxUsuario.Text) = False Then
            If MessageBox.Show("El email no es valido. Por favor ingrese un email valido, desea corregirlo?",
                               "Email con formato incorrecto",
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Error) = DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub chkRolAdminNoCreaOEditaHomologaciones_CheckedChanged(sender As Object, e As EventArgs) Handles chkRolAdminNoCreaOEditaHomologaciones.CheckedChanged
        If chkRolAdminNoCreaOEditaHomologaciones.Checked Then
            chkRolAdminEditaHomologaciones.Checked = False
            chkRolAdminEditaHomologacionPorLocalizacion.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Fetches documents from the selected mailbox without blocking the UI. The inputs are captured
    ''' on the UI thread, and the controls that could start another run are disabled. The service
    ''' call runs on the thread pool. After the Await, execution resumes on the UI thread to reload
    ''' the provider, product and both log grids and the alerts. The reloads happen whether or not
    ''' the fetch succeeded.
    ''' </summary>
    Private Async Function btnConectar_ClickAsync(sender As Object, e As EventArgs) As Task Handles btnConectar.Click
        Dim host As String = ""
        ' A preset provider's host wins over the text box. Only the custom entry, whose value is
        ' empty, falls back to tbxHost.
        If CBXServidoresCorreo.SelectedValue <> String.Empty Then
            host = CBXServidoresCorreo.SelectedValue
        Else
            host = tbxHost.Text
        End If
        ' When the selected mailbox row is marked "SI" for all active locations, the user's own
        ' location is used. Otherwise the location combo is used. With no current row the combo is
        ' always used.
        Dim paraTodasLocalizaciones = DGVCorreos.CurrentRow IsNot Nothing AndAlso DGVCorreos.CurrentRow.Cells("Para todas las loc. activas").Value = "SI"
        Dim puerto As String = tbxPuerto.Text
        Dim usuarioCorreo As String = tbxUsuario.Text
        Dim password As String = tbxPassword.Text
        Dim localizacion As String = ""
        If paraTodasLocalizaciones Then
            localizacion = UsuarioUbicacion
        Else
            localizacion = CBUbicacion.SelectedValue
        End If
        lblloagind.Visible = True
        btnConectar.Enabled = False
        ProcesarToolStripMenuItem.Enabled = False
        DGVCorreos.Enabled = False
        ' Task.Run unwraps the returned Task(Of Boolean), so the Await waits for the whole fetch.
        ' Its Boolean result is not read.
        Await Task.Run(Function() ObtenerDataDesdeCorreo(puerto, usuarioCorreo, password, localizacion, host))
        CargarGridProveedoresTemporales()
        CargarGridProductosHomologacion()
        CargarLogsRecepcion()
        CargarLogsProcesoRecuperacionCorreos()
        VerificarAlertas()
        lblloagind.Visible = False
        btnConectar.Enabled = True
        ProcesarToolStripMenuItem.Enabled = True
        DGVCorreos.Enabled = True
    End Function

    ''' <summary>
    ''' Checks that host, port, account, password and location are all present and that the port
    ''' parses as an Integer. For example, "993" passes and "99a" or "" fail with the
    ''' select-a-mailbox message and False. Otherwise it asks the service to read the mailbox. It
    ''' returns True once that call returns without a caught exception.
    ''' </summary>
    Public Async Function ObtenerDataDesdeCorreo(puerto As String, Usuario As String, password As String, localizacion As String, host As String) As Task(Of Boolean)
        Dim myWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            If String.IsNullOrEmpty(host) Or String.IsNullOrEmpty(puerto) Or String.IsNullOrEmpty(Usuario) Or String.IsNullOrEmpty(password) Or String.IsNullOrEmpty(localizacion) OrElse Not Integer.TryParse(puerto, Nothing) Then
                MsgBox("Por favor seleccione un correo de la lista.", MsgBoxStyle.Exclamation, "Falta información")
                Return False
            End If
            ' CInt is reached only after TryParse succeeded, so the conversion here cannot fail on
            ' the port text.
            myWs.RecepcionDocumentos_ObtenerDesdeCorreo(CInt(puerto), Usuario, password, localizacion, host, id_cliente_ws)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Unlike the other service calls in this form, these catches leave the form visible
            ' and return False, so the caller still re-enables its controls and reloads the grids.
            myWs.Abort()
            Return False
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            myWs.Abort()
            Return False
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            myWs.Abort()
            Return False
        End Try
        Return True
    End Function

End Class
