' Displays a sales quote kept by a remote WCF service. It either creates an empty header for the
' logged-in user's branch, terminal and location, or loads an existing quote through CargarEditar,
' and then lets the user print it, mail it or turn it into an invoice. Each operation calls the
' shared client from FentabexToolsServiceClientInstance.Instancia and copies the returned DataSet
' values into controls; on a timeout, fault or communication error it shows a message, hides the
' form and aborts the client. Form fields carry the state that crosses methods: the keys of a
' loaded quote, whether the quote was saved, the client's identity and email, and the affiliate
' credit figures checked before saving. Totals go from the service into the total labels and then
' through CargarTotalesOtrasMonedas, which rebuilds the second-currency panel whenever the
' exchange-rate box changes.
Imports System.ServiceModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports MODFacturaV43


Public Class frmProformaVer

    ''' <summary>
    ''' Client identification number and its type, filled when a quote is loaded and cleared when
    ''' the quote is emitted for the generic client; an empty type makes ValidarCampos reject a
    ''' quote under sale condition "02".
    ''' </summary>
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' "N" while the quote is only a temporary header. btnEmitir_Click sets "S" before saving, and
    ''' the closing handler deletes the quote on the server only while the value is still "N";
    ''' CargarEncabezadoProforma also sends it as the saved flag when it creates the header.
    ''' </summary>
    Dim vindFactNueva As String = "N"
    ''' <summary>
    ''' Output of ValidarCampos, reset at the start of every run, so it only reflects the most
    ''' recent check.
    ''' </summary>
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    ''' <summary>
    ''' Passed into the payment dialog by GuardarFacturaCompleta and overwritten with the dialog's
    ''' values when it closes, so a second opening continues from the first one's pending amount and
    ''' saved state.
    ''' </summary>
    Dim PagoguardadoP As Boolean = False
    Dim montoPendienteNuevo As Decimal = 0
    Dim TextToPrint As String
    ''' <summary>
    ''' Affiliate credit figures: ValidarCampos compares the chosen term with vDiasAfiliado and the
    ''' balance plus the total with vLimiteAfiliado, and vAfiliado decides whether
    ''' GuardarProformaCompleta sends vCodigoAfiliado or Nothing.
    ''' </summary>
    Dim vLimiteAfiliado As Decimal = 0
    Dim vSaldoAfiliado As Decimal = 0
    Dim vDiasAfiliado As Short = 0
    Dim vAfiliado As Boolean = False
    Dim vCodigoAfiliado As String = String.Empty
    ''' <summary>
    ''' Keys of a quote opened through CargarEditar. vConsultaProformaPV stays 0 for a new quote,
    ''' and CargarTotalesOtrasMonedas uses that to decide whether to fetch a fresh exchange rate or
    ''' keep the stored one.
    ''' </summary>
    Dim vConsultaProformaPV As Integer = 0
    Dim vConsultaSucursal As String = ""
    Dim vConsultaTerminal As String = ""
    Dim vConsultaLocalizacion As String = ""
    ''' <summary>
    ''' Client email read from the second table returned by traerDatosVerProforma; it stays empty
    ''' when that table has no rows, and then only the typed copy field can receive the mail.
    ''' </summary>
    Dim vCorreoCliente As String = String.Empty

    ''' <summary>
    ''' Returns "respuestacaja" from the service, and the load handler refuses the form when it is
    ''' "CERRADA". After a caught service error the function returns Nothing, on which the load
    ''' handler disposes the form too.
    ''' </summary>
    Private Function validarCajaUsuario() As String

        ' The client is held outside the Try so every catch block can abort it.
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim dsR As New DataSet
            Dim pro = FentabexToolsServiceClientInstance.Instancia
            dsR = pro.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)

            ' Only row 0 of the first table is read; an empty result raises an index exception,
            ' which none of the three catch blocks handles.
            validarCajaUsuario = dsR.Tables(0).Rows(0).Item("respuestacaja").ToString

        Catch TimeoutException As TimeoutException

            ' Every catch block in this form has the same shape: show the message, hide the form,
            ' then Abort, which ends the WCF channel at once instead of closing it gracefully,
            ' since a faulted channel cannot be closed normally.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try

    End Function
    ''' <summary>
    ''' Saves the quote as final. ValidarCampos must pass first; a blank name falls back to the
    ''' generic client with its identity cleared, blank remarks get a default text, and the
    ''' indicator becomes "S" before GuardarProformaCompleta runs, so closing the form later keeps
    ''' the quote.
    ''' </summary>
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs)
        ValidarCampos()
        If validacion = False Then
            MsgBox(RspuestaValidacion)
            Return
        End If


        ' A typed name that is neither blank nor the generic label keeps the identification loaded
        ' with the quote.
        If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
            txtnombreCliente.Text = "CLIENTE GENERICO"
            vcedulaTipo = ""
            vcedulaCliente = ""
        End If

        If txtobservaciones.Text = "" Then
            txtobservaciones.Text = "SIN OBSERVACIONES"
        End If


        vindFactNueva = "S"

        ' txtDocu.Text and txttipocambio.Text are converted implicitly to the Integer and Decimal
        ' parameters, and consecutivoMH is always sent as 0 from here.
        GuardarProformaCompleta(txtDocu.Text,
                        0,
                    vcedulaTipo,
                           vcedulaCliente,
                           UsuarioSucursal.ToString,
                           UsuarioTerminal.ToString,
                           UsuarioUbicacion.ToString,
                           txtnombreCliente.Text,
                        txtCondicionVenta.SelectedValue,
                              txtplazocredito.SelectedValue,
                              txtmedioPago.SelectedValue,
                              txtmondeda.SelectedValue,
                              txttipocambio.Text,
                              txtobservaciones.Text,
                              vindFactNueva)
    End Sub

    ''' <summary>
    ''' Runs every check without stopping, so when several fail only the last message survives: with
    ''' no currency chosen and a zero total, the user sees "Seleccionar un producto para Venta".
    ''' Each test wraps a Boolean comparison in Trim, which turns it into "True" or "False" text
    ''' that If converts back to a Boolean.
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
        ' Under sale condition "02" both a credit term other than "0" and a registered client (a
        ' non-empty identification type) are required.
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

        ' The affiliate checks run whenever lblAfiliado shows any text. Example: a balance of 400
        ' plus a total of 700 is 1,100, above a limit of 1,000, so validation fails.
        If lblAfiliado.Text <> String.Empty Then 'Es Afiliado
            'Validar dia de credito
            If txtplazocredito.SelectedValue > vDiasAfiliado Then
                validacion = False
                RspuestaValidacion = "El plazo del crédito es mayor al asignado para el afilaido seleccionado"
            End If
            'Validar monto de  credito con total
            If vSaldoAfiliado + Convert.ToDecimal(lbltotaltotal.Text) > vLimiteAfiliado Then
                validacion = False
                RspuestaValidacion = "El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the summary totals of the quote in txtDocu for the given location into the five total
    ''' labels, then refreshes the second-currency panel; used for a quote opened by query, whose
    ''' location may differ from the user's.
    ''' </summary>
    Private Sub traertarifastotales(ByVal Ubicacion As String)

        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim dsR As New DataSet
            Dim pro = FentabexToolsServiceClientInstance.Instancia
            dsR = pro.Selectproformatotales(id_cliente_ws, Ubicacion, txtDocu.Text)

            ' Values are copied as the service's raw text and replace any earlier formatting, such
            ' as the "##,##0.00" total set by traerDatosVerProforma.
            lblsubtotal1.Text = dsR.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = dsR.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = dsR.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = dsR.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = dsR.Tables(0).Rows(0).Item("TOTALFINAL").ToString
            CargarTotalesOtrasMonedas()

        Catch TimeoutException As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try

    End Sub


    ''' <summary>
    ''' Same steps as traertarifastotales, but it always reads with the logged-in user's location.
    ''' </summary>
    Private Sub traertarifastotalesproforma()

        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim dsR As New DataSet
            Dim pro = FentabexToolsServiceClientInstance.Instancia
            dsR = pro.Selectproformatotales(id_cliente_ws, UsuarioUbicacion, txtDocu.Text)

            lblsubtotal1.Text = dsR.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = dsR.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = dsR.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = dsR.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = dsR.Tables(0).Rows(0).Item("TOTALFINAL").ToString
            CargarTotalesOtrasMonedas()

        Catch TimeoutException As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Sends the whole quote to ProcesoProformasPV and acts on the integer it returns.
    ''' </summary>
    Public Sub GuardarProformaCompleta(id_proformaPV As Integer,
                                  consecutivoMH As Integer,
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
                                  isguardado As String)

        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim ident As Integer
            Dim pro = FentabexToolsServiceClientInstance.Instancia
            ' Only an affiliate sale carries vCodigoAfiliado; otherwise Nothing fills that slot.
            ' The economic-activity value, time zone and user are sent in both cases.
            If vAfiliado Then 'Es Afiliado
                ident = pro.ProcesoProformasPV(id_cliente_ws, id_proformaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, vCodigoAfiliado, CBActividadEconomica.SelectedValue, ZonaHoraria, Usuario)
            Else
                ident = pro.ProcesoProformasPV(id_cliente_ws, id_proformaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, CBActividadEconomica.SelectedValue, ZonaHoraria, Usuario)
            End If


            ' A negative result is a server error and closes the form. Zero means saved, so the
            ' client group is locked and totals, printing and mailing are enabled. A positive
            ' result is a number assigned by the server and is written into txtDocu.
            If ident < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf ident = 0 Then

                grbClientes.Enabled = False
                Totales.Enabled = True
                btnImprimir.Enabled = True
                btnenviaremail.Enabled = True

            Else
                txtDocu.Text = ident.ToString

            End If

        Catch TimeoutException As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try
    End Sub

    ''' <summary>
    ''' Binds the sale-condition combo and fetches the catalog only while the cache in
    ''' VariablesLocales has no tables; a failed fetch leaves the cache empty, so the next call
    ''' tries again.
    ''' </summary>
    Public Sub CargarCondicionVenta()
        If VariablesLocales.CondicionVentas.Tables.Count = 0 Then
            Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim dsR As New DataSet
                Dim pro = FentabexToolsServiceClientInstance.Instancia
                dsR = pro.SelectCondicionVentas()
                ' The DataSet is cached before binding, so later calls reuse it with the same
                ' display and value columns.
                VariablesLocales.CondicionVentas = dsR
                txtCondicionVenta.DataSource = dsR.Tables(0)
                txtCondicionVenta.DisplayMember = "condicion_venta"
                txtCondicionVenta.ValueMember = "id_condicion_venta"
            Catch TimeoutException As TimeoutException

                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                proxy.Abort()

            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                proxy.Abort()

            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
                Me.Hide()
                proxy.Abort()

            End Try
        Else
            txtCondicionVenta.DataSource = VariablesLocales.CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub

    ''' <summary>
    ''' Same caching and binding as CargarCondicionVenta, for payment methods; ValidarCampos rejects
    ''' the "-" value of this list.
    ''' </summary>
    Public Sub CargarMediosPagos()
        If VariablesLocales.MediosPagos.Tables.Count = 0 Then
            Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim dsR As New DataSet
                Dim pro = FentabexToolsServiceClientInstance.Instancia
                dsR = pro.SelectMediosPagos()
                VariablesLocales.MediosPagos = dsR
                txtmedioPago.DataSource = dsR.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"
            Catch TimeoutException As TimeoutException

                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                proxy.Abort()

            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                proxy.Abort()

            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
                Me.Hide()
                proxy.Abort()

            End Try
        Else
            txtmedioPago.DataSource = VariablesLocales.MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If
    End Sub

    ''' <summary>
    ''' Same caching and binding, for currencies. The id_moneda values are the ones compared with
    ''' MonedaGlobal and sent to the rate lookup.
    ''' </summary>
    Public Sub CargarMonedas()
        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim dsR As New DataSet
                Dim pro = FentabexToolsServiceClientInstance.Instancia
                dsR = pro.SelectMonedas()
                VariablesLocales.Monedas = dsR
                txtmondeda.DataSource = dsR.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"
            Catch TimeoutException As TimeoutException

                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                proxy.Abort()

            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                proxy.Abort()

            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
                Me.Hide()
                proxy.Abort()

            End Try
        Else
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub

    ''' <summary>
    ''' Asks ProcesoProformasPV to create an empty header for this user's branch, terminal and
    ''' location: the quote number and every client and sale field go as 0 or empty, while
    ''' vindFactNueva is still "N".
    ''' </summary>
    Public Sub CargarEncabezadoProforma()

        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim ident As Integer
            ident = FentabexToolsServiceClientInstance.Instancia.ProcesoProformasPV(id_cliente_ws, 0, 0, "", "", UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, "", "", 0,
                                                       "", "", 0, "", vindFactNueva, Nothing, CBActividadEconomica.SelectedValue, ZonaHoraria, Usuario)

            ' A positive result is the new quote number shown in txtDocu, zero only shows a
            ' success message, and a negative result closes the form.
            If ident < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf ident = 0 Then

                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                txtDocu.Text = ident.ToString

            End If

        Catch TimeoutException As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Binds the credit-term combo from the cached table and fills the cache from the service first
    ''' when it has no rows. This method has no catch blocks, so a service failure here propagates
    ''' to the caller.
    ''' </summary>
    Private Sub CargarPlazocredito()

        If VariablesLocales.PlazocreditoAux.Rows.Count = 0 Then
            VariablesLocales.PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            ' The "Codigo" values are what ValidarCampos compares with "0" and with vDiasAfiliado.
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        Else
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        End If


    End Sub

    ''' <summary>
    ''' Deletes the temporary quote on the server for this user's branch, terminal and location.
    ''' </summary>
    Public Sub EliminarProformaSinTerminar()
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim pro = FentabexToolsServiceClientInstance.Instancia
            ' With no number in txtDocu the header was never assigned, so only a message is shown
            ' and nothing is deleted.
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema Proforma NO asignada Correctamente")
            Else
                pro.EliminarProformaTemporalPV(id_cliente_ws, txtDocu.Text, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, Usuario, ZonaHoraria)
            End If

        Catch TimeoutException As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the service's rate for the selected currency and writes it into txttipocambio,
    ''' whose TextChanged handler recomputes the second-currency totals.
    ''' </summary>
    Private Sub traertarifasTipoCambio()

        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dsR As New DataSet
            Dim pro = FentabexToolsServiceClientInstance.Instancia
            ' Returns early while the currency combo is still empty, for example before
            ' CargarMonedas has bound it.
            If txtmondeda.Items.Count = 0 Then Return
            Dim monedaSeleccionada As String = txtmondeda.SelectedValue
            dsR = pro.SelecttarifasTipoCambio(id_cliente_ws, monedaSeleccionada.ToString)
            txttipocambio.Text = dsR.Tables(0).Rows(0).Item("tarifa").ToString

        Catch TimeoutException As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try
    End Sub

    ''' <summary>
    ''' Opens an existing quote for viewing. The order matters: every catalog combo, including the
    ''' economic-activity combo, must be bound before traerDatosVerProforma sets its SelectedValue,
    ''' because a value can only select an item that the list already contains.
    ''' </summary>
    Public Sub CargarEditar(ByVal proformaPV As Integer,
                            ByVal Sucursal As String,
                            ByVal Terminal As String,
                            ByVal localizacion As String)
        ' The keys are stored before any load, so traerDatosVerProforma and
        ' CargarTotalesOtrasMonedas already see a non-zero vConsultaProformaPV.
        vConsultaProformaPV = proformaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vConsultaLocalizacion = localizacion

        txtsucursal.Text = vConsultaSucursal
        txtterminal.Text = vConsultaTerminal
        txtubicacion.Text = vConsultaLocalizacion

        CargarCondicionVenta()
        CargarMediosPagos()
        CargarMonedas()
        CargarComboTiposActividadesEconomicasClienteWs(CBActividadEconomica)
        CargarPlazocredito()

        traerDatosVerProforma()

        ' The product grid is read with the quote's own location, not the user's.
        CargarProductos(id_cliente_ws, vConsultaLocalizacion, vConsultaProformaPV)

        ' A viewed quote cannot change its term or client, but it can be printed or mailed right
        ' away.
        txtplazocredito.Enabled = False
        btnImprimir.Enabled = True
        btnenviaremail.Enabled = True
        grbClientes.Enabled = False

    End Sub

    ''' <summary>
    ''' Fills the header controls from row 0 of the first table, reads the client email from the
    ''' second table when it has rows, enables conversion to an invoice, then loads the totals.
    ''' </summary>
    Private Sub traerDatosVerProforma()

        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim dsR As New DataSet
            Dim pro = FentabexToolsServiceClientInstance.Instancia
            Dim monedaSeleccionada As String = txtmondeda.SelectedValue
            dsR = pro.SelecttraerDatosVerProforma(id_cliente_ws, vConsultaProformaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

            txtterminal.Text = dsR.Tables(0).Rows(0).Item("N° Terminal").ToString
            txtubicacion.Text = dsR.Tables(0).Rows(0).Item("Localización").ToString
            txtsucursal.Text = dsR.Tables(0).Rows(0).Item("Sucursal").ToString
            txtDocu.Text = dsR.Tables(0).Rows(0).Item("N° Proforma").ToString
            txtnombreCliente.Text = dsR.Tables(0).Rows(0).Item("Clientes").ToString
            ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so the term
            ' combo stays disabled and no new rate is fetched for the currency.
            txtCondicionVenta.SelectedValue = dsR.Tables(0).Rows(0).Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = dsR.Tables(0).Rows(0).Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = dsR.Tables(0).Rows(0).Item("id_medio_pago").ToString
            txtmondeda.SelectedValue = dsR.Tables(0).Rows(0).Item("Monedas").ToString
            vcedulaCliente = dsR.Tables(0).Rows(0).Item("N° Identificación").ToString
            vcedulaTipo = dsR.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString
            txtobservaciones.Text = dsR.Tables(0).Rows(0).Item("Observaciones").ToString
            ' Writing the stored rate raises TextChanged. Because vConsultaProformaPV is already
            ' set, CargarTotalesOtrasMonedas keeps this rate instead of asking the service.
            txttipocambio.Text = dsR.Tables(0).Rows(0).Item("Tipo de Cambio").ToString
            ' Formatted with grouping, for example 1234.5 becomes "1,234.50" in a culture that
            ' groups with commas; traertarifastotales overwrites it shortly after with the
            ' service's text.
            lbltotaltotal.Text = CType(dsR.Tables(0).Rows(0).Item("Total de Comprobante"), Decimal).ToString("##,##0.00")
            lblfechacreacion.Text = dsR.Tables(0).Rows(0).Item("Fechas Creación").ToString
            If dsR.Tables(1).Rows.Count <> 0 Then
                vCorreoCliente = dsR.Tables(1).Rows(0).Item("correo").ToString
            End If

            btnConvertirFactura.Enabled = True

            ' The totals are read with the quote's location so they match its stored lines.
            traertarifastotales(vConsultaLocalizacion)
            ' DataTable column lookup ignores case when the name is otherwise unique, so both
            ' spellings reach the same column; the activity combo only changes when the stored
            ' code is not "0".
            If dsR.Tables(0).Rows(0).Item("COdigo Actividad").ToString <> "0" Then
                CBActividadEconomica.SelectedValue = dsR.Tables(0).Rows(0).Item("Codigo Actividad").ToString
            End If

        Catch TimeoutException As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Binds the grid to the lines of the given quote at the given location, centers all text and
    ''' alternates row colors taken from VariablesLocales.
    ''' </summary>
    Public Sub CargarProductos(id_cliente_ws As Integer, Ubicacion As String, txtnunfac As Integer)

        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dsR As New DataSet
            Dim pro = FentabexToolsServiceClientInstance.Instancia
            dsR = pro.SelectProductosProformaUbicaGrid(id_cliente_ws, Ubicacion, txtnunfac)

            DGVFACTURA.DataSource = dsR.Tables(0)

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVFACTURA.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch TimeoutException As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Same binding and styling as CargarProductos, using the logged-in user's location.
    ''' </summary>
    Public Sub CargarProductosProforma(id_cliente_ws As Integer, txtnunfac As Integer)

        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dsR As New DataSet
            Dim pro = FentabexToolsServiceClientInstance.Instancia
            dsR = pro.SelectProductosProformaUbicaGrid(id_cliente_ws, UsuarioUbicacion, txtnunfac)

            DGVFACTURA.DataSource = dsR.Tables(0)

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVFACTURA.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch TimeoutException As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Entry checks for a new quote: the cash register must be open and the company data complete
    ''' before a header is created and the combos are loaded.
    ''' </summary>
    Private Sub frmProforma_Load(sender As Object, e As EventArgs)
        Dim result As String = validarCajaUsuario()
        If result Is Nothing Then
            Me.Dispose()
            Exit Sub
        End If
        If result = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Me.Dispose()
        Else

            ' An empty answer from ValidarDatosEmpresa means the company data is complete; any
            ' other text lists what is missing, and the form is disposed without creating a
            ' header.
            Dim sRespuestaDatosEmpresa As String = FentabexToolsServiceClientInstance.Instancia.ValidarDatosEmpresa(id_cliente_ws)
            If sRespuestaDatosEmpresa = String.Empty Then

                ' The header is created before the catalogs load, so txtDocu holds a server number
                ' from here on.
                CargarEncabezadoProforma()

                txtsucursal.Text = UsuarioSucursal.ToString
                txtterminal.Text = UsuarioTerminal.ToString
                txtubicacion.Text = UsuarioUbicacion.ToString
                txtplazocredito.Enabled = False
                btnImprimir.Enabled = False
                btnConvertirFactura.Enabled = False
                btnenviaremail.Enabled = False
                CargarCondicionVenta()
                CargarMediosPagos()
                CargarMonedas()
                CargarPlazocredito()
                ' Assigning SelectedValue does not raise SelectionChangeCommitted, so the handler
                ' is called directly to fetch the rate for the default currency.
                txtmondeda.SelectedValue = MonedaGlobal
                txtmondeda_SelectionChangeCommitted(sender, e)

            Else
                MsgBox(String.Concat("No se pueden generar proformas, se presentaron las siguientes inconsistencias:", Environment.NewLine & Environment.NewLine, sRespuestaDatosEmpresa, Environment.NewLine & Environment.NewLine, "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos.", Environment.NewLine, "Estos cambios solo los puede realizar el administrador del sistema."))
                Me.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks before closing. Yes disposes the form and first removes a quote that was never saved;
    ''' No cancels the close.
    ''' </summary>
    Private Sub frmFacturaVenta_FormClosing(sender As Object, e As FormClosingEventArgs)
        Dim Response As DialogResult
        ' Displays the MessageBox.

        Response = MessageBox.Show("Desea Cerrar la Proforma?", _
                      "FentabexFacturación", MessageBoxButtons.YesNo, _
                      MessageBoxIcon.Question)

        If Response = DialogResult.Yes Then
            'eliminar la factura
            If vindFactNueva = "N" Then
                EliminarProformaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If
        If Response = DialogResult.No Then
            ' Cancel the Closing event from closing the form.
            e.Cancel = True

        End If
    End Sub

    ''' <summary>
    ''' Only condition "02" lets the user pick a credit term; any other condition disables the combo
    ''' and binds it again from the cache.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            CargarPlazocredito()
        End If
    End Sub

    Private Sub frmProformaVer_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1

            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' A currency change made by the user fetches that currency's rate, which in turn refreshes the
    ''' second-currency totals.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub

    ''' <summary>
    ''' Every rate change, whether typed, fetched or loaded with a quote, recomputes the
    ''' second-currency panel.
    ''' </summary>
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub

    ''' <summary>
    ''' Shows the summary totals in a second currency, using the rate in txttipocambio.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        ' For a new quote this call rewrites txttipocambio from the service for the selected
        ' currency. A quote loaded by CargarEditar keeps the rate stored with it.
        ' Setting a different text raises TextChanged, which reenters this method once. The second
        ' pass sets the same text, raises no event, and ends the chain.
        If vConsultaProformaPV = 0 Then
            traertarifasTipoCambio()
        End If

        ' The rate is compared as text, so only exactly "1.00" hides the panel; a rate written as
        ' "1" or "1.0000" still shows it, with every value converted by 1.
        If Not txttipocambio.Text = "1.00" Then
            'Si el tipo de cambio es diferente a 1
            If Not MonedaLocal = MonedaGlobal Then
                ' When the local and global currencies differ, the labels show MonedaGlobal and
                ' each total is multiplied by the rate: a total of 100 at a rate of 520 shows
                ' 52,000.00.
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal
                ' Empty labels become "0" so that CDec does not fail on an empty string.
                If lblsubtotal1.Text = "" Then
                    lblsubtotal1.Text = "0"
                End If
                If lbldescuentos.Text = "" Then
                    lbldescuentos.Text = "0"
                End If
                If lblimpuestos.Text = "" Then
                    lblimpuestos.Text = "0"
                End If
                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If
                If lbltotaltotal.Text = "" Then
                    lbltotaltotal.Text = "0"
                End If

                Dim monedaMostrar As String
                ' When the selected currency is the global one, the panel is labelled with the
                ' local currency; otherwise it shows the selected currency's id.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    monedaMostrar = MonedaLocal
                Else
                    monedaMostrar = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True

                lblmonedaExtrangera.Text = monedaMostrar
                lblmonedaExtrangera1.Text = monedaMostrar
                lblmonedaExtrangera5.Text = monedaMostrar
                lblmonedaExtrangera3.Text = monedaMostrar
                lblmonedaExtrangera4.Text = monedaMostrar

                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")

            Else
                'El tipo de cambio es diferente a la moneda global , el total será dividido por el tipoo de cambio

                If lblsubtotal1.Text = "" Then
                    lblsubtotal1.Text = "0"
                End If
                If lbldescuentos.Text = "" Then
                    lbldescuentos.Text = "0"
                End If
                If lblimpuestos.Text = "" Then
                    lblimpuestos.Text = "0"
                End If
                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If
                If lbltotaltotal.Text = "" Then
                    lbltotaltotal.Text = "0"
                End If

                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString

                ' Dividing reverses the conversion: a total of 52,000 at a rate of 520 shows
                ' 100.00. A rate of 0 here raises DivideByZeroException, and nothing in this
                ' method catches it.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")

            End If

        Else
            ' A rate of "1.00" means there is nothing to convert, so the panel is hidden.
            gbtotalesmonedext.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Fetches the printable data for the number in txtDocu and passes it to PrintProforma.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dsInfo As DataSet = FentabexToolsServiceClientInstance.Instancia.ObtenerInformacionProforma(id_cliente_ws, txtDocu.Text)
            PrintProforma(dsInfo)
        Catch TimeoutException As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Converts the quote into an invoice after confirmation, but only when every product line is
    ''' available in stock.
    ''' </summary>
    Private Sub btnConvertirFactura_Click(sender As Object, e As EventArgs) Handles btnConvertirFactura.Click
        Dim Response As DialogResult
        Response = MessageBox.Show("Desea Convertir esta PROFORMA en una FACTURA?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If Response = DialogResult.Yes Then
            Dim rows As DataGridViewRowCollection = DGVFACTURA.Rows
            Dim listoVentas As Boolean = True
            Dim productosFaltantes As String = ""

            ' Grid columns are read by position: cell 1 is the product code, cell 3 the quantity,
            ' and cell 2 the name shown in the error.
            For Each row As DataGridViewRow In rows
                ' After the first unavailable product no further rows are checked, so the message
                ' names only that product: with A available and B and C missing, it lists B alone.
                ' Any result other than 1 counts as unavailable, including the 0 returned after a
                ' caught service error.
                If listoVentas Then
                    If VerificarExistenciaDetalleFactura(id_cliente_ws, row.Cells(1).Value, row.Cells(3).Value) <> 1 Then
                        listoVentas = False
                        productosFaltantes = productosFaltantes + row.Cells(2).Value
                    End If
                End If
            Next

            If listoVentas Then
                ' An empty string from CrearFactura means the conversion failed.
                Dim Factura As String = CrearFactura()
                If Factura = "" Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else
                    MsgBox("PROCESADO CORRECTAMENTE")

                    'OPenFactura
                    Dim frm As New frmFacturaVentaGrandeEditar
                    ' The invoice form opens with the user's branch, terminal and location and the
                    ' total text. This form is only hidden, not closed, so its closing prompt does
                    ' not run here.
                    frm.CargarEditar(Factura, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, lbltotaltotal.Text, "")
                    Me.Hide()

                    frm.Show()
                End If
            Else
                MsgBox("ERROR: Hay productos que no están disponibles: " + productosFaltantes)
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the service to turn the quote in txtDocu into an invoice, using the location, branch
    ''' and terminal shown on the form.
    ''' </summary>
    Public Function CrearFactura() As String

        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ident As Integer
            ident = FentabexToolsServiceClientInstance.Instancia.ProcesoConvertirProformaFacturaPV(id_cliente_ws, txtDocu.Text, txtubicacion.Text, txtsucursal.Text, txtterminal.Text, ZonaHoraria, Usuario)
            ' The Integer result is returned as its text, so 1250 becomes "1250"; after a caught
            ' error the method falls through to the empty string.
            Return ident
        Catch TimeoutException As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try
        Return ""

    End Function

    ''' <summary>
    ''' Opens the payment dialog for an invoice and records what the dialog reports back.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(id_facturaPV As Integer,
                                  consecutivoMH As Integer,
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
                                  isguardado As String)

        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim ident As Integer
            Dim pro = FentabexToolsServiceClientInstance.Instancia
            If ident < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf ident = 0 Then

                ' The payment dialog is modal. Its pending amount and saved flag are copied back
                ' after it closes, and a completed payment locks the sale and client groups while
                ' enabling printing, mailing and btEnviarHacienda.
                Dim newfrm As New frmFacturaFinalizarPago

                ' The total is passed both as a Decimal and as its text; CDec fails when the total
                ' label is empty.
                newfrm.CargarTotal(id_facturaPV, id_tipo_identificacion, identificacion_cliente, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, CDec(lbltotaltotal.Text), lbltotaltotal.Text, montoPendienteNuevo, PagoguardadoP, vAfiliado, vLimiteAfiliado, vSaldoAfiliado, 0, "Manual", "", "", False, "FacturaVentaGrande")
                newfrm.ShowDialog()

                montoPendienteNuevo = newfrm.GbloMontoPendiente
                PagoguardadoP = newfrm.Pagoguardado
                If newfrm.PagoCompletado Then
                    grdatosventas.Enabled = False
                    grbClientes.Enabled = False
                    Totales.Enabled = True
                    btnImprimir.Enabled = True
                    btnenviaremail.Enabled = True
                    btEnviarHacienda.Enabled = True
                End If

            Else
                txtDocu.Text = ident.ToString

            End If

        Catch TimeoutException As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Asks the service whether the given quantity of a product is available at the location in
    ''' txtubicacion, and the caller treats 1 as available. After a caught error the function ends
    ''' without Return and yields the Integer default 0.
    ''' </summary>
    Public Function VerificarExistenciaDetalleFactura(id_cliente_ws As Integer, cod_producto As String, cantidad As Decimal) As Integer
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Return FentabexToolsServiceClientInstance.Instancia.ComprobarExistenciaProducto(id_cliente_ws, cod_producto, txtubicacion.Text, cantidad)

        Catch TimeoutException As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()

        End Try
    End Function


    ''' <summary>
    ''' Mails the quote to a recipient list built from the typed copy field and the client's stored
    ''' email.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click


        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim correosDestino As String = String.Empty
            Dim existeCorreoIngresado As Boolean

            If txtcopiaCorreo.Text <> String.Empty Then
                correosDestino = txtcopiaCorreo.Text
                existeCorreoIngresado = True
            End If

            Dim nombreCliente As String
            Dim dtos As DataTable


            ' For the generic client only the typed addresses are used and the greeting name is
            ' "Cliente". For a named client the stored email is appended after a comma when
            ' something was typed, or used alone when nothing was.
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCliente = "Cliente"
            Else
                If existeCorreoIngresado Then
                    If vCorreoCliente <> String.Empty Then
                        correosDestino = String.Concat(correosDestino, ",", vCorreoCliente)
                    End If
                Else
                    correosDestino = vCorreoCliente
                End If
                nombreCliente = txtnombreCliente.Text
            End If

            ' An empty list, such as the generic client with nothing typed, stops here before the
            ' service is contacted.
            If correosDestino = String.Empty Then
                MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                dtos = proxy.ObtenerDatosEmisor(id_cliente_ws)

                ' The quote number is passed twice, and the date comes from the label filled when
                ' the quote was loaded; the Boolean result picks the success or error message.
                If proxy.NotificationMailProforma("95", correosDestino, txtDocu.Text, txtDocu.Text, lblfechacreacion.Text, dtos, nombreCliente, "RPTProforma", id_cliente_ws, Usuario, ZonaHoraria) Then
                    MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5550 0000", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If


        Catch ex As Exception
            ' This handler catches every exception type, aborts the client and shows the exception
            ' text, and it leaves the form open.
            proxy.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5550 0000." & Environment.NewLine & Environment.NewLine & "Se ha producido un inconveniente: " & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same client name and recipient list as btnenviaremail and returns them under the
    ''' keys "Cliente" and "Correos", or Nothing if anything throws; the list may be empty, so
    ''' callers must check it.
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)
        Dim correosDestino As String = String.Empty
        Dim existeCorreoIngresado As Boolean
        Dim dtCorreo As New Dictionary(Of String, String)
        Try
            If txtcopiaCorreo.Text <> String.Empty Then
                correosDestino = txtcopiaCorreo.Text
                existeCorreoIngresado = True
            End If

            Dim nombreCliente As String
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCliente = "Cliente"
            Else
                If existeCorreoIngresado Then
                    If vCorreoCliente <> String.Empty Then
                        correosDestino = String.Concat(correosDestino, ",", vCorreoCliente)
                    End If
                Else
                    correosDestino = vCorreoCliente
                End If

                nombreCliente = txtnombreCliente.Text
            End If
            dtCorreo.Add("Cliente", nombreCliente)
            dtCorreo.Add("Correos", correosDestino)
            Return dtCorreo
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Handles Load by registering _ButtonLogger as an application-wide message filter, so window
    ''' messages pass through it before they reach any control; the registration runs every time the
    ''' form loads.
    ''' </summary>
    Private Sub frmProformaVer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Application.AddMessageFilter(_ButtonLogger)
    End Sub

End Class
