Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Data
Imports System.Management
Imports System.ServiceModel
Imports ValraVo.WSwolkPV
Partial Public Class frmParametrosBoleterias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the ticket office editor from the clicked grid row. It sets text fields and two
    ''' combos, downloads the logo and background images from their stored URLs, applies the two
    ''' colours, and sets the payment and active checkboxes. Every value is read by column name, so
    ''' the grid's data source must contain each of these columns. Otherwise DataGridView throws
    ''' before the remaining fields are updated.
    ''' </summary>
    Private Sub DGVBoleterias_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVBoleterias.CellClick
        ' The row comes from CurrentCell, not e.RowIndex. Clicking a header (RowIndex -1)
        ' therefore reloads the row that is already current.
        If DGVBoleterias.CurrentCell Is Nothing Then Exit Sub
        ' CurrentCell is checked for Nothing just above, so this index is always a real row.
        Dim rowIndexB As Integer = DGVBoleterias.CurrentCell.RowIndex
        Dim row As DataGridViewRow = DGVBoleterias.Rows(rowIndexB)

        ' DBNull cells become empty strings through ToString, so empty columns clear the fields
        ' rather than failing.
        txt_nombre_boleteria.Text = row.Cells("nombre_boleteria").Value.ToString
        ' The combo is selected by value, using the cell's text, so the stored location must match
        ' one of the combo's values for an item to be shown as selected.
        CB_nom_localizacion.SelectedValue = row.Cells("nom_localizacion").Value.ToString()
        txt_descripcion.Text = row.Cells("descripcion").Value.ToString
        TXT_gancia_fija_X_venta.Text = row.Cells("gancia_fija_X_venta").Value.ToString
        TXT_gancia_percentual_X_venta.Text = row.Cells("gancia_percentual_X_venta").Value.ToString
        TXT_percentual_aumento_anual_X_venta.Text = row.Cells("percentual_aumento_anual_X_venta").Value.ToString
        ' Same value-based selection as the location combo, here for the currency id.
        txt_id_moneda.SelectedValue = row.Cells("id_moneda").Value.ToString()
        txt_correos_notificacciones_importantes.Text = row.Cells("correos_notificacciones_importantes").Value.ToString

        ' The raw URL is shown in the label even when the download below fails, so the label and
        ' the picture can disagree.
        lblTextoLogo.Text = row.Cells("url_logo").Value.ToString
        Dim MyUrlLogoEmpresa As String = row.Cells("url_logo").Value.ToString
        ' The client is created on every click, even when the URL is empty and no download
        ' happens.
        Dim myWebClientLogoEmpresa As New WebClient()

        ' With an empty URL the previous logo stays in the picture box. The download runs on the
        ' UI thread, and a failed download clears the logo.
        If MyUrlLogoEmpresa <> "" Then
            Try
                ' DownloadData blocks until the whole response arrives, so the form stops
                ' responding for the length of the request.
                Dim byteArrayLogoEmpresas As Byte() = myWebClientLogoEmpresa.DownloadData(MyUrlLogoEmpresa)
                Dim mslogo As New MemoryStream(byteArrayLogoEmpresas)
                ' GDI+ needs the source stream to stay open for the life of a Bitmap made with
                ' FromStream, so this MemoryStream must not be disposed while the picture box
                ' shows the image. Bytes that are not an image make FromStream throw
                ' ArgumentException, which this Try does not catch.
                Dim bmlogo As Bitmap = DirectCast(Bitmap.FromStream(mslogo), Bitmap)
                logoempresaclientes.Image = bmlogo
            Catch ex As WebException
                ' Only network and HTTP errors reach this branch. Clearing the image keeps a stale
                ' logo from another row from being shown.
                logoempresaclientes.Image = Nothing
            End Try
        End If

        ' The background follows the same label, then download, then preview pattern as the logo,
        ' with the same empty-URL and failure rules.
        lbltexto_background.Text = row.Cells("url_imagen_background").Value.ToString
        Dim MyUrlBackground As String = row.Cells("url_imagen_background").Value.ToString
        Dim myWebClientBackground As New WebClient()

        If MyUrlBackground <> "" Then
            Try
                Dim bytePictureBackgrounds As Byte() = myWebClientLogoEmpresa.DownloadData(MyUrlBackground)
                Dim msbackground As New MemoryStream(bytePictureBackgrounds)
                Dim bmlogoBackground As Bitmap = DirectCast(Bitmap.FromStream(msbackground), Bitmap)
                ' The same GDI+ stream-lifetime rule applies to this image as to the logo.
                pick_imagen_background.Image = bmlogoBackground
            Catch ex As WebException
                pick_imagen_background.Image = Nothing
            End Try
        End If

        ' ColorTranslator.FromHtml accepts "#RRGGBB" and named colours. The raw text is kept in
        ' vHexColor1 rather than being rebuilt from the Color.
        txt_color_primario.BackColor = ColorTranslator.FromHtml(row.Cells("color_primario").Value.ToString)
        ' vHexColor1 is form-level state. It is overwritten on every row click, so it always holds
        ' the text of the row clicked last.
        vHexColor1 = row.Cells("color_primario").Value.ToString

        ' Text that FromHtml cannot parse throws here. In that case the secondary colour and
        ' everything after it keep their previous values.
        txt_color_secundario.BackColor = ColorTranslator.FromHtml(row.Cells("color_secundario").Value.ToString)
        vHexColor2 = row.Cells("color_secundario").Value.ToString

        ' The social and conditions URLs are copied as plain text. Nothing is checked or
        ' downloaded for them.
        txt_url_facebook_cliente.Text = row.Cells("url_facebook_cliente").Value.ToString
        txt_url_Instagram_cliente.Text = row.Cells("url_Instagram_cliente").Value.ToString
        txt_url_linkedin_cliente.Text = row.Cells("url_linkedin_cliente").Value.ToString
        txt_url_youtube_cliente.Text = row.Cells("url_youtube_cliente").Value.ToString
        txt_url_whatsapp_cliente.Text = row.Cells("url_whatsapp_cliente").Value.ToString
        txt_url_condiciones_generales_cliente.Text = row.Cells("url_condiciones_generales_cliente").Value.ToString

        '1 = Checked, 0 = Unchecked, 
        CBK_efectivo.CheckState = row.Cells("act_efectivo").Value.ToString()
        ' These assignments convert the cell text to CheckState at run time, so the column must
        ' hold numeric text such as 0 or 1. Any other text throws InvalidCastException.
        CBK_tranferencia.CheckState = row.Cells("act_transferencia").Value.ToString()
        ' The act_tarjeta column drives CBK_electronico. Because CheckState has three members, a
        ' cell holding 2 gives Indeterminate, which looks different from both 0 and 1 on the
        ' checkbox.
        CBK_electronico.CheckState = row.Cells("act_tarjeta").Value.ToString()

        ' The hours value is copied as text. It is not parsed or range-checked on this form.
        TXT_tiempo_elimado_ordenes_en_horas.Text = row.Cells("tiempo_elimado_ordenes_en_horas").Value.ToString()
        ' Same numeric-text rule as the payment checkboxes above.
        chk_activo_contrato_bolete.CheckState = row.Cells("activo").Value.ToString()

    End Sub

    ''' <summary>
    ''' Opens the payment options dialog for the ticket office whose name is loaded in the editor.
    ''' </summary>
    Private Sub lbl_hiper_efectivo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_hiper_efectivo.LinkClicked

        ' The dialog is keyed on the ticket office name, so one must be loaded from the grid
        ' first.
        If Trim(txt_nombre_boleteria.Text) = "" Then
            ' The message asks the user to pick a row in the grid below first, which is what fills
            ' the name field.
            MsgBox("Antes debes escoger una opción del cuadro de abajo")
        Else

            ' A fresh dialog instance is built on each click, so no state carries over between
            ' openings.
            Dim _frmOpcionesCobroPortalesWeb As New frmOpcionesCobroPortalesWeb

            _frmOpcionesCobroPortalesWeb._nombre_portal = txt_nombre_boleteria.Text
            ' Both links open the same modal dialog with the same arguments. "BOLETERIA" sets the
            ' portal type.
            _frmOpcionesCobroPortalesWeb._tipo_portal_web = "BOLETERIA"
            ' ShowDialog is modal and blocks this handler until the user closes the dialog.
            _frmOpcionesCobroPortalesWeb.ShowDialog()
        End If


    End Sub

    ''' <summary>
    ''' Same guard and the same dialog call as the cash link above, reached from the transfer link.
    ''' </summary>
    Private Sub lbl_hiper_transferencia_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_hiper_transferencia.LinkClicked

        If Trim(txt_nombre_boleteria.Text) = "" Then
            MsgBox("Antes debes escoger una opción del cuadro de abajo")
        Else

            Dim _frmOpcionesCobroPortalesWeb As New frmOpcionesCobroPortalesWeb

            _frmOpcionesCobroPortalesWeb._nombre_portal = txt_nombre_boleteria.Text
            _frmOpcionesCobroPortalesWeb._tipo_portal_web = "BOLETERIA"
            _frmOpcionesCobroPortalesWeb.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick a local image and uploads it with SaveBlob under the current client id.
    ''' The address SaveBlob returns is stored in two labels and used to download a preview. Only
    ''' the address, not the file, is kept on the form.
    ''' </summary>
    Private Sub btn_url_imagen_lugar_Click(sender As Object, e As EventArgs) Handles btn_url_imagen_lugar.Click
        Dim Wrapper = FentabexToolsServiceClientInstance.Instancia

        Dim openFileDialog2 As OpenFileDialog = New OpenFileDialog()
        Dim idFoto As String = String.Empty

        ' Six description and pattern pairs, so valid FilterIndex values run from 1 to 6.
        openFileDialog2.Filter = "Bitmap Image (.bmp)|*.bmp|Gif Image (.gif)|*.gif|JPEG Image (.jpeg)|*.jpeg|Png Image (.png)|*.png|Tiff Image (.tiff)|*.tiff|Wmf Image (.wmf)|*.wmf"
        ' FilterIndex is 1-based, so 4 preselects the PNG entry.
        openFileDialog2.FilterIndex = 4
        openFileDialog2.RestoreDirectory = True

        ' Cancelling the dialog skips everything below, so the labels and the picture keep their
        ' earlier values.
        If openFileDialog2.ShowDialog() = DialogResult.OK Then
            ' An empty result from SaveBlob is treated as a failed upload.
            idFoto = SaveBlob(openFileDialog2.FileName, openFileDialog2.SafeFileName, Path.GetExtension(openFileDialog2.FileName), VariablesLocales.id_cliente_ws.ToString)

            ' Any non-empty text from SaveBlob counts as success and is used as the image address
            ' from here on.
            If idFoto <> String.Empty Then
                MsgBox("Imagen cargada satisfactoriamente")
                ' The visible label and the route label are set to the same value, and the save
                ' handler reads the route one.
                lbl_url_imagen_lugar.Text = idFoto
                ' lbl_ruta_url_imagen_lugar is what btn_conf_proce_lugar_Click sends as the venue
                ' image.
                lbl_ruta_url_imagen_lugar.Text = idFoto

                Dim logoempresaURL As String = idFoto
                Dim myWebClientLogoEmpresa As New WebClient()

                If logoempresaURL <> "" Then
                    ' The preview is downloaded from the returned address, not read from the local
                    ' file, so it shows the stored copy.
                    Try
                        ' A second blocking request, made right after the upload, to fetch the
                        ' stored copy.
                        Dim byteImageLogoEmpresa As Byte() = myWebClientLogoEmpresa.DownloadData(logoempresaURL)
                        Dim msIMages As New MemoryStream(byteImageLogoEmpresa)
                        Dim bmLogoEmpresa As Bitmap = DirectCast(Bitmap.FromStream(msIMages), Bitmap)
                        Picture_url_imagen_lugar.Image = bmLogoEmpresa
                    Catch ex As WebException
                        ' A failed preview clears only the picture. Both labels keep the uploaded
                        ' address, so a later save still sends it.
                        Picture_url_imagen_lugar.Image = Nothing
                    End Try

                End If

            Else
                ' Shown when SaveBlob returns an empty string, and nothing on the form is changed.
                MsgBox("No se pudo cargar la imagen, intente de nuevo o comunícate con el soporte técnico Fentabex +506 5555 0100")
            End If


        End If

    End Sub


    ''' <summary>
    ''' The detail image counterpart of the venue image button. It uses the same SaveBlob call and
    ''' client id, but writes to the detail labels and the detail picture box.
    ''' </summary>
    Private Sub btn_url_imagen_detalle_Click(sender As Object, e As EventArgs) Handles btn_url_imagen_detalle.Click

        Dim Wrapper = FentabexToolsServiceClientInstance.Instancia
        Dim openFileDialog2 As OpenFileDialog = New OpenFileDialog()
        Dim idFoto As String = String.Empty

        openFileDialog2.Filter = "Bitmap Image (.bmp)|*.bmp|Gif Image (.gif)|*.gif|JPEG Image (.jpeg)|*.jpeg|Png Image (.png)|*.png|Tiff Image (.tiff)|*.tiff|Wmf Image (.wmf)|*.wmf"
        ' Preselects the PNG entry, as the venue button does.
        openFileDialog2.FilterIndex = 4
        openFileDialog2.RestoreDirectory = True

        If openFileDialog2.ShowDialog() = DialogResult.OK Then
            ' Same flow as the venue image, for the detail image.
            idFoto = SaveBlob(openFileDialog2.FileName, openFileDialog2.SafeFileName, Path.GetExtension(openFileDialog2.FileName), VariablesLocales.id_cliente_ws.ToString)

            If idFoto <> String.Empty Then
                MsgBox("Imagen cargada satisfactoriamente")
                lbl_url_imagen_detalle.Text = idFoto
                ' Both detail labels receive the returned address.
                lbl_ruta_url_imagen_detalle.Text = idFoto

                Dim logoempresaURL As String = idFoto
                Dim myWebClientLogoEmpresa As New WebClient()

                If logoempresaURL <> "" Then
                    Try
                        Dim byteImageLogoEmpresa As Byte() = myWebClientLogoEmpresa.DownloadData(logoempresaURL)
                        Dim msIMages As New MemoryStream(byteImageLogoEmpresa)
                        Dim bmLogoEmpresa As Bitmap = DirectCast(Bitmap.FromStream(msIMages), Bitmap)
                        pic_url_imagen_detalle.Image = bmLogoEmpresa
                    Catch ex As WebException
                        ' As with the venue image, the labels keep the address when the preview
                        ' download fails.
                        pic_url_imagen_detalle.Image = Nothing
                    End Try

                End If

            Else
                MsgBox("No se pudo cargar la imagen, intente de nuevo o comunícate con el soporte técnico Fentabex +506 5555 0100")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first empty required field, so each attempt shows only
    ''' one message. Web, image, route, latitude and longitude fields are not checked.
    ''' </summary>
    Private Function ValidacionesTab_proce_lugar() As Boolean
        ' A Boolean starts as False, so only the final Else branch can make this True.
        Dim Validaciones As Boolean


        ' Trim makes a field holding only spaces count as empty. Only emptiness is tested.
        If Trim(txt_cod_localiza_evento.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor escriba un codigo de localizacion para un lugar de evento, debe ser menor a 4 caracteres. (sí, no la sabe, consulte a soporte Fentabex), para continuar.")

        ElseIf Trim(txt_nombre_lugar.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor escriba el nombre del lugar del evento, en donde se realizan. (sí, no la sabe, consulte a soporte Fentabex), para continuar.")

        ElseIf Trim(txt_detalle_lugar.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor escriba un detalle del lugar del evento, en donde se realizan. (sí, no la sabe, consulte a soporte Fentabex), para continuar.")

        ElseIf Trim(txt_correo_lugar.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor escriba un correo del directo del lugar del evento, en donde se realizan, para continuar.")
        ElseIf Trim(txt_telefono_lugar.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor escriba un teléfono del directo del lugar del evento, en donde se realizan, para continuar.")
        ElseIf Trim(TXT_persona_referencia.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor escriba una persona de contacto del directo del lugar del evento, en donde se realizan, para continuar.")
        ElseIf Trim(TXT_horario_regular.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor escriba cuidadosamente los datos del contrato Fentabex, (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
        Else
            ' Reached only when all seven required fields hold non-blank text.
            Validaciones = True
        End If

        Return Validaciones
    End Function

    ''' <summary>
    ''' Saves the venue being edited through ProcesoEventosLocalidades. It runs the venue validation
    ''' first, and on success writes the returned id back into the form and reloads both grids.
    ''' Service failures show a message, hide the form and abort the shared client.
    ''' </summary>
    Private Sub btn_conf_proce_lugar_Click(sender As Object, e As EventArgs) Handles btn_conf_proce_lugar.Click
        Dim Wrapper = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim Wrapper2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' Validation shows its own message, so this handler exits quietly when a field is
            ' missing.
            If Not ValidacionesTab_proce_lugar() Then
                Exit Sub
            End If
            ' An empty id is sent as 0. Any other text goes through IIf as Object and is converted
            ' at run time, so non-numeric text throws InvalidCastException.
            Dim i As Integer = Wrapper2.ProcesoEventosLocalidades(VariablesLocales.id_cliente_ws,
                                                    IIf(txt_id_localidad_Evento.Text = "", 0, txt_id_localidad_Evento.Text),
                                                    txt_cod_localiza_evento.Text,
                                                    txt_nombre_lugar.Text,
                                                    txt_detalle_lugar.Text,
                                                    txt_url_web_lugar.Text,
                                                    lbl_ruta_url_imagen_lugar.Text,
                                                    TXT_url_ruta_waze.Text,
                                                    txt_url_ruta_maps.Text,
                                                    txt_correo_lugar.Text,
                                                    txt_telefono_lugar.Text,
                                                    TXT_persona_referencia.Text,
                                                    TXT_horario_regular.Text,
                                                    txt_latitud_localidad_Evento.Text,
                                                    txt_longitud_localidad_Evento.Text,
                                                    cbk_conf_loca_activo.CheckState,
                                                    VariablesLocales.Usuario,
                                                    VariablesLocales.ZonaHoraria)

            ' The service result is an id on success. Any negative value is an error, while 0 and
            ' positive values take the success path.
            If i < 0 Then   'Hay que reservar el codigo para Unknown o Error
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
            Else
                ' Writing the returned id back means the next save from this form sends that id
                ' instead of 0.
                txt_id_localidad_Evento.Text = i.ToString
                ' Both grids are reloaded so they reflect the saved venue.
                CargarGridConfiLocalizaciones()
                ' The entries grid is refreshed after the venue grid, so both reflect the saved
                ' venue.
                CargarGridConfientradas()
                MsgBox("MENSAJE: Procesado Exitosamente")

            End If

        Catch ex As TimeoutException
            ' A timeout hides the form instead of closing it, and the abort below leaves the
            ' client unusable for further calls.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Hide keeps the form instance and its field values alive. It can be shown again
            ' without being rebuilt.
            Me.Hide()
            ' Abort tears the channel down without the close handshake, which would itself fail on
            ' a channel that just timed out or faulted. The form is hidden first.
            Wrapper.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this clause has to stay above
            ' the CommunicationException one. Swapping them would route server faults to the
            ' general communication message.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Wrapper.Abort()
        Catch ex As CommunicationException
            ' Catches the remaining channel errors. Exceptions outside these three types, such as
            ' a cast failure on the id, are not caught by this handler.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Wrapper.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every venue for the current client into the venue grid. It binds the first table of
    ''' the returned DataSet directly, so the grid's columns are whatever that table contains, and
    ''' the venue cell-click handler depends on those column names.
    ''' </summary>
    Private Sub CargarGridConfiLocalizaciones()
        Dim Wrapper = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dtConfiLocali As DataSet
            dtConfiLocali = FentabexToolsServiceClientInstance.Instancia.SelectEventosLocalidades(VariablesLocales.id_cliente_ws, 0, "")
            ' A DataSet with no tables makes Tables(0) throw IndexOutOfRangeException, which none
            ' of the catch clauses handle.
            DGV_Config_lugares.DataSource = dtConfiLocali.Tables(0)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' On failure the grid keeps its previous data source, because the assignment above is
            ' never reached.
            Wrapper.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Wrapper.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Wrapper.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the clicked venue into the venue editor, previews its image, and then reloads the
    ''' entries grid. Loading the id field here means the next venue save sends this id instead of
    ''' 0.
    ''' </summary>
    Private Sub DGV_Config_lugares_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Config_lugares.CellClick
        If DGV_Config_lugares.CurrentCell Is Nothing Then Exit Sub
        Dim rowIndexB As Integer = DGV_Config_lugares.CurrentCell.RowIndex
        Dim row As DataGridViewRow = DGV_Config_lugares.Rows(rowIndexB)

        ' This id field is the one the save handler converts and sends, so it decides which venue
        ' a save applies to.
        txt_id_localidad_Evento.Text = row.Cells("id_localidad_Evento").Value.ToString
        txt_cod_localiza_evento.Text = row.Cells("cod_localiza_evento").Value.ToString
        txt_nombre_lugar.Text = row.Cells("nombre_lugar").Value.ToString
        txt_detalle_lugar.Text = row.Cells("detalle_lugar").Value.ToString
        txt_url_web_lugar.Text = row.Cells("url_web_lugar").Value.ToString
        TXT_url_ruta_waze.Text = row.Cells("url_ruta_waze").Value.ToString
        txt_url_ruta_maps.Text = row.Cells("url_ruta_maps").Value.ToString
        TXT_url_ruta_waze.Text = row.Cells("url_ruta_waze").Value.ToString
        txt_correo_lugar.Text = row.Cells("correo_lugar").Value.ToString
        txt_telefono_lugar.Text = row.Cells("telefono_lugar").Value.ToString
        TXT_persona_referencia.Text = row.Cells("persona_referencia").Value.ToString
        TXT_horario_regular.Text = row.Cells("horario_regular").Value.ToString
        txt_latitud_localidad_Evento.Text = row.Cells("latitud_localidad_Evento").Value.ToString
        ' The column is read under this exact name. DataGridView throws when no column has that
        ' name.
        txt_longitud_localidad_Evento.Text = row.Cells("logitud_localidad_Evento").Value.ToString

        lbl_url_imagen_lugar.Text = row.Cells("url_imagen_lugar").Value.ToString
        ' The URL is read again into a local for the download, after the label has already shown
        ' it.
        Dim MyUrl As String = row.Cells("url_imagen_lugar").Value.ToString
        Dim myWebClient As New WebClient()

        ' An empty URL leaves the previous venue picture in place.
        If MyUrl <> "" Then
            Try
                ' A blocking download, as in the ticket office handler, that runs on every venue
                ' click with a non-empty URL.
                Dim bytePictureImgLugar As Byte() = myWebClient.DownloadData(MyUrl)
                Dim msA As New MemoryStream(bytePictureImgLugar)
                Dim bmA As Bitmap = DirectCast(Bitmap.FromStream(msA), Bitmap)
                ' The same GDI+ rule applies: the stream has to stay open for as long as the
                ' picture box shows this bitmap.
                Picture_url_imagen_lugar.Image = bmA
            Catch ex As WebException
                Picture_url_imagen_lugar.Image = Nothing
            End Try
        End If


        ' The same numeric-text conversion to CheckState as the ticket office checkboxes: 0, 1 or
        ' 2, and any other text throws.
        cbk_conf_loca_activo.CheckState = row.Cells("activo").Value.ToString


        ' Reload the entries for the venue just selected.
        CargarGridConfientradas()
    End Sub

    ''' <summary>
    ''' These venue checks repeat those of ValidacionesTab_proce_lugar because an entry needs a
    ''' venue loaded. Every venue failure gives the same message.
    ''' </summary>
    Private Function ValidacionesTab_proce_entradas() As Boolean
        ' Starts False, and each failing branch below leaves it False.
        Dim Validaciones As Boolean

        ' Each venue field is tested in the same order as in the venue validation, and the first
        ' blank one ends the check.
        If Trim(txt_cod_localiza_evento.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
        ElseIf Trim(txt_nombre_lugar.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
        ElseIf Trim(txt_detalle_lugar.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
        ElseIf Trim(txt_correo_lugar.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
        ElseIf Trim(txt_telefono_lugar.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
        ElseIf Trim(TXT_persona_referencia.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
        ElseIf Trim(TXT_horario_regular.Text) = "" Then
            Validaciones = False
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
        Else

            ' Numbered seating needs both the row count and the seats per row. Each check returns
            ' at once, so the later messages are not shown.
            If Trim(CBK_is_numerada.CheckState) = True Then
                ' Only blank or the literal "0" is rejected here.
                If Trim(txt_filas.Text) = "" Or Trim(txt_filas.Text) = "0" Then
                    ' The enclosing test turns CheckState into its numeric text and compares it
                    ' with True: Checked gives 1 and Indeterminate gives 2, both true, while
                    ' Unchecked gives 0, which is false, so both seating checks are skipped.
                    Validaciones = False
                    MessageBox.Show("Por favor escriba el número de filas, dimensionando solamente este bloque, sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                    ' Returning here skips the entry field checks below, so only the seating
                    ' message is shown.
                    Return Validaciones
                End If

                If Trim(txt_asientos_filas.Text) = "" Or Trim(txt_asientos_filas.Text) = "0" Then
                    Validaciones = False
                    MessageBox.Show("Por favor escriba el número de asientos por cada fila, dimensionando solamente este bloque, sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                    ' Text such as 00 or 1.5 passes both seating checks, because only blank and 0
                    ' are compared.
                    Return Validaciones
                End If
            End If


            ' The entry checks run only after every venue field is present and, for numbered
            ' seating, after both sizes are given.
            If Trim(txt_codigo_producto.Text) = "" Then
                Validaciones = False
                MessageBox.Show("Por favor escriba un codigo de entrada, sera el mismo 'Cod de producto' con el que se realziran la facturacion y se localizan los reportes. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            ElseIf Trim(txt_descripcion_producto.Text) = "" Then
                Validaciones = False
                MessageBox.Show("Por favor escriba un nombre a la localidad o tipo de entrada, descripción de la localización del boleto. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            ElseIf Trim(TXT_cantidad_maximo.Text) = "" Or Trim(TXT_cantidad_maximo.Text) = "0.000" Or Trim(TXT_cantidad_maximo.Text) = "0" Then
                ' Exactly three texts fail this check: blank, 0 and 0.000. Other spellings of
                ' zero, such as 0.0 or 00, pass.
                Validaciones = False
                MessageBox.Show("Por favor escriba LA CANTIDAD MAXIMA de espacios/asientos/boletos. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            ElseIf Trim(txt_precio_sin_iva.Text) = "" Then
                Validaciones = False
                MessageBox.Show("Por favor escriba un precio de entrada, precio sin IVA, ya que toma los impuestos configurados en ese codigo de producto. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            ElseIf Trim(cbk_facturacion_manual.CheckState) = False And Trim(cbk_facturacion_automatico.CheckState) = False Then
                ' Fails only when both billing boxes are unchecked. By the same text conversion,
                ' an Indeterminate box counts as checked.
                Validaciones = False
                MessageBox.Show("Por favor marque solo una opción de facturación MANUAL / AUTOMATICA, para el momento de envió a Hacienda de las facturas. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            Else
                ' Reached only when the venue, seating and entry checks have all passed.
                Validaciones = True
            End If
        End If

        ' Every failing path has already shown exactly one message before this value is returned.
        Return Validaciones
    End Function

End Class
