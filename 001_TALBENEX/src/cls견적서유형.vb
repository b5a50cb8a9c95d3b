''' <summary>
''' Maps one row of the 견적서유형 table over ODBC: the public fields mirror its columns, createTable
''' builds the table, read레코드 loads a row by 유형번호, write레코드 inserts or updates one, and loadSpread유형
''' fills a spread sheet with rows chosen by the 검색조건 fields. createTable, write레코드 and read레코드
''' first check g_canDoQuery(scrid). Each database method gets cmd and rd from setodbcCmd and passes
''' them to resetodbcCmd at the end or on error. 유형번호 is the key: zero means no stored row yet, so
''' write레코드 inserts and takes the next number, while read레코드 returns without querying. COL_LIST_유형
''' and strFieldList must stay in the same order, because the spread load uses each enum value both
''' as the sheet column and as the index of the field name it reads.
''' </summary>
Public Class cls견적서유형
    Public Const clsName As String = "견적서유형"
    Public scrid As String
    ''' <summary>
    ''' Filled from the auto-numbered column, which is only unique; 유형번호 is the primary key and is
    ''' the only column used in WHERE clauses here.
    ''' </summary>
    Public ID As Integer                '------------------------<COL_LIST_유형>--
    Public 사업장코드 As String
    Public 유형번호 As Integer
    Public 유형명칭 As String
    Public 사용여부 As String
    Public 등록일자 As Date
    Public 등록자 As String
    Public 수정일자 As Date
    Public 수정자 As String
    Public 폐기여부 As String
    Public 폐기일자 As Date
    Public 폐기자 As String
    ''' <summary>
    ''' These widths match the column sizes in createTable; validateFieldValue passes each text
    ''' field through EStr with its width before any write.
    ''' </summary>
    Public Const LEN_사업장코드 As Integer = 10
    Public Const LEN_유형명칭 As Integer = 128
    Public Const LEN_사용여부 As Integer = 1
    Public Const LEN_등록자 As Integer = 32
    Public Const LEN_수정자 As Integer = 32
    Public Const LEN_폐기여부 As Integer = 1
    Public Const LEN_폐기자 As Integer = 32

    '---------------------------------------------------------------------------------------------------
    Public Enum COL_LIST_유형
        사용여부
        유형번호
        유형명칭
        등록일자
        등록자
        수정일자
        수정자
        폐기여부
        폐기일자
        폐기자
        사업장코드
        ID
        ''' <summary>
        ''' COUNT equals the number of columns (12) and bounds the column loop in loadSpread유형; new
        ''' members belong before it, with a matching name at the same position in strFieldList.
        ''' </summary>
        COUNT
    End Enum
    '---------------------------------------------------------------------------------------------------
    ' 검색 조건
    Public 검색조건_b전체 As Boolean
    ''' <summary>
    ''' Read only when 검색조건_b전체 is False: 사용 adds 사용여부='Y', 사용안함 adds the opposite test, and with
    ''' both set the two conditions are joined by AND.
    ''' </summary>
    Public 검색조건_b사용 As Boolean
    Public 검색조건_b사용안함 As Boolean
    ''' <summary>
    ''' When False, no condition on 폐기여부 is added, so rows of both states are listed.
    ''' </summary>
    Public 검색조건_b폐기여부 As Boolean
    ''' <summary>
    ''' An empty value adds no text filter; otherwise the text is matched anywhere in 유형명칭 through
    ''' LIKE with % on both sides.
    ''' </summary>
    Public 검색조건_str검색어 As String
    ' 검색 결과 수
    Public 검색결과_n자료개수 As Integer
    '--------------------------------------------------------------------------
    Public strFieldList() As String = { _
                                        "사용여부" _
                                        , "유형번호" _
                                        , "유형명칭" _
                                        , "등록일자" _
                                        , "등록자" _
                                        , "수정일자" _
                                        , "수정자" _
                                        , "폐기여부" _
                                        , "폐기일자" _
                                        , "폐기자" _
                                        , "사업장코드" _
                                        , "ID" _
                                      }

    ''' <summary>
    ''' Shared, so changing it changes the table name for every instance and every query here.
    ''' </summary>
    Public Shared TBLNAME_견적서유형 As String = "견적서유형"

    '--------------------------------------------------------------------------------
    Public Sub New(Optional ByVal scr_id As String = "")
        ' scrid is what the guarded methods hand to g_canDoQuery.
        scrid = scr_id
        initKey()
        initData()
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub initKey()
        ' A zero key makes the next write레코드 insert a new row; initData uses 0001-01-01 as the
        ' empty date, the same value read레코드 substitutes for empty date columns.
        ID = 0
        사업장코드 = ""
        유형번호 = 0
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub initData()
        유형명칭 = ""
        사용여부 = "Y"
        등록일자 = Date.Parse("0001-01-01")
        등록자 = ""
        수정일자 = Date.Parse("0001-01-01")
        수정자 = ""
        폐기여부 = "N"
        폐기일자 = Date.Parse("0001-01-01")
        폐기자 = ""
    End Sub
    '--------------------------------------------------------------------------------------
    ' 파일 없으면 실행
    '--------------------------------------------------------------------------------------
    Public Function createTable() As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader

        ' Stays False when the guard refuses; database errors are thrown instead of returned.
        createTable = False

        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Exit Function
            End If

            setodbcCmd(cmd, rd)

            Dim strQuery As String = "CREATE TABLE " + TBLNAME_견적서유형
            strQuery += "("
            ' The identity clause is chosen by g_작업환경.isDB_MYSQL: AUTO_INCREMENT for MySQL,
            ' IDENTITY(1,1) for any other setting.
            If g_작업환경.isDB_MYSQL Then
                strQuery += "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery += "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery += "사업장코드  VARCHAR(10)     NOT NULL DEFAULT '',"
            strQuery += "유형번호    INTEGER         NOT NULL DEFAULT 0,"
            strQuery += "유형명칭    VARCHAR(128)    NULL,"
            strQuery += "사용여부    CHAR(1)         NOT NULL DEFAULT 'Y',"
            strQuery += "등록일자    DATETIME        NOT NULL,"
            strQuery += "등록자      VARCHAR(32)     NULL,"
            strQuery += "수정일자    DATETIME        NULL,"
            strQuery += "수정자      VARCHAR(32)     NULL,"
            strQuery += "폐기여부    CHAR(1)         NOT NULL DEFAULT 'N',"
            strQuery += "폐기일자    DATETIME        NULL,"
            strQuery += "폐기자      VARCHAR(32)     NULL,"
            ' The primary key is 유형번호, not ID, which only gets a UNIQUE constraint.
            strQuery += "CONSTRAINT PK_" & clsName & " PRIMARY KEY (유형번호),"
            strQuery += "CONSTRAINT U1_" & clsName & " UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, where table options go.
            strQuery += ")" + g_strCHARSET

            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()

            createTable = True
        Catch ex As Exception
            resetodbcCmd(cmd, rd)
            ' The original exception type is replaced; its full text, stack trace included,
            ' becomes the new message.
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(cmd, rd)
    End Function
    '----------------------------------------------------------------------------------------------
    Public Function append레코드(ByRef cmd As Odbc.OdbcCommand, ByRef rd As Odbc.OdbcDataReader) As Boolean
        append레코드 = False

        Try
            append레코드 = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function
    '--------------------------------------------------------------------------------------
    Private Sub validateFieldValue()
        사업장코드 = EStr(사업장코드, LEN_사업장코드)
        유형명칭 = EStr(유형명칭, LEN_유형명칭)
        사용여부 = EStr(사용여부, LEN_사용여부)
        등록자 = EStr(등록자, LEN_등록자)
        수정자 = EStr(수정자, LEN_수정자)
        폐기여부 = EStr(폐기여부, LEN_폐기여부)
        폐기자 = EStr(폐기자, LEN_폐기자)
    End Sub
    '---------------------------------------------------------------------
    'str기록방법 = "추가" or "갱신"
    '---------------------------------------------------------------------
    Public Function write레코드(ByVal str기록방법 As String) As Boolean

        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader
        Dim strQuery As String

        Dim bAdd As Boolean = False

        write레코드 = False

        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Exit Function
            End If
            ' Runs before the query is built, so both the written values and the fields left
            ' afterwards are the EStr results.
            validateFieldValue()

            setodbcCmd(cmd, rd)

            ' A zero key always means insert, whatever str기록방법 says.
            If 유형번호 = 0 Then
                bAdd = True
            End If

            ' Only for a non-zero key with 갱신 is existence checked; a missing row turns the update
            ' into an insert. Any other str기록방법 with a non-zero key goes straight to UPDATE, e.g.
            ' 유형번호=5 with 추가 updates row 5.
            If bAdd = False And str기록방법 = DatabaseManager.cls기록종류.갱신 Then
                'Check whether data row is exist or not using 유형번호 as key field.
                strQuery = "SELECT 유형번호 FROM " + TBLNAME_견적서유형
                strQuery += " WHERE 유형번호=" & 유형번호
                cmd.CommandText = strQuery
                rd = cmd.ExecuteReader
                If rd.HasRows = False Then
                    bAdd = True
                End If
                rd.Close()
            End If

            ' ODBC binds ? markers by position, so each AddWithValue follows the ? it fills, and
            ' the list is emptied before each new statement.
            cmd.Parameters.Clear()
            If bAdd Then
                'Insert a row
                등록일자 = Date.Now
                등록자 = g_작업환경.작업자명
                strQuery = "INSERT INTO " + TBLNAME_견적서유형
                strQuery += " (사업장코드, 유형번호, 유형명칭, 사용여부, 등록일자, 등록자)"
                strQuery += " VALUES ("
                strQuery += "?"
                ' On insert 사업장코드 comes from g_작업환경, not from this object's field.
                cmd.Parameters.AddWithValue("@사업장코드", If(g_작업환경.사업장코드, ""))
                ' The new number is computed inside the INSERT: MAX+1, or 1 on an empty table;
                ' with existing 1, 2 and 7 the row gets 8. The field's own 유형번호 is not used here.
                strQuery += ", (SELECT CASE WHEN MAX(유형번호) IS NULL THEN 1 ELSE MAX(유형번호)+1 END FROM " + TBLNAME_견적서유형 + ")"
                strQuery += ",?"
                cmd.Parameters.AddWithValue("@유형명칭", If(유형명칭, ""))
                strQuery += ",?"
                cmd.Parameters.AddWithValue("@사용여부", If(사용여부, ""))
                ' ToString("u") gives yyyy-MM-dd HH:mm:ssZ without converting the local time;
                ' dropping the Z leaves a plain timestamp, quoted with DATE_QT and placed directly
                ' in the text.
                strQuery += "," + DATE_QT + 등록일자.ToString("u").Replace("Z", "") + DATE_QT
                strQuery += ",?"
                cmd.Parameters.AddWithValue("@등록자", If(등록자, ""))
                strQuery += ")"
            Else
                'Update the row
                수정일자 = Date.Now
                수정자 = g_작업환경.작업자명
                ' An update writes only 유형명칭 and the 수정 audit columns; 사용여부, 사업장코드 and the 폐기
                ' columns keep their stored values.
                strQuery = "UPDATE " + TBLNAME_견적서유형
                strQuery += " SET "
                strQuery += " 유형명칭=?"
                cmd.Parameters.AddWithValue("@유형명칭", If(유형명칭, ""))
                strQuery += ", 수정일자=" + DATE_QT + 수정일자.ToString("u").Replace("Z", "") + DATE_QT
                strQuery += ", 수정자=?"
                cmd.Parameters.AddWithValue("@수정자", If(수정자, ""))
                strQuery += " WHERE 유형번호=" & 유형번호
            End If

            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ' The assigned number is read back as the largest 유형번호 registered under the same 등록자
            ' and stored in the field.
            If bAdd Then  'New entry THEN get new 유형번호
                strQuery = "SELECT MAX(유형번호) AS MAX_NO FROM " + TBLNAME_견적서유형
                strQuery += " WHERE 등록자=?"
                cmd.Parameters.AddWithValue("@등록자", If(등록자, ""))
                cmd.CommandText = strQuery
                rd = cmd.ExecuteReader()
                If rd.HasRows Then
                    rd.Read()
                    유형번호 = CType(checknull(rd.Item("MAX_NO"), "N"), Integer)
                End If
                rd.Close()
                cmd.Parameters.Clear()
            End If

            write레코드 = True
        Catch ex As Exception
            resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(cmd, rd)
    End Function
    '---------------------------------------------------------------------------------------------------
    Public Function read레코드(Optional ByVal n유형번호 As Integer = 0) As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader

        Dim strQuery As String
        Dim dummy As String

        read레코드 = False

        Try
            ' A non-zero argument replaces the field; zero keeps whatever key the field already
            ' holds.
            If n유형번호 <> 0 Then
                유형번호 = n유형번호
            End If

            ' With no key the function returns False before any query.
            If 유형번호 = 0 Then
                Exit Function
            End If

            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Exit Function
            End If

            setodbcCmd(cmd, rd)

            strQuery = "SELECT * FROM " + TBLNAME_견적서유형
            strQuery += " WHERE 유형번호=" & 유형번호
            cmd.CommandText = strQuery
            rd = cmd.ExecuteReader()

            ' When no row matches, the fields keep their earlier values and the function still
            ' returns True.
            If rd.HasRows Then
                rd.Read()
                ID = CType(checknull(rd.Item("ID"), "L"), Long)
                사업장코드 = checknull(rd.Item("사업장코드"), "S")
                유형번호 = CType(checknull(rd.Item("유형번호"), "N"), Integer)
                유형명칭 = checknull(rd.Item("유형명칭"), "S")
                사용여부 = checknull(rd.Item("사용여부"), "S")
                ' Dates are read as strings; an empty value becomes 0001-01-01 so Date.Parse
                ' always gets a date.
                dummy = checknull(rd.Item("등록일자"), "S")
                If dummy = "" Then
                    dummy = "0001-01-01"
                End If
                등록일자 = Date.Parse(dummy)
                등록자 = checknull(rd.Item("등록자"), "S")
                dummy = checknull(rd.Item("수정일자"), "S")
                If dummy = "" Then
                    dummy = "0001-01-01"
                End If
                수정일자 = Date.Parse(dummy)
                수정자 = checknull(rd.Item("수정자"), "S")
                폐기여부 = checknull(rd.Item("폐기여부"), "S")
                dummy = checknull(rd.Item("폐기일자"), "S")
                If dummy = "" Then
                    dummy = "0001-01-01"
                End If
                폐기일자 = Date.Parse(dummy)
                폐기자 = checknull(rd.Item("폐기자"), "S")
            End If

            rd.Close()

            read레코드 = True
        Catch ex As Exception
            resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(cmd, rd)
    End Function
    '---------------------------------------------------------------------------------------------------
    Public Function loadSpread유형(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread유형 = False

        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand

        Dim dt As New DataTable
        Dim dr As DataRow
        Dim rd As Odbc.OdbcDataReader

        Try
            Dim row As Integer
            Dim col As Integer

            검색결과_n자료개수 = 0

            ' Rows are cleared first, so if the query fails the sheet is left empty.
            spread.ActiveSheet.Rows.Count = 0
            With spread.ActiveSheet

                setodbcCmd(cmd, rd)
                cmd.Parameters.Clear()
                '-----------------------------------------------------------------------
                ' WHERE 문을 사용하여 조건에 따른 쿼리
                '-----------------------------------------------------------------------
                Dim str쿼리 As String = "SELECT * FROM " + TBLNAME_견적서유형
                ' Conditions are joined by adding AND only when str조건 already has text.
                Dim str조건 As String = ""

                If 검색조건_str검색어 <> "" Then
                    If str조건 <> "" Then
                        str조건 += " AND "
                    End If
                    str조건 += " ("
                    str조건 += " 유형명칭 LIKE ?"
                    ' The parameter is added in the same step as its ?, keeping positional binding
                    ' in order.
                    cmd.Parameters.AddWithValue("@검색어", "%" & 검색조건_str검색어 & "%")
                    str조건 += ")"
                End If
                ' When 검색조건_b전체 is True, both 사용 flags are ignored.
                If 검색조건_b전체 = False Then
                    If 검색조건_b사용 Then
                        If str조건 <> "" Then
                            str조건 += " AND "
                        End If
                        str조건 += " 사용여부='Y'"
                    End If
                    If 검색조건_b사용안함 Then
                        If str조건 <> "" Then
                            str조건 += " AND "
                        End If
                        ' NULL is treated as not in use here.
                        str조건 += " (사용여부 <> 'Y' OR 사용여부 IS NULL)"
                    End If
                End If
                If 검색조건_b폐기여부 Then
                    If str조건 <> "" Then
                        str조건 += " AND "
                    End If
                    str조건 += " 폐기여부='Y'"
                End If
                If str조건 <> "" Then
                    str쿼리 += " WHERE " & str조건
                End If
                cmd.CommandText = str쿼리
                '-----------------------------------------------------------------------
                da.SelectCommand = cmd
                da.Fill(dt)

                ' The sheet gets one row per fetched row before any cell is set.
                spread.ActiveSheet.RowCount = dt.Rows.Count
                row = 0
                Dim max_row As Integer = 0
                For max_row = 0 To dt.Rows.Count - 1
                    dr = dt.Rows(max_row)
                    col = 0
                    Do
                        ' strFieldList(col) picks the column by name, which is why its order must
                        ' match COL_LIST_유형.
                        Dim str As String = CheckNull(dr(strFieldList(col)), "S")
                        Select Case col
                            Case COL_LIST_유형.사용여부
                                ' Compared case-insensitively; anything but Y, including empty
                                ' from NULL, becomes False.
                                If str.ToUpper = "Y" Then
                                    str = "True"
                                Else
                                    str = "False"
                                End If
                            Case COL_LIST_유형.등록일자, COL_LIST_유형.수정일자, COL_LIST_유형.폐기일자
                                If str <> "" Then
                                    ' Non-empty dates are normalised to the same "u" layout
                                    ' without the Z that write레코드 stores.
                                    str = Date.Parse(str).ToString("u").Replace("Z", "")
                                End If
                        End Select

                        Select Case col
                            Case COL_LIST_유형.사용여부
                                ' 사용여부 cells get the True/False text through SetFormula; all
                                ' others through SetValue.
                                .SetFormula(row, col, str)
                            Case Else
                                .SetValue(row, col, str)
                        End Select
                        col += 1
                    Loop While col <= COL_LIST_유형.COUNT - 1
                    row += 1
                Next
            End With
            ' The DataTable is cleared once its contents have been copied into the sheet.
            dt.Clear()

            loadSpread유형 = True
        Catch ex As Exception
            resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(cmd, rd)
    End Function
End Class
