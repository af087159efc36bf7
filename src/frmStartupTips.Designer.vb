Partial Class frmStartupTips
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents chkShowTipsAgain As System.Windows.Forms.CheckBox
    Friend WithEvents cmdTipClose As System.Windows.Forms.Button
    Friend WithEvents cmdNextTip As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStartupTips))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTip = New System.Windows.Forms.Label
        Me.chkShowTipsAgain = New System.Windows.Forms.CheckBox
        Me.cmdTipClose = New System.Windows.Forms.Button
        Me.cmdNextTip = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tip of the Day"
        '
        'lblTip
        '
        Me.lblTip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTip.Location = New System.Drawing.Point(16, 40)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(304, 48)
        Me.lblTip.TabIndex = 1
        '
        'chkShowTipsAgain
        '
        Me.chkShowTipsAgain.Location = New System.Drawing.Point(16, 96)
        Me.chkShowTipsAgain.Name = "chkShowTipsAgain"
        Me.chkShowTipsAgain.Size = New System.Drawing.Size(128, 16)
        Me.chkShowTipsAgain.TabIndex = 2
        Me.chkShowTipsAgain.Text = "Show Tip on Startup"
        '
        'cmdTipClose
        '
        Me.cmdTipClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTipClose.Location = New System.Drawing.Point(264, 88)
        Me.cmdTipClose.Name = "cmdTipClose"
        Me.cmdTipClose.Size = New System.Drawing.Size(56, 24)
        Me.cmdTipClose.TabIndex = 3
        Me.cmdTipClose.Text = "&Close"
        '
        'cmdNextTip
        '
        Me.cmdNextTip.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNextTip.Location = New System.Drawing.Point(200, 88)
        Me.cmdNextTip.Name = "cmdNextTip"
        Me.cmdNextTip.Size = New System.Drawing.Size(64, 24)
        Me.cmdNextTip.TabIndex = 5
        Me.cmdNextTip.Text = "&New Tip"
        '
        'frmStartupTips
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(336, 118)
        Me.Controls.Add(Me.cmdNextTip)
        Me.Controls.Add(Me.cmdTipClose)
        Me.Controls.Add(Me.chkShowTipsAgain)
        Me.Controls.Add(Me.lblTip)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStartupTips"
        Me.ShowInTaskbar = False
        Me.Text = "Calsarex Tips"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
