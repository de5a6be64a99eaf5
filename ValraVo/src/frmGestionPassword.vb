Imports ValraVo.WSwolkPV

Public Class frmGestionPassword


    ''' <summary>
    ''' Hold the outcome of the latest ValidarCamposPassword run; both are reset at its start and
    ''' read by btnprocesar_Click right after the call.
    ''' </summary>
    Private validacionPro As Boolean = True
    Private RspuestaValidacionPro As String = ""

    ''' <summary>
    ''' Checks run in order and each failure overwrites the message, so the last failing check is
    ''' the one shown: for example, an empty old password plus mismatched new fields reports only
    ''' the old-password message.
    ''' </summary>
    Private Sub ValidarCamposPassword()

        validacionPro = True
        RspuestaValidacionPro = ""

        ' The match ignores leading and trailing spaces in both new-password fields.
        If Trim(txtpass.Text) = Trim(txtnuevapass.Text) Then
        Else
            validacionPro = False
            RspuestaValidacionPro = "La Contraseña debe concidir en ambos campos"
        End If


        ' An empty confirmation field is still caught by the match check above.
        If Trim(txtpass.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar la Nueva Contraseña"
        End If

        ' The old password is compared untrimmed against the password held by the session.
        If Trim(txtviejopas.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar la Contraseña Anterior"
        ElseIf txtviejopas.Text <> VariablesLocales.Password Then
            ' The current password is the one this session signed in with.
            validacionPro = False
            RspuestaValidacionPro = "La Contraseña Anterior no es correcta"
        End If

    End Sub

    Private Sub btnprocesar_Click(sender As Object, e As EventArgs) Handles btnprocesar.Click

        Dim svc As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim svclocal As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia


            ' Validation runs before any service call, so rejected input never reaches the server.
            ValidarCamposPassword()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                Exit Sub
            End If

            Dim res As Boolean = svclocal.ProcesoCambioPassWord(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, txtpass.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            ' On failure the form closes and the session password stays unchanged.
            If res = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
                Exit Sub
            End If

            ' Keep the session password current so a later change from this session validates
            ' against the new value.
            VariablesLocales.Password = txtpass.Text
            MsgBox("MENSAJE: Usuario Procesado Exitosamente")


            limpiarCampos()


        Catch ex As TimeoutException
            ' Each connection failure hides the form and aborts the client held in svc.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 1234 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            svc.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 1234 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            svc.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 1234 : Problema comunicación : commProblem")
            Me.Hide()
            svc.Abort()
        End Try
    End Sub

    Private Sub limpiarCampos()

        ' Clearing all three fields after success makes the next attempt start empty.
        txtpass.Text = ""
        txtnuevapass.Text = ""
        txtviejopas.Text = ""

    End Sub

End Class
