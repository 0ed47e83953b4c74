Imports EasyZLINK1

''' <summary>
''' Start of the Z-LINK1 program for the tests (as its start does), its file dialogs answered,
''' and the configuration pages reached through the form's own buttons.
''' </summary>
Public Module ZLinkUi

    Private started As Boolean

    ''' <summary>Runs the program's start settings once and builds a new main form, shown on its main menu.</summary>
    Public Function StartZLink() As EasyZLINK1.Procedura_guidata
        Return Ui.Run(Function()
                          If Not started Then
                              EasyZLINK1.My.MyApplication.Avvio()
                              started = True
                          End If
                          If EasyZLINK1.My.MyProject.Forms.m_Procedura_guidata IsNot Nothing Then
                              EasyZLINK1.My.MyProject.Forms.Procedura_guidata = Nothing
                          End If
                          Dim f = EasyZLINK1.My.MyProject.Forms.Procedura_guidata
                          f.Show()
                          Return f
                      End Function)
    End Function

    ''' <summary>On the UI thread: Home, Configuration on the main menu, then Next up to the page of stato.</summary>
    Public Sub GoToPage(f As Procedura_guidata, stato As StatiWizard)
        f.ButtonHome.PerformClick()
        f.btnStartConfigurazione.PerformClick()
        For i As Integer = StatiWizard.CONFIGURAZIONE + 1 To stato
            f.btnAvanti.PerformClick()
        Next
    End Sub

    Public Sub LoadConfig(f As Procedura_guidata, path As String)
        Ui.AnswerFileDialog(path)
        Ui.Run(Sub()
                   GoToPage(f, StatiWizard.CONFIGURAZIONE)
                   f.btnLoadFile.PerformClick()
               End Sub)
    End Sub

    Public Sub SaveConfig(f As Procedura_guidata, path As String)
        Ui.AnswerFileDialog(path)
        Ui.Run(Sub()
                   GoToPage(f, StatiWizard.CONFIGFINE)
                   f.btnSaveCfgFile.PerformClick()
               End Sub)
    End Sub

    ''' <summary>The sample configuration shipped beside the exe.</summary>
    Public Function SamplePath() As String
        Return IO.Path.Combine(IO.Path.GetDirectoryName(globalsZLINK1.inifile), "esempio.zl1")
    End Function

    Public Function TempCfg() As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), "zlink-" & Guid.NewGuid().ToString("N") & ".zl1")
    End Function

    ''' <summary>The rows of a point list as "source > destination".</summary>
    Public Function Rows(l As ucZLINKlist) As String()
        Return Ui.Run(Function() l.lst.Items.Cast(Of ListViewItem)().Select(Function(it) it.SubItems(0).Text & " > " & it.SubItems(1).Text).ToArray())
    End Function

    ''' <summary>The control that the wizard shows now holds c.</summary>
    Public Function Shows(f As Procedura_guidata, c As Control) As Boolean
        Return f.TabControl1.TabCount = 1 AndAlso f.TabControl1.TabPages(0).Contains(c)
    End Function

    ''' <summary>
    ''' A copy of the sample configuration with nd digital and na analog points named D1.. and A1..
    ''' (each a copy of the sample's first point of its kind).
    ''' </summary>
    Public Function ConfigWith(nd As Integer, na As Integer) As String
        Dim sample = SamplePath()
        Dim f = TempCfg()
        IO.File.Copy(sample, f)
        Dim sections = {"DIGITAL ", "ANALOG "}
        Dim counts = {nd, na}
        For s As Integer = 0 To 1
            Dim src = sections(s) & "1"
            WindowsApplication1.clsINI.INI_SCRIVI(f, "CONFIGURATION", sections(s) & "POINTS", counts(s))
            For i As Integer = 1 To counts(s)
                For Each k In WindowsApplication1.clsINI.INI_LEGGI(sample, src)
                    WindowsApplication1.clsINI.INI_SCRIVI(f, sections(s) & i, k, If(k = "SRC NAME", sections(s)(0) & i, WindowsApplication1.clsINI.INI_LEGGI(sample, src, k, "")))
                Next
            Next
        Next
        Return f
    End Function

    ''' <summary>Manual search on port: Connect on the main menu, the port chosen, Next.</summary>
    Public Sub Connect(f As Procedura_guidata, port As String)
        Ui.Run(Sub()
                   f.ButtonHome.PerformClick()
                   f.btnRicercaMan.PerformClick()
                   f.cmbModbusCom.SelectedItem = port
                   f.btnAvanti.PerformClick()
               End Sub)
    End Sub

    ''' <summary>The device stand-in started as a Z-LINK1 (9600 baud, 2 stop bits, address 1, firmware 7).</summary>
    Public Function StandIn(tty As Integer, Optional extraArgs As String = "") As DeviceStandIn
        Return New DeviceStandIn(tty, baud:=9600, extraArgs:="--stopbits 2 --mode zlink1 --fw 7 " & extraArgs)
    End Function

End Module
