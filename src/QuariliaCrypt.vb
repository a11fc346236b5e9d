Imports System.Text

''' <summary>
''' Turns text into a printable string made of a two-character salt followed by symbols from a
''' 32-character alphabet, and turns such a string back into text. Encoding prefixes three header
''' bytes, pads to a multiple of five bytes, XORs everything with a keystream seeded from the salt's
''' checksum and the plaintext's checksum, stores that checksum in the first two bytes and spreads
''' every five bytes over eight 5-bit symbols. Decoding reverses these steps and compares checksums
''' to flag damaged input. The shared fields monitor, a0 and b0 carry cipher state from one call to
''' the next.
''' </summary>
Public Class QuariliaCrypt
    Private Shared enc As Encoding
    Public Shared Function EnCode(Text As String, Salt As String) As String
        ' A salt shorter than two characters is dropped so a random one is drawn, and a longer one
        ' is cut to its first two characters; only the salt's checksum seeds the cipher.
        If Salt.Length < 2 Then Salt = ""
        If Salt.Length > 2 Then Salt = Salt.Substring(0, 2)
        Return CryptQuarilia_Encode(Text, Salt)
    End Function
    Public Shared Function DeCode(Text As String) As String
        Return CryptQuarilia_Decode(Text)
    End Function
    Private Shared Function CryptQuarilia_Encode(Txt As String, Optional Salt As String = "") As String
        On Error GoTo L0

        enc = System.Text.Encoding.GetEncoding("UTF-8")

        Dim b64table As String = "ABCDEFGHJKLMNPQRSTUVWXYZ23456789"
        Dim enctable As Byte() = System.Text.Encoding.GetEncoding("UTF-8").GetBytes(b64table)

        If Salt = "" Then
            Randomize(DateTime.Now.Ticks)
            Salt = Mid(b64table, 1 + Int(Rnd * Len(b64table)), 1)
            Salt &= Mid(b64table, 1 + Int(Rnd * Len(b64table)), 1)
        End If

        Dim b As Byte() = enc.GetBytes(Txt)
        Dim csx As Long = checksum(b)        ' 元データのchecksumだけ、最初に計算しておく

        b = enc.GetBytes("csx" & Txt)        ' データの先頭に"csx"を追加

        ' The third header byte records how many padding bytes follow: "ab" gives 5 bytes with
        ' "csx", so no padding; "abc" gives 6 bytes, so 4 padding bytes and a 10-byte buffer.
        b(2) = CByte(4 - (b.Length - 1) Mod 5)      ' dataの長さは、5の倍数にする
        ReDim Preserve b(b.Length - 1 + 4 - ((b.Length - 1) Mod 5))

        Dim rv As Long = checksum(enc.GetBytes(Salt))   ' 暗号化キーのチェックサム
        ' The plaintext checksum seeds both multiplier and increment, so decoding can rebuild the
        ' same keystream from the two bytes written next.
        Cipher(b, rv, csx, csx)

        ' Written after the cipher so these two bytes stay in clear; the checksum is masked to 16
        ' bits, so the two bytes hold it whole.
        b(0) = CByte(csx \ 256 And 255)      ' 元データ(平文)のcsxの頭2バイト
        b(1) = CByte(csx And 255)

        ' ===== 5バイト->8バイト変換 =====
        Dim b2(b.Length * 8 / 5 - 1) As Byte  ' 保存領域

        Dim FiveBytes As Long = 0   ' 5バイト
        Dim b1 As Long = 0          ' 8バイト計

        ' Each pass packs 40 bits into eight 5-bit values, high bits first; the buffer length is a
        ' multiple of five, so every group has all five bytes.
        For b8 As Long = 0 To (b.Length - 1) \ 5                                            ' 1回につき5バイトを8文字に変換
            FiveBytes = b8 * 5      ' 5バイト

            b1 = b8 * 8             ' 8バイト計

            b2(b1 + 0) = CByte(b(FiveBytes) >> 3)
            b2(b1 + 1) = CByte(((b(FiveBytes) And 7) << 2) + (b(FiveBytes + 1) >> 6))
            b2(b1 + 2) = CByte((b(FiveBytes + 1) And 63) >> 1)
            b2(b1 + 3) = CByte(((b(FiveBytes + 1) And 1) << 4) + (b(FiveBytes + 2) >> 4))
            b2(b1 + 4) = CByte(((b(FiveBytes + 2) And 15) << 1) + (b(FiveBytes + 3) >> 7))
            b2(b1 + 5) = CByte((b(FiveBytes + 3) And 127) >> 2)
            b2(b1 + 6) = CByte(((b(FiveBytes + 3) And 3) << 3) + (b(FiveBytes + 4) >> 5))
            b2(b1 + 7) = CByte(b(FiveBytes + 4) And 31)
        Next b8

        For b1 = 0 To UBound(b2)
            ' Each 5-bit value, 0 to 31, is replaced by the table character at that index.
            b2(b1) = enctable(b2(b1))
        Next

        ' Salt と変換文字列をあわせて返す
        CryptQuarilia_Encode = Salt & enc.GetString(b2)
        Exit Function

L0:
        Resume Next
    End Function

    Private Shared Function CryptQuarilia_Decode(Txt As String) As String
        On Error GoTo L0

        enc = System.Text.Encoding.GetEncoding("UTF-8")

        If Txt = "" Then Return ""

        Dim b64table As Byte() = enc.GetBytes("ABCDEFGHJKLMNPQRSTUVWXYZ23456789")

        Dim b As Byte()                 ' decoded data
        Dim b2 As Byte()                ' base64data

        Dim b8 As Long
        Dim i As Long
        Dim b5 As Long
        Dim Salt As String

        ' Leading characters at or below &H2F, such as spaces and punctuation, are skipped before
        ' the salt is read.
        For i = 1 To Len(Txt)
            If Asc(Left(Txt, 1)) > &H2F Then Exit For    ' &H2F = "/"
            Txt = Mid(Txt, 2)
        Next

        Salt = Left(Txt, 2)

        Txt = Mid(Txt, 3)
        b2 = enc.GetBytes(UCase(Txt))    ' UCase: 英字の小文字を、すべて大文字にする

        ' -------------------  変換  ---------------------
        b8 = 0
        ' Every remaining character at or below &H2F is removed so separators inside the text are
        ' ignored; the uppercasing above lets lowercase input decode.
        For i = 0 To UBound(b2)                        ' compress table string
            If b2(i) > &H2F Then                      ' &H2F より大きい文字だけを残す
                b2(b8) = b2(i)
                b8 += 1
            End If
        Next
        If b8 > 0 Then ReDim Preserve b2(b8 - 1)

        For b8 = 0 To b2.Length - 1
            For i = 0 To b64table.Length - 1
                If b2(b8) = b64table(i) Then
                    b2(b8) = CByte(i)
                    Exit For
                End If
            Next
        Next

        ' Symbols are padded with zeros up to a multiple of eight so the regrouping below always
        ' reads whole groups.
        If b2.Length Mod 8 > 0 Then
            ReDim Preserve b2(b2.Length - 1 + 7 - ((b2.Length - 1) Mod 8))    ' 表変換時に0パディングしているはず
        End If
        ReDim b(b2.Length * 5 / 8 - 1)   ' 保存領域 ' 8バイトが 5バイトに
        b8 = 0
        For b5 = 0 To (b2.Length - 1) \ 8
            Dim EightByte0 As Byte = b2(8 * b5 + 0)
            Dim EightByte1 As Byte = b2(8 * b5 + 1)
            Dim EightByte2 As Byte = b2(8 * b5 + 2)
            Dim EightByte3 As Byte = b2(8 * b5 + 3)
            Dim EightByte4 As Byte = b2(8 * b5 + 4)
            Dim EightByte5 As Byte = b2(8 * b5 + 5)
            Dim EightByte6 As Byte = b2(8 * b5 + 6)
            Dim EightByte7 As Byte = b2(8 * b5 + 7)
            ' Inverse of the encoder's split: eight 5-bit values are shifted back into five bytes.
            b(b8 + 0) = CByte((EightByte0 << 3) + (EightByte1 >> 2))
            b(b8 + 1) = CByte((EightByte1 << 6) + (EightByte2 << 1) + (EightByte3 >> 4))
            b(b8 + 2) = CByte((EightByte3 << 4) + (EightByte4 >> 1))
            b(b8 + 3) = CByte((EightByte4 << 7) + (EightByte5 << 2) + (EightByte6 >> 3))
            b(b8 + 4) = CByte((EightByte6 << 5) + (EightByte7 >> 0))
            b8 += 5
        Next b5

        ' チェックサムにより復号化の正否判定
        Dim ans As Long = b(0) * 256
        ans += b(1)
        Dim rv As Long = checksum(enc.GetBytes(Salt))
        ' The two clear bytes give the checksum that reseeds the same keystream, and since XOR
        ' undoes itself the same call restores the data.
        Cipher(b, rv, ans, ans)

        ' The third byte now holds the padding count written by the encoder, which is trimmed from
        ' the end; the three header bytes are then cut off with Mid.
        Dim m As Integer = b(2) Mod 10
        b(0) = &H20
        b(1) = &H20
        b(2) = &H20
        If UBound(b) - m > 0 Then
            ReDim Preserve b(b.Length - 1 - m)
        End If

        Txt = enc.GetString(b)
        Txt = Mid(Txt, 4)

        b = enc.GetBytes(Txt)

        ' On a mismatch the text is still returned, with an error line in front, rather than
        ' discarded.
        If ans <> checksum(b) Then
            Txt = "***チェックサムにエラーがあります***" & vbCrLf & Txt
        End If

        Return Txt
' Any error during decoding jumps here and yields an empty string.
L0:
        Return ""
    End Function

    ' === チェックサム計算
    Private Shared monitor As Long
    ''' <summary>
    ''' Bitwise CRC over the bytes, most significant bit first, with polynomial &amp;H1021; the
    ''' result always stays within 0 to 65535.
    ''' </summary>
    Private Shared Function checksum(buf As Byte()) As Long
        Dim csx As Long = &H3A42        ' = 14914初期値

        For i As Long = 0 To UBound(buf)
            Dim c As Byte = buf(i)
            Dim t As Byte = &H80
            For l As Long = 0 To 7
                If (c And t) Then csx = (csx Xor &H8000)
                csx = csx + csx
                If csx And &H10000 Then csx = (csx Xor &H1021)
                csx = (csx And &HFFFF)
                t = t \ 2
            Next
        Next
        Return csx
    End Function
    ''' <summary>
    ''' Linear congruential keystream modulo 32768 seeded by Rvalue; each byte is XORed with the low
    ''' six bits of the next state, so a second call with the same seeds restores the data. A of 5
    ''' gives a0 = 21; a zero A or B keeps the previous a0 or b0, taking the fixed default only
    ''' while that field is zero.
    ''' </summary>
    Private Shared Sub Cipher(buffer As Byte(), Optional Rvalue As Long = &H0, Optional A As Long = &H0, Optional B As Long = &H0)
        monitor = Rvalue
        If A = 0 Then
            If a0 = &H0 Then a0 = &H45
        Else
            a0 = (A * &H4& + &H1&) Mod 32768
        End If
        If B = 0 Then
            If b0 = &H0 Then b0 = &H2F
        Else
            b0 = (B * &H2& + &H1&) Mod 32768
        End If

        For i As Long = 0 To buffer.Length - 1
            monitor = (monitor * a0 + b0) Mod 32768
            buffer(i) = CType(buffer(i) Xor (monitor And &H3F&), Byte)  ' xor是 排他的or
        Next
    End Sub
    Private Shared a0 As Long
    Private Shared b0 As Long
End Class
