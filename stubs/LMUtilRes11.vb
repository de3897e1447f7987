' Stand-in for the host's utility library (LMUtilRes11): the web-site editor that loads this
' plug-in is not here.
Namespace LMUtilRes11

    ''' <summary>
    ''' The host's path box: a plain text box.
    ''' </summary>
    Public Class LMPathBox
        Inherits TextBox
    End Class

    ''' <summary>
    ''' An image file: Active when it loads as an image, with its size in pixels.
    ''' </summary>
    Public Class CBmp
        Public Active As Boolean
        Public Width As Integer
        Public Height As Integer

        Public Sub New(ByVal strFile As String)
            Try
                Using bmp As New Bitmap(strFile)
                    Width = bmp.Width
                    Height = bmp.Height
                    Active = True
                End Using
            Catch ex As Exception
                Active = False
            End Try
        End Sub
    End Class

End Namespace
