Namespace Interfaces

    ''' <summary>
    ''' What the program hands a site script: DownloadControl implements it and passes itself to
    ''' IScript.Initialize.
    ''' </summary>
    Public Interface IHost
        Sub ShowMessage(ByVal message As String)
        Function HTMLdecoder(ByVal text As String) As String
        Function replaceWrongCharacters(ByVal text As String) As String
        Function HTMLtoString(ByRef text As String) As String
        Function strExtractString(ByRef source As String, ByRef beginMarker As String, ByRef endMarker As String, Optional ByRef position As Short = Nothing, Optional ByRef found As Boolean = Nothing) As String
        Function GetWebDataSource(ByVal url As String) As String
    End Interface

    ''' <summary>
    ''' A site script: given a page address, it returns the media link and title through its
    ''' ByRef arguments.
    ''' </summary>
    Public Interface IScript
        Sub Initialize(ByVal host As IHost)
        Sub getDownloadLink(ByVal url As String, ByRef link As String, ByRef title As String)
    End Interface

End Namespace
