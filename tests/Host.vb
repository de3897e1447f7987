<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the host does around the plug-in in the tests: a kernel with pages, and a person who
''' answers the modal dialogs the plug-in opens.
''' </summary>
Module Host
    Function NewSite() As CLMKernel
        LMWebCreatorCommon.CoreCtx.IsMobile = False
        Dim kernel As New CLMKernel
        kernel.RegKeyBase = "Software\PageResTests\" & Guid.NewGuid().ToString("N") & "\"
        kernel.Palette.AddRange({"#FFFFFF", "#000000", "#FF0000"})
        Dim index As New CLMPage(kernel, "index.html")
        Dim contact As New CLMPage(kernel, "contact.html")
        Dim errorPage As New CLMPage(kernel, "error.html")
        Return kernel
    End Function

    ''' <summary>
    ''' When a form of type T (and of the given type name, if any) shows, hands it to the
    ''' person's answer.
    ''' </summary>
    Sub Answer(Of T As Form)(ByVal reply As Action(Of T), Optional ByVal typeName As String = Nothing)
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each frm As Form In Application.OpenForms
                                    If TypeOf frm Is T AndAlso frm.Visible AndAlso (typeName Is Nothing OrElse frm.GetType().Name = typeName) Then
                                        tm.Stop()
                                        Try
                                            reply(CType(frm, T))
                                        Catch ex As Exception
                                            ' A failed answer closes the dialog, so the test ends and fails.
                                            Console.WriteLine(ex)
                                            frm.DialogResult = DialogResult.Abort
                                        End Try
                                        Return
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>
    ''' When a message box shows, gives its text to seen and closes it with OK.
    ''' </summary>
    Sub AnswerMessage(ByVal seen As List(Of String))
        Answer(Of Form)(Sub(box)
                            seen.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                            box.DialogResult = DialogResult.OK
                        End Sub, "MessageBoxForm")
    End Sub

    ''' <summary>
    ''' Calls a control's own handler of a window event (OnActivated, OnKeyUp, OnLostFocus,
    ''' ProcessDialogKey...), as the window system does when a person acts. Under Xvfb with no
    ''' window manager, Mono never activates a window, so the tests give the activation a
    ''' desktop gives.
    ''' </summary>
    Function Raise(ByVal ctl As Control, ByVal name As String, ByVal arg As Object) As Object
        Dim t As Type = ctl.GetType()
        Dim m As Reflection.MethodInfo = Nothing
        While m Is Nothing
            m = t.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly)
            t = t.BaseType
        End While
        Return m.Invoke(ctl, {arg})
    End Function

    Function Res(ByVal key As String) As String
        Return New Resources.ResourceManager("LMWebCreatorPageRes11.strings", GetType(FormPassword).Assembly).GetString(key)
    End Function
End Module
