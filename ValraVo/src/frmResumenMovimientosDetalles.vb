' Shows a user's account movements (entries and outflows) for a date range, loaded from a web
' service as DataSets. On load, CargarUsuarios fills the user combo, and CargarGridFiltro then
' binds the movement rows to the grid and writes service totals into labels. CargarTotalesUsuario
' then recounts entries, outflows and pending amounts from the grid rows. The TextChanged handlers
' keep lblbalance and lblbalanceTotal equal to entries minus outflows, green when positive. On
' timeout, fault or communication errors, a message is shown, the form is hidden and the client is
' aborted.
Imports System.ServiceModel

Public Class frmResumenMovimientosDetalles
    ''' <summary>
    ''' Hides instead of closing, so the form instance and its loaded data can be shown again.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Styles the grid, then walks every row. Column 3 equal to zero marks an entry and anything
    ''' else an outflow, with the amount in column 4. Rows whose column 1 is "SIN PAGOS" are also
    ''' added to pending sums, which are subtracted for the net labels. Example: rows (col3=0,
    ''' col4=5, SIN PAGOS), (col3=0, col4=3) and (col3=2, col4=4) give Tentrada=8 and TentradaPe=5,
    ''' so lblcantentradas shows 3, lblcantotalEntradas shows 8, and both outflow labels show 4.
    ''' </summary>
    Sub CargarTotalesUsuario()
        DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
        DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        ' Decimal locals start at zero, so each call sums from scratch rather than adding to
        ' earlier totals.
        Dim Tentrada As Decimal
        Dim Tsalida As Decimal
        Dim TentradaPe As Decimal
        Dim TsalidaPe As Decimal

        ' With an empty grid nothing is recomputed, and every label keeps whatever it showed
        ' before.
        If DGVEntradaSalida.RowCount <> 0 Then

            Dim i As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim filaActual As DataGridViewRow = DGVEntradaSalida.Rows(i)

            For Each row As DataGridViewRow In DGVEntradaSalida.Rows

                If row.Cells(0).Value = "Ventas | CXC" Then

                    ' CInt rounds a fractional count to the nearest integer, with ties going to
                    ' the even value.
                    lblcantCXC.Text = CInt(row.Cells(4).Value)

                End If

                If row.Cells(0).Value = "Proveedor | CXP" Then

                    lbltranCXP.Text = CInt(row.Cells(4).Value)

                End If
                row.Cells(3).Style.ForeColor = Color.Red
                row.Cells(2).Style.ForeColor = Color.Green

                'cantidad de movientos
                row.Cells(3).Style.Font = New Font("Arial", 8, FontStyle.Bold)
                row.Cells(2).Style.Font = New Font("Arial", 8, FontStyle.Bold)
                'tamaño de movimientos cantidad
                row.Cells(4).Style.Font = New Font("Arial", 8, FontStyle.Bold)

                ' A row counts as an entry or an outflow, never both.
                If row.Cells(3).Value = 0 Then

                    Tentrada = Tentrada + CDec(row.Cells(4).Value)

                Else

                    Tsalida = Tsalida + CDec(row.Cells(4).Value)

                End If
                ' Pending rows were already added to the totals above, so this second sum lets the
                ' net labels exclude them.
                If row.Cells(1).Value = "SIN PAGOS" Then
                    If row.Cells(3).Value = 0 Then

                        TentradaPe = TentradaPe + CDec(row.Cells(4).Value)

                    Else

                        TsalidaPe = TsalidaPe + CDec(row.Cells(4).Value)

                    End If

                End If

            Next

            ' Subtracting the pending sums gives the net labels, and the total labels show the
            ' full sums.
            Me.lblcantentradas.Text = Tentrada - TentradaPe
            Me.lblcantotalEntradas.Text = Tentrada
            Me.lblcantsalidas.Text = Tsalida - TsalidaPe
            Me.lblcanttoalsalidas.Text = Tsalida

        End If

    End Sub
    ''' <summary>
    ''' Binds table 0 of the active-user query to the combo, showing NOMBRE and using Usuario as the
    ''' value passed to the filter.
    ''' </summary>
    Sub CargarUsuarios()
        ' Taken before the Try so that each Catch block can reach it to call Abort.
        Dim cliente0 = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim cliente = FentabexToolsServiceClientInstance.Instancia

            Dim Data As New DataSet
            Data = cliente.SelectClientesdeUSUARIOSActivos(id_cliente_ws)

            Me.CBCondicionVenta.DataSource = Data.Tables(0)
            Me.CBCondicionVenta.DisplayMember = "NOMBRE"
            Me.CBCondicionVenta.ValueMember = "Usuario"

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem",
                       MsgBoxStyle.OkOnly)
            Me.Hide() 'Form_Closing con esta instruccion mando cerrar este formulario directamente sin confirmar
            ' Abort drops the channel at once instead of closing it gracefully, which is the usual
            ' step after a failed call.
            cliente0.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace",
                       MsgBoxStyle.OkOnly)
            Me.Hide()
            cliente0.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem",
                       MsgBoxStyle.OkOnly)
            Me.Hide()
            cliente0.Abort()
        End Try
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click

        ' Exports whatever rows the grid currently holds.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)

    End Sub
    ''' <summary>
    ''' The parameter shadows the shared id_cliente_ws. Only the grid and the row counts change, and
    ''' the total labels keep their values.
    ''' </summary>
    Sub CargarGrid(id_cliente_ws As Integer)
        Dim cliente0 = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim cliente = FentabexToolsServiceClientInstance.Instancia

            Dim Data As New DataSet
            Data = cliente.SelectMovimientoCuentasIni(id_cliente_ws)

            Me.DGVEntradaSalida.DataSource = Data.Tables(0)
            CargarTotalesUsuario()

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem",
                       MsgBoxStyle.OkOnly)
            Me.Hide() 'Form_Closing con esta instruccion mando cerrar este formulario directamente sin confirmar
            cliente0.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace",
                       MsgBoxStyle.OkOnly)
            Me.Hide()
            cliente0.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem",
                       MsgBoxStyle.OkOnly)
            Me.Hide()
            cliente0.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Requests the "DETALLE" query and expects one row in each of tables 1 to 6 and table 9. Table
    ''' 0 holds the grid rows.
    ''' </summary>
    Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, UsuarioFiltro As String)
        Dim cliente0 = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim cliente = FentabexToolsServiceClientInstance.Instancia

            Dim Data As New DataSet
            Data = cliente.SelectCuentasEspecificosUsuarios(id_cliente_ws, Fecha_ini, Fecha_fin, UsuarioFiltro, "DETALLE")
            Me.DGVEntradaSalida.DataSource = Data.Tables(0)

            'totales
            lbltotalentrada.Text = 0
            ' Zeroing each label first means that if a later table read fails, the labels not yet
            ' written show 0 rather than the previous filter's figures.
            lbltotalsalida.Text = 0

            LBLCXC.Text = 0

            LBLCXP.Text = 0

            lblentrada.Text = 0

            txtsalida.Text = 0

            ' N2 writes two decimals with group separators in the current culture, for example
            ' 1234.5 becomes "1,234.50" under en-US. The balance handlers parse this back with
            ' CDec.
            lbltotalentrada.Text = CDec(Data.Tables(1).Rows(0)("TOTALENTRADAS")).ToString("N2")
            lbltotalsalida.Text = CDec(Data.Tables(2).Rows(0)("TOTALSALIDAS")).ToString("N2")

            LBLCXC.Text = CDec(Data.Tables(3).Rows(0)("TOTALCXC")).ToString("N2")

            LBLCXP.Text = CDec(Data.Tables(4).Rows(0)("TOTALCXP")).ToString("N2")

            ' This and the next assignment fire the lblentrada and txtsalida handlers, leaving
            ' lblbalance at entries minus outflows, coloured to match.
            lblentrada.Text = CDec(Data.Tables(5).Rows(0)("TOTALCUENTASENTRADAS")).ToString("N2")

            txtsalida.Text = CDec(Data.Tables(6).Rows(0)("TOTALCUENTASSALIDAS")).ToString("N2")


            ' The assignments above already raise the TextChanged handlers, which set this label
            ' in N2 format; this line writes the same difference again in N2, parsed back from the
            ' N2 label texts using the current culture.
            lblbalanceTotal.Text = (CDec(lbltotalentrada.Text) - CDec(lbltotalsalida.Text)).ToString("N2")

            ' Overwrites that difference with the service's BALANCE. The colour still comes from
            ' the handler's difference, since nothing here sets it.
            lblbalance.Text = CDec(Data.Tables(9).Rows(0)("BALANCE")).ToString("N2")

            ' Runs after binding so the counts reflect the new rows.
            CargarTotalesUsuario()

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem",
                       MsgBoxStyle.OkOnly)
            Me.Hide() 'Form_Closing con esta instruccion mando cerrar este formulario directamente sin confirmar
            cliente0.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace",
                       MsgBoxStyle.OkOnly)
            Me.Hide()
            cliente0.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem",
                       MsgBoxStyle.OkOnly)
            Me.Hide()
            cliente0.Abort()
        End Try

    End Sub
    Private Sub frmResumenMovimientosDetalles_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CargarUsuarios()
        ' CargarUsuarios must run first; SelectedValue is read with ToString, so loading
        ' stops here when the user list leaves no item selected.
        If Me.CBCondicionVenta.SelectedValue Is Nothing Then
            Exit Sub
        End If
        ' In a custom format string, "/" is replaced by the current culture's date separator, so
        ' the dates reach the service in that culture's form.
        CargarGridFiltro(id_cliente_ws, Me.DTPFechaIni.Value.ToString("dd/MM/yyyy"), Me.DTPFechaFin.Value.ToString("dd/MM/yyyy"), Me.CBCondicionVenta.SelectedValue.ToString)
        ' The grid has no source when the service call failed before binding, so columns are
        ' touched only when data is present.
        If Me.DGVEntradaSalida.DataSource Is Nothing Then Exit Sub
        Me.DGVEntradaSalida.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Columns 1 to 4 cannot be sorted by clicking their headers, while column 0 keeps its
        ' default sort mode.
        Me.DGVEntradaSalida.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        Me.DGVEntradaSalida.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
        Me.DGVEntradaSalida.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
        Me.DGVEntradaSalida.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable

    End Sub
    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' CStr does not throw when no user is selected, unlike the ToString used on load.
        CargarGridFiltro(id_cliente_ws, Me.DTPFechaIni.Value.ToString("dd/MM/yyyy"), Me.DTPFechaFin.Value.ToString("dd/MM/yyyy"), CStr(Me.CBCondicionVenta.SelectedValue))
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs)
        ' Uses ToString on SelectedValue, so a user must be selected or this throws.
        CargarGridFiltro(id_cliente_ws, Me.DTPFechaIni.Value.ToString("dd/MM/yyyy"), Me.DTPFechaFin.Value.ToString("dd/MM/yyyy"), Me.CBCondicionVenta.SelectedValue.ToString)
    End Sub

    ''' <summary>
    ''' Recomputes lblbalance as entries minus outflows. A result of zero or less is red. Example:
    ''' "1,000.00" minus "250.00" gives "750.00" in green.
    ''' </summary>
    Private Sub txtsalida_TextChanged(sender As Object, e As EventArgs) Handles txtsalida.TextChanged

        ' Filling an empty lblentrada with 0 first raises lblentrada_TextChanged, and this handler
        ' then recomputes the same value.
        If Me.lblentrada.Text = "" Then
            Me.lblentrada.Text = 0
        End If
        Me.lblbalance.Text = (CDec(Me.lblentrada.Text) - CDec(Me.txtsalida.Text)).ToString("N2")
        If CDec(Me.lblbalance.Text) > 0 Then
            Me.lblbalance.ForeColor = Color.ForestGreen
        Else
            Me.lblbalance.ForeColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' Mirror of txtsalida_TextChanged, so whichever of the two labels changes last, the balance
    ''' reflects both.
    ''' </summary>
    Private Sub lblentrada_TextChanged(sender As Object, e As EventArgs) Handles lblentrada.TextChanged

        If Me.txtsalida.Text = "" Then
            Me.txtsalida.Text = 0
        End If
        Me.lblbalance.Text = (CDec(Me.lblentrada.Text) - CDec(Me.txtsalida.Text)).ToString("N2")
        If CDec(Me.lblbalance.Text) > 0 Then
            Me.lblbalance.ForeColor = Color.ForestGreen
        Else
            Me.lblbalance.ForeColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' Keeps lblbalanceTotal equal to total entries minus total outflows. In CargarGridFiltro it
    ''' runs once both totals are written.
    ''' </summary>
    Private Sub lbltotalsalida_TextChanged(sender As Object, e As EventArgs) Handles lbltotalsalida.TextChanged
        If Me.lbltotalentrada.Text = "" Then
            Me.lbltotalentrada.Text = 0
        End If
        Me.lblbalanceTotal.Text = (CDec(Me.lbltotalentrada.Text) - CDec(Me.lbltotalsalida.Text)).ToString("N2")
        If CDec(Me.lblbalanceTotal.Text) > 0 Then
            Me.lblbalanceTotal.ForeColor = Color.ForestGreen
        Else
            Me.lblbalanceTotal.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Fires when lbltotalentrada is written, before lbltotalsalida receives its new value. The
    ''' intermediate result is replaced when the outflow total is set.
    ''' </summary>
    Private Sub lbltotalentrada_TextChanged(sender As Object, e As EventArgs) Handles lbltotalentrada.TextChanged
        If Me.lbltotalsalida.Text = "" Then
            Me.lbltotalsalida.Text = 0
        End If
        Me.lblbalanceTotal.Text = (CDec(Me.lbltotalentrada.Text) - CDec(Me.lbltotalsalida.Text)).ToString("N2")
        If CDec(Me.lblbalanceTotal.Text) > 0 Then
            Me.lblbalanceTotal.ForeColor = Color.ForestGreen
        Else
            Me.lblbalanceTotal.ForeColor = Color.Red
        End If
    End Sub
End Class
