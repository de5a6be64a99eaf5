Imports ValraVo.WSwolkPV
''' <summary>
''' Product picker form: the caller can set ubicacionseleccionada and precioVentaDefault, show the
''' form, and read the value fields once a row is chosen and the form hides itself.
''' </summary>
Public Class frmBusquedaProduFactLocal
    ''' <summary>
    ''' Location used for both the full and the filtered product queries; when Nothing or empty, it
    ''' is replaced with VariablesLocales.UsuarioUbicacion before each query.
    ''' </summary>
    Public ubicacionseleccionada As String
    Public valor As String
    Public valorID As String

    ''' <summary>
    ''' Filled from the first three columns of the chosen row; if no row is chosen they keep their
    ''' previous values.
    ''' </summary>
    Public valuePro As String
    Public valueNombre As String
    Public valueLocali As String
    Public valuePrecioCompra As Decimal
    ''' <summary>
    ''' Chooses the price column read on selection: "2" and "3" pick "Precio Venta 2" and "Precio
    ''' Venta 3", while "1" and any other value pick "Precio Venta" when CambioPrecioSinImpuesto is
    ''' "1", otherwise "Precio Final".
    ''' </summary>
    Public precioVentaDefault As String = "1"

    ''' <summary>
    ''' Receives the price of the chosen row, converted to Decimal from the grid cell's value.
    ''' </summary>
    Public valpreciosinim As Decimal

    ''' <summary>
    ''' Loads the full product list for the client and location from the local database class and
    ''' binds its first table to the grid; on a timeout, fault or communication error it shows a
    ''' message, hides the form and aborts the shared service client.
    ''' </summary>
    Public Sub CargarProductos(id_cliente_ws As Integer, Ubicacion As String, clienteConfigPrecioSinImpuesto As String)
        ' The shared client is not used for the query; it is only aborted in the error handlers.
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsLocal As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim DS As New DataSet
            DS = wsLocal.SelectProductosPVXFACTURA(id_cliente_ws, Ubicacion, clienteConfigPrecioSinImpuesto)
            DGVCate.DataSource = DS.Tables(0)
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub
    Private Sub frmBusquedaUsuariosActivos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cambiosinImpuesto As String = VariablesLocales.CambioPrecioSinImpuesto
        If String.IsNullOrEmpty(ubicacionseleccionada) Then
            ubicacionseleccionada = VariablesLocales.UsuarioUbicacion
        End If

        ' The initial list uses the price setting read at the start of Load.
        CargarProductos(VariablesLocales.id_cliente_ws, ubicacionseleccionada, cambiosinImpuesto)
        ' Focus goes to the search box so the user can type a filter right away.
        txtbuscar.Select()
        Me.TopMost = True
    End Sub
    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbuscar.KeyPress
        ' Key code 13 is Enter; each Enter replaces the grid's data with a filtered query that
        ' uses the box's current text.
        If Asc(e.KeyChar) = 13 Then 'Apretó Enter
            Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                If String.IsNullOrEmpty(ubicacionseleccionada) Then
                    ubicacionseleccionada = VariablesLocales.UsuarioUbicacion
                End If
                Dim DS As New DataSet
                Dim wsLocal As New AccesoLocalDB.FentabexToolsServiceLocal
                DS = wsLocal.SelectProductosPVXFACTURAFiltro(VariablesLocales.id_cliente_ws, txtbuscar.Text, ubicacionseleccionada, VariablesLocales.CambioPrecioSinImpuesto)
                DGVCate.DataSource = DS.Tables(0)
                DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ws.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ws.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                ws.Abort()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Handles single clicks as well as double clicks on cell content, so one click already selects
    ''' the row and hides the form.
    ''' </summary>
    Private Sub DGVCate_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellContentClick, DGVCate.CellContentDoubleClick
        PasarseleccionadaFRMPrincipal()
        Me.Hide()
    End Sub
    Private Sub DGVCate_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVCate.KeyDown
        Select Case (e.KeyCode)
            Case Keys.Escape
                Me.Dispose()
        End Select
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the grid's own Enter handling from moving the current cell
            ' before the row is read.
            e.SuppressKeyPress = True
            PasarseleccionadaFRMPrincipal()
            Me.Hide()
        End If
    End Sub
    Private Sub frmBusquedaUsuariosActivos_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case (e.KeyCode)
            Case Keys.Escape
                Me.Dispose()
        End Select
    End Sub
    Private Sub txtbuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbuscar.KeyDown
        ' Down arrow hands focus to the grid so the user can keep moving through the results with
        ' the keyboard.
        If (e.KeyCode = Keys.Down) Then
            DGVCate.Focus()
        End If
        Select Case (e.KeyCode)
            Case Keys.Escape
                Me.Dispose()
        End Select
    End Sub
    Public Sub PasarseleccionadaFRMPrincipal()
        ' With an empty grid nothing is assigned and the form stays visible.
        If DGVCate.RowCount <> 0 Then
            Dim indice As Integer = DGVCate.CurrentCell.RowIndex()
            Dim row As DataGridViewRow
            row = DGVCate.Rows(indice)
            valuePro = row.Cells(0).Value
            valueNombre = row.Cells(1).Value
            valueLocali = row.Cells(2).Value

            ' Example: with precioVentaDefault "5" and CambioPrecioSinImpuesto "0", the Case Else
            ' branch runs and the "Precio Final" cell is read.
            Select Case precioVentaDefault
                Case "1"
                    If VariablesLocales.CambioPrecioSinImpuesto = "1" Then
                        valpreciosinim = row.Cells("Precio Venta").Value
                    Else
                        valpreciosinim = row.Cells("Precio Final").Value
                    End If
                Case "2"
                    valpreciosinim = row.Cells("Precio Venta 2").Value
                Case "3"
                    valpreciosinim = row.Cells("Precio Venta 3").Value
                Case Else
                    If VariablesLocales.CambioPrecioSinImpuesto = "1" Then
                        valpreciosinim = row.Cells("Precio Venta").Value
                    Else
                        valpreciosinim = row.Cells("Precio Final").Value
                    End If
            End Select

            ' Hiding rather than closing keeps the form alive so the caller can still read the
            ' value fields.
            Me.Hide()
        End If
    End Sub

    Private Sub frmBusquedaProduFactUbica_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only when the close reason is None or UserClosing does it activate the open form named
        ' "MenuPrincipal"; closes for other reasons leave focus alone.
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then
            Application.OpenForms().Item("MenuPrincipal").Activate()
        End If
    End Sub
End Class
