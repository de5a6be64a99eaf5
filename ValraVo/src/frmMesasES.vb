' Creates or edits a point-of-sale table record through the shared web service client. On load,
' the location combo is filled from the service unless CargarEditar has already run. CargarEditar
' fills the fields, locks the ID and location, and sets frmEditar. Processing checks the three
' required inputs, sends everything in one ProcesoMesaPV call and closes the form whatever the
' result. Every service call handles timeout, fault and communication errors the same way: it
' shows a message, hides the form and aborts the shared client.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV
Public Class frmMesasES
    ''' <summary>
    ''' Set only by CargarEditar, so that Load skips reloading the location list and keeps the
    ''' location already selected.
    ''' </summary>
    Dim frmEditar As Boolean = False

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click


        ' The outer With keeps the client in reach of the Catch blocks, where .Abort() is called
        ' on it.
        With FentabexToolsServiceClientInstance.Instancia
            Try
                With FentabexToolsServiceClientInstance.Instancia

                    If String.IsNullOrEmpty(Trim(tbxMesaNombre.Text)) Then
                        MsgBox("Ingrese un nombre para la mesa")
                        Return
                    End If

                    If Trim(CBUbicacion.SelectedValue = "0" Or CBUbicacion.SelectedValue = "") Then
                        MsgBox("Debe seleccionar una ubicación")
                        Return
                    End If

                    If Trim(tbxMesaId.Text = "") Then
                        MsgBox("El Id de la mesa es requerido")
                        Return
                    End If

                    ' The active state is sent as "1" or "0". A False result shows an error and
                    ' still closes the form, so the user must reopen the form to try again.
                    If Not .ProcesoMesaPV(id_cliente_ws, CBUbicacion.SelectedValue, tbxMesaId.Text, tbxMesaNombre.Text, tbxObservaciones.Text, IIf(chbxActivo.Checked = True, "1", "0"), Usuario, ZonaHoraria) Then
                        MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                        Me.Close()
                    Else
                        MsgBox("MENSAJE: Procesado Exitosamente")
                        Me.Close()
                    End If

                End With


            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ' Abort drops the shared instance's channel at once after the failed call, rather
                ' than closing it in the usual orderly way.
                .Abort()

            Catch ex2 As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                .Abort()

            Catch ex3 As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                .Abort()

            End Try
        End With
    End Sub

    Private Sub frmMesasES_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not frmEditar Then
            CargarLocalizacionPVActivas()
        End If

    End Sub

    Public Sub CargarLocalizacionPVActivas()

        With FentabexToolsServiceClientInstance.Instancia
            Try
                With FentabexToolsServiceClientInstance.Instancia


                    Dim dsDatos As New DataSet

                    dsDatos = .SelectLocalizacionPVActivas(id_cliente_ws)

                    CBUbicacion.DataSource = dsDatos.Tables(0)
                    ' These column names must match the table the service returns. The Codigo
                    ' value is what ProcesarToolStripMenuItem sends as the location.
                    CBUbicacion.DisplayMember = "Localización"
                    CBUbicacion.ValueMember = "Codigo"

                End With

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                .Abort()

            Catch ex2 As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                .Abort()

            Catch ex3 As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                .Abort()

            End Try
        End With

    End Sub

    ''' <summary>
    ''' If this is called before the form is first shown, frmEditar is already True when Load fires,
    ''' and the list is not rebound over the selection made here.
    ''' </summary>
    Public Sub CargarEditar(ByVal id_mesa As Integer, ByVal nom_mesa As String, ByVal observaciones As String, ByVal nom_localizacion As String, ByVal activo As Boolean)

        CargarLocalizacionPVActivas()

        tbxMesaId.Text = id_mesa
        tbxMesaId.Enabled = False

        tbxMesaNombre.Text = nom_mesa
        tbxObservaciones.Text = observaciones
        CBUbicacion.SelectedValue = nom_localizacion
        CBUbicacion.Enabled = False

        chbxActivo.Checked = activo = "1"

        frmEditar = True

    End Sub

    Private Sub tbxMesaId_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxMesaId.KeyPress
        ' Lets through backspace (8) and the digit codes 48 to 57. For example, "7" is 55 and
        ' passes, while "a" is 97 and is dropped. Pasted text does not raise KeyPress, so it is
        ' not filtered here.
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub
End Class
