' Guides the user through five panels that build a search definition for one website: its name and
' search URL with optional login cookies, a downloaded sample results page, a template made from
' one selected result with placeholders for the parts that change, a test of that template against
' the page, and saving. ShowHide keeps one step panel visible and Paint draws the heading for it.
' The download and the upload run on worker threads and pass text and the closing of the form back
' to the form's thread through Invoke. The template in rtbRegex becomes a regular expression by
' turning each placeholder into a lazy any-character pattern, both to find whole results and to
' cut single fields out of each one. Saving writes a .reg file and can also post the definition as
' form data.
Imports System.Net
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Text
Imports System.Web

Public Class DTSNew
    Inherits System.Windows.Forms.Form

#Region "UI"
    ''' <summary>
    ''' Draws a white frame inset 10 pixels from the form edges with a 40-pixel header box at its
    ''' top, then writes the title of the visible step into that box.
    ''' </summary>
    Private Sub DTSNew_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim bgBrush As New SolidBrush(Color.White)
        e.Graphics.FillRectangle(bgBrush, 10, 10, Me.Width - 28, Me.Height - 53)
        Dim gray As New Pen(Color.Gray)
        e.Graphics.DrawRectangle(gray, 10, 10, Me.Width - 28, Me.Height - 53)
        e.Graphics.DrawRectangle(gray, 10, 10, Me.Width - 28, 40)
        Dim SetupFont As New Font("Arial", 14, FontStyle.Bold)
        Dim textBrush As New SolidBrush(Color.FromArgb(153, 0, 0))

        ' The ElseIf chain draws only the first visible panel's title, which is correct because
        ' ShowHide leaves exactly one panel visible.
        If pnlStep1.Visible = True Then
            e.Graphics.DrawString("Step 1 - Website Information", SetupFont, textBrush, 20, 20)
        ElseIf pnlStep2.Visible = True Then
            e.Graphics.DrawString("Step 2 - Find Search Results", SetupFont, textBrush, 20, 20)
        ElseIf pnlStep3.Visible = True Then
            e.Graphics.DrawString("Step 3 - Replace Dynamic Text", SetupFont, textBrush, 20, 20)
        ElseIf pnlStep4.Visible = True Then
            e.Graphics.DrawString("Step 4 - Test", SetupFont, textBrush, 20, 20)
        ElseIf pnlStep5.Visible = True Then
            e.Graphics.DrawString("Step 5 - Save Definition File", SetupFont, textBrush, 20, 20)
        End If
        ' What each paint makes is freed at once, so repaints do not pile up drawing handles.
        bgBrush.Dispose()
        gray.Dispose()
        SetupFont.Dispose()
        textBrush.Dispose()

    End Sub

    ''' <summary>
    ''' The wizard opens on step 1 and fills the help labels in code, with vbLf giving the line
    ''' breaks inside each label.
    ''' </summary>
    Private Sub DTSNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowHide(pnlStep1)
        lblNameDesc.Text = "This will appear in the results list under the Website column." & vbLf & "Example: The Pirate Bay"
        lblURLDesc.Text = "Enter the website's full search URL and replace the query with <query>." & vbLf & "Example: http://thepiratebay.org/search.php?q=<query>"
        lblLoginDesc.Text = "This information is used by this wizard to access the website. It will not be shared with or seen by anyone."
        lblQueryDesc.Text = "Enter a query that you know will return one or more results." & vbLf & "Press the Search button to download the HTML returned from the website."
        lblHTMLDesc.Text = "Select the HTML structure for one of the results. Usually this means that you select everything surrounded by a <tr></tr> tag, where the text inside the tag is one result."
        lblRegexDesc.Text = "Replace every part of the HTML code that is dynamic (name, size, seeders, images, colors, etc.) with the values listed below." & vbLf & _
        vbLf & "-default-   Dynamic text that isn't any of the below" & vbLf & "-name-     Instead of name" & vbLf & "-size-        Instead of size" & vbLf & "-seed-      Instead of seeders" & vbLf & _
        "-leech-     Instead of leechers" & vbLf & "-cat-         Instead of category" & vbLf & "-id-           Instead of download/torrent id" & vbLf & _
        "Replace any of these $ ^ { [ ( | ) ] } * + ? \ with a . (dot)"
        lblDlDesc.Text = "Enter the full direct download URL, using <id> and <name> where needed." & vbLf & "Example: http://www.mininova.org/get/<id>"
        lblSaveDesc.Text = "Select how you wish to save this definition file." & vbLf & vbLf & "Save - This will save the definition file locally on your computer (same directory as DTS.exe)." & vbLf & vbLf & "Save and Upload - This will save the definition file locally on your computer and upload it to the official DTS website, thus making it available to everyone. Note that the file will be tested and validated before it appears on the website." & vbLf & vbLf & "The definition file is not added to the registry automatically. If you wish to add it simply double-click the file and press Yes when asked."
        txtName.Focus()
    End Sub

    ''' <summary>
    ''' Hides all five step panels before showing the requested one, then calls Refresh so the form
    ''' repaints at once and Paint draws the new step's heading.
    ''' </summary>
    Sub ShowHide(ByVal pnl As Panel)
        pnlStep1.Visible = False
        pnlStep2.Visible = False
        pnlStep3.Visible = False
        pnlStep4.Visible = False
        pnlStep5.Visible = False
        pnl.Visible = True
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Choosing public access clears and disables the four cookie fields, so step 1 stops requiring
    ''' them and Save and UL write the Public type.
    ''' </summary>
    Private Sub rbtnPublic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnPublic.CheckedChanged
        If rbtnPublic.Checked = True Then
            txtUserName.Text = ""
            txtUserValue.Text = ""
            txtPassName.Text = ""
            txtPassValue.Text = ""
            lblUser.Enabled = False
            lblPass.Enabled = False
            lblUserName.Enabled = False
            lblUserValue.Enabled = False
            lblPassName.Enabled = False
            lblPassValue.Enabled = False
            txtUserName.Enabled = False
            txtUserValue.Enabled = False
            txtPassName.Enabled = False
            txtPassValue.Enabled = False
            lblLoginDesc.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enables the cookie fields and shows the cookie instructions each time this option becomes
    ''' checked.
    ''' </summary>
    Private Sub rbtnMembers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnMembers.CheckedChanged
        If rbtnMembers.Checked = True Then
            lblUser.Enabled = True
            lblPass.Enabled = True
            lblUserName.Enabled = True
            lblUserValue.Enabled = True
            lblPassName.Enabled = True
            lblPassValue.Enabled = True
            txtUserName.Enabled = True
            txtUserValue.Enabled = True
            txtPassName.Enabled = True
            txtPassValue.Enabled = True
            lblLoginDesc.Enabled = True
            MessageBox.Show("You must be a member on the specified website in order to complete this guide." & vbLf & _
            "The values you should enter below are NOT your regular username and password." & vbLf & vbLf & _
            "Please follow these simple steps:" & vbLf & vbLf & _
            "1. Find the cookies associated with the specified website." & vbLf & _
            "If there are no cookies, please visit the specified website and login." & vbLf & _
            "This should create new cookies containing your login information." & vbLf & vbLf & _
            "2. Open/View the cookies and look for names similar to ""uid"" (user id) and ""pass"" (password)." & vbLf & vbLf & _
            "3. Copy the name and value of these cookies and paste in DTS as username and password." & vbLf & vbLf & _
            "Example:" & vbLf & _
            "Username:" & vbTab & "Name: uid" & vbTab & "Value: 4021" & vbLf & _
            "Password:" & vbTab & "Name: pass" & vbTab & "Value: 0123456789abcdef" & vbLf & vbLf & _
            "If you don't know how to find/view your stored cookies, please refer to the help-file of your browser.", "Cookies", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region

#Region "Step 1 - Website Information"
    Private Sub btnNext1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext1.Click
        ' filled is True while the input is complete. Any missing field sets it to False and blocks
        ' the step.
        Dim filled As Boolean = True
        ' The chain stops at the first empty field, and the four cookie fields count only while
        ' the members option is checked.
        If txtName.Text = "" Then
            filled = False
        ElseIf txtURL.Text = "" Then
            filled = False
        ElseIf rbtnMembers.Checked = True And txtUserName.Text = "" Then
            filled = False
        ElseIf rbtnMembers.Checked = True And txtUserValue.Text = "" Then
            filled = False
        ElseIf rbtnMembers.Checked = True And txtPassName.Text = "" Then
            filled = False
        ElseIf rbtnMembers.Checked = True And txtPassValue.Text = "" Then
            filled = False
        End If
        If filled = False Then
            MessageBox.Show("Please fill in all fields.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ShowHide(pnlStep2)
        End If
    End Sub
#End Region

#Region "Step 2 - Find Search Results"
    Private Sub btnBack2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack2.Click
        ShowHide(pnlStep1)
    End Sub

    ''' <summary>
    ''' The selected HTML is copied into rtbRegex as the starting template, so going back and
    ''' forward again replaces any template edits with the current selection.
    ''' </summary>
    Private Sub btnNext2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext2.Click
        If rtbHTML.SelectedText = "" Then
            MessageBox.Show("Please select the HTML structure for one of the results.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ShowHide(pnlStep3)
            ' With AutoWordSelection off, a selection in the template that starts or ends inside a
            ' word is not widened to the whole word.
            rtbRegex.AutoWordSelection = False
            rtbRegex.Text = rtbHTML.SelectedText
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If txtQuery.Text = "" Then
            MessageBox.Show("Please enter a search query.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' The download runs on its own thread so the form stays responsive while the page
            ' loads.
            Dim t As New Thread(AddressOf Search)
            t.Start()
        End If
    End Sub

    ''' <summary>
    ''' Shows a waiting text and then the downloaded page. Any exception, from a bad URL to a failed
    ''' request, clears the box and shows one message from the worker thread.
    ''' </summary>
    Public Sub Search()
        Try
            ShowHTML("Downloading...")
            ' The query is encoded, so "&", "#" or "+" in it reach the website as typed.
            ShowHTML(DownloadResults(txtURL.Text.Replace("<query>", Uri.EscapeDataString(txtQuery.Text))))
        Catch ex As Exception
            ShowHTML("")
            MessageBox.Show("Failed to download the results. Please check your settings.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Sub ShowHTML(ByVal html As String)
        ' The search thread hands the text to the form's thread, which made the box. Once the
        ' window is closed there is no handle to hand it to, and under Mono InvokeRequired stays
        ' True, so the text is then set here as before.
        If InvokeRequired AndAlso IsHandleCreated Then Invoke(New Action(Of String)(AddressOf ShowHTML), html) : Exit Sub
        rtbHTML.Text = html
        rtbHTML.AutoWordSelection = False
    End Sub

    ''' <summary>
    ''' Fetches the page at the given URL, sends the two login cookies when the members option is
    ''' checked, and returns the HTML as a single line with a few entities decoded and every td tag
    ''' reduced to "&lt;td&gt;".
    ''' </summary>
    Function DownloadResults(ByVal url As String)
        Dim HWReq As HttpWebRequest

        ' WebRequest.Create picks the request type from the URL scheme. Any scheme other than http
        ' or https gives a type that cannot be assigned to HttpWebRequest, and the exception
        ' reaches Search's Catch.
        HWReq = WebRequest.Create(url)

        If rbtnMembers.Checked = True Then
            Dim CookieJar As New System.Net.CookieContainer(5)

            CookieJar.SetCookies(New System.Uri(txtURL.Text.Substring(0, txtURL.Text.IndexOf("/", 8))), txtUserName.Text & "=" & txtUserValue.Text)
            CookieJar.SetCookies(New System.Uri(txtURL.Text.Substring(0, txtURL.Text.IndexOf("/", 8))), txtPassName.Text & "=" & txtPassValue.Text)
            HWReq.CookieContainer = CookieJar

        End If

        ' GetResponse throws on an error status, so the reading below only happens for a
        ' successful response.
        Dim HWRes As HttpWebResponse = HWReq.GetResponse()

        Dim rStream As Stream = HWRes.GetResponseStream()

        ' StreamReader decodes as UTF-8 unless the body starts with a byte order mark.
        Dim reader As New StreamReader(rStream)

        Dim FetchedHTML As String = reader.ReadToEnd()

        rStream.Close()

        reader.Close()

        HWRes.Close()

        ' Line breaks and tabs are removed so the page is a single line, and a template selected
        ' from it contains no such characters that would have to match exactly.
        FetchedHTML = FetchedHTML.Replace(vbLf, "")

        FetchedHTML = FetchedHTML.Replace(vbCr, "")

        FetchedHTML = FetchedHTML.Replace(vbTab, "")

        FetchedHTML = FetchedHTML.Replace("&nbsp;", " ")

        FetchedHTML = FetchedHTML.Replace("&gt;", ">")

        FetchedHTML = FetchedHTML.Replace("&lt;", "<")

        ' "&amp;" is decoded last so the text is decoded only once: "&amp;lt;" becomes "&lt;", not
        ' "<".
        FetchedHTML = FetchedHTML.Replace("&amp;", "&")

        ' Each td opening tag loses its attributes, e.g. "<td class="x" width="5">" becomes
        ' "<td>", so attributes that differ between rows need no placeholders. The lazy ".*?"
        ' stops at the first ">".
        FetchedHTML = Regex.Replace(FetchedHTML, "<td.*?>", "<td>")

        Return FetchedHTML
    End Function
#End Region

#Region "Step 3 - Replace Dynamic Text"
    Private Sub btnBack3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack3.Click
        ShowHide(pnlStep2)
    End Sub

    ''' <summary>
    ''' Moves to step 4 first and then fills the test list, so the results of the template appear on
    ''' the test panel.
    ''' </summary>
    Private Sub btnNext3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext3.Click
        ShowHide(pnlStep4)
        lstResults.Items.Clear()
        Try
            Dim Cat As String
            Dim ResultMatch As Match
            ' Each placeholder becomes a lazy pattern that matches any characters, line breaks
            ' included, and every non-overlapping match in the page is one result. For example,
            ' "<td>-name-</td><td>-size-</td>" matches each pair of adjacent cells. The rest of
            ' the template is read as regex syntax, which is why the help text asks for special
            ' characters to be replaced with a dot.
            For Each ResultMatch In Regex.Matches(rtbHTML.Text, Regex.Replace(rtbRegex.Text, "(-default-|-name-|-size-|-seed-|-leech-|-cat-|-id-)", "[\w\W\s\S\d\D]*?"))
                ' Category is the only optional field, and rows get "Unknown" when the template
                ' has no -cat-.
                If rtbRegex.Text.IndexOf("-cat-") <> -1 Then Cat = ExtractField(ResultMatch.Value, "-cat-") Else Cat = "Unknown"
                ' Name, size, seeders, leechers and id are always passed to ExtractField, so the
                ' template must contain each of those placeholders.
                AddResult(ExtractField(ResultMatch.Value, "-name-"), ExtractField(ResultMatch.Value, "-size-"), ExtractField(ResultMatch.Value, "-seed-"), ExtractField(ResultMatch.Value, "-leech-"), Cat, txtName.Text, ExtractField(ResultMatch.Value, "-id-"))
            Next ResultMatch
        Catch ex As Exception
            ' One message covers every failure, such as an invalid pattern or a missing
            ' placeholder. Rows added before the failure stay in the list.
            MessageBox.Show("An error occured. Please check your values.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Extracts one field from a matched row. The template text before the placeholder, with
    ''' placeholders turned into lazy wildcards, is removed from the row, then the template text
    ''' after the placeholder is removed, then any leftover tags are stripped. The placeholder must
    ''' occur in the template, otherwise IndexOf is -1 and Substring throws into the caller's Catch.
    ''' </summary>
    Function ExtractField(ByVal temp As String, ByVal placeholder As String)
        ' Worked example for "-size-" with template "<td>-name-</td><td>-size-</td>" and row
        ' "<td>Foo</td><td>1 GB</td>": the prefix "<td>-name-</td><td>" matches
        ' "<td>Foo</td><td>", which leaves "1 GB</td>". Removing the suffix "</td>" then leaves "1
        ' GB". If the placeholder begins the template, the prefix is empty and the row is left
        ' unchanged.
        temp = Regex.Replace(temp, Regex.Replace(rtbRegex.Text.Substring(0, rtbRegex.Text.IndexOf(placeholder)), "(-default-|-name-|-size-|-seed-|-leech-|-cat-|-id-)", "[\w\W\s\S\d\D]*?"), "")
        ' IndexOf finds the first occurrence of the placeholder, so only that occurrence splits
        ' the template into prefix and suffix.
        temp = Regex.Replace(Regex.Replace(temp, Regex.Replace(rtbRegex.Text.Substring(rtbRegex.Text.IndexOf(placeholder) + placeholder.Length), "(-default-|-name-|-size-|-seed-|-leech-|-cat-|-id-)", "[\w\W\s\S\d\D]*?"), ""), "<[^>]*>", "")
        Return temp
    End Function

    ''' <summary>
    ''' Adds one list row with the name as its first column, followed by size, seeders, leechers,
    ''' category and id as subitems in that order.
    ''' </summary>
    Sub AddResult(ByVal name As String, ByVal size As String, ByVal seed As String, ByVal leech As String, ByVal cat As String, ByVal web As String, ByVal down As String)
        lstResults.Items.Add(name)
        lstResults.Items(lstResults.Items.Count - 1).SubItems.Add(size)
        lstResults.Items(lstResults.Items.Count - 1).SubItems.Add(seed)
        lstResults.Items(lstResults.Items.Count - 1).SubItems.Add(leech)
        lstResults.Items(lstResults.Items.Count - 1).SubItems.Add(cat)
        lstResults.Items(lstResults.Items.Count - 1).SubItems.Add(down)
    End Sub
#End Region

#Region "Step 4 - Test"
    Private Sub btnBack4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack4.Click
        ShowHide(pnlStep3)
    End Sub

    ''' <summary>
    ''' The download URL is only required to be non-empty; its &lt;id&gt; and &lt;name&gt; markers
    ''' are not checked against the results.
    ''' </summary>
    Private Sub btnNext4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext4.Click
        If txtDl.Text = "" Then
            MessageBox.Show("Please enter the download URL.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ShowHide(pnlStep5)
        End If
    End Sub
#End Region

#Region "Step 5 - Save Definition File"
    Private Sub btnBack5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack5.Click
        ShowHide(pnlStep4)
    End Sub

    ''' <summary>
    ''' Disabling the button first stops a second click from starting another save or upload. Save
    ''' alone closes the form at once, while Save and Upload leaves it open until UL closes it.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        btnSave.Enabled = False
        If rbtnSave.Checked = True Then
            Save()
            Me.Close()
        ElseIf rbtnSaveUpload.Checked = True Then
            Save()
            lblSaveDesc.Text &= vbLf & vbLf & "Please wait while the file is being uploaded to the server. (Window will close automatically when finished.)"
            Dim t As New Thread(AddressOf UL)
            t.Start()
        End If
    End Sub

    ''' <summary>
    ''' Posts the definition and the sample page as a URL-encoded form body. Each value is encoded,
    ''' so an "&amp;" or "=" inside it cannot split the fields.
    ''' </summary>
    Public Sub UL()
        Try
            Dim Client As New WebClient
            Client.Headers.Add("Content-Type", "application/x-www-form-urlencoded")

            Dim str As String = "name=" & System.Web.HttpUtility.UrlEncode(txtName.Text) & "&url=" & System.Web.HttpUtility.UrlEncode(txtURL.Text)
            If rbtnPublic.Checked = True Then
                str &= "&type=Public"
            ElseIf rbtnMembers.Checked = True Then
                ' Only the cookie names go into the body; the cookie values are not sent.
                str &= "&type=Members&user=" & System.Web.HttpUtility.UrlEncode(txtUserName.Text) & "&pass=" & System.Web.HttpUtility.UrlEncode(txtPassName.Text)
            End If
            str &= "&dl=" & System.Web.HttpUtility.UrlEncode(txtDl.Text) & "&def=" & System.Web.HttpUtility.UrlEncode(rtbRegex.Text) & "&html=" & System.Web.HttpUtility.UrlEncode(rtbHTML.Text)

            ' ASCII is enough here because UrlEncode turns each non-ASCII character into percent
            ' escapes of its UTF-8 bytes.
            Dim data As Byte() = Encoding.ASCII.GetBytes(str)

            Client.UploadData("http://upload.example/def.php", "POST", data)

        Catch ex As Exception
            ' The close below comes after the Try block, so the window closes whether or not the
            ' upload succeeded.
            MessageBox.Show("Could not upload the file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' The form is closed on its own thread, unless the user has closed it already.
        If IsHandleCreated Then Invoke(New MethodInvoker(AddressOf Close))
    End Sub

    ''' <summary>
    ''' Writes the definition as a registry import file: the editor header line, a key under the
    ''' current user named after the website, and one string value per setting.
    ''' </summary>
    Sub Save()
        ' The path is relative, so the file goes to the current directory and is named after the
        ' website name, with "_" for each character that a file name cannot hold.
        Dim regFile As New System.IO.StreamWriter(String.Join("_", txtName.Text.Split(Path.GetInvalidFileNameChars())) & ".reg")
        regFile.WriteLine("Windows Registry Editor Version 5.00")
        regFile.WriteLine("[HKEY_CURRENT_USER\Software\Dynamic Torrent Searcher\" & txtName.Text & "]")
        If rbtnPublic.Checked = True Then
            ' The "Checked" value is "True" for a public website and "False" for a members-only
            ' one.
            regFile.WriteLine("""Checked""=""True""")
        ElseIf rbtnMembers.Checked = True Then
            regFile.WriteLine("""Checked""=""False""")
        End If
        regFile.WriteLine("""Name""=""" & txtName.Text & """")
        ' Quotes in the URL and in the definition are escaped with a backslash, so such a value
        ' does not end at an inner quote when the file is imported.
        regFile.WriteLine("""URL""=""" & txtURL.Text.Replace("""", "\""") & """")
        If rbtnPublic.Checked = True Then
            regFile.WriteLine("""Type""=""Public""")
        ElseIf rbtnMembers.Checked = True Then
            regFile.WriteLine("""Type""=""Members""")
            regFile.WriteLine("""UserID Name""=""" & txtUserName.Text & """")
            ' Both cookie values are written as empty strings, so the file holds only the cookie
            ' names.
            regFile.WriteLine("""UserID Value""=""""")
            regFile.WriteLine("""Pass Name""=""" & txtPassName.Text & """")
            regFile.WriteLine("""Pass Value""=""""")
        End If
        regFile.WriteLine("""DL""=""" & txtDl.Text & """")
        regFile.WriteLine("""Definition""=""" & rtbRegex.Text.Replace("""", "\""") & """")
        ' Close flushes the buffered lines and releases the file.
        regFile.Close()
    End Sub
#End Region

End Class
