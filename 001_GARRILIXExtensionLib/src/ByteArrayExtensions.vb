Imports System.IO
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Extensions für die System.Byte()
''' </summary>
''' <remarks>Einbinden übers Namespace GARRILIX.ExtensionLib</remarks>
Public Module ByteArrayExtensions
    Private Const ByteCompressPassword As String = "PLACEHOLDER_PASSWORD"
    Private Salt As Byte() = {&H0, &H0, &H0, &H0}

    ''' <summary>
    ''' Konvertiert die Bytes in eine Hex-String ohne Trennzeichen
    ''' </summary>
    ''' <param name="value">Das Byte-Array</param>
    ''' <returns>Hexadezimaler String</returns>
    ''' <remarks>MAC Adresse -> FBA891

    ''' </remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToShortHex(value() As Byte, Optional lowerCase As Boolean = False) As String
        Dim format As String = If(lowerCase, "x2", "X2")

        Dim sb As New StringBuilder()
        For i As Integer = 0 To value.Length - 1
            sb.Append(value(i).ToString(format))
        Next
        Return sb.ToString().Trim()
    End Function

    ''' <summary>
    ''' Konvertiert die Bytes in eine Hex-String
    ''' </summary>
    ''' <param name="value">Das Byte-Array</param>
    ''' <returns>Hexadezimaler String</returns>
    ''' <remarks>Liefert als Ergebnis einen Hexstring (85 02 FF AE EF)</remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToHex(value() As Byte) As String
        Return ToHex(value, 0, value.Length)
    End Function
    ''' <summary>
    ''' Konvertiert die Bytes in eine Hex-String
    ''' </summary>
    ''' <param name="value">Das Byte-Array</param>
    ''' <param name="index">Offset, wo die Konvertierung beginnen soll</param>
    ''' <returns>Hexadezimaler String</returns>
    ''' <remarks>Liefert als Ergebnis einen Hexstring (85 02 FF AE EF)</remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToHex(value() As Byte, index As Integer) As String
        Return ToHex(value, index, value.Length)
    End Function
    ''' <summary>
    ''' Konvertiert die Bytes in eine Hex-String
    ''' </summary>
    ''' <param name="value">Das Byte-Array</param>
    ''' <param name="index">Offset, wo die Konvertierung beginnen soll</param>
    ''' <param name="length">Maximale Anzahl zu konvertierender Elemente</param>
    ''' <returns>Hexadezimaler String</returns>
    ''' <remarks>Liefert als Ergebnis einen Hexstring (85 02 FF AE EF)</remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToHex(value() As Byte, index As Integer, length As Integer) As String
        Dim sb As New StringBuilder()
        For i As Integer = index To Math.Min(index + length, value.Length) - 1
            sb.Append(value(i).ToString("X2") & " ")
        Next
        Return sb.ToString().Trim()
    End Function
    ''' <summary>
    ''' Konvertiert ein einzelnes Byte in ein Char. Byte muss dabei zwischen
    ''' 32 und 127 sein, ansonsten wird das Zeichen '.' zurückgeliefert.
    ''' </summary>
    ''' <param name="b">Das zu konvertierende Byte</param>
    ''' <returns>Das erzeugte Char</returns>
    ''' <remarks></remarks>
    Private Function ToHexChar(ByVal b As Byte) As Char
        If (b >= 32) AndAlso (b < 128) Then
            Return Convert.ToChar(b)
        End If
        Return "."
    End Function

    ''' <summary>
    ''' Formatiert einen 4-Spalten Canonical Hexdump
    ''' </summary>
    ''' <param name="buffer">Der zu formatierende Byte-Buffer</param>
    ''' <returns>HexDump als string</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Hexdump(buffer() As Byte) As String
        Dim i As Int32
        Dim limit As Int32
        Dim sb As New System.Text.StringBuilder()

        sb.AppendLine()

        'doch mal einen Sanity-Check wagen
        sb.AppendLine("[0x" & buffer.Length.ToString("X8") & " (" & buffer.Length & ")] {")

        limit = Math.Min(buffer.Length, &HFFFF)

        For j As Int32 = 0 To limit - 1 Step 16
            'Offset
            sb.AppendFormat("  {0:X4}  ", j)

            For i = 0 To 7
                Dim p As Int32 = j + i
                If Not (p >= limit) Then
                    sb.AppendFormat("{0:X2} ", buffer(p))
                Else
                    sb.Append("   ")
                End If
            Next

            sb.Append(" ")

            For i = 0 To 7
                Dim p As Int32 = j + i + 8
                If Not (p >= limit) Then
                    sb.AppendFormat("{0:X2} ", buffer(p))
                Else
                    sb.Append("   ")
                End If
            Next

            sb.Append(" ")

            For i = 0 To 7
                Dim p As Int32 = j + i
                If Not (p >= limit) Then
                    sb.AppendFormat("{0}", ToHexChar(buffer(p)))
                Else
                    sb.Append(" ")
                End If
            Next

            sb.Append(" ")

            For i = 0 To 7
                Dim p As Int32 = j + i + 8
                If Not (p >= limit) Then
                    sb.AppendFormat("{0}", ToHexChar(buffer(p)))
                Else
                    sb.Append(" ")
                End If
            Next

            sb.AppendLine()
        Next
        sb.AppendLine("}")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Komprimiert die Bytes in ein GZip kompatibles Byte-Array
    ''' </summary>
    ''' <param name="value">Das zu komprimierende Byte-Array</param>
    ''' <returns>Das komprimierte Byte-Array</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Compress(value As Byte()) As Byte()
        Dim comp As New MemoryStream()

        Using compressor As New GZipStream(comp, CompressionMode.Compress, True)
            compressor.Write(value, 0, value.Length)
        End Using

        Return comp.ToArray()
    End Function

    ''' <summary>
    ''' Dekomprimiert eine GZip kompatibles Byte-Array
    ''' </summary>
    ''' <param name="value">Das komprimierte Byte-Array</param>
    ''' <returns>Das dekomprimierte Byte-Array</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Decompress(value As Byte()) As Byte()
        Dim stream As New MemoryStream(value)

        Using decompressor As New GZipStream(stream, CompressionMode.Decompress)
            Dim buf(4096) As Byte

            Using stream2 As New MemoryStream()
                Do
                    Dim count = decompressor.Read(buf, 0, 4096)
                    If count > 0 Then
                        stream2.Write(buf, 0, count)
                    End If
                    If count <= 0 Then
                        Exit Do
                    End If
                Loop
                Return stream2.ToArray()
            End Using
        End Using
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function Encrypt(ByVal input As Byte()) As Byte()
        Dim pass As New PasswordDeriveBytes(ByteCompressPassword, Salt)
        Dim ms As New MemoryStream()

        Dim aes As Aes = New AesManaged()
        aes.Key = pass.GetBytes(CInt(aes.KeySize / 8))
        aes.IV = pass.GetBytes(CInt(aes.BlockSize / 8))

        Dim cs As New CryptoStream(ms, aes.CreateEncryptor(), CryptoStreamMode.Write)
        cs.Write(input, 0, input.Length)
        cs.Close()

        Return ms.ToArray()
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function Decrypt(ByVal input As Byte()) As Byte()
        Dim pass As New PasswordDeriveBytes(ByteCompressPassword, Salt)
        Dim ms As New MemoryStream()

        Dim aes As Aes = New AesManaged()
        aes.Key = pass.GetBytes(CInt(aes.KeySize / 8))
        aes.IV = pass.GetBytes(CInt(aes.BlockSize / 8))

        Dim cs As New CryptoStream(ms, aes.CreateDecryptor(), CryptoStreamMode.Write)
        cs.Write(input, 0, input.Length)
        cs.Close()

        Return ms.ToArray()
    End Function
End Module
