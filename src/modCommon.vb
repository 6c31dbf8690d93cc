''' <summary>
''' 共通の変数と関数
''' </summary>
Module modCommon

    ''' <summary>
    ''' 言語フォルダ名(clsDataBaseとForm1.openDatabaseが接続文字列の"@"の置換に使う)
    ''' </summary>
    Public gLang As String

    ''' <summary>
    ''' 言語ファイル名(clsLang.ReadStrに渡す)
    ''' </summary>
    Public gFile As String

    ''' <summary>
    ''' SQLや抽出条件の文字列値に使えるよう、シングルクォートを二重にする
    ''' </summary>
    Public Function sqlescape(ByVal strValue As String) As String
        Return Replace(strValue, "'", "''")
    End Function

End Module
