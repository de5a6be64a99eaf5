' Finishes payment of a supplier invoice. The caller passes the invoice data and balances through
' CargarTotal, and the load handler fills the payment-method combo from the web service. The user
' then pays part of the balance, pays the whole balance (F1) or books the invoice on credit (F2),
' and each path calls ProcesoPagoFacturaProveedores with the stored invoice fields, the chosen
' method code, a pending amount and a paid amount. The label lblpendite, GbloMontoPendiente and
' Pagoguardado form the shared balance state. When the balance reaches zero, the payment group box
' is disabled, PagoCompletado is set and printing is enabled.
Imports System.Data
Imports System.Data.SqlClient
Imports System.ServiceModel

Public Class frmFacturaFinalizarPagoCompra

    ''' <summary>
    ''' Invoice values copied in by CargarTotal and passed unchanged to every
    ''' ProcesoPagoFacturaProveedores call, so CargarTotal must run before any payment button is
    ''' used.
    ''' </summary>
    Dim vid_facturaPV As Integer
    Dim vid_tipo_identificacion As String
    Dim videntificacion_cliente As String
    Dim vcliente As String
    Dim vid_condicion_venta As String
    Dim vplazo_credito As Integer
    Dim vid_moneda As String
    Dim vtipo_cambio As Decimal
    Dim vtotal_comprobante As Decimal
    ''' <summary>
    ''' Becomes True once a payment has been recorded, either here or as passed to CargarTotal; from
    ''' then on Calculovueltol measures change against GbloMontoPendiente instead of the invoice
    ''' total in lblMontoFinal.
    ''' </summary>
    Public Pagoguardado As Boolean = False
    ''' <summary>
    ''' Set only when a payment handler sees a pending balance of zero; it is never reset inside
    ''' this form.
    ''' </summary>
    Public PagoCompletado As Boolean = False
    ''' <summary>
    ''' Outstanding balance used by Calculovueltol after a payment is saved; refreshed from the
    ''' service's total_pendiente after each partial or full payment, and forced to zero by the
    ''' credit path.
    ''' </summary>
    Public GbloMontoPendiente As Decimal
    Public vGlobalTicketAuto As String
    Private TextToPrint As String
    ''' <summary>
    ''' Credit-limit inputs for the check in Btn_pagarContado_Click; that check only runs while
    ''' vAfiliado is True.
    ''' </summary>
    Public vLimiteAfiliado As Decimal = 0
    Public vSaldoAfiliado As Decimal = 0
    Dim vAfiliado As Boolean = False
    ''' <summary>
    ''' Set by the full-payment and credit paths after the service call succeeds, but not by
    ''' btn_pago_Click.
    ''' </summary>
    Public vPresionadoPagar As Boolean = False
    Public vGlobalNombreCliente As String
    Public vGlobalCorreoCliente As String
    Public vGlobalTipoDocumentoEnviado As String
    Public vGlobalVentanaOrigen As String
    Public vGlobalClave As String
    Public vGlobalEstado As String

    Public VGTicketRapido As String = "00"


    Private Sub txtmontocliente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmontocliente.KeyPress

        'ON ENTER
        If Asc(e.KeyChar) = 13 Then

            ' An empty amount resets the balance labels and leaves only the full-payment and
            ' credit buttons usable, because btn_pago needs an amount to send.
            If txtmontocliente.Text = "" Then
                MsgBox("Debes indicar una Cantidad")
                lblpendite.Text = GbloMontoPendiente
                lblviuelto.Text = 0
                txtmontocliente.Focus()
                btn_pago.Enabled = False
                Btn_pagoCompleto.Enabled = True
                Btn_pagarContado.Enabled = True
            Else
                ' Parses with the invariant culture because the key filter below only lets a dot
                ' through as the decimal separator. Entering an amount turns on the
                ' partial-payment path and locks out the full-payment and credit buttons, which
                ' both require the amount box to be empty.
                Calculovueltol(Decimal.Parse(txtmontocliente.Text, System.Globalization.CultureInfo.InvariantCulture))
                txtvoucherpago.Focus()
                btn_pago.Enabled = True
                Btn_pagoCompleto.Enabled = False
                Btn_pagarContado.Enabled = False
            End If
        End If

        'ACEPTA ' BORRAR ' ES OBLIGATORIO, SINO SE PUEDE PEGAR TEXTO Y CASCAR EL PROGRAMA.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then ' ACEPTA ' BORRAR '
            ' Backspace is always let through, even when the two-decimal limit below would reject
            ' every other key.
            e.Handled = False
        Else
            ' ACEPTA EL PUNTO ' '
            Dim tienePunto As Boolean = False
            ' Counts the dot and every character after it. Math.Min returns the incremented count
            ' minus one, which is the number of digits already after the dot. For "12.34" the
            ' count reaches 3 at the last digit, Min gives 2, and the key is rejected. The caret
            ' position is not considered, so once two decimals exist no key except backspace is
            ' accepted anywhere in the box.
            Dim decimales As Integer = 0
            For s As Integer = 0 To txtmontocliente.Text.Length - 1
                If txtmontocliente.Text(s) = "." Then tienePunto = True
                If tienePunto Then
                    'EN CASO DE QUE ENCUENTRE UN PUNTO, ENTONCES EMPIEZA A CONTAR CUANTOS DECIMALES HAY
                    'SI YA HAY DOS DECIMALES EN VEZ DE 8 SE ACEPTARAN SOLO DOS
                    If Math.Min(System.Threading.Interlocked.Increment(decimales), decimales - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next s
            'ACEPTA SOLO LOS VALORES RANGO DE 48 A 57 QUE REPRESENTA LOS VALORES DEL 0 AL 9
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                ' Digits are always accepted unless the decimal limit above has already rejected
                ' the key; Enter also lands in the final Else and is swallowed after its handling
                ' above.
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                ' A dot is rejected when the text already holds one, so at most one decimal point
                ' can be typed.
                e.Handled = tienePunto
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the payment-method combo to the first table the service returns, showing "Forma de
    ''' pago" and using "Codigo" as the value that the payment handlers read through SelectedValue;
    ''' a value of "-" is treated there as no method chosen.
    ''' </summary>
    Sub CargarComboCuentasFormasPago()


        'ESTO ARREGLA EL PROBLEMA DE CONEXION EL TIMEOUT DE IMPORTACION

        Dim ServicioWS = FentabexToolsServiceClientInstance.Instancia


        Try
            Dim ServicioWs2 = FentabexToolsServiceClientInstance.Instancia
            Dim tbRequerimiento2 As New DataSet
            tbRequerimiento2 = ServicioWs2.SelectCuentasFormasdePagoActivas(VariablesLocales.id_cliente_ws)


            txtFormaPago.DataSource = tbRequerimiento2.Tables(0)
            txtFormaPago.DisplayMember = "Forma de pago"
            txtFormaPago.ValueMember = "Codigo"
        Catch ex As TimeoutException
            'SE EJECUTA CUANDO TIENE PROBLEMAS DE CONEXION
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' On any WCF failure the form hides itself and aborts the client obtained from the
            ' shared instance property before the Try.
            Me.Hide()
            ServicioWS.Abort()
        Catch ex As FaultException
            'SE EJECUTA CUANDO HAY UN PROBLEMA DEL LADO DEL SERVIDOR CON BASE DE DATOS Y LES MANDA UN CODIGO PARA QUE NOS LO REPORTEN A NOSOTROS
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ServicioWS.Abort()
        Catch ex As CommunicationException
            'SE EJECUTA CUANDO HAY UN PROBLEMA DE RED O EL CLIENTE SE DESCONECTE
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ServicioWS.Abort()

        End Try

    End Sub

    Private Sub frmFacturaFinalizarPagoCompra_Load(sender As Object, e As EventArgs) Handles Me.Load
        'cargamos COMBOBOXSS
        CargarComboCuentasFormasPago()
        ' Preselects the second row when the list holds at least two rows.
        If txtFormaPago.Items.Count > 1 Then txtFormaPago.SelectedIndex = 1

        ' The partial-payment button stays off until Enter in the amount box enables it, and
        ' printing stays off until a handler sees a zero balance.
        btn_pago.Enabled = False
        btnImprimir.Enabled = False

    End Sub

    ''' <summary>
    ''' Splits the amount paid against the base balance into change or pending. The base is the
    ''' invoice total before any saved payment and GbloMontoPendiente afterwards. Example with base
    ''' 100: paying 120 gives change 20.00 and pending 0, while paying 70 gives change 0 and pending
    ''' 30.00.
    ''' </summary>
    Sub Calculovueltol(ByVal montoPago As Decimal)

        Dim montoTotaDeFactura As Decimal
        Dim montoCalculado As Decimal

        If Pagoguardado = False Then

            'CALCULA LA DIFERENCIA A CUANDO NO HAY PAGOS PENDIENTES
            montoTotaDeFactura = lblMontoFinal.Text
            montoCalculado = 0

            lblviuelto.Text = 0
            lblpendite.Text = 0

            montoCalculado = montoPago - montoTotaDeFactura

            If montoCalculado >= 0 Then

                lblviuelto.Text = montoCalculado.ToString("N2")

            Else

                montoCalculado = montoTotaDeFactura - montoPago
                lblpendite.Text = montoCalculado.ToString("N2")
            End If


        Else

            montoTotaDeFactura = GbloMontoPendiente
            montoCalculado = 0
            lblviuelto.Text = 0

            montoCalculado = montoPago - montoTotaDeFactura

            If montoCalculado >= 0 Then

                lblviuelto.Text = montoCalculado.ToString("N2")
                lblpendite.Text = 0


            Else
                montoCalculado = montoTotaDeFactura - montoPago
                lblpendite.Text = montoCalculado.ToString("N2")
            End If

        End If


    End Sub


    ''' <summary>
    ''' Must be called before the form is used. It stores the invoice fields and balance state,
    ''' hides the credit button when the origin is "C", and seeds the pending label. For a new
    ''' invoice, lblpendite receives the same unformatted string as lblMontoFinal; the credit path's
    ''' new-invoice test compares these two strings for equality.
    ''' </summary>
    Sub CargarTotal(ByVal id_facturaPV As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal cliente As String, ByVal id_condicion_venta As String,
                    ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal,
                    ByVal totalfactura As String, ByVal montoPendienteNuevo As Decimal, ByVal PagoguardadoP As Boolean, ByVal pPantallaOrigen As String, Optional pTicketHacienda As String = "Manual", Optional pNombreCliente As String = "", Optional pCorreoCliente As String = "")


        Pagoguardado = PagoguardadoP
        GbloMontoPendiente = montoPendienteNuevo
        vGlobalTicketAuto = pTicketHacienda
        vGlobalNombreCliente = pNombreCliente
        vGlobalCorreoCliente = pCorreoCliente
        vGlobalVentanaOrigen = pPantallaOrigen


        If vGlobalVentanaOrigen = "C" Then

            Btn_pagarContado.Visible = False

        End If

        lblMontoFinal.Text = totalfactura.ToString

        If PagoguardadoP = True Then

            lblpendite.Text = montoPendienteNuevo.ToString("N2")


            ' A saved payment with nothing left disables the payment group, so the full-payment
            ' and credit handlers answer that the payment is already complete.
            If montoPendienteNuevo = 0 Then

                gbpago.Enabled = False

            Else

                gbpago.Enabled = True
            End If


        Else

            lblpendite.Text = totalfactura.ToString
            ' The total string is converted implicitly, so GbloMontoPendiente holds the full total
            ' until a payment is saved.
            GbloMontoPendiente = totalfactura

        End If

        vid_facturaPV = id_facturaPV
        vid_tipo_identificacion = id_tipo_identificacion
        videntificacion_cliente = identificacion_cliente
        vcliente = cliente
        vid_condicion_venta = id_condicion_venta
        vplazo_credito = plazo_credito
        vid_moneda = id_moneda
        vtipo_cambio = tipo_cambio
        vtotal_comprobante = total_comprobante

    End Sub


    Private Sub btn_pago_Click(sender As Object, e As EventArgs) Handles btn_pago.Click

        'ESTO ARREGLA EL PROBLEMA DE CONEXION EL TIMEOUT DE IMPORTACION

        Dim ServicioWS = FentabexToolsServiceClientInstance.Instancia


        Try
            Dim ServicioWs2 = FentabexToolsServiceClientInstance.Instancia
            Dim DsCobro As New DataSet

            ' PRIMERO se revisa si hay que hacer cambio 


            If Trim(txtFormaPago.SelectedValue) = "-" Then

                MsgBox("Elegir una forma de pago")


            Else


                ' When change was computed, only the part that covers the balance is sent. With
                ' pending 80 and 100 typed, change is 20, so 80 goes to the service. Assigning the
                ' box here fires TextChanged, but only clearing it resets the labels.
                If lblviuelto.Text <> 0 Then
                    txtmontocliente.Text = txtmontocliente.Text - CDbl(lblviuelto.Text)
                End If

                ' Sends the displayed pending balance and the amount paid; the first row of the
                ' first returned table must contain total_pendiente, which becomes the new
                ' balance.
                DsCobro = ServicioWs2.ProcesoPagoFacturaProveedores(VariablesLocales.id_cliente_ws, vid_facturaPV, vid_tipo_identificacion, videntificacion_cliente,
                                                  VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, txtFormaPago.SelectedValue,
                                                  vcliente, vid_condicion_venta, vplazo_credito, vid_moneda, vtipo_cambio,
                                                  vtotal_comprobante, lblpendite.Text, txtmontocliente.Text, txtvoucherpago.Text, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)


                lblpendite.Text = CDec(DsCobro.Tables(0).Rows(0).Item("total_pendiente")).ToString("N2")
                ' Marks a saved payment so the next Enter in the amount box computes change
                ' against the remaining balance rather than the full total.
                Pagoguardado = True
                GbloMontoPendiente = DsCobro.Tables(0).Rows(0).Item("total_pendiente").ToString()

                ' Disabled again so the same amount cannot be submitted twice; a new Enter in the
                ' amount box re-enables it.
                btn_pago.Enabled = False

                'PAGO COMPLETO
                If lblpendite.Text = 0 Then
                    PagoCompletado = True
                    gbpago.Enabled = False
                    btnImprimir.Enabled = True
                End If


            End If

        Catch ex As TimeoutException
            'SE EJECUTA CUANDO TIENE PROBLEMAS DE CONEXION
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ServicioWS.Abort()
        Catch ex As FaultException
            'SE EJECUTA CUANDO HAY UN PROBLEMA DEL LADO DEL SERVIDOR CON BASE DE DATOS Y LES MANDA UN CODIGO PARA QUE NOS LO REPORTEN A NOSOTROS
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ServicioWS.Abort()
        Catch ex As CommunicationException
            'SE EJECUTA CUANDO HAY UN PROBLEMA DE RED O EL CLIENTE SE DESCONECTE
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ServicioWS.Abort()

        End Try


    End Sub

    Private Sub txtvoucherpago_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtvoucherpago.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_pago.Focus()
        End If
    End Sub

    Private Sub txtFormaPago_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormaPago.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtmontocliente.Focus()
        End If
    End Sub

    Private Sub btnVolver_Click(sender As Object, e As EventArgs) Handles btnVolver.Click
        Me.Hide()
    End Sub


    Private Sub Btn_pagoCompleto_Click(sender As Object, e As EventArgs) Handles Btn_pagoCompleto.Click

        'ESTO ARREGLA EL PROBLEMA DE CONEXION EL TIMEOUT DE IMPORTACION

        Dim ServicioWS = FentabexToolsServiceClientInstance.Instancia


        Try

            ' A disabled payment group means the balance was already settled, either by an earlier
            ' payment or by CargarTotal with zero pending.
            If gbpago.Enabled = False Then
                MsgBox("El Pago ya fue completado")
                Exit Sub
            End If

            ' Disabled before the service call so a repeated F1 press or click is refused by the
            ' check above.
            gbpago.Enabled = False

            ' Clearing the amount box fires TextChanged, which sets lblpendite to 0. The pending
            ' text is saved first and restored afterwards so the real balance is what gets paid.
            Dim vPendienteActual As String = lblpendite.Text
            txtmontocliente.Text = ""
            lblpendite.Text = vPendienteActual

            Dim ServicioWs2 = FentabexToolsServiceClientInstance.Instancia
            Dim DsCobro As New DataSet

            ' PRIMERO se revisa si hay que hacer cambio 

            If Trim(txtFormaPago.SelectedValue) = "-" Then

                MsgBox("Elegir una forma de pago")
                ' Re-enabled because no payment was made when no method was chosen.
                gbpago.Enabled = True


            Else

                If Trim(txtmontocliente.Text) <> "" Then

                    MsgBox("PARA EL PAGO COMPLETO LA CASILLA 'Monto Cliente' DEBE DE ESTAR VACIA")
                    Exit Sub


                Else

                    'revisamos si hay que hacer vuelto antes del pago completo
                    If lblviuelto.Text <> 0 Then
                        txtmontocliente.Text = txtmontocliente.Text - CDbl(lblviuelto.Text)
                    End If

                    ' The whole pending balance becomes the amount paid, and the pending label is
                    ' zeroed before the call. With 45.50 pending, the service receives pending 0
                    ' and amount 45.50.
                    txtmontocliente.Text = lblpendite.Text

                    lblpendite.Text = 0

                    DsCobro = ServicioWs2.ProcesoPagoFacturaProveedores(VariablesLocales.id_cliente_ws, vid_facturaPV, vid_tipo_identificacion, videntificacion_cliente,
                                                  VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, txtFormaPago.SelectedValue,
                                                  vcliente, vid_condicion_venta, vplazo_credito, vid_moneda, vtipo_cambio,
                                                  vtotal_comprobante, lblpendite.Text, txtmontocliente.Text, txtvoucherpago.Text, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)


                    ' The service's total_pendiente replaces the local zero, so a non-zero
                    ' remainder still shows and leaves printing disabled.
                    lblpendite.Text = CDec(DsCobro.Tables(0).Rows(0).Item("total_pendiente")).ToString("N2")
                    Pagoguardado = True
                    GbloMontoPendiente = DsCobro.Tables(0).Rows(0).Item("total_pendiente").ToString()

                    btn_pago.Enabled = False

                    vPresionadoPagar = True

                    'PAGO COMPLETO
                    If lblpendite.Text = 0 Then
                        PagoCompletado = True
                        gbpago.Enabled = False
                        btnImprimir.Enabled = True
                    End If


                End If
            End If
        Catch ex As TimeoutException
            'SE EJECUTA CUANDO TIENE PROBLEMAS DE CONEXION
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ServicioWS.Abort()
        Catch ex As FaultException
            'SE EJECUTA CUANDO HAY UN PROBLEMA DEL LADO DEL SERVIDOR CON BASE DE DATOS Y LES MANDA UN CODIGO PARA QUE NOS LO REPORTEN A NOSOTROS
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ServicioWS.Abort()
        Catch ex As CommunicationException
            'SE EJECUTA CUANDO HAY UN PROBLEMA DE RED O EL CLIENTE SE DESCONECTE
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ServicioWS.Abort()

        End Try
    End Sub
    Private Sub Btn_pagarContado_Click(sender As Object, e As EventArgs) Handles Btn_pagarContado.Click

        'ESTO ARREGLA EL PROBLEMA DE CONEXION EL TIMEOUT DE IMPORTACION

        Dim ServicioWS = FentabexToolsServiceClientInstance.Instancia

        Try


            ' Same already-paid guard as the full-payment path.
            If gbpago.Enabled = False Then
                MsgBox("El Pago ya fue completado")
                Exit Sub
            End If

            Dim ServicioWs2 = FentabexToolsServiceClientInstance.Instancia
            Dim DsCobro As New DataSet


            If Trim(txtFormaPago.SelectedValue) = "-" Then

                MsgBox("Elegir una forma de pago")

            Else

                ' VERIFICACIÓN DEL LÍMITE DE CRÉDITO
                If vAfiliado Then
                    ' Rejects credit when the customer's balance plus this invoice exceeds the
                    ' limit. With a limit of 1000, a balance of 400 and an invoice of 700, 1100 >
                    ' 1000 blocks it.
                    If (vSaldoAfiliado + Convert.ToDecimal(lblMontoFinal.Text)) > vLimiteAfiliado Then
                        MessageBox.Show("El monto de la factura más el saldo del afiliado sobrepasa el límite de crédito permitido.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If


                If Trim(txtmontocliente.Text) <> "" Then

                    MsgBox("PARA FACTURA A CREDITO LA CASILLA 'Monto Cliente' DEBE DE ESTAR VACIA")
                    Exit Sub

                Else

                    ' Credit is allowed only while the pending text still equals the total text,
                    ' which holds only for an invoice with no saved payment. After a partial
                    ' payment, lblpendite is "N2"-formatted and no longer matches. The amount sent
                    ' is then 0.
                    If lblpendite.Text = lblMontoFinal.Text Then
                        txtmontocliente.Text = 0
                    Else

                        MsgBox("PARA FACTURA A CREDITO DEBE SER UNA FACTURA NUEVA")
                        Exit Sub

                    End If


                    If lblviuelto.Text <> 0 Then
                        MsgBox("PARA FACTURA A CREDITO LA CASILLA 'Monto Cliente' DEBE DE ESTAR VACIA, Y DEBE SER UNA FACTURA NUEVA")
                        Exit Sub
                    End If

                    ' Disabled only after every validation has passed, so a rejected attempt
                    ' leaves the group usable.
                    gbpago.Enabled = False

                    DsCobro = ServicioWs2.ProcesoPagoFacturaProveedores(VariablesLocales.id_cliente_ws, vid_facturaPV, vid_tipo_identificacion, videntificacion_cliente,
                                                  VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, txtFormaPago.SelectedValue,
                                                  vcliente, vid_condicion_venta, vplazo_credito, vid_moneda, vtipo_cambio,
                                                  vtotal_comprobante, lblpendite.Text, txtmontocliente.Text, txtvoucherpago.Text, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

                    ' The balance is zeroed locally without reading the service result, so the
                    ' completion block below always runs on this path.
                    lblpendite.Text = "0"
                    Pagoguardado = True
                    GbloMontoPendiente = CDec("0")
                    btn_pago.Enabled = False

                    vPresionadoPagar = True


                    'PAGO COMPLETO
                    If lblpendite.Text = 0 Then
                        PagoCompletado = True
                        gbpago.Enabled = False
                        btnImprimir.Enabled = True
                    End If


                End If
            End If

        Catch ex As TimeoutException
            'SE EJECUTA CUANDO TIENE PROBLEMAS DE CONEXION
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ServicioWS.Abort()
        Catch ex As FaultException
            'SE EJECUTA CUANDO HAY UN PROBLEMA DEL LADO DEL SERVIDOR CON BASE DE DATOS Y LES MANDA UN CODIGO PARA QUE NOS LO REPORTEN A NOSOTROS
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ServicioWS.Abort()
        Catch ex As CommunicationException
            'SE EJECUTA CUANDO HAY UN PROBLEMA DE RED O EL CLIENTE SE DESCONECTE
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ServicioWS.Abort()

        End Try

    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
    End Sub

    ''' <summary>
    ''' F1 and F2 reach the full-payment and credit handlers only while their buttons are enabled;
    ''' after an amount is entered with Enter, both are disabled. Escape hides the form like the
    ''' back button.
    ''' </summary>
    Private Sub frmFacturaFinalizarPagoCompra_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        'Botones con F


        Select Case e.KeyCode

            Case Keys.F1

                If Btn_pagoCompleto.Enabled Then
                    Btn_pagoCompleto_Click(sender, e)
                End If

            Case Keys.F2

                If Btn_pagarContado.Enabled Then
                    Btn_pagarContado_Click(sender, e)
                End If
            Case Keys.Escape

                Me.Hide()

        End Select
    End Sub

    Private Sub txtmontocliente_TextChanged(sender As Object, e As EventArgs) Handles txtmontocliente.TextChanged

        ' Clearing the amount box resets change and pending to 0, which is why the full-payment
        ' handler saves and restores lblpendite around clearing it.
        If String.IsNullOrEmpty(txtmontocliente.Text) Then
            ' Realiza cualquier acción que necesites cuando la caja de texto está vacía
            lblpendite.Text = 0
            lblviuelto.Text = 0
        End If

    End Sub

End Class
