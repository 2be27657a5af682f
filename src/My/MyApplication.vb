Namespace My
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ImageSafeInterface.frmMain
        End Sub

        ''' <summary>
        ''' Sets the paths and settings that frmMain_Load and the settings dialog read, and writes the
        ''' shortcut files. The trial's expiry date is left unset.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            g_strApplicationPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            g_arrFieldFormats = New ArrayList

            g_strPredefinedFormatPath = g_strApplicationPath & "\Formats"
            g_strFormatFilePathInUse = g_strPredefinedFormatPath & "\FormatInUse.imagesafe"
            g_strFormatFilePath = g_strPredefinedFormatPath & "\Format.imagesafe"

            g_strPredefinedMSRFormatPath = g_strApplicationPath & "\MSR Formats"
            g_strMSRFormatFilePathInUse = g_strPredefinedMSRFormatPath & "\MSRFormatInUse.imagesafe"
            g_strMSRFormatFilePath = g_strPredefinedMSRFormatPath & "\MSR Format.imagesafe"

            g_strImageSettingFilePath = g_strApplicationPath & "\ImageSetting.imagesafe"

            GetDeviceTimeouts()
            CreateDesktopShortcut()
            CreateStartUpShortcut()
        End Sub

    End Class
End Namespace
