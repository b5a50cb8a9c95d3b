' Loads one customer's purchase and sales lines for a date range into a FarPoint spread sheet. The
' caller first sets the public filter fields (customer code, start and end date, optional search
' text, tax-exclusive flag) and then calls loadSpread매입매출현황. That method builds an ODBC query over
' the ledger table joined with the product master and voucher tables, fills a DataSet and copies
' each row into the sheet. While copying, it uses the public per-line fields as scratch state and
' adds up purchase and sales totals. After each sales or pre-shipment voucher that carries a
' freight charge, it inserts an extra freight line.
Imports System.Data.Odbc

Public Class cls거래처별매입매출현황
    Public 거래처코드 As String
    Public 거래처명 As String
    Public dt시작일자 As DateTime
    Public dt종료일자 As DateTime
    ''' <summary>
    ''' When True, amounts come from the 공급가 column instead of 합계금액, and VAT-inclusive unit prices
    ''' are divided back to net during loading.
    ''' </summary>
    Public b세액미포함금액사용 As Boolean = False
    ''' <summary>
    ''' When not empty, this text is wrapped as %text% and matched with LIKE against the product
    ''' code, name and spec columns, with the matches joined by OR.
    ''' </summary>
    Public 검색어 As String
    Public 거래일자 As DateTime
    Public 전표번호 As Integer
    Public 전표종류 As String
    Public 전표종류명 As String
    Public 상품코드 As String
    Public 상품명 As String
    Public 상품규격 As String
    Public 비고 As String
    Public 매입수량 As Double
    Public 매입단가 As Double
    Public 매입금액 As Double
    Public 매출수량 As Double
    Public 매출단가 As Double
    Public 매출금액 As Double
    ''' <summary>
    ''' init합계금액 resets these at the start of each load, and they are summed only from the per-line
    ''' amounts, so freight lines never add to them.
    ''' </summary>
    Public 매입합계금액 As Double
    Public 매출합계금액 As Double
    '--------------------------------------------------------------------------------------
    Public n자료개수 As Double
    ''' <summary>
    ''' These are sheet column indexes. COL_COUNT must stay one more than the highest index, because
    ''' it sizes strFieldList and bounds the per-row column loop.
    ''' </summary>
    Public Const COL_거래일자 As Integer = 0
    Public Const COL_전표번호 As Integer = 1
    Public Const COL_전표종류 As Integer = 2
    Public Const COL_상품명 As Integer = 3
    Public Const COL_상품코드 As Integer = 4
    Public Const COL_상품규격 As Integer = 5
    Public Const COL_매입수량 As Integer = 6
    Public Const COL_매입단가 As Integer = 7
    Public Const COL_매입금액 As Integer = 8
    Public Const COL_매출수량 As Integer = 9
    Public Const COL_매출단가 As Integer = 10
    Public Const COL_매출금액 As Integer = 11
    Public Const COL_비고 As Integer = 12
    Public Const COL_COUNT As Integer = 13

    ''' <summary>
    ''' Indexed by the COL_ constants. For columns the load loop does not format itself, the entry
    ''' is used as the DataRow column name, so it must match a result column or alias.
    ''' </summary>
    Public strFieldList(COL_COUNT - 1) As String

    Public Sub New()
        strFieldList(COL_거래일자) = "거래일자"
        strFieldList(COL_전표번호) = "전표번호"
        strFieldList(COL_전표종류) = "전표종류"
        strFieldList(COL_상품명) = "상품명"
        strFieldList(COL_상품코드) = "상품코드"
        strFieldList(COL_상품규격) = "상품규격"
        strFieldList(COL_매입수량) = "매입수량"
        strFieldList(COL_매입단가) = "매입단가"
        strFieldList(COL_매입금액) = "매입금액"
        strFieldList(COL_매출수량) = "매출수량"
        strFieldList(COL_매출단가) = "매출단가"
        strFieldList(COL_매출금액) = "매출금액"
        strFieldList(COL_비고) = "비고"
    End Sub

    ''' <summary>
    ''' Called before every row, so a row fills only its purchase side or its sales side while the
    ''' other side stays zero and prints blank.
    ''' </summary>
    Public Sub init수량금액()
        매입수량 = 0.0
        매입단가 = 0.0
        매입금액 = 0.0

        매출수량 = 0.0
        매출단가 = 0.0
        매출금액 = 0.0
    End Sub

    Public Sub init합계금액()
        매입합계금액 = 0.0
        매출합계금액 = 0.0
    End Sub

    ''' <summary>
    ''' Returns True on success, or False when the query gate refuses or an exception is caught.
    ''' With b최근거래조회 the result is limited to the newest 100 lines in descending order.
    ''' </summary>
    Public Function loadSpread매입매출현황(ByVal scrid As String, ByVal spread매입매출현황 As FarPoint.Win.Spread.FpSpread,
                                    Optional ByVal b최근거래조회 As Boolean = False) As Boolean

        Dim ODBCCmd As OdbcCommand
        Dim odbcDR As OdbcDataReader
        Dim strSELECT As String
        Dim strTopLine As String = ""
        Dim strLimitLine As String = ""
        Dim temp As String
        Dim strWhere As String
        Dim str상품코드필드 As String
        Dim n검색조건수 As Integer = 0

        Dim row As Long
        Dim n다음Field As Long
        Dim rowData As DataRow
        Dim d부가세율 As Double
        ' Turns the VAT percent into a divisor: a rate of 10 gives (10+100)/100 = 1.1, so a
        ' VAT-inclusive unit price of 11000 becomes 10000 before rounding.
        d부가세율 = (Common.g_작업환경.d부가세율 + 100) / 100

        Dim da As New OdbcDataAdapter
        Dim ds As New DataSet

        Dim strOther As String
        Dim strEtc As String

        Dim 전표번호 As String
        Dim 거래일자 As String
        Dim 전표종류 As String
        Dim 운반비 As Double
        Dim 운반비부담 As String
        Dim 전표합계금액 As Double
        Dim n운반비라인수 As Long
        Dim str전표종류 As String
        Dim d운반비 As Double

        loadSpread매입매출현황 = True
        Try
            ' The body runs exactly once, because the loop condition is always false.
            Do 'once
                ' When the gate refuses, the function returns False before any ODBC command has
                ' been set up.
                If DatabaseManager.g_canDoQuery(scrid) = False Then
                    MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                    loadSpread매입매출현황 = False
                    Exit Function
                End If

                Call DatabaseManager.setodbcCmd(ODBCCmd, odbcDR)
                ' The "?" markers are positional, so parameters must be added in the order the
                ' markers appear in the SQL text: customer code first, then one search term per
                ' LIKE.
                ODBCCmd.Parameters.Clear()

                strWhere = ""

                ' With a separate product master, column names come from configuration and only
                ' configured columns are selected and searched. Missing name or spec columns are
                ' selected as empty strings under the same aliases, so later reads by alias still
                ' find a column.
                If Common.g_작업환경.DB분리여부_상품마스터 Then
                    With Common.g_작업환경.m_cls상품마스터_필드정보
                        If .상품코드 <> "" Then
                            str상품코드필드 = .상품코드
                            If Not 검색어 = "" Then
                                If Not (strWhere = "") Then
                                    strWhere = strWhere & " OR "
                                End If
                                strWhere = strWhere & " 상품." & .상품코드 & " LIKE ?"
                                ' Each LIKE marker is counted here so that exactly that many
                                ' search parameters are added later.
                                n검색조건수 = n검색조건수 + 1
                            End If
                        Else
                            str상품코드필드 = ""
                        End If

                        If .상품명 <> "" Then
                            strEtc = ", 상품." & .상품명 & " as " & "상품명"
                            If Not 검색어 = "" Then
                                If Not (strWhere = "") Then
                                    strWhere = strWhere & " OR "
                                End If
                                strWhere = strWhere & " 상품." & .상품명 & " LIKE ?"
                                n검색조건수 = n검색조건수 + 1
                            End If
                        Else
                            strEtc = ", " & "''" & " as " & "상품명"
                        End If

                        If .상품규격 <> "" Then
                            strEtc = strEtc & ", 상품." & .상품규격 & " as " & "상품규격"
                            If Not 검색어 = "" Then
                                If Not (strWhere = "") Then
                                    strWhere = strWhere & " OR "
                                End If
                                strWhere = strWhere & " 상품." & .상품규격 & " LIKE ?"
                                n검색조건수 = n검색조건수 + 1
                            End If
                        Else
                            strEtc = strEtc & ", " & "''" & " as " & "상품규격"
                        End If

                        ' The parentheses keep the OR-ed search terms from mixing with the AND
                        ' filters they are appended to.
                        If Not (strWhere = "") Then
                            strWhere = "(" & strWhere & ")"
                        End If
                    End With
                Else
                    str상품코드필드 = "상품코드"
                    strEtc = ",상품.상품명, 상품.상품규격"
                    ' With the fixed schema there are always three LIKE markers, so the count is
                    ' set to 3 directly.
                    If Not 검색어 = "" Then
                        strWhere = "(상품.상품명 LIKE ?"
                        strWhere = strWhere & " OR 상품.상품규격 LIKE ?"
                        strWhere = strWhere & " OR 상품.상품코드 LIKE ?"
                        strWhere = strWhere & ")"
                        n검색조건수 = 3
                    End If
                End If

                strSELECT = "SELECT 입출.*"
                ' MySQL puts LIMIT at the end of the statement, while other databases put TOP
                ' after SELECT; only one of the two strings is filled and the other stays empty.
                If b최근거래조회 Then
                    If Common.g_작업환경.DB종류 = "MYSQL" Then
                        strLimitLine = " LIMIT 100 "
                    Else
                        strTopLine = " TOP 100 "
                    End If
                    strSELECT = "SELECT " & strTopLine & " 입출.*"
                End If

                strSELECT = strSELECT & strEtc

                strSELECT = strSELECT & ", 전표.합계금액 as 전표합계금액,전표.운반비,전표.운반비부담"

                strSELECT = strSELECT & " FROM " & cls매입매출장.TBLNAME_매입매출장 & " 입출"
                strSELECT = strSELECT & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 입출.상품코드=상품." & str상품코드필드

                ' This join brings in the voucher total and freight fields, repeated on every line
                ' of the same voucher; they drive the freight lines below.
                strSELECT = strSELECT & " LEFT JOIN " & cls전표.TBLNAME_전표 & " 전표 ON 입출.거래일자=전표.거래일자 AND 입출.전표번호=전표.전표번호"

                strSELECT = strSELECT & " WHERE "
                strSELECT = strSELECT & "    입출.자료종류='0'"
                ' The dates are embedded as short-date text between DATE_QT quotes rather than
                ' passed as parameters.
                strSELECT = strSELECT & " AND 입출.거래일자 >= " & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                strSELECT = strSELECT & " AND 입출.거래일자 <= " & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                strSELECT = strSELECT & " AND (입출.전표종류='" & cls전표종류.매입 & "'"
                strSELECT = strSELECT & "       OR 입출.전표종류='" & cls전표종류.매출 & "'"
                strSELECT = strSELECT & "       OR 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                strSELECT = strSELECT & "       OR 입출.전표종류='" & cls전표종류.재고조정 & "'"
                strSELECT = strSELECT & "   )"
                strSELECT = strSELECT & " AND 입출.거래처코드=?"
                ' A Nothing customer code is sent as an empty string.
                ODBCCmd.Parameters.AddWithValue("거래처코드", If(거래처코드, ""))

                strSELECT = strSELECT & " AND 입출.폐기여부='N'"

                If Not strWhere = "" Then
                    strSELECT = strSELECT & " AND " & strWhere
                    ' The same wrapped search term is added once for each LIKE marker counted
                    ' above.
                    For i검색조건 As Integer = 1 To n검색조건수
                        ODBCCmd.Parameters.AddWithValue("검색어", "%" & 검색어 & "%")
                    Next
                End If

                ' Both orders keep the lines of one voucher next to each other, which the
                ' freight-line detection relies on.
                If b최근거래조회 Then
                    strSELECT = strSELECT & " ORDER BY 입출.거래일자 DESC, 입출.전표번호 DESC, 입출.ID DESC" & strLimitLine
                Else
                    strSELECT = strSELECT & " ORDER BY 입출.거래일자, 입출.전표번호, 입출.ID"
                End If

                ODBCCmd.CommandText = strSELECT

                ds.Clear()
                da.SelectCommand = ODBCCmd   'DB를 SELECT CMD 설정
                da.Fill(ds, "매입매출현황")

                d운반비 = 0.0
                운반비 = 0.0
                전표합계금액 = 0.0
                거래일자 = ""
                전표번호 = ""
                전표종류 = ""

                row = ds.Tables("매입매출현황").Rows.Count

                ' The sheet starts with one row per data line; freight lines later extend it
                ' through AddRows.
                spread매입매출현황.ActiveSheet.RowCount = row
                n자료개수 = row

                Dim i반복 As Long
                Call init합계금액()
                ' Despite its name, this is the sheet row write cursor, advanced for every data
                ' line and every freight line.
                n운반비라인수 = 0
                For i반복 = 0 To row - 1
                    rowData = ds.Tables("매입매출현황").Rows(i반복)

                    str전표종류 = cls공통.checknull(rowData.Item("전표종류"), "S")
                    운반비부담 = cls공통.checknull(rowData.Item("운반비부담"), "S")
                    d운반비 = cls공통.checknull(rowData.Item("운반비"), "D")

                    ' Seeds the previous-voucher state from the first row, so the freight check
                    ' cannot fire before any voucher has been seen.
                    If i반복 = 0 Then
                        strOther = 운반비부담
                        거래일자 = cls공통.checknull(rowData.Item("거래일자"), "S")
                        전표번호 = cls공통.checknull(rowData.Item("전표번호"), "S")
                        전표종류 = str전표종류
                        운반비 = d운반비
                        전표합계금액 = cls공통.checknull(rowData.Item("전표합계금액"), "D")
                    End If

                    ' A freight line is written when the previous voucher had nonzero freight, was
                    ' a sales or pre-shipment voucher, and the current row starts a different
                    ' voucher (date or number changed). For example, rows A, A, B, where A has
                    ' freight 5000, produce sheet rows A, A, freight 5000, B.
                    If (운반비 <> 0.0) And (거래일자 <> cls공통.checknull(rowData.Item("거래일자"), "S") Or 전표번호 <> cls공통.checknull(rowData.Item("전표번호"), "S")) And
                        (전표종류 = cls전표종류.매출 Or 전표종류 = cls전표종류.AS선출고) Then

                        '분기 시작
                        If n운반비라인수 >= spread매입매출현황.ActiveSheet.RowCount Then
                            ' Freight lines push the cursor past the initial row count, so rows
                            ' are added one at a time as needed.
                            spread매입매출현황.ActiveSheet.AddRows(n운반비라인수, 1)
                        End If
                        ' The whole row is cleared before the freight text is written into it.
                        spread매입매출현황.ActiveSheet.ClearRange(n운반비라인수, 0, 1, COL_COUNT, True)

                        spread매입매출현황.ActiveSheet.Cells(n운반비라인수, cls거래처별매입매출현황.COL_상품명).Text = "운반비-" & cls운반비부담.get명칭(strOther)
                        spread매입매출현황.ActiveSheet.Cells(n운반비라인수, cls거래처별매입매출현황.COL_매출수량).Text = "1"
                        spread매입매출현황.ActiveSheet.Cells(n운반비라인수, cls거래처별매입매출현황.COL_매출단가).Text = cls작업환경.format_internal(운반비)
                        spread매입매출현황.ActiveSheet.Cells(n운반비라인수, cls거래처별매입매출현황.COL_매출금액).Text = cls작업환경.format_internal(운반비)

                        ' When the burden code is "1", the remark shows the voucher total plus
                        ' freight, e.g. 100000 + 5000 = 105000.
                        If strOther = "1" Then
                            spread매입매출현황.ActiveSheet.Cells(n운반비라인수, cls거래처별매입매출현황.COL_비고).Text = cls작업환경.format_internal(전표합계금액 + 운반비)
                        End If

                        n운반비라인수 = n운반비라인수 + 1
                    End If
                    '분기 끝

                    strOther = 운반비부담
                    거래일자 = cls공통.checknull(rowData.Item("거래일자"), "S")
                    전표번호 = cls공통.checknull(rowData.Item("전표번호"), "S")
                    전표종류 = str전표종류
                    운반비 = d운반비
                    전표합계금액 = cls공통.checknull(rowData.Item("전표합계금액"), "D")

                    '매입 단가 저장
                    Call init수량금액()
                    ' Purchase and stock-adjustment lines fill the purchase side, and sales and
                    ' pre-shipment lines fill the sales side; any other type leaves both sides
                    ' zero.
                    Select Case str전표종류
                        ' The unit price is reduced only when tax-exclusive output is requested,
                        ' the line has nonzero VAT and prices are configured as VAT-inclusive.
                        Case cls전표종류.매입, cls전표종류.재고조정
                            매입수량 = cls공통.checknull(rowData.Item("수량"), "D")
                            매입단가 = cls공통.checknull(rowData.Item("단가"), "D")

                            'Iv 설정 추가 20091105
                            If b세액미포함금액사용 = True And cls공통.checknull(rowData.Item("부가세"), "D") <> 0.0 AndAlso Common.g_작업환경.b부가세포함단가 = True Then
                                매입단가 = cls작업환경.round_internal(매입단가 / d부가세율)
                            End If

                            ' The supply value is used in tax-exclusive mode and the total amount
                            ' otherwise; whichever is chosen goes into the running total.
                            If b세액미포함금액사용 = True Then
                                매입금액 = cls공통.checknull(rowData.Item("공급가"), "D")
                            Else
                                매입금액 = cls공통.checknull(rowData.Item("합계금액"), "D")
                            End If
                            매입합계금액 = 매입합계금액 + 매입금액

                        Case cls전표종류.매출, cls전표종류.AS선출고
                            매출수량 = cls공통.checknull(rowData.Item("수량"), "D")
                            매출단가 = cls공통.checknull(rowData.Item("단가"), "D")

                            'Iv 설정 추가 20091105
                            If b세액미포함금액사용 = True And cls공통.checknull(rowData.Item("부가세"), "D") <> 0.0 AndAlso Common.g_작업환경.b부가세포함단가 = True Then
                                매출단가 = cls작업환경.round_internal(매출단가 / d부가세율)
                            End If

                            If b세액미포함금액사용 = True Then
                                매출금액 = cls공통.checknull(rowData.Item("공급가"), "D")
                            Else
                                매출금액 = cls공통.checknull(rowData.Item("합계금액"), "D")
                            End If
                            매출합계금액 = 매출합계금액 + 매출금액
                    End Select

                    ' A freight line written earlier may have moved the cursor to the end of the
                    ' sheet, so a row is added here first if needed.
                    If n운반비라인수 >= spread매입매출현황.ActiveSheet.RowCount Then
                        spread매입매출현황.ActiveSheet.AddRows(n운반비라인수, 1)
                    End If

                    For n다음Field = 0 To COL_COUNT - 1
                        temp = ""
                        Select Case n다음Field
                            Case COL_거래일자
                                temp = cls공통.checknull(rowData.Item("거래일자"), "S")
                                ' A blank date stays blank instead of reaching DateTime.Parse.
                                If temp = "" Then Exit Select
                                Dim dt거래일자 As DateTime = DateTime.Parse(temp)
                                temp = dt거래일자.ToShortDateString
                            Case COL_전표번호
                                temp = cls공통.checknull(rowData.Item("전표번호"), "N")
                            Case COL_전표종류
                                ' Shows the type name followed by "=" and the raw type code.
                                temp = cls전표.get전표종류명(str전표종류) & "=" & str전표종류

                            Case COL_매입수량
                                ' For a zero value temp stays empty, so a blank amount cell means
                                ' zero.
                                If 매입수량 = 0.0 Then Exit Select
                                temp = cls작업환경.format_internal_qty(매입수량)
                            Case COL_매입단가
                                If 매입단가 = 0.0 Then Exit Select
                                temp = cls작업환경.format_internal_price(매입단가)
                            Case COL_매입금액
                                If 매입금액 = 0.0 Then Exit Select
                                temp = cls작업환경.format_internal(매입금액)

                            Case COL_매출수량
                                If 매출수량 = 0.0 Then Exit Select
                                temp = cls작업환경.format_internal_qty(매출수량)
                            Case COL_매출단가
                                If 매출단가 = 0.0 Then Exit Select
                                temp = cls작업환경.format_internal_price(매출단가)
                            Case COL_매출금액
                                If 매출금액 = 0.0 Then Exit Select
                                temp = cls작업환경.format_internal(매출금액)
                            ' The remaining columns (product name, code, spec, remark) are read by
                            ' name through strFieldList.
                            Case Else
                                If strFieldList(n다음Field) <> "" Then
                                    temp = cls공통.checknull(rowData.Item(strFieldList(n다음Field)), "S")
                                End If
                        End Select

                        ' Every column of the row is written, even when blank, so no older text
                        ' survives in data rows.
                        spread매입매출현황.ActiveSheet.Cells(n운반비라인수, n다음Field).Text = temp
                    Next
                    ' The cursor moves on after each data line, so the next freight or data line
                    ' lands below it.
                    n운반비라인수 = n운반비라인수 + 1
                Next i반복

                '운반비
                If (d운반비 <> 0.0) And (전표종류 = cls전표종류.매출 Or 전표종류 = cls전표종류.AS선출고) Then

                    ' The last voucher has no following row to trigger the in-loop check, so its
                    ' freight line is written here from the last row's values. With no rows, d운반비
                    ' stays 0 and nothing is written.
                    If n운반비라인수 >= spread매입매출현황.ActiveSheet.RowCount Then
                        spread매입매출현황.ActiveSheet.AddRows(n운반비라인수, 1)
                    End If

                    spread매입매출현황.ActiveSheet.Cells(n운반비라인수, cls거래처별매입매출현황.COL_상품명).Text = "운반비-" & cls운반비부담.get명칭(strOther)
                    spread매입매출현황.ActiveSheet.Cells(n운반비라인수, cls거래처별매입매출현황.COL_매출수량).Text = "1"
                    spread매입매출현황.ActiveSheet.Cells(n운반비라인수, cls거래처별매입매출현황.COL_매출단가).Text = cls작업환경.format_internal(d운반비)
                    spread매입매출현황.ActiveSheet.Cells(n운반비라인수, cls거래처별매입매출현황.COL_매출금액).Text = cls작업환경.format_internal(d운반비)

                    If strOther = "1" Then
                        spread매입매출현황.ActiveSheet.Cells(n운반비라인수, cls거래처별매입매출현황.COL_비고).Text = cls작업환경.format_internal(전표합계금액 + d운반비)
                    End If

                    n운반비라인수 = n운반비라인수 + 1

                End If

                ' Empties the DataSet once its rows have been copied into the sheet.
                ds.Clear()

            Loop While (0)
        Catch ex As Exception
            ' On failure the result is False, the command is reset and an error message is shown
            ' under the screen id.
            loadSpread매입매출현황 = False
            Call DatabaseManager.resetodbcCmd(ODBCCmd, odbcDR)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Runs on both the success path and the caught-exception path, but not after the early
        ' exit at the query gate.
        Call DatabaseManager.resetodbcCmd(ODBCCmd, odbcDR)
    End Function

End Class
