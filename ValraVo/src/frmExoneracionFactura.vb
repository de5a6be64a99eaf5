''' <summary>
''' Collects a tax exemption for an invoice customer, checks it locally and against the remote
''' service, and leaves the result in public fields for the caller to read after the form closes.
''' The caller sets cedula before showing the form. Load displays cedula and fills the
''' exemption-type combo from the service. Processing validates the inputs, copies them into the
''' fields, and asks the service to check the authorization code for that cedula.
''' exoneracionImpuestoActivo becomes True only when the service answers status "1"; Cancel closes
''' without changing any field.
''' </summary>
Public Class frmExoneracionFactura


    Public frmEditar As Boolean = False
    Public cedula As String
    ''' <summary>
    ''' Set True only by a successful server validation; each failure path in processing resets it
    ''' to False.
    ''' </summary>
    Public exoneracionImpuestoActivo As Boolean = False


    Public codigoTipoExoneracion As String = String.Empty
    Public codigoAutorizacionExoneracion As String = String.Empty
    Public nombreInstitucionExoneracion As String = String.Empty
    ''' <summary>
    ''' Whole percent; validarCampos limits it to 1–13 before it is stored here.
    ''' </summary>
    Public porcentajeExoneracion As Integer = 0
    ''' <summary>
    ''' Holds the date in sortable "s" form (yyyy-MM-ddTHH:mm:ss) with the time part zeroed, or the
    ''' server's value after a valid check.
    ''' </summary>
    Public fechaEmisionExoneracion As String = String.Empty


    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim newFrmCategorias As New frmCategorias
        newFrmCategorias.Show()
        Me.Hide()
    End Sub

    Private Sub CargarComboTiposExoneraciones()
        Dim serviceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim service = FentabexToolsServiceClientInstance.Instancia
            Dim dsTiposExoneraciones As New DataSet
            dsTiposExoneraciones = service.SelectTiposExoneraciones()
            ' SelectedValue therefore yields the "codigo" column, which processing stores as
            ' codigoTipoExoneracion.
            ddlTipoExoneracion.DataSource = dsTiposExoneraciones.Tables(0)
            ddlTipoExoneracion.DisplayMember = "descripcion"
            ddlTipoExoneracion.ValueMember = "codigo"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' On a service failure the form hides and the shared client is aborted, leaving the
            ' combo unbound.
            Me.Hide()
            serviceClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            serviceClient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            serviceClient.Abort()
        End Try
    End Sub

    Private Sub FrmExoneracionFactura_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        lblCedulaCliente.Text = Me.cedula
        CargarComboTiposExoneraciones()
    End Sub

    Private Sub txtPorcentaje_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPorcentaje.KeyPress

        ' Control keys such as Backspace pass through; any other non-digit key is swallowed.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If


    End Sub
    Private Sub btnProcesarExoneracion_Click(sender As Object, e As EventArgs) Handles btnProcesarExoneracion.Click

        Dim serviceClient = FentabexToolsServiceClientInstance.Instancia

        ' An empty string means every check passed.
        Dim mensaje = validarCampos()

        If mensaje <> "" Then
            MessageBox.Show(mensaje, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End If

        codigoTipoExoneracion = CStr(ddlTipoExoneracion.SelectedValue)
        ' The code is upper-cased before it is stored and sent to the server.
        codigoAutorizacionExoneracion = txtCodigo.Text.ToUpper.ToString
        nombreInstitucionExoneracion = txtNomInstitucion.Text
        ' validarCampos has already required this text to parse to a value from 1 to 13.
        porcentajeExoneracion = CInt(txtPorcentaje.Text)
        fechaEmisionExoneracion = dtpFechaEmision.Value.Date.ToString("s")


        Dim response As Dictionary(Of String, String) = Nothing
        Try
            response = serviceClient.ValidarExoneracion(Me.cedula, codigoAutorizacionExoneracion)
        Catch ex As TimeoutException
            MsgBox("Problema con el TIEMPO de espera de la conexión. : timeProblem", , "Error en Validación")
            exoneracionImpuestoActivo = False
            serviceClient.Abort()
            Exit Sub
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Problema comunicación : commProblem", , "Error en Validación")
            exoneracionImpuestoActivo = False
            serviceClient.Abort()
            Exit Sub
        End Try

        ' Status "1" marks the exemption active, overwrites date, institution and type with the
        ' server's values, and refreshes the combo and text box to match. Status "0" or "2" shows
        ' the server message and leaves it inactive. Any other status leaves the flag unchanged.
        Select Case response.Item("status").ToString
            Case "0"
                MsgBox(response.Item("mensaje"), , "Exoneracion No Válida")
                exoneracionImpuestoActivo = False
            Case "1"
                exoneracionImpuestoActivo = True
                fechaEmisionExoneracion = response.Item("fechaEmision")
                nombreInstitucionExoneracion = response.Item("nombreInstitucion")
                codigoTipoExoneracion = response.Item("tipoDocumento")
                'alerta actualizar combo
                Me.ddlTipoExoneracion.SelectedValue = codigoTipoExoneracion
                Me.txtNomInstitucion.Text = nombreInstitucionExoneracion
                MsgBox(response.Item("mensaje"), , "Validación Correcta")
            Case "2"
                MsgBox(response.Item("mensaje"), , "Error en Validación")
                exoneracionImpuestoActivo = False
        End Select

        ' Runs after every status, so the caller reads the fields once the form has closed.
        Me.Close()
    End Sub

    Private Function validarCampos() As String
        ' Each failing check overwrites mensaje, so only the last failure is reported; for
        ' example, an empty code plus a future date reports only the date message.
        Dim mensaje As String = ""

        If txtCodigo.Text = String.Empty Then
            mensaje = "Debe ingresar el Nº o Código de Autorización"
        End If
        If txtNomInstitucion.Text = String.Empty Then
            mensaje = "Debe ingresar el Nombre de la Institución"
        End If
        If txtPorcentaje.Text = String.Empty Then
            mensaje = "Debe ingresar porcentaje de exoneración"
        End If
        Dim porcentaje As Integer = 0
        If txtPorcentaje.Text <> "" Then
            ' Text that does not parse, such as digits beyond Integer range, leaves porcentaje at
            ' 0, which the range check then rejects.
            Integer.TryParse(txtPorcentaje.Text, porcentaje)
        End If

        If porcentaje > 13 Or porcentaje < 1 Then
            mensaje = "El porcentaje de exoneración debe ser entre 1% y 13%"
        End If
        If dtpFechaEmision.Value.Date > DateTime.Now.Date Then
            mensaje = "La fecha de emision no puede ser mayor a la fecha actual."
        End If


        Return mensaje

    End Function

    Private Sub txtPorcentaje_KeyUp(sender As Object, e As KeyEventArgs) Handles txtPorcentaje.KeyUp
        Dim porcentaje As Integer = 0
        If txtPorcentaje.Text <> "" Then
            Integer.TryParse(txtPorcentaje.Text, porcentaje)
        End If

        ' This only warns; the text stays, and validarCampos later rejects anything above 13.
        If porcentaje > 100 Then
            e.Handled = True
            MessageBox.Show("El porcentaje no puede ser mayor al 100%", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Closing here leaves the public fields as they were.
        Me.Close()
    End Sub

End Class
