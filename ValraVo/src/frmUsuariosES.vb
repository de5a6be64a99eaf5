' Runs a Windows form that creates or edits a system user: identity, role, branch and terminal,
' location, ticket printer and scale port settings, and connection mode. Combo boxes are filled
' first, from a fixed branch list, a fixed mode list, helper routines in Utils and the web service
' client, and CargarEditar then preselects a stored user's values in them. Saving runs
' ValidarCampos, sends every field to the service in one call, then copies the printer settings
' into VariablesLocales. Service failures in each remote call show a support message, hide the
' form and abort the client. The flag frmEditar links CargarEditar, the Load handler and the
' active checkbox handler.
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ValraVo.WSwolkPV
Imports AccesoLocalDB

Public Class frmUsuariosES

    ''' <summary>
    ''' Set to True only at the end of CargarEditar; the Load handler reads it to skip reloading the
    ''' combos, and the active checkbox handler reads it to act only on edits.
    ''' </summary>
    Dim frmEditar As Boolean = False
    ''' <summary>
    ''' Output of ValidarCampos, read by the save handler right after the call; it is reset to True
    ''' at the start of each validation.
    ''' </summary>
    Dim validacionPro As Boolean = True
    ''' <summary>
    ''' Holds the message of the last failing check, because each failing check overwrites it.
    ''' </summary>
    Dim RspuestaValidacionPro As String = ""

    ''' <summary>
    ''' Runs every check in order without stopping, so only the last failure's message survives; for
    ''' example, a missing branch and a missing name together report "Debe indicar un nombre", since
    ''' the name check comes later.
    ''' </summary>
    Private Sub ValidarCampos()
        validacionPro = True
        RspuestaValidacionPro = ""

        ' The "-" value is the "Seleccione..." placeholder row that CargarSucursales puts first.
        If txtsucursal.SelectedValue Is Nothing OrElse txtsucursal.SelectedValue.ToString = "-" Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar la sucursal"
        End If
        If Trim(txtterminal.Text) = "" Or Trim(txtterminal.Text) = "-" Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar la terminal"
        End If
        ' With no row selected SelectedValue is Nothing, which counts as a missing location.
        If CBUbicacLocaliza.SelectedValue Is Nothing OrElse Trim(CBUbicacLocaliza.SelectedValue.ToString = "") = True Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar una localización / Ubicación para el Usuario"
        End If

        ' Both password boxes may be empty and still pass, because only equality of the trimmed
        ' texts is tested here.
        If Trim(txtcontraseña.Text) <> Trim(txtconfirmarContraseña.Text) Then
            validacionPro = False
            RspuestaValidacionPro = "La Contraseña debe concidir en ambos campos"
        End If
        If Trim(txtemail.Text = "") = True Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un correo electronico"
        End If
        If Trim(txtTel1.Text = "") = True Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un Teléfono"
        End If
        If Trim(txtAPELLIDO.Text = "") = True Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un apellido"
        End If
        If Trim(txtNomProve.Text = "") = True Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un nombre"
        End If
        If Trim(CBRolsistema.SelectedValue.ToString = "-") = True Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un Rol para el Usuario"
        End If
        If Trim(txtcedula.Text = "") = True Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar tu número de cédula"
        End If
        If Trim(txtNombreImpresora.Text = "") = True Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar el nombre de la impresora de tiquetes"
        End If

        ' Runs after all checks, so it does not change this validation's result, but an inactive
        ' user's branch is set to the "-" placeholder and its terminal to "-" before the values
        ' are sent to the service.
        If CBIndActivo.CheckState = False Then
            txtsucursal.SelectedValue = "-"
            txtterminal.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Builds the branch list locally with no service call: a "-" placeholder followed by codes
    ''' "001" to "008", bound by Codigo as value and Descripcion as display text.
    ''' </summary>
    Private Sub CargarSucursales()

        Dim dtSucursales As New DataTable("Tabla")
        ''Crear columnas
        dtSucursales.Columns.Add("Codigo")
        dtSucursales.Columns.Add("Descripcion")
        ''Crear Registros
        Dim drSucursal As DataRow
        drSucursal = dtSucursales.NewRow
        drSucursal("Codigo") = "-"
        drSucursal("Descripcion") = "Seleccione..."
        dtSucursales.Rows.Add(drSucursal)
        drSucursal = dtSucursales.NewRow
        drSucursal("Codigo") = "001"
        drSucursal("Descripcion") = "Sucursal 1"
        dtSucursales.Rows.Add(drSucursal)
        drSucursal = dtSucursales.NewRow
        drSucursal("Codigo") = "002"
        drSucursal("Descripcion") = "Sucursal 2"
        dtSucursales.Rows.Add(drSucursal)
        drSucursal = dtSucursales.NewRow
        drSucursal("Codigo") = "003"
        drSucursal("Descripcion") = "Sucursal 3"
        dtSucursales.Rows.Add(drSucursal)
        drSucursal = dtSucursales.NewRow
        drSucursal("Codigo") = "004"
        drSucursal("Descripcion") = "Sucursal 4"
        dtSucursales.Rows.Add(drSucursal)
        drSucursal = dtSucursales.NewRow
        drSucursal("Codigo") = "005"
        drSucursal("Descripcion") = "Sucursal 5"
        dtSucursales.Rows.Add(drSucursal)
        drSucursal = dtSucursales.NewRow
        drSucursal("Codigo") = "006"
        drSucursal("Descripcion") = "Sucursal 6"
        dtSucursales.Rows.Add(drSucursal)
        drSucursal = dtSucursales.NewRow
        drSucursal("Codigo") = "007"
        drSucursal("Descripcion") = "Sucursal 7"
        dtSucursales.Rows.Add(drSucursal)
        drSucursal = dtSucursales.NewRow
        drSucursal("Codigo") = "008"
        drSucursal("Descripcion") = "Sucursal 8"
        dtSucursales.Rows.Add(drSucursal)

        txtsucursal.DataSource = dtSucursales
        txtsucursal.ValueMember = "Codigo"
        txtsucursal.DisplayMember = "Descripcion"

    End Sub
    ''' <summary>
    ''' Records whether the user was active when loaded for editing, so reactivating a formerly
    ''' inactive user can fetch a fresh terminal number.
    ''' </summary>
    Dim seEncuentraActivo As Boolean = False
    ''' <summary>
    ''' Prepares the form to edit an existing user. Every combo is filled before any SelectedValue
    ''' is assigned, because a value can only be selected once its row exists. The caller must
    ''' invoke this before the form loads, so the Load handler sees frmEditar as True and does not
    ''' rebind the combos, which would discard these selections.
    ''' </summary>
    Sub CargarEditar(ByVal CodRol As String,
                     ByVal cedula As String,
                     ByVal nombre As String,
                     ByVal apellidos As String,
                     ByVal email As String,
                     ByVal tel1 As String,
                     ByVal sucursal As String,
                     ByVal nro_terminal As String,
                     ByVal nom_localizacion As String,
                     ByVal Activo As String,
                     ByVal pNombreImpresora As String,
                     ByVal pTipoPapel As String,
                     ByVal pCortaPapel As String, ByVal protocolo As String, ByVal portname As String, ByVal baudrate As String, ByVal parity As String, ByVal stopbits As String,
                     ByVal modo_conexion As String)

        Dim wbFentabex As FentabexToolsServiceClient
        wbFentabex = FentabexToolsServiceClientInstance.Instancia

        CargarComboRoles(id_cliente_ws)
        CargarComboUbicaciones()
        CargarSucursales()
        CargarComboModoConexion()
        Utils.CargarComboTipoPapel(Me.cboPapel)
        Utils.CargarComboProtocolosbalanza(Me.cbl_Protocolosbalanza)
        Utils.CargarComboCOMPortName(Me.cbl_COMPortName)
        Utils.CargarComboBaudRate(Me.cbl_baudrate)
        Utils.CargarComboParity(Me.cbl_Parity)
        Utils.CargarComboStopBit(Me.cbl_StopBit)

        cmbModoConexion.SelectedValue = modo_conexion
        CBRolsistema.SelectedValue = CodRol
        txtcedula.Text = cedula
        ' The cédula identifies the user being edited, so it is locked against changes.
        txtcedula.Enabled = False
        txtNomProve.Text = nombre
        txtAPELLIDO.Text = apellidos
        txtTel1.Text = tel1
        txtemail.Text = email
        ' Assigning SelectedValue in code does not raise SelectionChangeCommitted, so the stored
        ' terminal number below is not replaced by a newly fetched one.
        txtsucursal.SelectedValue = sucursal
        txtterminal.Text = nro_terminal
        CBUbicacLocaliza.SelectedValue = nom_localizacion
        ' Only the string "1" counts as active; any other value, including "0" or empty, gives
        ' False.
        seEncuentraActivo = IIf(Activo = "1", True, False)
        ' The string is converted to a CheckState number: "1" gives Checked and "0" gives
        ' Unchecked. Any CheckedChanged raised here does nothing, because frmEditar is still False
        ' until the last line.
        CBIndActivo.CheckState = Activo.ToString
        txtNombreImpresora.Text = pNombreImpresora

        ' The service maps the stored paper type to a list position, used as an index instead of a
        ' value.
        Me.cboPapel.SelectedIndex = wbFentabex.RetornarIndiceTipoPapel(pTipoPapel)
        ' Stored cut paper flags use "S" for yes; any other value leaves the box unchecked.
        Me.chbCortarPapel.Checked = IIf(pCortaPapel = "S", True, False)

        Me.cbl_Protocolosbalanza.SelectedValue = protocolo
        Me.cbl_COMPortName.SelectedValue = portname
        Me.cbl_baudrate.SelectedValue = baudrate
        Me.cbl_Parity.SelectedValue = parity
        Me.cbl_StopBit.SelectedValue = stopbits

        ' Set last so handlers fired while the fields are being filled still behave as for a new
        ' user.
        frmEditar = True
    End Sub


    ''' <summary>
    ''' Fills the connection mode list with three fixed entries, bound by Modo as value; new users
    ''' get the first one, ESTANDAR, from the Load handler.
    ''' </summary>
    Private Sub CargarComboModoConexion()

        Dim dtg As New DataTable("Tabla")
        ''Crear columnas
        dtg.Columns.Add("Modo")
        dtg.Columns.Add("Descripcion")

        ''Crear Registros
        Dim dr As DataRow


        dr = dtg.NewRow
        dr("Modo") = "ESTANDAR"
        dr("Descripcion") = "MODO ESTANDAR"
        dtg.Rows.Add(dr)

        dr = dtg.NewRow
        dr("Modo") = "SINCONEXION"
        dr("Descripcion") = "MODO SIN CONEXIÓN"
        dtg.Rows.Add(dr)

        dr = dtg.NewRow
        dr("Modo") = "CONEXIONLENTA"
        dr("Descripcion") = "MODO CONEXIÓN LENTA"
        dtg.Rows.Add(dr)

        cmbModoConexion.DataSource = dtg
        cmbModoConexion.ValueMember = "Modo"
        cmbModoConexion.DisplayMember = "Descripcion"


    End Sub


    ''' <summary>
    ''' Binds the roles returned by the service for the given client to the role combo, shown by
    ''' Nombre_rol with CodRol as value.
    ''' </summary>
    Private Sub CargarComboRoles(ByVal id_cliente_ws As Integer)

        Dim wbFentabex As FentabexToolsServiceClient
        wbFentabex = FentabexToolsServiceClientInstance.Instancia ''crea una nueva instancia del Servicio 
        Try
            Dim wbFentabexWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet

            ds = wbFentabexWS.SelectRolesSistema(id_cliente_ws)

            Me.CBRolsistema.DataSource = ds.Tables(0)
            Me.CBRolsistema.DisplayMember = "Nombre_rol"
            Me.CBRolsistema.ValueMember = "CodRol"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wbFentabex.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            wbFentabex.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()

            wbFentabex.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as CargarComboRoles, but for the client's locations, read from the
    ''' id_cliente_ws field instead of a parameter, with "codigo" as value.
    ''' </summary>
    Private Sub CargarComboUbicaciones()

        Dim wbFentabex As FentabexToolsServiceClient
        wbFentabex = FentabexToolsServiceClientInstance.Instancia ''crea una nueva instancia del Servicio 
        Try
            Dim wbFentabexWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet

            ds = wbFentabexWS.SelectUbicacionesClienteWS(id_cliente_ws)

            Me.CBUbicacLocaliza.DataSource = ds.Tables(0)
            Me.CBUbicacLocaliza.DisplayMember = "Localización"
            Me.CBUbicacLocaliza.ValueMember = "codigo"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wbFentabex.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            wbFentabex.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()

            wbFentabex.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Returns to the users list by opening a new list form and hiding this one, which stays in
    ''' memory.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Dim frm As New frmVerUsuarios
        frm.Show()
        Me.Hide()

    End Sub

    ''' <summary>
    ''' Clears the personal and placement fields after a failed registry lookup but keeps the typed
    ''' cédula. Setting the checkbox to True can raise CheckedChanged, which only acts when editing
    ''' a formerly inactive user.
    ''' </summary>
    Private Sub limpiarCliente()
        txtNomProve.Text = ""
        txtAPELLIDO.Text = ""
        txtTel1.Text = ""
        txtemail.Text = ""
        txtcontraseña.Text = ""
        txtconfirmarContraseña.Text = ""
        txtsucursal.Text = ""
        txtterminal.Text = ""
        CBUbicacLocaliza.SelectedValue = ""
        CBIndActivo.Checked = True


    End Sub

    ''' <summary>
    ''' Looks up the typed cédula in the registry through the service, with 0 as the first argument.
    ''' An empty result clears the form so data can be typed by hand; otherwise only the name and
    ''' surnames are filled and focus moves on to the phone box.
    ''' </summary>
    Private Sub traerClientesPadron()

        Dim wbFentabex As FentabexToolsServiceClient
        wbFentabex = FentabexToolsServiceClientInstance.Instancia ''crea una nueva instancia del Servicio 
        Try
            Dim wbFentabexWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            Dim cedulaJuri As String = ""
            cedulaJuri = Me.txtcedula.Text

            ds = wbFentabexWS.CargarClientesPADRON(0, cedulaJuri.ToString)

            If ds.Tables(0).Rows.Count = 0 Then
                MsgBox("Información del cliente no dispobible, Complete los datos de forma manual")
                limpiarCliente()

                txtNomProve.Focus()
            Else
                Me.txtNomProve.Text = ds.Tables(0).Rows(0)("nom_nombre").ToString
                ' The surname is first and second surname joined by a space; for example "Mora"
                ' and "Soto" give "Mora Soto", and an empty second surname leaves a trailing
                ' space.
                Me.txtAPELLIDO.Text = ds.Tables(0).Rows(0)("nom_primer_apellido").ToString & " " & ds.Tables(0).Rows(0)("nom_segundo_apellido").ToString
                txtTel1.Focus()
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wbFentabex.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            wbFentabex.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()

            wbFentabex.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Saves the user. Nothing is sent unless ValidarCampos passes. After the service accepts the
    ''' data, the printer settings are copied to VariablesLocales so this workstation uses them at
    ''' once, and device configuration is reloaded.
    ''' </summary>
    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click

        Dim wbFentabex As FentabexToolsServiceClient
        wbFentabex = FentabexToolsServiceClientInstance.Instancia ''crea una nueva instancia del Servicio 
        Try

            ValidarCampos()

            ' The colon places both statements inside the single-line If, so the message and the
            ' exit happen only on failed validation.
            If validacionPro = False Then MsgBox(RspuestaValidacionPro) : Exit Sub

            ' Cut paper is sent as "1" or "0", and the active state goes as the checkbox
            ' CheckState value. A False result shows an error and closes the form.
            If wbFentabex.ProcesoUsuariosSis(id_cliente_ws,
                                         CBRolsistema.SelectedValue,
                                         txtcedula.Text,
                                         txtNomProve.Text,
                                         txtAPELLIDO.Text,
                                         txtemail.Text,
                                         txtTel1.Text,
                                         txtcontraseña.Text,
                                         txtsucursal.SelectedValue,
                                         txtterminal.Text,
                                         CBUbicacLocaliza.SelectedValue,
                                         txtNombreImpresora.Text,
                                         cboPapel.SelectedValue,
                                         IIf(chbCortarPapel.Checked = True, "1", "0"),
                                         cbl_Protocolosbalanza.SelectedValue,
                                         cbl_COMPortName.SelectedValue,
                                         cbl_baudrate.SelectedValue,
                                         cbl_Parity.SelectedValue,
                                         cbl_StopBit.SelectedValue,
                                         cmbModoConexion.SelectedValue,
                                         CBIndActivo.CheckState,
                                         Usuario, ZonaHoraria) = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
                Exit Sub
            End If

            VariablesLocales.NombreImpresora = txtNombreImpresora.Text
            ' The paper size is taken from the combo's position through the service, the reverse
            ' of the mapping used in CargarEditar.
            VariablesLocales.TamanoPapel = wbFentabex.RetornarTipoPapel(cboPapel.SelectedIndex)
            ' Stored locally as "S" or "N", unlike the "1"/"0" sent to the service above.
            VariablesLocales.CortaPapel = IIf(chbCortarPapel.Checked = True, "S", "N")

            ' Locks the cédula after a successful save, so later saves from this form refer to the
            ' same user.
            txtcedula.Enabled = False

            Utils.obtnerConfiguracionDispositivosUsuariosFentabex()


            MsgBox("MENSAJE: Usuario Procesado Exitosamente")


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wbFentabex.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            wbFentabex.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()

            wbFentabex.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Filters phone input to digits, one dot and at most two digits after the dot; backspace (code
    ''' 8) is always allowed. The scan counts characters from the dot onward: for "12.5" the count
    ''' reaches 2 only after the loop, so one more digit is accepted, but for "12.56" the third
    ''' character from the dot finds the count at 2 and rejects the key.
    ''' </summary>
    Private Sub txtTel1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTel1.KeyPress
        If Convert.ToInt16(e.KeyChar) = 8 Then
            e.Handled = False
        Else
            Dim puntoExiste As Boolean = False
            Dim NumDecimales As Integer = 0
            For i As Integer = 0 To txtTel1.Text.Length - 1
                If txtTel1.Text.Chars(i) = "." Then puntoExiste = True
                If puntoExiste = True Then
                    If NumDecimales >= 2 Then e.Handled = True : Exit Sub
                    NumDecimales += 1
                End If
            Next

            ' Codes 48 to 57 are the digits 0 to 9; code 46 is the dot, accepted only when the
            ' text has none yet.
            If Convert.ToInt16(e.KeyChar) >= 48 Then
                If Convert.ToInt16(e.KeyChar) <= 57 Then
                    e.Handled = False
                Else
                    e.Handled = True
                End If
            ElseIf Convert.ToInt16(e.KeyChar) = 46 Then
                If puntoExiste = True Then
                    e.Handled = True
                Else
                    e.Handled = False
                End If
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shares the save logic with the menu item, so both paths validate and save the same way.
    ''' </summary>
    Private Sub btn_registro_Click(sender As Object, e As EventArgs) Handles btn_registro.Click
        ProcesarToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub txtcedula_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcedula.KeyPress
        ' Enter arrives as character 13, the same value as Keys.Enter, and starts the registry
        ' lookup.
        If Asc(e.KeyChar) = Keys.Enter Then
            traerClientesPadron()
        End If
    End Sub

    ''' <summary>
    ''' Answering Yes cancels validation and keeps focus in the email box; answering No lets focus
    ''' leave with the invalid address, and saving only checks that the email is not empty.
    ''' </summary>
    Private Sub txtemail_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtemail.Validating
        If EmailAddressCheck(txtemail.Text) = False Then
            Dim result As DialogResult = MessageBox.Show("El email no es valido. Por favor ingrese un email valido, desea corregirlo?", "Email con formato incorrecto", MessageBoxButtons.YesNo, MessageBoxIcon.Error)

            If result = DialogResult.Yes Then
                e.Cancel = True
            End If

        End If
    End Sub
    ''' <summary>
    ''' For a new user, fills every combo and selects the first connection mode; in edit mode
    ''' CargarEditar has already filled them.
    ''' </summary>
    Private Sub frmUsuariosES_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim wbFentabex As FentabexToolsServiceClient
        wbFentabex = FentabexToolsServiceClientInstance.Instancia ''crea una nueva instancia del Servicio 

        ' Splits the printer label over two lines with the platform's newline.
        Me.lblNombre.Text = "* Nombre exacto como aparece en el  " & Environment.NewLine & "  panel de control:"

        If frmEditar = False Then
            CargarComboRoles(id_cliente_ws)
            CargarComboUbicaciones()
            CargarSucursales()
            Utils.CargarComboTipoPapel(Me.cboPapel)
            CargarComboModoConexion()
            cmbModoConexion.SelectedIndex = 0

            Utils.CargarComboProtocolosbalanza(Me.cbl_Protocolosbalanza)
            Utils.CargarComboCOMPortName(Me.cbl_COMPortName)
            Utils.CargarComboBaudRate(Me.cbl_baudrate)
            Utils.CargarComboParity(Me.cbl_Parity)
            Utils.CargarComboStopBit(Me.cbl_StopBit)
        End If

    End Sub
    ''' <summary>
    ''' Asks the service for the next terminal number of the selected branch and writes the first
    ''' row's "nextnumero" value into the terminal box.
    ''' </summary>
    Private Sub traerSucursaldisponible()
        Dim wbFentabex As FentabexToolsServiceClient
        wbFentabex = FentabexToolsServiceClientInstance.Instancia ''crea una nueva instancia del Servicio 
        Try
            Dim wbFentabexWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet

            ds = wbFentabexWS.traerSucursaldisponible(id_cliente_ws, txtsucursal.SelectedValue)
            txtterminal.Text = ds.Tables(0).Rows(0)("nextnumero").ToString

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wbFentabex.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            wbFentabex.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()

            wbFentabex.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Raised only by user selection, not when SelectedValue is assigned in code, so loading a user
    ''' keeps its stored terminal.
    ''' </summary>
    Private Sub txtsucursal_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtsucursal.SelectionChangeCommitted
        traerSucursaldisponible()
    End Sub

    ''' <summary>
    ''' Keeps spaces out of the cédula by suppressing the space key before it is typed.
    ''' </summary>
    Private Sub txtcedula_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Removes any spaces that still reach the cédula, such as pasted ones, when focus leaves the
    ''' box.
    ''' </summary>
    Private Sub txtcedula_Leave(sender As Object, e As EventArgs)
        Dim x As String = txtcedula.Text
        txtcedula.Text = x.Replace(" ", "")
    End Sub

    Private Sub cmbModoConexion_MouseHover(sender As Object, e As EventArgs) Handles cmbModoConexion.MouseHover
    End Sub

    ''' <summary>
    ''' Creates the local database through the local service class and shows the message it returns;
    ''' only service faults are caught here.
    ''' </summary>
    Private Sub BTN_RESET_LOCAL_Click(sender As Object, e As EventArgs) Handles BTN_RESET_LOCAL.Click
        Try
            Dim miConexionLocal As New FentabexToolsServiceLocal
            Dim respuestaIniciaLocalDB As String = miConexionLocal.inicarLocalDB()
            MsgBox("MENSAJE: " & respuestaIniciaLocalDB)
        Catch exw As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : Problema con base datos local, llame a soporte faltan componentes en su maquina local para el correcto uso")
        End Try
    End Sub

    ''' <summary>
    ''' Fetches a new terminal number only when the box becomes checked in edit mode for a user
    ''' loaded as inactive; new users and users already active keep their terminal.
    ''' </summary>
    Private Sub CBIndActivo_CheckedChanged(sender As Object, e As EventArgs) Handles CBIndActivo.CheckedChanged
        If CBIndActivo.Checked = True Then
            If (seEncuentraActivo = False And frmEditar = True) = True Then

                traerSucursaldisponible()

            End If
        End If
    End Sub
End Class
