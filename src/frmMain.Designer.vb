Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.imgBanner = New System.Windows.Forms.PictureBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.btnSubmit = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.tmrCheckLatest = New System.Windows.Forms.Timer(Me.components)
        Me.nicMain = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TrayMenu = New System.Windows.Forms.ContextMenu
        Me.mnuTrayOpen = New System.Windows.Forms.MenuItem
        Me.mnuTrayExit = New System.Windows.Forms.MenuItem
        Me.tmrShowAlert = New System.Windows.Forms.Timer(Me.components)
        Me.lnkSA = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'imgBanner
        '
        Me.imgBanner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgBanner.Location = New System.Drawing.Point(264, 8)
        Me.imgBanner.Name = "imgBanner"
        Me.imgBanner.Size = New System.Drawing.Size(127, 127)
        Me.imgBanner.TabIndex = 0
        Me.imgBanner.TabStop = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.White
        Me.btnSearch.Enabled = False
        Me.btnSearch.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSearch.Location = New System.Drawing.Point(8, 8)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(80, 64)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSubmit
        '
        Me.btnSubmit.BackColor = System.Drawing.Color.White
        Me.btnSubmit.Enabled = False
        Me.btnSubmit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubmit.Image = CType(resources.GetObject("btnSubmit.Image"), System.Drawing.Image)
        Me.btnSubmit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSubmit.Location = New System.Drawing.Point(92, 8)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(80, 64)
        Me.btnSubmit.TabIndex = 1
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnOptions
        '
        Me.btnOptions.BackColor = System.Drawing.Color.White
        Me.btnOptions.Enabled = False
        Me.btnOptions.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOptions.Location = New System.Drawing.Point(176, 8)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(80, 64)
        Me.btnOptions.TabIndex = 1
        Me.btnOptions.Text = "Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 40)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Copyright ©2005 LORLALOR Technologies, Inc. All Rights Reserved. User assumes all r" & _
        "isk and liability for use of this tool and the content it provides."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrCheckLatest
        '
        Me.tmrCheckLatest.Interval = 600000
        '
        'nicMain
        '
        Me.nicMain.ContextMenu = Me.TrayMenu
        Me.nicMain.Icon = CType(resources.GetObject("nicMain.Icon"), System.Drawing.Icon)
        Me.nicMain.Text = "SeltaNia.com ScriptVault"
        '
        'TrayMenu
        '
        Me.TrayMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTrayOpen, Me.mnuTrayExit})
        '
        'mnuTrayOpen
        '
        Me.mnuTrayOpen.Index = 0
        Me.mnuTrayOpen.Text = "&Open"
        '
        'mnuTrayExit
        '
        Me.mnuTrayExit.Index = 1
        Me.mnuTrayExit.Text = "E&xit"
        '
        'tmrShowAlert
        '
        Me.tmrShowAlert.Interval = 5
        '
        'lnkSA
        '
        Me.lnkSA.Location = New System.Drawing.Point(8, 76)
        Me.lnkSA.Name = "lnkSA"
        Me.lnkSA.Size = New System.Drawing.Size(248, 16)
        Me.lnkSA.TabIndex = 3
        Me.lnkSA.TabStop = True
        Me.lnkSA.Text = "www.scriptlibrary.example"
        Me.lnkSA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(398, 143)
        Me.Controls.Add(Me.lnkSA)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.imgBanner)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.btnOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeltaNia.com ScriptVault™"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents imgBanner As System.Windows.Forms.PictureBox
    Friend WithEvents tmrCheckLatest As System.Windows.Forms.Timer
    Friend WithEvents nicMain As System.Windows.Forms.NotifyIcon
    Friend WithEvents tmrShowAlert As System.Windows.Forms.Timer
    Friend WithEvents TrayMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuTrayOpen As System.Windows.Forms.MenuItem
    Friend WithEvents lnkSA As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuTrayExit As System.Windows.Forms.MenuItem

End Class
