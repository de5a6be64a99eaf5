' Watches the application's window messages and, when a button is clicked or activated by Enter or
' a function key, asks the remote service for a maintenance notification. PreFilterMessage runs
' that check and stores the returned DataSet in NotificacionMantenimiento. It then hands off to
' MostrarFormMensajeMasivo, which reads that shared field to fill or refresh a single notification
' dialog. A missing or non-urgent result closes any open dialog instead. MyListItem is a separate
' text/value pair for list controls.
Imports System.Data.SqlClient
Imports ValraVo.WSwolkPV

Public Class ButtonLogger
    Implements IMessageFilter
    ''' <summary>
    ''' Win32 message ids compared with Message.Msg; a click counts on button release, and only
    ''' key-down messages, not key-up, are tested.
    ''' </summary>
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_LBUTTONUP As Integer = &H202
    Private Const WM_SYSKEYDOWN As Integer = &H104

    ''' <summary>
    ''' Virtual-key codes as carried in WParam of key messages; the Keys values used for F1 to F12
    ''' equal these codes, so they compare directly with WParam.
    ''' </summary>
    Private Const VK_LBUTTON As Integer = &H1
    Private Const VK_RBUTTON As Integer = &H2
    Private Const VK_CANCEL As Integer = &H3
    Private Const VK_MBUTTON As Integer = &H4
    Private Const VK_XBUTTON1 As Integer = &H5
    Private Const VK_XBUTTON2 As Integer = &H6
    Private Const VK_BACK As Integer = &H8
    Private Const VK_TAB As Integer = &H9
    Private Const VK_RETURN As Integer = &HD
    Private Const VK_SHIFT As Integer = &H10
    Private Const VK_CONTROL As Integer = &H11
    Private Const VK_ESCAPE As Integer = &H1B
    Private Const VK_SPACE As Integer = &H20
    Private Const VK_LEFT As Integer = &H25
    Private Const VK_UP As Integer = &H26
    Private Const VK_RIGHT As Integer = &H27
    Private Const VK_DOWN As Integer = &H28
    Private Const VK_DELETE As Integer = &H2E
    Private Const VK_F1 = System.Windows.Forms.Keys.F1
    Private Const VK_F2 = System.Windows.Forms.Keys.F2
    Private Const VK_F3 = System.Windows.Forms.Keys.F3
    Private Const VK_F4 = System.Windows.Forms.Keys.F4
    Private Const VK_F5 = System.Windows.Forms.Keys.F5
    Private Const VK_F6 = System.Windows.Forms.Keys.F6
    Private Const VK_F7 = System.Windows.Forms.Keys.F7
    Private Const VK_F8 = System.Windows.Forms.Keys.F8
    Private Const VK_F9 = System.Windows.Forms.Keys.F9
    Private Const VK_F10 = System.Windows.Forms.Keys.F10
    Private Const VK_F11 = System.Windows.Forms.Keys.F11
    Private Const VK_F12 = System.Windows.Forms.Keys.F12
    ''' <summary>
    ''' Keys whose key-down, aimed at a button, triggers the check: Enter and F1 through F12,
    ''' matched with Contains against WParam.
    ''' </summary>
    Private ListKeys As List(Of Integer) = New List(Of Integer)({VK_RETURN, VK_F1, VK_F2, VK_F3, VK_F4, VK_F5, VK_F6, VK_F7, VK_F8, VK_F9, VK_F10, VK_F11, VK_F12})
    ''' <summary>
    ''' Last result of the maintenance query, written by PreFilterMessage and read by
    ''' MostrarFormMensajeMasivo; it becomes Nothing when the query fails.
    ''' </summary>
    Private NotificacionMantenimiento As DataSet = New DataSet

    ''' <summary>
    ''' Shows the notification from row 0 of NotificacionMantenimiento without checking it, so the
    ''' caller must first confirm at least one row. Only one dialog is kept: an open one is
    ''' refreshed in place, otherwise a new one is shown modally.
    ''' </summary>
    Private Sub MostrarFormMensajeMasivo()
        If Application.OpenForms.OfType(Of frmNotificacionDialog)().Any Then
            Dim frmNotificacionAbierto As frmNotificacionDialog
            frmNotificacionAbierto = Application.OpenForms.OfType(Of frmNotificacionDialog).First()

            frmNotificacionAbierto.lblTitulo.Text = NotificacionMantenimiento.Tables(0).Rows(0)("titulo").ToString
            frmNotificacionAbierto.lblMensaje.Text = NotificacionMantenimiento.Tables(0).Rows(0)("mensaje").ToString

            ' An empty time value clears the label so an estimate from an earlier refresh does not
            ' linger on the open dialog.
            If NotificacionMantenimiento.Tables(0).Rows(0)("TiempoRestante").ToString <> "" Then
                frmNotificacionAbierto.lblTiempoRestante.Text = "Tiempo Estimado: " & NotificacionMantenimiento.Tables(0).Rows(0)("TiempoRestante").ToString
            Else
                frmNotificacionAbierto.lblTiempoRestante.Text = ""
            End If
        Else
            Dim FormNotificacionDialog As frmNotificacionDialog = New frmNotificacionDialog
            FormNotificacionDialog.lblTitulo.Text = NotificacionMantenimiento.Tables(0).Rows(0)("titulo").ToString
            FormNotificacionDialog.lblMensaje.Text = NotificacionMantenimiento.Tables(0).Rows(0)("mensaje").ToString
            If NotificacionMantenimiento.Tables(0).Rows(0)("TiempoRestante").ToString <> "" Then
                FormNotificacionDialog.lblTiempoRestante.Text = "Tiempo Restante: " & NotificacionMantenimiento.Tables(0).Rows(0)("TiempoRestante").ToString
            End If
            ' ShowDialog blocks until the dialog closes; during its modal loop later qualifying
            ' clicks reach the open-dialog branch above, or the close branch in PreFilterMessage
            ' once the notice is no longer urgent.
            FormNotificacionDialog.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Runs for each message before dispatch once registered as a filter. Every path returns False,
    ''' so the click or key press still reaches its control; the filter only adds the notification
    ''' side effect.
    ''' </summary>
    Private Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        ' Maps the target window handle to its WinForms control; for a handle that is not a
        ' WinForms control this gives Nothing and the TypeOf test below fails.
        Dim c As Control = Control.FromHandle(m.HWnd)
        ' Qualifies when the message is a left-button release or a listed key-down, the target is
        ' a Button and the global switch is on. Example: pressing F5 gives WParam 116, which is in
        ' ListKeys.
        If ((m.Msg = WM_LBUTTONUP Or (m.Msg = WM_KEYDOWN AndAlso ListKeys.Contains(m.WParam.ToInt32))) And TypeOf c Is Button And VariablesLocales.VerificarMensajesMasivos = True) Then
            NotificacionMantenimiento = VerificarMantenimientoFentabex()
            ' Only an urgent first row shows the dialog; a Nothing result, an empty table or any
            ' other priority falls to the close branch.
            If Not IsNothing(NotificacionMantenimiento) AndAlso NotificacionMantenimiento.Tables(0).Rows.Count > 0 AndAlso NotificacionMantenimiento.Tables(0).Rows(0)("prioridad") = VariablesLocales.TipoPrioridadMensajesMasivos.Urgente Then
                MostrarFormMensajeMasivo()
                Return False
            Else
                If Application.OpenForms.OfType(Of frmNotificacionDialog)().Any() Then
                    Application.OpenForms.OfType(Of frmNotificacionDialog)().First().Hide()
                    Application.OpenForms.OfType(Of frmNotificacionDialog)().First().Dispose()
                    Return False
                Else
                    Return False
                End If
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fetches the maintenance notification for the configured time zone. On a timeout, service
    ''' fault or communication error the shared proxy is aborted and the function returns Nothing,
    ''' which PreFilterMessage checks for.
    ''' </summary>
    Public Shared Function VerificarMantenimientoFentabex() As DataSet
        Dim fentabexProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia ' fuera solo define la variable
        Try
            Dim fentabexProxyN As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia ' hay que leerla una vez inicializado
            ' Credentials are set on the shared client before each call.
            fentabexProxyN.ClientCredentials.UserName.UserName = "<USUARIO_SERVICIO>"
            fentabexProxyN.ClientCredentials.UserName.Password = "<CLAVE_SERVICIO>"
            Dim ds = New DataSet
            ds = fentabexProxyN.SelectNotificacionMantenimiento(VariablesLocales.ZonaHoraria)

            Return ds
        Catch tex As TimeoutException
            fentabexProxy.Abort()
        Catch fex As FaultException
            fentabexProxy.Abort()
        Catch cox As CommunicationException
            fentabexProxy.Abort()
        End Try
    End Function

End Class

''' <summary>
''' Pairs display text with a separate value; ToString returns the text, so list controls that show
''' items through ToString display the text while code reads Value.
''' </summary>
Public Class MyListItem
    Private mText As String
    Private mValue As String

    Public Sub New(ByVal pText As String, ByVal pValue As String)
        mText = pText
        mValue = pValue
    End Sub

    Public ReadOnly Property Text As String
        Get
            Return mText
        End Get
    End Property

    Public ReadOnly Property Value As String
        Get
            Return mValue
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return mText
    End Function
End Class
