' Computes a table-driven CRC-32 over a byte array using the reflected polynomial EDB88320, with
' the 256-entry lookup table filled lazily on the first checksum request.
Option Explicit On
Module modCrc32
    ''' <summary>
    ''' Shared by both routines; entry i holds the remainder for byte value i after eight shift
    ''' steps.
    ''' </summary>
    Private Crc32Table(255) As Long
    Public Sub InitCrc32Table()
        'Crc32Table構築
        Dim i As Integer
        Dim j As Integer
        Dim Crc, CrcTmp As Long

        For i = 0 To 255
            Crc = i
            For j = 0 To 7
                CrcTmp = Crc And 1
                Crc = (Crc - CrcTmp) / 2
                If Crc < 0 Then
                    Crc = Crc - &H80000000
                End If
                If (CrcTmp <> 0) Then
                    Crc = Crc Xor &HEDB88320
                End If
            Next

            Crc32Table(i) = Crc
        Next i
    End Sub


    Public Function GetCrc32(ByVal Data() As Byte) As Long
        'Crc32計算
        'Data : データ配列
        'Return
        '   計算結果

        Dim i As Integer
        Dim Crc As Long

        'テーブル構築
        If Crc32Table(255) = 0 Then InitCrc32Table()

        Crc = &HFFFFFFFF
        For i = 0 To UBound(Data, 1)
            Crc = ((Int((Crc) / &H100) And &HFFFFFF) Xor Crc32Table((Crc Xor Data(i)) And 255))
        Next i

        GetCrc32 = Not (Crc)
    End Function

End Module
