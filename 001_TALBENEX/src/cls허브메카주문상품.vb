' Stores and edits the product lines of one order in the 허브메카주문상품 table over ODBC, and shows them
' in a FarPoint spread sheet. A line is matched by business code, data kind and order number, plus
' either its product code or, when that code is empty, its maker, name, contract and option.
' write레코드, delete레코드 and the duplicate check all build this same WHERE. The public fields hold
' one line for write레코드, while the 검색조건 fields drive loadSpread, which fills the sheet column by
' column using strFieldList and COL_LIST as parallel lists. Old lines are purged per order, using
' the payment date in the order table.
Option Explicit On

Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Data
Imports ICSharpCode.SharpZipLib.Zip

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing

Public Class cls허브메카주문상품
    ''' <summary>
    ''' Screen id passed to disErrMsg whenever an error message is shown.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "허브메카주문상품"

    Public RecordId As Integer
    Public 사업장코드 As String
    Public 자료종류 As String
    Public 주문번호 As String
    Public 상품코드 As String
    Public 상품제조사 As String
    Public 상품명 As String
    Public 상품약정 As String
    Public 상품옵션 As String
    Public 매입단가 As Double
    Public 단가 As Double
    Public 수량 As Double
    Public 금액 As Double
    Public 부가세포함여부 As String

    ''' <summary>
    ''' Indexed by COL_LIST, so entry j is both sheet column j and the DataRow column read into it.
    ''' 매핑여부 comes from the joined 상품정보 table and ID from the table's identity column, so any
    ''' reorder here must be mirrored in COL_LIST.
    ''' </summary>
    Public strFieldList() As String = {"매핑여부", "상품코드", "상품제조사", "상품명", "상품약정", "상품옵션", "매입단가", "수량", "단가", "금액", "부가세포함여부", "ID"}

    ''' <summary>
    ''' loadSpread reads these search keys, not the record fields above, so a search leaves the line
    ''' being edited untouched.
    ''' </summary>
    Public 검색조건_사업장코드 As String
    Public 검색조건_자료종류 As String
    Public 검색조건_주문번호 As String

    ''' <summary>
    ''' Row count of the last loadSpread; it is set to 0 before the query, so it stays 0 if the
    ''' query fails.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id

        initData() ''class변수 초기화
    End Sub

#Region "COL_LIST enum"
    ''' <summary>
    ''' Sheet column positions; 매핑여부 at 0 through Id at 11 match the positions in strFieldList.
    ''' </summary>
    Enum COL_LIST

        매핑여부 = 0
        상품코드
        상품제조사
        상품명
        상품약정
        상품옵션
        매입단가
        수량
        단가
        금액
        부가세포함여부
        Id
        ''' <summary>
        ''' COUNT equals the number of columns (12) and bounds the column loop in loadSpread.
        ''' </summary>
        COUNT
    End Enum
#End Region

    ''' <summary>
    ''' Widths passed to EStr in validate레코드; each equals the width declared in createDB테이블, e.g.
    ''' 상품명 255 and 자료종류 2.
    ''' </summary>
    Enum FLD_LEN
        사업장코드 = 10
        자료종류 = 2
        주문번호 = 64
        상품코드 = 32
        상품제조사 = 32
        상품명 = 255
        상품약정 = 32
        상품옵션 = 128
        부가세포함여부 = 1
    End Enum

    ''' <summary>
    ''' Defaults for a new line: the business code comes from the current work environment, 수량 is 1
    ''' rather than 0, and the VAT flag is "Y" to match the column default. All other text is empty
    ''' and the money fields are zero.
    ''' </summary>
    Public Sub initData()
        With Me
            .RecordId = 0
            .사업장코드 = g_작업환경.사업장코드
            .자료종류 = ""
            .주문번호 = ""
            .상품코드 = ""
            .상품제조사 = ""
            .상품명 = ""
            .상품약정 = ""
            .상품옵션 = ""
            .매입단가 = 0
            .수량 = 1
            .단가 = 0
            .금액 = 0
            .부가세포함여부 = "Y"
        End With
    End Sub

    Public Shared TBLNAME_허브메카주문상품 As String = "허브메카주문상품"

    ''' <summary>
    ''' ODBC uses positional ? markers, so each value is bound in call order and the returned "?"
    ''' must be concatenated at the same point. Calls therefore have to follow the left-to-right
    ''' order of markers. Nothing is bound as "" so it compares and inserts like the NOT NULL
    ''' default ''.
    ''' </summary>
    Private Shared Function addSqlParam(ByVal cmd As OdbcCommand, ByVal value As String) As String
        If value Is Nothing Then value = ""
        cmd.Parameters.AddWithValue("?", value)
        Return "?"
    End Function

    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses. Any error while building or running CREATE
    ''' TABLE is caught and ignored, so the result stays True.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim reader As OdbcDataReader
        Dim strSQL As String

        createDB테이블 = True

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call cls데이터테이블.initFirst()

            Call setodbcCmd(cmd, reader)

            strSQL = "CREATE TABLE " & TBLNAME_허브메카주문상품
            strSQL = strSQL & "("
            ' MySQL gets AUTO_INCREMENT and every other DB type gets IDENTITY(1,1); either way the
            ' INSERT omits ID and the database numbers the lines.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            ' The current business code becomes the column default, with single quotes doubled so
            ' a code like A'B is written as A''B and stays a valid literal.
            strSQL = strSQL & "사업장코드         varchar(10) NOT NULL DEFAULT '" & Replace(g_작업환경.사업장코드, "'", "''") & "' ,"
            strSQL = strSQL & "자료종류           char(02)        NOT NULL default '',"
            strSQL = strSQL & "주문번호           varchar(64)     NOT NULL default '',"
            strSQL = strSQL & "상품코드           varchar(32)     NOT NULL default '',"
            strSQL = strSQL & "상품제조사         varchar(32)     NOT NULL default '',"
            strSQL = strSQL & "상품명             varchar(255)    NOT NULL default '',"
            strSQL = strSQL & "상품약정           varchar(32)     NOT NULL default '',"
            strSQL = strSQL & "상품옵션           varchar(128)    NOT NULL default '',"
            ' g_strFloat is appended with no comma of its own, so its text must carry both the
            ' numeric type and the separator before the next column.
            strSQL = strSQL & "매입단가           " & g_strFloat
            strSQL = strSQL & "수량               " & g_strFloat
            strSQL = strSQL & "단가               " & g_strFloat
            strSQL = strSQL & "금액               " & g_strFloat
            strSQL = strSQL & "부가세포함여부     char(1) null default 'Y',"
            ' ID is in the key so that lines with an empty 상품코드, which write레코드 tells apart by
            ' maker, name, contract and option, each get a row.
            ' The key is composite, so ID gets its own unique constraint; loadSpread orders by it
            ' to show lines in the order they were added.
            strSQL = strSQL & "constraint p1_허브메카주문상품 primary key (사업장코드, 자료종류,주문번호,상품코드, ID),"
            strSQL = strSQL & "constraint u1_허브메카주문상품 unique (id)"
            strSQL = strSQL & ") " & g_strCHARSET

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        Call resetodbcCmd(cmd, reader)
    End Function

    ''' <summary>
    ''' Passes each text field through EStr with its FLD_LEN width so stored values fit the column
    ''' sizes; the numeric fields are left as they are.
    ''' </summary>
    Public Sub validate레코드()
        With Me
            .사업장코드 = EStr(.사업장코드, FLD_LEN.사업장코드)
            .자료종류 = EStr(.자료종류, FLD_LEN.자료종류)
            .주문번호 = EStr(.주문번호, FLD_LEN.주문번호)
            .상품코드 = EStr(.상품코드, FLD_LEN.상품코드)
            .상품제조사 = EStr(.상품제조사, FLD_LEN.상품제조사)
            .상품명 = EStr(.상품명, FLD_LEN.상품명)
            .상품약정 = EStr(.상품약정, FLD_LEN.상품약정)
            .상품옵션 = EStr(.상품옵션, FLD_LEN.상품옵션)
            .부가세포함여부 = EStr(.부가세포함여부, FLD_LEN.부가세포함여부)
        End With
    End Sub

    ''' <summary>
    ''' Saves the current line after a SELECT checks whether a matching line exists. With 추가 and a
    ''' match, it throws when b중복오류표시 is True (the Catch shows the message and returns False);
    ''' otherwise it returns True without writing. With no match it INSERTs, whatever str기록방법 says.
    ''' With another 기록방법 and a match, it UPDATEs only the prices, quantity, amount and VAT flag.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        write레코드 = False

        Dim cmd As OdbcCommand = Nothing : Dim reader As OdbcDataReader = Nothing
        Dim strSQL As String = ""
        Dim b레코드없음 As Boolean = False

        '@@@ 동일자료 존재 여부 검토

        Try

            ' Widths are applied before matching, so the lookup uses the same values that will be
            ' stored.
            Call validate레코드()

            Call setodbcCmd(cmd, reader)

            cmd.Parameters.Clear()
            strSQL = "SELECT 상품코드 FROM " & TBLNAME_허브메카주문상품
            strSQL = strSQL & " WHERE 사업장코드=" & addSqlParam(cmd, 사업장코드)
            strSQL = strSQL & " and 자료종류=" & addSqlParam(cmd, 자료종류)
            strSQL = strSQL & " AND 주문번호=" & addSqlParam(cmd, 주문번호)
            ' Both branches compare 상품코드, and only an empty code adds the descriptive columns. For
            ' example, two lines with 상품코드 "" and names "운반비" and "추가금" stay separate, while two
            ' lines with code "P1" match whatever their names.
            If 상품코드 <> "" Then
                strSQL = strSQL & " and 상품코드=" & addSqlParam(cmd, 상품코드)
            Else
                strSQL = strSQL & " and 상품코드=" & addSqlParam(cmd, 상품코드)
                strSQL = strSQL & " and 상품제조사=" & addSqlParam(cmd, 상품제조사)
                strSQL = strSQL & " and 상품명=" & addSqlParam(cmd, 상품명)
                strSQL = strSQL & " and 상품약정=" & addSqlParam(cmd, 상품약정)
                strSQL = strSQL & " and 상품옵션=" & addSqlParam(cmd, 상품옵션)
            End If
            cmd.CommandText = strSQL

            reader = cmd.ExecuteReader()
            ' Only existence matters; the selected 상품코드 is never read.
            b레코드없음 = True
            If reader.HasRows Then
                b레코드없음 = False
            End If
            reader.Close()

            ' The SELECT's bound values must be cleared before the write builds its own ? list on
            ' the same command.
            cmd.Parameters.Clear()

            If str기록방법 = cls기록종류.추가 And b레코드없음 = False Then
                ''자료가 존재하는 경우
                If b중복오류표시 Then
                    If 상품코드 <> "" Then
                        Throw New Exception("자료종류[" & 자료종류 & "], 주문번호[" & 주문번호 & "], 상품코드[" & 상품코드 & "], 상품명[" & 상품명 & "]이 이미 존재하여" & vbNewLine & "자료를 추가할 수 없습니다")
                    Else
                        Throw New Exception("자료종류[" & 자료종류 & "], 주문번호[" & 주문번호 & "], 상품코드[" & 상품코드 & "]" & _
                                                     ", 상품제조사[" & 상품제조사 & "]" & _
                                                     ", 상품명[" & 상품명 & "]" & _
                                                     ", 상품약정[" & 상품약정 & "]" & _
                                                     ", 상품옵션[" & 상품옵션 & "]" & _
                                                     "이 이미 존재하여" & vbNewLine & "자료를 추가할 수 없습니다")
                    End If
                Else
                    write레코드 = True
                    ' Exit Try skips the write, but the function still reaches the final
                    ' resetodbcCmd.
                    Exit Try
                End If
            ElseIf b레코드없음 Then
                ''자료가 존재 하지 않는 경우

                strSQL = "INSERT INTO " & TBLNAME_허브메카주문상품
                ' ID is left out so the database assigns it.
                strSQL = strSQL & "(사업장코드,자료종류,주문번호, 상품코드, 상품제조사, 상품명, 상품약정, 상품옵션, 매입단가, 수량, 단가, 금액, 부가세포함여부"
                strSQL = strSQL & ")"
                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & " " & addSqlParam(cmd, 사업장코드)
                strSQL = strSQL & "," & addSqlParam(cmd, 자료종류)
                strSQL = strSQL & "," & addSqlParam(cmd, 주문번호)
                strSQL = strSQL & "," & addSqlParam(cmd, 상품코드)
                strSQL = strSQL & "," & addSqlParam(cmd, 상품제조사)
                strSQL = strSQL & "," & addSqlParam(cmd, 상품명)
                strSQL = strSQL & "," & addSqlParam(cmd, 상품약정)
                strSQL = strSQL & "," & addSqlParam(cmd, 상품옵션)

                ' The four numbers go into the SQL text via CStr rather than being bound. They add
                ' no ? markers, so the parameter order is that of the text fields alone.
                strSQL = strSQL & "," & CStr(매입단가)
                strSQL = strSQL & "," & CStr(수량)
                strSQL = strSQL & "," & CStr(단가)
                strSQL = strSQL & "," & CStr(금액)

                strSQL = strSQL & "," & addSqlParam(cmd, 부가세포함여부)

                strSQL = strSQL & ")"
            Else
                strSQL = "UPDATE " & TBLNAME_허브메카주문상품
                strSQL = strSQL & " SET"
                ' Key and descriptive columns are not changed; they appear only in the WHERE to
                ' find the line.
                strSQL = strSQL & " 매입단가=" & CStr(매입단가)
                strSQL = strSQL & ",수량=" & CStr(수량)
                strSQL = strSQL & ",단가=" & CStr(단가)
                strSQL = strSQL & ",금액=" & CStr(금액)
                strSQL = strSQL & ",부가세포함여부=" & addSqlParam(cmd, 부가세포함여부)
                strSQL = strSQL & " WHERE 사업장코드=" & addSqlParam(cmd, 사업장코드)
                strSQL = strSQL & " and 자료종류=" & addSqlParam(cmd, 자료종류)
                strSQL = strSQL & " AND 주문번호=" & addSqlParam(cmd, 주문번호)
                ' Same match as the existence check, so the UPDATE hits the row the SELECT found.
                If 상품코드 <> "" Then
                    strSQL = strSQL & " and 상품코드=" & addSqlParam(cmd, 상품코드)
                Else
                    strSQL = strSQL & " and 상품코드=" & addSqlParam(cmd, 상품코드)
                    strSQL = strSQL & " and 상품제조사=" & addSqlParam(cmd, 상품제조사)
                    strSQL = strSQL & " and 상품명=" & addSqlParam(cmd, 상품명)
                    strSQL = strSQL & " and 상품약정=" & addSqlParam(cmd, 상품약정)
                    strSQL = strSQL & " and 상품옵션=" & addSqlParam(cmd, 상품옵션)
                End If
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            write레코드 = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, reader)
            write레코드 = False

            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, reader)
    End Function

    ''' <summary>
    ''' Deletes lines using the same matching rule as write레코드. When str상품코드 is empty and the
    ''' optional arguments are omitted, only lines whose maker, name, contract and option are all
    ''' empty are deleted.
    ''' </summary>
    Public Function delete레코드(ByVal str사업장코드 As String, _
                                    ByVal str자료종류 As String, _
                                    ByVal str주문번호 As String, _
                                    ByVal str상품코드 As String, _
                                    Optional ByVal str상품제조사 As String = "", _
                                    Optional ByVal str상품명 As String = "", _
                                    Optional ByVal str상품약정 As String = "", _
                                    Optional ByVal str상품옵션 As String = "") As Boolean

        Dim strSQL As String
        Dim b레코드없음 As Boolean = False
        Dim cmd As OdbcCommand : Dim reader As OdbcDataReader 'reader

        delete레코드 = False

        Try
            Call setodbcCmd(cmd, reader)

            cmd.Parameters.Clear()
            strSQL = "DELETE FROM " & TBLNAME_허브메카주문상품
            strSQL = strSQL & " WHERE 사업장코드=" & addSqlParam(cmd, str사업장코드)
            strSQL = strSQL & " and 자료종류=" & addSqlParam(cmd, str자료종류)
            strSQL = strSQL & " AND 주문번호=" & addSqlParam(cmd, str주문번호)
            If str상품코드 <> "" Then
                strSQL = strSQL & " and 상품코드=" & addSqlParam(cmd, str상품코드)
            Else
                strSQL = strSQL & " and 상품코드=" & addSqlParam(cmd, str상품코드)
                strSQL = strSQL & " and 상품제조사=" & addSqlParam(cmd, str상품제조사)
                strSQL = strSQL & " and 상품명=" & addSqlParam(cmd, str상품명)
                strSQL = strSQL & " and 상품약정=" & addSqlParam(cmd, str상품약정)
                strSQL = strSQL & " and 상품옵션=" & addSqlParam(cmd, str상품옵션)
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            delete레코드 = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, reader)
            delete레코드 = False

            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, reader)
    End Function

    ''' <summary>
    ''' Removes the product lines of every order whose 결제일 lies strictly between '1800-01-01' and
    ''' dt기준일자, one DELETE per order number. Errors are rethrown to the caller rather than shown
    ''' here. With no matching order it deletes nothing and returns True.
    ''' </summary>
    Public Function delete레코드BY주문서(ByVal dt기준일자 As Date) As Boolean
        delete레코드BY주문서 = True

        Dim cmd As OdbcCommand : Dim reader As OdbcDataReader 'reader
        Dim strSQL As String
        Dim da As New OdbcDataAdapter
        Dim dr As DataRow
        Dim dt As DataTable = New DataTable
        Dim FID_D As Boolean = False

        Try
            Call setodbcCmd(cmd, reader)

            cmd.Parameters.Clear()
            ' Filters by the work environment's business code, not this instance's 사업장코드.
            strSQL = "SELECT 주문번호 FROM " & cls허브메카주문서.TBLNAME_허브메카주문서
            strSQL = strSQL & " WHERE 사업장코드=" & addSqlParam(cmd, g_작업환경.사업장코드)
            strSQL = strSQL & " and 결제일 > '1800-01-01' and 결제일 < " & getStrDate(dt기준일자, True)

            cmd.CommandText = strSQL
            da.SelectCommand = cmd
            da.Fill(dt)

            Dim i As Integer
            For i = 0 To dt.Rows.Count - 1
                dr = dt.Rows(i)
                ' Bound values are cleared on each pass because the same command is reused for
                ' every order.
                cmd.Parameters.Clear()
                strSQL = "DELETE FROM " & TBLNAME_허브메카주문상품
                strSQL = strSQL & " WHERE"
                strSQL = strSQL & " 사업장코드=" & addSqlParam(cmd, g_작업환경.사업장코드)
                ' No 자료종류 filter, so lines of every data kind under that order number are removed.
                strSQL = strSQL & " and 주문번호=" & addSqlParam(cmd, checknull(dr("주문번호"), "S"))

                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Next
            dt.Clear()

        Catch ex As Exception
            delete레코드BY주문서 = False

            Call resetodbcCmd(cmd, reader)
            ' The caught exception is wrapped by its full ToString text, so the caller gets its
            ' stack trace in the message rather than as InnerException.
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, reader)
    End Function


    ''' <summary>
    ''' spread기준으로 자료읽음.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FpSpread) As Boolean
        ' Fills the sheet with the lines matching the three 검색조건 fields, in ID order, and returns
        ' True on success. On error the message is shown and False is returned.
        loadSpread = False

        Dim cmd As OdbcCommand : Dim reader As OdbcDataReader 'reader
        Dim strSQL As String, strData As String
        Dim da As New OdbcDataAdapter
        Dim dr As DataRow
        Dim dt As DataTable = New DataTable
        Dim i As Integer, j As Integer, n이자료위치 As Integer

        Try
            Call setodbcCmd(cmd, reader)

            Me.검색결과_n자료개수 = 0

            With spread
                ' Rows are cleared first, so a failed query leaves an empty sheet rather than the
                ' previous order's lines.
                .ActiveSheet.RowCount = 0

            End With

            ''#### SELECT Field 기재 순서 변경시 아래 COL_LIST enum 확인 필요!!
            cmd.Parameters.Clear()
            strSQL = "SELECT A.*, B.매핑여부 FROM " & TBLNAME_허브메카주문상품 & " A"
            ' LEFT JOIN keeps lines with no 상품정보 row; their 매핑여부 is NULL and shows as False.
            strSQL = strSQL & " LEFT JOIN " & cls허브메카상품정보.TBLNAME_허브메카상품정보 & " B ON A.상품코드=B.상품코드"
            strSQL = strSQL & " WHERE A.사업장코드=" & addSqlParam(cmd, Me.검색조건_사업장코드)
            strSQL = strSQL & " AND A.자료종류=" & addSqlParam(cmd, Me.검색조건_자료종류)
            strSQL = strSQL & " AND A.주문번호=" & addSqlParam(cmd, Me.검색조건_주문번호)
            strSQL = strSQL & " ORDER BY A.ID"
            cmd.CommandText = strSQL
            da.SelectCommand = cmd
            da.Fill(dt)

            Me.검색결과_n자료개수 = dt.Rows.Count

            With spread.ActiveSheet
                ' Rows are sized to the result before filling.
                .RowCount = dt.Rows.Count
                n이자료위치 = 0
                For i = 0 To dt.Rows.Count - 1
                    dr = dt.Rows(i)
                    If n이자료위치 >= .RowCount Then
                        .AddRows(n이자료위치, 1)
                    End If

                    ' j is both the sheet column and the index into strFieldList, so each cell
                    ' reads the field at the same position.
                    For j = 0 To COL_LIST.COUNT - 1
                        strData = ""

                        Select Case j

                            Case COL_LIST.상품명
                                If strFieldList(j) <> "" Then
                                    ''@@@ 정상적인 상품코드가 아닌 경우 색깔 다르게 표시
                                    strData = checknull(dr(strFieldList(j)), "S")

                                    Select Case strData
                                        ' These four exact names colour the whole row green; rows
                                        ' with other names keep the default colour.
                                        Case "운반비", "추가금", "적립금", "할인쿠폰"
                                            .Rows(n이자료위치).ForeColor = Color.Green
                                    End Select
                                End If

                            ' The flag is trimmed and compared case-insensitively: "Y" or "y"
                            ' gives "True", and anything else, including NULL from the join, gives
                            ' "False". The value is set as Formula here and as Text below.
                            Case COL_LIST.부가세포함여부, COL_LIST.매핑여부
                                strData = Trim(checknull(dr(strFieldList(j)), "S"))

                                If strData.ToUpper = "Y" Then
                                    strData = "True"
                                Else
                                    strData = "False"
                                End If

                                .Cells(n이자료위치, j).Formula = strData

                            ' Quantity, unit price and amount each use their own formatter, while
                            ' 매입단가 falls to Case Else and shows the raw field text.
                            Case COL_LIST.수량
                                strData = format_internal_qty(CDbl(checknull(dr(strFieldList(j)), "D")))

                            Case COL_LIST.단가
                                strData = format_internal_price(CDbl(checknull(dr(strFieldList(j)), "D")))

                            Case COL_LIST.금액
                                strData = format_internal(CDbl(checknull(dr(strFieldList(j)), "D")))

                            Case Else
                                If strFieldList(j) <> "" Then
                                    strData = checknull(dr(strFieldList(j)), "S")
                                End If

                        End Select
                        ' Every column, the flag columns included, ends here with its Text set to
                        ' strData.
                        .Cells(n이자료위치, j).Text = strData
                    Next

                    n이자료위치 = n이자료위치 + 1
                Next
            End With

            dt.Clear()

            loadSpread = True

        Catch ex As Exception
            Call resetodbcCmd(cmd, reader)

            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, reader)

    End Function

    Private Sub assignToSaleItem(ByRef sale_item As clsSaleItem)

    End Sub

End Class
