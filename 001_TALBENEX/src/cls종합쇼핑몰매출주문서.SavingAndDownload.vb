' Writes one shopping-mall sales order row to an ODBC table, deletes every order of a trade type
' together with its item rows, asks a web URL to confirm a product code, reads an HTML table from
' the web into a spreadsheet sheet, and maps customer column headers to column indexes. write레코드
' first queries by five key columns and then builds either an INSERT or an UPDATE on the same
' command. loadHTML keeps its request and response in m_httpReq and m_httpResp rather than in
' locals, and calls getLine when it needs more text. The spreadsheet that loadHTML fills is the
' kind of sheet whose labels checkFormat_거래처 reads into the shared EXCEL_COL_LIST_거래처.
Imports System.Data.Odbc
Imports System.IO
Imports System.Net
Imports FarPoint.Win.Spread

Partial Public Class cls종합쇼핑몰매출주문서


    ''' <summary>
    ''' Returns True after a successful write, and also when a duplicate is met in add mode with
    ''' b중복오류표시 False, although nothing is written then. Returns False when 주문일자 is unset (nothing
    ''' is written and no message is shown) or when any step throws. A str기록방법 other than
    ''' DatabaseManager.cls기록종류.추가 lets an existing row with the same key be updated. For example,
    ''' 추가 with an existing key and b중복오류표시 True throws, shows the message through disErrMsg, and
    ''' returns False.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean

        ' Starts as False so that every Exit Try before the final assignment reports failure.
        write레코드 = False
        Dim b기록 As Boolean = False

        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing

        Try

            validate레코드()

            ' A DateTime that was never assigned has Year 1, so an order without a date is skipped
            ' silently rather than reported.
            If 주문일자.Year <= 1 Then Exit Try

            DatabaseManager.setodbcCmd(cmd, dr)

            Dim sql As String

            ' The existence check uses the same five key columns as the UPDATE's WHERE clause
            ' below. ODBC binds ? placeholders by position, so each AddWithValue must come in the
            ' same order as its ? in the SQL. Fields that are Nothing are sent as empty strings.
            sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰매출주문서
            cmd.Parameters.Clear()
            sql = sql & " WHERE 상점명=?"
            cmd.Parameters.AddWithValue("?", If(상점명, ""))
            sql = sql & " AND 거래구분=?"
            cmd.Parameters.AddWithValue("?", If(거래구분, ""))
            sql = sql & " AND 마켓종류=?"
            cmd.Parameters.AddWithValue("?", If(마켓종류, ""))
            sql = sql & " AND 마켓주문번호=?"
            cmd.Parameters.AddWithValue("?", If(마켓주문번호, ""))
            sql = sql & " AND 솔루션주문번호=?"
            cmd.Parameters.AddWithValue("?", If(솔루션주문번호, ""))
            cmd.CommandText = sql

            dr = cmd.ExecuteReader

            ' b기록 True means no row has this key, so an INSERT follows; False leads to an UPDATE,
            ' unless the add-mode branch below stops first.
            b기록 = True
            If dr.HasRows() Then
                b기록 = False
            End If
            ' The reader is closed so the same command can run the write. The parameters are
            ' cleared so the write's placeholder list starts from its first ?.
            dr.Close()
            cmd.Parameters.Clear()

            ' This branch is reached only for an add request whose key already exists. The
            ' exception is caught by this method's own Catch.
            If str기록방법 = DatabaseManager.cls기록종류.추가 And b기록 = False Then
                If b중복오류표시 Then
                    Throw New Exception("상점명 [" & 상점명 & "], 거래구분 [" & 거래구분 _
                    & "], 마켓종류 [" & 마켓종류 _
                    & "], 마켓주문번호 [" & 마켓주문번호 & "], 솔루션주문번호 [" _
                    & 솔루션주문번호 _
                    & "]이(가) 이미 존재하여" _
                    & vbNewLine & "같은 주문번호의 자료를 추가할 수 없습니다")
                Else
                    write레코드 = True
                    Exit Try
                End If
            End If

            If b기록 Then
                ' The INSERT column list and the VALUES list are built in parallel. Each optional
                ' date column must be added under the same Year test as its value below, or the
                ' column and value counts stop matching.
                sql = "INSERT INTO " & TBLNAME_종합쇼핑몰매출주문서

                sql = sql & "(상점명, 거래구분, 마켓종류, 마켓주문번호, 솔루션주문번호"
                sql = sql & ", 주문일자"
                sql = sql & ", 상품총액, 추가할인금, 사용적립금, 배송비, 결제금액"
                sql = sql & ", 주문자아이디, 주문자명, 주문자연락처"
                sql = sql & ", 수령자명, 수령자전화번호, 수령자휴대폰, 수령자우편번호, 수령자주소"
                sql = sql & ", 결제방법"
                sql = sql & ", 카드사"
                sql = sql & ", 카드승인번호"
                sql = sql & ", 입금은행"
                sql = sql & ", 입금자명"
                ' Year 1 marks an unset date. Its column is left out of the INSERT entirely, so no
                ' placeholder value is written for it.
                If 입금예정일자.Year <> 1 Then
                    sql = sql & ", 입금예정일자"
                End If
                If 입금확인일.Year <> 1 Then
                    sql = sql & ", 입금확인일"
                End If
                sql = sql & ", 습득적립금"
                If 완료일.Year <> 1 Then
                    sql = sql & ", 완료일"
                End If
                sql = sql & ", 송장번호"
                sql = sql & ", 기본결제금액"
                sql = sql & ", 카드금액1, 카드사1, 카드승인번호1"
                sql = sql & ", 카드금액2, 카드사2, 카드승인번호2"
                sql = sql & ", 카드금액3, 카드사3, 카드승인번호3"
                sql = sql & ", 은행금액1, 입금은행1"
                sql = sql & ", 은행금액2, 입금은행2"
                sql = sql & ", 은행금액3, 입금은행3"
                sql = sql & ", 현금금액, 외상금액, 기타금액"
                sql = sql & ", 메모사항"
                sql = sql & ", 승인여부, 취소여부, 승인번호, 전표번호)"

                sql = sql & " VALUES ("
                ' Text fields are bound as ? parameters, while the numeric amounts and the dates
                ' are written straight into the SQL text. Only the ? entries take part in
                ' positional binding.
                sql = sql & " ?"
                cmd.Parameters.AddWithValue("?", If(상점명, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(거래구분, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(마켓종류, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(마켓주문번호, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(솔루션주문번호, ""))

                ' 주문일자 goes in as the text returned by getStrDate, not as a bound parameter.
                sql = sql & "," & getStrDate(주문일자, True)
                sql = sql & "," & 상품총액
                sql = sql & "," & 추가할인금
                sql = sql & "," & 사용적립금
                sql = sql & "," & 배송비
                sql = sql & "," & 결제금액
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(주문자아이디, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(주문자명, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(주문자연락처, ""))

                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(수령자명, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(수령자전화번호, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(수령자휴대폰, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(수령자우편번호, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(수령자주소, ""))

                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(결제방법, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(카드사, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(카드승인번호, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(입금은행, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(입금자명, ""))
                If 입금예정일자.Year <> 1 Then
                    ' Optional dates are written as their short date string wrapped in
                    ' DatabaseManager.DATE_QT on both sides.
                    sql = sql & "," & DatabaseManager.DATE_QT & 입금예정일자.ToShortDateString() & DatabaseManager.DATE_QT
                End If
                If 입금확인일.Year <> 1 Then
                    sql = sql & "," & DatabaseManager.DATE_QT & 입금확인일.ToShortDateString() & DatabaseManager.DATE_QT
                End If
                sql = sql & "," & 습득적립금
                If 완료일.Year <> 1 Then
                    sql = sql & "," & DatabaseManager.DATE_QT & 완료일.ToShortDateString() & DatabaseManager.DATE_QT
                End If
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(송장번호, ""))
                sql = sql & "," & 기본결제금액
                sql = sql & "," & 카드금액1
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(카드사1, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(카드승인번호1, ""))
                sql = sql & "," & 카드금액2
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(카드사2, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(카드승인번호2, ""))
                sql = sql & "," & 카드금액3
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(카드사3, ""))
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(카드승인번호3, ""))
                sql = sql & "," & 은행금액1
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(입금은행1, ""))
                sql = sql & "," & 은행금액2
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(입금은행2, ""))
                sql = sql & "," & 은행금액3
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(입금은행3, ""))
                sql = sql & "," & 현금금액
                sql = sql & "," & 외상금액
                sql = sql & "," & 기타금액
                sql = sql & ",?"
                cmd.Parameters.AddWithValue("?", If(메모사항, ""))
                ' New rows start with 승인여부 and 취소여부 set to 'N' and with 승인번호 and 전표번호 set to 0.
                ' The UPDATE branch never sets these four columns, so an update keeps their stored
                ' values.
                sql = sql & ",'N', 'N'"
                sql = sql & ",0, 0"
                sql = sql & ")"

            Else
                ' The SET list leaves out four of the five key columns. 솔루션주문번호 is assigned its
                ' own key value, so an update never changes a row's key.
                sql = "UPDATE " & TBLNAME_종합쇼핑몰매출주문서
                sql = sql & " SET "
                sql = sql & " 솔루션주문번호=?"
                cmd.Parameters.AddWithValue("?", If(솔루션주문번호, ""))
                sql = sql & ",주문일자=" & getStrDate(주문일자, True)
                sql = sql & ",상품총액=" & 상품총액
                sql = sql & ",추가할인금=" & 추가할인금
                sql = sql & ",사용적립금=" & 사용적립금
                sql = sql & ",배송비=" & 배송비
                sql = sql & ",결제금액=" & 결제금액
                sql = sql & ",주문자아이디=?"
                cmd.Parameters.AddWithValue("?", If(주문자아이디, ""))
                sql = sql & ",주문자명=?"
                cmd.Parameters.AddWithValue("?", If(주문자명, ""))
                sql = sql & ",주문자연락처=?"
                cmd.Parameters.AddWithValue("?", If(주문자연락처, ""))

                sql = sql & ",수령자명=?"
                cmd.Parameters.AddWithValue("?", If(수령자명, ""))
                sql = sql & ",수령자전화번호=?"
                cmd.Parameters.AddWithValue("?", If(수령자전화번호, ""))
                sql = sql & ",수령자휴대폰=?"
                cmd.Parameters.AddWithValue("?", If(수령자휴대폰, ""))
                sql = sql & ",수령자우편번호=?"
                cmd.Parameters.AddWithValue("?", If(수령자우편번호, ""))
                sql = sql & ",수령자주소=?"
                cmd.Parameters.AddWithValue("?", If(수령자주소, ""))

                sql = sql & ",결제방법=?"
                cmd.Parameters.AddWithValue("?", If(결제방법, ""))
                sql = sql & ",카드사=?"
                cmd.Parameters.AddWithValue("?", If(카드사, ""))
                sql = sql & ",카드승인번호=?"
                cmd.Parameters.AddWithValue("?", If(카드승인번호, ""))
                sql = sql & ",입금은행=?"
                cmd.Parameters.AddWithValue("?", If(입금은행, ""))
                sql = sql & ",입금자명=?"
                cmd.Parameters.AddWithValue("?", If(입금자명, ""))
                ' When a date is unset, the UPDATE leaves its column out, so the stored value is
                ' kept instead of being cleared.
                If 입금예정일자.Year <> 1 Then
                    sql = sql & ",입금예정일자=" & DatabaseManager.DATE_QT & 입금예정일자.ToShortDateString() & DatabaseManager.DATE_QT
                End If
                If 입금확인일.Year <> 1 Then
                    sql = sql & ",입금확인일=" & DatabaseManager.DATE_QT & 입금확인일.ToShortDateString() & DatabaseManager.DATE_QT
                End If
                sql = sql & ",습득적립금=" & 습득적립금
                If 완료일.Year <> 1 Then
                    sql = sql & ",완료일=" & DatabaseManager.DATE_QT & 완료일.ToShortDateString() & DatabaseManager.DATE_QT
                End If
                sql = sql & ",송장번호=?"
                cmd.Parameters.AddWithValue("?", If(송장번호, ""))
                sql = sql & ",기본결제금액=" & 기본결제금액
                sql = sql & ",카드금액1=" & 카드금액1
                sql = sql & ",카드사1=?"
                cmd.Parameters.AddWithValue("?", If(카드사1, ""))
                sql = sql & ",카드승인번호1=?"
                cmd.Parameters.AddWithValue("?", If(카드승인번호1, ""))
                sql = sql & ",카드금액2=" & 카드금액2
                sql = sql & ",카드사2=?"
                cmd.Parameters.AddWithValue("?", If(카드사2, ""))
                sql = sql & ",카드승인번호2=?"
                cmd.Parameters.AddWithValue("?", If(카드승인번호2, ""))
                sql = sql & ",카드금액3=" & 카드금액3
                sql = sql & ",카드사3=?"
                cmd.Parameters.AddWithValue("?", If(카드사3, ""))
                sql = sql & ",카드승인번호3=?"
                cmd.Parameters.AddWithValue("?", If(카드승인번호3, ""))
                sql = sql & ",은행금액1=" & 은행금액1
                sql = sql & ",입금은행1=?"
                cmd.Parameters.AddWithValue("?", If(입금은행1, ""))
                sql = sql & ",은행금액2=" & 은행금액2
                sql = sql & ",입금은행2=?"
                cmd.Parameters.AddWithValue("?", If(입금은행2, ""))
                sql = sql & ",은행금액3=" & 은행금액3
                sql = sql & ",입금은행3=?"
                cmd.Parameters.AddWithValue("?", If(입금은행3, ""))
                sql = sql & ",현금금액=" & 현금금액
                sql = sql & ",외상금액=" & 외상금액
                sql = sql & ",기타금액=" & 기타금액
                sql = sql & ",메모사항=?"
                cmd.Parameters.AddWithValue("?", If(메모사항, ""))

                ' The WHERE parameters are added after every SET parameter because their ?
                ' placeholders come last in the statement.
                sql = sql & " WHERE 상점명=?"
                cmd.Parameters.AddWithValue("?", If(상점명, ""))
                sql = sql & " AND 거래구분=?"
                cmd.Parameters.AddWithValue("?", If(거래구분, ""))
                sql = sql & " AND 마켓종류=?"
                cmd.Parameters.AddWithValue("?", If(마켓종류, ""))
                sql = sql & " AND 마켓주문번호=?"
                cmd.Parameters.AddWithValue("?", If(마켓주문번호, ""))
                sql = sql & " AND 솔루션주문번호=?"
                cmd.Parameters.AddWithValue("?", If(솔루션주문번호, ""))
            End If

            cmd.CommandText = sql
            ' The count of affected rows is not read. Success means only that the statement ran
            ' without throwing.
            cmd.ExecuteNonQuery()

            write레코드 = True

        Catch ex As Exception
            write레코드 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Runs on every path out of the Try, including after the Catch has already reset the
        ' command.
        DatabaseManager.resetodbcCmd(cmd, dr)

    End Function

    ''' <summary>
    ''' Deletes the item rows linked to orders of the given 거래구분, then those orders, inside one
    ''' transaction, and returns True only after the commit. On any error the transaction is rolled
    ''' back if it had begun, the message is shown, and the result is False.
    ''' </summary>
    Public Function deleteAll레코드(ByVal str거래구분 As String) As Boolean

        deleteAll레코드 = False
        Dim b오류 As Boolean = False
        Dim b시작 As Boolean = False

        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing

        Try

            DatabaseManager.beginTrans()
            ' b시작 records that a transaction is open, so the Catch rolls back only when beginTrans
            ' itself succeeded.
            b시작 = True

            DatabaseManager.setodbcCmd(cmd, dr)
            Dim sql As String

            cmd.Parameters.Clear()
            ' The items must be deleted first because the subquery finds them through the order
            ' table's 솔루션주문번호. If the orders were deleted first, the subquery would match nothing
            ' and the item rows would stay.
            sql = "DELETE FROM " & cls종합쇼핑몰매출주문상품.TBLNAME_종합쇼핑몰매출주문상품
            sql = sql & " WHERE 주문번호 IN "
            sql = sql & " (SELECT 솔루션주문번호 FROM " & TBLNAME_종합쇼핑몰매출주문서
            sql = sql & "    WHERE 거래구분=?"
            cmd.Parameters.AddWithValue("?", If(str거래구분, ""))
            sql = sql & " )"

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            '// 같은 거래구분 매개변수를 그대로 사용한다.
            sql = "DELETE FROM " & TBLNAME_종합쇼핑몰매출주문서
            sql = sql & " WHERE 거래구분=?"
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            DatabaseManager.commitTrans()
            ' Cleared right after the commit so that neither the Catch nor the final check rolls
            ' back work that is already committed.
            b시작 = False

            deleteAll레코드 = True

        Catch ex As Exception
            If b시작 Then
                DatabaseManager.rollbackTrans()
            End If
            b시작 = False
            deleteAll레코드 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(cmd, dr)

        If b시작 And Not deleteAll레코드 Then
            DatabaseManager.rollbackTrans()
        End If

    End Function

    ''' <summary>
    ''' Returns up to 1024 characters of whatever comes next in the stream, not a line, and returns
    ''' an empty string at the end of the stream. For example, with 3000 characters left it returns
    ''' the next 1024 of them, and later calls return the remainder.
    ''' </summary>
    Public Function getLine(ByRef sr As IO.StreamReader) As String

        getLine = ""

        Const BufSize As Integer = 1024
        Dim Buf(BufSize - 1) As Char
        Dim Size As Integer

        ' Read can return fewer characters than requested, so only the first Size characters of
        ' Buf are turned into the string.
        Size = sr.Read(Buf, 0, BufSize)
        If Size > 0 Then
            getLine = New String(Buf, 0, Size)
        End If


    End Function

    ''' <summary>
    ''' Requests strCheckURL with "&amp;pcode=" and the product code appended, so the URL must
    ''' already contain a query string. Returns True only when the first line of the response,
    ''' decoded as euc-kr, equals "성공". Errors are shown and give False. With no As clause, callers
    ''' receive the Boolean as Object.
    ''' </summary>
    Public Function sendProductsCheck(ByVal strCheckURL As String, ByVal str상품코드 As String)

        Dim b결과 As Boolean = False
        Try
            Dim m_httpReq As HttpWebRequest
            Dim m_httpResp As HttpWebResponse
            m_httpReq = WebRequest.Create(strCheckURL & "&pcode=" & str상품코드)
            With m_httpReq
                .KeepAlive = False
                ' Setting DefaultMaximumResponseHeadersLength changes the default for every later
                ' request in the process. This request's own limit is then set separately on the
                ' next line.
                HttpWebRequest.DefaultMaximumResponseHeadersLength = 65536
                .MaximumResponseHeadersLength = 655360

                m_httpResp = .GetResponse()
                If .HaveResponse Then

                    Dim respStream As Stream = m_httpResp.GetResponseStream()
                    Dim sr As StreamReader = New StreamReader(respStream, System.Text.Encoding.GetEncoding("euc-kr"))
                    ' Only the first line of the response is compared; any further lines are
                    ' ignored.
                    Dim strMsg As String = sr.ReadLine()
                    sr.Close()
                    ' Closed so that its connection goes back: Mono keeps two per server.
                    m_httpResp.Close()

                    If strMsg = "성공" Then
                        b결과 = True
                    Else
                        b결과 = False
                    End If
                Else
                    b결과 = False
                End If
            End With

        Catch ex As Exception
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Return b결과
    End Function

    ''' <summary>
    ''' Fetches strURL and copies the first HTML table it finds into spread's active sheet: the
    ''' first row with content becomes the column labels, and later rows become cells. str자료종류 only
    ''' changes the progress message. Returns True once the response has been read and parsed;
    ''' errors are shown and give False.
    ''' </summary>
    Public Function loadHTML(ByRef spread As FpSpread _
        , ByVal strHTMLFile As String, ByVal strURL As String _
        , Optional ByVal str자료종류 As String = "매출") As Boolean

        Dim b결과 As Boolean = False
        Dim msg As String
        Dim old商品情報 As String
        Dim sr As StreamReader = Nothing

        msg = "샵킬러 " & str자료종류 & "정보를 가져오는 중입니다..."
        ' The progress form is shown and DoEvents lets it paint before the blocking request. It is
        ' hidden and disposed at the end on both the success path and the error path.
        Dim frmP0092 As New ProgressForm
        frmP0092.setMsg(msg, False, False)
        frmP0092.Show()
        System.Windows.Forms.Application.DoEvents()

        Try

            Dim b테이블 As Boolean = False
            ' Earlier rows are removed first, so a parse that stops early leaves only what was
            ' parsed in this call.
            spread.ActiveSheet.RowCount = 0

            m_httpReq = WebRequest.Create(strURL)
            With m_httpReq

                .KeepAlive = True
                HttpWebRequest.DefaultMaximumResponseHeadersLength = 65536
                .MaximumResponseHeadersLength = 655360

                m_httpResp = .GetResponse()
                If .HaveResponse Then

                    Dim respStream As Stream = m_httpResp.GetResponseStream()
                    sr = New StreamReader(respStream, System.Text.Encoding.GetEncoding("euc-kr"))

                    ' The whole response is buffered into lstSrc before parsing, so the parser
                    ' takes its input from this list one line at a time.
                    Dim lstSrc As New ArrayList
                    lstSrc.Clear()

                    Dim strSrc As String
                    Do
                        strSrc = sr.ReadLine()
                        If strSrc Is Nothing Then Exit Do
                        lstSrc.Add(strSrc)
                    Loop

                    ' Parser state: line holds the text not yet parsed, and b읽기 says whether to
                    ' append the next buffered line. nStep is the tag being looked for: 1 table, 2
                    ' tr, 3 td or end of row, 4 /td. rpos is the target row and col the target
                    ' column.
                    Dim b다음 As Boolean = False
                    Dim n As Integer = 0
                    Dim nStep As Integer = 1
                    Dim line As String = ""
                    Dim sht As FarPoint.Win.Spread.SheetView = spread.ActiveSheet
                    Dim rpos As Integer = 0
                    Dim b읽기 As Boolean = True
                    Dim ty As String
                    Dim col As Integer
                    Dim td As String
                    Dim i1 As Integer
                    Dim i2 As Integer
                    Dim b헤더 As Boolean
                    Dim t As String

                    While True
                        If line IsNot Nothing Then
                            ' Tabs become spaces so that Trim treats a line of only tabs as blank.
                            line = line.Replace(vbTab, " ")
                        End If
                        If Trim(line) = "" Then b읽기 = True
                        If b읽기 Then
                            If n < lstSrc.Count Then
                                ' Lines are joined with no separator, so a tag or cell text that
                                ' spans two source lines is joined directly.
                                line = line + lstSrc.Item(n)
                                n = n + 1
                            Else
                                Exit While
                            End If
                            If line Is Nothing Then
                                Exit While
                            End If
                        End If
                        ' The sheet grows one row at a time, just before a row position beyond its
                        ' current count is used.
                        If rpos >= sht.RowCount Then
                            sht.AddRows(rpos, 1)
                        End If

                        td = ""
                        frmP0092.setMsg(msg & " " & CStr(rpos), False, False)
                        System.Windows.Forms.Application.DoEvents()

                        ' InStr is 1-based and returns 0 when nothing is found. At least two
                        ' characters are required between the brackets: "<tr>" gives i1=1, i2=4
                        ' and passes, while "<p>" fails and goes to the Else branch.
                        i1 = InStr(line, "<")
                        i2 = InStr(line, ">")
                        If i1 > 0 And i2 > 0 And i2 - i1 - 1 > 1 Then
                            td = Trim(Mid(line, i1 + 1, i2 - i1 - 1))
                            ' ty is what getSplitValue returns at index 0 of the tag text split on
                            ' spaces, and it is compared below against names such as td, /td, tr
                            ' and /table.
                            ty = Trim(getSplitValue(td, " ", 0))
                            Select Case nStep
                                Case 1 : '// table 태그
                                    b읽기 = True
                                    If ty.ToLower = "table" Then
                                        line = Mid(line, i2 + 1)
                                        If Trim(line) <> "" Then b읽기 = False
                                        nStep = nStep + 1
                                        rpos = 0
                                    Else
                                        line = Mid(line, i2 + 1)
                                        If Trim(line) <> "" Then b읽기 = False
                                    End If
                                Case 2 : '// title 태그
                                    b읽기 = True
                                    ' b헤더 is reset at the start of each row. The row counter moves
                                    ' on only after a row in which some cell had text, so a blank
                                    ' row is overwritten by the next one.
                                    b헤더 = False
                                    If ty.ToLower = "tr" Then
                                        line = Mid(line, i2 + 1)
                                        If Trim(line) <> "" Then b읽기 = False
                                        nStep = nStep + 1
                                        col = 0
                                    Else
                                        If ty.ToLower = "/table" Then
                                            Exit While
                                        End If
                                    End If
                                Case 3 : '// td 태그
                                    b읽기 = True
                                    If ty.ToLower = "td" Then
                                        ' The cell text runs from the td's closing bracket up to
                                        ' the first "</td>". line keeps the text from "</td>"
                                        ' onward, so step 4 sees that tag next. For example,
                                        ' "<td>abc</td><td>" gives t="abc" and line="</td><td>".
                                        td = Trim(Mid(line, i2 + 1))
                                        i2 = InStr(td.ToLower, "</td>")
                                        If i2 > 0 Then
                                            line = Mid(td, i2)
                                            t = Mid(td, 1, i2 - 1)
                                            nStep = nStep + 1
                                            If Trim(line) <> "" Then
                                                b읽기 = False
                                            End If
                                        End If
                                    ElseIf ty.ToLower = "tr" Then
                                        ' A new tr met while still in a row ends the current row.
                                        ' b읽기 stays False so the same text is read again at step
                                        ' 2, where the tr is consumed.
                                        If b헤더 Then
                                            rpos = rpos + 1
                                        End If
                                        col = 0
                                        nStep = 2
                                        b읽기 = False
                                    ElseIf ty.ToLower = "/tr" Then
                                        line = Mid(line, i2 + 1)
                                        If Trim(line) <> "" Then b읽기 = False
                                        If b헤더 Then
                                            rpos = rpos + 1
                                        End If
                                        nStep = 2
                                        col = 0
                                    ElseIf ty.ToLower = "/table" Then
                                        Exit While
                                    End If
                                Case 4 : '/td 태그
                                    b읽기 = True
                                    If ty.ToLower = "/td" Then
                                        Select Case rpos
                                            ' Row 0 fills the column labels rather than cells, so
                                            ' the first row with content becomes the header.
                                            Case 0 : '// title
                                                With sht
                                                    ' Cell text keeps any inner tags; only "&nbsp;" and
                                                    ' surrounding spaces are removed.
                                                    .Columns(col).Label = Trim(t).Replace("&nbsp;", "")
                                                    If Not b헤더 Then
                                                        If Trim(.Columns(col).Label) <> "" Then
                                                            b헤더 = True
                                                        End If
                                                    End If
                                                End With
                                            Case Else
                                                With sht
                                                    .Cells(rpos, col).Text = Trim(t).Replace("&nbsp;", "")
                                                    If Not b헤더 Then
                                                        If Trim(.Cells(rpos, col).Text) <> "" Then
                                                            b헤더 = True
                                                        End If
                                                    End If
                                                End With
                                        End Select
                                        If rpos = 2 Then
                                            old商品情報 = t
                                        End If
                                        line = Mid(line, i2 + 1)
                                        If Trim(line) <> "" Then
                                            b읽기 = False
                                        End If
                                        col = col + 1
                                        ' Back to step 3 to look for the next td of the same row.
                                        nStep = 3
                                    ElseIf ty.ToLower = "/tr" Then
                                        line = Mid(line, i2 + 1)
                                        If Trim(line) <> "" Then
                                            b읽기 = False
                                        End If
                                        If b헤더 Then
                                            rpos = rpos + 1
                                        End If
                                        nStep = 2
                                        col = 0
                                    ElseIf ty.ToLower = "/table" Then
                                        Exit While
                                    Else
                                        nStep = 3
                                    End If
                            End Select
                        Else
                            ' Reached when line has no complete tag. The whole response has
                            ' already been buffered, so getLine normally returns an empty string
                            ' here and the next pass appends the next buffered line instead.
                            line = line + getLine(sr)
                            b읽기 = True
                        End If
                    End While
                    sht = Nothing
                    ' sr is checked and closed again after the Try, which also covers the error
                    ' path.
                    sr.Close()

                    b결과 = True
                End If
            End With

        Catch ex As Exception
            frmP0092.Visible = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        If Not sr Is Nothing Then
            sr.Close()
        End If
        Try
            ' Wrapped in its own empty Try so that a missing or already closed response cannot
            ' stop the progress form from being disposed.
            m_httpResp.Close()

        Catch ex As Exception
        End Try
        frmP0092.Visible = False
        frmP0092.Dispose()

        loadHTML = b결과
    End Function

    ''' <summary>
    ''' Records, in EXCEL_COL_LIST_거래처, the index of each column whose label exactly matches a known
    ''' customer header. Returns False for a sheet with no rows and True otherwise, whether or not
    ''' any header matched. Headers that are not found keep whatever index the list held before.
    ''' </summary>
    Private Function checkFormat_거래처(ByVal spread As FpSpread)

        Dim b결과 As Boolean = False

        Dim sht As FarPoint.Win.Spread.SheetView = spread.ActiveSheet
        Dim n As Integer
        If sht.RowCount <= 0 Then
            Return False
        End If

        Dim rstr As String

        n = 0
        ' COUNT is set to the sheet's full column count even when the loop below stops early at a
        ' blank label.
        cls종합쇼핑몰매출주문서.EXCEL_COL_LIST_거래처.COUNT = sht.ColumnCount

        For i As Integer = 0 To sht.ColumnCount - 1
            ' The label is passed through checknull with "S" and then compared exactly, so a label
            ' with a different spelling or extra text is ignored.
            rstr = checknull(sht.Columns(i).Label, "S")
            '// 첫번째 컬럼이 빈 문자열이면 나머지는 무시한다.
            If rstr = "" Then Exit For
            Select Case rstr
                Case "거래처구분" : EXCEL_COL_LIST_거래처.거래처구분 = i
                Case "거래처코드" : EXCEL_COL_LIST_거래처.거래처코드 = i
                Case "거래처명" : EXCEL_COL_LIST_거래처.거래처명 = i
                Case "사업자번호" : EXCEL_COL_LIST_거래처.사업자번호 = i
                Case "대표자명" : EXCEL_COL_LIST_거래처.대표자명 = i
                Case "우편번호" : EXCEL_COL_LIST_거래처.우편번호 = i
                Case "주소" : EXCEL_COL_LIST_거래처.주소 = i
                Case "업태" : EXCEL_COL_LIST_거래처.업태 = i
                Case "업종" : EXCEL_COL_LIST_거래처.업종 = i
                Case "전화" : EXCEL_COL_LIST_거래처.전화 = i
                Case "팩스" : EXCEL_COL_LIST_거래처.팩스 = i
                Case "이메일" : EXCEL_COL_LIST_거래처.이메일 = i
                Case "거래처번호" : EXCEL_COL_LIST_거래처.거래처번호 = i
            End Select
        Next

        b결과 = True
        sht = Nothing

        Return b결과

    End Function

End Class
