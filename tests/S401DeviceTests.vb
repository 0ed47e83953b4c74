Imports System.Reflection
Imports WindowsApplication1
Imports R = WindowsApplication1.My.Resources.Resources

''' <summary>The S401 program against the device stand-in (tests/DeviceStandIn.vb) on /dev/ttyUSB60-69.</summary>
Public Class S401DeviceTests

    ''' <summary>Welcome, manual search on the stand-in's port at baud index b (2: 38400), address a and parity index p, Next.</summary>
    Private Shared Function Connect(dev As DeviceStandIn, Optional b As Integer = 2, Optional a As Integer = 1, Optional p As Integer = 0) As Procedura_guidata
        ' Resets the Ui, starts the program and runs the whole connection sequence in one Ui.Run:
        ' Next, manual search, port, baud index, address, parity index, Next.
        Ui.Reset()
        Dim f = Ui.StartS401()
        Ui.Run(Sub()
                   f.btnAvanti.PerformClick()
                   f.btnRicercaMan.PerformClick()
                   ' Works only if the port list offers the socat link /dev/ttyUSBnn by name.
                   f.cmbModbusCom.SelectedItem = dev.PortName
                   f.cmbModbusBaud.SelectedIndex = b
                   f.numModbusAddr.Value = a
                   f.cmbModbusParity.SelectedIndex = p
                   f.btnAvanti.PerformClick()
               End Sub)
        Return f
    End Function

    ''' <summary>Connected at 38400 baud, address 1, and Full loaded from its file: the loaded-configuration page.</summary>
    Private Shared Function ConnectAndLoad(dev As DeviceStandIn) As Procedura_guidata
        Dim f = Connect(dev)
        S401FileTests.LoadFile(f, S401FileTests.FullFile())
        Ui.Messages.Clear()
        Return f
    End Function

    ''' <summary>
    ''' Reads the private mCom field by reflection; if that field is renamed, GetField returns
    ''' Nothing and this fails with a NullReferenceException.
    ''' </summary>
    Private Shared Function PortOpen(f As Procedura_guidata) As Boolean
        Return DirectCast(GetType(Procedura_guidata).GetField("mCom", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), clsSeriale).Serial_isOpen()
    End Function

    <Fact>
    Public Sub ManualSearchConnectsOnlyAtTheDevicesAddress()
        Using dev As New DeviceStandIn(60, 5, 19200)
            ' Baud index 4 is 19200, as the message below asserts, but address 4 is wrong, so the
            ' first Next stays on TabPage3 and reports NonConnessoaS401.
            Dim f = Connect(dev, 4, 4)
            Ui.Run(Sub()
                       Assert.Same(f.TabPage3, f.TabControl1.TabPages(0))
                       f.numModbusAddr.Value = 5
                       f.btnAvanti.PerformClick()
                       Assert.Same(f.TabPage5, f.TabControl1.TabPages(0))
                       Assert.Equal(R.StConnesso4 & "3", f.txtStato.Text)
                   End Sub)
            Assert.Equal({R.NonConnessoaS401, R.ConnessoAS401 & " : " & dev.PortName & " Addr : 5 Baud : 19200 Parity : None"}, Ui.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub AutomaticSearchFindsTheDeviceAndFillsTheManualSearchFields()
        Using dev As New DeviceStandIn(61, 7, 28800)
            Ui.Reset()
            Dim f = Ui.StartS401()
            Ui.Run(Sub()
                       f.btnAvanti.PerformClick()
                       f.btnRicercaAut.PerformClick()
                   End Sub)
            Dim until = Date.Now.AddMinutes(3)
            Do While Ui.Messages.Count = 0 AndAlso Date.Now < until
                Ui.Pump(200)
            Loop
            ' The extra pump lets any further message arrive, so Single also catches a duplicate
            ' report.
            Ui.Pump(300)
            Assert.Equal(R.ConnessoAS401 & " : " & dev.PortName & " Addr : 7 Baud : 28800 Parity : None", Ui.Messages.Single())
            Ui.Run(Sub()
                       Assert.Same(f.TabPage5, f.TabControl1.TabPages(0))
                       Assert.Equal({dev.PortName, "28800 baud", "None", "7"}, {f.cmbModbusCom.Text, f.cmbModbusBaud.Text, f.cmbModbusParity.Text, f.numModbusAddr.Text})
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ModbusMasterWritesAndReadsBackAndGetsNothingFromAnotherAddress()
        Using dev As New DeviceStandIn(62)
            Dim com As New clsSeriale
            com.Serial_Open(dev.PortName, 38400, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One, 300, IO.Ports.Handshake.None)
            Dim m As New clsModbus With {.Address = 1, .nRetry = 2}
            m.Modbus_setSerial(com)
            ' The value &HFFFF checks that a full 16-bit register comes back as 65535 and is not
            ' sign-extended to -1.
            Assert.NotEmpty(m.Write_Multiple_Register(500, 3, {1, 2, &HFFFF}))
            Assert.NotEmpty(m.Write_Single_Register(503, 4))
            Assert.Equal({1, 2, &HFFFF, 4}, m.Read_Holding_Registers(500, 4))
            ' The dump confirms the writes reached the device, not only that the master's read
            ' agrees.
            Assert.Equal({1, 2, &HFFFF, 4}, dev.Registers(500, 4))
            m.Address = 2
            Assert.Empty(m.Read_Holding_Registers(500, 4))
            Assert.Empty(m.Write_Single_Register(503, 5))
            Assert.Equal(4, dev.Register(503))
            com.Serial_Close()
        End Using
    End Sub

    <Fact>
    Public Sub ModbusMasterRefusesAnAnswerWithABadCrc()
        Using dev As New DeviceStandIn(63, extraArgs:="--bad-crc")
            Dim com As New clsSeriale
            com.Serial_Open(dev.PortName, 38400, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One, 300, IO.Ports.Handshake.None)
            Dim m As New clsModbus
            m.Modbus_setSerial(com)
            Assert.Empty(m.Read_Holding_Registers(0, 6))
            ' The answer was sent (address 1, function 3, 12 bytes for 6 registers), so the empty
            ' result comes from the master refusing the CRC and not from silence.
            Assert.Contains("tx 01 03 0C 25 03", dev.Log)
            com.Serial_Close()
        End Using
    End Sub

    ''' <summary>
    ''' Offline, the loaded configuration is sent after ricercaOffline finds the device (38400 baud, address
    ''' 1): the records cleared first (an old reading in slot 5 goes), then readings, functions, writes and
    ''' display table as the S401 reads them. Online, it is read back with the same settings and readings.
    ''' </summary>
    <Fact>
    Public Sub ConfigurationSentOfflineIsReadBack()
        ' Register 165 is 100 + 5 × 13, in reading slot 5, so after the send it must have been
        ' cleared.
        Using dev As New DeviceStandIn(64, extraArgs:="--reg 165=0x0327")
            Ui.Reset()
            ' Offline there is no port yet; the send finds the device itself.
            Dim f = Ui.StartS401Offline()
            S401FileTests.LoadFile(f, S401FileTests.FullFile())
            Ui.Run(Sub() f.btnSendS311A.PerformClick())
            Assert.Equal({R.SendOk}, Ui.Messages)
            ' slave 17 odd / 57600, delay 3; master 300 ms even / 19200, 40 ms; language 0, 3 measures, contrast 12; autoscroll 5; "0042"
            Assert.Equal({&H1102, &H103, &H1E01, &H504, &H40CC, &H105, &H3030, &H3432}, dev.Registers(1, 8))
            ' readings: module address, reference number and flags (long MSW, float scale, average; boolean
            ' inverted; float offset), offset, scale, name and unit; the other slots empty
            Assert.Equal({&H39C, &H4BA6, &HFFFF, &HFFFE, &H4020, 0, &H434E, &H5431, &H2020, &H2020, &H6D33, &H2020, &H2000,
                          &H327, &H1121, 0, 0, 0, 0, &H4449, &H3120, &H2020, &H2020, &H2020, &H2020, &H2000,
                          &HF89C, &H4140, &H3FC0, 0, 0, 10}, dev.Registers(100, 32))
            ' Reading slots 3 to 19 start at 139 = 100 + 3 × 13; all 221 registers, including 165,
            ' must be &HFFFF.
            Assert.All(dev.Registers(139, 13 * 17), Sub(v) Assert.Equal(&HFFFF, v))
            ' function ADD (4) of readings 0 and 2 with the upper threshold 100, hysteresis 5
            Assert.Equal({&H400, &H200, &H8100}, dev.Registers(400, 3))
            Assert.Equal({&HA000, 0, &H6400, 0, &H500}, dev.Registers(413, 5))
            ' writes: coil 0 of module 3 from function 0 (source 20) on its upper threshold; holding 10 (40011) long from reading 0
            Assert.Equal({&H300, &H14, &H8000, 0, &H39C, &H4B00, &H600, 0}, dev.Registers(700, 8))
            ' display: visible, digits * 0x20, source index
            Assert.Equal({&HC081, &H22D4, 0}, dev.Registers(750, 3))

            ' Cleared so that Last below is the read's message, not the send's.
            Ui.Messages.Clear()
            Ui.Run(Sub()
                       ' Button2 goes back home; the manual search then uses baud index 2 (38400)
                       ' with the default address and parity.
                       f.Button2.PerformClick()
                       f.btnRicercaMan.PerformClick()
                       f.cmbModbusCom.SelectedItem = dev.PortName
                       f.cmbModbusBaud.SelectedIndex = 2
                       f.btnAvanti.PerformClick()
                       f.btnModCfg.PerformClick()
                       f.btnLoadS311A.PerformClick()
                       Assert.Same(f.TabPage16, f.TabControl1.TabPages(0))
                       ' The read-back settings must match the ones sent above.
                       Assert.Equal({5, 1, 0, 2, 1, 0, 2, 1}, {f.cmbModBusMasterBaud.SelectedIndex, f.cmbModBusMasterParity.SelectedIndex, f.cmbVisLingua.SelectedIndex,
                                    f.cmbVisNumMisure.SelectedIndex, f.cmbVisAutoscrollOnOff.SelectedIndex, f.cmbModBusSlaveOnOff.SelectedIndex, f.cmbModBusSlaveParity.SelectedIndex, f.cmbModBusSlaveBaud.SelectedIndex})
                       ' Filter_level.Value is converted with CDec so all six values compare as
                       ' Decimal.
                       Assert.Equal({300D, 40D, 5D, 12D, 17D, 3D}, {f.numModBusMasterTimeOut.Value, f.numModBusMasterDelay.Value, f.numVisAutoscroll.Value, CDec(f.Filter_level.Value), f.numModBusSlaveAddr.Value, f.numModBusSlaveDelay.Value})
                   End Sub)
            Assert.Equal(R.ReadOk, Ui.Messages.Last())
            ' The modules and readings are rebuilt from the registers, not kept from the loaded
            ' file.
            Assert.Equal({"ZC-IO8,3", "Z-USER,248"}, clsS401cfg.ListModuli.Select(Function(m) m.encode()))
            Assert.Equal({"CNT1 m3 ZC-IO8 ADDR = 3 CNT1 -2 2.5", "DI1  ZC-IO8 ADDR = 3 DI1 0 1", "USR-HREG bar Z-USER ADDR = 248 USR-HREG 1.5 10"},
                         clsS401cfg.ListLetture.Select(Function(l) String.Join(" ", l.nome, l.unitaMisura, l.nomeModulo, l.nomeRegistro, l.offset, l.scale)))
        End Using
    End Sub

    <Fact>
    Public Sub FailedSendReportsItsErrorAndClosesThePort()
        Using dev As New DeviceStandIn(69)
            Dim f = ConnectAndLoad(dev)
            Ui.Run(Sub()
                       ' With the address changed the device no longer answers, so the send must
                       ' fail.
                       f.numModbusAddr.Value = 2 ' the device no longer answers
                       f.btnSendS311A.PerformClick()
                       ' A failed send must leave the port closed, the send button enabled and the
                       ' progress bar hidden.
                       Assert.False(PortOpen(f))
                       Assert.True(f.btnSendS311A.Enabled)
                       Assert.False(f.pBar3.Visible)
                   End Sub)
            Assert.Equal({R.SendErr}, Ui.Messages)
            Assert.Equal(&H3200, dev.Register(3)) ' still the factory master timeout: nothing written
        End Using
    End Sub

    ''' <summary>The test page: display value (registers 41-42, decimals in 7), totalizer (43-44), frequency
    ''' (45-46), alarms (48) and the 4-20 mA output (27) over the range 19-22, following the device's changes;
    ''' at even parity (index 1).</summary>
    <Fact>
    Public Sub TestPageShowsTheDevicesValuesAndFollowsThem()
        Using dev As New DeviceStandIn(65, parity:="even", extraArgs:="--reg 7=0x0201 --reg 42=12345 --reg 44=678 --reg 39=6 --reg 27=0x0200 --reg 20=20000 --reg 45=0x4148 --reg 48=128")
            Dim f = Connect(dev, p:=1)
            Try
                ' Reads all seven fields in one Ui.Run, so they come from the same moment.
                Dim shown = Function() Ui.Run(Function() String.Join(" ", f.txtMisuraIstantanea.Text, f.txtMisuraTot.Text, f.txtEng1.Text, f.pnlAllarme1.BackColor.Name,
                                                                     f.pnlAllarme2.BackColor.Name, f.txtUscitaValore.Text, f.txtUscitaUnitaMisura.Text))
                Ui.Run(Sub() f.btnTestCfg.PerformClick())
                ' Gives the test page's polling time to read the registers.
                Ui.Pump(2500)
                ' Register 7 = 0x0201 gives the decimals: 12345 shows as 123.45 and 678 as
                ' 00067.8; alarm value 128 turns only the first panel red.
                Assert.Equal("123.45 00067.8 12.50 Hz Red DarkGray 13.9 mA", shown())
                dev.SetRegister(42, 20000)
                dev.SetRegister(48, 256)
                Ui.Pump(2000)
                ' With 20000 the display shows 200.00 and the output 20.0 mA; alarm value 256
                ' moves the red to the second panel.
                Assert.Equal("200.00 00067.8 12.50 Hz DarkGray Red 20.0 mA", shown())
            Finally
                Ui.Run(Sub() f.Button2.PerformClick()) ' Home stops the polling
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TotalizerIsSetScaledByItsDecimals()
        Using dev As New DeviceStandIn(66, extraArgs:="--reg 7=0x0201 --reg 44=678 --reg 39=6")
            Dim f = Connect(dev)
            Dim old As String = Nothing
            ' The handler is set before btnSetTot opens frmSetTotalizzatore.
            Ui.OnDialog(Sub(d)
                            Dim t = DirectCast(d, frmSetTotalizzatore)
                            old = t.txtOldTot.Text
                            ' 250.5 at one decimal is written as 2505: high word 0 in 43 and low
                            ' word 2505 in 44.
                            t.numTotValint.Value = 250.5D
                            t.Button1.PerformClick()
                        End Sub)
            Ui.Run(Sub()
                       f.btnTestCfg.PerformClick()
                       f.btnSetTot.PerformClick()
                       f.Button2.PerformClick()
                   End Sub)
            Assert.Equal("00067.8", old)
            Assert.Equal({0, 2505}, dev.Registers(43, 2))
            Assert.Equal(R.SetTotOk, Ui.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub FactoryResetSendsTheDefaultConfigurationAndReturnsToTheConnectionPage()
        ' The seeded values differ from the defaults, so the assertions show that the reset
        ' overwrote them.
        Using dev As New DeviceStandIn(67, extraArgs:="--reg 1=0x1102 --reg 5=0x40CC --reg 100=0x0327")
            Dim f = Connect(dev)
            Ui.Messages.Clear()
            ' Set before the clicks, so the question the reset asks gets a yes.
            Ui.Answer(True)
            Ui.Run(Sub()
                       f.btnTestCfg.PerformClick()
                       f.btnReset.PerformClick()
                       Assert.Same(f.TabPage2, f.TabControl1.TabPages(0))
                       ' The reset also stops Timer4 when it returns to TabPage2.
                       Assert.False(f.Timer4.Enabled)
                   End Sub)
            ' The three messages must come in this order.
            Assert.Equal({R.Factory, R.ResetOk, R.CambioParModbus}, Ui.Messages)
            ' default.s401: slave address 1 at 9600; master 500 ms at 9600, 20 ms; English, 1 measure, contrast 8
            Assert.Equal({&H100, &H600, &H3200, &H302, &H188, 0}, dev.Registers(1, 6))
            ' Reading slot 0 was seeded with 0x0327; the default configuration leaves it empty.
            Assert.Equal(&HFFFF, dev.Register(100))
        End Using
    End Sub

    <Fact>
    Public Sub CloneSendsTheLoadedConfigurationToOneSlaveAddressAfterAnother()
        Using dev As New DeviceStandIn(68)
            Dim f = ConnectAndLoad(dev)
            Dim addresses As New List(Of Integer)
            Ui.Run(Sub()
                       f.btnSendMultipleS311A.PerformClick()
                       ' Each pass sends the whole configuration to the address in
                       ' numAddrSendMult.
                       For Each a In {10, 11}
                           f.numAddrSendMult.Value = a
                           f.Button1.PerformClick()
                           ' Register 1 holds the slave address in its high byte, as 0x1102 holds
                           ' 17, so 0x0A00 \ 256 gives 10.
                           addresses.Add(dev.Register(1) \ 256)
                       Next
                       Assert.Same(f.TabPage18, f.TabControl1.TabPages(0))
                       f.btnIndietro.PerformClick()
                       Assert.Same(f.TabPage16, f.TabControl1.TabPages(0))
                   End Sub)
            Assert.Equal({10, 11}, addresses)
            Assert.Equal({R.SendOk, R.SendOk}, Ui.Messages)
            ' &H434E is the first name word of reading slot 0 in the send test above, so the
            ' readings went too.
            Assert.Equal(&H434E, dev.Register(106))
        End Using
    End Sub

End Class
