' Stand-in for the maker's web application pages of restaurant orders that the program opens in
' its browser control or the system browser (frmPedidosRestaurante, frmPedidosAtendidosRestaurante,
' frmMesasTactil): {url_web}/Restaurante/Pedidos/ConsultaPendientesDesdePV, ConsultaEnEsperaDesdePV
' and ConsultaAtendidosDesdePV list the kitchen orders of a location (procedure PedidosWebConsulta)
' and CambiarEstado moves an order on (PedidosWebCambiarEstado): pending NP -> waiting E ->
' being prepared P -> served A; /imagenes/NAME serves the pictures of the maker's pages (folder
' imagenes). url_web is the address this listens on (setting DireccionWeb).
Imports System.Net
Imports System.Text
Imports MySqlConnector

Public Class PaginasPedidos
    Private ReadOnly conexion As String
    Private ReadOnly escucha As New HttpListener()

    Private Shared ReadOnly NombresEstado As New Dictionary(Of String, String) From {
        {"NP", "Pendiente"}, {"E", "En espera"}, {"P", "Procesando"}, {"A", "Atendido"}}

    Public Sub New(conexion As String, direccion As String)
        Me.conexion = conexion
        escucha.Prefixes.Add(direccion.TrimEnd("/"c) & "/")
    End Sub

    ''' <summary>
    ''' Starts answering in the background.
    ''' </summary>
    Public Sub Iniciar()
        escucha.Start()
        Dim hilo As New Threading.Thread(AddressOf Atender) With {.IsBackground = True}
        hilo.Start()
    End Sub

    Private Sub Atender()
        While escucha.IsListening
            Dim contexto As HttpListenerContext = escucha.GetContext()
            Try
                Responder(contexto)
            Catch ex As Exception
                Console.WriteLine("   web: " & ex.Message)
                Escribir(contexto.Response, 500, "<p>" & WebUtility.HtmlEncode(ex.Message) & "</p>")
            End Try
        End While
    End Sub

    Private Sub Responder(contexto As HttpListenerContext)
        Dim q = contexto.Request.QueryString
        Dim pagina As String = contexto.Request.Url.AbsolutePath.TrimEnd("/"c)
        Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " web " & pagina)
        Select Case pagina
            Case "/Restaurante/Pedidos/ConsultaPendientesDesdePV"
                Escribir(contexto.Response, 200, Listado("Pedidos pendientes", "NP", q, contexto.Request.Url.PathAndQuery))
            Case "/Restaurante/Pedidos/ConsultaEnEsperaDesdePV"
                Escribir(contexto.Response, 200, Listado("Pedidos en espera y procesando", "E,P", q, contexto.Request.Url.PathAndQuery))
            Case "/Restaurante/Pedidos/ConsultaAtendidosDesdePV"
                Escribir(contexto.Response, 200, Listado("Pedidos atendidos", "A", q, contexto.Request.Url.PathAndQuery))
            Case "/Restaurante/Pedidos/CambiarEstado"
                Dim ds = Ejecutar("PedidosWebCambiarEstado", CInt(Val(q("id_cliente_ws"))), q("nom_localizacion"),
                                  CInt(Val(q("id_facturaPV"))), q("codigo_producto"), q("estado"), q("usuario"))
                Dim msg As String = ds.Tables(0).Rows(0)("msg").ToString()
                Dim volver As String = q("volver")
                If msg = "EXITO" AndAlso Not String.IsNullOrEmpty(volver) AndAlso volver.StartsWith("/") Then
                    contexto.Response.Redirect(volver)
                    contexto.Response.Close()
                Else
                    Escribir(contexto.Response, If(msg = "EXITO", 200, 400), "<p>" & WebUtility.HtmlEncode(msg) & "</p>")
                End If
            Case Else
                ' The images of the maker's pages (folder imagenes beside the stand-in).
                Dim imagen As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "imagenes", IO.Path.GetFileName(pagina))
                If pagina.StartsWith("/imagenes/") AndAlso IO.File.Exists(imagen) Then
                    Dim bytes = IO.File.ReadAllBytes(imagen)
                    contexto.Response.ContentType = "image/png"
                    contexto.Response.ContentLength64 = bytes.Length
                    contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
                    contexto.Response.Close()
                Else
                    Escribir(contexto.Response, 404, "<p>Página no encontrada</p>")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The orders of the location in the given states, each with the buttons that move it on.
    ''' </summary>
    Private Function Listado(titulo As String, estados As String, q As Specialized.NameValueCollection, volver As String) As String
        Dim ds = Ejecutar("PedidosWebConsulta", CInt(Val(q("id_cliente_ws"))), q("nom_localizacion"), estados, If(q("busqueda"), ""))
        Dim permitirCambio As Boolean = ds.Tables(1).Rows.Count = 0 OrElse ds.Tables(1).Rows(0)("permitir").ToString() <> "False"
        Dim html As New StringBuilder()
        html.Append("<h1>").Append(WebUtility.HtmlEncode(titulo)).Append("</h1>")
        html.Append("<p>").Append(WebUtility.HtmlEncode(q("nom_localizacion"))).Append("</p>")
        If ds.Tables(0).Rows.Count = 0 Then
            html.Append("<p>No hay pedidos.</p>")
            Return html.ToString()
        End If
        html.Append("<table border=""1""><tr><th>Factura</th><th>Mesa</th><th>Producto</th><th>Cantidad</th><th>Para llevar</th>")
        html.Append("<th>Observaciones</th><th>Cliente</th><th>Estado</th><th>Hora</th><th></th></tr>")
        For Each fila As DataRow In ds.Tables(0).Rows
            html.Append("<tr>")
            For Each col In {"id_facturaPV", "nombre_mesa", "descripcion_producto", "cantidad_total", "cantidad_para_llevar",
                             "observaciones", "nombre_cliente", "estado", "hora"}
                html.Append("<td>").Append(WebUtility.HtmlEncode(fila(col).ToString())).Append("</td>")
            Next
            html.Append("<td>")
            If permitirCambio Then
                For Each siguiente In {"E", "P", "A"}
                    If siguiente <> fila("estadoPedido").ToString() Then
                        Dim enlace As String = "/Restaurante/Pedidos/CambiarEstado?id_cliente_ws=" & q("id_cliente_ws") &
                            "&nom_localizacion=" & WebUtility.UrlEncode(q("nom_localizacion")) &
                            "&id_facturaPV=" & fila("id_facturaPV").ToString() &
                            "&codigo_producto=" & WebUtility.UrlEncode(fila("codigo_producto").ToString()) &
                            "&estado=" & siguiente & "&usuario=" & WebUtility.UrlEncode(q("usuario")) &
                            "&volver=" & WebUtility.UrlEncode(volver)
                        html.Append("<a href=""").Append(WebUtility.HtmlEncode(enlace)).Append(""">")
                        html.Append(NombresEstado(siguiente)).Append("</a> ")
                    End If
                Next
            End If
            html.Append("</td></tr>")
        Next
        html.Append("</table>")
        Return html.ToString()
    End Function

    Private Function Ejecutar(procedimiento As String, ParamArray valores As Object()) As DataSet
        Using cn As New MySqlConnection(conexion)
            cn.Open()
            Using cmd As New MySqlCommand() With {.Connection = cn}
                Dim marcas As New List(Of String)
                For i = 0 To valores.Length - 1
                    marcas.Add("@p" & i)
                    cmd.Parameters.AddWithValue("@p" & i, If(valores(i), DBNull.Value))
                Next
                cmd.CommandText = "CALL `" & procedimiento & "`(" & String.Join(", ", marcas) & ")"
                Dim ds As New DataSet()
                Using adaptador As New MySqlDataAdapter(cmd)
                    adaptador.Fill(ds)
                End Using
                Return ds
            End Using
        End Using
    End Function

    Private Shared Sub Escribir(respuesta As HttpListenerResponse, estado As Integer, cuerpo As String)
        Dim bytes = Encoding.UTF8.GetBytes("<!DOCTYPE html><html><head><meta charset=""utf-8""><title>Pedidos</title></head><body>" &
                                           cuerpo & "</body></html>")
        respuesta.StatusCode = estado
        respuesta.ContentType = "text/html; charset=utf-8"
        respuesta.ContentLength64 = bytes.Length
        respuesta.OutputStream.Write(bytes, 0, bytes.Length)
        respuesta.Close()
    End Sub
End Class
