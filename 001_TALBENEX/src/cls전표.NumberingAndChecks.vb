' Reserves new slip numbers per transaction date and checks whether slips, account numbers and
' slip kinds exist. get신규전표번호 reserves positive numbers counting up from the date's maximum, and
' get신규전표번호2 reserves negative numbers counting down from the minimum. Each inserts a reservation
' row, reads it back by its own timestamp and operator, and loops until the number is nonzero and
' absent from the slip table. Most methods get a command and reader from
' DatabaseManager.setodbcCmd and release them with resetodbcCmd on both success and error paths.
' load전표종류 fills a ComboBox with "name=code" items and seeds the default kinds through
' writeDefault전표종류 when no active kind exists.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.windows.Forms
Imports System.Data.odbc

Partial Public Class cls전표

    ''' <summary>
    ''' strDB명 is joined directly in front of the table name, so when given it must carry its own
    ''' trailing separator; when empty the unqualified table is used.
    ''' </summary>
    Public Shared Function get신규전표번호(ByVal scrid As String, ByVal dt거래일자 As Date, Optional ByVal strDB명 As String = "") As Integer
        Dim odao1 As Odbc.OdbcCommand
        Dim odrd1 As Odbc.OdbcDataReader

        Dim bolSucceeded As Boolean = True
        Dim 작업일자 As Date
        Dim iCount As Integer = 0
        Dim iErrCount As Integer = 0
        Dim bolAlreadyUsed As Boolean = False
        Dim strSql As String

        ' The result stays 0 unless the loop finishes; a failure rethrows instead of returning.
        get신규전표번호 = 0

        Try
            Call DatabaseManager.setodbcCmd(odao1, odrd1)
            ' The loop has no attempt limit. Every pass inserts a fresh reservation row, so a
            ' number rejected as already used stays reserved and the next pass takes the one after
            ' it.
            Do
                작업일자 = Now()

                ' Computing the next number inside the insert-select takes the maximum and stores
                ' the new row in one statement rather than in a separate read and write.
                strSql = "insert into " & strDB명 & TBLNAME_전표번호 & " (거래일자,전표번호,작업일자,작업자,폐기여부)"
                strSql = strSql & "  (select " & cls공통.getStrDate(dt거래일자, True)
                ' Negative numbers from get신규전표번호2 are ignored here: a max of 41 gives 42, no rows
                ' (null) gives 1, and only negatives (max -1) also gives 1.
                strSql = strSql & "    , (case when max(" & "전표번호) is null or max(" & "전표번호) < 0 then 0 else max(" & "전표번호) end) + 1"
                strSql = strSql & "    ," & cls공통.getStrDateFull(작업일자, True)
                strSql = strSql & "    ,?"
                strSql = strSql & "    ,'N'"
                strSql = strSql & "    from " & strDB명 & TBLNAME_전표번호
                strSql = strSql & "    where 거래일자=" & cls공통.getStrDate(dt거래일자, True)
                strSql = strSql & "  )"
                odao1.CommandText = strSql
                odao1.Parameters.Clear()
                odao1.Parameters.AddWithValue("@작업자", Common.g_작업환경.작업자아이디)
                odao1.ExecuteNonQuery()

                ' The row just inserted is found by matching the exact 작업일자 timestamp and the
                ' operator, so the number read back is this call's reservation and not another
                ' user's.
                strSql = "select max(" & "전표번호) as 최종전표번호 from " & strDB명 & TBLNAME_전표번호
                strSql = strSql & " where 거래일자=" & DatabaseManager.DATE_QT & dt거래일자.ToShortDateString & DatabaseManager.DATE_QT
                strSql = strSql & "    and 작업일자=" & cls공통.getStrDateFull(작업일자, True)
                strSql = strSql & "    and 작업자=?"
                odao1.CommandText = strSql
                odao1.Parameters.Clear()
                odao1.Parameters.AddWithValue("@작업자", Common.g_작업환경.작업자아이디)
                odrd1 = odao1.ExecuteReader()

                ' Starts at 1 in case the reader returns no row.
                iCount = 1
                If odrd1.HasRows = True Then
                    odrd1.Read()
                    iCount = cls공통.checknull(odrd1.GetValue(odrd1.GetOrdinal("최종전표번호")), "N")
                End If
                odrd1.Close()

                '신규전표번호 중복입사 체크 
                bolAlreadyUsed = False
                ' The reservation table is not enough on its own. If the slip table already holds
                ' this number for the date, the loop reserves again.
                strSql = "select " & "전표번호 from " & strDB명 & TBLNAME_전표
                strSql = strSql & " where 거래일자=" & DatabaseManager.DATE_QT & dt거래일자.ToShortDateString & DatabaseManager.DATE_QT
                strSql = strSql & " and 전표번호=" & CStr(iCount)
                odao1.CommandText = strSql
                odao1.Parameters.Clear()
                odrd1 = odao1.ExecuteReader()
                If odrd1.HasRows = True Then
                    bolAlreadyUsed = True
                End If
                odrd1.Close()

                ' Exits only with a nonzero number that no slip uses for this date.
                If (iCount <> 0) And (bolAlreadyUsed = False) Then
                    Exit Do
                End If

            Loop
        Catch ex As Exception
            ' Rethrowing wraps ex.ToString in a plain Exception, so callers get the original text
            ' and stack trace but not the original exception type.
            bolSucceeded = False
            Call DatabaseManager.resetodbcCmd(odao1, odrd1)
            Throw New Exception(ex.ToString)
        End Try

        ' Releases the command and reader on the normal exit path. The catch block releases them
        ' itself before rethrowing.
        Call DatabaseManager.resetodbcCmd(odao1, odrd1)
        If bolSucceeded = True Then
            get신규전표번호 = iCount
        Else
            get신규전표번호 = 0
        End If
    End Function

    ''' <summary>
    ''' Same reservation loop as get신규전표번호, but it counts downward into negative numbers. It builds
    ''' the table prefix from this instance's DB명 and DB소유자.
    ''' </summary>
    Public Function get신규전표번호2(ByVal dt거래일자 As Date) As Integer
        Dim odao1 As odbc.OdbcCommand
        Dim odrd1 As odbc.OdbcDataReader

        Dim bolSucceeded As Boolean = True
        Dim 작업일자 As Date
        Dim iCount As Integer = 0
        Dim iErrCount As Integer = 0
        Dim bolAlreadyUsed As Boolean = False
        Dim strSql As String
        Dim strDB테이블 As String = ""

        get신규전표번호2 = 0
        ' With DB명 "db" and DB소유자 "dbo" the prefix is "db.dbo."; with only DB명 it is "db."; with
        ' DB명 empty there is no prefix and the owner is ignored.
        If Me.DB명 <> "" Then
            strDB테이블 = Me.DB명
            If Me.DB소유자 <> "" Then strDB테이블 = strDB테이블 & "." & Me.DB소유자
            strDB테이블 = strDB테이블 & "."
        End If

        Try
            Call DatabaseManager.setodbcCmd(odao1, odrd1)
            Do
                작업일자 = Now()

                strSql = "insert into " & strDB테이블 & TBLNAME_전표번호 & " (거래일자,전표번호,작업일자,작업자,폐기여부)"
                strSql = strSql & "  (select " & cls공통.getStrDate(dt거래일자, True)
                ' Positive numbers are ignored here: a min of -5 gives -6, no rows gives -1, and
                ' only positives (min 3) also gives -1.
                strSql = strSql & "    , (case when min(" & "전표번호) is null or min(" & "전표번호) > 0 then 0 else min(" & "전표번호) end) - 1"
                strSql = strSql & "    ," & cls공통.getStrDateFull(작업일자, True)
                strSql = strSql & "    ,?"
                strSql = strSql & "    ,'N'"
                strSql = strSql & "    from " & strDB테이블 & TBLNAME_전표번호
                strSql = strSql & "    where 거래일자=" & cls공통.getStrDate(dt거래일자, True)
                strSql = strSql & "  )"
                odao1.CommandText = strSql
                odao1.Parameters.Clear()
                odao1.Parameters.AddWithValue("@작업자", Common.g_작업환경.작업자아이디)
                odao1.ExecuteNonQuery()

                strSql = "select min(" & "전표번호) as 최종전표번호 from " & strDB테이블 & TBLNAME_전표번호
                strSql = strSql & " where 거래일자=" & DatabaseManager.DATE_QT & dt거래일자.ToShortDateString & DatabaseManager.DATE_QT
                strSql = strSql & "    and 작업일자=" & cls공통.getStrDateFull(작업일자, True)
                strSql = strSql & "    and 작업자=?"
                odao1.CommandText = strSql
                odao1.Parameters.Clear()
                odao1.Parameters.AddWithValue("@작업자", Common.g_작업환경.작업자아이디)
                odrd1 = odao1.ExecuteReader()

                ' Defaults to 0 rather than 1, so a missing row fails the exit test below and the
                ' loop runs again.
                iCount = 0
                If odrd1.HasRows = True Then
                    odrd1.Read()
                    iCount = cls공통.checknull(odrd1("최종전표번호"), "N")
                End If
                odrd1.Close()

                '신규전표번호 중복입사 체크 
                bolAlreadyUsed = False
                strSql = "select " & "전표번호 from " & strDB테이블 & TBLNAME_전표
                strSql = strSql & " where 거래일자=" & DatabaseManager.DATE_QT & dt거래일자.ToShortDateString & DatabaseManager.DATE_QT
                strSql = strSql & " and 전표번호=" & CStr(iCount)
                odao1.CommandText = strSql
                odao1.Parameters.Clear()
                odrd1 = odao1.ExecuteReader()
                If odrd1.HasRows = True Then
                    bolAlreadyUsed = True
                End If
                odrd1.Close()

                If (iCount <> 0) And (bolAlreadyUsed = False) Then
                    Exit Do
                End If

            Loop
        Catch ex As Exception
            bolSucceeded = False
            Call DatabaseManager.resetodbcCmd(odao1, odrd1)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odao1, odrd1)
        If bolSucceeded = True Then
            get신규전표번호2 = iCount
        Else
            get신규전표번호2 = 0
        End If
    End Function

    ''' <summary>
    ''' True when any slip not marked discarded (폐기여부 'N') references the customer code. It always
    ''' queries the unprefixed slip table.
    ''' </summary>
    Public Shared Function exist전표(ByVal str거래처코드 As String) As Boolean
        exist전표 = False

        Dim odao1 As Odbc.OdbcCommand
        Dim odrd1 As Odbc.OdbcDataReader
        Dim intCount As Integer = 0
        Dim strSql As String

        Try
            Call DatabaseManager.setodbcCmd(odao1, odrd1)
            strSql = "select * from " & TBLNAME_전표
            strSql = strSql & " where 거래처코드=?"
            strSql = strSql & " and 폐기여부='N'"
            odao1.CommandText = strSql
            odao1.Parameters.Clear()
            odao1.Parameters.AddWithValue("@거래처코드", str거래처코드)
            odrd1 = odao1.ExecuteReader()
            exist전표 = odrd1.HasRows
            odrd1.Close()

        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odao1, odrd1)
            ' Unlike the other rethrows in this class, only the message is kept here, not the
            ' stack trace.
            Throw New Exception(ex.Message)
        End Try

        Call DatabaseManager.resetodbcCmd(odao1, odrd1)
    End Function

    ''' <summary>
    ''' No 폐기여부 filter here, so discarded slips also count as using the account number.
    ''' </summary>
    Public Shared Function exist거래계좌번호(ByVal str계좌번호 As String) As Boolean
        exist거래계좌번호 = False

        Dim odao1 As odbc.OdbcCommand
        Dim odrd1 As odbc.OdbcDataReader
        Dim intCount As Integer = 0
        Dim strSql As String

        Try
            Call DatabaseManager.setodbcCmd(odao1, odrd1)
            strSql = "select 계좌번호 from " & TBLNAME_전표
            strSql = strSql & " where 계좌번호=?"
            odao1.CommandText = strSql
            odao1.Parameters.Clear()
            odao1.Parameters.AddWithValue("@계좌번호", str계좌번호)
            odrd1 = odao1.ExecuteReader()
            exist거래계좌번호 = odrd1.HasRows
            odrd1.Close()

        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odao1, odrd1)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odao1, odrd1)
    End Function

    ''' <summary>
    ''' Only 0 is rejected, so negative numbers from get신규전표번호2 count as valid.
    ''' </summary>
    Public Shared Function valid전표번호(ByVal 전표번호 As Integer) As Boolean
        If 전표번호 = 0 Then
            valid전표번호 = False
        Else
            valid전표번호 = True
        End If
    End Function

    ''' <summary>
    ''' Errors are shown in a message box and the method returns False instead of throwing.
    ''' </summary>
    Public Shared Function valid전표종류(ByVal 전표종류 As String) As Boolean
        Dim odao1 As odbc.OdbcCommand
        Dim odrd1 As odbc.OdbcDataReader

        valid전표종류 = False
        Try
            odao1 = DatabaseManager.g_odbcConnection.CreateCommand()
            odao1.CommandText = "select * from " & cls전표종류.TBLNAME_전표종류 & " where 전표종류=?"
            odao1.Parameters.AddWithValue("@전표종류", 전표종류)
            odrd1 = odao1.ExecuteReader()
            If odrd1.HasRows = True Then
                valid전표종류 = True
            End If
            odrd1.Close()
            odao1.Dispose()
        Catch ex As Exception
            MsgBox(ex.ToString, vbCritical)
        End Try

        ' Closes the reader even when an exception came after ExecuteReader, since the try block's
        ' own Close would have been skipped.
        If Not odrd1 Is Nothing Then
            If odrd1.IsClosed = False Then
                odrd1.Close()
            End If
        End If
        odrd1 = Nothing
        odao1 = Nothing
    End Function

    ''' <summary>
    ''' The code and name arrays are parallel: index i of one pairs with index i of the other, and
    ''' the loop bound comes from the code array, so both need the same length and order. Every
    ''' seeded kind is stored as not editable and not discarded.
    ''' </summary>
    Public Shared Function writeDefault전표종류() As Boolean
        Dim 기본전표종류() As String = {cls전표종류.입금, cls전표종류.출금, _
                                         cls전표종류.매입, cls전표종류.매출, cls전표종류.대체, cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체, cls전표종류.AS선출고, _
                                         cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁, cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.계좌이체, cls전표종류.자체소모, cls전표종류.정상품전환, cls전표종류.사업장입고, cls전표종류.사업장출고}
        Dim 기본전표종류명() As String = {cls전표종류명.입금, cls전표종류명.출금, _
                                           cls전표종류명.매입, cls전표종류명.매출, cls전표종류명.대체, cls전표종류명.AS입고, cls전표종류명.AS출고, cls전표종류명.AS교체, cls전표종류명.AS선출고, _
                                           cls전표종류명.데모수탁, cls전표종류명.데모위탁, cls전표종류명.판매수탁, cls전표종류명.판매위탁, cls전표종류명.재고조정, cls전표종류명.재고이동, cls전표종류명.계좌이체, cls전표종류명.자체소모, cls전표종류명.정상품전환, cls전표종류명.사업장입고, cls전표종류명.사업장출고}
        Dim bolSucceeded As Boolean
        bolSucceeded = True

        Dim odao1 As Odbc.OdbcCommand
        Try
            Dim i As Integer
            Dim strsql2 As String

            odao1 = DatabaseManager.g_odbcConnection.CreateCommand()
            strsql2 = "insert into " & cls전표종류.TBLNAME_전표종류 & " (전표종류,전표종류명,수정가능여부,폐기여부)" _
            & " values"
            ' An error stops the remaining inserts, but rows already inserted stay. The method
            ' then reports False after showing the error.
            For i = 0 To UBound(기본전표종류)
                odao1.CommandText = strsql2 & "('" & 기본전표종류(i) & "','" & 기본전표종류명(i) & "','N','N')"
                odao1.ExecuteNonQuery()
            Next
            odao1.Dispose()
        Catch ex As Exception
            bolSucceeded = False
            MsgBox(ex.ToString, vbCritical)
        End Try
        odao1 = Nothing

        writeDefault전표종류 = bolSucceeded
    End Function

    ''' <summary>
    ''' The combo is cleared and refilled on every attempt, so a retry does not leave duplicate
    ''' items.
    ''' </summary>
    Public Shared Function load전표종류(ByVal scrid As String, ByRef cb As ComboBox) As Boolean
        Dim 실행횟수 As Integer
        Dim bolSucceeded As Boolean = True
        Dim odao1 As Odbc.OdbcCommand
        Dim odrd1 As Odbc.OdbcDataReader
        Dim strSql As String

        Dim 화면표시값, 전표종류명 As String

        실행횟수 = 0
        Do While True
            Try
                Call DatabaseManager.setodbcCmd(odao1, odrd1)

                cb.Items.Clear()
                ' The first item is always the "all" entry with code 0, placed before the database
                ' rows.
                cb.Items.Add("전체=0")
                strSql = "select * from " & cls전표종류.TBLNAME_전표종류 & " where 폐기여부='N' order by 전표종류"
                odao1.CommandText = strSql
                odrd1 = odao1.ExecuteReader()

                ' When no active kind exists, the defaults are seeded and the same query runs
                ' again. The seeding result is ignored, so if seeding fails the combo holds only
                ' the "전체=0" entry.
                If odrd1.HasRows Then
                Else
                    odrd1.Close()
                    Call writeDefault전표종류()
                    odao1.CommandText = strSql
                    odrd1 = odao1.ExecuteReader()

                End If

                If odrd1.HasRows = True Then
                    While odrd1.Read()
                        전표종류명 = cls공통.checknull(odrd1.GetValue(odrd1.GetOrdinal("전표종류명")), "S")
                        화면표시값 = cls공통.checknull(odrd1.GetValue(odrd1.GetOrdinal("전표종류")), "S")

                        ' Each item is stored as "name=code", the same format as the first entry.
                        cb.Items.Add(전표종류명 & "=" & 화면표시값)
                    End While
                End If

                odrd1.Close()
                odao1.Dispose()

            Catch ex As odbc.OdbcException
                Call DatabaseManager.resetodbcCmd(odao1, odrd1)
                bolSucceeded = False
                실행횟수 = 실행횟수 + 1
                If 실행횟수 > 3 Then
                    Call Common.disErrMsg(scrid, "load전표종류(): 네트웍 관련 또는 DB 관련 오류가 발생되었습니다.", ex, 0)
                    Exit Do
                End If
                ' A retry needs checkDB도소매관리 to return True. The flag is then reset and control
                ' jumps to contiLBL, just before Loop, so Do While True runs the whole load again.
                If DatabaseManager.checkDB도소매관리(scrid) = False Then
                    Exit Do
                Else
                    bolSucceeded = True
                    GoTo contiLBL
                End If
            Catch ex As Exception
                bolSucceeded = False
                Call DatabaseManager.resetodbcCmd(odao1, odrd1)
                Call Common.disErrMsg(scrid, "load전표종류(): 오류가 발생되었습니다.", ex, 0)
            End Try
            ' A pass without an ODBC error leaves the loop after one run.
            Exit Do
contiLBL:
        Loop

        ' Runs on every exit from the loop, including after the catch blocks have already released
        ' the command and reader.
        Call DatabaseManager.resetodbcCmd(odao1, odrd1)
        load전표종류 = bolSucceeded
    End Function
End Class
