' Loads a product list into a spread sheet for product selection, with one row per product. It
' builds one SQL query from the field names configured for the product master, classification,
' purchase price and current stock tables. An optional classification code, a search term, a
' discard flag and a row cap decide which rows come back. Each row is then written cell by cell,
' and strFieldArray maps each column index to a result column name. The function returns False
' only when an exception is caught; an empty result still returns True.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc

Partial Public Class cls상품마스터

    '***필드명 선언


    '***테이블명 선언

    '===============================================================================
    Public Function loadSpread상품선택(ByRef spread상품선택 As FarPoint.Win.Spread.FpSpread,
                                    ByRef strFieldArray As String(),
                                    ByVal col_count As Integer,
                                    ByVal n자료개수 As Integer,
                                    ByVal n창고번호 As Integer,
                                    Optional ByVal str검색어 As String = "",
                                    Optional ByVal str분류코드 As String = "",
                                    Optional ByVal b위탁출고수량포함 As Boolean = False,
                                    Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim dataReader As OdbcDataReader
        Dim dbCommand As OdbcCommand

        Dim sSQL As String
        Dim sSQL조건 As String
        Dim sLIMIT As String

        Dim sValue As String
        Dim nLoop As Integer
        ' The discard filter defaults to 'N'. Passing b폐기여부 = True switches it to 'Y', so the list
        ' then shows only discarded products instead of current ones.
        Dim sFilter As String = "N"

        Dim nCount As Integer

        Dim sDataType As String

        Dim nRowCount As Integer

        Dim dRate As Double

        ' The result is set to True up front. Only the Catch block sets it to False, so a query
        ' that returns no rows still reports success.
        loadSpread상품선택 = True

        nCount = n자료개수

        If b폐기여부 Then
            sFilter = "Y"
        End If

        ' A negative row count is treated as its absolute value: -50 caps the result at 50 rows. A
        ' count of 0 leaves the query uncapped.
        If nCount < 0 Then
            nCount = nCount * -1
        End If

        Try
            ' Clearing the rows makes every call replace the previous list, and the loop below
            ' rebuilds it from row index 0.
            spread상품선택.ActiveSheet.RowCount = 0
            n자료개수 = 0
            setodbcCmd(dbCommand, dataReader)
            ' ODBC binds '?' markers by position, not by the '@' names. Parameters must therefore
            ' be added in the same order as their markers appear in the final SQL. Every marker
            ' here sits in the WHERE clause: the classification code comes first, then one copy of
            ' the search pattern for each search field.
            dbCommand.Parameters.Clear()

            sSQL조건 = ""

            ' The query is built only for database kinds other than "MDB". Those engines share one
            ' statement that differs only in how the row cap is written.
            Select Case g_작업환경.DB종류
                Case "MDB"

                Case Else
                    Dim [sTOP] As String

                    sLIMIT = ""
                    [sTOP] = ""

                    ' With nCount = 100, MySQL gets " LIMIT 100" appended at the very end of the
                    ' query, while any other engine gets "select  TOP 100 ..." at the start.
                    If nCount <> 0 Then
                        Select Case g_작업환경.DB종류
                            Case "MYSQL"
                                sLIMIT = " LIMIT " & nCount
                            Case Else
                                [sTOP] = " TOP " & nCount
                        End Select
                    End If

                    sSQL = "select " & [sTOP]
                    With g_작업환경.m_cls상품마스터_필드정보

                        sSQL조건 = ""

                        '분류조건 string
                        If str분류코드 <> "" And .상품분류코드 <> "" Then
                            If sSQL조건 <> "" Then
                                sSQL조건 = sSQL조건 & " AND "
                            End If
                            ' The classification filter is an exact match on the product's
                            ' classification code. It is the first condition, so it also takes the
                            ' first parameter position.
                            sSQL조건 = sSQL조건 & " 상품." & .상품분류코드 & "=?"
                            dbCommand.Parameters.AddWithValue("@분류코드", str분류코드)
                        End If

                        '검색조건 string
                        If str검색어 <> "" Then '입력받은 검색어에 따라 조회, 전체 조회 체크했을 경우 포함
                            Dim sSql검색 As String = ""
                            Dim sItemField As String
                            Dim nIndex As Integer
                            ' Searching for "abc" gives the pattern "%abc%", which matches that
                            ' text anywhere in a column. The same pattern is added again for each
                            ' LIKE term, because each marker needs its own positional value.
                            Dim s검색어패턴 As String = "%" & str검색어 & "%"

                            If sSQL조건 <> "" Then
                                sSQL조건 = sSQL조건 & " AND "
                            End If

                            ' The OR terms are wrapped in parentheses so that an AND with the
                            ' classification condition or the discard condition applies to the
                            ' whole search group.
                            sSQL조건 = sSQL조건 & " ("

                            ' The order of 조건_검색항목2 decides both the order of the OR terms and the
                            ' order of their parameters. Entries whose configured field name is
                            ' empty add neither a term nor a parameter, so the two stay aligned.
                            For nIndex = 0 To UBound(조건_검색항목2)
                                sItemField = 조건_검색항목2(nIndex)
                                If sItemField = "상품명" Then
                                    If .상품명 <> "" Then
                                        If sSql검색 <> "" Then
                                            sSql검색 = sSql검색 & " or "
                                        End If
                                        sSql검색 = sSql검색 & " 상품." & .상품명 & " like ?"
                                        dbCommand.Parameters.AddWithValue("@검색어", s검색어패턴)
                                    End If
                                ElseIf sItemField = "상품코드" Then
                                    If .상품코드 <> "" Then
                                        If sSql검색 <> "" Then
                                            sSql검색 = sSql검색 & " or "
                                        End If
                                        sSql검색 = sSql검색 & " 상품." & .상품코드 & " like ?"
                                        dbCommand.Parameters.AddWithValue("@검색어", s검색어패턴)
                                    End If
                                ElseIf sItemField = "제조사" Then
                                    If .상품제조사 <> "" Then
                                        If sSql검색 <> "" Then
                                            sSql검색 = sSql검색 & " or "
                                        End If
                                        sSql검색 = sSql검색 & " 상품." & .상품제조사 & " like ?"
                                        dbCommand.Parameters.AddWithValue("@검색어", s검색어패턴)
                                    End If
                                ElseIf sItemField = "모델명" Then
                                    If .상품모델명 <> "" Then
                                        If sSql검색 <> "" Then
                                            sSql검색 = sSql검색 & " or "
                                        End If
                                        sSql검색 = sSql검색 & " 상품." & .상품모델명 & " like ?"
                                        dbCommand.Parameters.AddWithValue("@검색어", s검색어패턴)
                                    End If
                                ElseIf sItemField = "규격" Then
                                    If .상품규격 <> "" Then
                                        If sSql검색 <> "" Then
                                            sSql검색 = sSql검색 & " or "
                                        End If
                                        sSql검색 = sSql검색 & " 상품." & .상품규격 & " like ?"
                                        dbCommand.Parameters.AddWithValue("@검색어", s검색어패턴)
                                    End If
                                ElseIf sItemField = "분류명" Then
                                    With g_작업환경.m_cls상품분류_필드정보      '분류명 string 조건
                                        If .분류코드 <> "" And .분류명 <> "" Then
                                            If sSql검색 <> "" Then
                                                sSql검색 = sSql검색 & " or "
                                            End If
                                            ' This term refers to the 분류 alias, which is joined
                                            ' inside the same subquery as this WHERE clause, so
                                            ' the classification name is searchable there.
                                            sSql검색 = sSql검색 & " 분류." & .분류명 & " like ?"
                                            dbCommand.Parameters.AddWithValue("@검색어", s검색어패턴)
                                        End If
                                    End With
                                ElseIf sItemField = "키워드" Then
                                    If .상품검색키워드 <> "" Then
                                        If sSql검색 <> "" Then
                                            sSql검색 = sSql검색 & " or "
                                        End If
                                        sSql검색 = sSql검색 & " 상품." & .상품검색키워드 & " like ?"
                                        dbCommand.Parameters.AddWithValue("@검색어", s검색어패턴)
                                    End If
                                ElseIf sItemField = "설명" Then
                                    If .상품설명 <> "" Then
                                        If sSql검색 <> "" Then
                                            sSql검색 = sSql검색 & " or "
                                        End If
                                        sSql검색 = sSql검색 & " 상품." & .상품설명 & " like ?"
                                        dbCommand.Parameters.AddWithValue("@검색어", s검색어패턴)
                                    End If
                                End If
                            Next

                            sSQL조건 = sSQL조건 & sSql검색
                            sSQL조건 = sSQL조건 & ")"

                            '검색어가 있는 경우 폐기여부 조건 추가
                            If .상품폐기여부 <> "" Then
                                If sSQL조건 <> "" Then
                                    sSQL조건 = sSQL조건 & " AND "
                                End If
                                ' When a search term is given, the discard filter is added only if
                                ' a discard field is configured. The 'Y' or 'N' value is written
                                ' into the SQL as a literal, not as a parameter.
                                sSQL조건 = sSQL조건 & " 상품." & .상품폐기여부 & "='" & sFilter & "'"
                            End If

                        Else    '검색어 없음
                            If sSQL조건 <> "" Then
                                sSQL조건 = sSQL조건 & " AND "
                            End If
                            ' Without a search term, the discard filter is the only condition
                            ' besides the optional classification code.
                            sSQL조건 = sSQL조건 & " 상품." & .상품폐기여부 & "='" & sFilter & "'"

                        End If

                        If .상품단종여부 <> "" Then
                            ' This derived 단종 column is 0 for active products and 1 for
                            ' discontinued ones. The same expression is used as the first sort key
                            ' below.
                            sSQL = sSQL & " (case when 상품." & .상품단종여부 & "<>'Y' then 0 else 1 end) as 단종,"
                        End If


                        ' The product code is always selected; every other column has a fallback.
                        sSQL = sSQL & " 상품." & .상품코드 & " AS 상품코드"

                        If .상품분류코드 <> "" Then
                            sSQL = sSQL & ", 상품." & .상품분류코드 & " AS 상품분류코드"
                            ' 상품분류명 is not a master column. It is produced inside the subquery
                            ' from the joined classification table.
                            sSQL = sSQL & ", 상품.상품분류명"        '앞서 join 추가(아우터조인)
                        Else
                            ' Each missing field is replaced by a constant with the same alias.
                            ' This keeps the result column names fixed, so lookups through
                            ' strFieldArray succeed whatever the configuration.
                            sSQL = sSQL & ", '' as 상품분류코드"
                            sSQL = sSQL & ", '' as 상품분류명"
                        End If

                        If .상품제조사 <> "" Then
                            sSQL = sSQL & ",상품." & .상품제조사 & " AS 상품제조사"
                        Else
                            sSQL = sSQL & ",'' as 상품제조사"
                        End If

                        If .상품모델명 <> "" Then
                            sSQL = sSQL & ",상품." & .상품모델명 & " AS 상품모델명"
                        Else
                            sSQL = sSQL & ",'' as 상품모델명"
                        End If

                        If .상품명 <> "" Then
                            sSQL = sSQL & ",상품." & .상품명 & " AS 상품명"
                        Else
                            sSQL = sSQL & ",'' as 상품명"
                        End If

                        If .상품규격 <> "" Then
                            sSQL = sSQL & ",상품." & .상품규격 & " AS 상품규격"
                        Else
                            sSQL = sSQL & ",'' as 상품규격"
                        End If

                        If .상품단위 <> "" Then
                            sSQL = sSQL & ",상품." & .상품단위 & " AS 상품단위"
                        Else
                            sSQL = sSQL & ",'' as 상품단위"
                        End If

                        If .상품도매출가격 <> "" Then
                            sSQL = sSQL & ",상품." & .상품도매출가격 & " AS 상품도매출가격"
                        Else
                            sSQL = sSQL & ",0 as 상품도매출가격"
                        End If

                        If .상품소매출가격 <> "" Then
                            sSQL = sSQL & ",상품." & .상품소매출가격 & " AS 상품소매출가격"
                        Else
                            sSQL = sSQL & ",0 as 상품소매출가격"
                        End If

                        If .상품단종여부 <> "" Then
                            sSQL = sSQL & ",상품." & .상품단종여부 & " AS 상품단종여부"
                        Else
                            sSQL = sSQL & ",'' as 상품단종여부"
                        End If

                        ' Both purchase price columns come from an outer join, so they can be null
                        ' for products that have no active price row.
                        sSQL = sSQL & ", 가격.매입가격, 가격.매입가격세액포함"

                        If g_작업환경.b상품선택화면_현재고표시여부 Then
                            If b위탁출고수량포함 Then
                                ' Available stock subtracts demo and consignment shipments: for
                                ' example, 100 on hand - 5 demo - 10 consignment = 85 shown.
                                sSQL = sSQL & ", (현재.상품현재고 - 현재.상품데모출고수량 - 현재.상품위탁출고수량) as 상품현재고"
                            Else
                                sSQL = sSQL & ", 현재.상품현재고"
                            End If
                            sSQL = sSQL & ", 현재.상품AS현재고, 현재.상품데모현재고, 현재.상품수탁현재고"
                            sSQL = sSQL & ", 현재.상품데모출고수량, 현재.상품위탁출고수량"

                        Else
                            ' When stock display is off, zero constants keep the same six stock
                            ' columns. Stock-related cells therefore still find their result
                            ' columns without joining the stock table.
                            sSQL = sSQL & ", 0 as 상품현재고"
                            sSQL = sSQL & ", 0 AS 상품AS현재고, 0 AS 상품데모현재고, 0 as 상품수탁현재고"
                            sSQL = sSQL & ", 0 as 상품데모출고수량, 0 as 상품위탁출고수량"
                            ' 상품선택화면에서 현재고 표시버튼에 체크 된경우만 현재고 객체 데이터 처리 
                        End If

                        ' The filters and the classification join are applied inside a derived
                        ' table aliased 상품. The outer query then joins price and stock onto the
                        ' products that are already filtered.
                        sSQL = sSQL & " from (SELECT 상품.*"


                        With g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" And .분류명 <> "" Then
                                ' The classification name is renamed to 상품분류명 unless that is
                                ' already its name, so the outer query can always read 상품.상품분류명.
                                sSQL = sSQL & ", 분류." & .분류명
                                '분류명 필드가 상품분류명인 경우 그대로 사용
                                If .분류명 <> "상품분류명" Then
                                    sSQL = sSQL & " as 상품분류명"
                                End If
                            Else
                                sSQL = sSQL & ", '' as 상품분류명"      'join할 분류명이 존재하지 않으면 Byte <--> String 변환 오류 발생
                            End If
                        End With
                        sSQL = sSQL & " FROM " & cls상품마스터.TBLNAME_상품마스터 & " 상품"

                        '분류명 추가
                        If .상품분류코드 <> "" Then
                            Dim s상품분류코드FieldName As String
                            s상품분류코드FieldName = .상품분류코드
                            With g_작업환경.m_cls상품분류_필드정보
                                If .분류코드 <> "" Then
                                    ' A left join keeps products whose classification code has no
                                    ' matching classification row; their 상품분류명 comes back null.
                                    sSQL = sSQL & " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 on 상품." & s상품분류코드FieldName & "=" & "분류." & .분류코드
                                End If
                            End With
                        End If
                        ' Every '?' marker lives in this WHERE clause, which is why the order in
                        ' which parameters were added matches the order of the markers.
                        sSQL = sSQL & " WHERE " & sSQL조건
                        sSQL = sSQL & ") AS 상품"

                        ' Only price rows with 폐기여부 = 'N' are joined. A product with more than one
                        ' such row appears once for each row.
                        sSQL = sSQL & " left join " & cls상품매입가격.TBLNAME_상품매입가격 & " 가격 on 상품." & .상품코드 & "=가격.상품코드"
                        sSQL = sSQL & "   and 가격.폐기여부='N'"

                        If g_작업환경.b상품선택화면_현재고표시여부 Then
                            sSQL = sSQL & " left join " & cls상품현재고.TBLNAME_상품현재고 & " 현재 "
                            sSQL = sSQL & "    on "
                            ' Stock rows are restricted to stock type '4' and to the current-stock
                            ' reference date. The date is wrapped in DATE_QT quoting.
                            sSQL = sSQL & "        현재.재고구분='4'"
                            sSQL = sSQL & "    and 현재.재고기준일자=" & DATE_QT & cls기준일자종류.현재고 & DATE_QT
                            sSQL = sSQL & "    and 상품." & .상품코드 & "=현재.상품코드"
                            ' The warehouse number is concatenated as an integer literal, so only
                            ' stock held in that warehouse is joined.
                            sSQL = sSQL & "    and 현재.창고번호=" & n창고번호
                        End If
                    End With

            End Select

            '==================================================================================================
            Select Case g_작업환경.DB종류
                Case "MDB"
                Case Else
                    ' Sorting is applied only when the product master is configured as a separate
                    ' database. Otherwise rows come back in whatever order the engine returns
                    ' them.
                    If g_작업환경.DB분리여부_상품마스터 Then

                        With g_작업환경.m_cls상품마스터_필드정보
                            Dim sOrderBy1 As String = ""

                            If .상품단종여부 <> "" Then
                                ' Sorting on this expression first puts active products (0) before
                                ' discontinued ones (1). Classification code, manufacturer and
                                ' name follow as sort keys, each only when its field is
                                ' configured.
                                sOrderBy1 = " case when 상품." & .상품단종여부 & "<>'Y' then 0 else 1 end"
                            End If

                            If .상품분류코드 <> "" Then
                                If sOrderBy1 <> "" Then
                                    sOrderBy1 = sOrderBy1 & ","
                                End If

                                sOrderBy1 = sOrderBy1 & " 상품." & .상품분류코드
                            End If

                            If .상품제조사 <> "" Then
                                If sOrderBy1 <> "" Then
                                    sOrderBy1 = sOrderBy1 & ","
                                End If
                                sOrderBy1 = sOrderBy1 & " 상품." & .상품제조사
                            End If

                            If .상품명 <> "" Then
                                If sOrderBy1 <> "" Then
                                    sOrderBy1 = sOrderBy1 & ","
                                End If
                                sOrderBy1 = sOrderBy1 & " 상품." & .상품명
                            End If

                            If (sOrderBy1 <> "") Then
                                sSQL = sSQL & " order by " & sOrderBy1
                            End If
                        End With
                    End If
            End Select

            ' LIMIT is appended after ORDER BY, as MySQL requires. For other engines sLIMIT is
            ' empty and TOP already caps the rows.
            sSQL = sSQL & sLIMIT
            '==================================================================================================

            dbCommand.CommandText = sSQL
            dataReader = dbCommand.ExecuteReader
            dRate = 0
            ' When no row is returned, the sheet stays empty after the earlier clear.
            If dataReader.HasRows() Then

                nRowCount = 0
                Do While dataReader.Read()   'MOVE NEXT RECORDSET

                    ' Each record inserts one new row at the next index.
                    spread상품선택.ActiveSheet.Rows.Add(nRowCount, 1)
                    ' Columns 0 through col_count - 1 are filled. strFieldArray must hold at least
                    ' col_count result column names, except where a case below reads fixed names.
                    For nLoop = 0 To col_count - 1
                        sValue = ""
                        sDataType = "C"

                        Select Case nLoop
                            Case 0
                                ' Column 0 is treated as a quantity. It goes through checknull
                                ' with "D" and then the internal quantity format.
                                sValue = cls작업환경.format_internal_qty(cls공통.checknull(dataReader(strFieldArray(nLoop)), "D"))
                            Case 8, 9
                                ' Columns 8 and 9 are formatted as prices.
                                sValue = cls작업환경.format_internal_price(cls공통.checknull(dataReader(strFieldArray(nLoop)), "D"))

                            Case 1
                                '분류명과 분류코드가 모두 없으면 빈 값
                                sValue = cls공통.checknull(dataReader("상품분류명"), "S") & "=" & cls공통.checknull(dataReader("상품분류코드"), "S")
                                ' Column 1 shows "name=code". When both are blank the result is
                                ' just "=", which is turned into an empty cell.
                                If sValue = "=" Then sValue = ""
                            Case 10
                                ' The margin is retail price over purchase price, as a percentage:
                                ' with a retail price of 12000 and a purchase price of 10000, it
                                ' is (12000 - 10000) / 10000 * 100 = 20, shown rounded to 2
                                ' decimals.
                                dRate = (cls공통.checknull(dataReader("상품소매출가격"), "D") - cls공통.checknull(dataReader("매입가격"), "D")) / cls공통.checknull(dataReader("매입가격"), "D") * 100
                                sValue = cls공통.round(dRate, 2, "")
                                If dRate < 0 Then
                                    ' A negative margin, meaning retail is below cost, is shown in
                                    ' blue.
                                    spread상품선택.ActiveSheet.Cells(nRowCount, nLoop).ForeColor = Color.Blue
                                End If
                            Case 7, 12                             '단종여부에 체크박스

                                sDataType = "B"
                                ' Only a value that trims to exactly "Y" checks the box. Blank,
                                ' null or any other value leaves it unchecked.
                                If Trim(cls공통.checknull(dataReader.GetValue(dataReader.GetOrdinal(strFieldArray(nLoop))), "S")) <> "Y" Then
                                    sValue = "False"
                                Else
                                    sValue = "True"
                                End If

                                ' Column 12 is the discontinued flag, and a checked row is shaded
                                ' light gray across the whole row.
                                If sValue = "True" And (nLoop = 12) Then  '단종 제품 강조
                                    spread상품선택.ActiveSheet.Rows(nRowCount).BackColor = Color.LightGray
                                End If

                            ' Column 13 is always written as an empty cell.
                            Case 13

                            Case Else
                                sValue = cls공통.checknull(dataReader.GetValue(dataReader.GetOrdinal(strFieldArray(nLoop))), "S")
                        End Select
                        ' Checkbox columns receive "True" or "False" through Formula. All other
                        ' columns receive their string through Text.
                        If sDataType = "B" Then
                            spread상품선택.ActiveSheet.Cells(nRowCount, nLoop).Formula = sValue
                        Else
                            spread상품선택.ActiveSheet.Cells(nRowCount, nLoop).Text = sValue
                        End If
                    Next

                    nRowCount = nRowCount + 1
                Loop


                n자료개수 = nRowCount
            End If

            ' The reader is closed before the command is disposed. resetodbcCmd still runs
            ' afterwards on the same objects.
            dataReader.Close()
            dbCommand.Dispose()

        Catch ex As Exception
            ' On any exception, the command and reader are reset, an error message is shown, and
            ' False is returned. The rows already added stay in the sheet.
            Call resetodbcCmd(dbCommand, dataReader)
            Call disErrMsg("", "오류가 발생되었습니다.", ex, 0)
            loadSpread상품선택 = False
        End Try

        ' This runs after both the success path and the Catch path, so the shared command and
        ' reader are reset on every exit.
        Call resetodbcCmd(dbCommand, dataReader)
    End Function
    '===============================================================================
End Class
