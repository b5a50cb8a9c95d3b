' Derives a product's purchase unit price and stock quantity as they stood just before a voucher,
' writes voucher purchase prices back into the ledger, and reads a voucher line's own price, all
' through ODBC commands that DatabaseManager.setodbcCmd prepares and resetodbcCmd releases.
' get이전매입단가 works from the instance's 거래일자, 전표번호 and 상품코드 fields, while the update methods and
' get단가 take the voucher key as arguments, and get단가 writes its result into instance fields. The
' global VAT flag decides whether prices are handled tax-inclusive, choosing columns and
' converting with the factor (VAT rate + 100) / 100. Two further classes hold ledger search
' criteria with result totals, and per-product carry-over accumulators.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Imports System.Data.Odbc
Partial Public Class cls매입매출장


    '매입단가 구하기 
    Public Function get이전매입단가(ByRef d이전매입단가 As Double, ByRef str세액포함여부 As String, ByRef d이전재고수량 As Double) As Boolean
        ' Outputs the price and stock held before the instance's current voucher. The False set
        ' here is never returned, because every failure is rethrown wrapped in a new Exception
        ' after the command is released.
        get이전매입단가 = False

        Dim da As New OdbcDataAdapter
        Dim cmd As OdbcCommand
        Dim tbl As New DataTable

        Dim d매입가격 As Double
        Dim d매입가격세액미분리 As Double
        Dim d세율 As Double
        Dim d재고수량 As Double
        Dim r As OdbcDataReader
        Dim StrSql As String
        ' Formatted once and spliced into the SQL below as the date literal compared against 거래일자.
        Dim str거래일자 As String = cls공통.getStrDate(거래일자, True)


        '부가세포함여부 확인 
        d세율 = (Common.g_작업환경.d부가세율 + 100) / 100

        Dim obj상품매입가격 As New cls상품매입가격(scrid)
        Dim obj상품일자별매입가격 As New cls상품일자별매입가격
        ' The ByRef outputs are zeroed before the Try, so a failing query does not leave the
        ' caller's old values in them.
        d이전매입단가 = 0
        d이전재고수량 = 0
        Try
            DatabaseManager.setodbcCmd(cmd, r)

            '현재재고수량
            '이전 재고수량 
            '1. 과거에 입력된 내용 
            '거래일자' 전표번호      보다 작은 거래내역 
            StrSql = " SELECT A.*, B.매입가격, B.매입가격세액미분리, C.단가 AS 기초매입가격, D.매입가격 AS 현매입가격"
            ' Subquery A nets the product's stock movements from the base date (기초일자) up to, but
            ' excluding, the current voucher: an earlier date, or the same date with a smaller
            ' 전표번호. Grouped by 상품코드 under a product filter, it yields one row, or none when there
            ' are no such movements.
            StrSql = StrSql & " FROM"
            StrSql = StrSql & " (SELECT 상품코드"
            ' Kinds 3, 99, 77 and A3 add the quantity and kinds 4, 9, 34 and A4 subtract it, while
            ' any other listed kind counts 0; e.g. a kind-3 row of 10 and a kind-4 row of 4 give
            ' 재고수량 6.
            StrSql = StrSql & ", SUM(CASE WHEN 전표종류='3' OR 전표종류='99' OR 전표종류='77' OR 전표종류='A3' THEN 수량"
            StrSql = StrSql & vbTab & "    ELSE CASE WHEN 전표종류='4' OR 전표종류='9' OR 전표종류='34' OR 전표종류='A4' THEN -수량"
            StrSql = StrSql & vbTab & vbTab & "ELSE 0 END"
            StrSql = StrSql & "      END"
            StrSql = StrSql & "    ) AS 재고수량"
            StrSql = StrSql & " FROM " & TBLNAME_매입매출장
            StrSql = StrSql & " WHERE "
            StrSql = StrSql & "     상품코드=?"
            StrSql = StrSql & " AND 자료종류 <= '1'"
            StrSql = StrSql & " AND 거래일자 >= " & cls공통.getStr기초일자(거래일자)
            StrSql = StrSql & " AND (거래일자 < " & str거래일자 & " OR (거래일자=" & str거래일자 & " AND 전표번호 < " & 전표번호 & "))"
            '마지막거래(영업마감/기초이월입력)
            StrSql = StrSql & " AND 전표종류 IN ('" & cls전표종류.매입 & "'"
            StrSql = StrSql & "                , '" & cls전표종류.재고조정 & "'"
            StrSql = StrSql & "                , '" & cls전표종류.정상품전환 & "'"
            StrSql = StrSql & "                , '" & cls전표종류.사업장입고 & "'"
            StrSql = StrSql & "                , '" & cls전표종류.매출 & "'"
            StrSql = StrSql & "                , '" & cls전표종류.AS선출고 & "'"
            StrSql = StrSql & "                , '" & cls전표종류.자체소모 & "'"
            StrSql = StrSql & "                , '" & cls전표종류.사업장출고 & "'"
            StrSql = StrSql & "                )"
            StrSql = StrSql & " AND 폐기여부='N'"
            StrSql = StrSql & " GROUP BY 상품코드) A"

            'B 현재의 매입단가
            StrSql = StrSql & " LEFT JOIN (SELECT B1.상품코드, B1.매입가격, B1.매입가격세액미분리 FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " B1"
            ' B keeps only the product's date-wise price row with the highest ID before the
            ' current voucher; with no such row, the LEFT JOIN leaves A's row and B's columns
            ' NULL.
            StrSql = StrSql & "            INNER JOIN (SELECT MAX(ID) AS MAX_ID FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            StrSql = StrSql & "                        WHERE "
            StrSql = StrSql & "                            거래일자 >= " & cls공통.getStr기초일자(거래일자)
            StrSql = StrSql & "                        AND (거래일자 < " & str거래일자 & " OR (거래일자=" & str거래일자 & " AND 전표번호 < " & 전표번호 & "))"
            StrSql = StrSql & "                        AND 상품코드=?"
            StrSql = StrSql & "            ) B2 ON B1.ID=B2.MAX_ID "
            StrSql = StrSql & " ) B ON A.상품코드=B.상품코드"
            'C 최초매입정보
            StrSql = StrSql & " LEFT JOIN " & TBLNAME_매입매출장 & " C "
            ' C is the product's 자료종류 '1' purchase row dated exactly on the base date.
            StrSql = StrSql & "        ON A.상품코드=C.상품코드"
            StrSql = StrSql & "            AND C.자료종류='1'"
            StrSql = StrSql & "            AND C.거래일자=" & cls공통.getStr기초일자(거래일자)
            StrSql = StrSql & "            AND C.전표종류='" & cls전표종류.매입 & "'"

            'D 상품관리 매입정보
            StrSql = StrSql & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " D"
            ' D is the product's row in the product purchase price table, the last fallback price.
            StrSql = StrSql & "        ON A.상품코드=D.상품코드"

            ' ODBC binds ? markers by position, so the first value fills the marker in A and the
            ' second the one in B, whatever their names; a null 상품코드 is sent as an empty string.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품코드1", If(상품코드, ""))
            cmd.Parameters.AddWithValue("@상품코드2", If(상품코드, ""))
            cmd.CommandText = StrSql
            r = cmd.ExecuteReader()
            ' A row exists only when A found prior movements; otherwise the else branch reads the
            ' current voucher's own line.
            If r.Read() = True Then
                d재고수량 = cls공통.checknull(r("재고수량"), "D")
                d매입가격 = cls공통.checknull(r("매입가격"), "D")
                d매입가격세액미분리 = cls공통.checknull(r("매입가격세액미분리"), "D")
                ' In VAT-inclusive mode B's inclusive price decides; if it is zero, C's price is
                ' taken as net and grossed up, and if that is zero too, D's price is taken as
                ' inclusive and netted down. With rate 10 (factor 1.1), C = 1000 gives
                ' round_internal_단가(1100), and D = 1100 gives a net of round_internal_단가(1000).
                If Common.g_작업환경.b부가세포함매입단가 = True Then
                    If d매입가격세액미분리 = 0 Then   '부가세포함
                        '기초매입 
                        d매입가격 = cls공통.checknull(r("기초매입가격"), "D")
                        d매입가격세액미분리 = cls작업환경.round_internal_단가(d매입가격 * d세율)
                        If d매입가격 = 0 Then
                            '기초매입에 없으면 
                            d매입가격세액미분리 = cls공통.checknull(r("현매입가격"), "D")
                            d매입가격 = cls작업환경.round_internal_단가(d매입가격세액미분리 / d세율)
                        End If
                    End If
                Else    '부가세 미포함
                    ' In VAT-exclusive mode the order is B's net price, then C, then D, all read
                    ' as net; the inclusive price is recomputed only when B's net price was zero,
                    ' otherwise B's inclusive column stays as read.
                    If d매입가격 = 0 Then
                        d매입가격 = cls공통.checknull(r("기초매입가격"), "D")
                        If d매입가격 = 0 Then
                            d매입가격 = cls공통.checknull(r("현매입가격"), "D")
                        End If
                        d매입가격세액미분리 = cls작업환경.round_internal_단가(d매입가격 * d세율)
                    End If
                End If
                r.Close()
            Else
                '데이터가 없으면 
                '옵션을 매입금액 0 재고수량=0 
                '자료종류='1' and 거래일자 전표번호='2011-01-01' and 0000
                r.Close()
                ' With no prior movements the stock is 0 and the price comes from the current
                ' voucher line (자료종류 '0'); if that line is missing too, both prices stay 0.
                d재고수량 = 0
                d매입가격 = 0
                d매입가격세액미분리 = 0
                StrSql = "SELECT 수량, 단가, 이전단가, 공급가, 부가세 FROM " & TBLNAME_매입매출장
                StrSql = StrSql & " WHERE 자료종류='0'"
                StrSql = StrSql & " AND 거래일자 = " & str거래일자
                StrSql = StrSql & " AND 전표번호=" & 전표번호
                StrSql = StrSql & " AND 상품코드=?"

                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
                cmd.CommandText = StrSql
                r = cmd.ExecuteReader()
                If r.Read() = True Then
                    ' With VAT charged, 단가 counts as net when 수량 × 단가 equals 공급가 exactly, and as
                    ' inclusive otherwise. E.g. 2 × 1000 with 공급가 2000 gives net 1000 and
                    ' inclusive round_internal_단가(1100); with 공급가 1818 the 1000 is inclusive and
                    ' the net is round_internal_단가(1000 / 1.1). Without VAT, 단가 is net.
                    If cls공통.checknull(r("부가세"), "D") <> 0 Then
                        If (cls공통.checknull(r("수량"), "D") * cls공통.checknull(r("단가"), "D")) = cls공통.checknull(r("공급가"), "D") Then
                            d매입가격 = cls공통.checknull(r("단가"), "D")
                            d매입가격세액미분리 = cls작업환경.round_internal_단가(d매입가격 * d세율)
                        Else
                            d매입가격세액미분리 = cls공통.checknull(r("단가"), "D")
                            d매입가격 = cls작업환경.round_internal_단가(d매입가격세액미분리 / d세율)
                        End If
                    Else
                        d매입가격 = cls공통.checknull(r("단가"), "D")
                        d매입가격세액미분리 = cls작업환경.round_internal_단가(d매입가격 * d세율)
                    End If
                End If
                r.Close()


            End If
            ' The VAT flag picks which of the two prices is returned, and str세액포함여부 reports the
            ' choice as "Y" or "N".
            If Common.g_작업환경.b부가세포함매입단가 = True Then
                d이전매입단가 = d매입가격세액미분리
                str세액포함여부 = "Y"
            Else
                d이전매입단가 = d매입가격
                str세액포함여부 = "N"
            End If
            d이전재고수량 = d재고수량

            get이전매입단가 = True
        Catch ex As Exception
            ' The command is released before rethrowing; the new exception's message holds the
            ' whole original exception text, stack trace included.
            DatabaseManager.resetodbcCmd(cmd, r)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, r)
    End Function
    '전표자료 => 매입매출장이 생성이 된 상태이고
    '전표자료에서 매입단가가 변경된 상태 
    Public Function update이전매입단가(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer, str상품코드 As String) As Boolean
        ' Copies the date-wise purchase price recorded for this voucher line into the ledger's
        ' 이전단가, then recomputes 매출원가 and the card fee fields on that date's voucher headers;
        ' returns True, and any failure is rethrown wrapped.
        update이전매입단가 = False
        Dim cmd As OdbcCommand
        Dim r As OdbcDataReader
        Dim StrSql As String
        Try
            DatabaseManager.setodbcCmd(cmd, r)


            ' MySQL takes JOIN before SET, other databases the UPDATE ... SET ... FROM ... JOIN
            ' form; both alias the ledger as A, so the WHERE appended below fits either.
            Select Case Common.g_작업환경.DB종류
                Case "MYSQL"
                    StrSql = "UPDATE " & TBLNAME_매입매출장 & " A"
                    StrSql = StrSql & " INNER JOIN " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " B"
                    StrSql = StrSql & "    ON A.자료종류='0' AND A.거래일자=B.거래일자 AND A.전표번호=B.전표번호 AND A.상품코드=B.상품코드"
                    ' The inclusive or net column follows the same VAT flag get이전매입단가 uses to
                    ' report prices.
                    If Common.g_작업환경.b부가세포함매입단가 = True Then
                        StrSql = StrSql & " SET A.이전단가=B.매입가격세액미분리"
                    Else
                        StrSql = StrSql & " SET A.이전단가=B.매입가격"
                    End If
                Case Else
                    StrSql = "UPDATE " & TBLNAME_매입매출장
                    If Common.g_작업환경.b부가세포함매입단가 = True Then
                        StrSql = StrSql & " SET 이전단가=B.매입가격세액미분리"
                    Else
                        StrSql = StrSql & " SET 이전단가=B.매입가격"
                    End If

                    StrSql = StrSql & " FROM " & TBLNAME_매입매출장 & " A"
                    StrSql = StrSql & " INNER JOIN " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " B"
                    StrSql = StrSql & "    ON A.자료종류='0' AND A.거래일자=B.거래일자 AND A.전표번호=B.전표번호 AND A.상품코드=B.상품코드"
            End Select
            StrSql = StrSql & " WHERE A.자료종류='0'"
            StrSql = StrSql & " AND A.거래일자=" & cls공통.getStrDate(dt거래일자, True)
            StrSql = StrSql & " AND A.전표번호= " & n전표번호
            StrSql = StrSql & " AND A.상품코드=?"

            ' Only the product code is bound; the date and voucher number are spliced in as
            ' literals.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품코드", If(str상품코드, ""))
            cmd.CommandText = StrSql
            cmd.ExecuteNonQuery()
            '매출원가 (이전단가레 영향을 받는다)
            '매출이익 (매출원가 영향을 받는다)
            Select Case Common.g_작업환경.DB종류
                ' Must run after the 이전단가 update above, since it sums 이전단가 × 수량 over the
                ' sales-type lines (매출, AS선출고, 견적서) of every voucher on that date, not only the
                ' given one. In VAT-inclusive mode the sum is divided by the factor, e.g. 1100 × 3
                ' / 1.1 = 3000.
                Case "MYSQL"
                    StrSql = "UPDATE " & cls전표.TBLNAME_전표 & " A"
                    StrSql = StrSql & " INNER JOIN "
                    StrSql = StrSql & "    (SELECT 입출.거래일자, 입출.전표번호"
                    If Common.g_작업환경.b부가세포함매입단가 = True Then
                        StrSql = StrSql & "        , (SUM( 입출.이전단가 * 입출.수량 ) / " & (Common.g_작업환경.d부가세율 + 100) / 100 & ") AS 매출원가"
                    Else
                        StrSql = StrSql & "        , SUM( 입출.이전단가 * 입출.수량 ) AS 매출원가"
                    End If
                    StrSql = StrSql & "        FROM " & TBLNAME_매입매출장 & " 입출"
                    StrSql = StrSql & "        WHERE 입출.자료종류='0'"
                    StrSql = StrSql & "            AND 입출.거래일자 =" & cls공통.getStrDate(dt거래일자, True)
                    StrSql = StrSql & "            AND 입출.전표종류 IN ('" & cls전표종류.매출 & "','" & cls전표종류.AS선출고 & "','" & cls전표종류.견적서 & "')"
                    StrSql = StrSql & "        GROUP BY 입출.거래일자, 입출.전표번호"
                    StrSql = StrSql & "    ) B"
                    StrSql = StrSql & "    ON A.거래일자=B.거래일자 AND A.전표번호=B.전표번호"
                    StrSql = StrSql & " LEFT JOIN " & cls신용카드.TBLNAME_신용카드 & " C"
                    StrSql = StrSql & "    ON A.카드구분=C.카드구분 AND A.카드번호=C.카드번호"
                    StrSql = StrSql & " SET A.매출원가=B.매출원가"
                    ' A nonzero fee rate on the voucher is kept, and a zero fee is replaced only
                    ' when the card's fixed fee is nonzero.
                    StrSql = StrSql & "    , A.카드수수료율=CASE WHEN A.카드수수료율=0 THEN C.카드수수료 ELSE A.카드수수료율 END"
                    StrSql = StrSql & "    , A.카드수수료=CASE WHEN A.카드수수료=0 AND C.정액수수료<>0 THEN C.정액수수료 ELSE A.카드수수료 END"

                ' Same statement in the UPDATE ... FROM form; with no outer WHERE, the INNER JOIN
                ' to B alone limits it to that date's vouchers that have sales-type lines.
                Case Else
                    StrSql = "UPDATE " & cls전표.TBLNAME_전표
                    StrSql = StrSql & " SET 매출원가=B.매출원가"
                    StrSql = StrSql & "    , 카드수수료율=CASE WHEN A.카드수수료율=0 THEN C.카드수수료 ELSE A.카드수수료율 END"
                    StrSql = StrSql & "    , 카드수수료=CASE WHEN A.카드수수료=0 AND C.정액수수료<>0 THEN C.정액수수료 ELSE A.카드수수료 END"
                    StrSql = StrSql & " FROM " & cls전표.TBLNAME_전표 & " A"
                    StrSql = StrSql & " INNER JOIN "
                    StrSql = StrSql & "    (SELECT 입출.거래일자, 입출.전표번호"
                    If Common.g_작업환경.b부가세포함매입단가 = True Then
                        StrSql = StrSql & "        , (SUM( 입출.이전단가 * 입출.수량 ) / " & (Common.g_작업환경.d부가세율 + 100) / 100 & ") AS 매출원가"
                    Else
                        StrSql = StrSql & "        , SUM( 입출.이전단가 * 입출.수량 ) AS 매출원가"
                    End If
                    StrSql = StrSql & "        FROM " & TBLNAME_매입매출장 & " 입출"
                    StrSql = StrSql & "        WHERE 입출.자료종류='0'"
                    StrSql = StrSql & "            AND 입출.거래일자 =" & cls공통.getStrDate(dt거래일자, True)
                    StrSql = StrSql & "            AND 입출.전표종류 IN ('" & cls전표종류.매출 & "','" & cls전표종류.AS선출고 & "','" & cls전표종류.견적서 & "')"
                    StrSql = StrSql & "        GROUP BY 입출.거래일자, 입출.전표번호"
                    StrSql = StrSql & "    ) B"
                    StrSql = StrSql & "    ON A.거래일자=B.거래일자 AND A.전표번호=B.전표번호"
                    StrSql = StrSql & " LEFT JOIN " & cls신용카드.TBLNAME_신용카드 & " C"
                    StrSql = StrSql & "    ON A.카드구분=C.카드구분 AND A.카드번호=C.카드번호"
            End Select
            ' Cleared because this statement has no ? marker, while the command still holds the
            ' product code from the first update.
            cmd.Parameters.Clear()
            cmd.CommandText = StrSql
            cmd.ExecuteNonQuery()

            update이전매입단가 = True

        Catch ex As Exception
            DatabaseManager.resetodbcCmd(cmd, r)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, r)


    End Function


    '전표자료 => 매입매출장이 생성이 된 상태이고
    '전표자료에서 매입단가가 변경된 상태 
    Public Function update이전매입단가(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer, str상품코드 As String, d매입단가 As Double) As Boolean
        ' Writes the caller's price straight into the voucher line's 이전단가, with no lookup in the
        ' purchase price table and no recomputation of 매출원가.
        update이전매입단가 = False
        Dim cmd As OdbcCommand
        Dim r As OdbcDataReader
        Dim StrSql As String
        Try
            DatabaseManager.setodbcCmd(cmd, r)

            StrSql = " UPDATE " & TBLNAME_매입매출장
            StrSql = StrSql & " SET 이전단가=" & d매입단가
            StrSql = StrSql & " WHERE 자료종류='0'"
            StrSql = StrSql & " AND 거래일자=" & cls공통.getStrDate(dt거래일자, True)
            StrSql = StrSql & " AND 전표번호= " & n전표번호
            StrSql = StrSql & " AND 상품코드=?"

            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품코드", If(str상품코드, ""))
            cmd.CommandText = StrSql
            cmd.ExecuteNonQuery()

            update이전매입단가 = True

        Catch ex As Exception
            DatabaseManager.resetodbcCmd(cmd, r)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, r)
    End Function
    Public Function get단가(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer, str상품코드 As String) As Boolean
        get단가 = False
        Dim cmd As OdbcCommand
        Dim r As OdbcDataReader
        Dim StrSql As String
        ' 단가 is reset first so a missing line leaves it 0; the other fields keep their previous
        ' values, and the method still returns True.
        Try
            단가 = 0
            DatabaseManager.setodbcCmd(cmd, r)

            StrSql = " SELECT 전표종류, 수량, 단가, 공급가, 부가세, 합계금액  FROM " & TBLNAME_매입매출장
            StrSql = StrSql & " WHERE 자료종류='0'"
            StrSql = StrSql & " AND 거래일자=" & cls공통.getStrDate(dt거래일자, True)
            StrSql = StrSql & " AND 전표번호= " & n전표번호
            StrSql = StrSql & " AND 상품코드=?"

            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품코드", If(str상품코드, ""))
            cmd.CommandText = StrSql
            r = cmd.ExecuteReader()
            If r.Read() = True Then
                전표종류 = cls공통.checknull(r("전표종류"), "S")
                수량 = cls공통.checknull(r("수량"), "D")
                단가 = cls공통.checknull(r("단가"), "D")
                공급가 = cls공통.checknull(r("공급가"), "D")
                부가세 = cls공통.checknull(r("부가세"), "D")
                합계금액 = cls공통.checknull(r("합계금액"), "D")
                단가세액포함여부 = "Y"
                ' 단가세액포함여부 ends "Y" only when VAT is charged and 수량 × 단가 differs from 공급가, the
                ' same test get이전매입단가 applies; e.g. 3 × 500 with 공급가 1500 gives "N", with 1364 it
                ' gives "Y".
                If 부가세 = 0 Then
                    단가세액포함여부 = "N"
                End If
                If 부가세 <> 0 And (수량 * 단가 = 공급가) Then
                    단가세액포함여부 = "N"
                End If
            End If
            r.Close()
            get단가 = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(cmd, r)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, r)
    End Function

    Public Enum COL_LIST_매입매출집계표_통합
        상품분류명
        상품제조사
        상품모델명
        상품명
        상품규격
        상품단위
        매입수량
        평균매입단가
        매입금액
        매출수량
        평균매출단가
        매출금액
        매출원가
        매출이익
        매출이익율
        매출이익세액미포함
        매출이익율2
        사업장
        비고
        상품코드
        ''' <summary>
        ''' As the last member COUNT equals the number of members before it, 20, so it can size
        ''' arrays laid out by this enum.
        ''' </summary>
        COUNT
    End Enum
    Public Enum COL_LIST_영업사원별거래내역
        고객담당자
        거래일자
        거래구분
        분류명
        품번
        품명
        수량
        단가
        금액
        거래처코드
        거래처명
        상호
        전화
        주소
        ''' <summary>
        ''' COUNT equals 14, the number of members before it.
        ''' </summary>
        COUNT
    End Enum
    Public Enum COL_LIST_집계표_거래처별_통합
        사업장
        고객담당자
        거래처명
        상품분류명
        상품제조사
        상품모델명
        상품명
        상품규격
        상품단위
        매입수량
        평균매입단가
        매입금액
        매출수량
        평균매출단가
        매출금액
        매출원가
        매출이익
        매출이익율
        매출이익세액미포함
        매출이익율2
        비고
        상품코드
        거래처코드
        ''' <summary>
        ''' COUNT equals 23, the number of members before it.
        ''' </summary>
        COUNT
    End Enum

End Class

''' <summary>
''' Holds filters for ledger searches and the totals a search fills in; New resets both groups.
''' </summary>
Public Class cls매입매출장검색조건
    Public 사업장코드 As String = ""
    Public b통합집계 As Boolean = False
    Public 거래처코드 As String
    Public 거래처명 As String
    Public b거래건별_영업담당 As Boolean = True
    Public b거래처별_영업담당 As Boolean = False
    Public 창고번호 As Integer
    Public 대상창고번호 As Integer  '창고이동품목
    Public 상품코드 As String
    Public 상품명 As String
    Public 상품제조사 As String
    Public 시작일자 As Date
    Public 종료일자 As Date
    Public 재고종류 As String
    Public 전표종류 As String
    Public 검색항목() As String
    Public 검색어 As String
    Public b매입 As Boolean = True
    Public b매출 As Boolean = True
    Public b사업장입고 As Boolean = False
    Public b사업장출고 As Boolean = False
    Public b분류별집계 As Boolean
    Public b최근거래순서 As Boolean
    Public b상품별집계 As Boolean = True
    Public b제조사별집계 As Boolean = False
    Public b위탁출고수량포함 As Boolean = False
    Public b월계표시 As Boolean = True

    '검색 결과 
    Public n자료개수 As Integer
    Public 매입금액합계 As Double
    Public 매출금액합계 As Double
    Public AS선출고합계 As Double
    Public 매출금액합계2 As Double
    Public 매출원가합계 As Double
    Public 매출원가합계2 As Double
    Public 매출손익합계 As Double
    Public 매출손익합계2 As Double
    Public Sub New()
        init조건()
        initResult()
    End Sub
    ''' <summary>
    ''' Resets only the code, warehouse, date, kind and keyword filters; the Boolean options, 거래처명,
    ''' 상품명, 상품제조사 and 검색항목 keep their values.
    ''' </summary>
    Public Sub init조건()
        With Me

            .사업장코드 = ""
            .거래처코드 = ""
            .창고번호 = 0
            .대상창고번호 = 0
            .상품코드 = ""
            ' Parses to Date.MinValue, used for both ends of the range.
            .시작일자 = Date.Parse("0001-01-01")
            .종료일자 = Date.Parse("0001-01-01")
            .재고종류 = ""
            .전표종류 = ""
            .검색어 = ""

        End With
    End Sub

    ''' <summary>
    ''' Zeroes the count and all eight totals, so one object can be reused for another search.
    ''' </summary>
    Public Sub initResult()
        With Me
            .n자료개수 = 0
            .매입금액합계 = 0
            .매출금액합계 = 0
            .AS선출고합계 = 0
            .매출금액합계2 = 0
            .매출원가합계 = 0
            .매출원가합계2 = 0
            .매출손익합계 = 0
            .매출손익합계2 = 0

        End With


    End Sub

End Class

''' <summary>
''' Per-product accumulators of purchase, sales and movement totals, plus derived stock and lowest
''' and highest purchase price; initData zeroes every field, so an instance can be reused.
''' </summary>
Public Class cls상품별이월잔액
    '매입건수합계,매입수량합계, 매입단가합계 , 매입평균단가 매출건수합계, 매출수량 단가, 이전단가 평균단가 
    Public 단가합계 As Double
    Public 매입건수 As Double
    Public 매입수량합계 As Double
    Public 매입단가 As Double
    Public 매출수량합계 As Double
    Public 매출단가 As Double
    Public AS선출고합계 As Double
    Public 재고조정합계 As Double
    Public 재고이동합계 As Double
    Public 자체소모합계 As Double
    Public AS입고합계 As Double
    Public AS출고합계 As Double
    Public AS교체합계 As Double
    Public AS매출합계 As Double
    Public 정상품전환합계 As Double
    Public 데모출입합계 As Double
    Public 위탁출입합계 As Double
    Public 데모입출합계 As Double
    Public 수탁입출합계 As Double
    Public 사업장입고수량합계 As Double
    Public 사업장출고수량합계 As Double
    '계산하려고 하는 변수 
    Public 재고 As Double
    Public 최저매입가 As Double
    Public 최고매입가 As Double
    Public Sub New()
        initData()
    End Sub
    Public Sub initData()
        단가합계 = 0
        매입건수 = 0
        매입수량합계 = 0
        매입단가 = 0
        매출수량합계 = 0
        매출단가 = 0
        AS선출고합계 = 0
        재고조정합계 = 0
        재고이동합계 = 0
        자체소모합계 = 0
        AS입고합계 = 0
        AS출고합계 = 0
        AS교체합계 = 0
        AS매출합계 = 0
        정상품전환합계 = 0
        데모출입합계 = 0
        위탁출입합계 = 0
        데모입출합계 = 0
        수탁입출합계 = 0
        사업장입고수량합계 = 0
        사업장출고수량합계 = 0
        재고 = 0
        최저매입가 = 0
        최고매입가 = 0
    End Sub

End Class
