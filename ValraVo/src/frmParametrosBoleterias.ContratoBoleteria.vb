' Loads, validates and submits a client's ticket-office contract settings through the web-service
' client returned by Instancia. On load, the grid of existing contracts is filled first, then the
' currency and location combos. Currencies are kept in Monedas so that later loads reuse them. The
' logo and background are uploaded with SaveBlob, and the returned link is stored in labels and
' downloaded back for a preview. The process button sends those label texts, the two hex colours
' chosen in ColorDialog1 and the form fields, and the loading and saving methods handle timeout,
' fault and communication errors in the same way.
Imports ValraVo.WSwolkPV


Partial Public Class frmParametrosBoleterias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the location combo for id_cliente_ws from the first table returned by
    ''' SelectUbicacionesClienteWS. The table needs a "Localización" column for the text and a
    ''' "codigo" column for the value. That codigo becomes the SelectedValue that validation checks
    ''' and the process button sends.
    ''' </summary>
    Private Sub CargarComboUbicaciones()
        Dim LiberadorWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet
            ' The empty DataSet from the line above is replaced here. If the service returns a
            ' DataSet with no tables, Tables(0) throws IndexOutOfRangeException, which none of the
            ' handlers below catches.
            ds = ws.SelectUbicacionesClienteWS(id_cliente_ws)

            CB_nom_localizacion.DataSource = (ds.Tables(0))
            CB_nom_localizacion.DisplayMember = "Localización"
            CB_nom_localizacion.ValueMember = "codigo"

            ' Reached only when binding succeeded; it leaves before the handlers.
            Return
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort drops the channel at once instead of closing it gracefully, because Close on a
            ' faulted WCF channel throws.
            LiberadorWS.Abort()
            Exit Sub
        Catch ex As ServiceModel.FaultException
            ' This handler must stay above the CommunicationException one, because FaultException
            ' derives from CommunicationException and would otherwise be caught there with the
            ' wrong message.
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            LiberadorWS.Abort()
            Exit Sub
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            LiberadorWS.Abort()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Binds the currency combo and caches the result. While Monedas has no tables the list is
    ''' fetched from SelectMonedas; once a table is cached, later calls rebind from it without
    ''' calling the service.
    ''' </summary>
    Public Sub CargarMonedas()
        If Monedas.Tables.Count() = 0 Then
            Dim LiberadorWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws = FentabexToolsServiceClientInstance.Instancia
                Dim ds As DataSet = New DataSet
                ds = ws.SelectMonedas()

                ' Storing ds makes Monedas.Tables.Count non-zero, so the next call takes the Else
                ' branch.
                Monedas = ds

                txt_id_moneda.DataSource = (ds.Tables(0))
                ' The first table must have the columns nombre_moneda (shown) and id_moneda
                ' (value). id_moneda is sent as the currency on save.
                txt_id_moneda.DisplayMember = "nombre_moneda"
                txt_id_moneda.ValueMember = "id_moneda"

                Return
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                LiberadorWS.Abort()
                Exit Sub
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                LiberadorWS.Abort()
                Exit Sub
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                LiberadorWS.Abort()
                Exit Sub
            End Try
        Else
            ' Cached path: it rebinds the same first table, with the same column names as the
            ' fetch path.
            txt_id_moneda.DataSource = (Monedas.Tables(0))
            txt_id_moneda.DisplayMember = "nombre_moneda"
            txt_id_moneda.ValueMember = "id_moneda"
        End If
    End Sub

    ''' <summary>
    ''' Full load of the contract section: the grid of existing contracts, then the currency and
    ''' location combos.
    ''' </summary>
    Private Sub CargarTabConficontratoBolete()
        Dim liberadorws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' SelectEventosContratoFentabex is called with an empty string as its second argument,
            ' and its first table becomes the grid source.
            Dim ds As DataSet = FentabexToolsServiceClientInstance.Instancia.SelectEventosContratoFentabex(id_cliente_ws, "")

            DGVBoleterias.DataSource = (ds.Tables(0))

            ' These run only after the grid binds. Each catches its own service errors, so a
            ' failure inside either is reported there and does not reach the handlers below.
            CargarMonedas()
            CargarComboUbicaciones()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            liberadorws.Abort()
            Exit Sub
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            liberadorws.Abort()
            Exit Sub
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            liberadorws.Abort()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same query as CargarTabConficontratoBolete but rebinds only the grid. After a save,
    ''' the combos therefore keep the user's current selections.
    ''' </summary>
    Private Sub CargarGridConficontratoBolete()
        Dim liberadorws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ds As DataSet = FentabexToolsServiceClientInstance.Instancia.SelectEventosContratoFentabex(id_cliente_ws, "")

            DGVBoleterias.DataSource = (ds.Tables(0))
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            liberadorws.Abort()
            Exit Sub
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            liberadorws.Abort()
            Exit Sub
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            liberadorws.Abort()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Loads the contract grid and combos first, then calls CargarGridConfiLocalizaciones.
    ''' </summary>
    Private Sub frmParametrosBoleterias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarTabConficontratoBolete()
        CargarGridConfiLocalizaciones()
    End Sub

    Private Sub btnSubirLogo_Click(sender As Object, e As EventArgs) Handles btnSubirLogo.Click
        Dim ws = FentabexToolsServiceClientInstance.Instancia
        Dim dlgOpen As New OpenFileDialog
        Dim imgLink As String = String.Empty
        dlgOpen.Filter = "Bitmap Image (.bmp)|*.bmp|Gif Image (.gif)|*.gif|JPEG Image (.jpeg)|*.jpeg|Png Image (.png)|*.png|Tiff Image (.tiff)|*.tiff|Wmf Image (.wmf)|*.wmf"
        ' FilterIndex is 1-based, so 4 preselects the Png entry of the six filter pairs.
        dlgOpen.FilterIndex = 4
        dlgOpen.RestoreDirectory = True
        If dlgOpen.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' SaveBlob receives the full path, the bare file name, the extension with its leading
            ' dot (for example ".png") and the client id as text. An empty return is treated as a
            ' failed upload.
            imgLink = SaveBlob(dlgOpen.FileName, dlgOpen.SafeFileName, System.IO.Path.GetExtension(dlgOpen.FileName), id_cliente_ws.ToString)
            If imgLink <> String.Empty Then
                MsgBox("Imagen cargada satisfactoriamente")
                ' lblTextoLogo.Text is what the process button sends as the logo link; lblRutaLogo
                ' shows the same link.
                lblTextoLogo.Text = imgLink
                lblRutaLogo.Text = imgLink
                Dim UrlImg As String = imgLink
                Dim webClient As New System.Net.WebClient
                If UrlImg <> "" Then
                    ' The preview is downloaded from the link SaveBlob just returned, not read
                    ' from the local file.
                    Dim imageBytes As Byte() = webClient.DownloadData(UrlImg)
                    Dim memoryStream As New System.IO.MemoryStream(imageBytes)
                    Dim img As Image = Image.FromStream(memoryStream)
                    ' An Image made by FromStream needs its stream for its whole lifetime. Copying
                    ' it into a new Bitmap gives a picture that no longer depends on memoryStream.
                    Dim bmp As Bitmap = New Bitmap(img)
                    logoempresaclientes.Image = bmp
                End If
            Else
                MsgBox("No se pudo cargar la imagen, intente de nuevo o comunícate con el soporte técnico Fentabex +000 5555 0100")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the logo upload, but the link goes to lbltexto_background, which the process
    ''' button sends as the background image, and the preview goes to pick_imagen_background.
    ''' </summary>
    Private Sub btnSubir_background_Click(sender As Object, e As EventArgs) Handles btnSubir_background.Click
        Dim ws = FentabexToolsServiceClientInstance.Instancia
        Dim dlgOpen As New OpenFileDialog
        Dim imgLink As String = String.Empty
        dlgOpen.Filter = "Bitmap Image (.bmp)|*.bmp|Gif Image (.gif)|*.gif|JPEG Image (.jpeg)|*.jpeg|Png Image (.png)|*.png|Tiff Image (.tiff)|*.tiff|Wmf Image (.wmf)|*.wmf"
        dlgOpen.FilterIndex = 4
        dlgOpen.RestoreDirectory = True
        If dlgOpen.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' An empty string from SaveBlob falls to the Else branch below and shows the failure
            ' message.
            imgLink = SaveBlob(dlgOpen.FileName, dlgOpen.SafeFileName, System.IO.Path.GetExtension(dlgOpen.FileName), id_cliente_ws.ToString)
            If imgLink <> String.Empty Then
                MsgBox("Imagen cargada satisfactoriamente")
                lbltexto_background.Text = imgLink
                lbl_ruta_imagen_background.Text = imgLink
                Dim UrlImg As String = imgLink
                Dim webClient As New System.Net.WebClient
                If UrlImg <> "" Then
                    Dim imageBytes As Byte() = webClient.DownloadData(UrlImg)
                    Dim memoryStream As New System.IO.MemoryStream(imageBytes)
                    Dim img As Image = Image.FromStream(memoryStream)
                    Dim bmp As Bitmap = New Bitmap(img)
                    pick_imagen_background.Image = bmp
                End If
            Else
                MsgBox("No se pudo cargar la imagen, intente de nuevo o comunícate con el soporte técnico Fentabex +000 5555 0100")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order. At the first empty or unselected one, it shows that
    ''' field's message and returns False, so the user sees one problem at a time. Only a True
    ''' result lets the process button call the service.
    ''' </summary>
    Private Function ValidacionesTabConficontratoBolete() As Boolean
        ' Nothing is tested first because ToString on Nothing would throw. A value of "-" (after
        ' Trim) counts as no currency chosen.
        If txt_id_moneda.SelectedValue Is Nothing OrElse Trim(txt_id_moneda.SelectedValue.ToString) = "-" Then
            MessageBox.Show("Por favor seleccione una moneda en que se encuentra la tienda web, para continuar.")
            Return False
        ElseIf Trim(Convert.ToString(CB_nom_localizacion.SelectedValue)) = "" Then
            MessageBox.Show("Por favor elije una localizacion (Donde se configurarn los reportes de ventas y codigos de entradas), para continuar.")
            Return False
        ElseIf Trim(txt_nombre_boleteria.Text) = "" Then
            MessageBox.Show("Por favor escriba el nombre para la boleteria, para continuar.")
            Return False
        ElseIf Trim(txt_descripcion.Text) = "" Then
            MessageBox.Show("Por favor escriba el comentario de 'Aprobación' (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_correos_notificacciones_importantes.Text) = "" Then
            MessageBox.Show("Por favor escriba minimo un correo, para notificaciones importantes de los pedidos relacionados a la boleteria (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(TXT_tiempo_elimado_ordenes_en_horas.Text) = "" Then
            MessageBox.Show("Por favor escriba la cantidad de horas que se conservan las ordenes en estado SIN CONFIRMAR, para notificaciones Fentabex eliminar automaticamente según se defina (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(TXT_gancia_fija_X_venta.Text) = "" Then
            MessageBox.Show("Por favor escriba cuidadosamente los datos del contrato Fentabex, (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(TXT_gancia_percentual_X_venta.Text) = "" Then
            MessageBox.Show("Por favor escriba cuidadosamente los datos del contrato Fentabex, (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(TXT_percentual_aumento_anual_X_venta.Text) = "" Then
            MessageBox.Show("Por favor escriba cuidadosamente los datos del contrato Fentabex, (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Validates the form, sends every contract field to ProcesoEventosContratoFentabex and, on
    ''' success, refreshes the grid.
    ''' </summary>
    Private Sub btnProceContraFentabex_Click(sender As Object, e As EventArgs) Handles btnProceContraFentabex.Click
        Dim liberadorws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws = FentabexToolsServiceClientInstance.Instancia

            ' Validation runs inside the Try, and a False result leaves before any service call.
            If Not ValidacionesTabConficontratoBolete() Then Return
            ' The arguments are positional, so their order must match the service signature. The
            ' colours come from vHexColor1 and vHexColor2, set by the colour pickers, and the
            ' checkboxes are passed as their CheckState values.
            Dim Resultado As String = ws.ProcesoEventosContratoFentabex(id_cliente_ws, txt_nombre_boleteria.Text, CB_nom_localizacion.SelectedValue, txt_descripcion.Text, TXT_gancia_fija_X_venta.Text, TXT_gancia_percentual_X_venta.Text, TXT_percentual_aumento_anual_X_venta.Text, txt_id_moneda.SelectedValue, txt_correos_notificacciones_importantes.Text, lblTextoLogo.Text, lbltexto_background.Text, vHexColor1, vHexColor2, txt_url_facebook_cliente.Text, txt_url_Instagram_cliente.Text, txt_url_linkedin_cliente.Text, txt_url_youtube_cliente.Text, txt_url_whatsapp_cliente.Text, txt_url_condiciones_generales_cliente.Text, CBK_efectivo.CheckState, CBK_tranferencia.CheckState, CBK_electronico.CheckState, TXT_tiempo_elimado_ordenes_en_horas.Text, chk_activo_contrato_bolete.CheckState, Usuario, ZonaHoraria)
            ' Only this exact text counts as success. Any other text is shown after "ERROR: ", and
            ' the grid is left unchanged.
            If Resultado <> "Transacción Exitosa DB" Then
                MsgBox("ERROR: " & Resultado)
                Exit Sub
            End If

            ' The grid is reloaded only after a confirmed save, so it shows the stored row.
            CargarGridConficontratoBolete()
            MsgBox("MENSAJE: Procesado Exitosamente")
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            liberadorws.Abort()
            Exit Sub
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            liberadorws.Abort()
            Exit Sub
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            liberadorws.Abort()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' A colour is kept only when the dialog is not cancelled. The text box background shows the
    ''' colour, and vHexColor1 holds its hex form for the save.
    ''' </summary>
    Private Sub txt_color_primario_Click(sender As Object, e As EventArgs) Handles txt_color_primario.Click
        If ColorDialog1.ShowDialog() <> DialogResult.Cancel Then
            txt_color_primario.BackColor = ColorDialog1.Color
            ' Builds "#RRGGBB" from two uppercase hex digits per channel and drops alpha. For
            ' example, R=255, G=128, B=0 gives "#FF8000".
            vHexColor1 = String.Format("#{0:X2}{1:X2}{2:X2}", ColorDialog1.Color.R, ColorDialog1.Color.G, ColorDialog1.Color.B)
        End If
    End Sub

    ''' <summary>
    ''' Shares ColorDialog1 with the primary picker, so the dialog opens on whichever colour was
    ''' last chosen in either picker.
    ''' </summary>
    Private Sub txt_color_secundario_Click(sender As Object, e As EventArgs) Handles txt_color_secundario.Click
        If ColorDialog1.ShowDialog() <> DialogResult.Cancel Then
            txt_color_secundario.BackColor = ColorDialog1.Color
            vHexColor2 = String.Format("#{0:X2}{1:X2}{2:X2}", ColorDialog1.Color.R, ColorDialog1.Color.G, ColorDialog1.Color.B)
        End If
    End Sub

    ''' <summary>
    ''' Restricts typing to a decimal number: backspace always, digits, a single dot and at most two
    ''' digits after it. Setting e.Handled to True discards the key.
    ''' </summary>
    Private Sub TXT_gancia_fija_X_venta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_gancia_fija_X_venta.KeyPress
        ' Key code 8 is backspace. It is accepted before any other check, so the user can still
        ' delete once the decimal limit is reached.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Return
        End If

        Dim dotFound As Boolean = False
        Dim decimalsAmout As Integer = 0
        For l As Integer = 0 To TXT_gancia_fija_X_venta.Text.Length - 1
            If TXT_gancia_fija_X_venta.Text.Chars(l) = "." Then dotFound = True
            ' Interlocked.Increment raises decimalsAmout, and the Min then yields its previous
            ' value, so the count is 0 on the dot itself. For "12.34" the dot gives 0, "3" gives 1
            ' and "4" gives 2, which hits the limit and rejects the key; "12.3" stops at 1 and
            ' allows it. The scan covers the whole text regardless of caret position.
            If dotFound AndAlso Math.Min(System.Threading.Interlocked.Increment(decimalsAmout), decimalsAmout - 1) >= 2 Then
                e.Handled = True
                Return
            End If
        Next

        ' Codes 48 to 57 are the digits 0 to 9.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Return
            End If
        End If

        ' Code 46 is the dot, accepted only when the text has none yet.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = If(dotFound, True, False)
            Return
        End If

        ' Any other key, such as letters, a minus sign or a comma, is discarded.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter as the fixed-commission field: backspace, digits, one dot and at most two
    ''' decimals.
    ''' </summary>
    Private Sub TXT_gancia_percentual_X_venta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_gancia_percentual_X_venta.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Return
        End If

        Dim dotFound As Boolean = False
        Dim decimalsAmout As Integer = 0
        For l As Integer = 0 To TXT_gancia_percentual_X_venta.Text.Length - 1
            If TXT_gancia_percentual_X_venta.Text.Chars(l) = "." Then dotFound = True
            If dotFound AndAlso Math.Min(System.Threading.Interlocked.Increment(decimalsAmout), decimalsAmout - 1) >= 2 Then
                e.Handled = True
                Return
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Return
            End If
        End If

        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = If(dotFound, True, False)
            Return
        End If

        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter, applied to the yearly percentage increase.
    ''' </summary>
    Private Sub TXT_percentual_aumento_anual_X_venta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_percentual_aumento_anual_X_venta.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Return
        End If

        Dim dotFound As Boolean = False
        Dim decimalsAmout As Integer = 0
        For l As Integer = 0 To TXT_percentual_aumento_anual_X_venta.Text.Length - 1
            If TXT_percentual_aumento_anual_X_venta.Text.Chars(l) = "." Then dotFound = True
            If dotFound AndAlso Math.Min(System.Threading.Interlocked.Increment(decimalsAmout), decimalsAmout - 1) >= 2 Then
                e.Handled = True
                Return
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Return
            End If
        End If

        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = If(dotFound, True, False)
            Return
        End If

        e.Handled = True
    End Sub

    ''' <summary>
    ''' The hours field uses the same decimal filter, so fractional values such as 1.5 can be typed.
    ''' </summary>
    Private Sub TXT_tiempo_elimado_ordenes_en_horas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_tiempo_elimado_ordenes_en_horas.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Return
        End If

        Dim dotFound As Boolean = False
        Dim decimalsAmout As Integer = 0
        For l As Integer = 0 To TXT_tiempo_elimado_ordenes_en_horas.Text.Length - 1
            If TXT_tiempo_elimado_ordenes_en_horas.Text.Chars(l) = "." Then dotFound = True
            ' As in the other filters, once two digits follow the dot every further key except
            ' backspace is rejected.
            If dotFound AndAlso Math.Min(System.Threading.Interlocked.Increment(decimalsAmout), decimalsAmout - 1) >= 2 Then
                e.Handled = True
                Return
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Return
            End If
        End If

        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = If(dotFound, True, False)
            Return
        End If

        e.Handled = True
    End Sub

End Class
