' Reads and writes a bank table over ODBC. It can create the table, fill combo boxes and a spread
' sheet with banks, set the discard flag, check whether a code exists, and insert, update or
' delete a row. The shared list loaders and the spread loader react to an empty result by calling
' 기본은행정보복사 to copy default bank data, then run the same command again. The instance methods take
' their key and values from the public fields 은행코드 and 은행명, so the caller must set those first.
' Each method gets cmd and dr through setodbcCmd and releases them with resetodbcCmd, on success
' and on failure.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports System.Data
Imports System.Data.Odbc
Public Class cls은행
	
	'***************************************************************************
	'   Public variables
	'***************************************************************************
	Public 은행코드 As String
	''' <summary>
	''' Together with 은행코드 this holds the current row; the update, check, write and delete methods
	''' use 은행코드 as the key and write 은행명 as the value.
	''' </summary>
	Public 은행명 As String
    Public 폐기여부 As String '폐기하지않은것: N  폐기하는 것: Y
	Public 조건_검색어 As String
	Public 결과_n자료개수 As Integer '방금 실행한 load..나 exist...등의 결과로 나온 자료의 개수
	
	

    ''' <summary>
    ''' Every SQL statement in the class is built by joining text to this shared name.
    ''' </summary>
    Public Shared TBLNAME_은행 As String = "은행"

    ''' <summary>
    ''' These indexes follow the order of strFieldsList, so loadSpread은행리스트 writes field k into
    ''' spread column k for k from 0 to 3.
    ''' </summary>
    Public Const COL_은행코드 As Integer = 0
    Public Const COL_은행명 As Integer = 1
    Public Const COL_폐기여부 As Integer = 2
    '수정여부 컬럼은 스프레드에만 추가한다.(은행코드가 수정되었다면 수정전 값을 가지고 있는) 
    Public Const COL_수정여부 As Integer = 3 '스프레드에만 추가한다.(은행코드가 수정되었다면 수정전 값을 가지고 있는)

    ''' <summary>
    ''' Four columns: the three table columns plus 수정여부, which exists only in the spread.
    ''' </summary>
    Public Const COL_COUNT As Integer = 4
	'***************************************************************************
	'   Public functions
	'***************************************************************************
    Public strFieldsList() As String = {"은행코드", "은행명", "폐기여부", ""}


    ''' <summary>
    ''' Builds CREATE TABLE with a 2-character primary key, a name of up to 50 characters and a flag
    ''' that defaults to 'N', then appends g_strCHARSET. Errors from the statement are caught and
    ''' ignored, so the result is False only when g_canDoQuery refuses.
    ''' </summary>
    Shared Function create은행(ByVal scrid As String) As Boolean
        create은행 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSql As String

        Try
            ' When refused, the user sees a retry message and the database is not touched.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If
            setodbcCmd(cmd, dr)

            strSql = "CREATE TABLE " & TBLNAME_은행
            strSql = strSql & "("
            strSql = strSql & "은행코드   char (2)  NOT NULL ,"
            strSql = strSql & "은행명     varchar (50)  NULL ,"
            strSql = strSql & "폐기여부   char (1)  NULL DEFAULT 'N',"
            strSql = strSql & "CONSTRAINT PK_은행 PRIMARY KEY "
            strSql = strSql & "(은행코드)"
            strSql = strSql & ") " + g_strCHARSET
            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Hands the work to cls데이터테이블.기본은행정보복사 with False as the second argument, and returns its
    ''' result.
    ''' </summary>
    Private Shared Function 기본은행정보복사(ByVal scrid As String) As Boolean
        기본은행정보복사 = True
        Dim dt As New cls데이터테이블("")
        기본은행정보복사 = dt.기본은행정보복사(scrid, False)
    End Function

    ''' <summary>
    ''' The ComboBox overload fills items as "name=code" text. An OdbcException triggers a retry, up
    ''' to four attempts in all. Any other exception shows a message and returns False.
    ''' </summary>
    Shared Function load은행리스트(ByVal scrid As String, ByRef cb As System.Windows.Forms.ComboBox) As Boolean
        Dim dt As New OdbcDataAdapter
        Dim ds As New DataSet
        Dim sql As String
        Dim i존재행 As Integer
        Dim i As Integer
        Dim b As Boolean
        Dim 은행명 As String
        Dim 은행코드 As String
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        i존재행 = -1
        ' The loop normally runs once. Only GoTo retry, which jumps to the label just before Loop,
        ' starts another pass.
        i = 0 : Do
            Try
                setodbcCmd(cmd, dr)
                With cb
                    .Items.Clear()
                    ' NULL is tested on its own because 폐기여부<>'Y' is not true for a NULL value in
                    ' SQL.
                    sql = "select * from " & TBLNAME_은행 & " where 폐기여부<>'Y' or 폐기여부 is null order by 은행코드"
                    cmd.CommandText = sql
                    dr = cmd.ExecuteReader()

                    ' An empty result means the table has no active banks, so defaults are copied
                    ' and the unchanged command text is run again.
                    If dr.HasRows = False Then
                        dr.Close()

                        b = 기본은행정보복사(scrid)
                        ' If the copy fails, b already holds False from the copy call, and
                        ' resetodbcCmd after the loop still runs.
                        If b = False Then Exit Do
                        dr = cmd.ExecuteReader()

                    End If
                    While dr.Read
                        은행명 = cls공통.checknull(dr.Item("은행명"), "S")
                        은행코드 = cls공통.checknull(dr.Item("은행코드"), "S")
                        ' Code and name are joined by '=' in name-first order; with 은행명 N and 은행코드
                        ' 01 the item reads "N=01".
                        .Items.Add(은행명 & "=" & 은행코드)
                    End While

                    dr.Close()
                    cmd.Dispose()
                    b = True
                End With
            Catch ex As OdbcException
                resetodbcCmd(cmd, dr)
                b = False
                ' i counts failures: the 1st, 2nd and 3rd leave i at 1 to 3 and retry, and the 4th
                ' makes i equal 4, which is greater than 3, so the message is shown and the loop
                ' ends with b False.
                i += 1 : If i > 3 Then

                    disErrMsg(scrid, "네트웍 관련 또는 DB 관련 오류가 발생되었습니다.", ex, 0)
                    Exit Do
                End If
                ' A retry happens only when checkDB도소매관리 returns True; otherwise the loop ends
                ' with b False.
                If checkDB도소매관리(scrid) = False Then Exit Do
                b = True
                ' A retry restarts from setodbcCmd and clears the items again, so no entries are
                ' duplicated from an earlier pass.
                GoTo retry

            Catch ex As Exception
                b = False
                resetodbcCmd(cmd, dr)
                disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

            End Try


            ' The success path and the general-error path both leave after one pass here.
            Exit Do
retry:
        Loop

        resetodbcCmd(cmd, dr)
        load은행리스트 = b
    End Function
	
	
	''' <summary>
	''' The UltraComboEditor overload has the same query, retry and default-copy flow. It differs in
	''' two ways: a blank first item, and items whose value is the code and whose display text is in
	''' code-first order.
	''' </summary>
	Shared Function load은행리스트(ByVal scrid As String, ByRef cb As Infragistics.Win.UltraWinEditors.UltraComboEditor) As Boolean
        Dim dt As New OdbcDataAdapter
		Dim ds As New DataSet
        Dim sql As String
        Dim i존재행 As Integer
        Dim i As Integer
        Dim b As Boolean
        Dim 은행코드 As String
        Dim 은행명 As String
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        i존재행 = -1
        i = 0 : Do
            Try
                setodbcCmd(cmd, dr)
                With cb
                    .Items.Clear()
                    ''빈 자료를 만들어준다.
                    .Items.Add("", "")

                    sql = "select * from " & TBLNAME_은행 & " where 폐기여부<>'Y' or 폐기여부 is null order by 은행코드"
                    cmd.CommandText = sql
                    dr = cmd.ExecuteReader()

                    If dr.HasRows = False Then
                        dr.Close()

                        b = 기본은행정보복사(scrid)
                        If b = False Then Exit Do
                        dr = cmd.ExecuteReader()

                    End If
                    While dr.Read
                        은행코드 = cls공통.checknull(dr.Item("은행코드"), "S")
                        은행명 = cls공통.checknull(dr.Item("은행명"), "S")
                        ' The value is the bare code; the display text is "code=name", the reverse
                        ' of the ComboBox overload.
                        .Items.Add(은행코드, 은행코드 & "=" & 은행명)
                    End While

                    dr.Close()
                    b = True
                End With
            Catch ex As OdbcException
                resetodbcCmd(cmd, dr)
                b = False
                i += 1 : If i > 3 Then

                    disErrMsg(scrid, "네트웍 관련 또는 DB 관련 오류가 발생되었습니다.", ex, 0)
                    Exit Do
                End If
                If checkDB도소매관리(scrid) = False Then Exit Do
                b = True
                GoTo retry

            Catch ex As Exception
                b = False
                resetodbcCmd(cmd, dr)
                disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

            End Try


            Exit Do
retry:
        Loop

        resetodbcCmd(cmd, dr)
        load은행리스트 = b
    End Function
	
	''' <summary>
	''' With b폐기여부 False it lists banks that are not discarded ('N', NULL or empty); with True it
	''' lists only 'Y'. The spread is disabled while loading and enabled again at the end on every
	''' path.
	''' </summary>
	Function loadSpread은행리스트(ByVal scrid As String, ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim dt As New OdbcDataAdapter
		Dim ds As New DataSet
		Dim bRtn As Boolean
		Dim sql, strData As String
		Dim i As Integer
		Dim col As Integer
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader


        bRtn = True

        Try
            ' The old rows are removed first, so the loop below starts filling from row 0.
            spread.ActiveSheet.RowCount = 0
            spread.Enabled = False
            setodbcCmd(cmd, dr)

            sql = "select * from " & TBLNAME_은행
            sql = sql & " where "
            If b폐기여부 = False Then
                ' This filter also counts '' as not discarded, while the combo loaders accept any
                ' value other than 'Y'.
                sql = sql & " (폐기여부='N' or 폐기여부 is null or 폐기여부='')"
            Else
                sql = sql & " 폐기여부='Y'"
            End If
            sql = sql & " order by 은행코드"
            cmd.CommandText = sql
            dr = cmd.ExecuteReader()

            If dr.HasRows = False Then
                dr.Close()

                bRtn = 기본은행정보복사(scrid)
                ' Exit Try skips the fill, and bRtn carries the copy result.
                If bRtn = False Then Exit Try
                dr = cmd.ExecuteReader()
            End If


            i = 0
            col = 0

            With spread.ActiveSheet
                While dr.Read
                    ' RowCount starts at 0, so a row is added for each record read.
                    If i >= .RowCount Then .AddRows(i, 1)
                    For col = 0 To 3
                        ' strFieldsList(3) is empty, so column 3 (수정여부) gets "" in every loaded
                        ' row.
                        If Trim(strFieldsList(col)) <> "" Then
                            strData = Trim(cls공통.checknull(dr.Item(strFieldsList(col)), "S"))
                        Else
                            strData = ""
                        End If
                        .Cells(i, col).Text = strData
                    Next
                    i = i + 1
                End While

            End With
            dr.Close()
        Catch ex As Exception
            bRtn = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try


        resetodbcCmd(cmd, dr)
        spread.Enabled = True
        loadSpread은행리스트 = bRtn
    End Function
	
	
	''' <summary>
	''' Finds the row by the 은행코드 field; a blank or whitespace-only argument becomes "N", which
	''' restores the row.
	''' </summary>
	Function update폐기여부(ByVal scrid As String, ByVal str폐기여부 As String) As Boolean
		'함수 설명
		' str폐기여부  값이 "Y" 이면 폐기하는 것, "N"이면 폐기 전 상태로 복원하는 것이다.
        update폐기여부 = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            If Trim(str폐기여부) = "" Then str폐기여부 = "N"
            setodbcCmd(cmd, dr)

            Dim strSql As String
            strSql = "UPDATE " & TBLNAME_은행
            strSql = strSql & " SET 폐기여부=?"
            strSql = strSql & " WHERE 은행코드=?"
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            ' ODBC parameters are positional, so the order of these AddWithValue calls must match
            ' the order of the ? marks.
            cmd.Parameters.AddWithValue("@폐기여부", str폐기여부)
            cmd.Parameters.AddWithValue("@은행코드", If(은행코드, ""))
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            update폐기여부 = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)

	End Function
	
	        ''' <summary>
	        ''' Returns True when a row with the current 은행코드 exists. On error it shows a message
	        ''' and returns False, the same as an absent code.
	        ''' </summary>
	        Function exist레코드(ByVal scrid As String) As Boolean
        exist레코드 = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSql As String
        Try
            setodbcCmd(cmd, dr)

            strSql = "SELECT 은행코드 FROM " & TBLNAME_은행
            strSql = strSql & " WHERE 은행코드=?"
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@은행코드", If(은행코드, ""))
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                exist레코드 = True
            End If
            dr.Close()
        Catch ex As Exception
            exist레코드 = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)

	End Function
	
	
    ''' <summary>
    ''' Inserts or updates one row from the fields. 은행코드 is passed through EStr with 2 first, and
    ''' the field keeps the returned value. Errors roll back any transaction this call opened and
    ''' are thrown again as a new Exception holding ex.ToString, so the caller must catch them.
    ''' </summary>
    Function write레코드(ByVal scrid As String, ByVal str기록방법 As String, Optional ByVal bUseTrans As Boolean = False) As Boolean
        '함수 설명
        '신규 insert 이면 반드트 N 으로 한다.
        write레코드 = True
        Dim bExist As Boolean = False
        Dim bTrans As Boolean = False

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSql As String
        Try
            If bUseTrans = True Then
                beginTrans()
                bTrans = True
            End If

            은행코드 = EStr(은행코드, 2)
            setodbcCmd(cmd, dr)

            ' The meaning is reversed from the name: True means no row was found, so an INSERT
            ' follows, and False means the row exists, so an UPDATE follows.
            bExist = True
            strSql = "SELECT 은행명 FROM " & TBLNAME_은행
            strSql = strSql & " WHERE 은행코드=?"
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@은행코드", If(은행코드, ""))
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                bExist = False
            End If
            dr.Close()

            Select Case str기록방법
                Case DatabaseManager.cls기록종류.추가
                    If bExist = False Then
                        ' Only 추가 mode refuses an existing code; any other mode silently updates
                        ' it.
                        Throw New Exception("추가하려는 은행코드가 이미 존재합니다." & vbNewLine & "이미 존재하는 자료가 폐기된 것이면 복원하십시오.")

                    End If
                Case Else
            End Select
            cmd.Parameters.Clear()
            If bExist Then
                strSql = "INSERT INTO " & TBLNAME_은행
                strSql = strSql & " (은행코드, 은행명, 폐기여부)"
                strSql = strSql & " VALUES ("
                strSql = strSql & "?"
                strSql = strSql & ",?"
                ' New rows always start not discarded.
                strSql = strSql & ",'N'"
                strSql = strSql & ")"
                cmd.Parameters.AddWithValue("@은행코드", If(은행코드, ""))
                cmd.Parameters.AddWithValue("@은행명", If(은행명, ""))
            Else
                ' The update changes only 은행명 and keeps 폐기여부, so a discarded bank stays discarded.
                strSql = "UPDATE " & TBLNAME_은행
                strSql = strSql & " SET "
                strSql = strSql & " 은행명=?"
                strSql = strSql & " WHERE 은행코드=?"
                cmd.Parameters.AddWithValue("@은행명", If(은행명, ""))
                cmd.Parameters.AddWithValue("@은행코드", If(은행코드, ""))
            End If
            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()
            If bTrans Then
                commitTrans()
                bTrans = False
            End If
        Catch ex As Exception
            write레코드 = False
            resetodbcCmd(cmd, dr)
            If bTrans Then
                rollbackTrans()
                bTrans = False
            End If
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)
        If bTrans Then
            rollbackTrans()
            bTrans = False
        End If
    End Function
	
	
	
    ''' <summary>
    ''' Removes the row for the current 은행코드 outright, unlike update폐기여부, which only flags it. It
    ''' uses the same transaction and rethrow pattern as write레코드.
    ''' </summary>
    Function delete레코드(ByVal scrid As String, Optional ByVal bUseTrans As Boolean = False) As Boolean
        delete레코드 = True
        Dim bTrans As Boolean = False

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            If bUseTrans = True Then
                beginTrans()
                bTrans = True
            End If

            setodbcCmd(cmd, dr)

            Dim strSql As String
            strSql = "DELETE FROM " & TBLNAME_은행
            strSql = strSql & " WHERE 은행코드=?"
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@은행코드", If(은행코드, ""))
            cmd.ExecuteNonQuery()
            If bTrans Then
                commitTrans()
                bTrans = False
            End If
        Catch ex As Exception
            delete레코드 = False
            resetodbcCmd(cmd, dr)
            If bTrans Then
                rollbackTrans()
                bTrans = False
            End If
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)
        If bTrans Then
            rollbackTrans()
            bTrans = False
        End If
    End Function
	
	
	
	''' <summary>
	''' A new instance starts with empty text and 폐기여부 "N", matching the flag that new table rows
	''' receive.
	''' </summary>
	Public Sub New()
		MyBase.New()
		With Me
			.은행코드 = ""
			.은행명 = ""
			.폐기여부 = "N"
			.조건_검색어 = ""
			.결과_n자료개수 = 0
		End With
	End Sub
	

End Class
