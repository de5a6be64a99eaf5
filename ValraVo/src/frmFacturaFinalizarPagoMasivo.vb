' Collects the payment method, voucher number and amount for settling a batch of invoices. A
' caller passes the total through CargarTotal, shows the form, and reads vMedioPago, vNroVoucher
' and vMontoAbonado once it closes. On load the payment-method combo is filled from a web service.
' Pressing Enter in the amount box runs Calculovueltol, which fills either the change or the
' pending label and enables PAGAR. Any later edit disables PAGAR again until Enter is pressed.
Imports System.ServiceModel
Public Class frmFacturaFinalizarPagoMasivo
    Public vMedioPago As String
    ''' <summary>
    ''' Amount applied to the invoices. It never includes change, because btn_pago subtracts it
    ''' first.
    ''' </summary>
    Public vMontoAbonado As Decimal
    Public vNroVoucher As String
    ''' <summary>
    ''' Total set by CargarTotal; it restores the pending label when the typed amount does not
    ''' parse.
    ''' </summary>
    Public GbloMontoPendiente As Decimal

    Private Sub txtmontocliente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmontocliente.KeyPress

        ' Enter (13) confirms the amount. An unparsable entry shows the full total as pending and
        ' leaves only "pay in full" available.
        If Asc(e.KeyChar) = 13 Then
            Dim montoIngresado As Decimal
            If Not Decimal.TryParse(txtmontocliente.Text, montoIngresado) Then
                MsgBox("Debes indicar una Cantidad")
                lblpendite.Text = GbloMontoPendiente.ToString("N2")
                lblviuelto.Text = 0
                btn_pago.Enabled = False
                btnPagarCompleto.Enabled = True
                txtmontocliente.Focus()
            Else
                ' The text is converted to Decimal implicitly; TryParse above has already accepted
                ' it.
                Calculovueltol(txtmontocliente.Text)
                btn_pago.Enabled = True
                btnPagarCompleto.Enabled = False
            End If
        End If


        '   Valida que unicamente se escriban numeros y punto decimal en campo de monto de la cuenta
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then

            e.Handled = False

        Else

            Dim PuntoDecimal = False
            Dim ContadorDecimales = 0


            ' Counts the point and every character after it. Once the text holds a point plus two
            ' digits (e.g. "12.50" counts 3), every key except backspace is swallowed.
            For i = 0 To Me.txtmontocliente.Text.Length - 1

                If Me.txtmontocliente.Text(i) = "." Then
                    PuntoDecimal = True
                End If

                If PuntoDecimal Then
                    ContadorDecimales = ContadorDecimales + 1
                    If ContadorDecimales > 2 Then
                        e.Handled = True
                        Return
                    End If

                End If

            Next

            '  48 = 0 y 57 = 9 (numeros)
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                '  46 = . (punto decimal)
                e.Handled = PuntoDecimal
            Else
                e.Handled = True
            End If
        End If

    End Sub

    Public Sub CargarComboCuentasFormasPago()

        '   Se definen parámetros de la consulta   
        Dim wolkcliente As WSwolkPV.FentabexToolsServiceClient

        '   Se crea la instancia para hacer la consulta
        wolkcliente = FentabexToolsServiceClientInstance.Instancia

        Try
            '   Se definen parámetros de la consulta
            Dim objRet As WSwolkPV.FentabexToolsServiceClient
            Dim DsTiempos As New DataSet

            '   Se crea la instancia para hacer los otros métodos de esta clase
            objRet = FentabexToolsServiceClientInstance.Instancia

            ' The combo shows the "Forma de pago" column and stores "Codigo", the value read back
            ' as vMedioPago.
            DsTiempos = objRet.SelectCuentasFormasdePagoActivas(id_cliente_ws)

            Me.txtFormaPago.DataSource = DsTiempos.Tables(0)
            Me.txtFormaPago.DisplayMember = "Forma de pago"
            Me.txtFormaPago.ValueMember = "Codigo"

        Catch exc As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wolkcliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wolkcliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wolkcliente.Abort()
        End Try

    End Sub
    Private Sub frmFacturaFinalizarPagoMasivo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CargarComboCuentasFormasPago()

        If txtFormaPago.DataSource IsNot Nothing Then
            ' Selects the second entry rather than the first, so the table must have at least two
            ' rows.
            txtFormaPago.SelectedIndex = 1
        End If
        btn_pago.Enabled = False
    End Sub

    Public Sub Calculovueltol(montoPago As Decimal)

        Dim totalfactura, resultado As Decimal


        ' The total comes back from the label text written by CargarTotal. With total 100: paying
        ' 120 shows change 20.00 and pending 0; paying 80 shows pending 20.00 and change 0.
        totalfactura = Me.lblMontoFinal.Text
        resultado = 0
        Me.lblviuelto.Text = 0
        Me.lblpendite.Text = 0


        resultado = Decimal.Subtract(montoPago, totalfactura)

        If resultado >= 0 Then
            Me.lblviuelto.Text = resultado.ToString("N2")
            Return
        End If

        resultado = Decimal.Subtract(totalfactura, montoPago)
        Me.lblpendite.Text = resultado.ToString("N2")

    End Sub

    Public Sub CargarTotal(totalfacturas As String)
        Me.lblMontoFinal.Text = totalfacturas.ToString
        ' GbloMontoPendiente is filled from the same string, converted implicitly to Decimal.
        GbloMontoPendiente = totalfacturas.ToString
        Me.gbpago.Enabled = True
        Me.lblpendite.Text = CDec(totalfacturas).ToString("N2")

    End Sub

    Private Sub btn_pago_Click(sender As Object, e As EventArgs) Handles btn_pago.Click

        ' "-" marks the combo entry that is not a real payment method.
        If Trim(txtFormaPago.SelectedValue) = "-" Then
            MsgBox("Elegir una forma de pago")
            Exit Sub
        End If


        vMedioPago = txtFormaPago.SelectedValue
        vNroVoucher = txtvoucherpago.Text
        btn_pago.Enabled = False

        If lblviuelto.Text <> 0 Then
            ' Removes the change so only the invoice amount is recorded. Entering 120 against a
            ' total of 100 stores 100.
            txtmontocliente.Text = txtmontocliente.Text - lblviuelto.Text
        End If

        vMontoAbonado = txtmontocliente.Text

        Me.Close()

    End Sub
    Private Sub btn_volver_Click(sender As Object, e As EventArgs)

        Me.Hide()

    End Sub

    Private Sub txtvoucherpago_KeyPress(sender As Object, e As KeyPressEventArgs)

    End Sub

    Private Sub txtFormaPago_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormaPago.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtmontocliente.Focus()
        End If

    End Sub

    Private Sub txtmontocliente_KeyDown(sender As Object, e As KeyEventArgs) Handles txtmontocliente.KeyDown

        If e.KeyCode = Keys.Up Then
            txtFormaPago.Focus()
        End If

    End Sub

    Private Sub btnPagarCompleto_Click(sender As Object, e As EventArgs) Handles btnPagarCompleto.Click

        If Trim(txtFormaPago.SelectedValue) = "-" Then
            MsgBox("Elegir una forma de pago")
            Exit Sub
        End If

        vMedioPago = txtFormaPago.SelectedValue
        vNroVoucher = txtvoucherpago.Text
        btn_pago.Enabled = False
        btnPagarCompleto.Enabled = False
        ' Pays the exact total whatever amount was typed, with no change computed.
        txtmontocliente.Text = lblMontoFinal.Text

        vMontoAbonado = txtmontocliente.Text

        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub txtmontocliente_TextChanged(sender As Object, e As EventArgs) Handles txtmontocliente.TextChanged

        ' Any edit disables PAGAR until Enter recalculates; clearing the field also zeroes both labels.
        btn_pago.Enabled = False
        If String.IsNullOrEmpty(Me.txtmontocliente.Text) Then
            Me.lblpendite.Text = 0
            Me.lblviuelto.Text = 0
            ' With no amount typed, paying in full is the only way to close with a payment.
            btnPagarCompleto.Enabled = True
            Return
        End If
    End Sub
End Class
