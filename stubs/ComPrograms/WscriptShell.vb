' Stand-in for the Windows Script Host's COM program "Wscript.Shell", which Linux lacks.
' Calsarex creates it with CreateObject("Wscript.Shell") only to find the Documents folder
' through SpecialFolders("MyDocuments").

Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("Wscript.Shell")>
Public Class WshShell
    Public ReadOnly Property SpecialFolders As WshSpecialFolders = New WshSpecialFolders()
End Class

''' <summary>The shell's special folders, looked up by name as in WSH.</summary>
<ComVisible(True)>
Public Class WshSpecialFolders
    ''' <summary>The folder's path; as in WSH, an unknown name gives an empty string.</summary>
    Default Public ReadOnly Property Item(Name As String) As String
        Get
            If String.Equals(Name, "MyDocuments", StringComparison.OrdinalIgnoreCase) Then
                Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            End If
            Return ""
        End Get
    End Property
End Class
