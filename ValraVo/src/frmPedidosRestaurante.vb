' Shows the restaurant order list from the web application inside an embedded browser, opened from
' the point of sale. On load it stops with a message unless the shared client id, user and
' location are set. It then saves a default for any order setting the company lacks and builds the
' page address from the user's url_web. The page chosen depends on estadoAMostrar, which callers
' set before the form loads.
Imports System.Data.SqlClient
Imports ValraVo.WSwolkPV

Public Class frmPedidosRestaurante

    ''' <summary>
    ''' NP opens the pending orders page and EE opens the waiting and processing page.
    ''' </summary>
    Public estadoAMostrar As String = "NP"
    Private Sub frmPedidosRestaurante_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Fentabex = FentabexToolsServiceClientInstance.Instancia
        ' Or evaluates all three tests, and any one of a zero client id, an empty user or an empty
        ' location stops the load before any service call.
        If id_cliente_ws = 0 Or Usuario = String.Empty Or UsuarioUbicacion = String.Empty Then
            MsgBox("No es posible acceder a esta opción. Usted no se encuentra logueado en el sistema")
            Exit Sub
        End If
        ' Runs on every load that passes the login check, before the address is built.
        VerificarConfiguracionesPedidos()

        ' Takes url_web from the first row of the second table that SelectUsuario returns for this
        ' client and user.
        Dim urlWeb = Fentabex.SelectUsuario(id_cliente_ws, Usuario).Tables(1).Rows(0)("url_web")
        Dim url As String = ""
        If estadoAMostrar = "NP" Then
            ' User and location are escaped, so a user named ana perez is sent as ana%20perez and
            ' an ampersand cannot split the query; the id and time zone go in unescaped.
            url = $"{urlWeb}/Restaurante/Pedidos/ConsultaPendientesDesdePV?id_cliente_ws={id_cliente_ws}&usuario={Uri.EscapeDataString(Usuario)}&nom_localizacion={Uri.EscapeDataString(UsuarioUbicacion)}&zonaHoraria={ZonaHoraria}"
        ElseIf estadoAMostrar = "EE" Then
            Me.Text = "Pedidos en espera y procesando"
            ' The waiting view also renames the window and sends busqueda with no value.
            url = $"{urlWeb}/Restaurante/Pedidos/ConsultaEnEsperaDesdePV?id_cliente_ws={id_cliente_ws}&usuario={Uri.EscapeDataString(Usuario)}&nom_localizacion={Uri.EscapeDataString(UsuarioUbicacion)}&zonaHoraria={ZonaHoraria}&busqueda="
        End If
        WebBrowser1.Navigate(url)
    End Sub

    Private Sub VerificarConfiguracionesPedidos()
        'Verificamos que tenga creadas las configuraciones iniciales
        Dim Fentabex = FentabexToolsServiceClientInstance.Instancia
        Dim tabla As New DataTable
        tabla = Fentabex.ObtenerDatosEmpresa(CStr(id_cliente_ws)).Tables(0)
        ' Each of these stays Nothing until a row with its atributo is found, which is how a
        ' missing setting is detected below.
        Dim permitirCambioEstado = Nothing
        Dim permitirCambioEstadoDetalles = Nothing
        Dim solicitarConfirmacionCambioEstado = Nothing
        Dim permitirPVSinFac = Nothing
        Dim permitirPVSinMesa = Nothing
        Dim diasMostrar = Nothing
        Dim tiempoRefresco = Nothing
        For Each fila As DataRow In tabla.Rows()
            ' Rows with a null atributo are skipped, and if an atributo repeats, the later row's
            ' valor wins.
            If Not IsDBNull(fila("atributo")) Then
                Select Case fila("atributo")
                    Case "PedidosPermitirCambioEstado"
                        permitirCambioEstado = fila("valor")

                    Case "PedidosPermitirCambioEstadoDetalles"
                        permitirCambioEstadoDetalles = fila("valor")

                    Case "PedidosSolicitarConfirmacionCambioEstado"
                        solicitarConfirmacionCambioEstado = fila("valor")

                    Case "PedidosPermitirPedidosSinFacturaGuardada"
                        permitirPVSinFac = fila("valor")

                    Case "PedidosPermitirGuardarSinMesa"
                        permitirPVSinMesa = fila("valor")

                    ' Each setting takes valor as is, so a DBNull valor still counts as present
                    ' and no default is saved.
                    Case "PedidosDiasAntiguedadMostrar"
                        diasMostrar = fila("valor")

                    Case "PedidosSegundosRefrescoListado"
                        tiempoRefresco = fila("valor")

                End Select
            End If
        Next
        ' Each missing setting is saved in its own call with a one-entry dictionary, so up to
        ' seven service calls can follow.
        If permitirCambioEstado Is Nothing Then
            Dim fechas As New Dictionary(Of String, String)
            ' The Boolean is converted to the string True to fit the String-typed dictionary.
            fechas.Add("PedidosPermitirCambioEstado", True)
            Fentabex.GuardarDatosConfig(fechas, id_cliente_ws, Usuario, ZonaHoraria)
        End If
        If permitirCambioEstadoDetalles Is Nothing Then
            Dim fechas As New Dictionary(Of String, String)
            fechas.Add("PedidosPermitirCambioEstadoDetalles", False)
            Fentabex.GuardarDatosConfig(fechas, id_cliente_ws, Usuario, ZonaHoraria)
        End If

        If solicitarConfirmacionCambioEstado Is Nothing Then
            Dim fechas As New Dictionary(Of String, String)
            fechas.Add("PedidosSolicitarConfirmacionCambioEstado", True)
            Fentabex.GuardarDatosConfig(fechas, id_cliente_ws, Usuario, ZonaHoraria)
        End If

        If permitirPVSinFac Is Nothing Then
            Dim fechas As New Dictionary(Of String, String)
            fechas.Add("PedidosPermitirPedidosSinFacturaGuardada", True)
            Fentabex.GuardarDatosConfig(fechas, id_cliente_ws, Usuario, ZonaHoraria)
        End If

        If permitirPVSinMesa Is Nothing Then
            Dim fechas As New Dictionary(Of String, String)
            fechas.Add("PedidosPermitirGuardarSinMesa", False)
            Fentabex.GuardarDatosConfig(fechas, id_cliente_ws, Usuario, ZonaHoraria)
        End If

        If diasMostrar Is Nothing Then
            Dim fechas As New Dictionary(Of String, String)
            ' Numbers are stored as text too, here as 2 and below as 15.
            fechas.Add("PedidosDiasAntiguedadMostrar", 2)
            Fentabex.GuardarDatosConfig(fechas, id_cliente_ws, Usuario, ZonaHoraria)
        End If

        If tiempoRefresco Is Nothing Then
            Dim fechas As New Dictionary(Of String, String)
            fechas.Add("PedidosSegundosRefrescoListado", 15)
            Fentabex.GuardarDatosConfig(fechas, id_cliente_ws, Usuario, ZonaHoraria)
        End If
    End Sub
End Class
