' Stand-in for the Silverlight plug-in: the System.Windows types that the applications use.
' No layout and no rendering.
Imports System.Windows.Input

Namespace System.Windows

    Public Enum Visibility
        Visible
        Collapsed
    End Enum

    Public Class RoutedEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub RoutedEventHandler(ByVal sender As Object, ByVal e As RoutedEventArgs)

    Public Class RoutedPropertyChangedEventArgs(Of T)
        Inherits RoutedEventArgs

        Public Sub New(ByVal oldValue As T, ByVal newValue As T)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub

        Public ReadOnly Property OldValue As T
        Public ReadOnly Property NewValue As T
    End Class

    Public Delegate Sub RoutedPropertyChangedEventHandler(Of T)(ByVal sender As Object, ByVal e As RoutedPropertyChangedEventArgs(Of T))

    ''' <summary>
    ''' Carries nothing here, unlike Silverlight's StartupEventArgs, which holds InitParams.
    ''' </summary>
    Public Class StartupEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub StartupEventHandler(ByVal sender As Object, ByVal e As StartupEventArgs)

    Public Class UIElement
        Public Property Visibility As Visibility = Visibility.Visible

        Public Event MouseLeftButtonDown As MouseButtonEventHandler

        Friend Sub RaiseMouseLeftButtonDown()
            RaiseEvent MouseLeftButtonDown(Me, New MouseButtonEventArgs())
        End Sub
    End Class

    Public Class FrameworkElement
        Inherits UIElement

        ''' <summary>
        ''' The names of the tree that one XAML load built, shared by all its elements.
        ''' </summary>
        Friend NameScope As New Dictionary(Of String, Object)

        Public Property Name As String

        Public Event Loaded As RoutedEventHandler

        Public Function FindName(ByVal name As String) As Object
            Dim found As Object = Nothing
            NameScope.TryGetValue(name, found)
            Return found
        End Function

        Friend Sub RaiseLoaded()
            RaiseEvent Loaded(Me, New RoutedEventArgs())
        End Sub
    End Class

    Public Class Application
        Public Property RootVisual As UIElement

        Public Event Startup As StartupEventHandler

        ''' <summary>
        ''' Loads "/Assembly;component/File.xaml", the embedded resource File.xaml of that
        ''' assembly, onto the component: the XAML's root element is the component itself.
        ''' </summary>
        Public Shared Sub LoadComponent(ByVal component As Object, ByVal resourceLocator As Uri)
            Dim parts = resourceLocator.OriginalString.TrimStart("/"c).Split(New String() {";component/"}, StringSplitOptions.None)
            Dim assembly = AppDomain.CurrentDomain.GetAssemblies().First(Function(a) a.GetName().Name = parts(0))
            Using stream = assembly.GetManifestResourceStream(parts(1))
                If stream Is Nothing Then Throw New IO.FileNotFoundException("No resource " & parts(1) & " in " & parts(0))
                Markup.XamlReader.Fill(component, XElement.Load(stream), component, New Dictionary(Of String, Object))
            End Using
        End Sub

        Friend Sub RaiseStartup()
            RaiseEvent Startup(Me, New StartupEventArgs())
        End Sub
    End Class

End Namespace

Namespace System.Windows.Input

    ''' <summary>
    ''' Empty here; Silverlight's MouseButtonEventArgs also offers Handled and GetPosition.
    ''' </summary>
    Public Class MouseButtonEventArgs
        Inherits RoutedEventArgs
    End Class

    Public Delegate Sub MouseButtonEventHandler(ByVal sender As Object, ByVal e As MouseButtonEventArgs)

End Namespace
