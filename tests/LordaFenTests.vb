Imports System.Net
Imports LordaFen

''' <summary>The jobs of the XML Torrents client, through its own form, then its comparer.</summary>
Public Class LordaFenTests
    Implements IDisposable

    ''' <summary>
    ''' A new client form is made for each test; it is shown by the test and disposed in Dispose.
    ''' </summary>
    Private ReadOnly main As frmMain

    Public Sub New()
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", Port)
        main = New frmMain
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        main.Dispose()
    End Sub

    Private Sub Search(ByVal query As String)
        main.txtQuery.Text = query
        ' The wait lasts until the results line appears; the log lists the newest line first.
        Run(Sub() main.btnSearch.PerformClick(), Function() Log(main.lstLog).Any(Function(l) l.StartsWith("No. of Results:")))
    End Sub

    <Fact>
    Public Sub TheWebsiteListComesFromTheBackEndAllTicked()
        main.Show()
        ' The list follows the order of the back-end's answer, every site ticked, and loading it
        ' logs nothing.
        Assert.Equal({"Torrents Example", "Members Example"}, main.lstWebsites.Items.Cast(Of String)())
        Assert.Equal(2, main.lstWebsites.CheckedItems.Count)
        Assert.Empty(main.lstLog.Items)
    End Sub

    <Fact>
    Public Sub WithNoServerTheLogSaysSo()
        ' Port 0 gets a free port, and stopping the listener leaves nothing on it, so every
        ' request through this proxy is refused.
        Dim closed As New Sockets.TcpListener(IPAddress.Loopback, 0)
        closed.Start()
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", CType(closed.LocalEndpoint, IPEndPoint).Port)
        closed.Stop()
        main.Show()
        Assert.Empty(main.lstWebsites.Items)
        Assert.Equal({"Failed to download websites list"}, Log(main.lstLog))
    End Sub

    <Fact>
    Public Sub ASearchFillsRowsFromEachTickedSite()
        main.Show()
        Search("dream")
        ' The back-end writes "&" as "%26", and the row shows "&" again. Unlike the other program,
        ' the client keeps sizes as given, such as "2.1 GB".
        Assert.Equal({"Elephants Dream & Friends|450 MB|12|2|Movies|Torrents Example|http://torrents.example/get/106",
                      "Elephants Dream Extras|2.1 GB|5|2|Movies|Members Example|http://members.example/get/204"}, Rows(main.lstResults))
        ' Sites are searched in list order, Torrents Example first, and each one logs its own
        ' lines.
        Assert.Equal({"No. of Results: 2", "Done", "Searching on Members Example", "Done", "Searching on Torrents Example"}, Log(main.lstLog))
        main.lstWebsites.SetItemChecked(1, False)
        ' Enter while the search runs starts no second one.
        Run(Sub()
                main.btnSearch.PerformClick()
                main.StartSearchThread()
            End Sub, Function() Log(main.lstLog).Any(Function(l) l.StartsWith("No. of Results:")))
        Assert.Equal({"No. of Results: 1", "Done", "Searching on Torrents Example"}, Log(main.lstLog))
    End Sub

    <Fact>
    Public Sub AnEmptyQueryOrNoTickedSiteDoesNothing()
        main.Show()
        main.txtQuery.Text = ""
        main.btnSearch.PerformClick()
        main.txtQuery.Text = "dream"
        main.lstWebsites.SetItemChecked(0, False)
        main.lstWebsites.SetItemChecked(1, False)
        ' A search thread would hand its log lines to this thread, so messages are pumped meanwhile.
        Dim waited As DateTime = DateTime.Now.AddMilliseconds(500)
        Run(Sub() main.btnSearch.PerformClick(), Function() DateTime.Now > waited)
        Assert.Empty(main.lstLog.Items)
        Assert.Empty(main.lstResults.Items)
    End Sub

    <Fact>
    Public Sub AColumnClickSortsAndEachClickFlipsTheOrder()
        main.Show()
        Search("e")
        ' A row whose counts and size are no numbers sorts as 0.
        main.lstResults.Items.Add(New ListViewItem({"No numbers", "", "", "", "c", "w", "u"}))
        Dim seeders = Function() main.lstResults.Items.Cast(Of ListViewItem)().Select(Function(i) Val(i.SubItems(2).Text)).ToArray()
        ' The first click on the seeders column sorts from high to low, and the second flips it.
        Raise(main.lstResults, "OnColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal(seeders().OrderByDescending(Function(s) s), seeders())
        Raise(main.lstResults, "OnColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal(seeders().OrderBy(Function(s) s), seeders())
        ' Sizes sort from high to low, so the row taken as 0 comes last.
        Raise(main.lstResults, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal("No numbers", main.lstResults.Items(main.lstResults.Items.Count - 1).Text)
    End Sub

    <Fact>
    Public Sub ADoubleClickOnALinkThatIsNotHttpLogsIt()
        main.Show()
        main.lstResults.Items.Add(New ListViewItem({"Local file", "1 MB", "1", "1", "c", "w", "file:///etc/passwd"}))
        main.lstResults.Items.Add(New ListViewItem({"No link", "1 MB", "1", "1", "c", "w", "get/1"}))
        For Each row As ListViewItem In main.lstResults.Items
            row.Focused = True
            Raise(main.lstResults, "OnDoubleClick", EventArgs.Empty)
        Next
        Assert.Equal({"Could not download No link", "Could not download Local file"}, Log(main.lstLog).Take(2))
    End Sub

    <Fact>
    Public Sub ResizingSetsTheColumnWidthsFromTheListWidth()
        main.Show()
        main.WindowState = FormWindowState.Normal
        ' At 1000 by 600, the list runs to 16 pixels short of the right edge and 42 short of the
        ' bottom. The log is the same width, the name column is a third of it and the website
        ' column an eighth.
        main.Size = New Drawing.Size(1000, 600)
        Assert.Equal(1000 - main.lstResults.Left - 16, main.lstResults.Width)
        Assert.Equal(600 - main.lstResults.Top - 42, main.lstResults.Height)
        Assert.Equal(main.lstResults.Width, main.lstLog.Width)
        Assert.Equal({CInt(main.lstResults.Width / 3), CInt(main.lstResults.Width / 8)}, {main.colName.Width, main.colWeb.Width})
    End Sub

    <Fact>
    Public Sub TheComparerSortsNumbersLeadingNumbersAndText()
        Dim a As New ListViewItem({"apple", "90 MB", "10", "2"})
        Dim b As New ListViewItem({"Banana", "1.4 GB", "9", "30"})
        ' Here b's size is in GB, so a size read by its number alone would put 1.4 above 90.
        Assert.Equal({-1, 1, 1, -1, -1, 1, -1, 1}, Orders(Function(column, sort) New ListViewItemComparer(column, sort), a, b))
    End Sub
End Class
