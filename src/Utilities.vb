' Holds the program-wide settings and a set of text, network and file helpers that the rest of the
' program calls as globals. The text helpers cut values out of downloaded pages between fixed
' markers and rebuild them into fixed wrappers. DownloadPage, DownloadPageWithCookies and
' FetchUrlContent fetch pages; the first two route through the proxy described by UseProxy,
' ProxyAddress and ProxyCredentials. None of the network helpers throws to its caller: each
' returns an empty string or Nothing, and all but FetchUrlContent also pass the error message to
' MainForm.changeBarErrorText. DataFolder stays Nothing until InitializeDataFolder runs, and from
' then on it ends with the separator string that NormalizeDataFolder appends. Every fixed string
' comes from StringDecryptor.LookupString by numeric key, and keys are reused across methods, so
' one marker or separator can appear in several places.
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.IO
Imports System.Net
Imports System.IO.Compression
Imports Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Module members are shared and callable by unqualified name from anywhere in the assembly, so the
''' public fields below are process-wide state seen by every caller.
''' </summary>
Friend Module Utilities


    ''' <summary>
    ''' Only InitializeDataFolder and NormalizeDataFolder assign this within the module; after
    ''' InitializeDataFolder it ends with the separator string, so a file name can be appended
    ''' directly.
    ''' </summary>
    Public DataFolder As String 'CHOSEN SAVE FOLDER

#Region "CHOSEN PROGRAM INI FILE SETTING"

    'default settings

    Public SizeLimit As Long = 250
    ''' <summary>
    ''' These defaults stand until other code assigns the fields; of the settings in this region,
    ''' only UseProxy, ProxyAddress and ProxyCredentials are read by the methods below.
    ''' </summary>
    Public RetryDelay As Long = 15
    Public Offset As Long = 0

    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until some caller assigns or ReDims it.
    ''' </summary>
    Public RecordList() As ConversionSettings

    Public RetryCount As Integer = 2
    Public MaxConversions As Integer = 1
    Public AnimationsEnabled As Boolean = True

    ''' <summary>
    ''' Parsed as host:port by the proxy blocks; the text must split on colons into exactly two
    ''' parts, otherwise no WebProxy is built and the request keeps its default proxy. For
    ''' "myproxy:8080" the host is "myproxy" and the port is Val("8080") = 8080; a non-numeric port
    ''' gives Val's 0.
    ''' </summary>
    Public ProxyAddress As String = String.Empty 'PROXY SERVER
    ''' <summary>
    ''' Parsed as user:password, with the first colon-separated part as the user name and the second
    ''' as the password; text with no colon gives that user with an empty password. It is consulted
    ''' only when ProxyAddress yields a proxy.
    ''' </summary>
    Public ProxyCredentials As String = String.Empty

    ''' <summary>
    ''' Gates the proxy blocks in DownloadPage and DownloadPageWithCookies; FetchUrlContent never
    ''' reads it.
    ''' </summary>
    Public UseProxy As Boolean = False

    Public IsInitialized As Boolean = False
    Public StatusMessage As String

    Public PrimaryTokens() As String
    Public FailedLinks() As String
    Public Config As DownloadControl


#End Region


    ''' <summary>
    ''' Finds the first startMarker at or after the 1-based position, then the first endMarker after
    ''' it, and returns the text between them. position is ByRef so a caller can loop: on success it
    ''' is left on the end marker, on failure it is set to Len(source). Example: "a[x]b[y]" with "["
    ''' and "]" from position 1 returns "x" and sets position 4; the next call returns "y" with
    ''' position 8; a third call returns "" with position 8.
    ''' </summary>
    Public Function ExtractBetween(ByVal source As String, ByRef position As Integer, ByVal startMarker As String, ByVal endMarker As String) As String

        Dim endToken As String
        Dim startToken As String
        Dim endPosition As Long
        Dim endFound As Boolean
        Dim contentStart As Long
        Dim startFound As Boolean = False
        endFound = False

        startToken = startMarker
        endToken = endMarker
        'find the place to start
        Dim firstIndex As Long = position
        ' The last start index checked is one short of the last place the marker fits, which only
        ' skips a marker ending on the final character, where no content and end marker could
        ' follow anyway.
        Dim lastIndex As Long = Len(source) - startToken.Length

        Dim i As Long
        ' Mid is 1-based and rejects a start of 0, so position must be at least 1; every index in
        ' range is compared with a marker-length slice.
        For i = firstIndex To lastIndex
            If Mid(source, i, startToken.Length) = startToken Then
                contentStart = i + startToken.Length
                startFound = True
                Exit For
            End If
        Next
        'find the start of the end token
        If (startFound) Then
            ' The end search begins right after the start marker, so when both markers are the
            ' same string the start marker itself is never taken as the end.
            Dim searchStart As Long = contentStart
            ' Adding 1 lets the end marker sit on the final characters; for "a[x]" with "]" the
            ' search runs through index 4.
            Dim searchEnd As Long = Len(source) - endToken.Length + 1
            Dim j As Long
            For j = searchStart To searchEnd
                If Mid(source, j, endToken.Length) = endToken Then
                    endPosition = j
                    endFound = True
                    Exit For
                End If
            Next
        End If
        'if we found the end token
        If (startFound And endFound) Then
            ' Adjacent markers give an empty string on success, so an empty return alone does not
            ' tell a caller whether the markers were found.
            ExtractBetween = Mid(source, contentStart, endPosition - contentStart)
            ' position stays on the end marker rather than past it, so with identical markers
            ' consecutive calls walk a delimited list: "|a|b|" with "|" and "|" returns "a" and
            ' then "b", each call reusing the previous end marker as its start.
            position = endPosition
        Else
            ExtractBetween = String.Empty
            ' Setting position to the string length makes any further call scan an empty range and
            ' return "" again, which ends a caller's extraction loop.
            position = Len(source)
        End If
    End Function

    ''' <summary>
    ''' Runs up to three extractions with FieldExtractor.ReplaceText and GetField and wraps the result in fixed pieces,
    ''' with the result appearing twice. Any exception yields an empty string.
    ''' </summary>
    Public Function BuildTaggedValue(ByVal value As Object) As String

        Dim result As String = String.Empty
        Dim caughtError As Exception
        Dim text As String
        Dim markerB As String
        Dim occurrence As Short
        Dim matchOption As Boolean
        Dim markerA As String

        Try

            ' With Option Strict Off the Object argument converts implicitly; a value that cannot
            ' become a String throws here and is caught below, giving "".
            text = value
            markerB = StringDecryptor.LookupString(326098621)
            markerA = StringDecryptor.LookupString(326098605)

            ' Puts markerA in place of markerB, using the same argument order as the other
            ' ReplaceText calls here. The GetField call that follows starts from markerA, so it
            ' also sees text that used the other marker.
            text = FieldExtractor.ReplaceText(text, markerB, markerA)
            markerA = StringDecryptor.LookupString(326098605)
            markerB = StringDecryptor.LookupString(326098652)
            occurrence = 1
            matchOption = True
            result = FieldExtractor.GetField(text, markerA, markerB, occurrence, matchOption)
            ' When nothing is found between markerA and the first end marker, a fixed terminator
            ' is appended and then used as the end marker. The text is then sure to contain that
            ' end marker, so a value running to the end of the text can still be taken.
            If (result = String.Empty) Then
                text = text & StringDecryptor.LookupString(326105992)
                markerA = StringDecryptor.LookupString(326098605)
                markerB = StringDecryptor.LookupString(326105992)
                occurrence = 1
                matchOption = True
                result = FieldExtractor.GetField(text, markerA, markerB, occurrence, matchOption)
            End If
            ' The extracted value is placed twice between three fixed pieces; an empty value still
            ' yields the fixed pieces alone, so "" is returned only when an exception occurs.
            BuildTaggedValue = StringDecryptor.LookupString(326098644) & result & StringDecryptor.LookupString(326098482) & result & StringDecryptor.LookupString(326098925)

        Catch caughtError
            BuildTaggedValue = String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Fetches the page at value, extracts a field with FieldExtractor.GetField, passes it through
    ''' HtmlToText, and wraps it in fixed text. DownloadPage returns an empty string
    ''' instead of throwing on network errors, so a failed download still reaches the extraction
    ''' step. Only exceptions raised in this function produce the empty result.
    ''' </summary>
    Public Function BuildPayload(ByVal value As Object) As String

        'THIS FUNCTION GETS THE RESPONSE STRING AND EXTRACTS THE VALUE URL
        Dim result As String = String.Empty

        Dim caughtError As Exception
        Dim text As String
        Dim startToken As String
        Dim occurrence As Short
        Dim matchOption As Boolean
        Dim endToken As String

        Try

            ' CStr turns Nothing into an empty string; an unusable address makes DownloadPage
            ' return "", which then becomes GetField's input.
            text = DownloadPage(CStr(value))
            startToken = StringDecryptor.LookupString(326098100)
            endToken = StringDecryptor.LookupString(326102928)
            occurrence = 1
            matchOption = True
            ' The end marker key here is the same one DownloadPageWithCookies uses to cut its
            ' token and StripReservedCharacters removes from file names.
            text = FieldExtractor.GetField(text, startToken, endToken, occurrence, matchOption)

            ' Only the extracted fragment is converted, not the whole page, so the markers above
            ' must match the raw HTML.
            text = FieldExtractor.HtmlToText(text)

            ' The result is built from five fixed pieces with the converted text between the third
            ' and the fourth; none of the fixed pieces depends on the input.
            result = StringDecryptor.LookupString(326098135)

            result = result + StringDecryptor.LookupString(326098146)

            result = result + StringDecryptor.LookupString(326097983) + text + StringDecryptor.LookupString(326097954)

            result = result + StringDecryptor.LookupString(326098360)


            BuildPayload = result

        Catch caughtError
            BuildPayload = String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Keeps, in order, each character of text that occurs in allowedCharacters and drops the rest:
    ''' "a-b_c" with "abc" gives "abc". Both parameters are ByRef, but neither is changed. Empty
    ''' text gives "". If a Nothing argument is actually used, the exception is caught and text is
    ''' returned as given, unfiltered.
    ''' </summary>
    Public Function FilterCharacters(ByRef text As String, ByRef allowedCharacters As String) As String
        Dim index As Integer
        Dim filtered As String
        Dim caughtError As Exception

        Try
            Dim lastIndex As Integer
            Dim currentCharacter As String

            filtered = String.Empty
            lastIndex = text.Length - 1
            index = 0

            Do While (index <= lastIndex)
                currentCharacter = text.Substring(index, 1)
                ' IndexOf with a String argument compares using the current culture.
                If allowedCharacters.IndexOf(currentCharacter) >= 0 Then
                    filtered = filtered & text.Substring(index, 1)
                End If

                index = index + 1
            Loop

            FilterCharacters = filtered

        Catch caughtError

            FilterCharacters = text
        End Try

    End Function

    ''' <summary>
    ''' Appends the separator string from key 326098344 when the last character of path differs from
    ''' it; an empty path becomes the separator alone. path is ByRef, so the caller's variable
    ''' changes. NormalizeDataFolder and GetPersonalDataFolder repeat the same test.
    ''' </summary>
    Public Sub EnsureTrailingBackslash(ByRef path As String)

        If Right(path, 1) <> StringDecryptor.LookupString(326098344) Then path = path & StringDecryptor.LookupString(326098344)

    End Sub

    ''' <summary>
    ''' Fetches url with a plain WebRequest and returns the whole body as text, decoded with
    ''' StreamReader's default UTF-8 with byte-order-mark detection and no decompression. Any
    ''' failure, including an HTTP error status that GetResponse raises as a WebException, reports
    ''' the message through MainForm.changeBarErrorText and returns "".
    ''' </summary>
    Public Function DownloadPage(ByVal url As String) As String


        Dim reader As StreamReader
        Dim request As WebRequest
        Dim response As WebResponse
        Dim parts() As String
        Dim proxy As WebProxy
        Dim port As Integer
        Dim caughtError As Exception

        Try

            request = WebRequest.Create(url)
            If (UseProxy) Then
                ' Same proxy block as the two in DownloadPageWithCookies; a change to how proxies
                ' are parsed has to be made in all three places.
                parts = ProxyAddress.Split(New Char() {":"c})

                If (parts.Length = 2) Then
                    ' Val reads the leading number and returns a Double, which is narrowed to
                    ' Integer implicitly under Option Strict Off.
                    port = Val(parts(1))
                    proxy = New WebProxy(parts(0), port)

                    If ProxyCredentials.Length > 0 Then
                        parts = ProxyCredentials.Split(New Char() {":"c})
                        If parts.Length > 0 Then
                            If parts.Length > 1 Then
                                proxy.Credentials = New NetworkCredential(parts(0), parts(1))

                            Else
                                proxy.Credentials = New NetworkCredential(parts(0), String.Empty)

                            End If
                        Else
                            proxy.Credentials = New NetworkCredential(String.Empty, String.Empty)

                        End If

                        request.Proxy = proxy

                    Else
                        ' Without stored credentials, an empty NetworkCredential is still attached
                        ' instead of leaving Credentials unset.
                        proxy.Credentials = New NetworkCredential(String.Empty, String.Empty)
                        request.Proxy = proxy


                    End If


                End If

            End If
            response = request.GetResponse()
            reader = New StreamReader(response.GetResponseStream())
            DownloadPage = reader.ReadToEnd()
            ' Closing the response releases its stream; the reader is not disposed separately.
            response.Close()


        Catch caughtError
            ' response is still Nothing when the failure came before or inside GetResponse, hence
            ' the check.
            If response IsNot Nothing Then response.Close()
            MainForm.changeBarErrorText(caughtError.Message)
            DownloadPage = String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Two-step fetch: the first page at url supplies a token, and the token's first eight
    ''' characters replace a fixed placeholder in followUpUrl. The second request sends a fixed
    ''' prefix followed by the token as its Cookie header. Only the second page, decompressed as
    ''' needed and trimmed, is returned. Any failure, including a token shorter than eight
    ''' characters, reaches the catch, which reports the message and returns "".
    ''' </summary>
    Public Function DownloadPageWithCookies(ByVal url As String, ByVal followUpUrl As String) As String

        Dim textEncoding As Encoding
        Dim cookies As CookieContainer
        Dim token As String
        Dim request As HttpWebRequest
        Dim firstReader As StreamReader
        Dim secondReader As StreamReader
        Dim responseStream As Stream
        Dim firstPage As String
        Dim secondPage As String
        Dim response As HttpWebResponse
        Dim firstParts() As String
        Dim firstProxy As WebProxy
        Dim firstPort As Integer
        Dim secondParts() As String
        Dim secondProxy As WebProxy
        Dim secondPort As Integer
        Dim caughtError As Exception

        Try

            ' A fresh container is made on every call, so nothing persists between calls; it is
            ' attached only to the first request.
            cookies = New CookieContainer()

            ' Create returns a WebRequest; assigning it to HttpWebRequest relies on Option Strict
            ' Off, and a URL scheme that does not produce an HttpWebRequest throws into the catch.
            request = WebRequest.Create(url)
            request.UserAgent = StringDecryptor.LookupString(326098336)
            request.Accept = StringDecryptor.LookupString(326098195)
            ' Compression is requested through a hand-set header and AutomaticDecompression is not
            ' set, so the body is unwrapped by hand after the response arrives.
            request.Headers.Add(HttpRequestHeader.AcceptEncoding, StringDecryptor.LookupString(326098189))
            request.Headers.Add(HttpRequestHeader.Cookie, StringDecryptor.LookupString(326098224))

            request.CookieContainer = cookies

            If (UseProxy) Then
                firstParts = ProxyAddress.Split(New Char() {":"c})

                If (firstParts.Length = 2) Then
                    firstPort = Val(firstParts(1))
                    firstProxy = New WebProxy(firstParts(0), firstPort)

                    If ProxyCredentials.Length > 0 Then
                        firstParts = ProxyCredentials.Split(New Char() {":"c})
                        If firstParts.Length > 0 Then
                            If firstParts.Length > 1 Then
                                firstProxy.Credentials = New NetworkCredential(firstParts(0), firstParts(1))

                            Else
                                firstProxy.Credentials = New NetworkCredential(firstParts(0), String.Empty)

                            End If
                        Else
                            firstProxy.Credentials = New NetworkCredential(String.Empty, String.Empty)

                        End If

                        request.Proxy = firstProxy

                    Else
                        firstProxy.Credentials = New NetworkCredential(String.Empty, String.Empty)
                        request.Proxy = firstProxy

                    End If

                End If

            End If

            response = request.GetResponse()

            ' The lower-cased Content-Encoding is tested against two fixed names in order,
            ' GZipStream's first and DeflateStream's second, and the stream is wrapped in the
            ' matching decompressor; anything else is read raw.
            If (response.ContentEncoding.ToLower().Contains(StringDecryptor.LookupString(326098250))) Then
                responseStream = New GZipStream(response.GetResponseStream, CompressionMode.Decompress)
            ElseIf (response.ContentEncoding.ToLower().Contains(StringDecryptor.LookupString(326098245))) Then
                responseStream = New DeflateStream(response.GetResponseStream, CompressionMode.Decompress)
            Else
                responseStream = response.GetResponseStream()
            End If

            textEncoding = Encoding.UTF8
            ' Decodes as UTF-8, but the True flag lets a byte-order mark in the body override that
            ' choice.
            firstReader = New StreamReader(responseStream, textEncoding, True)
            firstPage = firstReader.ReadToEnd().Trim()
            ' The page has been read completely at this point, so the response is no longer needed
            ' for the parsing that follows.
            response.Close()

            ' The token is cut from the first page between a fixed start marker and the end marker
            ' also used by BuildPayload.
            token = FieldExtractor.GetField(firstPage, StringDecryptor.LookupString(326098291), StringDecryptor.LookupString(326102928), 1, True)

            ' Substring(0, 8) throws when fewer than eight characters were found, including an
            ' empty result, so a missing token ends the whole call with "".
            token = token.Substring(0, 8)

            ' followUpUrl is ByVal, so the caller's string is not changed.
            followUpUrl = FieldExtractor.ReplaceText(followUpUrl, StringDecryptor.LookupString(326097560), token)

            ' The second request sets only the agent and its own Cookie header, with no Accept, no
            ' Accept-Encoding and no CookieContainer, so cookies set by the first response are not
            ' carried over.
            request = WebRequest.Create(followUpUrl)
            request.UserAgent = StringDecryptor.LookupString(326098336)
            request.Headers.Add(HttpRequestHeader.Cookie, StringDecryptor.LookupString(326097559) & token)

            ' Third copy of the proxy block; keep it in step with the other two.
            If (UseProxy) Then
                secondParts = ProxyAddress.Split(New Char() {":"c})

                If (secondParts.Length = 2) Then
                    secondPort = Val(secondParts(1))
                    secondProxy = New WebProxy(secondParts(0), secondPort)

                    If ProxyCredentials.Length > 0 Then
                        secondParts = ProxyCredentials.Split(New Char() {":"c})
                        If secondParts.Length > 0 Then
                            If secondParts.Length > 1 Then
                                secondProxy.Credentials = New NetworkCredential(secondParts(0), secondParts(1))

                            Else
                                secondProxy.Credentials = New NetworkCredential(secondParts(0), String.Empty)

                            End If
                        Else
                            secondProxy.Credentials = New NetworkCredential(String.Empty, String.Empty)

                        End If

                        request.Proxy = secondProxy

                    Else
                        secondProxy.Credentials = New NetworkCredential(String.Empty, String.Empty)
                        request.Proxy = secondProxy

                    End If

                End If

            End If

            response = request.GetResponse()

            ' Same decompression choice as for the first response.
            If (response.ContentEncoding.ToLower().Contains(StringDecryptor.LookupString(326098250))) Then
                responseStream = New GZipStream(response.GetResponseStream, CompressionMode.Decompress)
            ElseIf (response.ContentEncoding.ToLower().Contains(StringDecryptor.LookupString(326098245))) Then
                responseStream = New DeflateStream(response.GetResponseStream, CompressionMode.Decompress)
            Else
                responseStream = response.GetResponseStream()
            End If

            textEncoding = Encoding.UTF8
            secondReader = New StreamReader(responseStream, textEncoding, True)
            secondPage = secondReader.ReadToEnd().Trim()
            response.Close()

            DownloadPageWithCookies = secondPage

        Catch caughtError
            ' If the second request fails, response still refers to the first response, which was
            ' closed earlier.
            If response IsNot Nothing Then response.Close()
            MainForm.changeBarErrorText(caughtError.Message)
            DownloadPageWithCookies = String.Empty
        End Try


    End Function


    ''' <summary>
    ''' Reads url through the WinINet API in chunks of up to 1024 characters and joins them. Errors
    ''' are not reported: any runtime error, or a zero session or URL handle, falls through to
    ''' Err_Handler and yields Nothing.
    ''' </summary>
    Public Function FetchUrlContent(ByVal url As String) As String
        Dim buffer As FixedLengthString
        Dim urlHandle As Integer
        Dim sessionHandle As Integer
        Dim bytesRead As Integer
        ' A VB6-style fixed-length string gives InternetReadFile a 1024-character buffer to fill;
        ' only the first bytesRead characters of each read are kept.
        buffer = New FixedLengthString(1024)

        On Error GoTo Err_Handler
        ' The lower-cased start of url is compared with a fixed prefix, and the prefix is
        ' prepended when they differ.
        If LCase(Left(url, Len(StringDecryptor.LookupString(326097577)))) <> StringDecryptor.LookupString(326097577) Then
            url = StringDecryptor.LookupString(326097577) & url
        End If

        ' Uses the same agent string key as the HttpWebRequest calls; access type 0 with no proxy
        ' name leaves proxy handling to WinINet's preconfigured settings, so UseProxy and the
        ' proxy fields play no part here.
        sessionHandle = InternetOpen(StringDecryptor.LookupString(326098336), 0, vbNullString, vbNullString, 0)
        If (sessionHandle) Then
            urlHandle = InternetOpenUrl(sessionHandle, url, vbNullString, 0, &H80000000, 0)
            If (urlHandle) Then
                ' One read happens before the loop so the loop condition has a byte count; the
                ' loop ends when a read reports 0 bytes, which marks the end of the data.
                InternetReadFile(urlHandle, buffer.Value, 1024, bytesRead)
                FetchUrlContent = Left(buffer.Value, bytesRead)
                Do While (bytesRead)
                    InternetReadFile(urlHandle, buffer.Value, 1024, bytesRead)
                    FetchUrlContent = FetchUrlContent + Left(buffer.Value, bytesRead)
                Loop
                ' Only the session handle is closed before returning.
                InternetCloseHandle(sessionHandle)
                ' Exit Function skips Err_Handler, so the collected text is kept.
                Exit Function
            End If
        End If
' Reached on any runtime error and whenever either handle is 0; the session is closed only if it
' was opened.
Err_Handler:
        FetchUrlContent = vbNullString
        If (sessionHandle) Then InternetCloseHandle(sessionHandle)
    End Function

    ''' <summary>
    ''' Removes every occurrence of each of 15 fixed strings from fileName, one string at a time in
    ''' array order. Several keys are shared with other methods here, such as the separator from key
    ''' 326098344 and the end marker from key 326102928. There is no handler, so a Nothing fileName
    ''' raises NullReferenceException in the caller.
    ''' </summary>
    Public Function StripReservedCharacters(ByVal fileName As String) As String
        Dim result As String
        result = fileName
        Dim index As Integer
        Dim reserved(14) As String

        reserved(0) = StringDecryptor.LookupString(326098344)
        reserved(1) = StringDecryptor.LookupString(326102878)
        reserved(2) = StringDecryptor.LookupString(326103002)
        reserved(3) = StringDecryptor.LookupString(326097575)
        reserved(4) = StringDecryptor.LookupString(326097631)
        reserved(5) = StringDecryptor.LookupString(326102928)
        reserved(6) = StringDecryptor.LookupString(326101220)
        reserved(7) = StringDecryptor.LookupString(326101410)
        reserved(8) = StringDecryptor.LookupString(326105992)
        reserved(9) = StringDecryptor.LookupString(326097623)
        reserved(10) = StringDecryptor.LookupString(326097615)
        reserved(11) = StringDecryptor.LookupString(326097607)
        reserved(12) = StringDecryptor.LookupString(326097663)
        reserved(13) = StringDecryptor.LookupString(326097655)
        reserved(14) = StringDecryptor.LookupString(326098652)

        ' Dim reserved(14) gives indices 0 through 14, so GetUpperBound(0) is 14 and all 15
        ' strings are applied.
        For index = 0 To reserved.GetUpperBound(0)

            result = result.Replace(reserved(index), String.Empty)
        Next index

        StripReservedCharacters = result
    End Function


    ''' <summary>
    ''' Asks Windows for the short form of longPath in a buffer of 255 characters. The API's return
    ''' value is discarded, so a failure or a too-small buffer is not reported, and the result is
    ''' whatever text the buffer holds.
    ''' </summary>
    Public Function GetShortPath(ByVal longPath As String) As String

        Dim buffer As StringBuilder

        buffer = New StringBuilder(255)

        GetShortPathName(longPath, buffer, buffer.Capacity)

        GetShortPath = buffer.ToString

    End Function

    ''' <summary>
    ''' Builds the path of the documents folder, adds the separator if it is missing, appends a
    ''' fixed subfolder name, and creates that folder when it is absent. MkDir creates one level
    ''' only, so the documents folder itself must exist, and any failure to create the subfolder
    ''' propagates to the caller. The returned path ends with whatever the fixed name ends with;
    ''' InitializeDataFolder normalises it afterwards.
    ''' </summary>
    Public Function GetPersonalDataFolder() As String
        'Purpose : Retrieve the program's data folder inside the user's documents folder
        Dim folder As String

        folder = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        If Right(folder, 1) <> StringDecryptor.LookupString(326098344) Then folder = folder & StringDecryptor.LookupString(326098344)

        folder = folder & StringDecryptor.LookupString(326097647)

        'TRY AND CREATE THE DIRECTORY IF THE ONE ABOVE DOES NOT EXIST
        If DirectoryExists(folder) = False Then
            MkDir(folder)
        End If

        GetPersonalDataFolder = folder

    End Function

    ''' <summary>
    ''' DirectoryInfo.Exists is False for a path that names a file and for a path that cannot be
    ''' checked; the constructor throws for an empty string, so InitializeDataFolder tests for an
    ''' empty value before calling this.
    ''' </summary>
    Public Function DirectoryExists(ByVal folderPath As String) As Boolean
        'Purpose : Determine whether a directory exists
        DirectoryExists = New DirectoryInfo(folderPath).Exists
    End Function

    ''' <summary>
    ''' Formats the local time with a fixed custom format string under the current culture.
    ''' </summary>
    Public Function CurrentTimestamp() As String
        Dim stamp As String

        stamp = Date.Now.ToString(StringDecryptor.LookupString(326097437))

        CurrentTimestamp = stamp
    End Function


    ''' <summary>
    ''' Returns fileName unchanged when no file by that name exists; otherwise tries numbered
    ''' variants from 1 upward until a free name is found. The name is taken to end in a dot and a
    ''' three-character extension. For "clip.mp4" the last four characters are dropped, and the
    ''' candidate is "clip", a fixed piece, the counter, a second fixed piece, then "mp4". An
    ''' existing file whose name is shorter than four characters makes Substring throw.
    ''' </summary>
    Public Function GetUniqueFileName(ByVal fileName As String) As String
        If File.Exists(fileName) Then
            Dim counter As Integer
            counter = 1

            Dim original As String
            Dim exists As Boolean

            exists = True
            original = fileName

            Do While (exists = True)
                fileName = original.Substring(0, original.Length - 4) + StringDecryptor.LookupString(326102203) + counter.ToString + StringDecryptor.LookupString(326102946) + Right(original, 3)
                counter = counter + 1
                exists = File.Exists(fileName)
            Loop
        End If

        GetUniqueFileName = fileName
    End Function



    ''' <summary>
    ''' Replaces every 5- or 6-character token known to LookupReplacement. After each replacement
    ''' the scan restarts at the first character, so replacements that create new tokens are handled
    ''' too. The loop ends only after a full pass finds no token. Text shorter than five characters
    ''' is returned unchanged because the scan range is empty.
    ''' </summary>
    Public Function ReplaceEncodedTokens(ByVal text As String) As String


        ' Each pass recomputes the scan bounds from the current text, because a replacement can
        ' change its length.
        While True
            Dim firstIndex As Integer
            Dim lastIndex As Integer

            firstIndex = 1
            lastIndex = Len(text) - 4

            Dim index As Integer

            For index = firstIndex To lastIndex


                ' At each index the five-character slice is looked up before the six-character
                ' one, so where both slices are keys the shorter one wins.
                If LookupReplacement(Mid(text, index, 5)) <> String.Empty Then
                    ' The token is looked up twice more here, and an empty replacement counts as
                    ' no match, so a key mapped to "" would never be replaced. The replacement is
                    ' applied through FieldExtractor.ReplaceText on the whole text, not only at
                    ' this index.
                    text = FieldExtractor.ReplaceText(text, Mid(text, index, 5), LookupReplacement(Mid(text, index, 5)))
                    ' With n replacements the text is scanned from its start up to n+1 times.
                    Continue While
                ElseIf LookupReplacement(Mid(text, index, 6)) <> String.Empty Then
                    text = FieldExtractor.ReplaceText(text, Mid(text, index, 6), LookupReplacement(Mid(text, index, 6)))
                    Continue While
                End If

            Next index

            ' Reached only when the For loop finished without a match.
            Exit While
        End While
        ReplaceEncodedTokens = text
    End Function


    ''' <summary>
    ''' Maps a fixed token to its fixed replacement, or returns "" for anything else;
    ''' ReplaceEncodedTokens calls it with five- and six-character slices. Case expressions are
    ''' evaluated in order until one equals token, so the first matching case wins and an unmatched
    ''' token costs a LookupString call for every case. Several tokens share a replacement; the keys
    ''' 326097458, 326097065 and 326097062 all yield the string from key 326102928, the end marker
    ''' used elsewhere in the module.
    ''' </summary>
    Public Function LookupReplacement(ByVal token As String) As String

        Select Case token

            Case StringDecryptor.LookupString(326097420)
                LookupReplacement = StringDecryptor.LookupString(326101220)
            Case StringDecryptor.LookupString(326097415)
                LookupReplacement = StringDecryptor.LookupString(326101410)

            Case StringDecryptor.LookupString(326097458)
                LookupReplacement = StringDecryptor.LookupString(326102928)
            Case StringDecryptor.LookupString(326097455)
                LookupReplacement = StringDecryptor.LookupString(326098652)

            Case StringDecryptor.LookupString(326097499)
                LookupReplacement = StringDecryptor.LookupString(326100697)
            Case StringDecryptor.LookupString(326097495)
                LookupReplacement = StringDecryptor.LookupString(326098652)

            Case StringDecryptor.LookupString(326097475)
                LookupReplacement = StringDecryptor.LookupString(326097520)
            Case StringDecryptor.LookupString(326097513)
                LookupReplacement = StringDecryptor.LookupString(326097510)

            Case StringDecryptor.LookupString(326097822)
                LookupReplacement = StringDecryptor.LookupString(326102954)
            Case StringDecryptor.LookupString(326097803)
                LookupReplacement = StringDecryptor.LookupString(326097848)

            Case StringDecryptor.LookupString(326097841)
                LookupReplacement = StringDecryptor.LookupString(326097838)
            Case StringDecryptor.LookupString(326097831)
                LookupReplacement = StringDecryptor.LookupString(326097876)

            Case StringDecryptor.LookupString(326097869)
                LookupReplacement = StringDecryptor.LookupString(326097914)
            Case StringDecryptor.LookupString(326097907)
                LookupReplacement = StringDecryptor.LookupString(326097888)


            Case StringDecryptor.LookupString(326097689)
                LookupReplacement = StringDecryptor.LookupString(326097686)
            Case StringDecryptor.LookupString(326097679)
                LookupReplacement = StringDecryptor.LookupString(326097724)

            Case StringDecryptor.LookupString(326097717)
                LookupReplacement = StringDecryptor.LookupString(326097698)
            Case StringDecryptor.LookupString(326097755)
                LookupReplacement = StringDecryptor.LookupString(326097736)


            Case StringDecryptor.LookupString(326097729)
                LookupReplacement = StringDecryptor.LookupString(326097790)
            Case StringDecryptor.LookupString(326097783)
                LookupReplacement = StringDecryptor.LookupString(326097764)


            Case StringDecryptor.LookupString(326097053)
                LookupReplacement = StringDecryptor.LookupString(326097034)
            Case StringDecryptor.LookupString(326097027)
                LookupReplacement = StringDecryptor.LookupString(326097072)

            Case StringDecryptor.LookupString(326097065)
                LookupReplacement = StringDecryptor.LookupString(326102928)
            Case StringDecryptor.LookupString(326097062)
                LookupReplacement = StringDecryptor.LookupString(326102928)

            Case StringDecryptor.LookupString(326097107)
                LookupReplacement = StringDecryptor.LookupString(326097088)
            Case StringDecryptor.LookupString(326097145)
                LookupReplacement = StringDecryptor.LookupString(326097142)

            Case StringDecryptor.LookupString(326097135)
                LookupReplacement = StringDecryptor.LookupString(326096924)

            Case StringDecryptor.LookupString(326096917)
                LookupReplacement = StringDecryptor.LookupString(326096898)
            Case StringDecryptor.LookupString(326096955)
                LookupReplacement = StringDecryptor.LookupString(326096936)

            Case StringDecryptor.LookupString(326096929)
                LookupReplacement = StringDecryptor.LookupString(326096990)

            Case StringDecryptor.LookupString(326096983)
                LookupReplacement = StringDecryptor.LookupString(326096964)
            Case StringDecryptor.LookupString(326097021)
                LookupReplacement = StringDecryptor.LookupString(326097002)

            Case StringDecryptor.LookupString(326096995)
                LookupReplacement = StringDecryptor.LookupString(326097296)

            Case StringDecryptor.LookupString(326097289)
                LookupReplacement = StringDecryptor.LookupString(326097286)
            Case StringDecryptor.LookupString(326097343)
                LookupReplacement = StringDecryptor.LookupString(326102360)

            Case StringDecryptor.LookupString(326097324)
                LookupReplacement = StringDecryptor.LookupString(326097369)

            Case StringDecryptor.LookupString(326097361)
                LookupReplacement = StringDecryptor.LookupString(326097358)
            Case StringDecryptor.LookupString(326097350)
                LookupReplacement = StringDecryptor.LookupString(326097395)

            Case StringDecryptor.LookupString(326097387)
                LookupReplacement = StringDecryptor.LookupString(326097176)

            Case StringDecryptor.LookupString(326097168)
                LookupReplacement = StringDecryptor.LookupString(326097165)
            Case StringDecryptor.LookupString(326097157)
                LookupReplacement = StringDecryptor.LookupString(326097202)

            Case StringDecryptor.LookupString(326097194)
                LookupReplacement = StringDecryptor.LookupString(326097191)
            Case StringDecryptor.LookupString(326097247)
                LookupReplacement = StringDecryptor.LookupString(326097228)


            Case StringDecryptor.LookupString(326097220)
                LookupReplacement = StringDecryptor.LookupString(326097265)
            Case StringDecryptor.LookupString(326097257)
                LookupReplacement = StringDecryptor.LookupString(326097254)

            Case StringDecryptor.LookupString(326096542)
                LookupReplacement = StringDecryptor.LookupString(326096523)
            Case StringDecryptor.LookupString(326096515)
                LookupReplacement = StringDecryptor.LookupString(326096560)

            Case StringDecryptor.LookupString(326096552)
                LookupReplacement = StringDecryptor.LookupString(326096549)
            Case StringDecryptor.LookupString(326096605)
                LookupReplacement = StringDecryptor.LookupString(326096586)

            Case StringDecryptor.LookupString(326096578)
                LookupReplacement = StringDecryptor.LookupString(326096639)

            Case StringDecryptor.LookupString(326096631)
                LookupReplacement = StringDecryptor.LookupString(326096612)
            Case StringDecryptor.LookupString(326096412)
                LookupReplacement = StringDecryptor.LookupString(326096393)

            Case StringDecryptor.LookupString(326096385)
                LookupReplacement = StringDecryptor.LookupString(326096446)

            Case StringDecryptor.LookupString(326096438)
                LookupReplacement = StringDecryptor.LookupString(326096419)
            Case StringDecryptor.LookupString(326096475)
                LookupReplacement = StringDecryptor.LookupString(326096456)

            Case StringDecryptor.LookupString(326096448)
                LookupReplacement = StringDecryptor.LookupString(326096509)

            Case StringDecryptor.LookupString(326096501)
                LookupReplacement = StringDecryptor.LookupString(326096482)
            Case StringDecryptor.LookupString(326096794)
                LookupReplacement = StringDecryptor.LookupString(326096791)

            Case StringDecryptor.LookupString(326096783)
                LookupReplacement = StringDecryptor.LookupString(326096828)
            Case StringDecryptor.LookupString(326096820)
                LookupReplacement = StringDecryptor.LookupString(326096801)

            Case StringDecryptor.LookupString(326096857)
                LookupReplacement = StringDecryptor.LookupString(326096854)
            Case StringDecryptor.LookupString(326096846)
                LookupReplacement = StringDecryptor.LookupString(326096891)

            Case StringDecryptor.LookupString(326096883)
                LookupReplacement = StringDecryptor.LookupString(326096864)
            Case StringDecryptor.LookupString(326096664)
                LookupReplacement = StringDecryptor.LookupString(326096661)

            Case StringDecryptor.LookupString(326096653)
                LookupReplacement = StringDecryptor.LookupString(326096698)
            Case StringDecryptor.LookupString(326096690)
                LookupReplacement = StringDecryptor.LookupString(326096687)

            Case StringDecryptor.LookupString(326096679)
                LookupReplacement = StringDecryptor.LookupString(326096724)


            Case StringDecryptor.LookupString(326096716)
                LookupReplacement = StringDecryptor.LookupString(326096761)
            Case StringDecryptor.LookupString(326096753)
                LookupReplacement = StringDecryptor.LookupString(326096750)

            Case StringDecryptor.LookupString(326096742)
                LookupReplacement = StringDecryptor.LookupString(326096019)
            Case StringDecryptor.LookupString(326096011)
                LookupReplacement = StringDecryptor.LookupString(326096056)
            Case StringDecryptor.LookupString(326096048)
                LookupReplacement = StringDecryptor.LookupString(326096045)
            Case StringDecryptor.LookupString(326096037)
                LookupReplacement = StringDecryptor.LookupString(326096082)

            Case StringDecryptor.LookupString(326096074)
                LookupReplacement = StringDecryptor.LookupString(326096071)
            Case StringDecryptor.LookupString(326096127)
                LookupReplacement = StringDecryptor.LookupString(326096108)
            Case StringDecryptor.LookupString(326096100)
                LookupReplacement = StringDecryptor.LookupString(326095889)

            Case StringDecryptor.LookupString(326095881)
                LookupReplacement = StringDecryptor.LookupString(326095878)
            Case StringDecryptor.LookupString(326095934)
                LookupReplacement = StringDecryptor.LookupString(326095915)
            Case StringDecryptor.LookupString(326095907)
                LookupReplacement = StringDecryptor.LookupString(326095952)
            Case StringDecryptor.LookupString(326095944)
                LookupReplacement = StringDecryptor.LookupString(326095941)
            Case StringDecryptor.LookupString(326095997)
                LookupReplacement = StringDecryptor.LookupString(326095978)

            Case StringDecryptor.LookupString(326095970)
                LookupReplacement = StringDecryptor.LookupString(326096287)

            Case StringDecryptor.LookupString(326096279)
                LookupReplacement = StringDecryptor.LookupString(326096260)
            Case StringDecryptor.LookupString(326096316)
                LookupReplacement = StringDecryptor.LookupString(326096297)
            Case StringDecryptor.LookupString(326096289)
                LookupReplacement = StringDecryptor.LookupString(326096350)

            Case StringDecryptor.LookupString(326096342)
                LookupReplacement = StringDecryptor.LookupString(326096323)

            Case StringDecryptor.LookupString(326096379)
                LookupReplacement = StringDecryptor.LookupString(326096360)
            Case StringDecryptor.LookupString(326096352)
                LookupReplacement = StringDecryptor.LookupString(326096157)

            Case StringDecryptor.LookupString(326096149)
                LookupReplacement = StringDecryptor.LookupString(326096130)

            Case StringDecryptor.LookupString(326096186)
                LookupReplacement = StringDecryptor.LookupString(326096183)
            Case StringDecryptor.LookupString(326096175)
                LookupReplacement = StringDecryptor.LookupString(326096220)

            Case StringDecryptor.LookupString(326096212)
                LookupReplacement = StringDecryptor.LookupString(326096193)
            Case StringDecryptor.LookupString(326096249)
                LookupReplacement = StringDecryptor.LookupString(326096246)

            Case StringDecryptor.LookupString(326096238)
                LookupReplacement = StringDecryptor.LookupString(326095515)
            Case StringDecryptor.LookupString(326095507)
                LookupReplacement = StringDecryptor.LookupString(326095488)
            Case StringDecryptor.LookupString(326095544)
                LookupReplacement = StringDecryptor.LookupString(326095541)
            Case StringDecryptor.LookupString(326095533)
                LookupReplacement = StringDecryptor.LookupString(326095578)

            Case StringDecryptor.LookupString(326095570)
                LookupReplacement = StringDecryptor.LookupString(326095567)
            Case StringDecryptor.LookupString(326095559)
                LookupReplacement = StringDecryptor.LookupString(326095604)

            Case StringDecryptor.LookupString(326095596)
                LookupReplacement = StringDecryptor.LookupString(326095385)
            Case StringDecryptor.LookupString(326095377)
                LookupReplacement = StringDecryptor.LookupString(326095374)

            Case StringDecryptor.LookupString(326095366)
                LookupReplacement = StringDecryptor.LookupString(326095411)

            Case StringDecryptor.LookupString(326095403)
                LookupReplacement = StringDecryptor.LookupString(326095448)

            Case StringDecryptor.LookupString(326095440)
                LookupReplacement = StringDecryptor.LookupString(326095437)
            Case StringDecryptor.LookupString(326095429)
                LookupReplacement = StringDecryptor.LookupString(326095474)

            Case StringDecryptor.LookupString(326095466)
                LookupReplacement = StringDecryptor.LookupString(326095463)
            Case StringDecryptor.LookupString(326095775)
                LookupReplacement = StringDecryptor.LookupString(326095756)

            Case StringDecryptor.LookupString(326095748)
                LookupReplacement = StringDecryptor.LookupString(326095793)

            Case StringDecryptor.LookupString(326095785)
                LookupReplacement = StringDecryptor.LookupString(326095782)

            Case StringDecryptor.LookupString(326095838)
                LookupReplacement = StringDecryptor.LookupString(326095819)
            Case StringDecryptor.LookupString(326095811)
                LookupReplacement = StringDecryptor.LookupString(326095856)
            Case StringDecryptor.LookupString(326095848)
                LookupReplacement = StringDecryptor.LookupString(326095845)
            Case StringDecryptor.LookupString(326095645)
                LookupReplacement = StringDecryptor.LookupString(326095626)
            Case StringDecryptor.LookupString(326095618)
                LookupReplacement = StringDecryptor.LookupString(326095679)

            Case StringDecryptor.LookupString(326095671)
                LookupReplacement = StringDecryptor.LookupString(326095652)

            Case StringDecryptor.LookupString(326095708)
                LookupReplacement = StringDecryptor.LookupString(326095689)
            Case StringDecryptor.LookupString(326095681)
                LookupReplacement = StringDecryptor.LookupString(326095742)
            Case StringDecryptor.LookupString(326095734)
                LookupReplacement = StringDecryptor.LookupString(326095715)

            Case StringDecryptor.LookupString(326095003)
                LookupReplacement = StringDecryptor.LookupString(326094984)

            Case StringDecryptor.LookupString(326094976)
                LookupReplacement = StringDecryptor.LookupString(326095037)
            Case StringDecryptor.LookupString(326095029)
                LookupReplacement = StringDecryptor.LookupString(326095010)

            Case StringDecryptor.LookupString(326095066)
                LookupReplacement = StringDecryptor.LookupString(326095063)

            Case StringDecryptor.LookupString(326095055)
                LookupReplacement = StringDecryptor.LookupString(326095100)

            Case StringDecryptor.LookupString(326095092)
                LookupReplacement = StringDecryptor.LookupString(326095073)

            Case StringDecryptor.LookupString(326094873)
                LookupReplacement = StringDecryptor.LookupString(326094870)
            Case StringDecryptor.LookupString(326094862)
                LookupReplacement = StringDecryptor.LookupString(326094907)

            Case StringDecryptor.LookupString(326094899)
                LookupReplacement = StringDecryptor.LookupString(326094880)
            Case StringDecryptor.LookupString(326094936)
                LookupReplacement = StringDecryptor.LookupString(326094933)
            Case Else

                ' An empty result means "no replacement" to ReplaceEncodedTokens.
                LookupReplacement = String.Empty

        End Select


    End Function

    ''' <summary>
    ''' Takes the folder from StorageHelper.ReadIniString with an empty default, and falls back to
    ''' GetPersonalDataFolder when that value is empty or names no existing directory. The Length
    ''' test comes first, so DirectoryExists never receives an empty string. NormalizeDataFolder
    ''' then adds the trailing separator in every branch.
    ''' </summary>
    Public Sub InitializeDataFolder()
        DataFolder = StorageHelper.ReadIniString(StringDecryptor.LookupString(326094925), StringDecryptor.LookupString(326094970), String.Empty)


        If DataFolder.Length = 0 Then
            DataFolder = GetPersonalDataFolder()
        ElseIf DirectoryExists(DataFolder) = False Then
            DataFolder = GetPersonalDataFolder()
        End If

        NormalizeDataFolder()

    End Sub

    ''' <summary>
    ''' Running this twice changes nothing, since a DataFolder already ending with the separator is
    ''' left as is; a Nothing DataFolder becomes the separator alone, because Right returns "" for
    ''' Nothing and concatenation treats Nothing as empty.
    ''' </summary>
    Public Sub NormalizeDataFolder()

        If Right(DataFolder, 1) <> StringDecryptor.LookupString(326098344) Then DataFolder = DataFolder & StringDecryptor.LookupString(326098344)

    End Sub

    ''' <summary>
    ''' Returns a fixed message for 28 specific codes, 0 to 7, 9, and scattered values up to 78; any
    ''' other code, 8 included, gets one shared default message.
    ''' </summary>
    Public Function GetStatusText(ByVal code As Integer) As String

        Select Case (code)

            Case 0
                GetStatusText = StringDecryptor.LookupString(326094964)
            Case 1
                GetStatusText = StringDecryptor.LookupString(326094946)
            Case 2
                GetStatusText = StringDecryptor.LookupString(326095245)
            Case 3
                GetStatusText = StringDecryptor.LookupString(326095295)

            Case 4
                GetStatusText = StringDecryptor.LookupString(326095267)
            Case 5
                GetStatusText = StringDecryptor.LookupString(326095317)
            Case 6
                GetStatusText = StringDecryptor.LookupString(326095345)
            Case 7
                GetStatusText = StringDecryptor.LookupString(326095132)
            Case 9
                GetStatusText = StringDecryptor.LookupString(326095106)
            Case 18
                GetStatusText = StringDecryptor.LookupString(326095149)
            Case 21
                GetStatusText = StringDecryptor.LookupString(326095190)
            Case 22
                GetStatusText = StringDecryptor.LookupString(326095224)
            Case 23
                GetStatusText = StringDecryptor.LookupString(326095202)
            Case 26
                GetStatusText = StringDecryptor.LookupString(326086292)
            Case 27
                GetStatusText = StringDecryptor.LookupString(326086277)
            Case 28
                GetStatusText = StringDecryptor.LookupString(326086313)
            Case 33
                GetStatusText = StringDecryptor.LookupString(326086354)
            Case 34
                GetStatusText = StringDecryptor.LookupString(326086340)
            Case 36
                GetStatusText = StringDecryptor.LookupString(326086378)
            Case 37
                GetStatusText = StringDecryptor.LookupString(326086164)
            Case 42
                GetStatusText = StringDecryptor.LookupString(326086193)
            Case 47
                GetStatusText = StringDecryptor.LookupString(326086191)
            Case 48
                GetStatusText = StringDecryptor.LookupString(326086216)
            Case 52
                GetStatusText = StringDecryptor.LookupString(326086269)
            Case 56
                GetStatusText = StringDecryptor.LookupString(326086255)
            Case 61
                GetStatusText = StringDecryptor.LookupString(326086544)
            Case 63
                GetStatusText = StringDecryptor.LookupString(326086587)
            Case 78
                GetStatusText = StringDecryptor.LookupString(326086563)
            Case Else
                GetStatusText = StringDecryptor.LookupString(326086607)
        End Select


    End Function

    ''' <summary>
    ''' Negative input returns a fixed text; otherwise the Hours, Minutes and Seconds fields of a
    ''' TimeSpan fill a fixed format string with three arguments. TimeSpan.Hours runs from 0 to 23,
    ''' so whole days drop out: 3725 seconds gives 1, 2, 5, and 90061 seconds, one day plus 3661
    ''' seconds, gives 1, 1, 1.
    ''' </summary>
    Public Function FormatDuration(ByVal seconds As Long) As String
        If seconds < 0 Then
            FormatDuration = StringDecryptor.LookupString(326086644)
        Else
            FormatDuration = String.Format(StringDecryptor.LookupString(326086627), TimeSpan.FromSeconds(seconds).Hours, TimeSpan.FromSeconds(seconds).Minutes, TimeSpan.FromSeconds(seconds).Seconds)
        End If
    End Function

#Region "DOWNLOAD URL FILE AND SAVE LOCALLY AS FILENAME (SET PROXY SETTING WITH OPTION IN SETTING FORM)"


    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    ''' <summary>
    ''' ANSI entry points of WinINet with handles declared as 32-bit Integer; FetchUrlContent is the
    ''' only caller of InternetOpen, InternetOpenUrl, InternetReadFile and InternetCloseHandle in
    ''' this module.
    ''' </summary>
    Private Declare Function InternetOpen Lib "wininet.dll" Alias "InternetOpenA" (ByVal sAgent As String, ByVal lAccessType As Integer, ByVal sProxyName As String, ByVal sProxyBypass As String, ByVal lFlags As Integer) As Integer

    Private Declare Function InternetOpenUrl Lib "wininet.dll" Alias "InternetOpenUrlA" (ByVal hInternetSession As Integer, ByVal sUrl As String, ByVal sHeaders As String, ByVal lHeadersLength As Integer, ByVal lFlags As Integer, ByVal lContext As Integer) As Integer


    Private Declare Function InternetReadFile Lib "wininet.dll" (ByVal hFile As Integer, ByVal sBuffer As String, ByVal lNumBytesToRead As Integer, ByRef lNumberOfBytesRead As Integer) As Short
    Private Declare Function InternetCloseHandle Lib "wininet.dll" (ByVal hInet As Integer) As Short


    Private Declare Function URLDownloadToFile Lib "urlmon" Alias "URLDownloadToFileA" (ByVal pCaller As Integer, ByVal szURL As String, ByVal szFileName As String, ByVal dwReserved As Integer, ByVal lpfnCB As Integer) As Integer

    Private Declare Function URLDownloadToCacheFile Lib "urlmon.dll" Alias "URLDownloadToCacheFileA" (ByVal lpUnkCaller As Integer, ByVal szURL As String, ByVal szFileName As String, ByVal cchFileName As Integer, ByVal dwReserved As Integer, ByVal pBSC As Integer) As Integer

    Private Declare Function InternetSetOption Lib "wininet.dll" Alias "InternetSetOptionA" (ByVal hInternet As Integer, ByVal dwOption As Integer, ByRef lpBuffer As IntPtr, ByVal dwBufferLength As Integer) As Integer


#End Region

    ''' <summary>
    ''' Declare Auto selects the Unicode or ANSI GetShortPathName at run time; the StringBuilder is
    ''' the output buffer and cchBuffer gives its capacity in characters.
    ''' </summary>
    Private Declare Auto Function GetShortPathName Lib "kernel32.dll" (ByVal lpszLongPath As String, ByVal lpszShortPath As System.Text.StringBuilder, ByVal cchBuffer As Integer) As Integer
End Module
