Partial Public Class OpenMarketSalesForm
    Inherits System.Windows.Forms.Form

#Region "Constants"
    '화면ID
#End Region

#Region "Member Variables"
#End Region

#Region "전표관련메서드"
    '----------------------------------------------------------------------------------------
    '  기능: 전표 직접등록작업 처리
    ' 결과: 입력 완료여부 반환
    '----------------------------------------------------------------------------------------
    Private Function do전표직접등록(ByVal str작업종류 As String, ByRef sale As clsSale, ByRef sale_item As clsSaleItem, ByVal b재승인 As Boolean) As Boolean
        Dim b처리완료 As Boolean
        Dim log As String
        Dim str작업구분명 As String
        Dim str거래처코드 As String
        Dim c자동분개 As cls자동분개 = New cls자동분개()
        Dim n성공건수 As Int32 = 0
        Dim n실패건수 As Int32 = 0
        Dim c계좌내역 As cls은행계좌내역
        Dim c카드내역 As cls카드내역
        Dim c거래처 As cls거래처마스터
        Dim c카드 As cls신용카드

        str거래처코드 = ""
        b처리완료 = False
        n성공건수 = 0
        n실패건수 = 0

        c계좌내역 = New cls은행계좌내역(SCR_ID)
        c카드내역 = New cls카드내역(SCR_ID)
        c거래처 = New cls거래처마스터(SCR_ID)
        c카드 = New cls신용카드(SCR_ID)

        '전표 필드에 매출 정보 할당

        With m_전표

            str거래처코드 = ""
            With spread매출상품.ActiveSheet
                If .RowCount >= 1 Then str거래처코드 = .Cells(0, 1).Text
            End With

            ' The grid row count and the text of row 0, column 1 are passed in. With an empty grid
            ' the customer code stays "".
            .assignSaleToFields(sale, sale_item, spread매출상품.ActiveSheet.RowCount, str거래처코드, "4")

            Select Case m_cls매출주문서.오픈마켓번호

                '사용자 거래처의 경우 별도의 거래처 신규등록이 이루어진다.
                Case cls오픈마켓종류.사용자

                    '배송비 부담구분이 사용자인 경우
                    .운반비 = 0
                    .운반비부담 = ""

                    '신용카드에 대한 거래처관리 루틴에 따라 신규로 신용카드 매입선이 등록되어야 한다.
                    If m_전표.카드구분 <> "" And m_전표.카드번호 <> "" Then
                        With c카드
                            .카드구분 = m_전표.카드구분
                            .카드번호 = m_전표.카드번호
                            .get신용카드레코드()
                            m_전표.카드수수료율 = .카드수수료율
                        End With
                        '거래처 추가
                        With c거래처
                            .initAll()
                            ' The customer name is card type, card number and card name joined
                            ' together. A record is written only when no customer with that name
                            ' exists.
                            .거래처명 = m_전표.카드구분 & m_전표.카드번호 & c카드.카드명
                            If Not .exist거래처명(.거래처명) Then
                                .write거래처마스터레코드(c거래처, DatabaseManager.cls작업종류.추가, False)
                            End If
                            m_전표.카드사코드 = .거래처코드
                        End With
                    End If

                ' Other marketplaces only look up the card fee rate. No card customer is
                ' registered and freight is left as assigned.
                Case Else
                    With c카드
                        .카드구분 = m_전표.카드구분
                        .카드번호 = m_전표.카드번호
                        .get신용카드레코드()
                        m_전표.카드수수료율 = .카드수수료율
                    End With

            End Select

        End With

        '오류처리 루틴 시작
        b처리완료 = False
        Try
            'Log기록
            If g_작업환경.b로그기록여부_일괄처리 Then
                str작업구분명 = "자료일괄처리"
                log = "오픈마켓매출일괄처리: " & str작업종류 & " [" & m_전표.전표종류명 &
                        ", " & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]" & " 시작"
                cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log, str작업구분명, "1", "", 0)
            End If

            Select Case str작업종류

                ' Approval posts in this order: slip master, temporary account and card rows, item
                ' rows, cost total, slip postings, customer ledger, integrity check. Each MySQL
                ' rollback deletes what was written so far in reverse, with the slip master always
                ' last.
                Case "승인"

                    '수정거래인 경우, 이전전표에 대한 정보를 이전전표객체에 설정하고,
                    '전표객체의 거래일자를 이전전표객체의 거래일자로 설정하여 자료삭제가 이루어지도록 한다.
                    '다음 "A"를 "사용되지않는 속성 제거 예정" 으로 하여 amap 사용
                    '거래처 관련 자동분개 작업을 위해서는 셀값임.
                    Dim c이전전표 As cls전표 = New cls전표("A")

                    '재승인의 경우(기승인전표가 있는 경우) 수정이전전표를 읽는다.
                    If b재승인 And (m_clsSale.finance_date <> "") Then

                        With c이전전표
                            ' finance_date is read as yyyyMMdd. Characters 1-4, 5-6 and 7-8 become
                            ' a yyyy-MM-dd string for the previous slip's date.
                            .거래일자 = Mid(m_clsSale.finance_date, 1, 4) & "-" & Mid(m_clsSale.finance_date, 5, 2) & "-" & Mid(m_clsSale.finance_date, 7, 2)
                            .전표번호 = m_clsSale.slip_no
                            .read레코드()

                            ' The previous slip number is carried onto the new slip so a
                            ' re-approval can reuse it. The block at 151 may still reset it to 0.
                            m_전표.전표번호 = .전표번호

                        End With

                        '수정 전전표 저장 보관루틴 추가
                        If m_b전표번호고정 Then
                            ' If archiving the previous slip fails, the Throw goes to the Catch
                            ' below and propagates to the caller rather than returning False. With
                            ' fixed numbering delete전표3 is used, otherwise delete전표2.
                            If Not (c이전전표.delete전표3(True)) Then
                                Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
                            End If
                        Else
                            If Not (c이전전표.delete전표2(SCR_ID, True, False)) Then
                                Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
                            End If
                        End If

                    End If

                    '수정거래인 경우 전표 클래스에 이전 정보들을 삭제처리 하여야 한다.
                    '단일계좌, 단일카드사용하거나 수정전전표번호 보관 경우, 확정 당시의 전표번호를 그대로 사용한다.
                    If b재승인 And (m_clsSale.finance_date <> "") Then
                        With m_전표
                            ' The slip number is cleared only when both single-account and
                            ' single-card modes are on, and either numbers are not fixed or the
                            ' new transaction date differs from the old slip's. In every other
                            ' re-approval case the number read from the previous slip is kept.
                            If g_작업환경.b단일계좌사용 And g_작업환경.b단일카드사용 AndAlso (Not (m_b전표번호고정) Or Date.Compare(m_전표.거래일자, c이전전표.거래일자) <> 0) Then
                                .전표번호 = 0
                            End If

                            .assign이전거래일자(c이전전표)
                            .최종수정일자 = Now
                            .최종수정자 = g_작업환경.작업자아이디
                        End With
                    Else
                        'Insert할 때는 전표번호가 0으로 지정되어야 한다.
                        '자동분개를 하면 전표번호가 0 이 아니므로 입력이 되지 않는 문제가 발생
                        m_전표.전표번호 = 0
                    End If

                    '1. 전표객체에 설정된 값으로  전표 insert
                    If Not (m_전표.write전표레코드(SCR_ID, m_전표, DatabaseManager.cls기록종류.추가)) Then GoTo write_error

                    '2. 중복체크가 끝난 계좌내역을 계좌내역임시테이블에 insert
                    If Not (g_작업환경.b단일계좌사용) Then
                        ' In single-account mode no temporary account rows are written. The same
                        ' applies to card rows in single-card mode.
                        If Not (cls은행계좌내역.write계좌내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가)) Then GoTo write_error
                    End If

                    '3. 중복체크가 끝난 카드내역을 임시테이블에 insert
                    If Not (g_작업환경.b단일카드사용) Then
                        If Not (cls카드내역.write카드내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가)) Then GoTo write_error
                    End If

                    '주어진 그리드에 따라 상품관련 자료기록
                    Dim i As Int32 = 0
                    Dim b최초행 As Boolean = False

                    With spread매출상품.ActiveSheet

                        ' b최초행 is True only for row 0. With an empty grid no item rows are
                        ' written, but the slip-level steps below still run.
                        For i = 0 To .RowCount - 1

                            If i = 0 Then
                                b최초행 = True
                            Else
                                b최초행 = False
                            End If

                            '오픈마켓에서 다운로드받은 매출주문정보로부터 매출품목 정보를 얻는다.
                            If Not (get매출품목정보(sale_item, i)) Then GoTo write_error

                            '자동분개 호출 상품관련자료 기록
                            If Not (c자동분개.상품관련자료기록_개별처리(SCR_ID, _
                                                            b최초행, _
                                                            m_전표, _
                                                            sale_item.item_code, _
                                                            sale_item.qty, _
                                                            sale_item.cost, _
                                                            sale_item.amt - sale_item.vat, _
                                                            sale_item.vat, _
                                                            sale_item.amt, _
                                                            sale_item.remarks)) Then
                                '에러발생시 MySQL 에 대한 rollback처리
                                If g_작업환경.DB종류 = "MYSQL" Then m_전표.delete전표레코드(SCR_ID, False)
                                ' A message box is shown only when an item row fails. The other
                                ' failure paths return False silently.
                                MsgBox("오류: 일괄처리 중 오류가 발생되어 처리를 중단합니다.", vbOKOnly Or vbCritical)
                                '오류처리 루틴으로 바로 이동
                                GoTo write_error
                            End If

                        Next

                    End With

                    '매출원가 합계 업데이트
                    If Not (m_전표.update매출원가(SCR_ID)) Then
                        'rollback처리
                        If g_작업환경.DB종류 = "MYSQL" Then
                            c자동분개.상품관련자료삭제(SCR_ID, m_전표, False) 'rollback delete상품관련
                            m_전표.delete전표레코드(SCR_ID, False)
                        End If
                        GoTo write_error
                    End If

                    '전표관련 자료기록
                    '매출금액, 부가세, 미수금액
                    If Not (c자동분개.전표관련자료기록(SCR_ID, m_전표, True)) Then
                        If g_작업환경.DB종류 = "MYSQL" Then
                            ' Slip postings failed, so only item rows and the slip master can
                            ' exist at this point.
                            c자동분개.상품관련자료삭제(SCR_ID, m_전표, False) '혹시 모를 상품관련자료 삭제
                            m_전표.delete전표레코드(SCR_ID, False) 'Rollback Delete전표Rec
                        End If

                        GoTo write_error
                    End If

                    '거래처장부 관련 자료기록
                    If Not (c자동분개.거래처관련자료기록(SCR_ID, m_전표)) Then
                        If g_작업환경.DB종류 = "MYSQL" Then
                            ' The ledger write failed, so item and slip postings are removed
                            ' before the slip master.
                            c자동분개.상품관련자료삭제(SCR_ID, m_전표, False) 'rollback delete상품관련
                            c자동분개.전표관련자료삭제(SCR_ID, m_전표, True) 'rollback delete전표관련
                            'delete전표rec 를 반드시 마지막에 실행
                            m_전표.delete전표레코드(SCR_ID, False)
                        End If
                        GoTo write_error
                    End If

                    If m_전표.무결성검사() Then
                        '에러로그, 커밋 및 승인완료 메시지 출력은 do전표직접등록 함수 호출루틴에서 처리한다.
                    Else
                        'rollback
                        If g_작업환경.DB종류 = "MYSQL" Then
                            ' The integrity check failed after all writes, so all three posting
                            ' groups are removed before the slip master.
                            c자동분개.상품관련자료삭제(SCR_ID, m_전표, False) 'rollback delete상품관련
                            c자동분개.전표관련자료삭제(SCR_ID, m_전표, True) 'rollback delete전표관련
                            c자동분개.거래처관련자료삭제(SCR_ID, m_전표) 'rollback delete거래처관련
                            'delete전표rec 를 반드시 마지막에 실행
                            m_전표.delete전표레코드(SCR_ID, False)
                        End If
                        GoTo write_error
                    End If

                Case "취소"

                    If Not (m_clsSale.update취소처리()) Then GoTo write_error

                Case "취소해지"

                    If Not (m_clsSale.update취소해지처리()) Then GoTo write_error

                Case "승인해지"

                    If Not (c자동분개.상품관련자료삭제(SCR_ID, m_전표, False)) Then GoTo write_error 'delete상품관련자료
                    If Not (c자동분개.전표관련자료삭제(SCR_ID, m_전표, True)) Then GoTo write_error 'delete전표관련자료
                    ' delete_error falls straight through into write_error, so this failure has
                    ' the same result as the others.
                    If Not (c자동분개.거래처관련자료삭제(SCR_ID, m_전표)) Then GoTo delete_error 'delete거래처관련자료: 실제로는 아무 처리도 하지않는다.
                    If Not (m_전표.delete전표레코드(SCR_ID, False)) Then GoTo write_error 'delete전표마스터 레코드

                Case "승인해지후취소"

                    If Not (c자동분개.상품관련자료삭제(SCR_ID, m_전표, False)) Then GoTo write_error 'delete상품관련자료
                    If Not (c자동분개.전표관련자료삭제(SCR_ID, m_전표, True)) Then GoTo write_error 'delete전표관련자료
                    If Not (c자동분개.거래처관련자료삭제(SCR_ID, m_전표)) Then GoTo delete_error 'delete거래처관련자료: 실제로는 아무 처리도 하지않는다.
                    If Not (m_전표.delete전표레코드(SCR_ID, False)) Then GoTo write_error 'delete전표마스터 레코드
                    ' After the slip data is deleted, the sale is first marked as approval-revoked
                    ' and then as cancelled.
                    If Not (m_clsSale.update승인해지처리()) Then GoTo write_error

                    If Not (m_clsSale.update취소처리()) Then GoTo write_error 'update삭제로 설정

            End Select

' Reached by falling out of the Select. A 작업종류 that matches no Case also ends here and is counted
' as success.
write_commit:

            If Not g_작업환경.b단일계좌사용 Then
                ' Temporary account and card rows written at steps 2 and 3 are removed here under
                ' the same mode flags. They are keyed by the slip's 거래일자 and 전표번호, so this runs
                ' for every job type.
                c계좌내역.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If

            If Not g_작업환경.b단일카드사용 Then
                c카드내역.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If

            b처리완료 = True
            n성공건수 += 1

            GoTo do_return

delete_error:

write_error:

            b처리완료 = False
            GoTo do_return

        Catch ex As Exception

            b처리완료 = False
            ' The exception is rethrown as a plain Exception whose message is ex.ToString. Control
            ' leaves the function here, so do_return is skipped and no completion or failure log
            ' line is written.
            Throw New Exception(ex.ToString)

        End Try

do_return:

        If b처리완료 = False Then
            n실패건수 += 1
        End If

        'Log기록
        If g_작업환경.b로그기록여부_일괄처리 Then
            ' The end line logs the slip number as it stands after the operation, suffixed 완료 or
            ' 실패.
            log = "오픈마켓매출일괄처리: " & str작업종류 & " [" & m_전표.전표종류명 & _
                        ", " & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            If b처리완료 Then
                log = log & " 완료"
            Else
                log = log & " 실패"
            End If
            cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log, str작업구분명, "1", "", 0)
        End If

        Return b처리완료

    End Function

    '---------------------------------------------------------------------------------------
    ' 기능: 전표 직접등록작업 처리
    ' 인수: ByVal b서비스이용료 As Boolean 서비스이용료를 매출금액에 포함시킬 것인지 여부
    ' 결과: 입력 완료여부 반환
    '----------------------------------------------------------------------------------------
    Private Function do전표직접등록(ByVal str작업종류 As String, ByRef buy As clsBuy, ByRef buy_item As clsBuyItem, ByVal b서비스이용료 As Boolean, ByVal b재승인 As Boolean) As Boolean
        Dim b처리완료 As Boolean
        Dim log As String
        Dim str작업구분명 As String
        Dim str거래처코드 As String
        Dim c자동분개 As cls자동분개 = New cls자동분개()
        Dim n성공건수 As Int32 = 0
        Dim n실패건수 As Int32 = 0
        Dim c계좌내역 As cls은행계좌내역
        Dim c카드내역 As cls카드내역
        '지정된 품목
        Dim str서비스이용료 As String = "서비스이용료"
        Dim str후불광고비 As String = "후불광고비"
        Dim i As Integer

        str거래처코드 = ""
        b처리완료 = False
        n성공건수 = 0
        n실패건수 = 0

        c계좌내역 = New cls은행계좌내역(SCR_ID)
        c카드내역 = New cls카드내역(SCR_ID)

        '전표 필드에 매입 정보 할당

        With m_전표

            ' In service-fee mode the customer code comes from the first row whose column 1 is
            ' 서비스이용료 or 후불광고비. A row count of 1 is passed to assignBuyToFields.
            If b서비스이용료 Then
                '서비스이용료 처리인 경우, 서비스이용료 및 후불광고비에 대한 거래처코드에 부여
                str거래처코드 = ""

                With spread매출상품.ActiveSheet

                    For i = 0 To .RowCount - 1
                        If Trim(.Cells(i, 1).Text) = str서비스이용료 Or Trim(.Cells(i, 1).Text) = str후불광고비 Then
                            str거래처코드 = .Cells(i, 1).Text
                            Exit For
                        End If
                    Next

                End With

                .assignBuyToFields(buy, buy_item, 1, str거래처코드)

            Else

                ' In normal mode the code comes from row 0, column 1, and the full row count is
                ' passed, the same as the sales variant.
                str거래처코드 = ""

                With spread매출상품.ActiveSheet
                    If .RowCount >= 1 Then str거래처코드 = .Cells(0, 1).Text
                End With

                .assignBuyToFields(buy, buy_item, spread매출상품.ActiveSheet.RowCount, str거래처코드)

            End If

        End With

        '오류처리 루틴 시작
        b처리완료 = False
        Try

            'Log기록
            If g_작업환경.b로그기록여부_일괄처리 Then
                str작업구분명 = "자료일괄처리"
                ' The buy variant logs with the 매입일괄처리 prefix so its entries can be told apart
                ' from sales entries.
                log = "매입일괄처리: " & str작업종류 & " [" & m_전표.전표종류명 & _
                        ", " & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]" & " 시작"
                cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log, str작업구분명, "1", "", 0)
            End If

            Select Case str작업종류

                Case "승인"

                    '수정거래인 경우, 이전전표에 대한 정보를 이전전표객체에 설정하고,
                    '전표객체의 거래일자를 이전전표객체의 거래일자로 설정하여 자료삭제가 이루어지도록 한다.
                    '다음 "A"를 "사용되지않는 속성 제거 예정" 으로 하여 amap 사용
                    '거래처 관련 자동분개 작업을 위해서는 셀값임.
                    Dim c이전전표 As cls전표 = New cls전표("A")

                    '재승인의 경우(기승인전표가 있는 경우) 수정이전전표를 읽는다.
                    If b재승인 And (m_clsBuy.finance_date <> "") Then

                        With c이전전표
                            .거래일자 = Mid(m_clsBuy.finance_date, 1, 4) & "-" & Mid(m_clsBuy.finance_date, 5, 2) & "-" & Mid(m_clsBuy.finance_date, 7, 2)
                            .전표번호 = m_clsBuy.slip_no
                            .read레코드()

                            m_전표.전표번호 = .전표번호

                        End With

                        '수정 전전표 저장 보관루틴 추가
                        If m_b전표번호고정 Then
                            If Not (c이전전표.delete전표3(True)) Then
                                Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
                            End If
                        Else
                            If Not (c이전전표.delete전표2(SCR_ID, True, False)) Then
                                Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
                            End If
                        End If

                    End If

                    '수정거래인 경우 전표 클래스에 이전 정보들을 삭제처리 하여야 한다.
                    '단일계좌, 단일카드사용하거나 수정전전표번호 보관 경우, 확정 당시의 전표번호를 그대로 사용한다.
                    If b재승인 And (m_clsBuy.finance_date <> "") Then
                        With m_전표
                            If g_작업환경.b단일계좌사용 And g_작업환경.b단일카드사용 AndAlso (Not (m_b전표번호고정) Or Date.Compare(m_전표.거래일자, c이전전표.거래일자) <> 0) Then
                                .전표번호 = 0
                            End If

                            .assign이전거래일자(c이전전표)
                            .최종수정일자 = Now
                            .최종수정자 = g_작업환경.작업자아이디
                        End With
                    Else
                        'Insert할 때는 전표번호가 0으로 지정되어야 한다.
                        '자동분개를 하면 전표번호가 0 이 아니므로 입력이 되지 않는 문제가 발생
                        m_전표.전표번호 = 0
                    End If

                    '1. 전표객체에 설정된 값으로  전표 insert
                    If Not (m_전표.write전표레코드(SCR_ID, m_전표, DatabaseManager.cls기록종류.추가)) Then GoTo write_error

                    '2. 중복체크가 끝난 계좌내역을 계좌내역임시테이블에 insert
                    If Not (g_작업환경.b단일계좌사용) Then
                        If Not (cls은행계좌내역.write계좌내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가)) Then GoTo write_error
                    End If

                    '3. 중복체크가 끝난 카드내역을 임시테이블에 insert
                    If Not (g_작업환경.b단일카드사용) Then
                        If Not (cls카드내역.write카드내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가)) Then GoTo write_error
                    End If

                    Dim b첫번째자료기록 As Boolean = False

                    With spread매출상품.ActiveSheet

                        Dim n서비스이용료행번호 As Int32 = 0
                        ' The item loop at 500 starts from the first 서비스이용료 row found here. If
                        ' there is none, the For leaves n서비스이용료행번호 at RowCount, so nothing is
                        ' recorded. For example, with 3 rows and no match the index ends at 3, and
                        ' the loop runs from 3 to 2 and does no work.
                        If b서비스이용료 Then

                            For n서비스이용료행번호 = 0 To .RowCount - 1

                                If Trim(.Cells(n서비스이용료행번호, _
                                               1).Text) = str서비스이용료 Then
                                    b첫번째자료기록 = True
                                    Exit For
                                End If
                            Next

                        End If

                        '주어진 그리드에 따라 상품관련 자료기록
                        Dim b행데이터처리 As Boolean = True

                        ' In service-fee mode only 서비스이용료 and 후불광고비 rows are recorded, and only
                        ' from the first 서비스이용료 row onward. A 후불광고비 row above it is never reached.
                        For i = n서비스이용료행번호 To .RowCount - 1

                            If Not (b서비스이용료) Then
                                If i = 0 Then
                                    b첫번째자료기록 = True
                                End If
                            Else
                                b행데이터처리 = False
                                '다음 서비스이용료, 후불광고비에 대해서만 처리
                                If Trim(.Cells(i, 1).Text) = str서비스이용료 Or Trim(.Cells(i, 1).Text) = str후불광고비 Then
                                    b행데이터처리 = True
                                End If
                            End If

                            If b행데이터처리 Then

                                '오픈마켓에서 다운로드받은 매입주문정보로부터 매입품목 정보를 얻는다.
                                If Not (get매입품목정보(buy_item, i)) Then GoTo write_error

                                If Not (c자동분개.상품관련자료기록_개별처리(SCR_ID, _
                                                                b첫번째자료기록, _
                                                                m_전표, _
                                                                buy_item.item_code, _
                                                                buy_item.qty, _
                                                                buy_item.cost, _
                                                                buy_item.amt - buy_item.vat, _
                                                                buy_item.vat, _
                                                                buy_item.amt, _
                                                                buy_item.remarks)) Then
                                    '에러발생시 MySQL 에 대한 rollback처리
                                    If g_작업환경.DB종류 = "MYSQL" Then m_전표.delete전표레코드(SCR_ID, False)

                                    '오류처리 루틴으로 바로 이동
                                    GoTo write_error
                                End If

                            End If

                            ' The flag is cleared after every row, so only the starting row is
                            ' passed as the first row: row 0 in normal mode, the first 서비스이용료 row
                            ' in service-fee mode.
                            b첫번째자료기록 = False

                        Next

                    End With

                    '매출원가 합계 업데이트
                    If Not (m_전표.update매출원가(SCR_ID)) Then
                        'rollback처리
                        If g_작업환경.DB종류 = "MYSQL" Then m_전표.delete전표레코드(SCR_ID, False)
                        GoTo write_error
                    End If

                    '전표관련 자료기록
                    '매출금액, 부가세, 미수금액
                    If Not (c자동분개.전표관련자료기록(SCR_ID, m_전표, True)) Then
                        If g_작업환경.DB종류 = "MYSQL" Then
                            c자동분개.상품관련자료삭제(SCR_ID, m_전표, False) '혹시 모를 상품관련자료 삭제
                            m_전표.delete전표레코드(SCR_ID, False) 'Rollback Delete전표Rec
                        End If

                        GoTo write_error
                    End If

                    '거래처장부 관련 자료기록
                    If Not (c자동분개.거래처관련자료기록(SCR_ID, m_전표)) Then
                        If g_작업환경.DB종류 = "MYSQL" Then
                            c자동분개.상품관련자료삭제(SCR_ID, m_전표, False) 'rollback delete상품관련
                            c자동분개.전표관련자료삭제(SCR_ID, m_전표, True) 'rollback delete전표관련
                            'delete전표rec 를 반드시 마지막에 실행
                            m_전표.delete전표레코드(SCR_ID, False)
                        End If
                        GoTo write_error
                    End If

                    If m_전표.무결성검사() Then
                        '에러로그, 커밋 및 승인완료 메시지 출력은 do전표직접등록 함수 호출루틴에서 처리한다.
                    Else
                        'rollback
                        If g_작업환경.DB종류 = "MYSQL" Then
                            c자동분개.상품관련자료삭제(SCR_ID, m_전표, False) 'rollback delete상품관련
                            c자동분개.전표관련자료삭제(SCR_ID, m_전표, True) 'rollback delete전표관련
                            c자동분개.거래처관련자료삭제(SCR_ID, m_전표) 'rollback delete거래처관련
                            'delete전표rec 를 반드시 마지막에 실행
                            m_전표.delete전표레코드(SCR_ID, False)
                        End If
                        GoTo write_error
                    End If

                Case "취소"

                    If Not (m_clsBuy.update취소처리()) Then GoTo write_error

                Case "취소해지"

                    If Not (m_clsBuy.update취소해지처리()) Then GoTo write_error

                Case "승인해지"

                    If Not (c자동분개.상품관련자료삭제(SCR_ID, m_전표, False)) Then GoTo write_error 'delete상품관련자료
                    If Not (c자동분개.전표관련자료삭제(SCR_ID, m_전표, True)) Then GoTo write_error 'delete전표관련자료
                    If Not (c자동분개.거래처관련자료삭제(SCR_ID, m_전표)) Then GoTo delete_error 'delete거래처관련자료: 실제로는 아무 처리도 하지않는다.
                    If Not (m_전표.delete전표레코드(SCR_ID, False)) Then GoTo write_error 'delete전표마스터 레코드

                Case "승인해지후취소"

                    If Not (c자동분개.상품관련자료삭제(SCR_ID, m_전표, False)) Then GoTo write_error 'delete상품관련자료
                    If Not (c자동분개.전표관련자료삭제(SCR_ID, m_전표, True)) Then GoTo write_error 'delete전표관련자료
                    If Not (c자동분개.거래처관련자료삭제(SCR_ID, m_전표)) Then GoTo delete_error 'delete거래처관련자료: 실제로는 아무 처리도 하지않는다.
                    If Not (m_전표.delete전표레코드(SCR_ID, False)) Then GoTo write_error 'delete전표마스터 레코드
                    If Not (m_clsBuy.update승인해지처리()) Then GoTo write_error

                    If Not (m_clsBuy.update취소처리()) Then GoTo write_error 'update삭제로 설정

            End Select

write_commit:

            If Not g_작업환경.b단일계좌사용 Then
                c계좌내역.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If

            If Not g_작업환경.b단일카드사용 Then
                c카드내역.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If

            b처리완료 = True
            n성공건수 += 1


            GoTo do_return

delete_error:

write_error:

            b처리완료 = False
            GoTo do_return

        Catch ex As Exception

            b처리완료 = False
            Throw New Exception(ex.ToString)

        End Try

do_return:

        If b처리완료 = False Then
            n실패건수 += 1
        End If

        'Log기록
        If g_작업환경.b로그기록여부_일괄처리 Then
            log = "매입일괄처리: " & str작업종류 & " [" & m_전표.전표종류명 & _
                        ", " & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            If b처리완료 Then
                log = log & " 완료"
            Else
                log = log & " 실패"
            End If
            cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log, str작업구분명, "1", "", 0)
        End If

        Return b처리완료

    End Function


#End Region

#Region "Grid관련"

    '운반비 항목이 포함되어 있는지 검사
    Private Function 운반비포함검사(ByRef d운반비 As Double) As Boolean
        Dim i As Integer
        Dim b운반비포함 As Boolean = False
        d운반비 = 0

        With spread매출상품.ActiveSheet

            For i = 0 To .RowCount - 1

                ' Matches the trimmed text of column 1 exactly. Only the first 운반비 row is read,
                ' and its amount comes from column 6. With no such row the result is False and
                ' d운반비 is 0.
                If Trim(.Cells(i, 1).Text) = "운반비" Then
                    b운반비포함 = True
                    d운반비 = CDbl(cls공통.checknull(.GetValue(i, 6), "D"))
                    Exit For
                End If

            Next

        End With

        Return b운반비포함
    End Function

    '기타할인금 항목이 포함되어 있는지 검사
    Private Function 기타할인금포함검사(ByRef d기타할인금 As Double) As Boolean
        Dim i As Integer
        Dim b기타할인금포함 As Boolean = False
        d기타할인금 = 0

        With spread매출상품.ActiveSheet

            For i = 0 To .RowCount - 1

                ' Same rule as 운반비: the first exact 기타할인금 row wins, and the column 6 amount is
                ' returned through the ByRef argument.
                If Trim(.Cells(i, 1).Text) = "기타할인금" Then
                    b기타할인금포함 = True
                    d기타할인금 = CDbl(cls공통.checknull(.GetValue(i, 6), "D"))
                    Exit For
                End If

            Next

        End With

        Return b기타할인금포함
    End Function

    '적립금 포함 검사
    Private Function 적립금포함검사(ByRef d적립금 As Double) As Boolean
        Dim i As Integer
        Dim b적립금포함 As Boolean = False
        d적립금 = 0

        With spread매출상품.ActiveSheet

            For i = 0 To .RowCount - 1

                ' Same rule: the first exact 적립금 row, column 6 amount. With no such row the amount
                ' stays 0.
                If Trim(.Cells(i, 1).Text) = "적립금" Then
                    b적립금포함 = True
                    d적립금 = CDbl(cls공통.checknull(.GetValue(i, 6), "D"))
                    Exit For
                End If

            Next

        End With

        Return b적립금포함
    End Function

#End Region

End Class
