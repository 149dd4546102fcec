''' <summary>
''' Runs frmMain.Main through Driver to check start-up behaviour: the buttons, the banner, tray
''' settings, the can't-connect path and the site link. Each callback passed to Driver.Main checks
''' the main form and ends by closing it. The no-service case runs through RunChild, and its output
''' is checked for the message box text and with AssertEnded.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_EnablesButtonsShowsBannerAndFollowsKeepInTray()
        Using stub As New VaultStub
            SaveSetting("ScriptVault Client", "Options", "EULA", "1")
            ' With KeepInTray off, the tray icon and the update timer are expected to stay off
            ' below.
            SaveSetting("ScriptVault Client", "Options", "KeepInTray", "0")
            Dim driver As New Driver
            driver.Main(Sub(main)
                Assert.True(main.btnSearch.Enabled AndAlso main.btnSubmit.Enabled AndAlso main.btnOptions.Enabled)
                Assert.Equal(New Drawing.Size(127, 127), main.imgBanner.Image.Size)
                Assert.False(main.nicMain.Visible)
                Assert.False(main.tmrCheckLatest.Enabled)
                main.Close()
            End Sub).Run(AddressOf frmMain.Main)
            ' A normal start must raise no message box.
            Assert.Empty(driver.Boxes)
        End Using
    End Sub

    <Fact>
    Public Sub NoService_SaysCantConnectAndEnds()
        ' Runs in a child process because that case changes SCRIPTVAULT_URL and is expected to end
        ' the program.
        Dim output As String = RunChild("StartTests.NoServiceChild")
        Assert.Contains("box Can't connect: Unable to connect", output)
        AssertEnded(output)
    End Sub

    Public Shared Sub NoServiceChild()
        ' Points the client at an address where the test expects connecting to fail.
        Environment.SetEnvironmentVariable("SCRIPTVAULT_URL", "http://127.0.0.1:9/")
        ' The one box, the can't-connect message, is answered with OK.
        Call New Driver().Box("OK").Run(AddressOf frmMain.Main)
    End Sub

    <Fact>
    Public Sub SiteLink_OpensTheSiteAddress()
        Using stub As New VaultStub
            SaveSetting("ScriptVault Client", "Options", "EULA", "1")
            Dim log As String = IO.Path.Combine(VaultStub.NewFolder(), "browser.log")
            ' Puts the folder from Browser first on PATH, so opening the link is recorded in the
            ' log that BrowserNoted reads.
            Environment.SetEnvironmentVariable("PATH", Browser("http://www.scriptlibrary.example", log) & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
            Call New Driver().Main(Sub(main)
                ' OnLinkClicked is not public, so reflection raises a click on the first link the
                ' way a user click would.
                GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                    .Invoke(main.lnkSA, {New LinkLabelLinkClickedEventArgs(main.lnkSA.Links(0))})
                main.Close()
            End Sub).Run(AddressOf frmMain.Main)
            Assert.Equal("http://www.scriptlibrary.example", BrowserNoted(log).Trim())
        End Using
    End Sub

End Class
