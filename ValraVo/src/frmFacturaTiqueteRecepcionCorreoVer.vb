Imports ValraVo.WSwolkPV
''' <summary>
''' Shows an invoice or ticket received by e-mail (a temporary reception document) and converts it
''' into an internal purchase invoice, the same way frmNotaCreditoRecepcionCorreoVer converts a
''' received credit note.
''' </summary>
Public Class frmFacturaTiqueteRecepcionCorreoVer
    ''' <summary>
    ''' Supplier identification number and identification type, read from the received document's
    ''' header row. The type is checked by ValidarCampos and sent with every purchase line and with
    ''' both saves.
    ''' </summary>
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    ''' <summary>
    ''' Passed as isguardado to the first ProcesoFacturasCompra call. Nothing shown here changes it
    ''' from "N".
    ''' </summary>
    Dim vindFactNueva As String = "N"
    ''' <summary>
    ''' Output of ValidarCampos. The convert button reads the flag and shows the message when the
    ''' flag is False.
    ''' </summary>
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    ''' <summary>
    ''' Keys of the received temporary document, set only in CargarEditar. The header, totals and
    ''' update calls use them to locate the same document.
    ''' </summary>
    Dim vConsultaFacturaPV As Integer = 0
    Dim vConsultaSucursal As String = ""
    Dim vConsultaTerminal As String = ""
    Dim vConsultaLocalizacion As String = ""
    ''' <summary>
    ''' Filled from the header row by traerDatosVerFactura and kept empty if no row came back. The
    ''' Clave is sent as consecutivoMH to the purchase invoice and back to the temporary document.
    ''' </summary>
    Private vClaveHacienda As String = String.Empty
    Private vCodigoActividad As String = String.Empty
    ''' <summary>
    ''' Defaults to "N" and is only sent back unchanged in ActualizarFacturaTemporal.
    ''' </summary>
    Private vEsGasto As String = "N"
    Private vFechaEmision As String = String.Empty
    ''' <summary>
    ''' Header row of the temporary document. Its totals are sent back unchanged when the temporary
    ''' document is marked as converted.
    ''' </summary>
    Private vDatosDocumento As DataRow

    Private Sub frmFacturaTiqueteRecepcionCorreoVer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each time the form loads, VariablesLocales._ButtonLogger is added as a message filter,
        ' so it sees the application's window messages before they are dispatched.
        Application.AddMessageFilter(VariablesLocales._ButtonLogger)
    End Sub

    ''' <summary>
    ''' The combos are loaded before traerDatosVerFactura, because it sets their SelectedValue.
    ''' </summary>
    Public Sub CargarEditar(ByVal facturaPV As Integer, ByVal Sucursal As String, ByVal Terminal As String, ByVal localizacion As String)
        ' The keys are stored before any loading, because traerDatosVerFactura and the totals
        ' query read these fields rather than parameters.
        vConsultaFacturaPV = facturaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vConsultaLocalizacion = localizacion

        ' The integer document number is converted implicitly to text for display.
        txtDocu.Text = vConsultaFacturaPV
        txtsucursal.Text = Sucursal
        txtterminal.Text = Terminal
        txtubicacion.Text = vConsultaLocalizacion

        Utils.CargarComboCondicionVenta(txtCondicionVenta)
        Utils.CargarComboMediosPagos(txtmedioPago)
        Utils.CargarMonedas(txtmondeda)
        Utils.CargaComboPlazoCredito(txtplazocredito)

        ' Loading runs in a fixed order: header, then lines, then totals. All three still run when
        ' the header query finds no pending document, so the grid and totals may still be filled.
        traerDatosVerFactura()
        CargarProductosFactura(VariablesLocales.id_cliente_ws, vConsultaLocalizacion, vConsultaFacturaPV)
        traertarifastotalesFacturaTemporal(vConsultaLocalizacion)

        ' The credit term is editable only for condition "02", the same rule used by the combo
        ' handler and ValidarCampos. It is set here because the condition is only known after the
        ' header is loaded.
        txtplazocredito.Enabled = (txtCondicionVenta.SelectedValue IsNot Nothing AndAlso txtCondicionVenta.SelectedValue.ToString = "02")
        ' The supplier name and the exchange rate come from the received document and cannot be
        ' edited. The combos and observations stay editable, and their current values are what get
        ' saved.
        txtnombreCliente.ReadOnly = True
        txttipocambio.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Table 0 holds one row with the header of the received document.
    ''' </summary>
    Private Sub traerDatosVerFactura()
        ' Both variables read the same Instancia property. Each catch block shows a message, hides
        ' the form and calls Abort on ws. Exceptions of other types are not caught here and reach
        ' the caller.
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet

            dt = wsw.SelectDatosFacturaTiqueteTempRecepcionCorreo(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
            ' An empty header table means the document is no longer pending. vDatosDocumento stays
            ' Nothing and the fields keep their defaults. The disabled button stops the conversion
            ' path from using that empty state.
            If dt.Tables(0).Rows.Count = 0 Then
                MsgBox("El documento recibido ya no está pendiente.", MsgBoxStyle.Information)
                btnConvertirAFacturaDefinitiva.Enabled = False
                Return
            End If
            ' The row is kept so that ActualizarFacturaTemporal can send back the received totals.
            vDatosDocumento = dt.Tables(0).Rows(0)

            txtnombreCliente.Text = vDatosDocumento.Item("Proveedor").ToString
            vcedulaCliente = vDatosDocumento.Item("N° Identificación").ToString
            vcedulaTipo = vDatosDocumento.Item("id_tipo_identificacion").ToString
            txtidentificacion.Text = vcedulaCliente
            txtCondicionVenta.SelectedValue = vDatosDocumento.Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = vDatosDocumento.Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = vDatosDocumento.Item("id_medio_pago").ToString
            txtmondeda.SelectedValue = vDatosDocumento.Item("Monedas").ToString
            ' Formatted with two decimals, and the saved exchange rate is later parsed back from
            ' this text with CDec. So a received 540.567 is shown as 540.57, and 540.57 is the
            ' value that gets stored.
            txttipocambio.Text = CDec(vDatosDocumento.Item("tipo_cambio")).ToString("N2")
            txtobservaciones.Text = vDatosDocumento.Item("Observaciones").ToString
            vClaveHacienda = vDatosDocumento.Item("Clave").ToString
            vCodigoActividad = vDatosDocumento.Item("codigo_actividad").ToString
            vEsGasto = vDatosDocumento.Item("es_gasto").ToString
            vFechaEmision = vDatosDocumento.Item("Fecha Emisión").ToString
            lblclave.Text = "Clave: " & vClaveHacienda
            lblfechaemision.Text = "Emitido: " & vFechaEmision
            lblTipoDocumento.Text = vDatosDocumento.Item("Tipo Documento").ToString
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' This method uses its parameters, not the form fields, for the location and document number.
    ''' CargarEditar passes the form fields.
    ''' </summary>
    Public Sub CargarProductosFactura(ByVal id_cliente_ws As Integer, ByVal vConsultaLocalizacion As String, ByVal txtnunfac As Integer)
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet

            dt = wsw.SelectProductosFacturaTempRecepcionCorreo(id_cliente_ws, vConsultaLocalizacion, txtnunfac)
            ' The grid is bound to the first table. ValidarCampos and GuardarDetalles read the
            ' cells by the column headers "Código Producto", "Código Proveedor", "Cantidad",
            ' "Precio Unitario" and "% Descuento", so the result must keep those names.
            DGVFACTURA.DataSource = dt.Tables(0)

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment =
               DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment =
               DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    Private Sub traertarifastotalesFacturaTemporal(ByVal Ubicacion As String)
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet

            ' Only the first row of the totals table is read. The labels show the text exactly as
            ' returned, and ValidarCampos later compares lbltotaltotal's text to "" and "0".
            dt = wsw.SelectFacturaTempRecepcionCorreototales(VariablesLocales.id_cliente_ws, Ubicacion, vConsultaFacturaPV)
            lblsubtotal1.Text = dt.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = dt.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = dt.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = dt.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = dt.Tables(0).Rows(0).Item("TOTALFINAL").ToString
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Every failed check overwrites RspuestaValidacion, so only the last failing check is reported.
    ''' </summary>
    Private Sub ValidarCampos()
        ' Both outputs are reset on every call, so a failure from an earlier click does not carry
        ' over.
        validacion = True
        RspuestaValidacion = ""

        ' A selected value of "-" counts the same as no selection.
        If txtmondeda.SelectedValue Is Nothing OrElse txtmondeda.SelectedValue.ToString = "-" Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If
        If txtmedioPago.SelectedValue Is Nothing OrElse txtmedioPago.SelectedValue.ToString = "-" Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If
        ' Only the credit condition "02" requires a term. A term value of "0" counts as not
        ' chosen.
        If txtCondicionVenta.SelectedValue IsNot Nothing AndAlso txtCondicionVenta.SelectedValue.ToString = "02" Then
            If txtplazocredito.SelectedValue Is Nothing OrElse txtplazocredito.SelectedValue.ToString = "0" Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
        End If
        ' The checks run in a fixed order, and a later failure replaces the message from an
        ' earlier one. For example, with no currency and no condition selected, the user sees only
        ' the condition message.
        If txtCondicionVenta.SelectedValue Is Nothing OrElse txtCondicionVenta.SelectedValue.ToString = "-" Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If
        ' This check fails when the supplier name or its identification type is empty.
        If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
            validacion = False
            RspuestaValidacion = "El documento recibido no tiene un proveedor identificado"
        End If
        ' An empty "Código Producto" means the supplier's product has no matching internal
        ' product. When several rows fail, the message names the supplier code of the last one.
        For Each row As DataGridViewRow In DGVFACTURA.Rows
            If row.Cells("Código Producto").Value.ToString = "" Then
                validacion = False
                RspuestaValidacion = "El producto del proveedor " & row.Cells("Código Proveedor").Value.ToString & " no está homologado. Homologuelo en la configuración de recepción de documentos."
            End If
        Next
        ' This is checked last, so a document with no lines reports this message above all others.
        ' The total is compared as text, so only a label that reads exactly "0" or is empty fails;
        ' "0.00" does not.
        If DGVFACTURA.Rows.Count = 0 Or lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0" Then
            validacion = False
            RspuestaValidacion = "El documento recibido no tiene productos"
        End If
    End Sub

    ''' <summary>
    ''' Saves one purchase line per grid row. A row counts as saved only when the reply is "EXITO".
    ''' </summary>
    Private Function GuardarDetalles(ByVal id_documento_interno As Integer) As Boolean
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' Rows are saved in grid order, and the loop stops at the first row whose reply is not
            ' "EXITO". Rows saved before that one are not undone by this method.
            For i As Integer = 0 To DGVFACTURA.Rows.Count - 1
                Dim row As DataGridViewRow = DGVFACTURA.Rows(i)
                ' Each line sends the internal product code, the location from txtubicacion, the
                ' quantity, the unit price, the discount and the supplier's identification type,
                ' all taken from the received document.
                If wsw.ProcesoDetalleFacturasCompra(VariablesLocales.id_cliente_ws, id_documento_interno, row.Cells("Código Producto").Value, txtubicacion.Text, row.Cells("Cantidad").Value, row.Cells("Precio Unitario").Value, row.Cells("% Descuento").Value, vcedulaTipo, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria).ToString <> "EXITO" Then
                    MsgBox("MENSAJE: El detalle: " & row.Cells("Código Producto").Value & " no se pudo guardar.  Favor comunicarse con el area de Tecnología.")
                    Return False
                End If
            Next
            Return True
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
        ' This line is reached only after one of the caught exceptions.
        Return False
    End Function

    ''' <summary>
    ''' Two-phase save like frmFacturaCompra: document 0 creates the header and returns its number,
    ''' the lines are saved, and a second call with flag "S" completes the header. The caller gets 0
    ''' when the purchase invoice could not be created.
    ''' </summary>
    Public Function GuardarFacturaCompleta(ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String,
                                           ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String,
                                           ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String,
                                           ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String) As Integer
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsw As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' The first call uses document 0 and mostly empty values to create the header. It
            ' returns the new internal number, and a result of 0 or less means the header was not
            ' created.
            Dim consecutivoInterno As Integer = wsw.ProcesoFacturasCompra(VariablesLocales.id_cliente_ws, 0, 0, "", "", sucursal, nro_terminal, nom_localizacion, "", "", 0, "", "", 0, "", isguardado, "", VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            If consecutivoInterno <= 0 Then
                MsgBox("ERROR: No se pudo crear la factura de compra. Favor comunicarse con el area de Tecnología")
                Return 0
            End If
            ' The lines need the number returned by the first call, so they are saved between the
            ' two header calls. If they fail, the header created above is not removed here.
            If Not GuardarDetalles(consecutivoInterno) Then
                Return 0
            End If
            ' The second call completes the header created above with its number and all the
            ' document data. Only a negative result counts as failure here, while the first call
            ' treats 0 as a failure too.
            If wsw.ProcesoFacturasCompra(VariablesLocales.id_cliente_ws, consecutivoInterno, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, "S", codigo_actividad, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario) < 0 Then
                MsgBox("ERROR: No se pudo guardar la factura de compra. Favor comunicarse con el area de Tecnología")
                Return 0
            End If
            Return consecutivoInterno
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
        ' A caught exception also returns 0, so the caller cannot tell it apart from a reported
        ' failure.
        Return 0
    End Function

    ''' <summary>
    ''' Links the received temporary document to the internal purchase invoice with flag "S", sending
    ''' back the totals it was received with. It succeeds only when the first row's msg is "EXITO".
    ''' </summary>
    Private Function ActualizarFacturaTemporal(ByVal id_documento_interno As Integer) As Boolean
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The header row loaded earlier. Its totals are passed back exactly as they were
            ' received.
            Dim d As DataRow = vDatosDocumento
            ' The empty seventh argument and the internal purchase invoice number are sent
            ' together with the current combo selections. The combo values may differ from what
            ' was received if the user changed them.
            If FentabexToolsServiceClientInstance.Instancia.ProcesoFacturasTemporalesRecepcion(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, vClaveHacienda, vcedulaTipo, vcedulaCliente, vConsultaSucursal, "", id_documento_interno,
                                                                                               vConsultaTerminal, vConsultaLocalizacion, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, CDec(txttipocambio.Text), txtobservaciones.Text, "S", vCodigoActividad, vEsGasto, vFechaEmision,
                                                                                               d("total_servicios_gravados"), d("total_servicios_excentos"), d("total_servicios_exonerado"), d("total_mercancias_gravadas"), d("total_mercancias_excentas"), d("total_mercancias_exonerada"),
                                                                                               d("total_gravado"), d("total_excento"), d("total_exonerado"), d("total_venta"), d("total_descuentos"), d("total_venta_neta"), d("total_impuesto"), d("total_otros_cargos"), d("total_comprobante"), d("total_IVA"), d("total_IVA_devuelto"),
                                                                                               VariablesLocales.ZonaHoraria, VariablesLocales.Usuario).Tables(0).Rows(0)("msg").ToString = "EXITO" Then
                Return True
            Else
                Return False
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
        Return False
    End Function

    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        ' The object SelectedValue is compared with "02". When another condition is chosen, the
        ' term combo is reloaded, which clears any term picked earlier.
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            Utils.CargarComboPlazoCredito(txtplazocredito)
        End If
    End Sub

    Private Sub btnConvertirAFacturaDefinitiva_Click(sender As Object, e As EventArgs) Handles btnConvertirAFacturaDefinitiva.Click
        Dim rspCaja As String = ""
        ' The cash register must be open before anything is saved, as in the credit note viewer.
        rspCaja = Utils.validarCajaUsuario
        ' Nothing means the cash check gave no status, and the click does nothing more.
        If rspCaja Is Nothing Then Return
        ' For "CIERRE DIARIO", the user may run the closing dialog. The form is disposed either
        ' way, so the conversion must be started again.
        If rspCaja = "CIERRE DIARIO" Then
            If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", vbYesNo) = MsgBoxResult.Yes Then
                Dim frm = New frmCierreCajaUsuario()
                frm.ShowDialog()
            End If
            Me.Dispose()
            Return
        ElseIf rspCaja = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim frm = New frmAperturaCaja()
            frm.ShowDialog()
            Me.Dispose()
            Return
        End If

        ' Validation runs only after the cash check has passed.
        ValidarCampos()
        If validacion = False Then
            MsgBox(RspuestaValidacion)
            Return
        End If

        ' The branch, terminal and location of the purchase invoice come from the logged-in user,
        ' not from the received document's keys. The term's SelectedValue is converted to the
        ' Integer parameter.
        Dim facturaInsertada = GuardarFacturaCompleta(vClaveHacienda, vcedulaTipo, vcedulaCliente, VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, CDec(txttipocambio.Text), txtobservaciones.Text, vindFactNueva, vCodigoActividad)
        ' A result of 0 means a message has already been shown, so the click simply stops.
        If facturaInsertada = 0 Then
            Return
        End If
        ' The purchase invoice already exists at this point. A failed update of the received
        ' document is only reported, and the flow goes on to show the purchase invoice.
        If ActualizarFacturaTemporal(facturaInsertada) = False Then
            MsgBox("Ha ocurrio un error actualizando la factura de Recepción. Factura de compra creada correctamente.")
        End If
        MsgBox("Procesado Exitosamente. Se mostrará la factura de compra creada.")
        ' This form is hidden while the purchase invoice viewer is shown modally, and it is closed
        ' once the viewer returns.
        Me.Hide()
        Dim ver As New frmFacturaCompraVer()
        ver.CargarEditar(facturaInsertada, VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString)
        ver.ShowDialog()
        Me.Close()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Closes the form without saving anything.
        Me.Close()
    End Sub
End Class
