' The settings file's fixed path and the program's paths resolve against the current directory,
' which is one per process: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test in a new empty folder, made the current directory, that stands for the machine.
''' </summary>
Public MustInherit Class TempFolder
    Implements IDisposable

    Private ReadOnly mOldFolder As String = Environment.CurrentDirectory
    Protected ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Protected Const C_INI_FILE As String = "C:/Program Files (x86)/DrROCKIV/Dr.RockIV.INI"

    Protected Sub New()
        Directory.CreateDirectory(mFolder)
        Environment.CurrentDirectory = mFolder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = mOldFolder
        Directory.Delete(mFolder, True)
    End Sub

End Class
