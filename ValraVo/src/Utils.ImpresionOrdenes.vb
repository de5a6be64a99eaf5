' Builds and sends receipt-printer tickets for movement orders and for kitchen order dispatch, and
' holds small helpers: a seconds-to-minutes formatter, form centering, direct text printing, local
' IPv4 lookup and a serial scale reading. Both ticket printers take a DataSet whose tables are
' read by fixed position. Each reads the paper width from the shared VariablesLocales settings,
' then emits one of two nearly mirrored layouts through a single CreaTicket instance, with the
' narrow one using the 58-suffixed calls. Each layout adds all its lines and then calls the cut
' method last. Failures while printing are shown in a message box rather than passed to the
' caller.
Imports System.Data.SqlClient
Imports System.Management
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.CompilerServices


Partial Public Class Utils



    ''' <summary>
    ''' Prints a movement order as a ticket. pData must hold at least four tables by position: 0
    ''' company data, 1 branch data, 2 the order header and 3 the order lines. Only row 0 of the
    ''' first three is read, so an empty table raises inside the Try and ends in a message box with
    ''' nothing cut. pReimpresion only adds a reprint banner near the end. No value is assigned to
    ''' the function result.
    ''' </summary>
    Public Shared Function PrintOrdenesES(pData As DataSet, Optional pReimpresion As Boolean = False)


        Dim dtDatosEmpresa As DataTable = pData.Tables(0)
        Dim dtDatosSucursal As DataTable = pData.Tables(1)
        Dim DtDatosOrden As DataTable = pData.Tables(2)
        Dim dtDetalleOrden As DataTable

        Dim Ticket As CreaTicket = New CreaTicket()

        Dim cadena = String.Empty

        ' Only the exact text "58" selects the narrow layout; any other value, including empty,
        ' falls to the wide layout in the Else branch.
        Dim TamanoPapel As String = VariablesLocales.TamanoPapel

        Try
            If TamanoPapel = "58" Then
                ' Narrow layout: every line goes through the 58-suffixed variant of the CreaTicket
                ' call used by the wide branch.
                Ticket.TextoCentro58(dtDatosEmpresa.Rows(0)("nombre_comercial_cliente"))
                Ticket.TextoCentro58(dtDatosEmpresa.Rows(0)("nombre_cliente"))
                Ticket.TextoCentro58("Ced: " & dtDatosEmpresa.Rows(0)("identificacion_cliente") & " | Tel: " + dtDatosEmpresa.Rows(0)("telefono").ToString) 'se aumentó el telefono y el correo 10/05/2016
                Ticket.TextoCentro58(dtDatosEmpresa.Rows(0)("correo").ToString)

                ' A branch address replaces the company's canton, district and directions.
                ' ToString gives "" for both an empty value and DBNull, so in either case the
                ' company address lines are printed instead.
                If dtDatosSucursal.Rows(0)("DireccionSucursal").ToString = "" Then
                    Ticket.TextoCentro58(dtDatosEmpresa.Rows(0)("nombre_canton") + "," + dtDatosEmpresa.Rows(0)("nombre_distrito"))
                    Ticket.TextoCentro58(dtDatosEmpresa.Rows(0)("sennas"))
                Else
                    Ticket.TextoCentro58(dtDatosSucursal.Rows(0)("DireccionSucursal"))
                End If

                Ticket.CambioLinea()
                Ticket.TextoCentro58("ORDEN N" & Chr(248) & ": " & DtDatosOrden.Rows(0)("num_documento").ToString)
                Ticket.CambioLinea()
                Ticket.TextoIzquierda58("Fecha " & Date.Today)
                Ticket.TextoIzquierda58("Hora:" & Now.ToLongTimeString)

                ' Joins the value from getCPU_ID and the order number with a hyphen, so the line
                ' reads No CPU:<id>-<number>.
                Ticket.TextoIzquierda58("No CPU:" & Utils.getCPU_ID() + "-" + DtDatosOrden.Rows(0)("num_documento").ToString)


                'Inserto Sucursal y Terminal 14/03/2019
                Ticket.TextoIzquierda58("Sucursal:" & dtDatosSucursal.Rows(0)("sucursal").ToString)
                Ticket.TextoIzquierda58("Terminal:" & dtDatosSucursal.Rows(0)("nro_terminal").ToString)

                Ticket.TextoIzquierda58("Movimiento: " + DtDatosOrden.Rows(0)("tipo_movimientoNOM"))
                Ticket.TextoIzquierda58("Motivo: " + DtDatosOrden.Rows(0)("nombre_ajuste"))

                Ticket.TextoIzquierda58("Atendido por: " & VariablesLocales.NombreUsuario)
                Ticket.CambioLinea()

                ' Column header for the lines, then a dashed rule. The order lines follow, and a
                ' second rule closes them even when table 3 has no rows.
                Ticket.EncabezadoOrdenES58()
                Ticket.LineasGuion58()

                dtDetalleOrden = pData.Tables(3)
                If dtDetalleOrden.Rows.Count > 0 Then

                    ' One ticket row per order line, passing code, quantity and product name as
                    ' they come from the table.
                    For Each fila As DataRow In dtDetalleOrden.Rows()
                        Ticket.AgregaArticuloOrdenES58(fila("codigo_producto"), fila("cantidad"), fila("nom_producto"))
                    Next
                End If

                Ticket.LineasGuion58()

                Ticket.TextoIzquierda58("Observaciones: ")
                Ticket.TextoIzquierda58(DtDatosOrden.Rows(0)("Observaciones"))

                Ticket.CambioLinea()

                ' When the origin and destination location names differ, the ticket prints both
                ' users and both locations before the signature block. When they are equal, only
                ' the signature block prints. Both paths leave two blank lines before each of the
                ' name and signature rules.
                If DtDatosOrden.Rows(0)("nom_localizacion_origen") <> DtDatosOrden.Rows(0)("nom_localizacion_destino") Then

                    Ticket.TextoIzquierda58("Usuario Origen: " + DtDatosOrden.Rows(0)("Usuario_origen"))
                    Ticket.TextoIzquierda58("Usuario Destino: " + DtDatosOrden.Rows(0)("Usuario_destino"))
                    Ticket.TextoIzquierda58("Origen: " + DtDatosOrden.Rows(0)("nom_localizacion_origen"))
                    Ticket.TextoIzquierda58("Destino: " + DtDatosOrden.Rows(0)("nom_localizacion_destino"))
                    Ticket.CambioLinea()
                    Ticket.CambioLinea()
                    Ticket.TextoCentro58("-------------------------------")
                    Ticket.TextoCentro58("Nombre Autorizado")
                    Ticket.CambioLinea()
                    Ticket.CambioLinea()
                    Ticket.TextoCentro58("-------------------------------")
                    Ticket.TextoCentro58("Firma Autorizado")

                Else
                    Ticket.CambioLinea()
                    Ticket.CambioLinea()
                    Ticket.TextoCentro58("-------------------------------")
                    Ticket.TextoCentro58("Nombre Autorizado")
                    Ticket.CambioLinea()
                    Ticket.CambioLinea()
                    Ticket.TextoCentro58("-------------------------------")
                    Ticket.TextoCentro58("Firma Autorizado")


                End If

                ' The reprint banner goes after the signature block and before the closing lines,
                ' so a reprinted copy is marked.
                If pReimpresion = True Then

                    Ticket.TextoCentro58("*** Reimpresi" & Chr(162) & "n de Orden ***")

                End If

                Ticket.CambioLinea()

                Ticket.TextoCentro58("Orden utilizando Rennovik")
                Ticket.TextoCentro58("www.lantadexcr.com")
                Ticket.CortaTicket()

            Else

                ' Wide layout with the same content and order as the narrow one, except that date
                ' and time share one line and the closing text differs slightly. A change to the
                ' content of one branch has to be repeated in the other to keep them alike.
                Ticket.TextoCentro(dtDatosEmpresa.Rows(0)("nombre_comercial_cliente"))
                Ticket.TextoCentro(dtDatosEmpresa.Rows(0)("nombre_cliente"))
                Ticket.TextoCentro("Ced: " & dtDatosEmpresa.Rows(0)("identificacion_cliente") & " | Tel: " + dtDatosEmpresa.Rows(0)("telefono").ToString) 'se aumentó el telefono y el correo 10/05/2016
                Ticket.TextoCentro(dtDatosEmpresa.Rows(0)("correo").ToString)

                If dtDatosSucursal.Rows(0)("DireccionSucursal").ToString = "" Then
                    Ticket.TextoCentro(dtDatosEmpresa.Rows(0)("nombre_canton") + "," + dtDatosEmpresa.Rows(0)("nombre_distrito"))
                    Ticket.TextoCentro(dtDatosEmpresa.Rows(0)("sennas"))
                Else
                    Ticket.TextoCentro(dtDatosSucursal.Rows(0)("DireccionSucursal"))
                End If

                Ticket.CambioLinea()
                Ticket.TextoCentro("ORDEN N" & Chr(248) & ": " & DtDatosOrden.Rows(0)("num_documento").ToString)
                Ticket.CambioLinea()
                ' Date on the left and time on the right of one line, where the narrow layout
                ' prints them on two lines.
                Ticket.TextoExtremos("Fecha " & Date.Today, "Hora:" & Now.ToLongTimeString)

                Ticket.TextoIzquierda("No CPU:" & Utils.getCPU_ID() + "-" + DtDatosOrden.Rows(0)("num_documento").ToString)


                'Inserto Sucursal y Terminal 14/03/2019
                Ticket.TextoIzquierda("Sucursal:" & dtDatosSucursal.Rows(0)("sucursal").ToString)
                Ticket.TextoIzquierda("Terminal:" & dtDatosSucursal.Rows(0)("nro_terminal").ToString)

                Ticket.TextoIzquierda("Movimiento: " + DtDatosOrden.Rows(0)("tipo_movimientoNOM"))
                Ticket.TextoIzquierda("Motivo: " + DtDatosOrden.Rows(0)("nombre_ajuste"))

                Ticket.TextoIzquierda("Atendido por: " & VariablesLocales.NombreUsuario)
                Ticket.CambioLinea()

                Ticket.EncabezadoOrdenES()
                Ticket.LineasGuion()

                dtDetalleOrden = pData.Tables(3)
                If dtDetalleOrden.Rows.Count > 0 Then

                    For Each fila As DataRow In dtDetalleOrden.Rows()
                        Ticket.AgregaArticuloOrdenES(fila("codigo_producto"), fila("cantidad"), fila("nom_producto"))
                    Next
                End If

                Ticket.LineasGuion()

                Ticket.TextoIzquierda("Observaciones: ")
                Ticket.TextoIzquierda(DtDatosOrden.Rows(0)("Observaciones"))

                Ticket.CambioLinea()

                If DtDatosOrden.Rows(0)("nom_localizacion_origen") <> DtDatosOrden.Rows(0)("nom_localizacion_destino") Then

                    Ticket.TextoIzquierda("Usuario Origen: " + DtDatosOrden.Rows(0)("Usuario_origen"))
                    Ticket.TextoIzquierda("Usuario Destino: " + DtDatosOrden.Rows(0)("Usuario_destino"))
                    Ticket.TextoIzquierda("Origen: " + DtDatosOrden.Rows(0)("nom_localizacion_origen"))
                    Ticket.TextoIzquierda("Destino: " + DtDatosOrden.Rows(0)("nom_localizacion_destino"))
                    Ticket.CambioLinea()
                    Ticket.CambioLinea()
                    Ticket.TextoCentro("-------------------------------")
                    Ticket.TextoCentro("Nombre Autorizado")
                    Ticket.CambioLinea()
                    Ticket.CambioLinea()
                    Ticket.TextoCentro("-------------------------------")
                    Ticket.TextoCentro("Firma Autorizado")

                Else
                    Ticket.CambioLinea()
                    Ticket.CambioLinea()
                    Ticket.TextoCentro("-------------------------------")
                    Ticket.TextoCentro("Nombre Autorizado")
                    Ticket.CambioLinea()
                    Ticket.CambioLinea()
                    Ticket.TextoCentro("-------------------------------")
                    Ticket.TextoCentro("Firma Autorizado")


                End If

                If pReimpresion = True Then

                    Ticket.TextoCentro("*** Reimpresi" & Chr(162) & "n de Orden ***")

                End If

                Ticket.CambioLinea()

                Ticket.TextoCentro("Orden emitida utilizando Rennovik")
                Ticket.TextoCentro("www.lantadexcr.com")
                Ticket.CortaTicket()

            End If

        Catch ex As Exception
            ' Any failure, such as a missing table, row or column, is shown as the full exception
            ' text. The function then returns without adding further lines, and the cut call is
            ' never reached.
            MsgBox(ex.ToString())

        End Try


    End Function

    ''' <summary>
    ''' Convierte de segundos a minutos.
    ''' </summary>
    Public Shared Function ConvertirSegundosAMinutos(ByRef segundos As Integer) As String

        ' The ByRef parameter is only read, never changed, so the caller's variable keeps its
        ' value. Division with / is floating point in VB, so Math.Floor is needed to get whole
        ' minutes: 125 seconds gives Floor(2.0833) = 2 minutes and 125 - 120 = 5 remaining
        ' seconds.
        Dim totalSegundos As Integer = segundos

        ' Calcular minutos y segundos
        Dim minutos As Integer = CInt(Math.Floor(totalSegundos / 60))
        Dim segundosRestantes As Integer = totalSegundos - (minutos * 60)

        ' Formatear la cadena resultante
        Dim resultado As String = Trim(segundos) + " segundos"
        ' Under one minute the text is just the seconds, e.g. 45 gives "45 segundos". At 60 or
        ' more both parts appear, e.g. 125 gives "2 minutos 5 segundos" and 120 gives "2 minutos 0
        ' segundos". Negative input floors to a negative minute count, so -30 stays "-30
        ' segundos". Trim on an Integer yields its string form.
        If minutos > 0 Then
            resultado = Trim(minutos) + " minutos " + Trim(segundosRestantes) + " segundos"
        End If

        Return resultado

    End Function

    ''' <summary>
    ''' Imprime los Pedidos en la Impresora de la Cocina
    ''' </summary>
    Public Shared Sub PrintTicketEnvioPedido(pData As DataSet, pmesa As String, Print2 As String, TipoImpresion As String, Optional pReimpresion As Boolean = False, Optional esExpress As Boolean = False, Optional tamanoPapelCocina As String = "")

        ' Sends an order to a kitchen printer. Table 0 carries both company data and the invoice
        ' header fields (id_facturaPV, sucursal, nro_terminal, cliente), table 1 the invoice lines
        ' and table 4 the branch address; row 0 is read from tables 0 and 4. Every ticket call
        ' also receives Print2. The service client comes from a shared instance and serves both
        ' lookups below.
        Dim wsPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim dtDatosEmpresa As DataTable = pData.Tables(0)
        Dim dtDatosSucursal As DataTable = pData.Tables(4)
        Dim dtDetalleFactura As DataTable

        Dim ticket As CreaTicket = New CreaTicket()

        Dim LLevaMesa = String.Empty

        Dim nombreMesa As String = ""

        ' Fetches the per-product observations for this invoice, filtered by the user location and
        ' TipoImpresion. This runs before the Try, so a service failure or a result without table
        ' 0 reaches the caller instead of the message box.
        Dim dtObservacionesPedido As DataTable = wsPV.SelectPedidosPorFactura(VariablesLocales.id_cliente_ws, dtDatosEmpresa.Rows(0)("id_facturaPV").ToString, VariablesLocales.UsuarioUbicacion, TipoImpresion).Tables(0)

        Dim tamanoPapel As String = VariablesLocales.TamanoPapel

        ' A kitchen paper size of "80mm" or "58mm" overrides the global setting; any other value,
        ' including the default empty string, keeps VariablesLocales.TamanoPapel.
        Select Case tamanoPapelCocina
            Case "80mm"
                tamanoPapel = "80"
            Case "58mm"
                tamanoPapel = "58"
        End Select

        ' Nombre de la mesa
        If Not String.IsNullOrEmpty(pmesa) Then
            ' pmesa must be numeric text when it is not empty, because CDbl raises otherwise and
            ' this lookup sits outside the Try. A numeric zero means no lookup. nombreMesa stays
            ' empty when the service returns no table or no rows.
            If CDbl(pmesa) <> 0 Then
                Dim dtMesa As DataSet = wsPV.SelectMesaPVId(VariablesLocales.id_cliente_ws, pmesa, VariablesLocales.UsuarioUbicacion)
                If dtMesa.Tables.Count > 0 Then
                    If dtMesa.Tables(0).Rows.Count > 0 Then
                        nombreMesa = dtMesa.Tables(0).Rows(0)("Nombre").ToString
                    End If
                End If
            End If
        End If

        Try
            ' Narrow layout: every call uses the 58-suffixed P2 variant and passes Print2.
            If tamanoPapel = "58" Then

                ticket.TextoCentroP258(dtDatosEmpresa.Rows(0)("nombre_comercial_cliente"), Print2)
                If dtDatosSucursal.Rows(0)("DireccionSucursal").ToString = "" Then
                    ticket.TextoCentroP258(dtDatosEmpresa.Rows(0)("nombre_canton") + "," + dtDatosEmpresa.Rows(0)("nombre_distrito"), Print2)
                    ticket.TextoCentroP258(dtDatosEmpresa.Rows(0)("sennas"), Print2)
                Else
                    ticket.TextoCentroP258(dtDatosSucursal.Rows(0)("DireccionSucursal"), Print2)
                End If

                ticket.CambioLineaP2(Print2)

                ticket.TextoCentroP258("Tiquete N" & Chr(248) & ": " & dtDatosEmpresa.Rows(0)("id_facturaPV").ToString, Print2)
                If esExpress Then
                    ticket.TextoCentroP258("PEDIDO EXPRESS", Print2)
                End If
                ticket.CambioLineaP2(Print2)
                LLevaMesa = pmesa.ToString
                ' A looked-up table name takes precedence. Otherwise the table number is printed
                ' unless the pmesa text is exactly "0".
                If nombreMesa <> "" Then
                    ticket.TextoCentroP258(nombreMesa, Print2)
                Else
                    'Mesa
                    If LLevaMesa <> "0" Then
                        ticket.TextoCentroP258("Mesa N" & Chr(248) & ": " & pmesa.ToString, Print2)
                    End If
                End If
                ticket.CambioLineaP2(Print2)
                ticket.TextoIzquierdap258("Fecha " & Date.Today, Print2)
                ticket.TextoIzquierdap258("Hora:" & Now.ToLongTimeString, Print2)
                ticket.TextoIzquierdap258("No CPU:" & Utils.getCPU_ID() + "-" + dtDatosEmpresa.Rows(0)("id_facturaPV").ToString, Print2)

                'Inserto Sucursal y Terminal 14/03/2019
                ticket.TextoIzquierdap258("Sucursal:" & dtDatosEmpresa.Rows(0)("sucursal").ToString, Print2)
                ticket.TextoIzquierdap258("Terminal:" & dtDatosEmpresa.Rows(0)("nro_terminal").ToString, Print2)

                ticket.TextoIzquierdap258("Atendido por: " & VariablesLocales.NombreUsuario, Print2)
                ticket.TextoIzquierdap258("Cliente: " + dtDatosEmpresa.Rows(0)("cliente"), Print2)
                ticket.CambioLineaP2(Print2)

                dtDetalleFactura = pData.Tables(1)
                ' The column header prints only when there are lines, while the dashed rules
                ' around the body always print; with no lines the body is a single centered
                ' notice.
                If dtDetalleFactura.Rows.Count > 0 Then
                    ticket.EncabezadoVentaP258(Print2)
                End If

                ticket.LineasGuionP258(Print2)

                If dtDetalleFactura.Rows.Count > 0 Then

                    For Each fila As DataRow In dtDetalleFactura.Rows()
                        ' Quantity is converted with CDbl before printing, and the line total is
                        ' passed as stored.
                        ticket.AgregaArticulop258(fila("descripcion_producto"), CDbl(fila("cantidad")), fila("monto_total_linea"), Print2)

                        'Pedidos
                        Dim observacionesPedido As String = ""
                        ' Scans every observation row for each invoice line. When several rows
                        ' share the product code, the last one wins, and that text is attached to
                        ' every invoice line with that code. For example, observation rows for the
                        ' same code saying "sin sal" and then "extra queso" make each matching
                        ' line print "Obs: extra queso".
                        For Each filaPedido As DataRow In dtObservacionesPedido.Rows
                            If filaPedido("codigo_producto") = fila("codigo_producto") Then
                                observacionesPedido = filaPedido("observaciones")
                            End If
                        Next

                        ' Blank or whitespace-only observations add no line.
                        If observacionesPedido.Trim <> "" Then
                            ticket.TextoIzquierdap258("Obs: " & observacionesPedido, Print2)
                        End If
                    Next
                Else
                    ticket.TextoCentroP258("No hay detalles para mostrar.", Print2)
                End If

                ticket.LineasGuionP258(Print2)

                ticket.TextoCentroP258("www.lantadexcr.com", Print2)
                ticket.CortaTicketp2(Print2)


            Else

                ' Wide kitchen layout, mirroring the narrow one through the P2 calls, except that
                ' date and time share one line.
                ticket.TextoCentroP2(dtDatosEmpresa.Rows(0)("nombre_comercial_cliente"), Print2)
                If dtDatosSucursal.Rows(0)("DireccionSucursal").ToString = "" Then
                    ticket.TextoCentroP2(dtDatosEmpresa.Rows(0)("nombre_canton") + "," + dtDatosEmpresa.Rows(0)("nombre_distrito"), Print2)
                    ticket.TextoCentroP2(dtDatosEmpresa.Rows(0)("sennas"), Print2)
                Else
                    ticket.TextoCentroP2(dtDatosSucursal.Rows(0)("DireccionSucursal"), Print2)
                End If

                ticket.CambioLineaP2(Print2)

                ticket.TextoCentroP2("Tiquete N" & Chr(248) & ": " & dtDatosEmpresa.Rows(0)("id_facturaPV").ToString, Print2)
                If esExpress Then
                    ticket.TextoCentroP2("PEDIDO EXPRESS", Print2)
                End If
                ticket.CambioLineaP2(Print2)
                LLevaMesa = pmesa.ToString
                If nombreMesa <> "" Then
                    ticket.TextoCentroP2(nombreMesa, Print2)
                Else
                    ' Mesa
                    If LLevaMesa <> "0" Then
                        ticket.TextoCentroP2("Mesa N" & Chr(248) & ": " & pmesa.ToString, Print2)
                    End If
                End If
                ticket.CambioLineaP2(Print2)
                ticket.TextoExtremosp2("Fecha " & Date.Today, "Hora:" & Now.ToLongTimeString, Print2)
                ticket.TextoIzquierdap2("No CPU:" & Utils.getCPU_ID() + "-" + dtDatosEmpresa.Rows(0)("id_facturaPV").ToString, Print2)

                'Inserto Sucursal y Terminal 14/03/2019
                ticket.TextoIzquierdap2("Sucursal:" & dtDatosEmpresa.Rows(0)("sucursal").ToString, Print2)
                ticket.TextoIzquierdap2("Terminal:" & dtDatosEmpresa.Rows(0)("nro_terminal").ToString, Print2)

                ticket.TextoIzquierdap2("Atendido por: " & VariablesLocales.NombreUsuario, Print2)
                ticket.TextoIzquierdap2("Cliente: " + dtDatosEmpresa.Rows(0)("cliente"), Print2)
                ticket.CambioLineaP2(Print2)

                dtDetalleFactura = pData.Tables(1)
                If dtDetalleFactura.Rows.Count > 0 Then
                    ticket.EncabezadoVentaP2(Print2)
                End If

                ticket.LineasGuionP2(Print2)

                If dtDetalleFactura.Rows.Count > 0 Then

                    For Each fila As DataRow In dtDetalleFactura.Rows()
                        ticket.AgregaArticulop2(fila("descripcion_producto"), CDbl(fila("cantidad")), fila("monto_total_linea"), Print2)

                        'Pedidos
                        Dim observacionesPedido As String = ""
                        For Each filaPedido As DataRow In dtObservacionesPedido.Rows
                            If filaPedido("codigo_producto") = fila("codigo_producto") Then
                                observacionesPedido = filaPedido("observaciones")
                            End If
                        Next

                        If observacionesPedido.Trim <> "" Then
                            ticket.TextoIzquierdap2("Obs: " & observacionesPedido, Print2)
                        End If
                    Next
                Else
                    ticket.TextoCentroP2("No hay detalles para mostrar.", Print2)
                End If

                ticket.LineasGuionP2(Print2)

                ticket.TextoCentroP2("www.lantadexcr.com", Print2)
                ticket.CortaTicketp2(Print2)

            End If

        Catch ex As Exception
            ' Failures while building the ticket, such as a missing column or a missing table 1,
            ' are shown in a message box and no cut is sent.
            MsgBox(ex.ToString())

        End Try

    End Sub


    ''' <summary>
    ''' Centers a form horizontally on the primary screen's working area and pins it to the top
    ''' edge. The argument is late-bound, so any object with width, Top and Left members works, and
    ''' a wrong member name only fails at run time. For a working width of 1366 and a form width of
    ''' 800, Left becomes 283.
    ''' </summary>
    Public Shared Sub CentrarFormulario(Formulario As Object)

        Dim X As Object
        X = (Screen.PrimaryScreen.WorkingArea.Width - Formulario.width) / 2

        Formulario.Top = 0
        Formulario.Left = X

    End Sub

    ''' <summary>
    ''' Prints raw text on the named printer through a fresh CreaTicket and returns whatever
    ''' ImprimirDirecto reports.
    ''' </summary>
    Public Shared Function ImprimirTexto(texto As String, impresora As String) As Boolean


        Return New CreaTicket().ImprimirDirecto(texto, impresora)

    End Function

    ''' <summary>
    ''' Returns the last IPv4 address among the host's addresses, skipping IPv6 ones, or an empty
    ''' string if there is none. With two IPv4 adapters, the one listed later wins.
    ''' </summary>
    Public Shared Function GetLocalIp() As String

        Dim host As IPAddress() = Dns.GetHostAddresses(Dns.GetHostName())
        Dim ip As String = ""

        For Each _ip As IPAddress In host
            If _ip.AddressFamily = AddressFamily.InterNetwork Then
                ip = _ip.ToString
            End If
        Next
        Return ip
    End Function

    ''' <summary>
    ''' Reads a weight from a serial scale and returns it as text after ConvertirPeso. If anything
    ''' fails, it shows a message and returns "".
    ''' </summary>
    Public Shared Function TraerPesoRomana(puerto As String) As String
        Dim serialPort As New System.IO.Ports.SerialPort()
        Try


            ' If any of the five connection settings is blank, the configuration loader runs
            ' first. The settings are read only after this check, so it has to stay ahead of them.
            If VariablesLocales.VG_protocolo = "" Or VariablesLocales.VG_portname = "" Or VariablesLocales.VG_baudrate = "" Or VariablesLocales.VG_parity = "" Or VariablesLocales.VG_stopbits = "" Then
                obtnerConfiguracionDispositivosUsuariosFentabex()
            End If

            'Puerto
            serialPort.PortName = "COM" + VariablesLocales.VG_portname

            'BaudRate
            serialPort.BaudRate = VariablesLocales.VG_baudrate

            'Parity
            If VariablesLocales.VG_parity = "None" Then
                serialPort.Parity = IO.Ports.Parity.None
            Else
                ' Any parity other than "None" is parsed case-insensitively from the setting's
                ' name, e.g. "even" becomes Parity.Even. An unknown name raises and lands in the
                ' Catch.
                serialPort.Parity = CType([Enum].Parse(GetType(IO.Ports.Parity), VariablesLocales.VG_parity, True), IO.Ports.Parity)
            End If

            'StopBits
            serialPort.StopBits = CInt(VariablesLocales.VG_stopbits)
            ' The port name is COM plus the setting, e.g. "3" gives COM3. Baud rate and stop bits
            ' are converted implicitly from their text settings, so non-numeric values raise
            ' before the port opens.
            serialPort.Open()

            ' The request is a fixed byte sequence built from a hex string and written in full.
            Dim _mensaje As Byte() = Utils.HexStringToByteArray("39383030303030310D0A")
            serialPort.Write(_mensaje, 0, _mensaje.Length)

            ' espero de resp de la romana
            System.Threading.Thread.Sleep(3000)
            ' After a fixed three-second wait, ReadExisting returns only what is already in the
            ' buffer and does not wait longer. A slower reply is not read, so the text passed to
            ' ConvertirPeso may be partial or empty.
            Dim respuesta As String = serialPort.ReadExisting()
            serialPort.Close()
            Return Utils.ConvertirPeso(respuesta)
        Catch ex As Exception
            ' Closes the port if it was opened before the failure, so it is released before the
            ' message box and the empty result.
            If serialPort.IsOpen Then serialPort.Close()
            MsgBox("Error al intentar conectar a la balanza. Detalles: " & ex.Message)
            Return ""
        End Try

    End Function

End Class
