' Manages a product's presence in locations other than the one picked on the form, and checks the
' tax and discount fields. CrearProductoEnOtraslocalizaciones asks which active locations should
' get the product. For each one it first calls RegistrarOrdenEntradaSalida to open an inventory
' entry order, then creates the product with the document number that call stores in
' numDocumentoOrdenES, and copies components for composite products.
' ReplicarCambioPrecioLocalizaciones sends the form's prices to other chosen locations, reusing
' each location's stored product data. The validation subs set shared flags and a message field
' that the caller reads afterwards.
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports ValraVo.WSwolkPV

Partial Public Class frmVerProductosES
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False as soon as an inventory order, a product creation or a service call fails.
    ''' Returns True when every chosen location was handled, and also when the user declines,
    ''' selects nothing, or no other location exists.
    ''' </summary>
    Private Function CrearProductoEnOtraslocalizaciones() As Boolean

        Dim servicioP As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' Obtained like servicioP but used only to abort the connection in the Catch blocks; all
        ' service requests below go through servicioP.
        Dim servReplicaciones As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        'Validar si el producto se puede crear en otras localizaciones, 
        'siempre en el caso de que exista otra Localización activa diferente a la seleccionada en el Form
        Dim tablaLocalizaciones = servicioP.SelectLocalizacionPVActivas(id_cliente_ws).Tables(0)
        'Quitando de la tabla la lozalización ADMIN
        tablaLocalizaciones.Rows.RemoveAt(0)
        ' Becomes True if any remaining location differs from the form's selected value. If the
        ' only remaining rows are the form's own location, it stays False and the method returns
        ' True without prompting.
        Dim ExisteOtrasLocalizaciones As Boolean = False

        For i = 0 To tablaLocalizaciones.Rows.Count - 1
            If tablaLocalizaciones(i).Item("Localización").ToString() <> CBUbicacion.SelectedValue Then
                ExisteOtrasLocalizaciones = True
            End If
        Next

        If ExisteOtrasLocalizaciones = True Then
            Dim respcreaProdotraslocalizaciones = MsgBox("¿Desea crear el producto en las demás Localizaciones activas?", vbYesNo, "Creación de producto")
            If respcreaProdotraslocalizaciones = vbYes Then
                ' The dialog is told which location to leave out; after ShowDialog returns, its
                ' localidadesSeleccionadas table supplies the "localidad" and "existencia" columns
                ' read in the loop.
                Dim locAReplicarProducto As New frmLocalidadesActivasSeleccion
                locAReplicarProducto.localidadAExcluir = CBUbicacion.SelectedValue
                locAReplicarProducto.ShowDialog()
                If locAReplicarProducto.localidadesSeleccionadas.Rows.Count > 0 Then
                    Try
                        For i = 0 To locAReplicarProducto.localidadesSeleccionadas.Rows.Count - 1
                            ' A result of 0 is taken to mean the product is absent at that
                            ' location; any other value only shows a notice and the loop moves on
                            ' without failing.
                            Dim validaProductoOT As Integer = servicioP.VerificarExistenciaProducto(id_cliente_ws, txtcodigoPro.Text.Trim(), locAReplicarProducto.localidadesSeleccionadas(i).Item("localidad"))
                            ' The entry order must be registered before ProcesoProductosPV,
                            ' because that call receives numDocumentoOrdenES, which
                            ' RegistrarOrdenEntradaSalida sets; a Nothing result stops the whole
                            ' replication with False.
                            If validaProductoOT = 0 Then
                                'Registro de la entrada del producto
                                If RegistrarOrdenEntradaSalida(False,
                                                                    locAReplicarProducto.localidadesSeleccionadas(i).Item("localidad"),
                                                                    locAReplicarProducto.localidadesSeleccionadas(i).Item("existencia")) Is Nothing Then Return False

                                ' The target location and its chosen existencia come from the
                                ' dialog row; every other field, including prices and flags, is
                                ' taken from the current form controls.
                                If Not servicioP.ProcesoProductosPV(id_cliente_ws,
                                                                    txtcodigoPro.Text,
                                                                    txtnombreP.Text,
                                                                    cbtipoCodigo.SelectedValue,
                                                                    drpProveedores.SelectedValue,
                                                                    CBTipoPro.SelectedValue,
                                                                    CBCategoria.SelectedValue,
                                                                    locAReplicarProducto.localidadesSeleccionadas(i).Item("localidad"),
                                                                    CBUnidadMedida.SelectedValue,
                                                                    CBMedidaInternaPro.SelectedValue,
                                                                    txttamanoPro.Text,
                                                                    locAReplicarProducto.localidadesSeleccionadas(i).Item("existencia"),
                                                                    txtCantMinima.Text,
                                                                    txtUnidadReponer.Text,
                                                                    txtPrecioCompra.Text,
                                                                    txtutilidad.Text,
                                                                    txtprecioVenta.Text,
                                                                    txtPrecioVenta2.Text,
                                                                    txtPrecioVenta3.Text,
                                                                    ind_UltimoPrecioCompra.CheckState,
                                                                    txtdescripPro.Text,
                                                                    CkbIndActivoProducto.CheckState,
                                                                    ChkProductoCompuesto.CheckState,
                                                                    numDocumentoOrdenES,
                                                                    Usuario,
                                                                    ZonaHoraria) Then
                                    ' Stopping here leaves products already created at earlier
                                    ' locations in place; only the remaining locations are
                                    ' skipped.
                                    MsgBox("ERROR: No se pudo replicar el producto en la localización: " & locAReplicarProducto.localidadesSeleccionadas(i).Item("localidad") & ". Favor comunicarse con el area de Tecnología", vbInformation)
                                    Return False
                                Else
                                    ' The components are copied from the
                                    ' form's location to the target location only after the
                                    ' product exists there.
                                    If ChkProductoCompuesto.CheckState = CheckState.Checked Then
                                        servicioP.ProcesoReplicaProductosCompuestosPV(id_cliente_ws, txtcodigoPro.Text, CBUbicacion.SelectedValue, locAReplicarProducto.localidadesSeleccionadas(i).Item("localidad"), Usuario, ZonaHoraria)
                                    End If

                                    ' One confirmation message is shown per replicated location,
                                    ' so selecting three locations produces three messages.
                                    MsgBox("Producto replicado correctamente en la localización: " + locAReplicarProducto.localidadesSeleccionadas(i).Item("localidad"), vbInformation)


                                End If
                            Else
                                MsgBox("Este producto ya existe en la localidad de " & locAReplicarProducto.localidadesSeleccionadas(i).Item("localidad"), vbInformation, "Replicar producto")
                            End If
                        Next

                        ' Reached only after every selected location was either created or skipped
                        ' as already existing.
                        Return True

                    Catch Err As System.TimeoutException
                        ' Each handled service exception hides the form, aborts servReplicaciones
                        ' and returns False; exceptions of other types are not caught here and
                        ' reach the caller.
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                        Me.Hide()
                        servReplicaciones.Abort()
                        Return False
                    Catch Err As System.ServiceModel.FaultException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                        Me.Hide()
                        servReplicaciones.Abort()
                        Return False
                    Catch Err As System.ServiceModel.CommunicationException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                        Me.Hide()
                        servReplicaciones.Abort()
                        Return False
                    End Try
                End If
            End If
        End If

        ' The Catch blocks above return False, so this is reached only when no replication was
        ' attempted.
        Return True
    End Function
    ''' <summary>
    ''' Sends the form's purchase price, utility and the three sale prices to other locations the
    ''' user chooses, keeping most of each location's stored product data.
    ''' </summary>
    Private Sub ReplicarCambioPrecioLocalizaciones()
        Dim servicioP As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' The filtered service result is narrowed to rows whose "Código Producto" equals the
        ' form's code exactly.
        Dim dtProductoBQ = (From p In servicioP.SelectProductosPVFiltro(id_cliente_ws, txtcodigoPro.Text).Tables(0) Where p.Field(Of String)("Código Producto") = txtcodigoPro.Text)
        ' The prompt and replication run only when the narrowed query does not hold exactly one
        ' row; with exactly one matching row nothing is asked.
        If dtProductoBQ.Select(Function(p) p).Count <> 1 Then
            Dim respuestaRplicacion = MsgBox("¿Desea registrar el cambio de precio en las demás Localidades?", vbYesNo, "Cambio de precio")
            ' The shared list is cleared before the answer is checked, so selections from an
            ' earlier run never carry over, even when the user answers No.
            LocalidadesAplicarCambioPrecio.Clear()
            If respuestaRplicacion = vbYes Then
                'Desplegar las demás localidades activas a replicar
                Dim servReplicaciones As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim SelectLocalidadesAReplicar As New frmReplicarCambioPrecioProducto
                SelectLocalidadesAReplicar.codigoProducto = txtcodigoPro.Text
                ' Here the exclusion uses the combo's displayed text, while product creation
                ' passes SelectedValue.
                SelectLocalidadesAReplicar.localidadAExcluir = CBUbicacion.Text
                SelectLocalidadesAReplicar.ShowDialog()


                ' Here localidadesSeleccionadas is compared as a number, and the loop reads the
                ' dialog's checked list items directly.
                If SelectLocalidadesAReplicar.localidadesSeleccionadas > 0 Then
                    'Diccionario de localidades a replicar
                    For Each Localidad As DataRowView In SelectLocalidadesAReplicar.chxListLocalidades.CheckedItems
                        ' The first column of each checked item's underlying row is taken as the
                        ' location name.
                        LocalidadesAplicarCambioPrecio.Add(Localidad.Row.ItemArray(0))
                    Next

                    'Realizar el cambio de precio
                    For Each localizacion As String In LocalidadesAplicarCambioPrecio

                        ' The Try sits inside the loop, so a service failure at one location shows
                        ' a message, hides the form and aborts servReplicaciones, and the loop
                        ' then continues with the next location.
                        Try
                            Dim localidadProd As DataTable
                            localidadProd = servicioP.SelectProductosPVFiltroUbicacion(id_cliente_ws, txtcodigoPro.Text, localizacion).Tables(0)

                            Dim datoProd As Object

                            ' When the per-location query returns several rows, the one matching
                            ' both code and location is used; with a single row it is taken
                            ' directly.
                            If localidadProd.Rows.Count > 1 Then
                                For Each prod As DataRow In localidadProd.Rows()
                                    If prod.Item("Código Producto").ToString() = txtcodigoPro.Text And prod.Item("Localización").ToString() = localizacion Then
                                        datoProd = prod
                                        Exit For
                                    End If
                                Next
                            Else
                                datoProd = localidadProd.Rows()(0)
                            End If

                            ' Code type, category, units, prices and the composite flag come from
                            ' the form; name, supplier, type, size, stock figures, observations
                            ' and active flag come from the stored row. Order number 0 is passed
                            ' because no inventory order is registered for a price change.
                            servicioP.ProcesoProductosPV(id_cliente_ws, datoProd.Item("Código Producto").ToString(), datoProd.Item("Nombre Producto").ToString(), cbtipoCodigo.SelectedValue, datoProd.Item("Códigp Proveedor").ToString(), datoProd.Item("Tipo Producto").ToString(), CBCategoria.SelectedValue, localizacion, CBUnidadMedida.SelectedValue, CBMedidaInternaPro.SelectedValue, datoProd.Item("Tamaño").ToString(), datoProd.Item("Existencia").ToString(), datoProd.Item("Existencia Minima").ToString(), datoProd.Item("Unidades a Reponer").ToString(), txtPrecioCompra.Text, txtutilidad.Text, txtprecioVenta.Text, txtPrecioVenta2.Text, txtPrecioVenta3.Text, datoProd.Item("Precio por Última compra").ToString(), datoProd.Item("Observaciones").ToString(), datoProd.Item("Activo").ToString(), ChkProductoCompuesto.CheckState, 0, Usuario, ZonaHoraria)
                        Catch Err As System.TimeoutException
                            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                            Me.Hide()
                            servReplicaciones.Abort()
                        Catch Err As System.ServiceModel.FaultException
                            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                            Me.Hide()
                            servReplicaciones.Abort()
                        Catch Err As System.ServiceModel.CommunicationException
                            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                            Me.Hide()
                            servReplicaciones.Abort()
                        End Try
                    Next
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Creates an order header, then its product line, and returns the line result string. When a
    ''' handled service exception occurs, the function ends without a Return and yields Nothing,
    ''' which CrearProductoEnOtraslocalizaciones checks.
    ''' </summary>
    Private Function RegistrarOrdenEntradaSalida(edicion As Boolean, nom_localizacion As String, cantidad As Decimal)
        'Esta funcion permite registrar entrada ó salida en el inventario según se aprametrice

        Dim servicioP As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim iO_Orden As String = ""
            Dim idTipoOrden As Integer = 0
            Dim Observacion As String = ""

            Dim servReplicaciones As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' A new product is always an entry. An edit compares txtexistenciaActual with
            ' ExistenciaAnterior: current 5 against previous 8 gives "S", while 8 against 5, or
            ' equal values, gives "E".
            If edicion = False Then
                iO_Orden = "E"
            Else
                iO_Orden = IIf(Decimal.Parse(txtexistenciaActual.Text) < Decimal.Parse(ExistenciaAnterior), "S", "E")
            End If

            ' Entries and exits map to different order type ids passed to the header call below.
            If iO_Orden = "E" Then
                idTipoOrden = 8
            Else
                idTipoOrden = 1
            End If

            ' New products get a fixed initial-load note; edits record the quantity, the direction
            ' and the user in the note.
            If edicion = False Then

                Observacion = "Cargar Inicial de Producto"

            Else
                If iO_Orden = "E" Then
                    Observacion = "El inventario se manipulo manualmente sumando " & cantidad & " por el usuario " & Usuario
                Else
                    Observacion = "El inventario se manipulo manualmente restando " & cantidad & " por el usuario " & Usuario
                End If
            End If

            ' The header's returned document number is kept in numDocumentoOrdenES, so the line
            ' call below and the caller's later ProcesoProductosPV use the same order. The date is
            ' built as day/month/year without zero padding.
            numDocumentoOrdenES = servReplicaciones.ProcesoEntradaSalidaInventarioPV(id_cliente_ws,
                                                                                                         "0",
                                                                                                          Date.Now.Day & "/" & Date.Now.Month & "/" & Date.Now.Year,
                                                                                                          iO_Orden,
                                                                                                          idTipoOrden,
                                                                                                          "",
                                                                                                          Usuario,
                                                                                                          Usuario,
                                                                                                          nom_localizacion,
                                                                                                          nom_localizacion,
                                                                                                          0,
                                                                                                          Observacion,
                                                                                                          "0",
                                                                                                          Usuario,
                                                                                                          ZonaHoraria)
            ' The product line ties the code and cantidad to that document, with the same location
            ' as both origin and destination.
            Dim eSProductos As String = servReplicaciones.ProcesoEntradaSalidaInventarioProductosPV(id_cliente_ws,
                                                                                                    numDocumentoOrdenES,
                                                                                                    txtcodigoPro.Text,
                                                                                                    nom_localizacion,
                                                                                                    cantidad,
                                                                                                    iO_Orden,
                                                                                                    "",
                                                                                                    Usuario,
                                                                                                    Usuario,
                                                                                                    nom_localizacion,
                                                                                                    nom_localizacion,
                                                                                                    "1",
                                                                                                    Usuario,
                                                                                                    ZonaHoraria)

            ' Updated only after both calls succeed, so the next edit's entry or exit decision
            ' compares against this stock; after a failure the previous value stays.
            ExistenciaAnterior = txtexistenciaActual.Text
            Return eSProductos
        Catch Err As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicioP.Abort()
        Catch Err As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicioP.Abort()
        Catch Err As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicioP.Abort()
        End Try
    End Function
    ''' <summary>
    ''' Each failing check overwrites RspuestaValidacion, so when several fail only the last one's
    ''' message remains, while validacionImpuestos is False if any check fails. For example, no tax
    ''' and an empty code leave the code message.
    ''' </summary>
    Private Sub ValidarCamposImpuestos()

        validacionImpuestos = True
        RspuestaValidacion = ""

        ' The value "-" in the tax list counts as no tax selected.
        If Trim(drpImpuestos.SelectedValue.ToString = "-") Then
            validacionImpuestos = False
            RspuestaValidacion = "Seleccionar un Impuesto para el producto : Hacienda"
        End If

        If Trim(txtcodigoPro.Text = "") Then
            validacionImpuestos = False
            RspuestaValidacion = "El Código del Producto es requerido"
        End If

        ' The IVA factor is required only while its combo is enabled, and a value of "0" counts as
        ' no selection.
        If CBFactorIVA.Enabled Then
            If CBFactorIVA.SelectedValue.ToString() = "0" Then
                validacionImpuestos = False
                RspuestaValidacion = "El Factor IVA es requerido"
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same pattern as the tax check: checks run in the order discount name, rate, product code,
    ''' and the last failing check's message is kept in RspuestaValidacion.
    ''' </summary>
    Private Sub ValidarDescuentos()

        validacionDesc = True
        RspuestaValidacion = ""

        If Trim(txtdescuento.Text = "") Then
            validacionDesc = False
            RspuestaValidacion = "Seleccionar un nombre para el  Descuento de él producto"
        End If

        If Trim(txttarifadescuento.Text = "") Then
            validacionDesc = False
            RspuestaValidacion = "Seleccionar la tarifa del Descuento para él producto"
        End If

        ' Placed last, so an empty product code always gives the code message, whatever else is
        ' missing.
        If Trim(txtcodigoPro.Text = "") Then
            validacionDesc = False
            RspuestaValidacion = "El Código del Producto es requerido"
        End If

    End Sub

End Class
