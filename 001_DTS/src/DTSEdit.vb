' Shows the definitions stored as subkeys of the program's key under HKEY_CURRENT_USER\SOFTWARE in
' a checked list, and writes the user's choices back to them. Load reads each subkey's Type, Name
' and Checked values into items of the form "[Type] Name". The selection handler later cuts that
' text after "] " to open the subkey again, so it expects each subkey to be named after its Name
' value. Selecting a checked entry whose text contains "Members" also asks for two cookie values
' and stores them in that subkey.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Diagnostics
Imports Microsoft.Win32

Public Class DTSEdit
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub DTSEdit_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        'Background di listbox diwarnai dengan warna putih

        Dim bg As New SolidBrush(Color.White)
        Dim pen As New Pen(Color.Gray)
        ' The white box starts 10 pixels in and is sized from the whole form, so it follows the
        ' window size; a 400 by 300 form gets a 372 by 247 box at (10,10).
        e.Graphics.FillRectangle(bg, 10, 10, Me.Width - 28, Me.Height - 53)
        e.Graphics.DrawRectangle(pen, 10, 10, Me.Width - 28, Me.Height - 53)
        ' Freed at once, so repaints do not pile up drawing handles.
        bg.Dispose()
        pen.Dispose()

    End Sub

    Private Sub DTSEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim regkeymain As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Dynamic Torrent Searcher", False)
        Dim namaSubKey() As String = regkeymain.GetSubKeyNames
        Dim TempKey As String

        For Each TempKey In namaSubKey
            Dim regkeysub As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Dynamic Torrent Searcher\\" & TempKey, False)
            ' A subkey with Type "Members" and Name "Site" becomes "[Members] Site"; the selection
            ' handler relies on this "] " separator.
            Dim itemValue As String = "[" & regkeysub.GetValue("Type") & "] "
            itemValue = itemValue & regkeysub.GetValue("Name")
            Dim check As String = regkeysub.GetValue("Checked")

            ' Checked is stored as the text "True" or "False"; a subkey holding any other value is
            ' left out of the list.
            If check = "True" Then
                lstAvailable.Items.Add(itemValue, True)
            ElseIf check = "False" Then
                lstAvailable.Items.Add(itemValue, False)
            End If
            regkeysub.Close()
        Next

        regkeymain.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Shown without waiting, so this window stays usable while the new definition is entered.
        Dim editor As New DTSNew
        editor.Show()
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        ' Hands the address to the shell, which opens it in the default browser.
        Process.Start("http://definitions.example/index.php?p=def")
    End Sub

    ''' <summary>
    ''' Runs on every selection change and saves the checked state the selected item has at that
    ''' moment to its subkey.
    ''' </summary>
    Private Sub lstAvailable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAvailable.SelectedIndexChanged
        If Not (lstAvailable.SelectedItem = "") Then
            ' The prompt runs each time a checked entry containing "Members" is selected, not only
            ' the first time.
            If Not (lstAvailable.SelectedItem.IndexOf("Members") = -1) And (lstAvailable.GetItemChecked(lstAvailable.SelectedIndex) = True) Then
                'ini kalo member & diceklis buat pertama kali
                'suruh isi login details pada website tsb
                MessageBox.Show("The values you should enter next are NOT your regular username and password." & vbLf & vbLf & _
                                "Please follow these simple steps:" & vbLf & vbLf & _
                                "1. Find the cookies associated with the website." & vbLf & _
                                "If there are no cookies, please visit the website and login." & vbLf & _
                                "This should create new cookies containing your login information." & vbLf & vbLf & _
                                "2. Open/View the cookies and look for names similar to ""uid"" (user id) and ""pass"" (password)." & vbLf & vbLf & _
                                "3. Copy the value of these cookies and paste as username and password." & vbLf & vbLf & _
                                "Example:" & vbLf & _
                                "Name: uid" & vbTab & "Value: 4021" & vbLf & _
                                "Name: pass" & vbTab & "Value: 48fc17da267429fb" & vbLf & vbLf & _
                                "If you don't know how to find/view your stored cookies, please refer to the help-file of your browser.", _
                                "Login details", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim sUsername As String
                Dim sPassword As String
                sUsername = InputBox("Please paste the value of the cookie named something similar to ""uid"" below.", "Username")
                sPassword = InputBox("Please paste the value of the cookie named something similar to ""pass"" below.", "Password")
                ' InputBox returns an empty string when cancelled or left blank, so the values are
                ' saved only when both are filled in.
                If Not (sUsername = "") And Not (sPassword = "") Then
                    ' For "[Members] Site", IndexOf("]") is 8, so the text from index 10, "Site",
                    ' names the subkey opened for writing.
                    Dim regeditusr As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Dynamic Torrent Searcher\\" & lstAvailable.SelectedItem.SubString(lstAvailable.SelectedItem.IndexOf("]") + 2), True)
                    'tulis ke registry memasukkan password
                    regeditusr.SetValue("UserID Value", sUsername)
                    regeditusr.SetValue("Pass Value", sPassword)

                    regeditusr.Close()
                End If
            End If
            If lstAvailable.GetItemChecked(lstAvailable.SelectedIndex) = True Then
                'kalo nilai diceklis maka nilainya True
                Dim regedit As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Dynamic Torrent Searcher\\" & lstAvailable.SelectedItem.SubString(lstAvailable.SelectedItem.IndexOf("]") + 2), True)
                regedit.SetValue("Checked", "True")
                regedit.Close()
            Else
                'kalo nilai tidak diceklis maka nilainya False
                Dim regedit As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Dynamic Torrent Searcher\\" & lstAvailable.SelectedItem.SubString(lstAvailable.SelectedItem.IndexOf("]") + 2), True)
                regedit.SetValue("Checked", "False")
                regedit.Close()

            End If
        End If
    End Sub
End Class
