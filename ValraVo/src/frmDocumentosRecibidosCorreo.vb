' Lists the invoices and tickets, credit notes and debit notes received by email that are still
' pending, each in its own grid on a tab, filled from the service client shared through
' FentabexToolsServiceClientInstance.Instancia. On load the three grids are filled first, then the
' alert label is built from two counts that the loader methods store in form fields. Searching
' (button or F1) re-queries only the selected tab's grid with date, document and key filters. The
' view/convert buttons (or F2) open a modal detail form for the selected row after a role and
' location check, then reload that grid. Every service call handles timeout, fault and
' communication errors the same way: it shows a support message, hides the form and aborts the
' client.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Public Class frmDocumentosRecibidosCorreo
  ''' <summary>
  ''' Row count of the second table returned by the product homologation query, written by
  ''' CargarGridProductosHomologacion and read by VerificarAlertas; if that query fails the field
  ''' keeps its earlier value, zero on first load.
  ''' </summary>
  Dim productosNoHomologados As Integer
  ''' <summary>
  ''' Row count of the temporary-supplier query, written by CargarGridProveedoresTemporales and read
  ''' by VerificarAlertas; keeps its earlier value when the query fails.
  ''' </summary>
  Dim proveedoresTemporales As Integer


  Private Sub frmDocumentosRecibidosCorreo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    CargarTabs()
  End Sub
  ''' <summary>
  ''' Each loader catches its own service errors, so a failure in one hides the form but the
  ''' remaining loaders and the alert check still run in this order.
  ''' </summary>
  Private Sub CargarTabs()
    CargarFacturasTiquetes()
    CargarNotasCredito()
    CargarNotasDebito()
    VerificarAlertas()
  End Sub

  Private Sub CargarNotasCredito()
    ' Taken before the Try so the catch handlers can abort the same shared client.
    Dim clienteWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
    Try
      Dim cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
      Dim dataSet As New DataSet()
      ' Only the first table is shown; the grid's column names come from this result and the view
      ' buttons later read cells by those names, such as "Localización" and "N° Factura".
      dataSet = cliente.SelectNCTempRecepcionCorreo(id_cliente_ws, UsuarioUbicacion)
      dgvNotasCredito.DataSource = dataSet.Tables(0)
    Catch ex As TimeoutException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
      Me.Hide()
      clienteWs.Abort()
    Catch ex As FaultException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
      Me.Hide()
      clienteWs.Abort()
    Catch ex As CommunicationException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
      Me.Hide()
      clienteWs.Abort()
    End Try
  End Sub


  Private Sub CargarGridProductosHomologacion()
    Dim clienteWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
    Try
      Dim data As New DataSet
      data = clienteWs.SelectProductosHomologacion(id_cliente_ws, UsuarioUbicacion)
      ' Only the second table's row count is used here; any other table in the result is ignored.
      productosNoHomologados = data.Tables(1).Rows.Count
    Catch ex As TimeoutException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
      Me.Hide()
      clienteWs.Abort()
    Catch ex As FaultException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
      Me.Hide()
      clienteWs.Abort()
    Catch ex As CommunicationException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
      Me.Hide()
      clienteWs.Abort()
    End Try
  End Sub

  Private Sub CargarGridProveedoresTemporales()
    Dim clienteWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
    Try
      Dim data As New DataTable
      ' Unlike the other queries this one receives only the client id, not the user's location.
      data = clienteWs.SelectProveedoresTemporalesRecepcion(id_cliente_ws).Tables(0)
      proveedoresTemporales = data.Rows.Count
    Catch ex As TimeoutException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
      Me.Hide()
      clienteWs.Abort()
    Catch ex As FaultException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
      Me.Hide()
      clienteWs.Abort()
    Catch ex As CommunicationException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
      Me.Hide()
      clienteWs.Abort()
    End Try
  End Sub

  Private Sub VerificarAlertas()
    ' Both counts are refreshed before the message is built, so the label reflects the current
    ' server data rather than stale field values.
    CargarGridProductosHomologacion()
    CargarGridProveedoresTemporales()
    Dim mensaje = String.Empty
    ' Example: 2 temporary suppliers and 0 unhomologated products give only the supplier sentence
    ' followed by a line break, and the label is shown.
    If proveedoresTemporales > 0 Then
      mensaje &= String.Format("Hay {0} proveedor(es) temporal(es) que requieren su atención {1}", proveedoresTemporales, vbNewLine)
    End If
    If productosNoHomologados > 0 Then
      mensaje &= String.Format("Hay {0} producto(s) no homologado(s) que requiere(n) su atención", productosNoHomologados, vbNewLine)
    End If
    lblAlertas.Text = mensaje
    ' With both counts at zero the message stays empty and the label is hidden.
    lblAlertas.Visible = mensaje <> String.Empty
  End Sub
  Private Sub CargarFacturasTiquetes()
    Dim clienteWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
    Try
      Dim cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
      Dim dataSet As New DataSet()
      dataSet = cliente.SelectFacturasTiquetesTempRecepcionCorreo(id_cliente_ws, UsuarioUbicacion)
      dgvFacturasTiquetes.DataSource = dataSet.Tables(0)
    Catch ex As TimeoutException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
      Me.Hide()
      clienteWs.Abort()
    Catch ex As FaultException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
      Me.Hide()
      clienteWs.Abort()
    Catch ex As CommunicationException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
      Me.Hide()
      clienteWs.Abort()
    End Try
  End Sub

  Private Sub CargarNotasDebito()
    Dim clienteWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
    Try
      Dim cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
      Dim dataSet As New DataSet()
      dataSet = cliente.SelectNDTempRecepcionCorreo(id_cliente_ws, UsuarioUbicacion)
      dgvNotasDebito.DataSource = dataSet.Tables(0)
    Catch ex As TimeoutException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
      Me.Hide()
      clienteWs.Abort()
    Catch ex As FaultException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
      Me.Hide()
      clienteWs.Abort()
    Catch ex As CommunicationException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
      Me.Hide()
      clienteWs.Abort()
    End Try
  End Sub

  Private Sub btnVerConvertirFactura_Click(sender As Object, e As EventArgs) Handles btnVerConvertirFactura.Click
    ' An empty grid makes the click do nothing, so the row lookup below is only reached when rows
    ' exist.
    If dgvFacturasTiquetes.RowCount <> 0 Then
      Dim fila_seleccionada As Integer = dgvFacturasTiquetes.CurrentCell.RowIndex

      Dim fila As DataGridViewRow
      fila = dgvFacturasTiquetes.Rows(fila_seleccionada)


      ' Passes the row's location to the role check; on success the detail form is loaded with the
      ' session's branch and terminal rather than values from the row.
      If ValidarRolParaConvertirDocumento(fila.Cells("Localización").Value) Then
        Dim nuevoDocumento As New frmFacturaTiqueteRecepcionCorreoVer
        nuevoDocumento.CargarEditar(fila.Cells("N° Factura").Value, UsuarioSucursal, UsuarioTerminal, fila.Cells("Localización").Value)
        nuevoDocumento.ShowDialog()
        ' Reloads with the unfiltered query once the modal dialog closes, so the grid shows any
        ' change made there but drops a filter applied through the search.
        CargarFacturasTiquetes()
      Else
        MsgBox("El usuario actual no puede ver y convertir este documento.", MsgBoxStyle.Information)
      End If

    End If
  End Sub

  Private Function ValidarRolParaConvertirDocumento(localizacionDocumento As String) As Boolean
    ' Only role "02" is limited to its own location: role "02" at location A viewing a document
    ' from location B gets False, while any other role gets True for every location.
    If UsuarioRol = "02" AndAlso localizacionDocumento <> UsuarioUbicacion Then
      Return False
    Else
      Return True
    End If
  End Function

  Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
    Dim deta As TabPage = tbcPendientes.SelectedTab
    Dim clienteWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
    Try
      Dim cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
      Dim dataSet As New DataSet()
      ' The selected tab page's AccessibleName must match one of these literals; a tab with any
      ' other name runs no query and leaves every grid unchanged.
      Select Case deta.AccessibleName
        Case "TabFacturasYTiquetes"
          ' The "/" in the custom format is replaced by the current culture's date separator, and
          ' the document and key text boxes are sent trimmed.
          dataSet = cliente.SelectFacturasTiquetesTempRecepcionCorreoFiltro(id_cliente_ws, UsuarioUbicacion, dtpFechaIni.Value.ToString("dd/MM/yyyy"), dtpFechaFin.Value.ToString("dd/MM/yyyy"), txtdoc.Text.Trim, txtclave.Text.Trim)
          dgvFacturasTiquetes.DataSource = dataSet.Tables(0)
        Case "TabNC"
          dataSet = cliente.SelectNCTempRecepcionCorreoFiltro(id_cliente_ws, UsuarioUbicacion, dtpFechaIni.Value.ToString("dd/MM/yyyy"), dtpFechaFin.Value.ToString("dd/MM/yyyy"), txtdoc.Text.Trim, txtclave.Text.Trim)
          dgvNotasCredito.DataSource = dataSet.Tables(0)
        Case "TabND"
          dataSet = cliente.SelectNDTempRecepcionCorreoFiltro(id_cliente_ws, UsuarioUbicacion, dtpFechaIni.Value.ToString("dd/MM/yyyy"), dtpFechaFin.Value.ToString("dd/MM/yyyy"), txtdoc.Text.Trim, txtclave.Text.Trim)
          dgvNotasDebito.DataSource = dataSet.Tables(0)
      End Select
    Catch ex As TimeoutException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
      Me.Hide()
      clienteWs.Abort()
    Catch ex As FaultException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
      Me.Hide()
      clienteWs.Abort()
    Catch ex As CommunicationException
      MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
      Me.Hide()
      clienteWs.Abort()
    End Try
  End Sub

  Private Sub btnVerConvertirNC_Click(sender As Object, e As EventArgs) Handles btnVerConvertirNC.Click
    If dgvNotasCredito.RowCount <> 0 Then
      Dim fila_seleccionada As Integer = dgvNotasCredito.CurrentCell.RowIndex

      Dim fila As DataGridViewRow
      fila = dgvNotasCredito.Rows(fila_seleccionada)


      If ValidarRolParaConvertirDocumento(fila.Cells("Localización").Value) Then
        Dim nuevoDocumento As New frmNotaCreditoRecepcionCorreoVer
        ' Unlike the invoice case, branch, terminal and the other arguments come from the selected
        ' row's cells, so every named column must exist in the credit-note result.
        nuevoDocumento.CargarEditar(fila.Cells("N° Factura").Value, fila.Cells("N° Documento").Value,
                                    fila.Cells("Consecutivo Hacienda").Value, fila.Cells("Sucursal").Value,
                                    fila.Cells("N° Terminal").Value, fila.Cells("Localización").Value,
                                    fila.Cells("Codigo Ref").Value, fila.Cells("Tipo de Cambio").Value,
                                    fila.Cells("Razon NC").Value, 1, fila.Cells("Consecutivo Hacienda Factura").Value)
        nuevoDocumento.ShowDialog()
        ' Reloads the credit-note grid unfiltered after the dialog closes.
        CargarNotasCredito()
      Else
        MsgBox("El usuario actual no puede ver y convertir este documento.", MsgBoxStyle.Information)
      End If
    End If
  End Sub

  Private Sub btnVerConvertirND_Click(sender As Object, e As EventArgs) Handles btnVerConvertirND.Click
    If dgvNotasDebito.RowCount <> 0 Then
      Dim fila_seleccionada As Integer = dgvNotasDebito.CurrentCell.RowIndex

      Dim fila As DataGridViewRow
      fila = dgvNotasDebito.Rows(fila_seleccionada)

      If ValidarRolParaConvertirDocumento(fila.Cells("Localización").Value) Then
        Dim nuevoDocumento As New frmNotaDebitoRecepcionCorreoVer
        ' Mirrors the credit-note call but reads the "Razon ND" column, which must exist in the
        ' debit-note result.
        nuevoDocumento.CargarEditar(fila.Cells("N° Factura").Value, fila.Cells("N° Documento").Value,
                                    fila.Cells("Consecutivo Hacienda").Value, fila.Cells("Sucursal").Value,
                                    fila.Cells("N° Terminal").Value, fila.Cells("Localización").Value,
                                    fila.Cells("Codigo Ref").Value, fila.Cells("Tipo de Cambio").Value,
                                    fila.Cells("Razon ND").Value, 1, fila.Cells("Consecutivo Hacienda Factura").Value)
        nuevoDocumento.ShowDialog()
        CargarNotasDebito()
      Else
        MsgBox("El usuario actual no puede ver y convertir este documento.", MsgBoxStyle.Information)
      End If
    End If
  End Sub

  Private Sub frmDocumentosRecibidosCorreo_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
    ' F1 runs the same search as the button; F2 routes to the view/convert button of whichever tab
    ' is selected, through PerformClick so the button's own handler runs.
    Select Case e.KeyCode
      Case Keys.F1
        btn_buscar_Click(sender, e)
      Case Keys.F2
        Dim seleccion As String = tbcPendientes.SelectedTab.AccessibleName
        Select Case seleccion
          Case "TabFacturasYTiquetes"
            btnVerConvertirFactura.PerformClick()
          Case "TabNC"
            btnVerConvertirNC.PerformClick()
          Case "TabND"
            btnVerConvertirND.PerformClick()
        End Select

    End Select
  End Sub

  ''' <summary>
  ''' Closing the form ends the dialog; nothing is saved here.
  ''' </summary>
  Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
    Me.Close()
  End Sub
End Class
