' Searches stored frame designs by a clicked colour and shows each matching design in ListBox1.
' Each swatch handler passes a six-digit hex RGB string to frameColorSearchDo, which reads
' fileList.xml for the names of colour files and scans each file's keyColor Canvas for
' GradientStops ending in that colour. The x:Name on the parent of each hit's enclosing Canvas
' names a design file, whose root is parsed into a live element with XamlReader and added to the
' list. The two namespace fields are shared by every query.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Xml
Imports System.Xml.Linq
Imports System.Windows.Markup

Partial Public Class MainPage
    Inherits UserControl

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Elements and attributes in the loaded XAML only match when qualified: ns for element names
    ''' such as Canvas and GradientStop, ns2 for the x:Name attribute.
    ''' </summary>
    Dim ns As XNamespace = "http://schemas.microsoft.com/winfx/2006/xaml/presentation"
    Dim ns2 As XNamespace = "http://schemas.microsoft.com/winfx/2006/xaml"

    ''' <summary>
    ''' Every swatch handler follows this pattern, differing only in the colour string it passes on.
    ''' </summary>
    Private Sub white_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        ' Six uppercase hex digits with no alpha or '#', because the search compares them with the
        ' last six characters of a GradientStop Color such as "#FFFFFFFF".
        Dim frameColor As String = "FFFFFF"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub yellow_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "FFFF00"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub gold_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "FFC800"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub orange_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "FF7D00"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub darkorange_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "FF5000"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub red_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "FF0000"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub pink_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "FF0064"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub magenta_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "C80FA0"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub purple_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "5A0FC8"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub skyblue_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "0096FF"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub navy_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "230FD2"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub yellowgreen_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "64FF00"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub lightgreen_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "00C800"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub green_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "009664"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub darkgreen_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "006432"

        frameColorSearchDo(frameColor)

    End Sub

    Private Sub black_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Dim frameColor As String = "000000"

        frameColorSearchDo(frameColor)

    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch on each call; if no GradientStop matches, the list stays
    ''' empty.
    ''' </summary>
    Private Sub frameColorSearchDo(ByVal frameColor As String)

        Dim colorQuery As IEnumerable(Of XElement)
        Dim XMLcanvas As XElement
        Dim keyColorCanvasQuery As IEnumerable(Of XElement)
        Dim designDocument As XDocument
        Dim gradientStopAttributeList As IEnumerable(Of XAttribute)
        Dim designRoot As XElement
        Dim filenameStringTypeXAttribute As XAttribute

        ' Without this, results from earlier clicks would pile up under the new colour.
        ListBox1.Items.Clear()

        Dim filenameString As String = String.Empty
        ' Read again on every click, so edits to fileList.xml show up without a restart.
        Dim XMLfileList As XElement = XElement.Load("fileList.xml")

        ' The value of each frameColor child of an Info element is a file name under the XML
        ' folder.
        colorQuery = From XMLinfo In XMLfileList.Elements("Info").<frameColor>
                     Select XMLinfo

        For Each XMLinfo As XElement In colorQuery

            ' An x:Name other than "keyColor" or a missing x:Name gives no match, so only
            ' key-colour canvases are searched.
            XMLcanvas = XElement.Load("XML/" & XMLinfo.Value)

            ' A Canvas without x:Name gives Nothing here, which is not "keyColor".
            keyColorCanvasQuery = From XEl In XMLcanvas.Descendants(ns + "Canvas")
                                  Where "keyColor".Equals(XEl.Attribute(ns2 + "Name")?.Value)
                                  Select XEl

            ' Example: Color "#FFFFC800" gives Right(..., 6) = "FFC800", matching the gold swatch.
            ' The comparison is case-sensitive, so "#ffffc800" would not match. Ancestors lists
            ' the nearest Canvas first, and the x:Name on that Canvas's parent is the design name.
            ' Distinct drops repeats when several stops under the same parent match.
            gradientStopAttributeList = From gradientStop In keyColorCanvasQuery.Descendants(ns + "GradientStop")
                                        Where Right(gradientStop.@Color, 6).Equals(frameColor)
                                        Select gradientStop.Ancestors(ns + "Canvas")(0).Parent.Attribute(ns2 + "Name")
                                        Distinct

            For Each filenameStringTypeXAttribute In gradientStopAttributeList

                filenameString = filenameStringTypeXAttribute.Value

                ' Each design name maps to XML/<name>.xml.
                designDocument = XDocument.Load("XML/" & filenameString & ".xml")

                ' An XDocument has at most one root element, so this runs once per design.
                For Each designRoot In designDocument.Elements()

                    ' ToString writes the namespace declarations that are in scope, so XamlReader
                    ' can resolve the element types; the cast to UIElement fails if the root is
                    ' not a visual element.
                    Dim xamlString As String = designRoot.ToString()

                    ListBox1.Items.Add(CType(XamlReader.Load(xamlString), UIElement))

                Next

            Next                            'filenameString作成終わり

        Next                                'XElements第一段終わり

    End Sub

End Class
