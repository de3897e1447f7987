Partial Class TabPage
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabPage))
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboWebResLang = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioColor = New System.Windows.Forms.RadioButton()
        Me.PanelGradient = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.UcLibBGColor2 = New LMWebCreatorKernelRes11.UCLibColorCombo()
        Me.cbBodyGradientStyle = New System.Windows.Forms.ComboBox()
        Me.RadioBkFilename = New System.Windows.Forms.RadioButton()
        Me.PanelGrpBkFile = New System.Windows.Forms.Panel()
        Me.FixModeMessageLabel = New System.Windows.Forms.Label()
        Me.cbFixed = New System.Windows.Forms.CheckBox()
        Me.ButShowAdvanced = New System.Windows.Forms.Button()
        Me.PanelAdvanced = New System.Windows.Forms.Panel()
        Me.cbSizeMode = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbHoriMode = New System.Windows.Forms.ComboBox()
        Me.txSizeHeightValue = New System.Windows.Forms.TextBox()
        Me.cbHoriOffsetMode = New System.Windows.Forms.ComboBox()
        Me.txSizeWidthValue = New System.Windows.Forms.TextBox()
        Me.cbHoriOffsetPX = New System.Windows.Forms.ComboBox()
        Me.cbSizeHeightPX = New System.Windows.Forms.ComboBox()
        Me.txHoriOffsetValue = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbSizeWidthPX = New System.Windows.Forms.ComboBox()
        Me.cbVertiMode = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbVertiOffsetMode = New System.Windows.Forms.ComboBox()
        Me.txVertiOffsetValue = New System.Windows.Forms.TextBox()
        Me.cbVertiOffsetPX = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbRepeatMode = New System.Windows.Forms.ComboBox()
        Me.butFNSelUp = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.UcLibColorCombo2 = New LMWebCreatorKernelRes11.UCLibColorCombo()
        Me.butMask = New System.Windows.Forms.Button()
        Me.UcLibColorCombo1 = New LMWebCreatorKernelRes11.UCLibColorCombo()
        Me.btnSelFromLib = New System.Windows.Forms.Button()
        Me.LmBackgroundFile = New LMUtilRes11.LMPathBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UcLibBGColor = New LMWebCreatorKernelRes11.UCLibColorCombo()
        Me.chkBlockRightClick = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextTitle = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFilename = New LMUtilRes11.LMPathBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FaviconSelectorButton = New System.Windows.Forms.Button()
        Me.RemoveFaviconButton = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LmFaviconFile = New LMUtilRes11.LMPathBox()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelGradient.SuspendLayout()
        Me.PanelGrpBkFile.SuspendLayout()
        Me.PanelAdvanced.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.ImageUtilList.Images.SetKeyName(6, "font.bmp")
        '
        'ComboWebResLang
        '
        resources.ApplyResources(Me.ComboWebResLang, "ComboWebResLang")
        Me.ComboWebResLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboWebResLang.Name = "ComboWebResLang"
        Me.ComboWebResLang.Sorted = True
        Me.ToolTip1.SetToolTip(Me.ComboWebResLang, resources.GetString("ComboWebResLang.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Name = "Panel3"
        Me.ToolTip1.SetToolTip(Me.Panel3, resources.GetString("Panel3.ToolTip"))
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.RadioColor)
        Me.Panel2.Controls.Add(Me.PanelGradient)
        Me.Panel2.Controls.Add(Me.RadioBkFilename)
        Me.Panel2.Controls.Add(Me.PanelGrpBkFile)
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'RadioColor
        '
        resources.ApplyResources(Me.RadioColor, "RadioColor")
        Me.RadioColor.Name = "RadioColor"
        Me.ToolTip1.SetToolTip(Me.RadioColor, resources.GetString("RadioColor.ToolTip"))
        '
        'PanelGradient
        '
        resources.ApplyResources(Me.PanelGradient, "PanelGradient")
        Me.PanelGradient.Controls.Add(Me.Label7)
        Me.PanelGradient.Controls.Add(Me.UcLibBGColor2)
        Me.PanelGradient.Controls.Add(Me.cbBodyGradientStyle)
        Me.PanelGradient.Name = "PanelGradient"
        Me.ToolTip1.SetToolTip(Me.PanelGradient, resources.GetString("PanelGradient.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'UcLibBGColor2
        '
        resources.ApplyResources(Me.UcLibBGColor2, "UcLibBGColor2")
        Me.UcLibBGColor2.CheckBoxTrans = True
        Me.UcLibBGColor2.ComboOffsetX = 70
        Me.UcLibBGColor2.Couleur = "GlobalColor1"
        Me.UcLibBGColor2.HideTrans = False
        Me.UcLibBGColor2.LabelOffsetX = 0
        Me.UcLibBGColor2.Name = "UcLibBGColor2"
        Me.UcLibBGColor2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBGColor2, resources.GetString("UcLibBGColor2.ToolTip"))
        '
        'cbBodyGradientStyle
        '
        resources.ApplyResources(Me.cbBodyGradientStyle, "cbBodyGradientStyle")
        Me.cbBodyGradientStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBodyGradientStyle.FormattingEnabled = True
        Me.cbBodyGradientStyle.Items.AddRange(New Object() {resources.GetString("cbBodyGradientStyle.Items"), resources.GetString("cbBodyGradientStyle.Items1"), resources.GetString("cbBodyGradientStyle.Items2")})
        Me.cbBodyGradientStyle.Name = "cbBodyGradientStyle"
        Me.ToolTip1.SetToolTip(Me.cbBodyGradientStyle, resources.GetString("cbBodyGradientStyle.ToolTip"))
        '
        'RadioBkFilename
        '
        resources.ApplyResources(Me.RadioBkFilename, "RadioBkFilename")
        Me.RadioBkFilename.Name = "RadioBkFilename"
        Me.ToolTip1.SetToolTip(Me.RadioBkFilename, resources.GetString("RadioBkFilename.ToolTip"))
        '
        'PanelGrpBkFile
        '
        resources.ApplyResources(Me.PanelGrpBkFile, "PanelGrpBkFile")
        Me.PanelGrpBkFile.Controls.Add(Me.FixModeMessageLabel)
        Me.PanelGrpBkFile.Controls.Add(Me.cbFixed)
        Me.PanelGrpBkFile.Controls.Add(Me.ButShowAdvanced)
        Me.PanelGrpBkFile.Controls.Add(Me.PanelAdvanced)
        Me.PanelGrpBkFile.Controls.Add(Me.Label4)
        Me.PanelGrpBkFile.Controls.Add(Me.cbRepeatMode)
        Me.PanelGrpBkFile.Controls.Add(Me.butFNSelUp)
        Me.PanelGrpBkFile.Controls.Add(Me.Label8)
        Me.PanelGrpBkFile.Controls.Add(Me.UcLibColorCombo2)
        Me.PanelGrpBkFile.Controls.Add(Me.butMask)
        Me.PanelGrpBkFile.Controls.Add(Me.UcLibColorCombo1)
        Me.PanelGrpBkFile.Controls.Add(Me.btnSelFromLib)
        Me.PanelGrpBkFile.Controls.Add(Me.LmBackgroundFile)
        Me.PanelGrpBkFile.Name = "PanelGrpBkFile"
        Me.ToolTip1.SetToolTip(Me.PanelGrpBkFile, resources.GetString("PanelGrpBkFile.ToolTip"))
        '
        'FixModeMessageLabel
        '
        resources.ApplyResources(Me.FixModeMessageLabel, "FixModeMessageLabel")
        Me.FixModeMessageLabel.ForeColor = System.Drawing.Color.Red
        Me.FixModeMessageLabel.Name = "FixModeMessageLabel"
        Me.ToolTip1.SetToolTip(Me.FixModeMessageLabel, resources.GetString("FixModeMessageLabel.ToolTip"))
        '
        'cbFixed
        '
        resources.ApplyResources(Me.cbFixed, "cbFixed")
        Me.cbFixed.Name = "cbFixed"
        Me.ToolTip1.SetToolTip(Me.cbFixed, resources.GetString("cbFixed.ToolTip"))
        Me.cbFixed.UseVisualStyleBackColor = True
        '
        'ButShowAdvanced
        '
        resources.ApplyResources(Me.ButShowAdvanced, "ButShowAdvanced")
        Me.ButShowAdvanced.Name = "ButShowAdvanced"
        Me.ToolTip1.SetToolTip(Me.ButShowAdvanced, resources.GetString("ButShowAdvanced.ToolTip"))
        Me.ButShowAdvanced.UseVisualStyleBackColor = True
        '
        'PanelAdvanced
        '
        resources.ApplyResources(Me.PanelAdvanced, "PanelAdvanced")
        Me.PanelAdvanced.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PanelAdvanced.Controls.Add(Me.cbSizeMode)
        Me.PanelAdvanced.Controls.Add(Me.Label6)
        Me.PanelAdvanced.Controls.Add(Me.Label12)
        Me.PanelAdvanced.Controls.Add(Me.cbHoriMode)
        Me.PanelAdvanced.Controls.Add(Me.txSizeHeightValue)
        Me.PanelAdvanced.Controls.Add(Me.cbHoriOffsetMode)
        Me.PanelAdvanced.Controls.Add(Me.txSizeWidthValue)
        Me.PanelAdvanced.Controls.Add(Me.cbHoriOffsetPX)
        Me.PanelAdvanced.Controls.Add(Me.cbSizeHeightPX)
        Me.PanelAdvanced.Controls.Add(Me.txHoriOffsetValue)
        Me.PanelAdvanced.Controls.Add(Me.Label11)
        Me.PanelAdvanced.Controls.Add(Me.Label9)
        Me.PanelAdvanced.Controls.Add(Me.cbSizeWidthPX)
        Me.PanelAdvanced.Controls.Add(Me.cbVertiMode)
        Me.PanelAdvanced.Controls.Add(Me.Label10)
        Me.PanelAdvanced.Controls.Add(Me.cbVertiOffsetMode)
        Me.PanelAdvanced.Controls.Add(Me.txVertiOffsetValue)
        Me.PanelAdvanced.Controls.Add(Me.cbVertiOffsetPX)
        Me.PanelAdvanced.Name = "PanelAdvanced"
        Me.ToolTip1.SetToolTip(Me.PanelAdvanced, resources.GetString("PanelAdvanced.ToolTip"))
        '
        'cbSizeMode
        '
        resources.ApplyResources(Me.cbSizeMode, "cbSizeMode")
        Me.cbSizeMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSizeMode.FormattingEnabled = True
        Me.cbSizeMode.Name = "cbSizeMode"
        Me.ToolTip1.SetToolTip(Me.cbSizeMode, resources.GetString("cbSizeMode.ToolTip"))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'cbHoriMode
        '
        resources.ApplyResources(Me.cbHoriMode, "cbHoriMode")
        Me.cbHoriMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHoriMode.FormattingEnabled = True
        Me.cbHoriMode.Name = "cbHoriMode"
        Me.ToolTip1.SetToolTip(Me.cbHoriMode, resources.GetString("cbHoriMode.ToolTip"))
        '
        'txSizeHeightValue
        '
        resources.ApplyResources(Me.txSizeHeightValue, "txSizeHeightValue")
        Me.txSizeHeightValue.Name = "txSizeHeightValue"
        Me.ToolTip1.SetToolTip(Me.txSizeHeightValue, resources.GetString("txSizeHeightValue.ToolTip"))
        '
        'cbHoriOffsetMode
        '
        resources.ApplyResources(Me.cbHoriOffsetMode, "cbHoriOffsetMode")
        Me.cbHoriOffsetMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHoriOffsetMode.FormattingEnabled = True
        Me.cbHoriOffsetMode.Name = "cbHoriOffsetMode"
        Me.ToolTip1.SetToolTip(Me.cbHoriOffsetMode, resources.GetString("cbHoriOffsetMode.ToolTip"))
        '
        'txSizeWidthValue
        '
        resources.ApplyResources(Me.txSizeWidthValue, "txSizeWidthValue")
        Me.txSizeWidthValue.Name = "txSizeWidthValue"
        Me.ToolTip1.SetToolTip(Me.txSizeWidthValue, resources.GetString("txSizeWidthValue.ToolTip"))
        '
        'cbHoriOffsetPX
        '
        resources.ApplyResources(Me.cbHoriOffsetPX, "cbHoriOffsetPX")
        Me.cbHoriOffsetPX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHoriOffsetPX.FormattingEnabled = True
        Me.cbHoriOffsetPX.Name = "cbHoriOffsetPX"
        Me.ToolTip1.SetToolTip(Me.cbHoriOffsetPX, resources.GetString("cbHoriOffsetPX.ToolTip"))
        '
        'cbSizeHeightPX
        '
        resources.ApplyResources(Me.cbSizeHeightPX, "cbSizeHeightPX")
        Me.cbSizeHeightPX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSizeHeightPX.FormattingEnabled = True
        Me.cbSizeHeightPX.Name = "cbSizeHeightPX"
        Me.ToolTip1.SetToolTip(Me.cbSizeHeightPX, resources.GetString("cbSizeHeightPX.ToolTip"))
        '
        'txHoriOffsetValue
        '
        resources.ApplyResources(Me.txHoriOffsetValue, "txHoriOffsetValue")
        Me.txHoriOffsetValue.Name = "txHoriOffsetValue"
        Me.ToolTip1.SetToolTip(Me.txHoriOffsetValue, resources.GetString("txHoriOffsetValue.ToolTip"))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'cbSizeWidthPX
        '
        resources.ApplyResources(Me.cbSizeWidthPX, "cbSizeWidthPX")
        Me.cbSizeWidthPX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSizeWidthPX.FormattingEnabled = True
        Me.cbSizeWidthPX.Name = "cbSizeWidthPX"
        Me.ToolTip1.SetToolTip(Me.cbSizeWidthPX, resources.GetString("cbSizeWidthPX.ToolTip"))
        '
        'cbVertiMode
        '
        resources.ApplyResources(Me.cbVertiMode, "cbVertiMode")
        Me.cbVertiMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVertiMode.FormattingEnabled = True
        Me.cbVertiMode.Name = "cbVertiMode"
        Me.ToolTip1.SetToolTip(Me.cbVertiMode, resources.GetString("cbVertiMode.ToolTip"))
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'cbVertiOffsetMode
        '
        resources.ApplyResources(Me.cbVertiOffsetMode, "cbVertiOffsetMode")
        Me.cbVertiOffsetMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVertiOffsetMode.FormattingEnabled = True
        Me.cbVertiOffsetMode.Name = "cbVertiOffsetMode"
        Me.ToolTip1.SetToolTip(Me.cbVertiOffsetMode, resources.GetString("cbVertiOffsetMode.ToolTip"))
        '
        'txVertiOffsetValue
        '
        resources.ApplyResources(Me.txVertiOffsetValue, "txVertiOffsetValue")
        Me.txVertiOffsetValue.Name = "txVertiOffsetValue"
        Me.ToolTip1.SetToolTip(Me.txVertiOffsetValue, resources.GetString("txVertiOffsetValue.ToolTip"))
        '
        'cbVertiOffsetPX
        '
        resources.ApplyResources(Me.cbVertiOffsetPX, "cbVertiOffsetPX")
        Me.cbVertiOffsetPX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVertiOffsetPX.FormattingEnabled = True
        Me.cbVertiOffsetPX.Name = "cbVertiOffsetPX"
        Me.ToolTip1.SetToolTip(Me.cbVertiOffsetPX, resources.GetString("cbVertiOffsetPX.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'cbRepeatMode
        '
        resources.ApplyResources(Me.cbRepeatMode, "cbRepeatMode")
        Me.cbRepeatMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRepeatMode.FormattingEnabled = True
        Me.cbRepeatMode.Name = "cbRepeatMode"
        Me.ToolTip1.SetToolTip(Me.cbRepeatMode, resources.GetString("cbRepeatMode.ToolTip"))
        '
        'butFNSelUp
        '
        resources.ApplyResources(Me.butFNSelUp, "butFNSelUp")
        Me.butFNSelUp.ImageList = Me.ImageUtilList
        Me.butFNSelUp.Name = "butFNSelUp"
        Me.ToolTip1.SetToolTip(Me.butFNSelUp, resources.GetString("butFNSelUp.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'UcLibColorCombo2
        '
        resources.ApplyResources(Me.UcLibColorCombo2, "UcLibColorCombo2")
        Me.UcLibColorCombo2.CheckBoxTrans = True
        Me.UcLibColorCombo2.ComboOffsetX = 64
        Me.UcLibColorCombo2.Couleur = "GlobalColor1"
        Me.UcLibColorCombo2.HideTrans = True
        Me.UcLibColorCombo2.LabelOffsetX = 8
        Me.UcLibColorCombo2.Name = "UcLibColorCombo2"
        Me.UcLibColorCombo2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorCombo2, resources.GetString("UcLibColorCombo2.ToolTip"))
        '
        'butMask
        '
        resources.ApplyResources(Me.butMask, "butMask")
        Me.butMask.ImageList = Me.ImageUtilList
        Me.butMask.Name = "butMask"
        Me.ToolTip1.SetToolTip(Me.butMask, resources.GetString("butMask.ToolTip"))
        '
        'UcLibColorCombo1
        '
        resources.ApplyResources(Me.UcLibColorCombo1, "UcLibColorCombo1")
        Me.UcLibColorCombo1.CheckBoxTrans = True
        Me.UcLibColorCombo1.ComboOffsetX = 64
        Me.UcLibColorCombo1.Couleur = "GlobalColor1"
        Me.UcLibColorCombo1.HideTrans = True
        Me.UcLibColorCombo1.LabelOffsetX = 8
        Me.UcLibColorCombo1.Name = "UcLibColorCombo1"
        Me.UcLibColorCombo1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorCombo1, resources.GetString("UcLibColorCombo1.ToolTip"))
        '
        'btnSelFromLib
        '
        resources.ApplyResources(Me.btnSelFromLib, "btnSelFromLib")
        Me.btnSelFromLib.ImageList = Me.ImageUtilList
        Me.btnSelFromLib.Name = "btnSelFromLib"
        Me.ToolTip1.SetToolTip(Me.btnSelFromLib, resources.GetString("btnSelFromLib.ToolTip"))
        '
        'LmBackgroundFile
        '
        resources.ApplyResources(Me.LmBackgroundFile, "LmBackgroundFile")
        Me.LmBackgroundFile.Name = "LmBackgroundFile"
        Me.ToolTip1.SetToolTip(Me.LmBackgroundFile, resources.GetString("LmBackgroundFile.ToolTip"))
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.UcLibBGColor)
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'UcLibBGColor
        '
        resources.ApplyResources(Me.UcLibBGColor, "UcLibBGColor")
        Me.UcLibBGColor.CheckBoxTrans = True
        Me.UcLibBGColor.ComboOffsetX = 70
        Me.UcLibBGColor.Couleur = "GlobalColor1"
        Me.UcLibBGColor.HideTrans = False
        Me.UcLibBGColor.LabelOffsetX = 0
        Me.UcLibBGColor.Name = "UcLibBGColor"
        Me.UcLibBGColor.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBGColor, resources.GetString("UcLibBGColor.ToolTip"))
        '
        'chkBlockRightClick
        '
        resources.ApplyResources(Me.chkBlockRightClick, "chkBlockRightClick")
        Me.chkBlockRightClick.Name = "chkBlockRightClick"
        Me.ToolTip1.SetToolTip(Me.chkBlockRightClick, resources.GetString("chkBlockRightClick.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'TextTitle
        '
        resources.ApplyResources(Me.TextTitle, "TextTitle")
        Me.TextTitle.Name = "TextTitle"
        Me.ToolTip1.SetToolTip(Me.TextTitle, resources.GetString("TextTitle.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'txtFilename
        '
        resources.ApplyResources(Me.txtFilename, "txtFilename")
        Me.txtFilename.Name = "txtFilename"
        Me.ToolTip1.SetToolTip(Me.txtFilename, resources.GetString("txtFilename.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'FaviconSelectorButton
        '
        resources.ApplyResources(Me.FaviconSelectorButton, "FaviconSelectorButton")
        Me.FaviconSelectorButton.ImageList = Me.ImageUtilList
        Me.FaviconSelectorButton.Name = "FaviconSelectorButton"
        Me.ToolTip1.SetToolTip(Me.FaviconSelectorButton, resources.GetString("FaviconSelectorButton.ToolTip"))
        '
        'RemoveFaviconButton
        '
        resources.ApplyResources(Me.RemoveFaviconButton, "RemoveFaviconButton")
        Me.RemoveFaviconButton.Name = "RemoveFaviconButton"
        Me.ToolTip1.SetToolTip(Me.RemoveFaviconButton, resources.GetString("RemoveFaviconButton.ToolTip"))
        Me.RemoveFaviconButton.UseVisualStyleBackColor = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        Me.ToolTip1.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'LmFaviconFile
        '
        resources.ApplyResources(Me.LmFaviconFile, "LmFaviconFile")
        Me.LmFaviconFile.Name = "LmFaviconFile"
        Me.ToolTip1.SetToolTip(Me.LmFaviconFile, resources.GetString("LmFaviconFile.ToolTip"))
        '
        'TabPage
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.RemoveFaviconButton)
        Me.Controls.Add(Me.FaviconSelectorButton)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.LmFaviconFile)
        Me.Controls.Add(Me.ComboWebResLang)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.chkBlockRightClick)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextTitle)
        Me.Name = "TabPage"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelGradient.ResumeLayout(False)
        Me.PanelGradient.PerformLayout()
        Me.PanelGrpBkFile.ResumeLayout(False)
        Me.PanelGrpBkFile.PerformLayout()
        Me.PanelAdvanced.ResumeLayout(False)
        Me.PanelAdvanced.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbFixed As System.Windows.Forms.CheckBox
    Friend WithEvents FixModeMessageLabel As System.Windows.Forms.Label
    Friend WithEvents RemoveFaviconButton As System.Windows.Forms.Button
    Friend WithEvents FaviconSelectorButton As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LmFaviconFile As LMUtilRes11.LMPathBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFilename As LMUtilRes11.LMPathBox
    Friend WithEvents TextTitle As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RadioColor As System.Windows.Forms.RadioButton
    Friend WithEvents btnSelFromLib As System.Windows.Forms.Button
    Friend WithEvents butFNSelUp As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents RadioBkFilename As System.Windows.Forms.RadioButton
    Friend WithEvents LmBackgroundFile As LMUtilRes11.LMPathBox
    Friend WithEvents chkBlockRightClick As System.Windows.Forms.CheckBox
    Friend WithEvents butMask As System.Windows.Forms.Button
    Public WithEvents UcLibColorCombo2 As LMWebCreatorKernelRes11.UCLibColorCombo
    Public WithEvents UcLibColorCombo1 As LMWebCreatorKernelRes11.UCLibColorCombo
    Friend WithEvents PanelGrpBkFile As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UcLibBGColor As LMWebCreatorKernelRes11.UCLibColorCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboWebResLang As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PanelGradient As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents UcLibBGColor2 As LMWebCreatorKernelRes11.UCLibColorCombo
    Friend WithEvents cbBodyGradientStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbRepeatMode As System.Windows.Forms.ComboBox
    Friend WithEvents txVertiOffsetValue As System.Windows.Forms.TextBox
    Friend WithEvents cbVertiOffsetPX As System.Windows.Forms.ComboBox
    Friend WithEvents cbVertiOffsetMode As System.Windows.Forms.ComboBox
    Friend WithEvents cbVertiMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txHoriOffsetValue As System.Windows.Forms.TextBox
    Friend WithEvents cbHoriOffsetPX As System.Windows.Forms.ComboBox
    Friend WithEvents cbHoriOffsetMode As System.Windows.Forms.ComboBox
    Friend WithEvents cbHoriMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbSizeHeightPX As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cbSizeWidthPX As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txSizeHeightValue As System.Windows.Forms.TextBox
    Friend WithEvents txSizeWidthValue As System.Windows.Forms.TextBox
    Friend WithEvents cbSizeMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PanelAdvanced As System.Windows.Forms.Panel
    Friend WithEvents ButShowAdvanced As System.Windows.Forms.Button
End Class
