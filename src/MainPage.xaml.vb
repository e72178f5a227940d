' First page the root frame shows on launch; adds no members of its own.
Imports Windows.UI.Xaml.Controls

Public NotInheritable Class MainPage
    Inherits Page

End Class
