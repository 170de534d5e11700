''' <summary>
''' The flower search's jobs, run as the host runs them: the App starts from a folder that holds
''' flowers.xml and XML/, then clicks, slider moves and selections. 001 and 003 share this file.
''' </summary>
Public Class FlowerSearchTests

    ''' <summary>
    ''' The thirteen swatches that a slider move or a white or black click recolours;
    ''' SliderColoursTheKeyFlowersWithTheHuesAroundItAndHidesTheResults compares them in this order,
    ''' eleven key flowers and then two mini flowers.
    ''' </summary>
    Private Shared ReadOnly Palette As String() = {"keyFlower1", "keyFlower2", "keyFlower3", "keyFlower4", "keyFlower5", "keyFlower6",
        "keyFlower7", "keyFlower8", "keyFlower9", "keyFlower10", "keyFlower11", "miniFlower1", "miniFlower2"}
    ''' <summary>
    ''' Each search must make these visible, and any palette change must collapse them again.
    ''' </summary>
    Private Shared ReadOnly Results As String() = {"border1", "ListBox1", "DataGrid1"}

    Private Shared Function Open(Optional ByVal folder As String = Nothing) As FrameworkElement
        ' The current directory is process-wide and is where the started App looks for its data;
        ' an empty folder makes Start throw FileNotFoundException, as the first test checks.
        Directory.SetCurrentDirectory(If(folder, AppContext.BaseDirectory))
        Return Host.Start(New App())
    End Function

    ''' <summary>
    ''' A copy of the shipped flowers.xml and XML/ with one text in one file replaced.
    ''' </summary>
    Private Shared Function Laid(ByVal file As String, ByVal oldText As String, ByVal newText As String) As String
        Dim folder = Directory.CreateTempSubdirectory().FullName
        ' File.Copy creates no folders, so XML/ must exist before files are copied into it.
        Directory.CreateDirectory(Path.Combine(folder, "XML"))
        For Each source In Directory.GetFiles(AppContext.BaseDirectory, "*.xml", SearchOption.AllDirectories)
            IO.File.Copy(source, Path.Combine(folder, Path.GetRelativePath(AppContext.BaseDirectory, source)))
        Next
        Dim target = Path.Combine(folder, file)
        ' Replace changes every occurrence; if oldText is absent, the copy stays as shipped.
        IO.File.WriteAllText(target, IO.File.ReadAllText(target).Replace(oldText, newText))
        Return folder
    End Function

    Private Shared Function ColourOf(ByVal element As Object) As String
        ' A Panel gives its Background and anything else is cast to Shape for its Fill, so a brush
        ' that is not solid fails the cast.
        Dim brush = If(TypeOf element Is Panel, CType(element, Panel).Background, CType(element, Shapes.Shape).Fill)
        Return CType(brush, SolidColorBrush).Color.ToString()
    End Function

    Private Shared Function Slide(ByVal page As FrameworkElement, ByVal value As Double) As FrameworkElement
        ' The stub Slider raises ValueChanged only when the value really changes, so setting the
        ' current value again does nothing.
        CType(page.FindName("Slider1"), Slider).Value = value
        Return page
    End Function

    ''' <summary>
    ''' Clicks the search image and returns the fill of each listed card's flower.
    ''' </summary>
    Private Shared Function Search(ByVal page As FrameworkElement) As String()
        Host.Click(page, "searchFlower")
        Assert.All(Results, Sub(name) Assert.Equal(Visibility.Visible, CType(page.FindName(name), UIElement).Visibility))
        ' Each list item is a Panel card whose first child carries the flower's colour.
        Return CType(page.FindName("ListBox1"), ListBox).Items.Cast(Of Panel)().Select(Function(card) ColourOf(card.Children(0))).ToArray()
    End Function

    Private Shared Function Grid(ByVal page As FrameworkElement) As IEnumerable(Of myFlowerInfo)
        Return CType(CType(page.FindName("DataGrid1"), DataGrid).ItemsSource, IEnumerable(Of myFlowerInfo))
    End Function

    Private Shared Sub AssertResultsHidden(ByVal page As FrameworkElement)
        Assert.All(Results, Sub(name) Assert.Equal(Visibility.Collapsed, CType(page.FindName(name), UIElement).Visibility))
    End Sub

    <Fact>
    Public Sub StartOpensThePageAndLoadsTheFlowerList()
        Assert.IsType(Of Slider)(Open().FindName("Slider1"))
        Assert.Throws(Of FileNotFoundException)(Sub() Open(Directory.CreateTempSubdirectory().FullName))
    End Sub

    <Theory>
    <InlineData("white", "#FFFFFFFF")>
    <InlineData("black", "#FF000000")>
    Public Sub WhiteOrBlackColoursThePaletteHidesTheResultsAndSearchesThatColour(ByVal swatch As String, ByVal colour As String)
        ' Searching first makes the results visible, so the test can see the swatch click hide
        ' them.
        Dim page = Slide(Open(), 60)
        Search(page)
        Host.Click(page, swatch)
        Assert.All(Palette, Sub(name) Assert.Equal(colour, ColourOf(page.FindName(name))))
        AssertResultsHidden(page)
        ' Two searches in a row still list one entry, so each search replaces the list rather than
        ' adding to it.
        Assert.Equal({colour}, Search(page))
        Assert.Equal({colour}, Search(page))
    End Sub

    <Fact>
    Public Sub SliderColoursTheKeyFlowersWithTheHuesAroundItAndHidesTheResults()
        Dim page = Open()
        Search(page)
        Slide(page, 60)
        ' At 60, key flower 6 is #FFFFFF00; before it the green byte climbs through EA, EE, F2, F6
        ' and FB, after it the red byte falls back to EA, and the mini flowers repeat the two
        ' ends.
        Assert.Equal({"#FFFFEA00", "#FFFFEE00", "#FFFFF200", "#FFFFF600", "#FFFFFB00", "#FFFFFF00", "#FFFBFF00", "#FFF6FF00", "#FFF2FF00", "#FFEEFF00", "#FFEAFF00", "#FFFFEA00", "#FFEAFF00"},
                     Palette.Select(Function(name) ColourOf(page.FindName(name))))
        AssertResultsHidden(page)
    End Sub

    <Fact>
    Public Sub SearchListsTheFlowersOfTheHues()
        ' Only two shipped flowers match these hues: those of the first and sixth palette colours.
        Assert.Equal({"#FFFFEA00", "#FFFFFF00"}, Search(Slide(Open(), 60)))
    End Sub

    <Fact>
    Public Sub SelectingACardShowsItsDetailsAndANewSearchEmptiesTheGrid()
        Dim page = Slide(Open(), 60)
        Search(page)
        ' Index 1 is the second card, the #FFFFFF00 one, which belongs to the rapeseed entry.
        CType(page.FindName("ListBox1"), ListBox).SelectedIndex = 1
        Dim flower = Assert.Single(Grid(page))
        Assert.Equal({"Rape blossom", "China", "PNG/rapeseed.png", "Small yellow flowers that colour whole fields in spring."},
                     {flower.flowerName, flower.nation, flower.imagePhoto, flower.explain})
        ' A new search leaves ItemsSource Nothing instead of keeping the old row.
        Search(page)
        Assert.Null(Grid(page))
    End Sub

    ''' <summary>
    ''' Key flower 6 carries the slider's own hue; each value falls in another 60-degree branch. The
    ''' slider moves away first, so that even 0 is a change.
    ''' </summary>
    <Theory>
    <InlineData(0, "#FFFF0000")>
    <InlineData(90, "#FF80FF00")>
    <InlineData(150, "#FF00FF80")>
    <InlineData(210, "#FF0080FF")>
    <InlineData(270, "#FF8000FF")>
    <InlineData(330, "#FFFF0080")>
    Public Sub EachBranchOfTheSliderGivesTheHueOfItsValue(ByVal value As Double, ByVal colour As String)
        Dim page = Open()
        ' Moving to 360 - value first makes the second move a change even for 0 (360, then 0), so
        ' ValueChanged fires.
        Slide(page, 360 - value)
        Assert.Equal(colour, ColourOf(Slide(page, value).FindName("keyFlower6")))
    End Sub

    <Fact>
    Public Sub SearchBeforeTheSliderMovesFindsNothing()
        Assert.Empty(Search(Open()))
    End Sub

    <Fact>
    Public Sub TheAlphaByteOfAFillIsIgnored()
        ' The search matches a fill with alpha 40 as if it were FF, yet the card keeps the file's
        ' own alpha.
        Dim page = Open(Laid("XML/rapeseed.xml", "Fill=""#FFFFFF00""", "Fill=""#40FFFF00"""))
        Assert.Equal({"#FFFFEA00", "#40FFFF00"}, Search(Slide(page, 60)))
    End Sub

    <Fact>
    Public Sub AnEntryLackingAnElementLeavesTheGridEmpty()
        ' Removing the China nation element from the list file leaves the selected card with no
        ' grid rows.
        Dim page = Open(Laid("flowers.xml", "<nation>China</nation>", ""))
        Search(Slide(page, 60))
        CType(page.FindName("ListBox1"), ListBox).SelectedIndex = 1
        Assert.Null(Grid(page))
    End Sub

End Class
