' Declares the state behind the main window: its child controls, the speech recognizer and command
' handling, skin and mouse-motion settings, and a set of Win32 imports and message constants. The
' controls are WithEvents fields. The SAPI grammar and recognition result are held through
' SpeechLib interfaces. The user32 and kernel32 imports reach windows outside this process:
' finding them (GetWindow, EnumChildWindows, GetClassName), driving them with SendMessage or
' PostMessage, and synthesizing mouse and keyboard input with mouse_event, SendInput and
' SetCursorPos. Option Strict Off allows late binding and implicit narrowing conversions
' throughout the class.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
Inherits System.Windows.Forms.Form
	''' <summary>
	''' WithEvents lets methods attach to these controls' events with Handles clauses. Each field is
	''' Nothing until a control object is assigned to it.
	''' </summary>
	Friend WithEvents mnuOnlineHelp As System.Windows.Forms.MenuItem
	Friend WithEvents optScopeSpecific As System.Windows.Forms.RadioButton
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents mnuOnTop As System.Windows.Forms.MenuItem
	Friend WithEvents txtActiveApp As System.Windows.Forms.TextBox
	Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
	Friend WithEvents optScopeGlobal As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
	Friend WithEvents btnSpeech As System.Windows.Forms.Button
	Friend WithEvents grpSAPIControl As System.Windows.Forms.GroupBox
	Friend WithEvents Label22 As System.Windows.Forms.Label
	Friend WithEvents TabSpeechPage As System.Windows.Forms.TabPage
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents lblPhrase As System.Windows.Forms.Label
	Friend WithEvents linkSupport As System.Windows.Forms.LinkLabel
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
	Friend WithEvents TabSkinsPage As System.Windows.Forms.TabPage
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents btnUpgrade As System.Windows.Forms.Button
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents Label21 As System.Windows.Forms.Label
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents Label20 As System.Windows.Forms.Label
	Friend WithEvents pbIcon As System.Windows.Forms.PictureBox
	Friend WithEvents lstSkins As System.Windows.Forms.ListBox
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents lblTitle As System.Windows.Forms.Label
	Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents lblVersion As System.Windows.Forms.Label
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents GuageAudioLevel As System.Windows.Forms.ProgressBar
	Friend WithEvents lblDescription As System.Windows.Forms.Label
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents lblCopyright As System.Windows.Forms.Label
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
	Friend WithEvents TabAboutPage As System.Windows.Forms.TabPage
	Friend WithEvents mnuActivate As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents TabOptionsPage As System.Windows.Forms.TabPage
	Friend WithEvents lstApps As System.Windows.Forms.ComboBox
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents TabEditPage As System.Windows.Forms.TabPage
	Friend WithEvents chkOnTop As System.Windows.Forms.CheckBox
	Friend WithEvents chkFade As System.Windows.Forms.CheckBox
	Friend WithEvents chkMove As System.Windows.Forms.CheckBox
	Friend WithEvents cmdApplySkin As System.Windows.Forms.Button
	Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents optPushToTalk As System.Windows.Forms.RadioButton
	Friend WithEvents Label23 As System.Windows.Forms.Label
	Friend WithEvents numAttentionSpan As System.Windows.Forms.NumericUpDown
	Friend WithEvents txtAttentionResponse As System.Windows.Forms.TextBox
	Friend WithEvents txtAttentionCommand As System.Windows.Forms.TextBox
	Friend WithEvents cmdRetrieveGames As System.Windows.Forms.Button
	Friend WithEvents optCTypeL As System.Windows.Forms.RadioButton
	Friend WithEvents cmdNew As System.Windows.Forms.Button
	Friend WithEvents optCTypeM As System.Windows.Forms.RadioButton
	Friend WithEvents lnkTTS As System.Windows.Forms.LinkLabel
	Friend WithEvents odlgTextFile As System.Windows.Forms.OpenFileDialog
	Friend WithEvents chkStartupTips As System.Windows.Forms.CheckBox
	Friend WithEvents lnkHelpImport As System.Windows.Forms.LinkLabel
	Friend WithEvents lnkHelpSkins As System.Windows.Forms.LinkLabel
	Friend WithEvents cmdGetFileName As System.Windows.Forms.Button
	Friend WithEvents lnkHelpOptions As System.Windows.Forms.LinkLabel
	Friend WithEvents Frame6 As System.Windows.Forms.GroupBox
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents lnkHelpDialogs As System.Windows.Forms.LinkLabel
	Friend WithEvents lnkHelpCommands As System.Windows.Forms.LinkLabel
	Friend WithEvents cmdRetrieveList As System.Windows.Forms.Button
	Friend WithEvents lstImported As System.Windows.Forms.ListBox
	Friend WithEvents lstImportApps As System.Windows.Forms.ListBox
	Friend WithEvents chkPhoneticAlphabet As System.Windows.Forms.CheckBox
	Friend WithEvents cmdImportCommands As System.Windows.Forms.Button
	Friend WithEvents TabImportPage As System.Windows.Forms.TabPage
	Friend WithEvents chkMouseButtons As System.Windows.Forms.CheckBox
	Friend WithEvents lstDialogItems As System.Windows.Forms.ListBox
	Friend WithEvents txtActiveApp2 As System.Windows.Forms.TextBox
	Friend WithEvents chkMouseMovement As System.Windows.Forms.CheckBox
	Friend WithEvents btnDialogSpecific As System.Windows.Forms.RadioButton
	Friend WithEvents optMouseSlow As System.Windows.Forms.RadioButton
	Friend WithEvents btnDialogGlobal As System.Windows.Forms.RadioButton
	Friend WithEvents cmdDialogAdd As System.Windows.Forms.Button
	Friend WithEvents optMouseMedium As System.Windows.Forms.RadioButton
	Friend WithEvents optMouseFast As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents TabDialogPage As System.Windows.Forms.TabPage
	Friend WithEvents btnExit As System.Windows.Forms.PictureBox
	Friend WithEvents cmdFullWindow As System.Windows.Forms.Button
	Friend WithEvents btnMenu As System.Windows.Forms.PictureBox
	Friend WithEvents pictSkin As System.Windows.Forms.PictureBox
		''' <summary>
		''' Public, so code outside the form can reach the grammar. It is a COM interface reference
		''' through the SpeechLib interop types and stays Nothing until an object is assigned.
		''' </summary>
		Public Grammar As SpeechLib.ISpeechRecoGrammar
		Private OldTitle As String
		''' <summary>
		''' Declared without bounds, so the array is Nothing until a ReDim or assignment, and
		''' indexing it before then throws NullReferenceException.
		''' </summary>
		Private CommandNames() As String
		Private CommandScope() As String
		Private MouseMoveToDegree As Integer
		Private ScrollWindow As Integer
		Private AttentionMode As Integer
		Private DictationMode As Integer
		Private TipOfTheDay As frmStartupTips
		Public ListeningMode As Short
		Private IsInitialized As Boolean
		Private eSpeakingIsActive As Boolean
		Private ApplicationPath As String
		Private ApplicationName As String
		Private ApplicationVendor As String
		Private ApplicationSupportEmail As String
		Private ApplicationShortName As String
		Private ImportProgramsURL As String
		Private ImportGamesURL As String
		Private HelpImportURL As String
		Private HelpCommandsURL As String
		Private HelpDialogsURL As String
		Private HelpOptionsURL As String
		Private HelpSkinsURL As String
		Private HelpTTSURL As String
		Private HelpTutorialsURL As String
		Private SoftwareActivationURL As String
		Private KeyboardIsHooked As Boolean
		Private ForegroundWindowHandleP As IntPtr
		''' <summary>
		''' Keeps both an Integer and an IntPtr form of the earlier foreground window, matching the
		''' Integer hWnd that GetWindowRect takes and the IntPtr hWnd the other imports take.
		''' </summary>
		Private OldForegroundWindowHandle As Integer
		Private OldForegroundWindowHandleP As IntPtr
		Private OldChildrenCount As Integer
		Private NumChildrenEnumerated As Integer
		Private InAddingNewCommand As Boolean
		Private AlwaysOnTop As Boolean
		Private StartFadeTimer As Long
		Private InMouseClick As Integer
		Private StartClickTimer As Long
		Private FullWindow As Boolean
		Private StandardEditionEnabled As Boolean
		Private ProductIDCodes As String
		Private RegistryProductIDLocation As String
		Public thisProductID As String
		Private ReleaseCodesStandard As String
		Private ReleaseCodesProfessional As String
		''' <summary>
		''' Shared, so one value serves every frmMain instance, unlike ProfessionalReleaseCode,
		''' which each instance holds separately.
		''' </summary>
		Public Shared thisReleaseCode As String
		Private ProgramVersion As Short
		Public Shared StandardReleaseCode As String
		Public ProfessionalReleaseCode As String
		Private SetTextCursorAtPosition As Integer
		Public RuleInEditBox As String
		Private SkinName As String
		Private SkinDirectory As String
		Private SkinsDirectory As String
		Private SkinLoaded As Boolean
		Private SkinFormSize As System.Drawing.Point
		Private MyDocumentFolder As String
		Private BigRegion As IntPtr
		Private SmallRegion As IntPtr
		Private ApplicationSkin As Skins
		Public CommandFileName As String
		Public CBackupFileName As String
		Public SpeechControlPanelFileName As String
		Public CommandID As Integer
		Private ConfirmingThisCommand As CommandClass 'Object reference that the command to confirm is assigned to if ever a confirmation is used
        Private NeedToConfirmCommand As Boolean    'Boolean describing whether a command needs confirmation
		Private fRecoEnabled As Boolean
		Private fGrammarLoaded As Boolean
		Public ApplicationState As Boolean
        Private RecoResult As SpeechLib.ISpeechRecoResult

		Private PurgeRecognitionUntilTimer As Long

		Public Shared FileName As String
		Private mySettings As String
		Private myControlPanelRegistryLocation As String

		''' <summary>
		''' Because the two modes are Boolean values, only these two states exist, and Not applied
		''' to either one yields the other.
		''' </summary>
		Public Const DICTATION_MODE As Boolean = False
		Public Const COMMAND_AND_CONTROL_MODE As Boolean = True
		''' <summary>
		''' ShowWindow command values: 0 hides the window, and 1 to 3 show it normal, minimized or
		''' maximized.
		''' </summary>
		Private Const SW_HIDE As Integer = 0
		Private Const SW_SHOWNORMAL As Integer = 1
		Private Const SW_SHOWMINIMIZED As Integer = 2
		Private Const SW_SHOWMAXIMIZED As Integer = 3
        ''' <summary>
        ''' Fills the RECT passed ByRef with the window's outer bounds in screen coordinates and
        ''' returns nonzero on success.
        ''' </summary>
        Private Declare Function GetWindowRect Lib "user32.dll" (ByVal hWnd As Int32, ByRef lpRect As RECT) As Int32

        Public Shared Position() As Point
        Private MouseMovementDelay As Integer
        Private DefaultMouseMovementDelay As Integer
        Private MouseSpeedFactor As Integer
        Private StopMovingMouse As Boolean
		''' <summary>
		''' dwFlags combines MOUSEEVENTF_ bits, and a click needs a down event followed by the
		''' matching up event. Without MOUSEEVENTF_ABSOLUTE, dx and dy are relative movement.
		''' </summary>
		Private Declare Sub mouse_event Lib "user32" (ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal cButtons As Integer, ByVal dwExtraInfo As Integer)

		Private FromPt As POINTAPI
		Private ToPt As POINTAPI
		Private OriginPt As POINTAPI

		''' <summary>
		''' Moves the pointer to the given screen coordinates in pixels.
		''' </summary>
		Private Declare Sub SetCursorPos Lib "user32" (ByVal x As Short, ByVal Y As Short)

		''' <summary>
		''' Each down and up flag is a distinct bit, so LEFTDOWN Or LEFTUP gives &amp;H6, which
		''' presses and releases the left button in one call.
		''' </summary>
		Private Const MOUSEEVENTF_LEFTDOWN As Short = &H2s
		Private Const MOUSEEVENTF_LEFTUP As Short = &H4s
		Private Const MOUSEEVENTF_MIDDLEDOWN As Short = &H20s
		Private Const MOUSEEVENTF_MIDDLEUP As Short = &H40s
		Private Const MOUSEEVENTF_RIGHTDOWN As Short = &H8s
		Private Const MOUSEEVENTF_RIGHTUP As Short = &H10s
		''' <summary>
		''' Typed Integer rather than Short. As an Integer literal, &amp;H8000 is 32768. As a Short
		''' it would be -32768, which sign-extends to &amp;HFFFF8000 when widened and sets every
		''' higher flag bit too. With this flag, dx and dy are normalized to 0–65535 across the
		''' screen, so 32768,32768 is the center at any resolution.
		''' </summary>
		Private Const MOUSEEVENTF_ABSOLUTE As Integer = &H8000

		Private MouseDirection As Short

		Public mainForm As System.Windows.Forms.Form

		Private components As System.ComponentModel.IContainer
		Private Shared m_vb6FormDefInstance As frmMain
		Private Shared m_InitializingDefInstance As Boolean

		''' <summary>
		''' An event without KEYEVENTF_KEYUP is a key press. Combining both flags gives 3, the
		''' release of an extended key such as an arrow key.
		''' </summary>
		Private Const KEYEVENTF_EXTENDEDKEY As Short = &H1s
		Private Const KEYEVENTF_KEYUP As Short = &H2s

#Region "Copied Code for Mouse Control"

		''' <summary>
		''' Inserts the GENERALINPUT events into the input stream in array order and returns how
		''' many were inserted, 0 when blocked. cbSize must be the size of one element, not of the
		''' whole array.
		''' </summary>
		Private Declare Function SendInput Lib "user32.dll" (ByVal nInputs As Integer, ByVal pInputs() As GENERALINPUT, ByVal cbSize As Integer) As Integer

		''' <summary>
		''' RtlMoveMemory copies ByteLen bytes from source to destination and handles overlapping
		''' ranges.
		''' </summary>
		Private Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByVal pDst As IntPtr, ByRef pSrc As IntPtr, ByVal ByteLen As IntPtr)

#End Region

		''' <summary>
		''' GW_CHILD returns a window's first child, and repeated GW_HWNDNEXT calls walk its
		''' siblings until IntPtr.Zero comes back.
		''' </summary>
		Private Declare Function GetWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal wCmd As Integer) As IntPtr
		''' <summary>
		''' Returns the active window only when it is attached to the calling thread's message
		''' queue. For another process's window it returns IntPtr.Zero.
		''' </summary>
		Private Declare Function GetActiveWindow Lib "user32" () As IntPtr
		''' <summary>
		''' ANSI form with a String buffer, which must already hold enough characters, for example
		''' Space(256) with nMaxCount 256. The result is the count of characters copied, so
		''' Left(buffer, result) trims the padding. The Byte-array declaration further down coexists
		''' as an overload because the parameter types differ.
		''' </summary>
		Private Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hwnd As IntPtr, ByVal lpClassName As String, ByVal nMaxCount As Integer) As Integer
		''' <summary>
		''' Reports the WS_VISIBLE style of the window and its parents, so it can be True while
		''' other windows cover it.
		''' </summary>
		Private Declare Function IsWindowVisible Lib "user32" (ByVal hwnd As IntPtr) As Boolean
		''' <summary>
		''' 245 is &amp;HF5. Sent to a button handle, it makes the button act as if clicked, and the
		''' button's parent receives the click notification.
		''' </summary>
		Private Const BM_CLICK As Integer = 245
		' Send Message API declaration.
		Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
		''' <summary>
		''' PostMessage queues the message and returns at once. SendMessage waits for the target's
		''' window procedure to return, so sending to a hung window blocks the caller.
		''' </summary>
		Private Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
		''' <summary>
		''' Calls the delegate once for each child window and its descendants, stopping early when
		''' the callback returns False.
		''' </summary>
		Public Declare Function EnumChildWindows Lib "user32" (ByVal hWnd As IntPtr, ByVal wep As WndEnumProc, ByVal lParam As Integer) As Boolean
		Public Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hWnd As IntPtr, ByVal lpClassName() As Byte, ByVal nMaxCount As Integer) As Integer
		Private Const GW_CHILD As Integer = 5
		Private Const GW_HWNDFIRST As Integer = 0
		Private Const GW_HWNDNEXT As Integer = 2
		Private Const GW_HWNDLAST As Integer = 1
		''' <summary>
		''' Both are case-insensitive and return the zero-based index of the match, or -1 (LB_ERR).
		''' wParam is the index to start after, and -1 searches from the top.
		''' </summary>
		Private Const LB_FINDSTRING As Integer = &H18F 'Finds partial match
		Private Const LB_FINDSTRINGEXACT As Integer = &H1A2 'Finds exact match
		Private Const LB_ITEMFROMPOINT As Integer = &H1A9s
		Private Const LB_GETCOUNT As Integer = &H18B
		Private Const LB_GETTEXT As Integer = &H189
		Private Const LB_GETSELCOUNT As Integer = &H190
		Private Const LB_GETSELITEMS As Integer = &H191
		Private Const LB_ADDSTRING As Integer = &H180s
		Private Const LB_GETHORIZONTALEXTENT As Integer = &H193
		Private Const LB_SETHORIZONTALEXTENT As Integer = &H194
		''' <summary>
		''' wParam True selects and False deselects the item at index lParam, and lParam -1 applies
		''' to every item. It works only on multiple-selection list boxes.
		''' </summary>
		Private Const LB_SETSEL As Integer = &H185
		' Close active form
		Private Const WM_CLOSE As Integer = &H10
		Private Const WM_CHAR As Integer = &H102
		Private Const WM_COPY As Integer = &H301
		Private Const WM_CUT As Integer = &H300
		Private Const WM_PASTE As Integer = &H302
		Private Const WM_CONTEXTMENU As Integer = &H7B ' Exactly equivalent to a right-click
		''' <summary>
		''' wParam carries the virtual key in its low byte and modifier flags in its high byte: 1
		''' Shift, 2 Control, 4 Alt.
		''' </summary>
		Private Const WM_SETHOTKEY As Integer = &H32
		Private Const WM_SETTEXT As Integer = &HC
		Private Const WM_SHOWWINDOW As Integer = &H18
		Private Const WM_UNDO As Integer = &H304
		''' <summary>
		''' Sent with wParam HTCAPTION, it tells a window that a left press landed on its title bar,
		''' which starts a move drag even on a window without a visible caption.
		''' </summary>
		Private Const WM_NCLBUTTONDOWN As Integer = &HA1
		Private Const WM_LBUTTONDOWN As Integer = &H201
		Private Const WM_LBUTTONUP As Integer = &H202s
		Private Const WM_LBUTTONDBLCLK As Integer = &H203s
		Private Const WM_USER As Integer = &H400
		Private Const WM_QUIT As Integer = &H12
		Private Const WM_GETTEXT As Integer = &HD
		Private Const WM_GETTEXTLENGTH As Integer = &HE
		''' <summary>
		''' The low word of wParam carries an SB_ code, and the same codes serve both directions.
		''' </summary>
		Private Const WM_HSCROLL As Integer = &H114
		Private Const WM_VSCROLL As Integer = &H115
		Private Const WM_COMMAND As Integer = &H111
		Private Const WM_APPCOMMAND As Integer = &H319

		''' <summary>
		''' UP and LEFT, DOWN and RIGHT, and the other pairs share values because WM_VSCROLL or
		''' WM_HSCROLL decides the axis.
		''' </summary>
		Private Const SB_LINEUP As Integer = 0
		Private Const SB_LINELEFT As Integer = 0
		Private Const SB_LINEDOWN As Integer = 1
		Private Const SB_LINERIGHT As Integer = 1
		Private Const SB_PAGEUP As Integer = 2
		Private Const SB_PAGELEFT As Integer = 2
		Private Const SB_PAGEDOWN As Integer = 3
		Private Const SB_PAGERIGHT As Integer = 3
		Private Const SB_THUMBPOSITION As Integer = 4
		Private Const SB_THUMBTRACK As Integer = 5
		Private Const SB_TOP As Integer = 6
		Private Const SB_LEFT As Integer = 6
		Private Const SB_BOTTOM As Integer = 7
		Private Const SB_RIGHT As Integer = 7
		Private Const SB_ENDSCROLL As Integer = 8
		''' <summary>
		''' Letter virtual-key codes equal the uppercase ASCII codes, for example &amp;H48 is 72,
		''' the code of "H".
		''' </summary>
		Private Const VK_H As Integer = &H48
		Private Const VK_E As Integer = &H45
		Private Const VK_L As Integer = &H4C
		Private Const VK_O As Integer = &H4F
		''' <summary>
		''' Value for the type field of each SendInput element. It decides whether the union is read
		''' as mouse, keyboard or hardware data.
		''' </summary>
		Private Const INPUT_MOUSE As Integer = 0
		Private Const INPUT_KEYBOARD As Integer = 1
		Private Const INPUT_HARDWARE As Integer = 2
		''' <summary>
		''' Values in WM_SETHOTKEY layout: &amp;H141 is modifier 1 (Shift) over key &amp;H41 ("A"),
		''' &amp;H241 is Control+A, and &amp;H45A is 4 (Alt) over &amp;H5A ("Z").
		''' </summary>
		Private Const HK_SHIFTA As Integer = &H141
		Private Const HK_SHIFTB As Integer = &H142
		Private Const HK_CONTROLA As Integer = &H241
		Private Const HK_ALTZ As Integer = &H45A
		Private Const HTCAPTION As Integer = 2
		''' <summary>
		''' EM_UNDO reverses the last edit in an edit control, like WM_UNDO.
		''' </summary>
		Private Const EM_UNDO As Integer = &HC7
		Private Const EM_SCROLLCARET As Integer = &HB7
		' Another run of edit control messages, for sending messages to edit controls.
		Private Const EM_GETSEL As Integer = &HB0
		''' <summary>
		''' wParam is the start and lParam the end character index. A start of 0 with an end of -1
		''' selects all the text, and a start of -1 removes the selection.
		''' </summary>
		Private Const EM_SETSEL As Integer = &HB1
		''' <summary>
		''' Before sending, the first WORD of the buffer must hold its capacity. The reply is the
		''' count of characters copied, with no terminator added.
		''' </summary>
		Private Const EM_GETLINE As Integer = &HC4
		Private Const EM_GETLINECOUNT As Integer = &HBA
		Private Const EM_LINEFROMCHAR As Integer = &HC9
		''' <summary>
		''' wParam -1 asks for the first character index of the line that holds the caret.
		''' </summary>
		Private Const EM_LINEINDEX As Integer = &HBB
		Private Const EM_LINELENGTH As Integer = &HC1
		Private Const EM_LINESCROLL As Integer = &HB6
		Private Const EM_SETREADONLY As Integer = &HCF
		Private Const CB_FINDSTRING As Integer = &H14C
		''' <summary>
		''' wParam True opens the combo box's list and False closes it. CB_SETDROPPEDWIDTH sets the
		''' list's minimum width in pixels.
		''' </summary>
		Private Const CB_SHOWDROPDOWN As Integer = &H14F
		Private Const CB_SETDROPPEDWIDTH As Integer = &H160

    End Class
