''' <summary>
''' Tests the options dialog. One test opens it twice from the main window: OK is expected to save
''' KeepInTray, with the tray icon and a ten-minute check timer following, and Cancel to leave the
''' saved value alone. The other shows the dialog on its own and expects its button to register the
''' client's executable under each edition key in the registry.
''' </summary>
Public Class OptionsTests

    <Fact>
    Public Sub Options_OKSavesKeepInTrayAndCancelKeepsIt_TrayAndTimerFollow()
        Using stub As New VaultStub
            SaveSetting("ScriptVault Client", "Options", "EULA", "1")
            SaveSetting("ScriptVault Client", "Options", "KeepInTray", "0")
            Dim driver As New Driver
            driver.Main(Sub(main) main.btnOptions.PerformClick()) _
                .On("frmOptions", Sub(f)
                    Dim options As frmOptions = CType(f, frmOptions)
                    Assert.False(options.chkRunInTray.Checked)
                    options.chkRunInTray.Checked = True
                    options.btnOK.PerformClick()
                End Sub) _
                .Main(Sub(main)
                    Assert.Equal("1", GetSetting("ScriptVault Client", "Options", "KeepInTray", "0"))
                    Assert.True(main.nicMain.Visible)
                    Assert.True(main.tmrCheckLatest.Enabled)
                    Assert.Equal(600000, main.tmrCheckLatest.Interval)
                    main.btnOptions.PerformClick()
                End Sub) _
                .On("frmOptions", Sub(f)
                    Dim options As frmOptions = CType(f, frmOptions)
                    Assert.True(options.chkRunInTray.Checked)
                    options.chkRunInTray.Checked = False
                    options.btnCancel.PerformClick()
                End Sub) _
                .Main(Sub(main)
                    ' Cancel leaves the saved 1 in place even though the box was unchecked, and
                    ' the timer keeps running.
                    Assert.Equal("1", GetSetting("ScriptVault Client", "Options", "KeepInTray", "0"))
                    Assert.True(main.tmrCheckLatest.Enabled)
                    ' With KeepInTray still set, Close only hides the window, so the run ends
                    ' through Driver's timer once nothing is visible.
                    main.tmrCheckLatest.Enabled = False
                    main.Close()
                End Sub).Run(AddressOf frmMain.Main)
        End Using
    End Sub

    <Fact>
    Public Sub AddToToolsNexus_RegistersTheClientWithEachInstalledEdition()
        ' DeleteSubKeyTree with False does not throw when the key is absent, so each run starts
        ' from exactly these two edition keys.
        Registry.CurrentUser.DeleteSubKeyTree("Software\PrimalScript", False)
        Registry.CurrentUser.CreateSubKey("Software\PrimalScript\Professional 4.0").Close()
        Registry.CurrentUser.CreateSubKey("Software\PrimalScript\Enterprise 4.1").Close()
        Dim driver As New Driver
        driver.On("frmOptions", Sub(f) CType(f, frmOptions).btnAddToPS.PerformClick()).Box("OK") _
            .On("frmOptions", Sub(f) CType(f, frmOptions).btnCancel.PerformClick()) _
            .Run(Sub() Call New frmOptions().ShowDialog())
        Assert.StartsWith("Added to PrimalScript: Added ScriptVault client to the Tools Nexus", driver.Boxes.Single())
        For Each edition As String In {"Professional 4.0", "Enterprise 4.1"}
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\PrimalScript\" & edition & "\Tools Nexus\ScriptVault")
                Assert.Equal(Application.ExecutablePath, key.GetValue(""))
            End Using
        Next
    End Sub

End Class
