Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private WithEvents Voice As SpeechLib.SpVoice
    Public WithEvents RC As SpeechLib.SpSharedRecoContext

    'The main entry point for the application.
    <STAThread()>
    Public Shared Sub Main()
        ' Blocks running the message loop until this form closes.
        Application.Run(New frmMain)
    End Sub
End Class
