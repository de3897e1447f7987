''' <summary>
''' Drives the page's medium-detection dialog and checks what it stores, read back through
''' GetMediumDetection. Each test sets the page's detection and shows FormMediumDetection through
''' Host.Edit. It then acts on the dialog's controls from inside the modal loop and reads back the
''' design target, the desktop, mobile and tablet paths, and the active flag. Nested dialogs (the
''' page chooser and the URL box) are answered by arming Host.Answer before the click that opens
''' them, because that click blocks until they close. The mobile-layout case sets the shared
''' CoreCtx.IsMobile flag and restores it in Finally.
''' </summary>
Public Class MediumDetectionTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own kernel, pages and call
    ''' log.
    ''' </summary>
    Private ReadOnly m_kernel As CLMKernel = NewSite()
    Private ReadOnly m_page As CLMPage = m_kernel.Pages(0)

    ''' <summary>
    ''' Reads the five ByRef outputs into one array, in the order SetMediumDetection takes them, so
    ''' a whole detection compares in one Assert.Equal.
    ''' </summary>
    Private Function Detection() As Object()
        Dim nFor As Integer, strDesktop As String = "", strMobile As String = "", strTablet As String = "", blnActive As Boolean
        m_page.GetMediumDetection(nFor, strDesktop, strMobile, strTablet, blnActive)
        Return {nFor, strDesktop, strMobile, strTablet, blnActive}
    End Function

    Private Function Edit(ByVal act As Action(Of FormMediumDetection)) As DialogResult
        Return Host.Edit(New FormMediumDetection(m_page), act)
    End Function

    <Fact>
    Public Sub CustomDetectionStoresAPagePerDeviceWithUndo()
        m_page.SetMediumDetection(0, "", "m.html", "t.html", True)
        Dim loaded As Boolean() = Nothing, mobileOpen As Boolean = True
        ' With design target 0 the dialog opens in custom mode with the desktop panel off and the
        ' mobile panel on. Choosing index 1 turns the mobile panel off, and the stored mobile path
        ' comes back empty even though m.html was set.
        Assert.Equal(DialogResult.OK, Edit(Sub(f)
                                               loaded = {f.CustomDetectionCheckBox.Checked, f.PanelDesktop.Enabled, f.PanelMobile.Enabled}
                                               f.ComboDeseignFor.SelectedIndex = 1
                                               mobileOpen = f.PanelMobile.Enabled
                                               Answer(Of FormPageChooser)(Sub(c)
                                                                              c.PageName = "contact.html"
                                                                              c.DialogResult = DialogResult.OK
                                                                          End Sub)
                                               f.butSelectPageDesktop.PerformClick()
                                               Answer(Of FormURL)(Sub(u)
                                                                      u.txtURL.Text = "https://example.org/tablet"
                                                                      u.DialogResult = DialogResult.OK
                                                                  End Sub)
                                               f.butTabletURL.PerformClick()
                                           End Sub))
        Assert.Equal({True, False, True}, loaded)
        Assert.False(mobileOpen)
        Assert.Equal(New Object() {1, "contact.html", "", "https://example.org/tablet", True}, Detection())
        ' All the changes made in one dialog produce a single undo entry, named after the first
        ' page.
        Assert.Equal({"PushUndoModifyObject index.html"}, m_kernel.Calls)
    End Sub

    <Fact>
    Public Sub StandardStoresNoPathsAndAPathCanBeCleared()
        m_page.SetMediumDetection(2, "d.html", "m.html", "", True)
        Edit(Sub(f) f.butDelPageMobile.PerformClick())
        ' Deleting the mobile page empties only that path; the target and the desktop path stay.
        Assert.Equal(New Object() {2, "d.html", "", "", True}, Detection())

        Edit(Sub(f) f.DefaultDetectionCheckbox.Checked = True)
        ' Standard detection keeps target 2 and the active flag but empties every path.
        Assert.Equal(New Object() {2, "", "", "", True}, Detection())

        Dim standard As Boolean
        Edit(Sub(f) standard = f.DefaultDetectionCheckbox.Checked AndAlso Not f.PanelDesktop.Enabled)
        Assert.True(standard)
    End Sub

    <Fact>
    Public Sub MobileLayoutOffersOnlyTheDesktopReplacement()
        LMWebCreatorCommon.CoreCtx.IsMobile = True
        Try
            m_page.SetMediumDetection(0, "", "m.html", "t.html", True)
            Dim offered As New List(Of Object)
            Edit(Sub(f)
                     offered.AddRange(f.ComboDeseignFor.Items.Cast(Of Object))
                     offered.Add(f.PanelMobile.Visible Or f.PaneliPad.Visible)
                     Answer(Of FormURL)(Sub(u)
                                            u.txtURL.Text = "https://example.org/"
                                            u.DialogResult = DialogResult.OK
                                        End Sub)
                     f.butDesktopURL.PerformClick()
                 End Sub)
            Assert.Equal(New Object() {"Mobile", False}, offered)
            ' The desktop URL is stored with target 1, and the mobile and tablet paths set before
            ' opening come back empty.
            Assert.Equal(New Object() {1, "https://example.org/", "", "", True}, Detection())

            ' Standard stores the desktop path empty here too.
            Edit(Sub(f) f.DefaultDetectionCheckbox.Checked = True)
            Assert.Equal(New Object() {1, "", "", "", True}, Detection())
        Finally
            ' IsMobile is shared static state, so it is put back even when an assertion fails; the
            ' assembly disables parallel runs, so no other test sees it set meanwhile.
            LMWebCreatorCommon.CoreCtx.IsMobile = False
        End Try
    End Sub
End Class
