' Maintains a company's client record on this form through a web service client: it validates the
' general data and tax-authority credentials, saves the client, and then adds emails and phones
' and reloads each grid from the service. The flow is ordered: btnprocesarGeneral must succeed
' first, because only then are the contact tabs enabled and the identification type and number
' locked, and every later save or load is keyed on those two controls plus
' VariablesLocales.id_cliente_ws. Validators report through form fields (flags and message text)
' that the click handlers read right after calling them. Every service call shares the same
' timeout, fault and communication handling, which hides the form and aborts the client.
Imports System.Data.SqlClient
Imports System.Management
Imports System.Runtime.CompilerServices
Imports System.ServiceModel
Imports System.Text
Partial Public Class frmParametrosEmpresa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the credentials can be used. Every missing item appends its own line to
    ''' vRespuestaValidacionHacienda, so the caller can show them all at once.
    ''' </summary>
    Private Function ValidarCamposHacienda() As Boolean

        Dim flInvalido As Boolean = False
        ' A new builder on each call keeps messages from an earlier validation from piling up.
        vRespuestaValidacionHacienda = New StringBuilder

        vRespuestaValidacionHacienda.AppendLine("Se identificaron los siguientes inconvenientes:")
        vRespuestaValidacionHacienda.AppendLine()

        If Trim(txtUsuario.Text = String.Empty) Then
            vRespuestaValidacionHacienda.AppendLine("Debe indicar el usuario generado en el ATV")
            flInvalido = True
        End If
        If Trim(txtContrasenia.Text = String.Empty) Then
            vRespuestaValidacionHacienda.AppendLine("Debe indicar la contraseña generada en el ATV.")
            flInvalido = True
        End If
        If Trim(txtPin.Text = String.Empty) Then
            vRespuestaValidacionHacienda.AppendLine("Debe indicar el pin del certificado generada en el ATV.")
            flInvalido = True
        End If
        If Trim(vRutaCertificado = String.Empty) Then
            vRespuestaValidacionHacienda.AppendLine("Debe cargar el certificado generada en el ATV.")
            flInvalido = True
        End If

        ' When the simplified-without-tax-authority option is checked, the result is forced to
        ' valid, yet the messages built above stay in vRespuestaValidacionHacienda.
        If checkSimplificadoSinHacienda.Checked = True Then
            flInvalido = False
        End If

        If flInvalido = True Then
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Saves the client's general data and, on success, unlocks the remaining tabs; a False from
    ''' the service closes the form instead.
    ''' </summary>
    Private Sub btnprocesarGeneral_Click(sender As Object, e As EventArgs) Handles btnprocesarGeneral.Click

        Dim wssServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim svcservicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' The outcome is then read from vValidacion and the text to show from
            ' vRespuestaValidacion.
            ValidarCampos()

            If vValidacion = False Then
                MsgBox(vRespuestaValidacion.ToString)
            Else

                Dim nombreAComercial As String

                ' Falls back to the legal name when no trade name is typed, so the service always
                ' receives a name: blank trade name with client "Ana Mora" sends "Ana Mora" twice.
                If txtnombreComercial.Text = String.Empty Then
                    nombreAComercial = txtNomCliente.Text
                Else
                    nombreAComercial = txtnombreComercial.Text
                End If

                If svcservicio.ProcesoClientesWS(VariablesLocales.id_cliente_ws, Me.drpTipoIdentifica.SelectedValue.ToString(), Me.txtNumIdentificacion.Text, Me.txtNomCliente.Text, nombreAComercial.ToString(), drpTipoCliente.SelectedValue.ToString(), drpTipoContribuyente.SelectedValue.ToString(), lblRutaLogo.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria) = False Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else

                    ' The contact tabs stay disabled until the client exists on the service, since
                    ' their records are saved under this client's key.
                    tabCorreos.Enabled = True
                    tabtelefono.Enabled = True
                    tbdirecciones.Enabled = True
                    tabActividades.Enabled = True
                    ' Locking the identification type and number keeps the key used by later email
                    ' and phone saves equal to the one just stored.
                    drpTipoIdentifica.Enabled = False
                    txtNumIdentificacion.Enabled = False
                    MsgBox("MENSAJE: Procesado Exitosamente")

                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            ' An aborted WCF client cannot be opened again, so the next call depends on Instancia
            ' handing out a usable client.
            wssServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wssServicio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Adds one email to the saved client, then clears the input and reloads the grid so the new
    ''' entry shows.
    ''' </summary>
    Private Sub btnProcesarCorreo_Click(sender As Object, e As EventArgs) Handles btnProcesarCorreo.Click

        Dim wssServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim svcservicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' An empty address is rejected here without calling the service; it reuses the general
            ' validation fields, overwriting whatever they held.
            If Trim(txtCorreo.Text = "") Then
                vValidacion = False
                vRespuestaValidacion = New StringBuilder
                vRespuestaValidacion.AppendLine("Se identificaron los siguientes inconvenientes:")
                vRespuestaValidacion.AppendLine("Debe digitar un correo para el cliente")
                MsgBox(vRespuestaValidacion.ToString)
            ElseIf svcservicio.ProcesoCorreos(VariablesLocales.id_cliente_ws, Me.drpTipoIdentifica.SelectedValue.ToString(), Me.txtNumIdentificacion.Text, Me.txtCorreo.Text, Me.ind_correoP.CheckState, "S", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria) = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else

                txtCorreo.Text = ""
                ind_correoP.Checked = False
                ' The reload uses the same key as the save, so the grid shows the list the service
                ' now holds for this client.
                CargarCorreosClientes(VariablesLocales.id_cliente_ws, Me.drpTipoIdentifica.SelectedValue.ToString(), Me.txtNumIdentificacion.Text, "S")


            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wssServicio.Abort()
        End Try


    End Sub

    ''' <summary>
    ''' Loads the client's emails and binds the first table of the returned DataSet to the grid; the
    ''' grid takes its columns from the table, so its column order follows the service.
    ''' </summary>
    Public Sub CargarCorreosClientes(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String)

        Dim wssServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim svcservicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet

            ds = svcservicio.SelectCorreosClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex)

            ' luego definimos un datasource con origen en este objeto DataSet para nuestro datagridview
            DGVCorreos.DataSource = ds.Tables(0)

            ' Styling is reapplied after every bind; rows alternate between the two shared colors
            ' in VariablesLocales.
            DGVCorreos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCorreos.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCorreos.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVCorreos.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wssServicio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Copies the double-clicked email back into the inputs so it can be edited and saved again.
    ''' </summary>
    Private Sub DGVCorreos_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCorreos.CellContentDoubleClick
        If DGVCorreos.RowCount <> 0 Then
            Dim index As Integer
            ' The row comes from the grid's current cell, which a double click on content has
            ' already moved to the clicked row.
            index = DGVCorreos.CurrentCell.RowIndex
            Dim selectedRow As DataGridViewRow
            selectedRow = DGVCorreos.Rows(index)
            ' Column 0 is taken as the address and column 1 as the principal flag, so the
            ' service's column order must stay email first, flag second.
            txtCorreo.Text = selectedRow.Cells(0).Value
            ind_correoP.CheckState = selectedRow.Cells(1).Value
        End If

    End Sub

    ''' <summary>
    ''' Checks the address format when focus leaves the box; answering Yes cancels the event,
    ''' keeping focus in the box, while No lets focus leave with the text unchanged.
    ''' </summary>
    Private Sub txtCorreo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtCorreo.Validating
        If Not VariablesLocales.EmailAddressCheck(Me.txtCorreo.Text) Then
            Dim result As DialogResult = MessageBox.Show("El email no es válido. Por favor ingrese un email válido, desea corregirlo?", "Email con formato incorrecto", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            If result = DialogResult.Yes Then
                e.Cancel = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Looks up the typed identification number in the public registry and fills in the client's
    ''' name when a match exists.
    ''' </summary>
    Private Sub traerClientesPadron()

        Dim wssServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim svcservicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet
            Dim nombreaplicacionT As String

            nombreaplicacionT = Me.txtNumIdentificacion.Text

            ' The first argument is fixed at 0; only the identification number varies per lookup.
            ds = svcservicio.CargarClientesPADRON(0, nombreaplicacionT.ToString)

            ' No match clears the name fields and sends focus to the identification type so the
            ' user can enter the data by hand.
            If ds.Tables(0).Rows.Count = 0 Then
                MsgBox("Información del cliente no dispobible, Complete los datos de forma manual")
                limpiarCliente()
                Me.drpTipoIdentifica.Focus()
                Return
            End If
            ' A registry hit sets the identification type to "01" before composing the name.
            Me.drpTipoIdentifica.SelectedValue = "01"
            ' The name joins first name, first surname and second surname with single spaces:
            ' "Ana", "Mora", "Vega" gives "Ana Mora Vega"; a blank second surname leaves a
            ' trailing space.
            Me.txtNomCliente.Text = ds.Tables(0).Rows(0).Item("nom_nombre").ToString + " " + ds.Tables(0).Rows(0).Item("nom_primer_apellido").ToString + " " + ds.Tables(0).Rows(0).Item("nom_segundo_apellido").ToString
            ' Focus moves on to the trade name, the next field the lookup does not fill.
            Me.txtnombreComercial.Focus()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wssServicio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Resets the fields the registry lookup fills, putting the identification type back to the
    ''' value "0".
    ''' </summary>
    Private Sub limpiarCliente()

        Me.drpTipoIdentifica.SelectedValue = "0"
        Me.txtNomCliente.Text = String.Empty
        Me.txtnombreComercial.Text = String.Empty

    End Sub

    Private Sub txtNumIdentificacion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumIdentificacion.KeyPress
        ' Enter has code 13 both as a character and as Keys.Enter, so only that key starts the
        ' registry lookup; other keys type normally.
        If Asc(e.KeyChar) = Keys.Enter Then

            traerClientesPadron()

        End If
    End Sub

    ''' <summary>
    ''' Each failing check overwrites the single message, so when several fail only the last one
    ''' shows: an empty number with no country selected reports "Seleccionar un Codigo Pais".
    ''' </summary>
    Private Sub ValidarCamposTelefono()
        validacionTelefono = True
        RspuestaValidacionTelefono = ""

        If Trim(Me.txtTelefono.Text = "") Then
            validacionTelefono = False
            RspuestaValidacionTelefono = "Seleccionar un numero de teléfono"
        End If

        ' The combos hold 0 as the "nothing chosen" value; the same value is written back after a
        ' successful save.
        If Trim(Me.drpTelefono.SelectedValue.ToString = 0) Then
            validacionTelefono = False
            RspuestaValidacionTelefono = "Seleccionar un Tipo de Teléfono"
        End If

        If Trim(Me.drpPaises.SelectedValue.ToString = 0) Then
            validacionTelefono = False
            RspuestaValidacionTelefono = "Seleccionar un Codigo Pais"
        End If

    End Sub

    ''' <summary>
    ''' Saves one phone for the client after the field checks, then resets the inputs and reloads
    ''' the phone grid.
    ''' </summary>
    Private Sub btnProcesarTelefonos_Click(sender As Object, e As EventArgs) Handles btnProcesarTelefonos.Click

        Dim wssServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim svcservicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ValidarCamposTelefono()

            If validacionTelefono = False Then
                MsgBox(RspuestaValidacionTelefono)
            Else
                ' Type and country go to the service as the combos' SelectedValue objects, and the
                ' principal flag as its CheckState value, as with emails.
                If svcservicio.Procesotelefonos(VariablesLocales.id_cliente_ws, Me.drpTipoIdentifica.SelectedValue.ToString(), Me.txtNumIdentificacion.Text, Me.drpTelefono.SelectedValue, Me.drpPaises.SelectedValue, Me.txtTelefono.Text, Me.ind_telPrincipal.CheckState, "S", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria) = False Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else

                    txtTelefono.Text = ""
                    ind_telPrincipal.Checked = False
                    ' Setting the combos back to 0 returns them to the unselected state that
                    ' ValidarCamposTelefono rejects, so the next phone needs fresh choices.
                    drpPaises.SelectedValue = 0
                    drpTelefono.SelectedValue = 0
                    CargartelefonosClientes(VariablesLocales.id_cliente_ws, Me.drpTipoIdentifica.SelectedValue.ToString(), Me.txtNumIdentificacion.Text, "S")


                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wssServicio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the client's phones and binds the first returned table, styled like the email grid.
    ''' </summary>
    Public Sub CargartelefonosClientes(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String)

        Dim wssServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim svcservicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet

            ds = svcservicio.SelecttelefonosClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex)

            ' luego definimos un datasource con origen en este objeto DataSet para nuestro datagridview
            DGVTelefonos.DataSource = ds.Tables(0)

            DGVTelefonos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVTelefonos.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVTelefonos.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVTelefonos.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wssServicio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Copies the double-clicked phone back into the inputs for editing.
    ''' </summary>
    Private Sub DGVTelefonos_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVTelefonos.CellContentDoubleClick

        If DGVTelefonos.RowCount <> 0 Then

            Dim index As Integer
            index = DGVTelefonos.CurrentCell.RowIndex
            Dim selectedRow As DataGridViewRow
            selectedRow = DGVTelefonos.Rows(index)

            ' Columns are read by position: 0 phone type, 1 country, 2 number, 3 principal flag;
            ' the service's column order must match.
            txtTelefono.Text = selectedRow.Cells(2).Value
            ind_telPrincipal.Checked = selectedRow.Cells(3).Value
            drpPaises.SelectedValue = selectedRow.Cells(1).Value
            drpTelefono.SelectedValue = selectedRow.Cells(0).Value

        End If

    End Sub


    ''' <summary>
    ''' Works like the phone validation: the flag drops to False on any failure and the message is
    ''' overwritten, so the province check, run last, wins when several fields are missing.
    ''' </summary>
    Private Sub ValidarCamposDirecciones()
        validacionDirecciones = True
        RspuestaValidacionTelefono = ""

        If Trim(Me.txtsennas.Text = "") Then
            validacionDirecciones = False
            RspuestaValidacionDirecciones = "Seleccionar señas para la dirección"
        End If

        If Trim(Me.drpBarrios.SelectedValue.ToString = 0) Then
            validacionDirecciones = False
            RspuestaValidacionDirecciones = "Seleccionar un Barrio"
        End If

        If Trim(Me.drpDistritos.SelectedValue.ToString = 0) Then
            validacionDirecciones = False
            RspuestaValidacionDirecciones = "Seleccionar un Distrito"
        End If

        If Trim(Me.drpCanton.SelectedValue.ToString = 0) Then
            validacionDirecciones = False
            RspuestaValidacionDirecciones = "Seleccionar un Cantón"
        End If

        If Trim(Me.drpProvincias.SelectedValue.ToString = 0) Then
            validacionDirecciones = False
            RspuestaValidacionDirecciones = "Seleccionar una Provincia"
        End If

    End Sub

    ''' <summary>
    ''' Loads the client's addresses into their grid; unlike the email and phone loaders it always
    ''' sends "S" rather than taking that flag as a parameter.
    ''' </summary>
    Public Sub CargarDireccionesClientes(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String)

        Dim wssServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim svcservicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet

            ds = svcservicio.SelectDireccionesClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, "S")

            ' luego definimos un datasource con origen en este objeto DataSet para nuestro datagridview
            DGVDirecciones.DataSource = ds.Tables(0)

            DGVDirecciones.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVDirecciones.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVDirecciones.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVDirecciones.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            wssServicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wssServicio.Abort()
        End Try

    End Sub


End Class
