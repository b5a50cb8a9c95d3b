' Reads and writes bank account records in the 은행계좌 table over ODBC. Lookups join the bank,
' deposit-type and account-subject tables, so a loaded record also carries its bank name,
' deposit-type name, account code and debit/credit side. Instance methods fill a cls은행계좌 passed
' ByRef and write one back as an insert or an update, chosen by whether its key or account number
' already exists. They also post opening balances to the ledger classes inside a transaction.
' Shared methods create the table, build "number=name=…" strings for lists and combo boxes, split
' those strings again, and answer lookups by account number, bank code or deposit type.
Imports System.Data.Odbc

Public Class cls은행계좌
    ''' <summary>
    ''' Passed to cls계정원장 and get기초잔액 as their scrid; no SQL in this class reads it.
    ''' </summary>
    Public scrid As String
	
	Public Const clsName As String = "은행계좌"
	
	Public ID As Long
	
	Public 은행코드 As String
	Public 은행명 As String
	Public 개설번호 As String
	Public 예금종류 As String
	Public 예금종류명 As String
	Public 계좌번호 As String
	Public 계좌명 As String
	Public 예금주 As String
	Public 이자율 As Double
	Public 대출계좌한도금액 As Double
	Public 전화번호 As String
	Public 비고 As String
	
	Public 등록일자 As Date
	Public 등록자 As String
	Public 폐기여부 As String
	Public 최종수정일자 As Date
	Public 최종수정자 As String

    ''' <summary>
    ''' Opening-balance holder for this account; the record loaders set its 계좌번호 and call get기초잔액 on
    ''' it, and initData resets it.
    ''' </summary>
    Public 기초잔액 As cls은행계좌내역 = New cls은행계좌내역("")

    Public 계정코드 As String
    Public 차대변구분 As String

    ''' <summary>
    ''' Shared by 기초잔액집계, loadSpread은행계좌 and loadSpread은행계좌선택, which each reassign it through
    ''' setodbcCmd, so calls on one instance must not overlap.
    ''' </summary>
    Private cmd As OdbcCommand
	Private rd As OdbcDataReader
	
	''' <summary>
	''' Reused by 기초잔액집계, which clears dset before each Fill into the table named "1" so rows from
	''' the previous query do not mix in.
	''' </summary>
	Private odbcAdt As OdbcDataAdapter = New OdbcDataAdapter
	Private dset As DataSet = New DataSet
	
	''' <summary>
	''' Column order for the insert in write은행계좌레코드. Positions 1–6 and 9–12 are bound ? markers, 7
	''' and 8 take the inlined 이자율 and 대출계좌한도금액, and 13 takes the inlined 등록일자. ID and the
	''' last-modified columns are not listed.
	''' </summary>
	Public Const 은행계좌레코드필드 As String = "은행코드,개설번호, 예금종류,계좌번호,계좌명,예금주," & "이자율,대출계좌한도금액,전화번호,비고,폐기여부,등록자,등록일자"
	
	Public Shared TBLNAME_은행계좌 As String = "은행계좌"
	
    ''' <summary>
    ''' Only this constructor clears 은행코드, 개설번호 and 계좌번호; initData leaves them alone, so a loader
    ''' that calls initData keeps the instance's key fields.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")

        scrid = scr_id
        ID = 0
        은행코드 = ""
        개설번호 = ""
        계좌번호 = ""
        initData()
    End Sub
	
	''' <summary>
	''' Resets every non-key field to empty, zero, the 0001-01-01 "no date" marker or 폐기여부 "N". The
	''' account code defaults to cls계정코드.보통예금 with debit side "차" until a loader reads the real
	''' values.
	''' </summary>
	Public Sub initData()

		ID = 0
		
		은행명 = ""
		예금종류 = ""
		예금종류명 = ""
		계좌명 = ""
		예금주 = ""
		이자율 = 0
		대출계좌한도금액 = 0
		전화번호 = ""
		비고 = ""
		
		등록일자 = CDate("0001-01-01")
		등록자 = ""
		폐기여부 = "N"
		
		최종수정일자 = CDate("0001-01-01")
		최종수정자 = ""

        기초잔액.initData()
        계정코드 = cls계정코드.보통예금
        차대변구분 = "차"

    End Sub

    Private Shared Sub addParam(ByVal odbcCmd As OdbcCommand, ByVal strValue As String)
        odbcCmd.Parameters.AddWithValue("@p" & odbcCmd.Parameters.Count, If(strValue, ""))
    End Sub

    ''' <summary>
    ''' Builds and runs CREATE TABLE for the account table, keyed on (은행코드, 개설번호) with ID unique.
    ''' Returns False only when g_canDoQuery refuses. Any exception during execution is caught and
    ''' ignored, so the result stays True even if the table already exists.
    ''' </summary>
    Public Shared Function create은행계좌(ByVal scrid As String) As Boolean

        Dim rtn As Boolean = True

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try

            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(odbcCmd, odbcRd)

            Dim strSQL As String

            strSQL = "CREATE TABLE " & cls은행계좌.TBLNAME_은행계좌

            strSQL += "("

            ' MySQL takes AUTO_INCREMENT and the other databases IDENTITY(1,1); either way the
            ' database generates ID, which write은행계좌레코드 reads back after an insert.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL += "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL += "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If


            strSQL += "은행코드       char (2) NOT NULL ,"
            strSQL += "개설번호       char (2) NOT NULL ,"
            strSQL += "예금종류       char (1) NULL DEFAULT '1',"
            strSQL += "계좌번호       VARCHAR (50) NULL ,"
            strSQL += "계좌명         VARCHAR (255) NULL ,"
            strSQL += "예금주         VARCHAR (32) NULL ,"
            strSQL += "전화번호       VARCHAR (32) NULL ,"
            ' g_strFloat is appended with no comma of its own, so it must supply both the column
            ' type and the trailing comma before the next column.
            strSQL += "이자율             " & g_strFloat
            strSQL += "대출계좌한도금액   " & g_strFloat
            strSQL += "비고           VARCHAR (128) NULL ,"
            strSQL += "등록일자       datetime NULL ,"
            strSQL += "등록자         VARCHAR (32) NULL ,"
            strSQL += "폐기여부       VARCHAR (1) NULL DEFAULT 'N',"

            strSQL += "최종수정일자   datetime NULL ,"
            strSQL += "최종수정자     VARCHAR (32) NULL ,"
            ' The primary key is the pair (은행코드, 개설번호); 계좌번호 has no unique constraint, so
            ' write은행계좌레코드 checks for it in code.
            strSQL += "CONSTRAINT PK_은행계좌 PRIMARY KEY (은행코드,개설번호),"
            strSQL += "CONSTRAINT U1_은행계좌 UNIQUE (ID)"
            ' g_strCHARSET follows the closing parenthesis, so any table option it holds applies
            ' to the whole table.
            strSQL += ") " & g_strCHARSET


            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

        ' Runs after both success and a swallowed exception, because the catch block does nothing.
        resetodbcCmd(odbcCmd, odbcRd)

        Return rtn

    End Function
	
	''' <summary>
	''' Posts opening balances in two passes inside one transaction, both from 계좌내역 rows dated on
	''' the 기초 date with 자료종류 "1" and 폐기여부 "N". The first pass writes totals per account code to
	''' cls계정일계. The second writes totals per account code and partner to cls계정원장. After the commit
	''' it runs cls계정원장.기초잔액집계 with this instance's scrid. The result is the commit result; any Exit
	''' Try leaves it False.
	''' </summary>
	Public Function 기초잔액집계() As Boolean

        Dim rtn As Boolean

        ' The opening date is cls기준일자종류.기초 wrapped in DATE_QT and compared directly with 거래일자.
        Dim strFrom기초일자 As String = DATE_QT & cls기준일자종류.기초 & DATE_QT

        Dim rw As DataRow
        Dim d입금액합계 As Double
        Dim d출금액합계 As Double
        Dim d기초잔액 As Double

        Dim i As Integer
        Dim str거래처코드 As String
        Dim str계정코드 As String
        Dim str차대변구분 As String

        ' Both ledger helpers are built with an empty scrid; only the final cls계정원장 call gets the
        ' instance's scrid.
        Dim cls일계 As cls계정일계 = New cls계정일계("")
        Dim clsPost As cls계정원장 = New cls계정원장("")

        Dim bTrans As Boolean = False

        Try

            ' bTrans records that a rollback is owed; every exit path checks it.
            beginTrans()
            bTrans = True

            setodbcCmd(cmd, rd)

            Dim strSQL As String

            ' INNER JOIN on the account number drops history rows whose account is not registered.
            ' The LEFT JOINs keep accounts without a deposit type, whose empty 계정코드 the loop below
            ' rejects.
            strSQL = "SELECT 종류.계정코드," _
                    & " SUM(내역.입금액) AS 입금액합계," _
                     & " SUM(내역.출금액) AS 출금액합계," _
                      & " 계정.차대변구분" _
                        & " FROM " & cls은행계좌내역.TBLNAME_계좌내역 & " 내역" _
                        & " INNER JOIN " & cls은행계좌.TBLNAME_은행계좌 & " 계좌" _
                            & " ON 내역.계좌번호=계좌.계좌번호" _
                        & " LEFT JOIN " & cls예금종류.TBLNAME_예금종류 & " 종류" _
                            & " ON 계좌.예금종류=종류.예금종류" _
                        & " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " 계정" _
                            & " ON 종류.계정코드=계정.계정코드" _
                        & " WHERE 내역.거래일자=" & strFrom기초일자 _
                        & " AND 내역.자료종류='1'" _
                        & " AND 내역.폐기여부='N'" _
                        & " GROUP BY 종류.계정코드, 계정.차대변구분"

            cmd.CommandText = strSQL

            odbcAdt.SelectCommand = cmd

            dset.Clear()
            ' The DataSet is cleared first so the Fill replaces rather than appends to table "1".
            odbcAdt.Fill(dset, "1")

            d출금액합계 = 0
            d입금액합계 = 0
            d기초잔액 = 0

            For i = 0 To dset.Tables("1").Rows.Count - 1

                rw = dset.Tables("1").Rows(i)

                str계정코드 = Trim(checknull(rw.Item("계정코드"), "S"))

                ' A single account without a deposit type stops the run. Exit Try skips the
                ' commit, and the check after the Try rolls back anything already written because
                ' rtn is still False.
                If str계정코드 = "" Then
                    MsgBox("예금종류 미지정 계좌가 있습니다." & vbNewLine _
                           & "예금종류를 지정하지 않으면 계정과목과 연계할 수 없습니다." & vbNewLine _
                           & "각 계좌별로 예금종류를 지정하여 주십시오.", vbOKOnly + vbCritical)
                    Exit Try
                End If

                If str계정코드 <> "" Then
                    d입금액합계 = checknull(rw.Item("입금액합계"), "D")
                    d출금액합계 = checknull(rw.Item("출금액합계"), "D")

                    str차대변구분 = Trim(checknull(rw.Item("차대변구분"), "S"))

                    ' A debit-side ("차") account uses receipts minus payments: 입금 5,000,000 and 출금
                    ' 1,200,000 give 3,800,000. Any other side uses payments minus receipts, so
                    ' the same sums give −3,800,000.
                    If str차대변구분 = "차" Then
                        d기초잔액 = d입금액합계 - d출금액합계
                    Else
                        d기초잔액 = d출금액합계 - d입금액합계
                    End If

                    ' A False from the daily-ledger write aborts the run the same way, ending in a
                    ' rollback.
                    If Not cls일계.write기초잔액(str계정코드, d입금액합계, d출금액합계, d기초잔액) Then
                        Exit Try
                    End If

                End If

            Next

            ' The account join here is LEFT, unlike the first pass. Rows without a registered
            ' account or deposit type therefore yield an empty 계정코드 and are skipped silently
            ' instead of stopping the run.
            strSQL = "SELECT 종류.계정코드," _
                    & " 내역.거래처코드," _
                    & " SUM(내역.입금액) AS 입금액합계," _
                    & " SUM(내역.출금액) AS 출금액합계" _
                    & " FROM " & cls은행계좌내역.TBLNAME_계좌내역 & " 내역" _
                    & " LEFT JOIN " & cls은행계좌.TBLNAME_은행계좌 & " 계좌" _
                    & " ON 내역.계좌번호=계좌.계좌번호" _
                    & " LEFT JOIN " & cls예금종류.TBLNAME_예금종류 & " 종류" _
                    & " ON 계좌.예금종류=종류.예금종류" _
                    & " WHERE 내역.거래일자=" & strFrom기초일자 _
                    & " AND 내역.자료종류='1'" _
                    & " AND 내역.폐기여부='N'" _
                    & " GROUP BY 종류.계정코드, 내역.거래처코드"


            cmd.CommandText = strSQL

            odbcAdt.SelectCommand = cmd

            dset.Clear()
            odbcAdt.Fill(dset, "1")

            d출금액합계 = 0
            d입금액합계 = 0
            d기초잔액 = 0

            For i = 0 To dset.Tables("1").Rows.Count - 1

                rw = dset.Tables("1").Rows(i)

                str계정코드 = Trim(checknull(rw.Item("계정코드"), "S"))
                str거래처코드 = Trim(checknull(rw.Item("거래처코드"), "S"))

                If str계정코드 <> "" Then
                    d입금액합계 = checknull(rw.Item("입금액합계"), "D")
                    d출금액합계 = checknull(rw.Item("출금액합계"), "D")

                    ' Only the raw sums are passed; cls계정원장 receives no balance or side from here.
                    If Not clsPost.write기초잔액(str계정코드, str거래처코드, d입금액합계, d출금액합계) Then
                        Exit Try
                    End If

                End If

            Next

            ' rtn becomes the commit result, and clearing bTrans stops the post-Try check from
            ' rolling back a committed transaction.
            If bTrans Then
                rtn = commitTrans()
                bTrans = False
            End If

            ' Runs after the commit and outside it. If it throws, the catch finds bTrans False and
            ' only rethrows.
            Dim cls계정원장 As cls계정원장 = New cls계정원장(scrid)
            cls계정원장.기초잔액집계(scrid)

        Catch ex As Exception
            ' On any exception the command is reset and the open transaction rolled back before
            ' the error is rethrown with its full text.
            resetodbcCmd(cmd, rd)
            If bTrans Then rollbackTrans()
            bTrans = False


            Throw New Exception(ex.ToString)

        End Try

        resetodbcCmd(cmd, rd)

        ' Reached with bTrans still True only after an Exit Try, where rtn is still False, so this
        ' rolls back everything written in this call.
        If bTrans And Not rtn Then rollbackTrans()

        Return rtn

    End Function
	
	''' <summary>
	''' Sets 폐기여부 of one account, found by bank code and opening number, to "Y" when bVal is True
	''' and "N" otherwise. The flag is inlined and the key is bound. The command runs on
	''' g_odbcConnection without assigning g_odbcTrans. Failures show a message box and return
	''' False; matching zero rows still returns True.
	''' </summary>
	Public Function update폐기여부(ByVal str은행코드 As String, ByVal str개설번호 As String, ByVal bVal As Boolean) As Boolean
		
		update폐기여부 = True
		
		Dim odbcCmd As OdbcCommand
		Dim str폐기여부 As String
		
		Try
			If bVal = True Then
				str폐기여부 = "Y"
			Else
				str폐기여부 = "N"
			End If
			
			odbcCmd = g_odbcConnection.CreateCommand
			
			odbcCmd.CommandText = "update " & TBLNAME_은행계좌 _
				 & " set 폐기여부='" & str폐기여부 & "'" _
				 & " where 은행코드=? and 개설번호=?"
            addParam(odbcCmd, str은행코드)
            addParam(odbcCmd, str개설번호)

            odbcCmd.ExecuteNonQuery()
            odbcCmd.Dispose()

        Catch ex As Exception
            update폐기여부 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        odbcCmd = Nothing

    End Function

    ''' <summary>
    ''' Returns in n개설번호 the bank's highest 개설번호 plus one, reading inside g_odbcTrans. MAX compares
    ''' the char(2) values as text, so it picks the highest number only while values are zero-padded
    ''' to two digits: with "09" and "10" stored it returns "10", giving 11.
    ''' </summary>
    Public Function get신규개설번호(ByVal str은행코드 As String, ByRef n개설번호 As Integer) As Boolean

        get신규개설번호 = True

        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader

        Try

            cmd = g_odbcConnection.CreateCommand
            cmd.Transaction = g_odbcTrans

            cmd.CommandText = "select max(개설번호) as max_개설번호" _
                      & " from " & cls은행계좌.TBLNAME_은행계좌 _
                      & " where 은행코드=?"
            addParam(cmd, str은행코드)

            rd = cmd.ExecuteReader()

            ' An aggregate query returns one row even for a bank with no accounts, so this branch
            ' runs then too, and the result depends on what checknull returns for a NULL maximum.
            If rd.HasRows Then
                rd.Read()
                n개설번호 = checknull(rd.GetValue(rd.GetOrdinal("max_개설번호")), "N")

                n개설번호 = n개설번호 + 1

            End If

            rd.Close()
            cmd.Dispose()

        Catch ex As Exception
            get신규개설번호 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        ' Closes the reader if an exception left it open.
        If Not rd Is Nothing Then
            If Not rd.IsClosed Then
                rd.Close()
            End If
        End If

        rd = Nothing
        cmd = Nothing

    End Function

    ''' <summary>
    ''' Fills the spread with one row per account, filtered by the discard flag and an optional
    ''' deposit type and ordered by bank code and opening number. It returns the row count and three
    ''' totals ByRef. The opening balance is the 입금액 of the account's 자료종류 "1" row dated 1 January
    ''' of dt기준일자's year. The current balance sums 입금액 minus 출금액 from that day through dt기준일자.
    ''' strFieldsArray chooses the columns, and COL_COUNT must not exceed its length.
    ''' </summary>
    Function loadSpread은행계좌(ByVal scrid As String, _
								ByVal dt기준일자 As Date, _
								ByRef spread은행계좌 As FarPoint.Win.Spread.FpSpread, _
								ByVal strFieldsArray() As String, _
								ByVal COL_COUNT As Integer, _
                                ByVal str예금종류 As String, _
                                ByRef n개수 As Integer, _
								ByRef d기초잔액합계 As Double, _
								ByRef d현잔액합계 As Double, _
								ByRef d차입금합계 As Double, _
								Optional ByVal b폐기여부 As Boolean = False) As Boolean
		
		loadSpread은행계좌 = True
		
		Dim strSQL As String
		Dim dt시작일자 As String
		Dim n기초잔액 As Double
		Dim n입금액 As Double
		Dim n출금액누계 As Double
		
		Dim strDateFormat As String = g_작업환경.str날짜구분문자
		
		' Builds "N-01-01" for the reference date's year N, padded to four digits and wrapped in
		' DATE_QT.
		dt시작일자 = DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DATE_QT
		
		Dim strDeleted As String
		Dim i As Integer
		Dim strFieldName As String
		
		Try
			
			' The ByRef totals are reset here, so callers need not clear them and get zeros when
			' no row matches.
			n개수 = 0
			d현잔액합계 = 0
			d기초잔액합계 = 0
			d차입금합계 = 0
			
			strDeleted = "N"
            If b폐기여부 = True Then strDeleted = "Y"

            spread은행계좌.ActiveSheet.RowCount = 0

            setodbcCmd(cmd, rd)
            cmd.Parameters.Clear()

            ' The opening-row join has no 폐기여부 test, while the running-total subquery requires
            ' 폐기여부 "N". The join expects at most one opening row per account, since each extra
            ' match adds another spread row. The end date is wrapped in str날짜구분문자 and formatted
            ' with ToShortDateString, so the culture's short date pattern must be one the database
            ' accepts.
            strSQL = "SELECT 계좌.*, 은행.은행명, 종류.예금종류명, 종류.계정코드, 계정.계정명, 내역.입금액 AS 기초잔액," _
                        & " 누계.입금액누계, 누계.출금액누계" _
                        & " FROM " & cls은행계좌.TBLNAME_은행계좌 & " AS 계좌" _
                        & " LEFT JOIN " & cls은행.TBLNAME_은행 & " 은행" _
                        & " ON 계좌.은행코드=은행.은행코드" _
                        & " LEFT JOIN " & cls예금종류.TBLNAME_예금종류 & " 종류" _
                        & " ON 계좌.예금종류=종류.예금종류" _
                         & " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " 계정" _
                        & " ON 종류.계정코드=계정.계정코드" _
                        & " LEFT JOIN " & cls은행계좌내역.TBLNAME_계좌내역 & " AS 내역" _
                        & "   ON 계좌.계좌번호=내역.계좌번호" _
                            & "       AND 내역.거래일자=" & dt시작일자 _
                            & "       AND 내역.자료종류='1' " _
                        & " LEFT JOIN (SELECT 계좌번호, SUM(입금액) AS 입금액누계, SUM(출금액) AS 출금액누계" _
						 & "           FROM " & cls은행계좌내역.TBLNAME_계좌내역 _
						 & "           WHERE 거래일자 >=" & dt시작일자 _
							   & "               AND 거래일자 <=" & strDateFormat & dt기준일자.ToShortDateString & strDateFormat _
							   & "               AND 자료종류 <= '1'" _
							   & "               AND 폐기여부 = 'N'" _
						 & "           GROUP BY 계좌번호) AS 누계" _
						& "   ON 계좌.계좌번호=누계.계좌번호" _
						& " WHERE 계좌.폐기여부='" & strDeleted & "'"

            ' An empty value or "0" means all deposit types; otherwise this is the only ? in the
            ' statement.
            If str예금종류 <> "" And str예금종류 <> "0" Then
                strSQL += " AND 계좌.예금종류=?"
                addParam(cmd, str예금종류)
            End If

            strSQL += " ORDER BY 계좌.은행코드, 계좌.개설번호"

            cmd.CommandText = strSQL

            rd = cmd.ExecuteReader()

            If rd.HasRows Then

                i = 0
                Do Until Not rd.Read

                    ' Since i always equals the current row count, AddRows(i, 1) appends a row at
                    ' the end.
                    spread은행계좌.ActiveSheet.AddRows(i, 1)

                    n개수 = n개수 + 1

                    Dim j As Integer = 0
                    For j = 0 To COL_COUNT - 1

                        Dim str자료 As String = ""
                        strFieldName = strFieldsArray(j)
                        ' Bank and deposit-type cells hold "name=code", for example a bank with
                        ' code 04 shows as "bank name=04", so callers can split out the code.
                        If strFieldName = "은행명" Then
                            str자료 = checknull(rd.GetValue(rd.GetOrdinal("은행명")), "S") _
                                        & "=" & checknull(rd.GetValue(rd.GetOrdinal("은행코드")), "S")

                        ElseIf strFieldName = "예금종류" Then

                            str자료 = checknull(rd.GetValue(rd.GetOrdinal("예금종류명")), "S") _
                                        & "=" & checknull(rd.GetValue(rd.GetOrdinal("예금종류")), "S")

                        ElseIf strFieldName = "기초잔액" Then
                            ' The opening balance is added to d기초잔액합계 only when a 기초잔액 column is
                            ' requested; each total is accumulated inside the column loop.
                            n기초잔액 = checknull(rd.GetValue(rd.GetOrdinal("기초잔액")), "D")

                            d기초잔액합계 = d기초잔액합계 + n기초잔액

                            str자료 = format_internal(n기초잔액)

                        ElseIf strFieldName = "현잔액" Then
                            ' The current balance is 입금 minus 출금 whatever the debit/credit side:
                            ' sums of 2,000,000 and 500,000 give 1,500,000. The range starts on 1
                            ' January with 자료종류 up to "1", so the opening row's amount is already
                            ' included here.
                            n입금액 = checknull(rd.GetValue(rd.GetOrdinal("입금액누계")), "D")
                            n출금액누계 = checknull(rd.GetValue(rd.GetOrdinal("출금액누계")), "D")

                            n기초잔액 = n입금액 - n출금액누계

                            str자료 = format_internal(n기초잔액)

                            d현잔액합계 = d현잔액합계 + n기초잔액

                            ' Accounts with code 단차 or 장차 also add their current balance to
                            ' d차입금합계. This happens only when a 현잔액 column is present in
                            ' strFieldsArray.
                            If (Trim(checknull(rd.Item("계정코드"), "S")) = "단차") Or (Trim(checknull(rd.Item("계정코드"), "S")) = "장차") Then
                                d차입금합계 = d차입금합계 + n기초잔액
                            End If

                        ElseIf strFieldName = "대출계좌한도금액" Then
                            str자료 = format_internal(checknull(rd.GetValue(rd.GetOrdinal(strFieldsArray(j))), "D"))
                        Else
                            ' An empty field name leaves a blank cell. Any other name must be a
                            ' column of the result set, or GetOrdinal throws and the catch reports
                            ' the error.
                            If strFieldsArray(j) <> "" Then
                                str자료 = checknull(rd.GetValue(rd.GetOrdinal(strFieldsArray(j))), "S")
                            End If
                        End If

                        spread은행계좌.ActiveSheet.Cells(i, j).Text = str자료

                    Next

                    i = i + 1

                Loop

            End If

            rd.Close()

        Catch ex As Exception

            loadSpread은행계좌 = False

            ' Errors are shown through disErrMsg and the method returns False instead of
            ' rethrowing.
            resetodbcCmd(cmd, rd)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        resetodbcCmd(cmd, rd)
		
	End Function
	
	''' <summary>
	''' Fills a selection spread with accounts of the given discard flag. A non-blank search word
	''' narrows the list to accounts whose account name, account number, bank name or deposit-type
	''' name contains it. The column count is taken from the array bounds, so every entry is a
	''' column, and empty entries give blank cells. Errors are rethrown after cleanup.
	''' </summary>
	Public Function loadSpread은행계좌선택(ByVal scrid As String, _
								ByRef spread은행계좌 As FarPoint.Win.Spread.FpSpread, _
								ByVal strFieldsArray() As String, _
								ByVal str검색어 As String, _
								Optional ByVal b폐기여부 As Boolean = False) As Boolean
		
		loadSpread은행계좌선택 = True
		
		Dim strSQL As String
		Dim COL_COUNT As Integer
        Dim dt시작일자 As String

        Dim strDateFormat As String = g_작업환경.str날짜구분문자

        COL_COUNT = UBound(strFieldsArray) + 1
        dt시작일자 = cls기준일자종류.get기초일자()

        Dim strDeleted As String
        Dim i As Integer
        Dim j As Integer
        Dim strFieldName As String

        Try


			strDeleted = "N"
            If b폐기여부 = True Then strDeleted = "Y"

            spread은행계좌.ActiveSheet.RowCount = 0

            setodbcCmd(cmd, rd)
            cmd.Parameters.Clear()

            strSQL = "SELECT 계좌.*, 은행.은행명, 종류.예금종류명, 종류.계정코드"
			strSQL += " FROM " & cls은행계좌.TBLNAME_은행계좌 & " AS 계좌"
			strSQL += " LEFT JOIN " & cls은행.TBLNAME_은행 & " 은행 ON 계좌.은행코드=은행.은행코드"
            strSQL += " LEFT JOIN " & cls예금종류.TBLNAME_예금종류 & " 종류 ON 계좌.예금종류=종류.예금종류"
            strSQL += " WHERE 계좌.폐기여부='" & strDeleted & "'"

			If Trim(str검색어) <> "" Then
				strSQL += " AND (계좌.계좌명 LIKE ?"
				strSQL += "    OR 계좌.계좌번호 LIKE ?"
				strSQL += "    OR 은행.은행명 LIKE ?"
                strSQL += "    OR 종류.예금종류명 LIKE ?"
                strSQL += ")"
                ' One identical parameter per LIKE marker, in marker order: "abc" becomes "%abc%".
                ' A % or _ typed by the user still acts as a wildcard.
                addParam(cmd, "%" & str검색어 & "%")
                addParam(cmd, "%" & str검색어 & "%")
                addParam(cmd, "%" & str검색어 & "%")
                addParam(cmd, "%" & str검색어 & "%")
			End If
			
			cmd.CommandText = strSQL
			rd = cmd.ExecuteReader()
			
			If rd.HasRows Then
				
				i = 0
				Do Until Not rd.Read
					
					spread은행계좌.ActiveSheet.AddRows(i, 1)
					
					For j = 0 To COL_COUNT - 1
						Dim str자료 As String = ""
						
						strFieldName = strFieldsArray(j)
						
						If strFieldsArray(j) <> "" Then
							' Fields are read by name with rd.Item, so each non-empty entry must
							' be a column of the query.
							str자료 = checknull(rd.Item(strFieldsArray(j)), "S")
						End If
						spread은행계좌.ActiveSheet.Cells(i, j).Text = str자료
						
					Next j
					
					i = i + 1
					
				Loop 
				
			End If 
			
			rd.Close()
			
		Catch ex As Exception
			
			loadSpread은행계좌선택 = False

            resetodbcCmd(cmd, rd)

			Throw New Exception(ex.ToString)
			
		End Try

        resetodbcCmd(cmd, rd)

	End Function
	
	''' <summary>
	''' Loads one account by bank code and opening number into 계좌, then fills its opening balance.
	''' On success the result is whatever get기초잔액 returns. A blank key returns False without
	''' touching the database. An OdbcException is retried from g_Retry up to three times; the
	''' fourth failure is shown through disErrMsg and returns False.
	''' </summary>
	Function get은행계좌레코드(ByVal scrid As String, _
							ByVal str은행코드 As String, _
							ByVal str개설번호 As String, _
							ByRef 계좌 As cls은행계좌) As Boolean
		
		Dim n As Integer = 0
		
		get은행계좌레코드 = True
		
		Dim odbcCmd As OdbcCommand
		Dim odbcRd As OdbcDataReader
		
		Dim str기록일자 As String
		
		If Trim(str은행코드) = "" Or Trim(str개설번호) = "" Then Return False
		
g_Retry:
		
        Try
			
			' initData resets this instance, not 계좌, unless the caller passes the same object.
			' With no matching row, 계좌 keeps its earlier field values.
			Call initData()
			
            Call setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.Parameters.Clear()

            odbcCmd.CommandText = "select 계좌.*,은행.은행명,종류.예금종류명,종류.계정코드,계정.차대변구분" _
						   & " from " & cls은행계좌.TBLNAME_은행계좌 & " 계좌" _
						   & " left join " & cls은행.TBLNAME_은행 & " 은행 on 계좌.은행코드=은행.은행코드" _
						   & " left join " & cls예금종류.TBLNAME_예금종류 & " 종류 on 계좌.예금종류=종류.예금종류" _
                           & " left join " & cls계정과목.TBLNAME_계정과목 & " 계정 on 종류.계정코드=계정.계정코드" _
						   & " where 계좌.은행코드=?" & " and 계좌.개설번호=?"
            addParam(odbcCmd, str은행코드)
            addParam(odbcCmd, str개설번호)
			
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
				
				odbcRd.Read()
				
				계좌.ID = CInt(checknull(odbcRd("ID"), "N"))
				
				계좌.은행코드 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("은행코드")), "S")
				계좌.은행명 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("은행명")), "S")
				계좌.개설번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("개설번호")), "S")
				계좌.예금종류 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("예금종류")), "S")
				계좌.예금종류명 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("예금종류명")), "S")
				계좌.계좌번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계좌번호")), "S")
				계좌.계좌명 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계좌명")), "S")
				계좌.예금주 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("예금주")), "S")
				계좌.전화번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("전화번호")), "S")
				계좌.이자율 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("이자율")), "D")
				계좌.대출계좌한도금액 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("대출계좌한도금액")), "D")
				계좌.비고 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("비고")), "S")
				
				계좌.등록일자 = CDate("0001-01-01")
				계좌.등록자 = ""
				' Date columns are read as strings. An empty result leaves the 0001-01-01 marker
				' set just above and an empty user name, and the user name is read only when a
				' date is present.
				str기록일자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("등록일자")), "S")
				If str기록일자 <> "" Then
					계좌.등록일자 = CDate(str기록일자)
					계좌.등록자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("등록자")), "S")
				End If
				
				계좌.폐기여부 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("폐기여부")), "S")
				
				계좌.최종수정일자 = CDate("0001-01-01")
				계좌.최종수정자 = ""
				str기록일자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("최종수정일자")), "S")
				If str기록일자 <> "" Then
					계좌.최종수정일자 = CDate(str기록일자)
					계좌.최종수정자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("최종수정자")), "S")
				End If
				
                계좌.계정코드 = checknull(odbcRd.Item("계정코드"), "S")
                계좌.차대변구분 = checknull(odbcRd.Item("차대변구분"), "S")
            End If 
			
            odbcRd.Close()

            계좌.기초잔액.계좌번호 = 계좌.계좌번호
            ' Runs even when no row matched, using whatever 계좌번호 계좌 already held; its result
            ' becomes this method's result.
            get은행계좌레코드 = 계좌.기초잔액.get기초잔액(scrid)

            odbcCmd.Dispose()

        Catch ex As OdbcException

            Call resetodbcCmd(odbcCmd, odbcRd)

            get은행계좌레코드 = False
            ' n counts OdbcExceptions. Attempts one to three jump back with the result reset to
            ' True, and no database check runs before the retry.
            n = n + 1
            If n > 3 Then
                disErrMsg(scrid, "네트웍 오류 또는 DB 관련 오류가 발생되었습니다", ex, 0)
            Else
                get은행계좌레코드 = True
                GoTo g_Retry
            End If
			
        Catch ex As Exception

            get은행계좌레코드 = False

            Call resetodbcCmd(odbcCmd, odbcRd)

            disErrMsg(scrid, "오류가 발생되었습니다", ex, 0)
			
		End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
		
	End Function

    ''' <summary>
    ''' Loads an account by account number, like the key overload but with no retry; errors are
    ''' rethrown. Unlike that overload it does not reset 계좌's dates first, so a NULL 등록일자 or 최종수정일자
    ''' leaves the value 계좌 already had.
    ''' </summary>
    Function get은행계좌레코드(ByVal scrid As String, _
                            ByVal str계좌번호 As String, _
                            ByRef 계좌 As cls은행계좌) As Boolean

		get은행계좌레코드 = True
		
		Dim odbcCmd As OdbcCommand
		Dim odbcRd As OdbcDataReader
		
		Dim str기록일자 As String
		
		If Trim(str계좌번호) = "" Then
			Return False
		End If
		
		Try
			
			Call initData()
			
            Call setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.Parameters.Clear()

            odbcCmd.CommandText = "select 계좌.*, 은행.은행명, 종류.예금종류명, 종류.계정코드, 계정.차대변구분 from " & cls은행계좌.TBLNAME_은행계좌 & " 계좌" _
						   & " left join " & cls은행.TBLNAME_은행 & " 은행 on 계좌.은행코드=은행.은행코드" _
						   & " left join " & cls예금종류.TBLNAME_예금종류 & " 종류 on 계좌.예금종류=종류.예금종류" _
                           & " left join " & cls계정과목.TBLNAME_계정과목 & " 계정 on 종류.계정코드=계정.계정코드" _
			               & " where 계좌.계좌번호=?"
            addParam(odbcCmd, str계좌번호)
			
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
				
				odbcRd.Read()
				
				계좌.ID = CInt(checknull(odbcRd("ID"), "N"))
				
				계좌.은행코드 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("은행코드")), "S")
				계좌.은행명 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("은행명")), "S")
				계좌.개설번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("개설번호")), "S")
				계좌.예금종류 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("예금종류")), "S")
				계좌.예금종류명 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("예금종류명")), "S")
				계좌.계좌번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계좌번호")), "S")
				계좌.계좌명 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계좌명")), "S")
				계좌.예금주 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("예금주")), "S")
				계좌.전화번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("전화번호")), "S")
				계좌.이자율 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("이자율")), "D")
				계좌.대출계좌한도금액 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("대출계좌한도금액")), "D")
				계좌.비고 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("비고")), "S")
				
				str기록일자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("등록일자")), "S")
				If str기록일자 <> "" Then
					계좌.등록일자 = CDate(str기록일자)
					계좌.등록자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("등록자")), "S")
				End If
				
				계좌.폐기여부 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("폐기여부")), "S")
				
				str기록일자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("최종수정일자")), "S")
				If str기록일자 <> "" Then
					계좌.최종수정일자 = CDate(str기록일자)
					계좌.최종수정자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("최종수정자")), "S")
				End If
				
                계좌.계정코드 = checknull(odbcRd.Item("계정코드"), "S")
                계좌.차대변구분 = checknull(odbcRd.Item("차대변구분"), "S")

            End If 
			
            odbcRd.Close()

            계좌.기초잔액.계좌번호 = 계좌.계좌번호
            get은행계좌레코드 = 계좌.기초잔액.get기초잔액(scrid)

        Catch ex As Exception

            get은행계좌레코드 = False

            Call resetodbcCmd(odbcCmd, odbcRd)

            Throw New Exception(ex.ToString)
			
		End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
		
	End Function
	
	''' <summary>
	''' Returns the account code and its name for an account number's deposit type. A blank number
	''' returns True with both outputs empty. strDB명 is prefixed directly to every table name, so it
	''' must end with whatever separator the database expects between database and table name.
	''' </summary>
	Shared Function get계좌계정코드(ByVal scrid As String, _
                                ByVal str계좌번호 As String, _
                                ByRef str계좌계정코드 As String, _
                                ByRef str계좌계정명 As String, _
                                Optional ByVal strDB명 As String = "") As Boolean
		
		get계좌계정코드 = True
		
		Dim odbcCmd As OdbcCommand
		Dim odbcRd As OdbcDataReader
		
		Dim strSQL As String
		
		Try
			
			str계좌계정코드 = ""
			str계좌계정명 = ""
            ' Returns before setodbcCmd has run, so there is nothing to reset.
            If Trim(str계좌번호) = "" Then Return True
			
            Call setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.Parameters.Clear()

            strSQL = "select 종류.계정코드, 계정.계정명"
            strSQL += " from " & strDB명 & TBLNAME_은행계좌 & " 계좌"
            strSQL += " left join " & strDB명 & cls예금종류.TBLNAME_예금종류 & " 종류 on 계좌.예금종류=종류.예금종류"
            strSQL += " left join " & strDB명 & cls계정과목.TBLNAME_계정과목 & " 계정 on 종류.계정코드=계정.계정코드"
            strSQL += " where 계좌.계좌번호=?"
            addParam(odbcCmd, str계좌번호)

            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then

                odbcRd.Read()

                str계좌계정코드 = checknull(odbcRd.Item("계정코드"), "S")
                str계좌계정명 = checknull(odbcRd.Item("계정명"), "S")
            End If

            odbcRd.Close()

        Catch ex As Exception

            get계좌계정코드 = False

            Call resetodbcCmd(odbcCmd, odbcRd)

            Throw New Exception(ex.ToString)

        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
		
	End Function
	
	''' <summary>
	''' Saves 은행계좌 as a new row or an update. The choice depends on a lookup that matches either the
	''' same bank code and opening number or the same account number. With strMethod 추가, any match
	''' is shown in a message box and the method returns False without writing. An update is keyed
	''' by 은행코드 and 개설번호 only. So when the lookup hit only on 계좌번호, the update goes to whichever row
	''' has 은행계좌's own key, if any.
	''' </summary>
	Function write은행계좌레코드(ByVal scrid As String, _
								ByRef 은행계좌 As cls은행계좌, _
								ByVal strMethod As String) As Boolean
		
		Dim rtn As Boolean = True
		
		Dim odbcCmd As OdbcCommand
		Dim odbcRd As OdbcDataReader
		Dim strSQL As String
		Dim bNewData As Boolean
		
		Dim n As Integer = 0
		
g_Retry:
		
        Try

            Call setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.Parameters.Clear()

            odbcCmd.CommandText = "select * from " & cls은행계좌.TBLNAME_은행계좌 _
						   & " where (은행코드=? and 개설번호=?)" _
						   & " OR (계좌번호=?)"
            addParam(odbcCmd, 은행계좌.은행코드)
            addParam(odbcCmd, 은행계좌.개설번호)
            addParam(odbcCmd, 은행계좌.계좌번호)
			
            odbcRd = odbcCmd.ExecuteReader()
			bNewData = True
            If odbcRd.HasRows Then
				bNewData = False
			End If
			
			odbcRd.Close()
			
			' The duplicate message is built in strSQL only for display; the variable is reused
			' afterwards.
			If strMethod = cls기록종류.추가 And bNewData = False Then
				
                strSQL = "추가할 자료가 이미 존재합니다." & vbNewLine _
                            & vbNewLine & "은행코드=[" & 은행계좌.은행코드 & "], 개설번호=[" & 은행계좌.개설번호 & "]" _
                            & vbNewLine & "계좌번호=[" & 은행계좌.계좌번호 & "]" _
                            & vbNewLine _
                            & vbNewLine & "은행코드, 개설번호 및 계좌번호를 확인하여 주십시오."
				
                MsgBox(strSQL, MsgBoxStyle.Critical)
				
                rtn = False
                Exit Try
				
			End If

            ' Clears the lookup's three parameters so the write's parameters start at position
            ' one.
            odbcCmd.Parameters.Clear()
			
			If bNewData = True Then
				
				은행계좌.등록자 = g_str직원아이디
				
				은행계좌.등록일자 = Date.Now
				
                ' 이자율 and 대출계좌한도금액 are inlined by Double-to-String conversion, which uses the
                ' current culture's decimal separator. 등록일자 uses the "u" pattern with its trailing
                ' Z removed, giving "yyyy-MM-dd HH:mm:ss" inside DATE_QT.
                odbcCmd.CommandText = "insert into " & cls은행계좌.TBLNAME_은행계좌 _
																	  & " (" & cls은행계좌.은행계좌레코드필드 & ")" _
																	  & "  values(?,?" _
																	  & ",?" _
                                          & ",?,?" _
																	  & ",?," & 은행계좌.이자율 & "," & 은행계좌.대출계좌한도금액 _
                                          & ",?,?,?" _
                                          & ",?," & DATE_QT & 은행계좌.등록일자.ToString("u").Replace("Z", "") & DATE_QT & ")"
                addParam(odbcCmd, 은행계좌.은행코드)
                addParam(odbcCmd, 은행계좌.개설번호)
                addParam(odbcCmd, 은행계좌.예금종류)
                addParam(odbcCmd, 은행계좌.계좌번호)
                addParam(odbcCmd, 은행계좌.계좌명)
                addParam(odbcCmd, 은행계좌.예금주)
                addParam(odbcCmd, 은행계좌.전화번호)
                addParam(odbcCmd, 은행계좌.비고)
                addParam(odbcCmd, 은행계좌.폐기여부)
                addParam(odbcCmd, 은행계좌.등록자)

            Else

                은행계좌.최종수정자 = g_str직원아이디

                은행계좌.최종수정일자 = Date.Now

                ' Ten ? markers, bound as eight SET values followed by the key; the two amounts
                ' and 최종수정일자 are inlined as in the insert. 은행코드 and 개설번호 are never changed by an
                ' update.
                odbcCmd.CommandText = "update " & cls은행계좌.TBLNAME_은행계좌 _
                                    & " set 예금종류=?" _
                                    & ",계좌번호=?" _
                                    & ",계좌명=?" _
								    & ",예금주=?" _
                                    & ",이자율=" & 은행계좌.이자율 & "" _
                                    & ",대출계좌한도금액=" & 은행계좌.대출계좌한도금액 & "" _
                                    & ",전화번호=?" _
                                    & ",비고=?" _
								    & ",폐기여부=?" _
                                    & ",최종수정일자=" & DATE_QT & 은행계좌.최종수정일자.ToString("u").Replace("Z", "") & DATE_QT _
								    & ",최종수정자=?" _
								    & " where 은행코드=? and 개설번호=?"
                addParam(odbcCmd, 은행계좌.예금종류)
                addParam(odbcCmd, 은행계좌.계좌번호)
                addParam(odbcCmd, 은행계좌.계좌명)
                addParam(odbcCmd, 은행계좌.예금주)
                addParam(odbcCmd, 은행계좌.전화번호)
                addParam(odbcCmd, 은행계좌.비고)
                addParam(odbcCmd, 은행계좌.폐기여부)
                addParam(odbcCmd, 은행계좌.최종수정자)
                addParam(odbcCmd, 은행계좌.은행코드)
                addParam(odbcCmd, 은행계좌.개설번호)
				
			End If
			
			odbcCmd.ExecuteNonQuery()
			
			' ID is generated by the database, so after an insert it is read back by key into
			' 은행계좌.ID.
			If bNewData = True Then
				
                odbcCmd.Parameters.Clear()
                odbcCmd.CommandText = "select ID from " & cls은행계좌.TBLNAME_은행계좌 _
																	 & " where 은행코드=? and 개설번호=?"
                addParam(odbcCmd, 은행계좌.은행코드)
                addParam(odbcCmd, 은행계좌.개설번호)
				
                odbcRd = odbcCmd.ExecuteReader()

                If odbcRd.HasRows Then
					
					odbcRd.Read()
					
					은행계좌.ID = CInt(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("ID")), "N"))
					
				End If
				
                odbcRd.Close()
				
			End If

        Catch ex As OdbcException

            Call resetodbcCmd(odbcCmd, odbcRd)

            rtn = False
            ' Retries at most three times, and only while checkDB도소매관리 returns True. If that check
            ' returns False, the method returns False without an exception; the fourth failure
            ' throws.
            n = n + 1
            If n > 3 Then
                Throw New Exception("네트웍 관련 또는 DB 관련 오류가 발생되었습니다." & vbNewLine & ex.ToString)
            Else
                If checkDB도소매관리(scrid) Then
                    rtn = True
                    GoTo g_Retry
                End If
            End If

        Catch ex As Exception

            rtn = False

            Call resetodbcCmd(odbcCmd, odbcRd)

            Throw New Exception(ex.ToString)

        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)

        Return rtn

    End Function

    ''' <summary>
    ''' Fills strArray with "account number=account name=bank name" for each non-discarded account,
    ''' in no set order. The second part is the account's 계좌명.
    ''' </summary>
    Shared Function get은행계좌리스트(ByVal scrid As String, ByRef strArray() As String) As Boolean

		get은행계좌리스트 = True
		
		Dim odbcCmd As OdbcCommand
		Dim rw As DataRow
		Dim dset As DataSet
		Dim odbcDt As OdbcDataAdapter
		Dim odbcRd As OdbcDataReader
		Dim i As Integer
		Dim str예금주 As String
		Dim str계좌번호 As String
		Dim str은행명 As String
		
		Dim n As Integer = 0

g_Retry:

        Try

            Call setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandText = "select 계좌.*, 은행.은행명 from " & cls은행계좌.TBLNAME_은행계좌 & " 계좌" _
						  & " left join " & cls은행.TBLNAME_은행 & " 은행 on 계좌.은행코드=은행.은행코드" _
						  & " where 계좌.폐기여부='N'"
			
            odbcDt = New OdbcDataAdapter(odbcCmd)
            dset = New DataSet
			
            odbcDt.Fill(dset)
			
			i = dset.Tables(0).Rows.Count
			
            ' ReDim with the row count gives one slot more than there are rows: two accounts give
            ' indexes 0 to 2, and index 2 stays Nothing.
            ReDim strArray(i)

            For i = 0 To dset.Tables(0).Rows.Count - 1

                rw = dset.Tables(0).Rows(i)

                str계좌번호 = Trim(checknull(rw("계좌번호"), "S"))
				str예금주 = Trim(checknull(rw("계좌명"), "S"))
				str은행명 = Trim(checknull(rw("은행명"), "S"))

                strArray(i) = str계좌번호 & "=" & str예금주 & "=" & str은행명

            Next

            dset.Clear()

        Catch ex As OdbcException

            Call resetodbcCmd(odbcCmd, odbcRd)

            get은행계좌리스트 = False
            n = n + 1
            If n > 3 Then
                Throw New Exception(ex.ToString)
            Else
                If checkDB도소매관리(scrid) Then
                    get은행계좌리스트 = True
                    GoTo g_Retry
                End If
            End If

        Catch ex As Exception

            get은행계좌리스트 = False

            Call resetodbcCmd(odbcCmd, odbcRd)

            Throw New Exception(ex.ToString)

        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
		
	End Function
	
    ''' <summary>
    ''' Adds the same "number=name=bank" strings to the combo box. It retries like the array
    ''' overload but shows errors through disErrMsg instead of throwing.
    ''' </summary>
    Shared Function get은행계좌리스트(ByVal scrid As String, ByRef cb계좌번호 As System.Windows.Forms.ComboBox) As Boolean
		
		get은행계좌리스트 = True
		
		Dim odbcCmd As OdbcCommand
		Dim odbcRd As OdbcDataReader
		Dim str예금주 As String
		Dim str계좌번호 As String
		Dim str은행명 As String
		
		Dim n As Integer = 0

g_Retry:

        Try

            Call setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandText = "select 계좌.*, 은행.은행명 from " & cls은행계좌.TBLNAME_은행계좌 & " 계좌" _
                           & " left join " & cls은행.TBLNAME_은행 & " 은행 on 계좌.은행코드=은행.은행코드" _
						   & " where 계좌.폐기여부='N'"

            odbcRd = odbcCmd.ExecuteReader()

			' The box is cleared only after the query succeeds, so a failing query leaves its
			' previous items in place.
			cb계좌번호.Items.Clear()
			Do Until Not odbcRd.Read
				
                str계좌번호 = Trim(checknull(odbcRd.Item("계좌번호"), "S"))
                str예금주 = Trim(checknull(odbcRd.Item("계좌명"), "S"))
                str은행명 = Trim(checknull(odbcRd.Item("은행명"), "S"))

				cb계좌번호.Items.Add(str계좌번호 & "=" & str예금주 & "=" & str은행명)
				
			Loop 

        Catch ex As OdbcException

            Call resetodbcCmd(odbcCmd, odbcRd)

            get은행계좌리스트 = False
            n = n + 1
            If n > 3 Then
                disErrMsg(scrid, "네트웍 관련 또는 DB 관련 오류가 발생되었습니다.", ex, 0)
            Else
                If checkDB도소매관리(scrid) Then
                    get은행계좌리스트 = True
                    GoTo g_Retry
                End If
            End If

        Catch ex As Exception

            Call resetodbcCmd(odbcCmd, odbcRd)

            get은행계좌리스트 = False

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
		
	End Function
	
	''' <summary>
	''' Same strings collected into the ArrayList, ordered by bank code only, so the accounts of one
	''' bank come in no defined order.
	''' </summary>
	Shared Function get은행계좌리스트(ByVal scrid As String, ByRef str계좌리스트 As ArrayList) As Boolean
		
		get은행계좌리스트 = True
		
		Dim odbcCmd As OdbcCommand
		Dim odbcRd As OdbcDataReader
		Dim str예금주 As String
		Dim str계좌번호 As String
		Dim str은행명 As String
		
		Dim n As Integer = 0

g_Retry:

        Try

            Call setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandText = "select 계좌.*, 은행.은행명 from " & cls은행계좌.TBLNAME_은행계좌 & " 계좌" _
						  & " left join " & cls은행.TBLNAME_은행 & " 은행 on 계좌.은행코드=은행.은행코드" _
						  & " where 계좌.폐기여부='N'" & " order by 은행.은행코드"
			
            odbcRd = odbcCmd.ExecuteReader()
			
			str계좌리스트.Clear()
            Do Until Not odbcRd.Read

                str계좌번호 = Trim(checknull(odbcRd.Item("계좌번호"), "S"))
                str예금주 = Trim(checknull(odbcRd.Item("계좌명"), "S"))
                str은행명 = Trim(checknull(odbcRd.Item("은행명"), "S"))

                str계좌리스트.Add(str계좌번호 & "=" & str예금주 & "=" & str은행명)
				
			Loop 

        Catch ex As OdbcException

            Call resetodbcCmd(odbcCmd, odbcRd)

            get은행계좌리스트 = False
            n = n + 1
            If n > 3 Then
                disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            Else
                If checkDB도소매관리(scrid) Then
                    get은행계좌리스트 = True
                    GoTo g_Retry
                End If
            End If

        Catch ex As Exception

            Call resetodbcCmd(odbcCmd, odbcRd)

            get은행계좌리스트 = False

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
		
	End Function

    ''' <summary>
    ''' When a149은행명 is not empty, a LIKE subquery on bank name replaces the bank table. The INNER
    ''' JOIN drops accounts without a matching bank even when no filter is given. Each entry has
    ''' five parts: number=name=bank=bank code=opening number. There is no retry loop; errors are
    ''' shown through disErrMsg.
    ''' </summary>
    Shared Function get은행계좌리스트(ByVal scrid As String, ByVal a은행명 As String, ByRef str계좌리스트 As ArrayList) As Boolean

        get은행계좌리스트 = True

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim str예금주 As String
        Dim str계좌번호 As String
        Dim str은행명 As String
        Dim str은행코드 As String
        Dim str개설번호 As String

        Dim n As Integer = 0

        Dim strSQL As String

        Try

            Call setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.Parameters.Clear()

            Dim 은행문자열 As String = cls은행.TBLNAME_은행

            If a은행명 <> "" Then
                은행문자열 = "(SELECT * FROM " & cls은행.TBLNAME_은행 & " WHERE 은행명 LIKE ?)"
                ' The parameter is added before the SQL text is built; this is safe for binding
                ' because it is the only ? in the statement.
                addParam(odbcCmd, "%" & a은행명 & "%")
            End If

            strSQL = "select 계좌.*, 은행.은행명"
            strSQL += " from " & cls은행계좌.TBLNAME_은행계좌 & " 계좌"
            strSQL += " inner join " & 은행문자열 & " 은행 on 계좌.은행코드=은행.은행코드"
            strSQL += " where 계좌.폐기여부='N'"

            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            str계좌리스트.Clear()
            Do Until Not odbcRd.Read

                str계좌번호 = Trim(checknull(odbcRd.Item("계좌번호"), "S"))
                str예금주 = Trim(checknull(odbcRd.Item("계좌명"), "S"))
                str은행명 = Trim(checknull(odbcRd.Item("은행명"), "S"))
                str은행코드 = Trim(checknull(odbcRd.Item("은행코드"), "S"))
                str개설번호 = Trim(checknull(odbcRd.Item("개설번호"), "S"))

                str계좌리스트.Add(str계좌번호 & "=" & str예금주 & "=" & str은행명 & "=" & str은행코드 & "=" & str개설번호)

            Loop

            get은행계좌리스트 = True

        Catch ex As Exception

            get은행계좌리스트 = False

            Call resetodbcCmd(odbcCmd, odbcRd)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)

    End Function

    ''' <summary>
    ''' Fills cb with "account number=account name=opening number" for one bank, or for all banks
    ''' when str은행코드 is empty, ordered by bank and opening number. A NULL 폐기여부 counts as not
    ''' discarded. The third part here is the opening number, not the bank name.
    ''' </summary>
    Shared Function load은행계좌리스트(ByVal scrid As String, ByVal str은행코드 As String, ByRef cb As System.Windows.Forms.ComboBox) As Boolean
		
		Dim odbcCmd As OdbcCommand
		Dim odbcRd As OdbcDataReader
		
		Dim strSQL As String
		Dim strWhere As String
		
		load은행계좌리스트 = True
		Dim n As Integer = 0

g_Retry:

        Try

            Call setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.Parameters.Clear()

            ' Clearing inside the retry label stops a retried attempt from duplicating items.
            cb.Items.Clear()
            strWhere = ""
            If str은행코드 <> "" Then
                strWhere = "은행코드=?"
                addParam(odbcCmd, str은행코드)
            End If

            ' With no bank code strWhere stays empty, and the WHERE starts directly with the
            ' discard test.
            strSQL = "select * from " & cls은행계좌.TBLNAME_은행계좌 & " where "
            If strWhere <> "" Then
                strWhere = strWhere & " and "
            End If
            strSQL = strSQL & strWhere & " (폐기여부<>'Y' or 폐기여부 is null)" & " order by 은행코드, 개설번호"
			
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader

            If odbcRd.HasRows Then

                Do Until Not odbcRd.Read

                    cb.Items.Add(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계좌번호")), "S") _
                                & "=" & checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계좌명")), "S") _
                                & "=" & checknull(odbcRd.GetValue(odbcRd.GetOrdinal("개설번호")), "S"))

                Loop

            End If

            odbcRd.Close()

            odbcCmd.Dispose()

        Catch ex As OdbcException

            load은행계좌리스트 = False
            n = n + 1
            If n > 3 Then
                disErrMsg(scrid, "네트웍 관련 또는 DB 관련 오류가 발생되었습니다.", ex, 0)
            Else
                If checkDB도소매관리(scrid) Then
                    load은행계좌리스트 = True
                    GoTo g_Retry
                End If
            End If

        Catch ex As Exception

            Call resetodbcCmd(odbcCmd, odbcRd)

            load은행계좌리스트 = False

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)

    End Function
	
	''' <summary>
	''' Splits the "=" strings built by the list methods; part 0 is the account number in every
	''' format.
	''' </summary>
	Shared Function get계좌번호(ByVal str계좌 As String) As String
		
		get계좌번호 = getSplitValue(str계좌, "=", 0)
		
	End Function
	
	''' <summary>
	''' Part 1 is the account's 계좌명 in every list format.
	''' </summary>
	Shared Function get계좌명(ByVal str계좌 As String) As String
		
		get계좌명 = getSplitValue(str계좌, "=", 1)
		
	End Function

    ''' <summary>
    ''' Part 2 is the bank name for get은행계좌리스트 strings, but the opening number for load은행계좌리스트
    ''' strings.
    ''' </summary>
    Shared Function get은행명(ByVal str계좌 As String) As String

        get은행명 = getSplitValue(str계좌, "=", 2)

    End Function
	
	''' <summary>
	''' Looks up the bank code, opening number, account code and account-code name for an account
	''' number. All four outputs are cleared first, so a missing account returns True with empty
	''' strings. Errors are rethrown.
	''' </summary>
	Shared Function get개설번호(ByVal str계좌번호 As String, _
								ByRef str은행코드 As String, _
								ByRef str개설번호 As String, _
								ByRef str계좌계정코드 As String, _
								ByRef str계좌계정명 As String) As Boolean
		
		get개설번호 = True
		
		Dim cmd As OdbcCommand
		Dim rd As OdbcDataReader
		
		Dim strSQL As String
		
		Try
			
			str은행코드 = ""
			str개설번호 = ""
			str계좌계정코드 = ""
			str계좌계정명 = ""
			
			setodbcCmd(cmd, rd)
			cmd.Parameters.Clear()
			
			strSQL = "SELECT A.은행코드, A.개설번호, B.계정코드, C.계정명 FROM " & cls은행계좌.TBLNAME_은행계좌 & " A"
			strSQL = strSQL & " LEFT JOIN " & cls예금종류.TBLNAME_예금종류 & " B on A.예금종류=B.예금종류"
			strSQL = strSQL & " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " C ON B.계정코드=C.계정코드"
			strSQL = strSQL & " WHERE A.계좌번호=?"
			addParam(cmd, str계좌번호)
			
			cmd.CommandText = strSQL
			
			rd = cmd.ExecuteReader()
			
			If rd.HasRows Then
				
				rd.Read()
				
                str은행코드 = checknull(rd.Item("은행코드"), "S")
                str개설번호 = checknull(rd.Item("개설번호"), "S")
                str계좌계정코드 = checknull(rd.Item("계정코드"), "S")
                str계좌계정명 = checknull(rd.Item("계정명"), "S")
            End If
			
			rd.Close()
			
		Catch ex As Exception
			
			get개설번호 = False
			
            resetodbcCmd(cmd, rd)

            Throw New Exception(ex.ToString)
			
		End Try
		
        resetodbcCmd(cmd, rd)
        Exit Function
		
	End Function
	
	''' <summary>
	''' Returns the account name and bank name for an account number, optionally in another database
	''' through the strDB명 prefix. A missing account returns True with empty outputs.
	''' </summary>
	Shared Function get계좌명(ByVal str계좌번호 As String, _
		ByRef str계좌명 As String, _
		ByRef str은행명 As String, _
		 Optional ByVal strDB명 As String = "") As Boolean
		
		get계좌명 = True
		
		Dim cmd As OdbcCommand
		Dim rd As OdbcDataReader
		
        Dim strSQL As String

        Try

            str계좌명 = ""
            str은행명 = ""

            setodbcCmd(cmd, rd)
            cmd.Parameters.Clear()

            strSQL = "SELECT 계좌.계좌명, 은행.은행명 FROM " & strDB명 & cls은행계좌.TBLNAME_은행계좌 & " 계좌"
            strSQL += " LEFT JOIN " & strDB명 & cls은행.TBLNAME_은행 & " 은행 on 계좌.은행코드=은행.은행코드"
            strSQL += " WHERE 계좌.계좌번호=?"
            addParam(cmd, str계좌번호)

            cmd.CommandText = strSQL

            rd = cmd.ExecuteReader()

            If rd.HasRows Then

                rd.Read()

                str계좌명 = checknull(rd.Item("계좌명"), "S")
                str은행명 = checknull(rd.Item("은행명"), "S")
            End If

            rd.Close()

        Catch ex As Exception

            get계좌명 = False

            resetodbcCmd(cmd, rd)

            Throw New Exception(ex.ToString)

        End Try

        resetodbcCmd(cmd, rd)
        Exit Function

    End Function
	
	''' <summary>
	''' True when at least one account uses the bank code; discarded accounts count too, since there
	''' is no 폐기여부 condition.
	''' </summary>
	Shared Function exist은행(ByVal scrid As String, _
								ByVal str은행코드 As String) As Boolean
		
		exist은행 = False
		
		Dim cmd As OdbcCommand
		Dim rd As OdbcDataReader
		
		Dim strSQL As String
		
		Try
			
			setodbcCmd(cmd, rd)
			cmd.Parameters.Clear()
			
			strSQL = "SELECT 은행코드 FROM " & cls은행계좌.TBLNAME_은행계좌
			strSQL = strSQL & " WHERE 은행코드=?"
			addParam(cmd, str은행코드)
			
			cmd.CommandText = strSQL
			
			rd = cmd.ExecuteReader()
			
			If rd.HasRows Then
				
				exist은행 = True
				
			End If
			
			rd.Close()
			
		Catch ex As Exception
			
			exist은행 = False
			
			resetodbcCmd(cmd, rd)

            Throw New Exception(ex.ToString)
			
		End Try
		
        resetodbcCmd(cmd, rd)
        Exit Function
		
	End Function
	
	''' <summary>
	''' True when at least one account, discarded or not, has the given deposit type.
	''' </summary>
	Shared Function exist예금종류(ByVal scrid As String, _
								ByVal str예금종류 As String) As Boolean
		
		exist예금종류 = False
		
		Dim cmd As OdbcCommand
		Dim rd As OdbcDataReader
		
		Dim strSQL As String
		
		Try
			
			setodbcCmd(cmd, rd)
			cmd.Parameters.Clear()
			
			strSQL = "SELECT 은행코드, 개설번호 FROM " & cls은행계좌.TBLNAME_은행계좌
			strSQL = strSQL & " WHERE 예금종류=?"
			addParam(cmd, str예금종류)
			
			cmd.CommandText = strSQL
			
			rd = cmd.ExecuteReader()
			
			If rd.HasRows Then
				
                exist예금종류 = True

            End If

            rd.Close()

        Catch ex As Exception

            exist예금종류 = False

            resetodbcCmd(cmd, rd)

            Throw New Exception(ex.ToString)

        End Try

        resetodbcCmd(cmd, rd)
        Exit Function

    End Function
	
End Class
