
''' <summary>
''' Drives the page-protection dialog, FormPassword, on a page already protected with login admin,
''' password secret and a 900-second session. Each test arms Host.Answer before ShowDialog so the
''' person's actions run inside the modal loop. It arms AnswerMessage before any action that raises
''' a message box, since that box blocks too. The checks cover what OK and Enter store, that Escape
''' stores nothing, and that bad input shows its resource message while the dialog stays open.
''' </summary>
Public Class PasswordTests
    Private ReadOnly m_kernel As CLMKernel = NewSite()
    Private ReadOnly m_page As CLMPage = m_kernel.Pages(0)
    Private ReadOnly m_messages As New List(Of String)

    ''' <summary>
    ''' xUnit runs the constructor before each test, on that test's fresh kernel.
    ''' </summary>
    Public Sub New()
        m_page.IsPassword = True
        m_page.Login = "admin"
        m_page.Password = "secret"
        m_page.TimeSession = 900
    End Sub

    <Fact>
    Public Sub OkStoresTheProtectionWithOneUndoEntry()
        Dim shown As String = Nothing
        Answer(Of FormPassword)(Sub(f)
                                    Raise(f, "OnActivated", EventArgs.Empty)
                                    shown = f.TextSessionTime.Text
                                    f.TextLogin.Text = "editor"
                                    f.TextSessionTime.Text = "1.5"
                                    ' Armed before butExistingPage, whose click opens the page
                                    ' chooser modally; the page chosen there becomes the error
                                    ' page.
                                    Answer(Of FormPageChooser)(Sub(chooser)
                                                                   chooser.PageName = "error.html"
                                                                   chooser.DialogResult = DialogResult.OK
                                                               End Sub)
                                    f.butExistingPage.PerformClick()
                                    f.ButOk.PerformClick()
                                End Sub)
        Assert.Equal(DialogResult.OK, New FormPassword(m_page).ShowDialog())
        ' The session box works in minutes: 900 seconds show as 15, and the typed 1.5 is stored as
        ' 1.5 × 60 = 90 seconds.
        Assert.Equal("15", shown)
        ' Login, session time and error page changed in one dialog make a single undo entry.
        Assert.Equal({"PushUndoModifyObject index.html"}, m_kernel.Calls)
        Assert.True(m_page.IsPassword)
        Assert.Equal("editor", m_page.Login)
        Assert.Equal(90, m_page.TimeSession)
        Assert.Equal("error.html", m_page.PageError)
    End Sub

    <Fact>
    Public Sub EscapeCancelsAndEnterActsAsOk()
        m_page.PageError = "error.html"
        Answer(Of FormPassword)(Sub(f)
                                    Raise(f, "OnActivated", EventArgs.Empty)
                                    f.TextLogin.Text = "other"
                                    Raise(f, "ProcessDialogKey", Keys.Escape)
                                End Sub)
        ' Escape closes with Cancel: the typed login is dropped and the kernel logs no call at
        ' all.
        Assert.Equal(DialogResult.Cancel, New FormPassword(m_page).ShowDialog())
        Assert.Equal("admin", m_page.Login)
        Assert.Empty(m_kernel.Calls)

        Answer(Of FormPassword)(Sub(f)
                                    Raise(f, "OnActivated", EventArgs.Empty)
                                    f.butDelLink.PerformClick()
                                    f.CheckPassword.Checked = False
                                    Raise(f, "ProcessDialogKey", Keys.Enter)
                                End Sub)
        ' Enter acts as OK: the unchecked box turns protection off, and the removed link leaves
        ' the error page empty.
        Assert.Equal(DialogResult.OK, New FormPassword(m_page).ShowDialog())
        Assert.False(m_page.IsPassword)
        Assert.Equal("", m_page.PageError)
    End Sub

    <Fact>
    Public Sub FailedChecksShowTheirErrorAndKeepTheDialogOpen()
        Dim stillOpen As New List(Of Boolean)
        Answer(Of FormPassword)(Sub(f)
                                    Raise(f, "OnActivated", EventArgs.Empty)
                                    f.TextPassword.Text = ""
                                    AnswerMessage(m_messages)
                                    ' OK with an empty password shows RES_LOGINPASSWORD_EMPTY, and
                                    ' the dialog stays visible.
                                    f.ButOk.PerformClick()
                                    stillOpen.Add(f.Visible)
                                    f.TextPassword.Text = "secret"
                                    ' Enter runs the boxes' own checks before it saves.
                                    f.TextSessionTime.Text = "ten"
                                    AnswerMessage(m_messages)
                                    Raise(f, "ProcessDialogKey", Keys.Enter)
                                    stillOpen.Add(f.Visible)
                                    f.TextSessionTime.Text = "15"
                                    f.DialogResult = DialogResult.Cancel
                                End Sub)
        Call New FormPassword(m_page).ShowDialog()
        ' The messages come in the order the checks failed, and neither refused close stored the
        ' password or the session time.
        Assert.Equal({Res("RES_LOGINPASSWORD_EMPTY"), Res("RES_GENERAL_BAD_SESSIONTIME")}, m_messages)
        Assert.Equal({True, True}, stillOpen)
        Assert.Equal("secret", m_page.Password)
        Assert.Equal(900, m_page.TimeSession)
    End Sub

    <Fact>
    Public Sub InvalidNamesAndSessionTimeShowTheirErrors()
        ' The form is never shown: each box's OnValidating is called directly, and a refused value
        ' sets Cancel.
        Dim f As New FormPassword(m_page)
        ' 9lives starts with a digit and "pass word" holds a space, so both break the
        ' JavaScript-name rule; "ten" is not a number of minutes.
        Dim cases As New Dictionary(Of TextBox, String) From {{f.TextLogin, "9lives"}, {f.TextPassword, "pass word"}, {f.TextSessionTime, "ten"}}
        For Each box As TextBox In cases.Keys
            box.Text = cases(box)
            Dim e As New CancelEventArgs
            AnswerMessage(m_messages)
            Raise(box, "OnValidating", e)
            Assert.True(e.Cancel)
        Next
        Assert.Equal({Res("RES_GENERAL_BAD_JAVASCRIPT_NAME"), Res("RES_GENERAL_BAD_JAVASCRIPT_NAME"), Res("RES_GENERAL_BAD_SESSIONTIME")}, m_messages)

        ' $ and _ may appear anywhere, and digits may follow the first character, so this login
        ' passes.
        f.TextLogin.Text = "$user_2"
        Dim valid As New CancelEventArgs
        Raise(f.TextLogin, "OnValidating", valid)
        Assert.False(valid.Cancel)
    End Sub
End Class
