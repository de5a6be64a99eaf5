' Forwards report queries, NC processing, printing, mail and small lookup operations to a remote
' service over the WCF channel that ClientBase creates and holds for this instance. Every method
' passes its arguments unchanged and in declared order to the matching member of MyBase.Channel,
' and returns the reply as received. None of them validates, defaults, caches or reshapes
' anything. Most operations come in pairs: the plain form blocks until the reply arrives, and the
' Async form returns a Task for the same call. All of them share this instance's one channel, so
' once a call leaves that channel faulted, later calls on the same instance fail too and a new
' client is needed.
Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' The first of many report queries that share one shape: a client id, two date strings and
        ''' condicion_hacienda, all forwarded untouched. Because the dates are plain strings,
        ''' nothing here checks their format or that Fecha_ini comes before Fecha_fin. A reversed or
        ''' malformed range reaches the service exactly as typed, and the service decides what comes
        ''' back in that case.
        ''' </summary>
        Public Function SelectReporteHistoricoComprasProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoComprasProveedoresAsync
            ' The Task is handed back without being awaited, so the caller must await it both to
            ' get the DataSet and to see any error the call raises.
            Return MyBase.Channel.SelectReporteHistoricoComprasProveedoresAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Blocking form: the calling thread waits for the reply or for the channel's timeout. On a
        ''' UI thread the interface stalls for the whole round trip; the Async form beside it sends
        ''' the same four values without that wait.
        ''' </summary>
        Public Function SelectReporteHistoricoNCComprasProveedores(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoNCComprasProveedores
            ' No handler surrounds the call, so faults from the service, timeouts and
            ' communication errors all propagate to the caller unchanged.
            Return MyBase.Channel.SelectReporteHistoricoNCComprasProveedores(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Takes the same four inputs as SelectReporteHistoricoNCComprasProveedores; the DataSet
        ''' becomes available only when the returned Task completes.
        ''' </summary>
        Public Function SelectReporteHistoricoNCComprasProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoNCComprasProveedoresAsync
            Return MyBase.Channel.SelectReporteHistoricoNCComprasProveedoresAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Its signature matches the NC report's exactly, parameter for parameter, so calling one
        ''' in place of the other compiles and runs without any error; only the method name chosen
        ''' decides which report comes back.
        ''' </summary>
        Public Function SelectReporteHistoricoNDComprasProveedores(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoNDComprasProveedores
            Return MyBase.Channel.SelectReporteHistoricoNDComprasProveedores(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Task-returning form of the ND report, with the same four values forwarded in the same
        ''' order.
        ''' </summary>
        Public Function SelectReporteHistoricoNDComprasProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoNDComprasProveedoresAsync
            Return MyBase.Channel.SelectReporteHistoricoNDComprasProveedoresAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' No default replaces a Nothing or empty condicion_hacienda, or a zero id_cliente_ws; each
        ''' value goes out as given, and how the service treats it is not decided here.
        ''' </summary>
        Public Function SelectReporteHistoricoComprasRecepcion(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoComprasRecepcion
            Return MyBase.Channel.SelectReporteHistoricoComprasRecepcion(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Task form of the reception purchases report; this method does not await, so it adds no
        ''' context switch of its own.
        ''' </summary>
        Public Function SelectReporteHistoricoComprasRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoComprasRecepcionAsync
            Return MyBase.Channel.SelectReporteHistoricoComprasRecepcionAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Each report call is a fresh round trip and no result is kept, so running the same range
        ''' twice costs two requests and may return different rows if the data changed in between.
        ''' </summary>
        Public Function SelectReporteHistoricoGastosRecepcion(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoGastosRecepcion
            Return MyBase.Channel.SelectReporteHistoricoGastosRecepcion(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Async form of the reception expenses report; an error from the service surfaces only
        ''' through the returned Task.
        ''' </summary>
        Public Function SelectReporteHistoricoGastosRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoGastosRecepcionAsync
            Return MyBase.Channel.SelectReporteHistoricoGastosRecepcionAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' As an Integer, id_cliente_ws cannot be confused with the three strings at compile time,
        ''' but the three strings can be swapped among themselves without any error.
        ''' </summary>
        Public Function SelectReporteHistoricoGastosInternos(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoGastosInternos
            Return MyBase.Channel.SelectReporteHistoricoGastosInternos(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Task form of the internal expenses report, forwarding the same four values.
        ''' </summary>
        Public Function SelectReporteHistoricoGastosInternosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoGastosInternosAsync
            Return MyBase.Channel.SelectReporteHistoricoGastosInternosAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Shares its exact signature with SelectReporteHistoricoGastosInternos; both forward the
        ''' same four values, so which rows each includes is decided entirely by the service
        ''' operation named.
        ''' </summary>
        Public Function SelectReporteHistoricoGastosInternosReversados(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoGastosInternosReversados
            Return MyBase.Channel.SelectReporteHistoricoGastosInternosReversados(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Async twin of the reversed expenses report; the Task completes with the DataSet or with
        ''' the channel's error.
        ''' </summary>
        Public Function SelectReporteHistoricoGastosInternosReversadosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoGastosInternosReversadosAsync
            Return MyBase.Channel.SelectReporteHistoricoGastosInternosReversadosAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Start of the grouped reports. Any grouping happens in the service, because this client
        ''' forwards the four values and returns the DataSet unchanged.
        ''' </summary>
        Public Function SelectReporteHistoricoVentasAgrupadoPorClientes(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoVentasAgrupadoPorClientes
            Return MyBase.Channel.SelectReporteHistoricoVentasAgrupadoPorClientes(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' The signature takes no CancellationToken, so a slow report cannot be cancelled through
        ''' this call; the caller can only stop waiting on the Task or close the client.
        ''' </summary>
        Public Function SelectReporteHistoricoVentasAgrupadoPorClientesAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoVentasAgrupadoPorClientesAsync
            Return MyBase.Channel.SelectReporteHistoricoVentasAgrupadoPorClientesAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Same four-value shape as the grouped sales report, so switching between the two needs
        ''' only the method name.
        ''' </summary>
        Public Function SelectReporteHistoricoNCAgrupadoPorClientes(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoNCAgrupadoPorClientes
            Return MyBase.Channel.SelectReporteHistoricoNCAgrupadoPorClientes(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Task form of the grouped NC report.
        ''' </summary>
        Public Function SelectReporteHistoricoNCAgrupadoPorClientesAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoNCAgrupadoPorClientesAsync
            Return MyBase.Channel.SelectReporteHistoricoNCAgrupadoPorClientesAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Any summing or combining in this summary happens in the service; the client returns the
        ''' DataSet exactly as received and adds no totals of its own.
        ''' </summary>
        Public Function SelectReporteHistoricoResumenVentasNCAgrupadoPorClientes(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoResumenVentasNCAgrupadoPorClientes
            Return MyBase.Channel.SelectReporteHistoricoResumenVentasNCAgrupadoPorClientes(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Async form of the summary; await it before reading any table of the DataSet.
        ''' </summary>
        Public Function SelectReporteHistoricoResumenVentasNCAgrupadoPorClientesAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoResumenVentasNCAgrupadoPorClientesAsync
            Return MyBase.Channel.SelectReporteHistoricoResumenVentasNCAgrupadoPorClientesAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Grouping by Proveedores is done on the service side; the four arguments are the same in
        ''' kind as those of the customer-grouped reports.
        ''' </summary>
        Public Function SelectReporteHistoricoComprasAgrupadoPorProveedores(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoComprasAgrupadoPorProveedores
            Return MyBase.Channel.SelectReporteHistoricoComprasAgrupadoPorProveedores(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Task-returning form of the grouped purchases report.
        ''' </summary>
        Public Function SelectReporteHistoricoComprasAgrupadoPorProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoComprasAgrupadoPorProveedoresAsync
            Return MyBase.Channel.SelectReporteHistoricoComprasAgrupadoPorProveedoresAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Grouped NC purchases; forwards the shared four values, with no check on the date
        ''' strings.
        ''' </summary>
        Public Function SelectReporteHistoricoNCComprasAgrupadoPorProveedores(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoNCComprasAgrupadoPorProveedores
            Return MyBase.Channel.SelectReporteHistoricoNCComprasAgrupadoPorProveedores(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Async twin of the grouped NC purchases report.
        ''' </summary>
        Public Function SelectReporteHistoricoNCComprasAgrupadoPorProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoNCComprasAgrupadoPorProveedoresAsync
            Return MyBase.Channel.SelectReporteHistoricoNCComprasAgrupadoPorProveedoresAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Although it sits among the Proveedores reports, its name ends AgrupadoPorClientes; it
        ''' forwards to the channel member of exactly that name, so renaming the contract member
        ''' without this Implements clause stops compilation.
        ''' </summary>
        Public Function SelectReporteHistoricoResumenComprasNCAgrupadoPorClientes(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoResumenComprasNCAgrupadoPorClientes
            Return MyBase.Channel.SelectReporteHistoricoResumenComprasNCAgrupadoPorClientes(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Task form of that summary, with identical arguments.
        ''' </summary>
        Public Function SelectReporteHistoricoResumenComprasNCAgrupadoPorClientesAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoResumenComprasNCAgrupadoPorClientesAsync
            Return MyBase.Channel.SelectReporteHistoricoResumenComprasNCAgrupadoPorClientesAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Summary of reception data grouped per client; the reply's tables and columns are
        ''' whatever the service returns.
        ''' </summary>
        Public Function SelectReporteHistoricoResumenRecepcionAgrupadoPorClientes(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoResumenRecepcionAgrupadoPorClientes
            Return MyBase.Channel.SelectReporteHistoricoResumenRecepcionAgrupadoPorClientes(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Async form of the reception summary.
        ''' </summary>
        Public Function SelectReporteHistoricoResumenRecepcionAgrupadoPorClientesAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoResumenRecepcionAgrupadoPorClientesAsync
            Return MyBase.Channel.SelectReporteHistoricoResumenRecepcionAgrupadoPorClientesAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Takes no arguments at all, so no client id or date reaches the service. Each call is
        ''' still a separate round trip, and any caching of the returned DataTable is left to
        ''' callers.
        ''' </summary>
        Public Function SelectTipoPago() As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTipoPago
            ' Written without parentheses; Visual Basic still invokes the parameterless operation
            ' on the channel here and returns its DataTable.
            Return MyBase.Channel.SelectTipoPago
        End Function
        
        ''' <summary>
        ''' Task form of SelectTipoPago; the DataTable arrives only when the Task completes.
        ''' </summary>
        Public Function SelectTipoPagoAsync() As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTipoPagoAsync
            ' The same parenthesis-free call, which here starts the asynchronous operation and
            ' returns its Task.
            Return MyBase.Channel.SelectTipoPagoAsync
        End Function
        
        ''' <summary>
        ''' Credit sales report with the shared four-value shape; condicion_hacienda is still
        ''' required and is forwarded as given.
        ''' </summary>
        Public Function SelectReporteHistoricoVentasCredito(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoVentasCredito
            Return MyBase.Channel.SelectReporteHistoricoVentasCredito(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Async form of the credit sales report.
        ''' </summary>
        Public Function SelectReporteHistoricoVentasCreditoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoVentasCreditoAsync
            Return MyBase.Channel.SelectReporteHistoricoVentasCreditoAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' NC counterpart to the credit sales report, with an identical signature, so only the
        ''' method name separates the two.
        ''' </summary>
        Public Function SelectReporteHistoricoVentasNCCredito(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoVentasNCCredito
            Return MyBase.Channel.SelectReporteHistoricoVentasNCCredito(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Task form of the NC credit sales report.
        ''' </summary>
        Public Function SelectReporteHistoricoVentasNCCreditoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoVentasNCCreditoAsync
            Return MyBase.Channel.SelectReporteHistoricoVentasNCCreditoAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Credit purchases report; the date strings go out unparsed, so their format must match
        ''' what the service reads.
        ''' </summary>
        Public Function SelectReporteHistoricoComprasCredito(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoComprasCredito
            Return MyBase.Channel.SelectReporteHistoricoComprasCredito(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Async twin of the credit purchases report.
        ''' </summary>
        Public Function SelectReporteHistoricoComprasCreditoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoComprasCreditoAsync
            Return MyBase.Channel.SelectReporteHistoricoComprasCreditoAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' NC credit purchases; same four inputs, same lack of local checks.
        ''' </summary>
        Public Function SelectReporteHistoricoComprasNCCredito(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoComprasNCCredito
            Return MyBase.Channel.SelectReporteHistoricoComprasNCCredito(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Task-returning form of the NC credit purchases report.
        ''' </summary>
        Public Function SelectReporteHistoricoComprasNCCreditoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoComprasNCCreditoAsync
            Return MyBase.Channel.SelectReporteHistoricoComprasNCCreditoAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Summary of sales and NC on credit; any totals come from the service, not from this
        ''' client.
        ''' </summary>
        Public Function SelectReporteHistoricoResumenVentasNCCredito(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoResumenVentasNCCredito
            Return MyBase.Channel.SelectReporteHistoricoResumenVentasNCCredito(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Async form of the credit sales summary.
        ''' </summary>
        Public Function SelectReporteHistoricoResumenVentasNCCreditoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoResumenVentasNCCreditoAsync
            Return MyBase.Channel.SelectReporteHistoricoResumenVentasNCCreditoAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Purchase-side summary matching the sales one above, with the same signature shape.
        ''' </summary>
        Public Function SelectReporteHistoricoResumenComprasNCCredito(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoResumenComprasNCCredito
            Return MyBase.Channel.SelectReporteHistoricoResumenComprasNCCredito(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' Task form of the credit purchases summary.
        ''' </summary>
        Public Function SelectReporteHistoricoResumenComprasNCCreditoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectReporteHistoricoResumenComprasNCCreditoAsync
            Return MyBase.Channel.SelectReporteHistoricoResumenComprasNCCreditoAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
        
        ''' <summary>
        ''' The only input is the time-zone string and no client id is sent, so, as far as this call
        ''' goes, the result depends only on ZonaHoraria and on what the service holds.
        ''' </summary>
        Public Function SelectNotificacionMantenimiento(ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNotificacionMantenimiento
            Return MyBase.Channel.SelectNotificacionMantenimiento(ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form; the DataSet comes with the completed Task.
        ''' </summary>
        Public Function SelectNotificacionMantenimientoAsync(ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNotificacionMantenimientoAsync
            Return MyBase.Channel.SelectNotificacionMantenimientoAsync(ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' fecha_inicio, fecha_fin and activo are strings, so their accepted formats and values are
        ''' set by the service and not enforced here. email_clientes_fentabex is one string, so any
        ''' list must be packed into it by the caller. A False result and an exception are different
        ''' outcomes.
        ''' </summary>
        Public Function InsertMensajeMasivo(ByVal titulo As String, ByVal mensaje As String, ByVal prioridad As Integer, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal email_clientes_fentabex As String, ByVal activo As String, ByVal pZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.InsertMensajeMasivo
            ' prioridad is the only non-string input. The eight values go out in declared order,
            ' so swapping fecha_inicio and fecha_fin, or titulo and mensaje, at a call site still
            ' compiles and is sent as written.
            Return MyBase.Channel.InsertMensajeMasivo(titulo, mensaje, prioridad, fecha_inicio, fecha_fin, email_clientes_fentabex, activo, pZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same eight arguments as InsertMensajeMasivo; the Boolean can be read only after the
        ''' returned Task completes.
        ''' </summary>
        Public Function InsertMensajeMasivoAsync(ByVal titulo As String, ByVal mensaje As String, ByVal prioridad As Integer, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal email_clientes_fentabex As String, ByVal activo As String, ByVal pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.InsertMensajeMasivoAsync
            Return MyBase.Channel.InsertMensajeMasivoAsync(titulo, mensaje, prioridad, fecha_inicio, fecha_fin, email_clientes_fentabex, activo, pZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes 26 positional arguments, 20 of them strings, with four adjacent Integer ids at the
        ''' front, so a misplaced argument usually still compiles and is sent in the wrong slot.
        ''' isguardado is a String rather than a Boolean, so the service fixes its accepted values.
        ''' This list ends with ZonaHoraria then Usuario, while ProcesoDetalleNCTemporales and
        ''' ProcesoImpuestoDetalleNCTemporal end with Usuario then ZonaHoraria. Both are strings, so
        ''' copying a call between these methods swaps them silently.
        ''' </summary>
        Public Function ProcesoNCTemporalesRecepcion(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal id_documento_interno As Integer, ByVal consecutivoMH As String, ByVal documento_xml As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal numero_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal motivo_nc As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNCTemporalesRecepcion
            Return MyBase.Channel.ProcesoNCTemporalesRecepcion(id_cliente_ws, id_facturaPV, id_DocumentoPV, id_documento_interno, consecutivoMH, documento_xml, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, nom_formaPago, id_codigo_referencia, numero_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, motivo_nc, isguardado, pCodigoAfiliado, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Async twin with the identical 26-argument list; the same ordering rules apply, and the
        ''' DataSet is available only once the Task completes.
        ''' </summary>
        Public Function ProcesoNCTemporalesRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal id_documento_interno As Integer, ByVal consecutivoMH As String, ByVal documento_xml As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal numero_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal motivo_nc As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNCTemporalesRecepcionAsync
            Return MyBase.Channel.ProcesoNCTemporalesRecepcionAsync(id_cliente_ws, id_facturaPV, id_DocumentoPV, id_documento_interno, consecutivoMH, documento_xml, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, nom_formaPago, id_codigo_referencia, numero_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, motivo_nc, isguardado, pCodigoAfiliado, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' cant, PrecioCompraNew and descuentonew sit side by side as Decimals, as do monto_total
        ''' and monto_impuesto_neto, so swapping any two of them compiles. No arithmetic happens
        ''' here. For example, cant 2, PrecioCompraNew 10, descuentonew 0 and monto_total 25 are
        ''' sent as they are, with no check that the total agrees with the line values.
        ''' </summary>
        Public Function ProcesoDetalleNCTemporales(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nombre_producto_proveedor As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal cod_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal monto_total As Decimal, ByVal monto_impuesto_neto As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleNCTemporales
            Return MyBase.Channel.ProcesoDetalleNCTemporales(id_cliente_ws, id_facturaPV, codigo_producto, nombre_producto_proveedor, nom_localizacion, cant, PrecioCompraNew, descuentonew, unidad_medida, unidad_medida_comercial, cod_proveedor, identificacion_numero_proveedor, identificacion_tipo_proveedor, monto_total, monto_impuesto_neto, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form with the same 17 arguments in the same order, ending Usuario then ZonaHoraria.
        ''' </summary>
        Public Function ProcesoDetalleNCTemporalesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nombre_producto_proveedor As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal cod_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal monto_total As Decimal, ByVal monto_impuesto_neto As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleNCTemporalesAsync
            Return MyBase.Channel.ProcesoDetalleNCTemporalesAsync(id_cliente_ws, id_facturaPV, codigo_producto, nombre_producto_proveedor, nom_localizacion, cant, PrecioCompraNew, descuentonew, unidad_medida, unidad_medida_comercial, cod_proveedor, identificacion_numero_proveedor, identificacion_tipo_proveedor, monto_total, monto_impuesto_neto, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' porcentaje_exoneracion is an Integer, so only whole percentages fit; converting 12.5
        ''' with CInt sends 12, because CInt rounds halves to the even neighbour. factorIVA,
        ''' monto_impuesto and SUB_TOTAL_DESC are adjacent Decimals taken as given, and none is
        ''' computed from the others or from tarifa here.
        ''' </summary>
        Public Function ProcesoImpuestoDetalleNCTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_producto As String, ByVal codigo As String, ByVal tarifa As Decimal, ByVal codigotarifa As String, ByVal factorIVA As Decimal, ByVal monto_impuesto As Decimal, ByVal SUB_TOTAL_DESC As Decimal, ByVal porcentaje_exoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImpuestoDetalleNCTemporal
            Return MyBase.Channel.ProcesoImpuestoDetalleNCTemporal(id_cliente_ws, id_facturaPV, id_linea, nom_localizacion, identificacion_proveedor, id_tipo_identificacion, codigo_producto, codigo, tarifa, codigotarifa, factorIVA, monto_impuesto, SUB_TOTAL_DESC, porcentaje_exoneracion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form; the Boolean is the Task's result, and a channel error faults the Task
        ''' instead.
        ''' </summary>
        Public Function ProcesoImpuestoDetalleNCTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_producto As String, ByVal codigo As String, ByVal tarifa As Decimal, ByVal codigotarifa As String, ByVal factorIVA As Decimal, ByVal monto_impuesto As Decimal, ByVal SUB_TOTAL_DESC As Decimal, ByVal porcentaje_exoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImpuestoDetalleNCTemporalAsync
            Return MyBase.Channel.ProcesoImpuestoDetalleNCTemporalAsync(id_cliente_ws, id_facturaPV, id_linea, nom_localizacion, identificacion_proveedor, id_tipo_identificacion, codigo_producto, codigo, tarifa, codigotarifa, factorIVA, monto_impuesto, SUB_TOTAL_DESC, porcentaje_exoneracion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Lists temporary NC records for one client and location; localizacion is passed as a
        ''' plain string with no trimming or case change.
        ''' </summary>
        Public Function SelectNCTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCTempRecepcionCorreo
            Return MyBase.Channel.SelectNCTempRecepcionCorreo(id_cliente_ws, localizacion)
        End Function
        
        ''' <summary>
        ''' Task form of the unfiltered listing.
        ''' </summary>
        Public Function SelectNCTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCTempRecepcionCorreoAsync
            Return MyBase.Channel.SelectNCTempRecepcionCorreoAsync(id_cliente_ws, localizacion)
        End Function
        
        ''' <summary>
        ''' All five filter values are strings passed as given, including fecha_inicio and
        ''' fecha_fin. Nothing here drops empty filters or converts the dates, so only the service
        ''' decides how a blank nro_documento or clave is treated.
        ''' </summary>
        Public Function SelectNCTempRecepcionCorreoFiltro(ByVal id_cliente_ws As Integer, ByVal localizacion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal nro_documento As String, ByVal clave As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCTempRecepcionCorreoFiltro
            Return MyBase.Channel.SelectNCTempRecepcionCorreoFiltro(id_cliente_ws, localizacion, fecha_inicio, fecha_fin, nro_documento, clave)
        End Function
        
        ''' <summary>
        ''' Async form of the filtered listing, same six arguments.
        ''' </summary>
        Public Function SelectNCTempRecepcionCorreoFiltroAsync(ByVal id_cliente_ws As Integer, ByVal localizacion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal nro_documento As String, ByVal clave As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCTempRecepcionCorreoFiltroAsync
            Return MyBase.Channel.SelectNCTempRecepcionCorreoFiltroAsync(id_cliente_ws, localizacion, fecha_inicio, fecha_fin, nro_documento, clave)
        End Function
        
        ''' <summary>
        ''' id_documento and txtDocu are adjacent Integers, so exchanging them at a call site
        ''' compiles and sends each in the other's slot.
        ''' </summary>
        Public Function SelectNCTemporalTotales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCTemporalTotales
            Return MyBase.Channel.SelectNCTemporalTotales(id_cliente_ws, UsuarioUbicacion, id_documento, txtDocu)
        End Function
        
        ''' <summary>
        ''' Task form of the totals query.
        ''' </summary>
        Public Function SelectNCTemporalTotalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCTemporalTotalesAsync
            Return MyBase.Channel.SelectNCTemporalTotalesAsync(id_cliente_ws, UsuarioUbicacion, id_documento, txtDocu)
        End Function
        
        ''' <summary>
        ''' num_documento is an Integer here, while SelectNCTempRecepcionCorreoFiltro takes
        ''' nro_documento as a String, so a value taken from one needs conversion before it can be
        ''' passed to the other.
        ''' </summary>
        Public Function SelectProductosNCTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosNCTempRecepcionCorreo
            Return MyBase.Channel.SelectProductosNCTempRecepcionCorreo(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        ''' <summary>
        ''' Async twin of the products query.
        ''' </summary>
        Public Function SelectProductosNCTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosNCTempRecepcionCorreoAsync
            Return MyBase.Channel.SelectProductosNCTempRecepcionCorreoAsync(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        ''' <summary>
        ''' Returns a String rather than a Boolean, so the service alone sets how that text should
        ''' be read.
        ''' </summary>
        Public Function ValidarDatosHacienda(ByVal id_cliente_ws As Integer) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarDatosHacienda
            Return MyBase.Channel.ValidarDatosHacienda(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Task form; the String is read from the completed Task.
        ''' </summary>
        Public Function ValidarDatosHaciendaAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarDatosHaciendaAsync
            Return MyBase.Channel.ValidarDatosHaciendaAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Takes a single date string, Fecha_ini, with no end date, unlike the report queries. The
        ''' client id here is named pClienteWS and is forwarded as an Integer in the first slot, as
        ''' elsewhere.
        ''' </summary>
        Public Function ObtenerInformacionCierreGenral(ByVal pClienteWS As Integer, ByVal Fecha_ini As String, ByVal UsuarioCierre As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerInformacionCierreGenral
            Return MyBase.Channel.ObtenerInformacionCierreGenral(pClienteWS, Fecha_ini, UsuarioCierre, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form of the closing query.
        ''' </summary>
        Public Function ObtenerInformacionCierreGenralAsync(ByVal pClienteWS As Integer, ByVal Fecha_ini As String, ByVal UsuarioCierre As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerInformacionCierreGenralAsync
            Return MyBase.Channel.ObtenerInformacionCierreGenralAsync(pClienteWS, Fecha_ini, UsuarioCierre, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' A Sub, so the caller gets no result and only an exception signals failure. fechaini is a
        ''' Date here, though the report queries take dates as strings. The six Decimal amounts are
        ''' adjacent, and nothing ties them to each other or to pData, so a swapped or stale figure
        ''' is sent as given.
        ''' </summary>
        Public Sub PrintTicketCierreGeneral(ByVal pData As System.Data.DataSet, ByVal fechaini As Date, ByVal montcierre As Decimal, ByVal saldocaja As Decimal, ByVal balance As Decimal, ByVal apertur As Decimal, ByVal totalgasto As Decimal, ByVal totalventas As Decimal, ByVal pReimpresion As Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketCierreGeneral
            MyBase.Channel.PrintTicketCierreGeneral(pData, fechaini, montcierre, saldocaja, balance, apertur, totalgasto, totalventas, pReimpresion)
        End Sub
        
        ''' <summary>
        ''' Returns a plain Task with no value; awaiting it is the only way to learn that the print
        ''' call finished or failed.
        ''' </summary>
        Public Function PrintTicketCierreGeneralAsync(ByVal pData As System.Data.DataSet, ByVal fechaini As Date, ByVal montcierre As Decimal, ByVal saldocaja As Decimal, ByVal balance As Decimal, ByVal apertur As Decimal, ByVal totalgasto As Decimal, ByVal totalventas As Decimal, ByVal pReimpresion As Boolean) As System.Threading.Tasks.Task Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketCierreGeneralAsync
            Return MyBase.Channel.PrintTicketCierreGeneralAsync(pData, fechaini, montcierre, saldocaja, balance, apertur, totalgasto, totalventas, pReimpresion)
        End Function
        
        ''' <summary>
        ''' Even this lookup from a name to an index is a service round trip, and the result is not
        ''' cached, so calling it once per ticket adds one request each time.
        ''' </summary>
        Public Function RetornarIndiceTipoPapel(ByVal pTipoPapel As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.RetornarIndiceTipoPapel
            Return MyBase.Channel.RetornarIndiceTipoPapel(pTipoPapel)
        End Function
        
        ''' <summary>
        ''' Task form; the Integer is the Task's result.
        ''' </summary>
        Public Function RetornarIndiceTipoPapelAsync(ByVal pTipoPapel As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.RetornarIndiceTipoPapelAsync
            Return MyBase.Channel.RetornarIndiceTipoPapelAsync(pTipoPapel)
        End Function
        
        ''' <summary>
        ''' Lookup in the other direction, also computed by the service; nothing here enforces that
        ''' the two lookups agree for every value.
        ''' </summary>
        Public Function RetornarTipoPapel(ByVal pIndice As Integer) As String Implements ValraVo.WSwolkPV.FentabexToolsService.RetornarTipoPapel
            Return MyBase.Channel.RetornarTipoPapel(pIndice)
        End Function
        
        ''' <summary>
        ''' Async form of the index-to-name lookup.
        ''' </summary>
        Public Function RetornarTipoPapelAsync(ByVal pIndice As Integer) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.RetornarTipoPapelAsync
            Return MyBase.Channel.RetornarTipoPapelAsync(pIndice)
        End Function
        
        ''' <summary>
        ''' pPagaCon and pVuelto are adjacent Decimals forwarded without being compared, so passing
        ''' them in the wrong order compiles. As a Sub, it reports failure only by exception.
        ''' </summary>
        Public Sub PrintTicket(ByVal pData As System.Data.DataSet, ByVal pPagaCon As Decimal, ByVal pVuelto As Decimal, ByVal NombreUsuario As String, ByVal pReimpresion As Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicket
            MyBase.Channel.PrintTicket(pData, pPagaCon, pVuelto, NombreUsuario, pReimpresion)
        End Sub
        
        ''' <summary>
        ''' Task form; await it to observe completion or any error.
        ''' </summary>
        Public Function PrintTicketAsync(ByVal pData As System.Data.DataSet, ByVal pPagaCon As Decimal, ByVal pVuelto As Decimal, ByVal NombreUsuario As String, ByVal pReimpresion As Boolean) As System.Threading.Tasks.Task Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketAsync
            Return MyBase.Channel.PrintTicketAsync(pData, pPagaCon, pVuelto, NombreUsuario, pReimpresion)
        End Function
        
        ''' <summary>
        ''' The first nine arguments are consecutive strings, including both XML documents and
        ''' pFecha, so any two can be swapped without a compile error. pCorreos is a single string,
        ''' so any several addresses must already be packed into it in whatever form the service
        ''' reads. pEmisor travels as a whole DataTable.
        ''' </summary>
        Public Function EnviarCorreo(ByVal pTipoDocumento As String, ByVal pCorreos As String, ByVal pIdDocumento As String, ByVal pXmlDocumento As String, ByVal pXmlHacienda As String, ByVal pConsecutivo As String, ByVal pFecha As String, ByVal pEstado As String, ByVal pClave As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.EnviarCorreo
            Return MyBase.Channel.EnviarCorreo(pTipoDocumento, pCorreos, pIdDocumento, pXmlDocumento, pXmlHacienda, pConsecutivo, pFecha, pEstado, pClave, pEmisor, pNombreReceptor, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form; the Boolean comes with the completed Task, and a channel error faults it.
        ''' </summary>
        Public Function EnviarCorreoAsync(ByVal pTipoDocumento As String, ByVal pCorreos As String, ByVal pIdDocumento As String, ByVal pXmlDocumento As String, ByVal pXmlHacienda As String, ByVal pConsecutivo As String, ByVal pFecha As String, ByVal pEstado As String, ByVal pClave As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.EnviarCorreoAsync
            Return MyBase.Channel.EnviarCorreoAsync(pTipoDocumento, pCorreos, pIdDocumento, pXmlDocumento, pXmlHacienda, pConsecutivo, pFecha, pEstado, pClave, pEmisor, pNombreReceptor, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' This client reads no network adapter itself; the string is whatever the service computes
        ''' and returns.
        ''' </summary>
        Public Function getMacAddress() As String Implements ValraVo.WSwolkPV.FentabexToolsService.getMacAddress
            ' Parameterless call written without parentheses, which still invokes the operation.
            Return MyBase.Channel.getMacAddress
        End Function
        
        ''' <summary>
        ''' Task form of the same lookup.
        ''' </summary>
        Public Function getMacAddressAsync() As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.getMacAddressAsync
            Return MyBase.Channel.getMacAddressAsync
        End Function
        
        ''' <summary>
        ''' Sends only the four strings and reads no file itself, so whatever pLocalPath names is
        ''' resolved by the service's code, not here. The returned String is passed back as
        ''' received, and the service sets its meaning.
        ''' </summary>
        Public Function SaveBlob(ByVal pLocalPath As String, ByVal pLocalfileName As String, ByVal pExtensionFile As String, ByVal pContainerName As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.SaveBlob
            Return MyBase.Channel.SaveBlob(pLocalPath, pLocalfileName, pExtensionFile, pContainerName)
        End Function
        
        ''' <summary>
        ''' Async form with the same four strings.
        ''' </summary>
        Public Function SaveBlobAsync(ByVal pLocalPath As String, ByVal pLocalfileName As String, ByVal pExtensionFile As String, ByVal pContainerName As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.SaveBlobAsync
            Return MyBase.Channel.SaveBlobAsync(pLocalPath, pLocalfileName, pExtensionFile, pContainerName)
        End Function
        
        ''' <summary>
        ''' The dates arrive as Date values, but montoInicialCaja and montoFinalCaja are strings, so
        ''' formatting the amounts is the caller's job and no numeric check happens here. Nothing
        ''' checks that fechaAperturaCaja precedes fechaCierreCaja.
        ''' </summary>
        Public Sub PrintResumenGeneralCaja(ByVal movimientosCuentas As System.Data.DataTable, ByVal fechaAperturaCaja As Date, ByVal fechaCierreCaja As Date, ByVal montoInicialCaja As String, ByVal montoFinalCaja As String, ByVal usuarioCierre As String, ByVal id_cliente_ws As Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.PrintResumenGeneralCaja
            MyBase.Channel.PrintResumenGeneralCaja(movimientosCuentas, fechaAperturaCaja, fechaCierreCaja, montoInicialCaja, montoFinalCaja, usuarioCierre, id_cliente_ws)
        End Sub
        
        ''' <summary>
        ''' Task form of the general summary print; it carries no value.
        ''' </summary>
        Public Function PrintResumenGeneralCajaAsync(ByVal movimientosCuentas As System.Data.DataTable, ByVal fechaAperturaCaja As Date, ByVal fechaCierreCaja As Date, ByVal montoInicialCaja As String, ByVal montoFinalCaja As String, ByVal usuarioCierre As String, ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task Implements ValraVo.WSwolkPV.FentabexToolsService.PrintResumenGeneralCajaAsync
            Return MyBase.Channel.PrintResumenGeneralCajaAsync(movimientosCuentas, fechaAperturaCaja, fechaCierreCaja, montoInicialCaja, montoFinalCaja, usuarioCierre, id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Its signature matches PrintResumenGeneralCaja exactly, so calling one for the other
        ''' compiles and runs; only the method name decides which printout the service produces.
        ''' </summary>
        Public Sub PrintResumenDetalladoCaja(ByVal movimientosCuentas As System.Data.DataTable, ByVal fechaAperturaCaja As Date, ByVal fechaCierreCaja As Date, ByVal montoInicialCaja As String, ByVal montoFinalCaja As String, ByVal usuarioCierre As String, ByVal id_cliente_ws As Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.PrintResumenDetalladoCaja
            MyBase.Channel.PrintResumenDetalladoCaja(movimientosCuentas, fechaAperturaCaja, fechaCierreCaja, montoInicialCaja, montoFinalCaja, usuarioCierre, id_cliente_ws)
        End Sub
        
        ''' <summary>
        ''' Async form of the detailed summary print.
        ''' </summary>
        Public Function PrintResumenDetalladoCajaAsync(ByVal movimientosCuentas As System.Data.DataTable, ByVal fechaAperturaCaja As Date, ByVal fechaCierreCaja As Date, ByVal montoInicialCaja As String, ByVal montoFinalCaja As String, ByVal usuarioCierre As String, ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task Implements ValraVo.WSwolkPV.FentabexToolsService.PrintResumenDetalladoCajaAsync
            Return MyBase.Channel.PrintResumenDetalladoCajaAsync(movimientosCuentas, fechaAperturaCaja, fechaCierreCaja, montoInicialCaja, montoFinalCaja, usuarioCierre, id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Returns a Dictionary(Of String, Object): the service supplies the keys, and the caller
        ''' must cast the values. Reading a missing key through the indexer throws
        ''' KeyNotFoundException, so TryGetValue or ContainsKey is the way to probe optional
        ''' entries. The parameter is spelled id_clientews here, not id_cliente_ws.
        ''' </summary>
        Public Function GetConfigTributaria(ByVal id_clientews As Integer) As System.Collections.Generic.Dictionary(Of String, Object) Implements ValraVo.WSwolkPV.FentabexToolsService.GetConfigTributaria
            Return MyBase.Channel.GetConfigTributaria(id_clientews)
        End Function
        
        ''' <summary>
        ''' Task form; the dictionary is the Task's result.
        ''' </summary>
        Public Function GetConfigTributariaAsync(ByVal id_clientews As Integer) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, Object)) Implements ValraVo.WSwolkPV.FentabexToolsService.GetConfigTributariaAsync
            Return MyBase.Channel.GetConfigTributariaAsync(id_clientews)
        End Function
        
        ''' <summary>
        ''' Synchronous only: no Async form sits beside it in this class, so async callers either
        ''' block a thread for this round trip or wrap the call themselves. The service does the
        ''' transformation; this client only forwards DataSinEncriptar and returns the reply.
        ''' </summary>
        Public Function EncriptarData(ByVal DataSinEncriptar As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.EncriptarData
            Return MyBase.Channel.EncriptarData(DataSinEncriptar)
        End Function
    End Class
End Namespace
