''' <summary>
''' Holds one account ledger entry in table BSUBIO; its key columns use the same names as BSLBUIO.
''' </summary>
Public Class cls장돌계정원장
#Region "DB 테이블 상수 정의"
    Public Const clsName As String = "계정원장"
    Public Const TBLNAME_계정원장 As String = "BSUBIO"

    '거래일자 날짜	    거래일자
    '전표번호 문자열	거래자료 아이디. 거래일자(년월일)+순차적전표번호(자릿수 필요하면 앞에 0 삽입)
    '자료순서 숫자(1)	거래건별 순서 (1건당 최고 30줄예정)
    '전표종류 숫자(1)	거래종류
    Public Const fld거래일자 As String = "FCSLDATE"
    Public Const fld전표번호 As String = "FCSLNUM"
    Public Const fld자료순서 As String = "FCLOCNO"
    Public Const fld전표종류 As String = "FNSLSORT"

    '통합계정코드	문자열	통합계정코드
    '통합계정명	문자열	통합계정명
    '특성	문자열(1)	특성(0.계정분류,1.기초,2.거래공급가,3.거래세액)
    '거래처코드	문자열	거래처코드  (Fk) BSGJAIO테이블 거래처코드 참조
    '거래처명	문자열	거래처상호  (Fk) BSGJAIO테이블 거래처명 참조
    '적요	문자열(20)	거래적요
    '합계금액	숫자(15)	거래대차합계금액 (통합거래처별대차잔고 = 입금액 - 출금액)
    '입금액	숫자(15)	거래대변금액
    '출금액	숫자(15)	거래차변금액
    Public Const fld통합계정코드 As String = "FCIDNO"
    Public Const fld통합계정명 As String = "FCNAME"
    Public Const fld특성 As String = "FCATTRIB"
    Public Const fld거래처코드 As String = "FCGEIDNO"
    Public Const fld거래처명 As String = "FCGENAME"
    Public Const fld적요 As String = "FCBIGO"
    Public Const fld합계금액 As String = "FNHABMNY"
    Public Const fld입금액 As String = "FNIBMNY"
    Public Const fld출금액 As String = "FNCHMNY"
    '현잔액 숫자	계정별거래처별 계정원장 누적잔고(입금계정경우+, 출금계정경우-, DB 저장하지않고 조회시계산)
    Public Const FLD현잔액 As String = "FNCURJAN"
#End Region
#Region "코드 정의"
#End Region
#Region "-- member 변수선언 --"
    Public 거래일자 As String
    Public 전표번호 As String
    Public 자료순서 As String
    Public 전표종류 As Integer


    Public 통합계정코드 As String
    Public 통합계정명 As String
    Public 특성 As String
    Public 거래처코드 As String
    Public 거래처명 As String
    Public 적요 As String

    Public 합계금액 As Double
    Public 입금액 As Double
    Public 출금액 As Double
    ''' <summary>
    ''' initData does not reset this, so it keeps its last value through initAll.
    ''' </summary>
    Public 현잔액 As Double

#End Region
#Region "-- member 변수에 대한 Property--"
#End Region
#Region "-- Methods ----------"
    Protected scrid As String = ""
    Protected m_환경 As cls장돌환경
    Public Sub New(a장돌환경 As cls장돌환경, Optional ByVal scr_id As String = "")
        scrid = scr_id
        m_환경 = a장돌환경
    End Sub

    ''' <summary>
    ''' 모든 변수값 클리어
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub initAll()
        initKey()
        initData()
    End Sub
    Public Sub initKey()
        With Me
            .거래일자 = ""
            .전표번호 = ""
            ' Line order is kept as text and reset to "0".
            .자료순서 = "0"
            .전표종류 = 0
        End With
    End Sub
    Public Sub initData()
        With Me
            .통합계정코드 = ""
            .통합계정명 = ""
            ' Per the column notes, "1" marks 기초; a reset entry defaults to that kind, not to 0.
            .특성 = "1"
            .거래처코드 = ""
            .거래처명 = ""
            .적요 = ""

            .합계금액 = 0
            .입금액 = 0
            .출금액 = 0
        End With
    End Sub

#End Region
End Class
