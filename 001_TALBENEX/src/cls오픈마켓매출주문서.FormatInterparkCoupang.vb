' Finds the header row of an uploaded order spreadsheet for two marketplace layouts and records,
' for each caption it recognizes, that caption's column index in a shared column-list structure.
' Each checkFormat function first resets its structure so that every field is -1, meaning not
' found. It then searches the first ten rows for an anchor caption and returns that row through
' s_rc. Next it walks the row left to right until the first blank caption, assigning indices. The
' result is True only when the layout's required columns were all found.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports VBIO
Imports Interop.EB_CONNECTORLib
Partial Public Class cls오픈마켓매출주문서
#Region "사업장 구문"
    ''' <summary>
    ''' These public fields hold the values of a single order line, with amounts and quantity kept
    ''' as Double and identifiers, phones and addresses as String.
    ''' </summary>
    Public 주문번호 As String
    Public 주문금액 As Double
    Public 주문자아이디 As String
    Public 주문자이메일 As String
    Public 주문자전화번호 As String
    Public 수령인전화번호 As String
    Public 수령인우편번호 As String
    Public 수령인주소 As String
    Public 서비스이용료 As Double
    Public 후불광고비 As Double
    Public 배송비 As Double
    Public 송장번호 As String
    Public 상품번호 As String
    Public 상품명 As String
    Public 제조사 As String
    Public 수량 As Double


    ''' <summary>
    ''' The function has no As clause, so under Option Strict Off it returns Object, though every
    ''' path returns a Boolean. On success s_rc holds the zero-based header row. On failure s_rc may
    ''' be left unchanged.
    ''' </summary>
    Private Function checkFormat_인터파크(ByVal spread As FarPoint.Win.Spread.FpSpread, ByRef s_rc As Integer)
        Dim i As Integer, j As Integer
        Dim cell_value As String
        Dim flag As Boolean = True
        Dim ok As Boolean
        With spread.ActiveSheet
            '------------------------------------------
            '스프레드 검사..
            '------------------------------------------
            Call init_COL_LIST_인터파크()
            ' An empty sheet is rejected at once; the column map has already been reset to -1 by
            ' the call above.
            If .RowCount <= 0 Then Return False
            ok = False
            For j = 0 To .RowCount - 1
                ' The header must lie in rows 0 to 9. For example, a sheet whose "주문번호" caption
                ' sits in row 10 returns False without scanning further.
                If j >= 10 Then Return False
                For i = 0 To .ColumnCount - 1
                    ' This is reached only on sheets wider than 200 columns. Only the first 200
                    ' cells of each row are searched; the search then moves on to the next row.
                    If i >= 200 Then Exit For
                    ' Matching is an exact comparison after trimming spaces. A cell reading
                    ' "주문번호(*)" is not taken as the anchor.
                    If Trim(.Cells(j, i).Text) = "주문번호" Then
                        ok = True
                        Exit For
                    End If
                Next
                If ok = True Then
                    Exit For
                End If
            Next
            ' Reaching the end of the rows without a match leaves ok False, so the sheet is
            ' rejected.
            If ok = False Or j = .RowCount Or i = .ColumnCount Then Return False
            i = 0
            s_rc = j
            ' COUNT stores the sheet's full column count, even though the caption scan below may
            ' stop earlier at a blank cell.
            EXCEL_COL_LIST_인터파크.COUNT = .ColumnCount
            Do While i <= .ColumnCount - 1
                ' The first blank caption ends the scan, so columns after a gap are never mapped.
                ' With captions A, B, blank, D, column D stays -1.
                cell_value = cls공통.checknull(.Cells(j, i).Text, "S")
                If cell_value = "" Then
                    Exit Do
                End If

                ' Several marketplace captions map to one field; for example, "수량" and "발송량" both
                ' set 수량. If two columns carry captions for the same field, the rightmost one
                ' wins. Unknown captions fall to Case Else and are ignored.
                Select Case cell_value
                    Case "주문번호" : EXCEL_COL_LIST_인터파크.주문번호 = i
                    Case "주문순번" : EXCEL_COL_LIST_인터파크.주문순번 = i
                    Case "상품번호", "상품코드" : EXCEL_COL_LIST_인터파크.상품번호 = i
                    Case "옵션코드" : EXCEL_COL_LIST_인터파크.옵션코드 = i
                    Case "상품명" : EXCEL_COL_LIST_인터파크.상품명 = i
                    Case "상품옵션" : EXCEL_COL_LIST_인터파크.상품옵션 = i
                    Case "수량", "발송량" : EXCEL_COL_LIST_인터파크.수량 = i
                    Case "반품량" : EXCEL_COL_LIST_인터파크.반품량 = i
                    Case "택배사" : EXCEL_COL_LIST_인터파크.택배사 = i
                    Case "송장번호" : EXCEL_COL_LIST_인터파크.송장번호 = i
                    Case "추가구성상품" : EXCEL_COL_LIST_인터파크.추가구성상품 = i
                    Case "특판여부" : EXCEL_COL_LIST_인터파크.특판여부 = i
                    Case "실제주문금액", "실제주문금액(*)", "주문금액" : EXCEL_COL_LIST_인터파크.실제주문금액 = i
                    Case "판매단가", "판매단가(*)" : EXCEL_COL_LIST_인터파크.판매단가 = i
                    Case "특판단가" : EXCEL_COL_LIST_인터파크.특판단가 = i
                    Case "판매원가" : EXCEL_COL_LIST_인터파크.판매원가 = i
                    Case "결제수단" : EXCEL_COL_LIST_인터파크.결제수단 = i
                    Case "업체쿠폰금액" : EXCEL_COL_LIST_인터파크.업체쿠폰금액 = i
                    Case "기본판매수수료", "기본판매수수료(*)" : EXCEL_COL_LIST_인터파크.기본판매수수료 = i
                    Case "후불광고비" : EXCEL_COL_LIST_인터파크.후불광고비 = i
                    Case "포인트몰판매수수료", "포인트몰판매수수료(*)" : EXCEL_COL_LIST_인터파크.포인트몰판매수수료 = i
                    Case "무이자할부수수료" : EXCEL_COL_LIST_인터파크.무이자할부수수료 = i
                    Case "주문취소요청수량", "주문취소요청수량(*)" : EXCEL_COL_LIST_인터파크.주문취소요청수량 = i
                    Case "발송예정수량", "발송예정수량(*)" : EXCEL_COL_LIST_인터파크.발송예정수량 = i
                    Case "배송비납부방식", "배송비납부방식(선불,착불)" : EXCEL_COL_LIST_인터파크.배송비납부방식 = i
                    Case "배송비" : EXCEL_COL_LIST_인터파크.배송비 = i
                    Case "발송예정일" : EXCEL_COL_LIST_인터파크.발송예정일 = i
                    Case "발송완료일", "발송일자" : EXCEL_COL_LIST_인터파크.발송완료일 = i
                    Case "기준출고일" : EXCEL_COL_LIST_인터파크.기준출고일 = i
                    Case "희망배송일" : EXCEL_COL_LIST_인터파크.희망배송일 = i
                    Case "신규주문확인일시" : EXCEL_COL_LIST_인터파크.신규주문확인일시 = i
                    Case "발송예정일 변경사유" : EXCEL_COL_LIST_인터파크.발송예정일변경사유 = i
                    Case "주문자" : EXCEL_COL_LIST_인터파크.주문자 = i
                    Case "주문자 아이디" : EXCEL_COL_LIST_인터파크.주문자아이디 = i
                    Case "주문자 전화번호" : EXCEL_COL_LIST_인터파크.주문자전화번호 = i
                    Case "주문자 핸드폰번호", "주문자 핸드폰" : EXCEL_COL_LIST_인터파크.주문자핸드폰번호 = i
                    Case "주문자 이메일" : EXCEL_COL_LIST_인터파크.주문자이메일 = i
                    Case "수령자", "수령인", "수취인" : EXCEL_COL_LIST_인터파크.수령인 = i
                    Case "수령인전화번호", "수취인전화번호" : EXCEL_COL_LIST_인터파크.수령인전화번호 = i
                    Case "수령인핸드폰번호", "수취인핸드폰번호" : EXCEL_COL_LIST_인터파크.수령인핸드폰번호 = i
                    Case "수령인우편번호", "수취인우편번호" : EXCEL_COL_LIST_인터파크.수령인우편번호 = i
                    Case "수령인주소", "수취인주소" : EXCEL_COL_LIST_인터파크.수령인주소 = i
                    Case "배송메시지" : EXCEL_COL_LIST_인터파크.배송메시지 = i
                    Case "영수증번호" : EXCEL_COL_LIST_인터파크.영수증번호 = i
                    Case "제조사/출판사" : EXCEL_COL_LIST_인터파크.제조사출판사 = i
                    Case "선물메세지" : EXCEL_COL_LIST_인터파크.선물메세지 = i
                    Case "상품앞문구" : EXCEL_COL_LIST_인터파크.상품앞문구 = i
                    Case "상품뒤문구" : EXCEL_COL_LIST_인터파크.상품뒤문구 = i
                    Case "판매자부여 포인트/S머니" : EXCEL_COL_LIST_인터파크.판매자부여포인트S머니 = i
                    Case "판매자상품번호", "제휴사 상품코드", "재휴사 상품코드" : EXCEL_COL_LIST_인터파크.판매자상품번호 = i
                    Case "판매자상품옵션번호", "제휴사 옵션코드" : EXCEL_COL_LIST_인터파크.판매자상품옵션번호 = i
                    Case "영문명" : EXCEL_COL_LIST_인터파크.영문명 = i
                    Case Else
                End Select
                i = i + 1
            Loop
        End With

        flag = True

        ' Only order number, product name and actual order amount are required. Any other field
        ' may still be -1 after a successful check, so code reading cells through this map has to
        ' allow for missing columns.
        If EXCEL_COL_LIST_인터파크.주문번호 = -1 Or EXCEL_COL_LIST_인터파크.상품명 = -1 Or EXCEL_COL_LIST_인터파크.실제주문금액 = -1 Then
            flag = False
        End If

        Return flag
    End Function

    ''' <summary>
    ''' Resets every Coupang column index to -1 and COUNT to 0. This must run before a scan so that
    ''' indices left over from a previously loaded sheet cannot survive into the new one.
    ''' </summary>
    Private Sub init_COL_LIST_쿠팡()
        EXCEL_COL_LIST_쿠팡.번호 = -1
        EXCEL_COL_LIST_쿠팡.상품번호 = -1
        EXCEL_COL_LIST_쿠팡.합포장번호 = -1
        EXCEL_COL_LIST_쿠팡.주문번호 = -1
        EXCEL_COL_LIST_쿠팡.택배사 = -1
        EXCEL_COL_LIST_쿠팡.송장번호 = -1
        EXCEL_COL_LIST_쿠팡.주문일 = -1
        EXCEL_COL_LIST_쿠팡.결제액 = -1
        EXCEL_COL_LIST_쿠팡.배송비 = -1
        EXCEL_COL_LIST_쿠팡.구매수 = -1
        EXCEL_COL_LIST_쿠팡.옵션판매가 = -1
        EXCEL_COL_LIST_쿠팡.상품명 = -1
        EXCEL_COL_LIST_쿠팡.옵션명 = -1
        EXCEL_COL_LIST_쿠팡.구매자이메일 = -1
        EXCEL_COL_LIST_쿠팡.구매자 = -1
        EXCEL_COL_LIST_쿠팡.구매자전화번호 = -1
        EXCEL_COL_LIST_쿠팡.수취인이름 = -1
        EXCEL_COL_LIST_쿠팡.수취인전화번호 = -1
        EXCEL_COL_LIST_쿠팡.우편번호 = -1
        EXCEL_COL_LIST_쿠팡.수취인주소 = -1
        EXCEL_COL_LIST_쿠팡.배송메세지 = -1
        EXCEL_COL_LIST_쿠팡.수수료 = -1
        EXCEL_COL_LIST_쿠팡.정산금액 = -1
        EXCEL_COL_LIST_쿠팡.PCCC = -1
        EXCEL_COL_LIST_쿠팡.상품별추가메시지 = -1
        EXCEL_COL_LIST_쿠팡.주문자추가메시지 = -1
        EXCEL_COL_LIST_쿠팡.발송일자 = -1
        EXCEL_COL_LIST_쿠팡.COUNT = 0
    End Sub

    ''' <summary>
    ''' Works like the Interpark check but anchors on the caption "번호". It sets COUNT before the
    ''' header search, so COUNT holds the column count even when the search fails.
    ''' </summary>
    Private Function checkFormat_쿠팡(ByVal spread As FarPoint.Win.Spread.FpSpread, ByRef s_rc As Integer)
        Dim i As Integer, j As Integer
        Dim cell_value As String
        Dim flag As Boolean = True
        Dim ok As Boolean
        With spread.ActiveSheet
            '------------------------------------------
            '스프레드 검사..
            '------------------------------------------
            Call init_COL_LIST_쿠팡()
            If .RowCount <= 0 Then Return False
            EXCEL_COL_LIST_쿠팡.COUNT = .ColumnCount
            ok = False
            For j = 0 To .RowCount - 1
                ' As with Interpark, the anchor must appear within the first ten rows or the sheet
                ' is rejected.
                If j >= 10 Then Return False
                For i = 0 To .ColumnCount - 1
                    If i >= 200 Then Exit For
                    ' Full-cell equality means captions such as "상품번호" or "주문번호" do not count as
                    ' the anchor, even though they contain "번호".
                    If Trim(.Cells(j, i).Text) = "번호" Then
                        ok = True
                        Exit For
                    End If
                Next
                If ok = True Then
                    Exit For
                End If
            Next
            ' Returns False when no row in the searched range held the anchor; s_rc is only set
            ' after this check passes.
            If ok = False Or j = .RowCount Or i = .ColumnCount Then Return False
            i = 0
            s_rc = j
            Do While i <= .ColumnCount - 1
                ' As above, the scan stops at the first blank caption, so later columns keep their
                ' -1 index.
                cell_value = cls공통.checknull(.Cells(j, i).Text, "S")
                If cell_value = "" Then
                    Exit Do
                End If

                Select Case cell_value
                    Case "번호" : EXCEL_COL_LIST_쿠팡.번호 = i
                    Case "상품번호" : EXCEL_COL_LIST_쿠팡.상품번호 = i
                    Case "합포장번호" : EXCEL_COL_LIST_쿠팡.합포장번호 = i
                    Case "주문번호" : EXCEL_COL_LIST_쿠팡.주문번호 = i
                    Case "택배사" : EXCEL_COL_LIST_쿠팡.택배사 = i
                    Case "송장번호" : EXCEL_COL_LIST_쿠팡.송장번호 = i
                    Case "주문일" : EXCEL_COL_LIST_쿠팡.주문일 = i
                    Case "결제액" : EXCEL_COL_LIST_쿠팡.결제액 = i
                    Case "배송비" : EXCEL_COL_LIST_쿠팡.배송비 = i
                    Case "구매수" : EXCEL_COL_LIST_쿠팡.구매수 = i
                    Case "옵션판매가" : EXCEL_COL_LIST_쿠팡.옵션판매가 = i
                    Case "상품명" : EXCEL_COL_LIST_쿠팡.상품명 = i
                    Case "옵션명" : EXCEL_COL_LIST_쿠팡.옵션명 = i
                    Case "구매자이메일" : EXCEL_COL_LIST_쿠팡.구매자이메일 = i
                    Case "구매자" : EXCEL_COL_LIST_쿠팡.구매자 = i
                    Case "구매자전화번호" : EXCEL_COL_LIST_쿠팡.구매자전화번호 = i
                    Case "수취인이름" : EXCEL_COL_LIST_쿠팡.수취인이름 = i
                    Case "수취인전화번호" : EXCEL_COL_LIST_쿠팡.수취인전화번호 = i
                    Case "우편번호" : EXCEL_COL_LIST_쿠팡.우편번호 = i
                    Case "수취인주소" : EXCEL_COL_LIST_쿠팡.수취인주소 = i
                    Case "배송메세지" : EXCEL_COL_LIST_쿠팡.배송메세지 = i
                    ' Both "수수료" and "서비스이용료" fill the same fee column; whichever appears further
                    ' right is kept.
                    Case "수수료", "서비스이용료" : EXCEL_COL_LIST_쿠팡.수수료 = i
                    Case "정산금액" : EXCEL_COL_LIST_쿠팡.정산금액 = i
                    Case "PCCC" : EXCEL_COL_LIST_쿠팡.PCCC = i
                    Case "상품별 추가메시지" : EXCEL_COL_LIST_쿠팡.상품별추가메시지 = i
                    Case "주문자 추가메시지" : EXCEL_COL_LIST_쿠팡.주문자추가메시지 = i
                    Case "발송일자" : EXCEL_COL_LIST_쿠팡.발송일자 = i
                    Case Else
                End Select
                i = i + 1
            Loop
        End With


        flag = True

        ' Success requires 번호, 상품번호 and 합포장번호. 주문번호, 결제액 and the other fields may still be -1 when
        ' the function returns True.
        If EXCEL_COL_LIST_쿠팡.번호 = -1 Or EXCEL_COL_LIST_쿠팡.상품번호 = -1 Or EXCEL_COL_LIST_쿠팡.합포장번호 = -1 Then
            flag = False
        End If

        Return flag
    End Function

    ''' <summary>
    ''' Resets every 스토어팜 column index to -1 and COUNT to 0, following the same not-found convention
    ''' as the other maps.
    ''' </summary>
    Private Sub init_COL_LIST_스토어팜()
        EXCEL_COL_LIST_스토어팜.수령자이름 = -1
        EXCEL_COL_LIST_스토어팜.수령자전화번호 = -1
        EXCEL_COL_LIST_스토어팜.담당자낙찰번호 = -1
        EXCEL_COL_LIST_스토어팜.수령자핸드폰 = -1
        EXCEL_COL_LIST_스토어팜.수령자우편번호 = -1
        EXCEL_COL_LIST_스토어팜.수령자주소 = -1
        EXCEL_COL_LIST_스토어팜.구매수량 = -1
        EXCEL_COL_LIST_스토어팜.주문선택사항 = -1
        EXCEL_COL_LIST_스토어팜.주문추가구성 = -1
        EXCEL_COL_LIST_스토어팜.오픈마켓명 = -1
        EXCEL_COL_LIST_스토어팜.판매아이디 = -1
        EXCEL_COL_LIST_스토어팜.상품번호 = -1
        EXCEL_COL_LIST_스토어팜.정산금액 = -1
        EXCEL_COL_LIST_스토어팜.결제일 = -1
        EXCEL_COL_LIST_스토어팜.선결제배송 = -1
        EXCEL_COL_LIST_스토어팜.운임type = -1
        EXCEL_COL_LIST_스토어팜.지불조건 = -1
        EXCEL_COL_LIST_스토어팜.출고번호 = -1
        EXCEL_COL_LIST_스토어팜.배송시요구사항 = -1
        EXCEL_COL_LIST_스토어팜.수수료 = -1
        EXCEL_COL_LIST_스토어팜.발송일자 = -1
        EXCEL_COL_LIST_스토어팜.COUNT = 0
    End Sub

#End Region
End Class
