' Shared helpers that fill ComboBoxes from fixed lists, service queries or module-level caches,
' map paper widths and invoice state words to codes, and shape data for tax documents: URL-encoded
' text, RFC 3339 timestamps, Base64 XML and a JSON request. Most service calls go through the
' shared client instance, and a transport failure calls Abort on that same instance. Module-level
' tables act as caches: an empty table means "not loaded yet", so the service is queried once and
' later calls rebind the stored table. Other methods fill globals that later code reads. URLEncode
' calls SetSafeChars first so that the m_SafeChar lookup table is filled before any character is
' tested.
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web.Script.Serialization
Imports System.Xml
Imports FontAwesome.Sharp
Imports Newtonsoft.Json
Imports ValraVo.WSwolkPV

Partial Public Class Utils

    ''' <summary>
    ''' Carga el combo tipo papel con las opciones deseadas para la impresora recibo
    ''' </summary>
    ''' <param name="pCombo"></param>
    ''' <returns> True si el proceso se realizó correctamente, false si hubo algún error. </returns>
    Public Shared Function CargarComboTipoPapel(pCombo As ComboBox)

        Dim clienteFentabexTools As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            ' Keys are 1-based strings, and insertion order sets the combo order 80, 58, 75, 70,
            ' 44 at indexes 0 to 4. RetornarIndiceTipoPapel and RetornarTipoPapel below rely on
            ' that order, so reordering these lines would break them.
            Dim dataSource = New Dictionary(Of String, String)
            dataSource.Add("1", "80mm")
            dataSource.Add("2", "58mm")
            dataSource.Add("3", "75mm")
            dataSource.Add("4", "70mm")
            dataSource.Add("5", "44mm")


            ' Dictionary entries are KeyValuePair items, so Value is shown and Key becomes
            ' SelectedValue. For example, picking "75mm" gives SelectedValue "3" at index 2.
            pCombo.DataSource = New BindingSource(dataSource, Nothing)
            pCombo.DisplayMember = "Value"
            pCombo.ValueMember = "Key"


            Return True

        Catch ex As TimeoutException
            ' Each handler shows a message, aborts the shared client and returns False. Success
            ' returns True.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            clienteFentabexTools.Abort()
            Return False
        Catch fault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            clienteFentabexTools.Abort()
            Return False
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            clienteFentabexTools.Abort()
            Return False
        End Try

    End Function

    Public Shared Sub DeshabilitarFormulariosAbiertos()

        'Se verifica si hay algún formulario abierto, se desabilita para que no permita cambios
        Dim openForms As FormCollection = Application.OpenForms
        ' Every open form is disabled, including the caller, so some other code must later set
        ' Enabled back to True.
        For Each formulario As Form In openForms
            ' Turning off the cross-thread check lets this loop change forms that belong to
            ' another UI thread without raising InvalidOperationException.
            Form.CheckForIllegalCrossThreadCalls = False
            formulario.Enabled = False
        Next
    End Sub

    Public Shared Sub VerificarConsultaTipoCambioBCCR()

        Dim clienteFentabexTools As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            'Se verifica si ya la hora de actualizar el tipo de cambio
            If clienteFentabexTools.VerificarConsultaTipoCambioBCCR().Tables(0).Rows(0).ItemArray(0) = 1 Then
                ' Fire-and-forget: the async call is not awaited, so this method returns before
                ' the exchange rate arrives.
                clienteFentabexTools.ConsultarTipoCambioBCCRAsync()
            End If

        Catch ex As Exception
            ' Any failure, including an empty table that makes Rows(0) throw, is swallowed after
            ' aborting the client.
            clienteFentabexTools.Abort()
        End Try

    End Sub

    Public Shared Function SolicitarAutorizacionAccion(accion As String)
        Dim clienteFentabexTools As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim dtDatosEmpresa As New DataTable

        ' "UC" is the fallback used when no company row names this action.
        Dim tipoAutenticacion = "UC"
        dtDatosEmpresa = clienteFentabexTools.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
        For Each row As DataRow In dtDatosEmpresa.Rows
            If Not IsDBNull(row("atributo")) Then
                ' Rows whose atributo equals the action name set the authentication type. If
                ' several match, the last one wins.
                If row("atributo") = accion Then
                    tipoAutenticacion = row("valor").ToString
                End If
            End If
        Next
        Dim FormLogin As New LoginAutorizacion
        ' The required authorizer role is stored globally before the dialog opens, so
        ' LoginAutorizacion can read it.
        UsuarioRolAutorizador = "03"
        FormLogin.tipoAutenticacion = tipoAutenticacion

        ' ShowDialog blocks until the login form closes. The outcome is left to whatever that form
        ' records.
        FormLogin.ShowDialog()
    End Function

    Public Shared Sub GestionarCreditos()
        Dim clienteFentabexTools As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim dtDatosEmpresa As New DataTable

        dtDatosEmpresa = clienteFentabexTools.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
        ' Both globals are reset first, so a company without these rows ends up with "DEFAULT" and
        ' an empty string rather than values from an earlier call.
        RolCambioCreditoCliente = "DEFAULT"
        TipoAutorizacionCreditoClientes = ""
        For Each row As DataRow In dtDatosEmpresa.Rows
            If Not IsDBNull(row("atributo")) Then
                ' Only the two named attributes are read and other rows are ignored. If a name
                ' repeats, the last row's value is kept.
                Select Case row("atributo")
                    Case "RolCambioCreditoCliente"
                        RolCambioCreditoCliente = row("valor")
                    Case "TipoAutorizacionCreditoClientes"
                        TipoAutorizacionCreditoClientes = row("valor")
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Carga el combo porcentajes impuesto por acredentar
    ''' </summary>
    ''' <param name="pCombo"></param>
    ''' <returns> True si el proceso se realizó correctamente, false si hubo algún error. </returns>
    Public Shared Function CargarComboPorcentajesImpuestoAcreditar(pCombo As ComboBox)

        Dim clienteFentabexTools As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            ' Each key is the percentage itself, so SelectedValue "13" means 13%. Keys 1, 2, 4 and
            ' 13 appear in that order.
            Dim dataSource = New Dictionary(Of String, String)
            dataSource.Add("1", "1%")
            dataSource.Add("2", "2%")
            dataSource.Add("4", "4%")
            dataSource.Add("13", "13%")

            pCombo.DataSource = New BindingSource(dataSource, Nothing)
            pCombo.DisplayMember = "Value"
            pCombo.ValueMember = "Key"

            Return True

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            clienteFentabexTools.Abort()
            Return False
        Catch fault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            clienteFentabexTools.Abort()
            Return False
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            clienteFentabexTools.Abort()
            Return False
        End Try

    End Function

    Friend Shared Sub CargarTiposActividadesEconomicas(cBTipoActividad As ComboBox)
        ' The service is queried only while the cache is empty. A failed load leaves it empty, so
        ' the next call tries again.
        If ActividadesEconomicas.Rows.Count = 0 Then
            Dim clienteFentabexTools As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim clienteFentabexToolsCargarCombo As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dtActividadesEconomicas = New DataTable
                dtActividadesEconomicas = clienteFentabexToolsCargarCombo.SelectTiposActividades().Tables(0)
                cBTipoActividad.DataSource = dtActividadesEconomicas
                ' The bound DataTable itself is stored as the cache, so every later combo shares
                ' the same instance.
                ActividadesEconomicas = dtActividadesEconomicas
                cBTipoActividad.DisplayMember = "descripcion_actividad"
                cBTipoActividad.ValueMember = "id_tipo_actividad"
                ' Setting SelectedIndex to 0 needs at least one row. On an empty table the setter
                ' throws.
                cBTipoActividad.SelectedIndex = 0

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                clienteFentabexTools.Abort()
            Catch fault As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                clienteFentabexTools.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                clienteFentabexTools.Abort()
            End Try
        Else
            cBTipoActividad.DataSource = ActividadesEconomicas
            cBTipoActividad.DisplayMember = "descripcion_actividad"
            cBTipoActividad.ValueMember = "id_tipo_actividad"
            cBTipoActividad.SelectedIndex = 0

        End If

    End Sub

    'Carga tipos de actividades con la validación de actividades duplicadas
    Friend Shared Sub CargarComboTiposActividadesEconomicasClienteWs(cBTipoActividad As ComboBox)
        ' An empty cache triggers a service query for this client's activities. Otherwise the
        ' stored table is rebound.
        If ActividadesEconomicasClienteWs.Rows.Count = 0 Then
            Dim clienteFentabexTools As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim clienteFentabexToolsCargarCombo As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dtActividadesEconomicas = New DataTable
                dtActividadesEconomicas = clienteFentabexToolsCargarCombo.SelectActividadesCliente(id_cliente_ws, Nothing, Nothing, "S").Tables(0)

                ' When the service returns no rows, the combo is left unbound and the empty table
                ' is cached, so the next call queries again.
                If dtActividadesEconomicas.Rows.Count > 0 Then

                    'Selecciona los registros duplicados de la columna Actividad que tienen correspondencia en la columna Código Actividad
                    Dim listaDups = (From r In dtActividadesEconomicas
                                     Group By Dups = New With {Key .Actividad = r.Item("Actividad"), Key .Codigo = r.Item("Código Actividad")}
                                     Into Group
                                     Where Group.Count > 1
                                     Select Dups).ToList

                    ' Each duplicate group is a pair of activity name and activity code that
                    ' occurs more than once.
                    For i = 0 To listaDups.Count - 1

                        ' All rows with that exact name and code are gathered into a list before
                        ' any removal, so deleting rows does not disturb the enumeration.
                        Dim sel = dtActividadesEconomicas.AsEnumerable.Where(Function(r) r.Item("Actividad") = listaDups(i).Actividad And r.Item("Código Actividad") = listaDups(i).Codigo)
                        Dim rowsRepeated As List(Of DataRow) = sel.Select(Function(r) r).ToList

                        For x = 0 To rowsRepeated.Count - 1
                            ' The first row of each group stays and the rest are removed. For
                            ' example, three identical rows become one.
                            If x = 0 Then
                            Else
                                dtActividadesEconomicas.Rows.Remove(rowsRepeated(x))
                            End If
                        Next
                    Next

                    ' Binding happens after deduplication, so the combo shows each name and code
                    ' pair once.
                    cBTipoActividad.DataSource = dtActividadesEconomicas
                    cBTipoActividad.DisplayMember = "Actividad"
                    cBTipoActividad.ValueMember = "Código Actividad"

                    'Seleccionar actividad microwolk
                    For i = 0 To dtActividadesEconomicas.Rows.Count - 1
                        ' Selects the first row whose code equals CodigoActividadEconomicaLocal
                        ' and then leaves the method. If no row matches, the default selection set
                        ' by binding stays.
                        If dtActividadesEconomicas.Rows(i).Item("Código Actividad") = CodigoActividadEconomicaLocal Then
                            cBTipoActividad.SelectedIndex = i
                            Exit Sub
                        End If
                    Next

                End If
                ActividadesEconomicasClienteWs = dtActividadesEconomicas
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                clienteFentabexTools.Abort()
            Catch fault As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                clienteFentabexTools.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                clienteFentabexTools.Abort()
            End Try
        Else
            ' The cached path binds the same columns and repeats the search for the local activity
            ' code. If there is no match, the selection is not changed.
            cBTipoActividad.DataSource = ActividadesEconomicasClienteWs
            cBTipoActividad.DisplayMember = "Actividad"
            cBTipoActividad.ValueMember = "Código Actividad"


            'Seleccionar actividad microwolk

            For i = 0 To ActividadesEconomicasClienteWs.Rows.Count - 1
                If ActividadesEconomicasClienteWs.Rows(i).Item("Código Actividad") = CodigoActividadEconomicaLocal Then
                    cBTipoActividad.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Spaces become "+". ASCII letters and digits are kept. Every other character becomes "%"
    ''' followed by two hex digits. For example, "a b&amp;" yields "a+b%26".
    ''' </summary>
    Public Shared Function URLEncode(txt As String) As String
        SetSafeChars()

        Dim url = ""
        Dim c As String
        Dim i As Integer

        'Recorremos el mensaje hasta el final
        For i = 1 To Len(txt)
            ' Mid is 1-based, so the loop runs from 1 to Len(txt). An empty string returns "".
            c = Mid(txt, i, 1)
            Select Case (Asc(c))
                'Convertimos espacios en más
                Case 32
                    url &= "+"

                    'Filtramos los caracteres seguros
                    'que son los alfanuméricos
                Case Else
                    If m_SafeChar(Asc(c)) Then
                        url &= c
                    Else
                        ' Hex gives no leading zero, so "0" is prepended and the last two
                        ' characters are kept. Code 10 gives "A", padded to "%0A", and code 47
                        ' gives "%2F".
                        url &= "%" & Right("0" & Hex(Asc(c)), 2)
                    End If
            End Select
        Next

        Return url
    End Function

    'Función necesaria para poner excepciones
    Private Shared Sub SetSafeChars()
        ' Static keeps bInit alive across calls, so the 256-entry table is filled only on the
        ' first call.
        Static bInit As Boolean

        If bInit Then Exit Sub

        bInit = True

        ' Only codes 48 to 57, 65 to 90 and 97 to 122 (digits, uppercase and lowercase ASCII
        ' letters) are marked safe. Codes 0 to 255 are all set, so every index URLEncode can reach
        ' for those codes has a defined value.
        Dim x As Integer
        'Los caracteres seguros en URL son estos
        'y no se deben pasar en formato hexadecimal
        'todo el resto si.
        For x = 0 To 47
            m_SafeChar(x) = False
        Next
        For x = 48 To 57
            m_SafeChar(x) = True
        Next
        For x = 58 To 64
            m_SafeChar(x) = False
        Next
        For x = 65 To 90
            m_SafeChar(x) = True
        Next
        For x = 91 To 96
            m_SafeChar(x) = False
        Next
        For x = 97 To 122
            m_SafeChar(x) = True
        Next
        For x = 123 To 255
            m_SafeChar(x) = False
        Next
    End Sub

    ''' <summary>
    ''' This is the inverse of RetornarTipoPapel and follows the combo order set in
    ''' CargarComboTipoPapel. For example, "75" gives index 2. Unknown or empty input falls back to
    ''' index 0, which is 80 mm.
    ''' </summary>
    Public Shared Function RetornarIndiceTipoPapel(pTipoPapel As String) As Integer
        Select Case pTipoPapel
            Case "80"
                Return 0
            Case "58"
                Return 1
            Case "75"
                Return 2
            Case "70"
                Return 3
            Case "44"
                Return 4
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Maps a combo index back to a width string. For example, index 3 gives "70". Out-of-range
    ''' indexes, including -1 for no selection, return "80".
    ''' </summary>
    Public Shared Function RetornarTipoPapel(pIndice As Integer) As String
        Select Case pIndice
            Case 0 : Return "80"
            Case 1 : Return "58"
            Case 2 : Return "75"
            Case 3 : Return "70"
            Case 4 : Return "44"
            Case Else
                Return "80"
        End Select
    End Function

    Friend Shared Function ToRfc3339String(fecha As Date) As String
        ' The quoted T is literal, fff adds milliseconds, and zzz writes the local UTC offset with
        ' a colon, such as -06:00. A fixed culture keeps the output the same whatever the
        ' machine's regional settings.
        Return fecha.ToString("yyyy-MM-dd'T'HH:mm:ss.fffzzz", System.Globalization.CultureInfo.CreateSpecificCulture("es-CR"))
    End Function

    Friend Shared Function GetConfigTributaria(id_cliente_ws As Integer) As Dictionary(Of String, Object)
        'Si el servidor no tiene las configuraciones necesarias para generar el xml, se cancela
        Dim parameter As Dictionary(Of String, Object) = FentabexToolsServiceClientInstance.Instancia.ObtenerDatosTributarios(id_cliente_ws)
        ' An empty dictionary from the service means the tax settings are missing, and Nothing is
        ' returned so the caller can cancel.
        If parameter.Count > 0 Then
            Dim cloud_proceso_factura As New ToolsProcesoFactura
            Dim url As String = parameter("certificado_url")
            Dim clave As String = parameter("pin")
            ' Copies certificado_url and pin under the keys Url and Clave. Dictionary.Add throws
            ' ArgumentException if either key is already present.
            parameter.Add("Clave", clave)
            parameter.Add("Url", url)
            Return parameter
        End If
        Return Nothing
    End Function

    Friend Shared Function XMLToBase64(XML As String) As String
        Dim doc As New XmlDocument()
        ' LoadXml parses the text and throws XmlException on malformed input. The Base64 is built
        ' from the re-serialized OuterXml encoded as UTF-8, not from the raw input string.
        doc.LoadXml(XML)
        Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(doc.OuterXml))
    End Function

    Friend Shared Function GetRequest(parameter As Dictionary(Of String, Object)) As String
        ' Every key read from parameter must exist, or the indexer throws KeyNotFoundException.
        Dim json_object As New Dictionary(Of String, Object) From {
            {"clave", parameter("clave")},
            {"fecha", parameter("fecha")}
            }

        ' Issuer and receiver become nested objects, each with tipoIdentificacion and
        ' numeroIdentificacion taken from the suffixed input keys.
        Dim emisor As New Dictionary(Of String, Object)
        emisor.Add("tipoIdentificacion", parameter("tipoIdentificacionEmisor"))
        emisor.Add("numeroIdentificacion", parameter("numeroIdentificacionEmisor"))
        json_object.Add("emisor", emisor)

        Dim receptor As New Dictionary(Of String, Object)
        receptor.Add("tipoIdentificacion", parameter("tipoIdentificacionReceptor"))
        receptor.Add("numeroIdentificacion", parameter("numeroIdentificacionReceptor"))
        json_object.Add("receptor", receptor)

        json_object.Add("consecutivoReceptor", parameter("consecutivoReceptor"))
        json_object.Add("comprobanteXml", parameter("comprobanteXml"))
        ' Json.NET serializes the nested dictionaries as JSON objects, with the values' own types
        ' kept.
        Return JsonConvert.SerializeObject(json_object)
    End Function

    Friend Shared Sub CargarComboPlazoCredito(txtplazocredito As ComboBox)
        Try

            ' The table is fetched only while PlazocreditoAux is empty. Later calls rebind the
            ' cached table.
            If PlazocreditoAux.Rows.Count = 0 Then

                ' In the SINCONEXION and CONEXIONLENTA modes the terms come from the local
                ' database client. Any other mode asks the remote service.
                If ModoConexion = "SINCONEXION" Or ModoConexion = "CONEXIONLENTA" Then
                    Dim wsClientLocal As New AccesoLocalDB.FentabexToolsServiceLocal
                    PlazocreditoAux = wsClientLocal.SelectPlazoCredito()
                Else
                    PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito()
                End If

                txtplazocredito.DataSource = PlazocreditoAux
                txtplazocredito.ValueMember = "Codigo"
                txtplazocredito.DisplayMember = "Descripcion"


            Else
                txtplazocredito.DataSource = PlazocreditoAux
                txtplazocredito.ValueMember = "Codigo"
                txtplazocredito.DisplayMember = "Descripcion"
            End If
        Catch ex As Exception

            ' Any exception, from either source or from binding, is reduced to this message. The
            ' cache stays empty, so a retry queries again.
            MsgBox("Error al cargar el combo de plazo crédito. Reintente nuevamente por favor.")

        End Try
    End Sub

    ''' <summary>
    ''' Maps a state word to one letter. For example, "RECIBIDO" gives "G". Any unlisted or
    ''' differently cased word gives "E".
    ''' </summary>
    Public Shared Function ConsultarEstado(pEstado As String) As Char
        Select Case pEstado
            Case "ENVIADA"
                Return "S"
            Case "PROCESANDO"
                Return "P"
            Case "ACEPTADO"
                Return "A"
            Case "RECIBIDO"
                Return "G"
            Case "RECHAZADO"
                Return "R"
            Case Else
                Return "E"
        End Select
    End Function

End Class
