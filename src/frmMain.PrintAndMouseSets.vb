Option Explicit On

Imports System.Text.RegularExpressions    'Adds Regular Expression string parsing commands
Imports SpeechLib                         'Imports the Speech Object Library.
Imports System.Xml                        'Imports XML handling library
Imports System.IO                         'Imports Input / Output Library

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Global Variable Definitions"

    'Declare variables for the command definitions held in Main (or in memory) and aspects of their file linkage.

    'Declare variables for the Tutorials

    'Declare a variable to tell us that we've completed the startup process

    'Declare a string to hold the user's Document folder location

    'Declare variables for Assembly Constant Display


#End Region

#Region "Menu and Routine Calls to supplementary fuctions"

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim CurNode As TreeNode
        Dim CLEnumerator As IDictionaryEnumerator
        Dim PrintItem As Boolean
        Dim PathAndFile As String

        'Build a Help string to display the contents of the current command list
        Dim PrintString As String
        PrintString = ""
        PrintString = PrintString & "" & Chr(13) & Chr(10)
        PrintString = PrintString & ainfo.Title & Chr(13) & Chr(10)
        PrintString = PrintString & "-------------------------------------------------------------------------" & Chr(13) & Chr(10)
        PrintString = PrintString & "" & Chr(13) & Chr(10)
        PrintString = PrintString & "These are the commands currently defined in your version of " & ainfo.Title & "." & Chr(13) & Chr(10)
        PrintString = PrintString & "These commands are grouped by application context (i.e., the computer" & Chr(13) & Chr(10)
        PrintString = PrintString & "program in which they will perform their function).  Please note that" & Chr(13) & Chr(10)
        PrintString = PrintString & "Global Commands are available in all application contexts.  The type " & Chr(13) & Chr(10)
        PrintString = PrintString & "of command, the keystrokes, mouse clicks, document paths, websites, or " & Chr(13) & Chr(10)
        PrintString = PrintString & "functions associated with each command, and the audible response to be " & Chr(13) & Chr(10)
        PrintString = PrintString & "made by the computer are shown right of each command." & Chr(13) & Chr(10)
        PrintString = PrintString & "" & Chr(13) & Chr(10)
        PrintString = PrintString & "-------------------------------------------------------------------------" & Chr(13) & Chr(10)

        'Render the Contents of the CommandList hashtable into a string we can send to the Printer
        CLEnumerator = CommandList.GetEnumerator

        For Each CurNode In TreeView1.Nodes
            ' Together with the next line, this puts three line breaks before each application
            ' banner.
            PrintString = PrintString & vbCrLf & vbCrLf
            PrintString = PrintString & Chr(13) & Chr(10) & "====================" & Chr(13) & Chr(10)
            PrintString = PrintString & "Application: " & CurNode.Text
            PrintString = PrintString & Chr(13) & Chr(10) & "====================" & Chr(13) & Chr(10)
            ' One enumerator serves every tree node, so it has to be reset here; without the
            ' reset, only the first application node would get any commands.
            CLEnumerator.Reset()
            While CLEnumerator.MoveNext
                PrintItem = False
                ' A command prints only when its scope text exactly matches a top-level node's
                ' text. Commands whose scope matches no node never appear in the file.
                If CurNode.Text = CLEnumerator.Value.GetScope Then
                    PrintItem = True
                End If

                If PrintItem Then
                    'Sort and select by command list node
                    PrintString = PrintString + "   " + Trim(Replace(CLEnumerator.Value.GetPhrase, "+", "")) + "  | " + CLEnumerator.Value.GetKeys + " | " + CLEnumerator.Value.GetcomType + " | " + CLEnumerator.Value.GetSay + " | " + CLEnumerator.Value.GetNoun + " | " + IIf(CLEnumerator.Value.GetDirectX, "DirectX", "") + vbCrLf
                End If

            End While
        Next CurNode

        ' The same file name is used every time, so each print replaces the previous listing.
        PathAndFile = MyDocumentFolder & "\e-Speaking.txt"

        ' File number 1 is fixed, so no other file may be open under that number while this runs.
        ' Output mode creates the file or empties it first.
        FileOpen(1, PathAndFile, OpenMode.Output)
        PrintLine(1, PrintString)
        FileClose(1)

        ' This opens the text file in whatever program Windows associates with .txt files.
        System.Diagnostics.Process.Start(PathAndFile)

    End Sub
    Private Sub cmdVoiceTraining_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoiceTraining.Click

        'This cannot run without a GUI interface. This
        'sets up a window for the User Training Wizard.

        RC.Recognizer.DisplayUI(Me.Handle.ToInt32, "User Training", "UserTraining")

    End Sub
    Private Sub chkMouseMovement_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMouseMovement.CheckedChanged
        'We need to make sure the grammar is built only after the
        ' 1st pass is completed making 2 passes in all.
        If ThisIsInitialized = False Then Exit Sub


        If chkMouseMovement.Checked = False Then
            CheckAndDeleteFromCommandList("mouse left", "Global")
            CheckAndDeleteFromCommandList("mouse right", "Global")
            CheckAndDeleteFromCommandList("mouse up", "Global")
            CheckAndDeleteFromCommandList("mouse down", "Global")
            CheckAndDeleteFromCommandList("mouse faster", "Global")
            CheckAndDeleteFromCommandList("mouse slower", "Global")
            CheckAndDeleteFromCommandList("mouse stop", "Global")
            ' The bare "stop" phrase belongs to this set, so it is removed and added together with
            ' "mouse stop" and runs the same action.
            CheckAndDeleteFromCommandList("stop", "Global")
        Else
            ' This add list and the delete list above must name the same phrases and scope, or
            ' unchecking leaves entries behind.
            CheckAndAddToCommandList("mouse left", "{MouseMoveLeft}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse right", "{MouseMoveRight}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse up", "{MouseMoveUp}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse down", "{MouseMoveDown}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse faster", "{MouseFaster}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse slower", "{MouseSlower}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse stop", "{MouseStop}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("stop", "{MouseStop}", "M", "", "Global", False, "")
        End If
        'Write it to the File
        WriteCommandsToFile()

        'Pass it to L&D
        'Since we changed the Commandlist, we need to rebuild
        '  the Modifier and Base Grammars and their rules.
        'This acts like a kind of compile.
        LoadDefaultCnCGrammar()

        'populate the phrase tree
        PopulatePhraseTree()
    End Sub
    Private Sub chkMouseJumpTo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMouseJumpTo.CheckedChanged

        'We need to make sure the grammar is built only after the
        ' 1st pass is completed making 2 passes in all.
        If ThisIsInitialized = False Then Exit Sub

        If chkMouseJumpTo.Checked Then
            ' The async flag returns at once, so the list changes go ahead while the message is
            ' still being spoken. Voice must be set by the time ThisIsInitialized is True.
            Voice.Speak("Mouse Jump commands are being added.", SpeechVoiceSpeakFlags.SVSFlagsAsync)

            ' The ten numbered phrases step the first field by 10, except "ten", which uses 98.
            ' The second field stays 0.
            CheckAndAddToCommandList("mouse one", "{MouseTo,10,0}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse two", "{MouseTo,20,0}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse three", "{MouseTo,30,0}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse four", "{MouseTo,40,0}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse five", "{MouseTo,50,0}", "M", "", "Global", False, "")

            CheckAndAddToCommandList("mouse six", "{MouseTo,60,0}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse seven", "{MouseTo,70,0}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse eight", "{MouseTo,80,0}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse nine", "{MouseTo,90,0}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse ten", "{MouseTo,98,0}", "M", "", "Global", False, "")

            'Add screen commands
            CheckAndAddToCommandList("mouse alpha", "{MouseTo,0,12}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse beta", "{MouseTo,0,24}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse charlie", "{MouseTo,0,36}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse delta", "{MouseTo,0,50}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse echo", "{MouseTo,0,62}", "M", "", "Global", False, "")

            CheckAndAddToCommandList("mouse foxtrot", "{MouseTo,0,74}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse golf", "{MouseTo,0,88}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse hotel", "{MouseTo,0,98}", "M", "", "Global", False, "")
        Else
            Voice.Speak("Mouse Jump commands are being deleted.", SpeechVoiceSpeakFlags.SVSFlagsAsync)

            ' Every phrase added in the branch above must be deleted here under the same "Global"
            ' scope.
            CheckAndDeleteFromCommandList("mouse one", "Global")
            CheckAndDeleteFromCommandList("mouse two", "Global")
            CheckAndDeleteFromCommandList("mouse three", "Global")
            CheckAndDeleteFromCommandList("mouse four", "Global")
            CheckAndDeleteFromCommandList("mouse five", "Global")

            CheckAndDeleteFromCommandList("mouse six", "Global")
            CheckAndDeleteFromCommandList("mouse seven", "Global")
            CheckAndDeleteFromCommandList("mouse eight", "Global")
            CheckAndDeleteFromCommandList("mouse nine", "Global")
            CheckAndDeleteFromCommandList("mouse ten", "Global")

            CheckAndDeleteFromCommandList("mouse alpha", "Global")
            CheckAndDeleteFromCommandList("mouse beta", "Global")
            CheckAndDeleteFromCommandList("mouse charlie", "Global")
            CheckAndDeleteFromCommandList("mouse delta", "Global")
            CheckAndDeleteFromCommandList("mouse echo", "Global")

            CheckAndDeleteFromCommandList("mouse foxtrot", "Global")
            CheckAndDeleteFromCommandList("mouse golf", "Global")
            CheckAndDeleteFromCommandList("mouse hotel", "Global")


        End If

        'Write it to the File
        WriteCommandsToFile()

        'Pass it to L&D
        'Since we changed the Commandlist, we need to rebuild
        '  the Modifier and Base Grammars and their rules.
        'This acts like a kind of compile.
        LoadDefaultCnCGrammar()

        'populate the phrase tree
        PopulatePhraseTree()
    End Sub
    Private Sub chkMouseClock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMouseClock.CheckedChanged

        'We need to make sure the grammar is built only after the
        ' 1st pass is completed making 2 passes in all.
        If ThisIsInitialized = False Then Exit Sub

        If chkMouseClock.Checked Then
            Voice.Speak("Mouse Clock commands are being added.", SpeechVoiceSpeakFlags.SVSFlagsAsync)

            ' The third field is the hour times 30, so "five" gives 150 and "twelve" gives 360.
            ' The first two fields are left empty.
            CheckAndAddToCommandList("mouse clock one", "{MouseTo,,,30}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse clock two", "{MouseTo,,,60}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse clock three", "{MouseTo,,,90}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse clock four", "{MouseTo,,,120}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse clock five", "{MouseTo,,,150}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse clock six", "{MouseTo,,,180}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse clock seven", "{MouseTo,,,210}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse clock eight", "{MouseTo,,,240}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse clock nine", "{MouseTo,,,270}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse clock ten", "{MouseTo,,,300}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse clock eleven", "{MouseTo,,,330}", "M", "", "Global", False, "")
            CheckAndAddToCommandList("mouse clock twelve", "{MouseTo,,,360}", "M", "", "Global", False, "")

        Else
            Voice.Speak("Mouse Clock commands are being deleted.", SpeechVoiceSpeakFlags.SVSFlagsAsync)

            ' This delete list must match the twelve clock phrases added above, one for one.
            CheckAndDeleteFromCommandList("mouse clock one", "Global")
            CheckAndDeleteFromCommandList("mouse clock two", "Global")
            CheckAndDeleteFromCommandList("mouse clock three", "Global")
            CheckAndDeleteFromCommandList("mouse clock four", "Global")
            CheckAndDeleteFromCommandList("mouse clock five", "Global")
            CheckAndDeleteFromCommandList("mouse clock six", "Global")
            CheckAndDeleteFromCommandList("mouse clock seven", "Global")
            CheckAndDeleteFromCommandList("mouse clock eight", "Global")
            CheckAndDeleteFromCommandList("mouse clock nine", "Global")
            CheckAndDeleteFromCommandList("mouse clock ten", "Global")
            CheckAndDeleteFromCommandList("mouse clock eleven", "Global")
            CheckAndDeleteFromCommandList("mouse clock twelve", "Global")

        End If

        'Write it to the File
        WriteCommandsToFile()

        'Pass it to L&D
        'Since we changed the Commandlist, we need to rebuild
        '  the Modifier and Base Grammars and their rules.
        'This acts like a kind of compile.
        LoadDefaultCnCGrammar()

        'populate the phrase tree
        PopulatePhraseTree()
    End Sub

#End Region

    'Perform the setting of the Mouse Cursor to its appropriate location
    Public Sub SetCursorAt(ByVal StartPos As System.Drawing.Point, ByVal yOffset As Integer, ByVal xOffset As Integer, ByVal espWindow As Boolean)
        ' Each offset moves only its own axis and only when above zero; a zero or negative offset
        ' leaves that coordinate at StartPos unchanged. Note that yOffset comes before xOffset in
        ' the parameter list.
        Dim WorkPos As System.Drawing.Point = StartPos
        If espWindow Then
            ' In window mode the form's screen position is added only alongside a positive offset.
            ' For example, with Left 100, StartPos.X 20 and xOffset 5, X becomes 125, but with
            ' xOffset 0 X stays 20.
            If xOffset > 0 Then WorkPos.X = Me.Left + StartPos.X + xOffset
            If yOffset > 0 Then WorkPos.Y = Me.Top + StartPos.Y + yOffset
        Else
            If xOffset > 0 Then WorkPos.X = StartPos.X + xOffset
            If yOffset > 0 Then WorkPos.Y = StartPos.Y + yOffset
        End If
        ' Setting Cursor.Position moves the real pointer in screen coordinates at once.
        System.Windows.Forms.Cursor.Position = WorkPos

    End Sub

#Region "Tutorials"

    Private Sub cmdTutorial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTutorial.Click

        ' A new non-modal tutorial form is made on every click, so several can be open at once.
        Dim TutorialChild As New frmTutorial

        TutorialChild.Show()
    End Sub

    Public Function GetTutorialsURL() As String
        GetTutorialsURL = HelpTutorialsURL
    End Function
    Public Sub SetTutorial(ByVal TempTopic As Integer)
        TutorialTopic = TempTopic
        ' Choosing a topic always restarts it at lesson 1, step 1.
        TutorialLesson = 1
        TutorialStep = 1

    End Sub
#End Region

End Class
