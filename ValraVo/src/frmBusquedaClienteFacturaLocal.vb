' Lets the user pick a customer for an invoice and hands the choice back through public fields. On
' load, the grid is filled from the local database for the customer id in id_cliente_ws. Pressing
' Enter in the search box re-queries with the typed text as a filter. Double-click or Enter in the
' grid reads the current row into the value fields and hides the form, so the caller can still
' read them. When the global currency differs from the local one, the exchange rate used for
' available credit is cached in TarifaTipoCambioMonedaGlobal.
Imports ValraVo.WSwolkPV

Public Class frmBusquedaClienteFacturaLocal

    Public valuePro As String
    Public valueLocali As String
    Public valueNombreCliente As String
    Public desc_cliente As String
    Public valuecedulacliente As String
    Public valuecoditipocedula As String
    Public valueCorreoCliente As String
    ''' <summary>
    ''' Credit limit minus amount already used; negative when the customer has no limit.
    ''' </summary>
    Public valueMontoDisponibleCredito As Decimal
    ''' <summary>
    ''' Keeps "1" until a row is chosen, then takes the "Precio Venta Default" column.
    ''' </summary>
    Public valuePrecioVentaCliente As String = "1"


    ''' <summary>
    ''' Fills the grid with every customer returned for the given id, then applies centered
    ''' alignment and the shared alternating row colors.
    ''' </summary>
    Public Sub CargarClientes(id_cliente_ws As Integer)


        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim metodosLocales As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim miConjunto As New DataSet

            miConjunto = metodosLocales.SelectClientesdeClientesWS(id_cliente_ws)

            ' Only the first table is shown, and its column order fixes the cell indexes that the
            ' selection handler reads.
            DGVCate.DataSource = miConjunto.Tables(0)

            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            ' Only timeout, fault and communication errors are handled: each shows a message,
            ' hides the form and aborts the shared client instance. Any other exception propagates
            ' to the caller.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try


    End Sub
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs)

        btn_elegir_abajo_Click(sender, e)

    End Sub

    Private Sub frmBusquedaProdu_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Clearing the selection after binding leaves no row looking preselected, and focus starts
        ' in the search box.
        CargarClientes(id_cliente_ws)
        Me.DGVCate.ClearSelection()
        Me.txtbuscar.Focus()


    End Sub

    Private Sub btn_elegir_abajo_Click(sender As Object, e As EventArgs)
        ' With an empty grid nothing is copied and the form stays open.
        If DGVCate.RowCount <> 0 Then
            Dim rowIndex As Integer
            ' Uses the row of the current cell, so a selection made by keyboard or by mouse both
            ' work.
            rowIndex = DGVCate.CurrentCell.RowIndex
            Dim row As DataGridViewRow
            row = DGVCate.Rows(rowIndex)

            ' Columns 4, 3, 0, 1 and 6 are read by position and depend on the query's column
            ' order.
            Me.valuecoditipocedula = row.Cells(4).Value
            Me.valuecedulacliente = row.Cells(3).Value
            Me.valueNombreCliente = row.Cells(0).Value + " " + row.Cells(1).Value
            Me.desc_cliente = row.Cells(6).Value

            Me.valuePrecioVentaCliente = row.Cells("Precio Venta Default").Value

            ' A DBNull email becomes an empty string instead of failing the assignment.
            If Not IsDBNull(row.Cells("correo").Value) Then
                Me.valueCorreoCliente = row.Cells("correo").Value
            Else
                Me.valueCorreoCliente = String.Empty
            End If

            If Not IsDBNull(row.Cells("limite_credito").Value) Then

                Dim monto_credito, monto_utilizado As Object
                monto_credito = row.Cells("limite_credito").Value
                monto_utilizado = row.Cells("Monto Utilizado").Value

                ' Example: limit 500000 and used 120000 give 380000 available.
                Me.valueMontoDisponibleCredito = monto_credito - monto_utilizado
                If MonedaGlobal <> MonedaLocal Then
                    Dim tarifatipocambio As String = traertarifasTipoCambioGlobal(MonedaGlobal)
                    ' Only the limit is scaled by the rate, and the amount used is subtracted
                    ' unscaled. Example: limit 1000, rate "530" and used 50000 give 480000. The
                    ' rate string is converted implicitly for the multiplication.
                    Me.valueMontoDisponibleCredito = (monto_credito * tarifatipocambio) - monto_utilizado
                End If
            Else
                ' No limit means available credit is minus the amount used, e.g. used 20000 gives
                ' -20000.
                Me.valueMontoDisponibleCredito = 0 - row.Cells("Monto Utilizado").Value
            End If

            ' Hiding rather than closing keeps the fields readable by the caller.
            Me.Hide()

        End If
    End Sub

    Private Sub DGVCate_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellDoubleClick

        ' Double-click and Enter in the grid share the same selection path.
        btn_elegir_abajo_Click(sender, e)

    End Sub

    Private Sub frmBusquedaProduFactUbica_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape disposes the form.
                Me.Dispose()
        End Select
    End Sub

    Private Sub txtbuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbuscar.KeyDown

        If e.KeyCode = Keys.Down Then
            ' The Down arrow moves focus from the search box into the grid for keyboard selection.
            DGVCate.Select()
        End If


    End Sub

    Private Sub DGVCate_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVCate.KeyDown
        If e.KeyCode = Keys.Enter Then

            btn_elegir_abajo_Click(sender, e)

        End If

    End Sub

    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbuscar.KeyPress
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Return Then


            Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim metodosLocales As New AccesoLocalDB.FentabexToolsServiceLocal
                Dim miConjunto As New DataSet
                ' The search text is the filter, and Nothing is passed for the third filter
                ' argument.
                miConjunto = metodosLocales.SelectClientesdeClientesWSFiltro(id_cliente_ws, txtbuscar.Text, Nothing)


                DGVCate.DataSource = miConjunto.Tables(0)


                DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
                DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG


            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
            End Try


        End If
    End Sub

    Private Sub frmBusquedaClienteFactura_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        'Si el usuario hace clic en la X o llama a Me.Close() el reason es UserClosing
        'Si se hace desde el programa llamando a Application.Exit() u otro método, CloseReason.ApplicationCode
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then

            ' When the user closes the form, focus returns to the open form named "MenuPrincipal".
            System.Windows.Forms.Application.OpenForms.Item("MenuPrincipal").Activate()


        End If
    End Sub

    ''' <summary>
    ''' Returns the rate for a currency from TarifasTipoCambioClienteAux. The first rate found is
    ''' cached globally and returned on later calls whatever currency is passed.
    ''' </summary>
    Private Function traertarifasTipoCambioGlobal(moneda As String) As String

        If TarifaTipoCambioMonedaGlobal = "" Then
            Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim tarifa As String = "1"
                Dim filaTarifa As DataRow = TarifasTipoCambioClienteAux.AsEnumerable().Where(Function(fila) fila.Field(Of String)("codigo") = moneda).FirstOrDefault()

                If IsNothing(filaTarifa) Then
                    ' An unknown currency yields "1" and is not cached, so the lookup repeats on
                    ' the next call.
                    Return tarifa
                End If

                tarifa = filaTarifa("tarifa").ToString()
                TarifaTipoCambioMonedaGlobal = tarifa
                Return tarifa

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
            End Try
        Else
            Return TarifaTipoCambioMonedaGlobal
        End If

        ' Reached only after one of the caught exceptions.
        Return Nothing
    End Function
End Class
