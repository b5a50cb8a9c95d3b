' Holds one voucher (전표) record in memory as a set of public fields, along with helpers that
' create its database tables and map a voucher type code to a display name and colours. The
' constructor clears a new instance through initKey and initData. Callers then fill the fields,
' and 데이터검사 passes the text fields through EStr with the widths held in the LEN_ constants.
' create전표 and create전표번호 are shared and build the 전표 and 전표번호 tables over ODBC, choosing the
' identity syntax from g_작업환경.DB종류. get전표종류명 and get전표색상 switch on the same cls전표종류 codes, so a
' new voucher type needs a case in each.
Imports System.Data.Odbc
Partial Public Class cls전표


    Public Const clsName As String = "전표"

    ''' <summary>
    ''' Only the constructor sets this. The shared create functions do not read it; they take their
    ''' own scrid argument and pass it to g_canDoQuery.
    ''' </summary>
    Public scrid As String = ""        ' 어느 화면에서 사용했는지 나타냄.
    Public strCallerID As String


    ''' <summary>
    ''' Mirrors the auto-numbered ID column, which is unique but outside the primary key. Neither
    ''' initKey nor initData resets it, so a reused instance keeps the last ID it was given.
    ''' </summary>
    Public ID As Long
    Public 사업장코드 As String        ' 로그인 화면에서 정한 사업장 코드
    Public DB명, DB소유자 As String

    Public 거래일자 As Date            ' Primary Key1
    Public 전표번호 As Integer         ' Primary Key2
    Public 전표종류 As String         ' Primary Key3
    Public 전표종류명 As String
    Public 전표보조종류 As String
    Public 환입품처리방법 As String    ' 환입분 은행거래처리 방법: 같은사업장, 다른 사업장(사업장입출) 
    Public 표시전표종류명 As String

    Public 입출금구분 As Integer

    ''' <summary>
    ''' These three fields point at another voucher through the same date, number and type triple
    ''' that forms the key. initData resets them to the minimum date, 0 and "".
    ''' </summary>
    Public 이전거래일자 As Date
    Public 이전전표번호 As Integer
    Public 이전전표종류 As String

    Public 거래처코드 As String
    Public 거래처명 As String
    Public 사업자번호 As String
    Public 전화 As String
    Public 긴급전화 As String
    Public 팩스 As String
    Public 대표자 As String
    Public 담당자 As String
    Public 이메일 As String

    Public 지불방법 As Integer
    Public 계정코드 As String
    Public 계정명 As String

    ''' <summary>
    ''' This class never computes these amounts; callers set them. init금액관련자료 zeroes 공급가액, 부가세 and
    ''' 합계금액 but leaves 부가세율 as it is.
    ''' </summary>
    Public 공급가액 As Double
    Public 부가세 As Double
    Public 부가세율 As Double
    Public 합계금액 As Double
    '  매출, 매입, 매출환입, 매입환출 전표 -----------------------------------------------------------------------------------
    Public 운반비부담 As String
    ''' <summary>
    ''' Reset to 0 by both initData and init금액관련자료, while 운반비부담 is reset to "1" only by initData.
    ''' </summary>
    Public 운반비 As Double
    '--  재고조정 전표 -----------------------------------------------------------------------------------
    '실사 후 재고조정 전표: 유지자산 전표 - 입출고시킴
    '월말 후 재고조정 전표: 일반자산 전표 - 입출고시키지 않음
    '--------------------------------------------------------------------------------------------
    Public 재고자산평가이익 As Double     ' 일반자산 전표 용
    Public 재고자산평가손실 As Double
    Public 이전_재고자산평가이익 As Double
    Public 이전_재고자산평가손실 As Double
    Public 매출원가 As Double      ' 재고조정전표에서, 전과 후의 재고자산 금액 차이
    Public 매출원가2 As Double     ' 재고조정 대체전표(사고)에서, 전과(평가전) 후의(평가후) 재고자산 금액 차이 - 사고은 조정순이익
    Public 매출이익 As Double      ' 재고조정에서, 공급가액 - 매출원가
    Public 매출이익2 As Double     ' 재고조정에서, 공급가액 - (공급가액*원가율)
    Public 매출이익3 As Double     ' 재고조정에서, 재고자산평가금액 차이- 평가이익/평가손실

    Public 현금금액 As Double    '이 전표의 실제 현금 금액
    Public 외상금액 As Double    '입력자가 기입하는 외상미수금액수
    Public 은행금액 As Double

    Public 계좌번호 As String
    Public 은행코드 As String
    Public 개설번호 As String
    Public 계좌명 As String
    Public 은행명 As String

    Public 계좌계정코드 As String  ' 은행금액의 계정코드, 대체거래의 경우에는 사용자가 기입.
    Public 계좌계정명 As String

    ''' <summary>
    ''' None of the init methods clears this second bank set (은행금액2 through 계좌계정명2), so its values
    ''' survive initData and init금액관련자료.
    ''' </summary>
    Public 은행금액2 As Double    ' 대체거래지 사용
    Public 계좌번호2 As String
    Public 은행코드2 As String
    Public 개설번호2 As String
    Public 계좌명2 As String
    Public 은행명2 As String
    Public 계좌계정코드2 As String  ' 은행금액의 계정코드, 대체거래의 경우에는 사용자가 기입.
    Public 계좌계정명2 As String

    '출금전표와 매출전표를 제외하면, 모두 1거래임,
    Public 카드거래종류 As String = "1"       '1 거래, 2 한도.
    Public 카드금액 As Double
    ''' <summary>
    ''' The constructor's initData call overwrites this "2" initializer with "", so a freshly built
    ''' instance holds "". The column DEFAULT '2' applies only when an insert leaves the column out.
    ''' </summary>
    Public 카드구분 As String = "2"           '0 즉시, 1 1일후, 2 어음기간 설정
    Public 카드번호 As String
    Public 카드명 As String
    Public 카드은행명 As String
    Public 카드은행코드 As String
    Public 카드개설번호 As String
    Public 카드계좌명 As String
    Public 카드수수료율 As Double
    Public 카드수수료 As Double
    Public 카드사코드 As String
    Public 수수료계산 As Double
    Public 어음금액 As Double
    Public 어음번호 As String

    Public 적요 As String
    ''' <summary>
    ''' These three initializers are repeated by initData, so a reused instance returns to the same
    ''' empty values.
    ''' </summary>
    Public 상대계정코드 As String = ""
    Public 상대계정명 As String = ""
    Public 상대계정금액 As Double = 0

    Public 비고 As String
    Public 명세서출력여부 As String
    Public 계산서출력여부 As String
    Public 매입계산서등록여부 As Boolean   '입력 후 제거함.

    Public 등록일자 As Date
    Public 등록자 As String

    Public 최종수정일자 As Date
    Public 최종수정자 As String

    Public 관련일자 As Date
    Public 관련전표번호 As Integer
    Public 관련전표종류 As String
    ''' <summary>
    ''' The "N" set by initData matches the column's DEFAULT 'N' in create전표.
    ''' </summary>
    Public 폐기여부 As String
    Public 폐기일자 As Date
    Public 폐기자 As String

    Public 내부전달사항 As String
    Public 고객담당자 As String     ' AS선출고/AS출고/AS입고/자체소모(불출)/재고이동/정상품전환(대체) 전표에서 입력. 
    '-- 지정창고 ------------------------------------------------------------------------------------------------------------
    Public 창고번호 As Integer
    Public 창고명 As String
    Public 창고번호2 As Integer
    Public 창고명2 As String

    Public 타사업장전표번호 As Integer    '이 전표와 관련된 타사업장의 전표번호
    ''' <summary>
    ''' The "0" set by initData matches the column's DEFAULT '0'.
    ''' </summary>
    Public 미처리여부 As String

    '글자의 크기 용
    Public Const LEN_사업장코드 As Integer = 10

    ''' <summary>
    ''' Each LEN_ value equals the width declared for its column in create전표. For example, LEN_적요
    ''' 1024 matches VARCHAR (1024), and LEN_은행코드 2 matches VARCHAR (2).
    ''' </summary>
    Public Const LEN_전표종류 As Integer = 2
    Public Const LEN_이전전표종류 As Integer = 2

    Public Const LEN_거래처코드 As Integer = 32

    Public Const LEN_계정코드 As Integer = 24

    Public Const LEN_적요 As Integer = 1024
    Public Const LEN_운반비부담 As Integer = 1

    Public Const LEN_계좌번호 As Integer = 32
    Public Const LEN_은행코드 As Integer = 2
    Public Const LEN_개설번호 As Integer = 2

    Public Const LEN_카드거래종류 As Integer = 1
    Public Const LEN_카드구분 As Integer = 1
    Public Const LEN_카드번호 As Integer = 24
    Public Const LEN_어음번호 As Integer = 32

    Public Const LEN_상대계정코드 As Integer = 24

    Public Const LEN_비고 As Integer = 255

    Public Const LEN_내부전달사항 As Integer = 1024
    Public Const LEN_고객담당자 As Integer = 32

    Public Const LEN_명세서출력여부 As Integer = 1
    Public Const LEN_계산서출력여부 As Integer = 1

    Public Const LEN_등록자 As Integer = 32
    Public Const LEN_최종수정자 As Integer = 32
    Public Const LEN_관련전표종류 As Integer = 2
    Public Const LEN_폐기여부 As Integer = 1
    Public Const LEN_폐기자 As Integer = 32
    Public Const LEN_미처리여부 As Integer = 1

    ''' <summary>
    ''' An ordered list of column names kept as an instance field, so every object carries its own
    ''' copy of the array.
    ''' </summary>
    Public strFieldArray_견적서() As String = {"명세서출력여부", "계산서출력여부", "관련전표종류", "등록일자", "등록자", "최종수정일자", "최종수정자", "거래일자", "전표번호", "거래처코드", "전표종류", "적요", "공급가액", "부가세", "합계금액", "비고", "내부전달사항", "매출손익", "계정코드", "고객담당자", "폐기여부", "ID"}


    ''' <summary>
    ''' These are Shared variables, not constants. Both create functions read their current value
    ''' when called, so reassigning one changes the table name used everywhere.
    ''' </summary>
    Public Shared TBLNAME_전표 As String = "전표"
    Public Shared TBLNAME_전표번호 As String = "전표번호"

#Region "색상 설정 변수"
    '전표처리 화면중에서 head마스터 테이블에서 전표 색상
    Public Shared 색상_입금전표_전경 As Color = Color.Red
    Public Shared 색상_출금전표_전경 As Color = Color.Blue
    Public Shared 색상_매입전표_전경 As Color = Color.Black
    Public Shared 색상_매출전표_전경 As Color = Color.Black
    Public Shared 색상_재고조정_전경 As Color = Color.Black
    Public Shared 색상_AS선출고_전경 As Color = Color.Black
    Public Shared 색상_AS입고_전경 As Color = Color.Black
    Public Shared 색상_AS출고_전경 As Color = Color.Black
    Public Shared 색상_AS교체_전경 As Color = Color.Black
    Public Shared 색상_수탁전표_전경 As Color = Color.Black
    Public Shared 색상_위탁전표_전경 As Color = Color.Black
    Public Shared 색상_기타전표_전경 As Color = Color.Black
    Public Shared 색상_대체전표_전경 As Color = Color.Green
    Public Shared 색상_계좌이체_전경 As Color = Color.Black
    Public Shared 색상_재고이동_전경 As Color = Color.Black
    Public Shared 색상_자체소모_전경 As Color = Color.Black
    Public Shared 색상_정상품전환_전경 As Color = Color.Black
    Public Shared 색상_사업장입고_전경 As Color = Color.Black
    Public Shared 색상_사업장출고_전경 As Color = Color.Black
    Public Shared 색상_견적서_전경 As Color = Color.Black  '견적전표
    '-----------------------------------------
    Public Shared 색상_입금전표_배경 As Color = Color.FromArgb(255, 200, 200)
    Public Shared 색상_출금전표_배경 As Color = Color.FromArgb(200, 200, 255)
    Public Shared 색상_매입전표_배경 As Color = Color.Azure
    Public Shared 색상_매출전표_배경 As Color = Color.Linen
    Public Shared 색상_재고조정_배경 As Color = Color.FromArgb(255, 199, 142)
    Public Shared 색상_AS선출고_배경 As Color = Color.FromArgb(255, 255, 220)
    Public Shared 색상_AS입고_배경 As Color = Color.FromArgb(255, 255, 220)
    Public Shared 색상_AS출고_배경 As Color = Color.FromArgb(255, 255, 220)
    Public Shared 색상_AS교체_배경 As Color = Color.FromArgb(255, 255, 220)
    Public Shared 색상_수탁전표_배경 As Color = Color.MediumAquamarine
    Public Shared 색상_위탁전표_배경 As Color = Color.Plum
    Public Shared 색상_기타전표_배경 As Color = Color.LightGray
    Public Shared 색상_대체전표_배경 As Color = Color.White
    Public Shared 색상_수정전표_배경 As Color = Color.LightPink
    Public Shared 색상_계좌이체_배경 As Color = Color.FromArgb(200, 255, 200)
    Public Shared 색상_재고이동_배경 As Color = Color.FromArgb(255, 200, 255)
    Public Shared 색상_자체소모_배경 As Color = Color.FromArgb(255, 200, 200)
    Public Shared 색상_정상품전환_배경 As Color = Color.FromArgb(255, 255, 100)
    Public Shared 색상_사업장입고_배경 As Color = Color.Linen
    Public Shared 색상_사업장출고_배경 As Color = Color.Azure
    Public Shared 색상_견적서_배경 As Color = Color.FromArgb(220, 250, 230)  '견적전표

#End Region

    ''' <summary>
    ''' scr_id defaults to "". After it is stored, initAll clears the key and the data fields, so
    ''' field initializers that initData also assigns are overwritten here.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initAll()
    End Sub
    Private Sub initAll()
        Me.initKey()
        Me.initData()
    End Sub
    ''' <summary>
    ''' Resets the three primary key parts plus the type name. Date.Parse("0001-01-01") yields the
    ''' smallest Date value, which the code uses as a "no date" marker.
    ''' </summary>
    Public Sub initKey()
        With Me
            .거래일자 = Date.Parse("0001-01-01")
            .전표번호 = 0
            .전표종류 = ""
            .전표종류명 = ""
        End With
    End Sub
    ''' <summary>
    ''' Resets the non-key fields to empty strings, zeros and the "N"/"0"/"1" flags. Fields it does
    ''' not list, such as 사업자번호, 팩스, 대표자, 담당자, 이메일, 창고명 and the second bank set, keep whatever they
    ''' held.
    ''' </summary>
    Public Sub initData()

        With Me
            .사업장코드 = ""
            .전표보조종류 = ""
            .표시전표종류명 = ""

            .입출금구분 = 0

            ' Every date field that initData resets gets the same 0001-01-01 value, so callers can
            ' test each one against that one marker.
            .이전거래일자 = Date.Parse("0001-01-01")
            .이전전표번호 = 0
            .이전전표종류 = ""

            .거래처코드 = ""
            .거래처명 = ""
            .전화 = ""
            .긴급전화 = ""

            .지불방법 = 0
            .계정코드 = ""
            .계정명 = ""

            .공급가액 = 0
            .부가세 = 0
            .부가세율 = 0
            .합계금액 = 0
            .운반비부담 = "1"
            .운반비 = 0
            .재고자산평가이익 = 0
            .재고자산평가손실 = 0
            .이전_재고자산평가이익 = 0
            .이전_재고자산평가손실 = 0
            .매출원가 = 0
            .매출이익 = 0
            .매출이익2 = 0
            .매출이익3 = 0

            .현금금액 = 0
            .외상금액 = 0
            .은행금액 = 0

            .계좌번호 = ""
            .은행코드 = ""
            .개설번호 = ""
            .계좌명 = ""
            .은행명 = ""
            .계좌계정코드 = ""

            ' 카드구분 is set to "" two lines below, not to the "2" used in its field initializer and
            ' column default.
            .카드거래종류 = cls카드거래종류.거래
            .카드금액 = 0
            .카드구분 = ""
            .카드번호 = ""
            .카드명 = ""
            .카드은행명 = ""
            .카드수수료율 = 0
            .카드수수료 = 0
            .카드사코드 = ""
            .어음금액 = 0
            .어음번호 = ""

            .적요 = ""
            .비고 = ""
            .내부전달사항 = ""
            .고객담당자 = ""
            .상대계정코드 = ""
            .상대계정명 = ""
            .상대계정금액 = 0

            .등록일자 = Date.Parse("0001-01-01")
            .등록자 = ""

            .최종수정일자 = Date.Parse("0001-01-01")
            .최종수정자 = ""

            .관련일자 = Date.Parse("0001-01-01")
            .관련전표번호 = 0
            .관련전표종류 = ""
            .폐기여부 = "N"
            .폐기일자 = Date.Parse("0001-01-01")
            .폐기자 = ""

            .명세서출력여부 = "N"
            .계산서출력여부 = "N"
            .매입계산서등록여부 = False

            ' 창고번호2 also starts at 1, so a transfer voucher begins with the same warehouse on both
            ' sides until a caller changes one.
            .창고번호 = 1
            .창고번호2 = 1

            .타사업장전표번호 = 0

            .미처리여부 = "0"
        End With
    End Sub
    ''' <summary>
    ''' Clears only the money, bank, card and note fields, so the voucher keeps its key, partner,
    ''' account, warehouse, registration and discard data. This lets a caller re-enter the amounts
    ''' of the same voucher. 비고, 카드사코드 and 부가세율 are also left unchanged.
    ''' </summary>
    Public Sub init금액관련자료()
        With Me
            .공급가액 = 0
            .부가세 = 0
            .합계금액 = 0
            .운반비 = 0
            .재고자산평가이익 = 0
            .재고자산평가손실 = 0
            .이전_재고자산평가이익 = 0
            .이전_재고자산평가손실 = 0
            .매출원가 = 0
            .매출이익 = 0
            .매출이익2 = 0
            .매출이익3 = 0

            .현금금액 = 0
            .외상금액 = 0
            .은행금액 = 0

            .계좌번호 = ""
            .은행코드 = ""
            .개설번호 = ""
            .계좌명 = ""
            .은행명 = ""
            .계좌계정코드 = ""

            .카드거래종류 = cls카드거래종류.거래
            .카드금액 = 0
            .카드구분 = ""
            .카드번호 = ""
            .카드명 = ""
            .카드은행명 = ""
            .카드수수료율 = 0
            .카드수수료 = 0
            .어음금액 = 0
            .어음번호 = ""

            .적요 = ""
            .내부전달사항 = ""
        End With
    End Sub
#Region "DB Server에 전표 테이블 만들기"
    ''' <summary>
    ''' Builds the CREATE TABLE text for 전표 piece by piece and runs it once. rtn is never changed
    ''' from its starting True, so the only False result comes from the g_canDoQuery refusal.
    ''' </summary>
    Public Shared Function create전표(ByVal scrid As String) As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcREd As OdbcDataReader
        Dim rtn As Boolean = True

        Try
            ' This refusal returns before setodbcCmd runs, so resetodbcCmd below is not reached on
            ' this path either.
            If Not (g_canDoQuery(scrid)) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            ' Both the command and the reader are passed ByRef, so setodbcCmd hands back the
            ' objects used below, and resetodbcCmd receives the same pair afterwards.
            Call setodbcCmd(odbcCmd, odbcREd)

            Dim sqlStr As String
            sqlStr = "CREATE TABLE " + TBLNAME_전표
            sqlStr = sqlStr + "("
            ' MySQL numbers ID with AUTO_INCREMENT; any other DB종류 value gets the SQL Server form
            ' IDENTITY(1,1), which starts at 1 and steps by 1.
            If (g_작업환경.DB종류 = "MYSQL") Then
                sqlStr = sqlStr + "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sqlStr = sqlStr + "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            sqlStr = sqlStr + "사업장코드     VARCHAR (10)  NULL ,"
            sqlStr = sqlStr + "거래일자       datetime NOT NULL ,"
            sqlStr = sqlStr + "전표번호       int NOT NULL  DEFAULT 0,"
            sqlStr = sqlStr + "전표종류       VARCHAR (2) NOT NULL DEFAULT '0',"
            sqlStr = sqlStr + "이전거래일자   datetime NULL ,"
            sqlStr = sqlStr + "이전전표번호   int NULL ,"
            sqlStr = sqlStr + "이전전표종류   VARCHAR (2) NULL ,"

            sqlStr = sqlStr + "거래처코드     VARCHAR (32) NULL ,"
            sqlStr = sqlStr + "지불방법       int NULL ,"
            sqlStr = sqlStr + "계정코드       VARCHAR (24) NULL ,"
            sqlStr = sqlStr + "적요           VARCHAR (1024) NULL ,"
            sqlStr = sqlStr + "운반비부담     CHAR(1) NULL,"

            ' The numeric columns take their type text from g_strFloat. No comma is added here, so
            ' that text has to close each column definition itself.
            sqlStr = sqlStr + "운반비         " + g_strFloat
            sqlStr = sqlStr + "매출원가       " + g_strFloat

            sqlStr = sqlStr + "공급가액       " + g_strFloat
            sqlStr = sqlStr + "부가세         " + g_strFloat
            sqlStr = sqlStr + "합계금액       " + g_strFloat
            sqlStr = sqlStr + "현금금액       " + g_strFloat
            sqlStr = sqlStr + "외상금액       " + g_strFloat
            sqlStr = sqlStr + "은행금액       " + g_strFloat

            sqlStr = sqlStr + "계좌번호       VARCHAR (32) NULL,"
            sqlStr = sqlStr + "은행코드       VARCHAR (2)  NULL,"
            sqlStr = sqlStr + "개설번호       VARCHAR (2)  NULL,"

            ' The defaults '1' and '2' match the 카드거래종류 and 카드구분 field initializers, while
            ' initData sends "" for 카드구분.
            sqlStr = sqlStr + "카드거래종류   char (1) NULL DEFAULT '1',"
            sqlStr = sqlStr + "카드금액       " + g_strFloat
            sqlStr = sqlStr + "카드구분       char (1) NULL DEFAULT '2',"
            sqlStr = sqlStr + "카드번호       VARCHAR (24) NULL DEFAULT '',"
            sqlStr = sqlStr + "카드수수료율   " + g_strFloat
            sqlStr = sqlStr + "카드수수료     " + g_strFloat
            sqlStr = sqlStr + "어음금액       " + g_strFloat
            sqlStr = sqlStr + "어음번호       VARCHAR (32) NULL ,"

            sqlStr = sqlStr + "부가세율       " + g_strFloat
            sqlStr = sqlStr + "상대계정코드   VARCHAR (24) NULL ,"
            sqlStr = sqlStr + "상대계정금액   " + g_strFloat
            sqlStr = sqlStr + "비고           VARCHAR (255) NULL ,"
            sqlStr = sqlStr + "내부전달사항   VARCHAR (1024) NULL, "

            sqlStr = sqlStr + "고객담당자      VARCHAR(32) NULL,"

            sqlStr = sqlStr + "명세서출력여부 CHAR(1) NULL,"
            sqlStr = sqlStr + "계산서출력여부 CHAR(1) NULL,"
            sqlStr = sqlStr + "창고번호        int NULL DEFAULT 1,"
            sqlStr = sqlStr + "창고번호2       int NULL DEFAULT 1,"

            sqlStr = sqlStr + "타사업장전표번호   int NULL ,"

            sqlStr = sqlStr + "등록일자       datetime NULL ,"
            sqlStr = sqlStr + "등록자         VARCHAR (32) NULL ,"
            sqlStr = sqlStr + "최종수정일자   datetime NULL ,"
            sqlStr = sqlStr + "최종수정자     VARCHAR (32) NULL ,"

            sqlStr = sqlStr + "관련일자       datetime NULL ,"
            sqlStr = sqlStr + "관련전표번호   int NULL DEFAULT 0,"
            sqlStr = sqlStr + "관련전표종류   VARCHAR (2) NULL DEFAULT '',"
            sqlStr = sqlStr + "폐기여부       VARCHAR (1) NULL DEFAULT 'N',"
            sqlStr = sqlStr + "폐기일자       datetime NULL ,"
            sqlStr = sqlStr + "폐기자         VARCHAR (32) NULL ,"

            sqlStr = sqlStr + "미처리여부     VARCHAR (1) NULL DEFAULT '0',"

            ' The key is the date, number and type triple, so two vouchers of different types can
            ' share a number on the same date. ID is unique but is not the key.
            sqlStr = sqlStr + "CONSTRAINT PK_전표 PRIMARY KEY (거래일자,전표번호,전표종류),"

            ' This is the last item inside the parentheses, so unlike the lines above it carries
            ' no trailing comma.
            sqlStr = sqlStr + "CONSTRAINT U1_전표 UNIQUE (ID)"

            ' g_strCHARSET is appended after the closing parenthesis as table options.
            sqlStr = sqlStr + ") " + g_strCHARSET

            odbcCmd.CommandText = sqlStr
            ' This runs as a single statement with no result set, which is why only
            ' ExecuteNonQuery is used here and the reader is never read.
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        ' This sits outside the Try, so it runs after both a successful execute and a caught
        ' exception.
        Call resetodbcCmd(odbcCmd, odbcREd)
        Return rtn
    End Function
#End Region

#Region "DB Server에 전표번호 테이블 만들기"
    ''' <summary>
    ''' Follows the same steps as create전표 for the number table. Its key is (거래일자, 전표번호) without a
    ''' type, so within this table each number can appear only once per date, whatever the voucher
    ''' type.
    ''' </summary>
    Public Shared Function create전표번호(ByVal scrid As String) As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcREd As OdbcDataReader
        Dim rtn As Boolean = True

        Try
            If Not (g_canDoQuery(scrid)) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call setodbcCmd(odbcCmd, odbcREd)

            Dim sqlStr As String
            sqlStr = "CREATE TABLE " + TBLNAME_전표번호
            sqlStr = sqlStr + "("
            ' Uses the same identity choice as create전표, so both tables number ID the same way on
            ' a given server.
            If (g_작업환경.DB종류 = "MYSQL") Then
                sqlStr = sqlStr + "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sqlStr = sqlStr + "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            sqlStr = sqlStr + "사업장코드     VARCHAR (10)    NULL ,"
            sqlStr = sqlStr + "거래일자       datetime        not NULL ,"
            sqlStr = sqlStr + "전표번호       int             not NULL DEFAULT 0,"
            sqlStr = sqlStr + "작업일자       datetime        NULL,"
            sqlStr = sqlStr + "작업자         VARCHAR (32)    NULL ,"
            sqlStr = sqlStr + "폐기여부       VARCHAR (1)     NULL DEFAULT 'N',"

            sqlStr = sqlStr + "CONSTRAINT PK_전표번호 PRIMARY KEY (거래일자, 전표번호),"
            sqlStr = sqlStr + "CONSTRAINT U1_전표번호 UNIQUE (ID)"

            sqlStr = sqlStr + ") " + g_strCHARSET

            odbcCmd.CommandText = sqlStr
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        Call resetodbcCmd(odbcCmd, odbcREd)
        Return rtn
    End Function
#End Region
    ''' <summary>
    ''' Replaces each string field with EStr's result for the matching LEN_ width. Numbers, dates
    ''' and the display-only name fields are left alone, and the work is done on the instance in
    ''' place.
    ''' </summary>
    Public Function 데이터검사() As Boolean
        With Me
            .사업장코드 = EStr(.사업장코드, LEN_사업장코드)
            .전표종류 = EStr(.전표종류, LEN_전표종류)
            .이전전표종류 = EStr(.이전전표종류, LEN_이전전표종류)
            .거래처코드 = EStr(.거래처코드, LEN_거래처코드)
            .계정코드 = EStr(.계정코드, LEN_계정코드)
            .적요 = EStr(.적요, LEN_적요)

            ' 운반비부담 is passed through EStr only when this 패치 flag in g_작업환경 is set; otherwise it
            ' goes on as the caller left it.
            If (g_작업환경.패치_전표_운반비부담) Then
                .운반비부담 = EStr(.운반비부담, LEN_운반비부담)
            End If

            .계좌번호 = EStr(.계좌번호, LEN_계좌번호)
            .은행코드 = EStr(.은행코드, LEN_은행코드)
            .개설번호 = EStr(.개설번호, LEN_개설번호)

            .카드거래종류 = EStr(.카드거래종류, LEN_카드거래종류)
            .카드구분 = EStr(.카드구분, LEN_카드구분)
            .카드번호 = EStr(.카드번호, LEN_카드번호)
            .어음번호 = EStr(.어음번호, LEN_어음번호)

            .상대계정코드 = EStr(.상대계정코드, LEN_상대계정코드)
            .비고 = EStr(.비고, LEN_비고)
            .내부전달사항 = EStr(.내부전달사항, LEN_내부전달사항)
            .고객담당자 = EStr(.고객담당자, LEN_고객담당자)

            .명세서출력여부 = EStr(.명세서출력여부, LEN_명세서출력여부)
            .계산서출력여부 = EStr(.계산서출력여부, LEN_계산서출력여부)

            .등록자 = EStr(.등록자, LEN_등록자)
            .최종수정자 = EStr(.최종수정자, LEN_최종수정자)
            .관련전표종류 = EStr(.관련전표종류, LEN_관련전표종류)
            .폐기여부 = EStr(.폐기여부, LEN_폐기여부)
            .폐기자 = EStr(.폐기자, LEN_폐기자)

            .미처리여부 = EStr(.미처리여부, LEN_미처리여부)

        End With
    End Function
#Region "전표 종류별 색상 지정"
    ''' <summary>
    ''' Maps a type code to its name constant. Any code without a case, including "" after initKey,
    ''' returns "".
    ''' </summary>
    Public Shared Function get전표종류명(ByVal 전표종류 As String) As String
        Select Case 전표종류
            Case cls전표종류.입금
                Return cls전표종류명.입금
            Case cls전표종류.출금
                Return cls전표종류명.출금
            Case cls전표종류.매입
                Return cls전표종류명.매입
            Case cls전표종류.매출
                Return cls전표종류명.매출
            Case cls전표종류.대체
                Return cls전표종류명.대체
            Case cls전표종류.AS입고
                Return cls전표종류명.AS입고
            Case cls전표종류.AS출고
                Return cls전표종류명.AS출고
            Case cls전표종류.AS교체
                Return cls전표종류명.AS교체
            Case cls전표종류.AS선출고
                Return cls전표종류명.AS선출고

            Case cls전표종류.데모수탁
                Return cls전표종류명.데모수탁
            Case cls전표종류.데모위탁
                Return cls전표종류명.데모위탁

            Case cls전표종류.판매수탁
                Return cls전표종류명.판매수탁
            Case cls전표종류.판매위탁
                Return cls전표종류명.판매위탁
            Case cls전표종류.재고조정
                Return cls전표종류명.재고조정
            Case cls전표종류.계좌이체
                Return cls전표종류명.계좌이체
            Case cls전표종류.재고이동
                Return cls전표종류명.재고이동
            Case cls전표종류.자체소모
                Return cls전표종류명.자체소모
            Case cls전표종류.정상품전환
                Return cls전표종류명.정상품전환

            Case cls전표종류.사업장입고
                Return cls전표종류명.사업장입고
            Case cls전표종류.사업장출고
                Return cls전표종류명.사업장출고

            ' 외상잔액확인 has a name here but no case in get전표색상, so it is drawn with the 기타 colours.
            Case cls전표종류.외상잔액확인
                Return cls전표종류명.외상잔액확인
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Both ByRef outputs are written in every branch, so callers need no defaults of their own.
    ''' For example, 입금 gives Red on FromArgb(255, 200, 200), and an unknown code gives Black on
    ''' LightGray.
    ''' </summary>
    Public Shared Sub get전표색상(ByVal str전표종류 As String, ByRef cl As Color, ByRef bgcl As Color)
        Select Case str전표종류
            Case cls전표종류.입금
                cl = TALBENEX.cls전표.색상_입금전표_전경
                bgcl = TALBENEX.cls전표.색상_입금전표_배경
            Case cls전표종류.출금
                cl = TALBENEX.cls전표.색상_출금전표_전경
                bgcl = TALBENEX.cls전표.색상_출금전표_배경
            Case cls전표종류.대체
                cl = TALBENEX.cls전표.색상_대체전표_전경
                bgcl = TALBENEX.cls전표.색상_대체전표_배경
            Case cls전표종류.계좌이체
                cl = TALBENEX.cls전표.색상_계좌이체_전경
                bgcl = TALBENEX.cls전표.색상_계좌이체_배경
            Case cls전표종류.매입
                cl = TALBENEX.cls전표.색상_매입전표_전경
                bgcl = TALBENEX.cls전표.색상_매입전표_배경
            Case cls전표종류.매출
                cl = TALBENEX.cls전표.색상_매출전표_전경
                bgcl = TALBENEX.cls전표.색상_매출전표_배경
            Case cls전표종류.재고조정
                cl = TALBENEX.cls전표.색상_재고조정_전경
                bgcl = TALBENEX.cls전표.색상_재고조정_배경
            Case cls전표종류.AS선출고
                cl = TALBENEX.cls전표.색상_AS선출고_전경
                bgcl = TALBENEX.cls전표.색상_AS선출고_배경
            ' The demo and sales consignment pairs share one colour set, so 데모수탁 and 판매수탁 both get
            ' Black on MediumAquamarine.
            Case cls전표종류.데모수탁, cls전표종류.판매수탁
                cl = TALBENEX.cls전표.색상_수탁전표_전경
                bgcl = TALBENEX.cls전표.색상_수탁전표_배경
            Case cls전표종류.데모위탁, cls전표종류.판매위탁
                cl = TALBENEX.cls전표.색상_위탁전표_전경
                bgcl = TALBENEX.cls전표.색상_위탁전표_배경
            Case cls전표종류.AS입고
                cl = TALBENEX.cls전표.색상_AS입고_전경
                bgcl = TALBENEX.cls전표.색상_AS입고_배경
            Case cls전표종류.AS출고
                cl = TALBENEX.cls전표.색상_AS출고_전경
                bgcl = TALBENEX.cls전표.색상_AS출고_배경
            Case cls전표종류.AS교체
                cl = TALBENEX.cls전표.색상_AS교체_전경
                bgcl = TALBENEX.cls전표.색상_AS교체_배경
            Case cls전표종류.재고이동
                cl = TALBENEX.cls전표.색상_재고이동_전경
                bgcl = TALBENEX.cls전표.색상_재고이동_배경
            Case cls전표종류.자체소모
                cl = TALBENEX.cls전표.색상_자체소모_전경
                bgcl = TALBENEX.cls전표.색상_자체소모_배경
            Case cls전표종류.정상품전환
                cl = TALBENEX.cls전표.색상_정상품전환_전경
                bgcl = TALBENEX.cls전표.색상_정상품전환_배경
            Case cls전표종류.사업장입고
                cl = TALBENEX.cls전표.색상_사업장입고_전경
                bgcl = TALBENEX.cls전표.색상_사업장입고_배경
            Case cls전표종류.사업장출고
                cl = TALBENEX.cls전표.색상_사업장출고_전경
                bgcl = TALBENEX.cls전표.색상_사업장출고_배경
            ' This branch covers every code not listed above, including "" and 외상잔액확인.
            Case Else
                cl = TALBENEX.cls전표.색상_기타전표_전경
                bgcl = TALBENEX.cls전표.색상_기타전표_배경
        End Select
    End Sub
#End Region
End Class
