' Deletes, discards and renumbers vouchers and updates single columns of one voucher row, each row
' keyed by 거래일자 and 전표번호. The three delete routines remove dependent data through cls자동분개 first,
' then delete the voucher row, flag it discarded, or move it to a fresh number with copy전표to신규전표.
' When card deposit deletion is requested, they repeat this for the linked card deposit voucher
' found through cls카드내역. Each method builds an optional "DB.owner." prefix from DB명 and DB소유자,
' opens the command with DatabaseManager.setodbcCmd and always releases it with resetodbcCmd
' before returning or rethrowing.
Imports System.Data.Odbc
Partial Public Class cls전표

    ''' <summary>
    ''' Deletes this voucher and its dependent data, and optionally the card deposit voucher linked
    ''' to it. Cleanup runs in a fixed order: product data (skipped for 입금 and 출금), voucher data,
    ''' customer data, and the voucher row itself. Any step that returns False stops the sequence
    ''' and the function returns False. Steps that already ran are not undone here. Only the
    ''' instance fields are restored from clsBackup, on success, failure and exception alike, so the
    ''' caller's object still describes the voucher it started with.
    ''' </summary>
    Public Function delete전표2(ByVal scrid As String, ByVal b카드입금전표삭제 As Boolean, Optional ByVal b영구삭제 As Boolean = False) As Boolean
        Dim dt카드입금일자 As DateTime
        Dim bRet As Boolean = False
        Dim clsAuto As New cls자동분개
        Dim clsBackup As cls전표
        Dim n카드입금전표번호 As Integer
        Dim clsCard As New cls카드내역("")

        n카드입금전표번호 = 0
        clsBackup = New cls전표("")
        ' The snapshot is needed because the card branch below repoints 거래일자 and 전표번호 at another
        ' voucher and calls read레코드, which overwrites the fields.
        copyTo(clsBackup)
        clsAuto.DB명 = DB명
        clsAuto.DB소유자 = DB소유자
        clsCard.DB명 = DB명
        clsCard.DB소유자 = DB소유자

        Try
            Select Case 전표종류
                Case cls전표종류.매출, cls전표종류.입금, cls전표종류.AS출고
                    If 카드거래종류 = cls카드거래종류.거래 Then
                        With clsCard
                            ' The linked voucher is remembered only when a card record exists for
                            ' this date and number and has a nonzero ID and 관련전표번호. Otherwise
                            ' n카드입금전표번호 stays 0 and the second pass is skipped.
                            If .get레코드(거래일자, 전표번호) AndAlso (.ID <> 0 And .관련전표번호 <> 0) Then
                                dt카드입금일자 = .관련일자
                                n카드입금전표번호 = .관련전표번호
                            End If
                        End With
                    End If
            End Select

            Select Case 전표종류
                Case cls전표종류.입금, cls전표종류.출금
                Case Else
                    bRet = clsAuto.상품관련자료삭제(scrid, Me, b영구삭제)
                    If Not bRet Then Exit Try
            End Select

            bRet = clsAuto.전표관련자료삭제(scrid, Me, True)
            If Not bRet Then Exit Try

            bRet = clsAuto.거래처관련자료삭제(scrid, Me)
            If Not bRet Then Exit Try

            bRet = delete전표레코드(scrid, b영구삭제)
            If Not bRet Then Exit Try

            ' Second pass: load the card deposit voucher into this instance, then run the same
            ' voucher, customer and record deletion on it with the same b영구삭제 choice. Its product
            ' data is not touched.
            If b카드입금전표삭제 And n카드입금전표번호 <> 0 Then
                거래일자 = dt카드입금일자
                전표번호 = n카드입금전표번호
                bRet = read레코드()
                If Not bRet Then Exit Try

                bRet = clsAuto.전표관련자료삭제(scrid, Me, True)
                If Not bRet Then Exit Try

                bRet = clsAuto.거래처관련자료삭제(scrid, Me)
                If Not bRet Then Exit Try

                bRet = delete전표레코드(scrid, b영구삭제)
                If Not bRet Then Exit Try
            End If

            cls작업환경.bDataModified = True
            bRet = True
        Catch ex As Exception
            ' The exception is rethrown as a new Exception whose message is the full text of the
            ' original, so callers see the inner stack trace only as text.
            clsBackup.copyTo(Me)
            bRet = False
            Throw New Exception(ex.ToString())
        End Try

        clsBackup.copyTo(Me)
        Return bRet
    End Function

    ''' <summary>
    ''' Discards this voucher without deleting its row. After clearing product data (except for 입금,
    ''' 출금 and 대체), voucher data and customer data, it moves the row to a new number and flags it
    ''' 폐기여부='Y' through copy전표to신규전표. scrid here is the instance's own member, not a parameter. A
    ''' linked card deposit voucher, if requested and found, is deleted permanently rather than
    ''' discarded.
    ''' </summary>
    Public Function delete전표3(ByVal b카드입금전표삭제 As Boolean) As Boolean
        Dim dt카드입금일자 As DateTime
        Dim bRet As Boolean = False
        Dim clsAuto As New cls자동분개
        Dim clsBackup As cls전표
        Dim n카드입금전표번호 As Integer
        Dim clsCard As New cls카드내역("")

        n카드입금전표번호 = 0
        clsBackup = New cls전표("")
        copyTo(clsBackup)
        clsAuto.DB명 = DB명
        clsAuto.DB소유자 = DB소유자
        clsCard.DB명 = DB명
        clsCard.DB소유자 = DB소유자

        Try
            Select Case 전표종류
                Case cls전표종류.매출, cls전표종류.입금, cls전표종류.AS출고
                    If 카드거래종류 = cls카드거래종류.거래 Then
                        With clsCard
                            If .get레코드(거래일자, 전표번호) AndAlso (.ID <> 0 And .관련전표번호 <> 0) Then
                                dt카드입금일자 = .관련일자
                                n카드입금전표번호 = .관련전표번호
                            End If
                        End With
                    End If
            End Select

            Select Case 전표종류
                Case cls전표종류.입금, cls전표종류.출금, cls전표종류.대체
                Case Else
                    ' Product data is always removed in non-permanent mode here, whatever the
                    ' caller wants for the card voucher.
                    bRet = clsAuto.상품관련자료삭제(scrid, Me, False)
                    If Not bRet Then Exit Try
            End Select

            ' The card flag is passed straight through as the third argument, whereas delete전표2
            ' always passes True.
            bRet = clsAuto.전표관련자료삭제(scrid, Me, b카드입금전표삭제)
            If Not bRet Then Exit Try

            bRet = clsAuto.거래처관련자료삭제(scrid, Me)
            If Not bRet Then Exit Try

            bRet = copy전표to신규전표(False)
            If Not bRet Then Exit Try

            ' copy전표to신규전표 has just set 전표번호 to the new number. Copying the key into the backup
            ' makes the final restore leave this instance on the discarded, renumbered row instead
            ' of the number that no longer exists.
            clsBackup.거래일자 = 거래일자
            clsBackup.전표번호 = 전표번호

            If b카드입금전표삭제 And n카드입금전표번호 <> 0 Then
                거래일자 = dt카드입금일자
                전표번호 = n카드입금전표번호
                bRet = read레코드()
                If Not bRet Then Exit Try

                bRet = clsAuto.전표관련자료삭제(scrid, Me, True)
                If Not bRet Then Exit Try

                bRet = clsAuto.거래처관련자료삭제(scrid, Me)
                If Not bRet Then Exit Try

                ' True forces a hard delete of the linked card deposit voucher's row.
                bRet = delete전표레코드(scrid, True)
                If Not bRet Then Exit Try
            End If

            cls작업환경.bDataModified = True
            bRet = True
        Catch ex As Exception
            clsBackup.copyTo(Me)
            bRet = False
            Throw New Exception(ex.ToString())
        End Try

        clsBackup.copyTo(Me)
        Return bRet
    End Function

    ''' <summary>
    ''' Discards a 대체 voucher. It walks every line of the matching cls대체전표, removes customer data
    ''' per line, then removes the 대체 data once, and finally renumbers and flags the voucher and its
    ''' 대체 rows through copy전표to신규전표(True). Unlike the other deletes, only 거래일자 and 전표번호 are saved
    ''' and restored, not the whole object.
    ''' </summary>
    Public Function delete대체전표() As Boolean
        Dim bRet As Boolean = False
        Dim dtSave As DateTime
        Dim nSave As Integer
        Dim i As Integer
        Dim nCount As Integer
        Dim clsTransfer As cls대체전표
        Dim clsAuto As New cls자동분개
        Dim clsCard As New cls카드내역("")

        dtSave = 거래일자
        nSave = 전표번호
        clsTransfer = New cls대체전표(scrid)

        Try
            clsTransfer.거래일자 = 거래일자
            clsTransfer.전표번호 = 전표번호
            ' get자료개수 leaves the line count in 자료순서, which is read next. Lines are then numbered 1
            ' to nCount; with a count of 0 the loop does nothing and cleanup continues.
            bRet = clsTransfer.get자료개수()
            If Not bRet Then Exit Try

            nCount = clsTransfer.자료순서
            For i = 1 To nCount
                clsTransfer.자료순서 = i
                bRet = clsTransfer.read레코드()
                If Not bRet Then Exit Try

                bRet = clsAuto.거래처관련자료삭제(scrid, clsTransfer)
                If Not bRet Then Exit Try
            Next

            bRet = clsAuto.대체전표관련자료삭제(scrid, clsTransfer)
            If Not bRet Then Exit Try

            bRet = copy전표to신규전표(True)
            If Not bRet Then Exit Try

            ' Taking the new key into the saved values means the restore after End Try keeps the
            ' renumbered voucher. If an exception is raised before this point, the catch block
            ' puts back the original key.
            dtSave = 거래일자
            nSave = 전표번호

            cls작업환경.bDataModified = True
            bRet = True
        Catch ex As Exception
            거래일자 = dtSave
            전표번호 = nSave
            bRet = False
            Throw New Exception(ex.ToString())
        End Try

        거래일자 = dtSave
        전표번호 = nSave
        Return bRet
    End Function

    ''' <summary>
    ''' Moves the current voucher to a fresh number from get신규전표번호2 and marks it discarded. The same
    ''' renumbering is applied to its detail rows in 매입매출장, or in 대체전표 when b대체전표 is True. For
    ''' example, voucher 5 receiving new number 37 turns every matching row with 5 into 37 with
    ''' 폐기여부='Y', and the instance's 전표번호 becomes 37. A new number of 0 returns False before any SQL
    ''' runs.
    ''' </summary>
    Public Function copy전표to신규전표(Optional ByVal b대체전표 As Boolean = False) As Boolean
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim bRet As Boolean = True
        Dim n신규전표번호 As Integer = 0
        Dim strSQL As String
        Dim strDB As String = ""

        ' The prefix is "" without a DB name, "A." for DB명 "A", and "A.dbo." when DB소유자 is "dbo".
        ' It is prepended directly to the table name.
        If DB명 <> "" Then
            strDB = DB명
            If DB소유자 <> "" Then
                strDB = strDB & "." & DB소유자
            End If
            strDB &= "."
        End If

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            n신규전표번호 = get신규전표번호2(거래일자)
            If n신규전표번호 = 0 Then
                bRet = False
                Exit Try
            End If

            strSQL = "update " & strDB & TBLNAME_전표
            strSQL = strSQL & " set 전표번호=" & n신규전표번호
            strSQL &= "    , 폐기여부='Y'"
            strSQL = strSQL & " where 거래일자=" & cls공통.getStrDate(거래일자, True)
            strSQL = strSQL & " and 전표번호=" & 전표번호
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            ' The detail update must still filter on the old 전표번호. That is why the field is
            ' reassigned only after both statements have run.
            If Not b대체전표 Then
                strSQL = "update " & strDB & cls매입매출장.TBLNAME_매입매출장
                strSQL = strSQL & " set 전표번호=" & n신규전표번호
                strSQL &= "    , 폐기여부='Y'"
                strSQL = strSQL & " where 거래일자=" & cls공통.getStrDate(거래일자, True)
                strSQL = strSQL & " and 전표번호=" & 전표번호
                odbcCmd.CommandText = strSQL
                odbcCmd.ExecuteNonQuery()
            Else
                strSQL = "update " & strDB & cls대체전표.TBLNAME_대체전표
                strSQL = strSQL & " set 전표번호=" & n신규전표번호
                strSQL &= "    , 폐기여부='Y'"
                strSQL = strSQL & " where 거래일자=" & cls공통.getStrDate(거래일자, True)
                strSQL = strSQL & " and 전표번호=" & 전표번호
                odbcCmd.CommandText = strSQL
                odbcCmd.ExecuteNonQuery()
            End If

            전표번호 = n신규전표번호
        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString())
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bRet
    End Function

    ''' <summary>
    ''' Removes one voucher row. With b영구삭제 the row is deleted outright; otherwise it is kept and
    ''' stamped with 폐기여부='Y', the current time and the worker ID. The operation name in the log
    ''' (전표폐기 or 전표삭제) follows the same flag. The event log entry is written only when detailed
    ''' voucher logging is enabled, after the command has been released.
    ''' </summary>
    Public Function delete전표레코드(ByVal scrid As String, Optional ByVal b영구삭제 As Boolean = False) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim strSQL As String
        Dim strDB As String
        Dim str작업 As String = "전표폐기"

        strDB = ""
        If DB명 <> "" Then
            strDB = DB명
            If DB소유자 <> "" Then
                strDB = strDB & "." & DB소유자
            End If
            strDB &= "."
        End If

        If b영구삭제 Then
            str작업 = "전표삭제"
        End If

        Dim strLog As String, strEvent As String

        Try
            If Common.g_작업환경.b로그기록여부_전표상세 Then
                strEvent = "자료삭제"
                ' The log text is built before the delete, while 거래처명 and the other fields still
                ' describe the row being removed.
                strLog = str작업 & "[" & 전표종류명 & ", " & 거래일자.ToShortDateString() & ", " & 전표번호 & ", " & 거래처명 & "(" & 거래처코드 & ")]"
            End If

            DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            ' The command comes from a shared helper, so parameters are cleared before the
            ' positional "?" is bound and again afterwards, to avoid leaking into the next
            ' statement.
            odbcCmd.Parameters.Clear()
            If b영구삭제 Then
                strSQL = "delete from " & strDB & TBLNAME_전표 & " where 거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString() & DatabaseManager.DATE_QT & " and 전표번호=" & 전표번호
            Else
                strSQL = "update " & strDB & TBLNAME_전표
                strSQL &= " set 폐기여부='Y'"
                ' Format "u" gives "yyyy-MM-dd HH:mm:ssZ" without converting the time zone.
                ' Stripping the Z leaves a plain local timestamp literal between the DATE_QT
                ' quotes.
                strSQL = strSQL & ", 폐기일자=" & DatabaseManager.DATE_QT & Now.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strSQL = strSQL & ", 폐기자=?"
                ' ODBC binds "?" markers by position, so the name "@폐기자" is only a label. A
                ' Nothing worker ID is stored as an empty string.
                odbcCmd.Parameters.AddWithValue("@폐기자", If(Common.g_작업환경.작업자아이디, ""))
                strSQL = strSQL & " where 거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString() & DatabaseManager.DATE_QT
                strSQL = strSQL & " and 전표번호=" & 전표번호
            End If

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
            odbcCmd.Parameters.Clear()
        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString())
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)

        If Common.g_작업환경.b로그기록여부_전표상세 Then
            If bRet Then
                strLog &= " 성공."
            Else
                strLog &= " 실패."
            End If
            cls작업이벤트.write레코드(scrid, Common.g_작업환경.작업자아이디, strLog, strEvent, "1", strDB, 0)
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Writes the instance's 매출원가 value into its voucher row, with no recalculation.
    ''' </summary>
    Public Function update매출원가(ByVal scrid As String) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim strSQL As String
        Dim strDB As String = ""

        If DB명 <> "" Then
            strDB = DB명
            If DB소유자 <> "" Then
                strDB = strDB & "." & DB소유자
            End If
            strDB &= "."
        End If

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            strSQL = "update " & strDB & TBLNAME_전표
            strSQL = strSQL & " set 매출원가=" & 매출원가
            strSQL = strSQL & " where 거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString() & DatabaseManager.DATE_QT
            strSQL = strSQL & " and 전표번호=" & 전표번호
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString())
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bRet
    End Function

    ''' <summary>
    ''' Recomputes cost of sales for the voucher given by the arguments, not by the instance fields.
    ''' It sums 이전단가*수량 over its 매입매출장 lines and stores the total in the voucher row. When prices
    ''' include VAT, the sum is divided by (rate+100)/100. For example, a rate of 10 gives 1.1, so a
    ''' sum of 110000 is stored as 100000.
    ''' </summary>
    Public Function update매출원가with매입매출장(ByVal dt거래일자 As DateTime, ByVal n전표번호 As Integer) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand = Nothing
        Dim d부가세비율 As Double
        Dim odbcReader As OdbcDataReader = Nothing
        Dim strSQL As String
        Dim strDB As String = ""

        d부가세비율 = (Common.g_작업환경.d부가세율 + 100) / 100

        If DB명 <> "" Then
            strDB = DB명
            If DB소유자 <> "" Then
                strDB = strDB & "." & DB소유자
            End If
            strDB &= "."
        End If

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            Dim d매출원가 As Double = 0

            If Common.g_작업환경.b부가세포함단가 Then
                strSQL = "SELECT SUM(이전단가*수량)/" & d부가세비율 & " AS 매출원가"
            Else
                strSQL = "SELECT SUM(이전단가*수량) AS 매출원가"
            End If
            strSQL = strSQL & " FROM " & strDB & cls매입매출장.TBLNAME_매입매출장
            strSQL = strSQL & " WHERE 거래일자=" & cls공통.getStrDate(dt거래일자, True)
            strSQL = strSQL & " AND 전표번호=" & n전표번호
            odbcCmd.CommandText = strSQL
            odbcReader = odbcCmd.ExecuteReader()
            If odbcReader.Read() Then
                ' SUM returns NULL when the voucher has no lines; checknull with "D" converts that
                ' value before CDbl.
                d매출원가 = CDbl(cls공통.checknull(odbcReader("매출원가"), "D"))
            End If
            ' The reader must be closed before the same command object runs the UPDATE.
            odbcReader.Close()

            strSQL = "UPDATE " & strDB & TBLNAME_전표
            strSQL = strSQL & " SET 매출원가=" & d매출원가
            strSQL = strSQL & " WHERE 거래일자=" & cls공통.getStrDate(dt거래일자, True)
            strSQL = strSQL & " AND 전표번호=" & n전표번호
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString())
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bRet
    End Function

    ''' <summary>
    ''' Stores the statement-printed flag. The value is trimmed and upper-cased, so " y" becomes
    ''' "Y".
    ''' </summary>
    Public Function update명세서출력여부(ByVal strYN As String) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim strSQL As String
        Dim strDB As String = ""

        If DB명 <> "" Then
            strDB = DB명
            If DB소유자 <> "" Then
                strDB = strDB & "." & DB소유자
            End If
            strDB &= "."
        End If

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            strSQL = "update " & strDB & TBLNAME_전표
            strSQL = strSQL & " set 명세서출력여부=?"
            strSQL = strSQL & " where 거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString() & DatabaseManager.DATE_QT
            strSQL = strSQL & " and 전표번호=" & 전표번호
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@명세서출력여부", Trim(strYN).ToUpper())
            odbcCmd.ExecuteNonQuery()
            odbcCmd.Parameters.Clear()
        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString())
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bRet
    End Function

    ''' <summary>
    ''' Same as update명세서출력여부, but for the 계산서출력여부 column.
    ''' </summary>
    Public Function update계산서출력여부(ByVal strYN As String) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim strSQL As String
        Dim strDB As String = ""

        If DB명 <> "" Then
            strDB = DB명
            If DB소유자 <> "" Then
                strDB = strDB & "." & DB소유자
            End If
            strDB &= "."
        End If

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            strSQL = "update " & strDB & TBLNAME_전표
            strSQL = strSQL & " set 계산서출력여부=?"
            strSQL = strSQL & " where 거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString() & DatabaseManager.DATE_QT
            strSQL = strSQL & " and 전표번호=" & 전표번호
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@계산서출력여부", Trim(strYN).ToUpper())
            odbcCmd.ExecuteNonQuery()
            odbcCmd.Parameters.Clear()
        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString())
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bRet
    End Function

    ''' <summary>
    ''' Writes the remark column. An omitted or empty argument writes the instance's current 비고
    ''' instead, so this method cannot clear a remark while 비고 holds text.
    ''' </summary>
    Public Function update비고(Optional ByVal str비고 As String = "") As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim strSQL As String
        Dim strDB As String = ""

        If DB명 <> "" Then
            strDB = DB명
            If DB소유자 <> "" Then
                strDB = strDB & "." & DB소유자
            End If
            strDB &= "."
        End If

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            If str비고 = "" Then
                str비고 = 비고
            End If

            strSQL = "update " & strDB & TBLNAME_전표
            strSQL = strSQL & " set 비고=?"
            strSQL = strSQL & " where 거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString() & DatabaseManager.DATE_QT
            strSQL = strSQL & " and 전표번호=" & 전표번호
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@비고", If(str비고, ""))
            odbcCmd.ExecuteNonQuery()
            odbcCmd.Parameters.Clear()
        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString())
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bRet
    End Function

    ''' <summary>
    ''' Stores the voucher number at the other business site. The value is written as given, with no
    ''' check that it exists.
    ''' </summary>
    Public Function update타사업장전표번호(ByVal n타사업장전표번호 As Integer) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim strSQL As String
        Dim strDB As String = ""

        If DB명 <> "" Then
            strDB = DB명
            If DB소유자 <> "" Then
                strDB = strDB & "." & DB소유자
            End If
            strDB &= "."
        End If

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            strSQL = "update " & strDB & TBLNAME_전표
            strSQL = strSQL & " set 타사업장전표번호=" & n타사업장전표번호
            strSQL = strSQL & " where 거래일자=" & cls공통.getStrDate(거래일자, True)
            strSQL = strSQL & " and 전표번호=" & 전표번호
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString())
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bRet
    End Function

    ''' <summary>
    ''' Writes this voucher's link to a related voucher from 관련일자 and 관련전표번호. 관련전표종류 is included
    ''' only when bUpdate매출여부 is True, so in that case the single "?" marker and its one parameter
    ''' are added together.
    ''' </summary>
    Public Function update관련전표번호(ByVal bUpdate매출여부 As Boolean) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim strSQL As String
        Dim strDB As String = ""

        If DB명 <> "" Then
            strDB = DB명
            If DB소유자 <> "" Then
                strDB = strDB & "." & DB소유자
            End If
            strDB &= "."
        End If

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            odbcCmd.Parameters.Clear()
            strSQL = "update " & strDB & TBLNAME_전표
            strSQL = strSQL & " set 관련일자=" & cls공통.getStrDate(관련일자, True)
            strSQL = strSQL & ", 관련전표번호=" & 관련전표번호
            If bUpdate매출여부 Then
                strSQL = strSQL & ", 관련전표종류=?"
                odbcCmd.Parameters.AddWithValue("@관련전표종류", If(관련전표종류, ""))
            End If
            strSQL = strSQL & " where 거래일자=" & cls공통.getStrDate(거래일자, True)
            strSQL = strSQL & " and 전표번호=" & 전표번호
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
            odbcCmd.Parameters.Clear()
        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString())
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bRet
    End Function

    ''' <summary>
    ''' Loads 매출이익 as the sum of 공급가액-매출원가 over non-discarded 매입 and 매출 rows. Scope is chosen by
    ''' str구분: "월" covers the whole month of 거래일자, "일" covers that day, and clsName covers this
    ''' voucher alone. Any other value leaves 매출이익 at 0 and still returns True. The table name has
    ''' no DB prefix here, so the query runs against the connection's default database.
    ''' </summary>
    Public Function get매출이익(ByVal str구분 As String) As Boolean
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim bRet As Boolean = True
        Dim strWhere As String
        Dim dt시작일 As DateTime, dt종료일 As DateTime

        Try
            매출이익 = 0
            DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            strWhere = "'"
            Select Case str구분
                Case "월"
                    ' The month end comes from DaysInMonth, so February of a leap year ends on day
                    ' 29.
                    dt시작일 = DateTime.Parse(Format(거래일자.Year, "0000") & "-" & Format(거래일자.Month, "00") & "-01")
                    dt종료일 = DateTime.Parse(Format(거래일자.Year, "0000") & "-" & Format(거래일자.Month, "00") & "-" & Format(DateTime.DaysInMonth(거래일자.Year, 거래일자.Month), "00"))
                    strWhere = " where 거래일자 >=" & DatabaseManager.DATE_QT & dt시작일.ToShortDateString() & DatabaseManager.DATE_QT _
                             & " and 거래일자 <=" & DatabaseManager.DATE_QT & dt종료일.ToShortDateString() & DatabaseManager.DATE_QT _
                             & " and (전표종류='" & cls전표종류.매입 & "' or 전표종류='" & cls전표종류.매출 & "')" _
                             & " and 폐기여부='N'"
                Case "일"
                    strWhere = " where 거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString() & DatabaseManager.DATE_QT _
                             & " and (전표종류='" & cls전표종류.매입 & "' or 전표종류='" & cls전표종류.매출 & "')" _
                             & " and 폐기여부='N'"
                Case clsName
                    strWhere = " where 거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString() & DatabaseManager.DATE_QT _
                             & " and 전표번호=" & 전표번호 _
                             & " and (전표종류='" & cls전표종류.매입 & "' or 전표종류='" & cls전표종류.매출 & "')" _
                             & " and 폐기여부='N'"
                Case Else
                    Exit Try
            End Select

            odbcCmd.CommandText = "select sum(공급가액-매출원가) as 매출이익 from " & TBLNAME_전표 & strWhere
            odbcReader = odbcCmd.ExecuteReader()
            ' An aggregate query returns one row even when nothing matches; the NULL sum is then
            ' mapped by checknull.
            If odbcReader.HasRows Then
                odbcReader.Read()
                매출이익 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("매출이익")), "D"))
            End If
            odbcReader.Close()
        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString())
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bRet
    End Function

    ''' <summary>
    ''' Shared convenience overload that passes "" as the first argument to the other get신규전표번호
    ''' overload, along with the date and optional DB name.
    ''' </summary>
    Public Shared Function get신규전표번호(ByVal dt거래일자 As DateTime, Optional ByVal strDB명 As String = "") As Integer
        Return get신규전표번호("", dt거래일자, strDB명)
    End Function

End Class
