''' <summary>
''' Holds one command's settings and turns them into a tab-separated line through GetString, which
''' passes the key text through PrepareKeys so line breaks and double hyphens become tokens.
''' GetRuleName derives a rule name from the phrase, and the Get and Set pairs expose the fields,
''' except Priority, which only the constructor sets.
''' </summary>
Public Class CommandClass
    Dim ID As Long
    Dim Name As String
    Dim comType As Char
    Dim Phrase As String
    Dim Noun As String
    Dim DirectX As Boolean
    Dim Misc As Boolean
    Dim Keys As String
    Dim Priority As Integer
    Dim Status As Char
    Dim Confirm As Boolean
    Dim Scope As String
    Dim Say As String


    ''' <summary>
    ''' The parameters come in a different order from the fields in GetString's output: Scope, Say
    ''' and Confirm come last here, but Confirm comes before Scope and Say in the serialized line.
    ''' </summary>
    Sub New(ByVal tID As Long, ByVal tName As String, ByVal tcType As Char, ByVal tPhrase As String, ByVal tDirectX As Boolean, ByVal tNoun As String, ByVal tKeys As String, ByVal tMisc As Boolean, ByVal tPriority As Integer, ByVal tStatus As Char, ByVal tScope As String, ByVal tSay As String, ByVal tConfirm As Boolean)
        ID = tID
        Name = tName
        comType = tcType
        Phrase = tPhrase
        DirectX = tDirectX
        Noun = tNoun
        Keys = tKeys
        Misc = tMisc
        Priority = tPriority
        Status = tStatus
        Confirm = tConfirm
        Scope = tScope
        Say = tSay
    End Sub

    ''' <summary>
    ''' Every field, including Say, is followed by a tab, so the line ends with a tab. Booleans are
    ''' written as True or False through string concatenation.
    ''' </summary>
    Function GetString() As String
        Dim Result As String = ""
        Result &= ID & vbTab
        Result &= Name & vbTab
        Result &= comType & vbTab
        Result &= Phrase & vbTab
        Result &= DirectX & vbTab
        Result &= Noun & vbTab
        ' PrepareKeys adds its own trailing tab, so no tab is added here.
        Result &= PrepareKeys()
        Result &= Misc & vbTab
        Result &= Priority & vbTab
        Result &= Status & vbTab
        Result &= Confirm & vbTab
        Result &= Scope & vbTab
        Result &= Say & vbTab

        Return Result
    End Function

    Private Function PrepareKeys() As String
        Dim Result As String
        Result = Keys

        Result = Replace(Result, vbCrLf, "{Enter}") & vbTab
        ' Replace works left to right without overlap, so "---" becomes "{Hyphen}{Hyphen}-" and a
        ' single hyphen stays unchanged. Example: "a--b" followed by CRLF becomes
        ' "a{Hyphen}{Hyphen}b{Enter}" plus a tab.
        Result = Replace(Result, "--", "{Hyphen}{Hyphen}")

        Return Result
    End Function

    Function GetRuleName() As String

        'take the phrase and make it into the rulename
        'chop the plus signs, hyphens, spaces, and qmarks
        Dim Result As String = ""

        Result = Phrase

        ' Trims the outer spaces, then removes every plus sign and question mark. Spaces inside
        ' the phrase are kept.
        Result = Replace(Replace(RTrim(LTrim(Result)), "+", ""), "?", "")

        ' Example: " jump-left? " becomes "jump-left" and then "jumpleft". The last Trim removes
        ' any spaces left at the edges once hyphens there are gone.
        Result = Trim(Replace(Result, "-", ""))

        Return Result

    End Function

    ''' <summary>
    ''' The Long ID is converted implicitly to a String.
    ''' </summary>
    Function GetID() As String

        Return ID

    End Function

    Function GetName() As String

        Return Name

    End Function

    Sub SetName(ByVal tName As String)

        Name = tName

    End Sub

    Function GetcomType() As Char

        Return comType

    End Function

    Sub SetcomType(ByVal tcomType As Char)

        comType = tcomType

    End Sub

    Function GetPhrase() As String

        Return Phrase

    End Function

    Sub SetPhrase(ByVal tPhrase As String)

        Phrase = tPhrase

    End Sub

    Function GetDirectX() As Boolean

        Return DirectX

    End Function

    Sub SetDirectX(ByVal tDirectX As Boolean)

        DirectX = tDirectX

    End Sub

    Function GetNoun() As String

        Return Noun

    End Function

    Sub SetNoun(ByVal tNoun As String)

        Noun = tNoun

    End Sub

    Function GetKeys() As String

        Return Keys

    End Function

    Sub SetKeys(ByVal tKeys As String)

        Keys = tKeys

    End Sub

    Function GetMisc() As Boolean

        Return Misc

    End Function

    Sub SetMisc(ByVal tMisc As Boolean)

        Misc = tMisc

    End Sub

    Function GetPriority() As Integer

        Return Priority

    End Function

    Function GetStatus() As Char

        Return Status

    End Function

    Sub SetStatus(ByVal tStatus As Char)

        Status = tStatus

    End Sub

    Function GetConfirm() As Boolean

        Return Confirm

    End Function

    Sub SetConfirm(ByVal tConfirm As Boolean)

        Confirm = tConfirm

    End Sub

    Function GetScope() As String

        Return Scope

    End Function

    Sub SetScope(ByVal tScope As String)

        Scope = tScope

    End Sub

    Function GetSay() As String

        Return Say

    End Function

    Sub SetSay(ByVal tSay As String)

        Say = tSay

    End Sub

End Class
