' Brings database tables' columns up to the layout the program expects, on either MSSQL or MySQL
' as chosen by Common.g_작업환경.DB종류, and copies one account code from the basic-data source when it
' is missing. Each ALTER method reads a table's column metadata with a one-row SELECT and
' FillSchema, then issues ALTER TABLE to add a missing column or retype an existing one, all
' inside one transaction opened through DatabaseManager. Those methods return True only when the
' commit succeeds, and roll back on any exception. exist_constraint and do_drop_constraint run SQL
' Server system-catalog queries through an ODBC command and reader supplied by the caller.
Imports System.Data.Odbc

Partial Public Class cls데이터테이블

    ''' <summary>
    ''' Adds four columns to the individual and aggregate order tables when absent, returning the
    ''' commit result. A column that already exists is left untouched, even if its type or default
    ''' differ from the lists below.
    ''' </summary>
    Public Function alterTable주문서(ByVal scrid As String) As Boolean
        Dim mysqlDA As New MySql.Data.MySqlClient.MySqlDataAdapter
        Dim odbcDa As New Odbc.OdbcDataAdapter
        Dim g_ds As New DataSet
        Dim dt조정 As New DataTable
        Dim dt As New DataTable
        Dim bOK As Boolean = False
        Dim bTrans As Boolean = False
        Dim dc As Data.DataColumn
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader
        Dim mysqlCmd As MySql.Data.MySqlClient.MySqlCommand
        Dim strSQL As String
        Dim strTable As String
        Dim flg_null As New ArrayList
        Dim bflg_null As Boolean = False
        Dim type_flg_null As Boolean = True
        Dim arrTables As New ArrayList

        Dim arrTableFields As New ArrayList
        Dim arrDatatype As New ArrayList
        Dim arrDefault As New ArrayList
        Dim arrModify As New ArrayList

        Dim strDataType As String
        Dim iRow As Integer

        Try
            ' The five lists are read by the same index, so entry i of each describes one column:
            ' table, field name, type, null/default clause and charset code. They must stay the
            ' same length and in the same order; two tables appear twice because each gets two
            ' fields.
            arrTables.Clear()
            arrTables.Add(DatabaseManager.TBLNAME_주문서_개별)
            arrTables.Add(DatabaseManager.TBLNAME_주문서_개별)
            arrTables.Add(DatabaseManager.TBLNAME_주문서_집계)
            arrTables.Add(DatabaseManager.TBLNAME_주문서_집계)

            arrTableFields.Clear()
            arrTableFields.Add("당일배송여부")
            arrTableFields.Add("두시간배송여부")
            arrTableFields.Add("등록일시")
            arrTableFields.Add("등록자")

            arrDatatype.Clear()
            arrDatatype.Add("CHAR(1)")
            arrDatatype.Add("CHAR(1)")
            arrDatatype.Add("DATETIME")
            arrDatatype.Add("VARCHAR(32)")

            arrDefault.Clear()
            arrDefault.Add("NULL DEFAULT 'N'")
            arrDefault.Add("NULL DEFAULT 'N'")
            arrDefault.Add("NULL")
            arrDefault.Add("NULL")

            ' Only code "C" adds a MySQL character-set clause; "T" and any other code add nothing.
            arrModify.Clear()
            arrModify.Add("C")
            arrModify.Add("C")
            arrModify.Add("T")
            arrModify.Add("C")

            ' Every ALTER below runs in this one transaction, so a failure on a later column rolls
            ' back the earlier ones too, as far as the database can roll back DDL.
            Call DatabaseManager.beginTrans()
            bTrans = True

            ' cmd and rd come back ready from DatabaseManager; cmd reads the schema on MSSQL and
            ' runs every ALTER on both database types.
            Call DatabaseManager.setodbcCmd(cmd, rd)

            ' Only one of these is filled, so a single string template serves both dialects.
            Dim strTop As String = ""
            Dim strLimit As String = ""
            Select Case Common.g_작업환경.DB종류
                Case "MSSQL"
                    strTop = " TOP 1"
                Case "MYSQL"
                    strLimit = " LIMIT 1"
                    ' The MySQL command is used only to read the schema through the MySQL adapter.
                    mysqlCmd = DatabaseManager.g_mysqlConn.CreateCommand
            End Select

            '====================================================
            '기존 테이블에 추가된 필드들 insert
            '====================================================
            For iRow = 0 To arrTables.Count - 1
                strTable = cls공통.checknull(arrTables.Item(iRow), "S")
                ' For an MSSQL table t this gives "SELECT  TOP 1 * FROM t"; for MySQL it gives
                ' "SELECT  * FROM t LIMIT 1".
                strSQL = "SELECT " & strTop & " * FROM " & strTable & strLimit

                g_ds.Clear()

                Select Case Common.g_작업환경.DB종류
                    Case "MSSQL"
                        cmd.CommandText = strSQL
                        odbcDa.SelectCommand = cmd
                        ' FillSchema loads only column metadata into a table named strTable inside
                        ' g_ds, without fetching rows.
                        odbcDa.FillSchema(g_ds, SchemaType.Source, strTable)
                    Case "MYSQL"
                        mysqlCmd.CommandText = strSQL
                        mysqlDA.SelectCommand = mysqlCmd
                        mysqlDA.FillSchema(g_ds, SchemaType.Source, strTable)
                End Select

                dt = g_ds.Tables(strTable)
                ' Looking up a column name that is not in the DataTable yields Nothing, which is
                ' the signal that the field must be added.
                dc = dt.Columns(cls공통.checknull(arrTableFields.Item(iRow), "S"))

                If dc Is Nothing Then
                    Select Case Common.g_작업환경.DB종류
                        Case "MYSQL"
                            ' For index 2 on MySQL this builds "ALTER TABLE <aggregate table> ADD
                            ' COLUMN 등록일시 DATETIME NULL".
                            strSQL = "ALTER TABLE " & strTable & " ADD COLUMN " & _
                                    cls공통.checknull(arrTableFields.Item(iRow), "S")
                            strSQL &= " " & cls공통.checknull(arrDatatype.Item(iRow), "S")

                            strDataType = cls공통.checknull(arrModify.Item(iRow), "S")
                            Select Case strDataType
                                Case "C" '문자
                                    strSQL &= " CHARACTER SET euckr COLLATE euckr_korean_ci"
                            End Select

                            strSQL &= " " & cls공통.checknull(arrDefault.Item(iRow), "S")
                        ' Any DB종류 other than MYSQL takes this branch; for index 0 it builds
                        ' "ALTER TABLE <individual table> ADD 당일배송여부 CHAR(1) NULL DEFAULT 'N'".
                        Case Else
                            strSQL = "ALTER TABLE " & strTable & " ADD " & _
                                    cls공통.checknull(arrTableFields.Item(iRow), "S")
                            strSQL &= " " & cls공통.checknull(arrDatatype.Item(iRow), "S")
                            strSQL &= " " & cls공통.checknull(arrDefault.Item(iRow), "S")
                    End Select

                    cmd.CommandText = strSQL
                    cmd.ExecuteNonQuery()
                End If
                g_ds.Clear()
            Next iRow


            ' bTrans is always True at this point, so the result is whatever commitTrans reports.
            If bTrans = True Then
                bOK = DatabaseManager.commitTrans()
            Else
                bOK = True
            End If
        Catch ex As Exception
            ' bOK is still False here, and clearing bTrans keeps the check after the Try from
            ' rolling back a second time.
            If bTrans = True Then
                Call DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            Call DatabaseManager.resetodbcCmd(cmd, rd)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rd)
        ' This catches the case where commitTrans itself returned False without throwing.
        If bTrans = True And bOK = False Then
            Call DatabaseManager.rollbackTrans()
        End If
        bTrans = False
        Return bOK
    End Function

    ''' <summary>
    ''' Makes sure one account code exists in the account table, copying its rows from the
    ''' basic-data source if it does not. It returns True when the code was already present or every
    ''' copy succeeded, including when the source has no such code, and returns False when the
    ''' source cannot be opened or any step throws.
    ''' </summary>
    Public Function add계정과목(ByVal str계정코드 As String) As Boolean
        Dim blnReturn As Boolean = True

        Dim strSQL As String
        Dim strTable As String

        Try
            ' When opening fails, Exit Try skips straight to the cleanup calls and False is
            ' returned.
            blnReturn = DatabaseManager.openDB기본자료(oleConn)
            If blnReturn = False Then
                Exit Try
            End If
            Call Me.setcmd()
            ' cmd and _odbcReader here are members of the class, not locals, and they are released
            ' again in the cleanup below.
            Call DatabaseManager.setodbcCmd(cmd, _odbcReader)


            strTable = cls계정과목.TBLNAME_계정과목
            strSQL = "SELECT * FROM " & strTable
            strSQL &= " WHERE 계정코드=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@계정코드", str계정코드)

            ' Any existing row for the code ends the method early with True and inserts nothing.
            _odbcReader = cmd.ExecuteReader
            If _odbcReader.HasRows Then
                _odbcReader.Close()
                Exit Try
            End If
            _odbcReader.Close()
            cmd.Parameters.Clear()

            '기본자료 Access db
            strTable = "계정과목"
            ' This query reads the basic-data table through oleCmd, while the inserts below go
            ' through the ODBC cmd.
            strSQL = "SELECT * FROM " & strTable
            strSQL &= " WHERE 계정코드=?"

            oleCmd.CommandText = strSQL
            oleCmd.Parameters.Clear()
            oleCmd.Parameters.AddWithValue("@계정코드", str계정코드)
            _oleDbReader = oleCmd.ExecuteReader
            ' Each matching source row becomes one INSERT, so duplicates in the source are copied
            ' as duplicates.
            Do While (_oleDbReader.Read() = True)
                strTable = cls계정과목.TBLNAME_계정과목
                strSQL = "INSERT INTO " & strTable
                strSQL &= "("
                strSQL &= "계정코드, 계정명, 계정표기명, 차대변구분, 그룹식별자코드,"
                strSQL &= "그룹식별자, 분개과목여부, 보조장출력, 재무제표라벨, 비고,"
                strSQL &= "내부계정코드, 계정과목계층, 계정대분류, 계정중분류, 계정소분류,"
                strSQL &= "수정가능여부, 폐기여부, 등록일자, 등록자"
                strSQL &= ")"
                strSQL &= "VALUES("
                ' Text columns go through checknull with "S" and are wrapped in single quotes;
                ' only 계정과목계층, read with "N", is written unquoted.
                strSQL &= "'" & cls공통.checknull(_oleDbReader("계정코드"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("계정명"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("계정표기명"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("차대변구분"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("그룹식별자코드"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("그룹식별자"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("분개과목여부"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("보조장출력"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("재무제표라벨"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("비고"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("내부계정코드"), "S") & "'"
                strSQL &= "," & cls공통.checknull(_oleDbReader("계정과목계층"), "N")
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("계정대분류"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("계정중분류"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("계정소분류"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("수정가능여부"), "S") & "'"
                strSQL &= ",'" & cls공통.checknull(_oleDbReader("폐기여부"), "S") & "'"
                ' The registration date is today's date as a short date string inside DATE_QT, so
                ' its format follows the current culture.
                strSQL &= "," & DatabaseManager.DATE_QT & Date.Now.ToShortDateString & DatabaseManager.DATE_QT
                strSQL &= ",'" & Common.g_작업환경.작업자아이디 & "'"

                strSQL &= ")"

                ' These inserts are not wrapped in a transaction opened here; an exception on any
                ' row jumps to Catch and the method returns False.
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Loop
            _oleDbReader.Close()
        Catch ex As Exception
            blnReturn = False
        End Try

        ' The cleanup runs on every path, including the early exits, and closes the basic-data
        ' connection.
        Call Me.resetcmd()
        Call DatabaseManager.resetodbcCmd(cmd, _odbcReader)
        Call DatabaseManager.closeDB기본자료(oleConn)

        Return blnReturn
    End Function

    ''' <summary>
    ''' Changes the type of the price and amount columns in the purchase-price, buy, buy-item, sale
    ''' and sale-item tables, keeping each column's nullability and default. It uses the same
    ''' transaction and commit rules as alterTable주문서.
    ''' </summary>
    Public Function alterTable단가금액(ByVal scrid As String) As Boolean
        Dim mysqlDA As New MySql.Data.MySqlClient.MySqlDataAdapter
        Dim odbcDa As New Odbc.OdbcDataAdapter
        Dim g_ds As New DataSet
        Dim dt조정 As New DataTable
        Dim dt As New DataTable
        Dim bOK As Boolean = False
        Dim bTrans As Boolean = False
        Dim dc As Data.DataColumn
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader
        Dim mysqlCmd As MySql.Data.MySqlClient.MySqlCommand
        Dim strSQL As String
        Dim strTable As String
        Dim flg_null As New ArrayList
        Dim bflg_null As Boolean = False
        Dim type_flg_null As Boolean = True

        Dim arrTable_NullTxt As New ArrayList

        Dim strSFT As String
        Dim iRow As Integer
        Dim strNull As String
        Dim strMFT As String

        Dim nullable As Boolean
        Dim strFDT As String
        Dim strNewMFT As String


        Try
            ' Each entry is comma-separated: table, mode ("A" add or "M" modify), column, type,
            ' charset code ("C" adds the MySQL charset) and an optional trailing clause. The
            ' trailing comma leaves that clause empty, so the existing nullability and default are
            ' rebuilt instead.
            arrTable_NullTxt.Clear()
            arrTable_NullTxt.Add(cls상품매입가격.TBLNAME_상품매입가격 & ",M,매입가격,decimal,N,")
            arrTable_NullTxt.Add(cls상품매입가격.TBLNAME_상품매입가격 & ",M,최저가격,decimal,N,")
            arrTable_NullTxt.Add(cls상품매입가격.TBLNAME_상품매입가격 & ",M,최고가격,decimal,N,")
            arrTable_NullTxt.Add(cls상품매입가격.TBLNAME_상품매입가격 & ",M,평균가격,decimal,N,")
            arrTable_NullTxt.Add(cls상품매입가격.TBLNAME_상품매입가격 & ",M,누적평균가격,decimal,N,")
            arrTable_NullTxt.Add(cls상품매입가격.TBLNAME_상품매입가격 & ",M,누적수량,double,N,")
            arrTable_NullTxt.Add(cls상품매입가격.TBLNAME_상품매입가격 & ",M,누적매입금액,decimal,N,")
            arrTable_NullTxt.Add(clsBuy.TBLNAME_buy & ",M,cash_amt,decimal,N,")
            arrTable_NullTxt.Add(clsBuy.TBLNAME_buy & ",M,bank_open_amt,decimal,N,")
            arrTable_NullTxt.Add(clsBuy.TBLNAME_buy & ",M,credit_amt,decimal,N,")
            arrTable_NullTxt.Add(clsBuy.TBLNAME_buy & ",M,card_amt,decimal,N,")
            arrTable_NullTxt.Add(clsBuy.TBLNAME_buy & ",M,tot_vat,decimal,N,")
            arrTable_NullTxt.Add(clsBuy.TBLNAME_buy & ",M,slip_no,int,N,")
            arrTable_NullTxt.Add(clsBuyItem.TBLNAME_buy_item & ",M,qty,double,N,")
            arrTable_NullTxt.Add(clsBuyItem.TBLNAME_buy_item & ",M,cost,decimal,N,")
            arrTable_NullTxt.Add(clsBuyItem.TBLNAME_buy_item & ",M,amt,decimal,N,")
            arrTable_NullTxt.Add(clsBuyItem.TBLNAME_buy_item & ",M,vat,decimal,N,")
            arrTable_NullTxt.Add(clsSale.TBLNAME_sale & ",M,cash_amt,decimal,N,")
            arrTable_NullTxt.Add(clsSale.TBLNAME_sale & ",M,bank_open_amt,decimal,N,")
            arrTable_NullTxt.Add(clsSale.TBLNAME_sale & ",M,credit_amt,decimal,N,")
            arrTable_NullTxt.Add(clsSale.TBLNAME_sale & ",M,card_amt,decimal,N,")
            arrTable_NullTxt.Add(clsSale.TBLNAME_sale & ",M,tot_vat,decimal,N,")
            arrTable_NullTxt.Add(clsSale.TBLNAME_sale & ",M,slip_no,int,N,")
            arrTable_NullTxt.Add(clsSale.TBLNAME_sale & ",M,적립예정포인트,decimal,N,")
            arrTable_NullTxt.Add(clsSaleItem.TBLNAME_sale_item & ",M,qty,double,N,")
            arrTable_NullTxt.Add(clsSaleItem.TBLNAME_sale_item & ",M,cost,decimal,N,")
            arrTable_NullTxt.Add(clsSaleItem.TBLNAME_sale_item & ",M,amt,decimal,N,")
            arrTable_NullTxt.Add(clsSaleItem.TBLNAME_sale_item & ",M,vat,decimal,N,")

            Call DatabaseManager.beginTrans()
            bTrans = True

            Call DatabaseManager.setodbcCmd(cmd, rd)

            Dim strTop As String = ""
            Dim strLimit As String = ""
            Select Case Common.g_작업환경.DB종류
                Case "MSSQL"
                    strTop = " TOP 1"
                Case "MYSQL"
                    strLimit = " LIMIT 1"
                    mysqlCmd = DatabaseManager.g_mysqlConn.CreateCommand
            End Select

            For iRow = 0 To arrTable_NullTxt.Count - 1
                ' Field 0 is the table name; the remaining fields are split out after the schema
                ' is read.
                strTable = cls공통.getSplitValue(arrTable_NullTxt.Item(iRow), ",", 0)
                strSQL = "SELECT " & strTop & " * FROM " & strTable & strLimit

                g_ds.Clear()

                Select Case Common.g_작업환경.DB종류
                    Case "MSSQL"
                        cmd.CommandText = strSQL
                        odbcDa.SelectCommand = cmd
                        odbcDa.FillSchema(g_ds, SchemaType.Source, strTable)
                    Case "MYSQL"
                        mysqlCmd.CommandText = strSQL
                        mysqlDA.SelectCommand = mysqlCmd
                        mysqlDA.FillSchema(g_ds, SchemaType.Source, strTable)
                End Select

                dt = g_ds.Tables(strTable)

                strNull = cls공통.getSplitValue(arrTable_NullTxt.Item(iRow), ",", 2)
                strSFT = cls공통.getSplitValue(arrTable_NullTxt.Item(iRow), ",", 1)
                strMFT = cls공통.getSplitValue(arrTable_NullTxt.Item(iRow), ",", 3)
                strFDT = cls공통.getSplitValue(arrTable_NullTxt.Item(iRow), ",", 5)
                strNewMFT = cls공통.getSplitValue(arrTable_NullTxt.Item(iRow), ",", 4)

                ' Type words are mapped per database. For example, "decimal" becomes
                ' "decimal(19,4)" on MySQL and "money" elsewhere, and "double" becomes "float"
                ' except on MySQL. "int" is kept as given.
                Select Case strMFT.ToLower
                    Case "double"
                        If Not Common.g_작업환경.DB종류 = "MYSQL" Then
                            strMFT = "float"
                        End If
                    Case "decimal"
                        If Common.g_작업환경.DB종류 = "MYSQL" Then
                            strMFT = "decimal(19,4)"
                        Else
                            strMFT = "money"
                        End If

                End Select

                ' strNull holds the column name, and dc is Nothing when the table lacks that
                ' column.
                dc = dt.Columns(strNull)
                Select Case strSFT
                    ' Mode A only adds a missing column, built the same way as in alterTable주문서.
                    Case "A"
                        If dc Is Nothing Then
                            Select Case Common.g_작업환경.DB종류
                                Case "MYSQL"
                                    strSQL = "ALTER TABLE " & strTable & " ADD COLUMN " & strNull
                                    strSQL &= " " & strMFT
                                    Select Case strNewMFT
                                        Case "C"
                                            strSQL &= " CHARACTER SET euckr COLLATE euckr_korean_ci"
                                    End Select
                                    strSQL &= " " & strFDT
                                Case Else
                                    strSQL = "ALTER TABLE " & strTable & " ADD " & strNull
                                    strSQL &= " " & strMFT
                                    strSQL &= " " & strFDT
                            End Select

                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        End If
                    ' Mode M only touches a column that already exists; a missing column is
                    ' silently skipped.
                    Case "M"
                        If Not dc Is Nothing Then
                            ' Nullability is read before the ALTER so it can be restated, because
                            ' the new column definition replaces the old one.
                            nullable = dc.AllowDBNull
                            Dim strDefault As String = ""

                            Select Case Common.g_작업환경.DB종류
                                Case "MYSQL"
                                    ' On MySQL, MODIFY COLUMN needs no constraint handling; the
                                    ' default is restated in the clause built below.
                                    strSQL = "ALTER TABLE " & strTable & " MODIFY COLUMN " & strNull
                                    strSQL &= " " & strMFT
                                    Select Case strNewMFT
                                        Case "C"
                                            strSQL &= " CHARACTER SET euckr COLLATE euckr_korean_ci"
                                    End Select
                                Case Else
                                    '=============================
                                    '디폴트 이름 찾아내기
                                    '=============================
                                    If Common.g_작업환경.DB종류 = "MSSQL" Then
                                        ' The test runs on the already-mapped type, so on MSSQL
                                        ' the decimal entries arrive as "money" and the double
                                        ' entries as "float"; both are in the list.
                                        Select Case strMFT.ToLower
                                            Case "double", "float", "int", "smallint", "money", "decimal"
                                                strSQL = "SELECT name FROM sysobjects"
                                                ' The first query finds the default bound to the
                                                ' column through syscolumns. The fallback matches
                                                ' names of the form DF_table_column. Only the first
                                                ' row found is dropped.
                                                strSQL &= " WHERE id = (SELECT cdefault FROM syscolumns WHERE id = OBJECT_ID(?) AND name = ?)"
                                                strSQL &= " AND xtype='D'"
                                                cmd.CommandText = strSQL
                                                cmd.Parameters.Clear()
                                                cmd.Parameters.AddWithValue("@table", strTable)
                                                cmd.Parameters.AddWithValue("@name", strNull)
                                                rd = cmd.ExecuteReader
                                                strSQL = ""
                                                If Not rd.HasRows Then
                                                    rd.Close()
                                                    cmd.Parameters.Clear()
                                                    strSQL = "SELECT name FROM sysobjects"
                                                    ' For table t and column cash_amt the pattern is
                                                    ' 'DF_t_cash_amt%', which matches default names
                                                    ' generated from that table and column.
                                                    strSQL &= " WHERE name like 'DF_" & strTable & "_" & strNull & "%'"
                                                    strSQL &= " AND xtype='D'"
                                                    cmd.CommandText = strSQL
                                                    rd = cmd.ExecuteReader
                                                End If
                                                ' strSQL becomes the DROP statement only when a
                                                ' default was found; otherwise it stays empty from
                                                ' the reset above.
                                                If rd.HasRows Then
                                                    rd.Read()
                                                    strSQL = "ALTER TABLE " & strTable & " DROP CONSTRAINT " & cls공통.checknull(rd("name"), "S")
                                                    strDefault = cls공통.checknull(rd("name"), "S")
                                                End If
                                                rd.Close()
                                                cmd.Parameters.Clear()
                                                ' The default's definition text is read before the
                                                ' drop so it can be recreated after the type change;
                                                ' if no text is returned, Convert.ToString gives an
                                                ' empty string and nothing is restored.
                                                If strDefault <> "" Then
                                                    cmd.CommandText = "SELECT text FROM syscomments WHERE id = (SELECT id FROM sysobjects WHERE name = ? AND xtype='D')"
                                                    cmd.Parameters.AddWithValue("@name", strDefault)
                                                    strDefault = Convert.ToString(cmd.ExecuteScalar())
                                                    cmd.Parameters.Clear()
                                                End If
                                                ' The default is dropped before ALTER COLUMN, since
                                                ' SQL Server refuses to alter a column that a
                                                ' default constraint depends on.
                                                If strSQL <> "" Then
                                                    cmd.CommandText = strSQL
                                                    cmd.ExecuteNonQuery()
                                                End If
                                        End Select
                                    End If
                                    ' For a nullable buy column cash_amt on MSSQL this ends up as
                                    ' "ALTER TABLE <buy> ALTER COLUMN cash_amt money NULL".
                                    strSQL = "ALTER TABLE " & strTable & " ALTER COLUMN " & strNull
                                    strSQL &= " " & strMFT
                            End Select

                            ' Every entry in this method leaves the clause field empty, so this
                            ' branch always builds the clause from the column's old metadata.
                            If strFDT = "" Then
                                Select Case strMFT.ToLower
                                    Case "double", "float", "int", "smallint", "money", "decimal"
                                        ' The null clause is restated here. On MSSQL a default
                                        ' dropped above is put back after the ALTER.
                                        If nullable = True Then
                                            strSQL &= " NULL"
                                        Else
                                            strSQL &= " NOT NULL"
                                        End If
                                        If Common.g_작업환경.DB종류 = "MYSQL" Then
                                            ' Only MySQL restates the default inline; on MSSQL the
                                            ' dropped constraint is recreated afterwards instead.
                                            strSQL &= " default " & cls공통.checknull(dc.DefaultValue, "D")
                                        End If
                                    Case Else
                                        ' On MySQL, "decimal(19,4)" misses the exact match above
                                        ' and lands here, getting the same null and default
                                        ' handling.
                                        If InStr(strMFT.ToLower, "decimal") Then
                                            If nullable = True Then
                                                strSQL &= " NULL"
                                            Else
                                                strSQL &= " NOT NULL"
                                            End If
                                            If Common.g_작업환경.DB종류 = "MYSQL" Then
                                                strSQL &= " default " & cls공통.checknull(dc.DefaultValue, "D")
                                            End If
                                        Else
                                            ' Other types, such as character columns, keep a
                                            ' non-empty old default as a quoted literal.
                                            If nullable = True Then
                                                strSQL &= " NULL"
                                            Else
                                                strSQL &= " NOT NULL"
                                            End If

                                            If cls공통.checknull(dc.DefaultValue, "S") <> "" Then
                                                strSQL &= " default '" & cls공통.checknull(dc.DefaultValue, "S") & "'"
                                            End If
                                        End If
                                End Select

                            Else
                                strSQL &= " " & strFDT
                            End If
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                            If strDefault <> "" Then
                                ' Restores the saved default definition as a new, system-named
                                ' default constraint on the retyped column.
                                cmd.CommandText = "ALTER TABLE " & strTable & " ADD DEFAULT " & strDefault & " FOR " & strNull
                                cmd.ExecuteNonQuery()
                            End If
                        End If
                End Select
                g_ds.Clear()
            Next iRow


            ' As in alterTable주문서, the commit result decides the return value; a False commit is
            ' rolled back below.
            If bTrans = True Then
                bOK = DatabaseManager.commitTrans()
            Else
                bOK = True
            End If
        Catch ex As Exception
            If bTrans = True Then
                Call DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            Call DatabaseManager.resetodbcCmd(cmd, rd)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rd)
        If bTrans = True And bOK = False Then
            Call DatabaseManager.rollbackTrans()
        End If
        bTrans = False
        Return bOK
    End Function

    ''' <summary>
    ''' Builds a list of quantity and face-amount columns in the same entry format as
    ''' alterTable단가금액, every entry in mode M. It passes that list to do_alterTable with scrid and
    ''' returns its result.
    ''' </summary>
    Public Function alterTable수량(ByVal scrid As String) As Boolean
        Dim arrTable_NullTxt As New ArrayList

        arrTable_NullTxt.Clear()
        arrTable_NullTxt.Add(cls매입매출장.TBLNAME_매입매출장 & ",M,수량,double,N,")
        arrTable_NullTxt.Add(cls매입매출장.TBLNAME_매입매출장 & ",M,현재고,double,N,")
        arrTable_NullTxt.Add(cls상품현재고.TBLNAME_상품현재고 & ",M,상품현재고,double,N,")
        arrTable_NullTxt.Add(cls상품현재고.TBLNAME_상품현재고 & ",M,상품AS현재고,double,N,")
        arrTable_NullTxt.Add(cls상품현재고.TBLNAME_상품현재고 & ",M,상품데모현재고,double,N,")
        arrTable_NullTxt.Add(cls상품현재고.TBLNAME_상품현재고 & ",M,상품수탁현재고,double,N,")
        arrTable_NullTxt.Add(cls상품현재고.TBLNAME_상품현재고 & ",M,상품데모출고수량,double,N,")
        arrTable_NullTxt.Add(cls상품현재고.TBLNAME_상품현재고 & ",M,상품위탁출고수량,double,N,")
        arrTable_NullTxt.Add(cls다나와매출주문상품.TBLNAME_다나와매출주문상품 & ",M,수량,double,N,")
        arrTable_NullTxt.Add(cls상품실사재고.TBLNAME_상품실사재고 & ",M,현재고,double,N,")
        arrTable_NullTxt.Add(cls상품실사재고.TBLNAME_상품실사재고 & ",M,실사재고,double,N,")
        arrTable_NullTxt.Add(cls상품실사재고.TBLNAME_상품실사재고 & ",M,조정수량,double,N,")
        arrTable_NullTxt.Add(cls상품월마감.TBLNAME_상품월마감 & ",M,매입수량,double,N,")
        arrTable_NullTxt.Add(cls상품월마감.TBLNAME_상품월마감 & ",M,환출수량,double,N,")
        arrTable_NullTxt.Add(cls상품월마감.TBLNAME_상품월마감 & ",M,매출수량,double,N,")
        arrTable_NullTxt.Add(cls상품월마감.TBLNAME_상품월마감 & ",M,환입수량,double,N,")
        arrTable_NullTxt.Add(cls상품월마감.TBLNAME_상품월마감 & ",M,재고조정수량,double,N,")
        arrTable_NullTxt.Add(cls상품월마감.TBLNAME_상품월마감 & ",M,AS선출고수량,double,N,")
        arrTable_NullTxt.Add(cls상품월마감.TBLNAME_상품월마감 & ",M,데모위탁수량,double,N,")
        arrTable_NullTxt.Add(cls상품월마감.TBLNAME_상품월마감 & ",M,판매위탁수량,double,N,")
        arrTable_NullTxt.Add(cls상품월마감.TBLNAME_상품월마감 & ",M,데모수탁수량,double,N,")
        arrTable_NullTxt.Add(cls상품월마감.TBLNAME_상품월마감 & ",M,판매수탁수량,double,N,")
        arrTable_NullTxt.Add(DatabaseManager.TBLNAME_어음대장 & ",M,액면가액,decimal,N,")
        arrTable_NullTxt.Add(DatabaseManager.TBLNAME_어음대장임시 & ",M,액면가액,decimal,N,")
        Return do_alterTable(scrid, arrTable_NullTxt)
    End Function

    ''' <summary>
    ''' Returns True when sysobjects has any object with the given name; no xtype filter is applied,
    ''' so the object need not be a constraint. The caller's command is reused, its parameters are
    ''' cleared, and rd is left pointing at a closed reader.
    ''' </summary>
    Public Function exist_constraint(ByRef cmd As Odbc.OdbcCommand, ByRef rd As Odbc.OdbcDataReader, ByVal strConstraint As String) As Boolean
        Dim bExist As Boolean = False
        Dim strSQL As String = "SELECT name FROM sysobjects"
        strSQL &= " WHERE name = ?"
        cmd.CommandText = strSQL
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@name", strConstraint)
        rd = cmd.ExecuteReader
        If rd.HasRows Then
            bExist = True
        End If
        rd.Close()
        cmd.Parameters.Clear()
        Return bExist
    End Function
    ''' <summary>
    ''' Drops the default constraint on one column using the caller's command and reader, with the
    ''' same two-step lookup as alterTable단가금액. Unlike that lookup, it does not save the default's
    ''' text, so the default is not recreated.
    ''' </summary>
    Public Function do_drop_constraint(ByRef cmd As Odbc.OdbcCommand, ByRef rd As Odbc.OdbcDataReader, ByVal strTable As String, ByVal strFieldName As String) As Boolean
        Dim bOK As Boolean = False
        Dim strSQL As String

        '=============================
        '디폴트 이름 찾아내기
        '=============================
        strSQL = "SELECT name FROM sysobjects"
        strSQL &= " WHERE id = (SELECT cdefault FROM syscolumns WHERE id = OBJECT_ID(?) AND name = ?)"
        strSQL &= " AND xtype='D'"
        cmd.CommandText = strSQL
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@table", strTable)
        cmd.Parameters.AddWithValue("@name", strFieldName)
        rd = cmd.ExecuteReader
        strSQL = ""
        ' Unlike the inline version, the fallback LIKE pattern here is passed as a parameter
        ' rather than joined into the SQL text.
        If Not rd.HasRows Then
            rd.Close()
            strSQL = "SELECT name FROM sysobjects"
            strSQL &= " WHERE name like ?"
            strSQL &= " AND xtype='D'"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            ' Tried only when no default bound to the column was found.
            cmd.Parameters.AddWithValue("@name", "DF_" & strTable & "_" & strFieldName & "%")
            rd = cmd.ExecuteReader
            strSQL = ""
        End If
        ' Only the first matching constraint is dropped, even if the pattern matches several.
        If rd.HasRows Then
            rd.Read()
            strSQL = "ALTER TABLE " & strTable & " DROP CONSTRAINT " & cls공통.checknull(rd("name"), "S")
        End If
        rd.Close()
        cmd.Parameters.Clear()
        If strSQL <> "" Then
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        End If
        ' The result is True whether or not a constraint existed; a database error is thrown to
        ' the caller instead of returning False.
        bOK = True
        Return bOK
    End Function

End Class
