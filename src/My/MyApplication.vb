' Keeps the splash screen visible for at least two seconds, then hands off to the framework's
' standard initialization and returns its result.
Namespace My
Partial Friend Class MyApplication

    Protected Overrides Function OnInitialize(ByVal commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean

        ' minimum splash screen display time (milliseconds)
        Me.MinimumSplashScreenDisplayTime = 2000

        Return MyBase.OnInitialize(commandLineArgs)

    End Function

End Class
End Namespace
