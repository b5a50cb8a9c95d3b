' Fills the product master sheet from the database. It builds a two-level SELECT from the search,
' filter and sort conditions held in the class's 조건_ members, then copies each result row into the
' sheet. The inner query picks product columns and applies the search, discontinued, disposed and
' category filters; on non-MySQL databases it also picks current stock and opening stock and
' price. The outer query wraps that result as A and joins purchase price, category and three sales
' price rows. strFieldsList and strColumnList are read in parallel: each position pairs a result
' column name with a sheet column number, and that number decides how the value is formatted.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Partial Public Class cls상품마스터

    '

    '

    '


    Public Function loadSpread상품마스터(ByRef spread상품마스터 As FarPoint.Win.Spread.FpSpread, _
                                         ByVal strFieldsList As ArrayList, ByVal strColumnList As ArrayList) As Boolean
        Dim rs_상품마스터 As OdbcDataReader
        ' The adapter fills this DataTable in one pass, so the sheet is written from memory after
        ' the query finishes.
        Dim da As System.Data.Odbc.OdbcDataAdapter = New System.Data.Odbc.OdbcDataAdapter()
        Dim dt상품마스터 As System.Data.DataTable = New System.Data.DataTable()
        Dim row As System.Data.DataRow
        Dim strquery As String

        Dim strField As String
        Dim strValue As String
        Dim strColumnType As String

        Dim strWhere As String

        Dim i_rowcount As Integer

        Dim nPrice As Double
        Dim n부가세율 As Double

        Dim i As Integer
        Dim q_col As Integer

        Dim str폐기여부 As String
        Dim str단종여부 As String

        ' Holds the values for the ? markers in the order they appear in the final SQL. ODBC binds
        ' parameters by position, so this order must match the text exactly.
        Dim likeParams As New List(Of String)

        ' Starts as success; only a cancel or an exception sets it to False.
        loadSpread상품마스터 = True

        ' The disposed flag is compared as a 'Y'/'N' string, so the Boolean condition is mapped
        ' here.
        str폐기여부 = "N"
        If 조건_폐기여부 = True Then
            str폐기여부 = "Y"
        End If

        Dim strTopSentence As String
        Dim strAppendSentence As String


        With spread상품마스터
            Try
                ' The sheet gets a wait cursor, is cleared and is disabled while loading. Both the
                ' get_out path and the Catch path restore the cursor and re-enable it.
                .Cursor = Cursors.WaitCursor

                결과_n자료개수 = 0
                ' The result count is reset first, so a failed or cancelled load reports zero
                ' rows.
                .ActiveSheet.RowCount = 0
                .Enabled = False

                strTopSentence = ""
                strAppendSentence = ""

                ' A row cap is applied only when no category filter is set and the cap is nonzero.
                ' MySQL takes it as a trailing LIMIT; other databases take it as TOP right after
                ' SELECT. For example, a cap of 500 with no category gives "SELECT  TOP 500 ..."
                ' or "... LIMIT 500 ".
                If 조건_분류코드 = "" And (조건_n최대개수 <> 0) Then
                    If g_작업환경.DB종류 = "MYSQL" Then
                        strAppendSentence = " LIMIT " & 조건_n최대개수 & " "
                    Else
                        strTopSentence = " TOP " & 조건_n최대개수 & " "
                    End If
                End If

                ' Prepares _loadCommand through the manager before it is reused below.
                ' resetodbcCmd with the same pair releases it on both the normal and the error
                ' path.
                DatabaseManager.setodbcCmd(_loadCommand, rs_상품마스터)

                ' Cleared before the fill. It is checked afterwards, so a cancel request raised
                ' during the load ends the method with False.
                bCmdCancel2 = False

                Dim str조건문 As String

                With g_작업환경.m_cls상품마스터_필드정보

                    '5단계.
                    strquery = "SELECT " & strTopSentence

                    ' The select list starts from the mapped product columns, each prefixed with
                    ' the alias 상품.
                    str조건문 = getSelectionFields상품마스터("상품.")
                    Select Case g_작업환경.DB종류
                        Case "MYSQL"
                        ' On MySQL the stock columns are not selected. That is why sheet columns
                        ' 16, 17 and 18 are left blank for MySQL further down.
                        Case Else
                            If str조건문 <> "" Then
                                str조건문 = str조건문 & ","
                            End If

                            str조건문 = str조건문 & " 재고.상품현재고"

                            str조건문 = str조건문 & ", 기재.수량 AS 기초재고, 기재.단가 AS 기초매입가격"
                    End Select

                    strquery = strquery & " " & str조건문 _
                                        & " FROM "

                    strquery = strquery & TBLNAME_상품마스터 & " AS 상품"
                    '

                    Select Case g_작업환경.DB종류
                        Case "MYSQL"
                        Case Else
                            ' Current stock is joined only for the fixed current-stock date and
                            ' stock type '4'. A nonzero warehouse number narrows the join to that
                            ' warehouse. Because this is a LEFT JOIN, products with no stock row
                            ' still appear, with a null stock value.
                            strquery = strquery & " LEFT JOIN " _
                                & cls상품현재고.TBLNAME_상품현재고 & " AS 재고" & " ON 상품." & .상품코드 & "=재고.상품코드" & _
                                "   AND 재고.재고기준일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT & _
                                "   AND 재고.재고구분='" & "4" & "'"
                            If Me.조건_n창고번호 <> 0 Then
                                strquery = strquery & " AND 재고.창고번호=" & Me.조건_n창고번호
                            End If

                            ' Opening stock comes from the purchase/sales ledger rows of data type
                            ' '1', dated on the opening-stock date, with the purchase slip type.
                            ' This join is filtered by warehouse in the same way as the stock
                            ' join.
                            strquery = strquery & " LEFT JOIN " _
                                              & cls매입매출장.TBLNAME_매입매출장 & " AS 기재" & " ON 상품." & .상품코드 & "=기재.상품코드" & _
                                                                      "   AND 기재.자료종류='" & "1" & "'" & _
                                                                      "   AND 기재.거래일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT & _
                                                                      "   AND 기재.전표종류='" & cls전표종류.매입 & "'"
                            If Me.조건_n창고번호 <> 0 Then
                                strquery = strquery & " AND 기재.창고번호=" & Me.조건_n창고번호
                            End If
                    End Select

                    ' The variable is reused to build the WHERE conditions for the inner query.
                    str조건문 = ""
                    If 조건_검색어 <> "" Then

                        '확인해서 필드가 있는 것만 넣는다.
                        strValue = 조건_검색어
                        strWhere = ""
                        ' Each selected search item adds one LIKE condition joined by OR. The
                        ' search term is wrapped in % on both sides, so "abc" matches any value
                        ' that contains abc. An item whose mapped field name is empty adds
                        ' nothing.
                        For i = 0 To UBound(조건_검색항목2, 1)
                            strField = 조건_검색항목2(i)
                            Select Case strField
                                Case "품명"
                                    If g_작업환경.m_cls상품마스터_필드정보.상품명 <> "" Then
                                        If strWhere <> "" Then
                                            strWhere = strWhere & " or "
                                        End If
                                        strWhere = strWhere & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품명 & " like ?"
                                        likeParams.Add("%" & strValue & "%")
                                    End If
                                Case "품번"
                                    If g_작업환경.m_cls상품마스터_필드정보.상품코드 <> "" Then
                                        If strWhere <> "" Then
                                            strWhere = strWhere & " or "
                                        End If
                                        strWhere = strWhere & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품코드 & " like ?"
                                        likeParams.Add("%" & strValue & "%")
                                    End If
                                Case "제조사"
                                    If g_작업환경.m_cls상품마스터_필드정보.상품제조사 <> "" Then
                                        If strWhere <> "" Then
                                            strWhere = strWhere & " or "
                                        End If
                                        strWhere = strWhere & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품제조사 & " like ?"
                                        likeParams.Add("%" & strValue & "%")
                                    End If
                                Case "모델명"
                                    If g_작업환경.m_cls상품마스터_필드정보.상품모델명 <> "" Then
                                        If strWhere <> "" Then
                                            strWhere = strWhere & " or "
                                        End If
                                        strWhere = strWhere & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품모델명 & " like ?"
                                        likeParams.Add("%" & strValue & "%")
                                    End If
                                Case "규격"
                                    If g_작업환경.m_cls상품마스터_필드정보.상품규격 <> "" Then
                                        If strWhere <> "" Then
                                            strWhere = strWhere & " or "
                                        End If
                                        strWhere = strWhere & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품규격 & " like ?"
                                        likeParams.Add("%" & strValue & "%")
                                    End If
                                Case "분류명"
                                    ' Searching by category name is skipped when a category code
                                    ' filter is already set. Otherwise it needs a join to the
                                    ' category table inside the inner query, which is added here
                                    ' as the condition is written.
                                    If 조건_분류코드 = "" Then
                                        If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "" And g_작업환경.m_cls상품분류_필드정보.분류코드 <> "" Then
                                            If strWhere <> "" Then
                                                strWhere = strWhere & " OR "
                                            End If
                                            strWhere = strWhere & " 분류." & g_작업환경.m_cls상품분류_필드정보.분류명 & " LIKE ?"
                                            likeParams.Add("%" & strValue & "%")

                                            strField = g_작업환경.m_cls상품마스터_필드정보.상품분류코드
                                            '상품분류테이블에 join걸어라!!!
                                            With g_작업환경.m_cls상품분류_필드정보
                                                If .분류코드 <> "" Then
                                                    strquery = strquery & " LEFT JOIN " & _
                                                    cls상품분류.TBLNAME_상품분류 & " AS 분류" & _
                                                    " ON 상품." & strField & " = 분류." & .분류코드
                                                End If
                                            End With
                                        End If
                                    End If
                                Case "키워드"
                                    If g_작업환경.m_cls상품마스터_필드정보.상품검색키워드 <> "" Then
                                        If strWhere <> "" Then
                                            strWhere = strWhere & " or "
                                        End If
                                        strWhere = strWhere & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품검색키워드 & " like ?"
                                        likeParams.Add("%" & strValue & "%")
                                    End If
                                Case "설명"
                                    If g_작업환경.m_cls상품마스터_필드정보.상품설명 <> "" Then
                                        If strWhere <> "" Then
                                            strWhere = strWhere & " or "
                                        End If
                                        strWhere = strWhere & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품설명 & " like ?"
                                        likeParams.Add("%" & strValue & "%")
                                    End If
                            End Select
                        Next
                        ' The OR group is wrapped in parentheses so that the AND filters added
                        ' next apply to the whole group.
                        If strWhere <> "" Then
                            str조건문 = "(" & strWhere & ")"
                        End If
                    End If

                    ' Discontinued and disposed filters are ANDed onto the search group. Each one
                    ' applies only if its field is mapped.
                    If g_작업환경.m_cls상품마스터_필드정보.상품단종여부 <> "" Then
                        If str조건문 <> "" Then
                            str조건문 = str조건문 & " and "
                        End If

                        str단종여부 = "N"
                        If 조건_단종여부 = True Then
                            str단종여부 = "Y"
                        End If
                        str조건문 = str조건문 & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품단종여부 & "='" & str단종여부 & "'"

                    End If

                    If g_작업환경.m_cls상품마스터_필드정보.상품폐기여부 <> "" Then
                        If str조건문 <> "" Then
                            str조건문 = str조건문 & " and "
                        End If

                        str조건문 = str조건문 & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품폐기여부 & "='" & str폐기여부 & "'"

                    End If


                    strField = ""
                    ' The category code filter is a prefix match: code "01" binds "01%". Its
                    ' condition is placed at the very front of the WHERE text, so its value is
                    ' inserted at index 0 of likeParams to keep the bind order right.
                    If 조건_분류코드 <> "" And g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "" Then
                        strField = " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품분류코드 & " LIKE ?"
                        likeParams.Insert(0, 조건_분류코드 & "%")
                    End If
                    If strField <> "" Then
                        If str조건문 <> "" Then
                            strField = strField & " AND "
                        End If
                        strField = strField & str조건문
                        str조건문 = strField
                    End If

                    ' With no search, flags or category, the inner query has no WHERE at all.
                    If str조건문 <> "" Then
                        strquery = strquery & " WHERE " & str조건문
                    End If

                    ' LIMIT belongs to the inner query. The whole inner query is then saved in
                    ' str조건문 so it can become the subquery A.
                    strquery = strquery & strAppendSentence
                    str조건문 = strquery

                    ' The outer query keeps every inner column. It adds the purchase price and its
                    ' tax-included flag, and three sales prices under the names 매출가격3, 매출가격4 and
                    ' 매출가격5.
                    strquery = "SELECT A.*"
                    strquery = strquery & ", 매입가.매입가격, 매입가.매입가격세액포함"

                    strquery = strquery & ", 매출가3.매출가격 AS 매출가격3, 매출가4.매출가격 AS 매출가격4, 매출가5.매출가격 AS 매출가격5"

                    ' The outer query always exposes the columns 상품분류명 and 상품분류단계. When the
                    ' category fields are not mapped, it uses constants '' and 0 so that later
                    ' readers of those columns still find them.
                    If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "" Then
                        With g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" And .분류명 <> "" Then
                                strquery = strquery & ", 분류." & .분류명
                                If .분류명 <> "상품분류명" Then
                                    strquery = strquery & " as 상품분류명"
                                End If
                            Else
                                strquery = strquery & ", '' as 상품분류명"
                            End If

                            If .분류코드 <> "" And .분류단계 <> "" Then
                                strquery = strquery & ", 분류." & .분류단계
                                If .분류단계 <> "상품분류단계" Then
                                    strquery = strquery & " as 상품분류단계"
                                End If
                            Else
                                strquery = strquery & ", 0 as 상품분류단계"
                            End If
                        End With
                    Else
                        strquery = strquery & ", '' as 상품분류명, 0 as 상품분류단계"
                    End If

                    ' The inner SELECT becomes a derived table named A. The joins below therefore
                    ' refer to A's column names, not to the mapped field names.
                    strquery = strquery & " FROM (" & str조건문 & ") as A"

                    ' Only purchase price rows whose 폐기여부 is 'N' are joined.
                    strquery = strquery _
                        & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " as 매입가" & _
                            "    ON A.상품코드=매입가.상품코드 AND 매입가.폐기여부='N'"

                    '상품분류테이블에 join걸어라!!!
                    If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "" Then
                        With g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" Then
                                strquery = strquery & " LEFT JOIN " & _
                                cls상품분류.TBLNAME_상품분류 & " AS 분류" & _
                                " ON A.상품분류코드=분류." & .분류코드
                            End If
                        End With
                    End If

                    ' The same sales price table is joined three times, once per 자료순서 value 1, 2
                    ' and 3. Each join supplies one of the three sales price columns, or null when
                    ' that row is missing.
                    strquery = strquery _
                        & " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " 매출가3" & _
                            "    ON A.상품코드=매출가3.품번 AND 매출가3.자료순서 = 1" _
                        & " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " 매출가4" & _
                            "    ON A.상품코드=매출가4.품번 AND 매출가4.자료순서 = 2" _
                        & " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " 매출가5" & _
                            "    ON A.상품코드=매출가5.품번 AND 매출가5.자료순서 = 3"

                End With

                '6단계.

                strField = ""
                ' The ORDER BY is built from up to three sort conditions, applied in order. A
                ' choice whose field is not mapped is dropped, and the remaining keys are
                ' separated by commas.
                If 조건_정렬1 <> "" Then
                    Select Case 조건_정렬1
                        Case "분류코드"
                            If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "" Then
                                If strField <> "" Then
                                    strField = strField & ","
                                End If
                                strField = strField & " A.상품분류코드"
                            End If
                        Case "분류명"
                            If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "" Then
                                With g_작업환경.m_cls상품분류_필드정보
                                    If .분류코드 <> "" And .분류명 <> "" Then
                                        If strField <> "" Then
                                            strField = strField & ","
                                        End If
                                        strField = strField & " 분류." & .분류명
                                    End If
                                End With
                            End If
                    End Select
                End If
                '

                If 조건_정렬2 <> "" Then
                    Select Case 조건_정렬2
                        Case "제조사"
                            If g_작업환경.m_cls상품마스터_필드정보.상품제조사 <> "" Then
                                If strField <> "" Then
                                    strField = strField & ","
                                End If
                                strField = strField & " A.상품제조사"
                            End If
                        Case "모델명"
                            If g_작업환경.m_cls상품마스터_필드정보.상품모델명 <> "" Then
                                If strField <> "" Then
                                    strField = strField & ","
                                End If
                                strField = strField & " A.상품모델명"
                            End If
                    End Select
                End If

                If 조건_정렬3 <> "" Then
                    Select Case 조건_정렬3
                        Case "품명"
                            If g_작업환경.m_cls상품마스터_필드정보.상품명 <> "" Then
                                If strField <> "" Then
                                    strField = strField & ","
                                End If
                                strField = strField & " A.상품명"
                            End If
                        Case "코드"
                            If g_작업환경.m_cls상품마스터_필드정보.상품코드 <> "" Then
                                If strField <> "" Then
                                    strField = strField & ","
                                End If
                                strField = strField & " A.상품코드"
                            End If
                        Case "규격"
                            If g_작업환경.m_cls상품마스터_필드정보.상품규격 <> "" Then
                                If strField <> "" Then
                                    strField = strField & ","
                                End If
                                strField = strField & " A.상품규격"
                            End If
                        Case "단위"
                            If g_작업환경.m_cls상품마스터_필드정보.상품단위 <> "" Then
                                If strField <> "" Then
                                    strField = strField & ","
                                End If
                                strField = strField & " A.상품단위"
                            End If
                    End Select
                End If

                If strField <> "" Then
                    strquery = strquery & " ORDER BY " & strField
                End If

                ' Old parameters are cleared before binding, because the command object is reused
                ' across loads. The values are added in likeParams order to match the ? markers.
                _loadCommand.CommandText = strquery
                _loadCommand.Parameters.Clear()
                For Each likeValue As String In likeParams
                    _loadCommand.Parameters.AddWithValue("?", likeValue)
                Next


                da.SelectCommand = _loadCommand
                da.Fill(dt상품마스터)
                ' A cancel request during the fill stops before the sheet is written. The method
                ' returns False, and the sheet stays empty because it was cleared earlier.
                If bCmdCancel2 = True Then
                    loadSpread상품마스터 = False
                    GoTo get_out
                End If

                ' Turns the VAT percentage into a multiplier. A rate of 10 gives (10 + 100) / 100
                ' = 1.1.
                n부가세율 = (g_작업환경.d부가세율 + 100) / 100
                strColumnType = "C"

                i_rowcount = 0

                With spread상품마스터.ActiveSheet
                    For Each row In dt상품마스터.Rows
                        .AddRows(i_rowcount, 1)
                        ' Sheet rows 0, 5, 10 and so on get a light background colour.
                        If i_rowcount Mod 5 = 0 Then
                            .Rows(i_rowcount).BackColor = Color.FromArgb(230, 230, 255)
                        End If

                        ' Both lists must have at least as many entries as strFieldsList, because
                        ' the same index is read from each of them.
                        For q_col = 0 To strFieldsList.Count - 1

                            strValue = ""
                            strColumnType = "C" '디폴트.문자열

                            ' The sheet column number, not the field name, chooses the conversion.
                            ' Any column without its own case is copied as text through checknull
                            ' with the "S" flag.
                            Select Case CInt(strColumnList(q_col))

                                ' Column 8 is a Boolean-style cell built from the tax-included
                                ' flag of the purchase price. An empty flag counts as 'Y', so a
                                ' product with no purchase price row shows True.
                                Case 8
                                    strColumnType = "B"
                                    strValue = cls공통.checknull(row!매입가격세액포함, "S").ToUpper
                                    If strValue = "" Then
                                        strValue = "Y"
                                    End If
                                    If strValue = "Y" Then
                                        strValue = "True"
                                    Else
                                        strValue = "False"
                                    End If
                                Case 9
                                    ' Columns 9, 11 and 12 are numeric prices read through
                                    ' checknull with the "D" flag and formatted as prices.
                                    strValue = cls작업환경.format_internal_price(cls공통.checknull(row(strFieldsList(q_col)), "D"))
                                ' Column 10 does not read the row. It always reflects the global
                                ' setting for VAT-inclusive unit prices.
                                Case 10
                                    strColumnType = "B"
                                    strValue = "False"
                                    If g_작업환경.b부가세포함단가 = True Then
                                        strValue = "True"
                                    End If
                                Case 11, 12
                                    strValue = cls작업환경.format_internal_price(cls공통.checknull(row(strFieldsList(q_col)), "D"))
                                ' Column 16 shows the price grossed up by VAT when the purchase
                                ' price is flagged as tax-included. For example, 1000 with a rate
                                ' of 10 becomes round_internal(1000 × 1.1) before it is formatted.
                                Case 16
                                    If g_작업환경.DB종류 <> "MYSQL" Then
                                        nPrice = cls공통.checknull(row(strFieldsList(q_col)), "D")
                                        If cls공통.checknull(row!매입가격세액포함, "S") = "Y" And n부가세율 <> 0 Then
                                            nPrice = cls작업환경.round_internal(nPrice * n부가세율)
                                        End If
                                        strValue = cls작업환경.format_internal_price(nPrice)
                                    End If
                                ' Columns 17 and 18 are formatted as quantities. These are the
                                ' stock values that only non-MySQL queries select.
                                Case 17, 18
                                    If g_작업환경.DB종류 <> "MYSQL" Then
                                        strValue = cls작업환경.format_internal_qty(cls공통.checknull(row(strFieldsList(q_col)), "D"))
                                    End If
                                ' A column with an empty field name stays blank.
                                Case Else
                                    If strFieldsList(q_col) <> "" Then
                                        strValue = cls공통.checknull(row(strFieldsList(q_col)), "S")
                                    End If
                            End Select

                            ' Boolean-style cells receive "True" or "False" through Formula; all
                            ' other cells receive Text.
                            If strColumnType = "B" Then
                                .Cells(i_rowcount, CInt(strColumnList(q_col))).Formula = strValue
                            Else
                                .Cells(i_rowcount, CInt(strColumnList(q_col))).Text = strValue
                            End If
                        Next

                        ' The running row index doubles as the insertion position, so rows are
                        ' appended in query order. When the loop ends, it is the row count stored
                        ' in 결과_n자료개수.
                        i_rowcount = i_rowcount + 1
                    Next

                End With

                결과_n자료개수 = i_rowcount

            Catch ex As Exception
                ' The error path restores the sheet and the command itself, because the rethrow
                ' skips get_out. The original exception text is carried inside the new exception's
                ' message.
                loadSpread상품마스터 = False

                .Cursor = Cursors.Default
                .Enabled = True
                DatabaseManager.resetodbcCmd(_loadCommand, rs_상품마스터)

                Throw New Exception(ex.ToString)
            End Try
        End With

' Reached both after a normal load and after a cancel. Here the command is released and the sheet
' is made usable again.
get_out:
        DatabaseManager.resetodbcCmd(_loadCommand, rs_상품마스터)

        With spread상품마스터

            .Cursor = Cursors.Default
            .Enabled = True

        End With

    End Function

End Class
