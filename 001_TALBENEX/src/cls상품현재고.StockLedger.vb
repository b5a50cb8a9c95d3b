' Loads a per-product, per-warehouse stock listing into a FarPoint spread. It builds one SQL
' statement over a derived table aliased 재고. When no base date is set, that table is the stored
' stock snapshot. When a base date is set, it is a sum of signed ledger quantities up to that
' date. The statement then joins purchase price, product master, warehouse, category, opening
' stock and stock-count tables, and the grid is filled record by record with optional category
' subtotals and paged report layout. The class's 조건_ fields drive the branches and must be set
' before the call. The 결과_ fields receive the record count and totals, to be read afterwards.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc
Imports System.Math
Partial Public Class cls상품현재고

    '/-- 조회조건
    Public Function loadSpread상품재고장(ByRef spread상품재고장 As FarPoint.Win.Spread.FpSpread, _
                                ByVal strFieldsArray() As String, _
                                ByVal COL_COUNT As Integer, _
                                Optional ByVal b보고서출력 As Boolean = False) As Boolean
        ' Because the Catch block rethrows, a normal return always carries True, and failures
        ' reach the caller as an exception.
        Dim bOK As Boolean = True
        ' setodbcCmd prepares this command together with rsDATA, and resetodbcCmd releases both on
        ' the success path and on the failure path.
        Dim dataMgr As System.Data.Odbc.OdbcCommand

        ' The default opening and closing keys are the 기초재고 and 현재고 members of cls기준일자종류, each
        ' wrapped in DATE_QT so it can be spliced into SQL as a literal.
        Dim data기초, data기말 As String
        data기초 = DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT
        data기말 = DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT
        ' With a base date, both bounds come from cls공통 and are concatenated into the SQL
        ' unchanged, in the same places the quoted defaults go.
        If (조건_b기준일자) Then
            data기초 = cls공통.getStr기초일자(조건_기준일자)
            data기말 = cls공통.getStr기말일자(조건_기준일자)
        End If

        Dim rsDATA As System.Data.Odbc.OdbcDataReader
        Dim str분류코드 As String
        Dim str폐기여부 As String

        Dim strTOP2000, strFIELD, strSQL, strORDERBY, strLIMIT As String
        Dim str입고, str출고, str수탁, str판매수탁, str위탁, str판매위탁 As String

        Dim bODALY As Boolean
        Dim row, COL As Integer
        ' curr단가 carries the unit price worked out in column 9 forward to column 18. curr단가_비세액
        ' and curr단가_세액 feed the tax-exclusive and tax-inclusive grand totals.
        Dim curr재고수량, curr기초매입가격, curr단가, curr단가_비세액, curr단가_세액, curr금액소계, curr수량소계, curr수량, curr금액 As Double

        Dim strTMP As String
        Dim strTYPE As String
        Dim strVAL As String
        Dim strGRID_지시항목 As String
        Dim strOld분류코드 As String

        Try
            '/-- 검색조건
            str폐기여부 = "N"
            ' The outer WHERE compares the master's configured discard field with this 'Y' or 'N'
            ' value, but only when that field is configured.
            If (조건_b폐기여부) Then
                str폐기여부 = "Y"
            End If

            ' The grid is hidden, disabled and emptied first, so AddRows below starts at row 0 and
            ' no half-filled grid is painted.
            With spread상품재고장
                '/-- 화면 배열 종료
                .Enabled = False
                .Visible = False
                .ActiveSheet.RowCount = 0
            End With

            strTOP2000 = ""
            strLIMIT = ""
            ' The 900-second timeout leaves room for the ledger aggregation. Parameters are
            ' cleared because positional placeholders are appended below in a fixed order.
            Call DatabaseManager.setodbcCmd(dataMgr, rsDATA)
            dataMgr.CommandTimeout = 900
            dataMgr.Parameters.Clear()

            ' The 2000-row cap applies only when there is no search text and zero quantities are
            ' included. MySQL takes LIMIT at the very end, after ORDER BY, while other engines
            ' take TOP right after SELECT.
            If Trim(조건_str검색어) = "" And 조건_b수량0포함 = True Then
                '-- MySQL
                If Common.g_작업환경.DB종류 = "MYSQL" Then
                    strLIMIT = " LIMIT 2000"
                Else
                    strTOP2000 = " TOP 2000"
                End If
            End If

            '필드 속성값 반환
            Dim m_상품마스터 As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보

            ' Columns the outer query can't source are emitted as constants under the same alias,
            ' so every later rsDATA lookup by name finds a column.
            strFIELD = "SELECT " & strTOP2000 & " 재고.상품코드, 재고.창고번호, 재고.상품현재고"
            '---------------------------------------
            '/-- '기타재고포함보기'
            If 조건_기타재고포함 = True Then
                ' The inner query produces these columns under the same flag, or whenever
                ' 조건_b위탁출고수량차감 is on in the stock-table branch, so the two must stay in step.
                strFIELD = strFIELD _
                    & ", 재고.상품AS현재고, 재고.상품데모현재고, 재고.상품수탁현재고" _
                    & ", 재고.상품데모출고수량, 재고.상품위탁출고수량"
            Else
                ' These zeros keep columns 19 to 21 readable by name when other stock is not
                ' requested.
                strFIELD = strFIELD _
                    & ", 0 AS 상품AS현재고, 0 AS 상품데모현재고, 0 AS 상품수탁현재고" _
                    & ", 0 AS 상품데모출고수량, 0 AS 상품위탁출고수량"
            End If

            '/-- 상품정보/ 분류명
            str분류코드 = m_상품마스터.상품분류코드

            ' The category name is selected only when the master has a category-code field and the
            ' category info names both a code and a name field. Otherwise an empty literal keeps
            ' the 상품분류명 column present.
            If str분류코드 <> "" Then
                Dim m상품분류_필드정보 As cls상품분류_필드정보 = Common.g_작업환경.m_cls상품분류_필드정보
                If (m상품분류_필드정보.분류코드 <> "") And (m상품분류_필드정보.분류명 <> "") Then
                    strFIELD = strFIELD & ", 분류." & m상품분류_필드정보.분류명
                    '-- 분류명 필드 재사용시 별칭 필요
                    If (m상품분류_필드정보.분류명 <> "상품분류명") Then
                        strFIELD = strFIELD & " as 상품분류명"
                    End If
                Else
                    '-- 분류명 필드 재사용시 별칭 필요
                    strFIELD = strFIELD & ", '' as 상품분류명"
                End If
                ' Setting the local to Nothing only drops this local reference.
                m상품분류_필드정보 = Nothing
            Else
                '-- 분류명 필드 재사용시 별칭 필요
                strFIELD = strFIELD & ", '' as 상품분류명"
            End If

            ' Each optional master field follows one pattern: the configured column name aliased
            ' to a fixed name, or a '' literal under that name. For example, with no manufacturer
            ' field configured, the reader still finds 상품제조사 holding an empty string.
            If m_상품마스터.상품분류코드 <> "" Then
                strFIELD = strFIELD & ", 상품." & m_상품마스터.상품분류코드 & " as 상품분류코드"
            Else
                strFIELD = strFIELD & ", '' as 상품분류코드"
            End If

            If m_상품마스터.상품제조사 <> "" Then
                strFIELD = strFIELD & ", 상품." & m_상품마스터.상품제조사 & " as 상품제조사"
            Else
                strFIELD = strFIELD & ", '' as 상품제조사"
            End If

            If m_상품마스터.상품모델명 <> "" Then
                strFIELD = strFIELD & ", 상품." & m_상품마스터.상품모델명 & " as 상품모델명"
            Else
                strFIELD = strFIELD & ", '' as 상품모델명"
            End If

            If m_상품마스터.상품명 <> "" Then
                strFIELD = strFIELD & ", 상품." & m_상품마스터.상품명 & " as 상품명"
            Else
                strFIELD = strFIELD & ", '' as 상품명"
            End If

            If m_상품마스터.상품규격 <> "" Then
                strFIELD = strFIELD & ", 상품." & m_상품마스터.상품규격 & " as 상품규격"
            Else
                strFIELD = strFIELD & ", '' as 상품규격"
            End If

            If m_상품마스터.상품단위 <> "" Then
                strFIELD = strFIELD & ", 상품." & m_상품마스터.상품단위 & " as 상품단위"
            Else
                strFIELD = strFIELD & ", '' as 상품단위"
            End If

            If m_상품마스터.상품소매출가격 <> "" Then
                strFIELD = strFIELD & ", 상품." & m_상품마스터.상품소매출가격 & " as 상품소매출가격"
            Else
                strFIELD = strFIELD & ", '' as 상품소매출가격"
            End If

            If m_상품마스터.상품등록일자 <> "" Then
                strFIELD = strFIELD & ", 상품." & m_상품마스터.상품등록일자 & " as 상품등록일자"
            Else
                strFIELD = strFIELD & ", '' as 상품등록일자"
            End If

            If m_상품마스터.상품단종여부 <> "" Then
                strFIELD = strFIELD & ", 상품." & m_상품마스터.상품단종여부 & " as 상품단종여부"
            Else
                strFIELD = strFIELD & ", '' as 상품단종여부"
            End If

            ' Purchase price and its tax flag come from the LEFT JOIN to 매입가. Products with no
            ' price row give NULL here, and the reads below pass through checknull.
            strFIELD = strFIELD & ", 매입가.매입가격, 매입가.매입가격세액포함"
            strFIELD = strFIELD & ", 창고.창고명"

            '---------------------------------------
            '/-- '기타재고포함보기'
            If 조건_기타재고포함 = True Then
                ' Opening quantity and opening price come from the 기초 join added under the same
                ' flag further down. Otherwise they are the constant 0.
                strFIELD = strFIELD & ", 기초.수량 AS 기초재고"
                strFIELD = strFIELD & ", 기초.단가 AS 기초매입가격"
            Else
                strFIELD = strFIELD & ", 0 AS 기초재고, 0 AS 기초매입가격"
            End If

            '---------------------------------------
            If (조건_b재고일괄조정 = True) Then
                ' These stock-count columns exist only in bulk-adjustment mode. Columns 15 to 17
                ' read them only under the same flag.
                strFIELD = strFIELD & ", 실재.실사재고, 실재.조정수량, 실재.조정여부"
            End If
            '-------------------------------
            '/-- FROM, LEFT JOIN

            strSQL = strFIELD & " FROM ("

            '' ( 테이블 - 재고
            '/-- (상품현재고테이블 SELECT)
            If 조건_b기준일자 = False Then
                '/-- 'cls작업환경.b위탁출고수량차감'
                If 조건_b위탁출고수량차감 = True Then
                    ' With this deduction on, the reported stock is the stored stock minus the
                    ' demo and consignment outgoing quantities, for example 10 - 2 - 3 = 5. It
                    ' keeps the alias 상품현재고, so the outer query and the grid see the reduced
                    ' value.
                    strSQL = strSQL & " SELECT 상품코드, 창고번호"
                    strSQL = strSQL & "    , (상품현재고-상품데모출고수량-상품위탁출고수량) AS 상품현재고"
                    strSQL = strSQL & "    , 상품AS현재고, 상품데모현재고, 상품수탁현재고, 상품데모출고수량, 상품위탁출고수량"
                    strSQL = strSQL & " FROM " & TBLNAME_상품현재고
                Else
                    strSQL = strSQL & " SELECT 상품코드, 창고번호, 상품현재고"

                    '/-- 'cls작업환경.b기타재고포함보기'
                    If 조건_기타재고포함 = True Then
                        strSQL = strSQL & "    , 상품AS현재고,상품데모현재고,상품수탁현재고"
                        strSQL = strSQL & "    , 상품데모출고수량, 상품위탁출고수량"
                    End If

                    strSQL = strSQL & " FROM " & TBLNAME_상품현재고
                End If

                '/-- WHERE
                strSQL = strSQL & " WHERE "
                ' Snapshot rows are picked by 재고구분 '4' and by 재고기준일자 equal to the closing key
                ' data기말.
                strSQL = strSQL & "        재고구분='4'"
                strSQL = strSQL & "    AND 재고기준일자=" & data기말
                ' 조건_창고번호 of 0 means no warehouse filter.
                If (조건_창고번호 <> 0) Then
                    strSQL = strSQL & " AND 창고번호=" & 조건_창고번호
                End If

                strTMP = ""
                ' The three flags map to one comparison. Positive and zero give >= 0, positive and
                ' negative give <> 0, positive only gives > 0, zero only gives = 0, zero and
                ' negative give <= 0, and negative only gives < 0. All three set, or none set, add
                ' no filter. Bulk-adjustment mode skips this so all quantities are listed.
                If (조건_b재고일괄조정 = False) Then
                    If (조건_b양수수량 = True And 조건_b수량0포함 = True And 조건_b음수수량 = True) Then
                        '/-- all

                    ElseIf (조건_b양수수량 = True And 조건_b수량0포함 = True And 조건_b음수수량 = False) Then
                        If (strTMP <> "") Then
                            strTMP = strTMP & " AND "
                        End If
                        strTMP = strTMP & " (상품현재고 >= 0)"
                    ElseIf (조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = True) Then
                        If (strTMP <> "") Then
                            strTMP = strTMP & " AND "
                        End If
                        strTMP = strTMP & " (상품현재고 <> 0)"
                    ElseIf (조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = False) Then
                        '/-- 양수수량만 출력
                        If (strTMP <> "") Then
                            strTMP = strTMP & " AND "
                        End If

                        strTMP = strTMP & " (상품현재고 > 0)"
                    ElseIf (조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = False) Then
                        '/-- 수량0만 출력
                        If (strTMP <> "") Then
                            strTMP = strTMP & " AND "
                        End If

                        strTMP = strTMP & " (상품현재고 = 0)"
                    ElseIf (조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = True) Then
                        If (strTMP <> "") Then
                            strTMP = strTMP & " AND "
                        End If
                        strTMP = strTMP & " (상품현재고 <= 0)"
                    ElseIf (조건_b양수수량 = False And 조건_b수량0포함 = False And 조건_b음수수량 = True) Then
                        '/-- 음수수량만 출력
                        If (strTMP <> "") Then
                            strTMP = strTMP & " AND "
                        End If

                        strTMP = strTMP & " (상품현재고 < 0)"
                    Else
                        '/-- all

                    End If
                End If

                ' The quantity condition is joined with AND after the date and warehouse
                ' conditions.
                If strTMP <> "" Then
                    strSQL = strSQL & " AND " & strTMP
                End If

            Else
                '/-- '기준일자사용
                str입고 = "case when 전표종류='" & cls전표종류.매입 & "'"
                str입고 = str입고 & "     or 전표종류='" & cls전표종류.재고조정 & "'"
                str입고 = str입고 & "     or 전표종류='" & cls전표종류.재고이동 & "'"
                str입고 = str입고 & "     or 전표종류='" & cls전표종류.정상품전환 & "'"  '//재활용복귀에서 변경
                str입고 = str입고 & "     or 전표종류='" & cls전표종류.사업장입고 & "'"
                str입고 = str입고 & "    then 수량 else "
                str입고 = str입고 & " (case when 전표종류='" & cls전표종류.매출 & "'"
                str입고 = str입고 & "           or 전표종류='" & cls전표종류.AS선출고 & "'"
                str입고 = str입고 & "           or 전표종류='" & cls전표종류.AS교체 & "'"
                str입고 = str입고 & "           or 전표종류='" & cls전표종류.자체소모 & "'"
                str입고 = str입고 & "           or 전표종류='" & cls전표종류.사업장출고 & "'"
                If (조건_b위탁출고수량차감 = True) Then
                    str입고 = str입고 & "    or 전표종류='" & cls전표종류.데모위탁 & "'"
                    str입고 = str입고 & "    or 전표종류='" & cls전표종류.판매위탁 & "'"
                End If
                ' str입고 yields +수량 for the 매입, 재고조정, 재고이동, 정상품전환 and 사업장입고 types. It yields -수량
                ' for 매출, AS선출고, AS교체, 자체소모 and 사업장출고, plus 데모위탁 and 판매위탁 when the deduction flag
                ' is on, and 0 for anything else. Summed, it gives stock on the base date: for
                ' example, 매입 10, 매출 3 and 자체소모 1 give 10 - 3 - 1 = 6.
                str입고 = str입고 & "    then -수량 else 0 end) end"

                '/-- as 출고
                str출고 = "case when 전표종류='" & cls전표종류.AS입고 & "'" _
                                    & " then 수량 else " _
                                    & " (case when 전표종류='" & cls전표종류.AS출고 & "'" _
                                    & " OR 전표종류='" & cls전표종류.정상품전환 & "'" _
                                    & " then -수량 else 0 end) end"

                ' Each of these four expressions counts one voucher type only, as a positive
                ' quantity.
                str수탁 = "case when 전표종류='" & cls전표종류.데모수탁 & "'" _
                                    & " then 수량 else 0 end"
                str판매수탁 = "case when 전표종류='" & cls전표종류.판매수탁 & "'" _
                                    & " then 수량 else 0 end"
                str위탁 = "case when 전표종류='" & cls전표종류.데모위탁 & "'" _
                                    & " then 수량 else 0 end"
                str판매위탁 = "case when 전표종류='" & cls전표종류.판매위탁 & "'" _
                                    & " then 수량 else 0 end"

                ' The constant 재고기준일자 and 재고구분 columns mirror the snapshot table, so the outer
                ' query reads the same names whichever branch built 재고.
                strSQL = strSQL & " select "
                strSQL = strSQL & " 상품코드, 창고번호, " & data기말 & " AS 재고기준일자, '4' AS 재고구분"
                strSQL = strSQL & " ,sum(" & str입고 & ") as 상품현재고"
                '/-- 'cls작업환경.b기타재고포함보기'
                If 조건_기타재고포함 = True Then
                    ' These extra sums are produced only under the same flag as the outer columns
                    ' that read them.
                    strSQL = strSQL & " ,sum(" & str출고 & ") as 상품AS현재고"

                    strSQL = strSQL & " ,sum(" & str수탁 & ") as 상품데모현재고"
                    strSQL = strSQL & " ,sum(" & str판매수탁 & ") as 상품수탁현재고"

                    strSQL = strSQL & " ,sum(" & str위탁 & ") as 상품데모출고수량"
                    strSQL = strSQL & " ,sum(" & str판매위탁 & ") as 상품위탁출고수량"
                End If
                strSQL = strSQL & " from " & cls매입매출장.TBLNAME_매입매출장

                ' Three OR-ed groups by 자료종류 are used: '1' rows dated exactly data기초, '3' rows
                ' from data기초 through the base date, and '0' rows from the first of the month
                ' through the base date, added below. The warehouse filter is repeated inside each
                ' group because OR groups don't share it.
                strSQL = strSQL & " where "
                strSQL = strSQL & "    (자료종류 ='1'" _
                                & " and 거래일자 =" & data기초
                strSQL = strSQL & "        and 수량 <> 0"
                If (조건_창고번호 <> 0) Then
                    strSQL = strSQL & " and 창고번호=" & 조건_창고번호
                End If

                strSQL = strSQL & "    )"
                strSQL = strSQL & "    or (자료종류='3'"
                strSQL = strSQL & "        and 거래일자 >=" & data기초
                ' The base date is written with ToShortDateString, which follows the current
                ' culture, and wrapped in DATE_QT.
                strSQL = strSQL & "        and 거래일자 <=" & DatabaseManager.DATE_QT & 조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                If (조건_창고번호 <> 0) Then
                    strSQL = strSQL & " and 창고번호=" & 조건_창고번호
                End If
                strSQL = strSQL & "        and 폐기여부='N'"
                strSQL = strSQL & "        and 수량 <> 0"
                strSQL = strSQL & "    )"

                '/-- as 월초
                Dim 월초 As DateTime
                ' The '0' group is added only when the base date falls before the month's last
                ' day. Day 15 of a 31-day month adds rows from day 1 to day 15, while day 31 skips
                ' the group. The month start is built by formatting year and month and parsing
                ' "yyyy-MM-01".
                If (조건_기준일자.Day < DateTime.DaysInMonth(조건_기준일자.Year, 조건_기준일자.Month)) Then
                    월초 = DateTime.Parse(Format(조건_기준일자.Year, "0000") & "-" & Format(조건_기준일자.Month, "00") & "-" & "01")
                    strSQL = strSQL & "    or (자료종류='0'"
                    strSQL = strSQL & "        and 거래일자 >=" & DatabaseManager.DATE_QT & 월초.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL = strSQL & "        and 거래일자 <=" & DatabaseManager.DATE_QT & 조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                    If (조건_창고번호 <> 0) Then
                        strSQL = strSQL & " and 창고번호=" & 조건_창고번호
                    End If
                    strSQL = strSQL & "        and 폐기여부='N'"
                    strSQL = strSQL & "        and 수량 <> 0"
                    strSQL = strSQL & "    )"
                End If
                ' Rows are grouped per product and warehouse, which matches the grain of the
                ' snapshot table.
                strSQL = strSQL & " group by 상품코드, 창고번호"

                ' This uses the same flag-to-comparison mapping as the snapshot branch, applied as
                ' HAVING. It repeats the whole sum expression rather than the 상품현재고 alias.
                strTMP = ""
                If (조건_b재고일괄조정 = False) Then
                    If (조건_b양수수량 = True And 조건_b수량0포함 = True And 조건_b음수수량 = True) Then
                        '/-- all

                    ElseIf (조건_b양수수량 = True And 조건_b수량0포함 = True And 조건_b음수수량 = False) Then
                        strTMP = strTMP & " having (sum(" & str입고 & ") >= 0)"
                    ElseIf (조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = True) Then
                        strTMP = strTMP & " having (sum(" & str입고 & ") <> 0)"
                    ElseIf (조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = False) Then
                        '/-- 양수수량만 출력
                        strTMP = strTMP & " having (sum(" & str입고 & ") > 0)"
                    ElseIf (조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = False) Then
                        '/-- 수량0만 출력
                        strTMP = strTMP & " having (sum(" & str입고 & ") = 0)"
                    ElseIf (조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = True) Then
                        strTMP = strTMP & " having (sum(" & str입고 & ") <= 0)"
                    ElseIf (조건_b양수수량 = False And 조건_b수량0포함 = False And 조건_b음수수량 = True) Then
                        '/-- 음수수량만 출력
                        strTMP = strTMP & " having (sum(" & str입고 & ") < 0)"
                    Else
                        '/-- all

                    End If
                End If

                If strTMP <> "" Then
                    strSQL = strSQL & strTMP
                End If
            End If
            ' This closes the derived table opened right after FROM, and the outer columns use its
            ' alias 재고.
            strSQL = strSQL & " ) AS 재고"

            ' The purchase price is joined on product code only, not on warehouse.
            strSQL = strSQL & " LEFT JOIN "
            strSQL = strSQL & cls상품매입가격.TBLNAME_상품매입가격 & " as 매입가"
            strSQL = strSQL & " on 재고.상품코드=매입가.상품코드"


            ' The master is joined on its configured code column. LEFT JOIN keeps stock rows whose
            ' product is missing from the master, with NULL master fields.
            strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " AS 상품"
            strSQL = strSQL & "        ON 재고.상품코드=상품." & m_상품마스터.상품코드 & ""

            strSQL = strSQL & " LEFT JOIN " & cls창고정보.TBLNAME_창고정보 & " AS 창고"
            strSQL = strSQL & "        ON 재고.창고번호=창고.창고번호"

            '-- 분류명
            If m_상품마스터.상품분류코드 <> "" Then
                '-- 분류명 필드 사용
                strTYPE = m_상품마스터.상품분류코드

                ' The category join is added under the same conditions as the name column at the
                ' top, so 분류.<name> is never selected without this join.
                Dim m상품분류_필드정보 As cls상품분류_필드정보 = Common.g_작업환경.m_cls상품분류_필드정보
                If (m상품분류_필드정보.분류코드 <> "") Then
                    strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " AS 분류"
                    strSQL = strSQL & " ON 상품." & strTYPE & "=분류." & m상품분류_필드정보.분류코드
                End If
                m상품분류_필드정보 = Nothing
            End If

            '---------------------------------
            '/-- 기초재고
            If 조건_기타재고포함 = True Then
                ' Opening stock is the ledger row with 자료종류 '1', dated data기초, of type 매입, for the
                ' same product and warehouse.
                strSQL = strSQL & " LEFT JOIN "
                strSQL = strSQL & " " & cls매입매출장.TBLNAME_매입매출장 & " 기초"
                strSQL = strSQL & " on 재고.상품코드=기초.상품코드"
                strSQL = strSQL & "    and 기초.자료종류='1'"
                strSQL = strSQL & "    and 기초.거래일자=" & data기초
                strSQL = strSQL & "    and 기초.전표종류='" & cls전표종류.매입 & "'"
                strSQL = strSQL & "    and 재고.창고번호=기초.창고번호"
            End If

            '-------------------------------
            '/--'재고조정
            If (조건_b재고일괄조정 = True) Then
                ' Stock counts are matched by product, warehouse and count date. The date is the
                ' base date when one is set, and otherwise the working environment's 작업일자.
                ' Discarded count rows are excluded.
                strSQL = strSQL & " LEFT JOIN " & cls상품실사재고.TBLNAME_상품실사재고 & " 실재"
                strSQL = strSQL & "    ON 재고.상품코드=실재.상품코드"
                If (조건_b기준일자) = True Then
                    strSQL = strSQL & " AND 실재.조사일자=" & DatabaseManager.DATE_QT & 조건_기준일자.ToShortDateString() & DatabaseManager.DATE_QT
                Else
                    '/-- default
                    strSQL = strSQL & " AND 실재.조사일자=" & DatabaseManager.DATE_QT & Common.g_작업환경.작업일자.ToShortDateString & DatabaseManager.DATE_QT
                End If

                strSQL = strSQL & " and 재고.창고번호=실재.창고번호"
                strSQL = strSQL & " AND 실재.폐기여부='N'"
            End If

            '/--'cls상품현재고.b단종포함
            strTMP = ""
            ' The outer WHERE is assembled in strTMP from master filters, with AND placed between
            ' parts. The discontinued filter needs its field configured.
            If (조건_b단종포함 = False And Trim(m_상품마스터.상품단종여부) <> "") Then
                If (strTMP <> "") Then
                    strTMP = strTMP & " AND "
                End If
                strTMP = strTMP & " 상품." & m_상품마스터.상품단종여부 & "='N'"
            End If

            If m_상품마스터.상품폐기여부 <> "" Then
                If (strTMP <> "") Then
                    strTMP = strTMP & " AND "
                End If
                strTMP = strTMP & " 상품." & m_상품마스터.상품폐기여부 & "='" & str폐기여부 & "'"
            End If

            '/-- 마스터.상품분류 필드 사용
            If 조건_상품분류코드 <> "" And m_상품마스터.상품분류코드 <> "" Then
                If (strTMP <> "") Then
                    strTMP = strTMP & " AND "
                End If
                strTMP = strTMP & " 상품." & m_상품마스터.상품분류코드 & " LIKE ?"
                dataMgr.Parameters.AddWithValue("@분류코드", 조건_상품분류코드 & "%")
            End If

            ' The search text becomes %text% and is matched against the product code and each
            ' configured text field, joined by OR. The group is parenthesized so it combines with
            ' the other filters by AND, and one parameter is added per placeholder, in order.
            If Trim(조건_str검색어) <> "" Then
                If (strTMP <> "") Then
                    strTMP = strTMP & " AND "
                End If
                strTMP = strTMP & " (상품." & m_상품마스터.상품코드 & " LIKE ?"
                dataMgr.Parameters.AddWithValue("@검색어코드", "%" & 조건_str검색어 & "%")

                If m_상품마스터.상품제조사 <> "" Then
                    strTMP = strTMP & " OR 상품." & m_상품마스터.상품제조사 & " LIKE ?"
                    dataMgr.Parameters.AddWithValue("@검색어제조사", "%" & 조건_str검색어 & "%")
                End If
                If m_상품마스터.상품모델명 <> "" Then
                    strTMP = strTMP & " OR 상품." & m_상품마스터.상품모델명 & " LIKE ?"
                    dataMgr.Parameters.AddWithValue("@검색어모델명", "%" & 조건_str검색어 & "%")
                End If
                If m_상품마스터.상품명 <> "" Then
                    strTMP = strTMP & " OR 상품." & m_상품마스터.상품명 & " LIKE ?"
                    dataMgr.Parameters.AddWithValue("@검색어상품명", "%" & 조건_str검색어 & "%")
                End If
                If m_상품마스터.상품규격 <> "" Then
                    strTMP = strTMP & " OR 상품." & m_상품마스터.상품규격 & " LIKE ?"
                    dataMgr.Parameters.AddWithValue("@검색어규격", "%" & 조건_str검색어 & "%")
                End If
                If m_상품마스터.상품검색키워드 <> "" Then
                    strTMP = strTMP & " OR 상품." & m_상품마스터.상품검색키워드 & " LIKE ?"
                    dataMgr.Parameters.AddWithValue("@검색어키워드", "%" & 조건_str검색어 & "%")
                End If
                strTMP = strTMP & ")"
            End If

            ' The WHERE applies to the outer query, after every join.
            If (strTMP <> "") Then
                strSQL = strSQL & " WHERE " & strTMP
            End If


            '-------------------------------------------------------
            '/-- order by
            strORDERBY = ""
            '1
            If (m_상품마스터.상품분류코드 <> "") And 조건_정렬1 = "분류코드" Then
                If (strORDERBY <> "") Then
                    strORDERBY = strORDERBY & ","
                End If
                strORDERBY = strORDERBY & " 상품." & m_상품마스터.상품분류코드
            End If

            '2
            If (m_상품마스터.상품분류코드 <> "") And 조건_정렬1 = "분류명" Then
                ' Sorting by category name needs the 분류 join, which exists only under these same
                ' field conditions.
                Dim m상품분류_필드정보 As cls상품분류_필드정보 = Common.g_작업환경.m_cls상품분류_필드정보
                If (m상품분류_필드정보.분류코드 <> "") And (m상품분류_필드정보.분류명 <> "") Then
                    If (strORDERBY <> "") Then
                        strORDERBY = strORDERBY & ","
                    End If
                    strORDERBY = strORDERBY & " 분류." & m상품분류_필드정보.분류명
                End If
                m상품분류_필드정보 = Nothing
            End If
            '3
            If (m_상품마스터.상품제조사 <> "") And 조건_정렬2 = "제조사" Then
                If (strORDERBY <> "") Then
                    strORDERBY = strORDERBY & ","
                End If
                strORDERBY = strORDERBY & " 상품." & m_상품마스터.상품제조사
            End If
            '4
            If (m_상품마스터.상품모델명 <> "") And 조건_정렬2 = "모델명" Then
                If (strORDERBY <> "") Then
                    strORDERBY = strORDERBY & ","
                End If
                strORDERBY = strORDERBY & " 상품." & m_상품마스터.상품모델명
            End If
            '5
            If (m_상품마스터.상품명 <> "") And 조건_정렬3 = "품명" Then
                If (strORDERBY <> "") Then
                    strORDERBY = strORDERBY & ","
                End If
                strORDERBY = strORDERBY & " 상품." & m_상품마스터.상품명
            End If
            '6
            If 조건_정렬3 = "코드" Then
                If (strORDERBY <> "") Then
                    strORDERBY = strORDERBY & ","
                End If
                strORDERBY = strORDERBY & " 재고.상품코드"
            End If
            '7
            If (m_상품마스터.상품규격 <> "") And 조건_정렬3 = "규격" Then
                If (strORDERBY <> "") Then
                    strORDERBY = strORDERBY & ","
                End If
                strORDERBY = strORDERBY & " 상품." & m_상품마스터.상품규격
            End If
            '8
            If (m_상품마스터.상품단위 <> "") And 조건_정렬3 = "단위" Then
                If (strORDERBY <> "") Then
                    strORDERBY = strORDERBY & ","
                End If
                strORDERBY = strORDERBY & " 상품." & m_상품마스터.상품단위
            End If

            ' Sort keys are added in fixed order: 정렬1 picks category code or name, 정렬2
            ' manufacturer or model, and 정렬3 name, code, spec or unit, each only when its field is
            ' configured. For example, 분류코드, 제조사 and 코드 give ORDER BY 상품.<code field>, 상품.<maker
            ' field>, 재고.상품코드.
            If (strORDERBY <> "") Then
                strSQL = strSQL & " ORDER BY " & strORDERBY
            End If
            m_상품마스터 = Nothing
            '-------------------------------------------------------

            strSQL = strSQL & strLIMIT
            '--> 쿼리 실행
            dataMgr.CommandText = strSQL

            ' If the reader has no rows, the grid stays empty and the 결과_ fields keep their
            ' earlier values, because they are reset only inside the HasRows block.
            rsDATA = dataMgr.ExecuteReader
            If rsDATA.HasRows Then
                Dim PAGE_MAX As Integer

                ' Report mode adds rows in blocks of PAGE_MAX and draws a header per block. Screen
                ' mode adds one row per record.
                PAGE_MAX = 53
                bODALY = False
                curr수량소계 = 0
                curr금액소계 = 0
                curr수량 = 0

                strGRID_지시항목 = ""
                ' The old-key variable starts as its own name as a marker for "no record yet". The
                ' first record overwrites it, so no subtotal comes before the first group.
                strOld분류코드 = "strOld분류코드"

                curr재고수량 = 0
                row = 0

                결과_n자료개수 = 0
                결과_n합계수량 = 0
                결과_d재고금액세액미포함 = 0
                결과_d재고금액세액포함 = 0
                curr단가 = 0
                curr단가_비세액 = 0
                curr단가_세액 = 0
                '************************************************************
                Do While rsDATA.Read
                    '/-- AddRows
                    If (b보고서출력) Then
                        ' In report mode a new block is added at rows 0, 53, 106 and so on.
                        ' drawHeader상품재고장 gets the block's first row and its size.
                        If (row Mod PAGE_MAX = 0) Then
                            spread상품재고장.ActiveSheet.AddRows(row, PAGE_MAX)

                            Call drawHeader상품재고장(spread상품재고장, row, PAGE_MAX)
                        End If
                    Else
                        spread상품재고장.ActiveSheet.AddRows(row, 1)
                    End If

                    '/-- 소계 표시 코드 시작
                    strGRID_지시항목 = Trim(cls공통.checknull(rsDATA("상품분류코드"), "S"))
                    If (strOld분류코드 = "strOld분류코드") Then
                        strOld분류코드 = strGRID_지시항목
                    End If

                    '----------------------------------------------------------------
                    If (조건_b소계표시 = True And strGRID_지시항목 <> strOld분류코드) Then
                        With spread상품재고장.ActiveSheet
                            ' Screen mode inserts an extra row for the subtotal. Report mode
                            ' writes it into a row already added with the block.
                            If b보고서출력 = False Then
                                .AddRows(row, 1)
                            End If

                            .Cells(row, 4).Text = "소계"
                            .Cells(row, 14).Text = cls작업환경.format_internal_qty(curr수량소계)
                            .Cells(row, 18).Text = cls작업환경.format_internal(curr금액소계)
                            .Rows(row).BackColor = System.Drawing.Color.Beige
                        End With

                        strOld분류코드 = strGRID_지시항목
                        curr수량소계 = 0
                        curr금액소계 = 0

                        row = row + 1
                    End If

                    ' When row reaches the last slot of a block (52, 105 and so on),
                    ' drawFooter상품재고장 runs and a new block with a header is added at that same row
                    ' index.
                    If (b보고서출력 = True And row Mod PAGE_MAX = PAGE_MAX - 1) Then
                        drawFooter상품재고장(spread상품재고장, row)
                        spread상품재고장.ActiveSheet.AddRows(row, PAGE_MAX)
                        Call drawHeader상품재고장(spread상품재고장, row, PAGE_MAX)
                    End If
                        '/-- PAGE_MAX
                        For COL = 0 To COL_COUNT - 1
                            strVAL = ""
                            strTYPE = "C"

                            Select Case COL
                                Case 0
                                    strVAL = Trim(cls공통.checknull(rsDATA.Item(strFieldsArray(COL)), "S"))

                                Case 1
                                    strVAL = Trim(cls공통.checknull(rsDATA.Item(strFieldsArray(COL)), "S"))
                                    If (strVAL = "") Then
                                        ' Column 1 falls back to the category code when its own
                                        ' field is empty.
                                        strVAL = cls공통.checknull(rsDATA.Item("상품분류코드"), "S")
                                    End If

                                Case 4
                                    strVAL = Trim(cls공통.checknull(rsDATA.Item(strFieldsArray(COL)), "S"))

                                Case 8
                                    ' Column 8 shows True only when the stored price includes tax
                                    ' and the caller asked for a tax-inclusive view.
                                    strTYPE = "B"
                                    strVAL = cls공통.checknull(rsDATA.Item("매입가격세액포함"), "S")
                                    If (strVAL.ToUpper = "Y") And (조건_b세액포함 = True) Then
                                        strVAL = "True"
                                    Else
                                        strVAL = "False"
                                    End If

                                Case 9
                                    ' bODALY stays True unless the trimmed, upper-cased flag is
                                    ' exactly "N", so a missing flag counts as tax-included. Both
                                    ' forms are then derived. With a rate of 10, a stored 1100
                                    ' with flag Y gives 1000 exclusive and 1100 inclusive, and a
                                    ' stored 1000 with flag N gives 1100 inclusive.
                                    curr단가 = CDbl(cls공통.checknull(rsDATA.GetValue(rsDATA.GetOrdinal("매입가격")), "D"))
                                    bODALY = True
                                    If (Trim(cls공통.checknull(rsDATA.Item("매입가격세액포함"), "S")).ToUpper = "N") Then
                                        bODALY = False
                                    End If

                                    ' 세액단가
                                    curr단가_세액 = curr단가
                                    If (bODALY = False) Then
                                        ' d부가세율 is a percentage, so 10 gives a factor of (10 +
                                        ' 100) / 100 = 1.1.
                                        curr단가_세액 = cls작업환경.round_internal(curr단가 * ((Common.g_작업환경.d부가세율 + 100) / 100))
                                    End If

                                    ' 비세액 단가
                                    curr단가_비세액 = curr단가
                                    If (bODALY = True) Then
                                        curr단가_비세액 = cls작업환경.round_internal(curr단가 / ((Common.g_작업환경.d부가세율 + 100) / 100))
                                    End If

                                    ' The displayed price is converted only when its stored basis
                                    ' differs from the requested one. Otherwise the stored value
                                    ' is shown as is.
                                    If (조건_b세액포함 = True) Then
                                        If (bODALY = False) Then
                                            curr단가 = curr단가_세액
                                        End If
                                    Else
                                        If (bODALY = True) Then
                                            curr단가 = curr단가_비세액
                                        End If
                                    End If
                                    ' curr단가 is kept for column 18, so column 9 must lie within
                                    ' COL_COUNT and run before 18 for the amount to use this
                                    ' record's price.
                                    strVAL = cls작업환경.format_internal_price(curr단가)

                                Case 10
                                    strVAL = cls작업환경.format_internal_price(CDbl(cls공통.checknull(rsDATA.Item(strFieldsArray(COL)), "D")))

                                Case 13
                                    ' Column 13 shows the field's text, an equals sign and the
                                    ' warehouse number, as in X=3.
                                    strVAL = Trim(cls공통.checknull(rsDATA.Item(strFieldsArray(COL)), "S")) & "=" & cls공통.checknull(rsDATA.Item("창고번호"), "S")

                                Case 11
                                    ' The opening price is treated as tax-exclusive and raised by
                                    ' the rate only for the tax-inclusive view, so 1000 becomes
                                    ' 1100 at 10.
                                    curr기초매입가격 = CDbl(cls공통.checknull(rsDATA.GetValue(rsDATA.GetOrdinal("기초매입가격")), "D"))

                                    If (조건_b세액포함 = True) Then
                                        curr기초매입가격 = cls작업환경.round_internal(curr기초매입가격 * ((Common.g_작업환경.d부가세율 + 100) / 100))
                                    End If

                                    strVAL = cls작업환경.format_internal_price(curr기초매입가격)

                                Case 12
                                    ' A quantity is blanked when its formatted text is exactly
                                    ' "0".
                                    strVAL = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(rsDATA.GetValue(rsDATA.GetOrdinal("기초재고")), "D")))
                                    If (strVAL = "0") Then
                                        strVAL = ""
                                    End If

                                Case 14
                                    strVAL = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(rsDATA.GetValue(rsDATA.GetOrdinal("상품현재고")), "D")))
                                    If (strVAL = "0") Then
                                        strVAL = ""
                                    End If

                                Case 15 '실사재고
                                    ' Column 15 shows the counted stock. Column 16 is colored when
                                    ' the record is marked adjusted, and column 15 is blanked when
                                    ' both the count and the adjustment are 0. CDbl parses the
                                    ' formatted text back.
                                    If (조건_b재고일괄조정 = True) Then
                                        strVAL = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(rsDATA.Item("실사재고"), "D")))
                                        If (Trim(cls공통.checknull(rsDATA.Item("조정여부"), "S")) = "Y") Then
                                            spread상품재고장.ActiveSheet.Cells(row, 16).BackColor = myCOLOR.COLOR_재고조정수량
                                        End If
                                        If CDbl(cls공통.checknull(rsDATA.Item("조정수량"), "D")) = 0 AndAlso CDbl(strVAL) = 0 Then
                                            strVAL = ""
                                        End If
                                    End If

                                Case 16 '조정수량
                                    ' Column 16 shows the adjustment quantity, blank when zero.
                                    ' Any non-blank adjustment colors column 15. Outside bulk mode
                                    ' strVAL stays empty, so nothing is colored.
                                    If (조건_b재고일괄조정 = True) Then
                                        strVAL = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(rsDATA.Item("조정수량"), "D")))
                                        If (CDbl(strVAL) = 0) Then
                                            strVAL = ""
                                        End If
                                    End If

                                    If strVAL <> "" Then
                                        spread상품재고장.ActiveSheet.Cells(row, 15).BackColor = myCOLOR.COLOR_실사재고수량
                                    End If

                                Case 17 '조정된자료구분
                                    ' Column 17 shows the adjusted flag text as stored.
                                    If (조건_b재고일괄조정 = True) Then
                                        strVAL = Trim(cls공통.checknull(rsDATA.Item("조정여부"), "S"))
                                    End If

                                Case 18 '금액
                                    '/-- 상품금액 = 상품현재고 * 매입단가
                                    curr금액 = CDbl(cls공통.checknull(rsDATA.GetValue(rsDATA.GetOrdinal("상품현재고")), "D")) * curr단가
                                    ' The amount is stock times the displayed unit price, for
                                    ' example 6 × 1000 = 6000. curr금액 also feeds the group
                                    ' subtotal after the column loop.
                                    strVAL = cls작업환경.format_internal(curr금액)

                                    ' The grand totals use both tax bases whatever the display
                                    ' choice: 6 × 1000 exclusive and 6 × 1100 inclusive for the
                                    ' example above.
                                    curr재고수량 = CDbl(cls공통.checknull(rsDATA.GetValue(rsDATA.GetOrdinal("상품현재고")), "D"))
                                    결과_d재고금액세액미포함 = 결과_d재고금액세액미포함 + (curr재고수량 * curr단가_비세액)
                                    결과_d재고금액세액포함 = 결과_d재고금액세액포함 + (curr재고수량 * curr단가_세액)

                                Case 19 '상품AS현재고
                                    ' Columns 19 to 21 hold AS, demo and consignment stock, blank
                                    ' when zero. They are always zero when other stock is not
                                    ' requested.
                                    strVAL = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(rsDATA.GetValue(rsDATA.GetOrdinal("상품AS현재고")), "D")))
                                    If (strVAL = "0") Then
                                        strVAL = ""
                                    End If
                                Case 20 '상품데모현재고
                                    strVAL = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(rsDATA.GetValue(rsDATA.GetOrdinal("상품데모현재고")), "D")))
                                    If (strVAL = "0") Then
                                        strVAL = ""
                                    End If
                                Case 21 '상품수탁현재고
                                    strVAL = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(rsDATA.GetValue(rsDATA.GetOrdinal("상품수탁현재고")), "D")))
                                    If (strVAL = "0") Then
                                        strVAL = ""
                                    End If
                                Case 22 '상품단종여부
                                    ' Column 22 is a discontinued checkbox, and a Y value also
                                    ' recolors the whole row.
                                    strTYPE = "B"
                                    strVAL = Trim(cls공통.checknull(rsDATA.Item("상품단종여부"), "S"))
                                    If (strVAL = "Y") Then
                                        strVAL = "True"
                                        spread상품재고장.ActiveSheet.Rows(row).BackColor = myCOLOR.COLOR_단종상품
                                        spread상품재고장.ActiveSheet.Rows(row).ForeColor = myCOLOR.FCOLOR_단종상품
                                    Else
                                        strVAL = "False"
                                    End If
                                Case Else
                                    ' Any other column reads its named field as text. An empty
                                    ' field name leaves the cell blank.
                                    If (strFieldsArray(COL) <> "") Then
                                        strVAL = cls공통.checknull(rsDATA.GetValue(rsDATA.GetOrdinal(strFieldsArray(COL))), "S")
                                    End If
                            End Select

                            If strTYPE = "B" Then
                                spread상품재고장.ActiveSheet.Cells(row, COL).Formula = strVAL
                            Else
                                spread상품재고장.ActiveSheet.Cells(row, COL).Text = strVAL
                            End If
                        Next COL

                        '/-- 수량소계
                        curr수량 = CDbl(cls공통.checknull(rsDATA.Item("상품현재고"), "D"))
                        ' The quantity subtotal uses this record's 상품현재고, and the amount subtotal
                        ' uses the curr금액 set in column 18. Both grand counters count records
                        ' only, not subtotal rows.
                        curr수량소계 = curr수량소계 + curr수량

                        '/-- 금액소계
                        curr금액소계 = curr금액소계 + curr금액

                        결과_n합계수량 = 결과_n합계수량 + curr수량
                        결과_n자료개수 = 결과_n자료개수 + 1
                        row = row + 1
                Loop
                '************************************************************
                If row > 0 And 조건_b소계표시 = True Then
                    ' The last group's subtotal is written after the loop with the same layout and
                    ' insertion rule as the in-loop subtotal.
                    With spread상품재고장.ActiveSheet
                        If b보고서출력 = False Then
                            .AddRows(row, 1)
                        End If
                        .Cells(row, 4).Text = "소계"
                        .Cells(row, 14).Text = cls작업환경.format_internal_qty(curr수량소계)
                        .Cells(row, 18).Text = cls작업환경.format_internal(curr금액소계)
                        .Rows(row).BackColor = System.Drawing.Color.Beige
                    End With
                End If
            End If
            ' The reader is closed here on success, and resetodbcCmd below releases the command.
            rsDATA.Close()
        Catch ex As Exception
            ' On failure the command and reader are released and the cursor and grid restored
            ' before rethrowing. The new exception carries ex.ToString as its message, so the
            ' original exception type is not preserved.
            bOK = False
            Call DatabaseManager.resetodbcCmd(dataMgr, rsDATA)

            spread상품재고장.Cursor = System.Windows.Forms.Cursors.Default

            With spread상품재고장
                '/-- 화면 배열 종료
                .Enabled = True
                .Visible = True
            End With

            Throw New System.Exception(ex.ToString)
        End Try
        ' The success path releases the command and shows the grid again, mirroring the Catch
        ' block.
        Call DatabaseManager.resetodbcCmd(dataMgr, rsDATA)

        With spread상품재고장
            '/-- 화면 배열 종료
            .Enabled = True
            .Visible = True
        End With

        loadSpread상품재고장 = bOK
    End Function
End Class
