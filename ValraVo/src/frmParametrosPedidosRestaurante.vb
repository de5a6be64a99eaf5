' Form for editing restaurant order settings: it loads them from the web service as
' attribute/value rows and saves all of them back in one call. On load, two numeric text boxes get
' the defaults 2 and 10, then any server values replace them. The Leave and KeyPress handlers keep
' those boxes numeric and non-zero. The details checkbox follows the main state-change checkbox.
' Saving sends the same eight attribute keys that loading reads.
Imports System.ServiceModel

Public Class frmParametrosPedidosRestaurante

    Dim camposValidos = False
    Dim mensajeValidacion = True


    Private Sub frmParametrosPedidosRestaurante_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These defaults apply only when the box is empty. A matching row read from the server in
        ' the loop below overwrites them.
        If tbxDiasPedidos.Text = String.Empty Then
            tbxDiasPedidos.Text = 2
        End If
        If tbxSegundosRefresco.Text = String.Empty Then
            tbxSegundosRefresco.Text = 10
        End If

        Dim fentabex_client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim table_config_fentabex As New DataTable

        ' Only the first table is read. Each row is expected to hold an "atributo" name and its
        ' "valor".
        table_config_fentabex = fentabex_client.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)

        For Each row_config As DataRow In table_config_fentabex.Rows
            If Not IsDBNull(row_config.Item("atributo")) Then
                ' Attributes not listed here are ignored, and so is a row whose attribute is null.
                Select Case row_config.Item("atributo")
                    Case "PedidosPermitirCambioEstado"
                        ' Setting this can raise chkPermitirCambioEstado_CheckedChanged, which
                        ' overwrites the details checkbox. So if the details row is read first and
                        ' this row later changes the state to False, the details box ends
                        ' unchecked.
                        chkPermitirCambioEstado.Checked = Convert.ToBoolean(row_config.Item("valor"))

                    Case "PedidosPermitirCambioEstadoDetalles"
                        chkPermitirCambioEstadoDetalles.Checked = Convert.ToBoolean(row_config.Item("valor"))

                    Case "PedidosSolicitarConfirmacionCambioEstado"
                        chkPedidosSolicitarConfirmacion.Checked = Convert.ToBoolean(row_config.Item("valor"))

                    Case "PedidosPermitirPedidosSinFacturaGuardada"
                        chkPermitirSinFacturaGuardada.Checked = Convert.ToBoolean(row_config.Item("valor"))

                    Case "SolicitarAutorizacionParaCancelarPedido"
                        chkSolicitarAutenticacionParaCancelarPedidos.Checked = Convert.ToBoolean(row_config.Item("valor"))

                    Case "PedidosPermitirGuardarSinMesa"
                        chkPermitirGuardarSinMesa.Checked = Convert.ToBoolean(row_config.Item("valor"))

                    Case "PedidosDiasAntiguedadMostrar"
                        tbxDiasPedidos.Text = row_config.Item("valor")

                    Case "PedidosSegundosRefrescoListado"
                        tbxSegundosRefresco.Text = row_config.Item("valor")

                End Select
            End If
        Next

        ' This runs after the loop because the loaded state of the main checkbox decides whether
        ' the details option can be edited.
        chkPermitirCambioEstadoDetalles.Enabled = chkPermitirCambioEstado.Checked

    End Sub


    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click

        Me.Close()

    End Sub


    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click

        ' These checks catch only empty text. Digits-only input is enforced by the KeyPress
        ' handlers.
        If tbxDiasPedidos.Text = String.Empty Then
            MsgBox("Alerta: Ingrese una cantidad para los días de antigüedad en los pedidos")
            Exit Sub
        End If
        If tbxSegundosRefresco.Text = String.Empty Then
            MsgBox("Alerta: Ingrese una cantidad para los segundos a refrescar el listado de pedidos.")
            Exit Sub
        End If

        Dim fentabex_client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim fentabex_clientdos As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' The checkbox values are sent as Boolean.ToString ("True"/"False"). That is the same
            ' form Convert.ToBoolean parses back in the Load handler, so the values round-trip.
            Dim listaDatos = New Dictionary(Of String, String)() From {
                                                                       {"PedidosPermitirCambioEstado", chkPermitirCambioEstado.Checked.ToString},
                                                                       {"PedidosSolicitarConfirmacionCambioEstado", chkPedidosSolicitarConfirmacion.Checked.ToString},
                                                                       {"PedidosPermitirCambioEstadoDetalles", chkPermitirCambioEstadoDetalles.Checked.ToString},
                                                                       {"PedidosPermitirPedidosSinFacturaGuardada", chkPermitirSinFacturaGuardada.Checked.ToString},
                                                                       {"PedidosPermitirGuardarSinMesa", chkPermitirGuardarSinMesa.Checked.ToString},
                                                                       {"SolicitarAutorizacionParaCancelarPedido", chkSolicitarAutenticacionParaCancelarPedidos.Checked.ToString},
                                                                       {"PedidosDiasAntiguedadMostrar", tbxDiasPedidos.Text},
                                                                       {"PedidosSegundosRefrescoListado", tbxSegundosRefresco.Text}
                                                                    }

            ' A False result shows an error and closes the form. On success the form stays open.
            If fentabex_clientdos.GuardarDatosConfig(listaDatos, id_cliente_ws, Usuario, ZonaHoraria) = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            fentabex_client.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            fentabex_client.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            fentabex_client.Abort()

        End Try

    End Sub

    Private Sub tbxDiasPedidos_Leave(sender As Object, e As EventArgs) Handles tbxDiasPedidos.Leave
        ' Only empty text or exactly "0" is replaced. For example, leaving "0" turns it into "2".
        If tbxDiasPedidos.Text = String.Empty Or tbxDiasPedidos.Text = "0" Then
            tbxDiasPedidos.Text = 2
        End If
    End Sub


    Private Sub tbxSegundosRefresco_Leave(sender As Object, e As EventArgs) Handles tbxSegundosRefresco.Leave
        ' Same rule as the days box: empty or "0" becomes the default of 10 seconds.
        If tbxSegundosRefresco.Text = String.Empty Or tbxSegundosRefresco.Text = "0" Then
            tbxSegundosRefresco.Text = 10
        End If
    End Sub

    Private Sub tbxDiasPedidos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxDiasPedidos.KeyPress
        ' Code 8 is backspace and is always allowed. Any other key outside '0' (48) to '9' (57) is
        ' marked handled, so the text box drops it.
        If (Asc(e.KeyChar) <> 8) Then
            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub tbxSegundosRefresco_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxSegundosRefresco.KeyPress
        ' Same filter as for the days box: digits and backspace only.
        If (Asc(e.KeyChar) <> 8) Then
            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub chkPermitirCambioEstado_CheckedChanged(sender As Object, e As EventArgs) Handles chkPermitirCambioEstado.CheckedChanged
        ' The details option mirrors the main one. Unchecking the main box both unchecks and
        ' disables the details box, and checking it checks and enables the details box.
        chkPermitirCambioEstadoDetalles.Enabled = chkPermitirCambioEstado.Checked
        chkPermitirCambioEstadoDetalles.Checked = chkPermitirCambioEstado.Checked
    End Sub

End Class
