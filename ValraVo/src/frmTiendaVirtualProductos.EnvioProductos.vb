' Moves products between the PV side and the virtual store chosen in cbxTiendaDestino, acting on
' the rows ticked in the checkProductoTienda column of DGVProductosTienda. The product buttons
' delete rows, push them to the store, edit a single one, or import store rows into PV. Each of
' these handlers checks ValidarCombos and asks for confirmation, then walks the grid rows and
' reads named cells into calls on the object from FentabexToolsServiceClientInstance.Instancia.
' Most failures only add the product name to one MensajeError string, so the loop carries on, and
' the grid is reloaded afterwards through TraerProductosTiendaVirtual,
' TraerProductosReservadosOSincronizados, RecargarGrillaPVoTienda or btnRecargarTodo_Click. Only
' the delete handler checks DatosCargadosDesdeTienda to pick its column names; the others read
' fixed names and so expect the grid to hold the matching layout. A KeyPress handler limits
' tbxCantidadTienda to digits.
Partial Public Class frmTiendaVirtualProductos
    Inherits System.Windows.Forms.Form

    '--ESTRUCTURAS DE DATAGRIDVIEW --'

    Private Sub btnEliminarProductos_Click(sender As Object, e As EventArgs) Handles btnEliminarProductos.Click
        ' Deletes every ticked row through one of two service calls. The choice depends on whether
        ' the grid was last loaded from the store or from PV's reserved or synchronized products.
        ' A call that returns False only appends that product's name to MensajeError, and the loop
        ' moves on to the next row.
        If Me.ValidarCombos Then
            ' Only Yes goes on; No and Cancel both fall through the If and do nothing.
            Dim result = MsgBox("Este proceso eliminará todos los productos seleccionados de la tienda virtual elegida ¿Desea continuar?", MsgBoxStyle.YesNoCancel, "Eliminación de productos de la tienda")
            If result = MsgBoxResult.Yes Then
                ' A True DatosCargadosDesdeTienda means the grid holds store columns such as
                ' codigo_producto and id_producto_tienda, so the store-side delete is used, with
                ' the shop name taken from cbxTiendaDestino.Text.
                If CBool(DatosCargadosDesdeTienda) Then
                    Dim WSW = FentabexToolsServiceClientInstance.Instancia
                    Dim MensajeError As String
                    MensajeError = ""
                    For Each row As DataGridViewRow In Me.DGVProductosTienda.Rows
                        ' CBool of a check cell whose Value is Nothing gives False, so a row whose
                        ' box was never touched is skipped.
                        If CBool(DirectCast(row.Cells("checkProductoTienda"), DataGridViewCheckBoxCell).Value) Then
                            ' The store delete is keyed by client, store name, the product code
                            ' and the store's own product id; only a False return counts as a
                            ' failure here.
                            If Not WSW.TiendaVirtualEliminarProductos(id_cliente_ws, cbxTiendaDestino.Text, row.Cells("codigo_producto").Value, row.Cells("id_producto_tienda").Value) Then
                                MensajeError = MensajeError & String.Format("El producto {0} no se pudo eliminar. ", row.Cells("nombre").Value)
                            End If
                        End If
                    Next
                    'Traer de nuevo las productos 
                    Me.TraerProductosTiendaVirtual()
                    ' The grid is reloaded before any error is shown, so the remaining rows are
                    ' already visible behind the message. An empty MensajeError means every ticked
                    ' row succeeded, and no box appears in that case.
                    If MensajeError = "" Then
                    Else
                        MsgBox(MensajeError, MsgBoxStyle.Critical, "Error al intentar eliminar algunos productos.")
                    End If

                Else
                    ' Otherwise the grid holds PV-side rows, so the reserved-product delete is
                    ' used. It identifies the product by its origin code, the virtual and origin
                    ' location names and the virtual product id, and it is stamped with Usuario
                    ' and ZonaHoraria.
                    Dim WSW = FentabexToolsServiceClientInstance.Instancia
                    Dim MensajeError As String
                    MensajeError = ""
                    For Each row As DataGridViewRow In Me.DGVProductosTienda.Rows
                        If CBool(DirectCast(row.Cells("checkProductoTienda"), DataGridViewCheckBoxCell).Value) Then
                            ' Convert.ToInt32 gives 0 for a Nothing cell value, while text that is
                            ' not an integer throws, which leaves the loop and skips the reload
                            ' below.
                            If Not WSW.TiendaVirtualEliminarProductosReservados(id_cliente_ws, row.Cells("codigo_producto_origen").Value, row.Cells("nom_localizacion_virtual").Value, row.Cells("nom_localizacion_origen").Value, Convert.ToInt32(row.Cells("id_producto_virtual").Value), Usuario, ZonaHoraria) Then
                                MensajeError = MensajeError & String.Format("El producto {0} no se pudo eliminar. ", row.Cells("nombre").Value)
                            End If
                        End If
                    Next
                    'Traer de nuevo las productos 
                    Me.TraerProductosReservadosOSincronizados()
                    ' Same reporting as the store branch: first the reload, then one critical box
                    ' listing every product that failed.
                    If MensajeError = "" Then
                    Else
                        MsgBox(MensajeError, MsgBoxStyle.Critical, "Error al intentar eliminar algunos productos.")
                    End If
                End If

            End If
        End If
    End Sub
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
    End Sub
    ''' <summary>
    ''' Edits exactly one ticked product. Its cells are copied into a DatosProductoTienda and some
    ''' fields are opened in frmTiendaVirtualProductosOtrosDatos. On Yes the result is pushed to the
    ''' store, on No it is saved only through ProcesoTiendaVirtualProductos, and on Cancel the
    ''' handler leaves without saving or reloading.
    ''' </summary>
    Private Sub btnEditarOtrosDatos_Click(sender As Object, e As EventArgs) Handles btnEditarOtrosDatos.Click
        If Me.ValidarCombos Then
            'La cantidad será igual a 1
            If TotalCheckedCheckBoxesProductosTienda = 1 Then
                ' This code runs only when TotalCheckedCheckBoxesProductosTienda is exactly 1, so
                ' the loop finds a single ticked row and ends with Exit For; zero or several ticks
                ' lead to the message further down instead.
                Dim WSW = FentabexToolsServiceClientInstance.Instancia
                Dim MensajeError As String
                MensajeError = ""
                For Each row As DataGridViewRow In Me.DGVProductosTienda.Rows
                    If CBool(DirectCast(row.Cells("checkProductoTienda"), DataGridViewCheckBoxCell).Value) Then
                        Dim producto As New DatosProductoTienda

                        ' Cells are read by name from PV-side columns such as
                        ' codigo_producto_origen and id_producto_virtual; a name that is missing
                        ' from the current grid layout throws.
                        producto.id = row.Cells("id").Value
                        producto.id_cliente_ws = VariablesLocales.id_cliente_ws
                        producto.nom_localizacion_virtual = cbxTiendaDestino.Text
                        producto.nombre = row.Cells("nombre").Value
                        producto.codigo_producto_origen = row.Cells("codigo_producto_origen").Value
                        producto.id_producto_virtual = Convert.ToInt32(row.Cells("id_producto_virtual").Value)
                        producto.descripcion = row.Cells("descripcion").Value
                        producto.descripcion_corta = row.Cells("descripcion_corta").Value
                        ' A Nothing or empty price cell leaves the field as Nothing; otherwise
                        ' Convert.ToDecimal parses the text with the current culture, so "30"
                        ' becomes 30. The same pattern repeats for the other prices and the
                        ' exchange rate.
                        If String.IsNullOrEmpty(row.Cells("precio_tienda_virtual").Value) Then
                            producto.precio_tienda_virtual = Nothing : Else : producto.precio_tienda_virtual = Convert.ToDecimal(row.Cells("precio_tienda_virtual").Value) : End If
                        If String.IsNullOrEmpty(row.Cells("precio_tienda_rebajado").Value) Then
                            producto.precio_tienda_rebajado = Nothing : Else : producto.precio_tienda_rebajado = Convert.ToDecimal(row.Cells("precio_tienda_rebajado").Value) : End If
                        If String.IsNullOrEmpty(row.Cells("precio_origen").Value) Then
                            producto.precio_origen = Nothing : Else : producto.precio_origen = Convert.ToDecimal(row.Cells("precio_origen").Value) : End If
                        If String.IsNullOrEmpty(row.Cells("precio_origen_rebajado").Value) Then
                            producto.precio_origen_rebajado = Nothing : Else : producto.precio_origen_rebajado = Convert.ToDecimal(row.Cells("precio_origen_rebajado").Value) : End If
                        If String.IsNullOrEmpty(row.Cells("tipo_cambio_aplicado").Value) Then
                            producto.tipo_cambio_aplicado = Nothing : Else : producto.tipo_cambio_aplicado = Convert.ToDecimal(row.Cells("tipo_cambio_aplicado").Value) : End If
                        producto.imagen_url = row.Cells("imagen_url").Value
                        producto.id_imagen_virtual = row.Cells("id_imagen_virtual").Value
                        producto.visibilidad = Convert.ToInt32(row.Cells("visibilidad").Value)
                        producto.gestionarstock = Convert.ToInt32(row.Cells("gestionarstock").Value)
                        producto.cantidad = row.Cells("cantidad").Value
                        producto.enstock = Convert.ToInt32(row.Cells("enstock").Value)
                        producto.codigo_categoria_origen = row.Cells("codigo_categoria_origen").Value
                        producto.tipo_producto = row.Cells("tipo_producto").Value
                        producto.nom_localizacion_origen = Convert.ToString(row.Cells("nom_localizacion_origen").Value)
                        producto.Usuario = VariablesLocales.Usuario
                        producto.ZonaHoraria = VariablesLocales.ZonaHoraria

                        ' Only the fields copied both in and out of frm can change. Id, origin
                        ' price, exchange rate and both currencies are passed in but never read
                        ' back.
                        Dim frm As New frmTiendaVirtualProductosOtrosDatos
                        frm.Id = producto.id
                        'Transferir los datos que necesite aqui
                        frm.precioRebajado = producto.precio_tienda_rebajado
                        frm.descripcion = producto.descripcion
                        frm.descripcionCorta = producto.descripcion_corta
                        frm.enStock = producto.enstock
                        frm.visibilidad = producto.visibilidad
                        frm.gestionarStock = producto.gestionarstock
                        frm.urlImagen = producto.imagen_url
                        frm.precioOrigen = producto.precio_origen
                        frm.precio = producto.precio_tienda_virtual
                        frm.tipoCambio = producto.tipo_cambio_aplicado
                        frm.monedaPV = VariablesLocales.MonedaGlobal
                        frm.monedaTienda = MonedaTiendaSeleccionada
                        ' ShowDialog blocks until the form closes. Its DialogResult is not
                        ' checked, so whatever values frm holds on close are copied back into
                        ' producto.
                        frm.ShowDialog()
                        'Asignando valores luego de editarlos
                        producto.precio_tienda_virtual = frm.precio
                        producto.precio_tienda_rebajado = frm.precioRebajado
                        producto.descripcion = frm.descripcion
                        producto.descripcion_corta = frm.descripcionCorta
                        producto.enstock = frm.enStock
                        producto.visibilidad = frm.visibilidad
                        producto.gestionarstock = frm.gestionarStock
                        producto.imagen_url = frm.urlImagen
                        ' frm is disposed only after all of its properties have been read back.
                        frm.Dispose()

                        ' Yes, No and Cancel lead to three different outcomes here, whereas the
                        ' other handlers act only on Yes.
                        Dim result = MsgBox("Se sincronizará los datos modificados con la tienda virtual elegida ¿Desea continuar?", MsgBoxStyle.YesNoCancel, "Sincronizar parámetros productos con la tienda")
                        If result = MsgBoxResult.Yes Then
                            ' UrlImagenAnterior is taken after the values were copied back from
                            ' the dialog, so it holds the same URL that is sent to the store call
                            ' just below.
                            Dim UrlImagenAnterior = producto.imagen_url
                            If Not WSW.TiendaVirtualAgregarEditarProducto(producto.id, producto.id_cliente_ws, producto.nom_localizacion_virtual, producto.nombre, producto.codigo_producto_origen, producto.id_producto_virtual, producto.descripcion, producto.descripcion_corta, producto.precio_tienda_virtual, producto.precio_tienda_rebajado, producto.precio_origen, producto.precio_origen_rebajado, producto.tipo_cambio_aplicado, producto.imagen_url, producto.id_imagen_virtual, producto.visibilidad,
                           producto.gestionarstock, producto.cantidad, producto.enstock, producto.codigo_categoria_origen, producto.tipo_producto, producto.nom_localizacion_origen, producto.Usuario, producto.ZonaHoraria) Then
                                MensajeError = MensajeError & String.Format("El producto {0} no se pudo sincronizar con la tienda. ", row.Cells("nombre").Value)
                            Else
                                ' Success overwrites MensajeError outright; with only one product
                                ' there is no earlier text to keep.
                                MensajeError = "Procesado correctamente"
                                ' The blob is deleted, by URL and client id as text, only after
                                ' TiendaVirtualAgregarEditarProducto returned True; on a failure
                                ' it is left in place.
                                Utils.DeleteImageFromBlob(UrlImagenAnterior, id_cliente_ws.ToString)
                            End If
                        ElseIf result = MsgBoxResult.No Then
                            ' No saves the edits through ProcesoTiendaVirtualProductos with False
                            ' as its seventh argument, while the import handler passes True. Only
                            ' the exact text "Transacción Exitosa DB" counts as success; any other
                            ' return is a failure.
                            If WSW.ProcesoTiendaVirtualProductos(producto.id, id_cliente_ws, producto.codigo_producto_origen, producto.nom_localizacion_virtual, producto.nom_localizacion_origen, producto.cantidad, False, producto.id_producto_virtual, producto.precio_tienda_virtual, producto.precio_tienda_rebajado, producto.precio_origen, producto.precio_origen_rebajado, producto.tipo_cambio_aplicado, producto.imagen_url, producto.id_imagen_virtual, producto.nombre, producto.descripcion, producto.descripcion_corta, producto.codigo_categoria_origen, producto.visibilidad, producto.gestionarstock, producto.enstock, producto.tipo_producto, producto.Usuario, producto.ZonaHoraria) = "Transacción Exitosa DB" Then
                                MensajeError = "Procesado correctamente"
                            Else
                                MensajeError = MensajeError & String.Format("El producto {0} no se pudo editar.", producto.nombre)
                            End If
                        ElseIf result = MsgBoxResult.Cancel Then
                            MsgBox("Operación cancelada")
                            ' Cancel leaves before the result box and the reload, so nothing is
                            ' saved and the grid keeps its current state.
                            Exit Sub
                        End If
                        ' The box shows either "Procesado correctamente" or the failure text, then
                        ' RecargarGrillaPVoTienda reloads the grid using this click's sender and
                        ' e.
                        MsgBox(MensajeError)
                        Me.RecargarGrillaPVoTienda(sender, e)
                        ' Stops after the one ticked row, so the remaining rows are not scanned.
                        Exit For

                    End If
                Next

            Else
                MsgBox("Para Editar los parámetros debe seleccionar 1 (solo) producto de la grilla.", MsgBoxStyle.OkOnly, "Editar Parámetros")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Pushes every ticked PV-side row to the store through TiendaVirtualAgregarEditarProducto.
    ''' Unlike the edit handler, it builds the arguments straight from the cells rather than through
    ''' a DatosProductoTienda. Afterwards it reloads the grid with
    ''' TraerProductosReservadosOSincronizados.
    ''' </summary>
    Private Sub btnEnviarProductosTienda_Click(sender As Object, e As EventArgs) Handles btnEnviarProductosTienda.Click
        If Me.ValidarCombos Then
            Dim result = MsgBox("Este proceso sincronizará todos los productos seleccionados en la tienda virtual elegida ¿Desea continuar?", MsgBoxStyle.YesNoCancel, "Sincronizar productos con la tienda")
            If result = MsgBoxResult.Yes Then
                Dim WSW = FentabexToolsServiceClientInstance.Instancia
                Dim MensajeError As String
                MensajeError = ""
                For Each row As DataGridViewRow In Me.DGVProductosTienda.Rows
                    If CBool(DirectCast(row.Cells("checkProductoTienda"), DataGridViewCheckBoxCell).Value) Then
                        ' The same URL is passed to the shop call, and its blob is deleted
                        ' afterwards only when the call succeeded. The blob must not be needed
                        ' once the call returns.
                        Dim UrlImagenAnterior = row.Cells("imagen_url").Value
                        ' Every price, the exchange rate and the cantidad go through Convert
                        ' directly. A Nothing cell value therefore becomes 0 and empty text
                        ' throws, whereas the edit handler turns an empty price into Nothing.
                        If Not WSW.TiendaVirtualAgregarEditarProducto(row.Cells("id").Value, id_cliente_ws, cbxTiendaDestino.Text, row.Cells("nombre").Value, row.Cells("codigo_producto_origen").Value, Convert.ToInt32(row.Cells("id_producto_virtual").Value), row.Cells("descripcion").Value, row.Cells("descripcion_corta").Value, Convert.ToDecimal(row.Cells("precio_tienda_virtual").Value), Convert.ToDecimal(row.Cells("precio_tienda_rebajado").Value), Convert.ToDecimal(row.Cells("precio_origen").Value), Convert.ToDecimal(row.Cells("precio_origen_rebajado").Value), Convert.ToDecimal(row.Cells("tipo_cambio_aplicado").Value), row.Cells("imagen_url").Value, row.Cells("id_imagen_virtual").Value, Convert.ToInt32(row.Cells("visibilidad").Value),
                       Convert.ToInt32(row.Cells("gestionarstock").Value), Convert.ToInt32(row.Cells("cantidad").Value), Convert.ToInt32(row.Cells("enstock").Value), row.Cells("codigo_categoria_origen").Value, row.Cells("tipo_producto").Value, Convert.ToString(row.Cells("nom_localizacion_origen").Value), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria) Then
                            MensajeError = MensajeError & String.Format("El producto {0} no se pudo sincronizar con la tienda. ", row.Cells("nombre").Value)
                        Else
                            ' A row's blob is deleted only when its call returned True; a failed
                            ' row keeps its image.
                            Utils.DeleteImageFromBlob(UrlImagenAnterior, id_cliente_ws.ToString)
                        End If
                    End If
                Next
                ' The grid is reloaded before the summary whatever the outcome, so failed rows
                ' still show their old state.
                Me.TraerProductosReservadosOSincronizados()
                If MensajeError = "" Then
                Else
                    MsgBox(MensajeError, MsgBoxStyle.Critical, "Error al intentar eliminar algunos productos.")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Imports ticked store rows into PV. The store's settings and one exchange rate are read once
    ''' per click. Each row's store prices are then converted to origin prices with that rate, and
    ''' the product is recorded through ProcesoTiendaVirtualProductos with True as its seventh
    ''' argument.
    ''' </summary>
    Private Sub btnGuardarProductosDesdeTienda_Click(sender As Object, e As EventArgs) Handles btnGuardarProductosDesdeTienda.Click
        'Antes de elegir una tienda destino valida que se haya seleccionado previamente una asociada a un cliente 
        Dim result = MsgBox("Este proceso guardará una copia en PV de los productos de la Tienda para su posterior sincronización con los productos de PV. ¿Desea continuar?", MsgBoxStyle.YesNoCancel, "Guardar productos de la tienda")
        ' Here the confirmation comes before ValidarCombos, so the user answers the question
        ' before the selections are checked.
        If result = MsgBoxResult.Yes Then
            If Me.ValidarCombos Then

                'GUARDAR PRODUCTOS DESDE TIENDA A LA BASE DE PV
                If Me.TotalCheckedCheckBoxesProductosTienda > 0 Then
                    Dim WSW = FentabexToolsServiceClientInstance.Instancia
                    ' Only the first row of the first table is read for the store settings; an
                    ' empty result throws at this point, before any product is processed.
                    Dim datosTienda = WSW.SelectDatosTiendaVirtualPorNombreVirtual(VariablesLocales.id_cliente_ws, Me.cbxTiendaDestino.Text)
                    Dim precio_final_con_impuestos As Boolean = datosTienda.Tables(0).Rows(0)("is_precio_final_con_impuestos").ToString()
                    ' MonedaTiendaSeleccionada is a form field, so this store currency is also
                    ' what the edit handler later passes to frm.monedaTienda.
                    Me.MonedaTiendaSeleccionada = datosTienda.Tables(0).Rows(0)("id_moneda").ToString
                    ' One rate is fetched for the local, global and store currencies and reused
                    ' for every row in this click.
                    Dim TipoCambio_Local_Store = WSW.ObtenerTipoCambioPorMonedaLocalGlobalReferencia(VariablesLocales.id_cliente_ws, VariablesLocales.MonedaLocal, VariablesLocales.MonedaGlobal, MonedaTiendaSeleccionada)

                    Dim MensajeError As String = ""

                    For Each row As DataGridViewRow In DGVProductosTienda.Rows
                        'nombre, sku, id_productovirtual, descripcion corta y descripciçon y demas data
                        If CBool(DirectCast(row.Cells("checkProductoTienda"), DataGridViewCheckBoxCell).Value) Then

                            Dim producto As New DatosProductoTienda

                            producto.id = row.Cells("id").Value
                            producto.id_cliente_ws = VariablesLocales.id_cliente_ws
                            producto.nom_localizacion_virtual = Me.cbxTiendaDestino.Text
                            producto.nombre = row.Cells("nombre").Value
                            ' Store columns feed the PV fields: codigo_producto becomes
                            ' codigo_producto_origen and id_producto_tienda becomes
                            ' id_producto_virtual.
                            producto.codigo_producto_origen = row.Cells("codigo_producto").Value
                            producto.id_producto_virtual = Convert.ToInt32(row.Cells("id_producto_tienda").Value)
                            producto.descripcion = row.Cells("descripcion").Value
                            producto.descripcion_corta = row.Cells("descripcion_corta").Value
                            ' The cell Value is compared with "" as text, so a Nothing value also
                            ' counts as empty and leaves the price as Nothing.
                            If row.Cells("precio_venta").Value = "" Then
                                producto.precio_tienda_virtual = Nothing : Else : producto.precio_tienda_virtual = Convert.ToDecimal(row.Cells("precio_venta").Value) : End If
                            If row.Cells("precio_venta_rebajado").Value = "" Then
                                producto.precio_tienda_rebajado = Nothing : Else : producto.precio_tienda_rebajado = Convert.ToDecimal(row.Cells("precio_venta_rebajado").Value) : End If
                            ' The origin price is the store price divided by
                            ' TipoCambio_Local_Store, formatted with N2 and parsed back, which
                            ' rounds it to two decimals: 100 / 3.7 = 27.027… gives 27.03.
                            producto.precio_origen = CDec(CDec(producto.precio_tienda_virtual / TipoCambio_Local_Store).ToString("N2"))
                            producto.precio_origen_rebajado = CDec(CDec(producto.precio_tienda_rebajado / TipoCambio_Local_Store).ToString("N2"))
                            producto.tipo_cambio_aplicado = TipoCambio_Local_Store
                            producto.imagen_url = row.Cells("imagen_url").Value
                            ' IIf evaluates both branches before choosing; an empty
                            ' id_imagen_virtual cell becomes Nothing.
                            producto.id_imagen_virtual = IIf(row.Cells("id_imagen_virtual").Value = "", Nothing, row.Cells("id_imagen_virtual").Value)
                            producto.visibilidad = row.Cells("visibilidad").Value
                            producto.gestionarstock = row.Cells("gestionarstock").Value
                            ' cantidad falls back to 0 for DBNull or empty text. IsDBNull is
                            ' checked first, and OrElse skips the text comparison for a DBNull
                            ' value.
                            producto.cantidad = IIf(IsDBNull(row.Cells("cantidad").Value) OrElse row.Cells("cantidad").Value = "", 0, row.Cells("cantidad").Value)
                            producto.enstock = row.Cells("enstock").Value
                            producto.codigo_categoria_origen = row.Cells("codigo_categoria_origen").Value
                            producto.tipo_producto = row.Cells("tipo_producto").Value
                            ' The origin location comes from cbxLocalizacion rather than from a
                            ' cell, so every imported row gets the location that is currently
                            ' selected.
                            producto.nom_localizacion_origen = Me.cbxLocalizacion.Text
                            producto.Usuario = VariablesLocales.Usuario
                            producto.ZonaHoraria = VariablesLocales.ZonaHoraria

                            ' Only the exact text "Transacción Exitosa DB" counts as saved; any
                            ' other return adds the product name to MensajeError.
                            If WSW.ProcesoTiendaVirtualProductos(producto.id, VariablesLocales.id_cliente_ws, producto.codigo_producto_origen, producto.nom_localizacion_virtual, producto.nom_localizacion_origen, producto.cantidad, True, producto.id_producto_virtual, producto.precio_tienda_virtual, producto.precio_tienda_rebajado, producto.precio_origen, producto.precio_origen_rebajado, producto.tipo_cambio_aplicado, producto.imagen_url, producto.id_imagen_virtual, producto.nombre, producto.descripcion, producto.descripcion_corta, producto.codigo_categoria_origen, producto.visibilidad, producto.gestionarstock, producto.enstock, producto.tipo_producto, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria) <> "Transacción Exitosa DB" Then
                                MensajeError = MensajeError & String.Format("El producto {0} no se pudo guardar en PV. ", row.Cells("nombre").Value)
                            End If
                        End If
                    Next
                    If MensajeError = "" Then
                        MsgBox("Se han guardado los productos seleccionados.", MsgBoxStyle.OkOnly, "Guardar productos de la tienda")
                    Else
                        MsgBox(MensajeError, MsgBoxStyle.OkOnly, "Error al guardar productos de la tienda")
                    End If
                    ' btnRecargarTodo_Click is called directly with this click's arguments to
                    ' refresh everything after the summary box.
                    Me.btnRecargarTodo_Click(sender, e)
                Else
                    MsgBox("Para guardar los productos en PV debe seleccionar al menos 1 producto de la grilla.", MsgBoxStyle.OkOnly, "Guardar productos de la tienda")
                End If

            End If
        End If
    End Sub
    Private Sub tbxCantidadTienda_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxCantidadTienda.KeyPress
        ' Only backspace (code 8) and the digits 0 to 9 (codes 48 to 57) get through; every other
        ' key is marked as handled, so the text box ignores it.
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub


End Class
