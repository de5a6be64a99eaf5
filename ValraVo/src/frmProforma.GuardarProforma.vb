' Runs the proforma save path. ValidarCampos checks the header and leaves one message in
' RspuestaValidacion. btnEmitir_Click then fills defaults and passes the header to
' GuardarProformaCompleta, which calls ProcesoProformasPV and acts on the integer it returns.
' ValidarCamposProducto checks a product line and adds the client's fixed discount into
' txtdesccompra, using vDescuentoFijoAplicado and the TextChanged handler so the discount is added
' once per edit. Every service call here handles timeout, fault and communication errors the same
' way: show a message, hide the form and abort the client.
Imports System.ServiceModel
Imports FontAwesome.Sharp
Imports ValraVo.WSwolkPV

Partial Public Class frmProforma
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the exact discount text produced after the client's fixed discount was added. Nothing
    ''' means the fixed discount still has to be added on the next ValidarCamposProducto call.
    ''' </summary>
    Private vDescuentoFijoAplicado As String = Nothing

    Private Sub txtdesccompra_TextChanged(sender As Object, e As EventArgs) Handles txtdesccompra.TextChanged
        ' Any edit that makes the box differ from the stored text clears the marker, so the fixed
        ' discount is added again on top of the user's new value. This also fires when
        ' ValidarCamposProducto writes the sum, which is why that method stores the marker only
        ' after writing the text.
        If txtdesccompra.Text <> vDescuentoFijoAplicado Then vDescuentoFijoAplicado = Nothing
    End Sub

    ''' <summary>
    ''' Asks the service for the user's cash-register check and returns the text in column
    ''' respuestacaja of the first row of the first table. After a handled timeout, fault or
    ''' communication error it returns Nothing, because roll is never assigned.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()
        Dim roll As String
        Try
            Dim ws2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()
            Dim ds As New DataSet
            'contraloría de cajs del usuario.
            roll = ws2.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria).Tables(0).Rows(0)("respuestacaja").ToString
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so this handler must stay before
            ' the CommunicationException handler or it would never be reached.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
        Return roll
    End Function

#Region "PROCEDIMIENTOS NUEVOS"

    ' EVENTOS DE PRESENTACION

    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click
        ValidarCampos()
        ' ValidarCampos reports through the shared flag and message fields rather than a return
        ' value, so it must run first on every click.
        If validacion = False Then
            MsgBox(RspuestaValidacion)
        Else


            ' A blank name becomes the generic client, and the ID type and number are emptied so
            ' the service receives no identification for it.
            If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
                txtnombreCliente.Text = "CLIENTE GENERICO"
                vcedulaTipo = ""
                vcedulaCliente = ""
            End If
            If txtobservaciones.Text = "" Then
                txtobservaciones.Text = "SIN OBSERVACIONES"
            End If
            vindFactNueva = "S"
            ' txtDocu.Text and txttipocambio.Text are converted implicitly to the Integer and
            ' Decimal parameters, and the literal 0 becomes the text "0" for consecutivoMH.
            GuardarProformaCompleta(txtDocu.Text, 0, vcedulaTipo, vcedulaCliente, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, txttipocambio.Text, txtobservaciones.Text, vindFactNueva, CBActividadEconomica.SelectedValue)
            fechaEmision = Date.Now.ToString("o")
        End If


    End Sub
    ''' <summary>
    ''' Every check overwrites RspuestaValidacion, so when several fail only the last one's message
    ''' is shown. For example, a missing currency together with a zero total reports only the
    ''' product message.
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""
        ' The comparison sits inside Trim, so its Boolean becomes the text "True" or "False" and
        ' If converts it back. The condition is therefore just the comparison itself.
        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If
        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If
        ' The checks for a credit term and a registered client apply only to sale condition "02".
        ' Or evaluates both sides, so an empty vcedulaTipo fails even when a name was typed.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then
            If Trim(txtplazocredito.SelectedValue.ToString = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la proforma es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If
        If Trim(txtCondicionVenta.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If

        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If

        If (lblAfiliado.Text <> String.Empty) Then
            If (txtplazocredito.SelectedValue > vDiasAfiliado) Then
                validacion = False
                RspuestaValidacion = "El plazo del crédito es mayor al asignado para el afilaido seleccionado"
            End If
            ' For example, a total of 50000 plus a balance of 20000 gives 70000, which exceeds a
            ' limit of 60000 and fails.
            If ((Convert.ToDecimal(lbltotaltotal.Text)) + vSaldoAfiliado > vLimiteAfiliado) Then
                validacion = False
                RspuestaValidacion = "El monto de la proforma más el saldo del afiliado sobrepara el límite de crédito permitido"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses the same last-failure-wins pattern as ValidarCampos, through validacionPro and
    ''' RspuestaValidacionPro. It also rewrites the discount and quantity boxes as a side effect.
    ''' </summary>
    Private Sub ValidarCamposProducto()
        validacionPro = True
        RspuestaValidacionPro = ""

        ' With no fixed client discount, an empty discount box becomes "0". A fixed discount of
        ' "0.000" falls through to the last branch, which does the same.
        If Trim(txtdesccompra.Text) = "" And desc_fijo_cliente = "" Then
            txtdesccompra.Text = "0"
        ElseIf desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then
            ' The fixed discount is added only if it was never added, or if the box changed since
            ' it was. Calling this twice without an edit therefore does not add it twice.
            If vDescuentoFijoAplicado Is Nothing OrElse txtdesccompra.Text <> vDescuentoFijoAplicado Then
                Dim val1 As Decimal = IIf(txtdesccompra.Text.Trim = "", "0", txtdesccompra.Text.Trim)

                ' An empty box counts as 0. For example, a fixed discount of 5 and a typed 2 put
                ' their sum, 7, in the box.
                Dim sum = CDec(desc_fijo_cliente) + val1
                txtdesccompra.Text = sum.ToString
                ' This must follow the text assignment. Writing the text fires TextChanged, which
                ' clears the marker before it is stored here.
                vDescuentoFijoAplicado = txtdesccompra.Text
            End If

        ElseIf Trim(txtdesccompra.Text) = "" Then
            txtdesccompra.Text = "0"
        End If

        If Trim(txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If
        If Trim(txtCantidad.Text) = "" Then
            ' A blank quantity defaults to one unit and does not fail validation.
            txtCantidad.Text = 1
        End If
        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema proforma NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub

    ' PERSISTENCIA: ESTE PROCEDIMIENTO GUARDA LA PROFORMA EN FINAL Y FINITO
    Public Sub GuardarProformaCompleta(ByVal id_proformaPV As Integer,
                                       ByVal consecutivoMH As String,
                                       id_tipo_identificacion As String,
                                       identificacion_cliente As String,
                                       sucursal As String,
                                       nro_terminal As String,
                                       nom_localizacion As String,
                                       cliente As String,
                                       id_condicion_venta As String,
                                       plazo_credito As Integer,
                                       id_medio_pago As String,
                                       id_moneda As String,
                                       tipo_cambio As Decimal,
                                       observaciones As String,
                                       isguardado As String,
                                       codigo_actividad As String)

        ' The two branches differ only in the affiliate argument: vCodigoAfiliado when vAfiliado
        ' is set, and Nothing otherwise.
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()

        Try

            Dim WS5 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()
            Dim respuesta As String = String.Empty
            Dim result As Integer
            ' CORRECCION CEDIS
            ' AGREGAR EL CODIGO DE AFILIADO
            If (vAfiliado) Then
                result = WS5.ProcesoProformasPV(id_cliente_ws,
                                                                      id_proformaPV,
                                                                     consecutivoMH,
                                                                     id_tipo_identificacion,
                                                                     identificacion_cliente,
                                                                     sucursal,
                                                                     nro_terminal,
                                                                     nom_localizacion,
                                                                     cliente,
                                                                     id_condicion_venta,
                                                                     plazo_credito,
                                                                     id_medio_pago,
                                                                     id_moneda,
                                                                     tipo_cambio,
                                                                     observaciones,
                                                                     isguardado,
                                                                     vCodigoAfiliado,
                                                                     codigo_actividad,
                                                                     ZonaHoraria,
                                                                     Usuario)


            Else
                result = WS5.ProcesoProformasPV(id_cliente_ws,
                                                                      id_proformaPV,
                                                                     consecutivoMH,
                                                                     id_tipo_identificacion,
                                                                     identificacion_cliente,
                                                                     sucursal,
                                                                     nro_terminal,
                                                                     nom_localizacion,
                                                                     cliente,
                                                                     id_condicion_venta,
                                                                     plazo_credito,
                                                                     id_medio_pago,
                                                                     id_moneda,
                                                                     tipo_cambio,
                                                                     observaciones,
                                                                     isguardado,
                                                                     Nothing,
                                                                     codigo_actividad,
                                                                     ZonaHoraria,
                                                                     Usuario)
            End If
            ' The integer result picks the outcome. A negative value is an error and closes the
            ' form. Zero means processed, so mail data is loaded and print and email are enabled.
            ' A positive value is kept as the document number.
            If (result < 0) Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf (result = 0) Then
                ObtenerDatosCorreo()
                btnImprimir.Enabled = True
                btnenviaremail.Enabled = True
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                ' The stored number is what the next Emitir click passes back as id_proformaPV,
                ' and what ValidarCamposProducto requires to be non-empty.
                txtDocu.Text = result.ToString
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

    End Sub
    ''' <summary>
    ''' Caches the sale conditions in the shared CondicionVentas data set, which must already exist
    ''' because its Tables count is read. Only the first call with an empty set contacts the
    ''' service; later calls rebind the combo from the cache.
    ''' </summary>
    Public Sub CargarCondicionVenta()

        If CondicionVentas.Tables.Count = 0 Then
            Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()

            Try

                Dim ws2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()
                Dim ds As New DataSet

                ' CondicionVentas is assigned only after this call returns. A failed load leaves
                ' the cache empty, so the next call tries the service again.
                ds = ws2.SelectCondicionVentas

                CondicionVentas = ds

                txtCondicionVenta.DataSource = ds.Tables(0)
                txtCondicionVenta.DisplayMember = "condicion_venta"
                txtCondicionVenta.ValueMember = "id_condicion_venta"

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
        Else
            ' The display and value members are set again because every call rebinds the
            ' DataSource. Both branches use the same column names.
            txtCondicionVenta.DataSource = CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"


        End If

    End Sub

#End Region

End Class
