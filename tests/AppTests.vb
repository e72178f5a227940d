' Window.Current is shared, so the tests stay in one class and run one after another.
Public Class AppTests

    ''' <summary>
    ''' Being MustInherit, this page cannot be created by Activator.CreateInstance, so the stub
    ''' frame's Navigate fails and raises NavigationFailed.
    ''' </summary>
    Public MustInherit Class AbstractPage
        Inherits Page
    End Class

    <Fact>
    Public Sub LaunchShowsMainPageAndRelaunchKeepsIt()
        ' Clearing the shared window makes the stub's Launch report NotRunning, whatever an
        ' earlier test left in it.
        Window.Current.Content = Nothing
        Dim app As New App()
        app.Launch("tile=1")
        Dim frame = DirectCast(Window.Current.Content, Frame)
        Dim page = DirectCast(frame.Content, MainPage)
        Assert.Contains("x:Name=""LayoutRoot""", page.Content.ToString())
        app.Launch("tile=2")
        Assert.Same(frame, Window.Current.Content)
        Assert.Same(page, frame.Content)
    End Sub

    <Fact>
    Public Sub FailedNavigationThrowsTheAppsException()
        Window.Current.Content = Nothing
        Call New App().Launch("")
        Dim frame = DirectCast(Window.Current.Content, Frame)
        Dim e = Assert.Throws(Of Exception)(Function() frame.Navigate(GetType(AbstractPage), Nothing))
        Assert.Equal("Failed to load Page " & GetType(AbstractPage).FullName, e.Message)
    End Sub

    <Fact>
    Public Sub SuspensionLeavesNoDeferralOpen()
        ' Suspend counts the deferrals left uncompleted after the Suspending handlers run.
        Assert.Equal(0, New App().Suspend())
    End Sub

End Class
