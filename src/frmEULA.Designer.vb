Partial Class frmEULA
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.btnYes = New System.Windows.Forms.Button
        Me.btnNo = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RichTextBox1.DetectUrls = False
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(512, 304)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = "northwind.example® ScriptVault™ User Agreement" & vbLf & vbLf & "This software provides" & _
        " access to scripts that are stored in the northwind.example ScriptVault. This" & _
        " software also provides the ability so submit new scripts into the ScriptVault. U" & _
        "se of this software is subject to the following terms and conditions:" & vbLf & vbLf & "•" & _
        vbTab & "You agree to accept all liability and risk for the use of this software and" & _
        " all scripts that you may obtain from the ScriptVault. You acknowledge that scrip" & _
        "ts are not pre-tested and may require extensive modification before they are safe" & _
        " or suitable for use in any environment." & vbLf & vbLf & "•" & vbTab & "By submitting any scr" & _
        "ipt, you are granting to northwind.example a permanent, irrevocable, perpetual" & _
        " license to publish said script, as submitted, in a variety of mediums including " & _
        "the ScriptVault, with no further compensation due to you. You are also granting t" & _
        "o the general public a permanent, irrevocable, perpetual license to use and modif" & _
        "y said script in any fashion, with no further compensation due to you." & vbLf & vbLf & "•" & _
        vbTab & "You guarantee that any script you submit is either created and owned wholly" & _
        " by you, or that you have explicit permission from the copyright holder to publis" & _
        "h the script in accordance with the above terms. You agree to be wholly responsib" & _
        "le for any copyright infringement, and acknowledge that northwind.example may " & _
        "record details about your identity (including, but not limited to, your name, IP " & _
        "address, and so forth) for recordkeeping purposes and may provide this informatio" & _
        "n to law enforcement agencies upon their request." & vbLf & vbLf & "•" & vbTab & "You agree to a" & _
        "ccept all liability and risk for any damages caused by any script you submit, unl" & _
        "ess your script explicitly contains an alternate license which limits your liabil" & _
        "ity. You understand that any record of your identity may be provided to other use" & _
        "rs of this software upon their request if they make a claim of damages due to the" & _
        " use of your submitted materials." & vbLf & vbLf & "•" & vbTab & "You agree not to submit scripts " & _
        "which are malicious, known to be dangerous, which exploit or demonstrate the expl" & _
        "oitation of known or unknown security vulnerabilities, or which contain objection" & _
        "able or questionable language or other content." & vbLf & vbLf & "•" & vbTab & "You agree not to sub" & _
        "mit scripts which violate any United States Federal or state law, including but n" & _
        "ot limited to copyright law, intellectual property law, and computer crime law."
        '
        'btnYes
        '
        Me.btnYes.Location = New System.Drawing.Point(432, 312)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.TabIndex = 1
        Me.btnYes.Text = "I Agree"
        '
        'btnNo
        '
        Me.btnNo.Location = New System.Drawing.Point(328, 312)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(96, 23)
        Me.btnNo.TabIndex = 1
        Me.btnNo.Text = "I Do Not Agree"
        '
        'frmEULA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 341)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.btnNo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmEULA"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ScriptVault User Agreement"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button
End Class
