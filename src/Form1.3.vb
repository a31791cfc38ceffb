' Turns text lines from the serial device into form updates, computes power and torque, and logs
' readings to a CSV file and to a chart on Form2; it also flashes firmware from an Intel HEX file
' over XMODEM with CRC. Parse splits a line into words and either fills the status bar, sets
' checkboxes, or reads each word as key=value, sending temperatures to DisplayTemp and
' voltage/current pairs through CalculatePower, GetValue and DisplayPower. Button2_Click loads and
' checks the hex image, reads its embedded description, sends a reset command and passes the image
' to XmodemSend, which waits for the device's start byte and then sends 128-byte blocks. Parse
' keeps chart-run state in two Static locals across calls, and Option Compare Text makes its
' Select Case and InStr matching case-insensitive.
Option Compare Text

Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first word picks the kind of line: identification, firmware and serial lines build the
    ''' status bar text, an "Enabled" line sets three checkboxes, and any other line is read as
    ''' key=value readings, then power, torque and logging are updated.
    ''' </summary>
    Private Sub Parse(ByVal Parameters As String)

        ' Static locals keep their values between calls, so a chart run started by one line
        ' continues on later lines until it is ended.
        Static StartTime As DateTime = DateTime.Now
        Static LogInProgress As Boolean = False

        ' Set only when an R3 word parses in this same line, and it controls whether CSV and chart
        ' logging happen at the end.
        Dim EngineStatus As Boolean = False
        ' RemoveEmptyEntries drops repeated spaces, so Words(0) is the first real token.
        Dim Words As String() = Parameters.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

        Select Case Words(0)

            Case "Telvedor"

                ' Replaces the whole status text, so the Firmware and Serial lines that follow are
                ' added to a fresh line.
                ToolStripStatusLabel1.Text = Parameters

            Case "Firmware"

                ToolStripStatusLabel1.Text &= " | " & Parameters

            Case "Serial"

                ToolStripStatusLabel1.Text &= " | " & Parameters

            Case "Configuration", "Engine" ' ignore

            Case "Enabled"

                ' Each word is checked on its own, so the three flags can come in any order, and
                ' unknown words are ignored.
                For Each word In Words

                    Select Case word

                        Case "MPO:Enabled"
                            CheckBox21.Checked = True
                        Case "MPO:Disabled"
                            CheckBox21.Checked = False

                        Case "BCA:Enabled"
                            CheckBox22.Checked = True
                        Case "BCA:Disabled"
                            CheckBox22.Checked = False

                        Case "BCB:Enabled"
                            CheckBox23.Checked = True
                        Case "BCB:Disabled"
                            CheckBox23.Checked = False

                    End Select
                Next


            Case Else
                ' handle parameters

                For Each word In Words

                    ' Position of the first "=", or 0 if the word has none.
                    Dim equalsPosn As Integer = InStr(word, "=", CompareMethod.Text)

                    ' The key includes the "=": for "Vba=12.6V", equalsPosn is 4, the key is
                    ' "Vba=" and Mid(word, 5) gives "12.6V". A word without "=" gives an empty key
                    ' and matches no case.
                    Select Case Mid(word, 1, equalsPosn)

                        Case "Vba="
                            Label12.Text = Mid(word, equalsPosn + 1)
                        Case "Vbb="
                            Label16.Text = Mid(word, equalsPosn + 1)
                        Case "Vm="
                            Label13.Text = Mid(word, equalsPosn + 1)
                        Case "Vg="
                            Label6.Text = Mid(word, equalsPosn + 1)
                        Case "Vu="
                            Label9.Text = Mid(word, equalsPosn + 1)
                        Case "Vhv="
                            Label15.Text = Mid(word, equalsPosn + 1)

                        Case "Iba="
                            Label18.Text = Mid(word, equalsPosn + 1)
                        Case "Ibb="
                            Label36.Text = Mid(word, equalsPosn + 1)
                        Case "Ima="
                            Label7.Text = Mid(word, equalsPosn + 1)
                        Case "Imb="
                            Label8.Text = Mid(word, equalsPosn + 1)
                        Case "Ig="
                            Label14.Text = Mid(word, equalsPosn + 1)
                        Case "Ic="
                            Label3.Text = Mid(word, equalsPosn + 1)

                        Case "Eba="
                            Label64.Text = Mid(word, equalsPosn + 1)
                        Case "Ebb="
                            Label65.Text = Mid(word, equalsPosn + 1)

                        Case "T="
                            ' DisplayTemp gets the whole word, key included, because it shows that
                            ' text on the group box; 85 and 50 are the red-highlight thresholds.
                            DisplayTemp(word, 85, GroupBox20, TrackBar1)
                        Case "Tba="
                            DisplayTemp(word, 50, GroupBox21, TrackBar2)
                        Case "Tbb="
                            DisplayTemp(word, 50, GroupBox22, TrackBar3)
                        Case "Tg="
                            DisplayTemp(word, 85, GroupBox23, TrackBar4)
                        Case "Te="
                            DisplayTemp(word, 85, GroupBox24, TrackBar5)

                        Case "Sg="
                            Label72.Text = Mid(word, equalsPosn + 1)
                        Case "PWM="
                            Label73.Text = Mid(word, equalsPosn + 1)

                        Case "R0="
                            Dim r0value As Byte
                            ' Only a value from 0 to 255 parses; otherwise the armed state stays
                            ' unchanged. Bit 7 (128) decides armed or disarmed.
                            If Byte.TryParse(Mid(word, equalsPosn + 1), r0value) Then
                                If (r0value And 128) Then
                                    Label69.Text = "Armed"
                                    GroupBox18.Enabled = True
                                Else
                                    Label69.Text = "Disarmed"
                                    GroupBox18.Enabled = False
                                End If
                            End If

                        Case "R1=", "R2="
                            ' do nothing

                        Case "R3="

                            ' The bits are tested from 8 upward, so the lowest set bit among 8,
                            ' 16, 32, 64 and 128 picks the text. For example, 133 (128+5) has none
                            ' of 8 to 64 set, so it reads "Ready" with speed range bits 101.
                            Dim r3value As Byte

                            If Byte.TryParse(Mid(word, equalsPosn + 1), r3value) Then

                                ' Any successfully parsed R3 counts as engine data for the logging
                                ' step below, whatever its bits are.
                                EngineStatus = True

                                ' set the engine status
                                If (r3value And 8) Then
                                    Label71.Text = "Cranking"
                                ElseIf (r3value And 16) Then
                                    Label71.Text = "Engine running"
                                ElseIf (r3value And 32) Then
                                    Label71.Text = "Locked rotor"
                                ElseIf (r3value And 64) Then
                                    Label71.Text = "Hall sensor error"
                                ElseIf (r3value And 128) Then
                                    Label71.Text = "Ready"
                                Else
                                    Label71.Text = "Not ready"
                                End If

                                ' enable buttons
                                Button6.Enabled = (r3value And 128) ' start button

                                ' set speed range and display same
                                r3value = r3value And 7

                                ' The low three bits are shown as a zero-padded binary string, so
                                ' 5 shows as "101" and 1 as "001".
                                Label17.Text = Convert.ToString(r3value, 2).PadLeft(3, "0")

                                ' The all-zero and all-one range patterns get an extra note after
                                ' the bits.
                                If r3value = 0 Then
                                    Label17.Text &= " (Illegal state)"
                                ElseIf r3value = 7 Then
                                    Label17.Text &= " (Not connected)"
                                End If

                            End If

                    End Select
                Next

                ' calculate and display power
                CalculatePower(Label6.Text, Label14.Text, 1800, Label78)

                ' Sums the four powers returned below; the Vg/Ig power above is left out of the
                ' total.
                Dim totalPower As Integer = 0

                ' Both motor currents use the same voltage label (Label13); GetValue pulls the
                ' number before the "V" or "A" unit in each label.
                totalPower += CalculatePower(Label13.Text, Label7.Text, 500, Label76)
                totalPower += CalculatePower(Label13.Text, Label8.Text, 500, Label77)
                totalPower += CalculatePower(Label12.Text, Label18.Text, 450, Label32)
                totalPower += CalculatePower(Label16.Text, Label36.Text, 450, Label42)

                ' The sum turns red above 1800 W, the same threshold as the Vg/Ig reading.
                DisplayPower(totalPower, 1800, Label19)

                ' extract and calculate torque
                Dim Current As Integer = 0
                ' TryParse leaves each value at 0 when its label text does not parse, so a missing
                ' reading gives zero power and torque.
                Dim Voltage As Double = 0
                Dim Speed As Integer = 0
                Dim PWM As Double = 0
                Dim Power As Double = 0
                Dim Torque As Double = 0

                ' Fixed-width cuts drop the unit: "110.8A" gives "110" (110 A) and "12.6V" gives
                ' "12.6".
                Integer.TryParse(Mid(Label3.Text, 1, 3), Current)
                Double.TryParse(Mid(Label12.Text, 1, 4), Voltage)
                Integer.TryParse(Mid(Label72.Text, 1, 5), Speed)
                Double.TryParse(Mid(Label73.Text, 1, 4), PWM)

                ' Example: 110 A × 12.6 V × 50 % duty / 100 × 0.71 = about 492 W.
                Power = 0.71 * Current * Voltage * PWM / 100

                If Speed > 0 Then
                    ' Speed is in rpm, so 2π·n/60 is rad/s; 492 W at 1500 rpm gives about 3.1 Nm.
                    ' The guard keeps torque at 0 when stopped.
                    Torque = 60 * Power / (2 * Math.PI * Speed)
                End If

                ' Characters other than the format digits are copied as they are, so 3.13 shows as
                ' "03.1Nm".
                Label52.Text = Torque.ToString("00.0Nm")

                ' log the data to csv file
                If EngineStatus Then ' engine is running

                    ' log the data to the csv file
                    If (Button12.Text.StartsWith("Stop")) Then  ' stop button is labelled "Stop"
                        ' CSV columns are time, speed, power, PWM, current, torque, voltage and
                        ' starter temperature (TrackBar5). Writes happen only while Button12 reads
                        ' "Stop...".
                        Try
                            csvfile.WriteLine(DateTime.Now.ToString("h:m:s.f") & "," & Speed.ToString("0") & "," & Power.ToString("0") & "," & PWM.ToString("0.0") & "," & Current.ToString("0") & "," & Torque.ToString("0.0") _
                                              & "," & Voltage.ToString("0.0") & "," & TrackBar5.Value.ToString("0"))
                        Catch ex As Exception
                            ' Renaming the button makes the StartsWith("Stop") check above fail,
                            ' so later lines stop trying to write.
                            Button12.Text = "Start logging"
                            ToolStripStatusLabel1.Text = "Logging stopped unexpectedly"
                        End Try
                    End If

                    ' log the data to an open form?
                    If Form2.Visible Then

                        ' A new run is started only when none is in progress.
                        If Not LogInProgress Then

                            ' start of a new log
                            If Form2.RadioButton5.Checked Then ' plot speed vs time

                                ' clean all series and start
                                For Each s In Form2.Chart1.Series
                                    ' In speed-vs-time mode a run starts at once, with every
                                    ' series emptied and the X-axis minimum set to NaN so the
                                    ' chart picks it automatically.
                                    s.Points.Clear()
                                Next
                                Form2.Chart1.ChartAreas(0).AxisX.Minimum = Double.NaN
                                StartTime = DateTime.Now
                                LogInProgress = True

                            ElseIf Speed > 0 Or PWM > 0 Then ' running or cranking

                                ' smooth continuity of data, except for singular PWM plot
                                If Form2.Chart1.Series("Speed [RPM]").Points.Count > 0 Then
                                    ' When continuing is selected and the axis already starts at
                                    ' 0, each series gets an empty point at x=0 carrying its last
                                    ' Y value, which breaks the line between the old run and the
                                    ' new one instead of erasing it.
                                    If Form2.CheckBox1.Checked And Form2.Chart1.ChartAreas(0).AxisX.Minimum = 0 Then
                                        For Each s In Form2.Chart1.Series
                                            s.Points.AddXY(0.0, s.Points.Last.YValues(0))
                                            s.Points.Last.IsEmpty = True
                                        Next
                                    Else
                                        ' Otherwise the previous run's points are discarded.
                                        For Each s In Form2.Chart1.Series
                                            s.Points.Clear()
                                        Next
                                    End If
                                End If
                                ' New points are timed from this moment, so the new run starts at
                                ' x=0.
                                Form2.Chart1.ChartAreas(0).AxisX.Minimum = 0
                                StartTime = DateTime.Now
                                LogInProgress = True
                            End If
                        End If

                        ' Points are added only during a run; all seven series get the same
                        ' elapsed-seconds X value so they stay in step.
                        If LogInProgress Then

                            ' log the data to the chart
                            Dim TimeDelta = DateTime.Now - StartTime

                            ' The series names must match the series defined on Form2's chart,
                            ' because lookup is by name.
                            Form2.Chart1.Series("Speed [RPM]").Points.AddXY(TimeDelta.TotalSeconds, Speed)
                            Form2.Chart1.Series("Power [W]").Points.AddXY(TimeDelta.TotalSeconds, Power)
                            Form2.Chart1.Series("PWM duty cycle [%]").Points.AddXY(TimeDelta.TotalSeconds, PWM)
                            Form2.Chart1.Series("Current [A]").Points.AddXY(TimeDelta.TotalSeconds, Current)
                            Form2.Chart1.Series("Torque [Nm]").Points.AddXY(TimeDelta.TotalSeconds, Torque)
                            Form2.Chart1.Series("Battery voltage [V]").Points.AddXY(TimeDelta.TotalSeconds, Voltage)
                            Form2.Chart1.Series("Starter temperature [°C]").Points.AddXY(TimeDelta.TotalSeconds, TrackBar5.Value)

                            ' limit running framework plot
                            If Form2.RadioButton5.Checked And Form2.Chart1.Series("Speed [RPM]").Points.Count > 250 Then
                                ' Dropping the oldest point of every series keeps a rolling window
                                ' of 250 points, and rescaling lets the axis follow the window.
                                For Each s In Form2.Chart1.Series
                                    s.Points.RemoveAt(0)
                                Next
                                Form2.Chart1.ChartAreas(0).RecalculateAxesScale()
                            End If
                        End If

                        ' In the other plot mode the run ends once speed and PWM both read zero,
                        ' and the next non-zero reading starts a new one.
                        If Form2.RadioButton4.Checked And Speed = 0 And PWM = 0 Then
                            LogInProgress = False
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Example: "110.8A" with unit "A" finds it at position 6 and returns 110.8. If the unit is
    ''' missing, is the first character, or the text before it is not a number, the result is 0.
    ''' </summary>
    Private Function GetValue(ByVal Text As String, ByVal Unit As Char) As Decimal

        ' convert expressions such as 10.21 15ms 110.8A to plain numeric values

        Dim SearchPosn As Integer = InStr(Text, Unit)
        Dim Numerator As Decimal

        ' AndAlso skips Mid when SearchPosn is 0 or 1, since no number could come before the unit.
        If SearchPosn > 1 AndAlso Decimal.TryParse(Mid(Text, 1, SearchPosn - 1), Numerator) Then
            Return Numerator
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Values above the threshold get white on red; others go back to the normal text colour on a
    ''' transparent background.
    ''' </summary>
    Private Sub DisplayPower(ByVal Power As Integer, ByVal ColourThreshold As Integer, ByVal LabelControl As Label)

        ' The "W" in the format is literal, so 1396 shows as "1396W".
        LabelControl.Text = Power.ToString("0W")

        If (Power > ColourThreshold) Then
            LabelControl.ForeColor = Color.White
            LabelControl.BackColor = Color.Red
        Else
            LabelControl.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            LabelControl.BackColor = Color.FromKnownColor(KnownColor.Transparent)
        End If

    End Sub

    ''' <summary>
    ''' Multiplies the parsed volts and amps, rounds to an integer, shows it, and returns it so
    ''' Parse can add up the total. Example: 12.6 V × 110.8 A = 1396.08, shown as 1396W.
    ''' </summary>
    Private Function CalculatePower(ByVal VoltageText As String, ByVal CurrentText As String, ByVal ColourThreshold As Integer, ByVal LabelControl As Label) As Integer
        Dim Power As Integer = Convert.ToInt32(GetValue(VoltageText, "V") * GetValue(CurrentText, "A"))
        DisplayPower(Power, ColourThreshold, LabelControl)

        Return Power

    End Function

    ''' <summary>
    ''' Reads up to four characters after the "=" (searched from position 2, after the first key
    ''' character) as a whole number; non-integer text leaves the controls unchanged.
    ''' </summary>
    Private Sub DisplayTemp(ByVal GroupBoxText As String, ByVal ColourThreshold As Integer, ByVal GroupBoxControl As GroupBox, ByVal TrackBarControl As TrackBar)

        Dim Temp As Integer

        ' Example: "Tg=45" gives 45. A fractional reading such as "23.5" fails the integer parse
        ' and is ignored.
        If Integer.TryParse(Mid(GroupBoxText, InStr(2, GroupBoxText, "=") + 1, 4), Temp) Then

            ' set sensor TrackBar value
            If Temp < TrackBarControl.Minimum Then
                ' Clamping is needed because setting TrackBar.Value outside Minimum..Maximum
                ' throws; the raw Temp is still used for the colour below.
                TrackBarControl.Value = TrackBarControl.Minimum
            ElseIf Temp > TrackBarControl.Maximum Then
                TrackBarControl.Value = TrackBarControl.Maximum
            Else
                TrackBarControl.Value = Temp
            End If

            ' set colour and text
            If Temp < -127 Then
                GroupBoxControl.Enabled = False
                ' A reading below -127 marks the sensor as absent: the group box is greyed out and
                ' its highlight is cleared.
                GroupBoxControl.Text = "No sensor"
                GroupBoxControl.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                GroupBoxControl.BackColor = Color.FromKnownColor(KnownColor.Transparent)
            Else
                GroupBoxControl.Enabled = True
                ' The caption shows the raw "key=value" word.
                GroupBoxControl.Text = GroupBoxText
                If Temp >= ColourThreshold Then
                    GroupBoxControl.ForeColor = Color.White
                    GroupBoxControl.BackColor = Color.Red
                Else
                    GroupBoxControl.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                    GroupBoxControl.BackColor = Color.FromKnownColor(KnownColor.Transparent)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads an Intel HEX file into a 64 KB image, checks its checksums and embedded description,
    ''' asks for confirmation, then resets the device and sends the image with XmodemSend while the
    ''' progress bar tracks the blocks.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then


            ' allocate memory for the hex data
            Dim data(&HFFFF) As Byte
            ' Ends up as the address of the last byte of the final data record read, which sets
            ' how far XmodemSend goes.
            Dim lastaddress As Integer = 0

            ' read and parse the entire file
            Try
                ' Any read error goes to the general Catch and shows its message.
                Dim HexFileText As String() = File.ReadAllLines(OpenFileDialog1.FileName)
                Dim checksum As Integer = 0
                For Each line In HexFileText

                    ' calculate two complement checksum
                    checksum = 0
                    ' Adds every byte pair after the leading ":", the record's own checksum
                    ' included; a valid record sums to 0 in its low byte.
                    For i = 2 To line.Length Step 2
                        ' CInt of "&H.." throws InvalidCastException on non-hex text, which is
                        ' reported as an invalid format.
                        checksum += CInt("&H" & Mid(line, i, 2))
                    Next

                    If (checksum And &HFF) Then
                        MessageBox.Show("Hex file corrupt.", "File Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        Exit Sub
                    End If

                    ' Record type sits at characters 8-9; the end-of-file record stops reading,
                    ' and record types other than 00 and 01 are skipped.
                    If Mid(line, 8, 2) = "01" Then ' last line
                        Exit For
                    End If

                    If Mid(line, 8, 2) = "00" Then ' data line

                        ' get length and address, and parse remainder of string for data
                        Dim datalength As Byte = "&H" & Mid(line, 2, 2)
                        ' Characters 2-3 hold the byte count and 4-7 the 16-bit load address; data
                        ' begins at character 10, which is (2*i)+8 for i = 1.
                        lastaddress = CInt("&H" & Mid(line, 4, 4))

                        For i = 1 To datalength
                            data(lastaddress) = CByte("&H" & Mid(line, (2 * i) + 8, 2))
                            lastaddress += 1
                        Next

                    End If
                Next
                ' The loop leaves lastaddress one past the last byte written, so this moves it
                ' back onto that byte.
                lastaddress -= 1

            Catch ex As InvalidCastException
                MessageBox.Show("Invalid file format.", "File Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try

            ' convert to text and look for the special string
            Dim hexfile As String = System.Text.Encoding.UTF8.GetString(data)
            ' Bytes never filled stay zero, so the image is searched as text for the
            ' identification marker, with the NUL after it ending the description.
            Dim posn1 As Integer = InStr(hexfile, "Telvedor Engineering", CompareMethod.Binary)
            ' InStr returns 0 when no NUL follows.
            Dim posn2 As Integer = InStr(posn1 + 1, hexfile, vbNullChar, CompareMethod.Binary)

            If posn1 = 0 OrElse posn2 = 0 Then
                MessageBox.Show("Wrong hex file for this device.", "File Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If

            ' Skips the 20-character marker plus two more characters, so the description starts
            ' after them.
            posn1 += 22
            Dim fwdesc As String = Mid(hexfile, posn1, posn2 - posn1)
            Dim resetText As String
            Dim DeviceNumber As Integer

            ' The description prefix chooses the reset command to send and the device number that
            ' XmodemSend mixes into its handshake bytes.
            If fwdesc.StartsWith("1700W Generator Control Unit") Then
                resetText = "Reset"
                DeviceNumber = 0
            ElseIf fwdesc.StartsWith("1700W GCU engine starter") Then
                resetText = "Reset ESM"
                DeviceNumber = 1
            Else
                MessageBox.Show("This file contains the following description:" & vbCrLf & vbCrLf & fwdesc & vbCrLf & "Wrong hex file for this device.", "File Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If


            ' check if user really wants to update?

            If MessageBox.Show("This file contains the following description:" & vbCrLf & vbCrLf & fwdesc & vbCrLf & "Update firmware using this file?", "Firmware Update", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then

                ' attempt update - disable critical controls

                Dim Success As Boolean
                ToolStripStatusLabel1.Visible = False
                ToolStripProgressBar1.Value = 0
                ' One progress step per 128-byte block: for lastaddress 8191, the maximum is 63 +
                ' 1 = 64.
                ToolStripProgressBar1.Maximum = (lastaddress >> 7) + 1
                ToolStripProgressBar1.Visible = True

                Try

                    Button2.Enabled = False

                    ' Timer1 is stopped and the input buffer cleared before the reset command, so
                    ' the transfer reads only what the device sends after the reset.
                    Cursor.Current = Cursors.WaitCursor
                    Timer1.Enabled = False
                    SerialPort1.DiscardInBuffer()
                    SerialPort1.WriteLine(resetText)

                    ' Blocks the UI thread until the transfer ends, times out or aborts.
                    Success = XmodemSend(DeviceNumber, data, lastaddress)

                    If Success Then
                        ToolStripStatusLabel1.Text = "Firmware updated."
                    Else
                        ToolStripStatusLabel1.Text = "Firmware update unsuccessful - please try again."
                    End If

                    ' Drops any partial received text before the timer starts again.
                    RxBuffer = ""
                    Timer1.Enabled = True
                    Button2.Enabled = True

                Catch ex As Exception

                    ToolStripStatusLabel1.Text = "Serial communications error - firmware update unsuccessful."
                    ' After a serial exception the port is closed, and Button2 and Timer1 are not
                    ' turned back on here.
                    CloseSerialPort()

                End Try
                ' Runs on every path out of the Try, so the status label always comes back.
                ToolStripProgressBar1.Visible = False
                ToolStripStatusLabel1.Visible = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sends Data from address 1024 up to and including LastAddress as 133-byte XMODEM-CRC blocks,
    ''' then an EOT, and returns False after showing a message on any timeout or retry limit.
    ''' </summary>
    Private Function XmodemSend(ByVal DeviceNumber As Integer, ByVal Data() As Byte, ByVal LastAddress As Integer) As Boolean

        ' The device must send its start byte within 1500 ms of the call.
        Dim WaitStart = DateAndTime.Now

        ' wait for XModem "C" start transfer character (could use a timer but I'll be lazy...)

        Do
            ' Polling the clock in a loop keeps the method synchronous.
            If (DateAndTime.Now.Subtract(WaitStart)) > TimeSpan.FromMilliseconds(1500) Then
                MessageBox.Show("Could not establish connection with GCU." & vbCrLf & vbCrLf _
                                & "Make sure that a GCU is connected to " & SerialPort1.PortName & ", and that it is turned on.", "Communications Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return False
            End If
        Loop While SerialPort1.BytesToRead <= 0 OrElse SerialPort1.ReadByte <> (67 Xor DeviceNumber)

        ' XModem "C" character received

        Dim Address As Integer = 1024
        Dim CRC As Integer
        Dim Retries As Integer
        ' Indices 0 to 132: header byte, block number, its complement, 128 data bytes at 3-130,
        ' and the CRC high and low bytes at 131-132.
        Dim Buffer(132) As Byte

        ' populate the fixed parts of the transfer block

        Buffer(0) = 1
        ' Starts at 0 so the increment below numbers the first block 1.
        Buffer(1) = 0

        Do

            ' Address is the first byte of the block being sent: at 1024, the bar shows 9.
            ToolStripProgressBar1.Value = (Address >> 7) + 1

            ' populate the datablock and calculate the checksum
            CRC = 0
            For y = 3 To 130
                Buffer(y) = Data(Address)
                Address += 1
                ' CRC-16 with polynomial 0x1021 and initial value 0, one bit at a time from the
                ' high bit; the mask keeps the value within 16 bits after each XOR.
                CRC = CRC Xor (CInt(Buffer(y)) << 8)
                For i As Byte = 0 To 7
                    If (CRC And &H8000) Then
                        CRC = (CRC << 1) Xor &H1021
                        CRC = CRC And &HFFFF
                    Else
                        CRC = CRC << 1
                    End If
                Next
            Next

            ' two complements of block number
            If Buffer(1) = 255 Then
                Buffer(1) = 0
            Else
                Buffer(1) += 1
            End If
            ' Bitwise Not of a Byte gives 255 minus the block number, so block 1 pairs with 254.
            Buffer(2) = Not Buffer(1)

            ' checksum
            Buffer(131) = (CRC >> 8) And 255
            Buffer(132) = CRC And 255

            ' The block is rebuilt only after an ACK, so a retry resends the same bytes and block
            ' number.
            Retries = 0

            Do

                Retries += 1

                ' At most 10 sends per block; a byte other than ACK triggers a resend.
                If Retries > 10 Then
                    MessageBox.Show("Xmodem block retransmission limit exceeded." & vbCrLf & vbCrLf _
                                    & "Firmware update aborted.", "Communications Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Return False
                End If

                ' send the block
                SerialPort1.DiscardInBuffer()
                SerialPort1.Write(Buffer, 0, 133)
                WaitStart = DateAndTime.Now

                ' wait for response

                Do
                    ' Each reply must arrive within 100 ms; a silent device aborts the whole
                    ' transfer instead of retrying.
                    If DateAndTime.Now.Subtract(WaitStart) > TimeSpan.FromMilliseconds(100) Then
                        MessageBox.Show("Xmodem block acknowledge not received." & vbCrLf & vbCrLf _
                                        & "Firmware update aborted.", "Communications Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        Return False

                    End If
                Loop While SerialPort1.BytesToRead <= 0

            Loop While SerialPort1.ReadByte <> (6 Xor DeviceNumber) ' Xmodem ACK character

        Loop While Address <= LastAddress ' any more blocks to send?

        ' just need to send EOT to complete the transfer

        Buffer(0) = 4
        Retries = 0

        Do

            Retries += 1

            ' EOT is sent at most twice.
            If Retries > 2 Then
                MessageBox.Show("Xmodem EOT retransmission limit exceeded." & vbCrLf & vbCrLf _
                                & "Firmware update aborted.", "Communications Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)

                Return False
            End If

            ' send EOT
            SerialPort1.DiscardInBuffer()
            ' A one-byte write sends just the EOT.
            SerialPort1.Write(Buffer, 0, 1)
            WaitStart = DateAndTime.Now

            ' wait for response
            Do
                If DateAndTime.Now.Subtract(WaitStart) > TimeSpan.FromMilliseconds(100) Then
                    MessageBox.Show("Xmodem EOT acknowledge not received." & vbCrLf & vbCrLf _
                                    & "Firmware update aborted.", "Communications Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)

                    Return False

                End If
            Loop While SerialPort1.BytesToRead <= 0

        Loop While SerialPort1.ReadByte <> (6 Xor DeviceNumber)

        ' Reached only after the device acknowledges the EOT.
        Return True

    End Function

End Class
