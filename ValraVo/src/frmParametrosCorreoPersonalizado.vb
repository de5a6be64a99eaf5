' Lets the user view, edit and test the settings for sending mail through an external account. On
' load it reads the company's attribute/value rows from the shared web-service client and fills
' the checkboxes and text boxes. Processing validates the form, packs the five settings into a
' dictionary and saves them through the same client. Saving uses the same key names that loading
' matches, so saved values reappear the next time the form opens. The test button asks the service
' to send a notification mail to an address the user types.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Public Class frmParametrosCorreoPersonalizado

    ''' <summary>
    ''' The form is hidden rather than closed, so the instance and the values in its fields stay
    ''' available for reuse.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click
        ' Turning sending on requires the consent box, but turning it off does not. For example,
        ' with Active checked and consent unchecked, the message shows and the method returns
        ' before any service call.
        If ckbEnvioActivo.Checked And Not ckbAceptaConfigurar.Checked Then
            MsgBox("Debe aceptar la condición de configuración para el envío de correos con la cuenta externa.")
            Exit Sub
        End If

        Dim Clie As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsW As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim nuevosParam As New Dictionary(Of String, String)
            ' Field contents are only enforced while sending is active, so switching sending off
            ' can be saved with empty fields.
            If Not validarCampos() Then
                MsgBox("Los campos Servidor, puerto, email y password son obligatorios para la configuración.")
                Exit Sub
            End If
            ' Boolean.ToString yields "True" or "False", which Convert.ToBoolean in the load
            ' handler parses back.
            nuevosParam.Add("EnvioCorreoCuentaExterna", ckbEnvioActivo.Checked.ToString)
            nuevosParam.Add("ServidorCuentaExterna", txtServidor.Text)
            nuevosParam.Add("PuertoCuentaExterna", txtPuerto.Text)
            nuevosParam.Add("CorreoCuentaExterna", txtCuentaCorreo.Text)
            nuevosParam.Add("PasswordCuentaExterna", txtPassword.Text)


            ' A False result shows an error and closes the form. A True result only confirms, and
            ' the form stays open.
            If Not wsW.GuardarDatosConfig(nuevosParam, id_cliente_ws, Usuario, ZonaHoraria) Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología") : Me.Close() : Exit Sub
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort tears the channel down at once instead of closing it gracefully, which matters
            ' after a timeout or fault.
            Clie.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Clie.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Clie.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Returns True at once when sending is inactive. Otherwise server, port and password must be
    ''' non-empty, and the address must be non-empty and accepted by EmailAddressCheck. Any
    ''' non-empty text passes for the port.
    ''' </summary>
    Private Function validarCampos() As Boolean
        Dim respuesta As Boolean = False
        If ckbEnvioActivo.Checked Then

            If txtServidor.Text <> String.Empty AndAlso txtPuerto.Text <> String.Empty AndAlso
                        (txtCuentaCorreo.Text <> String.Empty And VariablesLocales.EmailAddressCheck(txtCuentaCorreo.Text)) AndAlso txtPassword.Text <> String.Empty Then

                respuesta = True
            End If
        Else
            respuesta = True
        End If
        Return respuesta
    End Function

    Private Sub frmParametrosCorreoPersonalizado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim wsW As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
        Dim dato As New DataTable
        ' Only the first table of the returned set is read, and each row is one attribute/value
        ' pair.
        dato = wsW.ObtenerDatosEmpresa(CStr(id_cliente_ws)).Tables(0)
        For Each row As DataRow In dato.Rows
            ' Rows with a null attribute are skipped, and attributes not listed in the Select Case
            ' are ignored.
            If Not IsDBNull(row.Item("atributo")) Then
                Select Case row.Item("atributo")
                    Case Is = "EnvioCorreoCuentaExterna"
                        ckbEnvioActivo.Checked = Convert.ToBoolean(row.Item("valor"))
                        ' The consent box mirrors the stored flag, so a configuration that is
                        ' already enabled can be re-saved without ticking it again.
                        ckbAceptaConfigurar.Checked = Convert.ToBoolean(row.Item("valor"))
                    Case Is = "ServidorCuentaExterna"
                        txtServidor.Text = row.Item("valor")
                    Case Is = "PuertoCuentaExterna"
                        txtPuerto.Text = row.Item("valor")
                    Case Is = "CorreoCuentaExterna"
                        txtCuentaCorreo.Text = row.Item("valor")
                    Case Is = "PasswordCuentaExterna"
                        txtPassword.Text = row.Item("valor")
                End Select
            End If
        Next
        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            wsW.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            wsW.Abort()
        End Try
    End Sub

    Private Sub btnEnviarCorreoTest_Click(sender As Object, e As EventArgs) Handles btnEnviarCorreoTest.Click
        ' None of the server, port, account or password fields are passed to the call. It uses
        ' only the test address and id_cliente_ws, so unsaved edits are not part of the test.
        If validarCampos() Then
            Dim Clie As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' An empty or rejected test address does nothing and shows no message.
            If tbxCorreoTest.Text <> String.Empty And
                        VariablesLocales.EmailAddressCheck(tbxCorreoTest.Text) Then
                Dim cuerpo As String = "Este correo es un test de configuración del envío de correos. Verifique si la cuenta desde la que se recibió corresponde con la configuración deseada"
                ' The timestamp is sent as text with the day before the month, a 24-hour clock and
                ' no seconds.
                Dim envioCorreoN As Boolean = Clie.EnviarMailNotificacion(tbxCorreoTest.Text, id_cliente_ws, DateTime.Now.ToString("dd/MM/yyyy HH:mm"), "Cliente", "Test Configuración de Correo", cuerpo, "")
                If envioCorreoN Then
                    MsgBox("Correo Test enviado correctamente. Verifica tu buzón de correo electrónico.")
                Else
                    MsgBox("Hubo un Error al enviar el correo. Verifique la configuración y vuelva a intentarlo. En caso de persistir póngase en contacto con SOPORTE FENTABEX.")
                End If
            End If

        End If

    End Sub
End Class
