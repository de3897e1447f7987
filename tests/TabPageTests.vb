''' <summary>
''' Drives PageTab, the tab that edits a page's file name, title, language, colours, gradient,
''' background image, masks, advanced background placement and favicon. Open adds a fresh tab to a
''' shown host window and calls Init; after that, each control change writes straight to the page
''' and logs kernel calls. Reset points the same tab at another page. Key, Raise and PickColor stand
''' in for the keystrokes, focus changes and combo picks a person makes, and modal pickers are
''' answered by arming AnswerFile or AnswerMasks before the click.
''' </summary>
Public Class TabPageTests
    Implements IDisposable

    Private ReadOnly m_kernel As CLMKernel = NewSite()
    Private ReadOnly m_page As CLMPage = m_kernel.Pages(0)
    ''' <summary>
    ''' There is one host window per test; xUnit disposes each test instance, and disposing the form
    ''' disposes the tabs it holds.
    ''' </summary>
    Private ReadOnly m_host As New Form With {.ClientSize = New Size(400, 700)}

    ''' <summary>Opens the tab on the page as the host does, in a shown window.</summary>
    Private Function Open() As PageTab
        Dim t As New PageTab(m_page, "en-US")
        m_host.Controls.Add(t)
        m_host.Show()
        t.Init()
        Return t
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_host.Dispose()
    End Sub

    ''' <summary>The page's fifteen advanced background settings.</summary>
    Private Function Advanced() As Object()
        ' n marks an integer and b a boolean, and the digit is the position. Skip(11) therefore
        ' yields the width, the flag shown by cbSizeWidthPX, the height and the flag shown by
        ' cbSizeHeightPX.
        Dim n0, n2, n3, n4, n6, n9, n11, n13 As Integer, b1, b5, b7, b8, b10, b12, b14 As Boolean
        m_page.GetBackgroundAdvancedSettings(n0, b1, n2, n3, n4, b5, n6, b7, b8, n9, b10, n11, b12, n13, b14)
        Return {n0, b1, n2, n3, n4, b5, n6, b7, b8, n9, b10, n11, b12, n13, b14}
    End Function

    Private Sub Key(ByVal box As Control, ByVal k As Keys)
        Raise(box, "OnKeyUp", New KeyEventArgs(k))
    End Sub

    <Fact>
    Public Sub OpensOnThePageValues()
        m_page.CaptionTitle = "Welcome" : m_page.WebResLang = "de" : m_page.BGColor = "#336699" : m_page.BGColor2 = "#FFFFFF"
        m_page.GradientStyle = 1 : m_page.BlockRightClick = True : m_page.Favicon = "fav.ico" : m_page.BackgroundFile = "photo.png"
        m_page.SetBackgroundAdvancedSettings(3, True, 1, 2, 1, True, 5, True, False, 0, False, 320, False, 200, True)
        Dim t As PageTab = Open()
        ' Gradient style 1 shows as Horizontal gradient.
        Assert.Equal({"index.html", "Welcome", "#336699", "#FFFFFF", "Horizontal gradient", "photo.png", "fav.ico"},
                     {t.txtFilename.Text, t.TextTitle.Text, t.UcLibBGColor.Couleur, t.UcLibBGColor2.Couleur, t.cbBodyGradientStyle.Text, t.LmBackgroundFile.Text, t.LmFaviconFile.Text})
        Assert.Equal("de", CType(t.ComboWebResLang.SelectedItem, PageTab.LangItem).m_lang)
        ' A background file opens the tab in image mode: the file panel is on, the second colour
        ' combo is off and the advanced panel stays hidden until asked for.
        Assert.Equal({True, False, True, True, True, False}, {t.RadioBkFilename.Checked, t.UcLibBGColor2.Enabled, t.PanelGrpBkFile.Enabled, t.chkBlockRightClick.Checked, t.cbFixed.Checked, t.PanelAdvanced.Visible})
        ' Each flag becomes index 0 or 1: b5 True gives cbHoriOffsetMode 1, b8 False gives
        ' cbVertiOffsetMode 0, b12 False gives cbSizeWidthPX 0 and b14 True gives cbSizeHeightPX
        ' 1.
        Assert.Equal({3, 1, 2, 1, 1, 1, 0, 0, 1}, {t.cbRepeatMode.SelectedIndex, t.cbHoriMode.SelectedIndex, t.cbVertiMode.SelectedIndex, t.cbSizeMode.SelectedIndex,
                                                  t.cbHoriOffsetMode.SelectedIndex, t.cbHoriOffsetPX.SelectedIndex, t.cbVertiOffsetMode.SelectedIndex, t.cbSizeWidthPX.SelectedIndex, t.cbSizeHeightPX.SelectedIndex})
        Assert.Equal({"5", "320", "200"}, {t.txHoriOffsetValue.Text, t.txSizeWidthValue.Text, t.txSizeHeightValue.Text})
        ' Centred horizontally: no offset; manual size: width and height can be typed.
        Assert.Equal({False, False, True, True}, {t.cbHoriOffsetMode.Enabled, t.txHoriOffsetValue.Enabled, t.txSizeWidthValue.Enabled, t.cbSizeHeightPX.Enabled})
        ' Filling the controls from the page logs no kernel call.
        Assert.Empty(m_kernel.Calls)
    End Sub

    <Fact>
    Public Sub PageWithMasksOpensInImageMode()
        m_page.AddMask("m1.png", "#FF0000")
        Dim t As PageTab = Open()
        ' Masks alone, with no file, still open image mode, with the gradient panel off and one
        ' colour combo per mask.
        Assert.Equal({True, False, True, True, False}, {t.RadioBkFilename.Checked, t.PanelGradient.Enabled, t.PanelGrpBkFile.Enabled, t.UcLibColorCombo1.Visible, t.UcLibColorCombo2.Visible})
        Assert.Equal("#FF0000", t.UcLibColorCombo1.Couleur)
    End Sub

    <Fact>
    Public Sub TitleCommitsOnceAndEscapeRestoresIt()
        m_page.CaptionTitle = "Old"
        Dim t As PageTab = Open()
        t.TextTitle.Text = "New title"
        Key(t.TextTitle, Keys.Enter)
        ' Enter commits, and the focus loss after it does not commit again, so the log holds one
        ' undo entry and one page-changed event.
        Raise(t.TextTitle, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("New title", m_page.CaptionTitle)
        Assert.Equal({"PushUndoModifyObject index.html", "RaiseEventPageChanged"}, m_kernel.Calls)

        t.TextTitle.Text = "Typo"
        ' Escape puts back the last committed title and stores nothing.
        Key(t.TextTitle, Keys.Escape)
        Assert.Equal("New title", t.TextTitle.Text)
        Assert.Equal("New title", m_page.CaptionTitle)
    End Sub

    <Fact>
    Public Sub LanguageIsStored()
        Dim t As PageTab = Open()
        t.ComboWebResLang.SelectedItem = t.ComboWebResLang.Items.Cast(Of PageTab.LangItem).First(Function(i) i.m_lang = "fr")
        Assert.Equal("fr", m_page.WebResLang)
        ' The language is stored on selection, with an undo entry and a window refresh.
        Assert.Equal({"PushUndoModifyObject index.html", "InvalidateWindow"}, m_kernel.Calls)
    End Sub

    <Fact>
    Public Sub ColoursAndGradientStyle()
        Dim t As PageTab = Open()
        PickColor(t.UcLibBGColor, "#000000")
        t.cbBodyGradientStyle.SelectedIndex = 2
        ' Gradient index 2 turns the second colour on; index 0 turns it off again and stores style
        ' 0.
        Dim secondOpen As Boolean = t.UcLibBGColor2.Enabled
        PickColor(t.UcLibBGColor2, "#FF0000")
        t.cbBodyGradientStyle.SelectedIndex = 0
        Assert.Equal({"#000000", "#FF0000"}, {m_page.BGColor, m_page.BGColor2})
        Assert.Equal(0, m_page.GradientStyle)
        Assert.True(secondOpen)
        Assert.False(t.UcLibBGColor2.Enabled)
        Assert.Contains("ReflectPropertyChange index.html", m_kernel.Calls)
    End Sub

    <Fact>
    Public Sub ImageKeepsTheBoxFileAndColourDropsFileAndMasks()
        m_page.GradientStyle = 1
        Dim t As PageTab = Open()
        t.LmBackgroundFile.Text = "photo.png"
        t.RadioBkFilename.Checked = True
        ' Choosing image mode stores the file typed in the box and resets the gradient style to 0.
        Assert.Equal({"photo.png", "0"}, {m_page.BackgroundFile, CStr(m_page.GradientStyle)})
        Assert.True(t.PanelGrpBkFile.Enabled)

        m_page.AddMask("m1.png", "#FF0000")
        t.RadioColor.Checked = True
        ' Colour mode drops both the file and the masks, disables the file panel and regenerates
        ' last.
        Assert.Equal("", m_page.BackgroundFile)
        Assert.Empty(Masks(m_page))
        Assert.False(t.PanelGrpBkFile.Enabled)
        Assert.Equal("RegenerateObjects", m_kernel.Calls.Last())
    End Sub

    <Fact>
    Public Sub ImageFileSetsItsSize()
        Dim path As String = NewImage(64, 48)
        ' Width 10 and height 10 start with both of their flags True.
        m_page.SetBackgroundAdvancedSettings(0, False, 0, 0, 1, False, 0, False, False, 0, False, 10, True, 10, True)
        m_page.BackgroundFile = NewImage(50, 40)
        Dim t As PageTab = Open()
        AnswerFile(path)
        t.butFNSelUp.PerformClick()
        Assert.Equal(path, m_page.BackgroundFile)
        ' The picked 64 by 48 image overwrites the width and height and clears both flags.
        Assert.Equal(New Object() {64, False, 48, False}, Advanced().Skip(11).ToArray())
        Assert.Equal({"64", "48"}, {t.txSizeWidthValue.Text, t.txSizeHeightValue.Text})
        Assert.Equal("UndoPropertyMarkBegin", m_kernel.Calls.First())

        ' Cancelled: the box is emptied, the page keeps its file.
        AnswerFile(Nothing)
        t.butFNSelUp.PerformClick()
        Assert.Equal(path, m_page.BackgroundFile)
    End Sub

    <Fact>
    Public Sub LibraryImagePlainOrWithMasks()
        Dim plain As String = NewImage(60, 30)
        m_page.BackgroundFile = "old.png"
        m_page.AddMask("m0.png", "#000000")
        Dim t As PageTab = Open()
        AnswerMasks(plain, {})
        t.btnSelFromLib.PerformClick()
        ' A library image with no masks becomes the file. It drops the old m0.png mask and sets
        ' the size from the 60 by 30 image.
        Assert.Equal(plain, m_page.BackgroundFile)
        Assert.Empty(Masks(m_page))
        Assert.Equal({"60", "30"}, {t.txSizeWidthValue.Text, t.txSizeHeightValue.Text})
        Assert.Equal(New Object() {60, False, 30, False}, Advanced().Skip(11).ToArray())

        AnswerMasks("src.png", {"#FF0000", "m1.png", "#00FF00", "m2.png"})
        t.btnSelFromLib.PerformClick()
        Dim src As String = ""
        m_page.GetMaskSource(src)
        ' A library image with masks is stored as the mask source instead, and the background file
        ' is emptied.
        Assert.Equal({"", "src.png"}, {m_page.BackgroundFile, src})
        Assert.Equal({"m1.png", "#FF0000", "m2.png", "#00FF00"}, Masks(m_page))
        Assert.Contains("ReGenerate index.html", m_kernel.Calls)
        ' The colour combos follow the new masks in order.
        Assert.Equal({"#FF0000", "#00FF00"}, {t.UcLibColorCombo1.Couleur, t.UcLibColorCombo2.Couleur})
    End Sub

    <Fact>
    Public Sub MasksAreEditedAndRecoloured()
        m_page.SetMaskSource("src.png")
        m_page.AddMask("m1.png", "#FF0000")
        Dim t As PageTab = Open()
        Dim seen As New List(Of String)
        AnswerMasks("src2.png", {"#FF0000", "m1.png", "#000000", "m2.png"}, seen)
        t.butMask.PerformClick()
        ' The mask dialog opens on the page's one existing mask.
        Assert.Equal({"#FF0000", "m1.png"}, seen)
        Assert.True(t.UcLibColorCombo2.Visible)

        PickColor(t.UcLibColorCombo2, "#FFFFFF")
        t.UcLibColorCombo1.ComboColor.Text = "#123456"
        ' Text typed in a combo counts once Enter is pressed; the colours land on the masks in
        ' order.
        Raise(t.UcLibColorCombo1.ComboColor, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal({"m1.png", "#123456", "m2.png", "#FFFFFF"}, Masks(m_page))
        ' The new colour joined the palette, and the other combo offers it.
        Assert.Contains("#123456", t.UcLibColorCombo2.ComboColor.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub AdvancedSettingsFollowTheirRules()
        Dim path As String = NewImage(64, 48)
        m_page.BackgroundFile = path
        ' The image is 64 by 48; the stored width and height start at 30 and 20.
        m_page.SetBackgroundAdvancedSettings(0, False, 0, 0, 0, False, 0, False, False, 0, False, 30, False, 20, False)
        Dim t As PageTab = Open()
        t.cbRepeatMode.SelectedIndex = 2
        t.cbFixed.Checked = True
        Assert.True(t.FixModeMessageLabel.Visible)
        t.cbHoriMode.SelectedIndex = 1
        ' Horizontal index 1 (centred) turns the offset controls off; index 2 turns them on again.
        Dim centred As Boolean() = {t.cbHoriOffsetMode.Enabled, t.txHoriOffsetValue.Enabled}
        t.cbHoriMode.SelectedIndex = 2
        t.cbHoriOffsetMode.SelectedIndex = 1
        t.txHoriOffsetValue.Text = "15"
        Key(t.txHoriOffsetValue, Keys.Enter)
        t.cbHoriOffsetPX.SelectedIndex = 1
        t.cbVertiMode.SelectedIndex = 2
        t.cbVertiOffsetMode.SelectedIndex = 1
        t.txVertiOffsetValue.Text = "7"
        ' The two offsets are committed two ways: 15 by Enter and 7 by focus loss.
        Raise(t.txVertiOffsetValue, "OnLostFocus", EventArgs.Empty)
        t.cbSizeMode.SelectedIndex = 1
        Assert.Equal({False, False}, centred)
        Assert.Equal({True, True}, {t.txHoriOffsetValue.Enabled, t.txSizeWidthValue.Enabled})

        ' Unreadable width and zero height fall back to the image's own size.
        t.txSizeWidthValue.Text = "abc"
        Raise(t.txSizeWidthValue, "OnLostFocus", EventArgs.Empty)
        t.txSizeHeightValue.Text = "0"
        Key(t.txSizeHeightValue, Keys.Enter)
        t.cbSizeWidthPX.SelectedIndex = 1
        ' Traced: repeat 2, fixed, horizontal 2, vertical 2, size mode 1, horizontal offset 15
        ' with cbHoriOffsetPX at 1, vertical offset 7, width 64 with cbSizeWidthPX at 1, then
        ' height 48.
        Assert.Equal(New Object() {2, True, 2, 2, 1, True, 15, True, True, 7, False, 64, True, 48, False}, Advanced())

        t.txSizeWidthValue.Text = "999"
        Key(t.txSizeWidthValue, Keys.Escape)
        ' Escape restores the committed width, 64, not the typed 999.
        Assert.Equal("64", t.txSizeWidthValue.Text)
        Assert.Contains("ReflectPropertyChange index.html", m_kernel.Calls)
    End Sub

    <Fact>
    Public Sub AdvancedPanelIsRememberedForTheUser()
        m_page.BackgroundFile = "photo.png"
        Dim t As PageTab = Open()
        Assert.False(t.PanelAdvanced.Visible)
        t.ButShowAdvanced.PerformClick()
        ' The show button reads - while the panel is open and + when it is closed.
        Assert.Equal({True, "-"}, {t.PanelAdvanced.Visible, CObj(t.ButShowAdvanced.Text)})

        Dim again As New PageTab(m_page, "en-US")
        m_host.Controls.Add(again)
        again.Init()
        ' A second tab on the same kernel opens with the panel already shown.
        Assert.True(again.PanelAdvanced.Visible)
        again.ButShowAdvanced.PerformClick()
        Assert.Equal("+", again.ButShowAdvanced.Text)
    End Sub

    <Fact>
    Public Sub BlockRightClick()
        Dim t As PageTab = Open()
        t.chkBlockRightClick.Checked = True
        Assert.True(m_page.BlockRightClick)
        ' The checkbox stores its value at once, with a single undo entry.
        Assert.Equal({"PushUndoModifyObject index.html"}, m_kernel.Calls)
    End Sub

    <Fact>
    Public Sub FaviconIsChosenAndRemoved()
        Dim path As String = NewImage(32, 32)
        m_page.Favicon = NewImage(48, 48)
        Dim t As PageTab = Open()
        AnswerFile(path)
        t.FaviconSelectorButton.PerformClick()
        Assert.Equal(path, m_page.Favicon)
        ' Choosing the favicon logs its undo entry between a begin mark and an end mark, then
        ' regenerates.
        Assert.Equal({"UndoPropertyMarkBegin", "PushUndoModifyObject index.html", "UndoPropertyMarkEnd", "RegenerateObjects"}, m_kernel.Calls)

        t.RemoveFaviconButton.PerformClick()
        Assert.Equal("", m_page.Favicon)
        ' Removing the favicon clears both the page's value and the box.
        Assert.Equal("", t.LmFaviconFile.Text)
    End Sub

    <Fact>
    Public Sub ResetShowsAnotherPage()
        Dim other As CLMPage = m_kernel.Pages(1)
        other.CaptionTitle = "Contact"
        other.BackgroundFile = "photo.png"
        ' The first page is centred both ways; the other is placed top left, where "+" can be chosen.
        m_page.SetBackgroundAdvancedSettings(0, False, 1, 1, 0, False, 0, False, False, 0, False, 0, False, 0, False)
        Dim t As PageTab = Open()
        t.Reset(other)
        ' Reset shows the other page's file name, title and background file.
        Assert.Equal({"contact.html", "Contact", "photo.png"}, {t.txtFilename.Text, t.TextTitle.Text, t.LmBackgroundFile.Text})
        Assert.Equal({True, True, True}, {t.PanelGrpBkFile.Enabled, t.cbHoriOffsetMode.Enabled, t.cbVertiOffsetMode.Enabled})
        Assert.Equal({5, 4}, {t.ComboWebResLang.Items.Count, t.cbRepeatMode.Items.Count})

        t.TextTitle.Text = "Contact us"
        Key(t.TextTitle, Keys.Enter)
        Assert.Equal("Contact us", other.CaptionTitle)
        ' After Reset, title edits go to the other page only; the first page keeps its empty
        ' title.
        Assert.Equal("", m_page.CaptionTitle)
    End Sub
End Class
