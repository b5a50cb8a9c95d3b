' Stores purchase line items in the buy_item table over ODBC and shows them in a FarPoint spread.
' An instance holds one row's key (buy_date, buy_no, ser_no) and its data fields. The delete and
' write methods act on that key. create_buy_item builds the table. loadSpread상품리스트 reads every
' line of one purchase, joined to product master and category tables whose column names come from
' the shared work-environment field settings. Each method wraps its work in
' DatabaseManager.setodbcCmd and resetodbcCmd. Failures are reported by message box, except in the
' loader, which rethrows.
Imports System.Data.Odbc
Imports FarPoint.Win
Imports FarPoint.Win.Spread

Public Class clsBuyItem
    Public Const clsName = "BuyItem"
    ''' <summary>
    ''' Shared, so each New call replaces the value seen by every instance; create_buy_item takes
    ''' its own scrid argument instead of reading this field.
    ''' </summary>
    Public Shared scrid As String
    ''' <summary>
    ''' Every SQL statement built in this class uses this table name, so changing it redirects all
    ''' reads, writes and the CREATE TABLE.
    ''' </summary>
    Public Shared TBLNAME_buy_item As String = "buy_item"

    Public buy_date As String
    Public buy_no As Integer
    Public ser_no As Integer
    Public item_code As String
    Public qty As Decimal
    Public cost As Decimal
    Public amt As Decimal
    Public vat As Decimal
    Public remarks As String

    Public 상품매출가격 As Decimal

    ''' <summary>
    ''' Stores scr_id in the shared scrid, then clears the key and data so a new instance starts
    ''' with empty strings and zeros.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initAll()
    End Sub

    ''' <summary>
    ''' The key and data are cleared separately so a caller can keep a row's key with initData or
    ''' switch rows with initKey.
    ''' </summary>
    Public Sub initAll()
        initKey()
        initData()
    End Sub

    Public Sub initKey()
        With Me
            .buy_date = ""
            .buy_no = 0
            .ser_no = 0
        End With
    End Sub

    Public Sub initData()
        With Me
            .item_code = ""
            .qty = 0
            .cost = 0
            .amt = 0
            .vat = 0
            .remarks = ""
            .상품매출가격 = 0
        End With
    End Sub

    ''' <summary>
    ''' ODBC parameters are positional "?" markers, so the order of these calls must match the order
    ''' of "?" in CommandText; the name is only a label. Nothing becomes "" so AddWithValue always
    ''' receives a value.
    ''' </summary>
    Private Shared Sub addStringParam(ByVal odbc_cmd As OdbcCommand, ByVal name As String, ByVal value As String)
        If value Is Nothing Then value = ""
        odbc_cmd.Parameters.AddWithValue(name, value)
    End Sub

    ''' <summary>
    ''' Returns False with a message only when g_canDoQuery refuses. Any exception raised while
    ''' creating the table is caught and discarded, so every other path returns True.
    ''' </summary>
    Public Shared Function create_buy_item(ByVal scrid As String) As Boolean
        create_buy_item = True
        Dim odbc_cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Try
            If (DatabaseManager.g_canDoQuery(scrid) = False) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If

            DatabaseManager.setodbcCmd(odbc_cmd, rs)

            Dim strSQL As String = "CREATE TABLE " & TBLNAME_buy_item
            strSQL = strSQL & "("
            strSQL = strSQL & "business_place varchar(10) null,"
            strSQL = strSQL & "buy_date       char (8) NOT NULL ,"
            strSQL = strSQL & "buy_no         int NOT NULL ,"
            strSQL = strSQL & "ser_no         smallint NOT NULL ,"
            strSQL = strSQL & "item_code      varchar (128) NULL ,"
            ' No comma is appended after the four DatabaseManager type strings, so each must carry
            ' its own trailing comma for the column list to parse.
            strSQL = strSQL & "qty            " & DatabaseManager.g_strFloatQty
            strSQL = strSQL & "cost           " & DatabaseManager.g_strFloat
            strSQL = strSQL & "amt            " & DatabaseManager.g_strFloat
            strSQL = strSQL & "vat            " & DatabaseManager.g_strFloat
            strSQL = strSQL & "remarks        varchar (255) NULL, "
            ' The primary key is the same three fields the instance methods use to find a row;
            ' business_place is created here but never written by this class.
            strSQL = strSQL & " CONSTRAINT pk_buy_item PRIMARY KEY (buy_date, buy_no, ser_no)"
            strSQL = strSQL & ") " & DatabaseManager.g_strCHARSET

            odbc_cmd.CommandText = strSQL
            odbc_cmd.ExecuteNonQuery()
        Catch exp As Exception
        End Try

        ' Runs after the Try on every path except the early return, which happens before the
        ' command is set up.
        DatabaseManager.resetodbcCmd(odbc_cmd, rs)
    End Function

    ''' <summary>
    ''' Deletes the one row matching all three key fields. A key with no row affects zero rows and
    ''' still returns True; only an exception gives False.
    ''' </summary>
    Public Function delete레코드() As Boolean
        delete레코드 = True

        Dim odbc_cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Try
            DatabaseManager.setodbcCmd(odbc_cmd, rs)

            ' Only buy_date is bound as a parameter; buy_no and ser_no are appended as numbers.
            odbc_cmd.CommandText = "delete from " & TBLNAME_buy_item & _
                                        " where buy_date=?" & _
                                        " and buy_no=" & buy_no & _
                                        " and ser_no=" & ser_no
            odbc_cmd.Parameters.Clear()
            addStringParam(odbc_cmd, "buy_date", Me.buy_date)
            odbc_cmd.ExecuteNonQuery()
        Catch e As Exception
            delete레코드 = False
            MsgBox(e.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try
        DatabaseManager.resetodbcCmd(odbc_cmd, rs)
    End Function

    ''' <summary>
    ''' Deletes every line of the purchase identified by buy_date and buy_no, whatever ser_no holds
    ''' on the instance.
    ''' </summary>
    Public Function delete레코드ByBuyNo() As Boolean
        delete레코드ByBuyNo = True

        Dim odbc_cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Try
            DatabaseManager.setodbcCmd(odbc_cmd, rs)

            odbc_cmd.CommandText = "delete from " & TBLNAME_buy_item & _
                                        " where buy_date=?" & _
                                        " and buy_no=" & buy_no
            odbc_cmd.Parameters.Clear()
            addStringParam(odbc_cmd, "buy_date", Me.buy_date)
            odbc_cmd.ExecuteNonQuery()
        Catch e As Exception
            delete레코드ByBuyNo = False
            MsgBox(e.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try
        DatabaseManager.resetodbcCmd(odbc_cmd, rs)
    End Function


    ''' <summary>
    ''' str기록방법 chooses an insert (추가) or an update (갱신) of the row keyed by this instance. The
    ''' result is True unless an exception occurs or an insert finds the key already present.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        write레코드 = True

        Dim bRecordExist As Boolean = False

        Dim odbc_cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim strSQL As String

        Try
            DatabaseManager.setodbcCmd(odbc_cmd, rs)

            Select Case str기록방법
                Case DatabaseManager.cls기록종류.추가
                    ' 번호가 없는 새 품목은 그 매입의 다음 순번을 받는다 (clsSaleItem과 같이)
                    If ser_no = 0 Then
                        odbc_cmd.CommandText = "select max(ser_no) from " & TBLNAME_buy_item & " where buy_date=? and buy_no=?"
                        odbc_cmd.Parameters.Clear()
                        addStringParam(odbc_cmd, "buy_date", Me.buy_date)
                        odbc_cmd.Parameters.AddWithValue("buy_no", buy_no)
                        ' Example: if the purchase already has ser_no 1 to 3, max returns 3 and
                        ' this line gets 4. The number is stored on the instance, so the caller
                        ' can read the ser_no that was used.
                        ser_no = CInt(cls공통.checknull(odbc_cmd.ExecuteScalar(), "N")) + 1
                    End If
                    ' Looks up the full key before inserting, so a duplicate is reported by
                    ' message box rather than by a primary-key error.
                    strSQL = "select item_code from " & TBLNAME_buy_item & _
                                        " where buy_date=?" & _
                                        " and buy_no=" & buy_no & _
                                        " and ser_no=" & ser_no
                    odbc_cmd.CommandText = strSQL
                    odbc_cmd.Parameters.Clear()
                    addStringParam(odbc_cmd, "buy_date", Me.buy_date)
                    rs = odbc_cmd.ExecuteReader

                    If rs.HasRows = True Then bRecordExist = True
                    rs.Close()

                    If bRecordExist = True Then
                        MsgBox("buy_date='" & Me.buy_date & ", buy_no=" & buy_no & ", ser_no=" & ser_no & " 이(가) 중복되어 추가할 수 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                        ' The early Return skips the reset at the end of the method, so the
                        ' command is released here.
                        DatabaseManager.resetodbcCmd(odbc_cmd, rs)
                        Return False
                    End If

                    ' The three "?" markers are buy_date, item_code and remarks, in that order,
                    ' which is why the parameters below are added in that sequence.
                    strSQL = "insert into " & TBLNAME_buy_item & _
                                        "(buy_date, buy_no, ser_no" & _
                                        ", item_code, qty" & _
                                        ", cost, amt, vat" & _
                                        ", remarks" & _
                                        " )"
                    strSQL = strSQL & " values (" & _
                                        "?," & _
                                        buy_no & "," & _
                                        ser_no & ",?," & _
                                        qty & "," & _
                                        cost & "," & _
                                        amt & "," & _
                                        vat & ",?" & _
                                        ")"
                    odbc_cmd.Parameters.Clear()
                    addStringParam(odbc_cmd, "buy_date", buy_date)
                    addStringParam(odbc_cmd, "item_code", item_code)
                    addStringParam(odbc_cmd, "remarks", remarks)
                ' Overwrites every data column of the keyed row. Parameters go in as item_code,
                ' remarks, then buy_date, following the "?" order in SET and then WHERE.
                Case DatabaseManager.cls기록종류.갱신
                    strSQL = "update " & TBLNAME_buy_item & _
                                        " set item_code=?" & _
                                        ", qty=" & qty & _
                                        ", cost=" & cost & _
                                        ", amt=" & amt & _
                                        ", vat=" & vat & _
                                        ", remarks=?"

                    strSQL = strSQL & " where buy_date=?" & _
                                        " and buy_no=" & buy_no & _
                                        " and ser_no=" & ser_no
                    odbc_cmd.Parameters.Clear()
                    addStringParam(odbc_cmd, "item_code", item_code)
                    addStringParam(odbc_cmd, "remarks", remarks)
                    addStringParam(odbc_cmd, "buy_date", Me.buy_date)
                Case Else
                    strSQL = ""
            End Select
            If (strSQL = "") Then
                MsgBox("기록방법 '" & str기록방법 & "' 이(가) 잘못되었습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            End If
            odbc_cmd.CommandText = strSQL
            odbc_cmd.ExecuteNonQuery()
        Catch e As Exception
            write레코드 = False
            MsgBox(e.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try
        DatabaseManager.resetodbcCmd(odbc_cmd, rs)
    End Function


    ''' <summary>
    ''' Clears the sheet and loads every line of one purchase. strFieldArray maps each spread column
    ''' index to a result column name, and columns 0 to col_count-1 are filled. Errors are rethrown
    ''' rather than shown.
    ''' </summary>
    Public Function loadSpread상품리스트(ByRef spread상품리스트 As FpSpread, _
                                    ByRef strFieldArray() As String, _
                                    ByVal col_count As Integer, _
                                    ByVal 거래일자 As String, ByVal 매입번호 As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        loadSpread상품리스트 = True

        Dim strQuery As String

        Dim odbc_cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Try
            spread상품리스트.ActiveSheet.RowCount = 0

            DatabaseManager.setodbcCmd(odbc_cmd, rs)

            ' Holds the product master column names; an empty name means that field is not mapped,
            ' and the query then selects a constant ('' or 0) under the same alias. The result
            ' columns are therefore the same for any configuration.
            Dim cls As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보

            strQuery = "SELECT 입출.*"

            If cls.상품분류코드 <> "" Then
                strQuery = strQuery & ", 상품." & cls.상품분류코드 & " AS 상품분류코드"
                With Common.g_작업환경.m_cls상품분류_필드정보
                    If .분류코드 <> "" And .분류명 <> "" Then
                        strQuery = strQuery & ", 분류." & .분류명
                        ' No alias is added when the category table's name column is already
                        ' called 상품분류명.
                        If (.분류명 <> "상품분류명") Then
                            strQuery = strQuery & " as 상품분류명"
                        End If
                    Else
                        strQuery = strQuery & ", '' as 상품분류명"
                    End If
                End With
            Else
                strQuery = strQuery & ", '' as 상품분류코드"
                strQuery = strQuery & ", '' as 상품분류명"
            End If


            If cls.상품제조사 <> "" Then
                strQuery = strQuery & ", 상품." & cls.상품제조사 & " AS 상품제조사"
            Else
                strQuery = strQuery & ", '' as 상품제조사"
            End If

            If cls.상품모델명 <> "" Then
                strQuery = strQuery & ", 상품." & cls.상품모델명 & " AS 상품모델명"
            Else
                strQuery = strQuery & ", '' as 상품모델명"
            End If

            If (cls.상품코드 <> "") Then
                strQuery = strQuery & ", 상품." & cls.상품코드 & " AS 상품코드"
            Else
                strQuery = strQuery & ", '' as 상품코드"
            End If

            If (cls.상품명 <> "") Then
                strQuery = strQuery & ", 상품." & cls.상품명 & " as 상품명"
            Else
                strQuery = strQuery & ", '' as 상품명"
            End If

            If (cls.상품규격 <> "") Then
                strQuery = strQuery & ", 상품." & cls.상품규격 & " as 상품규격"
            Else
                strQuery = strQuery & ", '' as 상품규격"
            End If

            If (cls.상품단위 <> "") Then
                strQuery = strQuery & ", 상품." & cls.상품단위 & " as 상품단위"
            Else
                strQuery = strQuery & ", '' as 상품단위"
            End If

            If (cls.상품소매출가격 <> "") Then
                strQuery = strQuery & ", 상품." & cls.상품소매출가격 & " as 상품소매출가격"
            Else
                strQuery = strQuery & ", 0 as 상품소매출가격"
            End If

            strQuery = strQuery & " FROM " & TBLNAME_buy_item & " 입출"

            ' A left join keeps purchase lines that have no matching product. With no product code
            ' column configured, "on (1=0)" matches nothing, so all 상품 columns come back NULL.
            strQuery = strQuery & " left join " & cls상품마스터.TBLNAME_상품마스터 & " 상품"
            If (cls.상품코드 <> "") Then
                strQuery = strQuery & " on (입출.item_code=상품." & cls.상품코드 & ")"
            Else
                strQuery = strQuery & " on (1=0)"
            End If

            ' The category join is added only when both the product's category column and the
            ' category table's code column are configured. This matches the condition used when
            ' the category name was selected.
            If cls.상품분류코드 <> "" Then
                Dim 상품_분류코드 As String = cls.상품분류코드
                With Common.g_작업환경.m_cls상품분류_필드정보
                    If .분류코드 <> "" Then

                        strQuery = strQuery & " left join " & cls상품분류.TBLNAME_상품분류 & " 분류" & _
                                    " on 상품." & 상품_분류코드 & "=분류." & .분류코드
                    End If
                End With
            End If

            strQuery = strQuery & " where 입출.buy_date=?"
            ' Only buy_date is bound as a parameter; the purchase number is appended, and rows
            ' come back in ser_no order.
            strQuery = strQuery & " and 입출.buy_no=" & 매입번호

            strQuery = strQuery & " order by 입출.buy_no, 입출.ser_no"

            odbc_cmd.CommandText = strQuery
            odbc_cmd.Parameters.Clear()
            addStringParam(odbc_cmd, "buy_date", 거래일자)
            rs = odbc_cmd.ExecuteReader

            Dim row_idx As Integer = 0
            Dim c As Integer
            Dim aData As String

            While rs.Read

                ' Adds one spread row per result row at row_idx, so the sheet rows follow the
                ' query order.
                spread상품리스트.ActiveSheet.Rows.Add(row_idx, 1)
                For c = 0 To col_count - 1
                    aData = ""
                    ' Columns 8 to 11 are formatted as quantity, price and amounts, so their
                    ' strFieldArray entries must name numeric columns. Column 12 ignores
                    ' strFieldArray and shows amt plus vat; for example, amt 10000 and vat 1000
                    ' display as the formatted 11000. Column 15 stays blank. Any other column
                    ' copies its named field as text, or stays blank when the name is empty.
                    Select Case c
                        Case 8
                            aData = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(rs(strFieldArray(c)), "D")))
                        Case 9
                            aData = cls작업환경.format_internal_price(CDbl(cls공통.checknull(rs(strFieldArray(c)), "D")))
                        Case 10
                            aData = cls작업환경.format_internal(CDbl(cls공통.checknull(rs(strFieldArray(c)), "D")))
                        Case 11
                            aData = cls작업환경.format_internal(CDbl(cls공통.checknull(rs(strFieldArray(c)), "D")))
                        Case 12
                            aData = cls작업환경.format_internal(CDbl(cls공통.checknull(rs.GetValue(rs.GetOrdinal("amt")), "D")) + _
                                                    CDbl(cls공통.checknull(rs.GetValue(rs.GetOrdinal("vat")), "D")))
                        Case 15

                        Case Else
                            If (strFieldArray(c) <> "") Then aData = cls공통.checknull(rs(strFieldArray(c)), "S")
                    End Select
                    ' Text is written for every column, blank ones included, so earlier cell
                    ' contents are always replaced.
                    spread상품리스트.ActiveSheet.Cells(row_idx, c).Text = aData
                Next
                row_idx = row_idx + 1
            End While
            rs.Close()
            loadSpread상품리스트 = True
        Catch e As Exception
            loadSpread상품리스트 = False
            ' The command is released here because the rethrow skips the reset after the Try; the
            ' exception that reaches the caller wraps the original message text.
            DatabaseManager.resetodbcCmd(odbc_cmd, rs)
            Throw New Exception(e.ToString)
        End Try
        DatabaseManager.resetodbcCmd(odbc_cmd, rs)
    End Function

End Class
