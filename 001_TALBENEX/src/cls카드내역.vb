' Reads and writes rows of the 카드내역 table through ODBC. It creates that table and its 카드내역_임시 twin
' using SQL that switches dialect on g_작업환경.DB종류, and sets 폐기여부 on rows by ID. It also checks
' whether a card has any 자료종류 '0' rows, and inserts or updates a 자료종류 '1' row keyed by date, 전표번호,
' 거래처코드, 카드구분, 카드번호 and 카드거래종류. Each query method brackets its work with setodbcCmd and
' resetodbcCmd, and text values pass through sqlStr before being quoted. The instance fields hold
' one row's values: the constructor blanks them, and the write and update methods read them.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Partial Public Class cls카드내역
	
	Public Const clsName As String = "카드내역"
	
	Public scrid As String
	
	Public 전표종류명 As String
	Public 거래처명 As String
	''' <summary>
	''' The "2" initializer does not survive construction, because New calls initAll and initKey
	''' then sets this field to an empty string.
	''' </summary>
	Public 카드구분 As String = "2" '1:체크 2:신용 sImsiinfo/100지역
	Public 카드명 As String
	Public 거래은행코드 As String
	Public 거래은행명 As String
	Public 거래개설번호 As String
	Public 계좌번호 As String
	Public 정액수수료 As Double
	Public 운반비 As Double
	
    Public 조건_사업장코드 As String = ""
    Public 조건_b통합집계 As Boolean = False


    ''' <summary>
    ''' These are held per instance and used only by the update폐기여부 overloads; every other query
    ''' method declares its own local cmd and rd.
    ''' </summary>
    Private cmd As OdbcCommand
    Private rd As OdbcDataReader
	
	''' <summary>
	''' These are Shared and writable, and every query here reads them at run time, so changing one
	''' redirects all later statements of this class.
	''' </summary>
	Public Shared TBLNAME_카드내역 As String = "카드내역"
    Public Shared TBLNAME_카드내역임시 As String = "카드내역_임시" ''엑셀불러오기를 처리하기 위해서/2017년2월2일

    ''' <summary>
    ''' Resets the fields in a fixed order (keys, then data), so a new object never carries values
    ''' from an earlier row.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initAll()
    End Sub

	Public Sub initAll() 
		initKey()
		initData()
	End Sub
	
	Public Sub initKey() 
		' The minimum DateTime date stands for "no date" here and in 관련일자.
		ID = 0
		거래일자 = Date.Parse("0001-01-01")
		전표번호 = 0
		거래처코드 = ""
		카드구분 = ""
		카드번호 = ""
	End Sub
	
	''' <summary>
	''' 폐기여부 starts as "N", matching the column default, so a fresh object counts as a live row.
	''' </summary>
	Public Sub initData() 
		
		자료종류 = ""
		전표종류 = ""
		전표종류명 = ""
		거래처명 = ""
        카드명 = ""
        거래은행코드 = ""
		거래은행명 = ""
		거래개설번호 = ""
		계좌번호 = ""
        카드거래종류 = ""
		적요 = ""
		카드수수료율 = 0
		카드수수료 = 0
		정액수수료 = 0
		거래금액 = 0
		입출금액 = 0
		운반비 = 0
		비고 = ""
		관련일자 = Date.Parse("0001-01-01")
		관련전표번호 = 0
		관련전표종류 = ""
		입출금여부 = ""
		폐기여부 = "N"
		
	End Sub

	''' <summary>
	''' Returns "" for Nothing and doubles each single quote, so O'Neil becomes O''Neil and stays
	''' inside the quoted literal.
	''' </summary>
	Private Shared Function sqlStr(ByVal s As String) As String
		If s Is Nothing Then Return ""
		s = s.Replace("'", "''")
		' MySQL treats a backslash inside a string literal as an escape by default, so a\b is sent
		' as a\\b there; other databases get it unchanged.
		If g_작업환경.DB종류 = "MYSQL" Then
			s = s.Replace("\", "\\")
		End If
		Return s
	End Function
	
	' O, 폐기여부=N
	Public Shared Function create카드내역(ByVal scrid As String) As Boolean
		' Returns False only when g_canDoQuery refuses; a failing CREATE TABLE still returns True
		' because the Catch below is empty.
		create카드내역 = True

		Dim cmd As OdbcCommand
		Dim rd As OdbcDataReader

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                create카드내역 = False
                Exit Function
            End If

			'2010-09-27 - odbc handler 다르게/.
            setodbcCmd(cmd, rd)
			
			Dim q As String
            q = "CREATE TABLE " & TBLNAME_카드내역
            q = q & "("
            ' MySQL marks the ID column with AUTO_INCREMENT, and the other dialect uses
            ' IDENTITY(1,1); both start numbering automatically so inserts here omit ID.
            If g_작업환경.DB종류 = "MYSQL" Then
                q = q & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                q = q & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            q = q & "사업장코드     VARCHAR (10)  NULL ,"
            q = q & "거래일자       datetime NOT NULL ,"
            q = q & "자료종류       char (1) NOT NULL  DEFAULT '0',"
            q = q & "전표번호       int NOT NULL  DEFAULT 0,"
            q = q & "전표종류       VARCHAR (2) NULL ,"
            q = q & "거래처코드     VARCHAR (32) NULL  DEFAULT '',"
            q = q & "카드구분       char (1) NOT NULL DEFAULT '2'," ''//카드구분 1:체크, 2:신용/ignore100 지역
            q = q & "카드번호       VARCHAR (24) NOT NULL  DEFAULT '',"
            q = q & "카드거래종류   char (1) NULL  DEFAULT '1'," '카드거래종류  1.거래 2.소득공제 3.지출증빙
            q = q & "적요           VARCHAR (1024) NULL ,"
            ' No comma is added after g_strFloat, so that string must carry both the numeric type
            ' and the separator before the next column.
            q = q & "거래금액       " & g_strFloat
            q = q & "입출금액       " & g_strFloat
            q = q & "카드수수료율   " & g_strFloat
            q = q & "카드수수료     " & g_strFloat
            q = q & "비고           VARCHAR (255) NULL ,"
            q = q & "관련일자       datetime NULL ,"
            q = q & "관련전표번호   int NULL  DEFAULT 0,"
            q = q & "관련전표종류   VARCHAR (2) NULL ,"
            q = q & "입출금여부     char (1) NULL  DEFAULT 'N'," 'Y 출금 N 입금, '자료종류 1 일때'
            q = q & "폐기여부       VARCHAR (1) NULL  DEFAULT 'N',"
            ' ID closes the primary key, so two rows may share date, 자료종류, 카드구분, 카드번호 and 전표번호; U1
            ' then keeps ID unique on its own.
            q = q & "CONSTRAINT PK_카드내역 PRIMARY KEY (거래일자,자료종류,카드구분,카드번호,전표번호,ID),"
            q = q & "CONSTRAINT U1_카드내역 UNIQUE (ID)"
            q = q & ") " & g_strCHARSET

            cmd.CommandText = q
            cmd.ExecuteNonQuery()
		Catch excpt As Exception
		End Try
        resetodbcCmd(cmd, rd)
	End Function
	
	
	' O, 폐기여부=N
	Public Shared Function create카드내역_임시(ByVal scrid As String) As Boolean
		' Builds the same columns, defaults and keys as create카드내역, with the same True/False
		' rules.
		create카드내역_임시 = True
		
		Dim cmd As OdbcCommand
		Dim rd As OdbcDataReader

		Try
			If g_canDoQuery(scrid) = False Then
				MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
				create카드내역_임시 = False
				Exit Function
			End If
			
			'2010-09-27 - odbc handler 다르게/.
	        setodbcCmd(cmd, rd)
			
			Dim q As String
	        q = "CREATE TABLE " & TBLNAME_카드내역임시
	        q = q & "("
	        If g_작업환경.DB종류 = "MYSQL" Then
	            q = q & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
	        Else
	            q = q & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
	        End If
	        q = q & "사업장코드     VARCHAR (10)  NULL ,"
	        q = q & "거래일자       datetime NOT NULL ,"
	        q = q & "자료종류       char (1) NOT NULL  DEFAULT '0',"
	        q = q & "전표번호       int NOT NULL  DEFAULT 0,"
	        q = q & "전표종류       VARCHAR (2) NULL ,"
	        q = q & "거래처코드     VARCHAR (32) NULL  DEFAULT '',"
	        q = q & "카드구분       char (1) NOT NULL DEFAULT '2'," ''//카드구분 1:체크, 2:신용/ignore100 지역
	        q = q & "카드번호       VARCHAR (24) NOT NULL  DEFAULT '',"
	        q = q & "카드거래종류   char (1) NULL  DEFAULT '1'," '카드거래종류  1.거래 2.소득공제 3.지출증빙
	        q = q & "적요           VARCHAR (1024) NULL ,"
	        q = q & "거래금액       " & g_strFloat
	        q = q & "입출금액       " & g_strFloat
	        q = q & "카드수수료율   " & g_strFloat
	        q = q & "카드수수료     " & g_strFloat
	        q = q & "비고           VARCHAR (255) NULL ,"
	        q = q & "관련일자       datetime NULL ,"
	        q = q & "관련전표번호   int NULL  DEFAULT 0,"
	        q = q & "관련전표종류   VARCHAR (2) NULL ,"
	        q = q & "입출금여부     char (1) NULL  DEFAULT 'N'," 'Y 출금 N 입금, '자료종류 1 일때'
	        q = q & "폐기여부       VARCHAR (1) NULL  DEFAULT 'N',"
	        ' The constraint names differ from the main table's so that both tables can exist in
	        ' one database.
	        q = q & "CONSTRAINT PK_카드내역_임시 PRIMARY KEY (거래일자,자료종류,카드구분,카드번호,전표번호,ID),"
	        q = q & "CONSTRAINT U1_카드내역_임시 UNIQUE (ID)"
	        q = q & ") " & g_strCHARSET
	        cmd.CommandText = q
	        cmd.ExecuteNonQuery()
		Catch excpt As Exception
		End Try
		
		resetodbcCmd(cmd, rd)
	End Function

    ''' <summary>
    ''' Marks the row whose ID is Me.ID: True stores 'Y' and False stores 'N'; on failure it returns
    ''' False and shows the error through disErrMsg.
    ''' </summary>
    Public Function update폐기여부(ByVal bVal As Boolean) As Boolean
        update폐기여부 = True

        Try
            setodbcCmd(cmd, rd)

            Dim v As String = "N"
            If bVal = True Then
                v = "Y"
            End If

            Dim q As String
            q = "update " & TBLNAME_카드내역 & " set 폐기여부='" & v & "'" & " where ID = " & Me.ID

            cmd.CommandText = q
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            update폐기여부 = False
            ' The handler resets before showing the message, and the reset after End Try runs
            ' again on the same path.
            resetodbcCmd(cmd, rd)

            disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, rd)
    End Function

    ''' <summary>
    ''' Same as the other overload, but it targets the row given by nID rather than this object's
    ''' ID.
    ''' </summary>
    Public Function update폐기여부(ByVal nID As Integer, ByVal bVal As Boolean) As Boolean
        update폐기여부 = True

        Try
            setodbcCmd(cmd, rd)

            Dim v As String = "N"
            If bVal = True Then
                v = "Y"
            End If

            Dim q As String
            q = "update " & TBLNAME_카드내역 & " set 폐기여부='" & v & "'" & " where ID=" & nID

            cmd.CommandText = q
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            update폐기여부 = False
            resetodbcCmd(cmd, rd)

            disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, rd)
    End Function
	
	' O, 폐기여부=N
	Public Shared Function exist거래내역(ByVal str카드구분 As String, ByVal str카드번호 As String) As Boolean
		' Returns True when at least one live (폐기여부='N') row with 자료종류 '0' exists for the card;
		' rows of other 자료종류 are ignored.
		exist거래내역 = False
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
		Dim strSQL As String
		Dim str까지 As String
		Dim str탑 As String
		Try
	        str탑 = ""
			str까지 = ""
			
			' The row limit goes before the column list as "top 1" on non-MySQL and after the
			' WHERE as "limit 1" on MySQL; the unused one stays empty.
			If g_작업환경.DB종류 = "MYSQL" Then
				str까지 = " limit 1"
			Else
				str탑 = " top 1"
			End If
			
			'2010-09-27 - odbc handler 다르게/.
	        setodbcCmd(cmd, rd)
			
			strSQL = "SELECT " & str탑 & " * FROM " & TBLNAME_카드내역
			strSQL = strSQL & " where 카드구분='" & sqlStr(str카드구분) & "' and 카드번호='" & sqlStr(str카드번호) & "'"
			strSQL = strSQL & " AND 자료종류='0'"
			strSQL = strSQL & " AND 폐기여부='N'"
			strSQL = strSQL & str까지
			
	        cmd.CommandText = strSQL
	        rd = cmd.ExecuteReader
			
			If rd.HasRows Then
				exist거래내역 = True
			End If
			
			rd.Close()
		Catch ex As Exception
	        resetodbcCmd(cmd, rd)
			' Only the message is passed on, so callers lose the original exception type and
			' stack.
			Throw New Exception(ex.Message)
		End Try
		resetodbcCmd(cmd, rd)
	End Function

    Public Function write기초잔액(ByVal scrid As String) As Boolean
        ' Forwards this object's key and amount fields to the full overload.
        write기초잔액 = write기초잔액(scrid, Me.전표번호, Me.거래처코드, Me.카드구분, Me.카드번호, Me.거래금액, _
            Me.입출금액)
    End Function
	
	' O, 폐기여부=N
	Public Function write기초잔액(ByVal scrid As String, ByVal n전표번호 As Integer, ByVal str거래처코드 As String, ByVal str카드구분 As String, ByVal str카드번호 As String, ByVal d거래금액 As Double, ByVal d입출금액 As Double) As Boolean
		write기초잔액 = True
		
		Dim cmd As OdbcCommand
		Dim rd As OdbcDataReader
		Try
	        setodbcCmd(cmd, rd)

	        ' Looks for the 자료종류 '1', 거래 row on the cls기준일자종류.기초 date with the same 전표번호, 거래처코드,
	        ' 카드구분 and 카드번호.
	        cmd.CommandText = "select * from " & TBLNAME_카드내역 & " where " & "거래일자=" & DATE_QT & cls기준일자종류.기초 & DATE_QT & " AND 자료종류='1'" & " AND 전표번호=" & n전표번호 & " AND 거래처코드='" & sqlStr(str거래처코드) & "'" & " AND 카드구분='" & sqlStr(str카드구분) & "'" & " and 카드번호='" & sqlStr(str카드번호) & "'" & " AND 카드거래종류='" & cls카드거래종류.거래 & "'"
	        rd = cmd.ExecuteReader

	        If rd.HasRows Then
				'update
	            rd.Close()
	            ' An existing row has only 거래금액 and 입출금액 replaced; its 전표종류 and fee columns are
	            ' left as they were.
	            cmd.CommandText = "update " & TBLNAME_카드내역 & " set 거래금액=" & d거래금액 & ", 입출금액=" & d입출금액 & " where " & "거래일자=" & DATE_QT & cls기준일자종류.기초 & DATE_QT & " AND 자료종류='1'" & " AND 전표번호=" & n전표번호 & " AND 거래처코드='" & sqlStr(str거래처코드) & "'" & " AND 카드구분='" & sqlStr(str카드구분) & "'" & " and 카드번호='" & sqlStr(str카드번호) & "'" & " AND 카드거래종류='" & cls카드거래종류.거래 & "'"
			Else
				rd.Close()
				' A zero 전표번호 asks cls전표 for a new number on the 기초 date; if that also yields 0,
				' nothing is written and False is returned.
				If n전표번호 = 0 Then
					n전표번호 = cls전표.get신규전표번호(scrid, Date.Parse(DatabaseManager.cls기준일자종류.기초), "")
					If n전표번호 = 0 Then
						write기초잔액 = False
						Exit Try
					End If
				End If
				
	            ' New rows take 전표종류 매출 with 카드수수료율 and 카드수수료 set to 0.
	            cmd.CommandText = "insert into " & TBLNAME_카드내역 & "(거래일자,자료종류,전표번호,전표종류,거래처코드,카드구분, 카드번호, 카드거래종류, 거래금액, 입출금액" & ", 카드수수료율, 카드수수료" & ")" & " values (" & DATE_QT & cls기준일자종류.기초 & DATE_QT & ",'1'" & ", " & n전표번호 & ",'" & cls전표종류.매출 & "'" & ",'" & sqlStr(str거래처코드) & "'" & ",'" & sqlStr(str카드구분) & "'" & ",'" & sqlStr(str카드번호) & "'" & ",'" & cls카드거래종류.거래 & "'" & ", " & d거래금액 & ", " & d입출금액 & ", 0, 0" & ")"
			End If
			
	        ' One ExecuteNonQuery serves both branches, running whichever UPDATE or INSERT text
	        ' was just set.
	        cmd.ExecuteNonQuery()
		Catch ex As Exception
			write기초잔액 = False
	        resetodbcCmd(cmd, rd)
	        Throw New Exception(ex.ToString)
		End Try
		resetodbcCmd(cmd, rd)
	End Function
	
    ' O, 폐기여부=N
    '2017년2월7일/일자별시재표에서 누락되는 전표에 대해서 기초잔액현재액이금액에 반영되지 않아서 입출잔액에 반영되도록 추가/.
    Public Function write기초잔액2(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim q As String

        write기초잔액2 = True

        Try
            Call setodbcCmd(cmd, rd)
            ' Unlike write기초잔액, the lookup uses this object's own 거래일자 rather than the 기초 date.
            q = "select * from " & TBLNAME_카드내역 & " where " & "거래일자=" & DATE_QT & Me.거래일자.ToShortDateString & DATE_QT & " AND 자료종류='1'" & " AND 전표번호=" & Me.전표번호 & " AND 거래처코드='" & sqlStr(Me.거래처코드) & "'" & " AND 카드구분='" & sqlStr(Me.카드구분) & "'" & " and 카드번호='" & sqlStr(Me.카드번호) & "'" & " AND 카드거래종류='" & cls카드거래종류.거래 & "'"
            cmd.CommandText = q
            rd = cmd.ExecuteReader

            If rd.HasRows Then
                '//update
                rd.Close()
                ' Besides the amounts, this update also rewrites 적요, 카드수수료율 and 비고 from this
                ' object.
                q = "update " & TBLNAME_카드내역 & " set " & "  적요='" & sqlStr(Me.적요) & "'" & ", 거래금액=" & Me.거래금액 & ", 입출금액=" & Me.입출금액 & ", 카드수수료율=" & Me.카드수수료율 & ", 비고='" & sqlStr(Me.비고) & "'" & " where " & "거래일자=" & DATE_QT & Me.거래일자.ToShortDateString & DATE_QT & " AND 자료종류='1'" & " AND 전표번호=" & Me.전표번호 & " AND 거래처코드='" & sqlStr(Me.거래처코드) & "'" & " AND 카드구분='" & sqlStr(Me.카드구분) & "'" & " and 카드번호='" & sqlStr(Me.카드번호) & "'" & " AND 카드거래종류='" & cls카드거래종류.거래 & "'"
            Else
                rd.Close()

                If Me.전표번호 = 0 Then
                    ' The new number is stored back into Me.전표번호, so the caller sees which 전표번호
                    ' the inserted row got.
                    Me.전표번호 = cls전표.get신규전표번호(scrid, Me.거래일자, "")
                    If Me.전표번호 = 0 Then
                        write기초잔액2 = False
                        Exit Try
                    End If
                End If

                q = "insert into " & TBLNAME_카드내역 & "(거래일자,자료종류,전표번호,전표종류,거래처코드,카드구분, 카드번호, 카드거래종류, 적요,거래금액, 입출금액, 카드수수료율, 카드수수료, 비고)" & " values (" & "  " & DATE_QT & Me.거래일자.ToShortDateString & DATE_QT & ",'1'" & ", " & Me.전표번호 & ",'" & sqlStr(Me.전표종류) & "'" & ",'" & sqlStr(Me.거래처코드) & "'" & ",'" & sqlStr(Me.카드구분) & "'" & ",'" & sqlStr(Me.카드번호) & "'" & ",'" & cls카드거래종류.거래 & "'" & ",'" & sqlStr(Me.적요) & "'" & ", " & Me.거래금액 & ", " & Me.입출금액 & ", " & Me.카드수수료율 & ", 0" & ",'" & sqlStr(Me.비고) & "'" & ")"
            End If

            cmd.CommandText = q
            cmd.ExecuteNonQuery()
            cmd.Dispose()
        Catch ex As Exception
            write기초잔액2 = False
            ' Errors are shown in a message box and reported as False rather than rethrown, unlike
            ' write기초잔액.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        resetodbcCmd(cmd, rd)
    End Function
	
    ' O, 폐기여부=N
    Public Function update기초잔액전표번호(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim q As String

        update기초잔액전표번호 = True

        Try
            Call setodbcCmd(cmd, rd)

            ' Acts only when 전표번호 is 0; a row that already has a number returns False and nothing
            ' is changed.
            If Me.전표번호 <> 0 Then
                update기초잔액전표번호 = False
                Exit Try
            Else
                Me.전표번호 = cls전표.get신규전표번호(scrid, Me.거래일자, "")
                If Me.전표번호 = 0 Then
                    update기초잔액전표번호 = False
                    Exit Try
                End If
            End If

            ' Moves the 자료종류 '1' row from 전표번호 0 to the new number, matching on 거래금액 as well as
            ' the card keys, so a row whose amount differs is left at 0.
            q = "update " & TBLNAME_카드내역 & " set 전표번호=" & Me.전표번호 & " where " & "거래일자=" & DATE_QT & Me.거래일자.ToShortDateString & DATE_QT & " AND 자료종류='1'" & " AND 전표번호=0" & " AND 거래처코드='" & sqlStr(Me.거래처코드) & "'" & " AND 카드구분='" & sqlStr(Me.카드구분) & "'" & " and 카드번호='" & sqlStr(Me.카드번호) & "'" & " and 카드거래종류='" & cls카드거래종류.거래 & "'" & " and 거래금액=" & Me.거래금액

            cmd.CommandText = q
            cmd.ExecuteNonQuery()

            ' Gives the matching 자료종류 '0' row the same number, so with a new number such as 57
            ' both rows that held 0 end up at 57.
            q = "update " & TBLNAME_카드내역 & " set 전표번호=" & Me.전표번호 & " where " & "거래일자=" & DATE_QT & Me.거래일자.ToShortDateString & DATE_QT & " AND 자료종류='0'" & " AND 전표번호=0" & " AND 거래처코드='" & sqlStr(Me.거래처코드) & "'" & " AND 카드구분='" & sqlStr(Me.카드구분) & "'" & " and 카드번호='" & sqlStr(Me.카드번호) & "'" & " and 카드거래종류='" & cls카드거래종류.거래 & "'" & " and 거래금액=" & Me.거래금액

            cmd.CommandText = q
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            update기초잔액전표번호 = False
            resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, rd)
    End Function

End Class
