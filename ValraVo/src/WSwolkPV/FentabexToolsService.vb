Option Strict On
Option Explicit On

Namespace WSwolkPV
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="WSwolkPV.FentabexToolsService")>  _
    Public Interface FentabexToolsService

        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleProformasPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleProformasPVAsyncResponse")>  _
        Function ProcesoDetalleProformasPVAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleProformasPVConExoneracion", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleProformasPVConExoneracionResponse")>  _
        Function ProcesoDetalleProformasPVConExoneracion(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal precio_extra As String, ByVal fecha_emision_exoneracion As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleProformasPVConExoneracionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleProformasPVConExoneracionAsyncResponse")>  _
        Function ProcesoDetalleProformasPVConExoneracionAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal precio_extra As String, ByVal fecha_emision_exoneracion As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoConvertirProformaFacturaPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoConvertirProformaFacturaPVResponse")>  _
        Function ProcesoConvertirProformaFacturaPV(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal nom_localizacion As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoConvertirProformaFacturaPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoConvertirProformaFacturaPVAsyncResponse")>  _
        Function ProcesoConvertirProformaFacturaPVAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal nom_localizacion As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosProformaUbicaGrid", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosProformaUbicaGridResponse")>  _
        Function SelectProductosProformaUbicaGrid(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosProformaUbicaGridAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosProformaUbicaGridAsyncResponse")>  _
        Function SelectProductosProformaUbicaGridAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoProformasConFiltros", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoProformasConFiltrosResponse")>  _
        Function SelecthistoricoProformasConFiltros(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoProformasConFiltrosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoProformasConFiltrosAsyncResponse")>  _
        Function SelecthistoricoProformasConFiltrosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoProformas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoProformasResponse")>  _
        Function SelecthistoricoProformas(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoProformasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoProformasAsyncResponse")>  _
        Function SelecthistoricoProformasAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImprimirTicketProforma", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImprimirTicketProformaResponse")>  _
        Function ProcesoImprimirTicketProforma(ByVal id_cliente_ws As Integer, ByVal id_proforma As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImprimirTicketProformaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImprimirTicketProformaAsyncResponse")>  _
        Function ProcesoImprimirTicketProformaAsync(ByVal id_cliente_ws As Integer, ByVal id_proforma As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/Selectproformatotales", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectproformatotalesResponse")>  _
        Function Selectproformatotales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal txtDocu As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectproformatotalesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectproformatotalesAsyncResponse")>  _
        Function SelectproformatotalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ComprobarExistenciaProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/ComprobarExistenciaProductoResponse")>  _
        Function ComprobarExistenciaProducto(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cantidad As Decimal) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ComprobarExistenciaProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ComprobarExistenciaProductoAsyncResponse")>  _
        Function ComprobarExistenciaProductoAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cantidad As Decimal) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaProformaPV", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaProformaPVResponse")>  _
        Function EliminarLineaProformaPV(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaProformaPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaProformaPVAsyncResponse")>  _
        Function EliminarLineaProformaPVAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocumentoHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocumentoHaciendaResponse")>  _
        Function ProcesarDocumentoHacienda(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal UsuarioSucursal As String, ByVal UsuarioTerminal As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Collections.Generic.Dictionary(Of String, String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocumentoHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocumentoHaciendaAsyncResponse")>  _
        Function ProcesarDocumentoHaciendaAsync(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal UsuarioSucursal As String, ByVal UsuarioTerminal As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocHaciendaResponse")>  _
        Function ProcesarDocHacienda(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal ClaveFactura As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Collections.Generic.Dictionary(Of String, String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocHaciendaAsyncResponse")>  _
        Function ProcesarDocHaciendaAsync(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal ClaveFactura As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerParametroEmpresaPorClave", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerParametroEmpresaPorClaveResponse")>  _
        Function ObtenerParametroEmpresaPorClave(ByVal id_cliente_ws As Integer, ByVal clave As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerParametroEmpresaPorClaveAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerParametroEmpresaPorClaveAsyncResponse")>  _
        Function ObtenerParametroEmpresaPorClaveAsync(ByVal id_cliente_ws As Integer, ByVal clave As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocHaciendaSF", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocHaciendaSFResponse")>  _
        Function ProcesarDocHaciendaSF(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pNombreReceptor As String, ByVal ClaveFactura As String, ByVal ZonaHoraria As String, ByVal Usuario As String, ByVal isNuevo As Boolean) As System.Collections.Generic.Dictionary(Of String, String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocHaciendaSFAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocHaciendaSFAsyncResponse")>  _
        Function ProcesarDocHaciendaSFAsync(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pNombreReceptor As String, ByVal ClaveFactura As String, ByVal ZonaHoraria As String, ByVal Usuario As String, ByVal isNuevo As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocumentoGoSocket", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocumentoGoSocketResponse")>  _
        Function ProcesarDocumentoGoSocket(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pNombreReceptor As String, ByVal ClaveFactura As String, ByVal ZonaHoraria As String, ByVal Usuario As String, ByVal isNuevo As Boolean) As System.Collections.Generic.Dictionary(Of String, String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocumentoGoSocketAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocumentoGoSocketAsyncResponse")>  _
        Function ProcesarDocumentoGoSocketAsync(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pNombreReceptor As String, ByVal ClaveFactura As String, ByVal ZonaHoraria As String, ByVal Usuario As String, ByVal isNuevo As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerClaveFacturaYEstado", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerClaveFacturaYEstadoResponse")>  _
        Function ObtenerClaveFacturaYEstado(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Collections.Generic.Dictionary(Of String, String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerClaveFacturaYEstadoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerClaveFacturaYEstadoAsyncResponse")>  _
        Function ObtenerClaveFacturaYEstadoAsync(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarEstadoDocumentoHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarEstadoDocumentoHaciendaResponse")>  _
        Function ConsultarEstadoDocumentoHacienda(ByVal pIdDocumento As String, ByVal pTipoDocumento As String, ByVal pClave As String, ByVal pConsecutivo As String, ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarEstadoDocumentoHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarEstadoDocumentoHaciendaAsyncResponse")>  _
        Function ConsultarEstadoDocumentoHaciendaAsync(ByVal pIdDocumento As String, ByVal pTipoDocumento As String, ByVal pClave As String, ByVal pConsecutivo As String, ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocumentoHaciendaRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocumentoHaciendaRecepcionResponse")>  _
        Function ProcesarDocumentoHaciendaRecepcion(ByVal id_cliente_ws As Integer, ByVal dt As System.Data.DataTable, ByVal UsuarioSucursal As String, ByVal UsuarioTerminal As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Collections.Generic.Dictionary(Of String, String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocumentoHaciendaRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocumentoHaciendaRecepcionAsyncResponse")>  _
        Function ProcesarDocumentoHaciendaRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal dt As System.Data.DataTable, ByVal UsuarioSucursal As String, ByVal UsuarioTerminal As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizarCertficiP12", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizarCertficiP12Response")>  _
        Function ActualizarCertficiP12(ByVal id_cliente_ws As Integer, ByVal CertifiP12 As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizarCertficiP12Async", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizarCertficiP12AsyncResponse")>  _
        Function ActualizarCertficiP12Async(ByVal id_cliente_ws As Integer, ByVal CertifiP12 As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/Procesartickethaciendaauto", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesartickethaciendaautoResponse")>  _
        Function Procesartickethaciendaauto(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal pIdClienteWS As Integer, ByVal pUsuario As String, ByVal pZonaHoraria As String) As System.Collections.Generic.Dictionary(Of String, String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesartickethaciendaautoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesartickethaciendaautoAsyncResponse")>  _
        Function ProcesartickethaciendaautoAsync(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal pIdClienteWS As Integer, ByVal pUsuario As String, ByVal pZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerInformacionFactura", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerInformacionFacturaResponse")>  _
        Function ObtenerInformacionFactura(ByVal pClienteWS As Integer, ByVal pIdFactura As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerInformacionFacturaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerInformacionFacturaAsyncResponse")>  _
        Function ObtenerInformacionFacturaAsync(ByVal pClienteWS As Integer, ByVal pIdFactura As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerInformacionFacturaImprimirPedidos", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerInformacionFacturaImprimirPedidosResponse")>  _
        Function ObtenerInformacionFacturaImprimirPedidos(ByVal pClienteWS As Integer, ByVal pIdFactura As Integer, ByVal nombre_tipo As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerInformacionFacturaImprimirPedidosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerInformacionFacturaImprimirPedidosAsyncResponse")>  _
        Function ObtenerInformacionFacturaImprimirPedidosAsync(ByVal pClienteWS As Integer, ByVal pIdFactura As Integer, ByVal nombre_tipo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerInformacionProforma", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerInformacionProformaResponse")>  _
        Function ObtenerInformacionProforma(ByVal pClienteWS As Integer, ByVal pIdProforma As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerInformacionProformaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerInformacionProformaAsyncResponse")>  _
        Function ObtenerInformacionProformaAsync(ByVal pClienteWS As Integer, ByVal pIdProforma As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ReversarNDIncompletasClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/ReversarNDIncompletasClientesResponse")>  _
        Function ReversarNDIncompletasClientes(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ReversarNDIncompletasClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ReversarNDIncompletasClientesAsyncResponse")>  _
        Function ReversarNDIncompletasClientesAsync(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCIncompletasProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCIncompletasProveedoresResponse")>  _
        Function SelectNCIncompletasProveedores(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCIncompletasProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCIncompletasProveedoresAsyncResponse")>  _
        Function SelectNCIncompletasProveedoresAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ReversarNCIncompletasProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/ReversarNCIncompletasProveedoresResponse")>  _
        Function ReversarNCIncompletasProveedores(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ReversarNCIncompletasProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ReversarNCIncompletasProveedoresAsyncResponse")>  _
        Function ReversarNCIncompletasProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDIncompletasProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDIncompletasProveedoresResponse")>  _
        Function SelectNDIncompletasProveedores(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDIncompletasProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDIncompletasProveedoresAsyncResponse")>  _
        Function SelectNDIncompletasProveedoresAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ReversarNDIncompletasProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/ReversarNDIncompletasProveedoresResponse")>  _
        Function ReversarNDIncompletasProveedores(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ReversarNDIncompletasProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ReversarNDIncompletasProveedoresAsyncResponse")>  _
        Function ReversarNDIncompletasProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturasCompracreditoFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturasCompracreditoFiltroResponse")>  _
        Function SelectfacturasCompracreditoFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturasCompracreditoFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturasCompracreditoFiltroAsyncResponse")>  _
        Function SelectfacturasCompracreditoFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoVentas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoVentasResponse")>  _
        Function SelecthistoricoVentas(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoVentasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoVentasAsyncResponse")>  _
        Function SelecthistoricoVentasAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCClientesResponse")>  _
        Function SelecthistoricoNCClientes(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCClientesAsyncResponse")>  _
        Function SelecthistoricoNCClientesAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCProveedoresResponse")>  _
        Function SelecthistoricoNCProveedores(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCProveedoresAsyncResponse")>  _
        Function SelecthistoricoNCProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoGastos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoGastosResponse")>  _
        Function SelecthistoricoGastos(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoGastosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoGastosAsyncResponse")>  _
        Function SelecthistoricoGastosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoIngresosEntradas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoIngresosEntradasResponse")>  _
        Function SelecthistoricoIngresosEntradas(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoIngresosEntradasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoIngresosEntradasAsyncResponse")>  _
        Function SelecthistoricoIngresosEntradasAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricocierresCajas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricocierresCajasResponse")>  _
        Function SelecthistoricocierresCajas(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricocierresCajasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricocierresCajasAsyncResponse")>  _
        Function SelecthistoricocierresCajasAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/Selectcajasdeldia", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectcajasdeldiaResponse")>  _
        Function Selectcajasdeldia(ByVal id_cliente_ws As Integer, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectcajasdeldiaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectcajasdeldiaAsyncResponse")>  _
        Function SelectcajasdeldiaAsync(ByVal id_cliente_ws As Integer, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoCompras", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoComprasResponse")>  _
        Function SelecthistoricoCompras(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoComprasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoComprasAsyncResponse")>  _
        Function SelecthistoricoComprasAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoComprasIni", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoComprasIniResponse")>  _
        Function SelecthistoricoComprasIni(ByVal id_cliente_ws As Integer, ByVal usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoComprasIniAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoComprasIniAsyncResponse")>  _
        Function SelecthistoricoComprasIniAsync(ByVal id_cliente_ws As Integer, ByVal usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCClientesInicial", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCClientesInicialResponse")>  _
        Function SelecthistoricoNCClientesInicial(ByVal id_cliente_ws As Integer, ByVal usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCClientesInicialAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCClientesInicialAsyncResponse")>  _
        Function SelecthistoricoNCClientesInicialAsync(ByVal id_cliente_ws As Integer, ByVal usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCProveedoresInicial", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCProveedoresInicialResponse")>  _
        Function SelecthistoricoNCProveedoresInicial(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCProveedoresInicialAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCProveedoresInicialAsyncResponse")>  _
        Function SelecthistoricoNCProveedoresInicialAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoVentasIni", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoVentasIniResponse")>  _
        Function SelecthistoricoVentasIni(ByVal id_cliente_ws As Integer, ByVal usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoVentasIniAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoVentasIniAsyncResponse")>  _
        Function SelecthistoricoVentasIniAsync(ByVal id_cliente_ws As Integer, ByVal usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactClientesResponse")>  _
        Function SelecthistoricoAbonosFactClientes(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactClientesAsyncResponse")>  _
        Function SelecthistoricoAbonosFactClientesAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactProveedoresResponse")>  _
        Function SelecthistoricoAbonosFactProveedores(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactProveedoresAsyncResponse")>  _
        Function SelecthistoricoAbonosFactProveedoresAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactClientesFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactClientesFiltroResponse")>  _
        Function SelecthistoricoAbonosFactClientesFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactClientesFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactClientesFiltroAsyncResponse")>  _
        Function SelecthistoricoAbonosFactClientesFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactProveedoresFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactProveedoresFiltroResponse")>  _
        Function SelecthistoricoAbonosFactProveedoresFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactProveedoresFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoAbonosFactProveedoresFiltroAsyncResponse")>  _
        Function SelecthistoricoAbonosFactProveedoresFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoIni", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoIniResponse")>  _
        Function SelectfacturascreditoIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoIniAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoIniAsyncResponse")>  _
        Function SelectfacturascreditoIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoIniProvee", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoIniProveeResponse")>  _
        Function SelectfacturascreditoIniProvee(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoIniProveeAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoIniProveeAsyncResponse")>  _
        Function SelectfacturascreditoIniProveeAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasIni", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasIniResponse")>  _
        Function SelectfacturascreditoVencidasIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasIniAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasIniAsyncResponse")>  _
        Function SelectfacturascreditoVencidasIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasIniCompras", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasIniComprasResponse")>  _
        Function SelectfacturascreditoVencidasIniCompras(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasIniComprasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasIniComprasAsyncResponse")>  _
        Function SelectfacturascreditoVencidasIniComprasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoPagoFacturaCliente", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoPagoFacturaClienteResponse")>  _
        Function ProcesoPagoFacturaCliente(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_ultimo_abonado As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoPagoFacturaClienteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoPagoFacturaClienteAsyncResponse")>  _
        Function ProcesoPagoFacturaClienteAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_ultimo_abonado As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoReversarPagoFacturaCliente", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoReversarPagoFacturaClienteResponse")>  _
        Function ProcesoReversarPagoFacturaCliente(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_pago As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_pago_reversar As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoReversarPagoFacturaClienteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoReversarPagoFacturaClienteAsyncResponse")>  _
        Function ProcesoReversarPagoFacturaClienteAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_pago As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_pago_reversar As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoPagoFacturaProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoPagoFacturaProveedoresResponse")>  _
        Function ProcesoPagoFacturaProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_ultimo_abonado As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoPagoFacturaProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoPagoFacturaProveedoresAsyncResponse")>  _
        Function ProcesoPagoFacturaProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_ultimo_abonado As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoReversarPagoFacturaProveedor", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoReversarPagoFacturaProveedorResponse")>  _
        Function ProcesoReversarPagoFacturaProveedor(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_pago As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_pago_reversar As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoReversarPagoFacturaProveedorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoReversarPagoFacturaProveedorAsyncResponse")>  _
        Function ProcesoReversarPagoFacturaProveedorAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_pago As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_pago_reversar As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTipoContribuyente", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTipoContribuyenteResponse")>  _
        Function SelectTipoContribuyente() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTipoContribuyenteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTipoContribuyenteAsyncResponse")>  _
        Function SelectTipoContribuyenteAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoClientesWS", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoClientesWSResponse")>  _
        Function ProcesoClientesWS(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal nombre_cliente As String, ByVal nombre_comercial As String, ByVal id_tipo_cliente As Short, ByVal id_tipo_contribuyente As Short, ByVal pRutaLogo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoClientesWSAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoClientesWSAsyncResponse")>  _
        Function ProcesoClientesWSAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal nombre_cliente As String, ByVal nombre_comercial As String, ByVal id_tipo_cliente As Short, ByVal id_tipo_contribuyente As Short, ByVal pRutaLogo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImprimirTicket", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImprimirTicketResponse")>  _
        Function ProcesoImprimirTicket(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImprimirTicketAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImprimirTicketAsyncResponse")>  _
        Function ProcesoImprimirTicketAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/DatosImprimirTicketTerminal", ReplyAction:="http://tempuri.org/FentabexToolsService/DatosImprimirTicketTerminalResponse")>  _
        Function DatosImprimirTicketTerminal(ByVal id_cliente_ws As Integer, ByVal sucursal As String, ByVal terminal As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/DatosImprimirTicketTerminalAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/DatosImprimirTicketTerminalAsyncResponse")>  _
        Function DatosImprimirTicketTerminalAsync(ByVal id_cliente_ws As Integer, ByVal sucursal As String, ByVal terminal As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerDatosEmpresa", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerDatosEmpresaResponse")>  _
        Function ObtenerDatosEmpresa(ByVal pUserId As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerDatosEmpresaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerDatosEmpresaAsyncResponse")>  _
        Function ObtenerDatosEmpresaAsync(ByVal pUserId As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GenerarXML", ReplyAction:="http://tempuri.org/FentabexToolsService/GenerarXMLResponse")>  _
        Function GenerarXML(ByVal pFecha As String, ByVal pIdTipoDocumento As Integer, ByVal pClienteWS As Integer, ByVal pConsecutivo As String, ByVal pClave As String) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GenerarXMLAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GenerarXMLAsyncResponse")>  _
        Function GenerarXMLAsync(ByVal pFecha As String, ByVal pIdTipoDocumento As Integer, ByVal pClienteWS As Integer, ByVal pConsecutivo As String, ByVal pClave As String) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerUltimoCorrelativo", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerUltimoCorrelativoResponse")>  _
        Function ObtenerUltimoCorrelativo(ByVal pIdClienteWS As Integer, ByVal pIdTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pUsuario As String) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerUltimoCorrelativoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerUltimoCorrelativoAsyncResponse")>  _
        Function ObtenerUltimoCorrelativoAsync(ByVal pIdClienteWS As Integer, ByVal pIdTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pUsuario As String) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SumarCorrelativo", ReplyAction:="http://tempuri.org/FentabexToolsService/SumarCorrelativoResponse")>  _
        Function SumarCorrelativo(ByVal pIdClienteWS As Integer, ByVal pIdTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pUsuario As String) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SumarCorrelativoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SumarCorrelativoAsyncResponse")>  _
        Function SumarCorrelativoAsync(ByVal pIdClienteWS As Integer, ByVal pIdTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pUsuario As String) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/AgregarClienteProcesos", ReplyAction:="http://tempuri.org/FentabexToolsService/AgregarClienteProcesosResponse")>  _
        Function AgregarClienteProcesos(ByVal id_cliente_ws As Integer, ByVal clave As String, ByVal consecutivo As String, ByVal Fecha As String, ByVal id_factura As Integer, ByVal id_proceso_status As Integer, ByVal id_documento As String, ByVal nroConsecutivo As Integer) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/AgregarClienteProcesosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/AgregarClienteProcesosAsyncResponse")>  _
        Function AgregarClienteProcesosAsync(ByVal id_cliente_ws As Integer, ByVal clave As String, ByVal consecutivo As String, ByVal Fecha As String, ByVal id_factura As Integer, ByVal id_proceso_status As Integer, ByVal id_documento As String, ByVal nroConsecutivo As Integer) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/AgregarProcesosHistory", ReplyAction:="http://tempuri.org/FentabexToolsService/AgregarProcesosHistoryResponse")>  _
        Function AgregarProcesosHistory(ByVal id_proceso As Integer, ByVal Fecha As String, ByVal id_proceso_status As Integer, ByVal detalle_proceso As String, ByVal documento As String, ByVal mensaje As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/AgregarProcesosHistoryAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/AgregarProcesosHistoryAsyncResponse")>  _
        Function AgregarProcesosHistoryAsync(ByVal id_proceso As Integer, ByVal Fecha As String, ByVal id_proceso_status As Integer, ByVal detalle_proceso As String, ByVal documento As String, ByVal mensaje As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerDatosTributarios", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerDatosTributariosResponse")>  _
        Function ObtenerDatosTributarios(ByVal pIdClienteWS As String) As System.Collections.Generic.Dictionary(Of String, Object)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerDatosTributariosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerDatosTributariosAsyncResponse")>  _
        Function ObtenerDatosTributariosAsync(ByVal pIdClienteWS As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, Object))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GuardarDatosConfig", ReplyAction:="http://tempuri.org/FentabexToolsService/GuardarDatosConfigResponse")>  _
        Function GuardarDatosConfig(ByVal pData As System.Collections.Generic.Dictionary(Of String, String), ByVal pIdClienteWS As Integer, ByVal pUsuario As String, ByVal pFecha As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GuardarDatosConfigAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GuardarDatosConfigAsyncResponse")>  _
        Function GuardarDatosConfigAsync(ByVal pData As System.Collections.Generic.Dictionary(Of String, String), ByVal pIdClienteWS As Integer, ByVal pUsuario As String, ByVal pFecha As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerConsecutivosEmpresa", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerConsecutivosEmpresaResponse")>  _
        Function ObtenerConsecutivosEmpresa(ByVal pIdClienteWS As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerConsecutivosEmpresaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerConsecutivosEmpresaAsyncResponse")>  _
        Function ObtenerConsecutivosEmpresaAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GuardarConsecutivos", ReplyAction:="http://tempuri.org/FentabexToolsService/GuardarConsecutivosResponse")>  _
        Function GuardarConsecutivos(ByVal pIdClienteWS As Integer, ByVal pData As System.Collections.Generic.Dictionary(Of String, String), ByVal pUsuario As String, ByVal pFecha As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GuardarConsecutivosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GuardarConsecutivosAsyncResponse")>  _
        Function GuardarConsecutivosAsync(ByVal pIdClienteWS As Integer, ByVal pData As System.Collections.Generic.Dictionary(Of String, String), ByVal pUsuario As String, ByVal pFecha As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GuardarDatosHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/GuardarDatosHaciendaResponse")>  _
        Function GuardarDatosHacienda(ByVal pIdClienteWS As Integer, ByVal pData As String, ByVal pRutaCertificado As String, ByVal pUsuario As String, ByVal pFecha As String, ByVal pSyncpointGS As String, ByVal pPasswordGS As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GuardarDatosHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GuardarDatosHaciendaAsyncResponse")>  _
        Function GuardarDatosHaciendaAsync(ByVal pIdClienteWS As Integer, ByVal pData As String, ByVal pRutaCertificado As String, ByVal pUsuario As String, ByVal pFecha As String, ByVal pSyncpointGS As String, ByVal pPasswordGS As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GuardarTipoCambio", ReplyAction:="http://tempuri.org/FentabexToolsService/GuardarTipoCambioResponse")>  _
        Function GuardarTipoCambio(ByVal pIdClienteWS As Integer, ByVal pMoneda As String, ByVal pTipoCambio As Single, ByVal pFechaDesde As String, ByVal pUsuario As String, ByVal pFecha As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GuardarTipoCambioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GuardarTipoCambioAsyncResponse")>  _
        Function GuardarTipoCambioAsync(ByVal pIdClienteWS As Integer, ByVal pMoneda As String, ByVal pTipoCambio As Single, ByVal pFechaDesde As String, ByVal pUsuario As String, ByVal pFecha As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposCambioClienteWS", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposCambioClienteWSResponse")>  _
        Function SelectTiposCambioClienteWS(ByVal pIdClienteWS As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposCambioClienteWSAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposCambioClienteWSAsyncResponse")>  _
        Function SelectTiposCambioClienteWSAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarDatosClienteWS", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarDatosClienteWSResponse")>  _
        Function ValidarDatosClienteWS(ByVal pIdClienteWS As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarDatosClienteWSAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarDatosClienteWSAsyncResponse")>  _
        Function ValidarDatosClienteWSAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerDatosEmisor", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerDatosEmisorResponse")>  _
        Function ObtenerDatosEmisor(ByVal pIdClienteWS As Integer) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerDatosEmisorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerDatosEmisorAsyncResponse")>  _
        Function ObtenerDatosEmisorAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectAfiliados", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectAfiliadosResponse")>  _
        Function SelectAfiliados(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectAfiliadosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectAfiliadosAsyncResponse")>  _
        Function SelectAfiliadosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoAfiliados", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoAfiliadosResponse")>  _
        Function ProcesoAfiliados(ByVal id_cliente_ws As Integer, ByVal codigo As String, ByVal nombre As String, ByVal direccion As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal telefono As String, ByVal indicadorCredito As String, ByVal limite As Decimal, ByVal dias As Short, ByVal saldo As Decimal, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoAfiliadosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoAfiliadosAsyncResponse")>  _
        Function ProcesoAfiliadosAsync(ByVal id_cliente_ws As Integer, ByVal codigo As String, ByVal nombre As String, ByVal direccion As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal telefono As String, ByVal indicadorCredito As String, ByVal limite As Decimal, ByVal dias As Short, ByVal saldo As Decimal, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectAfiliadosWSFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectAfiliadosWSFiltroResponse")>  _
        Function SelectAfiliadosWSFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectAfiliadosWSFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectAfiliadosWSFiltroAsyncResponse")>  _
        Function SelectAfiliadosWSFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasAfiliado", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasAfiliadoResponse")>  _
        Function SelectFacturasAfiliado(ByVal id_cliente_ws As Integer, ByVal pCodigoAfiliado As String, ByVal pFechaInicio As String, ByVal pFechaFin As String, ByVal pBusqueda As String) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasAfiliadoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasAfiliadoAsyncResponse")>  _
        Function SelectFacturasAfiliadoAsync(ByVal id_cliente_ws As Integer, ByVal pCodigoAfiliado As String, ByVal pFechaInicio As String, ByVal pFechaFin As String, ByVal pBusqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDocumentoHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDocumentoHaciendaResponse")>  _
        Function ProcesoDocumentoHacienda(ByVal pIdClienteWS As Integer, ByVal pIdDocumentoPV As Integer, ByVal pIdTipoDocumento As String, ByVal pClave As String, ByVal pConsecutivo As String, ByVal pXMLDocumento As String, ByVal pXMLMensajeHacienda As String, ByVal pEstado As String, ByVal pFechaEnvio As String, ByVal pUsuario As String, ByVal pZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDocumentoHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDocumentoHaciendaAsyncResponse")>  _
        Function ProcesoDocumentoHaciendaAsync(ByVal pIdClienteWS As Integer, ByVal pIdDocumentoPV As Integer, ByVal pIdTipoDocumento As String, ByVal pClave As String, ByVal pConsecutivo As String, ByVal pXMLDocumento As String, ByVal pXMLMensajeHacienda As String, ByVal pEstado As String, ByVal pFechaEnvio As String, ByVal pUsuario As String, ByVal pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentoHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentoHaciendaResponse")>  _
        Function SelectDocumentoHacienda(ByVal pIdClienteWS As Integer, ByVal pIdDocumento As Integer) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentoHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentoHaciendaAsyncResponse")>  _
        Function SelectDocumentoHaciendaAsync(ByVal pIdClienteWS As Integer, ByVal pIdDocumento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFormaEnvioHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFormaEnvioHaciendaResponse")>  _
        Function SelectFormaEnvioHacienda(ByVal pIdClienteWS As Integer, ByVal pAtributo As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFormaEnvioHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFormaEnvioHaciendaAsyncResponse")>  _
        Function SelectFormaEnvioHaciendaAsync(ByVal pIdClienteWS As Integer, ByVal pAtributo As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GenerarXMLTicket", ReplyAction:="http://tempuri.org/FentabexToolsService/GenerarXMLTicketResponse")>  _
        Function GenerarXMLTicket(ByVal pFecha As String, ByVal pIdTipoDocumento As Integer, ByVal pClienteWS As Integer, ByVal pConsecutivo As String, ByVal pClave As String) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GenerarXMLTicketAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GenerarXMLTicketAsyncResponse")>  _
        Function GenerarXMLTicketAsync(ByVal pFecha As String, ByVal pIdTipoDocumento As Integer, ByVal pClienteWS As Integer, ByVal pConsecutivo As String, ByVal pClave As String) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulacion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulacionResponse")>  _
        Function SelectDocumentosSinNotaCreditoAnulacion(ByVal pIdClienteWS As Integer) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulacionAsyncResponse")>  _
        Function SelectDocumentosSinNotaCreditoAnulacionAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNC", ReplyAction:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNCResponse")>  _
        Function InsertDocumentoReferenciaNC(ByVal pIdClienteWS As Integer, ByVal pIdNotaCredito As Integer, ByVal pIdTipoDocumento As String, ByVal pClave As String, ByVal pFechaEmision As String, ByVal pIdCodigoReferencia As String, ByVal pRazon As String, ByVal pUsuario As String, ByVal pZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNCAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNCAsyncResponse")>  _
        Function InsertDocumentoReferenciaNCAsync(ByVal pIdClienteWS As Integer, ByVal pIdNotaCredito As Integer, ByVal pIdTipoDocumento As String, ByVal pClave As String, ByVal pFechaEmision As String, ByVal pIdCodigoReferencia As String, ByVal pRazon As String, ByVal pUsuario As String, ByVal pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentoHaciendaPorClave", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentoHaciendaPorClaveResponse")>  _
        Function SelectDocumentoHaciendaPorClave(ByVal pIdClienteWS As Integer, ByVal pClave As String) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentoHaciendaPorClaveAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentoHaciendaPorClaveAsyncResponse")>  _
        Function SelectDocumentoHaciendaPorClaveAsync(ByVal pIdClienteWS As Integer, ByVal pClave As String) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GenerarXMLNotaCredito", ReplyAction:="http://tempuri.org/FentabexToolsService/GenerarXMLNotaCreditoResponse")>  _
        Function GenerarXMLNotaCredito(ByVal pFecha As String, ByVal pIdDocumento As Integer, ByVal pClienteWS As Integer, ByVal pConsecutivo As String, ByVal pClave As String) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GenerarXMLNotaCreditoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GenerarXMLNotaCreditoAsyncResponse")>  _
        Function GenerarXMLNotaCreditoAsync(ByVal pFecha As String, ByVal pIdDocumento As Integer, ByVal pClienteWS As Integer, ByVal pConsecutivo As String, ByVal pClave As String) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulacionFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulacionFiltroResponse")>  _
        Function SelectDocumentosSinNotaCreditoAnulacionFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulacionFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulacionFiltroAsyncResponse")>  _
        Function SelectDocumentosSinNotaCreditoAnulacionFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposdeMensajeRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposdeMensajeRecepcionResponse")>  _
        Function SelectTiposdeMensajeRecepcion() As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposdeMensajeRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposdeMensajeRecepcionAsyncResponse")>  _
        Function SelectTiposdeMensajeRecepcionAsync() As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDocumentoRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDocumentoRecepcionResponse")>  _
        Function ProcesoDocumentoRecepcion(ByVal pIdClienteWs As Integer, ByVal pTipoMensaje As String, ByVal pDetalleMensaje As String, ByVal pTipoDocumento As String, ByVal pClave As String, ByVal pTipoIdEmisor As String, ByVal pIdEmisor As String, ByVal pMontoImpuesto As Decimal, ByVal pMontoComprobante As Decimal, ByVal pUserName As String, ByVal pFechaEmision As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pNombreEmisor As String, ByVal pFechaDocumento As String, ByVal vCodigoMoneda As String, ByVal vTipoCambio As Decimal, ByVal vTotalMercanciasGravadas As Decimal, ByVal vTotalServGravados As Decimal, ByVal vTotalServExentos As Decimal, ByVal vTotalMercanciasExentas As Decimal, ByVal vTotalGravado As Decimal, ByVal vTotalExento As Decimal, ByVal vTotalVenta As Decimal, ByVal vTotalDescuentos As Decimal, ByVal vTotalVentaNeta As Decimal, ByVal vCodigoActividad As String, ByVal vEsGasto As Boolean, ByVal vCondicionImpuesto As String, ByVal vPorcentajeAcreditacionImpuesto As Decimal, ByVal vTotalServExonerados As Decimal, ByVal vTotalMercanciasExoneradas As Decimal, ByVal vTotalExonerado As Decimal, ByVal vTotalOtrosCargos As Decimal) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDocumentoRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDocumentoRecepcionAsyncResponse")>  _
        Function ProcesoDocumentoRecepcionAsync(ByVal pIdClienteWs As Integer, ByVal pTipoMensaje As String, ByVal pDetalleMensaje As String, ByVal pTipoDocumento As String, ByVal pClave As String, ByVal pTipoIdEmisor As String, ByVal pIdEmisor As String, ByVal pMontoImpuesto As Decimal, ByVal pMontoComprobante As Decimal, ByVal pUserName As String, ByVal pFechaEmision As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pNombreEmisor As String, ByVal pFechaDocumento As String, ByVal vCodigoMoneda As String, ByVal vTipoCambio As Decimal, ByVal vTotalMercanciasGravadas As Decimal, ByVal vTotalServGravados As Decimal, ByVal vTotalServExentos As Decimal, ByVal vTotalMercanciasExentas As Decimal, ByVal vTotalGravado As Decimal, ByVal vTotalExento As Decimal, ByVal vTotalVenta As Decimal, ByVal vTotalDescuentos As Decimal, ByVal vTotalVentaNeta As Decimal, ByVal vCodigoActividad As String, ByVal vEsGasto As Boolean, ByVal vCondicionImpuesto As String, ByVal vPorcentajeAcreditacionImpuesto As Decimal, ByVal vTotalServExonerados As Decimal, ByVal vTotalMercanciasExoneradas As Decimal, ByVal vTotalExonerado As Decimal, ByVal vTotalOtrosCargos As Decimal) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleProductoCompuesto", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleProductoCompuestoResponse")>  _
        Function ProcesoDetalleProductoCompuesto(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleProductoCompuestoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleProductoCompuestoAsyncResponse")>  _
        Function ProcesoDetalleProductoCompuestoAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaFacturaCompras", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaFacturaComprasResponse")>  _
        Function EliminarLineaFacturaCompras(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaFacturaComprasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaFacturaComprasAsyncResponse")>  _
        Function EliminarLineaFacturaComprasAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasPVResponse")>  _
        Function ProcesoDetalleFacturasPV(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasPVAsyncResponse")>  _
        Function ProcesoDetalleFacturasPVAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasPVConExoneracion", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasPVConExoneracionResponse")>  _
        Function ProcesoDetalleFacturasPVConExoneracion(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasPVConExoneracionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasPVConExoneracionAsyncResponse")>  _
        Function ProcesoDetalleFacturasPVConExoneracionAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasPVConExoneracionPrecioExtra", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasPVConExoneracionPrecioExtraResponse")>  _
        Function ProcesoDetalleFacturasPVConExoneracionPrecioExtra(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal precioExtra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasPVConExoneracionPrecioExtraAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasPVConExoneracionPrecioExtraAsyncResponse")>  _
        Function ProcesoDetalleFacturasPVConExoneracionPrecioExtraAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal precioExtra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCambioDescripcionDetalleFactura", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCambioDescripcionDetalleFacturaResponse")>  _
        Function ProcesoCambioDescripcionDetalleFactura(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCambioDescripcionDetalleFacturaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCambioDescripcionDetalleFacturaAsyncResponse")>  _
        Function ProcesoCambioDescripcionDetalleFacturaAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCambioDescripcionDetalleProforma", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCambioDescripcionDetalleProformaResponse")>  _
        Function ProcesoCambioDescripcionDetalleProforma(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCambioDescripcionDetalleProformaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCambioDescripcionDetalleProformaAsyncResponse")>  _
        Function ProcesoCambioDescripcionDetalleProformaAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoValidacionUsuarioFentabex", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoValidacionUsuarioFentabexResponse")>  _
        Function ProcesoValidacionUsuarioFentabex(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal Password As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoValidacionUsuarioFentabexAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoValidacionUsuarioFentabexAsyncResponse")>  _
        Function ProcesoValidacionUsuarioFentabexAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal Password As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoLoginPVFentabex", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoLoginPVFentabexResponse")>  _
        Function ProcesoLoginPVFentabex(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal Password As String, ByVal nombre_dispositivo As String, ByVal tipo_dispositivo As String, ByVal plataforma As Integer, ByVal direccion_ip As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoLoginPVFentabexAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoLoginPVFentabexAsyncResponse")>  _
        Function ProcesoLoginPVFentabexAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal Password As String, ByVal nombre_dispositivo As String, ByVal tipo_dispositivo As String, ByVal plataforma As Integer, ByVal direccion_ip As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUsuariosConectados", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUsuariosConectadosResponse")>  _
        Function SelectUsuariosConectados(ByVal id_cliente_ws As Integer, ByVal usuarioBuscar As String, ByVal usuario As String, ByVal modoMostrar As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUsuariosConectadosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUsuariosConectadosAsyncResponse")>  _
        Function SelectUsuariosConectadosAsync(ByVal id_cliente_ws As Integer, ByVal usuarioBuscar As String, ByVal usuario As String, ByVal modoMostrar As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarConexionActivaUsuario", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarConexionActivaUsuarioResponse")>  _
        Function ValidarConexionActivaUsuario(ByVal id_cliente_ws As Integer, ByVal IdAcceso As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarConexionActivaUsuarioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarConexionActivaUsuarioAsyncResponse")>  _
        Function ValidarConexionActivaUsuarioAsync(ByVal id_cliente_ws As Integer, ByVal IdAcceso As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/LimpiarConexionesUsuariosInactivos", ReplyAction:="http://tempuri.org/FentabexToolsService/LimpiarConexionesUsuariosInactivosResponse")>  _
        Function LimpiarConexionesUsuariosInactivos(ByVal id_cliente_ws As System.Nullable(Of Integer)) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/LimpiarConexionesUsuariosInactivosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/LimpiarConexionesUsuariosInactivosAsyncResponse")>  _
        Function LimpiarConexionesUsuariosInactivosAsync(ByVal id_cliente_ws As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectConfigControlAccesoUsuarios", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectConfigControlAccesoUsuariosResponse")>  _
        Function SelectConfigControlAccesoUsuarios() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectConfigControlAccesoUsuariosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectConfigControlAccesoUsuariosAsyncResponse")>  _
        Function SelectConfigControlAccesoUsuariosAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoUsuariosConectadosClienteWs", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoUsuariosConectadosClienteWsResponse")>  _
        Function ProcesoUsuariosConectadosClienteWs(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal id As String, ByVal nombre_dispositivo As String, ByVal tipo_dispositivo As String, ByVal plataforma As Integer, ByVal direccion_ip As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoUsuariosConectadosClienteWsAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoUsuariosConectadosClienteWsAsyncResponse")>  _
        Function ProcesoUsuariosConectadosClienteWsAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal id As String, ByVal nombre_dispositivo As String, ByVal tipo_dispositivo As String, ByVal plataforma As Integer, ByVal direccion_ip As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizarInteraccionUsuario", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizarInteraccionUsuarioResponse")>  _
        Function ActualizarInteraccionUsuario(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal id As String, ByVal nombre_dispositivo As String, ByVal tipo_dispositivo As String, ByVal plataforma As Integer, ByVal direccion_ip As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizarInteraccionUsuarioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizarInteraccionUsuarioAsyncResponse")>  _
        Function ActualizarInteraccionUsuarioAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal id As String, ByVal nombre_dispositivo As String, ByVal tipo_dispositivo As String, ByVal plataforma As Integer, ByVal direccion_ip As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCERRARLoginPVFentabex", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCERRARLoginPVFentabexResponse")>  _
        Function ProcesoCERRARLoginPVFentabex(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal IdAcceso As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCERRARLoginPVFentabexAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCERRARLoginPVFentabexAsyncResponse")>  _
        Function ProcesoCERRARLoginPVFentabexAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal IdAcceso As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasPVFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasPVFiltroResponse")>  _
        Function SelectFacturasPVFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasPVFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasPVFiltroAsyncResponse")>  _
        Function SelectFacturasPVFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEntradaSalidaInventarioPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEntradaSalidaInventarioPVResponse")>  _
        Function ProcesoEntradaSalidaInventarioPV(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer, ByVal fecha As String, ByVal tipo_movimiento As String, ByVal id_tipo_ajuste As Integer, ByVal Usuario_acepta As String, ByVal Usuario_origen As String, ByVal Usuario_destino As String, ByVal nom_localizacion_origen As String, ByVal nom_localizacion_destino As String, ByVal num_documento_relacionado As Integer, ByVal Observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEntradaSalidaInventarioPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEntradaSalidaInventarioPVAsyncResponse")>  _
        Function ProcesoEntradaSalidaInventarioPVAsync(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer, ByVal fecha As String, ByVal tipo_movimiento As String, ByVal id_tipo_ajuste As Integer, ByVal Usuario_acepta As String, ByVal Usuario_origen As String, ByVal Usuario_destino As String, ByVal nom_localizacion_origen As String, ByVal nom_localizacion_destino As String, ByVal num_documento_relacionado As Integer, ByVal Observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEntradaSalidaInventarioPV", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEntradaSalidaInventarioPVResponse")>  _
        Function SelectEntradaSalidaInventarioPV(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEntradaSalidaInventarioPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEntradaSalidaInventarioPVAsyncResponse")>  _
        Function SelectEntradaSalidaInventarioPVAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEntradaSalidaInventarioProductosPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEntradaSalidaInventarioProductosPVResponse")>  _
        Function ProcesoEntradaSalidaInventarioProductosPV(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal tipo_movimiento As String, ByVal Usuario_acepta As String, ByVal Usuario_origen As String, ByVal Usuario_destino As String, ByVal nom_localizacion_origen As String, ByVal nom_localizacion_destino As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEntradaSalidaInventarioProductosPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEntradaSalidaInventarioProductosPVAsyncResponse")>  _
        Function ProcesoEntradaSalidaInventarioProductosPVAsync(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal tipo_movimiento As String, ByVal Usuario_acepta As String, ByVal Usuario_origen As String, ByVal Usuario_destino As String, ByVal nom_localizacion_origen As String, ByVal nom_localizacion_destino As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEntradaSalidaInventarioProductosPV", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEntradaSalidaInventarioProductosPVResponse")>  _
        Function SelectEntradaSalidaInventarioProductosPV(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEntradaSalidaInventarioProductosPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEntradaSalidaInventarioProductosPVAsyncResponse")>  _
        Function SelectEntradaSalidaInventarioProductosPVAsync(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTipos_movimientospv", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTipos_movimientospvResponse")>  _
        Function SelectTipos_movimientospv(ByVal id_tipo_movimiento As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTipos_movimientospvAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTipos_movimientospvAsyncResponse")>  _
        Function SelectTipos_movimientospvAsync(ByVal id_tipo_movimiento As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesPVXFACTURA", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesPVXFACTURAResponse")>  _
        Function SelectClientesPVXFACTURA(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesPVXFACTURAAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesPVXFACTURAAsyncResponse")>  _
        Function SelectClientesPVXFACTURAAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURA", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURAResponse")>  _
        Function SelectProductosPVXFACTURA(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURAAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURAAsyncResponse")>  _
        Function SelectProductosPVXFACTURAAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURAFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURAFiltroResponse")>  _
        Function SelectProductosPVXFACTURAFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal UsuarioUbicacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURAFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURAFiltroAsyncResponse")>  _
        Function SelectProductosPVXFACTURAFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal UsuarioUbicacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXES", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXESResponse")>  _
        Function SelectProductosPVXES(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXESAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXESAsyncResponse")>  _
        Function SelectProductosPVXESAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXESFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXESFiltroResponse")>  _
        Function SelectProductosPVXESFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXESFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXESFiltroAsyncResponse")>  _
        Function SelectProductosPVXESFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosCompuestosPVXES", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosCompuestosPVXESResponse")>  _
        Function SelectProductosCompuestosPVXES(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosCompuestosPVXESAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosCompuestosPVXESAsyncResponse")>  _
        Function SelectProductosCompuestosPVXESAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosCompuestosPVXESFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosCompuestosPVXESFiltroResponse")>  _
        Function SelectProductosCompuestosPVXESFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosCompuestosPVXESFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosCompuestosPVXESFiltroAsyncResponse")>  _
        Function SelectProductosCompuestosPVXESFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosFacturaUbicaGrid", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosFacturaUbicaGridResponse")>  _
        Function SelectProductosFacturaUbicaGrid(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosFacturaUbicaGridAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosFacturaUbicaGridAsyncResponse")>  _
        Function SelectProductosFacturaUbicaGridAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosProductosCompuestosUbicaGrid", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosProductosCompuestosUbicaGridResponse")>  _
        Function SelectProductosProductosCompuestosUbicaGrid(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosProductosCompuestosUbicaGridAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosProductosCompuestosUbicaGridAsyncResponse")>  _
        Function SelectProductosProductosCompuestosUbicaGridAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosFacturaParaDividir", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosFacturaParaDividirResponse")>  _
        Function SelectProductosFacturaParaDividir(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosFacturaParaDividirAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosFacturaParaDividirAsyncResponse")>  _
        Function SelectProductosFacturaParaDividirAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosFacturCompraGrid", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosFacturCompraGridResponse")>  _
        Function SelectProductosFacturCompraGrid(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosFacturCompraGridAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosFacturCompraGridAsyncResponse")>  _
        Function SelectProductosFacturCompraGridAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosFacturaTempRecepcionCorreo", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosFacturaTempRecepcionCorreoResponse")>  _
        Function SelectProductosFacturaTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal nro_factura As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosFacturaTempRecepcionCorreoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosFacturaTempRecepcionCorreoAsyncResponse")>  _
        Function SelectProductosFacturaTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal nro_factura As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectHistoricosPagos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectHistoricosPagosResponse")>  _
        Function SelectHistoricosPagos(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectHistoricosPagosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectHistoricosPagosAsyncResponse")>  _
        Function SelectHistoricosPagosAsync(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectHistoricosPagosProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectHistoricosPagosProveedoresResponse")>  _
        Function SelectHistoricosPagosProveedores(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectHistoricosPagosProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectHistoricosPagosProveedoresAsyncResponse")>  _
        Function SelectHistoricosPagosProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosOrdenesGrid", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosOrdenesGridResponse")>  _
        Function SelectProductosOrdenesGrid(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosOrdenesGridAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosOrdenesGridAsyncResponse")>  _
        Function SelectProductosOrdenesGridAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectOrdenesESFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectOrdenesESFiltroResponse")>  _
        Function SelectOrdenesESFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal TipoMovimiento As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectOrdenesESFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectOrdenesESFiltroAsyncResponse")>  _
        Function SelectOrdenesESFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal TipoMovimiento As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectOrdenesESIniProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectOrdenesESIniProductoResponse")>  _
        Function SelectOrdenesESIniProducto(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectOrdenesESIniProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectOrdenesESIniProductoAsyncResponse")>  _
        Function SelectOrdenesESIniProductoAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectOrdenesESFiltroProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectOrdenesESFiltroProductoResponse")>  _
        Function SelectOrdenesESFiltroProducto(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal TipoMovimiento As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectOrdenesESFiltroProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectOrdenesESFiltroProductoAsyncResponse")>  _
        Function SelectOrdenesESFiltroProductoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal TipoMovimiento As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectHistoricoPreciosProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectHistoricoPreciosProductoResponse")>  _
        Function SelectHistoricoPreciosProducto(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectHistoricoPreciosProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectHistoricoPreciosProductoAsyncResponse")>  _
        Function SelectHistoricoPreciosProductoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCambioPreciosUp", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCambioPreciosUpResponse")>  _
        Function SelectCambioPreciosUp(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCambioPreciosUpAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCambioPreciosUpAsyncResponse")>  _
        Function SelectCambioPreciosUpAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCambioPreciosDown", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCambioPreciosDownResponse")>  _
        Function SelectCambioPreciosDown(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCambioPreciosDownAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCambioPreciosDownAsyncResponse")>  _
        Function SelectCambioPreciosDownAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectBitacoraEventosIni", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectBitacoraEventosIniResponse")>  _
        Function SelectBitacoraEventosIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectBitacoraEventosIniAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectBitacoraEventosIniAsyncResponse")>  _
        Function SelectBitacoraEventosIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMovimientoCajasIni", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMovimientoCajasIniResponse")>  _
        Function SelectMovimientoCajasIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMovimientoCajasIniAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMovimientoCajasIniAsyncResponse")>  _
        Function SelectMovimientoCajasIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMovimientoCuentasIni", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMovimientoCuentasIniResponse")>  _
        Function SelectMovimientoCuentasIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMovimientoCuentasIniAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMovimientoCuentasIniAsyncResponse")>  _
        Function SelectMovimientoCuentasIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMovimientoEspecificosCuentasIni", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMovimientoEspecificosCuentasIniResponse")>  _
        Function SelectMovimientoEspecificosCuentasIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMovimientoEspecificosCuentasIniAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMovimientoEspecificosCuentasIniAsyncResponse")>  _
        Function SelectMovimientoEspecificosCuentasIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMovimientoEspecificosCuentasRelacionVentaVendedorIni", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMovimientoEspecificosCuentasRelacionVentaVendedorIniResponse")>  _
        Function SelectMovimientoEspecificosCuentasRelacionVentaVendedorIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMovimientoEspecificosCuentasRelacionVentaVendedorIniAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMovimientoEspecificosCuentasRelacionVentaVendedorIniAsyncResponse")>  _
        Function SelectMovimientoEspecificosCuentasRelacionVentaVendedorIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectBitacoraEventos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectBitacoraEventosResponse")>  _
        Function SelectBitacoraEventos(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectBitacoraEventosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectBitacoraEventosAsyncResponse")>  _
        Function SelectBitacoraEventosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMovimientosCuentasUsuarios", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMovimientosCuentasUsuariosResponse")>  _
        Function SelectMovimientosCuentasUsuarios(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMovimientosCuentasUsuariosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMovimientosCuentasUsuariosAsyncResponse")>  _
        Function SelectMovimientosCuentasUsuariosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCuentasUsuarios", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCuentasUsuariosResponse")>  _
        Function SelectCuentasUsuarios(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCuentasUsuariosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCuentasUsuariosAsyncResponse")>  _
        Function SelectCuentasUsuariosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCuentasEspecificosUsuarios", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCuentasEspecificosUsuariosResponse")>  _
        Function SelectCuentasEspecificosUsuarios(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal Reporte As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCuentasEspecificosUsuariosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCuentasEspecificosUsuariosAsyncResponse")>  _
        Function SelectCuentasEspecificosUsuariosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal Reporte As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectResumenMovimientosDashboard", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectResumenMovimientosDashboardResponse")>  _
        Function SelectResumenMovimientosDashboard(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Localizacion As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectResumenMovimientosDashboardAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectResumenMovimientosDashboardAsyncResponse")>  _
        Function SelectResumenMovimientosDashboardAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Localizacion As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCuentasEspecificosUsuariosRelacionVentaVendedor", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCuentasEspecificosUsuariosRelacionVentaVendedorResponse")>  _
        Function SelectCuentasEspecificosUsuariosRelacionVentaVendedor(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCuentasEspecificosUsuariosRelacionVentaVendedorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCuentasEspecificosUsuariosRelacionVentaVendedorAsyncResponse")>  _
        Function SelectCuentasEspecificosUsuariosRelacionVentaVendedorAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasFiltroResponse")>  _
        Function SelectfacturascreditoVencidasFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasFiltroAsyncResponse")>  _
        Function SelectfacturascreditoVencidasFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasProveedoresFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasProveedoresFiltroResponse")>  _
        Function SelectfacturascreditoVencidasProveedoresFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasProveedoresFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoVencidasProveedoresFiltroAsyncResponse")>  _
        Function SelectfacturascreditoVencidasProveedoresFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoFiltroResponse")>  _
        Function SelectfacturascreditoFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturascreditoFiltroAsyncResponse")>  _
        Function SelectfacturascreditoFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasIncompletas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasIncompletasResponse")>  _
        Function SelectFacturasIncompletas(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasIncompletasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasIncompletasAsyncResponse")>  _
        Function SelectFacturasIncompletasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ReversarFacturasIncompletas", ReplyAction:="http://tempuri.org/FentabexToolsService/ReversarFacturasIncompletasResponse")>  _
        Function ReversarFacturasIncompletas(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ReversarFacturasIncompletasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ReversarFacturasIncompletasAsyncResponse")>  _
        Function ReversarFacturasIncompletasAsync(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasCompraIncompletas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasCompraIncompletasResponse")>  _
        Function SelectFacturasCompraIncompletas(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasCompraIncompletasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasCompraIncompletasAsyncResponse")>  _
        Function SelectFacturasCompraIncompletasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ReversarFacturasCompraIncompletas", ReplyAction:="http://tempuri.org/FentabexToolsService/ReversarFacturasCompraIncompletasResponse")>  _
        Function ReversarFacturasCompraIncompletas(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ReversarFacturasCompraIncompletasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ReversarFacturasCompraIncompletasAsyncResponse")>  _
        Function ReversarFacturasCompraIncompletasAsync(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCIncompletasClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCIncompletasClientesResponse")>  _
        Function SelectNCIncompletasClientes(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCIncompletasClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCIncompletasClientesAsyncResponse")>  _
        Function SelectNCIncompletasClientesAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ReversarNCIncompletasClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/ReversarNCIncompletasClientesResponse")>  _
        Function ReversarNCIncompletasClientes(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ReversarNCIncompletasClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ReversarNCIncompletasClientesAsyncResponse")>  _
        Function ReversarNCIncompletasClientesAsync(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDIncompletasClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDIncompletasClientesResponse")>  _
        Function SelectNDIncompletasClientes(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDIncompletasClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDIncompletasClientesAsyncResponse")>  _
        Function SelectNDIncompletasClientesAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesaMesasFacturasPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesaMesasFacturasPVResponse")>  _
        Function ProcesaMesasFacturasPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal id_facturaPV As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesaMesasFacturasPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesaMesasFacturasPVAsyncResponse")>  _
        Function ProcesaMesasFacturasPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal id_facturaPV As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarMesasFacturasPV", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarMesasFacturasPVResponse")>  _
        Function EliminarMesasFacturasPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal id_facturaPV As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarMesasFacturasPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarMesasFacturasPVAsyncResponse")>  _
        Function EliminarMesasFacturasPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal id_facturaPV As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoMesaPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoMesaPVResponse")>  _
        Function ProcesoMesaPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal nom_mesa As String, ByVal observaciones As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoMesaPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoMesaPVAsyncResponse")>  _
        Function ProcesoMesaPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal nom_mesa As String, ByVal observaciones As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectImpresorasCliente", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectImpresorasClienteResponse")>  _
        Function SelectImpresorasCliente(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectImpresorasClienteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectImpresorasClienteAsyncResponse")>  _
        Function SelectImpresorasClienteAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImpresoraCliente", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImpresoraClienteResponse")>  _
        Function ProcesoImpresoraCliente(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_cliente_ws_impresora As Integer, ByVal nombre As String, ByVal tamano_papel As String, ByVal cortar_papel As Integer, ByVal tipo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImpresoraClienteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImpresoraClienteAsyncResponse")>  _
        Function ProcesoImpresoraClienteAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_cliente_ws_impresora As Integer, ByVal nombre As String, ByVal tamano_papel As String, ByVal cortar_papel As Integer, ByVal tipo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoRelacionVentaVendedor", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoRelacionVentaVendedorResponse")>  _
        Function ProcesoRelacionVentaVendedor(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal usuarioVenta As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoRelacionVentaVendedorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoRelacionVentaVendedorAsyncResponse")>  _
        Function ProcesoRelacionVentaVendedorAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal usuarioVenta As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoLocalizacionPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoLocalizacionPVResponse")>  _
        Function ProcesoLocalizacionPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal Observaciones As String, ByVal Activo As String, ByVal NombreComercial As String, ByVal Logo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoLocalizacionPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoLocalizacionPVAsyncResponse")>  _
        Function ProcesoLocalizacionPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal Observaciones As String, ByVal Activo As String, ByVal NombreComercial As String, ByVal Logo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectLocalizacionPV", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectLocalizacionPVResponse")>  _
        Function SelectLocalizacionPV(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectLocalizacionPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectLocalizacionPVAsyncResponse")>  _
        Function SelectLocalizacionPVAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectLocalizacionPVActivas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectLocalizacionPVActivasResponse")>  _
        Function SelectLocalizacionPVActivas(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectLocalizacionPVActivasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectLocalizacionPVActivasAsyncResponse")>  _
        Function SelectLocalizacionPVActivasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectLocalizacionPVFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectLocalizacionPVFiltroResponse")>  _
        Function SelectLocalizacionPVFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectLocalizacionPVFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectLocalizacionPVFiltroAsyncResponse")>  _
        Function SelectLocalizacionPVFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/Selectfacturatotales", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturatotalesResponse")>  _
        Function Selectfacturatotales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal txtDocu As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturatotalesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturatotalesAsyncResponse")>  _
        Function SelectfacturatotalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectsaldosCajasDiariausuario", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectsaldosCajasDiariausuarioResponse")>  _
        Function SelectsaldosCajasDiariausuario(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectsaldosCajasDiariausuarioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectsaldosCajasDiariausuarioAsyncResponse")>  _
        Function SelectsaldosCajasDiariausuarioAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarCajaUsuario", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarCajaUsuarioResponse")>  _
        Function ValidarCajaUsuario(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarCajaUsuarioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarCajaUsuarioAsyncResponse")>  _
        Function ValidarCajaUsuarioAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturaCompratotales", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturaCompratotalesResponse")>  _
        Function SelectfacturaCompratotales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal txtDocu As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectfacturaCompratotalesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectfacturaCompratotalesAsyncResponse")>  _
        Function SelectfacturaCompratotalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturaTempRecepcionCorreototales", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturaTempRecepcionCorreototalesResponse")>  _
        Function SelectFacturaTempRecepcionCorreototales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal nroFactura As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturaTempRecepcionCorreototalesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturaTempRecepcionCorreototalesAsyncResponse")>  _
        Function SelectFacturaTempRecepcionCorreototalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal nroFactura As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecttarifasImpuestos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecttarifasImpuestosResponse")>  _
        Function SelecttarifasImpuestos(ByVal codigo As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecttarifasImpuestosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecttarifasImpuestosAsyncResponse")>  _
        Function SelecttarifasImpuestosAsync(ByVal codigo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectOpcionVisibleMenu", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectOpcionVisibleMenuResponse")>  _
        Function SelectOpcionVisibleMenu(ByVal id_cliente_ws As Integer, ByVal CodRol As String, ByVal Nombre_menu As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectOpcionVisibleMenuAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectOpcionVisibleMenuAsyncResponse")>  _
        Function SelectOpcionVisibleMenuAsync(ByVal id_cliente_ws As Integer, ByVal CodRol As String, ByVal Nombre_menu As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecttarifasTipoCambio", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecttarifasTipoCambioResponse")>  _
        Function SelecttarifasTipoCambio(ByVal id_cliente_ws As Integer, ByVal codigo As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecttarifasTipoCambioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecttarifasTipoCambioAsyncResponse")>  _
        Function SelecttarifasTipoCambioAsync(ByVal id_cliente_ws As Integer, ByVal codigo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/traerSucursaldisponible", ReplyAction:="http://tempuri.org/FentabexToolsService/traerSucursaldisponibleResponse")>  _
        Function traerSucursaldisponible(ByVal id_cliente_ws As Integer, ByVal codigo As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/traerSucursaldisponibleAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/traerSucursaldisponibleAsyncResponse")>  _
        Function traerSucursaldisponibleAsync(ByVal id_cliente_ws As Integer, ByVal codigo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecttraerDatosVerFactura", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecttraerDatosVerFacturaResponse")>  _
        Function SelecttraerDatosVerFactura(ByVal id_cliente_ws As Integer, ByVal vConsultaFacturaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecttraerDatosVerFacturaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecttraerDatosVerFacturaAsyncResponse")>  _
        Function SelecttraerDatosVerFacturaAsync(ByVal id_cliente_ws As Integer, ByVal vConsultaFacturaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecttraerDatosVerFacturacompra", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecttraerDatosVerFacturacompraResponse")>  _
        Function SelecttraerDatosVerFacturacompra(ByVal id_cliente_ws As Integer, ByVal vConsultaFacturaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecttraerDatosVerFacturacompraAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecttraerDatosVerFacturacompraAsyncResponse")>  _
        Function SelecttraerDatosVerFacturacompraAsync(ByVal id_cliente_ws As Integer, ByVal vConsultaFacturaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosFacturaTempRecepcionCorreo", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosFacturaTempRecepcionCorreoResponse")>  _
        Function SelectDatosFacturaTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal vConsultaFacturaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosFacturaTempRecepcionCorreoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosFacturaTempRecepcionCorreoAsyncResponse")>  _
        Function SelectDatosFacturaTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal vConsultaFacturaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosFacturaTiqueteTempRecepcionCorreo", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosFacturaTiqueteTempRecepcionCorreoResponse")>  _
        Function SelectDatosFacturaTiqueteTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal id_documento_intero As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosFacturaTiqueteTempRecepcionCorreoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosFacturaTiqueteTempRecepcionCorreoAsyncResponse")>  _
        Function SelectDatosFacturaTiqueteTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal id_documento_intero As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoPVResponse")>  _
        Function ProcesoImpuestoPV(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal id_impuesto As String, ByVal codigo_TarifaIVA As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoPVAsyncResponse")>  _
        Function ProcesoImpuestoPVAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal id_impuesto As String, ByVal codigo_TarifaIVA As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectImpuestoPV", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectImpuestoPVResponse")>  _
        Function SelectImpuestoPV(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectImpuestoPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectImpuestoPVAsyncResponse")>  _
        Function SelectImpuestoPVAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectHistCambiosPrecioProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectHistCambiosPrecioProductoResponse")>  _
        Function SelectHistCambiosPrecioProducto(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectHistCambiosPrecioProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectHistCambiosPrecioProductoAsyncResponse")>  _
        Function SelectHistCambiosPrecioProductoAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDescuentoPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDescuentoPVResponse")>  _
        Function ProcesoDescuentoPV(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal id_descuento As String, ByVal tarifadescuento As Decimal, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDescuentoPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDescuentoPVAsyncResponse")>  _
        Function ProcesoDescuentoPVAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal id_descuento As String, ByVal tarifadescuento As Decimal, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCorreos", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCorreosResponse")>  _
        Function ProcesoCorreos(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal correo As String, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCorreosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCorreosAsyncResponse")>  _
        Function ProcesoCorreosAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal correo As String, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/Procesotelefonos", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesotelefonosResponse")>  _
        Function Procesotelefonos(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal id_tipo_telefono As Integer, ByVal id_pais As String, ByVal telefono As Long, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesotelefonosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesotelefonosAsyncResponse")>  _
        Function ProcesotelefonosAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal id_tipo_telefono As Integer, ByVal id_pais As String, ByVal telefono As Long, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoClienteActividades", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoClienteActividadesResponse")>  _
        Function ProcesoClienteActividades(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal id_cliente_actividad As Integer, ByVal codigo As String, ByVal nom_localizacion As String, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoClienteActividadesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoClienteActividadesAsyncResponse")>  _
        Function ProcesoClienteActividadesAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal id_cliente_actividad As Integer, ByVal codigo As String, ByVal nom_localizacion As String, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/Procesodirecciones", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesodireccionesResponse")>  _
        Function Procesodirecciones(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal id_provincia As String, ByVal id_canton As String, ByVal id_distrito As String, ByVal id_barrio As String, ByVal sennas As String, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesodireccionesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesodireccionesAsyncResponse")>  _
        Function ProcesodireccionesAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal id_provincia As String, ByVal id_canton As String, ByVal id_distrito As String, ByVal id_barrio As String, ByVal sennas As String, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDescuentoPV", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDescuentoPVResponse")>  _
        Function SelectDescuentoPV(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDescuentoPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDescuentoPVAsyncResponse")>  _
        Function SelectDescuentoPVAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCorreosClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCorreosClientesResponse")>  _
        Function SelectCorreosClientes(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCorreosClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCorreosClientesAsyncResponse")>  _
        Function SelectCorreosClientesAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecttelefonosClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecttelefonosClientesResponse")>  _
        Function SelecttelefonosClientes(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecttelefonosClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecttelefonosClientesAsyncResponse")>  _
        Function SelecttelefonosClientesAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDireccionesClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDireccionesClientesResponse")>  _
        Function SelectDireccionesClientes(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDireccionesClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDireccionesClientesAsyncResponse")>  _
        Function SelectDireccionesClientesAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectActividadesCliente", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectActividadesClienteResponse")>  _
        Function SelectActividadesCliente(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectActividadesClienteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectActividadesClienteAsyncResponse")>  _
        Function SelectActividadesClienteAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectActividadesLocalizacion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectActividadesLocalizacionResponse")>  _
        Function SelectActividadesLocalizacion(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectActividadesLocalizacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectActividadesLocalizacionAsyncResponse")>  _
        Function SelectActividadesLocalizacionAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCorreosCopiaCierreCaja", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCorreosCopiaCierreCajaResponse")>  _
        Function ProcesoCorreosCopiaCierreCaja(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal correos As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCorreosCopiaCierreCajaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCorreosCopiaCierreCajaAsyncResponse")>  _
        Function ProcesoCorreosCopiaCierreCajaAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal correos As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCorreosCopiaCierreCaja", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCorreosCopiaCierreCajaResponse")>  _
        Function SelectCorreosCopiaCierreCaja(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCorreosCopiaCierreCajaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCorreosCopiaCierreCajaAsyncResponse")>  _
        Function SelectCorreosCopiaCierreCajaAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectGastosCajaUsuario", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectGastosCajaUsuarioResponse")>  _
        Function SelectGastosCajaUsuario(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectGastosCajaUsuarioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectGastosCajaUsuarioAsyncResponse")>  _
        Function SelectGastosCajaUsuarioAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectGastosCajaUsuariofecha", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectGastosCajaUsuariofechaResponse")>  _
        Function SelectGastosCajaUsuariofecha(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal fecha As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectGastosCajaUsuariofechaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectGastosCajaUsuariofechaAsyncResponse")>  _
        Function SelectGastosCajaUsuariofechaAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal fecha As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectIngresosCajaUsuario", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectIngresosCajaUsuarioResponse")>  _
        Function SelectIngresosCajaUsuario(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectIngresosCajaUsuarioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectIngresosCajaUsuarioAsyncResponse")>  _
        Function SelectIngresosCajaUsuarioAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectIngresosCajaUsuariofecha", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectIngresosCajaUsuariofechaResponse")>  _
        Function SelectIngresosCajaUsuariofecha(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal fecha As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectIngresosCajaUsuariofechaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectIngresosCajaUsuariofechaAsyncResponse")>  _
        Function SelectIngresosCajaUsuariofechaAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal fecha As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoProductosPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoProductosPVResponse")>  _
        Function ProcesoProductosPV(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_producto As String, ByVal id_tipo_producto As String, ByVal cod_proveedor As String, ByVal cod_tipo_producto As String, ByVal CodigoCategoria As String, ByVal nom_localizacion As String, ByVal id_unidadmedida As Integer, ByVal id_unidadmedidapv As String, ByVal tamano As String, ByVal existencia_actual As Decimal, ByVal existencia_min As Decimal, ByVal unidades_reponer As Decimal, ByVal precio_compra As Decimal, ByVal utilidad_porcentual As Decimal, ByVal precio_venta As Decimal, ByVal precio_venta2 As Decimal, ByVal precio_venta3 As Decimal, ByVal actualizar_precioconcompra As String, ByVal Observaciones As String, ByVal Activo As String, ByVal Compuesto As String, ByVal numDocumentoOrdenES As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoProductosPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoProductosPVAsyncResponse")>  _
        Function ProcesoProductosPVAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_producto As String, ByVal id_tipo_producto As String, ByVal cod_proveedor As String, ByVal cod_tipo_producto As String, ByVal CodigoCategoria As String, ByVal nom_localizacion As String, ByVal id_unidadmedida As Integer, ByVal id_unidadmedidapv As String, ByVal tamano As String, ByVal existencia_actual As Decimal, ByVal existencia_min As Decimal, ByVal unidades_reponer As Decimal, ByVal precio_compra As Decimal, ByVal utilidad_porcentual As Decimal, ByVal precio_venta As Decimal, ByVal precio_venta2 As Decimal, ByVal precio_venta3 As Decimal, ByVal actualizar_precioconcompra As String, ByVal Observaciones As String, ByVal Activo As String, ByVal Compuesto As String, ByVal numDocumentoOrdenES As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoReplicaProductosCompuestosPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoReplicaProductosCompuestosPVResponse")>  _
        Function ProcesoReplicaProductosCompuestosPV(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoReplicaProductosCompuestosPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoReplicaProductosCompuestosPVAsyncResponse")>  _
        Function ProcesoReplicaProductosCompuestosPVAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SaveBulkData", ReplyAction:="http://tempuri.org/FentabexToolsService/SaveBulkDataResponse")>  _
        Function SaveBulkData(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal dataTable As System.Data.DataTable, ByVal tableName As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SaveBulkDataAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SaveBulkDataAsyncResponse")>  _
        Function SaveBulkDataAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal dataTable As System.Data.DataTable, ByVal tableName As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VaciarTabla", ReplyAction:="http://tempuri.org/FentabexToolsService/VaciarTablaResponse")>  _
        Function VaciarTabla(ByVal nombre_tabla As String, ByVal id_cliente_ws_campo_nombre As String, ByVal id_cliente_ws_campo_valor As Integer, ByVal nom_localizacion_campo_nombre As String, ByVal nom_localizacion_campo_valor As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VaciarTablaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/VaciarTablaAsyncResponse")>  _
        Function VaciarTablaAsync(ByVal nombre_tabla As String, ByVal id_cliente_ws_campo_nombre As String, ByVal id_cliente_ws_campo_valor As Integer, ByVal nom_localizacion_campo_nombre As String, ByVal nom_localizacion_campo_valor As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPV", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVResponse")>  _
        Function SelectProductosPV(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVAsyncResponse")>  _
        Function SelectProductosPVAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVFiltroResponse")>  _
        Function SelectProductosPVFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVFiltroAsyncResponse")>  _
        Function SelectProductosPVFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVFiltroUbicacion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVFiltroUbicacionResponse")>  _
        Function SelectProductosPVFiltroUbicacion(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVFiltroUbicacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVFiltroUbicacionAsyncResponse")>  _
        Function SelectProductosPVFiltroUbicacionAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarExistenciaProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarExistenciaProductoResponse")>  _
        Function VerificarExistenciaProducto(ByVal id_cliente_ws As Integer, ByVal codigo As String, ByVal nom_localizacion As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarExistenciaProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarExistenciaProductoAsyncResponse")>  _
        Function VerificarExistenciaProductoAsync(ByVal id_cliente_ws As Integer, ByVal codigo As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosExistenciaActualFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosExistenciaActualFiltroResponse")>  _
        Function SelectProductosExistenciaActualFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosExistenciaActualFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosExistenciaActualFiltroAsyncResponse")>  _
        Function SelectProductosExistenciaActualFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductossinExistenciaFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductossinExistenciaFiltroResponse")>  _
        Function SelectProductossinExistenciaFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductossinExistenciaFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductossinExistenciaFiltroAsyncResponse")>  _
        Function SelectProductossinExistenciaFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductoPorAcabarFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductoPorAcabarFiltroResponse")>  _
        Function SelectProductoPorAcabarFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductoPorAcabarFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductoPorAcabarFiltroAsyncResponse")>  _
        Function SelectProductoPorAcabarFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoFacturasPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoFacturasPVResponse")>  _
        Function ProcesoFacturasPV(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal pCodigoActividad As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoFacturasPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoFacturasPVAsyncResponse")>  _
        Function ProcesoFacturasPVAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal pCodigoActividad As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoFacturasCompra", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoFacturasCompraResponse")>  _
        Function ProcesoFacturasCompra(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoFacturasCompraAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoFacturasCompraAsyncResponse")>  _
        Function ProcesoFacturasCompraAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNCClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNCClientesResponse")>  _
        Function ProcesoNCClientes(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal observaciones_nc As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNCClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNCClientesAsyncResponse")>  _
        Function ProcesoNCClientesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal observaciones_nc As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNCProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNCProveedoresResponse")>  _
        Function ProcesoNCProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal observaciones_nc As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNCProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNCProveedoresAsyncResponse")>  _
        Function ProcesoNCProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal observaciones_nc As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarFacturaTemporalPV", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarFacturaTemporalPVResponse")>  _
        Function EliminarFacturaTemporalPV(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarFacturaTemporalPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarFacturaTemporalPVAsyncResponse")>  _
        Function EliminarFacturaTemporalPVAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarRelacionVentaVendedor", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarRelacionVentaVendedorResponse")>  _
        Function EliminarRelacionVentaVendedor(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal usuarioVenta As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarRelacionVentaVendedorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarRelacionVentaVendedorAsyncResponse")>  _
        Function EliminarRelacionVentaVendedorAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal usuarioVenta As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarFacturaTemporalCompra", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarFacturaTemporalCompraResponse")>  _
        Function EliminarFacturaTemporalCompra(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarFacturaTemporalCompraAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarFacturaTemporalCompraAsyncResponse")>  _
        Function EliminarFacturaTemporalCompraAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaFacturaPV", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaFacturaPVResponse")>  _
        Function EliminarLineaFacturaPV(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaFacturaPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaFacturaPVAsyncResponse")>  _
        Function EliminarLineaFacturaPVAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarDetalleProductoCompuesto", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarDetalleProductoCompuestoResponse")>  _
        Function EliminarDetalleProductoCompuesto(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String, ByVal codigo_producto As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarDetalleProductoCompuestoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarDetalleProductoCompuestoAsyncResponse")>  _
        Function EliminarDetalleProductoCompuestoAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String, ByVal codigo_producto As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasCompra", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasCompraResponse")>  _
        Function ProcesoDetalleFacturasCompra(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal cod_proveedor As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasCompraAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasCompraAsyncResponse")>  _
        Function ProcesoDetalleFacturasCompraAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal cod_proveedor As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/InsertarPrueba", ReplyAction:="http://tempuri.org/FentabexToolsService/InsertarPruebaResponse")>  _
        Function InsertarPrueba(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal Prueba As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/InsertarPruebaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/InsertarPruebaAsyncResponse")>  _
        Function InsertarPruebaAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal Prueba As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCategoria", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCategoriaResponse")>  _
        Function ProcesoCategoria(ByVal id_cliente_ws As Integer, ByVal codigo As String, ByVal Categoria As String, ByVal Padre As String, ByVal Observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCategoriaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCategoriaAsyncResponse")>  _
        Function ProcesoCategoriaAsync(ByVal id_cliente_ws As Integer, ByVal codigo As String, ByVal Categoria As String, ByVal Padre As String, ByVal Observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesWS", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesWSResponse")>  _
        Function SelectClientesdeClientesWS(ByVal id_cliente_ws As Integer, ByVal cantidadFilas As System.Nullable(Of Integer)) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesWSAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesWSAsyncResponse")>  _
        Function SelectClientesdeClientesWSAsync(ByVal id_cliente_ws As Integer, ByVal cantidadFilas As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProveedoresbuscar", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProveedoresbuscarResponse")>  _
        Function SelectProveedoresbuscar(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProveedoresbuscarAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProveedoresbuscarAsyncResponse")>  _
        Function SelectProveedoresbuscarAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCategoriasPadres", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCategoriasPadresResponse")>  _
        Function SelectCategoriasPadres(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCategoriasPadresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCategoriasPadresAsyncResponse")>  _
        Function SelectCategoriasPadresAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectRolesSistema", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectRolesSistemaResponse")>  _
        Function SelectRolesSistema(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectRolesSistemaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectRolesSistemaAsyncResponse")>  _
        Function SelectRolesSistemaAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUbicacionesClienteWS", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUbicacionesClienteWSResponse")>  _
        Function SelectUbicacionesClienteWS(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUbicacionesClienteWSAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUbicacionesClienteWSAsyncResponse")>  _
        Function SelectUbicacionesClienteWSAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCategorias", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCategoriasResponse")>  _
        Function SelectCategorias(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCategoriasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCategoriasAsyncResponse")>  _
        Function SelectCategoriasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesWSFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesWSFiltroResponse")>  _
        Function SelectClientesdeClientesWSFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal id_clienteC As System.Nullable(Of Integer)) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesWSFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesWSFiltroAsyncResponse")>  _
        Function SelectClientesdeClientesWSFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal id_clienteC As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesdeUSUARIOSWSFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesdeUSUARIOSWSFiltroResponse")>  _
        Function SelectClientesdeUSUARIOSWSFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesdeUSUARIOSWSFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesdeUSUARIOSWSFiltroAsyncResponse")>  _
        Function SelectClientesdeUSUARIOSWSFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesdeUSUARIOSActivos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesdeUSUARIOSActivosResponse")>  _
        Function SelectClientesdeUSUARIOSActivos(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesdeUSUARIOSActivosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesdeUSUARIOSActivosAsyncResponse")>  _
        Function SelectClientesdeUSUARIOSActivosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProveedoresWSFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProveedoresWSFiltroResponse")>  _
        Function SelectProveedoresWSFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProveedoresWSFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProveedoresWSFiltroAsyncResponse")>  _
        Function SelectProveedoresWSFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCategoriasFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCategoriasFiltroResponse")>  _
        Function SelectCategoriasFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCategoriasFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCategoriasFiltroAsyncResponse")>  _
        Function SelectCategoriasFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCategoriasActivas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCategoriasActivasResponse")>  _
        Function SelectCategoriasActivas(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCategoriasActivasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCategoriasActivasAsyncResponse")>  _
        Function SelectCategoriasActivasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosActivosPorCategoria", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosActivosPorCategoriaResponse")>  _
        Function SelectProductosActivosPorCategoria(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal ubicacion As String, ByVal codigoCategoria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosActivosPorCategoriaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosActivosPorCategoriaAsyncResponse")>  _
        Function SelectProductosActivosPorCategoriaAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal ubicacion As String, ByVal codigoCategoria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectListadoCategoriasActivas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectListadoCategoriasActivasResponse")>  _
        Function SelectListadoCategoriasActivas(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectListadoCategoriasActivasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectListadoCategoriasActivasAsyncResponse")>  _
        Function SelectListadoCategoriasActivasAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoUnidadMedida", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoUnidadMedidaResponse")>  _
        Function ProcesoUnidadMedida(ByVal id_cliente_ws As Integer, ByVal nom_unidadmedida As String, ByVal unidad As String, ByVal Observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoUnidadMedidaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoUnidadMedidaAsyncResponse")>  _
        Function ProcesoUnidadMedidaAsync(ByVal id_cliente_ws As Integer, ByVal nom_unidadmedida As String, ByVal unidad As String, ByVal Observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasResponse")>  _
        Function SelectUnidadMedidas(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasAsyncResponse")>  _
        Function SelectUnidadMedidasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasintActivas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasintActivasResponse")>  _
        Function SelectUnidadMedidasintActivas(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasintActivasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasintActivasAsyncResponse")>  _
        Function SelectUnidadMedidasintActivasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasHaciendaResponse")>  _
        Function SelectUnidadMedidasHacienda() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasHaciendaAsyncResponse")>  _
        Function SelectUnidadMedidasHaciendaAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasFiltroResponse")>  _
        Function SelectUnidadMedidasFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUnidadMedidasFiltroAsyncResponse")>  _
        Function SelectUnidadMedidasFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoProveedoresResponse")>  _
        Function ProcesoProveedores(ByVal id_cliente_ws As Integer, ByVal proveedor As String, ByVal cod_proveedor As String, ByVal contacto As String, ByVal cedula As String, ByVal id_pais As String, ByVal id_provincia As String, ByVal id_canton As String, ByVal email As String, ByVal siteweb As String, ByVal tel1 As String, ByVal tel1_id_pais As String, ByVal tel2 As String, ByVal tel2_id_pais As String, ByVal celular As String, ByVal fax As String, ByVal fechacomiezorelacion As String, ByVal ind_excento_impuesto As String, ByVal Activo As String, ByVal codigo_actividad As String, ByVal senias As String, ByVal ind_pyme As String, ByVal id_tipocedula As String, ByVal tipodocumentosrecepcion As String, ByVal recepcion_gasto_condicion_impuesto As String, ByVal recepcion_gasto_porcentaje_acreditacion As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoProveedoresAsyncResponse")>  _
        Function ProcesoProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal proveedor As String, ByVal cod_proveedor As String, ByVal contacto As String, ByVal cedula As String, ByVal id_pais As String, ByVal id_provincia As String, ByVal id_canton As String, ByVal email As String, ByVal siteweb As String, ByVal tel1 As String, ByVal tel1_id_pais As String, ByVal tel2 As String, ByVal tel2_id_pais As String, ByVal celular As String, ByVal fax As String, ByVal fechacomiezorelacion As String, ByVal ind_excento_impuesto As String, ByVal Activo As String, ByVal codigo_actividad As String, ByVal senias As String, ByVal ind_pyme As String, ByVal id_tipocedula As String, ByVal tipodocumentosrecepcion As String, ByVal recepcion_gasto_condicion_impuesto As String, ByVal recepcion_gasto_porcentaje_acreditacion As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCambioPassWord", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCambioPassWordResponse")>  _
        Function ProcesoCambioPassWord(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal Password As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCambioPassWordAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCambioPassWordAsyncResponse")>  _
        Function ProcesoCambioPassWordAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal Password As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoUsuariosSis", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoUsuariosSisResponse")>  _
        Function ProcesoUsuariosSis(ByVal id_cliente_ws As Integer, ByVal CodRol As String, ByVal cedula As String, ByVal nombre As String, ByVal apellidos As String, ByVal email As String, ByVal tel1 As String, ByVal Password As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal pNombreImpresora As String, ByVal pTipoPapel As String, ByVal pCortaPapel As String, ByVal protocolo As String, ByVal portname As String, ByVal baudrate As String, ByVal parity As String, ByVal stopbits As String, ByVal modo_conexion As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoUsuariosSisAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoUsuariosSisAsyncResponse")>  _
        Function ProcesoUsuariosSisAsync(ByVal id_cliente_ws As Integer, ByVal CodRol As String, ByVal cedula As String, ByVal nombre As String, ByVal apellidos As String, ByVal email As String, ByVal tel1 As String, ByVal Password As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal pNombreImpresora As String, ByVal pTipoPapel As String, ByVal pCortaPapel As String, ByVal protocolo As String, ByVal portname As String, ByVal baudrate As String, ByVal parity As String, ByVal stopbits As String, ByVal modo_conexion As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoGastos", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoGastosResponse")>  _
        Function ProcesoGastos(ByVal id_cliente_ws As Integer, ByVal id_gastos As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal motivo As String, ByVal monto_gasto As Decimal, ByVal nom_formaPago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoGastosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoGastosAsyncResponse")>  _
        Function ProcesoGastosAsync(ByVal id_cliente_ws As Integer, ByVal id_gastos As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal motivo As String, ByVal monto_gasto As Decimal, ByVal nom_formaPago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoIngresosEntradas", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoIngresosEntradasResponse")>  _
        Function ProcesoIngresosEntradas(ByVal id_cliente_ws As Integer, ByVal id_ingreso As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal motivo As String, ByVal monto_ingreso As Decimal, ByVal nom_formaPago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoIngresosEntradasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoIngresosEntradasAsyncResponse")>  _
        Function ProcesoIngresosEntradasAsync(ByVal id_cliente_ws As Integer, ByVal id_ingreso As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal motivo As String, ByVal monto_ingreso As Decimal, ByVal nom_formaPago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoAperturaCaja", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoAperturaCajaResponse")>  _
        Function ProcesoAperturaCaja(ByVal id_cliente_ws As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal monto_apertura As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoAperturaCajaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoAperturaCajaAsyncResponse")>  _
        Function ProcesoAperturaCajaAsync(ByVal id_cliente_ws As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal monto_apertura As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCierreCaja", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCierreCajaResponse")>  _
        Function ProcesoCierreCaja(ByVal id_cliente_ws As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal monto_cierre As Decimal, ByVal monto_contabilizado As Decimal, ByVal monto_diferencia As Decimal, ByVal total_ventas As Decimal, ByVal total_gastos As Decimal, ByVal apertura As Decimal, ByVal fecha_ultima_apertura As String, ByVal observaciones As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCierreCajaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCierreCajaAsyncResponse")>  _
        Function ProcesoCierreCajaAsync(ByVal id_cliente_ws As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal monto_cierre As Decimal, ByVal monto_contabilizado As Decimal, ByVal monto_diferencia As Decimal, ByVal total_ventas As Decimal, ByVal total_gastos As Decimal, ByVal apertura As Decimal, ByVal fecha_ultima_apertura As String, ByVal observaciones As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesorRegistroClienteNuevoFentabex", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesorRegistroClienteNuevoFentabexResponse")>  _
        Function ProcesorRegistroClienteNuevoFentabex(ByVal cedula As String, ByVal nombre As String, ByVal apellidos As String, ByVal email As String, ByVal tel1 As String, ByVal Password As String, ByVal Codigo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesorRegistroClienteNuevoFentabexAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesorRegistroClienteNuevoFentabexAsyncResponse")>  _
        Function ProcesorRegistroClienteNuevoFentabexAsync(ByVal cedula As String, ByVal nombre As String, ByVal apellidos As String, ByVal email As String, ByVal tel1 As String, ByVal Password As String, ByVal Codigo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProveedoresActivos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProveedoresActivosResponse")>  _
        Function SelectProveedoresActivos(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProveedoresActivosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProveedoresActivosAsyncResponse")>  _
        Function SelectProveedoresActivosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProveedoresResponse")>  _
        Function SelectProveedores(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProveedoresAsyncResponse")>  _
        Function SelectProveedoresAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProveedoresFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProveedoresFiltroResponse")>  _
        Function SelectProveedoresFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProveedoresFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProveedoresFiltroAsyncResponse")>  _
        Function SelectProveedoresFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoClientesC", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoClientesCResponse")>  _
        Function ProcesoClientesC(ByVal id_cliente_ws As Integer, ByVal nombre As String, ByVal apellidos As String, ByVal nombre_empresa As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal Activo As String, ByVal Desc_cliente As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal correos_copia As String, ByVal limite_credito As Decimal, ByVal credito_activo As Boolean, ByVal precio_venta_default As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoClientesCAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoClientesCAsyncResponse")>  _
        Function ProcesoClientesCAsync(ByVal id_cliente_ws As Integer, ByVal nombre As String, ByVal apellidos As String, ByVal nombre_empresa As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal Activo As String, ByVal Desc_cliente As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal correos_copia As String, ByVal limite_credito As Decimal, ByVal credito_activo As Boolean, ByVal precio_venta_default As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClienteCFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClienteCFiltroResponse")>  _
        Function SelectClienteCFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClienteCFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClienteCFiltroAsyncResponse")>  _
        Function SelectClienteCFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoClientesProductos", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoClientesProductosResponse")>  _
        Function ProcesoClientesProductos(ByVal id_cliente_ws As Integer, ByVal id_tipo_codigo As String, ByVal codigo_producto As String, ByVal cod_proveedor As String, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal descripcion As String, ByVal precio_unitario As String, ByVal estado_producto As Integer, ByVal tipo_producto As String, ByVal cantidad As String, ByVal cantidad_minima As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoClientesProductosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoClientesProductosAsyncResponse")>  _
        Function ProcesoClientesProductosAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_codigo As String, ByVal codigo_producto As String, ByVal cod_proveedor As String, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal descripcion As String, ByVal precio_unitario As String, ByVal estado_producto As Integer, ByVal tipo_producto As String, ByVal cantidad As String, ByVal cantidad_minima As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesProductos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesProductosResponse")>  _
        Function SelectClientesProductos(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesProductosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesProductosAsyncResponse")>  _
        Function SelectClientesProductosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesProductosFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesProductosFiltroResponse")>  _
        Function SelectClientesProductosFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesProductosFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesProductosFiltroAsyncResponse")>  _
        Function SelectClientesProductosFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProvincias", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProvinciasResponse")>  _
        Function SelectProvincias() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProvinciasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProvinciasAsyncResponse")>  _
        Function SelectProvinciasAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCantones", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCantonesResponse")>  _
        Function SelectCantones(ByVal id_provincia As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCantonesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCantonesAsyncResponse")>  _
        Function SelectCantonesAsync(ByVal id_provincia As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDistritos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDistritosResponse")>  _
        Function SelectDistritos(ByVal id_provincia As String, ByVal id_canton As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDistritosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDistritosAsyncResponse")>  _
        Function SelectDistritosAsync(ByVal id_provincia As String, ByVal id_canton As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectBarrios", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectBarriosResponse")>  _
        Function SelectBarrios(ByVal id_provincia As String, ByVal id_canton As String, ByVal id_distrito As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectBarriosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectBarriosAsyncResponse")>  _
        Function SelectBarriosAsync(ByVal id_provincia As String, ByVal id_canton As String, ByVal id_distrito As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTipoIdentificacion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTipoIdentificacionResponse")>  _
        Function SelectTipoIdentificacion() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTipoIdentificacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTipoIdentificacionAsyncResponse")>  _
        Function SelectTipoIdentificacionAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPaises", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPaisesResponse")>  _
        Function SelectPaises() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPaisesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPaisesAsyncResponse")>  _
        Function SelectPaisesAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposTelefono", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposTelefonoResponse")>  _
        Function SelectTiposTelefono() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposTelefonoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposTelefonoAsyncResponse")>  _
        Function SelectTiposTelefonoAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposActividades", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposActividadesResponse")>  _
        Function SelectTiposActividades() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposActividadesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposActividadesAsyncResponse")>  _
        Function SelectTiposActividadesAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposActividadesFiltros", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposActividadesFiltrosResponse")>  _
        Function SelectTiposActividadesFiltros(ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposActividadesFiltrosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposActividadesFiltrosAsyncResponse")>  _
        Function SelectTiposActividadesFiltrosAsync(ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMonedas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMonedasResponse")>  _
        Function SelectMonedas() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMonedasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMonedasAsyncResponse")>  _
        Function SelectMonedasAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMediosPagos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMediosPagosResponse")>  _
        Function SelectMediosPagos() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMediosPagosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMediosPagosAsyncResponse")>  _
        Function SelectMediosPagosAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectImpuestosExcepciones", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectImpuestosExcepcionesResponse")>  _
        Function SelectImpuestosExcepciones() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectImpuestosExcepcionesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectImpuestosExcepcionesAsyncResponse")>  _
        Function SelectImpuestosExcepcionesAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectImpuestosFactoresIVA", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectImpuestosFactoresIVAResponse")>  _
        Function SelectImpuestosFactoresIVA() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectImpuestosFactoresIVAAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectImpuestosFactoresIVAAsyncResponse")>  _
        Function SelectImpuestosFactoresIVAAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCondicionVentas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCondicionVentasResponse")>  _
        Function SelectCondicionVentas() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCondicionVentasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCondicionVentasAsyncResponse")>  _
        Function SelectCondicionVentasAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMotivosNC", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMotivosNCResponse")>  _
        Function SelectMotivosNC() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMotivosNCAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMotivosNCAsyncResponse")>  _
        Function SelectMotivosNCAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCodigosProductosServicios", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCodigosProductosServiciosResponse")>  _
        Function SelectCodigosProductosServicios() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCodigosProductosServiciosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCodigosProductosServiciosAsyncResponse")>  _
        Function SelectCodigosProductosServiciosAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCuentasFormasdePago", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCuentasFormasdePagoResponse")>  _
        Function ProcesoCuentasFormasdePago(ByVal id_cliente_ws As Integer, ByVal nom_formaPago As String, ByVal Observaciones As String, ByVal Activo As String, ByVal MedioPagoAsociado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCuentasFormasdePagoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCuentasFormasdePagoAsyncResponse")>  _
        Function ProcesoCuentasFormasdePagoAsync(ByVal id_cliente_ws As Integer, ByVal nom_formaPago As String, ByVal Observaciones As String, ByVal Activo As String, ByVal MedioPagoAsociado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCuentasFormasdePago", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCuentasFormasdePagoResponse")>  _
        Function SelectCuentasFormasdePago(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCuentasFormasdePagoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCuentasFormasdePagoAsyncResponse")>  _
        Function SelectCuentasFormasdePagoAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectbodegasUbicaciones", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectbodegasUbicacionesResponse")>  _
        Function SelectbodegasUbicaciones(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectbodegasUbicacionesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectbodegasUbicacionesAsyncResponse")>  _
        Function SelectbodegasUbicacionesAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/CargarClientesPADRON", ReplyAction:="http://tempuri.org/FentabexToolsService/CargarClientesPADRONResponse")>  _
        Function CargarClientesPADRON(ByVal TipoIdentifica As Integer, ByVal num_identificacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/CargarClientesPADRONAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/CargarClientesPADRONAsyncResponse")>  _
        Function CargarClientesPADRONAsync(ByVal TipoIdentifica As Integer, ByVal num_identificacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCuentasFormasdePagoFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCuentasFormasdePagoFiltroResponse")>  _
        Function SelectCuentasFormasdePagoFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCuentasFormasdePagoFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCuentasFormasdePagoFiltroAsyncResponse")>  _
        Function SelectCuentasFormasdePagoFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCuentasFormasdePagoActivas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCuentasFormasdePagoActivasResponse")>  _
        Function SelectCuentasFormasdePagoActivas(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCuentasFormasdePagoActivasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCuentasFormasdePagoActivasAsyncResponse")>  _
        Function SelectCuentasFormasdePagoActivasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarNumeroDeMesas", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarNumeroDeMesasResponse")>  _
        Function VerificarNumeroDeMesas(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal maximo_permitido As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarNumeroDeMesasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarNumeroDeMesasAsyncResponse")>  _
        Function VerificarNumeroDeMesasAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal maximo_permitido As Integer) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMesaPVFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMesaPVFiltroResponse")>  _
        Function SelectMesaPVFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String, ByVal fecha_ini As String, ByVal fecha_fin As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMesaPVFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMesaPVFiltroAsyncResponse")>  _
        Function SelectMesaPVFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String, ByVal fecha_ini As String, ByVal fecha_fin As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMesaFacturasPV", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMesaFacturasPVResponse")>  _
        Function SelectMesaFacturasPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal fecha_ini As String, ByVal fecha_fin As String, ByVal moneda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMesaFacturasPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMesaFacturasPVAsyncResponse")>  _
        Function SelectMesaFacturasPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal fecha_ini As String, ByVal fecha_fin As String, ByVal moneda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMesaPVId", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMesaPVIdResponse")>  _
        Function SelectMesaPVId(ByVal id_cliente_ws As Integer, ByVal id_mesa As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMesaPVIdAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMesaPVIdAsyncResponse")>  _
        Function SelectMesaPVIdAsync(ByVal id_cliente_ws As Integer, ByVal id_mesa As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMesas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMesasResponse")>  _
        Function SelectMesas(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMesasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMesasAsyncResponse")>  _
        Function SelectMesasAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoConfiguracionesOpcionesCobroPortalesWebAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoConfiguracionesOpcionesCobroPortalesWebAsyncResponse")>  _
        Function ProcesoConfiguracionesOpcionesCobroPortalesWebAsync(id_cliente_ws As Integer, tipo_portal_web As String, nombre_portal As String, indicaciones_act_efectivo_encabezado As String, indicaciones_act_efectivo_contra_entrega As String, indicaciones_act_efectivo_envio_al_cliente As String, indicaciones_act_efectivo_adicinales As String, indicaciones_act_transferencia_encabezado As String, indicaciones_act_transferencia_contra_entrega As String, indicaciones_act_transferencia_envio_al_cliente As String, indicaciones_act_transferencia_adicinales As String, indicaciones_act_tarjeta_encabezado As String, indicaciones_act_tarjeta_contra_entrega As String, indicaciones_act_tarjeta_envio_al_cliente As String, indicaciones_act_tarjeta_adicinales As String, activo As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectConfiguracionesOpcionesCobroPortalesWeb", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectConfiguracionesOpcionesCobroPortalesWebResponse")>  _
        Function SelectConfiguracionesOpcionesCobroPortalesWeb(id_cliente_ws As Integer, tipo_portal_web As String, nombre_portal As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectConfiguracionesOpcionesCobroPortalesWebAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectConfiguracionesOpcionesCobroPortalesWebAsyncResponse")>  _
        Function SelectConfiguracionesOpcionesCobroPortalesWebAsync(id_cliente_ws As Integer, tipo_portal_web As String, nombre_portal As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCrear", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCrearResponse")>  _
        Function ProcesoCuentasClientesPortalesWebCrear(id_cliente_ws As Integer, identificacion_cliente As String, correo_cliente_web As String, contrasena_cliente_web As String, nombre As String, apellidos As String, nombre_portal As String, tipo_portal As String, localizacion As String, registracion As Boolean, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCrearAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCrearAsyncResponse")>  _
        Function ProcesoCuentasClientesPortalesWebCrearAsync(id_cliente_ws As Integer, identificacion_cliente As String, correo_cliente_web As String, contrasena_cliente_web As String, nombre As String, apellidos As String, nombre_portal As String, tipo_portal As String, localizacion As String, registracion As Boolean, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebValidacion", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebValidacionResponse")>  _
        Function ProcesoCuentasClientesPortalesWebValidacion(id_cliente_ws As Integer, identificacion_cliente As String, is_validada_correo_cliente As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebValidacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebValidacionAsyncResponse")>  _
        Function ProcesoCuentasClientesPortalesWebValidacionAsync(id_cliente_ws As Integer, identificacion_cliente As String, is_validada_correo_cliente As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCambioContrasenaEmail", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCambioContrasenaEmailResponse")>  _
        Function ProcesoCuentasClientesPortalesWebCambioContrasenaEmail(id_cliente_ws As Integer, info_recuperar As String, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCambioContrasenaEmailAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCambioContrasenaEmailAsyncResponse")>  _
        Function ProcesoCuentasClientesPortalesWebCambioContrasenaEmailAsync(id_cliente_ws As Integer, info_recuperar As String, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCambioContrasena", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCambioContrasenaResponse")>  _
        Function ProcesoCuentasClientesPortalesWebCambioContrasena(id_cliente_ws As Integer, nombre_cliente As String, apellido_cliente As String, correo_cliente_web As String, identificacion_cliente As String, contrasena_cliente_web As String, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCambioContrasenaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCambioContrasenaAsyncResponse")>  _
        Function ProcesoCuentasClientesPortalesWebCambioContrasenaAsync(id_cliente_ws As Integer, nombre_cliente As String, apellido_cliente As String, correo_cliente_web As String, identificacion_cliente As String, contrasena_cliente_web As String, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCambioCorreocuenta", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCambioCorreocuentaResponse")>  _
        Function ProcesoCuentasClientesPortalesWebCambioCorreocuenta(id_cliente_ws As Integer, nombre_cliente As String, apellidos_cliente As String, identificacion_cliente As String, correo_cliente_web As String, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCambioCorreocuentaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCuentasClientesPortalesWebCambioCorreocuentaAsyncResponse")>  _
        Function ProcesoCuentasClientesPortalesWebCambioCorreocuentaAsync(id_cliente_ws As Integer, nombre_cliente As String, apellidos_cliente As String, identificacion_cliente As String, correo_cliente_web As String, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PortalesWebNotificacionPedidoProcesado", ReplyAction:="http://tempuri.org/FentabexToolsService/PortalesWebNotificacionPedidoProcesadoResponse")>  _
        Function PortalesWebNotificacionPedidoProcesado(id_cliente_ws As Integer, id_facturaPv As Integer, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PortalesWebNotificacionPedidoProcesadoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/PortalesWebNotificacionPedidoProcesadoAsyncResponse")>  _
        Function PortalesWebNotificacionPedidoProcesadoAsync(id_cliente_ws As Integer, id_facturaPv As Integer, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PortalesWebNotificacionPedidoFinalizado", ReplyAction:="http://tempuri.org/FentabexToolsService/PortalesWebNotificacionPedidoFinalizadoResponse")>  _
        Function PortalesWebNotificacionPedidoFinalizado(id_cliente_ws As Integer, id_facturaPv As Integer, nombre_cliente As String, apellidos_cliente As String, identificacion_cliente As String, correo_cliente_web As String, nombre_portal As String, tipo_portal As String, localizacion As String, forma_pago As String, Usuario As String, ZonaHoraria As String, url_pago As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PortalesWebNotificacionPedidoFinalizadoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/PortalesWebNotificacionPedidoFinalizadoAsyncResponse")>  _
        Function PortalesWebNotificacionPedidoFinalizadoAsync(id_cliente_ws As Integer, id_facturaPv As Integer, nombre_cliente As String, apellidos_cliente As String, identificacion_cliente As String, correo_cliente_web As String, nombre_portal As String, tipo_portal As String, localizacion As String, forma_pago As String, Usuario As String, ZonaHoraria As String, url_pago As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosCuentaClientePortalesWeb", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosCuentaClientePortalesWebResponse")>  _
        Function SelectDatosCuentaClientePortalesWeb(id_cliente_ws As Integer, identificacion_cliente As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosCuentaClientePortalesWebAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosCuentaClientePortalesWebAsyncResponse")>  _
        Function SelectDatosCuentaClientePortalesWebAsync(id_cliente_ws As Integer, identificacion_cliente As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectValidacionCuentaxusuarioOcorreoClientePortalesWeb", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectValidacionCuentaxusuarioOcorreoClientePortalesWebResponse")>  _
        Function SelectValidacionCuentaxusuarioOcorreoClientePortalesWeb(id_cliente_ws As Integer, USUARIO_CORREO As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectValidacionCuentaxusuarioOcorreoClientePortalesWebAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectValidacionCuentaxusuarioOcorreoClientePortalesWebAsyncResponse")>  _
        Function SelectValidacionCuentaxusuarioOcorreoClientePortalesWebAsync(id_cliente_ws As Integer, USUARIO_CORREO As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarFacturaPerteneceBoleteria", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarFacturaPerteneceBoleteriaResponse")>  _
        Function VerificarFacturaPerteneceBoleteria(id_cliente_ws As Integer, idFacturaPV As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarFacturaPerteneceBoleteriaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarFacturaPerteneceBoleteriaAsyncResponse")>  _
        Function VerificarFacturaPerteneceBoleteriaAsync(id_cliente_ws As Integer, idFacturaPV As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/BoleteriaEnvioEntrada", ReplyAction:="http://tempuri.org/FentabexToolsService/BoleteriaEnvioEntradaResponse")>  _
        Function BoleteriaEnvioEntrada(id_cliente_ws As Integer, id_reserva As Integer, id_factura As Integer, nombre_portal As String, nombre_evento As String, codigo_entrada As String, nombre_apellido As String, identificacion As String, correo As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/BoleteriaEnvioEntradaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/BoleteriaEnvioEntradaAsyncResponse")>  _
        Function BoleteriaEnvioEntradaAsync(id_cliente_ws As Integer, id_reserva As Integer, id_factura As Integer, nombre_portal As String, nombre_evento As String, codigo_entrada As String, nombre_apellido As String, identificacion As String, correo As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarPendientesImpresionCola", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarPendientesImpresionColaResponse")>  _
        Function EliminarPendientesImpresionCola(id_cliente_ws As Integer, nom_localizacion As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarPendientesImpresionColaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarPendientesImpresionColaAsyncResponse")>  _
        Function EliminarPendientesImpresionColaAsync(id_cliente_ws As Integer, nom_localizacion As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarFacturasPendientesImpresionCola", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarFacturasPendientesImpresionColaResponse")>  _
        Function EliminarFacturasPendientesImpresionCola(id_cliente_ws As Integer, nom_localizacion As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarFacturasPendientesImpresionColaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarFacturasPendientesImpresionColaAsyncResponse")>  _
        Function EliminarFacturasPendientesImpresionColaAsync(id_cliente_ws As Integer, nom_localizacion As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPendientesImpresionColaEstado", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPendientesImpresionColaEstadoResponse")>  _
        Function SelectPendientesImpresionColaEstado(id_cliente_ws As Integer, nom_localizacion As String, estado As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPendientesImpresionColaEstadoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPendientesImpresionColaEstadoAsyncResponse")>  _
        Function SelectPendientesImpresionColaEstadoAsync(id_cliente_ws As Integer, nom_localizacion As String, estado As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasPendientesImpresionColaEstado", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasPendientesImpresionColaEstadoResponse")>  _
        Function SelectFacturasPendientesImpresionColaEstado(id_cliente_ws As Integer, nom_localizacion As String, estado As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasPendientesImpresionColaEstadoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasPendientesImpresionColaEstadoAsyncResponse")>  _
        Function SelectFacturasPendientesImpresionColaEstadoAsync(id_cliente_ws As Integer, nom_localizacion As String, estado As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoPendienteImpresionColas", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoPendienteImpresionColasResponse")>  _
        Function ProcesoPendienteImpresionColas(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, nombre_tipo As String, texto_impresion As String, estado As String, detalles_estado As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoPendienteImpresionColasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoPendienteImpresionColasAsyncResponse")>  _
        Function ProcesoPendienteImpresionColasAsync(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, nombre_tipo As String, texto_impresion As String, estado As String, detalles_estado As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoFacturaPendienteImpresionColas", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoFacturaPendienteImpresionColasResponse")>  _
        Function ProcesoFacturaPendienteImpresionColas(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, usuario_impresora As String, texto_impresion As String, estado As String, detalles_estado As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoFacturaPendienteImpresionColasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoFacturaPendienteImpresionColasAsyncResponse")>  _
        Function ProcesoFacturaPendienteImpresionColasAsync(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, usuario_impresora As String, texto_impresion As String, estado As String, detalles_estado As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GetCachedDetallesParaImprimir", ReplyAction:="http://tempuri.org/FentabexToolsService/GetCachedDetallesParaImprimirResponse")>  _
        Function GetCachedDetallesParaImprimir(nombre_tipo_print As String, id_cliente_ws As Integer, nom_localizacion As String, id_facturaPV As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GetCachedDetallesParaImprimirAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GetCachedDetallesParaImprimirAsyncResponse")>  _
        Function GetCachedDetallesParaImprimirAsync(nombre_tipo_print As String, id_cliente_ws As Integer, nom_localizacion As String, id_facturaPV As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GenerarRandomString", ReplyAction:="http://tempuri.org/FentabexToolsService/GenerarRandomStringResponse")>  _
        Function GenerarRandomString(mincharacter As Integer, maxcharacter As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GenerarRandomStringAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GenerarRandomStringAsyncResponse")>  _
        Function GenerarRandomStringAsync(mincharacter As Integer, maxcharacter As Integer) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EncodingQueryString", ReplyAction:="http://tempuri.org/FentabexToolsService/EncodingQueryStringResponse")>  _
        Function EncodingQueryString(queryStringToEncode As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EncodingQueryStringAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EncodingQueryStringAsyncResponse")>  _
        Function EncodingQueryStringAsync(queryStringToEncode As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/DecodingQueryStringToDictionary", ReplyAction:="http://tempuri.org/FentabexToolsService/DecodingQueryStringToDictionaryResponse")>  _
        Function DecodingQueryStringToDictionary(queryStringEncoded As String) As System.Collections.Generic.Dictionary(Of String, String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/DecodingQueryStringToDictionaryAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/DecodingQueryStringToDictionaryAsyncResponse")>  _
        Function DecodingQueryStringToDictionaryAsync(queryStringEncoded As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/DecodingQueryString", ReplyAction:="http://tempuri.org/FentabexToolsService/DecodingQueryStringResponse")>  _
        Function DecodingQueryString(paramQuery As String, queryStringEncoded As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/DecodingQueryStringAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/DecodingQueryStringAsyncResponse")>  _
        Function DecodingQueryStringAsync(paramQuery As String, queryStringEncoded As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosParaSincronizarLocalmente", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosParaSincronizarLocalmenteResponse")>  _
        Function SelectProductosParaSincronizarLocalmente(pClienteWS As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosParaSincronizarLocalmenteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosParaSincronizarLocalmenteAsyncResponse")>  _
        Function SelectProductosParaSincronizarLocalmenteAsync(pClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectImpuestosProductosParaSincronizarLocalmente", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectImpuestosProductosParaSincronizarLocalmenteResponse")>  _
        Function SelectImpuestosProductosParaSincronizarLocalmente(pClienteWS As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectImpuestosProductosParaSincronizarLocalmenteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectImpuestosProductosParaSincronizarLocalmenteAsyncResponse")>  _
        Function SelectImpuestosProductosParaSincronizarLocalmenteAsync(pClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDescuentosProductosParaSincronizarLocalmente", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDescuentosProductosParaSincronizarLocalmenteResponse")>  _
        Function SelectDescuentosProductosParaSincronizarLocalmente(pClienteWS As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDescuentosProductosParaSincronizarLocalmenteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDescuentosProductosParaSincronizarLocalmenteAsyncResponse")>  _
        Function SelectDescuentosProductosParaSincronizarLocalmenteAsync(pClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesFacturacionParaSincronizarLocalmente", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesFacturacionParaSincronizarLocalmenteResponse")>  _
        Function SelectClientesFacturacionParaSincronizarLocalmente(pClienteWS As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesFacturacionParaSincronizarLocalmenteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesFacturacionParaSincronizarLocalmenteAsyncResponse")>  _
        Function SelectClientesFacturacionParaSincronizarLocalmenteAsync(pClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUsuariosClienteParaSincronizarLocalmente", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUsuariosClienteParaSincronizarLocalmenteResponse")>  _
        Function SelectUsuariosClienteParaSincronizarLocalmente(pClienteWS As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUsuariosClienteParaSincronizarLocalmenteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUsuariosClienteParaSincronizarLocalmenteAsyncResponse")>  _
        Function SelectUsuariosClienteParaSincronizarLocalmenteAsync(pClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SincronizarClientesRemoto", ReplyAction:="http://tempuri.org/FentabexToolsService/SincronizarClientesRemotoResponse")>  _
        Function SincronizarClientesRemoto(id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String, dataTableClientes As System.Data.DataTable, dataTableDirecciones As System.Data.DataTable, dataTableTelefonos As System.Data.DataTable, dataTableCorreos As System.Data.DataTable) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SincronizarClientesRemotoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SincronizarClientesRemotoAsyncResponse")>  _
        Function SincronizarClientesRemotoAsync(id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String, dataTableClientes As System.Data.DataTable, dataTableDirecciones As System.Data.DataTable, dataTableTelefonos As System.Data.DataTable, dataTableCorreos As System.Data.DataTable) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SincronizarProductosRemoto", ReplyAction:="http://tempuri.org/FentabexToolsService/SincronizarProductosRemotoResponse")>  _
        Function SincronizarProductosRemoto(id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String, dataTableProductos As System.Data.DataTable, dataTableImpuestos As System.Data.DataTable, dataTableDescuentos As System.Data.DataTable) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SincronizarProductosRemotoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SincronizarProductosRemotoAsyncResponse")>  _
        Function SincronizarProductosRemotoAsync(id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String, dataTableProductos As System.Data.DataTable, dataTableImpuestos As System.Data.DataTable, dataTableDescuentos As System.Data.DataTable) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SincronizarFacturasRemoto", ReplyAction:="http://tempuri.org/FentabexToolsService/SincronizarFacturasRemotoResponse")>  _
        Function SincronizarFacturasRemoto(id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String, dataTableFacturas As System.Data.DataTable, dataTableDetalles As System.Data.DataTable, dataTablePagosPrincipal As System.Data.DataTable, dataTableHistoricoPagos As System.Data.DataTable, CambioPrecioSinImpuesto As String) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SincronizarFacturasRemotoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SincronizarFacturasRemotoAsyncResponse")>  _
        Function SincronizarFacturasRemotoAsync(id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String, dataTableFacturas As System.Data.DataTable, dataTableDetalles As System.Data.DataTable, dataTablePagosPrincipal As System.Data.DataTable, dataTableHistoricoPagos As System.Data.DataTable, CambioPrecioSinImpuesto As String) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/CambioEstadoClienteWS", ReplyAction:="http://tempuri.org/FentabexToolsService/CambioEstadoClienteWSResponse")>  _
        Function CambioEstadoClienteWS(id_cliente_ws As String, esActivo As String, fechaFinActivacion As String, codigoPlan As String, cantidadUsuariosUsados As String, usuario As String) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/CambioEstadoClienteWSAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/CambioEstadoClienteWSAsyncResponse")>  _
        Function CambioEstadoClienteWSAsync(id_cliente_ws As String, esActivo As String, fechaFinActivacion As String, codigoPlan As String, cantidadUsuariosUsados As String, usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarCuentaClienteWs", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarCuentaClienteWsResponse")>  _
        Function EliminarCuentaClienteWs(id_cliente_ws As Integer, usuario As String, zonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarCuentaClienteWsAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarCuentaClienteWsAsyncResponse")>  _
        Function EliminarCuentaClienteWsAsync(id_cliente_ws As Integer, usuario As String, zonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SincronizarPrductosTiendasEnRedes", ReplyAction:="http://tempuri.org/FentabexToolsService/SincronizarPrductosTiendasEnRedesResponse")>  _
        Function SincronizarPrductosTiendasEnRedes(id_cliente_ws As String, localizacionVirtual As String, catalogoId As String, tokenFacebook As String, identificadorApp As String, claveSecreta As String, fechaVence As String, accion As String, urlTiendaVirtual As String, localizacion As String, monedatienda As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SincronizarPrductosTiendasEnRedesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SincronizarPrductosTiendasEnRedesAsyncResponse")>  _
        Function SincronizarPrductosTiendasEnRedesAsync(id_cliente_ws As String, localizacionVirtual As String, catalogoId As String, tokenFacebook As String, identificadorApp As String, claveSecreta As String, fechaVence As String, accion As String, urlTiendaVirtual As String, localizacion As String, monedatienda As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RenovarToken", ReplyAction:="http://tempuri.org/FentabexToolsService/RenovarTokenResponse")>  _
        Function RenovarToken(token As String, identificadorApp As String, claveSecreta As String) As String()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RenovarTokenAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/RenovarTokenAsyncResponse")>  _
        Function RenovarTokenAsync(token As String, identificadorApp As String, claveSecreta As String) As System.Threading.Tasks.Task(Of String())
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVSinCabys", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVSinCabysResponse")>  _
        Function SelectProductosPVSinCabys(id_cliente_ws As Integer, categoria As String, filtrarConCabys As Boolean) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVSinCabysAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVSinCabysAsyncResponse")>  _
        Function SelectProductosPVSinCabysAsync(id_cliente_ws As Integer, categoria As String, filtrarConCabys As Boolean) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/UpdateCodigoCabysProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/UpdateCodigoCabysProductoResponse")>  _
        Function UpdateCodigoCabysProducto(id_cliente_ws As Integer, codigo_producto As String, codigo_cabys As String, usuario As String, zona_horaria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/UpdateCodigoCabysProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/UpdateCodigoCabysProductoAsyncResponse")>  _
        Function UpdateCodigoCabysProductoAsync(id_cliente_ws As Integer, codigo_producto As String, codigo_cabys As String, usuario As String, zona_horaria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/AsignacionAutomaticaCabys", ReplyAction:="http://tempuri.org/FentabexToolsService/AsignacionAutomaticaCabysResponse")>  _
        Function AsignacionAutomaticaCabys(id_cliente_ws As Integer, codigo_producto As String, busqueda As String, usuario As String, zona_horaria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/AsignacionAutomaticaCabysAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/AsignacionAutomaticaCabysAsyncResponse")>  _
        Function AsignacionAutomaticaCabysAsync(id_cliente_ws As Integer, codigo_producto As String, busqueda As String, usuario As String, zona_horaria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoRecepcionXmlManual", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoRecepcionXmlManualResponse")>  _
        Function ProcesoRecepcionXmlManual(id_cliente_ws As Integer, xml As String, sucursal As String, nro_terminal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoRecepcionXmlManualAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoRecepcionXmlManualAsyncResponse")>  _
        Function ProcesoRecepcionXmlManualAsync(id_cliente_ws As Integer, xml As String, sucursal As String, nro_terminal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualProductos", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualProductosResponse")>  _
        Function ProcesoTiendaVirtualProductos(id As Integer, id_cliente_ws As Integer, codigo_producto_origen As String, nom_localizacion_virtual As String, nom_localizacion_origen As String, cantidad As Integer, sincronizado As Boolean, id_producto_virtual As Integer, precio_tienda_virtual As Decimal, precio_tienda_rebajado As Decimal, precio_origen As Decimal, precio_origen_rebajado As Decimal, tipo_cambio_aplicado As Decimal, imagen_url As String, id_imagen_virtual As Integer, nombre_producto_tienda As String, descripcion As String, descripcion_corta As String, codigo_categoria_origen As String, visibilidad As Boolean, gestionarstock As Boolean, enstock As Boolean, tipo_producto As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualProductosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualProductosAsyncResponse")>  _
        Function ProcesoTiendaVirtualProductosAsync(ByVal id As Integer, ByVal id_cliente_ws As Integer, ByVal codigo_producto_origen As String, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal cantidad As Integer, ByVal sincronizado As Boolean, ByVal id_producto_virtual As Integer, ByVal precio_tienda_virtual As Decimal, ByVal precio_tienda_rebajado As Decimal, ByVal precio_origen As Decimal, ByVal precio_origen_rebajado As Decimal, ByVal tipo_cambio_aplicado As Decimal, ByVal imagen_url As String, ByVal id_imagen_virtual As Integer, ByVal nombre_producto_tienda As String, ByVal descripcion As String, ByVal descripcion_corta As String, ByVal codigo_categoria_origen As String, ByVal visibilidad As Boolean, ByVal gestionarstock As Boolean, ByVal enstock As Boolean, ByVal tipo_producto As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosTiendaVirtualFentabex", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosTiendaVirtualFentabexResponse")>  _
        Function SelectProductosTiendaVirtualFentabex(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String, ByVal categoria As String, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosTiendaVirtualFentabexAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosTiendaVirtualFentabexAsyncResponse")>  _
        Function SelectProductosTiendaVirtualFentabexAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String, ByVal categoria As String, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizarProductoFacturaPortalWeb", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizarProductoFacturaPortalWebResponse")>  _
        Function ActualizarProductoFacturaPortalWeb(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_mesa As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal nombre_portal As String, ByVal cantidad_anterior As Decimal, ByVal cantidad As Decimal, ByVal descuento As Decimal, ByVal precio As Decimal, ByVal agregar As String, ByVal cliente As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizarProductoFacturaPortalWebAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizarProductoFacturaPortalWebAsyncResponse")>  _
        Function ActualizarProductoFacturaPortalWebAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_mesa As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal nombre_portal As String, ByVal cantidad_anterior As Decimal, ByVal cantidad As Decimal, ByVal descuento As Decimal, ByVal precio As Decimal, ByVal agregar As String, ByVal cliente As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoProductosPVTiendaVirtualFentabex", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoProductosPVTiendaVirtualFentabexResponse")>  _
        Function ProcesoProductosPVTiendaVirtualFentabex(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion As String, ByVal codigo_producto As String, ByVal nombre_producto As String, ByVal descripcion As String, ByVal precio_tienda As Decimal, ByVal precio_tienda_descuento As Decimal, ByVal porcentaje_descuento As Decimal, ByVal activo As String, ByVal url_imagen As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoProductosPVTiendaVirtualFentabexAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoProductosPVTiendaVirtualFentabexAsyncResponse")>  _
        Function ProcesoProductosPVTiendaVirtualFentabexAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion As String, ByVal codigo_producto As String, ByVal nombre_producto As String, ByVal descripcion As String, ByVal precio_tienda As Decimal, ByVal precio_tienda_descuento As Decimal, ByVal porcentaje_descuento As Decimal, ByVal activo As String, ByVal url_imagen As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualLocalizaciones", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualLocalizacionesResponse")>  _
        Function ProcesoTiendaVirtualLocalizaciones(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion As String, ByVal nom_localizacion_mostrar As String, ByVal activo As String, ByVal url_logo As String, ByVal descripcion As String, ByVal url_facebook_cliente As String, ByVal url_Instagram_cliente As String, ByVal url_linkedin_cliente As String, ByVal url_youtube_cliente As String, ByVal url_whatsapp_cliente As String, ByVal url_condiciones_generales_cliente As String, ByVal color_primario As String, ByVal color_secundario As String, ByVal url_imagen_background As String, ByVal correo_notificaciones As String, ByVal act_efectivo As String, ByVal act_transferencia As String, ByVal act_tarjeta As String, ByVal horas_eliminar_ordenes_incompletas As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualLocalizacionesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualLocalizacionesAsyncResponse")>  _
        Function ProcesoTiendaVirtualLocalizacionesAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion As String, ByVal nom_localizacion_mostrar As String, ByVal activo As String, ByVal url_logo As String, ByVal descripcion As String, ByVal url_facebook_cliente As String, ByVal url_Instagram_cliente As String, ByVal url_linkedin_cliente As String, ByVal url_youtube_cliente As String, ByVal url_whatsapp_cliente As String, ByVal url_condiciones_generales_cliente As String, ByVal color_primario As String, ByVal color_secundario As String, ByVal url_imagen_background As String, ByVal correo_notificaciones As String, ByVal act_efectivo As String, ByVal act_transferencia As String, ByVal act_tarjeta As String, ByVal horas_eliminar_ordenes_incompletas As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualLocalizaciones", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualLocalizacionesResponse")>  _
        Function SelectTiendaVirtualLocalizaciones(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualLocalizacionesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualLocalizacionesAsyncResponse")>  _
        Function SelectTiendaVirtualLocalizacionesAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualHistorialPedidos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualHistorialPedidosResponse")>  _
        Function SelectTiendaVirtualHistorialPedidos(ByVal id_cliente_ws As Integer, ByVal nombre_portal As String, ByVal nom_localizacion As String, ByVal tipo_identificacion_cliente As String, ByVal identificacion_cliente As String, ByVal limitePedidos As Integer) As System.Data.DataSet()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualHistorialPedidosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualHistorialPedidosAsyncResponse")>  _
        Function SelectTiendaVirtualHistorialPedidosAsync(ByVal id_cliente_ws As Integer, ByVal nombre_portal As String, ByVal nom_localizacion As String, ByVal tipo_identificacion_cliente As String, ByVal identificacion_cliente As String, ByVal limitePedidos As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet())
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoConfiguraciontiendasweb", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoConfiguraciontiendaswebResponse")>  _
        Function ProcesoConfiguraciontiendasweb(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal id_tipo_tienda As String, ByVal URL_tienda_virtual As String, ByVal clave_cliente As String, ByVal clave_secreta_cliente As String, ByVal id_moneda As String, ByVal is_automatica_sincronizacion As String, ByVal is_precio_final_con_impuestos As String, ByVal activo As String, ByVal ganancia_fija_x_venta As Decimal, ByVal ganancia_porcentual_x_venta As Decimal, ByVal porcentual_aumento_anual_x_venta As Decimal, ByVal id_catalogo As String, ByVal token_acceso As String, ByVal id_app As String, ByVal id_secret_app As String, ByVal fechavence As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoConfiguraciontiendaswebAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoConfiguraciontiendaswebAsyncResponse")>  _
        Function ProcesoConfiguraciontiendaswebAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal id_tipo_tienda As String, ByVal URL_tienda_virtual As String, ByVal clave_cliente As String, ByVal clave_secreta_cliente As String, ByVal id_moneda As String, ByVal is_automatica_sincronizacion As String, ByVal is_precio_final_con_impuestos As String, ByVal activo As String, ByVal ganancia_fija_x_venta As Decimal, ByVal ganancia_porcentual_x_venta As Decimal, ByVal porcentual_aumento_anual_x_venta As Decimal, ByVal id_catalogo As String, ByVal token_acceso As String, ByVal id_app As String, ByVal id_secret_app As String, ByVal fechavence As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposdetiendasintegradas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposdetiendasintegradasResponse")>  _
        Function SelectTiposdetiendasintegradas() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposdetiendasintegradasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposdetiendasintegradasAsyncResponse")>  _
        Function SelectTiposdetiendasintegradasAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendasvirtualesconfiguradas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendasvirtualesconfiguradasResponse")>  _
        Function SelectTiendasvirtualesconfiguradas(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendasvirtualesconfiguradasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendasvirtualesconfiguradasAsyncResponse")>  _
        Function SelectTiendasvirtualesconfiguradasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosTiendaVirtualFentabexParaProductoPV", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosTiendaVirtualFentabexParaProductoPVResponse")>  _
        Function SelectDatosTiendaVirtualFentabexParaProductoPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String, ByVal codigo_producto As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosTiendaVirtualFentabexParaProductoPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosTiendaVirtualFentabexParaProductoPVAsyncResponse")>  _
        Function SelectDatosTiendaVirtualFentabexParaProductoPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosTiendaVirtualPorNombreVirtual", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosTiendaVirtualPorNombreVirtualResponse")>  _
        Function SelectDatosTiendaVirtualPorNombreVirtual(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosTiendaVirtualPorNombreVirtualAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosTiendaVirtualPorNombreVirtualAsyncResponse")>  _
        Function SelectDatosTiendaVirtualPorNombreVirtualAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualProductos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualProductosResponse")>  _
        Function SelectTiendaVirtualProductos(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal codigo_producto_origen As String, ByVal id_producto_virtual As System.Nullable(Of Integer), ByVal sincronizado As System.Nullable(Of Boolean)) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualProductosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualProductosAsyncResponse")>  _
        Function SelectTiendaVirtualProductosAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal codigo_producto_origen As String, ByVal id_producto_virtual As System.Nullable(Of Integer), ByVal sincronizado As System.Nullable(Of Boolean)) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetProductos", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetProductosResponse")>  _
        Function TiendaVirtualGetProductos(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetProductosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetProductosAsyncResponse")>  _
        Function TiendaVirtualGetProductosAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarProductos", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarProductosResponse")>  _
        Function TiendaVirtualEliminarProductos(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal sku As String, ByVal id_producto_tienda As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarProductosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarProductosAsyncResponse")>  _
        Function TiendaVirtualEliminarProductosAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal sku As String, ByVal id_producto_tienda As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarProductosReservados", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarProductosReservadosResponse")>  _
        Function TiendaVirtualEliminarProductosReservados(ByVal id_cliente_ws As Integer, ByVal codigo_producto_origen As String, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal id_producto_virtual As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarProductosReservadosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarProductosReservadosAsyncResponse")>  _
        Function TiendaVirtualEliminarProductosReservadosAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_origen As String, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal id_producto_virtual As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualAgregarEditarProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualAgregarEditarProductoResponse")>  _
        Function TiendaVirtualAgregarEditarProducto(ByVal id As Integer, ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal nombre As String, ByVal sku As String, ByVal id_producto_virtual As Integer, ByVal descripcion As String, ByVal descripcion_corta As String, ByVal precio As Decimal, ByVal precio_rebajado As Decimal, ByVal precio_origen As Decimal, ByVal precio_origen_rebajado As Decimal, ByVal tipo_cambio_aplicado As Decimal, ByVal imagen_url As String, ByVal id_imagen_virtual As Integer, ByVal visibilidad As Boolean, ByVal gestionarstock As Boolean, ByVal cantidad_stock As System.Nullable(Of Integer), ByVal enstock As Boolean, ByVal codigocategoria As String, ByVal tipo_producto As String, ByVal nom_localizacion_origen As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualAgregarEditarProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualAgregarEditarProductoAsyncResponse")>  _
        Function TiendaVirtualAgregarEditarProductoAsync(ByVal id As Integer, ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal nombre As String, ByVal sku As String, ByVal id_producto_virtual As Integer, ByVal descripcion As String, ByVal descripcion_corta As String, ByVal precio As Decimal, ByVal precio_rebajado As Decimal, ByVal precio_origen As Decimal, ByVal precio_origen_rebajado As Decimal, ByVal tipo_cambio_aplicado As Decimal, ByVal imagen_url As String, ByVal id_imagen_virtual As Integer, ByVal visibilidad As Boolean, ByVal gestionarstock As Boolean, ByVal cantidad_stock As System.Nullable(Of Integer), ByVal enstock As Boolean, ByVal codigocategoria As String, ByVal tipo_producto As String, ByVal nom_localizacion_origen As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVFiltroUbicacionParaTienda", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVFiltroUbicacionParaTiendaResponse")>  _
        Function SelectProductosPVFiltroUbicacionParaTienda(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal moneda_local As String, ByVal moneda_global As String, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVFiltroUbicacionParaTiendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVFiltroUbicacionParaTiendaAsyncResponse")>  _
        Function SelectProductosPVFiltroUbicacionParaTiendaAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal moneda_local As String, ByVal moneda_global As String, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualCategorias", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualCategoriasResponse")>  _
        Function SelectTiendaVirtualCategorias(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal codigo_categoria_origen As String, ByVal id_categoria_virtual As System.Nullable(Of Integer), ByVal sincronizado As System.Nullable(Of Boolean)) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualCategoriasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualCategoriasAsyncResponse")>  _
        Function SelectTiendaVirtualCategoriasAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal codigo_categoria_origen As String, ByVal id_categoria_virtual As System.Nullable(Of Integer), ByVal sincronizado As System.Nullable(Of Boolean)) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetCategorias", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetCategoriasResponse")>  _
        Function TiendaVirtualGetCategorias(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetCategoriasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetCategoriasAsyncResponse")>  _
        Function TiendaVirtualGetCategoriasAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarCategorias", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarCategoriasResponse")>  _
        Function TiendaVirtualEliminarCategorias(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal slug As String, ByVal id_categoria_tienda As Integer) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarCategoriasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarCategoriasAsyncResponse")>  _
        Function TiendaVirtualEliminarCategoriasAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal slug As String, ByVal id_categoria_tienda As Integer) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCategoriasPVFiltroUbicacionParaTienda", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCategoriasPVFiltroUbicacionParaTiendaResponse")>  _
        Function SelectCategoriasPVFiltroUbicacionParaTienda(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCategoriasPVFiltroUbicacionParaTiendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCategoriasPVFiltroUbicacionParaTiendaAsyncResponse")>  _
        Function SelectCategoriasPVFiltroUbicacionParaTiendaAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualCategorias", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualCategoriasResponse")>  _
        Function ProcesoTiendaVirtualCategorias(ByVal id_cliente_ws As Integer, ByVal codigo_categoria_origen As String, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal sincronizado As Boolean, ByVal nombre_categoria As String, ByVal id_categoria_virtual As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualCategoriasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualCategoriasAsyncResponse")>  _
        Function ProcesoTiendaVirtualCategoriasAsync(ByVal id_cliente_ws As Integer, ByVal codigo_categoria_origen As String, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal sincronizado As Boolean, ByVal nombre_categoria As String, ByVal id_categoria_virtual As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualAgregarEditarCategoria", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualAgregarEditarCategoriaResponse")>  _
        Function TiendaVirtualAgregarEditarCategoria(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal nombre_categoria As String, ByVal slug As String, ByVal id_categoria_virtual As Integer, ByVal nom_localizacion_origen As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualAgregarEditarCategoriaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualAgregarEditarCategoriaAsyncResponse")>  _
        Function TiendaVirtualAgregarEditarCategoriaAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal nombre_categoria As String, ByVal slug As String, ByVal id_categoria_virtual As Integer, ByVal nom_localizacion_origen As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualClientesResponse")>  _
        Function SelectTiendaVirtualClientes(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal identificacion_cliente As String, ByVal id_cliente_virtual As System.Nullable(Of Integer), ByVal sincronizado As System.Nullable(Of Boolean)) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualClientesAsyncResponse")>  _
        Function SelectTiendaVirtualClientesAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal identificacion_cliente As String, ByVal id_cliente_virtual As System.Nullable(Of Integer), ByVal sincronizado As System.Nullable(Of Boolean)) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualClienteDatosEnvio", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualClienteDatosEnvioResponse")>  _
        Function SelectTiendaVirtualClienteDatosEnvio(ByVal id_cliente_ws As Integer, ByVal id_cliente_virtual As Integer, ByVal nom_localizacion_virtual As String, ByVal identificacion_cliente As String, ByVal id_tipo_identificacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualClienteDatosEnvioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiendaVirtualClienteDatosEnvioAsyncResponse")>  _
        Function SelectTiendaVirtualClienteDatosEnvioAsync(ByVal id_cliente_ws As Integer, ByVal id_cliente_virtual As Integer, ByVal nom_localizacion_virtual As String, ByVal identificacion_cliente As String, ByVal id_tipo_identificacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetClientesResponse")>  _
        Function TiendaVirtualGetClientes(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetClientesAsyncResponse")>  _
        Function TiendaVirtualGetClientesAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetCliente", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetClienteResponse")>  _
        Function TiendaVirtualGetCliente(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal id As Integer) As ValraVo.WSwolkPV.Customer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetClienteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualGetClienteAsyncResponse")>  _
        Function TiendaVirtualGetClienteAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal id As Integer) As System.Threading.Tasks.Task(Of ValraVo.WSwolkPV.Customer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarClientesResponse")>  _
        Function TiendaVirtualEliminarClientes(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal identificacion_cliente As String, ByVal id_cliente_tienda As Integer) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualEliminarClientesAsyncResponse")>  _
        Function TiendaVirtualEliminarClientesAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal identificacion_cliente As String, ByVal id_cliente_tienda As Integer) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesPVFiltroUbicacionParaTienda", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesPVFiltroUbicacionParaTiendaResponse")>  _
        Function SelectClientesPVFiltroUbicacionParaTienda(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesPVFiltroUbicacionParaTiendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesPVFiltroUbicacionParaTiendaAsyncResponse")>  _
        Function SelectClientesPVFiltroUbicacionParaTiendaAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualClientesResponse")>  _
        Function ProcesoTiendaVirtualClientes(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal identificacion_cliente As String, ByVal id_cliente_virtual As Integer, ByVal nombre As String, ByVal apellido As String, ByVal empresa As String, ByVal email As String, ByVal contrasena As String, ByVal telefono As String, ByVal pais As String, ByVal codigo_postal As String, ByVal direccion As String, ByVal ciudad As String, ByVal estado As String, ByVal sincronizado As Boolean, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualClientesAsyncResponse")>  _
        Function ProcesoTiendaVirtualClientesAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal identificacion_cliente As String, ByVal id_cliente_virtual As Integer, ByVal nombre As String, ByVal apellido As String, ByVal empresa As String, ByVal email As String, ByVal contrasena As String, ByVal telefono As String, ByVal pais As String, ByVal codigo_postal As String, ByVal direccion As String, ByVal ciudad As String, ByVal estado As String, ByVal sincronizado As Boolean, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualClientesDatosEnvio", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualClientesDatosEnvioResponse")>  _
        Function ProcesoTiendaVirtualClientesDatosEnvio(ByVal id_cliente_ws As Integer, ByVal id_tienda_virtual As Integer, ByVal nom_localizacion_virtual As String, ByVal identificacion_cliente As String, ByVal id_tipo_identificacion As String, ByVal billing_first_name As String, ByVal billing_last_name As String, ByVal billing_company As String, ByVal billing_address1 As String, ByVal billing_address2 As String, ByVal billing_city As String, ByVal billing_state As String, ByVal billing_postcode As String, ByVal billing_country As String, ByVal billing_email As String, ByVal billing_phone As String, ByVal shipping_first_name As String, ByVal shipping_last_name As String, ByVal shipping_company As String, ByVal shipping_address1 As String, ByVal shipping_address2 As String, ByVal shipping_city As String, ByVal shipping_state As String, ByVal shipping_postcode As String, ByVal shipping_country As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualClientesDatosEnvioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoTiendaVirtualClientesDatosEnvioAsyncResponse")>  _
        Function ProcesoTiendaVirtualClientesDatosEnvioAsync(ByVal id_cliente_ws As Integer, ByVal id_tienda_virtual As Integer, ByVal nom_localizacion_virtual As String, ByVal identificacion_cliente As String, ByVal id_tipo_identificacion As String, ByVal billing_first_name As String, ByVal billing_last_name As String, ByVal billing_company As String, ByVal billing_address1 As String, ByVal billing_address2 As String, ByVal billing_city As String, ByVal billing_state As String, ByVal billing_postcode As String, ByVal billing_country As String, ByVal billing_email As String, ByVal billing_phone As String, ByVal shipping_first_name As String, ByVal shipping_last_name As String, ByVal shipping_company As String, ByVal shipping_address1 As String, ByVal shipping_address2 As String, ByVal shipping_city As String, ByVal shipping_state As String, ByVal shipping_postcode As String, ByVal shipping_country As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualAgregarEditarClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualAgregarEditarClientesResponse")>  _
        Function TiendaVirtualAgregarEditarClientes(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal identificacion_cliente As String, ByVal id_cliente_virtual As Integer, ByVal nombre As String, ByVal apellido As String, ByVal empresa As String, ByVal email As String, ByVal contrasena As String, ByVal telefono As String, ByVal pais As String, ByVal codigo_postal As String, ByVal direccion As String, ByVal ciudad As String, ByVal estado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualAgregarEditarClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualAgregarEditarClientesAsyncResponse")>  _
        Function TiendaVirtualAgregarEditarClientesAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal identificacion_cliente As String, ByVal id_cliente_virtual As Integer, ByVal nombre As String, ByVal apellido As String, ByVal empresa As String, ByVal email As String, ByVal contrasena As String, ByVal telefono As String, ByVal pais As String, ByVal codigo_postal As String, ByVal direccion As String, ByVal ciudad As String, ByVal estado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualEditarClientesBillingShipping", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualEditarClientesBillingShippingResponse")>  _
        Function TiendaVirtualEditarClientesBillingShipping(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal billingData As ValraVo.WSwolkPV.CustomerBilling, ByVal shippingData As ValraVo.WSwolkPV.CustomerShipping, ByVal id_cliente_virtual As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TiendaVirtualEditarClientesBillingShippingAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TiendaVirtualEditarClientesBillingShippingAsyncResponse")>  _
        Function TiendaVirtualEditarClientesBillingShippingAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal billingData As ValraVo.WSwolkPV.CustomerBilling, ByVal shippingData As ValraVo.WSwolkPV.CustomerShipping, ByVal id_cliente_virtual As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerTipoCambioPorMonedaLocalGlobalReferencia", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerTipoCambioPorMonedaLocalGlobalReferenciaResponse")>  _
        Function ObtenerTipoCambioPorMonedaLocalGlobalReferencia(ByVal id_cliente_ws As Integer, ByVal moneda_local As String, ByVal moneda_global As String, ByVal moneda_referencia As String) As Decimal
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerTipoCambioPorMonedaLocalGlobalReferenciaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerTipoCambioPorMonedaLocalGlobalReferenciaAsyncResponse")>  _
        Function ObtenerTipoCambioPorMonedaLocalGlobalReferenciaAsync(ByVal id_cliente_ws As Integer, ByVal moneda_local As String, ByVal moneda_global As String, ByVal moneda_referencia As String) As System.Threading.Tasks.Task(Of Decimal)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNDProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNDProveedoresResponse")>  _
        Function ProcesoDetalleNDProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNDProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNDProveedoresAsyncResponse")>  _
        Function ProcesoDetalleNDProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDTotalesProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDTotalesProveedoresResponse")>  _
        Function SelectNDTotalesProveedores(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal id_factura As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDTotalesProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDTotalesProveedoresAsyncResponse")>  _
        Function SelectNDTotalesProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal id_factura As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosNDProveedoresUbicaGrid", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosNDProveedoresUbicaGridResponse")>  _
        Function SelectProductosNDProveedoresUbicaGrid(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosNDProveedoresUbicaGridAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosNDProveedoresUbicaGridAsyncResponse")>  _
        Function SelectProductosNDProveedoresUbicaGridAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNDProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNDProveedoresResponse")>  _
        Function ProcesoNDProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal observaciones_nc As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNDProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNDProveedoresAsyncResponse")>  _
        Function ProcesoNDProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal observaciones_nc As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNDParcialesProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNDParcialesProveedoresResponse")>  _
        Function ProcesoNDParcialesProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNDParcialesProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNDParcialesProveedoresAsyncResponse")>  _
        Function ProcesoNDParcialesProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulacionProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulacionProveedoresResponse")>  _
        Function SelectDocumentosSinNotaCreditoAnulacionProveedores(ByVal pIdClienteWS As Integer) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulacionProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulacionProveedoresAsyncResponse")>  _
        Function SelectDocumentosSinNotaCreditoAnulacionProveedoresAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulFiltronProve", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulFiltronProveResponse")>  _
        Function SelectDocumentosSinNotaCreditoAnulFiltronProve(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulFiltronProveAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosSinNotaCreditoAnulFiltronProveAsyncResponse")>  _
        Function SelectDocumentosSinNotaCreditoAnulFiltronProveAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionProvee", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionProveeResponse")>  _
        Function SelectNCSinNotaDebitoAnulacionProvee(ByVal pIdClienteWS As Integer) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionProveeAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionProveeAsyncResponse")>  _
        Function SelectNCSinNotaDebitoAnulacionProveeAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionProveeFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionProveeFiltroResponse")>  _
        Function SelectNCSinNotaDebitoAnulacionProveeFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionProveeFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionProveeFiltroAsyncResponse")>  _
        Function SelectNCSinNotaDebitoAnulacionProveeFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDProveedoresResponse")>  _
        Function SelecthistoricoNDProveedores(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDProveedoresAsyncResponse")>  _
        Function SelecthistoricoNDProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDProveedoresInicial", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDProveedoresInicialResponse")>  _
        Function SelecthistoricoNDProveedoresInicial(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDProveedoresInicialAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDProveedoresInicialAsyncResponse")>  _
        Function SelecthistoricoNDProveedoresInicialAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarNDPROVEEDORESTemporal", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarNDPROVEEDORESTemporalResponse")>  _
        Function EliminarNDPROVEEDORESTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarNDPROVEEDORESTemporalAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarNDPROVEEDORESTemporalAsyncResponse")>  _
        Function EliminarNDPROVEEDORESTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaNDProveedor", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaNDProveedorResponse")>  _
        Function EliminarLineaNDProveedor(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaNDProveedorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaNDProveedorAsyncResponse")>  _
        Function EliminarLineaNDProveedorAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXUBICACIONFULL", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXUBICACIONFULLResponse")>  _
        Function SelectProductosPVXUBICACIONFULL(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXUBICACIONFULLAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXUBICACIONFULLAsyncResponse")>  _
        Function SelectProductosPVXUBICACIONFULLAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketNC", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketNCResponse")>  _
        Function PrintTicketNC(ByVal id_cliente_ws As Integer, ByVal vid_facturaPV As Integer, ByVal NombreUsuario As String, ByVal pPagaCon As Decimal, ByVal pVuelto As Decimal, ByVal pClave As String, ByVal pReimpresion As Boolean) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketNCAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketNCAsyncResponse")>  _
        Function PrintTicketNCAsync(ByVal id_cliente_ws As Integer, ByVal vid_facturaPV As Integer, ByVal NombreUsuario As String, ByVal pPagaCon As Decimal, ByVal pVuelto As Decimal, ByVal pClave As String, ByVal pReimpresion As Boolean) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TicketCierreGeneralWeb", ReplyAction:="http://tempuri.org/FentabexToolsService/TicketCierreGeneralWebResponse")>  _
        Function TicketCierreGeneralWeb(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Usuario As String, ByVal montcierre As Decimal, ByVal saldocaja As Decimal, ByVal balance As Decimal, ByVal apertur As Decimal, ByVal totalgasto As Decimal, ByVal totalventas As Decimal, ByVal ZonaHoraria As String, ByVal pReimpresion As Boolean) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TicketCierreGeneralWebAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TicketCierreGeneralWebAsyncResponse")>  _
        Function TicketCierreGeneralWebAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Usuario As String, ByVal montcierre As Decimal, ByVal saldocaja As Decimal, ByVal balance As Decimal, ByVal apertur As Decimal, ByVal totalgasto As Decimal, ByVal totalventas As Decimal, ByVal ZonaHoraria As String, ByVal pReimpresion As Boolean) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoVentasXLocalizacion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoVentasXLocalizacionResponse")>  _
        Function SelecthistoricoVentasXLocalizacion(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal UsuarioUbicacion As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoVentasXLocalizacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoVentasXLocalizacionAsyncResponse")>  _
        Function SelecthistoricoVentasXLocalizacionAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal UsuarioUbicacion As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCClientesXLocalizacion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCClientesXLocalizacionResponse")>  _
        Function SelecthistoricoNCClientesXLocalizacion(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal UsuarioUbicacion As String, ByVal FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCClientesXLocalizacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNCClientesXLocalizacionAsyncResponse")>  _
        Function SelecthistoricoNCClientesXLocalizacionAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal UsuarioUbicacion As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintOrdenesES", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintOrdenesESResponse")>  _
        Function PrintOrdenesES(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer, ByVal TipoMovimiento As String, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal pReimpresion As Boolean) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintOrdenesESAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintOrdenesESAsyncResponse")>  _
        Function PrintOrdenesESAsync(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer, ByVal TipoMovimiento As String, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal pReimpresion As Boolean) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURAFiltro_MOVIL", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURAFiltro_MOVILResponse")>  _
        Function SelectProductosPVXFACTURAFiltro_MOVIL(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal UsuarioUbicacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURAFiltro_MOVILAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURAFiltro_MOVILAsyncResponse")>  _
        Function SelectProductosPVXFACTURAFiltro_MOVILAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal UsuarioUbicacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURA_MOVIL", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURA_MOVILResponse")>  _
        Function SelectProductosPVXFACTURA_MOVIL(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURA_MOVILAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosPVXFACTURA_MOVILAsyncResponse")>  _
        Function SelectProductosPVXFACTURA_MOVILAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PaypalGenerarUrlPago", ReplyAction:="http://tempuri.org/FentabexToolsService/PaypalGenerarUrlPagoResponse")>  _
        Function PaypalGenerarUrlPago(ByVal baseUrl As String, ByVal moneda As String, ByVal amount As String, ByVal plataformaGenerada As String, ByVal metodoPago As String, ByVal id_cliente_ws As Integer, ByVal id_factura As Integer, ByVal cedula_cliente As String, ByVal nro_contrato As Integer, ByVal ids_entradas As String, ByVal url_return_pago As String, ByVal parameter_return_url As String, ByVal value_parameter_return_url As String, ByVal nombre_portal As String, ByVal datosadicionales As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PaypalGenerarUrlPagoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/PaypalGenerarUrlPagoAsyncResponse")>  _
        Function PaypalGenerarUrlPagoAsync(ByVal baseUrl As String, ByVal moneda As String, ByVal amount As String, ByVal plataformaGenerada As String, ByVal metodoPago As String, ByVal id_cliente_ws As Integer, ByVal id_factura As Integer, ByVal cedula_cliente As String, ByVal nro_contrato As Integer, ByVal ids_entradas As String, ByVal url_return_pago As String, ByVal parameter_return_url As String, ByVal value_parameter_return_url As String, ByVal nombre_portal As String, ByVal datosadicionales As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PaypalEnviarQrLinkPagoMail", ReplyAction:="http://tempuri.org/FentabexToolsService/PaypalEnviarQrLinkPagoMailResponse")>  _
        Function PaypalEnviarQrLinkPagoMail(ByVal linkPaypal As String, ByVal amount As String, ByVal nombrecliente As String, ByVal detalles As String, ByVal mail As String, ByVal asunto As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PaypalEnviarQrLinkPagoMailAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/PaypalEnviarQrLinkPagoMailAsyncResponse")>  _
        Function PaypalEnviarQrLinkPagoMailAsync(ByVal linkPaypal As String, ByVal amount As String, ByVal nombrecliente As String, ByVal detalles As String, ByVal mail As String, ByVal asunto As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarPagoPaypal", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarPagoPaypalResponse")>  _
        Function ProcesarPagoPaypal(ByVal idPago As String, ByVal amount As String, ByVal idExternoPlataforma As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarPagoPaypalAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarPagoPaypalAsyncResponse")>  _
        Function ProcesarPagoPaypalAsync(ByVal idPago As String, ByVal amount As String, ByVal idExternoPlataforma As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarEstadoPago", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarEstadoPagoResponse")>  _
        Function ConsultarEstadoPago(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal monto As String, ByVal formapago As String, ByVal ultimoPagoId As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarEstadoPagoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarEstadoPagoAsyncResponse")>  _
        Function ConsultarEstadoPagoAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal monto As String, ByVal formapago As String, ByVal ultimoPagoId As Integer) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosNotaCreditoTemporalRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosNotaCreditoTemporalRecepcionResponse")>  _
        Function SelectDatosNotaCreditoTemporalRecepcion(ByVal id_cliente_ws As Integer, ByVal id_documento_interno As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosNotaCreditoTemporalRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosNotaCreditoTemporalRecepcionAsyncResponse")>  _
        Function SelectDatosNotaCreditoTemporalRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal id_documento_interno As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoFacturasTemporalesRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoFacturasTemporalesRecepcionResponse")>  _
        Function ProcesoFacturasTemporalesRecepcion(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal documentoXML As String, ByVal id_documento_interno As Integer, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String, ByVal esGasto As String, ByVal fecha_emision As String, ByVal total_servicios_gravados As Decimal, ByVal total_servicios_excentos As Decimal, ByVal total_servicios_exonerado As Decimal, ByVal total_mercancias_gravadas As Decimal, ByVal total_mercancias_excentas As Decimal, ByVal total_mercancias_exonerada As Decimal, ByVal total_gravado As Decimal, ByVal total_excento As Decimal, ByVal total_exonerado As Decimal, ByVal total_venta As Decimal, ByVal total_descuentos As Decimal, ByVal total_venta_neta As Decimal, ByVal total_impuesto As Decimal, ByVal total_otros_cargos As Decimal, ByVal total_comprobante As Decimal, ByVal total_IVA As Decimal, ByVal total_IVA_devuelto As Decimal, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoFacturasTemporalesRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoFacturasTemporalesRecepcionAsyncResponse")>  _
        Function ProcesoFacturasTemporalesRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal documentoXML As String, ByVal id_documento_interno As Integer, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String, ByVal esGasto As String, ByVal fecha_emision As String, ByVal total_servicios_gravados As Decimal, ByVal total_servicios_excentos As Decimal, ByVal total_servicios_exonerado As Decimal, ByVal total_mercancias_gravadas As Decimal, ByVal total_mercancias_excentas As Decimal, ByVal total_mercancias_exonerada As Decimal, ByVal total_gravado As Decimal, ByVal total_excento As Decimal, ByVal total_exonerado As Decimal, ByVal total_venta As Decimal, ByVal total_descuentos As Decimal, ByVal total_venta_neta As Decimal, ByVal total_impuesto As Decimal, ByVal total_otros_cargos As Decimal, ByVal total_comprobante As Decimal, ByVal total_IVA As Decimal, ByVal total_IVA_devuelto As Decimal, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasTemporales", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasTemporalesResponse")>  _
        Function ProcesoDetalleFacturasTemporales(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nombre_producto_proveedor As String, ByVal nom_localizacion As String, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal montoTotal As Decimal, ByVal montoImpuestoNeto As Decimal, ByVal cod_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasTemporalesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleFacturasTemporalesAsyncResponse")>  _
        Function ProcesoDetalleFacturasTemporalesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nombre_producto_proveedor As String, ByVal nom_localizacion As String, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal montoTotal As Decimal, ByVal montoImpuestoNeto As Decimal, ByVal cod_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoDetalleFacturaTemporal", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoDetalleFacturaTemporalResponse")>  _
        Function ProcesoImpuestoDetalleFacturaTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_producto As String, ByVal codigo As String, ByVal tarifa As Decimal, ByVal codigotarifa As String, ByVal factorIVA As Decimal, ByVal monto_impuesto As Decimal, ByVal SUB_TOTAL_DESC As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoDetalleFacturaTemporalAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoDetalleFacturaTemporalAsyncResponse")>  _
        Function ProcesoImpuestoDetalleFacturaTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_producto As String, ByVal codigo As String, ByVal tarifa As Decimal, ByVal codigotarifa As String, ByVal factorIVA As Decimal, ByVal monto_impuesto As Decimal, ByVal SUB_TOTAL_DESC As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoExoneracionDetalleFacturaTemporal", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoExoneracionDetalleFacturaTemporalResponse")>  _
        Function ProcesoExoneracionDetalleFacturaTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal codigo_producto As String, ByVal SUB_TOTAL_DESC As Decimal, ByVal codigo_tipo_exoneracion As String, ByVal codigo_autorizacion_exoneracion As String, ByVal nombre_institucion_exoneracion As String, ByVal porcentaje_exoneracion As Integer, ByVal fecha_emision_exoneracion As String, ByVal monto_impuesto_exoneracion As Decimal, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_impuesto As String, ByVal tarifa_impuesto As Decimal, ByVal monto_impuesto As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoExoneracionDetalleFacturaTemporalAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoExoneracionDetalleFacturaTemporalAsyncResponse")>  _
        Function ProcesoExoneracionDetalleFacturaTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal codigo_producto As String, ByVal SUB_TOTAL_DESC As Decimal, ByVal codigo_tipo_exoneracion As String, ByVal codigo_autorizacion_exoneracion As String, ByVal nombre_institucion_exoneracion As String, ByVal porcentaje_exoneracion As Integer, ByVal fecha_emision_exoneracion As String, ByVal monto_impuesto_exoneracion As Decimal, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_impuesto As String, ByVal tarifa_impuesto As Decimal, ByVal monto_impuesto As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasTiquetesTempRecepcionCorreo", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasTiquetesTempRecepcionCorreoResponse")>  _
        Function SelectFacturasTiquetesTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasTiquetesTempRecepcionCorreoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasTiquetesTempRecepcionCorreoAsyncResponse")>  _
        Function SelectFacturasTiquetesTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasTiquetesTempRecepcionCorreoFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasTiquetesTempRecepcionCorreoFiltroResponse")>  _
        Function SelectFacturasTiquetesTempRecepcionCorreoFiltro(ByVal id_cliente_ws As Integer, ByVal localizacion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal nro_documento As String, ByVal clave As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectFacturasTiquetesTempRecepcionCorreoFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectFacturasTiquetesTempRecepcionCorreoFiltroAsyncResponse")>  _
        Function SelectFacturasTiquetesTempRecepcionCorreoFiltroAsync(ByVal id_cliente_ws As Integer, ByVal localizacion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal nro_documento As String, ByVal clave As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNDTemporalesRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNDTemporalesRecepcionResponse")>  _
        Function ProcesoNDTemporalesRecepcion(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal id_documento_interno As Integer, ByVal consecutivoMH As String, ByVal documento_xml As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal numero_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal motivo_nc As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNDTemporalesRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNDTemporalesRecepcionAsyncResponse")>  _
        Function ProcesoNDTemporalesRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal id_documento_interno As Integer, ByVal consecutivoMH As String, ByVal documento_xml As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal numero_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal motivo_nc As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNDTemporales", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNDTemporalesResponse")>  _
        Function ProcesoDetalleNDTemporales(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nombre_producto_proveedor As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal cod_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal monto_total As Decimal, ByVal monto_impuesto_neto As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNDTemporalesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNDTemporalesAsyncResponse")>  _
        Function ProcesoDetalleNDTemporalesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nombre_producto_proveedor As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal cod_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal monto_total As Decimal, ByVal monto_impuesto_neto As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoDetalleNDTemporal", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoDetalleNDTemporalResponse")>  _
        Function ProcesoImpuestoDetalleNDTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_producto As String, ByVal codigo As String, ByVal tarifa As Decimal, ByVal codigotarifa As String, ByVal factorIVA As Decimal, ByVal monto_impuesto As Decimal, ByVal SUB_TOTAL_DESC As Decimal, ByVal porcentaje_exoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoDetalleNDTemporalAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoDetalleNDTemporalAsyncResponse")>  _
        Function ProcesoImpuestoDetalleNDTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_producto As String, ByVal codigo As String, ByVal tarifa As Decimal, ByVal codigotarifa As String, ByVal factorIVA As Decimal, ByVal monto_impuesto As Decimal, ByVal SUB_TOTAL_DESC As Decimal, ByVal porcentaje_exoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDTempRecepcionCorreo", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDTempRecepcionCorreoResponse")>  _
        Function SelectNDTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDTempRecepcionCorreoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDTempRecepcionCorreoAsyncResponse")>  _
        Function SelectNDTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDTempRecepcionCorreoFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDTempRecepcionCorreoFiltroResponse")>  _
        Function SelectNDTempRecepcionCorreoFiltro(ByVal id_cliente_ws As Integer, ByVal localizacion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal nro_documento As String, ByVal clave As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDTempRecepcionCorreoFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDTempRecepcionCorreoFiltroAsyncResponse")>  _
        Function SelectNDTempRecepcionCorreoFiltroAsync(ByVal id_cliente_ws As Integer, ByVal localizacion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal nro_documento As String, ByVal clave As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosNDTempRecepcionCorreo", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosNDTempRecepcionCorreoResponse")>  _
        Function SelectProductosNDTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosNDTempRecepcionCorreoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosNDTempRecepcionCorreoAsyncResponse")>  _
        Function SelectProductosNDTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDTemporalTotales", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDTemporalTotalesResponse")>  _
        Function SelectNDTemporalTotales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDTemporalTotalesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDTemporalTotalesAsyncResponse")>  _
        Function SelectNDTemporalTotalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosNotaDebitoTemporalRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosNotaDebitoTemporalRecepcionResponse")>  _
        Function SelectDatosNotaDebitoTemporalRecepcion(ByVal id_cliente_ws As Integer, ByVal id_documento_interno As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDatosNotaDebitoTemporalRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDatosNotaDebitoTemporalRecepcionAsyncResponse")>  _
        Function SelectDatosNotaDebitoTemporalRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal id_documento_interno As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RecepcionDocumentos_WebJob", ReplyAction:="http://tempuri.org/FentabexToolsService/RecepcionDocumentos_WebJobResponse")>  _
        Function RecepcionDocumentos_WebJob() As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RecepcionDocumentos_WebJobAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/RecepcionDocumentos_WebJobAsyncResponse")>  _
        Function RecepcionDocumentos_WebJobAsync() As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RecepcionDocumentos_ObtenerDesdeCorreo", ReplyAction:="http://tempuri.org/FentabexToolsService/RecepcionDocumentos_ObtenerDesdeCorreoResponse")>  _
        Function RecepcionDocumentos_ObtenerDesdeCorreo(ByVal puerto As Integer, ByVal cuenta As String, ByVal password As String, ByVal localizacion As String, ByVal host As String, ByVal id_cliente_ws As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RecepcionDocumentos_ObtenerDesdeCorreoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/RecepcionDocumentos_ObtenerDesdeCorreoAsyncResponse")>  _
        Function RecepcionDocumentos_ObtenerDesdeCorreoAsync(ByVal puerto As Integer, ByVal cuenta As String, ByVal password As String, ByVal localizacion As String, ByVal host As String, ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/FetchAllMessagesIMAP", ReplyAction:="http://tempuri.org/FentabexToolsService/FetchAllMessagesIMAPResponse")>  _
        Function FetchAllMessagesIMAP(ByVal hostname As String, ByVal port As Integer, ByVal useSsl As Boolean, ByVal username As String, ByVal password As String, ByVal limite_correos_leer As Integer, ByVal zonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/FetchAllMessagesIMAPAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/FetchAllMessagesIMAPAsyncResponse")>  _
        Function FetchAllMessagesIMAPAsync(ByVal hostname As String, ByVal port As Integer, ByVal useSsl As Boolean, ByVal username As String, ByVal password As String, ByVal limite_correos_leer As Integer, ByVal zonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarDatosCorreosRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarDatosCorreosRecepcionResponse")>  _
        Function ValidarDatosCorreosRecepcion(ByVal id_cliente_ws As Integer, ByVal clave As String, ByVal tipo_documento As String, ByVal from As String, ByVal emisor_nombre As String, ByVal emisor_correo As String, ByVal emisor_telefono_codigopais As String, ByVal emisor_telefono_numero As String, ByVal emisor_identificacion_tipo As String, ByVal emisor_identificacion_numero As String, ByVal emisor_ubicacion_canton As String, ByVal emisor_ubicacion_distrito As String, ByVal emisor_ubicacion_provincia As String, ByVal emisor_ubicacion_sennas As String, ByVal emisor_codigo_actividad As String, ByVal receptor_identificacion_tipo As String, ByVal receptor_identificacion_numero As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarDatosCorreosRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarDatosCorreosRecepcionAsyncResponse")>  _
        Function ValidarDatosCorreosRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal clave As String, ByVal tipo_documento As String, ByVal from As String, ByVal emisor_nombre As String, ByVal emisor_correo As String, ByVal emisor_telefono_codigopais As String, ByVal emisor_telefono_numero As String, ByVal emisor_identificacion_tipo As String, ByVal emisor_identificacion_numero As String, ByVal emisor_ubicacion_canton As String, ByVal emisor_ubicacion_distrito As String, ByVal emisor_ubicacion_provincia As String, ByVal emisor_ubicacion_sennas As String, ByVal emisor_codigo_actividad As String, ByVal receptor_identificacion_tipo As String, ByVal receptor_identificacion_numero As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerDocumentoElectronicoParaConfirmarRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerDocumentoElectronicoParaConfirmarRecepcionResponse")>  _
        Function ObtenerDocumentoElectronicoParaConfirmarRecepcion(ByVal id_cliente_ws As Integer, ByVal nro_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal tipoDocumento As TipoDocumentoElectronico) As DocumentoElectronicoXML
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerDocumentoElectronicoParaConfirmarRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerDocumentoElectronicoParaConfirmarRecepcionAsyncResponse")>  _
        Function ObtenerDocumentoElectronicoParaConfirmarRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal nro_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal tipoDocumento As TipoDocumentoElectronico) As System.Threading.Tasks.Task(Of DocumentoElectronicoXML)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarHomologacionProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarHomologacionProductoResponse")>  _
        Function ProcesarHomologacionProducto(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_producto_homologacion As Integer, ByVal identificacion_proveedor As String, ByVal tipo_identificacion_proveedor As String, ByVal nombre_proveedor As String, ByVal codigo_producto_proveedor As String, ByVal nombre_producto_proveedor As String, ByVal nombre_producto_original As String, ByVal codigo_producto_original As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarHomologacionProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarHomologacionProductoAsyncResponse")>  _
        Function ProcesarHomologacionProductoAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_producto_homologacion As Integer, ByVal identificacion_proveedor As String, ByVal tipo_identificacion_proveedor As String, ByVal nombre_proveedor As String, ByVal codigo_producto_proveedor As String, ByVal nombre_producto_proveedor As String, ByVal nombre_producto_original As String, ByVal codigo_producto_original As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarHomologacionProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarHomologacionProductoResponse")>  _
        Function ValidarHomologacionProducto(ByVal id_cliente_ws As Integer, ByVal codigo_producto_proveedor As String, ByVal nombre_producto_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal nombre_proveedor As String, ByVal codigo_cabys_proveedor As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarHomologacionProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarHomologacionProductoAsyncResponse")>  _
        Function ValidarHomologacionProductoAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_proveedor As String, ByVal nombre_producto_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal nombre_proveedor As String, ByVal codigo_cabys_proveedor As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarExistenciaHomologacion", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarExistenciaHomologacionResponse")>  _
        Function VerificarExistenciaHomologacion(ByVal id_cliente_ws As Integer, ByVal codigo_producto_original As String, ByVal codigo_producto_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal nombre_proveedor As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarExistenciaHomologacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarExistenciaHomologacionAsyncResponse")>  _
        Function VerificarExistenciaHomologacionAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_original As String, ByVal codigo_producto_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal nombre_proveedor As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosHomologacion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosHomologacionResponse")>  _
        Function SelectProductosHomologacion(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosHomologacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosHomologacionAsyncResponse")>  _
        Function SelectProductosHomologacionAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosHomologacionPorProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosHomologacionPorProductoResponse")>  _
        Function SelectProductosHomologacionPorProducto(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal cod_producto_original As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosHomologacionPorProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosHomologacionPorProductoAsyncResponse")>  _
        Function SelectProductosHomologacionPorProductoAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal cod_producto_original As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCorreosRecepcionProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCorreosRecepcionProveedoresResponse")>  _
        Function SelectCorreosRecepcionProveedores(ByVal id_cliente_ws As Integer, ByVal cod_proveedor As String, ByVal cedula As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCorreosRecepcionProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCorreosRecepcionProveedoresAsyncResponse")>  _
        Function SelectCorreosRecepcionProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal cod_proveedor As String, ByVal cedula As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCorreosRecepcionClientesWs", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCorreosRecepcionClientesWsResponse")>  _
        Function SelectCorreosRecepcionClientesWs(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCorreosRecepcionClientesWsAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCorreosRecepcionClientesWsAsyncResponse")>  _
        Function SelectCorreosRecepcionClientesWsAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesParaRecepcionAutomatica", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesParaRecepcionAutomaticaResponse")>  _
        Function SelectClientesParaRecepcionAutomatica() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesParaRecepcionAutomaticaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesParaRecepcionAutomaticaAsyncResponse")>  _
        Function SelectClientesParaRecepcionAutomaticaAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProveedoresTemporalesRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProveedoresTemporalesRecepcionResponse")>  _
        Function SelectProveedoresTemporalesRecepcion(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProveedoresTemporalesRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProveedoresTemporalesRecepcionAsyncResponse")>  _
        Function SelectProveedoresTemporalesRecepcionAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarProveedoresPVTemporalesRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarProveedoresPVTemporalesRecepcionResponse")>  _
        Function EliminarProveedoresPVTemporalesRecepcion(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal id_tipocedula As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarProveedoresPVTemporalesRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarProveedoresPVTemporalesRecepcionAsyncResponse")>  _
        Function EliminarProveedoresPVTemporalesRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal id_tipocedula As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCorreosRecepcionClientesWs", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCorreosRecepcionClientesWsResponse")>  _
        Function ProcesoCorreosRecepcionClientesWs(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal host As String, ByVal puerto As String, ByVal cuenta As String, ByVal password As String, ByVal compartir_todas_las_localizaciones As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCorreosRecepcionClientesWsAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCorreosRecepcionClientesWsAsyncResponse")>  _
        Function ProcesoCorreosRecepcionClientesWsAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal host As String, ByVal puerto As String, ByVal cuenta As String, ByVal password As String, ByVal compartir_todas_las_localizaciones As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCorreosRecepcionProveedoresPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCorreosRecepcionProveedoresPVResponse")>  _
        Function ProcesoCorreosRecepcionProveedoresPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal cod_proveedor As String, ByVal cedula As String, ByVal correo As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoCorreosRecepcionProveedoresPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoCorreosRecepcionProveedoresPVAsyncResponse")>  _
        Function ProcesoCorreosRecepcionProveedoresPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal cod_proveedor As String, ByVal cedula As String, ByVal correo As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectLogsRecepcionDocumentos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectLogsRecepcionDocumentosResponse")>  _
        Function SelectLogsRecepcionDocumentos(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectLogsRecepcionDocumentosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectLogsRecepcionDocumentosAsyncResponse")>  _
        Function SelectLogsRecepcionDocumentosAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectLogsRecuperacionCorreos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectLogsRecuperacionCorreosResponse")>  _
        Function SelectLogsRecuperacionCorreos(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectLogsRecuperacionCorreosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectLogsRecuperacionCorreosAsyncResponse")>  _
        Function SelectLogsRecuperacionCorreosAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarRecepcionProveedor", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarRecepcionProveedorResponse")>  _
        Function VerificarRecepcionProveedor(ByVal id_cliente_ws As Integer, ByVal idDocumento As Integer, ByVal tipoDocumento As String, ByVal localizacion As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarRecepcionProveedorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarRecepcionProveedorAsyncResponse")>  _
        Function VerificarRecepcionProveedorAsync(ByVal id_cliente_ws As Integer, ByVal idDocumento As Integer, ByVal tipoDocumento As String, ByVal localizacion As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNDParciales", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNDParcialesResponse")>  _
        Function ProcesoNDParciales(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNDParcialesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNDParcialesAsyncResponse")>  _
        Function ProcesoNDParcialesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNDClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNDClientesResponse")>  _
        Function ProcesoNDClientes(id_cliente_ws As Integer, id_facturaPV As Integer, sucursal As String, nro_terminal As String, nom_localizacion As String, nom_formaPago As String, id_codigo_referencia As String, observaciones_nc As String, ZonaHoraria As String, Usuario As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNDClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNDClientesAsyncResponse")>  _
        Function ProcesoNDClientesAsync(id_cliente_ws As Integer, id_facturaPV As Integer, sucursal As String, nro_terminal As String, nom_localizacion As String, nom_formaPago As String, id_codigo_referencia As String, observaciones_nc As String, ZonaHoraria As String, Usuario As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNDClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNDClientesResponse")>  _
        Function ProcesoDetalleNDClientes(id_cliente_ws As Integer, id_facturaPV As Integer, codigo_producto As String, nom_localizacion As String, cant As Decimal, descuentonew As Decimal, precio As Decimal, isexonerado As String, exoneracionImpuestoActivo As Boolean, codigoTipoExoneracion As String, codigoAutorizacionExoneracion As String, nombreInstitucionExoneracion As String, porcentajeExoneracion As Integer, fechaEmisionExoneracion As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNDClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNDClientesAsyncResponse")>  _
        Function ProcesoDetalleNDClientesAsync(id_cliente_ws As Integer, id_facturaPV As Integer, codigo_producto As String, nom_localizacion As String, cant As Decimal, descuentonew As Decimal, precio As Decimal, isexonerado As String, exoneracionImpuestoActivo As Boolean, codigoTipoExoneracion As String, codigoAutorizacionExoneracion As String, nombreInstitucionExoneracion As String, porcentajeExoneracion As Integer, fechaEmisionExoneracion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosNDCLIENTESUbicaGrid", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosNDCLIENTESUbicaGridResponse")>  _
        Function SelectProductosNDCLIENTESUbicaGrid(id_cliente_ws As Integer, ubicacion As String, num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosNDCLIENTESUbicaGridAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosNDCLIENTESUbicaGridAsyncResponse")>  _
        Function SelectProductosNDCLIENTESUbicaGridAsync(id_cliente_ws As Integer, ubicacion As String, num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDTotales", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDTotalesResponse")>  _
        Function SelectNDTotales(id_cliente_ws As Integer, UsuarioUbicacion As String, id_documento As Integer, txtDocu As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNDTotalesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNDTotalesAsyncResponse")>  _
        Function SelectNDTotalesAsync(id_cliente_ws As Integer, UsuarioUbicacion As String, id_documento As Integer, txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDClientesResponse")>  _
        Function SelecthistoricoNDClientes(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String, Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDClientesAsyncResponse")>  _
        Function SelecthistoricoNDClientesAsync(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String, Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDClientesInicial", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDClientesInicialResponse")>  _
        Function SelecthistoricoNDClientesInicial(id_cliente_ws As Integer, Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDClientesInicialAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoNDClientesInicialAsyncResponse")>  _
        Function SelecthistoricoNDClientesInicialAsync(id_cliente_ws As Integer, Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionResponse")>  _
        Function SelectNCSinNotaDebitoAnulacion(pIdClienteWS As Integer) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionAsyncResponse")>  _
        Function SelectNCSinNotaDebitoAnulacionAsync(pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionFiltroResponse")>  _
        Function SelectNCSinNotaDebitoAnulacionFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCSinNotaDebitoAnulacionFiltroAsyncResponse")>  _
        Function SelectNCSinNotaDebitoAnulacionFiltroAsync(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaND", ReplyAction:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNDResponse")>  _
        Function InsertDocumentoReferenciaND(pIdClienteWS As Integer, pIdNotaDebito As Integer, pIdTipoDocumento As String, pClave As String, pFechaEmision As String, pIdCodigoReferencia As String, pRazon As String, pUsuario As String, pZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNDAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNDAsyncResponse")>  _
        Function InsertDocumentoReferenciaNDAsync(pIdClienteWS As Integer, pIdNotaDebito As Integer, pIdTipoDocumento As String, pClave As String, pFechaEmision As String, pIdCodigoReferencia As String, pRazon As String, pUsuario As String, pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNCProveedor", ReplyAction:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNCProveedorResponse")>  _
        Function InsertDocumentoReferenciaNCProveedor(pIdClienteWS As Integer, pIdNotaDebito As Integer, pIdTipoDocumento As String, pClave As String, pFechaEmision As String, pIdCodigoReferencia As String, pRazon As String, pUsuario As String, pZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNCProveedorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNCProveedorAsyncResponse")>  _
        Function InsertDocumentoReferenciaNCProveedorAsync(pIdClienteWS As Integer, pIdNotaDebito As Integer, pIdTipoDocumento As String, pClave As String, pFechaEmision As String, pIdCodigoReferencia As String, pRazon As String, pUsuario As String, pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNDProveedor", ReplyAction:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNDProveedorResponse")>  _
        Function InsertDocumentoReferenciaNDProveedor(pIdClienteWS As Integer, pIdNotaDebito As Integer, pIdTipoDocumento As String, pClave As String, pFechaEmision As String, pIdCodigoReferencia As String, pRazon As String, pUsuario As String, pZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNDProveedorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/InsertDocumentoReferenciaNDProveedorAsyncResponse")>  _
        Function InsertDocumentoReferenciaNDProveedorAsync(pIdClienteWS As Integer, pIdNotaDebito As Integer, pIdTipoDocumento As String, pClave As String, pFechaEmision As String, pIdCodigoReferencia As String, pRazon As String, pUsuario As String, pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaNDCliente", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaNDClienteResponse")>  _
        Function EliminarLineaNDCliente(id_cliente_ws As Integer, id_facturaPV As Integer, id_documento As Integer, codigo_producto As String, nom_localizacion As String, cant As Decimal, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaNDClienteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaNDClienteAsyncResponse")>  _
        Function EliminarLineaNDClienteAsync(id_cliente_ws As Integer, id_facturaPV As Integer, id_documento As Integer, codigo_producto As String, nom_localizacion As String, cant As Decimal, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarNDCLIENTESTemporal", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarNDCLIENTESTemporalResponse")>  _
        Function EliminarNDCLIENTESTemporal(id_cliente_ws As Integer, id_facturaPV As Integer, id_documento As Integer, sucursal As String, nro_terminal As String, nom_localizacion As String, Usuario As String, ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarNDCLIENTESTemporalAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarNDCLIENTESTemporalAsyncResponse")>  _
        Function EliminarNDCLIENTESTemporalAsync(id_cliente_ws As Integer, id_facturaPV As Integer, id_documento As Integer, sucursal As String, nro_terminal As String, nom_localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerCodigosCabys", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerCodigosCabysResponse")>  _
        Function ObtenerCodigosCabys(busqueda As String, codigo As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerCodigosCabysAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerCodigosCabysAsyncResponse")>  _
        Function ObtenerCodigosCabysAsync(busqueda As String, codigo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEstadosCuentasProveedoresPV", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEstadosCuentasProveedoresPVResponse")>  _
        Function SelectEstadosCuentasProveedoresPV(id_cliente_ws As Integer, identificacion_cliente As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEstadosCuentasProveedoresPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEstadosCuentasProveedoresPVAsyncResponse")>  _
        Function SelectEstadosCuentasProveedoresPVAsync(id_cliente_ws As Integer, identificacion_cliente As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectControlAcceso", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectControlAccesoResponse")>  _
        Function SelectControlAcceso(id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectControlAccesoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectControlAccesoAsyncResponse")>  _
        Function SelectControlAccesoAsync(id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectImagenesPV", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectImagenesPVResponse")>  _
        Function SelectImagenesPV() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectImagenesPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectImagenesPVAsyncResponse")>  _
        Function SelectImagenesPVAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectLlaveMaestraPV", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectLlaveMaestraPVResponse")>  _
        Function SelectLlaveMaestraPV() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectLlaveMaestraPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectLlaveMaestraPVAsyncResponse")>  _
        Function SelectLlaveMaestraPVAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarExoneracion", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarExoneracionResponse")>  _
        Function ValidarExoneracion(cedulacliente As String, codigoautorizacion As String) As System.Collections.Generic.Dictionary(Of String, String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarExoneracionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarExoneracionAsyncResponse")>  _
        Function ValidarExoneracionAsync(cedulacliente As String, codigoautorizacion As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPlazoCredito", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPlazoCreditoResponse")>  _
        Function SelectPlazoCredito() As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPlazoCreditoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPlazoCreditoAsyncResponse")>  _
        Function SelectPlazoCreditoAsync() As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarLimiteCreditoCliente", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarLimiteCreditoClienteResponse")>  _
        Function VerificarLimiteCreditoCliente(id_cliente_ws As Integer, montoverificar As Decimal, identificacioncliente As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarLimiteCreditoClienteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarLimiteCreditoClienteAsyncResponse")>  _
        Function VerificarLimiteCreditoClienteAsync(id_cliente_ws As Integer, montoverificar As Decimal, identificacioncliente As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectConfiguracionDeclaraciones", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectConfiguracionDeclaracionesResponse")>  _
        Function SelectConfiguracionDeclaraciones(id_configuracion_declaraciones As System.Nullable(Of Integer)) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectConfiguracionDeclaracionesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectConfiguracionDeclaracionesAsyncResponse")>  _
        Function SelectConfiguracionDeclaracionesAsync(id_configuracion_declaraciones As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectConfiguracionDeclaracionesDetalles", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectConfiguracionDeclaracionesDetallesResponse")>  _
        Function SelectConfiguracionDeclaracionesDetalles(id_configuracion_declaraciones As System.Nullable(Of Integer)) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectConfiguracionDeclaracionesDetallesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectConfiguracionDeclaracionesDetallesAsyncResponse")>  _
        Function SelectConfiguracionDeclaracionesDetallesAsync(id_configuracion_declaraciones As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GuardarDatosDeclaracionCliente", ReplyAction:="http://tempuri.org/FentabexToolsService/GuardarDatosDeclaracionClienteResponse")>  _
        Function GuardarDatosDeclaracionCliente(pData As System.Collections.Generic.Dictionary(Of String, String), pIdClienteWS As Integer, nombre_declaracion As String, codigo_actividad As String, ano As String, periodo As String, pUsuario As String, pFecha As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GuardarDatosDeclaracionClienteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GuardarDatosDeclaracionClienteAsyncResponse")>  _
        Function GuardarDatosDeclaracionClienteAsync(pData As System.Collections.Generic.Dictionary(Of String, String), pIdClienteWS As Integer, nombre_declaracion As String, codigo_actividad As String, ano As String, periodo As String, pUsuario As String, pFecha As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDeclaracionClienteWs", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDeclaracionClienteWsResponse")>  _
        Function SelectDeclaracionClienteWs(id_cliente_ws As Integer, nombredeclaracion As String, actividad As String, ano As String, periodo As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDeclaracionClienteWsAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDeclaracionClienteWsAsyncResponse")>  _
        Function SelectDeclaracionClienteWsAsync(id_cliente_ws As Integer, nombredeclaracion As String, actividad As String, ano As String, periodo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectActividadesDeclaracionClienteWs", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectActividadesDeclaracionClienteWsResponse")>  _
        Function SelectActividadesDeclaracionClienteWs(id_cliente_ws As Integer, nombredeclaracion As String, ano As String, periodo As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectActividadesDeclaracionClienteWsAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectActividadesDeclaracionClienteWsAsyncResponse")>  _
        Function SelectActividadesDeclaracionClienteWsAsync(id_cliente_ws As Integer, nombredeclaracion As String, ano As String, periodo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RecalcularConsolidadoClienteWs", ReplyAction:="http://tempuri.org/FentabexToolsService/RecalcularConsolidadoClienteWsResponse")>  _
        Function RecalcularConsolidadoClienteWs(id_cliente_ws As Integer, nombredeclaracion As String, actividad As String, ano As String, periodo As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RecalcularConsolidadoClienteWsAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/RecalcularConsolidadoClienteWsAsyncResponse")>  _
        Function RecalcularConsolidadoClienteWsAsync(id_cliente_ws As Integer, nombredeclaracion As String, actividad As String, ano As String, periodo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoPedidoFactura", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoPedidoFacturaResponse")>  _
        Function ProcesoPedidoFactura(id_cliente_ws As Integer, id_facturaPV As Integer, codigo_producto As String, nom_localizacion As String, descripcion_producto As String, mesa_id As String, cant As Decimal, cant_no_impresa As Decimal, cantidad_preparada As Decimal, cantidad_no_preparada As Decimal, cantidad_para_llevar As Decimal, cantidad_para_no_llevar As Decimal, observaciones As String, estadoPedido As String, impreso As Char, para_llevar As Char, monto_total_linea As Decimal, monto_total_linea_no_impreso As Decimal, nombre_cliente As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoPedidoFacturaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoPedidoFacturaAsyncResponse")>  _
        Function ProcesoPedidoFacturaAsync(id_cliente_ws As Integer, id_facturaPV As Integer, codigo_producto As String, nom_localizacion As String, descripcion_producto As String, mesa_id As String, cant As Decimal, cant_no_impresa As Decimal, cantidad_preparada As Decimal, cantidad_no_preparada As Decimal, cantidad_para_llevar As Decimal, cantidad_para_no_llevar As Decimal, observaciones As String, estadoPedido As String, impreso As Char, para_llevar As Char, monto_total_linea As Decimal, monto_total_linea_no_impreso As Decimal, nombre_cliente As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoPedidoFacturaDetallesCache", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoPedidoFacturaDetallesCacheResponse")>  _
        Function ProcesoPedidoFacturaDetallesCache(id_cliente_ws As Integer, UsuarioUbicacion As String, id_documentoPV As Integer, id_mesa As Integer, chkParaLlevar As Boolean, tbxObservacionesPedido As String, txtnombreCliente As String, codUltimoProductoAgregado As String, Usuario As String, ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoPedidoFacturaDetallesCacheAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoPedidoFacturaDetallesCacheAsyncResponse")>  _
        Function ProcesoPedidoFacturaDetallesCacheAsync(id_cliente_ws As Integer, UsuarioUbicacion As String, id_documentoPV As Integer, id_mesa As Integer, chkParaLlevar As Boolean, tbxObservacionesPedido As String, txtnombreCliente As String, codUltimoProductoAgregado As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GuardarAclaracionProductoPedido", ReplyAction:="http://tempuri.org/FentabexToolsService/GuardarAclaracionProductoPedidoResponse")>  _
        Function GuardarAclaracionProductoPedido(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, codigo_producto As String, aclaraciones As String, usuario As String, ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GuardarAclaracionProductoPedidoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GuardarAclaracionProductoPedidoAsyncResponse")>  _
        Function GuardarAclaracionProductoPedidoAsync(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, codigo_producto As String, aclaraciones As String, usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPedidosPorFactura", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPedidosPorFacturaResponse")>  _
        Function SelectPedidosPorFactura(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, nombre_tipo_print As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPedidosPorFacturaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPedidosPorFacturaAsyncResponse")>  _
        Function SelectPedidosPorFacturaAsync(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, nombre_tipo_print As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPedidosNuevos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPedidosNuevosResponse")>  _
        Function SelectPedidosNuevos(id_cliente_ws As Integer, nom_localizacion As String, id_mesa As System.Nullable(Of Integer), fecha_ini As String, fecha_fin As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPedidosNuevosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPedidosNuevosAsyncResponse")>  _
        Function SelectPedidosNuevosAsync(id_cliente_ws As Integer, nom_localizacion As String, id_mesa As System.Nullable(Of Integer), fecha_ini As String, fecha_fin As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPedidosEnEspera", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPedidosEnEsperaResponse")>  _
        Function SelectPedidosEnEspera(id_cliente_ws As Integer, nom_localizacion As String, id_mesa As System.Nullable(Of Integer), fecha_ini As String, fecha_fin As String, busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPedidosEnEsperaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPedidosEnEsperaAsyncResponse")>  _
        Function SelectPedidosEnEsperaAsync(id_cliente_ws As Integer, nom_localizacion As String, id_mesa As System.Nullable(Of Integer), fecha_ini As String, fecha_fin As String, busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizarEstadoLineaPedido", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizarEstadoLineaPedidoResponse")>  _
        Function ActualizarEstadoLineaPedido(id_cliente_ws As Integer, nom_localizacion As String, id_facturaPV As Integer, id_mesa As System.Nullable(Of Integer), codigo_producto As String, estadoPedido As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizarEstadoLineaPedidoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizarEstadoLineaPedidoAsyncResponse")>  _
        Function ActualizarEstadoLineaPedidoAsync(id_cliente_ws As Integer, nom_localizacion As String, id_facturaPV As Integer, id_mesa As System.Nullable(Of Integer), codigo_producto As String, estadoPedido As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizarEstadoPedido", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizarEstadoPedidoResponse")>  _
        Function ActualizarEstadoPedido(id_cliente_ws As Integer, nom_localizacion As String, id_facturaPV As Integer, id_mesa As System.Nullable(Of Integer), estadoPedido As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizarEstadoPedidoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizarEstadoPedidoAsyncResponse")>  _
        Function ActualizarEstadoPedidoAsync(id_cliente_ws As Integer, nom_localizacion As String, id_facturaPV As Integer, id_mesa As System.Nullable(Of Integer), estadoPedido As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarFacturaPerteneceTienda", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarFacturaPerteneceTiendaResponse")>  _
        Function VerificarFacturaPerteneceTienda(id_cliente_ws As Integer, idFacturaPV As Integer, nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarFacturaPerteneceTiendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarFacturaPerteneceTiendaAsyncResponse")>  _
        Function VerificarFacturaPerteneceTiendaAsync(id_cliente_ws As Integer, idFacturaPV As Integer, nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaPedido", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaPedidoResponse")>  _
        Function EliminarLineaPedido(id_cliente_ws As Integer, id_facturaPV As Integer, id_mesa As System.Nullable(Of Integer), codigo_producto As String, nom_localizacion As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaPedidoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaPedidoAsyncResponse")>  _
        Function EliminarLineaPedidoAsync(id_cliente_ws As Integer, id_facturaPV As Integer, id_mesa As System.Nullable(Of Integer), codigo_producto As String, nom_localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarPedidoCompleto", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarPedidoCompletoResponse")>  _
        Function EliminarPedidoCompleto(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarPedidoCompletoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarPedidoCompletoAsyncResponse")>  _
        Function EliminarPedidoCompletoAsync(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesParaProcesarDeclaraciones", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesParaProcesarDeclaracionesResponse")>  _
        Function SelectClientesParaProcesarDeclaraciones() As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesParaProcesarDeclaracionesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesParaProcesarDeclaracionesAsyncResponse")>  _
        Function SelectClientesParaProcesarDeclaracionesAsync() As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDeclaracionesClientesJob", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDeclaracionesClientesJobResponse")>  _
        Function ProcesarDeclaracionesClientesJob() As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDeclaracionesClientesJobAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDeclaracionesClientesJobAsyncResponse")>  _
        Function ProcesarDeclaracionesClientesJobAsync() As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDeclaracionesClientesPeriodoJob", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDeclaracionesClientesPeriodoJobResponse")>  _
        Function ProcesarDeclaracionesClientesPeriodoJob(id_cliente_ws As Integer) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDeclaracionesClientesPeriodoJobAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDeclaracionesClientesPeriodoJobAsyncResponse")>  _
        Function ProcesarDeclaracionesClientesPeriodoJobAsync(id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasResponse")>  _
        Function SelectReporteHistoricoVentas(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasAsyncResponse")>  _
        Function SelectReporteHistoricoVentasAsync(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNC", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCResponse")>  _
        Function SelectReporteHistoricoNC(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCAsyncResponse")>  _
        Function SelectReporteHistoricoNCAsync(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoND", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNDResponse")>  _
        Function SelectReporteHistoricoND(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNDAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNDAsyncResponse")>  _
        Function SelectReporteHistoricoNDAsync(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasProveedoresResponse")>  _
        Function SelectReporteHistoricoComprasProveedores(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasProveedoresAsyncResponse")>  _
        Function SelectReporteHistoricoComprasProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCComprasProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCComprasProveedoresResponse")>  _
        Function SelectReporteHistoricoNCComprasProveedores(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCComprasProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCComprasProveedoresAsyncResponse")>  _
        Function SelectReporteHistoricoNCComprasProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNDComprasProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNDComprasProveedoresResponse")>  _
        Function SelectReporteHistoricoNDComprasProveedores(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNDComprasProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNDComprasProveedoresAsyncResponse")>  _
        Function SelectReporteHistoricoNDComprasProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasRecepcionResponse")>  _
        Function SelectReporteHistoricoComprasRecepcion(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasRecepcionAsyncResponse")>  _
        Function SelectReporteHistoricoComprasRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoGastosRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoGastosRecepcionResponse")>  _
        Function SelectReporteHistoricoGastosRecepcion(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoGastosRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoGastosRecepcionAsyncResponse")>  _
        Function SelectReporteHistoricoGastosRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoGastosInternos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoGastosInternosResponse")>  _
        Function SelectReporteHistoricoGastosInternos(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoGastosInternosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoGastosInternosAsyncResponse")>  _
        Function SelectReporteHistoricoGastosInternosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoGastosInternosReversados", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoGastosInternosReversadosResponse")>  _
        Function SelectReporteHistoricoGastosInternosReversados(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoGastosInternosReversadosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoGastosInternosReversadosAsyncResponse")>  _
        Function SelectReporteHistoricoGastosInternosReversadosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasAgrupadoPorClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasAgrupadoPorClientesResponse")>  _
        Function SelectReporteHistoricoVentasAgrupadoPorClientes(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasAgrupadoPorClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasAgrupadoPorClientesAsyncResponse")>  _
        Function SelectReporteHistoricoVentasAgrupadoPorClientesAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCAgrupadoPorClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCAgrupadoPorClientesResponse")>  _
        Function SelectReporteHistoricoNCAgrupadoPorClientes(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCAgrupadoPorClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCAgrupadoPorClientesAsyncResponse")>  _
        Function SelectReporteHistoricoNCAgrupadoPorClientesAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenVentasNCAgrupadoPorClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenVentasNCAgrupadoPorClientesResponse")>  _
        Function SelectReporteHistoricoResumenVentasNCAgrupadoPorClientes(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenVentasNCAgrupadoPorClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenVentasNCAgrupadoPorClientesAsyncResponse")>  _
        Function SelectReporteHistoricoResumenVentasNCAgrupadoPorClientesAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasAgrupadoPorProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasAgrupadoPorProveedoresResponse")>  _
        Function SelectReporteHistoricoComprasAgrupadoPorProveedores(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasAgrupadoPorProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasAgrupadoPorProveedoresAsyncResponse")>  _
        Function SelectReporteHistoricoComprasAgrupadoPorProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCComprasAgrupadoPorProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCComprasAgrupadoPorProveedoresResponse")>  _
        Function SelectReporteHistoricoNCComprasAgrupadoPorProveedores(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCComprasAgrupadoPorProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoNCComprasAgrupadoPorProveedoresAsyncResponse")>  _
        Function SelectReporteHistoricoNCComprasAgrupadoPorProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenComprasNCAgrupadoPorClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenComprasNCAgrupadoPorClientesResponse")>  _
        Function SelectReporteHistoricoResumenComprasNCAgrupadoPorClientes(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenComprasNCAgrupadoPorClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenComprasNCAgrupadoPorClientesAsyncResponse")>  _
        Function SelectReporteHistoricoResumenComprasNCAgrupadoPorClientesAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenRecepcionAgrupadoPorClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenRecepcionAgrupadoPorClientesResponse")>  _
        Function SelectReporteHistoricoResumenRecepcionAgrupadoPorClientes(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenRecepcionAgrupadoPorClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenRecepcionAgrupadoPorClientesAsyncResponse")>  _
        Function SelectReporteHistoricoResumenRecepcionAgrupadoPorClientesAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTipoPago", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTipoPagoResponse")>  _
        Function SelectTipoPago() As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTipoPagoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTipoPagoAsyncResponse")>  _
        Function SelectTipoPagoAsync() As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasCredito", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasCreditoResponse")>  _
        Function SelectReporteHistoricoVentasCredito(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasCreditoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasCreditoAsyncResponse")>  _
        Function SelectReporteHistoricoVentasCreditoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasNCCredito", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasNCCreditoResponse")>  _
        Function SelectReporteHistoricoVentasNCCredito(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasNCCreditoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoVentasNCCreditoAsyncResponse")>  _
        Function SelectReporteHistoricoVentasNCCreditoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasCredito", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasCreditoResponse")>  _
        Function SelectReporteHistoricoComprasCredito(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasCreditoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasCreditoAsyncResponse")>  _
        Function SelectReporteHistoricoComprasCreditoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasNCCredito", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasNCCreditoResponse")>  _
        Function SelectReporteHistoricoComprasNCCredito(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasNCCreditoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoComprasNCCreditoAsyncResponse")>  _
        Function SelectReporteHistoricoComprasNCCreditoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenVentasNCCredito", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenVentasNCCreditoResponse")>  _
        Function SelectReporteHistoricoResumenVentasNCCredito(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenVentasNCCreditoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenVentasNCCreditoAsyncResponse")>  _
        Function SelectReporteHistoricoResumenVentasNCCreditoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenComprasNCCredito", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenComprasNCCreditoResponse")>  _
        Function SelectReporteHistoricoResumenComprasNCCredito(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenComprasNCCreditoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectReporteHistoricoResumenComprasNCCreditoAsyncResponse")>  _
        Function SelectReporteHistoricoResumenComprasNCCreditoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNotificacionMantenimiento", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNotificacionMantenimientoResponse")>  _
        Function SelectNotificacionMantenimiento(ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNotificacionMantenimientoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNotificacionMantenimientoAsyncResponse")>  _
        Function SelectNotificacionMantenimientoAsync(ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/InsertMensajeMasivo", ReplyAction:="http://tempuri.org/FentabexToolsService/InsertMensajeMasivoResponse")>  _
        Function InsertMensajeMasivo(ByVal titulo As String, ByVal mensaje As String, ByVal prioridad As Integer, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal email_clientes_fentabex As String, ByVal activo As String, ByVal pZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/InsertMensajeMasivoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/InsertMensajeMasivoAsyncResponse")>  _
        Function InsertMensajeMasivoAsync(ByVal titulo As String, ByVal mensaje As String, ByVal prioridad As Integer, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal email_clientes_fentabex As String, ByVal activo As String, ByVal pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNCTemporalesRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNCTemporalesRecepcionResponse")>  _
        Function ProcesoNCTemporalesRecepcion(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal id_documento_interno As Integer, ByVal consecutivoMH As String, ByVal documento_xml As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal numero_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal motivo_nc As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNCTemporalesRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNCTemporalesRecepcionAsyncResponse")>  _
        Function ProcesoNCTemporalesRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal id_documento_interno As Integer, ByVal consecutivoMH As String, ByVal documento_xml As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal numero_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal motivo_nc As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNCTemporales", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNCTemporalesResponse")>  _
        Function ProcesoDetalleNCTemporales(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nombre_producto_proveedor As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal cod_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal monto_total As Decimal, ByVal monto_impuesto_neto As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNCTemporalesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNCTemporalesAsyncResponse")>  _
        Function ProcesoDetalleNCTemporalesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nombre_producto_proveedor As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal cod_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal monto_total As Decimal, ByVal monto_impuesto_neto As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoDetalleNCTemporal", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoDetalleNCTemporalResponse")>  _
        Function ProcesoImpuestoDetalleNCTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_producto As String, ByVal codigo As String, ByVal tarifa As Decimal, ByVal codigotarifa As String, ByVal factorIVA As Decimal, ByVal monto_impuesto As Decimal, ByVal SUB_TOTAL_DESC As Decimal, ByVal porcentaje_exoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoDetalleNCTemporalAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImpuestoDetalleNCTemporalAsyncResponse")>  _
        Function ProcesoImpuestoDetalleNCTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_producto As String, ByVal codigo As String, ByVal tarifa As Decimal, ByVal codigotarifa As String, ByVal factorIVA As Decimal, ByVal monto_impuesto As Decimal, ByVal SUB_TOTAL_DESC As Decimal, ByVal porcentaje_exoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCTempRecepcionCorreo", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCTempRecepcionCorreoResponse")>  _
        Function SelectNCTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCTempRecepcionCorreoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCTempRecepcionCorreoAsyncResponse")>  _
        Function SelectNCTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCTempRecepcionCorreoFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCTempRecepcionCorreoFiltroResponse")>  _
        Function SelectNCTempRecepcionCorreoFiltro(ByVal id_cliente_ws As Integer, ByVal localizacion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal nro_documento As String, ByVal clave As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCTempRecepcionCorreoFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCTempRecepcionCorreoFiltroAsyncResponse")>  _
        Function SelectNCTempRecepcionCorreoFiltroAsync(ByVal id_cliente_ws As Integer, ByVal localizacion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal nro_documento As String, ByVal clave As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCTemporalTotales", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCTemporalTotalesResponse")>  _
        Function SelectNCTemporalTotales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCTemporalTotalesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCTemporalTotalesAsyncResponse")>  _
        Function SelectNCTemporalTotalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosNCTempRecepcionCorreo", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosNCTempRecepcionCorreoResponse")>  _
        Function SelectProductosNCTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosNCTempRecepcionCorreoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosNCTempRecepcionCorreoAsyncResponse")>  _
        Function SelectProductosNCTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarDatosHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarDatosHaciendaResponse")>  _
        Function ValidarDatosHacienda(ByVal id_cliente_ws As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarDatosHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarDatosHaciendaAsyncResponse")>  _
        Function ValidarDatosHaciendaAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerInformacionCierreGenral", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerInformacionCierreGenralResponse")>  _
        Function ObtenerInformacionCierreGenral(ByVal pClienteWS As Integer, ByVal Fecha_ini As String, ByVal UsuarioCierre As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerInformacionCierreGenralAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerInformacionCierreGenralAsyncResponse")>  _
        Function ObtenerInformacionCierreGenralAsync(ByVal pClienteWS As Integer, ByVal Fecha_ini As String, ByVal UsuarioCierre As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketCierreGeneral", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketCierreGeneralResponse")>  _
        Sub PrintTicketCierreGeneral(ByVal pData As System.Data.DataSet, ByVal fechaini As Date, ByVal montcierre As Decimal, ByVal saldocaja As Decimal, ByVal balance As Decimal, ByVal apertur As Decimal, ByVal totalgasto As Decimal, ByVal totalventas As Decimal, ByVal pReimpresion As Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketCierreGeneral", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketCierreGeneralResponse")>  _
        Function PrintTicketCierreGeneralAsync(ByVal pData As System.Data.DataSet, ByVal fechaini As Date, ByVal montcierre As Decimal, ByVal saldocaja As Decimal, ByVal balance As Decimal, ByVal apertur As Decimal, ByVal totalgasto As Decimal, ByVal totalventas As Decimal, ByVal pReimpresion As Boolean) As System.Threading.Tasks.Task
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RetornarIndiceTipoPapel", ReplyAction:="http://tempuri.org/FentabexToolsService/RetornarIndiceTipoPapelResponse")>  _
        Function RetornarIndiceTipoPapel(ByVal pTipoPapel As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RetornarIndiceTipoPapelAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/RetornarIndiceTipoPapelAsyncResponse")>  _
        Function RetornarIndiceTipoPapelAsync(ByVal pTipoPapel As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RetornarTipoPapel", ReplyAction:="http://tempuri.org/FentabexToolsService/RetornarTipoPapelResponse")>  _
        Function RetornarTipoPapel(ByVal pIndice As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RetornarTipoPapelAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/RetornarTipoPapelAsyncResponse")>  _
        Function RetornarTipoPapelAsync(ByVal pIndice As Integer) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicket", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketResponse")>  _
        Sub PrintTicket(ByVal pData As System.Data.DataSet, ByVal pPagaCon As Decimal, ByVal pVuelto As Decimal, ByVal NombreUsuario As String, ByVal pReimpresion As Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicket", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketResponse")>  _
        Function PrintTicketAsync(ByVal pData As System.Data.DataSet, ByVal pPagaCon As Decimal, ByVal pVuelto As Decimal, ByVal NombreUsuario As String, ByVal pReimpresion As Boolean) As System.Threading.Tasks.Task
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EnviarCorreo", ReplyAction:="http://tempuri.org/FentabexToolsService/EnviarCorreoResponse")>  _
        Function EnviarCorreo(ByVal pTipoDocumento As String, ByVal pCorreos As String, ByVal pIdDocumento As String, ByVal pXmlDocumento As String, ByVal pXmlHacienda As String, ByVal pConsecutivo As String, ByVal pFecha As String, ByVal pEstado As String, ByVal pClave As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EnviarCorreoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EnviarCorreoAsyncResponse")>  _
        Function EnviarCorreoAsync(ByVal pTipoDocumento As String, ByVal pCorreos As String, ByVal pIdDocumento As String, ByVal pXmlDocumento As String, ByVal pXmlHacienda As String, ByVal pConsecutivo As String, ByVal pFecha As String, ByVal pEstado As String, ByVal pClave As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/getMacAddress", ReplyAction:="http://tempuri.org/FentabexToolsService/getMacAddressResponse")>  _
        Function getMacAddress() As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/getMacAddressAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/getMacAddressAsyncResponse")>  _
        Function getMacAddressAsync() As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SaveBlob", ReplyAction:="http://tempuri.org/FentabexToolsService/SaveBlobResponse")>  _
        Function SaveBlob(ByVal pLocalPath As String, ByVal pLocalfileName As String, ByVal pExtensionFile As String, ByVal pContainerName As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SaveBlobAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SaveBlobAsyncResponse")>  _
        Function SaveBlobAsync(ByVal pLocalPath As String, ByVal pLocalfileName As String, ByVal pExtensionFile As String, ByVal pContainerName As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintResumenGeneralCaja", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintResumenGeneralCajaResponse")>  _
        Sub PrintResumenGeneralCaja(ByVal movimientosCuentas As System.Data.DataTable, ByVal fechaAperturaCaja As Date, ByVal fechaCierreCaja As Date, ByVal montoInicialCaja As String, ByVal montoFinalCaja As String, ByVal usuarioCierre As String, ByVal id_cliente_ws As Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintResumenGeneralCaja", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintResumenGeneralCajaResponse")>  _
        Function PrintResumenGeneralCajaAsync(ByVal movimientosCuentas As System.Data.DataTable, ByVal fechaAperturaCaja As Date, ByVal fechaCierreCaja As Date, ByVal montoInicialCaja As String, ByVal montoFinalCaja As String, ByVal usuarioCierre As String, ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintResumenDetalladoCaja", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintResumenDetalladoCajaResponse")>  _
        Sub PrintResumenDetalladoCaja(ByVal movimientosCuentas As System.Data.DataTable, ByVal fechaAperturaCaja As Date, ByVal fechaCierreCaja As Date, ByVal montoInicialCaja As String, ByVal montoFinalCaja As String, ByVal usuarioCierre As String, ByVal id_cliente_ws As Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintResumenDetalladoCaja", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintResumenDetalladoCajaResponse")>  _
        Function PrintResumenDetalladoCajaAsync(ByVal movimientosCuentas As System.Data.DataTable, ByVal fechaAperturaCaja As Date, ByVal fechaCierreCaja As Date, ByVal montoInicialCaja As String, ByVal montoFinalCaja As String, ByVal usuarioCierre As String, ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GetConfigTributaria", ReplyAction:="http://tempuri.org/FentabexToolsService/GetConfigTributariaResponse")>  _
        Function GetConfigTributaria(ByVal id_clientews As Integer) As System.Collections.Generic.Dictionary(Of String, Object)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GetConfigTributariaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GetConfigTributariaAsyncResponse")>  _
        Function GetConfigTributariaAsync(ByVal id_clientews As Integer) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, Object))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EncriptarData", ReplyAction:="http://tempuri.org/FentabexToolsService/EncriptarDataResponse")>  _
        Function EncriptarData(ByVal DataSinEncriptar As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EncriptarDataAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EncriptarDataAsyncResponse")>  _
        Function EncriptarDataAsync(DataSinEncriptar As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/DesEncriptarData", ReplyAction:="http://tempuri.org/FentabexToolsService/DesEncriptarDataResponse")>  _
        Function DesEncriptarData(DataEncriptada As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/DesEncriptarDataAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/DesEncriptarDataAsyncResponse")>  _
        Function DesEncriptarDataAsync(DataEncriptada As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GetRequest", ReplyAction:="http://tempuri.org/FentabexToolsService/GetRequestResponse")>  _
        Function GetRequest(parameter As System.Collections.Generic.Dictionary(Of String, Object)) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GetRequestAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GetRequestAsyncResponse")>  _
        Function GetRequestAsync(parameter As System.Collections.Generic.Dictionary(Of String, Object)) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ToRfc3339String", ReplyAction:="http://tempuri.org/FentabexToolsService/ToRfc3339StringResponse")>  _
        Function ToRfc3339String(fecha As Date) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ToRfc3339StringAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ToRfc3339StringAsyncResponse")>  _
        Function ToRfc3339StringAsync(fecha As Date) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarEstado", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarEstadoResponse")>  _
        Function ConsultarEstado(pEstado As String) As Char
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarEstadoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarEstadoAsyncResponse")>  _
        Function ConsultarEstadoAsync(pEstado As String) As System.Threading.Tasks.Task(Of Char)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarDatosEmpresa", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarDatosEmpresaResponse")>  _
        Function ValidarDatosEmpresa(id_cliente_ws As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ValidarDatosEmpresaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ValidarDatosEmpresaAsyncResponse")>  _
        Function ValidarDatosEmpresaAsync(id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/NotificationMail", ReplyAction:="http://tempuri.org/FentabexToolsService/NotificationMailResponse")>  _
        Function NotificationMail(pTipoDocumento As String, pCorreos As String, pIdDocumento As String, pXmlDocumento As String, pXmlHacienda As String, pConsecutivo As String, pFecha As String, pEstado As String, pClave As String, pEmisor As System.Data.DataTable, pNombreReceptor As String, pNombreReporte As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/NotificationMailAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/NotificationMailAsyncResponse")>  _
        Function NotificationMailAsync(pTipoDocumento As String, pCorreos As String, pIdDocumento As String, pXmlDocumento As String, pXmlHacienda As String, pConsecutivo As String, pFecha As String, pEstado As String, pClave As String, pEmisor As System.Data.DataTable, pNombreReceptor As String, pNombreReporte As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/NotificationMailProforma", ReplyAction:="http://tempuri.org/FentabexToolsService/NotificationMailProformaResponse")>  _
        Function NotificationMailProforma(pTipoDocumento As String, pCorreos As String, pIdDocumento As String, pConsecutivo As String, pFecha As String, pEmisor As System.Data.DataTable, pNombreReceptor As String, pNombreReporte As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/NotificationMailProformaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/NotificationMailProformaAsyncResponse")>  _
        Function NotificationMailProformaAsync(pTipoDocumento As String, pCorreos As String, pIdDocumento As String, pConsecutivo As String, pFecha As String, pEmisor As System.Data.DataTable, pNombreReceptor As String, pNombreReporte As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/NotificationMailSimplificado", ReplyAction:="http://tempuri.org/FentabexToolsService/NotificationMailSimplificadoResponse")>  _
        Function NotificationMailSimplificado(pTipoDocumento As String, pCorreos As String, pIdDocumento As String, pConsecutivo As String, pFecha As String, pEmisor As System.Data.DataTable, pNombreReceptor As String, pNombreReporte As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/NotificationMailSimplificadoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/NotificationMailSimplificadoAsyncResponse")>  _
        Function NotificationMailSimplificadoAsync(pTipoDocumento As String, pCorreos As String, pIdDocumento As String, pConsecutivo As String, pFecha As String, pEmisor As System.Data.DataTable, pNombreReceptor As String, pNombreReporte As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/XMLToBase64", ReplyAction:="http://tempuri.org/FentabexToolsService/XMLToBase64Response")>  _
        Function XMLToBase64(XML As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/XMLToBase64Async", ReplyAction:="http://tempuri.org/FentabexToolsService/XMLToBase64AsyncResponse")>  _
        Function XMLToBase64Async(XML As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerSubjectTipoDocumento", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerSubjectTipoDocumentoResponse")>  _
        Function ObtenerSubjectTipoDocumento(pTipoDocumento As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerSubjectTipoDocumentoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerSubjectTipoDocumentoAsyncResponse")>  _
        Function ObtenerSubjectTipoDocumentoAsync(pTipoDocumento As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerDescripcionTipoDocumento", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerDescripcionTipoDocumentoResponse")>  _
        Function ObtenerDescripcionTipoDocumento(pTipoDocumento As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerDescripcionTipoDocumentoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerDescripcionTipoDocumentoAsyncResponse")>  _
        Function ObtenerDescripcionTipoDocumentoAsync(pTipoDocumento As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerPrefijoTipoDocumento", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerPrefijoTipoDocumentoResponse")>  _
        Function ObtenerPrefijoTipoDocumento(pTipoDocumento As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ObtenerPrefijoTipoDocumentoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ObtenerPrefijoTipoDocumentoAsyncResponse")>  _
        Function ObtenerPrefijoTipoDocumentoAsync(pTipoDocumento As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GenerarReportePdf", ReplyAction:="http://tempuri.org/FentabexToolsService/GenerarReportePdfResponse")>  _
        Function GenerarReportePdf(pIdDocumento As String, pTipoDocumento As String, pConsecutivo As String, pClave As String, pFecha As String, pNombreReporte As String, pNombreArchivo As String, pCorreos As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As System.Net.Mail.Attachment
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/GenerarReportePdfAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/GenerarReportePdfAsyncResponse")>  _
        Function GenerarReportePdfAsync(pIdDocumento As String, pTipoDocumento As String, pConsecutivo As String, pClave As String, pFecha As String, pNombreReporte As String, pNombreArchivo As String, pCorreos As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Net.Mail.Attachment)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketRapido", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketRapidoResponse")>  _
        Sub PrintTicketRapido(pData As System.Data.DataSet, pPagaCon As Decimal, pVuelto As Decimal, pClave As String, NombreUsuario As String, pReimpresion As Boolean, pUsuarioRegimen As String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketRapido", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketRapidoResponse")>  _
        Function PrintTicketRapidoAsync(pData As System.Data.DataSet, pPagaCon As Decimal, pVuelto As Decimal, pClave As String, NombreUsuario As String, pReimpresion As Boolean, pUsuarioRegimen As String) As System.Threading.Tasks.Task
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionPendientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionPendientesResponse")>  _
        Function SelectDocumentosRecepcionPendientes(pClienteFentabex As Integer, pEstado As Char) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionPendientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionPendientesAsyncResponse")>  _
        Function SelectDocumentosRecepcionPendientesAsync(pClienteFentabex As Integer, pEstado As Char) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionPendientesFiltros", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionPendientesFiltrosResponse")>  _
        Function SelectDocumentosRecepcionPendientesFiltros(pClienteFentabex As Integer, pEstado As Char, Fecha_ini As String, Fecha_fin As String, documento As String, clave As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionPendientesFiltrosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionPendientesFiltrosAsyncResponse")>  _
        Function SelectDocumentosRecepcionPendientesFiltrosAsync(pClienteFentabex As Integer, pEstado As Char, Fecha_ini As String, Fecha_fin As String, documento As String, clave As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarEstadoDocumentoHaciendaRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarEstadoDocumentoHaciendaRecepcionResponse")>  _
        Function ConsultarEstadoDocumentoHaciendaRecepcion(pClave As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarEstadoDocumentoHaciendaRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarEstadoDocumentoHaciendaRecepcionAsyncResponse")>  _
        Function ConsultarEstadoDocumentoHaciendaRecepcionAsync(pClave As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaOrdenES", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaOrdenESResponse")>  _
        Function EliminarLineaOrdenES(id_cliente_ws As Integer, num_documento As Integer, codigo_producto As String, nom_localizacion As String, cant As Decimal, tipo_movimiento As String, Usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaOrdenESAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaOrdenESAsyncResponse")>  _
        Function EliminarLineaOrdenESAsync(id_cliente_ws As Integer, num_documento As Integer, codigo_producto As String, nom_localizacion As String, cant As Decimal, tipo_movimiento As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUSUARIOSActivosFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUSUARIOSActivosFiltroResponse")>  _
        Function SelectUSUARIOSActivosFiltro(id_cliente_ws As Integer, nom_localizacion As String, busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUSUARIOSActivosFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUSUARIOSActivosFiltroAsyncResponse")>  _
        Function SelectUSUARIOSActivosFiltroAsync(id_cliente_ws As Integer, nom_localizacion As String, busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosXubicacionOrdenesES", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosXubicacionOrdenesESResponse")>  _
        Function SelectProductosXubicacionOrdenesES(id_cliente_ws As Integer, busqueda As String, UsuarioUbicacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosXubicacionOrdenesESAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosXubicacionOrdenesESAsyncResponse")>  _
        Function SelectProductosXubicacionOrdenesESAsync(id_cliente_ws As Integer, busqueda As String, UsuarioUbicacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImprimirOrdenesES", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImprimirOrdenesESResponse")>  _
        Function ProcesoImprimirOrdenesES(id_cliente_ws As Integer, num_documento As Integer, TipoMovimiento As String, Usuario As String, ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImprimirOrdenesESAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImprimirOrdenesESAsyncResponse")>  _
        Function ProcesoImprimirOrdenesESAsync(id_cliente_ws As Integer, num_documento As Integer, TipoMovimiento As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocumentosWebJob", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocumentosWebJobResponse")>  _
        Function ProcesarDocumentosWebJob() As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocumentosWebJobAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocumentosWebJobAsyncResponse")>  _
        Function ProcesarDocumentosWebJobAsync() As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarEstadosDocumentosPendientesEspera", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarEstadosDocumentosPendientesEsperaResponse")>  _
        Function ProcesarEstadosDocumentosPendientesEspera(id_cliente_ws As Integer) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarEstadosDocumentosPendientesEsperaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarEstadosDocumentosPendientesEsperaAsyncResponse")>  _
        Function ProcesarEstadosDocumentosPendientesEsperaAsync(id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocumentosGSWebJob", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocumentosGSWebJobResponse")>  _
        Function ProcesarDocumentosGSWebJob() As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesarDocumentosGSWebJobAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesarDocumentosGSWebJobAsyncResponse")>  _
        Function ProcesarDocumentosGSWebJobAsync() As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarEstadosDocumentosGS", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarEstadosDocumentosGSResponse")>  _
        Function VerificarEstadosDocumentosGS(id_cliente_ws As Integer) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarEstadosDocumentosGSAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarEstadosDocumentosGSAsyncResponse")>  _
        Function VerificarEstadosDocumentosGSAsync(id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesConDGTPendientes", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesConDGTPendientesResponse")>  _
        Function SelectClientesConDGTPendientes() As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesConDGTPendientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesConDGTPendientesAsyncResponse")>  _
        Function SelectClientesConDGTPendientesAsync() As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPlanesFentabex", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPlanesFentabexResponse")>  _
        Function SelectPlanesFentabex() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPlanesFentabexAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPlanesFentabexAsyncResponse")>  _
        Function SelectPlanesFentabexAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPlanesFentabexFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPlanesFentabexFiltroResponse")>  _
        Function SelectPlanesFentabexFiltro(CodPlan As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPlanesFentabexFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPlanesFentabexFiltroAsyncResponse")>  _
        Function SelectPlanesFentabexFiltroAsync(CodPlan As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPlanClienteWS", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPlanClienteWSResponse")>  _
        Function SelectPlanClienteWS(id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectPlanClienteWSAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectPlanClienteWSAsyncResponse")>  _
        Function SelectPlanClienteWSAsync(id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizarPlanClienteWS", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizarPlanClienteWSResponse")>  _
        Function ActualizarPlanClienteWS(id_cliente_ws As Integer, codPlan As String, usuario As String, ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizarPlanClienteWSAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizarPlanClienteWSAsyncResponse")>  _
        Function ActualizarPlanClienteWSAsync(id_cliente_ws As Integer, codPlan As String, usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketRapidoWeb", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketRapidoWebResponse")>  _
        Function PrintTicketRapidoWeb(id_cliente_ws As Integer, vid_facturaPV As Integer, NombreUsuario As String, pPagaCon As Decimal, pVuelto As Decimal, pClave As String, pReimpresion As Boolean, pUsuarioRegimen As String, pPedidoExpress As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketRapidoWebAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketRapidoWebAsyncResponse")>  _
        Function PrintTicketRapidoWebAsync(id_cliente_ws As Integer, vid_facturaPV As Integer, NombreUsuario As String, pPagaCon As Decimal, pVuelto As Decimal, pClave As String, pReimpresion As Boolean, pUsuarioRegimen As String, pPedidoExpress As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketEnvioPedidoWeb", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketEnvioPedidoWebResponse")>  _
        Function PrintTicketEnvioPedidoWeb(id_cliente_ws As Integer, usuarioUbicacion As String, nombreUsuario As String, vid_facturaPV As Integer, id_mesa As Integer, pReimpresion As Boolean, pPedidoExpress As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketEnvioPedidoWebAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketEnvioPedidoWebAsyncResponse")>  _
        Function PrintTicketEnvioPedidoWebAsync(id_cliente_ws As Integer, usuarioUbicacion As String, nombreUsuario As String, vid_facturaPV As Integer, id_mesa As Integer, pReimpresion As Boolean, pPedidoExpress As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketEnvioPedidoWebEnCola", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketEnvioPedidoWebEnColaResponse")>  _
        Function PrintTicketEnvioPedidoWebEnCola(id_cliente_ws As Integer, usuarioUbicacion As String, nombreUsuario As String, vid_facturaPV As Integer, id_mesa As Integer, pReimpresion As Boolean, ZonaHoraria As String, pPedidoExpress As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketEnvioPedidoWebEnColaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketEnvioPedidoWebEnColaAsyncResponse")>  _
        Function PrintTicketEnvioPedidoWebEnColaAsync(id_cliente_ws As Integer, usuarioUbicacion As String, nombreUsuario As String, vid_facturaPV As Integer, id_mesa As Integer, pReimpresion As Boolean, ZonaHoraria As String, pPedidoExpress As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketEnvioFacturaWebEnCola", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketEnvioFacturaWebEnColaResponse")>  _
        Function PrintTicketEnvioFacturaWebEnCola(id_cliente_ws As Integer, usuarioUbicacion As String, nombreUsuario As String, vid_facturaPV As Integer, id_mesa As Integer, pUsuarioRegimen As String, pReimpresion As Boolean, ZonaHoraria As String, pPedidoExpress As String, usuario_impresora As String, claveHacienda As String, pPagaCon As Decimal, pVuelto As Decimal) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintTicketEnvioFacturaWebEnColaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintTicketEnvioFacturaWebEnColaAsyncResponse")>  _
        Function PrintTicketEnvioFacturaWebEnColaAsync(id_cliente_ws As Integer, usuarioUbicacion As String, nombreUsuario As String, vid_facturaPV As Integer, id_mesa As Integer, pUsuarioRegimen As String, pReimpresion As Boolean, ZonaHoraria As String, pPedidoExpress As String, usuario_impresora As String, claveHacienda As String, pPagaCon As Decimal, pVuelto As Decimal) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintProformaWeb", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintProformaWebResponse")>  _
        Function PrintProformaWeb(id_cliente_ws As Integer, nroDocumento As Integer, NombreUsuario As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/PrintProformaWebAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/PrintProformaWebAsyncResponse")>  _
        Function PrintProformaWebAsync(id_cliente_ws As Integer, nroDocumento As Integer, NombreUsuario As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposExoneraciones", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposExoneracionesResponse")>  _
        Function SelectTiposExoneraciones() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectTiposExoneracionesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectTiposExoneracionesAsyncResponse")>  _
        Function SelectTiposExoneracionesAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCondicionesImpuestoRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCondicionesImpuestoRecepcionResponse")>  _
        Function SelectCondicionesImpuestoRecepcion() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCondicionesImpuestoRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCondicionesImpuestoRecepcionAsyncResponse")>  _
        Function SelectCondicionesImpuestoRecepcionAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProrrataPreeliminarFiltros", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProrrataPreeliminarFiltrosResponse")>  _
        Function SelectProrrataPreeliminarFiltros(pClienteFentabex As Integer, Fecha_ini As String, Fecha_fin As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProrrataPreeliminarFiltrosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProrrataPreeliminarFiltrosAsyncResponse")>  _
        Function SelectProrrataPreeliminarFiltrosAsync(pClienteFentabex As Integer, Fecha_ini As String, Fecha_fin As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProrrataCompraFiltros", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProrrataCompraFiltrosResponse")>  _
        Function SelectProrrataCompraFiltros(pClienteFentabex As Integer, Fecha_ini As String, Fecha_fin As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProrrataCompraFiltrosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProrrataCompraFiltrosAsyncResponse")>  _
        Function SelectProrrataCompraFiltrosAsync(pClienteFentabex As Integer, Fecha_ini As String, Fecha_fin As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarConsultaTipoCambioBCCR", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarConsultaTipoCambioBCCRResponse")>  _
        Function VerificarConsultaTipoCambioBCCR() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarConsultaTipoCambioBCCRAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarConsultaTipoCambioBCCRAsyncResponse")>  _
        Function VerificarConsultaTipoCambioBCCRAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarTipoCambioBCCRAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarTipoCambioBCCRAsyncResponse")>  _
        Sub ConsultarTipoCambioBCCRAsync()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarTipoCambioBCCRAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarTipoCambioBCCRAsyncResponse")>  _
        Function ConsultarTipoCambioBCCRAsyncAsync() As System.Threading.Tasks.Task
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosEnviadosFiltros", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosEnviadosFiltrosResponse")>  _
        Function SelectDocumentosEnviadosFiltros(pClienteFentabex As System.Nullable(Of Integer), documento As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosEnviadosFiltrosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosEnviadosFiltrosAsyncResponse")>  _
        Function SelectDocumentosEnviadosFiltrosAsync(pClienteFentabex As System.Nullable(Of Integer), documento As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarParametrosSoporte", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarParametrosSoporteResponse")>  _
        Function ConsultarParametrosSoporte() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarParametrosSoporteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarParametrosSoporteAsyncResponse")>  _
        Function ConsultarParametrosSoporteAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEstadosCuentasClientesPV", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEstadosCuentasClientesPVResponse")>  _
        Function SelectEstadosCuentasClientesPV(id_cliente_ws As Integer, identificacion_cliente As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEstadosCuentasClientesPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEstadosCuentasClientesPVAsyncResponse")>  _
        Function SelectEstadosCuentasClientesPVAsync(id_cliente_ws As Integer, identificacion_cliente As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EnviarMailNotificacion", ReplyAction:="http://tempuri.org/FentabexToolsService/EnviarMailNotificacionResponse")>  _
        Function EnviarMailNotificacion(pCorreos As String, id_cliente_ws As Integer, pFecha As String, pNombreReceptor As String, pSubject As String, pMensaje As String, pCopiaCorreo As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EnviarMailNotificacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EnviarMailNotificacionAsyncResponse")>  _
        Function EnviarMailNotificacionAsync(pCorreos As String, id_cliente_ws As Integer, pFecha As String, pNombreReceptor As String, pSubject As String, pMensaje As String, pCopiaCorreo As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EnviarEstadoCuentaCliente", ReplyAction:="http://tempuri.org/FentabexToolsService/EnviarEstadoCuentaClienteResponse")>  _
        Function EnviarEstadoCuentaCliente(pCorreos As String, id_cliente_ws As Integer, pFecha As String, pNombreReceptor As String, pSubject As String, numidentificacion As String, pObservaciones As String, pCopiaCorreo As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EnviarEstadoCuentaClienteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EnviarEstadoCuentaClienteAsyncResponse")>  _
        Function EnviarEstadoCuentaClienteAsync(pCorreos As String, id_cliente_ws As Integer, pFecha As String, pNombreReceptor As String, pSubject As String, numidentificacion As String, pObservaciones As String, pCopiaCorreo As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarDatosPadronHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarDatosPadronHaciendaResponse")>  _
        Function ConsultarDatosPadronHacienda(identificacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarDatosPadronHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarDatosPadronHaciendaAsyncResponse")>  _
        Function ConsultarDatosPadronHaciendaAsync(identificacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarRegimenEnHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarRegimenEnHaciendaResponse")>  _
        Function ConsultarRegimenEnHacienda(identificacion As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarRegimenEnHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarRegimenEnHaciendaAsyncResponse")>  _
        Function ConsultarRegimenEnHaciendaAsync(identificacion As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarImagenesCarrusel", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarImagenesCarruselResponse")>  _
        Function ConsultarImagenesCarrusel() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ConsultarImagenesCarruselAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ConsultarImagenesCarruselAsyncResponse")>  _
        Function ConsultarImagenesCarruselAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUsuario", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUsuarioResponse")>  _
        Function SelectUsuario(id_cliente_ws As Integer, usuario As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectUsuarioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectUsuarioAsyncResponse")>  _
        Function SelectUsuarioAsync(id_cliente_ws As Integer, usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ResetearPasswordUsuario", ReplyAction:="http://tempuri.org/FentabexToolsService/ResetearPasswordUsuarioResponse")>  _
        Function ResetearPasswordUsuario(id_cliente_ws As Integer, usuario As String, linkReset As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ResetearPasswordUsuarioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ResetearPasswordUsuarioAsyncResponse")>  _
        Function ResetearPasswordUsuarioAsync(id_cliente_ws As Integer, usuario As String, linkReset As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDocumentoRecepcionAutomatica", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDocumentoRecepcionAutomaticaResponse")>  _
        Function ProcesoDocumentoRecepcionAutomatica(id_cliente_ws As Integer, nro_documento As Integer, sucursal As String, nro_terminal As String, nom_localizacion As String, tipo_documento As ValraVo.WSwolkPV.TipoDocumentoElectronico, tipo_mensaje As String, mensaje As String, usuario_sucursal As String, usuario_terminal As String, usuario As String, fecha_emision As String, es_gasto As Boolean, condicion_impuesto As String, porcentaje_IVA As Decimal) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDocumentoRecepcionAutomaticaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDocumentoRecepcionAutomaticaAsyncResponse")>  _
        Function ProcesoDocumentoRecepcionAutomaticaAsync(id_cliente_ws As Integer, nro_documento As Integer, sucursal As String, nro_terminal As String, nom_localizacion As String, tipo_documento As ValraVo.WSwolkPV.TipoDocumentoElectronico, tipo_mensaje As String, mensaje As String, usuario_sucursal As String, usuario_terminal As String, usuario As String, fecha_emision As String, es_gasto As Boolean, condicion_impuesto As String, porcentaje_IVA As Decimal) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizaConsecutivoDocumento", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizaConsecutivoDocumentoResponse")>  _
        Function ActualizaConsecutivoDocumento(pIdClienteWs As Integer, pTipoDocumento As String, pSucursal As String, pTerminal As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizaConsecutivoDocumentoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizaConsecutivoDocumentoAsyncResponse")>  _
        Function ActualizaConsecutivoDocumentoAsync(pIdClienteWs As Integer, pTipoDocumento As String, pSucursal As String, pTerminal As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RegistrarRespuestaHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/RegistrarRespuestaHaciendaResponse")>  _
        Function RegistrarRespuestaHacienda(pClienteFentabex As Integer, pIdDocumento As Integer, pStatusCode As Integer, pLocation As String, pXErrorCause As String, pError As Boolean, pCodigoUsuario As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RegistrarRespuestaHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/RegistrarRespuestaHaciendaAsyncResponse")>  _
        Function RegistrarRespuestaHaciendaAsync(pClienteFentabex As Integer, pIdDocumento As Integer, pStatusCode As Integer, pLocation As String, pXErrorCause As String, pError As Boolean, pCodigoUsuario As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RegistrarResquestConsultaRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/RegistrarResquestConsultaRecepcionResponse")>  _
        Function RegistrarResquestConsultaRecepcion(pClienteFentabex As Integer, pIdDocumento As Integer, pClave As String, pCodigoUsuario As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RegistrarResquestConsultaRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/RegistrarResquestConsultaRecepcionAsyncResponse")>  _
        Function RegistrarResquestConsultaRecepcionAsync(ByVal pClienteFentabex As Integer, ByVal pIdDocumento As Integer, ByVal pClave As String, ByVal pCodigoUsuario As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RegistrarResponseConsultaRecepcion", ReplyAction:="http://tempuri.org/FentabexToolsService/RegistrarResponseConsultaRecepcionResponse")>  _
        Function RegistrarResponseConsultaRecepcion(ByVal pClienteFentabex As Integer, ByVal pIdDocumento As Integer, ByVal pClave As String, ByVal pFecha As String, ByVal pEstado As Char, ByVal pRespuesta As String, ByVal pStatusCode As Integer, ByVal pXCauseError As String, ByVal pCodigoUsuario As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RegistrarResponseConsultaRecepcionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/RegistrarResponseConsultaRecepcionAsyncResponse")>  _
        Function RegistrarResponseConsultaRecepcionAsync(ByVal pClienteFentabex As Integer, ByVal pIdDocumento As Integer, ByVal pClave As String, ByVal pFecha As String, ByVal pEstado As Char, ByVal pRespuesta As String, ByVal pStatusCode As Integer, ByVal pXCauseError As String, ByVal pCodigoUsuario As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosEnviadosHacienda", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosEnviadosHaciendaResponse")>  _
        Function SelectDocumentosEnviadosHacienda(ByVal pClienteFentabex As Integer, ByVal pEstado As Char) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosEnviadosHaciendaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosEnviadosHaciendaAsyncResponse")>  _
        Function SelectDocumentosEnviadosHaciendaAsync(ByVal pClienteFentabex As Integer, ByVal pEstado As Char) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizaCorreoDocumento", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizaCorreoDocumentoResponse")>  _
        Function ActualizaCorreoDocumento(ByVal pIdClienteFentabex As Integer, ByVal pDocumento As Integer, ByVal pCorreos As String, ByVal pTipoDocumento As String, ByVal pUsuario As String, ByVal pZonaHoraria As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ActualizaCorreoDocumentoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ActualizaCorreoDocumentoAsyncResponse")>  _
        Function ActualizaCorreoDocumentoAsync(ByVal pIdClienteFentabex As Integer, ByVal pDocumento As Integer, ByVal pCorreos As String, ByVal pTipoDocumento As String, ByVal pUsuario As String, ByVal pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCorreosDocumento", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCorreosDocumentoResponse")>  _
        Function SelectCorreosDocumento(ByVal pClienteFentabex As Integer, ByVal pIdDocumento As Integer, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pLocalizacion As String) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCorreosDocumentoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCorreosDocumentoAsyncResponse")>  _
        Function SelectCorreosDocumentoAsync(ByVal pClienteFentabex As Integer, ByVal pIdDocumento As Integer, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pLocalizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosEnviadosHaciendaFiltros", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosEnviadosHaciendaFiltrosResponse")>  _
        Function SelectDocumentosEnviadosHaciendaFiltros(ByVal pClienteFentabex As Integer, ByVal pEstado As Char, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal documento As String, ByVal clave As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosEnviadosHaciendaFiltrosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosEnviadosHaciendaFiltrosAsyncResponse")>  _
        Function SelectDocumentosEnviadosHaciendaFiltrosAsync(ByVal pClienteFentabex As Integer, ByVal pEstado As Char, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal documento As String, ByVal clave As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionados", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionadosResponse")>  _
        Function SelectDocumentosRecepcionados(ByVal pClienteFentabex As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionadosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionadosAsyncResponse")>  _
        Function SelectDocumentosRecepcionadosAsync(ByVal pClienteFentabex As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionadosFiltros", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionadosFiltrosResponse")>  _
        Function SelectDocumentosRecepcionadosFiltros(ByVal pClienteFentabex As Integer, ByVal pEstado As Char, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal emisor As String) As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionadosFiltrosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectDocumentosRecepcionadosFiltrosAsyncResponse")>  _
        Function SelectDocumentosRecepcionadosFiltrosAsync(ByVal pClienteFentabex As Integer, ByVal pEstado As Char, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal emisor As String) As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectConsultaPrecios", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectConsultaPreciosResponse")>  _
        Function SelectConsultaPrecios(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectConsultaPreciosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectConsultaPreciosAsyncResponse")>  _
        Function SelectConsultaPreciosAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesACTIVOS", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesACTIVOSResponse")>  _
        Function SelectClientesdeClientesACTIVOS(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesACTIVOSAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesACTIVOSAsyncResponse")>  _
        Function SelectClientesdeClientesACTIVOSAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesActivosFiltro", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesActivosFiltroResponse")>  _
        Function SelectClientesdeClientesActivosFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesActivosFiltroAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectClientesdeClientesActivosFiltroAsyncResponse")>  _
        Function SelectClientesdeClientesActivosFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNCParciales", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNCParcialesResponse")>  _
        Function ProcesoNCParciales(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNCParcialesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNCParcialesAsyncResponse")>  _
        Function ProcesoNCParcialesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNCParcialesProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNCParcialesProveedoresResponse")>  _
        Function ProcesoNCParcialesProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoNCParcialesProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoNCParcialesProveedoresAsyncResponse")>  _
        Function ProcesoNCParcialesProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCTotales", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCTotalesResponse")>  _
        Function SelectNCTotales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCTotalesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCTotalesAsyncResponse")>  _
        Function SelectNCTotalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCTotalesProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCTotalesProveedoresResponse")>  _
        Function SelectNCTotalesProveedores(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectNCTotalesProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectNCTotalesProveedoresAsyncResponse")>  _
        Function SelectNCTotalesProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNCProveedores", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNCProveedoresResponse")>  _
        Function ProcesoDetalleNCProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNCProveedoresAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNCProveedoresAsyncResponse")>  _
        Function ProcesoDetalleNCProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNCClientes", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNCClientesResponse")>  _
        Function ProcesoDetalleNCClientes(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNCClientesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleNCClientesAsyncResponse")>  _
        Function ProcesoDetalleNCClientesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaNCProveedor", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaNCProveedorResponse")>  _
        Function EliminarLineaNCProveedor(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaNCProveedorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaNCProveedorAsyncResponse")>  _
        Function EliminarLineaNCProveedorAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosNCProveedoresUbicaGrid", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosNCProveedoresUbicaGridResponse")>  _
        Function SelectProductosNCProveedoresUbicaGrid(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosNCProveedoresUbicaGridAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosNCProveedoresUbicaGridAsyncResponse")>  _
        Function SelectProductosNCProveedoresUbicaGridAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosNCCLIENTESUbicaGrid", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosNCCLIENTESUbicaGridResponse")>  _
        Function SelectProductosNCCLIENTESUbicaGrid(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProductosNCCLIENTESUbicaGridAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProductosNCCLIENTESUbicaGridAsyncResponse")>  _
        Function SelectProductosNCCLIENTESUbicaGridAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaNCCliente", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaNCClienteResponse")>  _
        Function EliminarLineaNCCliente(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaNCClienteAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaNCClienteAsyncResponse")>  _
        Function EliminarLineaNCClienteAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarNCCLIENTESTemporal", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarNCCLIENTESTemporalResponse")>  _
        Function EliminarNCCLIENTESTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarNCCLIENTESTemporalAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarNCCLIENTESTemporalAsyncResponse")>  _
        Function EliminarNCCLIENTESTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarNCPROVEEDORESTemporal", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarNCPROVEEDORESTemporalResponse")>  _
        Function EliminarNCPROVEEDORESTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarNCPROVEEDORESTemporalAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarNCPROVEEDORESTemporalAsyncResponse")>  _
        Function EliminarNCPROVEEDORESTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImprimirTicketCierreGeneral", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImprimirTicketCierreGeneralResponse")>  _
        Function ProcesoImprimirTicketCierreGeneral(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoImprimirTicketCierreGeneralAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoImprimirTicketCierreGeneralAsyncResponse")>  _
        Function ProcesoImprimirTicketCierreGeneralAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/Selectconsecutivosempresatodos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectconsecutivosempresatodosResponse")>  _
        Function Selectconsecutivosempresatodos(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectconsecutivosempresatodosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectconsecutivosempresatodosAsyncResponse")>  _
        Function SelectconsecutivosempresatodosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/Selectproductosconfigurados", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectproductosconfiguradosResponse")>  _
        Function Selectproductosconfigurados(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectproductosconfiguradosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectproductosconfiguradosAsyncResponse")>  _
        Function SelectproductosconfiguradosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectproductosconfiLocalizacion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectproductosconfiLocalizacionResponse")>  _
        Function SelectproductosconfiLocalizacion(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectproductosconfiLocalizacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectproductosconfiLocalizacionAsyncResponse")>  _
        Function SelectproductosconfiLocalizacionAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCategoriasConfigLocalizacion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCategoriasConfigLocalizacionResponse")>  _
        Function SelectCategoriasConfigLocalizacion(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectCategoriasConfigLocalizacionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectCategoriasConfigLocalizacionAsyncResponse")>  _
        Function SelectCategoriasConfigLocalizacionAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoProductosConfiPantaTactil", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoProductosConfiPantaTactilResponse")>  _
        Function ProcesoProductosConfiPantaTactil(ByVal id_cliente_ws As Integer, ByVal id_linea As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal descripcion_producto As String, ByVal color As String, ByVal Valor As String, ByVal nombre_tipo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoProductosConfiPantaTactilAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoProductosConfiPantaTactilAsyncResponse")>  _
        Function ProcesoProductosConfiPantaTactilAsync(ByVal id_cliente_ws As Integer, ByVal id_linea As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal descripcion_producto As String, ByVal color As String, ByVal Valor As String, ByVal nombre_tipo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaConfiProd", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaConfiProdResponse")>  _
        Function EliminarLineaConfiProd(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarLineaConfiProdAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarLineaConfiProdAsyncResponse")>  _
        Function EliminarLineaConfiProdAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProduServicioImp", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProduServicioImpResponse")>  _
        Function SelectProduServicioImp(ByVal id_cliente_ws As Integer, ByVal txtcodprod As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectProduServicioImpAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectProduServicioImpAsyncResponse")>  _
        Function SelectProduServicioImpAsync(ByVal id_cliente_ws As Integer, ByVal txtcodprod As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoMoviProductos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoMoviProductosResponse")>  _
        Function SelecthistoricoMoviProductos(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal nom_localizacion As String, ByVal Proveedor As String, ByVal Categoria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoMoviProductosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoMoviProductosAsyncResponse")>  _
        Function SelecthistoricoMoviProductosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal nom_localizacion As String, ByVal Proveedor As String, ByVal Categoria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoMoviProductosCompuestos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoMoviProductosCompuestosResponse")>  _
        Function SelecthistoricoMoviProductosCompuestos(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal nom_localizacion As String, ByVal Proveedor As String, ByVal Categoria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoMoviProductosCompuestosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoMoviProductosCompuestosAsyncResponse")>  _
        Function SelecthistoricoMoviProductosCompuestosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal nom_localizacion As String, ByVal Proveedor As String, ByVal Categoria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoImpServicio", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoImpServicioResponse")>  _
        Function SelecthistoricoImpServicio(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal usuario As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoImpServicioAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoImpServicioAsyncResponse")>  _
        Function SelecthistoricoImpServicioAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal usuario As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoImpServicioRelacionVentaVendedor", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoImpServicioRelacionVentaVendedorResponse")>  _
        Function SelecthistoricoImpServicioRelacionVentaVendedor(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal usuario As String, ByVal nom_localizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecthistoricoImpServicioRelacionVentaVendedorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecthistoricoImpServicioRelacionVentaVendedorAsyncResponse")>  _
        Function SelecthistoricoImpServicioRelacionVentaVendedorAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal usuario As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecttraerDatosVerProforma", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecttraerDatosVerProformaResponse")>  _
        Function SelecttraerDatosVerProforma(ByVal id_cliente_ws As Integer, ByVal vConsultaProformaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelecttraerDatosVerProformaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelecttraerDatosVerProformaAsyncResponse")>  _
        Function SelecttraerDatosVerProformaAsync(ByVal id_cliente_ws As Integer, ByVal vConsultaProformaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoProformasPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoProformasPVResponse")>  _
        Function ProcesoProformasPV(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal consecutivoMH As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal codigo_actividad As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoProformasPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoProformasPVAsyncResponse")>  _
        Function ProcesoProformasPVAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal consecutivoMH As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal codigo_actividad As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarProformaTemporalPV", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarProformaTemporalPVResponse")>  _
        Function EliminarProformaTemporalPV(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarProformaTemporalPVAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarProformaTemporalPVAsyncResponse")>  _
        Function EliminarProformaTemporalPVAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoDetalleProformasPV", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoDetalleProformasPVResponse")>  _
        Function ProcesoDetalleProformasPV(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarProductosCatalogo", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarProductosCatalogoResponse")>  _
        Function EliminarProductosCatalogo(ByVal idCatalogo As String, ByVal tokenAcceso As String, ByVal Productos As System.Data.DataTable) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarProductosCatalogoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarProductosCatalogoAsyncResponse")>  _
        Function EliminarProductosCatalogoAsync(ByVal idCatalogo As String, ByVal tokenAcceso As String, ByVal Productos As System.Data.DataTable) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/AgregarProductosCatalogo", ReplyAction:="http://tempuri.org/FentabexToolsService/AgregarProductosCatalogoResponse")>  _
        Function AgregarProductosCatalogo(ByVal idCatalogo As String, ByVal tokenAcceso As String, ByVal Productos As System.Data.DataTable, ByVal url As String, ByVal monedatienda As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/AgregarProductosCatalogoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/AgregarProductosCatalogoAsyncResponse")>  _
        Function AgregarProductosCatalogoAsync(ByVal idCatalogo As String, ByVal tokenAcceso As String, ByVal Productos As System.Data.DataTable, ByVal url As String, ByVal monedatienda As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TestPromericaApi", ReplyAction:="http://tempuri.org/FentabexToolsService/TestPromericaApiResponse")>  _
        Function TestPromericaApi() As System.Collections.Generic.Dictionary(Of String, String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/TestPromericaApiAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/TestPromericaApiAsyncResponse")>  _
        Function TestPromericaApiAsync() As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/CyberSourceCrearOrdenCompleta", ReplyAction:="http://tempuri.org/FentabexToolsService/CyberSourceCrearOrdenCompletaResponse")>  _
        Function CyberSourceCrearOrdenCompleta(ByVal merchantReferenceCode As String, ByVal billToFirstName As String, ByVal billToLastName As String, ByVal billToStreet1 As String, ByVal billToCity As String, ByVal billToState As String, ByVal billToPostalCode As String, ByVal billToCountry As String, ByVal billToEmail As String, ByVal billToIpAddress As String, ByVal cardAccountNumber As String, ByVal cardExpirationMonth As String, ByVal cardExpirationYear As String, ByVal listaProductosItemsToBill As System.Data.DataTable, ByVal currency As String, ByVal deviceFingerPrint As String, ByVal informacionAdicional As System.Collections.Generic.Dictionary(Of String, String)) As System.Collections.Generic.Dictionary(Of String, String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/CyberSourceCrearOrdenCompletaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/CyberSourceCrearOrdenCompletaAsyncResponse")>  _
        Function CyberSourceCrearOrdenCompletaAsync(ByVal merchantReferenceCode As String, ByVal billToFirstName As String, ByVal billToLastName As String, ByVal billToStreet1 As String, ByVal billToCity As String, ByVal billToState As String, ByVal billToPostalCode As String, ByVal billToCountry As String, ByVal billToEmail As String, ByVal billToIpAddress As String, ByVal cardAccountNumber As String, ByVal cardExpirationMonth As String, ByVal cardExpirationYear As String, ByVal listaProductosItemsToBill As System.Data.DataTable, ByVal currency As String, ByVal deviceFingerPrint As String, ByVal informacionAdicional As System.Collections.Generic.Dictionary(Of String, String)) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String))
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosConfi", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosConfiResponse")>  _
        Function ProcesoEventosConfi(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal nombre As String, ByVal descripcion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal fecha_publicacion As String, ByVal tiempo_comer_min As Integer, ByVal is_todoeldia As String, ByVal is_con_repeticiones As String, ByVal url_imagen_evento As String, ByVal cod_localiza_evento As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosConfiAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosConfiAsyncResponse")>  _
        Function ProcesoEventosConfiAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal nombre As String, ByVal descripcion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal fecha_publicacion As String, ByVal tiempo_comer_min As Integer, ByVal is_todoeldia As String, ByVal is_con_repeticiones As String, ByVal url_imagen_evento As String, ByVal cod_localiza_evento As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosConfi", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosConfiResponse")>  _
        Function SelectEventosConfi(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal nombre As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosConfiAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosConfiAsyncResponse")>  _
        Function SelectEventosConfiAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal nombre As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosConfidetalle", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosConfidetalleResponse")>  _
        Function ProcesoEventosConfidetalle(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal url_imagen_detalle As String, ByVal cantidad_maximo As Decimal, ByVal cantidad_minima As Decimal, ByVal precio_sin_iva As Decimal, ByVal precio_promo_previo As Decimal, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal is_numerada As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosConfidetalleAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosConfidetalleAsyncResponse")>  _
        Function ProcesoEventosConfidetalleAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal url_imagen_detalle As String, ByVal cantidad_maximo As Decimal, ByVal cantidad_minima As Decimal, ByVal precio_sin_iva As Decimal, ByVal precio_promo_previo As Decimal, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal is_numerada As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosConfidetalle", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosConfidetalleResponse")>  _
        Function SelectEventosConfidetalle(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosConfidetalleAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosConfidetalleAsyncResponse")>  _
        Function SelectEventosConfidetalleAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosLocalidades", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosLocalidadesResponse")>  _
        Function ProcesoEventosLocalidades(ByVal id_cliente_ws As Integer, ByVal id_localidad_Evento As Integer, ByVal cod_localiza_evento As String, ByVal nombre_lugar As String, ByVal detalle_lugar As String, ByVal url_web_lugar As String, ByVal url_imagen_lugar As String, ByVal url_ruta_waze As String, ByVal url_ruta_maps As String, ByVal correo_lugar As String, ByVal telefono_lugar As String, ByVal persona_referencia As String, ByVal horario_regular As String, ByVal latitud_localidad_Evento As String, ByVal logitud_localidad_Evento As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosLocalidadesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosLocalidadesAsyncResponse")>  _
        Function ProcesoEventosLocalidadesAsync(ByVal id_cliente_ws As Integer, ByVal id_localidad_Evento As Integer, ByVal cod_localiza_evento As String, ByVal nombre_lugar As String, ByVal detalle_lugar As String, ByVal url_web_lugar As String, ByVal url_imagen_lugar As String, ByVal url_ruta_waze As String, ByVal url_ruta_maps As String, ByVal correo_lugar As String, ByVal telefono_lugar As String, ByVal persona_referencia As String, ByVal horario_regular As String, ByVal latitud_localidad_Evento As String, ByVal logitud_localidad_Evento As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidades", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesResponse")>  _
        Function SelectEventosLocalidades(ByVal id_cliente_ws As Integer, ByVal id_localidad_Evento As Integer, ByVal cod_localiza_evento As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesAsyncResponse")>  _
        Function SelectEventosLocalidadesAsync(ByVal id_cliente_ws As Integer, ByVal id_localidad_Evento As Integer, ByVal cod_localiza_evento As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesactivas", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesactivasResponse")>  _
        Function SelectEventosLocalidadesactivas(ByVal id_cliente_ws As Integer, ByVal id_localidad_Evento As Integer, ByVal cod_localiza_evento As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesactivasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesactivasAsyncResponse")>  _
        Function SelectEventosLocalidadesactivasAsync(ByVal id_cliente_ws As Integer, ByVal id_localidad_Evento As Integer, ByVal cod_localiza_evento As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosLocalidadesconfiguracion", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosLocalidadesconfiguracionResponse")>  _
        Function ProcesoEventosLocalidadesconfiguracion(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal codigo_producto As String, ByVal cod_localiza_evento As String, ByVal atributo As String, ByVal valor As String, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosLocalidadesconfiguracionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosLocalidadesconfiguracionAsyncResponse")>  _
        Function ProcesoEventosLocalidadesconfiguracionAsync(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal codigo_producto As String, ByVal cod_localiza_evento As String, ByVal atributo As String, ByVal valor As String, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesconfiguracion", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesconfiguracionResponse")>  _
        Function SelectEventosLocalidadesconfiguracion(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal cod_localiza_evento As String, ByVal atributo As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesconfiguracionAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesconfiguracionAsyncResponse")>  _
        Function SelectEventosLocalidadesconfiguracionAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal cod_localiza_evento As String, ByVal atributo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosLocalidadesconfiguracionProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosLocalidadesconfiguracionProductoResponse")>  _
        Function ProcesoEventosLocalidadesconfiguracionProducto(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal cod_localiza_evento As String, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal url_imagen_detalle As String, ByVal cantidad_maximo As Decimal, ByVal cantidad_minima As Decimal, ByVal precio_sin_iva As Decimal, ByVal precio_promo_previo As Decimal, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal is_numerada As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosLocalidadesconfiguracionProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosLocalidadesconfiguracionProductoAsyncResponse")>  _
        Function ProcesoEventosLocalidadesconfiguracionProductoAsync(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal cod_localiza_evento As String, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal url_imagen_detalle As String, ByVal cantidad_maximo As Decimal, ByVal cantidad_minima As Decimal, ByVal precio_sin_iva As Decimal, ByVal precio_promo_previo As Decimal, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal is_numerada As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesconfiguracionProducto", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesconfiguracionProductoResponse")>  _
        Function SelectEventosLocalidadesconfiguracionProducto(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal cod_localiza_evento As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesconfiguracionProductoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosLocalidadesconfiguracionProductoAsyncResponse")>  _
        Function SelectEventosLocalidadesconfiguracionProductoAsync(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal cod_localiza_evento As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosEntradasPersonas", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosEntradasPersonasResponse")>  _
        Function ProcesoEventosEntradasPersonas(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal id_facturaPV As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal identificacion_cliente_compra As String, ByVal identificacion_cliente_acceso As String, ByVal nombre_cliente_acceso As String, ByVal apellido1_cliente_acceso As String, ByVal apellido2_cliente_acceso As String, ByVal correos_cliente_acceso As String, ByVal telefono_cliente_acceso As String, ByVal url_imagen_persona As String, ByVal fila_asignada As Integer, ByVal asiento_asignada As Integer, ByVal codigo_entrada As String, ByVal Random_ As String, ByVal fecha_activacion As String, ByVal fecha_salida As String, ByVal entrada_activa As String, ByVal entrada_valida_asiento_cliente As String, ByVal is_numerada As String, ByVal is_notificada As String, ByVal is_socio As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosEntradasPersonasAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosEntradasPersonasAsyncResponse")>  _
        Function ProcesoEventosEntradasPersonasAsync(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal id_facturaPV As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal identificacion_cliente_compra As String, ByVal identificacion_cliente_acceso As String, ByVal nombre_cliente_acceso As String, ByVal apellido1_cliente_acceso As String, ByVal apellido2_cliente_acceso As String, ByVal correos_cliente_acceso As String, ByVal telefono_cliente_acceso As String, ByVal url_imagen_persona As String, ByVal fila_asignada As Integer, ByVal asiento_asignada As Integer, ByVal codigo_entrada As String, ByVal Random_ As String, ByVal fecha_activacion As String, ByVal fecha_salida As String, ByVal entrada_activa As String, ByVal entrada_valida_asiento_cliente As String, ByVal is_numerada As String, ByVal is_notificada As String, ByVal is_socio As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosTablaconfigParametroValor", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosTablaconfigParametroValorResponse")>  _
        Function ProcesoEventosTablaconfigParametroValor(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal codigo_producto As String, ByVal id_evento As Integer, ByVal atributo As String, ByVal valor As String, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosTablaconfigParametroValorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosTablaconfigParametroValorAsyncResponse")>  _
        Function ProcesoEventosTablaconfigParametroValorAsync(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal codigo_producto As String, ByVal id_evento As Integer, ByVal atributo As String, ByVal valor As String, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosEntradaValidador", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosEntradaValidadorResponse")>  _
        Function ProcesoEventosEntradaValidador(ByVal id_cliente_ws As Integer, ByVal codigo_entrada As String, ByVal tipo_consulta As String, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal codigo_producto As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosEntradaValidadorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosEntradaValidadorAsyncResponse")>  _
        Function ProcesoEventosEntradaValidadorAsync(ByVal id_cliente_ws As Integer, ByVal codigo_entrada As String, ByVal tipo_consulta As String, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosTablaconfigParametroValor", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosTablaconfigParametroValorResponse")>  _
        Function SelectEventosTablaconfigParametroValor(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal id_evento As Integer, ByVal atributo As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosTablaconfigParametroValorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosTablaconfigParametroValorAsyncResponse")>  _
        Function SelectEventosTablaconfigParametroValorAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal id_evento As Integer, ByVal atributo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosRepeticiones", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosRepeticionesResponse")>  _
        Function SelectEventosRepeticiones() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosRepeticionesAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosRepeticionesAsyncResponse")>  _
        Function SelectEventosRepeticionesAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosConfiguradosActivos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosConfiguradosActivosResponse")>  _
        Function SelectEventosConfiguradosActivos(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosConfiguradosActivosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosConfiguradosActivosAsyncResponse")>  _
        Function SelectEventosConfiguradosActivosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosEntradasConfiguradosActivos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosEntradasConfiguradosActivosResponse")>  _
        Function SelectEventosEntradasConfiguradosActivos(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosEntradasConfiguradosActivosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosEntradasConfiguradosActivosAsyncResponse")>  _
        Function SelectEventosEntradasConfiguradosActivosAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosAsientosXFilasActivos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosAsientosXFilasActivosResponse")>  _
        Function SelectEventosAsientosXFilasActivos(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosAsientosXFilasActivosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosAsientosXFilasActivosAsyncResponse")>  _
        Function SelectEventosAsientosXFilasActivosAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMatrizAsientosZona", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMatrizAsientosZonaResponse")>  _
        Function SelectMatrizAsientosZona(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectMatrizAsientosZonaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectMatrizAsientosZonaAsyncResponse")>  _
        Function SelectMatrizAsientosZonaAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEntradasEventosxCedulacomprador", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEntradasEventosxCedulacompradorResponse")>  _
        Function SelectEntradasEventosxCedulacomprador(ByVal id_cliente_ws As Integer, ByVal identificacion_cliente_compra As String, ByVal id_facturaPV As Integer, ByVal codigo_entrada As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEntradasEventosxCedulacompradorAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEntradasEventosxCedulacompradorAsyncResponse")>  _
        Function SelectEntradasEventosxCedulacompradorAsync(ByVal id_cliente_ws As Integer, ByVal identificacion_cliente_compra As String, ByVal id_facturaPV As Integer, ByVal codigo_entrada As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarAsientoPersonaAcceso", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarAsientoPersonaAccesoResponse")>  _
        Function EliminarAsientoPersonaAcceso(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String, ByVal identificacion_cliente_compra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarAsientoPersonaAccesoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarAsientoPersonaAccesoAsyncResponse")>  _
        Function EliminarAsientoPersonaAccesoAsync(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String, ByVal identificacion_cliente_compra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarReservaPersonaAcceso", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarReservaPersonaAccesoResponse")>  _
        Function EliminarReservaPersonaAcceso(ByVal id_cliente_ws As Integer, ByVal identificacion_cliente_compra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/EliminarReservaPersonaAccesoAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/EliminarReservaPersonaAccesoAsyncResponse")>  _
        Function EliminarReservaPersonaAccesoAsync(ByVal id_cliente_ws As Integer, ByVal identificacion_cliente_compra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventoActualizaTiempoReservaSC", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventoActualizaTiempoReservaSCResponse")>  _
        Function ProcesoEventoActualizaTiempoReservaSC(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal identificacion_cliente_compra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventoActualizaTiempoReservaSCAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventoActualizaTiempoReservaSCAsyncResponse")>  _
        Function ProcesoEventoActualizaTiempoReservaSCAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal identificacion_cliente_compra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosDatosXBoleteria", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosDatosXBoleteriaResponse")>  _
        Function SelectEventosDatosXBoleteria(ByVal nombre_boleteria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosDatosXBoleteriaAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosDatosXBoleteriaAsyncResponse")>  _
        Function SelectEventosDatosXBoleteriaAsync(ByVal nombre_boleteria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosContratoFentabex", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosContratoFentabexResponse")>  _
        Function ProcesoEventosContratoFentabex(ByVal id_cliente_ws As Integer, ByVal nombre_boleteria As String, ByVal nom_localizacion As String, ByVal descripcion As String, ByVal gancia_fija_X_venta As Decimal, ByVal gancia_percentual_X_venta As Decimal, ByVal percentual_aumento_anual_X_venta As Decimal, ByVal id_moneda As String, ByVal correos_notificacciones_importantes As String, ByVal url_logo As String, ByVal url_imagen_background As String, ByVal color_primario As String, ByVal color_secundario As String, ByVal url_facebook_cliente As String, ByVal url_Instagram_cliente As String, ByVal url_linkedin_cliente As String, ByVal url_youtube_cliente As String, ByVal url_whatsapp_cliente As String, ByVal url_condiciones_generales_cliente As String, ByVal act_efectivo As String, ByVal act_transferencia As String, ByVal act_tarjeta As String, ByVal tiempo_elimado_ordenes_en_horas As Integer, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoEventosContratoFentabexAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoEventosContratoFentabexAsyncResponse")>  _
        Function ProcesoEventosContratoFentabexAsync(ByVal id_cliente_ws As Integer, ByVal nombre_boleteria As String, ByVal nom_localizacion As String, ByVal descripcion As String, ByVal gancia_fija_X_venta As Decimal, ByVal gancia_percentual_X_venta As Decimal, ByVal percentual_aumento_anual_X_venta As Decimal, ByVal id_moneda As String, ByVal correos_notificacciones_importantes As String, ByVal url_logo As String, ByVal url_imagen_background As String, ByVal color_primario As String, ByVal color_secundario As String, ByVal url_facebook_cliente As String, ByVal url_Instagram_cliente As String, ByVal url_linkedin_cliente As String, ByVal url_youtube_cliente As String, ByVal url_whatsapp_cliente As String, ByVal url_condiciones_generales_cliente As String, ByVal act_efectivo As String, ByVal act_transferencia As String, ByVal act_tarjeta As String, ByVal tiempo_elimado_ordenes_en_horas As Integer, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosContratoFentabex", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosContratoFentabexResponse")>  _
        Function SelectEventosContratoFentabex(ByVal id_cliente_ws As Integer, ByVal nombre_boleteria As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosContratoFentabexAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosContratoFentabexAsyncResponse")>  _
        Function SelectEventosContratoFentabexAsync(ByVal id_cliente_ws As Integer, ByVal nombre_boleteria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosContratoFentabexActivos", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosContratoFentabexActivosResponse")>  _
        Function SelectEventosContratoFentabexActivos(ByVal id_cliente_ws As Integer) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/SelectEventosContratoFentabexActivosAsync", ReplyAction:="http://tempuri.org/FentabexToolsService/SelectEventosContratoFentabexActivosAsyncResponse")>  _
        Function SelectEventosContratoFentabexActivosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/ProcesoConfiguracionesOpcionesCobroPortalesWeb", ReplyAction:="http://tempuri.org/FentabexToolsService/ProcesoConfiguracionesOpcionesCobroPortalesWebResponse")>  _
        Function ProcesoConfiguracionesOpcionesCobroPortalesWeb(ByVal id_cliente_ws As Integer, ByVal tipo_portal_web As String, ByVal nombre_portal As String, ByVal indicaciones_act_efectivo_encabezado As String, ByVal indicaciones_act_efectivo_contra_entrega As String, ByVal indicaciones_act_efectivo_envio_al_cliente As String, ByVal indicaciones_act_efectivo_adicinales As String, ByVal indicaciones_act_transferencia_encabezado As String, ByVal indicaciones_act_transferencia_contra_entrega As String, ByVal indicaciones_act_transferencia_envio_al_cliente As String, ByVal indicaciones_act_transferencia_adicinales As String, ByVal indicaciones_act_tarjeta_encabezado As String, ByVal indicaciones_act_tarjeta_contra_entrega As String, ByVal indicaciones_act_tarjeta_envio_al_cliente As String, ByVal indicaciones_act_tarjeta_adicinales As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/RegistraInteraccionUsuario", ReplyAction:="http://tempuri.org/FentabexToolsService/RegistraInteraccionUsuarioResponse")>  _
        Function RegistraInteraccionUsuario(ByVal IdAcceso As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/FentabexToolsService/VerificarSesionActiva", ReplyAction:="http://tempuri.org/FentabexToolsService/VerificarSesionActivaResponse")>  _
        Function VerificarSesionActiva(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal IdAcceso As String) As Boolean
    End Interface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Interface FentabexToolsServiceChannel
        Inherits ValraVo.WSwolkPV.FentabexToolsService, System.ServiceModel.IClientChannel
    End Interface
End Namespace
