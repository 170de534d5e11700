' Stand-in for the Silverlight plug-in: the System.Windows.Shapes and System.Windows.Media types that
' the applications use. No layout and no rendering.
Imports System.Windows.Markup
Imports System.Windows.Media

Namespace System.Windows.Shapes

    Public Class Shape
        Inherits FrameworkElement

        Public Property Fill As Brush
    End Class

    Public Class Path
        Inherits Shape
    End Class

    Public Class Ellipse
        Inherits Shape
    End Class

    Public Class Rectangle
        Inherits Shape
    End Class

End Namespace

Namespace System.Windows.Media

    Public Structure Color
        Public Property A As Byte
        Public Property R As Byte
        Public Property G As Byte
        Public Property B As Byte

        Public Shared Function FromArgb(ByVal a As Byte, ByVal r As Byte, ByVal g As Byte, ByVal b As Byte) As Color
            Return New Color With {.A = a, .R = r, .G = g, .B = b}
        End Function

        Public Overrides Function ToString() As String
            Return String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", A, R, G, B)
        End Function
    End Structure

    Public Class Brush
    End Class

    Public Class SolidColorBrush
        Inherits Brush

        Public Property Color As Color
    End Class

    <ContentProperty("GradientStops")>
    Public Class LinearGradientBrush
        Inherits Brush

        Public ReadOnly Property GradientStops As New List(Of GradientStop)
    End Class

    Public Class GradientStop
        ''' <summary>
        ''' Only Color is kept here; Silverlight's GradientStop also has Offset, which XAML loading
        ''' here skips.
        ''' </summary>
        Public Property Color As Color
    End Class

End Namespace
