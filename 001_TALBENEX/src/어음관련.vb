''' <summary>
''' Holds a row type for the 어음대장 table, together with the ODBC statements that read and change that
''' table and its 임시 counterpart. Methods that create their own command do so on the shared
''' g_odbcConnection, enlist it in g_odbcTrans and never commit, so the caller owns the transaction.
''' Dates are written inline as literals between g_작업환경.str날짜구분문자 and DATE_QT, numbers are
''' concatenated directly, and text fields go through positional ? parameters. copy어음대장레코드 refills
''' the 임시 table from the active main rows of one 전표일자/전표번호 pair. The write methods insert or update
''' single rows. copy어음대장임시레코드 inserts the 임시 rows back into the main table.
''' </summary>
Module 어음관련

    ''' <summary>
    ''' The two codes are Shared fields rather than Const, so any code can reassign them at runtime.
    ''' They are one-character strings meant for the 어음종류 field.
    ''' </summary>
    Public Class cls어음종류
        Public Shared 받을어음 As String = "1"
        Public Shared 지급어음 As String = "2"
    End Class

    ''' <summary>
    ''' Each instance is one ledger row held in public fields. The instance also carries the
    ''' optional database prefix used by some methods, and it receives the ID that is read back
    ''' after an insert.
    ''' </summary>
    Public Class cls어음대장
        ''' <summary>
        ''' Only delete어음대장레코드, delete어음대장임시레코드 and copy어음대장임시레코드 use DB명 and DB소유자 to qualify table
        ''' names. The write methods and copy어음대장레코드 use the bare table names.
        ''' </summary>
        Public DB명 As String
        Public DB소유자 As String

        ''' <summary>
        ''' The write methods do not send ID. They fill it only after an insert, by selecting the
        ''' new row back; on an update it keeps whatever value the caller set.
        ''' </summary>
        Public ID As Long
        Public 전표일자 As Date
        Public 전표번호 As Int32
        Public 전표종류 As String
        Public 전표종류명 As String
        Public 거래일자 As Date
        Public 거래처코드 As String
        Public 어음번호 As String
        Public 어음종류 As String
        Public 액면가액 As Double
        Public 발행일자 As Date
        Public 발행인 As String
        Public 만기일자_지급일자 As Date
        Public 지급장소 As String
        Public 처리구분 As String
        Public 처리일자 As Date
        Public 처리거래처코드 As String
        Public 처리전표일자 As Date
        Public 처리전표번호 As Int32
        Public 처리전표종류 As String
        Public 비고 As String
        ''' <summary>
        ''' An insert always stores 'N', whatever this field holds. An update stores this field's
        ''' value, so setting it to anything else removes the row from every main-table lookup that
        ''' filters on 폐기여부='N'.
        ''' </summary>
        Public 폐기여부 As String

        ''' <summary>
        ''' This lists 20 columns with ID excluded. Their order must match the VALUES list in both
        ''' insert statements, where the ten text columns are ? placeholders and the rest are inline
        ''' literals.
        ''' </summary>
        Public Const 어음대장레코드필드 As String = _
        "전표일자,전표번호,전표종류,거래일자,거래처코드,어음번호,어음종류,액면가액" & _
        ",발행일자,발행인,만기일자_지급일자,지급장소,처리구분,처리일자,처리거래처코드" & _
        ",처리전표일자,처리전표번호,처리전표종류,비고,폐기여부"

        Public Sub New()

        End Sub

        Private Shared Sub SetTextParameters(ByVal cmd As Odbc.OdbcCommand, ByVal ParamArray values() As String)
            cmd.Parameters.Clear()
            For Each value As String In values
                cmd.Parameters.AddWithValue("@p", If(value Is Nothing, "", value))
            Next
        End Sub

        ''' <summary>
        ''' Deletes every main-table row whose 거래일자 and 전표번호 match, inside the shared transaction. A
        ''' failure is shown in a message box and reported as False rather than thrown.
        ''' </summary>
        Public Function delete어음대장레코드( _
            ByVal dt거래일자 As Date _
            , ByVal n전표번호 As Long _
            ) As Boolean

            Dim cmd As Odbc.OdbcCommand
            Dim strTbl As String = ""
            ' Examples: DB명 "A" with DB소유자 "dbo" gives "A.dbo."; DB명 "A" with an empty owner gives
            ' "A."; an empty DB명 gives no prefix at all and the owner is ignored.
            If DB명 <> "" Then
                strTbl = DB명
                If DB소유자 <> "" Then
                    strTbl = strTbl & "." & DB소유자
                End If
                strTbl = strTbl & "."
            End If

            Delete어음대장레코드 = True


            Dim str거래일자 As String
            Try

                ' ToShortDateString follows the current culture's short date pattern, so the
                ' literal's text changes with regional settings. The surrounding delimiter
                ' characters come from the environment setting and DATE_QT.
                str거래일자 = g_작업환경.str날짜구분문자 & _
                                dt거래일자.ToShortDateString & DATE_QT


                cmd = g_odbcConnection.CreateCommand()
                ' Joining g_odbcTrans makes this delete commit or roll back together with the
                ' caller's other statements.
                cmd.Transaction = g_odbcTrans

                cmd.CommandText = "delete from " & strTbl & TBLNAME_어음대장 & " where 거래일자=" & str거래일자 & _
                    " and 전표번호=" & n전표번호
                cmd.ExecuteNonQuery()

            Catch ex As Exception
                Delete어음대장레코드 = False
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Finally
                If Not cmd Is Nothing Then cmd.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' This follows the same delete rule on the 임시 table, but a failure is rethrown after
        ''' resetodbcCmd. Callers must therefore catch the exception instead of checking for False.
        ''' </summary>
        Public Function delete어음대장임시레코드( _
            ByVal dt거래일자 As Date _
            , ByVal n전표번호 As Long _
            ) As Boolean

            Dim cmd As Odbc.OdbcCommand
            Dim rd As Odbc.OdbcDataReader
            Dim strTbl As String = ""
            If DB명 <> "" Then
                strTbl = DB명
                If DB소유자 <> "" Then
                    strTbl = strTbl & "." & DB소유자
                End If
                strTbl = strTbl & "."
            End If

            Delete어음대장임시레코드 = True


            Dim str거래일자 As String
            Try

                str거래일자 = g_작업환경.str날짜구분문자 & _
                                dt거래일자.ToShortDateString & DATE_QT


                setodbcCmd(cmd, rd)

                cmd.CommandText = "delete from " & strTbl & TBLNAME_어음대장임시 & " where 거래일자=" & str거래일자 & _
                    " and 전표번호=" & n전표번호
                cmd.ExecuteNonQuery()

            Catch ex As Exception
                Delete어음대장임시레코드 = False
                resetodbcCmd(cmd, rd)
                ' The new exception carries only the text of ex.ToString, so the original
                ' exception type is not preserved for callers.
                Throw New Exception(ex.ToString)
            End Try
            resetodbcCmd(cmd, rd)
        End Function

        ''' <summary>
        ''' Upserts one row keyed by 전표일자, 전표번호 and 어음번호 among main rows with 폐기여부='N'. If no such
        ''' row exists, the row is inserted and its ID is read back into 어음대장. If one exists and
        ''' strMethod is "추가", the method refuses; otherwise the row is updated. For example,
        ''' strMethod "수정" with no existing row still inserts. The return value is bln성공; the
        ''' function-name variable is only an internal flag.
        ''' </summary>
        Public Function write어음대장레코드( _
                    ByRef 어음대장 As cls어음대장 _
                    , ByVal strMethod As String _
                    ) As Boolean
            Dim bln성공 As Boolean = True
            Dim cmd As Odbc.OdbcCommand = Nothing
            Dim rd As Odbc.OdbcDataReader = Nothing

            Try
                Dim str전표일자 As String
                Dim str거래일자 As String
                Dim str발행일자 As String
                Dim str만기일자_지급일자 As String
                Dim str처리일자 As String
                Dim str처리전표일자 As String


                ' All six date literals are built before the branch, even though the update never
                ' changes 전표일자 and 거래일자.
                str전표일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.전표일자.ToShortDateString & DATE_QT

                str거래일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.거래일자.ToShortDateString & DATE_QT

                str발행일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.발행일자.ToShortDateString & DATE_QT

                str만기일자_지급일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.만기일자_지급일자.ToShortDateString & DATE_QT

                str처리일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.처리일자.ToShortDateString & DATE_QT

                str처리전표일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.처리전표일자.ToShortDateString & DATE_QT

                cmd = g_odbcConnection.CreateCommand()
                cmd.Transaction = g_odbcTrans

                cmd.CommandText = "select * from " & TBLNAME_어음대장 & " where 전표일자=" & str전표일자 & _
                    " and 전표번호=" & 어음대장.전표번호 & " and 어음번호=?" _
                    & " and 폐기여부='N'"
                SetTextParameters(cmd, 어음대장.어음번호)
                rd = cmd.ExecuteReader

                ' Here True means no active row with this key exists, which is what selects the
                ' insert path further down.
                write어음대장레코드 = True
                If rd.HasRows Then
                    write어음대장레코드 = False
                End If
                ' The reader must be closed before the same command is executed again for the
                ' insert or update.
                rd.Close()

                If strMethod = "추가" And write어음대장레코드 = False Then
                    MsgBox("write어음대장레코드(): 추가할 자료가 이미 존재합니다" & vbCrLf & _
                            "전표일자=" & str전표일자 & vbCrLf & _
                            "전표번호=" & 어음대장.전표번호 & vbCrLf & _
                            "어음번호=" & 어음대장.어음번호 & vbCrLf & _
                            "위 자료를 확인하여 주십시오", vbCritical + vbOKOnly)
                    bln성공 = False
                    ' This jumps past the write to the shared cleanup at ExitProc, returning False
                    ' with nothing written.
                    GoTo ExitProc
                End If

                If write어음대장레코드 = True Then
                    ' The ten ? marks bind, in order: 전표종류, 거래처코드, 어음번호, 어음종류, 발행인, 지급장소, 처리구분,
                    ' 처리거래처코드, 처리전표종류 and 비고. The final 'N' is a literal for 폐기여부.
                    cmd.CommandText = "insert into " & TBLNAME_어음대장 & " (" & _
                       어음대장레코드필드 & _
                       ")" & _
                       "  values(" & str전표일자 & "," & _
                       어음대장.전표번호 & ",?" & "," & _
                       str거래일자 & ",?" & ",?" & ",?," & _
                       어음대장.액면가액 & "," & _
                       str발행일자 & ",?," & _
                       str만기일자_지급일자 & ",?" & ",?," & _
                       str처리일자 & ",?" & "," & _
                       str처리전표일자 & "," & _
                       어음대장.처리전표번호 & ",?" & ",?,'N'" & _
                       ")"
                    SetTextParameters(cmd, 어음대장.전표종류, 어음대장.거래처코드, 어음대장.어음번호, _
                       어음대장.어음종류, 어음대장.발행인, 어음대장.지급장소, 어음대장.처리구분, _
                       어음대장.처리거래처코드, 어음대장.처리전표종류, 어음대장.비고)
                Else
                    ' There are eleven ? marks: ten SET values ending with 폐기여부, then 어음번호 in the
                    ' WHERE clause. Because of that, the parameter list below ends with 어음번호, and
                    ' this update never changes the key columns.
                    cmd.CommandText = "update " & TBLNAME_어음대장 & " set 전표종류=?," & _
                                "거래처코드=?," & _
                                "어음종류=?," & _
                                "액면가액=" & 어음대장.액면가액 & "," & _
                                "발행일자=" & str발행일자 & "," & _
                                "발행인=?," & _
                                "만기일자_지급일자=" & str만기일자_지급일자 & "," & _
                                "지급장소=?," & _
                                "처리구분=?," & _
                                "처리일자=" & str처리일자 & "," & _
                                "처리거래처코드=?," & _
                                "처리전표일자=" & str처리전표일자 & "," & _
                                "처리전표번호=" & 어음대장.처리전표번호 & "," & _
                                "처리전표종류=?," & _
                                "비고=?," & _
                                "폐기여부=?" & _
                                " where 전표일자=" & str전표일자 & _
                                " and 전표번호=" & 어음대장.전표번호 & " and 어음번호=?" & " and 폐기여부='N'"
                    SetTextParameters(cmd, 어음대장.전표종류, 어음대장.거래처코드, 어음대장.어음종류, _
                                어음대장.발행인, 어음대장.지급장소, 어음대장.처리구분, 어음대장.처리거래처코드, _
                                어음대장.처리전표종류, 어음대장.비고, 어음대장.폐기여부, 어음대장.어음번호)

                End If

                cmd.ExecuteNonQuery()
                ' The ID is fetched only after an insert, using the same key. If several active
                ' rows match, the first row read supplies the ID.
                If write어음대장레코드 = True Then
                    cmd.CommandText = "select ID from " & TBLNAME_어음대장 & " where 전표일자=" & str전표일자 & _
                        " and 전표번호=" & 어음대장.전표번호 & " and 어음번호=?" _
                        & " and 폐기여부='N'"
                    SetTextParameters(cmd, 어음대장.어음번호)
                    rd = cmd.ExecuteReader
                    If rd.HasRows Then
                        rd.Read()
                        어음대장.ID = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("ID")), "N"), Integer)
                    End If
                    rd.Close()
                End If

                cmd.Dispose()

            Catch ex As Exception
                bln성공 = False
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End Try

ExitProc:
            ' ExitProc is reached both from the duplicate GoTo and from normal flow, so the reader
            ' and command are released on every path that does not throw.
            If Not rd Is Nothing AndAlso Not rd.IsClosed Then rd.Close()
            If Not cmd Is Nothing Then cmd.Dispose()

            Return bln성공
        End Function


        ''' <summary>
        ''' Uses the same flow as write어음대장레코드 against the 임시 table. The difference is that neither
        ''' the existence check nor the ID lookup filters on 폐기여부, so a row with the key counts as
        ''' existing whatever its 폐기여부 value.
        ''' </summary>
        Public Function write어음대장임시레코드( _
                    ByRef 어음대장 As cls어음대장 _
                    , ByVal strMethod As String _
                    ) As Boolean
            Dim bln성공 As Boolean = True
            Dim cmd As Odbc.OdbcCommand = Nothing
            Dim rd As Odbc.OdbcDataReader = Nothing

            Try
                Dim str전표일자 As String
                Dim str거래일자 As String
                Dim str발행일자 As String
                Dim str만기일자_지급일자 As String
                Dim str처리일자 As String
                Dim str처리전표일자 As String


                str전표일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.전표일자.ToShortDateString & DATE_QT

                str거래일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.거래일자.ToShortDateString & DATE_QT

                str발행일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.발행일자.ToShortDateString & DATE_QT

                str만기일자_지급일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.만기일자_지급일자.ToShortDateString & DATE_QT

                str처리일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.처리일자.ToShortDateString & DATE_QT

                str처리전표일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.처리전표일자.ToShortDateString & DATE_QT

                cmd = g_odbcConnection.CreateCommand()
                cmd.Transaction = g_odbcTrans

                cmd.CommandText = "select * from " & TBLNAME_어음대장임시 & " where 전표일자=" & str전표일자 & _
                    " and 전표번호=" & 어음대장.전표번호 & " and 어음번호=?"
                SetTextParameters(cmd, 어음대장.어음번호)
                rd = cmd.ExecuteReader

                write어음대장임시레코드 = True
                If rd.HasRows Then
                    write어음대장임시레코드 = False
                End If
                rd.Close()

                If strMethod = "추가" And write어음대장임시레코드 = False Then
                    MsgBox("write어음대장레코드(): 추가할 자료가 이미 존재합니다" & vbCrLf & _
                            "전표일자=" & str전표일자 & vbCrLf & _
                            "전표번호=" & 어음대장.전표번호 & vbCrLf & _
                            "어음번호=" & 어음대장.어음번호 & vbCrLf & _
                            "위 자료를 확인하여 주십시오", vbCritical + vbOKOnly)
                    bln성공 = False
                    GoTo ExitProc
                End If

                If write어음대장임시레코드 = True Then
                    cmd.CommandText = "insert into " & TBLNAME_어음대장임시 & " (" & _
                       어음대장레코드필드 & _
                       ")" & _
                       "  values(" & str전표일자 & "," & _
                       어음대장.전표번호 & ",?" & "," & _
                       str거래일자 & ",?" & ",?" & ",?," & _
                       어음대장.액면가액 & "," & _
                       str발행일자 & ",?," & _
                       str만기일자_지급일자 & ",?" & ",?," & _
                       str처리일자 & ",?" & "," & _
                       str처리전표일자 & "," & _
                       어음대장.처리전표번호 & ",?" & ",?,'N'" & _
                       ")"
                    SetTextParameters(cmd, 어음대장.전표종류, 어음대장.거래처코드, 어음대장.어음번호, _
                       어음대장.어음종류, 어음대장.발행인, 어음대장.지급장소, 어음대장.처리구분, _
                       어음대장.처리거래처코드, 어음대장.처리전표종류, 어음대장.비고)
                Else
                    cmd.CommandText = "update " & TBLNAME_어음대장임시 & " set 전표종류=?," & _
                                "거래처코드=?," & _
                                "어음종류=?," & _
                                "액면가액=" & 어음대장.액면가액 & "," & _
                                "발행일자=" & str발행일자 & "," & _
                                "발행인=?," & _
                                "만기일자_지급일자=" & str만기일자_지급일자 & "," & _
                                "지급장소=?," & _
                                "처리구분=?," & _
                                "처리일자=" & str처리일자 & "," & _
                                "처리거래처코드=?," & _
                                "처리전표일자=" & str처리전표일자 & "," & _
                                "처리전표번호=" & 어음대장.처리전표번호 & "," & _
                                "처리전표종류=?," & _
                                "비고=?," & _
                                "폐기여부=?" & _
                                " where 전표일자=" & str전표일자 & _
                                " and 전표번호=" & 어음대장.전표번호 & " and 어음번호=?"
                    SetTextParameters(cmd, 어음대장.전표종류, 어음대장.거래처코드, 어음대장.어음종류, _
                                어음대장.발행인, 어음대장.지급장소, 어음대장.처리구분, 어음대장.처리거래처코드, _
                                어음대장.처리전표종류, 어음대장.비고, 어음대장.폐기여부, 어음대장.어음번호)

                End If

                cmd.ExecuteNonQuery()
                If write어음대장임시레코드 = True Then
                    cmd.CommandText = "select ID from " & TBLNAME_어음대장임시 & " where 전표일자=" & str전표일자 & _
                         " and 전표번호=" & 어음대장.전표번호 & " and 어음번호=?"
                    SetTextParameters(cmd, 어음대장.어음번호)
                    rd = cmd.ExecuteReader
                    If rd.HasRows Then
                        rd.Read()
                        어음대장.ID = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("ID")), "N"), Integer)
                    End If
                    rd.Close()
                End If

                cmd.Dispose()

            Catch ex As Exception
                bln성공 = False
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End Try

ExitProc:
            If Not rd Is Nothing AndAlso Not rd.IsClosed Then rd.Close()
            If Not cmd Is Nothing Then cmd.Dispose()

            Return bln성공
        End Function

        ''' <summary>
        ''' Inserts every 임시 row for the 전표일자 and 전표번호 held in 어음대장 into the main table; 어음번호 is not
        ''' part of the filter. Existing main rows are not deleted first, so the caller must clear
        ''' them beforehand if duplicates are unwanted. Failures are rethrown.
        ''' </summary>
        Public Function copy어음대장임시레코드( _
          ByRef 어음대장 As cls어음대장 _
          ) As Boolean
            Dim strTbl As String = ""
            If DB명 <> "" Then
                strTbl = DB명
                If DB소유자 <> "" Then
                    strTbl = strTbl & "." & DB소유자
                End If
                strTbl = strTbl & "."
            End If

            copy어음대장임시레코드 = True

            Dim str전표일자 As String
            Dim cmd As Odbc.OdbcCommand
            Dim rd As Odbc.OdbcDataReader
            Try

                str전표일자 = g_작업환경.str날짜구분문자 & _
                                어음대장.전표일자.ToShortDateString & DATE_QT


                setodbcCmd(cmd, rd)

                cmd.CommandText = "insert into " & strTbl & TBLNAME_어음대장 & _
                "(전표일자,전표번호,전표종류,거래일자,거래처코드" & _
                ",어음번호,어음종류,액면가액,발행일자,발행인" & _
                ",만기일자_지급일자,지급장소,처리구분,처리일자" & _
                ",처리거래처코드,처리전표일자,처리전표번호,처리전표종류" & _
                ",비고,폐기여부)" & _
                " select 전표일자,전표번호,전표종류,거래일자,거래처코드" & _
                ",어음번호,어음종류,액면가액" & _
                ",발행일자,발행인,만기일자_지급일자,지급장소,처리구분,처리일자,처리거래처코드" & _
                ",처리전표일자,처리전표번호,처리전표종류,비고,폐기여부" & _
                " from " & strTbl & TBLNAME_어음대장임시 & " where 전표일자=" & str전표일자 & _
                " and 전표번호=" & 어음대장.전표번호

                cmd.ExecuteNonQuery()

            Catch ex As Exception
                copy어음대장임시레코드 = False
                resetodbcCmd(cmd, rd)
                Throw New Exception(ex.ToString)
            End Try
            resetodbcCmd(cmd, rd)
        End Function

        ''' <summary>
        ''' Refreshes the 임시 table from the main table for one 전표일자/전표번호 pair. The delete must run
        ''' before the insert-select; otherwise repeated calls would pile up copies. Example: with
        ''' three main rows of which one has 폐기여부 'Y', the 임시 table ends with exactly two rows for
        ''' that key.
        ''' </summary>
        Public Function copy어음대장레코드( _
            ByVal 전표일자 As Date _
            , ByVal 전표번호 As Int32 _
            ) As Boolean

            copy어음대장레코드 = True
            Dim cmd As Odbc.OdbcCommand
            Dim rd As Odbc.OdbcDataReader
            Dim str전표일자 As String
            Try
                str전표일자 = g_작업환경.str날짜구분문자 & _
                                전표일자.ToShortDateString & DATE_QT

                cmd = g_odbcConnection.CreateCommand()
                cmd.Transaction = g_odbcTrans

                cmd.CommandText = "delete from " & TBLNAME_어음대장임시 & _
                            " where 전표일자=" & str전표일자 & _
                            " and 전표번호=" & 전표번호

                cmd.ExecuteNonQuery()


                ' Only rows with 폐기여부='N' are copied, so rows that are no longer active are left
                ' out of the 임시 table. The column lists match positionally between the insert and
                ' the select.
                cmd.CommandText = "insert into " & TBLNAME_어음대장임시 & _
                "(전표일자,전표번호,전표종류,거래일자,거래처코드" & _
                ",어음번호,어음종류,액면가액,발행일자,발행인" & _
                ",만기일자_지급일자,지급장소,처리구분,처리일자" & _
                ",처리거래처코드,처리전표일자,처리전표번호,처리전표종류" & _
                ",비고,폐기여부)" & _
                " select 전표일자,전표번호,전표종류,거래일자,거래처코드,어음번호,어음종류,액면가액" & _
                ",발행일자,발행인,만기일자_지급일자,지급장소,처리구분,처리일자,처리거래처코드" & _
                ",처리전표일자,처리전표번호,처리전표종류,비고,폐기여부 from " & TBLNAME_어음대장 & _
                " where 전표일자=" & str전표일자 & _
                " and 전표번호=" & 전표번호 & _
                " and 폐기여부='N'"

                cmd.ExecuteNonQuery()

                cmd.Dispose()

            Catch ex As Exception
                ' On failure the delete may already have run inside g_odbcTrans, so the caller's
                ' rollback decides whether the 임시 rows are restored.
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
                copy어음대장레코드 = False
            End Try

            If Not rd Is Nothing AndAlso Not rd.IsClosed Then rd.Close()
            rd = Nothing
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
        End Function
    End Class

End Module
