''' <summary>
''' Generic call result that carries a message, a value of type T and a success flag, each a
''' read/write property over a private field. Successfull starts False, so a result reads as failed
''' until a caller sets it.
''' </summary>
Public Class Response(Of T)

    Private messageValue As String
    Public Property Message() As String
        Get
            Return messageValue
        End Get
        Set(ByVal value As String)
            messageValue = value
        End Set
    End Property

    Private objectValue As T
    Public Property Value() As T
        Get
            Return objectValue
        End Get
        Set(ByVal value As T)
            objectValue = value
        End Set
    End Property

    Private successfullCall As Boolean = False
    Public Property Successfull() As Boolean
        Get
            Return successfullCall
        End Get
        Set(ByVal value As Boolean)
            successfullCall = value
        End Set
    End Property

End Class
