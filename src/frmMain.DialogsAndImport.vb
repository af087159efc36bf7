Imports Microsoft.Win32
Imports System
Imports System.Diagnostics
Imports System.Security.Principal
Imports System.Runtime.InteropServices

Imports KeyActionSendKeyNamespace

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form



#Region "Enumerating Dialogs"

    ''' <summary>
    ''' Walks the child controls of the current foreground window to four levels deep, applying the
    ''' same test at each level. When ToExecute is False it collects the cleaned texts of matching
    ''' controls into lstDialogItems, optionally speaking them. When ToExecute is True it passes the
    ''' first control whose text equals DialogItem to DoThisButton and stops at once, leaving the
    ''' list untouched.
    ''' </summary>
    Private Sub DoWindowHandles(ByVal NumChildrenEnumerated As Integer, ByVal ShowAll As Boolean, ByVal ToExecute As Boolean, ByVal DialogItem As String)
        ' Any run-time error, including a non-numeric txtReadDialogSize, jumps to the empty
        ' handler at the end, so the walk stops silently and lstDialogItems keeps its previous
        ' contents.
        On Error GoTo DoWindowHandleERROR
        Dim i, j, k, l As Integer
        Dim ButtonCount As Integer = 0
        ' Slots are used from index 1 upwards, so ButtonTexts(ButtonCount) is the newest entry and
        ' index 0 stays unused.
        Dim ButtonTexts(10) As String
        For i = 1 To 10
            ButtonTexts(i) = ""
        Next
        ButtonCount = 0
        If ToExecute Then
            'OK ready for running

        End If
        ' Each loop here and below visits indexes 1 to Count-1 of a child list. The foreground
        ' window and each child list are fetched again on every pass rather than held in a
        ' variable.
        For i = 1 To NumChildrenEnumerated - 1
            Dim handle2 As IntPtr
            handle2 = getAllChildWindows(Win32API.GetForegroundWindow)(i)

            ' GetClassName writes into a preallocated buffer, so the string is padded to 256
            ' characters first and its length is passed as the buffer size.
            clsName = Space(256)
            GetClassName(handle2, clsName, Len(clsName))

            wText = Space(256)
            wText = Win32API.GetTitlebarText(handle2)
            ' Removing "&" drops the Windows access-key marker, so "&Save" becomes "Save". This
            ' lets the text be spoken naturally and compared with a spoken DialogItem.
            wText = Trim(Replace(CleanUpPhrase(wText), "&", ""))

            If chkReadDialogs.Checked And Not ToExecute Then
                ' Static text is read aloud only when it is longer than the number typed in
                ' txtReadDialogSize. For example, with "20", a 35-character label is spoken and a
                ' 12-character one is not. The "* 1" forces that text to a number.
                If (InStr(LCase(clsName), "static") >= 1 Or InStr(LCase(clsName), "stat") >= 1) AndAlso Len(wText) > txtReadDialogSize.Text * 1 Then
                    ' Speaking a blank with the purge flag cancels queued speech, so the label
                    ' starts without waiting behind earlier output.
                    Voice.Speak(" ", SpeechLib.SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
                    Voice.Speak(wText, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                End If
            End If


            ' And binds tighter than Or, so the class test reads as (button class and visible) or
            ' ShowAll. IIf evaluates both branches, then picks one. In execute mode the text must
            ' equal DialogItem and be non-empty. In list mode its first character must sort at or
            ' above "A", so "Save" passes while "1 Copy" and an empty text fail.
            If (InStr(LCase(clsName), "button") >= 1 And IsWindowVisible(handle2) Or ShowAll = True) And IIf(ToExecute, wText = DialogItem And wText.Length > 0, Mid(wText, 1, 1) >= "A") Then

                If ToExecute = False Then
                    ButtonCount = ButtonCount + 1
                    ButtonTexts(ButtonCount) = wText

                    ' Resizing to five past the current count means the next increment always has
                    ' a slot. After the first match the bound becomes 6, after the second 7, and
                    ' so on, with earlier entries preserved.
                    ReDim Preserve ButtonTexts(ButtonCount + 5)
                    If chkReadDialogButtons.Checked Then
                        Voice.Speak(wText, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                    End If

                End If

                If ToExecute = True Then
                    ' Only the first match in walk order is acted on. Returning here skips the
                    ' list refresh below.
                    DoThisButton(handle2)
                    Exit Sub
                End If
            End If

            ' This is the second level down. The same class, visibility and text test is applied
            ' to each grandchild of the foreground window.
            For j = 1 To getAllChildWindows(handle2).Count - 1
                Dim handle3 As IntPtr
                handle3 = getAllChildWindows(handle2)(j)

                clsName = Space(256)
                GetClassName(handle3, clsName, Len(clsName))

                xText = Space(256)
                xText = Win32API.GetTitlebarText(handle3)
                xText = Trim(Replace(CleanUpPhrase(xText), "&", ""))

                If (InStr(LCase(clsName), "button") >= 1 And IsWindowVisible(handle3) Or ShowAll = True) And IIf(ToExecute, xText = DialogItem And xText.Length > 0, Mid(xText, 1, 1) >= "A") Then


                    If ToExecute = False Then
                        ButtonCount = ButtonCount + 1
                        ButtonTexts(ButtonCount) = xText

                        ReDim Preserve ButtonTexts(ButtonCount + 5)
                        If chkReadDialogButtons.Checked Then
                            Voice.Speak(xText, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                        End If

                    End If

                    If ToExecute = True Then
                        DoThisButton(handle3)
                        Exit Sub
                    End If

                End If
                ' Third level. From here down, matches are listed but never spoken, even when
                ' chkReadDialogButtons is checked.
                For k = 1 To getAllChildWindows(handle3).Count - 1
                    Dim handle4 As IntPtr
                    handle4 = getAllChildWindows(handle3)(k)

                    clsName = Space(256)
                    GetClassName(handle4, clsName, Len(clsName))

                    yText = Space(256)
                    yText = Win32API.GetTitlebarText(handle4)
                    yText = Trim(Replace(CleanUpPhrase(yText), "&", ""))

                    If (InStr(LCase(clsName), "button") >= 1 And IsWindowVisible(handle4) Or ShowAll = True) And IIf(ToExecute, yText = DialogItem And yText.Length > 0, Mid(yText, 1, 1) >= "A") Then


                        If ToExecute = False Then
                            ButtonCount = ButtonCount + 1
                            ButtonTexts(ButtonCount) = yText

                            ReDim Preserve ButtonTexts(ButtonCount + 5)

                        End If

                        If ToExecute = True Then
                            DoThisButton(handle4)
                            Exit Sub
                        End If
                    End If
                    ' Fourth and deepest level. Controls nested below this are not examined.
                    For l = 1 To getAllChildWindows(handle4).Count - 1
                        Dim handle5 As IntPtr
                        handle5 = getAllChildWindows(handle4)(l)

                        clsName = Space(256)
                        GetClassName(handle5, clsName, Len(clsName))

                        zText = Space(256)
                        zText = Win32API.GetTitlebarText(handle5)
                        zText = Trim(Replace(CleanUpPhrase(zText), "&", ""))

                        If (InStr(LCase(clsName), "button") >= 1 And IsWindowVisible(handle5) Or ShowAll = True) And IIf(ToExecute, zText = DialogItem And zText.Length > 0, Mid(zText, 1, 1) >= "A") Then


                            If ToExecute = False Then
                                ButtonCount = ButtonCount + 1
                                ButtonTexts(ButtonCount) = zText

                                ReDim Preserve ButtonTexts(ButtonCount + 5)

                            End If

                            If ToExecute = True Then
                                DoThisButton(handle5)
                                Exit Sub
                            End If

                        End If

                    Next
                Next
            Next


        Next
        ' The list is replaced only when something was found, so a dialog with no matching
        ' controls leaves the previous items showing.
        If ButtonCount > 0 Then
            lstDialogItems.Items.Clear()


            For i = 1 To ButtonCount
                lstDialogItems.Items.Add(ButtonTexts(i))

            Next
            ' The active-application name is copied to txtActiveApp2 only when it does not contain
            ' ApplicationShortName, so this program's own window is not recorded there.
            If InStr(txtActiveApp.Text, ApplicationShortName) = 0 Then
                txtActiveApp2.Text = txtActiveApp.Text

            End If
        End If

        Exit Sub
DoWindowHandleERROR:


    End Sub

    ''' <summary>
    ''' Any edit to the field resets its background colour to white.
    ''' </summary>
    Private Sub EventTextField_TextChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles EventTextField.TextChanged
        EventTextField.BackColor = Color.White

    End Sub
    Private Sub txtPhrase_TextChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles txtPhrase.TextChanged
        txtPhrase.BackColor = Color.White
    End Sub

#End Region

#Region "Import from evveTo"



    ''' <summary>
    ''' Downloads the list from ImportProgramsURL and keeps only the text between "&lt;BEGIN
    ''' LIST&gt;" and "&lt;END LIST&gt;". It splits that text on "&lt;br&gt;" into entries of the
    ''' form "name|value". Each name goes into lstImportApps, and the name-to-value pair goes into
    ''' ImportList, which lstImportApps_SelectedIndexChanged uses to build the next request.
    ''' </summary>
    Private Sub RetrieveProgramsList()
        Dim httpRequest As System.Net.HttpWebRequest
        Dim httpResponse As System.Net.HttpWebResponse
        Dim responseStream As System.IO.Stream
        Dim ProgramsList() As String
        Dim ProgramName, fullText As String
        Dim ProgramInfo() As String
        Dim httpStreamReader As System.IO.StreamReader
        httpRequest = System.Net.HttpWebRequest.Create(ImportProgramsURL)
        On Error GoTo ImportError
        httpRequest.Method = "GET"
        httpResponse = httpRequest.GetResponse()
        responseStream = httpResponse.GetResponseStream()
        httpStreamReader = New System.IO.StreamReader(responseStream)
        fullText = httpStreamReader.ReadToEnd()
        httpStreamReader.Close()
        ' A response without the begin marker leaves lstImportApps and ImportList as they were.
        If InStr(fullText, "<BEGIN LIST>") > 0 Then
            ' 12 is the length of "<BEGIN LIST>", so BeginText is the first character after it.
            ' For "xx<BEGIN LIST>a|b<END LIST>", BeginText is 15 and EndText is 18, so Mid takes
            ' the three characters "a|b". If "<END LIST>" is missing, EndText is 0 and the
            ' negative length raises an error that reaches ImportError.
            Dim BeginText As Integer = InStr(fullText, "<BEGIN LIST>") + 12
            Dim EndText As Integer = InStr(fullText, "<END LIST>")
            fullText = Mid(fullText, BeginText, EndText - BeginText)
            ProgramsList = Split(fullText, "<br>")
            ' The list box and ImportList are cleared together so each listed name has exactly one
            ' stored value.
            lstImportApps.Items.Clear()
            ImportList.Clear()
            For Each ProgramName In ProgramsList

                If Len(Trim(ProgramName)) > 0 Then
                    ProgramInfo = Split(Trim(ProgramName), "|")
                    ' An entry needs at least two fields. Any fields after the second are ignored.
                    If UBound(ProgramInfo) >= 1 Then
                        lstImportApps.Items.Add(Trim(ProgramInfo(0)))
                        ImportList.Add(Trim(ProgramInfo(0)), Trim(ProgramInfo(1)))
                    End If
                End If
            Next ProgramName
        End If
        Exit Sub
ImportError:
        ' This is reached for network failures and for parsing errors alike. If the error happens
        ' during the loop, the lists may already be cleared and partly refilled.
        Voice.Speak("Unable to get list of applications from e speaking website", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
    End Sub


    Private Sub cmdRetrieveList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRetrieveList.Click
        RetrieveProgramsList()
    End Sub

    ''' <summary>
    ''' When an application is chosen, its command list is fetched from a fixed address plus the
    ''' value stored in ImportList. Each entry is stored in ImportListCommands under its phrase,
    ''' with the remaining fields joined by "|". The result shifts field numbers down by one: the
    ''' line "save file|^s|K|Saving|Global" is stored as "^s|K|Saving|Global" under "save file".
    ''' </summary>
    Private Sub lstImportApps_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstImportApps.SelectedIndexChanged

        ' SelectedIndex is -1 when the selection is cleared, for example while the list is
        ' repopulated, so there is nothing to fetch.
        If lstImportApps.SelectedIndex < 0 Then Exit Sub
        Dim Dataname As String = lstImportApps.Items(lstImportApps.SelectedIndex)
        Dim CommandListURL As String = "http://www.commandlists.example/" & ImportList(Dataname)

        Dim httpRequest As System.Net.HttpWebRequest
        Dim httpResponse As System.Net.HttpWebResponse
        Dim responseStream As System.IO.Stream
        Dim ProgramsList() As String
        Dim ProgramName, fullText As String

        Dim ProgramInfo() As String

        Dim ScopePart, DirectXPart, AppNamePart As String

        Dim httpStreamReader As System.IO.StreamReader

        httpRequest = System.Net.HttpWebRequest.Create(CommandListURL)
        On Error GoTo ImportListError
        httpRequest.Method = "GET"
        httpResponse = httpRequest.GetResponse()
        responseStream = httpResponse.GetResponseStream()
        httpStreamReader = New System.IO.StreamReader(responseStream)
        fullText = httpStreamReader.ReadToEnd()
        httpStreamReader.Close()
        If InStr(fullText, "<BEGIN LIST>") > 0 Then
            Dim BeginText As Integer = InStr(fullText, "<BEGIN LIST>") + 12
            Dim EndText As Integer = InStr(fullText, "<END LIST>")
            fullText = Mid(fullText, BeginText, EndText - BeginText)
            ProgramsList = Split(fullText, "<br>")
            lstImported.Items.Clear()
            ImportListCommands.Clear()
            For Each ProgramName In ProgramsList

                If Len(Trim(ProgramName)) > 0 Then
                    ProgramInfo = Split(Trim(ProgramName), "|")
                    ' A command line needs at least four fields, the phrase plus three, or it is
                    ' dropped. Fields 4 to 6 are optional and are appended only when present.
                    If UBound(ProgramInfo) >= 3 Then

                        ScopePart = ""
                        DirectXPart = ""
                        AppNamePart = ""
                        If UBound(ProgramInfo) >= 4 Then
                            ScopePart = "|" & Trim(ProgramInfo(4))
                        End If
                        If UBound(ProgramInfo) >= 5 Then
                            DirectXPart = "|" & Trim(ProgramInfo(5))

                        End If
                        If UBound(ProgramInfo) >= 6 Then

                            AppNamePart = "|" & Trim(ProgramInfo(6))
                        End If
                        lstImported.Items.Add(Trim(ProgramInfo(0)))
                        ' The trim wraps field 3 and the optional parts together, so spaces are
                        ' removed from the outer ends of that joined tail. Each optional part was
                        ' already trimmed on its own.
                        ImportListCommands.Add(Trim(ProgramInfo(0)), Trim(ProgramInfo(1)) & "|" & Trim(ProgramInfo(2)) & "|" & Trim(ProgramInfo(3) & ScopePart & DirectXPart & AppNamePart))
                    End If
                End If
            Next ProgramName
        End If
        Exit Sub
ImportListError:
        Voice.Speak("Unable to get list of commands from e speaking website", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
    End Sub

    ''' <summary>
    ''' Adds every downloaded command to the command list under the application selected in
    ''' lstImportApps. It then saves, reloads the grammar and rebuilds the phrase tree, and finally
    ''' selects and expands that application's node on the edit tab.
    ''' </summary>
    Private Sub cmdImportCommands_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportCommands.Click


        On Error GoTo ImportError2
        ' With no application selected, Items(-1) raises an error and the whole import ends at
        ' ImportError2.
        Dim Dataname As String = lstImportApps.Items(lstImportApps.SelectedIndex)
        Dim Phrase As String = ""

        For Each Phrase In ImportListCommands.Keys
            Dim ProgramInfo() As String
            ProgramInfo = Split(ImportListCommands(Phrase), "|")
            ' VB's And does not short-circuit, so ProgramInfo(1) is read even if the first test
            ' fails. Values built in lstImportApps_SelectedIndexChanged always have at least four
            ' fields, so that read is in range. A command is kept when its first field is
            ' non-blank or its second field is "L".
            If UBound(ProgramInfo) >= 1 And Len(Trim(Phrase)) > 0 And (Len(Trim(ProgramInfo(0))) > 0 Or ProgramInfo(1) = "L") And Len(Phrase) > 0 Then
                Dim ImportScope As String = ""
                Dim ImportDirectX As Boolean = False
                Dim ImportAppName As String = ""
                ' With four or more fields, the scope is field 3, or empty if that field is empty.
                ' Only a shorter value falls back to the selected application name.
                If UBound(ProgramInfo) >= 3 Then

                    If Len(ProgramInfo(3)) >= 1 Then ImportScope = Trim(ProgramInfo(3))
                    If UBound(ProgramInfo) >= 4 Then

                        ' Field 4 is converted from text to Boolean. "True", "False" or a number
                        ' converts. Any other text raises an error and sends control to
                        ' ImportError2, ending the import part way.
                        If Len(ProgramInfo(4)) >= 1 Then ImportDirectX = ProgramInfo(4)

                        If UBound(ProgramInfo) >= 5 Then
                            If Len(ProgramInfo(5)) >= 1 Then ImportAppName = ProgramInfo(5)
                        Else
                            ImportAppName = ""
                        End If
                    Else
                        ImportDirectX = False
                    End If

                Else
                    ImportScope = Dataname
                End If

                ' The phrase is lower-cased before it is added. ImportAppName is passed as read
                ' and is not run through CleanUpCRLF.
                CheckAndAddToCommandList(LCase(CleanUpCRLF(Phrase)), CleanUpCRLF(ProgramInfo(0)), CleanUpCRLF(ProgramInfo(1)), CleanUpCRLF(ProgramInfo(2)), CleanUpCRLF(ImportScope), ImportDirectX, ImportAppName)
            End If
        Next ' commands
        ' Saving, reloading the grammar and rebuilding the tree happen once after the loop, not
        ' per command. The tree must be rebuilt before the node search below, or the new
        ' application node would not be found.
        WriteCommandsToFile()
        LoadDefaultCnCGrammar()
        PopulatePhraseTree()
        Dim NumChildNodes As Integer = TreeView1.GetNodeCount(False)

        Dim ApplicationIndex As Integer
        ' Finds the first top-level node whose trimmed text begins with the application name. For
        ' name "Editor", a node reading "Editor extra" matches. If nothing matches, the loop ends
        ' with ApplicationIndex equal to NumChildNodes.
        For ApplicationIndex = 0 To NumChildNodes - 1
            If Mid(Trim(TreeView1.Nodes.Item(ApplicationIndex).Text), 1, Len(Trim(CleanUpCRLF(Dataname)))).Equals(Trim(CleanUpCRLF(Dataname))) Then
                Exit For
            End If
        Next

        ' ApplicationIndex is never negative, so only the upper bound matters here. It is below
        ' NumChildNodes only when the loop above exited on a match.
        If ApplicationIndex >= 0 And ApplicationIndex < NumChildNodes Then
            TreeView1.CollapseAll()


            TreeView1.SelectedNode = TreeView1.Nodes(ApplicationIndex)

            TreeView1.SelectedNode.Expand()
            TreeView1.SelectedNode.EnsureVisible()
            cmdDelete.Enabled = False
            cmdUpdate.Enabled = False
            TabControl1.SelectedTab = TabEditPage
        End If


        ' The confirmation is spoken whether or not a matching tree node was found.
        Voice.Speak("Commands for " & CleanUpCRLF(Dataname) & " have been added.", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
        Exit Sub
ImportError2:
        Voice.Speak("Unable to Import commands", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
    End Sub

    ''' <summary>
    ''' Each help link hands its URL to Process.Start, which opens it in the system's default
    ''' handler for that address.
    ''' </summary>
    Private Sub lnkHelpImport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelpImport.LinkClicked
        Process.Start(HelpImportURL)
    End Sub

    Private Sub lnkHelpCommands_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelpCommands.LinkClicked
        Process.Start(HelpCommandsURL)
    End Sub


    Private Sub lnkHelpDialogs_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelpDialogs.LinkClicked
        Process.Start(HelpDialogsURL)
    End Sub

    Private Sub lnkHelpOptions_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelpOptions.LinkClicked
        Process.Start(HelpOptionsURL)
    End Sub

    Private Sub lnkHelpSkins_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelpSkins.LinkClicked
        Process.Start(HelpSkinsURL)
    End Sub


    Private Sub lnkTTS_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTTS.LinkClicked
        Process.Start(HelpTTSURL)
    End Sub

    ''' <summary>
    ''' Works the same way as RetrieveProgramsList but reads from ImportGamesURL. It fills the same
    ''' lstImportApps and ImportList, so fetching games replaces a previously fetched program list
    ''' and the reverse.
    ''' </summary>
    Private Sub cmdRetrieveGames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRetrieveGames.Click


        Dim httpRequest As System.Net.HttpWebRequest
        Dim httpResponse As System.Net.HttpWebResponse
        Dim responseStream As System.IO.Stream
        Dim ProgramsList() As String
        Dim ProgramName, fullText As String
        Dim ProgramInfo() As String

        Dim httpStreamReader As System.IO.StreamReader


        httpRequest = System.Net.HttpWebRequest.Create(ImportGamesURL)
        On Error GoTo ImportErrorGames
        httpRequest.Method = "GET"
        httpResponse = httpRequest.GetResponse()
        responseStream = httpResponse.GetResponseStream()
        httpStreamReader = New System.IO.StreamReader(responseStream)
        fullText = httpStreamReader.ReadToEnd()
        httpStreamReader.Close()
        If InStr(fullText, "<BEGIN LIST>") > 0 Then
            Dim BeginText As Integer = InStr(fullText, "<BEGIN LIST>") + 12
            Dim EndText As Integer = InStr(fullText, "<END LIST>")
            fullText = Mid(fullText, BeginText, EndText - BeginText)
            ProgramsList = Split(fullText, "<br>")
            lstImportApps.Items.Clear()
            ImportList.Clear()
            For Each ProgramName In ProgramsList

                If Len(Trim(ProgramName)) > 0 Then
                    ProgramInfo = Split(Trim(ProgramName), "|")
                    If UBound(ProgramInfo) >= 1 Then
                        lstImportApps.Items.Add(Trim(ProgramInfo(0)))
                        ImportList.Add(Trim(ProgramInfo(0)), Trim(ProgramInfo(1)))
                    End If
                End If
            Next ProgramName
        End If
        Exit Sub
ImportErrorGames:
        Voice.Speak("Unable to get list of games from e speaking website", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
    End Sub

#End Region

#Region "Dictation and Attention Commands"
    ''' <summary>
    ''' Any edit marks the attention command as pending. It is created later, when the box loses
    ''' focus, so partial text is never saved as a command.
    ''' </summary>
    Private Sub txtAttentionCommand_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAttentionCommand.TextChanged
        AttentionCommandNeedsCreated = True
    End Sub

    Private Sub txtDictationCommand_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDictationCommand.TextChanged
        DictationCommandNeedsCreated = True

    End Sub

    ''' <summary>
    ''' Creates the attention command only after an edit and only for text longer than one
    ''' character. It maps the phrase to "{Resume}" with type "S", global scope and the text from
    ''' txtAttentionResponse, then saves and reloads. Clearing the flag means leaving the box again
    ''' without editing does not add the command twice.
    ''' </summary>
    Private Sub txtAttentionCommand_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAttentionCommand.LostFocus
        If AttentionCommandNeedsCreated And Len(txtAttentionCommand.Text) > 1 Then
            CheckAndAddToCommandList(txtAttentionCommand.Text, "{Resume}", "S", txtAttentionResponse.Text, "Global", False, "")
            WriteCommandsToFile()
            LoadDefaultCnCGrammar()
            PopulatePhraseTree()
            AttentionCommandNeedsCreated = False
        End If

    End Sub
    ''' <summary>
    ''' Works like the attention handler but maps the phrase to "{Start Dictation}" and uses
    ''' txtDictationResponse as the response.
    ''' </summary>
    Private Sub txtDictationCommand_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDictationCommand.LostFocus
        If DictationCommandNeedsCreated And Len(txtDictationCommand.Text) > 1 Then
            CheckAndAddToCommandList(txtDictationCommand.Text, "{Start Dictation}", "S", txtDictationResponse.Text, "Global", False, "")
            WriteCommandsToFile()
            LoadDefaultCnCGrammar()
            PopulatePhraseTree()
            DictationCommandNeedsCreated = False
        End If
    End Sub

    ' Not wired to ModifiedChanged, which fires at the first keystroke: the command is made from
    ' the finished text when the box loses focus, as for the attention command.
    Private Sub txtDictationCommand_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Unlike the LostFocus handler, this does not check DictationCommandNeedsCreated, so any
        ' call adds the command when the text is longer than one character. It then clears the
        ' flag, so a following LostFocus adds nothing.
        If Len(txtDictationCommand.Text) > 1 Then
            CheckAndAddToCommandList(txtDictationCommand.Text, "{Start Dictation}", "S", txtDictationResponse.Text, "Global", False, "")
            WriteCommandsToFile()
            LoadDefaultCnCGrammar()
            PopulatePhraseTree()
            DictationCommandNeedsCreated = False
        End If

    End Sub

#End Region


#Region "SCOPE Error Log"

    ''' <summary>
    ''' The log path is the documents folder plus a fixed file name, and it is handed unchanged to
    ''' ThisScope.ShowScopeErrorReport.
    ''' </summary>
    Private Sub btnScopeErrorLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScopeErrorLog.Click
        Dim strErrorLogPath As String = MyDocumentFolder & "\evveTo.txt"

        ThisScope.ShowScopeErrorReport(strErrorLogPath)
    End Sub

#End Region

End Class
