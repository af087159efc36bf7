''' <summary>
''' A form that closes itself as soon as it loses activation.
''' </summary>
Public Class frmPressKey
    Inherits System.Windows.Forms.Form

    Public msgType As Integer

    Private Sub TerminateThis(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Me.Close()
    End Sub

End Class
