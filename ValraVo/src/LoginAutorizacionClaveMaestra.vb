Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Public Class LoginAutorizacionClaveMaestra

    ''' <summary>
    ''' Hold the result of ValidarCampos, which resets both on each call, for the click handler to
    ''' read right after.
    ''' </summary>
    Private validacionPro As Boolean = True
    Private RspuestaValidacionPro As String = ""
    Public tipoAutenticacion As String = "UC"

    Public Sub New()

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub ValidarCampos()

        validacionPro = True
        RspuestaValidacionPro = ""

        ' Only an empty password fails; the message set here is what the click handler shows.
        If Trim(txtpass.Text = "") Then

            validacionPro = False
            RspuestaValidacionPro = "Debe indicar una Contraseña"

        End If

    End Sub

    Private Sub BTNIncioSesion_Click(sender As Object, e As EventArgs) Handles BTNIncioSesion.Click

        ' Same instance as cliente below; it is kept outside the Try so the Catch blocks can abort
        ' it.
        Dim ClientProxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ValidarCampos()

            If Not validacionPro Then

                MsgBox(RspuestaValidacionPro)

            Else

                ' Takes the llave_maestra value from the first row of the service's first table
                ' and compares it exactly, case included, with the typed text.
                If cliente.SelectLlaveMaestraPV().Tables(0).Rows(0).Item("llave_maestra").ToString = txtpass.Text Then

                    ' Records the successful check in Is_claveMaestra_true, which is declared
                    ' outside this class.
                    Is_claveMaestra_true = True

                    MsgBox("MENSAJE: Proceda a zona de configuraciones Privadas.")

                    Me.Hide()

                Else

                    MsgBox("MENSAJE: Usted no posee autorización para realizar esta acción.")

                End If

            End If

        Catch tpex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Each connection failure shows its message, hides the form, then aborts the shared
            ' client rather than closing it.
            ClientProxy.Abort()

        Catch ex As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClientProxy.Abort()

        Catch cex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ClientProxy.Abort()

        End Try

    End Sub

    Private Sub txtpass_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtpass.KeyPress

        ' Enter submits the same way as the button by reusing its handler.
        If Asc(e.KeyChar) = Keys.Enter Then BTNIncioSesion_Click(sender, e)

    End Sub

    Private Sub ChangeCulture()

        ' Runs only when the current culture differs, setting en-US both as the default for new
        ' threads and on the current one.
        If Threading.Thread.CurrentThread.CurrentCulture.Name <> "en-US" = True Then

            Dim c As System.Globalization.CultureInfo
            c = System.Globalization.CultureInfo.CreateSpecificCulture("en-US")

            System.Globalization.CultureInfo.DefaultThreadCurrentCulture = c
            System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = c
            System.Threading.Thread.CurrentThread.CurrentCulture = c
            System.Threading.Thread.CurrentThread.CurrentUICulture = c
        End If

    End Sub
    Private Sub LoginAutorizacionClaveMaestra_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Puts the cursor in the password box so typing can start at once.
        txtpass.Select()
        txtpass.Focus()


    End Sub

End Class
