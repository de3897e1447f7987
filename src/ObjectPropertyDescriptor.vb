' Wraps a grid property descriptor for a page and makes the password fields and Metatags read-only
' depending on the page's own settings, deferring to the base descriptor for every other property.
Imports LMWebCreatorKernelRes11

Public Class ObjectPropertyDescriptor
    Inherits GlobalizedBaseObjectPropertyDescriptor

    Public Sub New(ByRef basePropertyDescriptor As System.ComponentModel.PropertyDescriptor, _object As LMHypKernelWrp11.CLMObject)
        MyBase.New(basePropertyDescriptor, _object)
        m_object = _object
        m_object.GetKernel(m_kernel)
    End Sub


    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            ' DirectCast requires the bound object to be a CLMPage; any other object type raises
            ' an InvalidCastException here.
            With DirectCast(m_object, LMHypPageWRP11.CLMPage)

                Select Case basePropertyDescriptor.Name

                    Case "PageLogin", "PagePassword", "TimeSession", "PasswordPageError"
                        If Not .IsPassword Then
                            Return True
                        End If

                    Case "Metatags"
                        Return .UseProjectMeta

                    Case Else
                        Return MyBase.IsReadOnly
                End Select

                ' This is reached only for the password fields, and only when IsPassword is set.
                Return MyBase.IsReadOnly
            End With
        End Get
    End Property

End Class
