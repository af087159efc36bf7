' Reads a skin's layout from Files.xml, shapes the window from the skin bitmaps by cutting out
' pixels of one colour, and places the form's controls where the skin says. Any failure, or
' choosing the "Windows" entry, falls through to a plain bordered layout with fixed positions.
' BigRegion and SmallRegion persist between loads, and the window only ever receives copies of
' them. The skin list handlers preview and apply a skin by folder name. The dialog-item code adds
' list entries to the command list, saves them, reloads the grammar, rebuilds the tree and then
' selects the application's node, in that order.
Imports System.Runtime.InteropServices
Imports SpeechLib
Imports System.Collections
Imports System.Threading
Imports System.IO
Imports System.Text
Imports System.Xml

Partial Public Class frmMain


    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Returns True only when the skin was read and fully applied. With LoadFromFile False it goes
    ''' straight to ExitAddr, restores the plain layout and returns False. ChangingTheSkin only
    ''' decides whether the spoken confirmation is given.
    ''' </summary>
    Public Function LoadSkin(ByVal LoadFromFile As Boolean, ByVal ChangingTheSkin As Boolean) As Boolean

        If (LoadFromFile = True) Then
            ' From here to Exit Function, any runtime error jumps to LoadError. That covers a
            ' missing file, a missing child element or non-numeric text.
            On Error GoTo LoadError
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.Load(SkinDirectory & "Files.xml")

            Dim node As XmlNode
            Dim nodes As XmlNodeList

            ' Each matching element describes a skin. The loop overwrites the same variables each
            ' pass, so if there are several elements the last one's values reach the Skins
            ' constructor.
            nodes = xmlDoc.SelectNodes("/graphics/name")

            Dim baseImage As String
            Dim BaseImageSize As Point
            Dim SmallBaseImage As String
            Dim SmallBaseImageSize As Point

            Dim StatusBarOffset As Point
            Dim StatusBarSize As Point
            Dim MicOnOffset As Point
            Dim MicOffOffset As Point
            Dim AudioMeterOffset As Point
            Dim AudioMeterSize As Point
            Dim ExitOverImage As String
            Dim ExitButtonLocation As Point
            Dim TabsOffset As Point
            Dim ExitImage As String
            Dim MenuButtonLocation As Point
            Dim AuthorName As String
            Dim TransparentColor As String

            Dim MenuOverImage As String
            Dim MenuDownImage As String
            Dim MenuImage As String
            Dim SkinN As String
            Dim cn As Integer


            For Each node In nodes
                ' Children are read by position, not by element name, so Files.xml must list them
                ' in exactly this order, with Y before X for every point. An XML comment among
                ' them counts as a child and shifts every later value. A missing child makes Item
                ' return Nothing and raises an error that ends at LoadError.
                cn = 0
                SkinN = node.Attributes.GetNamedItem("Skin").Value
                baseImage = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                SmallBaseImage = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                ' InnerText is converted implicitly to Integer, so text such as "12a" raises a
                ' conversion error and the skin is not applied.
                StatusBarOffset.Y = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1
                StatusBarOffset.X = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                StatusBarSize.Y = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1
                StatusBarSize.X = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                MicOnOffset.Y = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1
                MicOnOffset.X = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                MicOffOffset.Y = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1
                MicOffOffset.X = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                AudioMeterOffset.Y = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1
                AudioMeterOffset.X = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                AudioMeterSize.Y = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1
                AudioMeterSize.X = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                MenuImage = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1
                MenuDownImage = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1
                MenuOverImage = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                MenuButtonLocation.Y = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1
                MenuButtonLocation.X = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                ExitImage = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                ExitOverImage = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                ExitButtonLocation.Y = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1
                ExitButtonLocation.X = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                TabsOffset.Y = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1
                TabsOffset.X = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                ' TransparentColor is not handed to Skins; it is only used below to build the
                ' cut-out colour.
                TransparentColor = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

                AuthorName = node.ChildNodes.Item(cn).InnerText
                cn = cn + 1

            Next
            ' BaseImageSize and SmallBaseImageSize are still (0,0) here; they are filled in later
            ' from SkinFormSize after each region is built.
            ApplicationSkin = New Skins(SkinDirectory, SkinN, baseImage, BaseImageSize, _
                                       SmallBaseImage, SmallBaseImageSize, _
                                       StatusBarOffset, StatusBarSize, MicOnOffset, _
                                       MicOffOffset, AudioMeterOffset, AudioMeterSize, _
                                       MenuImage, MenuDownImage, MenuOverImage, _
                                       MenuButtonLocation, ExitImage, ExitOverImage, _
                                       ExitButtonLocation, TabsOffset, _
                                       AuthorName)

            LoadSkin = True

            ' Without a border, the window region alone defines the visible outline.
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

            Me.BackgroundImage = Image.FromFile(ApplicationSkin.GetBaseImage())

            Dim clrTransparent As Color = Color.Transparent
            Dim tstVal3 As Boolean
            Dim TransparentRgb As String()

            tstVal3 = clrTransparent.Equals(Color.White)
            ' TransparentColor is expected as "R,G,B", for example "255,0,255". Fewer than three
            ' parts makes the TransparentRgb index fail and go to LoadError, and Val turns a non-numeric
            ' part into 0.
            TransparentRgb = Split(TransparentColor, ",")

            'This draws the region of the form based on the skin small image to be used
            'when not in full window mode. The regions of a skin loaded before are deleted first.
            Win32API.DeleteObject(SmallRegion)
            Win32API.DeleteObject(BigRegion)
            ' SkinForm leaves the opaque extent in SkinFormSize as a side effect, and the next
            ' line must read it before the second SkinForm call overwrites it. A small image whose
            ' last opaque pixel is at x=180, y=90 gives a small size of 180 by 90.
            SmallRegion = SkinForm(Me, New Bitmap(ApplicationSkin.GetSmallBaseImage), Color.FromArgb(Val(TransparentRgb(0)), Val(TransparentRgb(1)), Val(TransparentRgb(2))))
            ApplicationSkin.SetSmallBaseImageSize(SkinFormSize.X, SkinFormSize.Y)

            Dim EditedImage As Bitmap
            Dim OriginalImage As Bitmap
            Dim GraphicObject As Graphics
            Dim GraphicMeta As Graphics

            OriginalImage = New Bitmap(ApplicationSkin.GetBaseImage)
            Dim xDpi As Single = 1.0F
            Dim yDpi As Single = 1.0F

            'Determine whether the programs needs scaling to the desktop settings.
            GraphicObject = Graphics.FromHwnd(Me.Handle)

            ' Each DPI scale is set back to 1 right after it is measured, so EditedImage has the
            ' original bitmap's size and the skin is not rescaled.
            xDpi = GraphicObject.DpiX.ToString / 96    ' 96 is screen's DPI
            xDpi = 1
            yDpi = GraphicObject.DpiY.ToString / 96    ' 96 is screen's DPI
            yDpi = 1

            GraphicObject.Dispose()
            EditedImage = New Bitmap(CInt(OriginalImage.Width * xDpi), CInt(OriginalImage.Height * yDpi))

            GraphicMeta = Graphics.FromImage(EditedImage)
            GraphicMeta.DrawImage(OriginalImage, 0, 0, EditedImage.Width + 1, EditedImage.Height + 1)

            'This draws the region of the form based on the skin image to be used
            'when in full window mode.
            BigRegion = SkinForm(Me, EditedImage.GetThumbnailImage(EditedImage.Width, EditedImage.Height, Nothing, Nothing), Color.FromArgb(Val(TransparentRgb(0)), Val(TransparentRgb(1)), Val(TransparentRgb(2))))
            GraphicMeta.Dispose()
            EditedImage.Dispose()
            OriginalImage.Dispose()
            ' The full-window size adds a margin to the opaque extent: opaque pixels reaching
            ' 500,400 give a size of 520 by 430.
            ApplicationSkin.SetBaseImageSize(SkinFormSize.X + 20, SkinFormSize.Y + 30)

            'Set the form size to the size of the miniform for the skin.
            Me.Width = CInt(IIf(FullWindow, ApplicationSkin.GetBaseImageWidth(), ApplicationSkin.GetSmallBaseImageWidth()))
            ' FullWindow picks between the big and small sizes. IIf evaluates both getters, so
            ' both sizes must already be set.
            Me.Height = CInt(IIf(FullWindow, ApplicationSkin.GetBaseImageHeight(), ApplicationSkin.GetSmallBaseImageHeight()))

            If (Me.Height + 8 < TabControl1.Height + TabControl1.Top) And 0 Then
                'Not sure about this check.  Seems to have some flaw with some skins.
                'Disabled it for now.

                Voice.Speak("There was a problem Loading the application Skin. " & _
                            " Your monitor DPI setting is too high for this skin image. " & _
                            " I Will use the default Windows interface.", SpeechVoiceSpeakFlags.SVSFlagsAsync)

                MsgBox("There was a problem Loading the application Skin." & vbCrLf & _
                       "Your monitor DPI setting is too high for this skin image." & vbCrLf & _
                       "I Will use the default Windows interface." & vbCrLf & _
                       "H= " & Me.Height & " : T= " & TabControl1.Height + TabControl1.Top)
                SkinName = "Windows"
                GoTo ExitAddr
            End If
            ' The small shape is applied first. In full-window mode the big shape replaces it only
            ' once ThisIsInitialized is True, so during start-up the form keeps the small outline.
            ' Each call gets a fresh copy because the window takes ownership of the region it is
            ' given.
            Win32API.SetWindowRegion(Me.Handle, CopyOfRegion(SmallRegion), 0)

            If FullWindow = True Then
                If ThisIsInitialized = True Then
                    Win32API.SetWindowRegion(Me.Handle, CopyOfRegion(BigRegion), 0)
                Else
                    Win32API.SetWindowRegion(Me.Handle, CopyOfRegion(SmallRegion), 0)
                End If
            Else
                Win32API.SetWindowRegion(Me.Handle, CopyOfRegion(SmallRegion), 0)
            End If

            ' The skinned layout uses btnMenu and btnExit instead of cmdFullWindow; ExitAddr does
            ' the reverse.
            cmdFullWindow.Visible = False
            btnExit.Visible = True

            'Position butExit
            btnExit.Image = Image.FromFile(ApplicationSkin.GetExitImage)
            ' The button is sized to its image, so the skin's picture sets the clickable area.
            btnExit.Width = btnExit.Image.Width
            btnExit.Height = btnExit.Image.Height
            ' The location comes from Files.xml; the size is taken from the image.
            btnExit.Location = ExitButtonLocation

            'Position btnMenu
            btnMenu.Visible = True
            btnMenu.Image = Image.FromFile(ApplicationSkin.GetMenuImage)
            btnMenu.Location = MenuButtonLocation
            btnMenu.Width = btnMenu.Image.Width
            btnMenu.Height = btnMenu.Image.Height

            'Position txtHeard
            txtHeard.Location = ApplicationSkin.GetStatusBarOffset
            ' In the skin's status bar size, X is the width and Y the height.
            txtHeard.Width = ApplicationSkin.GetStatusBarSize.X
            txtHeard.Height = ApplicationSkin.GetStatusBarSize.Y
            txtHeard.BorderStyle = BorderStyle.None

            'position optMic's
            optMicrophoneOn.Location = ApplicationSkin.GetMicOnOffset
            optMicrophoneOff.Location = ApplicationSkin.GetMicOffOffset

            'position GuageAudioLevel
            GuageAudioLevel.Location = ApplicationSkin.GetAudioMeterOffset
            GuageAudioLevel.Width = ApplicationSkin.GetAudioMeterSize.X

            GuageAudioLevel.Height = ApplicationSkin.GetAudioMeterSize.Y

            'Position TabControl1
            TabControl1.Location = ApplicationSkin.GetTabsOffset

            If ChangingTheSkin Then Voice.Speak("New skin has been applied.", SpeechVoiceSpeakFlags.SVSFlagsAsync)

            ' Leaving here keeps the True result and skips the plain-layout code below.
            Exit Function
' After announcing the failure, execution falls through into ExitAddr, so a broken skin leaves the
' plain layout in place and returns False.
LoadError:
            Voice.Speak("Error Loading the Skin.  I Will use the default Windows interface.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Error Loading the Skin.  Will use the default Windows interface.")
        End If

' Reached when LoadFromFile is False, after LoadError, or by the GoTo above. It always returns
' False.
ExitAddr:
        LoadSkin = False

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ' The plain layout has no window region, so a previous skin's shape no longer clips it.
        Win32API.SetWindowRegion(Me.Handle, IntPtr.Zero, True)

        Me.BackgroundImage = Nothing
        ' Height and width are computed before TabControl1 is moved to (4,40) below, so they use
        ' its current position. After a skin, that is the skin's tabs offset. For example, Top 40
        ' and Height 400 give a form height of 470.
        Me.Height = TabControl1.Height + TabControl1.Top + 30
        Me.Width = TabControl1.Width + 24

        'Position butExit
        btnExit.Visible = False
        btnMenu.Visible = False

        'Position TabControl1
        TabControl1.Location = New System.Drawing.Point(4, 40)

        'position GuageAudioLevel
        GuageAudioLevel.Location = New System.Drawing.Point(275, 13)
        GuageAudioLevel.Width = 20
        GuageAudioLevel.Height = 14

        'position optMic's
        optMicrophoneOn.Location = New System.Drawing.Point(88, 5)
        optMicrophoneOff.Location = New System.Drawing.Point(88, 19)

        'Position txtHeard
        txtHeard.Location = New System.Drawing.Point(136, 14)
        txtHeard.Width = 136
        txtHeard.Height = 20
        txtHeard.BorderStyle = BorderStyle.Fixed3D

        cmdFullWindow.Visible = True
        cmdFullWindow.Location = New System.Drawing.Point(16, 8)
    End Function

    ''' <summary>
    ''' Starts from a rectangle covering the whole image and XORs out every pixel whose RGB equals
    ''' the given colour; alpha is ignored. Each cut uses a one-pixel region that is deleted right
    ''' away, and the work grows with the pixel count. The returned region belongs to the caller.
    ''' SkinFormSize ends as the largest zero-based x and y of any non-matching pixel. For a 4 by 3
    ''' image with only pixel (3,0) matching, one pixel is cut out and SkinFormSize becomes (3,2).
    ''' </summary>
    Private Function SkinForm(ByVal form As System.Windows.Forms.Form, _
  ByVal image As System.Drawing.Bitmap, _
  ByVal color As System.Drawing.Color) As System.IntPtr

        Dim region As IntPtr = Win32API.CreateRectangleRegion(0, 0, image.Width, image.Height)

        SkinFormSize.X = 0
        SkinFormSize.Y = 0

        For y As Integer = 0 To image.Height - 1
            For x As Integer = 0 To image.Width - 1
                Dim pixelColor As System.Drawing.Color = image.GetPixel(x, y)
                If pixelColor.R = color.R And pixelColor.G = color.G And pixelColor.B = color.B Then
                    Dim pixelRegion As IntPtr = Win32API.CreateRectangleRegion(x, y, x + 1, y + 1)
                    Win32API.CombineRegion(region, region, pixelRegion, Win32API.CombineRegionOptions.RGN_XOR)
                    Win32API.DeleteObject(pixelRegion)
                Else
                    If x > SkinFormSize.X Then
                        SkinFormSize.X = x
                    End If
                    If y > SkinFormSize.Y Then
                        SkinFormSize.Y = y
                    End If
                End If
            Next x
        Next y

        Return region
    End Function

    ''' <summary>
    ''' SetWindowRgn takes the region it is given and deletes the one it replaces, so the window
    ''' gets a copy and BigRegion and SmallRegion stay valid for the next switch.
    ''' </summary>
    Private Function CopyOfRegion(ByVal Region As IntPtr) As IntPtr
        ' The copy starts as an empty region. RGN_COPY then copies the first source region into it
        ' and ignores the second source, hence IntPtr.Zero.
        CopyOfRegion = Win32API.CreateRectangleRegion(0, 0, 0, 0)
        Win32API.CombineRegion(CopyOfRegion, Region, IntPtr.Zero, Win32API.CombineRegionOptions.RGN_COPY)
    End Function

    ''' <summary>
    ''' The skin folder is the list item's name appended to SkinsDirectory plus a backslash, so
    ''' SkinsDirectory is expected to end with a separator. The "Windows" entry is applied with
    ''' LoadFromFile False. SkinName falls back to "Windows" whenever LoadSkin returns False.
    ''' </summary>
    Private Sub cmdApplySkin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApplySkin.Click
        If lstSkins.SelectedIndex < 0 Then
            Voice.Speak("You must select a skin from the list. Ok?", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("You must select a skin from the list.")
            ' The yellow highlight is cleared to white by lstSkins_SelectedIndexChanged.
            lstSkins.BackColor = Color.Yellow
            Exit Sub
        End If

        SkinDirectory = SkinsDirectory + lstSkins.Items(lstSkins.SelectedIndex) + "\"


        SkinLoaded = LoadSkin(IIf(lstSkins.Items(lstSkins.SelectedIndex) = "Windows", False, True), True)
        SkinName = IIf(SkinLoaded, lstSkins.Items(lstSkins.SelectedIndex), "Windows")
    End Sub

    Private Sub cmdFullWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFullWindow.Click
        btnMenu_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Shows Big.bmp from the selected skin's folder as a preview, with backslashes turned into the
    ''' platform's separator. A missing file or a SelectedIndex of -1 raises an error that ends at
    ''' NoPreview, which hides the picture and says so.
    ''' </summary>
    Private Sub lstSkins_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSkins.SelectedIndexChanged
        On Error GoTo NoPreview
        lstSkins.BackColor = Color.White
        If lstSkins.Items(lstSkins.SelectedIndex) = "Windows" Then
            pictSkin.Visible = False
        Else
            pictSkin.Visible = True
            pictSkin.Image = Image.FromFile((SkinsDirectory + lstSkins.Items(lstSkins.SelectedIndex) + "\Big.bmp").Replace("\", System.IO.Path.DirectorySeparatorChar))
            lblDesigner.Text = ""
        End If

        Exit Sub
NoPreview:
        pictSkin.Visible = False
        Voice.Speak("Sorry.  Preview not available.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
        MsgBox("Sorry.  Preview not available.")
    End Sub

    ''' <summary>
    ''' The GW_HWNDFIRST result is overwritten at once. The walk starts at hwnd's first child and
    ''' follows GW_HWNDNEXT until a zero handle, which is not added. If there is no child, the zero
    ''' handle is added once before the loop ends. After the walk, the GW_HWNDLAST handle for hwnd
    ''' itself is appended.
    ''' </summary>
    Public Function getAllChildWindows(ByVal hwnd As System.IntPtr) As Microsoft.VisualBasic.Collection
        Dim cwHwnds As New Microsoft.VisualBasic.Collection
        Dim h_Temp As IntPtr

        h_Temp = GetWindow(hwnd, GW_HWNDFIRST)

        h_Temp = GetWindow(hwnd, GW_CHILD)

        Do
            If h_Temp.ToInt32 <> hwnd.ToInt32 Then
                cwHwnds.Add(h_Temp, Nothing, Nothing)

                h_Temp = GetWindow(h_Temp, GW_HWNDNEXT)
            End If
        Loop While h_Temp.ToInt32 <> 0

        h_Temp = GetWindow(hwnd, GW_HWNDLAST)

        cwHwnds.Add(h_Temp, Nothing, Nothing)

        getAllChildWindows = cwHwnds
    End Function

    ''' <summary>
    ''' Decodes the first nLen bytes as ASCII; bytes above 127 become "?". An nLen beyond the buffer
    ''' length throws.
    ''' </summary>
    Function BytesToString(ByVal buf() As Byte, ByVal nLen As Integer) As String
        BytesToString = New System.Text.ASCIIEncoding().GetString(buf, 0, nLen)
    End Function

    ''' <summary>
    ''' Order matters: entries are added, saved, merged into the grammar and the tree is rebuilt
    ''' before the tree is searched, because PopulatePhraseTree replaces the nodes being searched.
    ''' </summary>
    Private Sub AddTheseDialogItems()
        Dim loopSDI As Integer
        Dim szAppName As String
        Dim szItemType As String
        Dim NodeCount As Integer
        Dim NodeNumber As Integer
        Dim comparedItem As String


        'Add dialog items
        For loopSDI = 0 To lstDialogItems.Items.Count - 1 Step 1

            ' Items default to type "L". Only items that DialogListTypes maps to "iTunes" become
            ' "I".
            szItemType = "L"

            If DialogListTypes.Contains(lstDialogItems.Items(loopSDI)) Then
                If DialogListTypes(lstDialogItems.Items(loopSDI)) = "iTunes" Then
                    szItemType = "I"
                End If
            End If

            ' The phrase is stored lowercased and trimmed. The scope is the active application's
            ' text when btnDialogSpecific is checked, otherwise "Global".
            CheckAndAddToCommandList(LCase(Trim(lstDialogItems.Items(loopSDI))), CheckedPhrase(lstDialogItems.Items(loopSDI)), szItemType, "", IIf(btnDialogSpecific.Checked, txtActiveApp2.Text, "Global"), False, "")
        Next loopSDI
        'save the changes to the file.
        WriteCommandsToFile()

        'Load any missing commands into the cnc
        LoadDefaultCnCGrammar()

        'Rebuild the treeview from the CnC list
        PopulatePhraseTree()

        szAppName = CleanUpCRLF(IIf(btnDialogSpecific.Checked, txtActiveApp2.Text, "Global"))

        ' Only root nodes are counted, so only application nodes are compared.
        NodeCount = TreeView1.GetNodeCount(False)

        ' Try to find the position of the appname node to place
        ' the cursor at the first item for the application
        For NodeNumber = 0 To NodeCount - 1 Step 1
            comparedItem = Trim(TreeView1.Nodes(NodeNumber).Text)

            If Mid(comparedItem, 1, Len(Trim(szAppName))).Equals(Trim(szAppName)) Then
                ' The selected item matches the application
                Exit For
            End If
        Next NodeNumber

        'Select
        On Error GoTo NoPlace
        If NodeNumber >= 0 Then

            TreeView1.CollapseAll()
            'Set the selected node
            TreeView1.SelectedNode = TreeView1.Nodes(NodeNumber)
            TreeView1.SelectedNode.Expand()
            TreeView1.SelectedNode.EnsureVisible()

            ' Move to the editing tab.
            TabControl1.SelectedTab = TabEditPage
        End If

        Voice.Speak("Commands for " & CleanUpCRLF(szAppName) & " have been added.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
NoPlace:
    End Sub

    Private Sub cmdDialogAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDialogAdd.Click
        AddTheseDialogItems()
    End Sub

    Private Function CleanUpPhrase(ByVal cPhrase As String) As String
        ' Keeps only ASCII letters and spaces, then trims: "Open File #2!" becomes "Open File".
        CleanUpPhrase = Trim(System.Text.RegularExpressions.Regex.Replace(cPhrase, "[^a-zA-Z ]", ""))
    End Function

    Private Function CleanUpCRLF(ByVal cPhrase As String) As String
        Dim cTempOut As String
        cTempOut = cPhrase
        If cPhrase.Length = 0 Then
        Else
            ' Carriage returns and line feeds are removed anywhere in the text, not only at the
            ' ends. For example, "Notepad" followed by CR and LF becomes "Notepad".
            cTempOut = Trim(Replace(Replace(cPhrase, Chr(13), ""), Chr(10), ""))
        End If

        CleanUpCRLF = cTempOut
    End Function

    Private Sub DoThisButton(ByVal hwnd As IntPtr)
        ' PostMessage queues the click and returns without waiting for the target button to handle
        ' it.
        PostMessage(hwnd, BM_CLICK, 0&, 0&)

    End Sub

End Class
