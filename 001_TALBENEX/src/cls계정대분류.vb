''' <summary>
''' Keeps one top-level account classification record in public fields and holds the code that
''' stores and lists such records in the table named by TBLNAME_계정대분류. create계정대분류 builds the table,
''' write계정대분류레코드 inserts or updates one record keyed by its code, update계정대분류폐기 changes only the
''' discard flag, and loadSpread계정대분류 and the two load계정대분류 overloads read rows back into a grid or
''' a combo box. Grid parent cells and combo items share the text form name=code. get차대변구분 is a
''' helper that maps a classification code to its normal debit or credit side without touching the
''' database.
''' </summary>
Public Class cls계정대분류
    Public scrid As String
    Public myID As String
    Public ID As Long
    Public 분류레벨 As Integer
    Public 상위분류 As String
    Public 상위분류명 As String
    Public 계정대분류 As String
    Public 계정대분류명 As String
    Public 상위식별자 As String
    Public 식별자 As String
    Public 비고 As String
    Public 수정가능여부 As String
    Public 폐기여부 As String
    ''' <summary>
    ''' Row count from the last loadSpread계정대분류 call: it is reset to zero at the start and raised by
    ''' one for each row added.
    ''' </summary>
    Public 결과_n자료개수 As Integer

    Public Shared TBLNAME_계정대분류 As String = "계정대분류"
    ''' <summary>
    ''' Column list for the insert in write계정대분류레코드. Its order must match the four positional ?
    ''' placeholders and the order in which the parameters are added there.
    ''' </summary>
    Public Const 계정대분류레코드필드 As String = "계정대분류,계정대분류명,비고,폐기여부"

    ''' <summary>
    ''' The optional id only sets scrid. 수정가능여부 and 폐기여부 start as N, the same defaults the table
    ''' columns get in create계정대분류.
    ''' </summary>
    Sub New(Optional ByVal aid As String = "")
        With Me
            .scrid = aid

            .myID = "계정대분류"
            .ID = 0
            .분류레벨 = 0
            .상위분류 = ""
            .상위분류명 = ""
            .계정대분류 = ""
            .계정대분류명 = ""

            .상위식별자 = ""
            .식별자 = ""

            .비고 = ""
            .수정가능여부 = "N"
            .폐기여부 = "N"
            .결과_n자료개수 = 0
        End With
    End Sub

    ''' <summary>
    ''' Returns 차 or 대 from the first one or two characters of the code. It starts from 차 and
    ''' switches only in the listed cases. 2x and 3x give 대. 41 gives 대, while other 4x codes stay
    ''' 차. 61 and 64 give 대, while 62, 65 and other 6x codes stay 차. 1x, 5x, 7x, any other leading
    ''' digit and an empty code all give 차. For example, 4102 gives 대 and 6301 gives 차.
    ''' </summary>
    Public Shared Function get차대변구분(ByVal 계정분류코드 As String) As String
        '분류 - 1-자산, 2-부채, 3-자본, 4-수익, 5-비용, 6-제조, 7-세금
        Dim str자산부채순이익차대변구분 As String = "차"
        Dim str2, str1 As String

        str1 = Mid(계정분류코드, 1, 1)
        If str1 = "1" Then
            '자산은 차변
        ElseIf str1 = "2" Or str1 = "3" Then
            '부채, 자본은 대변
            str자산부채순이익차대변구분 = "대"
        ElseIf str1 = "4" Then
            '수익은 대변인 경우와 차변인 경우가 있으나 대변으로 처리 
            str2 = Mid(계정분류코드, 1, 2)
            If str2 = "41" Then
                '매출은 대변
                str자산부채순이익차대변구분 = "대"
            ElseIf str2 = "42" Then
                '매출의 차감항목은 차변
            End If
        ElseIf str1 = "5" Then
            '비용은 차변
        ElseIf str1 = "6" Then
            '제조비용은 차변과 대변 모두 존재  
            str2 = Mid(계정분류코드, 1, 2)
            If str2 = "61" Then
                str자산부채순이익차대변구분 = "대"
            ElseIf str2 = "62" Then
                '노무비는 차변과 대변 모두 존재 
            ElseIf str2 = "64" Then
                '제조비용할당은 대변
                str자산부채순이익차대변구분 = "대"
            ElseIf str2 = "65" Then
                '기타비용은 차변
            End If
        ElseIf str1 = "7" Then
            '세금은 차변
        End If

        get차대변구분 = str자산부채순이익차대변구분
    End Function

    ''' <summary>
    ''' Builds the table with SQL shaped by g_작업환경.DB종류. It returns False only when g_canDoQuery
    ''' refuses the screen id. Any exception while building or running the statement is caught and
    ''' dropped, so the result stays True even if no table was created.
    ''' </summary>
    Public Shared Function create계정대분류(ByVal scrid As String) As Boolean
        Dim odbcCmd As Odbc.OdbcCommand
        Dim dbReader As Odbc.OdbcDataReader

        create계정대분류 = True

        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            setodbcCmd(odbcCmd, dbReader)

            Dim strSql As String
            strSql = "CREATE TABLE " + TBLNAME_계정대분류
            strSql = strSql + "("
            ' Only MYSQL gets AUTO_INCREMENT; every other database kind gets the IDENTITY(1,1)
            ' form. Either way the database fills ID on insert.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSql = strSql + "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSql = strSql + "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            ' 참조: 현재는 분류에 대한 처리는 문자열로 처리하나 이후 변경 가능 
            ' 분류 - 1-자산, 2-부채, 3-자본, 4-수익, 5-비용, 6-제조, 7-세금
            strSql = strSql + "분류레벨       int NULL ,"
            ' The code is at most two characters, which is all that get차대변구분 reads.
            strSql = strSql + "계정대분류     VARCHAR (2)     NOT NULL ,"
            strSql = strSql + "계정대분류명   VARCHAR (64)    NULL ,"
            strSql = strSql + "상위분류       VARCHAR (2)     NULL ,"
            strSql = strSql + "비고           VARCHAR (128)   NULL ,"
            strSql = strSql + "수정가능여부   VARCHAR (1)     NULL DEFAULT 'N',"
            strSql = strSql + "상위식별자     VARCHAR (64)    NULL ,"
            strSql = strSql + "식별자         VARCHAR (64)    NULL ,"
            strSql = strSql + "폐기여부       VARCHAR (1)     NULL DEFAULT 'N',"

            ' The code, not ID, is the primary key. That is why write계정대분류레코드 looks rows up by
            ' code and reads ID back after an insert.
            strSql = strSql + "CONSTRAINT PK_계정대분류 PRIMARY KEY (" + "계정대분류" + "),"
            strSql = strSql + "CONSTRAINT U1_계정대분류 UNIQUE (" + "ID" + ")"
            ' g_strCHARSET is appended after the closing parenthesis as trailing table option
            ' text.
            strSql = strSql + ") " + g_strCHARSET


            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Runs after both success and a caught exception, releasing what setodbcCmd handed out.
        resetodbcCmd(odbcCmd, dbReader)

    End Function

    ''' <summary>
    ''' Clears the grid and refills it with rows ordered by code. Rows have 폐기여부 Y when b폐기여부 is
    ''' True and N otherwise. strFieldArray names the field for each of the first col_count columns,
    ''' so it needs at least col_count entries; an empty name leaves the column blank. If anything
    ''' fails, it shows the exception text and returns False.
    ''' </summary>
    Public Function loadSpread계정대분류( _
            ByRef spread계정대분류 As FarPoint.Win.Spread.FpSpread, _
            ByRef strFieldArray() As String, ByVal col_count As Integer, _
            Optional ByVal b폐기여부 As Boolean = False) _
            As Boolean

        Dim i, row, col As Integer
        Dim strValue, strType, strPoID, strPoName, strPoMsg, strFindMsg, strFind, strVal폐기여부 As String
        Dim odbcCnt As Odbc.OdbcCommand
        Dim dbReader As Odbc.OdbcDataReader

        loadSpread계정대분류 = True

        Try
            strVal폐기여부 = "N"
            If b폐기여부 Then strVal폐기여부 = "Y"

            spread계정대분류.ActiveSheet.RowCount = 0
            Me.결과_n자료개수 = 0

            odbcCnt = g_odbcConnection.CreateCommand

            'TOP 분류 따오기 위한 SELECT 문 
            strFind = "SELECT 분류.*, 분류2.계정대분류명 AS 상위분류명 from " + TBLNAME_계정대분류 + " 분류"
            ' Self-join on 상위분류 to fetch the parent's name as 상위분류명. LEFT JOIN keeps rows with no
            ' parent or an unmatched one, leaving 상위분류명 null.
            strFind = strFind + " LEFT JOIN " + TBLNAME_계정대분류
            strFind = strFind + " 분류2 ON 분류.상위분류=분류2.계정대분류"
            strFind = strFind + " WHERE 분류.폐기여부='" & strVal폐기여부 & "'"
            strFind = strFind + " ORDER BY 분류.계정대분류"

            odbcCnt.CommandText = strFind
            dbReader = odbcCnt.ExecuteReader

            If dbReader.HasRows Then
                row = 0
                Do While dbReader.Read
                    spread계정대분류.ActiveSheet.Rows.Add(row, 1)
                    Me.결과_n자료개수 = Me.결과_n자료개수 + 1

                    For col = 0 To col_count - 1
                        strType = ""
                        strFind = strFieldArray(col)
                        ' Parent cells show name=code. For example, parent code 1 named 자산 becomes
                        ' 자산=1. An empty parent code stays empty, with no = added.
                        If strFind = "상위분류" Then
                            strPoID = Trim(checknull(dbReader("상위분류"), "S"))
                            If strPoID <> "" Then
                                strValue = Trim(checknull(dbReader("상위분류명"), "S")) + "=" + strPoID
                            Else
                                strValue = strPoID
                            End If

                        ElseIf strFind = "수정가능여부" Then
                            ' Flag columns are marked L and written through Formula as True or
                            ' False. Only Y maps to True, so N, null or any other value shows
                            ' False.
                            strType = "L"
                            strValue = checknull(dbReader(strFieldArray(col)), "S")
                            If strValue = "Y" Then
                                strValue = "True"
                            Else
                                strValue = "False"
                            End If

                        ElseIf strFind = "폐기여부" Then
                            strType = "L"
                            strValue = checknull(dbReader(strFieldArray(col)), "S")
                            If strValue = "Y" Then
                                strValue = "True"
                            Else
                                strValue = "False"
                            End If

                        ElseIf strFind = "" Then
                            strValue = ""
                        Else
                            ' Any other name is read from the reader by column name. A name
                            ' missing from the result set raises an exception, which ends the load
                            ' with False.
                            strValue = checknull(dbReader(strFieldArray(col)), "S")
                        End If

                        If strType = "L" Then
                            spread계정대분류.ActiveSheet.Cells(row, col).Formula = strValue
                        Else
                            spread계정대분류.ActiveSheet.Cells(row, col).Text = strValue
                        End If
                    Next

                    row = row + 1
                Loop
            End If

            dbReader.Close()

        Catch ex As Exception
            MsgBox(ex.ToString, vbCritical)
            loadSpread계정대분류 = False
        End Try

        ' Closes the reader and disposes the command even when an exception cut the loop short.
        If Not dbReader Is Nothing Then
            If Not dbReader.IsClosed Then dbReader.Close()
        End If
        If Not odbcCnt Is Nothing Then odbcCnt.Dispose()

    End Function

    ''' <summary>
    ''' Looks the code up first. With strMethod 추가, an existing row aborts with a message and False.
    ''' Otherwise a missing row is inserted and an existing one updated, whatever else strMethod
    ''' holds. After an insert, the ID the database assigned is read back into the passed object.
    ''' </summary>
    Public Function write계정대분류레코드(ByRef 계정대분류 As TALBENEX.cls계정대분류, ByVal strMethod As String) As Boolean
        Dim strCompanyName As String
        Dim sql As String
        Dim odbcCnt As Odbc.OdbcCommand
        Dim dbReader As Odbc.OdbcDataReader
        Dim isNeedInsert As Boolean
        Dim canContinue As Boolean = True

        Try
            odbcCnt = g_odbcConnection.CreateCommand

            'TOP 분류 따오기 위한 SELECT 문 
            odbcCnt.CommandText = "select * from " + TBLNAME_계정대분류 + " where 계정대분류=?"
            odbcCnt.Parameters.Clear()
            ' Nothing fields are bound as empty strings, here and in every statement below.
            odbcCnt.Parameters.AddWithValue("@계정대분류", If(계정대분류.계정대분류, ""))
            dbReader = odbcCnt.ExecuteReader

            isNeedInsert = True
            If dbReader.HasRows Then
                isNeedInsert = False
            End If
            dbReader.Close()

            If strMethod = "추가" And Not isNeedInsert Then
                MsgBox("추가할 자료가 이미 존재합니다" + vbCrLf + "계정대분류를 확인하여 주십시오", vbCritical)
                canContinue = False
                ' Skips the remaining statements and goes to the cleanup label, so the command is
                ' still disposed and the function returns False.
                GoTo Do즉시리턴

            ElseIf isNeedInsert Then
                odbcCnt.CommandText = "insert into " & TBLNAME_계정대분류 & " (" _
                                                     & TALBENEX.cls계정대분류.계정대분류레코드필드 _
                                                     & ")" _
                                    & "  values(?,?,?,?)"
                ' ODBC binds ? by position, so the parameter names are ignored and the add order
                ' must follow 계정대분류레코드필드.
                odbcCnt.Parameters.Clear()
                odbcCnt.Parameters.AddWithValue("@계정대분류", If(계정대분류.계정대분류, ""))
                odbcCnt.Parameters.AddWithValue("@계정대분류명", If(계정대분류.계정대분류명, ""))
                odbcCnt.Parameters.AddWithValue("@비고", If(계정대분류.비고, ""))
                odbcCnt.Parameters.AddWithValue("@폐기여부", If(계정대분류.폐기여부, ""))

            Else
                '변경인 경우 필드에서 지울 코드 제외 다할 수 있음 
                odbcCnt.CommandText = "update " & TBLNAME_계정대분류 & _
                            " set 계정대분류명=?" & _
                            ",비고=?" & _
                            ",폐기여부=?" & _
                            " where 계정대분류=?"
                ' The key goes last to match the where clause; an update never changes the code
                ' itself.
                odbcCnt.Parameters.Clear()
                odbcCnt.Parameters.AddWithValue("@계정대분류명", If(계정대분류.계정대분류명, ""))
                odbcCnt.Parameters.AddWithValue("@비고", If(계정대분류.비고, ""))
                odbcCnt.Parameters.AddWithValue("@폐기여부", If(계정대분류.폐기여부, ""))
                odbcCnt.Parameters.AddWithValue("@계정대분류", If(계정대분류.계정대분류, ""))
            End If

            odbcCnt.ExecuteNonQuery()

            ' Runs for inserts only. If no row comes back, ID keeps its previous value.
            If isNeedInsert Then
                odbcCnt.CommandText = "select ID" & _
                                " from " & TBLNAME_계정대분류 & _
                                " where 계정대분류=?"
                odbcCnt.Parameters.Clear()
                odbcCnt.Parameters.AddWithValue("@계정대분류", If(계정대분류.계정대분류, ""))
                dbReader = odbcCnt.ExecuteReader

                If dbReader.HasRows Then
                    Call dbReader.Read()
                    계정대분류.ID = CInt(checknull(dbReader.GetValue(dbReader.GetOrdinal("ID")), "N"))
                End If

                dbReader.Close()

            End If
            odbcCnt.Dispose()

        Catch ex As Exception
            canContinue = False
            MsgBox(ex.ToString, vbCritical)
        End Try

Do즉시리턴:
        If Not dbReader Is Nothing Then
            If Not dbReader.IsClosed Then dbReader.Close()
        End If
        If Not odbcCnt Is Nothing Then odbcCnt.Dispose()

        write계정대분류레코드 = canContinue
    End Function


    ''' <summary>
    ''' Sets 폐기여부 to Y when bVal is True and N otherwise, for the row with the given code. The flag
    ''' is one of two fixed literals in the SQL; only the code is bound as a parameter. The affected
    ''' row count is not checked, so an unknown code still returns True; only an exception returns
    ''' False.
    ''' </summary>
    Public Function update계정대분류폐기(ByVal str계정대분류 As String, ByVal bVal As Boolean) As Boolean
        Dim sql As String
        Dim odbcCnt As Odbc.OdbcCommand
        Dim strVal폐기여부 As String

        update계정대분류폐기 = True

        Try

            If bVal Then strVal폐기여부 = "Y" Else strVal폐기여부 = "N"

            odbcCnt = g_odbcConnection.CreateCommand

            odbcCnt.CommandText = "update " + TALBENEX.cls계정대분류.TBLNAME_계정대분류 + _
                            " set 폐기여부='" & strVal폐기여부 & "'" & _
                            " where 계정대분류=?"
            odbcCnt.Parameters.AddWithValue("@계정대분류", If(str계정대분류, ""))

            odbcCnt.ExecuteNonQuery()

            odbcCnt.Dispose()

        Catch ex As Exception
            update계정대분류폐기 = False
            MsgBox(ex.ToString, vbCritical)
        End Try

        If Not odbcCnt Is Nothing Then odbcCnt.Dispose()

    End Function


    ''' <summary>
    ''' Fills a ComboBox with classifications whose 폐기여부 is N, as name=code ordered by code. A
    ''' non-empty str상위분류코드 limits the list to that parent's children. For example, 1 appends and
    ''' 상위분류=? bound to 1.
    ''' </summary>
    Public Shared Function load계정대분류(ByRef cb As ComboBox, Optional ByVal str상위분류코드 As String = "") As Boolean
        Dim odbcCnt As Odbc.OdbcCommand
        Dim dbReader As Odbc.OdbcDataReader

        load계정대분류 = True

        Try
            cb.Items.Clear()

            Dim str계정대분류명, str계정대분류 As String
            Dim strSql As String

            strSql = "select * from " + TALBENEX.cls계정대분류.TBLNAME_계정대분류
            strSql = strSql + " where 폐기여부='N'"

            If str상위분류코드 <> "" Then strSql = strSql + " and 상위분류=?"

            strSql = strSql + " order by 계정대분류"
            'TOP 분류 따오기 위한 SELECT 문 
            odbcCnt = g_odbcConnection.CreateCommand
            odbcCnt.CommandText = strSql
            If str상위분류코드 <> "" Then odbcCnt.Parameters.AddWithValue("@상위분류", str상위분류코드)
            dbReader = odbcCnt.ExecuteReader

            If dbReader.HasRows Then
                Do While dbReader.Read
                    str계정대분류명 = checknull(dbReader.GetValue(dbReader.GetOrdinal("계정대분류명")), "S")
                    str계정대분류 = checknull(dbReader.GetValue(dbReader.GetOrdinal("계정대분류")), "S")
                    cb.Items.Add(str계정대분류명 + "=" + str계정대분류)
                Loop
            End If

            dbReader.Close()
            odbcCnt.Dispose()

        Catch ex As Exception
            load계정대분류 = False
            MsgBox(ex.ToString, vbCritical)
        End Try

        If Not dbReader Is Nothing Then
            If Not dbReader.IsClosed Then dbReader.Close()
        End If
        If Not odbcCnt Is Nothing Then odbcCnt.Dispose()

    End Function

    ''' <summary>
    ''' Uses the same query and item format as the ComboBox overload, but for an UltraComboEditor.
    ''' It takes its command from the setodbcCmd/resetodbcCmd pair rather than creating one from
    ''' g_odbcConnection.
    ''' </summary>
    Public Shared Function load계정대분류(ByRef cb As Infragistics.Win.UltraWinEditors.UltraComboEditor, Optional ByVal str상위분류코드 As String = "") As Boolean
        Dim odbcCnt As Odbc.OdbcCommand
        Dim dbReader As Odbc.OdbcDataReader

        load계정대분류 = True

        Try
            Call setodbcCmd(odbcCnt, dbReader)
            cb.Items.Clear()

            Dim str계정대분류명, str계정대분류 As String
            Dim strSql As String

            strSql = "select * from " + TALBENEX.cls계정대분류.TBLNAME_계정대분류
            strSql = strSql + " where 폐기여부='N'"

            If str상위분류코드 <> "" Then strSql = strSql + " and 상위분류=?"

            strSql = strSql + " order by 계정대분류"
            'TOP 분류 따오기 위한 SELECT 문 

            odbcCnt.CommandText = strSql
            odbcCnt.Parameters.Clear()
            If str상위분류코드 <> "" Then odbcCnt.Parameters.AddWithValue("@상위분류", str상위분류코드)
            dbReader = odbcCnt.ExecuteReader

            If dbReader.HasRows Then
                Do While dbReader.Read
                    str계정대분류명 = checknull(dbReader.GetValue(dbReader.GetOrdinal("계정대분류명")), "S")
                    str계정대분류 = checknull(dbReader.GetValue(dbReader.GetOrdinal("계정대분류")), "S")
                    cb.Items.Add(str계정대분류명 + "=" + str계정대분류)
                Loop
            End If

            dbReader.Close()

        Catch ex As Exception
            load계정대분류 = False
            MsgBox(ex.ToString, vbCritical)
        End Try

        resetodbcCmd(odbcCnt, dbReader)

    End Function

End Class

''' <summary>
''' Field holder for a mid-level classification that refers to its parent by the 계정대분류 code.
''' </summary>
Public Class cls계정중분류
    Public ID As Long
    Public 계정대분류 As String
    Public 계정중분류 As String
    Public 계정중분류명 As String
    Public 비고 As String
    Public 폐기여부 As String

End Class

''' <summary>
''' Field holder for a low-level classification that carries both parent codes, 계정대분류 and 계정중분류.
''' </summary>
Public Class cls계정소분류
    Public ID As Long
    Public 계정대분류 As String
    Public 계정중분류 As String
    Public 계정소분류 As String
    Public 계정소분류명 As String
    Public 비고 As String
    Public 폐기여부 As String

End Class
