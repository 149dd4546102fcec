Imports System.Xml

Partial Public Class frmSearch

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private objWebService As New Service
    ''' <summary>
    ''' Holds the last successfully loaded search results so that the selection handler can look up
    ''' the full record behind each title shown in lstResults.
    ''' </summary>
    Private xmlSearchResults As New XmlDocument

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        'Make sure the user has atleast selected one language/technology
        If Me.lstLanguages.CheckedItems.Count = 0 Then
            MsgBox("Without any languages or technologies selected, no results will be returned.")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim strLanguage As String

        'Construct SQL query
        Dim strSQL As String = "SELECT "
        ' The query is assembled as a chain of conditions, each ending in "AND ", and the tail is
        ' trimmed at the end. lstTop.SelectedItem sets the row limit, and frmSearch_Load selects
        ' its first entry so the limit is never empty.
        strSQL &= "TOP " & Me.lstTop.SelectedItem & " itmXML, itmID FROM Items WHERE "

        If Me.txtKeywords.Text <> "" Then _
            strSQL += "FREETEXT(itmXML, '" & Me.txtKeywords.Text.Replace("'", "''") & "') AND "

        If Me.lstCategories.CheckedItems.Count <> 0 Then
            strSQL += "("
            For Each strCategory As String In Me.lstCategories.CheckedItems
                ' Each checked category becomes a CONTAINS phrase match on the literal tag text,
                ' and the matches are joined with OR.
                strSQL += "CONTAINS(itmXML, '" & Chr(34) & "<category>" & strCategory & "</category>" & Chr(34) & "') OR "
            Next
            ' Cutting the last three characters drops the final "OR " and leaves its space in
            ' place. For example, "(A OR B OR " becomes "(A OR B ", and the ") AND " is then
            ' appended.
            strSQL = strSQL.Substring(0, strSQL.Length - 3)
            strSQL += ") AND "
        End If

        ' The language group is always added, because the check at the top exits when no language
        ' is checked.
        strSQL += "("
        For Each strLanguage In Me.lstLanguages.CheckedItems
            strSQL += "CONTAINS(itmXML, '" & Chr(34) & "<language>" & strLanguage & "</language>" & Chr(34) & "') OR "
        Next
        strSQL = strSQL.Substring(0, strSQL.Length - 3)
        strSQL += ") AND "

        ' chkNew.Tag is used as the lowest item ID to return, so only rows with a greater itmID
        ' match.
        If Me.chkNew.Checked Then strSQL &= "itmID > " & Me.chkNew.Tag & " AND "

        ' The text always ends in "AND " at this point, because the language group is always
        ' present. Cutting four characters leaves a trailing space before ORDER BY.
        strSQL = strSQL.Substring(0, strSQL.Length - 4)
        strSQL += "ORDER BY itmDate DESC"


        Dim strXML As String
        Try
            ' The web service runs the query and returns XML. A failure in the call or in parsing
            ' shows a message and restores the cursor, and the list keeps its earlier results.
            strXML = Me.objWebService.Search(strSQL)
            Me.xmlSearchResults.LoadXml(strXML)
        Catch eX As Exception
            MsgBox("An error occured while processing your query: " & eX.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Me.lstResults.Items.Clear()
        For Each objItem As XmlNode In Me.xmlSearchResults.DocumentElement.ChildNodes
            ' List positions follow the order of the result nodes, and the selection handler
            ' depends on that order.
            Me.lstResults.Items.Add(objItem.Item("title").InnerText)
        Next

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lstTop.SelectedIndex = 0
    End Sub

    Private Sub lstResults_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstResults.SelectedIndexChanged
        Dim intSelectedItem As Integer = Me.lstResults.SelectedIndex
        If intSelectedItem < 0 Then Exit Sub

        Dim i As Integer
        Dim objItem As XmlNode
        ' Walks the nodes up to the selected list position. For example, index 2 stops at the
        ' third child.
        For Each objItem In Me.xmlSearchResults.DocumentElement.ChildNodes
            If i = intSelectedItem Then Exit For
            i += 1
        Next

        Me.lblTitle.Text = objItem.Item("title").InnerText
        Me.txtShortDesc.Text = objItem.Item("shortdesc").InnerText
        Me.txtLongDesc.Text = objItem.Item("longdesc").InnerText
        ' The item id is stored on the download button for btnDownload_Click to use.
        Me.btnDownload.Tag = objItem.Attributes("id").Value

        'Add author name and email
        Me.lblTitle.Text &= ControlChars.CrLf & "by " & objItem.Item("authorname").InnerText
        If objItem.Item("authoremail").InnerText <> "" Then _
            Me.lblTitle.Text &= ControlChars.CrLf & "(" & objItem.Item("authoremail").InnerText & ")"

        'Add SA username
        If objItem.Item("username").InnerText <> "" Then _
            Me.lblTitle.Text &= ControlChars.CrLf & objItem.Item("username").InnerText & " on ScriptingAnswers.com"
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        frmMain.DownloadWarning()
        ' Suggests the item id as the file name, for example "42.zip" for id 42.
        Me.dlgSave.FileName = Me.btnDownload.Tag & ".zip"

        If Me.dlgSave.ShowDialog() = DialogResult.OK Then
            Dim strFileName As String = Me.dlgSave.FileName
            Dim bytBuffer As Byte() = objWebService.GetItemZIPFile(Me.btnDownload.Tag)

            ' FileMode.Create replaces any existing file at the chosen path.
            Using objStream As New IO.FileStream(strFileName, IO.FileMode.Create, IO.FileAccess.ReadWrite)
                objStream.Write(bytBuffer, 0, bytBuffer.Length)
            End Using
        End If
    End Sub
End Class
