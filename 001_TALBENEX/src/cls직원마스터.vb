Imports System.Data.Odbc

''' <summary>
''' Holds one 직원마스터 row in public fields, and the 조건_ fields that filter the grid load. Instance
''' methods read a row into these fields, write a given instance back to the table, or fill grids.
''' Shared methods create the table and fill combo boxes and arrays. Every method reaches the
''' database through ODBC with positional "?" parameters.
''' </summary>
Public Class cls직원마스터
    ''' <summary>
    ''' Comes from the table's auto-increment or identity column. initKey sets it to 0, and it is
    ''' filled only by the read methods or by the ID lookup after an insert in write직원마스터레코드.
    ''' </summary>
    Public ID As Long
    Public 사업장코드 As String
    Public 사용자아이디 As String
    Public 사용자암호 As String
    Public 직원번호 As String
    Public 직원명 As String
    Public 직원직급 As String
    ''' <summary>
    ''' 직급명 and 부서명 are not columns of the table built in create직원마스터. The read methods leave them
    ''' untouched. Only the joins in loadSpread직원마스터 return values under these names, and those
    ''' values go to the grid, not to these fields.
    ''' </summary>
    Public 직급명 As String
    Public 직원직책 As String
    Public 직원부서 As String
    Public 부서명 As String
    Public 직원부서장 As String
    ''' <summary>
    ''' The DateTime fields use a Year of 1 to mean "no date". The read methods turn a NULL column
    ''' into 0001-01-01, and 필드값검사 replaces any Year-1 value before a write.
    ''' </summary>
    Public 직원입사일자 As DateTime
    Public 직원재직여부 As String
    Public 직원퇴사일자 As DateTime
    Public 직원사용권한 As String
    Public 직원주민번호 As String
    Public 직원생일 As DateTime
    Public 직원전화번호 As String
    Public 직원긴급연락처 As String
    Public 직원회사연락처 As String
    Public 직원우편번호 As String
    Public 직원주소 As String
    Public 직원전자우편 As String
    Public 직원은행코드 As String
    Public 직원급여통장 As String
    Public 직원비고 As String
    Public 권한그룹코드 As String
    Public 폐기여부 As String
    Public 등록일자 As DateTime
    Public 등록자 As String
    Public 최종수정일자 As DateTime
    Public 최종수정자 As String

    ''' <summary>
    ''' Each member's position is a grid column index, and it is also the index into strFieldsArray.
    ''' The two lists must stay in the same order. 직원회사연락처 and 권한그룹코드 are in neither list, so the
    ''' grid never shows them.
    ''' </summary>
    Public Enum COL_LIST
        사용자아이디
        사용자암호
        직원번호
        직원명
        직원직급
        직원직책
        직원부서
        직원부서장
        직원사용권한
        직원입사일자
        직원재직여부
        직원퇴사일자
        직원주민번호
        직원생일
        직원전화번호
        직원긴급연락처
        직원우편번호
        직원주소
        직원전자우편
        직원은행코드
        직원급여통장
        직원비고
        폐기여부
        등록일자
        등록자
        최종수정일자
        최종수정자
        ''' <summary>
        ''' ID is position 27 and COUNT is 28. loadSpread직원마스터 uses COUNT as the column count, so a
        ''' member inserted before ID shifts ID's column and must also be added to strFieldsArray at
        ''' the same index.
        ''' </summary>
        ID
        COUNT
    End Enum

    ''' <summary>
    ''' These column indexes belong to the two-column user list that loadSpread사용자리스트 fills.
    ''' str사용자리스트FieldList gives the column name for each index, and COL_사용자리스트_COUNT bounds its
    ''' loop.
    ''' </summary>
    Public Const COL_사용자리스트_사용자아이디 As Integer = 0
    Public Const COL_사용자리스트_사용자명 As Integer = 1
    Public Const COL_사용자리스트_COUNT As Integer = 2
    Public str사용자리스트FieldList() As String = {"사용자아이디", "직원명"}

    ''' <summary>
    ''' These are the 28 database column names that loadSpread직원마스터 reads by position nCol. The
    ''' entry at each index must name the column for the COL_LIST member with that value; for
    ''' example, index 9 is 직원입사일자.
    ''' </summary>
    Public strFieldsArray() As String = {"사용자아이디", "사용자암호", "직원번호", "직원명", "직원직급", "직원직책", "직원부서", "직원부서장", "직원사용권한", _
    "직원입사일자", "직원재직여부", "직원퇴사일자", "직원주민번호", "직원생일", "직원전화번호", _
    "직원긴급연락처", "직원우편번호", "직원주소", "직원전자우편", "직원은행코드", "직원급여통장", _
    "직원비고", "폐기여부", "등록일자", "등록자", "최종수정일자", "최종수정자", "ID"}
    ''' <summary>
    ''' Every query in this class builds its text from this shared name. Changing it redirects all
    ''' reads and writes at once.
    ''' </summary>
    Public Shared TBLNAME_직원마스터 As String = "직원마스터"

    ''' <summary>
    ''' Only loadSpread직원마스터 reads these filter fields. An empty 조건_사용자아이디 or 조건_검색어 adds no
    ''' condition. 조건_n재직 is 0 for all rows, 1 for 'Y' and 2 for 'N'; any other value also adds no
    ''' condition. 조건_b폐기여부 picks which of the two 폐기여부 states is listed.
    ''' </summary>
    Public 조건_사업장코드 As String = ""
    Public 조건_사용자아이디 As String = ""
    Public 조건_n재직 As Integer = 0
    Public 조건_검색항목 As String = "직원명"
    Public 조건_검색어 As String = ""
    Public 조건_b폐기여부 As Boolean = False

    ''' <summary>
    ''' The key is reset first and the data second, which leaves a blank record with 폐기여부 "N".
    ''' </summary>
    Public Sub New()
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' Only the key fields are cleared here. A caller can reset the key without touching the data,
    ''' and must set 직원번호 or 사용자아이디 again before calling a read method.
    ''' </summary>
    Public Sub initKey()
        ID = 0
        사업장코드 = ""
        사용자아이디 = ""
        직원번호 = ""
    End Sub

    ''' <summary>
    ''' Resets every non-key field. 폐기여부 starts as "N", matching the column default.
    ''' </summary>
    Public Sub initData()
        사용자암호 = ""
        직원명 = ""
        직원직급 = ""
        직급명 = ""
        직원직책 = ""
        직원부서 = ""
        부서명 = ""
        직원부서장 = ""
        직원입사일자 = DateTime.Parse(DATE_NULL)
        직원재직여부 = ""
        직원퇴사일자 = DateTime.Parse(DATE_NULL)
        직원사용권한 = ""
        직원주민번호 = ""
        직원생일 = DateTime.Parse(DATE_NULL)
        직원전화번호 = ""
        직원긴급연락처 = ""
        직원회사연락처 = ""
        직원우편번호 = ""
        직원주소 = ""
        직원전자우편 = ""
        직원은행코드 = ""
        직원급여통장 = ""
        직원비고 = ""
        권한그룹코드 = ""
        폐기여부 = "N"
        등록일자 = DateTime.Parse(DATE_NULL)
        등록자 = ""
        최종수정일자 = DateTime.Parse(DATE_NULL)
        최종수정자 = ""
    End Sub

    ''' <summary>
    ''' ODBC binds "?" markers by position, so the order of addParam calls must match the order of
    ''' "?" in the command text. A Nothing value is bound as "", so these columns receive an empty
    ''' string rather than NULL.
    ''' </summary>
    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As String)
        cmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub

    ''' <summary>
    ''' 직원마스터 TABLE CREATE
    ''' </summary>
    Public Shared Function create직원마스터(ByVal scrid As String) As Boolean
        ' Creates the table and its indexes, then inserts one starting row built from 관리자ID() and
        ' the current 사업장코드. Every statement runs in one Try, so the statements after a failing
        ' one are not run.
        Dim bReturn As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            ' When g_canDoQuery refuses, the user gets a message and the method returns False
            ' before setodbcCmd runs.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Return False
            End If
            ' setodbcCmd takes cmd and dr by reference. It must run before cmd is used, because
            ' cmd is declared here without a value.
            setodbcCmd(cmd, dr)

            Dim query As String = "CREATE TABLE " + TBLNAME_직원마스터 + "("
            ' The identity syntax depends on the engine. With "MYSQL" the column is
            ' AUTO_INCREMENT; with any other value of DB종류 it is IDENTITY(1,1).
            If g_작업환경.DB종류 = "MYSQL" Then
                query = query + "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                query = query + "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            query = query + "사업장코드      VARCHAR(10)     NOT NULL DEFAULT 'A0001',"
            query = query + "사용자아이디    VARCHAR(32)     NOT NULL DEFAULT '',"
            query = query + "사용자암호      VARCHAR(32),"
            query = query + "직원번호        VARCHAR(10)     NOT NULL DEFAULT '',"
            query = query + "직원명          VARCHAR(32),"
            query = query + "직원직급        VARCHAR(32),"
            query = query + "직원직책        VARCHAR(32),"
            query = query + "직원부서        VARCHAR(32),"
            query = query + "직원부서장      VARCHAR(32),"
            query = query + "직원입사일자    DATETIME,"
            query = query + "직원재직여부    VARCHAR(1)      NULL DEFAULT 'Y',"
            query = query + "직원퇴사일자    DATETIME,"
            query = query + "직원사용권한    VARCHAR(1)      NULL DEFAULT '0',"
            query = query + "직원주민번호    VARCHAR(14)     NOT NULL DEFAULT '',"
            query = query + "직원생일        DATETIME,"
            query = query + "직원전화번호    VARCHAR(32),"
            query = query + "직원긴급연락처  VARCHAR(32),"
            query = query + "직원회사연락처  VARCHAR(32),"
            query = query + "직원우편번호    VARCHAR(7),"
            query = query + "직원주소        VARCHAR(128),"
            query = query + "직원전자우편    VARCHAR(50),"
            query = query + "직원은행코드    CHAR(02),"
            query = query + "직원급여통장    VARCHAR(64),"
            query = query + "직원비고        VARCHAR(128),"
            query = query + "권한그룹코드    VARCHAR(20),"
            query = query + "폐기여부        VARCHAR(1)      NULL DEFAULT 'N',"
            query = query + "등록일자        DATETIME,"
            query = query + "등록자          VARCHAR(32),"
            query = query + "최종수정일자    DATETIME,"
            query = query + "최종수정자      VARCHAR(32),"
            ' The primary key is (사업장코드, 직원번호), but U2 also makes 직원번호 unique on its own. That is
            ' why write, read and 폐기 can look a row up by 직원번호 without 사업장코드.
            query = query + "CONSTRAINT 직원마스터_PK PRIMARY KEY (사업장코드, 직원번호),"
            query = query + "CONSTRAINT 직원마스터_U1 UNIQUE (ID),"
            query = query + "CONSTRAINT 직원마스터_U2 UNIQUE (직원번호)"
            ' g_strCHARSET goes after the closing parenthesis, where table options belong.
            query = query + ")" + g_strCHARSET

            cmd.CommandText = query
            cmd.ExecuteNonQuery()

            ' Six non-unique indexes follow. They cover the columns that the read methods and the
            ' grid search filter on.
            query = "CREATE INDEX 직원마스터_IDX1 ON " + TBLNAME_직원마스터 + " (사용자아이디)"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()
            query = "CREATE INDEX 직원마스터_IDX2 ON " + TBLNAME_직원마스터 + " (직원명)"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()
            query = "CREATE INDEX 직원마스터_IDX3 ON " + TBLNAME_직원마스터 + " (직원직급)"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()
            query = "CREATE INDEX 직원마스터_IDX4 ON " + TBLNAME_직원마스터 + " (직원부서)"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()
            query = "CREATE INDEX 직원마스터_IDX5 ON " + TBLNAME_직원마스터 + " (직원부서장)"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()
            query = "CREATE INDEX 직원마스터_IDX6 ON " + TBLNAME_직원마스터 + " (직원주민번호)"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()

            ' Format "u" gives "yyyy-MM-dd HH:mm:ssZ" without converting a local DateTime.
            ' Dropping "Z" and wrapping the text in DATE_QT makes an inline date literal for 등록일자.
            Dim strNOW As String = "" & DATE_QT & DateTime.Now.ToString("u").Replace("Z", "") & DATE_QT
            query = "INSERT INTO " + TBLNAME_직원마스터 + "(사업장코드,사용자아이디,사용자암호,직원번호"
            query = query + ",직원명,직원사용권한,직원주민번호"
            query = query + ",직원재직여부,등록일자,등록자"
            query = query + ",폐기여부)"
            ' The five markers are bound in this order: 사업장코드, 사용자아이디, 사용자암호, 직원번호 and 등록자. The
            ' other columns are literals written into the text.
            query = query + "VALUES(" + " ?,?,?,?"
            query = query + ",'관리자','0', '000000-0000000'"
            query = query + ",'Y'," + strNOW + ",?"
            query = query + ",'N'"
            query = query + ")"
            cmd.CommandText = query
            cmd.Parameters.Clear()
            addParam(cmd, g_작업환경.사업장코드)
            addParam(cmd, 관리자ID())
            addParam(cmd, "$" + 관리자ID() + "$")
            addParam(cmd, 관리자ID())
            addParam(cmd, 관리자ID())
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Runs after the Try on both the success and the exception path, so the command and reader
        ' are released either way.
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function

    ''' <summary>
    ''' 직원마스터 IndexCreate
    ''' </summary>
    Public Shared Function createIndex직원번호(ByVal scrid As String) As Boolean
        ' Adds unique indexes on 직원번호 (U2) and 직원주민번호 (U3). Once U3 exists, a second row with the
        ' same 직원주민번호 is rejected, unlike under the non-unique IDX6.
        Dim bReturn As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Return False
            End If
            setodbcCmd(cmd, dr)

            Dim query As String = "CREATE UNIQUE INDEX 직원마스터_U2 ON " + TBLNAME_직원마스터 + " (직원번호)"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()
            query = "CREATE UNIQUE INDEX 직원마스터_U3 ON " + TBLNAME_직원마스터 + " (직원주민번호)"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()

        Catch e As Exception
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function

#Region "spread LOAD"

    ''' <summary>
    ''' Fills a two-column grid with the 사용자아이디 and 직원명 of rows whose 직원재직여부 is 'Y', ordered by 직원명.
    ''' Rows from every 사업장코드 are included. Errors go to disErrMsg and give False.
    ''' </summary>
    Public Function loadSpread사용자리스트(ByVal scrid As String, ByRef spread As FarPoint.Win.Spread.FpSpread)
        Dim bReturn As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            ' The grid is cleared before the gate check, so it is empty even when the query is
            ' refused.
            spread.ActiveSheet.RowCount = 0
            If g_canDoQuery(scrid) = False Then
                MsgBox("다시 시도하여 주십시오.", 64)
                Return False
            End If

            setodbcCmd(cmd, dr)

            Dim query As String = "select * from " + TBLNAME_직원마스터
            query = query + " where 직원재직여부='Y'"
            query = query + " order by 직원명"
            cmd.CommandText = query

            dr = cmd.ExecuteReader

            Dim j As Integer = 0
            Do While dr.Read
                Dim strValue As String

                With spread.ActiveSheet
                    ' j always equals the number of rows already added, so each new row is
                    ' appended at the end and the grid keeps the query's 직원명 order.
                    .AddRows(j, 1)
                    For nCol As Integer = 0 To COL_사용자리스트_COUNT - 1
                        ' str사용자리스트FieldList maps grid column nCol to a database column name, so
                        ' column 0 gets 사용자아이디 and column 1 gets 직원명.
                        strValue = cls공통.checknull(dr(str사용자리스트FieldList(nCol)), "S")
                        .Cells(j, nCol).Text = strValue

                    Next
                End With
                j = j + 1
            Loop

            dr.Close()

        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function


#End Region

    ''' <summary>
    ''' Replaces every Year-1 "no date" value with the current time so that a write always sends a
    ''' real date. For example, a row read with a NULL 직원퇴사일자 becomes 0001-01-01 and is saved with
    ''' now. 최종수정일자 is not handled here.
    ''' </summary>
    Public Sub 필드값검사(ByRef 직원 As cls직원마스터)
        With 직원
            If 직원.직원입사일자.Year = 1 Then 직원.직원입사일자 = DateTime.Now
            If 직원.직원퇴사일자.Year = 1 Then 직원.직원퇴사일자 = DateTime.Now
            If 직원.직원생일.Year = 1 Then 직원.직원생일 = DateTime.Now
            If 직원.등록일자.Year = 1 Then 직원.등록일자 = DateTime.Now

        End With

    End Sub

    ''' <summary>
    ''' Saves 직원 by 직원번호. An existing row is updated, and a missing one is inserted whatever
    ''' strMethod is. The one exception is strMethod "추가" with an existing row: the user gets a
    ''' message and the method returns False without writing. There is no g_canDoQuery check, and
    ''' exceptions are rethrown.
    ''' </summary>
    Public Function write직원마스터레코드(ByRef 직원 As cls직원마스터, ByVal strMethod As String) As Boolean
        Dim bReturn As Boolean = True

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
        setodbcCmd(cmd, dr)

        cmd.CommandText = "select * from " + TBLNAME_직원마스터 + " where 직원번호=?"
        cmd.Parameters.Clear()
        addParam(cmd, 직원.직원번호)
        dr = cmd.ExecuteReader

        Dim bInsert As Boolean = True
        ' HasRows alone decides between insert and update; the row's contents are never read.
        If dr.HasRows Then
            bInsert = False
        End If
        ' The reader is closed before cmd gets new text, because the same command object runs the
        ' write next.
        dr.Close()

        If strMethod = "추가" And bInsert = False Then
            MsgBox("추가할 자료가 이미 존재합니다" + vbCrLf + "직원번호를 확인하여 주십시오", 16)
            bReturn = False
        Else
            필드값검사(직원)

            Dim query As String
            ' The insert stamps 등록자 and 등록일자. 최종수정일자 takes the same time only if it is still Year
            ' 1, which 필드값검사 does not change.
            If bInsert Then
                직원.등록자 = g_str직원아이디
                직원.등록일자 = DateTime.Now
                If 직원.최종수정일자.Year = 1 Then 직원.최종수정일자 = 직원.등록일자
                query = "insert into " + TBLNAME_직원마스터
                query = query + " ("
                query = query + "사업장코드,사용자아이디,사용자암호,직원번호,직원명,직원직급,직원직책,직원부서"
                query = query + ",직원부서장"
                query = query + ",직원입사일자,직원재직여부,직원퇴사일자,직원사용권한,직원주민번호,직원생일"
                query = query + ",직원전화번호,직원긴급연락처,직원회사연락처,직원우편번호,직원주소,직원전자우편,직원은행코드,직원급여통장,직원비고"
                query = query + ",권한그룹코드,폐기여부,등록일자,등록자,최종수정일자,최종수정자"
                query = query + ")"

                ' The dates are written as inline DATE_QT literals, not markers, so the 25 markers
                ' skip them. After 직원부서장, the 9th value, the next marker is 직원재직여부. The addParam
                ' list below must keep exactly this order.
                query = query + "  values(" + " ?,?,?,?,?"
                query = query + ",?,?,?"
                query = query + ",?"
                query = query + "," + DATE_QT + 직원.직원입사일자.ToString("u").Replace("Z", "") + DATE_QT
                query = query + ",?"
                query = query + "," + DATE_QT + 직원.직원퇴사일자.ToString("u").Replace("Z", "") + DATE_QT
                query = query + ",?,?"
                query = query + "," + DATE_QT + 직원.직원생일.ToString("u").Replace("Z", "") + DATE_QT
                query = query + ",?,?,?,?,?"
                query = query + ",?,?,?,?"
                query = query + ",?,?"
                query = query + "," + DATE_QT + 직원.등록일자.ToString("u").Replace("Z", "") + DATE_QT
                query = query + ",?"
                query = query + "," + DATE_QT + 직원.최종수정일자.ToString("u").Replace("Z", "") + DATE_QT
                query = query + ",?"

                query = query + ")"

                cmd.CommandText = query
                cmd.Parameters.Clear()
                addParam(cmd, 직원.사업장코드)
                addParam(cmd, 직원.사용자아이디)
                addParam(cmd, 직원.사용자암호)
                addParam(cmd, 직원.직원번호)
                addParam(cmd, 직원.직원명)
                addParam(cmd, 직원.직원직급)
                addParam(cmd, 직원.직원직책)
                addParam(cmd, 직원.직원부서)
                addParam(cmd, 직원.직원부서장)
                addParam(cmd, 직원.직원재직여부)
                addParam(cmd, 직원.직원사용권한)
                addParam(cmd, 직원.직원주민번호)
                addParam(cmd, 직원.직원전화번호)
                addParam(cmd, 직원.직원긴급연락처)
                addParam(cmd, 직원.직원회사연락처)
                addParam(cmd, 직원.직원우편번호)
                addParam(cmd, 직원.직원주소)
                addParam(cmd, 직원.직원전자우편)
                addParam(cmd, 직원.직원은행코드)
                addParam(cmd, 직원.직원급여통장)
                addParam(cmd, 직원.직원비고)
                addParam(cmd, 직원.권한그룹코드)
                addParam(cmd, 직원.폐기여부)
                addParam(cmd, 직원.등록자)
                addParam(cmd, 직원.최종수정자)
            Else
                직원.최종수정자 = g_str직원아이디
                직원.최종수정일자 = DateTime.Now
                query = "update " + TBLNAME_직원마스터
                query = query + " set 사업장코드=?,사용자아이디=?,사용자암호=?"
                query = query + ",직원명=?,직원직급=?"
                query = query + ",직원직책=?,직원부서=?"
                query = query + ",직원부서장=?"
                query = query + ",직원입사일자=" + DATE_QT + 직원.직원입사일자.ToString("u").Replace("Z", "") + DATE_QT
                query = query + ",직원재직여부=?,직원퇴사일자=" + DATE_QT + 직원.직원퇴사일자.ToString("u").Replace("Z", "") + DATE_QT
                query = query + ",직원사용권한=?,직원주민번호=?"
                query = query + ",직원생일=" + DATE_QT + 직원.직원생일.ToString("u").Replace("Z", "") + DATE_QT
                query = query + ",직원전화번호=?,직원긴급연락처=?"
                query = query + ",직원회사연락처=?"
                query = query + ",직원우편번호=?,직원주소=?,직원전자우편=?"
                query = query + ",직원은행코드=?,직원급여통장=?,직원비고=?,권한그룹코드=?"
                query = query + ",폐기여부=?"
                query = query + ",등록일자=" + DATE_QT + 직원.등록일자.ToString("u").Replace("Z", "") + DATE_QT
                query = query + ",등록자=?"
                query = query + ",최종수정일자=" + DATE_QT + 직원.최종수정일자.ToString("u").Replace("Z", "") + DATE_QT
                query = query + ",최종수정자=?"


                ' 직원번호 is not among the SET columns, so an update can never change the key. Its
                ' value is bound last, as the 25th parameter.
                query = query + " where 직원번호=?"
                cmd.CommandText = query
                cmd.Parameters.Clear()
                addParam(cmd, 직원.사업장코드)
                addParam(cmd, 직원.사용자아이디)
                addParam(cmd, 직원.사용자암호)
                addParam(cmd, 직원.직원명)
                addParam(cmd, 직원.직원직급)
                addParam(cmd, 직원.직원직책)
                addParam(cmd, 직원.직원부서)
                addParam(cmd, 직원.직원부서장)
                addParam(cmd, 직원.직원재직여부)
                addParam(cmd, 직원.직원사용권한)
                addParam(cmd, 직원.직원주민번호)
                addParam(cmd, 직원.직원전화번호)
                addParam(cmd, 직원.직원긴급연락처)
                addParam(cmd, 직원.직원회사연락처)
                addParam(cmd, 직원.직원우편번호)
                addParam(cmd, 직원.직원주소)
                addParam(cmd, 직원.직원전자우편)
                addParam(cmd, 직원.직원은행코드)
                addParam(cmd, 직원.직원급여통장)
                addParam(cmd, 직원.직원비고)
                addParam(cmd, 직원.권한그룹코드)
                addParam(cmd, 직원.폐기여부)
                addParam(cmd, 직원.등록자)
                addParam(cmd, 직원.최종수정자)
                addParam(cmd, 직원.직원번호)
            End If

            cmd.ExecuteNonQuery()
            ' ID is generated by the database, so after an insert it is fetched again by the
            ' unique 직원번호 and stored on 직원.
            If bInsert = True Then
                cmd.CommandText = "select ID from " + TBLNAME_직원마스터 + " where 직원번호=?"
                cmd.Parameters.Clear()
                addParam(cmd, 직원.직원번호)
                dr = cmd.ExecuteReader()
                If dr.HasRows Then
                    dr.Read()
                    직원.ID = CInt(cls공통.checknull(dr.GetValue(dr.GetOrdinal("ID")), "N"))
                End If
                dr.Close()
            End If
        End If
        Catch ex As Exception
            ' Resources are released before Throw rethrows the original exception with its stack
            ' trace.
            resetodbcCmd(cmd, dr)
            Throw
        End Try

        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function

    ''' <summary>
    ''' Looks up a row by this instance's own 직원번호, so that field must be set first. When a row is
    ''' found, every table column is copied into this object. When none is found, the fields stay
    ''' unchanged and the result is still True.
    ''' </summary>
    Public Function read레코드(ByVal scrid As String) As Boolean
        Dim bReturn As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Return False
            End If
            setodbcCmd(cmd, dr)

            Dim query = "SELECT * FROM " & TBLNAME_직원마스터

            query = query + " WHERE 직원번호=?"
            cmd.CommandText = query
            cmd.Parameters.Clear()
            addParam(cmd, 직원번호)

            dr = cmd.ExecuteReader

            If dr.HasRows Then
                dr.Read()
                ' ID is read with the "L" code and CLng, matching the Long field.
                ID = CLng(cls공통.checknull(dr("ID"), "L"))
                사업장코드 = cls공통.checknull(dr("사업장코드"), "S")
                사용자아이디 = cls공통.checknull(dr("사용자아이디"), "S")
                사용자암호 = cls공통.checknull(dr("사용자암호"), "S")
                직원번호 = cls공통.checknull(dr("직원번호"), "S")
                직원명 = cls공통.checknull(dr("직원명"), "S")
                직원직급 = cls공통.checknull(dr("직원직급"), "S")
                직원직책 = cls공통.checknull(dr("직원직책"), "S")
                직원부서 = cls공통.checknull(dr("직원부서"), "S")
                직원부서장 = cls공통.checknull(dr("직원부서장"), "S")
                Dim strValue As String
                ' A NULL date column gives an empty string, and it is replaced with "0001-01-01"
                ' so that DateTime.Parse succeeds and gives the Year-1 marker that 필드값검사 checks
                ' for.
                strValue = cls공통.checknull(dr("직원입사일자"), "S")
                If strValue = "" Then strValue = "0001-01-01"
                직원입사일자 = DateTime.Parse(strValue)
                직원재직여부 = cls공통.checknull(dr("직원재직여부"), "S")
                strValue = cls공통.checknull(dr("직원퇴사일자"), "S")
                If strValue = "" Then strValue = "0001-01-01"
                직원퇴사일자 = DateTime.Parse(strValue)
                직원사용권한 = cls공통.checknull(dr("직원사용권한"), "S")
                직원주민번호 = cls공통.checknull(dr("직원주민번호"), "S")
                strValue = cls공통.checknull(dr("직원생일"), "S")
                If strValue = "" Then strValue = "0001-01-01"
                직원생일 = DateTime.Parse(strValue)
                직원전화번호 = cls공통.checknull(dr("직원전화번호"), "S")
                직원긴급연락처 = cls공통.checknull(dr("직원긴급연락처"), "S")
                직원회사연락처 = cls공통.checknull(dr("직원회사연락처"), "S")
                직원우편번호 = cls공통.checknull(dr("직원우편번호"), "S")
                직원주소 = cls공통.checknull(dr("직원주소"), "S")
                직원전자우편 = cls공통.checknull(dr("직원전자우편"), "S")
                직원은행코드 = cls공통.checknull(dr("직원은행코드"), "S")
                직원급여통장 = cls공통.checknull(dr("직원급여통장"), "S")
                직원비고 = cls공통.checknull(dr("직원비고"), "S")
                권한그룹코드 = cls공통.checknull(dr("권한그룹코드"), "S")
                폐기여부 = cls공통.checknull(dr("폐기여부"), "S")
                strValue = cls공통.checknull(dr("등록일자"), "S")
                If strValue = "" Then strValue = "0001-01-01"
                등록일자 = DateTime.Parse(strValue)
                등록자 = cls공통.checknull(dr("등록자"), "S")
                strValue = cls공통.checknull(dr("최종수정일자"), "S")
                If strValue = "" Then strValue = "0001-01-01"
                최종수정일자 = DateTime.Parse(strValue)
                최종수정자 = cls공통.checknull(dr("최종수정자"), "S")
            End If
            dr.Close()
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            ' The original exception is wrapped in a new Exception whose message is ex.ToString,
            ' so callers see only the Exception type.
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function
    ''' <summary>
    ''' Works like read레코드 but matches on this instance's 사용자아이디. Only IDX1 indexes that column,
    ''' without uniqueness, so if several rows match, only the first one returned is copied.
    ''' </summary>
    Public Function read레코드BY사용자아이디(ByVal scrid As String) As Boolean
        Dim bReturn As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Return False
            End If
            setodbcCmd(cmd, dr)

            Dim query = "SELECT * FROM " & TBLNAME_직원마스터

            query = query + " WHERE 사용자아이디=?"
            cmd.CommandText = query
            cmd.Parameters.Clear()
            addParam(cmd, 사용자아이디)

            dr = cmd.ExecuteReader

            If dr.HasRows Then
                dr.Read()
                ID = CLng(cls공통.checknull(dr("ID"), "L"))
                사업장코드 = cls공통.checknull(dr("사업장코드"), "S")
                사용자아이디 = cls공통.checknull(dr("사용자아이디"), "S")
                사용자암호 = cls공통.checknull(dr("사용자암호"), "S")
                직원번호 = cls공통.checknull(dr("직원번호"), "S")
                직원명 = cls공통.checknull(dr("직원명"), "S")
                직원직급 = cls공통.checknull(dr("직원직급"), "S")
                직원직책 = cls공통.checknull(dr("직원직책"), "S")
                직원부서 = cls공통.checknull(dr("직원부서"), "S")
                직원부서장 = cls공통.checknull(dr("직원부서장"), "S")
                Dim strValue As String
                strValue = cls공통.checknull(dr("직원입사일자"), "S")
                If strValue = "" Then strValue = "0001-01-01"
                직원입사일자 = DateTime.Parse(strValue)
                직원재직여부 = cls공통.checknull(dr("직원재직여부"), "S")
                strValue = cls공통.checknull(dr("직원퇴사일자"), "S")
                If strValue = "" Then strValue = "0001-01-01"
                직원퇴사일자 = DateTime.Parse(strValue)
                직원사용권한 = cls공통.checknull(dr("직원사용권한"), "S")
                직원주민번호 = cls공통.checknull(dr("직원주민번호"), "S")
                strValue = cls공통.checknull(dr("직원생일"), "S")
                If strValue = "" Then strValue = "0001-01-01"
                직원생일 = DateTime.Parse(strValue)
                직원전화번호 = cls공통.checknull(dr("직원전화번호"), "S")
                직원긴급연락처 = cls공통.checknull(dr("직원긴급연락처"), "S")
                직원회사연락처 = cls공통.checknull(dr("직원회사연락처"), "S")
                직원우편번호 = cls공통.checknull(dr("직원우편번호"), "S")
                직원주소 = cls공통.checknull(dr("직원주소"), "S")
                직원전자우편 = cls공통.checknull(dr("직원전자우편"), "S")
                직원은행코드 = cls공통.checknull(dr("직원은행코드"), "S")
                직원급여통장 = cls공통.checknull(dr("직원급여통장"), "S")
                직원비고 = cls공통.checknull(dr("직원비고"), "S")
                권한그룹코드 = cls공통.checknull(dr("권한그룹코드"), "S")
                폐기여부 = cls공통.checknull(dr("폐기여부"), "S")
                strValue = cls공통.checknull(dr("등록일자"), "S")
                If strValue = "" Then strValue = "0001-01-01"
                등록일자 = DateTime.Parse(strValue)
                등록자 = cls공통.checknull(dr("등록자"), "S")
                strValue = cls공통.checknull(dr("최종수정일자"), "S")
                If strValue = "" Then strValue = "0001-01-01"
                최종수정일자 = DateTime.Parse(strValue)
                최종수정자 = cls공통.checknull(dr("최종수정자"), "S")
            End If
            dr.Close()
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function

    ''' <summary>
    ''' 직원마스터 LOAD 및 SPREAD 표시
    ''' </summary>
    Public Function loadSpread직원마스터(ByRef spread직원마스터 As FarPoint.Win.Spread.FpSpread) As Boolean
        ' Builds one SELECT from the 조건_ fields and fills the grid with one row per result, using
        ' COL_LIST as the column layout. Errors are shown in a message box and give False; nothing
        ' is rethrown.
        Dim bReturn As Boolean = True

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Try
            Dim str폐기 As String
            str폐기 = "N"
            ' 폐기여부 is always filtered, so the grid shows either discarded rows only ('Y') or kept
            ' rows only ('N'), never both together.
            If 조건_b폐기여부 = True Then str폐기 = "Y"

            ' The grid is disabled and given a wait cursor while it loads. Both are restored after
            ' the Try on every path.
            spread직원마스터.Enabled = False
            spread직원마스터.ActiveSheet.RowCount = 0
            spread직원마스터.Cursor = Windows.Forms.Cursors.WaitCursor

            setodbcCmd(cmd, dr)
            cmd.Parameters.Clear()
            ' The left joins keep employees whose grade or department code has no match. '' as
            ' 권한그룹명 returns a constant empty column.
            Dim query As String = "select a.*, b.직급명, c.부서명, '' as 권한그룹명" + " from " + TBLNAME_직원마스터 + " a"
            query = query + " left join " + cls직급정보.TBLNAME_직급정보 + " b on a.사업장코드=b.사업장코드 and a.직원직급=b.직급코드"
            query = query + " left join " + cls부서.TBLNAME_부서 + " c on a.사업장코드=c.사업장코드 and a.직원부서=c.부서코드"
            ' Parameters are added right after their markers, in this order: 사업장코드, then 사용자아이디 if
            ' set, then the search term. This keeps the positions matched.
            query = query + " where a.사업장코드=?"
            addParam(cmd, 조건_사업장코드)

            If 조건_사용자아이디 <> "" Then
                query = query + " and 사용자아이디=?"
                addParam(cmd, 조건_사용자아이디)
            End If

            ' The term is wrapped in % for a contains match. For example, 항목 "전화번호" with 검색어 "12"
            ' adds "a.직원전화번호 like ?" bound to "%12%". A 항목 label not listed adds no condition and
            ' no parameter.
            If 조건_검색어 <> "" Then
                Select Case 조건_검색항목
                    Case "아이디"
                        query = query + " and a.사용자아이디 like ?"
                        addParam(cmd, "%" + 조건_검색어 + "%")
                    Case "직원번호"
                        query = query + " and a.직원번호 like ?"
                        addParam(cmd, "%" + 조건_검색어 + "%")
                    Case "직원명"
                        query = query + " and a.직원명 like ?"
                        addParam(cmd, "%" + 조건_검색어 + "%")
                    Case "부서장"
                        query = query + " and a.직원부서장 like ?"
                        addParam(cmd, "%" + 조건_검색어 + "%")
                    Case "주민번호"
                        query = query + " and a.직원주민번호 like ?"
                        addParam(cmd, "%" + 조건_검색어 + "%")
                    Case "전화번호"
                        query = query + " and a.직원전화번호 like ?"
                        addParam(cmd, "%" + 조건_검색어 + "%")
                    Case "휴대전화"
                        query = query + " and a.직원긴급연락처 like ?"
                        addParam(cmd, "%" + 조건_검색어 + "%")
                    Case "회사전화"
                        query = query + " and a.직원회사연락처 like ?"
                        addParam(cmd, "%" + 조건_검색어 + "%")
                    Case "비고"
                        query = query + " and a.직원비고 like ?"
                        addParam(cmd, "%" + 조건_검색어 + "%")
                    Case Else
                End Select
            End If
            ' Case 0 and any unlisted value leave 직원재직여부 unfiltered.
            Select Case 조건_n재직
                Case 0
                Case 1
                    query = query + " and a.직원재직여부='Y'"
                Case 2
                    query = query + " and a.직원재직여부='N'"
            End Select
            ' str폐기 can only be "Y" or "N", as set above.
            query = query + " and a.폐기여부='" + str폐기 + "'"

            cmd.CommandText = query

            dr = cmd.ExecuteReader

            If dr.HasRows Then
                Dim nRow As Integer = 0
                Dim strValue As String
                Do While dr.Read
                    spread직원마스터.ActiveSheet.AddRows(nRow, 1)
                    ' Loops over all 28 COL_LIST positions. strFieldsArray(nCol) names the
                    ' database column for grid column nCol.
                    For nCol As Integer = 0 To COL_LIST.COUNT - 1
                        strValue = cls공통.checknull(dr(strFieldsArray(nCol)), "S")
                        Select Case nCol
                            ' A grade code is shown with its joined name in front. For example,
                            ' code "03" with 직급명 "과장" shows "과장=03". An empty code stays empty.
                            Case Is = COL_LIST.직원직급
                                If strValue <> "" Then
                                    strValue = cls공통.checknull(dr("직급명"), "S") + "=" + strValue
                                End If
                            Case Is = COL_LIST.직원부서
                                If strValue <> "" Then
                                    strValue = cls공통.checknull(dr("부서명"), "S") + "=" + strValue
                                End If
                            ' A date whose short-date text is "0001-01-01" is the "no date" marker
                            ' and is shown blank; other dates are formatted by getStrDate.
                            Case Is = COL_LIST.직원입사일자, Is = COL_LIST.직원생일
                                If strValue <> "" Then
                                    Dim date1 As Date = DateTime.Parse(strValue)
                                    If date1.ToShortDateString <> "0001-01-01" Then
                                        strValue = cls공통.getStrDate(DateTime.Parse(strValue), True)
                                    Else
                                        strValue = ""
                                    End If
                                End If
                            ' The resignation date is shown only when 직원재직여부, read in upper case,
                            ' is not "Y". Active employees always get an empty cell here.
                            Case Is = COL_LIST.직원퇴사일자
                                Dim str재직여부 As String = cls공통.checknull(dr("직원재직여부"), "S").ToUpper
                                If str재직여부 <> "Y" Then
                                    If strValue <> "" Then
                                        Dim date1 As Date = DateTime.Parse(strValue)
                                        If date1.ToShortDateString <> "0001-01-01" Then
                                            strValue = cls공통.getStrDate(DateTime.Parse(strValue), True)
                                        Else
                                            strValue = ""
                                        End If
                                    End If
                                Else
                                    strValue = ""
                                End If
                            ' Registration and modification times are shown with the time
                            ' included, as "yyyy-MM-dd HH:mm:ss", from format "u" with "Z"
                            ' removed.
                            Case Is = COL_LIST.등록일자, Is = COL_LIST.최종수정일자
                                If strValue <> "" Then
                                    If DateTime.Parse(strValue).ToShortDateString <> "0001-01-01" Then
                                        strValue = DateTime.Parse(strValue).ToString("u").Replace("Z", "")
                                    Else
                                        strValue = ""
                                    End If
                                End If

                            Case Else
                        End Select
                        spread직원마스터.ActiveSheet.Cells(nRow, nCol).Text = strValue
                    Next
                    nRow = nRow + 1
                Loop
            End If
            dr.Close()

        Catch ex As Exception
            spread직원마스터.Cursor = Windows.Forms.Cursors.Default
            MsgBox(ex.ToString, 16)
            bReturn = False
        End Try

        ' Cleans up by hand here instead of calling resetodbcCmd: it closes the reader only if it
        ' is still open and disposes the command.
        If Not dr Is Nothing Then
            If dr.IsClosed = False Then
                dr.Close()
            End If
        End If

        If Not cmd Is Nothing Then
            cmd.Dispose()
        End If
        spread직원마스터.Cursor = Windows.Forms.Cursors.Default
        spread직원마스터.Enabled = True
        Return bReturn
    End Function

    ''' <summary>
    ''' 직원마스터 폐기
    ''' </summary>
    Public Function update직원마스터폐기(ByVal str직원번호 As String, ByVal bVal As Boolean) As Boolean
        ' Marks a row as discarded ('Y') or restores it ('N') by 직원번호 without deleting it.
        ' loadSpread직원마스터 then lists the row only under the matching 조건_b폐기여부.
        Dim bReturn As Boolean = True
        Dim strValue As String
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            If bVal = True Then
                strValue = "Y"
            Else
                strValue = "N"
            End If

            setodbcCmd(cmd, dr)

            cmd.CommandText = "update " + TBLNAME_직원마스터 + " set 폐기여부='" + strValue + "'"
            cmd.CommandText = cmd.CommandText + " where 직원번호=?"
            cmd.Parameters.Clear()
            addParam(cmd, str직원번호)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function

    ''' <summary>
    ''' (임시)
    ''' </summary>
    Public Function update사업장코드CASENULL() As Boolean
        ' Gives every row with a NULL or empty 사업장코드 the current g_작업환경.사업장코드 in one UPDATE.
        Dim bReturn As Boolean = True
        Dim strValue As String
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            setodbcCmd(cmd, dr)
            strValue = "update " + TBLNAME_직원마스터 + " set 사업장코드=?"
            strValue = strValue + " where 사업장코드 is null or 사업장코드=''"
            cmd.CommandText = strValue
            cmd.Parameters.Clear()
            addParam(cmd, g_작업환경.사업장코드)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function

    ''' <summary>
    ''' Returns max(ID) + 1; for example, 41 gives 42. On any error it shows the exception and
    ''' returns 0. It creates its command straight from g_odbcConnection, without the g_canDoQuery
    ''' gate.
    ''' </summary>
    Public Function getMaxID직원마스터() As Integer
        Dim bReturn As Boolean = True
        Dim n As Integer
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            cmd = g_odbcConnection.CreateCommand
            cmd.CommandText = "select max(ID) as max_id from " + TBLNAME_직원마스터
            dr = cmd.ExecuteReader

            If dr.HasRows Then
                dr.Read()
                n = CInt(cls공통.checknull(dr.GetValue(dr.GetOrdinal("max_id")), "N")) + 1
            End If
            dr.Close()
            cmd.Dispose()
        Catch ex As Exception
            bReturn = False
            MsgBox(ex.ToString, 16)
        End Try
        If bReturn = False Then
            n = 0
        End If
        If Not dr Is Nothing Then
            If dr.IsClosed = False Then
                dr.Close()
            End If
        End If
        dr = Nothing
        cmd = Nothing

        Return n

    End Function

    ''' <summary>
    ''' Appends the 직원명 of active employees from every 사업장코드 to cb. Existing items are not cleared,
    ''' so calling it twice lists each name twice.
    ''' </summary>
    Public Shared Function load직원목록(ByVal scrid As String, ByRef cb As System.Windows.Forms.ComboBox)
        Dim bReturn As Boolean = True

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Return False
            End If
            setodbcCmd(cmd, dr)

            Dim query As String = "select 직원명 from " + TBLNAME_직원마스터
            query = query + " where 직원재직여부='Y'"
            query = query + " order by 직원명"

            cmd.CommandText = query

            dr = cmd.ExecuteReader

            Do While dr.Read
                cb.Items.Add(cls공통.checknull(dr("직원명"), "S"))
            Loop
            dr.Close()
            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function

    ''' <summary>
    ''' Limited to the current 사업장코드. Each item's value is 사용자아이디. Its display text is 직원명, or
    ''' "직원명=직급명" when bUsePosition is True.
    ''' </summary>
    Public Shared Function load직원목록(ByVal scrid As String, ByRef cb As Infragistics.Win.UltraWinEditors.UltraComboEditor, Optional ByVal bUsePosition As Boolean = False)
        Dim bReturn As Boolean = True

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Return False
            End If
            setodbcCmd(cmd, dr)

            Dim query As String = "select a.사용자아이디, a.직원명, b.직급명" + " from " + TBLNAME_직원마스터 + " a "
            query = query + " left join " + cls직급정보.TBLNAME_직급정보 + " b on a.사업장코드=b.사업장코드 and a.직원직급=b.직급코드"
            query = query + " where a.사업장코드=? and a.직원재직여부='Y'"
            query = query + " order by a.직원명"

            cmd.CommandText = query
            cmd.Parameters.Clear()
            addParam(cmd, g_작업환경.사업장코드)

            dr = cmd.ExecuteReader

            Do While dr.Read
                If bUsePosition Then
                    cb.Items.Add(cls공통.checknull(dr("사용자아이디"), "S"), cls공통.checknull(dr("직원명"), "S") + "=" + cls공통.checknull(dr("직급명"), "S"))
                Else
                    cb.Items.Add(cls공통.checknull(dr("사용자아이디"), "S"), cls공통.checknull(dr("직원명"), "S"))
                End If
            Loop
            dr.Close()
            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function

    ''' <summary>
    ''' The DataAdapter fills a DataTable with the active names of the current 사업장코드. ReDim to the
    ''' row count gives one extra slot. Index 0 is a blank entry and the names start at 1; three
    ''' names give an array of length 4.
    ''' </summary>
    Public Shared Function load직원목록(ByVal scrid As String, ByRef str목록() As String)
        Dim bReturn As Boolean = True

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim adapter As New OdbcDataAdapter

        Dim dt As New DataTable
        Dim drow As DataRow

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Return False
            End If
            setodbcCmd(cmd, dr)

            Dim query As String = "select 직원명 from " + TBLNAME_직원마스터
            query = query + " where 사업장코드=? and 직원재직여부='Y'"
            query = query + " order by 직원명"

            cmd.CommandText = query
            cmd.Parameters.Clear()
            addParam(cmd, g_작업환경.사업장코드)

            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            ReDim str목록(dt.Rows.Count)
            str목록(0) = ""
            For i As Integer = 0 To dt.Rows.Count - 1
                drow = dt.Rows(i)
                str목록(i + 1) = cls공통.checknull(drow("직원명"), "S")
            Next
            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function
    ''' <summary>
    ''' Appends each distinct 직원부서 value once, in code order. It covers every 사업장코드 and includes
    ''' retired and discarded rows. The items are department codes, not 부서명.
    ''' </summary>
    Public Shared Function load부서목록(ByVal scrid As String, ByRef cb As System.Windows.Forms.ComboBox)
        Dim bReturn As Boolean = True

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Return False
            End If
            setodbcCmd(cmd, dr)

            Dim query As String = "select distinct 직원부서  from " + TBLNAME_직원마스터
            query = query + " order by 직원부서"

            cmd.CommandText = query

            dr = cmd.ExecuteReader

            Do While dr.Read
                cb.Items.Add(cls공통.checknull(dr("직원부서"), "S"))
            Loop
            dr.Close()
            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function

End Class
