''' <summary>
''' Drives the page-background dialog through Host.Edit and checks the page's file, colour, mask
''' source and masks afterwards. File and library choices are answered by arming AnswerFile or
''' AnswerMasks before the button that opens the modal picker. The mask cases check that masks from
''' the library and from the mask dialog replace the page's masks rather than adding to them. They
''' also check that the colour combos follow the masks the dialog holds.
''' </summary>
Public Class PageBackgroundTests
    Private ReadOnly m_kernel As CLMKernel = NewSite()
    Private ReadOnly m_page As CLMPage = m_kernel.Pages(0)

    Private Function Edit(ByVal act As Action(Of FormPageBackground)) As DialogResult
        Return Host.Edit(New FormPageBackground(m_page), act)
    End Function

    <Fact>
    Public Sub ImageFileThenColourWithUndo()
        Dim path As String = NewImage(40, 30)
        m_page.BackgroundFile = NewImage(50, 40)
        Assert.Equal(DialogResult.OK, Edit(Sub(f)
                                               AnswerFile(path)
                                               f.butFNSelUp.PerformClick()
                                           End Sub))
        Assert.Equal(path, m_page.BackgroundFile)

        m_page.AddMask("m1.png", "#FF0000")
        Edit(Sub(f)
                 f.RadioColor.Checked = True
                 PickColor(f.UcLibBGColor, "#000000")
             End Sub)
        Dim src As String = Nothing
        m_page.GetMaskSource(src)
        ' Switching to colour clears the background file and the mask source as well as the masks.
        Assert.Equal({"#000000", "", ""}, {m_page.BGColor, m_page.BackgroundFile, src})
        Assert.Empty(Masks(m_page))
        ' The two calls logged by the first edit are skipped; the colour edit logs one undo entry,
        ' then a regenerate.
        Assert.Equal({"PushUndoModifyObject index.html", "RegenerateObjects"}, m_kernel.Calls.Skip(2))
    End Sub

    <Fact>
    Public Sub MasksFromTheLibraryAndTheMaskDialogAreStoredOnce()
        m_page.SetMaskSource("old.png")
        m_page.AddMask("a.png", "#FF0000")
        m_page.AddMask("b.png", "#00FF00")
        ' The mask colour combos show the masks the dialog holds, on opening and after the library.
        Dim shown As New List(Of Object)
        Edit(Sub(f) shown.AddRange({f.UcLibColorCombo1.Visible, f.UcLibColorCombo1.Couleur, f.UcLibColorCombo2.Visible, f.UcLibColorCombo2.Couleur}))
        ' Pressing OK with no change leaves both stored masks as they were.
        Assert.Equal({"a.png", "#FF0000", "b.png", "#00FF00"}, Masks(m_page))
        Assert.Equal(New Object() {True, "#FF0000", True, "#00FF00"}, shown)

        Dim seen As New List(Of String)
        Edit(Sub(f)
                 AnswerMasks("src.png", {"#0000FF", "m1.png"})
                 f.btnSelFromLib.PerformClick()
                 shown = New List(Of Object) From {f.UcLibColorCombo1.Visible, f.UcLibColorCombo1.Couleur, f.UcLibColorCombo2.Visible}
                 AnswerMasks("src.png", {"#FF0000", "m1.png", "#000000", "m2.png"}, seen)
                 f.butMask.PerformClick()
                 PickColor(f.UcLibColorCombo2, "#FFFFFF")
             End Sub)
        Dim src As String = Nothing
        m_page.GetMaskSource(src)
        Assert.Equal(New Object() {True, "#0000FF", False}, shown)
        ' The mask dialog opens on the one mask the library gave, not on the page's earlier a.png
        ' and b.png.
        Assert.Equal({"#0000FF", "m1.png"}, seen)
        Assert.Equal("src.png", src)
        ' Masks are read back as file then colour, while AnswerMasks takes colour then file.
        ' Exactly two remain, so the library's mask was replaced, not kept.
        Assert.Equal({"m1.png", "#FF0000", "m2.png", "#FFFFFF"}, Masks(m_page))

        ' A plain library image replaces the masks.
        Edit(Sub(f)
                 AnswerMasks("plain.png", {})
                 f.btnSelFromLib.PerformClick()
                 shown = New List(Of Object) From {f.UcLibColorCombo1.Visible}
             End Sub)
        Assert.Equal(New Object() {False}, shown)
        Assert.Equal("plain.png", m_page.BackgroundFile)
        Assert.Empty(Masks(m_page))
    End Sub
End Class
