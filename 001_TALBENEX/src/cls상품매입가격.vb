' Keeps one product's purchase-price record in memory and reads or writes it in the 상품매입가격 table
' over ODBC. Each database method gets a command and reader from DatabaseManager.setodbcCmd and
' hands them back through resetodbcCmd, both on success and before rethrowing an error. Rows are
' looked up by 상품코드 alone. The caller fills the fields and then calls write레코드. That method reads
' the stored row, merges its running totals and min/max prices into the fields, derives the
' averages, and then inserts or updates.
Imports System.Data.Odbc

Public Class cls상품매입가격
    Public Const clsName As String = "품목매입가격"

    Public scrid As String = ""
    ''' <summary>
    ''' Runs initAll, so the fields start at their reset values. The DB-name constructor below skips
    ''' this, which leaves strings Nothing and numbers 0. The queries turn a Nothing 상품코드 into "".
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initAll()
    End Sub
    Public Sub New(ByVal DB명 As String, ByVal DB소유자 As String)
        Me.DB명 = DB명
        Me.DB소유자 = DB소유자
    End Sub
    Public DB명 As String
    Public DB소유자 As String

    ''' <summary>
    ''' Shared table name, read through Me in the instance methods. It is combined with the optional
    ''' database prefix built from DB명 and DB소유자.
    ''' </summary>
    Public Shared TBLNAME_상품매입가격 As String = "상품매입가격"

    Public 사업장코드 As String
    Public 상품코드 As String

    Public 매입가격 As Double
    Public 매입가격세액포함 As String

    Public 최저가격 As Double
    Public 최고가격 As Double
    Public 평균가격 As Double
    Public 누적평균가격 As Double
    Public 누적수량 As Double
    Public 누적매입금액 As Double
    Public 안전재고 As Double
    Public 적정재고 As Double
    Public 최대재고 As Double

    Public 이동평균가격 As Double
    Public 최종재고수량 As Double
    Public 최종재고단가 As Double
    Public 최종재고금액 As Double

    Public 폐기여부 As String
    Public 최종거래일자 As Date
    Public 최종전표번호 As Integer

    Public str필드 As String() = {"상품코드", "매입가격", "매입가격세액포함", "최저가격", "최고가격", "평균가격",
                                 "누적평균가격", "누적수량", "누적매입금액", "안전재고", "적정재고", "최대재고", "폐기여부"}

    Public Sub initAll()
        initKey()
        initData()
    End Sub
    Public Sub initKey()
        Me.사업장코드 = ""
        Me.상품코드 = ""
    End Sub
    ''' <summary>
    ''' The default 매입가격세액포함 follows the work setting b부가세포함매입단가: "Y" when it is on, "N" otherwise.
    ''' 최종거래일자 starts at the current time.
    ''' </summary>
    Public Sub initData()
        Me.매입가격 = 0
        Me.매입가격세액포함 = "N"
        If Common.g_작업환경.b부가세포함매입단가 Then Me.매입가격세액포함 = "Y"
        Me.최저가격 = 0
        Me.최고가격 = 0
        Me.평균가격 = 0
        Me.누적평균가격 = 0
        Me.누적수량 = 0
        Me.누적매입금액 = 0
        Me.안전재고 = 0
        Me.적정재고 = 0
        Me.최대재고 = 0
        Me.폐기여부 = "N"
        Me.최종거래일자 = Now
        Me.최종전표번호 = 0
    End Sub

    ''' <summary>
    ''' Creates the table once the DatabaseManager query gate allows it. Any exception from the
    ''' command is caught and ignored, so the result is True whenever the gate passes.
    ''' </summary>
    Public Shared Function create상품매입가격(ByVal scrid As String) As Boolean
        '-----------------------------------------------------------------------------
        ' TABLE 생성 
        '-----------------------------------------------------------------------------

        Dim bOK As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

                Return False
            End If
            DatabaseManager.setodbcCmd(cmd, dr)

            ' Each g_strFloat and g_strFloatQty fragment is appended with nothing after it, so
            ' each one must supply its own column type and trailing comma.
            Dim strQuery As String = "CREATE TABLE " & TBLNAME_상품매입가격
            strQuery += "("
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strQuery += "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery += "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery += "사업장코드         VARCHAR (10)    NOT NULL DEFAULT '',"
            strQuery += "상품코드           VARCHAR (128)   NOT NULL DEFAULT '',"
            strQuery += "매입가격           " & DatabaseManager.g_strFloat
            strQuery += "매입가격세액포함   char (1)  NULL DEFAULT 'N',"

            If Common.g_작업환경.DB종류 = "MYSQL" Then
                ' 최저가격 gets a type chosen per database and a large default, instead of the shared
                ' float fragment.
                strQuery += "최저가격           decimal(19,4) DEFAULT 999999999999999,"
            Else
                strQuery += "최저가격           money DEFAULT 999999999999999,"
            End If

            strQuery += "최고가격           " & DatabaseManager.g_strFloat
            strQuery += "평균가격           " & DatabaseManager.g_strFloat
            strQuery += "누적평균가격       " & DatabaseManager.g_strFloat
            strQuery += "누적수량           " & DatabaseManager.g_strFloatQty
            strQuery += "누적매입금액       " & DatabaseManager.g_strFloat
            strQuery += "안전재고           " & DatabaseManager.g_strFloatQty
            strQuery += "적정재고           " & DatabaseManager.g_strFloatQty
            strQuery += "최대재고           " & DatabaseManager.g_strFloatQty
            strQuery += "최종거래일자       datetime NULL ,"
            strQuery += "최종전표번호       int NULL DEFAULT 0,"

            strQuery += "폐기여부           VARCHAR (1)  NULL DEFAULT 'N',"

            ' The primary key is 상품코드 only, so there is one row per product whatever the 사업장코드. ID
            ' is just a unique auto-number.
            strQuery += "CONSTRAINT PK_상품매입가격 PRIMARY KEY (상품코드),"
            strQuery += "CONSTRAINT U1_상품매입가격 UNIQUE (ID)"
            strQuery += ") " & DatabaseManager.g_strCHARSET

            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        DatabaseManager.resetodbcCmd(cmd, dr)
        Return bOK
    End Function
    ''' <summary>
    ''' Returns the stored price and its tax-included flag through the ByRef arguments. The table
    ''' name gets a prefix: with DB명 "A" and DB소유자 "dbo" it becomes "A.dbo.상품매입가격", and with only
    ''' DB명 it becomes "A.상품매입가격".
    ''' </summary>
    Public Function get매입가격세액포함(ByRef d매입가격 As Double, ByRef str매입가격세액포함 As String) As Boolean

        Dim bOK As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Dim strDB이름 As String = ""

        If DB명 <> "" Then
            strDB이름 = DB명
            If DB소유자 <> "" Then
                strDB이름 += "." & DB소유자
            End If
            strDB이름 += "."
        End If
        Try
            ' Defaults are set before the query, so a product with no row yields price 0 and the
            ' flag taken from the work setting.
            d매입가격 = 0
            If Common.g_작업환경.b부가세포함매입단가 Then
                str매입가격세액포함 = "Y"
            Else
                str매입가격세액포함 = "N"
            End If
            DatabaseManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "select 매입가격, 매입가격세액포함 from " & strDB이름 & Me.TBLNAME_상품매입가격 &
                              " where 상품코드=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품코드", If(Me.상품코드, ""))
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                dr.Read()
                d매입가격 = CDbl(cls공통.checknull(dr("매입가격"), "D"))

                str매입가격세액포함 = cls공통.checknull(dr("매입가격세액포함"), "S")
                ' A stored price of 0 always reports "N", whatever flag the row holds.
                If d매입가격 = 0 Then str매입가격세액포함 = "N"
            End If
            dr.Close()

        Catch ex As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            ' The error is rethrown as a plain Exception whose message is the full text of the
            ' original.
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, dr)
        Return bOK

    End Function
    ''' <summary>
    ''' Sets only the flag column, with a default of "Y". Unlike the readers it adds no database
    ''' prefix. The affected row count is not checked, so a missing product still returns True.
    ''' </summary>
    Public Function update매입가격세액포함(Optional ByVal str매입가격세액포함 As String = "Y") As Boolean
        Dim bOK As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            DatabaseManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "update " + TBLNAME_상품매입가격 + " set 매입가격세액포함=?" +
            " where 상품코드=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@매입가격세액포함", If(str매입가격세액포함, ""))
            cmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, dr)
        Return bOK
    End Function
    ''' <summary>
    ''' Writes Me.매입가격 into the SQL text as a literal, while the key is passed as a parameter. No
    ''' database prefix is used, and a missing row is not reported.
    ''' </summary>
    Public Function update매입가격() As Boolean
        Dim bOK As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            DatabaseManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "update " + TBLNAME_상품매입가격 + " set 매입가격=" & Me.매입가격 &
            " where 상품코드=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, dr)
        Return bOK
    End Function
    ''' <summary>
    ''' Same lookup as get매입가격세액포함 but without the prefix or the flag. The result is 0 when no row
    ''' exists.
    ''' </summary>
    Public Function get매입가격(ByRef d매입가격 As Double) As Boolean

        Dim bOK As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            d매입가격 = 0
            DatabaseManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "select 매입가격 from " + TBLNAME_상품매입가격 +
            " where 상품코드=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
            dr = cmd.ExecuteReader()
            d매입가격 = 0
            If dr.HasRows Then
                dr.Read()
                d매입가격 = CDbl(cls공통.checknull(dr("매입가격"), "D"))
            End If
            dr.Close()
        Catch ex As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, dr)
        Return bOK
    End Function
    Public Function write레코드() As Boolean
        Dim bOK As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        ' Only the date part of 최종거래일자 goes into the SQL literal, so the stored value loses its
        ' time of day.
        Dim strToDB최종거래일자 As String = DatabaseManager.DATE_QT & 최종거래일자.ToShortDateString & DatabaseManager.DATE_QT

        Dim d매입개수 As Decimal
        Dim i기존전표번호 As Integer = 0
        Dim dt기존거래일자 As DateTime
        Dim strQuery As String
        Dim bInsert As Boolean
        Dim strDBName As String = ""

        If DB명 <> "" Then
            strDBName = DB명
            If DB소유자 <> "" Then
                strDBName += "." & DB소유자
            End If
            strDBName += "."
        End If

        Try

            DatabaseManager.setodbcCmd(cmd, dr)

            ' Reads any existing row first; its presence decides between INSERT and UPDATE.
            strQuery = "select * from " & strDBName & Me.TBLNAME_상품매입가격 & " where 상품코드=?"

            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품코드", If(Me.상품코드, ""))
            dr = cmd.ExecuteReader()
            bInsert = True

            If dr.HasRows = True Then
                bInsert = False
                dr.Read()
                '----------------------------------------------
                ' 1. 최저가격, 최고가격 
                '----------------------------------------------
                Me.최저가격 = CDec(cls공통.checknull(dr("최저가격"), "D"))
                Me.최고가격 = CDec(cls공통.checknull(dr("최고가격"), "D"))

                '----------------------------------------------
                ' 2. 누적수량, 누적매입금액 
                '----------------------------------------------
                Me.누적수량 += CDec(cls공통.checknull(dr("누적수량"), "D"))
                Me.누적매입금액 += CDec(cls공통.checknull(dr("누적매입금액"), "D"))

                '----------------------------------------------
                ' 3. 최종거래일자 
                '----------------------------------------------
                Dim str날짜 As String
                str날짜 = cls공통.checknull(dr("최종거래일자"), "S")
                ' An empty stored date becomes 0001-01-01, so Parse succeeds and any real trade
                ' date counts as later.
                If str날짜 = "" Then str날짜 = "0001-01-01"
                dt기존거래일자 = DateTime.Parse(str날짜)
                i기존전표번호 = cls공통.checknull(dr("최종전표번호"), "N")

            Else
                ' For a new product, both the minimum and the maximum start at the current price.
                Me.최저가격 = 매입가격
                Me.최고가격 = 매입가격
            End If
            dr.Close()
            ' With moving-average costing off and both slip numbers nonzero, a trade older than
            ' the stored one skips the write. The method still returns True, and the totals merged
            ' into Me are not saved. The min check runs only when the write goes ahead.
            If Common.g_작업환경.b이동평균단가 = False AndAlso i기존전표번호 <> 0 And Me.최종전표번호 <> 0 AndAlso Me.최종거래일자 < dt기존거래일자 Then
                bOK = True
                Exit Try
            ElseIf Me.매입가격 < Me.최저가격 Then
                Me.최저가격 = Me.매입가격
            End If
            If Me.매입가격 > Me.최고가격 Then Me.최고가격 = Me.매입가격

            ' A midpoint, not a weighted average: min 1000 and max 1400 give 1200.
            Me.평균가격 = (Me.최저가격 + Me.최고가격) / 2

            ' A zero quantity is treated as 1, which avoids division by zero and makes the average
            ' equal the total amount. With 80000 over 15 the result is about 5333.33.
            d매입개수 = CDec(Me.누적수량)
            If d매입개수 = 0 Then d매입개수 = 1
            Me.누적평균가격 = Me.누적매입금액 / CDbl(d매입개수)

            cmd.Parameters.Clear()
            ' ODBC parameters bind by position, so the AddWithValue calls must follow the order of
            ' the ? markers: 상품코드 first, then the flag. 폐기여부 is forced to 'N'. 사업장코드 is not
            ' written, so it takes the column default.
            If bInsert = True Then
                strQuery = "INSERT INTO " + strDBName & Me.TBLNAME_상품매입가격 +
                            "(상품코드,매입가격,매입가격세액포함, 최저가격,최고가격, " +
                            " 평균가격,누적평균가격,누적수량,누적매입금액,안전재고,적정재고,최대재고,폐기여부, " +
                            " 최종거래일자, 최종전표번호)" +
                            " VALUES (" +
                            "?," &
                            Me.매입가격 & ",?" & "," &
                            Me.최저가격 & "," &
                            Me.최고가격 & "," &
                            Me.평균가격 & "," &
                            Me.누적평균가격 & "," &
                            Me.누적수량 & "," &
                            Me.누적매입금액 & "," &
                            Me.안전재고 & "," &
                            Me.적정재고 & "," &
                            Me.최대재고 & "," &
                            "'N'" & "," &
                            strToDB최종거래일자 & "," &
                            Me.최종전표번호 & ")"
                cmd.Parameters.AddWithValue("@상품코드", If(Me.상품코드, ""))
                cmd.Parameters.AddWithValue("@매입가격세액포함", If(Me.매입가격세액포함, ""))

            Else
                ' Here the flag's ? comes before the key's ?, so the parameters are added in that
                ' order. 폐기여부 is left as stored.
                strQuery = "UPDATE " + strDBName & Me.TBLNAME_상품매입가격 + " SET " +
                            "매입가격=" & Me.매입가격 & "," &
                            "매입가격세액포함=?" & "," &
                            "최저가격=" & Me.최저가격 & "," &
                            "최고가격=" & Me.최고가격 & "," &
                            "평균가격=" & Me.평균가격 & "," &
                            "누적평균가격=" & Me.누적평균가격 & "," &
                            "누적수량=" & Me.누적수량 & "," &
                            "누적매입금액=" & Me.누적매입금액 & "," &
                            "안전재고=" & Me.안전재고 & "," &
                            "적정재고=" & Me.적정재고 & "," &
                            "최대재고=" & Me.최대재고 & "," &
                            "최종거래일자=" & strToDB최종거래일자 & "," &
                            "최종전표번호=" & Me.최종전표번호 &
                            " WHERE 상품코드=?"
                cmd.Parameters.AddWithValue("@매입가격세액포함", If(Me.매입가격세액포함, ""))
                cmd.Parameters.AddWithValue("@상품코드", If(Me.상품코드, ""))
            End If

            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(cmd, dr)
        Return bOK

    End Function
End Class
