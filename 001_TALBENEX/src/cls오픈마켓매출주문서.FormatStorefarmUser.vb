' Finds the heading row of an order spreadsheet's active sheet and records, for each recognised
' heading, its column index in a shared column-list structure. Each init routine sets every index
' to -1, meaning "not found", and COUNT to 0. Each check function first calls its init routine,
' then reads headings across one row and returns the heading row through s_rc. It returns False
' when a required heading is absent, so callers must test the result before using any index. Each
' format has its own list, so the formats never overwrite one another's indexes.
Partial Public Class cls오픈마켓매출주문서


    ''' <summary>
    ''' Reads headings from row 0 only, because I_ROW is never assigned and keeps its default of 0.
    ''' Headings that match none of the cases are ignored.
    ''' </summary>
    Private Function checkFormat_스토어팜(ByVal spread As FarPoint.Win.Spread.FpSpread, ByRef s_rc As Integer)

        Dim ReturnValue As Boolean = True
        Dim I_COL As Integer = 0
        Dim I_ROW As Integer
        Dim sVal As String
        Dim bCheck As Boolean

        With spread.ActiveSheet

            Call init_COL_LIST_스토어팜()

            ' An empty sheet returns False before COUNT is set, so COUNT keeps whatever value the
            ' init routine gave it.
            If .RowCount <= 0 Then
                Return False
            End If

            ' COUNT holds the sheet's full column count, not the number of headings matched.
            EXCEL_COL_LIST_스토어팜.COUNT = .ColumnCount

            bCheck = False

            ' s_rc always comes back as 0 here, since the heading row is fixed at row 0.
            s_rc = I_ROW

            For I_COL = 0 To .ColumnCount - 1
                sVal = cls공통.checknull(.Cells(I_ROW, I_COL).Text, "S")
                ' The scan stops at the first blank heading cell, so headings to the right of a
                ' gap are never mapped. For example, with headings in columns 0 to 3, a blank in
                ' column 4 and "수수료" in column 5, 수수료 stays unmapped.
                If sVal = "" Then
                    Exit For
                End If
                Select Case sVal
                    Case "수령자이름"
                        EXCEL_COL_LIST_스토어팜.수령자이름 = I_COL
                    Case "수령자전화번호"
                        EXCEL_COL_LIST_스토어팜.수령자전화번호 = I_COL
                    Case "담당자-낙찰(구매)번호"
                        EXCEL_COL_LIST_스토어팜.담당자낙찰번호 = I_COL
                    Case "수령자핸드폰"
                        EXCEL_COL_LIST_스토어팜.수령자핸드폰 = I_COL
                    Case "수령자우편번호"
                        EXCEL_COL_LIST_스토어팜.수령자우편번호 = I_COL
                    Case "수령자주소"
                        EXCEL_COL_LIST_스토어팜.수령자주소 = I_COL
                    Case "구매수량"
                        EXCEL_COL_LIST_스토어팜.구매수량 = I_COL
                    Case "주문선택사항"
                        EXCEL_COL_LIST_스토어팜.주문선택사항 = I_COL
                    Case "(삭제용)주문추가구성"
                        EXCEL_COL_LIST_스토어팜.주문추가구성 = I_COL
                    Case "(삭제용)오픈마켓명"
                        EXCEL_COL_LIST_스토어팜.오픈마켓명 = I_COL
                    Case "(삭제용)판매아이디"
                        EXCEL_COL_LIST_스토어팜.판매아이디 = I_COL
                    Case "(삭제용)상품번호"
                        EXCEL_COL_LIST_스토어팜.상품번호 = I_COL
                    Case "(삭제용)정산금액"
                        EXCEL_COL_LIST_스토어팜.정산금액 = I_COL
                    Case "(삭제용)결제일"
                        EXCEL_COL_LIST_스토어팜.결제일 = I_COL
                    Case "(삭제용)선결제 배송"
                        EXCEL_COL_LIST_스토어팜.선결제배송 = I_COL
                    Case "운임 type"
                        EXCEL_COL_LIST_스토어팜.운임type = I_COL
                    Case "지불조건"
                        EXCEL_COL_LIST_스토어팜.지불조건 = I_COL
                    Case "출고번호"
                        EXCEL_COL_LIST_스토어팜.출고번호 = I_COL
                    Case "배송시 요구사항"
                        EXCEL_COL_LIST_스토어팜.배송시요구사항 = I_COL
                    ' Either heading fills the same field. If both appear, the one further right
                    ' wins because it is assigned later; this holds for any repeated heading.
                    Case "수수료", "서비스이용료"
                        EXCEL_COL_LIST_스토어팜.수수료 = I_COL
                    Case "발송일자"
                        EXCEL_COL_LIST_스토어팜.발송일자 = I_COL


                End Select
            Next


        End With
        ReturnValue = True
        ' Only these three headings are required; every other index may stay -1 and must be
        ' checked before use.
        If (EXCEL_COL_LIST_스토어팜.담당자낙찰번호 = -1 Or EXCEL_COL_LIST_스토어팜.상품번호 = -1 Or EXCEL_COL_LIST_스토어팜.정산금액 = -1) Then
            ReturnValue = False
        End If

        Return ReturnValue

    End Function
    ''' <summary>
    ''' Resetting to -1 is what lets checkFormat_사용자 detect absent headings. It must run before
    ''' every scan, or indexes from an earlier sheet would survive.
    ''' </summary>
    Private Sub init_COL_LIST_사용자()

        EXCEL_COL_LIST_사용자.주문번호 = -1
        EXCEL_COL_LIST_사용자.거래일자 = -1
        EXCEL_COL_LIST_사용자.거래처명 = -1
        EXCEL_COL_LIST_사용자.거래처코드 = -1
        EXCEL_COL_LIST_사용자.전화번호 = -1
        EXCEL_COL_LIST_사용자.휴대전화 = -1
        EXCEL_COL_LIST_사용자.결제방법 = -1
        EXCEL_COL_LIST_사용자.결제카드계좌 = -1
        EXCEL_COL_LIST_사용자.결제금액 = -1
        EXCEL_COL_LIST_사용자.배송방법 = -1
        EXCEL_COL_LIST_사용자.배송비 = -1
        EXCEL_COL_LIST_사용자.상품번호 = -1
        EXCEL_COL_LIST_사용자.상품명 = -1
        EXCEL_COL_LIST_사용자.수량 = -1
        EXCEL_COL_LIST_사용자.단가 = -1
        EXCEL_COL_LIST_사용자.공급가액 = -1
        EXCEL_COL_LIST_사용자.세액 = -1
        EXCEL_COL_LIST_사용자.합계금액 = -1
        EXCEL_COL_LIST_사용자.COUNT = 0

    End Sub
    Private Function checkFormat_사용자(ByVal spread As FarPoint.Win.Spread.FpSpread, ByRef s_rc As Integer)

        Dim ReturnValue As Boolean = True
        Dim I_COL As Integer
        Dim sVal As String
        Dim bCheck As Boolean
        Dim row_cnt As Integer
        Dim col_cnt As Integer

        With spread.ActiveSheet

            Call init_COL_LIST_사용자()

            If .RowCount <= 0 Then
                Return False
            End If

            ' 10행 200열까지..찾아서 데이타 시작행 넘겨줌
            bCheck = False
            ' Scans row by row, left to right, and stops at the first cell whose trimmed text is
            ' "주문번호"; that row is taken as the heading row.
            For row_cnt = 0 To .RowCount - 1
                ' The "주문번호" heading must sit in the first 10 rows and the first 200 columns.
                If row_cnt >= 10 Then
                    ' Reached only when rows 0 to 9 hold no match and the sheet has more than 10
                    ' rows. A shorter sheet ends the loop normally instead.
                    Return False
                End If
                For col_cnt = 0 To .ColumnCount - 1
                    ' Leaving the inner loop here leaves col_cnt at 200, which is caught below
                    ' only through bCheck being False.
                    If col_cnt >= 200 Then
                        Exit For
                    End If
                    If Trim(.Cells(row_cnt, col_cnt).Text) = "주문번호" Then
                        bCheck = True
                        Exit For
                    End If
                Next
                If bCheck Then
                    Exit For
                End If
            Next
            ' When a For loop runs to the end without Exit For, its counter is one past the upper
            ' bound. For example, a 5-row sheet with no match leaves row_cnt at 5 = RowCount, so
            ' these tests also catch a search that found nothing.
            If bCheck = False Or row_cnt = .RowCount Or col_cnt = .ColumnCount Then
                Return False
            End If

            '-- 사용자 임의로 행을 지정할 수 있도록 기능 제공
            I_COL = 0
            ' s_rc is the heading row itself, so data rows start after it. On any earlier False
            ' return, s_rc keeps the caller's value.
            s_rc = row_cnt
            EXCEL_COL_LIST_사용자.COUNT = .ColumnCount
            ' Reading restarts at column 0 of the heading row, not at the column where "주문번호" was
            ' found. If the cells to its left are blank, the loop exits at once, every index stays
            ' -1, and the function returns False.
            For I_COL = 0 To .ColumnCount - 1
                sVal = cls공통.checknull(.Cells(row_cnt, I_COL).Text, "S")
                ' A blank cell ends the heading row. Headings placed after an empty column are
                ' ignored.
                If sVal = "" Then
                    Exit For
                End If
                Select Case sVal
                    Case "주문번호"
                        EXCEL_COL_LIST_사용자.주문번호 = I_COL
                    Case "거래일자"
                        EXCEL_COL_LIST_사용자.거래일자 = I_COL
                    Case "거래처명"
                        EXCEL_COL_LIST_사용자.거래처명 = I_COL
                    Case "거래처코드"
                        EXCEL_COL_LIST_사용자.거래처코드 = I_COL
                    Case "전화번호"
                        EXCEL_COL_LIST_사용자.전화번호 = I_COL
                    Case "휴대전화"
                        EXCEL_COL_LIST_사용자.휴대전화 = I_COL
                    Case "결제방법"
                        EXCEL_COL_LIST_사용자.결제방법 = I_COL
                    Case "결제카드계좌"
                        EXCEL_COL_LIST_사용자.결제카드계좌 = I_COL
                    Case "결제금액"
                        EXCEL_COL_LIST_사용자.결제금액 = I_COL
                    Case "배송방법"
                        EXCEL_COL_LIST_사용자.배송방법 = I_COL
                    Case "배송비"
                        EXCEL_COL_LIST_사용자.배송비 = I_COL
                    Case "상품번호"
                        EXCEL_COL_LIST_사용자.상품번호 = I_COL
                    Case "상품명"
                        EXCEL_COL_LIST_사용자.상품명 = I_COL
                    Case "수량"
                        EXCEL_COL_LIST_사용자.수량 = I_COL
                    Case "단가"
                        EXCEL_COL_LIST_사용자.단가 = I_COL
                    Case "공급가액"
                        EXCEL_COL_LIST_사용자.공급가액 = I_COL
                    Case "세액"
                        EXCEL_COL_LIST_사용자.세액 = I_COL
                    Case "합계금액"
                        EXCEL_COL_LIST_사용자.합계금액 = I_COL

                End Select

            Next


        End With
        ReturnValue = True
        ' Nine headings are required. 거래처코드, 전화번호, 휴대전화, 결제방법, 배송방법, 배송비, 상품번호, 공급가액 and 세액 are
        ' optional and may stay -1.
        If (EXCEL_COL_LIST_사용자.주문번호 = -1 Or EXCEL_COL_LIST_사용자.거래일자 = -1 Or EXCEL_COL_LIST_사용자.거래처명 = -1 Or EXCEL_COL_LIST_사용자.결제카드계좌 = -1 Or _
           EXCEL_COL_LIST_사용자.결제금액 = -1 Or EXCEL_COL_LIST_사용자.상품명 = -1 Or EXCEL_COL_LIST_사용자.수량 = -1 Or _
           EXCEL_COL_LIST_사용자.단가 = -1 Or EXCEL_COL_LIST_사용자.합계금액 = -1) Then
            ReturnValue = False
        End If

        Return ReturnValue

    End Function
    ''' <summary>
    ''' Sets all fifteen indexes to -1 so that checkFormat_오픈마켓사용자 can tell found headings from
    ''' absent ones.
    ''' </summary>
    Private Sub init_COL_LIST_오픈마켓사용자()

        EXCEL_COL_LIST_오픈마켓사용자.거래처명 = -1
        EXCEL_COL_LIST_오픈마켓사용자.주문번호 = -1
        EXCEL_COL_LIST_오픈마켓사용자.거래일자 = -1
        EXCEL_COL_LIST_오픈마켓사용자.상품번호 = -1
        EXCEL_COL_LIST_오픈마켓사용자.상품명 = -1
        EXCEL_COL_LIST_오픈마켓사용자.수량 = -1
        EXCEL_COL_LIST_오픈마켓사용자.금액 = -1
        EXCEL_COL_LIST_오픈마켓사용자.주문자 = -1
        EXCEL_COL_LIST_오픈마켓사용자.수령자 = -1
        EXCEL_COL_LIST_오픈마켓사용자.전화번호 = -1
        EXCEL_COL_LIST_오픈마켓사용자.휴대전화 = -1
        EXCEL_COL_LIST_오픈마켓사용자.주소 = -1
        EXCEL_COL_LIST_오픈마켓사용자.매출금액 = -1
        EXCEL_COL_LIST_오픈마켓사용자.배송비 = -1
        EXCEL_COL_LIST_오픈마켓사용자.배송메모 = -1
        EXCEL_COL_LIST_오픈마켓사용자.COUNT = 0

    End Sub
    Private Function checkFormat_오픈마켓사용자(ByVal spread As FarPoint.Win.Spread.FpSpread, ByRef s_rc As Integer)

        Dim ReturnValue As Boolean = True
        Dim I_COL As Integer
        Dim sVal As String
        Dim bCheck As Boolean
        Dim row_cnt As Integer
        Dim col_cnt As Integer

        With spread.ActiveSheet
            ' Unlike checkFormat_사용자, s_rc is set to 0 before any early return, so a False result
            ' always leaves s_rc at 0 until the heading row is found.
            s_rc = 0
            Call init_COL_LIST_오픈마켓사용자()

            If .RowCount <= 0 Then
                Return False
            End If

            ' 10행 200열까지..찾아서 데이타 시작행 넘겨줌
            bCheck = False
            ' Uses the same search as checkFormat_사용자: the first "주문번호" cell within rows 0 to 9
            ' and columns 0 to 199 marks the heading row.
            For row_cnt = 0 To .RowCount - 1
                If row_cnt >= 10 Then
                    Return False
                End If
                For col_cnt = 0 To .ColumnCount - 1
                    If col_cnt >= 200 Then
                        Exit For
                    End If
                    If Trim(.Cells(row_cnt, col_cnt).Text) = "주문번호" Then
                        bCheck = True
                        Exit For
                    End If
                Next
                If bCheck Then
                    Exit For
                End If
            Next
            ' A loop that ran to the end leaves its counter equal to RowCount or ColumnCount,
            ' which marks a search that found nothing.
            If bCheck = False Or row_cnt = .RowCount Or col_cnt = .ColumnCount Then
                Return False
            End If

            '-- 사용자 임의로 행을 지정할 수 있도록 기능 제공
            I_COL = 0
            s_rc = row_cnt
            EXCEL_COL_LIST_오픈마켓사용자.COUNT = .ColumnCount
            ' Headings are mapped from column 0 onward and stop at the first blank cell, as in the
            ' other formats.
            For I_COL = 0 To .ColumnCount - 1
                sVal = cls공통.checknull(.Cells(row_cnt, I_COL).Text, "S")
                If sVal = "" Then
                    Exit For
                End If
                Select Case sVal

                    Case "거래처명"
                        EXCEL_COL_LIST_오픈마켓사용자.거래처명 = I_COL
                    Case "주문번호"
                        EXCEL_COL_LIST_오픈마켓사용자.주문번호 = I_COL
                    Case "거래일자"
                        EXCEL_COL_LIST_오픈마켓사용자.거래일자 = I_COL
                    Case "상품번호"
                        EXCEL_COL_LIST_오픈마켓사용자.상품번호 = I_COL
                    Case "상품명"
                        EXCEL_COL_LIST_오픈마켓사용자.상품명 = I_COL
                    Case "수량"
                        EXCEL_COL_LIST_오픈마켓사용자.수량 = I_COL
                    Case "금액"
                        EXCEL_COL_LIST_오픈마켓사용자.금액 = I_COL
                    Case "주문자"
                        EXCEL_COL_LIST_오픈마켓사용자.주문자 = I_COL
                    Case "수령자"
                        EXCEL_COL_LIST_오픈마켓사용자.수령자 = I_COL
                    Case "전화번호"
                        EXCEL_COL_LIST_오픈마켓사용자.전화번호 = I_COL
                    Case "휴대전화"
                        EXCEL_COL_LIST_오픈마켓사용자.휴대전화 = I_COL
                    Case "주소"
                        EXCEL_COL_LIST_오픈마켓사용자.주소 = I_COL
                    Case "매출금액"
                        EXCEL_COL_LIST_오픈마켓사용자.매출금액 = I_COL
                    Case "배송비"
                        EXCEL_COL_LIST_오픈마켓사용자.배송비 = I_COL
                    Case "배송메모"
                        EXCEL_COL_LIST_오픈마켓사용자.배송메모 = I_COL

                End Select

            Next


        End With
        ReturnValue = True
        ' Six headings are required. 상품번호, 금액, 주문자, 수령자, 전화번호, 휴대전화, 주소, 배송비 and 배송메모 may stay -1.
        If (EXCEL_COL_LIST_오픈마켓사용자.거래처명 = -1 Or EXCEL_COL_LIST_오픈마켓사용자.주문번호 = -1 Or EXCEL_COL_LIST_오픈마켓사용자.거래일자 = -1 Or _
           EXCEL_COL_LIST_오픈마켓사용자.상품명 = -1 Or EXCEL_COL_LIST_오픈마켓사용자.수량 = -1 Or _
           EXCEL_COL_LIST_오픈마켓사용자.매출금액 = -1) Then
            ReturnValue = False
        End If

        Return ReturnValue

    End Function

    ''' <summary>
    ''' Sets each of the thirty-one column indexes for this format to -1 and COUNT to 0. This gives
    ''' the same "not found" baseline that the other init routines give their lists.
    ''' </summary>
    Private Sub init_COL_LIST_플레이오토()

        EXCEL_COL_LIST_플레이오토.DB번호 = -1
        EXCEL_COL_LIST_플레이오토.등록일 = -1
        EXCEL_COL_LIST_플레이오토.처리상태 = -1
        EXCEL_COL_LIST_플레이오토.상품명 = -1
        EXCEL_COL_LIST_플레이오토.옵션 = -1
        EXCEL_COL_LIST_플레이오토.수량 = -1
        EXCEL_COL_LIST_플레이오토.공급가 = -1
        EXCEL_COL_LIST_플레이오토.판매가 = -1
        EXCEL_COL_LIST_플레이오토.배송료 = -1
        EXCEL_COL_LIST_플레이오토.착불 = -1
        EXCEL_COL_LIST_플레이오토.주문자 = -1
        EXCEL_COL_LIST_플레이오토.주문자전화 = -1
        EXCEL_COL_LIST_플레이오토.주문자핸드폰 = -1
        EXCEL_COL_LIST_플레이오토.주문자이메일 = -1
        EXCEL_COL_LIST_플레이오토.수령자 = -1
        EXCEL_COL_LIST_플레이오토.전화 = -1
        EXCEL_COL_LIST_플레이오토.핸드폰 = -1
        EXCEL_COL_LIST_플레이오토.우편번호 = -1
        EXCEL_COL_LIST_플레이오토.주소 = -1
        EXCEL_COL_LIST_플레이오토.배송메세지 = -1
        EXCEL_COL_LIST_플레이오토.CS메세지 = -1
        EXCEL_COL_LIST_플레이오토.배송사명 = -1
        EXCEL_COL_LIST_플레이오토.송장번호 = -1
        EXCEL_COL_LIST_플레이오토.영수증발행여부 = -1
        EXCEL_COL_LIST_플레이오토.사이트 = -1
        EXCEL_COL_LIST_플레이오토.사이트ID = -1
        EXCEL_COL_LIST_플레이오토.사이트주문번호 = -1
        EXCEL_COL_LIST_플레이오토.상품코드 = -1
        EXCEL_COL_LIST_플레이오토.원가 = -1
        EXCEL_COL_LIST_플레이오토.추가구매옵션 = -1
        EXCEL_COL_LIST_플레이오토.추가구매옵션가격 = -1
        EXCEL_COL_LIST_플레이오토.COUNT = 0

    End Sub

End Class
