''' <summary>
''' データベースを読み込むクラス
''' </summary>
''' <remarks>Form1.openDatabaseと同じ接続文字列で、設定ファイルの[DATABASE] LOCALのデータベースを開く。</remarks>
Public Class clsDataBase

    ''' <summary>
    ''' SQLの結果をデータテーブルに読み込む
    ''' </summary>
    ''' <param name="strSql">SQL</param>
    ''' <param name="dt">読み込み先</param>
    ''' <returns>成功した時はTrue、失敗した時はFalse</returns>
    Public Function GetDataTable(ByVal strSql As String, ByRef dt As DataTable) As Boolean
        ' Any failure is caught and reported only as False, whether it comes from reading the
        ' setting, opening the database or running the SQL.
        Try
            Dim ConStr As String = clsIniFile.ReadString("DATABASE", "LOCAL", "")
            ' The password part is appended directly, so the LOCAL setting must end with a
            ' semicolon for the result to be a valid connection string.
            ConStr = ConStr & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

            ' Each "@" in the setting becomes the program folder joined with gLang, so gLang must
            ' be set before this call.
            Using connection As New OleDb.OleDbConnection(Replace(ConStr, "@", Application.StartupPath & "\" & gLang))
                Using adapter As New OleDb.OleDbDataAdapter(strSql, connection)
                    ' Fill adds rows to the table the caller passes in, so dt must already exist;
                    ' when it is Nothing the call throws and the method returns False.
                    adapter.Fill(dt)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
