' Checks and emits a restaurant sale invoice, keeps its line discount and service-charge inputs
' consistent, and reloads its totals from the remote service. btnEmitir_Click drives emission:
' ValidarCampos sets the shared validacion/RspuestaValidacion pair, then the invoice is saved,
' linked to a vendor and to a table, cached, and its main payment method read back. Service calls
' share one error pattern: timeout, fault and communication failures show a message, hide the form
' and abort the shared client. The product and service-charge checks fill their own flag/message
' fields for callers elsewhere in the class.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Management
Imports ValraVo.Exoneraciones
Imports Newtonsoft.Json
Imports System.Net.Http
Imports ValraVo.WSwolkPV
Imports ValraVo.WSHacienda
Partial Public Class frmFacturaVentaRestauEditar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the "respuestacaja" column of the first row the service returns for the current
    ''' user. If the call times out or fails, the form is hidden, the client is aborted and the
    ''' function returns Nothing.
    ''' </summary>
    Private Function validarCajaUsuario() As String

        Dim proxy2 = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy = FentabexToolsServiceClientInstance.Instancia
            Dim dtserver As New DataSet
            dtserver = proxy.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)
            validarCajaUsuario = dtserver.Tables(0).Rows(0)("respuestacaja").ToString
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy2.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy2.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            proxy2.Abort()
        End Try
    End Function

    ''' <summary>
    ''' Runs only when a vendor was chosen. A False reply from the service maps to 0, which shows an
    ''' error and closes the form; btnEmitir_Click checks IsDisposed afterwards for this case.
    ''' </summary>
    Private Sub GuardarRelacionVentaVendedor()
        If UsuarioVenta <> String.Empty Then
            Dim resultado As Integer
            resultado = If(FentabexToolsServiceClientInstance.Instancia.ProcesoRelacionVentaVendedor(id_cliente_ws, txtDocu.Text, UsuarioVentaGuardado, UsuarioUbicacion.ToString, Usuario, ZonaHoraria), 1, 0)
            If resultado = 0 Then
                MsgBox("ERROR: Ha ocurrido un error al guardar la venta para el vendedor seleccionado. Favor comunicarse con el area de Tecnología")
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order matters: validation must pass before anything is saved, and the invoice must exist
    ''' before the vendor link, table link and cache are written against txtDocu.
    ''' </summary>
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click

        'ANTES de COBRAR VALIDAMOS SI ALGUN CAMPO obligatorio FALTA

        ValidarCampos()

        If validacion = False Then
            MsgBox(RspuestaValidacion)
            Exit Sub
        End If
        ' A blank or generic client is saved as the generic client with an empty ID type and
        ' number, so no registered client data goes with the invoice.
        If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
            txtnombreCliente.Text = "CLIENTE GENERICO"
            vcedulaTipo = ""
            vcedulaCliente = ""


        End If

        If txtobservaciones.Text = "" Then
            txtobservaciones.Text = "SIN OBSERVACIONES"
        End If

        ' Marking the invoice as new here also satisfies the vindFactNueva condition in
        ' GuardarMesaFactura, so only the pending amount decides whether the table is processed.
        vindFactNueva = "S"

        GuardarFacturaCompleta(CInt(txtDocu.Text), vverClaveHacienda, vcedulaTipo, vcedulaCliente,
              UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString,
              txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue,
              txtmedioPago.SelectedValue, MonedaGlobal, TipoCambioGlobla, CBActividadEconomica.SelectedValue,
              txtobservaciones.Text, vindFactNueva)
        GuardarRelacionVentaVendedor()
        ' Stops emission if the vendor step closed the form, so no table, cache or reload calls
        ' run on a disposed form.
        If IsDisposed Then
            Exit Sub
        End If

        'GUARDAR DATOS DE MESA - SI EXISTE MESA
        If id_mesa <> "" Then
            GuardarMesaFactura()
        End If

        SaveDetallesFacturaCache()

        Dim dtserver As New DataSet
        dtserver = FentabexToolsServiceClientInstance.Instancia.SelecttraerDatosVerFactura(id_cliente_ws, txtDocu.Text, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString)

        ' The payment method shown is the one stored with the invoice, not the one picked before
        ' saving; it is left unchanged if the service returns no rows.
        If dtserver.Tables.Count > 0 AndAlso dtserver.Tables(0).Rows.Count > 0 Then
            Me.txtmedioPago.SelectedValue = dtserver.Tables(0).Rows(0)("id_medio_pago").ToString 'Medio de pago principal
        End If
    End Sub
    ''' <summary>
    ''' Links the table in id_mesa to the invoice number in txtDocu, and only when an amount is
    ''' still pending on a new invoice. A False reply shows an error and closes the form.
    ''' </summary>
    Private Function GuardarMesaFactura()
        Dim proxy2 = FentabexToolsServiceClientInstance.Instancia
        Try

            If montoPendienteNuevo <> 0 AndAlso vindFactNueva = "S" Then
                Dim CAJA As String
                CAJA = txtDocu.Text
                Try
                    Dim resultado As Boolean
                    resultado = FentabexToolsServiceClientInstance.Instancia.ProcesaMesasFacturasPV(id_cliente_ws, UsuarioUbicacion, CInt(id_mesa), CInt(CAJA), Usuario, ZonaHoraria)
                    If resultado = False Then
                        MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                        Me.Close()
                    End If
                Catch ex As TimeoutException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                    Me.Hide()
                    proxy2.Abort()
                Catch ex As ServiceModel.FaultException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                    Me.Hide()
                    proxy2.Abort()
                Catch ex As ServiceModel.CommunicationException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                    Me.Hide()
                    proxy2.Abort()
                End Try


            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy2.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy2.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            proxy2.Abort()
        End Try
    End Function
    ''' <summary>
    ''' Each check that fails overwrites RspuestaValidacion, so only the last failing check's
    ''' message is shown. For example, with no currency and no product selected, the user sees only
    ''' the product message.
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""

        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If

        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ' Condition code "02" is credit; it also needs a credit term and a client whose ID type is
        ' known.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then


            If Trim(txtplazocredito.SelectedValue.ToString = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If

            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then

                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If

        If Trim(txtCondicionVenta.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If

        ' A total of "" or "0" means no product has been added.
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If

        'VALIDACITON AFILIADO ESPECIAL 
        If lblAfiliado.Text <> String.Empty Then
            'Validación DIAS de CREDITO
            If txtplazocredito.SelectedValue > vDiasAfiliado Then
                validacion = False
                RspuestaValidacion = "El plazo del crédito es mayor al asignado para el afilaido seleccionado"
            End If

            'Validación LIMITE de CREDITO
            If Convert.ToDecimal(lbltotaltotal.Text) + vSaldoAfiliado > vLimiteAfiliado Then
                validacion = False
                RspuestaValidacion = "El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido"
            End If
        End If
    End Sub


    ' Discount text last produced by adding the fixed client discount to the line discount.
    Private vDescLineaConFijo As String = Nothing

    ''' <summary>
    ''' Any text different from the remembered sum means the user typed a new line discount, so the
    ''' next check adds the fixed discount to it again.
    ''' </summary>
    Private Sub txtdesccompra_TextChanged(sender As Object, e As EventArgs) Handles txtdesccompra.TextChanged
        If txtdesccompra.Text.Trim() <> vDescLineaConFijo Then vDescLineaConFijo = Nothing
    End Sub

    Private Sub ValidarCamposProducto()
        validacionPro = True
        RspuestaValidacionPro = ""

        ' A blank or "." discount becomes "0" when the client has no fixed discount.
        If (Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = ".") And desc_fijo_cliente = "" Then
            txtdesccompra.Text = "0"
        ElseIf desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then ''DESCUENTO FIJO DEL CLIENTE
            ' A value that already holds the fixed discount is left as it is.
            If vDescLineaConFijo Is Nothing OrElse txtdesccompra.Text.Trim() <> vDescLineaConFijo Then
                Dim x As Decimal
                x = IIf(txtdesccompra.Text.Trim = "" Or txtdesccompra.Text.Trim = ".", "0", txtdesccompra.Text.Trim)
                txtdesccompra.Text = CDec(desc_fijo_cliente) + x
                vDescLineaConFijo = txtdesccompra.Text.Trim()
            End If
        ElseIf Trim(txtdesccompra.Text) = "" Or Trim(txtdesccompra.Text) = "." Then
            txtdesccompra.Text = "0"
        End If

        If Trim(txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If

        ' A blank or "." quantity defaults to one unit.
        If Trim(txtCantidad.Text) = "" Or Trim(txtCantidad.Text) = "." Then
            txtCantidad.Text = 1
        End If

        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If
    End Sub

    ''' <summary>
    ''' Unlike ValidarCamposProducto, any typed discount is dropped: the field becomes the fixed
    ''' client discount if there is one, otherwise "0".
    ''' </summary>
    Private Sub ValidaProductoBotones()
        validacionProBOTO = True
        RspuestaValidacionPro = ""

        If Trim(txtdesccompra.Text) = "" And desc_fijo_cliente = "" Then
            txtdesccompra.Text = "0"
        ElseIf desc_fijo_cliente <> "" And desc_fijo_cliente <> "0.000" Then ''DESCUENTO FIJO DEL CLIENTE
            txtdesccompra.Text = desc_fijo_cliente
        Else
            txtdesccompra.Text = "0"
        End If

        If Trim(txtcodpro.Text) = "" Then
            txtcodpro.Text = ""
        End If

        If Trim(txtCantidad.Text) = "" Then
            txtCantidad.Text = 1
        End If


        If Trim(txtDocu.Text) = "" Then
            validacionProBOTO = False
            RspuestaValidacionProBOTO = "Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If
    End Sub
    ''' <summary>
    ''' A service-charge line always has no discount and a quantity of one; for example, a quantity
    ''' of 3 is reset to 1.
    ''' </summary>
    Private Sub ValidarCamposImpuesToServicio()
        validacionIS = True
        RspuestaValidacionIS = ""

        'QUITAR AQUI DESCUENTO a 0
        txtdesccompra.Text = "0"

        If Trim(txtcodpro.Text) = "" Then
            txtcodpro.Text = ""
        End If

        If Trim(txtCantidad.Text) = "" Then
            txtCantidad.Text = 1
        ElseIf txtCantidad.Text > 1 Then
            txtCantidad.Text = 1
        End If

        'SEGUN TABLA DE PARAMETROS
        'NO TENER PRODUCTO EN 0
        If lblsubtotal2.Text = "" Or lblsubtotal2.Text = "0" Then
            validacionIS = False
            RspuestaValidacionIS = "Se debe de elegir un producto de venta para poder calcular el impuesto de servicio"
        End If

        'ERRORES PRECAUCIONALES
        If Trim(txtDocu.Text) = "" Then
            validacionIS = False
            RspuestaValidacionIS = "Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub
    ''' <summary>
    ''' Reads the first totals row for the invoice in txtDocu into the subtotal, discount, tax and
    ''' total labels. On service errors it follows the same hide-and-abort handling as the other
    ''' calls.
    ''' </summary>
    Private Sub traertarifastotales()

        Dim proxy2 = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim rowserver As DataRow

            rowserver = FentabexToolsServiceClientInstance.Instancia.Selectfacturatotales(id_cliente_ws, UsuarioUbicacion, CInt(txtDocu.Text)).Tables(0).Rows(0)
            lblsubtotal1.Text = rowserver("SUBTOTAL").ToString
            lbldescuentos.Text = rowserver("MONDESCUENTO").ToString
            lblsubtotal2.Text = rowserver("SUBTOTALDESC").ToString
            lblimpuestos.Text = rowserver("MONIMPUESTO").ToString
            ' An empty final total is shown as "0.00", so the "" or "0" check in ValidarCampos
            ' does not flag it as empty.
            lbltotaltotal.Text = IIf(rowserver("TOTALFINAL").ToString = "", "0.00", rowserver("TOTALFINAL").ToString)
            ' Runs only after the labels hold the new totals.
            CargarTotalesOtrasMonedas()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy2.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy2.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            proxy2.Abort()
        End Try
    End Sub

End Class
