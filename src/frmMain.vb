Imports System.Xml

Public Class frmMain

#Region " Form Code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for clipboard, drag and drop and common
    ''' dialogs.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()

        Application.Run(New frmMain())

    End Sub

#End Region

    Dim objWebService As New Service
    ''' <summary>
    ''' This single alert form is reused for every alert and is never recreated.
    ''' </summary>
    Dim frmAlert As New frmAlert

#Region " Basic Form Stuff "

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Show the form right away
        Me.Visible = True

        'Refresh the screen (otherwise it won't show up TILL the end of the Load sub)
        Application.DoEvents()

        'Change cursor
        Me.Cursor = Cursors.WaitCursor

        'Attempt to connect to Web service. Does not load before this point in execution,
        'to allow the form and everything to show up quickly
        Try

            'Check version
            If objWebService.NeedsUpgrade(Application.ProductVersion) = True Then

                'Warn the user
                If MsgBox("A newer version of the ScriptVault client is available. This older version may not work properly any longer. Do you want to exit and download the new version now?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Newer Version") = MsgBoxResult.Yes Then

                    MsgBox("Simply delete the old version from your computer and run the new one instead, once the download is complete. The software does not need to be uninstalled or installed.", MsgBoxStyle.Information, "Downloading")
                    Dim strDownloadURL As String
                    strDownloadURL = objWebService.GetDownloadURL
                    Dim uriDownload As Uri = Nothing
                    ' Only an absolute http or https URL is opened. Anything else is skipped, and
                    ' the application still ends.
                    If Uri.TryCreate(strDownloadURL, UriKind.Absolute, uriDownload) AndAlso _
                       (uriDownload.Scheme = Uri.UriSchemeHttp OrElse uriDownload.Scheme = Uri.UriSchemeHttps) Then
                        Process.Start(uriDownload.AbsoluteUri)
                    End If
                    End

                End If

            End If

        Catch ex As Exception

            'An exception was thrown. Can't connect to Web service.
            MsgBox("Unable to connect to the SeltaNia.com ScriptVault Web service. Please check your Internet connection or Internet Explorer proxy settings. This application will now exit.", MsgBoxStyle.Critical, "Can't connect")

            'End the application
            End

        End Try

        'At this point, we know the Web service is available. Set Enabled property to True for
        'the buttons that access it.
        btnSubmit.Enabled = True
        ' These buttons are disabled at design time and enabled only after the version check
        ' reaches the Web service.
        btnSearch.Enabled = True
        btnOptions.Enabled = True

        'Grab banner ad
        GetBanner()

        'Set up the form's icon and status in the tray
        IconSetup()

        'Reset cursor
        Me.Cursor = Cursors.Default

        'Check EULA status
        If GetSetting("ScriptVault Client", "Options", "EULA", "0") = "0" Then

            ' Saved before the dialog opens, so the EULA is shown at most once per machine.
            SaveSetting("ScriptVault Client", "Options", "EULA", "1")

            Dim frmEULA As New frmEULA

            ' Any result but OK ends the application. EULA is already saved as "1" above, so a
            ' later run skips this dialog whatever was chosen here.
            If frmEULA.ShowDialog <> DialogResult.OK Then End

        End If

    End Sub

    Private Sub GetBanner()

        'Get latest banner ad and attach it to PictureBox
        Dim bytBanner() As Byte = objWebService.GetBanner
        Dim ms As New IO.MemoryStream(bytBanner)
        ' GDI+ reads from the stream while the Bitmap is in use, so the MemoryStream must stay
        ' open for the image's lifetime.
        Dim bitmap As New Bitmap(ms)
        If imgBanner.Image IsNot Nothing Then imgBanner.Image.Dispose()
        imgBanner.Image = bitmap

    End Sub

    Private Sub IconSetup()

        'Get setting from registry regarding whether to stick in the tray
        Dim bitKeepInTray As Integer
        ' The default "0" means the tray and the polling timer are off until Options turns them
        ' on.
        bitKeepInTray = GetSetting("ScriptVault Client", "Options", "KeepInTray", "0")

        'Set up the systray icon and timer appropriately
        If bitKeepInTray = 0 Then

            'Disable timer
            tmrCheckLatest.Enabled = False

            'Make systray invisible
            nicMain.Visible = False

        Else

            'Enable timer
            tmrCheckLatest.Enabled = True

            'Make systray visible
            nicMain.Visible = True

        End If

    End Sub

#End Region

#Region " Options Screen "

    'Display options screen
    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click

        Dim frmOptions As New frmOptions
        frmOptions.ShowDialog()

        'Update icon
        IconSetup()

    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

        'If we're keeping this in the tray, do so (but let Windows log off or shut down)
        If tmrCheckLatest.Enabled = True AndAlso e.CloseReason <> CloseReason.WindowsShutDown Then

            ' Minimized with no taskbar button, the form is reachable only through the tray icon.
            Me.WindowState = FormWindowState.Minimized
            Me.ShowInTaskbar = False
            ' Cancelling the close keeps the process alive in the tray. The tray Exit item uses
            ' End, which does not go through Closing.
            e.Cancel = True

        End If

    End Sub

#End Region

#Region " Automatic Update Checking "

    'Automatically check for updates every ten minutes
    Private Sub tmrCheckLatest_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCheckLatest.Tick

        Try

            'Get new ad
            GetBanner()

            'Get latest ID known to the system
            Dim intLastID As Integer
            ' GetSetting returns a String that is converted implicitly to Integer. A non-numeric value
            ' stored here would throw.
            intLastID = GetSetting("ScriptVault Client", "Options", "LastID", "0")

            'Get the system's latest ID
            Dim intNewestID As Integer
            ' This tick runs every 600000 ms (10 minutes).
            intNewestID = objWebService.GetNewestScriptID

            'If the new ID is greater than the last one known, show alert
            If intNewestID > intLastID Then

                'Show new scripts alert
                SaveSetting("ScriptVault Client", "Options", "LastID", intNewestID.ToString)
                ' LastID is saved before the alert, so the previous ID is passed along for the alert
                ' to list scripts newer than it.
                ShowAlert(intLastID)

            End If

        Catch ex As Exception

            'The Web service can't be reached right now; the next tick tries again.

        End Try

    End Sub

    Private Sub ShowAlert(ByVal intLastID As Integer)

        'Save last ID to frmAlert
        frmAlert.Visible = True
        frmAlert.TopMost = True
        ' Tag carries the previous ID as text for frmAlert to read.
        frmAlert.Tag = intLastID.ToString

        'Get work area
        Dim objWorkingArea As Rectangle

        ' The working area excludes the taskbar, so the alert sits in the bottom-right corner just
        ' above it.
        objWorkingArea = Screen.PrimaryScreen.WorkingArea

        'Set size and position of form before diplaying
        frmAlert.Top = objWorkingArea.Bottom - frmAlert.Height
        frmAlert.Left = objWorkingArea.Right - frmAlert.Width

        'Set opacity to 0 right now
        frmAlert.Opacity = 0

        'Enable timer to begin increasing opacity
        tmrShowAlert.Enabled = True

    End Sub

    Private Sub tmrShowAlert_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrShowAlert.Tick

        'Increase opacity until fully opaque; then, disable this timer
        'and enable frmAlert's tmrHide (which will cause the form to hide again)
        If frmAlert.Opacity <> 1 Then

            ' Form.Opacity clamps values above 1, so the 0.05 step can overshoot and still reach
            ' exactly 1 for the test above. From 0 that takes 20 ticks of tmrShowAlert's 5 ms
            ' interval.
            frmAlert.Opacity = frmAlert.Opacity + 0.05
            Application.DoEvents()

        Else

            'Time to disable this one so that it doesn't run all the time
            tmrShowAlert.Enabled = False

            'Time to hide
            frmAlert.tmrHide.Enabled = True

        End If

    End Sub


#End Region

#Region " Submit a Script "

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click

        'Create new form
        Dim frmSubmit As New frmSubmit

        Dim strCategory As String

        'First, update our categories
        Dim categories() As String = objWebService.GetCategories

        'Now, reset the categories list
        frmSubmit.lstCategories.Items.Clear()

        'Then, loop through all and add
        For Each strCategory In categories
            ' Empty category strings returned by the service are skipped.
            If strCategory <> "" Then frmSubmit.lstCategories.Items.Add(strCategory)
        Next

        'Display the form; go on if the user clicked OK on the submission screen
        If frmSubmit.ShowDialog = DialogResult.OK Then

            Dim strNewPost As String
            strNewPost = "<vaultitem>" & vbCrLf
            ' CDATA keeps markup characters in user text from breaking the XML; a "]]>" in the text
            ' is split across two CDATA sections.
            strNewPost += " <title><![CDATA[" & frmSubmit.txtTitle.Text.Replace("]]>", "]]]]><![CDATA[>") & "]]></title>" & vbCrLf
            strNewPost += " <shortdesc><![CDATA[" & frmSubmit.txtShortDesc.Text.Replace("]]>", "]]]]><![CDATA[>") & "]]></shortdesc>" & vbCrLf
            strNewPost += " <longdesc><![CDATA[" & frmSubmit.txtLongDesc.Text.Replace("]]>", "]]]]><![CDATA[>") & "]]></longdesc>" & vbCrLf
            strNewPost += " <authorname><![CDATA[" & frmSubmit.txtAuthorName.Text.Replace("]]>", "]]]]><![CDATA[>") & "]]></authorname>" & vbCrLf
            strNewPost += " <authoremail><![CDATA[" & frmSubmit.txtEmail.Text.Replace("]]>", "]]]]><![CDATA[>") & "]]></authoremail>" & vbCrLf
            strNewPost += " <username><![CDATA[" & frmSubmit.txtUserName.Text.Replace("]]>", "]]]]><![CDATA[>") & "]]></username>" & vbCrLf

            Dim strSelectedText As String
            strNewPost += " <languages>" & vbCrLf
            For Each strSelectedText In frmSubmit.lstLanguages.SelectedItems
                ' Language and category names are written without CDATA, so they are escaped.
                strNewPost += "  <language>" & System.Security.SecurityElement.Escape(strSelectedText) & "</language>" & vbCrLf
            Next
            strNewPost += " </languages>" & vbCrLf

            strNewPost += " <categories>" & vbCrLf
            For Each strSelectedText In frmSubmit.lstCategories.SelectedItems
                strNewPost += "  <category>" & System.Security.SecurityElement.Escape(strSelectedText) & "</category>" & vbCrLf
            Next
            strNewPost += " </categories>" & vbCrLf

            strNewPost += "</vaultitem>" & vbCrLf

            Dim xmlDoc As New XmlDocument
            ' LoadXml sits outside the Try, so a parse failure here is not caught in this method.
            xmlDoc.LoadXml(strNewPost)

            Dim intNewID As Integer
            Try
                ' The entry is created first because its returned ID is what the ZIP upload is
                ' tied to.
                intNewID = objWebService.SubmitItem(xmlDoc)
            Catch ex As Exception
                MsgBox("A problem occured, and the script was not submitted:" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Submission failed.")
                Exit Sub
            End Try

            'Create streams for file transfer
            Dim bufferRead As Byte()
            Try
                Using fsZIPFile As New IO.FileStream(frmSubmit.txtZIPFile.Text, IO.FileMode.Open, IO.FileAccess.Read)

                    'Find out how many bytes in file
                    Dim intBytes As Integer
                    ' FileStream.Length is a Long narrowed to Integer, so a file over Integer.MaxValue
                    ' bytes overflows here.
                    intBytes = fsZIPFile.Length

                    'Create a buffer for the ZIP file
                    ' ReDim takes an upper bound, so intBytes - 1 gives exactly intBytes elements. An
                    ' empty file gives an empty array.
                    ReDim bufferRead(intBytes - 1)

                    'Read the entire file into the buffer
                    fsZIPFile.Read(bufferRead, 0, intBytes)

                    'Close the file
                End Using

                'Transfer that buffer
                objWebService.UploadZIPFile(intNewID, bufferRead)
            Catch ex As Exception
                MsgBox("A problem occured uploading the ZIP file (the entry was submitted; please e-mail the ZIP file to support@scriptlibrary.example):" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Submission failed.")
            End Try
            ' This is shown after an upload failure too, because the entry itself was already
            ' submitted.
            MsgBox("Thank you for submitting your script to the ScriptVault!", MsgBoxStyle.Information, "Completed!")

        End If

    End Sub

#End Region

#Region " Tray Icon Logic "

    Private Sub nicMain_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nicMain.DoubleClick

        'Restore main form if we're icon hidden
        Me.WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True

    End Sub

    Private Sub mnuTrayOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrayOpen.Click

        'Restore main form if we're icon hidden
        Me.WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True

    End Sub

    Private Sub mnuTrayExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrayExit.Click

        'Hide tray icon
        nicMain.Visible = False

        'Exit
        End

    End Sub

#End Region

#Region " Download Dialog "

    Friend Shared Sub DownloadWarning()

        Dim bitShowWarning As Integer
        bitShowWarning = GetSetting("ScriptVault Client", "Options", "DownloadWarning", 0)

        If bitShowWarning = 0 Then

            Dim strMessage As String
            strMessage = "Downloads from the ScriptVault may exhibit one or more of the following problems:" & vbCrLf & vbCrLf
            strMessage += "- Incorrect filename extensions (VBS instead of something else)" & vbCrLf & vbCrLf
            strMessage += "- Content of multiple files combined into one file" & vbCrLf & vbCrLf
            strMessage += "If this occurs, please report the problem to support@scriptlibrary.example. Be sure to include the ZIP filename (e.g., 123.zip) so the problem can be corrected. Thank you." & vbCrLf & vbCrLf
            strMessage += "Do you want to continue displaying this warning for future downloads?"

            If MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "Download warning") = MsgBoxResult.No Then
                SaveSetting("ScriptVault Client", "Options", "DownloadWarning", "1")
            Else
                SaveSetting("ScriptVault Client", "Options", "DownloadWarning", "0")
            End If

        End If

    End Sub

    Private Sub lnkSA_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSA.LinkClicked

        Process.Start("http://www.scriptlibrary.example")

    End Sub

#End Region

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Dim frmSearch As New frmSearch

        'First, update our categories
        Dim categories() As String = objWebService.GetCategories()

        'Now, reset the categories list
        frmSearch.lstCategories.Items.Clear()

        'Then, loop through all and add
        Dim strCategory As String
        For Each strCategory In categories
            If strCategory <> "" Then frmSearch.lstCategories.Items.Add(strCategory)
        Next

        'Display the form
        frmSearch.ShowDialog()

    End Sub

End Class
