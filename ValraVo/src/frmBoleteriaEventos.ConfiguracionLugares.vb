Imports System.ServiceModel
Partial Public Class frmBoleteriaEventos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills DGVBoleterias with the company's programmed events (id 0 and an empty name ask for all
    ''' of them). DGVBoleterias_CellClick reads its columns by name.
    ''' </summary>
    Private Sub CargarGridEventosconfigurados()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' A null or empty result is not filtered here; Tables(0) is bound as returned,
            ' replacing whatever the grid showed before.
            DGVBoleterias.DataSource = client.SelectEventosConfi(id_cliente_ws, 0, "").Tables(0)
        Catch tEx As TimeoutException
            ' FaultException derives from CommunicationException, so it must be caught before the
            ' CommunicationException branch to get its own message. Each handled failure shows a
            ' message, hides the form and aborts the shared client. Any other exception type
            ' propagates to the caller.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch sEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch cEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Lists the programmed events and the active venues an event can be set at; the AM/PM boxes
    ''' start on AM so every date is sent complete.
    ''' </summary>
    Private Sub frmBoleteriaEventos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only boxes with nothing chosen are set, so a selection from the designer is kept; index
        ' 0 is the first item in each list.
        For Each ampm As ComboBox In {dtFechaInicioAMPM, dtFechaFinAMPM, dtFechaPublicacionAMPM}
            If ampm.SelectedIndex < 0 Then ampm.SelectedIndex = 0
        Next
        ' The two grids load independently: if the first call fails and hides the form, the second
        ' call is still made.
        CargarGridEventosconfigurados()
        CargarGridLugaresActivos()
    End Sub

    ''' <summary>
    ''' Fills DGV_Config_lugares from SelectEventosLocalidadesactivas, passing 0 and an empty name
    ''' as the events list does. It runs on load and again after each successful venue save, so the
    ''' grid reflects the stored data. Its failure handling matches CargarGridEventosconfigurados.
    ''' </summary>
    Private Sub CargarGridLugaresActivos()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            DGV_Config_lugares.DataSource = client.SelectEventosLocalidadesactivas(id_cliente_ws, 0, "").Tables(0)
        Catch tEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch sEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch cEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the venue shown in the tickets tab (same operation as the ticket office parameters) and
    ''' lists the active venues again.
    ''' </summary>
    Private Sub btn_conf_proce_lugar_Click(sender As Object, e As EventArgs) Handles btn_conf_proce_lugar.Click
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Validation sits inside the Try, so Exit Sub leaves before any service call is made.
            ' Whitespace-only code or name counts as empty.
            If Trim(txt_cod_localiza_evento.Text) = "" OrElse Trim(txt_nombre_lugar.Text) = "" Then
                MessageBox.Show("Por favor escriba el codigo y el nombre del lugar del evento, para continuar.")
                Exit Sub
            End If
            ' A blank id box sends 0. Otherwise the box's text is converted implicitly to the
            ' Integer parameter. IIf evaluates both branches before choosing. CheckState goes as
            ' its enum value: Unchecked 0, Checked 1, Indeterminate 2. The image URL comes from
            ' lbl_ruta_url_imagen_lugar, which SubirImagen fills.
            Dim id_lugar As Integer = client.ProcesoEventosLocalidades(id_cliente_ws, IIf(txt_id_localidad_Evento.Text = "", 0, txt_id_localidad_Evento.Text), txt_cod_localiza_evento.Text, txt_nombre_lugar.Text, txt_detalle_lugar.Text, txt_url_web_lugar.Text, lbl_ruta_url_imagen_lugar.Text, TXT_url_ruta_waze.Text, txt_url_ruta_maps.Text, txt_correo_lugar.Text, txt_telefono_lugar.Text, TXT_persona_referencia.Text, TXT_horario_regular.Text, txt_latitud_localidad_Evento.Text, txt_longitud_localidad_Evento.Text, cbk_conf_loca_activo.CheckState, Usuario, ZonaHoraria)
            ' Any negative return is treated as failure; zero or above is kept as the venue id.
            If id_lugar < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
            Else
                ' Writing the returned id back means a second save of the same form sends that id
                ' instead of 0.
                txt_id_localidad_Evento.Text = id_lugar.ToString
                CargarGridLugaresActivos()
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If
        Catch tEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch sEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch cEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Both image buttons share SubirImagen and differ only in which label pair and picture box
    ''' receive the result.
    ''' </summary>
    Private Sub btn_url_imagen_lugar_Click(sender As Object, e As EventArgs) Handles btn_url_imagen_lugar.Click
        SubirImagen(lbl_url_imagen_lugar, lbl_ruta_url_imagen_lugar, Picture_url_imagen_lugar)
    End Sub

    Private Sub btn_url_imagen_detalle_Click(sender As Object, e As EventArgs) Handles btn_url_imagen_detalle.Click
        SubirImagen(lbl_url_imagen_detalle, lbl_ruta_url_imagen_detalle, pic_url_imagen_detalle)
    End Sub

    ''' <summary>
    ''' Uploads a picture to the blob storage; its address goes to both labels (the second is what
    ''' the save sends) and the stored copy is shown.
    ''' </summary>
    Private Sub SubirImagen(lblTexto As Label, lblRuta As Label, pic As PictureBox)
        Dim op As New OpenFileDialog
        op.Filter = "Bitmap Image (.bmp)|*.bmp|Gif Image (.gif)|*.gif|JPEG Image (.jpeg)|*.jpeg|Png Image (.png)|*.png|Tiff Image (.tiff)|*.tiff|Wmf Image (.wmf)|*.wmf"
        ' FilterIndex is 1-based, so 4 preselects the Png entry of the six filters.
        op.FilterIndex = 4
        op.RestoreDirectory = True
        If op.ShowDialog() = DialogResult.OK Then
            ' The client id is passed as text to SaveBlob. An empty return is the only failure
            ' signal checked here.
            Dim url_Imagen As String = Utils.SaveBlob(op.FileName, op.SafeFileName, IO.Path.GetExtension(op.FileName), id_cliente_ws.ToString)
            If url_Imagen <> String.Empty Then
                MsgBox("Imagen cargada satisfactoriamente")
                lblTexto.Text = url_Imagen
                lblRuta.Text = url_Imagen
                ' The picture is loaded from the uploaded address rather than the local file, so
                ' it shows the copy actually stored. The download runs synchronously on the UI
                ' thread.
                pic.Image = Bitmap.FromStream(New IO.MemoryStream(New Net.WebClient().DownloadData(url_Imagen)))
            Else
                MsgBox("No se pudo cargar la imagen, intente de nuevo o comunícate con el soporte técnico Fentabex +506 5550 0100")
            End If
        End If
    End Sub

End Class
