''' <summary>Jobs with a branch that ends the program with End: that branch runs in a child process.</summary>
Public Class EndTests

    <Fact>
    Public Sub Agreement_IAgreeCarriesOn()
        Using stub As New VaultStub
            ' EULA 0 makes the agreement form appear; after I Agree, the test expects the setting
            ' to read 1 once the main window has loaded.
            SaveSetting("ScriptVault Client", "Options", "EULA", "0")
            Call New Driver().On("frmEULA", Sub(f) CType(f, frmEULA).btnYes.PerformClick()) _
                .Main(Sub(main)
                    Assert.Equal("1", GetSetting("ScriptVault Client", "Options", "EULA", "0"))
                    main.Close()
                End Sub).Run(AddressOf frmMain.Main)
        End Using
    End Sub

    <Fact>
    Public Sub Agreement_IDoNotAgreeEnds()
        ' No setting is saved here: the child's new HOME starts without one, so the agreement form
        ' appears there too.
        Dim output As String = RunChild("EndTests.DisagreeChild")
        Assert.Contains("step frmEULA", output)
        AssertEnded(output)
    End Sub

    Public Shared Sub DisagreeChild()
        Using stub As New VaultStub
            ' The main-window step is expected never to run, because No ends the process first;
            ' AssertEnded checks for that.
            Call New Driver().On("frmEULA", Sub(f) CType(f, frmEULA).btnNo.PerformClick()) _
                .Main(Sub(main) main.Close()).Run(AddressOf frmMain.Main)
        End Using
    End Sub

    <Fact>
    Public Sub Upgrade_NoCarriesOn()
        ' With 99.0 as the newest version, the stub answers NeedsUpgrade with true for any client
        ' version that parses and is lower.
        Using stub As New VaultStub("99.0")
            SaveSetting("ScriptVault Client", "Options", "EULA", "1")
            Dim driver As New Driver
            driver.Box("No").Main(Sub(main) main.Close()).Run(AddressOf frmMain.Main)
            Assert.StartsWith("Newer Version: A newer version of the ScriptVault client is available.", driver.Boxes.Single())
        End Using
    End Sub

    <Theory>
    <InlineData("http://download.scriptlibrary.example/ScriptVault-2.zip", True)>
    <InlineData("file:/tmp/ScriptVault-2.zip", False)>
    Public Sub Upgrade_YesOpensAnHttpDownloadAddressAndEnds(ByVal address As String, ByVal opened As Boolean)
        Dim log As String = IO.Path.Combine(VaultStub.NewFolder(), "browser.log")
        ' The child inherits this variable, and UpgradeChild hands it to its stub as the download
        ' URL.
        Environment.SetEnvironmentVariable("DOWNLOAD_URL", address)
        Dim output As String = RunChild("EndTests.UpgradeChild", Browser(address, log))
        Assert.Contains("box Newer Version:", output)
        Assert.Contains("box Downloading: Simply delete the old version", output)
        AssertEnded(output)
        Assert.Equal(opened, BrowserNoted(log) <> "")
    End Sub

    Public Shared Sub UpgradeChild()
        Using stub As New VaultStub("99.0", Environment.GetEnvironmentVariable("DOWNLOAD_URL"))
            SaveSetting("ScriptVault Client", "Options", "EULA", "1")
            ' Yes accepts the upgrade and OK answers the download notice; End is expected to stop
            ' the process before the main-window step.
            Call New Driver().Box("Yes").Box("OK").Main(Sub(main) main.Close()).Run(AddressOf frmMain.Main)
        End Using
    End Sub

    <Fact>
    Public Sub Tray_CloseMinimisesOpenRestoresExitEnds()
        Dim output As String = RunChild("EndTests.TrayChild")
        ' Closing with KeepInTray set hides the window from the taskbar without disposing it. Tray
        ' Open restores it, and tray Exit ends the process before TrayChild can print returned.
        Assert.Contains("closed: disposed False, in taskbar False" & vbLf & "opened: Normal, in taskbar True" & vbLf & "ended", output)
    End Sub

    Public Shared Sub TrayChild()
        Using stub As New VaultStub
            SaveSetting("ScriptVault Client", "Options", "EULA", "1")
            SaveSetting("ScriptVault Client", "Options", "KeepInTray", "1")
            Call New Driver().Main(Sub(main)
                main.Close()
                Console.WriteLine("closed: disposed " & main.IsDisposed & ", in taskbar " & main.ShowInTaskbar)
                main.mnuTrayOpen.PerformClick()
                Console.WriteLine("opened: " & main.WindowState.ToString() & ", in taskbar " & main.ShowInTaskbar)
                main.mnuTrayExit.PerformClick()
            End Sub).Run(AddressOf frmMain.Main)
        End Using
    End Sub

End Class
