Imports System.Globalization
Imports System.Threading
Imports ValraVo.WSwolkPV
Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Math
Imports System.Security.Cryptography
Imports System.Web.UI
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Runtime.InteropServices

Public Class LoginAutorizacion
    ''' <summary>
    ''' Result flag filled by ValidarCampos and read by the login click handler right after the
    ''' call; it is reset to True on each validation.
    ''' </summary>
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""

    Public tipoAutenticacion As String = "UC"

    ''' <summary>
    ''' The user check runs after the password check, so when both boxes are blank the message shown
    ''' is "Debe indicar un Usuario", not the password one.
    ''' </summary>
    Private Sub ValidarCampos()
        validacionPro = True
        RspuestaValidacionPro = ""
        If Trim(txtpass.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar una Contraseña"
        End If
        If Trim(txtuser.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un Usuario"
        End If
    End Sub

    ''' <summary>
    ''' Any match found writes the role code to UsuarioRolAutorizador and hides the form. Callers
    ''' can read that value afterwards to see whether authorization was granted.
    ''' </summary>
    Private Sub BTNIncioSesion_Click(sender As Object, e As EventArgs) Handles BTNIncioSesion.Click
        ' Only TimeoutException, FaultException and CommunicationException are caught, and they
        ' abort this client. Any other exception leaves the handler.
        Dim WSFentabexPro As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim localWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ValidarCampos()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
            Else
                ' Role codes accepted when the user belongs to the current location
                ' (UsuarioUbicacion). Users found only in the client-wide list must have role
                ' "01".
                Dim validaciones As New List(Of String)({"01", "02", "03"})

                'Validaciones de roles
                If tipoAutenticacion = "UC" Then
                    Dim usuariosvalidacion As DataTable
                    ' In "UC" mode the user list filtered by UsuarioUbicacion is searched first.
                    usuariosvalidacion = localWS.SelectUSUARIOSActivosFiltro(id_cliente_ws, UsuarioUbicacion, "").Tables(0)
                    Dim Usuvalidacion = Nothing
                    ' The loop does not stop at a hit, so if several rows match, the last one
                    ' wins. The password is compared exactly and the user name without regard to
                    ' case.
                    For Each user As DataRow In usuariosvalidacion.Rows
                        If user("Password").ToString = txtpass.Text Then
                            If user("USUARIO").ToString.ToUpper = txtuser.Text.ToUpper Then
                                Usuvalidacion = user
                            End If
                        End If
                    Next
                    If Not IsNothing(Usuvalidacion) Then
                        ' A user found at this location but holding a role outside the list is
                        ' refused, and the client-wide list is not searched.
                        If validaciones.Contains(Usuvalidacion("CodRol")) Then
                            UsuarioRolAutorizador = Usuvalidacion("CodRol")
                            Me.Hide()
                        Else
                            MsgBox("MENSAJE: Usted no posee autorización para realizar esta acción.")
                        End If
                    Else
                        ' The client-wide list is searched only when no row at the location
                        ' matched both user name and password.
                        Dim usuariosvalidacionGeneral As DataTable
                        usuariosvalidacionGeneral = localWS.SelectUSUARIOSActivosFiltro(id_cliente_ws, "", "").Tables(0)
                        Dim UsuvalidacionGeneral = Nothing
                        For Each user As DataRow In usuariosvalidacionGeneral.Rows
                            If user("Password").ToString = txtpass.Text Then
                                If user("USUARIO").ToString.ToUpper = txtuser.Text.ToUpper Then
                                    UsuvalidacionGeneral = user
                                End If
                            End If
                        Next
                        If Not IsNothing(UsuvalidacionGeneral) Then
                            If UsuvalidacionGeneral("CodRol") = "01" Then
                                UsuarioRolAutorizador = UsuvalidacionGeneral("CodRol")
                                Me.Hide()
                            Else
                                MsgBox("MENSAJE: Usted no posee autorización para realizar esta acción.")
                            End If
                        Else
                            MsgBox("MENSAJE: Usuario no encontrado, verifique los datos ingresados por favor.")
                        End If
                    End If
                Else
                    ' In any mode other than "UC", only the password is compared and the user name
                    ' box is ignored. The first active client-wide row with that password and role
                    ' "01" is accepted.
                    Dim usuariosvalidacionGeneral As DataTable
                    usuariosvalidacionGeneral = localWS.SelectUSUARIOSActivosFiltro(id_cliente_ws, "", "").Tables(0)
                    For Each user As DataRow In usuariosvalidacionGeneral.Rows
                        If user("Password").ToString = txtpass.Text Then
                            If user("CodRol") = "01" Then
                                UsuarioRolAutorizador = user("CodRol")
                                Me.Hide()
                                Exit Sub
                            End If
                        End If
                    Next
                    ' If no "01" row matched, the location list is tried with the wider set of
                    ' roles, again by password alone.
                    Dim usuariosvalidacion As DataTable
                    usuariosvalidacion = localWS.SelectUSUARIOSActivosFiltro(id_cliente_ws, UsuarioUbicacion, "").Tables(0)
                    For Each user As DataRow In usuariosvalidacion.Rows
                        If user("Password").ToString = txtpass.Text Then
                            If validaciones.Contains(user("CodRol")) Then
                                UsuarioRolAutorizador = user("CodRol")
                                Me.Hide()
                                Exit Sub
                            End If
                        End If
                    Next
                    Me.Hide()
                End If
            End If
        Catch ex As TimeoutException
            ' Each handler shows a message, hides the form and aborts the client, so
            ' UsuarioRolAutorizador is left as it was before the click.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WSFentabexPro.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSFentabexPro.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            WSFentabexPro.Abort()
        End Try
    End Sub

    Private Sub txtpass_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtpass.KeyPress
        ' Pressing Enter in the password box runs the same handler as the button. Keys.Enter has
        ' code 13, which is the carriage return KeyChar.
        If Asc(e.KeyChar) = Keys.Enter Then
            BTNIncioSesion_Click(sender, e)
        End If
    End Sub

    Private Sub ChangeCulture()
        ' Validates that thread culture is already "English USA".
        If (Not Thread.CurrentThread.CurrentCulture.Name = "en-US") Then
            ' Sets the Thread CurrentCulture to en-US if the
            ' Thread CurrentCulture is not English USA.
            Dim cultureInfo As CultureInfo = CultureInfo.CreateSpecificCulture("en-US")
            ' The Default* properties apply to threads created later. The next two lines change
            ' only the thread that is running now.
            CultureInfo.DefaultThreadCurrentCulture = cultureInfo
            CultureInfo.DefaultThreadCurrentUICulture = cultureInfo
            Thread.CurrentThread.CurrentCulture = cultureInfo
            Thread.CurrentThread.CurrentUICulture = cultureInfo
        End If
    End Sub

    Private Sub LoginAutorizacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Mode "C" takes the user name from Usuario and hides the user field, so only the password
        ' is typed. Any other value, including the default "UC", puts focus on the user field.
        If tipoAutenticacion = "C" Then
            lblUsuario.Visible = False
            txtuser.Text = Usuario
            txtuser.Visible = False
            txtpass.Select()
            txtpass.Focus()
        Else
            txtuser.Select()
            txtuser.Focus()
        End If
    End Sub
End Class
