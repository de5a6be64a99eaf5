' Handles the supplier credit-note emission part of the form. It loads combo lists and totals from
' a remote service client and sends credit notes to that service for processing. btnEmitir_Click
' branches on vISNCNueva: for an existing invoice it checks the user's branch and terminal, the
' cash-register state and ValidarCampos before calling ProcesoNCProveedores; for a new note it
' validates and hands off to GuardarFacturaCompleta. After a successful note,
' HistoricoPagosFactura and the totals loaders refresh the labels. Form fields such as validacion,
' RspuestaValidacion, vIdNotaCredito and CondicionVentas carry state between these methods, and
' each method that wraps its service call in Try handles timeout, fault and communication errors
' the same way.
Imports System.ServiceModel
Partial Public Class frmNCProveedor
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Binds txtFormaPago to the first table of active payment-form accounts for id_cliente_ws,
    ''' showing "Forma de pago" and using "Codigo" as the SelectedValue that ValidarCampos and
    ''' GuardarFacturaCompleta read later.
    ''' </summary>
    Public Sub CargarComboCuentasFormasPago()

        ''validar que el webservice este activo
        Dim _vFentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' The client reference is taken before the Try so every Catch below can abort it after
        ' hiding the form.
        Try
            Dim objFentabex = FentabexToolsServiceClientInstance.Instancia
            Dim DsLargo = New DataSet
            ''creamos el dataset
            DsLargo = objFentabex.SelectCuentasFormasdePagoActivas(id_cliente_ws)

            ' The returned table is expected to have columns named exactly "Forma de pago" and
            ' "Codigo".
            txtFormaPago.DataSource = DsLargo.Tables(0)
            txtFormaPago.DisplayMember = "Forma de pago"
            txtFormaPago.ValueMember = "Codigo"


        Catch ex As TimeoutException
            ' Each handler shows a support message, hides the form without closing it, and aborts
            ' the client; other exception types are not caught here.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Emits the credit note in one of two modes chosen by vISNCNueva: for an existing invoice it
    ''' enforces branch, terminal and register checks before processing the full note on the
    ''' service; for a new note it validates and delegates to GuardarFacturaCompleta.
    ''' </summary>
    Private Sub btnEmitir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmitir.Click
        If Not vISNCNueva Then
            ' Only the branch and terminal that issued the invoice may emit the note; both are
            ' compared as text with the user's UsuarioSucursal and UsuarioTerminal, and a mismatch
            ' in either stops here.
            If txtsucursal.Text <> UsuarioSucursal Or txtterminal.Text <> UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de credito y enviarla a Hacienda", MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            Dim estadoCaja = ""

            ' validarCajaUsuario returning Nothing ends the click with no message here; any text
            ' other than the two states checked below lets processing continue.
            estadoCaja = validarCajaUsuario()
            If estadoCaja Is Nothing Then Exit Sub

            ' A daily-close register disposes this form whether or not the user accepts the
            ' closing dialog, so no note is emitted on this click.
            If estadoCaja = "CIERRE DIARIO" Then
                If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = vbYes Then
                    Dim frm As New frmCierreCajaUsuario()
                    frm.ShowDialog()
                End If
                Me.Dispose()
                Exit Sub
            ElseIf estadoCaja = "CERRADA" Then
                ' With the register closed, the opening dialog is shown modally and this form is
                ' disposed afterwards, so the user has to reopen it after opening the register.
                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                Dim frm As New frmAperturaCaja()
                frm.ShowDialog()
                Me.Dispose()
                Exit Sub
            End If


            ' ValidarCampos reports through the validacion and RspuestaValidacion fields rather
            ' than a return value, so it must run before they are read.
            ValidarCampos()
            If validacion = False Then
                MsgBox(RspuestaValidacion)
                Exit Sub
            End If


            ''PROCESAR LA NC REALMENTE EN LA BASE DE DATOS...
            Dim n_NC As Integer

            ' This call is outside any Try, so timeout, fault or communication exceptions leave
            ' the click handler instead of reaching handlers like those used elsewhere in this
            ' file. The payment form is sent as its displayed text, while GuardarFacturaCompleta
            ' sends its SelectedValue.
            n_NC = FentabexToolsServiceClientInstance.Instancia.ProcesoNCProveedores(id_cliente_ws,
                                                                  txtDocu.Text,
                                                                                 UsuarioSucursal,
                                                                                 UsuarioTerminal,
                                                                                 UsuarioUbicacion,
                                                                                 txtFormaPago.Text,
                                                                                 CBMotivosNC.SelectedValue,
                                                                                 txtobservacionNC.Text,
                                                                                 ZonaHoraria,
                                                                                 Usuario)

            ' Result convention for this call: negative is an error and closes the form, zero
            ' means the invoice already has a cancelling note, and a positive value is the new
            ' note's id, e.g. 57 is stored in vIdNotaCredito and shown in txt_n_nc.
            If n_NC < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
                Exit Sub
            ElseIf n_NC = 0 Then
                MsgBox("MENSAJE: Factura ya tiene NC de anulación:" & n_NC.ToString)
                Exit Sub
            Else
                vIdNotaCredito = n_NC
                txt_n_nc.Text = vIdNotaCredito
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If

            ' These refreshes run only after a positive result, so the history and invoice view
            ' show the new note before btEnviarHacienda is enabled.
            CargarHistoricoPagos()
            traerDatosVerFactura()
            btEnviarHacienda.Enabled = True


        Else ''esto ejecuta cuando es una nota de credito nueva (preparar para enviar a Hacienda)
            ValidarCampos()
            If validacion = False Then
                MsgBox(RspuestaValidacion)
                Exit Sub
            End If
            ' vindFactNueva is set to "S" and passed as the isguardado argument.
            vindFactNueva = "S"
            ' txtDocu.Text, txtplazocredito.SelectedValue and txttipocambio.Text are converted
            ' implicitly to Integer, Integer and Decimal, so they must hold numeric values.
            GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, txttipocambio.Text, txtobservacionNC.Text, vindFactNueva)

        End If




    End Sub

    ''' <summary>
    ''' Sends a partial supplier credit note to ProcesoNCParcialesProveedores and, on success,
    ''' refreshes the payment view and locks the form so only the send step remains.
    ''' </summary>
    Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer,
                               ByVal consecutivoMH As String,
                               ByVal id_tipo_identificacion As String,
                               ByVal identificacion_cliente As String,
                               ByVal sucursal As String,
                               ByVal nro_terminal As String,
                               ByVal nom_localizacion As String,
                               ByVal cliente As String,
                               ByVal id_condicion_venta As String,
                               ByVal plazo_credito As Integer,
                               ByVal id_medio_pago As String,
                               ByVal id_moneda As String,
                               ByVal tipo_cambio As Decimal,
                             observaciones As String,
                             isguardado As String)

        Dim _vFentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ''validar que el webservice este activo
            Dim objFentabex = FentabexToolsServiceClientInstance.Instancia
            Dim err_msg As String = String.Empty
            Dim n_NC As Integer
            ' Besides the parameters, it reads the note number from txt_n_nc, the payment-form and
            ' reason combo values, ZonaHoraria and Usuario directly from the form, and passes
            ' Nothing for one argument.
            n_NC = objFentabex.ProcesoNCParcialesProveedores(id_cliente_ws,
                                                         id_facturaPV,
                                                         txt_n_nc.Text,
                                                         consecutivoMH,
                                                         id_tipo_identificacion,
                                                         identificacion_cliente,
                                                         sucursal,
                                                         nro_terminal,
                                                         nom_localizacion,
                                                         cliente,
                                                         txtFormaPago.SelectedValue,
                                                         CBMotivosNC.SelectedValue,
                                                         id_condicion_venta,
                                                         plazo_credito,
                                                         id_medio_pago,
                                                         id_moneda,
                                                         tipo_cambio,
                                                         observaciones,
                                                         isguardado, Nothing,
                                                         ZonaHoraria, Usuario)

            ' Here zero means success, unlike the zero case in btnEmitir_Click; a positive result
            ' matches neither branch and leaves the form unchanged with no message.
            If n_NC < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()

            ElseIf n_NC = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")

                ' The note id comes from txt_n_nc, not from the service result, which is zero on
                ' this path.
                vIdNotaCredito = txt_n_nc.Text
                HistoricoPagosFactura()
                btEnviarHacienda.Enabled = True
                ' This runs after HistoricoPagosFactura, so it overrides the re-enable that method
                ' applies when a balance is still pending; the grid, reason and payment form are
                ' locked too.
                btnEmitir.Enabled = False
                grdatosventas.Enabled = False

                CBMotivosNC.Enabled = False
                txtFormaPago.Enabled = False


            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the purchase invoice view for the vConsulta* keys and fills totals, balances, overdue
    ''' days, client email and currency labels; when a note number is present it also reloads note
    ''' totals, history and rates.
    ''' </summary>
    Private Sub HistoricoPagosFactura()
        ''Traer los datos y despues LLENAR los campos de datos de facturas, para ver mejor la información que necesitamos.--------------------------------
        Dim _vFentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ''validar que el webservice este activo
            Dim objFentabex = FentabexToolsServiceClientInstance.Instancia
            ' The service returns three tables read by index: 0 with invoice totals, overdue days
            ' and currency, 1 with the client email (may be empty), and 2 with balance and
            ' credit-note aggregates; tables 0 and 2 must each have a row.
            Dim DsLargo = New DataSet

            Dim monedaFacturacion As String = txtmondeda.SelectedValue

            ''creamos el dataset
            DsLargo = objFentabex.SelecttraerDatosVerFacturacompra(id_cliente_ws,
                                                          vConsultaFacturaPV,
                                                          vConsultaSucursal,
                                                          vConsultaTerminal,
                                                          vConsultaLocalizacion)


            ''despues metemos la información en la tabla de ver factura completa

            lblmontoFac.Text = CDec(DsLargo.Tables(0).Rows(0)("Total de Comprobante")).ToString("N2")
            ' Each amount goes through CDec and "N2", so 1234.5 shows as 1,234.50 under a culture
            ' that uses comma grouping.
            lblmontoPE.Text = CDec(DsLargo.Tables(0).Rows(0)("Total Pendiente de Pago")).ToString("N2")
            lblmontoPa.Text = CDec(DsLargo.Tables(0).Rows(0)("Total abonado")).ToString("N2")

            ' cantNCs is a count but is still formatted with two decimals, e.g. 3 shows as 3.00.
            lblbalance.Text = CDec(DsLargo.Tables(2).Rows(0)("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(DsLargo.Tables(2).Rows(0)("ultimoabono")).ToString("N2")

            ''NC totales las coloco desde ac 
            lbltotaldeNC.Text = CDec(DsLargo.Tables(2).Rows(0)("conNC")).ToString("N2")
            lblcantNC.Text = CDec(DsLargo.Tables(2).Rows(0)("cantNCs")).ToString("N2")

            '' CORREO DEL CLIENTE si existe...
            If DsLargo.Tables(1).Rows.Count > 0 Then
                ' vCorreoCliente keeps its previous value when table 1 has no rows.
                vCorreoCliente = DsLargo.Tables(1).Rows(0)("correo").ToString
            End If

            ' A negative overdue-days value shows "Sin Atraso"; zero or more is shown as returned,
            ' e.g. -2 gives "Sin Atraso" and 5 gives "5".
            If CInt(DsLargo.Tables(0).Rows(0)("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = DsLargo.Tables(0).Rows(0)("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If


            ' This block runs only when txt_n_nc holds a note number.
            If txt_n_nc.Text <> String.Empty Then

                ' When the pending total is zero, emission is disabled and the overdue label is
                ' forced to "Sin Atraso", replacing the value set above; otherwise emission is
                ' enabled again.
                If CDec(DsLargo.Tables(0).Rows(0)("Total Pendiente de Pago")).ToString("N2") = 0 Then
                    btnEmitir.Enabled = False
                    lbldias.Text = "Sin Atraso"
                Else
                    btnEmitir.Enabled = True
                End If

                ' Note totals, payment history and current exchange rates are then loaded in that
                ' order.
                traertarifastotalesNC()
                CargarHistoricoPagos()
                traertarifasTipoCambioActual()

            End If


            ' Any currency other than "CRC" shows the exchange-rate group with its code, e.g.
            ' "USD"; "CRC" hides the group.
            If DsLargo.Tables(0).Rows(0)("Monedas").ToString <> "CRC" Then

                GBTipoCambio.Visible = True
                lblnewmone.Text = DsLargo.Tables(0).Rows(0)("Monedas").ToString
            Else
                GBTipoCambio.Visible = False

            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        End Try

    End Sub


    ''' <summary>
    ''' Fills the five total labels with the credit note's totals for UsuarioUbicacion, the note
    ''' number and the document, then refreshes the other-currency totals.
    ''' </summary>
    Private Sub traertarifastotalesNC()

        Dim _vFentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ''validar que el webservice este activo
            Dim objFentabex = FentabexToolsServiceClientInstance.Instancia
            Dim DsLargo = New DataSet

            ''creamos el dataset
            DsLargo = objFentabex.SelectNCTotalesProveedores(id_cliente_ws, UsuarioUbicacion, txt_n_nc.Text, txtDocu.Text)
            ' Row 0 of table 0 must exist; the five values are shown as ToString returns them,
            ' without the "N2" format used for the payment labels.
            lblsubtotal1.Text = DsLargo.Tables(0).Rows(0)("SUBTOTAL").ToString()
            lbldescuentos.Text = DsLargo.Tables(0).Rows(0)("MONDESCUENTO").ToString()
            lblsubtotal2.Text = DsLargo.Tables(0).Rows(0)("SUBTOTALDESC").ToString()
            lblimpuestos.Text = DsLargo.Tables(0).Rows(0)("MONIMPUESTO").ToString
            lbltotaltotal.Text = DsLargo.Tables(0).Rows(0)("TOTALFINAL").ToString

            ' CargarTotalesOtrasMonedas runs only after all five labels are filled, and is skipped
            ' if reading them throws one of the handled exceptions.
            CargarTotalesOtrasMonedas()


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Checks the form's selections and sets validacion and RspuestaValidacion, which callers read
    ''' right after the call.
    ''' </summary>
    Private Sub ValidarCampos()

        ' Both fields are reset first so an earlier failure does not carry over; each failing
        ' check overwrites the message, so the one shown comes from the last failing check, e.g.
        ' missing currency plus missing observation reports only the observation.
        validacion = True

        RspuestaValidacion = ""

        ' Each combo needs a selected value, because a Nothing SelectedValue makes ToString throw;
        ' "-" is the entry that means nothing was chosen.
        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If
        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If
        ' Sale condition "02" also requires a plazo other than "0", plus both a client name and
        ' vcedulaTipo.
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
        ' The product check fails only when the total label is empty or "0" and DGVFACTURA has no
        ' rows; a nonzero total or a single row is enough to pass.
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0") AndAlso DGVFACTURA.Rows.Count = 0 Then

            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"

        End If
        If Trim(CBMotivosNC.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un motivo para la Nota Credito"
        End If
        ' The observation is compared as typed, so only a truly empty text fails this check.
        If Trim(txtobservacionNC.Text = "") Then
            validacion = False
            RspuestaValidacion = "Debe indicar la razón de la creación de la nota de crédito"

        End If
        ' The payment-form check runs last, so its message replaces all others when it fails.
        If Trim(txtFormaPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de salida de dinero para la Nota Credito (Devolución)"
        End If
    End Sub

    ''' <summary>
    ''' Fills the total labels from the purchase invoice totals for the given location and document,
    ''' then refreshes the other-currency totals.
    ''' </summary>
    Private Sub traertarifastotales(ByVal Ubicacion As String)
        Dim _vFentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ''validar que el webservice este activo
            Dim objFentabex = FentabexToolsServiceClientInstance.Instancia
            Dim DsLargo = New DataSet

            ''creamos el dataset
            DsLargo = objFentabex.SelectfacturaCompratotales(id_cliente_ws, Ubicacion, txtDocu.Text)
            ' Same label layout as traertarifastotalesNC, but the figures are the invoice's totals
            ' for Ubicacion and txtDocu, not the note's.
            lblsubtotal1.Text = DsLargo.Tables(0).Rows(0)("SUBTOTAL").ToString()
            lbldescuentos.Text = DsLargo.Tables(0).Rows(0)("MONDESCUENTO").ToString()
            lblsubtotal2.Text = DsLargo.Tables(0).Rows(0)("SUBTOTALDESC").ToString()
            lblimpuestos.Text = DsLargo.Tables(0).Rows(0)("MONIMPUESTO").ToString
            lbltotaltotal.Text = DsLargo.Tables(0).Rows(0)("TOTALFINAL").ToString

            CargarTotalesOtrasMonedas()


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            _vFentabexToolsServiceClient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds txtCondicionVenta to the sale conditions and fetches them from the service only while
    ''' CondicionVentas has no tables.
    ''' </summary>
    Sub CargarCondicionVenta()


        ' CondicionVentas works as a cache: it is assigned only after a successful fetch, so after
        ' a failure Tables.Count stays 0 and the next call tries the service again.
        If CondicionVentas.Tables.Count = 0 Then

            Dim _vFentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try


                ''validar que el webservice este activo
                Dim objFentabex = FentabexToolsServiceClientInstance.Instancia
                Dim DsLargo = New DataSet
                ''creamos el dataset
                DsLargo = objFentabex.SelectCondicionVentas()
                CondicionVentas = DsLargo
                txtCondicionVenta.DataSource = DsLargo.Tables(0)
                txtCondicionVenta.DisplayMember = "condicion_venta"
                txtCondicionVenta.ValueMember = "id_condicion_venta"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
                Me.Hide()
                _vFentabexToolsServiceClient.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
                Me.Hide()
                _vFentabexToolsServiceClient.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
                Me.Hide()
                _vFentabexToolsServiceClient.Abort()
            End Try

        Else  ''ya esta list no hay necesidad de ir a pedirla de la nube de nuevo

            ' Rebinds from the cached first table with the same display and value columns as the
            ' fetch path.
            txtCondicionVenta.DataSource = CondicionVentas.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"

        End If
    End Sub



End Class
