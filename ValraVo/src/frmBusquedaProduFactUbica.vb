' Shows the products of one location, fetched from a WCF service, in a grid and lets the user
' narrow them with a server-side text filter. Picking a row copies its code, name, third column
' and one chosen price into public fields, then hides the form. Before showing it, a caller can
' set the location, the price choice and the screen type. Load fills the grid, Enter in the search
' box re-queries, Down moves into the grid, and Enter or a click in the grid selects. Escape
' disposes the form instead of hiding it.
Imports System.Data.SqlClient
Imports System.ServiceModel

Public Class frmBusquedaProduFactUbica
    ''' <summary>
    ''' Location sent to both queries; when empty at load or search time it is filled from
    ''' UsuarioUbicacion.
    ''' </summary>
    Public ubicacionseleccionada As String
    Public valor As String
    Public valorID As String
    Public valuePro As String
    Public valueNombre As String
    Public valueLocali As String
    Public valuePrecioCompra As Decimal
    ''' <summary>
    ''' Picks the sale price column, "1", "2" or "3"; any other value is treated as "1".
    ''' </summary>
    Public precioVentaDefault As String = "1"
    Public valpreciosinim As Decimal
    ''' <summary>
    ''' When "NC" or "ND", selection always takes a Precio Venta column and ignores
    ''' CambioPrecioSinImpuesto.
    ''' </summary>
    Public pantallaBusqueda As String = ""

    ''' <summary>
    ''' Replaces the grid contents with the first table of the returned DataSet. Timeout, fault and
    ''' communication errors show a message, hide the form and abort the shared client; other
    ''' exceptions propagate to the caller.
    ''' </summary>
    Public Sub CargarProductos(id_cliente_ws As Integer, Ubicacion As String)

        Dim MyWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wcfMethod = FentabexToolsServiceClientInstance.Instancia
            Dim resultado As DataSet = New DataSet()
            resultado = wcfMethod.SelectProductosPVXFACTURA(id_cliente_ws, Ubicacion)
            Me.DGVCate.DataSource = resultado.Tables(0)


            Me.DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            MyWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            MyWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            MyWS.Abort()
        End Try

    End Sub

    Private Sub frmBusquedaUsuariosActivos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If String.IsNullOrEmpty(ubicacionseleccionada) Then
            ubicacionseleccionada = UsuarioUbicacion
        End If

        ' Each load reloads the full unfiltered list for the location.
        CargarProductos(id_cliente_ws, ubicacionseleccionada)
        txtbuscar.Select()

        Me.TopMost = True

    End Sub

    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbuscar.KeyPress
        ' Keys.Enter is 13, the code of the carriage return the text box reports.
        If Asc(e.KeyChar) = Keys.Enter Then

            Dim MyWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try

                If String.IsNullOrEmpty(ubicacionseleccionada) Then
                    ubicacionseleccionada = UsuarioUbicacion
                End If
                Dim resultadouno As DataSet = New DataSet()
                ' The search text goes to the service unchanged, so an empty box sends an empty
                ' filter.
                resultadouno = FentabexToolsServiceClientInstance.Instancia.SelectProductosPVXFACTURAFiltro(id_cliente_ws, txtbuscar.Text, ubicacionseleccionada)
                Me.DGVCate.DataSource = resultadouno.Tables(0)

                Me.DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Me.DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            Catch ex As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                MyWS.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                MyWS.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                MyWS.Abort()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Content click is handled too, so a single click on cell content already selects and hides.
    ''' </summary>
    Private Sub DGVCate_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellContentDoubleClick, DGVCate.CellContentClick
        PasarseleccionadaFRMPrincipal()
        Me.Hide()
    End Sub

    Private Sub DGVCate_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVCate.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Dispose()
        End Select

        If e.KeyCode = Keys.Enter Then
            ' Stops the grid from also handling Enter itself; the row has already been read into
            ' the fields.
            e.SuppressKeyPress = True
            PasarseleccionadaFRMPrincipal()

            Me.Hide()
        End If
    End Sub

    Private Sub frmBusquedaUsuariosActivos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Dispose()
        End Select
    End Sub

    Private Sub txtbuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbuscar.KeyDown

        ' 40 is Keys.Down.
        If e.KeyCode = 40 Then
            DGVCate.Focus()
        End If

        Select Case e.KeyCode
            Case Keys.Escape
                Me.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Reads the row of the current cell: the first three cells by position, the price by column
    ''' header. With zero rows it does nothing, and the public fields keep any earlier values.
    ''' Example: precioVentaDefault "1", pantallaBusqueda "" and CambioPrecioSinImpuesto "0" give
    ''' Precio Final; with "1" they give Precio Venta.
    ''' </summary>
    Public Sub PasarseleccionadaFRMPrincipal()

        If DGVCate.RowCount <> 0 Then

            Dim CurrentRow As Integer = DGVCate.CurrentCell.RowIndex
            Dim MyRow As DataGridViewRow = DGVCate.Rows(CurrentRow)

            valuePro = MyRow.Cells(0).Value
            valueNombre = MyRow.Cells(1).Value
            valueLocali = MyRow.Cells(2).Value

            If pantallaBusqueda = "NC" Or pantallaBusqueda = "ND" Then
                Select Case precioVentaDefault
                    Case "1"
                        valpreciosinim = MyRow.Cells("Precio Venta").Value
                    Case "2"
                        valpreciosinim = MyRow.Cells("Precio Venta 2").Value
                    Case "3"
                        valpreciosinim = MyRow.Cells("Precio Venta 3").Value
                    Case Else
                        valpreciosinim = MyRow.Cells("Precio Venta").Value
                End Select
            Else
                ' Outside NC/ND, price list 1 and the fallback case both depend on
                ' CambioPrecioSinImpuesto, while lists 2 and 3 always read their own column.
                Select Case precioVentaDefault
                    Case "1"
                        If CambioPrecioSinImpuesto = "1" Then
                            valpreciosinim = MyRow.Cells("Precio Venta").Value
                        Else
                            valpreciosinim = MyRow.Cells("Precio Final").Value
                        End If
                    Case "2"
                        valpreciosinim = MyRow.Cells("Precio Venta 2").Value
                    Case "3"
                        valpreciosinim = MyRow.Cells("Precio Venta 3").Value
                    Case Else
                        If CambioPrecioSinImpuesto = "1" Then
                            valpreciosinim = MyRow.Cells("Precio Venta").Value
                        Else
                            valpreciosinim = MyRow.Cells("Precio Final").Value
                        End If
                End Select

            End If

            Me.Hide()
        End If
    End Sub

    Private Sub frmBusquedaProduFactUbica_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only user or unspecified closes bring the form named MenuPrincipal, looked up among the
        ' open forms, back to the front.
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then
            Application.OpenForms("MenuPrincipal").Activate()
        End If
    End Sub
End Class
