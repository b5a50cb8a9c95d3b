' Fills the after-sales dialog from the loaded ledger record m_대장 and its linked vouchers, and
' sets which controls can be edited based on the record's status codes. setDialogItems reads the
' record by 접수일자 and 접수전표번호 and copies its fields into the controls. It then loads m_전표, m_출고전표
' and m_매출전표 using keys taken from m_대장, and shows the payment amounts of m_매출전표. The VAT check
' box must be set before set세액열표시 runs, because that method reads it to show or hide the tax
' columns. The remaining helpers toggle the save buttons and payment inputs, read one grid row
' into m_매입매출장, and assign and display the voucher number.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form
    '============================================================================
    '기능
    '   - AS관리대장
    '작성이력
    '   - 2016-03-02 : Rebuild
    '============================================================================

    '자료관리

#Region " Windows Form 디자이너에서 생성한 코드 "

#End Region


    '대화상자에 주어진 자료를 Display한다.
    Private Function setDialogItems() As Boolean

        ' The result starts False, so every early Exit Function (record not found, voucher lookup
        ' failed) reports failure. Only reaching the end of the Try sets True.
        setDialogItems = False

        Try
            '대화상자의 모든 항목을 초기화한다.
            With m_대장
                ' A zero 접수전표번호 means there is nothing to load. The dialog is cleared first, and
                ' the thrown exception goes to the Catch below, which shows the message and
                ' returns False.
                If .접수전표번호 = 0 Then
                    Call resetDialogItems()
                    Throw New Exception("접수전표번호가 없는 자료입니다.")
                Else
                    ' When read레코드 fails, the Else branch at the bottom exits with False and shows
                    ' no message.
                    If .read레코드(.접수일자, .접수전표번호) Then
                        dt거래일자.Value = .접수일자

                        ' In 수정 mode, a record already marked 출고완료 keeps its transaction date
                        ' locked.
                        If m_str작업종류 = DatabaseManager.cls작업종류.수정 Then
                            If .출고완료여부 = "Y" Then
                                dt거래일자.Enabled = False
                            End If
                        End If

                        ed전표번호.Text = CStr(.접수전표번호)
                        cb전표종류.Value = m_str전표종류

                        ' The combo text is built as "name=code", pairing the customer name with
                        ' its code.
                        cb거래처코드.Text = .거래처명 & "=" & .거래처코드
                        Call setDialog외상잔액(.거래처코드)

                        ed전화.Text = .전화
                        ed긴급전화.Text = .긴급전화

                        ed우편번호.Text = .우편번호
                        ed주소.Text = .주소
                        ed이메일.Text = .이메일

                        ed접수장소.Text = .접수장소
                        dt접수시간.Value = .접수시간
                        ed접수담당자.Text = .접수담당자
                        ed접수내용.Text = .접수내용
                        cb처리장소.Value = .처리장소
                        ed비고.Text = .비고


                        ' Year 1 is the default Date value, so it marks an unset date. The picker
                        ' then shows the current time instead. The same test is used for 출고예정일시,
                        ' 처리일시, 출고일자 and 수정일시.
                        If .방문예정일시.Year <> 1 Then
                            dt방문예정일시.Value = .방문예정일시
                        Else
                            dt방문예정일시.Value = Date.Now
                        End If
                        If .출고예정일시.Year <> 1 Then
                            dt출고예정일시.Value = .출고예정일시
                        Else
                            dt출고예정일시.Value = Date.Now
                        End If
                        ' The visit date can be edited only when 처리장소 is "2".
                        If cb처리장소.Value = "2" Then
                            lb방문예정일시.Enabled = True
                            dt방문예정일시.Enabled = True
                        Else
                            lb방문예정일시.Enabled = False
                            dt방문예정일시.Enabled = False
                        End If

                        If .무상AS여부 = "Y" Then
                            chk무상AS여부.Checked = True
                        Else
                            chk무상AS여부.Checked = False
                        End If

                        cb처리상태.Value = .처리상태

                        ' 처리방법 can be chosen only once the record is marked 처리완료.
                        If .처리완료여부 = "Y" Then
                            chk처리완료여부.Checked = True
                            cb처리방법.Enabled = True
                        Else
                            chk처리완료여부.Checked = False
                            cb처리방법.Enabled = False
                        End If
                        If .처리일시.Year <> 1 Then
                            dt처리일시.Value = .처리일시
                        Else
                            dt처리일시.Value = Date.Now
                        End If
                        cb처리방법.Value = .처리방법
                        ed처리담당자.Text = .처리담당자
                        ed고장원인.Text = .고장원인
                        ed처리내용.Text = .처리내용
                        ' Cause and work details stay locked while 처리상태 is "1" or "2", and are
                        ' editable for any other status.
                        Select Case .처리상태
                            Case "1", "2"
                                ed고장원인.Enabled = False
                                ed처리내용.Enabled = False
                            Case Else
                                ed고장원인.Enabled = True
                                ed처리내용.Enabled = True
                        End Select


                        cb배송방법.Value = .배송방법
                        ed운반비.Text = cls작업환경.format_internal(.운반비)
                        ed운송장번호.Text = .운송장번호
                        Select Case .배송방법
                            ' The freight amount can be edited only for delivery methods "4", "6"
                            ' and "8".
                            Case "4", "6", "8"
                                ed운반비.Enabled = True
                            Case Else
                                ed운반비.Enabled = False
                        End Select
                        Select Case .배송방법
                            Case "1"
                                ed운송장번호.Enabled = False
                            Case Else
                                ed운송장번호.Enabled = True
                        End Select

                        ' This block runs after the one above, so for method "3" it overrides it
                        ' and also disables the waybill field. Method "3" also relabels the
                        ' shipping check box and label as delivery. The net result is that the
                        ' waybill field is disabled for "1" and "3".
                        If .배송방법 = "3" Then
                            chk출고완료여부.Text = "납품완료"
                            lb출고담당.Text = "납품담당:"
                            lb운송장번호.Enabled = False
                            ed운송장번호.Enabled = False
                        Else
                            chk출고완료여부.Text = "출고완료"
                            lb출고담당.Text = "출고담당:"
                            lb운송장번호.Enabled = True
                            ed운송장번호.Enabled = True
                        End If
                        If .출고완료여부 = "Y" Then
                            chk출고완료여부.Checked = True
                        Else
                            chk출고완료여부.Checked = False
                        End If
                        chk출고완료여부.Enabled = True
                        If .처리방법 = "3" Then
                            chk출고완료여부.Enabled = False
                        End If
                        ' When no shipping date is stored, both the date and time pickers fall
                        ' back to now.
                        If .출고일자.Year <> 1 Then
                            dt출고일자.Value = .출고일자
                            dt출고시간.Value = .출고시간
                        Else
                            dt출고일자.Value = Date.Now
                            dt출고시간.Value = Date.Now
                        End If
                        ed출고전표번호.Text = CStr(.출고전표번호)
                        ed출고담당자.Text = .출고담당자


                        ed매출전표번호.Text = CStr(.매출전표번호)


                        ed교체전표번호.Text = CStr(.교체전표번호)

                        If .선출고완료여부 = "Y" Then
                            chk선출고완료여부.Checked = True
                        Else
                            chk선출고완료여부.Checked = False
                        End If
                        ' The advance-shipment and return check boxes are editable only for
                        ' completed records whose 처리방법 is "3".
                        If .처리완료여부 = "Y" And .처리방법 = "3" Then
                            chk선출고완료여부.Enabled = True
                        Else
                            chk선출고완료여부.Enabled = False
                        End If

                        ' The date picker is updated only when an advance-shipment voucher exists.
                        ' Otherwise it keeps whatever value it already held.
                        If .선출고전표번호 <> 0 Then
                            dt선출고일자.Value = .선출고일자
                        End If
                        ed선출고전표번호.Text = CStr(.선출고전표번호)
                        ed선출고담당자.Text = .선출고담당자

                        If .환입완료여부 = "Y" Then
                            chk환입완료여부.Checked = True
                        Else
                            chk환입완료여부.Checked = False
                        End If
                        If .처리완료여부 = "Y" And .처리방법 = "3" Then
                            chk환입완료여부.Enabled = True
                        Else
                            chk환입완료여부.Enabled = False
                        End If
                        If .환입전표번호 <> 0 Then
                            dt환입일자.Value = .환입일자
                        End If
                        ed환입전표번호.Text = CStr(.환입전표번호)
                        ed환입담당자.Text = .환입담당자
                        chk출고완료여부.Enabled = False
                        If .처리완료여부 = "Y" Then
                            chk출고완료여부.Enabled = True

                        End If

                        ' Each voucher edit button is enabled only when the matching 처리방법 applies
                        ' ("2" for replacement, "3" for advance shipment and return) and that
                        ' voucher number is nonzero.
                        btn교체전표수정.Enabled = False
                        If .처리방법 = "2" And Not .교체전표번호 = 0 Then
                            btn교체전표수정.Enabled = True
                        End If


                        btn선출고전표수정.Enabled = False
                        If .처리방법 = "3" And Not .선출고전표번호 = 0 Then
                            btn선출고전표수정.Enabled = True
                        End If

                        btn환입전표수정.Enabled = False
                        If .처리방법 = "3" And Not .환입전표번호 = 0 Then
                            btn환입전표수정.Enabled = True
                        End If


                        If .수정일시.Year <> 1 Then
                            ' The "u" format gives "yyyy-MM-dd HH:mm:ssZ". Removing the Z leaves a
                            ' plain date and time string.
                            ed수정일시.Text = .수정일시.ToString("u").Replace("Z", "")
                            ed수정자.Text = .수정자
                        Else
                            ed수정일시.Text = ""
                            ed수정자.Text = ""
                        End If
                        If .폐기여부 = "Y" Then
                            chk폐기여부.Checked = True
                            ed폐기일시.Text = .폐기일시.ToString("u").Replace("Z", "")
                            ed폐기자.Text = .폐기자
                        Else
                            chk폐기여부.Checked = False
                            ed폐기일시.Text = ""
                            ed폐기자.Text = ""
                        End If

                        '입고전표 출력
                        With m_전표
                            ' The intake voucher is looked up by the ledger's intake date, number
                            ' and type. A failed lookup exits with False, and a zero warehouse
                            ' number is set to 1.
                            .거래일자 = m_대장.접수일자
                            .전표번호 = m_대장.접수전표번호
                            .전표종류 = m_대장.접수전표종류
                            If .get전표레코드(m_전표) = False Then Exit Function

                            If .창고번호 = 0 Then .창고번호 = 1
                            If .창고번호2 = 0 Then .창고번호2 = 1
                        End With

                        '출고전표 출력
                        With m_출고전표
                            ' The shipping voucher is keyed by 출고일자 and 출고전표번호, with the same
                            ' failure exit and warehouse default.
                            .거래일자 = m_대장.출고일자
                            .전표번호 = m_대장.출고전표번호
                            .전표종류 = m_대장.출고전표종류
                            If .get전표레코드(m_출고전표) = False Then Exit Function

                            If .창고번호 = 0 Then .창고번호 = 1
                            If .창고번호2 = 0 Then .창고번호2 = 1
                        End With

                        '매출전표 출력
                        With m_매출전표
                            ' The sales voucher also uses 출고일자 as its date key, but with 매출전표번호
                            ' and 매출전표종류.
                            .거래일자 = m_대장.출고일자
                            .전표번호 = m_대장.매출전표번호
                            .전표종류 = m_대장.매출전표종류
                            If .get전표레코드(m_매출전표) = False Then Exit Function

                            If .창고번호 = 0 Then .창고번호 = 1
                            If .창고번호2 = 0 Then .창고번호2 = 1
                        End With

                        ' VAT display follows the intake voucher's rate: any nonzero rate checks
                        ' the box. This must happen before the set세액열표시 calls below.
                        If m_전표.부가세율 <> 0 Then
                            chk부가세계산.Checked = True
                        Else
                            chk부가세계산.Checked = False
                        End If

                        Call set세액열표시(spread입고)
                        Call set세액열표시(spread출고)
                        Call set세액열표시(spread매출)
                        Call set세액열표시(spread교체)
                        Call set세액열표시(spread선출고)
                        Call set세액열표시(spread환입)

                        ' The VAT amount can be typed only while VAT calculation is on.
                        ed부가세.ReadOnly = Not chk부가세계산.Checked

                        With m_매출전표
                            ed공급가액.Text = cls작업환경.format_internal(.공급가액)
                            ed부가세.Text = cls작업환경.format_internal(.부가세)
                            ed합계금액.Text = cls작업환경.format_internal(.합계금액)

                            ed외상금액.Text = cls작업환경.format_internal(.외상금액)
                            ed현금금액.Text = cls작업환경.format_internal(.현금금액)
                            ed은행금액.Text = cls작업환경.format_internal(.은행금액)

                            ' The account combo is filled as "account=name=bank" only when a bank
                            ' amount exists and an account number is present.
                            If .은행금액 <> 0 And Not (.계좌번호 = "") Then
                                cb계좌번호.Text = .계좌번호 + "=" + .계좌명 + "=" + .은행명
                                lb은행명.Text = .은행명
                            Else
                                cb계좌번호.Text = ""
                                lb은행명.Text = ""
                            End If

                            ed카드금액.Text = cls작업환경.format_internal(.카드금액)
                            ' For 거래 card transactions, both a nonzero card amount and a card
                            ' number are required. For 입출금, a card number alone is enough. The
                            ' combo text is "type=number=name=bank".
                            If (.카드거래종류 = cls카드거래종류.거래 And (.카드금액 <> 0 And Not .카드번호 = "")) Or (.카드거래종류 = cls카드거래종류.입출금 And Not (.카드번호 = "")) Then
                                cb카드번호.Text = .카드구분 + "=" + .카드번호 + "=" + .카드명 + "=" + .카드은행명
                                lb카드은행명.Text = .카드은행명
                            Else
                                cb카드번호.Text = ""
                                lb카드은행명.Text = ""
                            End If
                            ed어음금액.Text = cls작업환경.format_internal(.어음금액)
                            ed어음번호.Text = .어음번호
                            ed적요.Text = .적요
                            ed출고비고.Text = .비고
                        End With

                    Else
                        Exit Function
                    End If
                End If
            End With

            setDialogItems = True

        Catch ex As Exception
            setDialogItems = False
            ' Any exception, including the missing-number exception above, is reported under
            ' ScreenId, and the method returns False.
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

    ''' <summary>
    ''' Turns both save buttons on or off together.
    ''' </summary>
    Private Sub enableDialogItems(ByVal bVal As Boolean)
        Try
            btn저장후계속.Enabled = bVal
            btn저장후닫기.Enabled = bVal

        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub enableDialogItems2(ByVal bVal As Boolean)
        '운반비, 결제금액 등 항목을 활성화/비활성화 시킨다.
        ed운반비.Enabled = bVal
        ed외상금액.Enabled = bVal
        ed현금금액.Enabled = bVal
        ed은행금액.Enabled = bVal
        cb계좌번호.Enabled = bVal
        ed카드금액.Enabled = bVal
        cb카드번호.Enabled = bVal
        ed어음금액.Enabled = bVal

        ed운반비.ReadOnly = Not bVal
        ed외상금액.ReadOnly = Not bVal
        ed현금금액.ReadOnly = Not bVal
        ed은행금액.ReadOnly = Not bVal
        ed카드금액.ReadOnly = Not bVal
        ' 어음금액 is always read-only, even when bVal enables it. Every other field here is editable
        ' exactly when enabled.
        ed어음금액.ReadOnly = True

    End Sub

    ''' <summary>
    ''' Columns 13 and 14 hold the supply amount and VAT, as read in getValueRowSpread. They are
    ''' shown only while chk부가세계산 is checked.
    ''' </summary>
    Private Sub set세액열표시(ByRef spread As FarPoint.Win.Spread.FpSpread)
        With spread.ActiveSheet
            .Columns(13).Visible = chk부가세계산.Checked
            .Columns(14).Visible = chk부가세계산.Checked
        End With
    End Sub
    '스프레드시트에서 주어진 행에 대한 자료를 취득한후 자료관리에 설정한다.
    Private Function getValueRowSpread(ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal row As Integer) As Boolean
        Try
            ' An empty sheet returns False, which the caller can tell apart from a blank row.
            If spread.ActiveSheet.RowCount <= 0 Then
                getValueRowSpread = False
                Exit Function
            End If

            '빈자료면 
            If Trim(spread.ActiveSheet.Cells(row, 4).Text) = "" Then
                ' A row with no product code in column 4 counts as blank. It clears 상품코드 and
                ' returns True, so callers must check 상품코드 to skip the row.
                m_매입매출장.상품코드 = ""
                getValueRowSpread = True
                Exit Function
            End If

            '내용이 존재하면 
            With spread.ActiveSheet

                ' Column layout: 1 category, 2 maker, 3 model, 4 code, 5 name, 6 spec, 7 unit, 8
                ' stock, 9 purchase price, 10 quantity, 11 unit price, 13–15 supply, VAT, total.
                ' Column 12 is not read.
                m_매입매출장.상품코드 = .Cells(row, 4).Text

                m_매입매출장.상품마스터.상품코드 = m_매입매출장.상품코드
                ' The category code is cleared because the grid carries only the category name.
                m_매입매출장.상품마스터.상품분류코드 = ""
                m_매입매출장.상품마스터.상품분류명 = .Cells(row, 1).Text
                m_매입매출장.상품마스터.상품제조사 = .Cells(row, 2).Text
                m_매입매출장.상품마스터.상품모델명 = .Cells(row, 3).Text
                m_매입매출장.상품마스터.상품명 = .Cells(row, 5).Text
                m_매입매출장.상품마스터.상품규격 = .Cells(row, 6).Text
                m_매입매출장.상품마스터.상품단위 = .Cells(row, 7).Text
                m_매입매출장.상품마스터.매입가격 = CDbl(cls공통.checknull(.Cells(row, 9).Text, "D"))
                ' The stock value goes to the shared cls상품마스터.상품현재고, not to m_매입매출장.
                cls상품마스터.상품현재고.상품현재고 = CDbl(cls공통.checknull(.Cells(row, 8).Text, "D"))

                m_매입매출장.수량 = CDbl(cls공통.checknull(.Cells(row, 10).Text, "D"))
                m_매입매출장.단가 = CDbl(cls공통.checknull(.Cells(row, 11).Text, "D"))

                '세액
                m_매입매출장.공급가 = CDbl(cls공통.checknull(.Cells(row, 13).Text, "D"))
                m_매입매출장.부가세 = CDbl(cls공통.checknull(.Cells(row, 14).Text, "D"))
                m_매입매출장.합계금액 = CDbl(cls공통.checknull(.Cells(row, 15).Text, "D"))
            End With

            ' A conversion error in any numeric cell is caught below, shown, and returns False.
            getValueRowSpread = True

        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            getValueRowSpread = False
        End Try
    End Function

    ''' <summary>
    ''' In 추가 mode, the voucher number is reset to 0 before display. In other modes the existing
    ''' number is shown unchanged.
    ''' </summary>
    Private Sub assign신규전표번호()
        '추가모드이면 
        If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
            m_전표.전표번호 = 0
        End If
        Call dis전표번호()
    End Sub
    Private Function set신규전표번호() As Boolean
        set신규전표번호 = True

        ' Asks cls전표 for the next number for this screen and 거래일자. A returned 0 means no number
        ' was issued, so the method reports False. The text box is updated only by dis전표번호.
        m_전표.전표번호 = cls전표.get신규전표번호(ScreenId, m_전표.거래일자, "")
        If m_전표.전표번호 = 0 Then set신규전표번호 = False
    End Function
    Private Sub dis전표번호()
        ed전표번호.Text = CStr(m_전표.전표번호)
    End Sub

End Class
