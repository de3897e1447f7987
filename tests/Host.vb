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
    ''' When a form of type T opens, hands it to the person's answer.
    ''' </summary>
    Sub Answer(Of T As Form)(ByVal reply As Action(Of T))
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each frm As Form In Application.OpenForms
                                    If TypeOf frm Is T AndAlso frm.Visible Then
                                        tm.Stop()
                                        reply(CType(frm, T))
                                        Return
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub
End Module
