''' <summary>
''' Stand-in for the C1650 stepping-motor controller (not the real device). It sits on the device
''' end of the stand-in serial line and answers the program's main protocol (MC protocol, format 4,
''' ASCII, 4C frame) from its own D and M memory, and after "1612" the binary maintenance protocol.
''' As a plain controller it keeps the command-bit lamps, moves the position on the move bits and
''' lights the emulated input lamps. Start: C1650Controller.exe DEVICE_PATH
''' </summary>
Public Class Controller
    Implements IDisposable

    ''' <summary>Word devices (0 to 65535 each) and bit devices.</summary>
    Public ReadOnly D(1023) As Integer
    Public ReadOnly M(1023) As Boolean
    ''' <summary>Set by "1612": from then on only maintenance packets are answered.</summary>
    Public Maintenance As Boolean

    Private ReadOnly line As FileStream
    Private ReadOnly server As Thread
    Private stopping As Boolean
    Private ReadOnly frame As New List(Of Byte)
    Private inFrame As Boolean
    Private monitor As String
    Private ReadOnly lastCommand(15) As Boolean

    Public Shared Sub Main(args As String())
        Dim c As New Controller(args(0))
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
            For i = 0 To n - 1
                Take(buffer(i))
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
        If Maintenance OrElse request.Length < 26 Then Return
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

    Private Sub Move(position As Integer)
        SetLong(64, position)
        SetLong(70, GetLong(70) + 1)
    End Sub
End Class
