' Loads an image into the window, fills a plan list from the Fentabex web service with the
' customer's current plan preselected, and opens the chosen plan's payment link. Load runs first
' and then CargarComboPlanes; the button calls CargarlinkPlanes, which stores the link in urlpago
' for the button to read. Every service call goes through the shared
' FentabexToolsServiceClientInstance.Instancia client. On a caught failure, that client is aborted
' and the form is hidden.
Imports System.ServiceModel
Imports System.IO
Imports System.Net
Public Class frmRenovarContrato
    ''' <summary>
    ''' Payment link for the last plan looked up successfully. A failed lookup leaves the previous
    ''' value in place.
    ''' </summary>
    Dim urlpago As String = ""
    ''' <summary>
    ''' Current plan code read from the access-control data. It is also used to preselect the list
    ''' entry.
    ''' </summary>
    Public CodPlan As String = ""

    Private Sub frmRenovarContrato_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim conexionFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dtsimagen As DataSet = FentabexToolsServiceClientInstance.Instancia.SelectImagenesPV()
            Dim imagen64 As String
            ' The first row's cuentas_fentabex value is used as the address to download the image
            ' bytes; an empty table throws and lands in the catch below.
            imagen64 = dtsimagen.Tables(0).Rows(0).Item("cuentas_fentabex").ToString
            Dim bytes() As Byte = New WebClient().DownloadData(imagen64)
            Dim ms As New MemoryStream(bytes)
            Dim img As Bitmap = New Bitmap(ms)
            PictureBox1.Image = img
        Catch ex As Exception
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ' conexionFentabex is the shared instance, so the abort affects later calls made
            ' through Instancia.
            conexionFentabex.Abort()
        End Try
        CargarComboPlanes()
    End Sub
    Public Sub CargarComboPlanes()
        Dim conexionFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim servidor As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = servidor.SelectPlanesFentabex
            ' The combo shows Nombre_plan and yields CodPlan as its value, so the plan codes from
            ' both queries must match for the preselection below to work.
            CBUplanesFentabex.DataSource = ds.Tables(0)
            CBUplanesFentabex.DisplayMember = "Nombre_plan"
            CBUplanesFentabex.ValueMember = "CodPlan"
            Dim ds0 As DataSet = servidor.SelectControlAcceso(VariablesLocales.id_cliente_ws)
            ' The first row is read unguarded. An empty result raises an exception that none of
            ' the catches below handle.
            CodPlan = ds0.Tables(0).Rows(0).Item("CodPlan").ToString
            ' For example, if the customer's row has CodPlan "3", the entry whose CodPlan is "3"
            ' becomes selected.
            CBUplanesFentabex.SelectedValue = CodPlan
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            conexionFentabex.Abort()
            Exit Sub
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            conexionFentabex.Abort()
            Exit Sub
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            conexionFentabex.Abort()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' The CodPlan parameter shadows the public field of the same name. Only urlpago is written
    ''' here.
    ''' </summary>
    Public Sub CargarlinkPlanes(CodPlan As String)
        Dim conexionFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim servidor As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ' The code "0" is rejected before any service call, so urlpago keeps its prior value.
            If CodPlan = "0" Then
                MsgBox("Debe elegir un Plan fentabex")
                Exit Sub
            End If
            ds = servidor.SelectPlanesFentabexFiltro(CodPlan)
            urlpago = ds.Tables(0).Rows(0).Item("link_pago").ToString
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            conexionFentabex.Abort()
            Exit Sub
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            conexionFentabex.Abort()
            Exit Sub
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            conexionFentabex.Abort()
            Exit Sub
        End Try
    End Sub

    Private Sub btn_paypal_Click(sender As Object, e As EventArgs) Handles btn_paypal.Click
        ' SelectedValue is an Object and is converted to String when passed.
        CargarlinkPlanes(CBUplanesFentabex.SelectedValue)
        If urlpago.ToString = "" Then
            MsgBox("Debe elegir un Plan fentabex")
            Exit Sub
        End If
        ' Hands the link to the operating system, which opens it with its default handler,
        ' normally the browser.
        System.Diagnostics.Process.Start(urlpago.ToString)
    End Sub
End Class
