Imports MySqlConnector

'共通DBクラス (MariaDB)
Public Class clsCommDB
    ''' <summary>
    ''' Last number drawn by pfcGetRenbanSEQ_999, kept public so callers can read it after printing.
    ''' </summary>
    Public mintPrintSEQ_999 As Integer          '文書管理連番
    Private ReadOnly mstrConnect As String
    ''' <summary>
    ''' Stays at the Date default until pfcGetSysdate runs, and psbログ出力 writes whatever it holds, so
    ''' call pfcGetSysdate before logging.
    ''' </summary>
    Private mdtmSysdate As Date                 'pfcGetSysdate で取得したDBの日時

    Public Sub New(ByVal strConnect As String)
        mstrConnect = strConnect
    End Sub

    'DBサーバーの日時を取得する
    Public Function pfcGetSysdate() As Date
        mdtmSysdate = CDate(pfcExecute("SELECT SYSDATE()"))
        Return mdtmSysdate
    End Function

    '文書管理連番 (SEQ_999) を採番する
    Public Function pfcGetRenbanSEQ_999() As Integer
        ' NEXTVAL advances the MariaDB sequence on every call, so a number is used up even if it
        ' is never logged.
        mintPrintSEQ_999 = CInt(pfcExecute("SELECT NEXTVAL(SEQ_999)"))
        Return mintPrintSEQ_999
    End Function

    '履歴データテーブルへ出力する
    Public Sub psbログ出力(ByVal strMsg As String)
        pfcExecute("INSERT INTO 履歴データ (処理日時, 内容) VALUES (@p0, @p1)", mdtmSysdate, strMsg)
    End Sub

    Private Function pfcExecute(ByVal strSQL As String, ByVal ParamArray objValues() As Object) As Object
        Using con As New MySqlConnection(mstrConnect)
            con.Open()
            Using cmd As New MySqlCommand(strSQL, con)
                For i As Integer = 0 To objValues.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, objValues(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function
End Class
