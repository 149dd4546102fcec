''' <summary>
''' Alert window that fades out and hides itself once tmrHide fires; its button opens frmSearch
''' limited to new scripts, passing this form's Tag and the web service's category list.
''' </summary>
Public Class frmAlert

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim objWebService As New ScriptVault.Service


    Private Sub tmrHide_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrHide.Tick
        ' Turning this timer off before starting the fade means the delay fires only once.
        tmrHide.Enabled = False
        tmrHideAlert.Enabled = True
    End Sub


    Private Sub tmrHideAlert_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrHideAlert.Tick
        ' Each tick lowers opacity by 0.05, so from full opacity the form hides after about 20
        ' ticks.
        If Me.Opacity <> 0 Then
            Me.Opacity -= 0.05
            Application.DoEvents()
        Else
            tmrHideAlert.Enabled = False
            Me.Hide()
        End If
    End Sub

    Private Sub btnShowNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowNew.Click
        'Show the search results
        Dim frmResults As New frmSearch

        frmResults.chkNew.Checked = True 'Show only new scripts
        frmResults.chkNew.Visible = True
        frmResults.chkNew.Tag = Me.Tag


        Dim strCategory As String
        Dim arrCategories As String()
        arrCategories = objWebService.GetCategories

        'Populate list of categories
        frmResults.lstCategories.Items.Clear()
        For Each strCategory In arrCategories
            ' Empty category names from the service are skipped.
            If strCategory <> "" Then
                frmResults.lstCategories.Items.Add(strCategory)
            End If
        Next

        ' ShowDialog blocks until the search form closes, so disposing afterwards is safe.
        frmResults.ShowDialog()
        frmResults.Dispose()
    End Sub
End Class
