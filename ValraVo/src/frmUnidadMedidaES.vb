' Form for adding or editing a unit of measure. A caller can prefill it through CargarEditar, and
' the process menu item validates the fields and sends them, with the active flag, user and time
' zone, to the web service client. A False result closes the form, while success leaves it open.
' Any close raises FormClosed, which opens a fresh unit list. Service exceptions only hide the
' form and abort the client.
Imports ValraVo.WSwolkPV
Public Class frmUnidadMedidaES
    ''' <summary>
    ''' Close the form; FormClosed opens the unit list, so it is not opened here as well.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click
        ' Declared before Try so each Catch block can call Abort on it.
        Dim frmC As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsPuntoVenta = FentabexToolsServiceClientInstance.Instancia

            ' Only the code is trimmed, so a name made of spaces still passes this check.
            If Trim(txtCodigo.Text) = "" Or txtNomCategoria.Text = "" Then
                MsgBox("El Codigo y Nombre de la Unidad de Medida son requeridos")
                Exit Sub
            End If

            ' The name is passed before the code, and CheckState sends the checkbox state as its
            ' enum value.
            Dim PVResultado = wsPuntoVenta.ProcesoUnidadMedida(
                id_cliente_ws,
                txtNomCategoria.Text,
                txtCodigo.Text,
                txtObservaciones.Text,
                CkbIndActivo.CheckState,
                Usuario,
                ZonaHoraria
                )
            ' Me.Close raises FormClosed, which reopens the unit list.
            If PVResultado = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
                Exit Sub
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Hide does not raise FormClosed, so no list form is opened on error paths.
            Me.Hide()
            frmC.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            frmC.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            frmC.Abort()
        End Try
    End Sub


    Private Sub LimpiarCampos()
        txtCodigo.Text = ""
        txtNomCategoria.Text = ""
        txtObservaciones.Text = ""
        CkbIndActivo.Checked = True
    End Sub


    ''' <summary>
    ''' Locks the code so an edit keeps its key. Only "1" counts as active, and any other text
    ''' leaves the box unchecked.
    ''' </summary>
    Public Sub CargarEditar(ByVal codigo As String, ByVal Categoria As String, ByVal Observaciones As String, ByVal Activo As String)
        txtCodigo.Enabled = False
        txtCodigo.Text = codigo.ToString
        txtNomCategoria.Text = Categoria.ToString
        txtObservaciones.Text = Observaciones.ToString
        If Activo.ToString = "1" Then
            CkbIndActivo.Checked = True
        Else
            CkbIndActivo.Checked = False
        End If
    End Sub

    Private Sub frmUnidadMedidaES_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' A new list instance is created on every close.
        Dim frm As New frmUnidadMedida
        frm.Show()
        Me.Hide()
    End Sub

    Private Sub frmUnidadMedidaES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' New entries default to active.
        CkbIndActivo.Checked = True
    End Sub
End Class
