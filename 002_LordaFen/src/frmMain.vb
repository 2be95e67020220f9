' Provides a Windows Forms window that searches several sites for a query through one back end and
' shows the hits in a sortable list. On load it downloads an XML list of site names and site
' values. The names fill a checked list, and the values go into an array in the same order. A
' search starts a background thread that requests one XML feed per checked site. Each Torrent
' element adds a row, and the elements after it fill that row's cells. Every control change from
' that thread goes through helpers that hand it to the form's thread, and EndSearch turns
' searching and column sorting back on.
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Xml

Public Class frmMain

    Dim WEBSITES_LIST_URL As String = "http://www.feedsearch.example/websites.php?list=all"
    Dim BACKEND_URL As String = "http://www.feedsearch.example/back-end.php?"
    ''' <summary>
    ''' Copied from the text box on the form's thread before the search thread starts, so the thread
    ''' reads one fixed string.
    ''' </summary>
    Dim QUERY As String
    ''' <summary>
    ''' The order the next column click uses; it flips after every click and is reset to Ascending
    ''' by each new search.
    ''' </summary>
    Dim SORTRESULTSBY As SortOrder = Windows.Forms.SortOrder.Ascending
    ''' <summary>
    ''' Entry i is the site value sent for item i of lstWebsites; it stays Nothing if the list
    ''' download fails.
    ''' </summary>
    Dim WEBSITES_URL As String()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Shared Sub Main()
        Application.Run(New frmMain)
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ResizeControls()
        LoadWebsitesList()
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeControls()
    End Sub

    Public Sub ResizeControls()
        Me.lstResults.Width = Me.Width - lstResults.Left - 16
        Me.lstResults.Height = Me.Height - lstResults.Top - 42
        Me.lstLog.Width = Me.lstResults.Width
        Me.lstWebsites.Height = Me.lstResults.Height
        ' The name column takes a third and the five others an eighth each, 23/24 in all; a
        ' 480-pixel list gives 160 and five times 60.
        colName.Width = CInt(lstResults.Width / 3)
        colSize.Width = CInt(lstResults.Width / 8)
        colSeed.Width = CInt(lstResults.Width / 8)
        colLeech.Width = CInt(lstResults.Width / 8)
        colCat.Width = CInt(lstResults.Width / 8)
        colWeb.Width = CInt(lstResults.Width / 8)
        ' Keeps keyboard input in the query box, whose KeyDown handler starts a search on Enter.
        Me.txtQuery.Focus()
    End Sub

    Public Sub LoadWebsitesList()
        Dim urls As String
        Try
            Dim isName, isURL As Boolean
            Dim XMLreader As New XmlTextReader(WEBSITES_LIST_URL)
            XMLreader.XmlResolver = Nothing
            ' A flag set on a Name or URL start element makes the next node read, its text, be
            ' taken as that field's value.
            Do While XMLreader.Read()
                If isName = True Then
                    lstWebsites.Items.Add(XMLreader.Value, True)
                    isName = False
                End If
                If isURL Then
                    urls &= "||" & XMLreader.Value
                    isURL = False
                End If
                If XMLreader.Name = "Name" And XMLreader.IsStartElement = True Then
                    isName = True
                End If
                If XMLreader.Name = "URL" And XMLreader.IsStartElement = True Then
                    isURL = True
                End If
            Loop
            XMLreader.Close()
            ' Removes the leading separator; with no URL element urls is still Nothing, so this
            ' throws and the failure is logged below.
            urls = urls.Substring(2)
            ' Splits on exactly two pipes, so "||a||b" becomes "a||b" and then {"a", "b"},
            ' matching the names by position.
            WEBSITES_URL = Regex.Split(urls, "[|]{2,2}")
        Catch ex As Exception
            lstLog.Items.Insert(0, "Failed to download websites list")
        End Try
    End Sub

    Public Sub StartSearchThread()
        ' Search stays disabled until the running search ends. Enter does not go through the
        ' button, so a search that still runs is checked for here.
        If btnSearch.Enabled = False Then Exit Sub
        ' A search needs at least one checked site.
        If lstWebsites.Items.Count = 0 Or lstWebsites.CheckedItems.Count = 0 Then Exit Sub
        QUERY = txtQuery.Text
        If QUERY = "" Then Exit Sub
        lstResults.Items.Clear()
        lstLog.Items.Clear()
        ' With no sorter, new rows stay at the end, which AddRow and SetField rely on when they
        ' address the last row.
        lstResults.ListViewItemSorter = Nothing
        SORTRESULTSBY = Windows.Forms.SortOrder.Ascending
        ' Hiding the headers keeps column clicks from sorting while rows are still being filled;
        ' EndSearch shows them again.
        lstResults.HeaderStyle = ColumnHeaderStyle.None
        btnSearch.Enabled = False
        Dim TheSearchThread As New System.Threading.Thread(AddressOf Me.SearchTheWebsites)
        TheSearchThread.Start()
    End Sub

    Public Sub SearchTheWebsites()
        Dim i As Integer
        Dim feed, column As String
        For i = 0 To lstWebsites.Items.Count - 1
            If lstWebsites.GetItemChecked(i) Then
                Try
                    AddLog("Searching on " & lstWebsites.Items(i))
                    ' Only the query is escaped: "a b" is sent as "q=a%20b&w=" followed by the
                    ' site value as it stands.
                    feed = BACKEND_URL & "q=" & Uri.EscapeDataString(QUERY) & "&w=" & WEBSITES_URL(i)
                    Dim XMLreader As New XmlTextReader(feed)
                    XMLreader.XmlResolver = Nothing
                    ' column holds the cell index chosen by the last start element, and the next
                    ' node's value is written there.
                    Do While XMLreader.Read()
                        If XMLreader.Name = "Torrent" And XMLreader.IsStartElement = True Then
                            AddRow()
                        End If
                        ' Checked before the start tests so that it takes the node read right
                        ' after the start element, not the element itself.
                        If column <> "" Then
                            SetField(column, XMLreader.Value)
                            column = ""
                        End If
                        If XMLreader.Name = "Name" And XMLreader.IsStartElement = True Then
                            column = "0"
                        End If
                        If XMLreader.Name = "Size" And XMLreader.IsStartElement = True Then
                            column = "1"
                        End If
                        If XMLreader.Name = "Seeders" And XMLreader.IsStartElement = True Then
                            column = "2"
                        End If
                        If XMLreader.Name = "Leechers" And XMLreader.IsStartElement = True Then
                            column = "3"
                        End If
                        If XMLreader.Name = "Category" And XMLreader.IsStartElement = True Then
                            column = "4"
                        End If
                        If XMLreader.Name = "Website" And XMLreader.IsStartElement = True Then
                            column = "5"
                        End If
                        If XMLreader.Name = "URL" And XMLreader.IsStartElement = True Then
                            column = "6"
                        End If
                    Loop
                    XMLreader.Close()
                    AddLog("Done")
                Catch ex As Exception
                    AddLog("Failed")
                End Try
            End If
        Next
        ' Runs after every checked site, including sites whose request failed.
        EndSearch()
    End Sub

    ' The search thread hands every change to a control to the form's thread, which made it.
    ' Once the window is closed there is no handle to hand it to, and under Mono InvokeRequired
    ' stays True, so the change is then made on the search thread as before.
    Private Sub AddLog(ByVal text As String)
        If InvokeRequired AndAlso IsHandleCreated Then Invoke(New Action(Of String)(AddressOf AddLog), text) : Exit Sub
        lstLog.Items.Insert(0, text)
    End Sub

    Private Sub AddRow()
        If InvokeRequired AndAlso IsHandleCreated Then Invoke(New MethodInvoker(AddressOf AddRow)) : Exit Sub
        ' The row text plus six sub-items gives indices 0 to 6, which SetField and the
        ' double-click handler address.
        lstResults.Items.Add("")
        lstResults.Items(lstResults.Items.Count - 1).SubItems.Add("")
        lstResults.Items(lstResults.Items.Count - 1).SubItems.Add("")
        lstResults.Items(lstResults.Items.Count - 1).SubItems.Add("")
        lstResults.Items(lstResults.Items.Count - 1).SubItems.Add("")
        lstResults.Items(lstResults.Items.Count - 1).SubItems.Add("")
        lstResults.Items(lstResults.Items.Count - 1).SubItems.Add("")
    End Sub

    Private Sub SetField(ByVal column As String, ByVal value As String)
        ' Invoke passes an exception back, so a field with no row is still logged as "Failed".
        If InvokeRequired AndAlso IsHandleCreated Then Invoke(New Action(Of String, String)(AddressOf SetField), column, value) : Exit Sub
        ' Sub-item 0 is the row's own text, the name.
        lstResults.Items(lstResults.Items.Count - 1).SubItems(CInt(column)).Text = value.Replace("%26", "&")
    End Sub

    Private Sub EndSearch()
        If InvokeRequired AndAlso IsHandleCreated Then Invoke(New MethodInvoker(AddressOf EndSearch)) : Exit Sub
        lstResults.HeaderStyle = ColumnHeaderStyle.Clickable
        btnSearch.Enabled = True
        ' The count covers all rows from every site, since the list was cleared when the search
        ' started.
        lstLog.Items.Insert(0, "No. of Results: " & lstResults.Items.Count)
    End Sub

    Private Sub txtQuery_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuery.KeyDown
        If e.KeyCode = Keys.Enter Then StartSearchThread()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        StartSearchThread()
    End Sub

    Private Sub lstResults_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstResults.ColumnClick
        ' The same flag serves all columns, so a first click on any column uses Ascending and the
        ' next click on any column uses Descending.
        If SORTRESULTSBY = Windows.Forms.SortOrder.Ascending Then
            lstResults.ListViewItemSorter = New ListViewItemComparer(e.Column, SORTRESULTSBY)
            lstResults.Sort()
            SORTRESULTSBY = Windows.Forms.SortOrder.Descending
        Else
            lstResults.ListViewItemSorter = New ListViewItemComparer(e.Column, SORTRESULTSBY)
            lstResults.Sort()
            SORTRESULTSBY = Windows.Forms.SortOrder.Ascending
        End If
    End Sub

    Private Sub lstResults_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstResults.DoubleClick
        Try
            Dim link As Uri = Nothing
            ' Only an absolute http or https address in sub-item 6 is passed to the shell;
            ' anything else is logged as not downloadable.
            If Uri.TryCreate(lstResults.FocusedItem.SubItems(6).Text, UriKind.Absolute, link) AndAlso _
               (link.Scheme = Uri.UriSchemeHttp OrElse link.Scheme = Uri.UriSchemeHttps) Then
                Process.Start(link.AbsoluteUri)
            Else
                lstLog.Items.Insert(0, "Could not download " & lstResults.FocusedItem.Text)
            End If
        Catch ex As Exception
            lstLog.Items.Insert(0, "Could not download " & lstResults.FocusedItem.Text)
        End Try
    End Sub

End Class

''' <summary>
''' Compares two result rows by one column and order, picking a numeric or text comparison by column
''' index.
''' </summary>
Friend Class ListViewItemComparer
    Implements IComparer
    Private col As Integer
    Private sort As SortOrder

    Public Sub New()
        col = 0
        sort = Windows.Forms.SortOrder.Ascending
    End Sub

    Public Sub New(ByVal column As Integer, ByVal sortOrd As SortOrder)
        col = column
        sort = sortOrd
    End Sub

    Public Function Compare(ByVal x As Object, _
       ByVal y As Object) As Integer Implements IComparer.Compare
        Dim int_x As Integer
        Dim int_y As Integer
        ' Seeders and leechers that are empty or no number count as 0.
        If col = 2 Or col = 3 Then
            Dim cell_x As String = CType(x, ListViewItem).SubItems(col).Text
            Dim cell_y As String = CType(y, ListViewItem).SubItems(col).Text
            If IsNumeric(cell_x) Then int_x = CInt(cell_x)
            If IsNumeric(cell_y) Then int_y = CInt(cell_y)
            ' Ascending puts the larger count first: for x = 5 and y = 12 it returns
            ' 12.CompareTo(5) = 1, so 12 sorts before 5.
            If sort = Windows.Forms.SortOrder.Ascending Then
                Return int_y.CompareTo(int_x)
            Else
                Return int_x.CompareTo(int_y)
            End If
        ElseIf col = 1 Then
            Dim x_str As String = CType(x, ListViewItem).SubItems(col).Text()
            Dim y_str As String = CType(y, ListViewItem).SubItems(col).Text()
            ' Only leading digits count, so "700 MB" compares as 700 and "1.4 GB" as 1. Text that
            ' does not start with a digit gives "", which Val reads as 0.
            Dim x_val As String = Regex.Match(x_str, "\d*").Value
            Dim y_val As String = Regex.Match(y_str, "\d*").Value
            ' As with counts, Ascending puts the larger leading number first.
            If sort = Windows.Forms.SortOrder.Ascending Then
                Return Val(y_val).CompareTo(Val(x_val))
            Else
                Return Val(x_val).CompareTo(Val(y_val))
            End If
        Else
            Dim x_str As String = CType(x, ListViewItem).SubItems(col).Text()
            Dim y_str As String = CType(y, ListViewItem).SubItems(col).Text()
            ' Text columns use String.CompareTo, so Ascending gives the usual alphabetical order
            ' here.
            If sort = Windows.Forms.SortOrder.Ascending Then
                Return x_str.CompareTo(y_str)
            Else
                Return y_str.CompareTo(x_str)
            End If
        End If
    End Function
End Class
