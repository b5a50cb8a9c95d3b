' Calculates and saves inter-branch vouchers. calcSpread totals the item grid spread매입매출장 into
' per-row profit, the three amount boxes and the voucher's cost of sales, using calc공급가및부가세 to
' split prices into supply value and VAT. process전표추가 runs in one transaction: it writes the
' voucher in this branch's database, writes a mirrored voucher in the other branch's database, and
' links the two by number. After a successful add, appendRowSpread전표리스트 pushes the new voucher
' into Dialog2100's list. The list helpers act only when m_strCallerID is "2100". calcSpread and
' process전표추가 both switch m_bDoEvents off while they run.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Public Class InterBranchEntryForm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Writes one voucher's fields into a row of Dialog2100's voucher list, looping over column
    ''' indexes 0 to 32. Columns without a Case keep their current content. A row index past
    ''' RowCount-1 shows a message and writes nothing.
    ''' </summary>
    Private Sub updateRowSpread전표리스트(ByVal row As Integer, ByVal 전표 As cls전표)
        If (m_strCallerID <> "2100") Then Exit Sub
        If (Dialog2100.spread전표리스트.ActiveSheet.RowCount < row + 1) Then MsgBox("updateRowSpread전표리스트: " & "잘못된 행 번호입니다", MsgBoxStyle.Information) : Exit Sub
        Dim bIgnore As Boolean
        Dim col As Integer
        Dim schemeDataType As String = ""

        전표.get출력여부()

        ' bIgnore True means "write this column". Case Else clears it so unlisted columns are
        ' skipped. schemeDataType "B" marks the two checkbox columns 0 and 1.
        For col = 0 To 32
            bIgnore = True
            schemeDataType = "T"
            Dim curValue As String
            Select Case col
                Case 0 : schemeDataType = "B" : curValue = IIf(전표.명세서출력여부 = "Y", "True", "False")
                Case 1 : schemeDataType = "B" : curValue = IIf(전표.계산서출력여부 = "Y", "True", "False")
                Case 9 : curValue = 전표.거래일자.ToShortDateString
                Case 10 : curValue = 전표.거래처명 & "=" & 전표.거래처코드
                Case 11 : curValue = 전표.전표번호
                    ' The consignment background is only set here when 이전전표번호 is nonzero; this
                    ' routine never resets it.
                    If 전표.이전전표번호 <> 0 Then Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).BackColor = cls전표.색상_수탁전표_배경
                Case 13
                    curValue = 전표.전표종류명 & "=" & 전표.전표종류
                    ' Only the two inter-branch voucher types get a colour; other types leave the
                    ' cell colours as they are.
                    Select Case 전표.전표종류
                        Case cls전표종류.사업장입고
                            Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).ForeColor = cls전표.색상_사업장입고_전경
                            Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).BackColor = cls전표.색상_사업장입고_배경
                        Case cls전표종류.사업장출고
                            Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).ForeColor = cls전표.색상_사업장출고_전경
                            Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).BackColor = cls전표.색상_사업장출고_배경
                    End Select
                Case 14 : curValue = 전표.계정명 & "=" & 전표.계정코드
                Case 15 : curValue = 전표.적요
                Case 17 : curValue = cls작업환경.format_internal(전표.공급가액)
                Case 18 : curValue = cls작업환경.format_internal(전표.부가세)
                Case 19 : curValue = cls작업환경.format_internal(전표.합계금액)
                Case 20 : curValue = cls작업환경.format_internal(전표.운반비)
                Case 21
                    curValue = cls작업환경.format_internal(전표.매출이익)
                    ' Same colour rule as column 12 in calcSpread: positive is red, negative is
                    ' blue, zero is black.
                    If 전표.매출이익 > 0 Then
                        Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).ForeColor = Color.Red
                    ElseIf 전표.매출이익 < 0 Then
                        Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).ForeColor = Color.Blue
                    Else
                        Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).ForeColor = Color.Black
                    End If
                Case 23 : curValue = cls작업환경.format_internal(전표.외상금액)
                Case 24 : curValue = cls작업환경.format_internal(전표.현금금액)
                Case 25 : curValue = cls작업환경.format_internal(전표.은행금액)
                Case 26 : curValue = cls작업환경.format_internal(전표.카드금액)
                Case 27 : curValue = cls작업환경.format_internal(전표.어음금액)
                Case 28 : curValue = 전표.비고
                Case 31 : curValue = 전표.폐기여부
                Case 32 : curValue = 전표.ID
                Case Else : bIgnore = False : curValue = ""
            End Select

            If bIgnore Then
                ' Checkbox cells take "True"/"False" through Formula; every other written column
                ' goes through Text.
                If schemeDataType = "B" Then
                    Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).Formula = curValue
                Else
                    Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).Text = curValue
                End If
            End If
        Next col
    End Sub
    ''' <summary>
    ''' Refills the active list row. It then makes Dialog2100 re-read that row into its m_전표, refill
    ''' its fields and redraw its product list, so the dialog matches the grid.
    ''' </summary>
    Private Sub updateCurrentRowSpread전표리스트(ByVal 전표 As cls전표)
        If (m_strCallerID <> "2100") Then Exit Sub

        Dim 행 As Integer
        행 = Dialog2100.spread전표리스트.ActiveSheet.ActiveRowIndex
        updateRowSpread전표리스트(행, 전표)
        With Dialog2100
            .getValuespread전표리스트(행)
            .setValueDialogItems(.m_전표)
            .displaySpread상품리스트()
        End With
    End Sub
    ''' <summary>
    ''' The new row's index equals the old RowCount, so it lands at the end. It is made active
    ''' before being filled, then Dialog2100 reloads from it as in updateCurrentRowSpread전표리스트.
    ''' </summary>
    Private Sub appendRowSpread전표리스트(ByVal 전표 As cls전표)
        If (m_strCallerID <> "2100") Then Exit Sub

        Dim 행 As Integer
        행 = Dialog2100.spread전표리스트.ActiveSheet.RowCount
        Dialog2100.spread전표리스트.ActiveSheet.AddRows(행, 1)
        Dialog2100.spread전표리스트.ActiveSheet.ActiveRowIndex = 행
        updateRowSpread전표리스트(행, 전표)
        With Dialog2100
            .getValuespread전표리스트(행)
            .setValueDialogItems(.m_전표)
            .displaySpread상품리스트()
        End With
    End Sub

    ''' <summary>
    ''' Splits an amount by g_작업환경.d부가세율. Example at rate 10, VAT-inclusive: 11000 / 1.1 = 10000
    ''' supply and 1000 VAT. Exclusive: supply stays 11000 and VAT is round_internal(1100). 합계금액 is
    ''' ByRef but is never assigned.
    ''' </summary>
    Private Sub calc공급가및부가세(ByRef 합계금액 As Double, ByRef 공급가액 As Double, ByRef 부가세액 As Double, ByVal b포함단가 As Boolean)
        If (b포함단가) Then
            공급가액 = cls작업환경.round_internal(합계금액 / ((g_작업환경.d부가세율 + 100) / 100))
            부가세액 = 합계금액 - 공급가액
        Else
            공급가액 = 합계금액
            부가세액 = cls작업환경.round_internal(공급가액 * (g_작업환경.d부가세율 / 100))
        End If
    End Sub
    ''' <summary>
    ''' Walks every grid row and writes a profit into column 12. It sums columns 13, 14 and 15 into
    ''' the amount boxes and accumulates cost of sales into m_전표.매출원가. Any failure is rethrown after
    ''' m_bDoEvents is restored.
    ''' </summary>
    Public Sub calcSpread()
        Dim bSuccess As Boolean
        Dim bDoEvents As Boolean
        Dim row As Integer
        Dim 구분 As String
        Dim 수량, 단가, 금액, 공급가액, 부가세액, 합계금액, 이익금액, 과세금액 As Double
        Dim 출고부가세, 출고금액 As Double
        Dim 매입금액 As Double
        Dim 매출합계금액 As Double
        Dim 매출원가 As Double
        Dim cls매입가격 As New cls상품매입가격("")

        Dim str거래일자 As String

        Dim 적용매입단가 As Double

        Dim b부가세포함매입단가 As Boolean

        ' The caller's m_bDoEvents is saved and restored after the Try, whether or not it
        ' succeeded.
        bDoEvents = m_bDoEvents
        bSuccess = False
        Dim strSpec As String

        Try
            m_bDoEvents = False

            합계금액 = 0 : 과세금액 = 0 : 매출합계금액 = 0
            매출원가 = 0 : 매입금액 = 0

            For row = 0 To spread매입매출장.ActiveSheet.Rows.Count - 1
                With spread매입매출장.ActiveSheet
                    구분 = Trim(.Cells(row, 4).Text)
                    ' A blank product code in column 4 skips the row entirely, including the
                    ' totals.
                    If (구분 = "") Then GoTo continue_for
                    수량 = CDbl(cls공통.checknull(Trim(.Cells(row, 10).Text), "D"))
                    단가 = CDbl(cls공통.checknull(Trim(.Cells(row, 9).Text), "D"))
                    금액 = CDbl(cls공통.checknull(Trim(.Cells(row, 13).Text), "D"))
                    ' A zero amount makes calc금액 recompute column 13 for this row, which is then
                    ' read again.
                    If (금액 = 0) Then
                        calc금액(row)
                        금액 = cls공통.checknull(Trim(.Cells(row, 13).Text), "D")
                    End If

                    출고부가세 = CDbl(cls공통.checknull(Trim(.Cells(row, 14).Text), "D"))
                    출고금액 = CDbl(cls공통.checknull(Trim(.Cells(row, 15).Text), "D"))

                    Dim b매출원가산정 As Boolean
                    Dim b이익금액산정 As Boolean
                    b매출원가산정 = False
                    b이익금액산정 = False
                    ' Profit and cost are computed only for 매출 and AS선출고. Other types blank column
                    ' 12 and leave b매출원가산정 False, so they add nothing to cost.
                    Select Case m_전표.전표종류
                        Case cls전표종류.매출, cls전표종류.AS선출고
                            이익금액 = 0
                            b매출원가산정 = False
                            ' When b매출원가산정_매출단가0 is off, rows with a zero sale amount (column 15)
                            ' get profit 0.
                            If (g_작업환경.b매출손익계산여부_매출단가0) Then
                                b매출원가산정 = True
                            Else
                                If (출고금액 <> 0) Then
                                    b매출원가산정 = True
                                End If
                            End If
                            If (b매출원가산정) Then
                                ' Example: sale 10000, quantity 2, unit price 3000 gives profit
                                ' 10000 - 6000 = 4000.
                                If (g_작업환경.b매출손익계산여부_매입단가0) Then
                                    이익금액 = 출고금액 - (수량 * 단가)
                                Else
                                    If (단가 <> 0) Then
                                        이익금액 = 출고금액 - (수량 * 단가)
                                    Else
                                        ' With no unit price, cost is estimated as sale / d매입단가요율.
                                        ' Example: 10000 / 1.25 = 8000 gives profit 2000. A zero
                                        ' rate counts the whole sale as profit.
                                        If (g_작업환경.d매입단가요율 <> 0) Then
                                            이익금액 = 출고금액 - (출고금액 / g_작업환경.d매입단가요율)
                                        Else
                                            이익금액 = 출고금액 - 0
                                        End If
                                    End If
                                End If
                            End If
                            .Cells(row, 12).Text = cls작업환경.format_internal(이익금액)
                            If (이익금액 > 0) Then
                                .Cells(row, 12).ForeColor = Color.Red
                            ElseIf (이익금액 < 0) Then
                                .Cells(row, 12).ForeColor = Color.Blue
                            Else
                                .Cells(row, 12).ForeColor = Color.Black
                            End If

                        Case Else
                            .Cells(row, 12).Text = ""
                    End Select

                    합계금액 += 금액
                    과세금액 += 출고부가세
                    매출합계금액 += 출고금액

                    If (b매출원가산정 Or b이익금액산정) Then
                        str거래일자 = ""
                        ' Column 17 text is passed as the date for the purchase-price lookup and
                        ' is also checked below as a Y/N switch.
                        str거래일자 = cls공통.checknull(.Cells(row, 17).Text, "S")

                        cls매입가격.상품코드 = 구분
                        cls매입가격.get매입가격세액포함(적용매입단가, str거래일자)
                        ' The looked-up price replaces a zero unit price only after column 12 has
                        ' been written, so it affects cost of sales but not the displayed profit.
                        If 단가 = 0 Then
                            단가 = 적용매입단가
                        End If

                        공급가액 = 0 : 부가세액 = 0

                        If (g_작업환경.b매출손익계산여부_매입단가0) Then
                            매입금액 += 수량 * 단가
                        Else
                            If (단가 <> 0) Then
                                매입금액 += 수량 * 단가
                            Else
                                If (g_작업환경.d매입단가요율 <> 0) Then
                                    매입금액 += cls작업환경.round_internal(출고금액 / g_작업환경.d매입단가요율)
                                End If
                            End If
                        End If

                        b부가세포함매입단가 = g_작업환경.b부가세포함매입단가
                        ' A "Y" or "N" in column 17 (any case) overrides the global VAT-inclusive
                        ' purchase price setting; anything else keeps it.
                        Select Case str거래일자.ToUpper
                            Case "Y" : b부가세포함매입단가 = True
                            Case "N" : b부가세포함매입단가 = False
                            Case Else
                        End Select

                        ' 단가 is unchanged by this call. 공급가액 receives its supply part, which is
                        ' multiplied by quantity for cost. Example: inclusive 3300 at rate 10
                        ' gives supply 3000, so quantity 2 gives 6000.
                        Call calc공급가및부가세(단가, 공급가액, 부가세액, b부가세포함매입단가)
                        If (g_작업환경.b매출손익계산여부_매입단가0) Then
                            매출원가 += 수량 * 공급가액
                        Else
                            ' The rate fallback here divides column 13's amount, while the profit
                            ' fallback above divides column 15's.
                            If (공급가액 <> 0) Then
                                매출원가 += 수량 * 공급가액
                            Else
                                If (g_작업환경.d매입단가요율 <> 0) Then
                                    매출원가 += cls작업환경.round_internal(금액 / g_작업환경.d매입단가요율)
                                End If
                            End If
                        End If
                    End If
                End With
continue_for:
            Next row

            ' Only cost of sales is stored on the voucher; the totals go to the edit boxes.
            m_전표.매출원가 = 매출원가

            Select Case m_전표.전표종류
                Case cls전표종류.매출

            End Select

            ' ed공급가액 shows the column 13 total, ed부가세 the column 14 total and ed합계금액 the column 15
            ' total.
            ed공급가액.Text = cls작업환경.format_internal(합계금액)
            ed부가세.Text = cls작업환경.format_internal(과세금액)

            ed합계금액.Text = cls작업환경.format_internal(매출합계금액)

            bSuccess = True
        Catch excpt As Exception
            strSpec = excpt.Message
        End Try

        m_bDoEvents = bDoEvents
        ' Only the message text survives; the original exception type and stack are not carried
        ' into the new exception.
        If Not bSuccess Then Throw New Exception(strSpec)
    End Sub
    ''' <summary>
    ''' Adds the voucher in both branches under one transaction and returns True only when both
    ''' vouchers exist and are linked. On success it optionally prints the statement, appends the
    ''' list row and resets the form for the next voucher.
    ''' </summary>
    Private Function process전표추가(Optional ByVal b명세서출력 As Boolean = False) As Boolean
        Dim bSuccess, bTrans As Boolean
        Dim cls자동분개 As New cls자동분개
        Dim infoMsg, log작업코드 As String

        ' Restarts the screen saver timer on every add attempt.
        g_작업환경.화면보호기_시작시간 = Date.Now

        bSuccess = False

        Dim DB접두사 As String
        DB접두사 = ""
        Try
            If g_작업환경.b로그기록여부_전표작업 Then
                log작업코드 = "자료추가"
            End If

            m_bDoEvents = False

            DatabaseManager.beginTrans()
            bTrans = True

            m_타사업장.사업장코드 = m_전표.거래처코드
            ' Partner codes for other branches carry "$" around the branch code (see the mirror's
            ' partner code below). It is stripped to read that branch's record.
            m_타사업장.사업장코드 = m_타사업장.사업장코드.Replace("$", "")
            m_타사업장.read레코드(m_타사업장.사업장코드)

            ' The number is zeroed before the add; m_전표.전표번호 is read afterwards as the new
            ' voucher's number for the log and links.
            m_전표.전표번호 = 0
            m_전표.DB명 = "" : m_전표.DB소유자 = ""
            If Not m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) Then GoTo err

            If g_작업환경.b로그기록여부_전표작업 Then
                infoMsg = "전표추가작업[" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, infoMsg, log작업코드, "1", "", 0)
            End If

            ' The first posting pass uses a cleared DB name and owner. The second pass sets them
            ' to the other branch's database.
            cls자동분개.DB명 = "" : cls자동분개.DB소유자 = ""

            With cls자동분개
                If Not .상품관련자료기록(ScreenId, m_전표, spread매입매출장, 4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, False) Then GoTo err
                If Not .전표관련자료기록(ScreenId, m_전표, True) Then GoTo err
                If Not .거래처관련자료기록(ScreenId, m_전표) Then GoTo err
                If Not g_작업환경.b단일계좌사용 Then
                    ' Temporary account and card records for this voucher are deleted in the same
                    ' database the postings just used.
                    m_계좌내역.DB명 = .DB명
                    m_계좌내역.DB소유자 = .DB소유자
                    m_계좌내역.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
                End If
                If Not g_작업환경.b단일카드사용 Then
                    m_카드내역.DB명 = .DB명
                    m_카드내역.DB소유자 = .DB소유자
                    m_카드내역.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
                End If
            End With

            If g_작업환경.b로그기록여부_전표작업 Then
                infoMsg = infoMsg + " 완료."
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, infoMsg, log작업코드, "1", "", 0)
            End If

            ' Keeps a copy of this branch's voucher before m_전표 is rewritten into the mirror.
            Dim 전표 As New cls전표("")
            Dim 상대전표 As cls전표
            m_전표.copyTo(전표)

            Dim 창고번호 As Integer
            Dim 창고명 As String

            m_전표.전표번호 = 0

            ' The log prefix becomes "DB.owner." or "DB.", or stays empty when the other branch
            ' has no DB name.
            If Not m_타사업장.DB명 = "" Then
                DB접두사 = m_타사업장.DB명
                If Not m_타사업장.DB소유자명 = "" Then DB접두사 = DB접두사 & "." & m_타사업장.DB소유자명
                DB접두사 = DB접두사 & "."
            End If
            m_전표.DB명 = m_타사업장.DB명
            m_전표.DB소유자 = m_타사업장.DB소유자명

            ' The mirror's partner is this branch, in the same "$code$" form that was stripped
            ' earlier.
            m_전표.거래처코드 = "$" & m_본사업장.사업장코드 & "$"
            m_전표.거래처명 = m_본사업장.사업장명

            창고번호 = m_전표.창고번호
            창고명 = m_전표.창고명

            ' Source and destination warehouses swap sides in the mirror.
            m_전표.창고번호 = m_전표.창고번호2
            m_전표.창고명 = m_전표.창고명2

            m_전표.창고번호2 = 창고번호
            m_전표.창고명2 = 창고명

            ' An inter-branch receipt becomes an issue in the other branch and vice versa; other
            ' types are left unchanged.
            Select Case m_전표.전표종류
                Case cls전표종류.사업장입고 : m_전표.전표종류 = cls전표종류.사업장출고
                Case cls전표종류.사업장출고 : m_전표.전표종류 = cls전표종류.사업장입고
            End Select

            ' Freight burden codes swap 1 with 3 and 2 with 4 so the mirror states the same burden
            ' from the other side. Other values are kept.
            Select Case m_전표.운반비부담
                Case "3" : m_전표.운반비부담 = "1"
                Case "4" : m_전표.운반비부담 = "2"
                Case "1" : m_전표.운반비부담 = "3"
                Case "2" : m_전표.운반비부담 = "4"
            End Select

            ' Rebuilds the description for the mirrored partner and type before the mirror is
            ' written.
            autoMake적요(False, True)

            If Not m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) Then GoTo err

            If g_작업환경.b로그기록여부_전표작업 Then
                infoMsg = "전표추가작업[" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, infoMsg, log작업코드, "1", DB접두사, 0)
            End If

            With cls자동분개
                .DB명 = m_타사업장.DB명 : .DB소유자 = m_타사업장.DB소유자명
                If Not .상품관련자료기록(ScreenId, m_전표, spread매입매출장, 4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, False) Then GoTo err
                If Not .전표관련자료기록(ScreenId, m_전표, True) Then GoTo err
                If Not .거래처관련자료기록(ScreenId, m_전표) Then GoTo err
                If Not g_작업환경.b단일계좌사용 Then
                    m_계좌내역.DB명 = m_타사업장.DB명
                    m_계좌내역.DB소유자 = m_타사업장.DB소유자명
                    m_계좌내역.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
                End If
                If Not g_작업환경.b단일카드사용 Then
                    m_카드내역.DB명 = m_타사업장.DB명
                    m_카드내역.DB소유자 = m_타사업장.DB소유자명
                    m_카드내역.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
                End If
            End With

            If g_작업환경.b로그기록여부_전표작업 Then
                infoMsg = infoMsg + " 완료."
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, infoMsg, log작업코드, "1", DB접두사, 0)
            End If

            ' The mirror, still in m_전표, is linked to this branch's voucher number. Then the
            ' vouchers are swapped back so m_전표 is this branch's voucher again, linked to the
            ' mirror's number.
            m_전표.타사업장전표번호 = 전표.전표번호
            m_전표.update타사업장전표번호(전표.전표번호)

            상대전표 = New cls전표(ScreenId)
            m_전표.copyTo(상대전표)
            전표.copyTo(m_전표)
            m_전표.타사업장전표번호 = 상대전표.전표번호
            m_전표.update타사업장전표번호(상대전표.전표번호)

            ' A zero link on either side aborts the add, and the Catch rolls back both writes.
            If (m_전표.타사업장전표번호 = 0 Or 상대전표.타사업장전표번호 = 0) Then
                Throw New Exception("거래내역을 기록하는 중 오류가 발생되었습니다." & vbCrLf & _
                                 "작업을 다시 시도하여 주십시오.")
            End If

            DatabaseManager.commitTrans()
            bTrans = False

            bSuccess = True

            ' Everything below runs only after commit, so a failure here no longer undoes the
            ' saved vouchers.
            m_b품목수정됨 = False

            m_전표번호 = m_전표.전표번호
            m_bModified = True

            m_bFinished = True

            If (b명세서출력) Then
                ed전표번호.Text = m_전표.전표번호
                process명세서(g_작업환경.거래명세서_프린터명)
            End If

            Call appendRowSpread전표리스트(m_전표)

            resetDialogItems()
            ' The form is cleared and given a new number. The just-saved voucher is kept in
            ' m_이전전표.
            assign신규전표번호()

            m_전표.copyTo(m_이전전표)

            cb거래처코드.Focus()

            If Not cb거래처코드.Enabled Then
                전표종류별_환경설정(False)
            End If

        Catch excpt As Exception
            ' The rollback runs before the message, and bTrans is cleared so the err block does
            ' not roll back again.
            If bTrans Then Call DatabaseManager.rollbackTrans()
            bTrans = False
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excpt, 0)
        End Try
' Reached by GoTo err when a write returns False (no message shown, only the rollback and log),
' and also by falling through after the Try. In that case bSuccess is True and nothing is rolled
' back.
err:
        If bTrans And bSuccess = False Then DatabaseManager.rollbackTrans()

        If g_작업환경.b로그기록여부_전표작업 Then
            If bSuccess = False Then
                infoMsg = infoMsg + " 실패."
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, infoMsg, log작업코드, "1", DB접두사, 0)
            End If
        End If

        m_bDoEvents = True
        ' m_bDoEvents is set to True here rather than restored to its earlier value.
        process전표추가 = bSuccess
    End Function
End Class
