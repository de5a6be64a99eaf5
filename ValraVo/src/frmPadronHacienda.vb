' Windows form that looks up a person by identification number through a remote service call and
' shows their registered name, identification type, tax regime and list of activities. Both the
' button click and Enter in the identification box go through the same lookup routine. The exit
' menu item only hides the form, so the instance and its shown data stay alive.
Imports System.ServiceModel

Public Class frmPadronHacienda
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub
    Private Function validarCampos() As Boolean
    End Function

    Private Sub frmPadronHacienda_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub btnConsultarDatos_Click(sender As Object, e As EventArgs) Handles btnConsultarDatos.Click

        traerClientesPadron()

    End Sub

    Private Sub txtIdentificacion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIdentificacion.KeyPress
        ' Enter arrives as character 13, which equals the numeric value of Keys.Enter, so this
        ' comparison catches it.
        If Asc(e.KeyChar) = Keys.Enter Then
            traerClientesPadron()
        End If
    End Sub

    Private Sub traerClientesPadron()

        If txtIdentificacion.Text <> String.Empty Then

            ' Input containing hyphens, such as "1-0234-0567", fails this check, so only bare
            ' digit strings reach the service.
            If Not IsNumeric(txtIdentificacion.Text) Then
                MsgBox("La identificación del cliente debe contener solo números y sin guiones.")
                Exit Sub
            End If

            Dim datosPadron As DataSet = FentabexToolsServiceClientInstance.Instancia.ConsultarDatosPadronHacienda(txtIdentificacion.Text)

            ' A result with no tables counts as not found; otherwise the first row of the first
            ' table supplies the header fields and the second table supplies the activities.
            If datosPadron.Tables.Count = 0 Then
                MsgBox("Información de la persona no encontrada en hacienda. Intente nuevamente.")
                Exit Sub
            End If

            txtNombreRegistrado.Text = datosPadron.Tables(0).Rows(0)("nombre").ToString

            ' Codes "01", "02" and "03" get specific labels; any other code, for example "04",
            ' falls to the generic foreign label.
            If datosPadron.Tables(0).Rows(0)("tipo_identificacion").ToString = "01" Then
                txtTipoIdentificacion.Text = "Cédula Física"
            ElseIf datosPadron.Tables(0).Rows(0)("tipo_identificacion").ToString = "02" Then
                txtTipoIdentificacion.Text = "Cédula Jurídica"
            ElseIf datosPadron.Tables(0).Rows(0)("tipo_identificacion").ToString = "03" Then
                txtTipoIdentificacion.Text = "Cédula Extranjera/Dimex"
            Else
                txtTipoIdentificacion.Text = "Cédula Extranjera"
            End If

            txtRegimen.Text = datosPadron.Tables(0).Rows(0)("regimen").ToString & " - Cod: " & datosPadron.Tables(0).Rows(0)("codigo_regimen").ToString

            ' The grid binds directly to the second table, and rows alternate between the two
            ' shared color values.
            DgvActividades.DataSource = datosPadron.Tables(1)
            DgvActividades.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DgvActividades.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DgvActividades.RowsDefaultCellStyle.BackColor = colorDGPRI
            DgvActividades.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Else
            MsgBox("Debe ingresar el número de identificación para consultar")
        End If

    End Sub


End Class
