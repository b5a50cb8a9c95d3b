' Maps the header labels of a FarPoint spreadsheet's active sheet to column positions, once for a
' sales order sheet and once for a purchase sheet. Each scan first puts -1 in the column
' positions. It then walks the column labels from left to right and writes the index of each
' recognised label into the matching field of EXCEL_COL_LIST or EXCEL_COL_LIST_매입. The COUNT field
' of that list takes the sheet's column count. The reset has to come before the scan so that a
' label missing from the sheet reads as -1 rather than a position left over from an earlier sheet.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Partial Public Class cls종합쇼핑몰매출주문서

    ''' <summary>
    ''' Assigns -1, through a new EXCEL_COL_LIST, to each sales column position. -1 is the value
    ''' left behind for any header that checkFormat does not find. COUNT is not touched here.
    ''' </summary>
    Private Sub initCOL_LIST()
        With New EXCEL_COL_LIST
            .마켓종류 = -1
            .마켓주문번호 = -1
            .솔루션주문번호 = -1
            .주문자아이디 = -1
            .주문자명 = -1
            .주문자연락처 = -1
            .수령자명 = -1
            .수령자전화번호 = -1
            .수령자휴대폰 = -1
            .수령자우편번호 = -1
            .수령자주소 = -1
            .결제방법 = -1
            .사용적립금 = -1
            .상품총액 = -1
            .배송비 = -1
            .추가할인금액 = -1
            .결제금액 = -1
            .카드사 = -1
            .카드승인번호 = -1
            .입금은행 = -1
            .입금자명 = -1
            .입금예정일 = -1
            .습득적립금 = -1
            .주문일 = -1
            .입금확인일 = -1
            .완료일 = -1
            .송장번호 = -1
            .결제금액기본 = -1
            .추가금액카드 = -1
            .추가금액통장 = -1
            .추가금액현금 = -1
            .추가금액외상 = -1
            .추가금액기타 = -1
            .상품분류코드 = -1
            .상품코드 = -1
            .상품명 = -1
            .수량 = -1
            .매출단가 = -1
            .창고번호 = -1
        End With
    End Sub

    ''' <summary>
    ''' Reads the active sheet's header labels into the EXCEL_COL_LIST positions. The useful result
    ''' is the positions written during the loop, not the value returned.
    ''' </summary>
    Private Function checkFormat(ByVal spread As FarPoint.Win.Spread.FpSpread) As Object

        Dim bReturn As Boolean = False
        Dim i, Col_Cnt As Integer
        Dim sTemp As String
        Dim sColName As String

        With spread.ActiveSheet
            ' An empty sheet returns before initCOL_LIST and before COUNT is set, so positions and
            ' COUNT from an earlier scan stay in place.
            If .RowCount <= 0 Then Return False

            Col_Cnt = 0
            ' COUNT takes the full column count of the sheet, including any columns after a blank
            ' header that the loop below never reaches.
            EXCEL_COL_LIST.COUNT = .ColumnCount

            initCOL_LIST()

            For i = 0 To .ColumnCount - 1

                sTemp = cls공통.checknull(.Columns(i).Label, "S")
                ' The first blank header ends the scan. For example, with labels 주문일, 수량, blank,
                ' 상품명, only positions 0 and 1 are set, and 상품명 stays -1.
                If sTemp = "" Then Exit For
                sColName = sTemp

                ' Matching is exact text comparison, so a label with extra spaces or a different
                ' spelling sets nothing, and unknown labels are passed over. A label repeated in
                ' two columns keeps the later column's index, because each match overwrites the
                ' field.
                Select Case sColName
                    Case "마켓종류"
                        EXCEL_COL_LIST.마켓종류 = i
                    Case "마켓주문번호"
                        EXCEL_COL_LIST.마켓주문번호 = i
                    Case "솔루션주문번호"
                        EXCEL_COL_LIST.솔루션주문번호 = i
                    Case "주문자아이디"
                        EXCEL_COL_LIST.주문자아이디 = i
                    Case "주문자명"
                        EXCEL_COL_LIST.주문자명 = i
                    Case "주문자연락처"
                        EXCEL_COL_LIST.주문자연락처 = i
                    Case "수령자명"
                        EXCEL_COL_LIST.수령자명 = i
                    Case "수령자전화번호"
                        EXCEL_COL_LIST.수령자전화번호 = i
                    Case "수령자휴대폰"
                        EXCEL_COL_LIST.수령자휴대폰 = i
                    Case "수령자우편번호"
                        EXCEL_COL_LIST.수령자우편번호 = i
                    Case "수령자주소"
                        EXCEL_COL_LIST.수령자주소 = i
                    Case "결제방법"
                        EXCEL_COL_LIST.결제방법 = i
                    Case "사용적립금"
                        EXCEL_COL_LIST.사용적립금 = i
                    Case "상품총액"
                        EXCEL_COL_LIST.상품총액 = i
                    Case "배송비"
                        EXCEL_COL_LIST.배송비 = i
                    ' The sheet label contains a slash, which the field name cannot hold, so the
                    ' label and the field differ.
                    Case "추가/할인금액"
                        EXCEL_COL_LIST.추가할인금액 = i
                    Case "결제금액"
                        EXCEL_COL_LIST.결제금액 = i
                    Case "카드사"
                        EXCEL_COL_LIST.카드사 = i
                    ' Both labels fill the same field. If a sheet has both, the column further to
                    ' the right wins.
                    Case "카드승인번호", "승인번호"
                        EXCEL_COL_LIST.카드승인번호 = i
                    Case "입금은행"
                        EXCEL_COL_LIST.입금은행 = i
                    Case "입금자명"
                        EXCEL_COL_LIST.입금자명 = i
                    Case "입금예정일"
                        EXCEL_COL_LIST.입금예정일 = i
                    Case "습득적립금"
                        EXCEL_COL_LIST.습득적립금 = i
                    Case "주문일"
                        EXCEL_COL_LIST.주문일 = i
                    Case "입금확인일"
                        EXCEL_COL_LIST.입금확인일 = i
                    Case "완료일"
                        EXCEL_COL_LIST.완료일 = i
                    Case "송장번호"
                        EXCEL_COL_LIST.송장번호 = i
                    Case "결제금액기본"
                        EXCEL_COL_LIST.결제금액기본 = i
                    Case "추가금액카드"
                        EXCEL_COL_LIST.추가금액카드 = i
                    Case "추가금액통장"
                        EXCEL_COL_LIST.추가금액통장 = i
                    Case "추가금액현금"
                        EXCEL_COL_LIST.추가금액현금 = i
                    Case "추가금액외상"
                        EXCEL_COL_LIST.추가금액외상 = i
                    Case "추가금액기타"
                        EXCEL_COL_LIST.추가금액기타 = i
                    Case "상품분류코드"
                        EXCEL_COL_LIST.상품분류코드 = i
                    Case "상품코드"
                        EXCEL_COL_LIST.상품코드 = i
                    Case "상품명"
                        EXCEL_COL_LIST.상품명 = i
                    Case "수량"
                        EXCEL_COL_LIST.수량 = i
                    Case "매출단가"
                        EXCEL_COL_LIST.매출단가 = i
                    Case "창고번호"
                        EXCEL_COL_LIST.창고번호 = i
                End Select

            Next

        End With

        Return bReturn
    End Function

    ''' <summary>
    ''' Runs the same header scan for a purchase sheet and fills EXCEL_COL_LIST_매입. Here the reset
    ''' to -1 is written inline instead of in a helper.
    ''' </summary>
    Private Function checkFormat_매입(ByVal spread As FarPoint.Win.Spread.FpSpread) As Object

        Dim bReturn As Boolean = False
        Dim i, Col_Cnt As Integer
        Dim sTemp As String
        Dim sColName As String

        With spread.ActiveSheet
            ' As in checkFormat, an empty sheet returns before the reset, so the earlier purchase
            ' positions and COUNT are kept.
            If .RowCount <= 0 Then Return False

            '열 변수 초기화
            With New EXCEL_COL_LIST_매입
                .고유번호 = -1
                .매입날짜 = -1
                .상품분류코드 = -1
                .상품코드 = -1
                .상품명 = -1
                .수량 = -1
                .매입단가 = -1
                .매입처 = -1
                .매입처코드 = -1
                .창고번호 = -1
                .주문정보 = -1
            End With

            Col_Cnt = 0
            ' COUNT is set after the reset, the reverse of the order in checkFormat. The reset
            ' does not touch COUNT, so the outcome is the same either way.
            EXCEL_COL_LIST_매입.COUNT = .ColumnCount

            For i = 0 To .ColumnCount - 1

                sTemp = cls공통.checknull(.Columns(i).Label, "S")
                ' Columns to the right of the first blank header are never mapped, even if they
                ' carry a known label.
                If sTemp = "" Then Exit For
                sColName = sTemp

                ' The same exact-match and later-column-wins rules apply as in the sales scan.
                Select Case sColName
                    Case "고유번호"
                        EXCEL_COL_LIST_매입.고유번호 = i
                    Case "매입날짜"
                        EXCEL_COL_LIST_매입.매입날짜 = i
                    Case "상품분류코드"
                        EXCEL_COL_LIST_매입.상품분류코드 = i
                    Case "상품코드"
                        EXCEL_COL_LIST_매입.상품코드 = i
                    Case "상품명"
                        EXCEL_COL_LIST_매입.상품명 = i
                    Case "수량"
                        EXCEL_COL_LIST_매입.수량 = i
                    Case "매입단가"
                        EXCEL_COL_LIST_매입.매입단가 = i
                    Case "매입처"
                        EXCEL_COL_LIST_매입.매입처 = i
                    Case "매입처코드"
                        EXCEL_COL_LIST_매입.매입처코드 = i
                    Case "창고번호"
                        EXCEL_COL_LIST_매입.창고번호 = i
                    Case "주문정보"
                        EXCEL_COL_LIST_매입.주문정보 = i
                End Select

            Next

        End With

        Return bReturn
    End Function
End Class
