Imports System.Reflection

Public Class SerialJobTests
    Inherits Bench

    ''' <summary>
    ''' Ca=00042 is expected to show as 42 and to be written back as Set Ca=00042, so the write
    ''' restores the zero-padded widths.
    ''' </summary>
    Const Configuration As String = "Configuration settings: Vb=27.6 Ib=5.0 Tu=010 Pp=10.0 Ca=00042 S0=077 Ps=031 Cbrp=3"
    ''' <summary>
    ''' Cs=012 is expected to show as 1200 in NumericUpDown11 and to be written back as Cs=012, so
    ''' that box holds the value times 100.
    ''' </summary>
    Const Engine As String = "Engine starter settings: Ct=05.5 Cs=012 Ccl=4 Pc=08 P0=20 P+=150 Cf=224 Hpo=2"

    <Fact>
    Public Sub RescanListsThePortsAgainWithNoneChosen()
        Form.ComboBox3.Items.Add("/dev/ttyGone")
        Form.ComboBox3.SelectedItem = "/dev/ttyGone"
        Assert.True(Form.Button28.Enabled)
        Click(Form.Button1)
        ' Rescanning drops the hand-added port and clears the selection, which leaves Open
        ' disabled.
        Assert.Null(Form.ComboBox3.SelectedItem)
        Assert.False(Form.Button28.Enabled)
        Assert.DoesNotContain("/dev/ttyGone", Form.ComboBox3.Items.Cast(Of String))
        Assert.Contains("/dev/ttyUSB9", Form.ComboBox3.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub OpenShowsTheBannerAndEnablesThePanelsAndCloseDisablesThem()
        OpenPort()
        Send(Banner, "Firmware 1.2", "Serial 42")
        Pump(300)
        ' The three banner lines are expected to be joined with " | " in the status bar.
        Assert.Equal(Banner & " | Firmware 1.2 | Serial 42", Form.ToolStripStatusLabel1.Text)
        Dim Panels As Control() = {Form.Panel2, Form.Panel3, Form.GroupBox3, Form.Button2, Form.Button3, Form.Button9}
        Assert.All(Panels, Sub(c) Assert.True(c.Enabled))
        ' The port list is locked while the port is open.
        Assert.False(Form.ComboBox3.Enabled)

        ' Button28 toggles, so a second click closes the port and switches every panel off again.
        Click(Form.Button28)
        Assert.False(Form.SerialPort1.IsOpen)
        Assert.All(Panels, Sub(c) Assert.False(c.Enabled))
        Assert.Equal("Open", Form.Button28.Text)
        Assert.Equal("Serial port /dev/ttyUSB9 closed.", Form.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub LiveValuesShowPowersTorqueTemperaturesAndStatus()
        OpenPort()
        ' The port opened between a CR and its LF: the LF alone comes first.
        Gcu.Write(vbLf)
        Send("Vba=12.0V Vbb=12.5V Vm=24.0V Vg=28.0V Vu=27.5V Vhv=48.0V Iba=10.0A Ibb=2.0A Ima=20.0A Imb=1.0A Ig=70.0A " &
             "Ic=100.0A Eba=5.0Wh Ebb=6.0Wh T=90 Tba=25 Tbb=-128 Tg=40 Te=30 Sg=03000 PWM=50.0 R0=128 R1=0 R3=130")
        Pump(300)
        Assert.Equal({"12.0V", "24.0V", "100.0A", "6.0Wh", "03000", "50.0"}, {Form.Label12.Text, Form.Label13.Text, Form.Label3.Text, Form.Label65.Text, Form.Label72.Text, Form.Label73.Text})
        ' Vg x Ig is over its 1800 W threshold; the total leaves it out.
        Assert.Equal({"1960W", "480W", "24W", "120W", "25W", "649W"}, {Form.Label78.Text, Form.Label76.Text, Form.Label77.Text, Form.Label32.Text, Form.Label42.Text, Form.Label19.Text})
        ' Only the Vg x Ig power turns red. The others are 480 = Vm x Ima (24.0 x 20.0), 24 = Vm x
        ' Imb, 120 = Vba x Iba and 25 = Vbb x Ibb (12.5 x 2.0), and 649 is their sum.
        Assert.Equal(Color.Red, Form.Label78.BackColor)
        Assert.NotEqual(Color.Red, Form.Label76.BackColor)
        Assert.Equal("01.4Nm", Form.Label52.Text)
        ' Tbb=-128 is expected to show No sensor, disable its group and leave TrackBar3 at its
        ' minimum. T=90 colours its group red; Tba=25 does not.
        Assert.Equal({"T=90", "Tba=25", "No sensor"}, {Form.GroupBox20.Text, Form.GroupBox21.Text, Form.GroupBox22.Text})
        Assert.Equal(Color.Red, Form.GroupBox20.BackColor)
        Assert.NotEqual(Color.Red, Form.GroupBox21.BackColor)
        Assert.Equal({90, Form.TrackBar3.Minimum}, {Form.TrackBar1.Value, Form.TrackBar3.Value})
        Assert.False(Form.GroupBox22.Enabled)
        ' Label17 shows the low three bits of R3 in binary: 130 And 7 is 2, giving 010, and the
        ' later R3=7 gives 111.
        Assert.Equal({"Armed", "Ready", "010"}, {Form.Label69.Text, Form.Label71.Text, Form.Label17.Text})
        Assert.True(Form.GroupBox18.Enabled)
        Assert.True(Form.Button6.Enabled)

        ' A line carrying only a few fields is still expected to update the status. Sg=00000
        ' brings torque to 00.0Nm, and R0=0 gives Disarmed.
        Send("Sg=00000 R0=0 R3=7")
        Pump(300)
        Assert.Equal({"Disarmed", "Not ready", "111 (Not connected)", "00.0Nm"}, {Form.Label69.Text, Form.Label71.Text, Form.Label17.Text, Form.Label52.Text})
        Assert.False(Form.GroupBox18.Enabled)
        Assert.False(Form.Button6.Enabled)

        ' 300 quiet ticks of 100 ms bring the warning; the next line clears it.
        GetType(Form1).GetField("LinkTimeout", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Form, 300)
        ' The counter was preset by reflection to skip the real 30 s wait. If LinkTimeout is
        ' renamed, GetField returns Nothing and this test throws.
        Pump(300)
        Assert.Equal("No data received from GCU for > 30 seconds - please check connections.", Form.ToolStripStatusLabel1.Text)
        Send("R3=33")
        Pump(300)
        Assert.Equal("", Form.ToolStripStatusLabel1.Text)
        Assert.Equal("Locked rotor", Form.Label71.Text)
    End Sub

    <Fact>
    Public Sub ConfigurationSettingsAreReadWrittenAndVerified()
        OpenPort()
        Send(Configuration)
        ' The reply is written first, so it is already waiting in the program's input when Button3
        ' sends Show.
        Click(Form.Button3)
        Assert.Equal("Configuration settings read from device.", Form.ToolStripStatusLabel1.Text)
        Assert.Equal({27.6D, 5D, 10D, 10D, 42D}, {Form.NumericUpDown1.Value, Form.NumericUpDown2.Value, Form.NumericUpDown4.Value, Form.NumericUpDown5.Value, Form.NumericUpDown6.Value})
        Assert.All({Form.CheckBox1, Form.CheckBox2, Form.CheckBox3, Form.CheckBox5, Form.CheckBox10, Form.CheckBox14}, Sub(c) Assert.True(c.Checked))
        Assert.Equal(2, Form.ComboBox2.SelectedIndex)
        Assert.Equal({"Show"}, Heard())

        Click(Form.Button4)
        ' Button4 sends eight Set lines, one per key, in the GCU's own key order.
        Assert.Equal({"Set Vb=27.6", "Set Ib=5.0", "Set Tu=010", "Set Pp=10.0", "Set Ca=00042", "Set S0=077", "Set Ps=031", "Set Cbrp=3"}, Heard())

        Send(Configuration)
        Click(Form.Button5)
        ' Button5 reads the settings again and compares them with the boxes.
        Assert.Equal("Configuration settings verified (device settings match displayed settings).", Form.ToolStripStatusLabel1.Text)
        ' The GCU differs from the boxes in VbLow alone.
        Send(Configuration.Replace("S0=077", "S0=076"))
        Click(Form.Button5)
        Assert.Equal("Device settings do not match displayed settings.", Form.ToolStripStatusLabel1.Text)

        Send("Configuration settings: Vb=27.6 Ib=5.0")
        Click(Form.Button3)
        ' A reply that lacks keys is expected to fail the read as a whole.
        Assert.Equal("Error reading configuration settings - please try again.", Form.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub EngineStarterSettingsAreReadWrittenAndVerified()
        OpenPort()
        Send(Engine)
        Click(Form.Button8)
        Assert.Equal("Engine starter settings read from device.", Form.ToolStripStatusLabel1.Text)
        Assert.Equal({5.5D, 1200D, 20D, 150D}, {Form.NumericUpDown10.Value, Form.NumericUpDown11.Value, Form.NumericUpDown14.Value, Form.NumericUpDown15.Value})
        Assert.Equal({4, 3, 2}, {Form.ComboBox12.SelectedIndex, Form.ComboBox13.SelectedIndex, Form.ComboBox16.SelectedIndex})
        Assert.All({Form.CheckBox30, Form.CheckBox31, Form.CheckBox32}, Sub(c) Assert.True(c.Checked))
        ' Drops the Show sent by Button8, so the next Heard holds only the Set lines.
        Heard()

        Click(Form.Button9)
        Assert.Equal({"Set Ct=05.5", "Set Cs=012", "Set Ccl=4", "Set Pc=08", "Set P0=20", "Set P+=150", "Set Cf=224", "Set Hpo=2"}, Heard())

        Send(Engine)
        Click(Form.Button10)
        Assert.Equal("Engine starter settings verified (module settings match displayed settings).", Form.ToolStripStatusLabel1.Text)
        Send(Engine.Replace("Cs=012", "Cs=013"))
        Click(Form.Button10)
        Assert.Equal("Module settings do not match displayed settings.", Form.ToolStripStatusLabel1.Text)

        Send("Engine starter settings: Ct=05.5")
        Click(Form.Button8)
        Assert.Equal("Error reading engine starter settings - please try again.", Form.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub FeatureBoxesFollowTheGcuAndAClickSendsWhatItAsks()
        OpenPort()
        Send("Enabled MPO:Enabled BCA:Disabled BCB:Enabled")
        Pump(300)
        ' MPO, BCA and BCB map to CheckBox21, 22 and 23.
        Assert.Equal({True, False, True}, {Form.CheckBox21.Checked, Form.CheckBox22.Checked, Form.CheckBox23.Checked})
        Click(Form.CheckBox22)
        ' Click toggles the box first, so BCA, now checked, is sent Enable, and MPO, now
        ' unchecked, is sent Disable.
        Assert.Equal({"Enable BCA"}, Heard())
        Click(Form.CheckBox21)
        Assert.Equal({"Disable MPO"}, Heard())
    End Sub

    <Fact>
    Public Sub StartAfterConfirmationStopAndReset()
        OpenPort()
        Send("R0=128 R3=130")
        Pump(300)
        ' Answer must come before Click, because the confirmation box blocks inside Click and the
        ' answering timer closes it there.
        Answer("No")
        Click(Form.Button6)
        ' Refusing the confirmation sends nothing and keeps Start available.
        Assert.Empty(Heard())
        Assert.True(Form.Button6.Enabled)

        Answer("Yes")
        Click(Form.Button6)
        Assert.Equal({"Start"}, Heard())
        ' Start is disabled once it has been sent; Stop (Button7) and Reset (Button36) each send
        ' one bare line.
        Assert.False(Form.Button6.Enabled)
        Click(Form.Button7)
        Assert.Equal({"Stop"}, Heard())
        Click(Form.Button36)
        Assert.Equal({"Reset"}, Heard())
    End Sub

    <Fact>
    Public Sub LogsRowsFromLinesWithEngineStatusUntilStoppedOrClosed()
        Dim Csv As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        OpenPort()
        Answer(Csv)
        ' The save dialog gets its path from Answer, and the button then reads Stop logging.
        Click(Form.Button12)
        Assert.Equal("Stop logging", Form.Button12.Text)
        ' Only the first line carries R3, so it alone gives a row, and the file holds the header
        ' and one row.
        Send("Vba=12.0V Ic=100.0A Sg=03000 PWM=50.0 Te=30 R3=16", "Vba=12.0V")
        Pump(300)
        Click(Form.Button12)
        Assert.Equal("Start logging", Form.Button12.Text)
        Dim Lines As String() = File.ReadAllLines(Csv)
        Assert.Equal("Time,Speed [RPM],Power [W],PWM duty cycle [%],Current [A],Torque [Nm],Battery Voltage [V],Starter temperature [C]", Lines(0))
        Assert.Equal(2, Lines.Length)
        ' 426 W at 3000 RPM (314.2 rad/s) is 1.36 Nm, which rounds to the 1.4 expected.
        Assert.EndsWith(",3000,426,50.0,100,1.4,12.0,30", Lines(1))

        ' Closing the window while logging keeps every row.
        Csv &= ".csv"
        Answer(Csv)
        Click(Form.Button12)
        Send("Sg=01000 R3=16", "Sg=02000 R3=16")
        Pump(300)
        Form.Close()
        ' The file holds the header plus one row per R3 line, so closing the form must have
        ' written every row.
        Assert.Equal(3, File.ReadAllLines(Csv).Length)
    End Sub

    <Fact>
    Public Sub ChartDrawsRunsOneAtATimeKeptOrContinuous()
        OpenPort()
        Click(Form.Button11)
        ' Button11 shows the default Form2 instance, which the test reaches through My.Forms.
        Dim Chart As Form2 = WindowsApplication1.My.MyProject.Forms.Form2
        Send("Sg=00500 PWM=40.0 Ic=080.0A Vba=11.5V Te=30 R3=10", "Sg=01500 PWM=60.0 R3=10", "Sg=00000 PWM=00.0 Ic=000.0A R3=130")
        Pump(300)
        ' Every series takes a point from each line, even the second line, which lacks Ic and Vba.
        Assert.All(Chart.Chart1.Series, Sub(s) Assert.Equal(3, s.Points.Count))
        Assert.Equal({500.0, 1500.0, 0.0}, Chart.Chart1.Series("Speed [RPM]").Points.Select(Function(p) p.YValues(0)))

        ' The run ended at speed 0 and PWM 0: the next one starts afresh.
        Send("Sg=00600 PWM=40.0 R3=10")
        Pump(300)
        Assert.All(Chart.Chart1.Series, Sub(s) Assert.Equal(1, s.Points.Count))

        ' Earlier runs kept: an empty point at 0 before the new run.
        Chart.CheckBox1.Checked = True
        Send("Sg=00000 PWM=00.0 R3=130", "Sg=00700 PWM=40.0 R3=10")
        Pump(300)
        Dim Speed = Chart.Chart1.Series("Speed [RPM]").Points
        ' Trace: 600, then the run-ending 0, then an empty point, then 700, so index 2 is the gap.
        Assert.Equal(4, Speed.Count)
        Assert.True(Speed(2).IsEmpty)

        ' Continuous: the last 250 samples.
        Chart.RadioButton5.Checked = True
        Send("Sg=00000 PWM=00.0 R3=130")
        Send(Enumerable.Repeat("Sg=00800 PWM=40.0 R3=10", 260).ToArray())
        Pump(500)
        ' Whatever came before, 260 new samples exceed 250, so each series is trimmed to the
        ' latest 250.
        Assert.All(Chart.Chart1.Series, Sub(s) Assert.Equal(250, s.Points.Count))
    End Sub

    <Fact>
    Public Sub ClosingTheWindowClosesThePort()
        OpenPort()
        Form.Close()
        Assert.False(Form.SerialPort1.IsOpen)
        Assert.Equal("Open", Form.Button28.Text)
    End Sub

End Class
