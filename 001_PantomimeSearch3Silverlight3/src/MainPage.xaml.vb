' Lets the user pick a colour (white, black, or a band of hues from the slider), shows it on
' eleven swatches, then lists each flower drawing whose top-level canvases are painted in one of
' those colours, with details for the selected result. The flower index is loaded once into
' xmldoc. The colour handlers either fill colorArea or set allno, and
' searchFlower_MouseLeftButtonDown reads both to choose a search. Each search walks the index and
' loads each drawing. It compares the last six hex digits of the first Path fill of each Canvas,
' records matching names in flowerName and adds the parsed XAML to ListBox1.
' ListBox1_SelectionChanged maps the selected position back through flowerName to an index entry
' and binds it to DataGrid1.
Imports System.Windows.Markup
Imports System.Windows.Shapes
Imports System.Xml
Imports System.Xml.Linq

Partial Public Class MainPage
    Inherits UserControl
    ''' <summary>
    ''' Eleven uppercase RRGGBB strings written by the slider handler at indices 1 to 11; index 0 is
    ''' never written. Until the slider has moved they are Nothing, so a hue search matches nothing.
    ''' </summary>
    Dim colorArea(11) As String
    ''' <summary>
    ''' Hex form of the chosen colour; the slider handler rebuilds it for each swatch and copies it
    ''' into colorArea.
    ''' </summary>
    Dim myValue_16 As String
    ''' <summary>
    ''' Drawing names in the order their items were added to ListBox1, so a list position can be
    ''' turned back into a name. Slots run 0 to 50, so more than 51 matching drawings in one search
    ''' throws. Positions line up only when each per-drawing file adds a single list element.
    ''' </summary>
    Dim flowerName(50) As String
    ''' <summary>
    ''' Root of flowers.xml, set on Loaded; every search and the details lookup query its flower
    ''' children.
    ''' </summary>
    Dim xmldoc As XElement
    ''' <summary>
    ''' XAML presentation namespace, used to find the Canvas and Path elements in drawing files.
    ''' </summary>
    Dim ns As XNamespace = "http://schemas.microsoft.com/winfx/2006/xaml/presentation"
    ''' <summary>
    ''' XAML language namespace, used to read the x:Name attribute that names each drawing.
    ''' </summary>
    Dim ns2 As XNamespace = "http://schemas.microsoft.com/winfx/2006/xaml"
    ''' <summary>
    ''' Search mode: 1 is white, 2 is black, and anything else uses the eleven slider colours. It
    ''' starts at 0, and the slider handler resets it to 0.
    ''' </summary>
    Dim allno As Integer = 0

    Public Sub New()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Loads the flower index that every search and the details grid depend on.
    ''' </summary>
    Private Sub Page_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        xmldoc = XElement.Load("flowers.xml")
    End Sub

    ''' <summary>
    ''' Selects pure white as the search colour. It hides old results, fills every swatch white and
    ''' sets allno to 1 so the search compares against FFFFFF.
    ''' </summary>
    Private Sub white_MouseLeftButtonDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        Control_Collapsed()
        ListBox1.Items.Clear()
        myValue_16 = "FFFFFF"
        ' Resetting the slider may raise Slider1_ValueChanged, which repaints the swatches with
        ' hues and sets allno to 0. It runs before the brush and allno assignments so that white
        ' wins.
        Slider1.Value = 0
        keyFlower1.Visibility = Windows.Visibility.Visible
        keyFlower2.Visibility = Windows.Visibility.Visible
        keyFlower3.Visibility = Windows.Visibility.Visible
        keyFlower4.Visibility = Windows.Visibility.Visible
        keyFlower5.Visibility = Windows.Visibility.Visible
        keyFlower6.Visibility = Windows.Visibility.Visible
        keyFlower7.Visibility = Windows.Visibility.Visible
        keyFlower8.Visibility = Windows.Visibility.Visible
        keyFlower9.Visibility = Windows.Visibility.Visible
        keyFlower10.Visibility = Windows.Visibility.Visible
        keyFlower11.Visibility = Windows.Visibility.Visible
        ' One brush is shared by all eleven swatches and both mini flowers, since they all show
        ' the same colour.
        Dim myColorBrush As New SolidColorBrush()
        myColorBrush.Color = Color.FromArgb(255, 255, 255, 255)
        keyFlower1.Background = myColorBrush
        keyFlower2.Background = myColorBrush
        keyFlower3.Background = myColorBrush
        keyFlower4.Background = myColorBrush
        keyFlower5.Background = myColorBrush
        keyFlower6.Background = myColorBrush
        keyFlower7.Background = myColorBrush
        keyFlower8.Background = myColorBrush
        keyFlower9.Background = myColorBrush
        keyFlower10.Background = myColorBrush
        keyFlower11.Background = myColorBrush
        miniFlower1.Fill = myColorBrush
        miniFlower2.Fill = myColorBrush
        allno = 1
    End Sub

    ''' <summary>
    ''' Same steps as the white handler, with black, 000000 and allno 2. The slider reset again
    ''' comes before the brush and mode so they are not overwritten.
    ''' </summary>
    Private Sub black_MouseLeftButtonDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        Control_Collapsed()
        ListBox1.Items.Clear()
        myValue_16 = "000000"
        Slider1.Value = 0
        keyFlower1.Visibility = Windows.Visibility.Visible
        keyFlower2.Visibility = Windows.Visibility.Visible
        keyFlower3.Visibility = Windows.Visibility.Visible
        keyFlower4.Visibility = Windows.Visibility.Visible
        keyFlower5.Visibility = Windows.Visibility.Visible
        keyFlower6.Visibility = Windows.Visibility.Visible
        keyFlower7.Visibility = Windows.Visibility.Visible
        keyFlower8.Visibility = Windows.Visibility.Visible
        keyFlower9.Visibility = Windows.Visibility.Visible
        keyFlower10.Visibility = Windows.Visibility.Visible
        keyFlower11.Visibility = Windows.Visibility.Visible
        Dim myColorBrush As New SolidColorBrush()
        myColorBrush.Color = Color.FromArgb(255, 0, 0, 0)
        keyFlower1.Background = myColorBrush
        keyFlower2.Background = myColorBrush
        keyFlower3.Background = myColorBrush
        keyFlower4.Background = myColorBrush
        keyFlower5.Background = myColorBrush
        keyFlower6.Background = myColorBrush
        keyFlower7.Background = myColorBrush
        keyFlower8.Background = myColorBrush
        keyFlower9.Background = myColorBrush
        keyFlower10.Background = myColorBrush
        keyFlower11.Background = myColorBrush
        miniFlower1.Fill = myColorBrush
        miniFlower2.Fill = myColorBrush
        allno = 2
    End Sub
    ''' <summary>
    ''' Lists each drawing with a top-level Canvas whose first Path fill ends in myColor; for
    ''' example, "#FF000000" matches "000000". The search button calls it for allno 1 or 2 after
    ''' clearing ListBox1. i restarts at 0 so flowerName is refilled from slot 0, in step with the
    ''' list.
    ''' </summary>
    Public Sub white_black_Flower_Search(ByVal myColor As String)
        Dim i As Integer = 0
        ' Deferred query that yields the fileName element of each flower in the index, in document
        ' order.
        Dim selectResults = From p In xmldoc.Elements("flower") _
                Select p.<fileName>

        For Each p In selectResults
            ' fileName is the path of the drawing file; if a listed file fails to load, the
            ' exception ends the whole search.
            Dim doc2 As XElement = XElement.Load(p.Value)
            ' Right(..., 6) drops the alpha digits so that only RRGGBB is compared. Equals is
            ' case-sensitive, so fills must use uppercase hex. First() throws for a Canvas with no
            ' Path. Canvases are direct children of the root, so c.Parent is the root and its
            ' x:Name names the whole drawing.
            Dim selectResults2 = From c In doc2.Elements(ns + "Canvas") _
                                    Where Microsoft.VisualBasic.Right(c.Elements(ns + "Path").First().@Fill, 6).Equals(myColor) _
                                    Select c.Parent.Attribute(ns2 + "Name") Distinct

            ' Distinct keeps one name per drawing, however many of its canvases match.
            For Each s As XAttribute In selectResults2
                Dim myName As String = s.Value
                ' The name is stored before its items are added, so slot i matches the list
                ' position of this drawing.
                flowerName(i) = myName
                i = i + 1
                ' Display markup comes from XML/<name>.xml; the details lookup later expects the
                ' index fileName to have this same form.
                Dim doc3 As XElement = XElement.Load("XML/" + myName + ".xml")
                Dim x = doc3.Elements()
                For Each m As XElement In x
                    ' Each top-level element is serialised and parsed by XamlReader into a
                    ' UIElement; an element that is not valid XAML UI throws here.
                    Dim xamlString As String = m.ToString()
                    Me.ListBox1.Items.Add(CType(XamlReader.Load(xamlString), UIElement))
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Turns the slider value H into eleven hues, from H-5 to H+5. Swatch k is painted with hue
    ''' H-6+k, and each colour is stored as hex in colorArea for the hue search.
    ''' </summary>
    Private Sub Slider1_ValueChanged(sender As System.Object, e As System.Windows.RoutedPropertyChangedEventArgs(Of System.Double))


        ' Moving the slider hides old results and switches the search to hue mode.
        Control_Collapsed()
        allno = 0
        ListBox1.Items.Clear()
        keyFlower1.Visibility = Windows.Visibility.Visible
        keyFlower2.Visibility = Windows.Visibility.Visible
        keyFlower3.Visibility = Windows.Visibility.Visible
        keyFlower4.Visibility = Windows.Visibility.Visible
        keyFlower5.Visibility = Windows.Visibility.Visible
        keyFlower6.Visibility = Windows.Visibility.Visible
        keyFlower7.Visibility = Windows.Visibility.Visible
        keyFlower8.Visibility = Windows.Visibility.Visible
        keyFlower9.Visibility = Windows.Visibility.Visible
        keyFlower10.Visibility = Windows.Visibility.Visible
        keyFlower11.Visibility = Windows.Visibility.Visible
        Dim myValue_H As Integer
        Dim myValue_R As Integer
        Dim myValue_G As Integer
        Dim myValue_B As Integer
        Dim myValue_C As Integer
        ' CInt rounds halves to even, so 12.5 gives 12. A value outside 0 to 360 enters no branch,
        ' so each swatch keeps R, G and B at 0.
        myValue_H = CInt(Slider1.Value)
        ' myValue_C is the hue being painted; it starts at H-5 and rises by one for each swatch.
        myValue_C = myValue_H - 5
        Dim kei2 As Integer
        For kei2 = 1 To 11
            ' The band is chosen once from H, not from C, so hues past a band edge use that band's
            ' formula. Each term changes by 4.25 per degree (255 per 60) and is offset by 510.
            ' After clamping, it reads 255 on a plateau, 0 away from it, and a linear ramp
            ' between. Example: for H=120 and C=120, R=510-510=0, G=510-0=510 clamped to 255 and
            ' B=510-510=0, which is pure green.
            If ((myValue_H >= 0) And (myValue_H <= 60)) Then
                ' Example: for H=0 and the first swatch C=-5, R=510-CInt(-21.25)=531, clamped to
                ' 255. G=510-CInt(531.25)=-21, clamped to 0, and B=510-CInt(488.75)=21.
                myValue_R = 510 - CInt(255 * myValue_C / 60)
                myValue_G = 510 - CInt(255 * (120 - myValue_C) / 60)
                myValue_B = 510 - CInt(255 * (120 + myValue_C) / 60)
            ElseIf ((myValue_H > 60) And (myValue_H <= 120)) Then
                myValue_R = 510 - CInt(255 * myValue_C / 60)
                myValue_G = 510 - CInt(255 * (120 - myValue_C) / 60)
                myValue_B = 510 - CInt(255 * ((240) - myValue_C) / 60)
            ElseIf ((myValue_H > 120) And (myValue_H <= 180)) Then
                myValue_R = 510 - CInt(255 * myValue_C / 60)
                myValue_G = 510 - CInt(255 * (0 - (120 - myValue_C)) / 60)
                myValue_B = 510 - CInt(255 * ((240) - myValue_C) / 60)
            ElseIf ((myValue_H > 180) And (myValue_H <= 240)) Then
                myValue_R = 510 - CInt(255 * ((360) - myValue_C) / 60)
                myValue_G = 510 - CInt(255 * (0 - (120 - myValue_C)) / 60)
                myValue_B = 510 - CInt(255 * ((240) - myValue_C) / 60)
            ElseIf ((myValue_H > 240) And (myValue_H <= 300)) Then
                myValue_R = 510 - CInt(255 * ((360) - myValue_C) / 60)
                myValue_G = 510 - CInt(255 * (0 - (120 - myValue_C)) / 60)
                myValue_B = 510 - CInt(255 * (myValue_C - (240)) / 60)
            ElseIf ((myValue_H > 300) And (myValue_H <= 360)) Then
                myValue_R = 510 - CInt(255 * ((360) - myValue_C) / 60)
                myValue_G = 510 - CInt(255 * ((360) + 120 - myValue_C) / 60)
                myValue_B = 510 - CInt(255 * (myValue_C - (240)) / 60)
            End If
            ' Clamping keeps each channel in 0 to 255, which both the hex digits and the Byte
            ' arrays below require.
            If (myValue_R > 255) Then
                myValue_R = 255
            ElseIf (myValue_R < 0) Then
                myValue_R = 0
            End If
            If (myValue_G > 255) Then
                myValue_G = 255
            ElseIf (myValue_G < 0) Then
                myValue_G = 0
            End If
            If (myValue_B > 255) Then
                myValue_B = 255
            ElseIf (myValue_B < 0) Then
                myValue_B = 0
            End If

            ' Splits each channel into its high and low hex digits by floor division; 21 gives 1
            ' and 5, and 255 gives 15 and 15.
            Dim I11 As Integer = Int(myValue_R / 16)
            Dim I12 As Integer = myValue_R - (I11 * 16)
            Dim I21 As Integer = Int(myValue_G / 16)
            Dim I22 As Integer = myValue_G - (I21 * 16)
            Dim I31 As Integer = Int(myValue_B / 16)
            Dim I32 As Integer = myValue_B - (I31 * 16)


            ' Commas keep the six digits apart, so the Replace calls below only match whole values
            ' 10 to 15. For 255, 0 and 21, "15,15,0,0,1,5" becomes "F,F,0,0,1,5", then "FF0015"
            ' once the commas are removed.
            myValue_16 = I11 & "," & I12 & "," & I21 & "," & _
            I22 & "," & I31 & "," & I32
            myValue_16 = Replace(myValue_16, "10", "A")
            myValue_16 = Replace(myValue_16, "11", "B")
            myValue_16 = Replace(myValue_16, "12", "C")
            myValue_16 = Replace(myValue_16, "13", "D")
            myValue_16 = Replace(myValue_16, "14", "E")
            myValue_16 = Replace(myValue_16, "15", "F")
            myValue_16 = Replace(myValue_16, ",", "")
            ' This string feeds the hue search; it is uppercase, as the case-sensitive comparison
            ' there needs.
            colorArea(kei2) = myValue_16
            ' These arrays are declared again on each pass, so only the entry at kei2 holds a
            ' value, and the matching branch reads it right away.
            Dim nR(11) As Byte
            Dim nG(11) As Byte
            Dim nB(11) As Byte
            nR(kei2) = myValue_R
            nG(kei2) = myValue_G
            nB(kei2) = myValue_B
            ' The first and last swatches also colour the two mini flowers, showing the low and
            ' high ends of the band.
            If kei2 = 1 Then
                Dim myColorBrush_1 As New SolidColorBrush()
                myColorBrush_1.Color = Color.FromArgb(255, nR(1), nG(1), nB(1))
                keyFlower1.Background = myColorBrush_1
                miniFlower1.Fill = myColorBrush_1

            ElseIf kei2 = 2 Then
                Dim myColorBrush_2 As New SolidColorBrush()
                myColorBrush_2.Color = Color.FromArgb(255, nR(2), nG(2), nB(2))
                keyFlower2.Background = myColorBrush_2
            ElseIf kei2 = 3 Then
                Dim myColorBrush_3 As New SolidColorBrush()
                myColorBrush_3.Color = Color.FromArgb(255, nR(3), nG(3), nB(3))
                keyFlower3.Background = myColorBrush_3
            ElseIf kei2 = 4 Then
                Dim myColorBrush_4 As New SolidColorBrush()
                myColorBrush_4.Color = Color.FromArgb(255, nR(4), nG(4), nB(4))
                keyFlower4.Background = myColorBrush_4
            ElseIf kei2 = 5 Then
                Dim myColorBrush_5 As New SolidColorBrush()
                myColorBrush_5.Color = Color.FromArgb(255, nR(5), nG(5), nB(5))
                keyFlower5.Background = myColorBrush_5
            ElseIf kei2 = 6 Then
                Dim myColorBrush_6 As New SolidColorBrush()
                myColorBrush_6.Color = Color.FromArgb(255, nR(6), nG(6), nB(6))
                keyFlower6.Background = myColorBrush_6
            ElseIf kei2 = 7 Then
                Dim myColorBrush_7 As New SolidColorBrush()
                myColorBrush_7.Color = Color.FromArgb(255, nR(7), nG(7), nB(7))
                keyFlower7.Background = myColorBrush_7
            ElseIf kei2 = 8 Then
                Dim myColorBrush_8 As New SolidColorBrush()
                myColorBrush_8.Color = Color.FromArgb(255, nR(8), nG(8), nB(8))
                keyFlower8.Background = myColorBrush_8
            ElseIf kei2 = 9 Then
                Dim myColorBrush_9 As New SolidColorBrush()
                myColorBrush_9.Color = Color.FromArgb(255, nR(9), nG(9), nB(9))
                keyFlower9.Background = myColorBrush_9
            ElseIf kei2 = 10 Then
                Dim myColorBrush_10 As New SolidColorBrush()
                myColorBrush_10.Color = Color.FromArgb(255, nR(10), nG(10), nB(10))
                keyFlower10.Background = myColorBrush_10
            ElseIf kei2 = 11 Then
                Dim myColorBrush_11 As New SolidColorBrush()
                myColorBrush_11.Color = Color.FromArgb(255, nR(11), nG(11), nB(11))
                keyFlower11.Background = myColorBrush_11
                miniFlower2.Fill = myColorBrush_11
            End If
            ' Gives the next swatch a hue one degree higher.
            myValue_C = myValue_C + 1
        Next
    End Sub

    ''' <summary>
    ''' Shows the result controls, clears the list and runs the search for the current allno mode.
    ''' </summary>
    Private Sub searchFlower_MouseLeftButtonDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        border1.Visibility = Windows.Visibility.Visible
        ListBox1.Visibility = Windows.Visibility.Visible
        DataGrid1.Visibility = Windows.Visibility.Visible
        Me.ListBox1.Items.Clear()
        Select Case allno
            Case 1
                white_black_Flower_Search("FFFFFF")
            Case 2
                white_black_Flower_Search("000000")
            ' Hue mode: a canvas matches when its first Path fill ends in any of the eleven
            ' colorArea strings, so one canvas within H-5 to H+5 is enough. The loop below follows
            ' white_black_Flower_Search, with its own counter starting at 0.
            Case Else
                Dim selectResults = From p In xmldoc.Elements("flower") _
                        Select p.<fileName>
                Dim i As Integer = 0

                For Each p In selectResults
                    Dim doc2 As XElement = XElement.Load(p.Value)
                    Dim selectResults2 = From c In doc2.Elements(ns + "Canvas") _
                                        Where Microsoft.VisualBasic.Right(c.Elements(ns + "Path").First().@Fill, 6).Equals(colorArea(1)) OrElse _
                                        Microsoft.VisualBasic.Right(c.Elements(ns + "Path").First().@Fill, 6).Equals(colorArea(2)) OrElse _
                                        Microsoft.VisualBasic.Right(c.Elements(ns + "Path").First().@Fill, 6).Equals(colorArea(3)) OrElse _
                                        Microsoft.VisualBasic.Right(c.Elements(ns + "Path").First().@Fill, 6).Equals(colorArea(4)) OrElse _
                                        Microsoft.VisualBasic.Right(c.Elements(ns + "Path").First().@Fill, 6).Equals(colorArea(5)) OrElse _
                                        Microsoft.VisualBasic.Right(c.Elements(ns + "Path").First().@Fill, 6).Equals(colorArea(6)) OrElse _
                                        Microsoft.VisualBasic.Right(c.Elements(ns + "Path").First().@Fill, 6).Equals(colorArea(7)) OrElse _
                                        Microsoft.VisualBasic.Right(c.Elements(ns + "Path").First().@Fill, 6).Equals(colorArea(8)) OrElse _
                                        Microsoft.VisualBasic.Right(c.Elements(ns + "Path").First().@Fill, 6).Equals(colorArea(9)) OrElse _
                                        Microsoft.VisualBasic.Right(c.Elements(ns + "Path").First().@Fill, 6).Equals(colorArea(10)) OrElse _
                                        Microsoft.VisualBasic.Right(c.Elements(ns + "Path").First().@Fill, 6).Equals(colorArea(11)) _
                                        Select c.Parent.Attribute(ns2 + "Name") Distinct
                    ' Each name goes into flowerName at the same position as its items in
                    ' ListBox1, which ListBox1_SelectionChanged relies on.
                    For Each s As XAttribute In selectResults2
                        Dim myName As String = s.Value
                        flowerName(i) = myName
                        i = i + 1
                        Dim doc3 As XElement = XElement.Load("XML/" + myName + ".xml")
                        Dim x = doc3.Elements()
                        For Each m As XElement In x
                            Dim xamlString As String = m.ToString()
                            Me.ListBox1.Items.Add(CType(XamlReader.Load(xamlString), UIElement))
                        Next
                    Next
                Next

        End Select

    End Sub

    ''' <summary>
    ''' Shows the index entry for the selected result in DataGrid1. The query is deferred, so
    ''' flowerName(ListBox1.SelectedIndex) is evaluated inside the Try. When clearing the list sets
    ''' SelectedIndex to -1, the out-of-range index lands in the Catch and the grid is emptied.
    ''' </summary>
    Private Sub ListBox1_SelectionChanged(sender As System.Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles ListBox1.SelectionChanged
        ' An entry matches when its fileName equals XML/<name>.xml, the same path the search
        ' loaded the display markup from.
        Dim selectResults = From p In xmldoc.Elements("flower") _
                                        Where p.<fileName>.Value.Equals("XML/" + flowerName(ListBox1.SelectedIndex) + ".xml") _
                                        Select p
        Dim myInfo As New List(Of myFlowerInfo)
        Try
            For Each p In selectResults
                ' imagePhoto gets a PNG/ prefix to form an image path; a missing child element
                ' makes .Value throw, which empties the grid.
                myInfo.Add(New myFlowerInfo() With _
                             {.flowerName = p.Element("flowerName").Value, _
                              .nation = p.Element("nation").Value, .imagePhoto = "PNG/" + p.Element("imagePhoto").Value, _
                              .explain = p.Element("explain").Value})
            Next
            DataGrid1.ItemsSource = myInfo
        Catch
            DataGrid1.ItemsSource = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Hides the result area; the colour handlers call it so that old results stay hidden until the
    ''' search is run again.
    ''' </summary>
    Private Sub Control_Collapsed()

        border1.Visibility = Windows.Visibility.Collapsed
        ListBox1.Visibility = Windows.Visibility.Collapsed
        DataGrid1.Visibility = Windows.Visibility.Collapsed

    End Sub

End Class
