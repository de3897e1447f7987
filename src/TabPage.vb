''' <summary>
''' Edits one page's properties by writing every change into the page wrapper held in m_objwrp.
''' These cover the title, web-resource language, background colour or gradient, background image or
''' colour masks, image placement and size, right-click blocking and favicon. The constructor fixes
''' the thread culture and the kernel, Init copies the wrapper's values into the controls, and Reset
''' points the control at another page and runs Init again. While Init fills the controls
''' m_blnInitDone is False, so the change handlers, which all test it, don't write back; afterwards
''' each handler pushes an undo entry on the kernel, updates the wrapper and asks the kernel to
''' regenerate or redraw. The fifteen background placement values travel together through
''' GetBackgroundAdvancedSettings and SetBackgroundAdvancedSettings, and SetBackgroundValue and
''' txLostFocus replace one of them while passing the rest back unchanged. Whether the advanced
''' panel is open is kept in the current user's registry.
''' </summary>
Public Class TabPage
    Inherits System.Windows.Forms.UserControl


    'Attributs
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Page that every handler reads and writes; the constructor sets it and Reset replaces it, so
    ''' handlers act on the page last passed in.
    ''' </summary>
    Public m_objwrp As LMHypPageWRP11.CLMPage = Nothing               'Wrapper CLMPage
    ''' <summary>
    ''' Filled by GetKernel through its ByRef argument in the constructor and again in Init; it
    ''' supplies undo, regeneration, redraw and the registry base key, and SaveWindowState and
    ''' LoadWindowState do nothing while it is Nothing.
    ''' </summary>
    Public m_kernel As LMHypKernelWrp11.CLMKernel = Nothing         'Kernel
    ''' <summary>
    ''' File picker helper for the background image and the favicon; Init hands it the kernel before
    ''' either button uses it.
    ''' </summary>
    Private OpenFile As New LMWebCreatorKernelRes11.ClassOpenFile
    ''' <summary>
    ''' lang and slang hold the two halves of the culture name split in the constructor.
    ''' </summary>
    Public lang, slang, param As String

    ' Create a resource manager to retrieve resources. 
    Private ResMan As New Resources.ResourceManager("LMWebCreatorPageRes11.strings", Me.GetType().Assembly)


    ''' <summary>
    ''' lang must be a culture name with a hyphen, such as "fr-FR", which sets both thread cultures
    ''' and then splits into lang "fr" and slang "FR"; a name without a hyphen leaves arrLocal with
    ''' one element and arrLocal(1) throws. The cultures are set before InitializeComponent so that
    ''' ResMan, which looks strings up for the thread's current UI culture, returns text in that
    ''' language when Init and LangItem call it.
    ''' </summary>
    Public Sub New(ByVal pg As LMHypPageWRP11.CLMPage, ByVal lang As String)
        ' Set the current UI and Culture of the assembly
        ' to the culture of LMWebCreator
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(lang)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(lang)

        InitializeComponent()

        ' The mask editor button is shown in every mode; its handler works whether or not the page
        ' has masks yet.
        butMask.Visible = True
        m_objwrp = pg

        ' GetKernel writes the page's kernel into m_kernel through its argument, and
        ' LMInitControls below needs it.
        m_objwrp.GetKernel(m_kernel)
        Dim arrLocal() As String
        ' Example: "de-DE" splits into {"de", "DE"}.
        arrLocal = lang.Split("-")
        Me.lang = arrLocal(0)
        Me.slang = arrLocal(1)

        LMWebCreatorKernelRes11.VBHelpers.LMInitControls(Me.Controls, m_kernel)

    End Sub

    ''' <summary>
    ''' Pairs a display name with an integer; ToString returns the name, which is the text a
    ''' ComboBox or ListBox shows for an object item.
    ''' </summary>
    Public Class Item
        Public Sub New(ByVal name As String, ByVal value As Integer)
            mValue = value
            mName = name
        End Sub

        Public Property Value() As Integer
            Get
                Return mValue
            End Get
            Set(ByVal Value As Integer)
                mValue = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mName
            End Get
            Set(ByVal Value As String)
                mName = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Me.Name
        End Function

        Private mValue As Integer
        Private mName As String
    End Class

    ''' <summary>
    ''' Entry of the web-resource language combo: it holds a two-letter code in m_lang, which
    ''' ComboWebResLang_SelectedIndexChanged copies into the page, and shows a localized language
    ''' name through ToString.
    ''' </summary>
    Public Class LangItem
        Public m_lang As String
        ''' <summary>
        ''' Owning control, kept only to reach its private ResMan from this nested class.
        ''' </summary>
        Private m_ctrl As TabPage

        Public Sub New(ByVal ctrl As TabPage, ByVal lang As String)
            m_lang = lang
            m_ctrl = ctrl
        End Sub


        ''' <summary>
        ''' The combo calls this to draw each entry, so the text follows the thread UI culture set
        ''' in the TabPage constructor. "vi" has its own string although Init adds only five codes,
        ''' and a code not listed, for example "it", shows the French name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim desc As String
            Select Case m_lang
                Case "nl"
                    desc = m_ctrl.ResMan.GetString("RES_DUTCH")
                Case "en"
                    desc = m_ctrl.ResMan.GetString("RES_ENGLISH")
                Case "fr"
                    desc = m_ctrl.ResMan.GetString("RES_FRENCH")
                Case "de"
                    desc = m_ctrl.ResMan.GetString("RES_GERMAN")
                Case "es"
                    desc = m_ctrl.ResMan.GetString("RES_SPANISH")
                Case "vi"
                    desc = m_ctrl.ResMan.GetString("RES_VIETNAMESE")
                Case Else
                    desc = m_ctrl.ResMan.GetString("RES_FRENCH")
            End Select

            Return desc
        End Function
    End Class


    ''' <summary>
    ''' Copies the page's values into the controls once per page. m_blnInitDone stays False until
    ''' the last step so that selecting items and checking boxes here raises change events whose
    ''' handlers skip their work instead of pushing undo entries; later calls do nothing until Reset
    ''' clears the flag.
    ''' </summary>
    Public Sub Init()
        If Not m_blnInitDone Then
            Dim i, index As Integer
            Dim bBkFile As Boolean

            ' The kernel is fetched again because Reset may have brought a different page.
            m_objwrp.GetKernel(m_kernel)

            ' Both background colour pickers and both mask colour combos get the kernel before any
            ' colour is assigned to them further down.
            UcLibBGColor.Init(m_kernel)
            UcLibBGColor2.Init(m_kernel)
            UcLibBGColor.HideTrans = True
            UcLibBGColor2.HideTrans = True
            ' The file and favicon buttons call OpenFile, which needs the current kernel.
            OpenFile.m_kernel = m_kernel

            'MaskColors
            UcLibColorCombo1.Init(m_kernel)
            UcLibColorCombo2.Init(m_kernel)

            ' Shows or hides the two mask colour combos from the page's current masks.
            UpdateMaskColors()
            ' File name and title come straight from the page; only the TextTitle handlers write
            ' the title back.
            txtFilename.Text = m_objwrp.Filename
            TextTitle.Text = m_objwrp.CaptionTitle

            ' Reset runs Init again for another page, so the lists are filled anew.
            For Each cb As ComboBox In New ComboBox() {ComboWebResLang, cbRepeatMode, cbHoriMode, cbHoriOffsetMode, cbHoriOffsetPX, cbVertiMode, cbVertiOffsetMode, cbVertiOffsetPX, cbSizeMode, cbSizeWidthPX, cbSizeHeightPX}
                cb.Items.Clear()
            Next

            'web res lang
            'charge les versions du pages    
            ComboWebResLang.Items.Add(New LangItem(Me, "nl")) 'nl
            ComboWebResLang.Items.Add(New LangItem(Me, "en"))
            ComboWebResLang.Items.Add(New LangItem(Me, "fr")) 'fr
            ComboWebResLang.Items.Add(New LangItem(Me, "de"))
            ComboWebResLang.Items.Add(New LangItem(Me, "es"))

            For i = 0 To ComboWebResLang.Items.Count - 1
                ' Selects the entry whose code equals the page's WebResLang; Items.Clear above
                ' leaves SelectedIndex at -1, so a code matching no entry leaves nothing selected.
                ' The selection handler skips its work here because m_blnInitDone is still False.
                If CType(ComboWebResLang.Items(i), LangItem).m_lang = m_objwrp.WebResLang Then
                    ComboWebResLang.SelectedIndex = i
                End If
            Next

            ' Both colours are loaded even in image mode, so switching to colour mode shows the
            ' page's stored colours.
            UcLibBGColor.Couleur = m_objwrp.BGColor
            UcLibBGColor2.Couleur = m_objwrp.BGColor2
            ' GradientStyle is used directly as the list index, so it must be below the item count
            ' of cbBodyGradientStyle.
            cbBodyGradientStyle.SelectedIndex = m_objwrp.GradientStyle

            'Background Image
            bBkFile = False
            ' GetNMasks writes the mask count into index through its argument.
            m_objwrp.GetNMasks(index)

            ' Or here is bitwise on an Integer and a Boolean: the comparison gives -1 or 0, so the
            ' result is nonzero, hence True, when there is at least one mask or a background file
            ' name. Example: 0 masks and file "bg.png" gives 0 Or -1 = -1, image mode.
            If index Or m_objwrp.BackgroundFile <> "" Then
                'une image de fond
                bBkFile = True 'image de fond
            End If

            ' The gradient panel stays visible in both modes; only its Enabled state shows which
            ' mode applies.
            PanelGradient.Visible = True
            ' The box and the image group are set in both modes, since Reset may come from
            ' another page.
            LmBackgroundFile.Text = m_objwrp.BackgroundFile
            ' The image group is usable only in image mode.
            PanelGrpBkFile.Enabled = bBkFile
            If Not bBkFile Then
                'DEGRADES DE COULEURS
                RadioColor.Checked = True
                PanelGradient.Enabled = True
                ' The second colour matters only for a gradient; style 0 is a single colour, so
                ' the second picker is disabled.
                UcLibBGColor2.Enabled = (m_objwrp.GradientStyle <> 0)
            Else
                ' Masks count as image mode too, so a page with masks but no file name shows the
                ' image radio checked.
                RadioBkFilename.Checked = True
                PanelGradient.Enabled = False
                UcLibBGColor2.Enabled = False
            End If

            'block right click
            chkBlockRightClick.Checked = m_objwrp.BlockRightClick

            'Dimmensions de l'image de fond
            Dim nRepeat As Integer

            Dim nHoriMode As Integer
            Dim nVertiMode As Integer
            Dim nSizeMode As Integer

            Dim blnHoriOffsetMode As Boolean
            Dim nHoriOffsetPX As Boolean
            Dim nHoriOffsetValue As Integer

            Dim blnVertiOffsetMode As Boolean
            Dim nVertiOffsetPX As Boolean
            Dim nVertiOffsetValue As Integer

            Dim blnSizeWidthPX As Boolean
            Dim nSizeWidthValue As Integer
            Dim blnSizeHeightPX As Boolean
            Dim nSizeHeightValue As Integer
            Dim blnFixed As Boolean

            ' Fills all fifteen placement values through ByRef arguments. Every caller in this
            ' control passes them in this same order, with each offset given as mode, value, unit
            ' flag and each size dimension as value, unit flag.
            m_objwrp.GetBackgroundAdvancedSettings(nRepeat, _
                                                blnFixed, _
                                                nHoriMode, _
                                                nVertiMode, _
                                                nSizeMode, _
                                                blnHoriOffsetMode, _
                                                nHoriOffsetValue, _
                                                nHoriOffsetPX, _
                                                blnVertiOffsetMode, _
                                                nVertiOffsetValue, _
                                                nVertiOffsetPX, _
                                                nSizeWidthValue, _
                                                blnSizeWidthPX, _
                                                nSizeHeightValue, _
                                                blnSizeHeightPX)

            ' The fixed-mode message follows the checkbox, here and in cbFixed_CheckedChanged.
            cbFixed.Checked = blnFixed
            FixModeMessageLabel.Visible = cbFixed.Checked

            ' The order of these four entries must match the repeat numbers the page stores, since
            ' the list index is the stored value in both directions.
            cbRepeatMode.Items.Add(ResMan.GetString("RES_NOREPEAT"))
            cbRepeatMode.Items.Add(ResMan.GetString("RES_REPEAT"))
            cbRepeatMode.Items.Add(ResMan.GetString("RES_REPEATX"))
            cbRepeatMode.Items.Add(ResMan.GetString("RES_REPEATY"))
            ' There are four entries, so the stored repeat must be 0 to 3; a larger index makes
            ' the SelectedIndex assignment throw.
            cbRepeatMode.SelectedIndex = nRepeat

            cbHoriMode.Items.Add(ResMan.GetString("RES_LEFT"))
            cbHoriMode.Items.Add(ResMan.GetString("RES_CENTER"))
            cbHoriMode.Items.Add(ResMan.GetString("RES_RIGHT"))
            ' Index 0 left, 1 center, 2 right; index 1 is the one that disables the offset
            ' controls below.
            cbHoriMode.SelectedIndex = nHoriMode

            cbHoriOffsetMode.Items.Add("")
            cbHoriOffsetMode.Items.Add("+")
            ' Convert.ToInt32 turns False into 0, the blank entry, and True into 1, "+", so the
            ' stored flag picks the list row directly.
            cbHoriOffsetMode.SelectedIndex = Convert.ToInt32(blnHoriOffsetMode)
            txHoriOffsetValue.Text = nHoriOffsetValue.ToString

            cbHoriOffsetPX.Items.Add("px")
            cbHoriOffsetPX.Items.Add("%")
            ' False picks "px" at index 0 and True picks "%" at index 1; the vertical offset and
            ' both size units use the same mapping.
            cbHoriOffsetPX.SelectedIndex = Convert.ToInt32(nHoriOffsetPX)

            cbVertiMode.Items.Add(ResMan.GetString("RES_TOP"))
            cbVertiMode.Items.Add(ResMan.GetString("RES_CENTER"))
            cbVertiMode.Items.Add(ResMan.GetString("RES_BOTTOM"))
            cbVertiMode.SelectedIndex = nVertiMode

            cbVertiOffsetMode.Items.Add("")
            cbVertiOffsetMode.Items.Add("+")
            cbVertiOffsetMode.SelectedIndex = Convert.ToInt32(blnVertiOffsetMode)
            ' Offsets are shown as plain integer text; their unit comes from the next combo.
            txVertiOffsetValue.Text = nVertiOffsetValue.ToString

            cbVertiOffsetPX.Items.Add("px")
            cbVertiOffsetPX.Items.Add("%")
            cbVertiOffsetPX.SelectedIndex = Convert.ToInt32(nVertiOffsetPX)

            cbSizeMode.Items.Add(ResMan.GetString("RES_AUTO"))
            cbSizeMode.Items.Add(ResMan.GetString("RES_MANUAL"))
            cbSizeMode.Items.Add(ResMan.GetString("RES_COVER"))
            cbSizeMode.Items.Add(ResMan.GetString("RES_CONTAIN"))
            ' Index 0 auto, 1 manual, 2 cover, 3 contain; only manual enables width and height
            ' below.
            cbSizeMode.SelectedIndex = nSizeMode

            txSizeWidthValue.Text = nSizeWidthValue.ToString
            cbSizeWidthPX.Items.Add("px")
            cbSizeWidthPX.Items.Add("%")
            cbSizeWidthPX.SelectedIndex = Convert.ToInt32(blnSizeWidthPX)

            txSizeHeightValue.Text = nSizeHeightValue.ToString
            cbSizeHeightPX.Items.Add("px")
            cbSizeHeightPX.Items.Add("%")
            cbSizeHeightPX.SelectedIndex = Convert.ToInt32(blnSizeHeightPX)

            'Paramètres d'affichage
            If cbHoriMode.SelectedIndex = 1 Then
                ' With the centered position (index 1) none of the offset controls are enabled;
                ' otherwise the sign combo is usable, and the value and unit only when it shows
                ' "+". cbHoriMode_SelectedIndexChanged and cbHoriOffsetMode_SelectedIndexChanged
                ' apply the same rule and must change together with this block.
                cbHoriOffsetMode.Enabled = False
                txHoriOffsetValue.Enabled = False
                cbHoriOffsetPX.Enabled = False
            Else
                cbHoriOffsetMode.Enabled = True
                If cbHoriOffsetMode.Text = "+" Then
                    txHoriOffsetValue.Enabled = True
                    cbHoriOffsetPX.Enabled = True
                Else
                    txHoriOffsetValue.Enabled = False
                    cbHoriOffsetPX.Enabled = False
                End If
            End If

            ' Same rule vertically: center (index 1) disables all three controls, while top or
            ' bottom leaves the sign combo on and lets value and unit follow "+".
            If cbVertiMode.SelectedIndex = 1 Then
                cbVertiOffsetMode.Enabled = False
                txVertiOffsetValue.Enabled = False
                cbVertiOffsetPX.Enabled = False
            Else
                cbVertiOffsetMode.Enabled = True
                If cbVertiOffsetMode.Text = "+" Then
                    txVertiOffsetValue.Enabled = True
                    cbVertiOffsetPX.Enabled = True
                Else
                    txVertiOffsetValue.Enabled = False
                    cbVertiOffsetPX.Enabled = False
                End If
            End If

            Dim bRes As Boolean = False
            ' Only manual size takes explicit width and height; with auto, cover or contain their
            ' boxes are disabled.
            If cbSizeMode.SelectedIndex = 1 Then
                bRes = True
            End If
            txSizeWidthValue.Enabled = bRes
            cbSizeWidthPX.Enabled = bRes
            txSizeHeightValue.Enabled = bRes
            cbSizeHeightPX.Enabled = bRes

            'Favicon pour safari
            LmFaviconFile.Text = m_objwrp.Favicon

            ' The advanced panel is restored from the registry before the flag is set; setting the
            ' flag last keeps every event raised above from writing to the page.
            LoadWindowState()
            m_blnInitDone = True
        End If
    End Sub

    ''' <summary>
    ''' Switches the control to another page: clearing the flag first makes Init repopulate
    ''' everything, and handlers fired while it runs skip their work.
    ''' </summary>
    Public Sub Reset(ByVal pg As LMHypPageWRP11.CLMPage)
        m_blnInitDone = False
        m_objwrp = pg
        Init()
    End Sub

    Public Sub Finish()

    End Sub

    ''' <summary>
    ''' Lets the user pick a library image. With masks the page becomes a mask composition; without
    ''' masks the image becomes the background file. The whole change sits between
    ''' UndoPropertyMarkBegin and UndoPropertyMarkEnd, and UpdateMaskColors runs at the end even
    ''' when the picker returns False.
    ''' </summary>
    Private Sub btnSelFromLib_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelFromLib.Click
        Dim Util As New LMWebCreatorKernelRes11.Util
        Dim objlibImage As LMWebCreatorKernelRes11.FormSelectImage.LibImage
        Dim objMask As LMWebCreatorKernelRes11.FormSelectImage.Mask
        Dim i As Object, n As Object

        If Util.GetImageTileFromLibrairie(Me, m_kernel, objlibImage) Then
            m_kernel.UndoPropertyMarkBegin(False)
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            ' n is an Object holding the mask count, so If n treats any nonzero count as True.
            n = objlibImage.Masks.Count

            If n Then
                m_objwrp.BackgroundFile = ""

                'Masks
                m_objwrp.ClearMasks()
                m_objwrp.SetMaskSource(objlibImage.Filename)
                ' The library's Masks collection is read from 1 to n, while the page's masks are
                ' read by index from 0 elsewhere in this control.
                For i = 1 To n
                    objMask = CType(objlibImage.Masks(i), LMWebCreatorKernelRes11.FormSelectImage.Mask)
                    m_objwrp.AddMask(objMask.Filename, objMask.Color)
                Next
                ' ReGenerate runs after all masks are added; the box then shows whatever
                ' BackgroundFile the page holds afterwards.
                m_objwrp.ReGenerate()
            Else
                ' A plain library image replaces the masks, so they do not coexist with it.
                m_objwrp.BackgroundFile = objlibImage.Filename
                m_objwrp.ClearMasks()
                m_objwrp.SetMaskSource("")
            End If

            LmBackgroundFile.Text = m_objwrp.BackgroundFile

            'Corrige les paramètres de taille en fonction de l'image
            Try
                ' Reading the image may throw; the empty Catch leaves the sizes as they were, and
                ' the undo mark is still closed below.
                Dim ImageBk As New LMUtilRes11.CBmp(m_objwrp.BackgroundFile)
                If ImageBk.Active Then
                    ' The boxes and the page get the image size in px. A unit combo whose index
                    ' changes writes its unit at once through its own handler.
                    txSizeWidthValue.Text = Convert.ToInt32(ImageBk.Width)
                    cbSizeWidthPX.SelectedIndex = 0
                    txSizeHeightValue.Text = Convert.ToInt32(ImageBk.Height)
                    cbSizeHeightPX.SelectedIndex = 0
                    ' redraw is False because RegenerateObjects runs after the mark ends; these
                    ' calls write only the values, since the units were already written by the
                    ' combos' handlers.
                    SetBackgroundValue("SizeWidthValue", ImageBk.Width, False)
                    SetBackgroundValue("SizeHeightValue", ImageBk.Height, False)
                End If
            Catch ex As Exception
            End Try

            m_kernel.UndoPropertyMarkEnd(False)
            m_kernel.RegenerateObjects()
        End If
        UpdateMaskColors()
    End Sub

    ''' <summary>
    ''' Picks a background file, stores it and resets the size to the image's pixel size. If the
    ''' picker returns an empty string the box is cleared but the page is left as it was.
    ''' </summary>
    Private Sub butFNSelUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFNSelUp.Click
        LmBackgroundFile.Text = OpenFile.GetImageFile(Me, LmBackgroundFile.Text, True)
        If LmBackgroundFile.Text <> "" Then
            m_kernel.UndoPropertyMarkBegin(False)
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_objwrp.BackgroundFile = LmBackgroundFile.Text


            'Corrige les paramètres de taille en fonction de l'image
            Try
                ' CBmp opens the chosen file; when Active is False the size settings stay as they
                ' were.
                Dim ImageBk As New LMUtilRes11.CBmp(m_objwrp.BackgroundFile)
                If ImageBk.Active Then
                    Dim nHoriMode As Integer
                    Dim nVertiMode As Integer
                    Dim nSizeMode As Integer

                    Dim bHoriOffsetMode As Boolean
                    Dim nHoriOffsetPX As Boolean
                    Dim nHoriOffsetValue As Integer

                    Dim bVertiOffsetMode As Boolean
                    Dim nVertiOffsetPX As Boolean
                    Dim nVertiOffsetValue As Integer

                    Dim bWidthPX As Boolean
                    Dim nWidth As Integer
                    Dim bHeightPX As Boolean
                    Dim nHeight As Integer

                    Dim bFixed As Boolean
                    Dim nRepeat As Integer

                    ' The full set is read so that only width, height and their units change when
                    ' it is written back in one call.
                    m_objwrp.GetBackgroundAdvancedSettings(nRepeat, _
                                                        bFixed, _
                                                        nHoriMode, _
                                                        nVertiMode, _
                                                        nSizeMode, _
                                                        bHoriOffsetMode, _
                                                        nHoriOffsetValue, _
                                                        nHoriOffsetPX, _
                                                        bVertiOffsetMode, _
                                                        nVertiOffsetValue, _
                                                        nVertiOffsetPX, _
                                                        nWidth, _
                                                        bWidthPX, _
                                                        nHeight, _
                                                        bHeightPX)

                    nWidth = Convert.ToInt32(ImageBk.Width)
                    ' False is the "px" unit, matching list index 0.
                    bWidthPX = False
                    nHeight = Convert.ToInt32(ImageBk.Height)
                    bHeightPX = False

                    ' One write of all fifteen values, covered by the single undo entry pushed
                    ' above.
                    m_objwrp.SetBackgroundAdvancedSettings(nRepeat, _
                                                        bFixed, _
                                                        nHoriMode, _
                                                        nVertiMode, _
                                                        nSizeMode, _
                                                        bHoriOffsetMode, _
                                                        nHoriOffsetValue, _
                                                        nHoriOffsetPX, _
                                                        bVertiOffsetMode, _
                                                        nVertiOffsetValue, _
                                                        nVertiOffsetPX, _
                                                        nWidth, _
                                                        bWidthPX, _
                                                        nHeight, _
                                                        bHeightPX)

                    ' The Integer is converted to text implicitly; filling the box triggers no
                    ' write, because the size boxes commit only on KeyUp and LostFocus.
                    txSizeWidthValue.Text = nWidth
                    ' The Boolean False becomes index 0; if that changes the index,
                    ' cbSizeWidthPX_SelectedIndexChanged fires and writes "px" again through
                    ' SetBackgroundValue with its own undo entry.
                    cbSizeWidthPX.SelectedIndex = bWidthPX

                    txSizeHeightValue.Text = nHeight
                    cbSizeHeightPX.SelectedIndex = bHeightPX
                End If
            Catch ex As Exception

            End Try

            m_kernel.UndoPropertyMarkEnd(False)
            m_kernel.RegenerateObjects()
        End If
    End Sub

    ''' <summary>
    ''' Switching to colour mode removes the background file and all masks from the page. Unchecking
    ''' also fires this handler, but then it only refreshes the mask combos. The file name stays in
    ''' LmBackgroundFile, so switching back to image mode restores it.
    ''' </summary>
    Private Sub RadioColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioColor.CheckedChanged
        If m_blnInitDone Then
            If RadioColor.Checked Then
                m_kernel.PushUndoModifyObject(m_objwrp, False)
                ' Setting the other radio raises its CheckedChanged, which with Checked False only
                ' disables the image group and refreshes the mask colours.
                RadioBkFilename.Checked = False
                PanelGradient.Enabled = True
                UcLibBGColor2.Enabled = (m_objwrp.GradientStyle <> 0)

                ' With file and masks gone, the colour or gradient is what the page shows.
                m_objwrp.BackgroundFile = ""
                m_objwrp.ClearMasks()
                m_kernel.RegenerateObjects()
            End If
            UpdateMaskColors()
        End If
    End Sub

    ''' <summary>
    ''' Switching to image mode writes back the file name still in the box and forces a
    ''' single-colour style.
    ''' </summary>
    Private Sub RadioBkFilename_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioBkFilename.CheckedChanged
        If m_blnInitDone Then
            ' The image group follows this radio in both directions.
            PanelGrpBkFile.Enabled = RadioBkFilename.Checked
            If RadioBkFilename.Checked Then
                m_kernel.PushUndoModifyObject(m_objwrp, False)
                RadioColor.Checked = False
                PanelGradient.Enabled = False
                m_objwrp.BackgroundFile = LmBackgroundFile.Text
                ' If the index changes, cbBodyGradientStyle_SelectedIndexChanged runs: the page's
                ' GradientStyle becomes 0 through that handler, with a second undo entry, and the
                ' second colour picker is disabled.
                cbBodyGradientStyle.SelectedIndex = 0
                m_kernel.RegenerateObjects()
            End If
            UpdateMaskColors()
        End If
    End Sub

    Private Sub chkBlockRightClick_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBlockRightClick.CheckedChanged
        If m_blnInitDone Then
            ' Each toggle is one undo entry; no regeneration is requested for this setting.
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_objwrp.BlockRightClick = chkBlockRightClick.Checked
        End If
    End Sub

    ''' <summary>
    ''' Opens the mask editor on the page's mask source and masks and, only on OK, replaces them
    ''' with the editor's. The wrapper lists a mask as file then colour, while the form's PushMask
    ''' and GetMask take colour then file, so the arguments swap on the way in and on the way out.
    ''' </summary>
    Private Sub butMask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMask.Click
        Dim frm As New LMWebCreatorKernelRes11.FormMaskAdmin
        frm.Init(m_kernel)
        ' GetMaskSource writes into the form's Source through its argument.
        m_objwrp.GetMaskSource(frm.Source)
        Dim i, n As Integer
        m_objwrp.GetNMasks(n)
        For i = 0 To n - 1
            Dim col, file As String
            m_objwrp.GetMask(i, file, col)
            frm.PushMask(col, file)
        Next
        Dim fm As Form
        ' The owner is the first form in Application.OpenForms, which must exist for Item(0) to
        ' return it.
        fm = Application.OpenForms.Item(0)
        'Donne le script modal
        frm.ShowDialog(fm)

        'the user clicked on Ok
        If frm.DialogResult = DialogResult.OK Then
            ' The undo entry is pushed only once the user accepts; any other result leaves the
            ' page untouched.
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_objwrp.SetMaskSource(frm.Source)
            m_objwrp.ClearMasks()

            Dim col, file As String
            ' Masks are rebuilt from the form in its order after ClearMasks, so masks removed or
            ' reordered in the editor are carried over.
            For i = 0 To frm.GetMaskCount - 1
                frm.GetMask(i, col, file)
                m_objwrp.AddMask(file, col)
            Next
            ' The file box is refreshed after ReGenerate from whatever BackgroundFile the page
            ' then holds.
            m_objwrp.ReGenerate()
            LmBackgroundFile.Text = m_objwrp.BackgroundFile
            UpdateMaskColors()
            m_kernel.RegenerateObjects()
        End If
        ' Disposed on both paths, since a form shown with ShowDialog is not disposed when it
        ' closes.
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Shows one colour combo for each of the first two masks and hides a combo whose mask doesn't
    ''' exist; masks past the second have no combo. Example: 1 mask shows combo 1 with that mask's
    ''' colour and hides combo 2; 3 masks show the first two colours.
    ''' </summary>
    Private Sub UpdateMaskColors()
        Dim nMask As Integer

        m_objwrp.GetNMasks(nMask)

        'bouton changer les couleurs
        If nMask = 0 Then UcLibColorCombo1.Visible = False
        If nMask < 2 Then UcLibColorCombo2.Visible = False

        Dim i As Integer
        Dim Mask, Color As String
        For i = 0 To nMask - 1
            m_objwrp.GetMask(i, Mask, Color)
            Select Case i
                Case 0
                    UcLibColorCombo1.Couleur = Color
                    UcLibColorCombo1.Visible = True
                Case 1
                    UcLibColorCombo2.Couleur = Color
                    UcLibColorCombo2.Visible = True
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Changes only the first mask's colour. The wrapper offers GetMask, ClearMasks and AddMask, so
    ''' all masks are read into arrays, the colour at 0 is replaced, and every mask is added back in
    ''' the same order to keep positions. Example: (a, red), (b, blue) with a new green gives (a,
    ''' green), (b, blue).
    ''' </summary>
    Private Sub UcLibColorCombo1_SettingChanged() Handles UcLibColorCombo1.SettingChanged
        If m_blnInitDone Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            Dim nMask, i As Integer
            Dim Masks(), Colors() As String
            m_objwrp.GetNMasks(nMask)
            ' If nMask runs the rewrite only for a nonzero count.
            If nMask Then
                ReDim Masks(nMask - 1)
                ReDim Colors(nMask - 1)
                For i = 0 To nMask - 1
                    m_objwrp.GetMask(i, Masks(i), Colors(i))
                Next
                Colors(0) = UcLibColorCombo1.Couleur
                m_objwrp.ClearMasks()
                For i = 0 To nMask - 1
                    m_objwrp.AddMask(Masks(i), Colors(i))
                Next
                UpdateMaskColors()
                m_kernel.RegenerateObjects()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rewrite for the second mask; it requires at least two masks so that Colors(1) exists.
    ''' </summary>
    Private Sub UcLibColorCombo2_SettingChanged() Handles UcLibColorCombo2.SettingChanged
        If m_blnInitDone Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            Dim nMask, i As Integer
            Dim Masks(), Colors() As String
            m_objwrp.GetNMasks(nMask)
            If nMask >= 2 Then
                ReDim Masks(nMask - 1)
                ReDim Colors(nMask - 1)
                For i = 0 To nMask - 1
                    m_objwrp.GetMask(i, Masks(i), Colors(i))
                Next
                Colors(1) = UcLibColorCombo2.Couleur
                m_objwrp.ClearMasks()
                For i = 0 To nMask - 1
                    m_objwrp.AddMask(Masks(i), Colors(i))
                Next
                UpdateMaskColors()
                m_kernel.RegenerateObjects()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When one mask combo begins a palette change, the other reloads its colours.
    ''' </summary>
    Private Sub UcLibColorCombo1_PaletteChanged() Handles UcLibColorCombo1.BeginPaletteChanged
        UcLibColorCombo2.RefreshColors()
    End Sub

    Private Sub UcLibColorCombo2_PaletteChanged() Handles UcLibColorCombo2.BeginPaletteChanged
        UcLibColorCombo1.RefreshColors()
    End Sub

    ''' <summary>
    ''' Each background colour change is one undo entry followed by full regeneration.
    ''' </summary>
    Private Sub UcLibBGColor_SettingChanged() Handles UcLibBGColor.SettingChanged
        If m_blnInitDone Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_objwrp.BGColor = UcLibBGColor.Couleur
            m_kernel.RegenerateObjects()
        End If
    End Sub

    Private Sub UcLibBGColor2_SettingChanged() Handles UcLibBGColor2.SettingChanged
        If m_blnInitDone Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_objwrp.BGColor2 = UcLibBGColor2.Couleur
            m_kernel.RegenerateObjects()
        End If
    End Sub

    ''' <summary>
    ''' Enter commits through the LostFocus handler, which ignores its arguments; Escape discards
    ''' the typed title by showing the page's title again.
    ''' </summary>
    Private Sub TextTitle_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextTitle.KeyUp
        If e.KeyCode = Keys.Enter Then
            TextTitle_LostFocus(Nothing, Nothing)
        End If

        If e.KeyCode = Keys.Escape Then
            'on réaffiche le texte original
            TextTitle.Text = m_objwrp.CaptionTitle
            ' Caret goes to the end so typing continues after the restored text.
            TextTitle.SelectionStart = TextTitle.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Only a changed title pushes undo and raises PageChanged, so Enter followed by the real focus
    ''' loss adds one entry, not two. Any exception from the page or kernel is swallowed.
    ''' </summary>
    Private Sub TextTitle_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextTitle.LostFocus
        If m_blnInitDone Then
            Try
                If m_objwrp.CaptionTitle <> TextTitle.Text Then
                    m_kernel.PushUndoModifyObject(m_objwrp, False)
                    m_objwrp.CaptionTitle = TextTitle.Text
                    m_kernel.RaiseEventPageChanged()
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' SelectedItem holds a LangItem, so its code goes to WebResLang; the kernel only invalidates
    ''' the window instead of regenerating.
    ''' </summary>
    Private Sub ComboWebResLang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboWebResLang.SelectedIndexChanged
        If m_blnInitDone Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            Dim langitem As LangItem
            langitem = ComboWebResLang.SelectedItem
            m_objwrp.WebResLang = langitem.m_lang
            m_kernel.InvalidateWindow()
        End If
    End Sub

    ''' <summary>
    ''' The list index is stored as GradientStyle, and the object is redrawn by name through
    ''' ReflectPropertyChange rather than full regeneration.
    ''' </summary>
    Private Sub cbBodyGradientStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBodyGradientStyle.SelectedIndexChanged
        If m_blnInitDone Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_objwrp.GradientStyle = cbBodyGradientStyle.SelectedIndex
            UcLibBGColor2.Enabled = (m_objwrp.GradientStyle <> 0)
            m_kernel.ReflectPropertyChange(m_objwrp.ObjectName)
        End If
    End Sub

    ''' <summary>
    ''' The button shows "-" while the panel is open and "+" while it is closed, and the state is
    ''' saved on each toggle.
    ''' </summary>
    Private Sub ButShowAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButShowAdvanced.Click
        If ButShowAdvanced.Text = "-" Then
            ButShowAdvanced.Text = "+"
        Else
            ButShowAdvanced.Text = "-"
        End If
        ' Text and visibility flip together on each click, and LoadWindowState sets both from one
        ' value, so they stay in step.
        PanelAdvanced.Visible = Not PanelAdvanced.Visible
        SaveWindowState()
    End Sub

    ''' <summary>
    ''' Writes one placement value by name: reads all fifteen, pushes an undo entry and writes them
    ''' back with the named one replaced. Flag fields take value &lt;&gt; 0, so both 1 from a list
    ''' index and -1 from CInt(True) mean True; ("Fixed", -1, True) sets fixed mode and
    ''' ("HoriOffsetPX", 1, True) selects "%". Name must be one of the Case labels; for any other,
    ''' the settings are written back as read. redraw False skips ReflectPropertyChange for callers
    ''' that regenerate themselves.
    ''' </summary>
    Private Sub SetBackgroundValue(ByVal Name As String, ByVal value As Integer, ByVal redraw As Boolean)
        Dim nRepeat As Integer

        Dim nHoriMode As Integer
        Dim nVertiMode As Integer
        Dim nSizeMode As Integer

        Dim bHoriOffsetMode As Boolean
        Dim nHoriOffsetPX As Boolean
        Dim nHoriOffsetValue As Integer

        Dim bVertiOffsetMode As Boolean
        Dim nVertiOffsetPX As Boolean
        Dim nVertiOffsetValue As Integer

        Dim nWidthValue As Integer
        Dim bWidthPX As Boolean
        Dim nHeightValue As Integer
        Dim bHeightPX As Boolean

        Dim bFixed As Boolean

        m_objwrp.GetBackgroundAdvancedSettings(nRepeat, _
                                            bFixed, _
                                            nHoriMode, _
                                            nVertiMode, _
                                            nSizeMode, _
                                            bHoriOffsetMode, _
                                            nHoriOffsetValue, _
                                            nHoriOffsetPX, _
                                            bVertiOffsetMode, _
                                            nVertiOffsetValue, _
                                            nVertiOffsetPX, _
                                            nWidthValue, _
                                            bWidthPX, _
                                            nHeightValue, _
                                            bHeightPX)

        ' The undo entry is pushed before the write, so it records the page as it was.
        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Select Case Name
            Case "Repeat"
                m_objwrp.SetBackgroundAdvancedSettings(value, bFixed, nHoriMode, nVertiMode, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, nHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, nVertiOffsetPX, nWidthValue, bWidthPX, nHeightValue, bHeightPX)

            Case "Fixed"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, value <> 0, nHoriMode, nVertiMode, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, nHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, nVertiOffsetPX, nWidthValue, bWidthPX, nHeightValue, bHeightPX)

            Case "HoriMode"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, value, nVertiMode, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, nHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, nVertiOffsetPX, nWidthValue, bWidthPX, nHeightValue, bHeightPX)

            Case "VertiMode"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, nHoriMode, value, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, nHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, nVertiOffsetPX, nWidthValue, bWidthPX, nHeightValue, bHeightPX)

            Case "SizeMode"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, nHoriMode, nVertiMode, value, bHoriOffsetMode, nHoriOffsetValue, nHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, nVertiOffsetPX, nWidthValue, bWidthPX, nHeightValue, bHeightPX)

            Case "HoriOffsetMode"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, nHoriMode, nVertiMode, nSizeMode, value <> 0, nHoriOffsetValue, nHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, nVertiOffsetPX, nWidthValue, bWidthPX, nHeightValue, bHeightPX)

            Case "HoriOffsetValue"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, nHoriMode, nVertiMode, nSizeMode, bHoriOffsetMode, value, nHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, nVertiOffsetPX, nWidthValue, bWidthPX, nHeightValue, bHeightPX)

            Case "HoriOffsetPX"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, nHoriMode, nVertiMode, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, value <> 0, bVertiOffsetMode, nVertiOffsetValue, nVertiOffsetPX, nWidthValue, bWidthPX, nHeightValue, bHeightPX)

            Case "VertiOffsetMode"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, nHoriMode, nVertiMode, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, nHoriOffsetPX, value <> 0, nVertiOffsetValue, nVertiOffsetPX, nWidthValue, bWidthPX, nHeightValue, bHeightPX)

            Case "VertiOffsetValue"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, nHoriMode, nVertiMode, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, nHoriOffsetPX, bVertiOffsetMode, value, nVertiOffsetPX, nWidthValue, bWidthPX, nHeightValue, bHeightPX)

            Case "VertiOffsetPX"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, nHoriMode, nVertiMode, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, nHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, value <> 0, nWidthValue, bWidthPX, nHeightValue, bHeightPX)

            Case "SizeWidthValue"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, nHoriMode, nVertiMode, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, nHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, nVertiOffsetPX, value, bWidthPX, nHeightValue, bHeightPX)

            Case "SizeWidthPX"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, nHoriMode, nVertiMode, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, nHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, nVertiOffsetPX, nWidthValue, value <> 0, nHeightValue, bHeightPX)

            Case "SizeHeightValue"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, nHoriMode, nVertiMode, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, nHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, nVertiOffsetPX, nWidthValue, bWidthPX, value, bHeightPX)

            Case "SizeHeightPX"
                m_objwrp.SetBackgroundAdvancedSettings(nRepeat, bFixed, nHoriMode, nVertiMode, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, nHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, nVertiOffsetPX, nWidthValue, bWidthPX, nHeightValue, value <> 0)

        End Select

        If redraw Then
            m_kernel.ReflectPropertyChange(m_objwrp.ObjectName)
        End If

    End Sub

    ''' <summary>
    ''' The repeat list index is the stored repeat value.
    ''' </summary>
    Private Sub cbRepeatMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbRepeatMode.SelectedIndexChanged
        If m_blnInitDone Then
            SetBackgroundValue("Repeat", cbRepeatMode.SelectedIndex, True)
        End If
    End Sub

    ''' <summary>
    ''' Position is stored first, then the offset controls are enabled by the same rule Init uses.
    ''' </summary>
    Private Sub cbHoriMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHoriMode.SelectedIndexChanged
        If m_blnInitDone Then
            SetBackgroundValue("HoriMode", cbHoriMode.SelectedIndex, True)
            If cbHoriMode.SelectedIndex = 1 Then
                cbHoriOffsetMode.Enabled = False
                txHoriOffsetValue.Enabled = False
                cbHoriOffsetPX.Enabled = False
            Else
                cbHoriOffsetMode.Enabled = True
                If cbHoriOffsetMode.Text = "+" Then
                    txHoriOffsetValue.Enabled = True
                    cbHoriOffsetPX.Enabled = True
                Else
                    txHoriOffsetValue.Enabled = False
                    cbHoriOffsetPX.Enabled = False
                End If
            End If
        End If
    End Sub

    Private Sub cbVertiMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbVertiMode.SelectedIndexChanged
        If m_blnInitDone Then
            SetBackgroundValue("VertiMode", cbVertiMode.SelectedIndex, True)
            If cbVertiMode.SelectedIndex = 1 Then
                cbVertiOffsetMode.Enabled = False
                txVertiOffsetValue.Enabled = False
                cbVertiOffsetPX.Enabled = False
            Else
                cbVertiOffsetMode.Enabled = True
                If cbVertiOffsetMode.Text = "+" Then
                    txVertiOffsetValue.Enabled = True
                    cbVertiOffsetPX.Enabled = True
                Else
                    txVertiOffsetValue.Enabled = False
                    cbVertiOffsetPX.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Width and height are enabled only for manual size, then the mode is stored.
    ''' </summary>
    Private Sub cbSizeMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSizeMode.SelectedIndexChanged
        If m_blnInitDone Then
            Dim bRes As Boolean = False
            If cbSizeMode.SelectedIndex = 1 Then
                bRes = True
            End If

            txSizeWidthValue.Enabled = bRes
            cbSizeWidthPX.Enabled = bRes
            txSizeHeightValue.Enabled = bRes
            cbSizeHeightPX.Enabled = bRes

            SetBackgroundValue("SizeMode", cbSizeMode.SelectedIndex, True)

        End If
    End Sub

    ''' <summary>
    ''' "+" enables value and unit; index 1 becomes True and the blank index 0 False through value
    ''' &lt;&gt; 0.
    ''' </summary>
    Private Sub cbHoriOffsetMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHoriOffsetMode.SelectedIndexChanged
        If m_blnInitDone Then
            If cbHoriOffsetMode.Text = "+" Then
                txHoriOffsetValue.Enabled = True
                cbHoriOffsetPX.Enabled = True
            Else
                txHoriOffsetValue.Enabled = False
                cbHoriOffsetPX.Enabled = False
            End If
            SetBackgroundValue("HoriOffsetMode", cbHoriOffsetMode.SelectedIndex, True)
        End If
    End Sub

    Private Sub cbVertiOffsetMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbVertiOffsetMode.SelectedIndexChanged
        If m_blnInitDone Then
            If cbVertiOffsetMode.Text = "+" Then
                txVertiOffsetValue.Enabled = True
                cbVertiOffsetPX.Enabled = True
            Else
                txVertiOffsetValue.Enabled = False
                cbVertiOffsetPX.Enabled = False
            End If
            SetBackgroundValue("VertiOffsetMode", cbVertiOffsetMode.SelectedIndex, True)
        End If
    End Sub


    ''' <summary>
    ''' Index 0 "px" becomes False and index 1 "%" True.
    ''' </summary>
    Private Sub cbHoriOffsetPX_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHoriOffsetPX.SelectedIndexChanged
        If m_blnInitDone Then
            SetBackgroundValue("HoriOffsetPX", cbHoriOffsetPX.SelectedIndex, True)
        End If
    End Sub

    Private Sub cbVertiOffsetPX_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbVertiOffsetPX.SelectedIndexChanged
        If m_blnInitDone Then
            SetBackgroundValue("VertiOffsetPX", cbVertiOffsetPX.SelectedIndex, True)
        End If
    End Sub

    Private Sub cbSizeWidthPX_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSizeWidthPX.SelectedIndexChanged
        If m_blnInitDone Then
            SetBackgroundValue("SizeWidthPX", cbSizeWidthPX.SelectedIndex, True)
        End If
    End Sub

    Private Sub cbSizeHeightPX_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSizeHeightPX.SelectedIndexChanged
        If m_blnInitDone Then
            SetBackgroundValue("SizeHeightPX", cbSizeHeightPX.SelectedIndex, True)
        End If
    End Sub


    ''' <summary>
    ''' Shared key handler for the four number boxes: Enter commits the text through txLostFocus,
    ''' and Escape refills the box named by Name from the stored settings with the caret at the end.
    ''' valuetxt is the box text at the time of the key.
    ''' </summary>
    Private Sub txKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal Name As String, ByVal valuetxt As String, ByVal redraw As Boolean)
        If e.KeyCode = Keys.Enter Then
            ' txLostFocus checks m_blnInitDone itself, so Enter before Init has finished changes
            ' nothing.
            txLostFocus(Name, valuetxt, redraw)
        End If

        If e.KeyCode = Keys.Escape Then
            'on réaffiche le texte original
            Dim nRepeat As Integer

            Dim nHoriMode As Integer
            Dim nVertiMode As Integer
            Dim nSizeMode As Integer

            Dim bHoriOffsetMode As Boolean
            Dim nHoriOffsetPX As Boolean
            Dim nHoriOffsetValue As Integer

            Dim bVertiOffsetMode As Boolean
            Dim nVertiOffsetPX As Boolean
            Dim nVertiOffsetValue As Integer

            Dim bWidthPX As Boolean
            Dim nWidthValue As Integer
            Dim bHeightPX As Boolean
            Dim nHeightValue As Integer

            Dim bFixed As Boolean

            m_objwrp.GetBackgroundAdvancedSettings(nRepeat, _
                                                    bFixed, _
                                                    nHoriMode, _
                                                    nVertiMode, _
                                                    nSizeMode, _
                                                    bHoriOffsetMode, _
                                                    nHoriOffsetValue, _
                                                    nHoriOffsetPX, _
                                                    bVertiOffsetMode, _
                                                    nVertiOffsetValue, _
                                                    nVertiOffsetPX, _
                                                    nWidthValue, _
                                                    bWidthPX, _
                                                    nHeightValue, _
                                                    bHeightPX)
            ' Only the four box names have a case; any other name leaves the boxes unchanged.
            Select Case Name
                Case "HoriOffsetValue"
                    txHoriOffsetValue.Text = nHoriOffsetValue.ToString
                    txHoriOffsetValue.SelectionStart = txHoriOffsetValue.Text.Length
                Case "VertiOffsetValue"
                    txVertiOffsetValue.Text = nVertiOffsetValue.ToString
                    txVertiOffsetValue.SelectionStart = txVertiOffsetValue.Text.Length
                Case "SizeWidthValue"
                    txSizeWidthValue.Text = nWidthValue.ToString
                    txSizeWidthValue.SelectionStart = txSizeWidthValue.Text.Length
                Case "SizeHeightValue"
                    txSizeHeightValue.Text = nHeightValue.ToString
                    txSizeHeightValue.SelectionStart = txSizeHeightValue.Text.Length
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Commits a typed number for one of the four boxes. Text that Convert.ToInt32 can't parse,
    ''' e.g. "12a" or "", leaves value at 0. An equal stored value exits before any undo entry, so
    ''' Enter then LostFocus store once. For width and height, 0 is replaced by the image's own size
    ''' when it loads: with "0" typed and a 640 px wide image, 640 is stored. Any exception from the
    ''' page or image is swallowed.
    ''' </summary>
    Private Sub txLostFocus(ByVal Name As String, ByVal valuetxt As String, ByVal redraw As Boolean)
        If m_blnInitDone Then
            Dim nRepeat As Integer

            Dim value As Integer = 0
            Try
                value = Convert.ToInt32(valuetxt)
            Catch ex As Exception

            End Try

            Try
                Dim nHoriMode As Integer
                Dim nVertiMode As Integer
                Dim nSizeMode As Integer

                Dim bHoriOffsetMode As Boolean
                Dim nHoriOffsetPX As Boolean
                Dim nHoriOffsetValue As Integer

                Dim bVertiOffsetMode As Boolean
                Dim nVertiOffsetPX As Boolean
                Dim nVertiOffsetValue As Integer

                Dim bWidthPX As Boolean
                Dim nWidth As Integer
                Dim bHeightPX As Boolean
                Dim nHeight As Integer

                Dim bFixed As Boolean

                m_objwrp.GetBackgroundAdvancedSettings(nRepeat, _
                                                        bFixed, _
                                                        nHoriMode, _
                                                        nVertiMode, _
                                                        nSizeMode, _
                                                        bHoriOffsetMode, _
                                                        nHoriOffsetValue, _
                                                        nHoriOffsetPX, _
                                                        bVertiOffsetMode, _
                                                        nVertiOffsetValue, _
                                                        nVertiOffsetPX, _
                                                        nWidth, _
                                                        bWidthPX, _
                                                        nHeight, _
                                                        bHeightPX)
                Select Case Name
                    Case "HoriOffsetValue"
                        ' Exit Sub leaves before both the undo entry and the redraw.
                        If nHoriOffsetValue = value Then Exit Sub
                        m_kernel.PushUndoModifyObject(m_objwrp, False)
                        m_objwrp.SetBackgroundAdvancedSettings(nRepeat, _
                                                                bFixed, _
                                                                nHoriMode, _
                                                                nVertiMode, _
                                                                nSizeMode, _
                                                                bHoriOffsetMode, _
                                                                value, _
                                                                nHoriOffsetPX, _
                                                                bVertiOffsetMode, _
                                                                nVertiOffsetValue, _
                                                                nVertiOffsetPX, _
                                                                nWidth, _
                                                                bWidthPX, _
                                                                nHeight, _
                                                                bHeightPX)
                        ' PageChanged is raised for every committed value, before the optional
                        ' redraw below.
                        m_kernel.RaiseEventPageChanged()
                    Case "VertiOffsetValue"
                        If nVertiOffsetValue = value Then Exit Sub
                        m_kernel.PushUndoModifyObject(m_objwrp, False)
                        m_objwrp.SetBackgroundAdvancedSettings(nRepeat, _
                                                                bFixed, _
                                                                nHoriMode, _
                                                                nVertiMode, _
                                                                nSizeMode, _
                                                                bHoriOffsetMode, _
                                                                nHoriOffsetValue, _
                                                                nHoriOffsetPX, _
                                                                bVertiOffsetMode, _
                                                                value, _
                                                                nVertiOffsetPX, _
                                                                nWidth, _
                                                                bWidthPX, _
                                                                nHeight, _
                                                                bHeightPX)
                        m_kernel.RaiseEventPageChanged()
                    Case "SizeWidthValue"
                        If nWidth = value Then Exit Sub
                        ' This substitution comes after the equality test, so a stored 0 with 0
                        ' typed exits above without loading the image.
                        If value = 0 Then
                            Dim ImageBk As New LMUtilRes11.CBmp(m_objwrp.BackgroundFile)
                            If ImageBk.Active Then
                                ' If the image doesn't load, the 0 itself is stored.
                                value = ImageBk.Width
                            End If
                        End If
                        m_kernel.PushUndoModifyObject(m_objwrp, False)
                        m_objwrp.SetBackgroundAdvancedSettings(nRepeat, _
                                                                bFixed, _
                                                                nHoriMode, _
                                                                nVertiMode, _
                                                                nSizeMode, _
                                                                bHoriOffsetMode, _
                                                                nHoriOffsetValue, _
                                                                nHoriOffsetPX, _
                                                                bVertiOffsetMode, _
                                                                nVertiOffsetValue, _
                                                                nVertiOffsetPX, _
                                                                value, _
                                                                bWidthPX, _
                                                                nHeight, _
                                                                bHeightPX)
                        m_kernel.RaiseEventPageChanged()
                    Case "SizeHeightValue"
                        If nHeight = value Then Exit Sub
                        If value = 0 Then
                            Dim ImageBk As New LMUtilRes11.CBmp(m_objwrp.BackgroundFile)
                            If ImageBk.Active Then
                                value = ImageBk.Height
                            End If
                        End If
                        m_kernel.PushUndoModifyObject(m_objwrp, False)
                        m_objwrp.SetBackgroundAdvancedSettings(nRepeat, _
                                                                bFixed, _
                                                                nHoriMode, _
                                                                nVertiMode, _
                                                                nSizeMode, _
                                                                bHoriOffsetMode, _
                                                                nHoriOffsetValue, _
                                                                nHoriOffsetPX, _
                                                                bVertiOffsetMode, _
                                                                nVertiOffsetValue, _
                                                                nVertiOffsetPX, _
                                                                nWidth, _
                                                                bWidthPX, _
                                                                value, _
                                                                bHeightPX)
                        m_kernel.RaiseEventPageChanged()
                End Select

                ' Redraw runs only after a value was actually written.
                If redraw Then
                    m_kernel.ReflectPropertyChange(m_objwrp.ObjectName)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each box sends both its keys and its focus loss to the shared helpers, with its name and
    ''' current text and with redraw on.
    ''' </summary>
    Private Sub txHoriOffsetValue_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txHoriOffsetValue.KeyUp
        txKeyUp(e, "HoriOffsetValue", txHoriOffsetValue.Text, True)
    End Sub

    Private Sub txHoriOffsetValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txHoriOffsetValue.LostFocus
        txLostFocus("HoriOffsetValue", txHoriOffsetValue.Text, True)
    End Sub

    Private Sub txVertiOffsetValue_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txVertiOffsetValue.KeyUp
        txKeyUp(e, "VertiOffsetValue", txVertiOffsetValue.Text, True)
    End Sub

    Private Sub txVertiOffsetValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txVertiOffsetValue.LostFocus
        txLostFocus("VertiOffsetValue", txVertiOffsetValue.Text, True)
    End Sub

    Private Sub txSizeWidthValue_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txSizeWidthValue.KeyUp
        txKeyUp(e, "SizeWidthValue", txSizeWidthValue.Text, True)
    End Sub

    Private Sub txSizeWidthValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txSizeWidthValue.LostFocus
        txLostFocus("SizeWidthValue", txSizeWidthValue.Text, True)
    End Sub

    Private Sub txSizeHeightValue_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txSizeHeightValue.KeyUp
        txKeyUp(e, "SizeHeightValue", txSizeHeightValue.Text, True)
    End Sub

    Private Sub txSizeHeightValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txSizeHeightValue.LostFocus
        txLostFocus("SizeHeightValue", txSizeHeightValue.Text, True)
    End Sub

    ''' <summary>
    ''' Saves whether the advanced panel is open under a current-user key built from the kernel's
    ''' base path. The key is created when missing, and the method returns without saving if that
    ''' fails. CInt(True) is -1, so the stored value is -1 or 0.
    ''' </summary>
    Sub SaveWindowState()
        If Not m_kernel Is Nothing Then
            Dim strKey As String = ""
            Dim regkey As Microsoft.Win32.RegistryKey = Nothing

            'Lit le path complet du registry
            m_kernel.GetRegKeyBase(strKey)
            ' LoadWindowState builds the same subkey string, and the two must stay identical.
            strKey += "Environnement\TabPageAdvance"

            'ouvre ou crée la base
            regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strKey, True)
            If regkey Is Nothing Then
                regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strKey)
                If regkey Is Nothing Then Return
            End If
            regkey.SetValue("Show", CInt(PanelAdvanced.Visible))
            regkey.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads the value SaveWindowState wrote. A missing value defaults to False, which shows "+"
    ''' and hides the panel. The stored -1 or 0 converts to True or False on assignment to the
    ''' Boolean. The key is opened writable and created when absent, the same as in SaveWindowState.
    ''' </summary>
    Sub LoadWindowState()
        If Not m_kernel Is Nothing Then
            Dim strKey As String = ""
            Dim regkey As Microsoft.Win32.RegistryKey = Nothing

            'Lit le path complet du registry
            m_kernel.GetRegKeyBase(strKey)
            strKey += "Environnement\TabPageAdvance"

            'ouvre ou crée la base
            regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strKey, True)
            If regkey Is Nothing Then
                regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strKey)
                If regkey Is Nothing Then Return
            End If
            Dim Show As Boolean = regkey.GetValue("Show", False)
            If Not Show Then
                ButShowAdvanced.Text = "+"
            Else
                ButShowAdvanced.Text = "-"
            End If
            PanelAdvanced.Visible = Show
            regkey.Close()
        End If
    End Sub

    ''' <summary>
    ''' CInt(True) is -1, which SetBackgroundValue turns back into True through value &lt;&gt; 0;
    ''' the message label is shown only in fixed mode.
    ''' </summary>
    Private Sub cbFixed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbFixed.CheckedChanged
        If m_blnInitDone Then
            SetBackgroundValue("Fixed", CInt(cbFixed.Checked), True)
            FixModeMessageLabel.Visible = cbFixed.Checked
        End If
    End Sub


    ''' <summary>
    ''' An empty result from the picker changes nothing; otherwise one undo mark wraps the favicon
    ''' change, and regeneration follows.
    ''' </summary>
    Private Sub FaviconSelectorButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FaviconSelectorButton.Click
        Dim str As String = OpenFile.GetImageFaviconFile(Me, LmFaviconFile.Text, True)
        If str <> "" Then
            LmFaviconFile.Text = str
            m_kernel.UndoPropertyMarkBegin(False)
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_objwrp.Favicon = LmFaviconFile.Text
            m_kernel.UndoPropertyMarkEnd(False)
            m_kernel.RegenerateObjects()
        End If
    End Sub

    ''' <summary>
    ''' Clears the favicon from the box and the page inside one undo mark, then regenerates.
    ''' </summary>
    Private Sub RemoveFaviconButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveFaviconButton.Click
        LmFaviconFile.Text = ""
        m_kernel.UndoPropertyMarkBegin(False)
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_objwrp.Favicon = LmFaviconFile.Text
        m_kernel.UndoPropertyMarkEnd(False)
        m_kernel.RegenerateObjects()
    End Sub
End Class
