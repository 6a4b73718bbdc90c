''' <summary>
''' The checksum that the toolbar rank query sends as "ch" for a URL.
''' </summary>
Public NotInheritable Class Google

    ''' <summary>
    ''' "6" followed by the unsigned 32-bit Jenkins hash of "info:" and the URL, seeded with
    ''' &amp;HE6359A60.
    ''' </summary>
    Public Shared Function CalculateChecksum(ByVal url As String) As String
        Dim bytes() As Byte = System.Text.Encoding.ASCII.GetBytes("info:" & url)
        Dim a As UInteger = &H9E3779B9UI
        Dim b As UInteger = &H9E3779B9UI
        Dim c As UInteger = &HE6359A60UI
        Dim k As Integer = 0
        Dim remaining As Integer = bytes.Length
        Do While remaining >= 12
            a = Unchecked(CLng(a) + Word(bytes, k))
            b = Unchecked(CLng(b) + Word(bytes, k + 4))
            c = Unchecked(CLng(c) + Word(bytes, k + 8))
            Mix(a, b, c)
            k += 12
            remaining -= 12
        Loop
        ' The last bytes go into a and b from the lowest byte up, and into c from its second byte,
        ' after the length.
        c = Unchecked(CLng(c) + bytes.Length)
        For i As Integer = 0 To remaining - 1
            Dim part As UInteger = CUInt(bytes(k + i))
            If i < 4 Then
                a = Unchecked(CLng(a) + (part << (8 * i)))
            ElseIf i < 8 Then
                b = Unchecked(CLng(b) + (part << (8 * (i - 4))))
            Else
                c = Unchecked(CLng(c) + (part << (8 * (i - 7))))
            End If
        Next
        Mix(a, b, c)
        Return "6" & c.ToString()
    End Function

    Private Shared Function Word(ByVal bytes() As Byte, ByVal k As Integer) As UInteger
        Return CUInt(bytes(k)) Or (CUInt(bytes(k + 1)) << 8) Or (CUInt(bytes(k + 2)) << 16) Or (CUInt(bytes(k + 3)) << 24)
    End Function

    Private Shared Function Unchecked(ByVal value As Long) As UInteger
        Return CUInt(value And &HFFFFFFFFL)
    End Function

    Private Shared Sub Mix(ByRef a As UInteger, ByRef b As UInteger, ByRef c As UInteger)
        a = Unchecked(CLng(a) - b - c) Xor (c >> 13)
        b = Unchecked(CLng(b) - c - a) Xor (a << 8)
        c = Unchecked(CLng(c) - a - b) Xor (b >> 13)
        a = Unchecked(CLng(a) - b - c) Xor (c >> 12)
        b = Unchecked(CLng(b) - c - a) Xor (a << 16)
        c = Unchecked(CLng(c) - a - b) Xor (b >> 5)
        a = Unchecked(CLng(a) - b - c) Xor (c >> 3)
        b = Unchecked(CLng(b) - c - a) Xor (a << 10)
        c = Unchecked(CLng(c) - a - b) Xor (b >> 15)
    End Sub
End Class
