' Lets the user pick a colour from a hue slider or from the white or black buttons, then lists the
' flowers whose drawings use that colour and shows details for the one selected. The slider
' handler turns the slider position into eleven neighbouring RGB colours, paints the key flowers
' with them and stores their six-digit hex codes in colorArea. The white and black handlers
' instead paint every key flower in one colour. Each of these three handlers records its mode in
' allno and hides the result controls. The search handler reads allno, scans each flower file
' listed in flowers.xml for canvases filled with a wanted colour, fills ListBox1 with XAML cards
' and records the matched names in flowerName, which the selection handler then uses to fill
' DataGrid1.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports System.Windows.Shapes
Imports System.Windows.Browser
Imports System.Windows.Markup


Partial Public Class Page
    Inherits UserControl

    ''' <summary>
    ''' Only indices 1 to 11 are written, by Slider1_ValueChanged, one per key flower. Until the
    ''' slider moves they stay Nothing, so the hue search matches nothing.
    ''' </summary>
    Private colorArea(11) As String '対象色が含まれている配色の判断に使用
    Private myValue_16 As String '対象色のカラーコード
    ''' <summary>
    ''' Holds up to 51 names (indices 0 to 50), written in the order the search adds cards to
    ''' ListBox1. ListBox1_SelectionChanged reads it by SelectedIndex, and a search only overwrites
    ''' as many entries as it matches.
    ''' </summary>
    Private flowerName(50) As String 'キーフラワーの名前（CanvasのName）の格納用
    ''' <summary>
    ''' Root of flowers.xml. Each "flower" child carries fileName, flowerName, nation, imagePhoto
    ''' and explain. The search and selection code both read it, so Page_Loaded must run before
    ''' either.
    ''' </summary>
    Private xmldoc As XElement
    'xmlファイルの名前空間の格納
    Private ns As XNamespace = "http://schemas.microsoft.com/winfx/2006/xaml/presentation"
    ''' <summary>
    ''' ns qualifies the Canvas and Path lookups; ns2 + "Name" selects the x:Name attribute that
    ''' names each flower file's root.
    ''' </summary>
    Private ns2 As XNamespace = "http://schemas.microsoft.com/winfx/2006/xaml"

    ''' <summary>
    ''' Mode read by searchFlower: 0 for the slider hues (also the starting value), 1 for white, 2
    ''' for black.
    ''' </summary>
    Private allno As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Loads the flower index once; every later query runs against this in-memory copy.
    ''' </summary>
    Private Sub Page_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        xmldoc = XElement.Load("flowers.xml")
    End Sub

    '色相環用
    Private Sub white_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        'バインド無しの場合

        'キーワードボックスのバインドを解除
        '追加型ページに切り替わるので、切り替わりは強制的にキーワードボックスをリセットする必要がある。
        Control_Collapsed()

        'リストボックスの中身の消去
        Me.ListBox1.Items.Clear()

        ' The search does not read this field; it gets "FFFFFF" from allno = 1 via searchFlower.
        myValue_16 = "FFFFFF"

        '色相環のスライダーの位置を0にし、キーフラワーの色をすべてリセット
        Me.Slider1.Value = 0
        ' The slider handler's path also makes all eleven key flowers visible; this repeats that
        ' so the white state looks the same whichever way it was reached.
        Me.keyFlower1.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower2.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower3.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower4.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower5.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower6.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower7.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower8.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower9.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower10.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower11.Visibility = System.Windows.Visibility.Visible
        ' One brush instance is shared by all eleven key flowers and both mini flowers.
        Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
        myColorBrush.Color = Color.FromArgb(255, 255, 255, 255)
        Me.keyFlower1.Background = myColorBrush
        Me.keyFlower2.Background = myColorBrush
        Me.keyFlower3.Background = myColorBrush
        Me.keyFlower4.Background = myColorBrush
        Me.keyFlower5.Background = myColorBrush
        Me.keyFlower6.Background = myColorBrush
        Me.keyFlower7.Background = myColorBrush
        Me.keyFlower8.Background = myColorBrush
        Me.keyFlower9.Background = myColorBrush
        Me.keyFlower10.Background = myColorBrush
        Me.keyFlower11.Background = myColorBrush
        Me.miniFlower1.Fill = myColorBrush
        Me.miniFlower2.Fill = myColorBrush

        'ページをクリックしたjことを通知
        allno = 1

    End Sub

    ''' <summary>
    ''' Mirrors the white handler with an opaque black brush and mode 2. Again, the brushes and
    ''' allno are set after the slider reset, so any ValueChanged run by that reset cannot leave
    ''' mode 0 or hue colours behind.
    ''' </summary>
    Private Sub black_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        'バインド無しの場合

        'キーワードボックスのバインドを解除
        '追加型ページに切り替わるので、切り替わりは強制的にキーワードボックスをリセットする必要がある。
        Control_Collapsed()

        'リストボックスの中身の消去
        Me.ListBox1.Items.Clear()

        myValue_16 = "000000"

        '色相環のスライダーの位置を0にし、キーフラワーの色をすべてリセット
        Me.Slider1.Value = 0
        Me.keyFlower1.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower2.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower3.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower4.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower5.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower6.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower7.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower8.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower9.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower10.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower11.Visibility = System.Windows.Visibility.Visible
        Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
        myColorBrush.Color = Color.FromArgb(255, 0, 0, 0)
        Me.keyFlower1.Background = myColorBrush
        Me.keyFlower2.Background = myColorBrush
        Me.keyFlower3.Background = myColorBrush
        Me.keyFlower4.Background = myColorBrush
        Me.keyFlower5.Background = myColorBrush
        Me.keyFlower6.Background = myColorBrush
        Me.keyFlower7.Background = myColorBrush
        Me.keyFlower8.Background = myColorBrush
        Me.keyFlower9.Background = myColorBrush
        Me.keyFlower10.Background = myColorBrush
        Me.keyFlower11.Background = myColorBrush
        Me.miniFlower1.Fill = myColorBrush
        Me.miniFlower2.Fill = myColorBrush

        'ページをクリックしたjことを通知
        allno = 2
    End Sub

    ''' <summary>
    ''' Lists every flower that has a canvas whose first Path fill ends in myColor. For each entry
    ''' in flowers.xml it loads the file named by its first fileName element, then for a match loads
    ''' "XML/&lt;name&gt;.xml" and adds each child element of that file to ListBox1 as a parsed XAML
    ''' element.
    ''' </summary>
    Public Sub white_black_Flower_Search(ByVal myColor As String)
        'allno
        '1:白　2:黒
        '部品選択の際に行われるFlower_Searchと処理が違う。

        'リストボックスを表示する。一覧表示する前にVisiableにしておかないと、チェック処理がうまくいかない
        Me.ListBox1.Visibility = System.Windows.Visibility.Visible

        ' nCount is local and starts at 0 on each call, so names from this search overwrite
        ' flowerName from index 0.
        Dim nCount As Integer
        Dim q = From c In xmldoc.Elements("flower") _
                Select c.<fileName>
        nCount = 0
        For Each c In q
            ' The path comes from the fileName text as written in flowers.xml; a missing file
            ' makes Load throw and ends the search.
            Dim d = XElement.Load(c.Value)
            ' Right(..., 6) keeps the last six characters, so a #AARRGGBB fill is compared without
            ' its # and alpha. First throws if a Canvas has no Path. Every matching Canvas yields
            ' its parent's name; Distinct keeps it once, however many canvases match.
            Dim matchedNames = From cv In d.Elements(ns + "Canvas").Where( _
                        Function(fill) Right(fill.Elements(ns + "Path").First.@Fill, 6).Equals(myColor)) _
                     Select cv.Parent.Attribute(ns2 + "Name") Distinct
            ' The match comparison uses String.Equals, which is case-sensitive, so a fill written
            ' in lowercase hex never matches "FFFFFF".
            For Each u In matchedNames
                Dim f As String = u.Value
                ' Reading u.Value needs the root to carry x:Name; without it Attribute gives
                ' Nothing.
                flowerName(nCount) = f
                nCount = nCount + 1
                ' The card file is found by the x:Name value, not by the fileName path used for
                ' matching.
                Dim cards = XElement.Load("XML/" + f + ".xml")
                For Each xml2 In cards.Elements()
                    'XMLを文字列化
                    Dim xmlstr As String
                    xmlstr = xml2.ToString
                    ' Each card must be standalone XAML that parses to a UIElement, or DirectCast
                    ' throws.
                    Me.ListBox1.Items.Add(DirectCast(XamlReader.Load(xmlstr), UIElement))
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Turns the slider value into eleven colours one hue step apart, from h2 - 5 to h2 + 5. For
    ''' each one it clamps the channels, builds its hex code into colorArea(i) and paints key flower
    ''' i.
    ''' </summary>
    Private Sub Slider1_ValueChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim i As Integer
        Dim rLow As Integer
        Dim rHigh As Integer
        Dim gLow As Integer
        Dim gHigh As Integer
        Dim bLow As Integer
        Dim bHigh As Integer
        Dim h As Integer        'カラーコード計算用
        Dim h2 As Integer       'スライダーの位置を取得
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer

        'キーワードボックスのバインドを解除
        '追加型ページに切り替わるので、切り替わりは強制的にキーワードボックスをリセットする必要がある。
        Control_Collapsed()

        'ページをクリックしたことを通知
        allno = 0

        'キーフラワーの位置と色相環のスライダーの位置が一致している場合はなにも起きないとも
        'キーフラワー移動前に色を初期化する必要あり
        Me.keyFlower1.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower2.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower3.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower4.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower5.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower6.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower7.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower8.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower9.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower10.Visibility = System.Windows.Visibility.Visible
        Me.keyFlower11.Visibility = System.Windows.Visibility.Visible

        ' CInt rounds to the nearest integer, with halves going to the even neighbour, so 90.5
        ' becomes 90.
        h2 = CInt(Me.Slider1.Value)


        ' h is the hue for the current pass and rises by 1 each time, covering h2 - 5 to h2 + 5.
        h = h2 - 5
        For i = 1 To 11
            ' The branch is chosen by h2, not h, so all eleven hues use the same formulas even
            ' where h crosses a multiple of 60. If h2 is outside 0 to 360, no branch runs and r,
            ' g, b keep their previous values.
            If 0 <= h2 And h2 <= 60 Then
                ' Worked example, h2 = 0, first pass h = -5: r = 510 - CInt(-21.25) = 531, g = 510
                ' - CInt(531.25) = -21, b = 510 - CInt(488.75) = 21. These are clamped below to
                ' 255, 0 and 21.
                r = 510 - CInt(255 * h / 60)
                g = 510 - CInt(255 * (120 - h) / 60)
                b = 510 - CInt(255 * (120 + h) / 60)
            ElseIf 60 < h2 And h2 <= 120 Then
                ' Worked example, h2 = 90, pass i = 6, h = 90: r = 510 - CInt(382.5) = 510 - 382 =
                ' 128, g = 510 - CInt(127.5) = 382, which is clamped to 255, and b = 510 -
                ' CInt(637.5) = -128, which is clamped to 0.
                r = 510 - CInt(255 * h / 60)
                g = 510 - CInt(255 * (120 - h) / 60)
                b = 510 - CInt(255 * (240 - h) / 60)
            ElseIf 120 < h2 And h2 <= 180 Then
                r = 510 - CInt(255 * h / 60)
                g = 510 - CInt(255 * -(120 - h) / 60)
                b = 510 - CInt(255 * (240 - h) / 60)
            ElseIf 180 < h2 And h2 <= 240 Then
                r = 510 - CInt(255 * (360 - h) / 60)
                g = 510 - CInt(255 * -(120 - h) / 60)
                b = 510 - CInt(255 * (240 - h) / 60)
            ElseIf 240 < h2 And h2 <= 300 Then
                r = 510 - CInt(255 * (360 - h) / 60)
                g = 510 - CInt(255 * -(120 - h) / 60)
                b = 510 - CInt(255 * (h - 240) / 60)
            ElseIf 300 < h2 And h2 <= 360 Then
                r = 510 - CInt(255 * (360 - h) / 60)
                g = 510 - CInt(255 * (480 - h) / 60)
                b = 510 - CInt(255 * (h - 240) / 60)
            End If
            ' Clamping keeps each channel within 0 to 255, which the Byte arrays below need.
            If r > 255 Then
                r = 255
            ElseIf r < 0 Then
                r = 0
            End If
            If g > 255 Then
                g = 255
            ElseIf g < 0 Then
                g = 0
            End If
            If b > 255 Then
                b = 255
            ElseIf b < 0 Then
                b = 0
            End If

            ' Splits each channel into two base-16 digits, for example r = 128 gives rHigh = 8 and
            ' rLow = 0.
            rHigh = Int(r / 16)
            rLow = r - (rHigh * 16)
            gHigh = Int(g / 16)
            gLow = g - (gHigh * 16)
            bHigh = Int(b / 16)
            bLow = b - (bHigh * 16)
            ' Digits are comma-separated so that Replace turns only a whole 10..15 into a letter.
            ' 21 gives "1,5", which becomes "15" once the commas go, while 255 gives "15,15" and
            ' then "FF".
            Me.myValue_16 = rHigh & "," & rLow & "," & gHigh & "," & gLow & "," & bHigh & "," & bLow
            myValue_16 = Replace(myValue_16, "10", "A")
            myValue_16 = Replace(myValue_16, "11", "B")
            myValue_16 = Replace(myValue_16, "12", "C")
            myValue_16 = Replace(myValue_16, "13", "D")
            myValue_16 = Replace(myValue_16, "14", "E")
            myValue_16 = Replace(myValue_16, "15", "F")
            ' After the commas go, the code is six characters. In the h = 90 example,
            ' "8,0,15,15,0,0" becomes "8,0,F,F,0,0" and then "80FF00".
            myValue_16 = Replace(myValue_16, ",", "")
            ' The letters are uppercase, so fills in the flower files must use uppercase hex to
            ' match under the case-sensitive Equals in searchFlower.
            colorArea(i) = myValue_16

            ' Fresh arrays are made on each pass and only element i is set, which is the only
            ' element the matching branch below reads.
            Dim r_in8(11) As Byte
            r_in8(i) = r
            Dim g_in8(11) As Byte
            g_in8(i) = g
            Dim b_in8(11) As Byte
            b_in8(i) = b

            ' The first and last hues also paint miniFlower1 and miniFlower2, marking the two ends
            ' of the range.
            If i = 1 Then
                Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
                myColorBrush.Color = Color.FromArgb(255, r_in8(1), g_in8(1), b_in8(1))
                Me.keyFlower1.Background = myColorBrush
                Me.miniFlower1.Fill = myColorBrush
            ElseIf i = 2 Then
                Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
                myColorBrush.Color = Color.FromArgb(255, r_in8(2), g_in8(2), b_in8(2))
                Me.keyFlower2.Background = myColorBrush
            ElseIf i = 3 Then
                Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
                myColorBrush.Color = Color.FromArgb(255, r_in8(3), g_in8(3), b_in8(3))
                Me.keyFlower3.Background = myColorBrush
            ElseIf i = 4 Then
                Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
                myColorBrush.Color = Color.FromArgb(255, r_in8(4), g_in8(4), b_in8(4))
                Me.keyFlower4.Background = myColorBrush
            ElseIf i = 5 Then
                Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
                myColorBrush.Color = Color.FromArgb(255, r_in8(5), g_in8(5), b_in8(5))
                Me.keyFlower5.Background = myColorBrush
            ElseIf i = 6 Then
                Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
                myColorBrush.Color = Color.FromArgb(255, r_in8(6), g_in8(6), b_in8(6))
                Me.keyFlower6.Background = myColorBrush
            ElseIf i = 7 Then
                Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
                myColorBrush.Color = Color.FromArgb(255, r_in8(7), g_in8(7), b_in8(7))
                Me.keyFlower7.Background = myColorBrush
            ElseIf i = 8 Then
                Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
                myColorBrush.Color = Color.FromArgb(255, r_in8(8), g_in8(8), b_in8(8))
                Me.keyFlower8.Background = myColorBrush
            ElseIf i = 9 Then
                Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
                myColorBrush.Color = Color.FromArgb(255, r_in8(9), g_in8(9), b_in8(9))
                Me.keyFlower9.Background = myColorBrush
            ElseIf i = 10 Then
                Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
                myColorBrush.Color = Color.FromArgb(255, r_in8(10), g_in8(10), b_in8(10))
                Me.keyFlower10.Background = myColorBrush
            ElseIf i = 11 Then
                Dim myColorBrush As New System.Windows.Media.SolidColorBrush()
                myColorBrush.Color = Color.FromArgb(255, r_in8(11), g_in8(11), b_in8(11))
                Me.keyFlower11.Background = myColorBrush
                Me.miniFlower2.Fill = myColorBrush
            End If

            ' Moves to the next hue; the branch stays chosen by h2.
            h = h + 1

        Next i

    End Sub

    ''' <summary>
    ''' Shows the result controls again and runs the search for the mode left in allno by the last
    ''' colour handler.
    ''' </summary>
    Private Sub searchFlower_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Me.border1.Visibility = System.Windows.Visibility.Visible
        Me.ListBox1.Visibility = System.Windows.Visibility.Visible
        Me.DataGrid1.Visibility = System.Windows.Visibility.Visible

        'リストボックスの中身を初期化する
        'ページに戻った時に一回リセットされる
        Me.ListBox1.Items.Clear()

        ' allno is set by the white, black and slider handlers.
        Select Case allno
            Case 1      '白が選択された
                white_black_Flower_Search("FFFFFF")
            Case 2      '黒が選択された
                white_black_Flower_Search("000000")
            ' Mode 0 searches the eleven slider codes. With the slider never moved, each colorArea
            ' entry is Nothing and Equals returns False, so the list stays empty.
            Case Else
                Dim nCount As Integer
                Dim q = From c In xmldoc.Elements("flower") _
                        Select c.<fileName>

                'カラーコードで検索
                'キーフラワーのFill + colorareaで何番目かがわかる

                'Linkの結果をファイル名に入れる。
                '入れたファイル名でリストボックスに吹き出しをおく準備
                nCount = 0
                For Each c In q
                    Dim d = XElement.Load(c.Value)
                    ' A canvas matches if its first Path fill ends in any of the eleven codes. As
                    ' in white_black_Flower_Search, the root's x:Name is kept once per file.
                    Dim matchedNames = From cv In d.Elements(ns + "Canvas").Where( _
                                Function(fill) Right(fill.Elements(ns + "Path").First.@Fill, 6).Equals(colorArea(1)) _
                                    OrElse Right(fill.Elements(ns + "Path").First.@Fill, 6).Equals(colorArea(2)) _
                                    OrElse Right(fill.Elements(ns + "Path").First.@Fill, 6).Equals(colorArea(3)) _
                                    OrElse Right(fill.Elements(ns + "Path").First.@Fill, 6).Equals(colorArea(4)) _
                                    OrElse Right(fill.Elements(ns + "Path").First.@Fill, 6).Equals(colorArea(5)) _
                                    OrElse Right(fill.Elements(ns + "Path").First.@Fill, 6).Equals(colorArea(6)) _
                                    OrElse Right(fill.Elements(ns + "Path").First.@Fill, 6).Equals(colorArea(7)) _
                                    OrElse Right(fill.Elements(ns + "Path").First.@Fill, 6).Equals(colorArea(8)) _
                                    OrElse Right(fill.Elements(ns + "Path").First.@Fill, 6).Equals(colorArea(9)) _
                                    OrElse Right(fill.Elements(ns + "Path").First.@Fill, 6).Equals(colorArea(10)) _
                                    OrElse Right(fill.Elements(ns + "Path").First.@Fill, 6).Equals(colorArea(11))) _
                             Select cv.Parent.Attribute(ns2 + "Name") Distinct
                    For Each u In matchedNames
                        Dim f As String = u.Value
                        ' The order here matches the order cards are added, which
                        ' ListBox1_SelectionChanged relies on when it looks up names by
                        ' SelectedIndex.
                        flowerName(nCount) = f
                        nCount = nCount + 1
                        Dim cards = XElement.Load("XML/" + f + ".xml")
                        For Each xml2 In cards.Elements()
                            'XMLを文字列化
                            Dim xmlstr As String
                            xmlstr = xml2.ToString
                            Me.ListBox1.Items.Add(DirectCast(XamlReader.Load(xmlstr), UIElement))
                        Next
                    Next
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Finds the flowers.xml entry whose fileName is exactly "XML/&lt;name&gt;.xml" for the
    ''' selected name and binds its fields to DataGrid1. If no entry matches, the grid gets an empty
    ''' list.
    ''' </summary>
    Private Sub ListBox1_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles ListBox1.SelectionChanged
        'リストボックスで選択された花キーフラワーの情報をテキスト形式で表示するために
        'クラスを用いてデータテーブル化し、すべてのデータグリッドで表示する。

        Dim flowers_LINQtoXML2 = From c In xmldoc.Elements("flower").Where( _
            Function(fl) fl.<fileName>.Value.Equals("XML/" + flowerName(Me.ListBox1.SelectedIndex) + ".xml")) _
            Select c

        '仮の表を作る
        Dim myFlower As New System.Collections.Generic.List(Of myFlowerInfo)
        'データテーブルに存在するデータを選択されたオプションに応じて並べ替え、
        'データフィールドの初期化、データテーブルへのデータの格納を行う
        Try
            ' The query is deferred, so flowerName(SelectedIndex) is only read here, inside the
            ' Try. When the selection is cleared and SelectedIndex is -1, the index error is
            ' caught and the grid is emptied.
            For Each flower In flowers_LINQtoXML2
                ' Element returns Nothing for a missing child, so .Value throws and the Catch
                ' clears the grid. imagePhoto is taken as relative to the PNG folder.
                myFlower.Add(New myFlowerInfo With {.flowerName = flower.Element("flowerName").Value, .nation = flower.Element("nation").Value, .imagePhoto = "PNG/" + flower.Element("imagePhoto").Value, .explain = flower.Element("explain").Value})
            Next

            '仮の表とリストボックスを関連付ける
            Me.DataGrid1.ItemsSource = myFlower
        Catch

            ' Any failure while building the list leaves the grid empty rather than partly filled,
            ' because ItemsSource is only assigned after the loop ends.
            Me.DataGrid1.ItemsSource = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Hides the border, list and grid together; searchFlower is the only shown code that makes all
    ''' three visible again.
    ''' </summary>
    Private Sub Control_Collapsed()

        Me.border1.Visibility = System.Windows.Visibility.Collapsed
        Me.ListBox1.Visibility = System.Windows.Visibility.Collapsed
        Me.DataGrid1.Visibility = System.Windows.Visibility.Collapsed

    End Sub
End Class
