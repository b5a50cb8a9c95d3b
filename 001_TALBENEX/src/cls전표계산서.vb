Option Strict Off
Option Explicit On

''' <summary>
''' 전표의 세금계산서. 1102-견적서, 2120-매입/매출전표와 2140-사업장간 입고/출고는 품목 시트의 열이 같아서
''' (5 품명, 6 규격, 10 수량, 11 단가, 13 공급가액, 14 세액) 한 곳에서 만든다: 매출 세금계산서는
''' 2106-세금계산서 화면으로 발행하고, 매입 세금계산서는 계산서발행대장에 기록한다.
''' </summary>
Public NotInheritable Class cls전표계산서
    Public Const COL_품명 As Integer = 5
    Public Const COL_규격 As Integer = 6
    Public Const COL_수량 As Integer = 10
    Public Const COL_단가 As Integer = 11
    Public Const COL_공급가액 As Integer = 13
    Public Const COL_세액 As Integer = 14

    Private Sub New()
    End Sub

    ''' <summary>
    ''' 계산서의 명세 네 칸을 품목 시트에서 채운다. 품목이 네 행 이하면 한 행이 한 칸이다. 다섯 행 이상이면
    ''' 앞의 세 행이 0~2칸이고, 3칸은 나머지 행을 합한 한 줄이다: 넷째 행의 품명 뒤에 " 외 n개 품목",
    ''' 수량 1, 단가와 공급가액은 나머지 행 공급가액의 합, 세액은 그 합에 부가세율을 곱해 반올림한 값.
    ''' 부가세포함단가 설정이면 세액이 있는 행의 단가는 세액을 뺀 단가로 적는다 (11000 → 10000).
    ''' 채운 칸의 수를 돌려준다; 남는 칸은 빈 값이다.
    ''' </summary>
    Public Shared Function get명세(ByVal sheet As FarPoint.Win.Spread.SheetView, ByVal 품명() As String, ByVal 규격() As String,
                                 ByVal 수량() As Double, ByVal 단가() As Double, ByVal 공급가액() As Double, ByVal 세액() As Double) As Integer
        Dim d부가세율 As Double = g_작업환경.d부가세율 / 100
        Dim d세율 As Double = (g_작업환경.d부가세율 + 100) / 100
        Dim n행수 As Integer = sheet.RowCount
        Dim k As Integer

        For k = 0 To 3
            품명(k) = "" : 규격(k) = "" : 수량(k) = 0 : 단가(k) = 0 : 공급가액(k) = 0 : 세액(k) = 0
        Next

        k = 0
        Do While k < n행수 AndAlso Not (n행수 > 4 AndAlso k >= 3)
            세액(k) = CDbl(cls공통.checknull(sheet.GetValue(k, COL_세액), "D"))
            품명(k) = Trim(sheet.Cells(k, COL_품명).Text)
            규격(k) = Trim(sheet.Cells(k, COL_규격).Text)
            수량(k) = CDbl(cls공통.checknull(sheet.GetValue(k, COL_수량), "D"))
            단가(k) = CDbl(cls공통.checknull(sheet.GetValue(k, COL_단가), "D"))
            공급가액(k) = CDbl(cls공통.checknull(sheet.GetValue(k, COL_공급가액), "D"))
            If g_작업환경.b부가세포함단가 AndAlso 세액(k) <> 0 Then
                단가(k) = cls작업환경.round_internal(단가(k) / d세율)
            End If
            k += 1
        Loop

        If n행수 > 4 Then
            Dim d나머지 As Double = 0
            For j As Integer = k To n행수 - 1
                d나머지 += CDbl(cls공통.checknull(sheet.GetValue(j, COL_공급가액), "D"))
            Next
            품명(k) = Trim(sheet.Cells(k, COL_품명).Text) & " 외 " & CStr(n행수 - k - 1) & "개 품목"
            규격(k) = ""
            수량(k) = 1
            단가(k) = d나머지
            공급가액(k) = d나머지
            세액(k) = cls작업환경.round_internal(d나머지 * d부가세율)
            k += 1
        End If
        Return k
    End Function

    ' 거래처, 작성일자(YYMMDD), 합계와 결제 내역: 외상이 남았으면 청구, 아니면 영수.
    Private Shared Sub set전표합계(ByVal 계산서 As cls세금계산서, ByVal 전표 As cls전표, ByVal 거래처 As cls거래처마스터)
        With 계산서
            .거래처코드 = 전표.거래처코드
            .사업자번호 = 거래처.사업자번호
            .상호 = 거래처.상호
            .대표자성명 = 거래처.대표자명
            .사업장주소 = 거래처.사업장주소
            .업태 = 거래처.업태
            .종목 = 거래처.업종

            .연월일 = Mid(Format(전표.거래일자.Year, "0000"), 3, 2) & Format(전표.거래일자.Month, "00") & Format(전표.거래일자.Day, "00")
            .합계공급가액 = 전표.공급가액
            .합계세액 = 전표.부가세
            .비고 = ""
            .합계금액 = 전표.합계금액
            .현금 = 전표.현금금액
            .어음 = 전표.어음금액
            .수표 = 0
            .외상미수금 = 전표.외상금액
            .b청구 = (.외상미수금 <> 0)
            .b영수 = Not .b청구
        End With
    End Sub

    ''' <summary>
    ''' 매출 세금계산서: 행별 명세는 _계산서용 배열에 두고, 명세 0칸은 전표 전체 한 줄이다
    ''' (세금계산서 기본품목명, 수량 1, 단가와 공급가액은 전표 공급가액, 세액은 전표 부가세).
    ''' </summary>
    Public Shared Function make매출계산서(ByVal 전표 As cls전표, ByVal 거래처 As cls거래처마스터, ByVal sheet As FarPoint.Win.Spread.SheetView) As cls세금계산서
        Dim 계산서 As New cls세금계산서()
        With 계산서
            .init전표관련()
            .주문번호 = ""
            .거래일자 = 전표.거래일자.ToShortDateString
            .전표번호 = 전표.전표번호
            .이전거래일자 = 전표.이전거래일자.ToShortDateString
            .이전전표번호 = 전표.이전전표번호
            .b세액포함 = (전표.부가세 <> 0)

            get명세(sheet, .적요_계산서용, .규격_계산서용, .수량_계산서용, .단가_계산서용, .공급가액_계산서용, .세액_계산서용)

            .월일(0) = Format(전표.거래일자.Month, "00") & Format(전표.거래일자.Day, "00")
            .상품명(0) = g_작업환경.세금계산서_기본품목명
            .상품규격(0) = ""
            .상품코드(0) = ""
            .수량(0) = 1
            .단가(0) = 전표.공급가액
            .공급가액(0) = .수량(0) * .단가(0)
            .세액(0) = 전표.부가세
            .상품비고(0) = ""
        End With
        set전표합계(계산서, 전표, 거래처)
        Return 계산서
    End Function

    ''' <summary>
    ''' 매입 세금계산서: 명세 네 칸이 행별 명세이고 월일은 전표의 거래일자이다. 일련번호는 매입세금계산서의
    ''' 다음 번호를 받는다.
    ''' </summary>
    Public Shared Function make매입계산서(ByVal scrid As String, ByVal 전표 As cls전표, ByVal 거래처 As cls거래처마스터, ByVal sheet As FarPoint.Win.Spread.SheetView) As cls세금계산서
        Dim 계산서 As New cls세금계산서()
        With 계산서
            .init전표관련()
            .책번호_권 = 0
            .책번호_호 = 0
            .일련번호 = ""
            cls계산서발행대장.get신규일련번호(scrid, .일련번호, cls계산서종류.매입세금계산서)
            .주문번호 = ""
            .거래일자 = 전표.거래일자.ToShortDateString
            .전표번호 = 전표.전표번호
            .b세액포함 = (전표.부가세 <> 0)

            Dim n칸 As Integer = get명세(sheet, .상품명, .상품규격, .수량, .단가, .공급가액, .세액)
            For k As Integer = 0 To 3
                .월일(k) = ""
                If k < n칸 Then .월일(k) = Format(전표.거래일자.Month, "00") & Format(전표.거래일자.Day, "00")
                .상품코드(k) = ""
                .상품비고(k) = ""
            Next
        End With
        set전표합계(계산서, 전표, 거래처)
        Return 계산서
    End Function

    ''' <summary>
    ''' 등록된 매출 전표(매출, AS선출고)의 세금계산서를 2106-세금계산서 화면으로 발행한다.
    ''' 저장 전이거나 매출이 아니면 알리고 그친다.
    ''' </summary>
    Public Shared Sub show매출계산서(ByVal scrid As String, ByVal 전표 As cls전표, ByVal sheet As FarPoint.Win.Spread.SheetView)
        If 전표.전표번호 = 0 Then
            MsgBox("세금계산서 발행은 등록된 전표만 가능합니다.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Try
            Select Case 전표.전표종류
                Case cls전표종류.매출, cls전표종류.AS선출고
                Case Else
                    MsgBox("매출 자료만 세금계산서 발행이 가능합니다.", MsgBoxStyle.Information)
                    Exit Sub
            End Select

            Dim 거래처 As New cls거래처마스터("")
            If Not 거래처.get레코드(전표.거래처코드) Then Exit Sub

            Dim frm2106 As New TaxInvoiceForm
            frm2106.set세금계산서(make매출계산서(전표, 거래처, sheet))
            frm2106.ShowDialog()
            frm2106.Dispose()
        Catch ex As Exception
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' 저장된 매입 전표의 매입 세금계산서를 계산서발행대장에 기록한다. 저장 전이거나 매입이 아니면 알리고 False.
    ''' </summary>
    Public Shared Function record매입계산서(ByVal scrid As String, ByVal 전표 As cls전표, ByVal sheet As FarPoint.Win.Spread.SheetView) As Boolean
        If 전표.전표번호 = 0 Then
            MsgBox("매입 세금계산서 등록은 저장된 전표만 가능합니다.", MsgBoxStyle.Exclamation)
            Return False
        End If
        Try
            If 전표.전표종류 <> cls전표종류.매입 Then
                MsgBox("매입 자료만 매입 세금계산서 등록이 가능합니다.", MsgBoxStyle.Information)
                Return False
            End If

            Dim 거래처 As New cls거래처마스터("")
            If Not 거래처.get레코드(전표.거래처코드) Then Return False

            Return write매입계산서발행대장(scrid, make매입계산서(scrid, 전표, 거래처, sheet))
        Catch ex As Exception
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 전표의 매입 세금계산서를 계산서발행대장(계산서종류 5 매입세금계산서, 자료종류 1 전표, 거래구분 2 매입,
    ''' 등록일자는 거래일자)과 명세 네 칸으로 한 트랜잭션에 기록한다. 같은 전표의 이전 기록은 먼저 지운다.
    ''' 실패하면 되돌리고 알린 뒤 False.
    ''' </summary>
    Public Shared Function write매입계산서발행대장(ByVal scrid As String, ByVal 계산서 As cls세금계산서) As Boolean
        Dim 대장 As New cls계산서발행대장(scrid)
        Dim 품목 As New cls계산서품목리스트(scrid)
        Dim bTrans As Boolean = False

        Try
            With 대장
                .거래일자 = CDate(계산서.거래일자).Date
                .전표번호 = 계산서.전표번호
                .등록일자 = .거래일자
                .등록번호 = 0
                .계산서종류 = cls계산서종류.매입세금계산서
                .자료종류 = "1"
                .거래구분 = "2"
                .과세구분 = "T"
                .세금계산서종류 = "1"
                .책번호_권 = 계산서.책번호_권
                .책번호_호 = 계산서.책번호_호
                .일련번호 = 계산서.일련번호
                .거래처코드 = 계산서.거래처코드
                .사업자구분 = "01"
                .사업자번호 = 계산서.사업자번호
                .상호 = 계산서.상호
                .대표자성명 = 계산서.대표자성명
                .사업장주소 = 계산서.사업장주소
                .업태 = 계산서.업태
                .종목 = 계산서.종목
                .합계공급가액 = 계산서.합계공급가액
                .합계세액 = 계산서.합계세액
                .합계금액 = 계산서.합계금액
                .현금 = 계산서.현금
                .수표 = 계산서.수표
                .어음 = 계산서.어음
                .외상미수금 = 계산서.외상미수금
                .비고 = 계산서.비고 & ""
                .메모 = 계산서.메모 & ""
                .영수여부 = "N" : If 계산서.b영수 Then .영수여부 = "Y"
                .발행여부 = "Y"
                .발행일자 = Now
                .발행자 = g_작업환경.작업자아이디
                .재발행여부 = "N"
                .재발행사유 = ""
                .등록시간 = .발행일자
                .등록자 = g_작업환경.작업자아이디
                .폐기여부 = "N"
            End With

            DatabaseManager.beginTrans()
            bTrans = True

            If Not 대장.delete레코드BY전표번호(대장.거래일자, 대장.전표번호) Then Exit Try
            If Not 대장.write레코드(scrid, DatabaseManager.cls기록종류.추가) Then Exit Try

            품목.등록일자 = 대장.등록일자
            품목.등록번호 = 대장.등록번호
            For i As Integer = 0 To 3
                품목.품목순서 = 0
                품목.월일 = 계산서.월일(i) & ""
                품목.품목명 = 계산서.상품명(i) & ""
                품목.규격 = 계산서.상품규격(i) & ""
                품목.수량 = 계산서.수량(i)
                품목.단가 = 계산서.단가(i)
                품목.공급가액 = 계산서.공급가액(i)
                품목.세액 = 계산서.세액(i)
                품목.비고 = 계산서.상품비고(i) & ""
                품목.등록시간 = 대장.등록시간
                품목.등록자 = 대장.등록자
                If Not 품목.write레코드(scrid, DatabaseManager.cls기록종류.추가) Then Exit Try
            Next

            DatabaseManager.commitTrans()
            bTrans = False
            Return True
        Catch ex As Exception
            If bTrans Then DatabaseManager.rollbackTrans()
            bTrans = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bTrans Then DatabaseManager.rollbackTrans()
        Return False
    End Function
End Class
