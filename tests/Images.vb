''' <summary>Made-up memory images for the device families the program knows.</summary>
Public Module Images
    ''' <summary>Filler that matches no ID, the same for every run.</summary>
    Public Function Filler(ByVal Size As Integer) As Byte()
        Dim Image(Size - 1) As Byte
        For i As Integer = 0 To Size - 1
            Image(i) = (i * 7 + (i >> 8) * 13) And &H7F
        Next
        Return Image
    End Function

    Public Sub Put(ByVal Image() As Byte, ByVal Offset As Integer, ByVal Text As String, ByVal ParamArray Bytes() As Byte)
        Dim Chars() As Byte = Text.Select(Function(c) CByte(AscW(c))).ToArray()
        Chars.CopyTo(Image, Offset)
        Bytes.CopyTo(Image, Offset + Chars.Length)
    End Sub

    ''' <summary>An OSE 12P image for base &amp;H8000, with its headers at &amp;HFF80, &amp;H9AF0 and
    ''' &amp;H9FF0, version 01-00-02, and a good checksum.</summary>
    Public Function OSE12P() As Byte()
        Dim Image() As Byte = Filler(&H8000)
        For Each Header As Integer In {&HFF80, &H9AF0, &H9FF0}
            Put(Image, Header - &H8000, "OSE12Pro Cal ", 1, 0, 2)
        Next
        FixCheckSum(Image, &H8000, &HA000, &H8006)
        Return Image
    End Function

    ''' <summary>Stores the 16-bit sum of Start..&amp;HFFFF high byte first at Address.</summary>
    Public Sub FixCheckSum(ByVal Image() As Byte, ByVal Base As Integer, ByVal Start As Integer, ByVal Address As Integer)
        Dim Sum As Integer = 0
        For i As Integer = Start - Base To Image.Length - 1
            Sum += Image(i)
        Next
        Image(Address - Base) = (Sum >> 8) And &HFF
        Image(Address - Base + 1) = Sum And &HFF
    End Sub

    ''' <summary>A Kalmaker Workshop W50 image, version 01-02-03, ID at &amp;H5BF6.</summary>
    Public Function KalmakerW50() As Byte()
        Dim Image() As Byte = Filler(&H10000)
        Put(Image, &H5BF6, "", 1, 2, 3)
        Put(Image, &H5BF9, "WDS50")
        Return Image
    End Function

    ''' <summary>An open-project factory image: ID "11CR" at &amp;H7FF0, type at &amp;H7FF5.</summary>
    Public Function OpenProject11C() As Byte()
        Dim Image() As Byte = Filler(&H10000)
        Put(Image, &H7FF0, "11CR")
        Put(Image, &H7FF5, "VR V8 AUTO")
        Return Image
    End Function

    ''' <summary>A VY flash PCM image: BCC and VIN at &amp;HE00, code base at &amp;H4000, part
    ''' number at &amp;H2080, and a good checksum over &amp;H8000 to the end at &amp;H4006.</summary>
    Public Function FlashVY() As Byte()
        Dim Image() As Byte = Filler(&H20000)
        Put(Image, &HE04, "ABCD")
        Put(Image, &HE20, "6H8VYK69L12345678")
        Put(Image, &H4000, "92118B")
        Put(Image, &H2080, "P1202BXZ01")
        FixCheckSum(Image, 0, &H8000, &H4006)
        Return Image
    End Function

    ''' <summary>The OSE 12P image with an ALDL area of version 01-00-02 layout: four message
    ''' bytes at &amp;H9D49, slot n at &amp;H9D4E + 2n naming ALDL12P_RAM(3 + n Mod 10), and
    ''' scheduler slot n at &amp;H9B00 + 2n naming ALDL12PV102_scheduleRAM(n Mod 9).</summary>
    Public Function OSE12PWithALDL() As Byte()
        Dim Image() As Byte = OSE12P()
        Image(&H9D49 - &H8000) = 5
        For n As Integer = 0 To 23
            Dim Address As Integer = WindowsApplication1.ALDL12P_RAM(3 + n Mod 10)
            Put(Image, &H9D4E - &H8000 + 2 * n, "", Address >> 8, Address And &HFF)
        Next
        For n As Integer = 0 To 15
            Dim Slot As Integer = WindowsApplication1.ALDL12PV102_scheduleRAM(n Mod 9)
            Put(Image, &H9B00 - &H8000 + 2 * n, "", Slot >> 8, Slot And &HFF)
        Next
        Return Image
    End Function
End Module
