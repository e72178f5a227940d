' Holds what the XAML compiler would generate from MainPage.xaml: InitializeComponent, which loads its layout.
Imports Windows.UI.Xaml

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated>
Partial Class MainPage

    Private Sub InitializeComponent()
        Application.LoadComponent(Me, New Uri("ms-appx:///MainPage.xaml"))
    End Sub

End Class
