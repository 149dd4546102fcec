''' <summary>
''' Tests the submit flow from frmMain through frmSubmit, then reads the stored item back through
''' Service to check what reached the store. Submit saves the EULA setting and queues a click on
''' btnSubmit. It fills frmSubmit when that form opens, answers a given number of message boxes and
''' closes the main form, then returns the box texts in order. The cases are a full submission with
''' a ZIP file, markup-like text with no ZIP file, and a service that stops during the flow.
''' </summary>
Public Class SubmitTests

    ''' <summary>
    ''' Fills every field and clicks OK; the optional title lets a test pass text that must survive
    ''' storage unchanged.
    ''' </summary>
    Private Shared Sub Fill(ByVal submit As frmSubmit, ByVal zip As String, Optional ByVal title As String = "Disk report")
        submit.txtTitle.Text = title
        submit.txtShortDesc.Text = "Lists free space"
        ' The angle brackets and the ampersand must come back as literal text, not as markup.
        submit.txtLongDesc.Text = "Lists free space on <every> drive & share"
        submit.txtAuthorName.Text = "Ann Author"
        submit.txtEmail.Text = "ann@example.org"
        submit.txtUserName.Text = "ann"
        submit.txtZIPFile.Text = zip
        ' Two languages and one category are selected; the first test expects the languages back
        ' in this order.
        submit.lstLanguages.SelectedItems.Add("VBScript")
        submit.lstLanguages.SelectedItems.Add("Perl")
        submit.lstCategories.SelectedItems.Add("Files and Folders")
        submit.btnOK.PerformClick()
    End Sub

    ''' <summary>Submits through frmSubmit, made ready by fill, answering the given number of message boxes with OK; returns what they said.</summary>
    Private Shared Function Submit(ByVal fill As Action(Of frmSubmit), ByVal boxes As Integer) As List(Of String)
        SaveSetting("ScriptVault Client", "Options", "EULA", "1")
        ' The frmSubmit handler is matched by form name, so the form is cast to reach its
        ' controls.
        Dim driver As Driver = New Driver().Main(Sub(main) main.btnSubmit.PerformClick()).On("frmSubmit", Sub(f) fill(CType(f, frmSubmit)))
        ' Queues exactly as many OK answers as the test expects boxes.
        For i As Integer = 1 To boxes
            driver.Box("OK")
        Next
        driver.Main(Sub(main) main.Close()).Run(AddressOf frmMain.Main)
        Return driver.Boxes
    End Function

    <Fact>
    Public Sub Submit_StoresTheItemAndUploadsTheZIPFile()
        Using stub As New VaultStub
            Dim zip As String = IO.Path.Combine(VaultStub.NewFolder(), "disk.zip")
            ' The test only checks that these bytes come back unchanged from the service.
            IO.File.WriteAllBytes(zip, {80, 75, 5, 6, 0, 1, 2})
            Assert.Equal({"Completed!: Thank you for submitting your script to the ScriptVault!"}, Submit(Sub(submit) Fill(submit, zip), 1))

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
            Dim boxes As List(Of String) = Submit(Sub(submit)
                    ' Adds a category with markup characters and selects it before Fill selects
                    ' the second one, so two categories are stored.
                    submit.lstCategories.SelectedIndex = submit.lstCategories.Items.Add("Tips & <Tricks>")
                    ' The empty ZIP path makes the upload fail after the entry is stored, which is
                    ' why two boxes are expected.
                    Fill(submit, "", "If a(b(0)) > 1 Then ']]>")
                End Sub, 2)
            Assert.StartsWith("Submission failed.: A problem occured uploading the ZIP file (the entry was submitted;", boxes(0))
            Assert.StartsWith("Completed!:", boxes(1))

            ' Reads ID 1 directly, which assumes the new stub numbers its first item 1.
            Dim item As Xml.XmlNode = New Service().GetItem(1)
            ' A title mixing '>' and ']]>' must come back unchanged.
            Assert.Equal("If a(b(0)) > 1 Then ']]>", item.SelectSingleNode("//title").InnerText)
            Assert.Equal({"Files and Folders", "Tips & <Tricks>"}, item.SelectNodes("//category").Cast(Of Xml.XmlNode)().Select(Function(n) n.InnerText))
        End Using
    End Sub

    <Fact>
    Public Sub Submit_RefusedByTheService_SaysSubmissionFailed()
        Dim stub As New VaultStub
        Dim boxes As List(Of String) = Submit(Sub(submit)
                ' Disposing the stub once frmSubmit is open makes the submission fail, so only the
                ' failure box appears.
                stub.Dispose()
                Fill(submit, "unused.zip")
            End Sub, 1)
        Assert.Single(boxes)
        Assert.StartsWith("Submission failed.: A problem occured, and the script was not submitted:", boxes(0))
    End Sub

End Class
