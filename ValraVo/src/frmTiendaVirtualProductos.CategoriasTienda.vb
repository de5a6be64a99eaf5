' Moves products, categories and clients between the PV catalogue and the virtual store chosen in
' cbxTiendaDestino, calling the web service client returned by Instancia. Each batch handler asks
' for confirmation and then walks the checked rows of one grid. For each row it copies cell
' values, plus the cbxTiendaDestino and cbxLocalizacion texts, into a DatosProductoTienda or
' DatosCategoriaTienda object and calls the service once. A failed row does not stop the loop: its
' message is added to one string, which is shown in a single box after the affected grids are
' reloaded or just before. Saving a store product or category into PV takes two calls in order:
' the line is first stored as reserved, and only if that succeeds is PasarProductoReservadoAPV or
' PasarCategoriaReservadaAPV called.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Web.UI.WebControls
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ValraVo.WSwolkPV
Imports Newtonsoft.Json
Imports System.Web.UI
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab

Partial Public Class frmTiendaVirtualProductos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every checked row of DGVProductosTienda into PV. Each row is first written to the
    ''' store table as a reserved line through ProcesoTiendaVirtualProductos. Only when that call
    ''' returns the success text is PasarProductoReservadoAPV called. The reserved-product and
    ''' PV-product lists are reloaded afterwards.
    ''' </summary>
    Private Sub btnDevolverUnidad_Click(sender As Object, e As EventArgs) Handles btnDevolverUnidad.Click

        'SE TOMARAN LOS PRODUCTOS DE LA TIENDA PARA GUARDAR UNA COPIA EN PV
        '1. se pasarán los datos de la tienda a PV


        Select Case MsgBox("Este proceso guardar los productos reservados de la tienda en la lista de productos de PV. ¿Desea continuar?", vbYesNoCancel, "Guardar productos en PV")

            ' Only Yes runs the copy. Cancel shows a notice, and No returns quietly because its
            ' Case is empty.
            Case vbYes

                ' ValidarCombos is checked before any service call. When it fails, this handler
                ' leaves without a message of its own.
                If ValidarCombos() Then
                Else
                    Exit Sub
                End If


                ' With nothing checked, only the warning in the Else branch is shown, no service
                ' call is made and no grid is reloaded.
                If TotalCheckedCheckBoxesProductosTienda > 0 Then 'hay productos seleccionados

                    'tomar el id de la tienda para obtener si tiene o no el precio con impuestos etc
                    Dim wsPresta = FentabexToolsServiceClientInstance.Instancia
                    ' The store settings are fetched by store name, and row 0 of table 0 is read
                    ' directly. The service must therefore return at least one row for the name in
                    ' cbxTiendaDestino.
                    Dim DatosTiendaVirtual As DataSet = wsPresta.SelectDatosTiendaVirtualPorNombreVirtual(id_cliente_ws, cbxTiendaDestino.Text)

                    ' The column value is made into text and then converted to Boolean by Visual
                    ' Basic. True, False or a numeric text is accepted, and any other text raises
                    ' an InvalidCastException.
                    Dim incluye_impuestos As Boolean = DatosTiendaVirtual.Tables(0).Rows(0).Item("is_precio_final_con_impuestos").ToString

                    'obteniendo el tipo de cambio entre monedas
                    MonedaTiendaSeleccionada = DatosTiendaVirtual.Tables(0).Rows(0).Item("id_moneda").ToString

                    ' This must follow the line above, because MonedaTiendaSeleccionada, read from
                    ' the settings row, is passed as the third currency next to MonedaLocal and
                    ' MonedaGlobal.
                    Dim TiposDeCambioEntreMonedas = wsPresta.ObtenerTipoCambioPorMonedaLocalGlobalReferencia(id_cliente_ws, MonedaLocal, MonedaGlobal, MonedaTiendaSeleccionada)


                    'cargar los datos seleccionados y pasarlos a la tienda virtual como reservados. Luego se presentan los reservados.
                    Dim ProductosNoCargados As String
                    ' Starts empty, and each failed row adds one sentence. A non-empty value after
                    ' the loop is what makes the summary box appear.
                    ProductosNoCargados = ""


                    ' Rows are visited in grid order. The check cell is compared with True, so
                    ' unchecked rows are skipped.
                    For Each r As DataGridViewRow In DGVProductosTienda.Rows
                        If DirectCast(r.Cells("checkProductoTienda"), DataGridViewCheckBoxCell).Value = True Then

                            ' A new object is built for each row and carries the grid values into
                            ' both service calls. PasarProductoReservadoAPV later changes some of
                            ' its fields.
                            Dim productoNuevo As New DatosProductoTienda

                            ' CInt needs a numeric id cell. An empty or non-numeric cell raises a
                            ' conversion exception, and nothing in this handler catches it.
                            productoNuevo.id = CInt(r.Cells("id").Value)
                            productoNuevo.id_cliente_ws = id_cliente_ws
                            productoNuevo.nom_localizacion_virtual = cbxTiendaDestino.Text
                            productoNuevo.nombre = CStr(r.Cells("nombre_producto_tienda").Value)
                            productoNuevo.codigo_producto_origen = CStr(r.Cells("codigo_producto_origen").Value)
                            productoNuevo.id_producto_virtual = Convert.ToInt32(r.Cells("id_producto_virtual").Value)
                            productoNuevo.descripcion = CStr(r.Cells("descripcion").Value)
                            productoNuevo.descripcion_corta = CStr(r.Cells("descripcion_corta").Value)
                            ' An empty or Nothing price text is stored as 0 rather than converted.
                            ' Any other text must be a valid decimal: a blank
                            ' precio_tienda_virtual cell gives 0, while 12.50 gives 12.50.
                            If String.IsNullOrEmpty(CStr(r.Cells("precio_tienda_virtual").Value)) Then
                                productoNuevo.precio_tienda_virtual = 0
                            Else
                                productoNuevo.precio_tienda_virtual = Convert.ToDecimal(r.Cells("precio_tienda_virtual").Value)
                            End If
                            ' The discounted store price gets the same rule, with a blank cell
                            ' becoming 0.
                            If String.IsNullOrEmpty(CStr(r.Cells("precio_tienda_rebajado").Value)) Then
                                productoNuevo.precio_tienda_rebajado = 0
                            Else
                                productoNuevo.precio_tienda_rebajado = Convert.ToDecimal(r.Cells("precio_tienda_rebajado").Value)
                            End If

                            ' The origin price gets the same rule. The same holds for the
                            ' discounted origin price below.
                            If String.IsNullOrEmpty(CStr(r.Cells("precio_origen").Value)) Then
                                productoNuevo.precio_origen = 0
                            Else
                                productoNuevo.precio_origen = Convert.ToDecimal(r.Cells("precio_origen").Value)
                            End If

                            If String.IsNullOrEmpty(CStr(r.Cells("precio_origen_rebajado").Value)) Then
                                productoNuevo.precio_origen_rebajado = 0
                            Else
                                productoNuevo.precio_origen_rebajado = Convert.ToDecimal(r.Cells("precio_origen_rebajado").Value)
                            End If

                            ' The raw cell object is assigned with no explicit conversion, unlike
                            ' the price fields above.
                            productoNuevo.tipo_cambio_aplicado = r.Cells("tipo_cambio_aplicado").Value

                            productoNuevo.imagen_url = CStr(r.Cells("imagen_url").Value)
                            productoNuevo.id_imagen_virtual = CInt(r.Cells("id_imagen_virtual").Value)
                            productoNuevo.visibilidad = CBool(r.Cells("visibilidad").Value)
                            productoNuevo.gestionarstock = CBool(r.Cells("gestionarstock").Value)
                            ' A DBNull quantity becomes 0 through IIf. IIf evaluates both
                            ' branches, but here each branch is only a read of the cell.
                            productoNuevo.cantidad = IIf(IsDBNull(r.Cells("cantidad").Value), 0, r.Cells("cantidad").Value)
                            productoNuevo.enstock = CBool(r.Cells("enstock").Value)
                            productoNuevo.codigo_categoria_origen = CStr(r.Cells("codigo_categoria_origen").Value)
                            productoNuevo.tipo_producto = CStr(r.Cells("tipo_producto").Value)
                            ' The origin location comes from cbxLocalizacion and not from the row,
                            ' so every product in the batch is tied to the currently selected
                            ' location.
                            productoNuevo.nom_localizacion_origen = cbxLocalizacion.Text

                            'localizacion origen y moneda global

                            productoNuevo.Usuario = Usuario
                            ' Usuario and ZonaHoraria are stored on the object because
                            ' PasarProductoReservadoAPV sends the object's copies on its store
                            ' update. The call below passes the form values directly.
                            productoNuevo.ZonaHoraria = ZonaHoraria



                            ' This first call writes the store line with the grid quantity and
                            ' True in the position where PasarProductoReservadoAPV later passes
                            ' sincronizado. That later call targets the same id with cantidad 1.
                            Dim resultadoEnRes As String = wsPresta.ProcesoTiendaVirtualProductos(productoNuevo.id, id_cliente_ws, productoNuevo.codigo_producto_origen, productoNuevo.nom_localizacion_virtual,
                                                               productoNuevo.nom_localizacion_origen, productoNuevo.cantidad, True, productoNuevo.id_producto_virtual, productoNuevo.precio_tienda_virtual,
                                                               productoNuevo.precio_tienda_rebajado, productoNuevo.precio_origen, productoNuevo.precio_origen_rebajado, productoNuevo.tipo_cambio_aplicado,
                                                               productoNuevo.imagen_url, productoNuevo.id_imagen_virtual, productoNuevo.nombre, productoNuevo.descripcion, productoNuevo.descripcion_corta,
                                                               productoNuevo.codigo_categoria_origen, productoNuevo.visibilidad, productoNuevo.gestionarstock, productoNuevo.enstock, productoNuevo.tipo_producto,
                                                               Usuario, ZonaHoraria)

                            ' Success is detected only by an exact match with this text, accents
                            ' and case included. Any other returned string counts as a failed
                            ' reservation and skips the PV step.
                            If resultadoEnRes = "Transacción Exitosa DB" Then
                                'ahora, pasarlo a PV

                                If PasarProductoReservadoAPV(productoNuevo) = False Then
                                    ' A row that was reserved but failed the PV step gets a
                                    ' different message from one that failed the reservation in
                                    ' the Else branch, so the user can tell which call did not go
                                    ' through.
                                    ProductosNoCargados &= String.Format("El producto {0} no se pudo Guardar en PV.", productoNuevo.nombre)
                                End If
                            Else
                                ProductosNoCargados &= String.Format("El producto {0} no se pudo reservar.", productoNuevo.nombre)
                            End If

                        End If
                    Next

                    ' The summary comes once, after the loop, and rows that succeeded stay saved
                    ' even when others fail.
                    If ProductosNoCargados <> "" Then
                        MsgBox(ProductosNoCargados, MsgBoxStyle.OkOnly, "Guardar productos de la tienda")

                    End If

                    ' Both lists are reloaded whether or not any row failed, so the grids show
                    ' what the successful rows left behind.
                    TraerProductosReservadosOSincronizados()
                    CargarProductosPV()


                Else

                    MsgBox("Para guardar los productos en PV debe seleccionar al menos 1 producto de la grilla.", MsgBoxStyle.OkOnly, "Guardar productos de la tienda")

                End If


            Case vbCancel
                ' Cancel only informs the user; no service call has been made at this point.
                MsgBox("Operación cancelada")
            Case vbNo
        End Select

    End Sub


    ''' <summary>
    ''' Copies one reserved store product into the PV catalogue, then writes the changed code and
    ''' quantity back to the store line. Returns True only when both steps succeed. A failed
    ''' ValidarCombos exits without setting a result, so it returns the default False. It changes
    ''' codigo_producto_origen, cantidad, sincronizado and possibly codigo_categoria_origen on the
    ''' instance it receives.
    ''' </summary>
    Private Function PasarProductoReservadoAPV(ByVal nuevoProducto As DatosProductoTienda) As Boolean

        'rutina para pasar el producto de la tienda a PV primero hay que cambiar el codigo

        Dim ws = FentabexToolsServiceClientInstance.Instancia

        ' Only timeout, fault and communication exceptions are caught below. Each one shows a
        ' message, aborts ws and returns False, and any other exception reaches the calling click
        ' handler.
        Try

            ' A product without an origin code gets one built from its virtual id, so
            ' id_producto_virtual 57 gives TIENDAV-57. That code is then used for both the PV
            ' insert and the store update.
            If nuevoProducto.codigo_producto_origen = "" Then
                Dim codigoNuevo = "TIENDAV-" & nuevoProducto.id_producto_virtual.ToString
                nuevoProducto.codigo_producto_origen = codigoNuevo
            End If

            ' The PV call below does not receive cantidad. Only the rewritten store line carries
            ' this 1, whatever quantity the grid showed.
            nuevoProducto.cantidad = 1 'ya se pasó uno lo demás esta en la tienda virtual
            nuevoProducto.sincronizado = True

            ' The service calls below go through ws2, while the catch blocks abort ws.
            Dim ws2 = FentabexToolsServiceClientInstance.Instancia
            ' This check comes after the fields above were changed. An exit here therefore leaves
            ' the caller's object with the new code, quantity and sincronizado values.
            If ValidarCombos() Then
                'OK
            Else
                Exit Function
            End If

            'validando la categoria

            Dim categorias As New DataSet

            ' Active categories are requested with the product's category code as an argument. The
            ' loop below still checks each row's Codigo column itself.
            categorias = ws2.SelectListadoCategoriasActivas(id_cliente_ws, nuevoProducto.codigo_categoria_origen)
            Dim Existencia As Boolean = False

            ' A DataSet with no tables or no rows leaves Existencia False, which sends the product
            ' to the fallback category code.
            If categorias.Tables.Count > 0 AndAlso categorias.Tables(0).Rows.Count > 0 Then
                For Each row As DataRow In categorias.Tables(0).Rows
                    ' The match is an exact string comparison. The loop keeps running after a
                    ' match, which does not change the result.
                    If row("Codigo").ToString = nuevoProducto.codigo_categoria_origen Then
                        Existencia = True
                    End If
                Next
            End If

            ' Both the PV insert and the store update below receive this replaced category code.
            If Existencia = False Then
                nuevoProducto.codigo_categoria_origen = "CDF"
            End If


            ' The PV insert passes the store price in both price positions and fixed literals
            ' elsewhere. A tipo_producto of exactly Servicio selects 6, and any other value
            ' selects 85. A False result returns before the store line is touched.
            If ws2.ProcesoProductosPV(id_cliente_ws, nuevoProducto.codigo_producto_origen, nuevoProducto.nombre, "04", "0DF",
                nuevoProducto.tipo_producto, nuevoProducto.codigo_categoria_origen, nuevoProducto.nom_localizacion_origen, IIf(nuevoProducto.tipo_producto = "Servicio",
                "6", "85"), "DF", "", "1", "0", "0", nuevoProducto.precio_tienda_virtual, "0", nuevoProducto.precio_tienda_virtual,
                                           "0", "0", "0", nuevoProducto.descripcion, "1", "0", 0, Usuario, ZonaHoraria) = False Then

                PasarProductoReservadoAPV = False
                Exit Function

            Else
                'como paso a PV debe cambiar el codigo de la línea de la tienda virtual, basta con igualarlo, por un insert
                Dim resultadoTienda As String = ws2.ProcesoTiendaVirtualProductos(nuevoProducto.id, id_cliente_ws, nuevoProducto.codigo_producto_origen, nuevoProducto.nom_localizacion_virtual,
                                                               nuevoProducto.nom_localizacion_origen, nuevoProducto.cantidad, nuevoProducto.sincronizado, nuevoProducto.id_producto_virtual, nuevoProducto.precio_tienda_virtual,
                                                               nuevoProducto.precio_tienda_rebajado, nuevoProducto.precio_origen, nuevoProducto.precio_origen_rebajado, nuevoProducto.tipo_cambio_aplicado,
                                                               nuevoProducto.imagen_url, nuevoProducto.id_imagen_virtual, nuevoProducto.nombre, nuevoProducto.descripcion, nuevoProducto.descripcion_corta,
                                                               nuevoProducto.codigo_categoria_origen, nuevoProducto.visibilidad, nuevoProducto.gestionarstock, nuevoProducto.enstock, nuevoProducto.tipo_producto,
                                                               nuevoProducto.Usuario, nuevoProducto.ZonaHoraria)

                ' The store line is rewritten under the same id with the new code, cantidad 1 and
                ' sincronizado True. If this text does not match, the product is already in PV but
                ' the caller reports that it was not saved in PV.
                PasarProductoReservadoAPV = (resultadoTienda = "Transacción Exitosa DB")

            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly, Nothing)
            ' Abort drops the client's channel at once instead of closing it. This is how a WCF
            ' client is reset after a timeout, fault or communication exception.
            ws.Abort()
            PasarProductoReservadoAPV = False
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly, Nothing)
            ws.Abort()
            PasarProductoReservadoAPV = False
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly, Nothing)
            ws.Abort()
            PasarProductoReservadoAPV = False
        End Try

    End Function

    ''' <summary>
    ''' One handler serves three reload buttons. It runs the PV and store data load, then the
    ''' product search, in that order, and passes on the original sender and arguments.
    ''' </summary>
    Private Sub btnRecargarTodo_Click(sender As Object, e As EventArgs) Handles btnRecargarTodo.Click, btnRecargarCategorias.Click, btnRecargarClientes.Click

        btnCargarDatosPVTienda_Click(sender, e)
        btn_buscarprod_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Tab indexes 0, 1 and 2 map to the names stored in TabControlActual. Any other index leaves
    ''' the previous name in place.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            TabControlActual = "Productos"
        End If

        If TabControl1.SelectedIndex = 1 Then
            TabControlActual = "Categorias"
        End If

        If TabControl1.SelectedIndex = 2 Then
            TabControlActual = "Clientes"
        End If

    End Sub

    ''' <summary>
    ''' Deletes each checked store category through the service, using its origin code and virtual
    ''' id. It keeps going after a failure, reloads the store categories and then reports every
    ''' failed name at once.
    ''' </summary>
    Private Sub btnEliminarCategorias_Click(sender As Object, e As EventArgs) Handles btnEliminarCategorias.Click

        Select Case MsgBox("Este proceso eliminará todas las categorias seleccionadas de la tienda virtual elegida ¿Desea continuar?", vbYesNoCancel, "Eliminación de categorías de la tienda")

            ' No has an empty Case and Cancel has none, so both close the question without doing
            ' anything.
            Case vbYes

                'Logica para la eliminación de categorías

                Dim ws = FentabexToolsServiceClientInstance.Instancia
                Dim ErrorDeCategoriaAEliminar As String
                ErrorDeCategoriaAEliminar = ""

                For Each r As DataGridViewRow In DGVCategoriasTienda.Rows
                    If DirectCast(r.Cells("checkCategoriaTienda"), DataGridViewCheckBoxCell).Value = True Then

                        ' The cell values are passed as objects straight from the grid, looked up
                        ' by the column names Id Categoria Virtual and Nombre Categoria Tienda.
                        If ws.TiendaVirtualEliminarCategorias(id_cliente_ws, cbxTiendaDestino.Text, r.Cells("codigo_categoria_origen").Value, r.Cells("Id Categoria Virtual").Value) = False Then
                            ErrorDeCategoriaAEliminar += String.Format("La categoria {0} no se pudo eliminar. ", r.Cells("Nombre Categoria Tienda").Value)
                        End If

                    End If
                Next

                ' The store category list is reloaded before the error box, so the box appears
                ' over the refreshed list.
                TraerCategoriasTiendaVirtual()

                If ErrorDeCategoriaAEliminar <> "" Then
                    MsgBox(ErrorDeCategoriaAEliminar, MsgBoxStyle.Critical, "Error al intentar eliminar algunas categorías.")

                End If

            Case vbNo


        End Select

    End Sub

    ''' <summary>
    ''' Reserves each checked PV category for the store. It builds the object from
    ''' DGVCategoriasPadre with sincronizado False, sends it with ProcesoTiendaVirtualCategorias,
    ''' and then refreshes the reserved and PV category views.
    ''' </summary>
    Private Sub btnQuitarUnidadCategoria_Click(sender As Object, e As EventArgs) Handles btnQuitarUnidadCategoria.Click

        'debe traer todos los datos de la categoria seleccionada y estos se pasan a la grilla derecha
        Dim CategoriaAgreagada As String
        CategoriaAgreagada = ""


        ' With no category checked, the handler warns and exits before the service client is
        ' taken.
        If TotalCheckedCheckBoxesCategoriasPadre = 0 Then 'Valida contar los checkbox seleccionados
            MsgBox("Debe seleccionar al menos un categoria para reservar.", vbExclamation)
            Exit Sub
        End If

        Dim wsProducto = FentabexToolsServiceClientInstance.Instancia

        For Each r As DataGridViewRow In DGVCategoriasPadre.Rows
            If DirectCast(r.Cells("checkCategoriaPadre"), DataGridViewCheckBoxCell).Value = True Then


                With r

                    Dim codigoCategoriaTraer As String
                    ' The codigo cell must hold a value, because ToString on a Nothing cell raises
                    ' a NullReferenceException.
                    codigoCategoriaTraer = .Cells("codigo").Value.ToString


                    Dim nuevaCategoria As New DatosCategoriaTienda
                    nuevaCategoria.codigo_categoria_origen = codigoCategoriaTraer
                    nuevaCategoria.id_cliente_ws = id_cliente_ws
                    nuevaCategoria.nombre = .Cells("Categoria").Value.ToString
                    nuevaCategoria.nom_localizacion_origen = cbxLocalizacion.Text
                    nuevaCategoria.nom_localizacion_virtual = cbxTiendaDestino.Text
                    ' A new reservation starts unsynchronised, whereas
                    ' btnDevolverUnidadCategoria_Click sends True.
                    nuevaCategoria.sincronizado = False
                    nuevaCategoria.Usuario = Usuario
                    nuevaCategoria.ZonaHoraria = ZonaHoraria
                    ' The virtual id goes through its text first, so a blank cell makes
                    ' Convert.ToInt32 raise a FormatException.
                    nuevaCategoria.id_categoria_virtual = Convert.ToInt32(.Cells("Id Categoria Virtual").Value.ToString)


                    ' The edit question appears only when exactly one category is checked and
                    ' EditoDatosDeFila is False. With two or more checked, every category is sent
                    ' with its grid name.
                    If Not EditoDatosDeFila And TotalCheckedCheckBoxesCategoriasPadre = 1 Then
                        Select Case MsgBox("¿Desea modificar los datos de la categoría antes de pasarlo?", vbYesNoCancel, "Cargar Otros Datos?")
                            Case vbYes
                                ' The form is shown modally. Whatever nombre_categoria holds when
                                ' it closes replaces the category name, even if the user changed
                                ' nothing.
                                Dim newFormCategoriasOtros As New frmTiendaVirtualCategoriasOtrosDatos
                                newFormCategoriasOtros.nombre_categoria = nuevaCategoria.nombre
                                newFormCategoriasOtros.ShowDialog()
                                nuevaCategoria.nombre = newFormCategoriasOtros.nombre_categoria
                            Case vbCancel
                                MsgBox("Operación cancelada")
                                ' Cancel leaves the whole handler, which skips the label change
                                ' and the reloads. With one row checked, nothing has been sent
                                ' yet.
                                Exit Sub
                            Case vbNo
                        End Select

                    End If

                    Dim resultadoEnRes As String = wsProducto.ProcesoTiendaVirtualCategorias(id_cliente_ws, nuevaCategoria.codigo_categoria_origen, nuevaCategoria.nom_localizacion_virtual,
                                                               nuevaCategoria.nom_localizacion_origen, nuevaCategoria.sincronizado, nuevaCategoria.nombre, nuevaCategoria.id_categoria_virtual, nuevaCategoria.Usuario, nuevaCategoria.ZonaHoraria)

                    ' Any result other than the exact success text is recorded as a failed
                    ' reservation, and the loop goes on to the next row.
                    If resultadoEnRes <> "Transacción Exitosa DB" Then
                        CategoriaAgreagada &= String.Format("La categoría {0} no se pudo reservar.", nuevaCategoria.nombre)
                    End If

                End With
            End If
        Next


        If CategoriaAgreagada <> "" Then
            ' The failure sentences are joined with no separator and shown once, followed by a
            ' prompt to retry those categories.
            MsgBox(CategoriaAgreagada & ". Intentelo nuevamente seleccionando dichos categorias.", vbInformation, "Error Reserva Categoria")
        End If

        ' The label is set before the reload so that it describes the reserved data the next two
        ' calls bring in.
        lblCategoriasDatosDesde.Text = "Viendo Datos en PV Reservados para la Tienda."

        TraerCategoriasReservadosOSincronizados()
        CargarCategoriasPV()

    End Sub

    ''' <summary>
    ''' Saves the checked store categories into PV in two steps per row.
    ''' ProcesoTiendaVirtualCategorias runs first with sincronizado True, and
    ''' PasarCategoriaReservadaAPV runs only when that call returned the success text.
    ''' </summary>
    Private Sub btnDevolverUnidadCategoria_Click(sender As Object, e As EventArgs) Handles btnDevolverUnidadCategoria.Click

        Select Case MsgBox("Este proceso guardará una copia en PV de las Categorías de la Tienda para su posterior sincronización con los categorías de PV. ¿Desea continuar?", vbYesNoCancel, "Guardar categorías de la tienda")

            Case vbYes

                If ValidarCombos() Then
                Else
                    Exit Sub
                End If


                If TotalCheckedCheckBoxesCategoriasTienda > 0 Then 'hay categorias seleccionados

                    Dim wsproducto = FentabexToolsServiceClientInstance.Instancia
                    Dim ErrorDeProductoAlCargar As String
                    ErrorDeProductoAlCargar = ""


                    For Each r As DataGridViewRow In DGVCategoriasTienda.Rows
                        If DirectCast(r.Cells("checkCategoriaTienda"), DataGridViewCheckBoxCell).Value = True Then

                            Dim nuevaCategoria As New DatosCategoriaTienda

                            nuevaCategoria.id_cliente_ws = id_cliente_ws
                            nuevaCategoria.nom_localizacion_virtual = cbxTiendaDestino.Text
                            nuevaCategoria.nombre = CStr(r.Cells("nombre").Value)
                            ' Convert.ToInt32 turns a Nothing cell into 0 but raises an exception
                            ' on DBNull or non-numeric text.
                            nuevaCategoria.id_categoria_virtual = Convert.ToInt32(r.Cells("id_categoria_virtual").Value)
                            nuevaCategoria.codigo_categoria_origen = CStr(r.Cells("codigo_categoria_origen").Value)
                            nuevaCategoria.nom_localizacion_origen = cbxLocalizacion.Text
                            nuevaCategoria.Usuario = Usuario
                            nuevaCategoria.ZonaHoraria = ZonaHoraria

                            ' This call passes the cbxLocalizacion text and the form's Usuario and
                            ' ZonaHoraria directly. Here these hold the same values as the
                            ' object's fields.
                            Dim resultadoEnRes As String = wsproducto.ProcesoTiendaVirtualCategorias(id_cliente_ws, nuevaCategoria.codigo_categoria_origen, nuevaCategoria.nom_localizacion_virtual,
                                                                   cbxLocalizacion.Text, True, nuevaCategoria.nombre, nuevaCategoria.id_categoria_virtual, Usuario, ZonaHoraria)

                            If resultadoEnRes <> "Transacción Exitosa DB" Then
                                ' The two messages tell apart a failed first call and a failed PV
                                ' step for the same category.
                                ErrorDeProductoAlCargar = String.Concat(ErrorDeProductoAlCargar, String.Format("La categoria {0} no se pudo guardar en PV. ", nuevaCategoria.nombre))
                            Else

                                'ahora, pasarlo a PV
                                If PasarCategoriaReservadaAPV(nuevaCategoria) = False Then
                                    ErrorDeProductoAlCargar = String.Concat(ErrorDeProductoAlCargar, String.Format("La Categoría {0} no se pudo Guardar en PV.", nuevaCategoria.nombre))
                                End If

                            End If

                        End If
                    Next

                    If ErrorDeProductoAlCargar <> "" Then
                        MsgBox(ErrorDeProductoAlCargar, MsgBoxStyle.OkOnly, "Guardar categorias de la tienda")
                    End If
                Else

                    MsgBox("Para guardar los categorias en PV debe seleccionar al menos 1 categoria de la grilla.", MsgBoxStyle.OkOnly, "Guardar categorias de la tienda")

                End If

                ' The reloads come after the selection check, so they also run when nothing was
                ' checked. Exit Sub only leaves before End Select.
                CargarCategoriasPV()
                TraerCategoriasReservadosOSincronizados()
                Exit Sub

            Case vbCancel
                MsgBox("Operación cancelada")
            Case vbNo
        End Select

    End Sub
    ''' <summary>
    ''' Sends each checked store category to the virtual store with
    ''' TiendaVirtualAgregarEditarCategoria. ValidarCombos runs before the question, so a failed
    ''' check shows no prompt.
    ''' </summary>
    Private Sub btnEnviarCategoriasTienda_Click(sender As Object, e As EventArgs) Handles btnEnviarCategoriasTienda.Click

        If ValidarCombos() Then

            Select Case MsgBox("Este proceso sincronizará todas las categorías seleccionadas en la tienda virtual elegida ¿Desea continuar?", vbYesNoCancel, "Sincronizar categorías con la tienda")

                Case vbYes

                    'Logica para el envio de categorias a la tienda
                    Dim ws = FentabexToolsServiceClientInstance.Instancia
                    Dim ErrorDeCategoriaAEnviar As String
                    ErrorDeCategoriaAEnviar = ""

                    For Each r As DataGridViewRow In DGVCategoriasTienda.Rows
                        If DirectCast(r.Cells("checkCategoriaTienda"), DataGridViewCheckBoxCell).Value = True Then

                            ' The origin location comes from each row's nom_localizacion_origen
                            ' cell, not from cbxLocalizacion. Convert.ToString turns a Nothing or
                            ' DBNull cell into an empty string.
                            If ws.TiendaVirtualAgregarEditarCategoria(id_cliente_ws, cbxTiendaDestino.Text, r.Cells("nombre").Value, r.Cells("codigo_categoria_origen").Value, Convert.ToInt32(r.Cells("id_categoria_virtual").Value), Convert.ToString(r.Cells("nom_localizacion_origen").Value), Usuario, ZonaHoraria) = False Then
                                ErrorDeCategoriaAEnviar += String.Format("La categoría {0} no se pudo sincronizar con la tienda. ", r.Cells("nombre").Value)
                            End If

                        End If
                    Next

                    ' The reserved list is reloaded before the error box appears, so any row that
                    ' was synchronised is visible as the user reads the failures.
                    TraerCategoriasReservadosOSincronizados()

                    If ErrorDeCategoriaAEnviar <> "" Then
                        MsgBox(ErrorDeCategoriaAEnviar, MsgBoxStyle.Critical, "Error al intentar eliminar algunos productos.")

                    End If
                Case vbCancel
                    MsgBox("Operación cancelada")
                Case vbNo
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Deletes each checked store client by its identification and virtual id. It collects the
    ''' failures, reloads the store clients and then reports the failed names together.
    ''' </summary>
    Private Sub btnEliminarCliente_Click(sender As Object, e As EventArgs) Handles btnEliminarCliente.Click
        Select Case MsgBox("Este proceso eliminará todos los clientes seleccionadas de la tienda virtual elegida ¿Desea continuar?", vbYesNoCancel, "Eliminación de categorías de la tienda")

            Case vbYes

                'Logica para la eliminación de clientes

                Dim ws = FentabexToolsServiceClientInstance.Instancia
                Dim ErrorDeClienteAEliminar As String
                ErrorDeClienteAEliminar = ""

                For Each r As DataGridViewRow In DGVClientesTienda.Rows
                    If DirectCast(r.Cells("checkClienteTienda"), DataGridViewCheckBoxCell).Value = True Then

                        ' A False result only adds a message, and the loop continues with the next
                        ' checked client.
                        If ws.TiendaVirtualEliminarClientes(id_cliente_ws, cbxTiendaDestino.Text, r.Cells("Identificacion Cliente").Value, r.Cells("Id Cliente Virtual").Value) = False Then
                            ErrorDeClienteAEliminar += String.Format("El cliente {0} no se pudo eliminar. ", r.Cells("Nombre").Value.ToString)
                        End If

                    End If
                Next

                ' The client list is reloaded before the error box, as in the category deletion
                ' above.
                TraerClientesTiendaVirtual()

                If ErrorDeClienteAEliminar <> "" Then
                    MsgBox(ErrorDeClienteAEliminar, MsgBoxStyle.Critical, "Error al intentar eliminar Clientes.")

                End If

            ' No does nothing. Cancel has no Case, so it falls through as well.
            Case vbNo


        End Select
    End Sub
End Class
