' Implements the product form's supplier-product mapping tab and its virtual-store tab, each
' action taking its values from the form's fields and sending them through the shared service
' client from Instancia. A mapping links a supplier's code and name for a product to the internal
' product code and name. The internal code and name are copied from the main product fields as
' they are typed. A saved mapping can then be replicated into other active locations chosen in a
' dialog. The store tab filters price keystrokes, recomputes the promotional price and its taxed
' display on each key release, uploads a product image through Utils.SaveBlob and saves everything
' in one call. lblIdProductoHomologacion holds the selected mapping's id ("0" means none), and
' lblRutaImagenTienda carries the uploaded image's location to the store save.
Imports ValraVo.WSwolkPV
Imports System.IO
Partial Public Class frmVerProductosES
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the mapping fields and asks for confirmation before saving. The
    ''' identification-type combo contributes its SelectedValue, while the location combo
    ''' contributes its displayed Text.
    ''' </summary>
    Private Sub btnProcesarEdicionHomologacion_Click(sender As Object, e As EventArgs) Handles btnProcesarEdicionHomologacion.Click
        If ValidacionesHomologacion() Then
            If MsgBox("¿Desea realizar la homologación con este Código de producto?", MsgBoxStyle.YesNo, "Homologación de productos") = MsgBoxResult.Yes Then
                HomologarProducto(lblIdProductoHomologacion.Text, tbxCodProductoProveedor.Text, tbxNombreProdProveedor.Text,
                                  tbxCodProducto.Text, tbxNombreProdInterno.Text, CBUbicacionProdHomologacion.Text, tbxIdentificacionHomologacion.Text, CBTipoIdentificacionHomologacion.SelectedValue, tbxProveedorHomologacion.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves one mapping through the service. When the service reports success, it clears the
    ''' supplier-side fields, resets the selected id to "0" and reloads the mapping grid. The
    ''' internal code and name are left alone because they mirror the main product fields. A False
    ''' result shows no message and leaves the form as it is.
    ''' </summary>
    Private Sub HomologarProducto(ByVal id As String, ByVal codigoProductoProveedor As String, ByVal nombreProductoProveedor As String, ByVal codigoProductoOriginal As String,
                                  ByVal nombreProductoOriginal As String, ByVal localizacion As String, ByVal identificacionProveedor As String, ByVal tipoIdentificacionProveedor As String,
                                  ByVal nombreProveedor As String)
        Dim ProcesoHomologacion As FentabexToolsServiceClient
        ProcesoHomologacion = FentabexToolsServiceClientInstance.Instancia

        Try
            ' Arguments are reordered into the service's order: client, location, id, supplier
            ' identification, identification type, supplier name, supplier product code and name,
            ' internal name, internal code, user and time zone.
            Dim procesado As Boolean = ProcesoHomologacion.ProcesarHomologacionProducto(id_cliente_ws, localizacion, id, identificacionProveedor, tipoIdentificacionProveedor, nombreProveedor,
                                                                                        codigoProductoProveedor, nombreProductoProveedor, nombreProductoOriginal, codigoProductoOriginal, Usuario, ZonaHoraria)
            If procesado Then
                MsgBox("Procesado Correctamente")
                tbxProveedorHomologacion.Text = ""
                CBTipoIdentificacionHomologacion.SelectedValue = "0"
                tbxIdentificacionHomologacion.Text = ""
                tbxCodProductoProveedor.Text = ""
                tbxNombreProdProveedor.Text = ""
                ' Resetting to "0" returns the tab to the no-mapping-selected state, which
                ' btnReplicarHomologacion_Click refuses to replicate until a saved mapping is
                ' chosen again.
                lblIdProductoHomologacion.Text = "0"
                CargarGridProductosHomologacion()
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " + "Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ProcesoHomologacion.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " + "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ProcesoHomologacion.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " + "Problema comunicación : commProblem")
            Me.Hide()
            ProcesoHomologacion.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Replicating the product itself is only attempted while frmEditar is True; otherwise the
    ''' click does nothing.
    ''' </summary>
    Private Sub btnReplicarProductoEnOtraUbicacion_Click(sender As Object, e As EventArgs) Handles btnReplicarProductoEnOtraUbicacion.Click
        If frmEditar = True Then
            CrearProductoEnOtraslocalizaciones()
        End If
    End Sub
    ''' <summary>
    ''' Keeps the mapping tab's internal product code in step with the main code field, so a mapping
    ''' always uses the code currently on the form.
    ''' </summary>
    Private Sub txtcodigoPro_TextChanged(sender As Object, e As EventArgs) Handles txtcodigoPro.TextChanged
        tbxCodProducto.Text = txtcodigoPro.Text
    End Sub

    Private Sub tbxIdentificacionHomologacion_Click(sender As Object, e As EventArgs) Handles tbxIdentificacionHomologacion.Click

    End Sub

    ''' <summary>
    ''' Returns the mapping tab to a new-mapping state: id "0", supplier fields blank and the
    ''' location defaulted to the product's own location from CBUbicacion.
    ''' </summary>
    Private Sub btnLimpiarHomologacion_Click(sender As Object, e As EventArgs) Handles btnLimpiarHomologacion.Click
        lblIdProductoHomologacion.Text = "0"
        tbxProveedorHomologacion.Text = ""
        tbxIdentificacionHomologacion.Text = ""
        tbxCodProductoProveedor.Text = ""
        CBUbicacionProdHomologacion.SelectedValue = CBUbicacion.SelectedValue
        CBTipoIdentificacionHomologacion.SelectedValue = ""
        tbxNombreProdProveedor.Text = ""
    End Sub

    ''' <summary>
    ''' Opens the supplier search modally, then copies the chosen name, identification type and
    ''' identification into the mapping tab. Any value left as Nothing becomes an empty string,
    ''' blanking that field.
    ''' </summary>
    Private Sub btnBuscarProveedor_Click(sender As Object, e As EventArgs) Handles btnBuscarProveedor.Click
        Dim frmBusquedaProveedores As New frmBusquedaProveedores

        frmBusquedaProveedores.ShowDialog()

        tbxProveedorHomologacion.Text = IIf(IsNothing(frmBusquedaProveedores.valueNombreProveedor) = True, "", frmBusquedaProveedores.valueNombreProveedor)
        CBTipoIdentificacionHomologacion.SelectedValue = IIf(IsNothing(frmBusquedaProveedores.valueidTipoIdentificacion) = True, "", frmBusquedaProveedores.valueidTipoIdentificacion)
        tbxIdentificacionHomologacion.Text = IIf(IsNothing(frmBusquedaProveedores.valuecedulacliente) = True, "", frmBusquedaProveedores.valuecedulacliente)

    End Sub

    ''' <summary>
    ''' Replication needs a mapping that is already saved, signalled by a non-"0" id. The fields are
    ''' validated again because they may have been edited after the mapping was selected.
    ''' </summary>
    Private Sub btnReplicarHomologacion_Click(sender As Object, e As EventArgs) Handles btnReplicarHomologacion.Click

        If lblIdProductoHomologacion.Text = "0" Then
            MsgBox("Debe seleccionar una homologación ya creada para poder replicarla. Si esta creando una homologación debe procesarla para replicarla en otras ubicaciones.", MsgBoxStyle.Information)
            Exit Sub
        End If
        If lblIdProductoHomologacion.Text <> "0" Then
            If ValidacionesHomologacion() Then
                CrearHomologacionEnOtraslocalizaciones()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the current mapping to active locations the user picks. It fetches the active
    ''' locations and asks only if at least one differs from the mapping's own location. For each
    ''' picked location it checks that the product exists there and that the same product/supplier
    ''' mapping does not, then creates it with id "0". Each location gets its own message, and a
    ''' caught service error stops the loop, leaving locations already handled in place. The result
    ''' is True on every path, including after a caught error.
    ''' </summary>
    Private Function CrearHomologacionEnOtraslocalizaciones() As Boolean
        Dim ConsultarServicio As FentabexToolsServiceClient
        ConsultarServicio = FentabexToolsServiceClientInstance.Instancia


        Dim ProcesoServicioWCF As FentabexToolsServiceClient
        ProcesoServicioWCF = FentabexToolsServiceClientInstance.Instancia

        ' This query runs before the Try, so its exceptions propagate to the click handler rather
        ' than reaching the catches below.
        Dim dtLocalizaciones = ConsultarServicio.SelectLocalizacionPVActivas(id_cliente_ws).Tables(0)

        ' The first row of the returned table is dropped here and is never treated as a candidate
        ' location.
        dtLocalizaciones.Rows.RemoveAt(0)

        ' Set when any remaining location differs from the mapping's own. If only the mapping's
        ' location is left, or none, the user is not asked and nothing is replicated.
        Dim tieneOtrasLocalizaciones = False
        For y As Integer = 0 To dtLocalizaciones.Rows.Count - 1
            If dtLocalizaciones(y).Item("Localización").ToString <> CBUbicacionProdHomologacion.SelectedValue Then
                tieneOtrasLocalizaciones = True
            End If
        Next

        If tieneOtrasLocalizaciones Then

            If MsgBox("¿Desea crear la homologación en las demás Localizaciones activas?", MsgBoxStyle.YesNo, "Homologación de producto") = MsgBoxResult.Yes Then

                Dim localidadesActivasSeleccion As New frmLocalidadesActivasSeleccion
                ' The selection dialog excludes the mapping's own location.
                localidadesActivasSeleccion.localidadAExcluir = CBUbicacionProdHomologacion.SelectedValue
                localidadesActivasSeleccion.ShowDialog()

                ' With no rows selected, no service calls are made.
                If localidadesActivasSeleccion.localidadesSeleccionadas.Rows.Count > 0 Then
                    Try
                        For m = 0 To localidadesActivasSeleccion.localidadesSeleccionadas.Rows.Count - 1
                            ' A count of 0 means the product code is missing in that location. The
                            ' mapping cannot be created there, so the user is pointed to product
                            ' replication and the loop moves on.
                            Dim existenciaProducto As Integer = ConsultarServicio.VerificarExistenciaProducto(id_cliente_ws, tbxCodProducto.Text.Trim(), localidadesActivasSeleccion.localidadesSeleccionadas(m).Item("localidad"))
                            If existenciaProducto = 0 Then
                                MsgBox("Este producto no exista en la localización " & localidadesActivasSeleccion.localidadesSeleccionadas(m).Item("localidad") & ". Puede crearlo desde el tab Generalidades, haciendo click en el boton Replicar en otra ubicación", MsgBoxStyle.Information)
                            Else
                                ' Only the Existe column of the first row of the first table is
                                ' read; "0" means this product/supplier mapping is absent at that
                                ' location.
                                Dim existeHomologacion As Object = ConsultarServicio.VerificarExistenciaHomologacion(id_cliente_ws, tbxCodProducto.Text.Trim(), tbxCodProductoProveedor.Text.Trim(),
                                                                                                                    CBTipoIdentificacionHomologacion.SelectedValue, tbxIdentificacionHomologacion.Text, tbxProveedorHomologacion.Text,
                                                                                                                    localidadesActivasSeleccion.localidadesSeleccionadas(m).Item("localidad"), Usuario, ZonaHoraria).Tables(0).Rows(0).Item("Existe")
                                If existeHomologacion = "0" Then
                                    ' Id "0" is passed for every target location. The internal
                                    ' code and both product names are trimmed, while the supplier
                                    ' identification and supplier name are sent as typed.
                                    Dim resultado = ConsultarServicio.ProcesarHomologacionProducto(id_cliente_ws, localidadesActivasSeleccion.localidadesSeleccionadas(m).Item("localidad"), "0",
                                                                                                                                tbxIdentificacionHomologacion.Text, CBTipoIdentificacionHomologacion.SelectedValue, tbxProveedorHomologacion.Text,
                                                                                                                                tbxCodProductoProveedor.Text.Trim(), tbxNombreProdProveedor.Text.Trim(),
                                                                                                                                tbxNombreProdInterno.Text.Trim(), tbxCodProducto.Text.Trim(), Usuario, ZonaHoraria)
                                    If resultado = False Then
                                        MsgBox("ERROR: No se pudo replicar la homologación en la localización: " & localidadesActivasSeleccion.localidadesSeleccionadas(m).Item("localidad") & ". Favor comunicarse con el area de Tecnología", MsgBoxStyle.Information, "Replicar homologación")
                                    Else
                                        MsgBox("Homologación replicada correctamente en la localización: " + localidadesActivasSeleccion.localidadesSeleccionadas(m).Item("localidad"), MsgBoxStyle.Information)
                                    End If
                                Else
                                    MsgBox("En la localización " & localidadesActivasSeleccion.localidadesSeleccionadas(m).Item("localidad") & " ya existe esta homologación de producto y proveedor.", MsgBoxStyle.Information, "Replicar homologación")
                                End If
                            End If

                        Next

                        ' Reached after every selected location has been processed, whatever each
                        ' one's individual outcome.
                        Return True
                    Catch ex As TimeoutException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " + "Problema con el TIEMPO de espera de la conexión. : timeProblem")
                        Me.Hide()
                        ProcesoServicioWCF.Abort()
                    Catch ex As ServiceModel.FaultException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " + "Problema con el Servidor Dase de Datos : StackTrace")
                        Me.Hide()
                        ProcesoServicioWCF.Abort()
                    Catch ex As ServiceModel.CommunicationException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " + "Problema comunicación : commProblem")
                        Me.Hide()
                        ProcesoServicioWCF.Abort()
                    End Try
                End If
            End If
        End If

        ' Reached when the user declines, nothing is selected, no other location exists, or a
        ' service error was caught above.
        Return True
    End Function
    ''' <summary>
    ''' Mirrors the main product name into the mapping tab's internal-name field.
    ''' </summary>
    Private Sub txtnombreP_TextChanged(sender As Object, e As EventArgs) Handles txtnombreP.TextChanged
        tbxNombreProdInterno.Text = txtnombreP.Text
    End Sub

    ''' <summary>
    ''' Uploads a product image for the selected store and location and shows it. Its returned
    ''' location is stored in lblRutaImagenTienda for btnProcesarTabTienda_Click to send.
    ''' ValidacionesTiendaVirtual must pass first, so a store has to be chosen.
    ''' </summary>
    Private Sub btnSubirImagenProducto_Click(sender As Object, e As EventArgs) Handles btnSubirImagenProducto.Click
        If ValidacionesTiendaVirtual() Then
            Dim ProcesoServicioWCF As FentabexToolsServiceClient
            ProcesoServicioWCF = FentabexToolsServiceClientInstance.Instancia
            Dim openFileUserOne As New OpenFileDialog
            Dim Fotografia As String = String.Empty

            With openFileUserOne
                .Filter = "Bitmap Image (.bmp)|*.bmp|" &
                    "Gif Image (.gif)|*.gif|" &
                    "JPEG Image (.jpeg)|*.jpeg|" &
                    "JPG Image (.jpg)|*.jpg|" &
                    "Png Image (.png)|*.png|" &
                    "Tiff Image (.tiff)|*.tiff|" &
                    "Wmf Image (.wmf)|*.wmf"

                ' FilterIndex is 1-based, so 4 preselects the JPG entry.
                .FilterIndex = 4
                .RestoreDirectory = True

                If .ShowDialog = DialogResult.OK Then
                    ' The blob name joins the store product name without spaces, the product code,
                    ' the location and the store with hyphens, then adds the file's extension. For
                    ' example, name "Pan Dulce", code "123", location "L1", store "7" and file
                    ' "a.png" give "PanDulce-123-L1-7.png".
                    Dim nombreFotoBoveda As String = txtNombreProductoTienda.Text.Replace(" ", "") + "-" + txtcodigoPro.Text + "-" + CBUbicacion.SelectedValue.ToString().Trim + "-" + cbxTiendaVirtual.SelectedValue.ToString().Trim() + System.IO.Path.GetExtension(openFileUserOne.FileName)
                    Fotografia = Utils.SaveBlob(openFileUserOne.FileName, nombreFotoBoveda, Path.GetExtension(openFileUserOne.FileName), id_cliente_ws.ToString)

                    ' An empty result from Utils.SaveBlob is treated as a failed upload; any other
                    ' result is used as a downloadable address for the preview.
                    If Fotografia <> String.Empty Then
                        MsgBox("Imagen cargada satisfactoriamente")
                        lblTextoLogo.Text = "Logo Cargado."
                        lblRutaImagenTienda.Text = Fotografia


                        Dim SavePath As String = Fotografia
                        Using webClient As New System.Net.WebClient
                        If SavePath <> "" Then
                            ' The image is downloaded back from the returned address rather than
                            ' read from the local file, so the preview shows what was stored.
                            Dim image As Bitmap = CType(System.Drawing.Image.FromStream(New IO.MemoryStream(webClient.DownloadData(SavePath))), Bitmap)
                            imagenProductoTiendaVirtual.SizeMode = PictureBoxSizeMode.StretchImage
                            imagenProductoTiendaVirtual.Image = image
                        End If
                        End Using
                    Else
                        MsgBox("No se pudo cargar la imagen, intente de nuevo o comunícate con el soporte técnico Fentabex +506 5550 0100")
                    End If

                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Reloads the store tab with the data of the newly selected store.
    ''' </summary>
    Private Sub cbxTiendaVirtual_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxTiendaVirtual.SelectedIndexChanged
        CargarTabTiendaVirtual(cbxTiendaVirtual.SelectedValue.ToString())
    End Sub

    ''' <summary>
    ''' Saves the store tab for the current product, location and store in one service call. The
    ''' display flag is sent as "1" or "0", and the image as whatever lblRutaImagenTienda holds.
    ''' Only the exact reply "Transacción Exitosa DB" counts as success; any other reply shows an
    ''' error and closes the form.
    ''' </summary>
    Private Sub btnProcesarTabTienda_Click(sender As Object, e As EventArgs) Handles btnProcesarTabTienda.Click
        Dim ProcesoServicioWCF As FentabexToolsServiceClient
        ProcesoServicioWCF = FentabexToolsServiceClientInstance.Instancia
        Try
            If ValidacionesTiendaVirtual() Then
                If FentabexToolsServiceClientInstance.Instancia.ProcesoProductosPVTiendaVirtualFentabex(id_cliente_ws, cbxTiendaVirtual.SelectedValue, CBUbicacion.SelectedValue, txtcodigoPro.Text, txtNombreProductoTienda.Text,
                                                                              tbxDescripcionTiendaVirtual.Text, tbxPrecioEnTienda.Text, tbxPrecioPromocion.Text, tbxPorcentajeDescuentoTienda.Text,
                                                                              IIf(chkMostrarProductoEnTiendaVirtual.Checked, "1", "0"), lblRutaImagenTienda.Text, Usuario, ZonaHoraria) <> "Transacción Exitosa DB" Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else
                    MsgBox("Procesado correctamente")
                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " + "Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ProcesoServicioWCF.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " + "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ProcesoServicioWCF.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " + "Problema comunicación : commProblem")
            Me.Hide()
            ProcesoServicioWCF.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Requires a selected store and fills blank price, promotion and discount boxes with 0, so the
    ''' save sends numeric text. It changes those boxes even when called only before an image
    ''' upload.
    ''' </summary>
    Private Function ValidacionesTiendaVirtual() As Boolean
        If cbxTiendaVirtual.SelectedValue = "" Then
            MsgBox("Debe seleccionar una tienda virtual")
            Return False
        Else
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
        End If

    End Function

    ''' <summary>
    ''' Accepts keys for a price with at most two decimals, and Backspace (code 8) always passes.
    ''' The loop scans the whole current text: from the dot on, Digit counts the dot and each
    ''' character after it. Once two characters follow the dot, every other key is refused wherever
    ''' the caret is. For "5.2", Digit reaches 2, so one more digit is accepted; for "5.25" it
    ''' reaches 3 and further keys are blocked.
    ''' </summary>
    Private Sub tbxPrecioEnTienda_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxPrecioEnTienda.KeyPress
        If (Convert.ToInt16(e.KeyChar).ToString()) = 8 Then
            e.Handled = False
            Return
        Else
            Dim [Decimal] As Boolean = False
            Dim Digit As Integer = 0
            For x As Integer = 0 To tbxPrecioEnTienda.Text.Length - 1
                If tbxPrecioEnTienda.Text.Chars(x) = "." Then
                    [Decimal] = True
                End If
                If [Decimal] = True Then
                    Digit += 1
                    If Digit - 1 >= 2 Then
                        e.Handled = True
                        Return
                    End If
                End If
            Next
            ' The character code is turned into a string and compared numerically through
            ' late-bound conversion; 48 to 57 are the digits 0 through 9.
            If (Convert.ToInt16(e.KeyChar).ToString()) >= 48 Then
                If (Convert.ToInt16(e.KeyChar).ToString()) <= 57 Then
                    e.Handled = False
                    Return
                End If
            End If
            ' A dot (46) is accepted only when the text has none yet; anything not matched above
            ' is suppressed.
            If (Convert.ToInt16(e.KeyChar).ToString()) = 46 Then
                e.Handled = If([Decimal], True, False)
                Return
            End If

            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same two-decimal key filter as the store price box, applied to the promotional price box.
    ''' </summary>
    Private Sub tbxPrecioPromocion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxPrecioPromocion.KeyPress
        If (Convert.ToInt16(e.KeyChar).ToString()) = 8 Then
            e.Handled = False
            Return
        Else
            Dim [Decimal] As Boolean = False
            Dim Digit As Integer = 0
            For x As Integer = 0 To tbxPrecioPromocion.Text.Length - 1
                If tbxPrecioPromocion.Text.Chars(x) = "." Then
                    [Decimal] = True
                End If
                If [Decimal] = True Then
                    Digit += 1
                    If Digit - 1 >= 2 Then
                        e.Handled = True
                        Return
                    End If
                End If
            Next
            If (Convert.ToInt16(e.KeyChar).ToString()) >= 48 Then
                If (Convert.ToInt16(e.KeyChar).ToString()) <= 57 Then
                    e.Handled = False
                    Return
                End If
            End If
            If (Convert.ToInt16(e.KeyChar).ToString()) = 46 Then
                e.Handled = If([Decimal], True, False)
                Return
            End If

            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same two-decimal key filter, applied to the discount percentage box.
    ''' </summary>
    Private Sub tbxPorcentajeDescuentoTienda_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxPorcentajeDescuentoTienda.KeyPress
        If (Convert.ToInt16(e.KeyChar).ToString()) = 8 Then
            e.Handled = False
            Return
        Else
            Dim [Decimal] As Boolean = False
            Dim Digit As Integer = 0
            For x As Integer = 0 To tbxPorcentajeDescuentoTienda.Text.Length - 1
                If tbxPorcentajeDescuentoTienda.Text.Chars(x) = "." Then
                    [Decimal] = True
                End If
                If [Decimal] = True Then
                    Digit += 1
                    If Digit - 1 >= 2 Then
                        e.Handled = True
                        Return
                    End If
                End If
            Next
            If (Convert.ToInt16(e.KeyChar).ToString()) >= 48 Then
                If (Convert.ToInt16(e.KeyChar).ToString()) <= 57 Then
                    e.Handled = False
                    Return
                End If
            End If
            If (Convert.ToInt16(e.KeyChar).ToString()) = 46 Then
                e.Handled = If([Decimal], True, False)
                Return
            End If

            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the promotional price whenever a key is released in the store price box,
    ''' overwriting anything typed into the promotion box. A blank price or discount becomes "0",
    ''' and a lone "." counts as 0. The total discount is this box's percentage plus the sum from
    ''' ObtenerDescuentos: price 1000, discount 10 and sum 5 give 1000 − 1000×15/100 = 850. The
    ''' promotion text then goes through ObtenerPrecioConImpuestos and is shown with two decimals in
    ''' lblPrecioTiendaConIVA.
    ''' </summary>
    Private Sub tbxPrecioEnTienda_KeyUp(sender As Object, e As KeyEventArgs) Handles tbxPrecioEnTienda.KeyUp

        If tbxPrecioEnTienda.Text = "" Then
            tbxPrecioEnTienda.Text = "0"
            ' Moving the caret to the end after inserting "0" makes the next digit land after it,
            ' so typing "7" reads "07", which converts to 7.
            tbxPrecioEnTienda.SelectionStart = tbxPrecioEnTienda.Text.Length
        End If
        If tbxPorcentajeDescuentoTienda.Text = "" Then
            tbxPorcentajeDescuentoTienda.Text = "0"
        End If

        ' A lone "." is special-cased because CDec cannot convert it to a number.
        Dim precioEnTienda As Decimal = If(tbxPrecioEnTienda.Text = ".", 0D, CDec(tbxPrecioEnTienda.Text))
        Dim porcentajeDescuento As Decimal = If(tbxPorcentajeDescuentoTienda.Text = ".", 0D, CDec(tbxPorcentajeDescuentoTienda.Text))
        Dim sumatoriaDescuentos As String = ObtenerDescuentos()
        ' ObtenerDescuentos returns text that this addition converts to a number, so it must hold
        ' a numeric value.
        Dim descuentos As Double = porcentajeDescuento + sumatoriaDescuentos

        Dim precioTienda As Double = Convert.ToDouble(precioEnTienda) - (Convert.ToDouble(precioEnTienda) *
                                     descuentos / 100)

        tbxPrecioPromocion.Text = precioTienda
        Dim precioTiendaIVA As String = CDec(ObtenerPrecioConImpuestos(tbxPrecioPromocion.Text)).ToString("N2")
        lblPrecioTiendaConIVA.Text = precioTiendaIVA
    End Sub
    ''' <summary>
    ''' Same recomputation, triggered from the discount box; only the caret fix-up differs, applying
    ''' here to the discount box after it is reset to "0".
    ''' </summary>
    Private Sub tbxPorcentajeDescuentoTienda_KeyUp(sender As Object, e As KeyEventArgs) Handles tbxPorcentajeDescuentoTienda.KeyUp

        If tbxPrecioEnTienda.Text = "" Then
            tbxPrecioEnTienda.Text = "0"
        End If
        If tbxPorcentajeDescuentoTienda.Text = "" Then
            tbxPorcentajeDescuentoTienda.Text = "0"
            tbxPorcentajeDescuentoTienda.SelectionStart = tbxPorcentajeDescuentoTienda.Text.Length
        End If

        Dim precioEnTienda As Decimal = If(tbxPrecioEnTienda.Text = ".", 0D, CDec(tbxPrecioEnTienda.Text))
        Dim porcentajeDescuento As Decimal = If(tbxPorcentajeDescuentoTienda.Text = ".", 0D, CDec(tbxPorcentajeDescuentoTienda.Text))
        Dim sumatoriaDescuentos As String = ObtenerDescuentos()
        Dim descuentos As Double = porcentajeDescuento + sumatoriaDescuentos

        Dim precioTienda As Double = Convert.ToDouble(precioEnTienda) - (Convert.ToDouble(precioEnTienda) *
                                     descuentos / 100)

        tbxPrecioPromocion.Text = precioTienda
        Dim precioTiendaIVA As String = CDec(ObtenerPrecioConImpuestos(tbxPrecioPromocion.Text)).ToString("N2")
        lblPrecioTiendaConIVA.Text = precioTiendaIVA
    End Sub

    ''' <summary>
    ''' Opens the Cabys code search seeded with the product name. After the dialog closes, it copies
    ''' back the chosen code, description, tax and category table.
    ''' </summary>
    Private Sub btnBuscarCodigosCabys_Click(sender As Object, e As EventArgs) Handles btnBuscarCodigosCabys.Click

        Dim buscador As New frmCodigosCabysBusqueda
        buscador.busqueda = txtnombreP.Text
        buscador.ShowDialog()

        tbxCodigoCabys.Text = buscador.valueCodigoCabys
        tbxDescripcionCodigoCabys.Text = buscador.valueDescripcion
        tbxIVACodigoCabys.Text = buscador.valueImpuesto

        dgvCategoriasCodigoCabys.DataSource = buscador.valueCategoriasSeleccionada

    End Sub

End Class
