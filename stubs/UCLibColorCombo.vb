' Stand-in for the host's colour combo (LMWebCreatorKernelRes11.UCLibColorCombo): the web-site
' editor that loads this plug-in is not here. A label and an editable list of the kernel's
' palette; a colour typed that is not in the palette joins it.
Namespace LMWebCreatorKernelRes11

    Public Class UCLibColorCombo
        Inherits UserControl

        Public Event SettingChanged()
        Public Event BeginPaletteChanged()

        Public CheckBoxTrans As Boolean
        Public NoPalette As Boolean
        Public ComboOffsetX As Integer = 70
        Public LabelOffsetX As Integer
        Public WithEvents ComboColor As New ComboBox
        Private m_label As New Label
        Private m_kernel As LMHypKernelWrp11.CLMKernel
        Private m_hideTrans As Boolean
        Private m_loading As Boolean
        Private m_committed As String = ""

        Public Const TRANSPARENT As String = "transparent"

        Public Sub New()
            m_label.AutoSize = True
            Controls.Add(m_label)
            Controls.Add(ComboColor)
            Height = 22
        End Sub

        Public Sub Init(ByVal kernel As LMHypKernelWrp11.CLMKernel)
            m_kernel = kernel
            RefreshColors()
        End Sub

        ''' <summary>
        ''' The label shown before the list.
        ''' </summary>
        Public Overrides Property Text() As String
            Get
                Return m_label.Text
            End Get
            Set(ByVal Value As String)
                m_label.Text = Value
            End Set
        End Property

        Public Property HideTrans() As Boolean
            Get
                Return m_hideTrans
            End Get
            Set(ByVal Value As Boolean)
                m_hideTrans = Value
                RefreshColors()
            End Set
        End Property

        ''' <summary>
        ''' The colour as text; setting one that is not listed adds it to the list.
        ''' </summary>
        Public Property Couleur() As String
            Get
                Return ComboColor.Text
            End Get
            Set(ByVal Value As String)
                m_loading = True
                If Value <> "" AndAlso Not ComboColor.Items.Contains(Value) Then ComboColor.Items.Add(Value)
                ComboColor.SelectedIndex = ComboColor.Items.IndexOf(Value)
                ComboColor.Text = Value
                m_committed = Value
                m_loading = False
            End Set
        End Property

        ''' <summary>
        ''' Reloads the list from the kernel's palette, keeping the current colour.
        ''' </summary>
        Public Sub RefreshColors()
            Dim strCurrent As String = ComboColor.Text
            m_loading = True
            ComboColor.Items.Clear()
            If Not m_hideTrans Then ComboColor.Items.Add(TRANSPARENT)
            If Not m_kernel Is Nothing Then
                For Each strColor As String In m_kernel.Palette
                    ComboColor.Items.Add(strColor)
                Next
            End If
            m_loading = False
            Couleur = strCurrent
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            m_label.Location = New Point(LabelOffsetX, 4)
            ComboColor.SetBounds(ComboOffsetX, 0, Math.Max(20, Width - ComboOffsetX), 22)
        End Sub

        Private Sub ComboColor_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles ComboColor.SelectionChangeCommitted
            If m_loading OrElse ComboColor.SelectedItem Is Nothing Then Return
            ComboColor.Text = CStr(ComboColor.SelectedItem)
            m_committed = ComboColor.Text
            RaiseEvent SettingChanged()
        End Sub

        Private Sub ComboColor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ComboColor.KeyDown
            If e.KeyCode = Keys.Enter Then CommitTyped()
        End Sub

        Private Sub ComboColor_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles ComboColor.Leave
            If ComboColor.Text <> m_committed Then CommitTyped()
        End Sub

        ''' <summary>
        ''' A colour typed and committed: a new one joins the kernel's palette first.
        ''' </summary>
        Private Sub CommitTyped()
            Dim strColor As String = ComboColor.Text
            If strColor = "" Then Return
            m_committed = strColor
            If Not m_kernel Is Nothing AndAlso strColor <> TRANSPARENT AndAlso Not m_kernel.Palette.Contains(strColor) Then
                m_kernel.Palette.Add(strColor)
                RefreshColors()
                RaiseEvent BeginPaletteChanged()
            End If
            RaiseEvent SettingChanged()
        End Sub
    End Class

End Namespace
