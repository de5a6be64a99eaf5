' Lists the affiliates of the current client in the DGVCate grid and lets the user add, edit,
' filter or export them. Data arrives as a DataSet from the shared web-service client returned by
' FentabexToolsServiceClientInstance.Instancia. Both the full load and the text filter bind the
' first table and then apply the same column styling. Editing reads the selected row, splits its
' Identificación text into a type code and a number, and passes them to a frmAfiliadosES instance.
' This form is hidden rather than closed while that form is shown.
Imports System.ServiceModel
Imports Newtonsoft.Json

Public Class frmAfiliados

    ''' <summary>
    ''' Opens an empty frmAfiliadosES; this list is only hidden, so it stays alive behind the new
    ''' form.
    ''' </summary>
    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click
        Dim form As New frmAfiliadosES()
        Me.Hide()
        form.Show()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub frmAfiliados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The client id comes from VariablesLocales.id_cliente_ws, so that value must be set
        ' before this form is loaded.
        CargarAfiliados(VariablesLocales.id_cliente_ws)
    End Sub

    ''' <summary>
    ''' Replaces the grid contents with every affiliate of the given client; on a service error the
    ''' form hides itself and the shared client is aborted.
    ''' </summary>
    Sub CargarAfiliados(ByVal id_cliente_ws As Integer)
        Dim fentabexPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dst As DataSet = New DataSet
            ' The empty DataSet created above is discarded; only the first table of the service
            ' result is bound.
            dst = fentabexPV.SelectAfiliados(id_cliente_ws)
            DGVCate.DataSource = dst.Tables(0)
            ' Column lookups by name need the returned table to contain "Limite Crédito" and
            ' "Saldo"; N2 shows two decimals with group separators, e.g. 1234.5 as 1,234.50 under
            ' an en-US culture.
            DGVCate.Columns("Limite Crédito").DefaultCellStyle.Format = "N2"
            DGVCate.Columns("Saldo").DefaultCellStyle.Format = "N2"
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            fentabexPV.Abort()
        Catch fault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            fentabexPV.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            fentabexPV.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Exports whatever rows the grid currently shows, so a filtered view is exported as filtered.
    ''' </summary>
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        VariablesLocales.DATAGRIDVIEW_TO_EXCEL(DGVCate)
    End Sub

    ''' <summary>
    ''' Opens the selected affiliate for editing; the RowCount check stops it when the grid is
    ''' empty.
    ''' </summary>
    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        If DGVCate.RowCount <> 0 Then
            Dim rowIndex As Integer = DGVCate.CurrentCell.RowIndex
            Dim celdas As DataGridViewRow = DGVCate.Rows(rowIndex)

            Dim fmr As New frmAfiliadosES
            Dim TipoID As String = celdas.Cells.Item("Identificación").Value.ToString
            ' Needs a hyphen in the value, or Substring gets a length of -1 and throws; e.g.
            ' "Cédula Física-123456789" gives "Cédula Física".
            TipoID = TipoID.Substring(0, TipoID.IndexOf("-"))

            ' Maps the type text to a two-digit code, e.g. "Cédula Física" becomes "01". A prefix
            ' that matches no case is passed on unchanged.
            Select Case TipoID
                Case "Cédula Física"
                    TipoID = "01"
                Case "Cédula Jurídica"
                    TipoID = "02"
                Case "DIMEX"
                    TipoID = "03"
                Case "NITE"
                    TipoID = "04"
            End Select

            Dim IdentificacionV As String = celdas.Cells.Item("Identificación").Value.ToString
            ' Keeps everything after the first hyphen: for "Cédula Física-123456789" the hyphen is
            ' at 13, so Substring(14, 23 - 14) yields "123456789".
            IdentificacionV = IdentificacionV.Substring(IdentificacionV.IndexOf("-") + 1, IdentificacionV.Length - (IdentificacionV.IndexOf("-") + 1))

            ' Cell values are passed as they come from the grid, so the edit form receives the
            ' same column names and types that the service table holds.
            fmr.CargarEditar(celdas.Cells.Item("Código").Value, celdas.Cells.Item("Nombre").Value, celdas.Cells.Item("Dirección").Value,
                             TipoID, IdentificacionV, celdas.Cells.Item("Teléfono").Value, celdas.Cells.Item("Limite Crédito").Value,
                             celdas.Cells.Item("Días Crédito").Value, celdas.Cells.Item("Saldo").Value, celdas.Cells.Item("Activo").Value,
                             celdas.Cells.Item("Credito").Value)
            ' The edit form is filled before it is shown, and this list is hidden rather than
            ' closed.
            Me.Hide()
            fmr.Show()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so each character typed makes one filtered service call and rebinds
    ''' the grid.
    ''' </summary>
    Public Sub txtFiltroAfiliados_TextChanged(sender As Object, e As EventArgs) Handles txtFiltroAfiliados.TextChanged
        Dim fentabexPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dst As DataSet = New DataSet
            ' The filter text is sent as typed; an empty box still goes through the filtered
            ' service method rather than CargarAfiliados.
            dst = FentabexToolsServiceClientInstance.Instancia.SelectAfiliadosWSFiltro(VariablesLocales.id_cliente_ws, txtFiltroAfiliados.Text)
            DGVCate.DataSource = dst.Tables(0)
            DGVCate.Columns("Limite Crédito").DefaultCellStyle.Format = "N2"
            DGVCate.Columns("Saldo").DefaultCellStyle.Format = "N2"
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            fentabexPV.Abort()
        Catch fault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            fentabexPV.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            fentabexPV.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' A double-click on any cell, headers included, runs the same edit path as the Editar menu. It
    ''' uses the current cell's row, not e.RowIndex.
    ''' </summary>
    Private Sub DGVCate_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellDoubleClick
        If DGVCate.RowCount <> 0 Then
            Dim rowIndex As Integer = DGVCate.CurrentCell.RowIndex
            Dim celdas As DataGridViewRow = DGVCate.Rows(rowIndex)

            Dim fmr As New frmAfiliadosES
            Dim TipoID As String = celdas.Cells.Item("Identificación").Value.ToString
            TipoID = TipoID.Substring(0, TipoID.IndexOf("-"))

            Select Case TipoID
                Case "Cédula Física"
                    TipoID = "01"
                Case "Cédula Jurídica"
                    TipoID = "02"
                Case "DIMEX"
                    TipoID = "03"
                Case "NITE"
                    TipoID = "04"
            End Select

            Dim IdentificacionV As String = celdas.Cells.Item("Identificación").Value.ToString
            IdentificacionV = IdentificacionV.Substring(IdentificacionV.IndexOf("-") + 1, IdentificacionV.Length - (IdentificacionV.IndexOf("-") + 1))

            fmr.CargarEditar(celdas.Cells.Item("Código").Value, celdas.Cells.Item("Nombre").Value, celdas.Cells.Item("Dirección").Value,
                             TipoID, IdentificacionV, celdas.Cells.Item("Teléfono").Value, celdas.Cells.Item("Limite Crédito").Value,
                             celdas.Cells.Item("Días Crédito").Value, celdas.Cells.Item("Saldo").Value, celdas.Cells.Item("Activo").Value,
                             celdas.Cells.Item("Credito").Value)
            Me.Hide()
            fmr.Show()
        End If
    End Sub
End Class
