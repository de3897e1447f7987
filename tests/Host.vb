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

    ''' <summary>
    ''' When the open-file dialog shows, picks the file, or cancels when path is Nothing.
    ''' </summary>
    Sub AnswerFile(ByVal path As String)
        Answer(Of Form)(Sub(dlg)
                            ' The dialog lists its folder after it shows; a person waits for it.
                            Dim ready As Date = Now.AddMilliseconds(800)
                            While Now < ready
                                Application.DoEvents()
                                Threading.Thread.Sleep(20)
                            End While
                            Dim buttons As New Dictionary(Of String, Button)
                            For Each c As Control In dlg.Controls
                                If TypeOf c Is Button Then buttons(c.Text) = CType(c, Button)
                                If c.GetType() Is GetType(ComboBox) AndAlso c.Text = "" Then c.Text = path
                            Next
                            buttons(If(path Is Nothing, "Cancel", "Open")).PerformClick()
                        End Sub, "DialogForm")
    End Sub

    ''' <summary>
    ''' When the mask dialog (or the library picker) shows, gives it a source image and masks
    ''' (colour, file, colour, file...) and presses OK; seen gets the masks it showed.
    ''' </summary>
    Sub AnswerMasks(ByVal source As String, ByVal masks() As String, Optional ByVal seen As List(Of String) = Nothing)
        Answer(Of FormMaskAdmin)(Sub(f)
                                     For i As Integer = 0 To f.GetMaskCount - 1
                                         Dim strColor As String = "", strFile As String = ""
                                         f.GetMask(i, strColor, strFile)
                                         If seen IsNot Nothing Then seen.AddRange({strColor, strFile})
                                     Next
                                     f.Source = source
                                     f.gridMasks.Rows.Clear()
                                     For i As Integer = 0 To masks.Length - 1 Step 2
                                         f.PushMask(masks(i), masks(i + 1))
                                     Next
                                     f.DialogResult = DialogResult.OK
                                 End Sub)
    End Sub

    ''' <summary>A person picks a colour in one of the host's colour combos.</summary>
    Sub PickColor(ByVal combo As UCLibColorCombo, ByVal strColor As String)
        combo.ComboColor.SelectedItem = strColor
        Raise(combo.ComboColor, "OnSelectionChangeCommitted", EventArgs.Empty)
    End Sub

    Private m_images As String

    ''' <summary>A new image file of the given size, in a folder of the run's own.</summary>
    Function NewImage(ByVal width As Integer, ByVal height As Integer) As String
        If m_images Is Nothing Then
            m_images = IO.Path.Combine(IO.Path.GetTempPath(), "pageres-tests")
            If IO.Directory.Exists(m_images) Then IO.Directory.Delete(m_images, True)
            IO.Directory.CreateDirectory(m_images)
        End If
        Dim path As String = IO.Path.Combine(m_images, Guid.NewGuid().ToString("N") & ".png")
        Using bmp As New Bitmap(width, height)
            bmp.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    ''' <summary>
    ''' Shows a dialog of the plug-in as the host does; the person acts in it and presses OK.
    ''' </summary>
    Function Edit(Of T As Form)(ByVal dialog As T, ByVal act As Action(Of T)) As DialogResult
        Answer(Of T)(Sub(f)
                         Raise(f, "OnActivated", EventArgs.Empty)
                         act(f)
                         CType(f.Controls.Find("ButOk", True)(0), Button).PerformClick()
                     End Sub)
        Return dialog.ShowDialog()
    End Function

    ''' <summary>The page's masks, as file, colour, file, colour...</summary>
    Function Masks(ByVal page As CLMPage) As List(Of String)
        Dim n As Integer, list As New List(Of String)
        page.GetNMasks(n)
        For i As Integer = 0 To n - 1
            Dim strFile As String = "", strColor As String = ""
            page.GetMask(i, strFile, strColor)
            list.AddRange({strFile, strColor})
        Next
        Return list
    End Function
End Module
