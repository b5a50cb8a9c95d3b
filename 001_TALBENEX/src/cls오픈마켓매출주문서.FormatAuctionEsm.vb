' Recognises which online-marketplace order-sheet layout is loaded in a FarPoint spread by finding
' a known anchor header and recording the column index of each known header. For the Auction and
' ESM layouts, a checkFormat routine searches the first ten rows of the active sheet for its
' anchor header. It then maps header text to column numbers in a shared class-level column list
' until it reaches the first blank header cell. Finally it reports whether the columns that layout
' requires were found. Each checkFormat calls its reset routine first and writes the header row
' index to the caller through its ByRef s_rc argument, so the column list only describes the sheet
' after a True result.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports System.Data.SqlClient
Imports System.Math

Imports VB = Microsoft.VisualBasic

Partial Public Class cls오픈마켓매출주문서



    ''' <summary>
    ''' Returns a boxed Boolean that is True when the header row anchored on "순번" contains the 물품번호,
    ''' 주문번호, 금액 and 결제일 headers. s_rc receives the header row index as soon as the anchor is found,
    ''' so it is set even when a required column later turns out to be missing.
    ''' </summary>
    Private Function checkFormat_옥션(ByVal spread As FarPoint.Win.Spread.FpSpread, ByRef s_rc As Integer) As Object
        Dim i_rc As Integer, i_cc As Integer, s_val As String
        Dim bExistData As Boolean
        Dim sv As FarPoint.Win.Spread.SheetView
        Dim bReturn As Boolean = True
        sv = spread.ActiveSheet

        ' Called before the empty-sheet check, so the reset runs even when the function returns
        ' False at once.
        init_COL_LIST_옥션()

        If sv.RowCount <= 0 Then
            Return False
        End If


        ' COUNT is set before the anchor search, so it holds the sheet's column count even when
        ' the format check later fails.
        EXCEL_COL_LIST_옥션.COUNT = sv.ColumnCount

        bExistData = False

        ' Searches row by row, left to right, for the anchor cell. Only rows 0 to 9 are examined,
        ' and reaching row 10 without a match fails the check. Within a row, columns from 200 on
        ' are never looked at.
        For i_rc = 0 To sv.RowCount - 1
            If i_rc >= 10 Then '임시!!
                Return False
            End If
            For i_cc = 0 To sv.ColumnCount - 1
                If i_cc >= 200 Then '임시
                    Exit For
                End If
                ' Trim lets an anchor cell padded with spaces still match.
                If Trim(sv.Cells(i_rc, i_cc).Text) = "순번" Then
                    bExistData = True
                    Exit For
                End If
            Next i_cc
            If bExistData Then Exit For
        Next i_rc


        ' On a match both loops exit early, so i_rc and i_cc point at the anchor cell. The row and
        ' column comparisons also reject positions left by a loop that ran to its end.
        If bExistData = False Or i_rc = sv.RowCount Or i_cc = sv.ColumnCount Then
            Return False
        End If

        s_rc = i_rc

        ' Mapping starts at the anchor column, not column 0, so headers left of "순번" are never
        ' recorded. For example, with "순번" at column 2, headers in columns 2 to 7 and column 8
        ' blank, columns 2 to 7 are mapped and everything from column 8 on is ignored.
        While i_cc <= sv.ColumnCount - 1
            s_val = checknull(sv.Cells(i_rc, i_cc).Text, "S")

            ' A blank header cell ends the header row. Non-blank headers that match no case are
            ' skipped and leave every field unchanged.
            If s_val = "" Then
                Exit While
            End If

            Select Case s_val
                Case "순번"
                    EXCEL_COL_LIST_옥션.순번 = i_cc
                Case "구분"
                    EXCEL_COL_LIST_옥션.구분 = i_cc
                Case "낙찰구분"
                    EXCEL_COL_LIST_옥션.낙찰구분 = i_cc
                Case "발송구분"
                    EXCEL_COL_LIST_옥션.발송구분 = i_cc
                Case "경매번호"
                    EXCEL_COL_LIST_옥션.경매번호 = i_cc
                Case "낙찰번호"
                    EXCEL_COL_LIST_옥션.낙찰번호 = i_cc
                Case "배송번호"
                    EXCEL_COL_LIST_옥션.배송번호 = i_cc
                Case "물품번호"
                    EXCEL_COL_LIST_옥션.물품번호 = i_cc
                Case "주문번호"
                    EXCEL_COL_LIST_옥션.주문번호 = i_cc
                Case "물품명"
                    EXCEL_COL_LIST_옥션.물품명 = i_cc
                Case "수량"
                    EXCEL_COL_LIST_옥션.수량 = i_cc
                Case "금액"
                    EXCEL_COL_LIST_옥션.금액 = i_cc
                ' Alternative spellings map to the same field. If a sheet has both, the column
                ' further right wins because it is assigned last.
                Case "구매자", "주문인"
                    EXCEL_COL_LIST_옥션.구매자 = i_cc
                Case "수령자", "수령인"
                    EXCEL_COL_LIST_옥션.수령자 = i_cc
                Case "전화번호"
                    EXCEL_COL_LIST_옥션.전화번호 = i_cc
                Case "핸드폰", "휴대폰"
                    EXCEL_COL_LIST_옥션.핸드폰 = i_cc
                Case "배송비"
                    EXCEL_COL_LIST_옥션.배송비 = i_cc
                Case "물품수령여부"
                    EXCEL_COL_LIST_옥션.물품수령여부 = i_cc
                Case "택배사"
                    EXCEL_COL_LIST_옥션.택배사 = i_cc
                Case "우편번호"
                    EXCEL_COL_LIST_옥션.우편번호 = i_cc
                Case "주소"
                    EXCEL_COL_LIST_옥션.주소 = i_cc
                Case "주문선택사항"
                    EXCEL_COL_LIST_옥션.주문선택사항 = i_cc
                Case "운송장/등기번호"
                    EXCEL_COL_LIST_옥션.운송장_등기번호 = i_cc
                Case "배송시요구사항", "배송시 요구사항"
                    EXCEL_COL_LIST_옥션.배송시요구사항 = i_cc
                Case "영수증발행"
                    EXCEL_COL_LIST_옥션.영수증발행 = i_cc
                Case "결제일", "결제일자"
                    EXCEL_COL_LIST_옥션.결제일 = i_cc
                Case "입금방법"
                    EXCEL_COL_LIST_옥션.입금방법 = i_cc
                Case "결제번호"
                    EXCEL_COL_LIST_옥션.결제번호 = i_cc
                Case "묶음배송"
                    EXCEL_COL_LIST_옥션.묶음배송 = i_cc
                Case "구매자ID", "아이디"
                    EXCEL_COL_LIST_옥션.구매자ID = i_cc
                Case "정산예정금액"
                    EXCEL_COL_LIST_옥션.정산예정금액 = i_cc

                Case "발주확인시각"
                    EXCEL_COL_LIST_옥션.발주확인시각 = i_cc

                Case "옵션"
                    EXCEL_COL_LIST_옥션.옵션 = i_cc

                Case "판매자관리코드(경매번호별)"
                    EXCEL_COL_LIST_옥션.판매자관리코드_경매번호별 = i_cc

                Case "판매자관리코드(주문선택사항별)"
                    EXCEL_COL_LIST_옥션.판매자관리코드_주문선택사항별 = i_cc

            End Select
            i_cc = i_cc + 1
        End While
        sv = Nothing
        bReturn = True

        ' Only these four columns are required for the Auction layout. Any other header may be
        ' absent, and its index then keeps whatever value it held before the scan.
        If EXCEL_COL_LIST_옥션.물품번호 = -1 _
            Or EXCEL_COL_LIST_옥션.주문번호 = -1 _
            Or EXCEL_COL_LIST_옥션.금액 = -1 _
            Or EXCEL_COL_LIST_옥션.결제일 = -1 Then
            bReturn = False
        End If

        Return bReturn
    End Function

    ''' <summary>
    ''' Assigns -1, the "header not found" value that checkFormat_ESM옥션지마켓 tests for, to each column
    ''' index of a New EXCEL_COL_LIST_ESM옥션지마켓, and 0 to COUNT.
    ''' </summary>
    Private Sub init_COL_LIST_ESM옥션지마켓()
        With New EXCEL_COL_LIST_ESM옥션지마켓
            .아이디 = -1
            .상품번호 = -1
            .주문번호 = -1
            .주문일자결제확인전 = -1
            .판매금액 = -1
            .판매단가 = -1
            .구매자명 = -1
            .구매자ID = -1
            .상품명 = -1
            .수량 = -1
            .주문옵션 = -1
            .추가구성 = -1
            .수령인명 = -1
            .수령인휴대폰 = -1
            .수령인전화번호 = -1
            .우편번호 = -1
            .주소 = -1
            .배송시요구사항 = -1
            .배송번호 = -1
            .배송비 = -1
            .배송비금액 = -1
            .구매자휴대폰 = -1
            .구매자전화번호 = -1
            .장바구니번호결제번호 = -1
            .서비스이용료 = -1
            .후불광고비 = -1
            .정산예정금액 = -1
            .판매자쿠폰할인 = -1
            .판매자포인트적립 = -1
            .일시불할인 = -1
            .옥션복수구매할인 = -1
            .옥션우수회원할인 = -1
            .배송점포 = -1
            .판매자북캐시적립 = -1
            .결제완료일 = -1
            .발송일자 = -1
            .판매자관리코드 = -1
            .구매쿠폰적용금액 = -1
            .COUNT = 0
        End With
    End Sub

    ''' <summary>
    ''' Uses the same approach as checkFormat_옥션 but is anchored on "아이디". The result is True only
    ''' when the 아이디, 상품번호, 주문번호, 주문일자(결제확인전) and (옥션)복수구매할인 headers are all present, and it is
    ''' returned through the function name as a boxed Boolean.
    ''' </summary>
    Private Function checkFormat_ESM옥션지마켓(ByVal spread As FarPoint.Win.Spread.FpSpread, ByRef s_rc As Integer) As Object
        Dim i_rc As Integer, i_cc As Integer, s_val As String
        Dim bExistData As Boolean
        Dim sv As FarPoint.Win.Spread.SheetView
        Dim bReturn As Boolean = True
        sv = spread.ActiveSheet

        init_COL_LIST_ESM옥션지마켓()

        If sv.RowCount <= 0 Then
            Return False
        End If

        bExistData = False

        ' Uses the same ten-row, 200-column anchor search as the Auction check.
        For i_rc = 0 To sv.RowCount - 1
            If i_rc >= 10 Then '임시!!
                Return False
            End If
            For i_cc = 0 To sv.ColumnCount - 1
                If i_cc >= 200 Then '임시
                    Exit For
                End If
                If Trim(sv.Cells(i_rc, i_cc).Text) = "아이디" Then
                    bExistData = True
                    Exit For
                End If
            Next i_cc
            If bExistData Then Exit For
        Next i_rc


        If bExistData = False Or i_rc = sv.RowCount Or i_cc = sv.ColumnCount Then
            Return False
        End If

        ' Unlike the Auction check, mapping restarts at column 0 of the header row, so headers
        ' left of the "아이디" anchor are recorded too. Here the anchor only identifies which row
        ' holds the headers.
        i_cc = 0
        s_rc = i_rc

        ' COUNT is written only after the anchor row is found, so a failed anchor search leaves
        ' its earlier value in place.
        EXCEL_COL_LIST_ESM옥션지마켓.COUNT = sv.ColumnCount


        While i_cc <= sv.ColumnCount - 1
            s_val = checknull(sv.Cells(i_rc, i_cc).Text, "S")

            ' Mapping still stops at the first blank header, so a blank cell between column 0 and
            ' the anchor ends the scan before the anchor column itself is mapped.
            If s_val = "" Then
                Exit While
            End If

            Select Case s_val
                Case "아이디"
                    EXCEL_COL_LIST_ESM옥션지마켓.아이디 = i_cc
                Case "상품번호"
                    EXCEL_COL_LIST_ESM옥션지마켓.상품번호 = i_cc
                Case "주문번호"
                    EXCEL_COL_LIST_ESM옥션지마켓.주문번호 = i_cc
                Case "주문일자(결제확인전)"
                    EXCEL_COL_LIST_ESM옥션지마켓.주문일자결제확인전 = i_cc
                Case "판매금액"
                    EXCEL_COL_LIST_ESM옥션지마켓.판매금액 = i_cc
                Case "판매단가"
                    EXCEL_COL_LIST_ESM옥션지마켓.판매단가 = i_cc
                Case "구매자명"
                    EXCEL_COL_LIST_ESM옥션지마켓.구매자명 = i_cc
                Case "구매자ID"
                    EXCEL_COL_LIST_ESM옥션지마켓.구매자ID = i_cc
                Case "상품명"
                    EXCEL_COL_LIST_ESM옥션지마켓.상품명 = i_cc
                Case "수량"
                    EXCEL_COL_LIST_ESM옥션지마켓.수량 = i_cc
                Case "주문옵션"
                    EXCEL_COL_LIST_ESM옥션지마켓.주문옵션 = i_cc
                Case "추가구성"
                    EXCEL_COL_LIST_ESM옥션지마켓.추가구성 = i_cc
                Case "수령인명"
                    EXCEL_COL_LIST_ESM옥션지마켓.수령인명 = i_cc
                ' Headers in this layout contain inner spaces and parentheses and must match
                ' exactly; for example, "수령인 휴대폰" matches but "수령인휴대폰" does not.
                Case "수령인 휴대폰"
                    EXCEL_COL_LIST_ESM옥션지마켓.수령인휴대폰 = i_cc
                Case "수령인 전화번호"
                    EXCEL_COL_LIST_ESM옥션지마켓.수령인전화번호 = i_cc
                Case "우편번호"
                    EXCEL_COL_LIST_ESM옥션지마켓.우편번호 = i_cc
                Case "주소"
                    EXCEL_COL_LIST_ESM옥션지마켓.주소 = i_cc
                Case "배송시 요구사항"
                    EXCEL_COL_LIST_ESM옥션지마켓.배송시요구사항 = i_cc
                Case "배송번호"
                    EXCEL_COL_LIST_ESM옥션지마켓.배송번호 = i_cc
                Case "배송비"
                    EXCEL_COL_LIST_ESM옥션지마켓.배송비 = i_cc
                Case "배송비 금액"
                    EXCEL_COL_LIST_ESM옥션지마켓.배송비금액 = i_cc
                Case "구매자 휴대폰"
                    EXCEL_COL_LIST_ESM옥션지마켓.구매자휴대폰 = i_cc
                Case "구매자 전화번호"
                    EXCEL_COL_LIST_ESM옥션지마켓.구매자전화번호 = i_cc
                Case "장바구니번호(결제번호)"
                    EXCEL_COL_LIST_ESM옥션지마켓.장바구니번호결제번호 = i_cc
                Case "서비스이용료"
                    EXCEL_COL_LIST_ESM옥션지마켓.서비스이용료 = i_cc
                Case "후불광고비"
                    EXCEL_COL_LIST_ESM옥션지마켓.후불광고비 = i_cc
                Case "정산예정금액"
                    EXCEL_COL_LIST_ESM옥션지마켓.정산예정금액 = i_cc
                Case "판매자쿠폰할인"
                    EXCEL_COL_LIST_ESM옥션지마켓.판매자쿠폰할인 = i_cc
                Case "판매자포인트적립"
                    EXCEL_COL_LIST_ESM옥션지마켓.판매자포인트적립 = i_cc
                Case "일시불할인"
                    EXCEL_COL_LIST_ESM옥션지마켓.일시불할인 = i_cc
                Case "(옥션)복수구매할인"
                    EXCEL_COL_LIST_ESM옥션지마켓.옥션복수구매할인 = i_cc
                Case "(옥션)우수회원할인"
                    EXCEL_COL_LIST_ESM옥션지마켓.옥션우수회원할인 = i_cc
                Case "배송점포"
                    EXCEL_COL_LIST_ESM옥션지마켓.배송점포 = i_cc
                Case "판매자북캐시적립"
                    EXCEL_COL_LIST_ESM옥션지마켓.판매자북캐시적립 = i_cc
                Case "결제완료일"
                    EXCEL_COL_LIST_ESM옥션지마켓.결제완료일 = i_cc
                Case "발송일자"
                    EXCEL_COL_LIST_ESM옥션지마켓.발송일자 = i_cc
                Case "판매자관리코드"
                    EXCEL_COL_LIST_ESM옥션지마켓.판매자관리코드 = i_cc
                Case "구매쿠폰적용금액"
                    EXCEL_COL_LIST_ESM옥션지마켓.구매쿠폰적용금액 = i_cc
            End Select
            i_cc = i_cc + 1
        End While
        sv = Nothing
        bReturn = True

        ' (옥션)복수구매할인 is required along with the identifying columns, so a sheet without that
        ' header does not pass as this layout.
        If EXCEL_COL_LIST_ESM옥션지마켓.아이디 = -1 _
            Or EXCEL_COL_LIST_ESM옥션지마켓.상품번호 = -1 _
            Or EXCEL_COL_LIST_ESM옥션지마켓.주문번호 = -1 _
            Or EXCEL_COL_LIST_ESM옥션지마켓.주문일자결제확인전 = -1 _
            Or EXCEL_COL_LIST_ESM옥션지마켓.옥션복수구매할인 = -1 Then

            bReturn = False
        End If

        checkFormat_ESM옥션지마켓 = bReturn

    End Function

    ''' <summary>
    ''' Assigns -1, the same "header not found" marker used by the other layouts, to each column
    ''' index of a New EXCEL_COL_LIST_11번가, and 0 to COUNT.
    ''' </summary>
    Private Sub init_COL_LIST_11번가()
        With New EXCEL_COL_LIST_11번가
            .번호 = -1
            .주문일시 = -1
            .결제일시 = -1
            .발송처리일 = -1
            .배송번호 = -1
            .주문번호 = -1
            .상품명 = -1
            .옵션 = -1
            .옵션추가구성 = -1
            .수량 = -1
            .추가구성상품 = -1
            .추가구성상품금액 = -1
            .구매자 = -1
            .구매자ID = -1
            .수취인 = -1
            .배송방법 = -1
            .택배사코드 = -1
            .송장번호 = -1
            .배송비구분 = -1
            .배송비 = -1
            .고객결제배송비 = -1
            .휴대폰 = -1
            .전화번호 = -1
            .우편번호 = -1
            .주소 = -1
            .배송메시지 = -1
            .판매방식 = -1
            .상품번호 = -1
            .판매자상품코드 = -1
            .판매단가 = -1
            .옵션가 = -1
            .주문금액 = -1
            .총주문금액 = -1
            .판매자할인 = -1
            .서비스이용료 = -1
            .후불광고비 = -1
            .정산예정금액 = -1
            .주문상세번호 = -1
            .결재액 = -1

            .COUNT = 0
        End With

    End Sub


End Class
