' Stand-in for the host's editing kernel (LMHypKernelWrp11): the web-site editor that loads this
' plug-in is not here. The kernel only records what the plug-in asks of it, in Calls and on the
' console; it holds the site's pages and the colour palette. Its elements are plain fields.
Namespace LMHypKernelWrp11

    Public Class CLMKernel
        Public Calls As New List(Of String)
        Public Pages As New List(Of LMHypPageWRP11.CLMPage)
        Public Palette As New List(Of String)
        ''' <summary>
        ''' This is a fixed path in this stub, and GetRegKeyBase hands it out unchanged.
        ''' </summary>
        Public RegKeyBase As String = "Software\PageResHostStandIn\"

        Private Sub Record(ByVal line As String)
            Calls.Add(line)
            Console.WriteLine("host: " & line)
        End Sub

        ''' <summary>
        ''' In this stub each undo, placement and refresh call only records its name and arguments.
        ''' The blnMark and blnFlag arguments are ignored, and nothing is undone, placed or redrawn.
        ''' </summary>
        Public Sub PushUndoModifyObject(ByVal obj As CLMObject, ByVal blnMark As Boolean)
            Record("PushUndoModifyObject " & obj.objectname)
        End Sub

        Public Sub PushUndoPropertyBoolean(ByVal objectName As String, ByVal propName As String, ByVal oldValue As Boolean, ByVal blnMark As Boolean)
            Record("PushUndoPropertyBoolean " & objectName & " " & propName & " " & oldValue)
        End Sub

        Public Sub PushUndoPropertyLong(ByVal objectName As String, ByVal propName As String, ByVal oldValue As Integer, ByVal blnMark As Boolean)
            Record("PushUndoPropertyLong " & objectName & " " & propName & " " & oldValue)
        End Sub

        Public Sub UndoPropertyMarkBegin(ByVal blnFlag As Boolean)
            Record("UndoPropertyMarkBegin")
        End Sub

        Public Sub UndoPropertyMarkEnd(ByVal blnFlag As Boolean)
            Record("UndoPropertyMarkEnd")
        End Sub

        Public Sub PlaceFloatingBoxs()
            Record("PlaceFloatingBoxs")
        End Sub

        Public Sub ReflectSizeChange(ByVal objectName As String)
            Record("ReflectSizeChange " & objectName)
        End Sub

        Public Sub ReflectPropertyChange(ByVal objectName As String)
            Record("ReflectPropertyChange " & objectName)
        End Sub

        Public Sub RegenerateObjects()
            Record("RegenerateObjects")
        End Sub

        Public Sub RaiseEventPageChanged()
            Record("RaiseEventPageChanged")
        End Sub

        Public Sub InvalidateWindow()
            Record("InvalidateWindow")
        End Sub

        ''' <summary>
        ''' In this stub this exists only for CLMPage.ReGenerate, so a regenerate request shows up
        ''' in Calls like the other requests.
        ''' </summary>
        Friend Sub RecordReGenerate(ByVal objectName As String)
            Record("ReGenerate " & objectName)
        End Sub

        ''' <summary>
        ''' The host's per-user registry path under HKEY_CURRENT_USER, ending in a backslash.
        ''' </summary>
        Public Sub GetRegKeyBase(ByRef strKey As String)
            strKey = RegKeyBase
        End Sub
    End Class

    ''' <summary>
    ''' An element of a page. The full box is the element's box grown by its paddings.
    ''' </summary>
    Public Class CLMObject
        Public objectname As String = ""
        Public x, y, w, h As Integer
        Public floating As Integer
        Public display As Integer = 1
        Public margin, margin_left, margin_top, margin_right, margin_bottom As String
        Public padding, padding_left, padding_top, padding_right, padding_bottom As Integer
        Public autoheight As Boolean
        Public min_height As Integer
        Public IsMaximize As Boolean
        Public rollover, clear, delai_app, delai_disapp, effect, tooltip, ischildsalign As String
        Public visible As Boolean = True
        Protected m_kernel As CLMKernel

        Public Sub New(ByVal kernel As CLMKernel, ByVal name As String)
            m_kernel = kernel
            objectname = name
        End Sub

        Public Sub GetKernel(ByRef kernel As CLMKernel)
            kernel = m_kernel
        End Sub

        Public Sub CalculElementToFullSize(ByVal x0 As Integer, ByVal y0 As Integer, ByVal w0 As Integer, ByVal h0 As Integer, ByRef x1 As Integer, ByRef y1 As Integer, ByRef w1 As Integer, ByRef h1 As Integer)
            x1 = x0 - padding_left
            y1 = y0 - padding_top
            w1 = w0 + padding_left + padding_right
            h1 = h0 + padding_top + padding_bottom
        End Sub

        Public Sub CalculFullSizeToElement(ByVal x0 As Integer, ByVal y0 As Integer, ByVal w0 As Integer, ByVal h0 As Integer, ByRef x1 As Integer, ByRef y1 As Integer, ByRef w1 As Integer, ByRef h1 As Integer)
            x1 = x0 + padding_left
            y1 = y0 + padding_top
            w1 = w0 - padding_left - padding_right
            h1 = h0 - padding_top - padding_bottom
        End Sub
    End Class

End Namespace
