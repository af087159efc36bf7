' Edits a stored voice command, records keystrokes into the action box, resets the form for a new
' command, sets the mouse speed and saves user settings to the registry. An update checks the
' inputs, then finds the command whose scope and trimmed phrase match the path of the tree node
' selected on the left. It rewrites that command, files it again under its new key, and then saves
' the list to file, rebuilds the grammar and refreshes the tree. The keystroke handlers share
' RecordedModifiers, so a modifier's Down token, written once, is matched by one Up token when the
' modifier is released. Settings are stored as strings, with check boxes as "T" or "F".
Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports SpeechLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub cmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdate.Click
        Dim MatchedKey As String
        ' Starts at -1 so the check after the search can tell that no stored command matched.
        Dim thisID As Long = -1
        Dim thisComType As String
        ' Blocks only when the application list is shown, a specific scope is chosen and no
        ' application is selected. The list is turned yellow to point the user at it.
        If lstApps.SelectedIndex < 0 And lstApps.Visible And optScopeSpecific.Checked Then
            'this is why we inform the user to at least specify an application; when they want to 
            Voice.Speak("You selected a specific scope for the command but did not select the application", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Cannot add.  You selected a specific scope for the command but did not select the application.")
            Voice.Speak("Select an application from the list, or select a global scope for the command.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Select an application from the list, or select a global scope for the command.")
            lstApps.BackColor = Color.Yellow
            Exit Sub
        End If

        ' An action made only of spaces counts as empty. The box is highlighted and focused so the
        ' user can type the keys straight away.
        If Len(Trim(EventTextField.Text)) = 0 Then
            Voice.Speak("Cannot add.  You must specify an action.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Cannot add.  You must enter the keystrokes/command to be executed.")
            EventTextField.BackColor = Color.Yellow
            EventTextField.Focus()
            Exit Sub
        End If

        ' Nothing has been changed yet, so returning here leaves the command list untouched.
        If Not PhraseBoxValidated("update") Then
            Exit Sub
        End If

        Dim SelectedNode As System.Windows.Forms.TreeNode = TreeView1.SelectedNode
        ' Without a selected node there is nothing to update, so the Update button is disabled and
        ' the user is pointed to Add.
        If SelectedNode Is Nothing Then
            cmdUpdate.Enabled = False
            Voice.Speak("Need to select from list on left.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Need to select from list on left.  Did you want to press the Add button instead?")
            Exit Sub
        End If
        Dim CommandListEnumerator As IDictionaryEnumerator
        CommandListEnumerator = CommandList.GetEnumerator
        Dim PreviousScope, thisScopeQualifiedRule As String
        ' Builds each entry's path as scope, a backslash, then the phrase with "+" removed and
        ' trimmed, and compares it with the node's FullPath. For example, scope "Global" and
        ' phrase "open +mail" give "Global\open mail". The loop does not stop on a match, so the
        ' last matching entry wins.
        While CommandListEnumerator.MoveNext
            thisScopeQualifiedRule = CommandListEnumerator.Value.GetScope + "\" + Trim(Replace(CommandListEnumerator.Value.GetPhrase, "+", ""))
            If SelectedNode.FullPath = thisScopeQualifiedRule Then
                MatchedKey = CommandListEnumerator.Key
                thisID = CommandListEnumerator.Value.GetID
                thisComType = CommandListEnumerator.Value.GetcomType
                PreviousScope = CommandListEnumerator.Value.GetScope
            End If
        End While

        ' thisID is still -1 only when no entry's path equalled the node's path.
        If thisID < 0 Then
            Voice.Speak("Could not locate this command internally.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Could not locate this command internally.")
            Exit Sub
        End If

        Dim UpdatedCommand As CommandClass
        ' The command type is "K" or "D" from those options, "C" when the S option is checked, and
        ' otherwise the stored type. The status is "I", "C" or, by default, "A". Only the name of
        ' this object is used when the entry already exists.
        UpdatedCommand = New CommandClass(thisID, txtPhrase.Text, IIf(optCTypeK.Checked, "K", IIf(optCTypeD.Checked, "D", IIf(optCTypeS.Checked, "C", thisComType))), txtPhrase.Text, chkDirectX.Checked, txtNoun.Text, EventTextField.Text, IIf(chkMisc.CheckState = CheckState.Checked, True, False), 2, IIf(optStatusI.Checked, "I", IIf(optStatusC.Checked, "C", "A")), ValidatedScope,
                                                    txtSayThis.Text, False)


        ' The stored command is keyed as scope & "\" & rule name. The matched entry is edited in
        ' place through its setters, then filed again under the key its new scope and phrase give;
        ' otherwise the newly built command is added.
        If CommandList.Contains(MatchedKey) Then
            CommandList(MatchedKey).SetKeys(EventTextField.Text)
            CommandList(MatchedKey).SetSay(Trim(txtSayThis.Text))
            CommandList(MatchedKey).SetStatus(IIf(optStatusI.Checked, "I", IIf(optStatusC.Checked, "C", "A")))
            CommandList(MatchedKey).SetPhrase(Trim(txtPhrase.Text))
            CommandList(MatchedKey).SetDirectX(IIf(chkDirectX.CheckState = CheckState.Checked, True, False))
            CommandList(MatchedKey).SetScope(ValidatedScope)
            CommandList(MatchedKey).SetNoun(Trim(txtNoun.Text))
            ' A stored type of "S" is always kept. Otherwise the options map in order: K to "K", D
            ' to "D", M to "M", L to "L", E to "S", and any other choice to "C".
            CommandList(MatchedKey).SetcomType(IIf(CommandList(MatchedKey).GetcomType = "S", "S", IIf(optCTypeK.Checked, "K", IIf(optCTypeD.Checked, "D", IIf(optCTypeM.Checked, "M", IIf(optCTypeL.Checked, "L", IIf(optCTypeE.Checked, "S", "C")))))))
            CommandList(MatchedKey).SetMisc(IIf(chkMisc.CheckState = CheckState.Checked, True, False))
            CommandList(MatchedKey).SetName(UpdatedCommand.GetName)
            UpdatedCommand = CommandList(MatchedKey)
            ' The old key is removed before the new one is written, so a changed scope or phrase
            ' does not leave a stale entry. An unchanged scope and phrase simply re-file the
            ' command under the same key.
            CommandList.Remove(MatchedKey)
            ' CommandScope(thisID) is a "|"-separated list. With "Word|Global|" and previous scope
            ' "Word", prefixing gives "|Word|Global|", the replace gives "|Global|", and Mid from
            ' 2 gives "Global|". A scope is removed only when a "|" follows it.
            CommandScope(thisID) = Mid(Replace("|" & CommandScope(thisID), "|" & PreviousScope & "|", "|"), 2)
            CommandList(UpdatedCommand.GetScope & "\" & UpdatedCommand.GetRuleName) = UpdatedCommand
        Else
            CommandList.Add(MatchedKey, UpdatedCommand)
        End If


        ' The order matters: the list is saved first, then the grammar is rebuilt from it, and
        ' last the tree shows the updated entries.
        WriteCommandsToFile()
        LoadDefaultCnCGrammar()
        PopulatePhraseTree()

        Voice.Speak("Command has been updated.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
    End Sub

    Private Sub EventTextField_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles EventTextField.KeyPress
        'This stops the system from beeping when the user presses a key and the EventTextField is active (usually cause they're
        'trying to record a hotkey
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' A key with character code 0 is marked handled, so it is not passed on as typed text.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ' The modifiers that record navigation has written down and not yet up, e.g. "CtrlShift".
    Dim RecordedModifiers As String = ""

    Private Sub EventTextField_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles EventTextField.KeyDown
        ' While navigation is recorded, a key is written into the action box in the key-string
        ' syntax instead of being typed. A modifier is written down with the first key pressed
        ' under it, and up when it is released (KeyUp); other keys are typed as usual.
        If chkRecordNavigation.CheckState <> CheckState.Checked Then Exit Sub
        Dim KeyString As String
        Select Case eventArgs.KeyCode
            ' For these keys the Keys values equal the ASCII codes of the uppercase letters and
            ' digits. Keys.A is 65, so Chr gives "A" and LCase gives "a", and Keys.D5 is 53, which
            ' gives "5".
            Case Keys.A To Keys.Z, Keys.D0 To Keys.D9
                KeyString = LCase(Chr(eventArgs.KeyCode))
            ' Uses the enum name in braces, so Keys.F5 becomes "{F5}" and Keys.Delete becomes
            ' "{Delete}".
            Case Keys.Tab, Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.Delete, Keys.F1 To Keys.F12
                KeyString = "{" & eventArgs.KeyCode.ToString & "}"
            Case Keys.Enter : KeyString = "{Enter}"
            Case Keys.PageUp : KeyString = "{PgUp}"
            Case Keys.PageDown : KeyString = "{PgDn}"
            Case Keys.Escape : KeyString = "{Esc}"
            Case Keys.Back : KeyString = "{Backspace}"
            Case Keys.Space : KeyString = "{Spacebar}"
            ' Any other key, including a modifier pressed alone, is left to be typed as usual. A
            ' modifier's Down token waits until a listed key is pressed under it.
            Case Else
                Exit Sub
        End Select
        ' Each held modifier is written only if it is not already down. Ctrl is tested last, so it
        ' ends up outermost. Holding Ctrl+Shift and pressing A gives "{CtrlDown}{ShiftDown}a" with
        ' RecordedModifiers "ShiftCtrl", and a following B gives just "b".
        If eventArgs.Alt And InStr(RecordedModifiers, "Alt") = 0 Then KeyString = "{AltDown}" & KeyString : RecordedModifiers &= "Alt"
        If eventArgs.Shift And InStr(RecordedModifiers, "Shift") = 0 Then KeyString = "{ShiftDown}" & KeyString : RecordedModifiers &= "Shift"
        If eventArgs.Control And InStr(RecordedModifiers, "Ctrl") = 0 Then KeyString = "{CtrlDown}" & KeyString : RecordedModifiers &= "Ctrl"
        ' Replaces any selected text at the caret. SuppressKeyPress stops the key's own character
        ' from being typed as well.
        EventTextField.SelectedText = KeyString
        eventArgs.SuppressKeyPress = True
    End Sub

    Private Sub EventTextField_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles EventTextField.KeyUp
        Dim Modifier As String
        Select Case eventArgs.KeyCode
            Case Keys.ControlKey : Modifier = "Ctrl"
            Case Keys.ShiftKey : Modifier = "Shift"
            ' Keys.Menu is the key code of the Alt key.
            Case Keys.Menu : Modifier = "Alt"
            Case Else
                Exit Sub
        End Select
        ' Writes an Up token only for a modifier whose Down token was recorded. This handler does
        ' not check the record box, so a recorded Down is still closed if recording was switched
        ' off in between.
        If InStr(RecordedModifiers, Modifier) = 0 Then Exit Sub
        RecordedModifiers = Replace(RecordedModifiers, Modifier, "")
        EventTextField.SelectedText = "{" & Modifier & "Up}"
    End Sub

    Private Sub mnuActivate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActivate.Click
        ' Opens the activation form without blocking, passing it the product id.
        Dim newReleaseCode As Form = New frmReleaseCode(thisProductID)
        newReleaseCode.Show()
    End Sub
    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        ' Without the standard edition, no field is reset and nothing can be added.
        If StandardEditionEnabled = False Then
            MsgBox("You need to upgrade this software before you can add commands." + vbLf + vbCr + vbLf + vbCr + "Please click on the About tab for more information.")
            Exit Sub
        End If
        txtHeard.Text = ""
        txtSayThis.Text = ""
        optStatusA.Checked = True
        optStatusI.Checked = False
        optStatusC.Checked = False
        txtPhrase.Text = ""
        txtPhrase.Enabled = True
        txtNoun.Text = ""
        optScopeGlobal.Enabled = True
        optScopeSpecific.Enabled = True
        optScopeGlobal.Checked = True
        optScopeSpecific.Checked = False
        optScopeSpecific.Visible = True
        ' The application list and DirectX box are hidden for a new command, with the scope set to
        ' global. The active-application box is shown instead.
        chkDirectX.Visible = False
        lstApps.Visible = False
        txtActiveApp.Enabled = True
        txtActiveApp.Visible = True

        optCTypeL.Checked = False
        optCTypeM.Checked = False
        optCTypeD.Checked = False
        optCTypeK.Checked = False
        optCTypeS.Checked = False
        optCTypeE.Checked = False

        optCTypeD.Enabled = True
        optCTypeK.Enabled = True
        optCTypeS.Enabled = True

        cmdGetFileName.Enabled = False

        EventTextField.Text = ""
        ' Yellow marks the fields a new command still needs.
        EventTextField.BackColor = Color.Yellow
        txtPhrase.BackColor = Color.Yellow
        optCTypeK.BackColor = Color.Yellow
        optCTypeD.BackColor = Color.Yellow
        optCTypeS.BackColor = Color.Yellow

        txtPhrase.Focus()
        ' Only New stays enabled. Typing a phrase (txtPhrase_KeyUp) turns Add on.
        If StandardEditionEnabled Then
            cmdNew.Enabled = True
            cmdAdd.Enabled = False
            cmdUpdate.Enabled = False
            cmdDelete.Enabled = False
        End If
    End Sub


    Private Sub WhiteOutGrammarElements()
        ' Colors are compared through their text form, and the back color is set only when it is
        ' not already white. Both grammar boxes are enabled again afterwards.
        If txtPhrase.BackColor.ToString <> Color.White.ToString Then txtPhrase.BackColor = Color.White
        If txtNoun.BackColor.ToString <> Color.White.ToString Then txtNoun.BackColor = Color.White
        txtPhrase.Enabled = True
        txtNoun.Enabled = True

    End Sub
    Private Sub WhiteOutOtherElements()

        If EventTextField.BackColor.ToString <> Color.White.ToString Then EventTextField.BackColor = Color.White
        If txtHeard.BackColor.ToString <> Color.White.ToString Then txtHeard.BackColor = Color.White

    End Sub

    Private Sub EventTextField_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EventTextField.LostFocus
        ' Clears only the yellow "required" highlight, and leaves any other color in place.
        If EventTextField.BackColor.ToString = Color.Yellow.ToString Then EventTextField.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Lets other code read and set the release code without a form instance.
    ''' </summary>
    Public Shared Property ReleaseCode As String
        Get
            Return thisReleaseCode
        End Get
        Set(value As String)
            thisReleaseCode = value
        End Set
    End Property

    Public Shared Property StandardCode As String
        Get
            Return StandardReleaseCode
        End Get
        Set(value As String)
            StandardReleaseCode = value
        End Set
    End Property

    ''' <summary>
    ''' Enables the standard edition, stops the activation prompt, and shows and speaks a
    ''' confirmation.
    ''' </summary>
    Public Sub Unlock()
        EnableStandardEdition()
        ForceActivateMessage = False
        lblDescription.Text = "Software has been activated.  Thank you."
        lblDescription.BackColor = Color.Blue
        lblDescription.ForeColor = Color.White
        Voice.Speak("Thank you for activating me.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
    End Sub

    Private Sub optMouseFast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMouseFast.Click
        ' Speed factors are 2 for fast, 4 for medium and 8 for slow. ShowMouseSpeed then makes the
        ' option buttons match the factor.
        MouseSpeedFactor = 2
        ShowMouseSpeed()
    End Sub
    Private Sub optMouseMedium_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMouseMedium.Click
        MouseSpeedFactor = 4
        ShowMouseSpeed()
    End Sub
    Private Sub optMouseSlow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMouseSlow.Click
        MouseSpeedFactor = 8
        ShowMouseSpeed()
    End Sub
    Private Sub ShowMouseSpeed()
        optMouseFast.Checked = False
        optMouseMedium.Checked = False
        optMouseSlow.Checked = False
        ' Any factor other than 2, 4 or 8 leaves all three options unchecked.
        If MouseSpeedFactor = 2 Then optMouseFast.Checked = True
        If MouseSpeedFactor = 4 Then optMouseMedium.Checked = True
        If MouseSpeedFactor = 8 Then optMouseSlow.Checked = True
    End Sub
    Private Sub mnuOnlineHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOnlineHelp.Click
        ' Process.Start opens the link text with the system's default handler for it.
        Process.Start(linkSupport.Text)
    End Sub

    Private Sub SaveSettings()
        ' Str puts a leading space before positive numbers, so Str(2) is " 2", and Trim stores
        ' "2".
        SetCurrentUserRegistryKey(mySettings, "MouseSpeed", Trim(Str(MouseSpeedFactor)))
        SetCurrentUserRegistryKey(mySettings, "MouseButtons", IIf(chkMouseButtons.Checked = True, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "MouseMovement", IIf(chkMouseMovement.Checked = True, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "MouseJumpTo", IIf(chkMouseJumpTo.Checked, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "MouseClock", IIf(chkMouseClock.Checked = True, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "PhoneticAlphabet", IIf(chkPhoneticAlphabet.Checked = True, "T", "F"))
        ' Any ListeningMode other than 1 or 2 is stored as "3".
        SetCurrentUserRegistryKey(mySettings, "ListeningMode", IIf(ListeningMode = 1, "1", IIf(ListeningMode = 2, "2", "3")))
        SetCurrentUserRegistryKey(mySettings, "AlwaysOnTop", IIf(chkOnTop.Checked, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "FloatOnScreen", IIf(chkMove.Checked, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "FadeScreen", IIf(chkFade.Checked, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "FadePercent", txtFadePercent.Text)
        SetCurrentUserRegistryKey(mySettings, "AudioFeedback", IIf(chkAudioFeedback.Checked, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "AttentionMode", Convert.ToString(AttentionMode)) ' Store True or False in the "AttentionMode" folder under myKey

        ' Stores the keyboard hook's toggle and push-to-talk keys, each with its flag value, so
        ' they can be restored.
        SetCurrentUserRegistryKey(mySettings, "ValueForToggle", Convert.ToString(kbdHook.ValueForToggle))
        SetCurrentUserRegistryKey(mySettings, "flagValueForToggle", Convert.ToString(kbdHook.flagValueForToggle))
        SetCurrentUserRegistryKey(mySettings, "ValueForPTT", Convert.ToString(kbdHook.ValueForPTT))
        SetCurrentUserRegistryKey(mySettings, "flagValueForPTT", Convert.ToString(kbdHook.flagValueForPTT))

        SetCurrentUserRegistryKey(mySettings, "DictationMode", Convert.ToString(DictationMode)) ' Store True or False in the "DictationMode" folder under myKey


        ' Stores the dictation toggle and push-to-dictate keys with their flags, in the same way
        ' as the listening keys.
        SetCurrentUserRegistryKey(mySettings, "ValueForDictToggle", Convert.ToString(kbdHook.ValueForDictToggle))
        SetCurrentUserRegistryKey(mySettings, "flagValueForDictToggle", Convert.ToString(kbdHook.flagValueForDictToggle))
        SetCurrentUserRegistryKey(mySettings, "ValueForPTD", Convert.ToString(kbdHook.ValueForPTD))
        SetCurrentUserRegistryKey(mySettings, "flagValueForPTD", Convert.ToString(kbdHook.flagValueForPTD))

        SetCurrentUserRegistryKey(mySettings, "SkinName", SkinName)
        ' Stores the window's screen position so it can be restored.
        SetCurrentUserRegistryKey(mySettings, "AppPositionX", Convert.ToString(Me.Left))
        SetCurrentUserRegistryKey(mySettings, "AppPositionY", Convert.ToString(Me.Top))

        SetCurrentUserRegistryKey(mySettings, "StartupTips", IIf(chkStartupTips.Checked, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "StandbySay", IIf(chkStandbySay.Checked, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "StandbySayMessage", txtStandbySay.Text)
        SetCurrentUserRegistryKey(mySettings, "StartupSay", IIf(chkStartupSay.Checked, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "StartupMessage", txtStartupMessage.Text)
        SetCurrentUserRegistryKey(mySettings, "InvalidScope", IIf(chkInvalidScope.Checked, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "InvalidScopeMessage", txtInvalidScope.Text)

        SetCurrentUserRegistryKey(mySettings, "NoCommandsInScope", txtNoCommandsIn.Text)
        SetCurrentUserRegistryKey(mySettings, "AttentionCommand", txtAttentionCommand.Text)
        SetCurrentUserRegistryKey(mySettings, "AttentionResponse", txtAttentionResponse.Text)
        ' The attention span is stored as the text of the numeric box's decimal value.
        SetCurrentUserRegistryKey(mySettings, "AttentionSpan", Convert.ToString(numAttentionSpan.Value))

        SetCurrentUserRegistryKey(mySettings, "DictationCommand", txtDictationCommand.Text)
        SetCurrentUserRegistryKey(mySettings, "DictationResponse", txtDictationResponse.Text)
        SetCurrentUserRegistryKey(mySettings, "StopDictationCommand", txtStopDictationCommand.Text)
        SetCurrentUserRegistryKey(mySettings, "DoneDictatingSay", txtDoneDictatingSay.Text)
        SetCurrentUserRegistryKey(mySettings, "VoiceCommandsInDictMode", IIf(chkVcInDictMode.Checked, "T", "F"))

        SetCurrentUserRegistryKey(mySettings, "ReadDialogs", IIf(chkReadDialogs.Checked, "T", "F"))
        SetCurrentUserRegistryKey(mySettings, "ReadDialogSize", txtReadDialogSize.Text)
        SetCurrentUserRegistryKey(mySettings, "ReadDialogButtons", IIf(chkReadDialogButtons.Checked, "T", "F"))

        SetCurrentUserRegistryKey(mySettings, "SayThis", IIf(chkSayThis.Checked, "T", "F"))

    End Sub

    Private Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        ' The keyboard hook is removed and settings are saved first, because End stops the program
        ' at once.
        kbdHook.UnhookKeyboard()
        SaveSettings()
        End
    End Sub

    Private Sub txtPhrase_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPhrase.KeyUp
        If Len(txtPhrase.Text) > 0 Then
            ' In new-command mode (New enabled, Add disabled), the first key typed in the phrase
            ' turns Add on and turns Delete and Update off.
            If StandardEditionEnabled And cmdNew.Enabled And Not cmdAdd.Enabled Then cmdAdd.Enabled = True : cmdDelete.Enabled = False : cmdUpdate.Enabled = False
            ' A phrase and a noun cannot be used together: typing a phrase clears and locks the
            ' noun box, and emptying the phrase unlocks it.
            txtNoun.Text = ""
            txtNoun.Enabled = False
            txtNoun.BackColor = Color.LightGray

        Else
            txtPhrase.Enabled = True
            txtNoun.Enabled = True
            txtNoun.BackColor = Color.White
        End If
    End Sub

    Private Sub txtNoun_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtNoun.KeyUp
    End Sub

    Private Sub chkRecordNavigation_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRecordNavigation.CheckedChanged
        ' While navigation is recorded, Tab goes to the action box's KeyDown, where it is written
        ' as "{Tab}" instead of moving focus to the next control.
        If chkRecordNavigation.CheckState = CheckState.Checked Then
            EventTextField.AcceptsTab = True
        Else
            EventTextField.AcceptsTab = False
        End If
    End Sub

    Private Sub odlgTextFile_FileOk(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles odlgTextFile.FileOk

    End Sub

    Private Sub odlgTextFile_HelpRequest(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles odlgTextFile.HelpRequest
        ' Shown when the user presses Help in the open-file dialog, with the form's title as the
        ' caption.
        MessageBox.Show("Select the file you wish to open using your voice.", Me.Text)
    End Sub
End Class
