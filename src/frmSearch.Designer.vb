Partial Public Class frmSearch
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtKeywords As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstLanguages As System.Windows.Forms.CheckedListBox
    Friend WithEvents lstCategories As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lstResults As System.Windows.Forms.ListBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents chkNew As System.Windows.Forms.CheckBox
    Friend WithEvents txtShortDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtLongDesc As System.Windows.Forms.TextBox
    Friend WithEvents lstTop As System.Windows.Forms.ComboBox
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSearch))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkNew = New System.Windows.Forms.CheckBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.lstLanguages = New System.Windows.Forms.CheckedListBox
        Me.lstCategories = New System.Windows.Forms.CheckedListBox
        Me.txtKeywords = New System.Windows.Forms.TextBox
        Me.lstTop = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnDownload = New System.Windows.Forms.Button
        Me.txtShortDesc = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lstResults = New System.Windows.Forms.ListBox
        Me.txtLongDesc = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkNew)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.lstLanguages)
        Me.GroupBox1.Controls.Add(Me.lstCategories)
        Me.GroupBox1.Controls.Add(Me.txtKeywords)
        Me.GroupBox1.Controls.Add(Me.lstTop)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 368)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search Criteria"
        '
        'chkNew
        '
        Me.chkNew.Location = New System.Drawing.Point(12, 308)
        Me.chkNew.Name = "chkNew"
        Me.chkNew.Size = New System.Drawing.Size(96, 52)
        Me.chkNew.TabIndex = 17
        Me.chkNew.Text = "Only new items"
        Me.chkNew.Visible = False
        '
        'btnSearch
        '
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(116, 304)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 56)
        Me.btnSearch.TabIndex = 16
        Me.btnSearch.Text = "Search >"
        '
        'lstLanguages
        '
        Me.lstLanguages.CheckOnClick = True
        Me.lstLanguages.Items.AddRange(New Object() {"VBScript", "JScript", "Batch/Command line", "KiXtart", "Perl", "Active Server Pages (ASP)", "HTML Application (HTA)", "Windows Script File (WSF)", "Windows Script Component (WSC)"})
        Me.lstLanguages.Location = New System.Drawing.Point(12, 232)
        Me.lstLanguages.Name = "lstLanguages"
        Me.lstLanguages.Size = New System.Drawing.Size(180, 64)
        Me.lstLanguages.TabIndex = 15
        '
        'lstCategories
        '
        Me.lstCategories.CheckOnClick = True
        Me.lstCategories.Location = New System.Drawing.Point(12, 116)
        Me.lstCategories.Name = "lstCategories"
        Me.lstCategories.Size = New System.Drawing.Size(180, 79)
        Me.lstCategories.TabIndex = 14
        '
        'txtKeywords
        '
        Me.txtKeywords.Location = New System.Drawing.Point(12, 68)
        Me.txtKeywords.Name = "txtKeywords"
        Me.txtKeywords.Size = New System.Drawing.Size(180, 20)
        Me.txtKeywords.TabIndex = 2
        Me.txtKeywords.Text = ""
        '
        'lstTop
        '
        Me.lstTop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstTop.Items.AddRange(New Object() {"10", "20", "30", "40", "50"})
        Me.lstTop.Location = New System.Drawing.Point(80, 20)
        Me.lstTop.Name = "lstTop"
        Me.lstTop.Size = New System.Drawing.Size(64, 21)
        Me.lstTop.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Max results:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(180, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Search phrase:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(180, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Items in any of these categories:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 208)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(180, 24)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Items using all of these languages/technologies:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnDownload)
        Me.GroupBox2.Controls.Add(Me.txtShortDesc)
        Me.GroupBox2.Controls.Add(Me.lblTitle)
        Me.GroupBox2.Controls.Add(Me.lstResults)
        Me.GroupBox2.Controls.Add(Me.txtLongDesc)
        Me.GroupBox2.Location = New System.Drawing.Point(216, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(512, 368)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Search Results"
        '
        'btnDownload
        '
        Me.btnDownload.Location = New System.Drawing.Point(12, 336)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(236, 23)
        Me.btnDownload.TabIndex = 4
        Me.btnDownload.Text = "Download file(s)"
        '
        'txtShortDesc
        '
        Me.txtShortDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtShortDesc.Location = New System.Drawing.Point(12, 264)
        Me.txtShortDesc.Multiline = True
        Me.txtShortDesc.Name = "txtShortDesc"
        Me.txtShortDesc.ReadOnly = True
        Me.txtShortDesc.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtShortDesc.Size = New System.Drawing.Size(236, 68)
        Me.txtShortDesc.TabIndex = 2
        Me.txtShortDesc.Text = ""
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(12, 204)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(236, 56)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstResults
        '
        Me.lstResults.Location = New System.Drawing.Point(12, 24)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.ScrollAlwaysVisible = True
        Me.lstResults.Size = New System.Drawing.Size(492, 173)
        Me.lstResults.TabIndex = 0
        '
        'txtLongDesc
        '
        Me.txtLongDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLongDesc.Location = New System.Drawing.Point(252, 204)
        Me.txtLongDesc.Multiline = True
        Me.txtLongDesc.Name = "txtLongDesc"
        Me.txtLongDesc.ReadOnly = True
        Me.txtLongDesc.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLongDesc.Size = New System.Drawing.Size(252, 156)
        Me.txtLongDesc.TabIndex = 2
        Me.txtLongDesc.Text = ""
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(652, 380)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'dlgSave
        '
        Me.dlgSave.DefaultExt = "zip"
        Me.dlgSave.Filter = "ZIP files (*.zip)|*.zip"
        Me.dlgSave.Title = "Save As..."
        '
        'frmSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(734, 411)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ScriptVault Search"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
