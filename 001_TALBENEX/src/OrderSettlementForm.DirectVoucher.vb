' Posts, cancels or reverses one accounting voucher (m_전표) for the current settlement order
' (m_주문서) in a single call. First it fills m_전표 from the first row of the order-item sheet and
' from the sale or buy objects, based on the order's data kind. Then str작업종류 picks a branch. "승인"
' writes the voucher, its item, voucher-related and client-related records, and runs a balance
' check. The two cancel kinds only update the status of m_Sale or m_Buy. The "승인해지" kinds delete
' the posted records. When batch logging is on, a start entry and an end entry are written around
' the work.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

Partial Public Class OrderSettlementForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when the chosen branch runs with no early Exit Try. A job kind that
    ''' matches no case still counts as success. An exception is rethrown as a new Exception
    ''' carrying only ex.ToString, so the end log entry is skipped.
    ''' </summary>
    Private Function do전표직접등록(ByVal str작업종류 As String, ByRef sale As clsSale, ByRef sale_item As clsSaleItem, ByRef buy As clsBuy, ByRef buy_item As clsBuyItem) As Boolean
        Dim b성공 As Boolean
        Dim str내역 As String, str작업내역 As String, str설명 As String
        Dim ac As New cls자동분개
        Dim i성공건수 As Integer = 0
        Dim i실패건수 As Integer = 0
        ' 계좌내역 and 카드내역 are used only to delete the temporary records after the branch has
        ' finished.
        Dim 계좌내역 As New cls은행계좌내역(ScreenId)
        Dim 카드내역 As New cls카드내역(ScreenId)
        Dim sheet주문상품 As SheetView

        With m_전표
            ' The description stays empty when the sheet has no rows. Otherwise it is built from
            ' columns 2 to 5 of row 0, e.g. cells "A1", "Widget", "10", "EA" give
            ' "[A1]Widget(10/EA)".
            str설명 = ""
            sheet주문상품 = Me.spread주문상품.ActiveSheet
            If sheet주문상품.RowCount >= 1 Then
                str설명 = "[" & Trim(sheet주문상품.Cells(0, 2).Text) & "]" & Trim(sheet주문상품.Cells(0, 3).Text) & "(" & Trim(sheet주문상품.Cells(0, 4).Text) & "/" & Trim(sheet주문상품.Cells(0, 5).Text) & ")"
            End If
            sheet주문상품 = Nothing

            ' 모점 kinds fill m_전표 from the sale (with an extra "4" argument), and 대리점 kinds fill it
            ' from the buy. 가입자정산 uses the buy without a row count or description. Any other kind
            ' leaves m_전표 as it was.
            Select Case m_주문서.자료종류
                Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                    .assignSaleToFields(sale, sale_item, Me.spread주문상품.ActiveSheet.RowCount, str설명, "4")
                Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                    .assignBuyToFields(buy, buy_item, Me.spread주문상품.ActiveSheet.RowCount, str설명)
                Case cls허브메카주문서.cls정산자료종류.가입자정산
                    .assign출금ToFields(buy, buy_item)
            End Select
        End With


        ' b성공 becomes True only on the last step of the Try, so every Exit Try leaves it False.
        b성공 = False

        Try
            ' str작업내역 is set only here and reused in the end entry; both entries depend on the
            ' same flag.
            If g_작업환경.b로그기록여부_일괄처리 = True Then
                str작업내역 = "자료일괄처리"
                str내역 = "허브메카일괄처리: " & str작업종류 & " [" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")] 시작"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str내역, str작업내역, "1", "", 0)
            End If

            Select Case str작업종류
                Case "승인"
                    ' The number is cleared before the add. Every later step, including the final
                    ' deletion of temporary records, uses m_전표.전표번호 as it stands after write전표레코드.
                    m_전표.전표번호 = 0
                    If Not m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) Then Exit Try
                    ' Temporary account and card records are written only when the single-account
                    ' or single-card flag is off. If a later step exits early, they are not
                    ' deleted.
                    If g_작업환경.b단일계좌사용 = False Then
                        If Not cls은행계좌내역.write계좌내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) Then Exit Try
                    End If
                    If g_작업환경.b단일카드사용 = False Then
                        If Not cls카드내역.write카드내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) Then Exit Try
                    End If

                    Dim i정산순번 As Integer = 0
                    Dim b첫건 As Boolean = False
                    sheet주문상품 = Me.spread주문상품.ActiveSheet
                    ' Rows are recorded in sheet order. b첫건 is True only for row 0 and is passed
                    ' to the item recording.
                    For i정산순번 = 0 To sheet주문상품.RowCount - 1
                        If i정산순번 = 0 Then b첫건 = True Else b첫건 = False
                        Select Case m_주문서.자료종류
                            Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                                ' If loading row i fails, the method exits before any cleanup, so
                                ' the voucher record and earlier rows stay in place.
                                If Not Me.get주문품목정보(sale_item, i정산순번) Then Exit Try

                                '주문 상품 관련 자료 등록
                                If ac.상품관련자료기록_개별처리(ScreenId, b첫건, m_전표, sale_item.item_code, sale_item.qty, sale_item.cost, sale_item.amt, sale_item.vat, (sale_item.amt + sale_item.vat), sale_item.remarks) = False Then
                                    ' Compensating deletes run only when the database kind is
                                    ' "MYSQL"; for other kinds nothing is undone here.
                                    If g_작업환경.DB종류 = "MYSQL" Then
                                        ac.상품관련자료삭제(ScreenId, m_전표, False)
                                        m_전표.delete전표레코드(ScreenId, False)
                                    End If
                                    Exit Try
                                End If
                            Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                                If Not Me.get매입품목정보(buy_item, i정산순번) Then Exit Try

                                '주문 상품 관련 자료 등록
                                If ac.상품관련자료기록_개별처리(ScreenId, b첫건, m_전표, buy_item.item_code, buy_item.qty, buy_item.cost, buy_item.amt, buy_item.vat, (buy_item.amt + buy_item.vat), buy_item.remarks) = False Then
                                    If g_작업환경.DB종류 = "MYSQL" Then
                                        ac.상품관련자료삭제(ScreenId, m_전표, False)
                                        m_전표.delete전표레코드(ScreenId, False)
                                    End If
                                    Exit Try
                                End If
                            Case cls허브메카주문서.cls정산자료종류.가입자정산
                                '처리없음
                        End Select
                    Next
                    sheet주문상품 = Nothing

                    '전표 단일레코드의 매출원가 반영
                    Select Case m_주문서.자료종류
                        Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                            ' Only 모점 kinds update the voucher's cost of sales, and only after all
                            ' item rows have been recorded.
                            If Not m_전표.update매출원가(ScreenId) Then
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    ac.상품관련자료삭제(ScreenId, m_전표, False)
                                    m_전표.delete전표레코드(ScreenId, False)
                                End If
                                Exit Try
                            End If
                        Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                            '처리없음
                        Case cls허브메카주문서.cls정산자료종류.가입자정산
                            '처리없음
                    End Select

                    '주문 관련 자료 등록
                    If Not ac.전표관련자료기록(ScreenId, m_전표, True) Then
                        If g_작업환경.DB종류 = "MYSQL" Then
                            ac.상품관련자료삭제(ScreenId, m_전표, False)
                            m_전표.delete전표레코드(ScreenId, False)
                        End If
                        Exit Try
                    End If

                    '거래관련 자료 등록
                    If Not ac.거래처관련자료기록(ScreenId, m_전표) Then
                        ' Each failure path undoes only the steps that have already succeeded.
                        ' From this point voucher-related data is deleted too, and the voucher
                        ' record is always deleted last.
                        If g_작업환경.DB종류 = "MYSQL" Then
                            ac.상품관련자료삭제(ScreenId, m_전표, False)
                            ac.전표관련자료삭제(ScreenId, m_전표, True)
                            m_전표.delete전표레코드(ScreenId, False)
                        End If
                        Exit Try
                    End If

                    '전표의 차대차액 검사 수행
                    If Not m_전표.무결성검사 Then
                        ' The balance check runs after all records are written. A failure here
                        ' undoes all four kinds of written data.
                        If g_작업환경.DB종류 = "MYSQL" Then
                            ac.상품관련자료삭제(ScreenId, m_전표, False)
                            ac.전표관련자료삭제(ScreenId, m_전표, True)
                            ac.거래처관련자료삭제(ScreenId, m_전표)
                            m_전표.delete전표레코드(ScreenId, False)
                        End If
                        Exit Try
                    End If
                Case "취소"
                    Select Case m_주문서.자료종류
                        Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                            ' The cancel branches act on the form's m_Sale and m_Buy, not on the
                            ' sale and buy parameters. 가입자정산 has no action here.
                            If Not m_Sale.update취소처리 Then Exit Try
                        Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                            If Not m_Buy.update취소처리 Then Exit Try
                    End Select
                Case "취소해지"
                    Select Case m_주문서.자료종류
                        Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                            If Not m_Sale.update취소해지처리 Then Exit Try
                        Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                            If Not m_Buy.update취소해지처리 Then Exit Try
                    End Select
                Case "승인해지"
                    ' Deletion runs in the reverse order of posting. A failed step stops the chain
                    ' and leaves the later records in place.
                    If Not ac.상품관련자료삭제(ScreenId, m_전표, False) Then Exit Try
                    If Not ac.전표관련자료삭제(ScreenId, m_전표, True) Then Exit Try
                    If Not ac.거래처관련자료삭제(ScreenId, m_전표) Then Exit Try
                    If Not m_전표.delete전표레코드(ScreenId, False) Then Exit Try
                Case "승인해지후취소"
                    If Not ac.상품관련자료삭제(ScreenId, m_전표, False) Then Exit Try
                    If Not ac.전표관련자료삭제(ScreenId, m_전표, True) Then Exit Try
                    If Not ac.거래처관련자료삭제(ScreenId, m_전표) Then Exit Try
                    If Not m_전표.delete전표레코드(ScreenId, False) Then Exit Try

                    ' After the records are removed, the sale or buy is marked as reversed and
                    ' then as cancelled; both updates must succeed.
                    Select Case m_주문서.자료종류
                        Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                            If Not m_Sale.update승인해지처리 Then Exit Try
                            If Not m_Sale.update취소처리 Then Exit Try
                        Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                            If Not m_Buy.update승인해지처리 Then Exit Try
                            If Not m_Buy.update취소처리 Then Exit Try
                    End Select
            End Select

            ' This runs for every job kind that reaches this point, and the return values are
            ' ignored. It uses the voucher's date and number as they are now.
            If g_작업환경.b단일계좌사용 = False Then
                계좌내역.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If
            If g_작업환경.b단일카드사용 = False Then
                카드내역.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If

            b성공 = True
            i성공건수 = i성공건수 + 1
        Catch ex As Exception
            b성공 = False
            ' Wrapping the exception drops its original type, so callers can only inspect the
            ' message text.
            Throw New Exception(ex.ToString)
        End Try

        If b성공 = False Then
            i실패건수 = i실패건수 + 1
        End If

        ' The end entry repeats the start entry's fields and appends 완료 or 실패 depending on b성공.
        If g_작업환경.b로그기록여부_일괄처리 = True Then
            str내역 = "허브메카일괄처리: " & str작업종류 & " [" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            If b성공 = True Then
                str내역 = str내역 & " 완료"
            Else
                str내역 = str내역 & " 실패"
            End If
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str내역, str작업내역, "1", "", 0)
        End If

        Return b성공
    End Function

End Class
