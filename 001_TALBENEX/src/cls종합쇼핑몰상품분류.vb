' Holds one row of the 종합쇼핑몰상품분류 table, a shop's product category and the 만상 category matched to
' it, and reads, writes and lists such rows over ODBC. Every read, write and update picks the row
' by 상점명 plus 분류코드 when that code is non-empty, and otherwise by 상점명 plus 분류명. write레코드 checks
' field lengths, probes for an existing row, then inserts or updates it. update만상상품분류 and
' update만상등록여부 change only the matching columns of an existing row, and loadSpread fills a grid
' from the 검색조건 fields. Each method gets its command from DatabaseManager.setodbcCmd and gives it
' back with resetodbcCmd, and the table made by createDB테이블 must exist before the others can
' succeed.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Public Class cls종합쇼핑몰상품분류
    '-----------------------------------------------------------------
    ' 화면 ID
    Public scrid As String

    ''' <summary>
    ''' Shared table name that every SQL string in this class is built from, so changing it moves
    ''' all instances to another table.
    ''' </summary>
    Public Shared TBLNAME_종합쇼핑몰상품분류 As String = "종합쇼핑몰상품분류"
    '-----------------------------------------------------------------
    ' table의 field에 해당하는 항목
    '-----------------------------------------------------------------
    Public Const clsName As String = "종합쇼핑몰상품분류"
    Public ID As Int32
    Public 상점명 As String
    Public 만상_분류코드 As String
    Public 만상_분류명 As String
    Public 분류코드 As String
    Public 분류명 As String
    Public 분류단계 As Int32
    Public 등록일시 As Date
    Public 등록자 As String
    Public 수정일시 As Date
    Public 수정자 As String

    ''' <summary>
    ''' loadSpread shows 'Y' or 'y' as a checked cell, but its matched filter accepts only an
    ''' upper-case 'Y'.
    ''' </summary>
    Public 매칭여부 As String       ' -- char(1) NULL default 'N'
    Public 만상등록여부 As String       ' -- char(1) NULL default 'N'

    ' 필드 field 의 길이
    Public Enum FLD_LEN
        상점명 = 32
        만상_분류코드 = 32
        만상_분류명 = 128
        분류코드 = 32
        분류명 = 128
        등록자 = 32
        수정자 = 32
        매칭여부 = 1
        만상등록여부 = 1
    End Enum
    '-----------------------------------------------------------------
    ' 검색 조건
    Public 검색조건_b매칭 As Boolean
    ''' <summary>
    ''' When True, loadSpread skips the matching filter; when False, 검색조건_b매칭 chooses matched or
    ''' unmatched rows.
    ''' </summary>
    Public 검색조건_b전체 As Boolean
    ''' <summary>
    ''' Matched anywhere inside five text columns with LIKE; an empty string adds no condition.
    ''' </summary>
    Public 검색조건_검색어 As String

    ''' <summary>
    ''' Set to 0 before loadSpread runs its query and to the row count only after the grid is
    ''' filled, so a failed load leaves 0.
    ''' </summary>
    Public 검색결과_n자료개수 As Int32

    ''' <summary>
    ''' Column name for each grid column, indexed by COL_LIST, so the two must stay in the same
    ''' order; the last entry is empty because 수정여부 has no table column.
    ''' </summary>
    Public strFieldList() As String = New String() {"상점명", "매칭여부", "만상등록여부" _
                                                   , "분류코드", "분류명", "분류단계" _
                                                   , "만상_분류명", "만상_분류코드", ""}
    ''' <summary>
    ''' COUNT is the number of grid columns loadSpread fills, nine here, one per strFieldList entry.
    ''' </summary>
    Public Enum COL_LIST
        상점명
        매칭여부
        만상등록여부
        분류코드
        분류명
        분류단계
        만상_분류명
        만상_분류코드
        수정여부
        COUNT
    End Enum

    '-----------------------------------------------------------------
    Sub New(Optional ByVal scr_id As String = "")
        ' scrid is passed to DatabaseManager.g_canDoQuery and Common.disErrMsg by the methods
        ' below.
        scrid = scr_id
        initData()
        init검색조건()
        init검색결과()
    End Sub

    Public Sub initData()
        ' Dates reset to 0001-01-01, the same value read레코드 stores for a NULL date; the flags
        ' start at 'N' like the column defaults.
        ID = 0
        상점명 = ""
        만상_분류코드 = ""
        만상_분류명 = ""
        분류코드 = ""
        분류명 = ""
        분류단계 = 0
        등록일시 = Date.Parse("0001-01-01")
        등록자 = ""
        수정일시 = Date.Parse("0001-01-01")
        수정자 = ""

        매칭여부 = "N"       ' -- char(1) NULL default 'N'
        만상등록여부 = "N"       ' -- char(1) NULL default 'N'

    End Sub

    Public Sub init검색조건()
        검색조건_b매칭 = False
        검색조건_b전체 = False
        검색조건_검색어 = ""
    End Sub

    Public Sub init검색결과()
        검색결과_n자료개수 = 0
    End Sub

    ' 문자열 매개변수 추가
    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As String)
        ' ODBC binds ? markers by position, so callers must add parameters in the same order as
        ' the markers appear in the SQL; the names p0, p1 and so on come from the current count,
        ' and Nothing is sent as an empty string.
        cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count, If(value, ""))
    End Sub

    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses; an exception from CREATE TABLE, for example
    ''' when the table already exists, is caught and ignored, so the result stays True.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing

        createDB테이블 = True

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()

            Dim sql As String

            DatabaseManager.setodbcCmd(cmd, dr)

            sql = "CREATE TABLE " & TBLNAME_종합쇼핑몰상품분류
            sql = sql & "("

            ' MySQL numbers rows with AUTO_INCREMENT, and other databases use IDENTITY(1,1). ID is
            ' unique on its own and ends the key.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                sql = sql & "ID     INTEGER NOT NULL AUTO_INCREMENT,"   ' 자동번호
            Else
                sql = sql & "ID     INTEGER IDENTITY(1,1) NOT NULL,"   ' 자동번호
            End If

            sql = sql & "상점명             varchar(32) not NULL default '',"
            sql = sql & "만상_분류코드       varchar(32) NULL ,"
            sql = sql & "만상_분류명         varchar(128) NULL ,"
            sql = sql & "분류코드            varchar(32) not NULL default '',"
            sql = sql & "분류명              varchar(128) not NULL default '',"

            sql = sql & "분류단계            int not null default 0,"

            sql = sql & "등록일시            datetime null,"
            sql = sql & "등록자              varchar(32) null,"
            sql = sql & "수정일시            datetime null,"
            sql = sql & "수정자              varchar(32) null,"

            sql = sql & "매칭여부            char(1) NULL default 'N',"
            sql = sql & "만상등록여부        char(1) NULL default 'N',"


            ' ID is in the key so that categories with an empty 분류코드, which write레코드 tells apart by
            ' 분류명, each get a row.
            sql = sql & "constraint p1_종합쇼핑몰상품분류 primary key (상점명, 분류코드, ID),"
            sql = sql & "constraint u1_종합쇼핑몰상품분류 unique (ID)"
            ' The charset clause follows the closing parenthesis, where table options go.
            sql = sql & ") " & DatabaseManager.g_strCHARSET

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        ' Reached on both the success and the exception path, because the Catch block is empty.
        DatabaseManager.resetodbcCmd(cmd, dr)

    End Function

    ''' <summary>
    ''' Passes each string field with its FLD_LEN column width through DatabaseManager.EStr; only
    ''' write레코드 calls it, so the two update methods send their values as they are.
    ''' </summary>
    Public Sub validate레코드()
        상점명 = DatabaseManager.EStr(상점명, FLD_LEN.상점명)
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
    ''' str기록방법 is only compared with cls기록종류.추가; any other value means insert when no row exists
    ''' and update when one does.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String _
                         , Optional ByVal b중복오류표시 As Boolean = True) As Boolean

        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing

        write레코드 = False
        Dim sql As String
        Dim b자료없음 As Boolean = False

        Try
            validate레코드()

            DatabaseManager.setodbcCmd(cmd, dr)


            sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품분류

            cmd.Parameters.Clear()
            ' The same key choice as read레코드 and the update methods, so a category without a code
            ' is found by its name.
            If 분류코드 <> "" Then
                sql = sql & " WHERE 상점명=? and 분류코드=?"
                addParam(cmd, 상점명)
                addParam(cmd, 분류코드)
            Else
                sql = sql & " WHERE 상점명=? and 분류명=?"
                addParam(cmd, 상점명)
                addParam(cmd, 분류명)
            End If


            cmd.CommandText = sql
            dr = cmd.ExecuteReader()
            ' HasRows only tells whether any row matched; two rows sharing a name are treated the
            ' same as one.
            b자료없음 = True
            If dr.HasRows = True Then
                b자료없음 = False
            End If
            dr.Close()

            ' Example: 추가 with an existing row and b중복오류표시 True throws, the Catch below shows the
            ' message, and the result is False.
            If str기록방법 = DatabaseManager.cls기록종류.추가 And b자료없음 = False Then
                If b중복오류표시 Then
                    Throw New System.Exception("상점명 [" & 상점명 & "], 분류명 [" & 분류명 & "], 분류코드 [" & 분류코드 & "]이 이미 존재하여" _
                                               & vbCrLf _
                                               & "같은 분류를 추가할 수 없습니다")
                Else
                    write레코드 = True
                    ' Returns True although nothing is written; GoTo skips straight to goto_next,
                    ' which releases the command.
                    GoTo goto_next
                End If
            End If


            cmd.Parameters.Clear()
            ' With no existing row this inserts even when str기록방법 is not 추가, so an edit of a
            ' missing category creates it.
            If b자료없음 Then
                등록일시 = DateTime.Now
                등록자 = Common.g_작업환경.작업자아이디

                sql = "INSERT INTO " & TBLNAME_종합쇼핑몰상품분류
                sql = sql & "("
                sql = sql & " 상점명, 분류코드, 분류명, 분류단계"
                sql = sql & ",등록일시, 등록자"
                ' ID is left to the auto number and the 만상 columns stay NULL; both flags are
                ' written as 'N' whatever the fields hold.
                sql = sql & ",매칭여부,만상등록여부)"
                sql = sql & " VALUES ("
                sql = sql & " ?"
                addParam(cmd, 상점명)
                sql = sql & ",?"
                addParam(cmd, 분류코드)
                sql = sql & ",?"
                addParam(cmd, 분류명)
                ' 분류단계 is an Int32, so it is written into the SQL as a number instead of as a
                ' parameter.
                sql = sql & "," & 분류단계

                ' Format "u" gives yyyy-MM-dd HH:mm:ss followed by Z; the Z is removed and DATE_QT
                ' quotes the value on both sides.
                sql = sql & "," & DatabaseManager.DATE_QT & 등록일시.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                sql = sql & ",?"
                addParam(cmd, 등록자)

                sql = sql & ", 'N', 'N'"

                sql = sql & ")"

            Else
                수정일시 = DateTime.Now
                수정자 = Common.g_작업환경.작업자아이디

                ' The WHERE clause reuses the value it sets, so only the non-key column really
                ' changes: 분류명 when there is a code, and nothing but 분류단계 and the audit fields
                ' when there is not; 등록 fields and 만상 columns are left alone.
                sql = "UPDATE " & TBLNAME_종합쇼핑몰상품분류
                sql = sql & " SET"
                sql = sql & " 분류코드=?"
                addParam(cmd, 분류코드)
                sql = sql & ",분류명=?"
                addParam(cmd, 분류명)
                sql = sql & ",분류단계=" & 분류단계
                sql = sql & ",수정일시=" & DatabaseManager.DATE_QT & 수정일시.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                sql = sql & ",수정자=?"
                addParam(cmd, 수정자)

                ' The WHERE parameters are added after the SET parameters, which matches the order
                ' of the ? markers.
                If 분류코드 <> "" Then
                    sql = sql & " WHERE 상점명=? and 분류코드=?"
                    addParam(cmd, 상점명)
                    addParam(cmd, 분류코드)
                Else
                    sql = sql & " WHERE 상점명=? and 분류명=?"
                    addParam(cmd, 상점명)
                    addParam(cmd, 분류명)
                End If
            End If

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
            write레코드 = True

        Catch ex As Exception
            write레코드 = False
            ' The command is released here, and again at goto_next, which every path reaches.
            DatabaseManager.resetodbcCmd(cmd, dr)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
goto_next:
        DatabaseManager.resetodbcCmd(cmd, dr)
    End Function

    '-----------------------------------------------------------------
    ' Spread로 data load
    ' 화면마다 달라질 수 있음
    '-----------------------------------------------------------------
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread _
                                     , Optional ByRef sb1 As System.Windows.Forms.StatusBar = Nothing) As Boolean

        ' Fills the grid with rows chosen by the 검색조건 fields, with one column per COL_LIST entry,
        ' and shows a progress bar on sb1 when one is passed.
        loadSpread = False
        Dim dtberAdapt As OdbcDataAdapter = New OdbcDataAdapter
        Dim cmd As OdbcCommand = Nothing
        Dim dr As DataRow
        Dim dtb As DataTable = New DataTable
        Dim b프로그래스바 As Boolean = False

        If sb1 Is Nothing = False Then
            b프로그래스바 = True
        End If

        Dim pb As System.Windows.Forms.ProgressBar = Nothing
        If b프로그래스바 Then
            pb = cls공통.newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = True
        End If

        Dim sql, strcon, value As String
        Dim dr1 As OdbcDataReader = Nothing
        Dim rowi As Int32
        Dim i, j, k As Int32
        Dim siLastRow As Int32

        Try
            With spread.ActiveSheet
                ' The grid is emptied before the query, so an error leaves it empty, not showing
                ' old rows.
                .RowCount = 0
            End With

            검색결과_n자료개수 = 0
            DatabaseManager.setodbcCmd(cmd, dr1)
            cmd.Parameters.Clear()

            sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품분류

            strcon = ""
            If 검색조건_b전체 = False Then

                If 검색조건_b매칭 Then
                    strcon = " 매칭여부='Y'"
                Else
                    ' NULL has to be tested on its own, because NULL <> 'Y' is not true in SQL and
                    ' those rows would otherwise drop out of the unmatched list.
                    strcon = " (매칭여부 IS NULL OR 매칭여부 <> 'Y')"
                End If

            End If


            If 검색조건_검색어 <> "" Then
                value = 검색조건_검색어
                If strcon <> "" Then strcon = strcon & " AND "

                strcon = strcon & "(상점명 like ?"
                ' The same "%word%" value is bound five times, once for each ? in the OR group.
                addParam(cmd, "%" & value & "%")
                strcon = strcon & " OR 분류코드 LIKE ?"
                addParam(cmd, "%" & value & "%")
                strcon = strcon & " OR 분류명 LIKE ?"
                addParam(cmd, "%" & value & "%")

                strcon = strcon & " OR 만상_분류코드 LIKE ?"
                addParam(cmd, "%" & value & "%")
                strcon = strcon & " OR 만상_분류명 LIKE ?"
                addParam(cmd, "%" & value & "%")

                strcon = strcon & ")"
            End If

            ' With 검색조건_b전체 True and no search word, no WHERE clause is added and every row is
            ' loaded.
            If strcon <> "" Then
                sql = sql & " WHERE " & strcon
            End If
            ' The filtered query becomes derived table A; the outer SELECT returns the same rows.
            strcon = sql

            sql = "SELECT A.*"
            sql = sql & " FROM (" & strcon & ") A"



            cmd.CommandText = sql
            dtberAdapt.SelectCommand = cmd
            dtb.Clear()
            dtberAdapt.Fill(dtb)
            k = COL_LIST.COUNT
            siLastRow = dtb.Rows.Count

            With spread.ActiveSheet
                .RowCount = siLastRow
                rowi = 0
                For i = 0 To siLastRow - 1 '0부터
                    dr = dtb.Rows(i)

                    If b프로그래스바 Then
                        ' Example: with 200 rows, i = 20 gives 10 percent, 10 Mod 10 is 0, and the
                        ' bar moves to 10; values in between are skipped.
                        If CInt(i / siLastRow * 100) Mod 10 = 0 Then
                            pb.Value = CInt(i / siLastRow * 100)
                        End If
                    End If

                    ' RowCount was already set to the row total, so this adds a row only if the
                    ' grid holds fewer.
                    If rowi >= .RowCount Then
                        .AddRows(rowi, 1)
                    End If

                    For j = 0 To k - 1
                        value = ""

                        Select Case j
                            Case COL_LIST.매칭여부, COL_LIST.만상등록여부
                                ' A NULL or any value other than Y or y shows as False.
                                value = cls공통.checknull(dr(strFieldList(j)), "S")
                                If value = "Y" Or value = "y" Then
                                    value = "True"
                                Else
                                    value = "False"
                                End If
                                .Cells(rowi, j).Formula = value

                            Case Else
                                ' 수정여부 has no column name, so its cell gets an empty text.
                                If strFieldList(j) <> "" Then
                                    value = cls공통.checknull(dr(strFieldList(j)), "S")
                                End If
                                .Cells(rowi, j).Text = value

                        End Select

                    Next

                    rowi = rowi + 1
                Next
            End With

            검색결과_n자료개수 = siLastRow

            loadSpread = True

        Catch ex As Exception
            DatabaseManager.resetodbcCmd(cmd, dr1)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(cmd, dr1)

        If b프로그래스바 Then
            pb.Visible = False
            sb1.Refresh()
        End If

    End Function

    ''' <summary>
    ''' Writes the current 매칭여부, 만상_분류명 and 만상_분류코드 onto the row chosen by the usual key; 수정일시 and
    ''' 수정자 are not touched, and no error occurs when no row matches.
    ''' </summary>
    Public Function update만상상품분류() As Boolean

        update만상상품분류 = False
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing

        Dim sql As String

        Try
            DatabaseManager.setodbcCmd(cmd, dr)
            cmd.Parameters.Clear()
            sql = "UPDATE " & TBLNAME_종합쇼핑몰상품분류
            sql = sql & " SET 매칭여부=?"
            addParam(cmd, 매칭여부)
            sql = sql & ", 만상_분류명=?"
            addParam(cmd, 만상_분류명)
            sql = sql & ", 만상_분류코드=?"
            addParam(cmd, 만상_분류코드)

            ' The key comes from the object's own fields, so read레코드 or the caller must set them
            ' first.
            If 분류코드 <> "" Then
                sql = sql & " WHERE 상점명=? and 분류코드=?"
                addParam(cmd, 상점명)
                addParam(cmd, 분류코드)
            Else
                sql = sql & " WHERE 상점명=? and 분류명=?"
                addParam(cmd, 상점명)
                addParam(cmd, 분류명)
            End If

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            update만상상품분류 = True

        Catch ex As Exception
            update만상상품분류 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(cmd, dr)

    End Function


    ''' <summary>
    ''' Writes only 만상등록여부 from the current field, with the same row selection and error handling as
    ''' update만상상품분류.
    ''' </summary>
    Public Function update만상등록여부() As Boolean

        update만상등록여부 = False
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing

        Dim sql As String

        Try
            DatabaseManager.setodbcCmd(cmd, dr)
            cmd.Parameters.Clear()
            sql = "UPDATE " & TBLNAME_종합쇼핑몰상품분류
            sql = sql & " SET 만상등록여부=?"
            addParam(cmd, 만상등록여부)

            If 분류코드 <> "" Then
                sql = sql & " WHERE 상점명=? and 분류코드=?"
                addParam(cmd, 상점명)
                addParam(cmd, 분류코드)
            Else
                sql = sql & " WHERE 상점명=? and 분류명=?"
                addParam(cmd, 상점명)
                addParam(cmd, 분류명)
            End If

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            update만상등록여부 = True

        Catch ex As Exception
            update만상등록여부 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(cmd, dr)

    End Function

    ''' <summary>
    ''' An empty argument falls back to the matching field. Example: read레코드("A") with 분류코드 field
    ''' "X" selects 상점명='A' and 분류코드='X'. The result is True even when no row is found, and the
    ''' fields then keep their earlier values.
    ''' </summary>
    Public Function read레코드(Optional ByVal str상점명 As String = "", Optional ByVal str분류코드 As String = "", Optional ByVal str분류명 As String = "") As Boolean
        read레코드 = False

        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing

        Dim sql As String
        Dim str_date As String
        Try

            If str상점명 = "" Then str상점명 = 상점명
            If str분류코드 = "" Then str분류코드 = 분류코드
            If str분류명 = "" Then str분류명 = 분류명

            DatabaseManager.setodbcCmd(cmd, dr)
            cmd.Parameters.Clear()

            sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품분류
            If str분류코드 <> "" Then
                sql = sql & " WHERE 상점명=? and 분류코드=?"
                addParam(cmd, str상점명)
                addParam(cmd, str분류코드)
            Else
                sql = sql & " WHERE 상점명=? and 분류명=?"
                addParam(cmd, str상점명)
                addParam(cmd, str분류명)
            End If

            cmd.CommandText = sql
            dr = cmd.ExecuteReader()
            If dr.HasRows = True Then
                ' Only the first matching row is read, and 상점명 and ID are not copied from it.
                dr.Read()
                매칭여부 = cls공통.checknull(dr("매칭여부"), "S")
                만상_분류코드 = cls공통.checknull(dr("만상_분류코드"), "S")
                만상_분류명 = cls공통.checknull(dr("만상_분류명"), "S")
                분류코드 = cls공통.checknull(dr("분류코드"), "S")
                분류명 = cls공통.checknull(dr("분류명"), "S")
                분류단계 = cls공통.checknull(dr("분류단계"), "N")

                str_date = cls공통.checknull(dr("등록일시"), "S")
                ' A NULL date becomes 0001-01-01, the same value initData uses.
                If str_date = "" Then str_date = "0001-01-01"
                등록일시 = Date.Parse(str_date)
                등록자 = cls공통.checknull(dr("등록자"), "S")
                str_date = cls공통.checknull(dr("수정일시"), "S")
                If str_date = "" Then str_date = "0001-01-01"
                수정일시 = Date.Parse(str_date)
                수정자 = cls공통.checknull(dr("수정자"), "S")

                만상등록여부 = cls공통.checknull(dr("만상등록여부"), "S")

            End If

            ' Closed here because resetodbcCmd runs only after the Try block.
            dr.Close()

            read레코드 = True
        Catch ex As Exception
            read레코드 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(cmd, dr)

    End Function


End Class
