' Rewrites the vouchers tied to an edited after-sales ledger entry inside one database
' transaction, then opens a second voucher form for a purchase/sales ledger entry. process전표갱신
' deletes the previous voucher m_이전전표 and writes m_전표 with its automatic journal entries. It then
' either rebuilds the 출고 and 매출 vouchers or deletes those whose completion flags changed, and
' saves m_대장 before committing. Only after the commit does it call do매입매출장대입 or do환입매입매출장대입 to
' fill the form's spread, show the form modally and store the returned number back into m_대장. The
' fill helpers copy source rows and negate columns 10, 13, 14 and 15 where a reversal is needed.
' do매출전표기록_임시 builds a 매출 voucher the same way, from spread입고 through spread임시.
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType


Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

    '2013-09-11
#Region "전표종류에 따른 매출전표 기록"

    ''' <summary>
    ''' Copies each row of spread입고 twice into spread임시 and negates the first copy. It totals
    ''' columns 13–15 of both copies into the voucher amounts, then writes 매출전표 as a 매출 voucher
    ''' dated m_대장.출고일자 and records its journal entries through 분개. The other voucher fields come
    ''' from m_전표 through copyTo. It returns True only if every write succeeds; an early Exit
    ''' Function leaves the Boolean default, False.
    ''' </summary>
    Private Function do매출전표기록_임시(ByRef 매출전표 As cls전표, ByRef 분개 As cls자동분개) As Boolean

        Dim nRow As Integer, nCol As Integer, nSheetRow As Integer
        Dim AS매출전표 As cls전표
        Dim group As cls거래처마스터
        Dim sheet As FarPoint.Win.Spread.SheetView
        Dim n공급가액합계 As Double, n부가세합계 As Double, n합계금액합계 As Double

        sheet = spread임시.ActiveSheet

        ' Clearing RowCount drops rows left by an earlier call. The column count follows spread입고,
        ' so the column indexes below mean the same thing in both sheets.
        sheet.RowCount = 0
        sheet.ColumnCount = spread입고.ActiveSheet.ColumnCount

        nSheetRow = 0
        n공급가액합계 = 0 : n부가세합계 = 0 : n합계금액합계 = 0

        For nRow = 0 To spread입고.ActiveSheet.RowCount - 1
            If nRow = 0 Then
                ' Sized once, on the first pass, to two rows per source row; if spread입고 is empty
                ' the loop never runs and the sheet stays empty. Example: 3 source rows give 6
                ' rows, with rows 0, 2 and 4 negated and rows 1, 3 and 5 unchanged.
                sheet.RowCount = spread입고.ActiveSheet.RowCount * 2
            End If

            For nCol = 0 To sheet.ColumnCount - 1
                sheet.SetValue(nSheetRow, nCol, spread입고.ActiveSheet.GetValue(nRow, nCol))
                sheet.SetValue(nSheetRow + 1, nCol, spread입고.ActiveSheet.GetValue(nRow, nCol))
            Next

            '수량입고
            sheet.SetValue(nSheetRow, 10, CDbl(checknull(sheet.GetValue(nSheetRow, 10), "D")) * -1)

            '구매총수량
            '구매단가

            '구매수량
            sheet.SetValue(nSheetRow, 13, CDbl(checknull(sheet.GetValue(nSheetRow, 13), "D")) * -1)
            '구매공급액
            sheet.SetValue(nSheetRow, 14, CDbl(checknull(sheet.GetValue(nSheetRow, 14), "D")) * -1)
            '구매부가세
            sheet.SetValue(nSheetRow, 15, CDbl(checknull(sheet.GetValue(nSheetRow, 15), "D")) * -1)

            ' Both copies feed the totals: the negated row here and the unchanged row below.
            n공급가액합계 = n공급가액합계 + CDbl(checknull(sheet.GetValue(nSheetRow, 13), "D"))
            n부가세합계 = n부가세합계 + CDbl(checknull(sheet.GetValue(nSheetRow, 14), "D"))
            n합계금액합계 = n합계금액합계 + CDbl(checknull(sheet.GetValue(nSheetRow, 15), "D"))

            n공급가액합계 = n공급가액합계 + CDbl(checknull(sheet.GetValue(nSheetRow + 1, 13), "D"))
            n부가세합계 = n부가세합계 + CDbl(checknull(sheet.GetValue(nSheetRow + 1, 14), "D"))
            n합계금액합계 = n합계금액합계 + CDbl(checknull(sheet.GetValue(nSheetRow + 1, 15), "D"))

            nSheetRow = nSheetRow + 2
        Next

        sheet = Nothing

        group = New cls거래처마스터(ScreenId)

        '매출전표 구성
        m_전표.copyTo(매출전표)
        AS매출전표 = 매출전표
        With AS매출전표
            .전표종류 = _
                cls전표종류.매출
            .거래일자 = m_대장.출고일자
            .전표번호 = 0
            .공급가액 = n공급가액합계
            .부가세 = n부가세합계
            .합계금액 = n합계금액합계
        End With
        '매출처운용자금등 처리

        If 매출전표.카드구분 <> "" And 매출전표.카드번호 <> "" Then
            ' Runs only when both 카드구분 and 카드번호 are non-empty. A 거래처 name is built from 카드구분, 카드번호
            ' and 카드명, and a record is added under that name if none exists. 카드사코드 is then taken
            ' from group.거래처코드.
            group.initAll()

            group.거래처명 = 매출전표.카드구분 + 매출전표.카드번호 + 매출전표.카드명

            If Not group.exist거래처명(group.거래처명) Then
                group.write거래처마스터레코드(group, cls작업종류.추가, False)
            End If

            매출전표.카드사코드 = group.거래처코드
        End If

        With AS매출전표
            ' If this write fails, the function returns False before any journal entry is
            ' recorded.
            If Not .write전표레코드(ScreenId, 매출전표, cls기록종류.추가) Then Exit Function
        End With

        With 분개
            ' The integer arguments are column indexes into spread임시. They match the ones
            ' process전표갱신 passes for spread입고, because both sheets share one column layout.
            If Not .상품관련자료기록(ScreenId, 매출전표, spread임시, 4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, True) Then Exit Function
            If Not .전표관련자료기록(ScreenId, 매출전표, True) Then Exit Function
            If Not .거래처관련자료기록(ScreenId, 매출전표) Then Exit Function
        End With

        AS매출전표 = Nothing
        do매출전표기록_임시 = True
    End Function

#End Region

    ''' <summary>
    ''' Copies the active sheet of s_spread into t_spread according to m_대장.처리방법 and returns True
    ''' once the copy ends. Any exception is rethrown as a plain Exception whose message is the full
    ''' text of the original.
    ''' </summary>
    Private Function do매입매출장대입(ByRef s_spread As FarPoint.Win.Spread.FpSpread, ByRef t_spread As FarPoint.Win.Spread.FpSpread) As Boolean

        Dim n As Boolean
        Dim nRow As Integer, nCol As Integer, nSheetRow As Integer
        Dim str처리방법 As String

        Try
            With t_spread.ActiveSheet
                .RowCount = 0
                .ColumnCount = s_spread.ActiveSheet.ColumnCount

                nSheetRow = 0

                For nRow = 0 To s_spread.ActiveSheet.RowCount - 1
                    If nRow = 0 Then
                        If m_대장.처리방법 = "2" Then
                            ' With 처리방법 "2" each source row is written twice, so the target needs
                            ' double the rows. Every other method copies one row per source row,
                            ' and an empty source leaves the target empty.
                            .RowCount = s_spread.ActiveSheet.RowCount * 2
                        Else
                            .RowCount = s_spread.ActiveSheet.RowCount
                        End If
                    End If

                    For nCol = 0 To .ColumnCount - 1
                        .SetValue(nSheetRow, nCol, s_spread.ActiveSheet.GetValue(nRow, nCol))

                        If m_대장.처리방법 = "2" Then
                            .SetValue(nSheetRow + 1, nCol, s_spread.ActiveSheet.GetValue(nRow, nCol))
                        End If
                    Next

                    '수량입고
                    str처리방법 = m_대장.처리방법
                    Select Case str처리방법
                        Case "2", "3"
                            ' With "2" the first copy is always negated. With "3" the single copy
                            ' is negated only when 환입완료여부 is "Y", and any other method leaves the
                            ' values unchanged. Example: method "3" with a quantity of 5 keeps 5
                            ' when 환입완료여부 is "N" and becomes -5 when it is "Y".
                            If Not (m_대장.처리방법 = "3" And m_대장.환입완료여부 <> "Y") Then
                                .SetValue(nSheetRow, 10, CDbl(checknull(.GetValue(nSheetRow, 10), "D")) * -1)
                                '구매총수량
                                '구매단가
                                '구매수량
                                .SetValue(nSheetRow, 13, CDbl(checknull(.GetValue(nSheetRow, 13), "D")) * -1)
                                '구매공급액
                                .SetValue(nSheetRow, 14, CDbl(checknull(.GetValue(nSheetRow, 14), "D")) * -1)
                                '구매부가세
                                .SetValue(nSheetRow, 15, CDbl(checknull(.GetValue(nSheetRow, 15), "D")) * -1)
                            End If
                        Case Else
                    End Select

                    str처리방법 = m_대장.처리방법
                    Select Case str처리방법
                        Case "2"
                            ' Moving past both copies for "2" keeps nSheetRow equal to twice nRow.
                            nSheetRow = nSheetRow + 2
                        Case Else
                            nSheetRow = nSheetRow + 1
                    End Select
                Next
            End With

            n = True

        Catch ex As Exception
            ' The new exception carries the original's text, stack trace included, but not its
            ' type, so callers can only catch Exception.
            Throw New Exception(ex.ToString())
        End Try

        do매입매출장대입 = n
    End Function

    ''' <summary>
    ''' Builds the rows for a return from the 선출고 voucher recorded in m_이전대장, not from the caller's
    ''' rows; r_spread supplies only the column count. It returns False and leaves t_spread
    ''' untouched when loading fails.
    ''' </summary>
    Private Function do환입매입매출장대입(ByRef r_spread As FarPoint.Win.Spread.FpSpread, ByRef t_spread As FarPoint.Win.Spread.FpSpread) As Boolean

        Dim n As Boolean
        Dim nRow As Integer, nCol As Integer, nSheetRow As Integer
        ' A standalone FpSpread with one sheet, sheet1, holds the loaded rows before they are
        ' copied into t_spread.
        Dim spread매입매출장 As New FarPoint.Win.Spread.FpSpread
        Dim n반품받을총수량 As Double = 0
        Dim str처리방법 As String

        n = False
        nSheetRow = 1

        Try
            With spread매입매출장
                .Sheets.Add(New FarPoint.Win.Spread.SheetView("sheet1"))

                With .ActiveSheet
                    .ColumnCount = r_spread.ActiveSheet.ColumnCount
                    .RowCount = 0
                End With
            End With

            ' Loads rows of the voucher identified by m_이전대장's 선출고일자, 선출고전표번호 and 선출고전표종류, using
            ' strFieldArray, 22 and m_전표.부가세율. A False result jumps past the copy to finished with
            ' n still False.
            If cls매입매출장.loadSpread매입매출장2120(spread매입매출장, strFieldArray, _
                                            22, _
                                            m_이전대장.선출고일자, _
                                            m_이전대장.선출고전표번호, _
                                            m_이전대장.선출고전표종류, _
                                            nSheetRow, _
                                            n반품받을총수량, _
                                            m_전표.부가세율 _
                                            ) = False Then GoTo finished

            With t_spread.ActiveSheet
                .RowCount = 0
                .ColumnCount = spread매입매출장.ActiveSheet.ColumnCount

                ' nSheetRow starts at 1 for the load call and is reset here, so copying begins at
                ' row 0.
                nSheetRow = 0

                For nRow = 0 To spread매입매출장.ActiveSheet.RowCount - 1
                    ' Sized on the first pass only, so an empty loaded sheet leaves t_spread with
                    ' no rows while the function still returns True.
                    If nRow = 0 Then .RowCount = spread매입매출장.ActiveSheet.RowCount

                    For nCol = 0 To .ColumnCount - 1
                        .SetValue(nSheetRow, nCol, spread매입매출장.ActiveSheet.GetValue(nRow, nCol))
                    Next

                    '수량입고
                    str처리방법 = m_대장.처리방법
                    Select Case str처리방법
                        Case "3"
                            ' Rows are negated only when 처리방법 is "3" and 환입완료여부 is "Y".
                            ' process전표갱신 calls this helper only when m_이전대장.처리방법 is "3" and the
                            ' edited 환입완료여부 is "Y".
                            If m_대장.환입완료여부 = "Y" Then
                                .SetValue(nSheetRow, 10, CDbl(checknull(.GetValue(nSheetRow, 10), "D")) * -1)
                                '구매총수량
                                '구매단가
                                '구매수량
                                .SetValue(nSheetRow, 13, CDbl(checknull(.GetValue(nSheetRow, 13), "D")) * -1)
                                '구매공급액
                                .SetValue(nSheetRow, 14, CDbl(checknull(.GetValue(nSheetRow, 14), "D")) * -1)
                                '구매부가세
                                .SetValue(nSheetRow, 15, CDbl(checknull(.GetValue(nSheetRow, 15), "D")) * -1)
                            End If
                        Case Else
                    End Select
                    nSheetRow = nSheetRow + 1
                Next
            End With

            n = True

        Catch ex As Exception
            Throw New Exception(ex.ToString())
        End Try
' Reached both after a failed load and after a successful copy; n tells the two apart.
finished:
        do환입매입매출장대입 = n
    End Function

    ''' <summary>
    ''' Saves an edited ledger entry with all its vouchers and returns the result of commitTrans, or
    ''' False if the transaction never got that far. When b접수증출력 is set, a successful run also shows
    ''' the voucher number and calls process접수증. Every path, including a caught exception, ends at
    ''' DID. DID rolls back an open transaction, re-enables m_bDoEvents, disposes frm and logs the
    ''' outcome.
    ''' </summary>
    Private Function process전표갱신(Optional ByVal b접수증출력 As Boolean = False) As Boolean

        Dim bTrans As Boolean = False
        Dim bReturn As Boolean = False
        ' frm is created up front so that DID can always dispose of it, even when it is never
        ' shown.
        Dim frm As New PurchaseSalesVoucherForm2
        Dim s As String
        Dim str작업내용 As String
        Dim ASCls전표 As cls전표
        Dim 분개 As cls자동분개
        Dim b매출, b선출고매입매출장대입, b환입매입매출장대입 As Boolean
        Dim b출고취소, b교체취소, b선출고확정취소, b환입취소 As Boolean

        ASCls전표 = New cls전표(ScreenId)
        분개 = New cls자동분개

        g_작업환경.화면보호기_시작시간 = Now()

        Try
            ' These flags decide, before any write, whether the second form opens after the
            ' commit. b매출 is set for 처리방법 "2" once 출고완료여부 is "Y" and 교체전표번호 is still 0.
            ' b선출고매입매출장대입 is set for "3" once 선출고완료여부 is "Y" and 선출고전표번호 is still 0.
            b매출 = False : b선출고매입매출장대입 = False : b환입매입매출장대입 = False
            With m_대장
                '출고완료여부
                '교체처리전표번호
                Select Case .처리방법
                    Case "2"
                        If .출고완료여부 = "Y" And .교체전표번호 = 0 Then
                            b매출 = True
                        End If
                    Case "3"
                        '출고매출처리
                        b선출고매입매출장대입 = False
                        If .선출고완료여부 = "Y" And .선출고전표번호 = 0 Then
                            b선출고매입매출장대입 = True
                        End If
                    Case Else
                End Select


                ' Keyed on m_이전대장, not m_대장: the method the entry had before editing decides this
                ' case, while the completion flag and number come from the edited entry.
                Select Case m_이전대장.처리방법
                    Case "3"
                        '출고매출처리
                        b환입매입매출장대입 = False
                        If .환입완료여부 = "Y" And .환입전표번호 = 0 Then
                            b환입매입매출장대입 = True
                        End If
                    Case Else
                End Select

                Select Case m_전표.전표종류
                    Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.AS출고
                        do금액검사()
                End Select

                ' s and str작업내용 are assigned only when voucher logging is on, and DID appends the
                ' outcome to s under the same setting.
                If g_작업환경.b로그기록여부_전표작업 = True Then
                    str작업내용 = "자료갱신"
                    s = "전표갱신작업[" + m_이전전표.전표종류명 + _
                                ", " + m_이전전표.거래일자.ToShortDateString() + _
                                ", " + CStr(m_이전전표.전표번호) + _
                                ", " + m_이전전표.거래처명 + _
                                "(" + m_이전전표.거래처코드 + ")] 시작"

                    cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, s, _
                                str작업내용, "1", "", 0)
                End If

                ' From here to the commit, every write shares one transaction. bTrans marks it as
                ' open, so the catch block and DID know to roll it back.
                m_bDoEvents = False
                beginTrans()
                bTrans = True
                '전표 생선
                '분개
                If m_이전전표.폐기여부 <> "Y" Then
                    ' The previous voucher is deleted first unless it is already marked 폐기여부 "Y",
                    ' so the voucher below is added as a new record.
                    If Not m_이전전표.delete전표3(True) Then GoTo DID
                End If

                With m_대장
                    Select Case .처리상태
                        ' Statuses 10, 11 and 12 cancel the case: the intake voucher voided above
                        ' is not rewritten, there is no journal entry, and 접수전표번호 is left unchanged.
                        Case "10", "11", "12"
                        Case Else
                            With m_전표
                                .assign이전거래일자(m_이전전표)
                                .최종수정일자 = Now()
                                .최종수정자 = g_작업환경.작업자아이디
                            End With

                            If Not m_전표.write전표레코드(ScreenId, m_전표, cls기록종류.추가) Then GoTo DID

                            With 분개
                                ' These are the same column indexes do매출전표기록_임시 uses on spread임시,
                                ' which has spread입고's layout.
                                If Not .상품관련자료기록(ScreenId, m_전표, spread입고, 4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, True) Then GoTo DID
                                If Not .전표관련자료기록(ScreenId, m_전표, True) Then GoTo DID
                                If Not .거래처관련자료기록(ScreenId, m_전표) Then GoTo DID

                            End With

                            ' This message replaces the start message, so the final log line shows
                            ' both the old and the new voucher number.
                            If g_작업환경.b로그기록여부_전표작업 = True Then
                                s = "전표갱신작업[" + m_전표.전표종류명 + _
                                            ", " + m_전표.거래일자.ToShortDateString() + _
                                            ", " + CStr(m_이전전표.전표번호) + " to " + CStr(m_전표.전표번호) + _
                                            ", " + m_전표.거래처명 + _
                                            "(" + m_전표.거래처코드 + ")]"
                            End If

                            '대장 갱신
                            .접수전표번호 = m_전표.전표번호

                    End Select

                    Select Case .처리상태
                        Case "10", "11"
                        Case "12"
                    End Select

                    '출고처리와 같이 매입매출장대입후에
                    '교체처리
                    bReturn = False
                    ' If any of these holds, the old 출고 and 매출 vouchers recorded in m_이전대장 are
                    ' deleted first and then rebuilt by 처리방법. Otherwise the branch below deletes
                    ' only the vouchers whose completion flag changed from "Y" to "N".
                    If .출고완료여부 = "Y" Or b선출고매입매출장대입 Or b환입매입매출장대입 Then
                        If m_이전대장.출고완료여부 = "Y" Then
                            m_출고전표.거래일자 = m_이전대장.출고일자
                            m_출고전표.전표번호 = m_이전대장.출고전표번호
                            m_출고전표.전표종류 = _
                                cls전표종류.AS출고
                            ' A zero number means no voucher was stored, so there is nothing to
                            ' delete.
                            If m_출고전표.전표번호 <> 0 Then
                                If Not m_출고전표.delete전표2(ScreenId, True, False) Then GoTo DID
                            End If
                            m_매출전표.거래일자 = m_이전대장.출고일자
                            m_매출전표.전표번호 = m_이전대장.매출전표번호
                            m_매출전표.전표종류 = m_이전대장.매출전표종류
                            If m_매출전표.전표번호 <> 0 Then
                                If Not m_매출전표.delete전표2(ScreenId, True, False) Then GoTo DID
                            End If
                        End If

                        ' Methods "1", "4" and "5" write both vouchers and "2" writes only the 출고
                        ' voucher. Method "3" writes both only when 출고완료여부 is "Y" and no 선출고 form
                        ' is pending.
                        Select Case .처리방법
                            Case "1", "4", "5"
                                '출고전표를 기록
                                'AS출고처리 실행하여
                                '전표 기록
                                '매출전표 작성

                                If Not do출고전표기록(m_출고전표, 분개) Then GoTo DID
                                If Not do매출전표기록(m_매출전표, 분개) Then GoTo DID

                                '대장 갱신
                                .출고전표번호 = m_출고전표.전표번호
                                .매출전표번호 = m_매출전표.전표번호

                            Case "2"
                                If Not do출고전표기록(m_출고전표, 분개) Then GoTo DID
                                '대장 갱신
                                .출고전표번호 = m_출고전표.전표번호

                            Case "3"
                                '나중에 출고전표처리
                                If b선출고매입매출장대입 Then
                                    ' When the 선출고 form is pending, no 출고 voucher is written and
                                    ' the 출고 fields are cleared. The number the form returns is
                                    ' stored in 선출고전표번호 after the commit.
                                    .출고전표번호 = 0
                                    .출고전표종류 = ""
                                Else
                                    If .출고완료여부 = "Y" Then
                                        If Not do출고전표기록(m_출고전표, 분개) Then GoTo DID
                                        If Not do매출전표기록(m_매출전표, 분개) Then GoTo DID
                                        '대장 갱신
                                        .출고전표번호 = m_출고전표.전표번호
                                        .매출전표번호 = m_매출전표.전표번호
                                    End If
                                End If
                        End Select
                    Else
                        '출고 취소처리
                        If .출고완료여부 = "N" Or _
                            .선출고완료여부 = "N" Or _
                            .환입완료여부 = "N" Then
                            ' Each flag is set only when a field changes from "Y" in m_이전대장 to "N"
                            ' in m_대장, so a field that was already "N" deletes nothing. 교체 is
                            ' cancelled only together with 출고, and only when a 교체전표번호 was stored.
                            b출고취소 = False : b교체취소 = False : b선출고확정취소 = False : b환입취소 = False
                            If m_이전대장.출고완료여부 = "Y" And .출고완료여부 = "N" Then
                                b출고취소 = True
                                If m_이전대장.교체전표번호 <> 0 Then b교체취소 = True
                            End If
                            If m_이전대장.선출고완료여부 = "Y" And .선출고완료여부 = "N" Then
                                b선출고확정취소 = True
                            End If

                            If m_이전대장.환입완료여부 = "Y" And .환입완료여부 = "N" Then
                                b환입취소 = True
                            End If

                            If b출고취소 Or b선출고확정취소 Or b환입취소 Then
                                '종전 출고전표 삭제
                                '출고전표의 품목거래처기록, 품목재고대장기록, 거래처마스터, 전표등록
                                '매출전표의 품목거래처기록, 거래처마스터, 전표등록

                                If b출고취소 Then
                                    m_출고전표.거래일자 = m_이전대장.출고일자
                                    m_출고전표.전표번호 = m_이전대장.출고전표번호
                                    m_출고전표.전표종류 = _
                                        cls전표종류.AS출고
                                    If m_출고전표.전표번호 <> 0 Then
                                        If Not m_출고전표.delete전표2(ScreenId, True, False) Then GoTo DID
                                    End If
                                    m_매출전표.거래일자 = m_이전대장.출고일자
                                    m_매출전표.전표번호 = m_이전대장.매출전표번호
                                    m_매출전표.전표종류 = m_이전대장.매출전표종류
                                    If m_매출전표.전표번호 <> 0 Then
                                        If Not m_매출전표.delete전표2(ScreenId, True, False) Then GoTo DID
                                    End If
                                End If

                                ' The 교체, 선출고 and 환입 deletions reuse the m_출고전표 object, loading
                                ' its date, number and kind from m_이전대장 before each delete.
                                If b교체취소 Then
                                    m_출고전표.거래일자 = m_이전대장.출고일자
                                    m_출고전표.전표번호 = m_이전대장.교체전표번호
                                    m_출고전표.전표종류 = _
                                        m_이전대장.교체전표종류
                                    If m_출고전표.전표번호 <> 0 Then
                                        If Not m_출고전표.delete전표2(ScreenId, True, False) Then GoTo DID
                                    End If
                                End If

                                If b선출고확정취소 Then
                                    m_출고전표.거래일자 = m_이전대장.선출고일자
                                    m_출고전표.전표번호 = m_이전대장.선출고전표번호
                                    m_출고전표.전표종류 = _
                                        m_이전대장.선출고전표종류
                                    If m_출고전표.전표번호 <> 0 Then
                                        If Not m_출고전표.delete전표2(ScreenId, True, False) Then GoTo DID
                                    End If
                                End If

                                If b환입취소 Then
                                    m_출고전표.거래일자 = m_이전대장.환입일자
                                    m_출고전표.전표번호 = m_이전대장.환입전표번호
                                    m_출고전표.전표종류 = _
                                        m_이전대장.환입전표종류
                                    If m_출고전표.전표번호 <> 0 Then
                                        If Not m_출고전표.delete전표2(ScreenId, True, False) Then GoTo DID
                                    End If
                                End If

                                ' Numbers and kinds are cleared only after every delete has
                                ' succeeded, because a failed delete leaves through DID before
                                ' reaching this point.
                                If b출고취소 Then
                                    '대장 갱신
                                    .출고전표번호 = 0
                                    .출고전표종류 = ""
                                    .매출전표번호 = 0
                                    .매출전표종류 = ""
                                End If
                                If b교체취소 Then
                                    '대장 갱신
                                    .교체전표번호 = 0
                                    .교체전표종류 = ""
                                End If
                                If b선출고확정취소 Then
                                    '대장 갱신
                                    .선출고전표번호 = 0
                                    .선출고전표종류 = ""
                                End If

                                If b환입취소 Then
                                    '대장 갱신
                                    .환입전표번호 = 0
                                    .환입전표종류 = ""
                                End If
                            End If
                        End If
                    End If

                    ' The ledger row is written last inside the transaction, so it stores the
                    ' voucher numbers assigned above; if it fails, everything rolls back.
                    If Not .write레코드(True) Then GoTo DID
                End With

                'commit transaction
                bReturn = commitTrans()
                If bReturn = False Then GoTo DID

                ' From here on the transaction is closed. Later failures no longer roll anything
                ' back, and the voucher and ledger writes stay committed.
                bTrans = False

                '매입매출장대입
                If b매출 Or b선출고매입매출장대입 Or b환입매입매출장대입 Then
                    ' The return case fills the form from the loaded voucher and the other cases
                    ' from spread입고. Both then jump to ProcessDaein for the shared form setup.
                    If b환입매입매출장대입 Then
                        If Me.do환입매입매출장대입(spread입고, frm.spread매입매출장) Then GoTo ProcessDaein
                        GoTo DID
                    Else
                        If Me.do매입매출장대입(spread입고, frm.spread매입매출장) Then
ProcessDaein:
                            With frm
                                .m_strCallerID = getScrId(ScreenId)
                                .m_str작업종류 = cls작업종류.추가
                                .m_str운반비부담 = m_대장.운반비부담
                                .m_d운반비 = m_대장.운반비
                                If b매출 Then
                                    .m_str전표종류 = cls전표종류.매출
                                    .m_str전표종류2 = cls전표종류.AS교체
                                    .m_거래일자 = m_대장.출고일자
                                End If
                                If b선출고매입매출장대입 Then
                                    .m_str전표종류 = cls전표종류.AS선출고
                                    .m_str전표종류2 = ""
                                    .m_거래일자 = m_대장.선출고일자
                                End If
                                ' If the advance-shipment and return flags are both set, this
                                ' block runs last. Its date then wins, and the form number is
                                ' stored only as the return number.
                                If b환입매입매출장대입 Then
                                    .m_str전표종류 = cls전표종류.AS선출고
                                    .m_str전표종류2 = ""
                                    .m_거래일자 = m_대장.환입일자
                                End If
                                ' m_전표번호 starts at 0 and is read back after the dialog as the
                                ' number stored in the ledger.
                                .m_전표번호 = 0
                                .m_str거래처코드 = m_대장.거래처코드
                                .m_str거래처명 = m_대장.거래처명
                                .m_b스프레드초기화 = False
                                .m_b자동저장 = False
                                If b환입매입매출장대입 Then
                                    .m_b자동저장 = True
                                End If

                                .ShowDialog()
                                ' A cancelled dialog skips the ledger updates below and the
                                ' success state that follows them.
                                If .m_bCanceled Then GoTo DID

                            End With

                            '대장의 교체전표번호 등 기록
                            If b매출 Then
                                ' These update calls run after the commit, and each stores one
                                ' number and kind pair on the ledger.
                                m_대장.교체전표번호 = frm.m_전표번호
                                m_대장.교체전표종류 = frm.m_str전표종류
                                m_대장.update교체전표()
                            End If
                            If b선출고매입매출장대입 And Not b환입매입매출장대입 Then
                                m_대장.선출고전표번호 = frm.m_전표번호
                                m_대장.선출고전표종류 = frm.m_str전표종류
                                m_대장.update선출고전표()
                            End If

                            If b환입매입매출장대입 Then
                                m_대장.환입전표번호 = frm.m_전표번호
                                m_대장.환입전표종류 = frm.m_str전표종류
                                m_대장.update환입전표()
                            End If

                        Else
                            GoTo DID
                        End If
                    End If
                End If


                ' These flags are set only on the success path; a jump to DID leaves them as they
                ' were.
                m_b전표저장됨 = True
                m_b품목수정됨 = False
                m_bModified = True

                If b접수증출력 Then
                    ed전표번호.Text = CStr(m_전표.전표번호)
                    process접수증()
                End If

                updateCurrentRowSpread관리대장(m_대장)
                setDialogItems()

                m_bFinished = True
            End With

        Catch ex As Exception

            ' Rolling back here and clearing bTrans keeps DID from rolling back a second time.
            If (bTrans) Then
                rollbackTrans()
            End If
            bTrans = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

DID:

        ' bTrans is still set only when a jump happened before the commit, so this rollback covers
        ' only those failures.
        If bTrans AndAlso Not bReturn Then
            rollbackTrans()
        End If

        m_bDoEvents = True
        frm.Dispose()

        If g_작업환경.b로그기록여부_전표작업 = True Then
            If bReturn = True Then
                s += " 완료."
            Else
                s += " 실패."
            End If

            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, s, _
                        str작업내용, "1", "", 0)
        End If

        process전표갱신 = bReturn
    End Function

End Class
