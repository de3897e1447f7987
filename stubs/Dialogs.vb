' Stand-in for the host's shared dialogs (LMWebCreatorKernelRes11): the web-site editor that
' loads this plug-in is not here. Plain windows with an OK and a Cancel button.
Namespace LMWebCreatorKernelRes11

    Friend Module DialogLayout
        ''' <summary>
        ''' Sizes a dialog and puts OK and Cancel at its bottom right.
        ''' </summary>
        Sub AddOkCancel(ByVal frm As Form, ByVal width As Integer, ByVal height As Integer)
            Dim butOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Name = "ButOk"}
            Dim butCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Name = "ButCancel"}
            frm.ClientSize = New Size(width, height)
            frm.FormBorderStyle = FormBorderStyle.FixedDialog
            frm.StartPosition = FormStartPosition.CenterParent
            frm.MaximizeBox = False
            frm.MinimizeBox = False
            frm.ShowInTaskbar = False
            butOk.SetBounds(width - 168, height - 34, 76, 26)
            butCancel.SetBounds(width - 84, height - 34, 76, 26)
            frm.Controls.Add(butOk)
            frm.Controls.Add(butCancel)
            frm.AcceptButton = butOk
            frm.CancelButton = butCancel
        End Sub
    End Module

    ''' <summary>
    ''' Lists the site's pages; PageName selects one and gives the chosen one.
    ''' </summary>
    Public Class FormPageChooser
        Inherits Form
        Public ListPages As New ListBox

        Public Sub New(ByVal kernel As LMHypKernelWrp11.CLMKernel)
            Text = "Choose a page"
            ListPages.SetBounds(8, 8, 284, 186)
            For Each pg As LMHypPageWRP11.CLMPage In kernel.Pages
                ListPages.Items.Add(pg.Filename)
            Next
            Controls.Add(ListPages)
            AddOkCancel(Me, 300, 236)
        End Sub

        Public Property PageName() As String
            Get
                If ListPages.SelectedItem Is Nothing Then Return ""
                Return CStr(ListPages.SelectedItem)
            End Get
            Set(ByVal Value As String)
                ListPages.SelectedIndex = ListPages.Items.IndexOf(Value)
            End Set
        End Property
    End Class

    Public Class FormURL
        Inherits Form
        Public txtURL As New TextBox

        Public Sub New(ByVal kernel As LMHypKernelWrp11.CLMKernel)
            Text = "Web address"
            Controls.Add(New Label With {.Text = "Web address:", .Location = New Point(8, 12), .AutoSize = True})
            txtURL.SetBounds(100, 8, 292, 22)
            Controls.Add(txtURL)
            AddOkCancel(Me, 400, 80)
        End Sub
    End Class

    ''' <summary>
    ''' The mask dialog: a source image and an editable list of masks (colour, file).
    ''' </summary>
    Public Class FormMaskAdmin
        Inherits Form
        Public WithEvents txtSource As New TextBox
        Public gridMasks As New DataGridView
        Private picSource As New PictureBox

        Public Sub New()
            Text = "Masks"
            Controls.Add(New Label With {.Text = "Source image:", .Location = New Point(8, 12), .AutoSize = True})
            txtSource.SetBounds(100, 8, 292, 22)
            picSource.SetBounds(8, 40, 96, 96)
            picSource.SizeMode = PictureBoxSizeMode.Zoom
            picSource.BorderStyle = BorderStyle.FixedSingle
            gridMasks.SetBounds(112, 40, 280, 160)
            gridMasks.Columns.Add("Colour", "Colour")
            gridMasks.Columns.Add("File", "File")
            gridMasks.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            gridMasks.RowHeadersVisible = False
            Controls.AddRange(New Control() {txtSource, picSource, gridMasks})
            AddOkCancel(Me, 400, 246)
        End Sub

        ''' <summary>
        ''' In this stub the kernel argument is ignored and Init only empties the mask rows, so the
        ''' dialog starts with no masks until PushMask adds them.
        ''' </summary>
        Public Sub Init(ByVal kernel As LMHypKernelWrp11.CLMKernel)
            gridMasks.Rows.Clear()
        End Sub

        Public Property Source() As String
            Get
                Return txtSource.Text
            End Get
            Set(ByVal Value As String)
                txtSource.Text = Value
            End Set
        End Property

        Public Sub PushMask(ByVal strColor As String, ByVal strFile As String)
            gridMasks.Rows.Add(strColor, strFile)
        End Sub

        Public Function GetMaskCount() As Integer
            Dim n As Integer = 0
            For Each row As DataGridViewRow In gridMasks.Rows
                If Not row.IsNewRow Then n += 1
            Next
            Return n
        End Function

        Public Sub GetMask(ByVal i As Integer, ByRef strColor As String, ByRef strFile As String)
            strColor = CStr(gridMasks.Rows(i).Cells(0).Value)
            strFile = CStr(gridMasks.Rows(i).Cells(1).Value)
        End Sub

        Private Sub txtSource_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSource.TextChanged
            Try
                picSource.Image = New Bitmap(txtSource.Text)
            Catch ex As Exception
                picSource.Image = Nothing
            End Try
        End Sub
    End Class

End Namespace
