Imports DTS

''' <summary>The jobs of Dynamic Torrent Searcher, through its own forms, then the rules they rest on.</summary>
Public Class DTSTests
    Implements IDisposable

    ''' <summary>
    ''' The form under test; each test gets a new one from the constructor and loses it in Dispose.
    ''' </summary>
    Private ReadOnly main As DTSMain
    ''' <summary>The sample sites' definition, as the wizard's step 3 makes it from one row of their search page.</summary>
    Private Const Definition As String = "<tr><td>-cat-</td><td><a href=""/details/-id-"">-name-</a></td><td>-size-</td><td>-seed-</td><td>-leech-</td></tr>"

    ''' <summary>
    ''' The registry is put back to the sample definitions before the form is made, and the query is
    ''' set to empty, so AddResult calls in tests that set no query filter by no words.
    ''' </summary>
    Public Sub New()
        ResetRegistry()
        main = New DTSMain
        SetQuery("")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' OpenForms is copied with ToArray first, because closing a form takes it out of that
        ' collection while the loop walks it; this also closes forms a test opened and never
        ' closed, such as the wizard.
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            form.Close()
        Next
        main.Dispose()
    End Sub

    ''' <summary>Gives the Members sample site's account cookies and ticks it, as Edit does.</summary>
    Private Sub LogInToMembers()
        ' The members site answers with its log-in page unless the cookies sent match its account,
        ' so without these values it gives no rows.
        WriteValue("Members Example", "Checked", "True")
        WriteValue("Members Example", "UserID Value", "4021")
        WriteValue("Members Example", "Pass Value", "48fc17da267429fb")
    End Sub

    ''' <summary>Sets the query that AddResult filters by, as a search does.</summary>
    Private Sub SetQuery(ByVal query As String)
        ' The field is private, so it is set by reflection; if it is renamed, GetField returns
        ' Nothing and this line throws.
        GetType(DTSMain).GetField("query", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(main, query)
    End Sub

    ''' <summary>
    ''' Returns the dialogs shown while the search runs, each answered in turn from answers.
    ''' </summary>
    Private Function Search(ByVal query As String, ParamArray answers() As String) As List(Of String)
        main.txtQuery.Text = query
        ' The wait ends once the summary line is logged, which comes last; Log gives the newest
        ' line first, so the summary is lines(0) in the tests.
        Return Run(Sub() main.btnSearch.PerformClick(), Function() Log(main.lstLog).Any(Function(l) l.StartsWith("Search results:")), answers)
    End Function

    <Fact>
    Public Sub StartCreatesTheKeyListsTheCheckedDefinitionsAndPaints()
        ' With no key left, showing a form has to create it, and with no definitions the website
        ' list stays empty.
        ResetRegistry(False)
        Using first As New DTSMain
            first.Show()
            Assert.NotNull(Registry.CurrentUser.OpenSubKey(DtsKey))
            Assert.Empty(first.lstWebsites.Items)
        End Using
        ResetRegistry()
        main.Show()
        Assert.Equal("Dynamic Torrent Searcher 3.2", main.Text)
        ' Members Example is unticked in the sample data, so only the ticked public site is
        ' listed.
        Assert.Equal({"Torrents Example"}, main.lstWebsites.Items.Cast(Of String)())
        ' The form is drawn off screen. A band 200 pixels wide and 20 high, starting at x 230 and
        ' y 24, must hold at least one pixel of colour (153, 0, 0).
        Using picture As New Drawing.Bitmap(main.Width, main.Height)
            main.DrawToBitmap(picture, New Drawing.Rectangle(0, 0, main.Width, main.Height))
            Dim red As Integer = Drawing.Color.FromArgb(153, 0, 0).ToArgb()
            Assert.Contains(Enumerable.Range(230, 200).SelectMany(Function(x) Enumerable.Range(24, 20).Select(Function(y) picture.GetPixel(x, y).ToArgb())), Function(c) c = red)
        End Using
    End Sub

    <Fact>
    Public Sub SearchFillsRowsFromAPublicAndAMembersSiteAndChecksForUpdatesOnce()
        LogInToMembers()
        main.Show()
        ' The "No" answers the new-version dialog; the later searches get no answers and show no
        ' dialog, so the version is checked only on the first search.
        Dim dialogs As List(Of String) = Search("sintel", "No")
        Assert.Equal({"New version!: A new version is available. Go to website and download?"}, dialogs)
        ' Rows are compared in sorted order because the order in which the two sites are searched
        ' is not fixed.
        Assert.Equal({"Sintel 4K|1434 MB|87|9|Movies|Torrents Example|http://torrents.example/get/102",
                      "Sintel Making Of|800 MB|9|0|Movies|Members Example|http://members.example/get/202"}, Rows(main.lstResults).OrderBy(Function(r) r))
        Dim lines As String() = Log(main.lstLog)
        Assert.Equal("Search results: 2     Filtered results: 0", lines(0))
        Dim sites As String() = lines.Where(Function(l) l.StartsWith("Connecting to ")).ToArray()
        Assert.Equal({"Connecting to Members Example...", "Connecting to Torrents Example..."}, sites.OrderBy(Function(s) s))
        ' After the summary, each site's four lines come as one unbroken block, newest first, so
        ' the sites are searched one after the other and never at once.
        Assert.Equal({"Done!", "Processing search results...", "Connected!", sites(0), "Done!", "Processing search results...", "Connected!", sites(1)}, lines.Skip(1))
        ' Here one row is dropped by the filter and none is kept, and the server counts the query
        ' once in counts.txt.
        Assert.Empty(Search("dead"))
        Assert.Equal("Search results: 0     Filtered results: 1", Log(main.lstLog)(0))
        Assert.Contains("dead" & vbTab & "1", File.ReadAllLines(Path.Combine(ServerData, "counts.txt")))
        ' An empty query does nothing.
        main.txtQuery.Text = ""
        main.btnSearch.PerformClick()
        ' The summary line is still the one from the "dead" search, so nothing ran.
        Assert.Equal("Search results: 0     Filtered results: 1", Log(main.lstLog)(0))
        ' Enter while a search runs starts no second one, and text typed meanwhile filters nothing.
        main.txtQuery.Text = "bunny"
        ' The second StartSearch comes while the first search runs. Only "bunny" rows come back,
        ' and "dead" is still counted once, so the query in use is the one taken when the search
        ' started.
        Run(Sub()
                main.btnSearch.PerformClick()
                main.txtQuery.Text = "dead"
                main.StartSearch()
            End Sub, Function() Log(main.lstLog).Any(Function(l) l.StartsWith("Search results:")))
        Assert.Equal({"Big Buck Bunny 1080p", "Big Buck Bunny Soundtrack"}, main.lstResults.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(n) n))
        Assert.Contains("dead" & vbTab & "1", File.ReadAllLines(Path.Combine(ServerData, "counts.txt")))
    End Sub

    <Fact>
    Public Sub AMembersSiteWithoutCookiesASiteThatFailsAndAnUnreadableSeedGiveNoRows()
        WriteValue("Torrents Example", "Checked", "False")
        WriteValue("Members Example", "Checked", "True")
        For Each site As String In {"Gone", "Swapped"}
            WriteValue(site, "Name", site)
            WriteValue(site, "Checked", "True")
            WriteValue(site, "Type", "Public")
            WriteValue(site, "DL", "http://torrents.example/get/<id>")
        Next
        ' gone.example is not in the server's site list, so the server answers 404 and the site
        ' fails.
        WriteValue("Gone", "URL", "http://gone.example/search.php?q=<query>")
        ' The seed is read from the name cell. The first match, "Sintel 4K", makes AddResult throw on
        ' the form's thread; the search thread gets the exception and drops the site's other matches
        ' (two of them, with no digit, would be filtered).
        WriteValue("Swapped", "URL", "http://torrents.example/search.php?q=<query>")
        ' "#" holds the name's place while the two markers swap, so the name cell is read as the
        ' seed and the seed cell as the name.
        WriteValue("Swapped", "Definition", Definition.Replace("-name-", "#").Replace("-seed-", "-name-").Replace("#", "-seed-"))
        main.Show()
        ' With a new form for each test, the update dialog comes again and needs an answer.
        Search("s", "No")
        Dim lines As String() = Log(main.lstLog)
        Assert.Empty(main.lstResults.Items)
        Assert.Equal("Search results: 0     Filtered results: 0", lines(0))
        ' The log is newest first, so the line just before a site's "Connecting" is the one logged
        ' right after it: Gone fails without connecting.
        Assert.Equal("Failed!", lines(Array.IndexOf(lines, "Connecting to Gone...") - 1))
        ' Swapped gets as far as "Connected!" and "Processing search results..." before it fails.
        Assert.Equal("Failed!", lines(Array.IndexOf(lines, "Connecting to Swapped...") - 3))
        ' The one "Done!" is Members Example, which has no cookies here: its log-in page holds no
        ' row that matches, so it finishes with nothing.
        Assert.Equal(1, lines.Count(Function(l) l = "Done!"))
    End Sub

    <Fact>
    Public Sub AColumnClickSortsAndEachClickFlipsTheOrder()
        main.Show()
        main.AddResult("b", "700 MB", "5", "20", "x", "w", "d")
        main.AddResult("a", "1434 MB", "40", "3", "x", "w", "d")
        main.AddResult("c", "90 MB", "100", "1", "x", "w", "d")
        main.AddResult("d", "1 MB", "7", "", "x", "w", "d")
        Dim names = Function() String.Concat(main.lstResults.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
        ' Column 2 holds the seeders 5, 40, 100 and 7 of b, a, c and d. The first click sorts them
        ' from high to low as c a d b, and the second click flips that to b d a c.
        Raise(main.lstResults, "OnColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal("cadb", names())
        Raise(main.lstResults, "OnColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal("bdac", names())
        ' A new column starts from high to low again. Sizes are compared as numbers, so 1434 MB
        ' comes before 700 MB even though "7" is above "1" as text.
        Raise(main.lstResults, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal("abcd", names())
        Raise(main.lstResults, "OnColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal("dcba", names())
        ' A leecher count that is no number sorts as 0.
        Raise(main.lstResults, "OnColumnClick", New ColumnClickEventArgs(3))
        ' Leechers 20, 3, 1 and the blank taken as 0 give b a c d.
        Assert.Equal("bacd", names())
    End Sub

    <Fact>
    Public Sub ADoubleClickSavesTheTorrentWithTheMembersCookies()
        LogInToMembers()
        main.Show()
        main.AddResult("Sintel Making Of", "800 MB", "9", "0", "Movies", "Members Example", "http://members.example/get/202")
        ' There is no torrent 999 in the server's data, so this download gets a 404.
        main.AddResult("Nothing", "1 MB", "9", "0", "Movies", "Torrents Example", "http://torrents.example/get/999")
        ' The file is deleted first so that the check below proves this run wrote it; the file is
        ' saved in the working folder under the row's name.
        File.Delete("Sintel Making Of.torrent")
        For Each row As ListViewItem In main.lstResults.Items
            row.Focused = True
            Dim before As Integer = main.lstLog.Items.Count
            ' A click on the other row while the file downloads changes nothing.
            Run(Sub()
                    Raise(main.lstResults, "OnDoubleClick", EventArgs.Empty)
                    ' Focus moves to the other row while the download runs. The wait ends after
                    ' the row's two log lines.
                    main.lstResults.Items(1 - row.Index).Focused = True
                End Sub, Function() main.lstLog.Items.Count = before + 2)
        Next
        ' Each file is named after the row that was double-clicked, and the failed download leaves
        ' no file behind.
        Assert.Equal({"Failed!", "Downloading torrent file for Nothing", "Done!", "Downloading torrent file for Sintel Making Of"}, Log(main.lstLog))
        ' The announce URL is 31 characters long. 838860800 is 800 × 1024 × 1024, the server's
        ' length for "800 MB". The members server answers with the torrent only when the cookies
        ' match, so the cookies were sent.
        Assert.StartsWith("d8:announce31:http://members.example/announce4:infod6:lengthi838860800e4:name16:Sintel Making Of", File.ReadAllText("Sintel Making Of.torrent"))
        Assert.False(File.Exists("Nothing.torrent"))
    End Sub

    <Fact>
    Public Sub RefreshRereadsTheWebsiteList()
        main.Show()
        ' The registry changes after the form is shown, and the list shows it only after Refresh.
        WriteValue("Members Example", "Checked", "True")
        WriteValue("Torrents Example", "Checked", "False")
        main.btnRefresh.PerformClick()
        Assert.Equal({"Members Example"}, main.lstWebsites.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub TickingWritesCheckedAndAMembersSiteAsksForItsCookies()
        Using edit As New DTSEdit
            edit.Show()
            Dim items As String() = edit.lstAvailable.Items.Cast(Of String)().ToArray()
            ' Items read "[Type] Name" and are compared in sorted order, since the order they come
            ' in is not fixed.
            Assert.Equal({"[Members] Members Example", "[Public] Torrents Example"}, items.OrderBy(Function(i) i))
            Dim members As Integer = Array.IndexOf(items, "[Members] Members Example")
            Dim pub As Integer = Array.IndexOf(items, "[Public] Torrents Example")
            Assert.False(edit.lstAvailable.GetItemChecked(members))
            ' Ticking and then selecting the members site brings up three dialogs in turn: the
            ' log-in notice, then the user ID, then the pass value. The two answers are stored as
            ' UserID Value and Pass Value.
            Dim dialogs As List(Of String) = Run(Sub()
                                                     edit.lstAvailable.SetItemChecked(members, True)
                                                     edit.lstAvailable.SelectedIndex = members
                                                 End Sub, Function() True, "OK", "4021", "48fc17da267429fb")
            Assert.Equal({"Login details", "Username", "Password"}, dialogs.Select(Function(d) d.Substring(0, d.IndexOf(":"))))
            Assert.Equal({"True", "4021", "48fc17da267429fb"}, {ReadValue("Members Example", "Checked"), ReadValue("Members Example", "UserID Value"), ReadValue("Members Example", "Pass Value")})
            ' Unticking a public site asks nothing and only writes Checked as False.
            Assert.Empty(Run(Sub()
                                 edit.lstAvailable.SetItemChecked(pub, False)
                                 edit.lstAvailable.SelectedIndex = pub
                             End Sub, Function() True))
            Assert.Equal("False", ReadValue("Torrents Example", "Checked"))
        End Using
    End Sub

    <Fact>
    Public Sub TheWizardWritesTheRegFileAndUploadsIt()
        ' Not in a Using block, since the wizard it opens must stay open; Dispose closes both.
        Dim edit As New DTSEdit
        edit.Show()
        edit.btnNew.PerformClick()
        Dim wizard As DTSNew = Application.OpenForms.OfType(Of DTSNew)().Single()
        wizard.txtName.Text = "Wizard Site"
        wizard.txtURL.Text = "http://torrents.example/search.php?q=<query>"
        wizard.btnNext1.PerformClick()
        Assert.True(wizard.pnlStep2.Visible)
        wizard.txtQuery.Text = "big"
        ' The wizard fetches the raw search page into rtbHTML, and the wait lasts until the whole
        ' page is there.
        Run(Sub() wizard.btnSearch.PerformClick(), Function() wizard.rtbHTML.Text.EndsWith("</html>"))
        Dim row As String = "<tr><td>Movies</td><td><a href=""/details/101"">Big Buck Bunny 1080p</a></td><td>700 MB</td><td>154</td><td>12</td></tr>"
        wizard.rtbHTML.Select(wizard.rtbHTML.Text.IndexOf(row), row.Length)
        wizard.btnNext2.PerformClick()
        ' Step 2 carries the selected row over as the starting text for the definition.
        Assert.Equal(row, wizard.rtbRegex.Text)
        wizard.rtbRegex.Text = Definition
        wizard.btnNext3.PerformClick()
        Assert.Equal({"Big Buck Bunny 1080p|700 MB|154|12|Movies|101"}, Rows(wizard.lstResults))
        wizard.txtDl.Text = "http://torrents.example/get/<id>"
        wizard.btnNext4.PerformClick()
        wizard.rbtnSaveUpload.Checked = True
        ' The old upload is deleted, so the wait ends only when this save has uploaded and the
        ' wizard has closed itself.
        File.Delete(Path.Combine(ServerData, "uploads", "Wizard Site.txt"))
        Run(Sub() wizard.btnSave.PerformClick(), Function() File.Exists(Path.Combine(ServerData, "uploads", "Wizard Site.txt")) AndAlso wizard.IsDisposed)
        ' The definition's quotes are written as \" in the .reg file; RegImport turns them back
        ' below.
        Assert.Equal({"Windows Registry Editor Version 5.00", "[HKEY_CURRENT_USER\Software\Dynamic Torrent Searcher\Wizard Site]", """Checked""=""True""",
                      """Name""=""Wizard Site""", """URL""=""http://torrents.example/search.php?q=<query>""", """Type""=""Public""",
                      """DL""=""http://torrents.example/get/<id>""", """Definition""=""" & Definition.Replace("""", "\""") & """"}, File.ReadAllLines("Wizard Site.reg"))
        ' The server stores the form fields after decoding them, so the uploaded definition
        ' arrives without any escapes.
        Assert.Contains("def: " & Definition, File.ReadAllLines(Path.Combine(ServerData, "uploads", "Wizard Site.txt")))
        ' Importing returns 0 when the header line is right, and the definition comes back from
        ' the registry unchanged.
        Assert.Equal(0, RegImport.RegImport.Main({"Wizard Site.reg"}))
        Assert.Equal(Definition, ReadValue("Wizard Site", "Definition"))
    End Sub

    <Fact>
    Public Sub TheWizardAsksForEveryFieldOfItsStep()
        Using wizard As New DTSNew
            wizard.Show()
            ' The Cookies dialog comes first and only once. Each Next with the pass value still
            ' empty is refused with the same error, and the wizard stays on step 1.
            Dim dialogs As List(Of String) = Run(Sub()
                                                     wizard.txtName.Text = "Site"
                                                     wizard.txtURL.Text = "http://members.example/search.php?q=<query>"
                                                     wizard.rbtnMembers.Checked = True
                                                     wizard.txtUserName.Text = "uid"
                                                     wizard.txtUserValue.Text = "4021"
                                                     wizard.txtPassName.Text = "pass"
                                                     wizard.btnNext1.PerformClick()
                                                     wizard.btnNext1.PerformClick()
                                                 End Sub, Function() True, "OK", "OK")
            Assert.Equal("Cookies", dialogs(0).Substring(0, 7))
            Assert.Equal({"Error: Please fill in all fields.", "Error: Please fill in all fields."}, dialogs.Skip(1))
            Assert.True(wizard.pnlStep1.Visible)
            wizard.txtPassValue.Text = "48fc17da267429fb"
            wizard.btnNext1.PerformClick()
            Assert.True(wizard.pnlStep2.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AddResultFiltersSeedsAndMissingWordsAndNamesAnUnknownCategory()
        SetQuery("big bunny")
        ' A seed of 0 is filtered, and so is "n/a", which has no number; "Big Buck" lacks the word
        ' "bunny".
        main.AddResult("Big Buck Bunny", "700 MB", "0", "1", "Movies", "w", "d")
        main.AddResult("Big Buck Bunny", "700 MB", "n/a", "1", "Movies", "w", "d")
        main.AddResult("Big Buck", "700 MB", "5", "1", "Movies", "w", "d")
        ' The words match whatever the case, the name is trimmed, and a blank category becomes
        ' "Unknown".
        main.AddResult(" BIG BUNNY ", "700 MB", "5", "1", " ", "w", "d")
        Assert.Equal({"BIG BUNNY|700 MB|5|1|Unknown|w|d"}, Rows(main.lstResults))
    End Sub

    <Theory>
    <InlineData("1.4 GB", "1434 MB")>
    <InlineData("1,5 GB", "1536 MB")>
    <InlineData("700 MB", "700 MB")>
    <InlineData("900 KB", "1 MB")>
    <InlineData("512 KB", "0 MB")>
    <InlineData("12", "0 MB")>
    Public Sub AddResultTurnsSizesIntoWholeMegabytesWhateverTheCulture(ByVal size As String, ByVal shown As String)
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' "" is the invariant culture, and de-DE uses a comma as its decimal mark. The same result
        ' in all three shows the size is read the same way in each. For example, 1.4 × 1024 =
        ' 1433.6 shows as 1434, 900 / 1024 ≈ 0.88 shows as 1, 512 / 1024 = 0.5 shows as 0, and a
        ' size with no unit shows 0 MB.
        For Each name As String In {"", "en-US", "de-DE"}
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(name)
            main.AddResult("x", size, "1", "1", "c", "w", "d")
            Assert.Equal(shown, main.lstResults.Items(main.lstResults.Items.Count - 1).SubItems(1).Text)
        Next
        ' The thread's culture is restored before the last check, so later code on this thread is
        ' not affected.
        Threading.Thread.CurrentThread.CurrentCulture = culture
        ' A unit with no number in front of it throws.
        Assert.ThrowsAny(Of Exception)(Sub() main.AddResult("x", "MB", "1", "1", "c", "w", "d"))
    End Sub

    <Fact>
    Public Sub ExtractFieldReadsEachFieldOfAMatch()
        Dim match As String = "<tr><td>Movies</td><td><a href=""/details/101"">Big <b>Buck</b> Bunny</a></td><td>700 MB</td><td>154</td><td>12</td></tr>"
        ' Tags inside a field are removed, so "Big <b>Buck</b> Bunny" is read as "Big Buck Bunny".
        Assert.Equal({"Movies", "101", "Big Buck Bunny", "700 MB", "154", "12"}, {"-cat-", "-id-", "-name-", "-size-", "-seed-", "-leech-"}.Select(Function(f) CStr(main.ExtractField(match, f, Definition))))
        ' Asking for a field that the definition does not have throws.
        Assert.ThrowsAny(Of Exception)(Function() main.ExtractField(match, "-cat-", "<tr><td>-name-</td></tr>"))
    End Sub

    <Fact>
    Public Sub TheComparerSortsNumbersLeadingNumbersAndText()
        Dim a As New ListViewItem({"apple", "90 MB", "10", "2"})
        Dim b As New ListViewItem({"Banana", "700 MB", "9", "30"})
        ' a and b differ in every column: names that differ in case, sizes with units, and two
        ' counts where a is ahead in one and behind in the other.
        Assert.Equal({-1, 1, 1, -1, 1, -1, -1, 1}, Orders(Function(column, sort) New ListViewItemComparer(column, sort), a, b))
    End Sub
End Class
