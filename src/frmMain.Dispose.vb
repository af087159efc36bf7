' Releases the main form's resources on disposal and declares its menu, text boxes, group boxes,
' buttons, check boxes, label and radio buttons as event-bound fields. When disposing is true,
' Dispose removes the keyboard hook, saves settings, then disposes the component container before
' handing off to the base form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed cleanup runs only when disposing is true; a finalizer-driven call with false
        ' skips the hook removal and settings save.
        If disposing Then
            ' unhook the keyboard hook
            kbdHook.UnhookKeyboard()

            ' save our settings
            SaveSettings()

            ' components stays Nothing if no container was created, so this check avoids a null
            ' reference.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs whatever disposing is, so the underlying form resources are still
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach event handlers to these controls.
    ''' </summary>
    Public WithEvents MainMenu As System.Windows.Forms.MainMenu
    Public WithEvents txtSayThis As System.Windows.Forms.TextBox
    Public WithEvents EventTextField As System.Windows.Forms.TextBox
    Public WithEvents txtNoun As System.Windows.Forms.TextBox
    Public WithEvents txtVerb As System.Windows.Forms.TextBox
    Public WithEvents txtPhrase As System.Windows.Forms.TextBox
    Public WithEvents txtHeard As System.Windows.Forms.TextBox
    Public WithEvents Frame5 As System.Windows.Forms.GroupBox
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdUpdate As System.Windows.Forms.Button
    Public WithEvents chkRecordNavigation As System.Windows.Forms.CheckBox
    Public WithEvents chkMisc As System.Windows.Forms.CheckBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents optStatusI As System.Windows.Forms.RadioButton
    Public WithEvents optStatusA As System.Windows.Forms.RadioButton
    Public WithEvents optCTypeS As System.Windows.Forms.RadioButton
    Public WithEvents optCTypeK As System.Windows.Forms.RadioButton
    Public WithEvents optMicrophoneOff As System.Windows.Forms.RadioButton
    Public WithEvents optMicrophoneOn As System.Windows.Forms.RadioButton
    Public WithEvents optCTypeD As System.Windows.Forms.RadioButton
    Public WithEvents optStatusC As System.Windows.Forms.RadioButton
#End Region

End Class
