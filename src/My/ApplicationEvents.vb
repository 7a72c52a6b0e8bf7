Namespace My
    ' The following events are available for MyApplication:
    ' Startup: Raised when the application starts, before the startup form is created.
    ' Shutdown: Raised after all application forms are closed.  This event is not raised if the application terminates abnormally.
    ' UnhandledException: Raised if the application encounters an unhandled exception.
    ' StartupNextInstance: Raised when launching a single-instance application and the application is already active. 
    ' NetworkAvailabilityChanged: Raised when the network connection is connected or disconnected.
    Partial Friend Class MyApplication
        ' Does what the forms read before Main loads: the program's folder, the settings of an
        ' earlier version, and the language file.
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            startPath = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
            If Not My.Settings.upgraded Then
                My.Settings.Upgrade()
                My.Settings.upgraded = True
            End If
            ' Mono saves a setting that still holds its default as an empty value, so the default is
            ' lost on the next start; setting each one to its value keeps it.
            For Each p As System.Configuration.SettingsProperty In My.Settings.Properties
                My.Settings(p.Name) = My.Settings(p.Name)
            Next
            If My.Settings.lang = "" Then
                Select Case Globalization.CultureInfo.CurrentUICulture.Name
                    Case "zh-CN" : My.Settings.lang = "sc"
                    Case "zh-TW" : My.Settings.lang = "tc"
                    Case Else : My.Settings.lang = Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName
                End Select
                If Not IO.File.Exists(startPath & "\langs\" & My.Settings.lang & ".xml") Then My.Settings.lang = "en"
            End If
            xdL.Load(startPath & "\langs\" & My.Settings.lang & ".xml")
            xeL = xdL("LANG_TEXT")
        End Sub
    End Class
End Namespace
