' Holds one row of the 계정그룹식별자 table in public fields and moves it to and from the database over
' ODBC. Shared methods create the table and fill combo boxes from every row, while instance
' methods insert or update the row held in the fields, set single flag columns, and fill a spread
' sheet. Each database method gets its command and reader from DatabaseManager.setodbcCmd and
' returns them through resetodbcCmd. All but the table creator report failures through
' Common.disErrMsg and return False. The flag updates and the update branch of write레코드 find their
' row by ID, so ID must hold the target row's value first; write레코드 looks rows up by 그룹식별자코드.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc
Public Class cls계정그룹식별자
    ''' <summary>
    ''' Passed to Common.disErrMsg when an instance method reports an error; filled from the
    ''' constructor argument.
    ''' </summary>
    Public scrid As String
    Public myID As String
    ''' <summary>
    ''' Key for every UPDATE in this class; the constructor sets 0, so the caller sets it before
    ''' update수정가능여부, update폐기여부 or the update branch of write레코드.
    ''' </summary>
    Public ID As Integer
    ''' <summary>
    ''' Primary key column, at most 5 characters in the table; write레코드 decides between insert and
    ''' update by looking rows up with this value.
    ''' </summary>
    Public 그룹식별자코드 As String
    Public 그룹식별자 As String
    ''' <summary>
    ''' Stored as "Y" or "N"; loadSpread treats only "Y" as true.
    ''' </summary>
    Public 수정가능여부 As String
    Public 폐기여부 As String

    ''' <summary>
    ''' Shared so that both the shared and the instance methods build their SQL from the same table
    ''' name.
    ''' </summary>
    Public Shared TBLNAME_계정그룹식별자 As String = "계정그룹식별자"

    Public Sub New(Optional ByVal aid As String = "")
        With Me
            .scrid = aid
            .myID = "계정그룹식별자"
            .ID = 0
            .그룹식별자코드 = ""
            .그룹식별자 = ""
            ' "N" matches the column default declared in create계정그룹식별자.
            .수정가능여부 = "N"
            .폐기여부 = "N"
        End With
    End Sub
    '-----------------------------------------------------------------------------------
    ' 계정그룹식별자 테이블 생성
    '-----------------------------------------------------------------------------------
    Public Shared Function create계정그룹식별자(ByVal scrid As String) As Boolean
        Dim odbccmdGeneral As OdbcCommand
        Dim odbcreadGeneral As OdbcDataReader
        Dim boolReturn As Boolean = True

        Try
            ' When g_canDoQuery refuses, the user gets a retry message and False comes back before
            ' any command is prepared.
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            ' setodbcCmd fills both ByRef variables; odbccmdGeneral is used for CommandText only
            ' after this call.
            Call DatabaseManager.setodbcCmd(odbccmdGeneral, odbcreadGeneral)

            Dim strSelect As String
            strSelect = "CREATE TABLE " & cls계정그룹식별자.TBLNAME_계정그룹식별자
            strSelect = strSelect & "("
            ' MySQL needs AUTO_INCREMENT. Any other DB종류 gets the IDENTITY(1,1) form.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strSelect = strSelect & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSelect = strSelect & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSelect = strSelect & "그룹식별자코드     VARCHAR (5)  NOT NULL ,"

            strSelect = strSelect & "그룹식별자         VARCHAR (50)  NULL ,"
            strSelect = strSelect & "수정가능여부       VARCHAR (1)  NULL DEFAULT 'N',"
            strSelect = strSelect & "폐기여부           VARCHAR (1)  NULL DEFAULT 'N',"
            ' 그룹식별자코드 is the primary key and ID is only UNIQUE, so a duplicate code is what the
            ' database rejects first on insert.
            strSelect = strSelect & "CONSTRAINT PK_계정그룹식별자 PRIMARY KEY (그룹식별자코드),"
            strSelect = strSelect & "CONSTRAINT U1_계정그룹식별자 UNIQUE (ID)"
            ' The charset clause from DatabaseManager goes after the closing parenthesis as a
            ' table option.
            strSelect = strSelect & ") " & DatabaseManager.g_strCHARSET

            odbccmdGeneral.CommandText = strSelect
            ' An exception here, for example because the table already exists, is caught with no
            ' action, so the function returns True unless g_canDoQuery refused.
            odbccmdGeneral.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)

        Return boolReturn
    End Function
    '-----------------------------------------------------------------------------------
    ' 계정그룹식별자 테이블에서 "계정그룹식별자"를 콤보박스에 로드한다.
    '-----------------------------------------------------------------------------------
    Public Shared Function load계정그룹(ByVal scrid As String, ByRef cb계정그룹 As ComboBox) As Boolean
        Dim boolReturn As Boolean = True
        Dim odbccmdGeneral As OdbcCommand
        Dim odbcreadGeneral As OdbcDataReader

        Try
            ' Clearing first keeps repeated loads from listing each group twice.
            cb계정그룹.Items.Clear()

            Call DatabaseManager.setodbcCmd(odbccmdGeneral, odbcreadGeneral)

            Dim strSelect As String = ""
            strSelect = "select * from " & TBLNAME_계정그룹식별자 & " order by 그룹식별자코드"
            odbccmdGeneral.CommandText = strSelect
            odbcreadGeneral = odbccmdGeneral.ExecuteReader

            Do While odbcreadGeneral.Read
                ' Each item is "그룹식별자=그룹식별자코드" in code order; a row with 그룹식별자 "X" and code "10"
                ' becomes "X=10".
                cb계정그룹.Items.Add(cls공통.checknull(odbcreadGeneral("그룹식별자"), "S") & "=" & cls공통.checknull(odbcreadGeneral("그룹식별자코드"), "S"))
            Loop
            odbcreadGeneral.Close()

        Catch ex As Exception
            boolReturn = False
            ' The reset after End Try also runs, so on error resetodbcCmd is called twice.
            Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)

            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)

        Return boolReturn
    End Function
    '-----------------------------------------------------------------------------------
    ' 계정그룹식별자 테이블에서 "계정그룹식별자"를 콤보박스에 로드한다.
    '-----------------------------------------------------------------------------------
    Public Shared Function load계정그룹(ByVal scrid As String, ByRef cb계정그룹 As Infragistics.Win.UltraWinEditors.UltraComboEditor) As Boolean
        Dim boolReturn As Boolean = True
        Dim odbccmdGeneral As OdbcCommand
        Dim odbcreadGeneral As OdbcDataReader

        Try

            ' Unlike the ComboBox overload, existing items are not cleared, so the rows are
            ' appended after whatever the editor already holds.
            Call DatabaseManager.setodbcCmd(odbccmdGeneral, odbcreadGeneral)

            Dim strSelect As String = ""
            strSelect = "select * from " & TBLNAME_계정그룹식별자 & " order by 그룹식별자코드"
            odbccmdGeneral.CommandText = strSelect
            odbcreadGeneral = odbccmdGeneral.ExecuteReader

            Do While odbcreadGeneral.Read
                ' Same "그룹식별자=그룹식별자코드" item format as the ComboBox overload.
                cb계정그룹.Items.Add(cls공통.checknull(odbcreadGeneral("그룹식별자"), "S") & "=" & cls공통.checknull(odbcreadGeneral("그룹식별자코드"), "S"))
            Loop
            odbcreadGeneral.Close()

        Catch ex As Exception
            boolReturn = False
            Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)

        Return boolReturn
    End Function
    '------------------------------------------------------------------------------------------------------
    '계정그룹식별자 테이블에 레코드를 추가한다.
    '------------------------------------------------------------------------------------------------------
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        Dim boolReturn As Boolean = True
        Dim boolAdd As Boolean = False
        Dim odbccmdGeneral As OdbcCommand
        Dim odbcreadGeneral As OdbcDataReader
        Dim strSelect As String

        Try
            Call DatabaseManager.setodbcCmd(odbccmdGeneral, odbcreadGeneral)

            ' Modes are compared with the DatabaseManager.cls기록종류 values. Any unmatched mode skips
            ' the lookup, leaves boolAdd False, and runs the UPDATE by ID.
            Select Case str기록방법
                Case DatabaseManager.cls기록종류.추가
                    strSelect = "select * from " & TBLNAME_계정그룹식별자
                    strSelect = strSelect & " where 그룹식별자코드=?"
                    odbccmdGeneral.CommandText = strSelect
                    odbccmdGeneral.Parameters.Clear()
                    ' ODBC binds "?" markers by position, so the order of AddWithValue calls
                    ' matters and the names do not; If(...,"") sends "" instead of Nothing.
                    odbccmdGeneral.Parameters.AddWithValue("@그룹식별자코드", If(그룹식별자코드, ""))
                    odbcreadGeneral = odbccmdGeneral.ExecuteReader
                    ' An existing code aborts the insert. The throw lands in the Catch below,
                    ' which shows the message and returns False.
                    If odbcreadGeneral.HasRows = True Then
                        odbcreadGeneral.Close()
                        Throw New Exception("그룹식별자코드 [" & 그룹식별자코드 & "] 이(가) 이미 존재합니다.")
                    End If

                    odbcreadGeneral.Close()
                    boolAdd = True
                Case DatabaseManager.cls기록종류.갱신, DatabaseManager.cls기록종류.갱신
                    strSelect = "select * from " & TBLNAME_계정그룹식별자
                    strSelect = strSelect & " where 그룹식별자코드=?"
                    odbccmdGeneral.CommandText = strSelect
                    odbccmdGeneral.Parameters.Clear()
                    odbccmdGeneral.Parameters.AddWithValue("@그룹식별자코드", If(그룹식별자코드, ""))
                    odbcreadGeneral = odbccmdGeneral.ExecuteReader
                    ' In update mode a code not yet in the table is inserted instead, so this
                    ' branch works as insert-or-update.
                    If odbcreadGeneral.HasRows = False Then
                        boolAdd = True
                    End If
                    odbcreadGeneral.Close()
            End Select

            ' Drops the lookup parameter so that the INSERT or UPDATE markers line up with only
            ' the parameters added next.
            odbccmdGeneral.Parameters.Clear()
            If boolAdd = True Then
                strSelect = "INSERT INTO " & TBLNAME_계정그룹식별자
                strSelect = strSelect & "(그룹식별자코드, 그룹식별자, 수정가능여부, 폐기여부)"
                strSelect = strSelect & "VALUES ("
                strSelect = strSelect & "?"
                strSelect = strSelect & ",?"
                ' A new row always gets 수정가능여부 'Y' and 폐기여부 'N', whatever the fields hold.
                strSelect = strSelect & ",'Y'"
                strSelect = strSelect & ",'N'"
                strSelect = strSelect & ")"
                odbccmdGeneral.Parameters.AddWithValue("@그룹식별자코드", If(그룹식별자코드, ""))
                odbccmdGeneral.Parameters.AddWithValue("@그룹식별자", If(그룹식별자, ""))
            Else
                strSelect = "UPDATE " & TBLNAME_계정그룹식별자
                ' Keyed by ID, the UPDATE can change the code itself; 폐기여부 is left alone here and
                ' is changed only through update폐기여부.
                strSelect = strSelect & " SET 그룹식별자코드=?"
                strSelect = strSelect & ", 그룹식별자=?"
                strSelect = strSelect & ", 수정가능여부=?"
                ' If no row has this ID, ExecuteNonQuery affects zero rows without raising, and
                ' the function still returns True.
                strSelect = strSelect & " WHERE ID=" & ID
                odbccmdGeneral.Parameters.AddWithValue("@그룹식별자코드", If(그룹식별자코드, ""))
                odbccmdGeneral.Parameters.AddWithValue("@그룹식별자", If(그룹식별자, ""))
                odbccmdGeneral.Parameters.AddWithValue("@수정가능여부", If(수정가능여부, ""))
            End If
            odbccmdGeneral.CommandText = strSelect
            odbccmdGeneral.ExecuteNonQuery()

        Catch ex As Exception
            boolReturn = False
            Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)

        Return boolReturn
    End Function
    '------------------------------------------------------------------------------------------------------
    '계정그룹식별자 테이블을 업데이트한다.
    '------------------------------------------------------------------------------------------------------
    Public Function update수정가능여부(ByVal str여부 As String) As Boolean
        Dim boolReturn As Boolean = True
        Dim boolAdd As Boolean = False
        Dim odbccmdGeneral As OdbcCommand
        Dim odbcreadGeneral As OdbcDataReader

        Try
            Call DatabaseManager.setodbcCmd(odbccmdGeneral, odbcreadGeneral)

            Dim strSelect As String

            strSelect = "UPDATE " & TBLNAME_계정그룹식별자
            ' Changes only this one column of the row whose ID matches the field.
            strSelect = strSelect & " SET 수정가능여부=?"
            strSelect = strSelect & " WHERE ID=" & ID

            odbccmdGeneral.CommandText = strSelect
            odbccmdGeneral.Parameters.Clear()
            ' A Nothing argument is stored as "".
            odbccmdGeneral.Parameters.AddWithValue("@수정가능여부", If(str여부, ""))
            odbccmdGeneral.ExecuteNonQuery()

        Catch ex As Exception
            boolReturn = False
            Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)

            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)

        Return boolReturn
    End Function
    '------------------------------------------------------------------------------------------------------
    '계정그룹식별자 테이블을 업데이트한다.
    '------------------------------------------------------------------------------------------------------
    Public Function update폐기여부(ByVal str여부 As String) As Boolean
        Dim boolReturn As Boolean = True
        Dim boolAdd As Boolean = False
        Dim odbccmdGeneral As OdbcCommand
        Dim odbcreadGeneral As OdbcDataReader

        Try
            Call DatabaseManager.setodbcCmd(odbccmdGeneral, odbcreadGeneral)

            Dim strSelect As String

            strSelect = "UPDATE " & TBLNAME_계정그룹식별자
            ' Same pattern as update수정가능여부, applied to the 폐기여부 column.
            strSelect = strSelect & " SET 폐기여부=?"
            strSelect = strSelect & " WHERE ID=" & ID

            odbccmdGeneral.CommandText = strSelect
            odbccmdGeneral.Parameters.Clear()
            ' A Nothing argument is stored as "".
            odbccmdGeneral.Parameters.AddWithValue("@폐기여부", If(str여부, ""))
            odbccmdGeneral.ExecuteNonQuery()

        Catch ex As Exception
            boolReturn = False
            Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)

            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)

        Return boolReturn
    End Function
    '-----------------------------------------------------------------------------------
    ' "계정그룹식별자" 테이블 모두 읽어서 Spread에 출력.
    '-----------------------------------------------------------------------------------
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer) As Boolean
        Dim boolReturn As Boolean = True
        Dim ii As Integer
        Dim odbccmdGeneral As OdbcCommand
        Dim odbcreadGeneral As OdbcDataReader
        Dim i As Integer
        Dim strSelect As String
        Dim strCellType As String
        Dim strValue As String

        Try
            With spread.ActiveSheet
                ' Setting RowCount to 0 empties the sheet, so each load replaces the previous
                ' contents.
                .RowCount = 0 ' reset

                Call DatabaseManager.setodbcCmd(odbccmdGeneral, odbcreadGeneral)
                strSelect = "select * from " & TBLNAME_계정그룹식별자
                strSelect = strSelect & " order by 그룹식별자코드"
                odbccmdGeneral.CommandText = strSelect
                odbcreadGeneral = odbccmdGeneral.ExecuteReader
                ' With no rows the sheet stays empty and the function still returns True.
                If odbcreadGeneral.HasRows Then
                    i = 0
                    Do While odbcreadGeneral.Read
                        ' Adds one row at index i. i counts the rows read, so sheet rows follow
                        ' the code order of the query.
                        .Rows.Add(i, 1)
                        ' strFieldArray must have at least col_count entries; entry ii names the
                        ' table column shown in sheet column ii, or "" for a blank cell.
                        For ii = 0 To col_count - 1
                            strCellType = ""
                            Select Case strFieldArray(ii)
                                Case "수정가능여부"
                                    strCellType = "L"
                                    ' Only "Y" becomes "True"; "N", null and any other value
                                    ' become "False".
                                    strValue = cls공통.checknull(odbcreadGeneral(strFieldArray(ii)), "S")
                                    If strValue = "Y" Then
                                        strValue = "True"
                                    Else
                                        strValue = "False"
                                    End If
                                Case "폐기여부"
                                    strCellType = "L"
                                    strValue = cls공통.checknull(odbcreadGeneral(strFieldArray(ii)), "S")
                                    If strValue = "Y" Then
                                        strValue = "True"
                                    Else
                                        strValue = "False"
                                    End If
                                ' An empty field name reads nothing from the reader and leaves the
                                ' cell blank.
                                Case ""
                                    strValue = ""
                                Case Else
                                    strValue = cls공통.checknull(odbcreadGeneral(strFieldArray(ii)), "S")
                            End Select
                            If strCellType = "L" Then
                                ' Flag columns are written as the formula True or False rather
                                ' than as text, so the cell holds a logical value.
                                .Cells(i, ii).Formula = strValue
                            Else
                                ' Every other column is written as the plain string value.
                                .Cells(i, ii).Text = strValue
                            End If
                        Next
                        i = i + 1
                    Loop
                End If
                odbcreadGeneral.Close()
            End With
        Catch ex As Exception
            boolReturn = False
            Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Runs after both the normal path and the Catch path, returning the command and reader to
        ' DatabaseManager.
        Call DatabaseManager.resetodbcCmd(odbccmdGeneral, odbcreadGeneral)
        Return boolReturn
    End Function
End Class
