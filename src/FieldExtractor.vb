''' <summary>
''' Text helpers for reading fields out of web pages.
''' </summary>
Friend Module FieldExtractor

    ''' <summary>
    ''' Returns the text between the occurrence-th startMarker in source (counted without overlap,
    ''' below 1 counts as 1) and the first endMarker after it, or an empty string when either is
    ''' missing. found is set to whether the field was found. Markers are compared with case.
    ''' Example: source "[a][b]", markers "[" and "]", occurrence 2 gives "b".
    ''' </summary>
    Public Function GetField(ByVal source As String, ByVal startMarker As String, ByVal endMarker As String, Optional ByRef occurrence As Short = 1, Optional ByRef found As Boolean = False) As String
        found = False
        If String.IsNullOrEmpty(source) OrElse String.IsNullOrEmpty(startMarker) OrElse String.IsNullOrEmpty(endMarker) Then Return String.Empty
        Dim start As Integer = -startMarker.Length
        For count As Integer = 1 To Math.Max(CInt(occurrence), 1)
            start = source.IndexOf(startMarker, start + startMarker.Length, StringComparison.Ordinal)
            If start < 0 Then Return String.Empty
        Next
        start += startMarker.Length
        Dim finish As Integer = source.IndexOf(endMarker, start, StringComparison.Ordinal)
        If finish < 0 Then Return String.Empty
        found = True
        Return source.Substring(start, finish - start)
    End Function

    ''' <summary>
    ''' Replaces every occurrence of find in text (compared with case). Nothing gives an empty
    ''' string; an empty find leaves text unchanged.
    ''' </summary>
    Public Function ReplaceText(ByVal text As String, ByVal find As String, ByVal replacement As String) As String
        If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(find) Then Return If(text, String.Empty)
        Return text.Replace(find, If(replacement, String.Empty))
    End Function

    ''' <summary>
    ''' Decodes the %XX escapes of URL-encoded page text ("a%20b" gives "a b"). A "+" is kept, so
    ''' callers that need it as a space replace it first. An escape that is not valid stays as it
    ''' is. Nothing gives an empty string.
    ''' </summary>
    Public Function HtmlToText(ByVal text As String) As String
        If String.IsNullOrEmpty(text) Then Return String.Empty
        Return Uri.UnescapeDataString(text)
    End Function

End Module
