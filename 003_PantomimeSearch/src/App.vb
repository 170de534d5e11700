''' <summary>
''' Makes a new Page the root visual when the application starts.
''' </summary>
Public Class App
    Inherits Application

    Private Sub Application_Startup(ByVal o As Object, ByVal e As StartupEventArgs) Handles Me.Startup
        Me.RootVisual = New Page()
    End Sub

End Class
