''' <summary>
''' One row per mall card, keyed by 상점명, 카드명 and 카드번호, holding the telreno card and bank account it
''' is matched to.
''' </summary>
Public Class cls종합쇼핑몰신용카드
    Public scrid As String
    Public Const clsName = "종합쇼핑몰신용카드"
    Public Shared TBLNAME_종합쇼핑몰신용카드 As String = "종합쇼핑몰신용카드"
    '--------------------------------------------------------------------------------------------------------------
    Public Id As Integer           ' id

    '--------------------------------------------------------------------------------------------------------------
    ' 상점의 신용카드 관련 정보 - key 영역
    '--------------------------------------------------------------------------------------------------------------
    Public 상점명 As String
    ''' <summary>
    ''' 상점명, 카드명 and 카드번호 together form the primary key created in createDB테이블, and every single-row
    ''' query in this class selects or updates by all three of them; Id is never used to find a row.
    ''' </summary>
    Public 카드명 As String
    Public 카드번호 As String
    '--------------------------------------------------------------------------------------------------------------
    ' 상점의 신용카드별 telreno(자사) 계좌 매칭 관련 정보
    '--------------------------------------------------------------------------------------------------------------
    Public 매칭여부 As String
    ''' <summary>
    ''' 만상_카드구분 and 만상_카드번호 are the join key into the 신용카드 table in read레코드, and loadSpread joins
    ''' them into the computed 만상_카드 column.
    ''' </summary>
    Public 만상_카드구분 As String
    Public 만상_카드번호 As String
    Public 만상_카드명 As String
    ''' <summary>
    ''' No column of this table holds the two fee values: read레코드 fills them from the joined 신용카드
    ''' row (카드수수료, 정액수수료), and neither write method stores them.
    ''' </summary>
    Public 만상_카드수수료율 As Double
    Public 만상_정액수수료 As Double
    Public 만상_거래은행코드 As String
    Public 만상_거래개설번호 As String
    Public 만상_거래계좌번호 As String
    Public 만상_거래은행명 As String
    Public 만상_거래계좌명 As String
    '--------------------------------------------------------------------------------------------------------------
    Public Const FLEN_상점명 = 64
    ''' <summary>
    ''' These lengths are passed to DatabaseManager.EStr with the matching key value, and they equal
    ''' the varchar sizes declared for the key columns in createDB테이블 (64, 128, 128).
    ''' </summary>
    Public Const FLEN_카드명 = 128
    Public Const FLEN_카드번호 = 128

    ''' <summary>
    ''' Resetting both areas means a new object starts with Id 0, an empty key and 매칭여부 "N"; the
    ''' caller sets the three key fields before calling read레코드, write레코드 or update만상카드정보.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub
#Region "select list for spread"
    ' clsName.COL_LIST 순서대로 배열에 세팅
    Public strFieldList() As String = {"상점명", "카드명", "카드번호", "매칭여부", "만상_계좌", "만상_카드구분", "만상_카드번호", "만상_카드명", _
                                       "만상_거래은행명", "만상_거래계좌명", _
                                       "만상_거래은행코드", "만상_거래개설번호", "만상_거래계좌번호", _
                                       ""}
    ''' <summary>
    ''' Each value is a spread column index and also an index into strFieldList, so both must keep
    ''' the same order. 만상_카드 (4) is computed in loadSpread, so its list entry is not read. 수정여부
    ''' (13) has an empty name, so its cell is written blank. The enum names can differ from the
    ''' column names; strFieldList holds the real column names.
    ''' </summary>
    Public Enum COL_LIST
        상점명 = 0
        카드명
        카드번호
        매칭여부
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
        ''' COUNT is 14, one past the last column, and bounds the column loop in loadSpread.
        ''' </summary>
        COUNT
    End Enum
#End Region

#Region "화면 변수"
    ''' <summary>
    ''' loadSpread sets this to 0 before querying and to the fetched row count after the fill, so it
    ''' stays 0 if the query fails.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

#End Region

    ' key 영역 초기화
    Public Sub initKey()

        ' Only initKey and read레코드 set Id, so initData alone leaves it as it was.
        Me.Id = 0

        Me.상점명 = ""
        Me.카드명 = ""
        Me.카드번호 = ""

    End Sub
    '--------------------------------------------------------------------------------------------------------------

    ' 자료 영역 초기화
    Public Sub initData()

        ' Matches the column default 'N' used for new rows.
        Me.매칭여부 = "N"

        Me.만상_카드구분 = ""
        Me.만상_카드번호 = ""
        Me.만상_카드명 = ""
        ' read레코드 calls initData first, so when no row matches the key every data field keeps the
        ' defaults set here.
        Me.만상_카드수수료율 = 0
        Me.만상_정액수수료 = 0

        Me.만상_거래은행코드 = ""
        Me.만상_거래개설번호 = ""
        Me.만상_거래계좌번호 = ""

        Me.만상_거래은행명 = ""
        Me.만상_거래계좌명 = ""

    End Sub
    '--------------------------------------------------------------------------------------------------------------

    ' 쿼리 파라미터 추가 (null은 빈 문자열로 처리)
    Private Sub addParam(ByVal cmd As Odbc.OdbcCommand, ByVal value As String)
        ' ODBC binds "?" markers by position, so the order of addParam calls must match the order
        ' of "?" in the SET list. Names come from the current count (@p0, @p1, …), and a Nothing
        ' value is sent as "".
        cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, If(value, ""))
    End Sub

    '--------------------------------------------------------------------------------------------------------------
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim myCmd As Odbc.OdbcCommand, myDR As Odbc.OdbcDataReader
        Dim strQuery As String

        ' The result is set to False only when g_canDoQuery refuses; an exception from the CREATE
        ' is caught without changing the result.
        createDB테이블 = True
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                createDB테이블 = False
                Exit Function
            End If
            cls데이터테이블.initFirst()
            '' 상품입출고 table 
            DatabaseManager.setodbcCmd(myCmd, myDR)

            strQuery = "CREATE TABLE " & TBLNAME_종합쇼핑몰신용카드
            strQuery = strQuery & "("
            ' Only the ID column differs by DB종류: "MYSQL" gets AUTO_INCREMENT, and any other value
            ' gets IDENTITY(1,1).
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            ' These key column sizes equal the FLEN_ constants, which EStr uses on every key value
            ' in the queries.
            strQuery = strQuery & "상점명              varchar(64) not NULL default '',"
            strQuery = strQuery & "카드명              varchar(128) not NULL default '',"
            strQuery = strQuery & "카드번호            varchar(128) not NULL default '',"

            strQuery = strQuery & "매칭여부            char(1) NULL default 'N' ,"

            strQuery = strQuery & "만상_카드구분       char(1) NULL default '',"
            strQuery = strQuery & "만상_카드번호       varchar(24) NULL default '',"
            strQuery = strQuery & "만상_카드명         varchar(50) NULL default '',"

            strQuery = strQuery & "만상_거래은행코드   char(2) NULL default '',"
            strQuery = strQuery & "만상_거래개설번호   char(2) NULL default '',"
            strQuery = strQuery & "만상_거래계좌번호   varchar(50) NULL default '',"

            strQuery = strQuery & "만상_거래은행명     varchar(50) NULL default '',"
            strQuery = strQuery & "만상_거래계좌명     varchar(255) NULL default '',"

            ' The three text fields form the primary key and ID is only unique, so a card is
            ' stored once per 상점명, 카드명 and 카드번호.
            strQuery = strQuery & "constraint p1_종합쇼핑몰신용카드 primary key (상점명, 카드명, 카드번호),"

            strQuery = strQuery & "constraint u1_종합쇼핑몰신용카드 unique (id)"
            ' The table text ends with whatever charset clause DatabaseManager.g_strCHARSET holds.
            strQuery = strQuery & ") " & DatabaseManager.g_strCHARSET


            myCmd.CommandText = strQuery
            myCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        DatabaseManager.resetodbcCmd(myCmd, myDR) '' reset command & reader

    End Function
    '--------------------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------------------
    ' '중복허용 = True ==> 키중복시 오류메시지 대신 false return
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        Dim myCmd As Odbc.OdbcCommand, myDR As Odbc.OdbcDataReader
        Dim strQuery As String
        Dim b키중복 As Boolean, bInsert As Boolean

        write레코드 = False
        b키중복 = False
        Try
            DatabaseManager.setodbcCmd(myCmd, myDR)
            strQuery = "SELECT * FROM " & TBLNAME_종합쇼핑몰신용카드
            ' EStr receives each key value with its FLEN_ length before it is placed inside the
            ' quoted WHERE text.
            strQuery &= " WHERE 상점명='" & DatabaseManager.EStr(Me.상점명, cls종합쇼핑몰신용카드.FLEN_상점명) & "' and 카드명='" & DatabaseManager.EStr(Me.카드명, cls종합쇼핑몰신용카드.FLEN_카드명) & "'"
            strQuery &= " AND 카드번호='" & DatabaseManager.EStr(Me.카드번호, cls종합쇼핑몰신용카드.FLEN_카드번호) & "'"

            myCmd.CommandText = strQuery
            myDR = myCmd.ExecuteReader
            '-------------------------------
            bInsert = True
            ' Only the presence of a row matters here; its values are not read.
            If myDR.HasRows = True Then bInsert = False
            ' The reader is closed before the same command object is reused for the INSERT or
            ' UPDATE.
            myDR.Close()
            '-------------------------------
            If (str기록방법 = DatabaseManager.cls기록종류.추가) And (bInsert = False) Then
                If b중복오류표시 = True Then
                    ' This exception is caught by this method's own Catch, so the caller gets
                    ' False and the message goes through Common.disErrMsg.
                    Throw New Exception("상점명 [" & Me.상점명 & "], 신용카드 [" & "카드명='" & Me.카드명 & "', 카드번호='" & Me.카드번호 & "']이" & "이미 존재하여 신용카드를 추가할 수 없습니다" & "")
                Else
                    write레코드 = True
                    ' Exit Try skips the write, but the reset after End Try still runs.
                    Exit Try
                End If
            End If
            '-------------------------------
            If bInsert = True Then
                ' An insert stores only the key and 매칭여부 'N'. The telreno fields take the column
                ' defaults, even if they are set on this object.
                strQuery = "INSERT INTO " & TBLNAME_종합쇼핑몰신용카드
                strQuery &= "(상점명, 카드명, 카드번호, 매칭여부"
                strQuery &= ")"
                strQuery &= " VALUES ("
                strQuery &= " '" & DatabaseManager.EStr(Me.상점명, cls종합쇼핑몰신용카드.FLEN_상점명) & "'"
                strQuery &= ",'" & DatabaseManager.EStr(Me.카드명, cls종합쇼핑몰신용카드.FLEN_카드명) & "'"
                strQuery &= ",'" & DatabaseManager.EStr(Me.카드번호, cls종합쇼핑몰신용카드.FLEN_카드번호) & "'"

                strQuery &= ",'" & "N" & "'"

                strQuery &= ")"
            Else
                ' Clears any parameters left on the command, so the eight added below start at "?"
                ' number one.
                myCmd.Parameters.Clear()
                strQuery = "UPDATE " & TBLNAME_종합쇼핑몰신용카드
                strQuery &= " SET "
                ' The UPDATE here leaves 매칭여부 as stored; only update만상카드정보 writes it.
                strQuery &= " 만상_카드구분=?"
                strQuery &= ", 만상_카드번호=?"
                strQuery &= ", 만상_카드명=?"

                strQuery &= ", 만상_거래은행코드=?"
                strQuery &= ", 만상_거래개설번호=?"
                strQuery &= ", 만상_거래계좌번호=?"

                strQuery &= ", 만상_거래은행명=?"
                strQuery &= ", 만상_거래계좌명=?"

                strQuery &= " WHERE 상점명='" & DatabaseManager.EStr(Me.상점명, cls종합쇼핑몰신용카드.FLEN_상점명) & "' and 카드명='" & DatabaseManager.EStr(Me.카드명, cls종합쇼핑몰신용카드.FLEN_카드명) & "'"
                strQuery &= " AND 카드번호='" & DatabaseManager.EStr(Me.카드번호, cls종합쇼핑몰신용카드.FLEN_카드번호) & "'"

                ' The order below must follow the "?" order above: 카드구분, 카드번호, 카드명, then the three
                ' bank fields, then the bank and account names.
                addParam(myCmd, Me.만상_카드구분)
                addParam(myCmd, Me.만상_카드번호)
                addParam(myCmd, Me.만상_카드명)
                addParam(myCmd, Me.만상_거래은행코드)
                addParam(myCmd, Me.만상_거래개설번호)
                addParam(myCmd, Me.만상_거래계좌번호)
                addParam(myCmd, Me.만상_거래은행명)
                addParam(myCmd, Me.만상_거래계좌명)
            End If
            '-------------------------------
            myCmd.CommandText = strQuery
            myCmd.ExecuteNonQuery()
            ' Clearing after execution leaves the command without parameters for the next query
            ' that uses it.
            myCmd.Parameters.Clear()
            write레코드 = True
        Catch ex As Exception
            write레코드 = False
            DatabaseManager.resetodbcCmd(myCmd, myDR)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        DatabaseManager.resetodbcCmd(myCmd, myDR)
    End Function
    '--------------------------------------------------------------------------------------------------------------
    Public Function update만상카드정보() As Boolean
        Dim b As Boolean = False
        Dim b키중복 As Boolean

        Dim myCmd As Odbc.OdbcCommand, myDR As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            DatabaseManager.setodbcCmd(myCmd, myDR)
            myCmd.Parameters.Clear()
            strQuery = "UPDATE " & TBLNAME_종합쇼핑몰신용카드
            strQuery &= " SET "
            strQuery &= "  매칭여부=?"
            strQuery &= ", 만상_카드구분=?"
            strQuery &= ", 만상_카드번호=?"
            strQuery &= ", 만상_카드명=?"

            strQuery &= ", 만상_거래은행코드=?"
            strQuery &= ", 만상_거래개설번호=?"
            strQuery &= ", 만상_거래계좌번호=?"

            strQuery &= ", 만상_거래은행명=?"
            strQuery &= ", 만상_거래계좌명=?"


            strQuery &= " WHERE 상점명='" & DatabaseManager.EStr(Me.상점명, cls종합쇼핑몰신용카드.FLEN_상점명) & "' and 카드명='" & DatabaseManager.EStr(Me.카드명, cls종합쇼핑몰신용카드.FLEN_카드명) & "'"
            strQuery &= " AND 카드번호='" & DatabaseManager.EStr(Me.카드번호, cls종합쇼핑몰신용카드.FLEN_카드번호) & "'"

            ' 매칭여부 goes first because it is the first "?" in the SET list; the rest follow the
            ' same order as in write레코드.
            addParam(myCmd, Me.매칭여부)
            addParam(myCmd, Me.만상_카드구분)
            addParam(myCmd, Me.만상_카드번호)
            addParam(myCmd, Me.만상_카드명)
            addParam(myCmd, Me.만상_거래은행코드)
            addParam(myCmd, Me.만상_거래개설번호)
            addParam(myCmd, Me.만상_거래계좌번호)
            addParam(myCmd, Me.만상_거래은행명)
            addParam(myCmd, Me.만상_거래계좌명)

            myCmd.CommandText = strQuery
            myCmd.ExecuteNonQuery()
            myCmd.Parameters.Clear()
            b = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(myCmd, myDR)
            b = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        DatabaseManager.resetodbcCmd(myCmd, myDR)

        Return b
    End Function
#Region "Delete"
    ''' <summary>
    ''' Removes every row of the table, since the DELETE has no WHERE; the key fields of this object
    ''' are ignored.
    ''' </summary>
    Public Function delete전체() As Boolean

        Dim b As Boolean = False
        Dim myCmd As Odbc.OdbcCommand, myDR As Odbc.OdbcDataReader
        Dim strQuery As String
        Dim b키중복 As Boolean

        Try
            DatabaseManager.setodbcCmd(myCmd, myDR)
            strQuery = "DELETE FROM " & TBLNAME_종합쇼핑몰신용카드

            myCmd.CommandText = strQuery
            myCmd.ExecuteNonQuery()
            b = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(myCmd, myDR)
            b = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        DatabaseManager.resetodbcCmd(myCmd, myDR)

        Return b
    End Function
#End Region
    '--------------------------------------------------------------------------------------------------------------
    Public Function read레코드() As Boolean
        Dim b As Boolean = False
        Dim b키중복 As Boolean

        Dim myCmd As Odbc.OdbcCommand, myDR As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            ' Data fields are cleared before querying, so values from an earlier read never
            ' survive a missing row.
            initData()
            DatabaseManager.setodbcCmd(myCmd, myDR)
            strQuery = "SELECT A.*, B.카드수수료, B.정액수수료 FROM " & TBLNAME_종합쇼핑몰신용카드 & " A"
            strQuery &= " LEFT JOIN " & cls신용카드.TBLNAME_신용카드 & " B"
            ' The LEFT JOIN keeps the mall card row when no 신용카드 row matches 카드구분 and 카드번호; the
            ' two fee columns are then null and go through checknull.
            strQuery &= "    ON A.만상_카드구분=B.카드구분 AND A.만상_카드번호=B.카드번호"

            strQuery &= " WHERE A.상점명='" & DatabaseManager.EStr(Me.상점명, cls종합쇼핑몰신용카드.FLEN_상점명) & "' AND A.카드명='" & DatabaseManager.EStr(Me.카드명, cls종합쇼핑몰신용카드.FLEN_카드명) & "'"
            strQuery &= " AND A.카드번호='" & DatabaseManager.EStr(Me.카드번호, cls종합쇼핑몰신용카드.FLEN_카드번호) & "'"

            myCmd.CommandText = strQuery
            myDR = myCmd.ExecuteReader
            If myDR.HasRows = True Then
                myDR.Read()
                ' The value is converted to Long and then stored in the Integer Id field.
                Me.Id = CLng(cls공통.checknull(myDR("id"), "L"))

                Me.매칭여부 = cls공통.checknull(myDR("매칭여부"), "S")

                Me.만상_카드구분 = cls공통.checknull(myDR("만상_카드구분"), "S")
                Me.만상_카드번호 = cls공통.checknull(myDR("만상_카드번호"), "S")

                Me.만상_카드명 = cls공통.checknull(myDR("만상_카드명"), "S")
                ' These values come from the joined table B, not from this table.
                Me.만상_카드수수료율 = CDbl(cls공통.checknull(myDR("카드수수료"), "D"))
                Me.만상_정액수수료 = CDbl(cls공통.checknull(myDR("정액수수료"), "D"))


                Me.만상_거래은행코드 = cls공통.checknull(myDR("만상_거래은행코드"), "S")
                Me.만상_거래개설번호 = cls공통.checknull(myDR("만상_거래개설번호"), "S")
                Me.만상_거래계좌번호 = cls공통.checknull(myDR("만상_거래계좌번호"), "S")

                Me.만상_거래은행명 = cls공통.checknull(myDR("만상_거래은행명"), "S")
                Me.만상_거래계좌명 = cls공통.checknull(myDR("만상_거래계좌명"), "S")

            End If
            myDR.Close()
            b = True

        Catch ex As Exception
            DatabaseManager.resetodbcCmd(myCmd, myDR)
            b = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        DatabaseManager.resetodbcCmd(myCmd, myDR)


        Return b

    End Function
    '--------------------------------------------------------------------------------------------------------------
    Public Function loadSpread( _
                                ByRef spread As FarPoint.Win.Spread.FpSpread _
                                ) As Boolean

        Dim da As New Odbc.OdbcDataAdapter

        Dim row As DataRow, dt As New DataTable
        Dim myDr As Odbc.OdbcDataReader, myCmd As Odbc.OdbcCommand
        Dim intRow As Integer, strQuery As String
        Dim s As String, i As Integer

        Dim j As Integer
        Dim rCnt As Integer

        loadSpread = False
        Try
            DatabaseManager.setodbcCmd(myCmd, myDR)
            검색결과_n자료개수 = 0
            With spread

                ' Clearing the rows first means a failed query leaves the sheet empty, not showing
                ' old data.
                .ActiveSheet.RowCount = 0

                strQuery = "SELECT A.*, B.매칭여부 AS 계좌_매칭여부 FROM " & TBLNAME_종합쇼핑몰신용카드 & " A"
                ' The bank account's 매칭여부 is renamed 계좌_매칭여부 so it does not clash with the card
                ' table's own 매칭여부 column from A.*.
                strQuery &= " LEFT JOIN " & cls종합쇼핑몰은행계좌.TBLNAME_종합쇼핑몰은행계좌 & " B ON A.카드명=B.은행명"

                strQuery &= " ORDER BY A.카드명, A.카드번호"
                myCmd.CommandText = strQuery


                da.SelectCommand = myCmd

                dt.Clear()
                da.Fill(dt)
                ''----------------------------------------------------------
                rCnt = dt.Rows.Count
                검색결과_n자료개수 = rCnt
                With .ActiveSheet
                    ' The sheet gets exactly one row per fetched DataTable row, and intRow moves
                    ' in step with j.
                    .RowCount = rCnt

                    intRow = 0
                    For j = 0 To rCnt - 1
                        row = dt.Rows(j)
                        If intRow >= .RowCount Then .AddRows(intRow, 1)
                        ' Locking is decided by the bank account match, not by the card's own
                        ' 매칭여부.
                        If cls공통.checknull(row("계좌_매칭여부"), "S").ToUpper = "Y" Then
                            .Rows.Item(intRow).Locked = True
                            .Rows.Item(intRow).BackColor = Color.LightGray
                        End If
                        ' Columns are filled by COL_LIST index 0 to 13.
                        For i = 0 To cls종합쇼핑몰신용카드.COL_LIST.COUNT - 1
                            s = ""

                            Select Case i
                                Case cls종합쇼핑몰신용카드.COL_LIST.매칭여부
                                    s = Trim(cls공통.checknull(row(strFieldList(i)), "S"))
                                    If s.ToUpper = "Y" Then
                                        ' The checkbox shows True when the card's 매칭여부 is "Y" in
                                        ' any case, for example "y". A card with "N" still shows
                                        ' True when its joined bank account has 계좌_매칭여부 "Y". Every
                                        ' other value, including null, gives False.
                                        s = "True"     '' 무조건 매칭되었으면 true
                                    Else                '' 매칭되지 않았으면
                                        s = "False"

                                        If cls공통.checknull(row("계좌_매칭여부"), "S").ToUpper = "Y" Then
                                            s = "True"     '' 자사계좌가 매칭되어있으면 check
                                        End If
                                    End If

                                    .Cells(intRow, i).Formula = s
                                Case cls종합쇼핑몰신용카드.COL_LIST.만상_카드
                                    '' 계산된 필드
                                    s = ""
                                    ' The computed 만상_카드 text is filled only when both 카드구분 and
                                    ' 카드번호 are non-blank after trimming. For example 카드구분 "1",
                                    ' 카드번호 "1234", 카드명 "A" and 거래은행명 "B" give "1=1234=A=B". A
                                    ' blank 카드명 or 거래은행명 still leaves its empty slot, as in
                                    ' "1=1234==B".
                                    If Trim(cls공통.checknull(row("만상_카드구분"), "S")) <> "" And Trim(cls공통.checknull(row("만상_카드번호"), "S")) <> "" Then
                                        s = Trim(cls공통.checknull(row("만상_카드구분"), "S")) & "=" & Trim(cls공통.checknull(row("만상_카드번호"), "S")) & "=" & Trim(cls공통.checknull(row("만상_카드명"), "S")) & "=" & Trim(cls공통.checknull(row("만상_거래은행명"), "S"))
                                    End If
                                    .Cells(intRow, i).Text = s

                                Case Else
                                    ' The 수정여부 column has an empty field name, so its cell is set
                                    ' to "" and no DataRow column is read for it.
                                    If strFieldList(i) <> "" Then
                                        s = cls공통.checknull(row(strFieldList(i)), "S")
                                    End If
                                    .Cells(intRow, i).Text = s
                            End Select
                        Next
                        intRow += 1
                    Next
                End With
                ' The DataTable is emptied once all of its rows have been copied into the sheet.
                dt.Clear()
            End With

            loadSpread = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(myCmd, myDR)
            loadSpread = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(myCmd, myDR)

        Return loadSpread
    End Function
    '--------------------------------------------------------------------------------------------------------------
End Class
