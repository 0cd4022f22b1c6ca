' Searches a list of sites for a keyword on a background thread and reports each distinct video it
' finds through events. StartWorker stores the keyword, search mode, page count and "|"-separated
' site list, then starts a thread that runs ExtractResult, which calls one Scan routine for each
' matching site name, in list order. Each Scan routine picks an Order string from the search mode
' and runs the site's Fetch routine through delegate BeginInvoke, polling the returned
' IAsyncResult values until its pages are done. Each Fetch routine downloads one results page,
' cuts it into entries, pulls fields out of each entry and raises ResultFound for every address
' not yet in m_ReportedAddresses. That list, StopRequested and the settings fields are shared by
' the worker thread and every pool thread running a fetch.
Imports System.Runtime.Remoting.Messaging

''' <summary>
''' Holds the settings of one run and the addresses reported so far. ExtractResult clears
''' m_ReportedAddresses at the start of each run, so repeats are only suppressed within a single
''' run, and an address found in an earlier run is reported again.
''' </summary>
Public NotInheritable Class SearchWorker

#Region "Events"

    ''' <summary>
    ''' Started is raised from ExtractResult on the worker thread, after the reported-address list
    ''' has been cleared and before any site name is looked at.
    ''' </summary>
    Public Delegate Sub StartedHandler()
    Public Delegate Sub MessageHandler(ByVal Text As String)
    ''' <summary>
    ''' Arguments arrive in the order address, title, description, image, uploader, duration, views,
    ''' site name, extra. Extra is String.Empty from every site except the fallback pages. Several
    ''' sites pass one shared looked-up string for fields they do not read from the entry.
    ''' </summary>
    Public Delegate Sub ResultHandler(ByVal VideoAddress As String, ByVal Title As String, ByVal Description As String, ByVal ImageAddress As String, ByVal Uploader As String, ByVal Duration As String, ByVal Views As String, ByVal SiteName As String, ByVal Extra As String)
    Public Delegate Sub FinishedHandler()

    Public Event Started As StartedHandler
    Public Event Message As MessageHandler
    ''' <summary>
    ''' ResultFound is raised inside the Fetch routines, which run on pool threads started by
    ''' BeginInvoke, not on the worker thread. Handlers therefore run on those threads, and for the
    ''' primary site up to three pages can raise it at once.
    ''' </summary>
    Public Event ResultFound As ResultHandler
    ''' <summary>
    ''' Finished is raised from the Finally block of ExtractResult on the worker thread, after
    ''' IsRunning has already been set back to False.
    ''' </summary>
    Public Event Finished As FinishedHandler

#End Region

#Region "Globale Variables"

    ''' <summary>
    ''' This class only reads StopRequested. Each Scan loop checks it before starting another page,
    ''' and each Fetch loop checks it before each entry. Setting it stops new pages, but the Scan
    ''' routines still wait for fetches already started. StartWorker does not reset it, so a True
    ''' left from an earlier stop makes every loop exit on its first check.
    ''' </summary>
    Public StopRequested As Boolean
    ''' <summary>
    ''' Replaced on every StartWorker call, so it refers only to the thread started last.
    ''' </summary>
    Dim m_WorkerThread As Threading.Thread
    Dim m_Keyword As String
    ''' <summary>
    ''' Each Scan routine maps the values 0, 1 and 2 to its own Order string. Every routine starts
    ''' from String.Empty, so any other value sends an empty Order.
    ''' </summary>
    Dim m_SearchMode As Integer
    ''' <summary>
    ''' Kept as a Long. ScanPrimaryPages uses it as a Long, while the other Scan routines convert it
    ''' with CInt, which throws OverflowException above Integer.MaxValue.
    ''' </summary>
    Dim m_PageCount As Long
    ''' <summary>
    ''' Split on "|" by ExtractResult, and each part is upper-cased before it is compared.
    ''' </summary>
    Dim m_SiteList As String
    ''' <summary>
    ''' Addresses reported in the current run. Contains searches it and the Fetch routines add to
    ''' it. It is shared by every fetch of every site in the run, so an address found by one site is
    ''' not reported again by a later one.
    ''' </summary>
    Dim m_ReportedAddresses As New ArrayList

    ''' <summary>
    ''' Set to 0 at the start of a run, after the primary-site check for each name, and at the start
    ''' of every Scan routine except ScanPrimaryPages.
    ''' </summary>
    Private NowInLevel As Integer
    ''' <summary>
    ''' Set to True on the worker thread when ExtractResult begins, so it can still read False for a
    ''' moment after StartWorker returns.
    ''' </summary>
    Public IsRunning As Boolean = False

#End Region

#Region "Thread delegate"

    ''' <summary>
    ''' There are fourteen delegate types with the same signature, one per site. Each Scan routine
    ''' invokes its own type, and the matching Done callback casts AsyncResult.AsyncDelegate back to
    ''' that same type. Pairing a routine with another site's callback would make that cast throw
    ''' InvalidCastException.
    ''' </summary>
    Private Delegate Sub FetchPrimaryHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchQueryHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchListingHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchDetailHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchSummaryHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchTitlesHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchExtractsHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchLinksHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchRecordsHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchEntriesHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchBatchHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchRangeHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchArchiveHandler(ByVal PageNumber As Integer, ByVal Order As String)
    Private Delegate Sub FetchFallbackHandler(ByVal PageNumber As Integer, ByVal Order As String)

#End Region

#Region "Public function"

    ''' <summary>
    ''' Compares VideoAddress with each stored address in insertion order and returns True at the
    ''' first equal one. On an empty list the loop body never runs, so the result stays False. Each
    ''' call walks the whole list when the address is new, so the cost of a check grows with the
    ''' number of results already reported in the run.
    ''' </summary>
    Public Function Contains(ByVal VideoAddress As String) As Boolean
        Contains = False
        For Index As Integer = 0 To m_ReportedAddresses.Count - 1
            If m_ReportedAddresses(Index) = VideoAddress Then
                Contains = True
                Exit For
            End If
        Next
    End Function

#End Region

#Region "Private function"

    ''' <summary>
    ''' Body of the worker thread. It runs every site named in m_SiteList in the order given.
    ''' Each site finishes its pages before the next one starts.
    ''' </summary>
    Private Sub ExtractResult()
        ' All site scans run inside this Try, so the first exception from any Scan routine ends
        ' the whole loop over site names.
        Try
            ' IsRunning is set here on the worker thread rather than in StartWorker.
            IsRunning = True
            NowInLevel = 0
            ' Clearing happens before Started is raised, so a Started handler already sees an
            ' empty list.
            m_ReportedAddresses.Clear()
            RaiseEvent Started()
            ' A Nothing m_SiteList throws here and goes straight to the Catch, so only Started and
            ' Finished are raised. Split keeps empty parts, so "A||B" gives three names, the
            ' middle one empty.
            Dim SiteNames() As String = m_SiteList.Split("|"c)
            If SiteNames.GetLength(0) > 0 Then
                ' Names are handled one after another. Each Scan routine waits for its own fetches
                ' before it returns, so the next name is only tried after the previous site's
                ' pages are finished or stopped.
                For SiteIndex As Integer = 0 To SiteNames.GetLength(0) - 1
                    Dim SiteName As String = SiteNames(SiteIndex)
                    ' The checks are separate If blocks, not ElseIf, so every name is compared
                    ' against every known site string. A site named twice in the list is scanned
                    ' twice, and the second scan reports only addresses not seen yet.
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102029) Then
                        ScanPrimaryPages()
                    End If
                    ' NowInLevel is reset between the primary-site check and the remaining checks.
                    NowInLevel = 0
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102075) Then
                        ScanQueryPages()
                    End If
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102061) Then
                        ScanListingPages()
                    End If
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102107) Then
                        ScanFallbackPages()
                    End If
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102090) Then
                        ScanDetailPages()
                    End If
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102137) Then
                        ScanSummaryPages()
                    End If
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102135) Then
                        ScanTitlePages()
                    End If
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102463) Then
                        ScanLinkPages()
                    End If
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102115) Then
                        ScanExtractPages()
                    End If
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102418) Then
                        ScanRecordPages()
                    End If
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102401) Then
                        ScanEntryPages()
                    End If
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102443) Then
                        ScanBatchPages()
                    End If
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102489) Then
                        ScanRangePages()
                    End If
                    If SiteName.ToUpper = StringDecryptor.LookupString(326102487) Then
                        ScanArchivePages()
                    End If
                Next
            End If
        Catch ex As Exception
            ' Only the message text reaches the status bar, through MainForm.changeBarErrorText,
            ' and it is called from the worker thread.
            MainForm.changeBarErrorText(ex.Message)
        Finally
            ' The Finally block always clears IsRunning and raises Finished, including when a site
            ' throws. Its exception is shown on the status bar, and the remaining sites in the list
            ' are not run.
            IsRunning = False
            RaiseEvent Finished()
        End Try
    End Sub

#End Region

#Region "Primary pages"

    ''' <summary>
    ''' EndInvoke is paired with every BeginInvoke to finish the asynchronous call. Any exception
    ''' thrown inside FetchPrimaryPage is rethrown here, on the callback thread, and shown on the
    ''' status bar.
    ''' </summary>
    Private Sub PrimaryPageDone(ByVal Result As IAsyncResult)
        Try
            ' The IAsyncResult from a delegate BeginInvoke is an AsyncResult, whose AsyncDelegate
            ' is the delegate instance that was invoked. Calling EndInvoke on it ends the call and
            ' rethrows anything the fetch threw.
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchPrimaryHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one results page of the primary site for PageNumber and Order, walks its entries
    ''' from the start, and reports each address not yet seen. It runs on a pool thread, and
    ''' ScanPrimaryPages may run up to three of these at once. Any exception from the download or
    ''' the parsing leaves through EndInvoke in PrimaryPageDone.
    ''' </summary>
    Private Sub FetchPrimaryPage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views As String
        Dim CharCode As Integer
        Dim Address As String = StringDecryptor.LookupString(326102293)
        Dim VideoAddress, ImageAddress As String
        Dim Position As Integer
        Dim Entry, RawDescription, Title, Duration, EntryEnd As String
        Dim SavedPosition As Long
        ' The keyword goes in with one looked-up substring replaced by another, followed by the
        ' page parameter, the page number and then Order. Str puts a leading space before a
        ' non-negative number, so Trim is needed: Str(3) gives " 3", and Trim turns it into "3".
        Address = Address & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352)) & StringDecryptor.LookupString(326102344) & Trim(Str(PageNumber)) & Order
        ' The whole page is downloaded before any parsing starts. A failing download throws out of
        ' this method, so no entry of this page is reported.
        PageString = Utilities.DownloadPage(Address)
        Enabled = True
        ' Parsing starts at position 1, and Position is handed to ExtractBetween on each pass.
        Position = 1
        While Enabled
            ' This check runs before each entry. Once StopRequested is set, the rest of this page
            ' is dropped.
            If StopRequested Then Exit While
            ' EntryEnd is the same looked-up string as the start marker, so an entry runs from one
            ' start marker up to the next.
            EntryEnd = StringDecryptor.LookupString(326102341)
            ' SavedPosition keeps the starting point so that the retry below searches from the
            ' same place as the first attempt.
            SavedPosition = Position
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326102341), EntryEnd)
            ' The last entry on the page has no further start marker after it, so the first search
            ' comes back empty. The retry uses a different end marker to capture that final entry.
            If Entry.Length = 0 Then
                Position = CInt(SavedPosition)
                Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326102341), StringDecryptor.LookupString(326101658))
            End If
            ' When both searches come back empty, no entries are left and the loop ends.
            If Entry = String.Empty Then
                Enabled = False
            Else
                VideoAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                ' If the first 23 characters differ from the looked-up prefix, the address is
                ' treated as relative. It is rebuilt by putting the prefix in front of a fresh
                ' extraction of the same field.
                If Left(VideoAddress, 23) <> StringDecryptor.LookupString(326101695) Then
                    VideoAddress = StringDecryptor.LookupString(326101695) & FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                End If
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101724), StringDecryptor.LookupString(326102928), 1, True)
                ' LCase on both sides makes this test case-insensitive. If the first image field
                ' contains the looked-up string, the image address is read from a different field
                ' instead.
                If InStr(LCase(ImageAddress), LCase(StringDecryptor.LookupString(326101704))) > 0 Then
                    ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101753), StringDecryptor.LookupString(326102928), 1, True)
                End If
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101751), StringDecryptor.LookupString(326102928), 2, True)
                ' Encoded tokens are replaced before the two looked-up strings are removed, so
                ' those strings are also removed when they only appear after decoding.
                Title = Utilities.ReplaceEncodedTokens(Title)
                Title = FieldExtractor.ReplaceText(Title, StringDecryptor.LookupString(326101733), String.Empty)
                Title = FieldExtractor.ReplaceText(Title, StringDecryptor.LookupString(326101535), String.Empty)
                ' Removes Chr(1) through Chr(31), the ASCII control characters, including tab,
                ' line feed and carriage return. A title split over lines is joined without a
                ' space: "A" & vbCrLf & "B" becomes "AB". Chr(0) is not in the range, so it stays.
                For CharCode = 1 To 31
                    Title = FieldExtractor.ReplaceText(Title, Chr(CharCode), String.Empty)
                Next
                RawDescription = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101514), StringDecryptor.LookupString(326101545), 1, True)
                Description = RawDescription
                Description = FieldExtractor.ReplaceText(Description, StringDecryptor.LookupString(326102581), String.Empty)
                Description = FieldExtractor.ReplaceText(Description, StringDecryptor.LookupString(326101540), String.Empty)
                Description = FieldExtractor.ReplaceText(Description, StringDecryptor.LookupString(326101596), String.Empty)
                ' Trim from Microsoft.VisualBasic strips only spaces, and it runs before the
                ' control characters are removed. So "x " & vbLf keeps its inner space and ends up
                ' as "x ".
                Description = Trim(Description)
                Description = Utilities.ReplaceEncodedTokens(Description)
                Description = FieldExtractor.ReplaceText(Description, StringDecryptor.LookupString(326101733), String.Empty)
                Description = FieldExtractor.ReplaceText(Description, StringDecryptor.LookupString(326101535), String.Empty)
                ' This uses the same control-character pass as the title, applied to the
                ' description after token replacement.
                For CharCode = 1 To 31
                    Description = FieldExtractor.ReplaceText(Description, Chr(CharCode), String.Empty)
                Next
                Duration = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101588), StringDecryptor.LookupString(326101574), 1, True)
                ' Duration is trimmed first, and then two looked-up strings are removed from it.
                Duration = Trim(Duration)
                Duration = FieldExtractor.ReplaceText(Duration, StringDecryptor.LookupString(326101619), String.Empty)
                Duration = FieldExtractor.ReplaceText(Duration, StringDecryptor.LookupString(326101600), String.Empty)
                ' Views uses the same end marker as Duration, with its own start marker.
                Views = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101918), StringDecryptor.LookupString(326101574), 1, True)
                Uploader = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101889), StringDecryptor.LookupString(326101940), 1, True)
                Uploader = Trim(Uploader)
                ' Addresses are checked and added here, and the check applies to every site, so an
                ' address reported by an earlier site in the list is not reported again.
                ' Three pages of this site are parsed at once, so the check and the add are made
                ' under one lock.
                SyncLock m_ReportedAddresses
                    If Not Contains(VideoAddress) Then
                        m_ReportedAddresses.Add(VideoAddress)
                        ' The SiteName argument is the same looked-up string that ExtractResult
                        ' matched to choose this site, and Extra is empty.
                        RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326102029), String.Empty)
                    End If
                End SyncLock
            End If
        End While
    End Sub

    ''' <summary>
    ''' Fetches m_PageCount pages of the primary site with up to three downloads in flight. It returns
    ''' only when every started download has completed.
    ''' </summary>
    Private Sub ScanPrimaryPages()
        ' Mode 2 and mode 1 each set an Order string. Any other value, including 0, leaves Order
        ' empty.
        Dim Order As String = String.Empty
        If m_SearchMode = 2 Then
            Order = StringDecryptor.LookupString(326101922)
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326102009)
        End If
        ' PageCount stays a Long here, so no CInt overflow can occur. Zero becomes 1, and a
        ' negative value skips the loop, so nothing is fetched or waited for.
        Dim PageCount As Long = m_PageCount
        If PageCount = 0 Then
            PageCount = 1
        End If
        ' There is one delegate instance per slot. Each BeginInvoke returns its own IAsyncResult,
        ' which is kept in Results so the slot can tell when its page is done.
        Dim Fetch1 As New FetchPrimaryHandler(AddressOf FetchPrimaryPage)
        Dim Fetch2 As New FetchPrimaryHandler(AddressOf FetchPrimaryPage)
        Dim Fetch3 As New FetchPrimaryHandler(AddressOf FetchPrimaryPage)
        Dim Results(2) As IAsyncResult
        ' InPage starts at 1 here, whereas the other Scan routines start at 0.
        Dim InPage As Long = 1
        ' Pages are handed out in increasing order to whichever slot is empty or finished. For
        ' example, with m_PageCount = 5, pages 1 to 3 start on the first pass, and pages 4 and 5 start
        ' as slots free up.
        While InPage <= PageCount
            ' Stopping only halts new pages. The wait loop after the While still waits for every
            ' page already started.
            If StopRequested Then Exit While
            ' An empty slot takes the next page at once. A filled slot takes one only after its
            ' previous call has completed.
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    ' CInt narrows the Long page number for the delegate. PrimaryPageDone is the
                    ' callback that ends the call, and no state object is passed.
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf PrimaryPageDone, Nothing)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf PrimaryPageDone, Nothing)
                InPage += 1
            End If
            If Results(1) Is Nothing Then
                If InPage <= PageCount Then
                    Results(1) = Fetch2.BeginInvoke(CInt(InPage), Order, AddressOf PrimaryPageDone, Nothing)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(1).IsCompleted Then
                Results(1) = Fetch2.BeginInvoke(CInt(InPage), Order, AddressOf PrimaryPageDone, Nothing)
                InPage += 1
            End If
            If Results(2) Is Nothing Then
                If InPage <= PageCount Then
                    Results(2) = Fetch3.BeginInvoke(CInt(InPage), Order, AddressOf PrimaryPageDone, Nothing)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(2).IsCompleted Then
                Results(2) = Fetch3.BeginInvoke(CInt(InPage), Order, AddressOf PrimaryPageDone, Nothing)
                InPage += 1
            End If
            ' There is a 100 ms pause between passes, so free slots are refilled within about a
            ' tenth of a second.
            Threading.Thread.Sleep(100)
        End While
        ' ResultFound is raised inside FetchPrimaryPage, so once every started call reports
        ' IsCompleted, this site will raise no more results. This wait keeps them from arriving
        ' after ExtractResult has moved to the next site or raised Finished.
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                ' The poll repeats every 500 ms with no timeout and no StopRequested check, so a
                ' download that never returns holds the run here.
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Sub

#End Region

#Region "Query pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchQueryPage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub QueryPageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchQueryHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page from the query site and reports each new address on it. ScanQueryPages
    ''' starts a new call only after the previous one completed, so at most one of these runs at a
    ''' time.
    ''' </summary>
    Private Sub FetchQueryPage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views As String
        ' Here Order sits between the base and the next looked-up part, whereas the primary site
        ' appends Order last.
        Dim Address As String = StringDecryptor.LookupString(326101789) & Order & StringDecryptor.LookupString(326101822)
        Dim VideoAddress, ImageAddress, Position, Entry, Title, Duration As String
        Dim SavedPosition As Long
        ' The keyword substitution is the same as the primary site's, but a different page
        ' parameter comes before the trimmed page number.
        Address = Address & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352)) & StringDecryptor.LookupString(326102878) & Trim(Str(PageNumber))
        PageString = Utilities.DownloadPage(Address)
        Enabled = True
        ' Position is a String in this routine. It is converted with CLng when saved and with CStr
        ' when restored.
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            ' Start and end markers are the same looked-up string, so an entry runs to the next
            ' one. The retry below, with another end marker, picks up the last entry on the page.
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326101805), StringDecryptor.LookupString(326101805))
            If Entry.Length = 0 Then
                Position = CStr(SavedPosition)
                Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326101805), StringDecryptor.LookupString(326101831))
            End If
            If Entry = String.Empty Then
                Enabled = False
            Else
                ' This is a second stop check after an entry has been found, before its fields are
                ' extracted.
                If StopRequested Then Exit While
                ' The prefix added here is the same looked-up string the request address starts
                ' with, and it is always prepended.
                VideoAddress = StringDecryptor.LookupString(326101789) & FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101869), StringDecryptor.LookupString(326102928), 1, True)
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101751), StringDecryptor.LookupString(326102928), 1, True)
                ' The description is taken between its own markers, has four looked-up strings
                ' removed and is then trimmed. Unlike the primary site, no token replacement or
                ' control-character pass is applied.
                Description = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101150), StringDecryptor.LookupString(326101160), 1, True)
                Description = FieldExtractor.ReplaceText(Description, StringDecryptor.LookupString(326101157), String.Empty)
                Description = FieldExtractor.ReplaceText(Description, StringDecryptor.LookupString(326101540), String.Empty)
                Description = FieldExtractor.ReplaceText(Description, StringDecryptor.LookupString(326101596), String.Empty)
                Description = FieldExtractor.ReplaceText(Description, StringDecryptor.LookupString(326101213), String.Empty)
                Description = Trim(Description)
                Views = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101193), StringDecryptor.LookupString(326101160), 1, True)
                Duration = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101242), StringDecryptor.LookupString(326101220), 1, True)
                Uploader = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101020), StringDecryptor.LookupString(326101160), 1, True)
                ' The check and the add are two separate steps on the shared list.
                If Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    ' The SiteName passed is the same looked-up string ExtractResult matched for
                    ' this site.
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326102075), String.Empty)
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' This is Public, and if it is called directly instead of from ExtractResult, IsRunning is not
    ''' set, Started and Finished are not raised, and m_ReportedAddresses is not cleared first. It
    ''' reads the settings last stored by StartWorker.
    ''' </summary>
    Public Function ScanQueryPages() As Long
        NowInLevel = 0
        ' CInt throws OverflowException for an m_PageCount above Integer.MaxValue. Inside
        ' ExtractResult that ends the whole run.
        Dim PageCount As Integer = CInt(m_PageCount)
        If PageCount = 0 Then
            PageCount = 1
        End If
        Dim Order As String = String.Empty
        ' Modes 0 and 1 each set an Order string. Mode 2, and any other value, sends an empty
        ' Order.
        If m_SearchMode = 0 Then
            Order = StringDecryptor.LookupString(326101006)
        End If
        If m_SearchMode = 2 Then
            Order = String.Empty
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326101055)
        End If
        Dim Fetch1 As New FetchQueryHandler(AddressOf FetchQueryPage)
        Dim Fetch2 As New FetchQueryHandler(AddressOf FetchQueryPage)
        Dim Fetch3 As New FetchQueryHandler(AddressOf FetchQueryPage)
        Dim Results(2) As IAsyncResult
        ' InPage starts at 0, so pages 0 through PageCount are requested, one more call than
        ' PageCount. For example, m_PageCount = 3 gives pages 0, 1, 2 and 3, and m_PageCount = 0
        ' is raised to 1 and gives pages 0 and 1.
        Dim InPage As Long
        While InPage <= PageCount
            If StopRequested Then Exit While
            ' Only Results(0) is ever assigned, so each page starts only after the previous call
            ' completed. The sleeps after a start and at the end of each pass put at least 200 ms
            ' between starts.
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf QueryPageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf QueryPageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        ' Results(1) and Results(2) stay Nothing, so this loop only waits on slot 0.
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Listing pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchListingPage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub ListingPageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchListingHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page of the listing site. Entries are read with a single pair of markers and
    ''' no retry, and each new address is reported with an empty uploader.
    ''' </summary>
    Private Sub FetchListingPage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views As String
        ' Order follows the base directly, and the keyword, page parameter and page number come
        ' after it.
        Dim Address As String = StringDecryptor.LookupString(326101038) & Order
        Dim VideoAddress, ImageAddress, Position, Entry, Title, Duration As String
        Dim SavedPosition As Long
        Address = Address & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352)) & StringDecryptor.LookupString(326102344) & Trim(Str(PageNumber))
        PageString = Utilities.DownloadPage(Address)
        Enabled = True
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            ' Entries run from one looked-up start marker to a different end marker. An empty
            ' result means no further entry, so no second search is made.
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326101058), StringDecryptor.LookupString(326101105))
            If Entry = String.Empty Then
                Enabled = False
            Else
                If StopRequested Then Exit While
                ' The prefix here is a different looked-up string from the request base.
                VideoAddress = StringDecryptor.LookupString(326101101) & FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101386), StringDecryptor.LookupString(326102928), 1, True)
                ' The title is narrowed in two steps. The first GetField takes a block from the
                ' entry, and the second takes the text inside that block.
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101435), StringDecryptor.LookupString(326101430), 1, True)
                Title = FieldExtractor.GetField(Title, StringDecryptor.LookupString(326101410), StringDecryptor.LookupString(326101466), 1, True)
                ' The description is a copy of the title, since no separate description is read
                ' for this site.
                Description = Title
                Views = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101193), StringDecryptor.LookupString(326101461), 1, True)
                Duration = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101441), StringDecryptor.LookupString(326101220), 1, True)
                ' This uses Replace from Microsoft.VisualBasic rather than
                ' FieldExtractor.ReplaceText to remove a looked-up string from the duration.
                Duration = Replace(Duration, StringDecryptor.LookupString(326101503), String.Empty)
                Uploader = String.Empty
                If Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326102061), String.Empty)
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Unlike ScanQueryPages, a zero page count is not raised to 1. So m_PageCount = 0 gives one
    ''' fetch of page 0, and m_PageCount = 2 gives pages 0, 1 and 2.
    ''' </summary>
    Public Function ScanListingPages() As Long
        NowInLevel = 0
        Dim PageCount As Integer = CInt(m_PageCount)
        Dim Order As String = String.Empty
        ' Each of modes 0, 1 and 2 has its own Order string. Any other value sends an empty Order.
        If m_SearchMode = 0 Then
            Order = StringDecryptor.LookupString(326101483)
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326101268)
        End If
        If m_SearchMode = 2 Then
            Order = StringDecryptor.LookupString(326101304)
        End If
        Dim Fetch1 As New FetchListingHandler(AddressOf FetchListingPage)
        Dim Fetch2 As New FetchListingHandler(AddressOf FetchListingPage)
        Dim Fetch3 As New FetchListingHandler(AddressOf FetchListingPage)
        Dim Results(2) As IAsyncResult
        Dim InPage As Long
        ' This uses the same one-slot scheduling as ScanQueryPages: only Results(0) is used, and a
        ' page starts after the previous one completed.
        While InPage <= PageCount
            If StopRequested Then Exit While
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf ListingPageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf ListingPageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Detail pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchDetailPage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub DetailPageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchDetailHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page of the detail site, cuts out one section of it, and reports each new
    ''' address found in that section.
    ''' </summary>
    Private Sub FetchDetailPage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views, Address, VideoAddress, ImageAddress, Position, Entry, Title, Duration As String
        Dim SavedPosition As Long
        Address = StringDecryptor.LookupString(326101292) & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352))
        ' For this site, Order follows the keyword, and the page parameter and number come after
        ' it.
        Address &= Order
        Address = Address & StringDecryptor.LookupString(326102344) & Trim(Str(PageNumber))
        PageString = Utilities.DownloadPage(Address)
        ' Only the part of the page that GetField returns between the two section markers is
        ' parsed, so entries elsewhere on the page are never seen.
        PageString = FieldExtractor.GetField(PageString, StringDecryptor.LookupString(326101316), StringDecryptor.LookupString(326101353), 1, True)
        Enabled = True
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            ' The entry markers are the same looked-up strings the summary site uses.
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326101349), StringDecryptor.LookupString(326100639))
            If Entry = String.Empty Then
                Enabled = False
            Else
                If StopRequested Then Exit While
                ' The address is the looked-up prefix plus the extracted field, and the image
                ' field uses its own end marker.
                VideoAddress = StringDecryptor.LookupString(326100618) & FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100648), StringDecryptor.LookupString(326100697), 1, True)
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100689), StringDecryptor.LookupString(326102928), 1, True)
                Description = Title
                ' Views and Duration share the same end marker but start at different markers.
                Views = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100685), StringDecryptor.LookupString(326101220), 1, True)
                Duration = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100733), StringDecryptor.LookupString(326101220), 1, True)
                Uploader = String.Empty
                If Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    ' The SiteName passed is the same looked-up string ExtractResult matched for
                    ' this site.
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326102090), String.Empty)
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Pages 0 through m_PageCount are fetched one at a time through slot 0. CInt throws
    ''' OverflowException above Integer.MaxValue.
    ''' </summary>
    Public Function ScanDetailPages() As Long
        NowInLevel = 0
        Dim PageCount As Integer = CInt(m_PageCount)
        Dim Order As String = String.Empty
        ' Mode 0 sends an empty Order, and modes 1 and 2 each send a looked-up string.
        If m_SearchMode = 0 Then
            Order = String.Empty
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326100715)
        End If
        If m_SearchMode = 2 Then
            Order = StringDecryptor.LookupString(326100711)
        End If
        Dim Fetch1 As New FetchDetailHandler(AddressOf FetchDetailPage)
        Dim Fetch2 As New FetchDetailHandler(AddressOf FetchDetailPage)
        Dim Fetch3 As New FetchDetailHandler(AddressOf FetchDetailPage)
        Dim Results(2) As IAsyncResult
        Dim InPage As Long
        While InPage <= PageCount
            If StopRequested Then Exit While
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf DetailPageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf DetailPageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Summary pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchSummaryPage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub SummaryPageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchSummaryHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page of the summary site and reads each entry in the section between two
    ''' markers. Several fields are narrowed in more than one step.
    ''' </summary>
    Private Sub FetchSummaryPage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views, Address, VideoAddress, ImageAddress, Position, Entry, Title, Duration As String
        Dim SavedPosition As Long
        Address = StringDecryptor.LookupString(326100499) & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352))
        Address &= Order
        ' The page parameter differs from the one the detail site uses, while the keyword and
        ' Order come first in the same way.
        Address = Address & StringDecryptor.LookupString(326100518) & Trim(Str(PageNumber))
        PageString = Utilities.DownloadPage(Address)
        ' The page is reduced to the text between two section markers before any entry is looked
        ' for.
        PageString = FieldExtractor.GetField(PageString, StringDecryptor.LookupString(326100564), StringDecryptor.LookupString(326100551), 1, True)
        Enabled = True
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326101349), StringDecryptor.LookupString(326100639))
            If Entry = String.Empty Then
                Enabled = False
            Else
                If StopRequested Then Exit While
                ' The address field is first cut out of the entry, then narrowed again, and then
                ' the looked-up prefix is put in front of the result.
                VideoAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100593), StringDecryptor.LookupString(326100590), 1, True)
                VideoAddress = StringDecryptor.LookupString(326100891) & FieldExtractor.GetField(VideoAddress, StringDecryptor.LookupString(326100871), StringDecryptor.LookupString(326100697), 1, True)
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100916), StringDecryptor.LookupString(326100697), 1, True)
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100896), StringDecryptor.LookupString(326100948), 1, True)
                Description = Title
                ' Views is taken from a block and then from the text inside it, ending at the
                ' shared end marker.
                Views = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100941), StringDecryptor.LookupString(326100977), 1, True)
                Views = FieldExtractor.GetField(Views, StringDecryptor.LookupString(326101410), StringDecryptor.LookupString(326101220), 1, True)
                ' Duration is narrowed three times, and each GetField searches only the text
                ' returned by the previous one.
                Duration = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100972), StringDecryptor.LookupString(326100763), 1, True)
                Duration = FieldExtractor.GetField(Duration, StringDecryptor.LookupString(326100748), StringDecryptor.LookupString(326100977), 1, True)
                Duration = FieldExtractor.GetField(Duration, StringDecryptor.LookupString(326101410), StringDecryptor.LookupString(326101220), 1, True)
                Uploader = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100741), StringDecryptor.LookupString(326101220), 1, True)
                If Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    ' The SiteName passed comes from a different lookup than the one ExtractResult
                    ' matched, so it is not necessarily the name in the site list.
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326100788), String.Empty)
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Pages 0 through m_PageCount are fetched one at a time. A zero count is not raised, so it
    ''' gives a single fetch of page 0.
    ''' </summary>
    Public Function ScanSummaryPages() As Long
        NowInLevel = 0
        Dim PageCount As Integer = CInt(m_PageCount)
        Dim Order As String = String.Empty
        ' Each mode picks its own looked-up Order string, and other values send an empty Order.
        If m_SearchMode = 0 Then
            Order = StringDecryptor.LookupString(326100770)
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326100823)
        End If
        If m_SearchMode = 2 Then
            Order = StringDecryptor.LookupString(326100860)
        End If
        Dim Fetch1 As New FetchSummaryHandler(AddressOf FetchSummaryPage)
        Dim Fetch2 As New FetchSummaryHandler(AddressOf FetchSummaryPage)
        Dim Fetch3 As New FetchSummaryHandler(AddressOf FetchSummaryPage)
        Dim Results(2) As IAsyncResult
        Dim InPage As Long
        While InPage <= PageCount
            If StopRequested Then Exit While
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf SummaryPageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf SummaryPageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Title pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchTitlePage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub TitlePageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchTitlesHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page of the title site. The image address has a second way to be read, and the
    ''' views, duration and uploader all receive one shared looked-up string.
    ''' </summary>
    Private Sub FetchTitlePage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views, Address, VideoAddress, ImageAddress, Position, Entry, PostDate, Title, Duration As String
        Dim SavedPosition As Long
        Address = StringDecryptor.LookupString(326100833) & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352))
        Address &= Order
        ' This uses the same page parameter string as the query site.
        Address = Address & StringDecryptor.LookupString(326102878) & Trim(Str(PageNumber))
        PageString = Utilities.DownloadPage(Address)
        ' Parsing is limited to the section between two looked-up markers.
        PageString = FieldExtractor.GetField(PageString, StringDecryptor.LookupString(326100154), StringDecryptor.LookupString(326100128), 1, True)
        Enabled = True
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326100176), StringDecryptor.LookupString(326100170))
            If Entry = String.Empty Then
                Enabled = False
            Else
                If StopRequested Then Exit While
                VideoAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                ' The image block is cut out first, and then the address is read from inside it.
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100165), StringDecryptor.LookupString(326100200), 1, True)
                ImageAddress = FieldExtractor.GetField(ImageAddress, StringDecryptor.LookupString(326100196), StringDecryptor.LookupString(326102928), 1, True)
                ' If the inner search found nothing, the same block is searched again with the
                ' start marker the primary site uses for its image field.
                If ImageAddress.Length = 0 Then
                    ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100165), StringDecryptor.LookupString(326100200), 1, True)
                    ImageAddress = FieldExtractor.GetField(ImageAddress, StringDecryptor.LookupString(326101724), StringDecryptor.LookupString(326102928), 1, True)
                End If
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101751), StringDecryptor.LookupString(326102928), 1, True)
                Description = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326099988), StringDecryptor.LookupString(326101545), 1, True)
                PostDate = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326099969), StringDecryptor.LookupString(326100020), 1, True)
                ' Views, Duration and Uploader are not read from the entry. Each gets the shared
                ' looked-up string that other sites also use for fields they do not read.
                Views = StringDecryptor.LookupString(326100001)
                Duration = StringDecryptor.LookupString(326100001)
                Uploader = StringDecryptor.LookupString(326100001)
                If Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    ' The SiteName passed comes from a different lookup than the one ExtractResult
                    ' matched.
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326100058), String.Empty)
                End If
            End If
        End While
    End Sub

    Public Function ScanTitlePages() As Long
        NowInLevel = 0
        Dim PageCount As Integer = CInt(m_PageCount)
        Dim Order As String = String.Empty
        ' Modes 0, 1 and 2 all use the same Order string, so the mode only matters when it is
        ' outside that range, which sends an empty Order.
        If m_SearchMode = 0 Then
            Order = StringDecryptor.LookupString(326101006)
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326101006)
        End If
        If m_SearchMode = 2 Then
            Order = StringDecryptor.LookupString(326101006)
        End If
        Dim Fetch1 As New FetchTitlesHandler(AddressOf FetchTitlePage)
        Dim Fetch2 As New FetchTitlesHandler(AddressOf FetchTitlePage)
        Dim Fetch3 As New FetchTitlesHandler(AddressOf FetchTitlePage)
        Dim Results(2) As IAsyncResult
        Dim InPage As Long
        While InPage <= PageCount
            If StopRequested Then Exit While
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf TitlePageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf TitlePageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Link pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchLinkPage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub LinkPageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchLinksHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page of the link site through Utilities.DownloadPageWithCookies and reports
    ''' each new address. This is the only fetch that adds 1 to the page number it is given.
    ''' </summary>
    Private Sub FetchLinkPage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views As String
        ' BaseAddress is passed to DownloadPageWithCookies along with the full address and is also
        ' used as the prefix of every reported address.
        Dim BaseAddress As String = StringDecryptor.LookupString(326100054)
        Dim Address, VideoAddress, ImageAddress, Position, Entry, Title, Duration As String
        Dim SavedPosition As Long
        Address = StringDecryptor.LookupString(326100093) & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352))
        Address &= StringDecryptor.LookupString(326100362)
        ' PageNumber + 1 is what gets sent. ScanLinkPages passes 0 first, so its first request is
        ' page 1, and m_PageCount = 2 requests pages 1, 2 and 3.
        Address = Address & StringDecryptor.LookupString(326100413) & Trim(Str(PageNumber + 1))
        ' For this site, Order is added after the page number and is followed by one more
        ' looked-up part.
        Address &= Order
        Address &= StringDecryptor.LookupString(326100394)
        ' Only this site downloads through the cookie-aware routine.
        PageString = Utilities.DownloadPageWithCookies(BaseAddress, Address)
        Enabled = True
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326100447), StringDecryptor.LookupString(326100423))
            If Entry = String.Empty Then
                Enabled = False
            Else
                If StopRequested Then Exit While
                VideoAddress = StringDecryptor.LookupString(326100054) & FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101724), StringDecryptor.LookupString(326102928), 1, True)
                ' The title is cut from a block and then from the text inside it.
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100459), StringDecryptor.LookupString(326100250), 1, True)
                Title = FieldExtractor.GetField(Title, StringDecryptor.LookupString(326100244), StringDecryptor.LookupString(326101220), 1, True)
                Description = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100285), StringDecryptor.LookupString(326101160), 1, True)
                Views = StringDecryptor.LookupString(326100001)
                Duration = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100257), StringDecryptor.LookupString(326101220), 1, True)
                Uploader = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100319), StringDecryptor.LookupString(326101220), 1, True)
                ' A looked-up string is removed from the uploader, and String.Trim then strips all
                ' surrounding white space, not only spaces.
                Uploader = FieldExtractor.ReplaceText(Uploader, StringDecryptor.LookupString(326102581), String.Empty)
                Uploader = Uploader.Trim()
                If Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    ' The SiteName passed comes from a different lookup than the one ExtractResult
                    ' matched.
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326100300), String.Empty)
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Pages 0 through m_PageCount are handed to FetchLinkPage one at a time, and that routine
    ''' sends each number plus 1.
    ''' </summary>
    Public Function ScanLinkPages() As Long
        NowInLevel = 0
        Dim PageCount As Integer = CInt(m_PageCount)
        Dim Order As String = String.Empty
        ' Each mode has its own looked-up Order string, and other values send an empty Order.
        If m_SearchMode = 0 Then
            Order = StringDecryptor.LookupString(326100344)
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326100333)
        End If
        If m_SearchMode = 2 Then
            Order = StringDecryptor.LookupString(326099615)
        End If
        Dim Fetch1 As New FetchLinksHandler(AddressOf FetchLinkPage)
        Dim Fetch2 As New FetchLinksHandler(AddressOf FetchLinkPage)
        Dim Fetch3 As New FetchLinksHandler(AddressOf FetchLinkPage)
        Dim Results(2) As IAsyncResult
        Dim InPage As Long
        While InPage <= PageCount
            If StopRequested Then Exit While
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf LinkPageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf LinkPageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Extract pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchExtractPage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub ExtractPageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchExtractsHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page of the extract site, reads a details block for the duration and uploader,
    ''' and skips any address that contains one of four looked-up substrings.
    ''' </summary>
    Private Sub FetchExtractPage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views, Address, VideoAddress, ImageAddress, Position, Entry, Details, Title, Duration As String
        Dim SavedPosition As Long
        Dim Excluded As Boolean
        Address = StringDecryptor.LookupString(326099586) & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352))
        Address &= Order
        Address = Address & StringDecryptor.LookupString(326099664) & Trim(Str(PageNumber))
        PageString = Utilities.DownloadPage(Address)
        ' Parsing is limited to the section between two looked-up markers.
        PageString = FieldExtractor.GetField(PageString, StringDecryptor.LookupString(326099661), StringDecryptor.LookupString(326099709), 1, True)
        Enabled = True
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326099687), StringDecryptor.LookupString(326101105))
            If Entry = String.Empty Then
                Enabled = False
            Else
                If StopRequested Then Exit While
                ' Every address gets the looked-up prefix before the exclusion test below, so that
                ' test also sees the prefix.
                VideoAddress = StringDecryptor.LookupString(326099477) & FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101869), StringDecryptor.LookupString(326102928), 1, True)
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101751), StringDecryptor.LookupString(326102928), 1, True)
                Description = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326099507), StringDecryptor.LookupString(326101545), 1, True)
                ' Only the exact Environment.NewLine sequence is removed, so a lone line feed can
                ' remain. The VB Trim strips spaces, and the String.Trim that follows also strips
                ' tabs and other white space at the ends.
                Description = Trim(Description.Replace(Environment.NewLine, String.Empty))
                Description = Description.Trim()
                Views = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326099492), StringDecryptor.LookupString(326101940), 1, True)
                Views = Trim(Views.Replace(Environment.NewLine, String.Empty))
                Views = Views.Trim()
                ' Details ends at the same marker Views starts at, so it is the text just before
                ' the views part of the entry.
                Details = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326099537), StringDecryptor.LookupString(326099492), 1, True)
                ' Duration and Uploader are read from Details rather than from the whole entry.
                Duration = FieldExtractor.GetField(Details, StringDecryptor.LookupString(326101410), StringDecryptor.LookupString(326099521), 1, True)
                Duration = Duration.Replace(Environment.NewLine, String.Empty)
                ' LTrim from Microsoft.VisualBasic strips leading spaces, and String.Trim then
                ' strips any white space left at either end.
                Duration = LTrim(Duration)
                Duration = Duration.Trim()
                Uploader = FieldExtractor.GetField(Details, StringDecryptor.LookupString(326099581), StringDecryptor.LookupString(326099562), 1, True)
                Uploader = Trim(Uploader.Replace(Environment.NewLine, String.Empty))
                ' Excluded is reset for each entry, so an earlier match never carries over.
                Excluded = False
                ' A match on any one of the four looked-up substrings excludes the address. The
                ' checks stop at the first match.
                If VideoAddress.IndexOf(StringDecryptor.LookupString(326099555)) > -1 Then
                    Excluded = True
                ElseIf VideoAddress.IndexOf(StringDecryptor.LookupString(326099869)) > -1 Then
                    Excluded = True
                ElseIf VideoAddress.IndexOf(StringDecryptor.LookupString(326099863)) > -1 Then
                    Excluded = True
                ElseIf VideoAddress.IndexOf(StringDecryptor.LookupString(326099841)) > -1 Then
                    Excluded = True
                End If
                ' Excluded addresses are not added to m_ReportedAddresses, so the same excluded
                ' address is tested again, and dropped again, each time it appears.
                If Not Excluded AndAlso Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326102115), String.Empty)
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Pages 0 through m_PageCount are fetched one at a time through slot 0. Mode 0 sends an empty
    ''' Order.
    ''' </summary>
    Public Function ScanExtractPages() As Long
        NowInLevel = 0
        Dim PageCount As Integer = CInt(m_PageCount)
        Dim Order As String = String.Empty
        If m_SearchMode = 0 Then
            Order = String.Empty
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326099899)
        End If
        If m_SearchMode = 2 Then
            Order = StringDecryptor.LookupString(326099881)
        End If
        Dim Fetch1 As New FetchExtractsHandler(AddressOf FetchExtractPage)
        Dim Fetch2 As New FetchExtractsHandler(AddressOf FetchExtractPage)
        Dim Fetch3 As New FetchExtractsHandler(AddressOf FetchExtractPage)
        Dim Results(2) As IAsyncResult
        Dim InPage As Long
        While InPage <= PageCount
            If StopRequested Then Exit While
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf ExtractPageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf ExtractPageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Record pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchRecordPage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub RecordPageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchRecordsHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page of the record site. The address is used exactly as extracted, and the
    ''' title has a second way to be read.
    ''' </summary>
    Private Sub FetchRecordPage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views, Address, VideoAddress, ImageAddress, Position, Entry, Title, Duration As String
        Dim SavedPosition As Long
        Address = StringDecryptor.LookupString(326099933) & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352))
        Address &= Order
        Address = Address & StringDecryptor.LookupString(326102344) & Trim(Str(PageNumber))
        PageString = Utilities.DownloadPage(Address)
        ' Entries are looked for only inside the section between two looked-up markers.
        PageString = FieldExtractor.GetField(PageString, StringDecryptor.LookupString(326099957), StringDecryptor.LookupString(326099941), 1, True)
        Enabled = True
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326099731), StringDecryptor.LookupString(326101105))
            If Entry = String.Empty Then
                Enabled = False
            Else
                If StopRequested Then Exit While
                ' No prefix is added, so the address is reported and deduplicated exactly as it
                ' appears in the entry.
                VideoAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101724), StringDecryptor.LookupString(326102928), 1, True)
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100689), StringDecryptor.LookupString(326102928), 1, True)
                ' If the first title search is empty, the text between two occurrences of one
                ' looked-up marker is taken and then narrowed to the part inside it.
                If Title = String.Empty Then
                    Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326099714), StringDecryptor.LookupString(326099714), 1, True)
                    Title = FieldExtractor.GetField(Title, StringDecryptor.LookupString(326101410), StringDecryptor.LookupString(326101466), 1, True)
                End If
                Description = Title
                ' Views is not read from the entry and gets the shared looked-up string.
                Views = StringDecryptor.LookupString(326100001)
                Duration = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326100733), StringDecryptor.LookupString(326099773), 1, True)
                Uploader = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326099766), StringDecryptor.LookupString(326099749), 1, True)
                If Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    ' The SiteName passed comes from a different lookup than the one ExtractResult
                    ' matched.
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326099807), String.Empty)
                End If
            End If
        End While
    End Sub

    Public Function ScanRecordPages() As Long
        NowInLevel = 0
        Dim PageCount As Integer = CInt(m_PageCount)
        Dim Order As String = String.Empty
        ' Each mode has its own looked-up Order string, and other values send an empty Order.
        If m_SearchMode = 0 Then
            Order = StringDecryptor.LookupString(326099790)
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326099831)
        End If
        If m_SearchMode = 2 Then
            Order = StringDecryptor.LookupString(326099099)
        End If
        Dim Fetch1 As New FetchRecordsHandler(AddressOf FetchRecordPage)
        Dim Fetch2 As New FetchRecordsHandler(AddressOf FetchRecordPage)
        Dim Fetch3 As New FetchRecordsHandler(AddressOf FetchRecordPage)
        Dim Results(2) As IAsyncResult
        Dim InPage As Long
        While InPage <= PageCount
            If StopRequested Then Exit While
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf RecordPageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf RecordPageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Entry pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchEntryPage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub EntryPageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchEntriesHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page of the entry site. Each entry is the text between consecutive occurrences
    ''' of one looked-up marker, and views and duration are not read from the page.
    ''' </summary>
    Private Sub FetchEntryPage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views, Address, VideoAddress, ImageAddress, Position, Entry, Title, Duration As String
        Dim SavedPosition As Long
        Address = StringDecryptor.LookupString(326099072) & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352))
        Address &= Order
        Address = Address & StringDecryptor.LookupString(326099152) & Trim(Str(PageNumber))
        PageString = Utilities.DownloadPage(Address)
        ' Parsing is limited to the section between two looked-up markers.
        PageString = FieldExtractor.GetField(PageString, StringDecryptor.LookupString(326099147), StringDecryptor.LookupString(326099198), 1, True)
        Enabled = True
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326099171), StringDecryptor.LookupString(326099171))
            If Entry = String.Empty Then
                Enabled = False
            Else
                If StopRequested Then Exit While
                VideoAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101724), StringDecryptor.LookupString(326102928), 1, True)
                ' The title is cut from a block and then from inside it. The same two looked-up
                ' strings the primary site removes from its titles are then removed with
                ' String.Replace, which matches case exactly.
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326098965), StringDecryptor.LookupString(326101160), 1, True)
                Title = FieldExtractor.GetField(Title, StringDecryptor.LookupString(326101410), StringDecryptor.LookupString(326101466), 1, True)
                Title = Title.Replace(StringDecryptor.LookupString(326101733), String.Empty).Replace(StringDecryptor.LookupString(326101535), String.Empty)
                Description = Title
                Views = StringDecryptor.LookupString(326100001)
                Duration = StringDecryptor.LookupString(326100001)
                ' The uploader is the only field besides the title and image that is read from the
                ' entry.
                Uploader = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326099006), StringDecryptor.LookupString(326101160), 1, True)
                If Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326098976), String.Empty)
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Order is empty in every mode, so the search mode never changes the request for this site.
    ''' </summary>
    Public Function ScanEntryPages() As Long
        NowInLevel = 0
        Dim PageCount As Integer = CInt(m_PageCount)
        Dim Order As String = String.Empty
        If m_SearchMode = 0 Then
            Order = String.Empty
        End If
        If m_SearchMode = 1 Then
            Order = String.Empty
        End If
        If m_SearchMode = 2 Then
            Order = String.Empty
        End If
        Dim Fetch1 As New FetchEntriesHandler(AddressOf FetchEntryPage)
        Dim Fetch2 As New FetchEntriesHandler(AddressOf FetchEntryPage)
        Dim Fetch3 As New FetchEntriesHandler(AddressOf FetchEntryPage)
        Dim Results(2) As IAsyncResult
        Dim InPage As Long
        While InPage <= PageCount
            If StopRequested Then Exit While
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf EntryPageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf EntryPageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Batch pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchBatchPage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub BatchPageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchBatchHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page of the batch site and reports each new address exactly as it appears in
    ''' the entry. Duration and uploader get the shared looked-up string.
    ''' </summary>
    Private Sub FetchBatchPage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views, VideoAddress, ImageAddress, Position, Title, Address, Entry, Duration As String
        Dim SavedPosition As Long
        Address = StringDecryptor.LookupString(326099038) & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352))
        Address &= Order
        Address = Address & StringDecryptor.LookupString(326099071) & Trim(Str(PageNumber))
        PageString = Utilities.DownloadPage(Address)
        ' Parsing is limited to the section between two looked-up markers.
        PageString = FieldExtractor.GetField(PageString, StringDecryptor.LookupString(326099348), StringDecryptor.LookupString(326099330), 1, True)
        Enabled = True
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326099376), StringDecryptor.LookupString(326099364))
            If Entry = String.Empty Then
                Enabled = False
            Else
                If StopRequested Then Exit While
                ' No prefix is added to the address.
                VideoAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101724), StringDecryptor.LookupString(326102928), 1, True)
                ' The title ends at the same looked-up marker the primary site uses to end its
                ' uploader field.
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326099408), StringDecryptor.LookupString(326101940), 1, True)
                Description = Title
                ' Views is read between its own pair of markers, while Duration and Uploader below
                ' are fixed.
                Views = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326099395), StringDecryptor.LookupString(326099443), 1, True)
                Duration = StringDecryptor.LookupString(326100001)
                Uploader = StringDecryptor.LookupString(326100001)
                If Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326099428), String.Empty)
                End If
            End If
        End While
    End Sub

    Public Function ScanBatchPages() As Long
        NowInLevel = 0
        Dim PageCount As Integer = CInt(m_PageCount)
        Dim Order As String = String.Empty
        ' Each mode has its own looked-up Order string, and other values send an empty Order.
        If m_SearchMode = 0 Then
            Order = StringDecryptor.LookupString(326099218)
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326099256)
        End If
        If m_SearchMode = 2 Then
            Order = StringDecryptor.LookupString(326099247)
        End If
        Dim Fetch1 As New FetchBatchHandler(AddressOf FetchBatchPage)
        Dim Fetch2 As New FetchBatchHandler(AddressOf FetchBatchPage)
        Dim Fetch3 As New FetchBatchHandler(AddressOf FetchBatchPage)
        Dim Results(2) As IAsyncResult
        Dim InPage As Long
        While InPage <= PageCount
            If StopRequested Then Exit While
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf BatchPageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf BatchPageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Range pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchRangePage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub RangePageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchRangeHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page of the range site. The address is read from a fragment of the entry, and
    ''' only the title, image and views come from the page.
    ''' </summary>
    Private Sub FetchRangePage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views, VideoAddress, ImageAddress, Position, Title, Address, Entry, Duration As String
        Dim SavedPosition As Long
        Address = StringDecryptor.LookupString(326099282) & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352))
        Address &= Order
        Address = Address & StringDecryptor.LookupString(326099296) & Trim(Str(PageNumber))
        PageString = Utilities.DownloadPage(Address)
        ' Parsing is limited to the section between two looked-up markers.
        PageString = FieldExtractor.GetField(PageString, StringDecryptor.LookupString(326106767), StringDecryptor.LookupString(326106809), 1, True)
        Enabled = True
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326106797), StringDecryptor.LookupString(326106845))
            If Entry = String.Empty Then
                Enabled = False
            Else
                If StopRequested Then Exit While
                ' A fragment of the entry is cut out first, and the second GetField reads the
                ' address only from inside that fragment, not from the whole entry.
                VideoAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326106817), StringDecryptor.LookupString(326106878), 1, True)
                VideoAddress = FieldExtractor.GetField(VideoAddress, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101869), StringDecryptor.LookupString(326102928), 1, True)
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101751), StringDecryptor.LookupString(326102928), 1, True)
                Description = Title
                ' Views is read between its own markers. Duration and Uploader receive the shared
                ' looked-up string.
                Views = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326106858), StringDecryptor.LookupString(326106649), 1, True)
                Duration = StringDecryptor.LookupString(326100001)
                Uploader = StringDecryptor.LookupString(326100001)
                If Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326106645), String.Empty)
                End If
            End If
        End While
    End Sub

    Public Function ScanRangePages() As Long
        NowInLevel = 0
        Dim PageCount As Integer = CInt(m_PageCount)
        Dim Order As String = String.Empty
        ' Each mode has its own looked-up Order string, and other values send an empty Order.
        If m_SearchMode = 0 Then
            Order = StringDecryptor.LookupString(326106627)
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326106679)
        End If
        If m_SearchMode = 2 Then
            Order = StringDecryptor.LookupString(326106662)
        End If
        Dim Fetch1 As New FetchRangeHandler(AddressOf FetchRangePage)
        Dim Fetch2 As New FetchRangeHandler(AddressOf FetchRangePage)
        Dim Fetch3 As New FetchRangeHandler(AddressOf FetchRangePage)
        Dim Results(2) As IAsyncResult
        Dim InPage As Long
        While InPage <= PageCount
            If StopRequested Then Exit While
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf RangePageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf RangePageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Archive pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchArchivePage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub ArchivePageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchArchiveHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page of the archive site and reports each new address with the looked-up base
    ''' in front of it. A page number of 0 is sent as 1.
    ''' </summary>
    Private Sub FetchArchivePage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views, VideoAddress, ImageAddress, Position, Title As String
        ' The same looked-up base starts the request address and every reported address, and Order
        ' follows it directly.
        Dim Address As String = StringDecryptor.LookupString(326106711) & Order
        Dim Entry, Duration As String
        Dim SavedPosition As Long
        ' Another looked-up part comes between Order and the keyword.
        Address = Address & StringDecryptor.LookupString(326106740) & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352))
        ' ScanArchivePages passes 0 as its first page, and that call requests page 1.
        If PageNumber = 0 Then
            PageNumber = 1
        End If
        Address = Address & StringDecryptor.LookupString(326102344) & Trim(Str(PageNumber))
        PageString = Utilities.DownloadPage(Address)
        ' Parsing is limited to the section between two looked-up markers.
        PageString = FieldExtractor.GetField(PageString, StringDecryptor.LookupString(326106723), StringDecryptor.LookupString(326107029), 1, True)
        Enabled = True
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326107069), StringDecryptor.LookupString(326101105))
            If Entry = String.Empty Then
                Enabled = False
            Else
                If StopRequested Then Exit While
                VideoAddress = StringDecryptor.LookupString(326106711) & FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101634), StringDecryptor.LookupString(326102928), 1, True)
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101724), StringDecryptor.LookupString(326102928), 1, True)
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326101751), StringDecryptor.LookupString(326102928), 1, True)
                Description = Title
                ' Views is taken from a block, narrowed inside it, and then has
                ' Environment.NewLine removed and surrounding white space stripped.
                Views = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326107048), StringDecryptor.LookupString(326107045), 1, True)
                Views = FieldExtractor.GetField(Views, StringDecryptor.LookupString(326107080), StringDecryptor.LookupString(326101220), 1, True)
                Views = Views.Replace(Environment.NewLine, String.Empty).Trim()
                ' Duration goes through the same three steps as Views, using its own markers.
                Duration = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326107135), StringDecryptor.LookupString(326107108), 1, True)
                Duration = FieldExtractor.GetField(Duration, StringDecryptor.LookupString(326106896), StringDecryptor.LookupString(326101220), 1, True)
                Duration = Duration.Replace(Environment.NewLine, String.Empty).Trim()
                Uploader = StringDecryptor.LookupString(326100001)
                If Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326106884), String.Empty)
                End If
            End If
        End While
    End Sub

    Public Function ScanArchivePages() As Long
        NowInLevel = 0
        Dim PageCount As Integer = CInt(m_PageCount)
        Dim Order As String = String.Empty
        ' Mode 0 uses the same looked-up string the query and title sites use as their page
        ' parameter. Modes 1 and 2 have their own strings.
        If m_SearchMode = 0 Then
            Order = StringDecryptor.LookupString(326102878)
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326106930)
        End If
        If m_SearchMode = 2 Then
            Order = StringDecryptor.LookupString(326106925)
        End If
        Dim Fetch1 As New FetchArchiveHandler(AddressOf FetchArchivePage)
        Dim Fetch2 As New FetchArchiveHandler(AddressOf FetchArchivePage)
        Dim Fetch3 As New FetchArchiveHandler(AddressOf FetchArchivePage)
        Dim Results(2) As IAsyncResult
        Dim InPage As Long
        While InPage <= PageCount
            If StopRequested Then Exit While
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf ArchivePageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf ArchivePageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Fallback pages"

    ''' <summary>
    ''' Pairs each BeginInvoke of FetchFallbackPage. An exception from the fetch goes to the status bar.
    ''' </summary>
    Private Sub FallbackPageDone(ByVal Result As IAsyncResult)
        Try
            Call CType(CType(Result, AsyncResult).AsyncDelegate, FetchFallbackHandler).EndInvoke(Result)
        Catch ex As Exception
            MainForm.changeBarErrorText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads one page of the fallback site and reports each new address as extracted. This is
    ''' the only site that fills the Extra argument of ResultFound.
    ''' </summary>
    Private Sub FetchFallbackPage(ByVal PageNumber As Integer, ByVal Order As String)
        Dim Enabled As Boolean
        Dim PageString, Uploader, Description, Views, Extra As String
        Dim Address As String = StringDecryptor.LookupString(326106975) & Order
        Dim VideoAddress, ImageAddress, Position, Entry, Title, Duration As String
        Dim SavedPosition As Long
        ' The keyword sits between two looked-up parts after the base and Order.
        Address = Address & StringDecryptor.LookupString(326106984) & FieldExtractor.ReplaceText(m_Keyword, StringDecryptor.LookupString(326102360), StringDecryptor.LookupString(326102352)) & StringDecryptor.LookupString(326106983)
        PageString = Utilities.DownloadPage(Address)
        Enabled = True
        Position = CStr(1)
        While Enabled
            If StopRequested Then Exit While
            SavedPosition = CLng(Position)
            ' Entries run between this site's own pair of looked-up markers, with no retry.
            Entry = Utilities.ExtractBetween(PageString, Position, StringDecryptor.LookupString(326106260), StringDecryptor.LookupString(326106242))
            If Entry = String.Empty Then
                Enabled = False
            Else
                If StopRequested Then Exit While
                ' The address is read with this site's own markers and has no prefix added.
                VideoAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326106289), StringDecryptor.LookupString(326106285), 1, True)
                ImageAddress = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326106330), StringDecryptor.LookupString(326106312), 1, True)
                Title = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326106311), StringDecryptor.LookupString(326106357), 1, True)
                Description = Title
                Views = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326106340), StringDecryptor.LookupString(326106133), 1, True)
                ' Duration is String.Empty here, not the shared looked-up string the other sites
                ' use.
                Duration = String.Empty
                ' Extra is read from its own field and passed as the last argument of ResultFound.
                Extra = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326106119), StringDecryptor.LookupString(326106165), 1, True)
                Uploader = FieldExtractor.GetField(Entry, StringDecryptor.LookupString(326106148), StringDecryptor.LookupString(326106193), 1, True)
                If Not Contains(VideoAddress) Then
                    m_ReportedAddresses.Add(VideoAddress)
                    ' The SiteName passed is the same looked-up string ExtractResult matched for
                    ' this site.
                    RaiseEvent ResultFound(VideoAddress, Title, Description, ImageAddress, Uploader, Duration, Views, StringDecryptor.LookupString(326102107), Extra)
                End If
            End If
        End While
    End Sub

    Public Function ScanFallbackPages() As Long
        NowInLevel = 0
        ' The page count is m_PageCount times 20. For example, m_PageCount = 3 gives 60. A product above
        ' Integer.MaxValue makes CInt throw OverflowException, which ExtractResult absorbs, ending
        ' the run.
        Dim PageCount As Integer = CInt(m_PageCount * 20)
        Dim Order As String = String.Empty
        ' Modes 1 and 2 send the same Order string, mode 0 has its own, and other values send an
        ' empty Order.
        If m_SearchMode = 0 Then
            Order = StringDecryptor.LookupString(326106191)
        End If
        If m_SearchMode = 1 Then
            Order = StringDecryptor.LookupString(326106236)
        End If
        If m_SearchMode = 2 Then
            Order = StringDecryptor.LookupString(326106236)
        End If
        Dim Fetch1 As New FetchFallbackHandler(AddressOf FetchFallbackPage)
        Dim Fetch2 As New FetchFallbackHandler(AddressOf FetchFallbackPage)
        Dim Fetch3 As New FetchFallbackHandler(AddressOf FetchFallbackPage)
        Dim Results(2) As IAsyncResult
        ' InPage starts at 0 and runs to PageCount inclusive, so m_PageCount = 3 gives 61 calls,
        ' numbered 0 to 60, made one at a time through slot 0.
        Dim InPage As Long
        While InPage <= PageCount
            If StopRequested Then Exit While
            If Results(0) Is Nothing Then
                If InPage <= PageCount Then
                    Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf FallbackPageDone, Nothing)
                    Threading.Thread.Sleep(100)
                    InPage += 1
                End If
            ElseIf InPage <= PageCount AndAlso Results(0).IsCompleted Then
                Results(0) = Fetch1.BeginInvoke(CInt(InPage), Order, AddressOf FallbackPageDone, Nothing)
                Threading.Thread.Sleep(100)
                InPage += 1
            End If
            Threading.Thread.Sleep(100)
        End While
        For In_R As Integer = 0 To 2
            If Results(In_R) IsNot Nothing Then
                While Not Results(In_R).IsCompleted
                    Threading.Thread.Sleep(500)
                End While
            End If
        Next
    End Function

#End Region

#Region "Public function"

    ''' <summary>
    ''' Stores the settings and starts a new thread running ExtractResult, then returns at once
    ''' without waiting. Every call creates another thread, and all of them read the same fields and
    ''' share m_ReportedAddresses.
    ''' </summary>
    Public Sub StartWorker(ByVal Keyword As String, ByVal SearchMode As Integer, ByVal PageCount As Long, ByVal SiteList As String)
        ' The keyword is stored as given, and each Fetch routine applies its own substring
        ' replacement when building its address.
        m_Keyword = Keyword
        m_SearchMode = SearchMode
        m_PageCount = PageCount
        ' SiteList is the "|"-separated list of site names. Each name is upper-cased before
        ' it is matched.
        m_SiteList = SiteList
        ' The fields are written before the thread is started, so ExtractResult reads the values
        ' from this call.
        m_WorkerThread = New Threading.Thread(AddressOf ExtractResult)
        ' The thread name comes from a looked-up string and is visible in debuggers.
        m_WorkerThread.Name = StringDecryptor.LookupString(326106217)
        m_WorkerThread.Start()
    End Sub

#End Region

End Class
