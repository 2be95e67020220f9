Imports Microsoft.Win32
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Text.RegularExpressions

Public Class DTSMain

    Dim DTSVERSION As String = "3.2"
    Dim exe As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
    Dim filterCount As Integer = 0
    Dim sortResults As SortOrder = SortOrder.Ascending
    Dim query As String
    Dim checkedForUpdate As Boolean = False

    <STAThread()> Public Shared Sub Main()
        Application.Run(New DTSMain)
    End Sub

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub DTSMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load Websites
        Dim web As String
        Dim webs() As String
        Dim siteName As String
        Dim check As String
        Dim subKey As RegistryKey
        Dim mainKey As RegistryKey

        ' Check registry
        If Registry.CurrentUser.OpenSubKey("SOFTWARE\\Dynamic Torrent Searcher", False) Is Nothing Then
            ' The key is created on first run so the OpenSubKey below does not return Nothing.
            mainKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\\Dynamic Torrent Searcher")
        End If

        ' Find websites and add to list
        mainKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Dynamic Torrent Searcher", False)
        webs = mainKey.GetSubKeyNames
        For Each web In webs
            subKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Dynamic Torrent Searcher\\" & web, False)
            siteName = subKey.GetValue("Name")
            check = subKey.GetValue("Checked")
            If check = "True" Then
                ' Add website to list
                lstWebsites.Items.Add(siteName)
            End If
            subKey.Close()
        Next
        mainKey.Close()

        ' Set form size
        Me.Text = "Dynamic Torrent Searcher " & DTSVERSION
        lstResults.Width = Me.Width - lstResults.Left - 30
        lstResults.Height = Me.Height - lstResults.Top - 55
        lstLog.Width = Me.Width - lstLog.Left - 30
        lstWebsites.Height = Me.Height - 230
        btnEdit.Top = lstWebsites.Top + lstWebsites.Height + 10
        btnRefresh.Top = lstWebsites.Top + lstWebsites.Height + 10
        ' The six columns take 1/3 + 5/8 = 23/24 of the list width; at 960 pixels that is 320 + 5
        ' * 120 = 920.
        colName.Width = lstResults.Width / 3
        colSize.Width = lstResults.Width / 8
        colSeed.Width = lstResults.Width / 8
        colLeech.Width = lstResults.Width / 8
        colCat.Width = lstResults.Width / 8
        colWeb.Width = lstResults.Width / 8

        ' Focus
        txtQuery.Focus()
    End Sub

    Private Sub DTSMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim bgBrush As New SolidBrush(Color.White)
        Dim gray As New Pen(Color.Gray)

        e.Graphics.FillRectangle(bgBrush, 10, 10, Me.Width - 28, Me.Height - 53)
        e.Graphics.DrawRectangle(gray, 10, 10, Me.Width - 28, Me.Height - 53)
        e.Graphics.DrawRectangle(gray, 10, 10, 200, Me.Height - 53)
        e.Graphics.DrawRectangle(gray, 10, 10, Me.Width - 28, 50)
        Dim titleFont As New Font("Arial", 16, FontStyle.Bold)
        Dim red As New SolidBrush(Color.FromArgb(153, 0, 0))
        e.Graphics.DrawString("Dynamic Torrent Searcher " & DTSVERSION, titleFont, red, 230, 24)
        ' The resource name must be the root namespace followed by the file name. It is loaded
        ' again on every paint.
        Dim arrow As Image = Image.FromStream(exe.GetManifestResourceStream("DTS.arrow.gif"))
        e.Graphics.DrawImage(arrow, 80, 16)
        ' What each paint makes is freed at once, so repaints do not pile up drawing handles.
        arrow.Dispose()
        bgBrush.Dispose()
        gray.Dispose()
        titleFont.Dispose()
        red.Dispose()
    End Sub

    Private Sub DTSMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The form is repainted first so the frame drawn in Paint follows the new size.
        Refresh()
        lstResults.Width = Me.Width - lstResults.Left - 30
        lstResults.Height = Me.Height - lstResults.Top - 55
        lstLog.Width = Me.Width - lstLog.Left - 30
        lstWebsites.Height = Me.Height - 230
        btnEdit.Top = lstWebsites.Top + lstWebsites.Height + 10
        btnRefresh.Top = lstWebsites.Top + lstWebsites.Height + 10
        colName.Width = lstResults.Width / 3
        colSize.Width = lstResults.Width / 8
        colSeed.Width = lstResults.Width / 8
        colLeech.Width = lstResults.Width / 8
        colCat.Width = lstResults.Width / 8
        colWeb.Width = lstResults.Width / 8
    End Sub

    Public Sub UpdateDTS()
        Try
            Dim latestVersion As String = DownloadResults("http://updates.example/version.txt")
            ' The versions are compared part by part as numbers, so "3.10" is newer than "3.2".
            If New Version(latestVersion) > New Version(DTSVERSION) Then
                ' New version
                Dim r As DialogResult = MessageBox.Show("A new version is available. Go to website and download?", "New version!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If r = DialogResult.Yes Then
                    Process.Start("http://updates.example/")
                End If
            End If
        Catch ex As Exception
            ' No internet connection or some other error
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        StartSearch()
    End Sub

    Public Sub CountSearch()
        Try
            DownloadResults("http://updates.example/count.php?query=" & Uri.EscapeDataString(query))
        Catch ex As Exception
            ' No internet connection or some other error
        End Try
    End Sub

    Public Sub StartSearch()
        ' Search stays disabled until the running search ends. Enter does not go through the
        ' button, so a search that still runs is checked for here.
        If btnSearch.Enabled = False Then Exit Sub
        ' An empty site list or empty query returns before the buttons are disabled, so nothing
        ' needs re-enabling.
        If lstWebsites.Items.Count = 0 Then Exit Sub
        query = txtQuery.Text
        If query = "" Then Exit Sub

        ' Disable buttons
        btnSearch.Enabled = False
        btnRefresh.Enabled = False
        btnEdit.Enabled = False

        ' Clear listviews
        lstResults.Items.Clear()
        lstLog.Items.Clear()

        ' Clear filter counter
        filterCount = 0

        ' Remove sort
        lstResults.ListViewItemSorter = Nothing
        ' AddResult reaches each new item through the last index. That holds only while items keep
        ' insertion order, so sorting is cleared before results arrive.
        sortResults = SortOrder.Ascending
        lstResults.HeaderStyle = ColumnHeaderStyle.None

        ' Threading
        Dim searcher As New System.Threading.Thread(AddressOf SearchWebsites)
        searcher.Start()
    End Sub

    Public Sub SearchWebsites()
        ' Check for update
        If checkedForUpdate = False Then
            UpdateDTS()
            checkedForUpdate = True
        End If

        ' Count Search
        CountSearch()

        ' Begin Search
        Dim i As Integer
        For i = 0 To lstWebsites.Items.Count - 1
            SearchWebsite(lstWebsites.Items(i))
        Next
        EndSearch()
    End Sub

    Private Sub EndSearch()
        If InvokeRequired AndAlso IsHandleCreated Then Invoke(New MethodInvoker(AddressOf EndSearch)) : Exit Sub
        ' Sorting is offered only after every site has been searched.
        lstResults.HeaderStyle = ColumnHeaderStyle.Clickable
        btnSearch.Enabled = True
        btnRefresh.Enabled = True
        btnEdit.Enabled = True
        ' The log is newest first, so this summary lands above the per-site lines.
        lstLog.Items.Insert(0, "Search results: " & lstResults.Items.Count.ToString & "     Filtered results: " & filterCount.ToString)
    End Sub

    Public Function DownloadResults(ByVal url As String)
        ' Retrieves data from specified url
        Dim client As New WebClient()
        Dim responseStream As Stream = client.OpenRead(url)
        Dim reader As New StreamReader(responseStream)
        Dim Results As String = reader.ReadToEnd()
        reader.Close()
        responseStream.Close()
        ' Line breaks and tabs are removed, so a definition's literal text must be written without
        ' them.
        Results = Results.Replace(vbLf, "")
        Results = Results.Replace(vbCr, "")
        Results = Results.Replace(vbTab, "")
        Results = Results.Replace("&nbsp;", " ")
        Results = Results.Replace("&gt;", ">")
        Results = Results.Replace("&lt;", "<")
        ' &amp; is decoded last, so "&amp;lt;" ends as the text "&lt;" instead of "<".
        Results = Results.Replace("&amp;", "&")
        ' Attributes are dropped from <td> tags so definitions can use a bare "<td>".
        Results = Regex.Replace(Results, "<td.*?>", "<td>")
        Return Results
    End Function

    Public Function DownloadResultsCookies(ByVal url As String, ByVal uname As String, ByVal uval As String, ByVal pname As String, ByVal pval As String)
        ' Retrieves data from specified url with cookies
        Dim myRequest As HttpWebRequest = WebRequest.Create(url)
        ' The capacity of 5 leaves room for the two login cookies.
        Dim myCookies As New CookieContainer(5)
        Dim myUri As New Uri(url.Substring(0, url.IndexOf("/", 8)))
        Dim myResponse As HttpWebResponse
        Dim responseStream As Stream
        Dim reader As StreamReader
        Dim Results As String

        ' Add in cookies
        myCookies.SetCookies(myUri, (uname & "=" & uval))
        myCookies.SetCookies(myUri, (pname & "=" & pval))

        ' Get data
        myRequest.CookieContainer = myCookies
        myResponse = CType(myRequest.GetResponse(), HttpWebResponse)
        responseStream = myResponse.GetResponseStream()
        reader = New StreamReader(responseStream)
        Results = reader.ReadToEnd()
        responseStream.Close()
        reader.Close()
        myResponse.Close()

        ' Remove unnecessary text
        Results = Results.Replace(vbLf, "")
        Results = Results.Replace(vbCr, "")
        Results = Results.Replace(vbTab, "")
        Results = Results.Replace("&nbsp;", " ")
        Results = Results.Replace("&gt;", ">")
        Results = Results.Replace("&lt;", "<")
        Results = Results.Replace("&amp;", "&")
        Results = Regex.Replace(Results, "<td.*?>", "<td>")
        Return Results
    End Function

    Public Sub AddResult(ByVal name As String, ByVal size As String, ByVal seed As String, ByVal leech As String, ByVal cat As String, ByVal web As String, ByVal down As String)
        ' Adds one entry to search results
        ' The search thread hands the row to the form's thread; Invoke passes an exception back.
        If InvokeRequired AndAlso IsHandleCreated Then Invoke(New Action(Of String, String, String, String, String, String, String)(AddressOf AddResult), name, size, seed, leech, cat, web, down) : Exit Sub
        Dim add As Boolean = True
        ' A seed field with no digit is filtered out. A seed that has a digit but is not a plain
        ' number makes CDbl throw, and the caller drops the rest of this site's matches.
        If Regex.Match(seed, "[0-9]").Value = "" Then
            add = False
        ElseIf CDbl(seed) < 1 Then
            add = False
        End If

        ' Search for relevent keywords
        Dim word As String
        Dim sname As String = name.ToLower
        Dim keywords As String = query.ToLower
        ' Every space-separated word of the query must appear in the name, ignoring case. A double
        ' space yields an empty word, and that always passes because IndexOf("") is 0.
        Dim words() As String = keywords.Split(" ")
        For Each word In words
            If sname.IndexOf(word) = -1 Then
                add = False
            End If
        Next

        ' Add to listview
        If add = True Then
            If Regex.Match(cat, "[\w\d]").Success = False Then
                cat = "Unknown"
            End If

            If Regex.Match(size, "[Kk]").Success Then
                ' Kilobytes become whole megabytes: "700 KB" gives 700/1024 = 0.68, which rounds
                ' to 1 MB. Math.Round rounds halves to even, so "512 KB" gives 0 MB.
                size = Math.Round(CDec(Double.Parse(Regex.Match(size.Replace(",", "."), "\d*\.?\d*").Value, Globalization.CultureInfo.InvariantCulture) / 1024), 0).ToString & " MB"
            ElseIf Regex.Match(size, "[Mm]").Success Then
                ' "," is turned into "." and the number is read in the invariant culture, so either
                ' is the decimal mark whatever the machine's culture.
                size = Math.Round(Decimal.Parse(Regex.Match(size.Replace(",", "."), "\d*\.?\d*").Value, Globalization.CultureInfo.InvariantCulture), 0).ToString & " MB"
            ElseIf Regex.Match(size, "[Gg]").Success Then
                ' Gigabytes are scaled up: "1,5 GB" gives 1.5 * 1024 = 1536 MB. A size with no K,
                ' M or G is shown as "0 MB".
                size = Math.Round(CDec(Double.Parse(Regex.Match(size.Replace(",", "."), "\d*\.?\d*").Value, Globalization.CultureInfo.InvariantCulture) * 1024), 0).ToString & " MB"
            Else
                size = "0 MB"
            End If

            lstResults.Items.Add(name.Trim)
            lstResults.Items(lstResults.Items.Count - 1).SubItems.Add(size.Trim)
            lstResults.Items(lstResults.Items.Count - 1).SubItems.Add(seed.Trim)
            lstResults.Items(lstResults.Items.Count - 1).SubItems.Add(leech.Trim)
            lstResults.Items(lstResults.Items.Count - 1).SubItems.Add(cat.Trim)
            lstResults.Items(lstResults.Items.Count - 1).SubItems.Add(web.Trim)
            lstResults.Items(lstResults.Items.Count - 1).SubItems.Add(down.Trim)
        Else
            filterCount += 1
        End If
    End Sub

    Private Sub AddLog(ByVal text As String)
        ' Adds one line to the top of the log. A control is changed only on the thread that made
        ' it, so a worker thread hands the change to the form's thread, as AddResult and EndSearch
        ' do too. Once the window is closed there is no handle to hand it to, and under Mono
        ' InvokeRequired stays True, so the change is then made on the worker as before.
        If InvokeRequired AndAlso IsHandleCreated Then Invoke(New Action(Of String)(AddressOf AddLog), text) : Exit Sub
        lstLog.Items.Insert(0, text)
    End Sub

    ''' <summary>
    ''' The site's key is opened by the display name from lstWebsites, so each key name must equal
    ''' its "Name" value.
    ''' </summary>
    Public Sub SearchWebsite(ByVal website As String)
        Dim def As String
        Dim DL As String
        Dim PassV As String
        Dim PassN As String
        Dim UserN As String
        Dim UserV As String
        Dim LoginType As String
        Dim subKey As RegistryKey
        Dim url As String
        Dim searchResults As String
        Dim cat As String
        Dim downLinkTmp As String
        Dim matchList As MatchCollection
        Dim resultMatch As Match

        ' Open registry
        subKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Dynamic Torrent Searcher\\" & website, False)

        ' Load website settings
        def = subKey.GetValue("Definition")
        DL = subKey.GetValue("DL")
        LoginType = subKey.GetValue("Type")
        If LoginType = "Members" Then
            UserN = subKey.GetValue("UserID Name")
            UserV = subKey.GetValue("UserID Value")
            PassN = subKey.GetValue("Pass Name")
            PassV = subKey.GetValue("Pass Value")
        End If
        url = subKey.GetValue("URL")

        ' Close registry
        subKey.Close()

        ' Try downloading the search results
        Try
            ' Display
            AddLog("Connecting to " & website & "...")

            ' Download
            If LoginType = "Public" Then
                searchResults = DownloadResults(url.Replace("<query>", Uri.EscapeDataString(query)))
            Else
                ' This is reached for any Type except "Public", including a missing value, in
                ' which case the cookie names are Nothing.
                searchResults = DownloadResultsCookies(url.Replace("<query>", Uri.EscapeDataString(query)), UserN, UserV, PassN, PassV)
            End If

            ' Display
            AddLog("Connected!")
            AddLog("Processing search results...")
        Catch ex As Exception
            AddLog("Failed!")
            Exit Sub
        End Try

        ' Find search results
        Try
            ' Each placeholder becomes a lazy any-character pattern and the rest of the definition
            ' is used as regex syntax, so one match spans one result block. Literal characters
            ' such as ( . ? in a definition must be escaped.
            matchList = Regex.Matches(searchResults, Regex.Replace(def, "(-default-|-name-|-size-|-seed-|-leech-|-cat-|-id-)", "[\w\W\s\S\d\D]*?"))
            For Each resultMatch In matchList
                ' The template is copied again for every match because the replacements below
                ' change it.
                downLinkTmp = DL

                ' Link
                If downLinkTmp.IndexOf("<id>") <> -1 Then
                    downLinkTmp = downLinkTmp.Replace("<id>", ExtractField(resultMatch.Value, "-id-", def))
                End If
                If downLinkTmp.IndexOf("<name>") <> -1 Then
                    downLinkTmp = downLinkTmp.Replace("<name>", ExtractField(resultMatch.Value, "-name-", def))
                End If

                ' Category
                If def.IndexOf("-cat-") <> -1 Then
                    cat = ExtractField(resultMatch.Value, "-cat-", def)
                Else
                    cat = "Unknown"
                End If

                ' Add to results
                AddResult(ExtractField(resultMatch.Value, "-name-", def), ExtractField(resultMatch.Value, "-size-", def), ExtractField(resultMatch.Value, "-seed-", def), ExtractField(resultMatch.Value, "-leech-", def), cat, website, downLinkTmp)
            Next

            ' Display
            AddLog("Done!")
        Catch ex As Exception
            ' A parsing error logs "Failed!", and the matches not yet added from this site are
            ' lost.
            AddLog("Failed!")
        End Try
    End Sub

    ' Regular expression search function
    ' Extracts the value of one field from a matched result using the definition
    Public Function ExtractField(ByVal temp As String, ByVal placeholder As String, ByVal def As String)
        ' Deletes the part of the match covered by the definition text before the placeholder.
        ' Every definition must contain -name-, -size-, -seed- and -leech-, because IndexOf
        ' returning -1 makes Substring throw and the caller's Catch drops this site's remaining
        ' matches.
        temp = Regex.Replace(temp, Regex.Replace(def.Substring(0, def.IndexOf(placeholder)), "(-default-|-name-|-size-|-seed-|-leech-|-cat-|-id-)", "[\w\W\s\S\d\D]*?"), "")
        ' Deletes the part covered by the text after the placeholder, then strips tags. With
        ' "<td>-name-</td><td>-size-</td>" and the placeholder "-name-", "<td>" and
        ' "</td><td>…</td>" are removed and only the name text is left.
        temp = Regex.Replace(Regex.Replace(temp, Regex.Replace(def.Substring(def.IndexOf(placeholder) + placeholder.Length), "(-default-|-name-|-size-|-seed-|-leech-|-cat-|-id-)", "[\w\W\s\S\d\D]*?"), ""), "<[^>]*>", "")
        Return temp
    End Function

    Private Sub lstResults_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstResults.ColumnClick
        ' Sort by size/seeds/leechs
        If sortResults = SortOrder.Ascending Then
            ' The comparer gets this click's order and then the flag flips, so repeated clicks
            ' alternate, starting with ascending. StartSearch resets it.
            lstResults.ListViewItemSorter = New ListViewItemComparer(e.Column, sortResults)
            lstResults.Sort()
            sortResults = SortOrder.Descending
        Else
            lstResults.ListViewItemSorter = New ListViewItemComparer(e.Column, sortResults)
            lstResults.Sort()
            sortResults = SortOrder.Ascending
        End If
    End Sub

    Private Sub lstResults_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstResults.DoubleClick
        ' Download torrent on double click. The row is read here, on the form's thread, so a
        ' click on another row while the file downloads does not change what is saved.
        Dim download As New System.Threading.Thread(AddressOf DownloadTorrent)
        download.Start(lstResults.FocusedItem)
    End Sub

    Public Sub DownloadTorrent(ByVal item As ListViewItem)
        ' Download torrent
        AddLog("Downloading torrent file for " & item.Text)

        Try
            ' SubItems(6) holds the download link added last in AddResult. It has no column
            ' header, so it is stored but not shown.
            Dim hwrequest As HttpWebRequest = CType(WebRequest.Create(item.SubItems(6).Text), HttpWebRequest)
            Dim hwresponse As HttpWebResponse
            Dim userName As String
            Dim userValue As String
            Dim passName As String
            Dim passValue As String

            hwrequest.Method = "GET"

            ' Load login settings
            Dim subKey As RegistryKey
            ' SubItems(5) is the website name, which is also its registry key name.
            subKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Dynamic Torrent Searcher\\" & item.SubItems(5).Text, False)
            Dim loginType As String = subKey.GetValue("Type")
            If loginType = "Members" Then
                userName = subKey.GetValue("UserID Name")
                userValue = subKey.GetValue("UserID Value")
                passName = subKey.GetValue("Pass Name")
                passValue = subKey.GetValue("Pass Value")
            End If
            subKey.Close()

            ' Login if necissary
            If loginType = "Members" Then
                Dim myCookies As New CookieContainer(5)
                Dim myUri As New Uri(item.SubItems(6).Text.Substring(0, item.SubItems(6).Text.IndexOf("/", 8)))
                myCookies.SetCookies(myUri, userName + "=" + userValue)
                myCookies.SetCookies(myUri, passName + "=" + passValue)
                hwrequest.CookieContainer = myCookies
            End If

            hwresponse = CType(hwrequest.GetResponse(), HttpWebResponse)
            Dim smResponse As Stream = hwresponse.GetResponseStream()
            ' The file goes to the current folder, and FileMode.Create overwrites an existing file
            ' with the same name.
            Dim fsFile As New FileStream(TorrentFileName(item.Text), FileMode.Create)
            Dim sReadData(4096) As Byte
            Dim iReadByteSize As Integer = smResponse.Read(sReadData, 0, sReadData.Length)
            While iReadByteSize > 0
                fsFile.Write(sReadData, 0, iReadByteSize)
                iReadByteSize = smResponse.Read(sReadData, 0, sReadData.Length)
            End While
            smResponse.Close()
            fsFile.Close()
            AddLog("Done!")
        Catch ex As Exception
            AddLog("Failed!")
        End Try
    End Sub

    ''' <summary>
    ''' Each character that a file name cannot hold becomes "_". For example, "a/b:c" becomes
    ''' "a_b_c.torrent" on Windows, so the name cannot point into another folder or drive.
    ''' </summary>
    Private Function TorrentFileName(ByVal name As String) As String
        ' Keeps the torrent name as a single file name in the current folder
        Dim c As Char
        For Each c In Path.GetInvalidFileNameChars()
            name = name.Replace(c, "_"c)
        Next
        Return name & ".torrent"
    End Function

    Private Sub txtQuery_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuery.KeyDown
        ' Search on enter
        If e.KeyCode = Keys.Enter Then
            StartSearch()
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Open edit menu
        Dim edit As New DTSEdit
        edit.Show()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Refresh the website list
        lstWebsites.Items.Clear()
        Dim web As String
        Dim webs() As String
        Dim siteName As String
        Dim check As String
        Dim subKey As RegistryKey
        Dim mainKey As RegistryKey
        mainKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Dynamic Torrent Searcher", False)
        webs = mainKey.GetSubKeyNames
        For Each web In webs
            subKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Dynamic Torrent Searcher\\" & web, False)
            siteName = subKey.GetValue("Name")
            check = subKey.GetValue("Checked")
            If check = "True" Then
                ' Add website to list
                lstWebsites.Items.Add(siteName)
            End If
            subKey.Close()
        Next
        mainKey.Close()
    End Sub
End Class
