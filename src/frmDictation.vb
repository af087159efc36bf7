''' <summary>
''' Lists the voice commands that RC_Recognition obeys in dictation mode. It is shown when "show
''' commands" is heard while dictating.
''' </summary>
Public Class frmDictation
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstCommands As System.Windows.Forms.ListBox

    Public Sub New()
        MyBase.New()
        lstCommands = New System.Windows.Forms.ListBox
        lstCommands.Dock = System.Windows.Forms.DockStyle.Fill
        lstCommands.Items.AddRange(New Object() {"stop dictation", "show commands", "standby", "resume", _
            "end of document", "end of line", "beginning of document", "beginning of line", "select all", _
            "next line", "new line", "next paragraph", "new paragraph", "tab key", "delete key", _
            "backspace key", "home key", "end key", "escape key", "space bar", "strike that phrase", _
            "edit undo", "delete that text", "delete last text", "delete that phrase", "delete last phrase", _
            "delete last word", "edit copy", "edit paste", "train word"})
        Me.Controls.Add(lstCommands)
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.Text = "Dictation Commands"
    End Sub

End Class
