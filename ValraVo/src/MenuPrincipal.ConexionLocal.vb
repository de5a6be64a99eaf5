' When the connection mode is offline or slow, marks the mode in the window title and icon, and in
' slow mode starts a 60-second timer that runs the helper's periodic sync. It then pulls clients,
' products and users from the server in that order, each on a background thread.
Imports Newtonsoft.Json
Imports ValraVo.WSwolkPV

Partial Public Class MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' En modo sin conexión o conexión lenta, se sincronizan localmente clientes, productos y usuarios.
    ''' </summary>
    Private Async Sub CargarDatosParaConexionLocal()

        ' Any other mode returns without creating the helper or touching the form.
        If ModoConexion = "SINCONEXION" Or ModoConexion = "CONEXIONLENTA" Then
            ' One helper instance serves the timer handler and all three downloads.
            Dim sincronizacionHelper As New SincronizacionLocalHelper

            If ModoConexion = "SINCONEXION" Then
                imageModoConexion.Visible = True
                imageModoConexion.Image = My.Resources.SIN_CONEXION
                ' Appends to whatever title the form already has.
                Text = Text & " - MODO SIN CONEXIÓN"
            End If

            If ModoConexion = "CONEXIONLENTA" Then
                imageModoConexion.Visible = True
                imageModoConexion.Image = My.Resources.CONEXION_LENTA
                Text = Text & " - MODO CONEXION LENTA"
                ' 60000 ms is one minute between automatic syncs.
                TimerSincronizacionRemota.Interval = 60000
                AddHandler TimerSincronizacionRemota.Tick, AddressOf sincronizacionHelper.SincronizacionAutomaticaPeriodica
                TimerSincronizacionRemota.Start()
            End If

            'Clientes
            Try
                ' Task.Run keeps the UI responsive, and Await returns to the UI thread, so
                ' products start only after clients finish.
                Await Task.Run(Function() sincronizacionHelper.ObtenerYSincronizarClientesFacturacionDesdeServidor(id_cliente_ws))
            Catch ex As Exception
                ' A failure is only shown; the next download still runs.
                MsgBox(ex.Message)
            End Try

            'Productos
            Try
                Await Task.Run(Function() sincronizacionHelper.ObtenerYSincronizarProductosDesdeServidorRemoto(id_cliente_ws))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            'Usuarios
            Try
                Await Task.Run(Function() sincronizacionHelper.ObtenerYSincronizarUsuariosClienteDesdeServidor(id_cliente_ws))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub
End Class
