Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

' The forms share one X display and the programs' static state, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the web stand-in, started once on a free port with the proxy pointed at it
''' and its data files copied to a folder of its own; the registry (in the test host's own HOME);
''' a current folder for the files the programs save; and a pump that answers the dialogs.
''' </summary>
Friend Module TestHost

    Friend ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "torrents-tests-work")
    Friend ReadOnly ServerData As String = Path.Combine(Work, "server")
    Friend ReadOnly Stubs As String = FindStubs()
    Friend ReadOnly Port As Integer = StartServer()
    Friend Const DtsKey As String = "Software\Dynamic Torrent Searcher"

    Private Function FindStubs() As String
        Dim folder As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(folder.FullName, "stubs"))
            folder = folder.Parent
        End While
        Return Path.Combine(folder.FullName, "stubs")
    End Function

    Private Function StartServer() As Integer
        ' An exception in an event handler fails the test instead of waiting in Mono's error dialog.
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
        If Directory.Exists(Work) Then Directory.Delete(Work, True)
        Directory.CreateDirectory(ServerData)
        For Each data As String In Directory.GetFiles(Path.Combine(Stubs, "WebServer"), "*.txt")
            File.Copy(data, Path.Combine(ServerData, Path.GetFileName(data)), True)
        Next
        Environment.CurrentDirectory = Work
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim p As Integer = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        Dim server As New Thread(Sub() WebServer.WebServer.Main({p.ToString(), ServerData})) With {.IsBackground = True}
        server.Start()
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", p)
        Return p
    End Function

    ''' <summary>Empties DTS's registry key and imports the sample definitions, as a user would with RegImport.</summary>
    Friend Sub ResetRegistry(Optional ByVal import As Boolean = True)
        If Environment.GetEnvironmentVariable("HOME") <> "/tmp/torrents-tests-home" Then Throw New InvalidOperationException("Run the tests with tests/test.runsettings.")
        Registry.CurrentUser.DeleteSubKeyTree(DtsKey, False)
        If import Then Assert.Equal(0, RegImport.RegImport.Main(Directory.GetFiles(Path.Combine(Stubs, "definitions"), "*.reg")))
    End Sub

    Friend Function ReadValue(ByVal site As String, ByVal name As String) As String
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(DtsKey & "\" & site)
            Return CStr(key.GetValue(name))
        End Using
    End Function

    Friend Sub WriteValue(ByVal site As String, ByVal name As String, ByVal value As String)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(DtsKey & "\" & site)
            key.SetValue(name, value)
        End Using
    End Sub

    ''' <summary>
    ''' Runs work and pumps messages until done holds (20 s at most). Each modal dialog that shows
    ''' meanwhile is answered with the next answer: the text of the button to press, or for an
    ''' InputBox the text typed before OK; with no answer left it is closed. Returns each dialog as
    ''' "Caption: message".
    ''' </summary>
    Friend Function Run(ByVal work As Action, ByVal done As Func(Of Boolean), ParamArray answers() As String) As List(Of String)
        Dim seen As New List(Of String)
        Dim left As New Queue(Of String)(answers)
        Dim answered As New HashSet(Of Form)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso answered.Add(f)).ToArray()
                                       Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       Dim box As TextBox = dialog.Controls.OfType(Of TextBox)().FirstOrDefault()
                                       seen.Add(dialog.Text & ": " & If(message IsNot Nothing, message.GetValue(dialog), dialog.Controls.OfType(Of Label)().First().Text))
                                       If left.Count = 0 Then
                                           dialog.Close()
                                           Continue For
                                       End If
                                       Dim answer As String = left.Dequeue()
                                       If box IsNot Nothing Then
                                           box.Text = answer
                                           answer = "OK"
                                       End If
                                       dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = answer).PerformClick()
                                   Next
                               End Sub
        timer.Start()
        Try
            work()
            Dim deadline As DateTime = DateTime.Now.AddSeconds(20)
            While Not done() AndAlso DateTime.Now < deadline
                Application.DoEvents()
                Thread.Sleep(20)
            End While
            Assert.True(done(), "Timed out")
        Finally
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>Raises a ListView's ColumnClick or DoubleClick as a click of the user does.</summary>
    Friend Sub Raise(ByVal list As ListView, ByVal handler As String, ByVal e As EventArgs)
        GetType(ListView).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {e})
    End Sub

    ''' <summary>The sign of Compare(a, b) for columns 2, 3, 1 and 0, each sorted ascending then descending.</summary>
    Friend Function Orders(ByVal comparer As Func(Of Integer, SortOrder, Collections.IComparer), ByVal a As ListViewItem, ByVal b As ListViewItem) As Integer()
        Return {2, 3, 1, 0}.SelectMany(Function(column) {SortOrder.Ascending, SortOrder.Descending}.Select(Function(sort) Math.Sign(comparer(column, sort).Compare(a, b)))).ToArray()
    End Function

    Friend Function Rows(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

    Friend Function Log(ByVal list As ListBox) As String()
        Return list.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray()
    End Function
End Module
