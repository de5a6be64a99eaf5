''' <summary>
''' Collects a customer's tax-exemption data (type, authorization code, institution, percentage and
''' issue date), checks it locally and, when online, validates it with the remote service, then
''' exposes the outcome through public fields. The caller sets cedula before showing the form. The
''' load handler shows the ID and fills the type combo from the shared local tables. Processing
''' copies the controls into the fields, and exoneracionImpuestoActivo records the result for the
''' caller to read after the form closes. In offline mode the service call is skipped and a success
''' status is built locally.
''' </summary>
Public Class frmExoneracionFacturaLocal

    Public frmEditar As Boolean = False

    Public cedula As String
    ''' <summary>
    ''' Stays False unless processing ends with status "1" or "2".
    ''' </summary>
    Public exoneracionImpuestoActivo As Boolean = False
    Public codigoTipoExoneracion As String = String.Empty
    Public codigoAutorizacionExoneracion As String = String.Empty
    Public nombreInstitucionExoneracion As String = String.Empty
    Public porcentajeExoneracion As Integer = 0
    Public fechaEmisionExoneracion As String = String.Empty

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim frm = New frmCategorias
        frm.Show()
        Me.Hide()

    End Sub

    Private Sub CargarComboTiposExoneraciones()

        Try
            ' Rows come from the first table of the shared dataset, and SelectedValue later yields
            ' the codigo column.
            ddlTipoExoneracion.DataSource = VariablesLocales.TiposExoneraciones.Tables(0)
            ddlTipoExoneracion.DisplayMember = "descripcion"
            ddlTipoExoneracion.ValueMember = "codigo"
        Catch x As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
        Catch communyEx As ServiceModel.FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
        Catch ex As ServiceModel.CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
        End Try

    End Sub

    Private Sub FrmExoneracionFactura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblCedulaCliente.Text = cedula

        CargarComboTiposExoneraciones()
    End Sub

    Private Sub txtPorcentaje_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPorcentaje.KeyPress
        ' Only digits and control keys such as backspace get through, so typed text stays a
        ' non-negative integer.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnProcesarExoneracion_Click(sender As Object, e As EventArgs) Handles btnProcesarExoneracion.Click

        Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' An empty string means every check passed.
        Dim inputValidos As String = validarCampos()
        If (inputValidos <> "") Then
            MessageBox.Show(inputValidos, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        codigoTipoExoneracion = ddlTipoExoneracion.SelectedValue
        codigoAutorizacionExoneracion = txtCodigo.Text.ToUpper().ToString()
        nombreInstitucionExoneracion = txtNomInstitucion.Text
        ' The text converts implicitly to Integer; validation has already required a parsed value
        ' from 1 to 13.
        porcentajeExoneracion = txtPorcentaje.Text
        ' Sortable "s" format with the time part zeroed by .Date.
        fechaEmisionExoneracion = dtpFechaEmision.Value.Date.ToString("s")

        Dim dict As New Dictionary(Of String, String)
        ' Offline mode builds a status "1" result, so the Select below treats the exemption as
        ' accepted without any remote check.
        If VariablesLocales.ModoConexion = "SINCONEXION" Then
            dict.Add("status", "1")
            dict.Add("mensaje", "Exoneración activada correctamente, recuerde que los datos sin conexión no han sido validados con Hacienda.")
        Else
            Try
                ' The service result must carry the keys "status" and "mensaje", which the Select
                ' below reads.
                dict = cliente.ValidarExoneracion(cedula, codigoAutorizacionExoneracion)
            Catch x As TimeoutException
                MsgBox("Problema con el tiempo de espera de la conexión.", MsgBoxStyle.OkOnly, "Error en Validación")
                Exit Sub
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Problema de comunicación con el servicio.", MsgBoxStyle.OkOnly, "Error en Validación")
                Exit Sub
            End Try
        End If

        ' "0" rejects, "1" accepts, and "2" shows an error yet still marks the exemption active.
        ' Any other status leaves the flag unchanged. The form closes in every case reached here.
        Select Case dict("status").ToString()
            Case "0"
                MsgBox(dict("mensaje"), MsgBoxStyle.OkOnly, "Exoneracion No Válida")
                exoneracionImpuestoActivo = False
            Case "1"

                exoneracionImpuestoActivo = True
                fechaEmisionExoneracion = dtpFechaEmision.Value.Date.ToString("s")
                nombreInstitucionExoneracion = txtNomInstitucion.Text
                codigoTipoExoneracion = ddlTipoExoneracion.SelectedValue

                ddlTipoExoneracion.SelectedValue = codigoTipoExoneracion
                txtNomInstitucion.Text = nombreInstitucionExoneracion

                If VariablesLocales.ModoConexion = "SINCONEXION" Then
                    MsgBox(dict("mensaje"), MsgBoxStyle.OkOnly, "Activación Correcta")
                Else
                    MsgBox(dict("mensaje"), MsgBoxStyle.OkOnly, "Validación Correcta")
                End If
            Case "2"
                MsgBox(dict("mensaje"), MsgBoxStyle.OkOnly, "Error en Validación")
                exoneracionImpuestoActivo = True
        End Select

        Me.Close()

    End Sub

    ''' <summary>
    ''' Each failing check overwrites message, so only the last failing rule is returned. For
    ''' example, an empty code plus a future date returns the date message.
    ''' </summary>
    Private Function validarCampos() As String

        '1. No se  permite codigo vacio
        '2. No se permite nombre de institucion vacio
        '3. El porcentaje de exoneracion debe estar entre 1% y 13%
        '4. La fecha de emision no puede ser mayor a la fecha actual

        Dim message As String = ""

        If (txtCodigo.Text = String.Empty) Then
            message = "Debe ingresar el Nº o Código de Autorización"
        End If

        If (txtNomInstitucion.Text = String.Empty) Then
            message = "Debe ingresar el Nombre de la Institución"
        End If

        If (txtPorcentaje.Text = String.Empty) Then
            message = "Debe ingresar porcentaje de exoneración"
        End If

        Dim cant As Integer = 0
        If (txtPorcentaje.Text <> "") Then
            Integer.TryParse(txtPorcentaje.Text, cant)
        End If
        ' An empty or unparseable percentage leaves cant at 0, so this check also fires then and
        ' replaces the message set above. For example, "20" fails because 20 > 13.
        If (cant > 13 Or cant < 1) Then
            message = "El porcentaje de exoneración debe ser entre 1% y 13%"
        End If

        If dtpFechaEmision.Value.Date > Date.Now.Date Then
            message = "La fecha de emision no puede ser mayor a la fecha actual."
        End If

        Return message
    End Function

    ''' <summary>
    ''' Runs after each keystroke and warns above 100. The text is left as typed, so the 13 limit in
    ''' validarCampos still applies at submit.
    ''' </summary>
    Private Sub txtPorcentaje_KeyUp(sender As Object, e As KeyEventArgs) Handles txtPorcentaje.KeyUp
        Dim cant As Integer = 0
        If (txtPorcentaje.Text <> "") Then
            Integer.TryParse(txtPorcentaje.Text, cant)
        End If

        If (cant > 100) Then
            e.Handled = True
            MessageBox.Show("El porcentaje no puede ser mayor al 100%", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Closing here leaves every public field as it was, so exoneracionImpuestoActivo keeps its
        ' prior value.
        Me.Close()
    End Sub
End Class
