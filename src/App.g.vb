' Holds what the XAML compiler would generate from App.xaml: the program's entry point and InitializeComponent.
Imports Windows.UI.Xaml

Partial Class App

    Public Shared Sub Main()
        Application.Start(Function(p) New App())
    End Sub

    Private Sub InitializeComponent()
        Application.LoadComponent(Me, New Uri("ms-appx:///App.xaml"))
    End Sub

End Class
