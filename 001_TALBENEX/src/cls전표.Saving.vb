' Saves, reloads and checks slip (전표) rows in the slip table over the shared ODBC connection.
' write전표레코드 is the main path: it validates the object, gets a new slip number when none is set,
' and probes for a row with the same trade date and slip number. It then inserts or updates that
' row, reads back the database ID after an insert, and retries on ODBC errors. getID전표 and 무결성검사
' re-read a stored row by the same date-and-number key, and get카드수수료집계 totals card fees over a
' date range. Two bulk routines rewrite warehouse numbers and delete ledger rows for matched batch
' purchase/sales pairs.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Imports VB = Microsoft.VisualBasic


Partial Public Class cls전표

    ''' <summary>
    ''' The order of these columns must match, one for one, the order of the values built in the
    ''' insert of write전표레코드. The list has 34 columns, and the values list holds 34 entries before
    ''' the optional columns are appended.
    ''' </summary>
    Public Const 전표레코드필드 As String = "거래일자,전표번호,전표종류,이전거래일자,이전전표번호,이전전표종류,거래처코드,지불방법" &
                                    ",계정코드,적요" &
                                    ",매출원가,공급가액,부가세,합계금액,운반비" &
                                    ",외상금액,상대계정코드,상대계정금액" &
                                    ",현금금액,은행금액,계좌번호" &
                                    ",카드거래종류,카드금액,카드구분,카드번호,카드수수료율,카드수수료" &
                                    ",어음금액,어음번호" &
                                    ",부가세율,비고" &
                                    ",등록일자,등록자" &
                                    ",폐기여부"

    ''' <summary>
    ''' Members are numbered from 0 in declaration order, so COUNT equals 22, the number of members
    ''' above it. Inserting a member shifts the value of every member after it.
    ''' </summary>
    Enum COL_LIST_견적서
        명세서출력여부
        계산서출력여부
        관련전표종류
        등록일자
        등록자
        수정일자
        수정자

        거래일자
        전표번호
        거래처코드
        전표종류

        적요

        공급가액
        세액
        합계금액
        비고 '20170307

        내부전달사항
        매출손익
        계정코드 '2018-06-19

        고객담당자 '2018-06-19

        폐기여부

        ID

        COUNT
    End Enum

    ''' <summary>
    ''' Returns True when the row was written. It returns False when an ODBC error occurs and
    ''' checkDB도소매관리 then reports False. It throws on a duplicate add, on any non-ODBC error and on
    ''' the fourth ODBC failure. Because 전표 is ByRef, its 전표번호, 등록일자, 최종수정일자, 등록자 or 최종수정자 and ID
    ''' are written back to the caller's object.
    ''' </summary>
    Public Function write전표레코드(ByVal scrid As String, ByRef 전표 As cls전표, ByVal strMethod As String) As Boolean
        Dim bResult As Boolean = True
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Dim ncount As Integer = 0
        Dim str쿼리문 As String
        Dim b신규기록여부 As Boolean
        Dim str거래일자, str이전거래일자, str등록일자, str최종수정일자, str로그 As String
        Dim log As String = ""
        Dim strLogAction As String

        ' Builds a table-name prefix. For example, DB명 "SHOP" with owner "dbo" gives "SHOP.dbo.",
        ' which is put before TBLNAME_전표. The same prefix is passed to get신규전표번호 and to the event
        ' log.
        If 전표.DB명 <> "" Then
            log = 전표.DB명
            If 전표.DB소유자 <> "" Then log = log & "." & 전표.DB소유자
            log = log & "."
        End If

        ' Each pass repeats the whole sequence, including validation and the existence probe, and
        ' Exit While leaves after a successful write. A slip number assigned in an earlier pass is
        ' kept, so a retry does not request another one.
        While True
            Try
                Call DatabaseManager.setodbcCmd(cmd, dr)

                ' Runs inside the Try, so any exception it raises reaches the general handler and
                ' is rethrown as a plain Exception.
                Call 전표.데이터검사()

                ' A slip number of 0 means the object has no number yet. In that case the next
                ' number for its trade date is fetched before anything is saved.
                If 전표.전표번호 = 0 Then
                    전표.전표번호 = get신규전표번호(scrid, 전표.거래일자, log)
                    If 전표.전표번호 = 0 Then
                        bResult = False
                        Throw New Exception(scrid & ": 신규 전표번호를 구하지 못했습니다." & vbNewLine &
                                            "다시 시도하여주십시오!")
                    End If
                End If

                '로그기록
                If g_작업환경.b로그기록여부_전표상세 Then
                    ' The log text is prepared before the write, and " 성공." or " 실패." is appended
                    ' after the loop ends.
                    str로그 = clsName & strMethod & "[" &
                                전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & 전표.전표번호 & ", " & 전표.거래처명 & "(" & 전표.거래처코드 & ")" & "]"
                End If

                전표.등록일자 = DateTime.Now
                전표.최종수정일자 = DateTime.Now

                str거래일자 = DatabaseManager.DATE_QT & 전표.거래일자.ToShortDateString & DatabaseManager.DATE_QT
                str이전거래일자 = getStrDate(전표.이전거래일자, True)
                ' The "u" format gives a sortable "yyyy-MM-dd HH:mm:ssZ" text. The trailing Z is
                ' removed so the value is stored as a local time without a UTC marker.
                str등록일자 = DatabaseManager.DATE_QT & 전표.등록일자.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                str최종수정일자 = DatabaseManager.DATE_QT & 전표.최종수정일자.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT

                ' A year of 1 is the DateTime default, meaning no previous date was set. The
                ' previous trade date then falls back to the slip's own trade date.
                If 전표.이전거래일자.Year = 1 Then str이전거래일자 = getStrDate(전표.거래일자, True)
                If 전표.등록일자.Year = 1 Then str등록일자 = getStrDate(DateTime.Now, True)
                If 전표.최종수정일자.Year = 1 Then str최종수정일자 = getStrDate(DateTime.Now, True)

                ' Trade date plus slip number act as the row key here and in every later query of
                ' this method.
                str쿼리문 = "select * from " & log & TBLNAME_전표 & " where 거래일자=" & str거래일자 &
                                " and 전표번호=" & 전표.전표번호
                cmd.CommandText = str쿼리문
                dr = cmd.ExecuteReader()

                '전표 존재유무 확인
                b신규기록여부 = True
                If dr.HasRows Then
                    b신규기록여부 = False
                End If
                dr.Close()

                ' The probe binds no parameters. Clearing here guarantees the insert or update
                ' below starts with an empty list, because each ? is bound purely by the order in
                ' which values are added.
                cmd.Parameters.Clear()

                ' Only an explicit add request rejects an existing row. Any other strMethod
                ' inserts when no row exists and updates when one does.
                If strMethod = cls기록종류.추가 And b신규기록여부 = False Then
                    bResult = False
                    Throw New Exception("추가할 자료가 이미 존재합니다." & vbNewLine & vbNewLine &
                                        "거래일자[" & getStrDate(전표.거래일자, True) & vbNewLine &
                                        "전표번호[" & CStr(전표.전표번호) & "]를 확인하여 주십시오.")
                ElseIf b신규기록여부 = True Then
                    전표.등록자 = g_str직원아이디

                    ' Optional columns are appended in a fixed order that the values part below
                    ' repeats exactly. This order is: 최종수정일자/최종수정자 (only when a modifier is set),
                    ' 내부전달사항, 고객담당자, 운반비부담 (when that flag is on), the two print flags, both
                    ' warehouse numbers, 타사업장전표번호, and 미처리여부 (when that flag is on).
                    str쿼리문 = "insert into " & log & TBLNAME_전표 & " (" & 전표레코드필드
                    If 전표.최종수정자 <> "" Then str쿼리문 = str쿼리문 & ", 최종수정일자, 최종수정자"
                    str쿼리문 = str쿼리문 & ", 내부전달사항"
                    str쿼리문 = str쿼리문 & ", 고객담당자"
                    If g_작업환경.패치_전표_운반비부담 Then
                        str쿼리문 = str쿼리문 & ", 운반비부담"
                    End If
                    str쿼리문 = str쿼리문 & ",명세서출력여부,계산서출력여부"
                    str쿼리문 = str쿼리문 & ",창고번호,창고번호2"
                    str쿼리문 = str쿼리문 & ",타사업장전표번호"
                    If g_작업환경.패치_전표_미처리여부 Then
                        str쿼리문 = str쿼리문 & ", 미처리여부"
                    End If
                    str쿼리문 = str쿼리문 & ")"

                    ' Numbers and dates are written inline, while text fields use ? placeholders.
                    ' The final 'N' fills 폐기여부, so a new row is always stored as not discarded,
                    ' whatever the object holds.
                    str쿼리문 = str쿼리문 &
                                    "  values(" &
                                                str거래일자 &
                                        "," & 전표.전표번호 &
                                        ",?" &
                                        "," & str이전거래일자 &
                                        "," & 전표.이전전표번호 &
                                        ",?" &
                                        ",?" &
                                        "," & 전표.지불방법 &
                                        ",?" &
                                        ",?" &
                                        "," & 전표.매출원가 &
                                        "," & 전표.공급가액 &
                                        "," & 전표.부가세 &
                                        "," & 전표.합계금액 &
                                        "," & 전표.운반비 &
                                        "," & 전표.외상금액 &
                                        ",?" &
                                        "," & 전표.상대계정금액 &
                                        "," & 전표.현금금액 &
                                        "," & 전표.은행금액 &
                                        ",?" &
                                        ",?" &
                                        "," & 전표.카드금액 &
                                        ",?" &
                                        ",?" &
                                        "," & 전표.카드수수료율 &
                                        "," & 전표.카드수수료 &
                                        "," & 전표.어음금액 &
                                        ",?" &
                                        "," & 전표.부가세율 &
                                        ",?" &
                                            "," & str등록일자 &
                                        ",?" &
                                        ",'N'"
                    ' These thirteen values bind the thirteen ? in the values list above, from
                    ' left to right. Reordering any of them would shift every later text field
                    ' into the wrong column.
                    addStrParam(cmd, 전표.전표종류)
                    addStrParam(cmd, 전표.이전전표종류)
                    addStrParam(cmd, 전표.거래처코드)
                    addStrParam(cmd, 전표.계정코드)
                    addStrParam(cmd, 전표.적요)
                    addStrParam(cmd, 전표.상대계정코드)
                    addStrParam(cmd, 전표.계좌번호)
                    addStrParam(cmd, 전표.카드거래종류)
                    addStrParam(cmd, 전표.카드구분)
                    addStrParam(cmd, 전표.카드번호)
                    addStrParam(cmd, 전표.어음번호)
                    addStrParam(cmd, 전표.비고)
                    addStrParam(cmd, 전표.등록자)
                    ' The column and its value are added under the same condition as in the column
                    ' list, which keeps the column and value counts equal.
                    If 전표.최종수정자 <> "" Then
                        str쿼리문 = str쿼리문 & "," & str최종수정일자 & ",?"
                        addStrParam(cmd, 전표.최종수정자)
                    End If
                    str쿼리문 = str쿼리문 & ",?"
                    addStrParam(cmd, 전표.내부전달사항)
                    str쿼리문 = str쿼리문 & ",?"
                    addStrParam(cmd, 전표.고객담당자)
                    If g_작업환경.패치_전표_운반비부담 Then
                        str쿼리문 = str쿼리문 & ",?"
                        addStrParam(cmd, 전표.운반비부담)
                    End If
                    ' The two print flags are always stored as 'N' on insert. Only an update
                    ' writes the object's own values for them.
                    str쿼리문 = str쿼리문 & ",'N', 'N'"
                    str쿼리문 = str쿼리문 & "," & 전표.창고번호 & "," & 전표.창고번호2
                    str쿼리문 = str쿼리문 & "," & 전표.타사업장전표번호
                    If g_작업환경.패치_전표_미처리여부 Then
                        str쿼리문 = str쿼리문 & ",?"
                        addStrParam(cmd, 전표.미처리여부)
                    End If
                    str쿼리문 = str쿼리문 & ")"
                    cmd.CommandText = str쿼리문

                    strLogAction = "자료추가"
                Else
                    전표.최종수정자 = g_str직원아이디

                    ' The update rewrites every field except the key, 등록일자 and 등록자. This preserves
                    ' who created the row and when, while 최종수정자 is set to the current user.
                    str쿼리문 = "update " & log & TBLNAME_전표
                    str쿼리문 = str쿼리문 & " set "
                    str쿼리문 = str쿼리문 & " 전표종류=?"
                    addStrParam(cmd, 전표.전표종류)
                    str쿼리문 = str쿼리문 & ",이전거래일자=" & str이전거래일자
                    str쿼리문 = str쿼리문 & ",이전전표번호=" & 전표.이전전표번호
                    str쿼리문 = str쿼리문 & ",이전전표종류=?"
                    addStrParam(cmd, 전표.이전전표종류)
                    str쿼리문 = str쿼리문 & ",거래처코드=?"
                    addStrParam(cmd, 전표.거래처코드)
                    str쿼리문 = str쿼리문 & ",지불방법=" & 전표.지불방법
                    str쿼리문 = str쿼리문 & ",계정코드=?"
                    addStrParam(cmd, 전표.계정코드)
                    str쿼리문 = str쿼리문 & ",적요=?"
                    addStrParam(cmd, 전표.적요)

                    str쿼리문 = str쿼리문 & ",매출원가=" & 전표.매출원가
                    str쿼리문 = str쿼리문 & ",공급가액=" & 전표.공급가액
                    str쿼리문 = str쿼리문 & ",부가세=" & 전표.부가세
                    str쿼리문 = str쿼리문 & ",합계금액=" & 전표.합계금액
                    ' 운반비부담 is placed before 운반비 here, unlike in the insert. The order is harmless
                    ' because each ? is bound right after it is appended.
                    If g_작업환경.패치_전표_운반비부담 Then
                        str쿼리문 = str쿼리문 & ",운반비부담=?"
                        addStrParam(cmd, 전표.운반비부담)
                    End If
                    str쿼리문 = str쿼리문 & ",운반비=" & 전표.운반비
                    str쿼리문 = str쿼리문 & ",외상금액=" & 전표.외상금액
                    str쿼리문 = str쿼리문 & ",상대계정코드=?"
                    addStrParam(cmd, 전표.상대계정코드)
                    str쿼리문 = str쿼리문 & ",상대계정금액=" & 전표.상대계정금액
                    str쿼리문 = str쿼리문 & ",현금금액=" & 전표.현금금액
                    str쿼리문 = str쿼리문 & ",은행금액=" & 전표.은행금액
                    str쿼리문 = str쿼리문 & ",계좌번호=?"
                    addStrParam(cmd, 전표.계좌번호)
                    str쿼리문 = str쿼리문 & ",카드거래종류=?"
                    addStrParam(cmd, 전표.카드거래종류)
                    str쿼리문 = str쿼리문 & ",카드금액=" & 전표.카드금액
                    str쿼리문 = str쿼리문 & ",카드구분=?"
                    addStrParam(cmd, 전표.카드구분)
                    str쿼리문 = str쿼리문 & ",카드번호=?"
                    addStrParam(cmd, 전표.카드번호)
                    str쿼리문 = str쿼리문 & ",카드수수료율=" & 전표.카드수수료율
                    str쿼리문 = str쿼리문 & ",카드수수료=" & 전표.카드수수료
                    str쿼리문 = str쿼리문 & ",어음금액=" & 전표.어음금액
                    str쿼리문 = str쿼리문 & ",어음번호=?"
                    addStrParam(cmd, 전표.어음번호)
                    str쿼리문 = str쿼리문 & ",부가세율=" & 전표.부가세율
                    str쿼리문 = str쿼리문 & ",비고=?"
                    addStrParam(cmd, 전표.비고)
                    str쿼리문 = str쿼리문 & ",최종수정일자=" & str최종수정일자
                    str쿼리문 = str쿼리문 & ",최종수정자=?"
                    addStrParam(cmd, 전표.최종수정자)
                    ' Unlike the insert, the update takes 폐기여부 from the object, so discarding an
                    ' existing slip is saved through this path.
                    str쿼리문 = str쿼리문 & ",폐기여부=?"
                    addStrParam(cmd, 전표.폐기여부)
                    str쿼리문 = str쿼리문 & ",내부전달사항=?"
                    addStrParam(cmd, 전표.내부전달사항)
                    str쿼리문 = str쿼리문 & ",고객담당자=?"
                    addStrParam(cmd, 전표.고객담당자)
                    str쿼리문 = str쿼리문 & ",명세서출력여부=?"
                    addStrParam(cmd, 전표.명세서출력여부)
                    str쿼리문 = str쿼리문 & ",계산서출력여부=?"
                    addStrParam(cmd, 전표.계산서출력여부)
                    str쿼리문 = str쿼리문 & ",창고번호=" & 전표.창고번호
                    str쿼리문 = str쿼리문 & ",창고번호2=" & 전표.창고번호2
                    str쿼리문 = str쿼리문 & ",타사업장전표번호=" & 전표.타사업장전표번호
                    If g_작업환경.패치_전표_미처리여부 Then
                        str쿼리문 = str쿼리문 & ",미처리여부=?"
                        addStrParam(cmd, 전표.미처리여부)
                    End If
                    str쿼리문 = str쿼리문 & " where 거래일자=" & str거래일자
                    str쿼리문 = str쿼리문 & " and 전표번호=" & 전표.전표번호
                    cmd.CommandText = str쿼리문

                    If g_작업환경.b로그기록여부_전표상세 Then
                        strLogAction = "자료갱신"
                    End If
                End If

                ' Runs either the insert or the update, whichever was built. The parameters are
                ' then cleared so the ID lookup that follows runs without leftover bindings.
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()

                '새로운 ID값을 얻어온다.
                If b신규기록여부 = True Then
                    ' The insert does not supply ID, so the value the database gave the new row is
                    ' read back into 전표.ID by the same date-and-number key.
                    str쿼리문 = "select ID from " & log & TBLNAME_전표
                    str쿼리문 = str쿼리문 & " where 거래일자=" & str거래일자
                    str쿼리문 = str쿼리문 & " and 전표번호=" & 전표.전표번호
                    cmd.CommandText = str쿼리문
                    dr = cmd.ExecuteReader()
                    If dr.HasRows Then
                        dr.Read()
                        전표.ID = CInt(checknull(dr.GetValue(dr.GetOrdinal("ID")), "N"))
                    End If
                    dr.Close()
                End If

                Exit While
            Catch excDB As OdbcException
                ' Captures the failing SQL text before the command is reset, so it can be attached
                ' to the final exception.
                If cmd Is Nothing = False Then str쿼리문 = cmd.CommandText

                Call DatabaseManager.resetodbcCmd(cmd, dr)

                bResult = False
                ncount = ncount + 1
                ' The counter rises once per ODBC failure. The first three failures ask
                ' checkDB도소매관리 whether to retry, and a False answer ends the loop with a False
                ' result. The fourth failure throws with the error and the SQL text.
                If ncount > 3 Then
                    Throw New Exception(excDB.ToString & vbCrLf & str쿼리문)
                Else
                    If checkDB도소매관리(scrid) = False Then
                        Exit While
                    Else
                        bResult = True
                    End If
                End If
            Catch exc As Exception
                ' Non-ODBC errors are not retried. The command is released and the error is
                ' rethrown as text.
                bResult = False

                Call DatabaseManager.resetodbcCmd(cmd, dr)

                Throw New Exception(exc.ToString)
            End Try
        End While

        ' Releases the command after both a success and a retry loop that gave up.
        Call DatabaseManager.resetodbcCmd(cmd, dr)

        ' When detailed logging is on, one event record is written for both outcomes. On an
        ' insert, strLogAction is "자료추가", and on an update it is "자료갱신".
        If g_작업환경.b로그기록여부_전표상세 Then
            If bResult = True Then
                str로그 = str로그 & " 성공."
            Else
                str로그 = str로그 & " 실패."
            End If
            Call cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, str로그, strLogAction, "1", log, 0)
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' ODBC binds ? placeholders by position, so the "?" name is only a label. A Nothing value is
    ''' stored as an empty string rather than as a null.
    ''' </summary>
    Private Shared Sub addStrParam(ByVal cmd As OdbcCommand, ByVal value As String)
        cmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub

    ''' <summary>
    ''' Fills 전표.ID from the stored row with the same trade date and slip number, and leaves ID
    ''' unchanged when no row matches. Errors are shown in a message box and return False rather
    ''' than being thrown.
    ''' </summary>
    Public Function getID전표(ByRef 전표 As cls전표) As Boolean
        Dim bResult As Boolean = True
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Dim str거래일자, str쿼리문 As String

        Try
            str거래일자 = DatabaseManager.DATE_QT & 전표.거래일자.ToShortDateString & DatabaseManager.DATE_QT

            ' Uses the shared connection directly and queries the table without the DB-name prefix
            ' that write전표레코드 can use.
            cmd = DatabaseManager.g_odbcConnection.CreateCommand
            With cmd
                .CommandText = "select ID from " & TBLNAME_전표 & " where 거래일자=" & str거래일자 &
                                " and 전표번호=" & 전표.전표번호
                dr = .ExecuteReader()
            End With
            If dr.HasRows Then
                dr.Read()
                전표.ID = CInt(checknull(dr.GetValue(dr.GetOrdinal("ID")), "N"))
            End If
            dr.Close()
            cmd.Dispose()
        Catch excDB As Exception
            MsgBox(excDB.ToString, MsgBoxStyle.Critical)
            bResult = False
        End Try

        ' Closes the reader if an exception left it open, so it does not keep the shared
        ' connection busy.
        If dr Is Nothing = False Then
            If dr.IsClosed = False Then dr.Close()
        End If

        dr = Nothing

        cmd = Nothing

        Return bResult
    End Function

    ''' <summary>
    ''' Compares this object with the stored row that has the same trade date and slip number. It
    ''' returns False when any of the seven compared fields differs: type, customer code, and the
    ''' total, credit, cash, bank and card amounts.
    ''' </summary>
    Public Function 무결성검사() As Boolean
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Dim bResult As Boolean
        Dim str쿼리문, str거래일자 As String
        ' Starts as a freshly constructed slip. When no row matches, the comparison below runs
        ' against the defaults this constructor sets.
        Dim 저장전표 As New cls전표("")

        bResult = True

        Try
            Call DatabaseManager.setodbcCmd(cmd, dr)

            str쿼리문 = " select * from " & TBLNAME_전표 & " 전표"
            Dim dt거래일자 As DateTime
            str쿼리문 = str쿼리문 & " where 전표.거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString & DatabaseManager.DATE_QT
            str쿼리문 = str쿼리문 & " and 전표.전표번호=" & 전표번호
            cmd.CommandText = str쿼리문
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                dr.Read()
                저장전표.ID = CInt(cls공통.checknull(dr.GetValue(dr.GetOrdinal("id")), "S"))
                str거래일자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("거래일자")), "S")
                If str거래일자 <> "" Then
                    dt거래일자 = DateTime.Parse(str거래일자)
                    If dt거래일자.Year <> 1 Then
                        저장전표.거래일자 = DateTime.Parse(str거래일자)
                    Else
                        저장전표.거래일자 = DateTime.MinValue
                    End If
                Else
                    저장전표.거래일자 = DateTime.MinValue
                End If
                저장전표.전표번호 = CInt(cls공통.checknull(dr.GetValue(dr.GetOrdinal("전표번호")), "N"))
                저장전표.전표종류 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("전표종류")), "S")
                저장전표.거래처코드 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("거래처코드")), "S")
                저장전표.합계금액 = CDbl(cls공통.checknull(dr.GetValue(dr.GetOrdinal("합계금액")), "D"))
                저장전표.외상금액 = CDbl(cls공통.checknull(dr.GetValue(dr.GetOrdinal("외상금액")), "D"))
                저장전표.현금금액 = CDbl(cls공통.checknull(dr.GetValue(dr.GetOrdinal("현금금액")), "D"))
                저장전표.은행금액 = CDbl(cls공통.checknull(dr.GetValue(dr.GetOrdinal("은행금액")), "D"))
                저장전표.카드금액 = CDbl(cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드금액")), "D"))
            End If
            dr.Close()

            ' Amounts are Doubles compared with exact equality, so any stored value that differs
            ' from the object's value counts as a mismatch.
            If Not (전표종류 = 저장전표.전표종류) Or Not (거래처코드 = 저장전표.거래처코드) Or
                Not (합계금액 = 저장전표.합계금액) Or Not (외상금액 = 저장전표.외상금액) Or
                Not (현금금액 = 저장전표.현금금액) Or Not (은행금액 = 저장전표.은행금액) Or
                Not (카드금액 = 저장전표.카드금액) Then
                bResult = False
                ' Skips the assignment of True. The command is still released after the Try block.
                Exit Try
            End If

            bResult = True
        Catch exc As Exception
            bResult = False
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(exc.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, dr)

        Return bResult
    End Function

    ''' <summary>
    ''' Returns the total fee in d카드수수료합계, which is reset to 0 before the query, so a failure never
    ''' leaves a stale value. Errors are rethrown after the command is released.
    ''' </summary>
    Public Function get카드수수료집계(ByVal dt시작일자 As DateTime, ByVal dt종료일자 As DateTime,
                                       ByRef d카드수수료합계 As Double) As Boolean
        Dim bResult As Boolean = True
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Dim str쿼리문 As String

        Try
            d카드수수료합계 = 0.0
            setodbcCmd(cmd, dr)
            ' The fee rate is stored as a percentage. For example, a 카드금액 of 100000 at a 카드수수료율 of
            ' 2.5 adds 2500 to the total.
            str쿼리문 = "SELECT SUM(카드금액*카드수수료율/100) AS 카드수수료합계 FROM " & TBLNAME_전표
            str쿼리문 = str쿼리문 & " WHERE 거래일자 >= " & getStrDate(dt시작일자, True)
            str쿼리문 = str쿼리문 & " AND 거래일자 <= " & getStrDate(dt종료일자, True)
            ' Only sales and AS pre-shipment slips that have a card amount and are not discarded
            ' are summed.
            str쿼리문 = str쿼리문 & " AND (전표종류='" & cls전표종류.매출 & "' OR 전표종류='" & cls전표종류.AS선출고 & "')"
            str쿼리문 = str쿼리문 & " AND 카드금액 <> 0"
            str쿼리문 = str쿼리문 & " AND 폐기여부='N'"
            cmd.CommandText = str쿼리문
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                ' An aggregate with no matching rows still returns one row whose value is NULL.
                ' That value therefore goes through checknull before CDbl.
                d카드수수료합계 = CDbl(checknull(dr("카드수수료합계"), "D"))
            End If
            dr.Close()
        Catch exc As Exception
            bResult = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(exc.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)

        Return bResult
    End Function

    ''' <summary>
    ''' Reads 카드번호 as a ":"-separated value and takes the piece at index 0. get입금계좌개설번호 reads the
    ''' piece at index 1 of the same field.
    ''' </summary>
    Public Function get입금계좌은행코드() As String
        Dim str은행코드 As String = cls공통.getSplitValue(Me.카드번호, ":", 0)

        Return str은행코드
    End Function

    Public Function get입금계좌개설번호() As String
        Dim s개설번호 As String = cls공통.getSplitValue(Me.카드번호, ":", 1)

        Return s개설번호
    End Function

    ''' <summary>
    ''' Sets both 창고번호 and 창고번호2 to the given number. The existing comment below covers the refusal
    ''' case.
    ''' </summary>
    Public Function updateAll창고번호(n창고번호 As Integer) As Boolean
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Dim bResult As Boolean = True

        Try
            ' When refused, a notice is shown and False is returned with nothing changed.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                bResult = False
                Exit Try
            End If

            Call setodbcCmd(cmd, dr)
            ' The timeout is raised to 900 seconds because the statement touches the whole table.
            cmd.CommandTimeout = 900


            ' The statement has no where clause, so it changes every slip row in the table.
            Dim str쿼리문 = "UPDATE " & TBLNAME_전표
            str쿼리문 += " SET 창고번호=" & n창고번호
            str쿼리문 += " , 창고번호2=" & n창고번호

            cmd.CommandText = str쿼리문
            cmd.ExecuteNonQuery()
        Catch exc As Exception
            bResult = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(exc.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)

        Return bResult
    End Function

    ''' <summary>
    ''' Finds batch purchase slips (type '3') that have a matching batch sales slip (type '4'), then
    ''' deletes the account-ledger rows that carry the sales slip's date and number. When
    ''' g_canDoQuery refuses, a notice is shown and the result stays True.
    ''' </summary>
    Public Function 사용자매입_중복매출삭제()
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Dim bResult As Boolean = True

        Dim adapt = New System.Data.Odbc.OdbcDataAdapter
        Dim table As New System.Data.DataTable
        Dim row As DataRow

        Dim str쿼리문 As String
        Dim i As Integer
        Dim nCount As Integer


        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Try
            End If

            Call setodbcCmd(cmd, dr)
            cmd.CommandTimeout = 3600

            ' The inner queries keep only rows that are not discarded and whose 비고 starts with
            ' "일괄매입:" on the purchase side or "일괄매출:" on the sales side. The pairs are then joined
            ' on the same trade date and total.
            str쿼리문 = "select b.거래일자, b.전표번호 from(select * from 전표 "
            str쿼리문 = str쿼리문 & "where 전표종류='3' and 폐기여부='N' and 비고 like '일괄매입:%') a "
            str쿼리문 = str쿼리문 & "inner join (select * from 전표 "
            str쿼리문 = str쿼리문 & "    where 전표종류='4' and 폐기여부='N' "
            str쿼리문 = str쿼리문 & "    and 비고 like '일괄매출:%') b "
            str쿼리문 = str쿼리문 & "on a.거래일자=b.거래일자 "
            str쿼리문 = str쿼리문 & "and a.합계금액=b.합계금액 "
            ' The 적요 texts are compared from the fifth character onward, trimmed, with "에서" in the
            ' purchase text replaced by "에". A purchase text that reads "X에서 ..." therefore
            ' matches a sales text that reads "X에 ...".
            str쿼리문 = str쿼리문 & "where replace(ltrim(rtrim(substring(a.적요, 5, 200))), '에서', '에') "
            str쿼리문 = str쿼리문 & "=ltrim(rtrim(substring(b.적요, 5, 200))) "
            ' Also requires the sales 비고 to contain whatever follows the first "/" in the purchase
            ' 비고, trimmed.
            str쿼리문 = str쿼리문 & "and b.비고 like '%'+rtrim(ltrim(substring(a.비고, charindex('/', a.비고)+1 , 200)))+'%'"
            cmd.CommandText = str쿼리문

            adapt.SelectCommand = cmd
            adapt.Fill(table)

            nCount = table.Rows.Count


            i = 0
            ' Each matched pair is deleted in its own transaction. A failure rolls back only that
            ' pair, is not reported, and the loop continues with the next row.
            For i = 0 To nCount - 1
                row = table.Rows(i)

                beginTrans()
                Try
                    str쿼리문 = "delete from " & cls계정원장.TBLNAME_계정원장
                    ' The trade date is taken from the filled table and joined into the SQL as
                    ' text, so its written form follows the value's default string conversion.
                    str쿼리문 &= " where 거래일자='" & row("거래일자") & "'"
                    str쿼리문 &= " and 전표번호=" & row("전표번호")

                    cmd.CommandText = str쿼리문
                    cmd.ExecuteNonQuery()

                    commitTrans()
                Catch ex1 As Exception
                    rollbackTrans()
                End Try
            Next

        Catch exc As Exception
            bResult = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(exc.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)

        Return bResult
    End Function

End Class
