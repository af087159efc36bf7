''' <summary>
''' Holds the layout of one visual skin: image file paths, the pixel sizes of the full and small
''' base images, the offsets and sizes of the status bar, microphone indicators, audio meter, menu
''' and exit buttons and tabs, and a name and author. The constructor is the only place that joins
''' image names to the skin directory, after turning the directory's backslashes into the platform's
''' separator. Every getter hands back what is stored, and every setter overwrites it exactly as
''' given. Sizes are kept as Points, with X meaning width and Y meaning height.
''' </summary>
Public Class Skins

    'main skin variables
    Private Name As String
    Private BaseImage As String
    Private BaseImageSize As Point
    Private SmallBaseImage As String
    Private SmallBaseImageSize As Point
    Private StatusBarOffset As Point
    Private StatusBarSize As Point
    Private MicOnOffset As Point
    Private MicOffOffset As Point
    Private AudioMeterOffset As Point
    Private AudioMeterSize As Point
    Private MenuImage As String
    Private MenuDownImage As String
    Private MenuOverImage As String
    Private MenuImageOffset As Point
    Private ExitImage As String
    Private ExitOverImage As String
    Private ExitImageOffset As Point
    Private TabsOffset As Point
    Private AuthorName As String


    ''' <summary>
    ''' tSkinDirectory must already end with a separator, because each image name is appended to it
    ''' directly with nothing added in between; for example "skins\blue\" and "base.png" become
    ''' "skins/blue/base.png" on a system whose separator is "/". Only the directory is converted,
    ''' so a backslash inside an image-name argument stays as passed.
    ''' </summary>
    Public Sub New(ByVal tSkinDirectory As String, ByVal tName As String, ByVal tBaseImage As String, ByVal tBaseImageSize As Point, _
                   ByVal tSmallBaseImage As String, ByVal tSmallBaseImageSize As Point, _
                   ByVal tStatusBarOffset As Point, ByVal tStatusBarSize As Point, _
                   ByVal tMicOnOffset As Point, ByVal tMicOffOffset As Point, _
                   ByVal tAudioMeterOffset As Point, ByVal tAudioMeterSize As Point, _
                   ByVal tMenuImage As String, ByVal tMenuDownImage As String, ByVal tMenuOverImage As String, ByVal tMenuImageOffset As Point, _
                   ByVal tExitImage As String, ByVal tExitOverImage As String, ByVal tExitImageOffset As Point, _
                   ByVal tTabsOffset As Point, ByVal tAuthorName As String)

        ' Image.FromFile takes only the platform's own separator.
        tSkinDirectory = tSkinDirectory.Replace("\", System.IO.Path.DirectorySeparatorChar)
        ' Point arguments are stored unchanged; only the six image strings get the directory
        ' prefix.
        Name = tName
        BaseImage = tSkinDirectory & tBaseImage
        BaseImageSize = tBaseImageSize
        SmallBaseImage = tSkinDirectory & tSmallBaseImage
        SmallBaseImageSize = tSmallBaseImageSize
        StatusBarOffset = tStatusBarOffset
        StatusBarSize = tStatusBarSize
        MicOnOffset = tMicOnOffset
        MicOffOffset = tMicOffOffset
        AudioMeterOffset = tAudioMeterOffset
        AudioMeterSize = tAudioMeterSize
        MenuImage = tSkinDirectory & tMenuImage
        MenuDownImage = tSkinDirectory & tMenuDownImage
        MenuOverImage = tSkinDirectory & tMenuOverImage
        MenuImageOffset = tMenuImageOffset
        ExitImage = tSkinDirectory & tExitImage
        ExitOverImage = tSkinDirectory & tExitOverImage
        ExitImageOffset = tExitImageOffset
        TabsOffset = tTabsOffset
        AuthorName = tAuthorName

    End Sub

    Public Function GetName() As String
        GetName = Name
    End Function

    Public Sub SetName(ByVal tName As String)
        Name = tName
    End Sub

    Public Function GetBaseImage() As String
        GetBaseImage = BaseImage
    End Function

    Public Function GetSmallBaseImage() As String
        GetSmallBaseImage = SmallBaseImage
    End Function

    ''' <summary>
    ''' Unlike the constructor, this stores the string as given, so the caller must pass a full path
    ''' that already includes the skin directory.
    ''' </summary>
    Public Sub SetBaseImage(ByVal tBaseImage As String)
        BaseImage = tBaseImage
    End Sub

    Public Function GetMicOnOffset() As Point
        GetMicOnOffset = MicOnOffset
    End Function

    Public Function GetMicOffOffset() As Point
        GetMicOffOffset = MicOffOffset
    End Function

    Public Function GetAudioMeterOffset() As Point
        GetAudioMeterOffset = AudioMeterOffset
    End Function

    Public Function GetAudioMeterSize() As Point
        GetAudioMeterSize = AudioMeterSize
    End Function

    Public Function GetTabsOffset() As Point
        GetTabsOffset = TabsOffset
    End Function

    Public Function GetBaseImageSize() As Point
        GetBaseImageSize = BaseImageSize
    End Function

    ''' <summary>
    ''' Height is read from Y and width from X of the stored size, the same convention
    ''' SetBaseImageSize uses when it writes tX and tY.
    ''' </summary>
    Public Function GetBaseImageHeight() As Integer
        GetBaseImageHeight = BaseImageSize.Y
    End Function

    Public Function GetBaseImageWidth() As Integer
        GetBaseImageWidth = BaseImageSize.X
    End Function

    Public Function GetSmallBaseImageHeight() As Integer
        GetSmallBaseImageHeight = SmallBaseImageSize.Y
    End Function

    Public Function GetSmallBaseImageWidth() As Integer
        GetSmallBaseImageWidth = SmallBaseImageSize.X
    End Function

    ''' <summary>
    ''' Writes both parts of the stored size in place; tX becomes the width and tY the height that
    ''' the width and height getters return.
    ''' </summary>
    Public Sub SetBaseImageSize(ByVal tX As Integer, ByVal tY As Integer)
        BaseImageSize.X = tX
        BaseImageSize.Y = tY
    End Sub

    ''' <summary>
    ''' Same convention as SetBaseImageSize, applied to the small base image size.
    ''' </summary>
    Public Sub SetSmallBaseImageSize(ByVal tX As Integer, ByVal tY As Integer)
        SmallBaseImageSize.X = tX
        SmallBaseImageSize.Y = tY
    End Sub

    Public Function GetMenuImage() As String
        GetMenuImage = MenuImage
    End Function

    ''' <summary>
    ''' Like SetBaseImage, no directory is prepended here, so pass the full path.
    ''' </summary>
    Public Sub SetMenuImage(ByVal tMenuImage As String)
        MenuImage = tMenuImage
    End Sub

    Public Function GetMenuDownImage() As String
        GetMenuDownImage = MenuDownImage
    End Function

    Public Sub SetMenuDownImage(ByVal tMenuDownImage As String)
        MenuDownImage = tMenuDownImage
    End Sub

    Public Function GetMenuOverImage() As String
        GetMenuOverImage = MenuOverImage
    End Function

    Public Sub SetMenuOverImage(ByVal tMenuOverImage As String)
        MenuOverImage = tMenuOverImage
    End Sub

    Public Sub SetMenuImageOffset(ByVal tX As Integer, ByVal tY As Integer)
        MenuImageOffset.X = tX
        MenuImageOffset.Y = tY
    End Sub

    ''' <summary>
    ''' The offset can move independently of StatusBarSize, which has no setter and keeps its
    ''' constructor value.
    ''' </summary>
    Public Sub SetStatusBarOffset(ByVal tX As Integer, ByVal tY As Integer)
        StatusBarOffset.X = tX
        StatusBarOffset.Y = tY
    End Sub

    Public Function GetStatusBarOffset() As Point
        GetStatusBarOffset = StatusBarOffset
    End Function

    Public Function GetStatusBarSize() As Point
        GetStatusBarSize = StatusBarSize
    End Function

    Public Function GetExitImage() As String
        GetExitImage = ExitImage
    End Function

    ''' <summary>
    ''' Stored as given, without the skin directory the constructor added, so pass the full path.
    ''' </summary>
    Public Sub SetExitImage(ByVal tExitImage As String)
        ExitImage = tExitImage
    End Sub

    Public Function GetExitOverImage() As String
        GetExitOverImage = ExitOverImage
    End Function

    Public Sub SetExitOverImage(ByVal tExitOverImage As String)
        ExitOverImage = tExitOverImage
    End Sub

    Public Sub SetExitImageOffset(ByVal tX As Integer, ByVal tY As Integer)
        ExitImageOffset.X = tX
        ExitImageOffset.Y = tY
    End Sub

    Public Function GetAuthorName() As String
        GetAuthorName = AuthorName
    End Function

    Public Sub SetAuthorName(ByVal tAuthorName As String)
        AuthorName = tAuthorName
    End Sub

End Class
