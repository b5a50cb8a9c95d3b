' Works out which columns an order spreadsheet in a FarPoint Spread control uses, for two header
' layouts. Each check first resets its shared column-layout structure. It then finds a known
' header label in the first ten rows of the active sheet, records the column index of every
' recognised header, and hands the header row index back through s_rc. A check returns False when
' the sheet is empty, when no header row is found, or when a required column is still -1 after the
' scan. A third routine resets a larger layout structure in the same way.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient
Imports System.Convert

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win

Partial Public Class cls오픈마켓매출주문서

    Public 배송방법 As String

    ''' <summary>
    ''' Finds the header row by its order-number label and maps each recognised header to its
    ''' column, so later reads can use EXCEL_COL_LIST_플레이오토 instead of fixed positions. Several
    ''' fields accept two spellings, such as "주소" or "배송지주소", so either label fills the same field.
    ''' It returns False for an empty sheet, for no header in rows 0 to 9, or when 등록일, 사이트주문번호, 사이트
    ''' or 판매가 was not found.
    ''' </summary>
    Private Function checkFormat_플레이오토(ByVal spread As FpSpread, ByRef s_rc As Integer)
        Dim rtn As Boolean = True
        Dim col, row As Integer
        Dim name As String
        Dim s As String
        Dim found As Boolean
        Dim col_name As String
        Dim row_end As Integer
        Dim col_end As Integer
        Dim sheet As SheetView
        sheet = spread.ActiveSheet
        init_COL_LIST_플레이오토() : If sheet.RowCount <= 0 Then Return False
        found = False
        'Header찾기 loop
        For row = 0 To sheet.RowCount - 1
            ' Only rows 0 to 9 are searched: reaching row 10 without a hit ends the check with
            ' False, so a sheet with more than ten lines above its header is not recognised.
            If row >= 10 Then Return False
            For col = 0 To sheet.ColumnCount - 1
                ' A wide row is searched in its first 200 cells only; the search then moves on
                ' to the next row.
                If col >= 200 Then Exit For
                col_name = Trim(sheet.Cells(row, col).Text)
                Select Case col_name
                    ' Either label marks the header row. Exit For leaves row and col pointing at
                    ' that cell, and the test after Next then leaves the row loop too.
                    Case "DB번호", "주문고유번호"
                        'Header찾기 성공
                        found = True : Exit For
                End Select
            Next : If found Then Exit For
        Next
        ' A hit keeps row and col inside the sheet, so this test passes. For example, a label in
        ' cell (3, 5) leaves row 3 and col 5, and the scan below rereads row 3 from column 0.
        If found = False Or row = sheet.RowCount Or col = sheet.ColumnCount Then Return False
        '칼럼찾기 loop
        col = 0
        s_rc = row ' 첫번째경고Row
        ' COUNT holds the sheet's full column count, not the number of headers that matched.
        EXCEL_COL_LIST_플레이오토.COUNT = sheet.ColumnCount
        Do While col <= sheet.ColumnCount - 1
            name = cls공통.checknull(sheet.Cells(row, col).Text, "S")
            ' The scan ends at the first blank header cell, so a column to the right of a gap is
            ' never mapped even if its label is known.
            If name = "" Then Exit Do
            ' Labels must match exactly after checknull. An unknown label is skipped, and if two
            ' columns carry labels for the same field, the later column wins.
            Select Case name
                Case "DB번호", "주문고유번호" : EXCEL_COL_LIST_플레이오토.DB번호 = col
                Case "등록일", "결제일" : EXCEL_COL_LIST_플레이오토.등록일 = col
                Case "처리상태", "상태" : EXCEL_COL_LIST_플레이오토.처리상태 = col
                Case "상품명" : EXCEL_COL_LIST_플레이오토.상품명 = col
                Case "옵션", "주문선택사항" : EXCEL_COL_LIST_플레이오토.옵션 = col
                Case "수량", "주문수량" : EXCEL_COL_LIST_플레이오토.수량 = col
                Case "공급가" : EXCEL_COL_LIST_플레이오토.공급가 = col
                Case "판매가" : EXCEL_COL_LIST_플레이오토.판매가 = col
                Case "배송료", "배송비금액" : EXCEL_COL_LIST_플레이오토.배송료 = col
                Case "착불", "배송방법(원본)" : EXCEL_COL_LIST_플레이오토.착불 = col
                Case "주문자", "구매자명" : EXCEL_COL_LIST_플레이오토.주문자 = col
                Case "주문자전화", "구매자전화번호" : EXCEL_COL_LIST_플레이오토.주문자전화 = col
                Case "주문자핸드폰", "구매자휴대폰번호" : EXCEL_COL_LIST_플레이오토.주문자핸드폰 = col
                Case "주문자이메일" : EXCEL_COL_LIST_플레이오토.주문자이메일 = col
                Case "수령자", "수령자명" : EXCEL_COL_LIST_플레이오토.수령자 = col
                Case "전화", "수령자전화번호" : EXCEL_COL_LIST_플레이오토.전화 = col
                Case "핸드폰", "수령자휴대폰번호" : EXCEL_COL_LIST_플레이오토.핸드폰 = col
                Case "우편번호", "배송지우편번호" : EXCEL_COL_LIST_플레이오토.우편번호 = col
                Case "주소", "배송지주소" : EXCEL_COL_LIST_플레이오토.주소 = col
                Case "배송메세지" : EXCEL_COL_LIST_플레이오토.배송메세지 = col
                Case "C/S메세지" : EXCEL_COL_LIST_플레이오토.CS메세지 = col
                Case "배송사명" : EXCEL_COL_LIST_플레이오토.배송사명 = col
                Case "송장번호" : EXCEL_COL_LIST_플레이오토.송장번호 = col
                Case "영수증발행여부" : EXCEL_COL_LIST_플레이오토.영수증발행여부 = col
                Case "사이트", "판매사이트명" : EXCEL_COL_LIST_플레이오토.사이트 = col
                Case "사이트ID", "판매자ID" : EXCEL_COL_LIST_플레이오토.사이트ID = col
                Case "사이트주문번호", "판매사이트 주문번호" : EXCEL_COL_LIST_플레이오토.사이트주문번호 = col
                Case "상품코드", "판매사이트 상품코드" : EXCEL_COL_LIST_플레이오토.상품코드 = col
                Case "원가" : EXCEL_COL_LIST_플레이오토.원가 = col
                Case "추가구매옵션" : EXCEL_COL_LIST_플레이오토.추가구매옵션 = col
                Case "추가구매옵션가격", "추가구매옵션금액" : EXCEL_COL_LIST_플레이오토.추가구매옵션가격 = col
            End Select
            col = col + 1
        Loop
        sheet = Nothing
        rtn = True
        ' A field still at -1 counts as missing; only these four are required, and any other field
        ' may stay at -1 after a True return.
        If EXCEL_COL_LIST_플레이오토.등록일 = -1 Or EXCEL_COL_LIST_플레이오토.사이트주문번호 = -1 Or EXCEL_COL_LIST_플레이오토.사이트 = -1 Or EXCEL_COL_LIST_플레이오토.판매가 = -1 Then rtn = False
        Return rtn
    End Function

    ''' <summary>
    ''' Sets every column index of the second layout to -1, the not-found value, and COUNT to 0, so
    ''' mapping a new sheet cannot inherit positions from the previous one. A field added to the
    ''' structure needs a reset line here, or the required-column test could pass on a stale index.
    ''' </summary>
    Private Sub init_COL_LIST_이셀러스()
        EXCEL_COL_LIST_이셀러스.배송구분 = -1
        EXCEL_COL_LIST_이셀러스.발주확인일 = -1
        EXCEL_COL_LIST_이셀러스.수령자이름 = -1
        EXCEL_COL_LIST_이셀러스.수령자전화번호 = -1
        EXCEL_COL_LIST_이셀러스.수령자핸드폰 = -1
        EXCEL_COL_LIST_이셀러스.수령자우편번호 = -1
        EXCEL_COL_LIST_이셀러스.수령자주소 = -1
        EXCEL_COL_LIST_이셀러스.송장번호 = -1
        EXCEL_COL_LIST_이셀러스.고객주문번호 = -1
        EXCEL_COL_LIST_이셀러스.구매수량 = -1
        EXCEL_COL_LIST_이셀러스.오픈마켓명 = -1
        EXCEL_COL_LIST_이셀러스.판매아이디 = -1
        EXCEL_COL_LIST_이셀러스.상품번호 = -1
        EXCEL_COL_LIST_이셀러스.실결제금액 = -1
        EXCEL_COL_LIST_이셀러스.주문선택사항 = -1
        EXCEL_COL_LIST_이셀러스.주문추가구성 = -1
        EXCEL_COL_LIST_이셀러스.택배코드 = -1
        EXCEL_COL_LIST_이셀러스.배송비구분 = -1
        EXCEL_COL_LIST_이셀러스.배송비 = -1
        EXCEL_COL_LIST_이셀러스.배송요구사항1 = -1
        EXCEL_COL_LIST_이셀러스.배송요구사항2 = -1
        EXCEL_COL_LIST_이셀러스.총주문가격 = -1
        EXCEL_COL_LIST_이셀러스.COUNT = 0
    End Sub

    ''' <summary>
    ''' Uses the same two-pass search as the first layout, but the header row is recognised by the
    ''' "수령자이름" label. Success requires 발주확인일, 고객주문번호, 오픈마켓명 and 실결제금액 to be found.
    ''' </summary>
    Private Function checkFormat_이셀러스(ByVal spread As FpSpread, ByRef s_rc As Integer)
        Dim rtn As Boolean = True
        Dim col, row As Integer
        Dim name As String
        Dim s As String
        Dim found As Boolean
        Dim col_name As String
        Dim row_end As Integer
        Dim col_end As Integer
        Dim sheet As SheetView
        sheet = spread.ActiveSheet
        ' The reset comes first, so every False path, the empty-sheet one included, leaves the
        ' layout at -1 rather than holding the previous sheet's columns.
        init_COL_LIST_이셀러스() : If sheet.RowCount <= 0 Then Return False
        found = False
        'Header찾기 loop
        For row = 0 To sheet.RowCount - 1
            ' The same ten-row limit applies: a header below row 9 makes the check return False.
            If row >= 10 Then Return False
            For col = 0 To sheet.ColumnCount - 1
                If col >= 200 Then Exit For
                col_name = Trim(sheet.Cells(row, col).Text)
                Select Case col_name
                    Case "수령자이름"
                        'Header찾기 성공
                        found = True : Exit For
                End Select
            Next : If found Then Exit For
        Next
        If found = False Or row = sheet.RowCount Or col = sheet.ColumnCount Then Return False
        '칼럼찾기 loop
        col = 0
        ' s_rc is written before the required-column test, so the caller receives the header row
        ' even when the method then returns False.
        s_rc = row  ' 첫번째경고Row
        EXCEL_COL_LIST_이셀러스.COUNT = sheet.ColumnCount
        Do While col <= sheet.ColumnCount - 1
            name = cls공통.checknull(sheet.Cells(row, col).Text, "S")
            If name = "" Then Exit Do
            Select Case name
                Case "배송구분" : EXCEL_COL_LIST_이셀러스.배송구분 = col
                Case "발주확인일", "(삭제용)결제일" : EXCEL_COL_LIST_이셀러스.발주확인일 = col
                Case "수령자이름" : EXCEL_COL_LIST_이셀러스.수령자이름 = col
                Case "수령자전화번호" : EXCEL_COL_LIST_이셀러스.수령자전화번호 = col
                Case "수령자핸드폰" : EXCEL_COL_LIST_이셀러스.수령자핸드폰 = col
                Case "수령자우편번호" : EXCEL_COL_LIST_이셀러스.수령자우편번호 = col
                Case "수령자주소" : EXCEL_COL_LIST_이셀러스.수령자주소 = col
                Case "송장번호" : EXCEL_COL_LIST_이셀러스.송장번호 = col
                Case "고객주문번호", "담당자-낙찰(구매)번호" : EXCEL_COL_LIST_이셀러스.고객주문번호 = col
                Case "(삭제용)구매수량", "구매수량" : EXCEL_COL_LIST_이셀러스.구매수량 = col
                ' This required field is matched only by its "(삭제용)" label; a header written
                ' without that prefix leaves it at -1, and the check returns False.
                Case "(삭제용)오픈마켓명" : EXCEL_COL_LIST_이셀러스.오픈마켓명 = col
                Case "(삭제용)판매아이디" : EXCEL_COL_LIST_이셀러스.판매아이디 = col
                Case "(삭제용)상품번호" : EXCEL_COL_LIST_이셀러스.상품번호 = col
                ' Either label fills 실결제금액, so a sheet that has only the settlement-amount column
                ' still passes the required test.
                Case "(삭제용)실결제금액", "(삭제용)정산금액" : EXCEL_COL_LIST_이셀러스.실결제금액 = col
                Case "(삭제용)총주문가격" : EXCEL_COL_LIST_이셀러스.총주문가격 = col
                Case "주문선택사항" : EXCEL_COL_LIST_이셀러스.주문선택사항 = col
                Case "주문추가구성", "(삭제용)주문추가구성" : EXCEL_COL_LIST_이셀러스.주문추가구성 = col
                Case "택배코드1/2칸" : EXCEL_COL_LIST_이셀러스.택배코드 = col
                Case "배송비 선불1/착불2", "지불조건" : EXCEL_COL_LIST_이셀러스.배송비구분 = col
                Case "배송비", "(삭제용)선결제 배송" : EXCEL_COL_LIST_이셀러스.배송비 = col
                Case "배송시요구사항1", "배송시 요구사항" : EXCEL_COL_LIST_이셀러스.배송요구사항1 = col
                Case "배송시요구사항2" : EXCEL_COL_LIST_이셀러스.배송요구사항2 = col
            End Select
            col = col + 1
        Loop
        sheet = Nothing
        rtn = True
        ' Example: a header row with 발주확인일, 고객주문번호 and (삭제용)오픈마켓명, but with neither (삭제용)실결제금액 nor
        ' (삭제용)정산금액, leaves 실결제금액 at -1. The result is then False even though the header row was
        ' found.
        If EXCEL_COL_LIST_이셀러스.발주확인일 = -1 Or EXCEL_COL_LIST_이셀러스.고객주문번호 = -1 Or EXCEL_COL_LIST_이셀러스.오픈마켓명 = -1 Or EXCEL_COL_LIST_이셀러스.실결제금액 = -1 Then rtn = False
        Return rtn
    End Function

    ''' <summary>
    ''' Resets the third layout the same way, setting each column index to -1 and COUNT to 0. Call
    ''' it before mapping a new sheet's headers into this structure, so no field keeps a column from
    ''' an earlier sheet and any field left at -1 reads as a missing header.
    ''' </summary>
    Private Sub init_COL_LIST_이셀러스2()
        EXCEL_COL_LIST_이셀러스2.사이트 = -1
        EXCEL_COL_LIST_이셀러스2.배송일 = -1
        EXCEL_COL_LIST_이셀러스2.장바구니번호 = -1
        EXCEL_COL_LIST_이셀러스2.등록일 = -1
        EXCEL_COL_LIST_이셀러스2.결제일 = -1
        EXCEL_COL_LIST_이셀러스2.상품번호 = -1
        EXCEL_COL_LIST_이셀러스2.발주확인일 = -1
        EXCEL_COL_LIST_이셀러스2.판매아이디 = -1
        EXCEL_COL_LIST_이셀러스2.낙찰구매번호 = -1
        EXCEL_COL_LIST_이셀러스2.주문선택사항 = -1
        EXCEL_COL_LIST_이셀러스2.주문추가구성 = -1
        EXCEL_COL_LIST_이셀러스2.상품명 = -1
        EXCEL_COL_LIST_이셀러스2.구매수량 = -1
        EXCEL_COL_LIST_이셀러스2.구매자이름 = -1
        EXCEL_COL_LIST_이셀러스2.수령자이름 = -1
        EXCEL_COL_LIST_이셀러스2.수령자우편번호 = -1
        EXCEL_COL_LIST_이셀러스2.수령자주소 = -1
        EXCEL_COL_LIST_이셀러스2.수령자핸드폰 = -1
        EXCEL_COL_LIST_이셀러스2.수령자전화번호 = -1
        EXCEL_COL_LIST_이셀러스2.배송요구사항1 = -1
        EXCEL_COL_LIST_이셀러스2.배송요구사항2 = -1
        EXCEL_COL_LIST_이셀러스2.배송비 = -1
        EXCEL_COL_LIST_이셀러스2.배송비지불방식 = -1
        EXCEL_COL_LIST_이셀러스2.총주문가격택배비포함 = -1
        EXCEL_COL_LIST_이셀러스2.선택사항가격 = -1
        EXCEL_COL_LIST_이셀러스2.추가구성품가격 = -1
        EXCEL_COL_LIST_이셀러스2.상품가격 = -1
        EXCEL_COL_LIST_이셀러스2.실결제금액 = -1
        EXCEL_COL_LIST_이셀러스2.정산금액 = -1
        EXCEL_COL_LIST_이셀러스2.구매자아이디 = -1
        EXCEL_COL_LIST_이셀러스2.구매자전화번호 = -1
        EXCEL_COL_LIST_이셀러스2.구매자핸드폰 = -1
        EXCEL_COL_LIST_이셀러스2.정산일 = -1
        EXCEL_COL_LIST_이셀러스2.송장번호우편등기 = -1
        EXCEL_COL_LIST_이셀러스2.판매자관리코드 = -1
        EXCEL_COL_LIST_이셀러스2.선택사항사용자코드 = -1
        EXCEL_COL_LIST_이셀러스2.추가구성품사용자코드 = -1
        EXCEL_COL_LIST_이셀러스2.빈칸 = -1
        EXCEL_COL_LIST_이셀러스2.서비스이용료 = -1
        EXCEL_COL_LIST_이셀러스2.후불광고비 = -1
        EXCEL_COL_LIST_이셀러스2.COUNT = 0
    End Sub

End Class
