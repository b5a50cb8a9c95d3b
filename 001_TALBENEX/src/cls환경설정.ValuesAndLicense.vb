' Loads program settings from a table of named variables, stores single settings back to it, and
' checks license keys. Local settings are read through the OleDb connection held in oleConn and
' oleTrans, and shared settings through ODBC. Each row's var_name and var_value is handed to
' get환경변수값, which applies it to the cls작업환경 passed in, so whichever read runs last sets the final
' value for a name. get환경설정값 sets the order: local rows first, then server info, then either the
' shared rows or the remaining local rows. Key checks build an id string from _idChars and pass it
' to clsDecode with the business number, company name and key.
Imports system.data.oledb
Imports merchant

Partial Public Class cls환경설정
    Public var_value_default As String
    Public var_value_mysql As String
    Public var_value_oracle As String
    ''' <summary>
    ''' Applies every local 환경설정 row matched by strWhere to 작업환경. strWhere is appended to the SELECT
    ''' as it stands, so it must begin with " WHERE". Returns False when checkDB기본자료 fails or any
    ''' step throws. The exception is shown in a message box and is not rethrown.
    ''' </summary>
    Function get지역환경값(ByRef 작업환경 As cls작업환경, Optional ByVal strWhere As String = " WHERE isitlocal='True'") As Boolean
        '환경설정를 읽는다.
        Dim comm As OleDbCommand
        Dim rd As OleDbDataReader

        get지역환경값 = True
        Try
            ' Exit Function here skips resetOleCmd, because no command or reader has been set up
            ' yet.
            get지역환경값 = checkDB기본자료()
            If get지역환경값 = False Then Exit Function

            DatabaseManager.setOleCmd(oleConn, oleTrans, comm, rd)

            Dim strQuery As String = "SELECT * FROM " & "환경설정" & strWhere
            comm.CommandText = strQuery
            rd = comm.ExecuteReader

            Dim var_name0 As String
            Dim var_value0 As String = "True"
            Do While rd.Read
                var_name0 = Trim(cls공통.checknull(rd.Item("var_name"), "S"))
                ' A folder-level value from getConfigString폴더별 takes priority over the table. For
                ' example, "  5 " from the folder config is used as "5", and only a blank result
                ' falls back to the row's var_value.
                var_value0 = Trim(getConfigString폴더별(var_name0, ""))
                If var_value0 = "" Then
                    var_value0 = Trim(cls공통.checknull(rd.Item("var_value"), "S"))
                End If
                get환경변수값(작업환경, var_name0, var_value0)
            Loop
            rd.Close()
        Catch ex As Exception
            get지역환경값 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        ' Runs after both success and a caught error, so the command and reader are reset on
        ' either path.
        DatabaseManager.resetOleCmd(comm, rd)
    End Function

    ''' <summary>
    ''' Reads one local variable by name. str변수값 is cleared first, so a missing row gives "" with a
    ''' True result. If several rows share the name, only the first one read is used. Errors reset
    ''' the command and are rethrown as a new Exception whose message is the full text of the
    ''' original, so the original exception type is lost.
    ''' </summary>
    Public Function get지역변수값(ByVal str변수명 As String, ByRef str변수값 As String) As Boolean
        '지역에서 변수값을 읽는다.
        Dim comm As OleDbCommand
        Dim rd As OleDbDataReader

        get지역변수값 = True
        Try
            str변수값 = ""
            get지역변수값 = checkDB기본자료()
            If get지역변수값 = False Then Exit Function

            DatabaseManager.setOleCmd(oleConn, oleTrans, comm, rd)

            Dim strQuery As String = "SELECT * FROM " & "환경설정"
            strQuery = strQuery & " WHERE var_name=?"
            comm.CommandText = strQuery
            comm.Parameters.Clear()
            ' A Nothing name becomes "", which matches only rows whose var_name is empty.
            comm.Parameters.AddWithValue("var_name", If(str변수명, ""))
            rd = comm.ExecuteReader
            Dim var_value0 As String = "True"
            If rd.HasRows Then
                rd.Read()
                str변수값 = cls공통.checknull(rd.Item("var_value"), "S")
            End If
            rd.Close()
        Catch ex As Exception
            get지역변수값 = False
            DatabaseManager.resetOleCmd(comm, rd)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetOleCmd(comm, rd)
    End Function

    ''' <summary>
    ''' XORs every character of _idChars in place with &amp;H69. For example, a character code of
    ''' &amp;H41 becomes &amp;H28. Because XOR with the same value undoes itself, a second call
    ''' restores the array, so the key checks below see different input depending on how many times
    ''' this has run.
    ''' </summary>
    Private Sub decodeID()
        Dim i As Integer
        For i = 0 To UBound(_idChars)
            _idChars(i) = Chr(Asc(_idChars(i)) Xor &H69)
        Next
    End Sub

    ''' <summary>
    ''' Stores clsDecode.gcn of the current _idChars contents as the company name, overwriting
    ''' whatever 상호 held.
    ''' </summary>
    Private Sub set데모버전상호(ByRef 작업환경 As cls작업환경)
        Dim str, strReturn As String
        Dim clsD As clsDecode

        str = New String(_idChars)
        clsD = New clsDecode
        strReturn = clsD.gcn(str)
        작업환경.회사정보.상호 = strReturn
    End Sub

    ''' <summary>
    ''' XORs each character of strZero3 with a key that depends on its position, 13 + i * 11: index
    ''' 0 uses 13, index 1 uses 24 and index 3 uses 46. It returns a new string and leaves strZero3
    ''' itself unchanged, unlike decodeID.
    ''' </summary>
    Public Shared Function getZero3() As String
        Dim i As Integer
        ' Sized with the same upper bound so that every source character has a slot.
        Dim strZero1(UBound(strZero3)) As Char

        For i = 0 To UBound(strZero3)
            strZero1(i) = Chr(Asc(strZero3(i)) Xor (13 + i * 11))
        Next

        getZero3 = New String(strZero1)
    End Function

    ''' <summary>
    ''' Same position-keyed XOR as getZero3 (13 + i * 11), applied to strManSang. The source array
    ''' is not modified.
    ''' </summary>
    Public Shared Function GetDecodedManSangTable() As String
        Dim i As Integer
        Dim strManSang1(UBound(strManSang)) As Char

        For i = 0 To UBound(strManSang)
            strManSang1(i) = Chr(Asc(strManSang(i)) Xor (13 + i * 11))
        Next

        GetDecodedManSangTable = New String(strManSang1)
    End Function

    ''' <summary>
    ''' Any nonzero result from ValidateKey counts as valid. A blank business number, name or key gives False
    ''' without calling the decoder. This overload has no Try, so decoder exceptions reach the
    ''' caller.
    ''' </summary>
    Function valid인증키(ByRef 작업환경 As cls작업환경) As Boolean
        Dim str, strReturn As String
        Dim clsD As clsDecode
        Dim nReturn As Integer

        valid인증키 = False

        If Trim(작업환경.회사정보.사업자번호) = "" Then Exit Function
        If Trim(작업환경.회사정보.상호) = "" Then Exit Function
        If Trim(작업환경.인증키) = "" Then Exit Function

        '체크 인증키
        str = New String(_idChars)
        clsD = New clsDecode
        ' Application.ProductName is passed along, so the check also depends on the running
        ' executable's product name.
        nReturn = clsD.ValidateKey(str, Application.ProductName, 작업환경.회사정보.사업자번호, 작업환경.회사정보.상호, 작업환경.인증키)
        If nReturn <> 0 Then
            valid인증키 = True
        End If
    End Function

    ''' <summary>
    ''' Same checks as the 작업환경 overload, but it takes plain values, and any exception, including
    ''' one from the decoder, is swallowed and leaves the result False.
    ''' </summary>
    Function valid인증키(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        Dim str, strReturn As String
        Dim clsD As clsDecode
        Dim nReturn As Integer

        valid인증키 = False

        Try
            If Trim(str사업자번호) = "" Then Exit Function
            If Trim(str상호) = "" Then Exit Function
            If Trim(str인증키) = "" Then Exit Function

            '체크 인증키
            str = New String(_idChars)
            clsD = New clsDecode
            nReturn = clsD.ValidateKey(str, Application.ProductName, str사업자번호, str상호, str인증키)
            If nReturn <> 0 Then
                valid인증키 = True
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Plugin wrappers map a product to a kind index: open market 1, 다나와 2, 에누리 3, 독립몰 4, 디어몰 5,
    ''' AS관리 7 (ValidateKeyWithKind's kind). The index must match the key's issuing product.
    ''' </summary>
    Function valid인증키오픈마켓(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        valid인증키오픈마켓 = valid인증키1(str사업자번호, str상호, str인증키)
    End Function

    ''' <summary>
    ''' Same blank-field guards as valid인증키. It calls ValidateKeyWithKind with kind 1, and a nonzero
    ''' result means valid. Exceptions leave False.
    ''' </summary>
    Function valid인증키1(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        Dim str, strReturn As String
        Dim clsD As clsDecode
        Dim nReturn As Integer

        valid인증키1 = False

        Try
            If Trim(str사업자번호) = "" Then Exit Function
            If Trim(str상호) = "" Then Exit Function
            If Trim(str인증키) = "" Then Exit Function

            '체크 인증키
            str = New String(_idChars)
            clsD = New clsDecode
            nReturn = clsD.ValidateKeyWithKind(str, Application.ProductName, str사업자번호, str상호, 1, str인증키)
            If nReturn <> 0 Then
                valid인증키1 = True
            End If
        Catch ex As Exception
        End Try
    End Function
    Function valid인증키다나와(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        valid인증키다나와 = valid인증키2(str사업자번호, str상호, str인증키)

    End Function
    ''' <summary>
    ''' Kind 2 version of valid인증키1. The guards, exception swallowing and nonzero-is-valid rule are
    ''' the same.
    ''' </summary>
    Function valid인증키2(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        Dim str, strReturn As String
        Dim clsD As clsDecode
        Dim nReturn As Integer

        valid인증키2 = False

        Try
            If Trim(str사업자번호) = "" Then Exit Function
            If Trim(str상호) = "" Then Exit Function
            If Trim(str인증키) = "" Then Exit Function

            '체크 인증키
            str = New String(_idChars)
            clsD = New clsDecode
            nReturn = clsD.ValidateKeyWithKind(str, Application.ProductName, str사업자번호, str상호, 2, str인증키)
            If nReturn <> 0 Then
                valid인증키2 = True
            End If
        Catch ex As Exception
        End Try
    End Function
    Function valid인증키에누리(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        valid인증키에누리 = valid인증키3(str사업자번호, str상호, str인증키)

    End Function
    ''' <summary>
    ''' Kind 3 version of valid인증키1, with the same guards and exception handling.
    ''' </summary>
    Function valid인증키3(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        Dim str, strReturn As String
        Dim clsD As clsDecode
        Dim nReturn As Integer

        valid인증키3 = False

        Try
            If Trim(str사업자번호) = "" Then Exit Function
            If Trim(str상호) = "" Then Exit Function
            If Trim(str인증키) = "" Then Exit Function

            '체크 인증키
            str = New String(_idChars)
            clsD = New clsDecode
            nReturn = clsD.ValidateKeyWithKind(str, Application.ProductName, str사업자번호, str상호, 3, str인증키)
            If nReturn <> 0 Then
                valid인증키3 = True
            End If
        Catch ex As Exception
        End Try

    End Function
    Function valid인증키독립몰(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        valid인증키독립몰 = valid인증키4(str사업자번호, str상호, str인증키)
    End Function
    ''' <summary>
    ''' Kind 4 version of valid인증키1. get공용환경값 calls it directly to verify the 독립몰 plugin key.
    ''' </summary>
    Function valid인증키4(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        Dim str, strReturn As String
        Dim clsD As clsDecode
        Dim nReturn As Integer

        valid인증키4 = False

        Try
            If Trim(str사업자번호) = "" Then Exit Function
            If Trim(str상호) = "" Then Exit Function
            If Trim(str인증키) = "" Then Exit Function

            '체크 인증키
            str = New String(_idChars)
            clsD = New clsDecode
            nReturn = clsD.ValidateKeyWithKind(str, Application.ProductName, str사업자번호, str상호, 4, str인증키)
            If nReturn <> 0 Then
                valid인증키4 = True
            End If
        Catch ex As Exception
        End Try
    End Function
    Function valid인증키디어몰(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        valid인증키디어몰 = valid인증키5(str사업자번호, str상호, str인증키)

    End Function
    ''' <summary>
    ''' Kind 5 version of valid인증키1, with the same guards and exception handling.
    ''' </summary>
    Function valid인증키5(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        Dim str, strReturn As String
        Dim clsD As clsDecode
        Dim nReturn As Integer

        valid인증키5 = False

        Try
            If Trim(str사업자번호) = "" Then Exit Function
            If Trim(str상호) = "" Then Exit Function
            If Trim(str인증키) = "" Then Exit Function

            '체크 인증키
            str = New String(_idChars)
            clsD = New clsDecode
            nReturn = clsD.ValidateKeyWithKind(str, Application.ProductName, str사업자번호, str상호, 5, str인증키)
            If nReturn <> 0 Then
                valid인증키5 = True
            End If
        Catch ex As Exception
        End Try
    End Function
    Function valid인증키AS관리(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        valid인증키AS관리 = valid인증키7(str사업자번호, str상호, str인증키)

    End Function
    ''' <summary>
    ''' Kind 7 version of valid인증키1. No kind 6 routine appears among these wrappers.
    ''' </summary>
    Function valid인증키7(ByVal str사업자번호 As String, ByVal str상호 As String, ByVal str인증키 As String) As Boolean
        Dim str, strReturn As String
        Dim clsD As clsDecode
        Dim nReturn As Integer

        valid인증키7 = False

        Try
            If Trim(str사업자번호) = "" Then Exit Function
            If Trim(str상호) = "" Then Exit Function
            If Trim(str인증키) = "" Then Exit Function

            '체크 인증키
            str = New String(_idChars)
            clsD = New clsDecode
            nReturn = clsD.ValidateKeyWithKind(str, Application.ProductName, str사업자번호, str상호, 7, str인증키)
            If nReturn <> 0 Then
                valid인증키7 = True
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Shared ODBC read of one variable from TBLNAME_환경설정. Unlike get지역변수값, it never clears str변수값,
    ''' so when no row matches or querying is not allowed, the caller's incoming value survives as a
    ''' default. Errors are reported through disErrMsg and give False.
    ''' </summary>
    Shared Function read공용변수값(ByVal scrid As String, ByVal str변수명 As String, ByRef str변수값 As String) As Boolean
        '공용테이블에서 변수값을 읽는다.
        Dim comm As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader

        read공용변수값 = True
        Try
            ' Returning True here means "nothing to do": str변수값 is left untouched and no command
            ' is created.
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                Return True
            End If

            DatabaseManager.setodbcCmd(comm, rd)

            Dim strQuery As String = "SELECT * FROM " & TBLNAME_환경설정
            strQuery = strQuery & " WHERE var_name=?"
            comm.CommandText = strQuery
            comm.Parameters.Clear()
            comm.Parameters.AddWithValue("var_name", If(str변수명, ""))
            rd = comm.ExecuteReader
            If rd.HasRows Then
                rd.Read()
                str변수값 = cls공통.checknull(rd.Item("var_value"), "S")
            End If
            rd.Close()
        Catch ex As Exception
            read공용변수값 = False
            DatabaseManager.resetodbcCmd(comm, rd)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(comm, rd)
    End Function

    ''' <summary>
    ''' Upserts one shared variable: a SELECT on var_name decides between INSERT and UPDATE. Errors
    ''' reset the command and are rethrown wrapped in a new Exception, so callers must catch them.
    ''' </summary>
    Shared Function write공용변수값(ByVal scrid As String, ByVal str변수명 As String, ByVal str변수값 As String) As Boolean
        '공용테이블에 변수값을 저장한다.
        Dim comm As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader

        write공용변수값 = True
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                Return True
            End If

            DatabaseManager.setodbcCmd(comm, rd)

            Dim strQuery As String = "SELECT * FROM " & TBLNAME_환경설정
            strQuery = strQuery & " WHERE var_name=?"
            comm.CommandText = strQuery
            comm.Parameters.Clear()
            comm.Parameters.AddWithValue("var_name", If(str변수명, ""))
            rd = comm.ExecuteReader

            Dim bInsert As Boolean
            bInsert = True
            If rd.HasRows() Then
                bInsert = False
            End If
            ' The reader must be closed before the same command runs again, and the parameters
            ' cleared, because ODBC binds each ? by position. A leftover var_name would shift
            ' every later value.
            rd.Close()
            comm.Parameters.Clear()

            If bInsert Then
                strQuery = "INSERT INTO " & TBLNAME_환경설정
                strQuery &= "(isitlocal, can_modify, var_name, var_value, var_value_default"
                strQuery &= ", var_value_mysql, var_value_mssql, var_value_oracle)"
                strQuery &= " values ("
                ' Names starting with 패치 are inserted with isitlocal 'patch' and can_modify
                ' 'False'; all other names get 'False' and 'True'. A name shorter than two
                ' characters, or Nothing, makes this line throw, which ends in the rethrow below.
                If str변수명.Substring(0, 2) = "패치" Then
                    strQuery &= "'patch', 'False'"
                Else
                    strQuery &= "'False', 'True'"
                End If
                strQuery &= ",?, ?,?"
                strQuery &= ",?, ?, ?"
                strQuery &= ")"
                ' The six parameters follow the six ? placeholders in order, and the same value
                ' fills var_value and all four per-database value columns.
                comm.Parameters.AddWithValue("var_name", If(str변수명, ""))
                comm.Parameters.AddWithValue("var_value", If(str변수값, ""))
                comm.Parameters.AddWithValue("var_value_default", If(str변수값, ""))
                comm.Parameters.AddWithValue("var_value_mysql", If(str변수값, ""))
                comm.Parameters.AddWithValue("var_value_mssql", If(str변수값, ""))
                comm.Parameters.AddWithValue("var_value_oracle", If(str변수값, ""))
            Else
                strQuery = "UPDATE " & TBLNAME_환경설정
                strQuery = strQuery & " SET var_value=?"
                strQuery = strQuery & " WHERE var_name=?"
                ' var_value is added before var_name to match SET before WHERE. Only var_value
                ' changes, so the per-database columns keep their earlier contents.
                comm.Parameters.AddWithValue("var_value", If(str변수값, ""))
                comm.Parameters.AddWithValue("var_name", If(str변수명, ""))
            End If
            comm.CommandText = strQuery
            comm.ExecuteNonQuery()
            write공용변수값 = True
        Catch ex As Exception
            write공용변수값 = False
            DatabaseManager.resetodbcCmd(comm, rd)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(comm, rd)
    End Function

    ''' <summary>
    ''' Instance counterpart of read공용변수값 with the same rules: the incoming value is kept when no
    ''' row matches, and errors give False plus a disErrMsg message.
    ''' </summary>
    Function get공용변수값(ByVal scrid As String, ByVal str변수명 As String, ByRef str변수값 As String) As Boolean
        '공용테이블에서 변수값을 읽는다.
        Dim comm As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader

        get공용변수값 = True
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                Return True
            End If

            DatabaseManager.setodbcCmd(comm, rd)

            Dim strQuery As String = "SELECT * FROM " & TBLNAME_환경설정
            strQuery = strQuery & " WHERE var_name=?"
            comm.CommandText = strQuery
            comm.Parameters.Clear()
            comm.Parameters.AddWithValue("var_name", If(str변수명, ""))
            rd = comm.ExecuteReader
            If rd.HasRows Then
                rd.Read()
                str변수값 = cls공통.checknull(rd.Item("var_value"), "S")
            End If
            rd.Close()
        Catch ex As Exception
            get공용변수값 = False
            DatabaseManager.resetodbcCmd(comm, rd)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(comm, rd)
    End Function
    ''' <summary>
    ''' Instance upsert like write공용변수값, but it always inserts 'False' and 'True' regardless of the
    ''' name's prefix, and it reports errors through disErrMsg and returns False instead of
    ''' rethrowing.
    ''' </summary>
    Public Function set공용변수값(ByVal scrid As String, ByVal str변수명 As String, ByVal str변수값 As String) As Boolean
        '공용테이블에 변수값을 저장한다.
        Dim comm As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader

        set공용변수값 = True
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                Return True
            End If

            DatabaseManager.setodbcCmd(comm, rd)

            Dim strQuery As String = "SELECT * FROM " & TBLNAME_환경설정
            strQuery = strQuery & " WHERE var_name=?"
            comm.CommandText = strQuery
            comm.Parameters.Clear()
            comm.Parameters.AddWithValue("var_name", If(str변수명, ""))
            rd = comm.ExecuteReader

            Dim bInsert As Boolean
            bInsert = True
            If rd.HasRows() Then
                bInsert = False
            End If
            rd.Close()
            comm.Parameters.Clear()

            If bInsert Then
                strQuery = "INSERT INTO " & TBLNAME_환경설정
                strQuery &= "(isitlocal, can_modify, var_name, var_value, var_value_default"
                strQuery &= ", var_value_mysql, var_value_mssql, var_value_oracle)"
                strQuery &= " values ("
                strQuery &= "'False', 'True',?, ?,?"
                strQuery &= ",?, ?, ?"
                strQuery &= ")"
                comm.Parameters.AddWithValue("var_name", If(str변수명, ""))
                comm.Parameters.AddWithValue("var_value", If(str변수값, ""))
                comm.Parameters.AddWithValue("var_value_default", If(str변수값, ""))
                comm.Parameters.AddWithValue("var_value_mysql", If(str변수값, ""))
                comm.Parameters.AddWithValue("var_value_mssql", If(str변수값, ""))
                comm.Parameters.AddWithValue("var_value_oracle", If(str변수값, ""))
            Else
                strQuery = "UPDATE " & TBLNAME_환경설정
                strQuery = strQuery & " SET var_value=?"
                strQuery = strQuery & " WHERE var_name=?"
                comm.Parameters.AddWithValue("var_value", If(str변수값, ""))
                comm.Parameters.AddWithValue("var_name", If(str변수명, ""))
            End If
            comm.CommandText = strQuery
            comm.ExecuteNonQuery()
        Catch ex As Exception
            set공용변수값 = False
            DatabaseManager.resetodbcCmd(comm, rd)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(comm, rd)
    End Function

    ''' <summary>
    ''' Reads every shared (non-local) row into 작업환경, then adjusts plugin approval settings and runs
    ''' the key check and getDBConfig. Unlike the single-variable readers, it returns False when
    ''' g_canDoQuery refuses.
    ''' </summary>
    Function get공용환경값(ByRef 작업환경 As cls작업환경) As Boolean
        '공용환경켑션을 읽는다.
        Dim comm As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader

        get공용환경값 = True
        Dim strQuery As String
        Dim var_name0, var_value0 As String
        Dim var_value_mysql0 As String
        Dim s환경설정 As New cls데이터테이블("")
        Try
            If DatabaseManager.g_canDoQuery(TBLNAME_환경설정_지역) = False Then
                Return False
            End If

            '공용변수값을 읽을때 지역정보에 따라 조건을 바꾸어야 한다.
            s환경설정.테이블명변경(Common.g_작업환경.DB종류)
            DatabaseManager.setodbcCmd(comm, rd)
            ' ### 지역이 겹치면 공용이 우선됨 : 지역우선순위 삭제
            strQuery = "SELECT * FROM " & TBLNAME_환경설정 & " WHERE isitlocal <> 'True'"
            comm.CommandText = strQuery
            rd = comm.ExecuteReader
            var_value_mysql0 = "True"
            ' Because get환경설정값 calls this after the local read, get환경변수값 here overwrites any local
            ' value with the same name.
            Do While rd.Read
                var_name0 = Trim(cls공통.checknull(rd.Item("var_name"), "S"))
                var_value_mysql0 = Trim(cls공통.checknull(rd.Item("var_value"), "S"))
                get환경변수값(작업환경, var_name0, var_value_mysql0)
            Loop
            rd.Close()

            ' Approval method 1 falls back to 2 only when a 독립몰 key is entered but fails the kind
            ' 4 check. For example, a blank key keeps 1, and a key that ValidateKeyWithKind
            ' returns 0 for turns it into 2.
            If 작업환경.다나와매출관리_승인처리방법 = 1 AndAlso Trim(작업환경.플러그인_독립몰인증키) <> "" AndAlso Not 작업환경.환경설정.valid인증키4(작업환경.회사정보.사업자번호, 작업환경.회사정보.상호, 작업환경.플러그인_독립몰인증키) Then
                작업환경.다나와매출관리_승인처리방법 = 2
            End If
            If 작업환경.디어몰매출관리_승인처리방법 = 1 AndAlso Trim(작업환경.플러그인_독립몰인증키) <> "" AndAlso Not 작업환경.환경설정.valid인증키4(작업환경.회사정보.사업자번호, 작업환경.회사정보.상호, 작업환경.플러그인_독립몰인증키) Then
                작업환경.디어몰매출관리_승인처리방법 = 2
            End If
            ' The Boolean result is discarded. Only a decoder exception affects this path, and it
            ' lands in the Catch below and makes the function return False.
            Call valid인증키(작업환경)

            ' 환경에 따른 명령
            작업환경.getDBConfig(scrid)

        Catch ex As Exception
            get공용환경값 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        DatabaseManager.resetodbcCmd(comm, rd)
    End Function

    ''' <summary>
    ''' Same shared-row read as get공용환경값, but without the plugin approval adjustment or getDBConfig.
    ''' Errors only set False, with no message.
    ''' </summary>
    Function get공용환경값_오류무시(ByRef 작업환경 As cls작업환경) As Boolean
        '공용환경켑션을 읽는다.
        Dim comm As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader

        get공용환경값_오류무시 = True
        Try
            If DatabaseManager.g_canDoQuery(TBLNAME_환경설정_지역) = False Then
                Return False
            End If

            DatabaseManager.setodbcCmd(comm, rd)

            ' ### 지역이 겹치면 공용이 우선됨 : 지역우선순위 삭제
            Dim strQuery As String = "SELECT * FROM " & TBLNAME_환경설정 & " WHERE isitlocal <> 'True'"

            comm.CommandText = strQuery
            rd = comm.ExecuteReader
            Dim var_name0 As String
            Dim var_value_mysql0 As String
            var_value_mysql0 = "True"
            Do While rd.Read
                var_name0 = Trim(cls공통.checknull(rd.Item("var_name"), "S"))
                var_value_mysql0 = Trim(cls공통.checknull(rd.Item("var_value"), "S"))
                get환경변수값(작업환경, var_name0, var_value_mysql0)
            Loop
            rd.Close()

            Call valid인증키(작업환경)
        Catch ex As Exception
            get공용환경값_오류무시 = False
        End Try

        DatabaseManager.resetodbcCmd(comm, rd)
    End Function

    ''' <summary>
    ''' Always reads the local isitlocal='True' rows first, then asks 작업환경 for server info. On a
    ''' normal load (bFirstRun False and bCanLoad True), the shared rows are read only when the
    ''' server, port, database name and user id are all non-empty. For example, an empty DB포트
    ''' returns False with no shared read. Otherwise the remaining local rows are read through OleDb
    ''' instead.
    ''' </summary>
    Function get환경설정값(ByRef 작업환경 As cls작업환경, Optional ByVal bFirstRun As Boolean = False, Optional bCanLoad As Boolean = True) As Boolean
        get환경설정값 = True
        If get지역환경값(작업환경, " WHERE isitlocal='True'") = False Then
            Return False
        End If

        작업환경.getDBServerInfo()
        If bFirstRun = False And bCanLoad = True Then
            If Not 작업환경.DB서버 = "" And Not 작업환경.DB포트 = "" And Not 작업환경.DB명 = "" And Not 작업환경.DB_UID = "" Then
                get환경설정값 = get공용환경값(작업환경)
                If Not get환경설정값 Then
                    Return False
                End If
            Else
                get환경설정값 = False
            End If
        Else
            ' 1. 지역환경을 읽는다. 1차로 피시내의 정보를 읽을 수 있다.
            get환경설정값 = get지역환경값(작업환경, " WHERE isitlocal<>'True'")
            If Not get환경설정값 Then
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Copies the per-database column into var_value for every row, since there is no WHERE clause.
    ''' For example, "ORACLE" builds SET var_value=var_value_ORACLE. strDB종류 becomes part of the
    ''' column name, so a value that does not name an existing column makes the UPDATE fail and is
    ''' rethrown.
    ''' </summary>
    Public Function 변수값복사(ByVal strDB종류 As String) As Boolean
        '환경설정에서 디비종류 변수값을 복사한다.
        '오라클 사용시 var_value_oracle 값을 var_value로 복사한다.
        Dim strQuery As String
        Dim comm As OleDbCommand
        Dim rd As OleDbDataReader

        변수값복사 = True
        Try
            If checkDB기본자료() = False Then
                Return False
            End If

            DatabaseManager.setOleCmd(oleConn, oleTrans, comm, rd)

            strQuery = "UPDATE " & "환경설정"
            ' TIBERO has no column of its own here and copies from var_value_MSSQL.
            If strDB종류 = "TIBERO" Then
                strQuery = strQuery & " SET var_value=var_value_" & "MSSQL"
            Else
                strQuery = strQuery & " SET var_value=var_value_" & strDB종류
            End If
            comm.CommandText = strQuery
            comm.ExecuteNonQuery()

            ' After copying from the MSSQL column, the DB종류 row would hold that column's value.
            ' This second UPDATE resets it to 'TIBERO'.
            Select Case strDB종류
                Case "TIBERO"
                    strQuery = "UPDATE " & "환경설정"
                    strQuery &= " SET var_value='TIBERO'"
                    strQuery &= " WHERE var_name='DB종류'"
                    comm.CommandText = strQuery
                    comm.ExecuteNonQuery()
            End Select
        Catch ex As Exception
            변수값복사 = False
            DatabaseManager.resetOleCmd(comm, rd)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetOleCmd(comm, rd)
    End Function

End Class
