' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString (the VB6 compatibility
' library, which can't be had here): a string kept at a fixed number of characters.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Class FixedLengthString

        Private ReadOnly _length As Integer
        Private _value As String

        ''' <summary>
        ''' Starts as maxChars spaces.
        ''' </summary>
        Public Sub New(ByVal maxChars As Integer)
            _length = maxChars
            Value = String.Empty
        End Sub

        ''' <summary>
        ''' A shorter value is padded with spaces and a longer one cut to the length.
        ''' </summary>
        Public Property Value As String
            Get
                Return _value
            End Get
            Set(ByVal text As String)
                _value = If(text, String.Empty).PadRight(_length).Substring(0, _length)
            End Set
        End Property

    End Class

End Namespace
