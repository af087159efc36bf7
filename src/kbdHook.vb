Imports System.Runtime.InteropServices

Module kbdHook

    Private Const HC_ACTION = 0
    Private Const LLKHF_EXTENDED = &H1
    Private Const LLKHF_INJECTED = &H10
    Private Const LLKHF_ALTDOWN = &H20
    Private Const LLKHF_UP = &H80

    Public Const VK_TAB = &H9
    Public Const VK_SHIFT = &H10
    Public Const VK_CONTROL = &H11
    Public Const VK_ALT = &H12
    Public Const VK_ENTER = &HD
    Public Const VK_ESCAPE = &H1B
    Public Const VK_DELETE = &H2E
    Public Const VK_PAUSE = &H13
    Public Const VK_END = &H23
    Public Const VK_HOME = &H24
    Public Const VK_SCRLOCK = &H91
    Public Const VK_ATTN = &HF6
    Public Const VK_VOLUME_MUTE = &HAD
    Public Const VK_MEDIA_PLAY_PAUSE = &HB3

    Public Const WM_KEYDOWN = &H100
    Public Const WM_KEYUP = &H101
    Public Const WM_CHAR = &H102

    Private Const WH_KEYBOARD_LL = 13
    ''' <summary>
    ''' Handle returned by SetWindowsHookEx, 0 when no hook is installed; both the forwarding call
    ''' in KeyboardCallback and UnhookKeyboard use it.
    ''' </summary>
    Public KeyboardHandle As Integer
    ''' <summary>
    ''' Each ValueFor* field holds a virtual-key code, and 0 disables that hotkey because IsHooked
    ''' tests it with &gt; 0. Each flagValueFor* holds the 0 to 7 modifier sum recorded with it.
    ''' Each NeedToCapture* flag, once set, is cleared by IsHooked after it records a key.
    ''' </summary>
    Public ValueForToggle As Integer
    Public flagValueForToggle As Integer
    Public NeedToCaptureValueForToggle As Boolean
    Public ValueForPTT As Integer
    Public flagValueForPTT As Integer
    Public NeedToCaptureValueForPTT As Boolean
    Public ValueForDictToggle As Integer
    Public flagValueForDictToggle As Integer
    Public NeedToCaptureValueForDictate As Boolean
    Public ValueForPTD As Integer
    Public flagValueForPTD As Integer
    Public NeedToCaptureValueForPTD As Boolean

    Public Delegate Function KeyboardHookDelegate(ByVal Code As Integer, ByVal wParam As Integer, ByRef lParam As KBDLLHOOKSTRUCT) As Integer
    ''' <summary>
    ''' Kept in a module field so the delegate stays reachable for as long as Windows holds the
    ''' function pointer; a delegate referenced only inside HookKeyboard could be garbage collected
    ''' while the hook is still live.
    ''' </summary>
    <MarshalAs(UnmanagedType.FunctionPtr)> Private callback As KeyboardHookDelegate


    Public Declare Function UnhookWindowsHookEx Lib "user32" (ByVal hHook As Integer) As Integer
    Public Declare Function SetWindowsHookEx Lib "user32" Alias "SetWindowsHookExA" (ByVal idHook As Integer, ByVal lpfn As KeyboardHookDelegate, ByVal hmod As Integer, ByVal dwThreadId As Integer) As Integer
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Integer
    Private Declare Function CallNextHookEx Lib "user32" (ByVal hHook As Integer, ByVal nCode As Integer, ByVal wParam As Integer, ByRef lParam As KBDLLHOOKSTRUCT) As Integer
    Private Declare Function timeGetTime Lib "winmm.dll" () As Integer


    ''' <summary>
    ''' Laid out as five 32-bit fields in the order Windows writes them, so the hook's lParam can be
    ''' read by reference as this structure.
    ''' </summary>
    Public Structure KBDLLHOOKSTRUCT
        Dim vkCode As Integer
        Dim scanCode As Integer
        Dim flags As Integer
        Dim time As Integer
        Dim dwExtraInfo As Integer
    End Structure


    ''' <summary>
    ''' Returns True only when a hotkey action wants the key swallowed; every other path returns
    ''' False, explicitly or by falling off the end, so the key goes on to other programs. The
    ''' checks run in order and an early Return skips every later block, so a matching toggle press
    ''' is never seen by the capture code below it.
    ''' </summary>
    Public Function IsHooked(ByRef Hookstruct As KBDLLHOOKSTRUCT, ByVal wParam As Integer) As Boolean

        If ValueForToggle > 0 Then

            If Hookstruct.vkCode = ValueForToggle And wParam = WM_KEYDOWN Then
                ' Shift adds 1, Ctrl adds 2 and Alt adds 4, so Ctrl+Shift gives 3. The modifiers
                ' must equal the recorded set exactly, so Ctrl+F9 does not fire a hotkey recorded
                ' as plain F9. The &H8000 bit means the key is down right now.
                Dim MyFlag As Integer = IIf((GetAsyncKeyState(VK_SHIFT) And &H8000) <> 0, 1, 0) + IIf((GetAsyncKeyState(VK_CONTROL) And &H8000) <> 0, 2, 0) + IIf((GetAsyncKeyState(VK_ALT) And &H8000) <> 0, 4, 0)
                If MyFlag = flagValueForToggle Then
                    frmMain.DefInstance.ToggleMode()
                    Return True
                End If
            End If
        End If


        ' Capture waits for the key-up so the modifiers are read while still held: holding Ctrl,
        ' then pressing and releasing F9, stores F9's code with flag 2. Enter returns early and
        ' leaves capture armed, so it cannot become the hotkey.
        If NeedToCaptureValueForToggle = True And wParam = WM_KEYUP Then

            'On key up we do capture
            If Hookstruct.vkCode = VK_ENTER Then Return False

            ValueForToggle = Hookstruct.vkCode

            ' Not forget the keyflag. Need to add value of modifier keys.
            flagValueForToggle = IIf((GetAsyncKeyState(VK_SHIFT) And &H8000) <> 0, 1, 0) + IIf((GetAsyncKeyState(VK_CONTROL) And &H8000) <> 0, 2, 0) + IIf((GetAsyncKeyState(VK_ALT) And &H8000) <> 0, 4, 0)
            NeedToCaptureValueForToggle = False
            frmMain.DefInstance.NotifyAcceptedKey(1)

        End If

        ' The press and the release are handled separately, which gives hold-to-talk behaviour;
        ' both paths return False.
        If ValueForPTT > 0 Then

            ' Similar process for VK_PTT
            If Hookstruct.vkCode = ValueForPTT And wParam = WM_KEYDOWN Then
                Dim MyFlag As Integer = IIf((GetAsyncKeyState(VK_SHIFT) And &H8000) <> 0, 1, 0) + IIf((GetAsyncKeyState(VK_CONTROL) And &H8000) <> 0, 2, 0) + IIf((GetAsyncKeyState(VK_ALT) And &H8000) <> 0, 4, 0)

                If MyFlag = flagValueForPTT Then
                    If frmMain.DefInstance.ListeningMode = 3 Then frmMain.DefInstance.GoToResumeMode()
                    Return False
                End If
            End If

            If Hookstruct.vkCode = ValueForPTT And wParam = WM_KEYUP Then
                Dim MyFlag As Integer = IIf((GetAsyncKeyState(VK_SHIFT) And &H8000) <> 0, 1, 0) + IIf((GetAsyncKeyState(VK_CONTROL) And &H8000) <> 0, 2, 0) + IIf((GetAsyncKeyState(VK_ALT) And &H8000) <> 0, 4, 0)

                If MyFlag = flagValueForPTT Then
                    ' Releasing the key turns the mic off only from mode 1 or 2. The release is passed
                    ' on like the press, so no program sees the key held down.
                    If frmMain.DefInstance.ListeningMode = 1 Or frmMain.DefInstance.ListeningMode = 2 Then frmMain.DefInstance.GoToMicOffMode()

                    Return False
                End If
            End If
        End If


        ' Unlike the toggle capture, this has no key-up or Enter test, so whichever event arrives
        ' next, usually the key-down, is recorded.
        If NeedToCaptureValueForPTT = True Then

            ValueForPTT = Hookstruct.vkCode

            ' Not forget the keyflag. Need to add value of modifier keys.
            flagValueForPTT = IIf((GetAsyncKeyState(VK_SHIFT) And &H8000) <> 0, 1, 0) + IIf((GetAsyncKeyState(VK_CONTROL) And &H8000) <> 0, 2, 0) + IIf((GetAsyncKeyState(VK_ALT) And &H8000) <> 0, 4, 0)
            NeedToCaptureValueForPTT = False
            frmMain.DefInstance.NotifyAcceptedKey(2)

        End If


        If ValueForDictToggle > 0 Then
            If Hookstruct.vkCode = ValueForDictToggle And wParam = WM_KEYDOWN Then
                Dim MyFlag As Integer = IIf((GetAsyncKeyState(VK_SHIFT) And &H8000) <> 0, 1, 0) + IIf((GetAsyncKeyState(VK_CONTROL) And &H8000) <> 0, 2, 0) + IIf((GetAsyncKeyState(VK_ALT) And &H8000) <> 0, 4, 0)
                If MyFlag = flagValueForDictToggle Then
                    frmMain.DefInstance.ToggleDictMode()
                    Return True
                End If
            End If
        End If

        If NeedToCaptureValueForDictate = True And wParam = WM_KEYUP Then

            'On key up we do capture
            If Hookstruct.vkCode = VK_ENTER Then Return False

            ValueForDictToggle = Hookstruct.vkCode

            ' Not forget the keyflag. Need to add value of modifier keys.
            flagValueForDictToggle = IIf((GetAsyncKeyState(VK_SHIFT) And &H8000) <> 0, 1, 0) + IIf((GetAsyncKeyState(VK_CONTROL) And &H8000) <> 0, 2, 0) + IIf((GetAsyncKeyState(VK_ALT) And &H8000) <> 0, 4, 0)
            NeedToCaptureValueForDictate = False
            frmMain.DefInstance.NotifyAcceptedKey(1)

        End If

        If ValueForPTD > 0 Then

            ' Similar process for VK_PTD
            If Hookstruct.vkCode = ValueForPTD And wParam = WM_KEYDOWN Then
                Dim MyFlag As Integer = IIf((GetAsyncKeyState(VK_SHIFT) And &H8000) <> 0, 1, 0) + IIf((GetAsyncKeyState(VK_CONTROL) And &H8000) <> 0, 2, 0) + IIf((GetAsyncKeyState(VK_ALT) And &H8000) <> 0, 4, 0)

                If MyFlag = flagValueForPTD Then
                    If frmMain.DefInstance.ApplicationState = True Then frmMain.DefInstance.ToggleDictMode()
                    Return False
                End If
            End If

            If Hookstruct.vkCode = ValueForPTD And wParam = WM_KEYUP Then
                Dim MyFlag As Integer = IIf((GetAsyncKeyState(VK_SHIFT) And &H8000) <> 0, 1, 0) + IIf((GetAsyncKeyState(VK_CONTROL) And &H8000) <> 0, 2, 0) + IIf((GetAsyncKeyState(VK_ALT) And &H8000) <> 0, 4, 0)

                If MyFlag = flagValueForPTD Then
                    If frmMain.DefInstance.ApplicationState = False Then frmMain.DefInstance.ToggleDictMode()
                    Return True
                End If
            End If
        End If


        ' Records on the next event of either kind, as the push-to-talk capture does.
        If NeedToCaptureValueForPTD = True Then

            ValueForPTD = Hookstruct.vkCode

            ' Not forget the keyflag. Need to add value of modifier keys.
            flagValueForPTD = IIf((GetAsyncKeyState(VK_SHIFT) And &H8000) <> 0, 1, 0) + IIf((GetAsyncKeyState(VK_CONTROL) And &H8000) <> 0, 2, 0) + IIf((GetAsyncKeyState(VK_ALT) And &H8000) <> 0, 4, 0)
            NeedToCaptureValueForPTD = False
            frmMain.DefInstance.NotifyAcceptedKey(2)

        End If

    End Function

    Private Sub HookedState(ByVal Text As String)
        MsgBox(Text)
    End Sub

    ''' <summary>
    ''' Windows calls this for every keyboard event on the desktop. Only HC_ACTION codes are
    ''' examined; returning 1 stops the event, and otherwise it continues down the hook chain.
    ''' </summary>
    Public Function KeyboardCallback(ByVal Code As Integer, ByVal wParam As Integer, ByRef lParam As KBDLLHOOKSTRUCT) As Integer
        If (Code = HC_ACTION) Then
            If (IsHooked(lParam, wParam)) Then
                Return 1
            End If
        End If
        Return CallNextHookEx(KeyboardHandle, Code, wParam, lParam)
    End Function

    ''' <summary>
    ''' Builds a synthetic key event stamped with timeGetTime and runs it through KeyboardCallback,
    ''' so hotkey actions and captures fire without a real keystroke. Unless IsHooked swallows it,
    ''' the event is then forwarded with CallNextHookEx like a real one.
    ''' </summary>
    Public Sub TestHook(ByVal Code As Integer, ByVal wParam As Integer, ByVal ScanCode As Integer, ByVal vKey As Integer)
        Dim HookInfo As KBDLLHOOKSTRUCT = New KBDLLHOOKSTRUCT
        HookInfo.scanCode = ScanCode
        HookInfo.vkCode = vKey
        HookInfo.dwExtraInfo = 0
        HookInfo.flags = 0
        HookInfo.time = timeGetTime

        KeyboardCallback(Code, wParam, HookInfo)

        HookInfo.flags = LLKHF_EXTENDED
    End Sub

    ''' <summary>
    ''' Thread id 0 makes the hook cover all threads rather than one, and the module handle comes
    ''' from the first module of the running assembly. KeyboardHandle is 0 if the call fails.
    ''' </summary>
    Public Sub HookKeyboard()
        callback = New KeyboardHookDelegate(AddressOf KeyboardCallback)
        KeyboardHandle = SetWindowsHookEx(WH_KEYBOARD_LL, _
                                     callback, _
                                      Marshal.GetHINSTANCE( _
                                         System.Reflection. _
                                         Assembly.GetExecutingAssembly.GetModules()(0) _
                                      ).ToInt32, _
                                      0)

        CheckHooked()

    End Sub

    Public Sub CheckHooked()
        If Not (Hooked()) Then
        End If
    End Sub

    Private Function Hooked() As Object
        Hooked = (KeyboardHandle <> 0)
    End Function

    ''' <summary>
    ''' Unhooks only when KeyboardHandle is nonzero, as tested through Hooked.
    ''' </summary>
    Public Sub UnhookKeyboard()
        If Hooked() Then
            UnhookWindowsHookEx(KeyboardHandle)
        End If
    End Sub


End Module
