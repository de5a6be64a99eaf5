' Runs a WinForms screen for inventory movement orders: an exit order when TipoAjuste is "S" and
' an entry order when it is "E". A header is first created through the shared service client, and
' its returned order number unlocks adding and removing product lines. Each line change goes to
' the service, and the grid is then reloaded from it. A direct transfer creates a linked entry
' order and exit order, then switches line operations into a paired mode that writes or undoes
' both. Service timeouts, faults and communication errors hide the form and abort the client.
Imports System.Data.SqlClient
Imports System.IO
Imports System.ServiceModel
Public Class frmInventarioOrdenSalida
    ''' <summary>
    ''' Opens a new instance of the movements screen and hides this one instead of closing it, so
    ''' this form and its current state stay alive after navigating away.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Dim form As New frmRPEntradaSalida
        form.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Set to True only by CargarEditarPRO. The Load handler reads it to choose between the
    ''' new-order layout and the edit layout, so it must be set before the form is first shown.
    ''' </summary>
    Dim frmEditar As Boolean = False
    ''' <summary>
    ''' These hold the results of ValidarCampos and ValidarCamposProductos. Each call resets both,
    ''' and callers read them right after to decide whether to show the message or call the service.
    ''' </summary>
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    ''' <summary>
    ''' Sent with header and line calls to the service. Load sets it to "0" and every add or remove
    ''' sets it to "1", so a header created after a line operation in the same session sends "1".
    ''' </summary>
    Dim indAnular As String = ""
    ''' <summary>
    ''' Movement direction. Load titles the form as an entry only for "E" and as an exit otherwise,
    ''' and "E" selects the entry rules in CBTipoOrdenes_SelectedIndexChanged. Callers assign it
    ''' before Load, and cargarDatos overwrites it.
    ''' </summary>
    Public TipoAjuste As String = "S"
    ''' <summary>
    ''' Location sent with single-order line calls. It is filled with the user's location the first
    ''' time a line is added or removed and is not changed afterwards in this form.
    ''' </summary>
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' The value "SI" makes Load lock every editing control and makes printing pass True as its
    ''' second argument. Any other value leaves the form editable.
    ''' </summary>
    Public SoloVer As String = "NO"
    ''' <summary>
    ''' Responsible users sent to the service for the origin and destination sides. Both start as
    ''' the logged-in user and are replaced by the user search dialogs. They are reset to the
    ''' logged-in user when an exit type other than "6" is chosen.
    ''' </summary>
    Dim Vusuario_destino As String = VariablesLocales.Usuario
    Dim Vusuario_origen As String = VariablesLocales.Usuario
    ''' <summary>
    ''' Line mode. With "", add and remove work on the single order in txtnunOrden. With "D", set
    ''' after a direct transfer is created, they act on both the exit order and the linked entry
    ''' order. Any other value makes those two buttons do nothing.
    ''' </summary>
    Dim VValida_Entrada_directa As String = ""

    ''' <summary>
    ''' Lets the user pick a file path. OpenFile on a SaveFileDialog creates or truncates the chosen
    ''' file, and the stream is closed right away without writing, so the result is an empty file.
    ''' FilterIndex 2 preselects the "All files" entry.
    ''' </summary>
    Private Sub btnSubirExcel_Click(sender As Object, e As EventArgs) Handles btnSubirExcel.Click
        Dim myStream As Stream
        Dim dlgGuardar As New SaveFileDialog()

        dlgGuardar.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
        dlgGuardar.FilterIndex = 2
        dlgGuardar.RestoreDirectory = True

        If dlgGuardar.ShowDialog() = DialogResult.OK Then
            myStream = dlgGuardar.OpenFile()
            If (myStream IsNot Nothing) Then
                myStream.Close()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Binds the movement type combo to the first table the service returns for the given
    ''' direction. It shows nombre_ajuste and keeps id_tipo_ajuste as SelectedValue, which
    ''' ValidarCampos and the header calls read. On a timeout, fault or communication error the user
    ''' is told, the form is hidden and the client fetched before the Try is aborted. FaultException
    ''' is caught before CommunicationException because it derives from it, so the order of the
    ''' Catch blocks matters.
    ''' </summary>
    Sub CargarComboTipoAjuste(id_tipo_ajuste As String)
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objClient = FentabexToolsServiceClientInstance.Instancia
            Dim dtSet As New DataSet
            dtSet = objClient.SelectTipos_movimientospv(id_tipo_ajuste)

            CBTipoOrdenes.DataSource = dtSet.Tables(0)
            CBTipoOrdenes.DisplayMember = "nombre_ajuste"
            CBTipoOrdenes.ValueMember = "id_tipo_ajuste"

        Catch ex As TimeoutException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Checks the header fields before a header is sent. Every check runs, and each failure
    ''' overwrites RspuestaValidacion, so only the last failing check's message is shown. For
    ''' example, with empty observations and an origin responsible of "-", the user sees the
    ''' origin-responsible message.
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""
        If Trim(txtObservaciones.Text = "") Then
            validacion = False
            RspuestaValidacion = "Indica el motivo del movimiento del producto"
        End If

        ' A selected type id of "-" or "0" counts as no type chosen.
        If Trim(CBTipoOrdenes.SelectedValue.ToString = "-" Or CBTipoOrdenes.SelectedValue.ToString = "0") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un tipo de movimiento "
        End If
        If Trim(CBLocalizacionOrigen.SelectedValue.ToString = "") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una ubicacion origen | en caso de NO tener , favor elegir la ubicacion establecida para tu usuario "
        End If
        If Trim(CBLocalizacionDestino.SelectedValue.ToString = "") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una ubicacion destino | en caso de NO tener , favor elegir la ubicacion establecida para tu usuario "
        End If
        ' "-" is what the location SelectedIndexChanged handlers write here when the chosen
        ' location is not the user's own. Picking another location therefore forces a responsible
        ' person to be chosen through the search dialog.
        If Trim(lbl_user_origen.Text = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un encargado origen | en caso de NO tener , favor elegir el mismo usuario con el que inicio sesión "
        End If
        If Trim(lbl_usuario_destino.Text = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un encargado destino | en caso de NO tener , favor elegir el mismo usuario con el que inicio sesión "
        End If

    End Sub

    ''' <summary>
    ''' Checks the product line inputs before an add or remove. As in ValidarCampos, the code check
    ''' runs last, so with both fields empty the message asks for the code, not the quantity.
    ''' </summary>
    Private Sub ValidarCamposProductos()
        validacion = True
        RspuestaValidacion = ""
        If Trim(txtcantidad.Text = "") Then
            validacion = False
            RspuestaValidacion = "Indica la cantidad de productos"
        End If

        If Trim(txtcodigoPro.Text = "") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un Codigo Para el Producto "
        End If

    End Sub
    ''' <summary>
    ''' Fills the form from an existing order: number, date, type and notes, then the product grid.
    ''' It reloads the type combo for the given direction before setting the combo's text, so the
    ''' name can match an item in the newly bound list.
    ''' </summary>
    Public Sub cargarDatos(num_documento As String, fecha As String, tipo_movimiento As String, nombre_ajuste As String, Observaciones As String)

        txtnunOrden.Text = num_documento.ToString
        txtfecha.Format = DateTimePickerFormat.Custom
        ' The incoming date is split on "/" into at most three parts, and its first two parts are
        ' swapped. A/B/C thus becomes B/A/C before CDate parses it with the current culture
        ' settings.
        Dim lv_fecha_() As String = fecha.Split("/".ToCharArray(), 3)
        Dim fechav As String = lv_fecha_(1) & "/" & lv_fecha_(0) & "/" & lv_fecha_(2)

        txtfecha.Value = CDate(fechav)
        TipoAjuste = tipo_movimiento.ToString
        CargarComboTipoAjuste(TipoAjuste)

        CBTipoOrdenes.Text = nombre_ajuste.ToString
        txtObservaciones.Text = Observaciones.ToString

        ' txtnunOrden.Text is converted implicitly to the Integer parameter, so the order number
        ' must be numeric here.
        CargarProductos(VariablesLocales.id_cliente_ws, txtnunOrden.Text)
    End Sub

    ''' <summary>
    ''' Creates the order header. The Enabled test is needed because the F1 shortcut calls this
    ''' handler directly and would otherwise bypass a disabled button.
    ''' </summary>
    Private Sub btn_generara_Orden_Click(sender As Object, e As EventArgs) Handles btn_generara_Orden.Click
        If btn_generara_Orden.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objClient = FentabexToolsServiceClientInstance.Instancia

            ValidarCampos()
            Dim vf_proceso As Integer

            If validacion = False Then
                MsgBox(RspuestaValidacion)
            Else
                ' An empty order number is sent as "0", and the text box keeps that value
                ' afterwards.
                If txtnunOrden.Text = "" Then
                    txtnunOrden.Text = "0"
                End If

                ' Header call. The direction comes from TipoAjuste and the type from the combo,
                ' together with the responsible users and both locations. The 0 argument is the
                ' slot that btn_terminar_directa fills with the linked entry order number.
                vf_proceso = objClient.ProcesoEntradaSalidaInventarioPV(VariablesLocales.id_cliente_ws, txtnunOrden.Text, txtfecha.Text, TipoAjuste, CBTipoOrdenes.SelectedValue,
                                                                      "", Vusuario_origen, Vusuario_destino, CBLocalizacionOrigen.SelectedValue, CBLocalizacionDestino.SelectedValue,
                                                                      0, txtObservaciones.Text, indAnular, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                ' The return value decides the outcome. Negative is an error and closes the form;
                ' 0 reports success with the layout unchanged. A positive value becomes the order
                ' number, unlocks product entry and printing, and locks the date, notes, type and
                ' this button so the header cannot be re-sent from here.
                If vf_proceso < 0 Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                ElseIf vf_proceso = 0 Then
                    MsgBox("MENSAJE: Procesado Exitosamente")
                Else
                    txtcantidad.Enabled = True
                    txtcodigoPro.Enabled = True
                    btn_buscar.Enabled = True
                    btn_añadirProducto.Enabled = True
                    btn_quitarPro.Enabled = True
                    btn_productos_orginen.Enabled = True
                    btn_produ_destino.Enabled = True
                    btn_print_orden.Enabled = True
                    txtfecha.Enabled = False
                    txtObservaciones.Enabled = False
                    CBTipoOrdenes.Enabled = False

                    txtnunOrden.Text = vf_proceso.ToString
                    btn_generara_Orden.Enabled = False

                    MsgBox("MENSAJE: Procesado Exitosamente")
                End If
            End If

        Catch ex As TimeoutException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the destination location combo to the client's locations, showing the Localización
    ''' column and keeping codigo as SelectedValue; the user's own location code is later matched
    ''' against that value. Each location combo fetches its own table with a separate service call.
    ''' Because they don't share a DataSource, the two selections move independently.
    ''' </summary>
    Private Sub CargarComboUbicacionesDes()
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objClient = FentabexToolsServiceClientInstance.Instancia
            Dim dtSet As New DataSet
            dtSet = objClient.SelectUbicacionesClienteWS(VariablesLocales.id_cliente_ws)
            CBLocalizacionDestino.DataSource = dtSet.Tables(0)
            CBLocalizacionDestino.DisplayMember = "Localización"
            CBLocalizacionDestino.ValueMember = "codigo"
        Catch ex As TimeoutException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Origin counterpart of CargarComboUbicacionesDes. It fetches its own table rather than
    ''' reusing the destination one, which keeps the two combos from sharing a selection.
    ''' </summary>
    Private Sub CargarComboUbicacionesOrg()
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objClient = FentabexToolsServiceClientInstance.Instancia
            Dim dtSet As New DataSet
            dtSet = objClient.SelectUbicacionesClienteWS(VariablesLocales.id_cliente_ws)
            CBLocalizacionOrigen.DataSource = dtSet.Tables(0)
            CBLocalizacionOrigen.DisplayMember = "Localización"
            CBLocalizacionOrigen.ValueMember = "codigo"
        Catch ex As TimeoutException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Sets up the layout from the fields callers set before showing the form. Both location combos
    ''' are filled first because the later branches assign their SelectedValue. Three layouts
    ''' follow: view-only locks all editing; a new order enables only the header inputs and
    ''' preselects the user's location and name on both sides; edit mode (frmEditar) locks the
    ''' header and enables line entry, removal and printing.
    ''' </summary>
    Private Sub frmInventarioOrdenSalida_Load(sender As Object, e As EventArgs) Handles Me.Load
        If (TipoAjuste = "E") Then
            Me.Text = "Inventario Orden Entrada"
        Else
            Me.Text = "Inventario Orden Salida"
        End If
        lbl_user_actual.Text = "Conectado: " & VariablesLocales.Usuario & "-" & VariablesLocales.NombreUsuario
        lbl_ubicacion_actual.Text = "Actual: " & VariablesLocales.UsuarioUbicacion
        CargarComboUbicacionesDes()
        CargarComboUbicacionesOrg()
        ' View-only mode: indAnular starts at "0", the active checkbox is hidden, and the inputs,
        ' action buttons and both groups are disabled.
        If SoloVer = "SI" Then
            indAnular = "0"
            CkbIndActivo.Visible = False
            txtcodigoPro.Enabled = False
            txtcantidad.Enabled = False
            btnSubirExcel.Enabled = False
            btn_buscar.Enabled = False
            btn_añadirProducto.Enabled = False
            txtfecha.Enabled = False
            txtObservaciones.Enabled = False
            CBTipoOrdenes.Enabled = False
            btn_generara_Orden.Enabled = False
            GBOXEncargado.Enabled = False
            GBOXLocaliza.Enabled = False
            btn_quitarPro.Enabled = False
            btn_terminar_directa.Enabled = False

        Else

            ' The type combo is only loaded here for a new order. For an existing order,
            ' cargarDatos loads it with the order's own direction.
            If frmEditar = False Then

                CargarComboTipoAjuste(TipoAjuste)

                indAnular = "0"
                CkbIndActivo.Visible = False

                txtcodigoPro.Enabled = False
                txtcantidad.Enabled = False
                btnSubirExcel.Enabled = False
                btn_buscar.Enabled = False
                btn_añadirProducto.Enabled = False

                ' Setting SelectedValue to the user's location raises the location
                ' SelectedIndexChanged handlers when it matches an item. The label assignments
                ' that follow set the same user text either way.
                CBLocalizacionOrigen.SelectedValue = VariablesLocales.UsuarioUbicacion
                CBLocalizacionDestino.SelectedValue = VariablesLocales.UsuarioUbicacion
                lbl_user_origen.Text = VariablesLocales.Usuario & "-" & VariablesLocales.NombreUsuario
                lbl_usuario_destino.Text = VariablesLocales.Usuario & "-" & VariablesLocales.NombreUsuario
                btn_print_orden.Enabled = False
                btn_quitarPro.Enabled = False
                btn_productos_orginen.Enabled = False
                btn_produ_destino.Enabled = False
                btn_recibir_pendiente_entradas.Enabled = False
            Else
                txtcantidad.Enabled = True
                txtcodigoPro.Enabled = True
                btn_buscar.Enabled = True
                btn_añadirProducto.Enabled = True

                txtfecha.Enabled = False
                txtObservaciones.Enabled = False
                CBTipoOrdenes.Enabled = False
                btn_generara_Orden.Enabled = False
                btn_recibir_pendiente_entradas.Enabled = False

                GBOXEncargado.Enabled = False
                GBOXLocaliza.Enabled = False
                btn_print_orden.Enabled = True
                btn_quitarPro.Enabled = True
                btn_productos_orginen.Enabled = True
                btn_produ_destino.Enabled = True
            End If

        End If


    End Sub

    ''' <summary>
    ''' Enter adds the line and returns focus to the code box, giving a scan-code-then-type-quantity
    ''' loop. Every other key except backspace (8) is filtered: digits pass, a dot passes only if
    ''' none is present yet, and anything else is swallowed. That includes the Enter itself, after
    ''' it has added the line. The key's code is turned into a string and compared with numbers,
    ''' which converts it back to a number for each test.
    ''' </summary>
    Private Sub txtcantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcantidad.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            btn_añadirProducto_Click(sender, e)
            txtcodigoPro.Focus()
        End If
        If (Convert.ToInt16(e.KeyChar).ToString <> 8) Then
            Dim aceptados As Boolean = False

            ' contador counts characters from the dot onward. The Math.Min over
            ' Interlocked.Increment yields the value before the increment. For "1.23", the dot, 2
            ' and 3 yield 0, 1 and 2, so a fourth character is allowed. For "1.234", the 4 yields
            ' 3, so every further key except backspace is rejected. This caps input at three
            ' decimals, wherever the caret is.
            Dim contador As Integer = 0
            'Recorremos todo lo que lleva el TextBox
            For i As Integer = 0 To (txtcantidad.Text.Length - 1)
                'Si sólo have un punto...
                If txtcantidad.Text(i) = "." Then
                    aceptados = True
                End If

                If aceptados = True Then
                    'Aquí controlamos la cantidad de decimales que queremos admitir.
                    If Math.Min(System.Threading.Interlocked.Increment(contador), contador - 1) >= 3 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            If (Convert.ToInt16(e.KeyChar).ToString >= 48) AndAlso (Convert.ToInt16(e.KeyChar).ToString <= 57) Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then 'Aquí controlamos el punto
                'Se perimite que solo se meta 1 punto en el TextBox.
                e.Handled = aceptados
            Else
                e.Handled = True
            End If

        Else
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the product search as a modal dialog with an empty location argument.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        Dim formulario As New frmBusquedaProduOrdenesUbicacion
        formulario.CargarUsuarios(VariablesLocales.id_cliente_ws, "")
        formulario.ShowDialog()
    End Sub

    ''' <summary>
    ''' Prefills the product code and marks the form for edit mode. It must be called before the
    ''' form loads for the Load handler to choose the edit layout.
    ''' </summary>
    Public Sub CargarEditarPRO(txtcodigoPr As String)
        txtcodigoPro.Text = txtcodigoPr.ToString
        frmEditar = True
    End Sub

    ''' <summary>
    ''' Reloads the grid from the service for the client, the current direction TipoAjuste and the
    ''' order number. It then centers the text and applies the alternating row colors held in
    ''' VariablesLocales. It is called after each successful line change, so the grid shows the
    ''' lines as the service holds them.
    ''' </summary>
    Public Sub CargarProductos(id_cliente_ws As Integer, txtnunOrden As Integer)
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objClient = FentabexToolsServiceClientInstance.Instancia
            Dim dtSet As New DataSet
            dtSet = objClient.SelectProductosOrdenesGrid(id_cliente_ws, TipoAjuste, txtnunOrden)
            DGVCate.DataSource = dtSet.Tables(0)

            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ex As TimeoutException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Adds the product line given by the code and quantity boxes. In single mode the line goes to
    ''' txtnunOrden with TipoAjuste. In direct-transfer mode ("D") it is written as an exit line on
    ''' the exit order, then as an entry line on the linked entry order. If the entry fails, the
    ''' exit line is deleted again so the two orders stay in step.
    ''' </summary>
    Private Sub btn_añadirProducto_Click(sender As Object, e As EventArgs) Handles btn_añadirProducto.Click

        If VValida_Entrada_directa = "" Then
            Dim client = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim objClient = FentabexToolsServiceClientInstance.Instancia
                ValidarCamposProductos()
                Dim Respuesta As String
                indAnular = "1"
                If validacion = False Then
                    MsgBox(RspuestaValidacion)
                Else
                    If txtnunOrden.Text = "" Then
                        txtnunOrden.Text = "0"
                    End If
                    If vLocalizacion = "" Then
                        vLocalizacion = VariablesLocales.UsuarioUbicacion
                    End If

                    ' The service answers "EXITO" on success and otherwise returns a message that
                    ' is shown as is. The inputs are cleared only on success, so the user can
                    ' correct them and retry.
                    Respuesta = objClient.ProcesoEntradaSalidaInventarioProductosPV(VariablesLocales.id_cliente_ws, txtnunOrden.Text, txtcodigoPro.Text, vLocalizacion, txtcantidad.Text, TipoAjuste,
                                                                                "", Vusuario_origen, Vusuario_destino, CBLocalizacionOrigen.SelectedValue, CBLocalizacionDestino.SelectedValue,
                                                                                indAnular, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                    If Respuesta.ToString = "EXITO" Then
                        CargarProductos(VariablesLocales.id_cliente_ws, txtnunOrden.Text)
                        txtcantidad.Text = ""
                        txtcodigoPro.Text = ""
                        MsgBox("MENSAJE: Procesado Exitosamente")
                    Else
                        MsgBox("MENSAJE:" & Respuesta.ToString)
                    End If

                End If
            Catch ex As TimeoutException
                ' Manejar excepción
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As FaultException
                ' Manejar excepción
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                ' Manejar excepción
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
            End Try

        ElseIf VValida_Entrada_directa = "D" Then
            Dim client = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim objClient = FentabexToolsServiceClientInstance.Instancia
                Dim objClientX = FentabexToolsServiceClientInstance.Instancia
                Dim objClientY = FentabexToolsServiceClientInstance.Instancia
                ValidarCamposProductos()
                Dim RespuestaSSALIDA As String
                Dim RespuestaENTRADA As String
                Dim RespuestaELIMINAR As String
                indAnular = "1"
                If validacion = False Then
                    MsgBox(RspuestaValidacion)
                Else
                    If txtnunOrden.Text = "" Then
                        txtnunOrden.Text = "0"
                    End If
                    If vLocalizacion = "" Then
                        vLocalizacion = VariablesLocales.UsuarioUbicacion
                    End If
                    ' Exit half of the pair: origin location and a fixed direction "S" on the exit
                    ' order, regardless of TipoAjuste.
                    RespuestaSSALIDA = objClient.ProcesoEntradaSalidaInventarioProductosPV(VariablesLocales.id_cliente_ws, txtnunOrden.Text, txtcodigoPro.Text, CBLocalizacionOrigen.SelectedValue, txtcantidad.Text, "S",
                                                                                "", Vusuario_origen, Vusuario_destino, CBLocalizacionOrigen.SelectedValue, CBLocalizacionDestino.SelectedValue,
                                                                                indAnular, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                    If RespuestaSSALIDA.ToString = "EXITO" Then
                        ' Entry half: the same code and quantity at the destination location with
                        ' direction "E", on the entry order number shown in
                        ' txt_orden_Entrada_directa.
                        RespuestaENTRADA = objClientX.ProcesoEntradaSalidaInventarioProductosPV(VariablesLocales.id_cliente_ws, txt_orden_Entrada_directa.Text, txtcodigoPro.Text, CBLocalizacionDestino.SelectedValue, txtcantidad.Text, "E",
                                                                                "", Vusuario_origen, Vusuario_destino, CBLocalizacionOrigen.SelectedValue, CBLocalizacionDestino.SelectedValue,
                                                                                indAnular, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                        If RespuestaENTRADA.ToString = "EXITO" And RespuestaSSALIDA.ToString = "EXITO" Then
                            CargarProductos(VariablesLocales.id_cliente_ws, txtnunOrden.Text)
                            txtcantidad.Text = ""
                            txtcodigoPro.Text = ""
                            MsgBox("MENSAJE: Procesado Exitosamente")

                        Else
                            'RESTA ERROR
                            RespuestaELIMINAR = objClientY.EliminarLineaOrdenES(VariablesLocales.id_cliente_ws, txtnunOrden.Text, txtcodigoPro.Text, CBLocalizacionOrigen.SelectedValue, txtcantidad.Text, "S", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                            ' The exit line written above has just been deleted again to undo it.
                            ' If that works, the grid is reloaded and the entry side's message is
                            ' shown. If it fails, the deletion message is shown instead.
                            If RespuestaELIMINAR.ToString = "EXITO" Then
                                CargarProductos(VariablesLocales.id_cliente_ws, txtnunOrden.Text)
                                txtcantidad.Text = ""
                                txtcodigoPro.Text = ""
                                MsgBox("MENSAJE UBICACION DESTINO:" & RespuestaENTRADA.ToString)
                            Else

                                MsgBox("MENSAJE:" & RespuestaELIMINAR.ToString)

                            End If


                        End If
                    Else
                        MsgBox("MENSAJE UBICACION ORIGEN:" & RespuestaSSALIDA.ToString)
                    End If

                End If
            Catch ex As TimeoutException
                ' Manejar excepción
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As FaultException
                ' Manejar excepción
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                ' Manejar excepción
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Removes the product line matching the code and quantity. Single mode deletes from
    ''' txtnunOrden with TipoAjuste. Direct-transfer mode deletes the exit line from the exit order
    ''' first, then the entry line from the linked entry order. If the second delete fails, the exit
    ''' line is written back and the entry side's message is shown.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        If VValida_Entrada_directa = "" Then
            Dim client = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim objClient = FentabexToolsServiceClientInstance.Instancia
                ValidarCamposProductos()
                indAnular = "1"
                Dim Respuesta As String
                If validacion = False Then
                    MsgBox(RspuestaValidacion)
                Else
                    If txtnunOrden.Text = "" Then
                        txtnunOrden.Text = "0"
                    End If
                    If vLocalizacion = "" Then
                        vLocalizacion = VariablesLocales.UsuarioUbicacion
                    End If
                    ' Deletion is keyed by order, code, location, quantity and direction, so the
                    ' code and quantity boxes must match the stored line. Clicking a grid row
                    ' fills them from columns 1 and 6.
                    Respuesta = objClient.EliminarLineaOrdenES(VariablesLocales.id_cliente_ws, txtnunOrden.Text, txtcodigoPro.Text, vLocalizacion, txtcantidad.Text, TipoAjuste, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                    If Respuesta.ToString = "EXITO" Then
                        CargarProductos(VariablesLocales.id_cliente_ws, txtnunOrden.Text)
                        txtcantidad.Text = ""
                        txtcodigoPro.Text = ""
                        MsgBox("MENSAJE: Procesado Exitosamente")
                    Else
                        MsgBox("MENSAJE:" & Respuesta.ToString)
                    End If

                End If
            Catch ex As TimeoutException
                ' Manejar excepción
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As FaultException
                ' Manejar excepción
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                ' Manejar excepción
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
            End Try

        ElseIf VValida_Entrada_directa = "D" Then

            Dim client = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim objClient = FentabexToolsServiceClientInstance.Instancia
                Dim objClientX = FentabexToolsServiceClientInstance.Instancia
                ValidarCamposProductos()
                indAnular = "1"
                Dim RespuestaSSALIDA As String
                Dim RespuestaENTRADA As String
                If validacion = False Then
                    MsgBox(RspuestaValidacion)
                Else
                    If txtnunOrden.Text = "" Then
                        txtnunOrden.Text = "0"
                    End If
                    If vLocalizacion = "" Then
                        vLocalizacion = VariablesLocales.UsuarioUbicacion
                    End If
                    RespuestaSSALIDA = objClient.EliminarLineaOrdenES(VariablesLocales.id_cliente_ws, txtnunOrden.Text, txtcodigoPro.Text, CBLocalizacionOrigen.SelectedValue, txtcantidad.Text, "S", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                    If RespuestaSSALIDA.ToString = "EXITO" Then
                        RespuestaENTRADA = objClientX.EliminarLineaOrdenES(VariablesLocales.id_cliente_ws, txt_orden_Entrada_directa.Text, txtcodigoPro.Text, CBLocalizacionDestino.SelectedValue, txtcantidad.Text, "E", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                        If RespuestaENTRADA.ToString = "EXITO" Then
                            CargarProductos(VariablesLocales.id_cliente_ws, txtnunOrden.Text)
                            txtcantidad.Text = ""
                            txtcodigoPro.Text = ""
                            MsgBox("MENSAJE: Procesado Exitosamente")
                        Else
                            ' Writes the exit line back, since it was already deleted while its
                            ' entry line remains.
                            objClient.ProcesoEntradaSalidaInventarioProductosPV(VariablesLocales.id_cliente_ws, txtnunOrden.Text, txtcodigoPro.Text, CBLocalizacionOrigen.SelectedValue, txtcantidad.Text, "S",
                                                                                "", Vusuario_origen, Vusuario_destino, CBLocalizacionOrigen.SelectedValue, CBLocalizacionDestino.SelectedValue,
                                                                                indAnular, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                            MsgBox("MENSAJE:" & RespuestaENTRADA.ToString)
                        End If


                    Else
                        MsgBox("MENSAJE:" & RespuestaSSALIDA.ToString)
                    End If

                End If
            Catch ex As TimeoutException
                ' Manejar excepción
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex As FaultException
                ' Manejar excepción
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex As CommunicationException
                ' Manejar excepción
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Prints the current order through the service and Utils.PrintOrdenesES, and needs at least
    ''' one grid row. The Enabled test covers the F3 shortcut, which calls this handler directly.
    ''' The second argument is True only when the form is view-only.
    ''' </summary>
    Private Sub btn_print_orden_Click(sender As Object, e As EventArgs) Handles btn_print_orden.Click
        If btn_print_orden.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If
        If DGVCate.RowCount <> 0 Then
            If SoloVer = "SI" Then
                Utils.PrintOrdenesES(FentabexToolsServiceClientInstance.Instancia.ProcesoImprimirOrdenesES(VariablesLocales.id_cliente_ws, txtnunOrden.Text, TipoAjuste, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria), True)

            Else
                Utils.PrintOrdenesES(FentabexToolsServiceClientInstance.Instancia.ProcesoImprimirOrdenesES(VariablesLocales.id_cliente_ws, txtnunOrden.Text, TipoAjuste, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria), False)

            End If
        Else
            MsgBox("MENSAJE: Para Imprimir una orden es necesario incluir minimo un producto")
        End If


    End Sub

    ''' <summary>
    ''' Picks the origin responsible user from active users filtered by the origin location. The
    ''' dialog's valorID and valor are read once it closes, however it was closed. valorID goes to
    ''' Vusuario_origen, which the service calls send; the label only displays it.
    ''' </summary>
    Private Sub btn_buscar_usu_origen_Click(sender As Object, e As EventArgs) Handles btn_buscar_usu_origen.Click
        Dim formulario As New frmBusquedaUsuariosActivos
        formulario.CargarUsuarios(VariablesLocales.id_cliente_ws, CBLocalizacionOrigen.SelectedValue)
        formulario.ShowDialog()

        lbl_user_origen.Text = formulario.valorID & "-" & formulario.valor
        Vusuario_origen = formulario.valorID

    End Sub

    ''' <summary>
    ''' Destination counterpart: filtered by the destination location, it sets Vusuario_destino and
    ''' its label.
    ''' </summary>
    Private Sub btn_buscar_usuario_destino_Click(sender As Object, e As EventArgs) Handles btn_buscar_usuario_destino.Click
        Dim formulario As New frmBusquedaUsuariosActivos
        formulario.CargarUsuarios(VariablesLocales.id_cliente_ws, CBLocalizacionDestino.SelectedValue)
        formulario.ShowDialog()

        lbl_usuario_destino.Text = formulario.valorID & "-" & formulario.valor
        Vusuario_destino = formulario.valorID
    End Sub

    ''' <summary>
    ''' Keeps the origin label in step with the location. It shows the logged-in user when the
    ''' location is the user's own, otherwise "-", which ValidarCampos rejects until a user is
    ''' picked. Vusuario_origen itself is not changed here.
    ''' </summary>
    Private Sub CBLocalizacionOrigen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBLocalizacionOrigen.SelectedIndexChanged
        If CBLocalizacionOrigen.SelectedValue.ToString = VariablesLocales.UsuarioUbicacion Then
            lbl_user_origen.Text = VariablesLocales.Usuario & "-" & VariablesLocales.NombreUsuario
        Else
            lbl_user_origen.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the destination side: any location other than the user's own writes "-" for
    ''' ValidarCampos to reject.
    ''' </summary>
    Private Sub CBLocalizacionDestino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBLocalizacionDestino.SelectedIndexChanged
        If CBLocalizacionDestino.SelectedValue.ToString = VariablesLocales.UsuarioUbicacion Then
            lbl_usuario_destino.Text = VariablesLocales.Usuario & "-" & VariablesLocales.NombreUsuario
        Else
            lbl_usuario_destino.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Enables the actions that fit the chosen type. For entries, type "11" only allows receiving
    ''' pending entries, and other types allow generating the order. For exits, type "6" opens the
    ''' location and responsible groups and the direct and pending finish buttons instead of
    ''' Generate. Any other exit type resets both sides to the logged-in user and location, locks
    ''' the groups and allows Generate. btn_terminar_directa sends "11" and "06" for its entry and
    ''' exit headers.
    ''' </summary>
    Private Sub CBTipoOrdenes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBTipoOrdenes.SelectedIndexChanged
        If TipoAjuste = "E" Then
            If CBTipoOrdenes.SelectedValue.ToString = "11" Then
                GBOXEncargado.Enabled = False
                GBOXLocaliza.Enabled = False
                btn_generara_Orden.Enabled = False

                btn_terminar_directa.Enabled = False
                btn_terminar_penndiente.Enabled = False
                btn_recibir_pendiente_entradas.Enabled = True
            Else
                GBOXEncargado.Enabled = False
                GBOXLocaliza.Enabled = False
                btn_generara_Orden.Enabled = True

                btn_terminar_directa.Enabled = False
                btn_terminar_penndiente.Enabled = False
                btn_recibir_pendiente_entradas.Enabled = False
            End If

        Else
            If CBTipoOrdenes.SelectedValue.ToString = "6" Then
                GBOXEncargado.Enabled = True
                GBOXLocaliza.Enabled = True
                btn_generara_Orden.Enabled = False

                btn_terminar_directa.Enabled = True
                btn_terminar_penndiente.Enabled = True
            Else


                Vusuario_origen = VariablesLocales.Usuario
                Vusuario_destino = VariablesLocales.Usuario
                CBLocalizacionOrigen.SelectedValue = VariablesLocales.UsuarioUbicacion
                CBLocalizacionDestino.SelectedValue = VariablesLocales.UsuarioUbicacion
                lbl_user_origen.Text = VariablesLocales.Usuario & "-" & VariablesLocales.NombreUsuario
                lbl_usuario_destino.Text = VariablesLocales.Usuario & "-" & VariablesLocales.NombreUsuario
                GBOXEncargado.Enabled = False
                GBOXLocaliza.Enabled = False
                btn_generara_Orden.Enabled = True

                btn_terminar_directa.Enabled = False
                btn_terminar_penndiente.Enabled = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Picks a product from the origin location and moves the cursor to the code box. The Enabled
    ''' test covers the F2 shortcut.
    ''' </summary>
    Private Sub btn_productos_orginen_Click(sender As Object, e As EventArgs) Handles btn_productos_orginen.Click
        If btn_productos_orginen.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If

        Dim formulario As New frmBusquedaProduOrdenesUbicacion
        formulario.CargarUsuarios(VariablesLocales.id_cliente_ws, CBLocalizacionOrigen.SelectedValue)
        formulario.ShowDialog()
        txtcodigoPro.Text = formulario.valor
        txtcodigoPro.Select()
    End Sub

    ''' <summary>
    ''' Shows the product search filtered by the destination location as a modal dialog.
    ''' </summary>
    Private Sub btn_produ_destino_Click(sender As Object, e As EventArgs) Handles btn_produ_destino.Click
        Dim formulario As New frmBusquedaProduOrdenesUbicacion
        formulario.CargarUsuarios(VariablesLocales.id_cliente_ws, CBLocalizacionDestino.SelectedValue)
        formulario.ShowDialog()
    End Sub

    ''' <summary>
    ''' Enter in the code box jumps to quantity, where a second Enter adds the line.
    ''' </summary>
    Private Sub txtcodigoPro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodigoPro.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            txtcantidad.Select()
        End If
    End Sub

    ''' <summary>
    ''' Fills the line inputs from the current row, so removing a line can start with a click.
    ''' Column 1 gives the product code and column 6 the quantity. These positions depend on the
    ''' column order of the table that SelectProductosOrdenesGrid returns.
    ''' </summary>
    Private Sub DGVCate_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellContentClick
        Dim selectedRowIndex As Integer = DGVCate.CurrentCell.RowIndex
        Dim selectedRow As DataGridViewRow = DGVCate.Rows(selectedRowIndex)

        txtcodigoPro.Text = selectedRow.Cells(1).Value
        txtcantidad.Text = selectedRow.Cells(6).Value


    End Sub

    ''' <summary>
    ''' Keyboard shortcuts: F1 generates, F2 searches origin products, F3 prints, F4 prints both
    ''' direct-transfer orders and Alt+P reads the scale. They call the click handlers directly,
    ''' which is why most of those handlers first test their own button's Enabled state.
    ''' </summary>
    Private Sub frmInventarioOrdenSalida_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_generara_Orden_Click(sender, e)
            Case Keys.F2
                btn_productos_orginen_Click(sender, e)
            Case Keys.F3
                btn_print_orden_Click(sender, e)
            Case Keys.F4
                Btn_print_ordenes_es_Click(sender, e)

        End Select

        If (e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Alt) Then
            btn_traerpeso_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Creates a direct transfer. An entry header (type "11", direction "E") is created first, so
    ''' its number can be passed into the exit header (type "06", direction "S") as the link. On a
    ''' positive exit number the form shows both numbers and switches VValida_Entrada_directa to
    ''' "D", so add and remove work on both orders. It also unlocks line entry and locks the header,
    ''' both groups and the finish buttons.
    ''' </summary>
    Private Sub btn_terminar_directa_Click(sender As Object, e As EventArgs) Handles btn_terminar_directa.Click
        If btn_terminar_directa.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim objClient = FentabexToolsServiceClientInstance.Instancia
            ValidarCampos()
            Dim vf_proceso As Integer
            Dim vf_proceso_entrada As Integer


            If validacion = False Then
                MsgBox(RspuestaValidacion)
            Else
                If txtnunOrden.Text = "" Then
                    txtnunOrden.Text = "0"
                End If
                ' Both numbers default to "0" when empty, as in the single-order header call.
                If txt_orden_Entrada_directa.Text = "" Then
                    txt_orden_Entrada_directa.Text = "0"
                End If

                vf_proceso_entrada = objClient.ProcesoEntradaSalidaInventarioPV(VariablesLocales.id_cliente_ws, txt_orden_Entrada_directa.Text, txtfecha.Text, "E", "11",
                                                                      "", Vusuario_origen, Vusuario_destino, CBLocalizacionOrigen.SelectedValue, CBLocalizacionDestino.SelectedValue,
                                                                      0, "Entrada Directa " & txtObservaciones.Text, indAnular, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                ' A negative entry result stops before the exit header is created, so no exit
                ' order is made without its entry order.
                If vf_proceso_entrada < 0 Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                    Exit Sub
                End If

                ' vf_proceso_entrada fills the argument that is 0 in btn_generara_Orden_Click,
                ' tying the exit order to the entry order. The notes get prefixes that tell the
                ' two apart.
                vf_proceso = objClient.ProcesoEntradaSalidaInventarioPV(VariablesLocales.id_cliente_ws, txtnunOrden.Text, txtfecha.Text, "S", "06",
                                                                      "", Vusuario_origen, Vusuario_destino, CBLocalizacionOrigen.SelectedValue, CBLocalizacionDestino.SelectedValue,
                                                                      vf_proceso_entrada, "Salida Directa " & txtObservaciones.Text, indAnular, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                If vf_proceso < 0 Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                ElseIf vf_proceso = 0 Then
                    MsgBox("MENSAJE: Procesado Exitosamente")
                Else
                    txtcantidad.Enabled = True
                    txtcodigoPro.Enabled = True
                    btn_buscar.Enabled = True
                    btn_añadirProducto.Enabled = True
                    btn_quitarPro.Enabled = True
                    btn_productos_orginen.Enabled = True
                    btn_produ_destino.Enabled = True
                    btn_print_orden.Enabled = True
                    txtfecha.Enabled = False
                    txtObservaciones.Enabled = False
                    CBTipoOrdenes.Enabled = False

                    txtnunOrden.Text = vf_proceso.ToString
                    btn_generara_Orden.Enabled = False

                    lbl_orden_entrada_directa.Visible = True
                    txt_orden_Entrada_directa.Visible = True
                    ' The entry number is kept in txt_orden_Entrada_directa. The add, remove and
                    ' combined print handlers read it from there.
                    txt_orden_Entrada_directa.Text = vf_proceso_entrada
                    Btn_print_ordenes_es.Visible = True
                    VValida_Entrada_directa = "D"
                    GBOXEncargado.Enabled = False
                    GBOXLocaliza.Enabled = False

                    btn_terminar_penndiente.Enabled = False
                    btn_terminar_directa.Enabled = False
                    MsgBox("MENSAJE: Procesado Exitosamente")
                End If
            End If
        Catch ex As TimeoutException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            ' Manejar excepción
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the products screen as a modal dialog.
    ''' </summary>
    Private Sub BTN_new_producto_Click(sender As Object, e As EventArgs) Handles BTN_new_producto.Click
        Dim formulario As New frmVerProductosES
        formulario.ShowDialog()
    End Sub

    ''' <summary>
    ''' Prints the exit order (txtnunOrden, "S") and then the linked entry order
    ''' (txt_orden_Entrada_directa, "E"). This button becomes visible after a direct transfer and is
    ''' also reachable with F4. At least one grid row is required, the same rule as single printing.
    ''' </summary>
    Private Sub Btn_print_ordenes_es_Click(sender As Object, e As EventArgs) Handles Btn_print_ordenes_es.Click
        If Btn_print_ordenes_es.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If
        If DGVCate.RowCount <> 0 Then
            Dim client = FentabexToolsServiceClientInstance.Instancia

            Utils.PrintOrdenesES(client.ProcesoImprimirOrdenesES(VariablesLocales.id_cliente_ws, txtnunOrden.Text, "S", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria), False)
            Utils.PrintOrdenesES(client.ProcesoImprimirOrdenesES(VariablesLocales.id_cliente_ws, txt_orden_Entrada_directa.Text, "E", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria), False)
        Else
            MsgBox("MENSAJE: Para Imprimir una orden es necesario incluir minimo un producto")
        End If
    End Sub

    ''' <summary>
    ''' Reads a weight from the scale on serial port COM3 through Utils.TraerPesoRomana and puts it
    ''' in the quantity box. The string "ERROR" means the reading was unstable, and the box is left
    ''' unchanged. Also reachable with Alt+P.
    ''' </summary>
    Private Sub btn_traerpeso_Click(sender As Object, e As EventArgs) Handles btn_traerpeso.Click
        Dim RespPeso As String = Utils.TraerPesoRomana("COM3")
        If RespPeso = "ERROR" Then
            MsgBox("ERROR: Peso insteable, vuelva a intentarlo.")
            Exit Sub
        Else
            txtcantidad.Text = RespPeso
        End If

    End Sub
End Class
