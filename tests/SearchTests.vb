''' <summary>
''' Tests the search window against items stored in the stub service. It covers matching on
''' keywords, languages and categories, the message boxes for a missing language or a rejected
''' query, and showing and saving a picked result. InSearch queues four steps in order: opening
''' search from the main window, the test's own steps, closing search and closing the main window.
''' It then runs the program.
''' </summary>
Public Class SearchTests

    ''' <summary>
    ''' Items.IndexOf gives -1 for a name that is not in the list, and SetItemChecked then throws,
    ''' which fails the step.
    ''' </summary>
    Private Shared Sub Check(ByVal list As CheckedListBox, ByVal ParamArray names As String())
        For Each name As String In names
            list.SetItemChecked(list.Items.IndexOf(name), True)
        Next
    End Sub

    Private Shared Function Titles(ByVal search As frmSearch) As String()
        Return search.lstResults.Items.Cast(Of String)().OrderBy(Function(t) t).ToArray()
    End Function

    ''' <summary>Opens the search from the main window, runs the steps in it, then closes both.</summary>
    Private Shared Sub InSearch(ByVal driver As Driver, ByVal steps As Action(Of Driver))
        SaveSetting("ScriptVault Client", "Options", "EULA", "1")
        SaveSetting("ScriptVault Client", "Options", "KeepInTray", "0")
        driver.Main(Sub(main) main.btnSearch.PerformClick())
        steps(driver)
        driver.On("frmSearch", Sub(f) CType(f, frmSearch).btnClose.PerformClick())
        driver.Main(Sub(main) main.Close()).Run(AddressOf frmMain.Main)
    End Sub

    <Fact>
    Public Sub Search_MatchesPhraseAnyCheckedCategoryAndAnyCheckedLanguage()
        Using stub As New VaultStub
            stub.Add("Registry backup", "backup keys", "VBScript", "Registry", {1})
            stub.Add("Ping sweep", "sweep a subnet", "Perl", "Networking", {2})
            stub.Add("JScript backup", "backup", "JScript", "Registry", {3})
            stub.Add("ACL backup", "backup", "VBScript", "Security", {4})
            stub.Add("Registry reader", "reads keys", "VBScript", "Registry", {5})
            InSearch(New Driver, Sub(d) d.On("frmSearch", Sub(f)
                Dim search As frmSearch = CType(f, frmSearch)
                ' Networking is one of the five categories the stub writes into a new database.
                Assert.Contains("Networking", search.lstCategories.Items.Cast(Of String)())
                Check(search.lstLanguages, "VBScript", "Perl")
                Check(search.lstCategories, "Registry", "Networking")
                search.txtKeywords.Text = "backup sweep"
                search.btnSearch.PerformClick()
                ' VBScript and Perl are checked, Registry and Networking are checked, and the
                ' words are backup and sweep, so items 1 and 2 match. JScript backup fails on
                ' language, ACL backup fails on its Security category, and Registry reader fails
                ' on keywords.
                Assert.Equal({"Ping sweep", "Registry backup"}, Titles(search))
            End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub Search_WithoutLanguageOrWithRejectedQuery_ShowsMessage()
        Using stub As New VaultStub
            Dim driver As New Driver
            ' The first search runs with no language checked and is expected to raise the first
            ' message box.
            InSearch(driver, Sub(d) d.On("frmSearch", Sub(f) CType(f, frmSearch).btnSearch.PerformClick()).Box("OK") _
                .On("frmSearch", Sub(f)
                    Dim search As frmSearch = CType(f, frmSearch)
                    Check(search.lstLanguages, "VBScript")
                    search.chkNew.Checked = True
                    ' The test expects this Tag, with chkNew checked, to yield a query the service
                    ' rejects, which gives the second box.
                    search.chkNew.Tag = "nothing"
                    search.btnSearch.PerformClick()
                End Sub).Box("OK"))
            Assert.Equal(2, driver.Boxes.Count)
            Assert.Contains("Without any languages or technologies selected", driver.Boxes(0))
            Assert.Contains("An error occured while processing your query: ", driver.Boxes(1))
        End Using
    End Sub

    <Fact>
    Public Sub PickedResult_ShowsDetailsAndDownloadWritesTheZIPFile()
        Using stub As New VaultStub
            ' This item takes ID 1 and lacks the word backup, so the target gets ID 2 and is the
            ' only result, at index 0.
            stub.Add("Other", "other", "VBScript", "Registry", {0})
            Dim id As Integer = stub.Add("Registry backup", "backup keys", "VBScript", "Registry", {80, 75, 3, 4, 0, 255})
            ' With DownloadWarning 0, the first download is expected to warn. Answering No sets
            ' the value to 1, so the second download shows no box and Boxes holds one entry.
            SaveSetting("ScriptVault Client", "Options", "DownloadWarning", "0")
            Dim search As frmSearch = Nothing
            Dim file As String = IO.Path.Combine(VaultStub.NewFolder(), "saved.zip")
            Dim save As Action(Of Form) = Sub(f)
                ' The save dialog's controls are found by style and caption: its file-name combo
                ' box is the one with the DropDown style.
                f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
            End Sub
            Dim driver As New Driver
            InSearch(driver, Sub(d) d.On("frmSearch", Sub(f)
                search = CType(f, frmSearch)
                Check(search.lstLanguages, "VBScript")
                search.txtKeywords.Text = "backup"
                search.btnSearch.PerformClick()
                search.lstResults.SelectedIndex = 0
                Assert.Equal("Registry backup" & vbCrLf & "by Ann Author" & vbCrLf & "(ann@example.org)" & vbCrLf & "ann on ScriptingAnswers.com", search.lblTitle.Text)
                Assert.Equal("backup keys", search.txtShortDesc.Text)
                Assert.Equal("Long backup keys", search.txtLongDesc.Text)
                Assert.Equal(id.ToString(), search.btnDownload.Tag)
                search.btnDownload.PerformClick()
            End Sub).Box("No").On("Save As...", save) _
                                      .On("frmSearch", Sub(f)
                                          Assert.Equal({80, 75, 3, 4, 0, 255}, IO.File.ReadAllBytes(file))
                                          ' Deleting the file lets the last assertion prove that
                                          ' the second download wrote it again.
                                          IO.File.Delete(file)
                                          search.btnDownload.PerformClick()
                                      End Sub).On("Save As...", save))
            Assert.Equal(1, driver.Boxes.Count)
            Assert.Contains("Do you want to continue displaying this warning", driver.Boxes(0))
            Assert.Equal("1", GetSetting("ScriptVault Client", "Options", "DownloadWarning", "0"))
            Assert.True(IO.File.Exists(file))
        End Using
    End Sub

End Class
