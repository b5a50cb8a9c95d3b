' Holds one card row of the 허브메카신용카드 table in public fields and moves it between the database and
' a FarPoint spread sheet over ODBC. read레코드, write레코드 and update만상카드정보 find the row by the key
' fields 사업장코드, 카드명 and 카드번호, so callers set those fields first. initKey and initData reset the
' fields, and read레코드 calls initData before it fills them. write레코드 either inserts a bare key row
' or updates the 만상_ columns, while update만상카드정보 also writes 매핑여부. loadSpread lists the table,
' joined to the bank account table, into a sheet whose columns follow COL_LIST and strFieldList.
Imports System.Data.Odbc
Imports FarPoint.Win.Spread

Public Class cls허브메카신용카드
    '-- 호출한 화면ID
    Public scrid As String

    '-- class VB내 이벤트 발생시 에러메시지 표시를 위하여
    Public Const clsName As String = "허브메카신용카드"



    '----------------------------------------------------------------------
    '-- 테이블 명 및 각 필드 정의 ---------------------------------------
    '----------------------------------------------------------------------
    Public Shared TBLNAME_허브메카신용카드 As String = "허브메카신용카드"


    '======================================================================
    '== key정보
    '======================================================================
    Public Id As Integer
    ''' <summary>
    ''' These three fields form the table's primary key, and every lookup below binds them in this
    ''' order as positional parameters.
    ''' </summary>
    Public 사업장코드, 카드명, 카드번호 As String

    '======================================================================
    '== data 정보
    '======================================================================
    Public 매핑여부 As String
    ''' <summary>
    ''' The 만상_ fields are copied from the row by read레코드 and written back by the UPDATE paths of
    ''' write레코드 and update만상카드정보.
    ''' </summary>
    Public 만상_카드구분 As String
    Public 만상_카드번호 As String
    Public 만상_카드명 As String
    Public 만상_거래은행코드 As String
    Public 만상_거래개설번호 As String
    Public 만상_거래계좌번호 As String
    Public 만상_거래은행명 As String
    Public 만상_거래계좌명 As String


    '======================================================================
    '== 스프레드 필드정보
    '======================================================================
    Enum COL_LIST As Integer
        카드명 = 0
        카드번호
        매핑여부
        만상_카드
        만상_카드구분
        만상_카드번호
        만상_카드명
        만상_은행명
        만상_계좌명
        만상_은행코드
        만상_개설번호
        만상_계좌번호
        수정여부
        ''' <summary>
        ''' COUNT follows 수정여부, so it equals 13, the number of sheet columns. strFieldList is
        ''' indexed by these values and must keep the same order. Index 12 (수정여부) maps to an empty
        ''' name, which loadSpread writes as an empty cell.
        ''' </summary>
        COUNT
    End Enum
    '-- 스프레드에서 사용할 컬럼설정
    Public strFieldList() As String = New String() { _
                                            "카드명", _
                                            "카드번호", _
                                            "매핑여부", _
                                            "만상_계좌", _
                                            "만상_카드구분", _
                                            "만상_카드번호", _
                                            "만상_카드명", _
                                            "만상_거래은행명", _
                                            "만상_거래계좌명", _
                                            "만상_거래은행코드", _
                                            "만상_거래개설번호", _
                                            "만상_거래계좌번호", _
                                            "" _
                                      }

    '======================================================================
    '== select조건
    '======================================================================
    Public 검색조건_사업장코드 As String = g_작업환경.사업장코드
    ''' <summary>
    ''' Set by loadSpread to the number of rows it loaded, and reset to 0 before each query. The
    ''' search condition above it starts as the current working business code when the object is
    ''' created.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer


    ''' <summary>
    ''' Stores the calling screen id, which is passed to disErrMsg when a database method fails, and
    ''' starts the key and data fields at their empty defaults.
    ''' </summary>
    Public Sub New(Optional scr_id As String = "")
        '-- 화면에서 넘어온 id저장
        scrid = scr_id

        '-- 클래스 포함 변수 초기화
        initKey()
        initData()
    End Sub

    Public Sub initKey()
        With Me
            .Id = 0
            .사업장코드 = ""
            .카드명 = ""
            .카드번호 = ""
        End With
    End Sub

    ''' <summary>
    ''' 매핑여부 starts as "N", the same value the table uses as its column default and that write레코드
    ''' inserts.
    ''' </summary>
    Public Sub initData()
        With Me
            .매핑여부 = "N"
            .만상_카드구분 = ""
            .만상_카드번호 = ""
            .만상_카드명 = ""
            .만상_거래은행코드 = ""
            .만상_거래개설번호 = ""
            .만상_거래계좌번호 = ""
            .만상_거래은행명 = ""
            .만상_거래계좌명 = ""
        End With
    End Sub

    '-- 쿼리 파라미터 추가
    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As String)
        ' ODBC binds "?" placeholders by position, not by name, so the order of addParam calls
        ' must match the order of the placeholders. A Nothing value is sent as an empty string.
        cmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub

    ''' <summary>
    ''' Builds a CREATE TABLE statement for the configured database type and runs it. The statement
    ''' uses ID as an auto-numbered unique column and the three key fields as the primary key.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = True

        Try
            '-- DB관리[읽기]
            If g_canDoQuery(scrid) = False Then
                ' When g_canDoQuery refuses the screen id, the user sees a retry message and the
                ' function returns False without touching the database.
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()


            Call setodbcCmd(cmd, dr)

            '-- 테이블 생성쿼리 작성
            Dim strSql As String

            strSql = "CREATE TABLE " & TBLNAME_허브메카신용카드
            strSql = strSql & "("

            '-- autonumber 필드지정
            If g_작업환경.DB종류 = "MYSQL" Then
                strSql = strSql & "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                ' MYSQL uses AUTO_INCREMENT for the ID column. Every other database type gets the
                ' IDENTITY(1,1) syntax.
                strSql = strSql & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            '-- 텍스트 필드 지정
            strSql = strSql & "사업장코드         varchar(10) NOT NULL DEFAULT '" & Replace(g_작업환경.사업장코드, "'", "''") & "' ,"
            ' The 사업장코드 default above embeds the current business code with single quotes doubled,
            ' so the value stays inside its SQL literal.
            strSql = strSql & "카드명              varchar(64) not NULL default '',"
            strSql = strSql & "카드번호            varchar(32) not NULL default '',"
            strSql = strSql & "매핑여부            char(1) NULL default 'N' ,"
            strSql = strSql & "만상_카드구분       char(1) NULL default '',"
            strSql = strSql & "만상_카드번호       varchar(24) NULL default '',"
            strSql = strSql & "만상_카드명         varchar(50) NULL default '',"
            strSql = strSql & "만상_거래은행코드   char(2) NULL default '',"

            strSql = strSql & "만상_거래개설번호   char(2) NULL default '',"
            strSql = strSql & "만상_거래계좌번호   varchar(50) NULL default '',"
            strSql = strSql & "만상_거래은행명     varchar(50) NULL default '',"
            strSql = strSql & "만상_거래계좌명     varchar(255) NULL default '',"

            '-- 키설정 - 기본키
            strSql = strSql & "constraint p1_허브메카신용카드 primary key (사업장코드, 카드명, 카드번호),"

            '-- 키설정 - unique
            strSql = strSql & "constraint u1_허브메카신용카드 unique (id)"

            '-- 전체 쿼리에 마지막 괄호 삽입
            strSql = strSql & ") " & g_strCHARSET

            '-- 테이블 생성
            cmd.CommandText = strSql
            ' Any exception here, for example when the table already exists, is caught and
            ' ignored, so the function still returns True.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Call resetodbcCmd(cmd, dr)

        Return bRtn
    End Function


    ''' <summary>
    ''' Looks up the key row, then picks one of three outcomes. An add request on an existing row
    ''' raises a duplicate error or is accepted silently. A missing row gets a bare key INSERT.
    ''' Otherwise the 만상_ columns are updated.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional b중복오류표시 As Boolean = True) As Boolean
        write레코드 = False

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim b객체존재 As Boolean = False

        '-- 기본키 정보에 해당하는 레코드 존재유무 체크
        Try
            '-- 초기화
            Call setodbcCmd(cmd, dr)

            '-- 기록순서 작성 :: 존재유무 조회
            Dim strSql As String
            strSql = "SELECT * FROM " & TBLNAME_허브메카신용카드
            strSql = strSql & " WHERE 사업장코드=?"
            strSql = strSql & " and 카드명=?"
            strSql = strSql & " AND 카드번호=?"
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            addParam(cmd, 사업장코드)
            addParam(cmd, 카드명)
            addParam(cmd, 카드번호)
            dr = cmd.ExecuteReader()

            '-- 미존재시
            b객체존재 = True

            '-- 객체존재여부 확인
            If dr.HasRows = True Then
                ' b객체존재 ends True when no row matched the key and False when one exists. The
                ' branches below depend on this meaning.
                b객체존재 = False
            End If

            ' The reader must be closed and the parameters cleared before the same command is
            ' reused for the INSERT or UPDATE.
            dr.Close()
            cmd.Parameters.Clear()

            '-- 레코드 존재유무에 따른 INSERT/UPDATE쿼리 실행
            If str기록방법 = cls기록종류.추가 And b객체존재 = False Then
                '-- 레코드 존재하나 추가요청인 경우 오류메시지
                If b중복오류표시 Then
                    ' This exception is caught by the method's own Catch block, which shows it
                    ' through disErrMsg and returns False.
                    Throw New Exception("신용카드 [카드명='" & 카드명 & "', 카드번호='" & 카드번호 & "']이" & "이미 존재하여 신용카드를 추가할 수 없습니다")
                End If

                ' When b중복오류표시 is False, adding an existing row counts as success and nothing is
                ' written. Exit Try skips the write and goes straight to resetodbcCmd.
                write레코드 = True
                Exit Try
            ElseIf b객체존재 = True Then
                '-- 신규레코드 INSERT
                strSql = "INSERT INTO " & TBLNAME_허브메카신용카드

                ' Only the key and 매핑여부 'N' are inserted. The 만상_ fields of the object are not
                ' written, so those columns take their table defaults.
                strSql = strSql & "(사업장코드, 카드명, 카드번호, 매핑여부"
                strSql = strSql & ")"

                strSql = strSql & " VALUES ("
                strSql = strSql & " ?"
                strSql = strSql & ",?"
                strSql = strSql & ",?"
                strSql = strSql & ",'N'"
                strSql = strSql & ")"

                addParam(cmd, 사업장코드)
                addParam(cmd, 카드명)
                addParam(cmd, 카드번호)
            Else
                '-- 기존 레코드 UPDATE
                strSql = "UPDATE " & TBLNAME_허브메카신용카드

                ' This branch runs when the row exists and str기록방법 is not 추가. It sets the eight
                ' 만상_ columns and leaves 매핑여부 unchanged.
                strSql = strSql & " SET "
                strSql = strSql & " 만상_카드구분=?"
                strSql = strSql & ", 만상_카드번호=?"
                strSql = strSql & ", 만상_카드명=?"
                strSql = strSql & ", 만상_거래은행코드=?"
                strSql = strSql & ", 만상_거래개설번호=?"
                strSql = strSql & ", 만상_거래계좌번호=?"
                strSql = strSql & ", 만상_거래은행명=?"
                strSql = strSql & ", 만상_거래계좌명=?"


                strSql = strSql & " WHERE 사업장코드=?"
                strSql = strSql & " and 카드명=?"
                strSql = strSql & " AND 카드번호=?"

                ' The eight SET values are bound first and the three WHERE keys last, matching the
                ' placeholder order of the statement.
                addParam(cmd, 만상_카드구분)
                addParam(cmd, 만상_카드번호)
                addParam(cmd, 만상_카드명)
                addParam(cmd, 만상_거래은행코드)
                addParam(cmd, 만상_거래개설번호)
                addParam(cmd, 만상_거래계좌번호)
                addParam(cmd, 만상_거래은행명)
                addParam(cmd, 만상_거래계좌명)
                addParam(cmd, 사업장코드)
                addParam(cmd, 카드명)
                addParam(cmd, 카드번호)
            End If

            cmd.CommandText = strSql
            ' One statement runs for both the INSERT and the UPDATE branch. Its success is the
            ' only thing that sets the return value to True.
            cmd.ExecuteNonQuery()
            '-- 실행후 리턴값 처리
            write레코드 = True

        Catch ex As Exception
            write레코드 = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' This runs on both success and failure. On failure resetodbcCmd has already run once in
        ' the Catch block.
        Call resetodbcCmd(cmd, dr)
    End Function


    ''' <summary>
    ''' Updates 매핑여부 and all 만상_ columns for the key row without checking first that the row exists.
    ''' If no row matches, nothing changes and the function still returns True.
    ''' </summary>
    Public Function update만상카드정보() As Boolean
        update만상카드정보 = False
        Dim b객체존재 As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Try
            '-- 초기화
            Call setodbcCmd(cmd, dr)

            '-- UPDATE
            Dim strSql As String

            strSql = "UPDATE " & TBLNAME_허브메카신용카드
            strSql = strSql & " SET "
            strSql = strSql & "  매핑여부=?"
            strSql = strSql & ", 만상_카드구분=?"
            strSql = strSql & ", 만상_카드번호=?"
            strSql = strSql & ", 만상_카드명=?"
            strSql = strSql & ", 만상_거래은행코드=?"
            strSql = strSql & ", 만상_거래개설번호=?"
            strSql = strSql & ", 만상_거래계좌번호=?"
            strSql = strSql & ", 만상_거래은행명=?"
            strSql = strSql & ", 만상_거래계좌명=?"

            strSql = strSql & " WHERE 사업장코드=?"
            strSql = strSql & " and 카드명=?"
            strSql = strSql & " AND 카드번호=?"

            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            ' Parameter order is 매핑여부, the eight 만상_ values, then the three keys, matching the
            ' twelve placeholders.
            addParam(cmd, 매핑여부)
            addParam(cmd, 만상_카드구분)
            addParam(cmd, 만상_카드번호)
            addParam(cmd, 만상_카드명)
            addParam(cmd, 만상_거래은행코드)
            addParam(cmd, 만상_거래개설번호)
            addParam(cmd, 만상_거래계좌번호)
            addParam(cmd, 만상_거래은행명)
            addParam(cmd, 만상_거래계좌명)
            addParam(cmd, 사업장코드)
            addParam(cmd, 카드명)
            addParam(cmd, 카드번호)
            cmd.ExecuteNonQuery()
            update만상카드정보 = True

        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            update만상카드정보 = False
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(cmd, dr)
    End Function


    Public Function read레코드() As Boolean
        read레코드 = False

        Dim b객체존재 As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Try

            '-- 변수 clear
            initData()

            ' initData runs first, so when no row matches, the data fields hold their defaults. Id
            ' is not reset by initData.
            Call setodbcCmd(cmd, dr)

            '-- 컬럼에 해당하는 레코드 조회
            Dim strSql As String
            strSql = "SELECT * FROM " & TBLNAME_허브메카신용카드
            strSql = strSql & " WHERE 사업장코드=?"
            strSql = strSql & " and 카드명=?"
            strSql = strSql & " AND 카드번호=?"
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            addParam(cmd, 사업장코드)
            addParam(cmd, 카드명)
            addParam(cmd, 카드번호)
            dr = cmd.ExecuteReader()

            If dr.HasRows Then
                ' Only the first row is read. The key is the primary key, so at most one row can
                ' match.
                dr.Read()

                ' The id value goes through checknull as a Long and is then narrowed to Integer.
                Id = CInt(CLng(cls공통.checknull(dr.Item("id"), "L")))
                매핑여부 = cls공통.checknull(dr.Item("매핑여부"), "S")
                만상_카드구분 = cls공통.checknull(dr.Item("만상_카드구분"), "S")
                만상_카드번호 = cls공통.checknull(dr.Item("만상_카드번호"), "S")
                만상_카드명 = cls공통.checknull(dr.Item("만상_카드명"), "S")
                만상_거래은행코드 = cls공통.checknull(dr.Item("만상_거래은행코드"), "S")
                만상_거래개설번호 = cls공통.checknull(dr.Item("만상_거래개설번호"), "S")
                만상_거래계좌번호 = cls공통.checknull(dr.Item("만상_거래계좌번호"), "S")
                만상_거래은행명 = cls공통.checknull(dr.Item("만상_거래은행명"), "S")

                만상_거래계좌명 = cls공통.checknull(dr.Item("만상_거래계좌명"), "S")
            End If

            dr.Close()

            ' Returns True whether or not a row was found. Only a database error gives False.
            read레코드 = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            read레코드 = False
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, dr)
    End Function


    ''' <summary>
    ''' Fills the active sheet with every row, or with the rows of 검색조건_사업장코드 when it is set. Each
    ''' row is locked and grayed when its joined bank account is already mapped.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread = False

        '스프레드 초기화
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim oAdapter As New OdbcDataAdapter
        Dim oDS As New DataTable

        '디비 데이타 조회
        Try
            Call setodbcCmd(cmd, dr)
            cmd.Parameters.Clear()

            검색결과_n자료개수 = 0

            ' The sheet is emptied before the query runs, so a failed query leaves it with no
            ' rows.
            spread.ActiveSheet.RowCount = 0

            '-- 쿼리 문
            Dim strSql As String

            strSql = "SELECT A.*, B.매핑여부 AS 계좌_매핑여부 FROM " & TBLNAME_허브메카신용카드 & " A"
            ' The LEFT JOIN pairs a card with a bank account of the same business code whose 은행명
            ' equals the card's 카드명. That account's 매핑여부 comes back as 계좌_매핑여부, which is NULL when
            ' no account matches.
            strSql = strSql & " LEFT JOIN " & cls허브메카은행계좌.TBLNAME_허브메카은행계좌 & " B ON A.사업장코드=B.사업장코드 and A.카드명=B.은행명"

            ' A blank condition lists every business code. The parameter is added only when its
            ' placeholder is present in the statement.
            If Trim(검색조건_사업장코드) <> "" Then
                strSql = strSql & " WHERE A.사업장코드=?"
                addParam(cmd, 검색조건_사업장코드)
            End If

            strSql = strSql & " ORDER BY A.사업장코드, A.카드명, A.카드번호"


            cmd.CommandText = strSql

            oAdapter.SelectCommand = cmd

            oDS.Clear()
            oAdapter.Fill(oDS)

            Dim dr이미등록계좌 As DataRow

            Dim n자료개수 As Integer = oDS.Rows.Count()
            Dim strBuf As String
            Dim i, j As Integer
            검색결과_n자료개수 = n자료개수

            With spread.ActiveSheet
                ' Row count is set up front to the number of fetched rows, so each loop index
                ' already has a sheet row.
                .RowCount = n자료개수

                For i = 0 To n자료개수 - 1
                    Dim row As Integer = i

                    dr이미등록계좌 = oDS.Rows(i)

                    If row >= .RowCount Then
                        .AddRows(row, 1)
                    End If

                    '-- 이미 등록되어있는 항목의 경우
                    If cls공통.checknull(dr이미등록계좌.Item("계좌_매핑여부"), "S").ToUpper() = "Y" Then
                        ' Locking keeps the user from editing a card whose matching account is
                        ' already mapped, and the gray background marks such rows.
                        .Rows(row).Locked = True
                        .Rows(row).BackColor = Color.LightGray
                    End If

                    ' Loops over columns 0 through 12 inclusive. COUNT itself is not a column.
                    For j = 0 To COL_LIST.수정여부
                        strBuf = ""
                        Select Case j
                            Case COL_LIST.매핑여부
                                ' The checkbox cell takes "True" or "False". For example, a card
                                ' with 매핑여부 'N' whose joined account has 'Y' still shows as
                                ' checked.
                                strBuf = Trim(cls공통.checknull(dr이미등록계좌.Item(strFieldList(j)), "S"))
                                If strBuf.ToUpper = "Y" Then
                                    strBuf = "True"
                                Else
                                    strBuf = "False"

                                    '--이미 매핑되어 있는 경우 체크 상태로 출력
                                    If cls공통.checknull(dr이미등록계좌.Item("계좌_매핑여부"), "S").ToUpper() = "Y" Then
                                        strBuf = "True"
                                    End If
                                End If

                                .Cells(row, j).Formula = strBuf

                            Case COL_LIST.만상_카드
                                strBuf = ""

                                ' The combined cell is filled only when both 만상_카드구분 and 만상_카드번호
                                ' are non-blank. For example, A, 1234, X and Y give "A=1234=X=Y".
                                If Not (Trim(cls공통.checknull(dr이미등록계좌.Item("만상_카드구분"), "S")) = "") And _
                                   Not (Trim(cls공통.checknull(dr이미등록계좌.Item("만상_카드번호"), "S")) = "") Then
                                    strBuf = Trim(cls공통.checknull(dr이미등록계좌.Item("만상_카드구분"), "S")) & "=" & _
                                             Trim(cls공통.checknull(dr이미등록계좌.Item("만상_카드번호"), "S")) & "=" & _
                                             Trim(cls공통.checknull(dr이미등록계좌.Item("만상_카드명"), "S")) & "=" & _
                                             Trim(cls공통.checknull(dr이미등록계좌.Item("만상_거래은행명"), "S"))
                                End If

                                .Cells(row, j).Text = strBuf
                            Case Else
                                ' An empty field name, as for 수정여부, leaves the cell blank.
                                If strFieldList(j) <> "" Then
                                    strBuf = cls공통.checknull(dr이미등록계좌.Item(strFieldList(j)), "S")
                                End If

                                .Cells(row, j).Text = strBuf
                        End Select
                    Next

                Next
            End With

            ' The table is cleared once its rows have been copied into the sheet.
            oDS.Clear()

            loadSpread = True

        Catch ex As Exception
            ' On failure the sheet may hold some of the rows, and the function returns False after
            ' the error message.
            Call resetodbcCmd(cmd, dr)
            loadSpread = False
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, dr)
    End Function
End Class
