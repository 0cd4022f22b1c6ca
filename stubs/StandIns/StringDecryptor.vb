' Stand-in for the program's hidden-string table: it decodes nothing. Each id comes back as its
' own decimal digits, so equal ids stay equal and no hidden text is guessed.
Public NotInheritable Class StringDecryptor

    Public Shared Function LookupString(ByVal id As Integer) As String
        Return id.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
