Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkRunInTray As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAddToPS As System.Windows.Forms.Button
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkRunInTray = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnAddToPS = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(380, 44)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Note: Preferences are saved in the local registry. If you do not have sufficient " & _
        "permissions to create/modify the necessary portion of the registry, then your pr" & _
        "eferences cannot be saved."
        '
        'chkRunInTray
        '
        Me.chkRunInTray.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkRunInTray.Location = New System.Drawing.Point(40, 60)
        Me.chkRunInTray.Name = "chkRunInTray"
        Me.chkRunInTray.Size = New System.Drawing.Size(304, 44)
        Me.chkRunInTray.TabIndex = 1
        Me.chkRunInTray.Text = "Keep ScriptVault client in the system notification area and display a notificatio" & _
        "n when new scripts are added to the ScriptVault."
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Location = New System.Drawing.Point(312, 148)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(232, 148)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnAddToPS
        '
        Me.btnAddToPS.Location = New System.Drawing.Point(36, 112)
        Me.btnAddToPS.Name = "btnAddToPS"
        Me.btnAddToPS.Size = New System.Drawing.Size(308, 23)
        Me.btnAddToPS.TabIndex = 3
        Me.btnAddToPS.Text = "Add ScriptVault to PrimalScript Tools Nexus"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(394, 178)
        Me.Controls.Add(Me.btnAddToPS)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkRunInTray)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.ResumeLayout(False)

    End Sub

End Class
