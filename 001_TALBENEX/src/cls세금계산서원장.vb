' Stores one electronic tax invoice per row in the SaleEBill table over ODBC and maps its stored
' codes to display labels. The public fields mirror the table's columns. create세금계산서원장 builds the
' table and its two indexes. write레코드 inserts or rewrites the whole row, and the update/read
' methods touch only the status columns. Every instance method finds its row by 발행코드_PubCode, not
' by the primary key 날짜일련번호_ResSeq, so that field must be set before any call. Each query first
' asks DatabaseManager.g_canDoQuery(scrid). It then borrows a command and reader through
' setodbcCmd and returns them with resetodbcCmd. The Shared get…명 functions are pure lookups that
' need no database.
Imports System.Data.Odbc

Public Class cls세금계산서원장

    Public Const clsName As String = "세금계산서원장"

    ''' <summary>
    ''' Shared, so every instance and the Shared create method build their SQL against the same
    ''' table name; changing it at runtime redirects all later queries.
    ''' </summary>
    Public Shared TBLNAME_세금계산서원장 As String = "SaleEBill"

    ''' <summary>
    ''' Screen id given to the constructor; every query method passes it to
    ''' DatabaseManager.g_canDoQuery and does nothing when that check refuses.
    ''' </summary>
    Public scrid As String

    ''' <summary>
    ''' No SQL in this class reads or writes ID. The table fills it through its auto-increment or
    ''' identity column, so this field keeps whatever the caller assigns.
    ''' </summary>
    Public ID As Long

    ' PK
    Public 날짜일련번호_ResSeq As String 'VARCHAR (21) PK

    ' 일반
    Public 수정코드_DocType As String 'CHAR (2) NULL Red 전자세금계산서수정코드 ,,
    ''' <summary>
    ''' Codes match get문서종류명; for example "02" shows as 세금계산서.
    ''' </summary>
    Public 문서종류_DocCode As String 'CHAR (2) NOT NULL 02 문서종류 ,,
    ''' <summary>
    ''' Written into the SQL unquoted as a number. get세금계산서종류명 takes a String, so callers convert it
    ''' first, e.g. 1 becomes "1", which shows 일반세금계산서.
    ''' </summary>
    Public 세금계산서종류_EBillKind As Integer 'INT NOT NULL 1 세금계산서종류 ,, // 전자세금계산서종류
    ''' <summary>
    ''' One of T, Z or N, as labelled by get과세구분명.
    ''' </summary>
    Public 과세구분_Customs As String 'CHAR (1) NOT NULL T 과세구분 ,,
    Public 일련번호_TaxSNum As String 'VARCHAR (24) NULL 일련번호 ,,
    Public 문서구분_DocAttr As String 'CHAR (1) NOT NULL N 문서구분 ,,
    ''' <summary>
    ''' Eight characters, e.g. 20130102; write레코드 passes width 8 to EStr for this column.
    ''' </summary>
    Public 발행일자_PubDate As String 'VARCHAR (8) NOT NULL 20130102 작성일자 ,,
    Public 시스템코드_SystemCode As String 'CHAR (4) NOT NULL // 전자세금계산서 발행 시스템코드
    ''' <summary>
    ''' read문서상태 loads this value so that get전자문서상태명 can switch to its "RS" labels.
    ''' </summary>
    Public 발행구분_PubType As String 'CHAR (1) NOT NULL // S매출, R매입, RS매출 역방향, RR매입 역방향
    ''' <summary>
    ''' Labelled by get발행양식명: R gives 영수 and D gives 청구.
    ''' </summary>
    Public 발행양식_PubForm As String 'CHAR (1) NOT NULL // R영수, D청구
    Public 비고_Remarks As String 'VARCHAR (150) NULL Red 비고 ,,
    Public 비고2_Remarks2 As String 'VARCHAR (150) NULL ,,
    Public 비고3_Remarks3 As String 'VARCHAR (150) NULL ,,

    ' 공급자 정보
    Public 공급자담당자ID_MemID As String ' VARCHAR (12) NULL // 담당자 KEY
    Public 공급자담당자부서명_MemDeptName As String ' VARCHAR (40) NULL // 부서명
    Public 공급자담당자명_MemName As String ' VARCHAR (30) NULL // 담당자명
    ''' <summary>
    ''' Stored in the column named 공급자담당자이메일_MemEmail, so field and column names differ here.
    ''' </summary>
    Public 공급자담당자이메일_Email As String ' VARCHAR (40) NULL // 담당자이메일
    Public 공급자담당자전화번호_Tel As String ' VARCHAR (20) NULL // 담당자전화번호
    ''' <summary>
    ''' Part of the NOT NULL set in the table; write레코드 always sends a quoted string for it, never
    ''' SQL NULL.
    ''' </summary>
    Public 공급자사업자등록번호_CoRegNo As String 'VARCHAR (13) NOT NULL Blue 등록번호 사업자등록번호 ,,
    Public 공급자종사업자번호_CoTaxRegNo As String 'VARCHAR (4) NULL 종사업장번호 ,,
    Public 공급자상호_CoName As String 'VARCHAR (70) NULL Red 상호(법인명) 상호 ,,
    Public 공급자대표자_CoCeo As String 'VARCHAR (30) NULL 성명 대표자 성명 ,,
    Public 공급자주소_CoAddr As String 'VARCHAR (150) NULL 사업장주소 공급자 주소 ,,
    ''' <summary>
    ''' Written to the column spelled 공급자업태_CoBizTpe; a rename must follow the SQL strings, not this
    ''' field name.
    ''' </summary>
    Public 공급자업태_CoBizType As String 'VARCHAR (40) NULL 업태 ,,
    Public 공급자종목_CoBizSub As String 'VARCHAR (40) NULL 종목 ,,

    ' 공급받는자 정보
    Public 공급받는자담당자ID_RecMemID As String
    Public 공급받는자담당자부서명_RecMemDeptName As String
    Public 공급받는자담당자명_RecMemName As String
    ''' <summary>
    ''' Written to the column 공급받는자담당자이메일_RecMemEmail.
    ''' </summary>
    Public 공급받는자담당자이메일_RecEmail As String
    Public 공급받는자담당자전화번호_RecTel As String

    ''' <summary>
    ''' Second receiver contact, with the same widths as the first set (12, 40, 30, 40, 20 in EStr).
    ''' </summary>
    Public 공급받는자담당자ID2_RecMemID2 As String
    Public 공급받는자담당자부서명2_RecMemDeptName2 As String
    Public 공급받는자담당자명2_RecMemName2 As String
    Public 공급받는자담당자이메일2_RecEmail2 As String
    Public 공급받는자담당자전화번호2_RecTel2 As String

    Public 공급받는자사업자구분_RecCoRegNoType As String 'CHAR (2) NOT NULL 사업자구분 ,
    ''' <summary>
    ''' Written to the column 공급받는자사업자등록번호_RecCoRegNo, whose name differs from this field.
    ''' </summary>
    Public 공급받는자사업자번호_RecCoRegNo As String 'VARCHAR (13) NOT NULL Blue 등록번호 사업자등록번호 ,
    Public 공급받는자종사업자번호_RecCoTaxRegNo As String 'VARCHAR (4) NULL 종사업장번호 ,
    Public 공급받는자상호_RecCoName As String 'VARCHAR (70) NULL Red 상호(법인명) 상호 ,
    Public 공급받는자대표자_RecCoCeo As String 'VARCHAR (30) NULL 성명 대표자 성명 ,
    Public 공급받는자주소_RecCoAddr As String 'VARCHAR (150) NULL 사업장주소 공급받는자 주소 ,
    ''' <summary>
    ''' Written to the column spelled 공급받는자업태_RecCoBizTpe.
    ''' </summary>
    Public 공급받는자업태_RecCoBizType As String 'VARCHAR (40) NULL 업태 ,
    Public 공급받는자종목_RecCoBizSub As String 'VARCHAR (40) NULL 종목 ,

    ' 합계 부분
    Public 공급가액_SupPrice As Double 'NUMERIC (18, 2) NULL TB_ESTIMATE_ITEM.지급총액_PAYMENT Blue 공급가액 ,,
    Public 세액_Tax As Double 'NUMERIC (18, 2) NULL TB_ESTIMATE_ITEM.지급총액_TAX Blue 세액 ,,

    ' 현금, 수표 등은 null
    Public 현금_Cash As Double 'NUMERIC (18, 2) NULL
    Public 수표_Cheque As Double 'NUMERIC (18, 2) NULL
    Public 어음_Bill As Double 'NUMERIC (18, 2) NULL
    Public 외상미수금_Outstand As Double 'NUMERIC (18, 2) NULL

    Public 발행종류_PubKind As String 'CHAR (1) NOT NULL N 발행종류 ,,  N(순발행):공급자, R(역발행):공급받는자
    ''' <summary>
    ''' Integer inserted unquoted, like 세금계산서종류_EBillKind.
    ''' </summary>
    Public 발행처리상태_LoadStatus As Integer 'INT NULL 0 발행처리상태 ,,
    ''' <summary>
    ''' Lookup key for every instance method's WHERE clause and indexed by 세금계산서원장_IDX1. A Nothing
    ''' value is bound as "".
    ''' </summary>
    Public 발행코드_PubCode As String  'VARCHAR (64) NULL 20130102_222304_00000001 발행코드 ,, // 연계사고유식별값
    ''' <summary>
    ''' Labelled by get전자문서발급상태명. read문서발급상태 and read문서상태 reload it, and update발급상태 writes it alone.
    ''' </summary>
    Public 전자문서발급상태_PubStatus As String 'CHAR (1) NULL N 전자문서발급상태 ,,  // N(신규),U(재발행),D(발행취소)
    Public SMS As String '문자 수신번호

    ''' <summary>
    ''' Indexed by 세금계산서원장_IDX2 and written separately by update국세청승인번호 together with the three
    ''' status fields.
    ''' </summary>
    Public 국세청승인번호_NTS_ISSUEID As String 'VARCHAR (24) NULL 국세청승인번호 ,,

    ''' <summary>
    ''' Codes 25 to 99 are labelled by get전자문서상태명; the table default is '30'.
    ''' </summary>
    Public 문서상태_Status As String 'VARCHAR(2) NULL '30'
    Public 취소사유_Reason As String 'VARCHAR(200) NULL ""
    ''' <summary>
    ''' Codes 10 to 40 are labelled by get국세청전송상태명; the table default is '10'.
    ''' </summary>
    Public 전송여부_nts As String 'CHAR(2) NULL '10'

    '국세청전송후추가 S
    Public 서비스사업자관리번호 As String '발행코드 같음 VARCHAR(99) NOT NULL
    ''' <summary>
    ''' This field and those through 공급받는자거래처식별코드 appear in no SQL in this class, so they live only
    ''' in memory here. Its values match get계산서구분명.
    ''' </summary>
    Public 세금계산서구분 As String 'CHAR(1) NOT NULL//1 : 매출 2: 매입 3: 위수탁 4: 개인  1
    Public 세금계산서분류 As String '전자(종이)세금계산서 분류. CHAR(1) NOT NULL//01 : 전자세금계산서 02:종이계산서 전송시 05 이미전송처리 02 
    Public 수입신고서번호 As String 'VARCHAR(9) NOT NULL default ''////수입신고서번호 
    Public 수입일괄발급시작일 As String 'VARCHAR(8) NOT NULL default ''//수입세금계산서의 일괄발급 사용시 시작일자 
    Public 수입일괄발급종료일 As String 'VARCHAR(8) NOT NULL default ''//수입세금계산서의 일괄발급 사용시 종료일자 
    ''' <summary>
    ''' Integer count; like the other fields in this group, it is never persisted by this class.
    ''' </summary>
    Public 수입일괄발급수입총건 As Integer '수입세금계산서 총건수 + 합계금액
    Public 공급자거래처식별코드 As String '19byte(‘01’ +  사업자번호(10) + 종사업장번호(6))
    Public 공급받는자거래처식별코드 As String '19byte(‘01’ +  사업자번호(10) + 종사업장번호(6))
    '국세청전송후추가 E

#Region "생성자"

    ''' <summary>
    ''' Stores the screen id for the query gate, then clears the key. initData is also called,
    ''' though its body is empty.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' Clears only 날짜일련번호_ResSeq. 발행코드_PubCode, which every query uses, is left as it was.
    ''' </summary>
    Public Sub initKey()
        With Me
            .날짜일련번호_ResSeq = ""
        End With
    End Sub

    ''' <summary>
    ''' The With block is empty, so no field changes here.
    ''' </summary>
    Public Sub initData()
        With Me
        End With
    End Sub

#End Region

#Region "정적 함수들"

    ''' <summary>
    ''' Like every lookup below, assigns "" first and only overwrites it on a listed code. An
    ''' unknown code or Nothing therefore returns "", e.g. "06" gives "".
    ''' </summary>
    Public Shared Function get수정코드명(ByVal strVal As String) As String
        get수정코드명 = ""
        Select Case strVal
            Case "01" : get수정코드명 = "기재사항의 착오.정정"
            Case "02" : get수정코드명 = "공급가액 변동"
            Case "03" : get수정코드명 = "환입"
            Case "04" : get수정코드명 = "계약의 해제"
            Case "05" : get수정코드명 = "내국신용장 사후 개설"
        End Select
    End Function

    ''' <summary>
    ''' "05" has no entry, so it returns "" like any unknown code.
    ''' </summary>
    Public Shared Function get문서종류명(ByVal strVal As String) As String
        get문서종류명 = ""
        Select Case strVal
            Case "01" : get문서종류명 = "영수증"
            Case "02" : get문서종류명 = "세금계산서"
            Case "03" : get문서종류명 = "입금표"
            Case "04" : get문서종류명 = "카드전표"
            Case "06" : get문서종류명 = "계약서"
            Case "07" : get문서종류명 = "거래명세서"
        End Select
    End Function

    ''' <summary>
    ''' Single-letter codes; matching is case-sensitive, so "t" returns "".
    ''' </summary>
    Public Shared Function get과세구분명(ByVal strVal As String) As String
        get과세구분명 = ""
        Select Case strVal
            Case "T" : get과세구분명 = "세금계산서"
            Case "Z" : get과세구분명 = "영세율계산서"
            Case "N" : get과세구분명 = "면세계산서"
        End Select
    End Function

    ''' <summary>
    ''' Uses the same 1 to 4 codes described on the 세금계산서구분 field.
    ''' </summary>
    Public Shared Function get계산서구분명(ByVal strVal As String) As String
        get계산서구분명 = ""
        Select Case strVal
            Case "1" : get계산서구분명 = "매출"
            Case "2" : get계산서구분명 = "매입"
            Case "3" : get계산서구분명 = "위수탁"
            Case "4" : get계산서구분명 = "개인"
        End Select
    End Function

    ''' <summary>
    ''' Takes the kind as a String, while 세금계산서종류_EBillKind is an Integer.
    ''' </summary>
    Public Shared Function get세금계산서종류명(ByVal strVal As String) As String
        get세금계산서종류명 = ""
        Select Case strVal
            Case "1" : get세금계산서종류명 = "일반세금계산서"
            Case "2" : get세금계산서종류명 = "중개세금계산서"
            Case "3" : get세금계산서종류명 = "위수탁세금계산서"
        End Select
    End Function

    '국세청전송후추가 S

    Public Shared Function get발행구분명(ByVal str발행구분 As String) As String
        get발행구분명 = ""
        Select Case str발행구분
            Case "S" : get발행구분명 = "매출"
            Case "R" : get발행구분명 = "매입"
            Case "RS" : get발행구분명 = "매출 역방향"
            Case "RR" : get발행구분명 = "매입 역방향"
        End Select
    End Function
    ''' <summary>
    ''' Codes match 발행양식_PubForm.
    ''' </summary>
    Public Shared Function get발행양식명(ByVal strVal As String) As String
        get발행양식명 = ""
        Select Case strVal
            Case "R" : get발행양식명 = "영수"
            Case "D" : get발행양식명 = "청구"
        End Select
    End Function

    ''' <summary>
    ''' N is 순발행 and R is 역발행, matching 발행종류_PubKind.
    ''' </summary>
    Public Shared Function get발행종류명(ByVal str발행종류 As String) As String
        get발행종류명 = ""
        Select Case str발행종류
            Case "N" : get발행종류명 = "순발행"
            Case "R" : get발행종류명 = "역발행"
        End Select
    End Function

    ''' <summary>
    ''' Codes match 전자문서발급상태_PubStatus: N, U and D.
    ''' </summary>
    Public Shared Function get전자문서발급상태명(ByVal str발급상태 As String) As String
        get전자문서발급상태명 = ""
        Select Case str발급상태
            Case "N" : get전자문서발급상태명 = "신규발급"
            Case "U" : get전자문서발급상태명 = "재발급"
            Case "D" : get전자문서발급상태명 = "발급취소"
        End Select
    End Function

    ''' <summary>
    ''' Any other system code, such as an empty string, returns "".
    ''' </summary>
    Public Shared Function get시스템코드명(ByVal strVal As String) As String
        get시스템코드명 = ""
        Select Case strVal
            Case "KF" : get시스템코드명 = "금융결제원"
            Case "NN" : get시스템코드명 = "제휴사없음"
        End Select
    End Function

    ''' <summary>
    ''' Maps 문서상태_Status to a label. Codes 30, 35, 50 and 60 have a second wording used when the
    ''' issue type is "RS". For example, ("35", "S") gives 수신자미승인, while ("35", "RS") gives 발급대기.
    ''' </summary>
    Public Shared Function get전자문서상태명(ByVal strVal As String, ByVal str발행구분_PubType As String) As String
        get전자문서상태명 = ""
        Select Case strVal
            Case "25" : get전자문서상태명 = "수신자미등록"
                '.접수완료상태일 경우
                '25 수신자미등록
                '→ 발행 취소 가능
            Case "30"
                '30 수신자미확인
                '→ 발행 취소 가능
                get전자문서상태명 = "수신자미확인"
                ' Only the exact text "RS" switches the label. "R", "RR" and empty keep the
                ' default wording.
                If str발행구분_PubType = "RS" Then
                    get전자문서상태명 = "미확인"
                End If
            Case "35"
                '35 수신자미승인
                '→ 발행 취소 가능 (발행취소 후 미확인으로변경.)
                get전자문서상태명 = "수신자미승인"
                If str발행구분_PubType = "RS" Then
                    get전자문서상태명 = "발급대기"
                End If
            Case "50"
                '50 수신자승인
                '→ 발행 즉시 취소 불가 (수신 자 거부 후 취소 가능)
                get전자문서상태명 = "수신자승인"
                If str발행구분_PubType = "RS" Then
                    get전자문서상태명 = "발급승인"
                End If
            Case "60"
                '60 수신자반송
                '→ 계정관리 > 거부된전자문서함 가능
                get전자문서상태명 = "수신자반송"
                If str발행구분_PubType = "RS" Then
                    get전자문서상태명 = "발급거부"
                End If
            ' Codes 65, 66 and 99 ignore the issue type.
            Case "65" : get전자문서상태명 = "수신자발행취소요청"
            Case "66" : get전자문서상태명 = "공급자발행취소요청"
            Case "99" : get전자문서상태명 = "발행취소"
            ' VB string comparison treats Nothing as equal to "", so both give "NONE". Any
            ' unlisted code gives "".
            Case "" : get전자문서상태명 = "NONE"
        End Select
    End Function

    ''' <summary>
    ''' Maps 전송여부_nts. For example, "21" gives 접수완료 and "" gives "NONE".
    ''' </summary>
    Public Shared Function get국세청전송상태명(ByVal strVal As String) As String
        get국세청전송상태명 = ""
        Select Case strVal
            Case "10" : get국세청전송상태명 = "미전송"
            Case "11" : get국세청전송상태명 = "전송요청"
            Case "20" : get국세청전송상태명 = "접수중"
            Case "21" : get국세청전송상태명 = "접수완료"
            Case "30" : get국세청전송상태명 = "전송성공"
            Case "40" : get국세청전송상태명 = "전송실패"
            Case "" : get국세청전송상태명 = "NONE"
        End Select
    End Function

    ''' <summary>
    ''' Result codes group into success, sending-system errors, argument errors, a waiting state and
    ''' data errors. Codes not listed, including "", return "".
    ''' </summary>
    Public Shared Function get세금계산서전송결과명(ByVal strVal As String) As String
        get세금계산서전송결과명 = ""
        Select Case strVal
            Case "SUC001" : get세금계산서전송결과명 = "성공"
                '☜ 전송시스템 오류
            Case "SYS001" : get세금계산서전송결과명 = "연계 기관 오류" '☜ 이경우 자동으로 20회 재시도함
                '☜ 인자값 오류
            Case "SYN001" : get세금계산서전송결과명 = "복호화 실패"
            Case "SYN002" : get세금계산서전송결과명 = "공급사업자,수탁자 전자서명 오류"
            Case "SYN003" : get세금계산서전송결과명 = "승인번호 오류"
            Case "SYN004" : get세금계산서전송결과명 = "전자세금계산서 스키마 오류"
                '☜ 전송후 결과
            Case "WAIT02" : get세금계산서전송결과명 = "국세청에 전송 중입니다."
                '☜ 데이터오류
            Case "ERR001" : get세금계산서전송결과명 = "공급사업자번호 오류"
            Case "ERR002" : get세금계산서전송결과명 = "공급받는자사업자번호 오류"
            Case "ERR003" : get세금계산서전송결과명 = "수탁사업자등록번호 오류"
            Case "ERR004" : get세금계산서전송결과명 = "전송일시 오류"
            Case "ERR005" : get세금계산서전송결과명 = "발행일시 오류"
            Case "ERR006" : get세금계산서전송결과명 = "작성일자 오류"
            Case "ERR007" : get세금계산서전송결과명 = "공급가액, 세액 오류"
            Case "ERR008" : get세금계산서전송결과명 = "코드 유형 오류"
            Case "ERR009" : get세금계산서전송결과명 = "전자세금계산서 건수 오류"
            Case "ERR010" : get세금계산서전송결과명 = "기타 오류"
            ' The existing note marks this code as one to resend.
            Case "ETE011" : get세금계산서전송결과명 = "계산서내에 승인번호가 없습니다." '재시도 전송
        End Select
    End Function

    '국세청전송후추가 E

#End Region

#Region "인터페이스 함수들"


    ''' <summary>
    ''' Builds the CREATE TABLE text for the configured database type, then creates the two lookup
    ''' indexes with the same command.
    ''' </summary>
    Public Shared Function create세금계산서원장(ByVal scrid As String) As Boolean
        create세금계산서원장 = True
        Dim odcmd As OdbcCommand
        Dim odr As OdbcDataReader
        Try
            ' Unlike the instance methods, this refusal shows a message box before returning
            ' False.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If

            ' odcmd and odr start as Nothing, so setodbcCmd has to hand back a usable command
            ' before CommandText is set.
            DatabaseManager.setodbcCmd(odcmd, odr)
            Dim strSql As String

            strSql = "CREATE TABLE " & TBLNAME_세금계산서원장
            strSql = strSql & "("
            ' MYSQL gets AUTO_INCREMENT. Any other DB kind gets the IDENTITY(1,1) form used by SQL
            ' Server.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strSql = strSql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSql = strSql & "ID          INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSql = strSql & "날짜일련번호_ResSeq         VARCHAR (21)    NOT NULL ,"
            strSql = strSql & "수정코드_DocType            CHAR (2)        NULL ,"
            strSql = strSql & "문서종류_DocCode            CHAR (2)        NOT NULL ,"
            strSql = strSql & "세금계산서종류_EBillKind    INT             NOT NULL ,"
            strSql = strSql & "과세구분_Customs            CHAR (1)        NOT NULL ,"
            strSql = strSql & "일련번호_TaxSNum            VARCHAR (24)    NULL ,"
            strSql = strSql & "문서구분_DocAttr            CHAR (1)        NOT NULL ,"
            strSql = strSql & "발행일자_PubDate            VARCHAR (8)     NOT NULL ,"
            strSql = strSql & "시스템코드_SystemCode       CHAR (4)        NOT NULL,"
            strSql = strSql & "발행구분_PubType            CHAR (1)        NOT NULL,"
            strSql = strSql & "발행양식_PubForm            CHAR (1)        NOT NULL,"
            strSql = strSql & "비고_Remarks                VARCHAR (150)   NULL ,"
            strSql = strSql & "비고2_Remarks2              VARCHAR (150)   NULL ,"
            strSql = strSql & "비고3_Remarks3              VARCHAR (150)   NULL ,"
            strSql = strSql & "공급자담당자ID_MemID            VARCHAR (12)    NULL ,"
            strSql = strSql & "공급자담당자부서명_MemDeptName  VARCHAR (40)    NULL ,"
            strSql = strSql & "공급자담당자명_MemName          VARCHAR (30)    NULL ,"
            strSql = strSql & "공급자담당자이메일_MemEmail     VARCHAR (40)    NULL ,"
            strSql = strSql & "공급자담당자전화번호_Tel        VARCHAR (20)    NULL ,"
            strSql = strSql & "공급자사업자등록번호_CoRegNo    VARCHAR (13)    NOT NULL ,"
            strSql = strSql & "공급자종사업자번호_CoTaxRegNo   VARCHAR (4)     NULL ,"
            strSql = strSql & "공급자상호_CoName               VARCHAR (70)    NULL ,"
            strSql = strSql & "공급자대표자_CoCeo              VARCHAR (30)    NULL ,"
            strSql = strSql & "공급자주소_CoAddr               VARCHAR (150)   NULL ,"
            strSql = strSql & "공급자업태_CoBizTpe             VARCHAR (40)    NULL ,"
            strSql = strSql & "공급자종목_CoBizSub             VARCHAR (40)    NULL ,"

            strSql = strSql & "공급받는자담당자ID_RecMemID            VARCHAR (12)    NULL ,"
            strSql = strSql & "공급받는자담당자부서명_RecMemDeptName  VARCHAR (40)    NULL ,"
            strSql = strSql & "공급받는자담당자명_RecMemName          VARCHAR (30)    NULL ,"
            strSql = strSql & "공급받는자담당자이메일_RecMemEmail     VARCHAR (40)    NULL ,"
            strSql = strSql & "공급받는자담당자전화번호_RecTel        VARCHAR (20)    NULL ,"

            strSql = strSql & "공급받는자담당자ID2_RecMemID2            VARCHAR (12)    NULL ,"
            strSql = strSql & "공급받는자담당자부서명2_RecMemDeptName2  VARCHAR (40)    NULL ,"
            strSql = strSql & "공급받는자담당자명2_RecMemName2          VARCHAR (30)    NULL ,"
            strSql = strSql & "공급받는자담당자이메일2_RecMemEmail2     VARCHAR (40)    NULL ,"
            strSql = strSql & "공급받는자담당자전화번호2_RecTel2        VARCHAR (20)    NULL ,"

            strSql = strSql & "공급받는자사업자구분_RecCoRegNoType     CHAR (2)        NOT NULL ,"
            strSql = strSql & "공급받는자사업자등록번호_RecCoRegNo     VARCHAR (13)    NOT NULL ,"
            strSql = strSql & "공급받는자종사업자번호_RecCoTaxRegNo    VARCHAR (4)     NULL ,"
            strSql = strSql & "공급받는자상호_RecCoName               VARCHAR (70)    NULL ,"
            strSql = strSql & "공급받는자대표자_RecCoCeo              VARCHAR (30)    NULL ,"
            strSql = strSql & "공급받는자주소_RecCoAddr               VARCHAR (150)   NULL ,"
            strSql = strSql & "공급받는자업태_RecCoBizTpe             VARCHAR (40)    NULL ,"
            strSql = strSql & "공급받는자종목_RecCoBizSub             VARCHAR (40)    NULL ,"

            ' g_strFloat is appended with no comma of its own. Its text therefore has to supply
            ' both the column type and the separator before the next column.
            strSql = strSql & "공급가액_SupPrice               " & DatabaseManager.g_strFloat
            strSql = strSql & "세액_Tax                        " & DatabaseManager.g_strFloat
            strSql = strSql & "현금_Cash                       " & DatabaseManager.g_strFloat
            strSql = strSql & "수표_Cheque                     " & DatabaseManager.g_strFloat
            strSql = strSql & "어음_Bill                       " & DatabaseManager.g_strFloat
            strSql = strSql & "외상미수금_Outstand             " & DatabaseManager.g_strFloat
            strSql = strSql & "발행종류_PubKind                CHAR (1)        NOT NULL ,"
            strSql = strSql & "발행처리상태_LoadStatus         INT             NULL ,"
            strSql = strSql & "발행코드_PubCode                VARCHAR (64)    NULL ,"
            strSql = strSql & "전자문서발급상태_PubStatus      CHAR (1)        NULL ,"
            strSql = strSql & "SMS                             VARCHAR (11)    NULL ,"
            strSql = strSql & "국세청승인번호_NTS_ISSUEID      VARCHAR (24)    NULL ,"
            ' These defaults apply only to rows written without these columns. write레코드 always
            ' sends explicit values.
            strSql = strSql & "문서상태_Status                 CHAR(2)         NULL DEFAULT '30',"
            strSql = strSql & "취소사유_Reason                 VARCHAR(200)    NULL DEFAULT '',"
            strSql = strSql & "전송여부_nts                    CHAR(2)         NULL DEFAULT '10',"

            ' The primary key is 날짜일련번호_ResSeq, while ID is only unique. Instance methods match
            ' rows by 발행코드_PubCode instead.
            strSql = strSql & "CONSTRAINT PK_세금계산서원장 PRIMARY KEY (날짜일련번호_ResSeq),"
            strSql = strSql & "CONSTRAINT U1_세금계산서원장 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis as a table option string.
            strSql = strSql & ") " & DatabaseManager.g_strCHARSET

            odcmd.CommandText = strSql
            odcmd.ExecuteNonQuery()

            ' The indexes are created only after the table statement succeeds. A failure there
            ' jumps to the Catch and skips both.
            strSql = "CREATE INDEX 세금계산서원장_IDX1 ON " & TBLNAME_세금계산서원장 & " (발행코드_PubCode)"
            odcmd.CommandText = strSql
            odcmd.ExecuteNonQuery()

            strSql = "CREATE INDEX 세금계산서원장_IDX2 ON " & TBLNAME_세금계산서원장 & " (국세청승인번호_NTS_ISSUEID)"
            odcmd.CommandText = strSql
            odcmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        ' The Catch is empty, so any exception from the statements is discarded. The function then
        ' returns True unless the query gate refused earlier.
        DatabaseManager.resetodbcCmd(odcmd, odr)
    End Function

    ' 추가, 갱신에만 사용
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        ' Becomes False when a row with this 발행코드_PubCode already exists; only the 추가 branch
        ' consults it.
        Dim boolIns As Boolean = True
        Dim odcmd As OdbcCommand
        Dim odr As OdbcDataReader
        write레코드 = False
        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                Exit Function
            End If

            DatabaseManager.setodbcCmd(odcmd, odr)
            Dim strSql As String

            ' Existence probe by 발행코드_PubCode; it decides whether an insert must be skipped.
            strSql = "select 발행코드_PubCode from " & TBLNAME_세금계산서원장
            strSql = strSql & " where 발행코드_PubCode=?"
            odcmd.CommandText = strSql
            odcmd.Parameters.Clear()
            ' If(x, "") binds "" when the field is Nothing, so an unset code looks up rows whose
            ' code is empty.
            odcmd.Parameters.AddWithValue("@PubCode", If(Me.발행코드_PubCode, ""))
            odr = odcmd.ExecuteReader
            If odr.HasRows Then
                boolIns = False
            End If
            ' The reader is closed and parameters cleared before the same command is reused. The
            ' insert text carries no placeholders and needs an empty parameter list.
            odr.Close()
            odcmd.Parameters.Clear()

            ' Asking to add a code that already exists returns False without writing. It also
            ' calls resetodbcCmd first, since Exit Function skips the one at the end.
            If str기록방법 = DatabaseManager.cls기록종류.추가 And Not boolIns Then
                DatabaseManager.resetodbcCmd(odcmd, odr)
                Exit Function
            End If

            ' Only 추가 and 갱신 build a statement here.
            Select Case str기록방법
                Case DatabaseManager.cls기록종류.추가
                    ' The column list and the values list below must stay in the same order and
                    ' count, since the insert binds by position.
                    strSql = "insert into " & TBLNAME_세금계산서원장
                    strSql = strSql & "("
                    strSql = strSql & " 날짜일련번호_ResSeq,수정코드_DocType,문서종류_DocCode,세금계산서종류_EBillKind"
                    strSql = strSql & ",과세구분_Customs,일련번호_TaxSNum,문서구분_DocAttr,발행일자_PubDate,시스템코드_SystemCode"
                    strSql = strSql & ",발행구분_PubType,발행양식_PubForm,비고_Remarks,비고2_Remarks2,비고3_Remarks3"
                    strSql = strSql & ",공급자담당자ID_MemID,공급자담당자부서명_MemDeptName,공급자담당자명_MemName"
                    strSql = strSql & ",공급자담당자이메일_MemEmail,공급자담당자전화번호_Tel"
                    strSql = strSql & ",공급자사업자등록번호_CoRegNo,공급자종사업자번호_CoTaxRegNo,공급자상호_CoName"
                    strSql = strSql & ",공급자대표자_CoCeo,공급자주소_CoAddr,공급자업태_CoBizTpe,공급자종목_CoBizSub"

                    strSql = strSql & ",공급받는자담당자ID_RecMemID,공급받는자담당자부서명_RecMemDeptName,공급받는자담당자명_RecMemName"
                    strSql = strSql & ",공급받는자담당자이메일_RecMemEmail,공급받는자담당자전화번호_RecTel"

                    strSql = strSql & ",공급받는자담당자ID2_RecMemID2,공급받는자담당자부서명2_RecMemDeptName2,공급받는자담당자명2_RecMemName2"
                    strSql = strSql & ",공급받는자담당자이메일2_RecMemEmail2,공급받는자담당자전화번호2_RecTel2"

                    strSql = strSql & ",공급받는자사업자구분_RecCoRegNoType,공급받는자사업자등록번호_RecCoRegNo,공급받는자종사업자번호_RecCoTaxRegNo"
                    strSql = strSql & ",공급받는자상호_RecCoName"
                    strSql = strSql & ",공급받는자대표자_RecCoCeo,공급받는자주소_RecCoAddr,공급받는자업태_RecCoBizTpe,공급받는자종목_RecCoBizSub"

                    strSql = strSql & ",공급가액_SupPrice,세액_Tax,현금_Cash,수표_Cheque,어음_Bill,외상미수금_Outstand"
                    strSql = strSql & ",발행종류_PubKind,발행처리상태_LoadStatus,발행코드_PubCode,전자문서발급상태_PubStatus"
                    strSql = strSql & ",SMS,국세청승인번호_NTS_ISSUEID"
                    strSql = strSql & ",문서상태_Status, 취소사유_Reason, 전송여부_nts"
                    strSql = strSql & ")"

                    strSql = strSql & " values "
                    strSql = strSql & "("
                    ' Each text value goes through DatabaseManager.EStr with its column width and
                    ' is wrapped in single quotes here. Numbers are joined in bare.
                    strSql = strSql & "'" & DatabaseManager.EStr(날짜일련번호_ResSeq, 21) & "','" & DatabaseManager.EStr(수정코드_DocType, 2) & "','" & DatabaseManager.EStr(문서종류_DocCode, 2) & "'," & 세금계산서종류_EBillKind & ""

                    strSql = strSql & ",'" & DatabaseManager.EStr(과세구분_Customs, 1) & "','" & DatabaseManager.EStr(일련번호_TaxSNum, 24) & "','" & DatabaseManager.EStr(문서구분_DocAttr, 1) & "','" & DatabaseManager.EStr(발행일자_PubDate, 8) & "','" & DatabaseManager.EStr(시스템코드_SystemCode, 4) & "'"
                    strSql = strSql & ",'" & DatabaseManager.EStr(발행구분_PubType, 1) & "','" & DatabaseManager.EStr(발행양식_PubForm, 1) & "','" & DatabaseManager.EStr(비고_Remarks, 150) & "','" & DatabaseManager.EStr(비고2_Remarks2, 150) & "','" & DatabaseManager.EStr(비고3_Remarks3, 150) & "'"

                    strSql = strSql & ",'" & DatabaseManager.EStr(공급자담당자ID_MemID, 12) & "','" & DatabaseManager.EStr(공급자담당자부서명_MemDeptName, 40) & "','" & DatabaseManager.EStr(공급자담당자명_MemName, 30) & "'"
                    strSql = strSql & ",'" & DatabaseManager.EStr(공급자담당자이메일_Email, 40) & "','" & DatabaseManager.EStr(공급자담당자전화번호_Tel, 20) & "'"
                    strSql = strSql & ",'" & DatabaseManager.EStr(공급자사업자등록번호_CoRegNo, 13) & "','" & DatabaseManager.EStr(공급자종사업자번호_CoTaxRegNo, 4) & "','" & DatabaseManager.EStr(공급자상호_CoName, 70) & "'"
                    strSql = strSql & ",'" & DatabaseManager.EStr(공급자대표자_CoCeo, 30) & "','" & DatabaseManager.EStr(공급자주소_CoAddr, 150) & "','" & DatabaseManager.EStr(공급자업태_CoBizType, 40) & "','" & DatabaseManager.EStr(공급자종목_CoBizSub, 40) & "'"

                    strSql = strSql & ",'" & DatabaseManager.EStr(공급받는자담당자ID_RecMemID, 12) & "','" & DatabaseManager.EStr(공급받는자담당자부서명_RecMemDeptName, 40) & "','" & DatabaseManager.EStr(공급받는자담당자명_RecMemName, 30) & "'"
                    strSql = strSql & ",'" & DatabaseManager.EStr(공급받는자담당자이메일_RecEmail, 40) & "','" & DatabaseManager.EStr(공급받는자담당자전화번호_RecTel, 20) & "'"

                    strSql = strSql & ",'" & DatabaseManager.EStr(공급받는자담당자ID2_RecMemID2, 12) & "','" & DatabaseManager.EStr(공급받는자담당자부서명2_RecMemDeptName2, 40) & "','" & DatabaseManager.EStr(공급받는자담당자명2_RecMemName2, 30) & "'"
                    strSql = strSql & ",'" & DatabaseManager.EStr(공급받는자담당자이메일2_RecEmail2, 40) & "','" & DatabaseManager.EStr(공급받는자담당자전화번호2_RecTel2, 20) & "'"

                    strSql = strSql & ",'" & DatabaseManager.EStr(공급받는자사업자구분_RecCoRegNoType, 2) & "','" & DatabaseManager.EStr(공급받는자사업자번호_RecCoRegNo, 13) & "','" & DatabaseManager.EStr(공급받는자종사업자번호_RecCoTaxRegNo, 4) & "'"
                    strSql = strSql & ",'" & DatabaseManager.EStr(공급받는자상호_RecCoName, 70) & "'"
                    strSql = strSql & ",'" & DatabaseManager.EStr(공급받는자대표자_RecCoCeo, 30) & "','" & DatabaseManager.EStr(공급받는자주소_RecCoAddr, 150) & "','" & DatabaseManager.EStr(공급받는자업태_RecCoBizType, 40) & "','" & DatabaseManager.EStr(공급받는자종목_RecCoBizSub, 40) & "'"

                    ' Six amounts in the column order 공급가액, 세액, 현금, 수표, 어음, 외상미수금.
                    strSql = strSql & "," & 공급가액_SupPrice & "," & 세액_Tax & "," & 현금_Cash & "," & 수표_Cheque & "," & 어음_Bill & "," & 외상미수금_Outstand & ""
                    strSql = strSql & ",'" & DatabaseManager.EStr(발행종류_PubKind, 1) & "'," & 발행처리상태_LoadStatus & ",'" & DatabaseManager.EStr(발행코드_PubCode, 64) & "','" & DatabaseManager.EStr(전자문서발급상태_PubStatus, 1) & "'"
                    strSql = strSql & ",'" & DatabaseManager.EStr(SMS, 11) & "','" & DatabaseManager.EStr(국세청승인번호_NTS_ISSUEID, 24) & "'"
                    strSql = strSql & ",'" & DatabaseManager.EStr(문서상태_Status, 2) & "','" & DatabaseManager.EStr(취소사유_Reason, 200) & "','" & DatabaseManager.EStr(전송여부_nts, 2) & "'"

                    strSql = strSql & ")"
                Case DatabaseManager.cls기록종류.갱신
                    ' Rewrites every column, including the primary key 날짜일련번호_ResSeq, on the row
                    ' found by 발행코드_PubCode. The code itself is not changed.
                    strSql = "update " & TBLNAME_세금계산서원장
                    strSql = strSql & " set "
                    strSql = strSql & " 날짜일련번호_ResSeq='" & DatabaseManager.EStr(날짜일련번호_ResSeq, 21) & "',수정코드_DocType='" & DatabaseManager.EStr(수정코드_DocType, 2) & "'"
                    strSql = strSql & ",문서종류_DocCode='" & DatabaseManager.EStr(문서종류_DocCode, 2) & "',세금계산서종류_EBillKind=" & 세금계산서종류_EBillKind
                    strSql = strSql & ",과세구분_Customs='" & DatabaseManager.EStr(과세구분_Customs, 1) & "',일련번호_TaxSNum='" & DatabaseManager.EStr(일련번호_TaxSNum, 24) & "'"
                    strSql = strSql & ",문서구분_DocAttr='" & DatabaseManager.EStr(문서구분_DocAttr, 1) & "',발행일자_PubDate='" & DatabaseManager.EStr(발행일자_PubDate, 8) & "'"
                    strSql = strSql & ",시스템코드_SystemCode='" & DatabaseManager.EStr(시스템코드_SystemCode, 4) & "'"
                    strSql = strSql & ",발행구분_PubType='" & DatabaseManager.EStr(발행구분_PubType, 1) & "',발행양식_PubForm='" & DatabaseManager.EStr(발행양식_PubForm, 1) & "'"
                    strSql = strSql & ",비고_Remarks='" & DatabaseManager.EStr(비고_Remarks, 150) & "',비고2_Remarks2='" & DatabaseManager.EStr(비고2_Remarks2, 150) & "',비고3_Remarks3='" & DatabaseManager.EStr(비고3_Remarks3, 150) & "'"

                    strSql = strSql & ",공급자담당자ID_MemID='" & DatabaseManager.EStr(공급자담당자ID_MemID, 12) & "'"
                    strSql = strSql & ",공급자담당자부서명_MemDeptName='" & DatabaseManager.EStr(공급자담당자부서명_MemDeptName, 40) & "'"
                    strSql = strSql & ",공급자담당자명_MemName='" & DatabaseManager.EStr(공급자담당자명_MemName, 30) & "'"
                    strSql = strSql & ",공급자담당자이메일_MemEmail='" & DatabaseManager.EStr(공급자담당자이메일_Email, 40) & "'"
                    strSql = strSql & ",공급자담당자전화번호_Tel='" & DatabaseManager.EStr(공급자담당자전화번호_Tel, 20) & "'"
                    strSql = strSql & ",공급자사업자등록번호_CoRegNo='" & DatabaseManager.EStr(공급자사업자등록번호_CoRegNo, 13) & "'"
                    strSql = strSql & ",공급자종사업자번호_CoTaxRegNo='" & DatabaseManager.EStr(공급자종사업자번호_CoTaxRegNo, 4) & "'"
                    strSql = strSql & ",공급자상호_CoName='" & DatabaseManager.EStr(공급자상호_CoName, 70) & "'"
                    strSql = strSql & ",공급자대표자_CoCeo='" & DatabaseManager.EStr(공급자대표자_CoCeo, 30) & "'"
                    strSql = strSql & ",공급자주소_CoAddr='" & DatabaseManager.EStr(공급자주소_CoAddr, 150) & "'"
                    strSql = strSql & ",공급자업태_CoBizTpe='" & DatabaseManager.EStr(공급자업태_CoBizType, 40) & "'"
                    strSql = strSql & ",공급자종목_CoBizSub='" & DatabaseManager.EStr(공급자종목_CoBizSub, 40) & "'"

                    strSql = strSql & ",공급받는자담당자ID_RecMemID='" & DatabaseManager.EStr(공급받는자담당자ID_RecMemID, 12) & "'"
                    strSql = strSql & ",공급받는자담당자부서명_RecMemDeptName='" & DatabaseManager.EStr(공급받는자담당자부서명_RecMemDeptName, 40) & "'"
                    strSql = strSql & ",공급받는자담당자명_RecMemName='" & DatabaseManager.EStr(공급받는자담당자명_RecMemName, 30) & "'"
                    strSql = strSql & ",공급받는자담당자이메일_RecMemEmail='" & DatabaseManager.EStr(공급받는자담당자이메일_RecEmail, 40) & "'"
                    strSql = strSql & ",공급받는자담당자전화번호_RecTel='" & DatabaseManager.EStr(공급받는자담당자전화번호_RecTel, 20) & "'"

                    strSql = strSql & ",공급받는자담당자ID2_RecMemID2='" & DatabaseManager.EStr(공급받는자담당자ID2_RecMemID2, 12) & "'"
                    strSql = strSql & ",공급받는자담당자부서명2_RecMemDeptName2='" & DatabaseManager.EStr(공급받는자담당자부서명2_RecMemDeptName2, 40) & "'"
                    strSql = strSql & ",공급받는자담당자명2_RecMemName2='" & DatabaseManager.EStr(공급받는자담당자명2_RecMemName2, 30) & "'"
                    strSql = strSql & ",공급받는자담당자이메일2_RecMemEmail2='" & DatabaseManager.EStr(공급받는자담당자이메일2_RecEmail2, 40) & "'"
                    strSql = strSql & ",공급받는자담당자전화번호2_RecTel2='" & DatabaseManager.EStr(공급받는자담당자전화번호2_RecTel2, 20) & "'"

                    strSql = strSql & ",공급받는자사업자구분_RecCoRegNoType='" & DatabaseManager.EStr(공급받는자사업자구분_RecCoRegNoType, 2) & "'"
                    strSql = strSql & ",공급받는자사업자등록번호_RecCoRegNo='" & DatabaseManager.EStr(공급받는자사업자번호_RecCoRegNo, 13) & "'"
                    strSql = strSql & ",공급받는자종사업자번호_RecCoTaxRegNo='" & DatabaseManager.EStr(공급받는자종사업자번호_RecCoTaxRegNo, 4) & "'"
                    strSql = strSql & ",공급받는자상호_RecCoName='" & DatabaseManager.EStr(공급받는자상호_RecCoName, 70) & "'"
                    strSql = strSql & ",공급받는자대표자_RecCoCeo='" & DatabaseManager.EStr(공급받는자대표자_RecCoCeo, 30) & "'"
                    strSql = strSql & ",공급받는자주소_RecCoAddr='" & DatabaseManager.EStr(공급받는자주소_RecCoAddr, 150) & "'"
                    strSql = strSql & ",공급받는자업태_RecCoBizTpe='" & DatabaseManager.EStr(공급받는자업태_RecCoBizType, 40) & "'"
                    strSql = strSql & ",공급받는자종목_RecCoBizSub='" & DatabaseManager.EStr(공급받는자종목_RecCoBizSub, 40) & "'"

                    strSql = strSql & ",공급가액_SupPrice=" & 공급가액_SupPrice & ",세액_Tax=" & 세액_Tax
                    strSql = strSql & ",현금_Cash=" & 현금_Cash & ",수표_Cheque=" & 수표_Cheque
                    strSql = strSql & ",어음_Bill=" & 어음_Bill & ",외상미수금_Outstand=" & 외상미수금_Outstand
                    strSql = strSql & ",발행종류_PubKind='" & DatabaseManager.EStr(발행종류_PubKind, 1) & "',발행처리상태_LoadStatus=" & 발행처리상태_LoadStatus
                    strSql = strSql & ",전자문서발급상태_PubStatus='" & DatabaseManager.EStr(전자문서발급상태_PubStatus, 1) & "'"
                    strSql = strSql & ",SMS='" & DatabaseManager.EStr(SMS, 11) & "',국세청승인번호_NTS_ISSUEID='" & DatabaseManager.EStr(국세청승인번호_NTS_ISSUEID, 24) & "'"
                    strSql = strSql & ",문서상태_Status='" & DatabaseManager.EStr(문서상태_Status, 2) & "'"
                    strSql = strSql & ",취소사유_Reason='" & DatabaseManager.EStr(취소사유_Reason, 200) & "'"
                    strSql = strSql & ",전송여부_nts='" & DatabaseManager.EStr(전송여부_nts, 2) & "'"


                    ' The one placeholder is bound by the next line. Updating a code that has no
                    ' row matches nothing and still reaches the True result.
                    strSql = strSql & " where 발행코드_PubCode=?"
                    odcmd.Parameters.AddWithValue("@PubCode", If(Me.발행코드_PubCode, ""))
            End Select

            ' One execution serves both branches; the statement chosen above decides what runs.
            odcmd.CommandText = strSql
            odcmd.ExecuteNonQuery()
            odcmd.Parameters.Clear()

            ' Set only after the statement runs without throwing. It does not depend on how many
            ' rows changed.
            write레코드 = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odcmd, odr)
            ' Any failure is rethrown as a new Exception whose message holds ex.ToString, after
            ' the command is reset.
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odcmd, odr)
    End Function

    ''' <summary>
    ''' Writes the NTS issue id plus status, reason and transmission flag to the row with this
    ''' 발행코드_PubCode. Nothing arguments are stored as "".
    ''' </summary>
    Public Function update국세청승인번호(ByVal strISSUEID As String, ByVal strStatus As String, ByVal strReason As String, ByVal strNTS As String) As Boolean
        update국세청승인번호 = False
        Dim boolIns As Boolean = True

        Dim odcmd As OdbcCommand
        Dim odr As OdbcDataReader

        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                Return False
            End If

            DatabaseManager.setodbcCmd(odcmd, odr)

            Dim strSql As String
            strSql = "update " & TBLNAME_세금계산서원장
            ' ODBC placeholders are positional, so the AddWithValue calls must follow the order of
            ' the ? marks. The @ names are not used for matching.
            strSql = strSql & " set 국세청승인번호_NTS_ISSUEID=?"
            strSql = strSql & ",문서상태_Status=?"
            strSql = strSql & ",취소사유_Reason=?"
            strSql = strSql & ",전송여부_nts=?"
            strSql = strSql & " where 발행코드_PubCode=?"

            odcmd.CommandText = strSql
            odcmd.Parameters.Clear()
            odcmd.Parameters.AddWithValue("@NTS_ISSUEID", If(strISSUEID, ""))
            odcmd.Parameters.AddWithValue("@Status", If(strStatus, ""))
            odcmd.Parameters.AddWithValue("@Reason", If(strReason, ""))
            odcmd.Parameters.AddWithValue("@nts", If(strNTS, ""))
            odcmd.Parameters.AddWithValue("@PubCode", If(Me.발행코드_PubCode, ""))
            odcmd.ExecuteNonQuery()
            odcmd.Parameters.Clear()

            ' True means the statement ran without error, even if no row carried this code.
            update국세청승인번호 = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odcmd, odr)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(odcmd, odr)
    End Function

    ''' <summary>
    ''' Same as update국세청승인번호 but leaves 국세청승인번호_NTS_ISSUEID unchanged.
    ''' </summary>
    Public Function update문서상태(ByVal strStatus As String, ByVal strReason As String, ByVal strNTS As String) As Boolean
        update문서상태 = False
        Dim boolIns As Boolean = True

        Dim odcmd As OdbcCommand
        Dim odr As OdbcDataReader

        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                Return False
            End If

            DatabaseManager.setodbcCmd(odcmd, odr)

            Dim strSql As String
            strSql = "update " & TBLNAME_세금계산서원장
            strSql = strSql & " set 문서상태_Status=?"
            strSql = strSql & ",취소사유_Reason=?"
            strSql = strSql & ",전송여부_nts=?"
            strSql = strSql & " where 발행코드_PubCode=?"

            odcmd.CommandText = strSql
            odcmd.Parameters.Clear()
            ' Bound in ? order: status, reason, nts, then the code in the WHERE clause.
            odcmd.Parameters.AddWithValue("@Status", If(strStatus, ""))
            odcmd.Parameters.AddWithValue("@Reason", If(strReason, ""))
            odcmd.Parameters.AddWithValue("@nts", If(strNTS, ""))
            odcmd.Parameters.AddWithValue("@PubCode", If(Me.발행코드_PubCode, ""))
            odcmd.ExecuteNonQuery()
            odcmd.Parameters.Clear()

            update문서상태 = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odcmd, odr)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(odcmd, odr)
    End Function

    ''' <summary>
    ''' Sets only 전자문서발급상태_PubStatus on the row with this 발행코드_PubCode.
    ''' </summary>
    Public Function update발급상태(ByVal strPubStatus As String) As Boolean
        update발급상태 = False
        Dim boolIns As Boolean = True

        Dim odcmd As OdbcCommand
        Dim odr As OdbcDataReader

        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                Return False
            End If

            DatabaseManager.setodbcCmd(odcmd, odr)

            Dim strSql As String
            strSql = "update " & TBLNAME_세금계산서원장
            strSql = strSql & " set 전자문서발급상태_PubStatus=?"
            strSql = strSql & " where 발행코드_PubCode=?"

            odcmd.CommandText = strSql
            odcmd.Parameters.Clear()
            odcmd.Parameters.AddWithValue("@PubStatus", If(strPubStatus, ""))
            odcmd.Parameters.AddWithValue("@PubCode", If(Me.발행코드_PubCode, ""))
            odcmd.ExecuteNonQuery()
            odcmd.Parameters.Clear()

            update발급상태 = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odcmd, odr)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(odcmd, odr)
    End Function

    ''' <summary>
    ''' Loads only 전자문서발급상태_PubStatus. The field is cleared first, so a refused gate or a missing
    ''' row leaves it "".
    ''' </summary>
    Public Function read문서발급상태() As Boolean
        read문서발급상태 = False
        Dim boolIns As Boolean = True
        Dim odcmd As OdbcCommand
        Dim odr As OdbcDataReader
        read문서발급상태 = False
        Try
            전자문서발급상태_PubStatus = ""

            ' A refused gate exits with False after the field was already cleared.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                Exit Function
            End If

            DatabaseManager.setodbcCmd(odcmd, odr)
            Dim strSql As String

            strSql = "select 전자문서발급상태_PubStatus from " & TBLNAME_세금계산서원장
            strSql = strSql & " where 발행코드_PubCode=?"
            odcmd.CommandText = strSql
            odcmd.Parameters.Clear()
            odcmd.Parameters.AddWithValue("@PubCode", If(Me.발행코드_PubCode, ""))
            odr = odcmd.ExecuteReader
            ' Only the first matching row is read. A NULL column goes through cls공통.checknull with
            ' "S" before being assigned.
            If odr.HasRows Then
                odr.Read()
                전자문서발급상태_PubStatus = cls공통.checknull(odr("전자문서발급상태_PubStatus"), "S")
            End If
            odr.Close()
            odcmd.Parameters.Clear()

            ' True whenever the query ran, whether or not a row was found. Callers tell those
            ' cases apart by an empty field.
            read문서발급상태 = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odcmd, odr)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odcmd, odr)
    End Function

    ''' <summary>
    ''' Reloads the five status-related fields from the row with this 발행코드_PubCode. All five are
    ''' cleared first, so a missing row leaves them "".
    ''' </summary>
    Public Function read문서상태() As Boolean
        read문서상태 = False
        Dim boolIns As Boolean = True
        Dim odcmd As OdbcCommand
        Dim odr As OdbcDataReader
        read문서상태 = False
        Try
            발행구분_PubType = ""
            전자문서발급상태_PubStatus = ""
            문서상태_Status = ""
            전송여부_nts = ""
            국세청승인번호_NTS_ISSUEID = ""

            If Not DatabaseManager.g_canDoQuery(scrid) Then
                Exit Function
            End If

            DatabaseManager.setodbcCmd(odcmd, odr)
            Dim strSql As String

            ' 발행구분_PubType is read with the statuses so get전자문서상태명 can be called with both values.
            strSql = "select 발행구분_PubType, 전자문서발급상태_PubStatus, 문서상태_Status, 전송여부_nts, 국세청승인번호_NTS_ISSUEID"
            strSql = strSql & " from " & TBLNAME_세금계산서원장
            strSql = strSql & " where 발행코드_PubCode=?"
            odcmd.CommandText = strSql
            odcmd.Parameters.Clear()
            odcmd.Parameters.AddWithValue("@PubCode", If(Me.발행코드_PubCode, ""))
            odr = odcmd.ExecuteReader
            ' Each column goes through cls공통.checknull with "S", and only the first matching row
            ' is used.
            If odr.HasRows Then
                odr.Read()
                발행구분_PubType = cls공통.checknull(odr("발행구분_PubType"), "S")
                전자문서발급상태_PubStatus = cls공통.checknull(odr("전자문서발급상태_PubStatus"), "S")
                문서상태_Status = cls공통.checknull(odr("문서상태_Status"), "S")
                전송여부_nts = cls공통.checknull(odr("전송여부_nts"), "S")
                국세청승인번호_NTS_ISSUEID = cls공통.checknull(odr("국세청승인번호_NTS_ISSUEID"), "S")
            End If
            odr.Close()
            odcmd.Parameters.Clear()

            ' Like read문서발급상태, this returns True when no row matched.
            read문서상태 = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odcmd, odr)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odcmd, odr)
    End Function

    ''' <summary>
    ''' Returns True only when a row with this 발행코드_PubCode exists. It clears 전자문서발급상태_PubStatus and
    ''' 문서상태_Status as a side effect and does not reload them.
    ''' </summary>
    Public Function exist레코드by발행코드() As Boolean
        exist레코드by발행코드 = False
        Dim boolIns As Boolean = True
        Dim odcmd As OdbcCommand
        Dim odr As OdbcDataReader
        exist레코드by발행코드 = False
        Try
            전자문서발급상태_PubStatus = ""
            문서상태_Status = ""

            ' A refused gate returns False, the same result as a missing row.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                Exit Function
            End If

            DatabaseManager.setodbcCmd(odcmd, odr)
            Dim strSql As String

            strSql = "select 발행코드_PubCode"
            strSql = strSql & " from " & TBLNAME_세금계산서원장
            strSql = strSql & " where 발행코드_PubCode=?"
            odcmd.CommandText = strSql
            odcmd.Parameters.Clear()
            odcmd.Parameters.AddWithValue("@PubCode", If(Me.발행코드_PubCode, ""))
            odr = odcmd.ExecuteReader
            ' HasRows alone decides the result; no column value is read.
            If odr.HasRows Then
                exist레코드by발행코드 = True
            End If
            odr.Close()
            odcmd.Parameters.Clear()

        Catch ex As Exception
            ' Errors are rethrown as a new Exception carrying ex.ToString.
            DatabaseManager.resetodbcCmd(odcmd, odr)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odcmd, odr)
    End Function

#End Region

End Class
