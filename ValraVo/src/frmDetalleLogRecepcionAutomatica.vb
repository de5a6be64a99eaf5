Imports System.ServiceModel
Imports ValraVo.WSwolkPV

''' <summary>
''' Form class; this declaration holds no fields, handlers or methods.
''' </summary>
Public Class frmDetalleLogRecepcionAutomatica

End Class
