Namespace My
    Partial Friend Class MyApplication
        Implements System.Windows.Forms.IMessageFilter

        ''' <summary>
        ''' Four behaviours of Mono's Windows Forms that Windows does not have. A dialog that ends
        ''' with Hide() instead of Close() leaves every other open form disabled: when the
        ''' application is idle, the forms that no visible modal form stands over are enabled again,
        ''' as Windows leaves them. And a service call made on the screens' thread while the Windows
        ''' Forms synchronization context is installed can wait for ever (its reply is posted to the
        ''' thread that waits for it), so that context is not installed. And a click on a grid's check
        ''' box only flips the box: Mono's DataGridView never raises CurrentCellDirtyStateChanged, which
        ''' Windows raises on the click and from which the screens commit the tick. So every grid a
        ''' message reaches raises it when one of its check boxes flips (CellContentClick); a tick so
        ''' committed leaves the edit, as on Windows it is no longer dirty, or leaving the cell would
        ''' commit it again. And when a dialog's loop takes the quit message of Application.ExitThread
        ''' (log out from the main menu), the main loop waits for ever with no form left, where Windows
        ''' ends it: idle with no open form, the running application ends (MainForm cleared first, so
        ''' the quit message reaches a live window).
        ''' </summary>
        Private Sub MyApplication_StartupMono(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            AddHandler System.Windows.Forms.Application.Idle, AddressOf ReactivarFormularios
            System.Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = False
            System.Windows.Forms.Application.AddMessageFilter(Me)
        End Sub

        Private Function EnlazarGrilla(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
            Dim grilla = TryCast(System.Windows.Forms.Control.FromHandle(m.HWnd), System.Windows.Forms.DataGridView)
            If grilla IsNot Nothing Then
                RemoveHandler grilla.CellContentClick, AddressOf ConfirmarCasilla
                AddHandler grilla.CellContentClick, AddressOf ConfirmarCasilla
            End If
            Return False
        End Function

        Private Sub ConfirmarCasilla(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs)
            Dim grilla = DirectCast(sender, System.Windows.Forms.DataGridView)
            Dim casilla = TryCast(grilla.CurrentCell, System.Windows.Forms.DataGridViewCheckBoxCell)
            If casilla Is Nothing OrElse Equals(casilla.EditedFormattedValue, casilla.FormattedValue) Then Return
            GetType(System.Windows.Forms.DataGridView).GetMethod("OnCurrentCellDirtyStateChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grilla, {EventArgs.Empty})
            If Equals(casilla.EditedFormattedValue, casilla.FormattedValue) Then grilla.CancelEdit()
        End Sub

        Private Sub ReactivarFormularios(sender As Object, e As EventArgs)
            Dim formas As New List(Of System.Windows.Forms.Form)
            For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                formas.Add(f)
            Next
            If formas.Count = 0 AndAlso ApplicationContext.MainForm IsNot Nothing Then
                ApplicationContext.MainForm = Nothing
                System.Windows.Forms.Application.ExitThread()
            End If
            Dim desde As Integer = 0
            For i = 0 To formas.Count - 1
                If formas(i).Modal AndAlso formas(i).Visible Then desde = i
            Next
            For i = desde To formas.Count - 1
                If Not formas(i).Enabled Then formas(i).Enabled = True
            Next
        End Sub

    End Class
End Namespace
