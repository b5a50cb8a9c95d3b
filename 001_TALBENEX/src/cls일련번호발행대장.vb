' Keeps one counter per table name in the 일련번호발행대장 table over the shared ODBC command. get일련번호
' hands out the next value for a name, creating its row at 0 on first use, and create일련번호발행대장
' builds the table in MySQL or identity syntax. 테이블검사 probes for the table under its default name;
' when the probe fails, it creates the table and copies in the first row it read beforehand. Every
' method reads the Shared table name, and 테이블검사 resets it to the default.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc
Public Class cls일련번호발행대장
 Public Const clsName As String = "일련번호발행대장"
 Public scrid As String  'Form ID: 오류메세지 출력시에 사용됨
 Public Shared TBLNAME_일련번호발행대장 As String = "일련번호발행대장"
 Public Shared TBLNAME_일련번호발행대장_default As String = "일련번호발행대장"

 Public Sub New(Optional ByVal scr_id As String = "")
  scrid = scr_id
 End Sub
 ''' <summary>
 ''' When the connection check fails, it exits before the result is assigned and so returns False.
 ''' Errors from CREATE TABLE are swallowed, and True is returned.
 ''' </summary>
 Public Shared Function create일련번호발행대장(ByVal scrid As String) As Boolean

  Dim bSuccess As Boolean = True
  Dim Cmd As OdbcCommand = Nothing
  Dim dr As OdbcDataReader = Nothing

  Try
   If g_canDoQuery(scrid) = False Then
    MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
    Exit Function
   End If
   '--------------------------------------
   setodbcCmd(Cmd, dr)
   '--------------------------------------
   Dim sql As String
   sql = "CREATE TABLE " & TBLNAME_일련번호발행대장
   sql = sql & "("
   ' Only DB종류 "MYSQL" gets AUTO_INCREMENT; any other value gets IDENTITY(1,1).
   If g_작업환경.DB종류 = "MYSQL" Then
    sql = sql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
   Else
    sql = sql & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
   End If
   sql = sql & "테이블명       VARCHAR (50) NULL ,"
   sql = sql & "일련번호       bigint NULL,"
   sql = sql & "CONSTRAINT U1_일련번호발행대장 UNIQUE"
   sql = sql & "(ID)"
   sql = sql & ") " & g_strCHARSET
   Cmd.CommandText = sql
   Cmd.ExecuteNonQuery()
  Catch ex As Exception

  End Try ''=====catch
  ''---------------------------------
  resetodbcCmd(Cmd, dr)
  ''---------------------------------
  create일련번호발행대장 = bSuccess
 End Function

 ''' <summary>
 ''' Returns the next counter for str테이블명 in n일련번호. A first call for a name inserts it at 0, the
 ''' update raises it to 1, and 1 is returned; the next call returns 2. The one parameter added here
 ''' binds the ? in all four statements.
 ''' </summary>
 Public Shared Function get일련번호(ByVal str테이블명 As String, ByRef n일련번호 As Long) As Boolean
  Dim bSuccess As Boolean = False, bRecExist As Boolean = False
  Dim Cmd As OdbcCommand = Nothing
  Dim dr As OdbcDataReader = Nothing
  Try
   ' Any exit before the final read leaves n일련번호 at 0 and the result False.
   n일련번호 = 0
   If g_canDoQuery("") = False Then
    MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
    Exit Function
   End If
   setodbcCmd(Cmd, dr)
   Cmd.Parameters.Clear()
   Cmd.Parameters.AddWithValue("테이블명", str테이블명)
   Dim sql As String
   sql = "select 일련번호 from " & TBLNAME_일련번호발행대장 & " where 테이블명=?"
   Cmd.CommandText = sql
   dr = Cmd.ExecuteReader
   bRecExist = dr.HasRows
   ' The reader is closed before the same command runs its next statement.
   dr.Close()
   If bRecExist = False Then
    sql = "INSERT INTO " & TBLNAME_일련번호발행대장
    sql = sql & "(테이블명, 일련번호)"
    sql = sql & " VALUES("
    sql = sql & "?, 0"
    sql = sql & ")"
    Cmd.CommandText = sql
    Cmd.ExecuteNonQuery()
   End If
   sql = "update " & TBLNAME_일련번호발행대장
   sql = sql & " set 일련번호 = 일련번호 + 1"
   sql = sql & " where 테이블명=?"
   Cmd.CommandText = sql
   Cmd.ExecuteNonQuery()

   sql = "select 일련번호 from " & TBLNAME_일련번호발행대장 & " where 테이블명=?"
   Cmd.CommandText = sql
   dr = Cmd.ExecuteReader
   If dr.HasRows Then
    dr.Read()
    n일련번호 = CLng(checknull(dr.Item("일련번호"), "L"))
   End If
   dr.Close()
   bSuccess = True
  Catch ex As Exception
   resetodbcCmd(Cmd, dr)
   Throw New Exception(ex.ToString)
  End Try
  '-----------
  resetodbcCmd(Cmd, dr)
  get일련번호 = bSuccess
  '----------
 End Function

 Public Shared Function 테이블검사() As Boolean
  Dim bSuccess As Boolean = False
  Dim Cmd As OdbcCommand = Nothing
  Dim dr As OdbcDataReader = Nothing
  Dim sqlstmt As String
  Try
   If g_canDoQuery("") = False Then
    MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
    Exit Function
   End If
   setodbcCmd(Cmd, dr)
   '-------------------------------------------------
   '기존 일련번호 가지고 있음..
   Dim 테이블명 As String = "", 일련번호 As Double = 0
   ' Reads the first row under the current table name and ignores errors, so a missing table
   ' leaves 테이블명 empty and 일련번호 0.
   Try
    sqlstmt = "select * from " & TBLNAME_일련번호발행대장
    Cmd.CommandText = sqlstmt
    dr = Cmd.ExecuteReader
    If dr.HasRows Then
     dr.Read()
     테이블명 = checknull(dr.Item("테이블명"), "S")
     일련번호 = checknull(dr.Item("일련번호"), "D")
    End If
    dr.Close()
   Catch ex As Exception
   End Try
   Try
    ' The probe always uses the default name. Only its failure creates the table and restores the
    ' row read above, and only when that row had a name and a non-zero counter.
    TBLNAME_일련번호발행대장 = TBLNAME_일련번호발행대장_default
    sqlstmt = "SELECT 일련번호 FROM " & TBLNAME_일련번호발행대장
    Cmd.CommandText = sqlstmt
    dr = Cmd.ExecuteReader
    dr.Close()
   Catch ex As Exception
    create일련번호발행대장("")
    If 테이블명 <> "" And 일련번호 <> 0 Then
     sqlstmt = "INSERT INTO " & TBLNAME_일련번호발행대장
     sqlstmt = sqlstmt & " (테이블명, 일련번호)"
     sqlstmt = sqlstmt & " VALUES ("
     sqlstmt = sqlstmt & " ?"
     sqlstmt = sqlstmt & "," & CStr(일련번호)
     sqlstmt = sqlstmt & ")"
     Cmd.CommandText = sqlstmt
     Cmd.Parameters.Clear()
     Cmd.Parameters.AddWithValue("테이블명", 테이블명)
     Cmd.ExecuteNonQuery()
    End If
   End Try
   bSuccess = True
  Catch ex As Exception
   resetodbcCmd(Cmd, dr)
   Throw New Exception(ex.ToString)
  End Try
  resetodbcCmd(Cmd, dr)
  테이블검사 = bSuccess
 End Function

End Class
