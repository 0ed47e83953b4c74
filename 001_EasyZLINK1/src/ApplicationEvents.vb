Imports System.IO

Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.EasyZLINK1.My.MyProject.Forms.Procedura_guidata
        End Sub

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Avvio()
        End Sub

        ''' <summary>
        ''' Impostazioni d'avvio, prima che il form sia creato (le chiamano anche i test):
        ''' inifile è EasyZLINK1.ini accanto all'exe, dove stanno anche i cataloghi.
        ''' </summary>
        Friend Shared Sub Avvio()
            inifile = Path.Combine(Path.GetDirectoryName(GetType(MyApplication).Assembly.Location), "EasyZLINK1.ini")
        End Sub

    End Class

End Namespace
