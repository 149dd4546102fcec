''' <summary>
''' Tests the main window's timed check for newer vault items while the client stays in the tray.
''' The first test follows the alert raised for item 2 into a search that shows only new items. The
''' second stops the service after loading and expects the timer to keep ticking.
''' </summary>
Public Class AlertTests

    <Fact>
    Public Sub NewerScript_SavesLastIDFadesTheAlertInAndOut_ShowNewSearchesPastTheOldID()
        Using stub As New VaultStub
            stub.Add("Old script", "old", "VBScript", "Registry", {1})
            stub.Add("New script", "new", "VBScript", "Registry", {2})
            SaveSetting("ScriptVault Client", "Options", "EULA", "1")
            SaveSetting("ScriptVault Client", "Options", "KeepInTray", "1")
            SaveSetting("ScriptVault Client", "Options", "LastID", "1")
            Dim alert As frmAlert = Nothing
            ' A 100 ms interval makes the first check happen well inside the 30 s that Driver.Run
            ' waits.
            Call New Driver().Main(Sub(main) main.tmrCheckLatest.Interval = 100) _
                .On("frmAlert", Sub(f)
                    ' This step runs only once tmrHide is enabled. By then the alert must be fully
                    ' opaque at the working area's bottom-right corner, and LastID must already
                    ' have moved from 1 to the newest ID, 2.
                    alert = CType(f, frmAlert)
                    Assert.Equal("2", GetSetting("ScriptVault Client", "Options", "LastID", "0"))
                    Assert.Equal(1.0, alert.Opacity)
                    Assert.Equal(Screen.PrimaryScreen.WorkingArea.Right, alert.Right)
                    Assert.Equal(Screen.PrimaryScreen.WorkingArea.Bottom, alert.Bottom)
                    Assert.Equal(10000, alert.tmrHide.Interval)
                    alert.tmrHide.Interval = 200
                    alert.btnShowNew.PerformClick()
                End Sub, Function(f) CType(f, frmAlert).tmrHide.Enabled) _
                .On("frmSearch", Sub(f)
                    Dim search As frmSearch = CType(f, frmSearch)
                    Assert.True(search.chkNew.Visible AndAlso search.chkNew.Checked)
                    search.lstLanguages.SetItemChecked(0, True)
                    search.btnSearch.PerformClick()
                    Assert.Equal({"New script"}, search.lstResults.Items.Cast(Of String)())
                    search.btnClose.PerformClick()
                End Sub) _
                .Main(Sub(main)
                    ' This last step waits until the alert is hidden and expects it to have faded
                    ' out to opacity 0.
                    Assert.Equal(0.0, alert.Opacity)
                    alert.Dispose()
                    main.tmrCheckLatest.Enabled = False
                    main.Close()
                End Sub, Function(main) Not alert.Visible).Run(AddressOf frmMain.Main)
        End Using
    End Sub

    <Fact>
    Public Sub ServiceGoneWhileInTheTray_CheckingCarriesOn()
        Dim stub As New VaultStub
        SaveSetting("ScriptVault Client", "Options", "EULA", "1")
        SaveSetting("ScriptVault Client", "Options", "KeepInTray", "1")
        Dim ticks As Integer
        Call New Driver().Main(Sub(main)
                stub.Dispose()
                ' More than one tick means that a check which failed against the stopped service
                ' left the timer running and raised nothing that Driver would report.
                AddHandler main.tmrCheckLatest.Tick, Sub() ticks += 1
                main.tmrCheckLatest.Interval = 100
            End Sub) _
            .Main(Sub(main)
                main.tmrCheckLatest.Enabled = False
                main.Close()
            End Sub, Function(main) ticks > 1).Run(AddressOf frmMain.Main)
    End Sub

End Class
