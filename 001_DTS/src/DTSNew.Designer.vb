<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DTSNew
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DTSNew))
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.pnlStep1 = New System.Windows.Forms.Panel
        Me.txtPassValue = New System.Windows.Forms.TextBox
        Me.txtPassName = New System.Windows.Forms.TextBox
        Me.lblPassValue = New System.Windows.Forms.Label
        Me.lblPassName = New System.Windows.Forms.Label
        Me.txtUserValue = New System.Windows.Forms.TextBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblUserValue = New System.Windows.Forms.Label
        Me.lblUserName = New System.Windows.Forms.Label
        Me.lblLoginDesc = New System.Windows.Forms.Label
        Me.lblPass = New System.Windows.Forms.Label
        Me.lblUser = New System.Windows.Forms.Label
        Me.btnNext1 = New System.Windows.Forms.Button
        Me.rbtnMembers = New System.Windows.Forms.RadioButton
        Me.rbtnPublic = New System.Windows.Forms.RadioButton
        Me.lblType = New System.Windows.Forms.Label
        Me.lblURLDesc = New System.Windows.Forms.Label
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.lblURL = New System.Windows.Forms.Label
        Me.lblNameDesc = New System.Windows.Forms.Label
        Me.pnlStep2 = New System.Windows.Forms.Panel
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtQuery = New System.Windows.Forms.TextBox
        Me.lblQuery = New System.Windows.Forms.Label
        Me.lblQueryDesc = New System.Windows.Forms.Label
        Me.lblHTMLDesc = New System.Windows.Forms.Label
        Me.btnBack2 = New System.Windows.Forms.Button
        Me.btnNext2 = New System.Windows.Forms.Button
        Me.rtbHTML = New System.Windows.Forms.RichTextBox
        Me.pnlStep3 = New System.Windows.Forms.Panel
        Me.btnBack3 = New System.Windows.Forms.Button
        Me.btnNext3 = New System.Windows.Forms.Button
        Me.rtbRegex = New System.Windows.Forms.RichTextBox
        Me.lblRegexDesc = New System.Windows.Forms.Label
        Me.pnlStep4 = New System.Windows.Forms.Panel
        Me.lblDlDesc = New System.Windows.Forms.Label
        Me.txtDl = New System.Windows.Forms.TextBox
        Me.lblDl = New System.Windows.Forms.Label
        Me.lstResults = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colSize = New System.Windows.Forms.ColumnHeader
        Me.colSeed = New System.Windows.Forms.ColumnHeader
        Me.colLeech = New System.Windows.Forms.ColumnHeader
        Me.colCat = New System.Windows.Forms.ColumnHeader
        Me.colID = New System.Windows.Forms.ColumnHeader
        Me.lblResultDesc = New System.Windows.Forms.Label
        Me.btnBack4 = New System.Windows.Forms.Button
        Me.btnNext4 = New System.Windows.Forms.Button
        Me.pnlStep5 = New System.Windows.Forms.Panel
        Me.rbtnSaveUpload = New System.Windows.Forms.RadioButton
        Me.rbtnSave = New System.Windows.Forms.RadioButton
        Me.lblSave = New System.Windows.Forms.Label
        Me.lblSaveDesc = New System.Windows.Forms.Label
        Me.btnBack5 = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.pnlStep1.SuspendLayout()
        Me.pnlStep2.SuspendLayout()
        Me.pnlStep3.SuspendLayout()
        Me.pnlStep4.SuspendLayout()
        Me.pnlStep5.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.ForeColor = System.Drawing.Color.Black
        Me.txtName.Location = New System.Drawing.Point(88, 0)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(304, 20)
        Me.txtName.TabIndex = 0
        Me.txtName.Text = ""
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Name = "lblName"
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Website name:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlStep1
        '
        Me.pnlStep1.BackColor = System.Drawing.Color.White
        Me.pnlStep1.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtPassValue, Me.txtPassName, Me.lblPassValue, Me.lblPassName, Me.txtUserValue, Me.txtUserName, Me.lblUserValue, Me.lblUserName, Me.lblLoginDesc, Me.lblPass, Me.lblUser, Me.btnNext1, Me.rbtnMembers, Me.rbtnPublic, Me.lblType, Me.lblURLDesc, Me.txtURL, Me.lblURL, Me.lblNameDesc, Me.txtName, Me.lblName})
        Me.pnlStep1.Location = New System.Drawing.Point(16, 56)
        Me.pnlStep1.Name = "pnlStep1"
        Me.pnlStep1.Size = New System.Drawing.Size(392, 272)
        Me.pnlStep1.TabIndex = 2
        '
        'txtPassValue
        '
        Me.txtPassValue.BackColor = System.Drawing.Color.White
        Me.txtPassValue.Enabled = False
        Me.txtPassValue.ForeColor = System.Drawing.Color.Black
        Me.txtPassValue.Location = New System.Drawing.Point(280, 184)
        Me.txtPassValue.MaxLength = 100
        Me.txtPassValue.Name = "txtPassValue"
        Me.txtPassValue.Size = New System.Drawing.Size(112, 20)
        Me.txtPassValue.TabIndex = 11
        Me.txtPassValue.Text = ""
        '
        'txtPassName
        '
        Me.txtPassName.BackColor = System.Drawing.Color.White
        Me.txtPassName.Enabled = False
        Me.txtPassName.ForeColor = System.Drawing.Color.Black
        Me.txtPassName.Location = New System.Drawing.Point(128, 184)
        Me.txtPassName.MaxLength = 100
        Me.txtPassName.Name = "txtPassName"
        Me.txtPassName.Size = New System.Drawing.Size(112, 20)
        Me.txtPassName.TabIndex = 10
        Me.txtPassName.Text = ""
        '
        'lblPassValue
        '
        Me.lblPassValue.Enabled = False
        Me.lblPassValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassValue.Location = New System.Drawing.Point(240, 184)
        Me.lblPassValue.Name = "lblPassValue"
        Me.lblPassValue.Size = New System.Drawing.Size(96, 23)
        Me.lblPassValue.TabIndex = 20
        Me.lblPassValue.Text = "Value:"
        Me.lblPassValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPassName
        '
        Me.lblPassName.Enabled = False
        Me.lblPassName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassName.Location = New System.Drawing.Point(88, 184)
        Me.lblPassName.Name = "lblPassName"
        Me.lblPassName.Size = New System.Drawing.Size(96, 23)
        Me.lblPassName.TabIndex = 18
        Me.lblPassName.Text = "Name:"
        Me.lblPassName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserValue
        '
        Me.txtUserValue.BackColor = System.Drawing.Color.White
        Me.txtUserValue.Enabled = False
        Me.txtUserValue.ForeColor = System.Drawing.Color.Black
        Me.txtUserValue.Location = New System.Drawing.Point(280, 160)
        Me.txtUserValue.MaxLength = 100
        Me.txtUserValue.Name = "txtUserValue"
        Me.txtUserValue.Size = New System.Drawing.Size(112, 20)
        Me.txtUserValue.TabIndex = 9
        Me.txtUserValue.Text = ""
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.Color.White
        Me.txtUserName.Enabled = False
        Me.txtUserName.ForeColor = System.Drawing.Color.Black
        Me.txtUserName.Location = New System.Drawing.Point(128, 160)
        Me.txtUserName.MaxLength = 100
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(112, 20)
        Me.txtUserName.TabIndex = 8
        Me.txtUserName.Text = ""
        '
        'lblUserValue
        '
        Me.lblUserValue.Enabled = False
        Me.lblUserValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserValue.Location = New System.Drawing.Point(240, 160)
        Me.lblUserValue.Name = "lblUserValue"
        Me.lblUserValue.Size = New System.Drawing.Size(96, 23)
        Me.lblUserValue.TabIndex = 16
        Me.lblUserValue.Text = "Value:"
        Me.lblUserValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUserName
        '
        Me.lblUserName.Enabled = False
        Me.lblUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserName.Location = New System.Drawing.Point(88, 160)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(96, 23)
        Me.lblUserName.TabIndex = 14
        Me.lblUserName.Text = "Name:"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLoginDesc
        '
        Me.lblLoginDesc.Enabled = False
        Me.lblLoginDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoginDesc.Location = New System.Drawing.Point(0, 208)
        Me.lblLoginDesc.Name = "lblLoginDesc"
        Me.lblLoginDesc.Size = New System.Drawing.Size(392, 32)
        Me.lblLoginDesc.TabIndex = 13
        '
        'lblPass
        '
        Me.lblPass.Enabled = False
        Me.lblPass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPass.Location = New System.Drawing.Point(0, 184)
        Me.lblPass.Name = "lblPass"
        Me.lblPass.Size = New System.Drawing.Size(96, 23)
        Me.lblPass.TabIndex = 12
        Me.lblPass.Text = "Password:"
        Me.lblPass.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUser
        '
        Me.lblUser.Enabled = False
        Me.lblUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUser.Location = New System.Drawing.Point(0, 160)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(96, 23)
        Me.lblUser.TabIndex = 11
        Me.lblUser.Text = "Username:"
        Me.lblUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnNext1
        '
        Me.btnNext1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext1.Location = New System.Drawing.Point(304, 240)
        Me.btnNext1.Name = "btnNext1"
        Me.btnNext1.TabIndex = 12
        Me.btnNext1.Text = "Next"
        '
        'rbtnMembers
        '
        Me.rbtnMembers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbtnMembers.Location = New System.Drawing.Point(160, 128)
        Me.rbtnMembers.Name = "rbtnMembers"
        Me.rbtnMembers.TabIndex = 7
        Me.rbtnMembers.Text = "Members only"
        '
        'rbtnPublic
        '
        Me.rbtnPublic.Checked = True
        Me.rbtnPublic.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbtnPublic.Location = New System.Drawing.Point(88, 128)
        Me.rbtnPublic.Name = "rbtnPublic"
        Me.rbtnPublic.Size = New System.Drawing.Size(72, 24)
        Me.rbtnPublic.TabIndex = 6
        Me.rbtnPublic.TabStop = True
        Me.rbtnPublic.Text = "Public"
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(0, 128)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(96, 23)
        Me.lblType.TabIndex = 8
        Me.lblType.Text = "Website type:"
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblURLDesc
        '
        Me.lblURLDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblURLDesc.Location = New System.Drawing.Point(0, 88)
        Me.lblURLDesc.Name = "lblURLDesc"
        Me.lblURLDesc.Size = New System.Drawing.Size(392, 32)
        Me.lblURLDesc.TabIndex = 5
        '
        'txtURL
        '
        Me.txtURL.BackColor = System.Drawing.Color.White
        Me.txtURL.ForeColor = System.Drawing.Color.Black
        Me.txtURL.Location = New System.Drawing.Point(120, 64)
        Me.txtURL.MaxLength = 200
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(272, 20)
        Me.txtURL.TabIndex = 3
        Me.txtURL.Text = ""
        '
        'lblURL
        '
        Me.lblURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblURL.Location = New System.Drawing.Point(0, 64)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(128, 23)
        Me.lblURL.TabIndex = 4
        Me.lblURL.Text = "Website search URL:"
        Me.lblURL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNameDesc
        '
        Me.lblNameDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameDesc.Location = New System.Drawing.Point(0, 24)
        Me.lblNameDesc.Name = "lblNameDesc"
        Me.lblNameDesc.Size = New System.Drawing.Size(392, 32)
        Me.lblNameDesc.TabIndex = 2
        '
        'pnlStep2
        '
        Me.pnlStep2.BackColor = System.Drawing.Color.White
        Me.pnlStep2.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSearch, Me.txtQuery, Me.lblQuery, Me.lblQueryDesc, Me.lblHTMLDesc, Me.btnBack2, Me.btnNext2, Me.rtbHTML})
        Me.pnlStep2.Location = New System.Drawing.Point(16, 56)
        Me.pnlStep2.Name = "pnlStep2"
        Me.pnlStep2.Size = New System.Drawing.Size(392, 272)
        Me.pnlStep2.TabIndex = 3
        '
        'btnSearch
        '
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSearch.Location = New System.Drawing.Point(312, 0)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "Search"
        '
        'txtQuery
        '
        Me.txtQuery.BackColor = System.Drawing.Color.White
        Me.txtQuery.ForeColor = System.Drawing.Color.Black
        Me.txtQuery.Location = New System.Drawing.Point(88, 0)
        Me.txtQuery.MaxLength = 100
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.Size = New System.Drawing.Size(224, 20)
        Me.txtQuery.TabIndex = 1
        Me.txtQuery.Text = ""
        '
        'lblQuery
        '
        Me.lblQuery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuery.Name = "lblQuery"
        Me.lblQuery.TabIndex = 16
        Me.lblQuery.Text = "Search query:"
        Me.lblQuery.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblQueryDesc
        '
        Me.lblQueryDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQueryDesc.Location = New System.Drawing.Point(0, 24)
        Me.lblQueryDesc.Name = "lblQueryDesc"
        Me.lblQueryDesc.Size = New System.Drawing.Size(392, 32)
        Me.lblQueryDesc.TabIndex = 17
        '
        'lblHTMLDesc
        '
        Me.lblHTMLDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHTMLDesc.Location = New System.Drawing.Point(0, 192)
        Me.lblHTMLDesc.Name = "lblHTMLDesc"
        Me.lblHTMLDesc.Size = New System.Drawing.Size(392, 40)
        Me.lblHTMLDesc.TabIndex = 14
        '
        'btnBack2
        '
        Me.btnBack2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack2.Location = New System.Drawing.Point(16, 240)
        Me.btnBack2.Name = "btnBack2"
        Me.btnBack2.TabIndex = 5
        Me.btnBack2.Text = "Back"
        '
        'btnNext2
        '
        Me.btnNext2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext2.Location = New System.Drawing.Point(304, 240)
        Me.btnNext2.Name = "btnNext2"
        Me.btnNext2.TabIndex = 4
        Me.btnNext2.Text = "Next"
        '
        'rtbHTML
        '
        Me.rtbHTML.BackColor = System.Drawing.Color.White
        Me.rtbHTML.DetectUrls = False
        Me.rtbHTML.ForeColor = System.Drawing.Color.Black
        Me.rtbHTML.HideSelection = False
        Me.rtbHTML.Location = New System.Drawing.Point(0, 64)
        Me.rtbHTML.Name = "rtbHTML"
        Me.rtbHTML.ReadOnly = True
        Me.rtbHTML.Size = New System.Drawing.Size(392, 120)
        Me.rtbHTML.TabIndex = 3
        Me.rtbHTML.Text = ""
        '
        'pnlStep3
        '
        Me.pnlStep3.BackColor = System.Drawing.Color.White
        Me.pnlStep3.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnBack3, Me.btnNext3, Me.rtbRegex, Me.lblRegexDesc})
        Me.pnlStep3.Location = New System.Drawing.Point(16, 56)
        Me.pnlStep3.Name = "pnlStep3"
        Me.pnlStep3.Size = New System.Drawing.Size(392, 272)
        Me.pnlStep3.TabIndex = 4
        '
        'btnBack3
        '
        Me.btnBack3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack3.Location = New System.Drawing.Point(16, 240)
        Me.btnBack3.Name = "btnBack3"
        Me.btnBack3.TabIndex = 12
        Me.btnBack3.Text = "Back"
        '
        'btnNext3
        '
        Me.btnNext3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext3.Location = New System.Drawing.Point(304, 240)
        Me.btnNext3.Name = "btnNext3"
        Me.btnNext3.TabIndex = 11
        Me.btnNext3.Text = "Next"
        '
        'rtbRegex
        '
        Me.rtbRegex.BackColor = System.Drawing.Color.White
        Me.rtbRegex.DetectUrls = False
        Me.rtbRegex.ForeColor = System.Drawing.Color.Black
        Me.rtbRegex.HideSelection = False
        Me.rtbRegex.Name = "rtbRegex"
        Me.rtbRegex.Size = New System.Drawing.Size(392, 80)
        Me.rtbRegex.TabIndex = 4
        Me.rtbRegex.Text = ""
        '
        'lblRegexDesc
        '
        Me.lblRegexDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegexDesc.Location = New System.Drawing.Point(0, 88)
        Me.lblRegexDesc.Name = "lblRegexDesc"
        Me.lblRegexDesc.Size = New System.Drawing.Size(392, 152)
        Me.lblRegexDesc.TabIndex = 14
        '
        'pnlStep4
        '
        Me.pnlStep4.BackColor = System.Drawing.Color.White
        Me.pnlStep4.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDlDesc, Me.txtDl, Me.lblDl, Me.lstResults, Me.lblResultDesc, Me.btnBack4, Me.btnNext4})
        Me.pnlStep4.Location = New System.Drawing.Point(16, 56)
        Me.pnlStep4.Name = "pnlStep4"
        Me.pnlStep4.Size = New System.Drawing.Size(392, 272)
        Me.pnlStep4.TabIndex = 5
        '
        'lblDlDesc
        '
        Me.lblDlDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDlDesc.Location = New System.Drawing.Point(0, 192)
        Me.lblDlDesc.Name = "lblDlDesc"
        Me.lblDlDesc.Size = New System.Drawing.Size(392, 32)
        Me.lblDlDesc.TabIndex = 18
        '
        'txtDl
        '
        Me.txtDl.BackColor = System.Drawing.Color.White
        Me.txtDl.ForeColor = System.Drawing.Color.Black
        Me.txtDl.Location = New System.Drawing.Point(96, 168)
        Me.txtDl.MaxLength = 100
        Me.txtDl.Name = "txtDl"
        Me.txtDl.Size = New System.Drawing.Size(296, 20)
        Me.txtDl.TabIndex = 16
        Me.txtDl.Text = ""
        '
        'lblDl
        '
        Me.lblDl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDl.Location = New System.Drawing.Point(0, 168)
        Me.lblDl.Name = "lblDl"
        Me.lblDl.TabIndex = 17
        Me.lblDl.Text = "Download URL:"
        Me.lblDl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstResults
        '
        Me.lstResults.BackColor = System.Drawing.Color.White
        Me.lstResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colSize, Me.colSeed, Me.colLeech, Me.colCat, Me.colID})
        Me.lstResults.ForeColor = System.Drawing.Color.Black
        Me.lstResults.FullRowSelect = True
        Me.lstResults.MultiSelect = False
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(392, 120)
        Me.lstResults.TabIndex = 15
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
        'colID
        '
        Me.colID.Text = "ID"
        '
        'lblResultDesc
        '
        Me.lblResultDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultDesc.Location = New System.Drawing.Point(0, 128)
        Me.lblResultDesc.Name = "lblResultDesc"
        Me.lblResultDesc.Size = New System.Drawing.Size(392, 32)
        Me.lblResultDesc.TabIndex = 14
        Me.lblResultDesc.Text = "If you have replaced all dynamic text correctly in the previous step, then the ab" & _
            "ove list should fill with results."
        '
        'btnBack4
        '
        Me.btnBack4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack4.Location = New System.Drawing.Point(16, 240)
        Me.btnBack4.Name = "btnBack4"
        Me.btnBack4.TabIndex = 12
        Me.btnBack4.Text = "Back"
        '
        'btnNext4
        '
        Me.btnNext4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext4.Location = New System.Drawing.Point(304, 240)
        Me.btnNext4.Name = "btnNext4"
        Me.btnNext4.TabIndex = 11
        Me.btnNext4.Text = "Next"
        '
        'pnlStep5
        '
        Me.pnlStep5.BackColor = System.Drawing.Color.White
        Me.pnlStep5.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbtnSaveUpload, Me.rbtnSave, Me.lblSave, Me.lblSaveDesc, Me.btnBack5, Me.btnSave})
        Me.pnlStep5.Location = New System.Drawing.Point(16, 56)
        Me.pnlStep5.Name = "pnlStep5"
        Me.pnlStep5.Size = New System.Drawing.Size(392, 272)
        Me.pnlStep5.TabIndex = 6
        '
        'rbtnSaveUpload
        '
        Me.rbtnSaveUpload.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbtnSaveUpload.Location = New System.Drawing.Point(160, 0)
        Me.rbtnSaveUpload.Name = "rbtnSaveUpload"
        Me.rbtnSaveUpload.TabIndex = 16
        Me.rbtnSaveUpload.Text = "Save and Upload"
        '
        'rbtnSave
        '
        Me.rbtnSave.Checked = True
        Me.rbtnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbtnSave.Location = New System.Drawing.Point(88, 0)
        Me.rbtnSave.Name = "rbtnSave"
        Me.rbtnSave.Size = New System.Drawing.Size(72, 24)
        Me.rbtnSave.TabIndex = 15
        Me.rbtnSave.TabStop = True
        Me.rbtnSave.Text = "Save"
        '
        'lblSave
        '
        Me.lblSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSave.Name = "lblSave"
        Me.lblSave.Size = New System.Drawing.Size(96, 23)
        Me.lblSave.TabIndex = 17
        Me.lblSave.Text = "Save options:"
        Me.lblSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSaveDesc
        '
        Me.lblSaveDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaveDesc.Location = New System.Drawing.Point(0, 32)
        Me.lblSaveDesc.Name = "lblSaveDesc"
        Me.lblSaveDesc.Size = New System.Drawing.Size(392, 192)
        Me.lblSaveDesc.TabIndex = 14
        '
        'btnBack5
        '
        Me.btnBack5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack5.Location = New System.Drawing.Point(16, 240)
        Me.btnBack5.Name = "btnBack5"
        Me.btnBack5.TabIndex = 12
        Me.btnBack5.Text = "Back"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(304, 240)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        '
        'DTSNew
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(426, 344)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlStep3, Me.pnlStep5, Me.pnlStep1, Me.pnlStep4, Me.pnlStep2})
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "DTSNew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New definition file"
        Me.pnlStep1.ResumeLayout(False)
        Me.pnlStep2.ResumeLayout(False)
        Me.pnlStep3.ResumeLayout(False)
        Me.pnlStep4.ResumeLayout(False)
        Me.pnlStep5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblLoginDesc As System.Windows.Forms.Label
    Friend WithEvents lblPassName As System.Windows.Forms.Label
    Friend WithEvents lblPassValue As System.Windows.Forms.Label
    Friend WithEvents txtPassName As System.Windows.Forms.TextBox
    Friend WithEvents txtPassValue As System.Windows.Forms.TextBox
    Friend WithEvents lblDl As System.Windows.Forms.Label
    Friend WithEvents colID As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtUserValue As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents pnlStep1 As System.Windows.Forms.Panel
    Friend WithEvents lblNameDesc As System.Windows.Forms.Label
    Friend WithEvents lblUserValue As System.Windows.Forms.Label
    Friend WithEvents txtQuery As System.Windows.Forms.TextBox
    Friend WithEvents lblURLDesc As System.Windows.Forms.Label
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents lstResults As System.Windows.Forms.ListView
    Friend WithEvents lblURL As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents rbtnPublic As System.Windows.Forms.RadioButton
    Friend WithEvents lblSave As System.Windows.Forms.Label
    Friend WithEvents colSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents rbtnMembers As System.Windows.Forms.RadioButton
    Friend WithEvents colSeed As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents rbtnSave As System.Windows.Forms.RadioButton
    Friend WithEvents colLeech As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents colCat As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblPass As System.Windows.Forms.Label
    Friend WithEvents rbtnSaveUpload As System.Windows.Forms.RadioButton
    Friend WithEvents pnlStep2 As System.Windows.Forms.Panel
    Friend WithEvents btnNext1 As System.Windows.Forms.Button
    Friend WithEvents lblSaveDesc As System.Windows.Forms.Label
    Friend WithEvents btnNext2 As System.Windows.Forms.Button
    Friend WithEvents btnBack2 As System.Windows.Forms.Button
    Friend WithEvents rtbHTML As System.Windows.Forms.RichTextBox
    Friend WithEvents txtDl As System.Windows.Forms.TextBox
    Friend WithEvents lblHTMLDesc As System.Windows.Forms.Label
    Friend WithEvents lblQueryDesc As System.Windows.Forms.Label
    Friend WithEvents lblQuery As System.Windows.Forms.Label
    Friend WithEvents pnlStep3 As System.Windows.Forms.Panel
    Friend WithEvents lblDlDesc As System.Windows.Forms.Label
    Friend WithEvents btnBack3 As System.Windows.Forms.Button
    Friend WithEvents btnNext3 As System.Windows.Forms.Button
    Friend WithEvents rtbRegex As System.Windows.Forms.RichTextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblRegexDesc As System.Windows.Forms.Label
    Friend WithEvents pnlStep4 As System.Windows.Forms.Panel
    Friend WithEvents lblResultDesc As System.Windows.Forms.Label
    Friend WithEvents btnBack5 As System.Windows.Forms.Button
    Friend WithEvents btnBack4 As System.Windows.Forms.Button
    Friend WithEvents btnNext4 As System.Windows.Forms.Button
    Friend WithEvents pnlStep5 As System.Windows.Forms.Panel
End Class
