' Holds one row of the 허브메카상품분류 table plus search settings, and moves that row between an ODBC
' database and a FarPoint spread sheet. createDB테이블 builds the table. write레코드 first looks the row
' up, then picks INSERT or UPDATE. read레코드 fills the fields from the database. The two update
' methods change only the matching and registration columns. All single-row lookups and updates
' key on 분류코드, and fall back to 분류명 only when 분류코드 is empty. loadSpread turns the 검색조건 fields into
' a filtered SELECT and writes each row into sheet columns ordered by COL_LIST and strFieldList.
' Each database method takes its command from setodbcCmd and hands it back through resetodbcCmd.
Imports System.Data.Odbc
Imports System.Windows.Forms

Public Class cls허브메카상품분류
    ''' <summary>
    ''' Screen id passed to disErrMsg when an instance database method fails.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "허브메카상품분류"

    ' 필드 =======================================================
    Public ID As Integer
    Public 만상_분류코드, 만상_분류명 As String
    Public 분류코드 As String
    Public 분류명 As String
    Public 분류단계 As Integer
    Public 등록일시 As Date
    Public 등록자 As String
    Public 수정일시 As Date
    Public 수정자 As String


    ''' <summary>
    ''' "Y"/"N" flags. initData sets both to "N", and a new row is always inserted with the literal
    ''' 'N' for both, whatever these fields hold.
    ''' </summary>
    Public 매칭여부, 만상등록여부 As String
    ' 검색용 필드 =======================================================
    Public 검색조건_b매칭 As Boolean
    ''' <summary>
    ''' When True, loadSpread skips the 매칭여부 filter and 검색조건_b매칭 is ignored.
    ''' </summary>
    Public 검색조건_b전체 As Boolean

    Public 검색조건_검색어 As String

    ''' <summary>
    ''' Set to 0 at the start of loadSpread and to the fetched row count only on success, so a
    ''' failed load leaves 0.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Indexed by sheet column, in the same order as COL_LIST. The trailing "" belongs to the 수정여부
    ''' column, which has no database field, so loadSpread leaves its cell text empty. Both lists
    ''' must change together.
    ''' </summary>
    Public strFieldList() As String = {"매칭여부", "만상등록여부", "분류코드", "분류명", _
                                            "분류단계", "만상_분류명", "만상_분류코드", _
                                            ""}

    ''' <summary>
    ''' Widths passed with each string field to DatabaseManager.EStr in validate레코드. They mirror the
    ''' varchar and char sizes in createDB테이블, so a change to one needs the same change to the
    ''' other.
    ''' </summary>
    Public Enum FLD_LEN As Integer
        만상_분류코드 = 32
        만상_분류명 = 128
        분류코드 = 32
        분류명 = 128
        등록자 = 32
        수정자 = 32
        매칭여부 = 1
        만상등록여부 = 1

    End Enum

    ''' <summary>
    ''' Sheet column positions used by loadSpread.
    ''' </summary>
    Public Enum COL_LIST As Integer
        매칭여부 = 0
        만상등록여부 = 1
        분류코드 = 2
        분류명 = 3
        분류단계 = 4
        만상_분류명 = 5
        만상_분류코드 = 6
        수정여부 = 7

        ''' <summary>
        ''' Number of sheet columns loadSpread fills, which is 8. It equals the length of
        ''' strFieldList, which the fill loop indexes by column.
        ''' </summary>
        COUNT = 8
    End Enum

    '------------------------------------------------------------------------------------
    Public Shared TBLNAME_허브메카상품분류 As String = "허브메카상품분류"
    '------------------------------------------------------------------------------------
    Public Sub New(Optional ByVal scr_id As String = "")
        ' The constructor resets the record, the search settings and the result count, so a new
        ' object starts with "N" flags and no filter text.
        scrid = scr_id

        Me.initData()

        Me.init검색조건()
        Me.init검색결과()

    End Sub
    ''' <summary>
    ''' Dates are reset to 0001-01-01, the same value read레코드 uses for a NULL date column.
    ''' </summary>
    Public Sub initData()
        ID = 0

        만상_분류코드 = ""
        만상_분류명 = ""

        분류코드 = ""
        분류명 = ""
        분류단계 = 0

        등록일시 = Date.Parse("0001-01-01")
        등록자 = ""
        수정일시 = Date.Parse("0001-01-01")
        수정자 = ""

        매칭여부 = "N"
        만상등록여부 = "N"

    End Sub

    Public Sub init검색조건()
        검색조건_b매칭 = False
        검색조건_b전체 = False
        검색조건_검색어 = ""

    End Sub

    Public Sub init검색결과()
        검색결과_n자료개수 = 0
    End Sub
    '------------------------------------------------------------------------------------
    Private Shared Sub addParam(ByVal odCmd As OdbcCommand, ByVal strValue As String)
        ' Names parameters p0, p1, ... by the current count and turns Nothing into "". The ODBC
        ' provider binds ? markers by position, so the addParam calls must follow the order of the
        ' ? markers in the SQL text.
        odCmd.Parameters.AddWithValue("p" & odCmd.Parameters.Count, If(strValue, ""))
    End Sub
    '------------------------------------------------------------------------------------
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean

        '------------------------------------------------------------------------------------
        Dim bReturn As Boolean = True
        Dim odCmd As Odbc.OdbcCommand
        Dim odDR As Odbc.OdbcDataReader

        Try

            ' When the query gate refuses, a message is shown and False is returned before any
            ' command is set up.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()

            DatabaseManager.setodbcCmd(odCmd, odDR)

            Dim strSQL As String = "CREATE TABLE " & TBLNAME_허브메카상품분류

            strSQL += "("
            ' Any DB종류 other than "MYSQL" gets the IDENTITY(1,1) syntax.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL += "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL += "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSQL += "만상_분류코드       varchar(32) NULL ,"
            strSQL += "만상_분류명         varchar(128) NULL ,"

            strSQL += "분류코드            varchar(32) not NULL default '',"
            strSQL += "분류명              varchar(128) not NULL default '',"

            strSQL += "분류단계            int not null default 0,"

            strSQL += "등록일시            datetime null,"
            strSQL += "등록자              varchar(32) null,"
            strSQL += "수정일시            datetime null,"
            strSQL += "수정자              varchar(32) null,"

            strSQL += "매칭여부            char(1) NULL default 'N',"
            strSQL += "만상등록여부        char(1) NULL default 'N',"

            ' ID is in the key so that categories with an empty 분류코드 each get a row. Lookups fall
            ' back to 분류명 only when 분류코드 is "".
            strSQL += "constraint p1_허브메카상품분류 primary key (분류코드, ID),"
            ' Gives ID an index of its own. MySQL needs this for an AUTO_INCREMENT column that is
            ' not first in the primary key.
            strSQL += "constraint u1_허브메카상품분류 unique (ID)"

            ' DatabaseManager.g_strCHARSET is appended after the closing parenthesis, where table
            ' options go.
            strSQL += ") " & DatabaseManager.g_strCHARSET

            odCmd.CommandText = strSQL
            odCmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        ' Runs whether or not the CREATE succeeded.
        DatabaseManager.resetodbcCmd(odCmd, odDR)

        Return bReturn
    End Function
    '------------------------------------------------------------------------------------
    Public Sub validate레코드()
        '------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------

        만상_분류코드 = DatabaseManager.EStr(만상_분류코드, FLD_LEN.만상_분류코드)
        만상_분류명 = DatabaseManager.EStr(만상_분류명, FLD_LEN.만상_분류명)

        분류코드 = DatabaseManager.EStr(분류코드, FLD_LEN.분류코드)
        분류명 = DatabaseManager.EStr(분류명, FLD_LEN.분류명)

        등록자 = DatabaseManager.EStr(등록자, FLD_LEN.등록자)
        수정자 = DatabaseManager.EStr(수정자, FLD_LEN.수정자)

        매칭여부 = DatabaseManager.EStr(매칭여부, FLD_LEN.매칭여부)
        만상등록여부 = DatabaseManager.EStr(만상등록여부, FLD_LEN.만상등록여부)

    End Sub

    ''' <summary>
    ''' 자료의 존재여부에 따라 기록방법이 결정된다.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        '------------------------------------------------------------------------------------
        Dim bReturn As Boolean = False
        '------------------------------------------------------------------------------------
        Dim odCmd As Odbc.OdbcCommand, odDR As Odbc.OdbcDataReader
        ' The lookup SELECT and the write statement share one command object; parameters are
        ' cleared between the two.
        Dim strSQL As String
        Dim bNew As Boolean = False

        Try

            ' Runs first so the lookup key and the stored values are the same adjusted strings.
            validate레코드()

            DatabaseManager.setodbcCmd(odCmd, odDR)

            odCmd.Parameters.Clear()
            strSQL = "SELECT * FROM " & TBLNAME_허브메카상품분류
            ' With 분류코드 "C1" the lookup matches on code. With 분류코드 "" and 분류명 "Pens" it matches on
            ' name, so several code-less rows with the same name look like one.
            If 분류코드 <> "" Then
                strSQL += " WHERE 분류코드=?"
                addParam(odCmd, 분류코드)
            Else
                strSQL += " WHERE 분류명=?"
                addParam(odCmd, 분류명)
            End If
            odCmd.CommandText = strSQL
            odDR = odCmd.ExecuteReader()
            ' bNew ends up True only when no row matches the key.
            bNew = True
            If odDR.HasRows Then
                bNew = False
            End If
            odDR.Close()

            ' 추가 작업인 경우 중복 체크후 오류
            If str기록방법 = DatabaseManager.cls기록종류.추가 And bNew = False Then
                ' For an add on an existing key, the thrown exception reaches the Catch, which
                ' shows the message and returns False. Otherwise the call returns True without
                ' writing. Any other 기록방법 on an existing key falls through to the UPDATE.
                If b중복오류표시 Then
                    Throw New Exception("분류명 [" & 분류명 & "], 분류코드 [" & 분류코드 & "]이 이미 존재하여" + ControlChars.NewLine + "같은 분류를 추가할 수 없습니다")
                Else
                    bReturn = True
                    Exit Try
                End If
            End If

            ' Drops the lookup parameter so it is not bound into the INSERT or UPDATE.
            odCmd.Parameters.Clear()

            If bNew Then
                등록일시 = DateTime.Now
                등록자 = g_작업환경.작업자아이디

                ' Three ? markers are bound, for 분류코드, 분류명 and 등록자. 분류단계 goes in as an integer
                ' literal. The date uses the "u" pattern with its trailing Z removed, giving
                ' yyyy-MM-dd HH:mm:ss wrapped in DATE_QT. The 만상 columns stay NULL.
                strSQL = "INSERT INTO " & TBLNAME_허브메카상품분류
                strSQL += "("
                strSQL += " 분류코드, 분류명, 분류단계"
                strSQL += ",등록일시, 등록자"
                strSQL += ",매칭여부,만상등록여부)"
                strSQL += " VALUES ("
                strSQL += " ?"
                addParam(odCmd, 분류코드)
                strSQL += ",?"
                addParam(odCmd, 분류명)
                strSQL += "," & 분류단계
                strSQL += "," & DatabaseManager.DATE_QT + 등록일시.ToString("u").Replace("Z", "") + DatabaseManager.DATE_QT
                strSQL += ",?"
                addParam(odCmd, 등록자)
                strSQL += ", 'N', 'N'"
                strSQL += ")"


            Else
                수정일시 = DateTime.Now
                수정자 = g_작업환경.작업자아이디

                ' The SET 분류코드 value equals the key in the code branch, and is "" in the name
                ' branch, so the key never changes. 등록일시, 등록자 and both flags are left as they are.
                strSQL = "UPDATE " & TBLNAME_허브메카상품분류
                strSQL += " SET"
                strSQL += " 분류코드=?"
                addParam(odCmd, 분류코드)
                strSQL += ",분류명=?"
                addParam(odCmd, 분류명)
                strSQL += ",분류단계=" & 분류단계
                strSQL += ",수정일시=" & DatabaseManager.DATE_QT + 수정일시.ToString("u").Replace("Z", "") + DatabaseManager.DATE_QT
                strSQL += ",수정자=?"
                addParam(odCmd, 수정자)

                ' The WHERE parameter is added last because its ? marker comes after the four SET
                ' markers.
                If 분류코드 <> "" Then
                    strSQL += " WHERE 분류코드=?"
                    addParam(odCmd, 분류코드)
                Else
                    strSQL += " WHERE 분류명=?"
                    addParam(odCmd, 분류명)
                End If


            End If

            odCmd.CommandText = strSQL
            odCmd.ExecuteNonQuery()

            bReturn = True
        Catch ex As Exception
            ' The Catch releases the command and reports the error through disErrMsg; the release
            ' after End Try runs again in either case.
            bReturn = False
            DatabaseManager.resetodbcCmd(odCmd, odDR)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(odCmd, odDR)

        Return bReturn

    End Function
    '------------------------------------------------------------------------------------
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread, _
                               Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        '------------------------------------------------------------------------------------
        Dim bReturn As Boolean = False
        '------------------------------------------------------------------------------------
        Dim da As New OdbcDataAdapter
        Dim odCmd As OdbcCommand, odDR As OdbcDataReader
        Dim dtTBL As New DataTable
        Dim drA As DataRow
        Dim strSQL_A As String, strSQL_B As String
        Dim strValue As String
        Dim j As Integer
        Dim k As Integer
        Dim i As Integer
        Dim nLen As Integer
        Dim bHasSBar As Boolean = False

        Dim pb As ProgressBar

        bHasSBar = False
        ' A progress bar is created only when a status bar is passed; every later use of pb is
        ' guarded by bHasSBar.
        If Not sb1 Is Nothing Then
            bHasSBar = True
        End If

        If bHasSBar Then
            pb = cls공통.newProgressBar(Nothing)    ' 진행율표시기
            pb.Parent = sb1            ' 부모 지정
            pb.Visible = True
        End If


        Try

            ' Clearing the rows first means a failed query leaves an empty sheet.
            spread.ActiveSheet.RowCount = 0
            검색결과_n자료개수 = 0

            DatabaseManager.setodbcCmd(odCmd, odDR)
            odCmd.Parameters.Clear()

            strSQL_A = "SELECT * FROM " & TBLNAME_허브메카상품분류

            strSQL_B = ""
            ' When not loading all rows, 검색조건_b매칭 True keeps rows whose flag is 'Y'. False keeps
            ' every other row, including NULL flags, which a plain <> 'Y' would drop.
            If 검색조건_b전체 = True Then
                ' 전체 
            Else
                ' 일부 - 매칭여부
                If 검색조건_b매칭 Then
                    strSQL_B = " 매칭여부='Y'"
                Else
                    strSQL_B = " (매칭여부 IS NULL OR 매칭여부 <> 'Y')"
                End If
            End If

            ' The same "%term%" value is bound four times, once per LIKE marker in order. A term
            ' "AB" matches "XABY" in any of the four code and name columns, and % or _ typed in
            ' the term act as wildcards.
            If 검색조건_검색어 <> "" Then
                Dim strTemp As String

                strTemp = 검색조건_검색어

                If strSQL_B <> "" Then
                    strSQL_B += " AND "
                End If

                strSQL_B += "( 분류코드 LIKE ?"
                addParam(odCmd, "%" & strTemp & "%")
                strSQL_B += " OR 분류명 LIKE ?"
                addParam(odCmd, "%" & strTemp & "%")
                strSQL_B += " OR 만상_분류코드 LIKE ?"
                addParam(odCmd, "%" & strTemp & "%")
                strSQL_B += " OR 만상_분류명 LIKE ?"
                addParam(odCmd, "%" & strTemp & "%")
                strSQL_B += ")"

            End If

            ' The filter and the search term are joined with AND when both are present.
            If strSQL_B <> "" Then
                strSQL_A += " WHERE " & strSQL_B
            End If

            ' The built query is wrapped as a derived table aliased A, so the final text is SELECT
            ' A.* FROM (SELECT * FROM ... WHERE ...) A.
            strSQL_B = strSQL_A

            strSQL_A = "SELECT A.*"
            strSQL_A += " FROM (" & strSQL_B & ") A"

            odCmd.CommandText = strSQL_A
            da.SelectCommand = odCmd
            dtTBL.Clear()
            da.Fill(dtTBL)

            nLen = COL_LIST.COUNT

            Dim nDtTBLCount As Integer

            nDtTBLCount = dtTBL.Rows.Count
            With spread.ActiveSheet

                ' The sheet is sized to the fetched row count before filling.
                .RowCount = nDtTBLCount
                i = 0

                For k = 0 To nDtTBLCount - 1

                    drA = dtTBL.Rows(k)

                    If bHasSBar Then
                        ' The bar moves only when the rounded percentage is a multiple of 10. With
                        ' 250 rows, k=25 gives 10, while k=24 gives 9.6 rounded to 10 as well.
                        If CInt((k / nDtTBLCount) * 100) Mod 10 = 0 Then
                            pb.Value = CInt((k / nDtTBLCount) * 100)
                        End If
                    End If
                    If i >= .RowCount Then
                        .AddRows(i, 1)
                    End If

                    For j = 0 To nLen - 1
                        strValue = ""


                        Select Case j
                            ' Flag columns are set through Formula as "True" or "False". "Y" or
                            ' "y" gives "True"; anything else, including NULL, gives "False".
                            Case COL_LIST.매칭여부, COL_LIST.만상등록여부
                                strValue = cls공통.checknull(drA.Item(strFieldList(j)), "S")
                                If strValue = "Y" Or strValue = "y" Then
                                    strValue = "True"
                                Else
                                    strValue = "False"
                                End If

                                .Cells(i, j).Formula = strValue

                            Case Else

                                ' Only the 수정여부 column has an empty field name, so its text is
                                ' written as "".
                                If strFieldList(j) <> "" Then
                                    strValue = cls공통.checknull(drA.Item(strFieldList(j)), "S")
                                End If

                                .Cells(i, j).Text = strValue
                        End Select


                    Next

                    ' i moves in step with k, so sheet row i holds table row k.
                    i += 1
                Next k

            End With

            검색결과_n자료개수 = nDtTBLCount

            bReturn = True

        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odCmd, odDR)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(odCmd, odDR)

        ' The progress bar is hidden after the load, whether or not it succeeded.
        If bHasSBar Then
            pb.Visible = False
            sb1.Refresh()
        End If

        Return bReturn

    End Function
    '------------------------------------------------------------------------------------
    ' 매칭여부가 "Y" 이면 만상상품분류테이블과 매칭
    ' 매칭여부가 "N" 이면 매칭 풀림
    Public Function update만상상품분류() As Boolean
        '------------------------------------------------------------------------------------
        Dim bReturn As Boolean = False
        '------------------------------------------------------------------------------------
        Dim odCmd As OdbcCommand, odDR As OdbcDataReader
        Dim strSQL As String

        Try

            ' Writes 매칭여부, 만상_분류명 and 만상_분류코드 exactly as the caller set them. Set those fields and
            ' the key before calling.
            DatabaseManager.setodbcCmd(odCmd, odDR)
            odCmd.Parameters.Clear()

            strSQL = "UPDATE " & TBLNAME_허브메카상품분류
            strSQL += " SET 매칭여부=?"
            addParam(odCmd, 매칭여부)
            strSQL += ", 만상_분류명=?"
            addParam(odCmd, 만상_분류명)
            strSQL += ", 만상_분류코드=?"
            addParam(odCmd, 만상_분류코드)
            ' Every row matching the key is updated, so a name lookup can touch several code-less
            ' rows.
            If 분류코드 <> "" Then
                strSQL += " WHERE 분류코드=?"
                addParam(odCmd, 분류코드)
            Else
                strSQL += " WHERE 분류명=?"
                addParam(odCmd, 분류명)
            End If
            odCmd.CommandText = strSQL
            odCmd.ExecuteNonQuery()

            bReturn = True
        Catch ex As Exception
            bReturn = False
            DatabaseManager.resetodbcCmd(odCmd, odDR)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(odCmd, odDR)

        Return bReturn
    End Function
    '------------------------------------------------------------------------------------
    ' 만상등록여부가 "Y" 이면 만상상품분류테이블에 등록됨
    ' 만상등록여부가 "N" 이면 만상상품분류테이블에 등록되지않음
    Public Function update만상등록여부() As Boolean
        '------------------------------------------------------------------------------------
        Dim bReturn As Boolean = False
        '------------------------------------------------------------------------------------
        Dim odCmd As OdbcCommand, odDR As OdbcDataReader
        Dim strSQL As String

        Try

            DatabaseManager.setodbcCmd(odCmd, odDR)
            odCmd.Parameters.Clear()

            ' Changes only 만상등록여부, on the rows matching the same code-or-name key as write레코드.
            strSQL = "UPDATE " & TBLNAME_허브메카상품분류
            strSQL += " SET 만상등록여부=?"
            addParam(odCmd, 만상등록여부)

            If 분류코드 <> "" Then
                strSQL += " WHERE 분류코드=?"
                addParam(odCmd, 분류코드)
            Else
                strSQL += " WHERE 분류명=?"
                addParam(odCmd, 분류명)
            End If
            odCmd.CommandText = strSQL
            odCmd.ExecuteNonQuery()

            bReturn = True
        Catch ex As Exception
            bReturn = False
            DatabaseManager.resetodbcCmd(odCmd, odDR)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(odCmd, odDR)

        Return bReturn
    End Function
    '------------------------------------------------------------------------------------
    Public Function read레코드(Optional ByVal str분류코드 As String = "", _
                                        Optional ByVal str분류명 As String = "") As Boolean
        '------------------------------------------------------------------------------------
        Dim bReturn As Boolean = False
        '------------------------------------------------------------------------------------
        Dim odCmd As OdbcCommand, odDR As OdbcDataReader
        Dim strSQL As String
        Dim strTemp As String


        Try

            ' 키값이 넘어오면 이를 사용하고 아니면 현재 지정된 키값을 사용
            If str분류코드 = "" Then
                ' A key argument counts only when it is non-empty. read레코드("", "Pens") on an
                ' object whose 분류코드 is "C1" still looks up code C1, because the code branch wins
                ' over the name.
                str분류코드 = 분류코드
            End If
            If str분류명 = "" Then
                str분류명 = 분류명
            End If

            DatabaseManager.setodbcCmd(odCmd, odDR)
            odCmd.Parameters.Clear()

            strSQL = "SELECT * FROM " & TBLNAME_허브메카상품분류

            ' Same key rule as write레코드: code first, name only when the resolved code is "".
            If str분류코드 <> "" Then
                strSQL += " WHERE 분류코드=?"
                addParam(odCmd, str분류코드)
            Else
                strSQL += " WHERE 분류명=?"
                addParam(odCmd, str분류명)
            End If

            odCmd.CommandText = strSQL
            odDR = odCmd.ExecuteReader()
            ' With no match, the fields keep their earlier values and the call still returns True.
            ' With several matches, only the first row read is used.
            If odDR.HasRows Then
                odDR.Read()

                매칭여부 = cls공통.checknull(odDR.Item("매칭여부"), "S")

                만상_분류코드 = cls공통.checknull(odDR.Item("만상_분류코드"), "S")
                만상_분류명 = cls공통.checknull(odDR.Item("만상_분류명"), "S")

                분류코드 = cls공통.checknull(odDR.Item("분류코드"), "S")
                분류명 = cls공통.checknull(odDR.Item("분류명"), "S")
                분류단계 = CInt(cls공통.checknull(odDR.Item("분류단계"), "N"))

                ' A NULL date becomes 0001-01-01, matching initData.
                strTemp = cls공통.checknull(odDR.Item("등록일시"), "S")
                If strTemp = "" Then strTemp = "0001-01-01"
                등록일시 = Date.Parse(strTemp)
                등록자 = cls공통.checknull(odDR.Item("등록자"), "S")

                strTemp = cls공통.checknull(odDR.Item("수정일시"), "S")
                If strTemp = "" Then strTemp = "0001-01-01"
                수정일시 = Date.Parse(strTemp)
                수정자 = cls공통.checknull(odDR.Item("수정자"), "S")

                만상등록여부 = cls공통.checknull(odDR.Item("만상등록여부"), "S")
            End If
            ' The reader is closed before returning, and resetodbcCmd then releases the command.
            odDR.Close()

            bReturn = True
        Catch ex As Exception
            bReturn = False
            DatabaseManager.resetodbcCmd(odCmd, odDR)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(odCmd, odDR)

        Return bReturn

    End Function
    '------------------------------------------------------------------------------------
    '============================================================================


End Class
