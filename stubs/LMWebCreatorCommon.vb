' Stand-in for the host's shared context (LMWebCreatorCommon): the web-site editor that loads
' this plug-in is not here.
Namespace LMWebCreatorCommon

    Public Class CoreCtx
        ''' <summary>
        ''' Whether the host edits a mobile layout; the host sets it.
        ''' </summary>
        Public Shared IsMobile As Boolean = False
    End Class

End Namespace
