''' <summary>
''' Checks the property sheet that NETComClass builds for a page: which properties it lists, how
''' typed values reach the page and which undo entries they make. Sheet wires a kernel, a
''' PropertyGrid and the page into a NETComClass. The tests then read and set values through
''' TypeDescriptor, as the grid would. ObjectPropertyDescriptor is tested on its own for the
''' read-only rules of the login and the meta tags.
''' </summary>
Public Class SheetTests
    ''' <summary>
    ''' The kernel is taken from the page, so the sheet works on the page's own kernel.
    ''' </summary>
    Private Function Sheet(ByVal page As CLMPage, ByRef grid As PropertyGrid) As NETComClass
        Dim kernel As CLMKernel = Nothing
        page.GetKernel(kernel)
        grid = New PropertyGrid
        Dim props As New NETComClass
        props.Init(kernel, grid)
        props.SetObject(page)
        grid.SelectedObject = props
        Return props
    End Function

    ''' <summary>
    ''' Only browsable properties are taken, sorted by name so that the expected list does not
    ''' depend on declaration order.
    ''' </summary>
    Private Function Listed(ByVal props As NETComClass) As List(Of String)
        Dim names As New List(Of String)
        For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(props, New Attribute() {BrowsableAttribute.Yes})
            names.Add(pd.Name)
        Next
        names.Sort()
        Return names
    End Function

    <Fact>
    Public Sub GridListsAndEditsTheDimensions()
        Dim kernel As CLMKernel = NewSite()
        Dim page As CLMPage = kernel.Pages(0)
        page.w = 500 : page.padding_left = 10 : page.padding_right = 10 : page.min_height = 40
        Dim grid As PropertyGrid = Nothing
        Dim props As NETComClass = Sheet(page, grid)
        Assert.Equal({"Height", "MinHeight", "Padding", "Padding_Bottom", "Padding_Left", "Padding_Right", "Padding_Top", "Width"}, Listed(props))

        Dim width As PropertyDescriptor = TypeDescriptor.GetProperties(props)("Width")
        width.SetValue(props, "300")
        ' Width counts the side paddings: 300 minus 10 and 10 stores w = 280, and reading Width
        ' adds them back to give 300.
        Assert.Equal(280, page.w)
        Assert.Equal("300", width.GetValue(props))
        Assert.Contains("PushUndoModifyObject index.html", kernel.Calls)

        TypeDescriptor.GetProperties(props)("MinHeight").SetValue(props, "tall")
        ' An unreadable value leaves min_height at 40.
        Assert.Equal(40, page.min_height)
    End Sub

    <Fact>
    Public Sub MobileDropsWidthAndOffersAutoHeight()
        Dim kernel As CLMKernel = NewSite()
        LMWebCreatorCommon.CoreCtx.IsMobile = True
        Try
            Dim grid As PropertyGrid = Nothing
            Dim props As NETComClass = Sheet(kernel.Pages(0), grid)
            Dim names As List(Of String) = Listed(props)
            Assert.DoesNotContain("Width", names)
            Assert.Contains("AutoHeight", names)

            TypeDescriptor.GetProperties(props)("AutoHeight").SetValue(props, True)
            Assert.True(kernel.Pages(0).autoheight)
            ' The boolean undo entry records the old value, False.
            Assert.Contains("PushUndoPropertyBoolean index.html autoheight False", kernel.Calls)
        Finally
            LMWebCreatorCommon.CoreCtx.IsMobile = False
        End Try
    End Sub

    <Fact>
    Public Sub PaddingIsUndoneAndReplacesTheFloatingBoxes()
        Dim kernel As CLMKernel = NewSite()
        Dim grid As PropertyGrid = Nothing
        Dim props As NETComClass = Sheet(kernel.Pages(0), grid)
        TypeDescriptor.GetProperties(props)("Padding_Left").SetValue(props, 12)
        Assert.Equal(12, kernel.Pages(0).padding_left)
        ' A padding change is undone as a whole-object change, and the floating boxes are placed
        ' again after it.
        Assert.Equal({"PushUndoModifyObject index.html", "PlaceFloatingBoxs"}, kernel.Calls)
    End Sub

    ''' <summary>A sheet's login and meta-tag properties, by name.</summary>
    Private Class PageSheet
        Public Property PageLogin As String
        Public Property Metatags As String
        Public Property Width As String
    End Class

    <Fact>
    Public Sub LoginFollowsThePasswordAndMetatagsTheProjectMeta()
        Dim kernel As CLMKernel = NewSite()
        Dim page As CLMPage = kernel.Pages(0)
        ' Only the PageSheet property names matter here: they tell each ObjectPropertyDescriptor
        ' which page property it wraps.
        Dim names As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetType(PageSheet))
        Dim login As New ObjectPropertyDescriptor(names("PageLogin"), page)
        Dim meta As New ObjectPropertyDescriptor(names("Metatags"), page)

        page.IsPassword = False
        ' IsReadOnly is read live: the same descriptor answers differently after IsPassword or
        ' UseProjectMeta changes.
        Assert.True(login.IsReadOnly)
        page.IsPassword = True
        Assert.False(login.IsReadOnly)

        page.UseProjectMeta = True
        Assert.True(meta.IsReadOnly)
        page.UseProjectMeta = False
        Assert.False(meta.IsReadOnly)
        ' Width has no such rule and stays writable.
        Assert.False(New ObjectPropertyDescriptor(names("Width"), page).IsReadOnly)
    End Sub
End Class
