Imports Microsoft.Win32

''' <summary>
''' レジストリ制御クラス
''' Software\アプリケーション名 の下に文字列の値を読み書きする。
''' </summary>
Public Class RegistryController

    ''' <summary>
    ''' レジストリ値取得
    ''' </summary>
    ''' <param name="strAppName">アプリケーション名</param>
    ''' <param name="strKey">キー名</param>
    ''' <param name="blnLocalMachine">True:コンピュータ全体 / False:ユーザーごと</param>
    ''' <returns>値(未設定時は "")</returns>
    Public Function gfnc_strRegistry(ByVal strAppName As String, ByVal strKey As String, ByVal blnLocalMachine As Boolean) As String

        Using objKey As RegistryKey = mfnc_objRootKey(blnLocalMachine).OpenSubKey("Software\" & strAppName)
            If objKey Is Nothing Then Return ""
            Return objKey.GetValue(strKey, "").ToString
        End Using

    End Function

    ''' <summary>
    ''' レジストリ値設定
    ''' </summary>
    ''' <param name="strAppName">アプリケーション名</param>
    ''' <param name="strKey">キー名</param>
    ''' <param name="strValue">値</param>
    ''' <param name="blnLocalMachine">True:コンピュータ全体 / False:ユーザーごと</param>
    ''' <returns>True(成功)/False(失敗)</returns>
    Public Function gfnc_blnSetRegistry(ByVal strAppName As String, ByVal strKey As String, ByVal strValue As String, ByVal blnLocalMachine As Boolean) As Boolean

        Try
            Using objKey As RegistryKey = mfnc_objRootKey(blnLocalMachine).CreateSubKey("Software\" & strAppName)
                objKey.SetValue(strKey, strValue)
            End Using
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' ルートキー取得
    ''' </summary>
    Private Function mfnc_objRootKey(ByVal blnLocalMachine As Boolean) As RegistryKey
        If blnLocalMachine Then Return Registry.LocalMachine
        Return Registry.CurrentUser
    End Function

End Class
