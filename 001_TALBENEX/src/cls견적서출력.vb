' Holds the header of one quotation (customer, contact, amounts, footer text and status flags).
' The constructor stores the screen id and calls initData. initData blanks the fields, copies the
' three footer texts from the shared g_작업환경 settings, and sets tax display to "Y" and the printed
' and sales flags to "N".
Option Strict Off
Option Explicit On

Public Class cls견적서출력
    Public Const clsName As String = "견적서출력"
    Public scrid As String

    Public ID As Integer
    Public 사업장코드 As String
    Public 견적일자 As String '견적번호생성기준
    Public 견적번호 As String '견적번호
    Public 자료종류 As String '견적구분
    Public 견적건명 As String
    Public 유효기간 As String
    Public 결제조건 As String
    Public 공급가액 As Double
    Public 세액 As Double
    Public 합계금액 As Double
    Public 거래처코드 As String
    Public 거래처명 As String
    Public 참조인 As String
    Public 전화 As String
    Public 휴대전화 As String
    Public 팩스 As String
    Public 주소 As String
    Public 자사담당부서 As String
    Public 자사담당자 As String
    Public 하단좌측내용 As String
    Public 하단중앙내용 As String
    Public 하단은행계좌 As String

    Public 세액표시여부 As String
    Public 출력여부 As String '출력한적이 있는지 확인(매월 마감시 영향)
    Public 매출여부 As String '매출전표를 확정했는지 확인

    Public Sub New(Optional ByVal scr_id As String = "")
        Me.scrid = scr_id
        Call initData()
    End Sub

    ''' <summary>
    ''' Resets the object for reuse; scrid and 자료종류 are not touched, so they keep their previous
    ''' values.
    ''' </summary>
    Public Sub initData()
        ID = 0
        사업장코드 = ""
        견적일자 = ""
        견적번호 = CStr(0) '견적번호
        견적건명 = ""
        유효기간 = ""
        결제조건 = ""
        공급가액 = 0
        세액 = 0
        합계금액 = 0
        거래처코드 = ""
        거래처명 = ""
        참조인 = ""
        전화 = ""
        휴대전화 = ""
        팩스 = ""
        주소 = ""
        자사담당부서 = ""
        자사담당자 = ""
        하단좌측내용 = g_작업환경.견적서_하단좌측내용
        하단중앙내용 = g_작업환경.견적서_하단중앙내용
        하단은행계좌 = g_작업환경.견적서_하단은행계좌

        세액표시여부 = "Y"
        출력여부 = "N" '출력한적이 있는지 확인(매월 마감시 영향)
        매출여부 = "N" '매출전표를 확정했는지 확인
    End Sub
End Class
