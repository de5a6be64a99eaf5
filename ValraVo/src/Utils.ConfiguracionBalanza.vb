' Holds shared helpers for configuring the serial scale. One routine copies the user's port
' settings from the remote service into VariablesLocales globals, and a set of combo loaders fill
' ComboBoxes with fixed choices for protocol, port, baud rate, parity and stop bits. Each loader
' binds a key/value Dictionary through a BindingSource and returns True, or False after a message
' on a service exception. Two private helpers parse hex text and scale weight strings, and
' GetPublicIp records the machine's public address in the background.
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports ValraVo.WSwolkPV
Imports System.Threading.Tasks
Imports AccesoLocalDB
Imports System.Net
Imports System.Management
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.Dynamic
Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.Storage.Blob
Imports System.Windows.Forms
Imports System.ServiceModel.Channels
Imports System.Web.Script.Serialization

Partial Public Class Utils

    ''' <summary>
    ''' Loads the device settings for the current client id and user and stores the first row's
    ''' protocol, port name, baud rate, parity and stop bits as strings in VariablesLocales. With no
    ''' table or no row the earlier global values are kept; service exceptions abort the shared
    ''' proxy and are not shown to the user.
    ''' </summary>
    Public Shared Sub obtnerConfiguracionDispositivosUsuariosFentabex()
        Dim fentabexProxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim tablaConfgUsuariosFentabex = New DataSet

            tablaConfgUsuariosFentabex = FentabexToolsServiceClientInstance.Instancia.SelectClientesdeUSUARIOSWSFiltro(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario)


            ' Both checks guard the Tables(0).Rows(0) reads below against an empty result.
            If tablaConfgUsuariosFentabex.Tables.Count > 0 Then
                If tablaConfgUsuariosFentabex.Tables(0).Rows.Count > 0 Then
                    ' ToString turns a DBNull column into an empty string, so a missing setting
                    ' arrives as empty text rather than raising an error.
                    VariablesLocales.VG_protocolo = tablaConfgUsuariosFentabex.Tables(0).Rows(0)("protocolo").ToString

                    VariablesLocales.VG_portname = tablaConfgUsuariosFentabex.Tables(0).Rows(0)("portname").ToString

                    VariablesLocales.VG_baudrate = tablaConfgUsuariosFentabex.Tables(0).Rows(0)("baudrate").ToString

                    VariablesLocales.VG_parity = tablaConfgUsuariosFentabex.Tables(0).Rows(0)("parity").ToString

                    VariablesLocales.VG_stopbits = tablaConfgUsuariosFentabex.Tables(0).Rows(0)("stopbits").ToString

                End If
            End If
        Catch tex As TimeoutException
            fentabexProxy.Abort()
        Catch fex As FaultException
            fentabexProxy.Abort()
        Catch cox As CommunicationException
            fentabexProxy.Abort()
        End Try
    End Sub

    'SERVICIOS GENERALES
    Private Shared Function HexStringToByteArray(ByVal s As String) As Byte()
        ' Expects pairs of hex digits, with spaces allowed between them; spaces are removed first
        ' so the length counts digits only. Example: "0A FF" becomes "0AFF", length 4, so the
        ' buffer holds 2 bytes; i=0 stores &H0A at index 0 and i=2 stores &HFF at index 1.
        s = s.Replace(" ", "")
        ' buffer storage
        Dim buffer As Byte() = New Byte(s.Length / 2 - 1) {}
        Dim i As Integer = 0
        Do While i < s.Length
            ' i/2 is floating division, but i is always even here, so the index is exact.
            buffer(i / 2) = Convert.ToByte(s.Substring(i, 2), 16)
            i += 2
        Loop
        Return buffer
    End Function

    ''' <summary>
    ''' Extracts the weight from a fixed-layout scale reading. With no declared return type the
    ''' result is an Object holding either "ERROR" or the characters from positions 4 to 8 with a
    ''' decimal point after the second of them.
    ''' </summary>
    Private Shared Function ConvertirPeso(ByVal pesoRomana As String)
        '*******************************************************************************************
        'Modalidad Generica
        Dim numbers As Char() = pesoRomana.ToCharArray()
        Dim PesoNeto As String = ""
        For x As Integer = 1 To numbers.Length
            ' Checked at x=3, before any character of positions 4 to 8 is gathered, so a "1" there
            ' rejects the whole reading.
            If x = 3 Then
                If numbers(x - 1) = "1" Then
                    Return "ERROR"
                End If
            End If

            ' Positions are 1-based, hence numbers(x - 1). Example: "ST+001250" collects 0 and 0,
            ' then ".", then 1, 2 and 5, giving "00.125". Input shorter than 8 characters gives
            ' fewer digits, and empty input gives an empty string.
            If x >= 4 And x <= 8 Then
                PesoNeto = PesoNeto & numbers(x - 1).ToString
                If x = 5 Then
                    PesoNeto = PesoNeto & "."
                End If
            End If
        Next

        ' Only leading zeros are trimmed, so "00.125" becomes ".125" with a bare leading point and
        ' an all-zero reading such as "00.000" becomes ".000".
        Return PesoNeto.TrimStart("0")
        '*******************************************************************************************
    End Function

    'metodo para cargar elementos nuevos protocolos de balanza
    Public Shared Function CargarComboProtocolosbalanza(ByVal pCombo As System.Windows.Forms.ComboBox)

        ' The shared proxy is fetched only so the handlers below can abort it.
        Dim fentabexProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            ' Keys become SelectedValue and values the shown text through the KeyValuePair Key and
            ' Value properties named below; a single protocol choice is offered, keyed "1".
            Dim ComboDatasource As New Dictionary(Of String, String)

            ComboDatasource.Add("1", "Tiza")


            ' A Dictionary is neither an IList nor an IListSource, so it cannot be a DataSource by
            ' itself; the BindingSource wraps it and exposes its KeyValuePair entries.
            pCombo.DataSource = New BindingSource(ComboDatasource, Nothing)
            pCombo.DisplayMember = "Value"
            pCombo.ValueMember = "Key"
            Return True
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            fentabexProxy.Abort()
            Return False
        Catch fex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            fentabexProxy.Abort()
            Return False
        Catch cox As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            fentabexProxy.Abort()
            Return False
        End Try

    End Function

    Public Shared Function CargarComboCOMPortName(ByVal pCombo As System.Windows.Forms.ComboBox)

        Dim fentabexProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim ComboDatasource As New Dictionary(Of String, String)

            ' Keys are the port numbers "1" to "8" while the text is "COM1" to "COM8", so
            ' SelectedValue gives the number, not the port name.
            ComboDatasource.Add("1", "COM1")
            ComboDatasource.Add("2", "COM2")
            ComboDatasource.Add("3", "COM3")
            ComboDatasource.Add("4", "COM4")
            ComboDatasource.Add("5", "COM5")
            ComboDatasource.Add("6", "COM6")
            ComboDatasource.Add("7", "COM7")
            ComboDatasource.Add("8", "COM8")

            pCombo.DataSource = New BindingSource(ComboDatasource, Nothing)
            pCombo.DisplayMember = "Value"
            pCombo.ValueMember = "Key"
            Return True
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            fentabexProxy.Abort()
            Return False
        Catch fex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            fentabexProxy.Abort()
            Return False
        Catch cox As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            fentabexProxy.Abort()
            Return False
        End Try

    End Function

    Public Shared Function CargarComboBaudRate(ByVal pCombo As System.Windows.Forms.ComboBox)

        Dim fentabexProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim ComboDatasource As New Dictionary(Of String, String)

            ' Key and text are the same, so SelectedValue is the baud rate itself as text; adding
            ' a duplicate key would throw ArgumentException when the combo loads.
            ComboDatasource.Add("9600", "9600")
            ComboDatasource.Add("7200", "7200")
            ComboDatasource.Add("14400", "14400")
            ComboDatasource.Add("19200", "19200")
            ComboDatasource.Add("38400", "38400")
            ComboDatasource.Add("57600", "57600")
            ComboDatasource.Add("115200", "115200")
            ComboDatasource.Add("128000", "128000")

            pCombo.DataSource = New BindingSource(ComboDatasource, Nothing)
            pCombo.DisplayMember = "Value"
            pCombo.ValueMember = "Key"
            Return True
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            fentabexProxy.Abort()
            Return False
        Catch fex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            fentabexProxy.Abort()
            Return False
        Catch cox As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            fentabexProxy.Abort()
            Return False
        End Try

    End Function

    Public Shared Function CargarComboParity(ByVal pCombo As System.Windows.Forms.ComboBox)

        Dim fentabexProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim ComboDatasource As New Dictionary(Of String, String)
            ' Keys match the member names of System.IO.Ports.Parity, so the selected value can be
            ' parsed into that enum by name.
            ComboDatasource.Add("None", "None")
            ComboDatasource.Add("Even", "Even")
            ComboDatasource.Add("Mark", "Mark")
            ComboDatasource.Add("Odd", "Odd")
            ComboDatasource.Add("Space", "Space")
            pCombo.DataSource = New BindingSource(ComboDatasource, Nothing)
            pCombo.DisplayMember = "Value"
            pCombo.ValueMember = "Key"
            Return True
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            fentabexProxy.Abort()
            Return False
        Catch fex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            fentabexProxy.Abort()
            Return False
        Catch cox As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            fentabexProxy.Abort()
            Return False
        End Try

    End Function

    Public Shared Function CargarComboStopBit(ByVal pCombo As System.Windows.Forms.ComboBox)

        Dim fentabexProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim ComboDatasource As New Dictionary(Of String, String)

            ' Stop-bit choices are kept as text; "1.5" stays a string key, so turning it into a
            ' number or enum is left to whoever reads SelectedValue.
            ComboDatasource.Add("1", "1")
            ComboDatasource.Add("1.5", "1.5")
            ComboDatasource.Add("2", "2")

            pCombo.DataSource = New BindingSource(ComboDatasource, Nothing)
            pCombo.DisplayMember = "Value"
            pCombo.ValueMember = "Key"
            Return True
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            fentabexProxy.Abort()
            Return False
        Catch fex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            fentabexProxy.Abort()
            Return False
        Catch cox As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            fentabexProxy.Abort()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Looks up the public address on a background task; the address is delivered through
    ''' VariablesLocales.CurrentIPAddress, which that task writes from its own thread.
    ''' </summary>
    Public Shared Async Function GetPublicIp() As Task(Of String)
        Task.Run(Function() As Task
                     Try
                         Using client As New WebClient
                         ' The lookup service answers with the address as plain text; spaces are
                         ' stripped before it is stored.
                         VariablesLocales.CurrentIPAddress = client.DownloadString("https://ipinfo.io/ip").Replace(" ", "")
                         ' An empty reply falls back to GetLocalIp here, and any exception during
                         ' the download does the same in the Catch below.
                         If String.IsNullOrEmpty(VariablesLocales.CurrentIPAddress) Then
                             VariablesLocales.CurrentIPAddress = GetLocalIp()
                         End If
                         End Using
                     Catch ex As Exception
                         VariablesLocales.CurrentIPAddress = GetLocalIp()
                     End Try
                 End Function)
    End Function


End Class
