' Stand-in for the Silverlight plug-in: its XAML loader, behind XamlReader.Load and
' Application.LoadComponent. It builds the stand-in's elements and wires the handlers that the
' XAML names; layout and drawing that the stand-in lacks are skipped.
Imports System.Collections
Imports System.Globalization
Imports System.Reflection
Imports System.Windows.Media

Namespace System.Windows.Markup

    ''' <summary>
    ''' Names the property that an element's child elements go into.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class ContentPropertyAttribute
        Inherits Attribute

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
    End Class

    Public Class XamlReader

        Private Const Presentation As String = "http://schemas.microsoft.com/winfx/2006/xaml/presentation"
        Private Const ClrNamespace As String = "clr-namespace:"
        Private Shared ReadOnly XamlName As XName = XName.Get("Name", "http://schemas.microsoft.com/winfx/2006/xaml")

        ''' <summary>
        ''' Returns the element that the XAML describes.
        ''' </summary>
        Public Shared Function Load(ByVal xaml As String) As Object
            Return Create(XElement.Parse(xaml), Nothing, New Dictionary(Of String, Object))
        End Function

        Private Shared Function Create(ByVal element As XElement, ByVal component As Object, ByVal scope As Dictionary(Of String, Object)) As Object
            Dim target = Activator.CreateInstance(ElementType(element))
            Fill(target, element, component, scope)
            Return target
        End Function

        ''' <summary>
        ''' The stand-in's type of the element's name, from the presentation namespace or from
        ''' "clr-namespace:N;assembly=A".
        ''' </summary>
        Private Shared Function ElementType(ByVal element As XElement) As Type
            Dim xmlns = element.Name.NamespaceName
            Dim found As Type = Nothing
            If xmlns = Presentation Then
                found = GetType(XamlReader).Assembly.GetExportedTypes().FirstOrDefault(
                    Function(t) t.Name = element.Name.LocalName AndAlso If(t.Namespace, "").StartsWith("System.Windows"))
            ElseIf xmlns.StartsWith(ClrNamespace) Then
                found = GetType(XamlReader).Assembly.GetType(xmlns.Substring(ClrNamespace.Length).Split(";"c)(0) & "." & element.Name.LocalName)
            End If
            If found Is Nothing Then Throw New InvalidOperationException("The type " & element.Name.ToString() & " was not found.")
            Return found
        End Function

        ''' <summary>
        ''' Puts the element's attributes and children onto target; handlers are the component's
        ''' methods.
        ''' </summary>
        Friend Shared Sub Fill(ByVal target As Object, ByVal element As XElement, ByVal component As Object, ByVal scope As Dictionary(Of String, Object))
            Dim type = target.GetType()
            For Each attribute In element.Attributes()
                Dim name = attribute.Name.LocalName
                If attribute.Name = XamlName Then
                    name = "Name"
                ElseIf attribute.Name.Namespace <> XNamespace.None OrElse name.Contains(".") Then
                    Continue For
                End If
                Dim handled = type.GetEvent(name)
                If handled IsNot Nothing Then
                    Dim method = component.GetType().GetMethod(attribute.Value, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                    handled.AddEventHandler(target, [Delegate].CreateDelegate(handled.EventHandlerType, component, method))
                    Continue For
                End If
                Dim prop = type.GetProperty(name)
                If prop IsNot Nothing AndAlso prop.CanWrite Then prop.SetValue(target, FromText(attribute.Value, prop.PropertyType))
            Next

            Dim named = TryCast(target, FrameworkElement)
            If named IsNot Nothing Then
                named.NameScope = scope
                If named.Name IsNot Nothing Then scope(named.Name) = named
            End If

            For Each child In element.Elements()
                Dim dot = child.Name.LocalName.IndexOf("."c)
                If dot >= 0 Then
                    ' A property element: set when the stand-in has the property, else skipped.
                    Dim prop = type.GetProperty(child.Name.LocalName.Substring(dot + 1))
                    If prop Is Nothing Then Continue For
                    For Each value In child.Elements()
                        Assign(target, prop, Create(value, component, scope))
                    Next
                Else
                    Dim content = ContentProperty(type)
                    If content Is Nothing Then Throw New InvalidOperationException(type.Name & " takes no content.")
                    Assign(target, content, Create(child, component, scope))
                End If
            Next
        End Sub

        ''' <summary>
        ''' The property that the type's child elements go into, or Nothing.
        ''' </summary>
        Friend Shared Function ContentProperty(ByVal type As Type) As PropertyInfo
            Dim content = type.GetCustomAttribute(Of ContentPropertyAttribute)(True)
            Return If(content Is Nothing, Nothing, type.GetProperty(content.Name))
        End Function

        ''' <summary>
        ''' Adds the value to a collection property, or sets the property to it.
        ''' </summary>
        Private Shared Sub Assign(ByVal target As Object, ByVal prop As PropertyInfo, ByVal value As Object)
            Dim list = TryCast(prop.GetValue(target), IList)
            If list IsNot Nothing AndAlso Not prop.CanWrite Then
                list.Add(value)
            Else
                prop.SetValue(target, value)
            End If
        End Sub

        Private Shared Function FromText(ByVal text As String, ByVal type As Type) As Object
            If type.IsEnum Then Return [Enum].Parse(type, text)
            If type Is GetType(Color) Then Return ToColor(text)
            If type Is GetType(Brush) Then Return New SolidColorBrush With {.Color = ToColor(text)}
            Return Global.System.Convert.ChangeType(text, type, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' "#AARRGGBB".
        ''' </summary>
        Private Shared Function ToColor(ByVal text As String) As Color
            Dim argb = UInteger.Parse(text.TrimStart("#"c), NumberStyles.HexNumber)
            Return Color.FromArgb(CByte(argb >> 24), CByte((argb >> 16) And 255), CByte((argb >> 8) And 255), CByte(argb And 255))
        End Function

    End Class

End Namespace
