' Appends one line per call to a daily log file in the log folder beside the executable, but only
' while SETTING/LOG in the settings INI reads as true.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Text

''' <summary>
''' ログを出力するクラス
''' </summary>
''' <remarks></remarks>
Public Class clsLog

    ''' <summary>
    ''' ログ出力
    ''' </summary>
    Public Shared Sub Write(ByVal strPrefix As String, ByVal strMessage As String)

        ' ログレベルがFalse以外の場合に出力
        If clsIniFile.ReadBoolean("SETTING", "LOG", "FALSE") Then

            Dim dtmNow As Date = Now
            Dim strPath As String = Application.StartupPath & "\log\" & dtmNow.ToString("yyyyMMdd") & ".log"
            ' An empty prefix throws here, because Substring needs at least one character.
            Dim strData As String = strPrefix.Substring(0, 1) & dtmNow.ToString(" yyyy/MM/dd HH:mm:ss ") & strMessage

            Dim objFile As StreamWriter
            objFile = New StreamWriter(strPath, True, System.Text.Encoding.GetEncoding("Shift-JIS"))
            objFile.WriteLine(strData)
            objFile.Close()

        End If

    End Sub

End Class
