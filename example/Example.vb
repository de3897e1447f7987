' The short program that does the host's part: the web-site editor that loads this plug-in is
' not here. Over the host stand-in in stubs/, it makes a site of three pages and shows, for the
' chosen page, the page-properties tab, the page's sheet in a property grid, and three buttons
' that open the plug-in's dialogs as the host's menu would. The kernel stand-in writes on the
' console what the plug-in asks of the host.
' Start: Example.exe [culture, default en-US] [--mobile]
Module Example
    Private m_kernel As CLMKernel
    Private m_culture As String = "en-US"
    Private m_main As New Form
    Private WithEvents m_pages As New ComboBox
    Private m_tab As LMWebCreatorPageRes11.TabPage
    Private m_grid As New PropertyGrid

    Sub Main(ByVal args() As String)
        For Each arg As String In args
            If arg = "--mobile" Then
                LMWebCreatorCommon.CoreCtx.IsMobile = True
            Else
                m_culture = arg
            End If
        Next

        m_kernel = New CLMKernel
        m_kernel.Palette.AddRange({"#FFFFFF", "#000000", "#336699", "#CC3300"})
        Dim index As New CLMPage(m_kernel, "index.html")
        index.CaptionTitle = "Welcome"
        index.BGColor = "#336699"
        index.w = 960 : index.h = 1200 : index.min_height = 600
        index.padding_left = 10 : index.padding_right = 10
        Dim contact As New CLMPage(m_kernel, "contact.html")
        contact.CaptionTitle = "Contact"
        Dim errorPage As New CLMPage(m_kernel, "error.html")
        errorPage.CaptionTitle = "Access refused"

        m_main.Text = "Page plug-in - " & m_culture & If(LMWebCreatorCommon.CoreCtx.IsMobile, " (mobile layout)", "")
        m_main.ClientSize = New Size(760, 712)
        m_main.Controls.Add(New Label With {.Text = "Page:", .Location = New Point(8, 12), .AutoSize = True})
        m_pages.DropDownStyle = ComboBoxStyle.DropDownList
        m_pages.SetBounds(50, 8, 150, 22)
        For Each pg As CLMPage In m_kernel.Pages
            m_pages.Items.Add(pg.Filename)
        Next
        m_main.Controls.Add(m_pages)
        AddMenuButton("Password...", 216, Sub(pg) ShowDialog(New LMWebCreatorPageRes11.FormPassword(pg)))
        AddMenuButton("Device detection...", 336, Sub(pg) ShowDialog(New LMWebCreatorPageRes11.FormMediumDetection(pg)))
        AddMenuButton("Background...", 456, Sub(pg) ShowDialog(New LMWebCreatorPageRes11.FormPageBackground(pg)))

        m_tab = New LMWebCreatorPageRes11.TabPage(index, m_culture)
        Dim side As New Panel With {.AutoScroll = True, .BorderStyle = BorderStyle.FixedSingle}
        side.SetBounds(8, 40, 404, 664)
        side.Controls.Add(m_tab)
        m_main.Controls.Add(side)
        m_grid.SetBounds(420, 40, 332, 664)
        m_main.Controls.Add(m_grid)
        m_tab.Init()
        ShowSheet(index)
        m_pages.SelectedIndex = 0

        Application.Run(m_main)
    End Sub

    Private Function CurrentPage() As CLMPage
        Return m_kernel.Pages(Math.Max(0, m_pages.SelectedIndex))
    End Function

    Private Sub AddMenuButton(ByVal strText As String, ByVal x As Integer, ByVal action As Action(Of CLMPage))
        Dim but As New Button With {.Text = strText, .Location = New Point(x, 7), .Size = New Size(112, 24)}
        AddHandler but.Click, Sub() action(CurrentPage())
        m_main.Controls.Add(but)
    End Sub

    Private Sub ShowDialog(ByVal frm As Form)
        frm.ShowDialog(m_main)
        m_tab.Reset(CurrentPage())
        m_grid.Refresh()
    End Sub

    ''' <summary>
    ''' The page's sheet in the grid: a new one for each page.
    ''' </summary>
    Private Sub ShowSheet(ByVal pg As CLMPage)
        Dim sheet As New LMWebCreatorPageRes11.NETComClass
        sheet.Init(m_kernel, m_grid)
        sheet.SetObject(pg)
        m_grid.SelectedObject = sheet
    End Sub

    Private Sub m_pages_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_pages.SelectedIndexChanged
        m_tab.Reset(CurrentPage())
        ShowSheet(CurrentPage())
    End Sub
End Module
