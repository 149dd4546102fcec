Option Strict On
Option Explicit On 

Public Class frmOptions

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Hide keeps the instance, so Load does not run again on the next show.
        Me.Hide()
    End Sub
 
    ''' <summary>
    ''' A missing value defaults to "0" (unchecked). Any nonzero number checks the box, and
    ''' non-numeric text makes CInt throw.
    ''' </summary>
    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'reads current configuration and set checkbox accordingly
        Dim keepintray As Integer = CInt(GetSetting("ScriptVault Client", "Options", "KeepInTray", "0"))
        If keepintray = 0 Then
            Me.chkRunInTray.Checked = False
        Else
            Me.chkRunInTray.Checked = True
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'save setting in registry; close
        Dim i As Integer
        If Me.chkRunInTray.Checked = True Then
            i = 1
        Else
            i = 0
        End If
        ' Must use the same app, section and key names that Load reads.
        SaveSetting("ScriptVault Client", "Options", "KeepInTray", i.ToString)

        Me.Close()

    End Sub

    Private Sub btnAddToPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddToPS.Click
        'each subkey of the editor's key is an installed edition/version; add this client to its Tools Nexus
        Dim keyEditor As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\PrimalScript")
        If keyEditor IsNot Nothing Then
            For Each strEdition As String In keyEditor.GetSubKeyNames()
                Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\PrimalScript\" & strEdition & "\Tools Nexus\ScriptVault").SetValue("", Application.ExecutablePath)
            Next
        End If
        MsgBox("Added ScriptVault client to the Tools Nexus in PrimalScript. You will need to restart PrimalScript, if it is running, for this change to take effect. If you later install a different edition or major version of PrimalScript, you may need to click this button again to add the ScriptVault client to the new installation.", MsgBoxStyle.Information, "Added to PrimalScript")
    End Sub
End Class
