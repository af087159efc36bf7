Imports System.Linq
Imports KeyActionSendKeyNamespace

''' <summary>
''' The key-string syntax of MySendKeys.Send, read back from the win32 log's "key &lt;vk&gt; down|up"
''' lines, written here as +vk for down and -vk for up.
''' </summary>
<TestFixture>
Public Class SendKeysTests

    <SetUp>
    Public Sub LogToTheRunsLog()
        ' MySendKeys writes to the log named by WIN32_STUB_LOG, relative to Folder.
        Environment.CurrentDirectory = Folder
        Environment.SetEnvironmentVariable("WIN32_STUB_LOG", Win32Log)
    End Sub

    Private Function Sent(ByVal Keys As String) As String
        File.WriteAllText(Win32Log, "")
        MySendKeys.Send(Keys)
        ' Each line "key 17 down" becomes "+17". Any line not ending in " down" is counted as an
        ' up.
        Return String.Join(" ", Win32Lines().Select(Function(Line) If(Line.EndsWith(" down"), "+", "-") & Line.Split(" "c)(1)))
    End Function

    <Test>
    Public Sub AModifierIsHeldOverItsGroupAndCapitalsGetShift()
        ' Ctrl and Shift stay held over the whole group; {Left,1,10,100} sends Left once, and
        ' Delete follows after both modifiers are released.
        Assert.AreEqual("+17 +16 +37 -37 -16 -17 +46 -46", Sent("^(+({Left,1,10,100})){Delete}"))
        Assert.AreEqual("+18 +67 -67 -18 +68 -68", Sent("%(c)d"))
        ' @ holds the Windows key (91).
        Assert.AreEqual("+91 +82 -82 -91", Sent("@(r)"))
        ' A capital letter is wrapped in Shift, while a lower-case one is not.
        Assert.AreEqual("+65 -65 +16 +66 -66 -16", Sent("aB"))
        ' An explicit Shift around a capital is not doubled.
        Assert.AreEqual("+16 +66 -66 -16", Sent("+(B)"))
    End Sub

    <Test>
    Public Sub ACountRepeatsANamedKeyWhoseNameIgnoresCase()
        Assert.AreEqual("+13 -13 +13 -13", Sent("{Enter,2}"))
        ' The count repeats the key; extra numbers after it change nothing, and names match in any
        ' case.
        Assert.AreEqual("+9 -9 +9 -9 +9 -9 +34 -34 +123 -123", Sent("{tab,3,0,0}{PGDN}{f12}"))
    End Sub

    <Test>
    Public Sub EscapesTypeTheCharactersThatTheSyntaxUses()
        ' Escaped characters send their key, shifted where the character needs it.
        Assert.AreEqual("+16 +57 -57 -16 +16 +48 -48 -16 +16 +50 -50 -16 +16 +187 -187 -16 +16 +53 -53 -16",
                        Sent("{(}{)}{At}{Plus}{Percent}"))
        ' {Hyphen} is the one unshifted key here.
        Assert.AreEqual("+16 +54 -54 -16 +16 +192 -192 -16 +16 +219 -219 -16 +189 -189 +16 +221 -221 -16",
                        Sent("{Caret}{Tilde}{Leftbrace}{Hyphen}{}}"))
    End Sub

    <Test>
    Public Sub AnUnknownNameOrAnUnbalancedGroupSendsNoKey()
        ' Each string fails to parse, and no key is logged. Even the valid "^(a)" before {Bogus}
        ' is never sent, so parsing finishes before sending.
        For Each Keys As String In {"^(a){Bogus}", "^(a", "a)", "{Enter"}
            File.WriteAllText(Win32Log, "")
            Assert.Throws(Of ArgumentException)(Sub() MySendKeys.Send(Keys), Keys)
            Assert.IsEmpty(Win32Lines(), Keys)
        Next
    End Sub

End Class
