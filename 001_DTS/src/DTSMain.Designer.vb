Partial Class DTSMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DTSMain))
        Me.txtQuery = New System.Windows.Forms.TextBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.lstResults = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colSize = New System.Windows.Forms.ColumnHeader
        Me.colSeed = New System.Windows.Forms.ColumnHeader
        Me.colLeech = New System.Windows.Forms.ColumnHeader
        Me.colCat = New System.Windows.Forms.ColumnHeader
        Me.colWeb = New System.Windows.Forms.ColumnHeader
        Me.lstLog = New System.Windows.Forms.ListBox
        Me.lstWebsites = New System.Windows.Forms.ListBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtQuery
        '
        Me.txtQuery.BackColor = System.Drawing.Color.White
        Me.txtQuery.ForeColor = System.Drawing.Color.Black
        Me.txtQuery.Location = New System.Drawing.Point(24, 80)
        Me.txtQuery.MaxLength = 50
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.Size = New System.Drawing.Size(170, 20)
        Me.txtQuery.TabIndex = 0
        Me.txtQuery.Text = ""
        '
        'btnSearch
        '
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSearch.Location = New System.Drawing.Point(112, 104)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(80, 23)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "Search"
        '
        'lstResults
        '
        Me.lstResults.BackColor = System.Drawing.Color.White
        Me.lstResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colSize, Me.colSeed, Me.colLeech, Me.colCat, Me.colWeb})
        Me.lstResults.ForeColor = System.Drawing.Color.Black
        Me.lstResults.FullRowSelect = True
        Me.lstResults.Location = New System.Drawing.Point(224, 144)
        Me.lstResults.MultiSelect = False
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(424, 256)
        Me.lstResults.TabIndex = 4
        Me.lstResults.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Name"
        '
        'colSize
        '
        Me.colSize.Text = "Size"
        '
        'colSeed
        '
        Me.colSeed.Text = "Seeders"
        '
        'colLeech
        '
        Me.colLeech.Text = "Leechers"
        '
        'colCat
        '
        Me.colCat.Text = "Category"
        '
        'colWeb
        '
        Me.colWeb.Text = "Website"
        '
        'lstLog
        '
        Me.lstLog.BackColor = System.Drawing.Color.White
        Me.lstLog.ForeColor = System.Drawing.Color.Black
        Me.lstLog.Location = New System.Drawing.Point(224, 80)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstLog.Size = New System.Drawing.Size(424, 56)
        Me.lstLog.TabIndex = 5
        '
        'lstWebsites
        '
        Me.lstWebsites.BackColor = System.Drawing.Color.White
        Me.lstWebsites.ForeColor = System.Drawing.Color.Black
        Me.lstWebsites.Location = New System.Drawing.Point(24, 136)
        Me.lstWebsites.Name = "lstWebsites"
        Me.lstWebsites.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstWebsites.Size = New System.Drawing.Size(168, 82)
        Me.lstWebsites.TabIndex = 6
        '
        'btnEdit
        '
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdit.Location = New System.Drawing.Point(112, 224)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 23)
        Me.btnEdit.TabIndex = 8
        Me.btnEdit.Text = "Edit"
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh.Location = New System.Drawing.Point(24, 224)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(80, 23)
        Me.btnRefresh.TabIndex = 7
        Me.btnRefresh.Text = "Refresh"
        '
        'DTSMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(776, 542)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnRefresh, Me.btnEdit, Me.lstWebsites, Me.lstLog, Me.lstResults, Me.btnSearch, Me.txtQuery})
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DTSMain"
        Me.Text = "Dynamic Torrent Searcher"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents lstWebsites As System.Windows.Forms.ListBox
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents colWeb As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCat As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLeech As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSeed As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtQuery As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lstResults As System.Windows.Forms.ListView
End Class
