' Stores the product lines of online-mall sales orders, one row per line, identified by shop name,
' market type and order number, and shows them in a FarPoint Spread grid. createDB테이블 builds the
' table. write레코드 cuts the text fields to the FLD_LEN widths through validate레코드 and then inserts
' the line. Three delete methods remove one line, all lines of one order, or the lines of orders
' in cls종합쇼핑몰매출주문서 paid before a given date. loadSpread reads the lines of the order named by the
' 검색조건_ fields, joins each to cls종합쇼핑몰상품정보 for its match flag, and lays them out in the column
' order fixed by COL_LIST and strFieldList.
Imports System.Data.Odbc

Public Class cls종합쇼핑몰매출주문상품
    Public scrid As String
    Public Const clsName As String = "종합쇼핑몰매출주문상품"
    Public Id As Integer
    Public 상점명 As String
    Public 마켓종류 As String
    Public 주문번호 As String
    Public 상품코드 As String
    Public 상품명 As String
    Public 매입단가 As Double
    Public 단가 As Double   '판매단가
    Public 수량 As Double   '수량
    Public 금액 As Double   '판매금액(판매단가 * 수량, 부가세별도)
    Public 부가세포함여부 As String  'Y|N
    ''' <summary>
    ''' strFieldList(c) is the result column shown in spread column c, so its order must match
    ''' COL_LIST. For example, index 1 is 상품코드, which is COL_LIST.상품코드, and its 9 entries equal
    ''' COL_LIST.COUNT.
    ''' </summary>
    Public strFieldList() As String = {"매칭여부", "상품코드", "상품명", "매입단가", "수량", "단가", "금액", "부가세포함여부", "ID"}

    ''' <summary>
    ''' The three 검색조건_ fields pick the order that loadSpread shows. 검색결과_n자료개수 receives the number
    ''' of lines found, and stays 0 if the query fails.
    ''' </summary>
    Public 검색조건_상점명 As String
    Public 검색조건_마켓종류 As String
    Public 검색조건_주문번호 As String
    Public 검색결과_n자료개수 As Integer

    Public Shared TBLNAME_종합쇼핑몰매출주문상품 As String = "종합쇼핑몰매출주문상품"

    ''' <summary>
    ''' These widths match the varchar and char sizes in createDB테이블 and are what validate레코드 passes
    ''' to EStr, so change both together.
    ''' </summary>
    Enum FLD_LEN
        상점명 = 32
        마켓종류 = 32
        주문번호 = 64
        상품코드 = 64       '이 값이 길어지면 primary key의 길이 제약 때문에 관련 코드들을 모두 수정해야 한다
        상품명 = 255
        부가세포함여부 = 1
    End Enum

    ''' <summary>
    ''' Spread column indexes. COUNT is not a column but the number of columns, and loadSpread uses
    ''' it as its loop bound.
    ''' </summary>
    Enum COL_LIST
        매칭여부
        상품코드
        상품명
        매입단가
        수량
        단가
        금액
        부가세포함여부
        ID
        COUNT
    End Enum

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub

    ''' <summary>
    ''' 수량 starts at 1 and 부가세포함여부 at "Y", which is the column default. All other text is "" and all
    ''' amounts are 0.
    ''' </summary>
    Public Sub initData()
        With Me
            .Id = 0
            .상점명 = ""
            .마켓종류 = ""
            .주문번호 = ""
            .상품코드 = ""
            .상품명 = ""
            .매입단가 = 0
            .수량 = 1
            .단가 = 0
            .금액 = 0
            .부가세포함여부 = "Y"
        End With
    End Sub

    'db테이블 생성
    '==============================================================================
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        ' Builds the table the same way as the customer table: ID auto-numbers through
        ' AUTO_INCREMENT on MySQL or IDENTITY(1,1) elsewhere. A refusal from g_canDoQuery shows a
        ' retry message and returns False.
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        Dim b As Boolean = True
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()

            setodbcCmd(cmd, dr)

            Dim strSQL As String = "CREATE TABLE " & TBLNAME_종합쇼핑몰매출주문상품
            strSQL = strSQL & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "상점명             varchar(32) NOT NULL default '',"
            strSQL = strSQL & "마켓종류           varchar(32) NOT NULL default '',"
            strSQL = strSQL & "주문번호           varchar(64) NOT NULL default '',"
            strSQL = strSQL & "상품코드           varchar(64) NOT NULL default '',"
            strSQL = strSQL & "상품명             varchar(255) NOT NULL default '',"
            ' g_strFloat is appended with no comma after it, so it must carry the column type and
            ' its own trailing comma for the next column to parse.
            strSQL = strSQL & "매입단가           " & g_strFloat
            strSQL = strSQL & "수량               " & g_strFloat
            strSQL = strSQL & "단가               " & g_strFloat
            strSQL = strSQL & "금액               " & g_strFloat
            strSQL = strSQL & "부가세포함여부     char(1) null default 'Y',"

            ' ID is part of the primary key, so the same shop, market, order, code and name can be
            ' stored more than once. For example, two lines of one product in one order get IDs 7
            ' and 8, and both inserts succeed.
            strSQL = strSQL & "constraint p1_종합쇼핑몰매출주문상품 primary key (상점명, 마켓종류, 주문번호, 상품코드, 상품명, ID),"
            strSQL = strSQL & "constraint u1_종합쇼핑몰매출주문상품 unique (id)"
            strSQL = strSQL & ") " & g_strCHARSET
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        '닫기
        '-----
        resetodbcCmd(cmd, dr)
        Return b
    End Function

    ''' <summary>
    ''' Passes each text field through EStr with its FLD_LEN width so that values fit the column
    ''' sizes of createDB테이블. The Double fields are left as they are.
    ''' </summary>
    Public Sub validate레코드()
        With Me
            .상점명 = EStr(.상점명, FLD_LEN.상점명)
            .마켓종류 = EStr(.마켓종류, FLD_LEN.마켓종류)
            .주문번호 = EStr(.주문번호, FLD_LEN.주문번호)
            .상품코드 = EStr(.상품코드, FLD_LEN.상품코드)
            .상품명 = EStr(.상품명, FLD_LEN.상품명)
            .부가세포함여부 = EStr(.부가세포함여부, FLD_LEN.부가세포함여부)
        End With
    End Sub

    ''' <summary>
    ''' Validates this line and inserts it, returning True on success. On error it throws a new
    ''' exception that carries the original error text and the SQL.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        write레코드 = False
        Dim bInsert As Boolean = True
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing

        Dim strSQL As String
        Try
            ' validate레코드 runs first, so the bound text values are already cut to column width.
            validate레코드()

            setodbcCmd(cmd, dr)
            cmd.Parameters.Clear()

            If bInsert = True Then
                strSQL = "INSERT INTO " & TBLNAME_종합쇼핑몰매출주문상품
                strSQL = strSQL & "(상점명, 마켓종류, 주문번호, 상품코드, 상품명, 매입단가, 수량, 단가, 금액, 부가세포함여부"
                strSQL = strSQL & ")"
                strSQL = strSQL & " VALUES ("
                ' Parameters are positional: each AddWithValue follows its ? so the ten values
                ' bind in column-list order. Text fields fall back to "" when they are Nothing;
                ' the Double fields are bound as they are.
                strSQL = strSQL & " ?"
                cmd.Parameters.AddWithValue("@상점명", If(상점명, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@마켓종류", If(마켓종류, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@주문번호", If(주문번호, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@상품명", If(상품명, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@매입단가", 매입단가)
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@수량", 수량)
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@단가", 단가)
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@금액", 금액)
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@부가세포함여부", If(부가세포함여부, ""))
                strSQL = strSQL & ")"
            Else
                strSQL = "UPDATE " & TBLNAME_종합쇼핑몰매출주문상품
                strSQL = strSQL & " SET"
                strSQL = strSQL & " 매입단가=?"
                cmd.Parameters.AddWithValue("@매입단가", 매입단가)
                strSQL = strSQL & ",수량=?"
                cmd.Parameters.AddWithValue("@수량", 수량)
                strSQL = strSQL & ",단가=?"
                cmd.Parameters.AddWithValue("@단가", 단가)
                strSQL = strSQL & ",금액=?"
                cmd.Parameters.AddWithValue("@금액", 금액)
                strSQL = strSQL & ",부가세포함여부=?"
                cmd.Parameters.AddWithValue("@부가세포함여부", If(부가세포함여부, ""))

                strSQL = strSQL & " WHERE 상점명=? AND 마켓종류=? AND 주문번호=?"
                cmd.Parameters.AddWithValue("@상점명", If(상점명, ""))
                cmd.Parameters.AddWithValue("@마켓종류", If(마켓종류, ""))
                cmd.Parameters.AddWithValue("@주문번호", If(주문번호, ""))
                strSQL = strSQL & " AND 상품코드=?"
                cmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
                If 상품코드 = "" Then
                    strSQL = strSQL & " AND 상품명=?"
                    cmd.Parameters.AddWithValue("@상품명", If(상품명, ""))
                End If
            End If
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            write레코드 = True
        Catch ex As Exception
            '닫기
            '-----
            resetodbcCmd(cmd, dr)
            write레코드 = False
            ' The SQL is appended to the message, so the caller must catch this exception. The
            ' delete methods instead report through disErrMsg and return False.
            Throw New Exception(ex.ToString & vbCrLf & strSQL)
        End Try

        '닫기
        '-----
        resetodbcCmd(cmd, dr)

    End Function

    ''' <summary>
    ''' 영업관리시스템 연결을 위해 운영하는 판매주문 자료를 삭제한다
    ''' </summary>
    Public Function delete레코드(ByVal str상점명 As String, ByVal str마켓종류 As String, ByVal str주문번호 As String, ByVal str상품코드 As String, Optional ByVal str상품명 As String = "") As Boolean
        ' Deletes matching lines of one order and returns True once the DELETE has run. The
        ' product code always takes part, and 상품명 is added only when str상품코드 is "", so lines
        ' without a code are told apart by name.
        delete레코드 = False
        Dim bDelete = False
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing

        Dim strSQL As String
        Try
            setodbcCmd(cmd, dr)
            cmd.Parameters.Clear()

            strSQL = "DELETE FROM " & TBLNAME_종합쇼핑몰매출주문상품
            strSQL = strSQL & " WHERE 상점명=? AND 마켓종류=? AND 주문번호=?"
            cmd.Parameters.AddWithValue("@상점명", If(str상점명, ""))
            cmd.Parameters.AddWithValue("@마켓종류", If(str마켓종류, ""))
            cmd.Parameters.AddWithValue("@주문번호", If(str주문번호, ""))
            strSQL = strSQL & " AND 상품코드=?"
            cmd.Parameters.AddWithValue("@상품코드", If(str상품코드, ""))
            ' Example: ("A", "M", "100", "", "운반비") deletes only the code-less lines named 운반비 in
            ' order 100. With a code of "P1", the name is ignored.
            If str상품코드 = "" Then
                strSQL = strSQL & " AND 상품명=?"
                cmd.Parameters.AddWithValue("@상품명", If(str상품명, ""))
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            delete레코드 = True
        Catch ex As Exception
            '닫기
            '-----
            resetodbcCmd(cmd, dr)
            delete레코드 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        '닫기
        '-----
        resetodbcCmd(cmd, dr)
    End Function


    ''' <summary>
    ''' 영업관리시스템 연결을 위해 운영하는 판매주문 자료를 삭제한다
    ''' </summary>
    Public Function delete레코드by주문번호(ByVal str상점명 As String, ByVal str마켓종류 As String, ByVal str주문번호 As String) As Boolean
        ' Removes every line of one order, whatever its code or name. On failure it shows the
        ' error through disErrMsg and returns False.
        delete레코드by주문번호 = False
        Dim bDelete = False
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing

        Dim strSQL As String
        Try
            setodbcCmd(cmd, dr)
            cmd.Parameters.Clear()

            strSQL = "DELETE FROM " & TBLNAME_종합쇼핑몰매출주문상품
            strSQL = strSQL & " WHERE 상점명=? AND 마켓종류=? AND 주문번호=?"
            cmd.Parameters.AddWithValue("@상점명", If(str상점명, ""))
            cmd.Parameters.AddWithValue("@마켓종류", If(str마켓종류, ""))
            cmd.Parameters.AddWithValue("@주문번호", If(str주문번호, ""))

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            delete레코드by주문번호 = True
        Catch ex As Exception
            '닫기
            '-----
            resetodbcCmd(cmd, dr)
            delete레코드by주문번호 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        '닫기
        '-----
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' 주문서를 조회한 후에 해당 자료를 삭제한다
    ''' </summary>
    ''' <param name="dt기준일자">dt기준일자로부터 입금일지난 자료를 대상으로 삭제</param>
    Public Function delete레코드BY주문서(ByVal dt기준일자 As Date) As Boolean
        ' First collects the shop, market and order number of each cls종합쇼핑몰매출주문서 row whose 입금일자 is
        ' before dt기준일자. It then deletes that order's lines one order at a time; the order rows
        ' themselves are not deleted here.
        Dim b As Boolean = True
        Dim da As New OdbcDataAdapter
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader = Nothing
        Dim dt As New DataTable
        Dim row As DataRow
        Dim strSQL As String
        Dim i As Integer
        Dim bDeleted As Boolean = False

        Try
            setodbcCmd(cmd, dr)

            strSQL = "SELECT 상점명, 마켓종류, 주문번호 FROM " & cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서
            ' The date is concatenated into the SQL as the literal getStrDate returns, and '<'
            ' keeps rows whose 입금일자 equals that literal.
            strSQL = strSQL & " WHERE 입금일자 < " & cls공통.getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            da.SelectCommand = cmd
            da.Fill(dt)

            For i = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)

                strSQL = "DELETE FROM " & TBLNAME_종합쇼핑몰매출주문상품
                strSQL = strSQL & " WHERE 상점명=?"
                strSQL = strSQL & " AND 마켓종류=?"
                strSQL = strSQL & " AND 주문번호=?"
                ' The same cmd serves the SELECT and every DELETE, so its parameters are cleared
                ' for each row. checknull with "S" turns a null column into a string before it is
                ' bound.
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@상점명", cls공통.checknull(row("상점명"), "S"))
                cmd.Parameters.AddWithValue("@마켓종류", cls공통.checknull(row("마켓종류"), "S"))
                cmd.Parameters.AddWithValue("@주문번호", cls공통.checknull(row("주문번호"), "S"))
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Next

            dt.Clear()
        Catch ex As Exception
            b = False
            resetodbcCmd(cmd, dr)
            ' The first failure stops the loop and is rethrown. Lines of orders already handled
            ' stay deleted.
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)

        Return b
    End Function

    ''' <summary>
    ''' Clears the active sheet, loads the lines of the order given by the 검색조건_ fields in ID order,
    ''' and writes one sheet row per line, with column c taking the field strFieldList(c). Returns
    ''' True on success; on error it shows disErrMsg and returns False.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim b As Boolean = False
        Dim da As New OdbcDataAdapter

        Dim cmd As OdbcCommand
        Dim dt As New DataTable
        Dim row As DataRow

        Dim strSQL As String
        Dim strTemp As String
        Dim r As Integer
        Dim c As Integer

        Dim rowCount As Integer
        Dim n As Integer

        Dim dr As OdbcDataReader = Nothing
        Try
            setodbcCmd(cmd, dr)

            검색결과_n자료개수 = 0

            With spread
                '우선 스프레드 클리어
                .ActiveSheet.RowCount = 0

                ' The LEFT JOIN keeps lines whose shop and product code have no row in
                ' cls종합쇼핑몰상품정보. Their 매칭여부 is null and shows as False below.
                strSQL = "SELECT A.*, B.매칭여부 FROM " & TBLNAME_종합쇼핑몰매출주문상품 & " A"
                strSQL = strSQL & " LEFT JOIN " & cls종합쇼핑몰상품정보.TBLNAME_종합쇼핑몰상품정보 & " B ON A.상점명=B.상점명 AND A.상품코드=B.상품코드"
                strSQL = strSQL & " WHERE A.상점명=?"
                strSQL = strSQL & " AND A.마켓종류=?"
                strSQL = strSQL & " AND A.주문번호=?"
                strSQL = strSQL & " ORDER BY A.ID"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@상점명", If(검색조건_상점명, ""))
                cmd.Parameters.AddWithValue("@마켓종류", If(검색조건_마켓종류, ""))
                cmd.Parameters.AddWithValue("@주문번호", If(검색조건_주문번호, ""))
                cmd.CommandText = strSQL
                da.SelectCommand = cmd
                da.Fill(dt)

                ' The sheet is sized to the row count up front, so each row index r already exists
                ' when its cells are written.
                rowCount = dt.Rows.Count
                검색결과_n자료개수 = rowCount

                With .ActiveSheet
                    .RowCount = rowCount
                    r = 0
                    For n = 0 To rowCount - 1
                        row = dt.Rows(n)

                        If r >= .RowCount Then
                            .AddRows(r, 1)
                        End If

                        For c = 0 To COL_LIST.COUNT - 1
                            strTemp = ""
                            Select Case c
                                ' A line named 운반비, 추가금, 적립금 or 할인쿠폰 gets green text across its
                                ' whole row; the name itself is written like any other text.
                                Case COL_LIST.상품명
                                    If strFieldList(c) <> "" Then
                                        strTemp = cls공통.checknull(row.Item(strFieldList(c)), "S")
                                        Select Case strTemp
                                            Case "운반비", "추가금", "적립금", "할인쿠폰"
                                                .Rows(r).ForeColor = Color.Green
                                        End Select
                                    End If
                                ' Y/N columns become "True" or "False". Any trimmed value other
                                ' than Y (in either case), including null, gives False, and the
                                ' value is set as Formula here and again as Text below.
                                Case COL_LIST.부가세포함여부, COL_LIST.매칭여부
                                    strTemp = Trim(cls공통.checknull(row.Item(strFieldList(c)), "S"))
                                    If strTemp.ToUpper = "Y" Then
                                        strTemp = "True"
                                    Else
                                        strTemp = "False"
                                    End If
                                    .Cells(r, c).Formula = strTemp
                                ' Quantity, unit price and amount are read through checknull with
                                ' "D", and each uses its own format_internal helper of cls작업환경.
                                Case COL_LIST.수량
                                    strTemp = cls작업환경.format_internal_qty(CType(cls공통.checknull(row.Item(strFieldList(c)), "D"), Double))
                                Case COL_LIST.단가
                                    strTemp = cls작업환경.format_internal_price(CType(cls공통.checknull(row.Item(strFieldList(c)), "D"), Double))
                                Case COL_LIST.금액
                                    strTemp = cls작업환경.format_internal(CType(cls공통.checknull(row.Item(strFieldList(c)), "D"), Double))
                                ' Every other column, including 상품코드, 매입단가 and ID, is written as
                                ' the raw text of its field.
                                Case Else
                                    If strFieldList(c) <> "" Then
                                        strTemp = cls공통.checknull(row.Item(strFieldList(c)), "S")
                                    End If
                            End Select

                            .Cells(r, c).Text = strTemp

                        Next c

                        r = r + 1
                    Next

                End With
                dt.Clear()
            End With
            b = True
        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd, dr)

        Return b
    End Function

    Private Sub assignToSaleItem(ByRef sale_item As clsSaleItem)
        With sale_item
        End With
    End Sub
End Class
