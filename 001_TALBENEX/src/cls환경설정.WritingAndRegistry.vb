' Saves application settings edited in a FarPoint spread grid to a local OLE DB table or to a
' server ODBC table. It also reads and writes single values in the machine registry and in an INI
' file next to the executable. The two grid writers go through the active sheet one row at a time.
' For each row they normalise the value, use the row's local flag and the setting name to decide
' whether it is saved, and then update or insert it by name. Both writers need checkDB기본자료 to
' succeed first, get their commands through DatabaseManager and release them after the loop. The
' registry and INI helpers open, use and close their own key or file on each call, and show any
' failure in a message box instead of throwing.
Imports Microsoft.Win32
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Security.Cryptography

Partial Public Class cls환경설정


#Region " 환경변수 프로그램 수준에서 가져오기 "

#Region " writeSpread환경변수 "

    ''' <summary>
    ''' Returns True unless checkDB기본자료 fails or a row throws. On an exception the loop stops at
    ''' that row, rows already written stay written, and the error is shown in a message box. Grid
    ''' columns are read as 0 name, 1 value, 2 can-modify flag and 3 local flag, and each cell is
    ''' null-checked and trimmed.
    ''' </summary>
    Public Function writeSpread환경변수2Local(ByVal scrid As String, ByRef spread환경변수 As FpSpread, ByVal 회사정보 As cls회사정보) As Boolean
        Dim oleCmd As OleDb.OleDbCommand
        Dim oleReader As OleDb.OleDbDataReader

        writeSpread환경변수2Local = True

        Try
            Dim isitlocal As String
            Dim 사업장isAllowed As Boolean
            Dim can_modify As String
            Dim var_name As String
            Dim var_value As String
            Dim sql As String

            If checkDB기본자료() = False Then
                writeSpread환경변수2Local = False
                Exit Function

            End If

            ' The command is bound to the shared OLE DB connection and to oleTrans, so the
            ' statements below run inside whatever transaction oleTrans holds.
            DatabaseManager.setOleCmd(oleConn, oleTrans, oleCmd, oleReader)

            Dim i As Integer
            i = 0
            ' The loop has no condition of its own. It ends when i reaches RowCount, which is read
            ' again on each pass, so an empty sheet writes nothing and still returns True.
            While (0 = 0)
                With spread환경변수.ActiveSheet

                    If i >= .RowCount Then
                        Exit While
                    End If

                    isitlocal = Trim(cls공통.checknull(.Cells(i, 3).Text, "S"))

                    사업장isAllowed = False
                    ' Only a case-insensitive "true" in column 3 marks the row as allowed. A blank
                    ' cell or any other text leaves it disallowed.
                    If isitlocal.ToLower = "true" Then
                        사업장isAllowed = True
                    End If

                    var_name = Trim(cls공통.checknull(.Cells(i, 0).Text, "S"))
                    Dim varNameForConfigFile As String
                    ' The name is copied before the Select below can blank var_name, and this copy
                    ' is the key for the per-folder registry write.
                    varNameForConfigFile = var_name

                    var_value = Trim(cls공통.checknull(.Cells(i, 1).Text, "S"))
                    can_modify = Trim(cls공통.checknull(.Cells(i, 2).Text, "S"))
                    ' A blank flag becomes "False", so such rows never reach the registry write
                    ' further down.
                    If can_modify = "" Then can_modify = "False"

                    Select Case var_name
                        Case "DB분리_상품마스터", "DB분리_상품분류", "DB분리_거래처마스터", "부가세계산여부_매입", "부가세계산여부_매출", "부가세포함여부_매입단가", "부가세포함여부_매출단가", "한글IME", "단일계좌사용", "단일카드사용", "처음실행여부", "기초자료입력여부"
                            ' Any text other than a case-insensitive "true" becomes "False", so an
                            ' empty cell stores "False" for these flag settings.
                            If var_value.ToLower = "true" Then
                                var_value = "True"
                            Else
                                var_value = "False"
                            End If
                            ' Flag settings are dropped by blanking the name unless the row is
                            ' allowed, so neither the table nor the registry is touched for them.
                            If 사업장isAllowed = False Then var_name = ""
                        Case "매입단가처리방법"
                            ' Only the first character is kept, so "3xyz" becomes "3". An empty
                            ' cell falls back to "2" here and to "1" for 재고자산_평가방법 below.
                            var_value = Mid(var_value, 1, 1)
                            If var_value = "" Then var_value = "2"
                            If 사업장isAllowed = False Then var_name = ""
                        Case "재고자산_평가방법"
                            var_value = Mid(var_value, 1, 1)
                            If var_value = "" Then var_value = "1"
                            If 사업장isAllowed = False Then var_name = ""
                        ' Company information rows ignore the grid value and take it from 회사정보.
                        ' The name is never blanked in these branches, so these rows are saved
                        ' whether or not the local flag is set.
                        Case "사업자번호"
                            var_value = 회사정보.사업자번호
                        Case "상호"
                            var_value = 회사정보.상호
                        Case "대표자"
                            var_value = 회사정보.대표자
                        Case "우편번호"
                            var_value = 회사정보.우편번호
                        Case "주소"
                            var_value = 회사정보.주소
                        Case "전화"
                            var_value = 회사정보.전화
                        Case "긴급전화"
                            var_value = 회사정보.긴급전화
                        Case "팩스"
                            var_value = 회사정보.팩스
                        Case "업태"
                            var_value = 회사정보.업태
                        Case "업종"
                            var_value = 회사정보.업종
                        Case "주요품목"
                            var_value = 회사정보.주요품목
                        Case "홈페이지"
                            var_value = 회사정보.홈페이지
                        Case "전자우편"
                            var_value = 회사정보.전자우편
                        Case "비고"
                            var_value = 회사정보.비고
                        Case "담당부서명"
                            var_value = 회사정보.담당부서명
                        Case "담당자명"
                            var_value = 회사정보.담당자명
                        Case "담당자전화번호"
                            var_value = 회사정보.담당자전화번호
                        Case "담당자이메일"
                            var_value = 회사정보.담당자이메일
                        Case Else
                            ' Any other setting is saved only when its row is allowed.
                            If 사업장isAllowed = False Then var_name = ""
                    End Select

                    If var_name <> "" Then
                        ' OLE DB binds "?" placeholders by position, so the parameter name itself
                        ' plays no part. The one name parameter serves both the lookup and the
                        ' UPDATE or INSERT that follows.
                        oleCmd.Parameters.Clear()
                        oleCmd.Parameters.AddWithValue("@VAR_NAME", var_name)
                        sql = "SELECT * FROM 환경설정"
                        sql += " WHERE VAR_NAME=?"
                        oleCmd.CommandText = sql
                        oleReader = oleCmd.ExecuteReader
                        ' The existence check chooses between UPDATE and INSERT. For an existing
                        ' row only VAR_VALUE changes, and its isitlocal and can_modify columns
                        ' stay as they were. A new row gets both flags set to 'True'. The value is
                        ' embedded after EStr escaping, while the name stays a parameter.
                        If oleReader.HasRows Then
                            sql = "UPDATE 환경설정 SET VAR_VALUE='" + DatabaseManager.EStr(var_value) + "' WHERE VAR_NAME=?"
                        Else
                            sql = "INSERT INTO 환경설정"
                            sql += "(isitlocal, can_modify, var_name, var_value)"
                            sql += "values ('True', 'True',?,'" + DatabaseManager.EStr(var_value) + "')"
                        End If

                        ' The reader has to be closed before the same command can run
                        ' ExecuteNonQuery.
                        oleReader.Close()
                        oleCmd.CommandText = sql
                        oleCmd.ExecuteNonQuery()
                        oleCmd.Parameters.Clear()
                    End If

                    ' Rows that reached the table and are marked modifiable are also copied into
                    ' the registry key for the current application folder. The value passed there
                    ' is the EStr-escaped form, not the raw cell text.
                    If can_modify.ToLower = "true" And var_name <> "" Then
                        setConfigString폴더별(varNameForConfigFile, DatabaseManager.EStr(var_value), "")
                    End If

                    i = i + 1

                End With
            End While

        Catch ex As Exception
            writeSpread환경변수2Local = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        ' Runs after both success and failure. The early exit above returns before any command is
        ' acquired.
        DatabaseManager.resetOleCmd(oleCmd, oleReader)

    End Function

    ''' <summary>
    ''' Server counterpart of writeSpread환경변수2Local, writing into the ODBC table named by
    ''' TBLNAME_환경설정. It differs in four ways: g_canDoQuery must allow the call for this screen id,
    ''' flag-type settings get no True/False normalisation and fall under the Case Else rule, new
    ''' rows are inserted with isitlocal 'False', and nothing is copied into the registry.
    ''' </summary>
    Function writeSpread환경변수2Server(ByVal scrid As String, ByRef spread환경변수 As FpSpread, ByVal 회사정보 As cls회사정보) As Boolean
        Dim odbcCmd As Odbc.OdbcCommand
        Dim oleCmd As OleDb.OleDbCommand
        Dim oleReader As OleDb.OleDbDataReader
        Dim odbcReader As Odbc.OdbcDataReader

        writeSpread환경변수2Server = True

        Try
            Dim isitlocal As String
            Dim 사업장isAllowed As Boolean
            Dim can_modify As String
            Dim var_name As String
            Dim var_value As String
            Dim sql As String


            ' When g_canDoQuery refuses for scrid, the user is asked to try again and False is
            ' returned before any command is acquired.
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                writeSpread환경변수2Server = False
                Exit Function
            End If

            DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            ' The ODBC command is already acquired at this point, so it is released before
            ' leaving.
            If checkDB기본자료() = False Then
                writeSpread환경변수2Server = False
                DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
                Exit Function
            End If

            DatabaseManager.setOleCmd(oleConn, oleTrans, oleCmd, oleReader)

            Dim i As Integer
            i = 0
            While (0 = 0)
                With spread환경변수.ActiveSheet

                    If i >= .RowCount Then
                        Exit While
                    End If

                    isitlocal = Trim(cls공통.checknull(.Cells(i, 3).Text, "S"))

                    사업장isAllowed = False
                    If isitlocal.ToLower = "true" Then
                        사업장isAllowed = True
                    End If

                    var_name = Trim(cls공통.checknull(.Cells(i, 0).Text, "S"))
                    Dim varNameForConfigFile As String
                    varNameForConfigFile = var_name

                    var_value = Trim(cls공통.checknull(.Cells(i, 1).Text, "S"))
                    can_modify = Trim(cls공통.checknull(.Cells(i, 2).Text, "S"))
                    If can_modify = "" Then can_modify = "False"

                    ' Same first-character rule and defaults as the local writer: an empty value
                    ' becomes "2" for 매입단가처리방법 and "1" for 재고자산_평가방법.
                    Select Case var_name
                        Case "매입단가처리방법"
                            var_value = Mid(var_value, 1, 1)
                            If var_value = "" Then var_value = "2"
                            If 사업장isAllowed = False Then var_name = ""
                        Case "재고자산_평가방법"
                            var_value = Mid(var_value, 1, 1)
                            If var_value = "" Then var_value = "1"
                            If 사업장isAllowed = False Then var_name = ""
                        Case "사업자번호"
                            var_value = 회사정보.사업자번호
                        Case "상호"
                            var_value = 회사정보.상호
                        Case "대표자"
                            var_value = 회사정보.대표자
                        Case "우편번호"
                            var_value = 회사정보.우편번호
                        Case "주소"
                            var_value = 회사정보.주소
                        Case "전화"
                            var_value = 회사정보.전화
                        Case "긴급전화"
                            var_value = 회사정보.긴급전화
                        Case "팩스"
                            var_value = 회사정보.팩스
                        Case "업태"
                            var_value = 회사정보.업태
                        Case "업종"
                            var_value = 회사정보.업종
                        Case "주요품목"
                            var_value = 회사정보.주요품목
                        Case "홈페이지"
                            var_value = 회사정보.홈페이지
                        Case "전자우편"
                            var_value = 회사정보.전자우편
                        Case "비고"
                            var_value = 회사정보.비고
                        Case "담당부서명"
                            var_value = 회사정보.담당부서명
                        Case "담당자명"
                            var_value = 회사정보.담당자명
                        Case "담당자전화번호"
                            var_value = 회사정보.담당자전화번호
                        Case "담당자이메일"
                            var_value = 회사정보.담당자이메일
                        Case Else
                            If 사업장isAllowed = False Then var_name = ""
                    End Select

                    ' Same lookup-then-UPDATE-or-INSERT pattern as the local writer. The name is
                    ' bound by position through ODBC and the value is embedded after EStr.
                    If var_name <> "" Then
                        odbcCmd.Parameters.Clear()
                        odbcCmd.Parameters.AddWithValue("@VAR_NAME", var_name)
                        sql = "SELECT * FROM " & TBLNAME_환경설정
                        sql += " WHERE VAR_NAME=?"
                        odbcCmd.CommandText = sql
                        odbcReader = odbcCmd.ExecuteReader
                        If odbcReader.HasRows Then
                            sql = "UPDATE " & TBLNAME_환경설정 & " SET VAR_VALUE='" + DatabaseManager.EStr(var_value) + "' WHERE VAR_NAME=?"
                        Else
                            sql = "INSERT INTO " & TBLNAME_환경설정
                            sql += "(isitlocal, can_modify, var_name, var_value)"
                            sql += "values ('False', 'True',?,'" + DatabaseManager.EStr(var_value) + "')"
                        End If
                        ' Closing the reader first lets the same command run the write statement.
                        odbcReader.Close()
                        odbcCmd.CommandText = sql
                        odbcCmd.ExecuteNonQuery()
                        odbcCmd.Parameters.Clear()
                    End If

                    i = i + 1
                End With
            End While

        Catch ex As Exception
            writeSpread환경변수2Server = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        ' Both sets of commands are released whether the loop finished or threw.
        DatabaseManager.resetOleCmd(oleCmd, oleReader)
        DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)

    End Function

#End Region

#Region " get설정ID "

    'SELECT 사용여부, 설정ID FROM 상품마스터_필드정보
    Public Function get설정ID_상품마스터(ByRef 설정ID As String, ByRef 설정IDList() As String) As Boolean
        ' Fills 설정IDList with each 설정ID in 상품마스터_필드정보 and sets 설정ID to the one whose 사용여부 is "Y"
        ' in any case. If several rows say "Y" the last one read wins, and if none does 설정ID stays
        ' "". Returns False when checkDB기본자료 fails or the query throws.
        Dim oleCmd As OleDb.OleDbCommand
        Dim oleReader As OleDb.OleDbDataReader
        Dim oleDA As New OleDb.OleDbDataAdapter
        Dim oleDS As New DataSet
        Dim sql As String
        Dim row As DataRow

        get설정ID_상품마스터 = True

        Try
            Dim i As Integer
            Dim idx As Integer

            ' The outputs are reset first, so a call that stops early still leaves a one-element
            ' array and an empty 설정ID.
            ReDim 설정IDList(0)
            설정ID = ""

            get설정ID_상품마스터 = Me.checkDB기본자료()
            If get설정ID_상품마스터 = False Then
                Exit Try
            End If

            DatabaseManager.setOleCmd(oleConn, oleTrans, oleCmd, oleReader)

            sql = "SELECT 사용여부, 설정ID FROM 상품마스터_필드정보"
            oleCmd.CommandText = sql
            oleDA.SelectCommand = oleCmd
            oleDS.Clear()
            oleDA.Fill(oleDS, "1")
            If oleDS.Tables("1") Is Nothing = False Then
                idx = oleDS.Tables("1").Rows.Count
                If idx > 0 Then
                    ' ReDim takes an upper bound, so three rows give indices 0 to 3. Entries 0 to
                    ' 2 are filled and the last slot stays Nothing.
                    ReDim 설정IDList(oleDS.Tables("1").Rows.Count)
                End If
                For i = 0 To idx - 1
                    row = oleDS.Tables("1").Rows(i)

                    설정IDList(i) = cls공통.checknull(row("설정ID"), "S")
                    If cls공통.checknull(row("사용여부"), "S").ToUpper = "Y" Then
                        설정ID = 설정IDList(i)
                    End If

                Next

            End If
            oleDS.Clear()

        Catch ex As Exception
            get설정ID_상품마스터 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        DatabaseManager.resetOleCmd(oleCmd, oleReader)

    End Function

    'SELECT 사용여부, 설정ID FROM 거래처마스터_필드정보
    Public Function get설정ID_거래처마스터(ByRef 설정ID As String, ByRef 설정IDList() As String) As Boolean
        ' Same logic as get설정ID_상품마스터, but reading 거래처마스터_필드정보. All IDs go into 설정IDList and the
        ' ID of the last "Y" row goes into 설정ID.
        Dim oleCmd As OleDb.OleDbCommand
        Dim oleReader As OleDb.OleDbDataReader
        Dim oleDA As New OleDb.OleDbDataAdapter
        Dim oleDS As New DataSet
        Dim sql As String
        Dim row As DataRow

        get설정ID_거래처마스터 = True

        Try
            Dim i As Integer
            Dim idx As Integer

            ReDim 설정IDList(0)
            설정ID = ""

            get설정ID_거래처마스터 = Me.checkDB기본자료()
            If get설정ID_거래처마스터 = False Then
                Exit Try
            End If

            DatabaseManager.setOleCmd(oleConn, oleTrans, oleCmd, oleReader)

            sql = "SELECT 사용여부, 설정ID FROM 거래처마스터_필드정보"
            oleCmd.CommandText = sql
            oleDA.SelectCommand = oleCmd
            oleDS.Clear()
            oleDA.Fill(oleDS, "1")
            If oleDS.Tables("1") Is Nothing = False Then
                idx = oleDS.Tables("1").Rows.Count
                If idx > 0 Then
                    ' Sized the same way: the array ends one slot past the last row, and that slot
                    ' stays Nothing.
                    ReDim 설정IDList(oleDS.Tables("1").Rows.Count)
                End If
                For i = 0 To idx - 1
                    row = oleDS.Tables("1").Rows(i)

                    설정IDList(i) = cls공통.checknull(row("설정ID"), "S")
                    If cls공통.checknull(row("사용여부"), "S").ToUpper = "Y" Then
                        설정ID = 설정IDList(i)
                    End If

                Next

            End If
            oleDS.Clear()

        Catch ex As Exception
            get설정ID_거래처마스터 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        DatabaseManager.resetOleCmd(oleCmd, oleReader)

    End Function

#End Region

#Region " 만상 레지스트리에서 설정값 얻기 "

    ''' <summary>
    ''' Reads a named value from the HKLM key KEY_만상. A missing key is created first, so even a read
    ''' can write to the registry and needs the rights to do so. A missing value name gives Nothing.
    ''' Any failure, including missing permission, shows a message and returns "".
    ''' </summary>
    Public Shared Function getConfigFromMansang(ByVal strDataName As String) As String
        Dim RegKey As RegistryKey
        Dim KeyContent As String
        Dim strKey As String

        Try
            strKey = cls환경설정.KEY_만상

            RegKey = Registry.LocalMachine.OpenSubKey(strKey)

            If RegKey Is Nothing Then
                RegKey = Registry.LocalMachine.CreateSubKey(strKey)
            End If

            KeyContent = RegKey.GetValue(strDataName)
            RegKey.Close()

        Catch ex As Exception
            KeyContent = ""
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        getConfigFromMansang = KeyContent
    End Function

    ''' <summary>
    ''' Reads a value from section MANSANGR2 of config.ini in the executable's folder through
    ''' GetPrivateProfileString. It uses an empty default and a 255-character buffer filled in
    ''' advance with NULs.
    ''' </summary>
    Public Shared Function getConfigFile(ByVal strDataName As String) As String
        Dim rtncode As Integer
        Dim strSection As String
        Dim strDefault As String
        Dim strBuffer As String
        Dim strPath As String
        Dim rtn As String
        strSection = "MANSANGR2"
        strBuffer = New String(Chr(0), 255)
        strDefault = ""
        strPath = Application.StartupPath + "\config.ini"

        rtn = ""
        rtncode = 0

        Try
            rtncode = cls공통.GetPrivateProfileString(strSection, strDataName, strDefault, strBuffer, 255, strPath)
            ' The count returned by the API is discarded and the length is worked out again from
            ' the first NUL. For "ABC" the buffer starts "ABC" then a NUL, so InStr gives 4, the
            ' length is 3 and "ABC" is returned. A missing or empty entry gives 0, and rtn stays
            ' "".
            rtncode = InStr(strBuffer, Chr(0)) - 1
            If rtncode > 0 Then rtn = strBuffer.Substring(0, rtncode)

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        getConfigFile = rtn

    End Function

    ''' <summary>
    ''' Writes a value under KEY_만상, opening the key for writing and creating it when absent. Both
    ''' name and value go through checknull with "S" before SetValue. Failures are shown, not
    ''' thrown.
    ''' </summary>
    Public Shared Sub setConfigToMansang(ByVal strDataName As String, ByVal strVal As String)
        Dim RegKey As RegistryKey
        Dim strKey As String

        Try
            strKey = cls환경설정.KEY_만상

            RegKey = Registry.LocalMachine.OpenSubKey(strKey, True)
            If RegKey Is Nothing Then
                RegKey = Registry.LocalMachine.CreateSubKey(strKey)
            End If

            RegKey.SetValue(cls공통.checknull(strDataName, "S"), cls공통.checknull(strVal, "S"))
            RegKey.Close()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Writes into the same section and file that getConfigFile reads, so a value set here is what
    ''' getConfigFile later returns for that name.
    ''' </summary>
    Public Shared Sub setConfigFile(ByVal strDataName As String, ByVal strVal As String)
        Dim strSection As String
        Dim strDataNames As String
        Dim strDatas As String
        Dim strPath As String

        Try
            strSection = "MANSANGR2"
            strDataNames = strDataName
            strDatas = strVal
            strPath = Application.StartupPath + "\config.ini"

            cls공통.WritePrivateProfileString(strSection, strDataNames, strDatas, strPath)

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try


    End Sub

#Region " 전자정부 "
    ''' <summary>
    ''' Thin readers of fixed value names under KEY_만상, sharing getConfigFromMansang's behaviour on
    ''' missing keys and errors.
    ''' </summary>
    Public Shared Function getManufacturer() As String
        getManufacturer = getConfigFromMansang("Manufacturer")
    End Function
    Public Shared Function getProductCode() As String
        getProductCode = getConfigFromMansang("ProductCode")
    End Function
    Public Shared Function getProductName() As String
        getProductName = getConfigFromMansang("ProductName")
    End Function
    Public Shared Function getProductVersion() As String
        getProductVersion = getConfigFromMansang("ProductVersion")
    End Function
#End Region

#Region " Update "
    ''' <summary>
    ''' Each getter and setter pair uses one shared value-name constant, so a value set here is what
    ''' the matching getter reads back.
    ''' </summary>
    Public Shared Function getLastUpdateVersion() As String
        getLastUpdateVersion = getConfigFromMansang(cls환경설정.VARNAME_LASTUPDATEVERSION)
    End Function
    Public Shared Sub setLastUpdateVersion(ByVal strVersion As String)
        setConfigToMansang(cls환경설정.VARNAME_LASTUPDATEVERSION, strVersion)
    End Sub
    Public Shared Function getUpdateServer() As String
        getUpdateServer = getConfigFromMansang(cls환경설정.VARNAME_UPDATESERVER)
    End Function
    Public Shared Sub setUpdateServer(ByVal strServer As String)
        setConfigToMansang(cls환경설정.VARNAME_UPDATESERVER, strServer)
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Same read pattern as getConfigFromMansang, but against KEY_만상_설치: a missing key is created,
    ''' a missing value gives Nothing and a failure gives "".
    ''' </summary>
    Public Shared Function getConfigFromMansangSetup(ByVal strDataName As String) As String
        Dim RegKey As RegistryKey
        Dim KeyContent As String
        Dim strKey As String

        Try
            strKey = cls환경설정.KEY_만상_설치

            RegKey = Registry.LocalMachine.OpenSubKey(strKey)

            If RegKey Is Nothing Then
                RegKey = Registry.LocalMachine.CreateSubKey(strKey)
            End If

            KeyContent = RegKey.GetValue(strDataName)
            RegKey.Close()

        Catch ex As Exception
            KeyContent = ""
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

        End Try

        getConfigFromMansangSetup = KeyContent
    End Function

    Public Shared Function getInstalledPath() As String
        getInstalledPath = getConfigFromMansangSetup("InstalledPath")
    End Function

    ''' <summary>
    ''' Reads from a key kept per application folder. The key is SOFTWARE\MansangR2\환경설정\ followed
    ''' by Common.g_strAppPath, plus "\" and strSubKey when one is given. With g_strAppPath "A" and
    ''' subkey "B" the key is ...\환경설정\A\B. Like the other readers, it creates the key if missing
    ''' and returns "" after showing any error.
    ''' </summary>
    Public Shared Function getConfigString폴더별(ByVal strDataName As String, Optional ByVal strSubKey As String = "") As String
        Dim RegKey As RegistryKey
        Dim KeyContent As String
        Dim strKey As String

        Try
            strKey = "SOFTWARE\MansangR2\환경설정\" & Common.g_strAppPath
            If strSubKey <> "" Then
                strKey = strKey & "\" & strSubKey
            End If

            RegKey = Registry.LocalMachine.OpenSubKey(strKey)

            If RegKey Is Nothing Then
                RegKey = Registry.LocalMachine.CreateSubKey(strKey)
            End If

            KeyContent = RegKey.GetValue(strDataName)
            RegKey.Close()

        Catch ex As Exception
            KeyContent = ""
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

        End Try

        getConfigString폴더별 = KeyContent
    End Function

    ''' <summary>
    ''' Uses the same folder key as getConfigString폴더별 but takes no subkey. The stored value is
    ''' passed through Decode with the character code of "E" (69) before it is returned.
    ''' </summary>
    Public Shared Function getConfigString폴더별WithDecode(ByVal strDataName As String) As String
        Dim RegKey As RegistryKey
        Dim KeyContent As String
        Dim strKey As String

        Try
            strKey = "SOFTWARE\MansangR2\환경설정\" & Common.g_strAppPath

            RegKey = Registry.LocalMachine.OpenSubKey(strKey)

            If RegKey Is Nothing Then
                RegKey = Registry.LocalMachine.CreateSubKey(strKey)
            End If

            KeyContent = Decode(RegKey.GetValue(strDataName), Asc("E"))
            RegKey.Close()

        Catch ex As Exception
            KeyContent = ""
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

        End Try

        getConfigString폴더별WithDecode = KeyContent
    End Function

#End Region

End Class
