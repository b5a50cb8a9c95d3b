' Reads one product-master row for the instance's own product code and warehouse, and also clears
' the product-related tables. Each read method takes an ODBC command from
' DatabaseManager.setodbcCmd and sets its SQL from getSQL or getSQL_가져오기. It reads at most the
' first row, hands that row to get필드값 or get필드값_가져오기, then releases the command with resetodbcCmd.
' Any exception is rethrown as a new Exception carrying ex.ToString, so every method that returns
' normally returns True. Column names come from the shared field-mapping objects in g_작업환경, so the
' SQL follows whatever physical column names are mapped there.
Imports System.Data.Odbc      'ODBC


Partial Public Class cls상품마스터



    ''' <summary>
    ''' Builds a SELECT for the single product whose code is Me.상품코드. When only상품마스터 is False it
    ''' also joins current stock, six opening-balance rows, purchase price and category for
    ''' warehouse n창고번호. When it is True it joins only purchase price and category.
    ''' </summary>
    Private Function getSQL_가져오기(ByVal n창고번호 As Integer,
                        ByVal only상품마스터 As Boolean) As String

        Dim strSQL, str분류필드 As String
        Dim g_c상품마스터 As cls상품마스터_필드정보_가져오기
        Dim g_c상품분류 As cls상품분류_필드정보

        ' Holds the mapped column name for the product code, not a code value; the value itself is
        ' added in the WHERE clause from Me.상품코드.
        Dim 상품코드 As String = g_작업환경.m_cls상품마스터_필드정보_가져오기.상품코드
        Dim 기준일자_QT As String = DatabaseManager.DATE_QT
        If only상품마스터 = False Then
            g_c상품마스터 = g_작업환경.m_cls상품마스터_필드정보_가져오기
            strSQL = "select "
            str분류필드 = ""
            ' An empty category mapping adds no cast column and no comma. For example, a mapping
            ' of CAT yields " cast(상품.CAT as char) as CAT," ahead of 상품.*.
            If g_c상품마스터.상품분류코드 <> "" Then
                str분류필드 = " cast(상품." &
                        g_c상품마스터.상품분류코드 &
                        " as char) as " &
                        g_c상품마스터.상품분류코드       '2018.4.2 분류코드는 숫자너비를 맞추기 위해 char형으로 변환
            End If
            strSQL &= str분류필드
            If str분류필드 <> "" Then
                strSQL &= ","
            End If
            strSQL &= " 상품.*, 재고.상품현재고,재고.상품AS현재고"
            '2018.4.16 hard coding의 문제가 있을 수 있으나 구조를 변경할 수 없기 때문에 현재고 변경 
            strSQL &= ", 재고.상품데모현재고, 재고.상품수탁현재고, 매가.매입가격, 매가.매입가격세액포함"

            ' Aliases 기1 to 기6 each match one 매입매출장 row with 자료종류 '1', 거래일자 equal to the
            ' opening-stock date marker, the same warehouse and one slip type. A column is NULL
            ' when no such row exists, and only 기1 also supplies a unit price.
            strSQL &= ", 기1.수량 as 기초재고, 기1.단가 as 기초매입가격"
            strSQL &= ", 기2.수량 as AS기초재고"       'AS 입고기초재고
            strSQL &= ", 기3.수량 AS 데모입고기초재고" '데모수탁
            strSQL &= ", 기4.수량 AS 수탁입고기초재고" '판매수탁
            strSQL &= ", 기5.수량 AS 데모출고기초수량" '데모위탁
            strSQL &= ", 기6.수량 AS 위탁출고기초수량" '판매위탁

            If g_c상품마스터.상품분류코드 <> "" Then
                g_c상품분류 = g_작업환경.m_cls상품분류_필드정보
                ' The name column is selected only when 분류코드 is also mapped, which is the same
                ' test that adds the 분류 join below, so alias 분류 is defined whenever it is
                ' referenced. Otherwise an empty literal keeps a 상품분류명 column in the result.
                If g_c상품분류.분류코드 <> "" And g_c상품분류.분류명 <> "" Then
                    strSQL &= ", 분류." & g_c상품분류.분류명
                    ' A mapped name column that is already called 상품분류명 needs no alias; any other
                    ' name is renamed so readers can always use 상품분류명.
                    If g_c상품분류.분류명 <> "상품분류명" Then
                        strSQL &= " as 상품분류명"
                    End If
                Else
                    strSQL &= ", '' as 상품분류명"
                End If
                g_c상품분류 = Nothing
            End If

            strSQL &= " from " & cls상품마스터_필드정보.TBLNAME_상품정보_가져오기 & " as 상품"

            '2018.4.14 매입매출장에 의해 변경되도록
            strSQL &= " left join " &
                cls상품현재고.TBLNAME_상품현재고 & " as 재고 on " &
                "상품." & 상품코드 & "=재고.상품코드"      '임시
            ' The stock filters sit in the ON clause, not in WHERE, so the product row is still
            ' returned with NULL stock columns when no current-stock row exists for 재고구분 '4' in
            ' this warehouse.
            strSQL &= "    and 재고.재고기준일자=" & 기준일자_QT &
            DatabaseManager.cls기준일자종류.현재고 & 기준일자_QT
            strSQL &= "    AND 재고.재고구분='4'"      '2018.3.23 "본사창고"
            strSQL &= "           AND 재고.창고번호=" & n창고번호              '20171117추가


            strSQL &= " LEFT JOIN " &
                cls매입매출장.TBLNAME_매입매출장 & " 기1 ON 상품." &
                상품코드 & "=기1.상품코드"
            strSQL &= "           AND 기1.자료종류='1'"   '2018.3.28
            ' DATE_QT wraps the marker from cls기준일자종류 as a quoted literal, so 거래일자 is compared
            ' with that marker rather than with a real date.
            strSQL &= "           AND 기1.거래일자=" & DatabaseManager.DATE_QT &
            DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT
            strSQL &= "           AND 기1.전표종류='" & cls전표종류.매입 & "'"    '2018.3.28
            strSQL &= "           AND 기1.창고번호=" & n창고번호                  '20171117추가

            strSQL &= " LEFT JOIN " &
                cls매입매출장.TBLNAME_매입매출장 & " 기2 ON 상품." &
                상품코드 & "=기2.상품코드"
            strSQL &= "           AND 기2.자료종류='1'"   '2018.3.28
            strSQL &= "           AND 기2.거래일자=" & DatabaseManager.DATE_QT &
                DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT
            strSQL &= "           AND 기2.전표종류='" & cls전표종류.AS입고 & "'"
            strSQL &= "           AND 기2.창고번호=" & n창고번호                  '20171117추가

            strSQL &= " LEFT JOIN " &
                cls매입매출장.TBLNAME_매입매출장 & " 기3 ON 상품." &
                상품코드 & "=기3.상품코드"
            strSQL &= "           AND 기3.자료종류='1'"   '2018.3.28
            strSQL &= "           AND 기3.거래일자=" & DatabaseManager.DATE_QT &
                DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT
            strSQL &= "           AND 기3.전표종류='" & cls전표종류.데모수탁 & "'"
            strSQL &= "           AND 기3.창고번호=" & n창고번호                  '20171117추가

            strSQL &= " LEFT JOIN " &
                cls매입매출장.TBLNAME_매입매출장 & " 기4 ON 상품." &
                상품코드 & "=기4.상품코드"
            strSQL &= "           AND 기4.자료종류='1'"   '2018.3.28
            strSQL &= "           AND 기4.거래일자=" & DatabaseManager.DATE_QT &
                DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT
            strSQL &= "           AND 기4.전표종류='" & cls전표종류.판매수탁 & "'"
            strSQL &= "           AND 기4.창고번호=" & n창고번호                  '20171117추가

            strSQL &= " LEFT JOIN " &
                cls매입매출장.TBLNAME_매입매출장 & " 기5 ON 상품." &
                상품코드 & "=기5.상품코드"
            strSQL &= "           AND 기5.자료종류='1'"   '2018.3.28
            strSQL &= "           AND 기5.거래일자=" & DatabaseManager.DATE_QT &
                DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT
            strSQL &= "           AND 기5.전표종류='" & cls전표종류.데모위탁 & "'"
            strSQL &= "           AND 기5.창고번호=" & n창고번호                  '20171117추가

            strSQL &= " LEFT JOIN " &
                cls매입매출장.TBLNAME_매입매출장 & " 기6 ON 상품." &
                상품코드 & "=기6.상품코드"
            strSQL &= "           AND 기6.자료종류='1'"   '2018.3.28
            strSQL &= "           AND 기6.거래일자=" & DatabaseManager.DATE_QT &
                DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT
            strSQL &= "           AND 기6.전표종류='" & cls전표종류.판매위탁 & "'"
            strSQL &= "           AND 기6.창고번호=" & n창고번호                  '20171117추가

            ' Only purchase-price rows with 폐기여부 'N' are joined. Callers read just the first
            ' returned row, so any extra rows this join yields are ignored.
            strSQL &= " left join " & cls상품매입가격.TBLNAME_상품매입가격 & " 매가" &
            " ON 상품." & 상품코드 & "=매가.상품코드"
            strSQL &= "           and 매가.폐기여부='N'"
            '20171125 추가
            If g_c상품마스터.상품분류코드 <> "" Then
                Dim 분류코드 As String = g_c상품마스터.상품분류코드
                g_c상품분류 = g_작업환경.m_cls상품분류_필드정보
                ' Without a mapped code column there is nothing to join on, and the SELECT above
                ' then used the '' literal instead of a 분류 column.
                If g_c상품분류.분류코드 <> "" Then
                    strSQL &= " left join " & cls상품분류.TBLNAME_상품분류 & " 분류" & " ON 상품." & 분류코드 & "=분류." & g_c상품분류.분류코드
                End If
                g_c상품분류 = Nothing

            End If


            ' Single quotes in the code are doubled, so a code of A'1 is compared as 'A''1'.
            strSQL &= " where 상품." & 상품코드 & "='" &
                        Replace(Me.상품코드, "'", "''") & "'"         '임시
            g_c상품마스터 = Nothing
        Else
            ' This branch uses the same category handling as above, but the result has no stock or
            ' opening-balance columns.
            g_c상품마스터 = g_작업환경.m_cls상품마스터_필드정보_가져오기

            strSQL = "select "
            str분류필드 = ""
            If g_c상품마스터.상품분류코드 <> "" Then
                str분류필드 = " cast(상품." &
                        g_c상품마스터.상품분류코드 &
                        " as char) as " &
                        g_c상품마스터.상품분류코드       '2018.4.2 분류코드는 숫자너비를 맞추기 위해 char형으로 변환
            End If
            strSQL &= str분류필드
            If str분류필드 <> "" Then
                strSQL &= ","
            End If
            strSQL &= " 상품.*, 매가.매입가격, 매가.매입가격세액포함"
            If g_c상품마스터.상품분류코드 <> "" Then
                g_c상품분류 = g_작업환경.m_cls상품분류_필드정보
                If g_c상품분류.분류코드 <> "" And g_c상품분류.분류명 <> "" Then
                    strSQL &= ", 분류." & g_c상품분류.분류명
                    If g_c상품분류.분류명 <> "상품분류명" Then
                        strSQL &= " as 상품분류명"
                    End If
                Else
                    strSQL &= ", '' as 상품분류명"
                End If
                g_c상품분류 = Nothing
            End If
            strSQL &= " from " & cls상품마스터_필드정보.TBLNAME_상품정보_가져오기 & " as 상품"
            strSQL &= " left join " &
                cls상품매입가격.TBLNAME_상품매입가격 & " 매가 on 상품." &
                상품코드 & "=매가.상품코드 and 매가.폐기여부='N'"
            If g_c상품마스터.상품분류코드 <> "" Then
                Dim 분류코드 As String = g_c상품마스터.상품분류코드
                g_c상품분류 = g_작업환경.m_cls상품분류_필드정보
                If g_c상품분류.분류코드 <> "" Then
                    strSQL &= " left join " &
                    cls상품분류.TBLNAME_상품분류 & " 분류" & " ON 상품." & 분류코드 & "=분류." & g_c상품분류.분류코드
                End If
                g_c상품분류 = Nothing

            End If
            strSQL &= " where 상품." &
                        상품코드 & "='" &
                        Replace(Me.상품코드, "'", "''") & "'"         '임시
            g_c상품마스터 = Nothing

        End If
        Return strSQL

    End Function
    '사실상 이 class의 반환레코드는 1개 이므로 행단위로 처리하는 read레코드도 불필요하다..
    '모든 필드의 해당하는 조건레코드 1건이 대상이다...
    Public Function read레코드(Optional ByVal only상품마스터 As Boolean = False) As Boolean
        ' Delegates straight to get레코드; the row-by-row name remains, but the query targets a
        ' single product.
        Return get레코드(only상품마스터)
    End Function
    ''' <summary>
    ''' Runs getSQL with 창고번호 and False as the third argument, then copies the first row into the
    ''' instance. When no row matches, the fields keep their previous values and True is still
    ''' returned, so not-found cannot be told apart from the result.
    ''' </summary>
    Public Function get레코드(Optional ByVal only상품마스터 As Boolean = False) As Boolean     '2018.10.3

        Dim bl_success As Boolean = True
        Dim g_odbcCommand As OdbcCommand
        Dim g_odbcDataReader As OdbcDataReader

        Try

            DatabaseManager.setodbcCmd(g_odbcCommand, g_odbcDataReader)
            g_odbcCommand.CommandText = getSQL(창고번호, only상품마스터, False)
            g_odbcDataReader = g_odbcCommand.ExecuteReader

            If (g_odbcDataReader.HasRows) Then
                g_odbcDataReader.Read()
                get필드값(g_odbcDataReader, only상품마스터)
            End If
            ' The reader is closed before resetodbcCmd so that the command is released with no
            ' open reader.
            g_odbcDataReader.Close()

        Catch ex As Exception
            bl_success = False
            DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)
            ' Wrapping in a new Exception drops the original exception type; because of this
            ' throw, the False set above is never returned.
            Throw New Exception(ex.ToString)
        End Try



        DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)

        Return bl_success
    End Function
    ''' <summary>
    ''' Identical to the parameterless overload, except the command is bound to the caller's
    ''' connection and transaction so the read sees that transaction's uncommitted changes.
    ''' </summary>
    Public Function get레코드(ByRef g_odbcConnection As OdbcConnection,
                             ByRef g_odbcTrans As OdbcTransaction,
                             Optional ByVal only상품마스터 As Boolean = False) As Boolean     '2018.10.3

        Dim bl_success As Boolean = True
        Dim g_odbcCommand As OdbcCommand
        Dim g_odbcDataReader As OdbcDataReader

        Try

            DatabaseManager.setodbcCmd(g_odbcCommand, g_odbcDataReader)
            ' These assignments come after setodbcCmd so they replace whatever connection it
            ' attached to the command.
            g_odbcCommand.Connection = g_odbcConnection
            g_odbcCommand.Transaction = g_odbcTrans
            g_odbcCommand.CommandText = getSQL(창고번호, only상품마스터, False)
            g_odbcDataReader = g_odbcCommand.ExecuteReader

            If (g_odbcDataReader.HasRows) Then
                g_odbcDataReader.Read()
                get필드값(g_odbcDataReader, only상품마스터)
            End If
            g_odbcDataReader.Close()

        Catch ex As Exception
            bl_success = False
            DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)
            Throw New Exception(ex.ToString)
        End Try



        DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)

        Return bl_success
    End Function


    ''' <summary>
    ''' Leaves the fields untouched and returns True when g_canDoQuery refuses or when the
    ''' product-code column mapping is empty. The guard checks the mapping in m_cls상품마스터_필드정보, not
    ''' the value in Me.상품코드.
    ''' </summary>
    Public Function get레코드BY품번(Optional ByVal only상품마스터 As Boolean = False) As Boolean     '2018.10.3
        Dim g_odbcCommand As OdbcCommand
        Dim g_odbcDataReader As OdbcDataReader


        Dim bl_success As Boolean = True

        Dim s As String = ""

        Try

            If DatabaseManager.g_canDoQuery("") = False Then
                Exit Try
            End If

            DatabaseManager.setodbcCmd(g_odbcCommand, g_odbcDataReader)

            Dim g_c상품마스터 As cls상품마스터_필드정보
            g_c상품마스터 = g_작업환경.m_cls상품마스터_필드정보
            If g_c상품마스터.상품코드 = "" Then
                Exit Try
            End If

            ' Same getSQL call as get레코드, with False as the third argument; get레코드BY품명 passes
            ' True.
            g_odbcCommand.CommandText = getSQL(창고번호, only상품마스터, False)
            g_c상품마스터 = Nothing

            g_odbcDataReader = g_odbcCommand.ExecuteReader

            If (g_odbcDataReader.HasRows) Then
                g_odbcDataReader.Read()
                get필드값(g_odbcDataReader, only상품마스터)
            End If
            g_odbcDataReader.Close()

        Catch ex As Exception      '실제값이 존재하지 않을 때도 호출된다...

            bl_success = False
            DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)

        Return bl_success
    End Function
    '2018.10.2
    Public Function get레코드BY품명(Optional ByVal only상품마스터 As Boolean = False) As Boolean     '2018.10.3
        ' Works like get레코드BY품번, but it guards on the mapped name column and passes True to
        ' getSQL. It skips the g_canDoQuery check.
        Dim g_odbcCommand As OdbcCommand
        Dim g_odbcDataReader As OdbcDataReader


        Dim bl_success As Boolean = True

        Dim s As String = ""

        Try

            DatabaseManager.setodbcCmd(g_odbcCommand, g_odbcDataReader)

            Dim g_c상품마스터 As cls상품마스터_필드정보
            g_c상품마스터 = g_작업환경.m_cls상품마스터_필드정보
            If g_c상품마스터.상품명 = "" Then
                Exit Try
            End If

            g_odbcCommand.CommandText = getSQL(창고번호, only상품마스터, True)
            g_c상품마스터 = Nothing

            g_odbcDataReader = g_odbcCommand.ExecuteReader

            If (g_odbcDataReader.HasRows) Then
                g_odbcDataReader.Read()
                get필드값(g_odbcDataReader, only상품마스터)
            End If
            g_odbcDataReader.Close()

        Catch ex As Exception      '실제값이 존재하지 않을 때도 호출된다...

            bl_success = False
            DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)

        Return bl_success
    End Function
    Public Function read레코드_가져오기(Optional ByVal only상품마스터 As Boolean = False) As Boolean
        Return get레코드_가져오기(only상품마스터)
    End Function
    ''' <summary>
    ''' Pairs getSQL_가져오기 with get필드값_가져오기, so the column set the reader expects matches the SQL
    ''' built in this file for the same only상품마스터 flag.
    ''' </summary>
    Public Function get레코드_가져오기(Optional ByVal only상품마스터 As Boolean = False) As Boolean     '2018.10.3

        Dim bl_success As Boolean = True
        Dim g_odbcCommand As OdbcCommand
        Dim g_odbcDataReader As OdbcDataReader
        Try

            DatabaseManager.setodbcCmd(g_odbcCommand, g_odbcDataReader)
            g_odbcCommand.CommandText = getSQL_가져오기(창고번호, only상품마스터)
            g_odbcDataReader = g_odbcCommand.ExecuteReader

            If (g_odbcDataReader.HasRows) Then
                g_odbcDataReader.Read()
                get필드값_가져오기(g_odbcDataReader, only상품마스터)
            End If
            g_odbcDataReader.Close()

        Catch ex As Exception
            bl_success = False
            DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)

        Return bl_success
    End Function



    '관련 상품재고,매출입장, 상품분류, 상품월마감, 

    Public Function delete상품관련정보(ByVal scrid As String) As Boolean
        ' Starts False and becomes True only after every DELETE has run.
        Dim bl_success As Boolean = False
        Dim g_odbcCommand As OdbcCommand
        Dim g_odbcDataReader As OdbcDataReader
        Try
            DatabaseManager.setodbcCmd(g_odbcCommand, g_odbcDataReader)
            ' Allows 300 seconds per statement, because each DELETE clears a whole table.
            g_odbcCommand.CommandTimeout = 300

            Dim str삭제SQL As String

            '2018.10.28  memory상의 상태값이 실제와 불일치하는 경우가 있다... 
            Dim b_can_delete매입매출장 As Boolean = False

            ' The master table is cleared only when the working DB is the one the mapping points
            ' to and the master table name equals the default name for that DB type (the English
            ' default for MYSQL). If the DB names match but the table names differ, a message is
            ' shown instead. If the DB names differ, the step is skipped silently, and the later
            ' tables are cleared in every case.
            If g_작업환경.DB명 = g_작업환경.m_cls상품마스터_필드정보.DB명 Then
                Select Case g_작업환경.DB종류
                    Case "MYSQL"
                        If cls상품마스터.TBLNAME_상품마스터_기본_ENG = cls상품마스터.TBLNAME_상품마스터 Then
                            b_can_delete매입매출장 = True
                        End If
                    Case Else
                        If cls상품마스터.TBLNAME_상품마스터_기본 = cls상품마스터.TBLNAME_상품마스터 Then
                            b_can_delete매입매출장 = True
                        End If
                End Select
                If b_can_delete매입매출장 = True Then
                    str삭제SQL = "DELETE FROM " & TBLNAME_상품마스터
                    g_odbcCommand.CommandText = str삭제SQL
                    g_odbcCommand.ExecuteNonQuery()
                Else
                    MsgBox("상품정보는 다른 DB에 매핑되어 있으므로 삭제되지 않습니다.", MsgBoxStyle.Information)
                End If
            End If

            ' The remaining tables are emptied in this order: category, current stock, 매입매출장,
            ' purchase price, dated purchase price, month close, then account ledger.
            str삭제SQL = "DELETE FROM " & cls상품분류.TBLNAME_상품분류
            g_odbcCommand.CommandText = str삭제SQL
            g_odbcCommand.ExecuteNonQuery()

            str삭제SQL = "DELETE FROM " & cls상품현재고.TBLNAME_상품현재고
            g_odbcCommand.CommandText = str삭제SQL
            g_odbcCommand.ExecuteNonQuery()

            str삭제SQL = "DELETE FROM " & cls매입매출장.TBLNAME_매입매출장
            g_odbcCommand.CommandText = str삭제SQL
            g_odbcCommand.ExecuteNonQuery()

            str삭제SQL = "DELETE FROM " & cls상품매입가격.TBLNAME_상품매입가격
            g_odbcCommand.CommandText = str삭제SQL
            g_odbcCommand.ExecuteNonQuery()

            str삭제SQL = "DELETE FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            g_odbcCommand.CommandText = str삭제SQL
            g_odbcCommand.ExecuteNonQuery()

            str삭제SQL = "DELETE FROM " & cls상품월마감.TBLNAME_상품월마감
            g_odbcCommand.CommandText = str삭제SQL
            g_odbcCommand.ExecuteNonQuery()

            ' Only ledger rows for the product account code are deleted; other accounts stay.
            str삭제SQL = "DELETE FROM " & cls계정원장.TBLNAME_계정원장
            str삭제SQL &= " WHERE 계정코드='" & cls계정코드.상품 & "'"
            g_odbcCommand.CommandText = str삭제SQL
            g_odbcCommand.ExecuteNonQuery()
            bl_success = True

        Catch ex As Exception
            bl_success = False
            DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)
        Return bl_success

    End Function

    ''' <summary>
    ''' Sets b거래내역존재 to True when at least one 매입매출장 row exists for the code with 자료종류 '0' and 폐기여부
    ''' 'N'. It returns True on success and rethrows any error.
    ''' </summary>
    Public Function exist상품거래내역(ByVal scrid As String, ByVal str상품코드 As String, ByRef b거래내역존재 As Boolean) As Boolean
        Dim bl_success As Boolean = False
        Dim g_odbcDataAdapter As New OdbcDataAdapter()

        Dim g_odbcCommand As OdbcCommand
        Dim g_datatable As New DataTable
        Dim g_odbcDataReader As OdbcDataReader


        Try
            b거래내역존재 = False

            DatabaseManager.setodbcCmd(g_odbcCommand, g_odbcDataReader)

            Dim str_sel_SQL As String
            Dim str_Limit As String
            Dim str_TOP As String

            str_TOP = ""
            str_Limit = ""

            ' MYSQL takes LIMIT 1 at the end of the query and other DB types take TOP 1 after
            ' SELECT, so at most one row is fetched either way.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    str_Limit = " LIMIT 1 "

                Case Else
                    str_TOP = " TOP 1"
            End Select


            str_sel_SQL = "SELECT " & str_TOP & " * FROM " & cls매입매출장.TBLNAME_매입매출장
            '2018.8.24
            str_sel_SQL &= " WHERE 상품코드=?"
            str_sel_SQL &= " AND " & "자료종류='0'"
            str_sel_SQL &= " AND 폐기여부='N'"
            str_sel_SQL &= str_Limit

            g_odbcCommand.CommandText = str_sel_SQL
            g_odbcCommand.Parameters.Clear()
            ' ODBC binds ? markers by position, so this single parameter fills the only
            ' placeholder. A Nothing code is sent as an empty string and matches only rows whose
            ' code is empty.
            g_odbcCommand.Parameters.AddWithValue("상품코드", If(str상품코드, ""))

            g_odbcDataAdapter.SelectCommand = g_odbcCommand

            g_datatable.Clear()
            g_odbcDataAdapter.Fill(g_datatable)
            ' Clearing the parameters again stops them from lingering on a command that
            ' resetodbcCmd takes back.
            g_odbcCommand.Parameters.Clear()

            If g_datatable.Rows.Count > 0 Then
                b거래내역존재 = True
            End If

            g_datatable.Clear()
            bl_success = True

        Catch ex As Exception

            bl_success = False

            DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(g_odbcCommand, g_odbcDataReader)
        Return bl_success
    End Function

End Class
