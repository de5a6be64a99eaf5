' Shows a WhatsApp number with a "+" prefix for the user to confirm or edit, then stores the text
' back and hides the form.
Imports ValraVo.WSwolkPV

Public Class frmFacturaFinalizarPagoConfirmacionWhatsapp

    Public numero_whatsapp As String

    Private Sub AsignarValores()
        txtNumeroWhatsApp.Text = "+" & numero_whatsapp
    End Sub
    Private Sub frmFacturaFinalizarPagoConfirmacionWhatsapp_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        AsignarValores()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' The stored value now includes the "+" prefix.
        numero_whatsapp = txtNumeroWhatsApp.Text
        Me.Hide()
    End Sub
End Class
