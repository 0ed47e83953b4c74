Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            InitApplication()
        End Sub

        ''' <summary>
        ''' Imposta i percorsi e la versione dichiarati in globals e carica i cataloghi di moduli e
        ''' funzioni, prima che la finestra principale sia creata.
        ''' </summary>
        Friend Shared Sub InitApplication()
            pathExe = IO.Path.GetDirectoryName(GetType(MyApplication).Assembly.Location)
            pathFileIni = IO.Path.Combine(pathExe, "application.ini")
            pathFileDefaultCfg = IO.Path.Combine(pathExe, "default.s401")
            currentVersion = GetType(MyApplication).Assembly.GetName().Version
            clsModuleIniList.Load(pathFileIni)
            clsFunzioneIniList.Load(pathFileIni)
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WindowsApplication1.Procedura_guidata
        End Sub

    End Class

End Namespace
