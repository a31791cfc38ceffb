' Stand-in for the generator control unit and its engine starter module, which can't be had here:
' a console program on the GCU's end of the serial line that speaks the protocol the service window
' expects. Show gives the banner, settings and feature lines; Set, Enable and Disable change its
' state; Start cranks for about 2 s and then runs, Stop goes back to Ready; Reset and Reset ESM run
' an XMODEM-CRC boot loader. It sends a live line every 250 ms and prints each command it receives.
Imports System.IO.Ports
Imports System.Threading

Module GcuStandIn

    Dim Port As SerialPort
    ReadOnly Configuration As New Dictionary(Of String, String) From {
        {"Vb", "27.6"}, {"Ib", "5.0"}, {"Tu", "010"}, {"Pp", "10.0"}, {"Ca", "00001"}, {"S0", "000"}, {"Ps", "000"}, {"Cbrp", "0"}}
    ReadOnly Engine As New Dictionary(Of String, String) From {
        {"Ct", "05.0"}, {"Cs", "012"}, {"Ccl", "5"}, {"Pc", "14"}, {"P0", "20"}, {"P+", "010"}, {"Cf", "000"}, {"Hpo", "3"}}
    ReadOnly Features As New Dictionary(Of String, Boolean) From {{"MPO", True}, {"BCA", False}, {"BCB", True}}
    Dim Cranking As Boolean = False
    Dim Running As Boolean = False
    Dim CrankStart As DateTime

    Sub Main(ByVal args As String())
        Port = New SerialPort(If(args.Length > 0, args(0), "/dev/ttyGCU"))
        Port.Open()
        Console.WriteLine("GCU stand-in on " & Port.PortName)
        Dim Received As String = ""
        Dim NextLive As DateTime = DateTime.Now
        Do
            If Port.BytesToRead > 0 Then Received &= Port.ReadExisting()
            Dim Posn As Integer = Received.IndexOf(vbLf)
            If Posn >= 0 Then
                Dim Command As String = Received.Substring(0, Posn).Trim()
                Received = Received.Substring(Posn + 1)
                Console.WriteLine("< " & Command)
                Handle(Command.Split(" "c))
            ElseIf DateTime.Now >= NextLive Then
                Send(LiveLine())
                NextLive = DateTime.Now.AddMilliseconds(250)
            Else
                Thread.Sleep(5)
            End If
        Loop
    End Sub

    Sub Send(ByVal Line As String)
        Port.Write(Line & vbCrLf)
    End Sub

    Sub Handle(ByVal Words As String())
        Select Case Words(0)
            Case "Show"
                SendBanner()
                Send("Configuration settings: " & String.Join(" ", Configuration.Select(Function(p) p.Key & "=" & p.Value)))
                Send("Engine starter settings: " & String.Join(" ", Engine.Select(Function(p) p.Key & "=" & p.Value)))
                Send("Enabled " & String.Join(" ", Features.Select(Function(p) p.Key & ":" & If(p.Value, "Enabled", "Disabled"))))
            Case "Set"
                Dim Pair As String() = Words(1).Split("="c)
                If Configuration.ContainsKey(Pair(0)) Then Configuration(Pair(0)) = Pair(1)
                If Engine.ContainsKey(Pair(0)) Then Engine(Pair(0)) = Pair(1)
            Case "Enable", "Disable"
                Features(Words(1)) = Words(0) = "Enable"
            Case "Start"
                Cranking = True
                CrankStart = DateTime.Now
            Case "Stop"
                Cranking = False
                Running = False
            Case "Reset"
                BootLoader(If(Words.Length > 1 AndAlso Words(1) = "ESM", 1, 0))
        End Select
    End Sub

    Sub SendBanner()
        Send("Telvedor GCU stand-in")
        Send("Firmware stand-in 1.0")
        Send("Serial number 00001")
    End Sub

    ''' <summary>
    ''' Cranking lasts 2 s: speed and PWM rise, the starter draws current and the battery sags.
    ''' Then the engine runs on its own until Stop.
    ''' </summary>
    Function LiveLine() As String
        If Cranking AndAlso DateTime.Now.Subtract(CrankStart).TotalSeconds >= 2 Then
            Cranking = False
            Running = True
        End If
        Dim Seconds As Double = If(Cranking, DateTime.Now.Subtract(CrankStart).TotalSeconds, 0)
        Dim Speed As Integer = If(Running, 3000, CInt(Seconds * 750))
        Dim PWM As Double = If(Cranking, 20 + Seconds * 30, 0)
        Dim StarterCurrent As Double = If(Cranking, 80, 0)
        Dim Battery As Double = If(Cranking, 11.1, If(Running, 13.8, 12.6))
        Dim Status As Integer = If(Cranking, 8, If(Running, 16, 128)) Or 2
        Return "Vba=" & Battery.ToString("00.0") & "V Vbb=12.5V Vm=" & Battery.ToString("00.0") & "V Vg=14.1V Vu=13.9V Vhv=48.0V" &
            " Iba=2.0A Ibb=1.5A Ima=0.0A Imb=0.0A Ig=3.0A Ic=" & StarterCurrent.ToString("000.0") & "A Eba=12.3Wh Ebb=11.0Wh" &
            " T=35 Tba=25 Tbb=26 Tg=40 Te=30 Sg=" & Speed.ToString("00000") & " PWM=" & PWM.ToString("00.0") &
            " R0=128 R1=0 R2=0 R3=" & Status
    End Function

    Function ReadByteWithin(ByVal Milliseconds As Integer) As Integer
        Port.ReadTimeout = Milliseconds
        Try
            Return Port.ReadByte()
        Catch ex As TimeoutException
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Takes 133-byte XMODEM-CRC blocks (SOH, n, 255-n, 128 bytes, CRC high, low) until EOT. Start
    ''' and ACK characters are XORed with the device number: 0 is the GCU, 1 the engine starter.
    ''' When no block comes within 1.5 s it starts again with its banner.
    ''' </summary>
    Sub BootLoader(ByVal Device As Integer)
        Port.Write({CByte(67 Xor Device)}, 0, 1)
        Dim Blocks As Integer = 0
        Dim Block(131) As Byte
        Do
            Dim First As Integer = ReadByteWithin(1500)
            If First = -1 Then Exit Do
            If First = 4 Then
                Port.Write({CByte(6 Xor Device)}, 0, 1)
                Console.WriteLine("Firmware for device " & Device & " taken: " & Blocks & " blocks, " & Blocks * 128 & " bytes")
                Return
            End If
            If First = 1 Then
                Dim Complete As Boolean = True
                For i = 0 To 131
                    Dim Value As Integer = ReadByteWithin(100)
                    If Value = -1 Then Complete = False : Exit For
                    Block(i) = CByte(Value)
                Next
                Dim Expected As Integer = (Blocks + 1) Mod 256
                If Complete AndAlso Block(0) = Expected AndAlso Block(1) = 255 - Expected AndAlso Crc(Block) = Block(130) * 256 + Block(131) Then
                    Blocks += 1
                    Port.Write({CByte(6 Xor Device)}, 0, 1)
                Else
                    Port.Write({CByte(21)}, 0, 1)
                End If
            End If
        Loop
        Send("")
        SendBanner()
    End Sub

    Function Crc(ByVal Block As Byte()) As Integer
        Dim Value As Integer = 0
        For i = 2 To 129
            Value = Value Xor (CInt(Block(i)) << 8)
            For Bit = 0 To 7
                Value = If((Value And &H8000) <> 0, (Value << 1) Xor &H1021, Value << 1) And &HFFFF
            Next
        Next
        Return Value
    End Function

End Module
