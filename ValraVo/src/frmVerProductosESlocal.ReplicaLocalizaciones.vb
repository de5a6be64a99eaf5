' Replicates a product and its price changes to the client's other active locations, records the
' matching inventory entry or exit document, validates tax and discount fields, and saves a
' product tax before recomputing the final price. Creating a product first records an inventory
' movement through RegistrarOrdenEntradaSalida, which stores the new document number in the
' form-level numDocumentoOrdenES; the product call that follows sends that number on. The
' validation routines report through shared form fields (validacionImpuestos, validacionDesc,
' RspuestaValidacion), which callers read after the call. Timeout, fault and communication
' exceptions from the service are caught, shown to the user, and the form is hidden.
Imports System.ServiceModel
Imports System.Timers
Imports AccesoLocalDB
Imports FontAwesome.Sharp
Imports ValraVo.WSwolkPV

Partial Public Class frmVerProductosESlocal
    Inherits System.Windows.Forms.Form


    'Registra los Productos de forma local la replicación de los datos
    Private Function CrearProductoEnOtraslocalizaciones() As Boolean

        Dim ServicioFentabex As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim ServicioFentabex2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim LocalidadesActivas As DataTable = New Data.DataTable
        'Registro de la localizacion en la nube del PV
        If (LocalizacionesActivasAux.Rows.Count = 0) Then
            LocalidadesActivas = ServicioFentabex.SelectLocalizacionPVActivas(id_cliente_ws).Tables(0)
        Else
            LocalidadesActivas = LocalizacionesActivasAux.Copy()
        End If

        ' This removes the first row from the working table only, so LocalizacionesActivasAux
        ' keeps all its rows. An empty table makes RemoveAt throw.
        LocalidadesActivas.Rows.RemoveAt(0)

        ' Set when at least one remaining location differs from the one selected in CBUbicacion.
        ' For example, remaining rows {A, B} with A selected give True, while {A} alone gives
        ' False, so the function returns True without asking.
        Dim haylocalizacionesCreadas As Boolean = False
        For i = 0 To LocalidadesActivas.Rows.Count - 1
            If (LocalidadesActivas(i)("Localización").ToString() <> CBUbicacion.SelectedValue) Then
                haylocalizacionesCreadas = True
            End If
        Next
        If (haylocalizacionesCreadas) Then

            Dim result2 = MsgBox("¿Desea crear el producto en las demás Localizaciones activas?", vbYesNo, "Creación de producto")

            'Aca iria el forms de selección de ubicación
            If (result2 = vbYes) Then
                Dim FrmSeleccionLocalidades As frmLocalidadesActivasSeleccion = New frmLocalidadesActivasSeleccion
                ' The selection form receives the current location so it can leave it out of the
                ' choices.
                FrmSeleccionLocalidades.localidadAExcluir = CBUbicacion.SelectedValue
                FrmSeleccionLocalidades.ShowDialog()
                ' localidadesSeleccionadas is read as a table with "localidad" and "existencia"
                ' columns. An empty result, such as a dialog closed without picking, falls through
                ' to the final Return True.
                If (FrmSeleccionLocalidades.localidadesSeleccionadas.Rows.Count > 0) Then
                    Try
                        For n = 0 To FrmSeleccionLocalidades.localidadesSeleccionadas.Rows.Count - 1

                            ' A zero count from the service means the product is absent in that
                            ' location. Only then is stock recorded and the product created;
                            ' otherwise the user is told it already exists and the loop moves on.
                            If (ServicioFentabex.VerificarExistenciaProducto(id_cliente_ws, txtcodigoPro.Text.Trim(), FrmSeleccionLocalidades.localidadesSeleccionadas(n)("localidad")) = 0) Then
                                'Registro de la existencia inicial
                                If RegistrarOrdenEntradaSalida(False, FrmSeleccionLocalidades.localidadesSeleccionadas(n)("localidad"), FrmSeleccionLocalidades.localidadesSeleccionadas(n)("existencia")) Is Nothing Then Return False
                                ' Creates the product in the target location from the current form
                                ' values, but uses that location's chosen initial stock instead of
                                ' the form's.
                                Dim RespuestaBase = ServicioFentabex.ProcesoProductosPV(id_cliente_ws, txtcodigoPro.Text, txtnombreP.Text, cbtipoCodigo.SelectedValue, drpProveedores.SelectedValue, CBTipoPro.SelectedValue, CBCategoria.SelectedValue, FrmSeleccionLocalidades.localidadesSeleccionadas(n)("localidad"), CBUnidadMedida.SelectedValue, CBMedidaInternaPro.SelectedValue, txttamanoPro.Text, FrmSeleccionLocalidades.localidadesSeleccionadas(n)("existencia"), txtCantMinima.Text, txtUnidadReponer.Text,
                               txtPrecioCompra.Text, txtutilidad.Text, txtprecioVenta.Text, txtPrecioVenta2.Text, txtPrecioVenta3.Text,
                               ind_UltimoPrecioCompra.CheckState, txtdescripPro.Text, CkbIndActivoProducto.CheckState, ChkProductoCompuesto.CheckState, numDocumentoOrdenES, Usuario, ZonaHoraria)

                                If (RespuestaBase = False) Then
                                    MsgBox("ERROR: No se pudo replicar el producto en la localización: " & FrmSeleccionLocalidades.localidadesSeleccionadas(n)("localidad") & ". Favor comunicarse con el area de Tecnología", vbInformation)
                                    ' Stops at the first failed location, so locations later in
                                    ' the list are not attempted, while earlier ones stay
                                    ' replicated.
                                    Return False
                                Else
                                    MsgBox("Producto replicado correctamente en la localización: " + FrmSeleccionLocalidades.localidadesSeleccionadas(n)("localidad"), vbInformation)
                                End If
                            Else
                                MsgBox("Este producto ya existe en la localidad de " & FrmSeleccionLocalidades.localidadesSeleccionadas(n)("localidad"), vbInformation, "Replicar producto")
                            End If
                        Next
                        Return True
                    Catch tex As TimeoutException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
                        Me.Hide()
                        ServicioFentabex2.Abort()
                    Catch fex As FaultException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
                        Me.Hide()
                        ServicioFentabex2.Abort()
                    Catch cex As CommunicationException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem", vbOKOnly)
                        Me.Hide()
                        ServicioFentabex2.Abort()
                    End Try
                    Return False

                End If
            End If

        End If

        ' This is also reached when the user declines, selects nothing, or there is no other
        ' location.
        Return True

    End Function

    ''' <summary>
    ''' Rebuilds the product record for each chosen location from that location's existing row,
    ''' overwriting only the prices and a few form-level fields. Each location gets its own Try, so
    ''' one failing call doesn't stop the others.
    ''' </summary>
    Private Sub ReplicarCambioPrecioLocalizaciones()
        Dim ServicioFentabex As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        'obtiene la información del producto para reconstruir el mismo reugistro simulando este en la base de datos
        'de la localización a replicar

        Dim sqlqr = From p As DataRow In ServicioFentabex.SelectProductosPVFiltro(id_cliente_ws, txtcodigoPro.Text).Tables(0)
                    Where p.Field(Of String)("Código Producto") = txtcodigoPro.Text
                    Select p

        ' The prompt only appears when the filtered query doesn't yield exactly one row with this
        ' code.
        If (sqlqr.Count <> 1) Then
            Dim result2 = MsgBox("¿Desea registrar el cambio de precio en las demás Localidades?", vbYesNo, "Cambio de precio")

            'Validación antes de hacer el codigo de la base de datos
            LocalidadesAplicarCambioPrecio.Clear()

            'Aca iria el forms de selección de ubicación
            If (result2 = vbYes) Then
                Dim servicioFentabexLoc As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia


                Dim FrmSeleccionLocalidades As frmReplicarCambioPrecioProducto = New frmReplicarCambioPrecioProducto
                FrmSeleccionLocalidades.codigoProducto = txtcodigoPro.Text
                ' Unlike product creation, the exclusion here uses the location's displayed text
                ' rather than SelectedValue.
                FrmSeleccionLocalidades.localidadAExcluir = CBUbicacion.Text
                FrmSeleccionLocalidades.ShowDialog()
                If (FrmSeleccionLocalidades.localidadesSeleccionadas > 0) Then
                    For Each itemChecked As DataRowView In FrmSeleccionLocalidades.chxListLocalidades.CheckedItems
                        ' Column 0 of each checked row is taken as the location name used in the
                        ' service calls below.
                        LocalidadesAplicarCambioPrecio.Add(itemChecked.Row.ItemArray(0))
                    Next

                    Dim infoProductoLoc As DataTable
                    Dim infoProducto2
                    For Each localidad In LocalidadesAplicarCambioPrecio
                        Try
                            infoProductoLoc = ServicioFentabex.SelectProductosPVFiltroUbicacion(id_cliente_ws, txtcodigoPro.Text, localidad).Tables(0)
                            ' With several rows, picks the one matching both code and location;
                            ' with exactly one, takes it directly. With zero rows, Rows(0) throws
                            ' an IndexOutOfRangeException, which none of the Catch clauses here
                            ' handle.
                            If (infoProductoLoc.Rows.Count > 1) Then
                                For Each row As DataRow In infoProductoLoc.Rows
                                    If (row("Código Producto").ToString() = txtcodigoPro.Text And row("Localización").ToString() = localidad) Then
                                        infoProducto2 = row
                                        Exit For
                                    End If
                                Next
                            Else
                                infoProducto2 = infoProductoLoc.Rows(0)
                            End If


                            ' Keeps the location's own name, supplier, type, size, stock, minimum,
                            ' reorder units, last-purchase flag, notes and active flag. Code type,
                            ' category, unit, internal measure, purchase price, utility, the three
                            ' sale prices and the compound flag come from this form. False goes
                            ' where creation passes the document number, and the Boolean result is
                            ' not checked.
                            ServicioFentabex.ProcesoProductosPV(id_cliente_ws, infoProducto2("Código Producto").ToString(), infoProducto2("Nombre Producto").ToString(), cbtipoCodigo.SelectedValue, infoProducto2("Códigp Proveedor").ToString(), infoProducto2("Tipo Producto").ToString(), CBCategoria.SelectedValue, localidad, CBUnidadMedida.SelectedValue, CBMedidaInternaPro.SelectedValue, infoProducto2("Tamaño").ToString(), infoProducto2("Existencia").ToString(), infoProducto2("Existencia Minima").ToString(), infoProducto2("Unidades a Reponer").ToString(),
                       txtPrecioCompra.Text, txtutilidad.Text, txtprecioVenta.Text, txtPrecioVenta2.Text, txtPrecioVenta3.Text,
                       infoProducto2("Precio por Última compra").ToString(), infoProducto2("Observaciones").ToString(), infoProducto2("Activo").ToString(), ChkProductoCompuesto.CheckState, False, Usuario, ZonaHoraria)

                        Catch tex As TimeoutException
                            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
                            Me.Hide()
                            servicioFentabexLoc.Abort()
                        Catch fex As FaultException
                            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
                            Me.Hide()
                            servicioFentabexLoc.Abort()
                        Catch cex As CommunicationException
                            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem", vbOKOnly)
                            Me.Hide()
                            servicioFentabexLoc.Abort()
                        End Try
                    Next


                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Records one inventory document plus its single product line, and returns the line call's
    ''' result, or Nothing when a service exception is caught. For a new product (edicion False) the
    ''' movement is always an entry "E"; when editing, the direction comes from comparing the
    ''' current stock box with ExistenciaAnterior.
    ''' </summary>
    Private Function RegistrarOrdenEntradaSalida(edicion As Boolean, nom_localizacion As String, cantidad As Decimal)
        Dim ServicioFentabex As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia


        Try

            Dim tipoEs As String = ""
            Dim tipoMovimiento As Integer = 0
            Dim detalleMov As String = ""

            Dim servicioFentabex1 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            'Por ahora se deja el tipo en entrada y cargar inicial de producto
            If (edicion = False) Then
                tipoEs = "E"
            Else
                ' For example, a current 5 against a previous 8 gives "S", while 8 against 5, or
                ' equal values, gives "E". Both texts must parse as Decimal, or a FormatException
                ' escapes the catches.
                tipoEs = IIf(Decimal.Parse(txtexistenciaActual.Text) < Decimal.Parse(ExistenciaAnterior), "S", "E")
            End If

            ' "E" maps to movement type 8, and "S" maps to 1.
            If (tipoEs = "E") Then
                tipoMovimiento = 8
            Else
                tipoMovimiento = 1
            End If

            If (edicion = False) Then
                detalleMov = "Cargar Inicial de Producto"
            Else
                If (tipoEs = "E") Then
                    detalleMov = "El inventario se manipulo manualmente sumando " & cantidad & " por el usuario " & Usuario
                Else
                    detalleMov = "El inventario se manipulo manualmente restando " & cantidad & " por el usuario " & Usuario
                End If
            End If

            ' The date is sent as day/month/year without zero padding. The returned document
            ' number is stored in numDocumentoOrdenES and passed to the detail call below, so the
            ' header has to be created first.
            numDocumentoOrdenES = servicioFentabex1.ProcesoEntradaSalidaInventarioPV(id_cliente_ws, "0", (Date.Now.Day & "/" & Date.Now.Month & "/" & Date.Now.Year), tipoEs, tipoMovimiento, "", Usuario, Usuario, nom_localizacion, nom_localizacion, 0, detalleMov, "0", Usuario, ZonaHoraria)
            Dim respestaDetalleActaulizada = servicioFentabex1.ProcesoEntradaSalidaInventarioProductosPV(id_cliente_ws, numDocumentoOrdenES, txtcodigoPro.Text, nom_localizacion, cantidad, tipoEs, "", Usuario, Usuario, nom_localizacion, nom_localizacion, "1", Usuario, ZonaHoraria)

            ' Updating the baseline here makes the next edit compare against the stock just
            ' recorded.
            ExistenciaAnterior = txtexistenciaActual.Text
            Return respestaDetalleActaulizada
        Catch tex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            ServicioFentabex.Abort()


        Catch fex As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            ServicioFentabex.Abort()


        Catch cex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            ServicioFentabex.Abort()

        End Try

    End Function

    ''' <summary>
    ''' Sets validacionImpuestos and RspuestaValidacion for the caller to read afterwards. Every
    ''' check runs, so when several fail, the message of the last failing one is the one that
    ''' remains.
    ''' </summary>
    Private Sub ValidarCamposImpuestos()
        validacionImpuestos = True
        RspuestaValidacion = ""

        If Trim(drpImpuestos.SelectedValue.ToString() = "-") Then

            validacionImpuestos = False
            RspuestaValidacion = "Seleccionar un Impuesto para el producto : Hacienda"

        End If

        If (Trim(txtcodigoPro.Text = "")) Then

            validacionImpuestos = False
            RspuestaValidacion = "El Código del Producto es requerido"

        End If

        ' The IVA factor is checked only while its combo is enabled, and "0" counts as no
        ' selection.
        If (CBFactorIVA.Enabled = True) Then
            If (CBFactorIVA.SelectedValue.ToString() = "0") Then

                validacionImpuestos = False
                RspuestaValidacion = "El Factor IVA es requerido"

            End If
        End If


    End Sub

    ''' <summary>
    ''' Follows the same pattern as the tax validation: the product code check runs last, so its
    ''' message wins over the discount name and rate messages.
    ''' </summary>
    Private Sub ValidarDescuentos()
        validacionDesc = True
        RspuestaValidacion = ""

        If (Trim(txtdescuento.Text = "")) Then

            validacionDesc = False
            RspuestaValidacion = "Seleccionar un nombre para el  Descuento de él producto"

        End If

        If (Trim(txttarifadescuento.Text = "")) Then

            validacionDesc = False
            RspuestaValidacion = "Seleccionar la tarifa del Descuento para él producto"

        End If
        If (Trim(txtcodigoPro.Text = "")) Then

            validacionDesc = False
            RspuestaValidacion = "El Código del Producto es requerido"

        End If

    End Sub


    ''' <summary>
    ''' Saves the tax through the local service for the selected location, then reloads the
    ''' product's tax list and recalculates the final price shown.
    ''' </summary>
    Private Sub btnproImpuest_Click(sender As Object, e As EventArgs) Handles btnproImpuest.Click

        Try
            Dim ServicioFentabexLoc As FentabexToolsServiceLocal = New FentabexToolsServiceLocal()

            'Validaciones de informacion basica antes de registrar o actualizar el producto
            ValidarCamposImpuestos()

            ' A failed validation leaves the form open and shows the message, whereas a False save
            ' result closes the form.
            If (validacionImpuestos = False) Then
                MsgBox(RspuestaValidacion)
                Exit Sub
            End If
            'Registro de la localizacion local
            Dim RespuestaBase = ServicioFentabexLoc.ProcesoImpuestoPV(id_cliente_ws, txtcodigoPro.Text, drpImpuestos.SelectedValue.ToString(), CBFactorIVA.SelectedValue.ToString(), CBUbicacion.SelectedValue.ToString(), Ckb_indImpuestoActivo.CheckState, Usuario, ZonaHoraria)
            If (RespuestaBase = False) Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
                Exit Sub
            End If

            CargarImpuestosProductos(id_cliente_ws, txtcodigoPro.Text)


            ' An empty purchase price or utility is set to 0 so the CDec conversions below don't
            ' fail on blank text.
            If (txtPrecioCompra.Text = "") Then
                txtPrecioCompra.Text = 0
            End If
            If (txtutilidad.Text = "") Then
                txtutilidad.Text = 0
            End If

            'Registro el precio de venta genérico
            flag = False
            ' Sale price = purchase + purchase × utility / 100; for example, 1000 and 25 give 1000
            ' + 250 = 1250.
            txtprecioVenta.Text = Decimal.Add(CDec(txtPrecioCompra.Text), (CDec(txtPrecioCompra.Text) * CDec(txtutilidad.Text)) / 100)

            'obtiene el precio del producto mas impuestos
            txtprecioFinal.Text = ObtenerPrecioConDescuentos(txtprecioVenta.Text)
            ' Taxes are applied to the already discounted price set on the previous line, and the
            ' result is formatted with two decimals (N2).
            txtprecioFinal.Text = CDec(ObtenerPrecioConImpuestos(txtprecioFinal.Text)).ToString("N2")


        Catch tex As TimeoutException
            ' Unlike the replication routines, these handlers don't abort a service client; they
            ' only show the message, hide the form and leave.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", vbOKOnly)
            Me.Hide()
            Exit Sub
        Catch fex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace", vbOKOnly)
            Me.Hide()
            Exit Sub
        Catch cex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem", vbOKOnly)
            Me.Hide()
            Exit Sub
        End Try

    End Sub


End Class
