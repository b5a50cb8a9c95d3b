' Keeps one product's stock row per warehouse in the 상품현재고 table and also draws the header and
' footer rows of a stock ledger on a spreadsheet. The instance's key fields (상품코드, 창고번호, 재고구분,
' 재고기준일자) pick the row. The read methods load the data fields from that row, or from the sum over
' all warehouses when 창고번호 is 0. write현재고 adds the data fields to the stored row as deltas, then
' replaces 상품현재고 with the product's total over all warehouses. Each database method gets its
' command and reader from setodbcCmd and hands them back through resetodbcCmd, including before it
' rethrows an error.
Option Strict Off
Option Explicit On

Partial Public Class cls상품현재고
    '=========================================================================================================================
    '   상품현재고테이블 관리
    '=========================================================================================================================
    Public scrid As String = ""
    ''' <summary>
    ''' When this is not empty, get현재고, get전체현재고 and write현재고 put "DB명." or "DB명.DB소유자." in front of
    ''' the table name; the other database methods ignore it and DB소유자.
    ''' </summary>
    Public DB명 As String  '이관작업을 하는 경우, 이관할 DB이름..
    Public DB소유자 As String
    Public ID As Long
    '-- key field
    Public 상품코드 As String
    ''' <summary>
    ''' Together with 재고구분, 상품코드 and 창고번호 this makes up the primary key declared in create상품현재고.
    ''' </summary>
    Public 재고기준일자 As Date
    Public 재고구분 As String
    ''' <summary>
    ''' In get현재고 the value 0 does not name a warehouse; it asks for the sum over all warehouses.
    ''' </summary>
    Public 창고번호 As Integer
    '-- data field
    Public 상품현재고 As Double
    ''' <summary>
    ''' Like 상품현재고, these hold stored values after a read, but write현재고 treats them as amounts to
    ''' add to the stored row.
    ''' </summary>
    Public 상품AS현재고 As Double
    Public 상품데모현재고 As Double
    Public 상품수탁현재고 As Double
    Public 상품데모출고수량 As Double
    Public 상품위탁출고수량 As Double

    '-- 조회조건 field
    Public 조건_b기준일자 As Boolean
    Public 조건_기준일자 As Date
    Public 조건_비교일자 As Date   '--이 날짜는 조건_기준일자보다 크거나 같아야 한다.
    Public 조건_상품분류코드 As String
    Public 조건_사업장코드 As String = ""
    Public 조건_b통합집계 As Boolean = False
    Public 조건_창고번호 As Integer
    Public 조건_str검색어 As String
    Public 조건_b양수수량 As Boolean
    Public 조건_b수량0포함 As Boolean
    Public 조건_b음수수량 As Boolean
    Public 조건_b세액포함 As Boolean
    Public 조건_b재고일괄조정 As Boolean
    Public 조건_b단종포함 As Boolean
    Public 조건_b폐기여부 As Boolean
    Public 조건_n자료개수 As Integer
    Public 조건_b위탁출고수량차감 As Boolean
    Public 조건_기타재고포함 As Boolean
    Public 조건_정렬1 As String
    Public 조건_정렬2 As String
    Public 조건_정렬3 As String
    Public 조건_b소계표시 As Boolean
    '-----------------------------
    Public 결과_n자료개수 As Integer
    Public 결과_n합계수량 As Double
    Public 결과_d재고금액세액미포함 As Double
    Public 결과_d재고금액세액포함 As Double

    '-- data fields constants
    Public Shared TBLNAME_상품현재고 As String = "상품현재고"
    Public strFieldsArray As String() = New String() {"상품분류코드", "상품분류명" _
                            , "상품제조사", "상품모델명", "상품명" _
                            , "상품코드", "상품규격", "상품단위" _
                            , "매입가격세액포함여부", "매입가격" _
                            , "사업장", "창고명" _
                            , "상품현재고", "재고금액", "상품AS현재고" _
                            , "상품데모현재고", "상품수탁현재고", "상품단종여부", "상품등록일자"}
    '=========================================================================================================================
    '   생성자
    '=========================================================================================================================
    Sub New(Optional ByVal scr_id As String = "")
        Me.scrid = scr_id
        Me.DB명 = "" '현재 데이타베이스 명
        Me.DB소유자 = "" '현재 데이타베이스 소유자
        Me.initAll()
    End Sub
    ''' <summary>
    ''' This overload does not call initAll, so the key and data fields keep their type defaults,
    ''' for example Nothing strings and 재고기준일자 at Date.MinValue.
    ''' </summary>
    Sub New(ByVal DB명 As String, ByVal DB소유자 As String)
        Me.DB명 = DB명
        Me.DB소유자 = DB소유자
    End Sub
    ''' <summary>
    ''' Resets both the key group and the data group, so one instance can be reused for another
    ''' product.
    ''' </summary>
    Public Sub initAll()
        Me.initKey()
        Me.initData()
    End Sub
    ''' <summary>
    ''' 0001-01-01 equals Date.MinValue, which marks that no stock date has been chosen.
    ''' </summary>
    Public Sub initKey()
        ID = 0
        상품코드 = ""
        재고기준일자 = Date.Parse("0001-01-01")
        재고구분 = ""
        창고번호 = 0
    End Sub
    Public Sub initData()
        상품현재고 = 0
        상품AS현재고 = 0
        상품데모현재고 = 0
        상품수탁현재고 = 0
        상품데모출고수량 = 0
        상품위탁출고수량 = 0
    End Sub
    '=========================================================================================================================
    '   상품현재고 테이블을 생성한다.
    '=========================================================================================================================
    Public Shared Function create상품현재고(ByVal scrid As String) As Boolean
        ' Shared, so it takes the screen id as an argument instead of using the instance field.
        ' The result starts as True and becomes False only on the busy check below. An error
        ' inside Try, such as CREATE TABLE failing on an existing table, is caught and dropped,
        ' and the function still returns True.
        create상품현재고 = True
        Dim strSQL As String
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Try
            '---------------------------------
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                ' This returns before setodbcCmd runs, so the resetodbcCmd call after the Try
                ' block is skipped and there is nothing to release.
                Return False
            End If
            '---------------------------------
            setodbcCmd(odbcCmd, odbcReader)
            '-- 상품현재고 테이블 생성
            strSQL = "CREATE TABLE " & TBLNAME_상품현재고
            strSQL = strSQL & "("
            ' The identity column needs dialect-specific syntax: AUTO_INCREMENT for MySQL,
            ' IDENTITY(1,1) for everything else.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "사업장코드         VARCHAR (10)    NOT NULL DEFAULT '',"
            strSQL = strSQL & "창고번호           INTEGER         NOT NULL DEFAULT 1,"
            strSQL = strSQL & "상품코드           VARCHAR (128)  NOT NULL DEFAULT '',"
            strSQL = strSQL & "재고기준일자       datetime NOT NULL ,"
            strSQL = strSQL & "재고구분           CHAR (1) NOT NULL DEFAULT '4',"
            ' The next fragment starts straight with a column name, so g_strFloatQty must supply
            ' both the column type and the separating comma for the statement to be valid.
            strSQL = strSQL & "상품현재고         " & g_strFloatQty
            strSQL = strSQL & "상품AS현재고       " & g_strFloatQty
            strSQL = strSQL & "상품데모현재고     " & g_strFloatQty
            strSQL = strSQL & "상품수탁현재고     " & g_strFloatQty
            strSQL = strSQL & "상품데모출고수량   " & g_strFloatQty
            strSQL = strSQL & "상품위탁출고수량   " & g_strFloatQty
            ' Only the four-column key makes rows unique; ID is only unique, so inserts leave it
            ' to the database.
            strSQL = strSQL & "CONSTRAINT PK_상품현재고 PRIMARY KEY (재고구분, 재고기준일자, 상품코드, 창고번호),"
            strSQL = strSQL & "CONSTRAINT U1_상품현재고 UNIQUE (ID)"
            strSQL = strSQL & ") " & g_strCHARSET

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            ' This index leads with 상품코드, the first condition in every lookup below.
            strSQL = "CREATE INDEX I1_상품현재고 ON " & TBLNAME_상품현재고 & "(상품코드, 재고구분, 재고기준일자,창고번호)"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function
    ''' <summary>
    ''' The UPDATE has no WHERE, so every row moves to one warehouse number. If two rows differ only
    ''' by 창고번호, the primary key is violated; the statement fails, and the error is rethrown.
    ''' </summary>
    Public Function updateAll창고번호(ByVal n창고번호 As Integer) As Boolean
        updateAll창고번호 = True
        Dim strSQL As String
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Try
            '---------------------------------
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                ' When busy, the method returns False without changing anything.
                updateAll창고번호 = False
                Exit Try
            End If
            '---------------------------------
            setodbcCmd(odbcCmd, odbcReader)
            strSQL = "UPDATE " & TBLNAME_상품현재고
            strSQL = strSQL & " SET 창고번호=" & n창고번호
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            updateAll창고번호 = False
            ' Throw skips the resetodbcCmd after End Try, so the command must be released here
            ' first.
            resetodbcCmd(odbcCmd, odbcReader)
            ' Wrapping the error keeps only its text, including the original type and stack, as
            ' the message; callers can catch only the plain Exception type.
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function
    ''' <summary>
    ''' The result is True as soon as any stock row, of any product or date, carries this warehouse
    ''' number.
    ''' </summary>
    Public Function exist창고번호(ByVal n창고번호 As Integer) As Boolean
        exist창고번호 = False
        Dim strSQL As String
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Try
            '---------------------------------
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                ' When busy, the method returns True, so the warehouse is treated as still holding rows.
                exist창고번호 = True
                Exit Try
            End If
            '---------------------------------
            setodbcCmd(odbcCmd, odbcReader)
            ' Only whether a row exists matters, so the reader is checked with HasRows and never
            ' read.
            strSQL = "SELECT 창고번호 FROM " & TBLNAME_상품현재고
            strSQL = strSQL & " WHERE 창고번호=" & n창고번호

            odbcCmd.CommandText = strSQL
            odbcReader = odbcCmd.ExecuteReader
            If odbcReader.HasRows = True Then
                exist창고번호 = True
            End If
            odbcReader.Close()
        Catch ex As Exception
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function
    '=======================================================================================================================
    '   바로 사용하는 레코드...현재 창고번호의 레코드 가져온다.
    '=======================================================================================================================
    Public Function get현재고레코드() As Boolean

        ' This uses the same date marker and 재고구분 '4' that write현재고 writes, so it loads the row
        ' that write현재고 keeps up to date for the instance's product and warehouse.
        get현재고레코드 = get레코드(상품코드, 창고번호, cls기준일자종류.현재고, "4")

    End Function

    '=======================================================================================================================
    '   첫번째 레코드를 읽는다. 주어진 키에 해당하는 레코드를 읽는다.
    '=======================================================================================================================
    Public Function get레코드(ByVal str상품코드 As String, ByVal n창고번호 As Integer, ByVal dt기준일자 As Date _
                                    , ByVal str재고구분 As String) As Boolean

        ' The result is False only just before an exception is rethrown, so a False value never
        ' reaches a caller; a missing row still returns True.
        get레코드 = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim strSQL As String
        Try
            setodbcCmd(odbcCmd, odbcReader)
            strSQL = "select * from " & TBLNAME_상품현재고
            strSQL = strSQL & " where 상품코드=?"
            strSQL = strSQL & " and 재고구분=?"
            ' The date goes into the SQL as ToShortDateString between DATE_QT marks, so only the
            ' date part is compared and the text follows the current culture's short date format.
            strSQL = strSQL & " and 재고기준일자=" & DATE_QT & dt기준일자.ToShortDateString & DATE_QT
            strSQL = strSQL & " and 창고번호=" & n창고번호
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            ' ODBC binds ? markers by position and ignores the parameter names, so these two must
            ' be added in the same order as 상품코드 and 재고구분 appear in the SQL. If(x, "") turns
            ' Nothing into an empty string.
            odbcCmd.Parameters.AddWithValue("@상품코드", If(str상품코드, ""))
            odbcCmd.Parameters.AddWithValue("@재고구분", If(str재고구분, ""))
            odbcReader = odbcCmd.ExecuteReader()
            ' The primary key covers all four conditions, so at most one row can match, and only
            ' the first row is read.
            If odbcReader.HasRows Then
                odbcReader.Read()
                ' CInt narrows the value into the Long field, so an ID above Integer range would
                ' overflow here.
                Me.ID = CInt(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("ID")), "N"))
                Me.재고구분 = Trim(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("재고구분")), "S"))
                Me.상품현재고 = checknull(odbcReader.GetValue(odbcReader.GetOrdinal("상품현재고")), "D")
                Me.상품AS현재고 = checknull(odbcReader.GetValue(odbcReader.GetOrdinal("상품AS현재고")), "D")
                Me.상품데모현재고 = checknull(odbcReader.GetValue(odbcReader.GetOrdinal("상품데모현재고")), "D")
                Me.상품수탁현재고 = checknull(odbcReader.GetValue(odbcReader.GetOrdinal("상품수탁현재고")), "D")
                Me.상품데모출고수량 = checknull(odbcReader.Item("상품데모출고수량"), "D")
                Me.상품위탁출고수량 = checknull(odbcReader.Item("상품위탁출고수량"), "D")
            Else
                ' A missing row gives a zeroed record with ID 0 and the requested 재고구분. A caller
                ' can tell "not stored yet" apart from a stored zero only by ID.
                Me.ID = 0
                Me.재고구분 = str재고구분
                Me.상품현재고 = 0
                Me.상품AS현재고 = 0
                Me.상품데모현재고 = 0
                Me.상품수탁현재고 = 0
                Me.상품데모출고수량 = 0
                Me.상품위탁출고수량 = 0
            End If
            ' This is set in both branches. 상품코드 and 창고번호 are not copied from the arguments, so
            ' the instance keeps whatever key it held before.
            Me.재고기준일자 = dt기준일자
            odbcReader.Close()
        Catch ex As Exception
            get레코드 = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function

    '=======================================================================================================================
    '   현재고조회
    '=======================================================================================================================
    Public Function get현재고() As Boolean
        get현재고 = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim TableName As String = ""
        ' Example: DB명 "A" with DB소유자 "dbo" gives "A.dbo." and so "A.dbo.상품현재고"; with an empty
        ' DB소유자 it gives "A.상품현재고".
        If DB명 <> "" Then
            TableName = DB명
            If DB소유자 <> "" Then
                TableName = TableName & "." & DB소유자
            End If
            TableName = TableName & "."
        End If

        ' This branch runs before setodbcCmd, so get전체현재고 manages its own command, and its result
        ' is returned unchanged.
        If Me.창고번호 = 0 Then '-- 창고번호 0은 모든 창고 재고 합계 의미
            Return get전체현재고(Me.상품코드)
        End If

        Try
            setodbcCmd(odbcCmd, odbcReader)
            ' This reads only the current-stock row (재고구분 '4' at the cls기준일자종류.현재고 date) for this
            ' one warehouse; the single ? is the product code.
            odbcCmd.CommandText = "select 상품현재고,상품AS현재고,상품데모현재고,상품수탁현재고,상품데모출고수량,상품위탁출고수량 from " & TableName & TBLNAME_상품현재고 & " where 상품코드=?" _
                        & " and 재고구분='4'" _
                        & " and 재고기준일자=" & DATE_QT & cls기준일자종류.현재고 & DATE_QT _
                        & " and 창고번호=" & 창고번호
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
            odbcReader = odbcCmd.ExecuteReader()
            ' No stored row reads as zero stock in every column instead of as an error.
            If odbcReader.HasRows Then
                odbcReader.Read()
                Me.상품현재고 = checknull(odbcReader.Item("상품현재고"), "D")
                Me.상품AS현재고 = checknull(odbcReader.Item("상품AS현재고"), "D")
                Me.상품데모현재고 = checknull(odbcReader.Item("상품데모현재고"), "D")
                Me.상품수탁현재고 = checknull(odbcReader.Item("상품수탁현재고"), "D")
                Me.상품데모출고수량 = checknull(odbcReader.Item("상품데모출고수량"), "D")
                Me.상품위탁출고수량 = checknull(odbcReader.Item("상품위탁출고수량"), "D")
            Else
                Me.상품현재고 = 0
                Me.상품AS현재고 = 0
                Me.상품데모현재고 = 0
                Me.상품수탁현재고 = 0
                Me.상품데모출고수량 = 0
                Me.상품위탁출고수량 = 0
            End If
            odbcReader.Close()
        Catch ex As Exception
            get현재고 = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function
    '=======================================================================================================================
    '   전체현재고조회
    '=======================================================================================================================
    Public Function get전체현재고(ByVal str상품코드 As String) As Boolean
        ' Sums the current-stock rows of every warehouse for the product into the data fields; ID
        ' and the key fields are left alone.
        get전체현재고 = True
        Dim strSQL As String
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim TableName As String = ""
        If DB명 <> "" Then
            TableName = DB명
            If DB소유자 <> "" Then
                TableName = TableName & "." & DB소유자
            End If
            TableName = TableName & "."
        End If

        Try
            setodbcCmd(odbcCmd, odbcReader)
            strSQL = "select sum(상품현재고) as 상품현재고,sum(상품AS현재고) as 상품AS현재고,sum(상품데모현재고) as 상품데모현재고,sum(상품수탁현재고) as 상품수탁현재고,sum(상품데모출고수량) as 상품데모출고수량,sum(상품위탁출고수량) as 상품위탁출고수량 from " & TableName & TBLNAME_상품현재고 & " where 상품코드=?" _
                        & " and 재고구분='4'" _
                        & " and 재고기준일자=" & DATE_QT & cls기준일자종류.현재고 & DATE_QT
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@상품코드", If(str상품코드, ""))
            odbcReader = odbcCmd.ExecuteReader()
            ' An aggregate without GROUP BY returns one row even when nothing matches, so this
            ' branch is taken and checknull gets NULL sums; the Else branch is not reached in
            ' practice.
            If odbcReader.HasRows Then
                odbcReader.Read()
                Me.상품현재고 = checknull(odbcReader.Item("상품현재고"), "D")
                Me.상품AS현재고 = checknull(odbcReader.Item("상품AS현재고"), "D")
                Me.상품데모현재고 = checknull(odbcReader.Item("상품데모현재고"), "D")
                Me.상품수탁현재고 = checknull(odbcReader.Item("상품수탁현재고"), "D")
                Me.상품데모출고수량 = checknull(odbcReader.Item("상품데모출고수량"), "D")
                Me.상품위탁출고수량 = checknull(odbcReader.Item("상품위탁출고수량"), "D")
            Else
                Me.상품현재고 = 0
                Me.상품AS현재고 = 0
                Me.상품데모현재고 = 0
                Me.상품수탁현재고 = 0
                Me.상품데모출고수량 = 0
                Me.상품위탁출고수량 = 0
            End If

            odbcReader.Close()
        Catch ex As Exception
            get전체현재고 = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function
    '=======================================================================================================================
    '   현재고 레코드가 존재하는경우 UPDATE, 존재하지 않는 경우 INSERT
    '=======================================================================================================================
    Public Function write현재고() As Boolean
        ' An upsert that adds rather than replaces. Example: stored 상품현재고 10 and field value -3
        ' leave 7 in that warehouse's row.
        write현재고 = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim 존재여부 As Boolean
        Dim strSQL As String
        Dim TableName As String = ""
        If DB명 <> "" Then
            TableName = DB명
            If DB소유자 <> "" Then
                TableName = TableName & "." & DB소유자
            End If
            TableName = TableName & "."
        End If

        Try
            setodbcCmd(odbcCmd, odbcReader)
            '-- 아래의 모든 문장은 상품코드 하나를 매개변수로 사용한다.
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
            strSQL = "select 상품현재고 from " & TableName & TBLNAME_상품현재고 & " where 상품코드=?" _
                            & " and 재고구분='4'" _
                            & " and 재고기준일자=" & DATE_QT & cls기준일자종류.현재고 & DATE_QT _
                            & " and 창고번호=" & 창고번호
            odbcCmd.CommandText = strSQL
            odbcReader = odbcCmd.ExecuteReader
            존재여부 = odbcReader.HasRows
            odbcReader.Close()

            If 존재여부 = True Then
                strSQL = "update " & TableName & TBLNAME_상품현재고
                ' Each column adds its field value to the stored one, so callers pass changes, not
                ' new totals. Numbers are put into the text directly, not bound as parameters.
                strSQL = strSQL & " set 상품현재고=상품현재고+" & 상품현재고
                strSQL = strSQL & ", 상품AS현재고=상품AS현재고+" & 상품AS현재고
                strSQL = strSQL & ", 상품데모현재고=상품데모현재고+" & 상품데모현재고
                strSQL = strSQL & ", 상품수탁현재고=상품수탁현재고+" & 상품수탁현재고
                strSQL = strSQL & ", 상품데모출고수량=상품데모출고수량+" & 상품데모출고수량
                strSQL = strSQL & ", 상품위탁출고수량=상품위탁출고수량+" & 상품위탁출고수량
                strSQL = strSQL & " where 상품코드=?"
                strSQL = strSQL & " and 재고구분='4'"
                strSQL = strSQL & " and 재고기준일자=" & DATE_QT & cls기준일자종류.현재고 & DATE_QT
                strSQL = strSQL & " and 창고번호=" & 창고번호
            Else
                ' A new row starts with the field values as its totals; ID is omitted so the
                ' identity column fills it.
                strSQL = "insert into " & TableName & TBLNAME_상품현재고
                strSQL = strSQL & " (상품코드,재고구분,재고기준일자,창고번호,상품현재고,상품AS현재고,상품데모현재고,상품수탁현재고"
                strSQL = strSQL & "   ,상품데모출고수량,상품위탁출고수량)"
                strSQL = strSQL & " values("
                strSQL = strSQL & "?"
                strSQL = strSQL & ",'4'"
                strSQL = strSQL & "," & DATE_QT & cls기준일자종류.현재고 & DATE_QT
                strSQL = strSQL & "," & 창고번호
                strSQL = strSQL & "," & 상품현재고
                strSQL = strSQL & "," & 상품AS현재고
                strSQL = strSQL & "," & 상품데모현재고
                strSQL = strSQL & "," & 상품수탁현재고
                strSQL = strSQL & "," & 상품데모출고수량
                strSQL = strSQL & "," & 상품위탁출고수량
                strSQL = strSQL & ")"
            End If

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            ' After the write, 상품현재고 is replaced by the total over all warehouses. Example:
            ' warehouse 1 at 7 and warehouse 2 at 5 give 12. The other data fields still hold the
            ' deltas that were passed in.
            strSQL = "select sum(상품현재고) as 상품현재고 from " & TableName & TBLNAME_상품현재고
            strSQL = strSQL & " where 상품코드=?"
            strSQL = strSQL & " and 재고구분='4'"
            strSQL = strSQL & " and 재고기준일자=" & DATE_QT & cls기준일자종류.현재고 & DATE_QT
            odbcCmd.CommandText = strSQL
            odbcReader = odbcCmd.ExecuteReader
            상품현재고 = 0
            If odbcReader.HasRows Then
                odbcReader.Read()
                상품현재고 = checknull(odbcReader.Item("상품현재고"), "D")
            End If
            odbcReader.Close()
        Catch ex As Exception
            write현재고 = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function
    ''' <summary>
    ''' Writes three header rows, a title, a date and page row, and a column caption row, starting
    ''' at row. Through ByRef, row ends up three higher, on the first data row.
    ''' </summary>
    Private Sub drawHeader상품재고장(ByRef spread상품재고장 As FarPoint.Win.Spread.FpSpread, ByRef row As Integer, ByVal pageRows As Integer)
        Dim lineBorder As New FarPoint.Win.LineBorderFactory
        Dim col As Integer = 2
        Dim titleFont As Font
        Dim dtcell As New FarPoint.Win.Spread.CellType.TextCellType

        dtcell.CanOverflow()
        Dim numbercell As New FarPoint.Win.Spread.CellType.NumberCellType
        numbercell.DecimalPlaces = 0
        With spread상품재고장.ActiveSheet
            .Rows(row).Height = 37
            .Rows(row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .Cells(row, col).CellType = dtcell
            .Cells(row, col).Text = "상품재고장"
            titleFont = New Font("굴림체", 18, FontStyle.Regular)
            .Cells(row, col).Font = titleFont
            '-- 출력일자, 페이지
            row = row + 1
            .Rows(row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .Rows(row).CellType = dtcell
            .Cells(row, 0).Text = "작업일자:"
            .Cells(row, 1).Text = Date.Now.ToShortDateString
            .Cells(row, 9).Text = "Page:"
            .Cells(row, 10).CellType = numbercell
            ' At this point row already points at the second header row. Example: row 101 with
            ' pageRows 50 gives CInt(2.02)=2, so the page number shown is 3. CInt rounds to the
            ' nearest whole number, not down.
            .Cells(row, 10).Text = CInt(row / pageRows) + 1


            row = row + 1
            .Rows(row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            ' Only the caption row gets this border. The footer uses a different flag pattern for
            ' its own line.
            .Rows(row).Border = lineBorder.CreateLineBorder(Color.Black, 2, False, True, False, True)
            .Rows(row).CellType = dtcell
            .Cells(row, 0).Text = "분류코드"
            .Cells(row, 1).Text = "분류명"
            .Cells(row, 2).Text = "제조사"
            .Cells(row, 3).Text = "상품명"
            .Cells(row, 4).Text = "규격"
            .Cells(row, 5).Text = "단위"
            .Cells(row, 6).Text = "매입가"
            ' Alignment is set on the whole column, not on the caption cell, so the data rows
            ' written later in columns 6 to 11 are also right-aligned.
            .Columns(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(row, 7).Text = "현재고"
            .Columns(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(row, 8).Text = "재고금액"
            .Columns(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(row, 9).Text = "AS"
            .Columns(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(row, 10).Text = "데모"
            .Columns(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(row, 11).Text = "수탁"
            .Columns(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right

            row = row + 1
        End With
    End Sub
    ''' <summary>
    ''' Writes the company name from the work settings into column 0 on a bordered row, and through
    ''' ByRef moves row one past it.
    ''' </summary>
    Private Sub drawFooter상품재고장(ByRef spread상품재고장 As FarPoint.Win.Spread.FpSpread, ByRef row As Integer)
        Dim lineBorder As New FarPoint.Win.LineBorderFactory
        With spread상품재고장.ActiveSheet
            .Rows(row).Border = lineBorder.CreateLineBorder(Color.Black, 2, False, True, False, False)
            .Rows(row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .Cells(row, 0).Text = g_작업환경.회사정보.상호
            row = row + 1
        End With
    End Sub
End Class
