''' <summary>
''' Checks the web service against a VaultStub: first each synchronous operation, then each
''' Begin/End pair, must answer from what the stub holds. Each test opens the stub in a Using block
''' before building a Service, so that Service answers from the stub and the stub is disposed
''' afterwards. Items added through the stub, or submitted through the service, then show up in
''' later calls in the same block.
''' </summary>
Public Class ServiceTests

    ''' <summary>
    ''' Full-text query for 'quota' limited to items whose XML has a Perl language element; the item
    ''' stored in each test meets both parts, so the search must return it.
    ''' </summary>
    Private Const Query As String = "SELECT TOP 10 itmXML, itmID FROM Items WHERE FREETEXT(itmXML, 'quota') AND (CONTAINS(itmXML, '""<language>Perl</language>""') ) ORDER BY itmDate DESC"

    <Fact>
    Public Sub EveryOperation_AnswersFromWhatTheServiceStores()
        Using stub As New VaultStub("2.0", "https://download.example/sv.zip")
            Dim service As New Service
            ' An empty store reports 0, so the next check shows that the added item became the
            ' newest.
            Assert.Equal(0, service.GetNewestScriptID())
            Dim id As Integer = stub.Add("Quota check", "checks quota", "Perl", "Security", {9, 8, 7})
            Assert.Equal(id, service.GetNewestScriptID())
            Assert.Contains("Security", service.GetCategories())
            Assert.Equal("Quota check", service.GetItem(id).SelectSingleNode("//title").InnerText)
            ' The ZIP bytes given to the stub must come back unchanged.
            Assert.Equal({9, 8, 7}, service.GetItemZIPFile(id))
            Dim results As New Xml.XmlDocument
            results.LoadXml(service.Search(Query))
            Assert.Equal(id.ToString(), results.SelectSingleNode("/results/vaultitem/@id").Value)
            ' Versions are compared with the stub's "2.0": a lower version needs an upgrade, and
            ' the same version does not.
            Assert.True(service.NeedsUpgrade("1.9.9"))
            Assert.False(service.NeedsUpgrade("2.0"))
            Assert.Equal("https://download.example/sv.zip", service.GetDownloadURL())
            ' The banner bytes must decode as an image 127 pixels wide.
            Assert.Equal(127, New Drawing.Bitmap(New IO.MemoryStream(service.GetBanner())).Width)
            ' Uploading to an ID one past the only stored item must fail, and the message must
            ' name that ID.
            Dim fault As Exception = Assert.ThrowsAny(Of Exception)(Sub() service.UploadZIPFile(id + 1, {1}))
            Assert.Contains("There is no item " & (id + 1), fault.Message)
        End Using
    End Sub

    <Fact>
    Public Sub EveryBeginEndPair_AnswersLikeTheCall()
        Using stub As New VaultStub("2.0", "https://download.example/sv.zip")
            Dim service As New Service
            Dim item As New Xml.XmlDocument
            item.LoadXml("<vaultitem><title>Quota check</title><languages><language>Perl</language></languages><longdesc>quota</longdesc></vaultitem>")
            ' The ID from the async submit pair is the one that the later upload and reads use.
            Dim id As Integer = service.EndSubmitItem(service.BeginSubmitItem(item, Nothing, Nothing))
            service.EndUploadZIPFile(service.BeginUploadZIPFile(id, {4, 5}, Nothing, Nothing))
            Assert.Equal({4, 5}, service.EndGetItemZIPFile(service.BeginGetItemZIPFile(id, Nothing, Nothing)))
            Assert.Equal("Quota check", service.EndGetItem(service.BeginGetItem(id, Nothing, Nothing)).SelectSingleNode("//title").InnerText)
            Assert.Equal(id, service.EndGetNewestScriptID(service.BeginGetNewestScriptID(Nothing, Nothing)))
            ' "Security" is expected even though the submitted item names no category.
            Assert.Contains("Security", service.EndGetCategories(service.BeginGetCategories(Nothing, Nothing)))
            Assert.Contains("id=""" & id & """", service.EndSearch(service.BeginSearch(Query, Nothing, Nothing)))
            Assert.True(service.EndNeedsUpgrade(service.BeginNeedsUpgrade("1.0", Nothing, Nothing)))
            Assert.Equal("https://download.example/sv.zip", service.EndGetDownloadURL(service.BeginGetDownloadURL(Nothing, Nothing)))
            ' The banner from the async pair must match the synchronous call byte for byte.
            Assert.Equal(service.GetBanner(), service.EndGetBanner(service.BeginGetBanner(Nothing, Nothing)))
        End Using
    End Sub

End Class
