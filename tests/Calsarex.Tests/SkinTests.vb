Imports System.Reflection
Imports Calsarex

<TestFixture>
Public Class SkinTests

    ''' <summary>
    ''' Runs after every test, pass or fail, and disposes the running form so the next test's
    ''' StartProgram builds a new one.
    ''' </summary>
    <TearDown>
    Public Sub Close()
        StopProgram()
    End Sub

    ''' <summary>Selects a skin in the Skins tab and presses Apply Skin.</summary>
    Private Sub ApplySkin(ByVal Main As frmMain, ByVal Skin As String)
        ' The steps follow a user's order: the Skins page, then the list item, then the button, so
        ' Apply acts on the item just selected.
        Main.TabControl1.SelectedTab = Main.TabSkinsPage
        Main.lstSkins.SelectedItem = Skin
        Main.cmdApplySkin.PerformClick()
    End Sub

    ''' <summary>Clicks the skin's Menu button, a PictureBox, which has no PerformClick.</summary>
    Private Sub ClickMenu(ByVal Main As frmMain)
        ' OnClick is protected on Control, so it is reached by reflection with NonPublic and
        ' Instance flags; invoking it raises Click as a real click would.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main.btnMenu, New Object() {EventArgs.Empty})
    End Sub

    <Test>
    Public Sub SelectingASkinPreviewsItsBigImage()
        Dim Main As frmMain = StartProgram()
        Main.Show()
        Main.TabControl1.SelectedTab = Main.TabSkinsPage

        ' The list must hold exactly these two skins in this order, so adding or reordering a skin
        ' fails here first.
        CollectionAssert.AreEqual(New String() {"Windows", "LightBlue"}, Main.lstSkins.Items)
        Main.lstSkins.SelectedItem = "LightBlue"
        Assert.That(Main.pictSkin.Visible)
        ' The preview keeps the big image's full size, the same 357 x 355 the Apply test expects
        ' for the form's background.
        Assert.AreEqual(New Drawing.Size(357, 355), Main.pictSkin.Image.Size)

        Main.lstSkins.SelectedItem = "Windows"
        ' Windows has no preview image, so the box is hidden rather than showing a fallback, and
        ' nothing is spoken about a missing preview.
        Assert.IsFalse(Main.pictSkin.Visible)
        StringAssert.DoesNotContain("Preview not available", Said.ToString())
    End Sub

    <Test>
    Public Sub ApplyLightBlueAfterWindowsLoadsItsImagesAndSpeaks()
        Dim Main As frmMain = StartProgram()
        Main.Show()
        ' Windows is applied first so that LightBlue then has to load its images into a plain
        ' window.
        ApplySkin(Main, "Windows")

        ApplySkin(Main, "LightBlue")
        StringAssert.Contains("say: New skin has been applied.", Said.ToString())
        Assert.AreEqual(FormBorderStyle.None, Main.FormBorderStyle)
        Assert.AreEqual(New Drawing.Size(357, 355), Main.BackgroundImage.Size)
        ' The skin buttons sit at fixed places on the background: Menu 45 wide at x 14, Exit 24
        ' square at x 315, both 9 from the top.
        Assert.AreEqual(New Drawing.Rectangle(14, 9, 45, 24), Main.btnMenu.Bounds)
        Assert.AreEqual(New Drawing.Rectangle(315, 9, 24, 24), Main.btnExit.Bounds)
        Assert.That(Main.btnMenu.Visible And Main.btnExit.Visible)
        ' In the skinned window the Menu button takes over cmdFullWindow's role, so that button is
        ' hidden.
        Assert.IsFalse(Main.cmdFullWindow.Visible)
        ' The full window is Big.bmp's last opaque pixel, (356, 354), plus 20 x 30.
        Assert.AreEqual(New Drawing.Size(376, 384), Main.Size)
    End Sub

    <Test>
    Public Sub ApplyWindowsGivesThePlainWindowKeptAtTheNextStart()
        Dim Main As frmMain = StartProgram()
        Main.Show()

        ApplySkin(Main, "Windows")
        Assert.AreEqual(FormBorderStyle.FixedSingle, Main.FormBorderStyle)
        Assert.IsNull(Main.BackgroundImage)
        Assert.AreEqual(New Drawing.Size(368, 384), Main.Size)
        Assert.IsFalse(Main.btnMenu.Visible Or Main.btnExit.Visible)
        Assert.That(Main.cmdFullWindow.Visible)

        StopProgram()
        ' Reading DefInstance instead of calling StartProgram skips the cleanup that deletes the
        ' registry keys, so the new form shows the skin kept from the last run.
        Main = frmMain.DefInstance
        Assert.AreEqual(FormBorderStyle.FixedSingle, Main.FormBorderStyle)
        Assert.IsNull(Main.BackgroundImage)
    End Sub

    <Test>
    Public Sub MenuButtonSwitchesBetweenFullAndCompactWindow()
        Dim Main As frmMain = StartProgram()
        Main.Show()
        ' A fresh start is already in the LightBlue full window, the same 376 x 384 as after
        ' applying it.
        Assert.AreEqual(New Drawing.Size(376, 384), Main.Size)

        ClickMenu(Main)
        ' The compact window is Small.bmp's last opaque pixel, (356, 41).
        Assert.AreEqual(New Drawing.Size(356, 41), Main.Size)
        ' The background switches to the small image, 42 high, one more than the compact window's
        ' height of 41.
        Assert.AreEqual(42, Main.BackgroundImage.Height)

        ' A second click restores the full window and the 355-high big image, so the button
        ' toggles.
        ClickMenu(Main)
        Assert.AreEqual(New Drawing.Size(376, 384), Main.Size)
        Assert.AreEqual(355, Main.BackgroundImage.Height)
    End Sub

End Class
