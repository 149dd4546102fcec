Partial Class frmSubmit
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtShortDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLongDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAuthorName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtZIPFile As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lstLanguages As System.Windows.Forms.ListBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lstCategories As System.Windows.Forms.ListBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtShortDesc = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtLongDesc = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAuthorName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtZIPFile = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lstLanguages = New System.Windows.Forms.ListBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.lstCategories = New System.Windows.Forms.ListBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(124, 8)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(280, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Short description:"
        '
        'txtShortDesc
        '
        Me.txtShortDesc.Location = New System.Drawing.Point(124, 34)
        Me.txtShortDesc.Multiline = True
        Me.txtShortDesc.Name = "txtShortDesc"
        Me.txtShortDesc.Size = New System.Drawing.Size(280, 44)
        Me.txtShortDesc.TabIndex = 3
        Me.txtShortDesc.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Long description:"
        '
        'txtLongDesc
        '
        Me.txtLongDesc.Location = New System.Drawing.Point(124, 84)
        Me.txtLongDesc.Multiline = True
        Me.txtLongDesc.Name = "txtLongDesc"
        Me.txtLongDesc.Size = New System.Drawing.Size(280, 80)
        Me.txtLongDesc.TabIndex = 5
        Me.txtLongDesc.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 172)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Author name:"
        '
        'txtAuthorName
        '
        Me.txtAuthorName.Location = New System.Drawing.Point(124, 170)
        Me.txtAuthorName.Name = "txtAuthorName"
        Me.txtAuthorName.Size = New System.Drawing.Size(280, 20)
        Me.txtAuthorName.TabIndex = 7
        Me.txtAuthorName.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 198)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "E-mail:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(124, 196)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(280, 20)
        Me.txtEmail.TabIndex = 9
        Me.txtEmail.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 224)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "User name:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(124, 222)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(280, 20)
        Me.txtUserName.TabIndex = 11
        Me.txtUserName.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 250)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 16)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "ZIP file:"
        '
        'txtZIPFile
        '
        Me.txtZIPFile.Location = New System.Drawing.Point(124, 248)
        Me.txtZIPFile.Name = "txtZIPFile"
        Me.txtZIPFile.Size = New System.Drawing.Size(280, 20)
        Me.txtZIPFile.TabIndex = 13
        Me.txtZIPFile.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 276)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 16)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Languages:"
        '
        'lstLanguages
        '
        Me.lstLanguages.Items.AddRange(New Object() {"VBScript", "JScript", "Batch/Command line", "KiXtart", "Perl", "Active Server Pages (ASP)", "HTML Application (HTA)", "Windows Script File (WSF)", "Windows Script Component (WSC)"})
        Me.lstLanguages.Location = New System.Drawing.Point(124, 274)
        Me.lstLanguages.Name = "lstLanguages"
        Me.lstLanguages.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstLanguages.Size = New System.Drawing.Size(280, 82)
        Me.lstLanguages.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 364)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 16)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Categories:"
        '
        'lstCategories
        '
        Me.lstCategories.Location = New System.Drawing.Point(124, 362)
        Me.lstCategories.Name = "lstCategories"
        Me.lstCategories.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstCategories.Size = New System.Drawing.Size(280, 82)
        Me.lstCategories.TabIndex = 17
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(248, 450)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(328, 450)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 19
        Me.btnOK.Text = "OK"
        '
        'frmSubmit
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(412, 481)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtShortDesc)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtLongDesc)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtAuthorName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtZIPFile)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lstLanguages)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lstCategories)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSubmit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Submit a Script"
        Me.ResumeLayout(False)

    End Sub

End Class
