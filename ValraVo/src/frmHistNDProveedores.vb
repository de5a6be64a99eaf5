' Shows a customer's record history in a grid fetched from a web-service client, for id_cliente_ws
' and Usuario. On load it fills the unfiltered grid and then the sale-condition and currency
' combos, which are cached in the shared DataSets CondicionVentas and Monedas. The search button
' and each edit of the product-code box re-query with the date range, both combo values and that
' text. Every service call handles timeout, fault and communication errors the same way: it shows
' a message, hides the form and aborts the client returned by
' FentabexToolsServiceClientInstance.Instancia.
Imports System.ServiceModel

Public Class frmHistNDProveedores

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click


        ' Hide instead of Close keeps the form instance, so its grid and combos stay as they are
        ' if it is shown again.
        Me.Hide()
    End Sub

    Sub CargarCondicionVenta()

        ' The service is queried only while the cache has no tables; after the first success every
        ' later call rebinds from CondicionVentas without a network call.
        If CondicionVentas.Tables.Count = 0 Then


            Dim Conexion = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim wstoolApp As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim DS As DataSet = New DataSet
                DS = wstoolApp.SelectCondicionVentas
                ' The cache is filled before binding, so the next call takes the Else branch even
                ' if this form is reopened.
                CondicionVentas = DS
                CBCondicionVenta.DataSource = DS.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                CBCondicionVenta.ValueMember = "id_condicion_venta"

            Catch ex As TimeoutException
                ' The FaultException catch must stay ahead of the CommunicationException catch,
                ' because FaultException derives from CommunicationException and would otherwise
                ' never reach its own message.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                Conexion.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                Conexion.Abort()
            Catch ex As CommunicationException

                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                Conexion.Abort()
            End Try

        Else
            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"

        End If

    End Sub

    Sub CargarMonedas()

        ' Same caching scheme as CargarCondicionVenta, keyed on the shared Monedas DataSet.
        If Monedas.Tables.Count = 0 Then


            Dim Conexion = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim wstoolApp As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim DS As DataSet = New DataSet
                DS = wstoolApp.SelectMonedas
                Monedas = DS
                CbMoneda.DataSource = DS.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                Conexion.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                Conexion.Abort()
            Catch ex As CommunicationException

                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                Conexion.Abort()
            End Try

        Else
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"

        End If

    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever the grid currently holds, so a filtered view is exported filtered.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)

    End Sub

    Sub CargarGrid(id_cliente_ws As Integer)
        Dim Conexion = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wstoolApp As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim DS As DataSet = New DataSet
            ' The initial query takes only the client id and Usuario, with no date, condition,
            ' currency or product filter.
            DS = wstoolApp.SelecthistoricoNDProveedoresInicial(id_cliente_ws, Usuario)
            DGVEntradaSalida.DataSource = DS.Tables(0)
            ' Alignment and alternating row colours colorDGPRI/colorDGSEG are reapplied on every
            ' reload, after the new table is bound.
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Conexion.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Conexion.Abort()
        Catch ex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Conexion.Abort()
        End Try


    End Sub

    Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)
        Dim Conexion = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wstoolApp As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim DS As DataSet = New DataSet
            ' Dates go to the service as text in day/month/year order with two-digit day and
            ' month. The condition and currency arguments are the combos' ValueMember ids, not
            ' their display text.
            DS = wstoolApp.SelecthistoricoNDProveedores(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
            DGVEntradaSalida.DataSource = DS.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Conexion.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Conexion.Abort()
        Catch ex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Conexion.Abort()
        End Try


    End Sub

    ''' <summary>
    ''' The grid loads before the combos. If a combo load fails, the form is hidden and that combo
    ''' has no SelectedValue, which the filter handlers check for.
    ''' </summary>
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' Both combos need a selection, because SelectedValue is Nothing when their load failed.
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    ''' <summary>
    ''' Every keystroke in the product-code box sends a full filtered service request using the
    ''' current dates and combo selections.
    ''' </summary>
    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' Same guard as the search button, so typing before both combos are bound does nothing.
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        ' An empty grid leaves nothing to open, so this branch does nothing.
        If DGVEntradaSalida.RowCount = 0 Then

        Else


            ' Uses the row of the current cell, not necessarily a selected row.
            Dim indexRow As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVEntradaSalida.Rows(indexRow)
            Dim VerNotaDebitoProv As New frmNDProveedoresVer
            ' Cells are read by position, so the values passed depend on the column order the
            ' service returns. A change in that order hands the wrong fields to CargarEditar.
            VerNotaDebitoProv.CargarEditar(row.Cells(0).Value, row.Cells(1).Value, row.Cells(2).Value, row.Cells(3).Value, row.Cells(4).Value, row.Cells(5).Value, row.Cells(23).Value, row.Cells(14).Value, row.Cells(20).Value, row.Cells(24).Value)
            VerNotaDebitoProv.ShowDialog()
            ' After the modal dialog closes, the grid reloads with the unfiltered initial query,
            ' dropping any filter the user had applied.
            CargarGrid(id_cliente_ws)
        End If
    End Sub
End Class
