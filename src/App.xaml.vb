Imports Windows.Foundation
Imports Windows.Foundation.Collections
Imports System.Runtime.InteropServices
Imports Microsoft.ApplicationInsights
Imports Windows.ApplicationModel
Imports Windows.ApplicationModel.Activation
Imports Windows.UI.Xaml
Imports Windows.UI.Xaml.Controls
Imports Windows.UI.Xaml.Interop
Imports Windows.UI.Xaml.Navigation
Imports Windows.UI.Xaml.Markup

Partial Public NotInheritable Class App
    Inherits Application

    ''' <summary>
    ''' Initializes the singleton Application object.  This is the first line of authored code
    ''' executed, and as such is the logical equivalent of main() or WinMain().
    ''' </summary>
    Public Sub New()
        ' Starts telemetry that collects only session and metadata data, before
        ' InitializeComponent loads the XAML markup.
        WindowsAppInitializer.InitializeAsync(WindowsCollectors.Metadata Or _
                    WindowsCollectors.Session)
        Me.InitializeComponent()
    End Sub

    Protected Overrides Sub OnLaunched(e As Windows.ApplicationModel.Activation.LaunchActivatedEventArgs)
        If (Debugger.IsAttached) Then
            DebugSettings.EnableFrameRateCounter = False
        End If

        ' TryCast yields Nothing when the window holds no Frame yet, as on a first launch.
        Dim rootFrame As Frame = TryCast(Window.Current.Content, Frame)

        ' Do not repeat app initialization when the Window already has content,
        ' just ensure that the window is active
        If rootFrame Is Nothing Then
            ' Create a Frame to act as the navigation context and navigate to the first page
            rootFrame = New Frame()

            ' The handler is attached only when the frame is created, so a relaunch never
            ' registers it twice.
            AddHandler rootFrame.NavigationFailed, AddressOf OnNavigationFailed

            If e.PreviousExecutionState = ApplicationExecutionState.Terminated Then
            End If

            ' Place the frame in the current Window
            Window.Current.Content = rootFrame
        End If

        ' A page already on the frame is kept, so the launch arguments reach MainPage only when
        ' the frame is empty.
        If rootFrame.Content Is Nothing Then
            ' When the navigation stack isn't restored navigate to the first page,
            ' configuring the new page by passing required information as a navigation
            ' parameter
            rootFrame.Navigate(GetType(MainPage), e.Arguments)
        End If
        ' Ensure the current window is active
        Window.Current.Activate()
    End Sub

    ''' <summary>
    ''' Invoked when Navigation to a certain page fails
    ''' </summary>
    ''' <param name="sender">The Frame which failed navigation</param>
    ''' <param name="e">Details about the navigation failure</param>
    Private Sub OnNavigationFailed(sender As Object, e As NavigationFailedEventArgs)
        ' Any failed navigation becomes an exception naming the page type that could not load.
        Throw New Exception("Failed to load Page " + e.SourcePageType.FullName)
    End Sub

    ''' <summary>
    ''' Invoked when application execution is being suspended.  Application state is saved
    ''' without knowing whether the application will be terminated or resumed with the contents
    ''' of memory still intact.
    ''' </summary>
    ''' <param name="sender">The source of the suspend request.</param>
    ''' <param name="e">Details about the suspend request.</param>
    Private Sub OnSuspending(sender As Object, e As SuspendingEventArgs) Handles Me.Suspending
        Dim deferral As SuspendingDeferral = e.SuspendingOperation.GetDeferral()
        deferral.Complete()
    End Sub

End Class
