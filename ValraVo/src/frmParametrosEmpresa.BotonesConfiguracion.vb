' Puts the company-parameter settings behind a master-key prompt. Each gated handler calls
' Utils.SolicitarClaveMaestra. On success it opens a form or enables a control, then clears the
' shared flag VariablesLocales.Is_claveMaestra_true. On failure it shows a support-contact
' message. The localization link has no check.
Imports System.Data.SqlClient
Partial Public Class frmParametrosEmpresa
    Inherits System.Windows.Forms.Form

    Private Sub btnEmailsRecepcion_Click(sender As Object, e As EventArgs) Handles btnEmailsRecepcion.Click
        If Utils.SolicitarClaveMaestra() Then

            Dim config_email_recepcion As New frmConfiguracionRecepcionDocumentosCorreo
            ' Show is modeless, so the flag below is cleared right away while this window is still
            ' open.
            config_email_recepcion.Show()
            VariablesLocales.Is_claveMaestra_true = False
        Else
            MsgBox("Comunícate con el soporte técnico Fentabex (+506) 5555 0100 / (+506) 5555 0101 : ACCESO RESTRINGO LLAME / ESCRIBA, PARA VALIDAR SU CONTRATO")
        End If
    End Sub

    Private Sub lbl_hiper_localiza_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_hiper_localiza.LinkClicked
        Dim frm As New frmLocalizacionesES
        ' Opens without a master-key check, unlike the other handlers.
        frm.ShowDialog()
    End Sub

    Private Sub btn_conf_boleterias_Click(sender As Object, e As EventArgs) Handles btn_conf_boleterias.Click
        If Utils.SolicitarClaveMaestra() Then
            Dim boleterias As New frmParametrosBoleterias
            ' ShowDialog blocks, so the flag is cleared only after this dialog closes.
            boleterias.ShowDialog()
            VariablesLocales.Is_claveMaestra_true = False
        Else
            MsgBox("Comunícate con el soporte técnico Fentabex (+506) 5555 0100 / (+506) 5555 0101 : ACCESO RESTRINGO LLAME / ESCRIBA, PARA VALIDAR SU CONTRATO")
        End If
    End Sub

    Private Sub btnHabilitarModConfEnvioHacienda_Click(sender As Object, e As EventArgs) Handles btnHabilitarModConfEnvioHacienda.Click
        If Utils.SolicitarClaveMaestra() Then
            cbxConfiguracionEnvioHacienda.Enabled = True

            VariablesLocales.Is_claveMaestra_true = False
        Else
            ' A failed prompt disables the combo again even if an earlier success enabled it.
            cbxConfiguracionEnvioHacienda.Enabled = False
            MsgBox("Comunícate con el soporte técnico Fentabex (+506) 5555 0100 / (+506) 5555 0101 : ACCESO RESTRINGO LLAME / ESCRIBA, PARA VALIDAR SU CONTRATO")

        End If
    End Sub


End Class
