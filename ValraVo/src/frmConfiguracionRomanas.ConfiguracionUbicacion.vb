Imports System.Net
Imports System.ServiceModel

Partial Public Class frmConfiguracionRomanas

    ''' <summary>
    ''' The scale of a location is kept as company settings named after it: RomanaDireccionIp_,
    ''' RomanaPuerto_ and RomanaActiva_ followed by the location.
    ''' </summary>
    Private Sub CargarConfiguracionRomana()
        ' The client is read before Try so that each handler can abort it.
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim localizacion As String = CStr(CBUbicacLocaliza.SelectedValue)
            ' The fields are cleared first, so a location with no stored settings shows an empty
            ' IP, an empty port and inactive, rather than keeping the previous location's values.
            txtDireccionIp.Text = ""
            txtPuerto.Text = ""
            CBIndActivo.Checked = False
            ' Every company setting is read, and only rows whose attribute equals one of the three
            ' prefixes joined to the location are kept. If a name appears more than once, the last
            ' row wins.
            For Each fila As DataRow In FentabexToolsServiceClientInstance.Instancia.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0).Rows
                If Not IsDBNull(fila("atributo")) Then
                    Select Case fila("atributo").ToString
                        Case "RomanaDireccionIp_" & localizacion
                            txtDireccionIp.Text = fila("valor").ToString
                        Case "RomanaPuerto_" & localizacion
                            txtPuerto.Text = fila("valor").ToString
                        Case "RomanaActiva_" & localizacion
                            ' Convert.ToBoolean reads the "True"/"False" text that the save
                            ' handler stores. Other text throws FormatException, which is not
                            ' caught here.
                            CBIndActivo.Checked = Convert.ToBoolean(fila("valor"))
                    End Select
                End If
            Next
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires for user changes, not when code sets the selection.
    ''' </summary>
    Private Sub CBUbicacLocaliza_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CBUbicacLocaliza.SelectionChangeCommitted
        CargarConfiguracionRomana()
    End Sub

    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click, btn_registro.Click
        Dim direccion As IPAddress = Nothing
        Dim puerto As Integer
        ' All checks run before any service call, and the first check that fails shows its message
        ' and stops the handler.
        If String.IsNullOrEmpty(CStr(CBUbicacLocaliza.SelectedValue)) Then
            MsgBox("Debe seleccionar una ubicación")
            Exit Sub
        ElseIf Not IPAddress.TryParse(txtDireccionIp.Text.Trim, direccion) Then
            MsgBox("Debe indicar una dirección IP válida para la romana")
            Exit Sub
        ElseIf Not Integer.TryParse(txtPuerto.Text.Trim, puerto) OrElse puerto < 1 OrElse puerto > 65535 Then
            MsgBox("Debe indicar un puerto válido para la romana")
            Exit Sub
        End If

        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim localizacion As String = CStr(CBUbicacLocaliza.SelectedValue)
            ' The three settings are saved together under the location-specific names that
            ' CargarConfiguracionRomana matches. Boolean.ToString gives "True" or "False", which
            ' reads back correctly.
            Dim datos As New Dictionary(Of String, String) From {
                {"RomanaDireccionIp_" & localizacion, direccion.ToString},
                {"RomanaPuerto_" & localizacion, puerto.ToString},
                {"RomanaActiva_" & localizacion, CBIndActivo.Checked.ToString}
            }
            If FentabexToolsServiceClientInstance.Instancia.GuardarDatosConfig(datos, VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria) Then
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' On service exceptions the form is hidden and the client is aborted, as in the load
            ' routine.
            Me.Hide()
            cliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub

End Class
