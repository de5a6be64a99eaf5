' A partial WCF client for a service's table ("mesa") queries. Each method sends its arguments
' unchanged through ClientBase's Channel and returns the service's DataSet, either directly or as
' a Task from the Async form. No state is kept between calls beyond the channel the base class
' manages.
Option Strict On
Option Explicit On


Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' The parameter order here puts nom_localizacion before id_mesa, and id_mesa is an
        ''' Integer, unlike SelectMesaPVId, so positional calls must follow each signature.
        ''' </summary>
        Public Function SelectMesaFacturasPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal fecha_ini As String, ByVal fecha_fin As String, ByVal moneda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMesaFacturasPVAsync
            Return MyBase.Channel.SelectMesaFacturasPVAsync(id_cliente_ws, nom_localizacion, id_mesa, fecha_ini, fecha_fin, moneda)
        End Function
        
        ''' <summary>
        ''' Blocks until the service replies; the Async form below sends the same arguments and
        ''' returns a Task instead.
        ''' </summary>
        Public Function SelectMesaPVId(ByVal id_cliente_ws As Integer, ByVal id_mesa As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMesaPVId
            Return MyBase.Channel.SelectMesaPVId(id_cliente_ws, id_mesa, nom_localizacion)
        End Function
        
        Public Function SelectMesaPVIdAsync(ByVal id_cliente_ws As Integer, ByVal id_mesa As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMesaPVIdAsync
            Return MyBase.Channel.SelectMesaPVIdAsync(id_cliente_ws, id_mesa, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' The busqueda text goes to the service as given; any filtering by it happens there, not
        ''' in this client.
        ''' </summary>
        Public Function SelectMesas(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMesas
            Return MyBase.Channel.SelectMesas(id_cliente_ws, busqueda, nom_localizacion)
        End Function
        
        Public Function SelectMesasAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMesasAsync
            Return MyBase.Channel.SelectMesasAsync(id_cliente_ws, busqueda, nom_localizacion)
        End Function
        
    End Class
End Namespace
