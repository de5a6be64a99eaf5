' Fills the message-type combo boxes from a remote service, places files picked in a multi-select
' dialog into fifteen path text boxes in selection order, and reports progress on a label and
' progress bar. The CargarComboTiposMensaje8 to 15 routines differ only in the combo they fill:
' each binds the service's reception message-type list, shows its mensaje field and exposes
' id_mensaje as the selected value. A timeout, service fault or communication failure shows a
' support message box, hides the form and aborts the client, so loading stops without closing the
' form. Closing the form also just hides it.
Imports System.Data.OleDb
Imports ValraVo.WSwolkPV

Partial Public Class frmDocumentosRecepcionMultiples
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Binds cmbTipoMensaje8 to the list returned by SelectTiposdeMensajeRecepcion; exceptions
    ''' other than the three caught types propagate to the caller.
    ''' </summary>
    Private Sub CargarComboTiposMensaje8()
        ' Read before the Try so that every Catch block can reach it and abort it.
        Dim Client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Client2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' Assigning DataSource makes the combo list one entry per item the service returned;
            ' an empty result leaves the combo with no entries.
            cmbTipoMensaje8.DataSource() = Client2.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje8.DisplayMember = "mensaje"
            ' With ValueMember set, SelectedValue gives the id_mensaje of the chosen row while the
            ' user sees only the mensaje text.
            cmbTipoMensaje8.ValueMember = "id_mensaje"
        Catch ex As TimeoutException
            ' Reached when the service call runs past its timeout; the trailing tag timeProblem
            ' tells support which of the three failures occurred.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            ' Hiding keeps the form object alive but stops the user from working with a combo that
            ' was never filled.
            Me.Hide()
            ' Abort drops the channel at once; a graceful Close would throw on a channel left
            ' faulted by the failed call.
            Client.Abort()
        Catch ex As ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so this handler must stay above
            ' the CommunicationException one or service faults would fall into the generic
            ' communication branch.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.CommunicationException
            ' Catches any remaining transport-level failure, such as an unreachable endpoint,
            ' after the more specific fault case has been handled.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            Client.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Same loading and error handling as CargarComboTiposMensaje8, applied to cmbTipoMensaje9.
    ''' </summary>
    Private Sub CargarComboTiposMensaje9()
        Dim Client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Client2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje9.DataSource() = Client2.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje9.DisplayMember = "mensaje"
            cmbTipoMensaje9.ValueMember = "id_mensaje"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            Client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same loading and error handling as CargarComboTiposMensaje8, applied to cmbTipoMensaje10.
    ''' </summary>
    Private Sub CargarComboTiposMensaje10()
        Dim Client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Client2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje10.DataSource() = Client2.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje10.DisplayMember = "mensaje"
            cmbTipoMensaje10.ValueMember = "id_mensaje"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            Client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same loading and error handling as CargarComboTiposMensaje8, applied to cmbTipoMensaje11.
    ''' </summary>
    Private Sub CargarComboTiposMensaje11()
        Dim Client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Client2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje11.DataSource() = Client2.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje11.DisplayMember = "mensaje"
            cmbTipoMensaje11.ValueMember = "id_mensaje"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            Client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same loading and error handling as CargarComboTiposMensaje8, applied to cmbTipoMensaje12.
    ''' </summary>
    Private Sub CargarComboTiposMensaje12()
        Dim Client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Client2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje12.DataSource() = Client2.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje12.DisplayMember = "mensaje"
            cmbTipoMensaje12.ValueMember = "id_mensaje"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            Client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same loading and error handling as CargarComboTiposMensaje8, applied to cmbTipoMensaje13.
    ''' </summary>
    Private Sub CargarComboTiposMensaje13()
        Dim Client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Client2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje13.DataSource() = Client2.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje13.DisplayMember = "mensaje"
            cmbTipoMensaje13.ValueMember = "id_mensaje"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            Client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same loading and error handling as CargarComboTiposMensaje8, applied to cmbTipoMensaje14.
    ''' </summary>
    Private Sub CargarComboTiposMensaje14()
        Dim Client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Client2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje14.DataSource() = Client2.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje14.DisplayMember = "mensaje"
            cmbTipoMensaje14.ValueMember = "id_mensaje"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            Client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same loading and error handling as CargarComboTiposMensaje8, applied to cmbTipoMensaje15;
    ''' each routine makes its own service call, so filling all combos costs one round trip per
    ''' combo.
    ''' </summary>
    Private Sub CargarComboTiposMensaje15()
        Dim Client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Client2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje15.DataSource() = Client2.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje15.DisplayMember = "mensaje"
            cmbTipoMensaje15.ValueMember = "id_mensaje"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            Client.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            Client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Runs once the form has closed and only hides it, matching the Hide used by the error
    ''' handlers.
    ''' </summary>
    Private Sub frmDocumentosRecepcion_FormClosed(sender As Object,
                                       e As System.Windows.Forms.FormClosedEventArgs) _
                                       Handles Me.FormClosed
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Copies the full paths of the chosen files into txtArchivo through txtArchivo15, first file
    ''' into the first box, in the order the dialog returns them.
    ''' </summary>
    Private Sub btnSeleccionarArchivo_Click(sender As System.Object,
                                            e As System.EventArgs) Handles btnSeleccionarArchivo.Click

        ' Counts files already placed; it is incremented before the Select Case, so the first file
        ' matches Case 1.
        Dim i As Integer = 0
        ' On Cancel nothing changes, and picking fewer files than last time leaves the later boxes
        ' holding their earlier paths, e.g. five files then two keeps the old paths in boxes 3 to
        ' 5.
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            For Each arc In OpenFileDialog1.FileNames
                ' Trace with 17 files: files 1 to 15 fill the boxes; the 16th sees i = 15, passes
                ' this test, raises i to 16 and hits Case Else; the 17th sees i = 16 and is
                ' refused here, so one warning appears per extra file and the loop never stops
                ' early.
                If i > 15 Then
                    MessageBox.Show("Carga Multiple de Archivos: Tiene un maximo de 15 XML de recepción")
                Else
                    Dim rutaArchivo As String = arc
                    Dim nombreArchivo As System.IO.FileInfo
                    ' FileInfo is used only to turn the dialog's path into its FullName form; the
                    ' file is not opened or read here.
                    nombreArchivo = New System.IO.FileInfo(rutaArchivo)
                    ' After this step i equals the box number, 1 to 15, for the current file.
                    i = i + 1
                    Select Case i
                        Case 1
                            txtArchivo.Text = nombreArchivo.FullName
                        Case 2
                            txtArchivo2.Text = nombreArchivo.FullName
                        Case 3
                            txtArchivo3.Text = nombreArchivo.FullName
                        Case 4
                            txtArchivo4.Text = nombreArchivo.FullName
                        Case 5
                            txtArchivo5.Text = nombreArchivo.FullName
                        Case 6
                            txtArchivo6.Text = nombreArchivo.FullName
                        Case 7
                            txtArchivo7.Text = nombreArchivo.FullName
                        Case 8
                            txtArchivo8.Text = nombreArchivo.FullName
                        Case 9
                            txtArchivo9.Text = nombreArchivo.FullName
                        Case 10
                            txtArchivo10.Text = nombreArchivo.FullName
                        Case 11
                            txtArchivo11.Text = nombreArchivo.FullName
                        Case 12
                            txtArchivo12.Text = nombreArchivo.FullName
                        Case 13
                            txtArchivo13.Text = nombreArchivo.FullName
                        Case 14
                            txtArchivo14.Text = nombreArchivo.FullName
                        Case 15
                            txtArchivo15.Text = nombreArchivo.FullName

                        ' Reached only by the 16th file, whose increment takes i to 16 before the
                        ' outer check has a chance to refuse it.
                        Case Else
                            MessageBox.Show("Carga Multiple de Archivos: Tiene un maximo de 15 XML de recepción")


                    End Select
                End If
            Next
        End If


    End Sub
    ''' <summary>
    ''' Shows the step number on lblStatus and moves ProgressBar1 to the same value; a value outside
    ''' the bar's Minimum to Maximum range makes the Value assignment throw
    ''' ArgumentOutOfRangeException after the label has already been updated.
    ''' </summary>
    Private Sub ReportProgress(ByVal myInt As Integer)
        Me.lblStatus.Text = "Step Number: " & myInt.ToString()
        ProgressBar1.Value = myInt
    End Sub


End Class
