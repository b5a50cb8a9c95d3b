' Holds one order line item of the 디어몰매출주문상품 table and moves items between the database, a
' FarPoint spread grid and this object. An item is identified by 상점명 and 주문번호 together with 상품코드,
' or with 상품명 when 상품코드 is empty; write레코드 and delete레코드 both apply this rule. delete레코드BY주문서
' removes all items of the orders it selects from the 디어몰매출주문서 table. loadSpread reads the items
' of the order named by 검색조건_상점명 and 검색조건_주문번호, so those fields must be set before it is called,
' and it stores the row count in 검색결과_n자료개수.
Imports System.Data.Odbc

Public Class cls디어몰매출주문상품

    Public scrid As String
    '-------------------------------------------
    ' 작업 form 명 
    Public Const clsName As String = "디어몰매출주문상품"
    '-------------------------------------------
    ' table명
    Public Shared TBLNAME_디어몰매출주문상품 As String = "디어몰매출주문상품"
    '-------------------------------------------
    ' table column 이름들
    Public Enum FLD_LEN
        상점명 = 32
        주문번호 = 64
        상품코드 = 64
        상품명 = 255
        부가세포함여부 = 1
    End Enum
    '-------------------------------------------
    Public ID As Integer

    ''' <summary>
    ''' 상점명, 주문번호, 상품코드 and 상품명 form the table's primary key. Before a write, validate레코드 passes
    ''' each of them through EStr with its FLD_LEN width.
    ''' </summary>
    Public 상점명 As String
    Public 주문번호 As String
    Public 상품코드 As String
    Public 상품명 As String

    ''' <summary>
    ''' These are bound as Double. initData starts 수량 at 1 and the prices and amount at 0.
    ''' </summary>
    Public 매입단가 As Double
    Public 단가 As Double
    Public 수량 As Double
    Public 금액 As Double
    Public 부가세포함여부 As String

    ''' <summary>
    ''' Each entry names the column read for the spread column with the same COL_LIST index, so both
    ''' lists must keep the same order and length. 매칭여부 comes from the joined product table, not
    ''' from this table.
    ''' </summary>
    Public strFieldList() As String = {"매칭여부", "상품코드", "상품명", "매입단가", "수량", "단가", "금액", "부가세포함여부", "ID"}

    ''' <summary>
    ''' These are the inputs for loadSpread, and 검색결과_n자료개수 receives the number of rows it found.
    ''' </summary>
    Public 검색조건_상점명 As String
    Public 검색조건_주문번호 As String
    Public 검색결과_n자료개수 As Integer

    Public Enum COL_LIST
        매칭여부 = 0
        상품코드
        상품명
        매입단가
        수량
        단가
        금액
        부가세포함여부
        ID
        ''' <summary>
        ''' COUNT equals 9, the number of entries in strFieldList, and it bounds the column loop in
        ''' loadSpread.
        ''' </summary>
        COUNT
    End Enum

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub

    Public Sub initData()

        ID = 0

        상점명 = ""
        주문번호 = ""
        상품코드 = ""
        상품명 = ""

        매입단가 = 0
        수량 = 1
        단가 = 0
        금액 = 0

        부가세포함여부 = "Y"
    End Sub

    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As Object)
        If value Is Nothing Then value = ""
        cmd.Parameters.AddWithValue("@p", value)
    End Sub

    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim ret As Boolean = True
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If
            cls데이터테이블.initFirst()

            setodbcCmd(cmd, dr)

            Dim strSql As String
            strSql = "CREATE TABLE " & cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품
            strSql &= "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strSql &= "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSql &= "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSql &= "상점명             varchar(32) NOT NULL default '',"
            strSql &= "주문번호           varchar(64) NOT NULL default '',"
            strSql &= "상품코드           varchar(64) NOT NULL default '',"
            strSql &= "상품명             varchar(255) NOT NULL default '',"

            ' No comma is added after these four columns, so the statement depends on g_strFloat
            ' supplying both the column type and the trailing comma.
            strSql &= "매입단가           " & g_strFloat
            strSql &= "수량               " & g_strFloat
            strSql &= "단가               " & g_strFloat
            strSql &= "금액               " & g_strFloat

            strSql &= "부가세포함여부     char(1) null default 'Y',"


            ' Both 상품코드 and 상품명 are in the key, so two rows of one order may share a code when
            ' their names differ.
            strSql &= "constraint p1_디어몰매출주문상품 primary key (상점명, 주문번호, 상품코드, 상품명),"
            strSql &= "constraint u1_디어몰매출주문상품 unique (id)"

            strSql &= ") " & g_strCHARSET

            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' write레코드 calls this first, so the lookup and the stored values use the EStr results for the
    ''' four key strings and the VAT flag, each sized by its FLD_LEN value.
    ''' </summary>
    Public Sub validate레코드()

        Me.상점명 = EStr(Me.상점명, FLD_LEN.상점명)
        Me.주문번호 = EStr(Me.주문번호, FLD_LEN.주문번호)
        Me.상품코드 = EStr(Me.상품코드, FLD_LEN.상품코드)
        Me.상품명 = EStr(Me.상품명, FLD_LEN.상품명)

        Me.부가세포함여부 = EStr(Me.부가세포함여부, FLD_LEN.부가세포함여부)

    End Sub


    ''' <summary>
    ''' In 추가 mode a duplicate either raises an error, which disErrMsg reports before False is
    ''' returned, or, when b중복오류표시 is False, returns True with nothing written. Other modes insert
    ''' when no row matches and update otherwise.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        Dim dr As OdbcDataReader = Nothing
        Dim cmd As OdbcCommand = Nothing

        Dim b신규 As Boolean = False

        Try
            '---------------------------------------------
            Me.validate레코드()

            '---------------------------------------------
            setodbcCmd(cmd, dr)

            Dim strSql As String
            strSql = "SELECT 상품코드 FROM " & TBLNAME_디어몰매출주문상품
            strSql &= " WHERE 상점명=? and 주문번호=?"
            cmd.Parameters.Clear()
            addParam(cmd, Me.상점명)
            addParam(cmd, Me.주문번호)
            ' For example, 상품코드 "A1" matches on 상점명, 주문번호 and 상품코드 whatever 상품명 holds. With 상품코드
            ' "" the match uses 상품명 instead.
            If Me.상품코드 <> "" Then
                strSql &= " and 상품코드=?"
                addParam(cmd, Me.상품코드)
            Else
                strSql &= " and 상품명=?"
                addParam(cmd, Me.상품명)
            End If

            '------------------------------------------------
            ' table에 해당 기록이 존재하는지 점검
            '------------------------------------------------

            '------------------------------------------------
            cmd.CommandText = strSql
            dr = cmd.ExecuteReader()

            b신규 = True
            If dr.HasRows Then
                b신규 = False
            End If
            dr.Close()
            '------------------------------------------------

            '------------------------------------------------
            If str기록방법 = cls기록종류.추가 And (Not b신규) Then
                ' '추가' method일 경우 존재하면 추가 할 수 없다
                If b중복오류표시 Then
                    Throw New Exception("상점명[" & Me.상점명 & "], 주문번호[" & Me.주문번호 & "], 상품코드[" & Me.상품코드 & "], 상품명[" & Me.상품명 & "]이 이미 존재하여" & vbCrLf & "자료를 추가할 수 없습니다")
                Else
                    write레코드 = True
                    ' Exit Try skips the rest of the block and goes on to the resetodbcCmd call,
                    ' keeping True as the result.
                    Exit Try
                End If
            End If
            cmd.Parameters.Clear()
            If b신규 Then
                strSql = "INSERT INTO " & TBLNAME_디어몰매출주문상품
                strSql &= "(상점명, 주문번호, 상품코드, 상품명, 매입단가, 수량, 단가, 금액, 부가세포함여부"

                strSql &= ")"
                strSql &= " VALUES ("
                strSql &= " ?"
                addParam(cmd, Me.상점명)
                strSql &= ",?"
                addParam(cmd, Me.주문번호)
                strSql &= ",?"
                addParam(cmd, Me.상품코드)
                strSql &= ",?"
                addParam(cmd, Me.상품명)


                strSql &= ",?"
                addParam(cmd, Me.매입단가)
                strSql &= ",?"
                addParam(cmd, Me.수량)
                strSql &= ",?"
                addParam(cmd, Me.단가)
                strSql &= ",?"
                addParam(cmd, Me.금액)
                strSql &= ",?"
                addParam(cmd, Me.부가세포함여부)

                strSql &= ")"
            Else
                ' Only the four numeric fields and the VAT flag change, and the key columns stay
                ' as found. A match on 상품코드 alone can cover several rows that differ in 상품명, and
                ' all of them receive these values.
                strSql = "UPDATE " & TBLNAME_디어몰매출주문상품
                strSql &= " SET"
                strSql &= " 매입단가=?"
                addParam(cmd, Me.매입단가)
                strSql &= ",수량=?"
                addParam(cmd, Me.수량)
                strSql &= ",단가=?"
                addParam(cmd, Me.단가)
                strSql &= ",금액=?"
                addParam(cmd, Me.금액)
                strSql &= ",부가세포함여부=?"
                addParam(cmd, Me.부가세포함여부)

                strSql &= " WHERE 상점명=? and 주문번호=?"
                addParam(cmd, Me.상점명)
                addParam(cmd, Me.주문번호)
                If Me.상품코드 <> "" Then
                    strSql &= " and 상품코드=?"
                    addParam(cmd, Me.상품코드)
                Else
                    strSql &= " and 상품명=?"
                    addParam(cmd, Me.상품명)
                End If

            End If

            '----------------------------------------------------------------
            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()

            write레코드 = True

        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            write레코드 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Uses the same match rule as write레코드: str상품코드 when it is non-empty, otherwise str상품명. If
    ''' str상품명 is omitted, its default "" then matches only rows whose 상품명 is empty.
    ''' </summary>
    Public Function delete레코드(ByVal str상점명 As String, ByVal str주문번호 As String, ByVal str상품코드 As String, Optional ByVal str상품명 As String = "") As Boolean
        Dim cmd As OdbcCommand
        Dim strSql As String
        Dim dr As OdbcDataReader
        delete레코드 = False
        Try

            setodbcCmd(cmd, dr)

            '----------------------------------------------------

            strSql = "DELETE FROM " & TBLNAME_디어몰매출주문상품
            strSql &= " WHERE 상점명=? and 주문번호=?"
            cmd.Parameters.Clear()
            addParam(cmd, str상점명)
            addParam(cmd, str주문번호)
            If str상품코드 <> "" Then
                strSql &= " and 상품코드=?"
                addParam(cmd, str상품코드)
            Else
                strSql &= " and 상품명=?"
                addParam(cmd, str상품명)
            End If

            '--------------------------------------------------------------
            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()

            delete레코드 = True

        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            delete레코드 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Deletes the items, not the order rows, of every order whose 입금일자 is before dt기준일자. Errors
    ''' are not shown here; they are rethrown with the full text of the original exception, so the
    ''' caller has to handle them.
    ''' </summary>
    Public Function delete레코드BY주문서(ByVal dt기준일자 As DateTime) As Boolean
        Dim da As New OdbcDataAdapter
        Dim ret As Boolean = True
        Dim cmd As OdbcCommand = Nothing
        Dim dt As New DataTable, dr As OdbcDataReader = Nothing
        Dim row As DataRow
        Dim ii As Integer

        delete레코드BY주문서 = False
        Try
            setodbcCmd(cmd, dr)

            Dim strSql As String

            strSql = "SELECT 상점명, 주문번호 FROM " & cls디어몰매출주문서.TBLNAME_디어몰매출주문서
            ' The date is put into the SQL as text from cls공통.getStrDate, so this SELECT runs
            ' without bound parameters.
            strSql &= " WHERE 입금일자 < " & cls공통.getStrDate(dt기준일자, True)
            cmd.CommandText = strSql
            da.SelectCommand = cmd
            da.Fill(dt)

            For ii = 0 To dt.Rows.Count - 1
                row = dt.Rows(ii)
                ' The command that filled the adapter is reused for each DELETE, and its
                ' parameters are cleared on every pass. One statement runs per selected order.
                strSql = "DELETE FROM " & cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품
                cmd.Parameters.Clear()
                strSql &= " WHERE 상점명=?"
                addParam(cmd, cls공통.checknull(row("상점명"), "S"))
                strSql &= " AND 주문번호=?"
                addParam(cmd, cls공통.checknull(row("주문번호"), "S"))

                cmd.CommandText = strSql
                cmd.ExecuteNonQuery()

            Next
            dt.Clear()


        Catch ex As Exception
            ret = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Fills the active sheet with one row per item in ID order, using the COL_LIST column layout.
    ''' It returns True on success; on error disErrMsg shows the message and False is returned.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim da As New OdbcDataAdapter
        Dim blnRead As Boolean = False
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        Try
            Dim dt As New DataTable
            Dim row As DataRow
            Dim j As Integer
            setodbcCmd(cmd, dr)
            Dim strSql As String

            Dim strVal As String

            Dim intCount As Integer
            검색결과_n자료개수 = 0
            With spread
                .ActiveSheet.RowCount = 0
                ' The LEFT JOIN keeps items whose 상품코드 has no row in the product table. Their 매칭여부
                ' is then NULL, which does not equal "Y" and is shown as False.
                strSql = "SELECT A.*, B.매칭여부 FROM " & cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품 & " A"
                strSql &= " LEFT JOIN " & cls디어몰상품정보.TBLNAME_디어몰상품정보 & " B ON A.상품코드=B.상품코드"
                strSql &= " WHERE A.상점명=? and A.주문번호=?"
                cmd.Parameters.Clear()
                addParam(cmd, 검색조건_상점명)
                addParam(cmd, 검색조건_주문번호)
                strSql &= " ORDER BY A.ID"
                cmd.CommandText = strSql
                da.SelectCommand = cmd
                da.Fill(dt)
                intCount = dt.Rows.Count
                검색결과_n자료개수 = intCount

                Dim rowcount As Integer
                Dim ii As Integer
                With .ActiveSheet
                    ' The row count is set before the loop, so each item is written into a row
                    ' that already exists.
                    .RowCount = intCount
                    rowcount = 0
                    For ii = 0 To intCount - 1
                        row = dt.Rows(ii)
                        If rowcount >= .RowCount Then
                            .AddRows(rowcount, 1)
                        End If
                        For j = 0 To COL_LIST.COUNT - 1
                            strVal = ""
                            Select Case j
                                Case COL_LIST.상품명
                                    If strFieldList(j) <> "" Then
                                        strVal = cls공통.checknull(row(strFieldList(j)), "S")
                                        Select Case strVal
                                            ' Rows whose 상품명 is one of these four values are drawn
                                            ' in green, and the name text itself is written
                                            ' unchanged.
                                            Case "운반비", "추가금", "적립금", "할인쿠폰"
                                                .Rows(rowcount).ForeColor = Color.Green
                                        End Select
                                    End If
                                Case COL_LIST.매칭여부, COL_LIST.부가세포함여부
                                    strVal = Trim(cls공통.checknull(row(strFieldList(j)), "S"))
                                    ' After trimming, "Y" in any letter case gives True, and
                                    ' anything else, including an empty value, gives False. The
                                    ' result is set as Formula here and again as Text below.
                                    If strVal.ToUpper = "Y" Then
                                        strVal = "True"
                                    Else
                                        strVal = "False"
                                    End If
                                    .Cells(rowcount, j).Formula = strVal
                                Case COL_LIST.수량
                                    ' 수량, 단가 and 금액 each get their own cls작업환경 format. 매입단가 falls
                                    ' to Case Else and is shown as its stored text.
                                    strVal = cls작업환경.format_internal_qty(cls공통.checknull(row(strFieldList(j)), "D"))
                                Case COL_LIST.단가
                                    strVal = cls작업환경.format_internal_price(cls공통.checknull(row(strFieldList(j)), "D"))
                                Case COL_LIST.금액
                                    strVal = cls작업환경.format_internal(cls공통.checknull(row(strFieldList(j)), "D"))
                                Case Else
                                    If strFieldList(j) <> "" Then
                                        strVal = cls공통.checknull(row(strFieldList(j)), "S")
                                    End If
                            End Select
                            ' This line writes every column, including ID. For the check-box
                            ' columns it repeats the value already set as Formula.
                            .Cells(rowcount, j).Text = strVal
                        Next
                        rowcount += 1
                    Next
                End With
                dt.Clear()

            End With
            blnRead = True
        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd, dr)
        Return blnRead
    End Function

    Private Sub assignToSaleItem(ByRef sale_item As clsSaleItem)

    End Sub

End Class
