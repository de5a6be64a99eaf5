' Manages the touch-panel settings: product or category buttons, the web touch-panel view mode,
' secondary printers, table options and the service-tax product. On load, a series of Cargar*
' methods fill the grids and combo boxes, each calling the service client returned by Instancia.
' Each save handler follows the same path: validate the inputs into the form-level flag and
' message fields, call the service, then reload the affected grid. Clicking a row in the buttons
' grid copies that row back into the editing controls, so the add and delete buttons act on
' whatever was last selected or searched. Most service calls catch timeout, fault and
' communication errors; in those cases they show a message, hide the form and abort the client.
Imports System.ServiceModel
Imports System.Text

''' <summary>
''' Settings form for touch-invoice buttons, panel options, secondary printers and the service-tax
''' product. Every read and save goes through FentabexToolsServiceClientInstance.Instancia.
''' </summary>
Public Class frmParametrosProductos

    Dim vFrmEditar As Boolean = False
    ''' <summary>
    ''' Set by ValidarCampos and read straight after it by the add and delete handlers;
    ''' ValidarCampos must run first so the flag reflects the current inputs.
    ''' </summary>
    Dim vValidacion As Boolean = True
    ''' <summary>
    ''' Same role as vValidacion, but for the service-tax product section, filled by
    ''' ValidarCamposIMP.
    ''' </summary>
    Dim vValidacionIMP As Boolean = True
    ''' <summary>
    ''' Built fresh on each ValidarCampos call, so messages from a previous attempt never carry
    ''' over.
    ''' </summary>
    Dim vRespuestaValidacion As StringBuilder
    Dim vRespuestaValidacionIMP As StringBuilder
    Dim validacionTelefono As Boolean = True
    Dim RspuestaValidacionTelefono As String = ""
    Dim validacionDirecciones As Boolean = True
    Dim RspuestaValidacionDirecciones As String = ""
    ''' <summary>
    ''' Hex colour sent with the button. It is set by the colour picker or by a grid row click, and
    ''' reset to white after a successful add or delete.
    ''' </summary>
    Dim vHexColor1 As String = String.Empty
    Dim vHexColor2 As String = String.Empty
    Dim vRutaCertificado As String = String.Empty
    Dim vRespuestaValidacionTipoCambio As StringBuilder
    Dim vRespuestaValidacionHacienda As StringBuilder

    ''' <summary>
    ''' Limits the product code box to digits, one decimal point and at most two digits after the
    ''' point. Backspace is checked first, so deletion is always allowed, even when the text is
    ''' already at its limit.
    ''' </summary>
    Private Sub txtcodpro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcodpro.KeyPress
        ' The char code is turned into a string and then compared with a number, so VB compares
        ' the two as numbers here; this line tests for backspace, code 8.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then ' permite borrar
            e.Handled = False
            Exit Sub
        End If
        Dim intCounter As Int32
        Dim blnPoint As Boolean = False
        Dim intTotal As Integer = 0

        ' Counts the characters from the first "." to the end of the current text. The count does
        ' not depend on where the caret is.
        For intCounter = 0 To txtcodpro.Text.Length - 1
            If txtcodpro.Text(intCounter) = "." Then
                blnPoint = True
            End If
            If blnPoint Then
                ' Increment returns the new count n and intTotal - 1 is then n - 1, so the test is
                ' n >= 3. For "12.34", the '.', '3' and '4' give n = 3, so any further key is
                ' rejected.
                If Math.Min(System.Threading.Interlocked.Increment(intTotal), intTotal - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        ' Codes 48 to 57 are the digits '0' to '9'.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        ' Code 46 is '.'. It is accepted only when the text has no point yet. Every other key is
        ' swallowed.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = blnPoint

        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same digit and two-decimal filter as txtcodpro_KeyPress, applied to the button id box.
    ''' </summary>
    Private Sub txt_id_boton_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_id_boton.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then ' permite borrar
            e.Handled = False
            Exit Sub
        End If
        Dim intCounter As Int32
        Dim blnPoint As Boolean = False
        Dim intTotal As Integer = 0

        For intCounter = 0 To txt_id_boton.Text.Length - 1
            If txt_id_boton.Text(intCounter) = "." Then
                blnPoint = True
            End If
            If blnPoint Then
                If Math.Min(System.Threading.Interlocked.Increment(intTotal), intTotal - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = blnPoint

        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The loaders run in sequence inside one Try. A non-service exception raised by any of them,
    ''' such as one from CargarPanelTactilWeb, which has no handler of its own, stops the rest and
    ''' ends up in the Catch below.
    ''' </summary>
    Private Sub frmParametrosProductos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim ds As DataSet = New DataSet
            ds = clienteWs.ObtenerDatosEmpresa(id_cliente_ws)
            CargarImpresoras()
            CargarUbicaciones()
            CargarUbicaciones2()
            Cargarconsecutivos(id_cliente_ws)
            ' Uses whatever txtcodprod holds when the form loads as the product code filter for
            ' the service-tax grid.
            CargarProduServicioImp(id_cliente_ws, txtcodprod.Text)
            CargarMesasPV(id_cliente_ws)
            CargarPanelTactilWeb()
            ' Requires cb_tipo_print to already hold at least one item. The add handler and the
            ' grid click also rely on this combo holding print-type strings.
            Me.cb_tipo_print.SelectedIndex = 0

        Catch ex As Exception
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema: " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the company settings table and checks the box that matches the stored
    ''' ModoVistaPanelTactilWeb value. If the value is missing or unrecognised, all three boxes stay
    ''' unchecked.
    ''' </summary>
    Private Sub CargarPanelTactilWeb()
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim dtDatosEmpresa As New DataTable
        dtDatosEmpresa = clienteWs.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)

        ' Each settings row is an atributo/valor pair. Only the first matching row is used below.
        Dim parametroModoVistaPanelTactilWeb = From detalle In dtDatosEmpresa
                                               Where detalle.Field(Of String)("atributo") = "ModoVistaPanelTactilWeb"
                                               Select detalle

        ' Checking a box here fires its CheckedChanged handler, which unchecks the other two, so
        ' at most one box ends up checked.
        If Not parametroModoVistaPanelTactilWeb.Count = 0 Then
            If parametroModoVistaPanelTactilWeb.ElementAt(0)("valor").ToString() = "Extendida" Then
                chkPanelTactilWebVersionExtendida.Checked = True
            ElseIf parametroModoVistaPanelTactilWeb.ElementAt(0)("valor").ToString() = "ReducidaSinPago" Then
                chkPanelTactilWebVersionReducidaSinPago.Checked = True
            ElseIf parametroModoVistaPanelTactilWeb.ElementAt(0)("valor").ToString() = "ReducidaConPago" Then
                chkPanelTactilWebVersionReducidaConPago.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the client's printer list to DGVImpresoras. The edit menu later reads the columns of
    ''' that grid by position, 0 through 5.
    ''' </summary>
    Private Sub CargarImpresoras()
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim clienteServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet

            ' The two empty strings are passed as they stand; the full list comes back in table 0.
            ds = clienteServicio.SelectImpresorasCliente(id_cliente_ws, "", "")

            Me.DGVImpresoras.DataSource = ds.Tables(0)

        Catch ex As System.TimeoutException
            ' FaultException derives from CommunicationException, so its Catch must stay above the
            ' CommunicationException Catch, or it would never be reached. Exceptions of any other
            ' type are not caught here and go to the caller.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort() ' Abort the channgel to free resources.
        End Try

    End Sub

    ''' <summary>
    ''' Checks the inputs for the touch button. It resets vValidacion and vRespuestaValidacion, then
    ''' appends one line per failed check, so several problems are reported together.
    ''' </summary>
    Private Sub ValidarCampos()

        vValidacion = True
        vRespuestaValidacion = New StringBuilder
        vRespuestaValidacion.AppendLine("Se identificaron los siguientes inconvenientes:")
        vRespuestaValidacion.AppendLine()

        ' Trim wraps the Boolean comparison, so the location check fails when the selected value
        ' is "-" or there is no selected value. "-" is also the value the form sets after a reset
        ' or an empty search result.
        If Trim(CBBodegas.SelectedValue = "-") Or CBBodegas.SelectedValue = Nothing Then
            vValidacion = False
            vRespuestaValidacion.AppendLine("Debes elejir una Localización")
        End If

        ' Only an exactly empty code fails this check, because the comparison is made before Trim
        ' is applied.
        If Trim(txtcodpro.Text = "") Then
            vValidacion = False
            vRespuestaValidacion.AppendLine("Debe escoger un producto en 'Buscar' ")
        End If

        If Trim(txttexboton.Text = "") Then
            vValidacion = False
            vRespuestaValidacion.AppendLine("Debe indicar el Texto que mostrara el botón")
        End If


    End Sub

    ''' <summary>
    ''' Checks the inputs for the service-tax product and reports the problems in vValidacionIMP and
    ''' vRespuestaValidacionIMP.
    ''' </summary>
    Private Sub ValidarCamposIMP()

        vValidacionIMP = True
        vRespuestaValidacionIMP = New StringBuilder
        vRespuestaValidacionIMP.AppendLine("Se identificaron los siguientes inconvenientes:")
        vRespuestaValidacionIMP.AppendLine()

        ' The location check fails when the placeholder "Seleccionar..." is selected.
        If Trim(CBLOCALIZA.SelectedValue = "Seleccionar...") Then
            vValidacionIMP = False
            vRespuestaValidacionIMP.AppendLine("Debes elejir una Localización")
        End If

        If Trim(txtcodprod.Text = "") Then
            vValidacionIMP = False
            vRespuestaValidacionIMP.AppendLine("Debe escoger un producto en 'Buscar' ")
        End If

    End Sub




    Private Sub btnproceConsecutivos_Click(sender As Object, e As EventArgs)
        Try

            If MessageBox.Show("¿ Desea Cambiar el consecutivo? , ¿ Es consiente del cambio a realizar?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes _
                Then

                Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema: " + ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' The parameter shadows the form-wide id_cliente_ws. Loads the configured touch buttons into
    ''' DGVConsecutivos, whose column order (id, code, location, text, hex colour, category flag,
    ''' print type) DGVConsecutivos_CellClick depends on.
    ''' </summary>
    Public Sub Cargarconsecutivos(id_cliente_ws As Integer)
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim clienteServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet

            ds = clienteServicio.Selectproductosconfigurados(id_cliente_ws)

            Me.DGVConsecutivos.DataSource = ds.Tables(0)
            Me.DGVConsecutivos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVConsecutivos.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' colorDGPRI and colorDGSEG alternate as the row background colours.
            Me.DGVConsecutivos.RowsDefaultCellStyle.BackColor = colorDGPRI
            Me.DGVConsecutivos.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Fills CBBodegas, the location picker for touch buttons, using the Localización column as
    ''' both display text and value, so SelectedValue is the location name itself.
    ''' </summary>
    Public Sub CargarUbicaciones()
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim clienteServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet

            ds = clienteServicio.SelectUbicacionesClienteWS(id_cliente_ws)
            ' CBBodegas and CBLOCALIZA are each bound to their own fetched table. If both were
            ' bound to one DataTable, they would share a binding position, and choosing a location
            ' in one would move the other.
            CBBodegas.DataSource = ds.Tables(0)
            CBBodegas.DisplayMember = "Localización"
            CBBodegas.ValueMember = "Localización"
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same location list as CargarUbicaciones, bound to CBLOCALIZA for the service-tax product
    ''' section.
    ''' </summary>
    Public Sub CargarUbicaciones2()
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim clienteServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet

            ds = clienteServicio.SelectUbicacionesClienteWS(id_cliente_ws)
            Me.CBLOCALIZA.DataSource = ds.Tables(0)
            CBLOCALIZA.DisplayMember = "Localización"
            CBLOCALIZA.ValueMember = "Localización"
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the table-options grid, using the search box text and the user's location as
    ''' filters. It also refreshes the stored table limit.
    ''' </summary>
    Public Sub CargarMesasPV(id_cliente_ws As Integer)
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim clienteServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet
            ' The date window runs from 15 days before today to one day after, with both ends
            ' formatted as dd/MM/yyyy strings.
            ds = clienteServicio.SelectMesaPVFiltro(id_cliente_ws, tbxMesasBuscar.Text.Trim(), VariablesLocales.UsuarioUbicacion, Date.Now.AddDays(-15).ToString("dd/MM/yyyy"), Date.Now.AddDays(1).ToString("dd/MM/yyyy"))
            Me.DGVMesas.DataSource = ds.Tables(0)
            Me.DGVMesas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVMesas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVMesas.RowsDefaultCellStyle.BackColor = colorDGPRI
            Me.DGVMesas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

            ' The limit is stored as a text setting under the key MaximoMesasRestaurant, the same
            ' key btnProcesarConfiguracionMesas_Click saves.
            Dim cantidadMaximaMesas = clienteServicio.SelectFormaEnvioHacienda(id_cliente_ws, "MaximoMesasRestaurant")
            ' An empty stored value leaves the text box unchanged, so whatever the user typed
            ' stays.
            If cantidadMaximaMesas <> "" Then
                tbxMaximoMesasPermitidos.Text = cantidadMaximaMesas
            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Shows the service-tax products that match codPro in DGVServicios. It runs at load and again
    ''' after the service-tax product is saved.
    ''' </summary>
    Public Sub CargarProduServicioImp(id_cliente_ws As Integer, codPro As String)
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim clienteServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet

            ds = clienteServicio.SelectProduServicioImp(id_cliente_ws, codPro)

            Me.DGVServicios.DataSource = ds.Tables(0)
            Me.DGVServicios.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVServicios.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVServicios.RowsDefaultCellStyle.BackColor = colorDGPRI
            Me.DGVServicios.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Opens a modal search for either a category or a product, depending on the checkbox, and
    ''' copies the chosen code and location back into the button editor.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        Dim busquedaEsCategoria As Boolean = chbxEsCategoriaDeProducto.Checked
        Dim frmbusqueda As New Form
        Dim valorLocalizacion As Object

        ' In category mode, the category description also fills the button text. Product mode
        ' leaves the button text as it is.
        If (busquedaEsCategoria) Then
            frmbusqueda = New frmBusquedaCategoriaProducto
            frmbusqueda.ShowDialog()

            Me.txtcodpro.Text = CType(frmbusqueda, frmBusquedaCategoriaProducto).valueCat
            Me.txttexboton.Text = CType(frmbusqueda, frmBusquedaCategoriaProducto).descripcionCat
            valorLocalizacion = CType(frmbusqueda, frmBusquedaCategoriaProducto).valueLocali
        Else
            frmbusqueda = New frmBusquedaProdu

            frmbusqueda.ShowDialog()

            Me.txtcodpro.Text = CType(frmbusqueda, frmBusquedaProdu).valuePro
            valorLocalizacion = CType(frmbusqueda, frmBusquedaProdu).valueLocali
        End If
        ' An empty or missing location from the search selects "-", which ValidarCampos then
        ' rejects until a real location is chosen.
        Me.CBBodegas.SelectedValue = If(String.IsNullOrEmpty(valorLocalizacion), "-", valorLocalizacion)
    End Sub
    ''' <summary>
    ''' Only a confirmed colour is applied; on Cancel, both the box colour and vHexColor1 keep their
    ''' previous values.
    ''' </summary>
    Private Sub txtColor1_Click(sender As Object, e As EventArgs) Handles txtColor1.Click
        If ColorDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            txtColor1.BackColor = Me.ColorDialog1.Color
            ' Builds an HTML hex colour from the RGB parts; for example, R=255, G=128, B=0 gives
            ' "#FF8000". Alpha is dropped.
            vHexColor1 = String.Format("#{0:X2}{1:X2}{2:X2}", ColorDialog1.Color.R, ColorDialog1.Color.G, ColorDialog1.Color.B)
        End If
    End Sub


    ''' <summary>
    ''' Adds or updates a touch button through ProcesoProductosConfiPantaTactil. On success it
    ''' clears the editor and reloads the buttons grid.
    ''' </summary>
    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim clienteServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' Nothing reaches the service unless every check in ValidarCampos passes.
            ValidarCampos()

            If Not vValidacion Then
                MsgBox(vRespuestaValidacion.ToString)
                Exit Sub

            End If

            ' The category flag is sent as "0" for a category and "1" for a product.
            ' DGVConsecutivos_CellClick reads "0" in column 5 back as a category.
            Dim respuesta = clienteServicio.ProcesoProductosConfiPantaTactil(id_cliente_ws, 0, txtcodpro.Text, CBBodegas.SelectedValue, txttexboton.Text, vHexColor1, If(chbxEsCategoriaDeProducto.Checked, "0", "1"), CType(Me.cb_tipo_print.SelectedItem, String), Usuario, ZonaHoraria)
            ' Only the exact reply "EXITO" counts as success; any other reply is shown to the user
            ' as it stands.
            If respuesta.ToString = "EXITO" Then
                txtcodpro.Text = ""
                txt_id_boton.Text = ""
                txttexboton.Text = ""
                Cargarconsecutivos(id_cliente_ws)
                Me.CBBodegas.SelectedValue = "-"
                txtColor1.BackColor = System.Drawing.ColorTranslator.FromHtml("#FFFFFF")
                vHexColor1 = "#FFFFFF"
                Me.cb_tipo_print.SelectedIndex = 0
                MsgBox("MENSAJE: Procesado Exitosamente")

            Else
                MsgBox("MENSAJE:" & respuesta.ToString)
            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Removes the button identified by its code and location. It runs the same ValidarCampos, so
    ''' the button text must also be filled in before a delete goes through.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim clienteServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ValidarCampos()

            If Not vValidacion Then
                MsgBox(vRespuestaValidacion.ToString)
                Exit Sub

            End If

            ' The colour, print type and category flag are not sent; only the code and location
            ' pick the line to delete.
            Dim respuesta = clienteServicio.EliminarLineaConfiProd(id_cliente_ws, txtcodpro.Text, CBBodegas.SelectedValue, Usuario, ZonaHoraria)

            If respuesta.ToString = "EXITO" Then
                txtcodpro.Text = ""
                txt_id_boton.Text = ""
                txttexboton.Text = ""
                Cargarconsecutivos(id_cliente_ws)
                Me.CBBodegas.SelectedValue = "-"
                txtColor1.BackColor = System.Drawing.ColorTranslator.FromHtml("#FFFFFF")
                vHexColor1 = "#FFFFFF"
                MsgBox("MENSAJE: Procesado Exitosamente")

            Else
                MsgBox("MENSAJE:" & respuesta.ToString)
            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Saves the service-tax rate under the settings key ISW. If the box is left empty, it saves 10
    ''' and also shows that value in the box.
    ''' </summary>
    Private Sub Btn_conf_imp_Ser_Click(sender As Object, e As EventArgs) Handles Btn_conf_imp_Ser.Click
        Dim dc = New Dictionary(Of String, String)
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            If txt_valor_imp_Ser.Text = "" Then
                txt_valor_imp_Ser.Text = "10"
            End If
            dc.Add("ISW", txt_valor_imp_Ser.Text)

            ' A False result closes the form after the message, so the other tabs are not left
            ' open after a failed save.
            If Not clienteWs.GuardarDatosConfig(dc, id_cliente_ws, Usuario, ZonaHoraria) Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If
        Catch ex As Exception
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema: " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Creates the service-tax product after validation. It builds the product from the first
    ''' provider, category and unit of measure that the service returns.
    ''' </summary>
    Private Sub btn_agregar_pro_servicio_Click(sender As Object, e As EventArgs) Handles btn_agregar_pro_servicio.Click
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim clienteServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ValidarCamposIMP()

            If Not vValidacionIMP Then
                MsgBox(vRespuestaValidacionIMP.ToString)
                Exit Sub
            End If

            Dim clienteWS2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim prove As DataSet = New DataSet
            Dim respuesta As Boolean

            ' Each of these lookups requires at least one row. On an empty table, Rows(0) throws
            ' an exception that none of the Catch clauses below matches.
            Dim proveedor = clienteWS2.SelectProveedores(id_cliente_ws).Tables(0).Rows(0)("Codigo").ToString
            Dim clienteWS3 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim cat As DataSet = New DataSet
            Dim categoria = clienteWS3.SelectCategorias(id_cliente_ws).Tables(0).Rows(0)("codigo").ToString

            Dim clienteWS4 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim unidadMedidas As DataSet = New DataSet
            Dim uniMedida = clienteServicio.SelectUnidadMedidas(id_cliente_ws).Tables(0).Rows(0)("codigo").ToString


            ' The description and notes are fixed strings, and the location comes from CBLOCALIZA.
            ' A False result is handled on the next line.
            respuesta = clienteServicio.ProcesoProductosPV(id_cliente_ws, txtcodprod.Text, "Impuesto de Servicio 10 %", "01", proveedor, "Servicio", categoria, CBLOCALIZA.SelectedValue, 5, uniMedida, "", "100000", "100", "0", "0", "0", "0", "0", "0", "0", "PRODUCTO PARA IMP DE SERVICIO %", "1", "0", 0, Usuario, ZonaHoraria)

            ' A failed save closes the form. A successful one reloads DGVServicios, filtered by
            ' the same product code.
            If respuesta = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
                Exit Sub
            End If

            CargarProduServicioImp(id_cliente_ws, txtcodprod.Text)
            MsgBox("MENSAJE: Procesado Exitosamente")

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Dispose closes the form and releases its controls.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Dispose()
    End Sub

    ''' <summary>
    ''' Opens the new-option dialog only while the current option count is below the stored limit,
    ''' then reloads the grid once the dialog closes.
    ''' </summary>
    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click
        Try
            ' This guard checks only that the text box is non-empty. The limit actually compared
            ' below is the value stored on the service, not the text box contents.
            If tbxMaximoMesasPermitidos.Text = String.Empty Then
                MsgBox("Debe configurar el número máximo de opciones permitidas antes de crear una nueva")
            Else
                Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

                Dim cantidadMaximaMesas = clienteWs.SelectFormaEnvioHacienda(id_cliente_ws, "MaximoMesasRestaurant")
                ' Counts every option in the same 15-day window used by CargarMesasPV, with an
                ' empty search text and location, so the count ignores the grid's current filters.
                ' For example, with a stored limit of 10 and 10 rows, the dialog is refused.
                Dim mesasActuales = clienteWs.SelectMesaPVFiltro(id_cliente_ws, "", "", Date.Now.AddDays(-15).ToString("dd/MM/yyyy"), Date.Now.AddDays(1).ToString("dd/MM/yyyy")).Tables(0).Rows.Count
                ' If the stored limit is not a number, Convert throws and the Catch shows the
                ' problem to the user.
                If mesasActuales >= Convert.ToInt32(cantidadMaximaMesas) Then
                    MsgBox("El número máximo de opciones para el panel táctil se ha alcanzado.")
                Else
                    Dim frmM As New frmMesasES
                    frmM.Text = "Nueva opción para panel táctil"
                    frmM.ShowDialog()

                    CargarMesasPV(id_cliente_ws)
                End If
            End If
        Catch ex As Exception
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the option editor on the grid's current row, passing columns 0 to 4 by position, and
    ''' then reloads the grid.
    ''' </summary>
    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        If Not DGVMesas.RowCount = 0 Then
            Dim fm As New frmMesasES
            If Not DGVMesas.RowCount = 0 Then
                Dim index As Integer = DGVMesas.CurrentCell.RowIndex
                Dim filaNueva As DataGridViewRow = DGVMesas.Rows(index)
                ' Cells are cast in order to Integer, String, String, String and Boolean. A column
                ' order that differs from CargarEditar's parameters would fail here or pass the
                ' wrong fields.
                fm.CargarEditar(CInt(filaNueva.Cells(0).Value), CStr(filaNueva.Cells(1).Value), CStr(filaNueva.Cells(2).Value), CStr(filaNueva.Cells(3).Value), CBool(filaNueva.Cells(4).Value))
                fm.Text = "Editar opción de panel táctil"
                fm.ShowDialog()

                CargarMesasPV(id_cliente_ws)
            End If

        End If
    End Sub


    ''' <summary>
    ''' Saves the table-option limit under MaximoMesasRestaurant. Both CargarMesasPV and the add
    ''' menu read this key back.
    ''' </summary>
    Private Sub btnProcesarConfiguracionMesas_Click(sender As Object, e As EventArgs) Handles btnProcesarConfiguracionMesas.Click
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim clienteServicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dc = New Dictionary(Of String, String)

            ' Only emptiness is checked. A non-numeric value is saved as typed and fails only when
            ' the add menu converts it.
            If tbxMaximoMesasPermitidos.Text = "" Then
                MsgBox("Debe configurar el número máximo de opciones permitidas")
                Exit Sub
            End If
            dc.Add("MaximoMesasRestaurant", tbxMaximoMesasPermitidos.Text)

            If Not clienteServicio.GuardarDatosConfig(dc, id_cliente_ws, Usuario, ZonaHoraria) Then
                MsgBox("ERROR: Favor comunicarse con el área de Tecnología")
                Me.Close()
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Enter reruns the filtered search.
    ''' </summary>
    Private Sub tbxMesasBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles tbxMesasBuscar.KeyDown
        ' CargarMesasPV reads tbxMesasBuscar.Text itself, so nothing has to be passed along here.
        If e.KeyCode = Keys.Enter Then
            CargarMesasPV(id_cliente_ws)
        End If
    End Sub

    ''' <summary>
    ''' Opens a new, non-modal frmMesasTactil on every click; nothing is reloaded afterwards.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim v = New frmMesasTactil
        v.Show()
    End Sub

    ''' <summary>
    ''' Switching between product and category mode clears the editor, so a code of one kind is
    ''' never saved with the other kind's flag.
    ''' </summary>
    Private Sub chbxEsCategoriaDeProducto_CheckedChanged(sender As Object, e As EventArgs) Handles chbxEsCategoriaDeProducto.CheckedChanged
        Me.txtcodpro.Text = String.Empty
        Me.txttexboton.Text = String.Empty
        Me.CBBodegas.SelectedValue = String.Empty
        Me.txt_id_boton.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Unlike ToolStripMenuItem1, this button does not reload DGVImpresoras after the dialog
    ''' closes.
    ''' </summary>
    Private Sub btnImpresoraCocina_Click(sender As Object, e As EventArgs) Handles btnImpresoraCocina.Click
        Dim GPW As New frmImpresoraSecundaria
        GPW.ShowDialog()


    End Sub

    ''' <summary>
    ''' Opens the printer dialog empty to add a printer, then reloads the printer grid.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Dim GPW As New frmImpresoraSecundaria
        GPW.ShowDialog()
        CargarImpresoras()
    End Sub

    ''' <summary>
    ''' Edits the current printer row, passing grid columns 0 to 5 by position, then reloads the
    ''' grid.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        If Not Me.DGVImpresoras.RowCount = 0 Then
            Dim GPW As New frmImpresoraSecundaria

            If Not Me.DGVImpresoras.RowCount = 0 Then

                Dim index As Integer = DGVImpresoras.CurrentCell.RowIndex
                Dim filaNueva As DataGridViewRow = DGVImpresoras.Rows(index)

                ' Column 4 is cast to Integer and the others to String or Integer, in the order
                ' CargarEditar expects.
                GPW.CargarEditar(CInt(filaNueva.Cells(0).Value), CStr(filaNueva.Cells(1).Value), CStr(filaNueva.Cells(2).Value), CStr(filaNueva.Cells(3).Value), CInt(filaNueva.Cells(4).Value), CStr(filaNueva.Cells(5).Value))
                GPW.Text = "Editar Impresora"
                GPW.ShowDialog()
                CargarImpresoras()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies the clicked button row into the editor so it can be updated or deleted.
    ''' </summary>
    Private Sub DGVConsecutivos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVConsecutivos.CellClick
        If Not DGVConsecutivos.RowCount = 0 Then
            Dim index As Integer = DGVConsecutivos.CurrentCell.RowIndex
            Dim filaNueva As DataGridViewRow = DGVConsecutivos.Rows(index)

            ' This must run before the fields are filled, because changing Checked fires
            ' chbxEsCategoriaDeProducto_CheckedChanged, which clears those fields.
            chbxEsCategoriaDeProducto.Checked = filaNueva.Cells(5).Value = "0"

            txt_id_boton.Text = CStr(filaNueva.Cells(0).Value)
            txt_id_boton.Update()
            txtcodpro.Text = CStr(filaNueva.Cells(1).Value)
            txtcodpro.Update()
            CBBodegas.SelectedValue = filaNueva.Cells(2).Value
            CBBodegas.Update()
            txttexboton.Text = CStr(filaNueva.Cells(3).Value)
            txttexboton.Update()
            ' FromHtml parses the stored hex string; the same string is kept in vHexColor1, so a
            ' save without choosing a new colour keeps it.
            txtColor1.BackColor = System.Drawing.ColorTranslator.FromHtml(CStr(filaNueva.Cells(4).Value))
            vHexColor1 = CStr(filaNueva.Cells(4).Value)
            Me.cb_tipo_print.SelectedItem = filaNueva.Cells(6).Value
            Me.cb_tipo_print.Update()
        End If
    End Sub

    ''' <summary>
    ''' These three handlers keep the view-mode boxes mutually exclusive. Clicking a checked box can
    ''' still leave all three unchecked.
    ''' </summary>
    Private Sub chkPanelTactilWebVersionExtendida_CheckedChanged(sender As Object, e As EventArgs) Handles chkPanelTactilWebVersionExtendida.CheckedChanged
        If chkPanelTactilWebVersionExtendida.Checked Then
            chkPanelTactilWebVersionReducidaConPago.Checked = False
            chkPanelTactilWebVersionReducidaSinPago.Checked = False
        End If
    End Sub

    Private Sub chkPanelTactilWebVersionReducidaSinPago_CheckedChanged(sender As Object, e As EventArgs) Handles chkPanelTactilWebVersionReducidaSinPago.CheckedChanged
        If chkPanelTactilWebVersionReducidaSinPago.Checked Then
            chkPanelTactilWebVersionExtendida.Checked = False
            chkPanelTactilWebVersionReducidaConPago.Checked = False
        End If
    End Sub

    Private Sub chkPanelTactilWebVersionReducidaConPago_CheckedChanged(sender As Object, e As EventArgs) Handles chkPanelTactilWebVersionReducidaConPago.CheckedChanged
        If chkPanelTactilWebVersionReducidaConPago.Checked Then
            chkPanelTactilWebVersionExtendida.Checked = False
            chkPanelTactilWebVersionReducidaSinPago.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the chosen web touch-panel mode under ModoVistaPanelTactilWeb, the key
    ''' CargarPanelTactilWeb reads at load.
    ''' </summary>
    Private Sub btnProcesarPanelTactilWeb_Click(sender As Object, e As EventArgs) Handles btnProcesarPanelTactilWeb.Click
        Dim dc = New Dictionary(Of String, String)
        Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            ' If no box is checked, the key is saved with an empty value. If several were somehow
            ' checked, the last matching If below would win.
            Dim modoVistaPanelTactilWeb = ""
            If chkPanelTactilWebVersionReducidaConPago.Checked Then
                modoVistaPanelTactilWeb = "ReducidaConPago"
            End If
            If chkPanelTactilWebVersionExtendida.Checked Then
                modoVistaPanelTactilWeb = "Extendida"
            End If
            If chkPanelTactilWebVersionReducidaSinPago.Checked Then
                modoVistaPanelTactilWeb = "ReducidaSinPago"
            End If

            dc.Add("ModoVistaPanelTactilWeb", modoVistaPanelTactilWeb)

            ' As with the other settings saves, a False result closes the form.
            If Not clienteWs.GuardarDatosConfig(dc, id_cliente_ws, Usuario, ZonaHoraria) Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If
        Catch ex As Exception
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema: " + ex.Message)
        End Try
    End Sub
End Class
