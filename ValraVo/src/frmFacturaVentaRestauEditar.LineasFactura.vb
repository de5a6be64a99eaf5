' Adds and removes product lines on the open sales invoice through a web service client, driven by
' touch buttons, the add and remove buttons, Enter in the quantity box and function keys. The
' entry boxes for code, quantity, discount and price are the shared state: the search dialog and
' touch picker fill them, ValidarCamposProducto checks them, the service call reads them, and a
' reply of exactly "EXITO" clears them and reloads totals and the line list. When the
' variable-code box is checked, a 12-character scanned code is split into article code and
' quantity before anything is sent. Timeouts, faults and communication errors are handled alike in
' every method here that calls the client directly: a support message, the form hidden and the
' client aborted. Closing asks for confirmation, and F9 also deletes an unfinished invoice when
' vindFactNueva is "N".
Imports System.Data.SqlClient 'libreria agregada
Imports System.Data
Imports System.Management
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Web
Imports System.Web.Script
Imports System.ServiceModel
Imports Newtonsoft

Partial Public Class frmFacturaVentaRestauEditar
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Touch-screen entry point for a tapped button. When esProducto is "0" the code is treated as
    ''' a category and replaced by the product picked in the touch dialog; otherwise it is used as a
    ''' product code directly. The rest follows the add-button flow but checks validacionProBOTO
    ''' instead of validacionPro. It ends with Nothing on every path, whether by an explicit Return
    ''' or by reaching End Function.
    ''' </summary>
    Private Function btnTactilClick(codigo As String, esProducto As String) As Object
        ' Leftover entry is cleared only when the code box already holds text, so a tap always
        ' starts from empty code, quantity and price.
        If txtcodpro.Text.Length > 0 Then
            txtcodpro.Clear()
            txtCantidad.Clear()
            txtprecio.Clear()
        End If

        ' Lines can be added only while vverClaveHacienda is "0" and PagoguardadoP is False; any
        ' other state falls to the warning at the end and nothing is sent.
        If vverClaveHacienda = "0" AndAlso PagoguardadoP = False Then

            If esProducto = "0" Then
                Dim selectBox = New frmProductosPorCategoriaTactil With {
                    .categoriaCodigo = codigo
                }
                ' categoriaDescripcion is assigned the DialogResult returned by ShowDialog. The
                ' chosen product is read afterwards from productoCodigoSeleccionado.
                selectBox.categoriaDescripcion = selectBox.ShowDialog()
                codigo = selectBox.productoCodigoSeleccionado

                ' An empty selected code ends the call with Nothing, before the code box or the
                ' service is touched.
                If codigo = String.Empty Then
                    Return Nothing
                End If
            End If

            txtcodpro.Text = codigo

            ' service1 is the client aborted in the Catch blocks; service, taken inside the Try,
            ' is the one that makes the call.
            Dim service1 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim service As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                ' The validation call must come first, because validacionProBOTO and
                ' RspuestaValidacionProBOTO are read right after it.
                ValidarCamposProducto()
                If validacionProBOTO = False Then
                    MsgBox(RspuestaValidacionProBOTO)
                    txtdesccompra.Text = ""
                Else
                    Dim respuesta As String
                    Dim respuestamensajeproducto As String
                    Dim existeproducto As String
                    Dim cbk_exonerarimp2 As String

                    ' CheckState 0 is Unchecked, so both Checked and Indeterminate send "1".
                    If cbk_exonerarimp.CheckState = 0 Then
                        cbk_exonerarimp2 = "0"
                    Else : cbk_exonerarimp2 = "1"
                    End If

                    Dim vporcentajeIVA As String

                    ' An empty price becomes "0" so that CDec on txtprecio in the service call
                    ' receives a number.
                    If Trim(txtprecio.Text) = "" Then
                        txtprecio.Text = 0
                    End If

                    ' With the box unchecked, the code and quantity are sent exactly as typed;
                    ' with it checked, both boxes are rewritten from the barcode first.
                    If ck_sinCovar.Checked = True Then
                        ' A weighed-item barcode must be exactly 12 characters. The first six are
                        ' the article code with leading zeros stripped, the next two are the whole
                        ' part of the quantity, and the next three are the decimals.
                        If Len(Trim(txtcodpro.Text)) = 12 Then
                            Dim str As String = txtcodpro.Text
                            Dim parte1 As String = str.Substring(0, 6)
                            Dim parte2 As String = str.Substring(6, 2)
                            ' Only three characters from index 8 are kept. For
                            ' "000123012500" the code becomes "123" and the quantity becomes
                            ' "1.250".
                            Dim parte3 As String = str.Substring(8, 3)
                            Dim resultado As String = parte2 & "." & parte3
                            Dim codArt As String = parte1.TrimStart("0"c)
                            ' Leading zeros are stripped from the quantity as well, so "01.250"
                            ' becomes "1.250" and "00.500" becomes ".500".
                            Dim resultcantidad As String = resultado.TrimStart("0"c)

                            txtcodpro.Text = codArt
                            txtCantidad.Text = resultcantidad
                        Else
                            ' A code that is not 12 characters long stops the add with Nothing and
                            ' leaves the boxes unchanged, so the user can uncheck the box and try
                            ' again.
                            MsgBox("EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR DESMARQUE LA CASILLA 'CCV'", vbOKOnly)
                            Return Nothing
                        End If
                    End If


                    ' This sends txtcodpro.Text, so the article code split off a weighed barcode
                    ' is what reaches the service. The quantity comes from the rewritten
                    ' txtCantidad.
                    respuesta = service.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, UsuarioUbicacion, CDec(txtCantidad.Text), CDec(txtdesccompra.Text), CDec(txtprecio.Text), cbk_exonerarimp2, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, precioVentaDefault, Usuario, ZonaHoraria)

                    ' Only the exact reply "EXITO" counts as success. Any other text is shown to
                    ' the user, and the boxes are kept so the entry can be corrected.
                    If respuesta.ToString = "EXITO" Then
                        ' The cache is saved while the boxes still hold the line's values, before
                        ' they are cleared below.
                        SaveDetallesFacturaCache()
                        txtCantidad.Text = "" : txtcodpro.Text = "" : txtdesccompra.Text = ""
                        tbxObservacionesPedido.Text = "" : txtprecio.Text = ""
                        cbk_exonerarimp.Checked = False
                        traertarifastotales()

                        ' This is the add-mode state: remove disabled, add and both entry boxes
                        ' enabled. BuscarProdutoCallback and the Escape key set the same state.
                        btn_quitarPro.Enabled = False
                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True

                        CargarProductos(id_cliente_ws, txtDocu.Text)


                        txtcodpro.Focus()

                    Else
                        MsgBox("MENSAJE:" + respuesta.ToString)
                    End If
                End If


            Catch ex As TimeoutException
                ' Hide does not raise FormClosing, so the close confirmation is skipped here.
                ' Abort discards the client's channel after the failure.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                service1.Abort()
            Catch ex As ServiceModel.FaultException
                ' FaultException derives from CommunicationException, so this handler must stay
                ' above the general communication handler or it would never be reached.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                service1.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                service1.Abort()
            End Try
        Else
            ' This is reached when the invoice state checked at the top forbids new lines.
            MsgBox("La factura ya fue abonada o enviada a Hacienda. No puede agregarse más detalles.", MsgBoxStyle.Exclamation)
        End If



    End Function


    ''' <summary>
    ''' Enter (code 13) adds the line through btn_agregarPro_Click. The filter below still runs
    ''' afterwards and marks Enter as handled, because it is not a digit. Backspace (8) is always
    ''' let through. Otherwise only digits and a single '.' are accepted, and at most three decimals
    ''' are allowed.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCantidad.KeyPress

        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        If (Convert.ToInt16(e.KeyChar).ToString = 8) Then
            e.Handled = False
        Else
            Dim puedeExpandirse As Boolean = False
            Dim cuentaDeDecimales As Integer = 0

            ' The count starts at the first '.' and includes the dot itself, so the limit is
            ' reached after three digits that follow it.
            For index As Integer = 0 To txtCantidad.Text.Length - 1
                If txtCantidad.Text.Chars(index) = "." Then
                    puedeExpandirse = True
                End If

                If puedeExpandirse = True Then
                    ' Math.Min of the incremented value and that value minus one yields the count
                    ' before the increment. For "1.250" the dot and the digits 2, 5 and 0 give 0,
                    ' 1, 2 and 3; at 3 the key is refused. The whole text is counted, not the
                    ' caret position.
                    If Math.Min(System.Threading.Interlocked.Increment(cuentaDeDecimales), cuentaDeDecimales - 1) >= 3 Then
                        e.Handled = True
                        Return
                    End If
                End If
            Next

            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                ' A '.' is accepted only while the text has none.
                e.Handled = If(puedeExpandirse, True, False)
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The search dialog is modal, and its chosen product code, location and price are passed on
    ''' whatever way it was closed. The dialog is disposed only after its values have been read.
    ''' </summary>
    Private Sub btn_buscar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_buscar.Click
        Dim dialog = New frmBusquedaProduFactUbica()

        dialog.ShowDialog()
        BuscarProdutoCallback(dialog.valuePro, dialog.valueLocali, dialog.valpreciosinim)
        dialog.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the code and price from the search, stores the location in vLocalizacion, and resets
    ''' quantity, discount and exemption. The form is put in add mode, so the user only has to type
    ''' a quantity and press Enter.
    ''' </summary>
    Private Sub BuscarProdutoCallback(codigoProducto As String, localizacionProducto As String, precioVenta As Decimal)
        txtcodpro.Text = codigoProducto
        vLocalizacion = localizacionProducto
        txtprecio.Text = precioVenta
        btn_agregarPro.Enabled = True
        btn_quitarPro.Enabled = False
        txtcodpro.Enabled = True
        txtCantidad.Enabled = True
        txtCantidad.Text = ""
        txtdesccompra.Text = ""
        cbk_exonerarimp.Checked = False
        txtcodpro.Focus()
    End Sub

    Private Sub frmFacturaVenta_FormClosing(ByVal sender As Object,
            ByVal e As System.Windows.Forms.FormClosingEventArgs) _
            Handles Me.FormClosing
        'Mostramos el mensaje y recogemos en un MsgBoxResult

        Dim mensaje = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        'Comprobamos el botón pulsado
        If mensaje = Windows.Forms.DialogResult.Yes Then
            'Si se pulsa Si cerramos el formulario
            vNroDocumento = txtDocu.Text
            ' vNroDocumento is set just above, before the form is disposed. Unlike F9, this path
            ' does not delete an unfinished invoice.
            Me.Dispose()
        End If
        If mensaje = Windows.Forms.DialogResult.No Then
            'En caso de que se pulse No cancelamos el cierre del formulario
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Only "02" leaves the term box editable. Every other condition disables it, sets it to "0"
    ''' and reloads its list through CargarPlazocredito.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        If txtCondicionVenta.SelectedValue = "02" Then 'Credito
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            txtplazocredito.SelectedValue = "0"
            CargarPlazocredito()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as btnTactilClick, but it checks validacionPro and RspuestaValidacionPro. It also
    ''' treats a price of "." as empty, and on a validation failure it sets the discount to "0"
    ''' rather than "".
    ''' </summary>
    Private Sub btn_agregarPro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_agregarPro.Click
        Dim service As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim service1 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ValidarCamposProducto()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                txtdesccompra.Text = "0"
            Else

                Dim respuesta As String
                Dim respuestamensajeproducto As String
                Dim existeproducto As String
                Dim cbk_exonerarimp2 As String

                If cbk_exonerarimp.CheckState = 0 Then
                    cbk_exonerarimp2 = "0"
                Else : cbk_exonerarimp2 = "1"
                End If

                Dim vporcentajeIVA As String
                Dim vCodigoImpuesto As String
                Dim preciosinimpuesto As Decimal

                Dim procesoRealizado As String

                ' A lone "." is replaced as well, since it is not a number that CDec can read.
                If Trim(txtprecio.Text) = "" Or Trim(txtprecio.Text) = "." Then
                    txtprecio.Text = 0
                End If

                ' The same 12-character split is used as in btnTactilClick: "000123012500" sends
                ' code "123" with quantity "1.250".
                If ck_sinCovar.Checked = True Then
                    If Len(Trim(txtcodpro.Text)) = 12 Then
                        Dim str As String = txtcodpro.Text
                        Dim parte1 As String = str.Substring(0, 6)
                        Dim parte2 As String = str.Substring(6, 2)
                        Dim parte3 As String = str.Substring(8, 3)
                        Dim resultado As String = parte2 & "." & parte3
                        Dim codArt As String = parte1.TrimStart("0"c)
                        Dim resultcantidad As String = resultado.TrimStart("0"c)

                        txtcodpro.Text = codArt
                        txtCantidad.Text = resultcantidad
                    Else
                        MsgBox("EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR DESMARQUE LA CASILLA 'CCV'", vbOKOnly)
                        ' The scanned code stays in the box, so unchecking the variable-code box
                        ' and pressing add again sends it unchanged.
                        Exit Sub
                    End If
                End If

                respuesta = service1.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, UsuarioUbicacion, CDec(txtCantidad.Text), CDec(txtdesccompra.Text), CDec(txtprecio.Text), cbk_exonerarimp2, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, precioVentaDefault, Usuario, ZonaHoraria)

                If respuesta.ToString = "EXITO" Then
                    SaveDetallesFacturaCache()
                    txtCantidad.Text = "" : txtcodpro.Text = "" : txtdesccompra.Text = ""
                    tbxObservacionesPedido.Text = "" : txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    traertarifastotales()

                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True

                    CargarProductos(id_cliente_ws, txtDocu.Text)
                    txtcodpro.Focus()

                    ' The cache is saved a second time, this time after the boxes have been
                    ' cleared and the line list reloaded.
                    SaveDetallesFacturaCache()

                Else
                    MsgBox("MENSAJE:" + respuesta.ToString)
                End If
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            service.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            service.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            service.Abort()
        End Try


    End Sub
    ''' <summary>
    ''' F1 opens the search only when PermitirCargarDetalles is set. F9 goes through the
    ''' confirm-and-delete close, and Escape returns the form to add mode. e.Modifiers equal to
    ''' Keys.Alt means Alt+P alone triggers the weight read; Ctrl+Alt+P does not.
    ''' </summary>
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                If PermitirCargarDetalles Then
                    btn_buscar_Click(sender, e)
                End If
            Case Keys.F2
                txtbuscarClientes_Click(sender, e)
            Case Keys.F3
                btnEmitir_Click(sender, e)
            Case Keys.F4
                btnTicketHacienda_Click(sender, e)
            Case Keys.F5
                btEnviarHacienda_Click(sender, e)
            Case Keys.F6
                btnImprimir_Click(sender, e)
            Case Keys.F7
                btnUsuarioVenta_Click(sender, e)
            Case Keys.F8
                btn_pantallanueva_Click(sender, e)
            Case Keys.F9
                eventoCerrarFacctura()
            Case Keys.F10
                btn_cambioprecio_Click(sender, e)
            Case Keys.F11
                btn_newcliente_Click(sender, e)
            Case Keys.F12
                btnAfiliados_Click(sender, e)
            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()
        End Select

        If e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Alt Then
            btn_traerpeso_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' On Yes, an invoice with vindFactNueva "N" is deleted through EliminarFacturaSinTerminar
    ''' before disposal; any other value is simply disposed. On No, nothing happens.
    ''' </summary>
    Private Sub eventoCerrarFacctura()
        Dim mensaje = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If mensaje = DialogResult.Yes Then
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removal reads the company settings on each click. When
    ''' "SolicitarAutorizacionEliminarLineaFactura" is true and the user's role is "03", another
    ''' user must authorize first. The line is then removed by the code and quantity currently in
    ''' the boxes.
    ''' </summary>
    Private Sub btn_quitarPro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_quitarPro.Click
        Dim service2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim service As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim respuestaproceso As String
            Dim dtResult As New DataTable
            Dim AplicarAutorizarCambiarPrecio As Boolean = False
            dtResult = service.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
            ' Rows with a null attribute are skipped. If the attribute occurs more than once, the
            ' last row wins.
            For Each dr1 As DataRow In dtResult.Rows
                If Not IsDBNull(dr1.Item("atributo")) Then
                    If dr1.Item("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                        AplicarAutorizarCambiarPrecio = Convert.ToBoolean(dr1.Item("valor"))
                    End If
                End If
            Next
            ' Any other role, or a false or missing setting, skips authorization and goes to the
            ' else branch.
            If AplicarAutorizarCambiarPrecio = True And UsuarioRol = "03" Then 'PV -->rol 3 es VENDEDOR
                SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                ' UsuarioRolAutorizador is read right after the authorization request. An
                ' authorizer who also has role "03" blocks the removal.
                If UsuarioRolAutorizador = "03" Then 'PV -->ambos usuarios que comparten son Vendedores.
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    Exit Sub
                Else
                    ValidarCamposProducto()
                    If validacionPro = False Then
                        MsgBox(RspuestaValidacionPro)
                    Else

                        ' The service identifies the line by product code and quantity, so the
                        ' boxes must hold the line being removed.
                        respuestaproceso = service.EliminarLineaFacturaPV(id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, UsuarioUbicacion, CDec(txtCantidad.Text), Usuario, ZonaHoraria)
                        If respuestaproceso.ToString = "EXITO" Then
                            RemoveDetallesFacturaCache()
                            txtCantidad.Text = "" : txtcodpro.Text = "" : txtdesccompra.Text = ""
                            txtprecio.Text = ""
                            cbk_exonerarimp.Checked = False
                            traertarifastotales()
                            CargarProductos(id_cliente_ws, txtDocu.Text)
                            btn_quitarPro.Enabled = False
                            btn_agregarPro.Enabled = True
                            txtcodpro.Enabled = True
                            txtCantidad.Enabled = True
                            MsgBox("MENSAJE: Procesado Exitosamente")
                        Else
                            MsgBox("MENSAJE:" + respuestaproceso.ToString)
                        End If
                    End If
                End If
            Else
                ' Same validation and removal steps as the authorized branch, with no
                ' authorization asked for.
                ValidarCamposProducto()
                If validacionPro = False Then
                    MsgBox(RspuestaValidacionPro)
                Else

                    respuestaproceso = service.EliminarLineaFacturaPV(id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, UsuarioUbicacion, CDec(txtCantidad.Text), Usuario, ZonaHoraria)
                    If respuestaproceso.ToString = "EXITO" Then
                        RemoveDetallesFacturaCache()
                        txtCantidad.Text = "" : txtcodpro.Text = "" : txtdesccompra.Text = ""
                        txtprecio.Text = ""
                        cbk_exonerarimp.Checked = False
                        traertarifastotales()
                        CargarProductos(id_cliente_ws, txtDocu.Text)
                        btn_quitarPro.Enabled = False
                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        MsgBox("MENSAJE: Procesado Exitosamente")
                    Else
                        MsgBox("MENSAJE:" + respuestaproceso.ToString)
                    End If
                End If
            End If

        Catch ex As TimeoutException
            ' The client aborted here is service2, while the calls above use service.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            service2.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            service2.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            service2.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Deletes the line with the code in txtcodpro from the order stored for this document and
    ''' table number. It uses the client instance directly, with the same failure handling as the
    ''' callers.
    ''' </summary>
    Private Sub RemoveDetallesFacturaCache()
        Dim service As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' A table number that is empty or Nothing is sent as table 0, because VB compares Nothing
            ' equal to String.Empty. The line is found by txtcodpro.Text, so this call must run
            ' before that box is cleared.
            FentabexToolsServiceClientInstance.Instancia.EliminarLineaPedido(id_cliente_ws, txtDocu.Text, CInt(IIf(id_mesa = String.Empty, "0", id_mesa)), txtcodpro.Text, UsuarioUbicacion, Usuario, ZonaHoraria)
        Catch ex As TimeoutException
            ' Its failures are handled here, so a caller that already got "EXITO" from its own
            ' service call still goes on to clear its boxes.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            service.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            service.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            service.Abort()
        End Try
    End Sub
End Class
