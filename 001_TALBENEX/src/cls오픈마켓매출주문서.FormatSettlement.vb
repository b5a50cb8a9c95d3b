' Reads an uploaded settlement spreadsheet and works out which open market or payment service
' produced it. checkFormat_정산 walks down the sheet from a starting row and treats each row as a
' possible header row. It records the column index of every recognised header label in the shared
' COL_LIST_정산 structure. It then tests fixed combinations of found and missing columns to choose a
' market name. The caller gets back both that name and, through the ByRef row argument, the row
' where the header was found, and the column indexes stay in COL_LIST_정산 for later reading of the
' data.
Partial Public Class cls오픈마켓매출주문서

#Region "주문서 엑셀 양식 체크"
    ''' <summary>
    ''' Returns the market name constant for the first row whose headers form a known layout, or an
    ''' empty string if no row does. In that empty case s_row has been advanced to RowCount. Because
    ''' s_row is ByRef, on success it is left pointing at the header row, so the caller can start
    ''' reading data below it.
    ''' </summary>
    Private Function checkFormat_정산(ByRef [spread] As FarPoint.Win.Spread.FpSpread, ByRef s_row As Integer) As String
        Dim alpCount As Integer = 0
        Dim markettype As String = ""
        ' Cleared once before the scan, not once per row, so indexes found on an earlier row stay
        ' set while later rows are tested. The checks below treat -1 as "column not present".
        COL_LIST_정산.Reset()

        Dim strCol As String = ""
        Dim chkCol As String
        Dim i As Integer

        With [spread].ActiveSheet
            ' Scans one row per pass. A row only counts as the header once its accumulated columns
            ' satisfy one of the layout tests further down.
            Do While s_row < .RowCount
                For alpCount = 0 To .ColumnCount - 1
                    strCol = Trim(.Cells(s_row, alpCount).Text)
                    ' A blank cell ends the scan of this row, so headers to the right of the first
                    ' empty cell are never recorded.
                    If strCol = "" Then Exit For

                    ' Removes ordinary spaces and '?' characters so labels still match when the
                    ' file pads or mangles them, for example "세부 주문No" becomes "세부주문No".
                    ' Non-breaking spaces survive this step, which is why one label is matched
                    ' with them below.
                    strCol = strCol.Replace(" ", "")
                    strCol = strCol.Replace("?", "")
                    chkCol = strCol

                    '체결번호,상품번호,장바구니번호,송금액, 정산금액, 체크번호, 물품번호
                    Select Case chkCol
                        Case "체결번호"
                            COL_LIST_정산.체결번호 = alpCount
                        Case "상품번호"
                            COL_LIST_정산.상품번호 = alpCount
                        Case "장바구니번호"
                            COL_LIST_정산.장바구니번호 = alpCount
                        Case "송금액"
                            COL_LIST_정산.송금액 = alpCount
                        Case "정산금액"
                            COL_LIST_정산.정산금액 = alpCount

                            '구분, 물품번호, 주문번호, 송금액
                        Case "구분", "구" & ChrW(&HA0) & ChrW(&HA0) & "분"
                            COL_LIST_정산.구분 = alpCount
                        Case "물품번호"
                            COL_LIST_정산.물품번호 = alpCount

                            ' Handles a two-line header where "(주문번호)" sits under 물품번호 in the next
                            ' row. That column then also serves as 주문번호2 for the 옥션 test. The
                            ' bounds check keeps the lookahead from reading past the last row.
                            If s_row + 1 < .RowCount Then
                                If Trim(.Cells(s_row + 1, alpCount).Text) = "(주문번호)" Then
                                    COL_LIST_정산.주문번호2 = alpCount
                                End If
                            End If
                        Case "주문번호"
                            COL_LIST_정산.주문번호 = alpCount
                        Case "주문순번"
                            COL_LIST_정산.주문순번 = alpCount
                        Case "배송번호"
                            COL_LIST_정산.배송번호 = alpCount
                        Case "[정산]선결제배송비"
                            COL_LIST_정산.정산선결제배송비 = alpCount

                            '취소구분, 생성유형, 주문/클레임번호 ,상품번호, 지불금액
                        Case "취소구분"
                            COL_LIST_정산.취소구분 = alpCount
                        Case "생성유형"
                            COL_LIST_정산.생성유형 = alpCount
                        Case "주문/클레임번호"
                            COL_LIST_정산.주문클레임번호 = alpCount
                        Case "지불금액"
                            COL_LIST_정산.지불금액 = alpCount

                            '승인일자, 취소일자, 결제수단, 은행, 승인금액, 수수료, 할부
                        Case "승인일자"
                            COL_LIST_정산.승인일자 = alpCount
                        Case "취소일자"
                            COL_LIST_정산.취소일자 = alpCount
                        Case "주문자"
                            COL_LIST_정산.주문자 = alpCount
                        Case "결제수단"
                            COL_LIST_정산.결제수단 = alpCount
                        Case "은행"
                            COL_LIST_정산.은행 = alpCount
                        Case "카드사"
                            COL_LIST_정산.카드사 = alpCount
                        Case "승인금액"
                            COL_LIST_정산.승인금액 = alpCount
                        Case "수수료"
                            COL_LIST_정산.수수료 = alpCount
                        Case "매입금액"
                            COL_LIST_정산.매입금액 = alpCount
                        Case "할부"
                            COL_LIST_정산.할부 = alpCount

                            '정산확정일, 세부주문No, 정산예정액, 증빙자료, ,구매자
                        Case "정산확정일"
                            COL_LIST_정산.정산확정일 = alpCount
                        Case "주문No"
                            COL_LIST_정산.주문No = alpCount
                        ' Both spellings map to the same field, so either form of the sheet
                        ' satisfies the 다나와PC test.
                        Case "세부주문No", "세부주문번호"
                            COL_LIST_정산.세부주문No = alpCount
                        Case "정산예정액"
                            COL_LIST_정산.정산예정액 = alpCount
                        Case "증빙자료"
                            COL_LIST_정산.증빙자료 = alpCount
                        Case "구매자"
                            COL_LIST_정산.구매자 = alpCount

                            '주문번호, DB번호, 처리상태, 공급가, 판매가, 주문자, 사이트, 사이트주문번호
                        Case "DB번호"
                            COL_LIST_정산.DB번호 = alpCount
                        Case "처리상태"
                            COL_LIST_정산.처리상태 = alpCount
                        Case "공급가"
                            COL_LIST_정산.공급가 = alpCount
                        Case "판매가"
                            COL_LIST_정산.판매가 = alpCount
                        Case "사이트"
                            COL_LIST_정산.사이트 = alpCount
                        Case "사이트주문번호"
                            COL_LIST_정산.사이트주문번호 = alpCount

                            ',TxNO, 거래번호, 가맹점, 상품명, 거래일, 매입일, 정산일, 사용자, 적용금액, 수수료, 정산액
                        Case "TxNO"
                            COL_LIST_정산.TXNO = alpCount
                        Case "거래번호"
                            COL_LIST_정산.거래번호 = alpCount
                        Case "가맹점"
                            COL_LIST_정산.가맹점 = alpCount
                        Case "상품명"
                            COL_LIST_정산.상품명 = alpCount
                        Case "거래일"
                            COL_LIST_정산.거래일 = alpCount
                        Case "매입일"
                            COL_LIST_정산.매입일 = alpCount
                        Case "정산일"
                            COL_LIST_정산.정산일 = alpCount
                        Case "사용자"
                            COL_LIST_정산.사용자 = alpCount
                        Case "적용금액"
                            COL_LIST_정산.적용금액 = alpCount
                        Case "수수료"
                            COL_LIST_정산.수수료 = alpCount
                        Case "정산액"
                            COL_LIST_정산.정산액 = alpCount
                        ' Accepts the four capitalisations, with and without a trailing dot.
                        ' Unlike other labels, these are not normalised by the Replace calls
                        ' above.
                        Case "No", "NO", "No.", "NO."
                            COL_LIST_정산.No = alpCount
                        Case "마켓"
                            COL_LIST_정산.마켓 = alpCount
                        Case "결제일"
                            COL_LIST_정산.결제일 = alpCount
                        Case "거래완료일"
                            COL_LIST_정산.거래완료일 = alpCount
                        Case "정산예정일"
                            COL_LIST_정산.정산예정일 = alpCount
                        Case "주문상품명"
                            COL_LIST_정산.주문상품명 = alpCount
                        Case "결제금액"
                            COL_LIST_정산.결제금액 = alpCount
                        Case "배송비"
                            COL_LIST_정산.배송비 = alpCount
                        Case "결제방법"
                            COL_LIST_정산.결제방법 = alpCount
                        Case "하나이니"
                            COL_LIST_정산.하나이니 = alpCount
                        Case "정산상태"
                            COL_LIST_정산.정산상태 = alpCount

                            '샵N
                        Case "결제번호"
                            COL_LIST_정산.결제번호 = alpCount
                        Case "상품주문번호"
                            COL_LIST_정산.상품주문번호 = alpCount
                        Case "결제일자"
                            COL_LIST_정산.결제일자 = alpCount
                        Case "주문상태"
                            COL_LIST_정산.주문상태 = alpCount
                        Case "구매확정일자"
                            COL_LIST_정산.구매확정일자 = alpCount
                        Case "취소/반품완료일자", "취소/반품 완료일자"
                            COL_LIST_정산.취소반품 = alpCount
                        Case "건별정산금액", "건별 정산금액"
                            COL_LIST_정산.건별정산금액 = alpCount
                        Case "판매단가"
                            COL_LIST_정산.판매단가 = alpCount

                            '    네이버스토어
                        Case "결제수수료"
                            COL_LIST_정산.결제수수료 = alpCount
                        Case "판매수수료"
                            COL_LIST_정산.판매수수료 = alpCount
                        Case "네이버마일리지공제(상품주문)", "네이버마일리지 공제(상품주문)"
                            COL_LIST_정산.네이버마일리지공제 = alpCount


                    End Select
                Next


                ' Only the first branch of this chain whose conditions hold is used, so branch
                ' order decides ties. For example, a row with 체결번호, 상품번호, 장바구니번호 and 송금액 yields
                ' G마켓 here, even if it also holds columns from other layouts.
                If (COL_LIST_정산.체결번호 <> -1 Or COL_LIST_정산.주문번호 <> -1) And
                        COL_LIST_정산.상품번호 <> -1 And
                        COL_LIST_정산.장바구니번호 <> -1 And
                        COL_LIST_정산.송금액 <> -1 Then

                    markettype = cls오픈마켓종류.G마켓_명칭

                ElseIf (COL_LIST_정산.체결번호 <> -1 Or COL_LIST_정산.주문번호 <> -1) And
                                    COL_LIST_정산.상품번호 <> -1 And
                                    COL_LIST_정산.장바구니번호 <> -1 And
                                    COL_LIST_정산.정산금액 <> -1 Then
                    markettype = cls오픈마켓종류.G마켓_명칭

                ElseIf COL_LIST_정산.구분 <> -1 And
                        COL_LIST_정산.물품번호 <> -1 And
                        COL_LIST_정산.주문번호 <> -1 And
                        COL_LIST_정산.송금액 <> -1 Then
                    markettype = cls오픈마켓종류.옥션_명칭

                ElseIf COL_LIST_정산.구분 <> -1 And
                        COL_LIST_정산.물품번호 <> -1 And
                        COL_LIST_정산.주문번호2 <> -1 And
                        COL_LIST_정산.송금액 <> -1 Then
                    markettype = cls오픈마켓종류.옥션_명칭

                ElseIf COL_LIST_정산.주문번호 <> -1 And
                        COL_LIST_정산.주문순번 <> -1 And
                        COL_LIST_정산.배송번호 <> -1 And
                        COL_LIST_정산.송금액 <> -1 And
                        COL_LIST_정산.정산선결제배송비 <> -1 Then
                    markettype = cls오픈마켓종류.십일번가_명칭

                ElseIf COL_LIST_정산.구분 <> -1 And
                        COL_LIST_정산.취소구분 <> -1 And
                        COL_LIST_정산.생성유형 <> -1 And
                        COL_LIST_정산.주문클레임번호 <> -1 And
                        COL_LIST_정산.상품번호 <> -1 And
                        COL_LIST_정산.지불금액 <> -1 Then
                    markettype = cls오픈마켓종류.인터파크_명칭

                ElseIf COL_LIST_정산.승인일자 <> -1 And
                    COL_LIST_정산.취소일자 <> -1 And
                    COL_LIST_정산.주문번호 <> -1 And
                    COL_LIST_정산.주문자 <> -1 And
                    COL_LIST_정산.결제수단 <> -1 And
                    COL_LIST_정산.은행 <> -1 And
                    COL_LIST_정산.승인금액 <> -1 And
                    COL_LIST_정산.수수료 <> -1 And
                    COL_LIST_정산.할부 <> -1 Then
                    markettype = cls오픈마켓종류.올더게이트_명칭

                ElseIf COL_LIST_정산.정산확정일 <> -1 And
                        COL_LIST_정산.세부주문No <> -1 And
                        COL_LIST_정산.정산예정액 <> -1 And
                        COL_LIST_정산.증빙자료 = -1 And
                        COL_LIST_정산.구매자 <> -1 Then
                    markettype = cls오픈마켓종류.다나와PC_명칭

                ElseIf COL_LIST_정산.정산확정일 <> -1 And
                        (COL_LIST_정산.주문No <> -1 Or COL_LIST_정산.주문번호 <> -1) And
                        COL_LIST_정산.정산예정액 <> -1 And
                        COL_LIST_정산.증빙자료 <> -1 And
                        COL_LIST_정산.구매자 <> -1 Then
                    markettype = cls오픈마켓종류.다나와조립PC_명칭

                ElseIf COL_LIST_정산.DB번호 <> -1 And
                        COL_LIST_정산.처리상태 <> -1 And
                        COL_LIST_정산.공급가 <> -1 And
                        COL_LIST_정산.판매가 <> -1 And
                        COL_LIST_정산.주문자 <> -1 And
                        COL_LIST_정산.사이트 <> -1 And
                        COL_LIST_정산.사이트주문번호 <> -1 Then
                    markettype = cls오픈마켓종류.플레이오토_명칭

                ElseIf COL_LIST_정산.TXNO <> -1 And
                   COL_LIST_정산.거래번호 <> -1 And
                    COL_LIST_정산.가맹점 <> -1 And
                    COL_LIST_정산.상품명 <> -1 And
                    COL_LIST_정산.거래일 <> -1 And
                    COL_LIST_정산.매입일 <> -1 And
                    COL_LIST_정산.정산일 <> -1 And
                    COL_LIST_정산.사용자 <> -1 And
                    COL_LIST_정산.적용금액 <> -1 And
                    COL_LIST_정산.수수료 <> -1 And
                    COL_LIST_정산.정산액 <> -1 Then
                    markettype = cls오픈마켓종류.KG모빌리언스_명칭

                ElseIf COL_LIST_정산.승인일자 <> -1 And
                    COL_LIST_정산.취소일자 <> -1 And
                    COL_LIST_정산.주문번호 <> -1 And
                    COL_LIST_정산.주문자 <> -1 And
                    COL_LIST_정산.결제수단 <> -1 And
                    COL_LIST_정산.카드사 <> -1 And
                    COL_LIST_정산.승인금액 <> -1 And
                    COL_LIST_정산.수수료 <> -1 And
                    COL_LIST_정산.매입금액 <> -1 And
                    COL_LIST_정산.할부 <> -1 Then
                    markettype = cls오픈마켓종류.올더게이트_명칭

                ElseIf COL_LIST_정산.No <> -1 And
                    COL_LIST_정산.마켓 <> -1 And
                    COL_LIST_정산.결제일 <> -1 And
                    COL_LIST_정산.거래완료일 <> -1 And
                    COL_LIST_정산.정산예정일 <> -1 And
                    COL_LIST_정산.주문상품명 <> -1 And
                    COL_LIST_정산.결제금액 <> -1 And
                    COL_LIST_정산.배송비 <> -1 And
                    COL_LIST_정산.결제방법 <> -1 And
                    COL_LIST_정산.하나이니 <> -1 And
                    COL_LIST_정산.정산상태 <> -1 Then
                    markettype = cls오픈마켓종류.가상온라인견적_명칭

                End If

                ' This test is separate from the chain above and runs after it, so a 샵N match
                ' replaces any market chosen earlier for the same row. It needs No, 주문번호, 결제번호,
                ' 상품주문번호, 건별정산금액, 배송비, 결제수수료 and 판매수수료 to be present.
                If COL_LIST_정산.No <> -1 And
                COL_LIST_정산.주문번호 <> -1 And
                COL_LIST_정산.결제번호 <> -1 And
                COL_LIST_정산.상품주문번호 <> -1 And
                COL_LIST_정산.건별정산금액 <> -1 And
                COL_LIST_정산.배송비 <> -1 And
                COL_LIST_정산.결제수수료 <> -1 And
                COL_LIST_정산.판매수수료 <> -1 Then
                    markettype = cls오픈마켓종류.샵N_명칭
                ElseIf COL_LIST_정산.No <> -1 And
                        COL_LIST_정산.주문번호 = -1 And
                        COL_LIST_정산.상품주문번호 <> -1 And
                        COL_LIST_정산.건별정산금액 <> -1 And
                        COL_LIST_정산.배송비 <> -1 And
                        COL_LIST_정산.결제수수료 <> -1 And
                        COL_LIST_정산.판매수수료 <> -1 Then
                    markettype = cls오픈마켓종류.샵N2_명칭
                ElseIf COL_LIST_정산.No <> -1 And
                      COL_LIST_정산.주문번호 <> -1 And
                      COL_LIST_정산.결제번호 = -1 And
                      COL_LIST_정산.상품주문번호 <> -1 And
                      COL_LIST_정산.건별정산금액 <> -1 And
                      COL_LIST_정산.배송비 <> -1 And
                      COL_LIST_정산.결제수수료 <> -1 And
                      COL_LIST_정산.판매수수료 <> -1 Then
                    markettype = cls오픈마켓종류.샵N2_명칭
                End If

                ' Stops at the first row that produced a market and leaves s_row on it. Otherwise
                ' it moves to the next row while keeping the column indexes gathered so far.
                If Not markettype = "" Then
                    Exit Do
                Else
                    s_row += 1
                End If

            Loop

        End With

        ' An empty result means no row, alone or combined with the rows above it, matched any
        ' known layout.
        Return markettype

    End Function

#End Region

End Class
