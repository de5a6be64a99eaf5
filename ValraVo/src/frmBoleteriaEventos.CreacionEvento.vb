' Handles the event-editing part of the ticketing form by sending event data to a web service,
' uploading an event image and filling the edit fields from a grid row. A grid click loads the
' event fields first. It then calls CargardatosLugarEvento, which reads
' txt_cod_localiza_evento_afuera to fetch the event's place. Saving sends the edited fields back
' and writes the returned id into txt_id_evento, so later saves carry that id. Every service call
' uses the shared client from FentabexToolsServiceClientInstance.Instancia, and every image is
' fetched through DescargarImagen.
Imports System.IO
Imports System.Net
Imports System.ServiceModel
Imports System.Globalization

Partial Public Class frmBoleteriaEventos
    Inherits System.Windows.Forms.Form


    Private Sub btnProceEvento_Click(sender As Object, e As EventArgs) Handles btnProceEvento.Click


        ' This reference is taken outside the Try so the Catch blocks can abort the shared client;
        ' client1 below reads the same Instancia property.
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try


            Dim client1 = FentabexToolsServiceClientInstance.Instancia
            ' Nothing is sent to the service unless ValidacionesCreaciondeevento returns True.
            If ValidacionesCreaciondeevento() = False Then
                Exit Sub
            End If


            ' An empty id or minutes box is sent as 0, and other text is passed through IIf as
            ' Object (a minutes box of "45" goes as the string "45"). Each date is the picker's
            ' Text joined to the AM/PM box's Text with a space. The image path comes from
            ' lbl_ruta_imagen_evento, which btnSubir_background_Click or a grid click fills.
            Dim resultadoProceEventos = client1.ProcesoEventosConfi(id_cliente_ws,
                                                                    IIf(txt_id_evento.Text = "", 0, txt_id_evento.Text),
                                                                    txt_nombre_evento.Text,
                                                                    txt_descripcion_evento.Text,
                                                                    DTPFechaIni.[Text] & " " & dtFechaInicioAMPM.Text,
                                                                    DTPFechaFin.[Text] & " " & dtFechaFinAMPM.Text,
                                                                    DTPfecha_publicacion.[Text] & " " & dtFechaPublicacionAMPM.Text,
                                                                    IIf(TXT_tiempo_comer_min.Text = "", 0, TXT_tiempo_comer_min.Text),
                                                                    CBK_is_todo_el_dia.CheckState,
                                                                    "0",
                                                                    lbl_ruta_imagen_evento.Text,
                                                                    txt_cod_localiza_evento.Text,
                                                                    chk_activo_contrato_bolete.CheckState,
                                                                    Usuario,
                                                                    ZonaHoraria)


            ' A negative result is the service's failure signal, and the fields are left
            ' unchanged.
            If resultadoProceEventos < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Exit Sub
            End If


            ' The returned id is stored before the grids reload, so pressing the button again
            ' sends this id instead of 0.
            txt_id_evento.Text = resultadoProceEventos.ToString
            CargarGridEventosconfigurados()
            CargarGridConfientradas()
            MsgBox("MENSAJE: Procesado Exitosamente")


        Catch tEx As TimeoutException

            ' Only these three exception types are caught, so other errors propagate to the
            ' caller. FaultException derives from CommunicationException, so its Catch must come
            ' before the CommunicationException one or it would never run.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' The form is hidden and the shared client is aborted, so a later use of Instancia
            ' does not rely on this faulted channel.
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

    Private Sub btnSubir_background_Click(sender As Object, e As EventArgs) Handles btnSubir_background.Click

        Dim client = FentabexToolsServiceClientInstance.Instancia

        ' The dialog result decides everything here, and a cancel leaves the labels and picture
        ' untouched.
        Dim op As New OpenFileDialog
        Dim url_Respuesta_Foto As String = String.Empty

        op.Filter = "Bitmap Image (.bmp)|*.bmp|Gif Image (.gif)|*.gif|JPEG Image (.jpeg)|*.jpeg|Png Image (.png)|*.png|Tiff Image (.tiff)|*.tiff|Wmf Image (.wmf)|*.wmf"
        ' FilterIndex is 1-based, so 4 preselects the Png entry in the filter list.
        op.FilterIndex = 4
        op.RestoreDirectory = True


        If op.ShowDialog() = DialogResult.OK Then

            ' Utils.SaveBlob returns the stored image's URL, or an empty string on failure. The
            ' client id is passed to it with the file name and extension.
            url_Respuesta_Foto = Utils.SaveBlob(op.FileName, op.SafeFileName, Path.GetExtension(op.FileName), id_cliente_ws.ToString)

            If url_Respuesta_Foto <> String.Empty Then

                MsgBox("Imagen cargada satisfactoriamente")

                ' Both labels get the URL, and lbl_ruta_imagen_evento is the one
                ' btnProceEvento_Click sends to the service.
                lbl_texto_imagen_evento.Text = url_Respuesta_Foto
                lbl_ruta_imagen_evento.Text = url_Respuesta_Foto

                Dim url_Imagen As String = url_Respuesta_Foto
                Dim client_webImagen As New WebClient

                If url_Imagen <> "" Then
                    ' DescargarImagen is fed the URL just returned, so the preview shows what was
                    ' stored rather than the local file.
                    pick_imagen_evento.Image = DescargarImagen(client_webImagen, url_Imagen)
                End If


            Else
                MsgBox("No se pudo cargar la imagen, intente de nuevo o comunícate con el soporte técnico Fentabex +506 5550 0100")
            End If

        End If

    End Sub

    Private Sub DGVBoleterias_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVBoleterias.CellClick

        Dim selectedRow As DataGridViewRow
        Dim index As Integer

        ' A click on a header can leave CurrentCell unset, and then nothing is loaded.
        If Me.DGVBoleterias.CurrentCell Is Nothing Then Exit Sub
        index = Me.DGVBoleterias.CurrentCell.RowIndex
        selectedRow = Me.DGVBoleterias.Rows(index)


        ' This field is written first because CargardatosLugarEvento, called at the end, queries
        ' the place by it.
        txt_cod_localiza_evento_afuera.Text = selectedRow.Cells("cod_localiza_evento").Value.ToString

        txt_id_evento.Text = selectedRow.Cells("id_evento").Value.ToString
        txt_cod_localiza_evento.Text = selectedRow.Cells("cod_localiza_evento").Value.ToString
        txt_nombre_evento.Text = selectedRow.Cells("nombre").Value.ToString
        txt_descripcion_evento.Text = selectedRow.Cells("descripcion").Value.ToString

        ' Each date cell must match "dd/MM/yyyy hh:mm tt" exactly, with a 12-hour clock and an
        ' AM/PM designator. A cell in 24-hour form such as 15:30 makes ParseExact throw
        ' FormatException, which this handler does not catch.
        DTPFechaIni.Value = Date.ParseExact(selectedRow.Cells("fecha_inicio").Value.ToString, "dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
        DTPFechaFin.Value = Date.ParseExact(selectedRow.Cells("fecha_fin").Value.ToString, "dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
        DTPfecha_publicacion.Value = Date.ParseExact(selectedRow.Cells("fecha_publicacion").Value.ToString, "dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)


        ' Only the designator is kept for the AM/PM boxes, which btnProceEvento_Click later joins
        ' back onto the picker text.
        dtFechaInicioAMPM.Text = Date.ParseExact(selectedRow.Cells("fecha_inicio").Value.ToString, "dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture).ToString("tt")
        dtFechaFinAMPM.Text = Date.ParseExact(selectedRow.Cells("fecha_fin").Value.ToString, "dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture).ToString("tt")
        dtFechaPublicacionAMPM.Text = Date.ParseExact(selectedRow.Cells("fecha_publicacion").Value.ToString, "dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture).ToString("tt")


        TXT_tiempo_comer_min.Text = selectedRow.Cells("tiempo_comer_min").Value.ToString
        ' The stored value becomes a CheckState through CInt, so 0 means unchecked, 1 checked and
        ' 2 indeterminate.
        CBK_is_todo_el_dia.CheckState = (CInt(selectedRow.Cells("is_todoeldia").Value.ToString))
        lbl_texto_imagen_evento.Text = selectedRow.Cells("url_imagen_evento").Value.ToString
        lbl_ruta_imagen_evento.Text = selectedRow.Cells("url_imagen_evento").Value.ToString
        Dim url_Imagen As String = selectedRow.Cells("url_imagen_evento").Value.ToString
        Dim client_webImagen As New WebClient

        If url_Imagen <> "" Then
            pick_imagen_evento.Image = DescargarImagen(client_webImagen, url_Imagen)
        End If


        chk_activo_contrato_bolete.CheckState = (CInt(selectedRow.Cells("activo").Value.ToString))

        ' These loads run after the fields above are set because they depend on the event and
        ' place codes just written.
        CargardatosLugarEvento()
        CargarGridConfientradas()
        CargarGridParametrosGeneralesAsientosysillas()

    End Sub


    Private Sub CargardatosLugarEvento()

        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' An empty place code is sent as 0, and the second argument is fixed at 0.
            Dim ds As DataSet = FentabexToolsServiceClientInstance.Instancia.SelectEventosLocalidadesactivas(id_cliente_ws, 0,
                                                                        IIf(txt_cod_localiza_evento_afuera.Text = "", 0, txt_cod_localiza_evento_afuera.Text))


            ' Only the first row is read. With no row the place fields are left as they are.
            If ds.Tables(0).Rows.Count = 0 Then
                ' Exit Sub here skips the trailing CargarGridConfientradas call as well.
                Exit Sub
            End If
            txt_cod_localiza_evento_afuera.Text = ds.Tables(0).Rows(0)("cod_localiza_evento").ToString
            txt_id_localidad_Evento.Text = ds.Tables(0).Rows(0)("id_localidad_Evento").ToString
            txt_cod_localiza_evento.Text = ds.Tables(0).Rows(0)("cod_localiza_evento").ToString
            txt_nombre_lugar.Text = ds.Tables(0).Rows(0)("nombre_lugar").ToString
            txt_detalle_lugar.Text = ds.Tables(0).Rows(0)("detalle_lugar").ToString
            txt_url_web_lugar.Text = ds.Tables(0).Rows(0)("url_web_lugar").ToString
            TXT_url_ruta_waze.Text = ds.Tables(0).Rows(0)("url_ruta_waze").ToString
            txt_url_ruta_maps.Text = ds.Tables(0).Rows(0)("url_ruta_maps").ToString
            TXT_url_ruta_waze.Text = ds.Tables(0).Rows(0)("url_ruta_waze").ToString
            txt_correo_lugar.Text = ds.Tables(0).Rows(0)("correo_lugar").ToString
            txt_telefono_lugar.Text = ds.Tables(0).Rows(0)("telefono_lugar").ToString
            TXT_persona_referencia.Text = ds.Tables(0).Rows(0)("persona_referencia").ToString
            TXT_horario_regular.Text = ds.Tables(0).Rows(0)("horario_regular").ToString
            txt_latitud_localidad_Evento.Text = ds.Tables(0).Rows(0)("latitud_localidad_Evento").ToString
            txt_longitud_localidad_Evento.Text = ds.Tables(0).Rows(0)("logitud_localidad_Evento").ToString
            lbl_url_imagen_lugar.Text = ds.Tables(0).Rows(0)("url_imagen_lugar").ToString

            Dim url_Imagen As String = ds.Tables(0).Rows(0)("url_imagen_lugar").ToString
            Dim client_webImagen As New WebClient

            If url_Imagen <> "" Then
                Picture_url_imagen_lugar.Image = DescargarImagen(client_webImagen, url_Imagen)
            End If

            ' The place's activo value maps to a CheckState the same way as the event's flags.
            cbk_conf_loca_activo.CheckState = (CInt(ds.Tables(0).Rows(0)("activo").ToString))
            CargarGridConfientradas()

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
    ''' Downloads the image at url, or gives Nothing when the download fails or the data is not an
    ''' image.
    ''' </summary>
    Private Function DescargarImagen(cliente As WebClient, url As String) As Image
        Try
            ' The MemoryStream is not closed because the Image read from a stream needs it to stay
            ' open for the image's lifetime.
            Return Bitmap.FromStream(New MemoryStream(cliente.DownloadData(url)))
        Catch ex As WebException
        Catch ex As ArgumentException
        End Try
        ' Exceptions other than WebException and ArgumentException are not caught and reach the
        ' caller.
        Return Nothing
    End Function
End Class
