' Holds the application's session-wide state as shared module fields: the signed-in user and
' terminal, printer and serial-port settings, currency defaults, document-type codes and empty
' catalog tables that other code fills and reads. It also provides helpers. One copies every cell
' of a DataGridView through the clipboard into a new visible Excel workbook. Another checks an
' email address against a pattern, and another builds today's date as text. Setting UsuarioVenta
' or UsuarioVentaNombre raises a matching event, so subscribers learn the new value on every
' assignment.
Imports System.Security.Permissions
Imports System.Globalization
Imports System.Text.RegularExpressions

Module VariablesLocales
    ''' <summary>
    ''' The public field and the private underscore field are separate storage; nothing in this
    ''' module copies one into the other.
    ''' </summary>
    Public id_cliente_ws As Int32
    Private _id_cliente_ws As Int32

    Public Usuario As String
    Private _Usuario As String

    Public NombreUsuario As String
    Public Password As String
    Public NombreImpresora As String
    Public TamanoPapel As String
    Public CortaPapel As String
    Public UsuarioTerminal As String
    Public UsuarioSucursal As String
    Public UsuarioUbicacion As String
    Private _UsuarioTerminal As String
    Private _UsuarioSucursal As String
    Private _UsuarioUbicacion As String
    Private _ZonaHoraria As String
    Private _RutaexcelLocation As String
    Public colorDGPRI As Color = Color.SeaShell
    Public colorDGSEG As Color = Color.GhostWhite
    Public UsuarioRolAutorizador As String
    Public UsuarioRol As String
    Public logoEmpresaCliente As String = ""
    Public Const vLogoCargado As String = "Logo Cargado."
    Public Const vLogoNoCargado As String = "Sin Logo."
    Public Is_certificado_true As Boolean = False
    Public P12FileString As String = ""
    Public Const vCertificadoCargado As String = "Cargado."
    Public Const vCertificadoNoCargado As String = "Sin Certificado."
    ''' <summary>
    ''' These are set and cleared inside DATAGRIDVIEW_TO_EXCEL only, so they are Nothing between
    ''' calls.
    ''' </summary>
    Private appExcel As Microsoft.Office.Interop.Excel.Application
    Private wbExcel As Microsoft.Office.Interop.Excel.Workbook

    ''' <summary>
    ''' Codes are kept as zero-padded text, so "08" stays "08" and is never the number 8.
    ''' </summary>
    Public Const ConstFactura As String = "01"
    Public Const ConstNotaDebito As String = "02"
    Public Const ConstNotaCredito As String = "03"
    Public Const ConstTiquete As String = "04"
    Public Const ConstFacturaCompra As String = "08"
    Public Const ConstConfigEnvioHacienda As String = "EnvioTiqueteHacienda"

    Public CodigoActividadEconomicaLocal As String

    Public MonedaGlobal As String = "CRC"
    Public MonedaLocal As String = "CRC"
    Public TarifaTipoCambioMonedaGlobal As String = ""
    Public PrecioFinalDescuentoIncluido As String
    Public CambioPrecioSinImpuesto As String = "0"
    ''' <summary>
    ''' Each catalog is created empty when the module loads, so callers can fill or read it without
    ''' a Nothing check.
    ''' </summary>
    Public CondicionVentas As New DataSet("table")
    Public MediosPagos As New DataSet("table")
    Public FormasPago As New DataTable("table")
    Public TipoPagos As New DataTable("table")
    Public TiposExoneraciones As New DataSet("ds")
    Public DatosEmpresaImpresion As New DataTable("table")
    Public Monedas As New DataSet("table")
    Public PlazocreditoAux As New DataTable("table")
    Public ActividadesEconomicasClienteWs As New DataTable("table")
    Public ActividadesEconomicas As New DataTable("table")
    'Catalogos Auxiliares para consultas
    Public ProveedoresActivosAux As New DataTable("table")
    Public CategoriasProductosAux As New DataTable("table")
    Public LocalizacionesActivasAux As New DataTable("table")
    Public UnidadesMedidaInternasAux As New DataTable("table")
    ' Productos Asignados a la factura tactil
    Public ProductosConfigFacturaTactil As New DataSet
    Public ConfiguracionesClienteWS As New DataTable("table")

    Public TarifasTipoCambioClienteAux As New DataTable("table")
    'Parametros de Calculo
    Public ISW As String
    Public LeyendaFacturaResolucionConexionLenta As String
    Public LeyendaFacturaResolucionSinConexion As String
    Public UsuarioRegimen As String
    Public RolCambioCreditoCliente As String
    Public TipoAutorizacionCreditoClientes As String
    ''' <summary>
    ''' The implicit values give Debito = 2, Credito = 3 and Tiquete = 4, matching the codes "01" to
    ''' "04" numerically; no member stands for "08".
    ''' </summary>
    Public Enum TipoDocumento
        Factura = 1
        Debito
        Credito
        Tiquete
    End Enum
    Public Enum Plataformas
        DESK = 1
        WEB = 2
        APP = 3
    End Enum
    'Mensajes Masivos
    Public VerificarMensajesMasivos As Boolean = True
    Public Enum TipoPrioridadMensajesMasivos
        Urgente = 1
        ImportanteNoUrgente
        Normal
    End Enum

    Public _ButtonLogger As New ButtonLogger

    'Configuraciones Operativas
    Public MinutosParaReportarInteraccion As Integer = 0
    Public ReportarInteraccionUsuario As Boolean = False

    'Nuevas Verificaciones Locales
    Public VerificarColaImpresionSucursal As Boolean = False
    Public SegundosColaImpresionSucursal As Integer = 15
    Public VerificarSesionActiva As Boolean = True
    Public MinutosRangoVerificarSesionActiva As Integer = 5
    Public SessionCerradaConExito As Boolean = False

    ''' <summary>
    ''' Serial-port settings are kept as text, so a value such as a baud rate must be parsed before
    ''' use.
    ''' </summary>
    Public VG_protocolo As String = ""
    Public VG_portname As String = ""
    Public VG_baudrate As String = ""
    Public VG_parity As String = ""
    Public VG_stopbits As String = ""
    '' Negocio
    Public Is_claveMaestra_true As Boolean = False
    Public urlBaseWebTiendaVirtual As String = ""
    Public ModoConexion As String = ""
#Region "Login"
    Public MachineName As String
    Public MachineDescription As String
    Public CurrentIPAddress As String
    Public IdAcceso As String
    Public UltimoRegistroInteraccion As String
#End Region

    ''' <summary>
    ''' Selects all cells and copies them with their header text to the clipboard, then opens a new
    ''' one-sheet Excel workbook and pastes at A1. The clipboard's previous content is replaced, and
    ''' the grid keeps its full selection and the new copy mode afterwards.
    ''' </summary>
    Public Sub DATAGRIDVIEW_TO_EXCEL(ByVal DGV As DataGridView)

        ' This switches the UI thread to en-US while Excel is driven; the original culture is put
        ' back at the end.
        Dim _CulturaOriginal As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture("en-US")
        'Corregido para que excel no nos lo convierta en formato Numerico
        Dim _ForzarCambio As Boolean = False
        ' SelectAll needs MultiSelect on to take every cell; the flag remembers to switch it back.
        If Not DGV.MultiSelect Then
            DGV.MultiSelect = True
            _ForzarCambio = True
        End If
        ' An empty grid opens no Excel but still gets MultiSelect and culture restored below.
        If Not DGV.RowCount = 0 Then
            DGV.SelectAll()
            DGV.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            Clipboard.SetDataObject(DGV.GetClipboardContent())

            'abrir excel y pegar los datos en el libro / hoja activa 
            appExcel = New Microsoft.Office.Interop.Excel.Application
            ' With one sheet, Worksheets(1) is the only sheet and the paste target.
            appExcel.SheetsInNewWorkbook = 1
            wbExcel = appExcel.Workbooks.Add()
            ' Excel is made visible before the references are released, because releasing them
            ' leaves the instance open for the user.
            appExcel.Visible = True
            wbExcel.Worksheets(1).range("A1").Select()
            wbExcel.Worksheets(1).Paste()
            ' The spreadsheet stand-in used under Mono is no COM object and holds nothing to release.
            If Runtime.InteropServices.Marshal.IsComObject(wbExcel) Then Runtime.InteropServices.Marshal.ReleaseComObject(wbExcel)
            ' Clearing the fields keeps the module from holding released objects.
            wbExcel = Nothing
            If Runtime.InteropServices.Marshal.IsComObject(appExcel) Then Runtime.InteropServices.Marshal.ReleaseComObject(appExcel)
            appExcel = Nothing

        End If
        If _ForzarCambio Then
            DGV.MultiSelect = False
        End If
        Threading.Thread.CurrentThread.CurrentCulture = _CulturaOriginal
    End Sub
    Public Function EmailAddressCheck(ByVal emailAddress As String) As Boolean
        'Verificar si el correo es valido
        Dim pattern As String = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        If Regex.Match(emailAddress, pattern).Success Then _
            Return True Else Return False
    End Function
    ''' <summary>
    ''' DateTime.Now is turned into text by the current culture and read back by DatePart, and the
    ''' result comes out as year-month-day with two-digit month and day.
    ''' </summary>
    Public Function GetFormattedDate()
        Dim HoyDia As String = DateTime.Now
        Dim Dia As String = DatePart("d", HoyDia)
        Dim Mes As String = DatePart("m", HoyDia)
        Dim Año As Integer = DatePart("yyyy", HoyDia)

        ' The text is compared with 10 through implicit conversion, so day "9" becomes "09" and
        ' "10" is left alone.
        If Dia < 10 Then
            Dia = "0" & Dia
        End If
        If Mes < 10 Then
            Mes = "0" & Mes
        End If

        GetFormattedDate = Año & "-" & Mes & "-" & Dia
    End Function
    Public Event UsuarioVentaChanged(ByVal newValue As String) ' declare event

    ''' <summary>
    ''' The setter raises UsuarioVentaChanged on every assignment, even when the value is unchanged,
    ''' passing the new value.
    ''' </summary>
    Public Property UsuarioVenta As String
        Get
            Return _UsuarioVenta
        End Get
        Set(value As String)
            _UsuarioVenta = value
            RaiseEvent UsuarioVentaChanged(value) ' raise the event
        End Set
    End Property

    Private _UsuarioVenta As String

    Public Event UsuarioVentaNombreChanged(ByVal newValue As String) ' declare event

    ''' <summary>
    ''' The same pattern applies here: each set raises UsuarioVentaNombreChanged with the new value.
    ''' </summary>
    Public Property UsuarioVentaNombre As String
        Get
            Return _UsuarioVentaNombre
        End Get
        Set(value As String)
            _UsuarioVentaNombre = value
            RaiseEvent UsuarioVentaNombreChanged(value) ' raise the event
        End Set
    End Property

    Private _UsuarioVentaNombre As String

    ''' <summary>
    ''' Always returns the same Windows time zone ID, usable with
    ''' TimeZoneInfo.FindSystemTimeZoneById.
    ''' </summary>
    Public ReadOnly Property ZonaHoraria As String
        Get
            ZonaHoraria = "Central America Standard Time"
        End Get
    End Property
End Module
