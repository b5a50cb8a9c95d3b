' Stores the line items of open-market sales orders and shows them on a FarPoint spread.
' cls오픈마켓매출주문상품 holds one item in public fields. validate레코드 passes the string fields through EStr
' with their column widths before write레코드 inserts them. The delete methods remove items by item
' key, by order number, or by orders whose payment date is before a cut-off. loadSpread reads one
' order's items, selected by the 검색조건 fields set beforehand, joins each item to the product table
' for its matching flag and fills the sheet column by column. Database methods get and release a
' command through setodbcCmd and resetodbcCmd and bind parameters in ? order through addParam.
Imports System.Data.Odbc

Public Class cls오픈마켓매출주문상품
    Public scrid As String
    Public Const clsName As String = "오픈마켓매출주문상품"

    ''' <summary>
    ''' Sheet column indexes. strFieldList lists the source column names in the same order, so
    ''' strFieldList(j) names the field for column j, and COUNT (10) bounds the column loop in
    ''' loadSpread.
    ''' </summary>
    Enum COL_LIST
        매칭여부
        상품명
        수량
        단가
        공급가액
        세액
        합계금액
        상품번호
        부가세포함여부
        ID
        COUNT
    End Enum

    ''' <summary>
    ''' These widths equal the column sizes declared in createDB테이블: char(02), varchar(64),
    ''' varchar(32), varchar(255) and char(1).
    ''' </summary>
    Enum FLD_LEN
        오픈마켓번호 = 2
        주문번호 = 64
        상품번호 = 32
        상품명 = 255
        부가세포함여부 = 1
    End Enum

    Public ID As Integer
    Public 오픈마켓번호 As String
    Public 주문번호 As String
    Public 상품번호 As String
    Public 상품명 As String
    ''' <summary>
    ''' 수량 starts at 1 in initData, while the money fields start at 0.
    ''' </summary>
    Public 수량 As Double
    Public 단가 As Double
    Public 공급가액 As Double
    Public 세액 As Double
    Public 합계금액 As Double
    Public 부가세포함여부 As String

    ''' <summary>
    ''' Must stay aligned with COL_LIST, because adding a column to one without the other shifts
    ''' every cell that loadSpread fills. "매칭여부" is read from the joined product table, not from
    ''' this table.
    ''' </summary>
    Public strFieldList() As String = {"매칭여부", "상품명", "수량", "단가", "공급가액", "세액", "합계금액", "상품번호", "부가세포함여부", "ID"}

    Public Shared TBLNAME_오픈마켓매출주문상품 As String = "오픈마켓매출주문상품"

    ''' <summary>
    ''' Set these before loadSpread; they select the market and order whose items are loaded.
    ''' </summary>
    Public 검색조건_오픈마켓번호 As String = ""
    Public 검색조건_주문번호 As String = ""

    ''' <summary>
    ''' Reset to 0 at the start of loadSpread and set to the row count after the fill, so it stays 0
    ''' if the query fails.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer = 0

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub

    Public Sub initData()
        ID = 0
        오픈마켓번호 = ""
        주문번호 = ""
        상품번호 = ""
        상품명 = ""
        수량 = 1
        단가 = 0
        공급가액 = 0
        세액 = 0
        합계금액 = 0
        부가세포함여부 = "Y"
    End Sub

    ''' <summary>
    ''' As for the customer table, this returns False only when g_canDoQuery refuses; exceptions
    ''' from the CREATE are ignored and True is returned.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        createDB테이블 = True

        Dim odbc_cmd As OdbcCommand = Nothing
        Dim odbc_reader As OdbcDataReader = Nothing

        '----------------------------------------------------------------------------
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If

            Call cls데이터테이블.initFirst()

            Call setodbcCmd(odbc_cmd, odbc_reader)

            Dim strQuery As String = "CREATE TABLE " & cls오픈마켓매출주문상품.TBLNAME_오픈마켓매출주문상품
            strQuery = strQuery & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery = strQuery & "오픈마켓번호       char(02) not NULL default '',"
            strQuery = strQuery & "주문번호           varchar(64) not NULL default '',"
            strQuery = strQuery & "상품번호           varchar(32) not NULL default '',"
            strQuery = strQuery & "상품명             varchar(255) not NULL default '',"
            ' No comma is appended after the float columns, so the column list relies on
            ' g_strFloat to carry both the type and its separator.
            strQuery = strQuery & "수량               " & g_strFloat
            strQuery = strQuery & "단가               " & g_strFloat
            strQuery = strQuery & "공급가액           " & g_strFloat
            strQuery = strQuery & "세액               " & g_strFloat
            strQuery = strQuery & "합계금액           " & g_strFloat
            strQuery = strQuery & "부가세포함여부     char(1) null default 'Y',"
            ' The primary key includes ID, so the same market, order, product number and name can
            ' repeat as separate rows; ID is also kept unique on its own.
            strQuery = strQuery & "constraint p1_오픈마켓매출주문상품 primary key (오픈마켓번호, 주문번호, 상품번호, 상품명, ID),"
            strQuery = strQuery & "constraint u1_오픈마켓매출주문상품 unique (id)"
            strQuery = strQuery & ") " & g_strCHARSET

            odbc_cmd.CommandText = strQuery
            odbc_cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        '----------------------------------------------------------------------------

        Call resetodbcCmd(odbc_cmd, odbc_reader)
    End Function

    ''' <summary>
    ''' Each string field goes with its FLD_LEN width through EStr and the result is written back,
    ''' before write레코드 builds its parameters from these fields.
    ''' </summary>
    Sub validate레코드()
        With Me
            .오픈마켓번호 = EStr(.오픈마켓번호, FLD_LEN.오픈마켓번호)
            .주문번호 = EStr(.주문번호, FLD_LEN.주문번호)
            .상품번호 = EStr(.상품번호, FLD_LEN.상품번호)
            .상품명 = EStr(.상품명, FLD_LEN.상품명)
            .부가세포함여부 = EStr(.부가세포함여부, FLD_LEN.부가세포함여부)
        End With
    End Sub

    ''' <summary>
    ''' Inserts this item as a new row after validate레코드. Errors are not shown here but rethrown as
    ''' a new Exception whose message is the full text of the original, so callers must catch them.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        write레코드 = False

        Dim b중복 As Boolean = False
        Dim odbc_cmd As OdbcCommand = Nothing
        Dim odbc_reader As OdbcDataReader = Nothing

        Try
            Call validate레코드()

            Call setodbcCmd(odbc_cmd, odbc_reader)
            odbc_cmd.Parameters.Clear()

            Dim strQuery As String

            b중복 = True

            If str기록방법 = cls기록종류.추가 And Not b중복 Then
                If b중복오류표시 Then
                    Throw New Exception("오픈마켓번호[" & Me.오픈마켓번호 & "],주문번호[" & Me.주문번호 & "],상품코드 [" & Me.상품번호 & "],상품명 [" & Me.상품명 & "]이 이미 존재하여" & vbCrLf & _
                                        "자료를 추가할 수 없습니다")
                Else
                    write레코드 = True
                    Call resetodbcCmd(odbc_cmd, odbc_reader)
                    Exit Function
                End If

            Else
                If b중복 Then
                    strQuery = "INSERT INTO " & TBLNAME_오픈마켓매출주문상품
                    strQuery = strQuery & "(오픈마켓번호, 주문번호, 상품번호, 상품명, 수량, 단가, 공급가액, 세액, 합계금액, 부가세포함여부"
                    strQuery = strQuery & ")"
                    strQuery = strQuery & " VALUES ("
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
                    strQuery = strQuery & ")"

                    Call addParam(odbc_cmd, Me.오픈마켓번호)
                    Call addParam(odbc_cmd, Me.주문번호)
                    Call addParam(odbc_cmd, Me.상품번호)
                    Call addParam(odbc_cmd, Me.상품명)
                    ' The numeric fields are bound directly as Double, because addParam only takes
                    ' strings.
                    odbc_cmd.Parameters.AddWithValue("p" & odbc_cmd.Parameters.Count, Me.수량)
                    odbc_cmd.Parameters.AddWithValue("p" & odbc_cmd.Parameters.Count, Me.단가)
                    odbc_cmd.Parameters.AddWithValue("p" & odbc_cmd.Parameters.Count, Me.공급가액)
                    odbc_cmd.Parameters.AddWithValue("p" & odbc_cmd.Parameters.Count, Me.세액)
                    odbc_cmd.Parameters.AddWithValue("p" & odbc_cmd.Parameters.Count, Me.합계금액)
                    Call addParam(odbc_cmd, Me.부가세포함여부)
                End If
            End If

            odbc_cmd.CommandText = strQuery
            odbc_cmd.ExecuteNonQuery()

            write레코드 = True
        Catch ex As Exception
            Call resetodbcCmd(odbc_cmd, odbc_reader)
            write레코드 = False
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbc_cmd, odbc_reader)
    End Function

    ''' <summary>
    ''' The WHERE clause depends on the market. For cls오픈마켓종류.사용자 and 사용자_매입, the g_작업환경 setting
    ''' decides whether the product number alone or the number plus the name identifies the item.
    ''' For other markets the number is used, and the name is added only when the number is empty.
    ''' Example: another market with 상품번호 "" and 상품명 "X" gives … AND 상품번호='' AND 상품명='X'.
    ''' </summary>
    Public Function delete레코드(ByVal str오픈마켓번호 As String, ByVal str주문번호 As String, ByVal str상품번호 As String, ByVal str상품명 As String) As Boolean
        delete레코드 = False

        Dim b중복없음 As Boolean = False
        Dim odbc_cmd As OdbcCommand = Nothing
        Dim odbc_reader As OdbcDataReader = Nothing

        Try
            Call setodbcCmd(odbc_cmd, odbc_reader)
            odbc_cmd.Parameters.Clear()

            Dim strQuery As String
            strQuery = "DELETE FROM " & TBLNAME_오픈마켓매출주문상품
            strQuery = strQuery & " WHERE 오픈마켓번호=? AND 주문번호=?"
            ' The first two parameters always fill the market and order placeholders; later ones
            ' are added in the same order as the clauses appended below.
            Call addParam(odbc_cmd, str오픈마켓번호)
            Call addParam(odbc_cmd, str주문번호)
            Select Case str오픈마켓번호
                Case cls오픈마켓종류.사용자, cls오픈마켓종류.사용자_매입
                    If g_작업환경.오픈마켓매출관리_사용자_b상품번호_사용여부 Then
                        strQuery = strQuery & " AND 상품번호=?"
                        Call addParam(odbc_cmd, str상품번호)
                    Else
                        strQuery = strQuery & " AND 상품번호=? AND 상품명=?"
                        Call addParam(odbc_cmd, str상품번호)
                        Call addParam(odbc_cmd, str상품명)
                    End If

                Case Else
                    strQuery = strQuery & " AND 상품번호=?"
                    Call addParam(odbc_cmd, str상품번호)
                    If str상품번호 = "" Then
                        strQuery = strQuery & " AND 상품명=?"
                        Call addParam(odbc_cmd, str상품명)
                    End If
            End Select

            odbc_cmd.CommandText = strQuery
            odbc_cmd.ExecuteNonQuery()

            delete레코드 = True
        Catch ex As Exception
            Call resetodbcCmd(odbc_cmd, odbc_reader)
            delete레코드 = False
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbc_cmd, odbc_reader)
    End Function

    ''' <summary>
    ''' Removes the items of every order in cls오픈마켓매출주문서's table for this market whose 입금일자 is
    ''' earlier than dt기준일자. The date is put into the SQL text by cls공통.getStrDate, not bound as a
    ''' parameter. Returns True unless an exception occurs, which is rethrown.
    ''' </summary>
    Public Function delete레코드BY주문서(ByVal str오픈마켓번호 As String, ByVal dt기준일자 As Date) As Boolean
        delete레코드BY주문서 = True

        Dim odbc_cmd As OdbcCommand = Nothing
        Dim odbc_reader As OdbcDataReader = Nothing

        Try
            Call setodbcCmd(odbc_cmd, odbc_reader)
            odbc_cmd.Parameters.Clear()

            Dim strQuery As String
            strQuery = "DELETE FROM " & TBLNAME_오픈마켓매출주문상품
            strQuery = strQuery & " WHERE 오픈마켓번호=? AND 주문번호 IN"
            strQuery = strQuery & "    (SELECT 주문번호 FROM " & cls오픈마켓매출주문서.TBLNAME_오픈마켓매출주문서
            strQuery = strQuery & "        WHERE 오픈마켓번호=? AND 입금일자 < " & cls공통.getStrDate(dt기준일자, True)
            strQuery = strQuery & "    )"
            Call addParam(odbc_cmd, str오픈마켓번호)
            ' The market number is bound twice, once for the outer DELETE and once for the
            ' subquery, matching placeholder order.
            Call addParam(odbc_cmd, str오픈마켓번호)

            odbc_cmd.CommandText = strQuery
            odbc_cmd.ExecuteNonQuery()
        Catch ex As Exception
            delete레코드BY주문서 = False
            Call resetodbcCmd(odbc_cmd, odbc_reader)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbc_cmd, odbc_reader)
    End Function

    ''' <summary>
    ''' Deletes all items of one order. Returns True unless an exception occurs, which is rethrown.
    ''' </summary>
    Public Function delete레코드BY주문번호(ByVal str오픈마켓번호 As String, ByVal str주문번호 As String) As Boolean
        delete레코드BY주문번호 = True

        Dim odbc_cmd As OdbcCommand = Nothing
        Dim odbc_reader As OdbcDataReader = Nothing

        Try
            Call setodbcCmd(odbc_cmd, odbc_reader)
            odbc_cmd.Parameters.Clear()

            Dim strQuery As String
            strQuery = "DELETE FROM " & TBLNAME_오픈마켓매출주문상품
            strQuery = strQuery & " WHERE 오픈마켓번호=?"
            strQuery = strQuery & " AND 주문번호=?"
            Call addParam(odbc_cmd, str오픈마켓번호)
            Call addParam(odbc_cmd, str주문번호)

            odbc_cmd.CommandText = strQuery
            odbc_cmd.ExecuteNonQuery()
        Catch ex As Exception
            delete레코드BY주문번호 = False
            Call resetodbcCmd(odbc_cmd, odbc_reader)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbc_cmd, odbc_reader)
    End Function


    ''' <summary>
    ''' Clears the sheet, then refills it with one row per item ordered by ID. Errors are reported
    ''' through disErrMsg and give False, leaving the sheet with whatever rows were filled.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread = False
        Dim odbc_data_adapter As New OdbcDataAdapter
        Dim odbc_cmd As OdbcCommand = Nothing
        Dim odbc_reader As OdbcDataReader = Nothing
        Dim datatable As DataTable = New DataTable
        Dim datarow As DataRow
        Dim i자료건수 As Integer

        Try
            Call setodbcCmd(odbc_cmd, odbc_reader)
            검색결과_n자료개수 = 0

            With spread
                .ActiveSheet.RowCount = 0
                Dim i행 As Integer
                Dim strValue As String, strQuery As String = ""

                strQuery = "SELECT A.*, B.매칭여부 FROM " & TBLNAME_오픈마켓매출주문상품 & " A"
                ' The join follows the same rule as delete레코드. For user markets keyed by product
                ' number only, a DISTINCT subquery lets items match on 오픈마켓번호 and 상품번호 alone;
                ' otherwise the product name must match too. LEFT JOIN keeps items that have no
                ' product entry.
                Select Case 검색조건_오픈마켓번호
                    Case cls오픈마켓종류.사용자, cls오픈마켓종류.사용자_매입
                        If g_작업환경.오픈마켓매출관리_사용자_b상품번호_사용여부 Then
                            strQuery = strQuery & " LEFT JOIN (SELECT DISTINCT 오픈마켓번호, 상품번호, 매칭여부 FROM " & cls오픈마켓상품정보.TBLNAME_오픈마켓상품정보 & ") B"
                            strQuery = strQuery & "   ON A.오픈마켓번호=B.오픈마켓번호 AND A.상품번호=B.상품번호"
                        Else
                            strQuery = strQuery & " LEFT JOIN " & cls오픈마켓상품정보.TBLNAME_오픈마켓상품정보 & " B"
                            strQuery = strQuery & "   ON A.오픈마켓번호=B.오픈마켓번호 AND A.상품번호=B.상품번호 AND A.상품명=B.상품명"
                        End If
                    Case Else
                        strQuery = strQuery & " LEFT JOIN " & cls오픈마켓상품정보.TBLNAME_오픈마켓상품정보 & " B"
                        strQuery = strQuery & "   ON A.오픈마켓번호=B.오픈마켓번호 AND A.상품번호=B.상품번호 AND A.상품명=B.상품명"
                End Select

                strQuery = strQuery & " WHERE A.오픈마켓번호=? AND A.주문번호=?"
                strQuery = strQuery & " ORDER BY A.ID"

                odbc_cmd.Parameters.Clear()
                Call addParam(odbc_cmd, 검색조건_오픈마켓번호)
                Call addParam(odbc_cmd, 검색조건_주문번호)

                odbc_cmd.CommandText = strQuery
                odbc_data_adapter.SelectCommand = odbc_cmd
                odbc_data_adapter.Fill(datatable)

                i자료건수 = datatable.Rows.Count
                검색결과_n자료개수 = i자료건수

                With .ActiveSheet
                    .RowCount = i자료건수
                    i행 = 0
                    For i As Integer = 0 To i자료건수 - 1
                        datarow = datatable.Rows(i)

                        ' AddRows only runs if the sheet has fewer rows than the counter, and
                        ' RowCount was already set to the item count above.
                        If i행 >= .RowCount Then .AddRows(i행, 1)
                        For j As Integer = 0 To COL_LIST.COUNT - 1
                            strValue = ""
                            Select Case j
                                Case COL_LIST.상품명
                                    If strFieldList(j) <> "" Then
                                        strValue = checknull(datarow.Item(strFieldList(j)), "S")

                                        Select Case strValue
                                            ' Rows whose product name is one of these five names
                                            ' are drawn in green.
                                            Case "운반비", "적립금", "이머니", "할인쿠폰", "기타할인쿠폰"
                                                .Rows(i행).ForeColor = Color.Green
                                        End Select
                                    End If

                                ' Values are trimmed and compared case-insensitively, so "y" or "Y
                                ' " becomes "True" for the checkbox cells; anything else,
                                ' including an empty value, becomes "False".
                                Case COL_LIST.부가세포함여부, COL_LIST.매칭여부
                                    strValue = Trim(checknull(datarow.Item(strFieldList(j)), "S"))
                                    If strValue.ToUpper = "Y" Then strValue = "True" Else strValue = "False"
                                    .Cells(i행, j).Formula = strValue

                                Case COL_LIST.수량
                                    ' Quantity, unit price and the three amounts each use their
                                    ' own formatter from the format_internal family.
                                    strValue = format_internal_qty(checknull(datarow.Item(strFieldList(j)), "D"))

                                Case COL_LIST.단가
                                    strValue = format_internal_price(checknull(datarow.Item(strFieldList(j)), "D"))

                                Case COL_LIST.공급가액, COL_LIST.세액, COL_LIST.합계금액
                                    strValue = format_internal(checknull(datarow.Item(strFieldList(j)), "D"))

                                Case Else
                                    If strFieldList(j) <> "" Then
                                        strValue = checknull(datarow.Item(strFieldList(j)), "S")
                                    End If
                            End Select
                            .Cells(i행, j).Text = strValue
                        Next

                        i행 += 1
                    Next
                End With

                ' The table's rows are dropped once they have been copied into the sheet.
                datatable.Clear()
            End With

            loadSpread = True
        Catch ex As Exception
            resetodbcCmd(odbc_cmd, odbc_reader)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbc_cmd, odbc_reader)
    End Function

    Private Sub assignToSaleItem(ByRef sale_item As clsSaleItem)
    End Sub

    ''' <summary>
    ''' Same binding as in the customer class: positional order matters and Nothing becomes "".
    ''' </summary>
    Private Shared Sub addParam(ByVal odbc_cmd As OdbcCommand, ByVal value As String)
        odbc_cmd.Parameters.AddWithValue("p" & odbc_cmd.Parameters.Count, If(value, ""))
    End Sub
End Class
