' Stand-in for the Silverlight plug-in: the host that runs an application. It loads the
' application's assembly from its package folder, starts it as the plug-in does, then hands on the
' user's clicks, slider moves and list selections, read from standard input one command a line.
Imports System.Collections
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports System.Windows.Media
Imports System.Windows.Shapes

Public Module Host

    ''' <summary>
    ''' dotnet run --project stubs/Silverlight -- PATH/TO/Application.dll
    ''' </summary>
    Public Sub Main(ByVal args As String())
        Dim application = Reflection.Assembly.LoadFrom(IO.Path.GetFullPath(args(0)))
        Directory.SetCurrentDirectory(IO.Path.GetDirectoryName(application.Location))
        Dim app As Application = Nothing
        Report(Sub() app = CType(Activator.CreateInstance(application.GetTypes().Single(Function(t) t.IsSubclassOf(GetType(Application)))), Application))
        Report(Sub() Start(app))
        Dim line = Console.ReadLine()
        While line IsNot Nothing
            Report(Sub() Console.Write(Execute(app.RootVisual, line)))
            line = Console.ReadLine()
        End While
    End Sub

    ''' <summary>
    ''' Raises the application's Startup, then Loaded on its RootVisual, which it returns.
    ''' </summary>
    Public Function Start(ByVal app As Application) As FrameworkElement
        app.RaiseStartup()
        Dim root = CType(app.RootVisual, FrameworkElement)
        root.RaiseLoaded()
        Return root
    End Function

    ''' <summary>
    ''' MouseLeftButtonDown on the element of that name.
    ''' </summary>
    Public Sub Click(ByVal root As UIElement, ByVal name As String)
        CType(Find(root, name), UIElement).RaiseMouseLeftButtonDown()
    End Sub

    ''' <summary>
    ''' Carries out one command: click NAME, slide NAME VALUE, select NAME INDEX or show NAME.
    ''' Returns what it prints.
    ''' </summary>
    Private Function Execute(ByVal root As UIElement, ByVal line As String) As String
        Dim words = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        If words.Length = 0 Then Return ""
        Select Case words(0)
            Case "click"
                Click(root, words(1))
            Case "slide"
                CType(Find(root, words(1)), Slider).Value = Double.Parse(words(2), CultureInfo.InvariantCulture)
            Case "select"
                CType(Find(root, words(1)), ListBox).SelectedIndex = Integer.Parse(words(2))
            Case "show"
                Return Show(CType(Find(root, words(1)), FrameworkElement))
            Case Else
                Throw New ArgumentException("Unknown command " & words(0))
        End Select
        Return ""
    End Function

    Private Function Find(ByVal root As UIElement, ByVal name As String) As Object
        Dim found = CType(root, FrameworkElement).FindName(name)
        If found Is Nothing Then Throw New ArgumentException("No element named " & name)
        Return found
    End Function

    ''' <summary>
    ''' Type, name, Visibility and colour; a Slider's Value; a ListBox's SelectedIndex and items;
    ''' a DataGrid's rows.
    ''' </summary>
    Private Function Show(ByVal element As FrameworkElement) As String
        Dim text = Words({element.GetType().Name, element.Name, element.Visibility.ToString(), ColourOf(element)})
        Dim slider = TryCast(element, Slider)
        If slider IsNot Nothing Then text &= " Value=" & slider.Value.ToString(CultureInfo.InvariantCulture)
        Dim list = TryCast(element, ListBox)
        If list IsNot Nothing Then
            text &= " SelectedIndex=" & list.SelectedIndex
            For Each item As FrameworkElement In list.Items
                text &= vbLf & "  " & Words({item.GetType().Name, item.Name}.Concat(ShapesIn(item).Select(Function(shape) Colours(shape.Fill))))
            Next
        End If
        Dim grid = TryCast(element, DataGrid)
        If grid IsNot Nothing AndAlso grid.ItemsSource IsNot Nothing Then
            For Each row In grid.ItemsSource
                text &= vbLf & "  " & String.Join(" ", row.GetType().GetProperties().Select(Function(p) p.Name & "=" & CStr(p.GetValue(row))))
            Next
        End If
        Return text & vbLf
    End Function

    Private Function Words(ByVal parts As IEnumerable(Of String)) As String
        Return String.Join(" ", parts.Where(Function(part) Not String.IsNullOrEmpty(part)))
    End Function

    Private Function ColourOf(ByVal element As FrameworkElement) As String
        If TypeOf element Is Panel Then Return Colours(CType(element, Panel).Background)
        If TypeOf element Is Shape Then Return Colours(CType(element, Shape).Fill)
        Return ""
    End Function

    ''' <summary>
    ''' A solid brush's colour, or a gradient's stop colours, as #AARRGGBB.
    ''' </summary>
    Private Function Colours(ByVal brush As Brush) As String
        If TypeOf brush Is SolidColorBrush Then Return CType(brush, SolidColorBrush).Color.ToString()
        If TypeOf brush Is LinearGradientBrush Then Return String.Join(" ", CType(brush, LinearGradientBrush).GradientStops.Select(Function(gradientStop) gradientStop.Color.ToString()))
        Return ""
    End Function

    ''' <summary>
    ''' The shapes of an element's tree, found through each element's content property.
    ''' </summary>
    Private Function ShapesIn(ByVal element As Object) As IEnumerable(Of Shape)
        If TypeOf element Is Shape Then Return {CType(element, Shape)}
        Dim content = XamlReader.ContentProperty(element.GetType())
        Dim value = If(content Is Nothing, Nothing, content.GetValue(element))
        If value Is Nothing Then Return {}
        Return If(TryCast(value, IEnumerable), {value}).Cast(Of Object)().SelectMany(AddressOf ShapesIn)
    End Function

    Private Sub Report(ByVal action As Action)
        Try
            action()
        Catch ex As Exception
            Dim cause = ex
            While TypeOf cause Is TargetInvocationException AndAlso cause.InnerException IsNot Nothing
                cause = cause.InnerException
            End While
            Console.WriteLine("Unhandled Error in Silverlight Application" & vbLf & "Category: ManagedRuntimeError" & vbLf & "Message: " & cause.GetType().FullName & ": " & cause.Message)
        End Try
    End Sub

End Module
