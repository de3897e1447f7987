Partial Class FormMediumDetection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMediumDetection))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButOk = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboDeseignFor = New System.Windows.Forms.ComboBox()
        Me.CheckMediumDetection = New System.Windows.Forms.CheckBox()
        Me.PanelDesktop = New System.Windows.Forms.Panel()
        Me.butDesktopURL = New System.Windows.Forms.Button()
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LmPathBoxDesktop = New LMUtilRes11.LMPathBox()
        Me.butSelectPageDesktop = New System.Windows.Forms.Button()
        Me.butDelPageDesktop = New System.Windows.Forms.Button()
        Me.PaneliPad = New System.Windows.Forms.Panel()
        Me.butTabletURL = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.LmPathBoxiPad = New LMUtilRes11.LMPathBox()
        Me.butSelectPageiPad = New System.Windows.Forms.Button()
        Me.butDelPageiPad = New System.Windows.Forms.Button()
        Me.PanelMobile = New System.Windows.Forms.Panel()
        Me.butMobileURL = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.butDelPageMobile = New System.Windows.Forms.Button()
        Me.butSelectPageMobile = New System.Windows.Forms.Button()
        Me.LmPathBoxMobile = New LMUtilRes11.LMPathBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.panDesignedFor = New System.Windows.Forms.Panel()
        Me.DefaultDetectionCheckbox = New System.Windows.Forms.CheckBox()
        Me.CustomDetectionCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.PanelDesktop.SuspendLayout()
        Me.PaneliPad.SuspendLayout()
        Me.PanelMobile.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.panDesignedFor.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButOk)
        Me.Panel1.Controls.Add(Me.ButCancel)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ButOk
        '
        resources.ApplyResources(Me.ButOk, "ButOk")
        Me.ButOk.Name = "ButOk"
        '
        'ButCancel
        '
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Name = "ButCancel"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ComboDeseignFor
        '
        Me.ComboDeseignFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDeseignFor.FormattingEnabled = True
        Me.ComboDeseignFor.Items.AddRange(New Object() {resources.GetString("ComboDeseignFor.Items"), resources.GetString("ComboDeseignFor.Items1"), resources.GetString("ComboDeseignFor.Items2")})
        resources.ApplyResources(Me.ComboDeseignFor, "ComboDeseignFor")
        Me.ComboDeseignFor.Name = "ComboDeseignFor"
        '
        'CheckMediumDetection
        '
        resources.ApplyResources(Me.CheckMediumDetection, "CheckMediumDetection")
        Me.CheckMediumDetection.Name = "CheckMediumDetection"
        '
        'PanelDesktop
        '
        Me.PanelDesktop.Controls.Add(Me.butDesktopURL)
        Me.PanelDesktop.Controls.Add(Me.Label6)
        Me.PanelDesktop.Controls.Add(Me.LmPathBoxDesktop)
        Me.PanelDesktop.Controls.Add(Me.butSelectPageDesktop)
        Me.PanelDesktop.Controls.Add(Me.butDelPageDesktop)
        resources.ApplyResources(Me.PanelDesktop, "PanelDesktop")
        Me.PanelDesktop.Name = "PanelDesktop"
        '
        'butDesktopURL
        '
        resources.ApplyResources(Me.butDesktopURL, "butDesktopURL")
        Me.butDesktopURL.ImageList = Me.ImageUtilList
        Me.butDesktopURL.Name = "butDesktopURL"
        Me.ToolTip1.SetToolTip(Me.butDesktopURL, resources.GetString("butDesktopURL.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        Me.ImageUtilList.Images.SetKeyName(5, "")
        Me.ImageUtilList.Images.SetKeyName(6, "link url.bmp")
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'LmPathBoxDesktop
        '
        resources.ApplyResources(Me.LmPathBoxDesktop, "LmPathBoxDesktop")
        Me.LmPathBoxDesktop.Name = "LmPathBoxDesktop"
        '
        'butSelectPageDesktop
        '
        resources.ApplyResources(Me.butSelectPageDesktop, "butSelectPageDesktop")
        Me.butSelectPageDesktop.ImageList = Me.ImageUtilList
        Me.butSelectPageDesktop.Name = "butSelectPageDesktop"
        Me.ToolTip1.SetToolTip(Me.butSelectPageDesktop, resources.GetString("butSelectPageDesktop.ToolTip"))
        '
        'butDelPageDesktop
        '
        resources.ApplyResources(Me.butDelPageDesktop, "butDelPageDesktop")
        Me.butDelPageDesktop.ImageList = Me.ImageUtilList
        Me.butDelPageDesktop.Name = "butDelPageDesktop"
        Me.ToolTip1.SetToolTip(Me.butDelPageDesktop, resources.GetString("butDelPageDesktop.ToolTip"))
        '
        'PaneliPad
        '
        Me.PaneliPad.Controls.Add(Me.butTabletURL)
        Me.PaneliPad.Controls.Add(Me.Label18)
        Me.PaneliPad.Controls.Add(Me.LmPathBoxiPad)
        Me.PaneliPad.Controls.Add(Me.butSelectPageiPad)
        Me.PaneliPad.Controls.Add(Me.butDelPageiPad)
        resources.ApplyResources(Me.PaneliPad, "PaneliPad")
        Me.PaneliPad.Name = "PaneliPad"
        '
        'butTabletURL
        '
        resources.ApplyResources(Me.butTabletURL, "butTabletURL")
        Me.butTabletURL.ImageList = Me.ImageUtilList
        Me.butTabletURL.Name = "butTabletURL"
        Me.ToolTip1.SetToolTip(Me.butTabletURL, resources.GetString("butTabletURL.ToolTip"))
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'LmPathBoxiPad
        '
        resources.ApplyResources(Me.LmPathBoxiPad, "LmPathBoxiPad")
        Me.LmPathBoxiPad.Name = "LmPathBoxiPad"
        '
        'butSelectPageiPad
        '
        resources.ApplyResources(Me.butSelectPageiPad, "butSelectPageiPad")
        Me.butSelectPageiPad.ImageList = Me.ImageUtilList
        Me.butSelectPageiPad.Name = "butSelectPageiPad"
        Me.ToolTip1.SetToolTip(Me.butSelectPageiPad, resources.GetString("butSelectPageiPad.ToolTip"))
        '
        'butDelPageiPad
        '
        resources.ApplyResources(Me.butDelPageiPad, "butDelPageiPad")
        Me.butDelPageiPad.ImageList = Me.ImageUtilList
        Me.butDelPageiPad.Name = "butDelPageiPad"
        Me.ToolTip1.SetToolTip(Me.butDelPageiPad, resources.GetString("butDelPageiPad.ToolTip"))
        '
        'PanelMobile
        '
        Me.PanelMobile.Controls.Add(Me.butMobileURL)
        Me.PanelMobile.Controls.Add(Me.Label15)
        Me.PanelMobile.Controls.Add(Me.butDelPageMobile)
        Me.PanelMobile.Controls.Add(Me.butSelectPageMobile)
        Me.PanelMobile.Controls.Add(Me.LmPathBoxMobile)
        resources.ApplyResources(Me.PanelMobile, "PanelMobile")
        Me.PanelMobile.Name = "PanelMobile"
        '
        'butMobileURL
        '
        resources.ApplyResources(Me.butMobileURL, "butMobileURL")
        Me.butMobileURL.ImageList = Me.ImageUtilList
        Me.butMobileURL.Name = "butMobileURL"
        Me.ToolTip1.SetToolTip(Me.butMobileURL, resources.GetString("butMobileURL.ToolTip"))
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'butDelPageMobile
        '
        resources.ApplyResources(Me.butDelPageMobile, "butDelPageMobile")
        Me.butDelPageMobile.ImageList = Me.ImageUtilList
        Me.butDelPageMobile.Name = "butDelPageMobile"
        Me.ToolTip1.SetToolTip(Me.butDelPageMobile, resources.GetString("butDelPageMobile.ToolTip"))
        '
        'butSelectPageMobile
        '
        resources.ApplyResources(Me.butSelectPageMobile, "butSelectPageMobile")
        Me.butSelectPageMobile.ImageList = Me.ImageUtilList
        Me.butSelectPageMobile.Name = "butSelectPageMobile"
        Me.ToolTip1.SetToolTip(Me.butSelectPageMobile, resources.GetString("butSelectPageMobile.ToolTip"))
        '
        'LmPathBoxMobile
        '
        resources.ApplyResources(Me.LmPathBoxMobile, "LmPathBoxMobile")
        Me.LmPathBoxMobile.Name = "LmPathBoxMobile"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.panDesignedFor)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.PanelDesktop)
        Me.FlowLayoutPanel1.Controls.Add(Me.PanelMobile)
        Me.FlowLayoutPanel1.Controls.Add(Me.PaneliPad)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'panDesignedFor
        '
        Me.panDesignedFor.Controls.Add(Me.Label1)
        Me.panDesignedFor.Controls.Add(Me.ComboDeseignFor)
        resources.ApplyResources(Me.panDesignedFor, "panDesignedFor")
        Me.panDesignedFor.Name = "panDesignedFor"
        '
        'DefaultDetectionCheckbox
        '
        resources.ApplyResources(Me.DefaultDetectionCheckbox, "DefaultDetectionCheckbox")
        Me.DefaultDetectionCheckbox.Name = "DefaultDetectionCheckbox"
        Me.DefaultDetectionCheckbox.UseVisualStyleBackColor = True
        '
        'CustomDetectionCheckBox
        '
        resources.ApplyResources(Me.CustomDetectionCheckBox, "CustomDetectionCheckBox")
        Me.CustomDetectionCheckBox.Name = "CustomDetectionCheckBox"
        Me.CustomDetectionCheckBox.UseVisualStyleBackColor = True
        '
        'FormMediumDetection
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.CustomDetectionCheckBox)
        Me.Controls.Add(Me.DefaultDetectionCheckbox)
        Me.Controls.Add(Me.CheckMediumDetection)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMediumDetection"
        Me.ShowInTaskbar = False
        Me.Panel1.ResumeLayout(False)
        Me.PanelDesktop.ResumeLayout(False)
        Me.PanelDesktop.PerformLayout()
        Me.PaneliPad.ResumeLayout(False)
        Me.PaneliPad.PerformLayout()
        Me.PanelMobile.ResumeLayout(False)
        Me.PanelMobile.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.panDesignedFor.ResumeLayout(False)
        Me.panDesignedFor.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboDeseignFor As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PaneliPad As System.Windows.Forms.Panel
    Friend WithEvents PanelMobile As System.Windows.Forms.Panel
    Friend WithEvents PanelDesktop As System.Windows.Forms.Panel
    Friend WithEvents LmPathBoxMobile As LMUtilRes11.LMPathBox
    Friend WithEvents butDelPageMobile As System.Windows.Forms.Button
    Friend WithEvents butSelectPageMobile As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LmPathBoxDesktop As LMUtilRes11.LMPathBox
    Friend WithEvents butDelPageDesktop As System.Windows.Forms.Button
    Friend WithEvents butSelectPageDesktop As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LmPathBoxiPad As LMUtilRes11.LMPathBox
    Friend WithEvents butDelPageiPad As System.Windows.Forms.Button
    Friend WithEvents butSelectPageiPad As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CheckMediumDetection As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents panDesignedFor As Panel
    Friend WithEvents butDesktopURL As Button
    Friend WithEvents butTabletURL As Button
    Friend WithEvents butMobileURL As Button
    Friend WithEvents DefaultDetectionCheckbox As CheckBox
    Friend WithEvents CustomDetectionCheckBox As CheckBox
End Class
