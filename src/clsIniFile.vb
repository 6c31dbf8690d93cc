' Reads and writes one fixed settings INI file through the ANSI forms of the Win32 private-profile
' functions. ReadString does the raw read and falls back to the caller's default. The integer,
' long, single, double and boolean readers parse its text and fall back again when parsing fails.
' ReadSection returns a whole section at once as a Hashtable. Every writer goes through
' WriteString, which, like DeleteKey, raises IOException when the file cannot be written. The
' public constants give the section names, key names and defaults that go with these calls.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices

''' <summary>
''' INIファイルの読込/書込を司るクラス
''' </summary>
''' <remarks></remarks>
Public Class clsIniFile

    ''' <summary>
    ''' Constants are grouped per section: C_SEC_ names a section, C_KEY_ names a key in it, and
    ''' C_DEF_ holds that key's default.
    ''' </summary>
    Public Const C_SEC_BASE_SETTING As String = "SETTING"
    Public Const C_KEY_BASE_SETTING_PORT_MAX As String = "PORT_MAX"
    Public Const C_SEC_COMM As String = "COMM"
    Public Const C_KEY_COMM_PORT_NO As String = "PORT_NO"
    Public Const C_KEY_COMM_SPEED As String = "SPEED"
    Public Const C_KEY_COMM_PARITY As String = "PARITY"
    Public Const C_KEY_COMM_DATA_BIT As String = "DATA_BIT"
    Public Const C_KEY_COMM_STOP_BIT As String = "STOP_BIT"
    Public Const C_KEY_COMM_TERMINATOR As String = "TERMINATOR"
    Public Const C_KEY_COMM_TIMEOUT As String = "RESPONSE_TIMEOUT"
    Public Const C_DEF_COMM_PORT_NO As Integer = 1
    Public Const C_DEF_COMM_SPEED As String = "9600"
    Public Const C_DEF_COMM_PARITY As String = "E"
    Public Const C_DEF_COMM_DATA_BIT As String = "8"
    Public Const C_DEF_COMM_STOP_BIT As String = "1"
    Public Const C_DEF_COMM_TERMINATOR As String = "CR+LF"
    Public Const C_DEF_COMM_TIMEOUT As Long = 500
    ''' <summary>
    ''' These use the same key names as COMM but sit under their own section, so the two ports are
    ''' configured independently.
    ''' </summary>
    Public Const C_SEC_QRCOMM As String = "QR_COMM"
    Public Const C_KEY_QRCOMM_PORT_NO As String = "PORT_NO"
    Public Const C_KEY_QRCOMM_SPEED As String = "SPEED"
    Public Const C_KEY_QRCOMM_PARITY As String = "PARITY"
    Public Const C_KEY_QRCOMM_DATA_BIT As String = "DATA_BIT"
    Public Const C_KEY_QRCOMM_STOP_BIT As String = "STOP_BIT"
    Public Const C_KEY_QRCOMM_TERMINATOR As String = "TERMINATOR"
    Public Const C_KEY_QRCOMM_TIMEOUT As String = "RESPONSE_TIMEOUT"
    Public Const C_KEY_QRCOMM_CONTINUOUS As String = "CONTINUOUS_READING"
    Public Const C_KEY_QRCOMM_BUZZER As String = "BUZZER"
    Public Const C_KEY_QRCOMM_EXTEND As String = "EXTEND"
    Public Const C_DEF_QRCOMM_PORT_NO As Integer = 2
    Public Const C_DEF_QRCOMM_SPEED As String = "38400"
    Public Const C_DEF_QRCOMM_PARITY As String = "N"
    Public Const C_DEF_QRCOMM_DATA_BIT As String = "8"
    Public Const C_DEF_QRCOMM_STOP_BIT As String = "1"
    Public Const C_DEF_QRCOMM_TERMINATOR As String = "CR"
    Public Const C_DEF_QRCOMM_TIMEOUT As Long = 500
    ''' <summary>
    ''' ReadBoolean takes its default as a string, so with Option Strict these Boolean defaults must
    ''' be turned into text such as "True" first.
    ''' </summary>
    Public Const C_DEF_QRCOMM_CONTINUOUS As Boolean = True
    Public Const C_DEF_QRCOMM_BUZZER As Boolean = True
    ''' <summary>
    ''' With a default of Nothing, ReadString pads it as empty text and, on its fallback path,
    ''' returns Nothing itself.
    ''' </summary>
    Public Const C_DEF_QRCOMM_EXTEND As String = Nothing
    Public Const C_SEC_MASTERDATA As String = "MASTER_DATA"
    Public Const C_SEC_USERDATA As String = "USER_DATA"
    Public Const C_SEC_USERMASTER As String = "USER_MASTER"
    Public Const C_KEY_IMPORT_FOLDER As String = "IMPORT_FOLDER_PATH"
    Public Const C_KEY_EXPORT_FOLDER As String = "EXPORT_FOLDER_PATH"
    Public Const C_SEC_TEXT As String = "TEXT_DATA"
    Public Const C_KEY_TEXT_FOLDER As String = "FOLDER_PATH"
    Public Const C_SEC_MIXING As String = "MIXING_TABLE"
    Public Const C_KEY_MIXING_LASTDIGITS As String = "DISP_LASTDIGITS_ONLY"
    Public Const C_KEY_MIXING_MAX As String = "MAX_MIXING_COUNT"
    Public Const C_DEF_MIXING_LASTDIGITS As Boolean = False
    Public Const C_DEF_MIXING_MAX As Integer = 15
    Public Const C_SEC_SETTING As String = "USER_SETTINGS"
    Public Const C_KEY_SETTING_KEYBOARD As String = "KEYBOARD" 'ソフトキーボード 0:Off 1:Uon 2:Waon
    Public Const C_DEF_SETTING_KEYBOARD As Integer = 0
    Public Const C_SEC_MYDATA As String = "MYDATA"
    Public Const C_KEY_MYDATA_CODE As String = "CODE"
    Public Const C_DEF_MYDATA_CODE As String = "MY"
    Public Const C_SEC_CUPDATA As String = "CUPDATA"
    Public Const C_KEY_CUPDATA_WARNINGRATE As String = "WARNINGRATE"
    Public Const C_KEY_CUPDATA_DEFAULTCUP As String = "DEFAULTCUP"
    Public Const C_DEF_CUPDATA_WARNINGRATE As Double = 0.95
    Public Const C_DEF_CUPDATA_DEFAULTCUP As Integer = 0
    Public Const C_SEC_COLORSAMPLE As String = "COLORSAMPLE"
    Public Const C_KEY_COLORSAMPLE_GRADATIONHEIGHT As String = "GRADATIONHEIGHT"
    Public Const C_DEF_COLORSAMPLE_GRADATIONHEIGHT As Double = 0.3
    Public Const C_KEY_COLORSAMPLE_GRADATIONR As String = "GRADATIONR"
    Public Const C_DEF_COLORSAMPLE_GRADATIONR As Integer = 255
    Public Const C_KEY_COLORSAMPLE_GRADATIONG As String = "GRADATIONG"
    Public Const C_DEF_COLORSAMPLE_GRADATIONG As Integer = 255
    Public Const C_KEY_COLORSAMPLE_GRADATIONB As String = "GRADATIONB"
    Public Const C_DEF_COLORSAMPLE_GRADATIONB As Integer = 255
    Public Const C_SEC_CCMADJUSTMENT As String = "CCMADJUSTMENT"
    Public Const C_KEY_CCMADJUSTMENT_RATE As String = "RATE"
    Public Const C_DEF_CCMADJUSTMENT_RATE As Double = 1.0
    Public Const C_KEY_CCMADJUSTMENT_ADJUSTMENT1 As String = "ADJUSTMENT1"
    Public Const C_DEF_CCMADJUSTMENT_ADJUSTMENT1 As Double = 25.0
    Public Const C_KEY_CCMADJUSTMENT_ADJUSTMENT2 As String = "ADJUSTMENT2"
    Public Const C_DEF_CCMADJUSTMENT_ADJUSTMENT2 As Double = 50.0
    ''' <summary>
    ''' Buffer length in characters. ReadString returns at most 254 characters of a value.
    ''' </summary>
    Private Const C_BUF_SIZE As Long = 255
    ''' <summary>
    ''' ReadSection's buffer length in characters, the most a section of a profile file may hold.
    ''' </summary>
    Private Const C_SECTION_BUF_SIZE As Long = 32767

    ''' <summary>
    ''' This is the ANSI entry point, so strings pass through the system code page. The result is
    ''' the number of characters copied, not counting the final null. When the key is missing, the
    ''' default is copied instead.
    ''' </summary>
    Private Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" _
        Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, _
        ByVal lpKeyName As String, _
        ByVal lpDefault As String, _
        ByVal lpReturnedString As String, _
        ByVal nSize As Integer, _
        ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Fills the buffer with the section's entries as key=value strings, each ended by a null, with
    ''' one more null after the last entry. Returns the number of characters copied.
    ''' </summary>
    Private Declare Function GetPrivateProfileSection Lib "KERNEL32.DLL" _
        Alias "GetPrivateProfileSectionA" (ByVal lpAppName As String, _
        ByVal lpReturnedString As String, _
        ByVal nSize As Integer, _
        ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Returns 0 on failure. lpString is marshaled as a narrow ANSI string to match the A entry
    ''' point.
    ''' </summary>
    Private Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" _
         Alias "WritePrivateProfileStringA" (ByVal lpAppName As String, _
         ByVal lpKeyName As String, _
         <MarshalAs(UnmanagedType.LPStr)> ByVal lpString As String, _
         ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Locale id for Japanese, passed to StrConv so that ReadBoolean's uppercasing follows that
    ''' locale rather than the machine's.
    ''' </summary>
    Private Shared ReadOnly _LCID As Integer = New System.Globalization.CultureInfo("ja-JP", True).LCID

    ''' <summary>
    ''' A fixed absolute path: every read and write in this class targets this one file, whatever
    ''' the program's own folder is.
    ''' </summary>
    Private Shared Function GetIniName() As String
        Return "C:\Program Files (x86)\DrROCKIV\Dr.RockIV.INI"
    End Function

    ''' <summary>
    ''' iniファイル読込
    ''' </summary>
    ''' <param name="strSection">[セクション名]</param>
    ''' <param name="strKey">キー</param>
    ''' <param name="strDefault">規定値</param>
    ''' <returns>読み込んだ値(失敗した時はDefaultを返す)</returns>
    ''' <remarks></remarks>
    Public Shared Function ReadString(ByVal strSection As String, _
        ByVal strKey As String, _
        ByVal strDefault As String) As String

        Dim strBuffer As String
        Dim strPaddedDefault As String
        Dim intRet As Integer
        Dim strINIFile As String

        ' The API writes into this pre-sized string, which starts filled with nulls. With 255
        ' characters, a longer value is cut off.
        strBuffer = New String(CChar(vbNullChar), C_BUF_SIZE)
        strPaddedDefault = strDefault & New String(CChar(vbNullChar), 16)

        strINIFile = GetIniName()

        ' Traced cases: a key present as "COM3" gives 4 and returns "COM3". A missing key with
        ' default "1" copies the default and returns "1". A present but empty key, or a missing
        ' key with an empty default, gives 0 and returns strDefault unchanged, so an empty value
        ' in the file reads as the default.
        intRet = GetPrivateProfileString(strSection, strKey, strPaddedDefault, strBuffer, C_BUF_SIZE, strINIFile)

        If intRet > 0 AndAlso Len(strBuffer) > 0 Then
            ' The value ends at the first null, so the rest of the buffer is dropped.
            Return Left(strBuffer, InStr(strBuffer, vbNullChar) - 1)
        Else
            Return strDefault
        End If

    End Function

    ''' <summary>
    ''' INIファイル読込(整数値用)
    ''' </summary>
    ''' <param name="strSection">[セクション名]</param>
    ''' <param name="strKey">キー</param>
    ''' <param name="strDefault">規定値</param>
    ''' <returns>読み込んだ値(失敗した時、読み込んだ値が数値でない時はDefaultを返す)</returns>
    ''' <remarks></remarks>
    Public Shared Function ReadInteger(ByVal strSection As String, _
        ByVal strKey As String, _
        ByVal strDefault As String) As Integer

        Dim strBuffer As String

        ' ReadString already substitutes the default for a missing or empty key; the IsNumeric
        ' test below catches a value that is present but not numeric.
        strBuffer = ReadString(strSection, strKey, strDefault)

        If IsNumeric(strBuffer) Then
            ' CInt rounds halves to even, so "2.5" gives 2 and "3.5" gives 4. A numeric value
            ' outside the Integer range throws OverflowException.
            Return CInt(strBuffer)
        Else
            ' For a non-numeric value, fall back to the default if it parses, otherwise to 0.
            ' Example: value "abc" with default "5" returns 5; with default "" it returns 0.
            Return CInt(IIf(IsNumeric(strDefault), strDefault, 0))
        End If

    End Function

    ''' <summary>
    ''' INIファイル読込(Long値用)
    ''' </summary>
    ''' <param name="strSection">セクション</param>
    ''' <param name="strKey">キーワード</param>
    ''' <param name="strDefault">規定値</param>
    ''' <returns>読み込んだ値(失敗した時、読み込んだ値が数値でない時はDefaultを返す)</returns>
    ''' <remarks></remarks>
    Public Shared Function ReadLong(ByVal strSection As String, _
        ByVal strKey As String, _
        ByVal strDefault As String) As Long

        Dim strBuffer As String

        strBuffer = ReadString(strSection, strKey, strDefault)

        If IsNumeric(strBuffer) Then
            ' Same rules as ReadInteger, except that the Long range decides overflow.
            Return CLng(strBuffer)
        Else
            Return CLng(IIf(IsNumeric(strDefault), strDefault, 0))
        End If

    End Function

    ''' <summary>
    ''' INIファイル読込(Single値用)
    ''' </summary>
    ''' <param name="strSection">[セクション名]</param>
    ''' <param name="strKey">キー</param>
    ''' <param name="strDefault">規定値</param>
    ''' <returns>読み込んだ値(失敗した時、読み込んだ値が数値でない時はDefaultを返す)</returns>
    ''' <remarks></remarks>
    Public Shared Function ReadSingle(ByVal strSection As String, _
        ByVal strKey As String, _
        ByVal strDefault As String) As Single

        Dim strBuffer As String

        strBuffer = ReadString(strSection, strKey, strDefault)

        If IsNumeric(strBuffer) Then
            ' IsNumeric and CSng parse with the current culture's number format, so the decimal
            ' separator in the file must match that culture.
            Return CSng(strBuffer)
        Else
            Return CSng(IIf(IsNumeric(strDefault), strDefault, 0.0))
        End If

    End Function

    ''' <summary>
    ''' INIファイル読込(Double値用)
    ''' </summary>
    ''' <param name="strSection">[セクション名]</param>
    ''' <param name="strKey">キー</param>
    ''' <param name="strDefault">規定値</param>
    ''' <returns>読み込んだ値(失敗した時、読み込んだ値が数値でない時はDefaultを返す)</returns>
    ''' <remarks></remarks>
    Public Shared Function ReadDouble(ByVal strSection As String, _
        ByVal strKey As String, _
        ByVal strDefault As String) As Double

        Dim strBuffer As String

        strBuffer = ReadString(strSection, strKey, strDefault)

        If IsNumeric(strBuffer) Then
            Return CDbl(strBuffer)
        Else
            ' Falls back to the default, or to 0.0, as ReadInteger does.
            Return CDbl(IIf(IsNumeric(strDefault), strDefault, 0.0))
        End If

    End Function

    ''' <summary>
    ''' INIファイル読込(Boolean値用)
    ''' </summary>
    ''' <param name="strSection">[セクション名]</param>
    ''' <param name="strKey">キー</param>
    ''' <param name="strDefault">規定値</param>
    ''' <returns>読み込んだ値 ("On"や"true"や"Yes"のみTrue。それ以外は全てFalse)</returns>
    ''' <remarks></remarks>
    Public Shared Function ReadBoolean(ByVal strSection As String, _
        ByVal strKey As String, _
        ByVal strDefault As String) As Boolean

        Dim strBuffer As String

        ' The default goes through the same test, so a missing key with default "TRUE" reads as
        ' True. Example: "yes" and "On" both give True, while "1", "" or "Y" give False.
        strBuffer = StrConv(ReadString(strSection, strKey, strDefault), vbUpperCase, _LCID)

        Select Case strBuffer
            Case "TRUE", "YES", "ON"
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' INIファイルからキーと値を取得し一気にハッシュテーブルにする
    ''' </summary>
    ''' <param name="strSection">[セクション名]</param>
    ''' <returns>データがあればハッシュテーブル。なければNothing。</returns>
    ''' <remarks></remarks>
    Public Shared Function ReadSection(ByVal strSection As String) As Hashtable

        Dim strBuffer As String
        Dim intRet As Integer
        Dim strINIFile As String

        ' Hashtable keys compare case-sensitively, so lookups must use each key's exact case as
        ' written in the file.
        Dim tblRet As New Hashtable

        strBuffer = New String(CChar(vbNullChar), C_SECTION_BUF_SIZE)

        strINIFile = GetIniName()

        intRet = GetPrivateProfileSection(strSection, strBuffer, C_SECTION_BUF_SIZE, strINIFile)

        ' A missing or empty section gives 0, and the function then returns Nothing rather than an
        ' empty table, so callers must test for Nothing.
        If intRet > 0 AndAlso Len(strBuffer) > 0 Then

            ' New Char is the null character, so "a=1\0b=2\0\0" splits into "a=1", "b=2" and
            ' trailing empty strings.
            Dim strList() As String = strBuffer.Split(New Char)

            For Each s As String In strList
                ' The first element without "=" is the empty one after the last entry, which ends
                ' the loop. From "a=b=c" key "a" gets "b=c", and a repeated key keeps its last
                ' value.
                If s.Split(CChar("=")).Length = 1 Then
                    Exit For
                End If
                tblRet(s.Split(CChar("="))(0)) = s.Split(New Char() {CChar("=")}, 2)(1)
            Next

        Else

            tblRet = Nothing

        End If

        Return tblRet

    End Function

    ''' <summary>
    ''' INIファイル書込
    ''' </summary>
    ''' <param name="Section">セクション名</param>
    ''' <param name="Key">キー名</param>
    ''' <param name="Value">値</param>
    ''' <remarks></remarks>
    Public Shared Sub WriteString(ByVal Section As String, _
            ByVal Key As String, _
            ByVal Value As String)

        Dim strINIFile As String

        strINIFile = GetIniName()

        ' Creates the section or key when absent. 0 means the file could not be written.
        If WritePrivateProfileString(Section, Key, Value, strINIFile) = 0 Then
            ' Failure surfaces as IOException instead of a return code; Form1's update handler
            ' catches it and shows the message.
            Throw New System.IO.IOException("設定ファイルに書き込めません: " & strINIFile)
        End If

    End Sub

    ''' <summary>
    ''' INIファイル書込(論理型をYes/Noで保存する)
    ''' </summary>
    ''' <param name="Section">セクション名</param>
    ''' <param name="Key">キー名</param>
    ''' <param name="Value">True→Yes, False→No</param>
    ''' <remarks></remarks>
    Public Shared Sub WriteYesNo(ByVal Section As String, _
            ByVal Key As String, _
            ByVal Value As Boolean)

        Dim strValue As String

        If VarType(Value) = vbBoolean Then
            ' "Yes" and "No" read back through ReadBoolean as True and False.
            strValue = CStr(IIf(Value, "Yes", "No"))
        Else
            strValue = ""
        End If

        WriteString(Section, Key, strValue)

    End Sub

    ''' <summary>
    ''' INIファイル書込(論理型をTrue/Falseで保存する)
    ''' </summary>
    ''' <param name="Section">セクション名</param>
    ''' <param name="Key">キー名</param>
    ''' <param name="Value">True→True, False→False</param>
    ''' <remarks></remarks>
    Public Shared Sub WriteTrueFalse(ByVal Section As String, _
            ByVal Key As String, _
            ByVal Value As Boolean)

        If VarType(Value) = vbBoolean Then
            Value = CBool(IIf(Value, "True", "False"))
        Else
            Value = CBool("")
        End If

        ' CStr of a Boolean gives "True" or "False", which ReadBoolean matches after uppercasing.
        WriteString(Section, Key, CStr(Value))

    End Sub

    ''' <summary>
    ''' INIファイル書込(論理型をOn/Offで保存する)
    ''' </summary>
    ''' <param name="Section">セクション名</param>
    ''' <param name="Key">キー名</param>
    ''' <param name="Value">True→On, False→Off</param>
    ''' <remarks></remarks>
    Public Shared Sub WriteOnOff(ByVal Section As String, _
            ByVal Key As String, _
            ByVal Value As Boolean)

        Dim strValue As String

        If VarType(Value) = vbBoolean Then
            ' "On" reads back as True and "Off" as False in ReadBoolean.
            strValue = CStr(IIf(Value, "On", "Off"))
        Else
            strValue = ""
        End If

        WriteString(Section, Key, strValue)

    End Sub

    ''' <summary>
    ''' INIファイルキー削除
    ''' </summary>
    ''' <param name="Section">セクション名</param>
    ''' <param name="Key">キー名</param>
    ''' <remarks>キー自体を削除する。</remarks>
    Public Shared Sub DeleteKey(ByVal Section As String, ByVal Key As String)

        Dim strINIFile As String

        strINIFile = GetIniName()
        ' Passing Nothing as the value makes the API remove the key instead of writing an empty
        ' value. 0 means the file could not be written.
        If WritePrivateProfileString(Section, Key, Nothing, strINIFile) = 0 Then
            Throw New System.IO.IOException("設定ファイルに書き込めません: " & strINIFile)
        End If

    End Sub

End Class
