''' <summary>
''' Opens the page of attended restaurant orders in the embedded browser. The address is built from
''' the user's web base URL, read from the first row of the second table that the service returns.
''' </summary>
Public Class frmPedidosAtendidosRestaurante

    Private Sub frmPedidosAtendidosRestaurante_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim fentabexClient = FentabexToolsServiceClientInstance.Instancia

        If id_cliente_ws = 0 Or Usuario = String.Empty Or UsuarioUbicacion = String.Empty Then
            MsgBox("No es posible acceder a esta opción. Usted no se encuentra logueado en el sistema")
            Exit Sub
        End If
        Dim dt_url_api_web = fentabexClient.SelectUsuario(id_cliente_ws, Usuario).Tables(1)

        Dim url_base = dt_url_api_web.Rows(0).Item("url_web")

        Dim url As String

        ' User and location are escaped for the query string. The client id and time zone are
        ' inserted unchanged.
        url = String.Format("{0}/Restaurante/Pedidos/ConsultaAtendidosDesdePV?id_cliente_ws={1}&usuario={2}&nom_localizacion={3}&zonaHoraria={4}", url_base, id_cliente_ws, Uri.EscapeDataString(Usuario), Uri.EscapeDataString(UsuarioUbicacion), zonaHoraria)

        WebBrowser1.Navigate(url)

    End Sub

End Class
