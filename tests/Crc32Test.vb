''' <summary>
''' modCrc32: the standard CRC-32, as a signed 32-bit value.
''' </summary>
Public Class Crc32Test

    <Fact>
    Public Sub GetCrc32GivesCheckValue()
        Assert.Equal(CLng(&HCBF43926), GetCrc32(System.Text.Encoding.ASCII.GetBytes("123456789")))
        Assert.Equal(0L, GetCrc32(New Byte() {}))
    End Sub

End Class
