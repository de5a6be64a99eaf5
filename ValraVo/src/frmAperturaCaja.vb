' Lets a user open a daily cash session by entering an opening amount and sending it to a web
' service, together with the branch, terminal, location and user values already held elsewhere. On
' load, validarCajaUsuario asks the service for the user's cash status. The form is dismissed
' unless that status allows an opening, and when the status is "CIERRE DIARIO" the user may first
' run the closing form. The amount box filters keystrokes, and processing validates, parses and
' submits the amount before closing. Every service call catches the same three communication
' errors, hides the form and aborts the client from FentabexToolsServiceClientInstance.Instancia.
Imports System.ServiceModel


Public Class frmAperturaCaja

    Dim frmEditar As Boolean = False
    ''' <summary>
    ''' Output of ValidarCamposApertura, which resets both fields on each call; the processing
    ''' handler reads them right after calling it.
    ''' </summary>
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""

    Private Sub ValidarCamposApertura()

        validacionPro = True
        RspuestaValidacionPro = ""


        ' Only an empty box fails here; other text that will not parse is caught later by the
        ' TryParse in the processing handler.
        If Trim(txtmonto.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar el monto de apertura de Caja Diaria"
            Exit Sub
        End If


    End Sub

    Private Sub CargarComboUbicaciones()

        Dim clientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim wsrespuesta As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            '------------ VARIABLES CON LOS DATOS A USAR EN LA CONSULTA------------
            Dim tablaUsuarios As New DataSet

            ' The first table of the returned DataSet must contain the "Localización" and "codigo"
            ' columns bound below.
            tablaUsuarios = wsrespuesta.SelectUbicacionesClienteWS(id_cliente_ws)

            CBUbicacLocaliza.DataSource = tablaUsuarios.Tables(0)
            CBUbicacLocaliza.DisplayMember = "Localización"
            CBUbicacLocaliza.ValueMember = "codigo"


        Catch ex As TimeoutException
            ' TimeoutException and FaultException are caught before CommunicationException because
            ' FaultException derives from it and would otherwise never reach its own handler.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientews.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientews.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientews.Abort()
        End Try

    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click

        Dim clientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim wsrespuesta As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim respuesta As Boolean

            ValidarCamposApertura()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                Exit Sub
            End If


            Dim montoApertura As Decimal
            ' AllowDecimalPoint with the invariant culture accepts only digits and a "."
            ' separator, so "1500.50" parses while "1,500.50" or "-5" fail and show the message.
            If Not Decimal.TryParse(txtmonto.Text, Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, montoApertura) Then
                MsgBox("Debe indicar el monto de apertura de Caja Diaria")
                Exit Sub
            End If
            ' Sends the same session values that Load copies into the read-only fields, so what
            ' the user saw is what is submitted.
            respuesta = wsrespuesta.ProcesoAperturaCaja(id_cliente_ws, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, montoApertura, Usuario, ZonaHoraria)


            ' Both outcomes close the form; only the message differs.
            If respuesta = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
                Me.Close()
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientews.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientews.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientews.Abort()
        End Try

    End Sub

    Private Sub btn_registro_Click(sender As Object, e As EventArgs) Handles btn_registro.Click

        ' The button, the F1 key and Enter in the amount box all reuse the menu handler, so
        ' validation and submission live in one place.
        ProcesarToolStripMenuItem_Click(sender, e)

    End Sub

    Private Sub frmUsuariosES_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim validadorUsuario As String = ""


        'validar si la caja esta cerrada entonces salir del form

        validadorUsuario = validarCajaUsuario()

        If validadorUsuario = "CIERRE DIARIO" Then

            If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = vbYes Then

                Dim FormCierreCaja As New frmCierreCajaUsuario

                FormCierreCaja.ShowDialog()

                ' Queries the status again so that a successful closing is seen before the checks
                ' below.
                validadorUsuario = validarCajaUsuario()


            End If

        End If

        If validadorUsuario Is Nothing Then
            ' Disposing during Load stops the form from ever being shown.
            Me.Dispose()
            Exit Sub
        End If

        ' "ABIERTA" means a session is already open; a remaining "CIERRE DIARIO" means the user
        ' declined the closing or it did not change the status.
        If validadorUsuario = "ABIERTA" Or validadorUsuario = "CIERRE DIARIO" Then

            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Cerrar caja'")
            Me.Dispose()
            Exit Sub

        End If

        '---------------------------Cargar combo de espaciso----------------------------------------

        Call CargarComboUbicaciones()

        txtsucursal.Text = UsuarioSucursal
        txtterminal.Text = UsuarioTerminal
        txtcedula.Text = Usuario
        ' Must follow CargarComboUbicaciones, because the value is matched against the bound
        ' "codigo" column.
        CBUbicacLocaliza.SelectedValue = UsuarioUbicacion

        Dim fechaAC As String = GetFormattedDate()
        txtfecha.Text = fechaAC


        ' Only the amount box stays editable, so the submitted identifiers cannot be changed here.
        txtsucursal.Enabled = False
        txtterminal.Enabled = False
        txtcedula.Enabled = False
        CBUbicacLocaliza.Enabled = False
        txtfecha.Enabled = False


    End Sub

    Private Sub txtmonto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmonto.KeyPress

        'reconocer "enter key"
        If Asc(e.KeyChar) = 13 Then

            ' Processing runs first, and the Enter character then falls through to the final
            ' catch-all and is not inserted.
            ProcesarToolStripMenuItem_Click(sender, e)

        End If

        ' Backspace (code 8) is always allowed, so the text can still be shortened even after the
        ' two-decimal limit blocks every other key.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then

            e.Handled = False

            Exit Sub

        End If


        Dim dotCount = False
        Dim decimalDigits = 0
        For index = 0 To txtmonto.Text.Length - 1

            If txtmonto.Text(index) = "." Then

                dotCount = True

            End If

            ' The expression yields the counter's value before incrementing, so it counts the dot
            ' and the characters after it: "12.5" gives 0 then 1 and still accepts a digit, while
            ' "12.50" reaches 2 and blocks any further key.
            If dotCount AndAlso Math.Min(Threading.Interlocked.Increment(decimalDigits), decimalDigits - 1) >= 2 Then

                e.Handled = True

                Exit Sub

            End If

        Next

        ' Si el caracter es un digito , entoces permitimos la operación.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then

            e.Handled = False


            Exit Sub

        End If


        ' Code 46 is ".", and it is rejected when the text already contains one.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then

            e.Handled = dotCount

            Exit Sub

        End If

        ' En cualquier otro caso, la operación no será permitida.
        e.Handled = True


    End Sub

    Private Function validarCajaUsuario() As String

        Dim clientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim respuestaCaja As String

        Try

            Dim wsrespuesta As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim tablaRespuesta As New DataSet

            tablaRespuesta = wsrespuesta.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)
            ' Takes the status text from the "respuestacaja" column of the first row; Load
            ' compares it with "ABIERTA" and "CIERRE DIARIO".
            respuestaCaja = tablaRespuesta.Tables(0).Rows(0).Item("respuestacaja").ToString

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientews.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientews.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientews.Abort()
        End Try


        ' When one of the service errors is caught, this returns Nothing, which Load treats
        ' as a refusal.
        Return respuestaCaja

    End Function

    Private Sub frmAperturaCaja_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.F1
                ' F1 submits the opening and F9 dismisses the form, mirroring the two buttons.
                btn_registro_Click(sender, e)

            Case Keys.F9
                btn_cerrarf_Click(sender, e)

            Case Else

        End Select

    End Sub

    Private Sub btn_cerrarf_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click

        ' Disposes rather than only hiding, so the form instance cannot be shown again.
        Me.Dispose()

    End Sub

End Class
