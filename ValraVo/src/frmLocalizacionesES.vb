' Lets the user create or edit a location and attach economic activities to it through the
' WSwolkPV web service. Other code calls CargarEditar before the form is shown to prefill an
' existing location, and that sets NombreLocalizacion. The Load handler unlocks the activities tab
' only when NombreLocalizacion is set. Saving a new location sets NombreLocalizacion and unlocks
' the tab. Activity edits read the grid row into the inputs, are sent to the service, and then the
' grid is reloaded. Each service call catches timeout, fault and communication errors the same
' way: it shows a message, hides the form and aborts the shared client.
Imports System.Net
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Public Class frmLocalizacionesES

    ''' <summary>
    ''' Key of the current location, passed to every activity call. An empty value means the
    ''' location has not been saved yet, so activities cannot be attached.
    ''' </summary>
    Dim NombreLocalizacion As String = ""

    ''' <summary>
    ''' Leaving through the menu opens a new location list form and hides this one instead of
    ''' closing it.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Dim frmnuevo As New frmLocalizaciones
        frmnuevo.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Saves the location fields through ProcesoLocalizacionPV. A False result shows an error and
    ''' closes the form. A True result records the name and unlocks the activities tab, so
    ''' activities can then be added for a newly created location.
    ''' </summary>
    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click

        Dim wsCliente As WSwolkPV.FentabexToolsServiceClient
        ' The shared client is held in wsCliente so the catch blocks below can abort it after a
        ' failed call.
        wsCliente = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSwolkPV1 = FentabexToolsServiceClientInstance.Instancia
            ' Only the name is validated. A blank or spaces-only name stops here before any
            ' service call.
            If Trim(txtNomCategoria.Text) = "" Then
                MsgBox("El Nombre de la Ubicacion es requerida")
            Else
                ' The logo is sent as the text of lblRutaLogo, which btnSubirLogo_Click or
                ' CargarEditar fills with the stored image location. It stays as it was if no logo
                ' was chosen.
                If Not (WSwolkPV1.ProcesoLocalizacionPV(VariablesLocales.id_cliente_ws, txtNomCategoria.Text, txtObservaciones.Text, CkbIndActivo.CheckState, tbxNombreComercial.Text, lblRutaLogo.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)) Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else
                    MsgBox("MENSAJE: Procesado Exitosamente")
                    ' Without this assignment, btnProcesarActividadCliente_Click would still
                    ' reject activities for the location just created.
                    NombreLocalizacion = txtNomCategoria.Text
                    tabActividades.Enabled = True
                End If
            End If
        Catch timeEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0199 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsCliente.Abort()
        Catch ex As System.ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so this handler must stay above
            ' the next one or it would never be reached.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0199 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsCliente.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0199 : Problema comunicación : commProblem")
            Me.Hide()
            wsCliente.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Resets only the name, observations and active flag. The commercial name, the logo and the
    ''' activity inputs keep their values.
    ''' </summary>
    Private Sub LimpiarCampos()
        txtNomCategoria.Text = ""
        txtObservaciones.Text = ""
        CkbIndActivo.Checked = True
    End Sub

    ''' <summary>
    ''' Prefills the form for an existing location. The name box is locked because the name is the
    ''' key used for later saves and activity lookups. After the fields are filled, the activity
    ''' grid is loaded for that name.
    ''' </summary>
    Sub CargarEditar(codigo As String, Observaciones As String, Activo As String, NombreComercial As String, Logo As String)
        txtNomCategoria.Enabled = False
        txtNomCategoria.Text = codigo.ToString
        NombreLocalizacion = codigo.ToString

        txtObservaciones.Text = Observaciones.ToString
        ' Only the exact text "1" counts as active. For example, "0", "true" or "" all leave the
        ' box unchecked.
        If Activo.ToString() = "1" Then
            CkbIndActivo.Checked = True
        Else
            CkbIndActivo.Checked = False
        End If
        lblRutaLogo.Text = Logo
        tbxNombreComercial.Text = NombreComercial
        ' Cargando Logo de la Empresa
        If Logo <> String.Empty Then
            ' The logo is downloaded synchronously from the stored location, so the form waits
            ' until the image arrives.
            Dim client As New WebClient
            Dim bmpTempHeader As Bitmap = Bitmap.FromStream(New MemoryStream(client.DownloadData(Logo)))
            pbLogoLocalizacion.Image = bmpTempHeader
            lblTextoLogo.Text = "Logo Cargado."
        End If

        CargarActividadesClientes()
    End Sub

    ''' <summary>
    ''' Binds the grid to the first table that SelectActividadesLocalizacion returns for the client
    ''' id and NombreLocalizacion. It then centres the cells and alternates row colours using
    ''' VariablesLocales.
    ''' </summary>
    Private Sub CargarActividadesClientes()

        Dim wsCliente As WSwolkPV.FentabexToolsServiceClient
        wsCliente = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wsFentabexTools = FentabexToolsServiceClientInstance.Instancia
            Dim cliente As DataSet = New DataSet
            cliente = wsFentabexTools.SelectActividadesLocalizacion(VariablesLocales.id_cliente_ws, NombreLocalizacion)
            ' Any other tables in the returned DataSet are ignored.
            DGVActividadesEconomicas.DataSource = cliente.Tables(0)

            DGVActividadesEconomicas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVActividadesEconomicas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVActividadesEconomicas.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVActividadesEconomicas.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch timeEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0199 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsCliente.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0199 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsCliente.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0199 : Problema comunicación : commProblem")
            Me.Hide()
            wsCliente.Abort()

        End Try
    End Sub

    ''' <summary>
    ''' Every close, whether from the menu error paths or the window itself, ends by opening a new
    ''' location list form.
    ''' </summary>
    Private Sub frmLocalizacionesES_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim frmnuevo As New frmLocalizaciones
        frmnuevo.Show()
        Me.Hide()
    End Sub

    'Carga la imagen del logo de la localización
    'muestra la imagen seleccionada en el Picture Box
    Private Sub btnSubirLogo_Click(sender As Object, e As EventArgs) Handles btnSubirLogo.Click

        Dim wsCliente As WSwolkPV.FentabexToolsServiceClient
        wsCliente = FentabexToolsServiceClientInstance.Instancia
        Dim dialog As New OpenFileDialog()
        Dim Ruta As String = String.Empty
        dialog.Filter = "Bitmap Image (.bmp)|*.bmp|Gif Image (.gif)|*.gif|JPEG Image (.jpeg)|*.jpeg|Png Image (.png)|*.png|Tiff Image (.tiff)|*.tiff|Wmf Image (.wmf)|*.wmf"
        ' FilterIndex is 1-based, so 4 preselects the Png entry of the filter list.
        dialog.FilterIndex = 4
        dialog.RestoreDirectory = True


        If dialog.ShowDialog() = DialogResult.OK Then
            ' SaveBlob receives the full path, the bare file name, the extension and the client
            ' id. An empty result means the upload failed; otherwise the result is the stored
            ' image's location.
            Ruta = SaveBlob(dialog.FileName, dialog.SafeFileName, Path.GetExtension(dialog.FileName), VariablesLocales.id_cliente_ws.ToString())
            If (Ruta <> String.Empty) Then
                MsgBox("Imagen cargada satisfactoriamente")
                lblTextoLogo.Text = "Logo Cargado."
                ' Keeping the location in the label is how ProcesarToolStripMenuItem_Click later
                ' sends the logo with the location.
                lblRutaLogo.Text = Ruta
                Dim client As New WebClient
                Dim bmpTempHeader As Bitmap = Bitmap.FromStream(New MemoryStream(client.DownloadData(Ruta)))
                ' The preview is downloaded back from the stored location rather than read from
                ' the local file, which also shows that the upload is reachable.
                pbLogoLocalizacion.Image = bmpTempHeader
            Else
                MsgBox("No se pudo cargar la imagen, intente de nuevo o comunícate con el soporte técnico Fentabex +506 5555 0199")
            End If
        End If

    End Sub

    Private Sub frmLocalizacionesES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The activity combo is filled first, so a later CargarEditar grid row or search result
        ' can select a value in it.
        CargarTiposActividadesEconomicas(CBTipoActividad)
        'Si el formulario es para editar, se habilita la pestaña de actividades
        If NombreLocalizacion = String.Empty Then
            tabActividades.Enabled = False
        Else
            tabActividades.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the row under the current cell into the activity inputs. Column 0 holds the activity
    ''' record id, column 1 the activity type matched against the combo values, and column 3 the
    ''' principal flag. Column 2 is not read.
    ''' </summary>
    Private Sub DGVActividadesEconomicas_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVActividadesEconomicas.CellContentDoubleClick

        ' Guards the CurrentCell lookup below when the grid has no rows.
        If (DGVActividadesEconomicas.RowCount = 0) Then
            Return
        End If
        Dim fila As Integer = DGVActividadesEconomicas.CurrentCell.RowIndex
        Dim row As DataGridViewRow = DGVActividadesEconomicas.Rows(fila)

        tbxIdClienteActividad.Text = CType(row.Cells(0).Value, String)
        CBTipoActividad.SelectedValue = row.Cells(1).Value
        chxActividadPrincipal.Checked = CType(row.Cells(3).Value, Boolean)

    End Sub

    ''' <summary>
    ''' Saves one activity for the current location. A saved location name and a non-zero selected
    ''' activity are required. The company's identification type and number come from the first row
    ''' of ObtenerDatosEmpresa, so that call must return at least one row.
    ''' </summary>
    Private Sub btnProcesarActividadCliente_Click(sender As Object, e As EventArgs) Handles btnProcesarActividadCliente.Click

        Dim idTipoActividad = CBTipoActividad.SelectedValue
        Dim codigoSucursal = NombreLocalizacion

        If codigoSucursal = String.Empty Then
            MsgBox("Debe guardar primeramente la localización y luego cargar las actividades.")
            Exit Sub
        End If

        'Primera validacion si alguna de las lista esta vacia = cero
        If String.IsNullOrEmpty(idTipoActividad) Or idTipoActividad = 0 Then
            MsgBox("Debe seleccionar una actividad")
            Exit Sub
        End If
        '### SE CARGAN LOS DATOS DE CONEXION AL WEB SERVICE ###

        '### SE CARGAN LOS DATOS DE LA EMPRESA ###
        Dim wsCliente As WSwolkPV.FentabexToolsServiceClient
        wsCliente = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wsFentabexTools = FentabexToolsServiceClientInstance.Instancia

            Dim dsDatosEmpresa As DataSet = New DataSet
            Dim DTDatosEmpresa As DataTable
            dsDatosEmpresa = wsCliente.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws)
            DTDatosEmpresa = dsDatosEmpresa.Tables(0)

            Dim IdentificacionApp = DTDatosEmpresa.Rows(0)("id_tipo_identificacion_cliente").ToString()
            Dim IdentificacionClienteApp = DTDatosEmpresa.Rows(0)("identificacion_cliente").ToString()

            If Not (wsFentabexTools.ProcesoClienteActividades(VariablesLocales.id_cliente_ws, IdentificacionApp, IdentificacionClienteApp, tbxIdClienteActividad.Text, idTipoActividad, codigoSucursal, chxActividadPrincipal.CheckState, "S", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)) Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                ' On success the inputs return to their defaults, with the record id reset to "0",
                ' and the grid is reloaded to show the change.
                CBTipoActividad.SelectedIndex = 0
                chxActividadPrincipal.Checked = False
                tbxIdClienteActividad.Text = "0"
                CargarActividadesClientes()
            End If
        Catch timeEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0199 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsCliente.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0199 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsCliente.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0199 : Problema comunicación : commProblem")
            Me.Hide()
            wsCliente.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Opens the activity search modally. If a code comes back, it becomes the combo's selected
    ''' value, which works only if the code is among the values loaded on Load.
    ''' </summary>
    Private Sub btnBuscarActividad_Click(sender As Object, e As EventArgs) Handles btnBuscarActividad.Click
        Dim frmBusquedaActividadEconomicaSelectedItem As New frmBusquedaActividadEconomica
        frmBusquedaActividadEconomicaSelectedItem.ShowDialog()
        If frmBusquedaActividadEconomicaSelectedItem.CodigoActividadSeleccionada <> vbNullString Then
            CBTipoActividad.SelectedValue = frmBusquedaActividadEconomicaSelectedItem.CodigoActividadSeleccionada
        End If

    End Sub

End Class
