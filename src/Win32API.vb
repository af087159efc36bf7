Option Strict Off
Option Explicit On

''' <summary>
''' Values for the nCmdShow argument of ShowWindow; ForceForegroundWindow uses SW_SHOWNORMAL.
''' </summary>
Public Enum ShowWindows As Integer
    SW_HIDE = 0
    SW_SHOWNORMAL = 1
    SW_SHOWMINIMIZED = 2
    SW_SHOWMAXIMIZED = 3
End Enum

''' <summary>
''' The user32 and gdi32 functions that the forms call on other windows: the foreground window
''' and its title, messages, key input and the window region of a skin.
''' </summary>
Public Class Win32API

    ''' <summary>
    ''' Modes for CombineRegion's fnCombineMode, which sets how the two source regions are merged
    ''' into the destination.
    ''' </summary>
    Public Enum CombineRegionOptions As Integer
        RGN_AND = 1
        RGN_OR = 2
        RGN_XOR = 3
        RGN_DIFF = 4
        RGN_COPY = 5
    End Enum

    Public Declare Function GetForegroundWindow Lib "user32" () As IntPtr
    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hWnd As IntPtr) As Boolean
    Public Declare Function BringWindowToTop Lib "user32" (ByVal hWnd As IntPtr) As Boolean
    Public Declare Function ShowWindow Lib "user32" (ByVal hWnd As IntPtr, ByVal nCmdShow As ShowWindows) As Boolean
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Long, ByVal wMsg As Integer, ByVal wParam As Long, ByVal lParam As Long) As Long
    Public Declare Function WindowFromPoint Lib "user32" (ByVal x As Integer, ByVal y As Integer) As IntPtr
    ''' <summary>
    ''' With uMapType 0, a virtual-key code is mapped to its scan code; MySendKeys keeps only the
    ''' low byte for keybd_event's bScan.
    ''' </summary>
    Public Declare Function MapVirtualKey Lib "user32" Alias "MapVirtualKeyA" (ByVal uCode As Integer, ByVal uMapType As Integer) As Integer
    ''' <summary>
    ''' MySendKeys passes dwFlags as 0 for a press, 2 for a release, with 1 added for extended keys.
    ''' </summary>
    Public Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)
    Private Declare Function GetWindowTextLength Lib "user32" Alias "GetWindowTextLengthA" (ByVal hWnd As IntPtr) As Integer
    Private Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hWnd As IntPtr, ByVal lpString As System.Text.StringBuilder, ByVal nMaxCount As Integer) As Integer

    ''' <summary>
    ''' After a successful call, the system owns hRgn, so the caller must not pass that region to
    ''' DeleteObject.
    ''' </summary>
    Public Declare Function SetWindowRegion Lib "user32" Alias "SetWindowRgn" (ByVal hWnd As IntPtr, ByVal hRgn As IntPtr, ByVal bRedraw As Boolean) As Integer
    Public Declare Function CreateRectangleRegion Lib "gdi32" Alias "CreateRectRgn" (ByVal nLeftRect As Integer, ByVal nTopRect As Integer, ByVal nRightRect As Integer, ByVal nBottomRect As Integer) As IntPtr
    ''' <summary>
    ''' The result is written into hrgnDest, which must already be an existing region.
    ''' </summary>
    Public Declare Function CombineRegion Lib "gdi32" Alias "CombineRgn" (ByVal hrgnDest As IntPtr, ByVal hrgnSrc1 As IntPtr, ByVal hrgnSrc2 As IntPtr, ByVal fnCombineMode As CombineRegionOptions) As Integer
    Public Declare Function DeleteObject Lib "gdi32" (ByVal hObject As IntPtr) As Boolean

    Public Shared Function GetTitlebarText(ByVal hWnd As IntPtr) As String
        ' The +1 leaves room for the terminating null, since nMaxCount counts it; a title of
        ' length 0 gives capacity 1 and returns "".
        Dim Title As New System.Text.StringBuilder(GetWindowTextLength(hWnd) + 1)
        GetWindowText(hWnd, Title, Title.Capacity)
        Return Title.ToString()
    End Function

    ''' <summary>
    ''' Restores the window if needed, then brings it to the front and gives it the input focus.
    ''' </summary>
    Public Shared Sub ForceForegroundWindow(ByVal hWnd As IntPtr)
        ' The early exit keeps a maximized foreground window from being restored to normal size by
        ' the next call.
        If GetForegroundWindow() = hWnd Then Exit Sub
        ShowWindow(hWnd, ShowWindows.SW_SHOWNORMAL)
        SetForegroundWindow(hWnd)
        BringWindowToTop(hWnd)
    End Sub

End Class
