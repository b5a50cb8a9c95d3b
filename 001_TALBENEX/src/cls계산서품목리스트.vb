' Maps one line item of a statement to a table row keyed by registration date, registration number
' and item order, and moves those rows between the object's public fields, the table,
' caller-supplied arrays and a FarPoint spreadsheet. A caller sets 등록일자 and 등록번호, and also 품목순서
' for single-row work, before calling write레코드, read레코드 or exist레코드BY품목순서. When adding with a 품목순서
' of 0, write레코드 first asks get신규품목순서 for the next order. Each database method borrows a command
' and reader through DatabaseManager.setodbcCmd and hands them back through resetodbcCmd.
' create계산서품목리스트 builds the table and its two indexes, using AUTO_INCREMENT under MySQL and
' IDENTITY otherwise.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports Microsoft.Win32

Public Class cls계산서품목리스트
    ''' <summary>
    ''' Every query in the class takes its table name from this shared value, so changing it
    ''' redirects all reads and writes; only the delete and exist methods may prefix it with a
    ''' database and owner.
    ''' </summary>
    Public Shared TBLNAME_계산서품목리스트 As String = "계산서품목리스트"

    ''' <summary>
    ''' Puts the key fields in their empty state (date 0001-01-01, number and order 0) before
    ''' clearing the data fields; a 품목순서 left at 0 makes write레코드 allocate one on insert.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        ID = 0
        등록일자 = Date.Parse("0001-01-01")
        등록번호 = 0
        품목순서 = 0

        initData()
    End Sub

    ''' <summary>
    ''' Resets only the non-key fields, leaving ID, 등록일자, 등록번호 and 품목순서 untouched. This lets read레코드
    ''' and load품목리스트 call it after the key is set without losing the row they are about to look up.
    ''' </summary>
    Public Sub initData()
        공급년월일 = ""
        월일 = ""
        품목명 = ""
        규격 = ""
        수량 = 0
        단가 = 0
        공급가액 = 0
        세액 = 0
        비고 = ""
        등록시간 = Date.Parse("0001-01-01")
        등록자 = ""
        날짜일련번호_SeqID = ""
        날짜일련번호_DetailSeqID = ""
    End Sub

    ''' <summary>
    ''' Returns False only when DatabaseManager refuses queries. Any exception raised while creating
    ''' the table or its indexes is caught without a message, and the function then returns True.
    ''' </summary>
    Public Shared Function create계산서품목리스트(ByVal scrid As String) As Boolean
        create계산서품목리스트 = True

        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing

        Try
            ' The query check comes first, so on refusal no command is borrowed and nothing needs
            ' resetting before the early return.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Return False
            End If

            Dim strSQL As String

            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)

            strSQL = "CREATE TABLE " & TBLNAME_계산서품목리스트

            strSQL &= "("
            ' Only the ID column's auto-numbering syntax differs between engines; the rest of the
            ' column list is shared.
            If g_작업환경.isDB_MYSQL() Then
                strSQL &= "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL &= "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL &= "사업장코드     VARCHAR (10)    NULL ,"
            strSQL &= "등록일자       DATETIME        NOT NULL,"
            strSQL &= "등록번호       INTEGER         NOT NULL,"
            strSQL &= "날짜일련번호_SeqID         VARCHAR(21) NOT NULL,"
            strSQL &= "날짜일련번호_DetailSeqID   VARCHAR(21) NOT NULL,"
            strSQL &= "품목순서       INTEGER NOT NULL,"

            strSQL &= "공급년월일     VARCHAR(8),"
            strSQL &= "월일           VARCHAR(4),"
            strSQL &= "품목명         VARCHAR(128),"
            strSQL &= "규격           VARCHAR(128),"
            ' These lines append no comma of their own, because the next column name follows
            ' directly. Each DatabaseManager type string must therefore carry the column type and
            ' its trailing separator.
            strSQL &= "수량           " & DatabaseManager.g_strFloatQty
            strSQL &= "단가           " & DatabaseManager.g_strFloat
            strSQL &= "공급가액       " & DatabaseManager.g_strFloat
            strSQL &= "세액           " & DatabaseManager.g_strFloat
            strSQL &= "비고           VARCHAR(128),"

            strSQL &= "등록시간       DATETIME NULL,"
            strSQL &= "등록자         VARCHAR(32),"

            ' Two items of one statement can't share an order because date, number and order form
            ' the key, while ID is kept unique as a separate handle.
            strSQL &= "CONSTRAINT 계산서품목리스트_PK PRIMARY KEY (등록일자,등록번호,품목순서),"
            strSQL &= "CONSTRAINT 계산서품목리스트_U1 UNIQUE (ID)"

            ' The engine-specific charset clause goes after the closing parenthesis of the column
            ' list.
            strSQL &= ")" & DatabaseManager.g_strCHARSET

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            ' The two SeqID columns get their own indexes so rows can be found by those values
            ' without the date, number and order key.
            strSQL = "CREATE INDEX 계산서품목리스트_IDX1 ON " & TBLNAME_계산서품목리스트 & " (날짜일련번호_SeqID)"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            strSQL = "CREATE INDEX 계산서품목리스트_IDX2 ON " & TBLNAME_계산서품목리스트 & " (날짜일련번호_DetailSeqID)"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' This reset runs after the caught exceptions too, because the empty Catch falls through
        ' to it.
        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
    End Function
    ''' <summary>
    ''' Sets 품목순서 to one more than the highest order stored for this object's date and number. For
    ''' example, stored orders 1, 2 and 5 give 6. An aggregate without GROUP BY returns one row even
    ''' when no items exist, so the read happens and its NULL maximum goes through checknull before
    ''' CInt. On failure it returns False and shows the message through disErrMsg.
    ''' </summary>
    Public Function get신규품목순서(ByVal scrid As String) As Boolean
        get신규품목순서 = True

        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing

        Try
            품목순서 = 0
            Dim strSQL As String

            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)

            strSQL = "select max(품목순서) as max_품목순서 from " & TBLNAME_계산서품목리스트
            ' The date literal comes from ToShortDateString, so its format follows the current
            ' culture, and DATE_QT supplies the quote around it. read레코드, load품목리스트 and loadspread
            ' build the same clause, while delete and exist use cls공통.getStrDate instead.
            strSQL &= " where 등록일자=" & DatabaseManager.DATE_QT & Me.등록일자.ToShortDateString & DatabaseManager.DATE_QT
            strSQL &= " and 등록번호=" & CStr(Me.등록번호)
            odbcCmd.CommandText = strSQL
            dtrResult = odbcCmd.ExecuteReader
            Dim nMax As Integer = 0
            If dtrResult.HasRows Then
                dtrResult.Read()
                nMax = CInt(cls공통.checknull(dtrResult.Item("max_품목순서"), "N"))
            End If
            dtrResult.Close()

            nMax = nMax + 1
            품목순서 = nMax

        Catch ex As Exception
            get신규품목순서 = False

            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
    End Function

    ''' <summary>
    ''' Adds one positional ODBC parameter and sends Nothing as an empty string. ODBC binds "?"
    ''' markers in the order the parameters were added, not by name, so calls must follow the order
    ''' of the markers in the SQL text.
    ''' </summary>
    Private Shared Sub addStrParam(ByVal cmd As OdbcCommand, ByVal value As String)
        cmd.Parameters.AddWithValue("?", If(value Is Nothing, "", value))
    End Sub

    ''' <summary>
    ''' Stamps the registration time and user, then inserts or updates this item according to
    ''' str기록방법, which is 추가 or 갱신 from DatabaseManager.cls기록종류. It returns False when the server
    ''' can't be queried or a new order can't be obtained. Any other error is rethrown as a new
    ''' Exception that carries the full text of the original.
    ''' </summary>
    Public Function write레코드(ByVal scrid As String, ByVal str기록방법 As String) As Boolean
        write레코드 = True

        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing

        Try
            ' The check runs before a command is borrowed, so returning here needs no reset.
            write레코드 = DatabaseManager.g_canDoQuery(scrid)
            If Not write레코드 Then
                MsgBox("DB 서버에 연결을 시도하였으나 실패하였습니다." & vbNewLine & _
                        "네트웍에 문제가 발생되었거나 DB서버가 응답이 없을 수 있습니다." & vbNewLine & _
                        "네트웍에 문제가 없는지 점검하신 후 다시 시도하여 주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                Return False
            End If

            Dim strSQL As String

            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)

            ' The time and user are written to the object before the SQL is built, so they change
            ' even if the statement later fails.
            Me.등록시간 = Date.Now
            Me.등록자 = g_작업환경.작업자아이디

            ' Cleared so that exactly this statement's eight string values are bound to its eight
            ' markers.
            odbcCmd.Parameters.Clear()

            Select Case str기록방법
                Case DatabaseManager.cls기록종류.추가
                    ' An order of 0 means none is assigned yet. If allocation fails, Exit Try
                    ' skips the insert, and the reset after End Try still runs before False is
                    ' returned.
                    If Me.품목순서 = 0 Then
                        write레코드 = get신규품목순서(scrid)
                        If write레코드 = False Then
                            Exit Try
                        End If
                    End If

                    strSQL = "insert into " & TBLNAME_계산서품목리스트
                    strSQL &= "(등록일자, 등록번호, 품목순서, 공급년월일, 월일, 품목명,"
                    strSQL &= "규격, 수량, 단가, 공급가액, 세액,"
                    strSQL &= "비고, 등록시간, 등록자, 날짜일련번호_SeqID, 날짜일련번호_DetailSeqID)"
                    strSQL &= "values ("

                    strSQL &= DatabaseManager.DATE_QT & Me.등록일자.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL &= "," & CStr(Me.등록번호)
                    strSQL &= "," & CStr(Me.품목순서)
                    ' These four markers take 공급년월일, 월일, 품목명 and 규격, the first four addStrParam
                    ' calls below.
                    strSQL &= ",?"
                    strSQL &= ",?"
                    strSQL &= ",?"
                    strSQL &= ",?"
                    ' The numeric columns are written into the SQL text with CStr rather than
                    ' bound as parameters.
                    strSQL &= "," & CStr(Me.수량)
                    strSQL &= "," & CStr(Me.단가)
                    strSQL &= "," & CStr(Me.공급가액)
                    strSQL &= "," & CStr(Me.세액)

                    strSQL &= ",?"
                    ' Format "u" gives the sortable year-month-day hour:minute:second pattern with
                    ' a trailing Z and does no time-zone conversion. Removing the Z leaves local
                    ' time in a form the DATETIME column accepts.
                    strSQL &= "," & DatabaseManager.DATE_QT & Me.등록시간.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                    strSQL &= ",?"
                    strSQL &= ",?"
                    strSQL &= ",?"

                    strSQL &= ")"

                    ' The order here must match the markers above: the four text columns first,
                    ' then 비고, 등록자, SeqID and DetailSeqID.
                    addStrParam(odbcCmd, Me.공급년월일)
                    addStrParam(odbcCmd, Me.월일)
                    addStrParam(odbcCmd, Me.품목명)
                    addStrParam(odbcCmd, Me.규격)
                    addStrParam(odbcCmd, Me.비고)
                    addStrParam(odbcCmd, Me.등록자)
                    addStrParam(odbcCmd, Me.날짜일련번호_SeqID)
                    addStrParam(odbcCmd, Me.날짜일련번호_DetailSeqID)

                Case DatabaseManager.cls기록종류.갱신
                    ' An update needs a full key. These exceptions are caught below and rethrown
                    ' wrapped, so the caller gets an exception rather than False.
                    If Me.등록번호 = 0 Then
                        Throw New Exception("등록번호가 0인 경우 자료는 갱신기록할 수 없습니다.")
                    End If
                    If Me.품목순서 = 0 Then
                        Throw New Exception("품목순서가 0인 경우 자료는 갱신기록할 수 없습니다.")
                    End If

                    ' Rewrites every data column and both SeqID columns of the row chosen by date,
                    ' number and order; the key columns themselves are never changed.
                    strSQL = "update " & TBLNAME_계산서품목리스트
                    strSQL &= " set 공급년월일=?"
                    strSQL &= " , 월일=?"
                    strSQL &= " , 품목명=?"
                    strSQL &= " , 규격=?"
                    strSQL &= " , 수량=" & CStr(Me.수량)
                    strSQL &= " , 단가=" & CStr(Me.단가)
                    strSQL &= " , 공급가액=" & CStr(Me.공급가액)
                    strSQL &= " , 세액=" & CStr(Me.세액)

                    strSQL &= " , 비고=?"

                    strSQL &= " , 등록시간=" & DatabaseManager.DATE_QT & Me.등록시간.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                    strSQL &= " , 등록자=?"

                    strSQL &= " , 날짜일련번호_SeqID=?"
                    strSQL &= " , 날짜일련번호_DetailSeqID=?"

                    strSQL &= " where 등록일자=" & DatabaseManager.DATE_QT & Me.등록일자.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL &= " and 등록번호=" & CStr(Me.등록번호)
                    strSQL &= " and 품목순서=" & CStr(Me.품목순서)

                    ' The same eight parameters as the insert, in the order of the markers in the
                    ' SET clause.
                    addStrParam(odbcCmd, Me.공급년월일)
                    addStrParam(odbcCmd, Me.월일)
                    addStrParam(odbcCmd, Me.품목명)
                    addStrParam(odbcCmd, Me.규격)
                    addStrParam(odbcCmd, Me.비고)
                    addStrParam(odbcCmd, Me.등록자)
                    addStrParam(odbcCmd, Me.날짜일련번호_SeqID)
                    addStrParam(odbcCmd, Me.날짜일련번호_DetailSeqID)

                ' Any value other than the two record kinds stops before SQL is run.
                Case Else
                    Throw New Exception("기록방법을 지정하지 않았습니다.")
            End Select
            ' Both branches leave their text in strSQL and are executed by this one call.
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()


        Catch ex As Exception
            ' The reset happens here because Throw leaves the function before the reset after End
            ' Try can run. read레코드, delete, exist, load품목리스트 and loadspread follow the same
            ' pattern.
            write레코드 = False

            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
    End Function

    Public Sub init레코드()
        initData()
    End Sub
    ''' <summary>
    ''' Loads the row that matches date, number and order into this object's fields. When nothing
    ''' matches, the data fields stay cleared and the function still returns True, so True alone
    ''' does not show that a row was found; exist레코드BY품목순서 answers that.
    ''' </summary>
    Public Function read레코드(ByVal scrid As String) As Boolean
        read레코드 = True

        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing

        Try
            Dim strSQL, strDate As String

            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)

            strSQL = "select * from " & TBLNAME_계산서품목리스트
            strSQL &= " where 등록일자=" & DatabaseManager.DATE_QT & Me.등록일자.ToShortDateString & DatabaseManager.DATE_QT
            strSQL &= " and 등록번호=" & CStr(Me.등록번호)
            strSQL &= " and 품목순서=" & CStr(Me.품목순서)
            odbcCmd.CommandText = strSQL
            dtrResult = odbcCmd.ExecuteReader

            ' Clearing after the query runs but before the read means a missing row leaves
            ' defaults rather than values from an earlier record.
            init레코드()

            If dtrResult.HasRows Then
                dtrResult.Read()

                Me.ID = CInt(cls공통.checknull(dtrResult.Item("ID"), "N"))

                Me.공급년월일 = cls공통.checknull(dtrResult.Item("공급년월일"), "S")

                Me.월일 = cls공통.checknull(dtrResult.Item("월일"), "S")

                Me.품목명 = cls공통.checknull(dtrResult.Item("품목명"), "S")

                Me.규격 = cls공통.checknull(dtrResult.Item("규격"), "S")

                Me.수량 = CDbl(cls공통.checknull(dtrResult.Item("수량"), "D"))

                Me.단가 = CDbl(cls공통.checknull(dtrResult.Item("단가"), "D"))

                Me.공급가액 = CDbl(cls공통.checknull(dtrResult.Item("공급가액"), "D"))

                Me.세액 = CDbl(cls공통.checknull(dtrResult.Item("세액"), "D"))

                Me.비고 = cls공통.checknull(dtrResult.Item("비고"), "S")

                ' 등록시간 is read as text and parsed only when it isn't blank. A NULL time keeps the
                ' 0001-01-01 set by initData.
                strDate = Trim(cls공통.checknull(dtrResult.Item("등록시간"), "S"))
                If strDate <> "" Then
                    Me.등록시간 = Date.Parse(strDate)
                End If
                Me.등록자 = cls공통.checknull(dtrResult.Item("등록자"), "S")

                Me.날짜일련번호_SeqID = cls공통.checknull(dtrResult.Item("날짜일련번호_SeqID"), "S")
                Me.날짜일련번호_DetailSeqID = cls공통.checknull(dtrResult.Item("날짜일련번호_DetailSeqID"), "S")

            End If

            dtrResult.Close()
        Catch ex As Exception
            read레코드 = False

            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
    End Function
    ''' <summary>
    ''' Removes every item of one statement, all orders under the given date and number. It takes
    ''' the key as arguments instead of the object's fields, and rethrows errors instead of showing
    ''' them.
    ''' </summary>
    Public Function delete레코드BY등록번호(ByVal dt등록일자 As Date, ByVal n등록번호 As Integer) As Boolean
        delete레코드BY등록번호 = True

        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing
        Dim strSQL As String

        Dim strTableName As String = ""
        ' The prefix becomes "DB.owner." or, with no owner, "DB." before the table name.
        If Me.DB명 <> "" Then
            strTableName = Me.DB명
            If Me.DB소유자 <> "" Then
                strTableName &= "." & Me.DB소유자
            End If
            strTableName &= "."
        End If

        Try
            Call DatabaseManager.setodbcCmd(odbcCmd, dtrResult)

            strSQL = "DELETE FROM " & strTableName & TBLNAME_계산서품목리스트
            strSQL &= " WHERE 등록일자=" & cls공통.getStrDate(dt등록일자, True)
            strSQL &= " AND 등록번호=" & CStr(n등록번호)

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            delete레코드BY등록번호 = False

            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
    End Function

    ''' <summary>
    ''' Returns True when at least one row carries this object's date, number and order; the ID
    ''' column is selected only so that a row can be returned. Errors are rethrown.
    ''' </summary>
    Public Function exist레코드BY품목순서() As Boolean
        exist레코드BY품목순서 = False

        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing
        Dim strSQL As String

        ' Same table prefix as in delete: "DB.owner.", "DB." or, when DB명 is empty, nothing.
        Dim strTableName As String = ""
        If Me.DB명 <> "" Then
            strTableName = Me.DB명
            If Me.DB소유자 <> "" Then
                strTableName &= "." & Me.DB소유자
            End If
            strTableName &= "."
        End If

        Try
            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)

            strSQL = "SELECT ID FROM " & strTableName & TBLNAME_계산서품목리스트
            strSQL &= " WHERE 등록일자=" & cls공통.getStrDate(등록일자, True)
            strSQL &= " AND 등록번호=" & CStr(Me.등록번호)
            strSQL &= " AND 품목순서=" & CStr(Me.품목순서)

            odbcCmd.CommandText = strSQL
            dtrResult = odbcCmd.ExecuteReader

            If dtrResult.HasRows Then
                exist레코드BY품목순서 = True
            End If

            dtrResult.Close()

        Catch ex As Exception
            exist레코드BY품목순서 = False

            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
    End Function
    ''' <summary>
    ''' Fills the caller's arrays with this statement's items in 품목순서 order, starting at index 0.
    ''' Only 월일 is checked for its bound, so the other seven arrays must be at least as long.
    ''' Entries after the last row keep whatever they held before the call, and init레코드 also clears
    ''' this object's own data fields.
    ''' </summary>
    Public Function load품목리스트(ByRef 월일() As String, ByRef 품목() As String, ByRef 규격() As String, ByRef 수량() As Double,
                       ByRef 단가() As Double, ByRef 공급가액() As Double, ByRef 세액() As Double, ByRef 비고() As String) As Boolean
        load품목리스트 = True

        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing

        Try
            Dim strSQL As String

            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)

            strSQL = "SELECT * FROM " & TBLNAME_계산서품목리스트
            strSQL &= " WHERE 등록일자=" & DatabaseManager.DATE_QT & Me.등록일자.ToShortDateString & DatabaseManager.DATE_QT
            strSQL &= " AND 등록번호=" & CStr(Me.등록번호)
            strSQL &= " ORDER BY 품목순서"

            odbcCmd.CommandText = strSQL
            dtrResult = odbcCmd.ExecuteReader

            init레코드()

            Dim n As Integer = 0
            While dtrResult.Read
                ' For example, 월일 declared with upper bound 4 takes five items, and a sixth stored
                ' row is ignored.
                If n > UBound(월일) Then
                    Exit While
                End If

                월일(n) = cls공통.checknull(dtrResult.Item("월일"), "S")
                품목(n) = cls공통.checknull(dtrResult.Item("품목명"), "S")
                규격(n) = cls공통.checknull(dtrResult.Item("규격"), "S")
                수량(n) = CDbl(cls공통.checknull(dtrResult.Item("수량"), "D"))
                단가(n) = CDbl(cls공통.checknull(dtrResult.Item("단가"), "D"))
                공급가액(n) = CDbl(cls공통.checknull(dtrResult.Item("공급가액"), "D"))
                세액(n) = CDbl(cls공통.checknull(dtrResult.Item("세액"), "D"))
                비고(n) = cls공통.checknull(dtrResult.Item("비고"), "S")

                n = n + 1
            End While

            dtrResult.Close()
        Catch ex As Exception
            load품목리스트 = False

            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            ' scrid here is the field set by the constructor, because this method takes no screen
            ' id argument.
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
    End Function
    ''' <summary>
    ''' Empties the active sheet and writes one row for each stored item with a non-blank 품목명, in
    ''' 품목순서 order. Sheet column col shows the field strFieldList(col). Numeric columns go through
    ''' the cls작업환경 formatters, and a result of exactly "0" is shown as an empty cell. Errors are
    ''' rethrown.
    ''' </summary>
    Public Function loadspread(ByRef spread As FarPoint.Win.Spread.FpSpread,
                               Optional ByRef st1 As System.Windows.Forms.StatusBar = Nothing) As Boolean
        loadspread = True

        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing

        Try
            ' Starting from zero rows means the loop below adds each row it fills.
            spread.ActiveSheet.RowCount = 0

            Dim strSQL, strVal As String

            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)

            strSQL = "SELECT * FROM " & TBLNAME_계산서품목리스트
            strSQL &= " WHERE 등록일자=" & DatabaseManager.DATE_QT & Me.등록일자.ToShortDateString & DatabaseManager.DATE_QT
            strSQL &= " AND 등록번호=" & CStr(Me.등록번호)
            strSQL &= " ORDER BY 품목순서"

            odbcCmd.CommandText = strSQL
            dtrResult = odbcCmd.ExecuteReader

            Dim col As Integer
            Dim r As Integer = 0
            Dim sht As FarPoint.Win.Spread.SheetView
            While dtrResult.Read
                sht = spread.ActiveSheet

                ' strFieldList(0) is 품목명. A row with a blank name is skipped without advancing r,
                ' so the sheet has no gap rows.
                strVal = cls공통.checknull(dtrResult.Item(strFieldList(0)), "S")
                If strVal <> "" Then
                    ' RowCount starts at 0 and grows together with r, so this adds one sheet row
                    ' for each kept item.
                    If r >= sht.RowCount Then
                        Call sht.AddRows(r, 1)
                    End If

                    ' COUNT is 7, matching the seven names in strFieldList, so one index selects
                    ' both the sheet column and the source field.
                    For col = 0 To COL_LIST.COUNT - 1
                        strVal = cls공통.checknull(dtrResult.Item(strFieldList(col)), "S")

                        Select Case col
                            Case COL_LIST.수량
                                strVal = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(dtrResult.Item(strFieldList(col)), "D")))
                                ' Only the exact string "0" is blanked; a zero that the formatter
                                ' renders any other way stays visible.
                                If strVal = "0" Then
                                    strVal = ""
                                End If
                            Case COL_LIST.단가
                                strVal = cls작업환경.format_internal_price(CDbl(cls공통.checknull(dtrResult.Item(strFieldList(col)), "D")))
                                If strVal = "0" Then
                                    strVal = ""
                                End If
                            Case COL_LIST.공급가액, COL_LIST.세액
                                strVal = cls작업환경.format_internal_계산서(CDbl(cls공통.checknull(dtrResult.Item(strFieldList(col)), "D")))
                                If strVal = "0" Then
                                    strVal = ""
                                End If
                        End Select

                        sht.SetValue(r, col, strVal)
                    Next
                    r = r + 1
                End If
                sht = Nothing
            End While

            dtrResult.Close()
        Catch ex As Exception
            loadspread = False

            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
    End Function

    ''' <summary>
    ''' Screen id set by the constructor and passed to disErrMsg by load품목리스트.
    ''' </summary>
    Public scrid As String
    ''' <summary>
    ''' Read only by the delete and exist methods, to qualify the table name with a database and
    ''' owner.
    ''' </summary>
    Public DB명 As String
    Public DB소유자 As String
    ''' <summary>
    ''' Filled by read레코드 only; insert leaves it to the auto-numbered column.
    ''' </summary>
    Public ID As Integer
    ''' <summary>
    ''' 등록일자, 등록번호 and 품목순서 together select one row in read, update and exist, while date and number
    ''' alone select a whole statement's items.
    ''' </summary>
    Public 등록일자 As Date
    Public 등록번호 As Integer
    Public 날짜일련번호_SeqID As String
    Public 날짜일련번호_DetailSeqID As String
    Public 품목순서 As Integer
    ''' <summary>
    ''' Stored in a VARCHAR(8) column, with 월일 in a VARCHAR(4) column.
    ''' </summary>
    Public 공급년월일 As String
    Public 월일 As String
    Public 품목명 As String
    Public 규격 As String
    Public 수량 As Double
    Public 단가 As Double
    Public 공급가액 As Double
    Public 세액 As Double
    Public 비고 As String
    ''' <summary>
    ''' Set to the current time by write레코드 and parsed back from text by read레코드.
    ''' </summary>
    Public 등록시간 As Date
    Public 등록자 As String

    ''' <summary>
    ''' The order must match COL_LIST, because loadspread uses the same index for a sheet column and
    ''' its field name.
    ''' </summary>
    Public strFieldList() As String = {"품목명", "규격", "수량", "단가", "공급가액", "세액", "비고"}
    ''' <summary>
    ''' 품목 is 0 and 규격 is 1, the following members take 2 through 6, and COUNT ends as 7, the number
    ''' of columns loadspread writes.
    ''' </summary>
    Public Enum COL_LIST
        품목 = 0
        규격 = 1
        수량
        단가
        공급가액
        세액

        비고

        COUNT
    End Enum
End Class
