' Checks whether a given account code exists among rows of TBLNAME_계정원장 whose 폐기여부 is N, and
' returns True when at least one matches. The query asks for a single row: LIMIT 1 for MYSQL and
' TOP 1 for every other database kind. The code is bound as a parameter, with Nothing sent as an
' empty string. Any error returns False and is reported through disErrMsg with scrid.
Partial Public Class cls계정원장

    Public Function exist계정과목(ByVal scrid As String, ByVal str계정코드 As String) As Boolean
        exist계정과목 = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim dbReader As Odbc.OdbcDataReader

        Try
            Dim strSql As String
            Dim strTop, strLimit As String

            strTop = ""
            strLimit = ""
            If g_작업환경.DB종류 = "MYSQL" Then
                strLimit = " LIMIT 1"
            Else
                strTop = " TOP 1"
            End If

            setodbcCmd(odbcCmd, dbReader)

            strSql = "SELECT " + strTop + " * FROM " + TBLNAME_계정원장
            strSql = strSql + " WHERE 계정코드=?"
            strSql = strSql + " AND 폐기여부='N'"
            strSql = strSql + strLimit

            odbcCmd.CommandText = strSql
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@계정코드", If(str계정코드, ""))
            dbReader = odbcCmd.ExecuteReader

            If dbReader.HasRows Then
                exist계정과목 = True
            End If

            dbReader.Close()

        Catch ex As Exception
            exist계정과목 = False
            resetodbcCmd(odbcCmd, dbReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, dbReader)
    End Function

End Class
