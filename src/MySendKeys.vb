Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports Calsarex

Namespace Global.KeyActionSendKeyNamespace

    ''' <summary>
    ''' Types a key string into the foreground window through keybd_event. Plain characters are
    ''' typed on the US layout, {Name} or {Name,count,hold,pause} presses a named key, and ^( +( %(
    ''' @( ... ) hold Ctrl, Shift, Alt or the left Win key over a group. Example:
    ''' "^(+({Left,1,10,100})){Delete}" selects the word to the left and deletes it.
    ''' </summary>
    Public Class MySendKeys

        Private Const KEYEVENTF_EXTENDEDKEY As Integer = 1
        Private Const KEYEVENTF_KEYUP As Integer = 2
        Private Const VK_SHIFT As Integer = 16

        ' ^ Ctrl, + Shift, % Alt, @ left Win.
        Private Const ModifierChars As String = "^+%@"
        Private Shared ReadOnly ModifierKeys() As Integer = {17, 16, 18, 91}

        ' US layout punctuation: key PunctKeys(n) types PlainPunct(n), or ShiftedPunct(n) with Shift.
        ' The digits 0-9 type ShiftedDigits with Shift.
        Private Const PlainPunct As String = "`-=[]\;',./"
        Private Const ShiftedPunct As String = "~_+{}|:""<>?"
        Private Shared ReadOnly PunctKeys() As Integer = {192, 189, 187, 219, 221, 220, 186, 222, 188, 190, 191}
        Private Const ShiftedDigits As String = ")!@#$%^&*("

        ' Named keys, matched ignoring case. F1-F12 are added below.
        Private Shared ReadOnly Names As Dictionary(Of String, Integer) = MakeNames()
        ' Names that type a character, for characters the caller has to escape.
        Private Shared ReadOnly Escapes As Dictionary(Of String, String) = MakeEscapes()

        Private Shared Function MakeNames() As Dictionary(Of String, Integer)
            Dim t As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            For Each pair As String In Split("Enter=13 Tab=9 Backspace=8 Esc=27 Escape=27 Spacebar=32 " & _
                    "Del=46 Delete=46 Home=36 End=35 PgUp=33 PgDn=34 Up=38 Down=40 Left=37 Right=39", " ")
                t.Add(Split(pair, "=")(0), CInt(Split(pair, "=")(1)))
            Next
            For n As Integer = 1 To 12
                t.Add("F" & n, 111 + n)
            Next
            Return t
        End Function

        Private Shared Function MakeEscapes() As Dictionary(Of String, String)
            Dim t As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            t.Add("At", "@") : t.Add("Plus", "+") : t.Add("Percent", "%") : t.Add("Caret", "^")
            t.Add("Tilde", "~") : t.Add("Leftbrace", "{") : t.Add("Hyphen", "-")
            Return t
        End Function

        ''' <summary>
        ''' Sends Keys. The whole string is checked before any key goes down, so a syntax error
        ''' (ArgumentException) never leaves a modifier held.
        ''' </summary>
        Public Shared Sub Send(ByVal Keys As String)
            Dim Events As New List(Of Integer())   ' each is {vk, flags, ms to wait after}
            Dim i As Integer = 0
            Parse(Keys & "", i, False, False, Events)
            For Each ev As Integer() In Events
                Win32API.keybd_event(CByte(ev(0)), CByte(Win32API.MapVirtualKey(ev(0), 0) And &HFF), ev(1), 0)
                If ev(2) > 0 Then System.Threading.Thread.Sleep(ev(2))
            Next
        End Sub

        ' Reads from i up to the ")" closing the group (InGroup) or to the end of the string.
        ' Shifted is True inside a +( group, where characters need no Shift of their own.
        Private Shared Sub Parse(ByVal s As String, ByRef i As Integer, ByVal InGroup As Boolean, ByVal Shifted As Boolean, ByVal Events As List(Of Integer()))
            Do While i < s.Length
                Dim c As Char = s(i)
                Dim m As Integer = ModifierChars.IndexOf(c)
                If m >= 0 AndAlso i + 1 < s.Length AndAlso s(i + 1) = "("c Then
                    i += 2
                    AddKey(Events, ModifierKeys(m), False)
                    Parse(s, i, True, Shifted Or ModifierKeys(m) = VK_SHIFT, Events)
                    AddKey(Events, ModifierKeys(m), True)
                ElseIf c = ")"c Then
                    If Not InGroup Then Throw New ArgumentException("Unexpected "")"" at position " & (i + 1) & " in: " & s)
                    i += 1
                    Exit Sub
                ElseIf c = "{"c Then
                    ' Searching from i + 2 lets "{}}" name the "}" key.
                    Dim e As Integer = s.IndexOf("}"c, Math.Min(i + 2, s.Length))
                    If e < 0 Then Throw New ArgumentException("Missing ""}"" after position " & (i + 1) & " in: " & s)
                    PressNamed(s.Substring(i + 1, e - i - 1), Shifted, Events)
                    i = e + 1
                Else
                    PressChar(c, Shifted, 1, 0, 0, Events)
                    i += 1
                End If
            Loop
            If InGroup Then Throw New ArgumentException("Missing "")"" in: " & s)
        End Sub

        ' Name, or Name,count[,hold ms[,pause ms]]. A single character is that character's key.
        Private Shared Sub PressNamed(ByVal Inner As String, ByVal Shifted As Boolean, ByVal Events As List(Of Integer()))
            Dim Parts() As String = If(Inner.Length = 1, New String() {Inner}, Split(Inner, ","))
            Dim Name As String = If(Parts(0).Length > 1, Trim(Parts(0)), Parts(0))
            If Parts.Length > 4 Then Throw New ArgumentException("Too many values in {" & Inner & "}")
            Dim Nums(3) As Integer
            Nums(1) = 1
            For p As Integer = 1 To Parts.Length - 1
                If Not Integer.TryParse(Trim(Parts(p)), Nums(p)) OrElse Nums(p) < 0 Then
                    Throw New ArgumentException("Bad number in {" & Inner & "}")
                End If
            Next
            If Name.Length = 1 Then
                PressChar(Name(0), Shifted, Nums(1), Nums(2), Nums(3), Events)
            ElseIf Escapes.ContainsKey(Name) Then
                PressChar(Escapes(Name)(0), Shifted, Nums(1), Nums(2), Nums(3), Events)
            ElseIf Names.ContainsKey(Name) Then
                Press(Names(Name), False, Nums(1), Nums(2), Nums(3), Events)
            Else
                Throw New ArgumentException("Unknown key {" & Inner & "}")
            End If
        End Sub

        ' Finds the key and Shift state that type c on the US layout.
        Private Shared Sub PressChar(ByVal c As Char, ByVal Shifted As Boolean, ByVal Count As Integer, ByVal Hold As Integer, ByVal Pause As Integer, ByVal Events As List(Of Integer()))
            Dim Vk As Integer = 0
            Dim NeedShift As Boolean = False
            Dim k As Integer
            If c >= "a"c AndAlso c <= "z"c OrElse c >= "0"c AndAlso c <= "9"c Then
                Vk = AscW(Char.ToUpperInvariant(c))
            ElseIf c >= "A"c AndAlso c <= "Z"c Then
                Vk = AscW(c) : NeedShift = True
            ElseIf c = " "c OrElse c = vbTab Then
                Vk = AscW(c)
            ElseIf c = vbLf Then
                Vk = 13                                 ' a line break is Enter
            ElseIf c = vbCr Then
                Exit Sub                                ' the vbLf of vbCrLf gives the Enter
            ElseIf PlainPunct.IndexOf(c) >= 0 Then
                Vk = PunctKeys(PlainPunct.IndexOf(c))
            ElseIf ShiftedPunct.IndexOf(c) >= 0 Then
                Vk = PunctKeys(ShiftedPunct.IndexOf(c)) : NeedShift = True
            Else
                k = ShiftedDigits.IndexOf(c)
                If k < 0 Then Throw New ArgumentException("No key types the character '" & c & "'")
                Vk = 48 + k : NeedShift = True
            End If
            Press(Vk, NeedShift AndAlso Not Shifted, Count, Hold, Pause, Events)
        End Sub

        ' Count presses of Vk: down, Hold ms, up, Pause ms; Shift around each one if WithShift.
        Private Shared Sub Press(ByVal Vk As Integer, ByVal WithShift As Boolean, ByVal Count As Integer, ByVal Hold As Integer, ByVal Pause As Integer, ByVal Events As List(Of Integer()))
            For n As Integer = 1 To Count
                If WithShift Then AddKey(Events, VK_SHIFT, False)
                AddKey(Events, Vk, False)
                Events(Events.Count - 1)(2) = Hold
                AddKey(Events, Vk, True)
                If WithShift Then AddKey(Events, VK_SHIFT, True)
                Events(Events.Count - 1)(2) = Pause
            Next
        End Sub

        ' Arrows, Home, End, PgUp, PgDn, Ins and Del are extended keys.
        Private Shared Sub AddKey(ByVal Events As List(Of Integer()), ByVal Vk As Integer, ByVal Up As Boolean)
            Dim Flags As Integer = If(Up, KEYEVENTF_KEYUP, 0)
            If Vk >= 33 AndAlso Vk <= 40 OrElse Vk = 45 OrElse Vk = 46 Then Flags = Flags Or KEYEVENTF_EXTENDEDKEY
            Events.Add(New Integer() {Vk, Flags, 0})
        End Sub

    End Class

End Namespace
