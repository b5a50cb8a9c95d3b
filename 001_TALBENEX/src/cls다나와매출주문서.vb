' Holds one sales order record of the 다나와매출주문서 table and moves order data between that table, a
' FarPoint spread grid and imported files. An import reads either an Excel sheet through OleDb
' (importExcel) or an HTML table that loadHTML parses into spread rows. For the HTML path,
' checkFormat maps the header labels to column indices in the shared EXCEL_COL_LIST2. importHTML
' then fills this object's public fields row by row and calls write레코드 and the product, product
' info, bank account and card classes, all inside one transaction. loadSpread searches the table
' with the 검색조건 fields, update승인여부 and update취소여부 switch the flags, and assignToSale copies a
' loaded order into a clsSale. All user values go in as positional ODBC "?" parameters through
' addParam, so the order of the calls must match the placeholders.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility


''' <summary>
''' An instance is a mutable record buffer: callers set 주문번호 and the other fields, then call
''' read레코드, write레코드 or an update method. Both imports reuse this same instance for every row, so
''' any field a row does not assign keeps the value from the previous row.
''' </summary>
Public Class cls다나와매출주문서

    '///////////////////////////////////////////////////////////////////////////
    Public scrid As String
    Public Const clsName As String = "다나와매출주문서"
    '///////////////////////////////////////////////////////////////////////////


    '다나와매출주문서 테이블
    '-------------------------------------------------------------------------------
    Public Shared TBLNAME_다나와매출주문서 As String = "다나와매출주문서"
    '-------------------------------------------------------------------------------
    '칼럼 
    Public ID As Long
    ''' <summary>
    ''' 주문번호 is the key of every read, write and update: each WHERE clause matches on it, the table
    ''' declares it unique, and both update methods return False without touching the database when
    ''' it is blank.
    ''' </summary>
    Public 주문번호 As String
    ''' <summary>
    ''' Date fields use 0001-01-01 (Year = 1) to mean no date. write레코드 leaves such a date out of
    ''' the INSERT, loadSpread shows a value starting with 0001 as blank, and the import and read
    ''' paths turn empty text into this value.
    ''' </summary>
    Public 주문일자 As Date
    Public 주문가격 As Double
    Public 주문상태 As String
    Public 아이디 As String
    Public 주문자 As String
    Public 주문자이메일 As String
    Public 주문자전화 As String
    Public 주문자핸드폰 As String
    Public 주문자우편번호 As String
    Public 주문자주소 As String
    Public 입금자명 As String
    Public 결제종류 As String
    Public 결제방법 As String
    Public 입금일자 As Date
    Public 배송방법 As String
    ''' <summary>
    ''' 결제종류 and 배송비 through 배송메모 have no column in the table, and write레코드 never writes them.
    ''' importHTML fills them from newer-layout rows. It appends 배송비 to 배송방법, turns 추가금 and 적립금사용
    ''' into extra product lines, and uses 주문상품명, 단가 and 구매갯수 for each row's product line.
    ''' </summary>
    Public 배송비 As Double
    Public 적립금사용 As Double
    Public 주문상품명 As String
    Public 단가 As Double
    Public 구매갯수 As Double
    Public 구매종류수 As Double
    Public 주문상품명대표 As String
    Public 추가금 As Double
    Public 배송회사 As String
    Public 송장번호 As String
    Public 배송메모 As String

    '------------------------
    '계좌
    '------------------------
    Public 은행명 As String
    Public 계좌번호 As String

    ''' <summary>
    ''' The 만상_ fields are read only by assignToSale. There, a non-empty 만상_은행코드 or 만상_카드번호 decides
    ''' whether the order amount is booked as bank or card money. init계좌정보 and init카드정보 reset them
    ''' to empty strings.
    ''' </summary>
    Public 만상_은행코드 As String
    Public 만상_은행명 As String
    Public 만상_개설번호 As String
    Public 만상_계좌번호 As String
    Public 만상_계좌명 As String
    '------------------------

    '------------------------
    '신용카드
    '------------------------
    Public 카드명 As String
    Public 카드번호 As String

    Public 만상_카드구분 As String
    Public 만상_카드번호 As String
    Public 만상_카드명 As String
    '------------------------

    Public 수령인성명 As String
    Public 수령인전화 As String
    Public 수령인핸드폰 As String
    Public 우편번호 As String
    Public 수령인주소 As String
    Public 배송시요청사항 As String
    Public 메모사항 As String

    ''' <summary>
    ''' 승인여부 and 취소여부 hold "Y" or "N". The table defaults both to 'N', write레코드 inserts 'N' for
    ''' both, and only update승인여부 and update취소여부 change them in the database. Approving clears the
    ''' cancel flag, and cancelling clears approval.
    ''' </summary>
    Public 승인여부 As String
    Public 취소여부 As String
    Public 승인일자 As Date
    Public 승인번호 As Integer

    ''' <summary>
    ''' The slip date and number are stored by update승인여부 and copied into the sale by assignToSale,
    ''' which uses them only when 전표번호 is not 0; update취소여부 sets the stored 전표번호 back to 0.
    ''' </summary>
    Public 전표일자 As Date
    Public 전표번호 As Integer

    Public m_cls주문상품 As New cls다나와매출주문상품("")

    ''' <summary>
    ''' Gives the table column for each spread column that loadSpread fills, in the same order as
    ''' COL_LIST. Index k names the DataRow column for grid column k, so loadSpread's Case numbers
    ''' 2, 7, 8, 10, 11 and 23 depend on these positions. The empty entry at index 25
    ''' (COL_LIST.수정여부) has no table column, so that cell is always written as an empty string.
    ''' </summary>
    Public strFieldList() As String = {"ID", _
                                "주문번호", _
                                "주문일자", _
                                "주문자", _
                                "입금자명", _
                                "아이디", _
                                "결제방법", _
                                "주문가격", _
                                "입금일자", _
                                "주문상태", _
                                "승인여부", _
                                "취소여부", _
                                "배송방법", _
                                "메모사항", _
                                "배송시요청사항", _
                                "주문자이메일", _
                                "주문자전화", _
                                "주문자핸드폰", _
                                "수령인성명", _
                                "수령인전화", _
                                "수령인핸드폰", _
                                "우편번호", _
                                "수령인주소", _
                                "승인일자", _
                                "승인번호", _
                                ""}
    '칼럼 길이
    Enum FLD_LEN
        주문번호 = 64
        주문상태 = 32
        아이디 = 32
        주문자 = 64
        주문자이메일 = 128
        주문자전화 = 64
        주문자핸드폰 = 64
        입금자명 = 64
        결제방법 = 32
        배송방법 = 32
        수령인성명 = 64
        수령인전화 = 64
        수령인핸드폰 = 64
        우편번호 = 11
        수령인주소 = 255
        배송시요청사항 = 255
        메모사항 = 255
        승인여부 = 1
        취소여부 = 1
    End Enum

    '-------------------------------------------------------------------------------
    '검색 조건
    Public 검색조건_주문상태 As String
    ''' <summary>
    ''' These search inputs are read only by loadSpread. 검색조건_주문상태 must match exactly and 검색조건_배송방법
    ''' as a prefix. The two dates bound 주문일자 inclusively, and 검색조건_검색어 is looked for as a substring
    ''' in ten text columns. An empty string switches off the 주문상태, 배송방법 and 검색어 filters.
    ''' </summary>
    Public 검색조건_배송방법 As String
    Public 검색조건_시작일자 As Date
    Public 검색조건_종료일자 As Date
    ''' <summary>
    ''' When 검색조건_b전체 is True, the approval and cancel flags are not filtered. Otherwise 검색조건_b승인여부
    ''' and 검색조건_b취소여부 each require their column to equal Y when True or N when False.
    ''' </summary>
    Public 검색조건_b전체 As Boolean
    Public 검색조건_b승인여부 As Boolean
    Public 검색조건_b취소여부 As Boolean
    Public 검색조건_검색어 As String
    ''' <summary>
    ''' 검색조건_n최대개수 caps the rows shown only while 검색조건_b인증여부 is False. 검색결과_n자료개수 receives the
    ''' number of rows actually placed in the grid, and it is 0 after a failed search.
    ''' </summary>
    Public 검색조건_b인증여부 As Boolean
    Public 검색조건_n최대개수 As Integer
    Public 검색결과_n자료개수 As Integer
    '-------------------------------------------------------------------------------

    Public Sub New(Optional ByVal scr_id As String = "")

        ' scrid is later passed to g_canDoQuery and disErrMsg, and it is handed to the helper
        ' record classes that the imports create.
        scrid = scr_id
        '
        initKey()
        ' initKey clears only the key, and initData clears the other persisted fields plus the
        ' account and card data. read레코드 calls initData alone, so the key it searched with is not
        ' cleared before the row overwrites it.
        initData()

    End Sub

    '초기화
    Private Sub initKey()

        With Me
            .주문번호 = ""
        End With

    End Sub

    '초기화
    Public Sub initData()

        ' Resets the stored columns to what a fresh row would hold: empty strings, 0, the
        ' 0001-01-01 no-date value, and "N" for both flags. Import-only fields such as 배송비, 추가금,
        ' 적립금사용 or 주문상품명 are not reset here.
        With Me

            .주문일자 = Date.Parse("0001-01-01")
            .주문가격 = 0
            .주문상태 = ""
            .아이디 = ""
            .주문자 = ""
            .주문자이메일 = ""
            .주문자전화 = ""
            .주문자핸드폰 = ""
            .입금자명 = ""
            .결제방법 = ""
            .입금일자 = Date.Parse("0001-01-01")

            .배송방법 = ""

            .수령인성명 = ""
            .수령인전화 = ""
            .수령인핸드폰 = ""
            .우편번호 = ""
            .수령인주소 = ""
            .배송시요청사항 = ""
            .메모사항 = ""

            .승인여부 = "N"
            .취소여부 = "N"
            .승인일자 = Date.Parse("0001-01-01")
            .승인번호 = 0

            .전표일자 = Date.Parse("0001-01-01")
            .전표번호 = 0

            ' Account and card details are cleared through their own public methods, which callers
            ' can also run on their own.
            .init계좌정보()
            .init카드정보()

        End With

    End Sub

    '계좌 정보 초기화
    Public Sub init계좌정보()

        With Me
            .은행명 = ""
            .계좌번호 = ""
            '
            .만상_은행코드 = ""
            .만상_개설번호 = ""
            .만상_계좌번호 = ""
            '
            .만상_은행명 = ""
            .만상_계좌명 = ""
        End With

    End Sub

    '카드 정보 초기화
    Public Sub init카드정보()

        With Me
            .카드명 = ""
            .카드번호 = ""
            '
            .만상_카드구분 = ""
            .만상_카드번호 = ""
            .만상_카드명 = ""
        End With

    End Sub

    '-------------------------------------------------------------------------------
    'SQL 매개변수 추가
    '-------------------------------------------------------------------------------
    Private Shared Function addParam(ByVal cmd As Odbc.OdbcCommand, ByVal value As String) As String

        ' A Nothing value is bound as an empty string, so the column gets '' rather than a
        ' database NULL. Each call appends one positional parameter and returns the "?"
        ' placeholder to be put into the SQL text. Placeholders must therefore be concatenated in
        ' the same order as the calls; a call whose placeholder is not used would shift every
        ' later value.
        If (value Is Nothing) Then
            value = ""
        End If
        cmd.Parameters.AddWithValue("?", value)
        Return "?"

    End Function

    '-------------------------------------------------------------------------------
    '다나와매출주문서 테이블 생성
    '-------------------------------------------------------------------------------
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean

        ' The result starts as True. It becomes False only when g_canDoQuery refuses, after a
        ' message box. Any exception from CREATE TABLE, for example because the table already
        ' exists, is caught and discarded, and the function still returns True.
        createDB테이블 = True

        Dim odbccmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader

        Try

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()

            setodbcCmd(odbccmd, odbcDR)

            Dim strSQL As String

            strSQL = "CREATE TABLE " & TBLNAME_다나와매출주문서
            strSQL = strSQL & "("

            ' MySQL gets AUTO_INCREMENT for ID, and every other database type gets IDENTITY(1,1).
            ' g_strFloat and g_strCHARSET are inserted into the statement exactly as given.
            If ((g_작업환경.DB종류 = "MYSQL")) Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            ' The varchar sizes match the FLD_LEN values that validate레코드 applies before every
            ' write, for example 64 for 주문번호 and 11 for 우편번호. The two flags are char(1), which
            ' matches their FLD_LEN of 1.
            strSQL = strSQL & "주문번호           varchar(64) not NULL default '',"
            strSQL = strSQL & "주문일자           datetime not NULL ,"
            strSQL = strSQL & "주문가격           " & g_strFloat

            strSQL = strSQL & "주문상태           varchar(32) NULL ,"
            strSQL = strSQL & "아이디             varchar(32) NULL ,"
            strSQL = strSQL & "주문자             varchar(64) NULL ,"
            strSQL = strSQL & "주문자이메일       varchar(128) NULL ,"
            strSQL = strSQL & "주문자전화         varchar(64) NULL ,"
            strSQL = strSQL & "주문자핸드폰       varchar(64) NULL ,"
            strSQL = strSQL & "입금자명           varchar(64) NULL ,"
            strSQL = strSQL & "결제방법           varchar(32) NULL ,"
            strSQL = strSQL & "입금일자           datetime NULL ,"
            strSQL = strSQL & "배송방법           varchar(32) NULL ,"
            strSQL = strSQL & "수령인성명         varchar(64) NULL ,"
            strSQL = strSQL & "수령인전화         varchar(64) NULL ,"
            strSQL = strSQL & "수령인핸드폰       varchar(64) NULL ,"
            strSQL = strSQL & "우편번호           varchar(11) NULL ,"
            strSQL = strSQL & "수령인주소         varchar(255) NULL ,"
            strSQL = strSQL & "배송시요청사항     varchar(255) NULL ,"
            strSQL = strSQL & "메모사항           varchar(255) NULL ,"
            strSQL = strSQL & "승인여부           char(1) null default 'N',"
            strSQL = strSQL & "취소여부           char(1) null default 'N',"
            strSQL = strSQL & "승인일자           datetime NULL ,"
            strSQL = strSQL & "승인번호           integer null default 0,"
            strSQL = strSQL & "전표일자           datetime NULL ,"
            strSQL = strSQL & "전표번호           integer null default 0,"

            ' The primary key is (주문일자, ID). Separate unique constraints keep 주문번호 and ID each
            ' unique on their own. write레코드 relies on 주문번호 being unique when it looks up one row
            ' to choose between INSERT and UPDATE.
            strSQL = strSQL & "constraint p1_다나와매출주문서 primary key (주문일자, ID),"
            strSQL = strSQL & "constraint u1_다나와매출주문서 unique (주문번호),"
            strSQL = strSQL & "constraint u2_다나와매출주문서 unique (ID)"

            strSQL = strSQL & ") " & g_strCHARSET

            odbccmd.CommandText = strSQL
            '실행	
            odbccmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        resetodbcCmd(odbccmd, odbcDR)

    End Function
    '-------------------------------------------------------------------------------
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean

        ' Clears the grid and runs one SELECT built from the 검색조건 fields. It writes 26 columns per
        ' row in strFieldList order and returns True on success. Errors are reported through
        ' disErrMsg and leave the result False.
        loadSpread = False

        Dim da As New Odbc.OdbcDataAdapter
        Dim odbccmd As Odbc.OdbcCommand
        Dim odbcdtrow As DataRow
        Dim odbcdt As New DataTable
        Dim odbcDR As Odbc.OdbcDataReader

        Try

            setodbcCmd(odbccmd, odbcDR)
            ' The parameter list is emptied before any addParam call, so the positional values
            ' line up only with this query's placeholders.
            odbccmd.Parameters.Clear()

            검색결과_n자료개수 = 0

            Dim n As Integer

            Dim strSQL As String

            Dim sv As FarPoint.Win.Spread.SheetView

            With spread
                '전부를 지워 준다.
                .ActiveSheet.RowCount = 0

                strSQL = "SELECT * FROM " & TBLNAME_다나와매출주문서
                ' The date bounds are put into the SQL text as short date strings between DATE_QT
                ' marks, and both ends are inclusive. Only the typed filters below go through
                ' addParam.
                strSQL = strSQL & " WHERE 주문일자 >=" & DATE_QT & 검색조건_시작일자.ToShortDateString & DATE_QT
                strSQL = strSQL & " AND 주문일자 <=" & DATE_QT & 검색조건_종료일자.ToShortDateString & DATE_QT

                If (검색조건_주문상태 <> "") Then
                    strSQL = strSQL & " and 주문상태=" & addParam(odbccmd, 검색조건_주문상태)
                End If
                If (검색조건_배송방법 <> "") Then
                    ' The % is appended to the bound value, so a 검색조건_배송방법 of "택배" also matches
                    ' "택배선불" but not a value where 택배 appears later.
                    strSQL = strSQL & " and 배송방법 like " & addParam(odbccmd, 검색조건_배송방법 & "%")
                End If
                ' The two flag tests are ANDed. For example, b승인여부 True and b취소여부 False select
                ' approved, uncancelled orders. Only the literals Y or N are ever put into the SQL
                ' text here.
                If (검색조건_b전체 = False) Then
                    Dim strYesNo As String

                    strYesNo = "N"
                    If (검색조건_b승인여부) Then
                        strYesNo = "Y"
                    End If
                    strSQL = strSQL & " and 승인여부='" & strYesNo & "'"

                    strYesNo = "N"
                    If (검색조건_b취소여부) Then
                        strYesNo = "Y"
                    End If
                    strSQL = strSQL & " and 취소여부='" & strYesNo & "'"
                End If

                '검색어 조건
                If (검색조건_검색어 <> "") Then
                    ' Each of the ten LIKE tests gets its own parameter holding %word%, because
                    ' positional ODBC parameters cannot be reused. The OR group is wrapped in
                    ' parentheses so that it is ANDed as a whole with the earlier filters.
                    strSQL = strSQL & " and ("

                    strSQL = strSQL & " 주문번호 like " & addParam(odbccmd, "%" & 검색조건_검색어 & "%")
                    strSQL = strSQL & " or 아이디 like " & addParam(odbccmd, "%" & 검색조건_검색어 & "%")
                    strSQL = strSQL & " or 주문자 like " & addParam(odbccmd, "%" & 검색조건_검색어 & "%")
                    strSQL = strSQL & " or 주문자이메일 like " & addParam(odbccmd, "%" & 검색조건_검색어 & "%")
                    strSQL = strSQL & " or 주문자전화 like " & addParam(odbccmd, "%" & 검색조건_검색어 & "%")
                    strSQL = strSQL & " or 주문자핸드폰 like " & addParam(odbccmd, "%" & 검색조건_검색어 & "%")
                    strSQL = strSQL & " or 수령인주소 like " & addParam(odbccmd, "%" & 검색조건_검색어 & "%")
                    strSQL = strSQL & " or 수령인전화 like " & addParam(odbccmd, "%" & 검색조건_검색어 & "%")
                    strSQL = strSQL & " or 배송시요청사항 like " & addParam(odbccmd, "%" & 검색조건_검색어 & "%")
                    strSQL = strSQL & " or 메모사항 like " & addParam(odbccmd, "%" & 검색조건_검색어 & "%")

                    strSQL = strSQL & ")"
                End If

                ' Newest orders come first, and ID breaks ties within the same date.
                strSQL = strSQL & " ORDER BY 주문일자 desc, ID desc"

                odbccmd.CommandText = strSQL
                '
                da.SelectCommand = odbccmd
                da.Fill(odbcdt)

                Dim i, k As Integer
                Dim s As String = ""
                Dim cnt As Integer
                cnt = odbcdt.Rows.Count
                ' For example, 500 matching rows with 검색조건_n최대개수 100 and 검색조건_b인증여부 False show 100
                ' rows; with 검색조건_b인증여부 True, all 500 are shown. If the cap is 0 and the flag is
                ' False, no rows are shown even when rows match.
                If ((cnt > 검색조건_n최대개수) And (검색조건_b인증여부 = False)) Then
                    cnt = 검색조건_n최대개수
                End If
                검색결과_n자료개수 = cnt
                sv = .ActiveSheet
                ' RowCount is set to cnt before the loop, so the grid has exactly one row per
                ' displayed record, and i advances in step with n.
                sv.RowCount = cnt
                i = 0
                For n = 0 To cnt - 1
                    '
                    odbcdtrow = odbcdt.Rows(n)
                    '
                    If (i >= sv.RowCount) Then
                        sv.AddRows(i, 1)
                    End If
                    '
                    For k = 0 To 26 - 1 '26 colum

                        s = ""

                        Select Case k
                            '승인여부, 취소여부
                            Case 10, 11
                                ' The stored flag becomes "True" or "False" for the checkbox cell.
                                ' Any value other than Y, including an empty one, shows as
                                ' unchecked. The same string is also assigned as Text after the
                                ' Select.
                                s = Trim(checknull(odbcdtrow(strFieldList(k)), "S"))
                                If (s.ToUpper = "Y") Then
                                    s = "True"
                                Else
                                    s = "False"
                                End If
                                '체크 박스
                                sv.Cells(i, k).Formula = s

                                '주문일자, 입금일자, 승인일자
                            Case 2, 8, 23
                                ' An empty date, or the 0001-01-01 no-date value, is shown as an
                                ' empty cell. Any other text is shown as the converted string.
                                s = Trim(checknull(odbcdtrow(strFieldList(k)), "S"))
                                If (s = "") Or (Mid(s, 1, 4) = "0001") Then
                                    s = ""
                                    '자료가 날자가 아닌 경우가 종종 있다.
                                End If

                                '숫자
                            Case 7 '주문가격

                                ' 주문가격 is read as a number through checknull with "D" and then
                                ' formatted with cls작업환경.format_internal for display.
                                s = cls작업환경.format_internal(CDbl(checknull(odbcdtrow(strFieldList(k)), "D")))

                            Case Else
                                ' Index 25 holds an empty name, so that column stays empty instead
                                ' of indexing the row with an empty column name.
                                If (strFieldList(k) <> "") Then
                                    s = checknull(odbcdtrow(strFieldList(k)), "S")
                                End If
                        End Select

                        sv.Cells(i, k).Text = s

                    Next

                    i = i + 1

                Next
                sv = Nothing
            End With

            loadSpread = True

        Catch ex As Exception
            ' The command is reset here and again after End Try, so the reset runs on both the
            ' success and the error path.
            resetodbcCmd(odbccmd, odbcDR)
            disErrMsg(scrid, , ex, 0)
        End Try

        resetodbcCmd(odbccmd, odbcDR)

    End Function
    '-------------------------------------------------------------------------------
    Public Sub validate레코드()
        ' Passes every string column through EStr with its FLD_LEN value, which equals the varchar
        ' size in createDB테이블. write레코드 calls this first, so values taken from imports go to SQL
        ' already limited to those sizes.
        Me.주문번호 = EStr(Me.주문번호, FLD_LEN.주문번호)

        Me.주문상태 = EStr(Me.주문상태, FLD_LEN.주문상태)
        Me.아이디 = EStr(Me.아이디, FLD_LEN.아이디)
        Me.주문자 = EStr(Me.주문자, FLD_LEN.주문자)
        Me.주문자이메일 = EStr(Me.주문자이메일, FLD_LEN.주문자이메일)
        Me.주문자전화 = EStr(Me.주문자전화, FLD_LEN.주문자전화)
        Me.주문자핸드폰 = EStr(Me.주문자핸드폰, FLD_LEN.주문자핸드폰)
        Me.입금자명 = EStr(Me.입금자명, FLD_LEN.입금자명)
        Me.결제방법 = EStr(Me.결제방법, FLD_LEN.결제방법)

        Me.배송방법 = EStr(Me.배송방법, FLD_LEN.배송방법)

        Me.수령인성명 = EStr(Me.수령인성명, FLD_LEN.수령인성명)
        Me.수령인전화 = EStr(Me.수령인전화, FLD_LEN.수령인전화)
        Me.수령인핸드폰 = EStr(Me.수령인핸드폰, FLD_LEN.수령인핸드폰)
        Me.우편번호 = EStr(Me.우편번호, FLD_LEN.우편번호)
        Me.수령인주소 = EStr(Me.수령인주소, FLD_LEN.수령인주소)
        Me.배송시요청사항 = EStr(Me.배송시요청사항, FLD_LEN.배송시요청사항)
        Me.메모사항 = EStr(Me.메모사항, FLD_LEN.메모사항)

        Me.승인여부 = EStr(Me.승인여부, FLD_LEN.승인여부)
        Me.취소여부 = EStr(Me.취소여부, FLD_LEN.취소여부)

    End Sub
    '-------------------------------------------------------------------------------
    'record를 table에 update
    '-------------------------------------------------------------------------------
    Public Function update승인여부() As Boolean

        Dim odbccmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader

        update승인여부 = False

        Dim bResult As Boolean = False

        Try

            ' A blank key ends the method before any database access, and it returns False.
            If (Trim(주문번호) = "") Then
                Exit Try
            End If

            Dim s As String
            ' The flag is reduced to exactly Y or N, so " y" becomes "Y" and "" becomes "N".
            ' Because of this, the value can be put directly into the SQL literal.
            s = Trim(승인여부).ToUpper
            If (s <> "Y") Then
                승인여부 = "N"
            Else
                승인여부 = "Y"
            End If

            setodbcCmd(odbccmd, odbcDR)
            odbccmd.Parameters.Clear()

            Dim strSQL As String

            strSQL = "UPDATE " & TBLNAME_다나와매출주문서
            strSQL = strSQL & " SET 승인여부='" & 승인여부 & "'"
            ' On approval, 승인일자 and 전표일자 are written as well. When the flag is N, the stored dates
            ' are left as they are, but 승인번호 and 전표번호 are still overwritten with the current field
            ' values.
            If (승인여부 = "Y") Then
                strSQL = strSQL & ", 승인일자=" & DATE_QT & 승인일자.ToShortDateString & DATE_QT
            End If
            strSQL = strSQL & ", 승인번호=" & 승인번호
            If (승인여부 = "Y") Then
                strSQL = strSQL & ", 전표일자=" & DATE_QT & 전표일자.ToShortDateString & DATE_QT
            End If
            strSQL = strSQL & ", 전표번호=" & 전표번호

            ' Approving an order always clears its cancel flag, just as update취소여부 clears approval
            ' when it cancels.
            If (Trim(승인여부).ToUpper = "Y") Then
                strSQL = strSQL & ", 취소여부='N'"
            End If

            ' 주문번호 is the only parameter. Its placeholder is the last one in the statement, and
            ' nothing else was added through addParam.
            strSQL = strSQL & " WHERE 주문번호=" & addParam(odbccmd, 주문번호)

            odbccmd.CommandText = strSQL
            '실행	
            odbccmd.ExecuteNonQuery()

            ' bResult stays False on any exception, so the return value tells whether the UPDATE
            ' ran, not how many rows it matched.
            bResult = True

        Catch ex As Exception
            resetodbcCmd(odbccmd, odbcDR)
            disErrMsg(scrid, , ex, 0)
        End Try

        resetodbcCmd(odbccmd, odbcDR)

        update승인여부 = bResult

    End Function
    'record를 table에 update
    '-------------------------------------------------------------------------------
    Public Function update취소여부() As Boolean

        Dim odbccmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader

        update취소여부 = False

        Dim bResult As Boolean = False

        Try

            ' A blank key returns False without any database access.
            If (Trim(주문번호) = "") Then
                Exit Try
            End If

            Dim s As String
            ' Anything whose trimmed upper-case form is not Y is stored as N.
            s = Trim(취소여부).ToUpper
            If (s <> "Y") Then
                취소여부 = "N"
            End If

            setodbcCmd(odbccmd, odbcDR)
            odbccmd.Parameters.Clear()

            Dim strSQL As String

            strSQL = "UPDATE " & TBLNAME_다나와매출주문서
            strSQL = strSQL & " SET 취소여부='" & 취소여부 & "'"
            ' Cancelling also clears approval and sets 승인번호 and 전표번호 to 0, but leaves 승인일자 and
            ' 전표일자 in place.
            If (취소여부.ToUpper = "Y") Then
                strSQL = strSQL & ", 승인여부='N'"
                strSQL = strSQL & ", 승인번호=0"
                strSQL = strSQL & ", 전표번호=0"
            End If
            strSQL = strSQL & " WHERE 주문번호=" & addParam(odbccmd, 주문번호)

            odbccmd.CommandText = strSQL
            '실행	
            odbccmd.ExecuteNonQuery()

            bResult = True

        Catch ex As Exception
            resetodbcCmd(odbccmd, odbcDR)
            disErrMsg(scrid, , ex, 0)
        End Try

        resetodbcCmd(odbccmd, odbcDR)

        update취소여부 = bResult

    End Function
    'record를 table에 update
    '-------------------------------------------------------------------------------
    Public Function write레코드(ByVal str기록방법 As String _
                                , Optional ByVal b중복오류표시 As Boolean = True) As Boolean

        Dim odbccmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader

        write레코드 = False

        Dim bResult As Boolean = False
        Dim bAdd As Boolean = False

        Try

            ' validate레코드 runs before any SQL, so the strings used below are already limited to
            ' the column sizes.
            validate레코드()

            setodbcCmd(odbccmd, odbcDR)
            odbccmd.Parameters.Clear()

            Dim strSQL As String

            strSQL = "SELECT * FROM " & TBLNAME_다나와매출주문서
            ' This lookup only decides whether the order already exists; its reader is closed
            ' before the write command runs.
            strSQL = strSQL & " WHERE 주문번호=" & addParam(odbccmd, 주문번호)

            odbccmd.CommandText = strSQL
            '실행	
            odbcDR = odbccmd.ExecuteReader

            bAdd = True

            ' bAdd is True only when no row has this 주문번호. It decides between INSERT and UPDATE in
            ' both modes, so the 갱신 mode also inserts an order that is missing.
            If (odbcDR.HasRows) Then
                bAdd = False
            End If

            odbcDR.Close()

            ' In 추가 mode an existing order either throws, which the Catch reports and turns into
            ' False, or, when b중복오류표시 is False, counts as success without touching the row. The
            ' imports use the second form in 추가 mode, so re-importing a file leaves orders already
            ' stored unchanged.
            If ((str기록방법 = cls기록종류.추가) And (bAdd = False)) Then
                If (b중복오류표시) Then
                    Throw New Exception("주문번호 [" & 주문번호 & "]이(가) 이미 존재하여" & vbCrLf & "같은 주문번호의 자료를 추가할 수 없습니다")
                Else
                    bResult = True
                    Exit Try
                End If
            End If

            ' This removes the SELECT's 주문번호 parameter. Otherwise it would become the first
            ' positional value of the INSERT or UPDATE and shift every other value by one.
            odbccmd.Parameters.Clear()

            If (bAdd) Then
                strSQL = "INSERT INTO " & TBLNAME_다나와매출주문서

                strSQL = strSQL & "(승인여부,취소여부,주문번호"

                ' 주문일자 and 입금일자 join both the column list and the VALUES list only when their year
                ' is not 1. Both lists test the same condition, so columns and values stay
                ' aligned, and an unset 입금일자 is left NULL in the new row.
                If (주문일자.Year <> 1) Then
                    strSQL = strSQL & ",주문일자"
                End If

                strSQL = strSQL & ", 주문자"

                strSQL = strSQL & ", 입금자명, 아이디, 결제방법, 주문가격"

                If (입금일자.Year <> 1) Then
                    strSQL = strSQL & ", 입금일자"
                End If
                strSQL = strSQL & ", 주문상태, 배송방법, 주문자이메일, 주문자전화, 주문자핸드폰"
                strSQL = strSQL & ", 수령인성명, 수령인전화, 수령인핸드폰, 우편번호, 수령인주소"
                strSQL = strSQL & ", 배송시요청사항, 메모사항, 승인번호)"


                strSQL = strSQL & " VALUES ("
                ' New rows always start with both flags N and 승인번호 0, whatever the object's own
                ' flag fields hold.
                strSQL = strSQL & "'N'"
                strSQL = strSQL & ",'N'"
                strSQL = strSQL & "," & addParam(odbccmd, 주문번호)
                If (주문일자.Year <> 1) Then
                    strSQL = strSQL & "," & DATE_QT & 주문일자.ToShortDateString & DATE_QT
                End If


                strSQL = strSQL & "," & addParam(odbccmd, 주문자)


                strSQL = strSQL & "," & addParam(odbccmd, 입금자명)
                strSQL = strSQL & "," & addParam(odbccmd, 아이디)
                strSQL = strSQL & "," & addParam(odbccmd, 결제방법)
                ' 주문가격 goes into the SQL text through CStr rather than as a parameter, so no
                ' parameter is added here and the positions of the following parameters are
                ' unchanged.
                strSQL = strSQL & "," & CStr(주문가격)
                If (입금일자.Year <> 1) Then
                    strSQL = strSQL & "," & DATE_QT & 입금일자.ToShortDateString & DATE_QT
                End If
                strSQL = strSQL & "," & addParam(odbccmd, 주문상태)
                strSQL = strSQL & "," & addParam(odbccmd, 배송방법)
                strSQL = strSQL & "," & addParam(odbccmd, 주문자이메일)
                strSQL = strSQL & "," & addParam(odbccmd, 주문자전화)
                strSQL = strSQL & "," & addParam(odbccmd, 주문자핸드폰)
                strSQL = strSQL & "," & addParam(odbccmd, 수령인성명)
                strSQL = strSQL & "," & addParam(odbccmd, 수령인전화)
                strSQL = strSQL & "," & addParam(odbccmd, 수령인핸드폰)
                strSQL = strSQL & "," & addParam(odbccmd, 우편번호)
                strSQL = strSQL & "," & addParam(odbccmd, 수령인주소)
                strSQL = strSQL & "," & addParam(odbccmd, 배송시요청사항)
                strSQL = strSQL & "," & addParam(odbccmd, 메모사항)
                strSQL = strSQL & ",0"
                strSQL = strSQL & ")"
            Else
                '
                strSQL = "UPDATE " & TBLNAME_다나와매출주문서
                strSQL = strSQL & " SET "
                ' The UPDATE always writes 주문일자 and writes 입금일자 only when it is set. It never
                ' touches 승인여부, 취소여부, 승인번호 or the slip fields, so updating an order from an import
                ' keeps its approval state.
                strSQL = strSQL & " 주문일자=" & DATE_QT & 주문일자.ToShortDateString & DATE_QT
                strSQL = strSQL & ",주문자=" & addParam(odbccmd, 주문자)
                strSQL = strSQL & ",입금자명=" & addParam(odbccmd, 입금자명)
                strSQL = strSQL & ",아이디=" & addParam(odbccmd, 아이디)
                strSQL = strSQL & ",결제방법=" & addParam(odbccmd, 결제방법)
                strSQL = strSQL & ",주문가격=" & CStr(주문가격)
                If (입금일자.Year <> 1) Then
                    strSQL = strSQL & ",입금일자=" & DATE_QT & 입금일자.ToShortDateString & DATE_QT
                End If
                strSQL = strSQL & ",주문상태=" & addParam(odbccmd, 주문상태)
                strSQL = strSQL & ",배송방법=" & addParam(odbccmd, 배송방법)
                strSQL = strSQL & ",주문자이메일=" & addParam(odbccmd, 주문자이메일)
                strSQL = strSQL & ",주문자전화=" & addParam(odbccmd, 주문자전화)
                strSQL = strSQL & ",주문자핸드폰=" & addParam(odbccmd, 주문자핸드폰)
                strSQL = strSQL & ",수령인성명=" & addParam(odbccmd, 수령인성명)
                strSQL = strSQL & ",수령인전화=" & addParam(odbccmd, 수령인전화)
                strSQL = strSQL & ",수령인핸드폰=" & addParam(odbccmd, 수령인핸드폰)
                strSQL = strSQL & ",우편번호=" & addParam(odbccmd, 우편번호)
                strSQL = strSQL & ",수령인주소=" & addParam(odbccmd, 수령인주소)
                strSQL = strSQL & ",배송시요청사항=" & addParam(odbccmd, 배송시요청사항)
                strSQL = strSQL & ",메모사항=" & addParam(odbccmd, 메모사항)

                ' The key parameter is added last because its placeholder closes the statement.
                strSQL = strSQL & " WHERE 주문번호=" & addParam(odbccmd, 주문번호)
            End If

            odbccmd.CommandText = strSQL
            '실행	
            odbccmd.ExecuteNonQuery()

            bResult = True

        Catch ex As Exception
            bResult = False
            resetodbcCmd(odbccmd, odbcDR)
            disErrMsg(scrid, , ex, 0)
        End Try

        resetodbcCmd(odbccmd, odbcDR)

        write레코드 = bResult

    End Function
    '-------------------------------------------------------------------------------

    '모든 자료를 삭제한다
    '-------------------------------------------------------------------------------
    Public Function deleteAll레코드() As Boolean

        Dim bResult As Boolean = False
        Dim bTrans As Boolean = False

        deleteAll레코드 = False

        Dim odbccmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader

        Try

            ' Both tables are emptied in one transaction, first the order table and then the table
            ' named by cls다나와매출주문상품.TBLNAME_다나와매출주문상품. A failure in either DELETE rolls both back.
            beginTrans()
            bTrans = True

            Dim strSQL As String
            '
            setodbcCmd(odbccmd, odbcDR)

            strSQL = "DELETE FROM " & TBLNAME_다나와매출주문서
            odbccmd.CommandText = strSQL
            odbccmd.ExecuteNonQuery()

            strSQL = "DELETE FROM " & cls다나와매출주문상품.TBLNAME_다나와매출주문상품
            odbccmd.CommandText = strSQL
            odbccmd.ExecuteNonQuery()

            ' bTrans is cleared right after the commit, so neither rollback check runs for a
            ' transaction that was committed.
            commitTrans()
            bTrans = False

            bResult = True

        Catch ex As Exception
            If (bTrans) Then
                rollbackTrans()
            End If
            bTrans = False
            bResult = False
            resetodbcCmd(odbccmd, odbcDR)
            disErrMsg(scrid, , ex, 0)
        End Try

        resetodbcCmd(odbccmd, odbcDR)

        ' In the Catch path bTrans is already False, so this check only acts if the Try is left
        ' with the transaction still open and no success.
        If ((bTrans) And (bResult = False)) Then
            rollbackTrans()
            bTrans = False
        End If

        deleteAll레코드 = bResult

    End Function
    '-------------------------------------------------------------------------------
    Public Class EXCEL_COL_LIST2
        ''' <summary>
        ''' Column indices shared by all instances, filled by checkFormat from the header labels of
        ''' the loaded grid and used by importHTML to read cells. Because they are Shared, they keep
        ''' their values between imports. A label missing from a file leaves its index at the value
        ''' from an earlier file, or at 0.
        ''' </summary>
        Public Shared 일련번호 As Integer
        Public Shared 회원아이디 As Integer
        Public Shared 주문키 As Integer
        Public Shared 상품구매금액 As Integer
        Public Shared 배송비 As Integer
        Public Shared 적립금사용 As Integer
        Public Shared 총결제금액 As Integer
        Public Shared 주문자명 As Integer
        Public Shared 주문자전화번호 As Integer
        Public Shared 주문자휴대전화 As Integer
        Public Shared 주문자우편번호 As Integer
        Public Shared 주문자주소 As Integer
        Public Shared 이메일 As Integer
        Public Shared 수령자명 As Integer
        Public Shared 수령자전화번호 As Integer
        Public Shared 수령자휴대전화 As Integer
        Public Shared 수령자우편번호 As Integer
        Public Shared 수령자주소 As Integer
        Public Shared 입금계좌 As Integer
        Public Shared 입금예정일 As Integer
        Public Shared 요청사항 As Integer
        Public Shared 주문일시 As Integer
        Public Shared 결제일시 As Integer
        Public Shared 결제종류 As Integer
        Public Shared 진행상태 As Integer
        Public Shared 발송일자 As Integer
        Public Shared 반송일자 As Integer
        Public Shared 주문상품명 As Integer
        Public Shared 단가 As Integer
        Public Shared 구매갯수 As Integer
        Public Shared 구매종류수 As Integer
        Public Shared 추가금 As Integer
        Public Shared 주문상품명대표 As Integer
        Public Shared 배송회사 As Integer
        Public Shared 송장번호 As Integer
        Public Shared 배송메모 As Integer
        Public Shared 주의사항 As Integer

        ''' <summary>
        ''' importHTML reads the members from 주문번호 on for the older layout. It reads the members
        ''' above for the newer layout, which checkFormat recognises by a 주문자명 column; 배송방법 is used
        ''' by both.
        ''' </summary>
        Public Shared 주문번호 As Integer
        Public Shared 주문일자 As Integer
        Public Shared 주문상태 As Integer

        Public Shared 결제방법 As Integer
        Public Shared 입금일자 As Integer

        Public Shared 주문자 As Integer
        Public Shared 입금자명 As Integer
        Public Shared 아이디 As Integer
        Public Shared 주문가격 As Integer
        Public Shared 배송방법 As Integer

        Public Shared 주문자이메일 As Integer
        Public Shared 주문자전화 As Integer
        Public Shared 주문자핸드폰 As Integer

        Public Shared 수령인성명 As Integer
        Public Shared 수령인전화 As Integer
        Public Shared 수령인핸드폰 As Integer
        Public Shared 우편번호 As Integer
        Public Shared 수령인주소 As Integer
        Public Shared 배송시요청사항 As Integer
        Public Shared 메모사항 As Integer

        ''' <summary>
        ''' checkFormat sets COUNT to the grid's total column count, including columns after the
        ''' first empty label.
        ''' </summary>
        Public Shared COUNT As Integer
    End Class
    ''' <summary>
    ''' Grid column positions for loadSpread, in the same order as strFieldList. COUNT equals 26,
    ''' the number of columns loadSpread writes per row.
    ''' </summary>
    Enum COL_LIST
        ID = 0
        주문번호
        주문일자
        주문자
        입금자명
        아이디
        결제방법
        주문가격
        입금일자
        주문상태
        승인여부
        취소여부
        배송방법
        메모사항
        배송시요청사항
        주문자이메일
        주문자전화
        주문자핸드폰
        수령인성명
        수령인전화
        수령인핸드폰
        우편번호
        수령인주소
        승인일자
        승인번호
        수정여부
        COUNT
    End Enum
    '-------------------------------------------------------------------------------
    '엑셀 파일로 부터 자료 import
    '-------------------------------------------------------------------------------
    Public Function importExcel(ByVal strExcelFile As String _
                                , Optional ByVal b기존자료갱신 As Boolean = False _
                                , Optional ByVal b부가세포함단가 As Boolean = True _
                                ) As Boolean

        Dim odbccmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader

        Dim olecmd As OleDbCommand
        Dim oleCON As OleDbConnection
        Dim oleTrans As OleDbTransaction
        Dim oleDR As OleDbDataReader

        Dim da As New OleDbDataAdapter
        Dim oledtrow As DataRow
        Dim odbcdt As New DataTable

        importExcel = False

        Dim bResult As Boolean = False
        Dim bTrans As Boolean = False

        Dim strSQL As String

        Dim cls임시다나와매출주문상품 As New cls다나와매출주문상품(Me.scrid)
        Dim cls임시다나와상품정보 As New cls다나와상품정보(Me.scrid)

        Dim cls임시다나와은행계좌 As New cls다나와은행계좌(Me.scrid)
        Dim cls임시다나와신용카드 As New cls다나와신용카드(Me.scrid)

        Dim sBANK As String
        Dim sACT As String

        Try

            ' openExcel must succeed before the transaction starts, so a file that cannot be
            ' opened returns False with nothing to roll back.
            bResult = openExcel(oleCON, strExcelFile)
            If (bResult = False) Then
                Exit Try
            End If

            ' One transaction covers every row. The first failing write leaves the loop, and the
            ' Catch or the check after End Try rolls back everything written so far.
            beginTrans()
            bTrans = True

            setodbcCmd(odbccmd, odbcDR)
            setOleCmd(oleCON, oleTrans, olecmd, oleDR)

            Dim 테이블이름 As String
            Dim strDate As String

            테이블이름 = System.IO.Path.GetFileNameWithoutExtension(strExcelFile)

            ' The table name is the file name without its extension, so C:\data\orders.xls is
            ' queried as [orders]. Rows come back sorted by 주문번호.
            strSQL = "SELECT * FROM [" & 테이블이름 & "]"
            strSQL = strSQL & " ORDER BY 주문번호"

            olecmd.CommandText = strSQL
            '
            da.SelectCommand = olecmd
            da.Fill(odbcdt)

            Dim i As Integer

            Dim cnt As Integer
            cnt = odbcdt.Rows.Count

            For i = 0 To cnt - 1
                '
                oledtrow = odbcdt.Rows(i)
                '
                With Me
                    ' Every field of the order is assigned again for each row, and the flags
                    ' always restart at N.
                    .승인여부 = "N"
                    .취소여부 = "N"

                    .주문번호 = checknull(oledtrow("주문번호"), "S")

                    ' Slashes are turned into dashes before Date.Parse. An empty or unparsable
                    ' 주문일자 throws, and the throw rolls back the whole import.
                    strDate = checknull(oledtrow("주문일자"), "S")
                    strDate = strDate.Replace("/", "-")
                    .주문일자 = Date.Parse(strDate)

                    .주문자 = checknull(oledtrow("주문자"), "S")
                    .입금자명 = checknull(oledtrow("입금자명"), "S")
                    .아이디 = checknull(oledtrow("아이디"), "S")
                    .결제방법 = Trim(checknull(oledtrow("결제방법"), "S"))
                    .주문가격 = CDbl(checknull(oledtrow("주문가격"), "D"))

                    strDate = checknull(oledtrow("입금일자"), "S")
                    strDate = strDate.Replace("/", "-")
                    ' An empty 입금일자 becomes the 0001-01-01 no-date value, which write레코드 leaves
                    ' out of the INSERT.
                    If (strDate = "") Then
                        strDate = "0001-01-01"
                    End If
                    .입금일자 = Date.Parse(strDate)

                    .주문상태 = checknull(oledtrow("주문상태"), "S")

                    .배송방법 = checknull(oledtrow("배송방법"), "S")

                    .주문자이메일 = checknull(oledtrow("주문자이메일"), "S")
                    .주문자전화 = checknull(oledtrow("주문자전화"), "S")
                    .주문자핸드폰 = checknull(oledtrow("주문자핸드폰"), "S")

                    .수령인성명 = checknull(oledtrow("수령인성명"), "S")
                    .수령인전화 = checknull(oledtrow("수령인전화"), "S")
                    .수령인핸드폰 = checknull(oledtrow("수령인핸드폰"), "S")
                    .우편번호 = checknull(oledtrow("우편번호"), "S")
                    .수령인주소 = checknull(oledtrow("수령인주소"), "S")

                    .배송시요청사항 = checknull(oledtrow("배송시요청사항"), "S")

                    .메모사항 = checknull(oledtrow("메모사항"), "S")

                    .승인일자 = Date.Parse("0001-01-01")
                    .승인번호 = 0

                    .전표일자 = Date.Parse("0001-01-01")
                    .전표번호 = 0

                End With

                '주문상품
                If (Trim(Me.주문자) = "(주문 상품)") Then
                    ' A row whose trimmed 주문자 is exactly "(주문 상품)" is a product line of the order
                    ' number in that row, not an order. In such a row the 입금자명 column holds the
                    ' product name, the first space-separated token of 주문가격 the quantity, 아이디 the
                    ' unit price and 배송방법 the amount.
                    With cls임시다나와매출주문상품
                        .주문번호 = Me.주문번호
                        .상품명 = Me.입금자명
                        .수량 = CDbl(getSplitValue(Trim(Me.주문가격), " ", 0))
                        .단가 = CDbl(checknull(Me.아이디, "D"))
                        .금액 = CDbl(checknull(Me.배송방법, "D"))

                        .부가세포함여부 = "N"
                        If (b부가세포함단가) Then
                            .부가세포함여부 = "Y"
                        End If

                        '정보 기록
                        If (b기존자료갱신) Then
                            ' With b기존자료갱신, the line is written in 갱신 mode with duplicate errors
                            ' shown. Otherwise it is written in 추가 mode with b중복오류표시 False.
                            bResult = .write레코드(cls기록종류.갱신, True)
                        Else
                            bResult = .write레코드(cls기록종류.추가, False)
                        End If
                        If (bResult = False) Then
                            Exit Try
                        End If

                        '상품별 주문 가격
                        cls임시다나와상품정보.상품명 = .상품명
                        cls임시다나와상품정보.소매가격 = .단가
                        cls임시다나와상품정보.매출부가세포함여부 = .부가세포함여부

                        '정보 기록
                        bResult = cls임시다나와상품정보.write레코드(cls기록종류.추가, False)
                        If (bResult = False) Then
                            Exit Try
                        End If


                    End With
                Else
                    '정보 기록
                    If (b기존자료갱신) Then
                        ' An order row takes the same 갱신 or 추가 choice as a product line, so
                        ' without b기존자료갱신 an existing order is left unchanged.
                        bResult = write레코드(cls기록종류.갱신, True)
                    Else
                        bResult = write레코드(cls기록종류.추가, False)
                    End If

                    If (bResult = False) Then
                        Exit Try
                    End If

                    '
                    sBANK = getSplitValue(Trim(Me.결제방법), " ", 0)
                    sACT = getSplitValue(Trim(Me.결제방법), " ", 1)
                    '
                    '은행계좌
                    '
                    cls임시다나와은행계좌.은행명 = sBANK
                    cls임시다나와은행계좌.계좌번호 = sACT
                    '정보 기록
                    bResult = cls임시다나와은행계좌.write레코드(cls기록종류.추가, False)
                    If (bResult = False) Then
                        Exit Try
                    End If

                End If

                If (bResult = False) Then
                    Exit For
                End If

            Next

            ' A failed commit leaves bTrans True and bResult False, so the check after End Try
            ' rolls the transaction back.
            bResult = commitTrans()
            If (bResult = False) Then
                Exit Try
            End If

            bTrans = False

            bResult = True

        Catch ex As Exception
            If (bTrans) Then
                rollbackTrans()
            End If
            bTrans = False
            bResult = False
            resetodbcCmd(odbccmd, odbcDR)
            disErrMsg(scrid, , ex, 0)

        End Try

        resetodbcCmd(odbccmd, odbcDR)
        resetOleCmd(olecmd, oleDR)

        If ((bTrans) And (bResult = False)) Then
            rollbackTrans()
            bTrans = False
        End If

        ' The OleDb connection opened by openExcel is closed on every path, whether the import
        ' succeeded or failed.
        If (oleCON IsNot Nothing) Then
            oleCON.Close()
        End If

        importExcel = bResult

    End Function
    '-------------------------------------------------------------------------------

    Private Function checkFormat(ByVal spread As FarPoint.Win.Spread.FpSpread)

        ' Returns False for an empty grid. Otherwise it returns True only when some column is
        ' labelled 주문자명, which marks the newer layout, and it records every known label's column
        ' index on the way.
        checkFormat = False
        '
        Dim s As String
        Dim bOK As Boolean = False
        Dim r, c As Integer

        With spread.ActiveSheet
            If (.RowCount <= 0) Then
                Exit Function
            End If

            r = 0


            ' COUNT is set before the scan, so it is the full column count even if the scan stops
            ' early.
            EXCEL_COL_LIST2.COUNT = .ColumnCount

            ' Labels are scanned from left to right, and the scan stops at the first empty label,
            ' so columns after a gap are not mapped.
            For c = 0 To .ColumnCount - 1
                s = checknull(.Columns(c).Label, "S")

                If (s = "") Then
                    Exit For
                End If

                ' Labels must match exactly: "주문상품명(대표)" maps to 주문상품명대표, and "배송시 요청사항" with its
                ' space maps to 배송시요청사항. Unknown labels are ignored. If a label appears in two
                ' columns, the later column's index is kept.
                Select Case s
                    Case "일련번호"
                        EXCEL_COL_LIST2.일련번호 = c
                    Case "회원아이디"
                        EXCEL_COL_LIST2.회원아이디 = c
                    Case "주문키"
                        EXCEL_COL_LIST2.주문키 = c
                    Case "상품구매금액"
                        EXCEL_COL_LIST2.상품구매금액 = c
                    Case "배송비"
                        EXCEL_COL_LIST2.배송비 = c
                    Case "적립금사용"
                        EXCEL_COL_LIST2.적립금사용 = c
                    Case "총결제금액"
                        EXCEL_COL_LIST2.총결제금액 = c
                    Case "주문자명"
                        EXCEL_COL_LIST2.주문자명 = c
                        bOK = True
                    Case "주문자전화번호"
                        EXCEL_COL_LIST2.주문자전화번호 = c
                    Case "주문자휴대전화"
                        EXCEL_COL_LIST2.주문자휴대전화 = c
                    Case "주문자우편번호"
                        EXCEL_COL_LIST2.주문자우편번호 = c
                    Case "주문자주소"
                        EXCEL_COL_LIST2.주문자주소 = c
                    Case "이메일"
                        EXCEL_COL_LIST2.이메일 = c
                    Case "수령자명"
                        EXCEL_COL_LIST2.수령자명 = c
                    Case "수령자전화번호"
                        EXCEL_COL_LIST2.수령자전화번호 = c
                    Case "수령자휴대전화"
                        EXCEL_COL_LIST2.수령자휴대전화 = c
                    Case "수령자우편번호"
                        EXCEL_COL_LIST2.수령자우편번호 = c
                    Case "수령자주소"
                        EXCEL_COL_LIST2.수령자주소 = c
                    Case "입금자명"
                        EXCEL_COL_LIST2.입금자명 = c
                    Case "입금계좌"
                        EXCEL_COL_LIST2.입금계좌 = c
                    Case "입금예정일"
                        EXCEL_COL_LIST2.입금예정일 = c
                    Case "요청사항"
                        EXCEL_COL_LIST2.요청사항 = c
                    Case "주문일시"
                        EXCEL_COL_LIST2.주문일시 = c
                    Case "결제일시"
                        EXCEL_COL_LIST2.결제일시 = c
                    Case "결제종류"
                        EXCEL_COL_LIST2.결제종류 = c
                    Case "진행상태"
                        EXCEL_COL_LIST2.진행상태 = c
                    Case "발송일자"
                        EXCEL_COL_LIST2.발송일자 = c
                    Case "반송일자"
                        EXCEL_COL_LIST2.반송일자 = c
                    Case "배송방법"
                        EXCEL_COL_LIST2.배송방법 = c
                    Case "주문상품명"
                        EXCEL_COL_LIST2.주문상품명 = c
                    Case "단가"
                        EXCEL_COL_LIST2.단가 = c
                    Case "구매갯수"
                        EXCEL_COL_LIST2.구매갯수 = c
                    Case "구매종류수"
                        EXCEL_COL_LIST2.구매종류수 = c
                    Case "추가금"
                        EXCEL_COL_LIST2.추가금 = c
                    Case "주문상품명(대표)"
                        EXCEL_COL_LIST2.주문상품명대표 = c
                    Case "배송회사"
                        EXCEL_COL_LIST2.배송회사 = c
                    Case "송장번호"
                        EXCEL_COL_LIST2.송장번호 = c
                    Case "배송메모"
                        EXCEL_COL_LIST2.배송메모 = c
                    Case "주의사항"
                        EXCEL_COL_LIST2.주의사항 = c

                    Case "주문번호"
                        EXCEL_COL_LIST2.주문번호 = c
                    Case "주문일자"
                        EXCEL_COL_LIST2.주문일자 = c
                    Case "주문상태"
                        EXCEL_COL_LIST2.주문상태 = c

                    Case "결제방법"
                        EXCEL_COL_LIST2.결제방법 = c
                    Case "입금일자"
                        EXCEL_COL_LIST2.입금일자 = c

                    Case "주문자"
                        EXCEL_COL_LIST2.주문자 = c
                    Case "입금자명"
                        EXCEL_COL_LIST2.입금자명 = c
                    Case "아이디"
                        EXCEL_COL_LIST2.아이디 = c
                    Case "주문가격"
                        EXCEL_COL_LIST2.주문가격 = c
                    Case "배송방법"
                        EXCEL_COL_LIST2.배송방법 = c

                    Case "주문자이메일"
                        EXCEL_COL_LIST2.주문자이메일 = c
                    Case "주문자전화"
                        EXCEL_COL_LIST2.주문자전화 = c
                    Case "주문자핸드폰"
                        EXCEL_COL_LIST2.주문자핸드폰 = c

                    Case "수령인성명"
                        EXCEL_COL_LIST2.수령인성명 = c
                    Case "수령인전화"
                        EXCEL_COL_LIST2.수령인전화 = c
                    Case "수령인핸드폰"
                        EXCEL_COL_LIST2.수령인핸드폰 = c
                    Case "우편번호"
                        EXCEL_COL_LIST2.우편번호 = c
                    Case "수령인주소"
                        EXCEL_COL_LIST2.수령인주소 = c
                    Case "배송시 요청사항"
                        EXCEL_COL_LIST2.배송시요청사항 = c
                    Case "메모사항"
                        EXCEL_COL_LIST2.메모사항 = c
                End Select
                '
            Next
        End With

        checkFormat = bOK

    End Function
    '-------------------------------------------------------------------------------

    '---------------------------------------------------------------------------
    '다나와매출주문서 불러오기
    Public Function loadHTML(ByRef spread As FarPoint.Win.Spread.FpSpread _
                                        , ByVal strHTMLFile As String) As Boolean

        '---------------------------------------------------------------------------

        loadHTML = False

        ' A progress form is shown for the whole parse and updated with the current row number.
        ' Application.DoEvents in the loop lets it repaint. The form is hidden and disposed at the
        ' end on every path.
        Dim sg1 As ProgressForm = New ProgressForm

        sg1.setMsg("다나와 매출자료를 가져오는 중입니다...", False, False)
        sg1.Show()

        Dim t As Integer
        Dim k As Integer
        Dim nTd As Integer
        Dim i As Integer
        Dim s As String
        Dim ss As String
        Dim sCell As String
        Dim nStep As Integer
        Dim objstreamreader As IO.StreamReader

        Dim ct As Integer
        Dim last As String = ""

        With spread
            Try

                .ActiveSheet.RowCount = 0
                ' The file is read one line at a time with the system default encoding.
                objstreamreader = New IO.StreamReader(strHTMLFile, System.Text.Encoding.Default)

                ' nStep drives a small state machine. Step 1 waits for table, step 2 for tr (or
                ' /table), step 3 for td, /tr, a new tr or /table, and step 4 for /td, /tr or
                ' /table. The first row fills the column labels and later rows fill cells; i
                ' counts rows and ct counts cells within the current row.
                nStep = 1
                With .ActiveSheet
                    '
                    i = 0
                    ' last holds the unconsumed rest of the current line. When bLoadAgain is
                    ' False, that rest is parsed again before a new line is read, so several tags
                    ' on one line are handled one per pass.
                    Dim bLoadAgain As Boolean = True
                    Dim bOK As Boolean = False

                    While (True)
                        '
                        If (last IsNot Nothing) Then
                            ' Tabs count as spaces, and a remainder that is blank forces the next
                            ' line to be read.
                            last = last.Replace(vbTab, " ")
                        End If
                        If (Trim(last) = "") Then
                            bLoadAgain = True
                        End If

                        If (bLoadAgain) Then
                            last = objstreamreader.ReadLine()
                        End If


                        ' The end of the file ends the parse normally, and the function then
                        ' returns True even if no table was found.
                        If (last Is Nothing) Then
                            Exit While
                        End If

                        ' A grid row is added whenever the row counter reaches the current count.
                        ' Row 0 therefore exists but stays empty, because its cells become labels,
                        ' and the grid can end with one trailing empty row.
                        If ((i >= .RowCount)) Then
                            .AddRows(i, 1)
                        End If
                        '
                        s = ""
                        sg1.setMsg("다나와 매출자료를 가져오는 중입니다... " & CStr(i) & s, False, False)
                        Application.DoEvents()
                        ' Only the first < and the first > of the remainder are examined, and the
                        ' tag name is the first space-separated word between them. The text
                        ' between them must be longer than one character: "<td class=x>" gives
                        ' "td", but "<b>" counts as no tag.
                        k = InStr(last, "<")
                        t = InStr(last, ">")
                        If ((k > 0) And (t > 0) And (t - k - 1) > 1) Then
                            s = Trim(Mid(last, k + 1, t - k - 1))
                            ss = Trim(getSplitValue(s, " ", 0))
                        Else
                            ss = ""
                        End If
                        '
                        Select Case nStep

                            ' Text after the table tag stays in last, so a tr on the same line is
                            ' handled on the next pass.
                            Case 1
                                bLoadAgain = True
                                If (ss.ToLower = "table") Then
                                    last = Mid(last, t + 1)

                                    If (Trim(last) <> "") Then
                                        bLoadAgain = False
                                    End If

                                    nStep = nStep + 1
                                    i = 0

                                End If
                            Case 2
                                bLoadAgain = True
                                If (ss.ToLower = "tr") Then
                                    last = Mid(last, t + 1)

                                    If (Trim(last) <> "") Then
                                        bLoadAgain = False
                                    End If

                                    nStep = nStep + 1
                                    ct = 0
                                ElseIf (ss.ToLower = "/table") Then
                                    GoTo table_exit
                                End If

                            Case 3
                                bLoadAgain = True
                                ' Cell text starts after the > of the td tag. A closing /td counts
                                ' as the end of this cell only if no new td tag comes before it;
                                ' the searches use CompareMethod.Text, so letter case is ignored.
                                If (ss.ToLower = "td") Then
                                    s = Trim(Mid(last, t + 1))
                                    nTd = InStr(1, s, "<td>", CompareMethod.Text)
                                    t = InStr(1, s, "</td>", CompareMethod.Text)
                                    If ((nTd > 0) And (t > nTd)) Then
                                        t = 0
                                    End If
                                    ' When a closing tag is found, the cell is the text before it,
                                    ' and last keeps the text from the closing tag onward for step
                                    ' 4 to consume.
                                    If (t > 0) Then
                                        last = Mid(s, t)
                                        sCell = Mid(s, 1, t - 1)
                                    Else
                                        ' When only a following td tag is found, a closing /td is
                                        ' put in front of the rest so that step 4 closes this cell
                                        ' the usual way before the next cell opens.
                                        t = InStr(1, s, "<td>", CompareMethod.Text)
                                        If (t > 0) Then
                                            sCell = Mid(s, 1, t - 1)
                                            last = "</td>"
                                            last = last & Mid(s, t)
                                        Else
                                            ' With neither tag present, the cell continues on the
                                            ' following lines. They are appended with no separator
                                            ' until a line contains a closing or an opening td
                                            ' tag. Reaching the end of the file inside a cell
                                            ' stops the parse at table_exit.
                                            last = ""
                                            sCell = s

                                            bOK = False
                                            While (True)
                                                last = objstreamreader.ReadLine()
                                                If (last Is Nothing) Then
                                                    bOK = True
                                                    Exit While
                                                End If
                                                nTd = InStr(1, last, "<td>", CompareMethod.Text)
                                                k = InStr(1, last, "</td>", CompareMethod.Text)
                                                If ((nTd > 0) And (k > nTd)) Then
                                                    k = 0
                                                End If
                                                ' A line that starts with the closing tag ends the
                                                ' cell with nothing more appended.
                                                If (k = 1) Then
                                                    last = Mid(last, k)
                                                    s = ""
                                                    Exit While
                                                ElseIf (k < 1) Then
                                                    k = InStr(1, last, "<td>", CompareMethod.Text)

                                                    If (k > 0) Then
                                                        sCell = sCell & Mid(last, 1, k - 1)
                                                        last = "</td>" & Mid(last, k)
                                                        Exit While
                                                    Else
                                                        sCell = sCell & last
                                                        last = ""
                                                    End If
                                                Else
                                                    s = Mid(last, 1, k - 1)
                                                    sCell = sCell & s
                                                    last = Mid(last, k)
                                                    Exit While
                                                End If

                                            End While
                                            If (bOK) Then
                                                GoTo table_exit
                                            End If
                                        End If
                                    End If

                                    ' After the cell text is collected, step 4 waits for the
                                    ' closing tag that ends the cell, which last now starts with
                                    ' when one was found.
                                    nStep = nStep + 1
                                    If (Trim(last) <> "") Then
                                        bLoadAgain = False
                                    End If

                                ElseIf (ss.ToLower = "tr") Then
                                    ' A new tr tag while waiting for a cell is treated as the
                                    ' start of the next row. The row counter advances, and the
                                    ' same remainder is parsed again in step 2, which consumes the
                                    ' tr.
                                    i = i + 1
                                    ct = 0
                                    nStep = 2
                                    bLoadAgain = False
                                ElseIf (ss.ToLower = "/tr") Then

                                    ' A closing /tr ends the row; the rest of the line is kept,
                                    ' and the parser goes back to step 2 for the next row.
                                    last = Mid(last, t + 1)

                                    If (Trim(last) <> "") Then
                                        bLoadAgain = False
                                    End If


                                    i = i + 1
                                    nStep = 2
                                    ct = 0
                                ElseIf (ss.ToLower = "/table") Then
                                    GoTo table_exit
                                End If

                            Case 4
                                bLoadAgain = True
                                If (ss.ToLower = "/td") Then

                                    ' Cells of row 0 become column labels, so checkFormat can find
                                    ' columns by name, and cells of later rows become cell text.
                                    ' In both cases, &nbsp; entities are removed and the text is
                                    ' trimmed.
                                    Select Case i
                                        Case 0
                                            .Columns(ct).Label = Trim(sCell).Replace("&nbsp;", "")
                                        Case Else
                                            .Cells(i, ct).Text = Trim(sCell).Replace("&nbsp;", "")
                                    End Select

                                    last = Mid(last, t + 1)

                                    If (Trim(last) <> "") Then
                                        bLoadAgain = False
                                    End If

                                    ' ct counts cells within the row and is reset to 0 whenever a
                                    ' new row starts.
                                    ct = ct + 1

                                    '
                                    nStep = 3
                                ElseIf (ss.ToLower = "/tr") Then
                                    last = Mid(last, t + 1)

                                    If (Trim(last) <> "") Then
                                        bLoadAgain = False
                                    End If

                                    i = i + 1
                                    nStep = 2
                                    ct = 0
                                ElseIf (ss.ToLower = "/table") Then
                                    GoTo table_exit
                                Else
                                    ' Any other tag, or no tag, sends the parser back to step 3,
                                    ' and the next line is read.
                                    nStep = 3
                                End If

                        End Select
                    End While

' table_exit is reached on /table or at the end of the file inside a cell. Both cases count as
' success.
table_exit:
                    '
                End With

                ' The reader is closed here on success, and again after the Try when it exists.
                objstreamreader.Close()

                loadHTML = True

            Catch ex As Exception
                '
                sg1.Visible = False
                disErrMsg(scrid, , ex, 0)
            End Try
        End With

        If Not (objstreamreader Is Nothing) Then
            objstreamreader.Close()
        End If
        '

        sg1.Visible = False
        ' The progress form is disposed after the parse, whether it succeeded or failed.
        sg1.Dispose()

    End Function
    '---------------------------------------------------------------------------
    Public Function importHTML(ByRef spread As FarPoint.Win.Spread.FpSpread _
                                , ByVal strExcelFile As String _
                                , Optional ByVal b기존자료갱신 As Boolean = False _
                                , Optional ByVal b부가세포함단가 As Boolean = True _
                                , Optional ByVal b운반비추가 As Boolean = False _
                                , Optional ByVal d운반비단가 As Double = 4000.0 _
                                ) As Boolean

        Dim odbccmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader

        importHTML = False

        Dim bResult As Boolean = False
        Dim bTrans As Boolean = False

        Dim cls임시다나와매출주문상품 As New cls다나와매출주문상품(Me.scrid)
        Dim cls임시다나와상품정보 As New cls다나와상품정보(Me.scrid)

        Dim cls임시다나와은행계좌 As New cls다나와은행계좌(Me.scrid)
        Dim cls임시다나와신용카드 As New cls다나와신용카드(Me.scrid)

        Dim sStr As String
        Dim s주문가격 As String

        Dim s주문키 As String = ""
        Dim bIs쿠팡 As Boolean = False
        Dim bIs추가항목 As Boolean = False
        Dim s운반비 As String = ""

        Dim bIs새로운주문서 As Boolean
        Dim bIs주문상품 As Boolean
        Dim bIs주문가능 As Boolean

        Dim sBANK As String
        Dim sACT As String

        Try

            ' If loadHTML fails, a message box names the file and the method returns False before
            ' any transaction is opened.
            bResult = loadHTML(spread, strExcelFile)
            If (bResult = False) Then
                MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)
                Exit Try
            End If

            Application.DoEvents()

            ' checkFormat decides the layout and fills EXCEL_COL_LIST2 before any cell is read.
            bIs새로운주문서 = checkFormat(spread)


            '----------------------------------------------------------------------
            Dim cnt As Integer
            With spread.ActiveSheet
                ' The row count includes loadHTML's empty row 0 and any trailing empty row. Those
                ' rows are later skipped because they yield no order number.
                cnt = .RowCount
                If (cnt <= 0) Then
                    bResult = False
                    MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                    Exit Try
                End If

            End With

            bIs쿠팡 = False
            ' The older layout is accepted only if the label at the 주문상태 index reads "주문상태". The
            ' check writes that label into this object's 주문상태, which initData later clears.
            If (bIs새로운주문서 = False) Then

                주문상태 = Trim(checknull(spread.ActiveSheet.Columns(cls다나와매출주문서.EXCEL_COL_LIST2.주문상태).Label, "S"))
                If (주문상태 <> "주문상태") Then
                    bResult = False
                    MsgBox("이 자료는 잘못된 자료입니다." & vbCrLf & vbCrLf &
                                "다나와 사이트에서 매출자료를 다시 저장한 후 이 작업을 계속하여 주십시오.", MsgBoxStyle.Exclamation)
                    Exit Try
                End If

                ' bIs쿠팡 being True marks the older layout for the product row test below.
                bIs쿠팡 = True

            End If


            ' One transaction covers all rows. The Catch rolls it back and rethrows, and a failed
            ' write leaves it to the check after End Try.
            beginTrans()
            bTrans = True

            setodbcCmd(odbccmd, odbcDR)

            bIs추가항목 = True

            ' initKey and initData run once before the loop, not for each row. In the newer
            ' layout, a row with an empty 주문키 keeps the previous row's order number and order
            ' fields, so the product rows after an order line attach to that order. Before the
            ' first order line 주문번호 is empty, so the rows there are skipped.
            initKey()
            initData()

            Dim r As Integer

            For r = 0 To cnt - 1

                '--------------------------------------------
                With Me
                    .승인여부 = "N"
                    .취소여부 = "N"

                    ' 주문일자 is reset for every row, and it is read again only on rows that carry an
                    ' order number or 주문키.
                    .주문일자 = Date.Parse("0001-01-01")

                    If (bIs새로운주문서 = False) Then
                        ' The older layout reads 주문번호 for every row. An empty number leaves all
                        ' other fields as the previous row set them.
                        .주문번호 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문번호), "S"))
                        If (Me.주문번호 <> "") Then
                            sStr = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문일자), "S"))
                            sStr = sStr.Replace("/", "-")
                            ' An empty date, or one whose text starts with 0000, becomes the
                            ' 0001-01-01 no-date value before Date.Parse.
                            If (sStr = "") Or (Mid(sStr, 1, 4) = "0000") Then
                                sStr = "0001-01-01"
                            End If
                            .주문일자 = Date.Parse(sStr)

                            .주문상태 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문상태), "S"))

                            .결제방법 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.결제방법), "S"))

                            sStr = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.입금일자), "S"))
                            sStr = sStr.Replace("/", "-")
                            If (sStr = "") Or (Mid(sStr, 1, 4) = "0000") Then
                                sStr = "0001-01-01"
                            End If
                            .입금일자 = Date.Parse(sStr)

                            .주문자 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문자), "S"))
                            .입금자명 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.입금자명), "S"))
                            '입금자에서 결제금액이나 보내는 사람 정보를 잘라 낸다.
                            sStr = Trim(getSplitValue(.입금자명, ";", 1))
                            ' 입금자명 keeps the text after the first ";" when that part is non-empty.
                            ' Otherwise it keeps the text before the first "&", for example "A;B"
                            ' gives "B" and "B&C" gives "B".
                            If (sStr <> "") Then
                                .입금자명 = sStr
                            Else
                                sStr = Trim(getSplitValue(.입금자명, "&", 0))
                                .입금자명 = sStr
                            End If

                            .아이디 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.아이디), "S"))

                            ' The price is kept as text too, because in an older-layout product
                            ' row its first space-separated token is the quantity.
                            s주문가격 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문가격), "S"))
                            .주문가격 = CDbl(checknull(s주문가격, "D"))

                            .배송방법 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.배송방법), "S"))

                            .주문자이메일 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문자이메일), "S"))
                            .주문자전화 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문자전화), "S"))
                            .주문자핸드폰 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문자핸드폰), "S"))

                            .수령인성명 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.수령인성명), "S"))
                            .수령인전화 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.수령인전화), "S"))
                            .수령인핸드폰 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.수령인핸드폰), "S"))
                            .우편번호 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.우편번호), "S"))
                            .수령인주소 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.수령인주소), "S"))
                            .배송시요청사항 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.배송시요청사항), "S"))

                            .메모사항 = Trim(checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.메모사항), "S"))
                        End If
                    Else
                        ' In the newer layout, &nbsp; is stripped from every cell, and only a row
                        ' with a 주문키 counts as an order line.
                        s주문키 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문키), "S").Replace("&nbsp;", "")


                        If (s주문키 <> "") Then
                            .주문번호 = s주문키

                            sStr = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문일시), "S").Replace("&nbsp;", "")
                            sStr = sStr.Replace("/", "-")

                            If (sStr = "") Or (Mid(sStr, 1, 4) = "0000") Then
                                sStr = "0001-01-01"
                            End If

                            .주문일자 = Date.Parse(sStr)

                            .주문상태 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.진행상태), "S").Replace("&nbsp;", "")

                            .결제종류 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.결제종류), "S").Replace("&nbsp;", "")
                            .은행명 = ""
                            .결제방법 = ""
                            ' For 무통장입금 the account cell is split at "]" and "(". For example,
                            ' "[X은행]111-222(예금주)" gives 은행명 "X은행" and 결제방법 "X은행 111-222". Card
                            ' payments copy 결제종류 into 결제방법, and other payment types leave it
                            ' empty.
                            Select Case .결제종류
                                Case "무통장입금"

                                    sStr = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.입금계좌), "S").Replace("&nbsp;", "")
                                    .은행명 = Mid(getSplitValue(sStr, "]", 0), 2)
                                    .결제방법 = .은행명 & " " & getSplitValue(getSplitValue(sStr, "]", 1), "(", 0)

                                Case "카드결제", "부분보증(카드)"
                                    '카드명
                                    .결제방법 = .결제종류

                            End Select


                            sStr = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.결제일시), "S").Replace("&nbsp;", "")
                            sStr = sStr.Replace("/", "-")
                            If (sStr = "") Or (Mid(sStr, 1, 4) = "0000") Then
                                sStr = "0001-01-01"
                            End If
                            .입금일자 = Date.Parse(sStr)

                            .주문자 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문자명), "S").Replace("&nbsp;", "")
                            .입금자명 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.입금자명), "S").Replace("&nbsp;", "")
                            .아이디 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.회원아이디), "S").Replace("&nbsp;", "")
                            s주문가격 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.상품구매금액), "S").Replace("&nbsp;", "")
                            .주문가격 = CDbl(checknull(s주문가격, "D"))

                            .배송방법 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.배송방법), "S").Replace("&nbsp;", "")

                            sStr = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.배송비), "S").Replace("&nbsp;", "")

                            .배송비 = CDbl(checknull(sStr, "D"))

                            ' A non-zero shipping fee is added to 배송방법, so "선불" with 3000 becomes
                            ' "선불 3,000원". The 운반비 step later reads the amount back from this
                            ' text.
                            If (.배송비 <> 0.0) Then
                                .배송방법 = .배송방법 & " " & Format(.배송비, "#,##0") & "원"
                            End If

                            sStr = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.적립금사용), "S").Replace("&nbsp;", "")
                            .적립금사용 = CDbl(checknull(sStr, "D"))

                            .주문자이메일 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.이메일), "S").Replace("&nbsp;", "")
                            .주문자전화 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문자전화번호), "S").Replace("&nbsp;", "")
                            .주문자핸드폰 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문자휴대전화), "S").Replace("&nbsp;", "")
                            .주문자우편번호 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문자우편번호), "S").Replace("&nbsp;", "")
                            .주문자주소 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문자주소), "S").Replace("&nbsp;", "")

                            .수령인성명 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.수령자명), "S").Replace("&nbsp;", "")
                            .수령인전화 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.수령자전화번호), "S").Replace("&nbsp;", "")
                            .수령인핸드폰 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.수령자휴대전화), "S").Replace("&nbsp;", "")
                            .우편번호 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.수령자우편번호), "S").Replace("&nbsp;", "")
                            .수령인주소 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.수령자주소), "S").Replace("&nbsp;", "")
                            .배송시요청사항 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.요청사항), "S").Replace("&nbsp;", "")
                            .메모사항 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주의사항), "S").Replace("&nbsp;", "")

                            '품종
                            sStr = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.구매종류수), "S").Replace("&nbsp;", "")
                            .구매종류수 = CDbl(checknull(sStr, "D"))

                            '추가금
                            sStr = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.추가금), "S").Replace("&nbsp;", "")
                            .추가금 = CDbl(checknull(sStr, "D"))

                            .주문상품명대표 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문상품명대표), "S").Replace("&nbsp;", "")
                            .배송회사 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.배송회사), "S").Replace("&nbsp;", "")
                            .송장번호 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.송장번호), "S").Replace("&nbsp;", "")
                            .배송메모 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.배송메모), "S").Replace("&nbsp;", "")

                        End If

                        '새로운 형식 상품관련 정보
                        '주문번호가 있으면 무조건 주문 상품이다.
                        .주문상품명 = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.주문상품명), "S").Replace("&nbsp;", "")
                        '
                        sStr = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.단가), "S").Replace("&nbsp;", "")
                        ' The product columns are read for every newer-layout row, including
                        ' continuation rows. The order columns above are read only when 주문키 is
                        ' present.
                        .단가 = CDbl(checknull(sStr, "D"))

                        sStr = checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST2.구매갯수), "S").Replace("&nbsp;", "")
                        .구매갯수 = CDbl(checknull(sStr, "D"))

                    End If

                    '승인일자, 승인번호
                    .승인일자 = Date.Parse("0001-01-01")
                    ' The approval and slip fields are reset for every row, so an order written in
                    ' either layout starts with no approval date or number.
                    .승인번호 = 0
                    '전표일자, 전표번호
                    .전표일자 = Date.Parse("0001-01-01")
                    .전표번호 = 0

                End With


                ' A row is written as an order when 주문번호 is not empty. Older-layout product rows,
                ' whose 주문자 contains "(주문 상품)", and newer-layout rows without a 주문키 are excluded.
                ' bIs주문상품 is True for every newer-layout row and for older-layout product rows.
                bIs주문가능 = False
                bIs주문상품 = False
                If (Me.주문번호 <> "") Then
                    bIs주문가능 = True
                End If

                If ((bIs새로운주문서) Or ((bIs쿠팡) And (Not (InStr(Me.주문자, "(주문 상품)") = 0)))) Then
                    bIs주문상품 = True
                    '이전 형식에서 주문 상품 행은 주문으로 기록하지 않는다.
                    If ((bIs새로운주문서 = False)) Then
                        bIs주문가능 = False
                    End If

                    '새로운 방식에서는 주문키 값이 없는 행은 주문에서 제외 시킨다.
                    '상품은 주문과는 상관 없이 처리 한다.
                    If ((bIs새로운주문서) And (s주문키 = "")) Then
                        bIs주문가능 = False
                    End If


                End If

                If (bIs주문가능) Then

                    ' This marks the current order's extra lines (운반비, 추가금, 적립금) as pending. They
                    ' are written at the order's first product-capable row: in the newer layout
                    ' that is the order row itself, in the older layout the first "(주문 상품)" row.
                    bIs추가항목 = True

                    '운반비 재삭제
                    If (b운반비추가 = False) Then
                        ' This runs only when b운반비추가 is False and before the order row is written.
                        ' delete레코드 gets the order number and an empty second argument, and a
                        ' failure aborts the import.
                        bResult = cls임시다나와매출주문상품.delete레코드(Me.주문번호, "")
                        If (bResult = False) Then
                            Exit Try
                        End If
                    End If

                    If (b기존자료갱신) Then
                        bResult = write레코드(cls기록종류.갱신, True)
                    Else
                        bResult = write레코드(cls기록종류.추가, False)
                    End If
                    '
                    If (bResult = False) Then
                        Exit Try
                    End If
                    '-----------------------------------------------------------
                    sBANK = getSplitValue(Trim(Me.결제방법), " ", 0)
                    sACT = getSplitValue(Trim(Me.결제방법), " ", 1)
                    '
                    '은행계좌
                    '
                    cls임시다나와은행계좌.은행명 = sBANK
                    cls임시다나와은행계좌.계좌번호 = sACT
                    '정보 기록
                    bResult = cls임시다나와은행계좌.write레코드(cls기록종류.추가, False)
                    If (bResult = False) Then
                        Exit Try
                    End If
                    '
                    '신용카드
                    '
                    cls임시다나와신용카드.카드명 = sBANK
                    cls임시다나와신용카드.카드번호 = sACT
                    '정보 기록
                    bResult = cls임시다나와신용카드.write레코드(cls기록종류.추가, False)
                    If (bResult = False) Then
                        Exit Try
                    End If
                End If

                If (bResult = False) Then
                    Exit For
                End If

                If ((bIs주문상품)) Then
                    If Not (Me.주문번호 = "") Then

                        ' A product line is written only when the row names a product: 주문상품명 in
                        ' the newer layout, or a non-blank 입금자명 in the older one.
                        If ((bIs새로운주문서) And (Not (주문상품명 = ""))) Or ((bIs새로운주문서 = False) And (Not (Trim(입금자명) = ""))) Then

                            With cls임시다나와매출주문상품
                                .주문번호 = Me.주문번호
                                ' In the newer layout, the amount is quantity times unit price, so
                                ' 3 × 12000 gives 36000, and the name is passed through normStr.
                                If (bIs새로운주문서) Then
                                    .상품명 = normStr(Me.주문상품명)
                                    .수량 = Me.구매갯수
                                    .단가 = Me.단가
                                    .금액 = .수량 * .단가
                                Else
                                    ' Older-layout product rows reuse the order columns: 입금자명 is
                                    ' the name, the first token of the price text is the quantity
                                    ' ("2 EA" gives 2), 아이디 is the unit price and 배송방법 is the
                                    ' amount.
                                    .상품명 = normStr(Me.입금자명)
                                    .수량 = CDbl(getSplitValue(Trim(s주문가격), " ", 0))
                                    .단가 = CDbl(checknull(Me.아이디, "D"))
                                    .금액 = CDbl(checknull(Me.배송방법, "D"))
                                End If

                                .부가세포함여부 = "N"
                                If (b부가세포함단가) Then
                                    .부가세포함여부 = "Y"
                                End If

                                '정보 기록
                                If (b기존자료갱신) Then
                                    bResult = .write레코드(cls기록종류.갱신, True)
                                Else
                                    bResult = .write레코드(cls기록종류.추가, False)
                                End If
                                If (bResult = False) Then
                                    Exit Try
                                End If

                                '상품별 주문 가격
                                cls임시다나와상품정보.상품명 = .상품명
                                ' The product's unit price becomes its 소매가격 in the product info
                                ' record, together with the sales VAT flag chosen for this import.
                                cls임시다나와상품정보.소매가격 = .단가
                                cls임시다나와상품정보.매출부가세포함여부 = .부가세포함여부
                                '정보 기록
                                '부가세포함 정보는 변경하지 않는다.
                                cls임시다나와상품정보.매입부가세포함여부 = "N"
                                ' The purchase VAT flag comes from g_작업환경.b부가세포함매입단가, not from
                                ' this import's options.
                                If (g_작업환경.b부가세포함매입단가) Then
                                    cls임시다나와상품정보.매입부가세포함여부 = "Y"
                                End If

                                bResult = cls임시다나와상품정보.write레코드(cls기록종류.추가, False)
                                If (bResult = False) Then
                                    Exit Try
                                End If

                            End With


                        End If

                        ' The extra lines are written once per order. The flag is cleared here and
                        ' set again only at the next order row.
                        If (bIs추가항목) Then
                            bIs추가항목 = False

                            If (b운반비추가) Then
                                '운반비추가
                                s운반비 = Me.배송방법
                                ' Shipping is charged only when 배송방법 contains 선불, which also
                                ' covers 택배선불.
                                If ((InStr(s운반비, "선불") <> 0) Or (InStr(s운반비, "택배선불") <> 0)) Then

                                    With cls임시다나와매출주문상품
                                        .initData()
                                        .주문번호 = Me.주문번호
                                        .상품명 = "운반비"
                                        ' The amount is the second space-separated token of 배송방법,
                                        ' cut before "원": "선불 8,000원" gives 8000. With a d운반비단가 of
                                        ' 4000, 수량 is round(8000/4000) = 2 and 단가 is round(8000/2)
                                        ' = 4000. With a d운반비단가 of 0, 수량 is 1 and 단가 is the whole
                                        ' amount. A zero amount gives 수량 0, and no line is
                                        ' written.
                                        .금액 = CDbl(checknull(getSplitValue(getSplitValue(Me.배송방법, " ", 1), "원", 0), "D"))
                                        .단가 = d운반비단가

                                        If (.단가 <> 0.0) Then
                                            .수량 = cls작업환경.round_internal(.금액 / .단가)
                                        Else
                                            .수량 = 1.0
                                        End If

                                        If (.수량 <> 0.0) Then
                                            .단가 = cls작업환경.round_internal(.금액 / .수량)
                                        End If
                                        .부가세포함여부 = "N"
                                        If (b부가세포함단가) Then
                                            .부가세포함여부 = "Y"
                                        End If
                                        If (.수량 <> 0.0) Then
                                            bResult = .write레코드(cls기록종류.갱신, True)
                                            If (bResult = False) Then
                                                Exit Try
                                            End If
                                        End If
                                    End With


                                End If
                            End If

                            If (bIs새로운주문서) Then
                                ' A non-zero 추가금 becomes one line with quantity 1 and a unit price
                                ' equal to the amount.
                                If (Me.추가금 <> 0.0) Then
                                    With cls임시다나와매출주문상품
                                        .initData()
                                        .주문번호 = Me.주문번호
                                        .상품명 = "추가금"
                                        .금액 = Me.추가금
                                        .단가 = .금액
                                        .수량 = 1
                                        '
                                        .부가세포함여부 = "N"
                                        If (b부가세포함단가) Then
                                            .부가세포함여부 = "Y"
                                        End If

                                        bResult = .write레코드(cls기록종류.갱신, True)
                                        If (bResult = False) Then
                                            Exit Try
                                        End If
                                    End With
                                End If
                            End If

                            If (bIs새로운주문서) Then
                                ' Points used become a negative line, quantity -1 times 적립금사용, so
                                ' 2000 gives an amount of -2000. Its VAT flag is always N,
                                ' whatever the import option.
                                If (Me.적립금사용 <> 0.0) Then
                                    With cls임시다나와매출주문상품
                                        .initData()
                                        .주문번호 = Me.주문번호
                                        .상품명 = "적립금"
                                        '
                                        .수량 = -1
                                        .단가 = Me.적립금사용
                                        .금액 = .수량 * .단가
                                        .부가세포함여부 = "N"

                                        bResult = .write레코드(cls기록종류.갱신, True)
                                        If (bResult = False) Then
                                            Exit Try
                                        End If
                                    End With
                                End If
                            End If

                        End If

                    End If
                End If

                If (bResult = False) Then
                    Exit For
                End If

            Next

            ' A failed commit leaves bTrans True, so the check after End Try rolls back.
            bResult = commitTrans()
            If (bResult = False) Then
                Exit Try
            End If

            bTrans = False

            bResult = True

        Catch ex As Exception
            ' After rolling back, the error is not shown here. It is rethrown as a new Exception
            ' carrying ex.ToString, so callers must catch it.
            If (bTrans) Then
                rollbackTrans()
            End If
            bTrans = False
            resetodbcCmd(odbccmd, odbcDR)
            Throw New Exception(ex.ToString)

        End Try

        resetodbcCmd(odbccmd, odbcDR)


        If ((bTrans) And (bResult = False)) Then
            rollbackTrans()
            bTrans = False
        End If


        importHTML = bResult

    End Function
    '-------------------------------------------------------------------------------

    Public Function read레코드() As Boolean

        ' Returns True whenever the query runs, whether or not a row was found. When no row
        ' matches, the fields keep their previous values, so callers cannot tell a miss from a hit
        ' by the result.
        read레코드 = False

        Dim odbccmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader

        Dim strSQL As String

        Dim s As String

        Try

            setodbcCmd(odbccmd, odbcDR)
            odbccmd.Parameters.Clear()

            strSQL = "SELECT * FROM " & TBLNAME_다나와매출주문서
            strSQL = strSQL & " WHERE 주문번호=" & addParam(odbccmd, 주문번호)

            odbccmd.CommandText = strSQL
            '실행	
            odbcDR = odbccmd.ExecuteReader()

            If (odbcDR.HasRows) Then
                odbcDR.Read()

                With Me
                    ' initData clears every field before the copy, but it keeps 주문번호, which the
                    ' row then overwrites.
                    .initData()

                    .주문번호 = checknull(odbcDR("주문번호"), "S")

                    ' A NULL date reads as an empty string and becomes the 0001-01-01 no-date
                    ' value before Date.Parse.
                    s = checknull(odbcDR("주문일자"), "S")
                    If (s = "") Then
                        s = "0001-01-01"
                    End If
                    .주문일자 = Date.Parse(s)

                    .주문자 = checknull(odbcDR("주문자"), "S")

                    .입금자명 = checknull(odbcDR("입금자명"), "S")
                    .아이디 = checknull(odbcDR("아이디"), "S")
                    .결제방법 = Trim(checknull(odbcDR("결제방법"), "S"))
                    .주문가격 = CDbl(checknull(odbcDR("주문가격"), "D"))

                    s = checknull(odbcDR("입금일자"), "S")
                    If (s = "") Then
                        s = "0001-01-01"
                    End If
                    .입금일자 = Date.Parse(s)


                    .주문상태 = checknull(odbcDR("주문상태"), "S")

                    .배송방법 = checknull(odbcDR("배송방법"), "S")


                    .주문자이메일 = checknull(odbcDR("주문자이메일"), "S")
                    .주문자전화 = checknull(odbcDR("주문자전화"), "S")
                    .주문자핸드폰 = checknull(odbcDR("주문자핸드폰"), "S")

                    .수령인성명 = checknull(odbcDR("수령인성명"), "S")
                    .수령인전화 = checknull(odbcDR("수령인전화"), "S")
                    .수령인핸드폰 = checknull(odbcDR("수령인핸드폰"), "S")
                    .우편번호 = checknull(odbcDR("우편번호"), "S")
                    .수령인주소 = checknull(odbcDR("수령인주소"), "S")
                    .배송시요청사항 = checknull(odbcDR("배송시요청사항"), "S")
                    .메모사항 = checknull(odbcDR("메모사항"), "S")

                    ' The flags are trimmed and upper-cased, so a stored "y" reads as "Y".
                    .승인여부 = Trim(checknull(odbcDR("승인여부"), "S")).ToUpper
                    .취소여부 = Trim(checknull(odbcDR("취소여부"), "S")).ToUpper

                    s = checknull(odbcDR("승인일자"), "S")
                    If (s = "") Then
                        s = "0001-01-01"
                    End If
                    .승인일자 = Date.Parse(s)

                    ' The numbers are read through checknull with "N" and converted with CInt.
                    .승인번호 = CInt(checknull(odbcDR("승인번호"), "N"))

                    s = checknull(odbcDR("전표일자"), "S")
                    If (s = "") Then
                        s = "0001-01-01"
                    End If
                    .전표일자 = Date.Parse(s)

                    .전표번호 = CInt(checknull(odbcDR("전표번호"), "N"))

                End With

            End If

            odbcDR.Close()


            read레코드 = True

        Catch ex As Exception
            resetodbcCmd(odbccmd, odbcDR)
            read레코드 = False
            disErrMsg(scrid, , ex, 0)
        End Try

        resetodbcCmd(odbccmd, odbcDR)

    End Function
    '-------------------------------------------------------------------------------
    Public Sub assignToSale(ByRef sale As clsSale _
                            , Optional ByVal b부가세포함여부 As Boolean = True)

        Dim dbl합계금액 As Double

        ' Fills a clsSale from the order already loaded in this object; nothing is read from the
        ' database. The sale date is 승인일자 as an eight-digit year, month, day string with zero
        ' padding. The customer code and name come from the 다나와 settings of cls작업환경.
        With sale

            .business_place = ""
            .online_place = ""
            .sale_date = Format(승인일자.Year, "0000") & Format(승인일자.Month, "00") & Format(승인일자.Day, "00") '
            .sale_no = 0

            .cust_code = EStr(cls작업환경.다나와_거래처코드, 32)
            .거래처명 = cls작업환경.다나와_거래처명

            '-------------------------------------------------
            .credit_amt = 0
            .cash_amt = 0
            .bank_open_amt = 0
            .card_amt = 0
            ' The whole 주문가격 goes to bank money when 만상_은행코드 is set and to card money when 만상_카드번호
            ' is set. It goes to cash only when neither is set, and credit_amt stays 0.
            If (만상_은행코드 <> "") Then
                .bank_open_amt = 주문가격
            End If

            If (만상_카드번호 <> "") Then
                .card_amt = 주문가격
            End If

            If (만상_은행코드 = "") And (만상_카드번호 = "") Then
                .cash_amt = 주문가격
            End If


            ' The total is the sum of the four amount fields set above.
            dbl합계금액 = .cash_amt + .bank_open_amt + .credit_amt + .card_amt
            .합계금액 = dbl합계금액

            .tot_vat = 0
            If (b부가세포함여부) Then
                ' VAT is the part of the total above the net price. With a 10 percent rate, a
                ' total of 11000 has a net of 11000 / 1.1 = 10000, so tot_vat is 1000. It stays 0
                ' when b부가세포함여부 is False.
                .tot_vat = dbl합계금액 - cls작업환경.round_internal(dbl합계금액 / ((100 + g_작업환경.d부가세율) / 100.0))
            End If
            '-------------------------------------------------


            .docu_type = ""
            '
            .bank_code = EStr(만상_은행코드, 2)
            ' The 만상_ bank and card values are passed through EStr with lengths 2, 2, 1 and 24,
            ' and the account number is copied as is.
            .open_no = EStr(만상_개설번호, 2)
            .계좌번호 = 만상_계좌번호
            '
            .card_type = EStr(만상_카드구분, 1)
            .card_code = EStr(만상_카드번호, 24)
            .카드수수료율 = 0.0
            '
            If (전표번호 <> 0) Then
                ' The slip date and number are copied only when 전표번호 is not 0; otherwise the sale
                ' gets an empty date and slip 0.
                .finance_date = Format(전표일자.Year, "0000") & Format(전표일자.Month, "00") & Format(전표일자.Day, "00") '
                .slip_no = 전표번호
            Else
                .finance_date = ""
                .slip_no = 0
            End If
            '
            .remarks = 주문자 & "(" & 주문자핸드폰 & ")"
            ' remarks is 주문자(핸드폰). When the mobile number is empty, (전화) follows, giving
            ' 주문자()(전화). Then come [아이디][수령인주소], and the whole string goes through EStr with 255.
            If (주문자핸드폰 = "") Then
                .remarks = .remarks & "(" & 주문자전화 & ")"
            End If
            .remarks = .remarks & "[" & 아이디 & "]" & "[" & 수령인주소 & "]"
            .remarks = EStr(.remarks, 255) '
            '----------------------------------------------------------
            '

            .approve_def = "0"
            '
            .slip_type = ""
            .tax_sheet_def = ""

            ' work_date is today's date in the same eight-digit form as sale_date.
            .work_date = Format(Date.Now.Year, "0000") & Format(Date.Now.Month, "00") & Format(Date.Now.Day, "00")
            '
            .update_date = ""
            '
            .emp_no = EStr(g_작업환경.작업자아이디, 32)
            .cancel_def = "0"
            ' ref_no carries 주문번호 through EStr with 64, which links the sale back to this order.
            .ref_no = EStr(주문번호, 64)

        End With

    End Sub

End Class
