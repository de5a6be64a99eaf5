''' <summary>
''' Confirms a PayPal payment on one invoice through the web service, or lets the user settle on
''' credit or cancel instead. The caller must set clientePuedeAbonarCredito,
''' mensajeNoPuedeAbonarCredito, idFacturaPV and monto before showing the form, because loading
''' reads them. Loading resets the three outcome flags and records the highest existing payment id.
''' Verification then asks the service about that invoice and id. Each button sets at most one flag
''' and hides the form, so the caller reads the flags and montoPendienteNuevo afterwards.
''' </summary>
Public Class frmFacturaFinalizarPagoConfirmacionPaypal

    Public pagoRegistradoPaypal As Boolean
    Public pagoCanceladoPaypal As Boolean
    Public pagoCreditoPaypal As Boolean

    Public clientePuedeAbonarCredito As Boolean
    Public mensajeNoPuedeAbonarCredito As String
    Public idFacturaPV As Integer
    Public monto As String
    Public montoPendienteNuevo As String
    Public ultimoIdPago As Integer


    Private Sub AsignarValores()
        Dim wb As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        btnFacturaCredito.Enabled = clientePuedeAbonarCredito

        pagoRegistradoPaypal = False
        pagoCreditoPaypal = False
        pagoCanceladoPaypal = False


        If clientePuedeAbonarCredito = False Then
            lblMensajeCredito.Text = "PAGO A CRÉDITO INHABILITADO: " + mensajeNoPuedeAbonarCredito
            lblMensajeCredito.Visible = True
        Else
            lblMensajeCredito.Visible = False
        End If

        Dim dsHitoricosPagos As DataSet = wb.SelectHistoricosPagos(VariablesLocales.id_cliente_ws, idFacturaPV)
        ' Keeps the largest "Id Pago" among past payments. For example, ids 3, 7 and 5 give 7.
        ' With no rows it stays 0.
        ultimoIdPago = 0
        If dsHitoricosPagos.Tables(0).Rows.Count > 0 Then
            For Each r As DataRow In dsHitoricosPagos.Tables(0).Rows
                If Convert.ToInt32(r.Item("Id Pago").ToString) > ultimoIdPago Then
                    ultimoIdPago = Convert.ToInt32(r.Item("Id Pago").ToString)
                End If
            Next
        End If

        ' Stays empty unless a verification succeeds.
        montoPendienteNuevo = ""
    End Sub

    Private Sub frmFacturaFinalizarPagoConfirmacionPaypal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AsignarValores()
    End Sub

    Private Sub btnVerificarPagoPaypal_Click(sender As Object, e As EventArgs) Handles btnVerificarPagoPaypal.Click
        Dim respuesta As String = FentabexToolsServiceClientInstance.Instancia.ConsultarEstadoPago(VariablesLocales.id_cliente_ws, idFacturaPV, monto, "Paypal", ultimoIdPago)
        ' An empty reply or a negative amount counts as "not detected yet". Otherwise the reply is
        ' kept as text, as the new pending amount.
        If Not (respuesta = "") AndAlso Convert.ToDecimal(respuesta) >= 0 Then
            montoPendienteNuevo = respuesta
            pagoRegistradoPaypal = True
            MsgBox("Pago registrado correctamente.")
            ' Hide, not Close, so the caller can still read the public fields.
            Me.Hide()
        Else
            MsgBox("No se ha detectado el pago aún. Intente nuevamente...")
        End If

    End Sub

    Private Sub btnFacturaCredito_Click(sender As Object, e As EventArgs) Handles btnFacturaCredito.Click
        pagoCreditoPaypal = True
        Me.Hide()

    End Sub

    Private Sub btnCancelarPagoPaypal_Click(sender As Object, e As EventArgs) Handles btnCancelarPagoPaypal.Click
        pagoCanceladoPaypal = True
        Me.Hide()
    End Sub

End Class
