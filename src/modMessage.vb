' Holds the fixed user-facing texts of the program as string constants, grouped into regions by
' screen code such as 0002 or 0106, plus numeric error codes paired with their descriptions.
' Nothing here runs, and every value is a constant, so multi-line texts are joined with vbCrLf
' when compiled. Constant names carry the screen code followed by a serial, and several names hold
' identical text, so editing one leaves its twins unchanged. Texts containing $1 or $2 keep those
' markers literally, and whatever shows the text must put the values in.
Option Explicit On
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Module modMessage
#Region "メッセージ定義"
    ''' <summary>
    ''' Japanese name of the system; no other constant here embeds it.
    ''' </summary>
    Public Const SYSTEM_NAME As String = "計量配合補正システム"
#Region "接続"
    ''' <summary>
    ''' Connection-check texts: S codes concern the scale, while the Q codes cover both the QR code
    ''' reader (Q01 to Q03) and the colorimeter (Q04 to Q06) despite sharing one prefix.
    ''' </summary>
    Public Const C_0000_S01 As String = "秤との接続を確認しています"
    Public Const C_0000_S02 As String = "秤は正常に接続されています"
    Public Const C_0000_S03 As String = "秤が起動されていません"
    Public Const C_0000_S04 As String = "秤が接続されていません"
    Public Const C_0000_Q01 As String = "ＱＲコードリーダーの接続を確認しています"
    Public Const C_0000_Q02 As String = "ＱＲコードリーダーは接続されていません"
    Public Const C_0000_Q03 As String = "ＱＲコードリーダーが接続されています"
    Public Const C_0000_Q04 As String = "測色計の接続を確認しています"
    Public Const C_0000_Q05 As String = "測色計に接続されていません"
    Public Const C_0000_Q06 As String = "測色計に接続されています"

    ''' <summary>
    ''' Generic failure text for the connection checks above.
    ''' </summary>
    Public Const C_0000_999 As String = "確認中にエラーが発生しました"
#End Region
#Region "[0002]カラーコードデータ保守"
    Public Const C_0002_001 As String = "操作を選択してください"

    ''' <summary>
    ''' Follows the description|pattern pair format of Windows Forms file-dialog Filter strings and
    ''' limits choices to .mdb database files; another file type would need another
    ''' |description|pattern pair appended.
    ''' </summary>
    Public Const C_0002_FILTER As String = "データベース(*.mdb)" + "|*.mdb"
    ''' <summary>
    ''' The 3xx texts cover exporting user data in step order: prompt, progress, optimization,
    ''' success, failure, and the existing-name warning in 306.
    ''' </summary>
    Public Const C_0002_301 As String = "ユーザーデータを保存するファイル名を入力してください"
    Public Const C_0002_302 As String = "ユーザーデータを出力しています…"
    Public Const C_0002_303 As String = "出力したデータを最適化しています…"
    Public Const C_0002_304 As String = "ユーザーデータのバックアップが終了しました"
    Public Const C_0002_305 As String = "ユーザーデータのバックアップに失敗しました"
    Public Const C_0002_306 As String = "入力されたファイル名は既に存在しています" + vbCrLf + "新しいファイル名を入力してください"

    ''' <summary>
    ''' The 4xx texts cover importing user data; 409 is a yes/no question where Yes deletes the
    ''' current user data and No keeps it.
    ''' </summary>
    Public Const C_0002_401 As String = "ユーザーデータを取り込むファイル名を入力してください"
    Public Const C_0002_402 As String = "既存のユーザーデータをバックアップしています…"
    Public Const C_0002_403 As String = "ユーザーデータを取り込んでています…"
    Public Const C_0002_404 As String = "データベースを最適化しています…"
    Public Const C_0002_405 As String = "ユーザーデータの取り込みが終了しました"
    Public Const C_0002_406 As String = "ユーザーデータの取り込みに失敗しました"

    Public Const C_0002_407 As String = "入力されたファイルは存在しません" + vbCrLf + "正しいファイル名を入力してください"
    Public Const C_0002_408 As String = "使用中のファイルは選択できません" + vbCrLf + "正しいファイル名を入力してください"
    Public Const C_0002_409 As String = "今あるユーザーデータを削除しますか？" + vbCrLf + "[はい]   削除する" + vbCrLf + "[いいえ] 残す"

    ''' <summary>
    ''' The 5xx texts cover replacing master data; 507 and 508 repeat the wording of 407 and 408 but
    ''' are separate constants.
    ''' </summary>
    Public Const C_0002_501 As String = "マスターデータを取り込むファイル名を入力してください"
    Public Const C_0002_502 As String = "既存のデータベースをバックアップしています…"
    Public Const C_0002_503 As String = "マスターデータを取り込んでいます…"
    Public Const C_0002_504 As String = "データベースを最適化しています…"
    Public Const C_0002_505 As String = "マスターデータ更新が終了しました"
    Public Const C_0002_506 As String = "マスターデータ更新に失敗しました"

    Public Const C_0002_507 As String = "入力されたファイルは存在しません" + vbCrLf + "正しいファイル名を入力してください"
    Public Const C_0002_508 As String = "使用中のファイルは選択できません" + vbCrLf + "正しいファイル名を入力してください"
    ''' <summary>
    ''' Yes keeps the database backup and is labeled as recommended, while No discards it.
    ''' </summary>
    Public Const C_0002_509 As String = "データベースのバックアップを残しますか？" + vbCrLf + _
        "[はい]   残す（推奨）" + vbCrLf + _
        "[いいえ] 残さない"
    ''' <summary>
    ''' Backup report template: $1 sits on the line for the backup location and $2 on the line for
    ''' its size in bytes, each indented four spaces, and a blank line then separates the advice to
    ''' delete the file once it is no longer needed.
    ''' </summary>
    Public Const C_0002_510 As String = "データベースは" + vbCrLf + _
                                        "    $1" + vbCrLf + _
                                        "    $2 byte" + vbCrLf + _
                                        "にバックアップされています" + vbCrLf + vbCrLf + _
                                        "バックアップが不要となった場合、このファイルを削除してください"
#End Region
    ''' <summary>
    ''' Optimization texts; these sit outside the 0002 region but keep its prefix.
    ''' </summary>
    Public Const C_0002_601 As String = "データベースを最適化しています…"
    Public Const C_0002_602 As String = "データベースの最適化が終わりました"
    Public Const C_0002_603 As String = "データベースの最適化に失敗しました"

#Region "[0003]カラーコードデータ保守(QR)"
    ''' <summary>
    ''' QR code data counterparts of the 0002 export (7xx) and import (8xx) texts, with the same
    ''' step order and wording pattern.
    ''' </summary>
    Public Const C_0003_701 As String = "ＱＲコードデータを保存するファイル名を入力してください"
    Public Const C_0003_702 As String = "ＱＲコードデータを出力しています…"
    Public Const C_0003_703 As String = "出力したデータを最適化しています…"
    Public Const C_0003_704 As String = "ＱＲコードデータのバックアップが終了しました"
    Public Const C_0003_705 As String = "ＱＲコードデータのバックアップに失敗しました"
    Public Const C_0003_706 As String = "入力されたファイル名は既に存在しています" + vbCrLf + "新しいファイル名を入力してください"

    Public Const C_0003_801 As String = "ＱＲコードデータを取り込むファイル名を入力してください"
    Public Const C_0003_802 As String = "既存のＱＲコードデータをバックアップしています…"
    Public Const C_0003_803 As String = "ＱＲコードデータを取り込んでています…"
    Public Const C_0003_804 As String = "データベースを最適化しています…"
    Public Const C_0003_805 As String = "ＱＲコードデータの取り込みが終了しました"
    Public Const C_0003_806 As String = "ＱＲコードデータの取り込みに失敗しました"

    Public Const C_0003_807 As String = "入力されたファイルは存在しません" + vbCrLf + "正しいファイル名を入力してください"
    Public Const C_0003_808 As String = "使用中のファイルは選択できません" + vbCrLf + "正しいファイル名を入力してください"
    Public Const C_0003_809 As String = "今あるＱＲコードデータを削除しますか？" + vbCrLf + "[はい]   削除する" + vbCrLf + "[いいえ] 残す"
#End Region
#Region "[0004]共通"
    ''' <summary>
    ''' Shared texts: 001 confirms a save, and 002 says the chosen color's mix cannot be used with
    ''' the scale in use.
    ''' </summary>
    Public Const C_0004_001 As String = "データを保存します。よろしいですか？"
    Public Const C_0004_002 As String = "この色の配合は、ご使用のマイコンスケールではご利用頂けません。"
#End Region
#Region "[0101]ＱＲコードからのデータ読み込み"
    ''' <summary>
    ''' The same invalid-QR-data text is repeated under many screen codes (0101, 0102, 0103, 0201,
    ''' 0401, 0402, 0601, 0801, 0902), and each copy is its own constant.
    ''' </summary>
    Public Const C_0101_001 As String = "読み込まれたデータの形式が正しくありません。" + vbCrLf + _
            "もう一度正しいＱＲコードを読み込んでください。"
#End Region
#Region "[0102]原色コードからのデータ読み込み"
    Public Const C_0102_001 As String = "読み込まれたデータの形式が正しくありません。" + vbCrLf + _
            "もう一度正しいＱＲコードを読み込んでください。"
#End Region
#Region "[0103]色名からのデータ読み込み"
    Public Const C_0103_001 As String = "カラーコードを入力してください"
    Public Const C_0103_002 As String = "読み込まれたデータの形式が正しくありません。" + vbCrLf + _
            "もう一度正しいＱＲコードを読み込んでください。"
#End Region

#Region "[0104]重量計量"
    ''' <summary>
    ''' Count template where $1 is the number of mix tables; 0202_001 and 0403_001 use the same
    ''' wording.
    ''' </summary>
    Public Const C_0104_001 As String = "$1 種類の配合表があります"
#End Region
#Region "[0111]重量計量"
    Public Const C_0111_001 As String = "検索条件を入力してください。"
#End Region
    ''' <summary>
    ''' Reads unknown, with spaces between the characters inside angle brackets.
    ''' </summary>
    Public Const C_0105_001 As String = "< 不 明 >"

    ''' <summary>
    ''' These 0104 texts sit outside any 0104 region, and their serials are not in line order (011
    ''' follows 008, and 009 comes after it).
    ''' </summary>
    Public Const C_0104_002 As String = "カップ容量を超える可能性があります。よろしいですか？"
    Public Const C_0104_003 As String = "カップ容量を選択してください。"
    Public Const C_0104_004 As String = "容量の大きいカップに変更してください。"

    ''' <summary>
    ''' The bracketed names are button labels the user is told to press, so they must stay identical
    ''' to those labels.
    ''' </summary>
    Public Const C_0104_005 As String = "風袋を引いてください"
    Public Const C_0104_006 As String = "「ゼロ/風袋引」ボタンを押して、ゼロ調整してください"
    Public Const C_0104_007 As String = "空の容器を置いて、「転送」ボタンを押してください"
    Public Const C_0104_008 As String = "「ゼロ/風袋引」ボタンを押して、風袋引きしてください"
    Public Const C_0104_011 As String = "残塗料の入ったカップをハカリに載せて" + vbCrLf + _
            "「転送」ボタンを押してください"

    Public Const C_0104_009 As String = "必要量を入力してください"
    Public Const C_0104_010 As String = "作成量を入力してください"
    Public Const C_0104_012 As String = "カップ容量を入力してください"

    ''' <summary>
    ''' 0106 weighing-guidance texts; 006 and 010 differ only in which scale button ends a color,
    ''' accumulate (累計) or transfer (転送), with $1 the ordinal of the color.
    ''' </summary>
    Public Const C_0106_001 As String = "秤と通信できません"
    Public Const C_0106_003 As String = "秤で風袋引きを行ってください"
    Public Const C_0106_004 As String = "秤へ配合データを送信しました"
    Public Const C_0106_005 As String = "秤で必要量を入力してください"
    Public Const C_0106_006 As String = "$1 色目の色を配合してください" + vbCrLf + _
            "配合後、秤の「累計」ボタンを押してください"
    Public Const C_0106_007 As String = "秤の「終了」ボタンを押してください"
    Public Const C_0106_008 As String = "「マイデータ登録」または「TOP MENU」ボタンを押してください" + vbCrLf + _
            "「TOP MENU」を押すとデータは保存されません"
    Public Const C_0106_009 As String = "最終行のため、スキップできません"
    Public Const C_0106_010 As String = "$1 色目の色を配合してください" + vbCrLf + _
            "配合後、秤の「転送」ボタンを押してください"

    ''' <summary>
    ''' Error number and description pairs; numbers 9901 to 9912 are distinct across this module,
    ''' while the first four 0106 descriptions share one text, so only the number tells the
    ''' communication, S05, NAK and E02 cases apart.
    ''' </summary>
    Public Const C_0106_ERROR_COMMUNICATION_NUMBER As Integer = 9901
    Public Const C_0106_ERROR_COMMUNICATION_DESCRIPTION As String = _
        "通信エラーが発生しました"
    Public Const C_0106_ERROR_S05_NUMBER As Integer = 9902
    Public Const C_0106_ERROR_S05_DESCRIPTION As String = _
        "通信エラーが発生しました"
    Public Const C_0106_ERROR_NAK_NUMBER As Integer = 9903
    Public Const C_0106_ERROR_NAK_DESCRIPTION As String = _
        "通信エラーが発生しました"
    Public Const C_0106_ERROR_E02_NUMBER As Integer = 9904
    Public Const C_0106_ERROR_E02_DESCRIPTION As String = _
        "通信エラーが発生しました"
    Public Const C_0106_ERROR_TIMEOUT_NUMBER As Integer = 9905
    ''' <summary>
    ''' Timeout description; the constant name ends in DESCRIPTIO, so code must refer to it by that
    ''' spelling.
    ''' </summary>
    Public Const C_0106_ERROR_TIMEOUT_DESCRIPTIO As String = _
        "通信エラー。タイムアウトしました"

    ''' <summary>
    ''' 0107 correction-mode texts follow 0106 and add hints about clicking the table to change the
    ''' color being mixed.
    ''' </summary>
    Public Const C_0107_001 As String = "秤と通信できません"
    Public Const C_0107_003 As String = "秤で風袋引きを行ってください" + vbCrLf + _
            "空の行をダブルクリックすると品番を追加できます"
    Public Const C_0107_004 As String = "秤に塗料を載せ、「補正」ボタンを押してください"
    ''' <summary>
    ''' Four lines: the $1 ordinal prompt, the accumulate instruction, how to change the color, and
    ''' how to finish with the scale's end button.
    ''' </summary>
    Public Const C_0107_005 As String = "$1 色目の色を配合してください" + vbCrLf + _
            "配合後、秤の「累計」ボタンを押してください" + vbCrLf + _
            "配合する色を変更するには表をクリックしてください" + vbCrLf + _
            "終了する場合は秤の「終了」ボタンを押してください"
    Public Const C_0107_006 As String = "「マイデータ登録」または「TOP MENU」ボタンを押してください" + vbCrLf + _
            "「TOP MENU」を押すとデータは保存されません"
    Public Const C_0107_007 As String = "この原色はすでに配合されています" + vbCrLf + _
            "追加しますか？"
    ''' <summary>
    ''' Save is refused while any row lacks a part number.
    ''' </summary>
    Public Const C_0107_008 As String = "品番が入力されていない行があるので、保存できません"
    Public Const C_0107_009 As String = "「マイデータ登録」「一時保存」または「TOP MENU」ボタンを押してください" + vbCrLf + _
            "「TOP MENU」を押すとデータは保存されません"
    Public Const C_0107_010 As String = "$1 色目の色を配合してください" + vbCrLf + _
            "配合する色を変更するには表をクリックしてください" + vbCrLf + _
            "色を追加後「再計算」ボタンを押してください"

    Public Const C_0107_ERROR_COMMUNICATION_NUMBER As Integer = 9906
    Public Const C_0107_ERROR_COMMUNICATION_DESCRIPTION As String = _
        "通信エラーが発生しました"

    ''' <summary>
    ''' Date and time entry validation texts.
    ''' </summary>
    Public Const C_0108_001 As String = "日付を正しく入力してください"
    Public Const C_0108_002 As String = "時刻を正しく入力してください"

    Public Const C_0108_003 As String = "データを保存します。よろしいですか？"

    ''' <summary>
    ''' Yes overwrites the existing record and No registers it as new; the same question recurs as
    ''' 0402_005 and C_MESSAGE_002.
    ''' </summary>
    Public Const C_0108_004 As String = "データを上書きします。よろしいですか？" + vbCrLf + _
            "[はい]   -> 上書きする" + vbCrLf + _
            "[いいえ] -> 新規登録する"
#Region "[0201]データ検索"
    Public Const C_0201_001 As String = "データを選択してください"
    Public Const C_0201_002 As String = "データが取得できませんでした"
    Public Const C_0201_003 As String = "読み込まれたデータの形式が正しくありません。" + vbCrLf + _
            "もう一度正しいＱＲコードを読み込んでください。"
    ''' <summary>
    ''' 0201 texts for substitutes, bulk changes and line changes; 010 starts with the particle に,
    ''' so the target name must be placed in front of it when shown.
    ''' </summary>
    Public Const C_0201_004 As String = "代替品に変更します。よろしいですか？"
    Public Const C_0201_005 As String = "代替品を全て元に戻します。よろしいですか？"
    Public Const C_0201_006 As String = "最大配合件数を超えています。"
    Public Const C_0201_007 As String = "一括変更します。よろしいですか？"
    Public Const C_0201_008 As String = "一括変更を元に戻します。よろしいですか？"
    Public Const C_0201_009 As String = "代替ラインに変更します。よろしいですか？"
    Public Const C_0201_010 As String = "に変更します。よろしいですか？"
    Public Const C_0201_011 As String = "ラインを元に戻します。よろしいですか？"
    Public Const C_0201_012 As String = "変更がキャンセルされます。よろしいですか？"
    Public Const C_0201_013 As String = "ライン変更できない品番があります。"
#End Region
#Region "[0202]配合表選択"
    Public Const C_0202_001 As String = "$1 種類の配合表があります"
    Public Const C_0202_002 As String = "有効なデータが登録されていません"
#End Region
#Region "[0301]原料ライン選択"
    Public Const C_0301_001 As String = "データが取得できませんでした"
    Public Const C_0301_002 As String = "配合するデータを選択してください"
    Public Const C_0301_003 As String = "修正するボタンを押してください"
    Public Const C_0301_004 As String = "削除するボタンを押してください"
    Public Const C_0301_005 As String = "このデータを削除しますか？"
#End Region
#Region "[0401]マイデータ登録"
    Public Const C_0401_001 As String = "読み込まれたデータの形式が正しくありません。" + vbCrLf + _
        "もう一度正しいＱＲコードを読み込んでください。"
    Public Const C_0401_002 As String = "読み込まれたＱＲデータは塗料の種類が未定義の為、ユーザーデータとして登録できません。"
#End Region
#Region "[0402]配合データ修正"
    Public Const C_0402_001 As String = "この原色はすでに配合されています" + vbCrLf + _
            "追加しますか？"
    Public Const C_0402_002 As String = "品番が入力されていない行があります"
    Public Const C_0402_003 As String = "データを保存します。よろしいですか？"
    Public Const C_0402_004 As String = "配合表が入力されていません"
    Public Const C_0402_005 As String = "データを上書きします。よろしいですか？" + vbCrLf + _
            "[はい]   -> 上書きする" + vbCrLf + _
            "[いいえ] -> 新規登録する"
    Public Const C_0402_006 As String = "入力されたデータは失われます。よろしいですか？"
    Public Const C_0402_007 As String = "入力されたカラーコードは現在登録されておりません"
    Public Const C_0402_008 As String = "読み込まれたデータの形式が正しくありません。" + vbCrLf + _
            "もう一度正しいＱＲコードを読み込んでください。"
    Public Const C_0402_009 As String = "読み込まれたＱＲデータは塗料の種類が未定義の為、ユーザーデータとして登録できません。"
    ''' <summary>
    ''' Asks whether to discard all current data and replace it with the read QR data when its paint
    ''' type differs from the one selected.
    ''' </summary>
    Public Const C_0402_010 As String = "読み込まれたＱＲデータと選択されている塗料の種類が異なります。" + vbCrLf + _
            "現在のデータを全て破棄して読み込んだデータと置き換えますか？"

#End Region
#Region "[0403]マイデータ選択"
    Public Const C_0403_001 As String = "$1 種類の配合表があります"
#End Region
#Region "[0501]一時保存"

    ''' <summary>
    ''' 0501 temporary-save texts; 004 requires a required amount of 0 or more, and 006 announces
    ''' that the made amount is adjusted when the mixed amount exceeds the required amount.
    ''' </summary>
    Public Const C_0501_001 As String = "ファイルが選択されていません"
    Public Const C_0501_002 As String = "デバイスが準備されていません"
    Public Const C_0501_003 As String = "読み込みファイルが不正です。"
    Public Const C_0501_004 As String = "必要量は0以上を指定してください"
    Public Const C_0501_005 As String = "一時保存ファイルを読み込んでください"
    Public Const C_0501_006 As String = "配合量が必要量を超えているため、作成量を補整します。"
    Public Const C_0501_007 As String = "作成量がマイナスです。再計量してください"

#End Region
#Region "[0601]マイデータ確認"
    Public Const C_0601_001 As String = "データを選択してください"
    Public Const C_0601_002 As String = "データが取得できませんでした"
    Public Const C_0601_003 As String = "読み込まれたデータの形式が正しくありません。" + vbCrLf + _
            "もう一度正しいＱＲコードを読み込んでください。"

    Public Const C_0601_004 As String = "データは完全に削除されます。よろしいですか？"

#End Region
    Public Const C_0602_001 As String = "データは完全に削除されます。よろしいですか？"
    Public Const C_0602_002 As String = "データを上書きします。よろしいですか？"
    Public Const C_0602_003 As String = "データを保存します。よろしいですか？"
    Public Const C_0602_004 As String = "この原色はすでに配合されています" + vbCrLf + "追加しますか？"
#Region "[0701]ボタン作成"
    Public Const C_0701_001 As String = "このボタンを削除しますか？"
    Public Const C_0701_002 As String = "データが取得できませんでした"
#End Region
    Public Const C_0801_001 As String = "読み込まれたデータの形式が正しくありません。" + vbCrLf + _
            "もう一度正しいＱＲコードを読み込んでください。"

#Region "[0901]QRコードデータ保守"
    Public Const C_0901_001 As String = "データを選択してください"
    Public Const C_0901_002 As String = "データが取得できませんでした"
#End Region
#Region "[0902]QRコードデータ保守"
    Public Const C_0902_001 As String = "読み込まれたデータの形式が正しくありません。" + vbCrLf + _
                "もう一度正しいＱＲコードを読み込んでください。"
    Public Const C_0902_002 As String = "読み込まれたＱＲデータはマスターデータとして登録できません。"
    Public Const C_0902_003 As String = "現在のデータを全て破棄して読み込んだデータと置き換えますか？"
    Public Const C_0902_004 As String = "マスターデータに追加します。よろしいですか？"
    Public Const C_0902_005 As String = "配合表が入力されていません"
    Public Const C_0902_006 As String = "データを上書きします。よろしいですか？"
    Public Const C_0902_007 As String = "入力されたデータは失われます。よろしいですか？"
    Public Const C_0902_008 As String = "品番が入力されていない行があります"
    Public Const C_0902_009 As String = "このデータは既に登録されています"
    Public Const C_0902_010 As String = "データは完全に削除されます。よろしいですか？"
    Public Const C_0902_011 As String = "ＱＲコードデータ管理［追加］"
    Public Const C_0902_012 As String = "ＱＲコードデータ管理［編集］"
#End Region
#Region "[9901]七桁部番へ品番を変換"
    ''' <summary>
    ''' $1 is the number of digits a part number must have.
    ''' </summary>
    Public Const C_9901_001 As String = "品番は $1 桁で入力してください"
    Public Const C_9901_002 As String = "登録されている品番ではありませんが、よろしいですか？"

#End Region
    Public Const C_9902_001 As String = "正の値を入力してください"
#Region "[9903]色名／コメント入力"
    Public Const C_9903_001 As String = "カラーコードを入力してください"
    Public Const C_9903_002 As String = "コメントを入力してください"
    Public Const C_9903_003 As String = "カラーコード入力"
    Public Const C_9903_004 As String = "コメント入力"
    Public Const C_9903_005 As String = "色名を入力してください"
    Public Const C_9903_006 As String = "色名入力"
#End Region
#Region "[9904]車種選択"
    Public Const C_9904_001 As String = "塗料種を選択してください"
    Public Const C_9904_002 As String = "塗装車種を選択してください"
    ''' <summary>
    ''' States the valid painting rate range as 0 to 100.
    ''' </summary>
    Public Const C_9904_003 As String = "塗装率は0～100の範囲を指定してください"
#End Region
#Region "[基本:Common]"
    ''' <summary>
    ''' Unexpected-error template: $1 takes the error number and $2 the error text, each under its
    ''' own bracketed heading with blank lines between sections.
    ''' </summary>
    Public Const C_BAS_COMMON_001 As String = "予期せぬエラーが発生しました" + vbCrLf + vbCrLf + _
                            "[エラーNo]" + vbCrLf + _
                            "$1" + vbCrLf + vbCrLf + _
                            "[エラー内容]" + vbCrLf + _
                            "$2"
#End Region
#Region "[基本:Main]"
    ''' <summary>
    ''' $1 takes the name shown in the already-running notice.
    ''' </summary>
    Public Const C_BAS_MAIN_001 As String = "$1 は既に起動されています"
    Public Const C_BAS_MAIN_002 As String = "システムを終了しますか？"
#End Region
#Region "[基本:QRDataBaseMainte]"

    ''' <summary>
    ''' Database maintenance error pairs 9907 to 9912; 001, 002 and 004 share the user-data import
    ''' text, while 003 and 005 share the in-progress mix data text.
    ''' </summary>
    Public Const C_BAS_QRY_DB_MAINTE_ERROR_001_NUMBER As Integer = 9907
    Public Const C_BAS_QRY_DB_MAINTE_ERROR_001_DESCRIPTION As String = _
        "ユーザーデータのインポートができませんでした"
    Public Const C_BAS_QRY_DB_MAINTE_ERROR_002_NUMBER As Integer = 9908
    Public Const C_BAS_QRY_DB_MAINTE_ERROR_002_DESCRIPTION As String = _
        "ユーザーデータのインポートができませんでした"
    Public Const C_BAS_QRY_DB_MAINTE_ERROR_003_NUMBER As Integer = 9909
    Public Const C_BAS_QRY_DB_MAINTE_ERROR_003_DESCRIPTION As String = _
        "配合中データのインポートができませんでした"
    Public Const C_BAS_QRY_DB_MAINTE_ERROR_004_NUMBER As Integer = 9910
    Public Const C_BAS_QRY_DB_MAINTE_ERROR_004_DESCRIPTION As String = _
        "ユーザーデータのインポートができませんでした"
    Public Const C_BAS_QRY_DB_MAINTE_ERROR_005_NUMBER As Integer = 9911
    Public Const C_BAS_QRY_DB_MAINTE_ERROR_005_DESCRIPTION As String = _
        "配合中データのインポートができませんでした"
    Public Const C_BAS_QRY_DB_MAINTE_ERROR_006_NUMBER As Integer = 9912
    Public Const C_BAS_QRY_DB_MAINTE_ERROR_006_DESCRIPTION As String = _
        "データベースを修復できませんでした"
#End Region
#Region "[BaseForm 汎用メッセージ]"
    ''' <summary>
    ''' Generic texts for base forms; C_MESSAGE_000 holds a name string rather than a sentence, and
    ''' the serials do not follow line order.
    ''' </summary>
    Public Const C_MESSAGE_001 As String = "データを保存します。よろしいですか？"
    Public Const C_MESSAGE_002 As String = "データを上書きします。よろしいですか？" + vbCrLf + _
                                            "[はい]   -> 上書きする" + vbCrLf + _
                                            "[いいえ] -> 新規登録する"
    Public Const C_MESSAGE_004 As String = "キャンセルしました"
    Public Const C_MESSAGE_000 As String = "MicomScale4"

    Public Const C_MESSAGE_003 As String = "TOP Menuに戻ります"

#End Region
#Region "【C_COLORLIST_001】測色カラーリストフォーム用汎用メッセージ"
    ''' <summary>
    ''' Color list form texts: delete the row's measured data before target measurement, and tick
    ''' the row's checkbox.
    ''' </summary>
    Public Const C_COLORLIST_001 As String = "該当行の測色データを削除後、ターゲット測色を行ってください"
    Public Const C_COLORLIST_002 As String = "該当行のチェックボックスに、チェックを入れてください"
#End Region
#Region "【C_SETTING_001】Settingフォーム用汎用メッセージ"
    ''' <summary>
    ''' Settings update failure, asking the user to review the entered data.
    ''' </summary>
    Public Const C_SETTING_001 As String = "更新に失敗しました。入力データを見直してください"
#End Region

#End Region

End Module
