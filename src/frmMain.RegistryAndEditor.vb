' Reads and writes registry settings for the form, sets up speech recognition, and loads voice
' commands into the editor controls. The registry helpers come in two matching sets, one for the
' local machine hive and one for the current user hive. The Get helpers turn failures into an
' empty or Nothing result, while the Create and Set helpers show failures in a message box.
' CheckProductID and CheckSetting build on these helpers and create a key before they write a
' value into it. The speech routines create the grammar with dictation inactive, load command
' rules from the file that ReadTheXMLFile parses into the command tables, and change which
' recognizer events are raised. TreeView1_AfterSelect fills the editor from the matching
' CommandList entry, and PhraseBoxValidated checks the phrase box before an action.
Option Strict Off
Option Explicit On

Imports SpeechLib
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Makes sure thisProductID holds a product ID from the local machine registry. When the value
    ''' is empty, or ForceNewPID is True, it builds a new four-character ID from two different
    ''' two-character pairs of ProductIDCodes. It then writes that ID together with a ReleaseCode
    ''' value, and reads the ID back.
    ''' </summary>
    Private Sub CheckProductID(ByRef sKeyName As String, ByRef sValueName As String, ByVal ForceNewPID As Boolean)
        Dim rnd1 As Short
        Dim rnd2 As Short
        thisProductID = GetRegistryKey(sKeyName, sValueName)
        ' Setting ForceNewPID replaces an existing ID, but the key is only created when no ID was
        ' read. SetRegistryKey opens the key for writing and cannot create it, so it needs the key
        ' to exist.
        If Len(thisProductID) = 0 Or ForceNewPID = True Then
            If Len(thisProductID) = 0 Then
                CreateRegistryKey(sKeyName)
            End If
            Randomize()
            ' The result picks a 1-based pair index. For example, with a 20-character
            ' ProductIDCodes there are 10 pairs, and Rnd() * 20 / 2 + 0.5 truncates to a value
            ' from 0 to 10. The clamps on the next lines move 0 up to 1.
            rnd1 = Int(Rnd() * Len(ProductIDCodes) / 2 + 0.5)
            If rnd1 < 1 Then rnd1 = 1
            If rnd1 > Len(ProductIDCodes) / 2 Then rnd1 = Len(ProductIDCodes) / 2
            ' Draws again until the second pair differs from the first. The loop can only end if
            ' ProductIDCodes holds at least two pairs.
            Do
                Randomize()
                rnd2 = Int(Rnd() * Len(ProductIDCodes) / 2 + 0.5)
                If rnd2 < 1 Then rnd2 = 1
                If rnd2 > Len(ProductIDCodes) / 2 Then rnd2 = Len(ProductIDCodes) / 2
            Loop Until rnd2 <> rnd1
            Dim NewProductID As String
            ' Pair index k starts at character k * 2 - 1. For example, rnd1 = 3 and rnd2 = 7 take
            ' characters 5-6 and then characters 13-14.
            NewProductID = Mid(ProductIDCodes, rnd1 * 2 - 1, 2) & Mid(ProductIDCodes, rnd2 * 2 - 1, 2)
            SetRegistryKey(sKeyName, sValueName, NewProductID)
            SetRegistryKey(sKeyName, "ReleaseCode", "9999")
            ' Reading the value back makes thisProductID reflect what the registry actually holds
            ' after the write attempt, not just the value that was built.
            thisProductID = GetRegistryKey(sKeyName, sValueName)
        End If
    End Sub
    ''' <summary>
    ''' Returns the current user setting. When it reads empty, it creates the key, stores sValue as
    ''' the default and returns the value read back. A value that exists but is empty is also
    ''' replaced by sValue.
    ''' </summary>
    Private Function CheckSetting(ByRef sKeyName As String, ByRef sValueName As String, ByVal sValue As String) As String
        Dim strRetVal As String

        strRetVal = GetCurrentUserRegistryKey(sKeyName, sValueName)
        If Len(strRetVal) = 0 Then
            CreateCurrentUserRegistryKey(sKeyName)
            SetCurrentUserRegistryKey(sKeyName, sValueName, sValue)
            strRetVal = GetCurrentUserRegistryKey(sKeyName, sValueName)
        End If
        Return strRetVal
    End Function
    ''' <summary>
    ''' Reads a value under HKEY_LOCAL_MACHINE and returns it as text.
    ''' </summary>
    Private Function GetRegistryKey(ByVal txtSpace As String, ByVal txtKey As String) As String
        Dim x As Object
        Dim sup As RegistryKey
        Try
            sup = Registry.LocalMachine.OpenSubKey(txtSpace)
            ' A missing key makes sup Nothing, so this throws and the catch returns "". A missing
            ' value makes x Nothing, so ToString throws after the key is closed, and the result
            ' stays Nothing. Len(Nothing) is 0, so callers treat both cases as empty.
            x = sup.GetValue(txtKey)
            sup.Close()
            GetRegistryKey = x.ToString
        Catch ex As Exception
            If sup Is Nothing Then
                GetRegistryKey = ""
            End If
        End Try
    End Function
    ''' <summary>
    ''' CreateSubKey opens the key if it already exists, so calling this for a present key does no
    ''' harm. Errors are shown to the user and are not passed to the caller.
    ''' </summary>
    Private Sub CreateRegistryKey(ByVal txtSpace As String)
        Dim sup As RegistryKey
        Try
            sup = Registry.LocalMachine.CreateSubKey(txtSpace)
            sup.Close()
        Catch ex As Exception
            MsgBox("Error: """ & ex.Message & """", MsgBoxStyle.Critical, "Registry Client")
        End Try
    End Sub
    ''' <summary>
    ''' Unlike GetRegistryKey, any failure here, including a missing key or a missing value, returns
    ''' "".
    ''' </summary>
    Private Function GetCurrentUserRegistryKey(ByVal txtSpace As String, ByVal txtKey As String) As String
        Dim x As Object
        Dim sup As RegistryKey
        Try
            sup = Registry.CurrentUser.OpenSubKey(txtSpace)
            x = sup.GetValue(txtKey)
            sup.Close()
            GetCurrentUserRegistryKey = x.ToString
        Catch ex As Exception
            GetCurrentUserRegistryKey = ""
        End Try
    End Function
    Private Sub CreateCurrentUserRegistryKey(ByVal txtSpace As String)
        Dim sup As RegistryKey
        Try
            sup = Registry.CurrentUser.CreateSubKey(txtSpace)
            sup.Close()
        Catch ex As Exception
            MsgBox("Error: """ & ex.Message & """", MsgBoxStyle.Critical, "Registry Client")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the key writable. A missing key leaves sup as Nothing, so SetValue throws and the
    ''' error appears in the message box instead of reaching the caller.
    ''' </summary>
    Private Sub SetRegistryKey(ByVal txtSpace As String, ByVal txtKey As String, ByVal txtValue As String)
        Dim sup As RegistryKey
        Try
            sup = Registry.LocalMachine.OpenSubKey(txtSpace, True)
            sup.SetValue(txtKey, txtValue)
            sup.Close()
        Catch ex As Exception
            MsgBox("Error: """ & ex.Message & """", MsgBoxStyle.Critical, "Registry Client")
        End Try
    End Sub
    ''' <summary>
    ''' This is the current user version of SetRegistryKey, and it also needs the key to exist
    ''' first. CheckSetting calls CreateCurrentUserRegistryKey before it for that reason.
    ''' </summary>
    Private Sub SetCurrentUserRegistryKey(ByVal txtSpace As String, ByVal txtKey As String, ByVal txtValue As String)
        Dim sup As RegistryKey
        Try
            sup = Registry.CurrentUser.OpenSubKey(txtSpace, True)
            sup.SetValue(txtKey, txtValue)
            sup.Close()
        Catch ex As Exception
            MsgBox("Error: """ & ex.Message & """", MsgBoxStyle.Critical, "Registry Client")
        End Try
    End Sub
    ''' <summary>
    ''' Creates the recognizer's grammar with ID 1 and loads dictation into it, then turns dictation
    ''' off. Recognition starts with dictation inactive until something sets its state again.
    ''' </summary>
    Private Sub LoadGrammarObj()
        Grammar = RC.CreateGrammar(1)
        Grammar.DictationLoad("", SpeechLoadOption.SLOStatic)
        Grammar.DictationSetState(SpeechRuleState.SGDSInactive)
    End Sub
    Private Sub LoadDefaultCnCGrammar()
        ' The command file fills the command tables and replaces the grammar's rules. The rules
        ' stay inactive while dictation is on. fGrammarLoaded stays False when the file fails to load.
        fGrammarLoaded = False
        ReadTheXMLFile(CommandFileName)
        Try
            ' Dynamic loading allows the rules to be changed after they are loaded. A file that
            ' fails to load throws, so the next two lines are skipped.
            Grammar.CmdLoadFromFile(CommandFileName, SpeechLoadOption.SLODynamic)
            ' In SAPI, rule ID 0 sets the state of every top-level rule at once.
            If ApplicationState Then Grammar.CmdSetRuleIdState(0, SpeechRuleState.SGDSActive)
            fGrammarLoaded = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Event interests are bit flags. Or sets the given flag and And Not clears it, leaving the
    ''' other interests as they were. Setting a flag that is already set, or clearing one that is
    ''' already clear, changes nothing.
    ''' </summary>
    Private Sub SetEventInterest(ByRef EventInterest As SpeechRecoEvents, ByRef IsInterested As Boolean)
        If IsInterested Then
            RC.EventInterests = RC.EventInterests Or EventInterest
        Else
            RC.EventInterests = RC.EventInterests And Not EventInterest
        End If
    End Sub
    ''' <summary>
    ''' SAPI raises this only while the AudioLevel interest is set, for example through
    ''' SetEventInterest. The gauge shows the level exactly as reported.
    ''' </summary>
    Private Sub RC_AudioLevel(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal AudioLevel As Integer) Handles RC.AudioLevel
        GuageAudioLevel.Value = AudioLevel
    End Sub
    ''' <summary>
    ''' Sounds a beep when the recognizer raises a false recognition.
    ''' </summary>
    Private Sub RC_FalseRecognition(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal Result As ISpeechRecoResult) Handles RC.FalseRecognition
        Beep()
    End Sub
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim TrueFullPathToCompare As String
        Dim EnumerateHash As IDictionaryEnumerator
        Dim SelectedNode As TreeNode
        'See if a command was selected to its details
        SelectedNode = sender.SelectedNode
        ' Walks every command entry without stopping at the first match. If several entries map to
        ' the same node path, the last one visited sets the controls.
        EnumerateHash = CommandList.GetEnumerator
        While EnumerateHash.MoveNext
            ' Builds the tree path for comparison. For example, scope "Global" and phrase "start+
            ' menu" become "Global\start menu". TreeNode.FullPath joins node texts with "\" by
            ' default, so the two forms match.
            TrueFullPathToCompare = EnumerateHash.Value.GetScope + "\" + Trim(Replace(EnumerateHash.Value.GetPhrase, "+", ""))
            'remember command list COMPLETE phrases are scope\phrase
            If SelectedNode.FullPath = TrueFullPathToCompare Then
                'check the proper command type box.
                EventTextField.Text = EnumerateHash.Value.GetKeys
                ' The phrase shown keeps any "+" characters, even though they are removed for the
                ' path comparison.
                txtPhrase.Text = EnumerateHash.Value.GetPhrase
                txtPhrase.Enabled = False
                chkDirectX.Checked = EnumerateHash.Value.GetDirectX
                txtNoun.Text = EnumerateHash.Value.GetNoun
                txtSayThis.Text = Trim(EnumerateHash.Value.GetSay)
                txtActiveApp.Text = Trim(EnumerateHash.Value.GetScope)
                'Whiteout most elements since you must strictly select from the phrase buildier menu.
                txtActiveApp.Enabled = False
                optScopeGlobal.Enabled = False
                optScopeSpecific.Enabled = False
                If EnumerateHash.Value.GetScope = "Global" Then
                    optScopeSpecific.Visible = False
                    txtActiveApp.Visible = False
                Else
                    optScopeSpecific.Visible = True
                    txtActiveApp.Visible = True
                End If
                If EnumerateHash.Value.GetScope <> "Global" Then
                    txtActiveApp.Text = Trim(EnumerateHash.Value.GetScope)
                    optScopeGlobal.Checked = False
                    optScopeSpecific.Checked = True
                    lstApps.Visible = False
                Else
                    optScopeGlobal.Checked = True
                    optScopeSpecific.Checked = False
                End If
                chkMisc.CheckState = CheckState.Unchecked
                If EnumerateHash.Value.GetMisc Then
                    chkMisc.CheckState = CheckState.Checked
                End If
                Frame3.Visible = True
                ' Each Select Case below reacts to only one type letter, so at most one of them
                ' changes the type options. A letter not listed leaves those controls as they
                ' were. Type "S" checks the E option and disables D, K and S.
                Select Case EnumerateHash.Value.GetcomType
                    Case "S"
                        optCTypeL.Checked = False
                        optCTypeM.Checked = False
                        optCTypeD.Checked = False
                        optCTypeK.Checked = False
                        optCTypeS.Checked = False
                        optCTypeE.Checked = True
                        optCTypeD.Enabled = False
                        optCTypeK.Enabled = False
                        optCTypeS.Enabled = False
                        chkDirectX.Visible = False
                End Select
                Select Case EnumerateHash.Value.GetcomType
                    Case "D"
                        ' For type "D", and for type "C" below, each "{Enter}" in the stored keys
                        ' is shown as a real line break. This overwrites the text set at the start
                        ' of the match.
                        EventTextField.Text = Replace(EnumerateHash.Value.GetKeys, "{Enter}", vbCrLf)
                        optCTypeL.Checked = False
                        optCTypeM.Checked = False
                        optCTypeD.Checked = True
                        optCTypeK.Checked = False
                        optCTypeS.Checked = False
                        optCTypeE.Checked = False
                        optCTypeD.Enabled = True
                        optCTypeK.Enabled = True
                        optCTypeS.Enabled = True
                        chkDirectX.Visible = False
                End Select
                Select Case EnumerateHash.Value.GetcomType
                    Case "L"
                        optCTypeL.Checked = True
                        optCTypeM.Checked = False
                        optCTypeD.Checked = False
                        optCTypeK.Checked = False
                        optCTypeS.Checked = False
                        optCTypeE.Checked = False
                        optCTypeD.Enabled = False
                        optCTypeK.Enabled = False
                        optCTypeS.Enabled = False
                        chkDirectX.Visible = False
                End Select
                Select Case EnumerateHash.Value.GetcomType
                    Case "M"
                        optCTypeL.Checked = False
                        optCTypeM.Checked = True
                        optCTypeD.Checked = False
                        optCTypeK.Checked = False
                        optCTypeS.Checked = False
                        optCTypeE.Checked = False
                        optCTypeD.Enabled = False
                        optCTypeK.Enabled = False
                        optCTypeS.Enabled = False
                        chkDirectX.Visible = False
                End Select
                Select Case EnumerateHash.Value.GetcomType
                    Case "K"
                        optCTypeL.Checked = False
                        optCTypeM.Checked = False
                        optCTypeD.Checked = False
                        optCTypeK.Checked = True
                        optCTypeS.Checked = False
                        optCTypeE.Checked = False
                        optCTypeD.Enabled = True
                        optCTypeK.Enabled = True
                        optCTypeS.Enabled = True
                        chkDirectX.Visible = False
                End Select
                Select Case EnumerateHash.Value.GetcomType
                    ' Type "P" is shown with the K option checked, with only K left enabled.
                    Case "P"
                        optCTypeL.Checked = False
                        optCTypeM.Checked = False
                        optCTypeD.Checked = False
                        optCTypeK.Checked = True
                        optCTypeS.Checked = False
                        optCTypeE.Checked = False
                        optCTypeD.Enabled = False
                        optCTypeK.Enabled = True
                        optCTypeS.Enabled = False
                        chkDirectX.Visible = False
                End Select
                Select Case EnumerateHash.Value.GetcomType
                    ' Type "C" checks the S option but leaves the enabled state of the D, K and S
                    ' options as it was.
                    Case "C"
                        EventTextField.Text = Replace(EnumerateHash.Value.GetKeys, "{Enter}", vbCrLf)
                        optCTypeL.Checked = False
                        optCTypeM.Checked = False
                        optCTypeD.Checked = False
                        optCTypeK.Checked = False
                        optCTypeS.Checked = True
                        optCTypeE.Checked = False
                        chkDirectX.Visible = False
                End Select
                Select Case EnumerateHash.Value.GetStatus
                    Case "A"
                        optStatusA.Checked = True
                        optStatusI.Checked = False
                        optStatusC.Checked = False
                End Select
                Select Case EnumerateHash.Value.GetStatus
                    Case "I"
                        optStatusA.Checked = False
                        optStatusI.Checked = True
                        optStatusC.Checked = False
                End Select
                Select Case EnumerateHash.Value.GetStatus
                    Case "C"
                        optStatusA.Checked = False
                        optStatusI.Checked = False
                        optStatusC.Checked = True
                End Select
                WhiteOutGrammarElements()
                WhiteOutOtherElements()
            End If
        End While
        ' These button states are set after the loop, even when no command matched the node. With
        ' the standard edition, Update, Delete and New are enabled and Add is disabled. Otherwise
        ' Update is enabled only if Add is already enabled.
        If StandardEditionEnabled Then
            cmdUpdate.Enabled = True
            cmdDelete.Enabled = True
            cmdNew.Enabled = True
            cmdAdd.Enabled = False
        End If
        If cmdAdd.Enabled = True Then
            cmdUpdate.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Returns False at the first failed check, after speaking and showing the reason. ActionName
    ''' is inserted into each message, so "Add" gives "Cannot Add." It returns True only when every
    ''' check passes.
    ''' </summary>
    Private Function PhraseBoxValidated(ByVal ActionName As String) As Object
        Dim userPhrase As String
        Dim TextBeforeWildcard As String
        Dim TextAfterWildcard As String
        userPhrase = Me.txtPhrase.Text
        PhraseBoxValidated = False
        ' Whitespace alone counts as an empty phrase. Each failure speaks its message
        ' asynchronously, so the voice plays while the modal box is open.
        If Len(Trim(userPhrase)) = 0 Then
            Voice.Speak("Cannot " & ActionName & ".  You must enter a phrase.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Cannot " & ActionName & ".  You must enter a phrase.", MsgBoxStyle.OkOnly, Nothing)
            txtPhrase.BackColor = System.Drawing.Color.Yellow
            txtPhrase.Focus()
            Exit Function
        End If
        ' Only these four characters are rejected here. Any other character passes this check.
        If InStr(userPhrase, "*") > 0 _
            Or InStr(userPhrase, "'") > 0 _
            Or InStr(userPhrase, "&") > 0 _
            Or InStr(userPhrase, """") > 0 Then
            Voice.Speak("Cannot " & ActionName & ".  No special characters permitted.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Cannot " & ActionName & ".  Command Name [" & userPhrase & "]" & vbCr & vbLf & "may contain only characters A-Z and 0-9." & vbCr & vbLf & "No special characters are permitted.", MsgBoxStyle.OkOnly, Nothing)
            txtPhrase.BackColor = System.Drawing.Color.Yellow
            txtPhrase.Focus()
            Exit Function
        End If
        'verify question mark during add only
        If InStr(userPhrase, "?") > 0 Then
            ' Splits the phrase at the first "?". For example, in "open ? file" the text before is
            ' "open " and the text after is " file". In "open?" the text after is blank and the
            ' check fails, and in "?close" the text before is empty and it fails too.
            TextBeforeWildcard = Mid(userPhrase, 1, InStr(userPhrase, "?") - 1)
            ' The three padding spaces keep Mid in range. Any later "?" characters are removed, so
            ' "a?b?c" passes with "a" before and "bc" after.
            TextAfterWildcard = Mid(userPhrase + "   ", InStr(userPhrase, "?") + 1, Len(userPhrase))
            TextAfterWildcard = Replace(TextAfterWildcard, "?", "")
            If Len(Trim(TextBeforeWildcard)) = 0 Or Len(Trim(TextAfterWildcard)) = 0 Then
                Voice.Speak("Cannot " & ActionName & ".  Improper use of question mark.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
                MsgBox("Cannot " & ActionName & ".  Improper use of question mark.", MsgBoxStyle.OkOnly)
                MsgBox("The question mark needs to be used as a 'wildcard' separating different parts of the phrase.", MsgBoxStyle.OkOnly)
                txtPhrase.BackColor = System.Drawing.Color.Yellow
                txtPhrase.Focus()
                Exit Function
            End If
        End If
        PhraseBoxValidated = True
    End Function
End Class
