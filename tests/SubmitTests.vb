Public Class SubmitTests

    Private Shared Sub Fill(ByVal submit As frmSubmit, ByVal zip As String, Optional ByVal title As String = "Disk report")
        submit.txtTitle.Text = title
        submit.txtShortDesc.Text = "Lists free space"
        submit.txtLongDesc.Text = "Lists free space on <every> drive & share"
        submit.txtAuthorName.Text = "Ann Author"
        submit.txtEmail.Text = "ann@example.org"
        submit.txtUserName.Text = "ann"
        submit.txtZIPFile.Text = zip
        submit.lstLanguages.SelectedItems.Add("VBScript")
        submit.lstLanguages.SelectedItems.Add("Perl")
        submit.lstCategories.SelectedItems.Add("Files and Folders")
        submit.btnOK.PerformClick()
    End Sub

    <Fact>
    Public Sub Submit_StoresTheItemAndUploadsTheZIPFile()
        Using stub As New VaultStub
            SaveSetting("ScriptVault Client", "Options", "EULA", "1")
            Dim zip As String = IO.Path.Combine(VaultStub.NewFolder(), "disk.zip")
            IO.File.WriteAllBytes(zip, {80, 75, 5, 6, 0, 1, 2})
            Dim driver As New Driver
            driver.Main(Sub(main) main.btnSubmit.PerformClick()) _
                .On("frmSubmit", Sub(f) Fill(CType(f, frmSubmit), zip)).Box("OK") _
                .Main(Sub(main) main.Close()).Run(AddressOf frmMain.Main)
            Assert.Equal({"Completed!: Thank you for submitting your script to the ScriptVault!"}, driver.Boxes)

            Dim service As New Service
            Dim id As Integer = service.GetNewestScriptID()
            Dim item As Xml.XmlNode = service.GetItem(id)
            Assert.Equal("Lists free space on <every> drive & share", item.SelectSingleNode("//longdesc").InnerText)
            Assert.Equal("ann", item.SelectSingleNode("//username").InnerText)
            Assert.Equal({"VBScript", "Perl"}, item.SelectNodes("//language").Cast(Of Xml.XmlNode)().Select(Function(n) n.InnerText))
            Assert.Equal("Files and Folders", item.SelectSingleNode("//category").InnerText)
            Assert.Equal({80, 75, 5, 6, 0, 1, 2}, service.GetItemZIPFile(id))
        End Using
    End Sub

    <Fact>
    Public Sub Submit_MarkupInTheTitleAndACategoryAndNoZIPFile_StoresTheItemAndSaysTheUploadFailed()
        Using stub As New VaultStub
            SaveSetting("ScriptVault Client", "Options", "EULA", "1")
            Dim driver As New Driver
            driver.Main(Sub(main) main.btnSubmit.PerformClick()) _
                .On("frmSubmit", Sub(f)
                    CType(f, frmSubmit).lstCategories.SelectedIndex = CType(f, frmSubmit).lstCategories.Items.Add("Tips & <Tricks>")
                    Fill(CType(f, frmSubmit), "", "If a(b(0)) > 1 Then ']]>")
                End Sub).Box("OK").Box("OK") _
                .Main(Sub(main) main.Close()).Run(AddressOf frmMain.Main)
            Assert.StartsWith("Submission failed.: A problem occured uploading the ZIP file (the entry was submitted;", driver.Boxes(0))
            Assert.StartsWith("Completed!:", driver.Boxes(1))

            Dim item As Xml.XmlNode = New Service().GetItem(1)
            Assert.Equal("If a(b(0)) > 1 Then ']]>", item.SelectSingleNode("//title").InnerText)
            Assert.Equal({"Files and Folders", "Tips & <Tricks>"}, item.SelectNodes("//category").Cast(Of Xml.XmlNode)().Select(Function(n) n.InnerText))
        End Using
    End Sub

    <Fact>
    Public Sub Submit_RefusedByTheService_SaysSubmissionFailed()
        Dim stub As New VaultStub
        SaveSetting("ScriptVault Client", "Options", "EULA", "1")
        Dim driver As New Driver
        driver.Main(Sub(main) main.btnSubmit.PerformClick()) _
            .On("frmSubmit", Sub(f)
                stub.Dispose()
                Fill(CType(f, frmSubmit), "unused.zip")
            End Sub).Box("OK") _
            .Main(Sub(main) main.Close()).Run(AddressOf frmMain.Main)
        Assert.Single(driver.Boxes)
        Assert.StartsWith("Submission failed.: A problem occured, and the script was not submitted:", driver.Boxes(0))
    End Sub

End Class
