''' <summary>
''' clsLang: display texts from a language file.
''' </summary>
Public Class LangTest
    Inherits TempFolder

    <Fact>
    Public Sub ReadStrGivesTextOrDefault()
        Dim langFile As String = Path.Combine(mFolder, "lang.ini")
        ' The section has a key with text, a key with an empty value and no Label2 key, so ReadStr
        ' is checked on each case.
        File.WriteAllText(langFile, "[frm0104_MixingTables]" & vbLf & "ComboBox2_F=カップを選択" & vbLf & "Label1=" & vbLf)

        Assert.Equal("カップを選択", clsLang.ReadStr(langFile, "frm0104_MixingTables", "ComboBox2_F", "既定"))
        ' An empty value gives the default, as do a missing key and a missing file.
        Assert.Equal("既定", clsLang.ReadStr(langFile, "frm0104_MixingTables", "Label1", "既定"))
        Assert.Equal("既定", clsLang.ReadStr(langFile, "frm0104_MixingTables", "Label2", "既定"))
        Assert.Equal("既定", clsLang.ReadStr(Path.Combine(mFolder, "none.ini"), "frm0104_MixingTables", "ComboBox2_F", "既定"))
    End Sub

End Class
