' A dialog that edits a page's password protection: whether it is on, the login, password, session
' time and an error page. The constructor keeps the page, gets its kernel and prepares the
' controls. The boxes are filled from the page on first activation and written back by OK after an
' undo step is pushed. Validating handlers check each box as focus leaves it. Escape cancels, and
' Enter validates and then runs the OK path.
Imports System.ComponentModel

Public Class FormPassword
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activated fires each time the form regains focus, for example after the page chooser closes,
    ''' so this flag limits loading to the first time and keeps later activations from overwriting
    ''' the user's edits.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    Public m_page As LMHypPageWRP11.CLMPage = Nothing
    Public m_kernel As LMHypKernelWrp11.CLMKernel = Nothing
    'Resource Manager to allow access to strings resources
    Private ResMan As Resources.ResourceManager = New Resources.ResourceManager("LMWebCreatorPageRes11.strings", Me.GetType().Assembly)

    Public Sub New(ByVal pg As LMHypPageWRP11.CLMPage)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_page = pg
        m_page.GetKernel(m_kernel)
        LMWebCreatorKernelRes11.VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        If m_blnInitDone = False Then
            m_page.GetKernel(m_kernel)
            'Init pannel
            CheckPassword.Checked = m_page.IsPassword
            PanelPassword.Enabled = m_page.IsPassword
            TextLogin.Text = m_page.Login
            TextPassword.Text = m_page.Password
            ' The page stores TimeSession divided by 60 here and multiplied by 60 on save, so 1800
            ' shows as "30" and 90 as "1.5"; the division gives a Double, so fractions survive.
            TextSessionTime.Text = m_page.TimeSession / 60
            txtPageError.Text = m_page.PageError
            MainPanelPassword.Visible = True
            m_blnInitDone = True
        End If
    End Sub

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        ' Login and password are required only while protection is on. On failure the dialog stays
        ' open and no undo step is recorded.
        If (CheckPassword.Checked = True) AndAlso ((TextLogin.Text = "") Or (TextPassword.Text = "")) Then
            MsgBox(ResMan.GetString("RES_LOGINPASSWORD_EMPTY"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
        Else
            ' The undo snapshot is pushed before any property changes, so undoing restores the
            ' values the page had when the dialog opened.
            m_kernel.PushUndoModifyObject(m_page, False)
            ' PanelPassword.Enabled follows CheckPassword through CheckedChanged, so this stores
            ' the checkbox state.
            m_page.IsPassword = PanelPassword.Enabled
            m_page.Login = TextLogin.Text
            m_page.Password = TextPassword.Text
            ' The text is parsed as a Double before scaling, so "1.5" becomes 90 and "30" becomes
            ' 1800.
            m_page.TimeSession = CInt(CDbl(TextSessionTime.Text) * 60)
            m_page.PageError = txtPageError.Text
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub TextLogin_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextLogin.Validating
        Dim vbh As LMWebCreatorKernelRes11.VBHelpers
        ' Without a kernel the name check cannot run, so the box is accepted as typed.
        If Not m_kernel Is Nothing Then
            If TextLogin.Text = "" Then
                ' Cancel reverts the box with Undo and lets focus leave; OK sets e.Cancel, which
                ' keeps focus in the box so the user can correct it.
                If MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, ResMan.GetString("RES_ERROR")) = MsgBoxResult.Cancel Then
                    TextLogin.Undo()
                Else
                    e.Cancel = True
                End If
            Else
                vbh = New LMWebCreatorKernelRes11.VBHelpers
                If vbh.IsObjectNameValid(m_kernel, TextLogin.Text) = False Then
                    If MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, ResMan.GetString("RES_ERROR")) = MsgBoxResult.Cancel Then
                        TextLogin.Undo()
                    Else
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rules as the login box: empty text or a name rejected by IsObjectNameValid is refused.
    ''' </summary>
    Private Sub TextPassword_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextPassword.Validating
        Dim vbh As LMWebCreatorKernelRes11.VBHelpers
        If Not m_kernel Is Nothing Then
            If TextPassword.Text = "" Then
                If MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, ResMan.GetString("RES_ERROR")) = MsgBoxResult.Cancel Then
                    TextPassword.Undo()
                Else
                    e.Cancel = True
                End If
            Else
                vbh = New LMWebCreatorKernelRes11.VBHelpers
                If vbh.IsObjectNameValid(m_kernel, TextPassword.Text) = False Then
                    If MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, ResMan.GetString("RES_ERROR")) = MsgBoxResult.Cancel Then
                        TextPassword.Undo()
                    Else
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub TextSessionTime_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextSessionTime.Validating
        ' Any failure in the conversion below jumps to LblError, so "abc" or "" triggers the
        ' prompt. The converted value is only a test of the text.
        On Error GoTo LblError
        Dim i As Integer = CInt(TextSessionTime.Text)
        Exit Sub
LblError:
        If MsgBox(ResMan.GetString("RES_GENERAL_BAD_SESSIONTIME"), MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, ResMan.GetString("RES_ERROR")) = MsgBoxResult.Cancel Then
            TextSessionTime.Undo()
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub CheckPassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckPassword.CheckedChanged
        PanelPassword.Enabled = CheckPassword.Checked
    End Sub

    ''' <summary>
    ''' Escape closes with Cancel and writes nothing back to the page.
    ''' </summary>
    Protected Overloads Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If keyData = Keys.Escape Then
            DialogResult = DialogResult.Cancel
            Close()
            Return True
        ElseIf keyData = Keys.Enter Then
            ' Enter first runs the checks of the boxes in use, as leaving a box does, then the same
            ' checks and save as the OK button.
            If ValidateChildren(ValidationConstraints.Enabled) Then ButOk_Click(Nothing, Nothing)
            ' Enter is always reported as handled, so it goes no further even when validation
            ' fails.
            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    Private Sub butDelLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelLink.Click
        txtPageError.Text = ""
    End Sub

    Private Sub butExistingPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExistingPage.Click
        ' The chooser opens on the current error page name, and its choice replaces the text only
        ' when it returns OK. It is disposed explicitly because closing a form shown with
        ' ShowDialog does not dispose it.
        Dim frm As New LMWebCreatorKernelRes11.FormPageChooser(m_kernel)
        frm.PageName = txtPageError.Text
        If frm.ShowDialog(Me) = DialogResult.OK Then
            txtPageError.Text = frm.PageName
        End If
        frm.Dispose()
    End Sub

    Private Sub txtPageError_TextChanged() Handles txtPageError.TextChanged
        ' The delete button is enabled only while there is an error page name to clear, updated on
        ' each text change, including the one made while loading.
        If txtPageError.Text = "" Then
            butDelLink.Enabled = False
        Else
            butDelLink.Enabled = True
        End If
    End Sub
End Class
