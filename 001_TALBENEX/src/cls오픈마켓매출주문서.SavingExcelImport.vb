Partial Public Class cls오픈마켓매출주문서

    ''' <summary>
    ''' Writes the object's cancel flag to the one row matching 오픈마켓번호 and 주문번호, and returns True
    ''' only when the UPDATE ran without an exception. Errors are shown through disErrMsg and give
    ''' False instead of being thrown to the caller.
    ''' </summary>
    Public Function update취소여부() As Boolean
        Dim strSQL As String
        Dim dr As Odbc.OdbcDataReader = Nothing
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim mflag As Boolean = False
        Dim mainflag As Boolean = False

        Try
            ' A blank or whitespace-only 주문번호 leaves by Exit Try with mainflag still False, so
            ' nothing is written. The cleanup after End Try still runs.
            If Trim(주문번호) = "" Then Exit Try

            ' After trimming, any value whose upper case is not "Y" becomes "N". Trim(Nothing)
            ' gives "", so Nothing also becomes "N". A matching value such as "y" is kept as it
            ' is.
            Select Case Trim(취소여부).ToUpper
                Case "Y"
                Case Else
                    취소여부 = "N"
            End Select

            ' setodbcCmd prepares cmd and dr before use, and the same pair is handed to
            ' resetodbcCmd at the end.
            Call DatabaseManager.setodbcCmd(cmd, dr)
            strSQL = "UPDATE " & TBLNAME_오픈마켓매출주문서
            strSQL &= " SET 취소여부='" & 취소여부 & "'"
            ' Cancelling also resets 승인여부 to 'N' and zeroes 승인번호 and 전표번호. Writing "N" changes
            ' only 취소여부 and leaves those columns as stored.
            If 취소여부.ToUpper = "Y" Then
                strSQL &= ", 승인여부='N'"
                strSQL &= ", 승인번호=0"
                strSQL &= ", 전표번호=0"
            End If
            ' The key goes through positional ? markers. ODBC binds them in the order they were
            ' added, not by name, so the AddWithValue calls must stay in marker order. If(x, "")
            ' sends an empty string instead of Nothing.
            strSQL &= " WHERE 오픈마켓번호=?"
            strSQL &= " AND 주문번호=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", If(오픈마켓번호, ""))
            cmd.Parameters.AddWithValue("주문번호", If(주문번호, ""))
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            mainflag = True
        Catch ex As Exception
            ' On failure the command is reset here and then again after End Try.
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Call Common.disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, dr)

        update취소여부 = mainflag
    End Function

    ''' <summary>
    ''' Saves the object's fields as one order row. It first reads the stored row with the same key,
    ''' then picks INSERT, a full UPDATE or an additive UPDATE from str기록방법 and from whether the row
    ''' exists. b중복오류표시 matters only for 추가 on an existing key: True raises an error, while False
    ''' returns True without writing anything.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        Dim strSQL As String
        Dim dr As Odbc.OdbcDataReader = Nothing
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim mflag As Boolean = False
        Dim mainflag As Boolean = False
        ' These hold the stored amounts so the new values can be compared against them to set
        ' 금액변동여부.
        Dim d기존결제금액 As Double = 0
        Dim d기존서비스이용료 As Double = 0
        Dim d기존후불광고비 As Double = 0

        Try
            '레코드 구조 점검
            Call validate레코드()

            Call DatabaseManager.setodbcCmd(cmd, dr)
            '해당 레코드 Query
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓매출주문서
            strSQL &= " WHERE 오픈마켓번호=?"
            cmd.Parameters.AddWithValue("오픈마켓번호", If(오픈마켓번호, ""))
            strSQL &= " AND 주문번호=?"
            cmd.Parameters.AddWithValue("주문번호", If(주문번호, ""))
            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader()
            ' mflag True means no row with this key exists yet, and an INSERT is needed. HasRows
            ' turns it to False.
            mflag = True
            If dr.HasRows Then
                mflag = False
                '금액변동여부 체크
                d기존결제금액 = CDbl(cls공통.checknull(dr("결제금액"), "D"))
                ' When the service-fee setting is off, the stored fees count as 0 in the
                ' comparison below.
                If Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                    d기존서비스이용료 = cls공통.checknull(dr("서비스이용료"), "D")
                    d기존후불광고비 = cls공통.checknull(dr("후불광고비"), "D")
                Else
                    d기존서비스이용료 = 0
                    d기존후불광고비 = 0
                End If
                금액변동여부 = "0"
                If d기존결제금액 <> 결제금액 Or d기존서비스이용료 <> 서비스이용료 Or d기존후불광고비 <> 후불광고비 Then
                    금액변동여부 = "1"
                End If
            End If
            ' The reader must be closed before the same command can run the write. The key
            ' parameters added for the SELECT are cleared so they don't shift the ? order of the
            ' next statement.
            dr.Close()
            cmd.Parameters.Clear()

            If str기록방법 = DatabaseManager.cls기록종류.추가 And mflag = False Then
                If b중복오류표시 Then
                    Throw New Exception("오픈마켓번호 [" & 오픈마켓번호 & "], 주문번호 [" & 주문번호 & "]이(가) 이미 존재하여" & vbNewLine & _
                                        "같은 주문번호의 자료를 추가할 수 없습니다")
                Else
                    ' The existing row is skipped silently with a True result, so bulk imports can
                    ' pass over orders they already loaded.
                    mainflag = True
                    Exit Try
                End If
            End If

            ' The INSERT runs whenever the key is missing, whatever str기록방법 is, so 갱신 on a missing
            ' key also inserts.
            If mflag Then
                'Insert Query
                strSQL = "INSERT INTO " & TBLNAME_오픈마켓매출주문서
                strSQL &= "(승인여부,취소여부,오픈마켓번호,주문번호"
                ' Year 1 is the default DateTime (0001-01-01) and is treated as "no date", so the
                ' column is left out of the statement entirely.
                If 주문일자.Year <> 1 Then strSQL &= ",주문일자"
                strSQL &= ", 주문금액, 주문상태"
                strSQL &= ", 주문자명, 주문자아이디, 주문자이메일, 주문자전화번호, 주문자휴대폰, 주문자우편번호, 주문자주소"
                strSQL &= ", 주문자상호, 주문자사업자번호, 주문자대표자명, 주문자업태, 주문자종목"
                strSQL &= ", 수령인명, 수령인전화번호, 수령인휴대폰, 수령인우편번호, 수령인주소"
                strSQL &= ", 사용적립금, 사용이머니, 사용쿠폰금액, 기타할인금액, 결제금액"
                If Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                    strSQL &= ", 서비스이용료, 후불광고비"
                    strSQL &= ", 금액변동여부"
                End If
                strSQL &= ", 결제방법, 결제카드계좌, 결제상태"
                If 결제일자.Year <> 1 Then strSQL &= ", 결제일자"
                strSQL &= ", 입금예정자, 영수증발행"
                strSQL &= ", 배송방법, 배송비, 배송상태"
                If 배송일자.Year <> 1 Then strSQL &= ", 배송일자"
                strSQL &= ", 배송회사, 송장번호, 판매자메모, 배송메모, 승인번호, 전표번호"
                If Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                    strSQL &= ", 매입전표번호"
                End If
                strSQL &= ")"
                strSQL &= " VALUES ("
                ' New rows always start with 승인여부 and 취소여부 set to 'N'.
                strSQL &= "'" & "N" & "'"
                strSQL &= ",'" & "N" & "'"
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("오픈마켓번호", If(오픈마켓번호, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문번호", If(주문번호, ""))
                ' Dates go in as literal text wrapped in DATE_QT, in the current culture's
                ' short-date format. Numbers go in as inline CStr literals, not parameters, so
                ' they don't count toward the ? order.
                If 주문일자.Year <> 1 Then strSQL &= "," & DatabaseManager.DATE_QT & 주문일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL &= "," & CStr(주문금액)
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문상태", If(주문상태, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문자명", If(주문자명, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문자아이디", If(주문자아이디, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문자이메일", If(주문자이메일, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문자전화번호", If(주문자전화번호, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문자휴대폰", If(주문자휴대폰, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문자우편번호", If(주문자우편번호, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문자주소", If(주문자주소, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문자상호", If(주문자상호, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문자사업자번호", If(주문자사업자번호, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문자대표자명", If(주문자대표자명, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문자업태", If(주문자업태, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("주문자종목", If(주문자종목, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("수령인명", If(수령인명, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("수령인전화번호", If(수령인전화번호, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("수령인휴대폰", If(수령인휴대폰, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("수령인우편번호", If(수령인우편번호, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("수령인주소", If(수령인주소, ""))
                strSQL &= "," & CStr(사용적립금)
                strSQL &= "," & CStr(사용이머니)
                strSQL &= "," & CStr(사용쿠폰금액)
                strSQL &= "," & CStr(기타할인금액)
                strSQL &= "," & CStr(결제금액)
                If Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                    strSQL &= "," & CStr(서비스이용료)
                    strSQL &= "," & CStr(후불광고비)
                    ' 금액변동여부 is the only parameter inside the fee block, and it sits between
                    ' inline numeric literals.
                    strSQL &= ",?"
                    cmd.Parameters.AddWithValue("금액변동여부", If(금액변동여부, ""))
                End If
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("결제방법", If(결제방법, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("결제카드계좌", If(결제카드계좌, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("결제상태", If(결제상태, ""))
                If 결제일자.Year <> 1 Then strSQL &= "," & DatabaseManager.DATE_QT & 결제일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("입금예정자", If(입금예정자, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("영수증발행", If(영수증발행, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("배송방법", If(배송방법, ""))
                strSQL &= "," & CStr(배송비)
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("배송상태", If(배송상태, ""))
                If 배송일자.Year <> 1 Then strSQL &= "," & DatabaseManager.DATE_QT & 배송일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("배송회사", If(배송회사, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("송장번호", If(송장번호, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("판매자메모", If(판매자메모, ""))
                strSQL &= ",?"
                cmd.Parameters.AddWithValue("배송메모", If(배송메모, ""))
                ' 승인번호 and 전표번호 start at 0. When the fee setting is on, a third 0 fills 매입전표번호 to
                ' match the column added for that setting.
                strSQL &= ",0,0"
                If Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                    strSQL &= ",0"
                End If
                strSQL &= ")"
            ElseIf str기록방법 = DatabaseManager.cls기록종류.갱신 Then
                '주문정보 갱신
                strSQL = "UPDATE " & TBLNAME_오픈마켓매출주문서
                strSQL &= " SET "
                strSQL &= " 주문번호=?"
                cmd.Parameters.AddWithValue("주문번호", If(주문번호, ""))
                ' A Year-1 date is left out of SET, so the stored date stays instead of being
                ' cleared.
                If 주문일자.Year <> 1 Then strSQL &= ",주문일자=" & DatabaseManager.DATE_QT & 주문일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL &= ",주문금액=" & CStr(주문금액)
                strSQL &= ",주문상태=?"
                cmd.Parameters.AddWithValue("주문상태", If(주문상태, ""))
                strSQL &= ",주문자명=?"
                cmd.Parameters.AddWithValue("주문자명", If(주문자명, ""))
                strSQL &= ",주문자아이디=?"
                cmd.Parameters.AddWithValue("주문자아이디", If(주문자아이디, ""))
                strSQL &= ",주문자이메일=?"
                cmd.Parameters.AddWithValue("주문자이메일", If(주문자이메일, ""))
                strSQL &= ",주문자전화번호=?"
                cmd.Parameters.AddWithValue("주문자전화번호", If(주문자전화번호, ""))
                strSQL &= ",주문자휴대폰=?"
                cmd.Parameters.AddWithValue("주문자휴대폰", If(주문자휴대폰, ""))
                strSQL &= ",주문자우편번호=?"
                cmd.Parameters.AddWithValue("주문자우편번호", If(주문자우편번호, ""))
                strSQL &= ",주문자주소=?"
                cmd.Parameters.AddWithValue("주문자주소", If(주문자주소, ""))
                strSQL &= ",주문자상호=?"
                cmd.Parameters.AddWithValue("주문자상호", If(주문자상호, ""))
                strSQL &= ",주문자사업자번호=?"
                cmd.Parameters.AddWithValue("주문자사업자번호", If(주문자사업자번호, ""))
                strSQL &= ",주문자대표자명=?"
                cmd.Parameters.AddWithValue("주문자대표자명", If(주문자대표자명, ""))
                strSQL &= ",주문자업태=?"
                cmd.Parameters.AddWithValue("주문자업태", If(주문자업태, ""))
                strSQL &= ",주문자종목=?"
                cmd.Parameters.AddWithValue("주문자종목", If(주문자종목, ""))
                strSQL &= ",수령인명=?"
                cmd.Parameters.AddWithValue("수령인명", If(수령인명, ""))
                strSQL &= ",수령인전화번호=?"
                cmd.Parameters.AddWithValue("수령인전화번호", If(수령인전화번호, ""))
                strSQL &= ",수령인휴대폰=?"
                cmd.Parameters.AddWithValue("수령인휴대폰", If(수령인휴대폰, ""))
                strSQL &= ",수령인우편번호=?"
                cmd.Parameters.AddWithValue("수령인우편번호", If(수령인우편번호, ""))
                strSQL &= ",수령인주소=?"
                cmd.Parameters.AddWithValue("수령인주소", If(수령인주소, ""))
                strSQL &= ",사용적립금=" & CStr(사용적립금)
                strSQL &= ",사용이머니=" & CStr(사용이머니)
                strSQL &= ",사용쿠폰금액=" & CStr(사용쿠폰금액)
                strSQL &= ",기타할인금액=" & CStr(기타할인금액)
                strSQL &= ",결제금액=" & CStr(결제금액)
                If Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                    strSQL &= ",서비스이용료=" & CStr(서비스이용료)
                    strSQL &= ",후불광고비=" & CStr(후불광고비)
                    strSQL &= ",금액변동여부=?"
                    cmd.Parameters.AddWithValue("금액변동여부", If(금액변동여부, ""))
                End If
                strSQL &= ",결제방법=?"
                cmd.Parameters.AddWithValue("결제방법", If(결제방법, ""))
                strSQL &= ",결제카드계좌=?"
                cmd.Parameters.AddWithValue("결제카드계좌", If(결제카드계좌, ""))
                strSQL &= ",결제상태=?"
                cmd.Parameters.AddWithValue("결제상태", If(결제상태, ""))
                If 결제일자.Year <> 1 Then strSQL &= ",결제일자=" & DatabaseManager.DATE_QT & 결제일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL &= ",입금예정자=?"
                cmd.Parameters.AddWithValue("입금예정자", If(입금예정자, ""))
                strSQL &= ",영수증발행=?"
                cmd.Parameters.AddWithValue("영수증발행", If(영수증발행, ""))
                strSQL &= ",배송방법=?"
                cmd.Parameters.AddWithValue("배송방법", If(배송방법, ""))
                strSQL &= ",배송비=" & CStr(배송비)
                strSQL &= ",배송상태=?"
                cmd.Parameters.AddWithValue("배송상태", If(배송상태, ""))
                If 배송일자.Year <> 1 Then strSQL &= ",배송일자=" & DatabaseManager.DATE_QT & 배송일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL &= ",배송회사=?"
                cmd.Parameters.AddWithValue("배송회사", If(배송회사, ""))
                strSQL &= ",송장번호=?"
                cmd.Parameters.AddWithValue("송장번호", If(송장번호, ""))
                ' Here 배송메모 comes before 판매자메모, the reverse of the INSERT order. Each ? is paired
                ' with the parameter added right after it, so the binding still lines up.
                strSQL &= ",배송메모=?"
                cmd.Parameters.AddWithValue("배송메모", If(배송메모, ""))
                strSQL &= ",판매자메모=?"
                cmd.Parameters.AddWithValue("판매자메모", If(판매자메모, ""))
                strSQL &= " WHERE 오픈마켓번호=?"
                cmd.Parameters.AddWithValue("오픈마켓번호", If(오픈마켓번호, ""))
                strSQL &= " AND 주문번호=?"
                cmd.Parameters.AddWithValue("주문번호", If(주문번호, ""))
            Else
                strSQL = "UPDATE " & TBLNAME_오픈마켓매출주문서
                strSQL &= " SET "
                strSQL &= " 주문금액=주문금액+" & CStr(주문금액)
                strSQL &= ",사용적립금=사용적립금+" & CStr(사용적립금)
                strSQL &= ",사용이머니=사용이머니+" & CStr(사용이머니)
                strSQL &= ",사용쿠폰금액=사용쿠폰금액+" & CStr(사용쿠폰금액)
                strSQL &= ",기타할인금액=기타할인금액+" & CStr(기타할인금액)
                strSQL &= ",결제금액=결제금액+" & CStr(결제금액)
                If Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                    strSQL &= ",서비스이용료=서비스이용료+" & CStr(서비스이용료)
                    strSQL &= ",후불광고비=후불광고비+" & CStr(후불광고비)
                End If
                strSQL &= ",배송비=배송비+" & CStr(배송비)
                strSQL &= " WHERE 오픈마켓번호=?"
                cmd.Parameters.AddWithValue("오픈마켓번호", If(오픈마켓번호, ""))
                strSQL &= " AND 주문번호=?"
                cmd.Parameters.AddWithValue("주문번호", If(주문번호, ""))
            End If
            ' All three branches share this one execution. Parameters remain from the branch that
            ' built strSQL.
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            mainflag = True
            write레코드 = mainflag
        Catch ex As Exception
            ' Any exception from the read, the duplicate check or the write ends here with False.
            write레코드 = False
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Call Common.disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, dr)

        write레코드 = mainflag
    End Function

    ''' <summary>
    ''' Empties the order table and the order-item table inside one transaction and returns True
    ''' only after the commit. A failure in either DELETE rolls both back.
    ''' </summary>
    Public Function deleteAll레코드() As Boolean
        Dim mainflag As Boolean = False
        Dim mflag As Boolean = False
        Dim bTrans As Boolean = False
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Try
            ' bTrans records that a transaction is open, so the Catch rolls back only if
            ' beginTrans succeeded.
            Call DatabaseManager.beginTrans()
            bTrans = True

            Dim strSQL As String

            Call DatabaseManager.setodbcCmd(cmd, dr)
            ' The DELETE has no WHERE, so every order from every market is removed, and the items
            ' table of cls오픈마켓매출주문상품 is emptied too.
            strSQL = "DELETE FROM " & TBLNAME_오픈마켓매출주문서
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "DELETE FROM " & cls오픈마켓매출주문상품.TBLNAME_오픈마켓매출주문상품
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' The return value of commitTrans is not checked here, and bTrans is cleared right
            ' after the call.
            Call DatabaseManager.commitTrans()

            bTrans = False
            mainflag = True
        Catch ex As Exception
            If bTrans Then Call DatabaseManager.rollbackTrans()

            bTrans = False
            mainflag = False
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Call Common.disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, dr)

        If bTrans And Not mainflag Then Call DatabaseManager.rollbackTrans()

        deleteAll레코드 = mainflag
    End Function

    ''' <summary>
    ''' Loads every row of the Excel sheet, in 주문번호 order, into this object. For each row it writes
    ''' the order, a bank account, a card entry, an order item and the product info, all in one ODBC
    ''' transaction. A failed write stops the import and leaves the transaction to be rolled back.
    ''' b기존자료갱신 chooses overwrite (갱신) or insert-or-skip (추가 without a duplicate error). b부가세포함단가
    ''' decides whether the amount is split into supply value and tax.
    ''' </summary>
    Public Function importExcel(ByVal strExcelFile As String, Optional ByVal b기존자료갱신 As Boolean = False, Optional ByVal b부가세포함단가 As Boolean = True) As Boolean
        Dim mainflag As Boolean = False
        Dim bTrans As Boolean = False
        Dim strSQL As String
        Dim strFNAME As String = ""
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing
        Dim conOLE As System.Data.OleDb.OleDbConnection = Nothing
        Dim cmdOLE As System.Data.OleDb.OleDbCommand = Nothing
        Dim drOLE As System.Data.OleDb.OleDbDataReader = Nothing
        Dim tranOLE As System.Data.OleDb.OleDbTransaction = Nothing
        Dim adp As New System.Data.OleDb.OleDbDataAdapter
        Dim dtRcv As New System.Data.DataTable
        Dim drR As System.Data.DataRow
        Dim i As Integer
        Dim irowcount As Integer
        Dim sDate As String
        Dim o오픈마켓은행계좌 As New cls오픈마켓은행계좌(Me.scrid)
        Dim o오픈마켓매출주문상품 As New cls오픈마켓매출주문상품(Me.scrid)
        Dim o오픈마켓상품정보 As New cls오픈마켓상품정보(Me.scrid)
        Dim o오픈마켓신용카드 As New cls오픈마켓신용카드(Me.scrid)
        Dim s은행명 As String
        Dim s계좌번호 As String

        Try
            ' If the workbook cannot be opened, the function returns False before any transaction
            ' starts.
            mainflag = DatabaseManager.openExcel(conOLE, strExcelFile)
            If Not mainflag Then Exit Try

            Call DatabaseManager.beginTrans()
            bTrans = True

            ' Two command sets are used: ODBC for the target database, and OLE DB over conOLE for
            ' reading the workbook.
            Call DatabaseManager.setodbcCmd(cmd, dr)
            Call DatabaseManager.setOleCmd(conOLE, tranOLE, cmdOLE, drOLE)

            ' The sheet name must equal the file name without its extension; for example,
            ' orders.xls is read as [orders].
            strFNAME = System.IO.Path.GetFileNameWithoutExtension(strExcelFile)
            strSQL = "SELECT * FROM [" & strFNAME & "]"
            strSQL &= " ORDER BY 주문번호"
            cmdOLE.CommandText = strSQL
            adp.SelectCommand = cmdOLE
            ' The whole sheet is loaded into dtRcv before any writes, so the workbook is not read
            ' while rows are being saved.
            adp.Fill(dtRcv)
            irowcount = dtRcv.Rows.Count
            For i = 0 To irowcount - 1
                drR = dtRcv.Rows(i)
                ' Me is reused for every row. Fields not assigned below, such as 주문상태, 주문자이메일,
                ' 결제금액, 상품번호, 상품명, 수량, 단가 and 제조사, keep whatever value the object already held and
                ' are written unchanged for each row.
                With Me
                    .승인여부 = "N"
                    .취소여부 = "N"
                    ' Every row gets the same market number from cls오픈마켓종류. The order key comes
                    ' from column 체결번호.
                    .오픈마켓번호 = cls오픈마켓종류.G마켓
                    .주문번호 = cls공통.checknull(drR("체결번호"), "S")

                    ' Slashes become hyphens before Date.Parse. An empty or unparsable 체결일 throws,
                    ' which rolls back the whole import.
                    sDate = cls공통.checknull(drR("체결일"), "S")
                    sDate = sDate.Replace("/", "-")
                    .주문일자 = Date.Parse(sDate)
                    .주문금액 = cls공통.checknull(drR("주문금액"), "D")
                    .주문자명 = cls공통.checknull(drR("구매자명"), "S")
                    .주문자전화번호 = cls공통.checknull(drR("구매자연락처1"), "S")
                    .주문자휴대폰 = cls공통.checknull(drR("구매자연락처2"), "S")

                    .수령인명 = cls공통.checknull(drR("수취인명"), "S")
                    .수령인전화번호 = cls공통.checknull(drR("수취인연락처1"), "S")
                    .수령인휴대폰 = cls공통.checknull(drR("수취인연락처2"), "S")
                    .수령인우편번호 = cls공통.checknull(drR("배송지우편번호"), "S")
                    .수령인주소 = cls공통.checknull(drR("배송지"), "S")

                    .입금예정자 = cls공통.checknull(drR("입금예정자"), "S")

                    .주문자아이디 = cls공통.checknull(drR("주문자아이디"), "S")

                    .결제카드계좌 = Trim(cls공통.checknull(drR("결제카드계좌"), "S"))

                    ' 결제일자 is parsed from the same 체결일 column, so the payment date always equals
                    ' the order date.
                    sDate = cls공통.checknull(drR("체결일"), "S")
                    sDate = sDate.Replace("/", "-")
                    .결제일자 = Date.Parse(sDate)
                    .영수증발행 = cls공통.checknull(drR("세금계산서요청여부"), "S")
                    .배송방법 = cls공통.checknull(drR("배송비형태"), "S")
                    .배송상태 = cls공통.checknull(drR("배송상태"), "S")

                    ' An empty 배송일 becomes 0001-01-01, the Year-1 value that write레코드 leaves out
                    ' of its SQL.
                    sDate = cls공통.checknull(drR("배송일"), "S")
                    sDate = sDate.Replace("/", "-")
                    If sDate = "" Then sDate = "0001-01-01"
                    .배송일자 = Date.Parse(sDate)
                    .배송회사 = cls공통.checknull(drR("택배사"), "S")
                    .송장번호 = cls공통.checknull(drR("송장번호"), "S")
                    .판매자메모 = cls공통.checknull(drR("G마켓메모"), "S")
                    .배송메모 = cls공통.checknull(drR("구매자메모"), "S")

                    ' These fields are reset on each row. The INSERT writes literal zeros for 승인번호
                    ' and 전표번호 regardless of these values.
                    .승인일자 = Date.Parse("0001-01-01")
                    .승인번호 = 0
                    .전표일자 = Date.Parse("0001-01-01")
                    .전표번호 = 0
                End With

                ' 추가 with False lets a re-import of the same sheet skip orders already stored
                ' instead of failing.
                If b기존자료갱신 Then
                    mainflag = write레코드(DatabaseManager.cls기록종류.갱신)
                Else
                    mainflag = write레코드(DatabaseManager.cls기록종류.추가, False)
                End If
                If Not mainflag Then Exit Try

                ' 결제카드계좌 is split on a space. Piece 0 is used as the bank or card name and piece 1
                ' as the account or card number.
                s은행명 = cls공통.getSplitValue(Trim(Me.결제카드계좌), " ", 0)
                s계좌번호 = cls공통.getSplitValue(Trim(Me.결제카드계좌), " ", 1)

                o오픈마켓은행계좌.은행명 = s은행명
                o오픈마켓은행계좌.계좌번호 = s계좌번호
                ' The same name/number pair is written both as a bank account and as a card entry.
                ' Each write uses 추가 without a duplicate error, so repeated pairs don't stop the
                ' loop.
                mainflag = o오픈마켓은행계좌.write레코드(DatabaseManager.cls기록종류.추가, False)
                If Not mainflag Then Exit Try

                o오픈마켓신용카드.카드명 = s은행명
                o오픈마켓신용카드.카드번호 = s계좌번호
                mainflag = o오픈마켓신용카드.write레코드(DatabaseManager.cls기록종류.추가, False)
                If Not mainflag Then Exit Try

                With o오픈마켓매출주문상품
                    .오픈마켓번호 = Me.오픈마켓번호
                    .주문번호 = Me.주문번호
                    .상품번호 = Me.상품번호
                    .상품명 = Me.상품명
                    .수량 = Me.수량
                    .단가 = Me.단가
                    ' With VAT included, 공급가액 = 합계 / (100 + rate) × 100 before round_internal. For
                    ' example, 11000 at rate 10 gives 10000 with 세액 1000. Without VAT, 공급가액 equals
                    ' 합계 and 세액 is 0.
                    .합계금액 = Me.주문금액
                    If b부가세포함단가 Then
                        .공급가액 = cls작업환경.round_internal(.합계금액 / (100 + Common.g_작업환경.d부가세율) * 100)
                    Else
                        .공급가액 = .합계금액
                    End If
                    .세액 = .합계금액 - .공급가액
                    .부가세포함여부 = "N"
                    If b부가세포함단가 Then
                        .부가세포함여부 = "Y"
                    End If

                    If b기존자료갱신 Then
                        mainflag = .write레코드(DatabaseManager.cls기록종류.갱신)
                    Else
                        mainflag = .write레코드(DatabaseManager.cls기록종류.추가, False)
                    End If

                    ' Product info comes from this object's product fields, with blank 규격, 단위 and
                    ' 모델명 and a 매입가격 of 0. 소매가격 and 매출부가세포함여부 come from the item just built.
                    o오픈마켓상품정보.오픈마켓번호 = Me.오픈마켓번호
                    o오픈마켓상품정보.상품번호 = Me.상품번호
                    o오픈마켓상품정보.상품명 = Me.상품명
                    o오픈마켓상품정보.규격 = ""
                    o오픈마켓상품정보.단위 = ""
                    o오픈마켓상품정보.제조사 = Me.제조사
                    o오픈마켓상품정보.모델명 = ""
                    o오픈마켓상품정보.매입가격 = 0
                    o오픈마켓상품정보.매입부가세포함여부 = "N"
                    ' 매입부가세포함여부 follows the global purchase-VAT setting, not the import option.
                    If Common.g_작업환경.b부가세포함매입단가 Then
                        o오픈마켓상품정보.매입부가세포함여부 = "Y"
                    End If
                    o오픈마켓상품정보.소매가격 = .단가
                    o오픈마켓상품정보.매출부가세포함여부 = .부가세포함여부

                    mainflag = o오픈마켓상품정보.write레코드(DatabaseManager.cls기록종류.추가, False)
                    ' Exit Try leaves with bTrans still True and mainflag False, so the rollback
                    ' happens after End Try rather than in the Catch.
                    If Not mainflag Then Exit Try

                End With

                If Not mainflag Then Exit For
            Next i

            ' A failed commit also exits with bTrans True, which leads to the rollback below.
            mainflag = DatabaseManager.commitTrans()
            If Not mainflag Then Exit Try

            bTrans = False
            mainflag = True
        Catch ex As Exception
            If bTrans Then Call DatabaseManager.rollbackTrans()

            bTrans = False
            mainflag = False
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Call Common.disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, dr)
        ' Both command sets are reset on every path, and the Excel connection is closed last, even
        ' after an error.
        Call DatabaseManager.resetOleCmd(cmdOLE, drOLE)

        ' This rolls back the paths that left through Exit Try (a failed write or commit). The
        ' Catch has already rolled back and cleared bTrans.
        If bTrans And Not mainflag Then Call DatabaseManager.rollbackTrans()
        If Not conOLE Is Nothing Then conOLE.Close()

        importExcel = mainflag
    End Function
End Class
