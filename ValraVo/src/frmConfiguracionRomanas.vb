' A form for configuring scales (romanas). On load it fills the location combo from the shared
' web-service client. Picking a branch asks the service for that branch's next terminal number.
' The test button opens a TCP connection to the entered IP and port and shows whatever text the
' device has already sent. Timeout, fault and communication errors hide the form and abort the
' shared client.
Imports System.Net.Sockets
Imports System.Net
Imports System.Text
Imports ValraVo.WSwolkPV

Public Class frmConfiguracionRomanas

    Private frmEditar As Boolean = False
    Private validacionPro As Boolean = True
    Private RspuestaValidacionPro As String = ""


    ''' <summary>
    ''' Binds the combo to the first table returned for the current client, showing "Localización"
    ''' and using "codigo" as the value. Other exception types are not caught here.
    ''' </summary>
    Private Sub CargarComboUbicaciones()
        Dim logService = FentabexToolsServiceClientInstance.Instancia
        Dim cliente = logService

        Try
            Dim obtenerconfig = FentabexToolsServiceClientInstance.Instancia
            Dim resultUbicacion As New DataSet


            resultUbicacion = obtenerconfig.SelectUbicacionesClienteWS(VariablesLocales.id_cliente_ws)

            CBUbicacLocaliza.DataSource = resultUbicacion.Tables(0)
            CBUbicacLocaliza.DisplayMember = "Localización"
            CBUbicacLocaliza.ValueMember = "codigo"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Opens a new user-list form and only hides this one, so it stays in memory.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Dim frm3 As New frmVerUsuarios
        frm3.Show()
        Me.Hide()
    End Sub

    Private Sub frmUsuariosES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim logService = FentabexToolsServiceClientInstance.Instancia

        ' The location combo is filled before the saved scale configuration is loaded.
        CargarComboUbicaciones()
        CargarConfiguracionRomana()


    End Sub

    ''' <summary>
    ''' Expects at least one row in the first table, because it reads "nextnumero" from Rows(0) into
    ''' txtTerminal.
    ''' </summary>
    Private Sub traerSucursaldisponible()
        Dim logService = FentabexToolsServiceClientInstance.Instancia
        Dim cliente = logService

        Try
            Dim obtenerconfig = FentabexToolsServiceClientInstance.Instancia
            Dim resultUbicacion As New DataSet

            resultUbicacion = obtenerconfig.traerSucursaldisponible(VariablesLocales.id_cliente_ws, CStr(txtsucursal.SelectedValue))
            txtTerminal.Text = resultUbicacion.Tables(0).Rows(0).Item("nextnumero").ToString

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user's choice, not when code sets the selection, so
    ''' data binding does not trigger a service call.
    ''' </summary>
    Private Sub txtsucursal_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtsucursal.SelectionChangeCommitted
        traerSucursaldisponible()
    End Sub

    Private Sub btnTestComunicacion_Click(sender As Object, e As EventArgs) Handles btnTestComunicacion.Click
        Dim ip = txtDireccionIp.Text
        Dim x As String = txtPuerto.Text
        Dim server As Socket = Nothing
        Dim networkStream As NetworkStream = Nothing
        Try
        ' A non-numeric port (CInt) or an unparsable IP (IPAddress.Parse) throws here and reaches
        ' the general handler below.
        Dim Port As Integer = CInt(x)


        Dim endpoint As New IPEndPoint(IPAddress.Parse(ip), Port)
        ' InterNetwork limits the socket to IPv4, so an IPv6 address fails at Connect.
        server = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        server.Connect(endpoint)
        networkStream = New NetworkStream(server)

        If networkStream.CanRead Then
            ' In VB the bound 1024 is the upper index, so the buffer holds 1025 bytes.
            Dim bytes(1024) As Byte

            ' Use a StringBuilder for better performance.
            Dim myCompleteMessage As New StringBuilder()
            Dim numberOfBytesRead As Integer = 0

            ' Reading the data.
            Do While networkStream.DataAvailable
                numberOfBytesRead = networkStream.Read(bytes, 0, bytes.Length)
                ' Each chunk is decoded as ASCII, so bytes above 127 become question marks.
                myCompleteMessage.AppendFormat("{0}", Encoding.ASCII.GetString(bytes, 0, numberOfBytesRead))
            Loop

            MsgBox("Haz recibido el siguiente emensaje : " & myCompleteMessage.ToString)

        Else
            MsgBox("No puedes leer desde el NetWorkSteam.")
        End If
        Catch ex As Exception
            MsgBox("No se pudo comunicar con la romana : " & ex.Message)
        Finally
            ' The stream and socket are closed in Finally whether the test succeeded or threw.
            If networkStream IsNot Nothing Then networkStream.Close()
            If server IsNot Nothing Then server.Close()
        End Try



    End Sub
End Class
