Imports System.Threading.Tasks

Public Class FirmwareTests
    Inherits Bench

    ''' <summary>
    ''' The image is expected to hold this text at address 1024. Shown(0) is expected to quote it,
    ''' and a well-formed file without it is expected to be refused.
    ''' </summary>
    Const Marker As String = "Telvedor Engineering: 1700W GCU engine starter 2.0" & vbNullChar

    ''' <summary>Writes an Intel HEX file with one data record per (address, bytes) pair.</summary>
    Private Shared Function HexFile(ByVal ParamArray Records As Tuple(Of Integer, Byte())()) As String
        Dim Lines As New List(Of String)
        For Each Record In Records
            ' Data record layout: length, address high byte, address low byte, type 0, then data.
            ' For (1280, {1, 2, 3}) the bytes are 03 05 00 00 01 02 03, which sum to 14.
            Dim Bytes As Byte() = {CByte(Record.Item2.Length), CByte(Record.Item1 >> 8), CByte(Record.Item1 And 255), CByte(0)}.Concat(Record.Item2).ToArray()
            Dim Sum As Integer = Bytes.Sum(Function(b) CInt(b))
            ' The checksum makes all bytes sum to 0 mod 256: (256 - 14) And 255 = 242, giving
            ' :03050000010203F2.
            Lines.Add(":" & String.Concat(Bytes.Select(Function(b) b.ToString("X2"))) & ((256 - Sum) And 255).ToString("X2"))
        Next
        ' Intel HEX end-of-file record, type 01.
        Lines.Add(":00000001FF")
        Dim Name As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".hex")
        File.WriteAllLines(Name, Lines)
        Return Name
    End Function

    Private Shared Function Image() As String
        ' 1280 is 1024 + 256, so the three bytes open the third 128-byte block counted from 1024.
        ' The marker is shorter than 128 bytes, so block 2 carries no data at all.
        Return HexFile(Tuple.Create(1024, Text.Encoding.ASCII.GetBytes(Marker)), Tuple.Create(1280, New Byte() {1, 2, 3}))
    End Function

    ''' <summary>
    ''' Plays the engine starter's boot loader on another thread, as the program waits for it on its
    ''' own: after "Reset ESM" it sends 66, NAKs the first Naks blocks, ACKs (7) the rest and EOT.
    ''' </summary>
    Private Function BootLoader(ByVal Naks As Integer) As Task(Of List(Of Byte()))
        Return Task.Run(
            Function()
                Dim Blocks As New List(Of Byte())
                ' If the program stays silent, ReadLine or ReadByte throws after 5 s, so
                ' Loader.Result fails the test instead of hanging it.
                Gcu.ReadTimeout = 5000
                Assert.Equal("Reset ESM", Gcu.ReadLine())
                Gcu.Write(New Byte() {66}, 0, 1)
                Do
                    Dim Block As New List(Of Byte) From {CByte(Gcu.ReadByte())}
                    If Block(0) = 4 Then Exit Do
                    While Block.Count < 133
                        Block.Add(CByte(Gcu.ReadByte()))
                    End While
                    Blocks.Add(Block.ToArray())
                    ' The block is stored before the reply, so a NAKed block and its resend both
                    ' appear. With Naks = 1 the first block gets 21 and every later one gets 7.
                    Gcu.Write({CByte(If(Blocks.Count > Naks, 7, 21))}, 0, 1)
                Loop
                ' The EOT is acknowledged with the same device-1 ACK.
                Gcu.Write(New Byte() {7}, 0, 1)
                Return Blocks
            End Function)
    End Function

    ''' <summary>
    ''' CRC-16 with polynomial 1021 hex and start value 0, as XMODEM-CRC uses. The stored blocks
    ''' still begin with SOH, so their 128 data bytes sit at indexes 3 to 130.
    ''' </summary>
    Private Shared Function Crc(ByVal Data As IEnumerable(Of Byte)) As Integer
        Dim Value As Integer = 0
        For Each b In Data
            Value = Value Xor (CInt(b) << 8)
            For i = 1 To 8
                Value = If((Value And &H8000) <> 0, (Value << 1) Xor &H1021, Value << 1) And &HFFFF
            Next
        Next
        Return Value
    End Function

    <Fact>
    Public Sub AnEngineStarterImageGoesOutInBlocksFromAddress1024()
        OpenPort()
        Dim Loader = BootLoader(0)
        Answer(Image(), "Yes")
        Click(Form.Button2)
        Assert.Equal("Firmware updated.", Form.ToolStripStatusLabel1.Text)
        Assert.Contains("1700W GCU engine starter 2.0", Shown(0))
        Dim Blocks As List(Of Byte()) = Loader.Result
        Assert.Equal({1, 2, 3}, Blocks.Select(Function(b) CInt(b(1))))
        Assert.All(Blocks, Sub(b) Assert.Equal(1, b(0)))
        Assert.All(Blocks, Sub(b) Assert.Equal(255 - b(1), b(2)))
        Assert.All(Blocks, Sub(b) Assert.Equal(Crc(b.Skip(3).Take(128)), b(131) * 256 + b(132)))
        Assert.Equal(Text.Encoding.ASCII.GetBytes(Marker), Blocks(0).Skip(3).Take(Marker.Length))
        ' The block holding address 1280 begins 1, 2, 3, and the byte after them is expected to be
        ' 0.
        Assert.Equal({1, 2, 3, 0}, Blocks(2).Skip(3).Take(4).Select(Function(b) CInt(b)))
    End Sub

    <Fact>
    Public Sub ANakedBlockGoesAgain()
        OpenPort()
        Dim Loader = BootLoader(1)
        Answer(Image(), "Yes")
        Click(Form.Button2)
        Assert.Equal("Firmware updated.", Form.ToolStripStatusLabel1.Text)
        Assert.Equal({1, 1, 2, 3}, Loader.Result.Select(Function(b) CInt(b(1))))
    End Sub

    <Fact>
    Public Sub ACorruptOrForeignFileIsRefused()
        OpenPort()
        Dim Corrupt As String = Image()
        ' Edits the hex text of a data byte in the marker record but leaves its checksum, so that
        ' record no longer sums to 0.
        File.WriteAllLines(Corrupt, File.ReadAllLines(Corrupt).Select(Function(l) l.Replace("54656C", "54656D")))
        Answer(Corrupt, "OK")
        Click(Form.Button2)
        Answer(HexFile(Tuple.Create(1024, New Byte() {1, 2, 3})), "OK")
        Click(Form.Button2)
        Assert.Equal({"Hex file corrupt.", "Wrong hex file for this device."}, Shown)
        ' Neither refusal may write anything to the GCU, not even Reset ESM.
        Assert.Empty(Heard())
    End Sub

End Class
