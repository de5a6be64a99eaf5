' Stand-in for FontAwesome.Sharp's IconButton: a plain Button that keeps the icon settings the
' designers set; it draws no icon glyph.
Imports System.Drawing
Imports System.Windows.Forms

Namespace FontAwesome.Sharp

    Public Enum IconChar
        None
        CreditCard
        Envelope
        Whatsapp
    End Enum

    Public Enum FlipOrientation
        Normal
        Horizontal
        Vertical
    End Enum

    Public Class IconButton
        Inherits Button

        Public Property IconChar As IconChar
        Public Property IconColor As Color = Color.Black
        Public Property IconSize As Integer = 16
        Public Property Flip As FlipOrientation
        Public Property Rotation As Double
    End Class

End Namespace
