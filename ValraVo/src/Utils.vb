' Fills WinForms combo boxes with lookup data, checks e-mail and URL formats, and opens web pages.
' Most loaders fetch a DataSet from the shared web-service client and bind its first table, giving
' each ComboBox a display column and a value column. Payment methods, sale conditions and
' currencies read from a local database instead when ModoConexion is "SINCONEXION" or
' "CONEXIONLENTA". Payment methods, sale conditions and credit terms are cached in shared fields
' after their first load. Timeout, fault and communication errors show a message box and abort the
' client; any other exception reaches the caller.
Imports System.ServiceModel
Imports System.Text.RegularExpressions

Partial Public Class Utils
    ''' <summary>
    ''' Holds one flag per byte value 0 to 255, all False when the array is created; no member of
    ''' this class reads or writes it.
    ''' </summary>
    Private Shared m_SafeChar As Boolean() = New Boolean(255) {}

    ''' <summary>
    ''' Shows the master-key login dialog modally and then returns whatever Is_claveMaestra_true
    ''' holds after the dialog closes, so the value is read only once the user has finished with the
    ''' dialog.
    ''' </summary>
    Public Shared Function SolicitarClaveMaestra() As String
        Dim Autorizacion_ClaveMaestra As New LoginAutorizacionClaveMaestra
        Autorizacion_ClaveMaestra.ShowDialog()
        Return Is_claveMaestra_true
    End Function
    ''' <summary>
    ''' Has no declared return type, so it returns True or False as an Object. It binds the
    ''' identification-type table to the combo by column "tipo_identificacion", with
    ''' "id_tipo_identificacion" as the value.
    ''' </summary>
    Public Shared Function CargarComboTipoIdentificacion(pCombo As ComboBox)
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy2 = FentabexToolsServiceClientInstance.Instancia
            Dim ds_TipoIdentificacion As New DataSet 'DataSet que almacena el resultado del SELECT de tipo_identificacion
            ds_TipoIdentificacion = proxy2.SelectTipoIdentificacion

            pCombo.DataSource = ds_TipoIdentificacion.Tables(0)
            pCombo.DisplayMember = "tipo_identificacion"
            pCombo.ValueMember = "id_tipo_identificacion"
            Return True
        Catch te As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            proxy.Abort()
            Return False
        Catch fe As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            proxy.Abort()
            Return False
        Catch ce As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            proxy.Abort()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks the service about the cash register for the current client, user and time zone, and
    ''' returns the "respuestacaja" text from the first row. If one of the three caught errors
    ''' occurs, respuesta is never assigned and the caller gets Nothing. An empty result table makes
    ''' Rows(0) throw, and that exception is not caught here.
    ''' </summary>
    Friend Shared Function validarCajaUsuario() As String
        Dim respuesta As String
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy2 = FentabexToolsServiceClientInstance.Instancia

            Dim d_concentrado As New DataSet ' DataSet que almacena el resultado del SELECT
            d_concentrado = proxy2.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)

            Dim r As DataRow = d_concentrado.Tables(0).Rows(0)
            respuesta = r("respuestacaja").ToString()


        Catch te As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            proxy.Abort()
        Catch fe As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            proxy.Abort()
        Catch ce As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            proxy.Abort()
        End Try

        Return respuesta
    End Function

    ''' <summary>
    ''' Caches the credit-term table in PlazocreditoAux. Only the first call with an empty cache
    ''' contacts the service, so PlazocreditoAux must already be a non-Nothing table. If the service
    ''' returns zero rows, the next call asks again. Service errors are not caught in this method.
    ''' </summary>
    Friend Shared Sub CargaComboPlazoCredito(cbDestino As ComboBox)
        ' Si aún no se cargó el combo de plazcrédito
        If PlazocreditoAux.Rows.Count = 0 Then
            PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito

            ' Both branches bind the same way, with "Codigo" as the value and "Descripcion" as the
            ' display text.
            cbDestino.DataSource = PlazocreditoAux
            cbDestino.ValueMember = "Codigo"
            cbDestino.DisplayMember = "Descripcion"
        Else
            ' Se agregan los valores de la tabla del plazo de crédito
            cbDestino.DataSource = PlazocreditoAux
            cbDestino.ValueMember = "Codigo"
            cbDestino.DisplayMember = "Descripcion"
        End If
    End Sub

    ''' <summary>
    ''' Adds a single item directly to the Items collection, so the combo must not also have a
    ''' DataSource set.
    ''' </summary>
    Friend Shared Sub CargarElementoEnCombo(cbDestino As ComboBox, value As String, display As String)
        cbDestino.Items.Add(New MyListItem(display, value))
    End Sub
    ''' <summary>
    ''' Uses MediosPagos as a cache: an empty DataSet (no tables) triggers a load, and later calls
    ''' rebind the stored first table without any I/O.
    ''' </summary>
    Friend Shared Sub CargarComboMediosPagos(cbDestino As ComboBox)
        If (MediosPagos.Tables.Count = 0) Then
            Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            Try
                ' Both offline modes read from the local database copy, and any other mode goes to
                ' the web service. The string comparison is exact, so a differently cased value
                ' counts as online.
                If (ModoConexion = "SINCONEXION" Or ModoConexion = "CONEXIONLENTA") Then
                    Dim AccesoLocal As New AccesoLocalDB.FentabexToolsServiceLocal()
                    ds = AccesoLocal.SelectMediosPagos()
                Else
                    ds = FentabexToolsServiceClientInstance.Instancia.SelectMediosPagos
                End If

                ' The cache is stored only after a successful read. After a caught error
                ' MediosPagos keeps no tables, so the next call tries again.
                MediosPagos = ds
                cbDestino.DataSource = ds.Tables(0)
                cbDestino.DisplayMember = "medio_pago"
                cbDestino.ValueMember = "id_medio_pago"
            Catch te As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                proxy.Abort()
            Catch fe As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                proxy.Abort()
            Catch ce As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                proxy.Abort()
            End Try
        Else
            cbDestino.DataSource = MediosPagos.Tables(0)
            cbDestino.DisplayMember = "medio_pago"
            cbDestino.ValueMember = "id_medio_pago"
        End If

    End Sub
    ''' <summary>
    ''' Loads the active payment-form accounts for id_cliente_ws on every call, with no caching. The
    ''' column names "Forma de pago" and "Codigo" must match the service result exactly, including
    ''' the space.
    ''' </summary>
    Friend Shared Sub CargarCuentasFormasPago(txtFormaPago As ComboBox)
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy2 = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = proxy2.SelectCuentasFormasdePagoActivas(id_cliente_ws)
            txtFormaPago.DataSource = ds.Tables(0)
            txtFormaPago.DisplayMember = "Forma de pago"
            txtFormaPago.ValueMember = "Codigo"

        Catch te As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            proxy.Abort()
        Catch fe As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            proxy.Abort()
        Catch ce As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            proxy.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same cache-then-bind pattern as CargarComboMediosPagos. CondicionVentas is
    ''' filled only when it has no tables, and the data comes from the local database in the two
    ''' offline modes.
    ''' </summary>
    Shared Sub CargarComboCondicionVenta(cbDestino As ComboBox)
        If (CondicionVentas.Tables.Count = 0) Then
            Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            Try
                If (ModoConexion = "SINCONEXION" Or ModoConexion = "CONEXIONLENTA") Then
                    Dim AccesoLocal As New AccesoLocalDB.FentabexToolsServiceLocal()
                    ds = AccesoLocal.SelectCondicionVentas()
                Else
                    ds = FentabexToolsServiceClientInstance.Instancia.SelectCondicionVentas
                End If

                CondicionVentas = ds

                cbDestino.DataSource = ds.Tables(0)
                cbDestino.DisplayMember = "condicion_venta"
                cbDestino.ValueMember = "id_condicion_venta"
            Catch te As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                proxy.Abort()
            Catch fe As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                proxy.Abort()
            Catch ce As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                proxy.Abort()
            End Try
        Else
            cbDestino.DataSource = CondicionVentas.Tables(0)
            cbDestino.DisplayMember = "condicion_venta"
            cbDestino.ValueMember = "id_condicion_venta"
        End If
    End Sub

    ''' <summary>
    ''' soloActivas chooses between the service query for active locations and the query for all
    ''' locations of id_cliente_ws. Either way the combo shows "Localización" and stores "Codigo".
    ''' </summary>
    Friend Shared Sub CargarLocalizacionesActivas(cBUbicacion As ComboBox, soloActivas As Boolean)
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy2 = FentabexToolsServiceClientInstance.Instancia
            Dim d_tabla As New DataTable
            If (soloActivas = True) Then
                d_tabla = proxy2.SelectLocalizacionPVActivas(id_cliente_ws).Tables(0)
            Else
                d_tabla = proxy2.SelectLocalizacionPV(id_cliente_ws).Tables(0)
            End If
            cBUbicacion.DataSource = d_tabla
            cBUbicacion.DisplayMember = "Localización"
            cBUbicacion.ValueMember = "Codigo"
            ' Selects the first row. When the returned table is empty, setting index 0 throws
            ' ArgumentOutOfRangeException, which none of the catch blocks handle.
            cBUbicacion.SelectedIndex = 0
        Catch te As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            proxy.Abort()
        Catch fe As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            proxy.Abort()
        Catch ce As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            proxy.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Checks the address against the pattern below. A null argument makes Regex.Match throw
    ''' ArgumentNullException.
    ''' </summary>
    Public Shared Function EmailAddressCheck(emailAddress As String) As Boolean

        Dim pattern As String = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim emailAddressMatch As Match = Regex.Match(emailAddress, pattern)
        If emailAddressMatch.Success Then
            EmailAddressCheck = True
        Else
            EmailAddressCheck = False
        End If

    End Function

    ''' <summary>
    ''' Builds a fixed three-entry list in memory, with key "0" as the "Seleccionar..." placeholder,
    ''' "1" for Físico and "2" for Jurídico. The catch blocks mirror the service loaders, but
    ''' nothing in the Try contacts the service.
    ''' </summary>
    Public Shared Function CargarComboTipoCliente(pCombo As ComboBox)
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dictionary As New Dictionary(Of String, String)()
            dictionary.Add("0", "Seleccionar...")
            dictionary.Add("1", "Físico")
            dictionary.Add("2", "Jurídico")
            ' A BindingSource over a Dictionary exposes KeyValuePair items, which is why
            ' DisplayMember is "Value" and ValueMember is "Key".
            pCombo.DataSource = New BindingSource(dictionary, Nothing)
            pCombo.DisplayMember = "Value"
            pCombo.ValueMember = "Key"
            Return True
        Catch te As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            proxy.Abort()
            Return False
        Catch fe As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            proxy.Abort()
            Return False
        Catch ce As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            proxy.Abort()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Binds a two-entry enabled/disabled list. By default key "0" means Habilitado. With
    ''' ordenHabilitadoInverso set to True the meanings swap, so a stored 1 shows as Habilitado.
    ''' </summary>
    Public Shared Function CargarComboControlHabilitadoDeshabilitado(pCombo As ComboBox, Optional ByVal ordenHabilitadoInverso As Boolean = False)
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dictionary As New Dictionary(Of String, String)()
            If (ordenHabilitadoInverso) Then
                dictionary.Add("0", "Deshabilitado")
                dictionary.Add("1", "Habilitado")
            Else
                dictionary.Add("0", "Habilitado")
                dictionary.Add("1", "Deshabilitado")
            End If

            pCombo.DataSource = New BindingSource(dictionary, Nothing)
            pCombo.DisplayMember = "Value"
            pCombo.ValueMember = "Key"
            Return True
        Catch te As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            proxy.Abort()
            Return False
        Catch fe As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            proxy.Abort()
            Return False
        Catch ce As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            proxy.Abort()
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Binds the taxpayer-type table, showing "descripcion_contribuyente" and storing
    ''' "id_tipo_contribuyente". Like the other Object-returning loaders, it returns True only when
    ''' binding finishes.
    ''' </summary>
    Public Shared Function CargarComboTipContribuyente(pCombo As ComboBox)
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy2 = FentabexToolsServiceClientInstance.Instancia
            Dim ds_TipoContribuyente As New DataSet 'DataSet que almacena el resultado del SELECT de tipos_contribuyente
            ds_TipoContribuyente = proxy2.SelectTipoContribuyente

            pCombo.DataSource = ds_TipoContribuyente.Tables(0)
            pCombo.DisplayMember = "descripcion_contribuyente"
            pCombo.ValueMember = "id_tipo_contribuyente"
            Return True
        Catch te As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            proxy.Abort()
            Return False
        Catch fe As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            proxy.Abort()
            Return False
        Catch ce As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            proxy.Abort()
            Return False
        End Try
    End Function
    Friend Shared Function UrlIsValid(url As String, barra_final As Boolean) As Boolean
        If (url.ToLower.StartsWith("www.")) Then
            url = "http://" + url
        End If
        Dim res As Boolean
        Dim resp As Net.HttpWebResponse = Nothing
        Try
            Dim req As Net.HttpWebRequest
            req = Net.WebRequest.Create(url)
            ' GetResponse throws WebException for error status codes and unreachable hosts. A
            ' scheme that does not produce an HttpWebRequest fails the cast on the previous line.
            ' The catch below turns all of these into False.
            resp = req.GetResponse

            If (barra_final = True) Then
                If (url.ToLower.EndsWith("/")) Then
                    res = True
                Else
                    res = False
                End If
            Else
                If (url.ToLower.EndsWith("/")) Then
                    res = False
                Else
                    res = True
                End If

            End If

        Catch ex As Exception
            res = False
        Finally
            If resp IsNot Nothing Then
                resp.Close()
            End If
        End Try
        Return res
    End Function
    ''' <summary>
    ''' Launches the given browser executable with the URL as its argument. If that launch throws,
    ''' it opens the URL with the system's default handler. Passing "default" skips the browser
    ''' attempt entirely.
    ''' </summary>
    Friend Shared Sub NavigateWebURL(URL As String, Optional browser As String = "default")
        If (browser <> "default") Then
            Try
                Process.Start(browser, URL)
            Catch ex As Exception
                Process.Start(URL)
            End Try
        Else
            Process.Start(URL)
        End If
    End Sub
    ''' <summary>
    ''' Loads currencies on every call, with no caching. Data comes from the local database in the
    ''' two offline modes and from the service otherwise, and the combo shows "nombre_moneda" and
    ''' stores "id_moneda".
    ''' </summary>
    Public Shared Sub CargarMonedas(ByRef pCboMoneda As ComboBox)
        Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim ds As New DataSet

        Try
            If (ModoConexion = "SINCONEXION" Or ModoConexion = "CONEXIONLENTA") Then
                Dim AccesoLocal As New AccesoLocalDB.FentabexToolsServiceLocal()
                ds = AccesoLocal.SelectMonedas()
            Else
                ds = FentabexToolsServiceClientInstance.Instancia.SelectMonedas
            End If

            pCboMoneda.DataSource = ds.Tables(0)
            pCboMoneda.DisplayMember = "nombre_moneda"
            pCboMoneda.ValueMember = "id_moneda"
        Catch te As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            proxy.Abort()
        Catch fe As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            proxy.Abort()
        Catch ce As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            proxy.Abort()
        End Try
    End Sub


End Class
