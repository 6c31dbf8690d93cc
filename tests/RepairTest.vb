''' <summary>
''' The repair job, run as the program itself in a folder laid out as the installed machine.
''' </summary>
Public Class RepairTest
    Inherits TempFolder

    Private ReadOnly mOldData As Byte() = {1, 2, 3}
    Private ReadOnly mCleanData As Byte() = {4, 5, 6, 7}

    Public Sub New()
        Directory.CreateDirectory("c:/drrock/mdb_backup")
        File.WriteAllBytes("c:/drrock/UDB.mdb", mOldData)
    End Sub

    ''' <summary>
    ''' Starts the program and closes the message box it ends with (titled with the program's
    ''' name), which closes the program; ends both when that does not come within a minute.
    ''' </summary>
    Private Sub RunProgram()
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", """" & GetType(Form1).Assembly.Location & """") With {.UseShellExecute = False})
        Dim closer As Process = Process.Start(New ProcessStartInfo("xdotool", "search --sync --name ^resetUserdata$ key --window %1 Return") With {.UseShellExecute = False, .RedirectStandardError = True})
        Dim ended As Boolean = program.WaitForExit(60000)
        For Each p As Process In {program, closer}
            If Not p.WaitForExit(1000) Then p.Kill()
        Next
        Assert.True(ended, "the program did not end")
    End Sub

    <Fact>
    Public Sub BacksUpCopiesCleanDataAndRecordsDate()
        Directory.CreateDirectory("data")
        File.WriteAllBytes("data/UDB.mdb", mCleanData)

        RunProgram()

        Dim backup As String = Assert.Single(Directory.GetFiles("c:/drrock/mdb_backup"))
        Assert.Equal(mOldData, File.ReadAllBytes(backup))
        Assert.Equal(mCleanData, File.ReadAllBytes("c:/drrock/UDB.mdb"))
        Assert.Equal({"[DATABASE]", "USERDATALASTUPDATE=2022-07-07"}, File.ReadAllLines(C_INI_FILE))
    End Sub

    <Fact>
    Public Sub WithoutCleanDataLeavesDatabaseAndSettings()
        RunProgram()

        Assert.Equal(mOldData, File.ReadAllBytes("c:/drrock/UDB.mdb"))
        Assert.False(File.Exists(C_INI_FILE))
    End Sub

End Class
