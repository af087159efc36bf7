' Holds the main form's single shared instance and switches the speech UI between microphone
' states (listening, standby, off) and between command-and-control and dictation grammars. Mode
' changes go through GoToResumeMode, GoToStandByMode and GoToMicOffMode, which set ListeningMode
' and then call ShowListeningStatus to sync the radio buttons and status text. SetWindowHeight
' resizes the window between full and compact layouts based on FullWindow and whether a skin is
' loaded. It also loads iTunes playlists into the dialog list and turns the current time into a
' digit-substituted string and back.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form


#Region "Windows Form Designer generated code "
    Public Shared Property DefInstance() As frmMain
        Get
            ' Creates the form lazily and also rebuilds it once the old one is disposed, so
            ' callers always get a live form. The initializing flag is raised only while the
            ' constructor runs.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMain()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMain)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

#Region "GUI Event Handlers"
    Public Sub ShowListeningStatus()
        ' Each value of ListeningMode is tested separately. A value outside 1 to 3 leaves the
        ' controls unchanged, and standby (2) clears both radio buttons.
        If ListeningMode = 1 Then
            optMicrophoneOn.Checked = True
            optMicrophoneOff.Checked = False
            ' In the full window the status text is left alone, because txtHeard is used there for
            ' editing.
            If Not FullWindow Then
                txtHeard.Text = "* Listening *"
            End If
        End If
        If ListeningMode = 2 Then
            optMicrophoneOn.Checked = False
            optMicrophoneOff.Checked = False
            If Not FullWindow Then
                txtHeard.Text = "* Standby Mode *"
            End If
        End If
        If ListeningMode = 3 Then
            optMicrophoneOn.Checked = False
            optMicrophoneOff.Checked = True
            If Not FullWindow Then
                txtHeard.Text = "* Microphone is Off *"
            End If
        End If
    End Sub

    Private Sub SetWindowHeight()

        ' The full layout uses the skin's large region and image. Without a skin, it sizes the
        ' window around TabControl1, for example a tab at Top 10 with Height 300 gives a window
        ' height of 350.
        If FullWindow Then
            OkToFade = False
            If SkinLoaded Then
                ' The region is passed as a copy, so BigRegion is kept for later switches.
                Win32API.SetWindowRegion(Me.Handle, CopyOfRegion(BigRegion), 0)
                Me.BackgroundImage = Image.FromFile(ApplicationSkin.GetBaseImage())
                Me.Height = ApplicationSkin.GetBaseImageHeight()
                Me.Width = ApplicationSkin.GetBaseImageWidth()
            Else
                cmdFullWindow.Text = "<<"
                Me.Height = (TabControl1.Height + TabControl1.Top) + 40
                Me.Width = TabControl1.Width + 24
            End If
            Me.Refresh()
            ' The window is made fully opaque here, because fading is switched off in the full
            ' layout.
            If frmMain.DefInstance.Opacity < 1 Then frmMain.DefInstance.Opacity = 1
            GuageAudioLevel.Visible = False
            If InStr(ainfo.Title, "Media") > 0 Then
                TreeView1.Indent = 0
                TreeView1.ShowLines = False
                TreeView1.ShowPlusMinus = True
                TreeView1.ShowRootLines = False
            End If

            If StandardEditionEnabled Then
                cmdUpdate.Enabled = False
                cmdDelete.Enabled = False
                cmdNew.Enabled = True
                cmdAdd.Enabled = False
            End If

            ' Opening the full window starts the edit page from an empty phrase with active status
            ' and no command type chosen.
            txtHeard.Text = ""
            txtSayThis.Text = ""
            optStatusA.Checked = True
            optStatusI.Checked = False
            optStatusC.Checked = False
            txtPhrase.Text = ""
            txtNoun.Text = ""
            optCTypeD.Checked = False
            optCTypeK.Checked = False
            optCTypeS.Checked = False
            cmdGetFileName.Enabled = False
            EventTextField.Text = ""
            If SkinLoaded Then btnMenu.Image = Image.FromFile(ApplicationSkin.GetMenuDownImage())
        Else
            If SkinLoaded Then btnMenu.Image = Image.FromFile(ApplicationSkin.GetMenuImage)
            If SkinLoaded Then
                Win32API.SetWindowRegion(Me.Handle, CopyOfRegion(SmallRegion), 0)
                Me.BackgroundImage = Image.FromFile(ApplicationSkin.GetSmallBaseImage)
            Else
                cmdFullWindow.Text = ">>"
            End If
            ' Fading in the compact layout follows the checkbox, and the fade countdown restarts
            ' from FlashLogoTimer.
            OkToFade = chkFade.Checked
            StartFadeTimer = FlashLogoTimer
            ' Before initialization the height is a fixed 70 whether or not a skin is loaded, and
            ' the width is left unchanged.
            If ThisIsInitialized Then
                If SkinLoaded Then
                    Me.Height = ApplicationSkin.GetSmallBaseImageHeight()
                Else
                    Me.Height = 70
                End If
                If SkinLoaded Then
                    Me.Width = ApplicationSkin.GetSmallBaseImageWidth()
                Else
                    Me.Width = TabControl1.Width + 24
                End If
            Else
                Me.Height = 70
            End If
        	GuageAudioLevel.Visible = True

		End If
        ' The toggle button is shown only in the unskinned layout.
        If Not SkinLoaded Then
            cmdFullWindow.Visible = True
            cmdFullWindow.Location = New Point(16, 8)
        End If


    End Sub

	Private Sub SetWindowPosition()
        Me.TopMost = AlwaysOnTop
	End Sub

	Private Function HookButtonIsChecked() As Object
        Dim AnyKeySet As Object

        AnyKeySet = False
        ' Returns a boxed Boolean that is True when any of the four hook key values is positive.
        If kbdHook.ValueForToggle > 0 Or kbdHook.ValueForPTT > 0 Then AnyKeySet = True
        If kbdHook.ValueForDictToggle > 0 Or kbdHook.ValueForPTD > 0 Then AnyKeySet = True
        HookButtonIsChecked = AnyKeySet
	End Function

	Private Sub chkSayThis_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSayThis.CheckedChanged
        SetSayThisStatus()
	End Sub

	Public Sub SetSayThisStatus()
        If chkSayThis.Checked Then
            txtSayThis.Enabled = True
            txtSayThis.BackColor = Color.White
            chkSayThis.ForeColor = Color.Black
        Else
            txtSayThis.Enabled = True
            txtSayThis.BackColor = Color.LightGray
            chkSayThis.ForeColor = Color.Gray
        End If
	End Sub

#End Region

#Region "Application Methods"
    ''' <summary>
    ''' Off goes back to listening. Listening or standby both go to off and also un-fade the window.
    ''' Other values do nothing.
    ''' </summary>
    Public Sub ToggleMode()
        If ListeningMode = 3 Then
            GoToResumeMode()
        ElseIf ListeningMode = 1 Or ListeningMode = 2 Then
            GoToMicOffMode()
            ShowIfFaded()
        End If
    End Sub

    Public Sub GoToResumeMode()
        ListeningMode = 1
        ShowListeningStatus()
        ShowIfFaded()
    End Sub

    Public Sub GoToStandByMode()
        ListeningMode = 2
        ShowListeningStatus()
    End Sub

    Public Sub GoToMicOffMode()
        ListeningMode = 3
        ShowListeningStatus()
    End Sub

    Public Sub ToggleDictMode()
        ' ApplicationState is False while dictation is active, because StartDictationMode sets it
        ' that way. So this branch switches back to commands.
        If ApplicationState = False Then
            StartCommandAndControlMode()
        Else
            If StandardEditionEnabled = False Then
                Dim msg As String
                msg = "Sorry.  The trial period for this software has expired." & vbCrLf & vbCrLf & _
                    "Dictation has been inactivated at this time." & vbCrLf & vbCrLf & _
                    "Would you like more information about activating this software?"
                ' The speech is asynchronous, so it plays while the message box is open. The link
                ' opens only after Yes is answered in both dialogs.
                Voice.Speak(msg, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                If MsgBox(msg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                    If MsgBox("More information is available at: " & SoftwareActivationURL & vbCr & vbLf & vbCr & vbLf & "Would you like to go there now?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                        Process.Start(SoftwareActivationURL)
                    End If
                End If
            Else
                StartDictationMode()
            End If
        End If
    End Sub

    Public Sub StartDictationMode()
        ' The command rules are set to state 0 (inactive) before dictation is turned on, so spoken
        ' words are not taken as commands.
        Grammar.CmdSetRuleIdState(0, 0)
        Grammar.DictationSetState(SpeechLib.SpeechRuleState.SGDSActive)
        ApplicationState = False
        txtHeard.Text = "Dictation Mode"
        txtHeard.BackColor = Color.Black
        txtHeard.ForeColor = Color.White
    End Sub

    Public Sub StartCommandAndControlMode()
        ' This is the reverse order of StartDictationMode. Dictation is turned off first, and then
        ' the command rules are turned back on.
        Grammar.DictationSetState(SpeechLib.SpeechRuleState.SGDSInactive)
        Grammar.CmdSetRuleIdState(0, SpeechLib.SpeechRuleState.SGDSActive)
        ApplicationState = True
        txtHeard.Text = "Command and Control Mode"
        txtHeard.BackColor = Color.White
        txtHeard.ForeColor = Color.Black
    End Sub

    Public Sub SpeakThis(ByVal thisText As String, ByVal theseFlags As SpeechLib.SpeechVoiceSpeakFlags)
        Voice.Speak(thisText, theseFlags)
    End Sub

    Private Sub ClearMarque()
        ' FullWindow must be cleared before SetWindowHeight, because that method picks the compact
        ' layout from it.
        TabControl1.Visible = True
        TabControl1.SelectedTab = TabEditPage
        FullWindow = False
        SetWindowHeight()
        If chkStartupTips.Checked Then
            TipOfTheDay = New frmStartupTips
            TipOfTheDay.Show()
        End If
    End Sub
#End Region

    ' Populate the selection list on the GUI with the list of iTunes play lists.
    ' Also add each item to the Application List Types list so we can
    ' look up what object type to use when processing commands.
    Private Sub iTunesPlayListsToDialog()
        Dim MyLibrary As Object
        Dim App, Playlists, Count, Playlist As Object
        Dim i As Integer
        Dim AddItem As Boolean

        ' Any failure, including iTunes being missing, jumps to the empty handler. In that case
        ' the list is left as it was filled up to the failing item.
        On Error GoTo Error_Handler

        App = CreateObject("iTunes.Application")

        ' DialogListTypes is cleared here, and each added entry gets the "iTunes" type so commands
        ' can later be routed to this application.
        DialogListTypes.Clear()
        btnDialogSpecific.Checked = True
        txtActiveApp2.Text = "iTunes"

        'Get the library source (represents Music library node in iTunes).
        MyLibrary = App.LibrarySource

        ' Get the playlist collection
        Playlists = MyLibrary.Playlists

        'Get the number of playlists in the collection
        Count = Playlists.Count

        ' The iTunes playlist collection is 1-based, so the loop runs from 1 to Count.
        For i = 1 To Count
            Playlist = Playlists.Item(i)

            If Playlist.Tracks.Count > 0 Then
                AddItem = True
                ' InStr returning 1 means the lower-cased name starts with the text, so the match
                ' ignores case and only checks prefixes.
                If InStr(LCase(Playlist.Name), "podcasts") = 1 Then
                    AddItem = False
                End If

                If InStr(LCase(Playlist.Name), "party shuffle") = 1 Then
                    AddItem = False
                End If

                If InStr(LCase(Playlist.Name), "90's music") = 1 Then
                    AddItem = False
                End If

                If InStr(LCase(Playlist.Name), "top 25 most played") = 1 Then
                    AddItem = False
                End If

                If AddItem Then
                    lstDialogItems.Items.Add("Play " & Playlist.Name)
                    DialogListTypes.Add("Play " & Playlist.Name, "iTunes")
                End If
            End If
        Next

        Exit Sub
Error_Handler:

    End Sub

	Private Function EncryptDate() As String
		' encrypt date as a string

		Dim d As Date
		Dim DateAsString As String
		Dim StringLoop As Integer
		Dim NewCharacter As Integer
		Dim EncryptedString As String

        d = Now()
        DateAsString = ""
        ' Ticks divided by 10,000,000 gives whole seconds since the start of year 1, rounded, as a
        ' plain digit string.
        DateAsString = Math.Round(d.Ticks / 10000000, 0).ToString
        EncryptedString = ""
        For StringLoop = 1 To DateAsString.Length
            NewCharacter = Val(Mid(DateAsString, StringLoop, 1))
            ' Each decimal digit n is replaced by the two characters that start at position 2n+1
            ' of ProductIDCodes. For example, digit 3 takes the pair at positions 7 and 8, so the
            ' output is twice as long as the digit string.
            EncryptedString = EncryptedString & Mid(ProductIDCodes, (NewCharacter * 2) + 1, 2)
        Next
        EncryptDate = EncryptedString

	End Function

	Private Function DecryptDate(ByVal DecryptThis As String) As String

        Dim EncryptedString As String
		Dim Position As Integer
		Dim CharacterAsString As String
		Dim CharacterAsDouble As Double

		' The result always starts with "0" before any decoded digits.
		EncryptedString = "0"
        Dim stringloop As Integer
        For stringloop = 1 To DecryptThis.Length Step 2
            ' The pair is searched for anywhere in ProductIDCodes. A pair that is not found gives
            ' -1 and is skipped.
            Position = InStr(ProductIDCodes, Mid(DecryptThis, stringloop, 2)) - 1
            ' Only even zero-based positions match a pair written by EncryptDate. For example, a
            ' pair found at position 7 gives 6, and 6/2 gives digit 3, so the digits round-trip.
            If (Position >= 0) And (((Position) Mod 2) = 0) Then
                CharacterAsDouble = Position / 2
                CharacterAsString = CStr(CharacterAsDouble)
                EncryptedString = EncryptedString & CharacterAsString
            End If
        Next stringloop
        DecryptDate = EncryptedString

	End Function

End Class
