<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class strings

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
        MyBase.New()
    End Sub

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMWebCreatorPageRes11.strings", GetType(strings).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property RES_AUTO() As String
        Get
            Return ResourceManager.GetString("RES_AUTO", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_BOTTOM() As String
        Get
            Return ResourceManager.GetString("RES_BOTTOM", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_CENTER() As String
        Get
            Return ResourceManager.GetString("RES_CENTER", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_CONTAIN() As String
        Get
            Return ResourceManager.GetString("RES_CONTAIN", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_COVER() As String
        Get
            Return ResourceManager.GetString("RES_COVER", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_DUTCH() As String
        Get
            Return ResourceManager.GetString("RES_DUTCH", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_ENGLISH() As String
        Get
            Return ResourceManager.GetString("RES_ENGLISH", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_ERROR() As String
        Get
            Return ResourceManager.GetString("RES_ERROR", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_FRENCH() As String
        Get
            Return ResourceManager.GetString("RES_FRENCH", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_GENERAL_BAD_JAVASCRIPT_NAME() As String
        Get
            Return ResourceManager.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_GENERAL_BAD_SESSIONTIME() As String
        Get
            Return ResourceManager.GetString("RES_GENERAL_BAD_SESSIONTIME", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_GERMAN() As String
        Get
            Return ResourceManager.GetString("RES_GERMAN", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_LEFT() As String
        Get
            Return ResourceManager.GetString("RES_LEFT", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_LOGINPASSWORD_EMPTY() As String
        Get
            Return ResourceManager.GetString("RES_LOGINPASSWORD_EMPTY", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_MANUAL() As String
        Get
            Return ResourceManager.GetString("RES_MANUAL", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_NOREPEAT() As String
        Get
            Return ResourceManager.GetString("RES_NOREPEAT", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_REPEAT() As String
        Get
            Return ResourceManager.GetString("RES_REPEAT", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_REPEATX() As String
        Get
            Return ResourceManager.GetString("RES_REPEATX", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_REPEATY() As String
        Get
            Return ResourceManager.GetString("RES_REPEATY", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_RIGHT() As String
        Get
            Return ResourceManager.GetString("RES_RIGHT", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_SPANISH() As String
        Get
            Return ResourceManager.GetString("RES_SPANISH", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_TOP() As String
        Get
            Return ResourceManager.GetString("RES_TOP", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_VIETNAMESE() As String
        Get
            Return ResourceManager.GetString("RES_VIETNAMESE", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_WARNING() As String
        Get
            Return ResourceManager.GetString("RES_WARNING", resourceCulture)
        End Get
    End Property
End Class
