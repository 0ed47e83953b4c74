Imports System.IO
Imports WindowsApplication1

''' <summary>S401 configuration files: load, save on the loaded and on the completed page, change.</summary>
Public Class S401FileTests

    ''' <summary>
    ''' A configuration with every kind of entry, as the program writes it: settings off their defaults,
    ''' a DIP-switch module and Z-USER at 248, numeric (long, float scale and offset, average) and boolean
    ''' (inverted) readings, a function over two readings with thresholds, a boolean and a numeric write.
    ''' </summary>
    Public Const Full As String = "[CONFIGURATION]
MODEL=0
AUTOSCROLL_ONOFF=On,1
AUTOSCROLL=5
DISPLAY CONTRAST=12
NUM MEASURES DISPLAYED=3,2
LANGUAGE=Italiano,0
MODBUS MASTER BAUD=19200,5
MODBUS MASTER PARITY=Even,1
MODBUS MASTER TIMEOUT=300
MODBUS MASTER DELAY=40
MODBUS ON=On,1
MODBUS BAUD=57600 baud,1
MODBUS PARITY=Odd,2
MODBUS ADDR=17
MODBUS DELAY=3
PASSWORD MENU=42
[MODBUS MASTER BUS CONFIGURATION]
0=ZC-IO8,3
1=Z-USER,248
[READS CONFIGURATION]
0=CNT1;m3;ZC-IO8 ADDR = 3;CNT1;3;10;1;True;False;True;-2;2,5;2;False;True
1=DI1;;ZC-IO8 ADDR = 3;DI1;1;0;0;False;False;False;0;1;0;True;True
2=USR-HREG;bar;Z-USER ADDR = 248;USR-HREG;3;0;0;False;True;False;1,5;10;1;False;False
[FUNCTIONS CONFIGURATION]
0=SUM;kg;ADD;4;1;CNT1;2;USR-HREG;2;;0;False;False;0;1;True;100;0;True;5;0;False;0;0;False;0;0;False;True;2
[WRITES CONFIGURATION]
0=Function SUM;ZC-IO8 ADDR = 3;DO1;0;0;0;0;True;0;0;0
1=Reading CNT1;ZC-IO8 ADDR = 3;CNT1-SET;1;10;0;1;False;0;0;0"

    Public Shared Function TempFile() As String
        Return Path.Combine(Path.GetTempPath(), "s401-" & Guid.NewGuid().ToString("N") & ".s401")
    End Function

    ''' <summary>Full in a new file.</summary>
    Public Shared Function FullFile() As String
        Dim p = TempFile()
        File.WriteAllText(p, Full & vbLf)
        Return p
    End Function

    ''' <summary>From the configuration menu: Open configuration, Load from file, the dialog answered with path.</summary>
    Public Shared Sub LoadFile(f As Procedura_guidata, path As String)
        Ui.AnswerFileDialog(path)
        Ui.Run(Sub()
                   f.btnModCfg.PerformClick()
                   f.btnLoadFile.PerformClick()
                   Assert.Same(f.TabPage16, f.TabControl1.TabPages(0))
               End Sub)
    End Sub

    ''' <summary>Save on the page shown now (button b), the dialog answered with a new file; its lines.</summary>
    Private Shared Function Save(b As Button) As String()
        Dim p = TempFile()
        Ui.AnswerFileDialog(p)
        Ui.Run(Sub() b.PerformClick())
        Return File.ReadAllLines(p)
    End Function

    <Fact>
    Public Sub LoadedConfigurationIsSavedAndChangedWithEveryValueInPlace()
        Ui.Reset()
        Dim f = Ui.StartS401Offline()
        Ui.Run(Sub()
                   Assert.False(f.btnTestCfg.Enabled)
                   Assert.False(f.btnLoadS311A.Enabled)
               End Sub)
        Dim loaded = FullFile()
        LoadFile(f, loaded)
        Dim expected = File.ReadAllLines(loaded)
        Assert.Equal(expected, Save(f.btnSaveCfgFile2))
        ' Change: the wizard on the loaded configuration, functions and writes accepted, to the completed page
        Ui.Answer(True)
        Ui.Answer(True)
        Ui.Run(Sub()
                   f.btnChangeCfg.PerformClick()
                   Assert.Equal("19200", f.cmbModBusMasterBaud.Text)
                   For i = 1 To 9
                       If f.TabControl1.TabPages(0) IsNot f.TabPage14 Then f.btnAvanti.PerformClick()
                   Next
                   Assert.Same(f.TabPage14, f.TabControl1.TabPages(0))
               End Sub)
        Assert.Empty(Ui.Messages.Except({WindowsApplication1.My.Resources.msgConfermaFunzioni, WindowsApplication1.My.Resources.msgConfermaScritture}))
        Assert.Equal(expected, Save(f.btnSaveCfgFile))
    End Sub

End Class
