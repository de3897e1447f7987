<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPassword
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextLogin As System.Windows.Forms.TextBox
    Friend WithEvents TextPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CheckPassword As System.Windows.Forms.CheckBox
    Friend WithEvents TextSessionTime As System.Windows.Forms.TextBox
    Friend WithEvents PanelPassword As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents MainPanelPassword As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents butExistingPage As System.Windows.Forms.Button
    Friend WithEvents butDelLink As System.Windows.Forms.Button
    Friend WithEvents txtPageError As LMUtilRes11.LMPathBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPassword))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButOk = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.MainPanelPassword = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.PanelPassword = New System.Windows.Forms.Panel
        Me.txtPageError = New LMUtilRes11.LMPathBox
        Me.butDelLink = New System.Windows.Forms.Button
        Me.butExistingPage = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextSessionTime = New System.Windows.Forms.TextBox
        Me.TextPassword = New System.Windows.Forms.TextBox
        Me.TextLogin = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.CheckPassword = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.MainPanelPassword.SuspendLayout()
        Me.PanelPassword.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.ButOk)
        Me.Panel1.Controls.Add(Me.ButCancel)
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'ButOk
        '
        resources.ApplyResources(Me.ButOk, "ButOk")
        Me.ButOk.Name = "ButOk"
        Me.ToolTip1.SetToolTip(Me.ButOk, resources.GetString("ButOk.ToolTip"))
        '
        'ButCancel
        '
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Name = "ButCancel"
        Me.ToolTip1.SetToolTip(Me.ButCancel, resources.GetString("ButCancel.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        Me.ImageUtilList.Images.SetKeyName(5, "")
        '
        'MainPanelPassword
        '
        resources.ApplyResources(Me.MainPanelPassword, "MainPanelPassword")
        Me.MainPanelPassword.Controls.Add(Me.Label1)
        Me.MainPanelPassword.Controls.Add(Me.PanelPassword)
        Me.MainPanelPassword.Controls.Add(Me.CheckPassword)
        Me.MainPanelPassword.Controls.Add(Me.Label14)
        Me.MainPanelPassword.Name = "MainPanelPassword"
        Me.ToolTip1.SetToolTip(Me.MainPanelPassword, resources.GetString("MainPanelPassword.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.DarkRed
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'PanelPassword
        '
        resources.ApplyResources(Me.PanelPassword, "PanelPassword")
        Me.PanelPassword.Controls.Add(Me.txtPageError)
        Me.PanelPassword.Controls.Add(Me.butDelLink)
        Me.PanelPassword.Controls.Add(Me.butExistingPage)
        Me.PanelPassword.Controls.Add(Me.Label17)
        Me.PanelPassword.Controls.Add(Me.Label13)
        Me.PanelPassword.Controls.Add(Me.TextSessionTime)
        Me.PanelPassword.Controls.Add(Me.TextPassword)
        Me.PanelPassword.Controls.Add(Me.TextLogin)
        Me.PanelPassword.Controls.Add(Me.Label12)
        Me.PanelPassword.Controls.Add(Me.Label11)
        Me.PanelPassword.Controls.Add(Me.Label10)
        Me.PanelPassword.Name = "PanelPassword"
        Me.ToolTip1.SetToolTip(Me.PanelPassword, resources.GetString("PanelPassword.ToolTip"))
        '
        'txtPageError
        '
        resources.ApplyResources(Me.txtPageError, "txtPageError")
        Me.txtPageError.Name = "txtPageError"
        Me.ToolTip1.SetToolTip(Me.txtPageError, resources.GetString("txtPageError.ToolTip"))
        '
        'butDelLink
        '
        resources.ApplyResources(Me.butDelLink, "butDelLink")
        Me.butDelLink.ImageList = Me.ImageUtilList
        Me.butDelLink.Name = "butDelLink"
        Me.ToolTip1.SetToolTip(Me.butDelLink, resources.GetString("butDelLink.ToolTip"))
        '
        'butExistingPage
        '
        resources.ApplyResources(Me.butExistingPage, "butExistingPage")
        Me.butExistingPage.ImageList = Me.ImageUtilList
        Me.butExistingPage.Name = "butExistingPage"
        Me.ToolTip1.SetToolTip(Me.butExistingPage, resources.GetString("butExistingPage.ToolTip"))
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        Me.ToolTip1.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        Me.ToolTip1.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'TextSessionTime
        '
        resources.ApplyResources(Me.TextSessionTime, "TextSessionTime")
        Me.TextSessionTime.Name = "TextSessionTime"
        Me.ToolTip1.SetToolTip(Me.TextSessionTime, resources.GetString("TextSessionTime.ToolTip"))
        '
        'TextPassword
        '
        resources.ApplyResources(Me.TextPassword, "TextPassword")
        Me.TextPassword.Name = "TextPassword"
        Me.ToolTip1.SetToolTip(Me.TextPassword, resources.GetString("TextPassword.ToolTip"))
        '
        'TextLogin
        '
        resources.ApplyResources(Me.TextLogin, "TextLogin")
        Me.TextLogin.Name = "TextLogin"
        Me.ToolTip1.SetToolTip(Me.TextLogin, resources.GetString("TextLogin.ToolTip"))
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'CheckPassword
        '
        resources.ApplyResources(Me.CheckPassword, "CheckPassword")
        Me.CheckPassword.Name = "CheckPassword"
        Me.ToolTip1.SetToolTip(Me.CheckPassword, resources.GetString("CheckPassword.ToolTip"))
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.ToolTip1.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'FormPassword
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MainPanelPassword)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPassword"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel1.ResumeLayout(False)
        Me.MainPanelPassword.ResumeLayout(False)
        Me.MainPanelPassword.PerformLayout()
        Me.PanelPassword.ResumeLayout(False)
        Me.PanelPassword.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
