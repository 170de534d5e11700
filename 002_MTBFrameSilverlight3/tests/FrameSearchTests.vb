''' <summary>
''' The frame search, run as the host runs it: the App starts from a folder that holds
''' fileList.xml and XML/, then a swatch is clicked.
''' </summary>
Public Class FrameSearchTests

    Private Shared Function Open(Optional ByVal folder As String = Nothing) As FrameworkElement
        Directory.SetCurrentDirectory(If(folder, AppContext.BaseDirectory))
        Return Host.Start(New App())
    End Function

    ''' <summary>
    ''' A copy of the shipped fileList.xml and XML/ with one text replaced in every file.
    ''' </summary>
    Private Shared Function Laid(ByVal oldText As String, ByVal newText As String) As String
        Dim folder = Directory.CreateTempSubdirectory().FullName
        Directory.CreateDirectory(Path.Combine(folder, "XML"))
        For Each source In Directory.GetFiles(AppContext.BaseDirectory, "*.xml", SearchOption.AllDirectories)
            IO.File.WriteAllText(Path.Combine(folder, Path.GetRelativePath(AppContext.BaseDirectory, source)), IO.File.ReadAllText(source).Replace(oldText, newText))
        Next
        Return folder
    End Function

    ''' <summary>
    ''' Clicks the swatch and returns the names of the listed designs.
    ''' </summary>
    Private Shared Function Click(ByVal page As FrameworkElement, ByVal swatch As String) As String()
        Host.Click(page, swatch)
        Return CType(page.FindName("ListBox1"), ListBox).Items.Cast(Of FrameworkElement)().Select(Function(design) design.Name).ToArray()
    End Function

    <Fact>
    Public Sub ASwatchListsEachDesignOfItsColourOnceReplacingTheList()
        Dim page = Open()
        Assert.Equal({"frame01", "frame02"}, Click(page, "red"))
        Assert.Equal({"frame03"}, Click(page, "yellow"))
    End Sub

    <Theory>
    <InlineData("skyblue")>
    <InlineData("green")>
    Public Sub AColourOnlyOutsideKeyColorOrNowhereListsNothing(ByVal swatch As String)
        Dim page = Open()
        Click(page, "red")
        Assert.Empty(Click(page, swatch))
    End Sub

    <Fact>
    Public Sub TheAlphaByteOfAStopIsIgnored()
        Assert.Equal({"frame01", "frame02"}, Click(Open(Laid("#FFFF0000", "#80FF0000")), "red"))
    End Sub

    <Fact>
    Public Sub ACanvasWithoutANameIsNoKeyColor()
        Assert.Equal({"frame01", "frame02"}, Click(Open(Laid("<Canvas x:Name=""wheels"">", "<Canvas>")), "red"))
    End Sub

End Class
