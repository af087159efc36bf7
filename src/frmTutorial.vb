''' <summary>
''' Offers a choice of tutorials and a link to the online tutorials address. The constructor gets
''' that address from the main form, shows it as the link text, and announces the choices by speech.
''' Each option hands its number (1, 2 or 3) to the main form's SetTutorial and then closes the
''' active form.
''' </summary>
Public Class frmTutorial
    Inherits System.Windows.Forms.Form

    Private tHelpTutorialsURL As String


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        tHelpTutorialsURL = frmMain.DefInstance.GetTutorialsURL()

        Me.lnkTutorials.Text = Me.tHelpTutorialsURL

        ' The async flag lets construction finish without waiting for the speech to end.
        frmMain.DefInstance.SpeakThis("Welcome to the Tutorials.  Select one of the following.", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)


    End Sub

    Private Sub cmdCloseTutorial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseTutorial.Click

        Form.ActiveForm.Close()


    End Sub



    Private Sub optBasics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBasics.Click

        frmMain.DefInstance.SetTutorial(1)
        Form.ActiveForm.Close()


    End Sub

    Private Sub optAddingCommands_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAddingCommands.Click
        frmMain.DefInstance.SetTutorial(2)
        Form.ActiveForm.Close()
    End Sub

    Private Sub optImportingCommands_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optImportingCommands.Click
        frmMain.DefInstance.SetTutorial(3)
        Form.ActiveForm.Close()

    End Sub

    Private Sub lnkTutorials_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorials.LinkClicked

        Form.ActiveForm.Close()

        ' The stored address is opened with the system's default handler after the form closes.
        System.Diagnostics.Process.Start(Me.tHelpTutorialsURL)


    End Sub

End Class
