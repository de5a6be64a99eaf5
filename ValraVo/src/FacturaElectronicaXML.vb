''' <summary>
''' A plain data model for an electronic invoice, built from public fields with no validation or
''' calculation of its own. FacturaElectronicaXML is the root: it holds the header values, an Emisor
''' and a Receptor, a DetalleServicio with its LineaDetalle lines, other charges, a ResumenFactura
''' of totals and reference entries. Most nested objects and lists are created with New when their
''' owner is built, so a caller can set deep fields such as Emisor.Ubicacion.Provincia at once. All
''' totals and line amounts are stored as given, so whoever fills them keeps them consistent.
''' </summary>
Public Class FacturaElectronicaXML
    Public Clave As String
    Public CodigoActividad As String
    Public NumeroConsecutivo As String
    Public FechaEmision As String
    Public Emisor As New Emisor
    Public Receptor As New Receptor
    Public CondicionVenta As String
    Public PlazoCredito As String
    ''' <summary>
    ''' Declared without New, so it stays Nothing until a caller assigns a list; adding to it first
    ''' throws.
    ''' </summary>
    Public MedioPago As List(Of String)
    Public DetallesServicios As New DetalleServicio
    ''' <summary>
    ''' Also Nothing until assigned, unlike InformacionReferencias and Otros below.
    ''' </summary>
    Public OtrosCargos As List(Of OtrosCargos)
    Public Resumen As New ResumenFactura
    Public InformacionReferencias As New List(Of InformacionRefencias)
    Public Otros As New List(Of String)
    ''' <summary>
    ''' Derived from Otros on every read; the setter stores nothing, so Otros is the only place to
    ''' change it.
    ''' </summary>
    Public Property Observaciones As String
        Get
            Dim str As String = ""
            For Each item In Otros
                ' Each item gets a leading space, so {"a","b"} reads as " a b", and an empty Otros
                ' gives "".
                str += " " & item
            Next
            Return str
        End Get
        Set(value As String)
        End Set
    End Property

End Class
''' <summary>
''' Wraps the line list in its own object so the invoice reaches lines through
''' DetallesServicios.Lineas.
''' </summary>
Public Class DetalleServicio
    Public Lineas As New List(Of LineaDetalle)
End Class

Public Class LineaDetalle
    Public NumeroLinea As String
    Public Codigo As String
    Public CodigosComerciales As New List(Of CodigoComercial)
    Public Cantidad As Decimal
    Public UnidadMedida As String
    Public UnidadMedidaComercial As String
    Public Detalle As String
    Public PrecioUnitario As Decimal
    Public MontoTotal As Decimal
    ''' <summary>
    ''' Both lists start empty, so a line with no discounts or taxes can be iterated without a null
    ''' check.
    ''' </summary>
    Public Descuentos As New List(Of Descuento)
    Public SubTotal As Decimal
    Public BaseImponible As Decimal
    Public Impuestos As New List(Of Impuesto)
    Public ImpuestoNeto As Decimal
    Public MontoTotalLinea As Decimal
End Class

Public Class Descuento
    Public MontoDescuento As Decimal = 0
    Public NaturalezaDescuento As String = ""
End Class
Public Class Impuesto
    Public Codigo As String
    Public CodigoTarifa As String = ""
    ''' <summary>
    ''' Rate and IVA factor are kept as text with a "0" default, while the tax amount is a Decimal.
    ''' </summary>
    Public Tarifa As String = "0"
    Public FactorIVA As String = "0"
    Public Monto As Decimal = 0
    ''' <summary>
    ''' Each Impuesto gets its own empty Exoneracion, whose fields stay Nothing unless filled.
    ''' </summary>
    Public Exoneracion As New Exoneracion

End Class
Public Class Exoneracion
    Public TipoDocumento As String
    Public NumeroDocumento As String
    Public NombreInstitucion As String
    Public FechaEmision As String
    Public PorcentajeExoneracion As String
    ''' <summary>
    ''' Held as text, unlike the Decimal amounts elsewhere, so any formatting is left to whoever
    ''' sets it.
    ''' </summary>
    Public MontoExoneracion As String
End Class
Public Class OtrosCargos
    Public TipoDocumento As String
    Public NumeroIdentidadTercero As String
    Public NombreTercero As String
    Public Detalle As String
    Public Porcentaje As Decimal
    Public MontoCargo As Decimal
End Class


Public Class CodigoComercial
    Public Tipo As String
    Public Codigo As String
End Class
Public Class Emisor
    Public Nombre As String
    Public CorreoElectronico As String
    Public Identificacion As New Identificacion
    Public Ubicacion As New Ubicacion
    Public Telefono As New Telefono
    Public Fax As New Fax
End Class
''' <summary>
''' Same shape as Emisor, with its own fresh nested objects on each instance.
''' </summary>
Public Class Receptor
    Public Nombre As String
    Public CorreoElectronico As String
    Public Identificacion As New Identificacion
    Public Ubicacion As New Ubicacion
    Public Telefono As New Telefono
    Public Fax As New Fax
End Class
Public Class Identificacion
    Public Tipo As String
    Public Numero As String
End Class
Public Class Ubicacion
    Public Provincia As String
    Public Canton As String
    Public Distrito As String
    Public OtrasSenas As String
End Class
Public Class Telefono
    Public CodigoPais As String
    Public NumTelefono As String
End Class
Public Class Fax
    Public CodigoPais As String
    Public NumTelefono As String
End Class

Public Class CodigoTipoMoneda
    Public CodigoMoneda As String
    ''' <summary>
    ''' The exchange rate starts at 0 until a caller sets it.
    ''' </summary>
    Public TipoCambio As Decimal = 0
End Class
Public Class ResumenFactura
    Public CodigoTipoMoneda As New CodigoTipoMoneda
    Public TotalServGravados As Decimal
    Public TotalServExentos As Decimal
    Public TotalServExonerado As Decimal
    Public TotalMercanciasGravadas As Decimal
    Public TotalMercanciasExentas As Decimal
    Public TotalMercExonerada As Decimal
    Public TotalGravado As Decimal
    Public TotalExento As Decimal
    Public TotalExonerado As Decimal
    Public TotalVenta As Decimal
    Public TotalDescuentos As Decimal
    Public TotalVentaNeta As Decimal
    Public TotalImpuesto As Decimal
    Public TotalIVADevuelto As Decimal
    Public TotalOtrosCargos As Decimal
    Public TotalComprobante As Decimal
End Class

Public Class InformacionRefencias
    Public TipoDoc As String
    Public Numero As String
    Public FechaEmision As String
    Public Codigo As String
    Public Razon As String
End Class
