' Stand-in for the host's property-sheet base classes (LMWebCreatorKernelRes11): the web-site
' editor that loads this plug-in is not here. The sheet shows in a PropertyGrid what the
' derived class lists, less the names it excludes; each property reads or writes the element.
Imports System.ComponentModel

Namespace LMWebCreatorKernelRes11

    ''' <summary>
    ''' In this stub the category name is passed through unchanged, so the grid shows keys such as
    ''' CAT_DIMENSIONS as they are rather than as a translated label.
    ''' </summary>
    Public Class GlobalizedCategoryAttribute
        Inherits CategoryAttribute

        Public Sub New(ByVal strCategory As String)
            MyBase.New(strCategory)
        End Sub
    End Class

    ''' <summary>
    ''' In this stub this adds nothing to BooleanConverter, so boolean properties show and accept
    ''' True and False.
    ''' </summary>
    Public Class TrueFalseConverter
        Inherits BooleanConverter
    End Class

    ''' <summary>
    ''' Hands every call on to the descriptor it wraps.
    ''' </summary>
    Public Class GlobalizedBaseObjectPropertyDescriptor
        Inherits PropertyDescriptor

        Protected basePropertyDescriptor As PropertyDescriptor
        Protected m_object As LMHypKernelWrp11.CLMObject
        ''' <summary>
        ''' In this stub the constructor never assigns m_kernel, so it stays Nothing unless a
        ''' derived class sets it.
        ''' </summary>
        Protected m_kernel As LMHypKernelWrp11.CLMKernel

        Public Sub New(ByVal basePropertyDescriptor As PropertyDescriptor, ByVal _object As LMHypKernelWrp11.CLMObject)
            MyBase.New(basePropertyDescriptor)
            Me.basePropertyDescriptor = basePropertyDescriptor
            m_object = _object
        End Sub

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return basePropertyDescriptor.IsReadOnly
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return basePropertyDescriptor.ComponentType
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return basePropertyDescriptor.PropertyType
            End Get
        End Property

        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            Return basePropertyDescriptor.CanResetValue(component)
        End Function

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return basePropertyDescriptor.GetValue(component)
        End Function

        Public Overrides Sub ResetValue(ByVal component As Object)
            basePropertyDescriptor.ResetValue(component)
        End Sub

        Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
            basePropertyDescriptor.SetValue(component, value)
        End Sub

        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            Return basePropertyDescriptor.ShouldSerializeValue(component)
        End Function
    End Class

    ''' <summary>
    ''' The base of a plug-in's property sheet for one element.
    ''' </summary>
    Public MustInherit Class ClassBasePropertiesObject
        Implements ICustomTypeDescriptor

        Protected m_object As LMHypKernelWrp11.CLMObject
        Protected m_kernel As LMHypKernelWrp11.CLMKernel
        Protected m_propertygrid As PropertyGrid
        ''' <summary>
        ''' In this stub m_ResMan is never assigned by the base class, so it stays Nothing unless a
        ''' derived class sets it.
        ''' </summary>
        Protected m_ResMan As Resources.ResourceManager
        ''' <summary>The names of the floating modes, by the element's floating value.</summary>
        Protected m_ResFloating() As String = {"None", "Left", "Right"}
        Protected globalizedProps As PropertyDescriptorCollection

        Public Sub SetObjectBase(ByVal obj As Object)
            ' In this stub there is no type check. With late conversion, an object that is not a
            ' CLMObject throws InvalidCastException here rather than later.
            m_object = obj
        End Sub

        Public Overridable Sub Init(ByVal _kernel As Object, ByVal _propertygrid As PropertyGrid)
            m_kernel = _kernel
            m_propertygrid = _propertygrid
        End Sub

        Public MustOverride Function DerivedClassGetPropertiesParam(ByVal attributes() As Attribute) As PropertyDescriptorCollection
        Public MustOverride Function DerivedClassGetProperties() As PropertyDescriptorCollection

        Public Overridable Function getExcludedProperties() As List(Of String)
            Return New List(Of String)
        End Function

        Private Function WithoutExcluded(ByVal props As PropertyDescriptorCollection) As PropertyDescriptorCollection
            Dim excluded As List(Of String) = getExcludedProperties()
            Dim result As New PropertyDescriptorCollection(Nothing)
            For Each prop As PropertyDescriptor In props
                If Not excluded.Contains(prop.Name) Then result.Add(prop)
            Next
            Return result
        End Function

        Public Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return WithoutExcluded(DerivedClassGetPropertiesParam(attributes))
        End Function

        Public Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return WithoutExcluded(DerivedClassGetProperties())
        End Function

        Public Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
            Return TypeDescriptor.GetAttributes(Me, True)
        End Function

        Public Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
            Return TypeDescriptor.GetClassName(Me, True)
        End Function

        Public Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
            Return TypeDescriptor.GetComponentName(Me, True)
        End Function

        Public Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
            Return TypeDescriptor.GetConverter(Me, True)
        End Function

        Public Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
            Return TypeDescriptor.GetDefaultEvent(Me, True)
        End Function

        Public Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
            ' In this stub this returns Nothing, so the sheet reports no default property to the
            ' grid.
            Return Nothing
        End Function

        Public Function GetEditor(ByVal editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
            Return TypeDescriptor.GetEditor(Me, editorBaseType, True)
        End Function

        Public Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return TypeDescriptor.GetEvents(Me, True)
        End Function

        Public Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return TypeDescriptor.GetEvents(Me, attributes, True)
        End Function

        Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
            Return Me
        End Function

        ' The element's properties that a sheet reads or overrides.

        <Browsable(False)>
        Public ReadOnly Property Name() As String
            Get
                Return m_object.objectname
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property RollOver() As String
            Get
                Return m_object.rollover
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property Clear() As String
            Get
                Return m_object.clear
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property Visible() As Boolean
            Get
                Return m_object.visible
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property Delai_App() As String
            Get
                Return m_object.delai_app
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property Delai_DisApp() As String
            Get
                Return m_object.delai_disapp
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property Effect() As String
            Get
                Return m_object.effect
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property ToolTip() As String
            Get
                Return m_object.tooltip
            End Get
        End Property

        <Browsable(False)>
        Public Overridable Property IsChildsAlign() As String
            Get
                Return m_object.ischildsalign
            End Get
            Set(ByVal Value As String)
                m_object.ischildsalign = Value
            End Set
        End Property

        ''' <summary>The full width (element and paddings) as text.</summary>
        <GlobalizedCategory("CAT_DIMENSIONS")>
        Public ReadOnly Property Width() As String
            Get
                ' In this stub the width is read-only, computed as w plus padding_left plus
                ' padding_right. For example, a page with w 960 and paddings of 10 and 10 shows
                ' 980.
                Dim x0, y0, w0, h0 As Integer
                m_object.CalculElementToFullSize(m_object.x, m_object.y, m_object.w, m_object.h, x0, y0, w0, h0)
                Return CStr(w0)
            End Get
        End Property

        ''' <summary>The full height (element and paddings) as text.</summary>
        <GlobalizedCategory("CAT_DIMENSIONS")>
        Public ReadOnly Property Height() As String
            Get
                Dim x0, y0, w0, h0 As Integer
                m_object.CalculElementToFullSize(m_object.x, m_object.y, m_object.w, m_object.h, x0, y0, w0, h0)
                Return CStr(h0)
            End Get
        End Property

        <GlobalizedCategory("CAT_PADDING")>
        Public Overridable Property Padding() As Integer
            Get
                Return m_object.padding
            End Get
            Set(ByVal Value As Integer)
                ' In this stub each padding setter only stores the field. It makes no undo call
                ' and no size or property refresh on the kernel.
                m_object.padding = Value
            End Set
        End Property

        <GlobalizedCategory("CAT_PADDING")>
        Public Overridable Property Padding_Left() As Integer
            Get
                Return m_object.padding_left
            End Get
            Set(ByVal Value As Integer)
                m_object.padding_left = Value
            End Set
        End Property

        <GlobalizedCategory("CAT_PADDING")>
        Public Overridable Property Padding_Top() As Integer
            Get
                Return m_object.padding_top
            End Get
            Set(ByVal Value As Integer)
                m_object.padding_top = Value
            End Set
        End Property

        <GlobalizedCategory("CAT_PADDING")>
        Public Overridable Property Padding_Right() As Integer
            Get
                Return m_object.padding_right
            End Get
            Set(ByVal Value As Integer)
                m_object.padding_right = Value
            End Set
        End Property

        <GlobalizedCategory("CAT_PADDING")>
        Public Overridable Property Padding_Bottom() As Integer
            Get
                Return m_object.padding_bottom
            End Get
            Set(ByVal Value As Integer)
                m_object.padding_bottom = Value
            End Set
        End Property
    End Class

End Namespace
