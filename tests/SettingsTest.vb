''' <summary>
''' clsIniFile: the fixed settings file, read and written through the profile entries.
''' </summary>
Public Class SettingsTest
    Inherits TempFolder

    <Fact>
    Public Sub ReadStringGivesWrittenValueOrDefault()
        clsIniFile.WriteString("COMM", "PORT_NO", "COM3")
        clsIniFile.WriteString("TEXT_DATA", "FOLDER_PATH", "データフォルダ")
        ' An empty value is written here so that the SPEED read below returns its default.
        clsIniFile.WriteString("COMM", "SPEED", "")

        Assert.Equal("COM3", clsIniFile.ReadString("COMM", "PORT_NO", "COM1"))
        Assert.Equal("データフォルダ", clsIniFile.ReadString("TEXT_DATA", "FOLDER_PATH", ""))
        Assert.Equal("9600", clsIniFile.ReadString("COMM", "SPEED", "9600"))
        ' PARITY is never written, so ReadString falls back to the given default.
        Assert.Equal("E", clsIniFile.ReadString("COMM", "PARITY", "E"))
    End Sub

    <Fact>
    Public Sub BooleanWritersReadBackThroughReadBoolean()
        ' Values are written in three styles, Yes/No, On/Off and True/False, and ReadBoolean reads
        ' back each of them.
        clsIniFile.WriteYesNo("QR_COMM", "BUZZER", True)
        clsIniFile.WriteOnOff("SETTING", "LOG", True)
        clsIniFile.WriteTrueFalse("QR_COMM", "CONTINUOUS_READING", True)
        clsIniFile.WriteYesNo("QR_COMM", "EXTEND", False)
        ' A stored "1" reads as False despite the "Yes" default, so ReadBoolean does not take 1 as
        ' true.
        clsIniFile.WriteString("MIXING_TABLE", "DISP_LASTDIGITS_ONLY", "1")

        Assert.True(clsIniFile.ReadBoolean("QR_COMM", "BUZZER", "No"))
        Assert.True(clsIniFile.ReadBoolean("SETTING", "LOG", "Off"))
        Assert.True(clsIniFile.ReadBoolean("QR_COMM", "CONTINUOUS_READING", "False"))
        ' A stored No wins over the Yes default, because the default applies only when the key is
        ' absent.
        Assert.False(clsIniFile.ReadBoolean("QR_COMM", "EXTEND", "Yes"))
        Assert.False(clsIniFile.ReadBoolean("MIXING_TABLE", "DISP_LASTDIGITS_ONLY", "Yes"))

        ' Writing False replaces the earlier True values, and the On and True defaults are then
        ' ignored.
        clsIniFile.WriteOnOff("SETTING", "LOG", False)
        clsIniFile.WriteTrueFalse("QR_COMM", "CONTINUOUS_READING", False)
        Assert.False(clsIniFile.ReadBoolean("SETTING", "LOG", "On"))
        Assert.False(clsIniFile.ReadBoolean("QR_COMM", "CONTINUOUS_READING", "True"))
    End Sub

    <Fact>
    Public Sub NumberReadersGiveDefaultForNonNumericValue()
        clsIniFile.WriteString("CUPDATA", "DEFAULTCUP", "3")
        ' "high" is not numeric, so each number reader returns its own default, parsed from text,
        ' for this key.
        clsIniFile.WriteString("CUPDATA", "WARNINGRATE", "high")

        Assert.Equal(3, clsIniFile.ReadInteger("CUPDATA", "DEFAULTCUP", "0"))
        Assert.Equal(7, clsIniFile.ReadInteger("CUPDATA", "WARNINGRATE", "7"))
        Assert.Equal(500L, clsIniFile.ReadLong("CUPDATA", "WARNINGRATE", "500"))
        Assert.Equal(0.5, clsIniFile.ReadDouble("CUPDATA", "WARNINGRATE", "0.5"))
    End Sub

    <Fact>
    Public Sub ReadSectionGivesKeysAndValuesOrNothing()
        clsIniFile.WriteString("COMM", "PORT_NO", "COM3")
        clsIniFile.WriteString("COMM", "SPEED", "9600")

        ' A written section comes back as a table from key to value, and a section never written
        ' comes back as Nothing.
        Dim table As Hashtable = clsIniFile.ReadSection("COMM")
        Assert.Equal(2, table.Count)
        Assert.Equal("COM3", table("PORT_NO"))
        Assert.Equal("9600", table("SPEED"))
        Assert.Null(clsIniFile.ReadSection("QR_COMM"))

        ' The paths are over 200 characters long, which checks that ReadSection returns long
        ' values whole.
        Dim folder As String = "D:\" & New String("x"c, 200)
        clsIniFile.WriteString("USER_DATA", "IMPORT_FOLDER_PATH", folder & "\in")
        clsIniFile.WriteString("USER_DATA", "EXPORT_FOLDER_PATH", folder & "\out")
        table = clsIniFile.ReadSection("USER_DATA")
        Assert.Equal(folder & "\in", table("IMPORT_FOLDER_PATH"))
        Assert.Equal(folder & "\out", table("EXPORT_FOLDER_PATH"))
    End Sub

    <Fact>
    Public Sub WriteStringThrowsWhenFileCannotBeWritten()
        ' A folder at the settings path makes writing fail, and WriteString must then raise
        ' IOException rather than fail silently.
        Directory.CreateDirectory(C_INI_FILE)

        Assert.Throws(Of IOException)(Sub() clsIniFile.WriteString("DATABASE", "USERDATALASTUPDATE", "2022-07-07"))
    End Sub

    <Fact>
    Public Sub DeleteKeyRemovesKey()
        clsIniFile.WriteString("COMM", "PORT_NO", "COM3")
        clsIniFile.WriteString("COMM", "SPEED", "9600")

        ' Only the named key is removed, and the other key in the same section keeps its value.
        clsIniFile.DeleteKey("COMM", "PORT_NO")

        Dim table As Hashtable = clsIniFile.ReadSection("COMM")
        Assert.False(table.ContainsKey("PORT_NO"))
        Assert.Equal("9600", table("SPEED"))
    End Sub

End Class
