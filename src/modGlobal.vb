Imports ZenvaVex.DataBase

''' <summary>
''' フォーム間で共有する変数
''' </summary>
Module modGlobal

    'レジストリ(ログイン情報の保存先)
    Public f_objRegistry As New RegistryController

    'データベース接続
    Public f_objOdbcConnector As OdbcController

    '接続先表示文字列(user @ server.database)
    Public f_strViewConnectString As String = ""

    'フィールドコメント編集対象のテーブル名、コメント
    Public f_strTableName As String = ""
    Public f_strTableComment As String = ""

End Module
