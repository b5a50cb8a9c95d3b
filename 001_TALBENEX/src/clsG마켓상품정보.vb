' Keeps one row of the G마켓상품정보 table in public fields and moves it between that table, the product
' master table and an FpSpread sheet over ODBC. In practice rows are keyed by 상품명: write레코드,
' read레코드 and the update methods all find their row with WHERE 상품명=?, so 상품명 must be set before
' calling them. loadSpread fills the sheet from the 검색조건 fields, joining the master and category
' tables. assign완전매칭 then walks that same sheet, so it only works after a load. Each database
' method opens its own command with setodbcCmd and releases it with resetodbcCmd, and most report
' failures through disErrMsg and return False rather than throwing.
Imports System.Data.Odbc

Public Class clsG마켓상품정보
    ''' <summary>
    ''' Identifier given to the constructor; it is only forwarded to g_canDoQuery and disErrMsg.
    ''' </summary>
    Public scrid As String

    Public Const clsName As String = "G마켓상품정보"

    ''' <summary>
    ''' Mirrors the table's auto-numbered ID column; initData zeroes it, and no method here reads it
    ''' from a row or writes it.
    ''' </summary>
    Public ID As Integer

    ''' <summary>
    ''' The master product this row is matched to. It is filled by read레코드, assign완전매칭 or
    ''' assign만상상품정보, while update삭제된품목_매칭해제 empties these columns in the table but not in the
    ''' object.
    ''' </summary>
    Public 만상_상품코드 As String
    Public 만상_상품명 As String
    Public 만상_규격 As String
    Public 만상_단위 As String

    ''' <summary>
    ''' These two have no column in the table. loadSpread gets them by joining the master and
    ''' category tables and assign만상상품정보 copies them, but update만상상품정보 does not store them.
    ''' </summary>
    Public 만상_상품분류 As String
    Public 만상_제조사 As String

    ''' <summary>
    ''' The row's own product fields; 상품명 is the lookup key for every read, write, update and delete
    ''' in this class.
    ''' </summary>
    Public 상품코드 As String
    Public 상품명 As String
    Public 규격 As String
    Public 단위 As String

    ''' <summary>
    ''' Prices are Double. The two VAT flags are one-character text, 'Y' by default in both initData
    ''' and the column defaults.
    ''' </summary>
    Public 매입가격 As Double
    Public 매입부가세포함여부 As String
    Public 도매가격 As Double
    Public 소매가격 As Double
    Public 매출부가세포함여부 As String

    ''' <summary>
    ''' write레코드 sets the 등록 pair to DateTime.Now and the operator id on insert, and the 수정 pair on
    ''' update; read레코드 turns a NULL column into the minimum date.
    ''' </summary>
    Public 상품등록일시 As Date
    Public 상품등록자 As String
    Public 상품수정일시 As Date
    Public 상품수정자 As String

    ''' <summary>
    ''' Y/N text flags. An insert always stores 신규상품여부='Y', 매칭여부='N' and 만상등록여부='N', whatever these
    ''' fields hold.
    ''' </summary>
    Public 신규상품여부 As String
    Public 매칭여부 As String
    Public 만상등록여부 As String

    ''' <summary>
    ''' Filter inputs read only by loadSpread. If b전체 is True the match filter is dropped; otherwise
    ''' b매칭 chooses matched or unmatched rows. A non-empty 검색어 adds a substring search.
    ''' </summary>
    Public 검색조건_b매칭 As Boolean
    Public 검색조건_b전체 As Boolean
    Public 검색조건_검색어 As String

    ''' <summary>
    ''' Row count of the last successful loadSpread; it stays 0 when the load fails.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Names of the fixed charge rows created by append운반비, append추가금 and append적립금; update운반비 also
    ''' writes '운반비' as a literal in its UPDATE.
    ''' </summary>
    Public Const 운반비_명칭 As String = "운반비"
    Public Const 추가금_명칭 As String = "추가금"
    Public Const 적립금_명칭 As String = "적립금"
    ''' <summary>
    ''' 소매가격 given to a newly created 운반비 row by append운반비.
    ''' </summary>
    Public Const 운반비_단가 As Integer = 4000

    ''' <summary>
    ''' Database column read into each sheet column, indexed by COL_LIST. The last empty entry lines
    ''' up with 수정여부, which has no column and is written as empty text. Order and length (13) must
    ''' stay in step with COL_LIST.
    ''' </summary>
    Public strFieldList As String() = New String() {"매칭여부", "만상등록여부",
         "상품코드", "상품명", "규격", "단위",
         "만상_상품분류", "만상_제조사",
         "만상_상품명", "만상_규격", "만상_단위",
         "만상_상품코드", ""}
    ''' <summary>
    ''' Sheet column order shared by loadSpread and assign완전매칭; COUNT (13) is the number of columns
    ''' loadSpread writes per row.
    ''' </summary>
    Public Enum COL_LIST
        매칭여부
        만상등록여부

        상품코드
        상품명
        규격
        단위

        만상_상품분류
        만상_제조사

        만상_상품명
        만상_규격
        만상_단위

        만상_상품코드
        수정여부

        COUNT
    End Enum

    ''' <summary>
    ''' Widths that validate레코드 passes to EStr; they repeat the varchar/char sizes in createDB테이블,
    ''' so change both together.
    ''' </summary>
    Public Enum FLD_LEN
        만상_상품코드 = 128
        만상_상품명 = 255
        만상_규격 = 255
        만상_단위 = 32

        상품코드 = 128
        상품명 = 255
        규격 = 128
        단위 = 32

        매입부가세포함여부 = 1
        매출부가세포함여부 = 1

        상품등록자 = 32
        상품수정자 = 32

        신규상품여부 = 1
        매칭여부 = 1
        만상등록여부 = 1
    End Enum

    ''' <summary>
    ''' Resets record, filter and result state, so a new object starts with empty strings, zero
    ''' prices, 'Y' VAT flags and 'N' status flags.
    ''' </summary>
    Public Sub New(Optional scr_id As String = "")
        scrid = scr_id
        initData()
        init검색조건()
        init검색결과()
    End Sub

    ''' <summary>
    ''' Returns every record field to its default. The charge-row methods call it before filling in
    ''' their row, which discards any record the object held.
    ''' </summary>
    Public Sub initData()
        ID = 0
        만상_상품코드 = ""
        만상_상품명 = ""
        만상_규격 = ""
        만상_단위 = ""

        만상_상품분류 = ""
        만상_제조사 = ""

        상품코드 = ""
        상품명 = ""
        규격 = ""
        단위 = ""

        매입가격 = 0
        매입부가세포함여부 = "Y"
        도매가격 = 0
        소매가격 = 0
        매출부가세포함여부 = "Y"

        상품등록일시 = Date.Parse("0001-01-01")
        상품등록자 = ""
        상품수정일시 = Date.Parse("0001-01-01")
        상품수정자 = ""

        신규상품여부 = "N"
        매칭여부 = "N"
        만상등록여부 = "N"
    End Sub
    Public Sub init검색조건()
        검색조건_b매칭 = False
        검색조건_b전체 = False

        검색조건_검색어 = ""
    End Sub
    Public Sub init검색결과()
        검색결과_n자료개수 = 0
    End Sub

    ''' <summary>
    ''' Shared table name placed into every query in this class.
    ''' </summary>
    Public Shared TBLNAME_G마켓상품정보 As String = "G마켓상품정보"

    ' 데이터 베이스의 테이블을 생성하는 함수
    Public Shared Function createDB테이블(scrid As String) As Boolean
        ' Any exception is swallowed below, so the caller only sees True or False.
        Dim ret As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            ' When g_canDoQuery refuses, the user gets a retry message and nothing is created.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Return False
            End If

            cls데이터테이블.initFirst()

            setodbcCmd(cmd, dr)

            strQuery = "CREATE TABLE " & TBLNAME_G마켓상품정보
            strQuery = strQuery & "("
            ' ID is auto-numbered either way: AUTO_INCREMENT for MYSQL and IDENTITY(1,1) for any
            ' other DB종류.
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strQuery = strQuery & "만상_상품코드      varchar(128) NULL ,"
            strQuery = strQuery & "만상_상품명        varchar(255) NULL ,"
            strQuery = strQuery & "만상_규격          varchar(255) NULL ,"
            strQuery = strQuery & "만상_단위          varchar(32) NULL ,"

            strQuery = strQuery & "상품코드           varchar(128) NULL ,"
            strQuery = strQuery & "상품명             varchar(255) NOT NULL default '',"
            strQuery = strQuery & "규격               varchar(128) NOT NULL default '',"
            strQuery = strQuery & "단위               varchar(32) NOT NULL default '',"

            ' g_strFloat is appended with no comma after it, so it has to supply both the column
            ' type and the separating comma for the statement to parse.
            strQuery = strQuery & "매입가격           " & g_strFloat
            strQuery = strQuery & "매입부가세포함여부 char(1) null default 'Y',"

            strQuery = strQuery & "도매가격           " & g_strFloat
            strQuery = strQuery & "소매가격           " & g_strFloat
            strQuery = strQuery & "매출부가세포함여부 char(1) null default 'Y',"

            strQuery = strQuery & "상품등록일시       datetime null,"
            strQuery = strQuery & "상품등록자         varchar(32) null,"
            strQuery = strQuery & "상품수정일시       datetime null,"
            strQuery = strQuery & "상품수정자         varchar(32) null,"

            strQuery = strQuery & "신규상품여부       char(1) NULL default 'N',"
            strQuery = strQuery & "매칭여부           char(1) NULL default 'N',"
            strQuery = strQuery & "만상등록여부       char(1) NULL default 'N',"
            ' The primary key is (상품명, 규격, 단위) and ID is only unique, yet the rest of the class
            ' locates rows by 상품명 alone.
            strQuery = strQuery & "constraint p1_G마켓상품정보 primary key (상품명, 규격, 단위),"
            strQuery = strQuery & "constraint u1_G마켓상품정보 unique (ID)"

            ' g_strCHARSET is appended after the closing parenthesis as a table option.
            strQuery = strQuery & ") " & g_strCHARSET
            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Any failure, including a CREATE on a table that already exists, ends here silently
            ' with False and shows no message.
            ret = False
        End Try

        resetodbcCmd(cmd, dr)
        Return ret
    End Function
    ' validate
    Public Sub validate레코드()
        만상_상품코드 = EStr(만상_상품코드, FLD_LEN.만상_상품코드)
        만상_상품명 = EStr(만상_상품명, FLD_LEN.만상_상품명)
        만상_규격 = EStr(만상_규격, FLD_LEN.만상_규격)
        만상_단위 = EStr(만상_단위, FLD_LEN.만상_단위)

        상품코드 = EStr(상품코드, FLD_LEN.상품코드)
        상품명 = EStr(상품명, FLD_LEN.상품명)
        규격 = EStr(규격, FLD_LEN.규격)
        단위 = EStr(단위, FLD_LEN.단위)

        매입부가세포함여부 = EStr(매입부가세포함여부, FLD_LEN.매입부가세포함여부)
        매출부가세포함여부 = EStr(매출부가세포함여부, FLD_LEN.매출부가세포함여부)

        상품등록자 = EStr(상품등록자, FLD_LEN.상품등록자)
        상품수정자 = EStr(상품수정자, FLD_LEN.상품수정자)

        신규상품여부 = EStr(신규상품여부, FLD_LEN.신규상품여부)
        매칭여부 = EStr(매칭여부, FLD_LEN.매칭여부)
        만상등록여부 = EStr(만상등록여부, FLD_LEN.만상등록여부)
    End Sub

    ''' <summary>
    ''' Inserts the record when no row has this 상품명 and updates that row otherwise; str기록방법 only
    ''' matters when it is cls기록종류.추가, which refuses an existing name. Returns True on success, and
    ''' also when a duplicate is skipped with b중복오류표시 False. A duplicate with b중복오류표시 True throws
    ''' inside the Try, so disErrMsg shows the message and the result is False.
    ''' </summary>
    Public Function write레코드(str기록방법 As String,
                       Optional b중복오류표시 As Boolean = True) As Boolean
        Dim ret As Boolean = False
        Dim strQuery As String
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Dim b존재 As Boolean = False

        Try
            ' Runs before any parameter is bound, so the values written are the ones EStr returns.
            validate레코드()

            setodbcCmd(cmd, dr)

            strQuery = "SELECT * FROM " & TBLNAME_G마켓상품정보
            strQuery = strQuery & " WHERE 상품명=?"
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품명", Me.상품명)

            dr = cmd.ExecuteReader()
            ' b존재 ends True when the name is absent and False when a row exists: True leads to the
            ' INSERT below, False to the UPDATE.
            b존재 = True
            If dr.HasRows Then
                b존재 = False
            End If
            dr.Close()
            ' Clearing here lets the INSERT or UPDATE bind its own parameters from the first
            ' position.
            cmd.Parameters.Clear()
            If str기록방법 = cls기록종류.추가 And b존재 = False Then
                If b중복오류표시 Then
                    Throw New Exception("상품명 [" & Me.상품명 & "]이 이미 존재하여" & vbCrLf &
                                        "같은 상품명의 상품을 추가할 수 없습니다")
                Else
                    ' 이 경우 함수에서 insert하지 않았는데도 return이 true로 된다.
                    ret = True
                    ' Skips the write and jumps straight to the shared cleanup at Exit1.
                    GoTo Exit1
                End If
            End If

            If b존재 Then
                ' Only the 등록 pair is stamped on insert; the 수정 pair keeps whatever the object
                ' held and is not in the column list.
                Me.상품등록일시 = DateTime.Now
                Me.상품등록자 = g_작업환경.작업자아이디

                strQuery = "INSERT INTO " & TBLNAME_G마켓상품정보

                strQuery = strQuery & "(상품코드,상품명,규격,단위"
                strQuery = strQuery & ",매입가격,매입부가세포함여부, 도매가격,소매가격, 매출부가세포함여부"
                strQuery = strQuery & ",상품등록일시, 상품등록자"
                strQuery = strQuery & ",신규상품여부,매칭여부,만상등록여부)"
                strQuery = strQuery & " VALUES ("
                ' ODBC binds ? markers by position, not by the @ names, so the eleven AddWithValue
                ' calls below must stay in the same order as the eleven column names above.
                strQuery = strQuery & "?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                ' 신규상품여부, 매칭여부, 만상등록여부
                strQuery = strQuery & ",'Y', 'N', 'N'"
                strQuery = strQuery & ")"

                cmd.Parameters.AddWithValue("@상품코드", Me.상품코드)
                cmd.Parameters.AddWithValue("@상품명", Me.상품명)
                cmd.Parameters.AddWithValue("@규격", Me.규격)
                cmd.Parameters.AddWithValue("@단위", Me.단위)
                cmd.Parameters.AddWithValue("@매입가격", Me.매입가격)
                cmd.Parameters.AddWithValue("@매입부가세포함여부", Me.매입부가세포함여부)
                cmd.Parameters.AddWithValue("@도매가격", Me.도매가격)
                cmd.Parameters.AddWithValue("@소매가격", Me.소매가격)
                cmd.Parameters.AddWithValue("@매출부가세포함여부", Me.매출부가세포함여부)
                ' Format "u" gives yyyy-MM-dd HH:mm:ssZ from the clock value as stored; removing
                ' the Z leaves plain yyyy-MM-dd HH:mm:ss text for the datetime column.
                cmd.Parameters.AddWithValue("@상품등록일시", Me.상품등록일시.ToString("u").Replace("Z", ""))
                cmd.Parameters.AddWithValue("@상품등록자", Me.상품등록자)
            Else
                ' On update only the 수정 pair is stamped; the registration date and user in the
                ' table stay as first written.
                Me.상품수정일시 = DateTime.Now
                Me.상품수정자 = g_작업환경.작업자아이디

                ' 상품명 is the WHERE key and is not in the SET list, so this update never renames a
                ' row; names change only in process품명정리.
                strQuery = "UPDATE " & TBLNAME_G마켓상품정보
                strQuery = strQuery & " SET"
                strQuery = strQuery & " 만상_상품코드=?"
                strQuery = strQuery & ",만상_상품명=?"
                strQuery = strQuery & ",만상_규격=?"
                strQuery = strQuery & ",만상_단위=?"
                strQuery = strQuery & ",상품코드=?"
                strQuery = strQuery & ",규격=?"
                strQuery = strQuery & ",단위=?"
                strQuery = strQuery & ",매입가격=?"
                strQuery = strQuery & ",매입부가세포함여부=?"
                strQuery = strQuery & ",도매가격=?"
                strQuery = strQuery & ",소매가격=?"
                strQuery = strQuery & ",매출부가세포함여부=?"
                ' 상품등록일시, 상품등록자는 수정되지 않는다

                strQuery = strQuery & ",상품수정일시=?"
                strQuery = strQuery & ",상품수정자=?"
                ' 신규상품여부, 매칭여부, 만상등록여부는 수정되지 않는다

                strQuery = strQuery & " WHERE 상품명=?"

                ' Parameter order follows the SET list and ends with 상품명 for the WHERE marker.
                cmd.Parameters.AddWithValue("@만상_상품코드", Me.만상_상품코드)
                cmd.Parameters.AddWithValue("@만상_상품명", Me.만상_상품명)
                cmd.Parameters.AddWithValue("@만상_규격", Me.만상_규격)
                cmd.Parameters.AddWithValue("@만상_단위", Me.만상_단위)
                cmd.Parameters.AddWithValue("@상품코드", Me.상품코드)
                cmd.Parameters.AddWithValue("@규격", Me.규격)
                cmd.Parameters.AddWithValue("@단위", Me.단위)
                cmd.Parameters.AddWithValue("@매입가격", Me.매입가격)
                cmd.Parameters.AddWithValue("@매입부가세포함여부", Me.매입부가세포함여부)
                cmd.Parameters.AddWithValue("@도매가격", Me.도매가격)
                cmd.Parameters.AddWithValue("@소매가격", Me.소매가격)
                cmd.Parameters.AddWithValue("@매출부가세포함여부", Me.매출부가세포함여부)
                cmd.Parameters.AddWithValue("@상품수정일시", Me.상품수정일시.ToString("u").Replace("Z", ""))
                cmd.Parameters.AddWithValue("@상품수정자", Me.상품수정자)
                cmd.Parameters.AddWithValue("@상품명", Me.상품명)
            End If

            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As Exception
            ret = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
' Reached by the normal path and by the duplicate-skip GoTo; both release the command here.
Exit1:
        resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ' 해당 테이블에서 자료들을 읽는다
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread,
                               Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim da As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter
        Dim dt As DataTable = New DataTable
        Dim dw As DataRow

        Dim strQuery_base As String
        Dim strQuery As String
        Dim str검색단어 As String
        Dim str구분 As String

        Dim b진행바사용 As Boolean
        Dim pb1 As ProgressBar
        Dim ilen As Integer
        Dim nTotalCnt As Integer
        Dim irow As Integer
        Dim nLoop As Integer
        Dim icol As Integer


        ' A progress bar is shown in the status bar only when the caller passes one.
        b진행바사용 = False
        If sb1 IsNot Nothing Then
            b진행바사용 = True
        End If
        If b진행바사용 Then
            pb1 = newProgressBar(Nothing)
            pb1.Parent = sb1
            pb1.Visible = True
        End If

        Try
            ' The sheet is emptied and the count zeroed before querying, so a failed load leaves
            ' an empty sheet and 검색결과_n자료개수 = 0.
            spread.ActiveSheet.RowCount = 0
            검색결과_n자료개수 = 0

            setodbcCmd(cmd, dr)
            cmd.Parameters.Clear()

            strQuery_base = "SELECT * FROM " & TBLNAME_G마켓상품정보

            str구분 = ""
            ' With 검색조건_b전체 False, b매칭 keeps only 'Y' rows. Otherwise the filter keeps rows whose
            ' flag is NULL or anything but 'Y', including 'N'.
            If 검색조건_b전체 = False Then
                If 검색조건_b매칭 Then
                    str구분 = " 매칭여부='Y'"
                Else
                    str구분 = " (매칭여부 IS NULL OR 매칭여부 <> 'Y')"
                End If
            End If

            ' The same %word% pattern is bound four times, once for each LIKE marker in order. For
            ' example, 검색어 abc matches any row whose code, name, spec or unit contains abc.
            If 검색조건_검색어 <> "" Then
                str검색단어 = 검색조건_검색어
                If str구분 <> "" Then
                    str구분 = str구분 & " AND "
                End If
                str구분 = str구분 & "(상품코드 like ?"
                str구분 = str구분 & " OR 상품명 LIKE ?"
                str구분 = str구분 & " OR 규격 LIKE ?"
                str구분 = str구분 & " OR 단위 LIKE ?)"
                cmd.Parameters.AddWithValue("@상품코드", "%" & str검색단어 & "%")
                cmd.Parameters.AddWithValue("@상품명", "%" & str검색단어 & "%")
                cmd.Parameters.AddWithValue("@규격", "%" & str검색단어 & "%")
                cmd.Parameters.AddWithValue("@단위", "%" & str검색단어 & "%")
            End If
            If str구분 <> "" Then
                strQuery_base = strQuery_base & " WHERE " & str구분
            End If

            ' The filtered select becomes subquery A, so the WHERE applies before the joins.
            Dim strQuery_G마켓상품정보 As String = strQuery_base

            ' Master and category column names come from the configured field info and are pasted
            ' into the SQL. When a name is not configured, an empty string literal keeps the
            ' 만상_제조사 and 만상_상품분류 columns present for strFieldList.
            strQuery = "SELECT A.*"
            With g_작업환경.m_cls상품마스터_필드정보
                If .상품제조사 <> "" Then
                    strQuery = strQuery & ",B." & .상품제조사 & " AS 만상_제조사"
                Else
                    strQuery = strQuery & ",'' AS 만상_제조사"
                End If
            End With
            With g_작업환경.m_cls상품분류_필드정보
                If .분류코드 <> "" And .분류명 <> "" Then
                    strQuery = strQuery & ", C." & .분류명 & " as 만상_상품분류"
                Else
                    strQuery = strQuery & ", '' as 만상_상품분류"
                End If
            End With
            ' LEFT JOIN keeps rows that have no match or a 만상_상품코드 no longer in the master; their
            ' joined columns come back NULL.
            strQuery = strQuery & " FROM (" & strQuery_G마켓상품정보 & ") A"
            strQuery = strQuery & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B"
            strQuery = strQuery & " ON A.만상_상품코드=B." & g_작업환경.m_cls상품마스터_필드정보.상품코드

            Dim str상품분류코드 As String = g_작업환경.m_cls상품마스터_필드정보.상품분류코드
            With g_작업환경.m_cls상품분류_필드정보
                ' The category table is joined only when 분류코드 is configured, while C.분류명 is
                ' selected only when both 분류코드 and 분류명 are.
                If .분류코드 <> "" Then
                    strQuery = strQuery & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " C"
                    strQuery = strQuery & " ON B." & str상품분류코드 & "=C." & .분류코드
                End If
            End With

            cmd.CommandText = strQuery
            da.SelectCommand = cmd
            dt.Clear()
            ' Fill runs the command with the LIKE parameters bound earlier, if any.
            da.Fill(dt)

            ilen = COL_LIST.COUNT
            nTotalCnt = dt.Rows.Count
            With spread.ActiveSheet
                .RowCount = nTotalCnt
                irow = 0
                For nLoop = 0 To nTotalCnt - 1
                    dw = dt.Rows.Item(nLoop)

                    If b진행바사용 Then
                        ' The bar moves on every row whose rounded percentage is a multiple of 10.
                        ' With 200 rows, nLoop 19, 20 and 21 give 9.5→10, 10 and 10.5→10, and all
                        ' three update it. With no rows the loop body never runs, so there is no
                        ' division by zero.
                        If CInt(nLoop / nTotalCnt * 100) Mod 10 = 0 Then      ' 한 10번만 올리자
                            pb1.Value = CInt(nLoop / nTotalCnt * 100)
                        End If
                    End If

                    If irow >= .RowCount Then
                        .AddRows(irow, 1)
                    End If

                    For icol = 0 To ilen - 1
                        str검색단어 = ""
                        Select Case icol
                            ' The two flag columns get the text True or False as a formula: 'Y' or
                            ' 'y' gives True, and anything else, including NULL, gives False.
                            Case COL_LIST.매칭여부, COL_LIST.만상등록여부
                                str검색단어 = checknull(dw.Item(strFieldList(icol)), "S")
                                If str검색단어 = "Y" Or
                                    str검색단어 = "y" Then
                                    str검색단어 = "True"
                                Else
                                    str검색단어 = "False"
                                End If
                                .Cells(irow, icol).Formula = str검색단어
                            Case Else
                                ' 수정여부 has an empty field name, so its cell is set to empty text.
                                If strFieldList(icol) <> "" Then
                                    str검색단어 = checknull(dw.Item(strFieldList(icol)), "S")
                                End If
                                .Cells(irow, icol).Text = str검색단어
                        End Select
                    Next

                    irow = irow + 1
                Next
            End With
            검색결과_n자료개수 = nTotalCnt

            ret = True
        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd, dr)
        ' The progress bar is hidden on both the success and error paths.
        If b진행바사용 Then
            pb1.Visible = False
            sb1.Refresh()
        End If
        Return ret
    End Function

    ' G마켓 상품과 만상 상품을 완전히 매칭하는
    ' 상품명이 동일한 것들을 자동으로 매칭한다
    Public Function assign완전매칭(ByRef spread As FarPoint.Win.Spread.FpSpread,
                               Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim da As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter
        Dim dt As DataTable = New DataTable

        Dim strQuery As String
        Dim str만상상품명 As String
        Dim b존재 As Boolean

        Dim b진행바사용 As Boolean
        Dim pb1 As ProgressBar
        Dim ilen As Integer
        Dim nTotalCnt As Integer
        Dim irow As Integer
        Dim nLoop As Integer


        b진행바사용 = False
        If sb1 IsNot Nothing Then
            b진행바사용 = True
        End If
        If b진행바사용 Then
            pb1 = newProgressBar(Nothing)
            pb1.Parent = sb1
            pb1.Visible = True
        End If

        Try
            setodbcCmd(cmd, dr)
            b존재 = False
            ilen = COL_LIST.COUNT

            With spread.ActiveSheet
                ' Works only on the rows already in the sheet, so loadSpread must have filled it;
                ' the database rows are found by the sheet's 상품명 text.
                nTotalCnt = .RowCount
                irow = 0
                For nLoop = 0 To nTotalCnt - 1
                    If b진행바사용 Then
                        If CInt(nLoop / nTotalCnt * 100) Mod 10 = 0 Then      ' 한 10번만 올리자
                            pb1.Value = CInt(nLoop / nTotalCnt * 100)
                        End If
                    End If

                    ' Despite its name, str만상상품명 holds the row's own trimmed 상품명 from the sheet,
                    ' which is then looked up as a master product name.
                    str만상상품명 = Trim(.Cells(irow, COL_LIST.상품명).Text)
                    ' Only rows whose sheet shows no 만상_상품코드 are tried; rows already matched are
                    ' left alone.
                    If Trim(.Cells(irow, COL_LIST.만상_상품코드).Text) = "" Then
                        With g_작업환경.m_cls상품마스터_필드정보
                            strQuery = ""
                            ' Each configured master column is aliased to a fixed name (상품명, 상품규격,
                            ' 상품단위, 상품코드) so the reader below can use those names whatever the
                            ' master table calls them. The alias is skipped when the names already
                            ' agree, and an empty setting becomes an empty literal.
                            If .상품명 <> "" Then
                                strQuery = strQuery & .상품명
                                If .상품명 <> "상품명" Then
                                    strQuery = strQuery & " AS 상품명"
                                End If
                            Else
                                strQuery = strQuery & "'' as 상품명"
                            End If
                            If .상품규격 <> "" Then
                                strQuery = strQuery & ", " & .상품규격
                                If .상품규격 <> "상품규격" Then
                                    strQuery = strQuery & " AS 상품규격"
                                End If
                            Else
                                strQuery = strQuery & ", '' AS 상품규격"
                            End If
                            If .상품단위 <> "" Then
                                strQuery = strQuery & ", " & .상품단위
                                If .상품단위 <> "상품단위" Then
                                    strQuery = strQuery & " AS 상품단위"
                                End If
                            Else
                                strQuery = strQuery & ", '' AS 상품단위"
                            End If
                            If .상품코드 <> "" Then
                                strQuery = strQuery & ", " & .상품코드
                                If .상품코드 <> "상품코드" Then
                                    strQuery = strQuery & " AS 상품코드"
                                End If
                            Else
                                strQuery = strQuery & ", '' AS 상품코드"
                            End If
                            If strQuery = "" Then
                                strQuery = "*"
                            End If
                            strQuery = "SELECT " & strQuery & " FROM " & cls상품마스터.TBLNAME_상품마스터
                            ' Matching is exact equality between the configured master name column
                            ' and the trimmed sheet name.
                            strQuery = strQuery & " WHERE " & .상품명 & "=?"
                            cmd.CommandText = strQuery
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@상품명", str만상상품명)
                            dr = cmd.ExecuteReader()
                            b존재 = dr.HasRows
                            If b존재 Then
                                ' If several master rows share the name, only the first one
                                ' returned is used.
                                dr.Read()
                                ' These assignments overwrite the object's own 만상_ fields, which
                                ' keep the last match found when the loop ends.
                                Me.만상_상품코드 = checknull(dr.Item("상품코드"), "S")
                                Me.만상_상품명 = checknull(dr.Item("상품명"), "S")
                                Me.만상_규격 = checknull(dr.Item("상품규격"), "S")
                                Me.만상_단위 = checknull(dr.Item("상품단위"), "S")
                            End If
                            dr.Close()

                            If b존재 Then
                                ' Marks the row matched and stores the master values. The sheet
                                ' itself is not changed, so new matches appear only after the next
                                ' loadSpread.
                                strQuery = "UPDATE " & TBLNAME_G마켓상품정보
                                strQuery = strQuery & " SET 매칭여부='Y'"
                                strQuery = strQuery & ", 만상_상품명=?"
                                strQuery = strQuery & ", 만상_규격=?"
                                strQuery = strQuery & ", 만상_단위=?"
                                strQuery = strQuery & ", 만상_상품코드=?"
                                strQuery = strQuery & " WHERE 상품명=?"

                                cmd.CommandText = strQuery
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@만상_상품명", Me.만상_상품명)
                                cmd.Parameters.AddWithValue("@만상_규격", Me.만상_규격)
                                cmd.Parameters.AddWithValue("@만상_단위", Me.만상_단위)
                                cmd.Parameters.AddWithValue("@만상_상품코드", Me.만상_상품코드)
                                cmd.Parameters.AddWithValue("@상품명", str만상상품명)
                                cmd.ExecuteNonQuery()
                            End If
                        End With

                    End If

                    irow = irow + 1
                Next
            End With

            ret = True
        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)

        If b진행바사용 Then
            pb1.Visible = False
            sb1.Refresh()
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Copies a chosen master product into the 만상_ fields and sets 매칭여부 'Y', in memory only;
    ''' update만상상품정보 stores it afterwards, except 분류 and 제조사, which have no column.
    ''' </summary>
    Public Sub assign만상상품정보(ByRef 원본_만상상품 As cls상품마스터)
        With 원본_만상상품
            Me.매칭여부 = "Y"

            Me.만상_상품명 = .상품명
            Me.만상_규격 = .상품규격
            Me.만상_단위 = .상품단위
            Me.만상_상품코드 = .상품코드

            Me.만상_상품분류 = .상품분류명
            Me.만상_제조사 = .상품제조사

        End With
    End Sub
    ''' <summary>
    ''' Writes 매칭여부 and the four 만상_ values to the row whose 상품명 equals Me.상품명. It stores whatever
    ''' 매칭여부 the object holds, so it can also record 'N'.
    ''' </summary>
    Public Function update만상상품정보() As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Dim strQuery As String

        Try
            setodbcCmd(cmd, dr)

            strQuery = "UPDATE " & TBLNAME_G마켓상품정보
            strQuery = strQuery & " SET 매칭여부=?"
            strQuery = strQuery & ", 만상_상품명=?"
            strQuery = strQuery & ", 만상_규격=?"
            strQuery = strQuery & ", 만상_단위=?"
            strQuery = strQuery & ", 만상_상품코드=?"
            strQuery = strQuery & " WHERE 상품명=?"

            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@매칭여부", Me.매칭여부)
            cmd.Parameters.AddWithValue("@만상_상품명", Me.만상_상품명)
            cmd.Parameters.AddWithValue("@만상_규격", Me.만상_규격)
            cmd.Parameters.AddWithValue("@만상_단위", Me.만상_단위)
            cmd.Parameters.AddWithValue("@만상_상품코드", Me.만상_상품코드)
            cmd.Parameters.AddWithValue("@상품명", Me.상품명)
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As Exception
            ret = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        Return ret
    End Function
    ''' <summary>
    ''' Clears the match on every row whose 만상_상품코드 is set but no longer finds a master row with
    ''' that code. It resets both flags to 'N' and the four 만상_ columns to empty text, and returns
    ''' True even when no row qualified.
    ''' </summary>
    Public Function update삭제된품목_매칭해제() As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Dim strQuery As String

        Try
            setodbcCmd(cmd, dr)

            ' MySQL puts the LEFT JOIN in the UPDATE clause. The other branch uses UPDATE ... FROM
            ' with a LEFT JOIN. Either way a missing master row leaves B's columns NULL so that the
            ' WHERE picks the row.
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery = "UPDATE " & TBLNAME_G마켓상품정보 & " A"
                strQuery = strQuery & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B"
                strQuery = strQuery & " ON A.만상_상품코드=B." & g_작업환경.m_cls상품마스터_필드정보.상품코드
            Else
                strQuery = "UPDATE " & TBLNAME_G마켓상품정보
            End If

            strQuery = strQuery & " SET 매칭여부='N'"
            strQuery = strQuery & ", 만상등록여부='N'"
            strQuery = strQuery & ", 만상_상품명=''"
            strQuery = strQuery & ", 만상_규격=''"
            strQuery = strQuery & ", 만상_단위=''"
            strQuery = strQuery & ", 만상_상품코드=''"
            With g_작업환경.m_cls상품마스터_필드정보
                ' For any DB종류 other than MYSQL, the alias A and the join are declared in a FROM
                ' clause after SET.
                If g_작업환경.DB종류 <> "MYSQL" Then
                    strQuery = strQuery & " FROM " & TBLNAME_G마켓상품정보 & " A"
                    strQuery = strQuery & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B"
                    strQuery = strQuery & " ON A.만상_상품코드=B." & .상품코드
                End If
                ' A row qualifies only when its own code is neither NULL nor empty and the join
                ' found nothing, or found a master row with an empty code; rows that were never
                ' matched are untouched.
                strQuery = strQuery & " WHERE (A.만상_상품코드 IS NOT NULL AND A.만상_상품코드 <> '')"
                strQuery = strQuery & " AND (B." & .상품코드 & " IS NULL OR B." & .상품코드 & " = '')"
            End With

            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As Exception
            ret = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        Return ret
    End Function
    ''' <summary>
    ''' Stores the object's 만상등록여부 on the row named by Me.상품명; no method in this class sets that
    ''' flag to 'Y' itself.
    ''' </summary>
    Public Function update만상등록여부() As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Dim strQuery As String

        Try
            setodbcCmd(cmd, dr)

            strQuery = "UPDATE " & TBLNAME_G마켓상품정보
            strQuery = strQuery & " SET 만상등록여부=?"
            strQuery = strQuery & " WHERE 상품명=?"

            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@만상등록여부", Me.만상등록여부)
            cmd.Parameters.AddWithValue("@상품명", Me.상품명)
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As Exception
            ret = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        Return ret
    End Function
    ''' <summary>
    ''' Loads the row named str상품명, or Me.상품명 when that is empty, into the fields. Me.상품명 and ID are
    ''' not assigned. A missing row leaves every field as it was and still returns True, so the
    ''' result only signals a database error.
    ''' </summary>
    Public Function read레코드(Optional str상품명 As String = "") As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strQuery As String
        Dim str등록일시 As String
        Dim str수정일시 As String

        Try
            If str상품명 = "" Then
                str상품명 = Me.상품명
            End If
            setodbcCmd(cmd, dr)

            strQuery = "SELECT * FROM " & TBLNAME_G마켓상품정보
            strQuery = strQuery & " WHERE 상품명=?"
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품명", str상품명)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                dr.Read()
                Me.매칭여부 = checknull(dr.Item("매칭여부"), "S")
                Me.상품코드 = checknull(dr.Item("상품코드"), "S")
                Me.규격 = checknull(dr.Item("규격"), "S")
                Me.단위 = checknull(dr.Item("단위"), "S")

                Me.매입가격 = checknull(dr.Item("매입가격"), "D")
                Me.매입부가세포함여부 = checknull(dr.Item("매입부가세포함여부"), "S")
                Me.도매가격 = checknull(dr.Item("도매가격"), "D")
                Me.소매가격 = checknull(dr.Item("소매가격"), "D")
                Me.매출부가세포함여부 = checknull(dr.Item("매출부가세포함여부"), "S")

                ' A NULL or empty datetime becomes the minimum date text before parsing, the same
                ' default initData uses; any other text goes through DateTime.Parse.
                str등록일시 = checknull(dr.Item("상품등록일시"), "S")
                If str등록일시 = "" Then
                    str등록일시 = "0001-01-01"
                End If
                Me.상품등록일시 = DateTime.Parse(str등록일시)
                Me.상품등록자 = checknull(dr.Item("상품등록자"), "S")
                str수정일시 = checknull(dr.Item("상품수정일시"), "S")
                If str수정일시 = "" Then
                    str수정일시 = "0001-01-01"
                End If
                Me.상품수정일시 = DateTime.Parse(str수정일시)
                Me.상품수정자 = checknull(dr.Item("상품수정자"), "S")

                Me.신규상품여부 = checknull(dr.Item("신규상품여부"), "S")
                Me.만상등록여부 = checknull(dr.Item("만상등록여부"), "S")

                Me.만상_상품명 = checknull(dr.Item("만상_상품명"), "S")
                Me.만상_규격 = checknull(dr.Item("만상_규격"), "S")
                Me.만상_단위 = checknull(dr.Item("만상_단위"), "S")
                Me.만상_상품코드 = checknull(dr.Item("만상_상품코드"), "S")
            End If
            dr.Close()

            ret = True
        Catch ex As Exception
            ret = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ' 여기서 하나의 상품명에 대한 가격의 중복은
    ' 없앴다. G마켓 상품정보에서는 해당 상품이 새로운 상품인지
    ' 알아야 하므로 레코드의 존재 여부는
    ' 신규상품여부 필드를 통해서 알 수 있도록 한다.
    ' 신규상품여부 = Y 이면 해당 레코드가 존재하지 않았음을 의미한다.
    Public Function append운반비() As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strQuery As String
        Dim b존재 As Boolean = False
        Try
            setodbcCmd(cmd, dr)

            ' The fixed name is written into the SQL as a literal, so no parameters are bound.
            strQuery = "SELECT * FROM " & TBLNAME_G마켓상품정보
            strQuery = strQuery & " WHERE 상품명='" & 운반비_명칭 & "'"
            cmd.CommandText = strQuery

            dr = cmd.ExecuteReader()
            ' As in write레코드, b존재 ends True when the row is absent.
            b존재 = True
            If dr.HasRows Then
                b존재 = False
            End If
            dr.Close()
            ' Only a missing 운반비 row is created, with 소매가격 운반비_단가 (4000); an existing row keeps
            ' its price. initData first wipes any record the object held.
            If b존재 Then
                Me.initData()
                Me.상품명 = 운반비_명칭

                Me.소매가격 = 운반비_단가

                ' write레코드 checks the name again; passing False turns a row that already exists
                ' into a silent success instead of an error.
                ret = write레코드(cls기록종류.추가, False)
                If Not ret Then
                    GoTo Exit1
                End If
            End If
            ret = True
        Catch ex As Exception
            ret = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
Exit1:
        resetodbcCmd(cmd, dr)
        Return ret
    End Function
    ''' <summary>
    ''' Same steps as append운반비 for the 추가금 row, which is created with 소매가격 0 only when it is
    ''' missing.
    ''' </summary>
    Public Function append추가금() As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strQuery As String
        Dim b존재 As Boolean = False
        Try
            setodbcCmd(cmd, dr)

            strQuery = "SELECT * FROM " & TBLNAME_G마켓상품정보
            strQuery = strQuery & " WHERE 상품명='" & 추가금_명칭 & "'"
            cmd.CommandText = strQuery

            dr = cmd.ExecuteReader()
            b존재 = True
            If dr.HasRows Then
                b존재 = False
            End If
            dr.Close()
            If b존재 Then
                Me.initData()
                Me.상품명 = 추가금_명칭

                Me.소매가격 = 0

                ret = write레코드(cls기록종류.추가, False)
                If Not ret Then
                    GoTo Exit1
                End If
            End If
            ret = True
        Catch ex As Exception
            ret = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
Exit1:
        resetodbcCmd(cmd, dr)
        Return ret
    End Function
    ''' <summary>
    ''' Same steps as append운반비 for the 적립금 row, which is created with 소매가격 0 only when it is
    ''' missing.
    ''' </summary>
    Public Function append적립금() As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strQuery As String
        Dim b존재 As Boolean = False
        Try
            setodbcCmd(cmd, dr)

            strQuery = "SELECT * FROM " & TBLNAME_G마켓상품정보
            strQuery = strQuery & " WHERE 상품명='" & 적립금_명칭 & "'"
            cmd.CommandText = strQuery

            dr = cmd.ExecuteReader()
            b존재 = True
            If dr.HasRows Then
                b존재 = False
            End If
            dr.Close()
            If b존재 Then
                Me.initData()
                Me.상품명 = 적립금_명칭

                Me.소매가격 = 0

                ret = write레코드(cls기록종류.추가, False)
                If Not ret Then
                    GoTo Exit1
                End If
            End If
            ret = True
        Catch ex As Exception
            ret = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
Exit1:
        resetodbcCmd(cmd, dr)
        Return ret
    End Function
    ''' <summary>
    ''' Sets the 운반비 row's 소매가격 to d운반비_단가, creating the row through write레코드 when it does not exist
    ''' yet.
    ''' </summary>
    Public Function update운반비(d운반비_단가 As Double) As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strQuery As String
        Dim b존재 As Boolean = False
        Try
            setodbcCmd(cmd, dr)

            strQuery = "SELECT * FROM " & TBLNAME_G마켓상품정보
            strQuery = strQuery & " WHERE 상품명='" & 운반비_명칭 & "'"
            cmd.CommandText = strQuery

            dr = cmd.ExecuteReader()
            b존재 = True
            If dr.HasRows Then
                b존재 = False
            End If
            dr.Close()
            If b존재 Then
                Me.initData()
                Me.상품명 = 운반비_명칭
                Me.소매가격 = d운반비_단가      ' 소매가격에 운반비 단가를 기록한다

                ret = write레코드(cls기록종류.추가, False)
                If Not ret Then
                    GoTo Exit1
                End If
            Else
                ' The price is joined into the SQL as text, so 4500 gives SET 소매가격=4500. The WHERE
                ' literal '운반비' is the same text as 운반비_명칭.
                strQuery = "UPDATE " & TBLNAME_G마켓상품정보
                strQuery = strQuery & " SET 소매가격=" & d운반비_단가
                strQuery = strQuery & " WHERE 상품명='운반비'"
                cmd.CommandText = strQuery
                cmd.ExecuteNonQuery()
            End If
            ret = True
        Catch ex As Exception
            ret = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
Exit1:
        resetodbcCmd(cmd, dr)
        Return ret
    End Function
    ''' <summary>
    ''' Inside one transaction, renames every row whose 상품명 changes under normStr to the normalized
    ''' name. When the normalized name already exists, the old row is deleted instead. In either
    ''' case the order lines are renamed, and a linked master product is renamed when the surviving
    ''' row had no code.
    ''' </summary>
    Public Function process품명정리() As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim da As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter
        Dim dt As DataTable = New DataTable
        Dim dw As DataRow

        Dim strQuery As String

        Dim str상품명 As String
        Dim str만상_상품코드 As String
        Dim str만상_상품명 As String

        Dim b존재 As Boolean = False
        Dim b트랜잭션 As Boolean = False

        Dim nRows As Integer
        Dim ii As Integer
        Dim istart As Integer

        Try
            ' The transaction starts before the read, and b트랜잭션 records that it still has to be
            ' committed or rolled back.
            beginTrans()
            b트랜잭션 = True

            setodbcCmd(cmd, dr)

            strQuery = "SELECT * FROM " & TBLNAME_G마켓상품정보

            cmd.CommandText = strQuery

            da.SelectCommand = cmd
            dt.Clear()
            ' dt is a snapshot taken before any change, so renames and deletes in the loop do not
            ' alter the list being walked. For example, if X1 and X2 both normalize to Y, X1 is
            ' renamed to Y, and X2 then finds Y and is deleted.
            da.Fill(dt)

            nRows = dt.Rows.Count
            ii = 0

            b존재 = False
            For istart = 0 To nRows - 1
                dw = dt.Rows.Item(istart)

                ' dataset에서 품명 정리 전의 G마켓 상품 정보를 읽는다
                str상품명 = checknull(dw.Item("상품명"), "S")
                str만상_상품코드 = checknull(dw.Item("만상_상품코드"), "S")
                ' Despite its name, str만상_상품명 holds the normalized form of the row's own name, not
                ' a master value.
                str만상_상품명 = normStr(str상품명)

                If str상품명 = str만상_상품명 Then      ' 정규화 전과 후의 문자열이 같으면 
                    GoTo nextrow
                End If

                Dim str만상_상품코드_already As String = ""

                ' 이제 정규화 후의 문자열을 G마켓상품정보에서 조회해서
                ' 존재하지 않으면
                '     G마켓상품정보의 상품명을 update
                ' 존재하면
                '     G마켓상품정보에서 해당 이전 자료는 삭제
                ' 만상_상품코드가 매칭되어 있으면 상품마스터의 상품명을 update
                ' G마켓매출주문상품의 G마켓 상품명을 정규화 후의 상품명으로 update

                ' 존재하는 자료에 만상_상품코드가 있으면 str만상_상품코드_already에 보관한다.
                strQuery = "SELECT * FROM " & TBLNAME_G마켓상품정보
                ' 정규화 후 상품명과 같은 자료가 존재하는 지 확인한다
                strQuery = strQuery & " WHERE 상품명=?"
                cmd.CommandText = strQuery
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@상품명", str만상_상품명)

                dr = cmd.ExecuteReader()
                b존재 = dr.HasRows
                If b존재 Then
                    dr.Read()
                    ' Remembers whether the row already holding the normalized name is matched;
                    ' this decides the master update below.
                    str만상_상품코드_already = checknull(dr.Item("만상_상품코드"), "S")
                End If

                dr.Close()

                '     G마켓상품정보에 대해서, update
                If b존재 Then
                    ' Duplicate case: the old row is dropped, and the row already holding the
                    ' normalized name survives with its own match data.
                    strQuery = "DELETE FROM " & TBLNAME_G마켓상품정보
                    strQuery = strQuery & " WHERE 상품명=?"

                    cmd.CommandText = strQuery
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@상품명", str상품명)
                    cmd.ExecuteNonQuery()
                Else
                    ' Rename case: 만상_상품명 is rewritten first, only on rows with a non-empty code
                    ' (NULL codes fail <>''), while the old name still identifies the row; 상품명
                    ' changes afterwards. Swapping the two statements would make the first one
                    ' match nothing.
                    strQuery = "UPDATE " & TBLNAME_G마켓상품정보
                    strQuery = strQuery & " SET 만상_상품명=?"
                    strQuery = strQuery & " WHERE 상품명=?"
                    strQuery = strQuery & " AND 만상_상품코드<>''"

                    cmd.CommandText = strQuery
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@만상_상품명", str만상_상품명)
                    cmd.Parameters.AddWithValue("@상품명", str상품명)
                    cmd.ExecuteNonQuery()

                    strQuery = "UPDATE " & TBLNAME_G마켓상품정보
                    strQuery = strQuery & " SET 상품명=?"
                    strQuery = strQuery & " WHERE 상품명=?"

                    cmd.CommandText = strQuery
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@새상품명", str만상_상품명)
                    cmd.Parameters.AddWithValue("@상품명", str상품명)
                    cmd.ExecuteNonQuery()
                End If

                '     만상_상품코드 중복 체크 및 상품마스터 업데이트
                If (str만상_상품코드 <> "" And str만상_상품코드_already = "") Then
                    With g_작업환경.m_cls상품마스터_필드정보
                        strQuery = "UPDATE " & cls상품마스터.TBLNAME_상품마스터
                        strQuery = strQuery & " SET " & .상품명 & "=?"
                        strQuery = strQuery & " WHERE " & .상품코드 & "=?"

                        cmd.CommandText = strQuery
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@상품명", str만상_상품명)
                        cmd.Parameters.AddWithValue("@상품코드", str만상_상품코드)
                        cmd.ExecuteNonQuery()
                    End With

                End If
                '     G마켓매출주문상품의 G마켓 상품명을 update

                strQuery = "UPDATE " & clsG마켓매출주문상품.TBLNAME_G마켓매출주문상품
                ' Order lines are renamed on both paths, so they keep pointing at a row that now
                ' exists under the normalized name.
                strQuery = strQuery & " SET 상품명=?"
                strQuery = strQuery & " WHERE 상품명=?"

                cmd.CommandText = strQuery
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@새상품명", str만상_상품명)
                cmd.Parameters.AddWithValue("@상품명", str상품명)
                cmd.ExecuteNonQuery()

nextrow:        ' 다음 자료를 처리해야 함
            Next
            If b트랜잭션 Then
                ' All renames, deletes and master and order updates are committed together once
                ' every row is processed.
                commitTrans()
            End If
            b트랜잭션 = False
            ret = True

        Catch ex As Exception
            ' On any failure inside the loop or at commit, the transaction begun at the start is
            ' rolled back before the error is shown.
            If b트랜잭션 Then
                rollbackTrans()
            End If
            b트랜잭션 = False

            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' 트랜잭션이 끝나지 않은 채로 이 곳에 도달하면 rollback한다
        If b트랜잭션 And Not ret Then
            rollbackTrans()
        End If

        resetodbcCmd(cmd, dr)
        Return ret
    End Function
End Class
