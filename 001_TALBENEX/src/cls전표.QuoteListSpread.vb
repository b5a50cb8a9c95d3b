' Fills a FarPoint spreadsheet with a list of slips (전표) matching the criteria in a cls전표검색조건,
' built as one parameterised ODBC query and read into a DataTable. Slip-level filters (date, type,
' payment kind, sales contact, discard flag) go into a derived table, while keyword filters go
' into an outer WHERE over the joined type, account, customer and, optionally, line-item and
' product tables. Each result row then becomes one sheet row of 22 columns, with per-column
' formatting and colouring. The progress bar is driven during the fill, and the sheet is disabled
' and hidden while it runs, then restored. The caller gets False if anything throws.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Partial Public Class cls전표

    '전표종류 필드
    '-------------------

#Region "견적서 관련 필드"


#End Region

    ''' <summary>
    ''' Returns True unless an exception occurs. On success, 검색조건.n전표개수 holds the number of rows
    ''' loaded; on failure it stays 0 and an error message is shown under screen id scrid.
    ''' </summary>
    Public Function loadSpread견적서리스트(ByVal scrid As String, ByRef pb1 As ProgressBar, ByRef spread견적서 As FpSpread, ByRef 검색조건 As cls전표검색조건, Optional ByVal b폐기여부 As Boolean = False) As Boolean

        Dim sCmd As OdbcCommand
        Dim sDR As OdbcDataReader
        Dim da As New OdbcDataAdapter
        Dim dr As DataRow
        Dim dt As New DataTable

        Dim i As Integer, n As Integer

        Dim strdate As String = "", strDate2 As String
        Dim str폐기여부 As String
        Dim tStr As String

        Dim prm검색어 As New ArrayList
        Dim prm전표조건 As New ArrayList
        Dim prm As Object

        ' Defaults to success; only the Catch block turns it False.
        loadSpread견적서리스트 = True

        Try
            str폐기여부 = "N"
            If b폐기여부 Then
                str폐기여부 = "Y"
            End If
            ' The sheet is disabled and emptied, then DoEvents lets the cleared grid repaint
            ' before the possibly slow query runs.
            spread견적서.Enabled = False
            spread견적서.ActiveSheet.RowCount = 0
            System.Windows.Forms.Application.DoEvents()

            검색조건.n전표개수 = 0

            ' The command and reader come from DatabaseManager and are handed back through
            ' resetodbcCmd at the end of the method.
            DatabaseManager.setodbcCmd(sCmd, sDR)

            Dim str검색어 As String = ""
            Dim str전표from As String = ""
            Dim strTop As String = ""

            Dim strLimit_end As String = ""

            '검색조건
            '-------------------
            Dim str전표조건 As String = ""

            ' A 거래일자 in year 1 is the unset DateTime value, meaning no date filter. In that case
            ' the result is capped at 1000 rows, with LIMIT at the end for MySQL and TOP after
            ' SELECT for other databases.
            If 검색조건.거래일자.Year = 1 Then
                If Common.g_작업환경.DB종류 = "MYSQL" Then
                    strTop = ""
                    strLimit_end = " LIMIT 1000"
                Else
                    strTop = " TOP 1000"
                    strLimit_end = ""
                End If

            Else
                If str전표조건 <> "" Then
                    str전표조건 &= " and "
                End If
                strdate = 검색조건.거래일자.ToShortDateString
                ' The registration and modification dates are compared with "< end date + 1 day",
                ' so every time on the end day is included. For an end date D the test becomes "<
                ' D+1".
                strDate2 = 검색조건.종료일자.AddDays(1).ToShortDateString

                If 검색조건.등록일자기준 Then
                    str전표조건 &= " 전표.등록일자 >=" & DatabaseManager.DATE_QT & strdate & DatabaseManager.DATE_QT & " and 전표.등록일자 <" & DatabaseManager.DATE_QT & strDate2 & DatabaseManager.DATE_QT
                ElseIf 검색조건.수정일자기준 Then
                    str전표조건 &= " 전표.최종수정일자 >=" & DatabaseManager.DATE_QT & strdate & DatabaseManager.DATE_QT & " and 전표.최종수정일자 <" & DatabaseManager.DATE_QT & strDate2 & DatabaseManager.DATE_QT
                ElseIf 검색조건.거래일자 = 검색조건.종료일자 Then
                    str전표조건 &= " 전표.거래일자=" & DatabaseManager.DATE_QT & 검색조건.거래일자.ToShortDateString & DatabaseManager.DATE_QT
                Else
                    str전표조건 &= " 전표.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.거래일자.ToShortDateString & DatabaseManager.DATE_QT & " and 전표.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT
                End If

                strTop = ""
                strLimit_end = ""

            End If


            ' Each "?" appended here is matched by exactly one "%term%" value added to prm검색어
            ' right after it. This keeps the positional ODBC parameters aligned with their
            ' placeholders.
            If 검색조건.str검색어 <> "" Then
                If str검색어 <> "" Then
                    str검색어 &= " and "
                End If
                str검색어 &= "("

                ' With space splitting, every word gets its own parenthesised OR-group over all
                ' searchable columns, and the groups are joined by OR or AND. For example, two
                ' words with 검색어_OR off give "((…word1…) and (…word2…))", so a slip must match
                ' both words somewhere.
                If 검색조건.검색어_공백분리 Then
                    For i = 0 To UBound(검색조건.strList검색어)
                        If i <> 0 Then
                            If 검색조건.검색어_OR Then
                                str검색어 &= " or "
                            Else
                                str검색어 &= " and "
                            End If
                        End If
                        str검색어 &= "("
                        str검색어 &= " 전표.계정코드 like ?"
                        prm검색어.Add("%" & 검색조건.strList검색어(i) & "%")
                        str검색어 &= " or 전표.적요 like ?"
                        prm검색어.Add("%" & 검색조건.strList검색어(i) & "%")
                        str검색어 &= " or 전표.거래처코드 like ?"
                        prm검색어.Add("%" & 검색조건.strList검색어(i) & "%")
                        str검색어 &= " or 전표.비고 like ?"
                        prm검색어.Add("%" & 검색조건.strList검색어(i) & "%")
                        str검색어 &= " or 계정.계정명 like ?"
                        prm검색어.Add("%" & 검색조건.strList검색어(i) & "%")

                        ' The customer-name column is searched only when the customer master field
                        ' info names one. Otherwise the 거래처 alias is not joined at all (see the
                        ' join built further down).
                        With Common.g_작업환경.m_cls거래처마스터_필드정보
                            If .거래처명 <> "" Then
                                str검색어 &= " or 거래처." & .거래처명 & " like ?"
                                prm검색어.Add("%" & 검색조건.strList검색어(i) & "%")
                            End If
                        End With

                        str검색어 &= " or 종류.전표종류명 like ?"
                        prm검색어.Add("%" & 검색조건.strList검색어(i) & "%")

                        ' Product and line-item columns are searched only when 품목포함검색 is set,
                        ' because only then are the 수불 and 상품 tables joined.
                        If 검색조건.품목포함검색 Then
                            With Common.g_작업환경.m_cls상품마스터_필드정보
                                If .상품코드 <> "" Then
                                    str검색어 &= " or 상품." & .상품코드 & " like ?"
                                    prm검색어.Add("%" & 검색조건.strList검색어(i) & "%")
                                End If
                                If .상품제조사 <> "" Then
                                    str검색어 &= " or 상품." & .상품제조사 & " like ?"
                                    prm검색어.Add("%" & 검색조건.strList검색어(i) & "%")
                                End If
                                If .상품모델명 <> "" Then
                                    str검색어 &= " or 상품." & .상품모델명 & " like ?"
                                    prm검색어.Add("%" & 검색조건.strList검색어(i) & "%")
                                End If
                                If .상품명 <> "" Then
                                    str검색어 &= " or 상품." & .상품명 & " like ?"
                                    prm검색어.Add("%" & 검색조건.strList검색어(i) & "%")
                                End If
                            End With
                            str검색어 &= " or 수불.비고 like ?"
                            prm검색어.Add("%" & 검색조건.strList검색어(i) & "%")
                        End If
                        str검색어 &= ")"

                    Next i

                Else
                    str검색어 &= " 전표.계정코드 like ?"
                    prm검색어.Add("%" & 검색조건.str검색어 & "%")
                    str검색어 &= " or 전표.적요 like ?"
                    prm검색어.Add("%" & 검색조건.str검색어 & "%")
                    str검색어 &= " or 전표.거래처코드 like ?"
                    prm검색어.Add("%" & 검색조건.str검색어 & "%")
                    str검색어 &= " or 전표.비고 like ?"
                    prm검색어.Add("%" & 검색조건.str검색어 & "%")
                    str검색어 &= " or 계정.계정명 like ?"
                    prm검색어.Add("%" & 검색조건.str검색어 & "%")

                    With Common.g_작업환경.m_cls거래처마스터_필드정보
                        If .거래처명 <> "" Then
                            str검색어 &= " or 거래처." & .거래처명 & " like ?"
                            prm검색어.Add("%" & 검색조건.str검색어 & "%")
                        End If
                    End With

                    str검색어 &= " or 종류.전표종류명 like ?"
                    prm검색어.Add("%" & 검색조건.str검색어 & "%")

                    If 검색조건.품목포함검색 Then
                        With Common.g_작업환경.m_cls상품마스터_필드정보
                            If .상품코드 <> "" Then
                                str검색어 &= " or 상품." & .상품코드 & " like ?"
                                prm검색어.Add("%" & 검색조건.str검색어 & "%")
                            End If
                            If .상품제조사 <> "" Then
                                str검색어 &= " or 상품." & .상품제조사 & " like ?"
                                prm검색어.Add("%" & 검색조건.str검색어 & "%")
                            End If
                            If .상품모델명 <> "" Then
                                str검색어 &= " or 상품." & .상품모델명 & " like ?"
                                prm검색어.Add("%" & 검색조건.str검색어 & "%")
                            End If
                            If .상품명 <> "" Then
                                str검색어 &= " or 상품." & .상품명 & " like ?"
                                prm검색어.Add("%" & 검색조건.str검색어 & "%")
                            End If
                        End With
                        str검색어 &= " or 수불.비고 like ?"
                        prm검색어.Add("%" & 검색조건.str검색어 & "%")
                    End If
                End If

                str검색어 &= ")"
            End If

            ' An empty type or "0" means all slip types.
            If 검색조건.전표종류 <> "" And 검색조건.전표종류 <> "0" Then
                If str전표조건 <> "" Then
                    str전표조건 &= " and "
                End If
                str전표조건 &= " 전표.전표종류=?"
                prm전표조건.Add(검색조건.전표종류)
            End If

            ' Each ticked payment kind adds a "non-zero amount" test, all joined with AND. Ticking
            ' cash and card therefore keeps only slips with both amounts non-zero.
            If 검색조건.현금 Then
                If str전표조건 <> "" Then
                    str전표조건 &= " and "
                End If
                str전표조건 &= " 전표.현금금액 <> 0"
            End If
            If 검색조건.은행 Then
                If str전표조건 <> "" Then
                    str전표조건 &= " and "
                End If
                str전표조건 &= " 전표.은행금액 <> 0"
            End If
            If 검색조건.카드 Then
                If str전표조건 <> "" Then
                    str전표조건 &= " and "
                End If
                str전표조건 &= " 전표.카드금액 <> 0"
            End If
            If 검색조건.어음 Then
                If str전표조건 <> "" Then
                    str전표조건 &= " and "
                End If
                str전표조건 &= " 전표.어음금액 <> 0"
            End If
            If 검색조건.외상 Then
                If str전표조건 <> "" Then
                    str전표조건 &= " and "
                End If
                str전표조건 &= " 전표.외상금액 <> 0"
            End If

            If 검색조건.str영업담당자 <> "" Then
                If str전표조건 <> "" Then
                    str전표조건 &= " and "
                End If
                str전표조건 &= " 전표.고객담당자=?"
                prm전표조건.Add(검색조건.str영업담당자)
            End If

            ' The discard-flag test is always appended, so the derived table's WHERE is never
            ' empty. It selects either live ("N") or discarded ("Y") slips, never both.
            If str전표조건 <> "" Then
                str전표조건 &= " and "
            End If
            str전표조건 &= " 전표.폐기여부='" & str폐기여부 & "'"

            ' Slip-level filters run inside this derived table before any join. The keyword filter
            ' stays in the outer query because it refers to joined tables.
            str전표from = "(SELECT 전표.* FROM " & TBLNAME_전표 & " 전표 WHERE " & str전표조건 & ")"


            If str검색어 <> "" Then
                str검색어 = " where " & str검색어
            End If


            ' If no customer-name field is configured, an empty literal is selected instead. This
            ' way the 거래처명 column still exists for column 9 below.
            Dim strField거래처명 As String = ""
            Dim str거래처join As String = ""
            With Common.g_작업환경.m_cls거래처마스터_필드정보
                If .거래처명 <> "" Then
                    strField거래처명 = ",거래처." & .거래처명 & " as 거래처명"
                    str거래처join = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 전표.거래처코드=거래처." & .거래처코드
                Else
                    strField거래처명 = ",'' as 거래처명"
                End If
            End With

            ' tStr keeps the keyword WHERE clause while str검색어 is reused to build the full
            ' statement.
            tStr = str검색어

            str검색어 = "select " & strTop
            ' Joining line items can return one slip several times, once per matching line, so
            ' DISTINCT collapses them back to one row per slip.
            If 검색조건.품목포함검색 Then
                str검색어 &= " distinct "
            End If
            str검색어 &= " 전표.*, 종류.전표종류명, 계정.계정명"

            '거래처명  --------------------
            str검색어 &= strField거래처명
            'End of "거래처명  --------------------
            str검색어 &= " from " & str전표from & " as 전표"
            str검색어 &= " left join " & cls전표종류.TBLNAME_전표종류 & " as 종류 on 전표.전표종류=종류.전표종류 "
            str검색어 &= " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 전표.계정코드=계정.계정코드 "

            If 검색조건.품목포함검색 Then
                str검색어 &= " left join " & cls매입매출장.TBLNAME_매입매출장 & " 수불"
                ' Only line rows with 자료종류 '0' that share the slip's trade date and slip number
                ' are joined.
                str검색어 &= "    on 수불.자료종류='0' and 전표.거래일자=수불.거래일자 and 전표.전표번호=수불.전표번호"
                With Common.g_작업환경.m_cls상품마스터_필드정보
                    str검색어 &= " left join " & cls상품마스터.TBLNAME_상품마스터 & " 상품"
                    If .상품코드 <> "" Then
                        str검색어 &= "    on 수불.상품코드=상품." & .상품코드
                    Else
                        ' With no product-code field configured, the product join matches nothing
                        ' but keeps the 상품 alias valid.
                        str검색어 &= "    on 1=0"
                    End If
                End With
            End If
            str검색어 &= str거래처join

            str검색어 &= tStr

            ' The ORDER BY comes before the MySQL LIMIT, so the 1000 rows kept are the earliest by
            ' trade date and slip number.
            str검색어 &= " order by 전표.거래일자, 전표.전표번호" & strLimit_end


            sCmd.CommandText = str검색어

            ' The slip-condition values are bound first because their placeholders sit in the
            ' derived table in the FROM clause, ahead of the keyword placeholders in the outer
            ' WHERE.
            sCmd.Parameters.Clear()
            For Each prm In prm전표조건
                sCmd.Parameters.Add(New OdbcParameter("?", prm))
            Next
            For Each prm In prm검색어
                sCmd.Parameters.Add(New OdbcParameter("?", prm))
            Next

            da.SelectCommand = sCmd
            da.Fill(dt)

            pb1.Minimum = 0
            pb1.Maximum = 100
            pb1.Value = 0

            Dim 전표대상금액 As Double = 0

            ' The sheet stays hidden while rows are added and is shown again at the end whether or
            ' not an error occurred.
            spread견적서.Visible = False

            '공통
            '-------------------
            Dim lastRow As Integer = dt.Rows.Count
            Dim shtRow As Integer = 0
            Dim j As Integer
            Dim strValue As String
            Dim iType As String

            Dim str전표종류 As String


            For n = 0 To dt.Rows.Count - 1
                ' The bar updates only when the integer percentage is a multiple of 10. With 250
                ' rows, n = 25 gives 10%, but n = 26 also rounds to 10, so neighbouring rows can
                ' repeat the same update and DoEvents call.
                If CInt(CDbl(n) / CDbl(lastRow) * 100) Mod 10 = 0 Then
                    pb1.Value = CInt(CDbl(n) / CDbl(lastRow) * 100)
                    System.Windows.Forms.Application.DoEvents()
                End If
                dr = dt.Rows.Item(n)
                ' shtRow always equals the rows added so far, so each result row is appended at
                ' the bottom.
                spread견적서.ActiveSheet.AddRows(shtRow, 1)
                ' Columns 0–21 are filled in order; the field behind each column comes from
                ' strFieldArray_견적서(j).
                For j = 0 To 21
                    strValue = ""
                    iType = "C"
                    Select Case j
                    ' Flag columns read "Y" as True and any other value, including null, as False.
                    ' They are written through SetFormula rather than as cell text.
                    Case 0, 1, 2 'checkbox
                        '--------------------
                        strValue = cls공통.checknull(dr.Item(strFieldArray_견적서(j)), "S")
                        If strValue = "Y" Then
                            strValue = "True"
                        Else
                            strValue = "False"
                        End If
                        iType = "B"
                    Case 3, 5 '일자
                        '--------------------
                        strValue = cls공통.checknull(dr.Item(strFieldArray_견적서(j)), "S")
                        If strValue <> "" Then
                            ' The "u" format gives "yyyy-MM-dd HH:mm:ssZ", and removing Z leaves a
                            ' sortable date-time string. An empty value stays blank.
                            strValue = Date.Parse(strValue).ToString("u").Replace("Z", "")
                        End If
                    Case 8 '전표번호
                        strValue = cls공통.checknull(dr.Item(strFieldArray_견적서(j)), "S")

                        ' A non-zero previous slip number marks a revised slip, which gets the
                        ' revised-slip background on this cell.
                        If CInt(dr.Item("이전전표번호")) <> 0 Then
                            spread견적서.ActiveSheet.Cells(shtRow, j).BackColor = 색상_수정전표_배경
                        End If

                    Case 9 '거래처명
                        ' Customer and type columns show "name=value", with the value taken from
                        ' the column's mapped field.
                        strValue = cls공통.checknull(dr.Item("거래처명"), "S") & "=" & cls공통.checknull(dr.Item(strFieldArray_견적서(j)), "S")

                    Case 10 '전표종류명
                        strValue = cls공통.checknull(dr.Item("전표종류명"), "S") & "=" & cls공통.checknull(dr.Item(strFieldArray_견적서(j)), "S")

                        str전표종류 = cls공통.checknull(dr.Item("전표종류"), "S")
                        ' When the slip type code equals cls전표종류.견적서, the whole row's foreground is
                        ' coloured, not just this cell.
                        Select Case str전표종류
                            Case cls전표종류.견적서
                                spread견적서.ActiveSheet.Rows(shtRow).ForeColor = 색상_견적서_전경
                        End Select

                    Case 12, 13, 14 '금액
                        '--------------------
                        strValue = cls작업환경.format_internal(CDbl(cls공통.checknull(dr.Item(strFieldArray_견적서(j)), "D")))
                    ' Column 17 is filled only for sales and AS advance-shipment slips, with
                    ' supply amount minus cost of sales. For example, 1000 − 800 = 200, shown in
                    ' red; a loss shows in blue and zero in black. For other slip types the cell
                    ' stays blank.
                    Case 17
                        Dim 전표종류 As String = cls공통.checknull(dr.Item("전표종류"), "S")
                        Select Case 전표종류
                            Case cls전표종류.매출, cls전표종류.AS선출고
                                전표대상금액 = CDbl(cls공통.checknull(dr.Item("공급가액"), "D")) - CDbl(cls공통.checknull(dr.Item("매출원가"), "D"))
                                strValue = cls작업환경.format_internal(전표대상금액)
                                If 전표대상금액 > 0 Then
                                    spread견적서.ActiveSheet.Cells(shtRow, j).ForeColor = Color.Red
                                ElseIf 전표대상금액 < 0 Then
                                    spread견적서.ActiveSheet.Cells(shtRow, j).ForeColor = Color.Blue
                                Else
                                    spread견적서.ActiveSheet.Cells(shtRow, j).ForeColor = Color.Black
                                End If
                        End Select

                    ' Columns whose mapped field name is blank are left empty.
                    Case Else
                        If Trim(strFieldArray_견적서(j)) <> "" Then
                            strValue = cls공통.checknull(dr.Item(strFieldArray_견적서(j)), "S")
                        End If
                    End Select
                    If iType = "B" Then
                        spread견적서.ActiveSheet.SetFormula(shtRow, j, strValue)
                    Else
                        spread견적서.ActiveSheet.Cells(shtRow, j).Text = strValue
                    End If
                Next
                shtRow += 1
            Next n

            검색조건.n전표개수 = lastRow

        Catch e As Exception
            DatabaseManager.resetodbcCmd(sCmd, sDR)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
            loadSpread견적서리스트 = False
        End Try

        ' This runs after both success and failure, so the command is reset and the sheet is
        ' re-enabled and shown in every case.
        DatabaseManager.resetodbcCmd(sCmd, sDR)
        spread견적서.Enabled = True
        spread견적서.Visible = True
    End Function

    '기본정보
    '----------------

End Class
