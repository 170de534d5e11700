<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Page
    Inherits System.Windows.Controls.UserControl

    '''<summary>
    '''LayoutRoot 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents LayoutRoot As Global.System.Windows.Controls.Grid

    '''<summary>
    '''Slider1 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Slider1 As Global.System.Windows.Controls.Slider

    '''<summary>
    '''white 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents white As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Path 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Ellipse 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''black 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents black As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Path1 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path1 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Ellipse1 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse1 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''keywordBox 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents keywordBox As Global.System.Windows.Controls.Border

    '''<summary>
    '''keyFlower1 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents keyFlower1 As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Ellipse2 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse2 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''Path2 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path2 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Path_0 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path_0 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''keyFlower2 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents keyFlower2 As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Ellipse3 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse3 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''Path3 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path3 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Path_1 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path_1 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''keyFlower3 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents keyFlower3 As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Ellipse4 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse4 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''Path4 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path4 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Path_2 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path_2 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''keyFlower4 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents keyFlower4 As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Ellipse5 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse5 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''Path5 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path5 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Path_3 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path_3 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''keyFlower5 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents keyFlower5 As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Ellipse6 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse6 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''Path6 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path6 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Path_4 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path_4 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''keyFlower6 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents keyFlower6 As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Ellipse7 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse7 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''Path7 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path7 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Path_5 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path_5 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''keyFlower7 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents keyFlower7 As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Ellipse8 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse8 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''Path8 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path8 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Path_6 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path_6 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''keyFlower8 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents keyFlower8 As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Ellipse9 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse9 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''Path9 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path9 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Path_7 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path_7 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''keyFlower9 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents keyFlower9 As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Ellipse10 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse10 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''Path10 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path10 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Path_8 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path_8 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''keyFlower10 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents keyFlower10 As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Ellipse11 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse11 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''Path11 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path11 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Path_9 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path_9 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''keyFlower11 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents keyFlower11 As Global.System.Windows.Controls.Canvas

    '''<summary>
    '''Ellipse12 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Ellipse12 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''Path12 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path12 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''Path_10 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents Path_10 As Global.System.Windows.Shapes.Path

    '''<summary>
    '''miniFlower2 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents miniFlower2 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''miniFlower1 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents miniFlower1 As Global.System.Windows.Shapes.Ellipse

    '''<summary>
    '''searchFlower 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents searchFlower As Global.System.Windows.Controls.Image

    '''<summary>
    '''titleLogo 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents titleLogo As Global.System.Windows.Controls.Image

    '''<summary>
    '''border1 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents border1 As Global.System.Windows.Controls.Border

    '''<summary>
    '''DataGrid1 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents DataGrid1 As Global.System.Windows.Controls.DataGrid

    '''<summary>
    '''ListBox1 名前空間内の名前のないコントロールの自動生成フィールドです。
    '''</summary>
    '''<remarks>自動生成</remarks>
    Friend WithEvents ListBox1 As Global.System.Windows.Controls.ListBox

    Private _contentLoaded As Boolean

    '''<summary>
    '''InitializeComponent
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub InitializeComponent()
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = True
        Global.System.Windows.Application.LoadComponent(Me, New System.Uri("/PantomimeSearch;component/Page.xaml", System.UriKind.Relative))
        Me.LayoutRoot = CType(Me.FindName("LayoutRoot"), Global.System.Windows.Controls.Grid)
        Me.Slider1 = CType(Me.FindName("Slider1"), Global.System.Windows.Controls.Slider)
        Me.white = CType(Me.FindName("white"), Global.System.Windows.Controls.Canvas)
        Me.Path = CType(Me.FindName("Path"), Global.System.Windows.Shapes.Path)
        Me.Ellipse = CType(Me.FindName("Ellipse"), Global.System.Windows.Shapes.Ellipse)
        Me.black = CType(Me.FindName("black"), Global.System.Windows.Controls.Canvas)
        Me.Path1 = CType(Me.FindName("Path1"), Global.System.Windows.Shapes.Path)
        Me.Ellipse1 = CType(Me.FindName("Ellipse1"), Global.System.Windows.Shapes.Ellipse)
        Me.keywordBox = CType(Me.FindName("keywordBox"), Global.System.Windows.Controls.Border)
        Me.keyFlower1 = CType(Me.FindName("keyFlower1"), Global.System.Windows.Controls.Canvas)
        Me.Ellipse2 = CType(Me.FindName("Ellipse2"), Global.System.Windows.Shapes.Ellipse)
        Me.Path2 = CType(Me.FindName("Path2"), Global.System.Windows.Shapes.Path)
        Me.Path_0 = CType(Me.FindName("Path_0"), Global.System.Windows.Shapes.Path)
        Me.keyFlower2 = CType(Me.FindName("keyFlower2"), Global.System.Windows.Controls.Canvas)
        Me.Ellipse3 = CType(Me.FindName("Ellipse3"), Global.System.Windows.Shapes.Ellipse)
        Me.Path3 = CType(Me.FindName("Path3"), Global.System.Windows.Shapes.Path)
        Me.Path_1 = CType(Me.FindName("Path_1"), Global.System.Windows.Shapes.Path)
        Me.keyFlower3 = CType(Me.FindName("keyFlower3"), Global.System.Windows.Controls.Canvas)
        Me.Ellipse4 = CType(Me.FindName("Ellipse4"), Global.System.Windows.Shapes.Ellipse)
        Me.Path4 = CType(Me.FindName("Path4"), Global.System.Windows.Shapes.Path)
        Me.Path_2 = CType(Me.FindName("Path_2"), Global.System.Windows.Shapes.Path)
        Me.keyFlower4 = CType(Me.FindName("keyFlower4"), Global.System.Windows.Controls.Canvas)
        Me.Ellipse5 = CType(Me.FindName("Ellipse5"), Global.System.Windows.Shapes.Ellipse)
        Me.Path5 = CType(Me.FindName("Path5"), Global.System.Windows.Shapes.Path)
        Me.Path_3 = CType(Me.FindName("Path_3"), Global.System.Windows.Shapes.Path)
        Me.keyFlower5 = CType(Me.FindName("keyFlower5"), Global.System.Windows.Controls.Canvas)
        Me.Ellipse6 = CType(Me.FindName("Ellipse6"), Global.System.Windows.Shapes.Ellipse)
        Me.Path6 = CType(Me.FindName("Path6"), Global.System.Windows.Shapes.Path)
        Me.Path_4 = CType(Me.FindName("Path_4"), Global.System.Windows.Shapes.Path)
        Me.keyFlower6 = CType(Me.FindName("keyFlower6"), Global.System.Windows.Controls.Canvas)
        Me.Ellipse7 = CType(Me.FindName("Ellipse7"), Global.System.Windows.Shapes.Ellipse)
        Me.Path7 = CType(Me.FindName("Path7"), Global.System.Windows.Shapes.Path)
        Me.Path_5 = CType(Me.FindName("Path_5"), Global.System.Windows.Shapes.Path)
        Me.keyFlower7 = CType(Me.FindName("keyFlower7"), Global.System.Windows.Controls.Canvas)
        Me.Ellipse8 = CType(Me.FindName("Ellipse8"), Global.System.Windows.Shapes.Ellipse)
        Me.Path8 = CType(Me.FindName("Path8"), Global.System.Windows.Shapes.Path)
        Me.Path_6 = CType(Me.FindName("Path_6"), Global.System.Windows.Shapes.Path)
        Me.keyFlower8 = CType(Me.FindName("keyFlower8"), Global.System.Windows.Controls.Canvas)
        Me.Ellipse9 = CType(Me.FindName("Ellipse9"), Global.System.Windows.Shapes.Ellipse)
        Me.Path9 = CType(Me.FindName("Path9"), Global.System.Windows.Shapes.Path)
        Me.Path_7 = CType(Me.FindName("Path_7"), Global.System.Windows.Shapes.Path)
        Me.keyFlower9 = CType(Me.FindName("keyFlower9"), Global.System.Windows.Controls.Canvas)
        Me.Ellipse10 = CType(Me.FindName("Ellipse10"), Global.System.Windows.Shapes.Ellipse)
        Me.Path10 = CType(Me.FindName("Path10"), Global.System.Windows.Shapes.Path)
        Me.Path_8 = CType(Me.FindName("Path_8"), Global.System.Windows.Shapes.Path)
        Me.keyFlower10 = CType(Me.FindName("keyFlower10"), Global.System.Windows.Controls.Canvas)
        Me.Ellipse11 = CType(Me.FindName("Ellipse11"), Global.System.Windows.Shapes.Ellipse)
        Me.Path11 = CType(Me.FindName("Path11"), Global.System.Windows.Shapes.Path)
        Me.Path_9 = CType(Me.FindName("Path_9"), Global.System.Windows.Shapes.Path)
        Me.keyFlower11 = CType(Me.FindName("keyFlower11"), Global.System.Windows.Controls.Canvas)
        Me.Ellipse12 = CType(Me.FindName("Ellipse12"), Global.System.Windows.Shapes.Ellipse)
        Me.Path12 = CType(Me.FindName("Path12"), Global.System.Windows.Shapes.Path)
        Me.Path_10 = CType(Me.FindName("Path_10"), Global.System.Windows.Shapes.Path)
        Me.miniFlower2 = CType(Me.FindName("miniFlower2"), Global.System.Windows.Shapes.Ellipse)
        Me.miniFlower1 = CType(Me.FindName("miniFlower1"), Global.System.Windows.Shapes.Ellipse)
        Me.searchFlower = CType(Me.FindName("searchFlower"), Global.System.Windows.Controls.Image)
        Me.titleLogo = CType(Me.FindName("titleLogo"), Global.System.Windows.Controls.Image)
        Me.border1 = CType(Me.FindName("border1"), Global.System.Windows.Controls.Border)
        Me.DataGrid1 = CType(Me.FindName("DataGrid1"), Global.System.Windows.Controls.DataGrid)
        Me.ListBox1 = CType(Me.FindName("ListBox1"), Global.System.Windows.Controls.ListBox)
    End Sub
End Class
