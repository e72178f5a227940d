' Stands in for the Windows app platform (Windows.UI.Xaml, Windows.ApplicationModel): only what the app
' calls, no drawing and no XAML engine. Its window writes what it shows to the console instead of drawing it.
Imports Windows.ApplicationModel
Imports Windows.ApplicationModel.Activation
Imports Windows.UI.Xaml.Controls
Imports Windows.UI.Xaml.Navigation

Namespace Windows.UI.Xaml
    Public Class Application
        Public ReadOnly Property DebugSettings As New DebugSettings
        Public Event Suspending As EventHandler(Of SuspendingEventArgs)

        Protected Overridable Sub OnLaunched(args As LaunchActivatedEventArgs)
        End Sub

        ' Launches the app with the command line, then with each line read, and suspends it at the end of input.
        Public Shared Sub Start(callback As Func(Of Object, Application))
            Dim app = callback(Nothing)
            app.Launch(String.Join(" ", Environment.GetCommandLineArgs().Skip(1)))
            Dim line = Console.ReadLine()
            Do Until line Is Nothing
                app.Launch(line)
                line = Console.ReadLine()
            Loop
            Console.WriteLine($"Suspended: {app.Suspend()} deferrals left open")
        End Sub

        Public Sub Launch(arguments As String)
            ' Unlike the platform, which reports how the app last ended, this stub reports Running
            ' if the window already has content and NotRunning otherwise, so it never gives
            ' Terminated.
            OnLaunched(New LaunchActivatedEventArgs With {.Arguments = arguments,
                .PreviousExecutionState = If(Window.Current.Content Is Nothing, ApplicationExecutionState.NotRunning, ApplicationExecutionState.Running)})
        End Sub

        Public Function Suspend() As Integer
            Dim e As New SuspendingEventArgs
            RaiseEvent Suspending(Me, e)
            Return e.SuspendingOperation.Deferrals.Where(Function(d) Not d.Completed).Count
        End Function

        Public Shared Sub LoadComponent(component As Object, resourceLocator As Uri)
            ' Unlike the platform, which builds the objects the markup describes, this stub only
            ' reads the file as XML and, for a Page, stores the root element as its Content.
            Dim root = XDocument.Load(Path.Combine(AppContext.BaseDirectory, resourceLocator.AbsolutePath.TrimStart("/"c))).Root
            If TypeOf component Is Page Then DirectCast(component, Page).Content = root
        End Sub

    End Class

    Public Class DebugSettings
        Public Property EnableFrameRateCounter As Boolean
    End Class

    Public Class Window
        Public Shared ReadOnly Property Current As New Window
        Public Property Content As Object

        Public Sub Activate()
            Dim page As Page = DirectCast(Content, Frame).Content
            Dim names = DirectCast(page.Content, XElement).DescendantsAndSelf().Attributes(XName.Get("Name", "http://schemas.microsoft.com/winfx/2006/xaml"))
            Console.WriteLine($"Window shows {page.GetType().Name}: {String.Join(", ", names.Select(Function(a) a.Value))}")
        End Sub

    End Class
End Namespace

Namespace Windows.UI.Xaml.Controls
    Public Class Page
        Public Property Content As Object
    End Class

    Public Class Frame
        Public Property Content As Object
        Public Event NavigationFailed As EventHandler(Of NavigationFailedEventArgs)

        Public Function Navigate(sourcePageType As Type, parameter As Object) As Boolean
            Try
                Content = Activator.CreateInstance(sourcePageType)
                Return True
            Catch
                RaiseEvent NavigationFailed(Me, New NavigationFailedEventArgs With {.SourcePageType = sourcePageType})
                Return False
            End Try
        End Function

    End Class
End Namespace

Namespace Windows.UI.Xaml.Navigation
    Public Class NavigationFailedEventArgs
        Public Property SourcePageType As Type
    End Class
End Namespace

Namespace Windows.ApplicationModel.Activation
    Public Enum ApplicationExecutionState
        NotRunning
        Running
        Terminated = 3
    End Enum

    Public Class LaunchActivatedEventArgs
        Public Property Arguments As String
        Public Property PreviousExecutionState As ApplicationExecutionState
    End Class
End Namespace

Namespace Windows.ApplicationModel
    Public Class SuspendingEventArgs
        Public ReadOnly Property SuspendingOperation As New SuspendingOperation
    End Class

    Public Class SuspendingOperation
        Friend ReadOnly Deferrals As New List(Of SuspendingDeferral)

        Public Function GetDeferral() As SuspendingDeferral
            GetDeferral = New SuspendingDeferral
            Deferrals.Add(GetDeferral)
        End Function
    End Class

    Public Class SuspendingDeferral
        Friend Completed As Boolean

        Public Sub Complete()
            Completed = True
        End Sub
    End Class
End Namespace
