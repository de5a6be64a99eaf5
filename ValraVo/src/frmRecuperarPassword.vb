''' <summary>
''' Walks a user through password recovery. It checks that the user and client ID boxes are filled,
''' parses the ID, asks the web service for the user's record, takes an email from the returned data
''' set, and asks the service to reset the password for that user and email. The fields
''' validacionPro and RspuestaValidacionPro are shared state: ValidarCampos writes them and the
''' recovery button handler reads them right after, so ValidarCampos must run first. Other handlers
''' move focus between the boxes with arrow and Enter keys, or hide this form and open the login or
''' registration form modally.
''' </summary>
Public Class frmRecuperarPassword


    ''' <summary>
    ''' Result of the last ValidarCampos run; RspuestaValidacionPro holds the message shown when
    ''' this is False.
    ''' </summary>
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""


    ''' <summary>
    '''     Valida que los campos del formulario tengan un valor
    ''' </summary>
    Private Sub ValidarCampos()
        ' Both fields are reset on every call, so a message from an earlier failed attempt cannot
        ' carry over into a later valid one.
        validacionPro = True
        RspuestaValidacionPro = ""

        '' Validar ID Cliente WS
        If Trim(txtIdClienteWs.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un Usuario"
        End If
        '' Validar Usuario
        If Trim(txtUsuario.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Debes indicar el Cliente Fentabex. Comunícate con el soporte técnico Fentabex +506 5555 0100 : REGISTRATE O CONTACTANOS PARA PROPORSIONARTE TU ID CLIENTE FENTABEX"
        End If

    End Sub


    Private Sub BTNIncioSesion_Click(sender As Object, e As EventArgs) Handles BTNIncioSesion.Click


        ' ''  Traer la instancia del WebService.
        Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            '' Traer la instancia del WebService, esto asegurar que la configuracion de las variables Username y Password fueron cargadas 
            Dim clientewolkBD As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia


            ValidarCampos()

            If Not validacionPro Then
                MsgBox(RspuestaValidacionPro)
                Exit Sub
            End If

            ' Integer.TryParse rejects non-numeric or out-of-range text without throwing.
            Dim idCliente As Integer
            ' The blank check has already run, so this message only appears for filled but
            ' non-numeric or out-of-range text, and no service call is made.
            If Not Integer.TryParse(txtIdClienteWs.Text, idCliente) Then
                MsgBox("El ID Cliente debe ser un número válido")
                Exit Sub
            End If

            Dim dtsUsuario As DataSet = clientewolkBD.SelectUsuario(idCliente, txtUsuario.Text)

            ' OrElse short-circuits, so Tables and Rows are read only when the earlier tests pass;
            ' a Nothing result, no tables, or an empty first table all end as "not found".
            If dtsUsuario Is Nothing OrElse dtsUsuario.Tables.Count = 0 OrElse dtsUsuario.Tables(0).Rows.Count = 0 Then
                MsgBox("Usuario no encontrado en el sistema")
                Exit Sub
            End If

            ' The email is read from the first column of the first row of the second table in the
            ' result.
            Dim EmailUsuario As String = dtsUsuario.Tables(1).Rows(0).Item(0).ToString

            Dim resetPasswordOK As Boolean = clientewolkBD.ResetearPasswordUsuario(CInt(txtIdClienteWs.Text), txtUsuario.Text, EmailUsuario)

            If resetPasswordOK Then
                MsgBox("Email Enviado: Compruebe su correo electrónico y siga los pasos para recuperar su contraseña.")

                Dim frm As New Login

                ' The form is hidden, not closed, and ShowDialog blocks this handler until the
                ' login form closes.
                Me.Hide()
                frm.ShowDialog()
            Else
                MsgBox("Error: Hubo un inconveniente intentando recuperar su contraseña. Intente nuevamente.")
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Each handled service failure shows a message, hides this form and aborts the client
            ' taken before the Try; other exception types are not caught here.
            Me.Hide()
            servicio.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try


    End Sub

    Private Sub BTNRegistrarse_Click(sender As Object, e As EventArgs) Handles BTNRegistrarse.Click
        Dim frm As New frmRegistroNuevosClientesWS

        Me.Hide()
        frm.ShowDialog()
    End Sub

    Private Sub txtpass_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Asc(e.KeyChar) = Keys.Enter Then
            BTNIncioSesion_Click(sender, e)
        End If
    End Sub
    Private Sub ChangeCulture()
        ' Switches only when the current thread is not already en-US, setting both the defaults
        ' for threads created later and the current thread's own cultures.
        If Threading.Thread.CurrentThread.CurrentCulture.Name <> "en-US" Then
            Dim xCultureInfo As Globalization.CultureInfo = Globalization.CultureInfo.CreateSpecificCulture("en-US")
            System.Globalization.CultureInfo.DefaultThreadCurrentCulture = xCultureInfo
            System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = xCultureInfo
            System.Threading.Thread.CurrentThread.CurrentCulture = xCultureInfo
            System.Threading.Thread.CurrentThread.CurrentUICulture = xCultureInfo

        End If
    End Sub

    Private Sub txtUsuario_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUsuario.KeyDown
        If e.KeyCode = Keys.Down Then
            txtIdClienteWs.Focus()
        End If

    End Sub
    Private Sub txtIdClienteWs_KeyDown(sender As Object, e As KeyEventArgs) Handles txtIdClienteWs.KeyDown

        ' Up moves focus back to the user box.
        If e.KeyCode = Keys.Up Then
            txtUsuario.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtIdClienteWs.Focus()
        End If
    End Sub

    Private Sub txtIdClienteWs_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIdClienteWs.KeyPress
        ' Enter only moves focus to the recovery button; pressing Enter again on the focused
        ' button clicks it.
        If Asc(e.KeyChar) = Keys.Enter Then
            BTNIncioSesion.Focus()

        End If

    End Sub

    Private Sub linkVolverLogin_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Dim frm As New Login

        Me.Hide()
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Like the link handler, this hides this form and blocks on a new modal login form.
    ''' </summary>
    Private Sub btn_volver_login_Click(sender As Object, e As EventArgs) Handles btn_volver_login.Click
        Dim frm As New Login

        Me.Hide()
        frm.ShowDialog()
    End Sub
End Class
