' Exposes one page object's settings to a Windows Forms PropertyGrid through COM, on top of
' ClassBasePropertiesObject. SetObject binds the object and Init hands over the kernel and the
' grid. The grid then asks for descriptor lists, which are built once, filtered by name and by
' mobile mode, and wrapped in ObjectPropertyDescriptor tied to m_object. Many inherited properties
' are re-declared read-only and non-browsable so the grid hides them. Setters push an undo entry
' on m_kernel before changing m_object, then ask the kernel to re-place floating boxes or
' regenerate objects so the layout follows the edit.
Imports LMWebCreatorKernelRes11

''' <summary>
''' The three GUIDs are, in order, the class, interface and event identifiers COM clients bind to,
''' so changing any of them breaks existing registrations.
''' </summary>
<ComClass("45F6580D-4335-41BF-AA5F-381765C5D28E", "9AC27B0C-ABD4-4FEA-9388-207E7090862A", "D4889509-3810-41E3-8F7D-2609F71CE0D6")> _
Public Class NETComClass
    Inherits ClassBasePropertiesObject

    ' The unfiltered list, kept apart from the attribute-filtered one in globalizedProps.
    Private m_allProps As System.ComponentModel.PropertyDescriptorCollection

    Public Sub New()
        MyBase.New()
        ' The resources are looked up under the base name LMWebCreatorPageRes11.strings in the
        ' assembly of the runtime type, which is this class's assembly unless a subclass lives
        ' elsewhere.
        m_ResMan = New System.Resources.ResourceManager("LMWebCreatorPageRes11.strings", MyBase.GetType().Assembly)
    End Sub

    '/// Tout manipulation commence par l'affectation d'une reference sur l'objet manipulé 
    Public Function SetObject(ByRef obj As Object) As Boolean
        'On récupere la properties de l'objet ici 
        Call SetObjectBase(obj)
        ' The result does not depend on what SetObjectBase did: True is returned whenever the base
        ' call does not throw.
        Return True
    End Function

    Public Overrides Sub Init(ByVal _kernel As Object, ByVal _propertygrid As System.Windows.Forms.PropertyGrid)
        MyBase.Init(_kernel, _propertygrid)
    End Sub

    ''' <summary>
    ''' The list is built only on the first call. Later calls get that same list even if they pass
    ''' different attributes, because the attributes are used only while globalizedProps is still
    ''' Nothing.
    ''' </summary>
    Public Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
        ' The list is built once into globalizedProps; DerivedClassGetProperties keeps its own.
        If MyBase.globalizedProps Is Nothing Then
            '/// on ajoute ce qu'on veux ici 
            Dim objProps As ComponentModel.PropertyDescriptorCollection = ComponentModel.TypeDescriptor.GetProperties(Me, attributes, True)
            Dim objProp As System.ComponentModel.PropertyDescriptor

            ' The collection starts empty, and each descriptor that passes the name filter is
            ' added to it.
            MyBase.globalizedProps = New System.ComponentModel.PropertyDescriptorCollection(Nothing)

            For Each objProp In objProps
                ' Width is dropped only in mobile mode, while IsFullWidth, LineBreak and
                ' IsChildsAlign are always dropped. On desktop, for example, Width stays and
                ' IsFullWidth goes. And evaluates both operands, which is harmless here since both
                ' are plain Booleans.
                If (Not (LMWebCreatorCommon.CoreCtx.IsMobile And objProp.Name = "Width")) AndAlso objProp.Name <> "IsFullWidth" AndAlso objProp.Name <> "LineBreak" AndAlso objProp.Name <> "IsChildsAlign" Then
                    ' Each wrapper is given the m_object current at build time, so
                    ' ObjectPropertyDescriptor can apply its page-based read-only rules. The cache
                    ' is never rebuilt afterwards.
                    MyBase.globalizedProps.Add(New LMWebCreatorPageRes11.ObjectPropertyDescriptor(objProp, m_object))
                End If
            Next objProp
        End If

        Return MyBase.globalizedProps
    End Function

    ''' <summary>
    ''' Unlike the attribute-filtered version, this list keeps LineBreak and IsChildsAlign and is
    ''' cached in m_allProps. The two lists therefore never overwrite each other, though Width is
    ''' still removed in mobile mode.
    ''' </summary>
    Public Overrides Function DerivedClassGetProperties() As System.ComponentModel.PropertyDescriptorCollection
        '/// juste les properties usuelles
        If m_allProps Is Nothing Then
            '/// on ajoute ce qu'on veux ici 
            Dim objProps As ComponentModel.PropertyDescriptorCollection = ComponentModel.TypeDescriptor.GetProperties(Me, True)
            Dim objProp As System.ComponentModel.PropertyDescriptor

            m_allProps = New System.ComponentModel.PropertyDescriptorCollection(Nothing)

            For Each objProp In objProps
                If (Not (LMWebCreatorCommon.CoreCtx.IsMobile And objProp.Name = "Width")) AndAlso objProp.Name <> "IsFullWidth" Then
                    m_allProps.Add(New LMWebCreatorPageRes11.ObjectPropertyDescriptor(objProp, m_object))
                End If
            Next objProp
        End If

        Return m_allProps
    End Function

    Public Overrides Function getExcludedProperties() As System.Collections.Generic.List(Of String)
        Dim props As List(Of String) = MyBase.getExcludedProperties()
        ' Outside mobile mode AutoHeight is added to the base exclusions, so that row is offered
        ' only on mobile.
        If Not LMWebCreatorCommon.CoreCtx.IsMobile Then

            props.Add("AutoHeight")
        End If
        Return props
    End Function

    '/// RollOver 
    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property RollOver() As String
        Get
            ' Shadowing with Overloads plus Browsable(False) hides the inherited property from the
            ' grid while keeping it readable. The same pattern recurs for most read-only
            ' properties below.
            Return MyBase.RollOver
        End Get
    End Property

    '/// flottant
    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Floating() As String
        Get
            ' The raw floating value is used as an index into m_ResFloating, so it has to fall
            ' within that array's bounds.
            Return m_ResFloating(m_object.floating)
        End Get
    End Property

    '/// visibilité 
    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Display() As Boolean
        Get
            ' Only a display value of exactly 1 counts as visible; 0, 2 or -1 all give False.
            If m_object.display = 1 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    '/// margin
    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Margin() As String
        Get
            Return m_object.margin
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Margin_Left() As String
        Get
            Return m_object.margin_left
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Margin_Top() As String
        Get
            Return m_object.margin_top
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Margin_Right() As String
        Get
            Return m_object.margin_right
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Margin_Bottom() As String
        Get
            Return m_object.margin_bottom
        End Get
    End Property


    '/// padding
    Public Overrides Property Padding() As Integer
        Get
            Return MyBase.Padding
        End Get
        Set(ByVal Value As Integer)
            ' The whole object is snapshotted for undo before the base setter runs, so undo
            ' restores the previous padding. Floating boxes are re-placed afterwards because
            ' padding affects layout. The other padding setters follow the same order.
            m_kernel.PushUndoModifyObject(m_object, True)
            MyBase.Padding = Value
            Call m_kernel.PlaceFloatingBoxs()
        End Set
    End Property

    '/// padding
    Public Overrides Property Padding_Left() As Integer
        Get
            Return MyBase.Padding_Left
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, True)
            MyBase.Padding_Left = Value
            Call m_kernel.PlaceFloatingBoxs()
        End Set
    End Property

    '/// padding
    Public Overrides Property Padding_Top() As Integer
        Get
            Return MyBase.Padding_Top
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, True)
            MyBase.Padding_Top = Value
            Call m_kernel.PlaceFloatingBoxs()
        End Set
    End Property

    '/// padding
    Public Overrides Property Padding_Right() As Integer
        Get
            Return MyBase.Padding_Right
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, True)
            MyBase.Padding_Right = Value
            Call m_kernel.PlaceFloatingBoxs()
        End Set
    End Property

    '/// padding
    Public Overrides Property Padding_Bottom() As Integer
        Get
            Return MyBase.Padding_Bottom
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, True)
            MyBase.Padding_Bottom = Value
            Call m_kernel.PlaceFloatingBoxs()
        End Set
    End Property


    '/// hauteur auto
    <GlobalizedCategoryAttribute("CAT_DIMENSIONS"), System.ComponentModel.TypeConverter(GetType(TrueFalseConverter))>
    Public Overloads Property AutoHeight() As Boolean
        Get
            Return m_object.autoheight
        End Get
        Set(ByVal Value As Boolean)
            Dim objectName As String = m_object.objectname
            ' The old boolean is recorded under the kernel field name autoheight before the
            ' assignment, so undo can put it back.
            m_kernel.PushUndoPropertyBoolean(objectName, "autoheight", m_object.autoheight, True)
            Try
                m_object.autoheight = Value
                ' The grid is refreshed so its rows show the new state, and the floating boxes are
                ' then re-placed to follow it.
                m_propertygrid.Refresh()
                m_kernel.PlaceFloatingBoxs()
            Catch ex As Exception
            End Try
        End Set
    End Property

    '//hauteur minimale 
    <GlobalizedCategoryAttribute("CAT_DIMENSIONS")>
    Public Property MinHeight() As String
        Get
            Return CStr(m_object.min_height)
        End Get
        Set(ByVal Value As String)

            Dim objectName As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(objectName, "min_height", m_object.min_height, True)
            Try
                ' CInt rounds to even, so "12.5" stores 12 and "13.5" stores 14. Text that is not
                ' numeric throws, which skips both the assignment and the re-layout.
                m_object.min_height = CInt(Value)

                m_kernel.PlaceFloatingBoxs()
            Catch ex As Exception
            End Try
        End Set
    End Property

    '/// position du point
    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property X() As String
        Get
            Return CStr(m_object.x)
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Y() As String
        Get
            Return CStr(m_object.y)
        End Get
    End Property

    '/// Largeur simple
    <GlobalizedCategoryAttribute("CAT_DIMENSIONS")>
    Public Overloads Property Width() As String
        Get
            Return MyBase.Width
        End Get
        Set(ByVal Value As String)
            Dim objectName As String = m_object.objectname
            m_kernel.PushUndoModifyObject(m_object, True)
            Try
                Dim x0, y0, w0, h0 As Integer
                ' The element's geometry is first turned into full-size coordinates. The typed
                ' width is then treated as the full width and converted back into the element's
                ' own width, which is what gets stored in w.
                m_object.CalculElementToFullSize(0, 0, 0, 0, x0, y0, w0, h0)
                m_object.CalculFullSizeToElement(x0, y0, CInt(Value), h0, x0, y0, w0, h0)
                m_object.w = w0
                ' This call runs only if the conversion succeeded. The ReflectSizeChange and
                ' RegenerateObjects after the Try run in every case, so the kernel is told about
                ' the size even when the conversion throws.
                Call m_kernel.ReflectSizeChange(m_object.objectname)
                m_kernel.PlaceFloatingBoxs()
            Catch ex As Exception

            End Try
            m_kernel.ReflectSizeChange(objectName)
            m_kernel.RegenerateObjects()
        End Set
    End Property

    '/// Hauteur simple
    <GlobalizedCategoryAttribute("CAT_DIMENSIONS")>
    Public Overloads Property Height() As String
        Get
            Return MyBase.Height
        End Get
        Set(ByVal Value As String)
            Dim objectName As String = m_object.objectname
            m_kernel.PushUndoModifyObject(m_object, True)
            Try
                Dim x0, y0, w0, h0 As Integer
                m_object.CalculElementToFullSize(0, 0, 0, 0, x0, y0, w0, h0)
                ' As with Width, the typed value is taken as the full height, and only the
                ' converted element height is kept.
                m_object.CalculFullSizeToElement(x0, y0, w0, CInt(Value), x0, y0, w0, h0)
                m_object.h = h0
            Catch ex As Exception

            End Try
            m_kernel.ReflectSizeChange(objectName)
            ' Floating boxes are re-placed here only in mobile mode. On desktop a height change
            ' goes through ReflectSizeChange and RegenerateObjects alone.
            If LMWebCreatorCommon.CoreCtx.IsMobile Then
                m_kernel.PlaceFloatingBoxs()
            End If
            ' This marks the end of the undo entry pushed at the start of the setter. The Width
            ' setter makes no such call.
            m_kernel.UndoPropertyMarkEnd(False)
            m_kernel.RegenerateObjects()
        End Set
    End Property

    '/// Disposition horizontale
    <System.ComponentModel.Browsable(False)>
    Public Overrides Property IsChildsAlign() As String
        Get
            Return MyBase.IsChildsAlign
        End Get
        Set(ByVal Value As String)
            ' IsChildsAlign is hidden here and also removed from the attribute-filtered list, but
            ' DerivedClassGetProperties still includes it.
            MyBase.IsChildsAlign = Value
        End Set
    End Property



    '/// identifiant objet
    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Name() As String
        Get
            Return MyBase.Name
        End Get
    End Property



    '/// Clear de rupture
    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Clear() As String
        Get
            Return MyBase.Clear
        End Get
    End Property


    '/// Publier sur internet
    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
    End Property


    '/// Publier sur internet
    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property PublishOnInternet() As Boolean
        Get
            ' PublishOnInternet returns the same base Visible value as Visible, so both names
            ' always read alike.
            Return MyBase.Visible
        End Get
    End Property


    '/// Effect delai d'apparition
    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Delai_App() As String
        Get
            Return MyBase.Delai_App
        End Get
    End Property


    '/// Effect delai d'apparition
    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Delai_DisApp() As String
        Get
            Return MyBase.Delai_DisApp
        End Get
    End Property

    '/// Maximisation
    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property Maximize() As Boolean
        Get
            ' This reads the maximized flag straight from the bound object rather than through the
            ' base class.
            Return m_object.IsMaximize
        End Get
    End Property

    '/// Effect
    <System.ComponentModel.Browsable(False)>
    Public Overloads Property Effect() As String
        Get
            Return MyBase.Effect
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property

End Class
