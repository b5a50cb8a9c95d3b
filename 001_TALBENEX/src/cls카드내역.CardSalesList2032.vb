' Loads card sales history rows for a search window into a FarPoint spreadsheet and totals their
' amounts into the search-condition object. The method builds a two-level SQL statement: an inner
' derived table filters the history table by date, data kind, card type and number, deposit state,
' discard flag and partner-code prefix, and joins the partner master. The outer select joins card
' and bank tables, applies the keyword match, sorts and caps rows at 5000. ODBC parameters are
' positional, so they are added in the order their ? marks appear: card type and number inside the
' derived table first, then the eight keyword values in the outer WHERE.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Partial Public Class cls카드내역

    ''' <summary>
    ''' Returns True when the sheet is filled. On any error the command and reader are reset and a
    ''' new exception carrying only the original message is thrown, so callers get either True or an
    ''' exception.
    ''' </summary>
    Public Function loadSpread카드매출리스트2032(ByRef spread카드매출리스트 As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, ByVal 검색조건 As cls카드내역검색조건) As Boolean

        Dim bln As Boolean = True
        Dim cmd As OdbcCommand
        Dim bf_카드수수료율 As Double '카드구분/이체수수료율 반영
        Dim d거래금액, d입출금액 As Double

        Dim dr As OdbcDataReader
        Dim idx As Integer
        Dim showStr As String
        ' The discard flag goes into the SQL as a literal 'Y' or 'N'.
        Dim b폐기여부 As String = "N"

        If 검색조건.b폐기 Then
            b폐기여부 = "Y"
        End If

        ' Holds " TOP 5000 " for non-MySQL databases and is placed right after SELECT; it stays
        ' empty otherwise.
        Dim DISTINCT As String
        Dim Sub쿼리_사용부속컬럼 As String
        Dim Sub쿼리 As String
        Dim Main쿼리 As String
        Dim Main쿼리_WHERE As String
        ' Holds " LIMIT 5000" for MySQL and is appended after ORDER BY at the end of the
        ' statement.
        Dim Main쿼리_WHERE_OPT As String

        Dim i열 As Integer
        Dim TYPE As String
        Dim decNum As Decimal = 0
        Dim seq_cnt As Integer
        Dim s카드거래종류 As String
        Dim i검색어 As Integer

        Dim d날짜변환 As System.DateTime

        Dim 거래처필드_거래처코드 As String
        Dim 거래처필드_거래처명 As String
        Dim 거래처필드_상호 As String

        Try
            DISTINCT = ""
            Main쿼리_WHERE_OPT = ""
            ' Clears earlier rows and resets the totals before reloading, so the accumulations in
            ' column 0 start from zero.
            spread카드매출리스트.ActiveSheet.RowCount = 0
            검색조건.initResult()

            ' When the partner master lives in a separate database, its column names come from the
            ' field-info object; otherwise fixed column names are used in the join and select
            ' list.
            If g_작업환경.DB분리여부_거래처마스터 Then
                거래처필드_거래처코드 = g_작업환경.m_cls거래처마스터_필드정보.거래처코드
                거래처필드_거래처명 = g_작업환경.m_cls거래처마스터_필드정보.거래처명
                거래처필드_상호 = g_작업환경.m_cls거래처마스터_필드정보.상호
            Else
                거래처필드_거래처코드 = "거래처코드"
                거래처필드_거래처명 = "거래처명"
                거래처필드_상호 = "상호"
            End If

            Call DatabaseManager.setodbcCmd(cmd, dr)
            ' Clearing leftover parameters keeps the positional ? marks aligned with the values
            ' added below.
            cmd.Parameters.Clear()

            '부명령문 작성
            '조건이 거래처일 경우 거래처코드가 숫자로 만 구성되므로 별도로 처리하지 않는다
            '-서브명령문 결과를 보면 조건에 해당하는 row가 가지고 있는 레퍼런스(거래처코드,입출금계좌번호,카드번호)를 모두 반환하므로
            '조건에 맞지 않는 row 도 포함되지만 같은 그룹(레퍼런스)에 속하므로 무방하다
            '주명령문은 서브명령문이 구해준 레퍼런스에 해당하는 모든 데이터를 반환한다

            '1)부 명령문 작성
            Sub쿼리_사용부속컬럼 = ""
            If 검색조건.검색어 <> "" Then
                ' Eight ? marks, one per OR term, matched by the eight values added at the keyword
                ' loop; card name and bank name exist only after the outer joins, so this text is
                ' used in the outer WHERE.
                Sub쿼리_사용부속컬럼 = "(내역.카드번호 like ?" & _
                                 " OR 내역.적요 like ?" & _
                                 " OR 내역.비고 like ?" & _
                                 " OR 내역.거래처코드 like ?" & _
                                 " OR 카드.카드명 like ?" & _
                                 " OR 은행.은행명 like ?" & _
                                 " OR 내역.거래처명 like ?" & _
                                 " OR 내역.상호 like ?" & _
                                 ")"
            End If

            '입금
            Dim Main쿼리_WHERE_입출금여부 As String
            Main쿼리_WHERE_입출금여부 = ""
            ' Example: with same-day deposit off and "all" on, rows are capped with no deposit
            ' filter; with "deposit" on, rows are capped and limited to 'Y'; otherwise only 'N'
            ' rows are returned, uncapped. Same-day deposit mode sets its own filter below and has
            ' no cap.
            If 검색조건.b당일입금 = False Then
                If 검색조건.b전체 = True Then '전체
                    If g_작업환경.DB종류 = "MYSQL" Then
                        Main쿼리_WHERE_OPT = " LIMIT 5000"
                    Else
                        DISTINCT = " TOP 5000 "
                    End If
                Else
                    If 검색조건.b입금 = True Then
                        If g_작업환경.DB종류 = "MYSQL" Then
                            Main쿼리_WHERE_OPT = " LIMIT 5000"
                        Else
                            DISTINCT = " TOP 5000 "
                        End If
                        Main쿼리_WHERE_입출금여부 = "내역.입출금여부='Y'"
                    Else
                        Main쿼리_WHERE_입출금여부 = "내역.입출금여부='N'"
                    End If
                End If
            End If
            Sub쿼리 = "(SELECT 내역.*" &
                     ", 거래처." & 거래처필드_거래처명 & " AS 거래처명" &
                     ", 거래처." & 거래처필드_상호 & " AS 상호"
            Sub쿼리 &= " FROM " & TBLNAME_카드내역 & " 내역"
            Sub쿼리 &= " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 내역.거래처코드=거래처." & 거래처필드_거래처코드

            If 검색조건.b당일입금 Then
                ' Same-day mode matches the related date to the start date only, and forces
                ' deposited rows. The date text comes from ToShortDateString, so its format
                ' follows the current culture.
                Sub쿼리 &= " WHERE 내역.관련일자=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
                Main쿼리_WHERE_입출금여부 = "내역.입출금여부='Y'"
            Else
                ' Inclusive range on the transaction date from start to end date.
                Sub쿼리 &= " WHERE 내역.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT _
                    & " AND 내역.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If

            Sub쿼리 &= " AND 내역.자료종류='0'"

            ' With no card type given, only the sales card kind is read; a card number filter
            ' applies only when a card type is also given.
            If 검색조건.카드구분 = "" Then
                Sub쿼리 &= " AND 내역.카드구분='" & cls카드구분.판매 & "'"
            Else
                Sub쿼리 &= " AND 내역.카드구분=?"
                cmd.Parameters.AddWithValue("@카드구분", 검색조건.카드구분)
                If 검색조건.카드번호 <> "" Then
                    Sub쿼리 &= " AND 내역.카드번호=?"
                    cmd.Parameters.AddWithValue("@카드번호", 검색조건.카드번호)
                End If
            End If

            Sub쿼리 &= " AND 내역.카드거래종류='" & cls카드거래종류.거래 & "'"

            If Main쿼리_WHERE_입출금여부 <> "" Then
                Sub쿼리 &= " AND " & Main쿼리_WHERE_입출금여부
            End If

            Sub쿼리 &= " AND 내역.폐기여부='" & b폐기여부 & "'"

            ' Open-market rows are those whose partner code starts with '$$'; otherwise such rows
            ' are excluded. Under SQL null rules, a row with a null partner code fails both tests.
            If 검색조건.b오픈마켓 Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    Sub쿼리 &= " AND (SUBSTRING(내역.거래처코드,1,2) = '$$'"
                    Sub쿼리 &= " )"
                End With
            Else
                Sub쿼리 &= " AND SUBSTRING(내역.거래처코드,1,2) <> '$$'"
            End If

            ' Closes the parenthesized derived table, which is aliased 내역 in the outer FROM.
            Sub쿼리 &= ")"

            '2)주명령문 작성
            Main쿼리 = "SELECT " & DISTINCT & " 내역.*"
            ' The card master's fee is aliased 카드수수료율2 to keep it apart from the history row's own
            ' rate; column 8 falls back to it.
            Main쿼리 &= " , 카드.카드명, 카드.카드수수료 as 카드수수료율2, 카드.정액수수료, 카드.거래은행코드"
            '은행명 추가
            Main쿼리 &= " , 은행.은행명 as 거래은행명"
            '추가
            Main쿼리 &= " , 내역.거래처코드"
            Main쿼리 &= " , 내역.거래처명"

            Main쿼리 &= " FROM " & Sub쿼리 & " 내역"

            ' The card join needs both card type and card number to match.
            Main쿼리 &= " LEFT JOIN " & cls신용카드.TBLNAME_신용카드 & " as 카드 on 내역.카드구분=카드.카드구분 and 내역.카드번호=카드.카드번호"
            Main쿼리 &= " LEFT JOIN " & cls은행.TBLNAME_은행 & " as 은행 on 카드.거래은행코드=은행.은행코드"

            '주명령문 WHERE-검색어 조건
            Main쿼리_WHERE = ""
            If Sub쿼리_사용부속컬럼 <> "" Then
                If Main쿼리_WHERE <> "" Then Main쿼리_WHERE &= " AND "
                Main쿼리_WHERE &= Sub쿼리_사용부속컬럼
                ' Each value is wrapped in % so every LIKE is a contains-match; the parameter
                ' names are only labels, since ODBC binds by position.
                For i검색어 = 1 To 8
                    cmd.Parameters.AddWithValue("@검색어" & i검색어, "%" & 검색조건.검색어 & "%")
                Next
            End If

            If Main쿼리_WHERE <> "" Then
                Main쿼리 &= " WHERE " & Main쿼리_WHERE
            End If


            '정렬
            Select Case 검색조건.정렬필드
                Case "카드번호"
                    Main쿼리 &= " ORDER BY 내역.카드구분, 내역.카드번호, 내역.거래일자"
                Case "거래일자"
                    Main쿼리 &= " ORDER BY 내역.거래일자, 내역.카드구분, 내역.카드번호"
                Case Else
                    Main쿼리 &= " ORDER BY 내역.카드구분, 내역.카드번호, 내역.거래일자"
            End Select

            ' The MySQL limit must come after ORDER BY, so it is appended last.
            Main쿼리 = Main쿼리 & Main쿼리_WHERE_OPT

            cmd.CommandText = Main쿼리


            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                decNum = Decimal.Zero
                idx = 0
                While dr.Read
                    ' Inserts one sheet row per reader row at the running index.
                    spread카드매출리스트.ActiveSheet.Rows.Add(idx, 1)
                    검색조건.n자료개수 = 검색조건.n자료개수 + 1

                    d거래금액 = CDbl(cls공통.checknull(dr.GetValue(dr.GetOrdinal("거래금액")), "D"))
                    ' Net deposit is the deposit amount minus the card fee, only when the deposit
                    ' is nonzero. Example: 100000 and fee 3000 give 97000; an undeposited 0 stays
                    ' 0.
                    d입출금액 = CDbl(cls공통.checknull(dr.Item("입출금액"), "D"))
                    If d입출금액 <> 0 Then
                        d입출금액 = d입출금액 - CDbl(cls공통.checknull(dr.Item("카드수수료"), "D"))

                    End If

                    decNum = decNum + CDec(d거래금액)
                    bf_카드수수료율 = CDbl(cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드수수료율")), "D"))
                    ' A nonzero related voucher number decides whether columns 16 and 17 are
                    ' shown.
                    seq_cnt = CInt(cls공통.checknull(dr.GetValue(dr.GetOrdinal("관련전표번호")), "N"))

                    s카드거래종류 = Trim(cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드거래종류")), "S"))

                    ' col_count must not exceed the length of strFieldArray, which columns 7 and
                    ' the default case index by column number.
                    For i열 = 0 To col_count - 1

                        showStr = ""
                        TYPE = "C"
                        Select Case i열
                            ' Column 0 is a deposit checkbox and also drives the totals. Deposited
                            ' rows add the gross amount to 입금액 and the net amount to 실입금액, color
                            ' the row, and all other rows add the gross amount to 미입금액.
                            Case 0
                                TYPE = "B"
                                If Trim(cls공통.checknull(dr.GetValue(dr.GetOrdinal("입출금여부")), "S")) = "Y" Then
                                    showStr = "True"
                                    검색조건.d입금액 = 검색조건.d입금액 + d거래금액
                                    검색조건.d실입금액 = 검색조건.d실입금액 + d입출금액
                                    spread카드매출리스트.ActiveSheet.Rows(idx).ForeColor = System.Drawing.Color.LightSkyBlue
                                Else
                                    showStr = "False"
                                    검색조건.d미입금액 = 검색조건.d미입금액 + d거래금액
                                End If
                            Case 1 '삭제
                                TYPE = "B"
                                If Trim(cls공통.checknull(dr.GetValue(dr.GetOrdinal("폐기여부")), "S")) = "Y" Then
                                    showStr = "True"
                                Else
                                    showStr = "False"
                                End If
                            ' Columns 24 and 25 repeat the deposit and discard flags as checkboxes
                            ' without touching the totals.
                            Case 24
                                TYPE = "B"
                                showStr = Trim(cls공통.checknull(dr.GetValue(dr.GetOrdinal("입출금여부")), "S"))
                                If showStr = "Y" Then
                                    showStr = "True"
                                Else
                                    showStr = "False"
                                End If
                            Case 25 '삭제
                                TYPE = "B"
                                showStr = Trim(cls공통.checknull(dr.GetValue(dr.GetOrdinal("폐기여부")), "S"))
                                If showStr = "Y" Then
                                    showStr = "True"
                                Else
                                    showStr = "False"
                                End If
                            Case 2
                                ' Builds "cardname=type=number" text from the joined card name and
                                ' the row's keys.
                                showStr = cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드명")), "S") & _
                                          "=" & cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드구분")), "S") & _
                                          "=" & cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드번호")), "S")
                            Case 3
                                showStr = cls공통.checknull(dr.GetValue(dr.GetOrdinal("거래은행명")), "S") & _
                                                        "=" & cls공통.checknull(dr.GetValue(dr.GetOrdinal("거래은행코드")), "S")

                            Case 5
                                showStr = cls공통.checknull(dr.GetValue(dr.GetOrdinal("거래처명")), "S") & _
                                          "=" & cls공통.checknull(dr.GetValue(dr.GetOrdinal("거래처코드")), "S")
                            Case 7
                                showStr = cls작업환경.format_internal(CDbl(cls공통.checknull(dr.Item(strFieldArray(i열)), "D")))

                            Case 8
                                ' Uses the row's own fee rate; when it is 0, the card master's fee
                                ' is shown instead. Example: row rate 0 and card fee 2.5 show
                                ' "2.5".
                                bf_카드수수료율 = CDbl(cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드수수료율")), "D"))
                                If bf_카드수수료율 = 0 Then '이체는 제반개체에서 이체수수료율을 직접 체크하여 계산한다
                                    bf_카드수수료율 = CDbl(cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드수수료율2")), "D"))
                                End If
                                showStr = CStr(bf_카드수수료율)   '카드구분/이체수수료율 반영
                            Case 10
                                showStr = ""
                            Case 12
                                showStr = ""
                            Case 14 's입출금액
                                ' Recomputed the same way as above, so the column shows the net
                                ' deposit, or blank when it is 0.
                                d입출금액 = CDbl(cls공통.checknull(dr.Item("입출금액"), "D"))
                                If d입출금액 <> 0 Then
                                    d입출금액 = d입출금액 - CDbl(cls공통.checknull(dr.Item("카드수수료"), "D"))
                                End If
                                showStr = ""
                                If d입출금액 <> 0 Then
                                    showStr = cls작업환경.format_internal(d입출금액)
                                End If
                            Case 15
                                ' d입출금액 is reused here as scratch for the card fee; a zero fee
                                ' shows blank.
                                d입출금액 = CDbl(cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드수수료")), "D"))
                                showStr = ""
                                If d입출금액 <> 0 Then
                                    showStr = cls작업환경.format_internal(d입출금액)
                                End If
                            Case 16
                                showStr = Trim(cls공통.checknull(dr.GetValue(dr.GetOrdinal("관련일자")), "S"))
                                If seq_cnt <> 0 Then
                                    ' Parsing uses the current culture, and runs only when a
                                    ' related voucher exists; otherwise the cell is blank.
                                    d날짜변환 = System.DateTime.Parse(showStr)
                                    showStr = d날짜변환.ToShortDateString
                                Else
                                    showStr = ""
                                End If
                            Case 17
                                showStr = ""
                                If seq_cnt <> 0 Then
                                    showStr = CStr(seq_cnt)
                                End If
                            Case 18
                                showStr = Trim(cls공통.checknull(dr.GetValue(dr.GetOrdinal("전표번호")), "S"))
                            Case Else
                                If strFieldArray(i열) <> "" Then
                                    showStr = cls공통.checknull(dr.GetValue(dr.GetOrdinal(strFieldArray(i열))), "S")
                                End If
                        End Select
                        ' Checkbox-type cells take the "True"/"False" text through Formula; all
                        ' other cells get plain Text.
                        If TYPE = "B" Then
                            spread카드매출리스트.ActiveSheet.Cells(idx, i열).Formula = showStr
                        Else
                            spread카드매출리스트.ActiveSheet.Cells(idx, i열).Text = showStr
                        End If
                    Next

                    idx = idx + 1
                End While
            End If
            dr.Close()
        Catch ex As Exception
            bln = False
            ' The error path resets here and rethrows, so the reset after the Try block runs only
            ' on success.
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.Message)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, dr)
        Return bln
    End Function


End Class
