' Stand-in for the Silverlight plug-in: the System.Windows.Controls types that the applications use.
' No layout and no rendering.
Imports System.Collections.ObjectModel
Imports System.Windows.Markup
Imports System.Windows.Media

Namespace System.Windows.Controls

    <ContentProperty("Content")>
    Public Class UserControl
        Inherits FrameworkElement

        Public Property Content As UIElement
    End Class

    <ContentProperty("Children")>
    Public Class Panel
        Inherits FrameworkElement

        Public Property Background As Brush
        Public ReadOnly Property Children As New List(Of UIElement)
    End Class

    Public Class Grid
        Inherits Panel
    End Class

    Public Class Canvas
        Inherits Panel
    End Class

    <ContentProperty("Child")>
    Public Class Border
        Inherits FrameworkElement

        Public Property Child As UIElement
    End Class

    ''' <summary>
    ''' Image has no Source property here, so a Source set in XAML is dropped, unlike Silverlight's
    ''' Image.
    ''' </summary>
    Public Class Image
        Inherits FrameworkElement
    End Class

    Public Class Slider
        Inherits FrameworkElement

        Private _value As Double

        Public Property Minimum As Double = 0
        Public Property Maximum As Double = 10

        ''' <summary>
        ''' Kept within Minimum..Maximum; ValueChanged is raised only when the value changes.
        ''' </summary>
        Public Property Value As Double
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                Dim oldValue = _value
                _value = Math.Min(Math.Max(value, Minimum), Maximum)
                If _value <> oldValue Then
                    RaiseEvent ValueChanged(Me, New RoutedPropertyChangedEventArgs(Of Double)(oldValue, _value))
                End If
            End Set
        End Property

        Public Event ValueChanged As RoutedPropertyChangedEventHandler(Of Double)
    End Class

    ''' <summary>
    ''' Empty here, unlike Silverlight, whose SelectionChangedEventArgs lists AddedItems and
    ''' RemovedItems.
    ''' </summary>
    Public Class SelectionChangedEventArgs
        Inherits RoutedEventArgs
    End Class

    Public Delegate Sub SelectionChangedEventHandler(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)

    <ContentProperty("Items")>
    Public Class ListBox
        Inherits FrameworkElement

        Private _selectedIndex As Integer = -1

        Public Sub New()
            Items = New ItemCollection(Me)
        End Sub

        Public ReadOnly Property Items As ItemCollection

        ''' <summary>
        ''' -1 when nothing is selected; SelectionChanged is raised on each change.
        ''' </summary>
        Public Property SelectedIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(ByVal value As Integer)
                If value < -1 OrElse value >= Items.Count Then Throw New ArgumentOutOfRangeException(NameOf(SelectedIndex))
                If value <> _selectedIndex Then
                    _selectedIndex = value
                    RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs())
                End If
            End Set
        End Property

        Public Event SelectionChanged As SelectionChangedEventHandler
    End Class

    Public Class ItemCollection
        Inherits Collection(Of Object)

        Private ReadOnly _owner As ListBox

        Friend Sub New(ByVal owner As ListBox)
            _owner = owner
        End Sub

        ''' <summary>
        ''' Clearing the items drops the selection, which raises SelectionChanged.
        ''' </summary>
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _owner.SelectedIndex = -1
        End Sub
    End Class

    Public Class DataGrid
        Inherits FrameworkElement

        ''' <summary>
        ''' Here the sequence is only stored; unlike Silverlight's DataGrid, no rows or columns are
        ''' built from it.
        ''' </summary>
        Public Property ItemsSource As IEnumerable
    End Class

End Namespace
