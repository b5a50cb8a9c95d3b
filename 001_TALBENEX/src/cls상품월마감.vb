' Keeps per-product monthly summary rows in the 상품월마감 table. One instance holds a row's four key
' values (사업장코드, 거래일자, 자료종류, 상품코드) and its count, quantity, amount and tax totals. create상품월마감
' builds the table, with a DDL clause that depends on the database kind. 월마감 deletes the current
' site's kind "3" rows for a month, then sums ledger rows from cls매입매출장's table per product. It
' writes each product's totals through write레코드, which uses exist레코드 to choose between INSERT and
' UPDATE on the same four keys. Each database method takes a command from setodbcCmd and hands it
' back through resetodbcCmd.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

''' <summary>
''' Each instance mirrors one table row. The fields named like columns are read by write레코드 and
''' exist레코드 to build their SQL text, so a field renamed here has to be renamed in those statements
''' and in the 월마감 loop as well.
''' </summary>
Public Class cls상품월마감
    Public scrid As String
    Public Const clsName = "상품월마감"

    ''' <summary>
    ''' ID mirrors the auto-numbered column. write레코드 never sends it, so the database assigns it on
    ''' insert and it plays no part in updates or lookups.
    ''' </summary>
    Public ID As Integer

    ''' <summary>
    ''' Together these four fields pick out the row, both in exist레코드 and in the UPDATE branch of
    ''' write레코드. 월마감 sets all four for every row it writes.
    ''' </summary>
    Public 사업장코드 As String
    Public 거래일자 As Date
    Public 자료종류 As String
    Public 상품코드 As String

    ''' <summary>
    ''' The 건수 fields are declared Double but hold whole numbers: 월마감 fills them through CInt and
    ''' the table keeps them in int columns. The 수량, 금액 and 부가세 fields keep fractional values.
    ''' </summary>
    Public 매입건수 As Double
    Public 매입수량 As Double
    Public 매입합계금액 As Double
    Public 매입합계부가세 As Double
    Public 환출건수 As Double
    Public 환출수량 As Double
    Public 환출합계금액 As Double
    Public 환출합계부가세 As Double
    Public 매출건수 As Double
    Public 매출수량 As Double
    Public 매출합계금액 As Double
    Public 매출합계부가세 As Double
    Public 환입건수 As Double
    Public 환입수량 As Double
    Public 환입합계금액 As Double
    Public 환입합계부가세 As Double
    Public 재고조정건수 As Double
    Public 재고조정수량 As Double
    ''' <summary>
    ''' AS입고건수 and AS처리건수 count AS입고 and AS출고 ledger rows separately. AS수량 holds a net figure: the
    ''' AS입고 quantity minus the AS출고 quantity.
    ''' </summary>
    Public AS입고건수 As Double
    Public AS처리건수 As Double
    Public AS수량 As Double
    Public AS선출고건수 As Double
    Public AS선출고수량 As Double
    Public 데모위탁수량 As Double
    Public 판매위탁수량 As Double
    Public 데모수탁수량 As Double
    Public 판매수탁수량 As Double
    Public 자체소모건수 As Double
    Public 자체소모수량 As Double
    Public 정상품전환건수 As Double
    Public 정상품전환수량 As Double
    Public 사업장입고건수 As Double
    Public 사업장입고수량 As Double
    Public 사업장입고합계금액 As Double
    Public 사업장입고합계부가세 As Double
    Public 사업장출고건수 As Double
    Public 사업장출고수량 As Double
    Public 사업장출고합계금액 As Double
    Public 사업장출고합계부가세 As Double
    ''' <summary>
    ''' 마감여부 starts as "N" from initData, matching the column default, and 월마감 sets it to "Y" on
    ''' every row it writes.
    ''' </summary>
    Public 마감여부 As String

    ''' <summary>
    ''' Shared table name used by create상품월마감 and by every statement below. Changing it moves all
    ''' reads, writes and the DDL together.
    ''' </summary>
    Public Shared TBLNAME_상품월마감 As String = "상품월마감"

    ''' <summary>
    ''' Construction runs initAll, so a fresh object has a blank key and zeroed totals before any
    ''' caller fills it.
    ''' </summary>
    Sub New()
        Call Me.initAll()
    End Sub

    ''' <summary>
    ''' Clears the key and then the totals. Either half can also be called alone to reset only the
    ''' key or only the data.
    ''' </summary>
    Sub initAll()
        Call initKey()
        Call initData()
    End Sub

    Sub initKey()
        Me.ID = 0
        Me.사업장코드 = ""
        ' The string is converted to Date implicitly, which Option Strict Off allows. It yields
        ' the earliest Date value, not a month-end date of the kind 월마감 writes.
        Me.거래일자 = "0001-01-01"
        ' Kind "3" agrees with the column default in create상품월마감 and with the kind 월마감 deletes and
        ' writes.
        Me.자료종류 = "3"
        Me.상품코드 = ""
    End Sub

    ''' <summary>
    ''' Zeroes every total, so write레코드 stores 0 for any total a caller leaves unset instead of a
    ''' value left over from earlier use of the object.
    ''' </summary>
    Sub initData()
        Me.매입건수 = 0
        Me.매입수량 = 0
        Me.매입합계금액 = 0
        Me.매입합계부가세 = 0
        Me.환출건수 = 0
        Me.환출수량 = 0
        Me.환출합계금액 = 0
        Me.환출합계부가세 = 0
        Me.매출건수 = 0
        Me.매출수량 = 0
        Me.매출합계금액 = 0
        Me.매출합계부가세 = 0
        Me.환입건수 = 0
        Me.환입수량 = 0
        Me.환입합계금액 = 0
        Me.환입합계부가세 = 0
        Me.재고조정건수 = 0
        Me.재고조정수량 = 0
        Me.AS입고건수 = 0
        Me.AS처리건수 = 0
        Me.AS수량 = 0
        Me.AS선출고건수 = 0
        Me.AS선출고수량 = 0
        Me.데모위탁수량 = 0
        Me.판매위탁수량 = 0
        Me.데모수탁수량 = 0
        Me.판매수탁수량 = 0
        Me.자체소모건수 = 0
        Me.자체소모수량 = 0
        Me.정상품전환건수 = 0
        Me.정상품전환수량 = 0
        Me.사업장입고건수 = 0
        Me.사업장입고수량 = 0
        Me.사업장입고합계금액 = 0
        Me.사업장입고합계부가세 = 0
        Me.사업장출고건수 = 0
        Me.사업장출고수량 = 0
        Me.사업장출고합계금액 = 0
        Me.사업장출고합계부가세 = 0
        Me.마감여부 = "N"
    End Sub
    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses, after asking the user to try again. Any
    ''' exception while building or running the DDL is caught and ignored, so the result stays True
    ''' whether or not the table was created.
    ''' </summary>
    Public Overloads Shared Function create상품월마감(ByVal scrid As String) As Boolean
        create상품월마감 = True

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                create상품월마감 = False
                Exit Function
            End If

            ' setodbcCmd prepares the command and reader pair that resetodbcCmd releases once the
            ' Try block is left.
            Call setodbcCmd(odbcCmd, odbcDr)

            Dim strSQL As String
            strSQL = "CREATE TABLE " & TBLNAME_상품월마감
            strSQL = strSQL & "("
            ' The identity clause is the one part of the DDL that depends on g_작업환경.DB종류. "MYSQL"
            ' gets AUTO_INCREMENT; any other value gets IDENTITY(1,1).
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSQL = strSQL & "사업장코드         VARCHAR (10)  not NULL default '',"
            strSQL = strSQL & "거래일자           datetime NOT NULL ,"
            strSQL = strSQL & "자료종류           VARCHAR (1)  not NULL DEFAULT '" & "3" & "',"
            strSQL = strSQL & "상품코드           VARCHAR (128)  NOT NULL default '',"
            ' Count columns are int with a default of 0, matching the whole numbers 월마감 writes
            ' through CInt.
            strSQL = strSQL & "매입건수           int NULL DEFAULT 0,"
            ' g_strFloat is appended with no comma after it, and the next column name follows
            ' directly, so it has to carry the column's type clause and its own trailing comma.
            strSQL = strSQL & "매입수량           " & g_strFloat
            strSQL = strSQL & "매입합계금액       " & g_strFloat
            strSQL = strSQL & "매입합계부가세     " & g_strFloat
            strSQL = strSQL & "환출건수           int NULL DEFAULT 0,"
            strSQL = strSQL & "환출수량           " & g_strFloat
            strSQL = strSQL & "환출합계금액       " & g_strFloat
            strSQL = strSQL & "환출합계부가세     " & g_strFloat
            strSQL = strSQL & "매출건수           int NULL DEFAULT 0,"
            strSQL = strSQL & "매출수량           " & g_strFloat
            strSQL = strSQL & "매출합계금액       " & g_strFloat
            strSQL = strSQL & "매출합계부가세     " & g_strFloat
            strSQL = strSQL & "환입건수           int NULL DEFAULT 0,"
            strSQL = strSQL & "환입수량           " & g_strFloat
            strSQL = strSQL & "환입합계금액       " & g_strFloat
            strSQL = strSQL & "환입합계부가세     " & g_strFloat
            strSQL = strSQL & "재고조정건수       int NULL DEFAULT 0,"
            strSQL = strSQL & "재고조정수량       " & g_strFloat
            strSQL = strSQL & "AS입고건수         int NULL DEFAULT 0,"
            strSQL = strSQL & "AS처리건수         int NULL DEFAULT 0,"
            strSQL = strSQL & "AS수량             " & g_strFloat
            strSQL = strSQL & "AS선출고건수       int NULL DEFAULT 0,"     '160415 추가
            strSQL = strSQL & "AS선출고수량       " & g_strFloat           '160415 추가


            strSQL = strSQL & "데모위탁수량       " & g_strFloat
            strSQL = strSQL & "판매위탁수량       " & g_strFloat
            strSQL = strSQL & "데모수탁수량       " & g_strFloat
            strSQL = strSQL & "판매수탁수량       " & g_strFloat
            strSQL = strSQL & "자체소모건수       int NULL DEFAULT 0,"
            strSQL = strSQL & "자체소모수량       " & g_strFloat
            strSQL = strSQL & "정상품전환건수       int NULL DEFAULT 0,"
            strSQL = strSQL & "정상품전환수량       " & g_strFloat
            strSQL = strSQL & "사업장입고건수           int NULL DEFAULT 0,"
            strSQL = strSQL & "사업장입고수량           " & g_strFloat
            strSQL = strSQL & "사업장입고합계금액       " & g_strFloat
            strSQL = strSQL & "사업장입고합계부가세     " & g_strFloat
            strSQL = strSQL & "사업장출고건수           int NULL DEFAULT 0,"
            strSQL = strSQL & "사업장출고수량           " & g_strFloat
            strSQL = strSQL & "사업장출고합계금액       " & g_strFloat
            strSQL = strSQL & "사업장출고합계부가세     " & g_strFloat
            strSQL = strSQL & "마감여부           VARCHAR(1) DEFAULT 'N',"

            ' The primary key covers 거래일자, 자료종류 and 상품코드 but not 사업장코드. ID gets a separate UNIQUE
            ' constraint, so the auto-numbered value still identifies one row.
            strSQL = strSQL & "CONSTRAINT PK_상품월마감 PRIMARY KEY (거래일자, 자료종류, 상품코드),"
            strSQL = strSQL & "CONSTRAINT U1_상품월마감 UNIQUE (ID)"
            ' g_strCHARSET is placed after the closing parenthesis, where table options follow the
            ' column list.
            strSQL = strSQL & ") " & g_strCHARSET

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        Call resetodbcCmd(odbcCmd, odbcDr)
    End Function

    ''' <summary>
    ''' Reports whether a row with this object's four key values exists by selecting it and checking
    ''' HasRows. On a database error it shows a message through disErrMsg and returns False, and
    ''' write레코드 would then take its INSERT path.
    ''' </summary>
    Public Overloads Function exist레코드(ByVal scrid As String) As Boolean
        exist레코드 = False
        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Dim strSQL As String
        Try
            Call setodbcCmd(odbcCmd, odbcDr)
            strSQL = "SELECT 상품코드 FROM " & TBLNAME_상품월마감
            strSQL = strSQL & " WHERE 사업장코드=?"
            ' The date goes into the SQL text as a literal between DATE_QT marks, in the current
            ' culture's short date form. The three string keys go through ? placeholders.
            strSQL = strSQL & " AND 거래일자 = " & DATE_QT & Me.거래일자.ToShortDateString & DATE_QT
            strSQL = strSQL & " AND 자료종류=?"
            strSQL = strSQL & " AND 상품코드=?"


            odbcCmd.CommandText = strSQL
            ' ODBC binds ? placeholders by position, not by the names given here, so these must be
            ' added in the order 사업장코드, 자료종류, 상품코드 as they appear in the WHERE clause. If(x, "")
            ' sends an empty string for a Nothing field.
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("사업장코드", If(Me.사업장코드, ""))
            odbcCmd.Parameters.AddWithValue("자료종류", If(Me.자료종류, ""))
            odbcCmd.Parameters.AddWithValue("상품코드", If(Me.상품코드, ""))
            odbcDr = odbcCmd.ExecuteReader

            If odbcDr.HasRows = True Then
                exist레코드 = True
            End If

            odbcDr.Close()

        Catch ex As Exception
            exist레코드 = False
            Call resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDr)
    End Function

    ''' <summary>
    ''' Writes this object's fields as one row: an UPDATE when exist레코드 finds the key, otherwise an
    ''' INSERT. In cls기록종류.추가 mode an existing row is an error; any other mode inserts or updates as
    ''' needed. Any failure is rethrown, so whenever the function returns, it returns True.
    ''' </summary>
    Public Overloads Function write레코드(ByVal scrid As String, ByVal str기록방법 As String) As Boolean
        Dim bNewRecord As Boolean = True

        write레코드 = True

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Try
            Call setodbcCmd(odbcCmd, odbcDr)

            ' exist레코드 opens its own command for the lookup, separate from the one prepared just
            ' above, which is used for the write itself.
            If exist레코드(scrid) Then
                bNewRecord = False
            End If


            ' For example, a 추가 call for a product that already has a row for this site, date and
            ' kind throws before any write is sent. The message names the date, kind and product
            ' code.
            If str기록방법 = cls기록종류.추가 And bNewRecord = False Then
                Throw New Exception("추가할 자료가 이미 존재합니다. " & vbCrLf & "거래일자='" & Me.거래일자 & "', 자료종류='" & Me.자료종류 & "', 상품코드='" & Me.상품코드 & "'")
            End If

            Dim strSQL As String

            ' Parameters are cleared once here because each branch below adds its own set in its
            ' own placeholder order.
            odbcCmd.Parameters.Clear()

            If bNewRecord Then
                strSQL = "INSERT INTO " & TBLNAME_상품월마감
                strSQL = strSQL & "(사업장코드, 거래일자, 자료종류, 상품코드"
                strSQL = strSQL & ", 매입건수, 매입수량, 매입합계금액, 매입합계부가세"
                strSQL = strSQL & ", 환출건수, 환출수량, 환출합계금액, 환출합계부가세"
                strSQL = strSQL & ", 매출건수, 매출수량, 매출합계금액, 매출합계부가세"
                strSQL = strSQL & ", 환입건수, 환입수량, 환입합계금액, 환입합계부가세"
                strSQL = strSQL & ", 재고조정건수, 재고조정수량"
                strSQL = strSQL & ", AS입고건수, AS처리건수, AS수량"
                strSQL = strSQL & ", AS선출고건수, AS선출고수량"
                strSQL = strSQL & ", 데모위탁수량, 판매위탁수량"
                strSQL = strSQL & ", 데모수탁수량, 판매수탁수량"
                strSQL = strSQL & ", 자체소모건수, 자체소모수량, 정상품전환건수, 정상품전환수량"
                strSQL = strSQL & ", 사업장입고건수, 사업장입고수량, 사업장입고합계금액, 사업장입고합계부가세"
                strSQL = strSQL & ", 사업장출고건수, 사업장출고수량, 사업장출고합계금액, 사업장출고합계부가세"
                strSQL = strSQL & ", 마감여부"
                strSQL = strSQL & ")"
                strSQL = strSQL & "VALUES("
                strSQL = strSQL & "?"

                ' Only the four string fields use placeholders. The date and every total are
                ' written into the SQL text, so the VALUES items must follow the column list above
                ' one for one.
                strSQL = strSQL & "," & DATE_QT & Me.거래일자.ToShortDateString & DATE_QT
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"

                ' Totals are appended as text by the & operator. For example, 매입건수 2 and 매입수량 7
                ' put ,2,7 into the statement.
                strSQL = strSQL & "," & Me.매입건수
                strSQL = strSQL & "," & Me.매입수량
                strSQL = strSQL & "," & Me.매입합계금액
                strSQL = strSQL & "," & Me.매입합계부가세
                strSQL = strSQL & "," & Me.환출건수
                strSQL = strSQL & "," & Me.환출수량
                strSQL = strSQL & "," & Me.환출합계금액
                strSQL = strSQL & "," & Me.환출합계부가세
                strSQL = strSQL & "," & Me.매출건수
                strSQL = strSQL & "," & Me.매출수량
                strSQL = strSQL & "," & Me.매출합계금액
                strSQL = strSQL & "," & Me.매출합계부가세
                strSQL = strSQL & "," & Me.환입건수
                strSQL = strSQL & "," & Me.환입수량
                strSQL = strSQL & "," & Me.환입합계금액
                strSQL = strSQL & "," & Me.환입합계부가세
                strSQL = strSQL & "," & Me.재고조정건수
                strSQL = strSQL & "," & Me.재고조정수량
                strSQL = strSQL & "," & Me.AS입고건수
                strSQL = strSQL & "," & Me.AS처리건수
                strSQL = strSQL & "," & Me.AS수량
                strSQL = strSQL & "," & Me.AS선출고건수       '160415 추가
                strSQL = strSQL & "," & Me.AS선출고수량       '160415 추가

                strSQL = strSQL & "," & Me.데모위탁수량
                strSQL = strSQL & "," & Me.판매위탁수량
                strSQL = strSQL & "," & Me.데모수탁수량
                strSQL = strSQL & "," & Me.판매수탁수량
                strSQL = strSQL & "," & Me.자체소모건수
                strSQL = strSQL & "," & Me.자체소모수량
                strSQL = strSQL & "," & Me.정상품전환건수
                strSQL = strSQL & "," & Me.정상품전환수량
                strSQL = strSQL & "," & Me.사업장입고건수
                strSQL = strSQL & "," & Me.사업장입고수량
                strSQL = strSQL & "," & Me.사업장입고합계금액
                strSQL = strSQL & "," & Me.사업장입고합계부가세
                strSQL = strSQL & "," & Me.사업장출고건수
                strSQL = strSQL & "," & Me.사업장출고수량
                strSQL = strSQL & "," & Me.사업장출고합계금액
                strSQL = strSQL & "," & Me.사업장출고합계부가세

                ' This last placeholder takes 마감여부.
                strSQL = strSQL & ",?"

                strSQL = strSQL & ")"

                ' This order matches the placeholders: 사업장코드 first, then 자료종류 and 상품코드 after the
                ' inlined date, then 마감여부 at the end of VALUES.
                odbcCmd.Parameters.AddWithValue("사업장코드", If(Me.사업장코드, ""))
                odbcCmd.Parameters.AddWithValue("자료종류", If(Me.자료종류, ""))
                odbcCmd.Parameters.AddWithValue("상품코드", If(Me.상품코드, ""))
                odbcCmd.Parameters.AddWithValue("마감여부", If(Me.마감여부, ""))

            Else
                ' The UPDATE rewrites every total and the flag but never the key columns or ID, so
                ' the row keeps its identity and its database-assigned number.
                strSQL = "UPDATE " & TBLNAME_상품월마감

                strSQL = strSQL & " SET"
                strSQL = strSQL & " 매입건수=" & Me.매입건수
                strSQL = strSQL & ",매입수량=" & Me.매입수량
                strSQL = strSQL & ",매입합계금액=" & Me.매입합계금액
                strSQL = strSQL & ",매입합계부가세=" & Me.매입합계부가세
                strSQL = strSQL & ",환출건수=" & Me.환출건수
                strSQL = strSQL & ",환출수량=" & Me.환출수량
                strSQL = strSQL & ",환출합계금액=" & Me.환출합계금액
                strSQL = strSQL & ",환출합계부가세=" & Me.환출합계부가세
                strSQL = strSQL & ",매출건수=" & Me.매출건수
                strSQL = strSQL & ",매출수량=" & Me.매출수량
                strSQL = strSQL & ",매출합계금액=" & Me.매출합계금액
                strSQL = strSQL & ",매출합계부가세=" & Me.매출합계부가세
                strSQL = strSQL & ",환입건수=" & Me.환입건수
                strSQL = strSQL & ",환입수량=" & Me.환입수량
                strSQL = strSQL & ",환입합계금액=" & Me.환입합계금액
                strSQL = strSQL & ",환입합계부가세=" & Me.환입합계부가세
                strSQL = strSQL & ",재고조정건수=" & Me.재고조정건수
                strSQL = strSQL & ",재고조정수량=" & Me.재고조정수량
                strSQL = strSQL & ",AS입고건수=" & Me.AS입고건수
                strSQL = strSQL & ",AS처리건수=" & Me.AS처리건수
                strSQL = strSQL & ",AS수량=" & Me.AS수량
                strSQL = strSQL & ",AS선출고건수=" & Me.AS선출고건수       '160415 추가
                strSQL = strSQL & ",AS선출고수량=" & Me.AS선출고수량       '160415 추가


                strSQL = strSQL & ",데모위탁수량=" & Me.데모위탁수량
                strSQL = strSQL & ",판매위탁수량=" & Me.판매위탁수량
                strSQL = strSQL & ",데모수탁수량=" & Me.데모수탁수량
                strSQL = strSQL & ",판매수탁수량=" & Me.판매수탁수량
                strSQL = strSQL & ",자체소모건수=" & Me.자체소모건수
                strSQL = strSQL & ",자체소모수량=" & Me.자체소모수량
                strSQL = strSQL & ",정상품전환건수=" & Me.정상품전환건수
                strSQL = strSQL & ",정상품전환수량=" & Me.정상품전환수량
                strSQL = strSQL & ",사업장입고건수=" & Me.사업장입고건수
                strSQL = strSQL & ",사업장입고수량=" & Me.사업장입고수량
                strSQL = strSQL & ",사업장입고합계금액=" & Me.사업장입고합계금액
                strSQL = strSQL & ",사업장입고합계부가세=" & Me.사업장입고합계부가세
                strSQL = strSQL & ",사업장출고건수=" & Me.사업장출고건수
                strSQL = strSQL & ",사업장출고수량=" & Me.사업장출고수량
                strSQL = strSQL & ",사업장출고합계금액=" & Me.사업장출고합계금액
                strSQL = strSQL & ",사업장출고합계부가세=" & Me.사업장출고합계부가세
                strSQL = strSQL & ",마감여부=?"

                strSQL = strSQL & " WHERE 사업장코드=?"
                ' The WHERE clause uses the same keys and date form as exist레코드, so the row found
                ' there is the row updated here.
                strSQL = strSQL & " AND 거래일자 = " & DATE_QT & Me.거래일자.ToShortDateString & DATE_QT
                strSQL = strSQL & " AND 자료종류=?"
                strSQL = strSQL & " AND 상품코드=?"

                ' 마감여부 is added first because its placeholder in SET comes before the three in
                ' WHERE. Moving this line would bind the flag's value to 사업장코드.
                odbcCmd.Parameters.AddWithValue("마감여부", If(Me.마감여부, ""))
                odbcCmd.Parameters.AddWithValue("사업장코드", If(Me.사업장코드, ""))
                odbcCmd.Parameters.AddWithValue("자료종류", If(Me.자료종류, ""))
                odbcCmd.Parameters.AddWithValue("상품코드", If(Me.상품코드, ""))
            End If


            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            write레코드 = False
            Call resetodbcCmd(odbcCmd, odbcDr)
            ' The original exception is wrapped as text, so callers get its full ToString output,
            ' stack trace included, as the new message.
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDr)
    End Function

    ''' <summary>
    ''' Rebuilds the month-close rows for the month that contains dt시작연월. It removes this site's
    ''' kind "3" rows in that month, sums ledger rows per product, and writes one row per product,
    ''' dated the month's last day, through a separate working object, leaving Me unchanged. When
    ''' sb1 is given, a progress bar on it tracks the write loop.
    ''' </summary>
    Public Overloads Function 월마감(ByVal scrid As String, ByVal dt시작연월 As Date, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim odbcA As New OdbcDataAdapter
        Dim dt As New DataTable
        Dim dr As DataRow

        월마감 = True

        Dim dt1일 As Date
        Dim dt종료 As Date
        Dim nYear, nMonth As Integer

        ' One working object is reused for every product. Each pass reassigns every field write레코드
        ' reads, so no value carries over from the previous product.
        Dim obj상품월마감 As New cls상품월마감

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Dim pb As ProgressBar = Nothing
        ' The bar is created only when a status bar is passed, and every later use of pb is
        ' guarded by the same test, because pb stays Nothing otherwise.
        If Not sb1 Is Nothing Then
            pb = cls공통.newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = False
        End If
        Try
            nYear = dt시작연월.Year
            nMonth = dt시작연월.Month

            ' The day of dt시작연월 is dropped: the range runs from the 1st to the last day that
            ' Date.DaysInMonth gives. For February of a leap year it returns 29, so dt종료 falls on
            ' the 29th; an input anywhere in a 30-day month ends the range on the 30th.
            dt1일 = CDate(Format(nYear, "0000") & "-" & Format(nMonth, "00") & "-01")
            dt종료 = CDate(Format(nYear, "0000") & "-" & Format(nMonth, "00") & "-" & Format(Date.DaysInMonth(nYear, nMonth), "00"))

            ' One command serves both the DELETE and the aggregation query below. It is released
            ' after the loop or in the catch.
            Call setodbcCmd(odbcCmd, odbcDr)

            Dim strSQL, strColumn As String

            ' This statement removes this site's month-close rows for the month before the
            ' totals are written again by write레코드.
            strSQL = "DELETE FROM " & TBLNAME_상품월마감
            strSQL = strSQL & " WHERE 사업장코드='" & g_작업환경.사업장코드 & "'"
            strSQL = strSQL & " AND 거래일자 >= " & DATE_QT & dt1일.ToShortDateString & DATE_QT
            strSQL = strSQL & " AND 거래일자 <= " & DATE_QT & dt종료.ToShortDateString & DATE_QT
            strSQL = strSQL & " AND 자료종류 = '" & "3" & "'"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            ' strColumn collects one conditional sum per output column. For each ledger row, the
            ' strIF, strTHEN, strELSE and strEND pieces yield the chosen value when 전표종류 matches
            ' and 0 otherwise, and sum adds these per product. A 1 in the THEN part gives a count;
            ' 수량, 합계금액 or 부가세 gives a total.
            strColumn = "상품코드"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매입 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 1 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 매입건수"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매입 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 매입수량"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매입 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 합계금액 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 매입합계금액"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매입 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 부가세 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 매입합계부가세"

            ' The 환출 columns reuse the 매입 kind with 수량 < 0, so those rows are counted in both
            ' groups. For example, 매입 rows with 수량 10 and -3 give 매입건수 2 and 매입수량 7, along with
            ' 환출건수 1 and 환출수량 -3.
            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매입 & "' AND 수량 < 0 "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 1 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 환출건수"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매입 & "' AND 수량 < 0 "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 환출수량"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매입 & "' AND 수량 < 0 "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 합계금액 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 환출합계금액"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매입 & "' AND 수량 < 0 "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 부가세 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 환출합계부가세"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매출 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 1 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 매출건수"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매출 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 매출수량"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매출 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 합계금액 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 매출합계금액"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매출 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 부가세 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 매출합계부가세"

            ' 환입 is the same split applied to 매출: 매출 rows with a negative 수량, which also stay in
            ' the 매출 totals.
            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매출 & "' AND 수량 < 0 "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 1 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 환입건수"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매출 & "' AND 수량 < 0 "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 환입수량"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매출 & "' AND 수량 < 0 "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 합계금액 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 환입합계금액"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.매출 & "' AND 수량 < 0 "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 부가세 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 환입합계부가세"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.재고조정 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 1 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 재고조정건수"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.재고조정 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 재고조정수량"

            ' AS입고 and AS출고 each get a count column and a quantity column. The two quantity sums
            ' are merged into a single field later, in the loop.
            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.AS입고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 1 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") as AS입고건수"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.AS출고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 1 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") as AS처리건수"


            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.AS입고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") as AS입고수량"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.AS출고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") as AS출고수량"


            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.AS선출고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 1 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") as AS선출고건수"         '160415 추가

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.AS선출고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") as AS선출고수량"         '160415 추가

            ' These four kinds get only a 수량 sum, matching the fields of this class that have no
            ' 건수 counterpart.
            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.데모위탁 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") as 데모위탁수량"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.판매위탁 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") as 판매위탁수량"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.데모수탁 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") as 데모수탁수량"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.판매수탁 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") as 판매수탁수량"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.자체소모 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 1 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 자체소모건수"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.자체소모 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 자체소모수량"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.정상품전환 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 1 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 정상품전환건수"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.정상품전환 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 정상품전환수량"

            ' 사업장입고 and 사업장출고 get the full set of count, quantity, amount and tax sums, like 매입
            ' and 매출 above.
            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.사업장입고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 1 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 사업장입고건수"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.사업장입고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 사업장입고수량"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.사업장입고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 합계금액 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 사업장입고합계금액"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.사업장입고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 부가세 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 사업장입고합계부가세"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.사업장출고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 1 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 사업장출고건수"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.사업장출고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 수량 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 사업장출고수량"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.사업장출고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 합계금액 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 사업장출고합계금액"

            strColumn = strColumn & ", sum(" & strIF
            strColumn = strColumn & " 전표종류='" & cls전표종류.사업장출고 & "' "
            strColumn = strColumn & strTHEN
            strColumn = strColumn & " 부가세 "
            strColumn = strColumn & strELSE
            strColumn = strColumn & " 0 "
            strColumn = strColumn & strEND
            strColumn = strColumn & ") AS 사업장출고합계부가세"


            ' Grouping by 상품코드 yields one result row per product with at least one qualifying
            ' ledger row in the month. A product with none gets no row at all, and its old row for
            ' the month is already gone after the DELETE.
            strSQL = "select " & strColumn
            strSQL = strSQL & " from " & cls매입매출장.TBLNAME_매입매출장
            strSQL = strSQL & " where "
            ' Only ledger rows with 자료종류 '0' and 폐기여부 'N', dated from dt1일 to dt종료 inclusive, are
            ' summed. The filter has no 사업장코드 condition.
            strSQL = strSQL & "     (자료종류='0')"
            strSQL = strSQL & " and 거래일자 >= " & DATE_QT & dt1일.ToShortDateString & DATE_QT
            strSQL = strSQL & " and 거래일자 <= " & DATE_QT & dt종료.ToShortDateString & DATE_QT
            strSQL = strSQL & " and 폐기여부='N'"

            strSQL = strSQL & " GROUP BY 상품코드"

            odbcCmd.CommandText = strSQL

            Call cls공통.setTextSB(sb1, "집계 중....")

            odbcA.SelectCommand = odbcCmd

            dt.Clear()
            ' Fill loads the whole grouped result into dt before any write, so the loop below
            ' works from memory rather than an open reader.
            odbcA.Fill(dt)

            ' With nCount equal to 0 the loop below does not run, so the progress division never
            ' sees a zero count and nothing is written.
            Dim nCount As Integer = dt.Rows.Count

            Call cls공통.setTextSB(sb1, "")

            If Not sb1 Is Nothing Then
                pb.Visible = True
            End If

            Dim i As Integer
            For i = 0 To nCount - 1
                If Not sb1 Is Nothing Then
                    ' The bar moves only when the rounded percentage is a multiple of 10. With 50
                    ' rows, i = 5 gives 10 and i = 6 gives 12, so every fifth row updates it; with
                    ' 3 rows the values are 0, 33 and 67, so only the first does. DoEvents lets
                    ' the form repaint between steps.
                    If CInt(i / nCount * 100) Mod 10 = 0 Then
                        pb.Value = CInt(i / nCount * 100)
                        Application.DoEvents()
                    End If
                End If
                dr = dt.Rows(i)
                With obj상품월마감
                    ' Every written row gets the current site, the month's last day and kind "3",
                    ' the same values the opening DELETE matches.
                    .사업장코드 = g_작업환경.사업장코드
                    .거래일자 = dt종료
                    .자료종류 = "3"
                    .상품코드 = cls공통.checknull(dr.Item("상품코드"), "S")
                    .매입건수 = CInt(cls공통.checknull(dr.Item("매입건수"), "N"))
                    .매입수량 = cls공통.checknull(dr.Item("매입수량"), "D")
                    .매입합계금액 = cls공통.checknull(dr.Item("매입합계금액"), "D")
                    .매입합계부가세 = cls공통.checknull(dr.Item("매입합계부가세"), "D")
                    .환출건수 = CInt(cls공통.checknull(dr.Item("환출건수"), "N"))
                    .환출수량 = cls공통.checknull(dr.Item("환출수량"), "D")
                    .환출합계금액 = cls공통.checknull(dr.Item("환출합계금액"), "D")
                    .환출합계부가세 = cls공통.checknull(dr.Item("환출합계부가세"), "D")
                    .매출건수 = CInt(cls공통.checknull(dr.Item("매출건수"), "N"))
                    .매출수량 = cls공통.checknull(dr.Item("매출수량"), "D")
                    .매출합계금액 = cls공통.checknull(dr.Item("매출합계금액"), "D")
                    .매출합계부가세 = cls공통.checknull(dr.Item("매출합계부가세"), "D")
                    .환입건수 = CInt(cls공통.checknull(dr.Item("환입건수"), "N"))
                    .환입수량 = cls공통.checknull(dr.Item("환입수량"), "D")
                    .환입합계금액 = cls공통.checknull(dr.Item("환입합계금액"), "D")
                    .환입합계부가세 = cls공통.checknull(dr.Item("환입합계부가세"), "D")
                    .재고조정건수 = CInt(cls공통.checknull(dr.Item("재고조정건수"), "N"))
                    .재고조정수량 = cls공통.checknull(dr.Item("재고조정수량"), "D")
                    .AS입고건수 = CInt(cls공통.checknull(dr.Item("AS입고건수"), "N"))
                    .AS처리건수 = CInt(cls공통.checknull(dr.Item("AS처리건수"), "N"))
                    ' AS수량 is the difference of two sums. For example, AS입고수량 5 and AS출고수량 2 store
                    ' 3.
                    .AS수량 = CDbl(cls공통.checknull(dr.Item("AS입고수량"), "D")) - CDbl(cls공통.checknull(dr.Item("AS출고수량"), "D"))
                    .AS선출고건수 = CInt(cls공통.checknull(dr.Item("AS선출고건수"), "N"))         '160415 추가
                    .AS선출고수량 = cls공통.checknull(dr.Item("AS선출고수량"), "D")         '160415 추가
                    .데모위탁수량 = cls공통.checknull(dr.Item("데모위탁수량"), "D")
                    .판매위탁수량 = cls공통.checknull(dr.Item("판매위탁수량"), "D")
                    .데모수탁수량 = cls공통.checknull(dr.Item("데모수탁수량"), "D")
                    .판매수탁수량 = cls공통.checknull(dr.Item("판매수탁수량"), "D")
                    .자체소모건수 = CInt(cls공통.checknull(dr.Item("자체소모건수"), "N"))
                    .자체소모수량 = cls공통.checknull(dr.Item("자체소모수량"), "D")
                    .정상품전환건수 = CInt(cls공통.checknull(dr.Item("정상품전환건수"), "N"))
                    .정상품전환수량 = cls공통.checknull(dr.Item("정상품전환수량"), "D")
                    .사업장입고건수 = CInt(cls공통.checknull(dr.Item("사업장입고건수"), "N"))
                    .사업장입고수량 = cls공통.checknull(dr.Item("사업장입고수량"), "D")
                    .사업장입고합계금액 = cls공통.checknull(dr.Item("사업장입고합계금액"), "D")
                    .사업장입고합계부가세 = cls공통.checknull(dr.Item("사업장입고합계부가세"), "D")
                    .사업장출고건수 = CInt(cls공통.checknull(dr.Item("사업장출고건수"), "N"))
                    .사업장출고수량 = cls공통.checknull(dr.Item("사업장출고수량"), "D")
                    .사업장출고합계금액 = cls공통.checknull(dr.Item("사업장출고합계금액"), "D")
                    .사업장출고합계부가세 = cls공통.checknull(dr.Item("사업장출고합계부가세"), "D")
                    ' "Y" marks the row as closed, unlike the "N" default from initData.
                    .마감여부 = "Y"

                    월마감 = .write레코드(scrid, cls기록종류.갱신)
                    ' write레코드 reports a failure by throwing, which sends control to the catch
                    ' below. No later product is written after the first failure.
                    If 월마감 = False Then
                        Exit For
                    End If
                End With
            Next
            ' Releases the loaded rows once every product has been written.
            dt.Clear()

        Catch ex As Exception
            월마감 = False
            ' Failures are rethrown with the original exception's text. The status-bar cleanup
            ' after End Try is reached only when the Try block completes.
            Call resetodbcCmd(odbcCmd, odbcDr)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDr)
        ' Removes the bar from the status bar and repaints it so no stale progress stays visible.
        If Not sb1 Is Nothing Then
            pb.Visible = False
            pb.Parent = Nothing
            pb.Dispose()
            sb1.Refresh()
        End If

    End Function
End Class
