' Fills the product form's lookup combo boxes (code types, active suppliers, active categories)
' from the local database service, binding each returned DataTable by a display column and a value
' column. The supplier and category loaders first check shared tables in VariablesLocales and call
' the service only when that table has no rows. Timeouts, server faults and communication failures
' show a support message and hide the form. Other exception types still reach the caller.
Imports System.ServiceModel

Partial Public Class frmVerProductosESlocal
    Inherits System.Windows.Forms.Form

    Public WithEvents TabControl1 As System.Windows.Forms.TabControl

    ''' <summary>
    ''' Stores the caller's argument in nuevo, which otherwise keeps its default of "0".
    ''' </summary>
    Public Sub New(_nuevo As String)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        nuevo = _nuevo


    End Sub

    Dim frmEditar As Boolean = False
    Dim validacion As Boolean = True
    Dim validacionImpuestos As Boolean = True
    Dim validacionDesc As Boolean = True
    Dim RspuestaValidacion As String = ""
    Private PrecioCompraAnterior As String = "0"
    Private ExistenciaAnterior As String = "0"
    Public formularioSender As String = ""

    Private LocalidadesAplicarCambioPrecio As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Both unit-of-measure lists hold the same nine codes, built as strings with CStr.
    ''' </summary>
    Private UnidadesMedidaComoServicios As List(Of String) = New List(Of String)({CStr(1), CStr(2), CStr(3), CStr(4), CStr(5), CStr(6), CStr(7), CStr(8), CStr(26)})
    Private UnidadesMedidaComoMercancia As List(Of String) = New List(Of String)({CStr(1), CStr(2), CStr(3), CStr(4), CStr(5), CStr(6), CStr(7), CStr(8), CStr(26)})
    Private flag As Object = False
    Public RecepcionAutomaticaDocumentosPorEmail As Boolean = False
    Public RolAdminNOPuedeEditarHomologaciones As Boolean = False
    Public RolAdminPuedeEditarHomologaciones As Boolean = False
    Public RolAdminEditaHomologacionesPorLocalizacion As Boolean = False
    Public nuevo As String = "0"

    Public Sub CargarTipoCodigo()
        ' Catch order matters here and below. FaultException derives from CommunicationException,
        ' so it must be caught before the general communication handler or its branch would never
        ' run. After the message the form is hidden, not closed.
        Try

            Dim Client As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim ds As New DataSet
            ' Only the first table of the returned DataSet is used. An empty DataSet would make
            ' Tables(0) throw an exception that none of these handlers catches.
            ds = Client.SelectCodigosProductosServicios


            ' With these three settings the combo shows descripcion_tipo_codigo, and SelectedValue
            ' yields id_tipo_codigo.
            Me.cbtipoCodigo.DataSource = ds.Tables(0)
            Me.cbtipoCodigo.DisplayMember = "descripcion_tipo_codigo"
            Me.cbtipoCodigo.ValueMember = "id_tipo_codigo"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
        End Try
    End Sub


    Public Sub CargarProveedoresActivos()

        ' The service is called only when the shared supplier table is empty. A table fetched here
        ' is bound to this combo and is not stored back into VariablesLocales.
        If VariablesLocales.ProveedoresActivosAux.Rows.Count = 0 Then

            Try
                Dim Client As New AccesoLocalDB.FentabexToolsServiceLocal
                Dim ds As New DataSet

                ' Suppliers are requested for the client id held in
                ' VariablesLocales.id_cliente_ws. The combo shows proveedor and returns Codigo as
                ' SelectedValue.
                ds = Client.SelectProveedoresActivos(VariablesLocales.id_cliente_ws)
                Me.drpProveedores.DataSource = ds.Tables(0)
                Me.drpProveedores.DisplayMember = "proveedor"
                Me.drpProveedores.ValueMember = "Codigo"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
                Me.Hide()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
                Me.Hide()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + "commProblem")
                Me.Hide()
            End Try
        Else
            Me.drpProveedores.DataSource = VariablesLocales.ProveedoresActivosAux
            Me.drpProveedores.DisplayMember = "proveedor"
            Me.drpProveedores.ValueMember = "Codigo"
        End If

    End Sub
    Public Sub CargarCategoriasActivas()

        ' This follows the same cache-or-fetch pattern as the supplier list, using the shared
        ' category table and the same client id. If the service fails, the combo is left without
        ' this binding and the form is hidden.
        If VariablesLocales.CategoriasProductosAux.Rows.Count = 0 Then
            Try
                Dim Client As New AccesoLocalDB.FentabexToolsServiceLocal
                Dim ds As New DataSet

                ds = Client.SelectCategoriasActivas(VariablesLocales.id_cliente_ws)
                Me.CBCategoria.DataSource = ds.Tables(0)
                Me.CBCategoria.DisplayMember = "Categoria"
                Me.CBCategoria.ValueMember = "Codigo"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
                Me.Hide()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
                Me.Hide()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + "commProblem")
                Me.Hide()
            End Try
        Else
            ' On the cached path no service call is made, so none of the exception handlers apply.
            Me.CBCategoria.DataSource = VariablesLocales.CategoriasProductosAux
            Me.CBCategoria.DisplayMember = "Categoria"
            Me.CBCategoria.ValueMember = "Codigo"
        End If

    End Sub

End Class
