' Stand-in for the host's shared helpers (LMWebCreatorKernelRes11): the web-site editor that
' loads this plug-in is not here. Its image library is not rebuilt: the library picker lets the
' user give the image and its masks in the mask dialog.
Namespace LMWebCreatorKernelRes11

    Public Class VBHelpers
        ''' <summary>
        ''' The host's styling of a plug-in's controls: the stand-in leaves them as they are.
        ''' </summary>
        Public Shared Sub LMInitControls(ByVal controls As Control.ControlCollection, ByVal kernel As Object)
        End Sub

        ''' <summary>
        ''' True for a valid JavaScript name: a letter, _ or $, then letters, digits, _ or $.
        ''' </summary>
        Public Function IsObjectNameValid(ByVal kernel As Object, ByVal strName As String) As Boolean
            Return Text.RegularExpressions.Regex.IsMatch(strName, "^[A-Za-z_$][A-Za-z0-9_$]*$")
        End Function
    End Class

    Public Class ClassOpenFile
        Public m_kernel As LMHypKernelWrp11.CLMKernel

        Public Function GetImageFile(ByVal owner As IWin32Window, ByVal strCurrent As String, ByVal blnFlag As Boolean) As String
            Return ChooseFile(owner, strCurrent, "Images|*.png;*.jpg;*.jpeg;*.gif;*.bmp|All files|*.*")
        End Function

        Public Function GetImageFaviconFile(ByVal owner As IWin32Window, ByVal strCurrent As String, ByVal blnFlag As Boolean) As String
            Return ChooseFile(owner, strCurrent, "Icons and images|*.ico;*.png;*.gif;*.bmp|All files|*.*")
        End Function

        ''' <summary>
        ''' Shows the open dialog from the current path; "" when cancelled.
        ''' </summary>
        Private Function ChooseFile(ByVal owner As IWin32Window, ByVal strCurrent As String, ByVal strFilter As String) As String
            Using dlg As New OpenFileDialog
                dlg.Filter = strFilter
                If strCurrent <> "" AndAlso IO.File.Exists(strCurrent) Then
                    dlg.InitialDirectory = IO.Path.GetDirectoryName(IO.Path.GetFullPath(strCurrent))
                End If
                If dlg.ShowDialog(owner) = DialogResult.OK Then Return dlg.FileName
            End Using
            Return ""
        End Function
    End Class

    ''' <summary>
    ''' The types of the host's image-library window that the plug-in reads.
    ''' </summary>
    Public Class FormSelectImage
        Public Class LibImage
            Public Filename As String = ""
            ''' <summary>Mask items, one-based.</summary>
            Public Masks As New Collection
        End Class

        Public Class Mask
            Public Filename As String = ""
            Public Color As String = ""
        End Class
    End Class

    Public Class Util
        ''' <summary>
        ''' The host's image-library picker: the user gives the image and its masks. False when
        ''' cancelled or when no image is given.
        ''' </summary>
        Public Function GetImageTileFromLibrairie(ByVal owner As IWin32Window, ByVal kernel As LMHypKernelWrp11.CLMKernel, ByRef image As FormSelectImage.LibImage) As Boolean
            Dim frm As New FormMaskAdmin
            frm.Init(kernel)
            frm.Text = "Library image"
            If frm.ShowDialog(owner) <> DialogResult.OK OrElse frm.Source = "" Then Return False
            image = New FormSelectImage.LibImage
            image.Filename = frm.Source
            For i As Integer = 0 To frm.GetMaskCount - 1
                Dim m As New FormSelectImage.Mask
                frm.GetMask(i, m.Color, m.Filename)
                image.Masks.Add(m)
            Next
            Return True
        End Function
    End Class

End Namespace
