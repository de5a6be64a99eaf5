' Keeps the product form's inputs consistent and saves them through the WCF client returned by
' FentabexToolsServiceClientInstance.Instancia. Choosing a tax fills in its rate, and KeyPress
' handlers limit the numeric boxes to digits, Backspace and one dot, with at most five or two
' decimals. The save button runs ValidarCampos, then the stock and price side effects, then
' ProcesoProductosPV. The save path shares form-level state with the rest of the class: validacion
' and RspuestaValidacion from ValidarCampos, frmEditar for create versus edit, and
' ExistenciaAnterior and PrecioCompraAnterior as baselines for detecting changes. Every service
' call handles timeout, fault and communication errors the same way, by showing a message, hiding
' the form and aborting the client.
Imports System.ServiceModel
Imports System.Net
Imports System.Data.SqlClient
Imports System.IO
Imports System.Web.Script.Serialization

Partial Public Class frmVerProductosES
    Inherits System.Windows.Forms.Form

#Region "CODIGO PARA COLOCAR EL MENU EN LOS DIFERENTES TABS"
    'Función para cambiar los datos iniciales de las txt
    Private Sub traertarifasimpuestos()

        ' The client is taken before the Try so the Catch blocks can abort it. The call itself
        ' goes through a second variable taken from the same Instancia accessor, a pattern
        ' repeated by every service method here.
        Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim idcliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsimpuesto As DataSet = New DataSet

            ' An empty tax list skips the lookup and leaves txtTarifa unchanged. Otherwise the
            ' selected id is sent as text and only the tarifa column of the first row of the first
            ' table is used, so a result with no rows raises IndexOutOfRangeException, which none
            ' of the handlers below catch.
            If drpImpuestos.Items.Count <> 0 Then
                Dim idsimpuesto As String
                idsimpuesto = drpImpuestos.SelectedValue
                dsimpuesto = idcliente.SelecttarifasImpuestos(idsimpuesto.ToString)
                txtTarifa.Text = dsimpuesto.Tables(0).Rows(0).Item("tarifa").ToString
            End If

        Catch ex As TimeoutException
            ' Each handler reports the failure, hides the form and aborts the client; an aborted
            ' WCF client is in the Closed state and can't make further calls.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this handler must stay ahead
            ' of the CommunicationException one, or server faults would get the generic
            ' communication message.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for changes the user commits, not for SelectedValue set
    ''' in code, so filling drpImpuestos programmatically does not refresh txtTarifa by itself.
    ''' </summary>
    Private Sub drpImpuestos_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles drpImpuestos.SelectionChangeCommitted

        traertarifasimpuestos()

    End Sub


    Private Sub txtPrecioCompra_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrecioCompra.KeyPress

        ' Convert.ToInt16 on a Char yields its code, and Visual Basic compares the resulting
        ' string with the number numerically; code 8 is Backspace, which is always let through,
        ' even when the decimal limit is reached.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim encontrarPunto As Boolean = False
            Dim contadorDecimales As Integer = 0

            ' Counts characters from the first dot to the end, the dot included. Because
            ' Interlocked.Increment runs before contadorDecimales - 1 is read, Math.Min yields the
            ' count before incrementing. With '1.12345' the dot sees 0 and the digits see 1 to 5,
            ' so the key is refused; '1.1234' peaks at 4 and still takes a fifth decimal.
            For k As Integer = 0 To txtPrecioCompra.Text.Length - 1
                If txtPrecioCompra.Text(k) = "." Then
                    encontrarPunto = True
                End If
                If encontrarPunto = True Then
                    ' The limit applies to every key except Backspace, wherever the caret sits, so
                    ' once five decimals exist even a digit typed before the dot is refused.
                    If Math.Min(System.Threading.Interlocked.Increment(contadorDecimales), contadorDecimales - 1) >= 5 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            ' Digits, codes 48 to 57, pass. In this branch every code above 57 is refused, because
            ' 46 can't reach it; only the lower branch can accept the dot.
            If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                    e.Handled = False
                Else
                    If Convert.ToInt16(e.KeyChar).ToString = 46 Then

                        If encontrarPunto = True Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If

                    Else
                        e.Handled = True
                    End If
                End If
            Else
                ' A dot is accepted only while the current text holds none, so '35' takes a dot
                ' and '3.5' refuses a second one; every other code below 48 is refused.
                If Convert.ToInt16(e.KeyChar).ToString = 46 Then

                    If encontrarPunto = True Then
                        e.Handled = True
                    Else
                        e.Handled = False
                    End If

                Else
                    e.Handled = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same filtering as txtPrecioCompra_KeyPress, with a limit of two decimals. In '4.25' the dot,
    ''' '2' and '5' see counts 0, 1 and 2, so further keys are refused, while '4.2' still accepts
    ''' one more digit.
    ''' </summary>
    Private Sub txtexistenciaActual_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtexistenciaActual.KeyPress

        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim encontrarPunto As Boolean = False
            Dim contadorDecimales As Integer = 0

            For k As Integer = 0 To txtexistenciaActual.Text.Length - 1
                If txtexistenciaActual.Text(k) = "." Then
                    encontrarPunto = True
                End If
                If encontrarPunto = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(contadorDecimales), contadorDecimales - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                    e.Handled = False
                Else
                    If Convert.ToInt16(e.KeyChar).ToString = 46 Then

                        If encontrarPunto = True Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If

                    Else
                        e.Handled = True
                    End If
                End If
            Else
                If Convert.ToInt16(e.KeyChar).ToString = 46 Then

                    If encontrarPunto = True Then
                        e.Handled = True
                    Else
                        e.Handled = False
                    End If

                Else
                    e.Handled = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same two-decimal filter as txtexistenciaActual_KeyPress, applied to txtCantMinima.
    ''' </summary>
    Private Sub txtCantMinima_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantMinima.KeyPress

        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim encontrarPunto As Boolean = False
            Dim contadorDecimales As Integer = 0

            For k As Integer = 0 To txtCantMinima.Text.Length - 1
                If txtCantMinima.Text(k) = "." Then
                    encontrarPunto = True
                End If
                If encontrarPunto = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(contadorDecimales), contadorDecimales - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                    e.Handled = False
                Else
                    If Convert.ToInt16(e.KeyChar).ToString = 46 Then

                        If encontrarPunto = True Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If

                    Else
                        e.Handled = True
                    End If
                End If
            Else
                If Convert.ToInt16(e.KeyChar).ToString = 46 Then

                    If encontrarPunto = True Then
                        e.Handled = True
                    Else
                        e.Handled = False
                    End If

                Else
                    e.Handled = True
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Same two-decimal filter, applied to txtUnidadReponer.
    ''' </summary>
    Private Sub txtUnidadReponer_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUnidadReponer.KeyPress

        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim encontrarPunto As Boolean = False
            Dim contadorDecimales As Integer = 0

            For k As Integer = 0 To txtUnidadReponer.Text.Length - 1
                If txtUnidadReponer.Text(k) = "." Then
                    encontrarPunto = True
                End If
                If encontrarPunto = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(contadorDecimales), contadorDecimales - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                    e.Handled = False
                Else
                    If Convert.ToInt16(e.KeyChar).ToString = 46 Then

                        If encontrarPunto = True Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If

                    Else
                        e.Handled = True
                    End If
                End If
            Else
                If Convert.ToInt16(e.KeyChar).ToString = 46 Then

                    If encontrarPunto = True Then
                        e.Handled = True
                    Else
                        e.Handled = False
                    End If

                Else
                    e.Handled = True
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Same two-decimal filter, applied to txttarifadescuento.
    ''' </summary>
    Private Sub txttarifadescuento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txttarifadescuento.KeyPress

        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim encontrarPunto As Boolean = False
            Dim contadorDecimales As Integer = 0

            For k As Integer = 0 To txttarifadescuento.Text.Length - 1
                If txttarifadescuento.Text(k) = "." Then
                    encontrarPunto = True
                End If
                If encontrarPunto = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(contadorDecimales), contadorDecimales - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                    e.Handled = False
                Else
                    If Convert.ToInt16(e.KeyChar).ToString = 46 Then

                        If encontrarPunto = True Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If

                    Else
                        e.Handled = True
                    End If
                End If
            Else
                If Convert.ToInt16(e.KeyChar).ToString = 46 Then

                    If encontrarPunto = True Then
                        e.Handled = True
                    Else
                        e.Handled = False
                    End If

                Else
                    e.Handled = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same five-decimal filter as txtPrecioCompra_KeyPress, applied to txtutilidad.
    ''' </summary>
    Private Sub txtutilidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtutilidad.KeyPress

        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim encontrarPunto As Boolean = False
            Dim contadorDecimales As Integer = 0

            For k As Integer = 0 To txtutilidad.Text.Length - 1
                If txtutilidad.Text(k) = "." Then
                    encontrarPunto = True
                End If
                If encontrarPunto = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(contadorDecimales), contadorDecimales - 1) >= 5 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                    e.Handled = False
                Else
                    If Convert.ToInt16(e.KeyChar).ToString = 46 Then

                        If encontrarPunto = True Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If

                    Else
                        e.Handled = True
                    End If
                End If
            Else
                If Convert.ToInt16(e.KeyChar).ToString = 46 Then

                    If encontrarPunto = True Then
                        e.Handled = True
                    Else
                        e.Handled = False
                    End If

                Else
                    e.Handled = True
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sets the validacion flag and RspuestaValidacion message that btnprocesarProGener_Click reads
    ''' right after calling it. Every check runs and each failure overwrites the message, so the
    ''' user sees only the last failing check in order. With both name and code empty, the code
    ''' message wins; the price message appears only when it is the sole failure.
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""
        ' Trim wraps the comparison rather than the text, so the Boolean result is what gets
        ' trimmed, and a value made only of spaces counts as filled.
        If (Trim(txtPrecioCompra.Text = "")) = True Then
            validacion = False
            RspuestaValidacion = "Seleccionar un precio para el producto en el TAB de Precios"
        End If


        If (Trim(txtUnidadReponer.Text = "")) = True Then
            validacion = False
            RspuestaValidacion = "Indica la cantidad a reponer del producto, cuando NO tengas existencia"
        End If

        If (Trim(txtCantMinima.Text = "")) = True Then
            validacion = False
            RspuestaValidacion = "Indica la cantidad minima del producto"
        End If

        If (Trim(txtexistenciaActual.Text = "")) = True Then
            validacion = False
            RspuestaValidacion = "Indica la existencia actual del producto"
        End If

        ' The combo checks call SelectedValue.ToString, so each combo needs a selected value; a
        ' Nothing value throws NullReferenceException, which none of the caller's handlers catch.
        If (Trim(CBMedidaInternaPro.SelectedValue.ToString = "")) = True Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Unidad de medida para el producto : Si no tienes Unidad de medida, debes CREAR el respectivo en el Aréa de PROVEEDORES"
        End If

        ' The string form of the value is compared numerically with 0, so a selected value of 0
        ' counts as no choice.
        If (Trim(CBUnidadMedida.SelectedValue.ToString = 0)) = True Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Unidad de medida para el producto : Hacienda"
        End If

        ' Type and unit must agree. ToUpper makes the type match case-insensitive; a unit found in
        ' UnidadesMedidaComoServicios is refused for MERCANCIA and required for SERVICIO, and any
        ' other type skips both checks.
        If (Trim(CBTipoPro.SelectedValue.ToString.ToUpper = "MERCANCIA")) AndAlso UnidadesMedidaComoServicios.Contains(CBUnidadMedida.SelectedValue) Then
            validacion = False
            RspuestaValidacion = "La unidad de medida seleccionada no puede ser Mercancia"
        End If

        If (Trim(CBTipoPro.SelectedValue.ToString.ToUpper = "SERVICIO")) AndAlso UnidadesMedidaComoServicios.Contains(CBUnidadMedida.SelectedValue) = False Then
            validacion = False
            RspuestaValidacion = "La unidad de medida seleccionada debe ser un Servicio"
        End If

        If (Trim(CBUbicacion.SelectedValue.ToString = "")) = True Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Ubicación para el producto : Si no tienes Localizaciones, debes CREAR la respectiva en el Aréa de PROVEEDORES"
        End If

        If (Trim(CBCategoria.SelectedValue.ToString = "")) = True Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Categoria para el producto : Si no tienes Categorias, debes CREAR la respectiva en el Aréa de PROVEEDORES"
        End If

        If (Trim(drpProveedores.SelectedValue.ToString = "")) = True Then
            validacion = False
            RspuestaValidacion = "Seleccionar un Proveedor para él producto : Si no tienes proveedores, debes CREAR el respectivo en el Aréa de PROVEEDORES"
        End If

        If (Trim(cbtipoCodigo.SelectedValue.ToString = "")) = True Then
            validacion = False
            RspuestaValidacion = "Seleccionar un Tipo de Código para el producto : Hacienda"
        End If

        If (Trim(txtnombreP.Text = "")) = True Then
            validacion = False
            RspuestaValidacion = "El Nombre es requerido"
        End If


        If (Trim(txtcodigoPro.Text = "")) = True Then
            validacion = False
            RspuestaValidacion = "El Código del Producto es requerido"
        End If


    End Sub

    ''' <summary>
    ''' Both buttons share this handler. The steps run in a fixed order: validate, check for a
    ''' duplicate code when creating, record a stock movement, replicate a purchase price change,
    ''' then save. An early Exit Sub leaves nothing saved, but steps that already ran are not undone
    ''' here if the save fails.
    ''' </summary>
    Private Sub btnprocesarProGener_Click(sender As Object, e As EventArgs) Handles btnprocesarProGener.Click, btnprocesarProGenerP.Click

        Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim idcliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ValidarCampos()
            If validacion = False Then
                MsgBox(RspuestaValidacion)
                Exit Sub
            End If

            ' The duplicate check runs only for new products; the service returns 1 when the code
            ' already exists at the selected location.
            If Not frmEditar Then
                Dim existeProducto As Integer = idcliente.VerificarExistenciaProducto(id_cliente_ws, txtcodigoPro.Text.Trim(), CType(CBUbicacion.SelectedValue, String))
                If existeProducto = 1 Then
                    MsgBox("Este código de producto ya existe en la localización actual y no puede crearse.")
                    Exit Sub
                End If
            End If

            ' The stock text is compared as a string with ExistenciaAnterior, so '5' and '5.0'
            ' count as a change. Only the size of the change is passed: from '10' to '7.5' the
            ' amount is 2.5. A Nothing result from RegistrarOrdenEntradaSalida stops before the
            ' save.
            If ExistenciaAnterior <> txtexistenciaActual.Text Then
                Dim cantidad_diferencia As Decimal = Math.Abs(Decimal.Subtract(Decimal.Parse(ExistenciaAnterior), Decimal.Parse(txtexistenciaActual.Text)))
                If RegistrarOrdenEntradaSalida(frmEditar, CBUbicacion.SelectedValue, cantidad_diferencia) Is Nothing Then Exit Sub
            End If

            ' And evaluates both sides; price replication happens only in edit mode and always
            ' before the save call.
            If PrecioCompraAnterior <> txtPrecioCompra.Text And frmEditar Then
                ReplicarCambioPrecioLocalizaciones()
            End If

            ' Sends every field as it stands on the form, plus numDocumentoOrdenES, Usuario and
            ' ZonaHoraria; a False result closes the form.
            If (idcliente.ProcesoProductosPV(id_cliente_ws, txtcodigoPro.Text, txtnombreP.Text, cbtipoCodigo.SelectedValue, drpProveedores.SelectedValue, CBTipoPro.SelectedValue, CBCategoria.SelectedValue, CBUbicacion.SelectedValue, CBUnidadMedida.SelectedValue, CBMedidaInternaPro.SelectedValue, txttamanoPro.Text, txtexistenciaActual.Text, txtCantMinima.Text, txtUnidadReponer.Text, txtPrecioCompra.Text, txtutilidad.Text, txtprecioVenta.Text, txtPrecioVenta2.Text, txtPrecioVenta3.Text, ind_UltimoPrecioCompra.CheckState, txtdescripPro.Text, CkbIndActivoProducto.CheckState, ChkProductoCompuesto.CheckState, numDocumentoOrdenES, Usuario, ZonaHoraria) = False) Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                ' Moving the baseline after a successful save keeps a later click from replicating
                ' the same price change again.
                PrecioCompraAnterior = txtPrecioCompra.Text
                ' Copying to other locations runs only on the first save, because frmEditar is set
                ' True further down.
                If Not frmEditar Then
                    CrearProductoEnOtraslocalizaciones()
                End If

                Tabimpuestos.Enabled = True
                TabdesPro.Enabled = True
                tabTiendaVirtual.Enabled = True
                tabCodigoCabys.Enabled = True

                ' Once saved as compound, the checkbox is disabled so the flag can't be cleared
                ' from this form.
                If ChkProductoCompuesto.Checked Then
                    TabProductoCompuestoProductos.Enabled = True
                    ChkProductoCompuesto.Enabled = False
                End If

                ' Location and code are locked after saving, since the duplicate check and the
                ' history lookup below are keyed by them.
                CBUbicacion.Enabled = False
                txtcodigoPro.Enabled = False
                btnReplicarProductoEnOtraUbicacion.Visible = True

                CargarGridProductosHomologacion()
                CargarHistoricoCambioPrecioProducto(id_cliente_ws, txtcodigoPro.Text, CBUbicacion.SelectedValue)
                CargarTabTiendaVirtual("")

                ' Switching to edit mode makes the next click skip the duplicate check and the
                ' copy to other locations, and enables price replication.
                frmEditar = True
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Fills the virtual store tab from two tables: table 0 lists the stores, and the first row of
    ''' table 1 holds this product's store data. The product code is read from tbxCodProducto, not
    ''' txtcodigoPro.
    ''' </summary>
    Private Sub CargarTabTiendaVirtual(nom_localizacion_virtual As String)
        Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim idcliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim datosTienda As New DataSet
            datosTienda = idcliente.SelectDatosTiendaVirtualFentabexParaProductoPV(id_cliente_ws, CBUbicacion.SelectedValue, nom_localizacion_virtual, tbxCodProducto.Text)

            ' The store list is bound only while the combo is empty, so later calls with a store
            ' name don't rebind it and reset the user's selection.
            If cbxTiendaVirtual.Items.Count = 0 Then
                cbxTiendaVirtual.ValueMember = "nom_localizacion_virtual"
                cbxTiendaVirtual.DisplayMember = "descripcion"
                cbxTiendaVirtual.DataSource = datosTienda.Tables(0)
            End If

            If datosTienda.Tables(1).Rows.Count > 0 Then
                tbxPrecioEnTienda.Text = datosTienda.Tables(1).Rows(0).Item("precio_tienda").ToString()
                tbxPrecioPromocion.Text = datosTienda.Tables(1).Rows(0).Item("precio_tienda_descuento").ToString()
                tbxPorcentajeDescuentoTienda.Text = datosTienda.Tables(1).Rows(0).Item("porcentaje_descuento").ToString()
                lblPrecioTiendaConIVA.Text = datosTienda.Tables(1).Rows(0).Item("precio_tienda_IVA").ToString()
                txtNombreProductoTienda.Text = datosTienda.Tables(1).Rows(0).Item("nombre_producto").ToString()
                tbxDescripcionTiendaVirtual.Text = datosTienda.Tables(1).Rows(0).Item("descripcion").ToString()
                ' activo is compared with the text '1'; any other value leaves the checkbox
                ' cleared.
                chkMostrarProductoEnTiendaVirtual.Checked = IIf(datosTienda.Tables(1).Rows(0).Item("activo") = "1", True, False)
                lblRutaImagenTienda.Text = datosTienda.Tables(1).Rows(0).Item("url_imagen").ToString()

                Dim rutaImagen As String = datosTienda.Tables(1).Rows(0).Item("url_imagen").ToString()
                Dim wcImagen As New System.Net.WebClient()

                ' DownloadData blocks the form until the image arrives. With an empty URL the
                ' picture box is cleared.
                If rutaImagen <> "" Then
                    Try
                        ' Only WebException is caught around the download, so a failed request
                        ' clears the picture but leaves the URL in lblRutaImagenTienda.
                        Dim ImagenProductoTienda As Bitmap = Bitmap.FromStream(New MemoryStream(wcImagen.DownloadData(rutaImagen)))
                        imagenProductoTiendaVirtual.Image = ImagenProductoTienda
                    Catch ex As WebException
                        imagenProductoTiendaVirtual.Image = Nothing
                    End Try
                Else
                    imagenProductoTiendaVirtual.Image = Nothing
                End If

                ' The logo text follows the stored URL, not the download, so 'Logo Cargado.'
                ' appears even when the image could not be fetched.
                If lblRutaImagenTienda.Text = String.Empty Then
                    lblTextoLogo.Text = "Sin Logo."
                Else
                    lblTextoLogo.Text = "Logo Cargado."
                End If
            Else
                ' With no stored store data the tab shows defaults: zero prices, the main product
                ' name, the product shown in the store, and no image.
                tbxPrecioEnTienda.Text = 0
                tbxPrecioPromocion.Text = 0
                tbxPorcentajeDescuentoTienda.Text = 0
                txtNombreProductoTienda.Text = txtnombreP.Text
                chkMostrarProductoEnTiendaVirtual.Checked = True
                imagenProductoTiendaVirtual.Image = Nothing
                lblRutaImagenTienda.Text = ""
                lblTextoLogo.Text = "Sin Logo."
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub
#End Region

End Class
