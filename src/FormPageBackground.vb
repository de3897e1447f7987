' Edits a page's background as either a plain color or a background image file with an optional
' list of color masks. On first activation the page's color, file, masks and mask source are
' copied into m_BackgroundFile and m_masks. The buttons, radio buttons and color combos change
' only these copies. ButOk_Click writes them back to the page inside one undo step and regenerates
' objects. m_blnInitDone keeps the handlers from reacting to control changes made while loading.
Imports VB = Microsoft.VisualBasic
Imports LMWebCreatorKernelRes11
Imports LMHypKernelWrp11
Imports LMHypPageWRP11
Imports LMHypHliuWrp11
Imports System.IO
Imports System.Resources
Imports System.Drawing.Graphics

Public Class FormPageBackground

    ''' <summary>
    ''' Set at the end of the first OnActivated. Until then the radio and combo handlers return at
    ''' once, so checking a radio during loading does not clear the file or masks just copied from
    ''' the page.
    ''' </summary>
    Dim m_blnInitDone As Boolean
    Public m_page As CLMPage = Nothing
    Public m_kernel As CLMKernel = Nothing
    Public lang As String
    Public slang As String
    Public param As String

    Dim OpenFile As New ClassOpenFile

    Private ResMan As ResourceManager = New ResourceManager("LMWebCreatorPageRes11.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Working copy of the background file path. ButOk_Click writes the text box, not this field,
    ''' back to the page, so the two are kept in step by the handlers.
    ''' </summary>
    Public m_BackgroundFile As String
    ''' <summary>
    ''' Working copy of the page's masks and mask source. ButOk_Click adds every item back to the
    ''' page.
    ''' </summary>
    Public m_masks As New Masks

    ''' <summary>
    ''' Holds its fields in the same order as the page's GetMask and AddMask arguments: file, then
    ''' color.
    ''' </summary>
    Public Class Mask
        Public Filename As String
        Public ColorName As String
    End Class

    Public Class Masks
        Public filename_src As String
        ''' <summary>
        ''' A VB Collection, so it is one-based; every loop over it runs from 1 to Count.
        ''' </summary>
        Public Items As New VB.Collection
    End Class

    ''' <summary>
    ''' Asks the page for its kernel before LMInitControls, which needs it.
    ''' </summary>
    Public Sub New(ByVal pg As CLMPage)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        butMask.Visible = True

        m_page = pg
        m_page.GetKernel(m_kernel)
        VBHelpers.LMInitControls(Controls, m_kernel)

    End Sub

    ''' <summary>
    ''' Activation fires again whenever the form regains focus, for example after the mask or file
    ''' dialogs close. The flag makes loading happen once, so those returns do not reload from the
    ''' page and discard edits.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        If Not m_blnInitDone Then

            Dim i, n As Integer

            m_page.GetKernel(m_kernel)
            UcLibBGColor.Init(m_kernel)

            OpenFile.m_kernel = m_kernel

            UcLibColorCombo1.Init(m_kernel)
            UcLibColorCombo2.Init(m_kernel)


            UcLibBGColor.Couleur = m_page.BGColor
            m_BackgroundFile = m_page.BackgroundFile
            Dim curMask As Mask

            ' Page masks are zero-based and the collection is one-based. For n = 2, page masks 0
            ' and 1 become items 1 and 2.
            m_page.GetNMasks(n)
            For i = 0 To (n - 1)
                curMask = New Mask
                m_page.GetMask(i, curMask.Filename, curMask.ColorName)
                m_masks.Items.Add(curMask)
            Next i

            m_page.GetMaskSource(m_masks.filename_src)
            UpdateMaskColors()

            Dim is_bk_file As Boolean = False
            ' Integer Or Boolean: True becomes -1 and a nonzero result counts as True. With n = 0
            ' and no file, 0 Or 0 = 0 gives color mode. With n = 2 and no file, 2 Or 0 = 2 gives
            ' file mode.
            If n Or (m_BackgroundFile <> "") Then
                is_bk_file = True
            End If

            If Not is_bk_file Then
                RadioColor.Checked = True
                UcLibBGColor.Enabled = True
                PanelGrpBkFile.Enabled = False
            Else
                RadioBkFilename.Checked = True
                UcLibBGColor.Enabled = False


                ' A page with masks but no file shows an empty box here.
                LmBackgroundFile.Text = m_BackgroundFile
            End If

            If param = "TEMPLATECOLORS" Then
            End If
            m_blnInitDone = True

        End If
    End Sub

    Private Sub ButOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButOk.Click

        ' The undo snapshot is taken before any page property changes, so the whole edit undoes as
        ' one step.
        m_kernel.PushUndoModifyObject(m_page, False)

        If RadioColor.Checked Then
            m_page.BGColor = UcLibBGColor.Couleur
            m_page.BackgroundFile = ""
            m_page.ClearMasks()

            ' On reset la valeur de la propriéte de la source des masques
            ' car on ne peut pas préter à confusion dans cette interface
            ' graphique avec la nouvelle propriétés "editable" du masque
            ' qui conditionne le type de masque
            ' par defaut initialisé à ""
            m_page.SetMaskSource("")

            m_kernel.RegenerateObjects()


        End If

        If RadioBkFilename.Checked Then
            m_page.BackgroundFile = LmBackgroundFile.Text
            ' The page keeps only the masks the dialog holds, which are added again below.
            m_page.ClearMasks()
            m_page.SetMaskSource(m_masks.filename_src)
            m_kernel.RegenerateObjects()
        End If


        ' Runs after either branch. The masks cleared on the page above are added back in
        ' collection order, then the source is set again and objects are regenerated once more. An
        ' empty collection leaves the page without masks.
        If m_masks.Items.Count Then
            Dim j As Integer
            Dim curMask As Mask

            For j = 1 To m_masks.Items.Count
                curMask = CType(m_masks.Items.Item(j), Mask)
                m_page.AddMask(curMask.Filename, curMask.ColorName)

            Next j

            m_page.SetMaskSource(m_masks.filename_src)

            m_kernel.RegenerateObjects()

        End If


        ' Setting DialogResult before Close lets the caller of ShowDialog see OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    ''' <summary>
    ''' selImage is filled only when the library call returns True; otherwise nothing changes.
    ''' </summary>
    Private Sub btnSelFromLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelFromLib.Click
        Dim i As Object
        Dim n As Object
        Dim selMask As FormSelectImage.Mask
        Dim selImage As FormSelectImage.LibImage
        Dim libUtil As New Util

        If libUtil.GetImageTileFromLibrairie(Me, m_kernel, selImage) Then
            n = selImage.Masks.Count

            ' A library image that carries masks becomes the mask source, not the background file.
            ' An image with 2 masks gives filename_src set to its file, two Mask items, and an
            ' empty file box.
            If n Then
                m_BackgroundFile = ""
                m_masks.Items.Clear()
                m_masks.filename_src = selImage.Filename
                For i = 1 To n
                    selMask = CType(selImage.Masks.Item(i), FormSelectImage.Mask)
                    Dim curMask As New Mask
                    curMask.Filename = selMask.Filename
                    ' The library's Color field maps to ColorName.
                    curMask.ColorName = selMask.Color
                    m_masks.Items.Add(curMask)

                Next i
                UpdateMaskColors()
                LmBackgroundFile.Text = m_BackgroundFile
            Else
                ' A plain library image replaces the masks.
                m_BackgroundFile = selImage.Filename
                LmBackgroundFile.Text = m_BackgroundFile
                m_masks.Items.Clear()
                m_masks.filename_src = ""
                UpdateMaskColors()
            End If
        End If
    End Sub

    Private Sub butFNSelUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFNSelUp.Click

        ' Whatever GetImageFile returns is stored in both the box and the field.
        LmBackgroundFile.Text = OpenFile.GetImageFile(Me, LmBackgroundFile.Text, True)
        m_BackgroundFile = LmBackgroundFile.Text

    End Sub

    ''' <summary>
    ''' Switching to color discards the working file and masks. Switching back to file mode restores
    ''' neither.
    ''' </summary>
    Private Sub RadioColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioColor.CheckedChanged
        If Not m_blnInitDone Then Return
        UcLibBGColor.Enabled = RadioColor.Checked
        If RadioColor.Checked Then
            m_BackgroundFile = ""
            m_masks.Items.Clear()
            m_masks.filename_src = ""
        End If

    End Sub


    Private Sub RadioBkFilename_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBkFilename.CheckedChanged
        If Not m_blnInitDone Then Return
        PanelGrpBkFile.Enabled = RadioBkFilename.Checked
        If RadioBkFilename.Checked Then
            ' Only the path is taken back from the box; masks cleared by the color radio stay
            ' cleared.
            m_BackgroundFile = LmBackgroundFile.Text
        End If
    End Sub

    Protected Overloads Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Returning True marks the key as handled. Enter runs the OK handler, which ignores its
        ' Nothing arguments.
        If keyData = Keys.Escape Then
            ' Close
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return True
        ElseIf keyData = Keys.Return Then
            ButOk_Click(Nothing, Nothing)
            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If


    End Function

    ' ####################################################
    ' #
    ' #       D E F I N I T I O N     D E S     M A S Q U E S
    ' #
    ' ####################################################

    Private Sub butMask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMask.Click
        Dim f As New FormMaskAdmin
        Dim i As Integer

        f.Init(m_kernel)
        ' FormMaskAdmin's PushMask and GetMask take color before file, the reverse of Mask and
        ' AddMask; keep that order when editing.
        f.Source = m_masks.filename_src

        For i = 1 To m_masks.Items.Count
            Dim curMask As Mask = CType(m_masks.Items(i), Mask)
            f.PushMask(curMask.ColorName, curMask.Filename)
        Next i

        f.ShowDialog(Me)
        ' Only OK replaces the working masks and source; Cancel keeps them.
        If f.DialogResult = Windows.Forms.DialogResult.OK Then

            m_masks.filename_src = f.Source
            m_masks.Items.Clear()

            Dim i2 As Integer
            Dim newMask As Mask

            ' The mask form indexes from 0, unlike the one-based collection.
            For i2 = 0 To f.GetMaskCount - 1
                newMask = New Mask
                f.GetMask(i2, newMask.ColorName, newMask.Filename)
                m_masks.Items.Add(newMask)
            Next i2

            LmBackgroundFile.Text = m_BackgroundFile

            UpdateMaskColors()

        End If
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Shows one combo for each of the first two masks and hides the rest. With n = 1, combo 1
    ''' shows item 1's color and combo 2 is hidden. Masks beyond the second get no combo.
    ''' </summary>
    Private Sub UpdateMaskColors()
        Dim i As Integer
        Dim n As Integer
        Dim maskColor As String

        n = m_masks.Items.Count

        If n = 0 Then UcLibColorCombo1.Visible = False
        If n < 2 Then UcLibColorCombo2.Visible = False

        For i = 1 To n
            maskColor = m_masks.Items.Item(i).ColorName

            Select Case i - 1
                Case 0
                    UcLibColorCombo1.Couleur = maskColor
                    UcLibColorCombo1.Visible = True
                Case 1
                    UcLibColorCombo2.Couleur = maskColor
                    UcLibColorCombo2.Visible = True
            End Select
        Next i
    End Sub

    ''' <summary>
    ''' Copies every mask into arrays, replaces the first color with the combo's, and rebuilds the
    ''' collection with new Mask objects in the same order, so only item 1 changes.
    ''' </summary>
    Private Sub UcLibColorCombo1_SettingChanged() Handles UcLibColorCombo1.SettingChanged

        If Not m_blnInitDone Then Return

        Dim n As Integer
        Dim k, i As Integer
        Dim Fnames() As String
        Dim colors() As String

        n = m_masks.Items.Count
        ' With no masks there is nothing to recolor.
        If n = 0 Then Return

        ReDim Fnames(n - 1)
        ReDim colors(n - 1)

        For i = 1 To n
            Dim curMask As Mask = CType(m_masks.Items.Item(i), Mask)

            Fnames(i - 1) = curMask.Filename
            colors(i - 1) = curMask.ColorName
        Next i

        colors(0) = UcLibColorCombo1.Couleur

        m_masks.Items.Clear()
        For k = 0 To (n - 1)
            Dim curMask As Mask = New Mask
            curMask.Filename = Fnames(k)
            curMask.ColorName = colors(k)
            m_masks.Items.Add(curMask)
        Next k

        UpdateMaskColors()

    End Sub

    ''' <summary>
    ''' Same rebuild as for the first combo, but colors(1) is the second mask's color.
    ''' </summary>
    Private Sub UcLibColorCombo2_SettingChanged() Handles UcLibColorCombo2.SettingChanged

        If Not m_blnInitDone Then Return

        Dim n As Integer
        Dim k, i As Integer
        Dim Fnames() As String
        Dim colors() As String

        n = m_masks.Items.Count
        If n = 0 Then Return

        ReDim Fnames(n - 1)
        ReDim colors(n - 1)

        For i = 1 To n
            Dim curMask As Mask = CType(m_masks.Items.Item(i), Mask)
            Fnames(i - 1) = curMask.Filename
            colors(i - 1) = curMask.ColorName
        Next i

        colors(1) = UcLibColorCombo2.Couleur

        m_masks.Items.Clear()
        For k = 0 To (n - 1)
            Dim curMask As Mask = New Mask
            curMask.Filename = Fnames(k)
            curMask.ColorName = colors(k)
            m_masks.Items.Add(curMask)
        Next k

        UpdateMaskColors()


    End Sub


    ''' <summary>
    ''' When either combo begins a palette change, the other refreshes its colors; the handler below
    ''' mirrors this one.
    ''' </summary>
    Private Sub UcLibColorCombo1_PaletteChanged() Handles UcLibColorCombo1.BeginPaletteChanged

        UcLibColorCombo2.RefreshColors()

    End Sub

    Private Sub UcLibColorCombo2_PaletteChanged() Handles UcLibColorCombo2.BeginPaletteChanged

        UcLibColorCombo1.RefreshColors()

    End Sub

End Class
