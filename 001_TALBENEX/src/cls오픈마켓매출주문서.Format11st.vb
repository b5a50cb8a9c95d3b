' Finds the header row of an 11번가 order sheet loaded into a FarPoint spread and records which
' column holds each known heading, and separately clears the 인터파크 column map. checkFormat_11번가
' first looks for a cell reading "번호" to locate the header row. It passes that row back through
' s_rc so the caller can start reading there. It then maps each heading's text to its column index
' in the shared EXCEL_COL_LIST_11번가 fields, where -1 means the heading was not seen. The sheet is
' accepted only when the order number, product number and payment date columns were all found.
Partial Public Class cls오픈마켓매출주문서

#Region "11번가 Format"
    ''' <summary>
    ''' Returns False for an empty sheet, when no "번호" cell appears within the first 10 rows and 200
    ''' columns, or when any of the three required columns is missing; otherwise it returns True
    ''' with s_rc set to the header row.
    ''' </summary>
    Private Function checkFormat_11번가(ByVal spread As FarPoint.Win.Spread.FpSpread, ByRef s_rc As Int32)

        Dim boolRtn As Boolean = True
        Dim intCol, intRow As Int32
        Dim strTemp As String
        Dim boolFlg As Boolean
        Dim fpSheet As FarPoint.Win.Spread.SheetView = spread.ActiveSheet

        ' The scan below only writes positions it finds, so any field it leaves untouched keeps
        ' whatever value it held before this call.
        Call init_COL_LIST_11번가()
        If fpSheet.RowCount <= 0 Then Return False  '//빈시트면...

        ' The column positions are written through the type name, so they are shared fields that
        ' outlive this With block; only COUNT goes to the new instance.
        With New EXCEL_COL_LIST_11번가

            .COUNT = fpSheet.ColumnCount
            boolFlg = False
            For intRow = 0 To fpSheet.RowCount - 1
                ' The header must lie in rows 0 to 9; reaching row 10 without a match rejects the
                ' sheet even when more rows exist.
                If intRow >= 10 Then
                    Return False
                End If

                For intCol = 0 To fpSheet.ColumnCount - 1

                    ' Only columns 0 to 199 are searched for "번호". Reaching column 200 moves on
                    ' to the next row.
                    If intCol >= 200 Then
                        Exit For
                    End If

                    If Trim(fpSheet.Cells(intRow, intCol).Text) = "번호" Then
                        boolFlg = True
                        Exit For

                    End If
                Next
                ' On a match, intRow and intCol keep the position of the "번호" cell, so the test
                ' below fails only when no match was found or a loop ran to its end.
                If boolFlg Then Exit For
            Next
            If boolFlg = False Or intRow = fpSheet.RowCount Or intCol = fpSheet.ColumnCount Then
                Return False
            End If

            intCol = 0
            ' The header row is handed back to the caller; the mapping pass restarts at column 0
            ' wherever "번호" was found.
            s_rc = intRow  '//시작행

            Do While intCol <= fpSheet.ColumnCount - 1 '//열 한계까지..수정..
                strTemp = cls공통.checknull(fpSheet.Cells(intRow, intCol).Text, "S")
                ' The first heading that comes back empty ends the scan, so columns to the right
                ' of a gap are never mapped. For example, headings 번호, 주문번호, blank, 상품번호 leave
                ' 상품번호 unmapped, and the sheet is then rejected.
                If strTemp = "" Then 'space Check


                    Exit Do

                Else
                    Select Case strTemp
                        Case "번호"
                            EXCEL_COL_LIST_11번가.번호 = intCol
                        Case "주문일시"
                            EXCEL_COL_LIST_11번가.주문일시 = intCol
                        ' Either heading fills 결제일시, and only the first one met is kept. With 발송일자
                        ' in column 5 and 결제일시 in column 9, the field stays 5. Other headings are
                        ' simply overwritten, so for them the last occurrence wins.
                        Case "발송일자", "결제일시"
                            If EXCEL_COL_LIST_11번가.결제일시 = -1 Then
                                EXCEL_COL_LIST_11번가.결제일시 = intCol
                            End If
                        Case "발송처리일"
                            EXCEL_COL_LIST_11번가.발송처리일 = intCol
                        Case "배송번호"
                            EXCEL_COL_LIST_11번가.배송번호 = intCol
                        Case "주문번호"
                            EXCEL_COL_LIST_11번가.주문번호 = intCol
                        Case "상품명"
                            EXCEL_COL_LIST_11번가.상품명 = intCol
                        Case "옵션"
                            EXCEL_COL_LIST_11번가.옵션 = intCol
                        Case "옵션/추가구성"
                            EXCEL_COL_LIST_11번가.옵션추가구성 = intCol
                        Case "수량"
                            EXCEL_COL_LIST_11번가.수량 = intCol
                        Case "추가구성상품"
                            EXCEL_COL_LIST_11번가.추가구성상품 = intCol
                        Case "추가구성 상품금액"
                            EXCEL_COL_LIST_11번가.추가구성상품금액 = intCol
                        Case "구매자"
                            EXCEL_COL_LIST_11번가.구매자 = intCol
                        Case "구매자ID"
                            EXCEL_COL_LIST_11번가.구매자ID = intCol
                        Case "수취인"
                            EXCEL_COL_LIST_11번가.수취인 = intCol
                        Case "배송방법"
                            EXCEL_COL_LIST_11번가.배송방법 = intCol
                        Case "택배사코드"
                            EXCEL_COL_LIST_11번가.택배사코드 = intCol
                        Case "송장번호"
                            EXCEL_COL_LIST_11번가.송장번호 = intCol
                        Case "배송비구분"
                            EXCEL_COL_LIST_11번가.배송비구분 = intCol
                        Case "배송비"
                            EXCEL_COL_LIST_11번가.배송비 = intCol
                        Case "고객결제배송비"
                            EXCEL_COL_LIST_11번가.고객결제배송비 = intCol
                        Case "휴대폰"
                            EXCEL_COL_LIST_11번가.휴대폰 = intCol
                        Case "전화번호"
                            EXCEL_COL_LIST_11번가.전화번호 = intCol
                        Case "우편번호"
                            EXCEL_COL_LIST_11번가.우편번호 = intCol
                        Case "주소"
                            EXCEL_COL_LIST_11번가.주소 = intCol
                        Case "배송메시지"
                            EXCEL_COL_LIST_11번가.배송메시지 = intCol
                        Case "판매방식"
                            EXCEL_COL_LIST_11번가.판매방식 = intCol
                        Case "상품번호"
                            EXCEL_COL_LIST_11번가.상품번호 = intCol
                        Case "판매자상품코드"
                            EXCEL_COL_LIST_11번가.판매자상품코드 = intCol

                        Case "판매단가"
                            EXCEL_COL_LIST_11번가.판매단가 = intCol
                        Case "옵션가"
                            EXCEL_COL_LIST_11번가.옵션가 = intCol
                        Case "주문금액"
                            EXCEL_COL_LIST_11번가.주문금액 = intCol
                        Case "총 주문금액"
                            EXCEL_COL_LIST_11번가.총주문금액 = intCol
                        ' Each of these Case lines accepts two spellings that feed the same field.
                        Case "판매자할인", "판매자할인금액"
                            EXCEL_COL_LIST_11번가.판매자할인 = intCol
                        Case "서비스이용료(%)", "서비스이용료"
                            EXCEL_COL_LIST_11번가.서비스이용료 = intCol
                        Case "후불광고비"
                            EXCEL_COL_LIST_11번가.후불광고비 = intCol
                        Case "정산예정금액"
                            EXCEL_COL_LIST_11번가.정산예정금액 = intCol
                        Case "주문상세번호"
                            EXCEL_COL_LIST_11번가.주문상세번호 = intCol

                        Case "결재액"
                            EXCEL_COL_LIST_11번가.결재액 = intCol

                    End Select
                End If
                intCol += 1
            Loop
        End With

        fpSheet = Nothing
        boolRtn = True
        ' Only these three positions are required; any other heading may be absent and keeps its
        ' earlier value.
        If EXCEL_COL_LIST_11번가.주문번호 = -1 Or EXCEL_COL_LIST_11번가.상품번호 = -1 Or EXCEL_COL_LIST_11번가.결제일시 = -1 Then
            boolRtn = False
        End If

        checkFormat_11번가 = boolRtn
    End Function
#End Region
#Region "인터파크 from초기화"
    ''' <summary>
    ''' Sets the listed 인터파크 column positions to -1, the same not-found value the 11번가 check tests
    ''' for.
    ''' </summary>
    Private Sub init_COL_LIST_인터파크()

        With New EXCEL_COL_LIST_인터파크
            .주문번호 = -1
            .주문순번 = -1
            .상품번호 = -1
            .옵션코드 = -1
            .상품명 = -1
            .상품옵션 = -1
            .수량 = -1
            .반품량 = -1
            .택배사 = -1
            .송장번호 = -1
            .추가구성상품 = -1
            .특판여부 = -1
            .실제주문금액 = -1
            .판매단가 = -1
            .특판단가 = -1
            .판매원가 = -1
            .결제수단 = -1
            .업체쿠폰금액 = -1
            .기본판매수수료 = -1
            .후불광고비 = -1
            .포인트몰판매수수료 = -1
            .무이자할부수수료 = -1
            .주문취소요청수량 = -1
            .발송예정수량 = -1
            .배송비납부방식 = -1
            .배송비 = -1
            .발송예정일 = -1
            .발송완료일 = -1
            .기준출고일 = -1
            .희망배송일 = -1
            .신규주문확인일시 = -1
            .발송예정일변경사유 = -1
            .주문자 = -1
            .주문자아이디 = -1
            .주문자전화번호 = -1
            .주문자핸드폰번호 = -1
            .주문자이메일 = -1
            .수령인 = -1
            .수령인전화번호 = -1
            .수령인핸드폰번호 = -1
            .수령인우편번호 = -1
            .수령인주소 = -1
            .배송메시지 = -1
            .영수증번호 = -1
            .제조사출판사 = -1
            .선물메세지 = -1
            .상품앞문구 = -1
            .상품뒤문구 = -1

            .판매자부여포인트S머니 = -1
            .판매자상품번호 = -1
            .판매자상품옵션번호 = -1
            .영문명 = -1



            ' COUNT is cleared to 0 here, whereas the 11번가 check sets it to the sheet's column
            ' count.
            .COUNT = 0
        End With

    End Sub
#End Region
End Class
