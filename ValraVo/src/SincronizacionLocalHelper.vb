' Moves point-of-sale data between a local database service and a remote WCF service, in both
' directions. Upload methods read pending local customers, products, invoices and payments, send
' them to the remote service, and then mark accepted customers and products as synchronized or
' delete accepted invoices locally. Download methods first push pending local records, then fetch
' the remote lists, delete the local synchronized copies, reload them and refresh the reference
' tables cached on VariablesLocales. Every remote call goes through the client returned by
' Instancia, and the calls share the client id, user and time zone kept on VariablesLocales. A
' background handler runs the three uploads in turn, checking before each one that the service
' host answers.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net


Public Class SincronizacionLocalHelper

    ''' <summary>
    ''' Writes a downloaded product DataSet into the local database through a fresh local-service
    ''' object. It returns True once the call completes; any exception is rethrown, so False is
    ''' never returned.
    ''' </summary>
    Public Function SincronizarProductosLocalmente(data As DataSet) As Boolean
        Try
            Dim AccesoLocal As New AccesoLocalDB.FentabexToolsServiceLocal
            AccesoLocal.SincronizarProductosLocalmente(data)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as the product loader, for product taxes; it runs after the product rows have
    ''' been reloaded.
    ''' </summary>
    Public Function SincronizarImpuestosProductosLocalmente(data As DataSet) As Boolean
        Try
            Dim AccesoLocal As New AccesoLocalDB.FentabexToolsServiceLocal
            AccesoLocal.SincronizarImpuestosProductosLocalmente(data)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same pattern for product discounts, the last of the three product-related reloads.
    ''' </summary>
    Public Function SincronizarDescuentosProductosLocalmente(data As DataSet) As Boolean
        Try
            Dim AccesoLocal As New AccesoLocalDB.FentabexToolsServiceLocal
            AccesoLocal.SincronizarDescuentosProductosLocalmente(data)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for billing customers; it is called after the local synchronized customers have
    ''' been deleted.
    ''' </summary>
    Public Function SincronizarClientesFacturacionLocalmente(data As DataSet) As Boolean
        Try
            Dim AccesoLocal As New AccesoLocalDB.FentabexToolsServiceLocal
            AccesoLocal.SincronizarClientesFacturacionLocalmente(data)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for the client's users, used by the user download.
    ''' </summary>
    Public Function SincronizarUsuariosClienteLocalmente(data As DataSet) As Boolean
        Try
            Dim AccesoLocal As New AccesoLocalDB.FentabexToolsServiceLocal
            AccesoLocal.SincronizarUsuariosClienteLocalmente(data)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Each Cargar method replaces one cached table on VariablesLocales with a remote result for
    ''' the current client. Any exception is swallowed, so on failure the previous cached value
    ''' stays in place and the caller is not told.
    ''' </summary>
    Sub CargarProveedoresActivos()

        Try
            VariablesLocales.ProveedoresActivosAux = FentabexToolsServiceClientInstance.Instancia.SelectProveedoresActivos(id_cliente_ws:=VariablesLocales.id_cliente_ws).Tables(0)

        Catch ex As Exception

        End Try

    End Sub

    Sub CargarCategoriasProductosActivas()

        Try
            ' Only the first table of the returned DataSet is kept.
            VariablesLocales.CategoriasProductosAux = FentabexToolsServiceClientInstance.Instancia.SelectCategoriasActivas(id_cliente_ws:=VariablesLocales.id_cliente_ws).Tables(0)

        Catch ex As Exception

        End Try

    End Sub

    Sub CargarLocalizacionPVActivas()

        Try
            ' Refreshes the cached active locations after a product reload.
            VariablesLocales.LocalizacionesActivasAux = FentabexToolsServiceClientInstance.Instancia.SelectLocalizacionPVActivas(id_cliente_ws:=VariablesLocales.id_cliente_ws).Tables(0)

        Catch ex As Exception

        End Try

    End Sub

    Sub CargarUnidadMedidasInternasActivas()
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The unit table is read through Instancia again rather than through the local client
            ' variable; both come from the same property.
            VariablesLocales.UnidadesMedidaInternasAux = FentabexToolsServiceClientInstance.Instancia.SelectUnidadMedidasintActivas(id_cliente_ws:=VariablesLocales.id_cliente_ws).Tables(0)

        Catch ex As Exception

        End Try

    End Sub

    Sub CargarTarifasTipoCambio()
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The exchange-rate call passes a fixed code argument along with the client id.
            VariablesLocales.TarifasTipoCambioClienteAux = FentabexToolsServiceClientInstance.Instancia.SelecttarifasTipoCambio(id_cliente_ws:=VariablesLocales.id_cliente_ws, codigo:="").Tables(0)

        Catch ex As Exception

        End Try

    End Sub

    Sub CargarConfiguracionesClienteWs()
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Company data is requested with the client id passed as pUserId.
            VariablesLocales.ConfiguracionesClienteWS = FentabexToolsServiceClientInstance.Instancia.ObtenerDatosEmpresa(pUserId:=VariablesLocales.id_cliente_ws).Tables(0)

        Catch ex As Exception

        End Try

    End Sub

    Sub CargarFormasPagoClienteWs()
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Cached payment-method accounts are replaced with the first returned table.
            VariablesLocales.FormasPago = FentabexToolsServiceClientInstance.Instancia.SelectCuentasFormasdePagoActivas(id_cliente_ws:=VariablesLocales.id_cliente_ws).Tables(0)

        Catch ex As Exception

        End Try

    End Sub

    Sub CargarTipoPagoClienteWs()
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Unlike the other loaders, the whole return value of SelectTipoPago is stored, not
            ' the first table of a DataSet, and no client id is passed.
            VariablesLocales.TipoPagos = FentabexToolsServiceClientInstance.Instancia.SelectTipoPago()
        Catch ex As Exception
        End Try
    End Sub

    Sub CargarTiposExoneraciones()
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            ' Exemption types are likewise stored as returned, with no client id.
            VariablesLocales.TiposExoneraciones = FentabexToolsServiceClientInstance.Instancia.SelectTiposExoneraciones()
        Catch ex As Exception
        End Try
    End Sub

    Sub CargarDatosParaImprimir()
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Ticket-printing data depends on the user's branch, terminal and location as well as
            ' the client id, so it must be reloaded whenever those change.
            VariablesLocales.DatosEmpresaImpresion = FentabexToolsServiceClientInstance.Instancia.DatosImprimirTicketTerminal(VariablesLocales.id_cliente_ws, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion).Tables(0)


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the client's economic activities and thins out repeated rows before caching the table;
    ''' as with the other loaders, any exception leaves the previous cache unchanged.
    ''' </summary>
    Friend Sub CargarActividadesEconomicasClienteWS()

        Try

            Dim dtActividadesEconomicas As DataTable

            Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' The two Nothing arguments and the "S" flag are passed to the remote selection as
            ' they stand.
            dtActividadesEconomicas = client.SelectActividadesCliente(VariablesLocales.id_cliente_ws, Nothing, Nothing, "S").Tables(0)

            If dtActividadesEconomicas.Rows.Count > 0 Then
                ' Groups the rows by the anonymous activity and code value and keeps only the
                ' groups holding more than one row.
                Dim ListaDups = (From r In dtActividadesEconomicas
                  Group r By Dups = New With {Key .Actividad = (r.Item("Actividad")), .Codigo = (r.Item("Código Actividad"))} Into Group
                  Where Group.Count > 1
                  Select Dups).ToList

                ' For each repeated group, every row carrying that group's code is collected and
                ' all but the first are removed. For example, three rows with code 5 leave only
                ' the first one of them in the table.
                For i = 0 To ListaDups.Count - 1

                    Dim Borrado = From r In dtActividadesEconomicas Where r.Item("Código Actividad") = ListaDups.ElementAt(i).Codigo
                    ' The query is materialised with ToList before any row is removed, because
                    ' removing rows while the query is still enumerating the table would change
                    ' the collection under it.
                    Dim FullList = (From r In Borrado Select r).ToList

                    For j As Integer = 0 To FullList.Count - 1
                        If j <> 0 Then
                            dtActividadesEconomicas.Rows.Remove(FullList(j))
                        End If
                    Next
                Next
            End If


            ' The cache is assigned only after deduplication, so readers never see the table with
            ' its repeated rows.
            VariablesLocales.ActividadesEconomicasClienteWs = dtActividadesEconomicas
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the pending local customers and products. Callers use table 0 for customers, 1 for
    ''' products, 2 for product taxes and 3 for discounts. On a timeout, fault or communication
    ''' exception it shows a message, aborts the remote client and returns Nothing; other exceptions
    ''' propagate.
    ''' </summary>
    Public Function ObtenerClientesYProductosNoSincronizados(ByVal id_cliente_ws As Integer) As DataSet

        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim localService As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim NewSet As New DataSet
            NewSet = localService.SelectClientesYProductosNoSincronizados(id_cliente_ws)
            Return NewSet
        Catch tout As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Abort tears down the remote client's channel at once instead of closing it
            ' gracefully, even though the failing call here was local.
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            client.Abort()
        Catch comm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            client.Abort()
        End Try
    End Function

    ''' <summary>
    ''' Reads the pending local invoices and payments; the manual argument is passed to the local
    ''' query unchanged. The invoice upload reads tables 0, 1, 5 and 6 of the result. Error handling
    ''' matches the customer and product reader, returning Nothing on the three caught exception
    ''' types.
    ''' </summary>
    Public Function ObtenerFacturasYPagosNoSincronizados(ByVal id_cliente_ws As Integer, manual As String) As DataSet

        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim localService As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim NewSet As New DataSet
            NewSet = localService.SelectFacturasYPagosNoSincronizados(id_cliente_ws:=id_cliente_ws, manual:=manual)
            Return NewSet
        Catch tout As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            client.Abort()
        Catch comm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            client.Abort()
        End Try
    End Function


    ''' <summary>
    ''' The work runs on the thread pool through Task.Run, and that task is not awaited, so the
    ''' handler returns at once. Connectivity is checked again before each step, so a link lost
    ''' midway skips the remaining uploads. Customers go first, then products, then invoices.
    ''' </summary>
    Friend Sub SincronizacionAutomaticaPeriodica(sender As Object, e As EventArgs)
        Task.Run(
            Sub()
                Try
                    If CheckForInternetConnection() = True Then
                        ' The returned Task is not awaited. These functions contain no Await, so
                        ' they run to completion before returning, but any exception they throw is
                        ' stored in the Task rather than reaching the Catch below.
                        SincronizarClientes(True)
                    End If
                    If CheckForInternetConnection() = True Then
                        SincronizarProductos(True)
                    End If
                    If CheckForInternetConnection() = True Then
                        ' The invoice upload is given the fixed manual value "0".
                        SincronizarFacturasDetallesYPagos(True, "0")
                    End If
                Catch ex As Exception

                End Try

            End Sub)

    End Sub

    ''' <summary>
    ''' True when the server of the service answers on its endpoint's host and port within three
    ''' seconds: that is the connection the synchronisation needs. Any failure yields False.
    ''' </summary>
    Function CheckForInternetConnection() As Boolean
        Try
            Dim servidor As Uri = FentabexToolsServiceClientInstance.Instancia.Endpoint.Address.Uri
            Using client As New Sockets.TcpClient()
                ' Wait(3000) returns False if the connection has not finished within three
                ' seconds; a refused or failed connection makes Wait throw, which the Catch turns
                ' into False. Connected is checked as well, so only an established socket counts.
                Return client.ConnectAsync(servidor.Host, servidor.Port).Wait(3000) AndAlso client.Connected
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Downloads the remote product catalogue and replaces the local copy, then refreshes the
    ''' product-related caches and reports the row counts. Every path that returns yields True: the
    ''' three caught exception types show a message, abort the client and reach the final Return
    ''' True.
    ''' </summary>
    Public Async Function ObtenerYSincronizarProductosDesdeServidorRemoto(ByVal id_cliente_ws As Integer) As Task(Of Boolean)
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The production client comes from the same Instancia property as the client aborted
            ' in the handlers.
            Dim client_producion As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Localservice As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim Web_items_para_sincronizar_Listado As New DataSet
            Dim Web_items_impuestos_para_sincronizar_Listado As New DataSet
            Dim Web_items_descuentos_para_sincronizar_Listado As New DataSet

            ' Pending local products are pushed first and the accepted ones marked, so the lists
            ' downloaded next already hold them. Exceptions from it surface at this Await, and only
            ' the three service exception types below are caught.
            Await SincronizarProductos(True)

            ' All three remote lists are downloaded before anything local is deleted, so a failed
            ' download leaves local product data untouched.
            Web_items_para_sincronizar_Listado = client_producion.SelectProductosParaSincronizarLocalmente(id_cliente_ws)
            Web_items_impuestos_para_sincronizar_Listado = client_producion.SelectImpuestosProductosParaSincronizarLocalmente(id_cliente_ws)
            Web_items_descuentos_para_sincronizar_Listado = client_producion.SelectDescuentosProductosParaSincronizarLocalmente(id_cliente_ws)

            ' Local synchronized product data is deleted before the three reloads. If a reload
            ' throws, the local product data stays partly deleted until the next successful run.
            Localservice.EliminarDatosProductosSincronizados(id_cliente_ws)
            Me.SincronizarProductosLocalmente(Web_items_para_sincronizar_Listado)
            Me.SincronizarImpuestosProductosLocalmente(Web_items_impuestos_para_sincronizar_Listado)
            Me.SincronizarDescuentosProductosLocalmente(Web_items_descuentos_para_sincronizar_Listado)

            Dim CantidadProductosSync As Integer = 0
            Dim CantidadImpuestosProductosSync As Integer = 0
            Dim CantidadDescuentosProductosSync As Integer = 0

            ' The counts reported are the row counts of the first table of each downloaded set.
            ' For example, 120 products, 95 taxes and 0 discounts give a message listing 120, 95
            ' and 0.
            CantidadProductosSync = Web_items_para_sincronizar_Listado.Tables(0).Rows.Count
            CantidadImpuestosProductosSync = Web_items_impuestos_para_sincronizar_Listado.Tables(0).Rows.Count
            CantidadDescuentosProductosSync = Web_items_descuentos_para_sincronizar_Listado.Tables(0).Rows.Count

            ' The categories, locations, suppliers and units tables are refreshed after the
            ' catalogue reload so that lookups match the new products.
            CargarCategoriasProductosActivas()
            CargarLocalizacionPVActivas()
            CargarProveedoresActivos()
            CargarUnidadMedidasInternasActivas()

            ' This confirmation is shown from whatever thread runs the method.
            MsgBox("Sincronización Correcta.  " & vbCrLf & " - Productos sincronizados: " & CantidadProductosSync & " " & vbCrLf &
                   " - Impuestos Productos sincronizados: " & CantidadImpuestosProductosSync & " " & vbCrLf &
                   " - Descuentos Productos sincronizados: " & CantidadDescuentosProductosSync, MsgBoxStyle.Information, "Sicronización de productos")

            Return True
        Catch tout As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            client.Abort()
        Catch comm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            client.Abort()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Downloads the remote billing customers and replaces the local copy, then refreshes every
    ''' customer- and company-related cache and reports the count. It returns True on every path
    ''' that returns, as the product download does.
    ''' </summary>
    Public Async Function ObtenerYSincronizarClientesFacturacionDesdeServidor(ByVal id_cliente_ws As Integer) As Task(Of Boolean)
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client_producion As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Localservice As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim Web_items_para_sincronizar_Listado As New DataSet


            ' Pending local customers are pushed first, so the list downloaded next already holds
            ' them. Exceptions from this call other than the three caught types propagate to the
            ' caller.
            Await SincronizarClientes(True)

            Web_items_para_sincronizar_Listado = client_producion.SelectClientesFacturacionParaSincronizarLocalmente(id_cliente_ws)

            ' The delete and reload happen only after the download succeeded, so a failed download
            ' keeps the existing local customers.
            Localservice.EliminarDatosClientesFacturacionSincronizados(id_cliente_ws)
            Me.SincronizarClientesFacturacionLocalmente(Web_items_para_sincronizar_Listado)

            Dim CantidadClientesSync As Integer = 0

            ' The count is the row count of the first downloaded table.
            CantidadClientesSync = Web_items_para_sincronizar_Listado.Tables(0).Rows.Count

            ' The company data, activities, payment methods, exemptions and print data are
            ' reloaded here together with the exchange rates. Each loader swallows its own
            ' failure, so one failing load does not stop the others.
            CargarTarifasTipoCambio()
            CargarConfiguracionesClienteWs()
            CargarActividadesEconomicasClienteWS()
            CargarFormasPagoClienteWs()
            CargarTipoPagoClienteWs()
            CargarTiposExoneraciones()
            CargarDatosParaImprimir()

            MsgBox("Sincronización Correcta.  " & vbCrLf & " - Clientes sincronizados: " & CantidadClientesSync, MsgBoxStyle.Information, "Sincronización de clientes")
            Return True
        Catch tout As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            client.Abort()
        Catch comm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            client.Abort()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sends every pending product, tax and discount in a single remote call. With limpiar True,
    ''' each result row whose ERRONEA is "0" marks that product and location as synchronized
    ''' locally, and the Task's result is Nothing. With limpiar False, nothing is marked and the
    ''' result table is returned for display. There is no Try, so failures end up in the returned
    ''' Task.
    ''' </summary>
    Public Async Function SincronizarProductos(limpiar As Boolean) As Task(Of DataTable)
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim localService = New AccesoLocalDB.FentabexToolsServiceLocal
        Dim SetClientesProductos = ObtenerClientesYProductosNoSincronizados(VariablesLocales.id_cliente_ws)
        ' Tables 1, 2 and 3 of the pending set hold products, taxes and discounts; table 0, the
        ' customers, is used by the customer upload.
        Dim TableProductos As DataTable = SetClientesProductos.Tables(1)
        Dim TableImpuestosProductos As DataTable = SetClientesProductos.Tables(2)
        Dim TableDescuentosProductos As DataTable = SetClientesProductos.Tables(3)

        Dim TableResultados = client.SincronizarProductosRemoto(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria,
                                                               TableProductos, TableImpuestosProductos, TableDescuentosProductos)


        If limpiar = True Then

            For Each onerow In TableResultados.Rows
                ' Only accepted rows are marked, so rejected products stay pending and are sent
                ' again on the next run.
                If onerow("ERRONEA") = "0" Then
                    localService.ActualizarProductoSincronizado(VariablesLocales.id_cliente_ws, onerow("CODIGO PRODUCTO"), onerow("LOCALIZACION"))
                End If
            Next

        Else
            Return TableResultados
        End If

    End Function

    ''' <summary>
    ''' Sends pending customers one remote call at a time, each call carrying the customer row and
    ''' its own address, phone and e-mail tables. The first row of each call's result is collected
    ''' into SalidaResultados. With limpiar True, accepted customers are marked as synchronized
    ''' locally and Nothing is returned. Otherwise the collected results are returned without
    ''' marking anything.
    ''' </summary>
    Public Async Function SincronizarClientes(limpiar As Boolean) As Task(Of DataTable)
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim localService = New AccesoLocalDB.FentabexToolsServiceLocal
        Dim SetClientes As DataTable = ObtenerClientesYProductosNoSincronizados(VariablesLocales.id_cliente_ws).Tables(0)
        ' The result columns must match the column names of the remote result rows, because
        ' ImportRow copies values by column name.
        Dim SalidaResultados As New DataTable("resultado")

        SalidaResultados.Columns.Add("IDENTIFICACION")
        SalidaResultados.Columns.Add("TIPO IDENTIFICACION")
        SalidaResultados.Columns.Add("MENSAJE")
        SalidaResultados.Columns.Add("ERRONEA")

        ' The three child tables are created once and reused for every customer; their column
        ' names are the ones the remote call receives.
        Dim TableTelefonos As New DataTable("table")
        TableTelefonos.Columns.Add("id_cliente_ws")
        TableTelefonos.Columns.Add("id_tipo_identificacion")
        TableTelefonos.Columns.Add("identificacion_cliente")
        TableTelefonos.Columns.Add("id_tipo_telefono")
        TableTelefonos.Columns.Add("id_pais")
        TableTelefonos.Columns.Add("telefono")
        TableTelefonos.Columns.Add("indicador_principal")
        TableTelefonos.Columns.Add("EsClienteFentabex")

        Dim TableUbicaciones As New DataTable("table")
        TableUbicaciones.Columns.Add("id_cliente_ws")
        TableUbicaciones.Columns.Add("id_tipo_identificacion")
        TableUbicaciones.Columns.Add("identificacion_cliente")
        TableUbicaciones.Columns.Add("id_provincia")
        TableUbicaciones.Columns.Add("id_canton")
        TableUbicaciones.Columns.Add("id_distrito")
        TableUbicaciones.Columns.Add("id_barrio")
        TableUbicaciones.Columns.Add("sennas")
        TableUbicaciones.Columns.Add("indicador_principal")
        TableUbicaciones.Columns.Add("EsClienteFentabex")

        Dim TableCorreos As New DataTable("table")
        TableCorreos.Columns.Add("id_cliente_ws")
        TableCorreos.Columns.Add("id_tipo_identificacion")
        TableCorreos.Columns.Add("identificacion_cliente")
        TableCorreos.Columns.Add("correo")
        TableCorreos.Columns.Add("indicador_principal")
        TableCorreos.Columns.Add("EsClienteFentabex")

        For Each onerow As DataRow In SetClientes.Rows
            ' Each call carries only this customer with its own address, phone and e-mail, so the
            ' first row of its result is this customer's.
            Dim ClienteActual As DataTable = SetClientes.Clone()
            ClienteActual.ImportRow(onerow)
            ' The child tables are cleared on every pass so that one customer's address, phone or
            ' e-mail is never sent with the next customer.
            TableUbicaciones.Rows.Clear()
            TableTelefonos.Rows.Clear()
            TableCorreos.Rows.Clear()

            ' A child row is added only when the source field is neither DBNull nor empty, so a
            ' customer without an address sends an empty address table.
            If Not IsDBNull(onerow.Item("id_provincia")) Then
                If onerow.Item("id_provincia") <> "" Then
                    Dim UbicacionRow = TableUbicaciones.NewRow()
                    ' The id_cliente_ws column of each child row is taken from a field of the
                    ' customer row, not from VariablesLocales.
                    UbicacionRow("id_cliente_ws") = onerow.Item("id_cliente_fentabex")
                    UbicacionRow("id_tipo_identificacion") = onerow.Item("id_tipo_identificacion")
                    UbicacionRow("identificacion_cliente") = onerow.Item("identificacion_cliente")
                    UbicacionRow("id_provincia") = onerow.Item("id_provincia")
                    UbicacionRow("id_canton") = onerow.Item("id_canton")
                    UbicacionRow("id_distrito") = onerow.Item("id_distrito")
                    UbicacionRow("id_barrio") = onerow.Item("id_barrio")
                    UbicacionRow("sennas") = onerow.Item("sennas")
                    ' Every child row gets the same fixed indicator and flag values.
                    UbicacionRow("indicador_principal") = "1"
                    UbicacionRow("EsClienteFentabex") = "N"
                    TableUbicaciones.Rows.Add(UbicacionRow)
                End If
            End If

            If Not IsDBNull(onerow.Item("id_tipo_telefono")) Then
                ' The phone type is converted with ToString before the empty check, unlike the
                ' province and e-mail fields.
                If onerow.Item("id_tipo_telefono").ToString <> "" Then
                    Dim TelefonoRow = TableTelefonos.NewRow()
                    TelefonoRow("id_cliente_ws") = onerow.Item("id_cliente_fentabex")
                    TelefonoRow("id_tipo_identificacion") = onerow.Item("id_tipo_identificacion")
                    TelefonoRow("identificacion_cliente") = onerow.Item("identificacion_cliente")
                    TelefonoRow("id_tipo_telefono") = onerow.Item("id_tipo_telefono")
                    ' The phone's country comes from the customer's id_pais_telefono column.
                    TelefonoRow("id_pais") = onerow.Item("id_pais_telefono")
                    TelefonoRow("telefono") = onerow.Item("telefono")
                    TelefonoRow("indicador_principal") = "1"
                    TelefonoRow("EsClienteFentabex") = "N"
                    TableTelefonos.Rows.Add(TelefonoRow)
                End If
            End If

            If Not IsDBNull(onerow.Item("correo")) Then
                If onerow.Item("correo") <> "" Then
                    Dim CorreoRow = TableCorreos.NewRow()
                    CorreoRow("id_cliente_ws") = onerow.Item("id_cliente_fentabex")
                    CorreoRow("id_tipo_identificacion") = onerow.Item("id_tipo_identificacion")
                    CorreoRow("identificacion_cliente") = onerow.Item("identificacion_cliente")
                    CorreoRow("correo") = onerow.Item("correo")
                    CorreoRow("indicador_principal") = "1"
                    CorreoRow("EsClienteFentabex") = "N"
                    TableCorreos.Rows.Add(CorreoRow)
                End If
            End If

            Dim TableResultado = client.SincronizarClientesRemoto(
                VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria, ClienteActual, TableUbicaciones, TableTelefonos, TableCorreos)

            ' Only the first result row is kept per customer.
            SalidaResultados.ImportRow(TableResultado.Rows.Item(0))
        Next

        If limpiar = True Then

            For Each onerow In SalidaResultados.Rows
                If onerow("ERRONEA") = "0" Then
                    ' An accepted customer is marked by its identification and identification
                    ' type, which the result row must carry.
                    localService.ActualizarClienteSincronizado(VariablesLocales.id_cliente_ws, onerow("IDENTIFICACION"), onerow("TIPO IDENTIFICACION"))
                End If
            Next
        Else
            Return SalidaResultados
        End If

    End Function

    ''' <summary>
    ''' Sends pending invoices one remote call at a time, each with its own details, payments and
    ''' payment history, and collects the first result row of each call. With limpiar True, accepted
    ''' invoices are deleted locally rather than marked, and Nothing is returned. Otherwise the
    ''' collected results are returned.
    ''' </summary>
    Public Async Function SincronizarFacturasDetallesYPagos(limpiar As Boolean, manual As String) As Task(Of DataTable)
        Dim MensajeResultado = New DataTable("resultado")
        Dim SetFacturasYPagos As DataSet = ObtenerFacturasYPagosNoSincronizados(VariablesLocales.id_cliente_ws, manual:=manual)
        MensajeResultado.Columns.Add("N° FACTURA")
        MensajeResultado.Columns.Add("SUCURSAL")
        MensajeResultado.Columns.Add("N° TERMINAL")
        MensajeResultado.Columns.Add("LOCALIZACION")
        MensajeResultado.Columns.Add("MENSAJE")
        MensajeResultado.Columns.Add("ERRONEA")

        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim localService = New AccesoLocalDB.FentabexToolsServiceLocal


        ' Tables 0, 1, 5 and 6 hold invoices, details, payments and payment history; the other
        ' tables of the set are not read here.
        Dim TableFactura As DataTable = SetFacturasYPagos.Tables(0)
        Dim TableDetallesFactura As DataTable = SetFacturasYPagos.Tables(1)
        Dim TablePagosFactura As DataTable = SetFacturasYPagos.Tables(5)
        Dim TableHistoricoPagosFactura As DataTable = SetFacturasYPagos.Tables(6)


        ' Clone copies only the schema. This one-row table is cleared and refilled for each
        ' invoice, so each call carries exactly one invoice.
        Dim TableFacturaLista As DataTable = TableFactura.Clone
        ' The price-change setting is read once and sent unchanged with every invoice.
        Dim CambioPrecioSinImpuesto As String = VariablesLocales.CambioPrecioSinImpuesto
        TableFacturaLista.TableName = "factura"

        For Each onerow As DataRow In TableFactura.Rows
            Dim TableDetallesFacturaFiltrado As DataTable
            Dim TablePagosFacturaFiltrado As DataTable
            Dim TableHistoricoPagosFacturaFiltrado As DataTable
            Dim id_factura As Object = onerow.Item("id_facturaPV")

            ' Empty named tables are set up first, so an invoice without details or payments still
            ' sends empty tables instead of Nothing.
            TableDetallesFacturaFiltrado = New DataTable("detalles")
            TablePagosFacturaFiltrado = New DataTable("pagoprincipal")
            TableHistoricoPagosFacturaFiltrado = New DataTable("historialpagos")

            TableFacturaLista.Rows.Clear()


            ' The Any check comes first because CopyToDataTable throws on an empty sequence.
            ' Details match on id_factura, while payments and history match on id_facturaPV.
            If (From detalle In TableDetallesFactura Where detalle.Field(Of Integer)("id_factura") = id_factura Select detalle).Any Then
                TableDetallesFacturaFiltrado = (From detalle In TableDetallesFactura Where detalle.Field(Of Integer)("id_factura") = id_factura Select detalle).CopyToDataTable
                TableDetallesFacturaFiltrado.TableName = "detalles"
            End If

            If (From detalle In TablePagosFactura Where detalle.Field(Of Integer)("id_facturaPV") = id_factura Select detalle).Any Then
                TablePagosFacturaFiltrado = (From detalle In TablePagosFactura Where detalle.Field(Of Integer)("id_facturaPV") = id_factura Select detalle).CopyToDataTable
                TablePagosFacturaFiltrado.TableName = "pagofactura"

                ' The payment history is filtered only when the invoice has payments.
                TableHistoricoPagosFacturaFiltrado = (From detalle In TableHistoricoPagosFactura Where detalle.Field(Of Integer)("id_facturaPV") = id_factura Select detalle).CopyToDataTable
                TableHistoricoPagosFacturaFiltrado.TableName = "historicopagosfactura"
            End If
            TableFacturaLista.ImportRow(onerow)

            Dim MensajeResultadoFactura = client.SincronizarFacturasRemoto(
                VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria,
            TableFacturaLista, TableDetallesFacturaFiltrado, TablePagosFacturaFiltrado, TableHistoricoPagosFacturaFiltrado, CambioPrecioSinImpuesto)

            ' Only the first row of each call's result is collected.
            MensajeResultado.ImportRow(MensajeResultadoFactura.Rows.Item(0))
        Next

        If limpiar = True Then

            For Each onerow In MensajeResultado.Rows
                If onerow("ERRONEA") = "0" Then
                    ' An accepted invoice is identified by its number, branch, terminal and
                    ' location together, and is removed from the local database with the current
                    ' user and time zone.
                    localService.EliminarFacturaSincronizada(VariablesLocales.id_cliente_ws, onerow("N° FACTURA"), onerow("SUCURSAL"), onerow("N° TERMINAL"), onerow("LOCALIZACION"), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                End If
            Next
        Else
            Return MensajeResultado
        End If

    End Function

    ''' <summary>
    ''' Downloads the client's users and replaces the local copy, with no upload first, then reports
    ''' the count. Like the other downloads, it returns True on every path that returns.
    ''' </summary>
    Public Async Function ObtenerYSincronizarUsuariosClienteDesdeServidor(ByVal id_cliente_ws As Integer) As Task(Of Boolean)
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim client_producion As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Localservice As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim SetUsuariosCliente As New DataSet

            SetUsuariosCliente = client_producion.SelectUsuariosClienteParaSincronizarLocalmente(id_cliente_ws)

            ' The local users are deleted only after the download has returned, so a failed
            ' download keeps the existing users.
            Localservice.EliminarDatosUsuariosClienteSincronizados(id_cliente_ws)
            Me.SincronizarUsuariosClienteLocalmente(SetUsuariosCliente)

            Dim CantidadUsuariosClienteSync As Integer = 0
            ' The count shown is the row count of the first downloaded table.
            CantidadUsuariosClienteSync = SetUsuariosCliente.Tables(0).Rows.Count

            MsgBox("Sincronización Correcta.  " & vbCrLf & " - Usuarios sincronizados: " & CantidadUsuariosClienteSync,
                    MsgBoxStyle.Information, "Sincronización de usuarios")


            Return True
        Catch tout As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            client.Abort()
        Catch comm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            client.Abort()
        End Try

        Return True
    End Function

End Class
