' Shows the active restaurant tables as a four-column grid of large buttons and sends a tapped or
' Enter-selected table to the invoicing forms. CargarMesasPV rebuilds the grid from the web
' service on load, on search, on refresh and whenever a child invoice form closes. Each cell's
' text starts with the table id, and the click and key handlers read it back into
' ultimaMesaSeleccionada. The click path checks the user's cash register through
' validarCajaUsuario before any invoice form opens. When soloSeleccion is set, picking a table
' only records its id and closes the form, so the caller can read the choice.
Imports System.ServiceModel
Public Class frmMesasTactil
    ''' <summary>
    ''' Filled from the number before the first space in the chosen cell's text. It is read back by
    ''' the caller in selection mode and passed as id_mesa to the invoice forms.
    ''' </summary>
    Public ultimaMesaSeleccionada As Integer
    ''' <summary>
    ''' Must be set before the form loads, because Load reads it to hide the user button. When True,
    ''' a pick closes the form before any service call or register check.
    ''' </summary>
    Public soloSeleccion As Boolean = False

    ''' <summary>
    ''' Draws the grid first, then subscribes to both shared user-change events so the label stays
    ''' current while the form is open.
    ''' </summary>
    Private Sub frmMesasTactil_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarMesasPV()
        AddHandler VariablesLocales.UsuarioVentaChanged, AddressOf ActualizarUsuarioVenta
        AddHandler VariablesLocales.UsuarioVentaNombreChanged, AddressOf ActualizarUsuarioVenta
        btnSeleccionarUsuario.Visible = Not soloSeleccion
        ActualizarUsuarioVenta()
    End Sub
    ''' <summary>
    ''' Handler for both user-change events and for the first fill on load. The label shows the code
    ''' and the name joined by a space, and Update repaints it at once.
    ''' </summary>
    Public Function ActualizarUsuarioVenta()
        lblUsuarioVenta.Text = VariablesLocales.UsuarioVenta & " " & VariablesLocales.UsuarioVentaNombre
        lblUsuarioVenta.Update()
    End Function
    Function CargarMesasPV() As String
        ' Taken before the Try so every Catch block can abort it.
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            tbxBusquedaMesas.Select()

            ' Each reload rebuilds columns and rows from nothing, so no cell from an earlier
            ' search is left behind.
            GVMesas.Rows.Clear()
            GVMesas.Columns.Clear()
            GVMesas.Update()

            Dim ws2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim activos As List(Of DataRow) = New List(Of DataRow)
            Dim inactivos As List(Of DataRow) = New List(Of DataRow)

            Dim columnas As Integer = 4
            Dim listaAcolumnas As List(Of List(Of DataRow)) = New List(Of List(Of DataRow))
            Dim filas = 0

            Dim vuelta = 0
            Dim limiteFila = columnas

            Dim datos2 As DataSet
            Dim dtResultadoMesas As DataTable
            ' The search box text filters the tables. Dates are sent as dd/MM/yyyy strings
            ' covering fifteen days back to one day ahead.
            datos2 = ws2.SelectMesaPVFiltro(id_cliente_ws, tbxBusquedaMesas.Text.Trim, UsuarioUbicacion, Date.Now().AddDays(-15).ToString("dd/MM/yyyy"), Date.Now().AddDays(+1).ToString("dd/MM/yyyy"))
            dtResultadoMesas = datos2.Tables(0)
            ' Clone copies only the schema. Active rows are then copied by value into it, so the
            ' layout below works on active tables only.
            Dim dtResultadoMesasActivo As DataTable = dtResultadoMesas.Clone()
            Dim resultadoActivos As List(Of DataRow) = dtResultadoMesas.Select("Activo = 1").ToList()
            For Each row As DataRow In resultadoActivos
                dtResultadoMesasActivo.Rows.Add(row.ItemArray)
            Next
            ' Four buttons per grid row, rounded up. With 10 active tables, Ceiling(10 / 4) gives
            ' 3 rows holding 4, 4 and 2 tables.
            filas = Math.Ceiling(dtResultadoMesasActivo.Rows.Count / columnas)

            If filas > 0 Then
                For i = 0 To filas - 1
                    listaAcolumnas.Add(New List(Of DataRow))
                    ' vuelta steps by four, so row i takes table indexes 4i to 4i+3. The bounds
                    ' check drops indexes past the end in the last row.
                    For elemento = vuelta To vuelta + (limiteFila - 1)
                        If elemento < dtResultadoMesasActivo.Rows.Count Then
                            Dim registro As DataRow = dtResultadoMesasActivo.Rows(elemento)
                            listaAcolumnas(i).Add(registro)
                        End If
                    Next
                    vuelta = vuelta + columnas
                Next
                For coulumnas = 0 To columnas - 1
                    GVMesas.Columns.Add(coulumnas, "")
                Next
                For j2 = 0 To filas - 1
                    Dim indiceScroolAntes As Integer
                    Dim scroolAntes As Integer

                    ' The first visible row and the visible row count are taken before a row is
                    ' added, to tell whether the grid's current last row is on screen.
                    indiceScroolAntes = GVMesas.FirstDisplayedScrollingRowIndex
                    scroolAntes = GVMesas.DisplayedRowCount(True)
                    Dim vuelta2 = indiceScroolAntes + scroolAntes - 1
                    Dim contadorGrilla = 0
                    contadorGrilla = GVMesas.RowCount - 1
                    ' A short last row is padded to four entries with placeholder rows. The
                    ' 2-table row in the example gets placeholders at positions 2 and 3.
                    If listaAcolumnas(j2).Count < columnas Then
                        For elemento = 0 To columnas - 1
                            If IsNothing(listaAcolumnas(j2).ElementAtOrDefault(elemento)) Then
                                Dim datosFalsos As New DataTable
                                ' The placeholder is created from the table's schema but never
                                ' added to it. Column 2 set to EXTRA is the marker the drawing
                                ' step checks, and column 5 is zero.
                                Dim dr = dtResultadoMesasActivo.NewRow()
                                dr(0) = elemento
                                dr(1) = ""
                                dr(2) = "EXTRA"
                                dr(5) = 0
                                listaAcolumnas(j2).Add(dr)
                            End If
                        Next
                    End If
                    ' Appends a row whose cells are replaced one by one in the loop below.
                    GVMesas.Rows.Add(New DataGridViewButtonColumn())
                    ' When the last visible row is the grid's last row, the view moves down one
                    ' row so the list keeps following new rows.
                    If vuelta2 = contadorGrilla Then
                        GVMesas.FirstDisplayedScrollingRowIndex = indiceScroolAntes + 1
                    End If
                    GVMesas.Rows(j2).Height = 100
                    For j3 = 0 To listaAcolumnas(j2).Count - 1
                        Dim mesa As DataRow = listaAcolumnas(j2)(j3)
                        Dim recortado As String = ""
                        ' Names longer than 10 characters are cut to their first 10 plus an
                        ' ellipsis, so "Terraza Principal" shows as "Terraza Pr...". The tooltip
                        ' keeps the full name.
                        If mesa.ItemArray(1).ToString.Length > 10 Then
                            recortado = mesa.ItemArray(1).ToString.Substring(0, 10) & "..."
                        Else
                            recortado = mesa.ItemArray(1).ToString
                        End If
                        Dim celda As New DataGridViewButtonCell With {.FlatStyle = FlatStyle.Flat}

                        If mesa.ItemArray(2).ToString <> "EXTRA" Then
                            ' Column 5 holds the invoice count. Any nonzero count paints the
                            ' button red, and zero paints it green.
                            celda.Style.BackColor = If(Integer.Parse(mesa.ItemArray(5)) <> 0, Color.Firebrick, Color.ForestGreen)
                            celda.Style.ForeColor = Color.White
                            celda.ToolTipText = mesa.ItemArray(0) & " - " & mesa.ItemArray(1)
                            ' The text is the id, a space, the trimmed name, a line break and the
                            ' invoice count. The click and Enter handlers depend on the id coming
                            ' first and being followed by a space.
                            celda.Value = mesa.ItemArray(0) & " " & recortado & vbCrLf & " FACTURAS: " & mesa.ItemArray(5).ToString
                        Else
                            ' White text on a white background makes placeholder cells look empty.
                            ' Their empty Value is what the click handlers test for.
                            celda.Style.BackColor = Color.White
                            celda.Style.ForeColor = Color.White
                            celda.Value = ""
                        End If

                        GVMesas.Rows(j2).Cells(j3) = celda
                        GVMesas.Update()

                    Next
                Next
            End If

        Catch exTimeOut As TimeoutException

            ' Each service failure shows a message, hides the form and aborts the client.
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As FaultException

            ' FaultException derives from CommunicationException, so this handler has to stay
            ' ahead of the CommunicationException one. Otherwise server faults would get the
            ' general communication message.
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex2 As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
        ' Runs after success or a handled failure, so no cell starts out selected.
        GVMesas.ClearSelection()
    End Function

    Private Sub GVMesas_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles GVMesas.CellPainting
        ' Only the current cell is painted here, and every other cell keeps default painting.
        If GVMesas.CurrentCell IsNot Nothing AndAlso e.ColumnIndex = GVMesas.CurrentCell.ColumnIndex AndAlso e.RowIndex = GVMesas.CurrentCell.RowIndex Then
            ' Every part except Border is painted, so the khaki frame replaces the normal border.
            e.Paint(e.CellBounds, _
                    DataGridViewPaintParts.ContentForeground Or _
                    DataGridViewPaintParts.Background Or _
                    DataGridViewPaintParts.ContentBackground Or _
                    DataGridViewPaintParts.ErrorIcon Or _
                    DataGridViewPaintParts.Focus Or _
                    DataGridViewPaintParts.SelectionBackground)

            Using p As New Pen(Color.Khaki, 4)
                Dim rect As Rectangle = e.CellBounds
                ' Shrinking by the pen margin keeps the right and bottom edges of the frame inside
                ' the cell bounds.
                rect.Width -= 2
                rect.Height -= 2
                e.Graphics.DrawRectangle(p, rect)
            End Using
            ' Marks the paint as done so the grid does not paint the cell again over the frame.
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Reads the values of columns 0 to 3 of every row into a local list. It assumes the four
    ''' columns CargarMesasPV builds and returns no value.
    ''' </summary>
    Private Function VerificarCeldasFantasmas()
        Dim totalFilas = (GVMesas.Rows.Count)
        Dim totalColumnas As DataGridViewCellCollection
        Dim listaCeldas As List(Of String) = New List(Of String)
        For fila = 0 To totalFilas - 1
            totalColumnas = GVMesas.Rows(fila).Cells
            For Columna = 0 To 3
                listaCeldas.Add(GVMesas.Rows(fila).Cells(Columna).Value)
            Next
        Next
    End Function
    Private Sub GVMesas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles GVMesas.CellContentClick
        If GVMesas.SelectedCells.Count > 0 Then

            For Each celda As DataGridViewCell In GVMesas.SelectedCells
                ' A placeholder cell ends the handler, so no register check or invoice form runs
                ' for it.
                If celda.Value = Nothing Or celda.Value = "" Then
                    Exit Sub
                End If
                Dim arr As String() = celda.Value.ToString.Split(vbCrLf)


                Dim idObjVen As String() = arr(0).Split(" ")

                ' The text before the first space of the first line is the table id, such as 12
                ' from "12 Terraza Pr...". Assigning it converts the string to an Integer.
                ultimaMesaSeleccionada = idObjVen(0)
                If soloSeleccion Then
                    Me.Close()
                    Exit Sub
                End If

            Next

            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                ' An answer of CIERRE DIARIO offers the daily close, and CERRADA forces the
                ' opening dialog. Unless the check fails or the register stays closed, the flow
                ' then goes on to open the table.
                Dim respuestaCaja As String = validarCajaUsuario()
                ' Nothing means validarCajaUsuario already reported a service failure, so the flow
                ' stops here.
                If respuestaCaja Is Nothing Then
                    Exit Sub
                End If
                If respuestaCaja = "CIERRE DIARIO" Then
                    If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Dim cuc2 As New frmCierreCajaUsuario
                        cuc2.ShowDialog()

                    Else

                    End If
                ElseIf respuestaCaja = "CERRADA" Then
                    MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                    Dim af As New frmAperturaCaja
                    af.ShowDialog()
                    ' The register is checked again after the opening dialog. Only an answer other
                    ' than CERRADA lets the table open.
                    respuestaCaja = validarCajaUsuario()
                    If respuestaCaja Is Nothing OrElse respuestaCaja = "CERRADA" Then
                        Exit Sub
                    End If

                Else

                End If

                ' The table's open invoices are fetched over the same fifteen-day window that the
                ' grid uses.
                Dim datos1 As DataSet = ws2.SelectMesaFacturasPV(id_cliente_ws, UsuarioUbicacion, ultimaMesaSeleccionada, Date.Now().AddDays(-15).ToString("dd/MM/yyyy"), Date.Now().AddDays(+1).ToString("dd/MM/yyyy"), "-")
                Dim r1 As DataTable = datos1.Tables(0)
                ' A table that already has invoices opens its pending list, and a table with none
                ' opens a new invoice. Either child reloads this grid when it closes.
                If r1.Rows.Count <> 0 Then
                    Dim lista As New frmFacturaPendientesMesaRestau With {
                        .id_mesa = ultimaMesaSeleccionada
                    }
                    AddHandler lista.FormClosed, AddressOf CargarMesasPV
                    lista.Show()
                Else
                    Dim er2 As New frmFacturaVentaRestau
                    er2.id_mesa = ultimaMesaSeleccionada
                    AddHandler er2.FormClosed, AddressOf CargarMesasPV
                    er2.Show()
                End If

            Catch exTimeOut As TimeoutException

                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ws.Abort()
            Catch ex As FaultException

                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ws.Abort()
            Catch ex2 As CommunicationException

                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                ws.Abort()
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Returns the register state text for the current user and time zone. After a caught service
    ''' failure the variable is never assigned, so the result is Nothing, which the click handler
    ''' treats as a stop.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim ws2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim respuestaCaja As String
        Try
            Dim ws3 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim resultado As New DataSet
            resultado = ws3.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)
            ' Only the first row of the first table is read, from its respuestacaja column.
            respuestaCaja = resultado.Tables(0).Rows(0).Item("respuestacaja").ToString
        Catch exTimeOut As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws2.Abort()
        Catch ex As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws2.Abort()
        Catch ex2 As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws2.Abort()
        End Try
        Return respuestaCaja
    End Function
    ''' <summary>
    ''' Escape closes the form and F1 opens the active users dialog.
    ''' </summary>
    Private Sub frmMesasTactil_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
        If e.KeyCode = Keys.F1 Then
            Dim uat As New frmUsuariosActivosTactil()
            uat.ShowDialog()
        End If
    End Sub

    Private Sub GVMesas_KeyDown(sender As Object, e As KeyEventArgs) Handles GVMesas.KeyDown
        ' Enter opens the table directly, without the cash register check done on click.
        If e.KeyCode = Keys.Enter Then
            ' Without a selected cell there is no table id to read.
            If GVMesas.SelectedCells.Count = 0 Then
                Exit Sub
            End If
            For Each celda As DataGridViewCell In GVMesas.SelectedCells
                If celda.Value = Nothing Then
                    Exit Sub
                End If
                Dim arr As String() = celda.Value.ToString.Split(vbCrLf)


                Dim idObjVen As String() = arr(0).Split(" ")

                ultimaMesaSeleccionada = idObjVen(0)

            Next
            ' Unlike the click path, selection mode is checked after the loop, so the last
            ' selected cell's id is the one kept.
            If soloSeleccion Then
                Me.Close()
                Exit Sub
            End If
            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

                Dim datos1 As DataSet = ws2.SelectMesaFacturasPV(id_cliente_ws, UsuarioUbicacion, ultimaMesaSeleccionada, Date.Now().AddDays(-15).ToString("dd/MM/yyyy"), Date.Now().AddDays(+1).ToString("dd/MM/yyyy"), "-")
                Dim r1 As DataTable = datos1.Tables(0)
                If r1.Rows.Count <> 0 Then
                    Dim lista As New frmFacturaPendientesMesaRestau With {
                        .id_mesa = ultimaMesaSeleccionada
                    }
                    ' Here the reload is tied to FormClosing, so the grid refreshes when the child
                    ' starts to close.
                    AddHandler lista.FormClosing, AddressOf CargarMesasPV
                    lista.Show()
                Else
                    Dim er2 As New frmFacturaVentaRestau
                    er2.id_mesa = ultimaMesaSeleccionada
                    AddHandler er2.FormClosing, AddressOf CargarMesasPV
                    er2.Show()
                End If

            Catch exTimeOut As TimeoutException

                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ws.Abort()
            Catch ex As FaultException

                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ws.Abort()
            Catch ex2 As CommunicationException

                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                ws.Abort()
            End Try

        End If
        If e.KeyCode = Keys.F1 Then
            Dim uat As New frmUsuariosActivosTactil
            uat.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the search box reloads the grid with the typed filter.
    ''' </summary>
    Private Sub tbxBusquedaMesas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxBusquedaMesas.KeyPress
        If Asc(e.KeyChar) = 13 Then
            CargarMesasPV()
        End If
    End Sub

    ''' <summary>
    ''' Down arrow moves focus into the grid so the keyboard can pick a table.
    ''' </summary>
    Private Sub tbxBusquedaMesas_KeyDown(sender As Object, e As KeyEventArgs) Handles tbxBusquedaMesas.KeyDown
        If e.KeyCode = Keys.Down Then
            GVMesas.Select()
        End If
        If e.KeyCode = Keys.F1 Then
            Dim uat As New frmUsuariosActivosTactil
            uat.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Repainting on cell enter and leave moves the khaki frame from the old current cell to the
    ''' new one.
    ''' </summary>
    Private Sub GVMesas_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles GVMesas.CellEnter
        GVMesas.Invalidate()
    End Sub

    Private Sub GVMesas_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles GVMesas.CellLeave
        GVMesas.Invalidate()
    End Sub
    ''' <summary>
    ''' Runs the cell read-back whenever the grid finishes data binding.
    ''' </summary>
    Private Sub GVMesas_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles GVMesas.DataBindingComplete
        VerificarCeldasFantasmas()
    End Sub

    Private Sub btnSeleccionarUsuario_Click(sender As Object, e As EventArgs) Handles btnSeleccionarUsuario.Click
        Dim uat As New frmUsuariosActivosTactil()
        uat.ShowDialog()
    End Sub

    ''' <summary>
    ''' Character 27 is Escape. Character 112 is the character code for lowercase p, not the F1 key
    ''' code.
    ''' </summary>
    Private Sub frmMesasTactil_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        If Asc(e.KeyChar) = 27 Then
            Close()
        End If
        If Asc(e.KeyChar) = 112 Then
            Dim uat As New frmUsuariosActivosTactil()
            uat.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Opens the orders form with its default filter.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim pr As New frmPedidosRestaurante()
        pr.Show()
    End Sub
    Private Sub btnPedidosAtendidos_Click(sender As Object, e As EventArgs) Handles btnPedidosAtendidos.Click
        Dim pr As New frmPedidosAtendidosRestaurante()
        pr.Show()
    End Sub

    ''' <summary>
    ''' Opens the pending web orders page in the browser for the logged-in user.
    ''' </summary>
    Private Sub btnPedidosAbrirWeb_Click(sender As Object, e As EventArgs) Handles btnPedidosAbrirWeb.Click
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' A zero client id or an empty user or location counts as not logged in.
        If (id_cliente_ws = 0 Or Usuario = String.Empty Or UsuarioUbicacion = String.Empty) Then
            MsgBox("No es posible acceder a esta opción. Usted no se encuentra logueado en el sistema")
            Exit Sub
        End If
        Try
            Dim datos1 As DataSet = ws.SelectUsuario(id_cliente_ws, Usuario)
            ' The site address comes from the url_web column of the second table returned for the
            ' user.
            Dim uw = datos1.Tables(1).Rows(0)("url_web")
            ' Appending an empty string turns a Nothing location or time zone into "", because
            ' EscapeDataString throws on a null argument.
            Dim URL As String = String.Format("{0}/Restaurante/Pedidos/ConsultaPendientesDesdePV?id_cliente_ws={1}&usuario={2}&nom_localizacion={3}&zonaHoraria={4}", uw, id_cliente_ws, Usuario, Uri.EscapeDataString(UsuarioUbicacion & ""), Uri.EscapeDataString(ZonaHoraria & ""))
            NavigateWebURL(URL)
        Catch exTimeOut As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex2 As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' A named browser is tried first, and any failure falls back to opening the URL through the
    ''' system handler.
    ''' </summary>
    Private Sub NavigateWebURL(URL As String, Optional browser As String = "default")
        If browser <> "default" Then
            Try
                Process.Start(browser, URL)
            Catch ex As Exception
                Process.Start(URL)
            End Try
        Else
            Process.Start(URL)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid with the current search text.
    ''' </summary>
    Private Sub btnRefrescarMesas_Click(sender As Object, e As EventArgs) Handles btnRefrescarMesas.Click
        CargarMesasPV()
    End Sub

    ''' <summary>
    ''' The khaki frame is repainted after scrolling so it tracks the current cell.
    ''' </summary>
    Private Sub GVMesas_Scroll(sender As Object, e As ScrollEventArgs) Handles GVMesas.Scroll
        GVMesas.Invalidate()
    End Sub

    ''' <summary>
    ''' A cell with an empty value is a placeholder, so the click only shows a message and clears
    ''' the selection.
    ''' </summary>
    Private Sub GVMesas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GVMesas.CellClick
        If GVMesas.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "" Then
            Dim celda1ER As DataGridViewCell = GVMesas.Rows(e.RowIndex).Cells(e.ColumnIndex)
            celda1ER.Style.BackColor = Color.White
            celda1ER.Value = ""
            MsgBox("No hay elemento en esta posición")
            GVMesas.ClearSelection()
            GVMesas.Update()
        End If
    End Sub

    ''' <summary>
    ''' Scrolls up one row unless the first row is already at the top.
    ''' </summary>
    Private Sub btnSubirScroll_Click(sender As Object, e As EventArgs) Handles btnSubirScroll.Click
        If GVMesas.FirstDisplayedScrollingRowIndex <> 0 And GVMesas.Rows.Count > 1 Then
            GVMesas.FirstDisplayedScrollingRowIndex -= 1
        End If

    End Sub

    ''' <summary>
    ''' Scrolls down one row while the top row is not yet the grid's last row.
    ''' </summary>
    Private Sub btnBajarScroll_Click(sender As Object, e As EventArgs) Handles btnBajarScroll.Click
        If GVMesas.Rows.Count > 1 AndAlso GVMesas.FirstDisplayedScrollingRowIndex < GVMesas.Rows.Count - 1 Then
            GVMesas.FirstDisplayedScrollingRowIndex += 1
        End If

    End Sub
    ''' <summary>
    ''' Opens the orders form filtered to the "EE" state.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        Dim ped As New frmPedidosRestaurante With {.estadoAMostrar = "EE"}
        ped.Show()
    End Sub
    ''' <summary>
    ''' On a user or unspecified close, focus returns to the open form named MenuPrincipal.
    ''' </summary>
    Private Sub frmMesasTactil_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then
            Application.OpenForms("MenuPrincipal").Activate()
        End If
    End Sub
End Class
