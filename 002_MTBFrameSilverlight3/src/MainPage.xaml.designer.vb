Partial Public Class MainPage
    Inherits Global.System.Windows.Controls.UserControl

    Friend WithEvents LayoutRoot As Global.System.Windows.Controls.Grid
    Friend WithEvents back As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents ListBox1 As Global.System.Windows.Controls.ListBox
    Friend WithEvents white As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents yellow As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents gold As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents orange As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents darkorange As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents red As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents pink As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents magenta As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents purple As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents skyblue As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents navy As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents yellowgreen As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents lightgreen As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents green As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents darkgreen As Global.System.Windows.Shapes.Rectangle
    Friend WithEvents black As Global.System.Windows.Shapes.Rectangle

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

        Global.System.Windows.Application.LoadComponent(Me, New Global.System.Uri("/MTB_Frame_Silverlight3;component/MainPage.xaml", Global.System.UriKind.Relative))
        Me.LayoutRoot = CType(Me.FindName("LayoutRoot"), Global.System.Windows.Controls.Grid)
        Me.back = CType(Me.FindName("back"), Global.System.Windows.Shapes.Rectangle)
        Me.ListBox1 = CType(Me.FindName("ListBox1"), Global.System.Windows.Controls.ListBox)
        Me.white = CType(Me.FindName("white"), Global.System.Windows.Shapes.Rectangle)
        Me.yellow = CType(Me.FindName("yellow"), Global.System.Windows.Shapes.Rectangle)
        Me.gold = CType(Me.FindName("gold"), Global.System.Windows.Shapes.Rectangle)
        Me.orange = CType(Me.FindName("orange"), Global.System.Windows.Shapes.Rectangle)
        Me.darkorange = CType(Me.FindName("darkorange"), Global.System.Windows.Shapes.Rectangle)
        Me.red = CType(Me.FindName("red"), Global.System.Windows.Shapes.Rectangle)
        Me.pink = CType(Me.FindName("pink"), Global.System.Windows.Shapes.Rectangle)
        Me.magenta = CType(Me.FindName("magenta"), Global.System.Windows.Shapes.Rectangle)
        Me.purple = CType(Me.FindName("purple"), Global.System.Windows.Shapes.Rectangle)
        Me.skyblue = CType(Me.FindName("skyblue"), Global.System.Windows.Shapes.Rectangle)
        Me.navy = CType(Me.FindName("navy"), Global.System.Windows.Shapes.Rectangle)
        Me.yellowgreen = CType(Me.FindName("yellowgreen"), Global.System.Windows.Shapes.Rectangle)
        Me.lightgreen = CType(Me.FindName("lightgreen"), Global.System.Windows.Shapes.Rectangle)
        Me.green = CType(Me.FindName("green"), Global.System.Windows.Shapes.Rectangle)
        Me.darkgreen = CType(Me.FindName("darkgreen"), Global.System.Windows.Shapes.Rectangle)
        Me.black = CType(Me.FindName("black"), Global.System.Windows.Shapes.Rectangle)
    End Sub
End Class
