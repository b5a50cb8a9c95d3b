''' <summary>
''' Holds one product line of a 다나와 sales order and moves it between this object, an ODBC table and
''' a FarPoint spread sheet; the second class in the file does the same for customer data in
''' 다나와거래처정보. createDB테이블 builds the table, write레코드 looks a row up by 주문번호 and 상품명 and then inserts
''' or updates it, the delete methods remove rows, and loadSpread copies the rows of one order into
''' a sheet. Each database method that reaches the database takes its command from setodbcCmd and
''' hands it back through resetodbcCmd. The COL_LIST enum and the strFieldList array share one
''' order, which fixes both the sheet column and the result column read for it.
''' </summary>
Public Class cls다나와매출주문상품
    '' 매출주문서 상세 데이터
    Public scrid As String
    Public Const clsName As String = "다나와매출주문상품"

    ''' <summary>
    ''' These lengths are the same as the varchar/char widths that createDB테이블 gives each column,
    ''' and validate레코드 passes them to EStr, so change both places together.
    ''' </summary>
    Enum FLD_LEN
        주문번호 = 64
        상품명 = 255
        부가세포함여부 = 1
    End Enum

    ''' <summary>
    ''' Each value is a sheet column index in loadSpread and also an index into strFieldList, so the
    ''' order here and in the array must stay in step. COUNT (8) is only the loop bound and is not a
    ''' column.
    ''' </summary>
    Enum COL_LIST
        매칭여부
        상품명
        수량
        단가
        금액
        상품코드
        부가세포함여부
        ''' <summary>
        ''' ID (7) is still inside the loop range 0 to COUNT - 1, so the auto-increment ID is
        ''' written to the last sheet column through the Case Else branch.
        ''' </summary>
        ID
        COUNT
    End Enum

    ''' <summary>
    ''' Shared, so the other class can build SQL with it without an instance. The 주문서 table name
    ''' used in delete레코드BY주문서 is read the same way from cls다나와매출주문서.
    ''' </summary>
    Public Shared TBLNAME_다나와매출주문상품 As String = "다나와매출주문상품"

    ''' <summary>
    ''' Filled by the database through AUTO_INCREMENT or IDENTITY. write레코드 never sends it, and no
    ''' method shown here reads it back into this field.
    ''' </summary>
    Public ID As Integer
    Public 주문번호 As String

    Public 상품명 As String
    ''' <summary>
    ''' 수량, 단가 and 금액 are written into the SQL text through CStr rather than as bound parameters, so
    ''' only the three string fields take '?' markers.
    ''' </summary>
    Public 단가 As Double
    Public 수량 As Double
    Public 금액 As Double
    Public 부가세포함여부 As String  '20150624

    ' 만상에서 사용하기 위한 field list
    Public strFieldList() As String = {"매칭여부", "상품명", "수량", "단가", "금액", "상품코드", "부가세포함여부", "ID"}

    ' 매출주문상세 검색을 위해서 사용하는 검색조건들
    Public 검색조건_주문번호 As String

    ' 매출주문서의 자료 건수
    Public 검색결과_n자료개수 As Integer


    ''' <summary>
    ''' scr_id is kept only so that disErrMsg and g_canDoQuery can be told which screen made the
    ''' call.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub

    ''' <summary>
    ''' The defaults (수량 1, 부가세포함여부 "Y") match what an INSERT would need for a plain taxed line; "Y"
    ''' is also the column default in createDB테이블.
    ''' </summary>
    Public Sub initData()
        ID = 0
        주문번호 = ""

        상품명 = ""
        단가 = 0
        수량 = 1
        금액 = 0
        부가세포함여부 = "Y"
    End Sub

    ''' <summary>
    ''' Shared, so it can run before any instance exists. When g_canDoQuery refuses, it shows a
    ''' message and returns False without touching the database; otherwise it returns True even if
    ''' the CREATE TABLE fails, because the Catch below is empty.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim rtn As Boolean = True
        Dim sql As String
        Dim odbc_cmd As Odbc.OdbcCommand
        Dim odbc_reader As Odbc.OdbcDataReader

        Try

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Return False
            End If

            cls데이터테이블.initFirst()
            Call setodbcCmd(odbc_cmd, odbc_reader)

            sql = "CREATE TABLE " & TBLNAME_다나와매출주문상품
            sql = sql & "("
            ' Only the exact text "MYSQL" gets AUTO_INCREMENT; any other DB종류 gets the
            ' IDENTITY(1,1) form.
            If g_작업환경.DB종류 = "MYSQL" Then
                sql = sql & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sql = sql & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            ' 다나와 주문번호는 길이가 다양하므로 왼쪽에 0을 채우지 않고, 그냥 저장한다.
            sql = sql & "주문번호           varchar(64) not NULL default '',"

            sql = sql & "상품명             varchar(255) not NULL default '',"
            ' 수량
            sql = sql & "수량               " & g_strFloat
            sql = sql & "단가               " & g_strFloat
            sql = sql & "금액               " & g_strFloat
            sql = sql & "부가세포함여부     char(1) null default 'Y',"

            ' Because ID is part of this key and is also unique by itself, the database accepts
            ' two rows with the same 주문번호 and 상품명. Only the lookup in write레코드 keeps that pair
            ' from repeating.
            sql = sql & "constraint p1_다나와매출주문상품 primary key (주문번호, 상품명, ID),"

            sql = sql & "constraint u1_다나와매출주문상품 unique (id)"
            ' g_strCHARSET is appended after the closing parenthesis, where table options go.
            sql = sql & ") " & g_strCHARSET
            odbc_cmd.CommandText = sql
            odbc_cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        resetodbcCmd(odbc_cmd, odbc_reader)
        Return rtn
    End Function

    ''' <summary>
    ''' Must run before any SQL uses the string fields; write레코드 calls it first. The numeric fields
    ''' are not checked here.
    ''' </summary>
    Public Sub validate레코드()
        With Me
            .주문번호 = EStr(.주문번호, cls다나와매출주문상품.FLD_LEN.주문번호)

            .상품명 = EStr(.상품명, cls다나와매출주문상품.FLD_LEN.상품명)
            .부가세포함여부 = EStr(.부가세포함여부, cls다나와매출주문상품.FLD_LEN.부가세포함여부)
        End With
    End Sub

    ''' <summary>
    ''' str기록방법 is compared with cls기록종류.추가. In any other mode a missing row is inserted and an
    ''' existing one is updated. b중복오류표시 only matters in 추가 mode. Returns False after any exception,
    ''' once disErrMsg has shown it.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        Dim rtn As Boolean = False
        Dim bexists As Boolean = False

        Dim odbc_cmd As Odbc.OdbcCommand
        Dim odbc_reader As Odbc.OdbcDataReader
        Dim sql As String = ""

        Try
            Call validate레코드()

            Call setodbcCmd(odbc_cmd, odbc_reader)

            '/////////////////////////////////////////////////////////////////////////////
            ' 먼저 같은 이름을 가진 레코드가 존재하는지 본다.
            '/////////////////////////////////////////////////////////////////////////////
            sql = "SELECT 상품명 FROM " & TBLNAME_다나와매출주문상품
            ' The lookup uses only 주문번호 and 상품명, not ID, so each pair is treated as one line of
            ' the order.
            sql = sql & " WHERE 주문번호=?"
            sql = sql & " and 상품명=?"

            odbc_cmd.CommandText = sql
            odbc_cmd.Parameters.Clear()
            odbc_cmd.Parameters.AddWithValue("주문번호", 주문번호 & "")
            odbc_cmd.Parameters.AddWithValue("상품명", 상품명 & "")
            odbc_reader = odbc_cmd.ExecuteReader

            ' bexists ends True only when the reader found no row. Below, True leads to the INSERT
            ' branch and False to the UPDATE branch.
            bexists = True
            If odbc_reader.HasRows Then
                bexists = False
            End If
            ' The reader has to be closed before the same command is used again for the INSERT or
            ' UPDATE.
            odbc_reader.Close()

            ' Example: in 추가 mode with 주문번호 "A1" and 상품명 "운반비" already stored, the reader has
            ' rows, so bexists is False and this branch is taken.
            If (str기록방법 = cls기록종류.추가) And (Not bexists) Then
                ' With the flag on, the Throw is caught below and reported through disErrMsg, and
                ' the call returns False. With it off, Exit Try skips the write entirely and the
                ' call returns True, so the caller cannot tell a skipped duplicate from a real
                ' insert.
                If b중복오류표시 Then
                    Throw New Exception("주문번호[" & 주문번호 & "], 상품명 [" & 상품명 & "]이 이미 존재하여" & vbNewLine & "자료를 추가할 수 없습니다")
                End If
                rtn = True
                Exit Try
            Else
                If bexists Then
                    '/////////////////////////////////////////////////////////////////////////////
                    ' 레코드가 존재하지 않는 경우이므로, insert sql을 작성해 준다
                    '/////////////////////////////////////////////////////////////////////////////

                    ' insert sql을 작성한다.
                    sql = "INSERT INTO " & TBLNAME_다나와매출주문상품
                    sql = sql & "(주문번호, 상품명, 수량, 단가, 금액, 부가세포함여부"
                    sql = sql & ")"
                    sql = sql & " VALUES ("

                    ' ODBC binds '?' markers by position, not by name, so the AddWithValue calls
                    ' below must follow the marker order: 주문번호, 상품명, then 부가세포함여부 after the three
                    ' inline numbers.
                    sql = sql & "?"
                    sql = sql & ",?"
                    sql = sql & "," & CStr(수량)
                    sql = sql & "," & CStr(단가)
                    sql = sql & "," & CStr(금액)
                    sql = sql & ",?"
                    sql = sql & ")"

                    ' Clear is required because the command still holds the two parameters from
                    ' the lookup SELECT.
                    odbc_cmd.Parameters.Clear()
                    odbc_cmd.Parameters.AddWithValue("주문번호", 주문번호 & "")
                    odbc_cmd.Parameters.AddWithValue("상품명", 상품명 & "")
                    odbc_cmd.Parameters.AddWithValue("부가세포함여부", 부가세포함여부 & "")
                Else
                    '/////////////////////////////////////////////////////////////////////////////
                    ' 레코드가 존재하는 경우 update sql을 작성해준다
                    '/////////////////////////////////////////////////////////////////////////////
                    ' update sql을 작성한다.
                    sql = "UPDATE " & TBLNAME_다나와매출주문상품
                    sql = sql & " SET"

                    ' Only 수량, 단가, 금액 and 부가세포함여부 change. The key pair stays as it is, and an
                    ' existing row's ID is never touched.
                    sql = sql & " 수량=" & CStr(수량)
                    sql = sql & ",단가=" & CStr(단가)
                    sql = sql & ",금액=" & CStr(금액)
                    sql = sql & ",부가세포함여부=?"

                    sql = sql & " WHERE 주문번호=?"
                    sql = sql & " and 상품명=?"

                    ' The order here differs from the INSERT: 부가세포함여부 comes first because its
                    ' marker appears in SET, ahead of the two markers in WHERE.
                    odbc_cmd.Parameters.Clear()
                    odbc_cmd.Parameters.AddWithValue("부가세포함여부", 부가세포함여부 & "")
                    odbc_cmd.Parameters.AddWithValue("주문번호", 주문번호 & "")
                    odbc_cmd.Parameters.AddWithValue("상품명", 상품명 & "")
                End If
            End If
            ' sql문장을 실행한다.
            odbc_cmd.CommandText = sql
            odbc_cmd.ExecuteNonQuery()
            rtn = True
        Catch ex As Exception
            ' resetodbcCmd runs here and again after End Try on the error path.
            resetodbcCmd(odbc_cmd, odbc_reader)
            rtn = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbc_cmd, odbc_reader)
        Return rtn
    End Function

    ''' <summary>
    ''' Removes every row with this 주문번호 and 상품명. It returns True even if nothing matched, so the
    ''' return value does not say whether a row existed.
    ''' </summary>
    Public Function delete레코드(ByVal str주문번호 As String, ByVal str상품명 As String) As Boolean
        Dim rtn As Boolean = False
        Dim bexists As Boolean = False

        Dim odbc_cmd As Odbc.OdbcCommand
        Dim odbc_reader As Odbc.OdbcDataReader
        Dim sql As String = ""

        Try
            Call setodbcCmd(odbc_cmd, odbc_reader)

            '/////////////////////////////////////////////////////////////////////////////
            ' 같은 이름을 가진 레코드가 존재하면 삭제한다.
            '/////////////////////////////////////////////////////////////////////////////
            sql = "DELETE FROM " & TBLNAME_다나와매출주문상품
            sql = sql & " WHERE 주문번호=?"
            sql = sql & " and 상품명=?"
            odbc_cmd.CommandText = sql
            odbc_cmd.Parameters.Clear()
            odbc_cmd.Parameters.AddWithValue("주문번호", str주문번호 & "")
            odbc_cmd.Parameters.AddWithValue("상품명", str상품명 & "")
            odbc_cmd.ExecuteNonQuery()

            rtn = True
        Catch ex As Exception
            resetodbcCmd(odbc_cmd, odbc_reader)
            rtn = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbc_cmd, odbc_reader)
        Return rtn
    End Function
    ''' <summary>
    ''' Removes product lines whose order in the 주문서 table has an 입금일자 before dt기준일자. It does not
    ''' use disErrMsg: failures are thrown back to the caller, so it never actually returns False.
    ''' </summary>
    Public Function delete레코드BY주문서(ByVal dt기준일자 As DateTime) As Boolean
        Dim rtn As Boolean = True
        Dim bexists As Boolean = False

        Dim odbc_cmd As Odbc.OdbcCommand
        Dim odbc_reader As Odbc.OdbcDataReader
        Dim sql As String = ""

        Try
            Call setodbcCmd(odbc_cmd, odbc_reader)

            '/////////////////////////////////////////////////////////////////////////////
            ' 기준일자 이전에 입금된 주문서의 상품을 삭제한다.
            '/////////////////////////////////////////////////////////////////////////////
            sql = "DELETE FROM " & TBLNAME_다나와매출주문상품
            sql = sql & " WHERE 주문번호 IN"
            sql = sql & "    (SELECT 주문번호 FROM " & cls다나와매출주문서.TBLNAME_다나와매출주문서
            ' The date is written into the SQL as text made by cls공통.getStrDate with True, not
            ' bound as a parameter. The comparison is strict, so orders with 입금일자 on the 기준일자
            ' itself are kept.
            sql = sql & "        WHERE 입금일자 < " & cls공통.getStrDate(dt기준일자, True)
            sql = sql & "    )"

            odbc_cmd.CommandText = sql
            odbc_cmd.ExecuteNonQuery()

        Catch ex As Exception
            rtn = False
            resetodbcCmd(odbc_cmd, odbc_reader)
            '///
            '/// Oracle Exception 발생 방지
            '///
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbc_cmd, odbc_reader)
        Return rtn
    End Function

    ''' <summary>
    ''' Fills the active sheet with every line whose 주문번호 equals 검색조건_주문번호, ordered by ID, and sets
    ''' 검색결과_n자료개수 to the number of rows. That field must be set before the call. Returns False
    ''' after an error, which disErrMsg has already shown.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim rtn As Boolean = False

        Dim odbc_cmd As Odbc.OdbcCommand
        Dim odbc_adapter As New Odbc.OdbcDataAdapter
        Dim odbc_reader As Odbc.OdbcDataReader

        Dim sql As String
        Dim dataTable As New DataTable
        Dim row As DataRow


        Try
            Call setodbcCmd(odbc_cmd, odbc_reader)

            '////////////////////////////////////////////////////////////////////////
            ' 검색 개수를 클리어한 후 구한다.
            '////////////////////////////////////////////////////////////////////////
            Me.검색결과_n자료개수 = 0

            With spread
                ' Clearing the sheet first means no rows from an earlier order stay behind if this
                ' one has fewer lines.
                .ActiveSheet.RowCount = 0

                '////////////////////////////////////////////////////////////////////////
                ' 매출주문상세에 데이터 테이블에 데이터를 가져온다.
                '////////////////////////////////////////////////////////////////////////
                sql = "SELECT A.*, B.상품코드, B.매칭여부 FROM " & TBLNAME_다나와매출주문상품 & " A"
                ' 상품코드 and 매칭여부 come from 다나와상품정보, matched only on 상품명. A line with no match still
                ' appears, with null in those two columns. If several 상품정보 rows share one 상품명, the
                ' line appears once for each of them.
                sql = sql & " LEFT JOIN " & cls다나와상품정보.TBLNAME_다나와상품정보 & " B"
                sql = sql & " ON A.상품명=B.상품명"
                sql = sql & " WHERE A.주문번호=?"
                sql = sql & " ORDER BY A.ID"

                odbc_cmd.CommandText = sql
                odbc_cmd.Parameters.Clear()
                odbc_cmd.Parameters.AddWithValue("주문번호", Me.검색조건_주문번호 & "")
                odbc_adapter.SelectCommand = odbc_cmd
                odbc_adapter.Fill(dataTable)
                Dim iCount As Integer = dataTable.Rows.Count
                Me.검색결과_n자료개수 = iCount


                '////////////////////////////////////////////////////////////////////////
                ' 가져온 데이터수 만큼 spread 설정
                '////////////////////////////////////////////////////////////////////////
                With .ActiveSheet
                    ' The row count is set once from the DataTable, so iSheetRow always stays
                    ' below RowCount and the AddRows branch is not reached in this flow.
                    .RowCount = iCount

                    Dim iSheetRow As Integer = 0
                    For icur As Integer = 0 To iCount - 1
                        row = dataTable.Rows(icur)

                        If (iSheetRow >= .RowCount) Then
                            .AddRows(iSheetRow, 1)
                        End If

                        '///////////////////////////////////////////////////////////////////
                        ' 각 레코드의 칼럼을 출력한다.
                        '///////////////////////////////////////////////////////////////////
                        Dim tmp As String = ""
                        ' The loop variable is used directly as the sheet column and as the index
                        ' into strFieldList. For example, iCol 3 is 단가: it reads row("단가") and
                        ' writes sheet column 3.
                        For iCol As Integer = COL_LIST.매칭여부 To COL_LIST.COUNT - 1
                            tmp = ""
                            Select Case iCol
                                Case COL_LIST.상품명
                                    If (strFieldList(iCol) <> "") Then
                                        '///////////////////////////////////////////////////////////////////
                                        ' 추가금/운반비/적립금의 경우 녹색으로 출력한다.
                                        '///////////////////////////////////////////////////////////////////
                                        tmp = cls공통.checknull(row(strFieldList(iCol)), "S")
                                        Select Case tmp
                                            ' Only the exact names 운반비, 추가금 and 적립금 turn the whole
                                            ' sheet row green. The 상품명 text itself is still
                                            ' written through the Text assignment after the
                                            ' Select.
                                            Case "운반비", "추가금", "적립금"
                                                .Rows(iSheetRow).ForeColor = System.Drawing.Color.Green
                                            Case Else

                                        End Select
                                    End If

                                Case COL_LIST.매칭여부, COL_LIST.부가세포함여부
                                    ' Trimmed and compared without regard to case, so " y" becomes
                                    ' "True". Anything else, including an unmatched 상품정보 row,
                                    ' becomes "False". The value is set as Formula here and then
                                    ' again as Text at the end of the loop.
                                    tmp = Trim(cls공통.checknull(row(strFieldList(iCol)), "S"))
                                    If (tmp.ToUpper = "Y") Then
                                        tmp = "True"
                                    Else
                                        tmp = "False"
                                    End If

                                    .Cells(iSheetRow, iCol).Formula = tmp

                                Case COL_LIST.수량
                                    tmp = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(row(strFieldList(iCol)), "D")))

                                Case COL_LIST.단가
                                    tmp = cls작업환경.format_internal_price(CDbl(cls공통.checknull(row(strFieldList(iCol)), "D")))

                                Case COL_LIST.금액
                                    tmp = cls작업환경.format_internal(CDbl(cls공통.checknull(row(strFieldList(iCol)), "D")))
                                Case Else
                                    If (strFieldList(iCol) <> "") Then
                                        tmp = cls공통.checknull(row(strFieldList(iCol)), "S")
                                    End If
                            End Select

                            .Cells(iSheetRow, iCol).Text = tmp
                        Next

                        iSheetRow += 1
                    Next
                End With

                ' Only the DataTable is cleared. Its contents have already been copied into the
                ' sheet cells.
                dataTable.Clear()
            End With

            rtn = True
        Catch ex As Exception
            resetodbcCmd(odbc_cmd, odbc_reader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbc_cmd, odbc_reader)
        Return rtn
    End Function

    Private Sub assignToSaleItem(ByRef sale_item As clsSaleItem)
    End Sub
End Class

''' <summary>
''' Holds one customer record from a 다나와 order, keyed by 주문자, 아이디, 주문자전화 and 주문자핸드폰, together with
''' the 만상_ fields and three Y/N status flags. Its table creation and write follow the same
''' lookup-then-insert-or-update pattern as the class above.
''' </summary>
Public Class cls다나와거래처정보
    '' 매출주문서 거래처 데이터
    Public scrid As String
    Public Const clsName As String = "다나와거래처정보"

    '/////////////////////////////////////////////////////////////////////////////
    '//만상
    '//거래처	EMail	담당자	전화1	전화2	핸드폰1	핸드폰2	주소	우편번호
    'm_USER_ID	code	name	ho	dae	remark	fax	to_email	com_email	cc_email	telnum	
    'hendphone	zip1	zip2	prints
    '/////////////////////////////////////////////////////////////////////////////

    Public Shared TBLNAME_다나와거래처정보 As String = "다나와거래처정보"

    Public ID As Integer
    ''' <summary>
    ''' The four 만상_ fields are written only by the UPDATE in write레코드. A first INSERT leaves them
    ''' NULL, because those columns are nullable and have no default.
    ''' </summary>
    Public 만상_사용자아이디 As String
    Public 만상_거래처코드 As String
    Public 만상_거래처명 As String
    Public 만상_상호 As String

    Public 아이디 As String
    Public 주문자 As String
    Public 주문자이메일 As String
    Public 주문자전화 As String
    Public 주문자핸드폰 As String
    Public 수령인성명 As String
    Public 수령인전화 As String
    Public 수령인핸드폰 As String
    Public 수령인우편번호 As String
    Public 수령인주소 As String

    '///////////////////////////////////////////////////////////////////////////   
    '// 파싱시 기록되는 아이디, 주문자, 수령인, 주소 등의 정보를 
    '// 만상에 기록하기 이전에 DB에 기록되며 다음을 의미한다.
    '// 신규거래처: 만상에 기존 거래처를 검색하여 보았지만, 존재하지 않는 것
    '// 매칭 거래처: 만상의 거래처와 존재하는 거래처로 파악된 것
    '//    - 매출주문서 만상등록여부가 'N'인 자료에 대하여 만상의 거래처 코드를 검색해
    '//      존재하는 경우, 만상등주문서 사용자아이디 및 고객코드가 갱신된다.
    '//    - '매칭'아닌 경우는, 다음번 파싱을 위하여 자동검색을 다시 시도 하여야 함.
    '// 만상등록여부: 해당 거래처에 대한 매출주문서 정보를 만상에 등록하였는지 여부 
    '//    - 이 거래처와 연관된 모든 매출주문에 대한 설정값이 갱신된다. 신규 매출주문서의
    '//        경우 'N'이지만, 거래처가 '매칭'이면서 매출주문이 '만상등록'이면 거래처 정보
    '//        변경시에도 모든 매출주문서에 대하여 '만상등록여부'를 '미등록'으로 설정해주어야
    '//        한다.
    '///////////////////////////////////////////////////////////////////////////
    Public 신규거래처여부 As String
    ''' <summary>
    ''' initData sets all three flags to "N", but write레코드 ignores these fields on both paths.
    ''' INSERT always stores 'Y','N','N', and UPDATE leaves the stored flags unchanged.
    ''' </summary>
    Public 매칭여부 As String
    Public 만상등록여부 As String
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub

    Public Sub initData()
        '//만상/////////////////////////////////////////////////////////////////////
        ID = 0
        만상_사용자아이디 = ""
        만상_거래처코드 = ""
        만상_거래처명 = ""
        만상_상호 = ""
        '/////////////////////////////////////////////////////////////////////////////

        아이디 = ""
        주문자 = ""

        주문자이메일 = ""
        주문자전화 = ""
        주문자핸드폰 = ""
        수령인성명 = ""
        수령인전화 = ""
        수령인핸드폰 = ""
        수령인우편번호 = ""
        수령인주소 = ""

        신규거래처여부 = "N"
        매칭여부 = "N"
        만상등록여부 = "N"
    End Sub

    ''' <summary>
    ''' Works like the 상품 table creation: a refused g_canDoQuery returns False after a message, and
    ''' otherwise it returns True even if the CREATE TABLE throws.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim rtn As Boolean = True
        Dim sql As String
        Dim odbc_cmd As Odbc.OdbcCommand
        Dim odbc_reader As Odbc.OdbcDataReader

        Try

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Return False
            End If

            cls데이터테이블.initFirst()
            Call setodbcCmd(odbc_cmd, odbc_reader)

            sql = "CREATE TABLE " & TBLNAME_다나와거래처정보
            sql = sql & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                sql = sql & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sql = sql & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            '/////////////////////////////////////////////////////////////////////////////
            '//만상
            '//거래처	EMail	담당자	전화1	전화2	핸드폰1	핸드폰2	주소	우편번호
            'm_USER_ID	code	name	ho	dae	remark	fax	to_email	com_email	cc_email	telnum	
            'hendphone	zip1	zip2	prints
            '/////////////////////////////////////////////////////////////////////////////
            sql = sql & "만상_사용자아이디  varchar(32) NULL ,"
            sql = sql & "만상_거래처코드    varchar(10) NULL ,"
            sql = sql & "만상_거래처명      varchar(50) NULL ,"
            sql = sql & "만상_상호          varchar(50) NULL ,"

            ' 아이디(text)
            sql = sql & "아이디             varchar(32) not NULL default '',"
            ' 주문자(text)
            sql = sql & "주문자             varchar(64) not NULL default '',"
            ' 주문자이메일(text)
            sql = sql & "주문자이메일       varchar(128) NULL default '',"
            ' 주문자전화(text)
            sql = sql & "주문자전화         varchar(64) not NULL default '',"
            ' 주문자핸드폰(text)
            sql = sql & "주문자핸드폰       varchar(64) not NULL default '',"
            ' 수령인성명(text)
            sql = sql & "수령인성명         varchar(64) NULL ,"
            ' 수령인전화(text)
            sql = sql & "수령인전화         varchar(64) NULL ,"
            ' 수령인핸드폰(text)
            sql = sql & "수령인핸드폰       varchar(64) NULL ,"
            ' 수령인우편번호(text)
            sql = sql & "수령인우편번호     varchar(11) NULL ,"
            ' 수령인주소(text)
            sql = sql & "수령인주소         varchar(255) NULL ,"

            '///////////////////////////////////////////////////////////////////////////
            '// 파싱시 기록되는 아이디, 주문자, 수령인, 주소 등의 정보를 만상에 기록하기
            '// 이전에 DB에 기록되며 다음을 의미한다.
            '// 신규거래처: 만상에 기존 거래처를 검색하여 보았지만, 존재하지 않는 것
            '// 매칭 거래처: 만상의 거래처와 존재하는 거래처로 파악된 것
            '//    - '매칭'인 경우만 첫열에서 체크 된다.  
            '//    - 만상등주문서 사용자아이디 및 고객코드가 갱신된다.
            '//    - '매칭'아닌 경우는, 다음번 파싱을 위하여 자동검색을 다시 시도 하여야 함.
            '// 만상등록여부: 해당 거래처에 대한 매출주문서 정보를 만상에 등록하였는지 여부 
            '//    - 이 거래처와 연관된 모든 매출주문에 대한 설정값이 갱신된다.
            '///////////////////////////////////////////////////////////////////////////
            '/// 신규거래처에 대한 정보를 입력하면 매칭 되었지만 만상등록되지 않은 상태가 
            '/// 필요해진다.
            sql = sql & "신규거래처여부     char(1) NULL default 'N',"
            sql = sql & "매칭여부           char(1) NULL default 'N',"
            sql = sql & "만상등록여부       char(1) NULL default 'N',"
            ' This key is the same four columns that write레코드 searches on. Since 아이디, 주문자, 주문자전화
            ' and 주문자핸드폰 are NOT NULL with default '', a record missing a phone number is stored
            ' with '' in that column.
            sql = sql & "constraint p1_다나와거래처정보 primary key (주문자,아이디,주문자전화,주문자핸드폰),"

            sql = sql & "constraint u1_다나와거래처정보 unique (ID)"
            sql = sql & ") " & g_strCHARSET
            odbc_cmd.CommandText = sql
            odbc_cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        resetodbcCmd(odbc_cmd, odbc_reader)
        Return rtn
    End Function

    ''' <summary>
    ''' Unlike the 상품 class, there is no flag to silence duplicates. In 추가 mode an existing record
    ''' always raises the error, which is then shown through disErrMsg, and the call returns False.
    ''' The string fields are not passed through EStr before writing.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        Dim rtn As Boolean = False
        Dim bexists As Boolean = False

        Dim odbc_cmd As Odbc.OdbcCommand
        Dim odbc_reader As Odbc.OdbcDataReader
        Dim sql As String = ""

        Try
            Call setodbcCmd(odbc_cmd, odbc_reader)

            '/////////////////////////////////////////////////////////////////////////////
            ' 먼저 같은 이름을 가진 레코드가 존재하는지 본다.
            '/////////////////////////////////////////////////////////////////////////////
            sql = "SELECT * FROM " & TBLNAME_다나와거래처정보
            ' All four key fields must match exactly, so the same 주문자 with a different 주문자핸드폰
            ' counts as a new customer and gets its own row.
            sql = sql & " WHERE 주문자=?"
            sql = sql & " AND 아이디=?"
            sql = sql & " AND 주문자전화=?"
            sql = sql & " AND 주문자핸드폰=?"

            odbc_cmd.CommandText = sql
            odbc_cmd.Parameters.Clear()
            odbc_cmd.Parameters.AddWithValue("주문자", 주문자 & "")
            odbc_cmd.Parameters.AddWithValue("아이디", 아이디 & "")
            odbc_cmd.Parameters.AddWithValue("주문자전화", 주문자전화 & "")
            odbc_cmd.Parameters.AddWithValue("주문자핸드폰", 주문자핸드폰 & "")
            odbc_reader = odbc_cmd.ExecuteReader

            ' As in the 상품 class, bexists is True only when no row was found, and True leads to
            ' the INSERT.
            bexists = True
            If odbc_reader.HasRows Then
                bexists = False
            End If
            odbc_reader.Close()

            If (str기록방법 = cls기록종류.추가) And (Not bexists) Then
                Throw New Exception("거래처 [주문자='" & 주문자 & "', 아이디='" & 아이디 & "'" & ",'" & 주문자전화 & "','" & 주문자핸드폰 & "']이" & vbNewLine & "이미 존재하여 거래처을 추가할 수 없습니다")
            Else

                If bexists Then
                    '/////////////////////////////////////////////////////////////////////////////
                    ' 레코드가 존재하지 않는 경우이므로, insert sql을 작성해 준다
                    '/////////////////////////////////////////////////////////////////////////////

                    ' insert sql을 작성한다.
                    sql = "INSERT INTO " & TBLNAME_다나와거래처정보
                    sql = sql & "(아이디, 주문자, 주문자이메일, 주문자전화, 주문자핸드폰"
                    sql = sql & ", 수령인성명, 수령인전화, 수령인핸드폰, 수령인우편번호, 수령인주소"
                    sql = sql & ", 신규거래처여부, 매칭여부, 만상등록여부)"
                    sql = sql & " VALUES ("

                    sql = sql & "?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"

                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"

                    ' The three flags are fixed literals rather than parameters. Every new
                    ' customer starts as 신규거래처여부 'Y', 매칭여부 'N', 만상등록여부 'N', whatever the fields
                    ' hold.
                    sql = sql & ",'Y', 'N', 'N'"

                    sql = sql & ")"

                    ' Ten parameters for the ten '?' markers, added in the column-list order (아이디
                    ' before 주문자). ODBC binds them by position, so this order must match the
                    ' column list above.
                    odbc_cmd.Parameters.Clear()
                    odbc_cmd.Parameters.AddWithValue("아이디", 아이디 & "")
                    odbc_cmd.Parameters.AddWithValue("주문자", 주문자 & "")
                    odbc_cmd.Parameters.AddWithValue("주문자이메일", 주문자이메일 & "")
                    odbc_cmd.Parameters.AddWithValue("주문자전화", 주문자전화 & "")
                    odbc_cmd.Parameters.AddWithValue("주문자핸드폰", 주문자핸드폰 & "")

                    odbc_cmd.Parameters.AddWithValue("수령인성명", 수령인성명 & "")
                    odbc_cmd.Parameters.AddWithValue("수령인전화", 수령인전화 & "")
                    odbc_cmd.Parameters.AddWithValue("수령인핸드폰", 수령인핸드폰 & "")
                    odbc_cmd.Parameters.AddWithValue("수령인우편번호", 수령인우편번호 & "")
                    odbc_cmd.Parameters.AddWithValue("수령인주소", 수령인주소 & "")
                Else

                    '/////////////////////////////////////////////////////////////////////////////
                    ' 레코드가 존재하는 경우 update sql을 작성해준다
                    '/////////////////////////////////////////////////////////////////////////////
                    ' update sql을 작성한다.
                    sql = "UPDATE " & TBLNAME_다나와거래처정보
                    sql = sql & " SET "

                    '/////////////////////////////////////////////////////////////////////////////
                    ' primary key는 변경하지 않는다.
                    sql = sql & " 만상_사용자아이디=?"
                    sql = sql & ", 만상_거래처코드=?"
                    sql = sql & ", 만상_거래처명=?"
                    sql = sql & ", 만상_상호=?"

                    sql = sql & ", 주문자이메일=?"

                    sql = sql & ", 수령인성명=?"
                    sql = sql & ", 수령인전화=?"
                    sql = sql & ", 수령인핸드폰=?"

                    sql = sql & ", 수령인우편번호=?"
                    sql = sql & ", 수령인주소=?"
                    sql = sql & " WHERE 주문자=?"
                    sql = sql & " AND 아이디=?"
                    sql = sql & " AND 주문자전화=?"
                    sql = sql & " AND 주문자핸드폰=?"

                    ' Fourteen positional parameters: the ten SET values in SET order, then the
                    ' four WHERE keys in WHERE order, 주문자 first. Reordering either list without
                    ' the other would put values into the wrong columns.
                    odbc_cmd.Parameters.Clear()
                    odbc_cmd.Parameters.AddWithValue("만상_사용자아이디", 만상_사용자아이디 & "")
                    odbc_cmd.Parameters.AddWithValue("만상_거래처코드", 만상_거래처코드 & "")
                    odbc_cmd.Parameters.AddWithValue("만상_거래처명", 만상_거래처명 & "")
                    odbc_cmd.Parameters.AddWithValue("만상_상호", 만상_상호 & "")

                    odbc_cmd.Parameters.AddWithValue("주문자이메일", 주문자이메일 & "")

                    odbc_cmd.Parameters.AddWithValue("수령인성명", 수령인성명 & "")
                    odbc_cmd.Parameters.AddWithValue("수령인전화", 수령인전화 & "")
                    odbc_cmd.Parameters.AddWithValue("수령인핸드폰", 수령인핸드폰 & "")

                    odbc_cmd.Parameters.AddWithValue("수령인우편번호", 수령인우편번호 & "")
                    odbc_cmd.Parameters.AddWithValue("수령인주소", 수령인주소 & "")
                    odbc_cmd.Parameters.AddWithValue("주문자", 주문자 & "")
                    odbc_cmd.Parameters.AddWithValue("아이디", 아이디 & "")
                    odbc_cmd.Parameters.AddWithValue("주문자전화", 주문자전화 & "")
                    odbc_cmd.Parameters.AddWithValue("주문자핸드폰", 주문자핸드폰 & "")

                End If
            End If
            ' sql문장을 실행한다.
            odbc_cmd.CommandText = sql
            odbc_cmd.ExecuteNonQuery()
            rtn = True
        Catch ex As Exception
            ' An update that matches no row is not treated as an error; only an exception makes
            ' this method return False.
            rtn = False
            resetodbcCmd(odbc_cmd, odbc_reader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbc_cmd, odbc_reader)
        Return rtn
    End Function
End Class
