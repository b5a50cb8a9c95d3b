' Keeps program settings as name/value rows in a 환경설정 table, and can create that table with an
' identity column that suits the database type. Most readers and writers go through the shared
' oleConn: each first calls checkDB기본자료 to reopen it, then pairs setOleCmd with resetOleCmd around
' one command. The two flag updates use ODBC and are gated by DatabaseManager.g_canDoQuery(scrid).
' The first-run check chains isFirstTimeRun, 환경설정여부, 환경재설정여부 and then copy환경변수2환경설정테이블. Along that
' chain, values kept per folder are copied into the table rows marked isitlocal='True'.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Public Class cls환경설정

    Public var_value_msgsql As String
    Public Const TBLNAME_환경설정_지역 As String = "환경설정"
    Public Const 변수이름_외부자료폴더 As String = "외부자료폴더"
    Public Const 변수이름_외부자료파일 As String = "외부자료파일"
    Public Const KEY_만상 As String = "SOFTWARE\MansangR2"
    Public Const KEY_만상_설치 As String = "SOFTWARE\MansangR2\Setup"
    Public Const KEY_만상_환경설정 As String = "SOFTWARE\MansangR2\환경설정"
    Public Const KEY_만상_환경설정_V1 As String = "SOFTWARE\Mansang\환경설정"

    Private _idChars() As Char = {Chr(42), Chr(17), Chr(0), Chr(17), Chr(1), Chr(27), Chr(8)}

    Public Const VARNAME_LASTUPDATEVERSION As String = "LastUpdateVersion"
    Public Const VARNAME_UPDATESERVER As String = "UpdateServer"
    Private Const DATANAME_최종작업전표종류 As String = "최종작업전표종류"
    ''' <summary>
    ''' Only create환경설정 and updateIsItLocalCanModify build their SQL from this field. The OleDb
    ''' queries below write the table name 환경설정 literally, so changing this value does not redirect
    ''' them.
    ''' </summary>
    Public Shared TBLNAME_환경설정 As String = "환경설정"

    Private Shared strZero3 As Char() = {Chr(61), Chr(40), Chr(19)}
    Private Shared strManSang As Char() = {Chr(64), Chr(121), Chr(77), Chr(125), Chr(88), Chr(42), Chr(40)}

    ''' <summary>
    ''' Builds and runs a CREATE TABLE. var_name is the primary key, so each setting name can have
    ''' only one row, and id must be unique. The function returns False only when g_canDoQuery
    ''' refuses, after showing a message. Any failure of the statement itself, such as the table
    ''' already existing, is discarded and the result stays True.
    ''' </summary>
    Public Shared Function create환경설정(ByVal scrid As String) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            strQuery = "CREATE TABLE " & cls환경설정.TBLNAME_환경설정
            strQuery = strQuery & "("
            ' The comparison is exact, so any DB종류 other than "MYSQL", including "mysql", takes
            ' the IDENTITY(1,1) branch.
            If (Common.g_작업환경.DB종류 = "MYSQL") Then
                strQuery = strQuery & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery = strQuery & "isitlocal          varchar(6) NULL ,"
            strQuery = strQuery & "can_modify         varchar(8) NULL ,"
            strQuery = strQuery & "var_name           varchar(50) not NULL ,"
            strQuery = strQuery & "var_value          varchar(255) NULL ,"
            strQuery = strQuery & "var_value_default  varchar(255) NULL ,"
            strQuery = strQuery & "var_value_mysql    varchar(255) NULL ,"
            strQuery = strQuery & "var_value_mssql    varchar(255) NULL ,"
            strQuery = strQuery & "var_value_oracle   varchar(255) NULL ,"
            strQuery = strQuery & "var_desc           varchar(255) NULL ,"
            strQuery = strQuery & "constraint p1_환경설정 primary key (var_name),"
            strQuery = strQuery & "constraint u1_환경설정 unique (id)"
            ' Whatever DatabaseManager.g_strCHARSET holds is appended after the closing
            ' parenthesis as table options.
            strQuery = strQuery & ") " & DatabaseManager.g_strCHARSET

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

        Return bRet
    End Function


    ''' <summary>
    ''' Calls openDB기본자료 to reopen oleConn when it is Nothing, Closed or Broken, and returns its
    ''' result. Other states, such as Open or Connecting, are left alone and give True. An exception
    ''' is shown in a message box and gives False.
    ''' </summary>
    Public Function checkDB기본자료() As Boolean
        Dim bRet As Boolean = True
        Dim bNeedReset As Boolean = False

        Try
            If (oleConn Is Nothing) Then
                bNeedReset = True
            ElseIf (Not oleConn Is Nothing) Then
                Select Case oleConn.State
                    Case ConnectionState.Closed, ConnectionState.Broken
                        bNeedReset = True
                End Select
            End If

            If (bNeedReset) Then
                bRet = DatabaseManager.openDB기본자료(oleConn)
                If (bRet = False) Then
                    Exit Try
                End If
            End If
        Catch ex As Exception
            bRet = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Returns False only when the 환경재설정여부 row exists and its trimmed value is "false" in any
    ''' letter case. For example, " FALSE " becomes "FALSE" and then "false", giving False. A
    ''' missing row or any other text gives True, and so does a connection that cannot be opened. An
    ''' exception gives False.
    ''' </summary>
    Public Function 환경재설정여부() As Boolean
        Dim bRet As Boolean = True
        Dim oleCmd As OleDbCommand
        Dim oleRd As OleDbDataReader
        Dim strQuery As String
        Dim str변수값 As String

        Try
            If checkDB기본자료() = False Then
                Return True
            End If

            Call DatabaseManager.setOleCmd(oleConn, oleTrans, oleCmd, oleRd)

            strQuery = "SELECT var_value FROM 환경설정 WHERE var_name='환경재설정여부'"
            oleCmd.CommandText = strQuery
            oleRd = oleCmd.ExecuteReader()

            If (oleRd.HasRows() = True) Then
                oleRd.Read()
                str변수값 = Trim(cls공통.checknull(oleRd("var_value"), "S"))
                If (str변수값.ToLower = "false") Then
                    bRet = False
                End If
            End If

            oleRd.Close()
        Catch ex As Exception
            bRet = False
        End Try

        Call DatabaseManager.resetOleCmd(oleCmd, oleRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Writes the given text to the 환경재설정여부 row, with Nothing stored as "". If that row does not
    ''' exist, nothing is changed and the result is still True.
    ''' </summary>
    Public Function update환경재설정여부(ByVal str여부 As String) As Boolean
        Dim bRet As Boolean = True
        Dim oleCmd As OleDbCommand
        Dim oleRd As OleDbDataReader
        Dim strQuery As String

        Try
            If checkDB기본자료() = False Then
                Return True
            End If

            Call DatabaseManager.setOleCmd(oleConn, oleTrans, oleCmd, oleRd)

            strQuery = "UPDATE 환경설정 SET var_value=? WHERE var_name='환경재설정여부'"
            oleCmd.CommandText = strQuery
            oleCmd.Parameters.Clear()
            oleCmd.Parameters.AddWithValue("@var_value", If(str여부, ""))
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception
            bRet = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Call DatabaseManager.resetOleCmd(oleCmd, oleRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Sets var_value for one setting name. A name with no row changes nothing and still returns
    ''' True.
    ''' </summary>
    Public Function update변수값(ByVal strName As String, _
    ByVal strVal As String) As Boolean
        Dim bRet As Boolean = True
        Dim oleCmd As OleDbCommand
        Dim oleRd As OleDbDataReader
        Dim strQuery As String

        Try
            If (checkDB기본자료() = False) Then
                Return True
            End If
            Call DatabaseManager.setOleCmd(oleConn, oleTrans, oleCmd, oleRd)

            strQuery = "UPDATE 환경설정 SET var_value=? WHERE var_name=?"
            oleCmd.CommandText = strQuery
            oleCmd.Parameters.Clear()
            ' OleDb binds ? markers by position, not by the "@" names. The value must therefore be
            ' added before the name to match the SET ... WHERE order.
            oleCmd.Parameters.AddWithValue("@var_value", If(strVal, ""))
            oleCmd.Parameters.AddWithValue("@var_name", If(strName, ""))
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception
            bRet = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Call DatabaseManager.resetOleCmd(oleCmd, oleRd)
        Return bRet
    End Function


    ''' <summary>
    ''' The result is True after the update runs, and also when g_canDoQuery refuses. Any exception
    ''' resets the command and is rethrown, with the original ex.ToString text as the message.
    ''' </summary>
    Public Function updateIsItLocalCanModify(ByVal strVarName As String, _
    ByVal bIsItLocal As Boolean, _
    ByVal bCanModify As Boolean) As Boolean
        Dim bRet As Boolean = False
        Dim bIsOkToContinue As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader
        Dim strQuery As String

        Try

            If DatabaseManager.g_canDoQuery(scrid) = False Then
                Return True
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            strQuery = "UPDATE " & TBLNAME_환경설정
            ' Concatenating a Boolean gives the text "True" or "False". copy환경변수2환경설정테이블 later
            ' matches that exact text with isitlocal='True'.
            strQuery = strQuery & " SET isitlocal='" & bIsItLocal & "'"
            strQuery = strQuery & ", can_modify='" & bCanModify & "'"
            strQuery = strQuery & " WHERE var_name=?"

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@var_name", If(strVarName, ""))
            odbcCmd.ExecuteNonQuery()

            bRet = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Renames the row '견적서_수당합계표시여부' to '견적서_수량합계표시여부'. If the old name is absent, zero rows
    ''' change and the result is True. If both names already exist, the primary key on var_name
    ''' rejects the update, and the exception is rethrown.
    ''' </summary>
    Public Function update견적서_수량합계표시여부() As Boolean
        Dim bRet As Boolean = True
        Dim bIsOkToContinue As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader
        Dim strQuery As String

        Try

            If DatabaseManager.g_canDoQuery(scrid) = False Then
                Return True
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            strQuery = "UPDATE " & TBLNAME_환경설정
            strQuery = strQuery & " SET var_name='견적서_수량합계표시여부'"
            strQuery = strQuery & " WHERE var_name='견적서_수당합계표시여부'"

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function


    ''' <summary>
    ''' Loads every row whose isitlocal is 'True' into table "1" of a DataSet. For each row, it
    ''' fetches getConfigString폴더별(var_name, "") and writes that into var_value. Fill has finished
    ''' reading before the loop reuses oleCmd for the UPDATE statements. An exception stops the loop
    ''' and returns False, and rows already updated are not undone here.
    ''' </summary>
    Private Function copy환경변수2환경설정테이블() As Boolean
        Dim bRet As Boolean = True
        Dim oleCmd As OleDbCommand
        Dim oleRd As OleDbDataReader
        Dim strQuery As String
        Dim oleDA As New OleDbDataAdapter
        Dim oleDS As New DataSet
        Dim oleRW As DataRow
        Dim strVarName, str값 As String
        Dim lngLoop, ubLimit As Integer

        Try
            If checkDB기본자료() = False Then
                Return False
            End If

            Call DatabaseManager.setOleCmd(oleConn, oleTrans, oleCmd, oleRd)

            strQuery = "SELECT * FROM 환경설정 WHERE isitlocal='True'"
            oleCmd.CommandText = strQuery
            oleDA.SelectCommand = oleCmd
            oleDS.Clear()
            oleDA.Fill(oleDS, "1")
            ubLimit = oleDS.Tables("1").Rows.Count

            For lngLoop = 0 To ubLimit - 1
                oleRW = oleDS.Tables("1").Rows.Item(lngLoop)

                strVarName = Trim(cls공통.checknull(oleRW("var_name"), "S"))
                str값 = getConfigString폴더별(strVarName, "")

                ' Because = binds tighter than And, this reads as "value is not blank and name is
                ' not 상호". A blank folder value leaves the stored var_value as it was, and the 상호
                ' row is never overwritten.
                If (Trim(str값) = "") = False And _
                strVarName = "상호" = False Then
                    strQuery = "UPDATE 환경설정 SET var_value=? WHERE var_name=?"
                    oleCmd.CommandText = strQuery
                    oleCmd.Parameters.Clear()
                    oleCmd.Parameters.AddWithValue("@var_value", If(str값, ""))
                    oleCmd.Parameters.AddWithValue("@var_name", If(strVarName, ""))
                    oleCmd.ExecuteNonQuery()
                End If
            Next
            oleDS.Clear()
        Catch ex As Exception
            bRet = False
        End Try

        Call DatabaseManager.resetOleCmd(oleCmd, oleRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Writes str여부 to the 환경설정여부 row. It then always sets the per-folder value to "True", whatever
    ''' was passed. For example, passing "False" stores "False" in the table but "True" in the
    ''' folder value.
    ''' </summary>
    Public Function update환경설정여부(ByVal str여부 As String) As Boolean
        Dim bRet As Boolean = True
        Dim oleCmd As OleDbCommand
        Dim oleRd As OleDbDataReader
        Dim strQuery As String

        Try
            If checkDB기본자료() = False Then
                Return True
            End If

            Call DatabaseManager.setOleCmd(oleConn, oleTrans, oleCmd, oleRd)

            strQuery = "UPDATE 환경설정 SET var_value=? WHERE var_name='환경설정여부'"
            oleCmd.CommandText = strQuery
            oleCmd.Parameters.Clear()
            oleCmd.Parameters.AddWithValue("@var_value", If(str여부, ""))
            oleCmd.ExecuteNonQuery()

            Call setConfigString폴더별("환경설정여부", "True", "")
        Catch ex As Exception
            bRet = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Call DatabaseManager.resetOleCmd(oleCmd, oleRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Returns True only when three things hold. The folder value 환경설정여부 must be "true" after
    ''' trimming, in any letter case. 환경재설정여부 must report False. The copy into the table must then
    ''' succeed. Every other path, including an exception, returns False.
    ''' </summary>
    Public Function 환경설정여부() As Boolean
        Dim bRet As Boolean = False
        Dim str여부 As String

        Try
            str여부 = Trim(cls공통.checknull(getConfigString폴더별("환경설정여부", ""), "S"))
            If (str여부.ToLower = "true") Then
                If (환경재설정여부() = False) Then
                    bRet = copy환경변수2환경설정테이블()
                End If
            End If
        Catch ex As Exception
            bRet = False
        End Try

        Return bRet
    End Function


    ''' <summary>
    ''' Returns 0 when 환경설정여부 is True, 1 when it is False, and -1 only when an exception reaches
    ''' this level, after showing it.
    ''' </summary>
    Public Function isFirstTimeRun() As Integer
        Dim intRet As Integer = 1

        Try
            If (환경설정여부() = True) Then
                intRet = 0
            Else
                intRet = 1
            End If
        Catch ex As Exception
            intRet = -1
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Return intRet
    End Function

End Class
