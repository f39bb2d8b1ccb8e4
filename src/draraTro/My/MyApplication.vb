Namespace My

    ' The following events are available for MyApplication:
    ' 
    ' Startup: Raised when the application starts, before the startup form is created.
    ' Shutdown: Raised after all application forms are closed.  This event is not raised if the application terminates abnormally.
    ' UnhandledException: Raised if the application encounters an unhandled exception.
    ' StartupNextInstance: Raised when launching a single-instance application and the application is already active. 
    ' NetworkAvailabilityChanged: Raised when the network connection is connected or disconnected.
    Partial Friend Class MyApplication
        Protected Overrides Function OnInitialize(commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean

            ' 4800 ms keeps the splash screen up at least 4.8 seconds. It must be set before the
            ' base call, which shows the splash screen and starts that timer.
            MinimumSplashScreenDisplayTime = 4800
            Return MyBase.OnInitialize(commandLineArgs)
        End Function

        ''' <summary>
        ''' The program writes and reads its comma-separated lists of numbers in the current culture,
        ''' so numbers take "." as the decimal separator whatever the regional settings.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim Cultura As Globalization.CultureInfo = CType(Globalization.CultureInfo.CurrentCulture.Clone(), Globalization.CultureInfo)
            Cultura.NumberFormat = Globalization.CultureInfo.InvariantCulture.NumberFormat
            Threading.Thread.CurrentThread.CurrentCulture = Cultura
            Globalization.CultureInfo.DefaultThreadCurrentCulture = Cultura
        End Sub

        ''' <summary>
        ''' e.ExitApplication stays at its default of True, so the application still closes once
        ''' this message is dismissed.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            MsgBox("Ha ocurrido un error inesperado. Puede intentar guardar la información. Intente deshacer la última acción o verifique el tipo de dato ingresado " & vbCrLf & "Tipo de error: " & e.Exception.Message & vbCrLf & "Fuente:" & e.Exception.Source & "Inner exception: " & If(e.Exception.InnerException IsNot Nothing, e.Exception.InnerException.Message, "") & "Método causante: " & e.Exception.TargetSite.Name, vbCritical, "Error no controlado :(")
        End Sub


    End Class

End Namespace
