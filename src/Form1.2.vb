Option Compare Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds received text that doesn't yet end in a line terminator. Both GetLine callers share
    ''' it.
    ''' </summary>
    Dim RxBuffer As String = ""
    ''' <summary>
    ''' Counts consecutive timer ticks that brought no complete line. It is reset when a line
    ''' arrives.
    ''' </summary>
    Dim LinkTimeout As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Close serial port before exit
        If SerialPort1.IsOpen Then CloseSerialPort()
        'Close the log file so that its tail is written
        If Button12.Text.StartsWith("Stop") Then csvfile.Close()
    End Sub

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'Set invariant cultures - ensures correct formatting of numbers in international applications
        System.Globalization.CultureInfo.DefaultThreadCurrentCulture = System.Globalization.CultureInfo.InvariantCulture
        System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = System.Globalization.CultureInfo.InvariantCulture

        'Initialise combos
        ComboBox2.SelectedIndex = 0
        ComboBox12.SelectedIndex = 5
        ComboBox13.SelectedIndex = 6
        ComboBox16.SelectedIndex = 3

        'Scan for serial ports
        ComboBox3.Items.AddRange(System.IO.Ports.SerialPort.GetPortNames)

    End Sub

    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        Cursor.Current = Cursors.WaitCursor

        ' The button text serves as the open/closed state. OpenSerialPort sets "Close" and
        ' CloseSerialPort sets "Open".
        If Button28.Text.StartsWith("Open") Then
            OpenSerialPort()
        Else
            CloseSerialPort()
            ToolStripStatusLabel1.Text = "Serial port " + SerialPort1.PortName + " closed."
        End If
    End Sub

    ''' <summary>
    ''' If PortName, Open or the first write throws, the error is shown, the port is closed again
    ''' and the controls keep their closed state.
    ''' </summary>
    Private Sub OpenSerialPort()
        Try
            'Set serial port name and try to open it
            SerialPort1.PortName = ComboBox3.SelectedItem.ToString
            SerialPort1.Open()

            'Reset receive buffer and link timeout counter and enable timer
            LinkTimeout = 0
            ' Partial data left from an earlier session is discarded so it can't be joined to the
            ' first new line.
            RxBuffer = ""
            ' The timer starts only after the buffer and counter are reset, so the first tick sees
            ' a clean state.
            Timer1.Enabled = True

            'Send a Show command to trigger a GCU response
            SerialPort1.WriteLine("Show")

            'Turn off serial port selection, turn on communications panel
            ComboBox3.Enabled = False
            Button1.Enabled = False
            Button28.Text = "Close"
            Button2.Enabled = True
            Button3.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = True
            Button8.Enabled = True
            Button9.Enabled = True
            Button10.Enabled = True
            Panel2.Enabled = True
            Panel3.Enabled = True
            GroupBox3.Enabled = True

            ToolStripStatusLabel1.Text = "Serial port " + SerialPort1.PortName + " opened."
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            If SerialPort1.IsOpen Then CloseSerialPort()
        End Try
    End Sub

    ''' <summary>
    ''' The controls are reset before Close, so the form shows the closed state even if Close
    ''' throws.
    ''' </summary>
    Private Sub CloseSerialPort()
        'Turn off GCU graph panel
        GroupBox18.Enabled = False

        'Turn off Current selection panel
        GroupBox3.Enabled = False

        'Turn off Settings panels, Store To and Restore From buttons
        Panel3.Enabled = False
        Panel2.Enabled = False
        Button10.Enabled = False
        Button9.Enabled = False
        Button8.Enabled = False
        Button6.Enabled = False
        Button5.Enabled = False
        Button4.Enabled = False
        Button3.Enabled = False
        Button2.Enabled = False
        Button28.Text = "Open"
        Button1.Enabled = True
        ComboBox3.Enabled = True

        'Disable timers
        Timer1.Enabled = False

        'Close serial port
        Try
            ' Close can throw when the device has gone away, for example when a USB adapter is
            ' unplugged. The error is only reported.
            SerialPort1.Close()
        Catch ex As Exception
            MessageBox.Show("The serial port " + SerialPort1.PortName + " has become invalid for some reason.  Check your connections, rescan for available ports and try to open the serial port again.", "Communications Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        'If a serial port is selected, enable the Open/Close button
        If ComboBox3.SelectedItem Is Nothing Then
            Button28.Enabled = False
        Else
            Button28.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Clearing the selection fires ComboBox3_SelectedIndexChanged, which disables Button28 until a
    ''' port from the new scan is picked.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Clear and rescan serial ports
        ComboBox3.SelectedItem = Nothing
        ComboBox3.Items.Clear()
        ComboBox3.Items.AddRange(System.IO.Ports.SerialPort.GetPortNames)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Cursor.Current = Cursors.WaitCursor

        'Get and parse config settings - update display and issue error message if not successful
        Dim RecdMsg As String = GetSettings("Configuration")
        Dim StartPosn As Integer = InStr(RecdMsg, ":")
        ' Eight is the number of keys DisplayConfigSettings knows, so every one must parse. A key
        ' repeated in the reply counts again toward the eight.
        If StartPosn > 0 AndAlso DisplayConfigSettings(Mid(RecdMsg, StartPosn + 1)) >= 8 Then
            ToolStripStatusLabel1.Text = "Configuration settings read from device."
        Else
            ToolStripStatusLabel1.Text = "Error reading configuration settings - please try again."
        End If

    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Cursor.Current = Cursors.WaitCursor

        'Get and parse engine starter settings - update display and issue error message if not successful
        Dim RecdMsg As String = GetSettings("Engine")
        Dim StartPosn As Integer = InStr(RecdMsg, ":")
        If StartPosn > 0 AndAlso DisplayEngineStarterSettings(Mid(RecdMsg, StartPosn + 1)) >= 8 Then
            ToolStripStatusLabel1.Text = "Engine starter settings read from device."
        Else
            ToolStripStatusLabel1.Text = "Error reading engine starter settings - please try again."
        End If

    End Sub

    ''' <summary>
    ''' The timer is stopped first so Timer1_Tick can't take the reply out of the shared RxBuffer
    ''' while this loop waits for it.
    ''' </summary>
    Private Function GetSettings(ByVal SettingsType As String) As String
        'Disable periodic timer
        Timer1.Enabled = False

        'Send Show command
        Try
            ' On a failed write the port is closed and "" is returned, which callers report as a
            ' read error.
            SerialPort1.WriteLine("Show")
        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Serial communications error - settings not read."
            CloseSerialPort()
            Return ""
        End Try

        'Read until required message is received
        Dim RecdMsg As String = ""
        ' The 100 ms limit runs from the send, and the loop polls without waiting in between.
        Dim CmdSendTime As DateTime = Now
        ' Lines that don't start with SettingsType are dropped here and never reach Parse.
        Do
            'If no response within 100ms, issue warning message and stop reading
            If Now.Subtract(CmdSendTime) > TimeSpan.FromMilliseconds(100) Then
                ' After a timeout the last line read is still returned, which may be "" or an
                ' unrelated line. Callers must check it for ":" and a full count.
                MessageBox.Show("No response received from GCU." + vbCrLf + vbCrLf + "Make sure that a GCU is connected to " + SerialPort1.PortName + ", and that it is turned on.", "Communications Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Do
            End If

            'Read a response line
            RecdMsg = GetLine()

            'If not the required message, keep looping
        Loop While Not RecdMsg.StartsWith(SettingsType)

        'Return the last message received
        GetSettings = RecdMsg

        'Enable periodic timer
        Timer1.Enabled = True
    End Function

    Private Function DisplayConfigSettings(ByVal Parameters As String) As Integer
        ' Empty entries are dropped, so repeated spaces in the reply add no tokens.
        Dim Params As String() = Parameters.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim NumberOfResponses As Integer = 0

        For Each Param As String In Params
            ' Gives the key up to and including "=", so "Vb=12.5" gives "Vb=". A token without "="
            ' gives "" and is ignored. With Option Compare Text the key comparisons below ignore
            ' case.
            Dim Parameter As String = Mid(Param, 1, InStr(Param, "="))

            'Parse response and set control values accordingly
            If Parameter = "Vb=" Then
                'Battery Voltage
                NumberOfResponses += RangeCheckNumericUpDown(Mid(Param, 4, 4), 1, NumericUpDown1)
            ElseIf Parameter = "Ib=" Then
                'High Current Limit
                NumberOfResponses += RangeCheckNumericUpDown(Mid(Param, 4, 3), 1, NumericUpDown2)
            ElseIf Parameter = "Tu=" Then
                'Undervolt Period
                NumberOfResponses += RangeCheckNumericUpDown(Mid(Param, 4, 3), 1, NumericUpDown4)
            ElseIf Parameter = "Pp=" Then
                'Ripple Proportion
                NumberOfResponses += RangeCheckNumericUpDown(Mid(Param, 4, 4), 1, NumericUpDown5)
            ElseIf Parameter = "Ca=" Then
                'GCU Address
                NumberOfResponses += RangeCheckNumericUpDown(Mid(Param, 4, 5), 1, NumericUpDown6)
            ElseIf Parameter = "S0=" Then
                'Status Word 0 bits
                Dim Status0 As Byte
                ' Bits the form has no checkbox for are ignored.
                If Byte.TryParse(Mid(Param, 4, 3), Status0) Then
                    CheckBox1.Checked = (Status0 And &H1) <> 0      'VbLow
                    CheckBox2.Checked = (Status0 And &H4) <> 0      'VbHigh
                    CheckBox3.Checked = (Status0 And &H8) <> 0      'Undervolt
                    CheckBox5.Checked = (Status0 And &H40) <> 0     'RunDown/Off
                    NumberOfResponses += 1
                End If
            ElseIf Parameter = "Ps=" Then
                'Status Word 1 bits
                Dim Status1 As Byte
                If Byte.TryParse(Mid(Param, 4, 3), Status1) Then
                    CheckBox10.Checked = (Status1 And &H1) <> 0     'GCU Error
                    CheckBox11.Checked = (Status1 And &H2) <> 0     'Power Supply Error
                    CheckBox12.Checked = (Status1 And &H4) <> 0     'Power Not On Error
                    CheckBox13.Checked = (Status1 And &H8) <> 0     'Power Controller Error
                    CheckBox14.Checked = (Status1 And &H10) <> 0    'Battery Controller Error
                    NumberOfResponses += 1
                End If
            ElseIf Parameter = "Cbrp=" Then
                'Ripple Period
                Select Case Mid(Param, 6, 1)
                    ' Only the first digit after "Cbrp=" is read. The device values 0, 1, 3 and 7
                    ' map to list positions 0 to 3, the inverse of (1 << index) - 1 used when
                    ' writing.
                    Case "0"
                        ComboBox2.SelectedIndex = 0
                        NumberOfResponses += 1
                    Case "1"
                        ComboBox2.SelectedIndex = 1
                        NumberOfResponses += 1
                    Case "3"
                        ComboBox2.SelectedIndex = 2
                        NumberOfResponses += 1
                    Case "7"
                        ComboBox2.SelectedIndex = 3
                        NumberOfResponses += 1
                End Select
            End If
        Next

        Return NumberOfResponses
    End Function

    Private Function DisplayEngineStarterSettings(ByVal Parameters As String) As Integer
        Dim Params As String() = Parameters.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim NumberOfResponses As Integer = 0

        For Each Param As String In Params
            Dim Parameter As String = Mid(Param, 1, InStr(Param, "="))

            'Parse response and set control values accordingly
            If Parameter = "Ct=" Then
                NumberOfResponses += RangeCheckNumericUpDown(Mid(Param, 4, 4), 1, NumericUpDown10)
            ElseIf Parameter = "Cs=" Then
                ' Cs travels in hundreds, so "Cs=012" displays as 1200. The write side divides by
                ' 100 to match.
                NumberOfResponses += RangeCheckNumericUpDown(Mid(Param, 4, 3), 100, NumericUpDown11)
            ElseIf Parameter = "Ccl=" Then
                Dim Value As Integer
                ' The check for a single digit can't give a negative value, so only the upper
                ' bound is tested.
                If Integer.TryParse(Mid(Param, 5, 1), Value) AndAlso _
                    Value < ComboBox12.Items.Count Then
                    ComboBox12.SelectedIndex = Value
                    NumberOfResponses += 1
                End If
            ElseIf Parameter = "Pc=" Then
                Dim Value As Integer
                ' The device value is 2 * index + 2, so "Pc=08" gives index 3. An odd value lands
                ' on the index below it, and "\" truncates toward zero, so 1 and 2 both give index
                ' 0.
                If Integer.TryParse(Mid(Param, 4, 2), Value) Then
                    Value -= 2
                    Value \= 2
                    ' A value outside the list is rejected and not counted rather than assigned,
                    ' since SelectedIndex throws outside its range.
                    If Value >= 0 AndAlso Value < ComboBox13.Items.Count Then
                        ComboBox13.SelectedIndex = Value
                        NumberOfResponses += 1
                    End If
                End If
            ElseIf Parameter = "P0=" Then
                NumberOfResponses += RangeCheckNumericUpDown(Mid(Param, 4, 2), 1, NumericUpDown14)
            ElseIf Parameter = "P+=" Then
                NumberOfResponses += RangeCheckNumericUpDown(Mid(Param, 4, 3), 1, NumericUpDown15)
            ElseIf Parameter = "Cf=" Then
                Dim Flag As Byte
                If Byte.TryParse(Mid(Param, 4, 3), Flag) Then
                    CheckBox30.Checked = (Flag And &H80) <> 0
                    CheckBox31.Checked = (Flag And &H40) <> 0
                    CheckBox32.Checked = (Flag And &H20) <> 0
                    NumberOfResponses += 1
                End If
            ElseIf Parameter = "Hpo=" Then
                Dim Value As Integer
                If Integer.TryParse(Mid(Param, 5, 1), Value) AndAlso _
                    Value < ComboBox16.Items.Count Then
                    ComboBox16.SelectedIndex = Value
                    NumberOfResponses += 1
                End If
            End If
        Next

        Return NumberOfResponses
    End Function

    ''' <summary>
    ''' Returns 1 when the text parses, even if the value had to be clamped, and 0 otherwise. A
    ''' clamped value later fails VerifyNumericUpDown, which compares exactly.
    ''' </summary>
    Private Function RangeCheckNumericUpDown(ByVal NumericUpDownValue As String, ByVal Multiplier As Decimal, ByVal NumericUpDownControl As NumericUpDown) As Integer
        'Takes a string representing a value to be displayed in a NumericUpDown control, converts to decimal,
        'multiplies it by the specified multiplier, pulls it in range if outside range, and sets the value
        'to the NumericUpDown control.
        Dim Param As Decimal
        If Decimal.TryParse(NumericUpDownValue, Param) Then
            Param *= Multiplier
            ' Clamping is needed because assigning NumericUpDown.Value outside Minimum..Maximum
            ' throws.
            If Param < NumericUpDownControl.Minimum Then
                Param = NumericUpDownControl.Minimum
            ElseIf Param > NumericUpDownControl.Maximum Then
                Param = NumericUpDownControl.Maximum
            End If
            NumericUpDownControl.Value = Param
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Each setting goes out as its own "Set" line. If one write fails, the lines already sent stay
    ''' on the device and the port is closed.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Cursor.Current = Cursors.WaitCursor

        Try
            'Write Config settings
            SerialPort1.WriteLine("Set Vb=" + NumericUpDown1.Value.ToString("00.0"))
            ' The Ib format gives 3 characters only for values below 10, matching the 3 characters
            ' read back.
            SerialPort1.WriteLine("Set Ib=" + NumericUpDown2.Value.ToString("0.0"))
            SerialPort1.WriteLine("Set Tu=" + NumericUpDown4.Value.ToString("000"))
            SerialPort1.WriteLine("Set Pp=" + NumericUpDown5.Value.ToString("00.0"))
            ' The write widths here match the Mid lengths used when reading. For example, Ca 42
            ' goes out as "00042" and is read back from 5 characters, so change both together.
            SerialPort1.WriteLine("Set Ca=" + NumericUpDown6.Value.ToString("00000"))

            Dim UserFlags As Byte = 0
            If CheckBox1.Checked Then UserFlags = UserFlags Or &H1      'VbLow
            If CheckBox2.Checked Then UserFlags = UserFlags Or &H4      'VbHigh
            If CheckBox3.Checked Then UserFlags = UserFlags Or &H8      'Undervolt
            If CheckBox5.Checked Then UserFlags = UserFlags Or &H40     'RunDown/Off
            SerialPort1.WriteLine("Set S0=" + UserFlags.ToString("000"))

            UserFlags = 0
            If CheckBox10.Checked Then UserFlags = UserFlags Or &H1     'GCU Error
            If CheckBox11.Checked Then UserFlags = UserFlags Or &H2     'Power Supply Error
            If CheckBox12.Checked Then UserFlags = UserFlags Or &H4     'Power Not On Error
            If CheckBox13.Checked Then UserFlags = UserFlags Or &H8     'Power Controller Error
            If CheckBox14.Checked Then UserFlags = UserFlags Or &H10    'Battery Controller Error
            SerialPort1.WriteLine("Set Ps=" + UserFlags.ToString("000"))

            ' Index 0..3 is sent as 0, 1, 3 or 7. For example, index 2 gives (1 << 2) - 1 = 3.
            Dim RipplePeriod As Integer = (1 << ComboBox2.SelectedIndex) - 1
            SerialPort1.WriteLine("Set Cbrp=" + RipplePeriod.ToString("0"))

            ToolStripStatusLabel1.Text = "Configuration settings written to device."
        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Serial communications error - configuration settings not written."
            CloseSerialPort()
        End Try
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Cursor.Current = Cursors.WaitCursor

        Try
            'Write engine starter settings
            SerialPort1.WriteLine("Set Ct=" + NumericUpDown10.Value.ToString("00.0"))
            SerialPort1.WriteLine("Set Cs=" + (NumericUpDown11.Value / 100D).ToString("000"))
            SerialPort1.WriteLine("Set Ccl=" + ComboBox12.SelectedIndex.ToString("0"))
            ' The inverse of the Pc read mapping. For example, index 3 is sent as "08".
            SerialPort1.WriteLine("Set Pc=" + (2 * ComboBox13.SelectedIndex + 2).ToString("00"))
            SerialPort1.WriteLine("Set P0=" + NumericUpDown14.Value.ToString("00"))
            SerialPort1.WriteLine("Set P+=" + NumericUpDown15.Value.ToString("000"))
            Dim UserFlags As Byte = 0
            If CheckBox30.Checked Then
                UserFlags = UserFlags Or &H80
            End If
            If CheckBox31.Checked Then
                UserFlags = UserFlags Or &H40
            End If
            If CheckBox32.Checked Then
                UserFlags = UserFlags Or &H20
            End If
            SerialPort1.WriteLine("Set Cf=" + UserFlags.ToString("000"))
            SerialPort1.WriteLine("Set Hpo=" + ComboBox16.SelectedIndex.ToString("0"))

            ToolStripStatusLabel1.Text = "Engine starter settings written to device."
        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Serial communications error - engine starter settings not written."
            CloseSerialPort()
        End Try

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Cursor.Current = Cursors.WaitCursor

        'Get and parse config settings - update display and issue error message if not successful
        Dim RecdMsg As String = GetSettings("Configuration")
        Dim StartPosn As Integer = InStr(RecdMsg, ":")
        If StartPosn > 0 AndAlso VerifyConfigSettings(Mid(RecdMsg, StartPosn + 1)) >= 8 Then
            ToolStripStatusLabel1.Text = "Configuration settings verified (device settings match displayed settings)."
        Else
            ToolStripStatusLabel1.Text = "Device settings do not match displayed settings."
        End If
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Cursor.Current = Cursors.WaitCursor

        'Get and parse engine starter settings - update display and issue error message if not successful
        Dim RecdMsg As String = GetSettings("Engine")
        Dim StartPosn As Integer = InStr(RecdMsg, ":")
        If StartPosn > 0 AndAlso VerifyEngineStarterSettings(Mid(RecdMsg, StartPosn + 1)) >= 8 Then
            ToolStripStatusLabel1.Text = "Engine starter settings verified (module settings match displayed settings)."
        Else
            ToolStripStatusLabel1.Text = "Module settings do not match displayed settings."
        End If
    End Sub

    ''' <summary>
    ''' Counts parameters whose device value equals the displayed value. The caller needs all eight
    ''' to report a match.
    ''' </summary>
    Private Function VerifyConfigSettings(ByVal Parameters As String) As Integer
        Dim Params As String() = Parameters.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim NumberOfMatches As Integer = 0

        For Each Param As String In Params
            Dim Parameter As String = Mid(Param, 1, InStr(Param, "="))

            'Parse response and compare with control values
            If Parameter = "Vb=" Then
                'Battery Voltage
                NumberOfMatches += VerifyNumericUpDown(Mid(Param, 4, 4), 1, NumericUpDown1)
            ElseIf Parameter = "Ib=" Then
                'High Current Limit
                NumberOfMatches += VerifyNumericUpDown(Mid(Param, 4, 3), 1, NumericUpDown2)
            ElseIf Parameter = "Tu=" Then
                'Undervolt Period
                NumberOfMatches += VerifyNumericUpDown(Mid(Param, 4, 3), 1, NumericUpDown4)
            ElseIf Parameter = "Pp=" Then
                'Ripple Proportion
                NumberOfMatches += VerifyNumericUpDown(Mid(Param, 4, 4), 1, NumericUpDown5)
            ElseIf Parameter = "Ca=" Then
                'GCU Address
                NumberOfMatches += VerifyNumericUpDown(Mid(Param, 4, 5), 1, NumericUpDown6)
            ElseIf Parameter = "S0=" Then
                'Status Word 0 bits
                Dim Status0 As Byte
                If Byte.TryParse(Mid(Param, 4, 3), Status0) Then
                    'Invert appropriate bits so that any 1s left indicate a mismatch
                    If CheckBox1.Checked Then Status0 = Status0 Xor &H1     'VbLow
                    If CheckBox2.Checked Then Status0 = Status0 Xor &H4     'VbHigh
                    If CheckBox3.Checked Then Status0 = Status0 Xor &H8     'Undervolt
                    If CheckBox5.Checked Then Status0 = Status0 Xor &H40    'RunDown/Off
                    If (Status0 And &H4D) = 0 Then
                        NumberOfMatches += 1
                    End If
                End If
            ElseIf Parameter = "Ps=" Then
                'Status Word 1 bits
                Dim Status1 As Byte
                ' After the XOR, a bit is still set only where the device and the checkbox
                ' disagree.
                If Byte.TryParse(Mid(Param, 4, 3), Status1) Then
                    'Invert appropriate bits so that any 1s left indicate a mismatch
                    If CheckBox10.Checked Then Status1 = Status1 Xor &H1   'GCU Error
                    If CheckBox11.Checked Then Status1 = Status1 Xor &H2   'Power Supply Error
                    If CheckBox12.Checked Then Status1 = Status1 Xor &H4   'Power Not On Error
                    If CheckBox13.Checked Then Status1 = Status1 Xor &H8   'Power Controller Error
                    If CheckBox14.Checked Then Status1 = Status1 Xor &H10  'Battery Controller Error
                    ' &H1F covers exactly the five bits written for Ps, so other device bits don't
                    ' affect the match.
                    If (Status1 And &H1F) = 0 Then
                        NumberOfMatches += 1
                    End If
                End If
            ElseIf Parameter = "Cbrp=" Then
                'Ripple Period
                Select Case Mid(Param, 6, 1)
                    Case "0"
                        If ComboBox2.SelectedIndex = 0 Then
                            NumberOfMatches += 1
                        End If
                    Case "1"
                        If ComboBox2.SelectedIndex = 1 Then
                            NumberOfMatches += 1
                        End If
                    Case "3"
                        If ComboBox2.SelectedIndex = 2 Then
                            NumberOfMatches += 1
                        End If
                    Case "7"
                        If ComboBox2.SelectedIndex = 3 Then
                            NumberOfMatches += 1
                        End If
                End Select
            End If
        Next

        Return NumberOfMatches
    End Function

    Private Function VerifyEngineStarterSettings(ByVal Parameters As String) As Integer
        Dim Params As String() = Parameters.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim NumberOfMatches As Integer = 0

        For Each Param As String In Params
            Dim Parameter As String = Mid(Param, 1, InStr(Param, "="))

            'Parse response and compare with control values
            If Parameter = "Ct=" Then
                NumberOfMatches += VerifyNumericUpDown(Mid(Param, 4, 4), 1, NumericUpDown10)
            ElseIf Parameter = "Cs=" Then
                NumberOfMatches += VerifyNumericUpDown(Mid(Param, 4, 3), 100, NumericUpDown11)
            ElseIf Parameter = "Ccl=" Then
                Dim Value As Integer
                ' No range check is needed here, because a value outside the list can't equal
                ' SelectedIndex.
                If Integer.TryParse(Mid(Param, 5, 1), Value) AndAlso _
                    ComboBox12.SelectedIndex = Value Then
                    NumberOfMatches += 1
                End If
            ElseIf Parameter = "Pc=" Then
                Dim Value As Integer
                If Integer.TryParse(Mid(Param, 4, 2), Value) Then
                    Value -= 2
                    Value \= 2
                    If ComboBox13.SelectedIndex = Value Then
                        NumberOfMatches += 1
                    End If
                End If
            ElseIf Parameter = "P0=" Then
                NumberOfMatches += VerifyNumericUpDown(Mid(Param, 4, 2), 1, NumericUpDown14)
            ElseIf Parameter = "P+=" Then
                NumberOfMatches += VerifyNumericUpDown(Mid(Param, 4, 3), 1, NumericUpDown15)
            ElseIf Parameter = "Cf=" Then
                Dim Flag As Byte
                If Byte.TryParse(Mid(Param, 4, 3), Flag) Then
                    If CheckBox30.Checked Then Flag = Flag Xor &H80
                    If CheckBox31.Checked Then Flag = Flag Xor &H40
                    If CheckBox32.Checked Then Flag = Flag Xor &H20
                    ' &HE0 covers exactly the three flag bits written for Cf.
                    If (Flag And &HE0) = 0 Then
                        NumberOfMatches += 1
                    End If
                End If
            ElseIf Parameter = "Hpo=" Then
                Dim Value As Integer
                If Integer.TryParse(Mid(Param, 5, 1), Value) AndAlso _
                    ComboBox16.SelectedIndex = Value Then
                    NumberOfMatches += 1
                End If
            End If
        Next

        Return NumberOfMatches
    End Function

    Private Function VerifyNumericUpDown(ByVal ParameterValue As String, ByVal Multiplier As Decimal, ByVal NumericUpDownControl As NumericUpDown) As Integer
        Dim Param As Decimal
        If Decimal.TryParse(ParameterValue, Param) Then
            Param *= Multiplier
            ' The comparison is exact with no clamping, so a value that was clamped when displayed
            ' never matches.
            If Param = NumericUpDownControl.Value Then
                Return 1
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Reads whatever has arrived without blocking and returns at most one line per call. On a read
    ''' error the port is closed and "" is returned.
    ''' </summary>
    Private Function GetLine() As String
        'Returns terminated lines from received data, discarding and ignoring <CR>
        Dim Line As String = ""

        Try
            ' Mono's ReadExisting waits for data when none has arrived, so it is called only when
            ' some has.
            If SerialPort1.BytesToRead > 0 Then RxBuffer += SerialPort1.ReadExisting()
            Dim Posn As Integer = InStr(RxBuffer, vbLf)
            ' An LF in the first position, whose CR came before the port opened, is dropped and ""
            ' is returned. If no complete line has arrived, "" is returned and the partial text
            ' stays buffered for the next call.
            If Posn >= 1 Then
                'found line terminator - assume CR before it
                Line = Mid(RxBuffer, 1, Math.Max(Posn - 2, 0))
                RxBuffer = Mid(RxBuffer, Posn + 1)
            End If
        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Serial communications error encountered."
            CloseSerialPort()
        End Try

        'Return the line found, if any
        Return Line
    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim RecdMsg As String = GetLine()
        If RecdMsg.Length() = 0 Then
            'No complete line received, so check for link timeout
            LinkTimeout += 1
            ' 300 ticks are counted as 30 seconds, which holds only if Timer1 ticks every 100 ms.
            If LinkTimeout > 300 Then '>30 seconds
                ToolStripStatusLabel1.Text = "No data received from GCU for > 30 seconds - please check connections."
            End If
        Else
            'Reset link timeout counter
            If LinkTimeout > 300 Then
                ' The status is cleared only if the link warning was showing, so other status
                ' messages survive incoming data.
                ToolStripStatusLabel1.Text = ""
            End If
            LinkTimeout = 0

            'process messages
            Do
                ' All complete lines buffered so far are handled in one tick, so a burst doesn't
                ' fall behind the timer.
                Parse(RecdMsg)
                RecdMsg = GetLine()
            Loop Until RecdMsg.Length() = 0
        End If
    End Sub

End Class
