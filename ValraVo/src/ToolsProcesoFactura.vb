' Builds the pieces of an electronic-invoice submission. consecutivo and clave assemble
' fixed-width numeric keys from parts zero-padded by rellenar, and clave takes consecutivo's
' output as one of its parts. Two date helpers format timestamps, one with a fixed offset and one
' with the machine's offset. GetRequest serializes the key, date, issuer identity and
' comprobanteXml to JSON with Newtonsoft. The Base64 helpers encode an XML document and a PKCS#12
' certificate.
Imports System.Globalization
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Xml
Imports Newtonsoft.Json

Public Class ToolsProcesoFactura

    ''' <summary>
    ''' Only num_documento is padded, to 10 digits; sucursal, terminal and id_documento are used as
    ''' given. For num "45" and id "01", the result is "001" + "00001" + "01" + "0000000045", 20
    ''' characters.
    ''' </summary>
    Public Function consecutivo(num_documento As String, id_documento As String, Optional sucursal As String = "001", Optional terminal As String = "00001") As String
        num_documento = rellenar(num_documento, 10, "0")

        Return sucursal & terminal & id_documento & num_documento

    End Function
    ''' <summary>
    ''' The layout is country + DDMMYY + the issuer id padded to 12 + consecutivo + situacion +
    ''' control padded to 8. With a 20-character consecutivo, that gives 3+6+12+20+1+8 = 50
    ''' characters.
    ''' </summary>
    Public Function clave(consecutivo As String, CedulaEmisor As String, Optional Fecha As Date = Nothing, Optional Control As String = "00029000", Optional Situacion As Integer = 1, Optional CodigoPais As String = "506") As String
        ' A Date defaulted to Nothing equals Date.MinValue, so omitting Fecha, or passing
        ' MinValue, both stamp the current time.
        If Fecha = Nothing Then
            Fecha = Date.Now
        End If

        Dim Dia As String = rellenar(Fecha.Day.ToString, 2, "0")
        Dim Mes As String = rellenar(Fecha.Month.ToString, 2, "0")
        Dim Ano As String = Fecha.Year.ToString.Substring(2, 2)
        CedulaEmisor = rellenar(CedulaEmisor, 12, "0")

        Control = rellenar(Control, 8, "0")

        Return $"{CodigoPais}{Dia}{Mes}{Ano}{CedulaEmisor}{consecutivo}{Situacion}{Control}"
    End Function

    Friend Function FechaFormato(fecha As Date, Optional Sufijo As String = "-0600") As String
        '2021-06-15T15:05:51+08:00
        Return $"{fecha.Year}-{rellenar(fecha.Month.ToString, 2, "0")}-{rellenar(fecha.Day.ToString, 2, "0")}T{rellenar(fecha.Hour.ToString, 2, "0")}:{rellenar(fecha.Minute.ToString, 2, "0")}:{rellenar(fecha.Second.ToString, 2, "0")}{Sufijo}"
    End Function
    ''' <summary>
    ''' Unlike FechaFormato, this adds milliseconds, and zzz writes the machine's local offset
    ''' instead of a fixed suffix.
    ''' </summary>
    Friend Function ToRfc3339String(fecha As Date) As String
        Return fecha.ToString("yyyy-MM-dd'T'HH:mm:ss.fffzzz", CultureInfo.CreateSpecificCulture("es-CR"))
    End Function

    ''' <summary>
    ''' Left-pads by prepending relleno (espacios - length) times, so "7" with 2 becomes "07". A
    ''' longer valor comes back unchanged, not truncated. A multi-character relleno overshoots
    ''' espacios, and a Nothing valor throws at Length.
    ''' </summary>
    Public Function rellenar(valor As String, espacios As Integer, Optional relleno As String = "0") As String
        Dim newvalue As String = valor

        If newvalue.Length < espacios Then
            Dim limit As Integer = newvalue.Length
            For fi As Integer = limit To (espacios - 1)
                newvalue = relleno & newvalue

            Next
        End If

        Return newvalue
    End Function
    ''' <summary>
    ''' parameter must hold TipoDocEmisor, NumDocumentoEmisor and comprobanteXml, or the indexer
    ''' throws KeyNotFoundException. The emisor values are nested as a JSON object.
    ''' </summary>
    Friend Function GetRequest(clave As String, fechaEmision As String, parameter As Dictionary(Of String, Object)) As String
        Dim request As New Dictionary(Of String, Object) From
            {
                {"clave", clave},
                {"fecha", fechaEmision}
            }

        Dim emisor As New Dictionary(Of String, Object)
        emisor.Add("tipoIdentificacion", parameter("TipoDocEmisor"))
        emisor.Add("numeroIdentificacion", parameter("NumDocumentoEmisor"))


        request.Add("emisor", emisor)
        request.Add("comprobanteXml", parameter("comprobanteXml"))

        Return JsonConvert.SerializeObject(request)
    End Function

    ''' <summary>
    ''' Loading the text into an XmlDocument first makes malformed XML throw XmlException. Its
    ''' OuterXml is what gets UTF-8 encoded and converted to Base64.
    ''' </summary>
    Friend Function XMLToBase64(XML As String) As String
        Dim xmlAux As New XmlDocument
        xmlAux.LoadXml(XML)

        Return Convert.ToBase64String(System.Text.UTF8Encoding.UTF8.GetBytes(xmlAux.OuterXml))
    End Function

    ''' <summary>
    ''' WebClient reads RutaCertificado as a URI, so a web address or a file path both work. The
    ''' Exportable flag is what lets Export succeed, and the output is re-protected with the same
    ''' Clave.
    ''' </summary>
    Friend Function P12ToBase64(RutaCertificado As String, Clave As String)

        Dim wClient As System.Net.WebClient = New System.Net.WebClient()

        Dim data As Byte() = wClient.DownloadData(RutaCertificado)

        Dim certificate As X509Certificate2 = New X509Certificate2(data, Clave, X509KeyStorageFlags.Exportable)

        Return Convert.ToBase64String(certificate.Export(X509ContentType.Pfx, Clave))
    End Function

End Class
