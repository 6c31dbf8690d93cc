''' <summary>
''' clsLog: the daily log in the program folder, which is the test folder where the runner starts.
''' </summary>
Public Class LogTest
    Inherits TempFolder

    <Fact>
    Public Sub WriteAppendsLinesOnlyWithLogOn()
        ' The log lives under Application.StartupPath, so today's file is cleared before writing
        ' and the whole folder is removed afterwards.
        Dim logFolder As String = Path.Combine(Application.StartupPath, "log")
        Dim logFile As String = Path.Combine(logFolder, Now.ToString("yyyyMMdd") & ".log")
        Directory.CreateDirectory(logFolder)
        File.Delete(logFile)
        Try
            clsIniFile.WriteOnOff("SETTING", "LOG", True)
            clsLog.Write("Error", "接続できません")
            clsLog.Write("Info", "終了")
            clsIniFile.WriteOnOff("SETTING", "LOG", False)
            ' With LOG now off, this entry must not reach the file, which is why exactly two lines
            ' are expected.
            clsLog.Write("Error", "書かれない")

            ' The file is decoded as Shift-JIS so the Japanese messages compare correctly.
            Dim text As String = System.Text.Encoding.GetEncoding("Shift-JIS").GetString(File.ReadAllBytes(logFile))
            Dim lines As String() = text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal(2, lines.Length)
            ' Each line holds the first letter of the kind, the date and time, and the message.
            Assert.Matches("^E \d{4}/\d\d/\d\d \d\d:\d\d:\d\d 接続できません$", lines(0))
            Assert.Matches("^I .* 終了$", lines(1))
        Finally
            Directory.Delete(logFolder, True)
        End Try
    End Sub

End Class
