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

    ''' <summary>The next file dialog (Open or Save) is answered with the file path.</summary>
    Public Sub AnswerFile(path As String)
        Ui.OnDialog(Sub(d)
                        For Each c As Control In d.Controls
                            If c.GetType() Is GetType(ComboBox) AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = path
                        Next
                        For Each c As Control In d.Controls
                            If TypeOf c Is Button AndAlso (c.Text = "Open" OrElse c.Text = "Save") Then DirectCast(c, Button).PerformClick()
                        Next
                    End Sub)
    End Sub

    ''' <summary>On the UI thread: Home, Configuration on the main menu, then Next up to the page of stato.</summary>
    Public Sub GoToPage(f As Procedura_guidata, stato As StatiWizard)
        f.ButtonHome.PerformClick()
        f.btnStartConfigurazione.PerformClick()
        For i As Integer = StatiWizard.CONFIGURAZIONE + 1 To stato
            f.btnAvanti.PerformClick()
        Next
    End Sub

    Public Sub LoadConfig(f As Procedura_guidata, path As String)
        AnswerFile(path)
        Ui.Run(Sub()
                   GoToPage(f, StatiWizard.CONFIGURAZIONE)
                   f.btnLoadFile.PerformClick()
               End Sub)
    End Sub

    Public Sub SaveConfig(f As Procedura_guidata, path As String)
        AnswerFile(path)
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

    ''' <summary>
    ''' The device stand-in (stubs/ModbusSlave) on the far end of a socat pty pair whose near end,
    ''' Port, the program opens: 9600 baud, 2 stop bits, address 1, answering as the Z-LINK1
    ''' (registers 0 and 1: deviceID_ZLINK1 and firmware 7). Data is its data file ("N=V" lines,
    ''' read again when changed), Dump the file where it writes its registers.
    ''' </summary>
    Public Class StandIn
        Implements IDisposable
        Public ReadOnly Port As String
        Public ReadOnly Data As String = IO.Path.GetTempFileName()
        Public ReadOnly Dump As String = IO.Path.GetTempFileName() & ".dump"
        Private ReadOnly socat, slave As Process

        Public Sub New(n As Integer, ParamArray regs() As String)
            Port = "/dev/ttyUSB" & n
            Dim dev = "/tmp/zlink-dev" & n
            For Each link In {Port, dev}
                IO.File.Delete(link) ' left by an earlier run, it may point at a pty reused since
            Next
            socat = Process.Start(New ProcessStartInfo("socat", String.Format("pty,raw,echo=0,link={0} pty,raw,echo=0,link={1}", Port, dev)) With {.UseShellExecute = False})
            Dim until = Date.Now.AddSeconds(10)
            Do Until (IO.File.Exists(Port) AndAlso IO.File.Exists(dev)) OrElse Date.Now > until
                Threading.Thread.Sleep(50)
            Loop
            IO.File.WriteAllLines(Data, regs)
            Dim root = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
            Dim exe = IO.Path.Combine(root, "stubs", "ModbusSlave", "bin", "Debug", "net48", "ModbusSlave.exe")
            slave = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} --peer {2} --baud 9600 --stopbits 2 --size 4096 --reg 0=0x5A31 --reg 1=7 --data {3} --dump {4}",
                                                                             exe, dev, Port, Data, Dump)) With {.UseShellExecute = False})
            Do Until IO.File.Exists(Dump) OrElse Date.Now > until
                Threading.Thread.Sleep(50)
            Loop
        End Sub

        ''' <summary>The stand-in's register r as last dumped (0 when not listed).</summary>
        Public Function Reg(r As Integer) As Integer
            For Each l In IO.File.ReadAllLines(Dump)
                If l.StartsWith(r & "=") Then Return CInt(l.Substring(l.IndexOf("=") + 1))
            Next
            Return 0
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' socat is ended with SIGTERM so that it removes its links; the stand-in ends with the pair
            Process.Start("kill", CStr(socat.Id)).WaitForExit()
            For Each p In {socat, slave}
                If Not p.WaitForExit(5000) Then p.Kill()
            Next
        End Sub
    End Class

End Module
