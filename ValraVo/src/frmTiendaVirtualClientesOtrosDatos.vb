''' <summary>
''' Edits one customer's contact and login data via its public fields: the caller sets them, Load
''' copies them into the text boxes, and Accept copies the boxes back and then hides the form
''' instead of closing it, so the caller can read the results.
''' </summary>
Public Class frmTiendaVirtualClientesOtrosDatos
    Public identificacion_cliente As String
    Public nombre As String
    Public apellido As String
    Public empresa As String
    Public email As String
    Public contrasena As String
    Public telefono As String
    Public pais As String
    Public codigo_postal As String
    Public direccion As String
    Public ciudad As String
    Public estado As String

    Private Sub AsignarValores()
        identificacion_cliente = identificacion_cliente
        lblIdentificacionCliente.Text = identificacion_cliente
        tbxNombre.Text = nombre
        tbxApellido.Text = apellido
        tbxEmpresa.Text = empresa
        tbxEmail.Text = email
        ' A customer who already has an email keeps it; the box is editable only when none was
        ' supplied.
        tbxEmail.Enabled = (email = "")
        tbxPais.Text = pais
        tbxCodigoPostal.Text = codigo_postal
        tbxTelefono.Text = telefono
        tbxDireccion.Text = direccion
        tbxCiudad.Text = ciudad
        tbxEstado.Text = estado
        tbxPassword.Text = contrasena
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' An empty email leaves every field unchanged and keeps the form open.
        If tbxEmail.Text = "" Then
            MsgBox("El cliente debe tener un email.")
            Return
        End If
        nombre = tbxNombre.Text
        apellido = tbxApellido.Text
        empresa = tbxEmpresa.Text
        email = tbxEmail.Text
        pais = tbxPais.Text
        codigo_postal = tbxCodigoPostal.Text
        telefono = tbxTelefono.Text
        direccion = tbxDireccion.Text
        ciudad = tbxCiudad.Text
        estado = tbxEstado.Text
        contrasena = tbxPassword.Text
        Me.Hide()
    End Sub

    Private Sub frmTiendaVirtualClientesOtrosDatos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs once per form instance, so fields set after the first showing don't reach the
        ' boxes.
        AsignarValores()
    End Sub
End Class
