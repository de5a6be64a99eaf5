Imports FontAwesome.Sharp
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Partial Public Class frmVerProductosESlocal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills txtTarifa with the rate of the selected tax from the local data service.
    ''' </summary>
    Private Sub traertarifasimpuestos()

        Dim WolktoolsClient As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()


        Try
            Dim FentabexTools As New AccesoLocalDB.FentabexToolsServiceLocal

            Dim dsimpuesto As New DataSet
            ' Only runs once the tax list has items. It reads the first row of the first table, so
            ' the query must return at least one rate for the selected tax.
            If drpImpuestos.Items.Count <> 0 Then
                Dim impuesto As String

                impuesto = drpImpuestos.SelectedValue

                dsimpuesto = FentabexTools.SelecttarifasImpuestos(impuesto.ToString)

                txtTarifa.Text = dsimpuesto.Tables(0).Rows(0).Item("tarifa").ToString


            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' On a WCF timeout, fault or communication error the form is hidden, not closed, and
            ' the service client is aborted.
            Me.Hide()
            WolktoolsClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WolktoolsClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WolktoolsClient.Abort()
        End Try
    End Sub

    Private Sub drpImpuestos_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles drpImpuestos.SelectionChangeCommitted
        traertarifasimpuestos()
    End Sub

    Private Sub txtPrecioCompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrecioCompra.KeyPress
        ' Esta instruccion valida cuando el usuario pulsa la tecla ( Delete, BackSpace ) para que el evento la acepte, de lo contrario no le permitira eliminar los caracteres.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Return
        End If

        Dim valida As Boolean = False
        Dim contador As Integer = 0
        ' The count starts at the first dot and includes it, so "1.2345" gives 5 and a digit is
        ' still accepted, while "1.23456" gives 6 and blocks the key. That allows at most 5
        ' decimals. The count covers the whole text, not the caret position, so once the limit is
        ' hit only backspace gets through.
        For i As Integer = 0 To txtPrecioCompra.Text.Length - 1
            If txtPrecioCompra.Text(i) = "."c Then
                valida = True
            End If
            If valida Then
                contador += 1
                If contador > 5 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next

        ' Luego de aceptarle borrar con la instruccion anterior, valida para que solamente pueda escribir caraceres del " 0 al 9 " , y tambien el punto para los decimales.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
            e.Handled = False
            ' Abajo de esta instruccion, se valida el punto " . " para aceptar o no, si el textbox ya contiene uno, le estamos diciendo que no lo acepte.
        ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
            ' valida is True once the text already holds a dot, which rejects a second dot.
            e.Handled = valida
            ' En la siguiente instruccion le estamos diciendo que cualquier otra tecla pulsada por el usuario le asigne el e.handled = true lo que significa que no sera aceptada , de lo contrario tambien aceptaria letras.
        Else
            ' Control keys other than backspace, such as Ctrl+V, are rejected here as well.
            e.Handled = True
        End If
    End Sub

    Private Sub txtexistenciaActual_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtexistenciaActual.KeyPress
        ' Esta instruccion valida cuando el usuario pulsa la tecla ( Delete, BackSpace ) para que el evento la acepte, de lo contrario no le permitira eliminar los caracteres.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Return
        End If

        Dim valida As Boolean = False
        Dim contador As Integer = 0
        ' Same count with a limit of 2: "1.2" gives 2 and still takes a digit, and "1.23" gives 3
        ' and blocks every key except backspace. That allows at most 2 decimals.
        For i As Integer = 0 To txtexistenciaActual.Text.Length - 1
            If txtexistenciaActual.Text(i) = "."c Then
                valida = True
            End If
            If valida Then
                contador += 1
                If contador > 2 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next

        ' Luego de aceptarle borrar con la instruccion anterior, valida para que solamente pueda escribir caraceres del " 0 al 9 " , y tambien el punto para los decimales.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
            e.Handled = False
            ' Abajo de esta instruccion, se valida el punto " . " para aceptar o no, si el textbox ya contiene uno, le estamos diciendo que no lo acepte.
        ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = valida
            ' En la siguiente instruccion le estamos diciendo que cualquier otra tecla pulsada por el usuario le asigne el e.handled = true lo que significa que no sera aceptada , de lo contrario tambien aceptaria letras.
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCantMinima_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantMinima.KeyPress
        ' Esta instruccion valida cuando el usuario pulsa la tecla ( Delete, BackSpace ) para que el evento la acepte, de lo contrario no le permitira eliminar los caracteres.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Return
        End If

        Dim valida As Boolean = False
        Dim contador As Integer = 0
        ' Same count as the stock field, so at most 2 decimals.
        For i As Integer = 0 To txtCantMinima.Text.Length - 1
            If txtCantMinima.Text(i) = "."c Then
                valida = True
            End If
            If valida Then
                contador += 1
                If contador > 2 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next

        ' Luego de aceptarle borrar con la instruccion anterior, valida para que solamente pueda escribir caraceres del " 0 al 9 " , y tambien el punto para los decimales.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
            e.Handled = False
            ' Abajo de esta instruccion, se valida el punto " . " para aceptar o no, si el textbox ya contiene uno, le estamos diciendo que no lo acepte.
        ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = valida
            ' En la siguiente instruccion le estamos diciendo que cualquier otra tecla pulsada por el usuario le asigne el e.handled = true lo que significa que no sera aceptada , de lo contrario tambien aceptaria letras.
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtUnidadReponer_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUnidadReponer.KeyPress
        ' Esta instruccion valida cuando el usuario pulsa la tecla ( Delete, BackSpace ) para que el evento la acepte, de lo contrario no le permitira eliminar los caracteres.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Return
        End If

        Dim valida As Boolean = False
        Dim contador As Integer = 0
        ' Same count as the stock field, so at most 2 decimals.
        For i As Integer = 0 To txtUnidadReponer.Text.Length - 1
            If txtUnidadReponer.Text(i) = "."c Then
                valida = True
            End If
            If valida Then
                contador += 1
                If contador > 2 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next

        ' Luego de aceptarle borrar con la instruccion anterior, valida para que solamente pueda escribir caraceres del " 0 al 9 " , y tambien el punto para los decimales.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
            e.Handled = False
            ' Abajo de esta instruccion, se valida el punto " . " para aceptar o no, si el textbox ya contiene uno, le estamos diciendo que no lo acepte.
        ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = valida
            ' En la siguiente instruccion le estamos diciendo que cualquier otra tecla pulsada por el usuario le asigne el e.handled = true lo que significa que no sera aceptada , de lo contrario tambien aceptaria letras.
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txttarifadescuento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txttarifadescuento.KeyPress
        ' Esta instruccion valida cuando el usuario pulsa la tecla ( Delete, BackSpace ) para que el evento la acepte, de lo contrario no le permitira eliminar los caracteres.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Return
        End If

        Dim valida As Boolean = False
        Dim contador As Integer = 0
        ' Same count as the stock field, so at most 2 decimals.
        For i As Integer = 0 To txttarifadescuento.Text.Length - 1
            If txttarifadescuento.Text(i) = "."c Then
                valida = True
            End If
            If valida Then
                contador += 1
                If contador > 2 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next

        ' Luego de aceptarle borrar con la instruccion anterior, valida para que solamente pueda escribir caraceres del " 0 al 9 " , y tambien el punto para los decimales.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
            e.Handled = False
            ' Abajo de esta instruccion, se valida el punto " . " para aceptar o no, si el textbox ya contiene uno, le estamos diciendo que no lo acepte.
        ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = valida
            ' En la siguiente instruccion le estamos diciendo que cualquier otra tecla pulsada por el usuario le asigne el e.handled = true lo que significa que no sera aceptada , de lo contrario tambien aceptaria letras.
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtutilidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtutilidad.KeyPress
        ' Esta instruccion valida cuando el usuario pulsa la tecla ( Delete, BackSpace ) para que el evento la acepte, de lo contrario no le permitira eliminar los caracteres.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Return
        End If

        Dim valida As Boolean = False
        Dim contador As Integer = 0
        ' Same count as the purchase price, so at most 5 decimals.
        For i As Integer = 0 To txtutilidad.Text.Length - 1
            If txtutilidad.Text(i) = "."c Then
                valida = True
            End If
            If valida Then
                contador += 1
                If contador > 5 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next

        ' Luego de aceptarle borrar con la instruccion anterior, valida para que solamente pueda escribir caraceres del " 0 al 9 " , y tambien el punto para los decimales.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
            e.Handled = False
            ' Abajo de esta instruccion, se valida el punto " . " para aceptar o no, si el textbox ya contiene uno, le estamos diciendo que no lo acepte.
        ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = valida
            ' En la siguiente instruccion le estamos diciendo que cualquier otra tecla pulsada por el usuario le asigne el e.handled = true lo que significa que no sera aceptada , de lo contrario tambien aceptaria letras.
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub ValidarCampos()

        ' Every failed check overwrites RspuestaValidacion, so only the last failing check is
        ' shown. Checks lower in this method therefore take priority, and the product code wins
        ' over all others.
        validacion = True
        RspuestaValidacion = ""


        If Trim(txtPrecioCompra.Text = "") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un precio para el producto en el TAB de Precios"
        End If

        If Trim(txtUnidadReponer.Text = "") Then
            validacion = False
            RspuestaValidacion = "Indica la cantidad a reponer del producto, cuando NO tengas existencia"
        End If

        If Trim(txtCantMinima.Text = "") Then
            validacion = False
            RspuestaValidacion = "Indica la cantidad minima del producto"
        End If

        If Trim(txtexistenciaActual.Text = "") Then
            validacion = False
            RspuestaValidacion = "Indica la existencia actual del producto"
        End If

        If IsNothing(CBMedidaInternaPro.SelectedValue) OrElse Trim(CBMedidaInternaPro.SelectedValue.ToString = "") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Unidad de medida para el producto : Si no tienes Unidad de medida, debes CREAR el respectivo en el Aréa de PROVEEDORES"
        End If

        ' The tax-authority unit of measure counts as missing when its selected value is 0, not
        ' when it is empty.
        If Trim(CBUnidadMedida.SelectedValue.ToString = 0) Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Unidad de medida para el producto : Hacienda"
        End If


        If Not IsNothing(CBTipoPro.SelectedValue) Then
            ' A product of type MERCANCIA must not use a unit of measure listed in
            ' UnidadesMedidaComoServicios.
            If Trim(CBTipoPro.SelectedValue.ToString.ToUpper() = "MERCANCIA") AndAlso UnidadesMedidaComoServicios.Contains(CBUnidadMedida.SelectedValue) Then
                validacion = False
                RspuestaValidacion = "La unidad de medida seleccionada no puede ser Mercancia"
            End If
        End If


        ' The reverse rule: a SERVICIO product must use a unit from UnidadesMedidaComoServicios.
        If Not IsNothing(CBTipoPro.SelectedValue) AndAlso Trim(CBTipoPro.SelectedValue.ToString.ToUpper() = "SERVICIO") AndAlso
            Not UnidadesMedidaComoServicios.Contains(CBUnidadMedida.SelectedValue) Then
            validacion = False
            RspuestaValidacion = "La unidad de medida seleccionada debe ser un Servicio"
        End If

        If IsNothing(CBUbicacion.SelectedValue) OrElse Trim(CBUbicacion.SelectedValue.ToString = "") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Ubicación para el producto : Si no tienes Localizaciones, debes CREAR la respectiva en el Aréa de PROVEEDORES"
        End If

        If IsNothing(CBCategoria.SelectedValue) OrElse Trim(CBCategoria.SelectedValue.ToString = "") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Categoria para el producto : Si no tienes Categorias, debes CREAR la respectiva en el Aréa de PROVEEDORES"
        End If

        If IsNothing(drpProveedores.SelectedValue) OrElse Trim(drpProveedores.SelectedValue.ToString = "") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un Proveedor para él producto : Si no tienes proveedores, debes CREAR el respectivo en el Aréa de PROVEEDORES"
        End If

        If Trim(cbtipoCodigo.SelectedValue.ToString = "") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un Tipo de Código para el producto : Hacienda"
        End If

        If Trim(txtnombreP.Text = "") Then
            validacion = False
            RspuestaValidacion = "El Nombre es requerido"
        End If

        If Trim(txtcodigoPro.Text = "") Then
            validacion = False
            RspuestaValidacion = "El Código del Producto es requerido"
        End If
    End Sub

    ''' <summary>
    ''' This handler serves both process buttons, so either one saves the same data.
    ''' </summary>
    Private Sub btnprocesarProGener_Click(sender As Object, e As EventArgs) Handles btnprocesarProGener.Click, btnprocesarProGenerP.Click
        Dim WolktoolsClient As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()

        Try
            Dim FentabexTools As New AccesoLocalDB.FentabexToolsServiceLocal

            ValidarCampos()

            If validacion = False Then
                MsgBox(RspuestaValidacion)
            Else

                ' The duplicate check runs only while creating a product. It keys on client, code
                ' and location, so the same code may exist in other locations.
                If frmEditar = False Then
                    If FentabexTools.VerificarExistenciaProducto(VariablesLocales.id_cliente_ws, txtcodigoPro.Text.Trim, CBUbicacion.SelectedValue) = 1 Then
                        MsgBox("Este código de producto ya existe en la localización actual y no puede crearse.")
                        Exit Sub
                    End If
                End If

                ' Stock is compared as text against the value loaded earlier. The difference is
                ' absolute: 10 before and 7.5 now gives 2.5.
                Dim Cambioexistencia As Boolean = Not ExistenciaAnterior = txtexistenciaActual.Text
                Dim cambioDifrencia As Decimal
                If Cambioexistencia Then
                    cambioDifrencia = Math.Abs(Decimal.Subtract(Decimal.Parse(ExistenciaAnterior), Decimal.Parse(txtexistenciaActual.Text)))
                End If

                ' This is True only when editing an existing product and the purchase price text
                ' differs from the last loaded or saved value.
                Dim cambioprecio As Boolean = Not PrecioCompraAnterior = txtPrecioCompra.Text And frmEditar = True


                If FentabexTools.ProcesoProductosPV(VariablesLocales.id_cliente_ws, txtcodigoPro.Text, txtnombreP.Text, cbtipoCodigo.SelectedValue,
                                                drpProveedores.SelectedValue, CBTipoPro.SelectedValue, CBCategoria.SelectedValue,
                                                CBUbicacion.SelectedValue,
                                                CBUnidadMedida.SelectedValue, CBMedidaInternaPro.SelectedValue,
                                                txttamanoPro.Text, txtexistenciaActual.Text,
                                                txtCantMinima.Text, txtUnidadReponer.Text, txtPrecioCompra.Text, txtutilidad.Text,
                                                txtprecioVenta.Text, txtPrecioVenta2.Text, txtPrecioVenta3.Text, ind_UltimoPrecioCompra.CheckState,
                                                txtdescripPro.Text, CkbIndActivoProducto.CheckState, ChkProductoCompuesto.CheckState,
                                                numDocumentoOrdenES, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria) = False Then
                    ' When the service reports failure, the form closes, so the entered data is
                    ' not kept.
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Close()
                    Exit Sub
                End If

                ' This keeps the next comparison against the price just saved, not the one first
                ' loaded.
                PrecioCompraAnterior = txtPrecioCompra.Text


                Tabimpuestos.Enabled = True
                TabdesPro.Enabled = True
                tabCodigoCabys.Enabled = True
                ' A product saved as composite cannot be unchecked afterwards.
                If ChkProductoCompuesto.Checked = True Then
                    ChkProductoCompuesto.Enabled = False
                End If

                ' Location and code identify the product for the duplicate check, so both are
                ' locked once the product exists.
                CBUbicacion.Enabled = False
                txtcodigoPro.Enabled = False
                ' From now on further clicks update this product and skip the duplicate check.
                frmEditar = True

                MsgBox("MENSAJE: Procesado Exitosamente")
            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WolktoolsClient.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this handler must stay above
            ' the CommunicationException one or it would never be reached. TimeoutException is
            ' separate, and any other exception type passes out of these handlers unhandled.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WolktoolsClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WolktoolsClient.Abort()
        End Try


    End Sub

    ''' <summary>
    ''' Loads the online-store tab for the product in tbxCodProducto at the selected location and
    ''' the given store.
    ''' </summary>
    Private Sub CargarTabTiendaVirtual(ByVal nom_localizacion_virtual As String)
        Dim WolktoolsClient As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()
        Try
            Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dataSet = New DataSet()
            dataSet = ws.SelectDatosTiendaVirtualFentabexParaProductoPV(VariablesLocales.id_cliente_ws, Me.CBUbicacion.SelectedValue, nom_localizacion_virtual, Me.tbxCodProducto.Text)
            ' The store list is bound only the first time. Later calls for another store keep the
            ' existing binding and selection.
            If Me.cbxTiendaVirtual.Items.Count = 0 Then
                ' ValueMember and DisplayMember are set before DataSource so the binding uses them
                ' from the start.
                Me.cbxTiendaVirtual.ValueMember = "nom_localizacion_virtual"
                Me.cbxTiendaVirtual.DisplayMember = "descripcion"
                Me.cbxTiendaVirtual.DataSource = dataSet.Tables(0)
            End If

            ' Table 1 holds the product's data for the chosen store, and only its first row is
            ' used.
            If dataSet.Tables(1).Rows.Count > 0 Then
                Me.tbxPrecioEnTienda.Text = dataSet.Tables(1).Rows(0)("precio_tienda").ToString
                Me.tbxPrecioPromocion.Text = dataSet.Tables(1).Rows(0)("precio_tienda_descuento").ToString
                Me.tbxPorcentajeDescuentoTienda.Text = dataSet.Tables(1).Rows(0)("porcentaje_descuento").ToString
                Me.lblPrecioTiendaConIVA.Text = dataSet.Tables(1).Rows(0)("precio_tienda_IVA").ToString
                Me.txtNombreProductoTienda.Text = dataSet.Tables(1).Rows(0)("nombre_producto").ToString

                Me.tbxDescripcionTiendaVirtual.Text = dataSet.Tables(1).Rows(0)("descripcion").ToString

                ' Visibility is stored as "1" for shown; any other value unchecks the box.
                Me.chkMostrarProductoEnTiendaVirtual.Checked = IIf(dataSet.Tables(1).Rows(0)("activo") = "1", True, False)
                Me.lblRutaImagenTienda.Text = dataSet.Tables(1).Rows(0)("url_imagen").ToString

                Dim url_logo As String = dataSet.Tables(1).Rows(0)("url_imagen").ToString
                Dim webClient As System.Net.WebClient = New System.Net.WebClient
                ' The image is downloaded synchronously, so the form waits for the transfer. This
                ' is skipped when no URL is stored.
                If url_logo <> "" Then
                    Try
                        Dim theBytes As Byte() = webClient.DownloadData(url_logo)
                        Dim streamImagen As System.IO.Stream = New System.IO.MemoryStream(theBytes)
                        Dim bmp As Bitmap
                        bmp = System.Drawing.Image.FromStream(streamImagen)
                        Me.imagenProductoTiendaVirtual.Image = bmp
                    Catch exWeb As System.Net.WebException
                        Me.imagenProductoTiendaVirtual.Image = Nothing
                    End Try
                Else
                    Me.imagenProductoTiendaVirtual.Image = Nothing
                End If

                ' The label reflects whether a URL is stored, not whether the download produced an
                ' image.
                If Me.lblRutaImagenTienda.Text = String.Empty Then
                    Me.lblTextoLogo.Text = "Sin Logo."
                Else
                    Me.lblTextoLogo.Text = "Logo Cargado."
                End If
            Else
                ' The product has no store data yet, so the fields get defaults: prices and
                ' discount 0, the product's own name, shown in the store and no image.
                Me.tbxPrecioEnTienda.Text = 0
                Me.tbxPrecioPromocion.Text = 0
                Me.tbxPorcentajeDescuentoTienda.Text = 0
                Me.txtNombreProductoTienda.Text = Me.txtnombreP.Text
                Me.chkMostrarProductoEnTiendaVirtual.Checked = True
                Me.imagenProductoTiendaVirtual.Image = Nothing
                Me.lblRutaImagenTienda.Text = ""
                Me.lblTextoLogo.Text = "Sin Logo."
            End If
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WolktoolsClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WolktoolsClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WolktoolsClient.Abort()
        End Try
    End Sub


End Class
