' Code for two tabs of the product form: supplier homologation and the virtual-store tab. The
' homologation handlers validate the tab, then save a pairing of a supplier's product code and
' name with the internal product through the web-service client. They can also replay that pairing
' in other active locations the user picks. The store handlers upload a product image to blob
' storage, keep the price, promotion and discount boxes numeric and in step with each other, and
' send the whole tab to the service. Every service call obtains its client from
' FentabexToolsServiceClientInstance.Instancia, and on a connection error it hides the form and
' aborts that client.
Imports System.IO
Imports System.Math
Imports ValraVo.WSwolkPV
Imports System.Net
Partial Public Class frmVerProductosESlocal
    Inherits System.Windows.Forms.Form

#Region "Generalidades"

#End Region

#Region "Homologación"

    Private Sub btnProcesarEdicionHomologacion_Click(sender As Object, e As EventArgs) Handles btnProcesarEdicionHomologacion.Click
        ' Nothing is saved unless ValidacionesHomologacion passes and the user confirms. The label
        ' holding the homologation id carries "0" for a pairing not yet saved.
        If ValidacionesHomologacion() = True Then
            If MsgBox("¿Desea realizar la homologación con este Código de producto?", vbYesNo, "Homologación de productos") = vbYes Then
                HomologarProducto(lblIdProductoHomologacion.Text, tbxCodProductoProveedor.Text, tbxNombreProdProveedor.Text, tbxCodProducto.Text, tbxNombreProdInterno.Text, CBUbicacionProdHomologacion.Text, tbxIdentificacionHomologacion.Text, CBTipoIdentificacionHomologacion.SelectedValue, tbxProveedorHomologacion.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends one homologation to the service. On a True result it clears the supplier fields,
    ''' resets the id label to "0" so the next save starts a new record, and reloads the grid. A
    ''' False result changes nothing and shows no message.
    ''' </summary>
    Private Sub HomologarProducto(id As String, codigoProductoProveedor As String, nombreProductoProveedor As String, codigoProductoOriginal As String, nombreProductoOriginal As String, localizacion As String, identificacionProveedor As String, tipoIdentificacionProveedor As String, nombreProveedor As String)
        Dim clienteWS = FentabexToolsServiceClientInstance.Instancia
        Try
            If clienteWS.ProcesarHomologacionProducto(id_cliente_ws, localizacion, id, identificacionProveedor, tipoIdentificacionProveedor, nombreProveedor, codigoProductoProveedor, nombreProductoProveedor, nombreProductoOriginal, codigoProductoOriginal, usuario, ZonaHoraria) = True Then
                MsgBox("Procesado Correctamente")
                tbxProveedorHomologacion.Text = ""
                CBTipoIdentificacionHomologacion.SelectedValue = "0"
                tbxIdentificacionHomologacion.Text = ""
                tbxCodProductoProveedor.Text = ""
                tbxNombreProdProveedor.Text = ""
                lblIdProductoHomologacion.Text = "0"

                CargarGridProductosHomologacion()
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWS.Abort()
        End Try
    End Sub

    Private Sub btnReplicarProductoEnOtraUbicacion_Click(sender As Object, e As EventArgs) Handles btnReplicarProductoEnOtraUbicacion.Click
        ' Replication to other locations runs only while the frmEditar flag is True.
        If frmEditar = True Then
            CrearProductoEnOtraslocalizaciones()
        End If
    End Sub

    Private Sub txtcodigoPro_TextChanged(sender As Object, e As EventArgs) Handles txtcodigoPro.TextChanged
        ' Copies the general tab's product code into the homologation tab, so the two stay equal
        ' on every keystroke.
        tbxCodProducto.Text = txtcodigoPro.Text
    End Sub

    Private Sub tbxIdentificacionHomologacion_Click(sender As Object, e As EventArgs) Handles tbxIdentificacionHomologacion.Click
    End Sub

    Private Sub btnLimpiarHomologacion_Click(sender As Object, e As EventArgs) Handles btnLimpiarHomologacion.Click
        ' Putting the id label back to "0" makes the next save create a new homologation instead
        ' of editing the selected one. The location falls back to the one chosen on the general
        ' tab.
        lblIdProductoHomologacion.Text = "0"
        tbxProveedorHomologacion.Text = ""
        tbxIdentificacionHomologacion.Text = ""
        tbxCodProductoProveedor.Text = ""
        CBUbicacionProdHomologacion.SelectedValue = CBUbicacion.SelectedValue
        CBTipoIdentificacionHomologacion.SelectedValue = ""
        tbxNombreProdProveedor.Text = ""
    End Sub

    Private Sub btnBuscarProveedor_Click(sender As Object, e As EventArgs) Handles btnBuscarProveedor.Click
        ' The search form is modal, so its result properties are read only after the user closes
        ' it.
        Dim frmBusquedaProveedores As New frmBusquedaProveedores
        frmBusquedaProveedores.ShowDialog()
        ' When the dialog leaves a value as Nothing, for example because no supplier was picked,
        ' each field gets an empty string instead.
        tbxProveedorHomologacion.Text = IIf(IsNothing(frmBusquedaProveedores.valueNombreProveedor), "", frmBusquedaProveedores.valueNombreProveedor)
        CBTipoIdentificacionHomologacion.SelectedValue = IIf(IsNothing(frmBusquedaProveedores.valueidTipoIdentificacion), "", frmBusquedaProveedores.valueidTipoIdentificacion)
        tbxIdentificacionHomologacion.Text = IIf(IsNothing(frmBusquedaProveedores.valuecedulacliente), "", frmBusquedaProveedores.valuecedulacliente)
    End Sub

    Private Sub btnReplicarHomologacion_Click(sender As Object, e As EventArgs) Handles btnReplicarHomologacion.Click
        ' An id of "0" means the pairing exists only on screen. It has to be saved once before it
        ' can be copied elsewhere.
        If lblIdProductoHomologacion.Text = "0" Then
            MsgBox("Debe seleccionar una homologación ya creada para poder replicarla. Si esta creando una homologación debe procesarla para replicarla en otras ubicaciones.", MsgBoxStyle.Information)
        ElseIf lblIdProductoHomologacion.Text <> "0" Then
            If ValidacionesHomologacion() = True Then
                CrearHomologacionEnOtraslocalizaciones()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the current homologation into the locations the user selects. Each location gets one
    ''' of three outcomes: a message that the product is missing there, a message that the pairing
    ''' already exists there, or a call that creates it there with id "0". The function returns True
    ''' on every path, including after a caught service error.
    ''' </summary>
    Private Function CrearHomologacionEnOtraslocalizaciones() As Boolean
        Dim clienteWS = FentabexToolsServiceClientInstance.Instancia
        Dim clienteWSAbortar = FentabexToolsServiceClientInstance.Instancia

        Dim dt As DataTable = clienteWS.SelectLocalizacionPVActivas(id_cliente_ws).Tables(0)
        ' The first row of the active-locations table is dropped, so it never counts in the check
        ' below.
        dt.Rows.RemoveAt(0)

        Dim continuarBloqueHomologacion As Boolean = False
        ' The flag becomes True when at least one remaining location differs from the
        ' homologation's own location. If none differs, there is nowhere to replicate to and no
        ' dialog appears.
        For i As Integer = 0 To dt.Rows.Count - 1 Step 1

            If dt(i)("Localización").ToString <> CBUbicacionProdHomologacion.SelectedValue Then
                continuarBloqueHomologacion = True
            End If
        Next

        If continuarBloqueHomologacion = True Then

            If MsgBox("¿Desea crear la homologación en las demás Localizaciones activas?", vbYesNo, "Homologación de producto") = vbYes Then

                Dim frmLocalidadesActivasSeleccion As New frmLocalidadesActivasSeleccion

                ' The homologation's current location is passed to the selection form as the one
                ' to leave out.
                frmLocalidadesActivasSeleccion.localidadAExcluir = CBUbicacionProdHomologacion.SelectedValue

                frmLocalidadesActivasSeleccion.ShowDialog()

                If frmLocalidadesActivasSeleccion.localidadesSeleccionadas.Rows.Count > 0 Then
                    Try
                        For i As Integer = 0 To frmLocalidadesActivasSeleccion.localidadesSeleccionadas.Rows.Count - 1 Step 1
                            ' The product must already exist in the target location, so the
                            ' pairing is skipped there and the user is sent to the
                            ' replicate-product button on the Generalidades tab.
                            If clienteWS.VerificarExistenciaProducto(id_cliente_ws, tbxCodProducto.Text.Trim(), frmLocalidadesActivasSeleccion.localidadesSeleccionadas(i)("localidad")) = False Then
                                MsgBox("Este producto no exista en la localización " & frmLocalidadesActivasSeleccion.localidadesSeleccionadas(i)("localidad") & ". Puede crearlo desde el tab Generalidades, haciendo click en el boton Replicar en otra ubicación",
                                       MsgBoxStyle.Information)
                            Else
                                ' The service answers with a one-row table. An "Existe" value of
                                ' "0" means the product and supplier pair is not in that location
                                ' yet.
                                If clienteWS.VerificarExistenciaHomologacion(id_cliente_ws, tbxCodProducto.Text.Trim(), tbxCodProductoProveedor.Text.Trim(), CBTipoIdentificacionHomologacion.SelectedValue, tbxIdentificacionHomologacion.Text, tbxProveedorHomologacion.Text, frmLocalidadesActivasSeleccion.localidadesSeleccionadas(i)("localidad"), usuario, ZonaHoraria).Tables(0).Rows(0).Item("Existe") = "0" Then
                                    ' The id is sent as "0" so the service creates a new record in
                                    ' the target location. The code and name values are trimmed
                                    ' here, but the identification and supplier name are sent as
                                    ' typed.
                                    If clienteWS.ProcesarHomologacionProducto(id_cliente_ws, frmLocalidadesActivasSeleccion.localidadesSeleccionadas(i)("localidad"), "0", tbxIdentificacionHomologacion.Text, CBTipoIdentificacionHomologacion.SelectedValue, tbxProveedorHomologacion.Text, tbxCodProductoProveedor.Text.Trim(), tbxNombreProdProveedor.Text.Trim(), tbxNombreProdInterno.Text.Trim(), tbxCodProducto.Text.Trim(), usuario, ZonaHoraria) = False Then
                                        MsgBox("ERROR: No se pudo replicar la homologación en la localización: " & frmLocalidadesActivasSeleccion.localidadesSeleccionadas(i)("localidad") & ". Favor comunicarse con el area de Tecnología",
                                           MsgBoxStyle.Information, "Replicar homologación")
                                    Else
                                        MsgBox("Homologación replicada correctamente en la localización: " + frmLocalidadesActivasSeleccion.localidadesSeleccionadas(i)("localidad"), MsgBoxStyle.Information, Nothing)
                                    End If
                                Else
                                    MsgBox("En la localización " & frmLocalidadesActivasSeleccion.localidadesSeleccionadas(i)("localidad") & " ya existe esta homologación de producto y proveedor.",
                                       MsgBoxStyle.Information, "Replicar homologación")
                                End If
                            End If
                        Next
                        ' The loop does not stop after a failed or skipped location. Each location
                        ' gets its own message, and a caught exception ends the remaining
                        ' iterations.
                        Return True
                    Catch ex As TimeoutException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                        Me.Hide()
                        clienteWSAbortar.Abort()
                    Catch ex As ServiceModel.FaultException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                        Me.Hide()
                        clienteWSAbortar.Abort()
                    Catch ex As ServiceModel.CommunicationException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                        Me.Hide()
                        clienteWSAbortar.Abort()
                    End Try

                End If

            End If

        End If
        Return True
    End Function

    Private Sub txtnombreP_TextChanged(sender As Object, e As EventArgs) Handles txtnombreP.TextChanged
        ' Mirrors the internal product name into the homologation tab, like the code mirror above.
        tbxNombreProdInterno.Text = txtnombreP.Text
    End Sub

#End Region

#Region "Español para Extranjeros"

#Region "Tab tienda"

    Private Sub btnSubirImagenProducto_Click(sender As Object, e As EventArgs) Handles btnSubirImagenProducto.Click
        ' Running the validation first requires a store to be selected before the dialog opens. It
        ' also fills empty price boxes with 0.
        If ValidacionesTiendaVirtual() = True Then
            Dim clienteWS = FentabexToolsServiceClientInstance.Instancia

            Dim openFileDialog As New OpenFileDialog()
            Dim imgLocation As String = String.Empty
            openFileDialog.Filter = "Bitmap Image (.bmp)|*.bmp|Gif Image (.gif)|*.gif|JPEG Image (.jpeg)|*.jpeg|JPG Image (.jpg)|*.jpg|Png Image (.png)|*.png|Tiff Image (.tiff)|*.tiff|Wmf Image (.wmf)|*.wmf"

            ' FilterIndex is 1-based, so 4 preselects the JPG entry of the filter list.
            openFileDialog.FilterIndex = 4
            openFileDialog.RestoreDirectory = True

            If openFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim img As String
                Dim nombreProducto As String = txtNombreProductoTienda.Text.Replace(" ", "")
                ' The blob name joins the product name with spaces removed, the product code, the
                ' location and the store, plus the file's extension. For example, "Cafe Molido",
                ' 123, L1, T2 and a .png file give "CafeMolido-123-L1-T2.png".
                img = nombreProducto & "-" & txtcodigoPro.Text & "-" & CBUbicacion.SelectedValue.ToString.Trim & "-" & cbxTiendaVirtual.SelectedValue.ToString.Trim & Path.GetExtension(openFileDialog.FileName)
                ' Utils.SaveBlob returns the stored location, or an empty string when the upload
                ' fails. That empty case is the one handled below.
                imgLocation = Utils.SaveBlob(openFileDialog.FileName, img, Path.GetExtension(openFileDialog.FileName), id_cliente_ws.ToString)

                If imgLocation <> String.Empty Then
                    MsgBox("Imagen cargada satisfactoriamente")
                    lblTextoLogo.Text = "Logo Cargado."
                    ' The stored location is kept in this label because btnProcesarTabTienda sends
                    ' it to the service as the image path.
                    lblRutaImagenTienda.Text = imgLocation

                    Dim LatLonReference As String = imgLocation
                    Using client As New WebClient()
                    Dim bm As Bitmap

                    If LatLonReference <> "" Then
                        ' The image is downloaded back from its stored location for the preview
                        ' rather than read from the local file. A successful preview therefore
                        ' shows that the uploaded copy can be reached.
                        bm = Image.FromStream(New MemoryStream(client.DownloadData(LatLonReference)))
                        imagenProductoTiendaVirtual.SizeMode = PictureBoxSizeMode.StretchImage
                        imagenProductoTiendaVirtual.Image = bm
                    End If
                    End Using
                Else
                    MsgBox("No se pudo cargar la imagen, intente de nuevo o comunícate con el soporte técnico Fentabex +506 5550 0100")
                End If
            End If
        End If
    End Sub

    Private Sub cbxTiendaVirtual_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxTiendaVirtual.SelectedIndexChanged
        ' Changing the store reloads the tab with that store's data for this product.
        CargarTabTiendaVirtual(cbxTiendaVirtual.SelectedValue.ToString)
    End Sub

    Private Sub btnProcesarTabTienda_Click(sender As Object, e As EventArgs) Handles btnProcesarTabTienda.Click
        Dim clienteWS = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Validation runs inside the Try, before any service call, and it may write 0 into
            ' empty price fields so the service receives "0" instead of "".
            If ValidacionesTiendaVirtual() = False Then
                Exit Sub
            End If
            ' Only the exact reply "Transacción Exitosa DB" counts as success. Any other text
            ' shows an error and closes the form. The checkbox is sent as "1" or "0".
            If FentabexToolsServiceClientInstance.Instancia.ProcesoProductosPVTiendaVirtualFentabex(id_cliente_ws, cbxTiendaVirtual.SelectedValue, CBUbicacion.SelectedValue, txtcodigoPro.Text, txtNombreProductoTienda.Text, tbxDescripcionTiendaVirtual.Text, tbxPrecioEnTienda.Text, tbxPrecioPromocion.Text, tbxPorcentajeDescuentoTienda.Text, IIf(chkMostrarProductoEnTiendaVirtual.Checked, "1", "0"), lblRutaImagenTienda.Text, usuario, ZonaHoraria) <> "Transacción Exitosa DB" Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                MsgBox("Procesado correctamente")
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWS.Abort()
        End Try
    End Sub

    Private Function ValidacionesTiendaVirtual() As Boolean

        ' A missing store is the only case that fails. Empty price, promotion and discount boxes
        ' are corrected to 0 instead of being rejected.
        If cbxTiendaVirtual.SelectedValue = "" Then
            MsgBox("Debe seleccionar una tienda virtual")
            Return False
        End If

        If tbxPrecioEnTienda.Text = "" Then
            tbxPrecioEnTienda.Text = 0
        End If

        If tbxPrecioPromocion.Text = "" Then
            tbxPrecioPromocion.Text = 0
        End If

        If tbxPorcentajeDescuentoTienda.Text = "" Then
            tbxPorcentajeDescuentoTienda.Text = 0
        End If

        Return True
    End Function

    Private Sub tbxPrecioEnTienda_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxPrecioEnTienda.KeyPress

        ' Character code 8 is backspace. It is always allowed, even when the two-decimal limit
        ' below would block other keys.
        If (Convert.ToInt16(e.KeyChar).ToString = 8) Then
            e.Handled = False
        Else
            Dim HasPoint As Boolean = False
            Dim DecimalPlaces As Integer = 0

            For NI As Integer = 0 To tbxPrecioEnTienda.Text.Length - 1 Step 1
                If tbxPrecioEnTienda.Text(NI) = "." Then HasPoint = True

                If HasPoint Then
                    ' Min(Increment(x), x - 1) gives the value of x before the increment, so the
                    ' counter starts at 0 on the point itself. For "1.55", the point reads 0, the
                    ' first 5 reads 1 and the second 5 reads 2, which blocks the key. With two
                    ' decimals typed, every key except backspace is refused.
                    If Min(Threading.Interlocked.Increment(DecimalPlaces), DecimalPlaces - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            ' Codes 48 to 57 are the digits 0 to 9, which are accepted as long as the decimal
            ' limit has not blocked them.
            If (Convert.ToInt16(e.KeyChar).ToString >= 48) Then
                If (Convert.ToInt16(e.KeyChar).ToString <= 57) Then
                    e.Handled = False
                    Exit Sub
                End If
            End If

            ' Code 46 is the period. It is accepted only if the text has no point yet, and every
            ' other character is refused.
            If (Convert.ToInt16(e.KeyChar).ToString = 46) Then

                e.Handled = HasPoint

            Else
                e.Handled = True
            End If

        End If
    End Sub

    Private Sub tbxPrecioPromocion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxPrecioPromocion.KeyPress

        ' Same filter as tbxPrecioEnTienda_KeyPress: backspace always passes, then digits, then at
        ' most one point, with at most two decimals.
        If (Convert.ToInt16(e.KeyChar).ToString = 8) Then
            e.Handled = False
        Else
            Dim HasPoint As Boolean = False
            Dim DecimalPlaces As Integer = 0

            For NI As Integer = 0 To tbxPrecioPromocion.Text.Length - 1 Step 1
                If tbxPrecioPromocion.Text(NI) = "." Then HasPoint = True

                If HasPoint Then
                    ' Yields the counter's value before the increment, so a third decimal is
                    ' refused, as in the price box.
                    If Min(Threading.Interlocked.Increment(DecimalPlaces), DecimalPlaces - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            If (Convert.ToInt16(e.KeyChar).ToString >= 48) Then
                If (Convert.ToInt16(e.KeyChar).ToString <= 57) Then
                    e.Handled = False
                    Exit Sub
                End If
            End If

            If (Convert.ToInt16(e.KeyChar).ToString = 46) Then

                e.Handled = HasPoint

            Else
                e.Handled = True
            End If

        End If
    End Sub

    Private Sub tbxPorcentajeDescuentoTienda_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxPorcentajeDescuentoTienda.KeyPress

        ' Same filter again, for the discount percentage. Nothing here limits the value to a range
        ' such as 0 to 100.
        If (Convert.ToInt16(e.KeyChar).ToString = 8) Then
            e.Handled = False
        Else
            Dim HasPoint As Boolean = False
            Dim DecimalPlaces As Integer = 0

            For NI As Integer = 0 To tbxPorcentajeDescuentoTienda.Text.Length - 1 Step 1
                If tbxPorcentajeDescuentoTienda.Text(NI) = "." Then HasPoint = True

                If HasPoint Then
                    If Min(Threading.Interlocked.Increment(DecimalPlaces), DecimalPlaces - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            If (Convert.ToInt16(e.KeyChar).ToString >= 48) Then
                If (Convert.ToInt16(e.KeyChar).ToString <= 57) Then
                    e.Handled = False
                    Exit Sub
                End If
            End If

            If (Convert.ToInt16(e.KeyChar).ToString = 46) Then

                e.Handled = HasPoint

            Else
                e.Handled = True
            End If

        End If
    End Sub

    Private Sub tbxPrecioEnTienda_KeyUp(sender As Object, e As KeyEventArgs) Handles tbxPrecioEnTienda.KeyUp
        ' An emptied box is refilled with "0", and the caret is moved to the end so typing
        ' continues after the zero.
        If tbxPrecioEnTienda.Text = "" Then
            tbxPrecioEnTienda.Text = "0"
            tbxPrecioEnTienda.SelectionStart = tbxPrecioEnTienda.Text.Length
        End If
        If tbxPorcentajeDescuentoTienda.Text = "" Then
            tbxPorcentajeDescuentoTienda.Text = "0"
        End If

        ' A lone "." is read as 0, since CDec would not accept it.
        Dim precioSinIVA As Decimal = If(tbxPrecioEnTienda.Text = ".", 0D, CDec(tbxPrecioEnTienda.Text))
        Dim porcentajeDescuento As Decimal = If(tbxPorcentajeDescuentoTienda.Text = ".", 0D, CDec(tbxPorcentajeDescuentoTienda.Text))
        ' The promotion price is the base price minus the given percentage. For example, 1000 with
        ' 15 gives 1000 - 150 = 850.
        Dim precioFinal As Decimal = precioSinIVA - ((precioSinIVA * porcentajeDescuento) / 100)
        tbxPrecioPromocion.Text = precioFinal

        ' The promotion price is passed through ObtenerPrecioConImpuestos, and the result is shown
        ' with two decimals in the label.
        Dim precioFinalConIVA As String = CDec(ObtenerPrecioConImpuestos(tbxPrecioPromocion.Text)).ToString("N2")
        lblPrecioTiendaConIVA.Text = precioFinalConIVA

    End Sub

    ''' <summary>
    ''' Mirrors tbxPrecioEnTienda_KeyUp, so editing either the price or the discount recalculates
    ''' the promotion price and the taxed label. Here the caret is moved only in the discount box.
    ''' </summary>
    Private Sub tbxPorcentajeDescuentoTienda_KeyUp(sender As Object, e As KeyEventArgs) Handles tbxPorcentajeDescuentoTienda.KeyUp
        If tbxPrecioEnTienda.Text = "" Then
            tbxPrecioEnTienda.Text = "0"
        End If
        If tbxPorcentajeDescuentoTienda.Text = "" Then
            tbxPorcentajeDescuentoTienda.Text = "0"
            tbxPorcentajeDescuentoTienda.SelectionStart = tbxPorcentajeDescuentoTienda.Text.Length
        End If

        Dim precioSinIVA As Decimal = If(tbxPrecioEnTienda.Text = ".", 0D, CDec(tbxPrecioEnTienda.Text))
        Dim porcentajeDescuento As Decimal = If(tbxPorcentajeDescuentoTienda.Text = ".", 0D, CDec(tbxPorcentajeDescuentoTienda.Text))
        Dim precioFinal As Decimal = precioSinIVA - ((precioSinIVA * porcentajeDescuento) / 100)
        tbxPrecioPromocion.Text = precioFinal

        Dim precioFinalConIVA As String = CDec(ObtenerPrecioConImpuestos(tbxPrecioPromocion.Text)).ToString("N2")
        lblPrecioTiendaConIVA.Text = precioFinalConIVA

    End Sub

    Private Sub btnBuscarCodigosCabys_Click(sender As Object, e As EventArgs) Handles btnBuscarCodigosCabys.Click
        Dim frmCodigosCabysBusqueda As New frmCodigosCabysBusqueda
        ' The internal product name is passed as the starting search text of the modal search
        ' form.
        frmCodigosCabysBusqueda.busqueda = txtnombreP.Text
        frmCodigosCabysBusqueda.ShowDialog()
        tbxCodigoCabys.Text = frmCodigosCabysBusqueda.valueCodigoCabys
        tbxDescripcionCodigoCabys.Text = frmCodigosCabysBusqueda.valueDescripcion
        tbxIVACodigoCabys.Text = frmCodigosCabysBusqueda.valueImpuesto
        ' After the dialog closes, the code, description and tax values are copied into the tab,
        ' and the grid is bound to the categories chosen there.
        dgvCategoriasCodigoCabys.DataSource = frmCodigosCabysBusqueda.valueCategoriasSeleccionada
    End Sub

#End Region


#End Region

End Class
