' Edits a page's medium detection settings: whether detection is on, whether standard or custom
' target pages are used, which medium the page itself is designed for, and the desktop, mobile and
' tablet target paths. The constructor stores the page and its kernel. The first activation reads
' the settings from the page into the controls, and OK pushes an undo step and writes them back.
' In between, the checkbox, combo and path-box handlers keep the controls consistent, and child
' dialogs fill the path boxes. In the mobile context only the desktop target is offered.
Imports System.Windows.Forms
Imports LMUtilRes11

Public Class FormMediumDetection
    Inherits Form
    ''' <summary>
    ''' Set once the first activation has loaded the page's settings. It stops later activations
    ''' from reloading over user edits, and it keeps the change handlers idle while the controls are
    ''' filled from code.
    ''' </summary>
    Private m_blnInitDone As Boolean
    Public m_page As LMHypPageWRP11.CLMPage
    Public m_kernel As LMHypKernelWrp11.CLMKernel

    Public Sub New(ByVal pg As LMHypPageWRP11.CLMPage)
        m_blnInitDone = False
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_page = pg
        ' The kernel is obtained after InitializeComponent, so the controls passed to
        ' LMInitControls already exist.
        m_page.GetKernel(m_kernel)
        Call LMWebCreatorKernelRes11.VBHelpers.LMInitControls(Me.Controls, m_kernel)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Loading happens only on the first activation. Closing a child dialog opened with this form
    ''' as owner reactivates the form, and reloading then would discard the path just chosen.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        Dim PageDetection As Integer
        Dim SelectedUrlDesktop As String
        Dim SelectedUrlMobile As String
        Dim SelectedUrlTablet As String
        Dim DetectionActive As Boolean

        If m_blnInitDone = False Then
            m_page.GetKernel(m_kernel)
            m_page.GetMediumDetection(PageDetection, SelectedUrlDesktop, SelectedUrlMobile, SelectedUrlTablet, DetectionActive)

            CheckMediumDetection.Checked = DetectionActive
            ' Standard detection is inferred from detection being on and all three paths being
            ' empty. For example, active with only a mobile path set gives default unchecked and
            ' custom checked, while inactive leaves both unchecked.
            DefaultDetectionCheckbox.Checked = DetectionActive AndAlso SelectedUrlDesktop = "" AndAlso SelectedUrlMobile = "" AndAlso SelectedUrlTablet = ""
            CustomDetectionCheckBox.Checked = DetectionActive AndAlso Not DefaultDetectionCheckbox.Checked

            DefaultDetectionCheckbox.Enabled = CheckMediumDetection.Checked
            CustomDetectionCheckBox.Enabled = CheckMediumDetection.Checked

            LmPathBoxDesktop.Text = SelectedUrlDesktop
            LmPathBoxMobile.Text = SelectedUrlMobile
            LmPathBoxiPad.Text = SelectedUrlTablet

            If LMWebCreatorCommon.CoreCtx.IsMobile = False Then
                ComboDeseignFor.SelectedIndex = PageDetection
                Select Case PageDetection
                    Case 0
                        PanelDesktop.Enabled = False
                    Case 1
                        PanelMobile.Enabled = False
                    Case 2
                        PaneliPad.Enabled = False
                End Select
            Else
                ' Only the desktop target is offered here, so the mobile and tablet rows and the
                ' desktop page chooser are hidden, and the URL button moves into the freed spot.
                PanelMobile.Visible = False
                PaneliPad.Visible = False
                butSelectPageDesktop.Visible = False
                butDesktopURL.Left = butSelectPageDesktop.Left
                ' Removing index 0 shifts the list down, so the second call removes the entry that
                ' was at index 2. With three entries, only the original index 1 remains, which
                ' matches the 1 written as page detection on OK.
                ComboDeseignFor.Items.RemoveAt(0)
                ComboDeseignFor.Items.RemoveAt(1)
                ComboDeseignFor.SelectedIndex = 0

            End If

            ' Recomputes every panel's enabled state from the checkboxes and combo, replacing the
            ' single-panel settings made above.
            UpdateCustomDetectionControls()
            m_blnInitDone = True
        End If

    End Sub
    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        ' The undo snapshot is taken before the page changes, so undo restores the previous
        ' detection settings.
        Call m_kernel.PushUndoModifyObject(m_page, False)
        ' Clearing all paths keeps the rule used when loading: all paths empty means standard
        ' detection, in either layout.
        If DefaultDetectionCheckbox.Checked Then
            LmPathBoxDesktop.Text = ""
            LmPathBoxMobile.Text = ""
            LmPathBoxiPad.Text = ""
        End If
        If LMWebCreatorCommon.CoreCtx.IsMobile = False Then
            ' The medium the page itself is designed for gets no target, so its path is cleared.
            ' For example, index 2 clears the tablet path even if one was entered before
            ' switching.
            Select Case ComboDeseignFor.SelectedIndex
                Case 0
                    LmPathBoxDesktop.Text = ""
                Case 1
                    LmPathBoxMobile.Text = ""
                Case 2
                    LmPathBoxiPad.Text = ""
            End Select

            m_page.SetMediumDetection(ComboDeseignFor.SelectedIndex, LmPathBoxDesktop.Text, LmPathBoxMobile.Text, LmPathBoxiPad.Text, CheckMediumDetection.Checked)
        Else
            ' Page detection is written as 1 and the mobile and tablet paths as empty, so only the
            ' desktop target is kept.
            m_page.SetMediumDetection(1, LmPathBoxDesktop.Text, "", "", CheckMediumDetection.Checked)
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        ' Escape closes with Cancel and writes nothing to the page. Enter commits exactly as the
        ' OK button does; the handler ignores its null sender and arguments.
        If keyData = Keys.Escape Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Return True
        ElseIf keyData = Keys.Enter Then
            ButOk_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function
    Private Sub butSelectPageDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectPageDesktop.Click
        ' Opens the page chooser preloaded with the current path and copies the choice back only
        ' on OK. The mobile and tablet rows use the same pattern.
        Dim frm As New LMWebCreatorKernelRes11.FormPageChooser(m_kernel)
        frm.PageName = LmPathBoxDesktop.Text
        frm.ShowDialog(Me)
        If frm.DialogResult = DialogResult.OK Then
            LmPathBoxDesktop.Text = frm.PageName
        End If
        frm.Dispose()
    End Sub
    Private Sub butDelPageDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelPageDesktop.Click
        LmPathBoxDesktop.Text = ""
    End Sub
    Private Sub LmPathBoxDesktop_TextChanged() Handles LmPathBoxDesktop.TextChanged
        ' The clear button is enabled only while there is a path to clear. This runs for typed,
        ' chosen and cleared text alike.
        If LmPathBoxDesktop.Text = "" Then
            butDelPageDesktop.Enabled = False
        Else
            butDelPageDesktop.Enabled = True
        End If
    End Sub

    Private Sub butSelectPageMobile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectPageMobile.Click
        Dim frm As New LMWebCreatorKernelRes11.FormPageChooser(m_kernel)
        frm.PageName = LmPathBoxMobile.Text
        frm.ShowDialog(Me)
        If frm.DialogResult = DialogResult.OK Then
            LmPathBoxMobile.Text = frm.PageName
        End If
        frm.Dispose()
    End Sub
    Private Sub butDelPageMobile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelPageMobile.Click
        LmPathBoxMobile.Text = ""
    End Sub
    Private Sub LmPathBoxMobile_TextChanged() Handles LmPathBoxMobile.TextChanged
        If LmPathBoxMobile.Text = "" Then
            butDelPageMobile.Enabled = False
        Else
            butDelPageMobile.Enabled = True
        End If
    End Sub

    Private Sub butSelectPageiPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectPageiPad.Click
        Dim frm As New LMWebCreatorKernelRes11.FormPageChooser(m_kernel)
        frm.PageName = LmPathBoxiPad.Text
        frm.ShowDialog(Me)
        If frm.DialogResult = DialogResult.OK Then
            LmPathBoxiPad.Text = frm.PageName
        End If
        frm.Dispose()
    End Sub
    Private Sub butDelPageiPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelPageiPad.Click
        LmPathBoxiPad.Text = ""
    End Sub
    Private Sub LmPathBoxiPad_TextChanged() Handles LmPathBoxiPad.TextChanged
        If LmPathBoxiPad.Text = "" Then
            butDelPageiPad.Enabled = False
        Else
            butDelPageiPad.Enabled = True
        End If
    End Sub
    Private Sub CheckMediumDetection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMediumDetection.CheckedChanged
        ' Ignored during loading, since OnActivated sets these states itself. Turning detection
        ' off disables both mode checkboxes but keeps their checked state, so turning it back on
        ' restores the previous mode.
        If (m_blnInitDone) Then
            DefaultDetectionCheckbox.Enabled = CheckMediumDetection.Checked
            CustomDetectionCheckBox.Enabled = CheckMediumDetection.Checked

            UpdateCustomDetectionControls()
        End If
    End Sub
    Private Sub DefaultDetectionCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles DefaultDetectionCheckbox.CheckedChanged
        If m_blnInitDone Then
            ' The two mode checkboxes act as exclusive options. Setting the other box raises its
            ' handler, which writes back the same value, so no further change event follows and
            ' the pair does not loop.
            CustomDetectionCheckBox.Checked = Not DefaultDetectionCheckbox.Checked
            UpdateCustomDetectionControls()
        End If
    End Sub

    Private Sub CustomDetectionCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CustomDetectionCheckBox.CheckedChanged
        If m_blnInitDone Then
            ' Mirror of the default checkbox handler, keeping exactly one mode checked once
            ' loading is done.
            DefaultDetectionCheckbox.Checked = Not CustomDetectionCheckBox.Checked
            UpdateCustomDetectionControls()
        End If

    End Sub
    Private Sub UpdateCustomDetectionControls()
        ' All four panels are usable only when detection is on and custom mode is chosen.
        PanelDesktop.Enabled = CheckMediumDetection.Checked AndAlso CustomDetectionCheckBox.Checked
        PaneliPad.Enabled = CheckMediumDetection.Checked AndAlso CustomDetectionCheckBox.Checked
        panDesignedFor.Enabled = CheckMediumDetection.Checked AndAlso CustomDetectionCheckBox.Checked
        PanelMobile.Enabled = CheckMediumDetection.Checked AndAlso CustomDetectionCheckBox.Checked

        ' In the desktop context, the row for the page's own medium is then disabled: index 0
        ' pairs with the desktop panel, 1 with mobile and 2 with tablet. For example, index 1
        ' leaves desktop and tablet enabled and mobile disabled.
        If panDesignedFor.Enabled AndAlso LMWebCreatorCommon.CoreCtx.IsMobile = False Then
            Select Case ComboDeseignFor.SelectedIndex
                Case 0
                    PanelDesktop.Enabled = False
                    PanelMobile.Enabled = True
                    PaneliPad.Enabled = True
                Case 1
                    PanelDesktop.Enabled = True
                    PanelMobile.Enabled = False
                    PaneliPad.Enabled = True
                Case 2
                    PanelDesktop.Enabled = True
                    PanelMobile.Enabled = True
                    PaneliPad.Enabled = False
            End Select
        End If
    End Sub
    Private Sub ComboDeseignFor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboDeseignFor.SelectedIndexChanged
        ' Applies the same index-to-panel mapping as UpdateCustomDetectionControls when another
        ' medium is picked. It is skipped while loading and in the mobile context, where only one
        ' entry remains.
        If m_blnInitDone AndAlso LMWebCreatorCommon.CoreCtx.IsMobile = False Then
            Select Case ComboDeseignFor.SelectedIndex
                Case 0
                    PanelDesktop.Enabled = False
                    PanelMobile.Enabled = True
                    PaneliPad.Enabled = True
                Case 1
                    PanelDesktop.Enabled = True
                    PanelMobile.Enabled = False
                    PaneliPad.Enabled = True
                Case 2
                    PanelDesktop.Enabled = True
                    PanelMobile.Enabled = True
                    PaneliPad.Enabled = False
            End Select
        End If
    End Sub
    Private Sub butDesktopURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDesktopURL.Click
        ' Edits the path as a free URL instead of a page choice. The text is copied back only on
        ' OK, and the dialog is disposed after either outcome.
        Dim frm As New LMWebCreatorKernelRes11.FormURL(m_kernel)
        frm.txtURL.Text = LmPathBoxDesktop.Text
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LmPathBoxDesktop.Text = frm.txtURL.Text
        End If
        frm.Dispose()

    End Sub

    Private Sub butMobileURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMobileURL.Click
        ' Same URL flow for the mobile path box.
        Dim frm As New LMWebCreatorKernelRes11.FormURL(m_kernel)
        frm.txtURL.Text = LmPathBoxMobile.Text
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LmPathBoxMobile.Text = frm.txtURL.Text
        End If
        frm.Dispose()

    End Sub

    Private Sub butTabletURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTabletURL.Click
        ' Same URL flow for the tablet path box.
        Dim frm As New LMWebCreatorKernelRes11.FormURL(m_kernel)
        frm.txtURL.Text = LmPathBoxiPad.Text
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LmPathBoxiPad.Text = frm.txtURL.Text
        End If
        frm.Dispose()
    End Sub

End Class
