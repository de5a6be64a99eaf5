' Finishes payment of one point-of-sale invoice: CargarTotal copies the invoice, customer and
' amount context into fields, and Load fills the payment-type and form-of-payment combos from the
' WCF service client returned by Instancia. The cashier pays in one go, in parts queued in
' vListaPagos until the balance is zero, in full, on credit, or through a PayPal link, and these
' paths post through ProcesoPagoFacturaCliente. After posting, the form may request a document
' key, print a ticket, send a raw string to the printer and email the customer. The labels
' lblpendite, lblviuelto and lblMontoFinal double as working amounts that the payment paths parse
' back.
Imports System.ServiceModel
Imports Newtonsoft.Json

Public Class frmFacturaFinalizarPago
    ''' <summary>
    ''' Invoice and customer context copied in by CargarTotal and passed to each
    ''' ProcesoPagoFacturaCliente call; vtotal_comprobante is also compared with GbloMontoPendiente
    ''' to tell whether anything has been paid yet.
    ''' </summary>
    Private vid_facturaPV As Integer
    Private vid_tipo_identificacion As String
    Private videntificacion_cliente As String
    Private vcliente As String
    Private vid_condicion_venta As String
    Private vplazo_credito As Integer
    Private vid_moneda As String
    Private vtipo_cambio As Decimal
    Private vtotal_comprobante As Decimal
    ''' <summary>
    ''' True once a payment for this invoice has been saved, or when CargarTotal says one was. While
    ''' False, Calculovueltol measures against the full total in lblMontoFinal and the payment paths
    ''' may request the document key; once True, change is measured against GbloMontoPendiente and
    ''' the key request is skipped.
    ''' </summary>
    Public Pagoguardado As Boolean = False
    ''' <summary>
    ''' Public result flag set True when a payment leaves the balance at 0; this form only writes
    ''' it.
    ''' </summary>
    Public PagoCompletado As Boolean = False
    ''' <summary>
    ''' Balance still owed in single-payment mode. CargarTotal seeds it, with the full total for a
    ''' fresh invoice, and each saved payment replaces it with the server's total_pendiente, which
    ''' the next Calculovueltol call measures against.
    ''' </summary>
    Public GbloMontoPendiente As Decimal
    ''' <summary>
    ''' "Auto" turns on the key request, automatic ticket printing, the raw printer string and the
    ''' mail after payment; CargarTotal defaults it to "Manual".
    ''' </summary>
    Public vGlobalTicketAuto As String
    Dim TextToPrint As String
    ''' <summary>
    ''' Affiliate credit inputs, copied in by CargarTotal only when pAfiliado is True. A payment is
    ''' refused when vSaldoAfiliado plus the full invoice total exceeds vLimiteAfiliado, e.g.
    ''' balance 80,000 plus total 30,000 against a limit of 100,000 is refused.
    ''' </summary>
    Public vLimiteAfiliado As Decimal = 0
    Public vSaldoAfiliado As Decimal = 0
    Private vAfiliado As Boolean = False
    ''' <summary>
    ''' Set True by each path once a payment has been sent to the server; this form does not read
    ''' it.
    ''' </summary>
    Public vPresionadoPagar As Boolean = False 'BANDERA PARA ESPERAR EL PAGO ' Agregado para el tema de pagos compuestos
    Public vGlobalNombreCliente As String
    Public vGlobalCorreoCliente As String
    ''' <summary>
    ''' Type code of what was sent: "01" when chkFactura is checked and "04" otherwise in Auto mode,
    ''' "00" in Manual mode. It is also the first argument of NotificationMailSimplificado.
    ''' </summary>
    Public vGlobalTipoDocumentoEnviado As String
    Public vGlobalVentanaOrigen As String
    ''' <summary>
    ''' Key and status returned by ObtenerClaveFacturaYEstado. The key is what PrintTicketRapido
    ''' prints; the payment paths replace a missing key with "0" before printing.
    ''' </summary>
    Public vGlobalClave As String
    Public vGlobalEstado As String
    ''' <summary>
    ''' Stays "00" until the chkTiquete key request stores its key here; btnImprimir uses it to
    ''' choose PrintTicket (still "00") or PrintTicketRapido with the stored key.
    ''' </summary>
    Public VGTicketRapido As String = "00"
    Public vGlobalEsExpress As Boolean = False
    ''' <summary>
    ''' "UNICO" or "MULTIPLE", set by cbxTipoPago; decides whether Enter and btn_pago post at once
    ''' or queue the part in vListaPagos.
    ''' </summary>
    Public vTipoPago As String = "UNICO"
    ''' <summary>
    ''' Parts of a multiple payment, held in memory until the balance reaches 0 and then posted one
    ''' by one in the order they were added.
    ''' </summary>
    Public vListaPagos As New List(Of PagosObjMultiple)

    ''' <summary>
    ''' One part of a multiple payment. Amounts are kept as the text of the label and textbox and
    ''' converted with CDec only when posted, so they must stay parseable numbers.
    ''' </summary>
    Public Class PagosObjMultiple

        Public Property MontoCliente As String
        Public Property MontoPendiente As String
        Public Property FormaPago As String
        Public Property Voucher As String
    End Class

    ''' <summary>
    ''' Balance owed in multiple mode. CargarTotal seeds it, CalculovueltolMultiple measures each
    ''' new part against it, and btn_pago lowers it after each queued part.
    ''' </summary>
    Public GbloMontoPendienteMultiple As Decimal
    Public GbloPantallaApertura As String

    ''' <summary>
    ''' Enter recalculates change and balance and moves focus to the voucher box, switching which
    ''' pay buttons are open; every key then goes through the numeric filter below. The PayPal
    ''' handlers call this with a synthetic Enter to refresh the labels before reading them.
    ''' </summary>
    Private Sub txtmontocliente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmontocliente.KeyPress

        ' 13 is Enter. In single mode an empty amount restores the full balance and re-enables the
        ' full and credit buttons, while a typed amount enables btn_pago and disables both, so one
        ' way of paying is open at a time.
        If Asc(e.KeyChar) = 13 Then

            If vTipoPago = "UNICO" Then

                If txtmontocliente.Text = "" Then
                    lblpendite.Text = GbloMontoPendiente.ToString("N2")
                    lblviuelto.Text = 0
                    txtmontocliente.Focus()

                    btn_pago.Enabled = False
                    Btn_pagoCompleto.Enabled = True
                    Btn_pagarContado.Enabled = True
                Else
                    ' CDec needs a number here; the filter below limits typed input to digits and
                    ' one decimal point.
                    Calculovueltol(CDec(txtmontocliente.Text))
                    txtvoucherpago.Focus()
                    btn_pago.Enabled = True

                    Btn_pagoCompleto.Enabled = False
                    Btn_pagarContado.Enabled = False
                End If

            Else

                ' Multiple mode requires an amount for each part, so an empty box leaves all three
                ' pay buttons disabled.
                If txtmontocliente.Text = "" Then

                    MsgBox("Debes indicar una Cantidad")

                    lblpendite.Text = GbloMontoPendienteMultiple.ToString("N2")
                    lblviuelto.Text = 0
                    txtmontocliente.Focus()

                    btn_pago.Enabled = False
                    Btn_pagoCompleto.Enabled = False
                    Btn_pagarContado.Enabled = False
                Else
                    CalculovueltolMultiple(CDec(txtmontocliente.Text))
                    txtvoucherpago.Focus()
                    btn_pago.Enabled = True

                    Btn_pagoCompleto.Enabled = False
                    Btn_pagarContado.Enabled = False
                End If

            End If


        End If

        ' Backspace (code 8) is let through before the decimal count, so it still works when two
        ' decimals are present.
        If (Convert.ToInt16(e.KeyChar).ToString = Keys.Back) Then

            e.Handled = False

        Else

            Dim OldTextWasSelected As Boolean
            Dim DecimalCount As Integer = 0

            ' Counts characters from the first '.' onward. The Math.Min of
            ' Interlocked.Increment(DecimalCount) and DecimalCount - 1 yields the count before the
            ' increment, so for "12.34" the dot gives 0, '3' gives 1 and '4' gives 2, which blocks
            ' the new key: at most two digits after the point.
            For C As Integer = 0 To txtmontocliente.Text.Length - 1

                If txtmontocliente.Text(C) = "." Then
                    OldTextWasSelected = True

                End If

                If OldTextWasSelected Then
                    If Math.Min(System.Threading.Interlocked.Increment(DecimalCount), DecimalCount - 1) >= 2 Then
                        e.Handled = True
                        Return

                    End If

                End If

            Next

            ' Codes 48 to 57 are the digits 0 to 9, accepted unless the loop above already blocked
            ' the key.
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then

                e.Handled = False

            ElseIf (Convert.ToInt16(e.KeyChar).ToString = Keys.Delete) Then
                ' Keys.Delete has the value 46, the same code as '.', so this branch handles a
                ' typed decimal point: it is rejected when the text already has one and accepted
                ' otherwise.
                e.Handled = OldTextWasSelected

                Return

            Else
                ' Every other key is suppressed, including Enter after it was processed above.
                e.Handled = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Binds txtFormaPago to the active forms of payment for id_cliente_ws. The value member Codigo
    ''' is what the payment calls send and what other handlers test against "-" and "Paypal".
    ''' </summary>
    Public Sub CargarComboCuentasFormasPago()

        Dim myproxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dtServicios As New DataSet
            dtServicios = ws.SelectCuentasFormasdePagoActivas(id_cliente_ws)

            txtFormaPago.DataSource = dtServicios.Tables(0)
            txtFormaPago.DisplayMember = "Forma de pago"
            txtFormaPago.ValueMember = "Codigo"


        Catch ex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")

            ' Each failure shows its own message, hides the form and aborts the client; Abort
            ' drops the channel at once, which a faulted WCF channel needs because Close would
            ' throw on it.
            Me.Hide()
            myproxy.Abort()

        Catch ex As System.ServiceModel.FaultException

            ' FaultException derives from CommunicationException, so it has to be caught before
            ' the general CommunicationException handler below.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            Me.Hide()
            myproxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")

            Me.Hide()
            myproxy.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Shows the PayPal group only when a company attribute row PagosConPaypal has value "1". The
    ''' group starts disabled and txtFormaPago_SelectionChangeCommitted enables it when Paypal is
    ''' chosen in single mode. With several matching rows, the last one decides.
    ''' </summary>
    Private Sub CargarEstadoPaypal()

        Dim myproxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim dtAtributosCliente As New DataTable

        dtAtributosCliente = myproxy.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
        For Each atributo As DataRow In dtAtributosCliente.Rows

            If Not IsDBNull(atributo("atributo")) Then

                If atributo("atributo") = "PagosConPaypal" Then

                    If atributo("valor") = "1" Then

                        'Paypal habilitado
                        gbPagoPorPaypal.Visible = True
                        gbPagoPorPaypal.Enabled = False
                        pagoPaypalEncontrado = True

                    Else
                        gbPagoPorPaypal.Visible = False
                        pagoPaypalEncontrado = False
                    End If

                End If

            End If

        Next

        ' With no PagosConPaypal row at all the flag keeps its False start value and the group is
        ' hidden.
        If Not pagoPaypalEncontrado Then
            gbPagoPorPaypal.Visible = False
        End If

    End Sub

    Public pagoPaypalEncontrado As Boolean = False

    ''' <summary>
    ''' -1 is the start value for amount paid and change; the credit path writes -1 again, the other
    ''' paths write the real figures before printing.
    ''' </summary>
    Public vPagaConLocal As Decimal = -1D
    Public vVueltoLocal As Decimal = -1D

    ''' <summary>
    ''' Order matters: both combos must be bound before SelectedIndex = 1, which needs at least two
    ''' forms of payment or it throws. cbxTipoPago is made visible, enabled and focused only when
    ''' ValidacionesCreditoFacturaActivas is True.
    ''' </summary>
    Private Sub frmFacturaFinalizarPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarEstadoPaypal()
        CargarComboCuentasFormasPago()
        CargarComboTipoPago()
        If ValidacionesCreditoFacturaActivas() Then
            cbxTipoPago.Visible = True
            cbxTipoPago.Enabled = True
            cbxTipoPago.Focus()
        End If


        txtFormaPago.SelectedIndex = 1
        btn_pago.Enabled = False
        btnImprimir.Enabled = False
        btn_abrircaja.Enabled = False

        ' The document-type choice is locked for manual tickets, regime SimplificadoSinHacienda,
        ' an already saved payment, or origin "C". These fields come from CargarTotal, so it has
        ' to run before the form loads for this to reflect the invoice.
        If vGlobalTicketAuto = "Manual" Or UsuarioRegimen = "SimplificadoSinHacienda" Or Pagoguardado = True Or vGlobalVentanaOrigen = "C" Then
            grbTipoDocumento.Enabled = False
        Else
            grbTipoDocumento.Enabled = True
        End If

        ' Origin "C" also hides the credit button; the F2 shortcut checks the same origin.
        If vGlobalVentanaOrigen = "C" Then
            Btn_pagarContado.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Binds cbxTipoPago; cbxTipoPago_SelectionChangeCommitted treats value "0" as single payment
    ''' and any other value as multiple.
    ''' </summary>
    Private Sub CargarComboTipoPago()

        Dim myproxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dtTiposPago As New DataTable

            dtTiposPago = ws.SelectTipoPago()

            cbxTipoPago.DataSource = dtTiposPago
            cbxTipoPago.DisplayMember = "Descripcion"
            cbxTipoPago.ValueMember = "Codigo"


        Catch ex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")

            Me.Hide()
            myproxy.Abort()

        Catch ex As System.ServiceModel.FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            Me.Hide()
            myproxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")

            Me.Hide()
            myproxy.Abort()

        End Try


    End Sub

    ''' <summary>
    ''' Splits a tendered amount into change (lblviuelto) or remaining balance (lblpendite); at most
    ''' one of them is non-zero afterwards. Before any payment is saved the base is the invoice
    ''' total, afterwards GbloMontoPendiente. E.g. base 10,000.00: tendering 12,000 shows change
    ''' 2,000.00 and balance 0, tendering 7,500 shows change 0 and balance 2,500.00.
    ''' </summary>
    Public Sub Calculovueltol(ByVal montoPago As Decimal)

        Dim vpagoclie As Decimal

        Dim vpendite As Decimal

        If Pagoguardado = False Then

            ' lblMontoFinal holds totalfactura as CargarTotal received it, so it must parse as a
            ' decimal.
            vpendite = CDec(lblMontoFinal.Text)

            vpagoclie = 0

            lblviuelto.Text = 0

            lblpendite.Text = 0

            vpagoclie = montoPago - vpendite

            If vpagoclie >= 0 Then

                lblviuelto.Text = vpagoclie.ToString("N2")

            Else

                vpagoclie = vpendite - montoPago

                lblpendite.Text = vpagoclie.ToString("N2")

            End If

        Else

            ' Formatting with N2 and parsing back rounds the balance to two decimals, e.g.
            ' 1234.567 becomes "1,234.57" and then 1234.57 under an English-style culture.
            vpendite = CDec(GbloMontoPendiente.ToString("N2"))

            vpagoclie = 0

            lblviuelto.Text = 0

            vpagoclie = montoPago - vpendite

            If vpagoclie >= 0 Then

                lblviuelto.Text = vpagoclie.ToString("N2")

                lblpendite.Text = 0


            Else

                vpagoclie = vpendite - montoPago

                lblpendite.Text = vpagoclie.ToString("N2")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same split as the saved-payment branch of Calculovueltol, but against
    ''' GbloMontoPendienteMultiple, the balance left after the parts queued so far.
    ''' </summary>
    Public Sub CalculovueltolMultiple(ByVal montoPago As Decimal)

        Dim vpagoclie As Decimal

        Dim vpendite As Decimal

        vpendite = CDec(GbloMontoPendienteMultiple.ToString("N2"))

        vpagoclie = 0

        lblviuelto.Text = 0

        vpagoclie = montoPago - vpendite

        If vpagoclie >= 0 Then

            lblviuelto.Text = vpagoclie.ToString("N2")

            lblpendite.Text = 0


        Else

            vpagoclie = vpendite - montoPago

            lblpendite.Text = vpagoclie.ToString("N2")

        End If


    End Sub

    ''' <summary>
    ''' Stores the invoice context and sets the starting balances and labels, so it has to run
    ''' before the form is used. A fresh invoice (PagoguardadoP False) starts at the full
    ''' totalfactura and ignores montoPendienteNuevo for single mode; a resumed one starts at
    ''' montoPendienteNuevo and locks the payment group when that is 0.
    ''' </summary>
    Public Sub CargarTotal(ByVal id_facturaPV As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal totalfactura As String, ByVal montoPendienteNuevo As Decimal, ByVal PagoguardadoP As Boolean, ByVal pPantallaOrigen As String, Optional pAfiliado As Boolean = False, Optional pLimiteAfiliado As Decimal = 0, Optional pSaldoAfiliado As Decimal = 0, Optional pTicketHacienda As String = "Manual", Optional pNombreCliente As String = "", Optional pCorreoCliente As String = "", Optional esExpress As Boolean = False, Optional pantallaApertura As String = "FacturaVentaGrande")

        Pagoguardado = PagoguardadoP
        GbloMontoPendiente = montoPendienteNuevo
        GbloPantallaApertura = pantallaApertura

        ' For the multiple balance, a fresh invoice with no pending amount starts from
        ' totalfactura and every other case uses montoPendienteNuevo; totalfactura is a string
        ' converted implicitly to Decimal.
        If montoPendienteNuevo = 0 AndAlso PagoguardadoP = False Then
            GbloMontoPendienteMultiple = totalfactura
        Else
            GbloMontoPendienteMultiple = montoPendienteNuevo
        End If

        vGlobalTicketAuto = pTicketHacienda
        vGlobalNombreCliente = pNombreCliente
        vGlobalCorreoCliente = pCorreoCliente
        vGlobalVentanaOrigen = pPantallaOrigen
        vGlobalEsExpress = esExpress

        lblMontoFinal.Text = totalfactura.ToString

        If PagoguardadoP = True Then

            lblpendite.Text = montoPendienteNuevo.ToString("N2")

            If montoPendienteNuevo = 0 Then
                gbpago.Enabled = False
            Else
                gbpago.Enabled = True
            End If

        Else

            lblpendite.Text = CDec(totalfactura).ToString("N2")

            GbloMontoPendiente = CDec(totalfactura)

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
        vAfiliado = pAfiliado


        ' The limits are overwritten only for affiliates; otherwise they keep their previous
        ' values, which start at 0.
        If vAfiliado Then
            vLimiteAfiliado = pLimiteAfiliado
            vSaldoAfiliado = pSaldoAfiliado
        End If

    End Sub

    ''' <summary>
    ''' Posts the amount typed. There is no Await, so the service calls run synchronously on the UI
    ''' thread. Single mode posts at once; multiple mode queues the part and posts the whole list
    ''' once the balance reaches 0. After posting, both modes run the same key, print and mail
    ''' steps.
    ''' </summary>
    Private Function btn_pago_ClickAsync(sender As Object, e As EventArgs) As Task Handles btn_pago.Click

        Dim myproxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim myproxyInstance As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim DsFacturas As New DataSet

            ' "-" in the form-of-payment combo means no form has been chosen.
            If Trim(txtFormaPago.SelectedValue) = "-" Then
                MsgBox("Elegir una forma de pago")
                Exit Function
            End If

            ' The affiliate check uses the full invoice total, not the amount of this payment.
            If vAfiliado Then
                If (vSaldoAfiliado + Convert.ToDecimal(lblMontoFinal.Text)) > vLimiteAfiliado Then
                    MessageBox.Show("El monto de la factura más el saldo del afiliado sobrepasa el límite de crédito permitido.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End If
            End If

            ' In single mode, with credit checks on and origin not "C", a payment that leaves part
            ' of a still untouched invoice unpaid (balance equals vtotal_comprobante, lblpendite
            ' above 0) needs a customer and must pass VerificarLimiteCreditoCliente; a non-empty
            ' message from it blocks the payment.
            If vTipoPago = "UNICO" Then

                'AQUI DEBIAMOS QUITAR LA VALIDACION DE CREDITO PARA EL PAGO PARCIAL (QUE EL MONTO NO SEA IGUAL AL PENDIENTE)
                If ValidacionesCreditoFacturaActivas() And Not vGlobalVentanaOrigen = "C" And GbloMontoPendiente = vtotal_comprobante And Convert.ToDecimal(lblpendite.Text) > 0 Then

                    If videntificacion_cliente = "" Then
                        MsgBox("PARA PAGO PARCIAL DEBE SELECCIONAR UN CLIENTE EXISTENTE")
                        Exit Function
                    End If

                    Dim newMontoPendiente As Decimal = Convert.ToDecimal(lblpendite.Text)

                    ' The remaining balance is converted to local currency before the limit check,
                    ' e.g. 100.00 in another currency at a tipo_cambio of 520 is checked as
                    ' 52,000.
                    If Not MonedaLocal = vid_moneda Then
                        newMontoPendiente = Convert.ToDecimal(lblpendite.Text) * vtipo_cambio
                    End If

                    Dim mensaje As String = VerificarLimiteCreditoCliente(newMontoPendiente, videntificacion_cliente)

                    If mensaje <> "" Then
                        gbpago.Enabled = True
                        MsgBox(mensaje)
                        Exit Function
                    End If

                End If

                ' Kept before the amount is trimmed below, so the printed ticket shows what the
                ' customer handed over and the change.
                vPagaConLocal = CDec(txtmontocliente.Text)
                vVueltoLocal = CDec(lblviuelto.Text)
                btn_pago.Enabled = False
                cbxTipoPago.Enabled = False

                ' Only the applied part is posted: 12,000 tendered with 2,000 change sends 10,000.
                ' The subtraction works on the label and textbox text through late-bound numeric
                ' conversion.
                If lblviuelto.Text <> 0 Then
                    txtmontocliente.Text = txtmontocliente.Text - lblviuelto.Text
                End If

                ' The server receives the balance after this payment and the applied amount; the
                ' first row of its first table carries the total_pendiente used below.
                DsFacturas = ws.ProcesoPagoFacturaCliente(id_cliente_ws, vid_facturaPV, vid_tipo_identificacion, videntificacion_cliente, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, txtFormaPago.SelectedValue, vcliente, vid_condicion_venta, vplazo_credito, vid_moneda, vtipo_cambio, vtotal_comprobante, CDec(lblpendite.Text), CDec(txtmontocliente.Text), txtvoucherpago.Text, ZonaHoraria, Usuario)

                '--Cambio Cargar Ticket Rapido
                If Pagoguardado = False And vGlobalTicketAuto = "Auto" And vGlobalVentanaOrigen = "E" And UsuarioRegimen <> "SimplificadoSinHacienda" Then

                    ' Runs only before the first saved payment, with automatic tickets, origin "E"
                    ' and a regime other than SimplificadoSinHacienda. A key comes from
                    ' ObtenerClaveFacturaYEstado and is handed to ProcesarDocHaciendaSFAsync;
                    ' branch and terminal are left-padded with zeros, e.g. "7" becomes "007" and
                    ' "00007".
                    Dim dtDatosEmisor As DataTable = ws.ObtenerDatosEmisor(id_cliente_ws)
                    Dim claveYEstado As Dictionary(Of String, String)

                    ' chkTiquete requests type "04" without customer data and keeps the key in
                    ' VGTicketRapido for reprints; otherwise type "01" is requested with the
                    ' customer's name and email.
                    If chkTiquete.Checked Then

                        claveYEstado = myproxyInstance.ObtenerClaveFacturaYEstado(id_cliente_ws, vid_facturaPV, "04", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", "", dtDatosEmisor, "", ZonaHoraria, Usuario)
                        myproxyInstance.ProcesarDocHaciendaSFAsync(id_cliente_ws, vid_facturaPV, "04", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", "", "", claveYEstado.Item("Clave"), ZonaHoraria, Usuario, True)
                        VGTicketRapido = claveYEstado.Item("Clave")


                    Else

                        ' Pagoguardado is set before the calls in this branch, so it is already
                        ' True if they throw.
                        Pagoguardado = True
                        claveYEstado = ws.ObtenerClaveFacturaYEstado(id_cliente_ws, vid_facturaPV, "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", vGlobalCorreoCliente, dtDatosEmisor, vGlobalNombreCliente, ZonaHoraria, Usuario)
                        'No esperamos la respuesta de hacienda para mostrar pantalla
                        ws.ProcesarDocHaciendaSFAsync(id_cliente_ws, vid_facturaPV, "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", vGlobalCorreoCliente, vGlobalNombreCliente, claveYEstado.Item("Clave"), ZonaHoraria, Usuario, True)
                    End If

                    ' The returned dictionary must contain both "Clave" and "Estado", or Item
                    ' throws KeyNotFoundException.
                    vGlobalEstado = claveYEstado.Item("Estado")
                    vGlobalClave = claveYEstado.Item("Clave")
                    grbTipoDocumento.Enabled = False

                End If

                ' The label and GbloMontoPendiente take the server's figure rather than the local
                ' calculation.
                lblpendite.Text = CDec(DsFacturas.Tables(0).Rows(0)("total_pendiente")).ToString("N2")

                Pagoguardado = True
                GbloMontoPendiente = DsFacturas.Tables(0).Rows(0)("total_pendiente").ToString
                btn_pago.Enabled = False
                vPresionadoPagar = True

                ' Text such as "0.00" compares equal to 0 through numeric conversion; reaching 0
                ' is what unlocks printing and the drawer button.
                If lblpendite.Text = 0 Then
                    PagoCompletado = True
                    gbpago.Enabled = False
                    btnImprimir.Enabled = True
                    btn_abrircaja.Enabled = True
                End If

                ' Invoice data is fetched after posting so the ticket reflects the saved payment.
                Dim DTInform As DataSet = myproxy.ObtenerInformacionFactura(id_cliente_ws, vid_facturaPV)

                If vGlobalTicketAuto = "Auto" Then

                    ' With chkFactura checked nothing is printed here, only the type is recorded;
                    ' otherwise the ticket goes through PrintTicketRapido with vGlobalClave.
                    If chkFactura.Checked Then
                        vGlobalTipoDocumentoEnviado = "01"
                    Else
                        vGlobalTipoDocumentoEnviado = "04"

                        If vGlobalClave = Nothing Then
                            vGlobalClave = "0"
                        End If
                        'Cambio Ticket Rapido
                        If Not vGlobalEsExpress Then
                            ' Unless the sale is express, the table named Table6 is removed before
                            ' printing; Tables.Remove throws when it is absent, so the data set
                            ' must contain it.
                            DTInform.Tables.Remove(DTInform.Tables("Table6"))
                        End If

                        PrintTicketRapido(DTInform, vPagaConLocal, vVueltoLocal, vGlobalClave, False)
                    End If

                    ' In Auto mode this raw string goes to the printer named NombreImpresora
                    ' through CashDrawer.PrintRaw, whether or not a ticket was printed.
                    Dim text As String = Chr(27) & "p0@@"

                    CashDrawer.PrintRaw(NombreImpresora, text)

                Else
                    vGlobalTipoDocumentoEnviado = "00"
                End If

                ' Regime SimplificadoSinHacienda gets a mail instead of the key request.
                ' Recipients are the email given to CargarTotal and the invoice's correo column,
                ' comma-joined when both exist; with neither, no mail is sent. Reading Rows(0)
                ' needs the first table to have a row.
                If vGlobalTicketAuto = "Auto" And UsuarioRegimen = "SimplificadoSinHacienda" Then
                    Dim dtDatosFac As DataTable = DTInform.Tables(0)
                    Dim CorreoEnviar As String = ""
                    If vGlobalCorreoCliente <> String.Empty Or dtDatosFac.Rows(0)("correo").ToString() <> String.Empty Then
                        CorreoEnviar = vGlobalCorreoCliente
                        If vGlobalCorreoCliente <> String.Empty Then
                            If dtDatosFac.Rows(0)("correo").ToString() <> String.Empty Then
                                CorreoEnviar = vGlobalCorreoCliente & "," & dtDatosFac.Rows(0)("correo").ToString()
                            End If
                        Else
                            CorreoEnviar = dtDatosFac.Rows(0)("correo").ToString()
                        End If
                        Dim dtDatosEmisor As DataTable = myproxy.ObtenerDatosEmisor(id_cliente_ws)
                        ' Both invoice arguments are vid_facturaPV, and the timestamp is local
                        ' time in round-trip "o" format.
                        myproxy.NotificationMailSimplificado(vGlobalTipoDocumentoEnviado, CorreoEnviar, vid_facturaPV, vid_facturaPV, Date.Now.ToString("o"), dtDatosEmisor, vcliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                    End If
                End If

            Else

                ' Multiple mode locks the document-type choice as soon as the first part is
                ' entered.
                grbTipoDocumento.Enabled = False

                vPagaConLocal = CDec(txtmontocliente.Text)
                vVueltoLocal = CDec(lblviuelto.Text)
                btn_pago.Enabled = False
                cbxTipoPago.Enabled = False

                If lblviuelto.Text <> 0 Then
                    txtmontocliente.Text = txtmontocliente.Text - lblviuelto.Text
                End If

                ' Each part stores the applied amount and the balance left after it, e.g. total
                ' 10,000: 4,000 cash leaves 6,000, then 6,000 by card leaves 0.
                Dim ElemporPago As New PagosObjMultiple With {
                .MontoCliente = txtmontocliente.Text,
                .FormaPago = txtFormaPago.SelectedValue,
                .MontoPendiente = lblpendite.Text,
                .Voucher = txtvoucherpago.Text
                }

                vListaPagos.Add(ElemporPago)

                btn_pago.Enabled = False
                ' The next part's change is measured against this balance.
                GbloMontoPendienteMultiple = lblpendite.Text

                ' Nothing is sent until the queued parts cover the balance; then each part is
                ' posted in order, and DsFacturas keeps the result of the last call, whose
                ' total_pendiente is shown below.
                If lblpendite.Text = 0 Then

                    For Each pago As PagosObjMultiple In vListaPagos

                        DsFacturas = ws.ProcesoPagoFacturaCliente(id_cliente_ws, vid_facturaPV, vid_tipo_identificacion, videntificacion_cliente, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, pago.FormaPago, vcliente, vid_condicion_venta, vplazo_credito, vid_moneda, vtipo_cambio, vtotal_comprobante, CDec(pago.MontoPendiente), CDec(pago.MontoCliente), pago.Voucher, ZonaHoraria, Usuario)

                    Next


                    If Pagoguardado = False And vGlobalTicketAuto = "Auto" And vGlobalVentanaOrigen = "E" And UsuarioRegimen <> "SimplificadoSinHacienda" Then

                        Dim dtDatosEmisor As DataTable = ws.ObtenerDatosEmisor(id_cliente_ws)
                        Dim claveYEstado As Dictionary(Of String, String)

                        If chkTiquete.Checked Then

                            claveYEstado = myproxyInstance.ObtenerClaveFacturaYEstado(id_cliente_ws, vid_facturaPV, "04", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", "", dtDatosEmisor, "", ZonaHoraria, Usuario)
                            myproxyInstance.ProcesarDocHaciendaSFAsync(id_cliente_ws, vid_facturaPV, "04", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", "", "", claveYEstado.Item("Clave"), ZonaHoraria, Usuario, True)
                            VGTicketRapido = claveYEstado.Item("Clave")

                        Else

                            Pagoguardado = True
                            claveYEstado = ws.ObtenerClaveFacturaYEstado(id_cliente_ws, vid_facturaPV, "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", vGlobalCorreoCliente, dtDatosEmisor, vGlobalNombreCliente, ZonaHoraria, Usuario)
                            'No esperamos la respuesta de hacienda para mostrar pantalla
                            ws.ProcesarDocHaciendaSFAsync(id_cliente_ws, vid_facturaPV, "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", vGlobalCorreoCliente, vGlobalNombreCliente, claveYEstado.Item("Clave"), ZonaHoraria, Usuario, True)
                        End If

                        vGlobalEstado = claveYEstado.Item("Estado")
                        vGlobalClave = claveYEstado.Item("Clave")
                        grbTipoDocumento.Enabled = False

                    End If

                    lblpendite.Text = CDec(DsFacturas.Tables(0).Rows(0)("total_pendiente")).ToString("N2")

                    Pagoguardado = True
                    GbloMontoPendiente = DsFacturas.Tables(0).Rows(0)("total_pendiente").ToString
                    btn_pago.Enabled = False
                    vPresionadoPagar = True

                    ' Completion is set without testing the server figure because this branch runs
                    ' only after the local balance reached 0.
                    PagoCompletado = True
                    gbpago.Enabled = False
                    btnImprimir.Enabled = True
                    btn_abrircaja.Enabled = True

                    Dim DTInform As DataSet = myproxy.ObtenerInformacionFactura(id_cliente_ws, vid_facturaPV)

                    If vGlobalTicketAuto = "Auto" Then

                        If chkFactura.Checked Then
                            vGlobalTipoDocumentoEnviado = "01"
                        Else
                            vGlobalTipoDocumentoEnviado = "04"

                            If vGlobalClave = Nothing Then
                                vGlobalClave = "0"
                            End If
                            If Not vGlobalEsExpress Then
                                DTInform.Tables.Remove(DTInform.Tables("Table6"))
                            End If

                            PrintTicketRapido(DTInform, vPagaConLocal, vVueltoLocal, vGlobalClave, False)
                        End If

                        Dim text As String = Chr(27) & "p0@@"

                        CashDrawer.PrintRaw(NombreImpresora, text)

                    Else
                        vGlobalTipoDocumentoEnviado = "00"
                    End If

                    If vGlobalTicketAuto = "Auto" And UsuarioRegimen = "SimplificadoSinHacienda" Then
                        Dim dtDatosFac As DataTable = DTInform.Tables(0)
                        Dim CorreoEnviar As String = ""
                        If vGlobalCorreoCliente <> String.Empty Or dtDatosFac.Rows(0)("correo").ToString() <> String.Empty Then
                            CorreoEnviar = vGlobalCorreoCliente
                            If vGlobalCorreoCliente <> String.Empty Then
                                If dtDatosFac.Rows(0)("correo").ToString() <> String.Empty Then
                                    CorreoEnviar = vGlobalCorreoCliente & "," & dtDatosFac.Rows(0)("correo").ToString()
                                End If
                            Else
                                CorreoEnviar = dtDatosFac.Rows(0)("correo").ToString()
                            End If
                            Dim dtDatosEmisor As DataTable = myproxy.ObtenerDatosEmisor(id_cliente_ws)
                            myproxy.NotificationMailSimplificado(vGlobalTipoDocumentoEnviado, CorreoEnviar, vid_facturaPV, vid_facturaPV, Date.Now.ToString("o"), dtDatosEmisor, vcliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                        End If
                    End If

                End If


                ' Clears the box and returns focus to the form-of-payment combo for the next part.
                txtmontocliente.Text = ""

                txtFormaPago.Focus()

            End If

            txtmontocliente.Text = ""

        Catch ex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")

            Me.Hide()
            myproxy.Abort()

        Catch ex As System.ServiceModel.FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            Me.Hide()
            myproxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")

            Me.Hide()
            myproxy.Abort()

        End Try

    End Function

    ''' <summary>
    ''' Reprints from freshly fetched invoice data, then sends the raw printer string. The printer
    ''' call depends only on VGTicketRapido: "00" means no ticket key was stored, otherwise the
    ''' stored key is printed; both vTipoPago branches make the same calls.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim datosFactura As DataSet = FentabexToolsServiceClientInstance.Instancia.ObtenerInformacionFactura(id_cliente_ws, vid_facturaPV)

        ' Table6 is removed unless the sale is express, as in the payment paths.
        If Not vGlobalEsExpress Then
            datosFactura.Tables.Remove(datosFactura.Tables("Table6"))
        End If


        If vTipoPago = "MULTIPLE" Then

            If VGTicketRapido = "00" Then
                PrintTicket(datosFactura, vPagaConLocal, vVueltoLocal, False)
            Else
                PrintTicketRapido(datosFactura, vPagaConLocal, vVueltoLocal, VGTicketRapido, False)
            End If

        Else

            If VGTicketRapido = "00" Then
                PrintTicket(datosFactura, vPagaConLocal, vVueltoLocal, False)
            Else
                PrintTicketRapido(datosFactura, vPagaConLocal, vVueltoLocal, VGTicketRapido, False)
            End If

        End If


        Dim text As String = Chr(27) & "p0@@"
        CashDrawer.PrintRaw(NombreImpresora, text)

    End Sub

    ''' <summary>
    ''' With chkFactura_CheckedChanged this keeps exactly one of the two boxes checked: checking one
    ''' clears the other, and unchecking the last one re-checks the other. Each change re-enters the
    ''' other handler, which then finds nothing to change.
    ''' </summary>
    Private Sub chkTiquete_CheckedChanged(sender As Object, e As EventArgs) Handles chkTiquete.CheckedChanged
        If chkTiquete.CheckState = CheckState.Checked And chkFactura.CheckState = CheckState.Checked Then
            chkFactura.CheckState = CheckState.Unchecked
        End If
        If chkTiquete.CheckState = CheckState.Unchecked And chkFactura.CheckState = CheckState.Unchecked Then
            chkFactura.CheckState = CheckState.Checked
        End If
    End Sub

    Private Sub chkFactura_CheckedChanged(sender As Object, e As EventArgs) Handles chkFactura.CheckedChanged
        If chkFactura.CheckState = CheckState.Checked And chkTiquete.CheckState = CheckState.Checked Then
            chkTiquete.CheckState = CheckState.Unchecked
        End If
        If chkFactura.CheckState = CheckState.Unchecked And chkTiquete.CheckState = CheckState.Unchecked Then
            chkTiquete.CheckState = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Warns when a multiple payment was started but nothing has been saved; the form is hidden
    ''' either way, with no parts from vListaPagos posted here.
    ''' </summary>
    Private Sub btn_volver_Click(sender As Object, e As EventArgs) Handles btn_volver.Click


        If vTipoPago = "MULTIPLE" And Not Pagoguardado Then

            MsgBox("NO SE COMPLETÓ EL PAGO MULTIPLE NI SE HA REGISTRADO")

        End If

        Me.Hide()
    End Sub

    ''' <summary>
    ''' Enter moves focus down the chain cbxTipoPago, txtFormaPago, amount, voucher, pay button, so
    ''' the cashier can work from the keyboard.
    ''' </summary>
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

    ''' <summary>
    ''' Up and Down step between form of payment, amount and voucher in the same order as the Enter
    ''' chain.
    ''' </summary>
    Private Sub txtmontocliente_KeyDown(sender As Object, e As KeyEventArgs) Handles txtmontocliente.KeyDown

        If e.KeyCode = Keys.Up Then

            txtFormaPago.Focus()

        End If

        If e.KeyCode = Keys.Down Then

            txtvoucherpago.Focus()

        End If

    End Sub

    Private Sub txtvoucherpago_KeyDown(sender As Object, e As KeyEventArgs) Handles txtvoucherpago.KeyDown


        If e.KeyCode = Keys.Up Then

            txtmontocliente.Focus()

        End If


        If e.KeyCode = Keys.Down Then

            btn_pago.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Pays the whole remaining balance with the selected form of payment, also reached by F1. A
    ''' disabled gbpago marks the invoice as settled, so it stops a second payment. Change is
    ''' recorded as 0.
    ''' </summary>
    Private Sub Btn_pagoCompleto_Click(sender As Object, e As EventArgs) Handles Btn_pagoCompleto.Click

        Dim myproxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            If Not gbpago.Enabled Then
                MsgBox("El Pago ya fue completado")
                Exit Sub
            End If

            txtmontocliente.Text = ""

            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim DsFacturas As New DataSet

            If Trim(txtFormaPago.SelectedValue) = "-" Then
                MsgBox("Debe elegir una forma de pago para completarlo...")
                Exit Sub
            End If

            ' The group is disabled before the remaining checks to stop a second click; the
            ' affiliate failure turns it back on.
            gbpago.Enabled = False

            If vAfiliado Then
                If (vSaldoAfiliado + Convert.ToDecimal(lblMontoFinal.Text)) > vLimiteAfiliado Then
                    gbpago.Enabled = True
                    MessageBox.Show("El monto de la factura más el saldo del afiliado sobrepasa el límite de crédito permitido.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            If Trim(txtmontocliente.Text) <> "" Then

                MsgBox("PARA EL PAGO COMPLETO LA CASILLA 'Monto Cliente' DEBE DE ESTAR VACIA")

                Exit Sub

            End If

            If lblviuelto.Text <> 0 Then

                txtmontocliente.Text = txtmontocliente.Text - lblviuelto.Text

            End If

            ' The whole balance becomes the applied amount and the balance sent to the server is
            ' 0, e.g. 6,000.00 pending posts 6,000.00 with 0 left.
            txtmontocliente.Text = lblpendite.Text

            lblpendite.Text = 0

            vPagaConLocal = CDec(txtmontocliente.Text)
            vVueltoLocal = 0D

            DsFacturas = ws.ProcesoPagoFacturaCliente(id_cliente_ws, vid_facturaPV, vid_tipo_identificacion, videntificacion_cliente, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, txtFormaPago.SelectedValue, vcliente, vid_condicion_venta, vplazo_credito, vid_moneda, vtipo_cambio, vtotal_comprobante, CDec(lblpendite.Text), CDec(txtmontocliente.Text), txtvoucherpago.Text, ZonaHoraria, Usuario)


            '--Cambio Cargar Ticket Rapido
            If Pagoguardado = False And vGlobalTicketAuto = "Auto" And vGlobalVentanaOrigen = "E" And UsuarioRegimen <> "SimplificadoSinHacienda" Then

                Dim dtDatosEmisor As DataTable = ws.ObtenerDatosEmisor(id_cliente_ws)
                Dim claveYEstado As Dictionary(Of String, String)

                If chkTiquete.Checked Then

                    claveYEstado = ws.ObtenerClaveFacturaYEstado(id_cliente_ws, vid_facturaPV, "04", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", "", dtDatosEmisor, "", ZonaHoraria, Usuario)
                    ws.ProcesarDocHaciendaSFAsync(id_cliente_ws, vid_facturaPV, "04", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", "", "", claveYEstado.Item("Clave"), ZonaHoraria, Usuario, True)
                    VGTicketRapido = claveYEstado.Item("Clave")

                Else

                    Pagoguardado = True
                    claveYEstado = ws.ObtenerClaveFacturaYEstado(id_cliente_ws, vid_facturaPV, "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", vGlobalCorreoCliente, dtDatosEmisor, vGlobalNombreCliente, ZonaHoraria, Usuario)
                    'No esperamos la respuesta de hacienda para mostrar pantalla
                    ws.ProcesarDocHaciendaSFAsync(id_cliente_ws, vid_facturaPV, "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", vGlobalCorreoCliente, vGlobalNombreCliente, claveYEstado.Item("Clave"), ZonaHoraria, Usuario, True)
                End If

                vGlobalEstado = claveYEstado.Item("Estado")
                vGlobalClave = claveYEstado.Item("Clave")
                grbTipoDocumento.Enabled = False

            End If

            ' As in btn_pago, the server's total_pendiente replaces the local zero.
            lblpendite.Text = CDec(DsFacturas.Tables(0).Rows(0)("total_pendiente")).ToString("N2")

            Pagoguardado = True
            GbloMontoPendiente = DsFacturas.Tables(0).Rows(0)("total_pendiente").ToString
            btn_pago.Enabled = False
            vPresionadoPagar = True

            If lblpendite.Text = 0 Then
                PagoCompletado = True
                gbpago.Enabled = False
                btnImprimir.Enabled = True
                btn_abrircaja.Enabled = True
            End If

            Dim DTInform As DataSet = myproxy.ObtenerInformacionFactura(id_cliente_ws, vid_facturaPV)

            If vGlobalTicketAuto = "Auto" Then

                If chkFactura.Checked Then
                    vGlobalTipoDocumentoEnviado = "01"
                Else
                    vGlobalTipoDocumentoEnviado = "04"

                    If vGlobalClave = Nothing Then
                        vGlobalClave = "0"
                    End If

                    If Not vGlobalEsExpress Then
                        DTInform.Tables.Remove(DTInform.Tables("Table6"))
                    End If

                    'cambio ticketRapido
                    PrintTicketRapido(DTInform, vPagaConLocal, vVueltoLocal, vGlobalClave, False)
                End If

                Dim text As String = Chr(27) & "p0@@"

                CashDrawer.PrintRaw(NombreImpresora, text)

            Else
                vGlobalTipoDocumentoEnviado = "00"
            End If

            If vGlobalTicketAuto = "Auto" And UsuarioRegimen = "SimplificadoSinHacienda" Then

                Dim dtDatosFac As DataTable = DTInform.Tables(0)
                Dim CorreoEnviar As String = ""
                If vGlobalCorreoCliente <> String.Empty Or dtDatosFac.Rows(0)("correo").ToString() <> String.Empty Then
                    CorreoEnviar = vGlobalCorreoCliente
                    If vGlobalCorreoCliente <> String.Empty Then
                        If dtDatosFac.Rows(0)("correo").ToString() <> String.Empty Then
                            CorreoEnviar = vGlobalCorreoCliente & "," & dtDatosFac.Rows(0)("correo").ToString()
                        End If
                    Else
                        CorreoEnviar = dtDatosFac.Rows(0)("correo").ToString()
                    End If
                    Dim dtDatosEmisor As DataTable = myproxy.ObtenerDatosEmisor(id_cliente_ws)
                    myproxy.NotificationMailSimplificado(vGlobalTipoDocumentoEnviado, CorreoEnviar, vid_facturaPV, vid_facturaPV, Date.Now.ToString("o"), dtDatosEmisor, vcliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                End If
            End If

        Catch ex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")

            Me.Hide()
            myproxy.Abort()

        Catch ex As System.ServiceModel.FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            Me.Hide()
            myproxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")

            Me.Hide()
            myproxy.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' F1 and F2 run the full and credit payments only when their buttons are enabled, so the
    ''' keyboard obeys the same state as the mouse; Escape hides the form. Form-level KeyDown only
    ''' sees these keys while a child control has focus if KeyPreview is on.
    ''' </summary>
    Private Sub frmFacturaFinalizarPago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F1
                If Btn_pagoCompleto.Enabled = False Then Exit Sub
                Btn_pagoCompleto_Click(sender, e)

            Case Keys.F2
                If Btn_pagarContado.Enabled = False Or vGlobalVentanaOrigen = "C" Then Exit Sub
                Btn_pagarContado_Click(sender, e)

            Case Keys.Escape
                Me.Hide()
            Case Else

        End Select

    End Sub


    ''' <summary>
    ''' Records the invoice on credit, also reached by F2: no amount may be typed, the balance must
    ''' still equal the total, no change may show, and with credit checks on a customer and a
    ''' passing VerificarLimiteCreditoCliente are needed. It posts an applied amount of 0 with the
    ''' full balance, then runs the same key, print and mail steps.
    ''' </summary>
    Private Sub Btn_pagarContado_Click(sender As Object, e As EventArgs) Handles Btn_pagarContado.Click


        Dim myproxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            If Not gbpago.Enabled Then
                MsgBox("El Pago ya fue completado")
                Exit Sub
            End If

            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim DsFacturas As New DataSet

            If Trim(txtFormaPago.SelectedValue) = "-" Then
                MsgBox("Elegir una forma de pago")
                Exit Sub
            End If

            If vAfiliado Then
                If (vSaldoAfiliado + Convert.ToDecimal(lblMontoFinal.Text)) > vLimiteAfiliado Then
                    MessageBox.Show("El monto de la factura más el saldo del afiliado sobrepasa el límite de crédito permitido.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            If Trim(txtmontocliente.Text) <> "" Then
                gbpago.Enabled = True

                MsgBox("PARA FACTURA A CREDITO LA CASILLA 'Monto Cliente' DEBE DE ESTAR VACIA")

                Exit Sub

            End If

            ' The limit check covers the whole balance, converted to local currency when the
            ' invoice currency differs from MonedaLocal.
            If ValidacionesCreditoFacturaActivas() Then

                If videntificacion_cliente = "" Then
                    MsgBox("PARA FACTURA A CREDITO DEBE SELECCIONAR UN CLIENTE EXISTENTE")
                    Exit Sub
                End If

                Dim newMontoPendiente As Decimal = Convert.ToDecimal(lblpendite.Text)
                If Not MonedaLocal = vid_moneda Then
                    newMontoPendiente = Convert.ToDecimal(lblpendite.Text) * vtipo_cambio
                End If

                Dim mensaje As String = VerificarLimiteCreditoCliente(newMontoPendiente, videntificacion_cliente)

                If mensaje <> "" Then
                    gbpago.Enabled = True
                    MsgBox(mensaje)
                    Exit Sub
                End If

            End If

            ' The balance and total labels are compared as strings, so a partly paid invoice is
            ' rejected here.
            If lblpendite.Text = lblMontoFinal.Text Then
                txtmontocliente.Text = 0
            Else
                gbpago.Enabled = True
                MsgBox("PARA FACTURA A CREDITO DEBE SER UNA FACTURA NUEVA")
                Exit Sub
            End If

            If lblviuelto.Text <> 0 Then
                gbpago.Enabled = True
                MsgBox("PARA FACTURA A CREDITO LA CASILLA 'Monto Cliente' DEBE DE ESTAR VACIA, Y DEBE SER UNA FACTURA NUEVA")
                Exit Sub
            End If

            ' -1 for amount paid and change is what PrintTicketRapido receives on this path.
            vPagaConLocal = -1D
            vVueltoLocal = -1D

            gbpago.Enabled = False

            DsFacturas = ws.ProcesoPagoFacturaCliente(id_cliente_ws, vid_facturaPV, vid_tipo_identificacion, videntificacion_cliente, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, txtFormaPago.SelectedValue, vcliente, vid_condicion_venta, vplazo_credito, vid_moneda, vtipo_cambio, vtotal_comprobante, CDec(lblpendite.Text), CDec(txtmontocliente.Text), txtvoucherpago.Text, ZonaHoraria, Usuario)


            '--Cambio Cargar Ticket Rapido
            If Pagoguardado = False And vGlobalTicketAuto = "Auto" And vGlobalVentanaOrigen = "E" And UsuarioRegimen <> "SimplificadoSinHacienda" Then

                Dim dtDatosEmisor As DataTable = ws.ObtenerDatosEmisor(id_cliente_ws)
                Dim claveYEstado As Dictionary(Of String, String)

                If chkTiquete.Checked Then

                    claveYEstado = ws.ObtenerClaveFacturaYEstado(id_cliente_ws, vid_facturaPV, "04", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", "", dtDatosEmisor, "", ZonaHoraria, Usuario)
                    ws.ProcesarDocHaciendaSFAsync(id_cliente_ws, vid_facturaPV, "04", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", "", "", claveYEstado.Item("Clave"), ZonaHoraria, Usuario, True)
                    VGTicketRapido = claveYEstado.Item("Clave")

                Else

                    Pagoguardado = True
                    claveYEstado = ws.ObtenerClaveFacturaYEstado(id_cliente_ws, vid_facturaPV, "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", vGlobalCorreoCliente, dtDatosEmisor, vGlobalNombreCliente, ZonaHoraria, Usuario)
                    'No esperamos la respuesta de hacienda para mostrar pantalla
                    ws.ProcesarDocHaciendaSFAsync(id_cliente_ws, vid_facturaPV, "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", vGlobalCorreoCliente, vGlobalNombreCliente, claveYEstado.Item("Clave"), ZonaHoraria, Usuario, True)
                End If

                vGlobalEstado = claveYEstado.Item("Estado")
                vGlobalClave = claveYEstado.Item("Clave")
                grbTipoDocumento.Enabled = False

            End If

            ' Unlike the other paths, the balance is zeroed locally instead of read from the
            ' result, so the completion block below runs each time this point is reached.
            lblpendite.Text = "0"

            Pagoguardado = True
            GbloMontoPendiente = "0"
            btn_pago.Enabled = False
            vPresionadoPagar = True

            If lblpendite.Text = 0 Then
                PagoCompletado = True
                gbpago.Enabled = False
                btnImprimir.Enabled = True
                btn_abrircaja.Enabled = True
            End If

            Dim DTInform As DataSet = myproxy.ObtenerInformacionFactura(id_cliente_ws, vid_facturaPV)

            If vGlobalTicketAuto = "Auto" Then

                If chkFactura.Checked Then
                    vGlobalTipoDocumentoEnviado = "01"
                Else
                    vGlobalTipoDocumentoEnviado = "04"

                    If Not vGlobalEsExpress Then
                        DTInform.Tables.Remove(DTInform.Tables("Table6"))
                    End If

                    'Cambio Ticket Rapido
                    PrintTicketRapido(DTInform, vPagaConLocal, vVueltoLocal, vGlobalClave, False)

                End If

                Dim text As String = Chr(27) & "p0@@"

                CashDrawer.PrintRaw(NombreImpresora, text)

            Else
                vGlobalTipoDocumentoEnviado = "00"
            End If

            If vGlobalTicketAuto = "Auto" And UsuarioRegimen = "SimplificadoSinHacienda" Then

                Dim dtDatosFac As DataTable = DTInform.Tables(0)
                Dim CorreoEnviar As String = ""
                If vGlobalCorreoCliente <> String.Empty Or dtDatosFac.Rows(0)("correo").ToString() <> String.Empty Then
                    CorreoEnviar = vGlobalCorreoCliente
                    If vGlobalCorreoCliente <> String.Empty Then
                        If dtDatosFac.Rows(0)("correo").ToString() <> String.Empty Then
                            CorreoEnviar = vGlobalCorreoCliente & "," & dtDatosFac.Rows(0)("correo").ToString()
                        End If
                    Else
                        CorreoEnviar = dtDatosFac.Rows(0)("correo").ToString()
                    End If
                    Dim dtDatosEmisor As DataTable = myproxy.ObtenerDatosEmisor(id_cliente_ws)
                    myproxy.NotificationMailSimplificado(vGlobalTipoDocumentoEnviado, CorreoEnviar, vid_facturaPV, vid_facturaPV, Date.Now.ToString("o"), dtDatosEmisor, vcliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                End If
            End If

        Catch ex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")

            Me.Hide()
            myproxy.Abort()

        Catch ex As System.ServiceModel.FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            Me.Hide()
            myproxy.Abort()

        Catch ex As System.ServiceModel.CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")

            Me.Hide()
            myproxy.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Clearing the amount also clears the change, so the Enter handler and VerificarMontoAbonar
    ''' don't subtract a stale change.
    ''' </summary>
    Private Sub txtmontocliente_TextChanged(sender As Object, e As EventArgs) Handles txtmontocliente.TextChanged
        If String.IsNullOrEmpty(txtmontocliente.Text) Then
            lblviuelto.Text = 0
        End If
    End Sub

    Private Sub cbxTipoPago_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbxTipoPago.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtFormaPago.Focus()
        End If
    End Sub

    ''' <summary>
    ''' "0" selects single payment, any other value multiple. Both reset amount, change and balance
    ''' label from GbloMontoPendiente; multiple mode disables the full and credit buttons. The
    ''' form-of-payment rules are then re-applied, which also decides whether the PayPal group is
    ''' active.
    ''' </summary>
    Private Sub cbxTipoPago_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbxTipoPago.SelectionChangeCommitted

        If cbxTipoPago.SelectedValue = "0" Then

            vTipoPago = "UNICO"
            txtmontocliente.Text = ""
            lblpendite.Text = GbloMontoPendiente.ToString("N2")
            lblviuelto.Text = 0
            txtmontocliente.Focus()

            btn_pago.Enabled = False
            Btn_pagoCompleto.Enabled = True
            Btn_pagarContado.Enabled = True

        Else

            vTipoPago = "MULTIPLE"
            txtmontocliente.Text = ""
            lblpendite.Text = GbloMontoPendiente.ToString("N2")
            lblviuelto.Text = 0
            txtmontocliente.Focus()

            btn_pago.Enabled = False
            Btn_pagoCompleto.Enabled = False
            Btn_pagarContado.Enabled = False

        End If

        txtFormaPago_SelectionChangeCommitted(sender, e)

    End Sub

    Private Sub btn_abrircaja_Click(sender As Object, e As EventArgs) Handles btn_abrircaja.Click
        '--Abrir Caja
        Utils.AbrirCajon()
    End Sub

    ''' <summary>
    ''' Choosing the Paypal code in single mode activates the PayPal group and disables the three
    ''' ordinary pay buttons; any other choice disables the group and, in single mode, re-enables
    ''' full and credit payment. Single mode then resets the balance label and clears the amount.
    ''' </summary>
    Private Sub txtFormaPago_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtFormaPago.SelectionChangeCommitted

        If txtFormaPago.SelectedValue.ToString = "Paypal" And vTipoPago = "UNICO" Then
            gbPagoPorPaypal.Enabled = True
            btn_pago.Enabled = False
            Btn_pagoCompleto.Enabled = False
            Btn_pagarContado.Enabled = False
        Else
            gbPagoPorPaypal.Enabled = False
            If vTipoPago = "UNICO" Then
                Btn_pagoCompleto.Enabled = True
                Btn_pagarContado.Enabled = True

            End If

        End If

        If vTipoPago = "UNICO" Then
            lblpendite.Text = GbloMontoPendiente.ToString("N2")
            txtmontocliente.Text = ""
        End If


    End Sub

    ''' <summary>
    ''' Builds a PayPal link for the amount from VerificarMontoAbonar, opens it with Process.Start,
    ''' then waits in confirmacionPagoPaypal for the outcome. A typed amount is first run through
    ''' the Enter handler so change and balance are current. Any exception ends with one generic
    ''' message.
    ''' </summary>
    Private Sub btnPaypalPagarAhora_Click(sender As Object, e As EventArgs) Handles btnPaypalPagarAhora.Click

        Dim myproxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            If txtmontocliente.Text <> "" Then
                txtmontocliente_KeyPress(sender, New KeyPressEventArgs(vbCr))
            End If

            ' The link call takes the user email from table 1 of SelectUsuario, the invoice
            ' currency, the customer id or 0 when there is none, and the company name and logo as
            ' extra query parameters joined by '&'.
            Dim correoUsuario As String = myproxy.SelectUsuario(id_cliente_ws, "").Tables(1).Rows(0).Item(0).ToString
            Dim montoAbonar As String = VerificarMontoAbonar()

            Dim dtAtributosCliente As DataTable = myproxy.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
            Dim parametrosAdicionales As String = $"nombre_comercial={dtAtributosCliente.Rows(0)("nombre_comercial_cliente").ToString}&logo={dtAtributosCliente.Rows(0)("image_logo_cliente").ToString}"
            Dim linkPago As String = myproxy.PaypalGenerarUrlPago(correoUsuario, vid_moneda, Convert.ToDecimal(montoAbonar), "pvw", "paypal", id_cliente_ws, vid_facturaPV, IIf(videntificacion_cliente = "", 0, videntificacion_cliente), 0, 0, "", "", "", "", parametrosAdicionales)
            Process.Start(linkPago)
            confirmacionPagoPaypal()

        Catch ex As Exception
            MsgBox("No se pudo generar el link de pago o hubo un error.")
        End Try

    End Sub

    ''' <summary>
    ''' Emails a QR payment link. Recipients are the email given to CargarTotal and the correo
    ''' column of Tables(7): two different addresses are comma-joined, an identical pair is sent
    ''' once. With no address at all no link is generated.
    ''' </summary>
    Private Sub btnEnviarMailPaypal_Click(sender As Object, e As EventArgs) Handles btnEnviarMailPaypal.Click
        Dim myproxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim dtFactura As DataTable = myproxy.ObtenerInformacionFactura(id_cliente_ws, vid_facturaPV).Tables(7)

        Dim correoEnviarMailLinkPago As String = vGlobalCorreoCliente
        If vGlobalCorreoCliente <> String.Empty Then
            If dtFactura.Rows.Count > 0 AndAlso dtFactura.Rows(0)("correo").ToString() <> String.Empty AndAlso dtFactura.Rows(0)("correo").ToString() <> correoEnviarMailLinkPago Then
                correoEnviarMailLinkPago = vGlobalCorreoCliente & "," & dtFactura.Rows(0)("correo").ToString()
            End If
        Else
            If dtFactura.Rows.Count > 0 Then
                correoEnviarMailLinkPago = dtFactura.Rows(0)("correo").ToString()
            End If
        End If

        If correoEnviarMailLinkPago <> String.Empty Then

            ' The Enter replay and VerificarMontoAbonar run before the Try so the amount box holds
            ' a number when confirmacionPagoPaypal parses it.
            If txtmontocliente.Text <> "" Then
                txtmontocliente_KeyPress(sender, New KeyPressEventArgs(vbCr))
            End If

            Dim montoAbonar As String = VerificarMontoAbonar()

            Try

                Dim dtAtributosCliente As DataTable = myproxy.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
                Dim parametrosAdicionales As String = $"nombre_comercial={dtAtributosCliente.Rows(0)("nombre_comercial_cliente").ToString}&logo={dtAtributosCliente.Rows(0)("image_logo_cliente").ToString}"

                Dim correoUsuario As String = myproxy.SelectUsuario(id_cliente_ws, "").Tables(1).Rows(0).Item(0).ToString

                Dim linkPago As String = myproxy.PaypalGenerarUrlPago(correoUsuario, vid_moneda, Convert.ToDecimal(montoAbonar), "pvw", "paypal", id_cliente_ws, vid_facturaPV, IIf(videntificacion_cliente = "", 0, videntificacion_cliente), 0, 0, "", "", "", "", parametrosAdicionales)

                myproxy.PaypalEnviarQrLinkPagoMail(linkPago, Convert.ToDecimal(lblpendite.Text), vcliente, "Enviamos código QR para abonar su factura. Escanee para acceder a pagar.", correoEnviarMailLinkPago, "Link Pago Factura N° " & vid_facturaPV.ToString)

                MsgBox("Link de pago enviado correctamente a " & correoEnviarMailLinkPago)

                confirmacionPagoPaypal()

            Catch ex As Exception
                MsgBox("No se pudo generar el link de pago o hubo un error.")
            End Try

        Else
            MsgBox("Para la factura actual no hay un correo registrado. Intente agregarlo en la pantalla de factura.")
        End If

    End Sub

    ''' <summary>
    ''' Sends the payment link through WhatsApp. The phone is id_pais and telefono from Tables(8)
    ''' joined with no separator, editable in a confirmation dialog, and the greeting plus link are
    ''' URL-encoded into the text parameter before Process.Start opens the address.
    ''' </summary>
    Private Sub btnEnviarWhatsappPagoPaypal_Click(sender As Object, e As EventArgs) Handles btnEnviarWhatsappPagoPaypal.Click

        Dim myproxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim correoUsuario As String = myproxy.SelectUsuario(id_cliente_ws, "").Tables(1).Rows(0).Item(0).ToString
        Dim dtFactura As DataTable = myproxy.ObtenerInformacionFactura(id_cliente_ws, vid_facturaPV).Tables(8)

        Dim numeroWhatsapp As String = ""
        If dtFactura.Rows.Count > 0 Then
            numeroWhatsapp = dtFactura.Rows(0)("id_pais").ToString + dtFactura.Rows(0)("telefono").ToString
        End If

        'confirmamos el numero
        Dim frmConfirmacion As New frmFacturaFinalizarPagoConfirmacionWhatsapp With {.numero_whatsapp = numeroWhatsapp}
        frmConfirmacion.ShowDialog()
        numeroWhatsapp = frmConfirmacion.numero_whatsapp

        Dim linkWhatsapp As String = $"{"https://api.whatsapp.com/send?phone="}{numeroWhatsapp}"

        If txtmontocliente.Text <> "" Then
            txtmontocliente_KeyPress(sender, New KeyPressEventArgs(vbCr))
        End If

        Dim montoAbonar As String = VerificarMontoAbonar()

        Try

            Dim dtAtributosCliente As DataTable = myproxy.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
            Dim parametrosAdicionales As String = $"nombre_comercial={dtAtributosCliente.Rows(0)("nombre_comercial_cliente").ToString}&logo={dtAtributosCliente.Rows(0)("image_logo_cliente").ToString}"

            Dim linkPago As String = myproxy.PaypalGenerarUrlPago(correoUsuario, vid_moneda, Convert.ToDecimal(montoAbonar), "pvw", "paypal", id_cliente_ws, vid_facturaPV, IIf(videntificacion_cliente = "", 0, videntificacion_cliente), 0, 0, "", "", "", "", parametrosAdicionales)

            Dim msjLinkPago = "Estimado Cliente, a continuación enviamos el link de pago correspondiente a la factura" & vid_facturaPV.ToString & ", para abonar: "
            ' The message and the payment link go into the text parameter, URL-encoded.
            linkWhatsapp = $"{linkWhatsapp}&text={Uri.EscapeDataString(msjLinkPago & linkPago)}"

            Process.Start(linkWhatsapp)

            confirmacionPagoPaypal()

        Catch ex As Exception
            MsgBox("No se pudo generar el link de pago o hubo un error.")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the PayPal confirmation dialog and acts on its answer. It first works out whether the
    ''' rest may go on credit (customer present and limit passed) and hands the verdict and message
    ''' to the dialog. A registered payment takes the dialog's montoPendienteNuevo as the new
    ''' balance and runs the same key, print and mail steps as btn_pago; a credit choice hands over
    ''' to Btn_pagarContado_Click.
    ''' </summary>
    Private Sub confirmacionPagoPaypal()

        Dim myproxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim myproxyInstance As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim clientePuedeAbonarCredito As Boolean = True
        Dim mensajeNoPuedeAbonarCredito As String = ""

        Dim newMontoPendiente As Decimal
        If ValidacionesCreditoFacturaActivas() Then
            If videntificacion_cliente = "" Then
                mensajeNoPuedeAbonarCredito = "PARA FACTURA A CREDITO DEBE SELECCIONAR UN CLIENTE EXISTENTE"
            Else
                newMontoPendiente = Convert.ToDecimal(lblpendite.Text)
                If Not MonedaLocal = vid_moneda Then
                    newMontoPendiente = Convert.ToDecimal(lblpendite.Text) * vtipo_cambio
                End If
                mensajeNoPuedeAbonarCredito = VerificarLimiteCreditoCliente(newMontoPendiente, videntificacion_cliente)
            End If
            If mensajeNoPuedeAbonarCredito <> "" Then
                clientePuedeAbonarCredito = False
            End If
        End If

        Dim frmConfirmacion As New frmFacturaFinalizarPagoConfirmacionPaypal With {.clientePuedeAbonarCredito = clientePuedeAbonarCredito, .mensajeNoPuedeAbonarCredito = mensajeNoPuedeAbonarCredito}

        ' CDec needs a number in the amount box; each caller runs VerificarMontoAbonar first,
        ' which fills it with the balance when it was empty.
        vPagaConLocal = CDec(txtmontocliente.Text)
        vVueltoLocal = CDec(lblviuelto.Text)
        frmConfirmacion.monto = vPagaConLocal

        frmConfirmacion.idFacturaPV = vid_facturaPV
        frmConfirmacion.ShowDialog()
        Dim pagoRegistradoPaypal As Boolean = frmConfirmacion.pagoRegistradoPaypal
        Dim pagoCanceladoPaypal As Boolean = frmConfirmacion.pagoCanceladoPaypal
        Dim pagoCreditoPaypal As Boolean = frmConfirmacion.pagoCreditoPaypal
        Dim montoPendienteNuevo As String = frmConfirmacion.montoPendienteNuevo

        If pagoRegistradoPaypal Then

            If Pagoguardado = False And vGlobalTicketAuto = "Auto" And vGlobalVentanaOrigen = "E" And UsuarioRegimen <> "SimplificadoSinHacienda" Then

                Dim dtDatosEmisor As DataTable = myproxyInstance.ObtenerDatosEmisor(id_cliente_ws)
                Dim claveYEstado As Dictionary(Of String, String)

                If chkTiquete.Checked Then

                    claveYEstado = myproxyInstance.ObtenerClaveFacturaYEstado(id_cliente_ws, vid_facturaPV, "04", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", "", dtDatosEmisor, "", ZonaHoraria, Usuario)
                    myproxyInstance.ProcesarDocHaciendaSFAsync(id_cliente_ws, vid_facturaPV, "04", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", "", "", claveYEstado.Item("Clave"), ZonaHoraria, Usuario, True)
                    VGTicketRapido = claveYEstado.Item("Clave")

                Else

                    Pagoguardado = True
                    claveYEstado = myproxyInstance.ObtenerClaveFacturaYEstado(id_cliente_ws, vid_facturaPV, "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", vGlobalCorreoCliente, dtDatosEmisor, vGlobalNombreCliente, ZonaHoraria, Usuario)
                    'No esperamos la respuesta de hacienda para mostrar pantalla
                    myproxyInstance.ProcesarDocHaciendaSFAsync(id_cliente_ws, vid_facturaPV, "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), "", "", vGlobalCorreoCliente, vGlobalNombreCliente, claveYEstado.Item("Clave"), ZonaHoraria, Usuario, True)
                End If

                vGlobalEstado = claveYEstado.Item("Estado")
                vGlobalClave = claveYEstado.Item("Clave")
                grbTipoDocumento.Enabled = False

            End If

            ' The balance comes from the dialog; this method does not call
            ' ProcesoPagoFacturaCliente itself.
            lblpendite.Text = CDec(montoPendienteNuevo).ToString("N2")

            Pagoguardado = True
            GbloMontoPendiente = Convert.ToDecimal(montoPendienteNuevo)
            btn_pago.Enabled = False
            vPresionadoPagar = True

            If lblpendite.Text = 0 Then
                PagoCompletado = True
                gbpago.Enabled = False
                btnImprimir.Enabled = True
                btn_abrircaja.Enabled = True
            End If

            Dim DTInform As DataSet = myproxy.ObtenerInformacionFactura(id_cliente_ws, vid_facturaPV)

            If vGlobalTicketAuto = "Auto" Then

                If chkFactura.Checked Then
                    vGlobalTipoDocumentoEnviado = "01"
                Else
                    vGlobalTipoDocumentoEnviado = "04"

                    If vGlobalClave = Nothing Then
                        vGlobalClave = "0"
                    End If

                    If Not vGlobalEsExpress Then
                        DTInform.Tables.Remove(DTInform.Tables("Table6"))
                    End If

                    'Cambio Ticket Rapido
                    PrintTicketRapido(DTInform, vPagaConLocal, vVueltoLocal, vGlobalClave, False)

                End If

                Dim text As String = Chr(27) & "p0@@"

                CashDrawer.PrintRaw(NombreImpresora, text)

            Else
                vGlobalTipoDocumentoEnviado = "00"
            End If

            If vGlobalTicketAuto = "Auto" And UsuarioRegimen = "SimplificadoSinHacienda" Then
                Dim dtDatosFac As DataTable = DTInform.Tables(0)
                Dim CorreoEnviar As String = ""
                If vGlobalCorreoCliente <> String.Empty Or dtDatosFac.Rows(0)("correo").ToString() <> String.Empty Then
                    CorreoEnviar = vGlobalCorreoCliente
                    If vGlobalCorreoCliente <> String.Empty Then
                        If dtDatosFac.Rows(0)("correo").ToString() <> String.Empty Then
                            CorreoEnviar = vGlobalCorreoCliente & "," & dtDatosFac.Rows(0)("correo").ToString()
                        End If
                    Else
                        CorreoEnviar = dtDatosFac.Rows(0)("correo").ToString()
                    End If
                    Dim dtDatosEmisor As DataTable = myproxy.ObtenerDatosEmisor(id_cliente_ws)
                    myproxy.NotificationMailSimplificado(vGlobalTipoDocumentoEnviado, CorreoEnviar, vid_facturaPV, vid_facturaPV, Date.Now.ToString("o"), dtDatosEmisor, vcliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                End If
            End If

            txtmontocliente.Text = ""

        ElseIf pagoCreditoPaypal Then

            ' The amount is cleared and Enter replayed so the credit path sees an empty amount
            ' and, in single mode, the balance reset to GbloMontoPendiente with no change, which
            ' its checks require.
            txtmontocliente.Text = ""
            txtmontocliente_KeyPress(New Object, New KeyPressEventArgs(vbCr))
            Btn_pagarContado_Click(New Object, New EventArgs)

        End If

    End Sub

    ''' <summary>
    ''' Returns the amount a PayPal link should charge and leaves it in the amount box: a typed
    ''' amount minus any change, or the whole balance when nothing was typed. E.g. balance 10,000:
    ''' typed 12,000 with change 2,000 gives 10,000, typed 4,000 gives 4,000, empty gives 10,000.00
    ''' and fills the box.
    ''' </summary>
    Private Function VerificarMontoAbonar() As String
        Dim montoAbonar As String = lblpendite.Text
        If lblviuelto.Text <> 0 Or txtmontocliente.Text <> "" Then
            txtmontocliente.Text = txtmontocliente.Text - lblviuelto.Text
            montoAbonar = txtmontocliente.Text
        Else
            txtmontocliente.Text = lblpendite.Text
        End If
        Return montoAbonar
    End Function

End Class
