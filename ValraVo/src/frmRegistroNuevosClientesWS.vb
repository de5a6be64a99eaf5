' A Windows Forms screen for registering a new customer through a remote service: it collects ID
' number, name, phone, email, password, an optional code and a plan, then submits them and returns
' to the login form. On load the plan combo is filled from the service. Pressing Enter in the ID
' box fills the name fields from a registry lookup. The process menu item and the register button
' both run ValidarCampos, which writes the two shared validation fields, and the handler reads
' those fields before it calls the registration operation. Every service call takes its client
' from FentabexToolsServiceClientInstance.Instancia; on timeout, fault or communication failure it
' shows a message, hides the form and aborts that client.
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.ServiceModel

Public Class frmRegistroNuevosClientesWS
    Dim frmEditar As Boolean = False
    ''' <summary>
    ''' Set by ValidarCampos; True only if every check passed. RspuestaValidacionPro holds the
    ''' message shown to the user when it is False.
    ''' </summary>
    Private validacionPro As Boolean = True
    Private RspuestaValidacionPro As String = ""
    ''' <summary>
    ''' The flags are reset first, then each check runs in order, and a failing check overwrites the
    ''' previous message. The message shown is therefore from the last failure in code order: with
    ''' both email and phone blank, the user sees the phone message. A password that is empty but
    ''' has a non-empty confirmation hits both of the first two checks, and the "empty" message
    ''' wins.
    ''' </summary>
    Private Sub ValidarCampos()
        validacionPro = True
        RspuestaValidacionPro = ""

        If Trim(txtcontraseña.Text) <> Trim(txtconfirmarContraseña.Text) Then
            validacionPro = False
            RspuestaValidacionPro = "La Contraseña debe concidir en ambos campos"
        End If

        If Trim(txtcontraseña.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar una contraseña"
        End If

        If Trim(txtemail.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un correo electronico"
        End If

        If Trim(txtTel1.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un Telefóno"
        End If

        If Trim(txtAPELLIDO.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un apellido"
        End If

        If Trim(txtNomProve.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un nombre"
        End If

        If Trim(txtcedula.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar tu numero de cedula"
        End If

        ' A blank code is replaced on the form itself by "AUTO", and that text is what the
        ' registration call receives.
        If Trim(txtcodigo.Text = "") Then
            txtcodigo.Text = "AUTO"
        End If

        If Trim(txtcodigo.Text = "") Then
            txtcodigo.Text = "AUTO"
        End If

        ' A plan whose bound CodPlan is "0" counts as no plan chosen; CargarlinkPlanes uses the
        ' same convention.
        If Trim(CBUplanesFentabex.SelectedValue.ToString() = "0") Then
            validacionPro = False
            RspuestaValidacionPro = "Debe Elejir un plan Fentabex"
        End If

    End Sub


    ''' <summary>
    ''' Opens a new Login and only hides this form, so the form instance stays alive.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Dim nuevoLogin = New Login
        nuevoLogin.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Leaves the ID number and code untouched, so the ID typed before a failed lookup is still
    ''' there for manual completion.
    ''' </summary>
    Private Sub limpiarCliente()
        txtNomProve.Text = ""
        txtAPELLIDO.Text = ""
        txtTel1.Text = ""
        txtemail.Text = ""
        txtcontraseña.Text = ""
        txtconfirmarContraseña.Text = ""
    End Sub

    ''' <summary>
    ''' Sends the ID text with a first argument of 0. An empty first table means no match: the
    ''' fields are cleared and focus goes to the name box. Otherwise the first row fills the name,
    ''' and the surname is built from the two surname columns joined by a space, e.g. "Mora" and
    ''' "Solis" give "Mora Solis".
    ''' </summary>
    Private Sub traerClientesPadron()
        ' Fetched before the Try so every Catch block below can abort it.
        Dim NewWsFentabexPV = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim WsPV As WSwolkPV.FentabexToolsServiceClient
            WsPV = FentabexToolsServiceClientInstance.Instancia
            Dim ds_traer_clients_PADRON As New DataSet
            Dim cedula As String = ""

            cedula = txtcedula.Text

            ds_traer_clients_PADRON = WsPV.CargarClientesPADRON(0, cedula.ToString)

            If ds_traer_clients_PADRON.Tables(0).Rows.Count = 0 Then
                MsgBox("Información del cliente no dispobible, Complete los datos de forma manual")
                limpiarCliente()
                txtNomProve.Focus()
            Else
                txtNomProve.Text = ds_traer_clients_PADRON.Tables(0).Rows(0).Item("nom_nombre").ToString()
                txtAPELLIDO.Text = ds_traer_clients_PADRON.Tables(0).Rows(0).Item("nom_primer_apellido").ToString() + " " + ds_traer_clients_PADRON.Tables(0).Rows(0).Item("nom_segundo_apellido").ToString()
                txtTel1.Focus()
            End If

        Catch timeProblem As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            NewWsFentabexPV.Abort()
        Catch stackTrace As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            NewWsFentabexPV.Abort()
        Catch commProblem As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            NewWsFentabexPV.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' The service is called only after validation passes. The call receives the form fields, the
    ''' selected CodPlan and VariablesLocales.ZonaHoraria, and its result is judged solely by the
    ''' NEWWOLKID column of the first row.
    ''' </summary>
    Private Sub ProcesarToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProcesarToolStripMenuItem.Click
        Dim NewWsFentabexPV = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim WsPV As WSwolkPV.FentabexToolsServiceClient
            WsPV = FentabexToolsServiceClientInstance.Instancia()
            Dim ds_crear_cliente As New DataSet
            ValidarCampos()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
            Else

                ds_crear_cliente = WsPV.ProcesorRegistroClienteNuevoFentabex(txtcedula.Text, txtNomProve.Text, txtAPELLIDO.Text, txtemail.Text, txtTel1.Text, txtcontraseña.Text, txtcodigo.Text, CBUplanesFentabex.SelectedValue, VariablesLocales.ZonaHoraria)

                ' An empty NEWWOLKID is treated as failure and the form is closed. A non-empty
                ' value is shown to the user as the new ID before returning to Login.
                If ds_crear_cliente.Tables(0).Rows(0).Item("NEWWOLKID").ToString() = "" Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else
                    MsgBox("Registro exitoso. En breve recibirá su correo de registro. Su ID FENTABEX es: " + ds_crear_cliente.Tables(0).Rows(0).Item("NEWWOLKID").ToString() + ". Comuníquese con el departamento de Soporte Fentabex para activar su cuenta. Central telefónica: (+506) 5550 0200 Ext #2.  WhatsApp: (+506) 5550 0300 o al correo soporte@puntoventa.example. ¡Gracias por preferirnos!")
                    Dim nuevoLogin = New Login
                    nuevoLogin.Show()
                    Me.Hide()
                End If
            End If


        Catch timeProblem As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            NewWsFentabexPV.Abort()
        Catch stackTrace As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            NewWsFentabexPV.Abort()
        Catch commProblem As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            NewWsFentabexPV.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Backspace (8) always passes. The loop starts counting characters of txtTel1 once it meets a
    ''' dot; Math.Min of the incremented value and that value minus one yields the count before the
    ''' increment. In "12.34" the dot gives 0, "3" gives 1 and "4" gives 2, so any further key is
    ''' rejected, which caps the text at two characters after the dot. After the loop, digits 48 to
    ''' 57 pass, and a dot (46) passes only when none was seen; every other key is blocked.
    ''' </summary>
    Private Sub txtcelu_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' only allow one decimal point
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then   ' backspace
            e.Handled = False
        Else
            Dim seen As Boolean = False
            Dim fa As Integer = 0
            For i As Integer = 0 To txtTel1.Text.Length - 1 Step 1
                If (txtTel1.Text(i) = "."c) Then
                    seen = True
                End If
                If (seen AndAlso Math.Min(System.Threading.Interlocked.Increment(fa), fa - 1) >= 2) Then
                    e.Handled = True
                    Return
                End If
            Next

            If Convert.ToInt16(e.KeyChar).ToString() >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                e.Handled = seen
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delegates to the menu handler, so both controls run the same validation and submission.
    ''' </summary>
    Private Sub btn_registro_Click(sender As System.Object, e As System.EventArgs) Handles btn_registro.Click
        ProcesarToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Only Enter (13) triggers the registry lookup; other keys reach the box unchanged.
    ''' </summary>
    Private Sub txtcedula_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtcedula.KeyPress
        If Asc(e.KeyChar) = 13 Then
            traerClientesPadron()
        End If
    End Sub

    Private Sub txtAPELLIDO_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAPELLIDO.TextChanged

    End Sub


    ''' <summary>
    ''' Choosing Yes sets Cancel, which keeps focus in the email box. Choosing No lets focus leave
    ''' with the text as typed, and ValidarCampos later checks only that it is non-blank.
    ''' </summary>
    Private Sub txtemail_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtemail.Validating
        Dim mensaje As DialogResult
        If Not VariablesLocales.EmailAddressCheck(txtemail.Text) Then
            mensaje = MessageBox.Show("El email no es valido. Por favor ingrese un email valido, desea corregirlo?", "Email con formato incorrecto", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            If mensaje = Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a fixed web page through the shell's default handler for the URL.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Process.Start("https://www.paypal.com/cr/webapps/mpp/buyer-protection")
    End Sub


    ''' <summary>
    ''' Binds the first returned table to the combo, showing Nombre_plan and using CodPlan as
    ''' SelectedValue, which ValidarCampos, the registration call and CargarlinkPlanes all read.
    ''' </summary>
    Public Sub CargarComboPlanes()

        Dim NewWsFentabexPV = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim WsPV As WSwolkPV.FentabexToolsServiceClient
            WsPV = FentabexToolsServiceClientInstance.Instancia
            Dim ds_traer_clients_PADRON As New DataSet

            ds_traer_clients_PADRON = WsPV.SelectPlanesFentabex()

            CBUplanesFentabex.DataSource = ds_traer_clients_PADRON.Tables(0)
            CBUplanesFentabex.DisplayMember = "Nombre_plan"
            CBUplanesFentabex.ValueMember = "CodPlan"

        Catch timeProblem As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            NewWsFentabexPV.Abort()
        Catch stackTrace As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            NewWsFentabexPV.Abort()
        Catch commProblem As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            NewWsFentabexPV.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Holds link_pago from the most recent successful plan lookup and is read by btn_paypal_Click;
    ''' it stays empty until such a lookup happens.
    ''' </summary>
    Dim urlpago As String = ""
    ''' <summary>
    ''' For CodPlan "0" it only shows a message and does not touch urlpago. Otherwise it reads
    ''' link_pago from the first row of the filtered query.
    ''' </summary>
    Public Sub CargarlinkPlanes(ByVal CodPlan As String)

        Dim NewWsFentabexPV = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim WsPV As WSwolkPV.FentabexToolsServiceClient
            WsPV = FentabexToolsServiceClientInstance.Instancia
            Dim ds_traer_clients_PADRON As New DataSet

            If CodPlan = "0" Then

                MsgBox("Debe elejir un Plan fentabex")

            Else

                ds_traer_clients_PADRON = WsPV.SelectPlanesFentabexFiltro(CodPlan)
                urlpago = ds_traer_clients_PADRON.Tables(0).Rows(0).Item("link_pago").ToString()

            End If


        Catch timeProblem As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            NewWsFentabexPV.Abort()
        Catch stackTrace As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            NewWsFentabexPV.Abort()
        Catch commProblem As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            NewWsFentabexPV.Abort()
        End Try

    End Sub


    ''' <summary>
    ''' Looks up the selected plan's payment link and opens it only when urlpago is non-empty. With
    ''' plan "0" and no earlier lookup, the user sees the choose-a-plan message twice, once from
    ''' CargarlinkPlanes and once here.
    ''' </summary>
    Private Sub btn_paypal_Click(sender As System.Object, e As System.EventArgs) Handles btn_paypal.Click
        CargarlinkPlanes(CBUplanesFentabex.SelectedValue)
        If urlpago.ToString() = "" Then
            MsgBox("Debe elejir un Plan fentabex")
        Else
            Process.Start(urlpago.ToString())
        End If

    End Sub

    ''' <summary>
    ''' Fills the plan combo before any interaction, so SelectedValue is a bound CodPlan when the
    ''' other handlers read it.
    ''' </summary>
    Private Sub frmRegistroNuevosClientesWS_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        CargarComboPlanes()
    End Sub

    ''' <summary>
    ''' Unlike the menu exit, Login is shown modally, so this handler stays blocked until Login
    ''' closes.
    ''' </summary>
    Private Sub btn_volver_login_Click(sender As System.Object, e As System.EventArgs) Handles btn_volver_login.Click
        Dim nuevologin As New Login()

        Me.Hide()
        nuevologin.ShowDialog()

    End Sub
End Class
