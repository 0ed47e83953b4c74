Imports System.IO
Imports WindowsApplication1

''' <summary>
''' Each test here changes a value in the GENERAL section of the program's INI file, checks it
''' through a new main form, and then puts the value back in a Finally block, so later tests and
''' starts read the defaults again.
''' </summary>
Public Class S401MenuTests

    ''' <summary>
    ''' Writes the key under GENERAL in the file at globals.pathFileIni. The tests use it to reset
    ''' the language, working folder and update feed they change.
    ''' </summary>
    Private Shared Sub SetIni(key As String, value As String)
        clsINI.INI_SCRIVI(globals.pathFileIni, "GENERAL", key, value)
    End Sub

    <Fact>
    Public Sub LanguageIsSavedAndAppliedAtTheNextStart()
        Ui.Reset()
        Dim f = Ui.StartS401()
        Try
            ' Cancel changes nothing
            Ui.OnDialog(Sub(d) DirectCast(d, frmSelezioneLinguaggio).btnExit.PerformClick())
            Ui.Run(Sub() f.ToolStripMenuItem3.PerformClick())
            Assert.Equal("en", clsINI.INI_LEGGI(globals.pathFileIni, "GENERAL", "LANGUAGE", ""))
            ' Italiano, OK: saved, with the restart notice
            Ui.OnDialog(Sub(d)
                            Dim l = DirectCast(d, frmSelezioneLinguaggio)
                            l.cmbL.SelectedIndex = 0
                            l.btnOK.PerformClick()
                        End Sub)
            ' Answers the restart notice that follows the language dialog. Assert.Single then
            ' checks that this was the only message box.
            Ui.Answer(True)
            Ui.Run(Sub() f.ToolStripMenuItem3.PerformClick())
            Assert.Equal("it", clsINI.INI_LEGGI(globals.pathFileIni, "GENERAL", "LANGUAGE", ""))
            Assert.Single(Ui.Messages)
            ' A new main form reads the saved language at its start, so its status text comes out
            ' in Italian.
            f = Ui.StartS401()
            Assert.Equal("Non connesso", Ui.Run(Function() f.txtStato.Text))
        Finally
            ' Put back even when an assertion fails. The start after it then checks that "en"
            ' gives the English status text again.
            SetIni("LANGUAGE", "en")
        End Try
        f = Ui.StartS401()
        Assert.Equal("Not connected", Ui.Run(Function() f.txtStato.Text))
    End Sub

    <Fact>
    Public Sub WorkingFolderIsSavedAndUsedByTheNextDialog()
        Ui.Reset()
        Dim f = Ui.StartS401()
        ' The temp folder without its trailing separator is the form compared both with the stored
        ' WORKING DIR and with the folder the next file dialog opens in.
        Dim dir = Path.GetTempPath().TrimEnd(Path.DirectorySeparatorChar)
        Try
            Ui.AnswerFileDialog(dir)
            Ui.Run(Sub() f.ToolStripMenuItem4.PerformClick())
            Assert.Equal(dir, clsINI.INI_LEGGI(globals.pathFileIni, "GENERAL", "WORKING DIR", ""))
            f = Ui.StartS401Offline()
            ' Nothing cancels the load dialog. The test only needs the folder the dialog opened
            ' in, which AnswerFileDialog records in LastDialogFolder.
            Ui.AnswerFileDialog(Nothing)
            Ui.Run(Sub()
                       f.btnModCfg.PerformClick()
                       f.btnLoadFile.PerformClick()
                   End Sub)
            Assert.Equal(dir, Ui.LastDialogFolder)
        Finally
            SetIni("WORKING DIR", "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes a one-entry XML feed with the given version and points UPDATE and UPDATE-NAME at it.
    ''' It queues one answer per expected message box, runs the update check and compares the first
    ''' message recorded, then clears both keys.
    ''' </summary>
    Private Sub CheckFeed(version As String, expected As String, ParamArray answers As Boolean())
        Ui.Reset()
        Dim f = Ui.StartS401()
        Dim feed = Path.Combine(Path.GetTempPath(), "s401feed.xml")
        File.WriteAllText(feed, "<easys401><version>" & version & "</version><url>https://localhost/none</url></easys401>")
        SetIni("UPDATE", feed)
        SetIni("UPDATE-NAME", "easys401")
        Try
            For Each a In answers
                Ui.Answer(a)
            Next
            Ui.Run(Sub() f.ToolStripMenuItem6.PerformClick())
            ' Assert.True with a message, rather than Assert.Equal, so a failure shows every
            ' recorded message, joined by " | ".
            Assert.True(expected = Ui.Messages(0), String.Join(" | ", Ui.Messages))
        Finally
            SetIni("UPDATE", "")
            SetIni("UPDATE-NAME", "")
        End Try
    End Sub

    <Fact>
    Public Sub UpdateCheckComparesTheFeedWithTheProgramVersion()
        Dim v = GetType(Procedura_guidata).Assembly.GetName().Version
        ' The feed version is "v" followed by Major, Minor and Build with no separators, so 1.2.3
        ' gives "v123". An equal version expects versioneAggiornata. Build+1 gives "v124", expects
        ' nuovaVersione and is answered Cancel. "x" expects Aggiornamento first, with two OK
        ' answers queued.
        CheckFeed(String.Format("v{0}{1}{2}", v.Major, v.Minor, v.Build), WindowsApplication1.My.Resources.versioneAggiornata, True)
        CheckFeed(String.Format("v{0}{1}{2}", v.Major, v.Minor, v.Build + 1), WindowsApplication1.My.Resources.nuovaVersione, False)
        CheckFeed("x", WindowsApplication1.My.Resources.Aggiornamento, True, True)
    End Sub

End Class
