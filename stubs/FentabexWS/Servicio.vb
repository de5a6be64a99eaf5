' Stand-in for the remote service FentabexToolsService (the maker's server, not to be had here).
' A WCF host (BasicHttpBinding) that answers every operation of the program's own contract
' ValraVo.WSwolkPV.FentabexToolsService: operation Op runs the MariaDB stored procedure
' fentabexws.Op with the operation's parameters in order. A DataSet result carries every result set
' (Table, Table1, ...); a String, Boolean, Integer or Decimal result is the first column of the
' first row; DataTable and DataSet parameters travel as JSON text. An operation without its
' procedure answers a fault that names it.
Imports System.Configuration
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.Xml
Imports MySqlConnector
Imports Newtonsoft.Json

<ServiceContract>
Public Interface IEnrutador
    <OperationContract(Action:="*", ReplyAction:="*")>
    Function Procesar(solicitud As Message) As Message
End Interface

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Multiple,
                 AddressFilterMode:=AddressFilterMode.Any, IncludeExceptionDetailInFaults:=True)>
Public Class Servicio
    Implements IEnrutador

    Private Const EspacioNombres As String = "http://tempuri.org/"
    Private ReadOnly contrato As Type = GetType(ValraVo.WSwolkPV.FentabexToolsService)
    Private ReadOnly conexion As String

    Public Sub New(conexion As String)
        Me.conexion = conexion
    End Sub

    Public Function Procesar(solicitud As Message) As Message Implements IEnrutador.Procesar
        Try
            Return Atender(solicitud)
        Catch ex As Exception
            If Not TypeOf ex Is FaultException Then Console.WriteLine("   error: " & ex.ToString())
            ' Answered as a SOAP fault, which the program's client raises as FaultException.
            Dim falla As MessageFault = MessageFault.CreateFault(FaultCode.CreateReceiverFaultCode("Servidor", EspacioNombres), ex.Message)
            Return Message.CreateMessage(solicitud.Version, falla, "http://schemas.xmlsoap.org/soap/envelope/Fault")
        End Try
    End Function

    Private Function Atender(solicitud As Message) As Message
        Dim accion As String = solicitud.Headers.Action
        Dim operacion As String = accion.Substring(accion.LastIndexOf("/"c) + 1)
        Dim metodo As MethodInfo = contrato.GetMethod(operacion)
        If metodo Is Nothing Then
            Throw New FaultException("Operación desconocida: " & operacion)
        End If
        ' The task-returning twin XAsync of an operation X does X's work and answers X's result.
        Dim procedimiento As String = operacion
        If GetType(Threading.Tasks.Task).IsAssignableFrom(metodo.ReturnType) AndAlso operacion.EndsWith("Async") Then
            procedimiento = operacion.Substring(0, operacion.Length - 5)
        End If
        Dim tipoResultado As Type = contrato.GetMethod(procedimiento).ReturnType

        Dim parametros As ParameterInfo() = metodo.GetParameters()
        Dim valores(parametros.Length - 1) As Object
        Using lector As XmlDictionaryReader = solicitud.GetReaderAtBodyContents()
            lector.ReadStartElement(operacion, EspacioNombres)
            lector.MoveToContent()
            For i = 0 To parametros.Length - 1
                If lector.IsStartElement(parametros(i).Name, EspacioNombres) Then
                    Dim serializador As New DataContractSerializer(parametros(i).ParameterType, parametros(i).Name, EspacioNombres)
                    valores(i) = serializador.ReadObject(lector)
                    lector.MoveToContent()
                End If
            Next
        End Using

        Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " " & procedimiento)
        Dim resultado As DataSet
        Try
            resultado = Ejecutar(procedimiento, valores)
        Catch ex As MySqlException When ex.ErrorCode = MySqlErrorCode.StoredProcedureDoesNotExist
            Console.WriteLine("   sin procedimiento: " & procedimiento)
            Throw New FaultException("El stand-in no atiende la operación " & procedimiento)
        Catch ex As MySqlException
            Console.WriteLine("   error: " & ex.Message)
            Throw New FaultException(operacion & ": " & ex.Message)
        End Try

        Dim respuesta As Object = Convertir(resultado, tipoResultado)
        Return Message.CreateMessage(solicitud.Version, accion & "Response",
                                     New CuerpoRespuesta(operacion, respuesta, tipoResultado))
    End Function

    ''' <summary>
    ''' CALL Op(@p0, @p1, ...) with each value as the procedure takes it.
    ''' </summary>
    Private Function Ejecutar(procedimiento As String, valores As Object()) As DataSet
        Using cn As New MySqlConnection(conexion)
            cn.Open()
            Dim marcas As New List(Of String)
            Using cmd As New MySqlCommand()
                cmd.Connection = cn
                For i = 0 To valores.Length - 1
                    marcas.Add("@p" & i)
                    cmd.Parameters.AddWithValue("@p" & i, ValorSql(valores(i)))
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

    Private Shared Function ValorSql(valor As Object) As Object
        If valor Is Nothing Then Return DBNull.Value
        If TypeOf valor Is String OrElse valor.GetType().IsPrimitive OrElse TypeOf valor Is Decimal OrElse TypeOf valor Is DateTime Then
            Return valor
        End If
        ' DataTable, DataSet, arrays and data contracts.
        Return JsonConvert.SerializeObject(valor)
    End Function

    Private Shared Function Convertir(ds As DataSet, tipo As Type) As Object
        If tipo Is GetType(Void) Then Return Nothing
        If tipo Is GetType(DataSet) Then Return ds
        If tipo Is GetType(DataTable) Then
            If ds.Tables.Count = 0 Then Return New DataTable("Table")
            Dim tabla As DataTable = ds.Tables(0)
            ds.Tables.Remove(tabla)
            Return tabla
        End If
        Dim primero As Object = Nothing
        If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 AndAlso ds.Tables(0).Columns.Count > 0 Then
            primero = ds.Tables(0).Rows(0)(0)
        End If
        If tipo Is GetType(String()) Then
            Dim lista As New List(Of String)
            If ds.Tables.Count > 0 Then
                For Each fila As DataRow In ds.Tables(0).Rows
                    lista.Add(fila(0).ToString())
                Next
            End If
            Return lista.ToArray()
        End If
        If tipo Is GetType(String) Then
            Return If(primero Is Nothing OrElse IsDBNull(primero), Nothing, primero.ToString())
        End If
        If tipo.IsValueType Then
            If primero Is Nothing OrElse IsDBNull(primero) Then Return Activator.CreateInstance(tipo)
            Return Convert.ChangeType(primero, tipo)
        End If
        If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return Nothing
        ' A data contract: the first row's columns set the members of the same name; a column
        ' holding a JSON object (JSON_OBJECT in the procedure) sets a member that is an object.
        Dim registro As Linq.JObject = Linq.JArray.FromObject(ds.Tables(0)).First
        For Each propiedad In registro.Properties().ToList()
            If propiedad.Value.Type = Linq.JTokenType.String AndAlso propiedad.Value.ToString().StartsWith("{") Then
                propiedad.Value = Linq.JToken.Parse(propiedad.Value.ToString())
            End If
        Next
        Return registro.ToObject(tipo)
    End Function

End Class

''' <summary>
''' The reply body: OpResponse holding OpResult, written as the program's client reads it. It is
''' serialized when the reply is built, so a value that cannot be written becomes a fault.
''' </summary>
Public Class CuerpoRespuesta
    Inherits BodyWriter

    Private ReadOnly contenido As String

    Public Sub New(operacion As String, valor As Object, tipo As Type)
        MyBase.New(True)
        Dim texto As New StringWriter()
        Using writer As XmlDictionaryWriter = XmlDictionaryWriter.CreateDictionaryWriter(XmlWriter.Create(texto, New XmlWriterSettings With {.OmitXmlDeclaration = True}))
            writer.WriteStartElement(operacion & "Response", "http://tempuri.org/")
            If tipo IsNot GetType(Void) Then
                Dim serializador As New DataContractSerializer(tipo, operacion & "Result", "http://tempuri.org/")
                serializador.WriteObject(writer, valor)
            End If
            writer.WriteEndElement()
        End Using
        contenido = texto.ToString()
    End Sub

    Protected Overrides Sub OnWriteBodyContents(writer As XmlDictionaryWriter)
        Using lector As XmlReader = XmlReader.Create(New StringReader(contenido))
            writer.WriteNode(lector, True)
        End Using
    End Sub
End Class

Module Programa

    Sub Main()
        Dim direccion As String = ConfigurationManager.AppSettings("Direccion")
        CargarSql(ConfigurationManager.AppSettings("MariaDBSinBase"))

        Dim host As New ServiceHost(New Servicio(ConfigurationManager.AppSettings("MariaDB")), New Uri(direccion))
        Dim enlace As New BasicHttpBinding()
        enlace.MaxReceivedMessageSize = Integer.MaxValue
        enlace.MaxBufferSize = Integer.MaxValue
        enlace.ReaderQuotas = XmlDictionaryReaderQuotas.Max
        host.AddServiceEndpoint(GetType(IEnrutador), enlace, "")
        host.Open()
        Console.WriteLine("FentabexWS stand-in escuchando en " & direccion)
        Dim paginas As New PaginasPedidos(ConfigurationManager.AppSettings("MariaDB"), ConfigurationManager.AppSettings("DireccionWeb"))
        paginas.Iniciar()
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Runs every sql/*.sql file in name order: the schema, the procedures and the starting data.
    ''' The files are idempotent and use DELIMITER lines as the mysql client does.
    ''' </summary>
    Private Sub CargarSql(conexion As String)
        Dim carpeta As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sql")
        Using cn As New MySqlConnection(conexion)
            cn.Open()
            For Each archivo In Directory.GetFiles(carpeta, "*.sql").OrderBy(Function(a) a, StringComparer.Ordinal)
                For Each sentencia In Sentencias(File.ReadAllText(archivo))
                    Using cmd As New MySqlCommand(sentencia, cn)
                        Try
                            cmd.ExecuteNonQuery()
                        Catch ex As MySqlException
                            Console.WriteLine(Path.GetFileName(archivo) & ": " & ex.Message & vbLf & "   en: " & Left(sentencia, 200))
                        End Try
                    End Using
                Next
            Next
        End Using
    End Sub

    Private Iterator Function Sentencias(texto As String) As IEnumerable(Of String)
        Dim delimitador As String = ";"
        Dim actual As New Text.StringBuilder()
        For Each linea In texto.Replace(vbCr, "").Split(ControlChars.Lf)
            If linea.Trim().StartsWith("--") Then Continue For
            If linea.Trim().StartsWith("DELIMITER ", StringComparison.OrdinalIgnoreCase) Then
                delimitador = linea.Trim().Substring(10).Trim()
                Continue For
            End If
            actual.Append(linea).Append(vbLf)
            If linea.TrimEnd().EndsWith(delimitador) Then
                Dim sentencia As String = actual.ToString().TrimEnd()
                sentencia = sentencia.Substring(0, sentencia.Length - delimitador.Length).Trim()
                actual.Clear()
                If sentencia <> "" Then Yield sentencia
            End If
        Next
        If actual.ToString().Trim() <> "" Then Yield actual.ToString().Trim()
    End Function

End Module
