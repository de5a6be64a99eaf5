' Formats a proforma ticket for a receipt printer, fetches printable invoice and order data from a
' remote service, identifies the machine through WMI with a fallback for systems without it, and
' stores or removes files in Azure Blob Storage. PrintProforma reads a DataSet whose four tables
' hold header, line items, totals and branch data. It writes them through one CreaTicket in a
' fixed order that ends with a cut, and its CPU line comes from getCPU_ID. The URL that SaveBlob
' returns can be passed back to DeleteImageFromBlob, which keeps only its last path segment.
' Remote calls all go through the shared FentabexToolsServiceClientInstance.Instancia.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.ServiceModel
Imports System.Text
Imports ValraVo.ConsultaFacturacionWS
Imports System.Configuration
Imports System.Security.Cryptography
Imports System.Management
Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.Storage.Blob
Imports System.IO
Partial Public Class Utils
    ''' <summary>
    ''' Expects pData.Tables(0) as header, (1) as line items, (2) as totals and (3) as branch data,
    ''' reading Rows(0) of all but the line items. A missing table, row or column inside the Try
    ''' raises an exception that is caught at the end, so the ticket never reaches CortaTicket. The
    ''' function returns no value.
    ''' </summary>
    Public Shared Function PrintProforma(pData As DataSet)

        Dim headerFacturaTable As DataTable = pData.Tables(0)
        Dim detalleFacturaTable As DataTable
        Dim Sucursaltable As DataTable = pData.Tables(3)

        Dim ticket As New CreaTicket
        Dim PrinterName As String = String.Empty

        Try
            ' Only the exact string "58" selects the CreaTicket methods with the 58 suffix; any
            ' other value, including empty, uses the plain ones. Both branches print the same
            ' fields in the same order. They differ only in layout: date and time share one line
            ' in the wide branch, and the closing message is split differently.
            Select Case VariablesLocales.TamanoPapel
                Case "58"
                    'Obteniendo el nombre comercial del Cliente
                    ticket.TextoCentro58(headerFacturaTable.Rows(0)("nombre_comercial_cliente"))

                    'Obteniendo el nombre juridico del Cliente
                    ticket.TextoCentro58(headerFacturaTable.Rows(0)("nombre_cliente"))

                    'Obteniendo la Identificación del cliente y el telefono
                    ticket.TextoCentro58("Ced: " & headerFacturaTable.Rows(0)("identificacion_cliente") & " | Tel: " & headerFacturaTable.Rows(0)("telefono").ToString())

                    'Obteniendo el correo
                    ticket.TextoCentro58(headerFacturaTable.Rows(0)("correo").ToString())

                    'Obteniendo la dirección de la sucursal
                    If Sucursaltable.Rows(0)("DireccionSucursal").ToString() = "" Then
                        ' This path is taken only when the branch row's address is empty. A DBNull
                        ' address also becomes "" through ToString, so it prints the client's
                        ' canton, district and sennas from the header instead.
                        ticket.TextoCentro58(headerFacturaTable.Rows(0)("nombre_canton") + "," + headerFacturaTable.Rows(0)("nombre_distrito"))
                        ticket.TextoCentro58(headerFacturaTable.Rows(0)("sennas"))
                    Else
                        ticket.TextoCentro58(Sucursaltable.Rows(0)("DireccionSucursal"))
                    End If

                    ticket.CambioLinea()

                    'Obteniendo el numero de factura
                    ticket.TextoCentro58("PROFORMA N" & Chr(248) & ": " & headerFacturaTable.Rows(0)("id_proformaPV").ToString())
                    ticket.CambioLinea()

                    'Obteniendo la fecha y hora de la venta
                    ticket.TextoIzquierda58("Fecha " & Date.Today)
                    ' Date and time come from the clock at print time, not from any column in
                    ' pData, so reprinting an old proforma shows the current moment.
                    ticket.TextoIzquierda58("Hora:" & Now.ToLongTimeString)

                    'Obteniendo el PV y el numero de terminal
                    ticket.TextoIzquierda58("No CPU:" & getCPU_ID() & "-" & headerFacturaTable.Rows(0)("id_proformaPV").ToString())
                    ' The line above calls getCPU_ID on every print, which queries WMI or reads
                    ' /proc/cpuinfo, and joins it to the proforma id with a hyphen: CPU id "ABC"
                    ' and proforma 15 give "No CPU:ABC-15".
                    ticket.TextoIzquierda58("Sucursal:" & headerFacturaTable.Rows(0)("sucursal").ToString())
                    ticket.TextoIzquierda58("Terminal:" & headerFacturaTable.Rows(0)("nro_terminal").ToString())
                    ticket.TextoIzquierda58("Atendido por: " & VariablesLocales.NombreUsuario)

                    'Obteniendo el nombre de la persona que esta facturando
                    ticket.TextoIzquierda58("Cliente: " + headerFacturaTable.Rows(0)("cliente"))
                    ticket.CambioLinea()
                    ticket.EncabezadoVenta58()
                    ticket.LineasGuion58()

                    ' Each line-item row supplies description, quantity and line total. The line
                    ' total is printed as stored, not computed from quantity.
                    detalleFacturaTable = pData.Tables(1)


                    'VENTA FE - NC - ND
                    If detalleFacturaTable.Rows.Count > 0 Then

                        For Each detalleFila As DataRow In detalleFacturaTable.Rows

                            ticket.AgregaArticulo58(detalleFila("descripcion_producto"), detalleFila("cantidad"), detalleFila("monto_total_linea"))

                        Next detalleFila
                    End If

                    ticket.LineasGuion58()
                    ' Totals come straight from the first row of Tables(2). The ticket never sums
                    ' the line items, so SubTotal, tax, discount and TOTAL show the service's
                    ' figures even if they differ from the lines above.
                    ticket.AgregaTotales58("SubTotal", pData.Tables(2).Rows(0)("total_venta"))
                    ticket.AgregaTotales58("Imp.IVA", pData.Tables(2).Rows(0)("total_impuesto"))
                    ticket.AgregaTotales58("Desc.", pData.Tables(2).Rows(0)("total_descuentos"))
                    ticket.AgregaTotales58("TOTAL", pData.Tables(2).Rows(0)("total_comprobante"))
                    ticket.LineasGuion58()

                    ticket.TextoIzquierda58("Condicion de: " & pData.Tables(2).Rows(0)("condicion_venta"))
                    ticket.TextoIzquierda58("Medio de Pago: " & pData.Tables(2).Rows(0)("medio_pago"))

                    'observaciones
                    If Not String.IsNullOrEmpty(pData.Tables(2).Rows(0)("observaciones").ToString) And pData.Tables(2).Rows(0)("observaciones").ToString.Trim.ToUpper <> "SIN OBSERVACIONES" Then
                        ' Printed only when the field is non-empty and still differs from SIN
                        ' OBSERVACIONES after trimming and upper-casing, so " sin observaciones "
                        ' is skipped. DBNull turns into "" through ToString and is skipped as
                        ' well.
                        ticket.TextoIzquierda58("Observaciones: " & pData.Tables(2).Rows(0)("observaciones"))
                    End If

                    ticket.LineasGuion58()
                    ticket.CambioLinea()
                    ticket.CambioLinea()
                    ticket.TextoCentro58("Gracias por su inter" & Chr(233) & "s")
                    ticket.TextoCentro58("Esperamos ser parte de su ")
                    ticket.TextoCentro58("pr" & Chr(162) & "xima compra")
                    ticket.TextoCentro58("")
                    ticket.CambioLinea()
                    ticket.TextoCentro58("Tiquete utilizando Wolksoftware")
                    ticket.TextoCentro58("www.puntoventa.example")

                    ' The cut is the last step. An exception anywhere above jumps straight to the
                    ' Catch and skips this call.
                    ticket.CortaTicket()
                Case Else

                    'Obteniendo el nombre comercial del Cliente
                    ticket.TextoCentro(headerFacturaTable.Rows(0)("nombre_comercial_cliente"))

                    'Obteniendo el nombre juridico del Cliente
                    ticket.TextoCentro(headerFacturaTable.Rows(0)("nombre_cliente"))

                    'Obteniendo la Identificación del cliente y el telefono
                    ticket.TextoCentro("Ced: " & headerFacturaTable.Rows(0)("identificacion_cliente") & " | Tel: " & headerFacturaTable.Rows(0)("telefono").ToString())

                    'Obteniendo el correo
                    ticket.TextoCentro(headerFacturaTable.Rows(0)("correo").ToString())

                    'Obteniendo la dirección de la sucursal
                    If Sucursaltable.Rows(0)("DireccionSucursal").ToString() = "" Then
                        ticket.TextoCentro(headerFacturaTable.Rows(0)("nombre_canton") + "," + headerFacturaTable.Rows(0)("nombre_distrito"))
                        ticket.TextoCentro(headerFacturaTable.Rows(0)("sennas"))
                    Else
                        ticket.TextoCentro(Sucursaltable.Rows(0)("DireccionSucursal"))
                    End If

                    ticket.CambioLinea()

                    'Obteniendo el numero de factura
                    ticket.TextoCentro("PROFORMA N" & Chr(248) & ": " & headerFacturaTable.Rows(0)("id_proformaPV").ToString())
                    ticket.CambioLinea()

                    'Obteniendo la fecha y hora de la venta
                    ticket.TextoExtremos("Fecha " & Date.Today, "Hora:" & Now.ToLongTimeString)

                    'Obteniendo el PV y el numero de terminal
                    ticket.TextoIzquierda("No CPU:" & getCPU_ID() & "-" & headerFacturaTable.Rows(0)("id_proformaPV").ToString())
                    ticket.TextoIzquierda("Sucursal:" & headerFacturaTable.Rows(0)("sucursal").ToString())
                    ticket.TextoIzquierda("Terminal:" & headerFacturaTable.Rows(0)("nro_terminal").ToString())
                    ticket.TextoIzquierda("Atendido por: " & VariablesLocales.NombreUsuario)

                    'Obteniendo el nombre de la persona que esta facturando
                    ticket.TextoIzquierda("Cliente: " + headerFacturaTable.Rows(0)("cliente"))

                    ticket.CambioLinea()
                    ticket.EncabezadoVenta()
                    ticket.LineasGuion()

                    detalleFacturaTable = pData.Tables(1)


                    'VENTA FE - NC - ND
                    If detalleFacturaTable.Rows.Count > 0 Then

                        For Each detalleFila As DataRow In detalleFacturaTable.Rows

                            ticket.AgregaArticulo(detalleFila("descripcion_producto"), detalleFila("cantidad"), detalleFila("monto_total_linea"))

                        Next detalleFila
                    End If

                    ticket.LineasGuion()
                    ticket.AgregaTotales("SubTotal", pData.Tables(2).Rows(0)("total_venta"))
                    ticket.AgregaTotales("Imp.IVA", pData.Tables(2).Rows(0)("total_impuesto"))
                    ticket.AgregaTotales("Desc.", pData.Tables(2).Rows(0)("total_descuentos"))
                    ticket.AgregaTotales("TOTAL", pData.Tables(2).Rows(0)("total_comprobante"))
                    ticket.LineasGuion()

                    ticket.TextoIzquierda("Condicion de: " & pData.Tables(2).Rows(0)("condicion_venta"))
                    ticket.TextoIzquierda("Medio de Pago: " & pData.Tables(2).Rows(0)("medio_pago"))

                    'observaciones
                    If Not String.IsNullOrEmpty(pData.Tables(2).Rows(0)("observaciones").ToString) And pData.Tables(2).Rows(0)("observaciones").ToString.Trim.ToUpper <> "SIN OBSERVACIONES" Then
                        ticket.TextoIzquierda("Observaciones: " & pData.Tables(2).Rows(0)("observaciones"))
                    End If

                    ticket.LineasGuion()
                    ticket.CambioLinea()
                    ticket.CambioLinea()
                    ticket.TextoCentro("Gracias por su inter" & Chr(233) & "s")
                    ticket.TextoCentro("Esperamos ser parte de su pr" & Chr(162) & "xima compra")
                    ticket.TextoCentro("")
                    ticket.CambioLinea()
                    ticket.TextoCentro("Tiquete emitido utilizando Wolksoftware")
                    ticket.TextoCentro("www.puntoventa.example")

                    ticket.CortaTicket()
            End Select


        Catch ex As Exception
            ' The user sees the full exception text, stack trace included, and the function then
            ' ends without returning anything.
            MsgBox(ex.ToString)
        End Try

    End Function


    ''' <summary>
    ''' Credit validations count as active whenever the role setting holds anything other than empty
    ''' or exactly "DEFAULT". The comparison is case-sensitive, so "default" returns True.
    ''' </summary>
    Public Shared Function ValidacionesCreditoFacturaActivas() As Boolean

        If VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Adds the web-service client id from VariablesLocales to the amount and identification, and
    ''' returns the service's string unchanged. Service exceptions are not caught here and reach the
    ''' caller.
    ''' </summary>
    Public Shared Function VerificarLimiteCreditoCliente(ByVal montoCreditoVerificar As Decimal, identificacioncliente As String) As String
        Return FentabexToolsServiceClientInstance.Instancia.VerificarLimiteCreditoCliente(VariablesLocales.id_cliente_ws, montoCreditoVerificar, identificacioncliente)
    End Function


    ''' <summary>
    ''' Returns the MacAddress of the first adapter that WMI reports with IPEnabled true, in WMI's
    ''' own format, or an empty string when no adapter qualifies.
    ''' </summary>
    Public Shared Function getMacAddress() As String
        Dim mac As String = String.Empty
        Dim mc As ManagementClass
        Try
            mc = New ManagementClass("Win32_NetworkAdapterConfiguration")
        Catch ex As NotImplementedException
            ' No WMI on this system (Mono): the first adapter that is up, from the network stack.
            For Each adaptador In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                If mac = String.Empty And adaptador.OperationalStatus = Net.NetworkInformation.OperationalStatus.Up And adaptador.NetworkInterfaceType <> Net.NetworkInformation.NetworkInterfaceType.Loopback Then
                    ' Each byte becomes two uppercase hex digits joined by colons, so bytes 0, 26,
                    ' 43 give "00:1A:2B". The loop never exits early, and the mac = String.Empty
                    ' test keeps the first adapter that qualifies.
                    mac = String.Join(":", adaptador.GetPhysicalAddress().GetAddressBytes().Select(Function(b) b.ToString("X2")))
                End If
            Next
            Return mac
        End Try
        Dim moc As ManagementObjectCollection = mc.GetInstances()
        For Each mo As ManagementObject In moc
            ' And evaluates both operands, so IPEnabled is read for every adapter even after a MAC
            ' has been found; only the first match is stored.
            If mac = String.Empty And CBool(mo.Properties("IPEnabled").Value) Then
                mac = mo.Properties("MacAddress").Value.ToString()

            End If
        Next
        Return mac
    End Function

    ''' <summary>
    ''' On the WMI path, only the ProcessorId of the first processor instance is kept; later
    ''' instances are visited but ignored.
    ''' </summary>
    Public Shared Function getCPU_ID() As String

        Dim cpu_ID As String = String.Empty
        Dim mc As ManagementClass
        Try
            ' Without WMI, the fallback returns the text after the first colon of the first "model
            ' name" line, so "model name : Foo CPU" gives "Foo CPU". First throws when no such
            ' line exists, and this method does not catch that exception.
            mc = New ManagementClass("Win32_Processor")
        Catch ex As NotImplementedException
            ' No WMI on this system (Mono): the processor's name as the system reports it.
            Return IO.File.ReadAllLines("/proc/cpuinfo").First(Function(l) l.StartsWith("model name")).Split(":"c)(1).Trim()
        End Try
        Dim moc_cpu As ManagementObjectCollection = mc.GetInstances()
        For Each mo_cpu As ManagementObject In moc_cpu
            If cpu_ID = String.Empty Then
                cpu_ID = mo_cpu.Properties("ProcessorId").Value.ToString

            End If
        Next
        Return cpu_ID
    End Function

#Region "Blobs"
    ''' <summary>
    ''' Uploads a local file and returns its public URL, or an empty string when any step throws.
    ''' </summary>
    Public Shared Function SaveBlob(pLocalPath As String, pLocalfileName As String, pExtensionFile As String, pContainerName As String) As String

        Try
            'Setting up the container name and grabbing some blob storage information
            Dim storageAccount As CloudStorageAccount
            Dim contenedor As CloudBlobContainer
            Dim blobClient As CloudBlobClient

            ' Every blob goes into the fixed container puntoventa. pContainerName is only a
            ' virtual directory prefix inside it, and the connection string is read from the
            ' BlobStorageConectionString setting, spelled as the config expects.
            storageAccount = CloudStorageAccount.Parse(ConfigurationManager.AppSettings.Get("BlobStorageConectionString"))
            blobClient = storageAccount.CreateCloudBlobClient()

            contenedor = blobClient.GetContainerReference("puntoventa")
            ' Creating the container here lets the first upload succeed on a fresh account.
            ' DeleteImageFromBlob does not do this and fails if the container is absent.
            contenedor.CreateIfNotExists()

            Dim directory As CloudBlobDirectory = contenedor.GetDirectoryReference(pContainerName)
            Dim blockBlob As CloudBlockBlob = directory.GetBlockBlobReference(pLocalfileName)

            'we are storing the ContentType. Extension file
            If pExtensionFile IsNot Nothing Then
                ' Only six extensions map to a type, and matching is exact and case-sensitive.
                ' ".PNG" or ".jpg" therefore get Nothing as ContentType.
                blockBlob.Properties.ContentType = ObtenerContentType(pExtensionFile)
            End If

            'Uploading to BlobStorage
            blockBlob.UploadFromFile(pLocalPath)

            ' The URL is built from the BlobStorageUrl setting, not from the blob's own Uri.
            ' Directory productos and file a.png give <BlobStorageUrl>/puntoventa/productos/a.png.
            Return String.Format(ConfigurationManager.AppSettings.Get("BlobStorageUrl") & "/puntoventa/{0}/{1}", pContainerName, pLocalfileName)

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Deletes the blob named by the last "/" segment of pLocalfileName inside directory
    ''' pContainerName, so both a bare name and SaveBlob's full URL work:
    ''' ".../puntoventa/productos/a.png" removes productos/a.png. Any exception, including a blob
    ''' that does not exist, yields False.
    ''' </summary>
    Public Shared Function DeleteImageFromBlob(pLocalfileName As String, pContainerName As String) As Boolean

        Try
            Dim storageAccount As CloudStorageAccount
            Dim directory As CloudBlobDirectory
            Dim blobClient As CloudBlobClient

            storageAccount = CloudStorageAccount.Parse(ConfigurationManager.AppSettings.Get("BlobStorageConectionString"))
            blobClient = storageAccount.CreateCloudBlobClient()
            directory = blobClient.GetContainerReference("puntoventa").GetDirectoryReference(pContainerName)

            Dim partesNombre = pLocalfileName.Split("/")
            Dim nombreArchivo = partesNombre(partesNombre.Length - 1)
            Dim cloudBlob = directory.GetBlockBlobReference(nombreArchivo)
            cloudBlob.Delete()
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    '-----------------------------------------------------------------------------------------------
    '------------------------------------- PRIVATE ------------------------------------------------
    Private Shared Function ObtenerContentType(pExtensionFile As String) As String
        ' An extension that matches no case falls out of the Select, and the function returns
        ' Nothing.
        Try
            'we need to set the ContentType
            Select Case pExtensionFile
                Case ".png"
                    Return "image/png"
                Case ".bmp"
                    Return "image/bmp"
                Case ".gif"
                    Return "image/gif"
                Case ".jpeg"
                    Return "image/jpeg"
                Case ".tiff"
                    Return "image/tiff"
                Case ".wmf"
                    Return "image/wmf"
            End Select
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function
    ''' <summary>
    ''' Strips diacritics while keeping every other character, digits and punctuation included. A
    ''' Nothing input throws on Normalize.
    ''' </summary>
    Public Shared Function LimpiarAcentosTexto(ByVal inputString As String) As String
        Dim formD = inputString.Normalize(NormalizationForm.FormD)
        Dim sb = New StringBuilder()
        For i As Integer = 0 To formD.Length - 1
            ' FormD splits "ó" into "o" plus a combining accent of category NonSpacingMark.
            ' Dropping those marks and recomposing to FormC turns "Canción" into "Cancion" and "ñ"
            ' into "n".
            If CharUnicodeInfo.GetUnicodeCategory(formD(i)) <> UnicodeCategory.NonSpacingMark Then
                sb.Append(formD(i))
            End If
        Next
        Return sb.ToString().Normalize(NormalizationForm.FormC)
    End Function

#End Region


#Region "Ordenes Entrada/Salida"

    ''' <summary>
    ''' Asks the service for the ticket data of invoice pIdFactura under client pClienteWS. On a
    ''' timeout, fault or communication error it shows a message, aborts the client and returns the
    ''' empty DataSet created above, which has no tables rather than being Nothing. Other exception
    ''' types propagate to the caller.
    ''' </summary>
    Public Shared Function ObtenerInformacionFactura(ByVal pClienteWS As Integer, pIdFactura As Integer) As DataSet

        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim dataSetProformas As New DataSet


        Try
            Dim portName As String = String.Empty

            dataSetProformas = FentabexToolsServiceClientInstance.Instancia.ProcesoImprimirTicket(pClienteWS, pIdFactura)

        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Aborts the client object read from Instancia at the top of the method; Abort closes
            ' the channel immediately instead of waiting for pending work.
            client.Abort()

        Catch fex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            client.Abort()
        Catch cex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            client.Abort()
        End Try

        Return dataSetProformas
    End Function

    ''' <summary>
    ''' Uses the same error handling as ObtenerInformacionFactura. Document number, movement type,
    ''' user and time zone are passed unchanged to ProcesoImprimirOrdenesES, and an empty DataSet
    ''' comes back on the three handled errors.
    ''' </summary>
    Public Shared Function ObtenerInformacionOrdenesES(ByVal pClienteWS As Integer, num_documento As Integer, TipoMovimiento As String, Usuario As String, ZonaHoraria As String) As DataSet

        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim dataSetProformas As New DataSet


        Try

            dataSetProformas = FentabexToolsServiceClientInstance.Instancia.ProcesoImprimirOrdenesES(pClienteWS, num_documento, TipoMovimiento, Usuario, ZonaHoraria)

        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            client.Abort()

        Catch fex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            client.Abort()
        Catch cex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            client.Abort()
        End Try

        Return dataSetProformas
    End Function

#End Region


End Class
