' Reads text values stored encrypted inside the running assembly's own file. On first use, the
' module initializer scans the file backward for a fixed 32-byte marker, records where it starts,
' and loads the 16 bytes just before it as a four-word key. Decrypt reads 8-byte blocks positioned
' relative to the marker, undoes 32 rounds on each block and returns UTF-8 text. Module
' initialization sets Key and MarkerPosition before any Decrypt call can run.
Imports System.IO
Imports System.Reflection
Imports System.Text

Friend Module EncryptedStrings
    Dim Key() As UInteger
    ''' <summary>
    ''' Absolute file offset of the marker's first byte; every Decrypt read is positioned from it.
    ''' </summary>
    Dim MarkerPosition As Long
    Sub New()
        Using stream = File.Open(Assembly.GetExecutingAssembly().Location, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim tail = New Byte(4095) {}
            Dim offset As Long = -4096
            Dim origin = SeekOrigin.End
            Dim I As Integer
            Do
                stream.Seek(offset, origin)
                Dim count = 0
                Do While count < 4096
                    count += stream.Read(tail, count, 4096 - count)
                Loop
                I = tail.Length - 1
                While I >= 31
                    If tail(I) <> &H92 OrElse tail(I - 1) <> &HF0 OrElse tail(I - 2) <> &HB1 OrElse tail(I - 3) <> &HE4 OrElse tail(I - 4) <> &HBC OrElse tail(I - 5) <> &HAA OrElse tail(I - 6) <> &HE3 OrElse tail(I - 7) <> &H61 OrElse tail(I - 8) <> &HFE OrElse tail(I - 9) <> &HC1 OrElse tail(I - 10) <> &HA1 OrElse tail(I - 11) <> &H7 OrElse tail(I - 12) <> &H5E OrElse tail(I - 13) <> &H4C OrElse tail(I - 14) <> &HE1 OrElse tail(I - 15) <> &HEE OrElse tail(I - 16) <> &H69 OrElse tail(I - 17) <> &H60 OrElse tail(I - 18) <> &HD0 OrElse tail(I - 19) <> &H86 OrElse tail(I - 20) <> &HF8 OrElse tail(I - 21) <> &H35 OrElse tail(I - 22) <> &HC7 OrElse tail(I - 23) <> &HD5 OrElse tail(I - 24) <> &HE4 OrElse tail(I - 25) <> &H72 OrElse tail(I - 26) <> &H83 OrElse tail(I - 27) <> &HE2 OrElse tail(I - 28) <> &HD OrElse tail(I - 29) <> &HC3 OrElse tail(I - 30) <> &H76 OrElse tail(I - 31) <> &HC9 Then
                        I -= 1
                        Continue While
                    End If
                    I -= 31
                    Exit Do
                End While
                ' After a read, the position sits at the block's end. Stepping back 8160 starts
                ' the next block 4064 bytes earlier, which overlaps the previous block by 32 bytes
                ' and still catches a marker split across two blocks. If there is no marker, the
                ' seek eventually falls before the file start and throws.
                offset = -8160
                origin = SeekOrigin.Current
            Loop
            ' Position is the end of the block just scanned, so subtracting 4096 gives that
            ' block's start.
            MarkerPosition = stream.Position - 4096 + I
            stream.Seek(MarkerPosition - 16, SeekOrigin.Begin)
            Dim keyBytes = New Byte(15) {}
            Dim read = 0
            Do While read < 16
                read += stream.Read(keyBytes, read, 16 - read)
            Loop
            Key = New UInteger(3) {}
            Buffer.BlockCopy(keyBytes, 0, Key, 0, 16)
        End Using
    End Sub
    Public Function Decrypt(offset As Integer) As String
        Dim bytes As Byte()
        Using assemblyFile = File.Open(Assembly.GetExecutingAssembly().Location, FileMode.Open, FileAccess.Read, FileShare.Read)
            Using reader = New BinaryReader(assemblyFile)
                ' offset counts 4-byte words from 256 bytes before the marker. For example, offset
                ' 56 starts 32 bytes before it, just ahead of the key.
                assemblyFile.Seek(MarkerPosition + offset * 4 - 256, SeekOrigin.Begin)
                Dim values As UInteger() = Nothing
                bytes = Nothing
                Dim l = 0
                Do Until values IsNot Nothing AndAlso l >= values.Length
                    ' Each pass decrypts one 8-byte block in the XTEA manner. xorSum starts at
                    ' delta times 32 cut to 32 bits and reaches zero after the last round.
                    Dim v0 As UInteger = reader.ReadUInt32(), v1 As UInteger = reader.ReadUInt32(), xorSum As UInteger = &HC6EF3720UI, delta As UInteger = &H9E3779B9UI
                    For round = 1 To 32
                        v1 = Subtract(v1, Add(v0 << 4 Xor v0 >> 5, v0) Xor Add(xorSum, Key(CInt((xorSum >> 11) And 3UI))))
                        xorSum = Subtract(xorSum, delta)
                        v0 = Subtract(v0, Add(v1 << 4 Xor v1 >> 5, v1) Xor Add(xorSum, Key(CInt(xorSum And 3UI))))
                    Next
                    If values Is Nothing Then
                        Dim length As UInteger = v0
                        bytes = New Byte(CInt(length) - 1) {}
                        ' The first word decrypted is the byte count. values gets
                        ' (length+11)\8*2-1 words, so that with the count word whole blocks are
                        ' read. For example, length 5 gives 3 words and two blocks.
                        values = New UInteger(CInt((length + 11UI) \ 8UI * 2UI) - 2) {}
                    Else
                        values(l - 1) = v0
                    End If
                    values(l) = v1
                    l += 2
                Loop
                ' Only length bytes are copied, which drops the padding in the last block.
                Buffer.BlockCopy(values, 0, bytes, 0, bytes.Length)
            End Using
        End Using
        Return Encoding.UTF8.GetString(bytes)
    End Function
    ''' <summary>
    ''' Done in 64 bits and masked so results wrap modulo 2^32 without an overflow exception.
    ''' </summary>
    Private Function Add(x As UInteger, y As UInteger) As UInteger
        Return CUInt((CULng(x) + y) And &HFFFFFFFFUL)
    End Function
    Private Function Subtract(x As UInteger, y As UInteger) As UInteger
        Return CUInt((CULng(x) + &H100000000UL - y) And &HFFFFFFFFUL)
    End Function
End Module
