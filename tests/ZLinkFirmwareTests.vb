Imports EasyZLINK1

''' <summary>The Z-LINK1 firmware update (stand-in as a Z-LINK1 with its bootloader on /dev/ttyUSB70-74).</summary>
Public Class ZLinkFirmwareTests

    Private Shared Function Z1(tty As Integer, fw As Integer) As DeviceStandIn
        ' Runs at 9600 baud with two stop bits, in zlink1 mode with firmware number fw. After a
        ' search, that number shows as txtFWVersion; for example, fw 3 shows "3".
        Return New DeviceStandIn(tty, baud:=9600, extraArgs:="--stopbits 2 --mode zlink1 --fw " & fw)
    End Function

    Private Shared Function Sample() As String
        ' Walks up from the test binaries' directory, one parent at a time, until a directory
        ' holds stubs/zlink1.hex, and returns that file's path.
        Dim d = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until IO.File.Exists(IO.Path.Combine(d.FullName, "stubs", "zlink1.hex"))
            d = d.Parent
        Loop
        Return IO.Path.Combine(d.FullName, "stubs", "zlink1.hex")
    End Function

    ''' <summary>Firmware update on the main menu; the search ends on the firmware page (or back on the main menu).</summary>
    Private Shared Sub Search(f As Procedura_guidata)
        Ui.Run(Sub()
                   f.ButtonHome.PerformClick()
                   f.btnUpdateFirmware.PerformClick()
               End Sub)
        Dim until = Date.Now.AddSeconds(90)
        ' Waits up to 90 seconds while the automatic search bar is shown. Once it is hidden, the
        ' search has ended on whichever page it reached, and the caller checks which.
        Do While Ui.Run(Function() ZLinkUi.Shows(f, f.pBarRicercaAut)) AndAlso Date.Now < until
            Ui.Pump(200)
        Loop
    End Sub

    ''' <summary>Select HEX file, answered with path.</summary>
    Private Shared Sub SelectFile(f As Procedura_guidata, path As String)
        ' The file dialog's answer is set before the click that opens the dialog.
        Ui.AnswerFileDialog(path)
        Ui.Run(Sub() f.btnSelectFWUpdate.PerformClick())
    End Sub

    <Fact>
    Public Sub FirmwareIsUpdatedThroughTheFirmwarePage()
        Using dev = Z1(70, 3)
            Ui.Reset()
            Dim f = ZLinkUi.StartZLink()
            Search(f)
            Ui.Run(Sub()
                       Assert.True(ZLinkUi.Shows(f, f.btnSendUpdateFw))
                       Assert.Equal(dev.PortName, f.cmbModbusCom.SelectedItem)
                       Assert.Equal("3", f.txtFWVersion.Text)
                   End Sub)

            ' a corrupted copy is refused, the sample is taken
            Dim bad = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"), "zlink1.hex")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(bad))
            ' One character of one record is changed. The altered file must be refused: the send
            ' button stays disabled and HexFail follows ConnessoaZ.
            IO.File.WriteAllText(bad, IO.File.ReadAllText(Sample()).Replace(":04008000000C5A31E5", ":04008000000D5A31E5"))
            SelectFile(f, bad)
            Assert.False(Ui.Run(Function() f.btnSendUpdateFw.Enabled))
            Assert.Equal({EasyZLINK1.My.Resources.ConnessoaZ, EasyZLINK1.My.Resources.HexFail}, Ui.Messages)
            Ui.Reset()
            SelectFile(f, Sample())
            Ui.Run(Sub()
                       Assert.True(f.btnSendUpdateFw.Enabled)
                       ' The sample's code, 12, is the version the device reports after the
                       ' update.
                       Assert.Equal("12", f.txtFwCode.Text)
                   End Sub)

            ' confirmed: erase (bar 0-30) and programming (30-100), then the reset
            Ui.Answer(True)
            Ui.Run(Sub() f.btnSendUpdateFw.PerformClick())
            Dim bars As New List(Of Integer)
            Dim until = Date.Now.AddSeconds(60)
            ' The bar is sampled every 100 ms until the warning and result messages have both
            ' arrived or 60 seconds pass.
            Do While Ui.Messages.Count < 2 AndAlso Date.Now < until
                Ui.Pump(100)
                bars.Add(Ui.Run(Function() f.barUpdate.Value))
            Loop
            Assert.Equal({EasyZLINK1.My.Resources.UpdateWarn, EasyZLINK1.My.Resources.UpdateOk}, Ui.Messages)
            ' Values strictly inside each range show that both the erase phase and the programming
            ' phase were seen in progress, not only at their ends.
            Assert.Contains(bars, Function(v) v > 0 AndAlso v < 30)
            Assert.Contains(bars, Function(v) v > 30 AndAlso v < 100)

            ' the Z-LINK1 now runs the programmed build
            Search(f)
            Assert.Equal("12", Ui.Run(Function() f.txtFWVersion.Text))
        End Using
    End Sub

    <Fact>
    Public Sub StopEndsTheUpdateAndTheBootloaderIsFoundThen()
        Using dev = Z1(72, 3)
            Ui.Reset()
            Dim f = ZLinkUi.StartZLink()
            Search(f)
            SelectFile(f, Sample())
            Ui.Answer(True)
            Ui.Run(Sub() f.btnSendUpdateFw.PerformClick())
            Dim until = Date.Now.AddSeconds(30)
            ' Waits for the first progress, so that stop lands after erasing has begun.
            Do While Ui.Run(Function() f.barUpdate.Value) = 0 AndAlso Date.Now < until
                Ui.Pump(100)
            Loop
            Ui.Run(Sub() f.stopUpdate.PerformClick())
            Assert.Equal({EasyZLINK1.My.Resources.ConnessoaZ, EasyZLINK1.My.Resources.UpdateWarn, EasyZLINK1.My.Resources.UpdateFail}, Ui.Messages)
            ' the flash was left partly erased: the Z-LINK1 stays in its bootloader, where the search finds it
            Search(f)
            Ui.Run(Sub()
                       Assert.True(ZLinkUi.Shows(f, f.btnSendUpdateFw))
                       Assert.Equal(EasyZLINK1.My.Resources.bootloader, f.txtFWVersion.Text)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub FailedStartOfTheUpdateLeavesThePageUsable()
        ' an application that takes the restart command but has no bootloader, then no device at all
        Using dev As New DeviceStandIn(73, baud:=9600, extraArgs:="--stopbits 2 --reg 0=23089 --reg 1=3")
            Ui.Reset()
            Dim f = ZLinkUi.StartZLink()
            Search(f)
            SelectFile(f, Sample())
            ' The first pass sends with the device present and the second after it is disposed.
            ' Each pass must leave Timer5 and Timer6 off and all five buttons enabled, and each
            ' adds UpdateWarn then Errore.
            For Each gone In {False, True}
                If gone Then dev.Dispose()
                Ui.Answer(True)
                Ui.Run(Sub() f.btnSendUpdateFw.PerformClick())
                Ui.Run(Sub()
                           Assert.False(f.Timer5.Enabled OrElse f.Timer6.Enabled)
                           Assert.True({f.ButtonHome, f.btnAvanti, f.btnIndietro, f.btnSelectFWUpdate, f.btnSendUpdateFw}.All(Function(b) b.Enabled))
                       End Sub)
            Next
            Dim failed = {EasyZLINK1.My.Resources.UpdateWarn, EasyZLINK1.My.Resources.Errore}
            Assert.Equal({EasyZLINK1.My.Resources.ConnessoaZ}.Concat(failed).Concat(failed), Ui.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub UnansweredRequestIsSentAgainThenGivenUp()
        Using dev = Z1(71, 3)
            Dim s As New SerialCommandProcessor(New HexImage) With {.PortName = dev.PortName}
            ' Counts the request frames in the device log, whether the application logged them as
            ' incomplete or the bootloader received them.
            Dim sent = Function() Text.RegularExpressions.Regex.Matches(dev.Log, "incomplete frame: 02 02 00 FE|bootloader rx 02 02 00 FE").Count
            ' Calls ResponseTimeoutCheck every 20 ms for ms milliseconds; the resends counted here
            ' come from these calls.
            Dim checks = Sub(ms As Integer)
                             Dim until = Date.Now.AddMilliseconds(ms)
                             Do While Date.Now < until
                                 Threading.Thread.Sleep(20)
                                 s.ResponseTimeoutCheck()
                             Loop
                         End Sub
            s.PortOpen()
            ' the application does not speak the protocol: sent, sent again twice, then given up
            s.GetInfo()
            checks(2000)
            ' One send plus MaxRetries resends, after which the request is dropped with no output.
            Assert.Equal(1 + SerialCommandProcessor.MaxRetries, sent())
            Assert.Equal("", s.getOutput)
            ' sent while the application runs, sent again once the bootloader runs: answered
            s.GetInfo()
            Threading.Thread.Sleep(100)
            s.SendModbusEnable()
            checks(1000)
            Assert.Equal("3", s.getOutput)
            ' The count rises by two: the send the application ignored and one resend the
            ' bootloader answered with "3".
            Assert.Equal(1 + SerialCommandProcessor.MaxRetries + 2, sent())
            s.portClose()
        End Using
    End Sub

    ''' <summary>An Intel HEX record with its checksum.</summary>
    Private Shared Function Rec(type As Integer, addr As Integer, ParamArray data() As Byte) As String
        ' Record bytes: data length, address high, address low, type, the data, then the checksum.
        Dim r As New List(Of Byte) From {CByte(data.Length), CByte(addr >> 8), CByte(addr And 255), CByte(type)}
        r.AddRange(data)
        ' The checksum is 256 minus the byte sum modulo 256; the outer Mod turns 256 into 0. For
        ' Rec(0, &H80, 0, 7): 2 + 128 + 7 = 137, and 256 - 137 = 119, which is 77 in hex.
        r.Add(CByte((256 - r.Sum(Function(b) CInt(b)) Mod 256) Mod 256))
        Return ":" & String.Concat(r.Select(Function(b) b.ToString("X2")))
    End Function

    Private Shared Function Read(h As HexImage, ParamArray lines() As String) As HexImage.FileOpenResult
        ' The lines go to a temporary file, which OpenHexFile receives through an OpenFileDialog
        ' whose FileName is set.
        Dim p = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(p, lines)
        Return h.OpenHexFile(New OpenFileDialog With {.FileName = p})
    End Function

    <Fact>
    Public Sub HexRecordsAddressesChecksumsAndEnd()
        Dim h As New HexImage
        ' segment base 10h * 16 = 100h, then linear base 0: build 42 and code 1234h at 80h
        Assert.Equal(HexImage.FileOpenResult.ReadSuccess,
                     Read(h, Rec(2, 0, 0, &H10), Rec(0, 2, 1, 2, 3), Rec(4, 0, 0, 0), Rec(0, &H80, 0, 42, &H12, &H34), Rec(1, 0)))
        ' The data at 100h + 2 covers 102h to 104h, giving end 105h. The start is 80h, the lowest
        ' address. Build 42 comes from bytes 80h to 81h and code 1234h from 82h to 83h, high byte
        ' first.
        Assert.Equal({&H80, &H105, 42, &H1234}, {h.AppFWstartAddr, h.AppFWendAddr, h.AppFWbuild, h.AppFWcode})
        ' a wrong checksum and a missing end record are refused, and the image stays
        Dim bad = Rec(0, &H80, 0, 7) ' checksum 77
        ' A wrong checksum is refused even with an end record, and a correct record without an end
        ' record is refused too.
        Assert.Equal(HexImage.FileOpenResult.ReadError, Read(h, bad.Substring(0, bad.Length - 2) & "76", Rec(1, 0)))
        Assert.Equal(HexImage.FileOpenResult.ReadError, Read(h, bad))
        ' After both refusals, the values from the last successful read remain.
        Assert.Equal({&H80, &H105, 42}, {h.AppFWstartAddr, h.AppFWendAddr, h.AppFWbuild})
    End Sub

End Class
