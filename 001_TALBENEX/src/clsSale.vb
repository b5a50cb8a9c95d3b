' Holds one sale header row in public fields and moves it between those fields and the sale table
' through ODBC. get레코드 fills the fields by (sale_date, sale_no), write레코드 inserts or updates from
' them, and delete레코드 removes the header and its sale_item lines. Four status methods change
' approve_def and cancel_def directly in the table, and loadspread매출전표리스트 runs a filtered list
' query and paints the rows into a FarPoint spread. Each query method gets its command and reader
' from DatabaseManager.setodbcCmd; most hand them back through resetodbcCmd, while get레코드 closes
' its reader itself. Text values are bound through addTextParam, but sale_no and amounts are
' written into the SQL text, so the order of addTextParam calls must match the order of the ?
' marks.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports FarPoint.Win.Spread
''' <summary>
''' Instance state is one sale header, keyed by the pair sale_date plus sale_no, which matches the
''' table's primary key.
''' </summary>
Public Class clsSale
	Public Const clsName As String = "Sale"
    ''' <summary>
    ''' Screen id set by the constructor; loadspread매출전표리스트 passes it to the cls거래처마스터 it creates,
    ''' while write레코드 and delete레코드 use their own scrid argument instead.
    ''' </summary>
    Public scrid As String = ""
    ''' <summary>
    ''' Table name used by every statement here, including the list subquery; it is a Shared mutable
    ''' field, so changing it redirects all instances at once.
    ''' </summary>
    Shared public TBLNAME_sale As String = "sale"
    ''' <summary>
    ''' initData sets amounts to zero and the status flags to '0', but it does not touch sale_date,
    ''' sale_no, business_place, online_place or warehouse.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub
	Public business_place As String
	Public online_place As String
	Public sale_date As String
	''' <summary>
	''' Second half of the key; 0 tells write레코드 to allocate a new number.
	''' </summary>
	Public sale_no As Integer
	Public cust_code As String
	''' <summary>
	''' Not a sale column. get레코드 fills it from the customer-master join, or with an empty value
	''' when no name column is configured.
	''' </summary>
	Public 거래처명 As String
	''' <summary>
	''' Declared as Double while the other payment amounts are Decimal; get합계금액 adds them all
	''' together.
	''' </summary>
	Public cash_amt As Double
	Public bank_open_amt As Decimal
	Public credit_amt As Decimal
	Public card_amt As Decimal
	''' <summary>
	''' Not stored in the table; get합계금액 recomputes it as the sum of the four payment amounts.
	''' </summary>
	Public 합계금액 As Decimal
	Public tot_vat As Decimal
	Public transport_cost As Decimal
	Public docu_type As String
	Public bank_code As String
	Public open_no As String
	''' <summary>
	''' Filled by get레코드 from the bank account join on bank_code and open_no; write레코드 does not
	''' store it.
	''' </summary>
	Public 계좌번호 As String
	Public card_type As String
	Public card_code As String
    ''' <summary>
    ''' Filled by get레코드 from the credit-card table's 카드수수료 column, matched on card_type and
    ''' card_code.
    ''' </summary>
    Public 카드수수료율 As Double
    ''' <summary>
    ''' Only initData touches this field; no method here reads it from or writes it to the database.
    ''' </summary>
    Public 정액수수료 As Double
	Public finance_date As String
	''' <summary>
	''' update승인처리 writes the object's slip_no to the row, so set it before calling; the other
	''' status methods reset the stored value to 0.
	''' </summary>
	Public slip_no As Integer
	Public slip_type As String
	Public remarks As String ' 비고
	
	Public tax_sheet_def As String
	Public work_date As String
	Public update_date As String
	Public emp_no As String
	Public ref_no As String 'purchase의 참조 번호..
	''' <summary>
	''' '1' marks an approved sale: the list paints it green and delete레코드 will not delete it.
	''' </summary>
	Public approve_def As String
	''' <summary>
	''' '1' marks a cancelled sale: the list paints it light grey and delete레코드 will not delete it
	''' either.
	''' </summary>
	Public cancel_def As String
	
	'포인트매출관련
	Public 적립예정포인트 As Integer
	Public 포인트적용대상 As String
	Public 포인트적립완료 As String
    Public salesman As String ' 담당자
    ''' <summary>
    ''' Not initialised, read or written by any method here.
    ''' </summary>
    Public warehouse As String
	
	'zero clear
	Public Sub initData()
		With Me
            .cust_code = "" ' 거래처코드
            .거래처명 = ""
            .cash_amt = 0
            .bank_open_amt = 0 '입금액
            .credit_amt = 0 '외상금액
            .card_amt = 0 '카드 금액
            .합계금액 = 0 '자동계산되어 들어간다..
            .tot_vat = 0
            .transport_cost = 0 '운송비
            .docu_type = ""
            .bank_code = "" '은행코드...
            .open_no = "" '계좌번호..
            .계좌번호 = ""
            .card_type = ""
            .card_code = ""
            .카드수수료율 = 0
            .정액수수료 = 0
            .finance_date = "" '
            .slip_no = 0
            .slip_type = ""
            .remarks = ""
            .tax_sheet_def = ""
            .work_date = "" ' 입력일자
            .update_date = "" '갱신일자
            .emp_no = "" '담당자
            .ref_no = ""
            .approve_def = "0"
            .cancel_def = "0"
            '포인트매출관련
            .적립예정포인트 = 0 '적립예정포인트
            .포인트적용대상 = "N" '포인트적용대상
            .포인트적립완료 = "N" '포인트적립완료
            .salesman = ""
        End With
    End Sub

    ' SQL 파라미터(문자열) 추가
    Private Shared Sub addTextParam(ByVal cmd As System.Data.Odbc.OdbcCommand, ByVal value As String)
        cmd.Parameters.AddWithValue("@p" & CStr(cmd.Parameters.Count), If(value, ""))
    End Sub

	'----------------------------------------------------------------------------------------------------
	'FUNCTION   명    : create_sale
	'FUNCTION   기  능 : sale TABLE 생성.
	'----------------------------------------------------------------------------------------------------
	Shared Function create_sale(ByVal scrid As String) As Boolean
		Dim lngResult As Boolean = True
		Dim SqlCmd As System.Data.Odbc.OdbcCommand
		Dim Msdr As System.Data.Odbc.OdbcDataReader
		Dim cmd As String
        Dim ex As Exception

		Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                create_sale = False
                Exit Function
            End If

            DatabaseManager.setodbcCmd(SqlCmd, Msdr)
			cmd = "CREATE TABLE " & TBLNAME_sale
            cmd = cmd & "("
            cmd = cmd & "business_place     varchar(10) null,"
            cmd = cmd & "online_place       varchar(10) null,"
            cmd = cmd & "sale_date          varchar (8) NOT NULL ,"
            cmd = cmd & "sale_no            int NOT NULL ,"
            cmd = cmd & "cust_code          varchar (32) NULL ,"
            ' These amount lines add no comma of their own, so DatabaseManager.g_strFloat has to
            ' supply both the column type and the trailing separator.
            cmd = cmd & "cash_amt           " & DatabaseManager.g_strFloat
            cmd = cmd & "bank_open_amt      " & DatabaseManager.g_strFloat
            cmd = cmd & "credit_amt         " & DatabaseManager.g_strFloat
            cmd = cmd & "card_amt           " & DatabaseManager.g_strFloat
            cmd = cmd & "tot_vat            " & DatabaseManager.g_strFloat
            cmd = cmd & "docu_type          char (1) NULL ,"
            cmd = cmd & "bank_code          char (2) NULL ,"
            cmd = cmd & "open_no            char (2) NULL ,"
            cmd = cmd & "card_type          char (1) NULL ,"
            cmd = cmd & "card_code          varchar (24) NULL ,"
            cmd = cmd & "finance_date       varchar (8) NULL ,"
            cmd = cmd & "slip_no            int NULL ,"
            cmd = cmd & "slip_type          char (1) NULL ,"
            cmd = cmd & "remarks            varchar (255) NULL ,"
            cmd = cmd & "tax_sheet_def      char (1) NULL ,"
            cmd = cmd & "work_date          varchar (8) NULL ,"
            cmd = cmd & "update_date        varchar (8) NULL ,"
            cmd = cmd & "emp_no             varchar (32) NULL ,"
            cmd = cmd & "ref_no             VARCHAR (64) NULL ,"
            cmd = cmd & "approve_def        char (1) NULL ,"
            cmd = cmd & "cancel_def         char (1) NULL ,"
            cmd = cmd & "적립예정포인트     " & DatabaseManager.g_strFloat
            cmd = cmd & "포인트적용대상     char (1) NULL ,"
            cmd = cmd & "포인트적립완료     char (1) NULL, "
            cmd = cmd & "salesman           varchar(32) NULL,"
            ' Every lookup, update and delete in this class filters on the composite key
            ' (sale_date, sale_no), and write레코드 numbers new rows within one sale_date.
            cmd = cmd & " CONSTRAINT pk_sale PRIMARY KEY (sale_date, sale_no)"
            ' g_strCHARSET is appended after the closing parenthesis as a table option.
            cmd = cmd & ") " & DatabaseManager.g_strCHARSET

            '---------------------------------------------------------------------------------------------------
            SqlCmd.CommandText = cmd
			SqlCmd.ExecuteNonQuery()

        Catch ex
        End Try
        DatabaseManager.resetodbcCmd(SqlCmd, Msdr)
        Return lngResult
	End Function
	
	''' <summary>
	''' Marks the stored row approved and not cancelled, stamps finance_date with the working date
	''' and work_date with today, and writes the object's current slip_no. Only the table changes:
	''' approve_def, cancel_def and the other fields in this object keep their old values, so call
	''' get레코드 afterwards if you need them. On failure it shows the exception in a message box and
	''' returns False.
	''' </summary>
	Function update승인처리() As Boolean
		update승인처리 = True
		
		Dim sqlCmd1 As System.Data.Odbc.OdbcCommand
		Dim MsDr1 As System.Data.Odbc.OdbcDataReader
		
		Try
			DatabaseManager.setodbcCmd(sqlCmd1, MsDr1)
			With sqlCmd1
				' sale_date is the only bound parameter; sale_no is converted with CStr and placed
				' directly in the text.
				.CommandText = "update " & TBLNAME_sale & " set approve_def='1', cancel_def='0', finance_date='" & Common.g_작업환경.getStr작업일자() & "'" & " ,slip_no=" & CStr(slip_no) & ", work_date='" & Common.g_작업환경.getStr오늘() & "'" & " where sale_date=? and sale_no=" & CStr(sale_no)
				.Parameters.Clear()
				addTextParam(sqlCmd1, sale_date)
				.ExecuteNonQuery()
			End With
		Catch exc As Exception 
			update승인처리 = False
			DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)
			MsgBox(exc.ToString, MsgBoxStyle.Critical)
		End Try
		
		DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)
		
	End Function
	''' <summary>
	''' Marks the row cancelled and unapproved, empties finance_date, sets slip_no to 0 and gives
	''' work_date today's value. Return value and error handling are the same as in update승인처리.
	''' </summary>
	Function update취소처리() As Boolean
		update취소처리 = True
		
		Dim sqlCmd1 As System.Data.Odbc.OdbcCommand
		Dim MsDr1 As System.Data.Odbc.OdbcDataReader
		
		Try
			DatabaseManager.setodbcCmd(sqlCmd1, MsDr1)
			With sqlCmd1
				.CommandText = "update " & TBLNAME_sale & " set approve_def='0', cancel_def='1', finance_date=''" & " ,slip_no=0, work_date='" & Common.g_작업환경.getStr오늘() & "'" & " where sale_date=? and sale_no=" & CStr(sale_no)
				.Parameters.Clear()
				addTextParam(sqlCmd1, sale_date)
				.ExecuteNonQuery()
			End With
		Catch exc As Exception 
			update취소처리 = False
			DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)
			MsgBox(exc.ToString, MsgBoxStyle.Critical)
		End Try
		
		DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)
		
	End Function
	''' <summary>
	''' Clears both flags, finance_date and slip_no, returning a cancelled row to the plain
	''' unapproved state.
	''' </summary>
	Function update취소해지처리() As Boolean
		update취소해지처리 = True
		
		Dim sqlCmd1 As System.Data.Odbc.OdbcCommand
		Dim MsDr1 As System.Data.Odbc.OdbcDataReader
		
		Try
			DatabaseManager.setodbcCmd(sqlCmd1, MsDr1)
			With sqlCmd1
				.CommandText = "update " & TBLNAME_sale & " set approve_def='0', cancel_def='0', finance_date=''" & " ,slip_no=0, work_date='" & Common.g_작업환경.getStr오늘() & "'" & " where sale_date=? and sale_no=" & CStr(sale_no)
				.Parameters.Clear()
				addTextParam(sqlCmd1, sale_date)
				.ExecuteNonQuery()
			End With
		Catch exc As Exception 
			update취소해지처리 = False
			DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)
			MsgBox(exc.ToString, MsgBoxStyle.Critical)
		End Try
		
		DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)
		
	End Function
	''' <summary>
	''' Clears only the approval: approve_def becomes '0', finance_date is emptied and slip_no
	''' becomes 0, while cancel_def keeps its stored value.
	''' </summary>
	Function update승인해지처리() As Boolean
		update승인해지처리 = True
		
		Dim sqlCmd1 As System.Data.Odbc.OdbcCommand
		Dim MsDr1 As System.Data.Odbc.OdbcDataReader
		
		Try
			DatabaseManager.setodbcCmd(sqlCmd1, MsDr1)
			With sqlCmd1
				.CommandText = "update " & TBLNAME_sale & " set approve_def='0', finance_date=''" & " ,slip_no=0, work_date='" & Common.g_작업환경.getStr오늘() & "'" & " where sale_date=? and sale_no=" & CStr(sale_no)
				.Parameters.Clear()
				addTextParam(sqlCmd1, sale_date)
				.ExecuteNonQuery()
			End With
		Catch exc As Exception 
			update승인해지처리 = False
			DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)
			MsgBox(exc.ToString, MsgBoxStyle.Critical)
		End Try
		
		DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)
		
    End Function


    ''' <summary>
    ''' Stores and returns cash + bank deposit + credit + card; tot_vat and transport_cost are left
    ''' out. For example, 1000 cash, 2000 bank, 0 credit and 500 card give 3500.
    ''' </summary>
    Function get합계금액() As Decimal

        합계금액 = cash_amt + bank_open_amt + credit_amt + card_amt
        get합계금액 = 합계금액

    End Function

    ''' <summary>
    ''' Loads the row for the key already held in sale_date and sale_no.
    ''' </summary>
    Function read레코드() As Boolean
        read레코드 = get레코드()
    End Function


    '-----------------------------------------------------------------------------------------------------------
    'FUNCTION   명    : get레코드
    'FUNCTION   기  능 : 매출 레코드 가져오기
    'INPUT         값    : sale_date
    '               sale_no
    '           :
    'OUTPUT        값   : 성공적 fetch:TRUE, 실패:FALSE
    '-----------------------------------------------------------------------------------------------------------

    Function get레코드() As Boolean
        ' Delegates to the two-argument overload using the object's own key fields.
        Return get레코드(Me.sale_date, Me.sale_no)
    End Function
    ''' <summary>
    ''' Reads one sale row by key, together with joined display values, and copies its columns into
    ''' this object's fields. The parameters shadow the fields, so the WHERE clause uses the
    ''' arguments. Fields are overwritten only when a row is found; with no row they stay as they
    ''' were and True is still returned. Exceptions are rethrown as a new Exception that carries the
    ''' original text.
    ''' </summary>
    Function get레코드(ByVal sale_date As String, ByVal sale_no As Integer) As Boolean
        Dim lngResult As Boolean = True
        Dim SqlCmd As System.Data.Odbc.OdbcCommand
        Dim Msdr As System.Data.Odbc.OdbcDataReader

        Try
            Dim strSQL, s거래처추가필드, s거래처join As String
            s거래처추가필드 = ""
            s거래처join = ""
            '고객담당자가 거래처마스터 테이블에 있는 경우
            With Common.g_작업환경.m_cls거래처마스터_필드정보
                ' A configured name column is selected from the joined master and aliased to 거래처명
                ' when its own name differs, so GetOrdinal("거래처명") below finds it either way.
                ' Without one, an empty 거래처명 is selected and no master join is added.
                If .거래처명 <> "" Then
                    s거래처추가필드 = ", 거래처." & .거래처명
                    If .거래처명 <> "거래처명" Then
                        s거래처추가필드 = s거래처추가필드 & " as 거래처명"
                    End If
                    s거래처join = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on s.cust_code=거래처." & .거래처코드
                Else
                    s거래처추가필드 = ", '' as 거래처명"
                    s거래처join = ""
                End If

                ' 고객담당자 is taken from the master when a column is configured there; otherwise the
                ' credit-limit table is joined and its 고객담당자 column is used.
                If .고객담당자 <> "" Then
                    s거래처추가필드 = s거래처추가필드 & ", 거래처." & .고객담당자
                    If .고객담당자 <> "고객담당자" Then
                        s거래처추가필드 = s거래처추가필드 & " as 고객담당자"
                    End If
                Else
                    s거래처추가필드 = s거래처추가필드 & ", 여신.고객담당자"
                    s거래처join = s거래처join & " left join " & cls거래처여신한도.TBLNAME_거래처여신한도 & " as 여신 on s.cust_code=여신.거래처코드"
                End If
            End With
            ' The bank account and credit card tables are left-joined, so a sale with no matching
            ' account or card still returns its row, with empty joined columns.
            strSQL = "select s.*" & s거래처추가필드 & ", 계좌.계좌번호, 카드.카드수수료 as 카드수수료율 from " & TBLNAME_sale & " s" & " left join " & cls은행계좌.TBLNAME_은행계좌 & " 계좌 on s.bank_code=계좌.은행코드 and s.open_no=계좌.개설번호" & " left join " & cls신용카드.TBLNAME_신용카드 & " 카드 on s.card_type=카드.카드구분 and s.card_code=카드.카드번호" & s거래처join & " where s.sale_date=? and s.sale_no=" & CStr(sale_no)


            DatabaseManager.setodbcCmd(SqlCmd, Msdr)
			SqlCmd.CommandText = strSQL
			SqlCmd.Parameters.Clear()
			addTextParam(SqlCmd, sale_date)
			Msdr = SqlCmd.ExecuteReader
			
			' Only the first row is read; the primary key allows at most one.
			If Msdr.HasRows() Then
				Msdr.Read()
                With Msdr

                    'primary key
                    Me.sale_date = Trim(cls공통.checknull(.GetValue(.GetOrdinal("sale_date")), "S"))
                    Me.sale_no = CInt(cls공통.checknull(.GetValue(.GetOrdinal("sale_no")), "N"))

                    '포인트매출관련
                    '비정규화 필드..
                    cust_code = Trim(cls공통.checknull(.GetValue(.GetOrdinal("cust_code")), "S")) ' 거래처코드
                    거래처명 = Trim(cls공통.checknull(.GetValue(.GetOrdinal("거래처명")), "S"))
                    cash_amt = CDbl(cls공통.checknull(.GetValue(.GetOrdinal("cash_amt")), "D"))
                    bank_open_amt = CDec(CDbl(cls공통.checknull(.GetValue(.GetOrdinal("bank_open_amt")), "D"))) '입금액
                    credit_amt = CDec(CDbl(cls공통.checknull(.GetValue(.GetOrdinal("credit_amt")), "D"))) '외상금액
                    card_amt = CDec(CDbl(cls공통.checknull(.GetValue(.GetOrdinal("card_amt")), "D"))) '카드 금액
                    tot_vat = CDec(CDbl(cls공통.checknull(.GetValue(.GetOrdinal("tot_vat")), "D")))
                    docu_type = Trim(cls공통.checknull(.GetValue(.GetOrdinal("docu_type")), "S"))
                    bank_code = Trim(cls공통.checknull(.GetValue(.GetOrdinal("bank_code")), "S")) '은행코드...
                    open_no = Trim(cls공통.checknull(.GetValue(.GetOrdinal("open_no")), "S")) '계좌번호..
                    계좌번호 = Trim(cls공통.checknull(.GetValue(.GetOrdinal("계좌번호")), "S"))
                    card_type = Trim(cls공통.checknull(.GetValue(.GetOrdinal("card_type")), "S"))
                    card_code = Trim(cls공통.checknull(.GetValue(.GetOrdinal("card_code")), "S"))
                    카드수수료율 = CDbl(cls공통.checknull(.GetValue(.GetOrdinal("카드수수료율")), "D"))
                    finance_date = Trim(cls공통.checknull(.GetValue(.GetOrdinal("finance_date")), "S")) '
                    slip_no = CInt(cls공통.checknull(.GetValue(.GetOrdinal("slip_no")), "N"))
                    remarks = Trim(cls공통.checknull(.GetValue(.GetOrdinal("remarks")), "S"))
                    approve_def = Trim(cls공통.checknull(.GetValue(.GetOrdinal("approve_def")), "S"))
                    slip_type = Trim(cls공통.checknull(.GetValue(.GetOrdinal("slip_type")), "S"))
                    tax_sheet_def = Trim(cls공통.checknull(.GetValue(.GetOrdinal("tax_sheet_def")), "S"))
                    work_date = Trim(cls공통.checknull(.GetValue(.GetOrdinal("work_date")), "S")) ' 입력일자
                    update_date = Trim(cls공통.checknull(.GetValue(.GetOrdinal("update_date")), "S")) '갱신일자
                    emp_no = Trim(cls공통.checknull(.GetValue(.GetOrdinal("emp_no")), "S")) '담당자
                    cancel_def = Trim(cls공통.checknull(.GetValue(.GetOrdinal("cancel_def")), "S"))
                    ref_no = Trim(cls공통.checknull(.GetValue(.GetOrdinal("ref_no")), "S"))

                    ' 포인트매출관련
                    적립예정포인트 = 0
                    포인트적용대상 = ""
                    포인트적립완료 = ""
                    ' An empty salesman falls back to the 고객담당자 column supplied by the master or
                    ' credit-limit join.
                    salesman = cls공통.checknull(.GetValue(.GetOrdinal("salesman")), "S") ' 담당자
                    If salesman = "" Then
                        salesman = cls공통.checknull(Msdr("고객담당자"), "S") ' 고객담당자..
                    End If

                End With
			End If
			' On success the reader is closed and the command disposed here, not through
			' resetodbcCmd.
			Msdr.Close()
			SqlCmd.Dispose()
		Catch exc As Exception 
            lngResult = False
            DatabaseManager.resetodbcCmd(SqlCmd, Msdr)
            ' The caller receives a plain Exception whose message is the full ToString text of the
            ' original, including its stack trace.
            Throw New Exception(exc.ToString)
		End Try

        ' Closes the reader if it is still open, then drops both references.
        If Msdr IsNot Nothing Then
            If Not Msdr.IsClosed Then
                Msdr.Close()
            End If
        End If

        Msdr = Nothing

        SqlCmd = Nothing

        get레코드 = lngResult
    End Function

	'----------------------------------------------------------------------------------------------------
	'FUNCTION   명    : write레코드
	'FUNCTION   기  능 : 매출 레코드에 쓰기
	'INPUT         값    : 
	'				:
	'				:
	'OUTPUT        값   : 성공적 write:TRUE, 실패:FALSE
	'----------------------------------------------------------------------------------------------------
    Function write레코드(ByVal scrid As String) As Boolean
        ' Chooses between INSERT and UPDATE, then runs one statement. A sale_no of 0 always
        ' inserts. A nonzero sale_no is looked up and updated if (sale_date, sale_no) exists;
        ' otherwise the row is inserted. Errors are shown through Common.disErrMsg with the scrid
        ' argument, and False is returned.
        Dim lngResult As Boolean = True
        Dim strSQL As String
        Dim sqlCmd1 As System.Data.Odbc.OdbcCommand
        Dim MsDr1 As System.Data.Odbc.OdbcDataReader
        Dim bInsert As Boolean = False

        Try
            DatabaseManager.setodbcCmd(sqlCmd1, MsDr1)

            ' INSERT 모드 즉 key가 존재하지 않았을 경우 : 키 생성
            bInsert = True
            If sale_no <> 0 Then
                ' 중복 체크
                strSQL = "SELECT sale_date, sale_no FROM " & TBLNAME_sale
                strSQL = strSQL & " WHERE sale_date=?"
                strSQL = strSQL & " AND sale_no=" & CStr(sale_no)
                sqlCmd1.CommandText = strSQL
                sqlCmd1.Parameters.Clear()
                addTextParam(sqlCmd1, sale_date)
                MsDr1 = sqlCmd1.ExecuteReader

                If MsDr1.HasRows Then
                    ' 존재
                    bInsert = False
                End If

                MsDr1.Close()
            End If

            ' Insert mode discards any sale_no the caller supplied and takes the next number for
            ' that date. For example, if the date already holds sale_no 1 to 7, MAX gives 7 and
            ' the new row gets 8. The object's sale_no is updated, so the caller can read the
            ' allocated number after the call.
            If bInsert Then
                ' insert mode
                ' 일련번호 획득하여 key setting
                strSQL = "SELECT max(sale_no) as max_sale_no FROM " & TBLNAME_sale
                strSQL = strSQL & " WHERE sale_date=?"
                sqlCmd1.CommandText = strSQL
                sqlCmd1.Parameters.Clear()
                addTextParam(sqlCmd1, sale_date)
                MsDr1 = sqlCmd1.ExecuteReader
                ' Stays 1 only when the MAX query returns no row; otherwise it becomes the
                ' checknull result for MAX plus 1.
                Dim max_sale_no As Long = 1
                If MsDr1.HasRows Then
                    MsDr1.Read()
                    max_sale_no = CLng(cls공통.checknull(MsDr1("max_sale_no"), "L")) + 1
                End If

                MsDr1.Close()
                sale_no = max_sale_no


                '최초 입력 영역..
                work_date = Format(Date.Now.Year, "0000") & Format(Date.Now.Month, "00") & Format(Date.Now.Day, "00") '입력일자
                emp_no = Common.g_작업환경.작업자아이디 '담당자..

                ' INSERT 문 생성
                sqlCmd1.Parameters.Clear()
                ' Columns not listed here, such as business_place, online_place, the point fields
                ' and update_date, are left to their database defaults.
                strSQL = "INSERT INTO " & TBLNAME_sale
                strSQL = strSQL & "(sale_date, sale_no, cust_code, cash_amt, bank_open_amt, credit_amt, card_amt, tot_vat"
                strSQL = strSQL & ", docu_type, bank_code, open_no, card_type, card_code, finance_date, slip_no, remarks"
                strSQL = strSQL & ", approve_def, slip_type, work_date, emp_no, cancel_def, ref_no, salesman"
                strSQL = strSQL & ")"
                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & "?" 'sale_date varchar (8)   		NOT NULL 
                addTextParam(sqlCmd1, sale_date)
                strSQL = strSQL & "," & CStr(sale_no) ' sale_no  	 INT         	NOT NULL
                strSQL = strSQL & ",?" ' cust_code varchar (32) 		NULL
                addTextParam(sqlCmd1, cust_code)

                ' Amounts are put into the SQL text through Visual Basic's string conversion of
                ' the numeric fields, not bound as parameters.
                strSQL = strSQL & "," & cash_amt
                strSQL = strSQL & "," & bank_open_amt
                strSQL = strSQL & "," & credit_amt
                strSQL = strSQL & "," & card_amt
                strSQL = strSQL & "," & tot_vat
                strSQL = strSQL & ",?"
                addTextParam(sqlCmd1, docu_type)

                strSQL = strSQL & ",?" ' bank_code        char (2) NULL ,
                addTextParam(sqlCmd1, bank_code)
                strSQL = strSQL & ",?" ' open_no          	char (2) NULL ,
                addTextParam(sqlCmd1, open_no)
                strSQL = strSQL & ",?" ' card_type        char (1) NULL ,
                addTextParam(sqlCmd1, card_type)
                strSQL = strSQL & ",?" ' card_code        varchar (24) NULL ,
                addTextParam(sqlCmd1, card_code)
                strSQL = strSQL & ",?" ' finance_date     varchar (8) NULL ,
                addTextParam(sqlCmd1, finance_date)
                strSQL = strSQL & "," & CStr(slip_no) ' slip_no             INT NULL
                strSQL = strSQL & ",?" ' remarks          	varchar (255) NULL , 
                addTextParam(sqlCmd1, remarks)
                strSQL = strSQL & ",?" ' approve_def      char (1) NULL ,
                addTextParam(sqlCmd1, approve_def)
                strSQL = strSQL & ",?" ' slip_type         	char (1) NULL
                addTextParam(sqlCmd1, slip_type)
                strSQL = strSQL & ",?" ' work_date        varchar (8) NULL ,
                addTextParam(sqlCmd1, work_date)
                strSQL = strSQL & ",?" ' emp_no             	varchar (32) NULL ,
                addTextParam(sqlCmd1, emp_no)
                strSQL = strSQL & ",?" ' cancel_def       char (1) NULL , 
                addTextParam(sqlCmd1, cancel_def)
                strSQL = strSQL & ",?" ' ref_no  varchar(64) null,
                addTextParam(sqlCmd1, ref_no)
                strSQL = strSQL & ",?" ' salesman  varchar(32) null,
                addTextParam(sqlCmd1, salesman)
                strSQL = strSQL & ")"
            Else
                ' update모드이면
                '최초 입력 영역..
                update_date = Format(Date.Now.Year, "0000") & Format(Date.Now.Month, "00") & Format(Date.Now.Day, "00") '입력일자
                emp_no = Common.g_작업환경.작업자아이디 '담당자..
                ' UPDATE 문 생성
                sqlCmd1.Parameters.Clear()
                strSQL = "UPDATE " & TBLNAME_sale
                strSQL = strSQL & " SET"
                strSQL = strSQL & "  cust_code=?"
                addTextParam(sqlCmd1, cust_code)
                strSQL = strSQL & ", cash_amt=" & cash_amt
                strSQL = strSQL & ", bank_open_amt=" & bank_open_amt
                strSQL = strSQL & ", credit_amt=" & credit_amt
                strSQL = strSQL & ", card_amt=" & card_amt
                strSQL = strSQL & ", tot_vat=" & tot_vat
                strSQL = strSQL & ", docu_type=?"
                addTextParam(sqlCmd1, docu_type)
                strSQL = strSQL & ", bank_code=?"
                addTextParam(sqlCmd1, bank_code)
                strSQL = strSQL & ", open_no=?"
                addTextParam(sqlCmd1, open_no)
                strSQL = strSQL & ", card_type=?"
                addTextParam(sqlCmd1, card_type)
                strSQL = strSQL & ", card_code=?"
                addTextParam(sqlCmd1, card_code)
                strSQL = strSQL & ", remarks=?"
                addTextParam(sqlCmd1, remarks)
                strSQL = strSQL & ", update_date=?"
                addTextParam(sqlCmd1, update_date)
                strSQL = strSQL & ", emp_no=?"
                addTextParam(sqlCmd1, emp_no)
                strSQL = strSQL & ", ref_no=?"
                addTextParam(sqlCmd1, ref_no)
                strSQL = strSQL & ", salesman=?"
                addTextParam(sqlCmd1, salesman)
                ' The key comes last, so sale_date must be the final ? and the final addTextParam.
                strSQL = strSQL & " WHERE sale_date=?"
                addTextParam(sqlCmd1, sale_date)
                strSQL = strSQL & " AND sale_no=" & CStr(sale_no)
            End If
            sqlCmd1.CommandText = strSQL
            ' One ExecuteNonQuery serves both the insert and the update branch.
            sqlCmd1.ExecuteNonQuery()
        Catch exc As Exception
            lngResult = False
            DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", exc, 0)
        End Try

        ' release current db resources - insert
        DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)

        Return lngResult
    End Function
	
	'////////////////////////////////////////////////////////
	'DB 관련 :  SALESMAN 스트링으로 UPDATE
	'////////////////////////////////////////////////////////
	Function updateSalesman() As Boolean
		' Writes only the salesman column for the current key. update_date and emp_no are
		' refreshed in the object but are not part of this UPDATE. Exceptions are rethrown as a
		' new Exception with the original text.
		Dim lngResult As Boolean = True
		Dim bInsert As Boolean = False
		Dim sqlCmd1 As System.Data.Odbc.OdbcCommand
		Dim MsDr1 As System.Data.Odbc.OdbcDataReader
		Dim strSQL As String
		
		Try
			DatabaseManager.setodbcCmd(sqlCmd1, MsDr1)
			
			' update모드이면
			update_date = Format(Date.Now.Year, "0000") & Format(Date.Now.Month, "00") & Format(Date.Now.Day, "00") '입력일자
			emp_no = Common.g_작업환경.작업자아이디 '담당자..
			' UPDATE 문 생성
			sqlCmd1.Parameters.Clear()
			strSQL = "UPDATE " & TBLNAME_sale
			strSQL = strSQL & " SET"
			strSQL = strSQL & " salesman=?"
			addTextParam(sqlCmd1, salesman)
			strSQL = strSQL & " WHERE sale_date=?"
			addTextParam(sqlCmd1, sale_date)
			strSQL = strSQL & " AND sale_no=" & CStr(sale_no)
			sqlCmd1.CommandText = strSQL
			sqlCmd1.ExecuteNonQuery()
		Catch exc As Exception
			lngResult = False
			DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)
			Throw New Exception(exc.ToString)
        End Try

        ' release current db resources - insert
        DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)

        Return lngResult
	End Function
	
	'FUNCTION   명    : loadspread매출전표리스트
	'FUNCTION   기  능 : 스프레드에 매출전표리스트 뿌리기
	'INPUT         값    : spread매출전표리스트 : 매출전표 리스트 
	'				   strFieldsArray() : *.vb파일에 속성으로 등록되어 있음 - 각각의 필드명
	'				   COL_COUNT : 칼럼의 수(이것도 *.vb파일에 있음)
	'OUTPUT       값	: True - 성공
	'					 False - 실패
    Function loadspread매출전표리스트(ByRef spread매출전표리스트 As FarPoint.Win.Spread.FpSpread, _
    ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, _
    ByRef 검색조건 As cls전표검색조건, ByVal b전체 As Boolean, ByVal b승인여부 As Boolean, ByVal b취소여부 As Boolean, ByVal b행높이확장 As Boolean, _
    Optional ByVal b폐기여부 As Boolean = False) As Boolean


        ' Runs a sale-list query built from 검색조건 and the three status flags, then fills
        ' spread매출전표리스트 with one row per record, column by column according to COL_COUNT and
        ' strFieldsArray. It also writes back into 검색조건: n전표개수 gets the number of rows shown and
        ' d매출금액 the sum of their column-11 totals. Returns False when auto-registering a customer
        ' fails; other errors are rethrown after the spread is enabled again.
        Dim sqlCmd1 As System.Data.Odbc.OdbcCommand
        Dim MsDr1 As System.Data.Odbc.OdbcDataReader

        Dim dataAdapter1 As New System.Data.Odbc.OdbcDataAdapter
        Dim iRecCount As Integer
        Dim dRow As System.Data.DataRow

        Dim DtSet As New DataTable

        Dim i As Integer
        Dim vData As String


        Dim strWheresub As String
        Dim strLmt As String
        Dim strLmt2 As String
        Dim str검색어조건_거래처추가 As String
        Dim strjoin As String
        Dim str검색일자, str검색시작일자, str검색종료일자 As String
        Dim s폐기여부 As String


        Dim rtn As Boolean = True

        Dim iSELL_VAT, iSUPPLY_PRICE, iATAX_VAT, iATAX_PRICE, iSUM_PRICE As Double

        ' One customer object serves every auto-registered customer; initAll clears it before each
        ' use.
        Dim oClsCust As New cls거래처마스터(Me.scrid)

        Dim dv_Col_name As String
        ' Both the date filter and the subquery use this column name.
        dv_Col_name = "sale_date"

        Try

            s폐기여부 = "N"
            If b폐기여부 Then
                s폐기여부 = "Y"
            End If
            ' The spread is disabled and emptied before the query runs; the 루틴종료 label or the
            ' Catch block enables it again.
            spread매출전표리스트.Enabled = False
            spread매출전표리스트.ActiveSheet.RowCount = 0
            spread매출전표리스트.Refresh()
			spread매출전표리스트.Cursor = Cursors.WaitCursor

			'connect odbc
			DatabaseManager.setodbcCmd(sqlCmd1, MsDr1)
			sqlCmd1.Parameters.Clear()
			'ref_no 필드는 절대 검색하지 않음!!!
			strWheresub = ""
            str검색시작일자 = ""
            strLmt = ""
            strLmt2 = ""

            '입력된 검색어가 없거나 검색날짜를 지정하라는 옵션이 있으면, 검색일자기간을 사용 검색함..
            If 검색조건.거래일자.Year <> 1 And (검색조건.b검색일자고정 Or Trim(검색조건.str검색어) = "") Then
                '날짜가 디폴트값이 아니면서(연도가 1), 검색어가 없거나, 검색날짜를 지정하라는 옵션이 없으면.
                If strWheresub <> "" Then
                    strWheresub = strWheresub & " and "
                End If
                ' The date filter applies only when a date was set (year not 1, the DateTime
                ' default) and either the date is fixed by option or no search word was entered;
                ' with a word and no fixed date, all dates are searched. Dates become eight-digit
                ' yyyyMMdd strings written into the SQL.
                str검색일자 = Format(검색조건.거래일자.Year, "0000") & Format(검색조건.거래일자.Month, "00") & Format(검색조건.거래일자.Day, "00")
                str검색종료일자 = Format(검색조건.종료일자.Year, "0000") & Format(검색조건.종료일자.Month, "00") & Format(검색조건.종료일자.Day, "00")
                ' Equal start and end dates give a single-day equality test; otherwise an
                ' inclusive range. Text comparison works here because both sides share the
                ' zero-padded year-month-day layout.
                If 검색조건.거래일자 = 검색조건.종료일자 Then
                    str검색시작일자 = " 전표." & dv_Col_name & "='" & str검색일자 & "'"
                    strWheresub = strWheresub & str검색시작일자
                Else
                    str검색시작일자 = " 전표." & dv_Col_name & " >='" & str검색일자 & "'" & " and 전표." & dv_Col_name & " <='" & str검색종료일자 & "'"
                    strWheresub = strWheresub & str검색시작일자
                End If
                strLmt = ""
            End If

            '검색어 칼럼 - 'or'로 와일드카드 껴서 계속붙임
            '입력된 검색어가 있으면.
            If 검색조건.str검색어 <> "" Then

                If strWheresub <> "" Then
                    strWheresub = strWheresub & " and "
                End If

                ' The word, wrapped in %, is matched against cust_code, remarks and salesman, plus
                ' the customer name when a name column is known. That gives three or four ? marks,
                ' and the same number of identical parameters is added below in the same order.
                If Common.g_작업환경.DB분리여부_거래처마스터 Then
                    With Common.g_작업환경.m_cls거래처마스터_필드정보
                        If .거래처명 <> "" Then
                            str검색어조건_거래처추가 = " or 거래처." & .거래처명 & " like ?"
                        Else
                            str검색어조건_거래처추가 = ""
                        End If
                    End With
                Else
                    str검색어조건_거래처추가 = " or 거래처.거래처명 like ?"
                End If
                strWheresub = strWheresub & " ( 전표.cust_code like ?" & " or 전표.remarks like ?" & " or 전표.salesman like ?" & str검색어조건_거래처추가 & ")"
                addTextParam(sqlCmd1, "%" & 검색조건.str검색어 & "%")
                addTextParam(sqlCmd1, "%" & 검색조건.str검색어 & "%")
                addTextParam(sqlCmd1, "%" & 검색조건.str검색어 & "%")
                ' The fourth parameter is added only when the name condition was built, so marks
                ' and parameters stay equal in number.
                If str검색어조건_거래처추가 <> "" Then
                    addTextParam(sqlCmd1, "%" & 검색조건.str검색어 & "%")
                End If
            End If


            ' Unless b전체 is set, rows are limited to exactly the requested approve_def and
            ' cancel_def values. str검색어조건_거래처추가 is only scratch space here; it is rebuilt below
            ' before it goes into the select list.
            If b전체 = False Then
                ' 승인
                If b승인여부 Then
                    str검색어조건_거래처추가 = "1"
                Else
                    str검색어조건_거래처추가 = "0"
                End If
                If strWheresub <> "" Then
                    strWheresub = strWheresub & " and "
                End If
                strWheresub = strWheresub & " approve_def='" & str검색어조건_거래처추가 & "'"

                ' 취소
                If b취소여부 Then
                    str검색어조건_거래처추가 = "1"
                Else
                    str검색어조건_거래처추가 = "0"
                End If
                If strWheresub <> "" Then
                    strWheresub = strWheresub & " and "
                End If
                strWheresub = strWheresub & " cancel_def='" & str검색어조건_거래처추가 & "'"
            End If


            If strWheresub <> "" Then
                strWheresub = " where " & strWheresub
            End If
            ' When a date filter exists it is applied twice: inside a subquery that becomes the
            ' FROM source, and again in the outer WHERE.
            If str검색시작일자 <> "" Then
                str검색시작일자 = "(select * from " & TBLNAME_sale & " 전표 where " & str검색시작일자 & ")"
            Else
                str검색시작일자 = TBLNAME_sale
            End If

            ' The select list adds 거래처명, 고객담당자 and the credit-limit table's 고객담당자 as 고객담당자2,
            ' aliased so the lookups by name in the loop work whatever the configured master
            ' column names are.
            If Common.g_작업환경.DB분리여부_거래처마스터 Then
                str검색어조건_거래처추가 = ""
                strjoin = ""
                With Common.g_작업환경.m_cls거래처마스터_필드정보
                    If .거래처명 <> "" Then
                        str검색어조건_거래처추가 = ", 거래처." & .거래처명
                        If .거래처명 <> "거래처명" Then
                            str검색어조건_거래처추가 = str검색어조건_거래처추가 & " as 거래처명"
                        End If
                    Else
                        str검색어조건_거래처추가 = ", '' as 거래처명"
                    End If
                    If .고객담당자 <> "" Then
                        str검색어조건_거래처추가 = str검색어조건_거래처추가 & ", 거래처." & .고객담당자
                        If .고객담당자 <> "고객담당자" Then
                            str검색어조건_거래처추가 = str검색어조건_거래처추가 & " as 고객담당자"
                        End If
                    Else
                        str검색어조건_거래처추가 = str검색어조건_거래처추가 & ", '' as 고객담당자"
                    End If
                    '그리고, 거래처 담당자 테이블..
                    str검색어조건_거래처추가 = str검색어조건_거래처추가 & ", 여신한도.고객담당자 as 고객담당자2"


                    '거래처 join
                    strjoin = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 전표.cust_code=거래처." & .거래처코드
                    '여신한도 join
                    strjoin = strjoin & " left join " & cls거래처여신한도.TBLNAME_거래처여신한도 & " as 여신한도 on 전표.cust_code=여신한도.거래처코드"

                End With
            Else
                str검색어조건_거래처추가 = ", 거래처.거래처명, 거래처.고객담당자, 여신한도.고객담당자 as 고객담당자2"
                strjoin = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 전표.cust_code=거래처.거래처코드"
                strjoin = strjoin & " left join " & cls거래처여신한도.TBLNAME_거래처여신한도 & " as 여신한도 on 전표.cust_code=여신한도.거래처코드"
            End If
            ' Without 제약_b독립몰인증여부 the query is capped at 제약_n자료최대개수 rows, which is set to 5 in the
            ' caller's object when it is zero or negative. MSSQL takes TOP after SELECT; other
            ' databases take LIMIT at the end.
            If 검색조건.제약_b독립몰인증여부 = False Then
                If 검색조건.제약_n자료최대개수 <= 0 Then
                    검색조건.제약_n자료최대개수 = 5
                End If

                If Common.g_작업환경.DB종류 = "MSSQL" Then
                    strLmt = " top " & CStr(검색조건.제약_n자료최대개수)
                Else
                    strLmt2 = " limit " & CStr(검색조건.제약_n자료최대개수)
                End If
            End If
            ' The bank account, bank and card tables are left-joined for the display text in
            ' columns 14 and 15, and rows are ordered by date, then number.
            sqlCmd1.CommandText = "select " & strLmt & " 전표.*, 계좌.계좌명, 계좌.계좌번호, 은행.은행명" & " , 카드.카드구분, 카드.카드번호, 카드.카드명" & str검색어조건_거래처추가 & " from " & str검색시작일자 & " 전표" & " left join " & cls은행계좌.TBLNAME_은행계좌 & " as 계좌 on 전표.bank_code=계좌.은행코드 and 전표.open_no=계좌.개설번호" & " left join " & cls은행.TBLNAME_은행 & " 은행 on 전표.bank_code=은행.은행코드" & " left join " & cls신용카드.TBLNAME_신용카드 & " as 카드 on 전표.card_type=카드.카드구분 and 전표.card_code=카드.카드번호" & strjoin & strWheresub & " order by 전표.sale_date, 전표.sale_no" & strLmt2

			dataAdapter1.SelectCommand = sqlCmd1
			DtSet.Clear()
			' All rows are loaded into a DataTable first; the reader from setodbcCmd is not used
			' for this query.
			dataAdapter1.Fill(DtSet)
			'rowcount
			iRecCount = DtSet.Rows.Count
			' When not authorised, the display is capped at 5 rows whatever the SQL limit was. For
			' example, with 제약_n자료최대개수 20 and 20 rows returned, only 5 are shown and n전표개수 becomes
			' 5.
			If iRecCount > 5 And 검색조건.제약_b독립몰인증여부 = False Then
				iRecCount = 5
			End If
            검색조건.d매출금액 = 0
            검색조건.n전표개수 = iRecCount

			Dim i_row As Integer = 0

            For i = 0 To iRecCount - 1
                dRow = DtSet.Rows(i)

                Dim col As Integer
                Dim sheetView1 As FarPoint.Win.Spread.SheetView
                sheetView1 = spread매출전표리스트.ActiveSheet
                ' Each record adds one sheet row at i_row, which advances in step with i.
                sheetView1.AddRows(i_row, 1)

                ' Columns with special handling are chosen by index; every other index reads the
                ' column named by strFieldsArray(col), or stays blank when that name is empty.
                For col = 0 To COL_COUNT - 1

                    vData = ""
                    Select Case col
                        ' Column 0 shows approval as True or False and turns the row green when
                        ' approved. Column 1 is handled after it, so a row that is both approved
                        ' and cancelled ends up light grey.
                        Case 0    '승인여부 위해서
                            vData = Trim(cls공통.checknull(dRow("approve_def"), "S"))

                            If vData = "1" Then
                                vData = "True"
                                'green : approved!!
                                sheetView1.Rows(i_row).ForeColor = System.Drawing.Color.Green

                            Else
                                vData = "False"
                            End If
                            ' The cell gets this value as a formula here, and again as Text at the
                            ' end of the column loop.
                            sheetView1.Cells.Item(i_row, col).Formula = vData

                        Case 1    '취소여부 위해서!!
                            vData = cls공통.checknull(dRow("cancel_def"), "S")
                            If vData = "1" Then
                                vData = "True"
                                'gray : canceled!!!
                                sheetView1.Rows(i_row).ForeColor = System.Drawing.Color.LightGray
                            Else
                                vData = "False"
                            End If
                            sheetView1.Cells.Item(i_row, col).Formula = vData

                        ' An empty 거래처명 means no master record matched. With the auto-registration
                        ' option on, a customer is created in its own transaction from cust_code
                        ' split on underscores: part 0 becomes the name and part 1 the phone, so
                        ' ABC_123 gives name ABC and phone 123. Either way, the cell then shows
                        ' cust_code.
                        Case 4    '고객명 : 거래처등록이 되어 있지 않은 것은 강제로
                            vData = cls공통.checknull(dRow("거래처명"), "S")
                            If vData = "" Then

                                ' 시스템 옵션 : 신규 거래처를 자동으로 등록..
                                If Common.g_작업환경.매출일괄처리_신규거래처_자동등록여부 Then
                                    oClsCust.initAll()

                                    vData = cls공통.checknull(dRow("cust_code"), "S")
                                    oClsCust.거래처코드 = vData
                                    oClsCust.거래처명 = cls공통.getSplitValue(vData, "_", 0)
                                    oClsCust.전화 = cls공통.getSplitValue(vData, "_", 1)

                                    DatabaseManager.beginTrans()
                                    ' If the customer write fails, the transaction is rolled back
                                    ' and the jump skips the remaining rows. rtn is set to False, so
                                    ' the caller gets False with only the rows filled so far.
                                    If Not oClsCust.write거래처마스터레코드(oClsCust, DatabaseManager.cls기록종류.추가, False) Then
                                        DatabaseManager.rollbackTrans()
                                        rtn = False
                                        GoTo 루틴종료
                                    End If
                                    DatabaseManager.commitTrans()


                                End If
                                vData = cls공통.checknull(dRow("cust_code"), "S")
                            End If
                        Case 5    '거레처코드
                            vData = cls공통.checknull(dRow("cust_code"), "S")
                        ' An empty salesman falls back first to the master's 고객담당자, then to the
                        ' credit-limit table's 고객담당자2.
                        Case 6    '담당자 0410
                            vData = cls공통.checknull(dRow("salesman"), "S")
                            If vData = "" Then
                                vData = cls공통.checknull(dRow("고객담당자"), "S")
                            End If
                            If vData = "" Then
                                vData = cls공통.checknull(dRow("고객담당자2"), "S") 'salesman 
                            End If
                        ' Columns 7 to 10 and 12 read the column named in strFieldsArray and leave
                        ' the cell blank when the value is zero. Columns 9 and 10 also keep their
                        ' values in variables that columns 14 and 15 of the same row test.
                        Case 7    '승인금액 0712
                            iATAX_PRICE = CDbl(cls공통.checknull(dRow(strFieldsArray(col)), "D"))
                            If iATAX_PRICE <> 0 Then
                                vData = cls작업환경.format_internal(iATAX_PRICE)
                            End If
                        Case 8    '승인부가세 0712
                            iATAX_VAT = CDbl(cls공통.checknull(dRow(strFieldsArray(col)), "D"))
                            If iATAX_VAT <> 0 Then
                                vData = cls작업환경.format_internal(iATAX_VAT)
                            End If

                        Case 9      '자체부가세 0712
                            iSELL_VAT = CDbl(cls공통.checknull(dRow(strFieldsArray(col)), "D"))
                            If iSELL_VAT <> 0 Then
                                vData = cls작업환경.format_internal(iSELL_VAT)
                            End If


                        Case 10    '공급가액 0712
                            iSUPPLY_PRICE = CDbl(cls공통.checknull(dRow(strFieldsArray(col)), "D"))
                            If iSUPPLY_PRICE <> 0 Then
                                vData = cls작업환경.format_internal(iSUPPLY_PRICE)
                            End If


                        ' The total is computed per row as cash + bank + credit + card rather than
                        ' read from the table, and it is shown even when zero; each total is added
                        ' to 검색조건.d매출금액.
                        Case 11     ' 금액합계
                            iSUM_PRICE = CDbl(cls공통.checknull(dRow("cash_amt"), "D")) + CDbl(cls공통.checknull(dRow("bank_open_amt"), "D")) + CDbl(cls공통.checknull(dRow("credit_amt"), "D")) + CDbl(cls공통.checknull(dRow("card_amt"), "D"))
                            vData = cls작업환경.format_internal(iSUM_PRICE)

                            ' 검색조건 변수에 매출금액 총계 더함.
                            검색조건.d매출금액 = 검색조건.d매출금액 + iSUM_PRICE


                        Case 12 ' 매출이익
                            iSUM_PRICE = CDbl(cls공통.checknull(dRow(strFieldsArray(col)), "D"))
                            If iSUM_PRICE <> 0 Then
                                vData = cls작업환경.format_internal(iSUM_PRICE)
                            End If

                        ' Account text appears only when this row's column-9 value is nonzero and
                        ' an account number was joined, shown as number=bank name=account name.
                        Case 14 ' 계좌번호
                            If iSELL_VAT <> 0 Then
                                If Trim(cls공통.checknull(dRow("계좌번호"), "S")) <> "" Then
                                    vData = cls공통.checknull(dRow("계좌번호"), "S") & "=" & cls공통.checknull(dRow("은행명"), "S") & "=" & cls공통.checknull(dRow("계좌명"), "S")
                                End If
                            End If

                        ' Card text needs a nonzero column-10 value and a joined card number,
                        ' shown as card name=card type=card number.
                        Case 15 ' 신용카드
                            If iSUPPLY_PRICE <> 0 Then
                                If Trim(cls공통.checknull(dRow("카드번호"), "S")) <> "" Then
                                    vData = cls공통.checknull(dRow("카드명"), "S") & "=" & cls공통.checknull(dRow("카드구분"), "S") & "=" & cls공통.checknull(dRow("카드번호"), "S")
                                End If
                            End If


                        Case Else
                            If strFieldsArray(col) <> "" Then
                                vData = cls공통.checknull(dRow(strFieldsArray(col)), "S")
                            End If
                    End Select
                    spread매출전표리스트.ActiveSheet.Cells.Item(i_row, col).Text = vData
                Next
                '91230 추가 spread row height 확장되지 않음 
                If b행높이확장 Then
                    ' With b행높이확장 the row grows to fit its content; otherwise it is fixed at a
                    ' height of 20.
                    spread매출전표리스트.ActiveSheet.Rows(i_row).Height = spread매출전표리스트.ActiveSheet.GetPreferredRowHeight(i_row)
                Else
                    spread매출전표리스트.ActiveSheet.Rows(i_row).Height = 20
                End If
                sheetView1 = Nothing
                i_row = i_row + 1
            Next

        Catch exc As Exception
            ' Enables the spread and restores the cursor before rethrowing, because the rethrow
            ' skips the cleanup at 루틴종료.
            rtn = False
            spread매출전표리스트.Enabled = True
			spread매출전표리스트.Cursor = Cursors.Default
            DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)

            Throw New Exception(exc.ToString)
        End Try
루틴종료:
		' Reached after the loop, or by the GoTo on a failed customer write; releases the command
		' and restores the spread.
		DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)
		spread매출전표리스트.Cursor = Cursors.Default
		spread매출전표리스트.Enabled = True
		Return rtn
	End Function


    ''' <summary>
    ''' Deletes the sale header and its sale_item lines for the current key, but only when the
    ''' stored row is neither approved nor cancelled. A locked row is left alone and True is still
    ''' returned, so the result does not tell the caller whether anything was removed. A key with no
    ''' row also passes the check and runs both deletes.
    ''' </summary>
    Function delete레코드(ByVal scrid As String) As Boolean

        Dim sqlCmd1 As System.Data.Odbc.OdbcCommand
        Dim MsDr1 As System.Data.Odbc.OdbcDataReader
        Dim lngResult As Boolean = False
        Dim bCanDelete As Boolean = False

        Try

            DatabaseManager.setodbcCmd(sqlCmd1, MsDr1)

            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_sale
            strSQL = strSQL & " WHERE sale_date=?"
            strSQL = strSQL & " AND sale_no=" & CStr(sale_no)
            sqlCmd1.CommandText = strSQL
            sqlCmd1.Parameters.Clear()
            addTextParam(sqlCmd1, sale_date)
            MsDr1 = sqlCmd1.ExecuteReader

            bCanDelete = True

            If MsDr1.HasRows Then
                MsDr1.Read()
                '승인처리되어 있는 경우는
                If (cls공통.checknull(MsDr1("approve_def"), "S") = "1") Or (cls공통.checknull(MsDr1("cancel_def"), "S") = "1") Then
                    '승인이 되어 있는 경우 lock!!!
                    bCanDelete = False
                End If
            End If

            MsDr1.Close()
			
			If bCanDelete = False Then
				lngResult = True
				GoTo 정상종료
			End If

            ' The header is deleted before the lines; the two statements run one after the other,
            ' and no transaction is opened here.
            strSQL = "DELETE FROM " & TBLNAME_sale
            strSQL = strSQL & " WHERE sale_date=?"
			strSQL = strSQL & " AND sale_no=" & CStr(sale_no)
			sqlCmd1.CommandText = strSQL
			sqlCmd1.Parameters.Clear()
			addTextParam(sqlCmd1, sale_date)
			sqlCmd1.ExecuteNonQuery()

			' sale_item rows are matched on the same sale_date and sale_no as the header.
			strSQL = "DELETE FROM " & clsSaleItem.TBLNAME_sale_item
			strSQL = strSQL & " WHERE sale_date=?"
			strSQL = strSQL & " AND sale_no=" & CStr(sale_no)
			sqlCmd1.CommandText = strSQL
			sqlCmd1.Parameters.Clear()
			addTextParam(sqlCmd1, sale_date)
			sqlCmd1.ExecuteNonQuery()

			lngResult = True

		Catch exc As Exception
			' Errors are reported through Common.disErrMsg and give False.
			lngResult = False 
			' Err / Exception Handling
            DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", exc, 0)
        End Try
		
정상종료:
		' Both the normal path and the jump for a locked row release the command here.
		DatabaseManager.resetodbcCmd(sqlCmd1, MsDr1)

		Return lngResult
	End Function
End Class
