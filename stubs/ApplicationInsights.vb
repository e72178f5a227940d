' Stands in for Application Insights' telemetry for Windows apps: it names the collectors it is asked
' to start on the console and sends nothing anywhere.
Namespace Microsoft.ApplicationInsights

    <Flags>
    Public Enum WindowsCollectors
        Metadata = 1
        Session = 2
    End Enum

    Public Class WindowsAppInitializer

        Public Shared Function InitializeAsync(collectors As WindowsCollectors) As Task
            Console.WriteLine($"Telemetry started: {collectors}")
            Return Task.CompletedTask
        End Function

    End Class

End Namespace
