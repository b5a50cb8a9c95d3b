' Recognizes a G마켓 order export loaded into a FarPoint Spread sheet and records, for each known
' header, the zero-based column where it sits. init_COL_LIST_G마켓 sets each G마켓 column slot to -1,
' the value the check treats as not found. checkFormat_G마켓 then finds the header row, fills the
' slots from that row, and returns whether the required columns are present. It passes the header
' row index back through s_rc, so the caller can read data rows below it. init_COL_LIST_옥션
' prepares the same kind of column table for the 옥션 layout.
Partial Public Class cls오픈마켓매출주문서

#Region "Field"

    ''' <summary>
    ''' Assigns -1 to every column slot and 0 to COUNT. -1 is the marker that checkFormat_G마켓 tests
    ''' at its end to decide that a required header is missing.
    ''' </summary>
    Private Sub init_COL_LIST_G마켓()
        With New EXCEL_COL_LIST_G마켓
            .선택 = -1
            .배송상태 = -1
            .배송완료사유 = -1
            .배송확인일 = -1
            .배송예정일 = -1
            .배송일 = -1
            .택배사 = -1
            .송장번호 = -1
            .묶음배송코드 = -1
            .발주서발급일 = -1
            .체결일 = -1
            .장바구니번호 = -1
            .체결번호 = -1
            .상품번호 = -1
            .상품명 = -1
            .판매자상품코드 = -1
            .선택정보 = -1
            .수량 = -1
            .구매자결제금액 = -1
            .체결가 = -1
            .총체결액 = -1
            .총공급액 = -1
            .구매자명 = -1
            .구매자연락처1 = -1
            .구매자연락처2 = -1
            .수취인명 = -1
            .수취인연락처1 = -1
            .수취인연락처2 = -1
            .배송지 = -1
            .세금계산서요청여부 = -1
            .세금계산서발급여부 = -1
            .배송지우편번호 = -1
            .배송지앞주소 = -1
            .배송지뒷주소 = -1
            .배송희망일 = -1
            .구매자메모 = -1
            .G마켓메모 = -1
            .배송메모 = -1
            .배송메모위치 = -1
            .브랜드 = -1
            .배송예정일 = -1
            .발송지연사유 = -1
            .발주서확인처리코드 = -1
            .발주서확인처리일 = -1
            .사은품 = -1
            .발주서확인유무 = -1
            .행운경매여부 = -1
            .상품배송비종류 = -1
            .배송비형태 = -1
            .multi_address_yn = -1
            .COUNT = 0
        End With
    End Sub

    ''' <summary>
    ''' Returns True only when the header row holds 체결일, 체결번호 (or 주문번호), 구매자결제금액 and 총체결액, and s_rc
    ''' receives the header row index. Returns False for a sheet with no rows, or when no cell
    ''' reading 선택 appears in the first 10 rows.
    ''' </summary>
    Private Function checkFormat_G마켓(ByVal spread As FarPoint.Win.Spread.FpSpread, ByRef s_rc As Integer)
        Dim row As Integer, col As Integer
        Dim data As String

        Dim m_Retrieve As Boolean = True

        Dim blnFound As Boolean
        Dim sheet As FarPoint.Win.Spread.SheetView = spread.ActiveSheet
        init_COL_LIST_G마켓()
        If sheet.RowCount <= 0 Then
            checkFormat_G마켓 = False
            Exit Function
        End If
        blnFound = False
        For row = 0 To sheet.RowCount - 1
            ' The header must lie in rows 0 to 9. Reaching row 10 without a match rejects the
            ' sheet, even if 선택 appears further down.
            If row >= 10 Then
                checkFormat_G마켓 = False
                Exit Function
            End If
            For col = 0 To sheet.ColumnCount - 1
                ' On a sheet wider than 200 columns, only the first 200 cells of each row are
                ' searched. The search then moves on to the next row.
                If col >= 200 Then
                    Exit For
                End If
                If Trim(sheet.Cells(row, col).Text) = "선택" Then
                    blnFound = True
                    Exit For
                End If
            Next col
            If blnFound = True Then Exit For
        Next row
        ' A match leaves row and col inside the sheet. If no match is found on a sheet shorter
        ' than 10 rows, the loop ends with row equal to RowCount and blnFound still False.
        If blnFound = False Or row = sheet.RowCount Or col = sheet.ColumnCount Then
            checkFormat_G마켓 = False : Exit Function
        End If
        ' For example, 선택 found in the third row gives s_rc = 2.
        s_rc = row

        ' COUNT holds the sheet's full column count, not the number of headers that matched.
        EXCEL_COL_LIST_G마켓.COUNT = sheet.ColumnCount

        ' The scan starts at the 선택 column and moves right, so headers to its left are never
        ' mapped. The first blank header cell ends the scan, and every column after that gap stays
        ' at -1.
        Do While col <= sheet.ColumnCount - 1
            data = cls공통.checknull(sheet.Cells(row, col).Text, "S")

            If data = "" Then
                Exit Do
            End If

            ' Headers must match exactly. Several aliases map to one slot, such as 주문번호 for 체결번호
            ' and 총공급원가 for 총공급액. If a header appears twice, the later column wins. Any header not
            ' listed is ignored.
            Select Case data
                Case "선택" : EXCEL_COL_LIST_G마켓.선택 = col
                Case "배송상태" : EXCEL_COL_LIST_G마켓.배송상태 = col
                Case "배송완료사유" : EXCEL_COL_LIST_G마켓.배송완료사유 = col
                Case "배송확인일", "발송확인일" : EXCEL_COL_LIST_G마켓.배송확인일 = col
                Case "배송예정일", "발송예정일" : EXCEL_COL_LIST_G마켓.배송예정일 = col
                Case "배송일" : EXCEL_COL_LIST_G마켓.배송일 = col
                Case "택배사" : EXCEL_COL_LIST_G마켓.택배사 = col
                Case "송장번호" : EXCEL_COL_LIST_G마켓.송장번호 = col
                Case "묶음배송코드" : EXCEL_COL_LIST_G마켓.묶음배송코드 = col
                Case "발주서발급일" : EXCEL_COL_LIST_G마켓.발주서발급일 = col
                Case "체결일" : EXCEL_COL_LIST_G마켓.체결일 = col
                Case "장바구니번호" : EXCEL_COL_LIST_G마켓.장바구니번호 = col
                Case "체결번호", "주문번호" : EXCEL_COL_LIST_G마켓.체결번호 = col
                Case "상품번호" : EXCEL_COL_LIST_G마켓.상품번호 = col
                Case "상품명" : EXCEL_COL_LIST_G마켓.상품명 = col
                Case "판매자상품코드" : EXCEL_COL_LIST_G마켓.판매자상품코드 = col
                Case "선택정보" : EXCEL_COL_LIST_G마켓.선택정보 = col
                Case "수량" : EXCEL_COL_LIST_G마켓.수량 = col
                Case "구매자결제금액" : EXCEL_COL_LIST_G마켓.구매자결제금액 = col
                Case "체결가" : EXCEL_COL_LIST_G마켓.체결가 = col
                Case "총체결액" : EXCEL_COL_LIST_G마켓.총체결액 = col
                Case "총공급액", "총공급원가" : EXCEL_COL_LIST_G마켓.총공급액 = col
                ' 옵션금액 and 배송비 are recognized but not recorded, so no column index is stored for
                ' them.
                Case "옵션금액", "배송비"

                Case "구매자명" : EXCEL_COL_LIST_G마켓.구매자명 = col
                Case "구매자연락처1" : EXCEL_COL_LIST_G마켓.구매자연락처1 = col
                Case "구매자연락처2" : EXCEL_COL_LIST_G마켓.구매자연락처2 = col
                Case "수취인명" : EXCEL_COL_LIST_G마켓.수취인명 = col
                Case "수취인연락처1" : EXCEL_COL_LIST_G마켓.수취인연락처1 = col
                Case "수취인연락처2" : EXCEL_COL_LIST_G마켓.수취인연락처2 = col
                Case "배송지" : EXCEL_COL_LIST_G마켓.배송지 = col
                Case "세금계산서요청여부" : EXCEL_COL_LIST_G마켓.세금계산서요청여부 = col
                Case "세금계산서발급여부" : EXCEL_COL_LIST_G마켓.세금계산서발급여부 = col
                Case "배송지우편번호" : EXCEL_COL_LIST_G마켓.배송지우편번호 = col
                Case "배송지앞주소" : EXCEL_COL_LIST_G마켓.배송지앞주소 = col
                Case "배송지뒷주소" : EXCEL_COL_LIST_G마켓.배송지뒷주소 = col
                Case "배송희망일" : EXCEL_COL_LIST_G마켓.배송희망일 = col
                Case "구매자메모" : EXCEL_COL_LIST_G마켓.구매자메모 = col
                Case "G마켓메모" : EXCEL_COL_LIST_G마켓.G마켓메모 = col
                Case "배송메모" : EXCEL_COL_LIST_G마켓.배송메모 = col
                Case "배송메모위치" : EXCEL_COL_LIST_G마켓.배송메모위치 = col
                Case "브랜드" : EXCEL_COL_LIST_G마켓.브랜드 = col
                Case "발송지연사유" : EXCEL_COL_LIST_G마켓.발송지연사유 = col
                Case "발주서확인처리코드" : EXCEL_COL_LIST_G마켓.발주서확인처리코드 = col
                Case "발주서확인처리일" : EXCEL_COL_LIST_G마켓.발주서확인처리일 = col
                Case "사은품" : EXCEL_COL_LIST_G마켓.사은품 = col
                Case "발주서확인유무" : EXCEL_COL_LIST_G마켓.발주서확인유무 = col
                Case "행운경매여부" : EXCEL_COL_LIST_G마켓.행운경매여부 = col
                Case "상품배송비종류" : EXCEL_COL_LIST_G마켓.상품배송비종류 = col
                Case "배송비형태" : EXCEL_COL_LIST_G마켓.배송비형태 = col
                Case "multi_address_yn" : EXCEL_COL_LIST_G마켓.multi_address_yn = col
            End Select

            col = col + 1
        Loop
        sheet = Nothing
        m_Retrieve = True
        ' Only these four slots are required. For example, a sheet with 주문번호 at column 5 but no
        ' 총체결액 header returns False, even though 체결번호 was set to 5.
        If EXCEL_COL_LIST_G마켓.체결일 = -1 Or EXCEL_COL_LIST_G마켓.체결번호 = -1 Or
           EXCEL_COL_LIST_G마켓.구매자결제금액 = -1 Or EXCEL_COL_LIST_G마켓.총체결액 = -1 Then
            m_Retrieve = False
        End If

        checkFormat_G마켓 = m_Retrieve
    End Function


    ''' <summary>
    ''' Same pattern for the 옥션 column table: each slot is set to -1, meaning not found, and COUNT
    ''' is set to 0.
    ''' </summary>
    Private Sub init_COL_LIST_옥션()
        With New EXCEL_COL_LIST_옥션
            .순번 = -1
            .구분 = -1
            .낙찰구분 = -1
            .발송구분 = -1
            .발송일자 = -1
            .경매번호 = -1
            .낙찰번호 = -1
            .배송번호 = -1
            .물품번호 = -1
            .주문번호 = -1
            .물품명 = -1
            .수량 = -1
            .금액 = -1
            .구매자 = -1
            .수령자 = -1
            .전화번호 = -1
            .핸드폰 = -1
            .배송비 = -1
            .물품수령여부 = -1
            .우편번호 = -1
            .주소 = -1
            .주문선택사항 = -1
            .택배사 = -1
            .운송장_등기번호 = -1
            .배송시요구사항 = -1
            .영수증발행 = -1
            .결제일 = -1
            .입금방법 = -1
            .결제번호 = -1
            .묶음배송 = -1
            .구매자ID = -1
            .정산예정금액 = -1
            .발주확인시각 = -1
            .옵션 = -1
            .판매자관리코드_경매번호별 = -1
            .판매자관리코드_주문선택사항별 = -1
            .COUNT = 0
        End With
    End Sub

#End Region

End Class
