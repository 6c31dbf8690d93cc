' When shown, the form copies the live database file to a timestamped backup and then overwrites
' it with the copy in the data folder under the working directory. It records the update in the
' settings INI through clsIniFile, then reports the result by message box and closes. openDatabase
' and closeDatabase are a pair that work on the shared connection field.
Option Explicit On
Option Strict On

Imports System.Data.OleDb

Public Class Form1
    Protected connection As OleDbConnection
    Private adapter As OleDbDataAdapter

    Private Sub Form1_shown(sender As Object, e As System.EventArgs) Handles Me.Shown


        Label1.Text = "データを修復しています"

        Try
            Try
                ' The backup runs first so the old file survives the overwrite. Backup names have
                ' one-second resolution, so two runs within the same second keep only the later
                ' backup.
                System.IO.File.Copy("c:/drrock/UDB.mdb", "c:/drrock/mdb_backup/UDB" + System.DateTime.Now.ToString("yyyyMMddHHmmss") + ".mdb", True)
                System.IO.File.Copy("./data/UDB.mdb", "c:/drrock/UDB.mdb", True)

                clsIniFile.WriteString("DATABASE", "USERDATALASTUPDATE", "2022-07-07")

            Catch ex As Exception

                MsgBox("更新に失敗しました" + ex.Message)
                Call Me.Close()
                Exit Sub

            Finally

                ''終了処理
            End Try
            MsgBox("データの修復が完了しました")
            Call Me.Close()

        Catch ex As Exception
            MsgBox("更新に失敗しました" + ex.Message)
            Call Me.Close()
        End Try


    End Sub

    ''' <summary>
    ''' データベースオープン処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub openDatabase()
        'OleDbConnectionの新しいインスタンスを初期化する
        connection = New OleDbConnection()

        Dim ConStr As String

        ConStr = clsIniFile.ReadString("DATABASE", "LOCAL", "")
        ' The INI text must end in a semicolon for this clause to parse as its own key. Every "@"
        ' in the result is then replaced by the startup folder plus gLang.
        ConStr = ConStr & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

        'データソースへの接続を開くために使用される文字列を取得または設定する
        connection.ConnectionString = Replace(ConStr, "@", Application.StartupPath & "\" & gLang)

        'データベースへの接続をオープン
        connection.Open()

    End Sub

    ''' <summary>
    ''' データベースクローズ処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub closeDatabase()
        'データベースへの接続をクローズ
        connection.Close()
        connection.Dispose()
    End Sub

End Class
