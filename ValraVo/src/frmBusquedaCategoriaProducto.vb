' Category picker dialog backed by the web service. Loading fills DGVCate with every active
' category for VariablesLocales.id_cliente_ws, and Enter in txtbuscar reloads it filtered by the
' typed text. Choosing a row (either button, double-click or F2) stores its columns 1 and 2 in
' valueCat and descripcionCat and hides the form, so the instance and those fields outlive the
' choice. Escape disposes the form instead. Service timeouts and faults show a message, hide the
' form and abort the client; other exceptions propagate. A user close reactivates the
' MenuPrincipal form.
Imports System.Data.SqlClient
Imports System.ServiceModel

Public Class frmBusquedaCategoriaProducto
    ''' <summary>
    ''' Public so the opener can read the choice; valueCat and descripcionCat stay Nothing until a
    ''' row is chosen.
    ''' </summary>
    Public valueCat As String
    Public valueLocali As String
    Public descripcionCat As String

    Public Sub CargarCategorias(id_cliente_ws As Integer)

        ' Taken before the Try so every Catch block can abort it.
        Dim wsCategorias As WSwolkPV.FentabexToolsServiceClient
        wsCategorias = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim wsCategoriasAux As WSwolkPV.FentabexToolsServiceClient
            wsCategoriasAux = FentabexToolsServiceClientInstance.Instancia
            Dim ds_categorias As DataSet
            ds_categorias = New DataSet
            ' String.Empty as the filter requests the unfiltered list; txtbuscar_KeyPress passes
            ' the typed text instead.
            ds_categorias = wsCategoriasAux.SelectListadoCategoriasActivas(id_cliente_ws, String.Empty)

            DGVCate.DataSource = ds_categorias.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' The two colours alternate row backgrounds.
            DGVCate.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch exTime As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem",,)
            Me.Hide()
            ' Abort rather than Close, because a faulted WCF channel cannot be closed gracefully.
            wsCategorias.Abort()
        Catch exFault As FaultException
            ' FaultException derives from CommunicationException, so this handler has to stay
            ' ahead of the general communication handler, or it would never run.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace",,)
            Me.Hide()
            wsCategorias.Abort()
        Catch exCommunication As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem",,)
            Me.Hide()
            wsCategorias.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Both buttons, double-click and F2 all share one selection routine.
    ''' </summary>
    Private Sub btn_elegir_arriba_Click(sender As Object, e As EventArgs) Handles btn_elegir_arriba.Click
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaProdu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call CargarCategorias(VariablesLocales.id_cliente_ws)
    End Sub

    Private Sub btn_elegir_abajo_Click(sender As Object, e As EventArgs) Handles btn_elegir_abajo.Click
        ' The guard stops an empty grid from indexing a row that does not exist.
        If DGVCate.RowCount = 0 Then
            Exit Sub
        End If
        Dim indexRow As Integer
        Dim row As DataGridViewRow
        indexRow = DGVCate.CurrentCell.RowIndex
        row = DGVCate.Rows(indexRow)
        ' Cells are read by position, so the service's column order decides what is stored; column
        ' 0 is ignored.
        valueCat = row.Cells(1).Value
        descripcionCat = row.Cells(2).Value

        ' Hiding rather than closing keeps the form alive with the selected values.
        Me.Hide()
    End Sub

    Private Sub DGVCate_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellDoubleClick
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaProduFactUbica_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' Disposing means this form instance cannot be shown again, unlike after a
                ' selection.
                Me.Dispose()
            Case Keys.F2
                btn_elegir_abajo_Click(sender, e)
        End Select
    End Sub

    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbuscar.KeyPress
        ' Character code 13 is Enter, so the service is only queried when the user confirms the
        ' search text.
        If Asc(e.KeyChar) = 13 Then
            Dim wsBusqueda As WSwolkPV.FentabexToolsServiceClient
            wsBusqueda = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim wsCat As New DataSet
                wsCat = FentabexToolsServiceClientInstance.Instancia.SelectListadoCategoriasActivas(VariablesLocales.id_cliente_ws, txtbuscar.Text)

                DGVCate.DataSource = wsCat.Tables(0)
                DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGVCate.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
                DGVCate.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

            Catch exTime As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem",,)
                Me.Hide()
                wsBusqueda.Abort()
            Catch exFault As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace",,)
                Me.Hide()
                wsBusqueda.Abort()
            Catch exCommunication As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem",,)
                Me.Hide()
                wsBusqueda.Abort()
            End Try
        End If
    End Sub

    Private Sub DGVCate_KeyPress(sender As Object, e As KeyPressEventArgs)
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaProdu_Load_1(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmBusquedaCategoriaProducto_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only user closes and closes with no reported reason return focus to the main menu; other
        ' reasons, such as application shutdown, skip it.
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then
            Application.OpenForms.Item("MenuPrincipal").Activate()
        End If
    End Sub
End Class
