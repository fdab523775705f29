''' <summary>
''' ECM stand-in: a plain replacement for the car's ECM/PCM on the ALDL line, for trying and
''' testing the program without a car. It serves a memory image file over its end of a socat
''' pseudo-terminal pair and answers each frame it gets by the ALDL link contract, working from
''' the image and the frame: reads, mode 1 messages, chatter on/off, block writes, erase, the
''' flash PCM security exchange, a logger clock and the Logger V2 pass-through. Nothing is canned.
''' A --locked device is a flash PCM: like flash memory, a write only clears bits until an erase.
''' --drop N loses every Nth frame it gets, as a noisy line does.
''' Usage: EcmStandIn PTY IMAGE [--base HEX] [--id HEX] [--chatter] [--echo] [--heartbeat]
'''        [--locked] [--bcm HEX] [--save FILE] [--drop N]
''' </summary>
Module Program
    Const LenBase As Integer = &H55
    Dim Memory(&H1FFFF) As Byte
    Dim BaseAddress As Integer = 0
    Dim ImageLength As Integer
    Dim DeviceID As Byte = &HF4
    Dim BCMID As Integer = -1
    Dim Chatter As Boolean
    Dim Echo As Boolean
    Dim HeartBeat As Boolean
    Dim Locked As Boolean
    Dim Flash As Boolean
    Dim Drop As Integer
    Dim Frames As Integer
    Dim Seed As Integer = -1
    Dim SaveFile As String
    Dim ClockOffset As TimeSpan = TimeSpan.Zero
    Dim Line As FileStream
    ReadOnly LineLock As New Object()
    ReadOnly Rng As New Random()

    Function Main(ByVal Args() As String) As Integer
        If Args.Length < 2 Then
            Console.Error.WriteLine("usage: EcmStandIn PTY IMAGE [--base HEX] [--id HEX] [--chatter] [--echo] [--heartbeat] [--locked] [--bcm HEX] [--save FILE] [--drop N]")
            Return 2
        End If
        For i As Integer = 2 To Args.Length - 1
            Select Case Args(i)
                Case "--base" : i += 1 : BaseAddress = Convert.ToInt32(Args(i), 16)
                Case "--id" : i += 1 : DeviceID = Convert.ToByte(Args(i), 16)
                Case "--bcm" : i += 1 : BCMID = Convert.ToByte(Args(i), 16)
                Case "--save" : i += 1 : SaveFile = Args(i)
                Case "--chatter" : Chatter = True
                Case "--echo" : Echo = True
                Case "--heartbeat" : HeartBeat = True
                Case "--locked" : Locked = True : Flash = True
                Case "--drop" : i += 1 : Drop = CInt(Args(i))
            End Select
        Next
        Dim Image() As Byte = File.ReadAllBytes(Args(1))
        ImageLength = Image.Length
        Array.Copy(Image, 0, Memory, BaseAddress, ImageLength)
        Line = New FileStream(Args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Console.Error.WriteLine("ECM stand-in: ID {0:X2}, {1} bytes at {2:X}", DeviceID, ImageLength, BaseAddress)
        Dim Talker As New Thread(AddressOf Talk)
        Talker.IsBackground = True
        Talker.Start()
        Listen()
        Return 0
    End Function

    ''' <summary>Sends chatter and heartbeat frames on their own while they are switched on.</summary>
    Sub Talk()
        Dim Tick As Integer = 0
        Do
            Thread.Sleep(100)
            Tick += 1
            If HeartBeat Then Send(New Byte() {8, LenBase})
            If Chatter And Tick Mod 3 = 0 Then SendMode1(DeviceID, 0)
            If Chatter And BCMID >= 0 And Tick Mod 3 = 1 Then SendMode1(BCMID, 0)
        Loop
    End Sub

    ''' <summary>Assembles frames from the line; a gap of 50 ms or more starts a new one.</summary>
    Sub Listen()
        Dim Frame(255) As Byte
        Dim Count As Integer = 0
        Dim Gap As Stopwatch = Stopwatch.StartNew()
        Dim Buffer(255) As Byte
        Do
            Dim Got As Integer = Line.Read(Buffer, 0, Buffer.Length)
            If Got <= 0 Then Thread.Sleep(5) : Continue Do
            If Gap.ElapsedMilliseconds >= 50 Then Count = 0
            Gap.Restart()
            If Echo Then Write(Buffer, Got)
            For i As Integer = 0 To Got - 1
                Frame(Count) = Buffer(i)
                Count += 1
                If Count = 2 And Frame(1) < LenBase Then
                    Count = 0
                ElseIf Count > 2 AndAlso Count = Frame(1) - LenBase + 3 Then
                    Dim Sum As Integer = 0
                    For j As Integer = 0 To Count - 1
                        Sum += Frame(j)
                    Next
                    If (Sum And &HFF) = 0 Then Answer(Frame, Count - 4) Else Console.Error.WriteLine("bad checksum, frame ignored")
                    Count = 0
                End If
            Next
        Loop
    End Sub

    ''' <summary>Answers one good frame; Data is the count of bytes after MODE.</summary>
    Sub Answer(ByVal F() As Byte, ByVal Data As Integer)
        Frames += 1
        If Drop > 0 AndAlso Frames Mod Drop = 0 Then Exit Sub
        Dim Id As Byte = F(0)
        Dim Mode As Byte = F(2)
        If Id = &HE2 And Mode = &H22 Then
            Console.Error.WriteLine("logger pass-through {0:X2} {1:X2}", F(3), F(4))
            Send(New Byte() {Id, LenBase + 1, Mode})
            Exit Sub
        End If
        If Id = BCMID And (Mode = 8 Or Mode = 9) Then
            Send(New Byte() {Id, LenBase + 1, Mode})
            Exit Sub
        End If
        If Id <> DeviceID Then Exit Sub
        Select Case Mode
            Case 8, 9
                Chatter = (Mode = 9)
                Send(New Byte() {Id, LenBase + 1, Mode})
            Case 1
                SendMode1(Id, F(3))
            Case 2, 13
                If Mode = 13 And Data = 1 And F(3) = 1 Then
                    Seed = Rng.Next(1, &H10000)
                    Send(New Byte() {Id, LenBase + 4, 13, 1, Seed >> 8, Seed And &HFF})
                ElseIf Mode = 13 And Data = 3 And F(3) = 2 Then
                    If Seed >= 0 And F(4) * 256 + F(5) = ((&H934D - Seed) And &HFFFF) Then Locked = False
                    Send(New Byte() {Id, LenBase + 3, 13, 2, If(Locked, &H33, &HAA)})
                ElseIf Locked Then
                    Refuse(Id)
                Else
                    Dim Size As Integer = If(Mode = 2, 64, 128)
                    Dim Address As Integer = GetAddress(F, 3, Data)
                    Dim Reply As New List(Of Byte)({Id, LenBase + 1 + Size, Mode})
                    For i As Integer = 0 To Size - 1
                        Reply.Add(Memory((Address + i) And &H1FFFF))
                    Next
                    Send(Reply.ToArray())
                End If
            Case 10, 11, 12, 14
                If Locked Then Refuse(Id) : Exit Sub
                Dim AddressBytes As Integer = If((Data - 2) Mod 8 = 0, 2, 3)
                Dim Address As Integer = GetAddress(F, 3, AddressBytes)
                For i As Integer = 0 To Data - AddressBytes - 1
                    Memory(Address + i) = If(Flash, Memory(Address + i) And F(3 + AddressBytes + i), F(3 + AddressBytes + i))
                Next
                Stored()
                Send(New Byte() {Id, LenBase + 2, Mode, &HAA})
            Case 16
                If Locked Then Refuse(Id) : Exit Sub
                Dim First As Integer = GetAddress(F, 3, 3)
                Dim Last As Integer = GetAddress(F, 6, 3)
                For a As Integer = First To Last
                    Memory(a) = &HFF
                Next
                Stored()
                Send(New Byte() {Id, LenBase + 2, Mode, &HAA})
            Case &H20
                Dim Now As DateTime = DateTime.Now + ClockOffset
                Send(New Byte() {Id, LenBase + 8, Mode, Now.Year >> 8, Now.Year And &HFF, Now.Month, Now.Day, Now.Hour, Now.Minute, Now.Second})
            Case &H21
                ' An impossible date leaves the clock as it was.
                Try
                    ClockOffset = New DateTime(F(3) * 256 + F(4), F(5), F(6), F(7), F(8), F(9)) - DateTime.Now
                Catch ex As ArgumentOutOfRangeException
                End Try
                Send(New Byte() {Id, LenBase + 1, Mode})
        End Select
    End Sub

    Function GetAddress(ByVal F() As Byte, ByVal Index As Integer, ByVal Bytes As Integer) As Integer
        Dim Address As Integer = 0
        For i As Integer = 0 To Bytes - 1
            Address = Address * 256 + F(Index + i)
        Next
        Return Address And &H1FFFF
    End Function

    ''' <summary>Mode 1 message M: the 64 bytes of the image at M x 64.</summary>
    Sub SendMode1(ByVal Id As Byte, ByVal M As Byte)
        Dim Reply As New List(Of Byte)({Id, LenBase + 65, 1})
        For i As Integer = 0 To 63
            Reply.Add(Memory(M * 64 + i))
        Next
        Send(Reply.ToArray())
    End Sub

    Sub Refuse(ByVal Id As Byte)
        Send(New Byte() {Id, LenBase + 3, 13, 2, &H33})
    End Sub

    ''' <summary>Writes the image back to the --save file after each change.</summary>
    Sub Stored()
        If SaveFile <> "" Then
            Dim Image(ImageLength - 1) As Byte
            Array.Copy(Memory, BaseAddress, Image, 0, ImageLength)
            File.WriteAllBytes(SaveFile, Image)
        End If
    End Sub

    ''' <summary>Adds the checksum and sends the frame.</summary>
    Sub Send(ByVal Frame() As Byte)
        Dim Sum As Integer = 0
        For Each B As Byte In Frame
            Sum += B
        Next
        Dim Whole(Frame.Length) As Byte
        Frame.CopyTo(Whole, 0)
        Whole(Frame.Length) = (&H100 - (Sum And &HFF)) And &HFF
        Write(Whole, Whole.Length)
    End Sub

    Sub Write(ByVal Bytes() As Byte, ByVal Count As Integer)
        SyncLock LineLock
            Line.Write(Bytes, 0, Count)
            Line.Flush()
        End SyncLock
    End Sub
End Module
