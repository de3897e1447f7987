' Stand-in for the host's page wrapper (LMHypPageWRP11): the web-site editor that loads this
' plug-in is not here. A page keeps what it is given and gives it back.
Namespace LMHypPageWRP11

    Public Class CLMPage
        Inherits LMHypKernelWrp11.CLMObject

        Public Filename As String = ""
        Public CaptionTitle As String = ""
        Public WebResLang As String = "en"
        Public BGColor As String = ""
        Public BGColor2 As String = ""
        Public GradientStyle As Integer
        Public BackgroundFile As String = ""
        Public BlockRightClick As Boolean
        Public Favicon As String = ""
        Public IsPassword As Boolean
        Public Login As String = ""
        Public Password As String = ""
        Public TimeSession As Integer = 900
        Public PageError As String = ""
        Public UseProjectMeta As Boolean

        Private m_maskFiles As New List(Of String)
        Private m_maskColors As New List(Of String)
        Private m_maskSource As String = ""
        ''' <summary>
        ''' In this stub the detection and background settings are kept as untyped arrays that the
        ''' getters read back by position with implicit conversions. The order used by each Set call
        ''' is therefore the order the matching Get expects.
        ''' </summary>
        Private m_detection() As Object = {0, "", "", "", False}
        Private m_advanced() As Object = {0, False, 0, 0, 0, False, 0, False, False, 0, False, 0, False, 0, False}

        ''' <summary>
        ''' A new page of the kernel's site, named by its file name.
        ''' </summary>
        Public Sub New(ByVal kernel As LMHypKernelWrp11.CLMKernel, ByVal strFilename As String)
            MyBase.New(kernel, strFilename)
            Filename = strFilename
            kernel.Pages.Add(Me)
        End Sub

        Public Sub GetNMasks(ByRef n As Integer)
            n = m_maskFiles.Count
        End Sub

        ''' <summary>
        ''' This has no bounds check in this stub: an index outside 0 to GetNMasks minus one throws
        ''' from the list. AddMask and ClearMasks keep the two lists the same length.
        ''' </summary>
        Public Sub GetMask(ByVal i As Integer, ByRef strFile As String, ByRef strColor As String)
            strFile = m_maskFiles(i)
            strColor = m_maskColors(i)
        End Sub

        Public Sub AddMask(ByVal strFile As String, ByVal strColor As String)
            m_maskFiles.Add(strFile)
            m_maskColors.Add(strColor)
        End Sub

        Public Sub ClearMasks()
            m_maskFiles.Clear()
            m_maskColors.Clear()
        End Sub

        Public Sub GetMaskSource(ByRef strSource As String)
            strSource = m_maskSource
        End Sub

        Public Sub SetMaskSource(ByVal strSource As String)
            m_maskSource = strSource
        End Sub

        Public Sub ReGenerate()
            ' In this stub a regenerate only records the request in the kernel's Calls; the page
            ' itself is not rebuilt.
            m_kernel.RecordReGenerate(objectname)
        End Sub

        Public Sub GetMediumDetection(ByRef nDesignedFor As Integer, ByRef strDesktop As String, ByRef strMobile As String, ByRef strTablet As String, ByRef blnActive As Boolean)
            nDesignedFor = m_detection(0)
            strDesktop = m_detection(1)
            strMobile = m_detection(2)
            strTablet = m_detection(3)
            blnActive = m_detection(4)
        End Sub

        Public Sub SetMediumDetection(ByVal nDesignedFor As Integer, ByVal strDesktop As String, ByVal strMobile As String, ByVal strTablet As String, ByVal blnActive As Boolean)
            m_detection = New Object() {nDesignedFor, strDesktop, strMobile, strTablet, blnActive}
        End Sub

        Public Sub GetBackgroundAdvancedSettings(ByRef nRepeat As Integer, ByRef bFixed As Boolean, ByRef nHoriMode As Integer, ByRef nVertiMode As Integer, ByRef nSizeMode As Integer, ByRef bHoriOffsetMode As Boolean, ByRef nHoriOffsetValue As Integer, ByRef bHoriOffsetPX As Boolean, ByRef bVertiOffsetMode As Boolean, ByRef nVertiOffsetValue As Integer, ByRef bVertiOffsetPX As Boolean, ByRef nWidth As Integer, ByRef bWidthPX As Boolean, ByRef nHeight As Integer, ByRef bHeightPX As Boolean)
            nRepeat = m_advanced(0) : bFixed = m_advanced(1) : nHoriMode = m_advanced(2)
            nVertiMode = m_advanced(3) : nSizeMode = m_advanced(4) : bHoriOffsetMode = m_advanced(5)
            nHoriOffsetValue = m_advanced(6) : bHoriOffsetPX = m_advanced(7) : bVertiOffsetMode = m_advanced(8)
            nVertiOffsetValue = m_advanced(9) : bVertiOffsetPX = m_advanced(10) : nWidth = m_advanced(11)
            bWidthPX = m_advanced(12) : nHeight = m_advanced(13) : bHeightPX = m_advanced(14)
        End Sub

        Public Sub SetBackgroundAdvancedSettings(ByVal nRepeat As Integer, ByVal bFixed As Boolean, ByVal nHoriMode As Integer, ByVal nVertiMode As Integer, ByVal nSizeMode As Integer, ByVal bHoriOffsetMode As Boolean, ByVal nHoriOffsetValue As Integer, ByVal bHoriOffsetPX As Boolean, ByVal bVertiOffsetMode As Boolean, ByVal nVertiOffsetValue As Integer, ByVal bVertiOffsetPX As Boolean, ByVal nWidth As Integer, ByVal bWidthPX As Boolean, ByVal nHeight As Integer, ByVal bHeightPX As Boolean)
            m_advanced = New Object() {nRepeat, bFixed, nHoriMode, nVertiMode, nSizeMode, bHoriOffsetMode, nHoriOffsetValue, bHoriOffsetPX, bVertiOffsetMode, nVertiOffsetValue, bVertiOffsetPX, nWidth, bWidthPX, nHeight, bHeightPX}
        End Sub
    End Class

End Namespace
