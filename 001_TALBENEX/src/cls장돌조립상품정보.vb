' Holds the columns of one assembled-product record, with the table and column names fixed as
' constants. initKey clears the two key fields and initData clears the rest; initAll runs both.
' read레코드 gets a command and reader from m_환경.setcmd, clears the data fields, closes the reader
' and releases the command with resetCmd. It returns True unless an exception occurs, in which
' case it releases the command and rethrows.
Imports System.Data.Odbc
Public Class cls장돌조립상품정보
    Public Const clsName As String = "조립상품정보"
#Region "DB Table 컬럼정보"
    ''' <summary>
    ''' These are Const, unlike in the single-product class, so no version setting changes these
    ''' names.
    ''' </summary>
    Public Const TBLNAME_조립상품정보 As String = "BJORI"

    Public Const fld품번 As String = "FCJOIDNO"
    Public Const fld이전품번 As String = "FCJOOIDNO"
    Public Const fld분류명 As String = "FCJOSORT"
    Public Const fld품명 As String = "FCJONAME"
    Public Const fld모델명 As String = "FCJOMODEL"
    Public Const fld매입단가 As String = "FNJODOIB1"
    Public Const fld도매가격 As String = "FNJODOCH1"
    Public Const fld소매가격 As String = "FNJOSOCH1"
    Public Const fld비고 As String = "FCJOBIGO"
    Public Const fld등록일 As String = "FCRESDATE"
    Public Const fld삭제일 As String = "FCDELDATE"
    Public Const fld구성품원가 As String = "FNSTWONGA"
    Public Const fld구성품판매가 As String = "FNSTPANGA"
    Public Const fld구성품손익 As String = "FNMARJIN"
#End Region

#Region "멤버변수"
    Protected scrid As String = ""
    Protected m_환경 As cls장돌환경    '// 공통객체

    '>> Data Columns
    Public 품번 As String
    Public 이전품번 As String
    Public 분류명 As String
    Public 품명 As String
    Public 모델명 As String
    Public 매입단가 As Double
    Public 도매가격 As Double
    Public 소매가격 As Double
    Public 비고 As String
    Public 등록일 As String
    Public 삭제일 As String
    Public 구성품원가 As Double
    Public 구성품판매가 As Double
    Public 구성품손익 As Double

#End Region

#Region "초기화"
    '// 생성자
    Public Sub New(ByVal a장돌환경 As cls장돌환경, Optional ByVal scr_id As String = "")
        scrid = scr_id
        m_환경 = a장돌환경
    End Sub

    '//해당 테이블의 모든 값을 초기화 한다.
    Public Sub initAll()
        Call initKey()
        Call initData()
    End Sub

    '//키값을 초기화 한다.
    Public Sub initKey()
        With Me
            .품번 = ""
            ' 이전품번 is cleared along with the key, and initData leaves both fields untouched.
            .이전품번 = ""
        End With

    End Sub

    '//일반데이터를 초기화 한다.
    Public Sub initData()
        With Me
            .분류명 = ""
            .품명 = ""
            .모델명 = ""
            .매입단가 = 0
            .도매가격 = 0
            .소매가격 = 0
            .비고 = ""
            .등록일 = ""
            .삭제일 = ""
            .구성품원가 = 0
            .구성품판매가 = 0
            .구성품손익 = 0
        End With
    End Sub


#End Region

#Region "엔터티 관련 Method"
    '//Update할 자료 읽기
    Public Function read레코드() As Boolean
        read레코드 = False

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Dim tbl_name As String = TBLNAME_조립상품정보

        Try
            '>> 접속정보 가져오기
            Call m_환경.setcmd(cmd, dr)

            '>>변수 초기화
            Call initData()

            ' No statement runs between initData and this Close, so the fields end with the values
            ' initData set.
            dr.Close()
            read레코드 = True

        Catch ex As System.Exception
            read레코드 = False
            Call m_환경.resetCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        '//DB 연결종료
        Call m_환경.resetCmd(cmd, dr)

    End Function

#End Region

End Class
