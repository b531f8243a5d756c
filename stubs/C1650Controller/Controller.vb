''' <summary>
''' Stand-in for the C1650 stepping-motor controller (not the real device). It sits on the device
''' end of the stand-in serial line and answers the program's main protocol (MC protocol, format 4,
''' ASCII, 4C frame) from its own D and M memory, and after "1612" the binary maintenance protocol:
''' parameters, status, EEPROM, and a firmware update into its own ROM image. As a plain controller
''' it keeps the command-bit lamps, moves the position on the move bits and lights the emulated
''' input lamps. Start: C1650Controller.exe DEVICE_PATH [--maintenance]
''' </summary>
Public Class Controller
    Implements IDisposable

    ''' <summary>Word devices (0 to 65535 each) and bit devices.</summary>
    Public ReadOnly D(1023) As Integer
    Public ReadOnly M(1023) As Boolean
    ''' <summary>Set by "1612": from then on only maintenance packets are answered.</summary>
    Public Maintenance As Boolean
    ''' <summary>Parameters saved by 0Ah (Nothing: cleared), and the values of 85h and 86h.</summary>
    Public Eeprom As Integer()
    Public PulseWidth As Integer
    Public OpFunction As Integer
    ''' <summary>The ROM image the firmware update writes, and where it starts.</summary>
    Public ReadOnly Rom(&HFFFF) As Byte
    Public Const RomStart As Integer = &H1000
    Private Const BlockSize As Integer = 128
    Private updating As Boolean
    Private received As Integer
    ''' <summary>Parameters 8, 9 and 21 up, which have no D register.</summary>
    Private ReadOnly otherParameter(31) As Integer

    Private ReadOnly line As FileStream
    Private ReadOnly server As Thread
    Private stopping As Boolean
    Private ReadOnly frame As New List(Of Byte)
    Private inFrame As Boolean
    Private monitor As String
    Private ReadOnly lastCommand(15) As Boolean
    Private ReadOnly packet As New List(Of Byte)

    Public Shared Sub Main(args As String())
        Dim c As New Controller(args(0)) With {.Maintenance = args.Contains("--maintenance")}
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Sub New(devicePath As String)
        ' The name "C1650" two characters a word, the version, and plain parameters.
        D(56) = &H4331 : D(57) = &H3635 : D(58) = &H3000
        D(60) = 2
        SetLong(0, 1000) : SetLong(2, 2000) : SetLong(4, 200) : D(6) = 100
        D(8) = 1 : D(9) = 100 : D(10) = 0 : D(12) = 1
        For pr = 10 To 19
            SetLong(16 + (pr - 10) * 2, If(pr Mod 2 = 0, (pr - 9) * 1000, 3000))
        Next
        D(36) = 100
        ' DIP switch, drive status, FPGA version, drive times (UInt32 pairs, quarter units).
        D(63) = &H81 : D(72) = &H80 : D(73) = &H102
        SetLong(74, 1000) : SetLong(76, 200) : SetLong(78, 240)
        ' The line end is set to return from a read after 0.1 s without data, so Dispose can stop
        ' the server.
        line = New FileStream(devicePath, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        server = New Thread(AddressOf Serve) With {.IsBackground = True}
        server.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        stopping = True
        server.Join(1000)
        line.Dispose()
    End Sub

    Public Function GetLong(no As Integer) As Integer
        Return (D(no + 1) << 16) Or D(no)
    End Function

    Public Sub SetLong(no As Integer, value As Integer)
        D(no) = value And &HFFFF
        D(no + 1) = (value >> 16) And &HFFFF
    End Sub

    Private Sub Serve()
        Dim buffer(255) As Byte
        Do Until stopping
            Dim n = line.Read(buffer, 0, buffer.Length)
            ' A pause on the line ends whatever part of a maintenance packet came before it.
            If n = 0 Then packet.Clear()
            For i = 0 To n - 1
                If Maintenance Then TakePacket(buffer(i)) Else Take(buffer(i))
            Next
        Loop
    End Sub

    Private Sub Send(reply As Byte())
        line.Write(reply, 0, reply.Length)
        line.Flush()
    End Sub

    Private Sub Take(b As Byte)
        ' A request: ENQ, 16 header characters, the payload, 2 sum characters, CR, LF.
        If b = 5 Then
            frame.Clear()
            inFrame = True
        ElseIf inFrame Then
            frame.Add(b)
            If b = 10 AndAlso frame.Count > 1 AndAlso frame(frame.Count - 2) = 13 Then
                inFrame = False
                Answer(Text.Encoding.ASCII.GetString(frame.ToArray(), 0, frame.Count - 2))
            End If
        End If
    End Sub

    Private Sub Answer(request As String)
        If request.Length < 26 Then Return
        Dim header = request.Substring(0, 16)
        Dim body = request.Substring(16, request.Length - 18)
        Dim sum = request.Substring(0, request.Length - 2).Sum(Function(c) AscW(c)) And &HFF
        Dim data As String = Nothing
        If sum.ToString("X2") = request.Substring(request.Length - 2) Then
            Try
                Update()
                data = Execute(body)
                Update()
            Catch ex As Exception
                ' A malformed request is refused.
                data = Nothing
            End Try
        End If
        Dim reply As String
        If data Is Nothing Then
            reply = ChrW(&H15) & header & "C051" & vbCrLf
        ElseIf {"0401", "0403", "0406", "0802"}.Contains(body.Substring(0, 4)) Then
            Dim text = header & data & ChrW(3)
            reply = ChrW(2) & text & (text.Sum(Function(c) AscW(c)) And &HFF).ToString("X2") & vbCrLf
        Else
            reply = ChrW(6) & header & vbCrLf
        End If
        Send(Text.Encoding.ASCII.GetBytes(reply))
    End Sub

    ''' <summary>Carries out a request; gives the data of a read, "" for a write, Nothing when refused.</summary>
    Private Function Execute(body As String) As String
        Dim no As Integer, count As Integer
        If body.StartsWith("0401") OrElse body.StartsWith("1401") Then
            no = CInt(body.Substring(10, 6))
            count = Convert.ToInt32(body.Substring(16, 4), 16)
        End If
        Select Case body.Substring(0, 8)
            Case "04010000"
                Return ReadWords(body.Substring(8, 2), no, count)
            Case "04010001"
                Return String.Concat(Enumerable.Range(no, count).Select(Function(i) If(M(i), "1", "0")))
            Case "14010000"
                For k = 0 To count - 1
                    WriteWord(body.Substring(8, 2), no, k, Convert.ToInt32(body.Substring(20 + k * 4, 4), 16))
                Next
                Return ""
            Case "14010001"
                For k = 0 To count - 1
                    M(no + k) = body(20 + k) = "1"c
                Next
                Return ""
            Case "04060000"
                ' Blocks of word devices, then of bit devices read in words: code, number, count.
                Dim data = ""
                For k = 0 To Convert.ToInt32(body.Substring(8, 2), 16) + Convert.ToInt32(body.Substring(10, 2), 16) - 1
                    Dim block = body.Substring(12 + k * 12, 12)
                    data &= ReadWords(block.Substring(0, 2), CInt(block.Substring(2, 6)), Convert.ToInt32(block.Substring(8, 4), 16))
                Next
                Return data
            Case "04030000"
                ' Single words: code and number each.
                Dim data = ""
                For k = 0 To Convert.ToInt32(body.Substring(8, 2), 16) + Convert.ToInt32(body.Substring(10, 2), 16) - 1
                    data &= ReadWords(body.Substring(12 + k * 8, 2), CInt(body.Substring(14 + k * 8, 6)), 1)
                Next
                Return data
            Case "08010000"
                monitor = body.Substring(8)
                Execute("04030000" & monitor)
                Return ""
            Case "08020000"
                Return If(monitor Is Nothing, Nothing, Execute("04030000" & monitor))
            Case "16120000"
                If body = "161200000107AEEE09" Then
                    Maintenance = True
                    Return ""
                End If
        End Select
        Return Nothing
    End Function

    ''' <summary>Words as 4 hex digits each; bit devices 16 to a word, the lowest number in bit 0.</summary>
    Private Function ReadWords(code As String, no As Integer, count As Integer) As String
        Dim data = ""
        For k = 0 To count - 1
            Dim word = 0
            If code = "D*" Then
                word = D(no + k)
            ElseIf code = "M*" Then
                For b = 0 To 15
                    If M(no + k * 16 + b) Then word = word Or (1 << b)
                Next
            Else
                Throw New ArgumentException(code)
            End If
            data &= word.ToString("X4")
        Next
        Return data
    End Function

    Private Sub WriteWord(code As String, no As Integer, k As Integer, word As Integer)
        If code = "D*" Then
            D(no + k) = word
        ElseIf code = "M*" Then
            For b = 0 To 15
                M(no + k * 16 + b) = (word And (1 << b)) <> 0
            Next
        Else
            Throw New ArgumentException(code)
        End If
    End Sub

    ''' <summary>
    ''' The plain controller: M48+n lights while command bit n is on; the rising edge of M0/M1 moves
    ''' the position (D64/65) by +/- the drive pulse, M8 to the drive pulse, M9 to 0, each move
    ''' counted in D70/71; M11 clears the position; with M39 on, M64-M70 follow M24-M30.
    ''' </summary>
    Private Sub Update()
        For n = 0 To 15
            If M(n) AndAlso Not lastCommand(n) Then
                Select Case n
                    Case 0 : Move(GetLong(64) + GetLong(0))
                    Case 1 : Move(GetLong(64) - GetLong(0))
                    Case 8 : Move(GetLong(0))
                    Case 9 : Move(0)
                    Case 11 : SetLong(64, 0)
                End Select
            End If
            lastCommand(n) = M(n)
            M(48 + n) = M(n)
        Next
        For n = 0 To 6
            M(64 + n) = M(39) AndAlso M(24 + n)
        Next
    End Sub

    ''' <summary>A maintenance packet: length, address, command, data, sum of the bytes before it.</summary>
    Private Sub TakePacket(b As Byte)
        packet.Add(b)
        If packet.Count < packet(0) Then Return
        Dim p = packet.ToArray()
        packet.Clear()
        If p.Length < 4 OrElse (p.Take(p.Length - 1).Sum(Function(x) CInt(x)) And &HFF) <> p(p.Length - 1) Then Return
        Dim data = AnswerPacket(p(2), p.Skip(3).Take(p.Length - 4).ToArray())
        Dim status = If(data Is Nothing, &H20, 0) Or If(M(72), 1, 0) Or If(M(79), 8, 0) Or If(updating, &H40, 0)
        Dim reply = {CByte(0), p(1), CByte(status)}.Concat(If(data, {})).Concat({CByte(0)}).ToArray()
        reply(0) = CByte(reply.Length)
        reply(reply.Length - 1) = CByte(reply.Take(reply.Length - 1).Sum(Function(x) CInt(x)) And &HFF)
        Send(reply)
        ' 01h (reboot), 0Eh and the end of an update go back to the main protocol.
        If {&H1, &HE, &HEE}.Contains(p(2)) Then Maintenance = False
    End Sub

    ''' <summary>Carries out a maintenance command; gives the reply's data, Nothing when refused.</summary>
    Private Function AnswerPacket(command As Byte, data As Byte()) As Byte()
        Select Case command
            Case &H1, &HE, &HF, &H88
                Return {}
            Case &H2
                Return {Inputs()}
            Case &H4
                Return Text.Encoding.ASCII.GetBytes($"STAND-IN{vbCr}C1650{vbCr}MIDANO{vbCr}Ver {D(60)}.00")
            Case &H5
                Return Words(D(60), D(62), D(63))
            Case &HA
                Eeprom = If(data(0) = &HFF, Nothing, Enumerable.Range(0, 32).Select(AddressOf GetParameter).ToArray())
                Return {}
            Case &H85
                PulseWidth = data(0)
                Return {}
            Case &H86
                OpFunction = BitConverter.ToInt32(data, 0)
                Return {}
            Case &H3F
                For k = 0 To data(1) - 1
                    SetParameter(data(0) + k, BitConverter.ToInt32(data, 2 + k * 4))
                Next
                Return {}
            Case &H4F
                Return {CByte(0), data(1)}.Concat(Enumerable.Range(data(0), data(1)).SelectMany(Function(n) BitConverter.GetBytes(GetParameter(n)))).ToArray()
            Case &HE2
                Dim r(59) As Byte
                r(0) = Inputs() : r(1) = CByte(D(63)) : r(2) = CByte(D(62) And &HFF) : r(4) = CByte(D(72))
                For k = 0 To 2
                    BitConverter.GetBytes(GetLong(64 + k * 2)).CopyTo(r, 8 + k * 4)
                    BitConverter.GetBytes(GetLong(74 + k * 2)).CopyTo(r, 42 + k * 4)
                Next
                BitConverter.GetBytes(CShort(D(73))).CopyTo(r, 26)
                BitConverter.GetBytes(GetLong(70)).CopyTo(r, 38)
                Return r
            Case &HEA
                Return BitConverter.GetBytes(GetLong(64))
            Case &HE9
                Return {CByte(BlockSize)}.Concat(BitConverter.GetBytes(Rom.Length)).Concat(BitConverter.GetBytes(RomStart)).ToArray()
            Case &HE8
                Return {CByte(If(updating, 1, 0))}
            Case &HEB
                updating = True
                received = 0
                For k = 0 To Rom.Length - 1
                    Rom(k) = &HFF
                Next
                Return {}
            Case &HEC, &HED
                Dim fits = updating AndAlso received + data.Length <= Rom.Length
                If fits Then
                    data.CopyTo(Rom, received)
                    received += data.Length
                End If
                Return {CByte(If(fits, 0, 1))}.Concat(BitConverter.GetBytes(received)).ToArray()
            Case &HEE
                Dim sum = Rom.Sum(Function(x) CLng(x))
                updating = False
                Return {CByte(If(sum = BitConverter.ToUInt32(data, 0), 0, 1))}.Concat(BitConverter.GetBytes(CUInt(sum))).ToArray()
        End Select
        Return Nothing
    End Function

    ''' <summary>The input byte of 02h and E2h: BUSY, START, HOME, STOP, M0-M2, OP from M72 and M64-M70.</summary>
    Private Function Inputs() As Byte
        Dim bits = {M(72), M(64), M(69), M(70), M(65), M(66), M(67), M(68)}
        Return CByte(Enumerable.Range(0, 8).Where(Function(k) bits(k)).Sum(Function(k) 1 << k))
    End Function

    Private Shared Function Words(ParamArray values As Integer()) As Byte()
        Return values.SelectMany(Function(v) BitConverter.GetBytes(CUShort(v))).ToArray()
    End Function

    ''' <summary>Parameter n's D register (-1: none) and its width; Pr n is the same value as there.</summary>
    Private Shared ReadOnly ParameterDevice As Integer() = {0, 2, 4, 6, 8, 9, 10, 12, -1, -1, 16, 18, 20, 22, 24, 26, 28, 30, 32, 34, 36}

    Public Function GetParameter(n As Integer) As Integer
        If n > 20 OrElse ParameterDevice(n) < 0 Then Return otherParameter(n)
        Return If(n < 3 OrElse (n >= 10 AndAlso n < 20), GetLong(ParameterDevice(n)), D(ParameterDevice(n)))
    End Function

    Private Sub SetParameter(n As Integer, value As Integer)
        If n > 20 OrElse ParameterDevice(n) < 0 Then
            otherParameter(n) = value
        ElseIf n < 3 OrElse (n >= 10 AndAlso n < 20) Then
            SetLong(ParameterDevice(n), value)
        Else
            D(ParameterDevice(n)) = value And &HFFFF
        End If
    End Sub

    Private Sub Move(position As Integer)
        SetLong(64, position)
        SetLong(70, GetLong(70) + 1)
    End Sub
End Class
