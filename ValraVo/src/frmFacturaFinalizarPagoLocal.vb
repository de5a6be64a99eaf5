' Drives the checkout dialog for an invoice held in the local database. CargarTotal needs to run
' first, because it loads the invoice identity, totals and flags into the form's fields. The
' cashier then enters amounts, chooses single or multiple payment mode, and posts payments through
' ProcesoPagoFacturaCliente by the pay, full-payment, credit or PayPal paths. Once a payment is
' posted, each path ends in a similar way: it updates the pending balance, sets Pagoguardado and
' PagoCompletado, picks the document type code, prints a quick ticket and sends a raw string to
' the configured printer. The Enter handler of txtmontocliente recomputes change and pending, and
' several paths raise it with a synthetic Enter. Public fields such as PagoCompletado,
' vGlobalTipoDocumentoEnviado, enviarDocumentoHaciendaComo and enviarNotificacionEmailSimplificado
' carry the outcome to whoever shows the form.
Imports System.Configuration

''' <summary>
''' Form para realizar el pago de la factura en modo local
''' </summary>
Public Class frmFacturaFinalizarPagoLocal

    'Variables de la factura
    Private vid_facturaPV As Integer
    ''' <summary>
    ''' Invoice identity and sale terms copied in by CargarTotal and passed unchanged to every
    ''' ProcesoPagoFacturaCliente call; vtotal_comprobante is also compared with GbloMontoPendiente
    ''' to tell whether the invoice still has no payment at all.
    ''' </summary>
    Private vid_tipo_identificacion As String
    Private videntificacion_cliente As String
    Private vcliente As String
    Private vid_condicion_venta As String
    Private vplazo_credito As Integer
    Private vid_moneda As String
    ''' <summary>
    ''' Multiplies a foreign-currency pending amount before credit-limit checks whenever vid_moneda
    ''' differs from VariablesLocales.MonedaLocal.
    ''' </summary>
    Private vtipo_cambio As Decimal
    Private vtotal_comprobante As Decimal

    'Variables para ticket
    Public Pagoguardado As Boolean = False
    ''' <summary>
    ''' Pagoguardado above becomes True once any payment is posted, or when CargarTotal receives it
    ''' as True; it switches Calculovueltol to measure against GbloMontoPendiente and gates the
    ''' one-time document-type block in each posting path. PagoCompletado becomes True only when the
    ''' pending balance reaches zero.
    ''' </summary>
    Public PagoCompletado As Boolean = False
    ''' <summary>
    ''' Balance still owed after the last posted payment, normally read back from the
    ''' total_pendiente column of the service result; CargarTotal seeds it with the full total for a
    ''' fresh invoice.
    ''' </summary>
    Public GbloMontoPendiente As Decimal
    ''' <summary>
    ''' "Auto" makes each posting path choose a document type, print a quick ticket and send the raw
    ''' printer string; "Manual", the CargarTotal default, skips all of that and locks the
    ''' document-type group on load.
    ''' </summary>
    Public vGlobalTicketAuto As String
    Private TextToPrint As String
    ''' <summary>
    ''' These two limits are only overwritten by CargarTotal when pAfiliado is True, and
    ''' ValidarCreditoAfiliado reads them only while vAfiliado is True.
    ''' </summary>
    Public vLimiteAfiliado As Decimal = 0
    Public vSaldoAfiliado As Decimal = 0
    Private vAfiliado As Boolean = False
    ''' <summary>
    ''' Set True by each path as soon as it posts, so the caller can tell that a payment was
    ''' registered even if a balance remains.
    ''' </summary>
    Public vPresionadoPagar As Boolean = False
    Public vGlobalNombreCliente As String
    Public vGlobalCorreoCliente As String
    ''' <summary>
    ''' Ends as "01" when chkFactura is checked in Auto mode, "04" for a tiquete in Auto mode, and
    ''' "00" in Manual mode or under the SimplificadoSinHacienda regime.
    ''' </summary>
    Public vGlobalTipoDocumentoEnviado As String
    Public vGlobalVentanaOrigen As String
    ''' <summary>
    ''' Set to "0" by the local posting paths and to the returned key by the PayPal path; it is
    ''' handed to Utils.PrintTicketRapido.
    ''' </summary>
    Public vGlobalClave As String
    Public vGlobalEstado As String
    ''' <summary>
    ''' "00" makes btnImprimir print the normal ticket. Any other value, such as "0" after choosing
    ''' chkTiquete or a key from the PayPal path, makes it print the quick ticket with that value.
    ''' </summary>
    Public VGTicketRapido As String = "00"
    Public vGlobalEsExpress As Boolean = False

    ' Pagos multiples
    Public vTipoPago As String = "UNICO"
    ''' <summary>
    ''' Payments queued in multiple mode, posted in insertion order.
    ''' </summary>
    Public vListaPagos As New List(Of PagosObjMultiple)
    ''' <summary>
    ''' Running balance while in multiple mode, lowered after each queued entry before anything is
    ''' posted; CalculovueltolMultiple measures against it.
    ''' </summary>
    Public GbloMontoPendienteMultiple As Decimal

    Public GbloPantallaApertura As String

    ''' <summary>
    ''' One queued payment in multiple mode, kept as the text of the box and labels. MontoCliente is
    ''' the amount applied after change is removed, MontoPendiente is the balance left after this
    ''' entry, and both are converted with CDec when posted.
    ''' </summary>
    Public Class PagosObjMultiple
        Public Property MontoCliente As String
        Public Property MontoPendiente As String
        Public Property FormaPago As String
        Public Property Voucher As String
    End Class

    ''' <summary>
    ''' Verifica si el diálogo puede ejecutarse y que teclas son permitidas.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtmontocliente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmontocliente.KeyPress

        ' This Enter branch is the only place btn_pago gets enabled, so Calculovueltol or
        ' CalculovueltolMultiple has always refreshed lblpendite and lblviuelto before a payment
        ' is posted. Other handlers raise it with a synthetic Enter to get the same refresh.
        If Asc(e.KeyChar) = Keys.Enter Then

            If vTipoPago = "UNICO" Then

                ' An empty amount restores the pending balance and re-enables the full-payment and
                ' credit buttons, which both require the amount box to be empty.
                If txtmontocliente.Text = "" Then
                    lblpendite.Text = GbloMontoPendiente.ToString("N2")
                    lblviuelto.Text = 0
                    txtmontocliente.Focus()

                    btn_pago.Enabled = False
                    Btn_pagoCompleto.Enabled = True
                    Btn_pagarContado.Enabled = True
                Else
                    ' Entering an amount hands control to the ordinary pay button and turns off
                    ' full and credit payment, because both of those compute their own amount.
                    Calculovueltol(txtmontocliente.Text)
                    txtvoucherpago.Focus()
                    btn_pago.Enabled = True
                    Btn_pagoCompleto.Enabled = False
                    Btn_pagarContado.Enabled = False
                End If
            Else

                ' In multiple mode an empty amount is refused with a message and all three pay
                ' buttons stay off, since every queued entry needs an amount.
                If txtmontocliente.Text = "" Then
                    MsgBox("Debes indicar una Cantidad")
                    lblpendite.Text = GbloMontoPendienteMultiple.ToString("N2")
                    lblviuelto.Text = 0
                    txtmontocliente.Focus()

                    btn_pago.Enabled = False
                    Btn_pagoCompleto.Enabled = False
                    Btn_pagarContado.Enabled = False
                Else
                    CalculovueltolMultiple(txtmontocliente.Text)
                    txtvoucherpago.Focus()
                    btn_pago.Enabled = True
                    Btn_pagoCompleto.Enabled = False
                    Btn_pagarContado.Enabled = False
                End If
            End If

        End If

        'Validaciones de escritura
        If CInt(Convert.ToInt16(e.KeyChar).ToString) = 8 Then
            e.Handled = False
            Exit Sub
        End If
        ' Counts characters from the dot onward. Interlocked.Increment returns the new count and
        ' Cantidad - 1 then reads one less, so Math.Min yields the count before this character.
        ' With "12.34" the dot, 3 and 4 give 0, 1 and 2; the third check trips, and every further
        ' key except backspace is blocked. "12.3" still accepts one more digit, which limits the
        ' entry to two characters after the dot.
        Dim CantidadDecimal As Boolean = False
        Dim Cantidad As Integer = 0
        For i = 0 To txtmontocliente.Text.Length - 1
            If txtmontocliente.Text.Chars(i) = "." Then
                CantidadDecimal = True
            End If
            If CantidadDecimal Then
                If Math.Min(System.Threading.Interlocked.Increment(Cantidad), Cantidad - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next
        'Números del 0 al 9 (Solo estas teclas se pueden presionar)
        If CInt(Convert.ToInt16(e.KeyChar).ToString) >= 48 Then
            If CInt(Convert.ToInt16(e.KeyChar).ToString) <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        ' Punto (.), para los decimales
        If CInt(Convert.ToInt16(e.KeyChar).ToString) = 46 Then
            e.Handled = If(CantidadDecimal, True, False)
            Exit Sub
        End If
        ' Everything else, including letters, minus signs and commas, is swallowed.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Se cargan las cuentas de tipo "formas de pago"
    ''' </summary>
    Public Sub CargarComboCuentasFormasPago()
        ' Binds the form-of-payment list from VariablesLocales.FormasPago, with Codigo as the
        ' selected value; a Codigo of "-" is refused by every pay path. On a timeout, fault or
        ' communication exception the form is hidden after the message.
        Try
            'Establece los datos del ComboBox.
            Me.txtFormaPago.DataSource = VariablesLocales.FormasPago
            Me.txtFormaPago.DisplayMember = "Forma de pago"
            Me.txtFormaPago.ValueMember = "Codigo"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
        End Try
    End Sub

    ''' <summary>
    ''' Scans the company settings returned by ObtenerDatosEmpresa for the PagosConPaypal attribute.
    ''' A value of "1" shows the PayPal group but leaves it disabled, and any other value hides it.
    ''' If the attribute is absent, the check after the loop hides the group. Rows with a null
    ''' atributo are skipped, and if several rows carry the attribute, the last one decides.
    ''' </summary>
    Private Sub CargarEstadoPaypal()

        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim dt_valor_facturador As New DataTable
        dt_valor_facturador = ws.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)

        For Each row As DataRow In dt_valor_facturador.Rows
            If Not Information.IsDBNull(row("atributo")) Then
                If row("atributo") = "PagosConPaypal" Then
                    If row("valor") = "1" Then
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
        If pagoPaypalEncontrado = False Then
            gbPagoPorPaypal.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Cuando la ventana se carga por primera vez.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmFacturaFinalizarPagoLocal_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Both lists are bound before SelectedIndex is set, because selecting index 1 needs at
        ' least two bound forms of payment; index 1 is the second entry, not the first.
        CargarComboCuentasFormasPago()
        CargarComboTipoPago()
        ' The single/multiple selector is shown and focused only when credit validations are
        ' active.
        If Utils.ValidacionesCreditoFacturaActivas() Then
            cbxTipoPago.Visible = True
            cbxTipoPago.Enabled = True
            cbxTipoPago.Focus()
        End If

        txtFormaPago.SelectedIndex = 1
        ' Pay, print and drawer buttons start disabled. btn_pago is enabled by the Enter handler,
        ' and the other two once the balance reaches zero.
        btn_pago.Enabled = False
        btnImprimir.Enabled = False
        btn_abrircaja.Enabled = False

        ' Si ya se Pago Guardado con TicketAuTo-M no se Activa la Ventana de Seleccion de TiketeAuto-s/Factural
        If vGlobalTicketAuto = "Manual" Or VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or Pagoguardado = True Or vGlobalVentanaOrigen = "C" Then
            grbTipoDocumento.Enabled = False
        Else
            grbTipoDocumento.Enabled = True
        End If

        ' Origin "C" also hides the credit button, and the F2 shortcut refuses the same origin.
        If vGlobalVentanaOrigen = "C" Then
            Btn_pagarContado.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Se cargan los diferentes tipos de pagos. (0 = ÚNICO, 1 = MÚLTIPLE)
    ''' </summary>
    Private Sub CargarComboTipoPago()
        ' Binds the single/multiple choices; cbxTipoPago_SelectionChangeCommitted treats Codigo
        ' "0" as single and any other code as multiple.
        Try
            'Establece los datos del ComboBox.
            Me.cbxTipoPago.DataSource = VariablesLocales.TipoPagos
            Me.cbxTipoPago.DisplayMember = "Descripcion"
            Me.cbxTipoPago.ValueMember = "Codigo"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
        End Try
    End Sub

    ''' <summary>
    ''' Calcula el Vuelto que debe de recibir el cliente.
    ''' </summary>
    ''' <param name="montoPago">Monto que está pagando el cliente.</param>
    Public Sub Calculovueltol(montoPago As Decimal)
        ' Before any payment is saved, the basis is the invoice total in lblMontoFinal; afterwards
        ' it is GbloMontoPendiente. Example with a total of 10,000: paying 12,000 shows change
        ' 2,000.00 and pending 0, and paying 7,500 shows change 0 and pending 2,500.00.
        If Pagoguardado = False Then
            ' cuando no se ha seleccionado una parcial, el monto que hay que calcular es el total de la factura
            Dim montofinal As Decimal = lblMontoFinal.Text
            Dim Resultado As Decimal = 0

            lblviuelto.Text = 0
            lblpendite.Text = 0

            Resultado = montoPago - montofinal
            If Resultado >= 0 Then
                lblviuelto.Text = Resultado.ToString("N2")
            Else
                Resultado = montofinal - montoPago
                lblpendite.Text = Resultado.ToString("N2")
            End If

        Else
            ' GbloMontoPendiente is first rounded to two decimals through the N2 format, so
            ' 3000.456 is treated as 3000.46.
            Dim montofinal As Decimal = GbloMontoPendiente.ToString("N2")
            Dim Resultado As Decimal = 0

            lblviuelto.Text = 0

            ' Overpayment writes the change and zeroes pending, while underpayment leaves change
            ' at 0 and shows the shortfall. Example with 3,000 pending: paying 1,000 shows pending
            ' 2,000.00.
            Resultado = montoPago - montofinal
            If Resultado >= 0 Then
                lblviuelto.Text = Resultado.ToString("N2")
                lblpendite.Text = 0
            Else
                Resultado = montofinal - montoPago
                lblpendite.Text = Resultado.ToString("N2")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Calcula el Vuelto que debe de recibir el cliente (pago múltiple).
    ''' </summary>
    ''' <param name="montoPago">Monto que está pagando el cliente.</param>
    Public Sub CalculovueltolMultiple(montoPago As Decimal)

        ' Same arithmetic as the saved branch of Calculovueltol, but measured against the queued
        ' running balance. Example: a balance of 4,000 and an amount of 5,000 give change 1,000.00
        ' and pending 0, which makes btn_pago post the whole queue.
        Dim montofinal As Decimal = GbloMontoPendienteMultiple.ToString("N2")
        Dim Resultado As Decimal = 0

        lblviuelto.Text = 0

        Resultado = montoPago - montofinal
        If Resultado >= 0 Then
            lblviuelto.Text = Resultado.ToString("N2")
            lblpendite.Text = 0
        Else
            Resultado = montofinal - montoPago
            lblpendite.Text = Resultado.ToString("N2")
        End If
    End Sub

    ''' <summary>
    ''' Se carga el Total de Dinero para recibir que está en el pago
    ''' </summary>
    ''' <param name="id_facturaPV">Id de la factura</param>
    ''' <param name="id_tipo_identificacion">Id del tipo de identificación. Ex: Físico, Jurídico, Dimex, etc...</param>
    ''' <param name="identificacion_cliente">Identificación del cliente</param>
    ''' <param name="cliente">Nombre del Cliente</param>
    ''' <param name="id_condicion_venta">Id de la condición de la venta (Contado o crédito)</param>
    ''' <param name="plazo_credito">4 días de plazo.</param>
    ''' <param name="id_moneda">Moneda a utilizar: CRC, USD, EUR, etc...</param>
    ''' <param name="tipo_cambio">Tipo de cambio de la moneda con respecto al dólar. </param>
    ''' <param name="total_comprobante">Monto total comprobante (300.000)</param>
    ''' <param name="totalfactura">Suma de los montos de los productos que se van a cobrar.</param>
    ''' <param name="montoPendienteNuevo">Monto que está pendiente luego de un pago parcial.</param>
    ''' <param name="PagoguardadoP">Actualmente asume False. Se estableció False en frmGridFacturaTotal en la Sub cmdpagar_Click(), linea de código: GbloPagoGuardado = False</param>
    ''' <param name="pPantallaOrigen">Pantalla por donde se está realizando el pago. dónde: "C" = Controles POS y "E" = Escaneo (PV)</param>
    ''' <param name="pAfiliado">Determina si el cliente es afiliado o no</param>
    ''' <param name="pLimiteAfiliado"></param>
    ''' <param name="pSaldoAfiliado"></param>
    ''' <param name="pTicketHacienda"></param>
    ''' <param name="pNombreCliente"></param>
    ''' <param name="pCorreoCliente"></param>
    ''' <param name="esExpress">Determina si la factura presenta una orden de merciado.</param>
    Public Sub CargarTotal(id_facturaPV As Integer, id_tipo_identificacion As String, identificacion_cliente As String, cliente As String, id_condicion_venta As String, plazo_credito As Integer, id_moneda As String, tipo_cambio As Decimal, total_comprobante As Decimal, totalfactura As String, montoPendienteNuevo As Decimal, PagoguardadoP As Boolean, pPantallaOrigen As String _
, Optional pAfiliado As Boolean = False, Optional pLimiteAfiliado As Decimal = 0, Optional pSaldoAfiliado As Decimal = 0, Optional pTicketHacienda As String = "Manual", Optional pNombreCliente As String = "", Optional pCorreoCliente As String = "", Optional esExpress As Boolean = False, Optional pantallaApertura As String = "FacturaVentaGrande")

        ' PagoguardadoP True means the invoice already has payments and montoPendienteNuevo is its
        ' remaining balance. False means a fresh invoice whose balance is the full totalfactura.
        Pagoguardado = PagoguardadoP
        GbloMontoPendiente = montoPendienteNuevo
        GbloPantallaApertura = pantallaApertura
        ' Utilizado para los pagos multiples
        If montoPendienteNuevo = 0 And PagoguardadoP = False Then
            GbloMontoPendienteMultiple = CDec(totalfactura)
        Else
            GbloMontoPendienteMultiple = montoPendienteNuevo
        End If

        vGlobalTicketAuto = pTicketHacienda
        vGlobalNombreCliente = pNombreCliente
        vGlobalCorreoCliente = pCorreoCliente
        vGlobalVentanaOrigen = pPantallaOrigen
        vGlobalEsExpress = esExpress

        ' lblMontoFinal keeps totalfactura exactly as passed, without formatting, while lblpendite
        ' is N2-formatted; Btn_pagarContado_Click compares these two texts.
        lblMontoFinal.Text = totalfactura.ToString
        ' el primer llamado el lbl pendiente tiene que ser igual al monto final siempre
        If PagoguardadoP = True Then
            lblpendite.Text = montoPendienteNuevo.ToString("N2")
            If montoPendienteNuevo = 0 Then
                gbpago.Enabled = False
            Else
                gbpago.Enabled = True
            End If
        Else
            ' For a fresh invoice, GbloMontoPendiente is overwritten with the total, replacing the
            ' montoPendienteNuevo assigned at the top.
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

        ' Limits are only replaced for affiliates; earlier values otherwise stay, but they are
        ' ignored while vAfiliado is False.
        vAfiliado = pAfiliado
        If vAfiliado = True Then
            vLimiteAfiliado = pLimiteAfiliado
            vSaldoAfiliado = pSaldoAfiliado
        End If

    End Sub

    ''' <summary>
    ''' Valida si el monto de venta + el monto de la cuenta del afiliado no supera su límite de crédito.
    ''' </summary>
    ''' <returns></returns>
    Public Function ValidarCreditoAfiliado()

        ' Checks against the whole invoice total, not the pending balance. Example: a saldo of
        ' 40,000 plus a total of 15,000 makes 55,000, which exceeds a 50,000 limit and fails;
        ' exactly 50,000 passes. Non-affiliates always pass, and each caller stops on False.
        If vAfiliado = True Then
            If (vSaldoAfiliado + Convert.ToDecimal(Me.lblMontoFinal.Text)) > vLimiteAfiliado Then
                MessageBox.Show("El monto de la factura más el saldo del afiliado sobrepasa el límite de crédito permitido.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If
        Return True

    End Function

    ''' <summary>
    ''' Realiza el pago.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Function btn_pago_ClickAsync(sender As Object, e As EventArgs) As Task Handles btn_pago.Click
        ' Posts the amount typed by the cashier through the local database accessor wpvlocal. The
        ' shared service client is taken here only so the catch blocks can abort it.
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wpvlocal As New AccesoLocalDB.FentabexToolsServiceLocal()
            Dim dsr As New DataSet

            ' A Codigo of "-" means no form of payment was chosen, so nothing is posted.
            If Trim(txtFormaPago.SelectedValue) = "-" Then
                MsgBox("Elegir una forma de pago")

            Else

                If Not ValidarCreditoAfiliado() Then
                    Exit Function
                End If

                ' Si es un Monto Unico
                If vTipoPago = "UNICO" Then


                    ' Verifica si es cliente con crédito que haga el pago con todo el monto
                    ' y si el pago lleva crédito, no se debe limitar pago a lo que pague de más el cliente
                    If Utils.ValidacionesCreditoFacturaActivas() And vGlobalVentanaOrigen <> "C" And GbloMontoPendiente = vtotal_comprobante And Convert.ToDecimal(lblpendite.Text) > 0 Then
                        If videntificacion_cliente = "" Then
                            MsgBox("PARA PAGO PARCIAL DEBE SELECCIONAR UN CLIENTE EXISTENTE")
                            Exit Function
                        End If

                        Dim montoEsperadoCliente As Decimal = 0
                        montoEsperadoCliente = Convert.ToDecimal(lblpendite.Text)
                        'Valida si la moneda de la factura es diferente a la moneda local
                        If VariablesLocales.MonedaLocal <> vid_moneda Then
                            montoEsperadoCliente = Convert.ToDecimal(lblpendite.Text) * vtipo_cambio
                        End If

                        Dim mensajeExcedeLimiteCredito = VerificarLimiteCreditoCliente(montoEsperadoCliente, videntificacion_cliente)
                        If mensajeExcedeLimiteCredito <> "" Then
                            gbpago.Enabled = True
                            MsgBox(mensajeExcedeLimiteCredito)
                            Exit Function
                        End If
                    End If

                    ' vPagaConLocal and vVueltoLocal keep the tendered amount and the change for
                    ' the printed ticket before the amount box is altered.
                    vPagaConLocal = txtmontocliente.Text
                    vVueltoLocal = lblviuelto.Text
                    btn_pago.Enabled = False
                    cbxTipoPago.Enabled = False

                    ' Change is removed so that only the applied amount is posted. Example: 12,000
                    ' tendered on 10,000 with 2,000 change posts 10,000, with the pending label at
                    ' 0.
                    If (lblviuelto.Text <> 0) Then
                        txtmontocliente.Text = txtmontocliente.Text - lblviuelto.Text
                    End If


                    ' El total de txtmonto es lo que da
                    dsr = wpvlocal.ProcesoPagoFacturaCliente(VariablesLocales.id_cliente_ws, vid_facturaPV, vid_tipo_identificacion, videntificacion_cliente, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, txtFormaPago.SelectedValue, vcliente, vid_condicion_venta, vplazo_credito, vid_moneda, vtipo_cambio, vtotal_comprobante, CDec(lblpendite.Text), txtmontocliente.Text, txtvoucherpago.Text, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

                    ' This block runs only for the first saved payment, which is why it comes
                    ' before Pagoguardado is set True. In Auto mode from origin "E" outside
                    ' SimplificadoSinHacienda, it records the chosen document type in
                    ' enviarDocumentoHaciendaComo, switches reprints to the quick ticket when
                    ' chkTiquete is checked, and locks the choice.
                    If Pagoguardado = False And vGlobalTicketAuto = "Auto" And vGlobalVentanaOrigen = "E" And VariablesLocales.UsuarioRegimen <> "SimplificadoSinHacienda" Then

                        If chkTiquete.Checked = True Then
                            enviarDocumentoHaciendaComo = "Tiquete"
                            VGTicketRapido = "0"
                        Else
                            Pagoguardado = True
                            enviarDocumentoHaciendaComo = "Factura"
                        End If

                        vGlobalEstado = "ACEPTADO"
                        vGlobalClave = "0"

                        grbTipoDocumento.Enabled = False

                    End If

                    ' The first row of the result gives the balance the service now holds; when it
                    ' is zero, the payment group closes and printing and the drawer button become
                    ' available.
                    lblpendite.Text = CDec(dsr.Tables(0).Rows(0).Item("total_pendiente")).ToString("N2")

                    Pagoguardado = True
                    GbloMontoPendiente = CDec(dsr.Tables(0).Rows(0).Item("total_pendiente").ToString)
                    btn_pago.Enabled = False
                    vPresionadoPagar = True
                    ' The label text is compared numerically, so "0.00" counts as zero.
                    If lblpendite.Text = 0 Then
                        PagoCompletado = True
                        gbpago.Enabled = False
                        btnImprimir.Enabled = True
                        btn_abrircaja.Enabled = True
                    End If

                    Dim dSet As DataSet

                    ' Invoice data for the ticket is read only after the payment is posted.
                    dSet = wpvlocal.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, vid_facturaPV)

                    ' In Auto mode a factura (chkFactura) only sets type "01" without printing,
                    ' while a tiquete sets "04" and prints the quick ticket. Both then send the
                    ' raw string in cadenaAbrirCajon to the printer named in
                    ' VariablesLocales.NombreImpresora.
                    If vGlobalTicketAuto = "Auto" Then

                        If chkFactura.Checked = True Then
                            vGlobalTipoDocumentoEnviado = "01"
                        Else
                            vGlobalTipoDocumentoEnviado = "04"
                            If vGlobalClave = vbNullString Then
                                vGlobalClave = "0"
                            End If
                            If Not vGlobalEsExpress Then
                                'Elimina la tabla #7 del TicketFACILEXPRESS para que no se imprima y muestre las OP 
                                dSet.Tables.Remove(dSet.Tables("Table6"))
                            End If
                            Utils.PrintTicketRapido(dSet, vPagaConLocal, vVueltoLocal, vGlobalClave, False)
                        End If

                        Dim cadenaAbrirCajon As String
                        cadenaAbrirCajon = Chr(27) + "p0@@"
                        mdlprint.CashDrawer.PrintRaw(VariablesLocales.NombreImpresora, cadenaAbrirCajon)
                    Else
                        vGlobalTipoDocumentoEnviado = "00"
                    End If

                    ' Under SimplificadoSinHacienda the type is forced back to "00", and
                    ' enviarNotificacionEmailSimplificado is raised when either the client's
                    ' address or the issuer's correo in the first table is non-empty. This path
                    ' only sets the flag, whereas confirmacionPagoPaypal sends the mail itself.
                    If vGlobalTicketAuto = "Auto" And VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                        Dim tablaEmisor As DataTable
                        tablaEmisor = dSet.Tables(0)

                        vGlobalTipoDocumentoEnviado = "00"
                        If vGlobalCorreoCliente <> String.Empty Or tablaEmisor.Rows(0)("correo").ToString() <> String.Empty Then
                            enviarNotificacionEmailSimplificado = "1"
                        End If
                    End If

                Else 'Multiple

                    ' Multiple mode locks the document-type choice at the first queued entry and
                    ' posts nothing until the queue covers the balance.
                    grbTipoDocumento.Enabled = False
                    vPagaConLocal = txtmontocliente.Text
                    vVueltoLocal = lblviuelto.Text
                    btn_pago.Enabled = False
                    cbxTipoPago.Enabled = False

                    ' As in single mode, change is removed so that each entry records only the
                    ' amount actually applied.
                    If (lblviuelto.Text <> 0) Then
                        txtmontocliente.Text = txtmontocliente.Text - lblviuelto.Text
                    End If

                    ' Agrega a la lista de Pagos
                    Dim PagosMultiples As New PagosObjMultiple
                    ' MontoPendiente is the balance left after this entry, as computed by
                    ' CalculovueltolMultiple on Enter.
                    PagosMultiples.MontoCliente = txtmontocliente.Text
                    PagosMultiples.FormaPago = txtFormaPago.SelectedValue
                    PagosMultiples.MontoPendiente = lblpendite.Text
                    PagosMultiples.Voucher = txtvoucherpago.Text

                    vListaPagos.Add(PagosMultiples)

                    btn_pago.Enabled = False

                    ' Lowering the running balance makes the next entry's change and pending
                    ' measure against what remains. Example: on a 10,000 total, a first entry of
                    ' 6,000 leaves 4,000, and a second entry of 4,000 brings it to 0 and posts
                    ' both.
                    GbloMontoPendienteMultiple = CDec(lblpendite.Text)

                    ' Verifica si ya se pagó completo, 
                    If lblpendite.Text = 0 Then
                        ' Hace todos los pagos
                        For Each pagoFactura As PagosObjMultiple In vListaPagos
                            ' Entries are posted in the order they were queued, each with its own
                            ' form of payment, voucher and after-payment balance. dsr keeps only
                            ' the last result, and its total_pendiente drives the labels below.
                            dsr = wpvlocal.ProcesoPagoFacturaCliente(VariablesLocales.id_cliente_ws, vid_facturaPV, vid_tipo_identificacion, videntificacion_cliente, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, pagoFactura.FormaPago, vcliente, vid_condicion_venta, vplazo_credito, vid_moneda, vtipo_cambio, vtotal_comprobante, CDec(pagoFactura.MontoPendiente), CDec(pagoFactura.MontoCliente), pagoFactura.Voucher, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                        Next

                        If Pagoguardado = False And vGlobalTicketAuto = "Auto" And vGlobalVentanaOrigen = "E" And VariablesLocales.UsuarioRegimen <> "SimplificadoSinHacienda" Then
                            If chkTiquete.Checked = True Then
                                enviarDocumentoHaciendaComo = "Tiquete"
                                VGTicketRapido = "0"
                            Else
                                Pagoguardado = True
                                enviarDocumentoHaciendaComo = "Factura"
                            End If

                            vGlobalEstado = "ACEPTADO"
                            vGlobalClave = "0"
                            grbTipoDocumento.Enabled = False
                        End If

                        lblpendite.Text = CDec(dsr.Tables(0).Rows(0).Item("total_pendiente")).ToString("N2")
                        Pagoguardado = True
                        GbloMontoPendiente = CDec(dsr.Tables(0).Rows(0).Item("total_pendiente").ToString)
                        btn_pago.Enabled = False
                        vPresionadoPagar = True
                        ' Completion is set here without checking the result, because this branch
                        ' is reached only when the queued balance is zero.
                        PagoCompletado = True
                        gbpago.Enabled = False
                        btnImprimir.Enabled = True
                        btn_abrircaja.Enabled = True

                        Dim dSet As DataSet

                        dSet = wpvlocal.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, vid_facturaPV)
                        If vGlobalTicketAuto = "Auto" Then

                            If chkFactura.Checked = True Then
                                vGlobalTipoDocumentoEnviado = "01"
                            Else
                                vGlobalTipoDocumentoEnviado = "04"
                                If vGlobalClave = vbNullString Then
                                    vGlobalClave = "0"
                                End If
                                If Not vGlobalEsExpress Then
                                    dSet.Tables.Remove(dSet.Tables("Table6"))
                                End If
                                Utils.PrintTicketRapido(dSet, vPagaConLocal, vVueltoLocal, vGlobalClave, False)
                            End If

                            Dim cadenaAbrirCajon As String
                            cadenaAbrirCajon = Chr(27) + "p0@@"
                            mdlprint.CashDrawer.PrintRaw(VariablesLocales.NombreImpresora, cadenaAbrirCajon)
                        Else
                            vGlobalTipoDocumentoEnviado = "00"
                        End If

                        If vGlobalTicketAuto = "Auto" And VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                            Dim tablaEmisor As DataTable
                            tablaEmisor = dSet.Tables(0)

                            vGlobalTipoDocumentoEnviado = "00"
                            If vGlobalCorreoCliente <> String.Empty Or tablaEmisor.Rows(0)("correo").ToString() <> String.Empty Then
                                enviarNotificacionEmailSimplificado = "1"
                            End If
                        End If

                    End If

                    ' Clearing the amount and moving focus to the form of payment prepares the
                    ' next queued entry.
                    txtmontocliente.Text = ""
                    txtFormaPago.Focus()

                End If

                txtmontocliente.Text = ""

            End If

        Catch ex As TimeoutException
            ' Only timeouts, service faults and communication failures are handled here; each one
            ' hides the form and aborts the shared service client.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Function

    ''' <summary>
    ''' Verifica que el cliente tenga el límite de crédito necesario para realizar la factura con ese monto.   
    ''' </summary>
    ''' <param name="montoverificar">Monto a verificar que tiene disponible el cliente, esto when el pago de la factura es a crédito</param>
    ''' <param name="identificacioncliente">Identificación del cliente asignado a la factura</param>
    ''' <returns>Mensaje que indica si el cliente supera el límite, ese mensaje se muestra en la ventana padre.</returns>
    Public Function VerificarLimiteCreditoCliente(montoverificar As Decimal, identificacioncliente As String) As String
        ' Looks the customer up in the local database. When no table or row comes back, the result
        ' is an empty message, which callers treat as approval.
        Dim wpvlocal As New AccesoLocalDB.FentabexToolsServiceLocal()
        Dim dSet As DataSet = wpvlocal.SelectClientesdeClientesWSFiltro(VariablesLocales.id_cliente_ws, identificacioncliente, Nothing)
        Dim mensaje As String = ""
        Dim montoIngresaASalirTotal As Decimal
        Dim tablaDatosDelCliente As DataRow

        If dSet.Tables.Count > 0 Then
            If (dSet.Tables(0).Rows.Count > 0) Then
                tablaDatosDelCliente = dSet.Tables(0).Rows(0)
                ' A credit flag of "0" rejects the customer outright, without looking at amounts.
                If tablaDatosDelCliente.Item("Crédito Cliente Activo").ToString() = "0" Then
                    mensaje = "El cliente no tiene crédito activo."
                Else
                    'Toma el límite de crédito del cliente
                    Dim LimiteCreditoPermitido As Decimal = Convert.ToDecimal(tablaDatosDelCliente.Item("limite_credito").ToString())
                    'El límite del cliente se obtiene en colones, se multiplica el valor del límite por el tipo de cambio en caso de que esté en dólares.
                    If VariablesLocales.MonedaGlobal <> "CRC" Then
                        ' When the global currency is not CRC, the limit is scaled by the global
                        ' exchange rate before the comparison.
                        LimiteCreditoPermitido = LimiteCreditoPermitido * Convert.ToDecimal(VariablesLocales.TarifaTipoCambioMonedaGlobal)
                    End If
                    'Obtiene el monto utilizado por la factura del cliente
                    Dim SaldoAdeudadoActual As Decimal = Convert.ToDecimal(tablaDatosDelCliente.Item("Monto Utilizado").ToString())
                    'Se calcula el total disponible que le queda al cliente para realizar créditos
                    montoIngresaASalirTotal = LimiteCreditoPermitido - SaldoAdeudadoActual
                    'SI el saldo restante total sin deudas actuales es menor a lo que el cliente va a pagar con crédito, se debe de indicar el mensaje de no tiene dinero suficiente en el crédito
                    If montoIngresaASalirTotal < montoverificar Then
                        mensaje = "El cliente no tiene monto disponible de crédito suficiente para el pago. El límite total disponible de crédito es: " + VariablesLocales.MonedaGlobal + " " + montoIngresaASalirTotal.ToString()
                    End If
                End If
            End If
        End If

        Return mensaje

    End Function

    ''' <summary>
    ''' Imprime el ticket de la factura dependiendo de si el ticket está activado o no.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

        ' Reprints from freshly read invoice data; the button is enabled only once a path has
        ' brought the balance to zero.
        Dim wpvlocal As New AccesoLocalDB.FentabexToolsServiceLocal()
        Dim dSet As DataSet
        dSet = wpvlocal.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, vid_facturaPV)

        'Verifica si la factura es normal o INICIO FACIL sin factura electrónica.
        If vGlobalEsExpress = False Then
            'Elimina la tabla #7 del TicketFACILEXPRESS para que no se imprima y muestre las OP 
            dSet.Tables.Remove(dSet.Tables("Table6"))
        End If

        'Mejora Ticket II Etapa
        If vTipoPago = "MULTIPLE" Then
            If VGTicketRapido = "00" Then '00 = Ticket Normal
                Utils.PrintTicket(dSet, vPagaConLocal, vVueltoLocal, False)
            Else
                Utils.PrintTicketRapido(dSet, vPagaConLocal, vVueltoLocal, VGTicketRapido, False)
            End If
        Else
            'Mejora Ticket II Etapa
            If VGTicketRapido = "00" Then '00 = Ticket Normal
                Utils.PrintTicket(dSet, vPagaConLocal, vVueltoLocal, False)
            Else
                Utils.PrintTicketRapido(dSet, vPagaConLocal, vVueltoLocal, VGTicketRapido, False)
            End If
        End If

        ' Each reprint also sends the raw string in cadenaAbrirCajon to the configured printer.
        Dim cadenaAbrirCajon As String
        cadenaAbrirCajon = Chr(27) + "p0@@"
        mdlprint.CashDrawer.PrintRaw(VariablesLocales.NombreImpresora, cadenaAbrirCajon)

    End Sub

    ''' <summary>
    ''' Keeps exactly one of Tiquete and Factura checked. Changing the other box inside this handler
    ''' raises its own handler, which then finds a consistent pair and stops. Example: checking
    ''' Tiquete while Factura is checked clears Factura, and unchecking Tiquete alone re-checks
    ''' Factura.
    ''' </summary>
    Private Sub chkTiquete_CheckedChanged(sender As Object, e As EventArgs) Handles chkTiquete.CheckedChanged
        If chkTiquete.CheckState = CheckState.Checked And chkFactura.CheckState = CheckState.Checked Then
            chkFactura.CheckState = CheckState.Unchecked
        End If
        If chkTiquete.CheckState = CheckState.Unchecked And chkFactura.CheckState = CheckState.Unchecked Then
            chkFactura.CheckState = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Mirror of chkTiquete_CheckedChanged with the roles swapped.
    ''' </summary>
    Private Sub chkFactura_CheckedChanged(sender As Object, e As EventArgs) Handles chkFactura.CheckedChanged
        If chkFactura.CheckState = CheckState.Checked And chkTiquete.CheckState = CheckState.Checked Then
            chkTiquete.CheckState = CheckState.Unchecked
        End If
        If chkFactura.CheckState = CheckState.Unchecked And chkTiquete.CheckState = CheckState.Unchecked Then
            chkTiquete.CheckState = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' The form is hidden rather than closed, so its public fields and queued payments stay
    ''' readable by the caller; an unfinished multiple payment only produces a warning.
    ''' </summary>
    Private Sub btn_volver_Click(sender As Object, e As EventArgs) Handles btn_volver.Click
        If vTipoPago = "MULTIPLE" And Pagoguardado = False Then
            MsgBox("NO SE COMPLETÓ EL PAGO MULTIPLE NI SE HA REGISTRADO")
        End If
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Enter moves along the chain selector, form of payment, amount, voucher, pay button; this
    ''' handler covers the last step.
    ''' </summary>
    Private Sub txtvoucherpago_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtvoucherpago.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_pago.Focus()
        End If
    End Sub

    Private Sub txtFormaPago_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormaPago.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtmontocliente.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Up and Down move focus between the form of payment, the amount and the voucher.
    ''' </summary>
    Private Sub txtmontocliente_KeyDown(sender As Object, e As KeyEventArgs) Handles txtmontocliente.KeyDown
        If e.KeyCode = Keys.Up Then
            txtFormaPago.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtvoucherpago.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Up and Down move focus between the amount, the voucher and the pay button.
    ''' </summary>
    Private Sub txtvoucherpago_KeyDown(sender As Object, e As KeyEventArgs) Handles txtvoucherpago.KeyDown
        If e.KeyCode = Keys.Up Then
            txtmontocliente.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            btn_pago.Focus()
        End If
    End Sub

    ''' <summary>
    '''  Finaliza el pago del documento cargando el monto restante.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Btn_pagoCompleto_Click(sender As Object, e As EventArgs) Handles Btn_pagoCompleto.Click
        ' Pays the whole remaining balance with the selected form of payment. A disabled payment
        ' group means nothing is owed; the group is disabled before the affiliate check and
        ' re-enabled if that check fails.
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            If Not gbpago.Enabled Then
                MsgBox("El Pago ya fue completado")
                Exit Sub
            End If
            ' The amount box is cleared first because this path computes the amount itself.
            txtmontocliente.Text = ""
            Dim wpvlocal As New AccesoLocalDB.FentabexToolsServiceLocal()
            Dim dsr As New DataSet

            If Trim(txtFormaPago.SelectedValue) = "-" Then
                MsgBox("Debe elegir una forma de pago para completarlo...")
            Else

                gbpago.Enabled = False
                If Not ValidarCreditoAfiliado() Then
                    gbpago.Enabled = True
                    Exit Sub
                End If

                ' El vuelto tiene que ser cero
                ' Monto cliente debe estar vacio
                'Cargar Monto Cliente con el monto total Restante

                If Trim(txtmontocliente.Text) <> "" Then
                    MsgBox("PARA EL PAGO COMPLETO LA CASILLA 'Monto Cliente' DEBE DE ESTAR VACIA")
                Else
                    If (lblviuelto.Text <> 0) Then
                        txtmontocliente.Text = txtmontocliente.Text - lblviuelto.Text
                    End If
                    ' The amount becomes the pending balance and the pending becomes zero, so the
                    ' service receives the full remainder as paid with a balance of 0. Example:
                    ' 3,500.00 pending posts 3,500.00 with balance 0 and change 0.
                    txtmontocliente.Text = lblpendite.Text

                    lblpendite.Text = (0)

                    vPagaConLocal = txtmontocliente.Text
                    vVueltoLocal = 0

                    ' El total de txtmonto es lo que da
                    dsr = wpvlocal.ProcesoPagoFacturaCliente(VariablesLocales.id_cliente_ws, vid_facturaPV, vid_tipo_identificacion, videntificacion_cliente, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, txtFormaPago.SelectedValue, vcliente, vid_condicion_venta, vplazo_credito, vid_moneda, vtipo_cambio, vtotal_comprobante, CDec(lblpendite.Text), txtmontocliente.Text, txtvoucherpago.Text, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

                    ' Same first-payment document block as in btn_pago; it must stay ahead of
                    ' Pagoguardado being set True.
                    If Pagoguardado = False And vGlobalTicketAuto = "Auto" And vGlobalVentanaOrigen = "E" And VariablesLocales.UsuarioRegimen <> "SimplificadoSinHacienda" Then

                        If chkTiquete.Checked = True Then
                            enviarDocumentoHaciendaComo = "Tiquete"
                            VGTicketRapido = "0"
                        Else
                            enviarDocumentoHaciendaComo = "Factura"
                            Pagoguardado = True
                        End If

                        vGlobalEstado = "ACEPTADO"
                        vGlobalClave = "0"

                        grbTipoDocumento.Enabled = False

                    End If

                    ' The balance shown afterwards is the one returned by the service, not the
                    ' local zero set above.
                    lblpendite.Text = CDec(dsr.Tables(0).Rows(0).Item("total_pendiente")).ToString("N2")

                    Pagoguardado = True
                    GbloMontoPendiente = CDec(dsr.Tables(0).Rows(0).Item("total_pendiente").ToString)
                    btn_pago.Enabled = False
                    vPresionadoPagar = True
                    If lblpendite.Text = 0 Then
                        PagoCompletado = True
                        gbpago.Enabled = False
                        btnImprimir.Enabled = True
                        btn_abrircaja.Enabled = True
                    End If
                    Dim dSet As DataSet

                    dSet = wpvlocal.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, vid_facturaPV)
                    If vGlobalTicketAuto = "Auto" Then

                        If chkFactura.Checked = True Then
                            vGlobalTipoDocumentoEnviado = "01"
                        Else
                            vGlobalTipoDocumentoEnviado = "04"
                            If vGlobalClave = vbNullString Then
                                vGlobalClave = "0"
                            End If
                            If Not vGlobalEsExpress Then
                                'Elimina la tabla #7 del TicketFACILEXPRESS para que no se imprima y muestre las OP 
                                dSet.Tables.Remove(dSet.Tables("Table6"))

                            End If
                            Utils.PrintTicketRapido(dSet, vPagaConLocal, vVueltoLocal, vGlobalClave, False)

                        End If

                        Dim cadenaAbrirCajon As String
                        cadenaAbrirCajon = Chr(27) + "p0@@"
                        mdlprint.CashDrawer.PrintRaw(VariablesLocales.NombreImpresora, cadenaAbrirCajon)
                    Else
                        vGlobalTipoDocumentoEnviado = "00"
                    End If

                    If vGlobalTicketAuto = "Auto" And VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                        Dim tablaEmisor As DataTable
                        tablaEmisor = dSet.Tables(0)

                        vGlobalTipoDocumentoEnviado = "00"
                        If vGlobalCorreoCliente <> String.Empty Or tablaEmisor.Rows(0)("correo").ToString() <> String.Empty Then
                            enviarNotificacionEmailSimplificado = "1"
                        End If
                    End If

                End If

            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' F1 and F2 call the full-payment and credit handlers directly while their buttons are
    ''' enabled; F2 is also refused from origin "C". Escape only hides the form.
    ''' </summary>
    Private Sub frmFacturaFinalizarPagoLocal_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F1
                If Btn_pagoCompleto.Enabled = False Then Return
                Btn_pagoCompleto_Click(sender, e)
            Case Keys.F2
                If Btn_pagarContado.Enabled = False Or vGlobalVentanaOrigen = "C" Then Return
                Btn_pagarContado_Click(sender, e)
            Case Keys.Escape
                Me.Hide()
        End Select

    End Sub

    ''' <summary>
    ''' Validaciones para el pago de facturas a crédito.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Btn_pagarContado_Click(sender As Object, e As EventArgs) Handles Btn_pagarContado.Click
        ' Registers the invoice on credit by posting a payment of 0 against the full balance, so
        ' the whole amount stays owed, and then treats the form as completed.
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            If Not gbpago.Enabled Then
                MsgBox("El Pago ya fue completado")
                Exit Sub
            End If

            Dim wpvlocal As New AccesoLocalDB.FentabexToolsServiceLocal()
            Dim dsr As New DataSet

            If Trim(txtFormaPago.SelectedValue) = "-" Then
                MsgBox("Elegir una forma de pago")
            Else

                If Not ValidarCreditoAfiliado() Then
                    Exit Sub
                End If

                'Validaciones para el pago de facturas a crédito
                ' El vuelto tiene que ser cero
                ' Monto cliente debe estar vacio
                'Cargar Monto Cliente con el monto total Restante

                If Trim(txtmontocliente.Text) <> "" Then
                    gbpago.Enabled = True
                    MsgBox("PARA FACTURA A CREDITO LA CASILLA 'Monto Cliente' DEBE DE ESTAR VACIA")
                    Exit Sub
                End If

                ' Verifica si es cliente con crédito que haga el pago con todo el monto
                If Utils.ValidacionesCreditoFacturaActivas() Then
                    If videntificacion_cliente = "" Then
                        MsgBox("PARA FACTURA A CREDITO DEBE SELECCIONAR UN CLIENTE EXISTENTE")
                        Exit Sub
                    End If


                    Dim montoEsperadoCliente As Decimal = 0
                    montoEsperadoCliente = Convert.ToDecimal(lblpendite.Text)
                    'Valida si la moneda de la factura es diferente a la moneda local
                    If VariablesLocales.MonedaLocal <> vid_moneda Then
                        montoEsperadoCliente = Convert.ToDecimal(lblpendite.Text) * vtipo_cambio
                    End If

                    Dim mensajeExcedeLimiteCredito = VerificarLimiteCreditoCliente(montoEsperadoCliente, videntificacion_cliente)
                    If mensajeExcedeLimiteCredito <> "" Then
                        gbpago.Enabled = True
                        MsgBox(mensajeExcedeLimiteCredito)
                        Exit Sub
                    End If
                End If

                ' Credit requires an untouched invoice: the two label texts are compared as
                ' strings, so pending must read exactly like the total. When they match, the
                ' amount is set to 0.
                If lblpendite.Text = lblMontoFinal.Text Then
                    txtmontocliente.Text = 0
                Else
                    gbpago.Enabled = True
                    MsgBox("PARA FACTURA A CREDITO DEBE SER UNA FACTURA NUEVA")
                    Exit Sub
                End If


                ' Any change left on screen means an amount was entered earlier, so the credit
                ' path refuses.
                If (lblviuelto.Text <> 0) Then
                    gbpago.Enabled = True
                    MsgBox("PARA FACTURA A CREDITO LA CASILLA 'Monto Cliente' DEBE DE ESTAR VACIA, Y DEBE SER UNA FACTURA NUEVA")
                    Exit Sub
                End If

                vPagaConLocal = txtmontocliente.Text
                vVueltoLocal = lblviuelto.Text

                ' Nothing earlier in this handler disables the group, so each refusal above leaves
                ' it usable.
                gbpago.Enabled = False

                ' The posted amount is 0 and the balance is the full pending amount.
                dsr = wpvlocal.ProcesoPagoFacturaCliente(VariablesLocales.id_cliente_ws, vid_facturaPV, vid_tipo_identificacion, videntificacion_cliente, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, txtFormaPago.SelectedValue, vcliente, vid_condicion_venta, vplazo_credito, vid_moneda, vtipo_cambio, vtotal_comprobante, CDec(lblpendite.Text), txtmontocliente.Text, txtvoucherpago.Text, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

                If Pagoguardado = False And vGlobalTicketAuto = "Auto" And vGlobalVentanaOrigen = "E" And VariablesLocales.UsuarioRegimen <> "SimplificadoSinHacienda" Then

                    If chkTiquete.Checked = True Then
                        enviarDocumentoHaciendaComo = "Tiquete"
                        VGTicketRapido = "0"
                    Else
                        Pagoguardado = True
                        enviarDocumentoHaciendaComo = "Factura"
                    End If

                    vGlobalEstado = "ACEPTADO"
                    vGlobalClave = "0"

                    grbTipoDocumento.Enabled = False

                End If

                ' The balance is set to zero locally rather than read from the result, so the form
                ' treats the invoice as closed and enables printing.
                lblpendite.Text = "0"

                Pagoguardado = True
                GbloMontoPendiente = CDec("0")
                btn_pago.Enabled = False
                vPresionadoPagar = True
                If lblpendite.Text = 0 Then
                    PagoCompletado = True
                    gbpago.Enabled = False
                    btnImprimir.Enabled = True
                    btn_abrircaja.Enabled = True
                End If

                Dim dSet As DataSet

                dSet = wpvlocal.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, vid_facturaPV)
                If vGlobalTicketAuto = "Auto" Then

                    If chkFactura.Checked = True Then
                        vGlobalTipoDocumentoEnviado = "01"
                    Else
                        vGlobalTipoDocumentoEnviado = "04"
                        If Not vGlobalEsExpress Then
                            'Elimina la tabla #7 del TicketFACILEXPRESS para que no se imprima y muestre las OP 
                            dSet.Tables.Remove(dSet.Tables("Table6"))

                        End If
                        Utils.PrintTicketRapido(dSet, vPagaConLocal, vVueltoLocal, vGlobalClave, False)

                    End If

                    Dim cadenaAbrirCajon As String
                    cadenaAbrirCajon = Chr(27) + "p0@@"
                    mdlprint.CashDrawer.PrintRaw(VariablesLocales.NombreImpresora, cadenaAbrirCajon)
                Else
                    vGlobalTipoDocumentoEnviado = "00"
                End If

                If vGlobalTicketAuto = "Auto" And VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                    Dim tablaEmisor As DataTable
                    tablaEmisor = dSet.Tables(0)

                    vGlobalTipoDocumentoEnviado = "00"
                    If vGlobalCorreoCliente <> String.Empty Or tablaEmisor.Rows(0)("correo").ToString() <> String.Empty Then
                        enviarNotificacionEmailSimplificado = "1"
                    End If
                End If

            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' An emptied amount box clears the change, so that stale change is not subtracted by the pay
    ''' paths or by VerificarMontoAbonar.
    ''' </summary>
    Private Sub txtmontocliente_TextChanged(sender As Object, e As EventArgs) Handles txtmontocliente.TextChanged
        If String.IsNullOrEmpty(txtmontocliente.Text) Then
            lblviuelto.Text = 0
        End If
    End Sub

    Private Sub cbxTipoPago_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbxTipoPago.KeyPress
        ' Enter on the selector moves to the form of payment, the first step of the keyboard
        ' chain.
        If Asc(e.KeyChar) = Keys.Enter Then
            txtFormaPago.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Switching mode resets the amount and change and shows GbloMontoPendiente. Single mode
    ''' re-enables full and credit payment, while multiple mode disables them because those paths
    ''' post a single payment.
    ''' </summary>
    Private Sub cbxTipoPago_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbxTipoPago.SelectionChangeCommitted
        ' UNICO
        If cbxTipoPago.SelectedValue = "0" Then
            vTipoPago = "UNICO"
            txtmontocliente.Text = ""
            lblpendite.Text = GbloMontoPendiente.ToString("N2")
            lblviuelto.Text = 0
            txtmontocliente.Focus()

            btn_pago.Enabled = False
            Btn_pagoCompleto.Enabled = True
            Btn_pagarContado.Enabled = True
        Else ' MULTIPLE
            vTipoPago = "MULTIPLE"
            txtmontocliente.Text = ""
            lblpendite.Text = GbloMontoPendiente.ToString("N2")
            lblviuelto.Text = 0
            txtmontocliente.Focus()

            btn_pago.Enabled = False
            Btn_pagoCompleto.Enabled = False
            Btn_pagarContado.Enabled = False

        End If

    End Sub

    Private Sub btn_abrircaja_Click(sender As Object, e As EventArgs) Handles btn_abrircaja.Click
        Utils.AbrirCajon()
    End Sub

    ''' <summary>
    ''' Builds a PayPal payment link for the amount to pay, opens it, then waits in
    ''' confirmacionPagoPaypal for the outcome.
    ''' </summary>
    Private Sub btnPaypalPagarAhora_Click(sender As Object, e As EventArgs) Handles btnPaypalPagarAhora.Click
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            'Verificar si ya hay vuelto 
            If txtmontocliente.Text <> "" Then
                txtmontocliente_KeyPress(sender, New KeyPressEventArgs(Chr(Keys.Enter)))
            End If
            Dim direccionWebPagoFactura As String = ConfigurationManager.AppSettings("SitioWebFentabex")

            Dim montoAbonarCLiente As String = VerificarMontoAbonar()
            Dim dt_valor_empresa = ws.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)
            ' The first company row supplies the commercial name and logo, passed as a
            ' query-string fragment for the payment page.
            Dim valores_logo As String = $"nombre_comercial={dt_valor_empresa.Rows(0)("nombre_comercial_cliente").ToString()}&logo={dt_valor_empresa.Rows(0)("image_logo_cliente").ToString()}"

            ' An empty customer identification is sent as 0. Process.Start hands the returned URL
            ' to the shell, which opens it in the default browser.
            Process.Start(ws.PaypalGenerarUrlPago(direccionWebPagoFactura, vid_moneda, Convert.ToDecimal(montoAbonarCLiente), "pvw", "paypal", VariablesLocales.id_cliente_ws, vid_facturaPV, IIf(videntificacion_cliente = "", 0, videntificacion_cliente), 0, 0, "", "", "", "", valores_logo))
            'Mandar a confirmar si se ha realizado el pago
            confirmacionPagoPaypal()
        Catch ex As Exception
            ' Any exception, including one raised during the confirmation flow, ends in the same
            ' generic message.
            MsgBox("No se pudo generar el link de pago o hubo un error.")
        End Try
    End Sub

    Private Sub btnEnviarMailPaypal_Click(sender As Object, e As EventArgs) Handles btnEnviarMailPaypal.Click

    End Sub

    ''' <summary>
    ''' Comparte el link de pago por Paypal por WhatsApp
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnEnviarWhatsappPagoPaypal_Click(sender As Object, e As EventArgs) Handles btnEnviarWhatsappPagoPaypal.Click
        ' Shares the same PayPal link through a WhatsApp chat instead of opening it locally.
        Dim wSwolkPv As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim direccionWebPagoFactura As String = ConfigurationManager.AppSettings("SitioWebFentabex")

        Dim numero_whatsapp As String = ""
        Dim dsCliente = wSwolkPv.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, vid_facturaPV)
        ' Table index 8 of the invoice data holds the customer contact; the phone is the country
        ' code followed by the number, and stays empty when there is no row.
        Dim dtCliente = dsCliente.Tables(8)

        If dtCliente.Rows.Count > 0 Then
            numero_whatsapp = dtCliente.Rows(0)("id_pais").ToString() + dtCliente.Rows(0)("telefono").ToString()
        End If

        ' The dialog receives the proposed number, and its possibly edited value is read back
        ' after the dialog closes.
        Dim pantallaFacturaPagoConPaypalConfirmacionWhatsapp As frmFacturaFinalizarPagoConfirmacionWhatsapp = New frmFacturaFinalizarPagoConfirmacionWhatsapp()
        pantallaFacturaPagoConPaypalConfirmacionWhatsapp.numero_whatsapp = numero_whatsapp

        pantallaFacturaPagoConPaypalConfirmacionWhatsapp.ShowDialog()

        numero_whatsapp = pantallaFacturaPagoConPaypalConfirmacionWhatsapp.numero_whatsapp

        Dim enlaceWhatsApp = $"{"https://api.whatsapp.com/send?phone="}{numero_whatsapp}"

        If txtmontocliente.Text <> "" Then
            txtmontocliente_KeyPress(sender, New KeyPressEventArgs(Chr(Keys.Enter)))
        End If
        Dim montoAbonarCLiente As String = VerificarMontoAbonar()

        ' Only link generation and launch are inside this Try, so failures while reading the
        ' invoice or showing the dialog are not caught by this handler.
        Try

            Dim dt_valor_empresa = wSwolkPv.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)
            Dim valores_logo As String = $"nombre_comercial={dt_valor_empresa.Rows(0)("nombre_comercial_cliente").ToString()}&logo={dt_valor_empresa.Rows(0)("image_logo_cliente").ToString()}"

            Dim linkPagoPaypal = wSwolkPv.PaypalGenerarUrlPago(direccionWebPagoFactura, vid_moneda, Convert.ToDecimal(montoAbonarCLiente), "pvw", "paypal", VariablesLocales.id_cliente_ws, vid_facturaPV, IIf(videntificacion_cliente = "", 0, videntificacion_cliente), 0, 0, "", "", "", "", valores_logo)
            Dim mensajeWhatsapp = $"{"Estimado Cliente, a continuación enviamos el link de pago correspondiente a la factura "}{vid_facturaPV.ToString()}{", para abonar: "}"
            ' The message text followed by the payment link is appended after &text= to the chat
            ' address.
            enlaceWhatsApp = $"{enlaceWhatsApp}{"&text="}{mensajeWhatsapp}{linkPagoPaypal}"
            Process.Start(enlaceWhatsApp)
            'Mandar a confirmar si se ha completado el pago por Paypal
            confirmacionPagoPaypal()
        Catch ex As Exception
            MsgBox("No se pudo generar el link de pago o hubo un error.")
        End Try
    End Sub

    ''' <summary>
    ''' Set by CargarEstadoPaypal when the company enables PayPal payments.
    ''' </summary>
    Public pagoPaypalEncontrado As Boolean = False
    ''' <summary>
    ''' "1" asks for the simplified-regime email; it is set by the local posting paths.
    ''' </summary>
    Public enviarNotificacionEmailSimplificado As String = ""
    ''' <summary>
    ''' Stays "0" until the first Auto payment from origin "E" picks "Tiquete" or "Factura".
    ''' </summary>
    Public enviarDocumentoHaciendaComo As String = "0"
    ''' <summary>
    ''' Both stay -1 until a payment path records the tendered amount and change for the ticket.
    ''' </summary>
    Public vPagaConLocal As Decimal = -1
    Public vVueltoLocal As Decimal = -1

    ''' <summary>
    ''' Shows the PayPal confirmation dialog and applies its outcome. A registered payment goes
    ''' through the same bookkeeping as btn_pago, while a choice of credit replays the credit path.
    ''' </summary>
    Private Sub confirmacionPagoPaypal()
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim fentabexFacturador As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim clientePuedeHacerCredito As Boolean = True
        Dim mensajeClientePuedeHacerCredito As String = ""

        ' Credit eligibility is worked out beforehand with Utils.VerificarLimiteCreditoCliente and
        ' handed to the dialog; an empty message means the customer may take credit.
        If Utils.ValidacionesCreditoFacturaActivas() Then
            'Verifica si el cliente esta en el limite de credito
            If videntificacion_cliente = "" Then
                mensajeClientePuedeHacerCredito = ("PARA FACTURA A CREDITO DEBE SELECCIONAR UN CLIENTE EXISTENTE")
            Else
                Dim montoEsperadoCliente As Decimal = Convert.ToDecimal(lblpendite.Text)
                'Valida si la moneda de la factura es diferente a la moneda local
                If VariablesLocales.MonedaLocal <> vid_moneda Then
                    montoEsperadoCliente = Convert.ToDecimal(lblpendite.Text) * vtipo_cambio
                End If
                mensajeClientePuedeHacerCredito = Utils.VerificarLimiteCreditoCliente(montoEsperadoCliente, videntificacion_cliente)
            End If

            If mensajeClientePuedeHacerCredito <> "" Then
                clientePuedeHacerCredito = False
            End If

        End If

        Dim pantallaFacturaPagoConPaypalConfirmacionPaypal As frmFacturaFinalizarPagoConfirmacionPaypal = New frmFacturaFinalizarPagoConfirmacionPaypal()
        pantallaFacturaPagoConPaypalConfirmacionPaypal.clientePuedeAbonarCredito = clientePuedeHacerCredito
        pantallaFacturaPagoConPaypalConfirmacionPaypal.mensajeNoPuedeAbonarCredito = mensajeClientePuedeHacerCredito

        ' The tendered amount comes from txtmontocliente, which both callers fill through
        ' VerificarMontoAbonar.
        vPagaConLocal = txtmontocliente.Text
        vVueltoLocal = lblviuelto.Text

        pantallaFacturaPagoConPaypalConfirmacionPaypal.monto = vPagaConLocal
        pantallaFacturaPagoConPaypalConfirmacionPaypal.idFacturaPV = vid_facturaPV
        pantallaFacturaPagoConPaypalConfirmacionPaypal.ShowDialog()

        Dim pagoRegistradoPaypal As Boolean = pantallaFacturaPagoConPaypalConfirmacionPaypal.pagoRegistradoPaypal
        Dim pagoCanceladoPaypal As Boolean = pantallaFacturaPagoConPaypalConfirmacionPaypal.pagoCanceladoPaypal
        Dim pagoCreditoPaypal As Boolean = pantallaFacturaPagoConPaypalConfirmacionPaypal.pagoCreditoPaypal
        Dim montoPendienteNuevo = pantallaFacturaPagoConPaypalConfirmacionPaypal.montoPendienteNuevo

        If pagoRegistradoPaypal Then

            ' On the first Auto payment from origin "E", the electronic document key and state are
            ' obtained and processing is started with type "04" for a tiquete or "01" for a
            ' factura. Branch and terminal are zero-padded, so "1" becomes "001" and "00001".
            If Pagoguardado = False And vGlobalTicketAuto = "Auto" And vGlobalVentanaOrigen = "E" And VariablesLocales.UsuarioRegimen <> "SimplificadoSinHacienda" Then
                Dim dtDatosEmpresa As DataTable = fentabexFacturador.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)
                Dim resultadoFacturaElectronica As System.Collections.Generic.Dictionary(Of String, String)

                If chkTiquete.Checked = True Then
                    resultadoFacturaElectronica = fentabexFacturador.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws, vid_facturaPV, "04", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, String.Empty, dtDatosEmpresa, String.Empty, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                    fentabexFacturador.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws, vid_facturaPV, "04", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, String.Empty, String.Empty, resultadoFacturaElectronica("Clave"), VariablesLocales.ZonaHoraria, VariablesLocales.Usuario, True)
                    ' Storing the key in VGTicketRapido makes later reprints use the quick ticket
                    ' with that key.
                    VGTicketRapido = resultadoFacturaElectronica("Clave")
                Else
                    Pagoguardado = True
                    resultadoFacturaElectronica = fentabexFacturador.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws, vid_facturaPV, "01", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, vGlobalCorreoCliente, dtDatosEmpresa, vGlobalNombreCliente, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                    fentabexFacturador.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws, vid_facturaPV, "01", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, vGlobalCorreoCliente, vGlobalNombreCliente, resultadoFacturaElectronica("Clave"), VariablesLocales.ZonaHoraria, VariablesLocales.Usuario, True)
                End If

                vGlobalEstado = resultadoFacturaElectronica("Estado")
                vGlobalClave = resultadoFacturaElectronica("Clave")

                grbTipoDocumento.Enabled = False

            End If

            ' The new balance comes from the dialog's montoPendienteNuevo, not from a service
            ' result.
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

            Dim dSet As DataSet

            ' This path reads the invoice through the shared service client rather than the local
            ' accessor.
            dSet = ws.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, vid_facturaPV)
            If vGlobalTicketAuto = "Auto" Then

                If chkFactura.Checked = True Then
                    vGlobalTipoDocumentoEnviado = "01"
                Else
                    vGlobalTipoDocumentoEnviado = "04"
                    If vGlobalClave = vbNullString Then
                        vGlobalClave = "0"
                    End If

                    If Not vGlobalEsExpress Then
                        'Elimina la tabla #7 del TicketFACILEXPRESS para que no se imprima y muestre las OP 
                        dSet.Tables.Remove(dSet.Tables("Table6"))
                    End If

                    Utils.PrintTicketRapido(dSet, vPagaConLocal, vVueltoLocal, vGlobalClave, False)
                End If

                Dim cadenaAbrirCajon As String
                cadenaAbrirCajon = Chr(27) + "p0@@"

                mdlprint.CashDrawer.PrintRaw(VariablesLocales.NombreImpresora, cadenaAbrirCajon)
            Else
                vGlobalTipoDocumentoEnviado = "00"
            End If

            ' Unlike the local paths, this one sends the mail directly. Recipients are the
            ' client's address, the issuer's address, or both joined by a comma with the client
            ' first.
            If vGlobalTicketAuto = "Auto" And VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                Dim tablaEmisor As DataTable
                tablaEmisor = dSet.Tables(0)
                Dim correosEnviar = ""

                If vGlobalCorreoCliente <> String.Empty Or tablaEmisor.Rows(0)("correo").ToString() <> String.Empty Then
                    correosEnviar = vGlobalCorreoCliente
                    If vGlobalCorreoCliente <> String.Empty Then
                        If tablaEmisor.Rows(0)("correo").ToString() <> String.Empty Then
                            correosEnviar = vGlobalCorreoCliente + "," + tablaEmisor.Rows(0)("correo").ToString()
                        End If
                    Else
                        correosEnviar = tablaEmisor.Rows(0)("correo").ToString()
                    End If

                    Dim dtDatosEmpresa As DataTable = ws.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)
                    ws.NotificationMailSimplificado(vGlobalTipoDocumentoEnviado, correosEnviar, vid_facturaPV, vid_facturaPV, DateTime.Now.ToString("o"), dtDatosEmpresa, vcliente, "RPTDocumento", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                End If
            End If

            txtmontocliente.Text = ""
        Else
            ' When credit was chosen instead, the amount is cleared and, in single mode, a
            ' synthetic Enter restores pending from GbloMontoPendiente and re-enables the buttons.
            ' The credit handler then runs with all its own checks.
            If pagoCreditoPaypal Then
                txtmontocliente.Text = ""
                txtmontocliente_KeyPress(New Object, New KeyPressEventArgs(Chr(Keys.Enter)))
                Btn_pagarContado_Click(New Object, New EventArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Devuelve el monto de la deuda del cliente en caso de que no esté dando vuelto.
    ''' </summary>
    ''' <returns></returns>
    Private Function VerificarMontoAbonar() As String

        'VERIFICAR EL VUELTO
        'VERIFICAR QUE EL MONTO SEA IGUAL
        Dim montoAbonarCliente As String = lblpendite.Text

        ' With change or a typed amount, the change is subtracted and the result becomes both the
        ' box text and the return value; with neither, the box takes the pending balance and that
        ' is returned. Example with 10,000 pending: typing 12,000 with 2,000 change returns
        ' 10,000, typing 4,000 returns 4,000, and typing nothing returns 10,000.
        If lblviuelto.Text <> 0 Or txtmontocliente.Text <> "" Then
            txtmontocliente.Text = txtmontocliente.Text - lblviuelto.Text
            montoAbonarCliente = txtmontocliente.Text
        Else
            txtmontocliente.Text = lblpendite.Text
        End If

        Return montoAbonarCliente

    End Function
End Class
