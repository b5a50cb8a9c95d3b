' Reads and writes rows of the temporary card-history table TBLNAME_카드내역임시 over ODBC. The three
' writers share one pattern: build a quoted date literal, look for an existing row by trade date,
' slip number and card keys, then either insert or update it. The reader fetches one such row back
' into a cls카드내역 object. Every method that opens a command calls setodbcCmd before its first query
' and resetodbcCmd on each exit after that. Text values go through addStrParam as positional
' parameters, while numbers and dates are written directly into the SQL text.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Data.Odbc

Partial Public Class cls카드내역
    '-----------------------------------------------------------------
    'Table 클래스( dbo.카드내역 ) -  칼럼변수 및 프로퍼티 정의부분
    '-----------------------------------------------------------------


    '-----------------------------------------------------------------
    '-----------------------------------------------------------------


    Private Shared Sub addStrParam(ByVal cmd As OdbcCommand, ByVal value As String)
        ' A Nothing value is replaced with an empty string, so every placeholder still receives a
        ' string.
        If value Is Nothing Then value = ""
        ' ODBC placeholders are positional and the "?" name is not used for matching, so callers
        ' must add parameters in exactly the order the "?" marks appear in CommandText.
        cmd.Parameters.AddWithValue("?", value)
    End Sub


    ''' <summary>
    ''' Inserts or updates one temporary card-history row from the given object. For an insert, it
    ''' then reloads the new row's ID into 카드내역.ID, which is why the caller's object is changed.
    ''' Returns False only for a duplicate add or an exception, and exceptions are rethrown.
    ''' </summary>
    Public Function write카드내역임시레코드(ByRef 카드내역 As cls카드내역, ByVal strMethod As String) As Boolean
        Dim cmd As OdbcCommand : Dim rs As OdbcDataReader
        write카드내역임시레코드 = True
        Dim add As Boolean
        Dim isql As String
        Try
            ' Wraps the short date in g_작업환경.str날짜구분문자 and DATE_QT so it can be concatenated into
            ' the SQL as a date literal. The same literal is reused as the lookup key in every
            ' query below.
            Dim str전표일자 As String = g_작업환경.str날짜구분문자 & 카드내역.거래일자.ToShortDateString & DATE_QT

            Dim str관련일자 As String
            ' A 관련전표번호 of 0 means there is no related slip, so today's date is stored as 관련일자.
            ' Otherwise the object's own 관련일자 is used.
            If 카드내역.관련전표번호 = 0 Then
                str관련일자 = g_작업환경.str날짜구분문자 & (Now.ToShortDateString) & DATE_QT
            Else
                str관련일자 = g_작업환경.str날짜구분문자 & (카드내역.관련일자.ToShortDateString) & DATE_QT
            End If

            ' Must run before cmd is used; once it has run, every exit path has to reach
            ' resetodbcCmd.
            setodbcCmd(cmd, rs)
            '-----------------------------------------------------------------------------------
            cmd.CommandText = "select * from " & TBLNAME_카드내역임시 & _
            " where 거래일자=" & str전표일자 & _
            " and 전표번호=" & 카드내역.전표번호 & _
            " and 카드구분=?" & _
            " and 카드번호=?" & _
            " and 카드거래종류=?"
            cmd.Parameters.Clear()
            addStrParam(cmd, 카드내역.카드구분)
            addStrParam(cmd, 카드내역.카드번호)
            addStrParam(cmd, 카드내역.카드거래종류)

            ' The existence check uses the same five-column key (date, slip number, card type,
            ' card number, card transaction kind) that the update's WHERE clause uses later.
            rs = cmd.ExecuteReader
            add = True
            If rs.HasRows Then add = False
            rs.Close()
            ' Only the "추가" method rejects an existing row. Exit Try skips the write and still
            ' reaches the resetodbcCmd call after End Try, so the command is released and False is
            ' returned.
            If strMethod = "추가" And add = False Then '추가인데 자료가 존재하면
                Call MsgBox("write카드내역임시레코드(): 추가할 자료가 이미 존재합니다." & vbNewLine & _
                            "거래일자=" & str전표일자 & vbNewLine & _
                            "전표번호=" & 카드내역.전표번호 & vbNewLine & _
                            "카드구분=" & 카드내역.카드구분 & vbNewLine & _
                            "카드번호=" & 카드내역.카드번호 & vbNewLine & _
                            "위 자료를 확인하여 주십시오.", MsgBoxStyle.Critical)
                write카드내역임시레코드 = False
                Exit Try
            End If

            ' With any strMethod other than "추가", a missing row is inserted instead of updated, so
            ' this method behaves as an upsert.
            If add Then
                '카드내역 추가
                isql = "insert into " & TBLNAME_카드내역임시 & _
                        " (" & 카드내역레코드필드 & ")" & _
                        "  values(" & _
                        str전표일자 & ",'" & "0" & "'," & 카드내역.전표번호 & ",?" & _
                        ",?,?,?,?" & _
                        ",?," & 카드내역.거래금액 & "," & 카드내역.입출금액 & "," & 카드내역.카드수수료율 & "," & 카드내역.카드수수료 & ",?," & _
                        str관련일자 & "," & 카드내역.관련전표번호 & ",?" & _
                        ",?,'N'" & ")"
                cmd.CommandText = isql
                ' The insert has nine placeholders, filled in the order below. The literal '0'
                ' after the date and the trailing 'N' are fixed values, and the amounts, fee rate,
                ' fee and 관련전표번호 are inlined.
                cmd.Parameters.Clear()
                addStrParam(cmd, 카드내역.전표종류)
                addStrParam(cmd, 카드내역.거래처코드)
                addStrParam(cmd, 카드내역.카드구분)
                addStrParam(cmd, 카드내역.카드번호)
                addStrParam(cmd, 카드내역.카드거래종류)
                addStrParam(cmd, 카드내역.적요)
                addStrParam(cmd, 카드내역.비고)
                addStrParam(cmd, 카드내역.관련전표종류)
                addStrParam(cmd, 카드내역.입출금여부)
            Else
                ' The update leaves the key columns alone except 카드거래종류, which is both set and
                ' matched. It sets it to the value it is already matched on.
                isql = "update " & TBLNAME_카드내역임시 & _
                " set " & _
                 " 전표종류=?" & _
                 ",거래처코드=?" & _
                 ",카드거래종류=?" & _
                 ",적요=?" & _
                 ",거래금액=" & 카드내역.거래금액 & _
                 ",입출금액=" & 카드내역.입출금액 & _
                 ",카드수수료율=" & 카드내역.카드수수료율 & _
                 ",카드수수료=" & 카드내역.카드수수료 & _
                 ",비고=?" & _
                 ",관련일자=" & str관련일자 & _
                 ",관련전표번호=" & 카드내역.관련전표번호 & _
                 ",관련전표종류=?" & _
                 ",입출금여부=?" & _
                 ",폐기여부=?" & _
                " where 거래일자=" & str전표일자 & _
                " and 전표번호=" & 카드내역.전표번호 & _
                " and 카드구분=?" & _
                " and 카드번호=?" & _
                " and 카드거래종류=?"

                cmd.CommandText = isql
                cmd.Parameters.Clear()
                ' Eight SET placeholders are added first, then the three WHERE placeholders. That
                ' is eleven in total, and the order must follow the "?" marks above.
                addStrParam(cmd, 카드내역.전표종류)
                addStrParam(cmd, 카드내역.거래처코드)
                addStrParam(cmd, 카드내역.카드거래종류)
                addStrParam(cmd, 카드내역.적요)
                addStrParam(cmd, 카드내역.비고)
                addStrParam(cmd, 카드내역.관련전표종류)
                addStrParam(cmd, 카드내역.입출금여부)
                addStrParam(cmd, 카드내역.폐기여부)
                addStrParam(cmd, 카드내역.카드구분)
                addStrParam(cmd, 카드내역.카드번호)
                addStrParam(cmd, 카드내역.카드거래종류)
            End If
            cmd.ExecuteNonQuery()

            If add Then
                ' Re-reads the row just inserted by the same key to obtain its database-assigned
                ' ID. If no row comes back, 카드내역.ID keeps its previous value.
                cmd.CommandText = "select ID from " & TBLNAME_카드내역임시 & _
                " where 거래일자=" & str전표일자 & _
                " and 전표번호=" & 카드내역.전표번호 & _
                " and 카드구분=?" & _
                " and 카드번호=?" & _
                " and 카드거래종류=?"
                cmd.Parameters.Clear()
                addStrParam(cmd, 카드내역.카드구분)
                addStrParam(cmd, 카드내역.카드번호)
                addStrParam(cmd, 카드내역.카드거래종류)

                rs = cmd.ExecuteReader
                If rs.HasRows Then
                    rs.Read()
                    카드내역.ID = CInt(cls공통.checknull(rs.GetValue(rs.GetOrdinal("ID")), "N"))
                End If
                rs.Close()
            End If

        Catch Excep As Exception
            ' Releases the command, then rethrows with the original exception's full text,
            ' including its stack trace, as the message. Because of the rethrow, the False set
            ' here is never seen by the caller.
            write카드내역임시레코드 = False
            resetodbcCmd(cmd, rs)
            Throw New Exception(Excep.ToString)
        End Try
        resetodbcCmd(cmd, rs)
    End Function


    ''' <summary>
    ''' Writes one temporary card-history row straight from a slip object. It splits the slip's card
    ''' amount by transaction kind and resets all related-slip fields. It is shared and changes
    ''' nothing on the slip.
    ''' </summary>
    Public Shared Function write카드내역임시레코드_일괄처리(ByVal 전표 As cls전표, ByVal strMethod As String) As Boolean
        Dim cmd As OdbcCommand : Dim rs As OdbcDataReader
        write카드내역임시레코드_일괄처리 = True
        Dim add As Boolean
        Dim 거래금액 As Double
        Dim 입출금액 As Double
        Dim isql As String
        Try

            ' A slip with no card amount writes nothing and returns True. This exit comes before
            ' setodbcCmd, so no command needs releasing.
            If 전표.카드금액 = 0 Then
                write카드내역임시레코드_일괄처리 = True
                Exit Function
            End If

            Dim str전표일자 As String = g_작업환경.str날짜구분문자 & 전표.거래일자.ToShortDateString & DATE_QT
            ' This writer has no related slip, so 관련일자 is always today's date.
            Dim str관련일자 As String = g_작업환경.str날짜구분문자 & (Now.ToShortDateString) & DATE_QT
            setodbcCmd(cmd, rs)
            '-----------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------

            cmd.CommandText = "select * from " & TBLNAME_카드내역임시 & _
                        " where 거래일자=" & str전표일자 & _
                        " and 전표번호=" & 전표.전표번호 & _
                        " and 카드구분=?" & _
                        " and 카드번호=?" & _
                        " and 카드거래종류=?"
            cmd.Parameters.Clear()
            addStrParam(cmd, 전표.카드구분)
            addStrParam(cmd, 전표.카드번호)
            addStrParam(cmd, 전표.카드거래종류)

            rs = cmd.ExecuteReader
            add = True
            If rs.HasRows Then add = False
            rs.Close()
            If strMethod = "추가" And add = False Then '추가인데 자료가 존재하면
                Call MsgBox("write카드내역임시레코드_일괄처리(): 추가할 자료가 이미 존재합니다." & vbNewLine & _
                            "거래일자=" & str전표일자 & vbNewLine & _
                            "전표번호=" & 전표.전표번호 & vbNewLine & _
                            "카드구분=" & 전표.카드구분 & vbNewLine & _
                            "카드번호=" & 전표.카드번호 & vbNewLine & _
                            "위 자료를 확인하여 주십시오.", MsgBoxStyle.Critical)
                write카드내역임시레코드_일괄처리 = False
                Exit Try
            End If


            ' The card amount goes to exactly one column. For example, 카드금액 50000 with kind 거래
            ' gives 거래금액 50000 and 입출금액 0. With kind 입출금 it gives 0 and 50000. Any other kind
            ' stores 0 in both.
            Select Case 전표.카드거래종류
                Case cls카드거래종류.거래
                    거래금액 = 전표.카드금액
                    입출금액 = 0
                Case cls카드거래종류.입출금
                    거래금액 = 0
                    입출금액 = 전표.카드금액
                Case Else
                    거래금액 = 0
                    입출금액 = 0
            End Select

            ' The insert has seven placeholders. The related-slip columns are fixed as 0 and '',
            ' followed by two 'N' flags.
            If add Then
                '카드내역 추가
                isql = "insert into " & TBLNAME_카드내역임시 & _
                        " (" & 카드내역레코드필드 & ")" & _
                        "  values(" & _
                        str전표일자 & ",'" & "0" & "'," & 전표.전표번호 & ",?" & _
                        ",?,?,?,?" & _
                        ",?," & 거래금액 & "," & 입출금액 & "," & 전표.카드수수료율 & "," & 전표.카드수수료 & ",?," & _
                        str관련일자 & ",0,''" & ",'N'" & ",'N'" & ")"
                cmd.CommandText = isql
                cmd.Parameters.Clear()
                addStrParam(cmd, 전표.전표종류)
                addStrParam(cmd, 전표.거래처코드)
                addStrParam(cmd, 전표.카드구분)
                addStrParam(cmd, 전표.카드번호)
                addStrParam(cmd, 전표.카드거래종류)
                addStrParam(cmd, 전표.적요)
                addStrParam(cmd, 전표.비고)
            Else
                ' On update, 관련전표번호, 관련전표종류 and 입출금여부 are reset to 0, '' and 'N', overwriting any
                ' related-slip link already stored on the row. Nine parameters follow: six SET
                ' values, then three WHERE values.
                isql = "update " & TBLNAME_카드내역임시 & _
                " set " & _
                 " 전표종류=?" & _
                 ",거래처코드=?" & _
                 ",카드거래종류=?" & _
                 ",적요=?" & _
                 ",거래금액=" & 거래금액 & _
                 ",입출금액=" & 입출금액 & _
                 ",카드수수료율=" & 전표.카드수수료율 & _
                 ",카드수수료=" & 전표.카드수수료 & _
                 ",비고=?" & _
                 ",관련일자=" & str관련일자 & _
                 ",관련전표번호=0" & _
                 ",관련전표종류=''" & _
                 ",입출금여부='N'" & _
                 ",폐기여부=?" & _
                " where 거래일자=" & str전표일자 & _
                " and 전표번호=" & 전표.전표번호 & _
                " and 카드구분=?" & _
                " and 카드번호=?" & _
                " and 카드거래종류=?"

                cmd.CommandText = isql
                cmd.Parameters.Clear()
                addStrParam(cmd, 전표.전표종류)
                addStrParam(cmd, 전표.거래처코드)
                addStrParam(cmd, 전표.카드거래종류)
                addStrParam(cmd, 전표.적요)
                addStrParam(cmd, 전표.비고)
                addStrParam(cmd, 전표.폐기여부)
                addStrParam(cmd, 전표.카드구분)
                addStrParam(cmd, 전표.카드번호)
                addStrParam(cmd, 전표.카드거래종류)
            End If
            cmd.ExecuteNonQuery()

        Catch Excep As Exception
            write카드내역임시레코드_일괄처리 = False
            resetodbcCmd(cmd, rs)
            Throw New Exception(Excep.ToString)
        End Try
        resetodbcCmd(cmd, rs)
    End Function

    ''' <summary>
    ''' Like the batch writer, but the caller supplies the related slip's date, number, type and
    ''' deposit flag. Rows are matched more narrowly, also by 자료종류 '0' and 거래처코드.
    ''' </summary>
    Public Shared Function write전표2카드내역임시레코드(ByVal 전표 As cls전표, ByVal strMethod As String, ByVal 관련일자 As Date, _
                ByVal 관련전표번호 As Integer, ByVal 관련전표종류 As String, ByVal 입출금여부 As String) As Boolean
        Dim cmd As OdbcCommand : Dim rs As OdbcDataReader
        write전표2카드내역임시레코드 = True
        Dim add As Boolean
        Dim 거래금액 As Double
        Dim 입출금액 As Double
        Dim isql As String
        Try

            ' The write is skipped only when there is no card amount and also no card number. A
            ' slip with a card number but a zero amount is still written. A Nothing card number
            ' compares equal to "" in VB.
            If 전표.카드금액 = 0 And 전표.카드번호 = "" Then
                write전표2카드내역임시레코드 = True
                Exit Function
            End If


            Dim str전표일자 As String = g_작업환경.str날짜구분문자 & 전표.거래일자.ToShortDateString & DATE_QT
            Dim str관련일자 As String = g_작업환경.str날짜구분문자 & (관련일자.ToShortDateString) & DATE_QT

            setodbcCmd(cmd, rs)
            '-----------------------------------------------------------------------------------

            cmd.CommandText = "select * from " & TBLNAME_카드내역임시 & _
            " where 거래일자=" & str전표일자 & _
            " and 자료종류='" & "0" & "'" & _
            " and 전표번호=" & 전표.전표번호 & _
            " and 거래처코드=?" & _
            " and 카드구분=?" & _
            " and 카드번호=?" & _
            " and 카드거래종류=?"
            ' The lookup key here has six columns: the date and slip number inlined, 자료종류 fixed at
            ' '0', and four positional values.
            cmd.Parameters.Clear()
            addStrParam(cmd, 전표.거래처코드)
            addStrParam(cmd, 전표.카드구분)
            addStrParam(cmd, 전표.카드번호)
            addStrParam(cmd, 전표.카드거래종류)

            rs = cmd.ExecuteReader
            add = True
            If rs.HasRows Then add = False
            rs.Close()
            If strMethod = "추가" And add = False Then '추가인데 자료가 존재하면
                Call MsgBox("write카드내역임시레코드_일괄처리(): 추가할 자료가 이미 존재합니다." & vbNewLine & _
                            "거래일자=" & str전표일자 & vbNewLine & _
                            "전표번호=" & 전표.전표번호 & vbNewLine & _
                            "카드구분=" & 전표.카드구분 & vbNewLine & _
                            "카드번호=" & 전표.카드번호 & vbNewLine & _
                            "위 자료를 확인하여 주십시오.", MsgBoxStyle.Critical)
                write전표2카드내역임시레코드 = False
                Exit Try
            End If


            ' For 입출금 this method stores the slip's 합계금액, whereas the batch writer stores 카드금액.
            ' For 거래 both methods store 카드금액.
            Select Case 전표.카드거래종류
                Case cls카드거래종류.거래
                    거래금액 = 전표.카드금액
                    입출금액 = 0
                Case cls카드거래종류.입출금
                    거래금액 = 0
                    입출금액 = 전표.합계금액
                Case Else
                    거래금액 = 0
                    입출금액 = 0
            End Select


            ' The insert has nine placeholders. 관련전표종류 and 입출금여부 come from the arguments rather
            ' than the slip, and 관련전표번호 is inlined.
            If add Then
                '카드내역 추가
                isql = "insert into " & TBLNAME_카드내역임시 & _
                        " (" & 카드내역레코드필드 & ")" & _
                        "  values(" & _
                        str전표일자 & ",'" & "0" & "'," & 전표.전표번호 & ",?" & _
                        ",?,?,?,?" & _
                        ",?," & 거래금액 & "," & 입출금액 & "," & 전표.카드수수료율 & "," & 전표.카드수수료 & ",?," & _
                        str관련일자 & "," & 관련전표번호 & ",?" & _
                        ",?" & ",'N'" & ")"
                cmd.CommandText = isql
                cmd.Parameters.Clear()
                addStrParam(cmd, 전표.전표종류)
                addStrParam(cmd, 전표.거래처코드)
                addStrParam(cmd, 전표.카드구분)
                addStrParam(cmd, 전표.카드번호)
                addStrParam(cmd, 전표.카드거래종류)
                addStrParam(cmd, 전표.적요)
                addStrParam(cmd, 전표.비고)
                addStrParam(cmd, 관련전표종류)
                addStrParam(cmd, 입출금여부)
            Else
                ' 거래처코드 is part of the WHERE key, so it is not in the SET list. This gives seven
                ' SET parameters followed by four WHERE parameters, eleven in total.
                isql = "update " & TBLNAME_카드내역임시 & _
                " set " & _
                 " 전표종류=?" & _
                 ",카드거래종류=?" & _
                 ",적요=?" & _
                 ",거래금액=" & 거래금액 & _
                 ",입출금액=" & 입출금액 & _
                 ",카드수수료율=" & 전표.카드수수료율 & _
                 ",카드수수료=" & 전표.카드수수료 & _
                 ",비고=?" & _
                 ",관련일자=" & str관련일자 & _
                 ",관련전표번호=" & 관련전표번호 & _
                 ",관련전표종류=?" & _
                 ",입출금여부=?" & _
                 ",폐기여부=?" & _
                " where 거래일자=" & str전표일자 & _
                " and 자료종류='" & "0" & "'" & _
                " and 전표번호=" & 전표.전표번호 & _
                " and 거래처코드=?" & _
                " and 카드구분=?" & _
                " and 카드번호=?" & _
                " and 카드거래종류=?"

                cmd.CommandText = isql
                cmd.Parameters.Clear()
                addStrParam(cmd, 전표.전표종류)
                addStrParam(cmd, 전표.카드거래종류)
                addStrParam(cmd, 전표.적요)
                addStrParam(cmd, 전표.비고)
                addStrParam(cmd, 관련전표종류)
                addStrParam(cmd, 입출금여부)
                addStrParam(cmd, 전표.폐기여부)
                addStrParam(cmd, 전표.거래처코드)
                addStrParam(cmd, 전표.카드구분)
                addStrParam(cmd, 전표.카드번호)
                addStrParam(cmd, 전표.카드거래종류)
            End If
            cmd.ExecuteNonQuery()
            cmd.Dispose()

        Catch Excep As Exception
            write전표2카드내역임시레코드 = False
            resetodbcCmd(cmd, rs)
            Throw New Exception(Excep.ToString)
        End Try
        resetodbcCmd(cmd, rs)
    End Function

    ''' <summary>
    ''' Loads the first temporary row that matches the object's date, slip number and card keys back
    ''' into the same object. It returns False without querying when validation fails. It returns
    ''' True when no row matches, leaving the object unchanged.
    ''' </summary>
    Public Function get카드내역임시레코드(ByRef 카드내역 As cls카드내역) As Boolean
        Dim cmd As OdbcCommand : Dim rs As OdbcDataReader
        get카드내역임시레코드 = True
        Dim tmpDate As String
        Try
            ' The three validators run in order, and the first failure exits before setodbcCmd.
            ' 전표종류 is validated here but is not used in the query.
            If valid거래일자(카드내역.거래일자) = False Then
                get카드내역임시레코드 = False
                Exit Function
            End If

            If cls전표.valid전표번호(카드내역.전표번호) = False Then
                get카드내역임시레코드 = False
                Exit Function
            End If

            If cls전표.valid전표종류(카드내역.전표종류) = False Then
                get카드내역임시레코드 = False
                Exit Function
            End If

            setodbcCmd(cmd, rs)
            '-----------------------------------------------------------------------------------

            cmd.CommandText = "select * from " & TBLNAME_카드내역임시 & _
                                " where 거래일자=" & DATE_QT & 카드내역.거래일자.ToShortDateString & DATE_QT & _
                                " and 전표번호=" & 카드내역.전표번호 & _
                                " and 카드구분=?" & _
                                " and 카드번호=?" & _
                                " and 카드거래종류=?"
            cmd.Parameters.Clear()
            addStrParam(cmd, 카드내역.카드구분)
            addStrParam(cmd, 카드내역.카드번호)
            addStrParam(cmd, 카드내역.카드거래종류)

            ' Only the first matching row is read. Each column passes through cls공통.checknull with
            ' a type code ("S", "N" or "D") before being converted and assigned.
            rs = cmd.ExecuteReader
            If rs.HasRows Then
                rs.Read()
                tmpDate = cls공통.checknull(rs.GetValue(rs.GetOrdinal("거래일자")), "S")
                ' A date is parsed only when the column yields a non-empty string. Otherwise the
                ' object's existing 거래일자 is kept. 관련일자 below follows the same rule.
                If tmpDate <> "" Then 카드내역.거래일자 = Date.Parse(tmpDate)
                카드내역.자료종류 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("자료종류")), "S")
                카드내역.전표번호 = CInt(cls공통.checknull(rs.GetValue(rs.GetOrdinal("전표번호")), "N"))
                카드내역.전표종류 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("전표종류")), "S")
                카드내역.거래처코드 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("거래처코드")), "S")
                카드내역.카드구분 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("카드구분")), "S")
                카드내역.카드번호 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("카드번호")), "S")
                카드내역.카드거래종류 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("카드거래종류")), "S")
                카드내역.적요 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("적요")), "S")
                카드내역.거래금액 = CDbl(cls공통.checknull(rs.GetValue(rs.GetOrdinal("거래금액")), "D"))
                카드내역.입출금액 = CDbl(cls공통.checknull(rs.GetValue(rs.GetOrdinal("입출금액")), "D"))
                카드내역.카드수수료율 = CDbl(cls공통.checknull(rs.GetValue(rs.GetOrdinal("카드수수료율")), "D"))
                카드내역.카드수수료 = CDbl(cls공통.checknull(rs.GetValue(rs.GetOrdinal("카드수수료")), "D"))
                카드내역.비고 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("비고")), "S")
                tmpDate = cls공통.checknull(rs.GetValue(rs.GetOrdinal("관련일자")), "S")
                If tmpDate <> "" Then 카드내역.관련일자 = Date.Parse(tmpDate)
                카드내역.관련전표번호 = CInt(cls공통.checknull(rs.GetValue(rs.GetOrdinal("관련전표번호")), "N"))
                카드내역.관련전표종류 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("관련전표종류")), "S")
                카드내역.입출금여부 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("입출금여부")), "S")
                카드내역.폐기여부 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("폐기여부")), "S")
            End If
            ' The reader is closed here on the success path. On the normal path, resetodbcCmd
            ' after End Try then releases the command.
            rs.Close()

        Catch Excep As Exception
            get카드내역임시레코드 = False
            resetodbcCmd(cmd, rs)
            Throw New Exception(Excep.ToString)
        End Try
        resetodbcCmd(cmd, rs)
    End Function

End Class
