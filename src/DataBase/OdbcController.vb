Imports System.Data.Odbc

Namespace DataBase

    ''' <summary>
    ''' ODBC 接続制御クラス
    ''' 接続文字列で ODBC データソースに接続し、検索・実行・トランザクションを行う。
    ''' </summary>
    Public Class OdbcController

        '接続
        Private m_objConnection As OdbcConnection

        '実行中のトランザクション
        Private m_objTransaction As OdbcTransaction

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="strConnectString">接続文字列</param>
        ''' <param name="blnOpen">True:すぐに接続する / False:最初の問合せ時に接続する</param>
        Public Sub New(ByVal strConnectString As String, ByVal blnOpen As Boolean)
            ' Wraps one OdbcConnection for queries, statements and a single local transaction. The
            ' connection is opened lazily by msub_Open at the start of every public call unless
            ' blnOpen opened it already. Every command is built by mfnc_objCommand, which attaches
            ' m_objTransaction, so statements issued between gfnc_blnBeginTransaction and
            ' gfnc_blnEndTransaction run inside that transaction. Errors are swallowed and
            ' reported as Nothing or False, so callers check results instead of catching
            ' exceptions.
            m_objConnection = New OdbcConnection(strConnectString)
            If blnOpen Then msub_Open()
        End Sub

        ''' <summary>
        ''' 未接続なら接続する
        ''' </summary>
        Private Sub msub_Open()
            ' Open is skipped when the connection is already open, so repeated calls cost nothing.
            If m_objConnection.State <> ConnectionState.Open Then m_objConnection.Open()
        End Sub

        ''' <summary>
        ''' 検索処理
        ''' </summary>
        ''' <param name="strSQL">SQL文(値は ? で指定)</param>
        ''' <param name="objParameters">? に渡す値</param>
        ''' <returns>検索結果(失敗時は Nothing)</returns>
        Public Function gfnc_objDataTable(ByVal strSQL As String, ByVal ParamArray objParameters() As Object) As DataTable

            ' The table is created before the Try, so a query that finds no rows returns an empty
            ' table, while any exception returns Nothing.
            Dim objDataTable As New DataTable

            Try
                msub_Open()
                ' The ParamArray values are bound in order to the ? markers of strSQL.
                Using objCommand As OdbcCommand = mfnc_objCommand(strSQL, objParameters)
                    Using objAdapter As New OdbcDataAdapter(objCommand)
                        objAdapter.Fill(objDataTable)
                    End Using
                End Using
            Catch ex As Exception
                ' Callers must tell Nothing (failure) from an empty table (no matching rows).
                Return Nothing
            End Try

            Return objDataTable

        End Function

        ''' <summary>
        ''' 実行処理
        ''' </summary>
        ''' <param name="strSQL">SQL文</param>
        ''' <returns>True(成功)/False(失敗)</returns>
        Public Function gfnc_blnExecute(ByVal strSQL As String) As Boolean

            Try
                msub_Open()
                ' No parameters are bound here, so strSQL must already contain every value.
                Using objCommand As OdbcCommand = mfnc_objCommand(strSQL, New Object() {})
                    objCommand.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' トランザクション開始
        ''' </summary>
        ''' <returns>True(成功)/False(失敗)</returns>
        Public Function gfnc_blnBeginTransaction() As Boolean

            Try
                msub_Open()
                ' The transaction is kept in m_objTransaction so that later commands pick it up in
                ' mfnc_objCommand.
                m_objTransaction = m_objConnection.BeginTransaction()
            Catch ex As Exception
                ' Cleared so a failed begin never leaves a transaction for later commands to
                ' attach to.
                m_objTransaction = Nothing
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' トランザクション終了
        ''' </summary>
        ''' <param name="blnResult">True:コミット / False:ロールバック</param>
        ''' <returns>True(成功)/False(失敗、またはトランザクション未開始)</returns>
        Public Function gfnc_blnEndTransaction(ByVal blnResult As Boolean) As Boolean

            ' Without a started transaction this returns False and neither commits nor rolls back.
            If m_objTransaction Is Nothing Then Return False

            Try
                If blnResult Then
                    m_objTransaction.Commit()
                Else
                    m_objTransaction.Rollback()
                End If
            Catch ex As Exception
                Return False
            Finally
                ' Cleared even when Commit or Rollback throws, so a second end call returns False
                ' and the next begin starts fresh.
                m_objTransaction = Nothing
            End Try

            Return True

        End Function

        ''' <summary>
        ''' コマンド生成(実行中のトランザクションとパラメータを設定)
        ''' </summary>
        Private Function mfnc_objCommand(ByVal strSQL As String, ByVal objParameters() As Object) As OdbcCommand

            ' m_objTransaction may be Nothing, in which case the command runs outside any
            ' transaction.
            Dim objCommand As New OdbcCommand(strSQL, m_objConnection, m_objTransaction)

            For Each objParameter As Object In objParameters
                ' ODBC binds parameters by position, which is why the name is left empty; the
                ' order of objParameters must match the order of the ? markers.
                objCommand.Parameters.AddWithValue("", objParameter)
            Next

            Return objCommand

        End Function

    End Class

End Namespace
