<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DTSEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DTSEdit))
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblWebsites = New System.Windows.Forms.Label()
        Me.lblNew = New System.Windows.Forms.Label()
        Me.btnDownload = New System.Windows.Forms.Button()
        Me.lblDl = New System.Windows.Forms.Label()
        Me.lstAvailable = New System.Windows.Forms.CheckedListBox()
        Me.SuspendLayout()
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNew.Location = New System.Drawing.Point(232, 200)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.TabIndex = 100
        Me.btnNew.Text = "New"
        '
        'lblWebsites
        '
        Me.lblWebsites.BackColor = System.Drawing.Color.White
        Me.lblWebsites.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebsites.Location = New System.Drawing.Point(32, 24)
        Me.lblWebsites.Name = "lblWebsites"
        Me.lblWebsites.Size = New System.Drawing.Size(272, 23)
        Me.lblWebsites.TabIndex = 2
        Me.lblWebsites.Text = "Available websites"
        '
        'lblNew
        '
        Me.lblNew.BackColor = System.Drawing.Color.White
        Me.lblNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNew.Location = New System.Drawing.Point(32, 200)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(208, 23)
        Me.lblNew.TabIndex = 101
        Me.lblNew.Text = "Create a new website definition file"
        Me.lblNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDownload
        '
        Me.btnDownload.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDownload.Location = New System.Drawing.Point(232, 224)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.TabIndex = 102
        Me.btnDownload.Text = "Download"
        '
        'lblDl
        '
        Me.lblDl.BackColor = System.Drawing.Color.White
        Me.lblDl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDl.Location = New System.Drawing.Point(32, 224)
        Me.lblDl.Name = "lblDl"
        Me.lblDl.Size = New System.Drawing.Size(208, 24)
        Me.lblDl.TabIndex = 103
        Me.lblDl.Text = "Download more website definition files"
        Me.lblDl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstAvailable
        '
        Me.lstAvailable.BackColor = System.Drawing.Color.White
        Me.lstAvailable.CheckOnClick = True
        Me.lstAvailable.ForeColor = System.Drawing.Color.Black
        Me.lstAvailable.Location = New System.Drawing.Point(32, 40)
        Me.lstAvailable.Name = "lstAvailable"
        Me.lstAvailable.Size = New System.Drawing.Size(272, 154)
        Me.lstAvailable.TabIndex = 104
        '
        'DTSEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(334, 272)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstAvailable, Me.btnDownload, Me.lblDl, Me.btnNew, Me.lblNew, Me.lblWebsites})
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "DTSEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select websites"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents lblDl As System.Windows.Forms.Label
    Friend WithEvents lblWebsites As System.Windows.Forms.Label
    Friend WithEvents lstAvailable As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblNew As System.Windows.Forms.Label
    Friend WithEvents btnDownload As System.Windows.Forms.Button
End Class
