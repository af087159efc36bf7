' Collects an activation code in two text boxes and compares their joined text with
' frmMain.StandardCode, ignoring case. Only on a match does it enable the continue button, which
' unlocks the main form and repopulates its globals before closing.
Option Strict Off
Option Explicit On

Public Class frmReleaseCode
    Inherits System.Windows.Forms.Form


    Public Sub New(ByVal tID As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Each new instance clears the shared release code.
        frmMain.ReleaseCode = ""
        lblPID.Text = tID
        If InStr(frmMain.DefInstance.ainfo.Title, "Calsarex for Windows") > 0 Then
            Label2.Text = "Calsarex for Windows"
        End If

    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        Me.Close()
    End Sub

    Private Sub txtSegment1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSegment1.KeyUp

        ' Trimming keeps surrounding spaces from counting toward the four characters. Once it
        ' reaches four, focus jumps to the second segment.
        If Len(Trim(txtSegment1.Text)) = 4 Then
            txtSegment1.Text = UCase(txtSegment1.Text)
            txtSegment2.Focus()
        End If

    End Sub

    Private Sub txtSegment2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSegment2.KeyUp

        If Len(Trim(txtSegment2.Text)) = 4 Then
            txtSegment2.Text = UCase(txtSegment2.Text)
        End If

        ' Untrimmed lengths are used here, so for an eight-character code, 4+4 triggers the check.
        ' The warning repeats on every key release while the length matches but the text differs.
        If Len(txtSegment1.Text + txtSegment2.Text) = Len(frmMain.StandardCode) Then
            If UCase(txtSegment1.Text + txtSegment2.Text) = UCase(frmMain.StandardCode) Then
                cmdContinue.Enabled = True
                cmdContinue.Focus()
            Else
                MsgBox("You have not entered a correct activation code.")
            End If
        End If
    End Sub

    Private Sub cmdContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContinue.Click

        ' This is reachable only after a match has enabled the button.
        frmMain.DefInstance.Unlock()
        frmMain.DefInstance.PopulateGlobals()
        Me.Close()

    End Sub

    Private Sub Label8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label8.Click

    End Sub


End Class
