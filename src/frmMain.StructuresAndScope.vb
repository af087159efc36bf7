' Declares Win32 record layouts, virtual-key codes and a window-enumeration callback type for the
' main form, two form event handlers, and the vScope class. vScope decides whether a speech scope
' falls in a user-supplied avoid list, and it builds a text report of commands heard in the wrong
' context. Typing in txtNoCommandsIn passes the avoid list to ThisScope through SetAvoidScope, and
' the next IsNotOk call re-evaluates against it. To build the report, call ResetScopeErrorReport,
' then RecognitionErrorOn once per misheard command, then ShowScopeErrorReport.
Imports System.io
Imports System.Text.RegularExpressions
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

	''' <summary>
	''' Mirrors the Win32 INPUT record: dwType says which union member applies, and only the
	''' keyboard member is declared inline.
	''' </summary>
	Private Structure GENERALINPUT
		Dim dwType As Integer
		Dim xi As KEYBDINPUT
		' MOUSEINPUT, the largest record of the Win32 union, is 8 bytes longer than KEYBDINPUT.
		Dim UnionPadding1, UnionPadding2 As Integer
	End Structure

	Private Structure MOUSEINPUT
		Public dx As Long
		Public dy As Long
		Public mouseData As Long
		Public dwFlags As Long
		Public time As Long
		Public dwExtraInfo As Long
	End Structure

	Private Structure KEYBDINPUT
		Public wVk As Short
		Public wScan As Short
		Public dwFlags As Integer
		Public time As Integer
		Public dwExtraInfo As IntPtr
	End Structure

	Private Structure HARDWAREINPUT
		Public uMsg As Long
		Public wParamL As Integer
		Public wParamH As Integer
	End Structure

	Private Structure RECT
		Dim left As Integer
		Dim top As Integer
		Dim right As Integer
		Dim bottom As Integer
	End Structure

	''' <summary>
	''' Windows virtual-key codes; the letter keys equal the uppercase ASCII codes 65 through 90.
	''' </summary>
	Enum enumKeys As Integer
		VK_LBUTTON = &H1
		VK_RBUTTON = &H2
		VK_MBUTTON = &H4

		VK_VOLUME_MUTE = &HAD
		VK_VOLUME_DOWN = &HAE
		VK_VOLUME_UP = &HAF

		VK_MEDIA_NEXT_TRACK = &HB0
		VK_MEDIA_Prev_TRACK = &HB1
		VK_MEDIA_STOP = &HB2
		VK_MEDIA_PLAY_PAUSE = &HB3

		VK_A = 65
		VK_B = 66
		VK_C = 67
		VK_D = 68
		VK_E = 69
		VK_F = 70
		VK_G = 71
		VK_H = 72
		VK_I = 73
		VK_J = 74
		VK_K = 75
		VK_L = 76
		VK_M = 77
		VK_N = 78
		VK_O = 79
		VK_P = 80
		VK_Q = 81
		VK_R = 82
		VK_S = 83
		VK_T = 84
		VK_U = 85
		VK_V = 86
		VK_W = 87
		VK_X = 88
		VK_Y = 89
		VK_Z = 90

	End Enum

	Private Structure POINTAPI
		Dim X As Integer
		Dim Y As Integer
	End Structure

	Delegate Function WndEnumProc(ByVal hWnd As IntPtr, ByVal lParam As Integer) As Boolean

	''' <summary>
	''' Normalizes the entry to a whole number from 0 to 99. The leading "0" turns an empty box into
	''' "0", and the regex strips signs and symbols. For example, "-12%" becomes "012", which is 12,
	''' and "150" becomes "0150", which is clamped to 99.
	''' </summary>
	Private Sub txtFadePercent_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFadePercent.LostFocus
		'11/21/2000
		txtFadePercent.Text = Trim(Regex.Replace("0" & txtFadePercent.Text, "[^0-9]", ""))
		If txtFadePercent.Text * 1 < 0 Then txtFadePercent.Text = "0"
		If txtFadePercent.Text * 1 > 99 Then txtFadePercent.Text = "99"
		txtFadePercent.Text = Math.Round(txtFadePercent.Text * 1, 0)
	End Sub
	''' <summary>
	''' Runs on every keystroke, so the avoid list is rebuilt from the whole box each time and the
	''' next scope check is forced.
	''' </summary>
	Private Sub txtNoCommandsIn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoCommandsIn.TextChanged
		'11/20/2000
		ThisScope.SetAvoidScope(txtNoCommandsIn.Text)
	End Sub

	Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs)


	End Sub
End Class

Public Class vScope
    ''' <summary>
    ''' OldScope and ScopeNeedsChecked let IsNotOk reuse ThisScopeIs while the scope is unchanged
    ''' and the avoid list has not been reset.
    ''' </summary>
    Dim OldScope As String = ""
    Dim ScopeNeedsChecked As Boolean = True
    Dim ThisScopeIs As Boolean = True
    Dim AvoidScopes() As String = {}
    Dim ScopeErrorReport As String = ""
    ''' <summary>
    ''' Appends one line per call, so entries accumulate until ResetScopeErrorReport clears the
    ''' report.
    ''' </summary>
    Public Sub RecognitionErrorOn(ByVal myBadCom As String, ByVal ContextHeard As String, ByVal OtherScope As String)
        'creates the report that we are going to show them
        Dim OtherScopes() As String
        '10/05/2003
        OtherScopes = Split(OtherScope, "\")
        ScopeErrorReport = ScopeErrorReport & "Heard [" & myBadCom & "] when in [" & ContextHeard & "].  "
        ScopeErrorReport = ScopeErrorReport & "May be you should have said this command when in [" & OtherScope & "]."
        ScopeErrorReport = ScopeErrorReport & vbCrLf
    End Sub
    ''' <summary>
    ''' Discards any earlier entries and writes the titled header that RecognitionErrorOn lines
    ''' follow.
    ''' </summary>
    Public Sub ResetScopeErrorReport(ByVal myTitle As String)
        ScopeErrorReport = ""
        ScopeErrorReport = ScopeErrorReport & "" & vbCrLf
        ScopeErrorReport = ScopeErrorReport & myTitle & vbCrLf
        ScopeErrorReport = ScopeErrorReport & "-------------------------------------------------------------------------" & vbCrLf
        ScopeErrorReport = ScopeErrorReport & "" & vbCrLf
        ScopeErrorReport = ScopeErrorReport & "These are the commands currently defined in your version of " & myTitle & "." & vbCrLf
        ScopeErrorReport = ScopeErrorReport & "However, the " & myTitle & " system heard you speak these commands out " & vbCrLf
        ScopeErrorReport = ScopeErrorReport & "of the context  (i.e., the computer program in which they were designed to perform their function).  " & vbCrLf
        ScopeErrorReport = ScopeErrorReport & "If you notice that one or more of these commands continues to appear, you may want to mark that " & vbCrLf
        ScopeErrorReport = ScopeErrorReport & "command as Inactive or perform voice training on that word by saying [Train Word]." & vbCrLf
        ScopeErrorReport = ScopeErrorReport & "" & vbCrLf
        ScopeErrorReport = ScopeErrorReport & "-------------------------------------------------------------------------" & vbCrLf
        ScopeErrorReport = ScopeErrorReport & "" & vbCrLf
        ScopeErrorReport = ScopeErrorReport & "" & vbCrLf
    End Sub
    ''' <summary>
    ''' Uses fixed file number 1 in Output mode, so an existing file is overwritten. Process.Start
    ''' then opens the file with the program the shell associates with its extension.
    ''' </summary>
    Public Sub ShowScopeErrorReport(ByVal TempFileName As String)
        '09/22/2010
        FileOpen(1, TempFileName, OpenMode.Output)
        PrintLine(1, ScopeErrorReport)
        FileClose(1) ' Close file.
        ' Display contents of a file.
        System.Diagnostics.Process.Start(TempFileName)
    End Sub
    ''' <summary>
    ''' Returns True when any avoid-list entry appears as a substring of tScope. For example, with
    ''' the list {"Word"}, the scope "Microsoft Word - Doc1" gives True.
    ''' </summary>
    Public Function IsNotOk(ByVal tScope As String) As Boolean
        Dim ScopeIndex As String
        '11/29/2001 this determines if the current speech scope is in the avoid list
        '           if we find it in the avoid list re will return ThisScope = True
        If OldScope <> tScope Then ScopeNeedsChecked = True
        If ScopeNeedsChecked Then
            ThisScopeIs = False
            If AvoidScopes.Length > 0 Then
                '11/12/2002
                For Each ScopeIndex In AvoidScopes
                    ' InStr returns a positive position for an empty search string, so the length
                    ' test keeps blank entries, left by doubled spaces, from matching every scope.
                    If InStr(tScope, Trim(ScopeIndex)) > 0 And Len(Trim(ScopeIndex)) > 0 Then
                        ThisScopeIs = True
                    End If
                Next

            End If
            ScopeNeedsChecked = False
        End If
        OldScope = tScope
        Return ThisScopeIs
    End Function
    Public Sub SetAvoidScope(ByVal tAvoid As String)
        ' Only spaces separate entries, because semicolons and commas are deleted rather than
        ' split on. "Word; Excel" yields {"Word","Excel"}, but "Word,Excel" yields the single
        ' entry "WordExcel".
        AvoidScopes = Split(Replace(Replace(tAvoid, ";", ""), ",", ""), " ")
        ScopeNeedsChecked = True
    End Sub
End Class
