' Stand-in for the ScriptVault web service, which can't be had here. It is a small working
' replacement: it answers the SOAP 1.1 operations that src/Service.vb declares, from items,
' categories and ZIP files kept in a SQLite file, so that the client runs against it.
'
' Usage: VaultService <port> <data folder> [newest client version] [download URL]
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Xml
Imports Microsoft.Data.Sqlite

''' <summary>
''' SQL Server's CONTAINS reads its argument as a search condition, with AND, OR, NEAR and prefix
''' terms matched against whole indexed words. Here the argument, with its outer quotes trimmed, is
''' a single case-insensitive substring, so back matches backup and an operator is just more text.
''' FREETEXT above differs in the same way: SQL Server matches inflected forms and thesaurus terms
''' of whole words, while this one matches any listed word as a substring.
''' </summary>
Module VaultService

    Const Ns As String = "http://service.codelibrary.example/"
    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Dim db As SqliteConnection
    Dim newestVersion As New Version(1, 0, 0)
    Dim downloadURL As String = "http://download.scriptlibrary.example/ScriptVault.zip"

    Sub Main(ByVal args As String())
        If args.Length > 2 Then newestVersion = Version.Parse(args(2))
        If args.Length > 3 Then downloadURL = args(3)

        Dim strFile As String = IO.Path.Combine(args(1), "vault.db")
        Dim isNew As Boolean = Not IO.File.Exists(strFile)
        db = New SqliteConnection("Data Source=" & strFile)
        db.Open()
        If isNew Then
            Execute("CREATE TABLE Items (itmID INTEGER PRIMARY KEY AUTOINCREMENT, itmXML TEXT NOT NULL, itmDate TEXT NOT NULL, itmZIP BLOB)")
            Execute("CREATE TABLE Categories (catName TEXT NOT NULL)")
            For Each strCategory As String In {"Active Directory", "Files and Folders", "Networking", "Registry", "Security"}
                Execute("INSERT INTO Categories (catName) VALUES ($name)", "$name", strCategory)
            Next
        End If

        ' The client's search SQL is T-SQL for a full-text index; these give its two predicates
        ' their meaning here.
        db.CreateFunction("FREETEXT", Function(col As String, words As String) _
            words.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Any(Function(w) col.IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0))
        db.CreateFunction("CONTAINS", Function(col As String, phrase As String) _
            col.IndexOf(phrase.Trim(""""c), StringComparison.OrdinalIgnoreCase) >= 0)

        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Listening on " & listener.Prefixes.First())
        Do
            Answer(listener.GetContext())
        Loop
    End Sub

    Private Sub Answer(ByVal ctx As HttpListenerContext)
        Dim strBody As String
        Try
            Dim request As New XmlDocument
            request.Load(ctx.Request.InputStream)
            Dim wrapper As XmlElement = request.GetElementsByTagName("Body", SoapNs)(0).SelectSingleNode("*")
            Dim strAction As String = If(ctx.Request.Headers("SOAPAction"), "").Trim(""""c)
            Dim strOperation As String = If(strAction.StartsWith(Ns), strAction.Substring(Ns.Length), wrapper.LocalName)
            Dim strResult As String = Operation(strOperation, wrapper)
            strBody = "<" & strOperation & "Response xmlns=""" & Ns & """>" & _
                If(strResult Is Nothing, "", "<" & strOperation & "Result>" & strResult & "</" & strOperation & "Result>") & _
                "</" & strOperation & "Response>"
            ctx.Response.StatusCode = 200
        Catch ex As Exception
            strBody = "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & Escape(ex.Message) & "</faultstring></soap:Fault>"
            ctx.Response.StatusCode = 500
        End Try
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?>" & _
            "<soap:Envelope xmlns:soap=""" & SoapNs & """><soap:Body>" & strBody & "</soap:Body></soap:Envelope>")
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    ''' <summary>
    ''' Runs one operation and returns the content of its Result element, already as XML, or
    ''' Nothing for an operation without a result.
    ''' </summary>
    Private Function Operation(ByVal strOperation As String, ByVal wrapper As XmlElement) As String
        Select Case strOperation
            Case "Search"
                Return Escape(Search(Argument(wrapper, "strKeywords")))
            Case "GetItem"
                Return ItemColumn("itmXML", Argument(wrapper, "intID"))
            Case "GetItemZIPFile"
                Return Convert.ToBase64String(ItemColumn("IFNULL(itmZIP, X'')", Argument(wrapper, "intID")))
            Case "SubmitItem"
                Dim item As XmlElement = wrapper.GetElementsByTagName("vaultitem")(0)
                If item Is Nothing Then Throw New ArgumentException("The submission holds no vaultitem element.")
                Execute("INSERT INTO Items (itmXML, itmDate) VALUES ($xml, $date)", "$xml", item.OuterXml, "$date", DateTime.UtcNow.ToString("o"))
                Return Scalar("SELECT last_insert_rowid()").ToString()
            Case "UploadZIPFile"
                If Execute("UPDATE Items SET itmZIP = $zip WHERE itmID = $id", "$zip", Convert.FromBase64String(Argument(wrapper, "Content")), "$id", CInt(Argument(wrapper, "intID"))) = 0 Then
                    Throw New ArgumentException("There is no item " & Argument(wrapper, "intID") & ".")
                End If
                Return Nothing
            Case "GetCategories"
                Dim strNames As String = ""
                Using reader As SqliteDataReader = Command("SELECT catName FROM Categories ORDER BY catName").ExecuteReader()
                    While reader.Read()
                        strNames &= "<string>" & Escape(reader.GetString(0)) & "</string>"
                    End While
                End Using
                Return strNames
            Case "GetNewestScriptID"
                Return Scalar("SELECT IFNULL(MAX(itmID), 0) FROM Items").ToString()
            Case "NeedsUpgrade"
                Dim callerVersion As Version = Nothing
                Return If(Version.TryParse(Argument(wrapper, "strMyVersion").Split("+"c)(0), callerVersion) AndAlso callerVersion < newestVersion, "true", "false")
            Case "GetDownloadURL"
                Return Escape(downloadURL)
            Case "GetBanner"
                Return Convert.ToBase64String(IO.File.ReadAllBytes(IO.Path.Combine(AppContext.BaseDirectory, "banner.png")))
        End Select
        Throw New NotSupportedException("Unknown operation " & strOperation & ".")
    End Function

    ''' <summary>
    ''' Runs the client's query, with its TOP n turned into SQLite's LIMIT n, and returns each row's
    ''' vaultitem, with its itmID as the id attribute, inside a results element.
    ''' </summary>
    Private Function Search(ByVal strSQL As String) As String
        Dim top As Match = Regex.Match(strSQL, "^\s*SELECT\s+TOP\s+(\d+)\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If top.Success Then strSQL = "SELECT " & top.Groups(2).Value & " LIMIT " & top.Groups(1).Value

        Dim results As New XmlDocument
        results.AppendChild(results.CreateElement("results"))
        Using reader As SqliteDataReader = Command(strSQL).ExecuteReader()
            While reader.Read()
                Dim item As New XmlDocument
                item.LoadXml(reader.GetString(reader.GetOrdinal("itmXML")))
                Dim node As XmlElement = results.ImportNode(item.DocumentElement, True)
                node.SetAttribute("id", reader.GetInt64(reader.GetOrdinal("itmID")).ToString())
                results.DocumentElement.AppendChild(node)
            End While
        End Using
        Return results.OuterXml
    End Function

    Private Function ItemColumn(ByVal strColumn As String, ByVal strID As String) As Object
        Dim value As Object = Scalar("SELECT " & strColumn & " FROM Items WHERE itmID = $id", "$id", CInt(strID))
        If value Is Nothing Then Throw New ArgumentException("There is no item " & strID & ".")
        Return value
    End Function

    Private Function Argument(ByVal wrapper As XmlElement, ByVal strName As String) As String
        Return wrapper.Item(strName, Ns).InnerText
    End Function

    Private Function Escape(ByVal strText As String) As String
        Return System.Security.SecurityElement.Escape(strText)
    End Function

    Private Function Command(ByVal strSQL As String, ByVal ParamArray parameters As Object()) As SqliteCommand
        Dim cmd As SqliteCommand = db.CreateCommand()
        cmd.CommandText = strSQL
        For i As Integer = 0 To parameters.Length - 1 Step 2
            cmd.Parameters.AddWithValue(parameters(i), parameters(i + 1))
        Next
        Return cmd
    End Function

    Private Function Execute(ByVal strSQL As String, ByVal ParamArray parameters As Object()) As Integer
        Return Command(strSQL, parameters).ExecuteNonQuery()
    End Function

    Private Function Scalar(ByVal strSQL As String, ByVal ParamArray parameters As Object()) As Object
        Dim value As Object = Command(strSQL, parameters).ExecuteScalar()
        Return If(value Is DBNull.Value, Nothing, value)
    End Function

End Module
