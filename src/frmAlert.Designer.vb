Partial Class frmAlert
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
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tmrHide As System.Windows.Forms.Timer
    Friend WithEvents tmrHideAlert As System.Windows.Forms.Timer
    Friend WithEvents btnShowNew As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAlert))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tmrHide = New System.Windows.Forms.Timer(Me.components)
        Me.tmrHideAlert = New System.Windows.Forms.Timer(Me.components)
        Me.btnShowNew = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(44, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 56)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "One or more new scripts are available in the northwind.example ScriptVault."
        '
        'tmrHide
        '
        Me.tmrHide.Interval = 10000
        '
        'tmrHideAlert
        '
        Me.tmrHideAlert.Interval = 8
        '
        'btnShowNew
        '
        Me.btnShowNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnShowNew.Location = New System.Drawing.Point(40, 68)
        Me.btnShowNew.Name = "btnShowNew"
        Me.btnShowNew.Size = New System.Drawing.Size(136, 23)
        Me.btnShowNew.TabIndex = 2
        Me.btnShowNew.Text = "Show New Scripts"
        '
        'frmAlert
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(184, 98)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnShowNew)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAlert"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub

End Class
