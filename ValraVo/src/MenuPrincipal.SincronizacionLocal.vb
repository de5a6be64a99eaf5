' Two menu handlers on the main form ask for confirmation, then run a synchronization helper on a
' thread-pool thread with VariablesLocales.id_cliente_ws, so the form stays responsive while it
' works; any exception is shown in a message box.
Imports System.Net.NetworkInformation
Imports System.ServiceModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class MenuPrincipal
    Inherits System.Windows.Forms.Form

    Private Async Function SincronizarProductosLocalmenteToolStripMenuItem_ClickAsync(sender As Object, e As EventArgs) As Task Handles SincronizarProductosLocalmenteToolStripMenuItem.Click
        Dim res = MsgBox("Este proceso buscara todos los productos del cliente y los guardará en la base local, puede demorarse un momento. ¿Desea continuar?", MsgBoxStyle.YesNoCancel, "Sincronizar productos localmente")
        Dim helper As New SincronizacionLocalHelper
        ' Only Yes goes ahead; No and Cancel both leave without syncing.
        If res = vbYes Then
            Try
                ' Await resumes on the form's UI context, so the MsgBox in the Catch runs on the
                ' form's thread.
                Await Task.Run(Function() helper.ObtenerYSincronizarProductosDesdeServidorRemoto(VariablesLocales.id_cliente_ws))
            Catch ex As Exception
                ' Errors raised inside the background work come back here through the Await.
                MsgBox(ex.Message)
            End Try
        End If
    End Function
    Private Async Function SincronizarClientesLocalmenteToolStripMenuItem2_ClickAsync(sender As Object, e As EventArgs) As Task Handles SincronizarClientesLocalmenteToolStripMenuItem2.Click
        Dim res = MsgBox("Este proceso buscará todos los cliente y los guardará en la base local. ¿Desea continuar?", MsgBoxStyle.YesNoCancel, "Sincronizar clientes localmente")
        Dim helper As New SincronizacionLocalHelper
        If res = vbYes Then
            Try
                ' Same flow as the product sync, but for the billing clients.
                Await Task.Run(Function() helper.ObtenerYSincronizarClientesFacturacionDesdeServidor(VariablesLocales.id_cliente_ws))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Function
End Class
