' Holds one tax invoice in memory and loads its line items into a spreadsheet grid. cls세금계산서_결제방법
' supplies string codes for four payment kinds. cls세금계산서 keeps slip, customer, totals, payment and
' four-slot item data as public fields that callers fill and read directly. New resets state
' through init전표관련 and then init레코드, and copyFrom clones another instance field by field.
' loadSpread세금계산서 reads ledger rows for one date and slip number, joins product data, and writes
' seven columns per row, while the two verify functions check the characters and the length of
' 일련번호.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
''' <summary>
''' Each constant is a two-character code string, not a number, so comparisons against it are string
''' comparisons.
''' </summary>
Public Class cls세금계산서_결제방법
    '주의
    '만상수출에서 사용되는 결제방법이 틀어진다.
    Public Const 현금 As String = "10"
    Public Const 수표 As String = "20"
    Public Const 어음 As String = "30"
    Public Const 외상미수금 As String = "40"
End Class
Public Class cls세금계산서
    '전표 관련 필드
    Public 주문번호 As String
    Public 거래일자 As String
    Public 전표번호 As Integer
    Public 이전거래일자 As String
    Public 이전전표번호 As Integer
    Public b세액포함 As Boolean 'true:포함, false:미포함

    '유사세금계산서 출력시만 데이터 설정
    Public 적요_계산서용(3) As String
    ''' <summary>
    ''' Like every array here declared with bound 3, this one holds indexes 0 to 3, which gives four
    ''' slots.
    ''' </summary>
    Public 규격_계산서용(3) As String
    Public 수량_계산서용(3) As Double
    Public 단가_계산서용(3) As Double
    Public 공급가액_계산서용(3) As Double
    Public 세액_계산서용(3) As Double

    '거래처 관련 필드
    Public 거래처코드 As String
    Public 사업자번호 As String
    Public 상호 As String
    Public 대표자성명 As String
    Public 사업장주소 As String
    Public 업태 As String
    Public 종목 As String
    Public 담당부서명 As String
    Public 담당자명 As String
    Public 담당자이메일 As String
    Public 담당자전화번호 As String
    Public 담당자SMS As String

    '거래정보
    Public 연월일 As String
    Public 합계공급가액 As Double
    Public 합계세액 As Double
    Public 비고 As String
    Public 메모 As String
    Public 합계금액 As Double
    Public 현금 As Double
    Public 수표 As Double
    Public 어음 As Double
    Public 외상미수금 As Double

    '기타
    Public 책번호_권 As Integer
    Public 책번호_호 As Integer
    Public 일련번호 As String
    Public b영수 As Boolean
    Public b청구 As Boolean

    '세금계산서 상품정보
    Public 월일(3) As String
    Public 상품코드(3) As String
    Public 상품명(3) As String
    Public 상품규격(3) As String
    Public 수량(3) As Double
    Public 단가(3) As Double
    Public 공급가액(3) As Double
    Public 세액(3) As Double
    Public b비과세(3) As Double
    Public 상품비고(3) As String
    ''' <summary>
    ''' Equals the four slots that the (3)-bounded arrays provide; the item loops in this class use
    ''' the literal bound 3 rather than this constant.
    ''' </summary>
    Public Const MAX_상품개수 As Integer = 4

    '상품 재변경
    Public 재발행사유 As String

    ''' <summary>
    ''' Column indexes for the grid; each value also indexes m_strFieldList, so the constants and
    ''' the list must stay in the same order.
    ''' </summary>
    Public Const COL_상품제조사 As Integer = 0
    Public Const COL_상품코드 As Integer = 1
    Public Const COL_상품명 As Integer = 2
    Public Const COL_상품규격 As Integer = 3
    Public Const COL_수량 As Integer = 4
    Public Const COL_단가 As Integer = 5
    Public Const COL_금액 As Integer = 6
    ''' <summary>
    ''' COL_COUNT is one past COL_금액, the last column that loadSpread세금계산서 fills.
    ''' </summary>
    Public Const COL_COUNT As Integer = 7
    ''' <summary>
    ''' Reader column names for each grid column; COL_금액 maps to 합계금액, so the amount column shows
    ''' the ledger's total amount field.
    ''' </summary>
    Public m_strFieldList() As String = {"상품제조사",
                                            "상품코드",
                                            "상품명",
                                            "상품규격",
                                            "수량",
                                            "단가",
                                            "합계금액"}

    '----------------------------------------------------------
    Public Sub New()
        ' Slip fields are reset first, then customer, totals and item fields, so a new instance
        ' starts with empty strings, zero amounts and default flags.
        init전표관련()
        init레코드()
    End Sub
    Public Sub init전표관련()
        Dim i As Integer

        주문번호 = ""
        거래일자 = ""
        전표번호 = 0
        b세액포함 = False
        ' UBound gives 3 here, so the loop clears all four invoice-print slots.
        For i = 0 To UBound(적요_계산서용)
            적요_계산서용(i) = ""
            규격_계산서용(i) = ""
            수량_계산서용(i) = 0
            단가_계산서용(i) = 0
            공급가액_계산서용(i) = 0
            세액_계산서용(i) = 0
        Next
    End Sub
    Public Sub init레코드()
        ' Clears customer, totals, payment and item fields; item quantities reset to 1 rather than
        ' 0, while prices and amounts reset to 0.
        Dim i As Integer

        '거래처
        거래처코드 = ""
        사업자번호 = ""
        상호 = ""
        대표자성명 = ""
        사업장주소 = ""
        업태 = ""
        종목 = ""
        담당부서명 = ""
        담당자명 = ""
        담당자이메일 = ""
        담당자전화번호 = ""
        담당자SMS = ""

        '거래정보
        연월일 = ""
        합계공급가액 = 0
        합계세액 = 0
        비고 = ""
        메모 = ""
        합계금액 = 0
        현금 = 0
        수표 = 0
        어음 = 0
        외상미수금 = 0

        '기타
        책번호_권 = 0
        책번호_호 = 0
        일련번호 = ""
        ' A fresh record starts with 영수 on and 청구 off.
        b영수 = True
        b청구 = False

        '월일, 품목, 규격, 수량, 단가, 공급가액, 세액, 비과세, 비고
        For i = 0 To 3
            월일(i) = ""
            상품코드(i) = ""
            상품명(i) = ""
            상품규격(i) = ""
            수량(i) = 1
            단가(i) = 0
            공급가액(i) = 0
            세액(i) = 0
            b비과세(i) = 0
            상품비고(i) = ""
        Next

        재발행사유 = ""
    End Sub
    ''' <summary>
    ''' Copies each value from 세금계산서 into this instance's own arrays element by element, so later
    ''' edits to one object's array slots do not touch the other; passing Nothing raises an
    ''' exception at the With block.
    ''' </summary>
    Public Sub copyFrom(ByVal 세금계산서 As cls세금계산서)
        Dim i As Integer

        With 세금계산서
            '주문번호
            주문번호 = .주문번호
            거래일자 = .거래일자
            전표번호 = .전표번호
            이전거래일자 = .이전거래일자
            이전전표번호 = .이전전표번호
            b세액포함 = .b세액포함

            For i = 0 To UBound(적요_계산서용)
                적요_계산서용(i) = .적요_계산서용(i)
                규격_계산서용(i) = .규격_계산서용(i)
                수량_계산서용(i) = .수량_계산서용(i)
                단가_계산서용(i) = .단가_계산서용(i)
                공급가액_계산서용(i) = .공급가액_계산서용(i)
                세액_계산서용(i) = .세액_계산서용(i)
            Next

            '기타
            책번호_권 = .책번호_권
            책번호_호 = .책번호_호
            일련번호 = .일련번호

            '거래처
            거래처코드 = .거래처코드
            사업자번호 = .사업자번호
            상호 = .상호
            대표자성명 = .대표자성명
            사업장주소 = .사업장주소
            업태 = .업태
            종목 = .종목
            담당부서명 = .담당부서명
            담당자명 = .담당자명
            담당자이메일 = .담당자이메일
            담당자전화번호 = .담당자전화번호
            담당자SMS = .담당자SMS

            '거래정보
            연월일 = .연월일
            합계공급가액 = .합계공급가액
            합계세액 = .합계세액
            비고 = .비고
            메모 = .메모
            합계금액 = .합계금액
            현금 = .현금
            수표 = .수표
            어음 = .어음
            외상미수금 = .외상미수금
            b영수 = .b영수
            b청구 = .b청구

            '월일, 품목, 규격, 수량, 단가, 공급가액, 세액, 비과세, 비고
            For i = 0 To 3
                월일(i) = .월일(i)
                상품코드(i) = .상품코드(i)
                상품명(i) = .상품명(i)
                상품규격(i) = .상품규격(i)
                수량(i) = .수량(i)
                단가(i) = .단가(i)
                공급가액(i) = .공급가액(i)
                세액(i) = .세액(i)
                b비과세(i) = .b비과세(i)
                상품비고(i) = .상품비고(i)
            Next

            재발행사유 = .재발행사유
        End With
    End Sub

    ''' <summary>
    ''' Returns True on success; on an exception it reports through disErrMsg and returns False. If
    ''' g_canDoQuery rejects scrid, the function exits before Return, so the result is the Boolean
    ''' default, False, and the grid is left with no rows.
    ''' </summary>
    Public Function loadSpread세금계산서(ByVal scrid As String, ByRef spread세금계산서 As FarPoint.Win.Spread.FpSpread, ByVal str거래일자 As String, ByVal n전표번호 As Integer) As Boolean
        Dim result As Boolean = True

        Dim cmd매입매출장 As OdbcCommand = Nothing
        Dim dr매입매출장 As OdbcDataReader = Nothing

        Try
            With spread세금계산서
                ' Clearing the rows first means nR always equals RowCount when checked in the loop
                ' below, so each reader record adds exactly one row.
                .ActiveSheet.RowCount = 0
            End With

            If g_canDoQuery(scrid) = False Then
                '버튼 disable할 순 없으니...(문제가 생길지도 모르니...)
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Exit Function
            End If

            'cmd 생성
            setodbcCmd(cmd매입매출장, dr매입매출장)

            Dim str상품마스터_필드_상품코드 As String
            Dim str매입매출장_테이블_상품마스터_필드 As String
            'DB분리여부 체크
            If g_작업환경.DB분리여부_상품마스터 Then
                With g_작업환경.m_cls상품마스터_필드정보
                    If .상품코드 <> "" Then
                        str상품마스터_필드_상품코드 = .상품코드
                    Else
                        str상품마스터_필드_상품코드 = ""
                    End If

                    str매입매출장_테이블_상품마스터_필드 = ""
                    If .상품제조사 <> "" Then
                        ' For example, with only 상품명 set to NM, the finished list is ", '' as
                        ' 상품제조사, 상품.NM as 상품명, '' as 상품규격".
                        str매입매출장_테이블_상품마스터_필드 = str매입매출장_테이블_상품마스터_필드 _
                                                                & ", 상품." & .상품제조사 & " as 상품제조사"
                    Else
                        str매입매출장_테이블_상품마스터_필드 = str매입매출장_테이블_상품마스터_필드 _
                                                                & ", '' as 상품제조사"
                    End If

                    If .상품명 <> "" Then
                        str매입매출장_테이블_상품마스터_필드 = str매입매출장_테이블_상품마스터_필드 _
                                                                & ", 상품." & .상품명 & " as 상품명"
                    Else
                        str매입매출장_테이블_상품마스터_필드 = str매입매출장_테이블_상품마스터_필드 _
                                                                & ", '' as 상품명"
                    End If

                    If .상품규격 <> "" Then
                        str매입매출장_테이블_상품마스터_필드 = str매입매출장_테이블_상품마스터_필드 _
                                                                & ", 상품." & .상품규격 & " as 상품규격"
                    Else
                        str매입매출장_테이블_상품마스터_필드 = str매입매출장_테이블_상품마스터_필드 _
                                                                & ", '' as 상품규격"
                    End If
                End With
            Else
                ' Otherwise the product table uses its standard column names and is joined on
                ' 상품코드.
                str상품마스터_필드_상품코드 = "상품코드"
                str매입매출장_테이블_상품마스터_필드 = ", 상품.상품제조사, 상품.상품명, 상품.상품규격"
            End If

            Dim strSQL As String
            strSQL = "SELECT 입출.*" & str매입매출장_테이블_상품마스터_필드
            strSQL = strSQL & " FROM " & cls매입매출장.TBLNAME_매입매출장 & " 입출"
            ' The LEFT JOIN keeps ledger rows whose product code has no match; their product
            ' columns come back null and then pass through checknull.
            strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 입출.상품코드=상품." & str상품마스터_필드_상품코드
            strSQL = strSQL & " WHERE "
            ' Only rows with 자료종류 '0' for the given date and slip number are read, and the date is
            ' wrapped in DATE_QT on both sides.
            strSQL = strSQL & "     입출.자료종류='0'"
            strSQL = strSQL & " AND 입출.거래일자=" & DATE_QT & str거래일자 & DATE_QT
            strSQL = strSQL & " AND 입출.전표번호=" & n전표번호

            With cmd매입매출장
                .CommandText = strSQL
                dr매입매출장 = .ExecuteReader
            End With

            Dim nR As Integer = 0
            Dim nC As Integer
            Dim sData As String
            With spread세금계산서
                Do While dr매입매출장.Read
                    If nR >= .ActiveSheet.RowCount Then
                        .ActiveSheet.AddRows(nR, 1)
                    End If

                    ' Columns 0 through 6 are filled. Quantity, price and amount are converted to
                    ' Double and formatted by their own g_작업환경 formatter, and the other columns
                    ' are written as text.
                    For nC = COL_상품제조사 To COL_금액
                        sData = ""
                        Select Case nC
                            Case COL_수량
                                sData = g_작업환경.format_internal_qty(CDbl(cls공통.checknull(dr매입매출장(m_strFieldList(nC)), "D")))
                            Case COL_단가
                                sData = g_작업환경.format_internal_price(CDbl(cls공통.checknull(dr매입매출장(m_strFieldList(nC)), "D")))
                            Case COL_금액
                                sData = g_작업환경.format_internal(CDbl(cls공통.checknull(dr매입매출장(m_strFieldList(nC)), "D")))
                            Case Else
                                ' Skips the read when an entry in m_strFieldList is blank, which
                                ' leaves that cell empty.
                                If m_strFieldList(nC) <> "" Then
                                    sData = cls공통.checknull(dr매입매출장(m_strFieldList(nC)), "S")
                                End If
                        End Select

                        .ActiveSheet.Cells(nR, nC).Text = sData
                    Next

                    nR = nR + 1
                Loop
                ' The reader is closed inside the Try. resetodbcCmd runs after the Try on both
                ' paths, and also inside the Catch.
                dr매입매출장.Close()
            End With
        Catch ex As Exception
            resetodbcCmd(cmd매입매출장, dr매입매출장)

            '예외 발생
            result = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd매입매출장, dr매입매출장)

        Return result
    End Function

    ''' <summary>
    ''' Every character must have a code from 48 to 57, the ASCII digits, so "12A4" fails at the
    ''' third character, code 65. An empty 일련번호 skips the loop and returns True.
    ''' </summary>
    Public Function verify일련번호() As Boolean
        Dim i As Integer
        For i = 1 To Len(일련번호)
            If Asc(Mid(일련번호, i, 1)) < 48 Or _
                Asc(Mid(일련번호, i, 1)) > 57 Then
                verify일련번호 = False
                Exit Function
            End If
        Next

        verify일련번호 = True
    End Function

    Public Function verify일련번호길이() As Boolean
        ' With the patch flag set, the serial must be exactly 10 characters long, and otherwise
        ' exactly 6. Only length is checked here, so digit content is left to verify일련번호.
        If g_작업환경.패치_계산서발행대장_일련번호 Then
            '2003년 패치의 경우, 일련번호 = 발행기준년 + 권번호 + 호번호
            If Len(일련번호) <> 10 Then
                verify일련번호길이 = False
                Exit Function
            End If
        Else
            '원래 일련번호 길이
            If Len(일련번호) <> 6 Then
                verify일련번호길이 = False
                Exit Function
            End If
        End If

        verify일련번호길이 = True
    End Function
End Class
