<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTutorial
    Inherits System.Windows.Forms.Form

    Friend WithEvents optBasics As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optAddingCommands As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optImportingCommands As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdCloseTutorial As System.Windows.Forms.Button
    Friend WithEvents lnkTutorials As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTutorial))
        Me.optBasics = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.optAddingCommands = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.optImportingCommands = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdCloseTutorial = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.lnkTutorials = New System.Windows.Forms.LinkLabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'optBasics
        '
        Me.optBasics.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBasics.Location = New System.Drawing.Point(16, 32)
        Me.optBasics.Name = "optBasics"
        Me.optBasics.Size = New System.Drawing.Size(80, 16)
        Me.optBasics.TabIndex = 0
        Me.optBasics.Text = "The Basics"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(104, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "An introduction to the program and how it works."
        '
        'optAddingCommands
        '
        Me.optAddingCommands.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAddingCommands.Location = New System.Drawing.Point(16, 64)
        Me.optAddingCommands.Name = "optAddingCommands"
        Me.optAddingCommands.Size = New System.Drawing.Size(88, 24)
        Me.optAddingCommands.TabIndex = 2
        Me.optAddingCommands.Text = "Adding Commands"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(104, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Shows how to add/edit/delete commands"
        '
        'optImportingCommands
        '
        Me.optImportingCommands.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optImportingCommands.Location = New System.Drawing.Point(16, 96)
        Me.optImportingCommands.Name = "optImportingCommands"
        Me.optImportingCommands.Size = New System.Drawing.Size(88, 24)
        Me.optImportingCommands.TabIndex = 4
        Me.optImportingCommands.Text = "Importing Commands"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(104, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 24)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Import commands to save time"
        '
        'cmdCloseTutorial
        '
        Me.cmdCloseTutorial.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCloseTutorial.Location = New System.Drawing.Point(192, 168)
        Me.cmdCloseTutorial.Name = "cmdCloseTutorial"
        Me.cmdCloseTutorial.Size = New System.Drawing.Size(72, 24)
        Me.cmdCloseTutorial.TabIndex = 6
        Me.cmdCloseTutorial.Text = "Close"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(240, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Select one of the topics below."
        '
        'lnkTutorials
        '
        Me.lnkTutorials.Location = New System.Drawing.Point(16, 152)
        Me.lnkTutorials.Name = "lnkTutorials"
        Me.lnkTutorials.Size = New System.Drawing.Size(240, 16)
        Me.lnkTutorials.TabIndex = 8
        Me.lnkTutorials.TabStop = True
        Me.lnkTutorials.Text = "LinkLabel1"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(224, 24)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Additional Tutorials are available at: "
        '
        'frmTutorial
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(272, 198)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lnkTutorials)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdCloseTutorial)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.optImportingCommands)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.optAddingCommands)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.optBasics)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTutorial"
        Me.Text = "Tutorial"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
