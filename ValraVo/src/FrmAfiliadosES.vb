' Provides a form for creating or editing an affiliate record through the
' FentabexToolsServiceClient web service. CargarEditar fills the fields and sets frmEditar before
' the form loads. The Load handler then locks the code box and skips reloading the
' identification-type combo; for a new record, Load fills the combo itself. Pressing Enter in the
' identification number box looks the person up through CargarClientesPADRON and fills in the
' name. Saving runs ValidarCampos, parses the days and sends every field to ProcesoAfiliados,
' while vLimiteAnterior holds the credit-limit baseline that is checked when the limit box loses
' focus.
Imports ValraVo.WSwolkPV.FentabexToolsServiceClient
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Imports System.Data

Public Class frmAfiliadosES
    ''' <summary>
    ''' Set only by CargarEditar; Load reads it to tell edit mode from a new record.
    ''' </summary>
    Dim frmEditar As Boolean = False
    ''' <summary>
    ''' Result and message of the latest ValidarCampos run, both read by the save handler.
    ''' </summary>
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionTelefono As Boolean = True
    Dim RspuestaValidacionTelefono As String = ""
    Dim vCredito As Boolean = False
    Dim validacionDirecciones As Boolean = True
    Dim RspuestaValidacionDirecciones As String = ""
    ''' <summary>
    ''' Credit-limit baseline: it starts at CargarEditar's pLimite (0 for a new record), rises when
    ''' a higher limit is entered, and is what the limit box reverts to on bad input.
    ''' </summary>
    Dim vLimiteAnterior As Decimal

    ''' <summary>
    ''' Opens a new affiliate list form and hides this one rather than closing it.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
        Dim frmListado As New frmAfiliados
        frmListado.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Binds the first table from SelectTipoIdentificacion to the combo, showing
    ''' tipo_identificacion and keeping id_tipo_identificacion as the value that save sends and
    ''' CargarEditar selects.
    ''' </summary>
    Public Sub CargarComboTipoIdentificacion()

        ' Obtained outside the Try so the Catch blocks can abort it.
        Dim servicios As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsResult As DataSet = New DataSet
            dsResult = cliente.SelectTipoIdentificacion()
            drpTipoIdentifica.DataSource = dsResult.Tables(0)
            drpTipoIdentifica.DisplayMember = "tipo_identificacion"
            drpTipoIdentifica.ValueMember = "id_tipo_identificacion"

        Catch ex As TimeoutException
            ' Each service failure hides the form and aborts the client; FaultException is caught
            ' ahead of CommunicationException, from which it derives, so each case keeps its own
            ' message.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicios.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicios.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicios.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' In edit mode CargarEditar has already loaded the combo, so only a new record loads it here,
    ''' and an existing record's code cannot be changed.
    ''' </summary>
    Private Sub frmVerClientesES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If frmEditar = True Then
            txtCodigo.Enabled = False

        Else
            CargarComboTipoIdentificacion()
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and each failure overwrites the message, so with both code and name
    ''' empty the user sees only the name message.
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""

        If Trim(txtCodigo.Text = "") Then
            validacion = False
            RspuestaValidacion = "Debe digitar el código de afiliado."
        End If

        If Trim(txtNomCliente.Text.ToString = "") Then
            validacion = False
            RspuestaValidacion = "Debe digitar el nombre del afiliado."
        End If
    End Sub

    Private Sub traerClientesPadron()
        ' Obtained outside the Try so the Catch blocks can abort it.
        Dim d As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim servicios As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dsResult As DataSet = New DataSet
            Dim nid As String = txtNumIdentificacion.Text
            ' Looks the person up by the typed identification number; zero rows clear the form
            ' fields for manual entry.
            dsResult = servicios.CargarClientesPADRON(0, nid.ToString)

            If (dsResult.Tables(0).Rows.Count = 0) Then
                MsgBox("Información del cliente no dispobible, Complete los datos de forma manual")
                limpiarCliente()
                drpTipoIdentifica.Focus()
            Else
                ' On a hit the type is forced to "01" and the name joins first name and both
                ' surnames with spaces, e.g. parts A, B, C give "A B C".
                drpTipoIdentifica.SelectedValue = "01"
                '/Mostrar nombre de la persona al digitar su id /
                txtNomCliente.Text = dsResult.Tables(0).Rows(0).Item("nom_nombre").ToString & " " & dsResult.Tables(0).Rows(0).Item("nom_primer_apellido").ToString & " " & dsResult.Tables(0).Rows(0).Item("nom_segundo_apellido").ToString
                txtDireccion.Focus()
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            d.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            d.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            d.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Clears the looked-up fields but keeps the identification number so the user can finish the
    ''' record by hand.
    ''' </summary>
    Private Sub limpiarCliente()
        drpTipoIdentifica.SelectedValue = "0"
        txtNomCliente.Text = ""
        txtDireccion.Text = ""
        txtTeléfono.Text = ""
    End Sub


    Private Sub txtNumIdentificacion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumIdentificacion.KeyPress
        ' Character 13 is the Enter key, which triggers the lookup.
        If Asc(e.KeyChar) = 13 Then
            traerClientesPadron()
        End If
    End Sub

    Public Sub CargarEditar(pCodigo As String,
                            pNombre As String,
                            pDireccion As String,
                            pTipoId As String,
                            pId As String,
                            pTelefono As String,
                            pLimite As Decimal,
                            pDias As Short,
                            pSaldo As Decimal,
                            pActivo As String,
                            pCredito As String)

        ' Loading the combo first gives SelectedValue a bound list in which pTipoId can be
        ' matched.
        CargarComboTipoIdentificacion()

        txtCodigo.Text = pCodigo
        txtNomCliente.Text = pNombre
        txtDireccion.Text = pDireccion
        drpTipoIdentifica.SelectedValue = pTipoId.ToString
        txtNumIdentificacion.Text = pId
        txtTeléfono.Text = pTelefono
        ' N2 formatting in the current culture, e.g. 1500 becomes "1,500.00" in en-US.
        txtLimite.Text = (pLimite.ToString("N2"))
        txtDias.Text = pDias
        txtSaldo.Text = (pSaldo.ToString("N2"))

        ' A value other than SI or NO leaves the check box as it was.
        Select Case pActivo

            Case "SI"
                chkActivo.Checked = True
            Case "NO"
                chkActivo.Checked = False
        End Select

        ' Checking the box raises CheckedChanged, which enables the credit group; any value other
        ' than SI or NO leaves both the box and vCredito unchanged.
        Select Case pCredito

            Case "SI"
                chkCredito.Checked = True
                vCredito = True

            Case "NO"
                chkCredito.Checked = False
                vCredito = False
        End Select

        ' Sets the baseline that txtLimite_Leave compares new limits against.
        vLimiteAnterior = pLimite

        ' Must run before the form loads so the Load handler sees edit mode.
        frmEditar = True


    End Sub

    ''' <summary>
    ''' Unchecking disables the credit group and zeroes limit and days, so a save without credit
    ''' sends 0 for both.
    ''' </summary>
    Private Sub chkCredito_CheckedChanged(sender As Object, e As EventArgs) Handles chkCredito.CheckedChanged
        If chkCredito.Checked = True Then
            grbCredito.Enabled = True
        Else
            grbCredito.Enabled = False
            txtLimite.Text = 0
            txtDias.Text = 0
        End If
    End Sub


    Private Sub btnprocesarGeneral_Click_1(sender As Object, e As EventArgs) Handles btnprocesarGeneral.Click


        ' Obtained outside the Try so the Catch blocks can abort it.
        Dim d As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim vDias As Short
        Try
            ValidarCampos()

            If validacion = False Then
                MsgBox(RspuestaValidacion)

            ElseIf Not Short.TryParse(txtDias.Text, vDias) Then
                MsgBox("Debe digitar una cantidad de días válida.")

            Else
                'proceso de guardar afiliado
                If d.ProcesoAfiliados(id_cliente_ws, txtCodigo.Text, txtNomCliente.Text, txtDireccion.Text,
                                  drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text, txtTeléfono.Text,
                                  chkCredito.CheckState, CDec(txtLimite.Text), vDias, CDec(txtSaldo.Text),
                                  chkActivo.CheckState, Usuario, ZonaHoraria) = False Then
                    ' A False result from the service closes the form, dropping the entries.
                    MsgBox("ERROR: Favor comunicarse con el área de tecnología.")
                    Me.Close()
                Else
                    ' After a successful save, the identification type and number can no longer be
                    ' edited in this form.
                    drpTipoIdentifica.Enabled = False
                    txtNumIdentificacion.Enabled = False
                    MsgBox("MENSAJE: Procesado Exitosamente")
                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            d.Abort()

            'manejar la excepcion de error que hay en el lado del servidor cuando se desconecta el internet
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            Me.Hide()
            d.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            d.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Accepts any increase as the new baseline, but rejects a decrease that falls below the
    ''' current balance.
    ''' </summary>
    Private Sub txtLimite_Leave(sender As Object, e As EventArgs) Handles txtLimite.Leave
        Dim vlimiteActual As Decimal
        ' Unparseable text reverts to the baseline with two decimals.
        If Not Decimal.TryParse(txtLimite.Text, vlimiteActual) Then
            txtLimite.Text = FormatNumber(vLimiteAnterior, 2)
            Exit Sub
        End If
        Dim vdiferencia As Decimal = vlimiteActual - vLimiteAnterior
        ' Reads the balance as displayed, which CargarEditar wrote in N2 format.
        Dim vSaldoActual As Decimal = Convert.ToDecimal(txtSaldo.Text)


        ' Reformats the typed value with two decimals, e.g. 2500 shows as 2,500.00 in en-US.
        txtLimite.Text = FormatNumber(txtLimite.Text, 2)

        ' E.g. with baseline 1,000.00 and balance 400.00: 1500 becomes the new baseline; 300 is
        ' below the balance, so the box reverts to 1,000.00; 600 is kept, but the baseline stays
        ' 1,000.00.
        If vlimiteActual > vLimiteAnterior Then

            vLimiteAnterior = vlimiteActual

        ElseIf vlimiteActual < vLimiteAnterior Then

            If vlimiteActual < vSaldoActual Then
                MessageBox.Show("El limite establecido no puede ser menor al saldo actual.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtLimite.Text = FormatNumber(vLimiteAnterior, 2)
            End If

        End If


    End Sub

    Private Sub txtDias_KeyPress(ByVal sender As Object,
                               ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                           Handles txtDias.KeyPress
        ' Only digits and control keys such as Backspace get through, so the days box holds no
        ' signs or decimals when it is read on save.
        e.Handled = (Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar))
    End Sub

End Class
