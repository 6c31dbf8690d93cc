' Reads text from an INI file named by the caller, through the Unicode private-profile function,
' so values in any script, such as Japanese labels, come back intact. ReadStr follows the same
' read-and-fall-back steps as clsIniFile.ReadString but takes the file name as an argument.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices

Public Class clsLang

    ''' <summary>
    ''' Same limit as in clsIniFile: a value longer than 254 characters is cut off.
    ''' </summary>
    Private Const C_BUF_SIZE As Long = 255

    '
    ' int GetPrivateProfileString(
    '                              LPCTSTR lpAppName,
    '                              LPCTSTR lpKeyName,
    '                              LPCTSTR lpDefault,
    '                              LPTSTR  lpReturnedString,
    '                              DWORD   nSize,
    '                              LPCTSTR lpFileName     
    '                            );
    Private Declare Auto Function GetPrivateProfileString Lib "KERNEL32.DLL" _
        Alias "GetPrivateProfileStringW" (ByVal lpAppName As String, _
        ByVal lpKeyName As String, _
        ByVal lpDefault As String, _
        ByVal lpReturnedString As String, _
        ByVal nSize As Integer, _
        ByVal lpFileName As String) As Integer

    '
    ' BOOL WritePrivateProfileString(
    '                              LPCTSTR lpAppName,
    '                              LPCTSTR lpKeyName,
    '                              LPCTSTR lpString,
    '                              LPCTSTR lpFileName
    '                               );
    Private Declare Auto Function WritePrivateProfileString Lib "KERNEL32.DLL" _
         Alias "WritePrivateProfileStringW" (ByVal lpAppName As String, _
         ByVal lpKeyName As String, _
         ByVal lpString As String, _
         ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' iniファイル名を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetIniName() As String
        ' Names an INI beside the executable with the executable's base name; for "App.exe" it
        ' gives "App.INI" in the startup folder.
        GetIniName = Application.StartupPath & "\" & System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".INI"
    End Function

    ''' <summary>
    ''' 指定されたiniファイルを指定セクション、キーを基に文字列をでデータを読み込む
    ''' </summary>
    ''' <param name="strFileName">Dr.RockIV.INI</param>
    ''' <param name="strSection">[セクション名]</param>
    ''' <param name="strKey">キー</param>
    ''' <param name="strDefault">規定値</param>
    ''' <returns>読み込んだ値(失敗した時はDefaultを返す)</returns>
    ''' <remarks></remarks>
    Public Shared Function ReadStr(ByVal strFileName As String, _
                                ByVal strSection As String, _
                                ByVal strKey As String, _
                                ByVal strDefault As String) As String

        ' Filled with nulls for the API to write into. Auto marshaling on Windows matches the W
        ' entry point, so characters are not narrowed to a code page.
        Dim strBuffer As String = New String(CChar(vbNullChar), C_BUF_SIZE)
        Dim strPaddedDefault As String = strDefault & New String(CChar(vbNullChar), 16)
        Dim intRet As Integer

        intRet = GetPrivateProfileString(strSection, _
                                         strKey, _
                                         strPaddedDefault, _
                                         strBuffer, _
                                         C_BUF_SIZE, _
                                         strFileName)
        ' A missing key, an empty value, or a missing file with an empty default gives 0 and
        ' returns strDefault. Otherwise the text up to the first null is returned.
        If intRet > 0 AndAlso Len(strBuffer) > 0 Then
            Return Left(strBuffer, InStr(strBuffer, vbNullChar) - 1)
        Else
            Return strDefault
        End If

    End Function

End Class
