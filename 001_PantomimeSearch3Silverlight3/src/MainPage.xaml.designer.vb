Partial Public Class MainPage
    Inherits Global.System.Windows.Controls.UserControl

    Friend WithEvents Slider1 As Global.System.Windows.Controls.Slider
    Friend WithEvents keyFlower1 As Global.System.Windows.Controls.Canvas
    Friend WithEvents keyFlower2 As Global.System.Windows.Controls.Canvas
    Friend WithEvents keyFlower3 As Global.System.Windows.Controls.Canvas
    Friend WithEvents keyFlower4 As Global.System.Windows.Controls.Canvas
    Friend WithEvents keyFlower5 As Global.System.Windows.Controls.Canvas
    Friend WithEvents keyFlower6 As Global.System.Windows.Controls.Canvas
    Friend WithEvents keyFlower7 As Global.System.Windows.Controls.Canvas
    Friend WithEvents keyFlower8 As Global.System.Windows.Controls.Canvas
    Friend WithEvents keyFlower9 As Global.System.Windows.Controls.Canvas
    Friend WithEvents keyFlower10 As Global.System.Windows.Controls.Canvas
    Friend WithEvents keyFlower11 As Global.System.Windows.Controls.Canvas
    Friend WithEvents miniFlower1 As Global.System.Windows.Shapes.Ellipse
    Friend WithEvents miniFlower2 As Global.System.Windows.Shapes.Ellipse
    Friend WithEvents border1 As Global.System.Windows.Controls.Border
    Friend WithEvents ListBox1 As Global.System.Windows.Controls.ListBox
    Friend WithEvents DataGrid1 As Global.System.Windows.Controls.DataGrid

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

        Global.System.Windows.Application.LoadComponent(Me, New Global.System.Uri("/PantomimeSearch_3_Silverlight3;component/MainPage.xaml", Global.System.UriKind.Relative))
        Me.Slider1 = CType(Me.FindName("Slider1"), Global.System.Windows.Controls.Slider)
        Me.keyFlower1 = CType(Me.FindName("keyFlower1"), Global.System.Windows.Controls.Canvas)
        Me.keyFlower2 = CType(Me.FindName("keyFlower2"), Global.System.Windows.Controls.Canvas)
        Me.keyFlower3 = CType(Me.FindName("keyFlower3"), Global.System.Windows.Controls.Canvas)
        Me.keyFlower4 = CType(Me.FindName("keyFlower4"), Global.System.Windows.Controls.Canvas)
        Me.keyFlower5 = CType(Me.FindName("keyFlower5"), Global.System.Windows.Controls.Canvas)
        Me.keyFlower6 = CType(Me.FindName("keyFlower6"), Global.System.Windows.Controls.Canvas)
        Me.keyFlower7 = CType(Me.FindName("keyFlower7"), Global.System.Windows.Controls.Canvas)
        Me.keyFlower8 = CType(Me.FindName("keyFlower8"), Global.System.Windows.Controls.Canvas)
        Me.keyFlower9 = CType(Me.FindName("keyFlower9"), Global.System.Windows.Controls.Canvas)
        Me.keyFlower10 = CType(Me.FindName("keyFlower10"), Global.System.Windows.Controls.Canvas)
        Me.keyFlower11 = CType(Me.FindName("keyFlower11"), Global.System.Windows.Controls.Canvas)
        Me.miniFlower1 = CType(Me.FindName("miniFlower1"), Global.System.Windows.Shapes.Ellipse)
        Me.miniFlower2 = CType(Me.FindName("miniFlower2"), Global.System.Windows.Shapes.Ellipse)
        Me.border1 = CType(Me.FindName("border1"), Global.System.Windows.Controls.Border)
        Me.ListBox1 = CType(Me.FindName("ListBox1"), Global.System.Windows.Controls.ListBox)
        Me.DataGrid1 = CType(Me.FindName("DataGrid1"), Global.System.Windows.Controls.DataGrid)
    End Sub
End Class
