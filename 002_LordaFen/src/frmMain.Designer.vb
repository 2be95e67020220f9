Partial Class frmMain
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstResults As System.Windows.Forms.ListView
    Friend WithEvents colSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSeed As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLeech As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents colCat As System.Windows.Forms.ColumnHeader
    Friend WithEvents colWeb As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtQuery As System.Windows.Forms.TextBox
    Friend WithEvents lstWebsites As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblTitleXML As System.Windows.Forms.Label
    Friend WithEvents lblTitleTorrents As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.lstLog = New System.Windows.Forms.ListBox
        Me.lstResults = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colSize = New System.Windows.Forms.ColumnHeader
        Me.colSeed = New System.Windows.Forms.ColumnHeader
        Me.colLeech = New System.Windows.Forms.ColumnHeader
        Me.colCat = New System.Windows.Forms.ColumnHeader
        Me.colWeb = New System.Windows.Forms.ColumnHeader
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtQuery = New System.Windows.Forms.TextBox
        Me.lstWebsites = New System.Windows.Forms.CheckedListBox
        Me.lblTitleXML = New System.Windows.Forms.Label
        Me.lblTitleTorrents = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lstLog
        '
        Me.lstLog.BackColor = System.Drawing.Color.White
        Me.lstLog.ForeColor = System.Drawing.Color.Black
        Me.lstLog.Location = New System.Drawing.Point(184, 56)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstLog.Size = New System.Drawing.Size(424, 56)
        Me.lstLog.TabIndex = 10
        '
        'lstResults
        '
        Me.lstResults.BackColor = System.Drawing.Color.White
        Me.lstResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colSize, Me.colSeed, Me.colLeech, Me.colCat, Me.colWeb})
        Me.lstResults.ForeColor = System.Drawing.Color.Black
        Me.lstResults.FullRowSelect = True
        Me.lstResults.Location = New System.Drawing.Point(184, 120)
        Me.lstResults.MultiSelect = False
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(424, 256)
        Me.lstResults.TabIndex = 9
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
        'btnSearch
        '
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSearch.Location = New System.Drawing.Point(96, 80)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(80, 23)
        Me.btnSearch.TabIndex = 8
        Me.btnSearch.Text = "Search"
        '
        'txtQuery
        '
        Me.txtQuery.BackColor = System.Drawing.Color.White
        Me.txtQuery.ForeColor = System.Drawing.Color.Black
        Me.txtQuery.Location = New System.Drawing.Point(8, 56)
        Me.txtQuery.MaxLength = 50
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.Size = New System.Drawing.Size(170, 21)
        Me.txtQuery.TabIndex = 7
        Me.txtQuery.Text = ""
        '
        'lstWebsites
        '
        Me.lstWebsites.BackColor = System.Drawing.Color.White
        Me.lstWebsites.CheckOnClick = True
        Me.lstWebsites.ForeColor = System.Drawing.Color.Black
        Me.lstWebsites.IntegralHeight = False
        Me.lstWebsites.Location = New System.Drawing.Point(8, 120)
        Me.lstWebsites.Name = "lstWebsites"
        Me.lstWebsites.Size = New System.Drawing.Size(168, 256)
        Me.lstWebsites.TabIndex = 11
        '
        'lblTitleXML
        '
        Me.lblTitleXML.BackColor = System.Drawing.Color.FromArgb(CType(146, Byte), CType(166, Byte), CType(188, Byte))
        Me.lblTitleXML.Font = New System.Drawing.Font("Verdana", 18, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleXML.ForeColor = System.Drawing.Color.White
        Me.lblTitleXML.Location = New System.Drawing.Point(8, 8)
        Me.lblTitleXML.Name = "lblTitleXML"
        Me.lblTitleXML.Size = New System.Drawing.Size(72, 32)
        Me.lblTitleXML.TabIndex = 12
        Me.lblTitleXML.Text = "XML"
        Me.lblTitleXML.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleTorrents
        '
        Me.lblTitleTorrents.BackColor = System.Drawing.Color.White
        Me.lblTitleTorrents.Font = New System.Drawing.Font("Verdana", 18, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleTorrents.ForeColor = System.Drawing.Color.Black
        Me.lblTitleTorrents.Location = New System.Drawing.Point(80, 8)
        Me.lblTitleTorrents.Name = "lblTitleTorrents"
        Me.lblTitleTorrents.Size = New System.Drawing.Size(216, 32)
        Me.lblTitleTorrents.TabIndex = 13
        Me.lblTitleTorrents.Text = "Torrents"
        Me.lblTitleTorrents.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(688, 414)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTitleTorrents, Me.lblTitleXML, Me.lstWebsites, Me.lstLog, Me.lstResults, Me.btnSearch, Me.txtQuery})
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "feedsearch.example: Back-end system for delivery of XML-formatted torrent search" & _
            " results"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

End Class
