<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivateCalsarex
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtActCode1 As System.Windows.Forms.TextBox
    Friend WithEvents txtActCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtActCode3 As System.Windows.Forms.TextBox
    Friend WithEvents txtActCode4 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdActivate As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtActCode1 = New System.Windows.Forms.TextBox
        Me.txtActCode2 = New System.Windows.Forms.TextBox
        Me.txtActCode3 = New System.Windows.Forms.TextBox
        Me.txtActCode4 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdActivate = New System.Windows.Forms.Button
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "To activate your software, please enter the 16 digit ID code."
        '
        'txtActCode1
        '
        Me.txtActCode1.Location = New System.Drawing.Point(24, 32)
        Me.txtActCode1.Name = "txtActCode1"
        Me.txtActCode1.Size = New System.Drawing.Size(64, 20)
        Me.txtActCode1.TabIndex = 1
        Me.txtActCode1.Text = ""
        '
        'txtActCode2
        '
        Me.txtActCode2.Location = New System.Drawing.Point(104, 32)
        Me.txtActCode2.Name = "txtActCode2"
        Me.txtActCode2.Size = New System.Drawing.Size(64, 20)
        Me.txtActCode2.TabIndex = 2
        Me.txtActCode2.Text = ""
        '
        'txtActCode3
        '
        Me.txtActCode3.Location = New System.Drawing.Point(184, 32)
        Me.txtActCode3.Name = "txtActCode3"
        Me.txtActCode3.Size = New System.Drawing.Size(64, 20)
        Me.txtActCode3.TabIndex = 3
        Me.txtActCode3.Text = ""
        '
        'txtActCode4
        '
        Me.txtActCode4.Location = New System.Drawing.Point(272, 32)
        Me.txtActCode4.Name = "txtActCode4"
        Me.txtActCode4.Size = New System.Drawing.Size(64, 20)
        Me.txtActCode4.TabIndex = 4
        Me.txtActCode4.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(88, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "-"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(168, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "-"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(256, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "-"
        '
        'cmdActivate
        '
        Me.cmdActivate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdActivate.Location = New System.Drawing.Point(272, 144)
        Me.cmdActivate.Name = "cmdActivate"
        Me.cmdActivate.Size = New System.Drawing.Size(80, 24)
        Me.cmdActivate.TabIndex = 8
        Me.cmdActivate.Text = "Continue"
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(32, 88)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(216, 24)
        Me.RadioButton1.TabIndex = 9
        Me.RadioButton1.Text = "Activate now over the Internet"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(288, 16)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Choose how you would like to activate your software."
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(32, 112)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(216, 24)
        Me.RadioButton2.TabIndex = 11
        Me.RadioButton2.Text = "Activate now over the phone"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(40, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 24)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Screen 2 is the release code box"
        '
        'ActivateCalsarex
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(384, 182)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.cmdActivate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtActCode4)
        Me.Controls.Add(Me.txtActCode3)
        Me.Controls.Add(Me.txtActCode2)
        Me.Controls.Add(Me.txtActCode1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ActivateCalsarex"
        Me.Text = "ActivateCalsarex"
        Me.ResumeLayout(False)

    End Sub
End Class
