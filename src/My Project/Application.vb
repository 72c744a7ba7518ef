Namespace My

    ''' <summary>
    ''' The start: the settings are read before any form, the splash shows while Main loads, and
    ''' the argument /test opens the time-format check instead of Main.
    ''' </summary>
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(ApplicationServices.AuthenticationMode.Windows)
            Me.EnableVisualStyles = True
            Me.ShutdownStyle = ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Function OnInitialize(commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
            LoadConfig()
            Return MyBase.OnInitialize(commandLineArgs)
        End Function

        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = New Global.lorveTo.SplashScreen
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            If CommandLineArgs.Contains("/test") Then Me.MainForm = New Test Else Me.MainForm = New Main
        End Sub

    End Class

End Namespace
