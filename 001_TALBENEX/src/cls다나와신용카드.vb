' Keeps a table of credit cards, keyed by card name and card number, together with the 만상_ card
' and account values matched to each card, and moves them between this object's public fields and
' the database over ODBC. A caller sets 카드명 and 카드번호, then calls read레코드 to load the rest, or
' write레코드 or update만상카드정보 to save. initKey and initData reset the fields to blank values, with
' 매칭여부 set to "N". createDB테이블 builds the table, and loadSpread fills a spread grid with every
' card, joined to the bank account table by name. Each method takes its command from
' DatabaseManager.setodbcCmd and releases it with resetodbcCmd.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class cls다나와신용카드
	Public scrid As String
    Public Const clsName As String = "다나와신용카드"

	''' <summary>
	''' Column indexes of the grid that loadSpread fills. COUNT is both the column count and the
	''' loop bound, so a new column must go before it and needs an entry at the same position in
	''' strFieldList.
	''' </summary>
	Public enum COL_LIST
		카드명 = 0
		카드번호 = 1
		매칭여부 = 2
		만상_카드 = 3
        만상_카드구분 = 4
		만상_카드번호 = 5
		만상_카드명 = 6
		만상_은행명 = 7
		만상_계좌명 = 8
		만상_은행코드 = 9
		만상_개설번호 = 10
		만상_계좌번호 = 11
        수정여부 = 12
        COUNT = 13

    End Enum

    ''' <summary>
    ''' Shared so that the Shared createDB테이블 and other classes' SQL can use the table name without
    ''' an instance.
    ''' </summary>
    Public Shared TBLNAME_다나와신용카드 As String = "다나와신용카드"
    Public Id As Integer
    Public 카드명 As String
    Public 카드번호 As String
    Public 매칭여부 As String
    
    Public 만상_카드구분 As String
    Public 만상_카드번호 As String
    Public 만상_카드명 As String
    Public 만상_거래은행코드 As String
    Public 만상_거래개설번호 As String
    Public 만상_거래계좌번호 As String
    Public 만상_거래은행명 As String
    Public 만상_거래계좌명 As String

    ''' <summary>
    ''' Row field names for each grid column, matched to COL_LIST by position. Entry 3 is never read
    ''' because that column is built in its own case. The empty last entry leaves the 수정여부 column
    ''' blank.
    ''' </summary>
    Public strFieldList() As String = {"카드명", _
                                       "카드번호", _
                                       "매칭여부", _
                                       "만상_계좌", _
                                       "만상_카드구분", _
                                       "만상_카드번호", _
                                       "만상_카드명", _
                                       "만상_거래은행명", _
                                       "만상_거래계좌명", _
                                       "만상_거래은행코드", _
                                       "만상_거래개설번호", _
                                       "만상_거래계좌번호", _
                                       ""}

    ''' <summary>
    ''' Row count of the last loadSpread. It is set to 0 before the query, so it stays 0 if the
    ''' query fails.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' A new object starts with blank fields and 매칭여부 "N", ready for the caller to set the key
    ''' before reading or writing.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        Me.initKey()
        Me.initData()
    End Sub


	''' <summary>
	''' Resets only the key fields and Id. Keeping this apart from initData lets read레코드 clear old
	''' values without losing the key it searches by.
	''' </summary>
	Public Sub initKey()

		With Me
            .Id = 0
            .카드명 = ""
            .카드번호 = ""
		End With

	End Sub

	Public Sub initData()

		With Me
            .매칭여부 = "N"
            .만상_카드구분 = ""
            .만상_카드번호 = ""
            .만상_카드명 = ""
            .만상_거래은행코드 = ""
            .만상_거래개설번호 = ""
            .만상_거래계좌번호 = ""
            .만상_거래은행명 = ""
            .만상_거래계좌명 = ""

		End With

	End Sub

    Private Shared Sub addParam(ByVal odbcCmd As Odbc.OdbcCommand, ByVal strValue As String)
        odbcCmd.Parameters.AddWithValue("@p" & odbcCmd.Parameters.Count, If(strValue, ""))
    End Sub

	''' <summary>
	''' An error from the CREATE statement, for example when the table already exists, is caught and
	''' the result stays True. False comes only when g_canDoQuery refuses.
	''' </summary>
	Public Shared Function createDB테이블(ByVal scrid As String) As Boolean

		Dim bOK As Boolean
		Dim strSQL As String
		Dim PGNAME As String
		Dim odbcCmd As Odbc.OdbcCommand
		Dim odbcDR As Odbc.OdbcDataReader

		bOK = True

		Try
			If DatabaseManager.g_canDoQuery(scrid) = False Then
				MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
				Return False
			End If
			Call cls데이터테이블.initFirst()
			Call DatabaseManager.setodbcCmd(odbcCmd, odbcDR)

			PGNAME = scrid
			strSQL = "CREATE TABLE " & TBLNAME_다나와신용카드

			strSQL = strSQL & "("
            ' MySQL gets AUTO_INCREMENT. Any other engine gets the IDENTITY(1,1) form.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "카드명     varchar(64) not NULL default '',"
            strSQL = strSQL & "카드번호   varchar(32) not NULL default '',"
            strSQL = strSQL & "매칭여부   char(1) NULL default 'N' ,"
            strSQL = strSQL & "만상_카드구분  char(1) NULL default '',"
            strSQL = strSQL & "만상_카드번호  varchar(24) NULL default '',"
            strSQL = strSQL & "만상_카드명    varchar(50) NULL default '',"
            strSQL = strSQL & "만상_거래은행코드   char(2) NULL default '',"
            strSQL = strSQL & "만상_거래개설번호   char(2) NULL default '',"
            strSQL = strSQL & "만상_거래계좌번호   varchar(50) NULL default '',"
            strSQL = strSQL & "만상_거래은행명   varchar(50) NULL default '',"
            strSQL = strSQL & "만상_거래계좌명   varchar(255) NULL default '',"
            ' Rows are keyed by card name plus number, the pair every lookup in this class
            ' searches on. ID only has to be unique.
            strSQL = strSQL & "constraint p1_다나와신용카드 primary key (카드명, 카드번호),"
            strSQL = strSQL & "constraint u1_다나와신용카드 unique (id)"

			strSQL = strSQL & ") " & DatabaseManager.g_strCHARSET
			odbcCmd.CommandText = strSQL
			odbcCmd.ExecuteNonQuery()

		Catch ex As Exception
		End Try

		Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDR)

		Return bOK

	End Function

	''' <summary>
	''' Looks up the row by 카드명 and 카드번호 first. In add mode an existing row throws, which the Catch
	''' shows before returning False; with b중복오류표시 False it returns True without writing. Otherwise
	''' a missing row is inserted and an existing row gets its 만상_ fields updated. The update leaves
	''' 매칭여부 untouched; update만상카드정보 also writes that column.
	''' </summary>
	Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean

		Dim PGNAME As String
		Dim strSQL As String
		Dim b기록안함 As Boolean
		Dim bOK As Boolean
		Dim odbcCmd As Odbc.OdbcCommand
		Dim odbcDR As Odbc.OdbcDataReader

		bOK = False
		b기록안함 = False

		Try

			Call DatabaseManager.setodbcCmd(odbcCmd, odbcDR)

			PGNAME = scrid
			strSQL = "SELECT * FROM " & TBLNAME_다나와신용카드
			strSQL = strSQL & " WHERE 카드명=?"
			strSQL = strSQL & " AND 카드번호=?"
			odbcCmd.CommandText = strSQL
			odbcCmd.Parameters.Clear()
			Call addParam(odbcCmd, 카드명)
			Call addParam(odbcCmd, 카드번호)
			odbcDR = odbcCmd.ExecuteReader()
			' Starts True and flips only when a row is found, so b기록안함 means the key is not yet in
			' the table.
			b기록안함 = True
			If odbcDR.HasRows Then
				b기록안함 = False
			End If
			odbcDR.Close()

			' The lookup's two parameters are still attached; clearing them lets the next
			' statement bind its own from @p0.
			odbcCmd.Parameters.Clear()
			If str기록방법 = DatabaseManager.cls기록종류.추가 And b기록안함 = False Then
				If b중복오류표시 Then
                    Throw New Exception("신용카드 [카드명='" & 카드명 & "', 카드번호='" & 카드번호 & "']이" & _
                        "이미 존재하여 신용카드를 추가할 수 없습니다")
				Else
					bOK = True
					' Exit Try skips ExecuteNonQuery, so nothing is written and bOK stays True.
					Exit Try
				End If
			Else
				If b기록안함 Then
					strSQL = "INSERT INTO " & TBLNAME_다나와신용카드
					strSQL = strSQL & "(카드명, 카드번호, 매칭여부"
					strSQL = strSQL & ")"
					strSQL = strSQL & " VALUES ("
					strSQL = strSQL & "?"
					strSQL = strSQL & ",?"
					' A new row stores only the key and 'N'. The 만상_ values on the object are not
					' inserted, but a later call finds the row and updates them.
					strSQL = strSQL & ",'N'"
					strSQL = strSQL & ")"
					Call addParam(odbcCmd, 카드명)
					Call addParam(odbcCmd, 카드번호)
				Else
                    strSQL = "UPDATE " & TBLNAME_다나와신용카드
                    strSQL = strSQL & " SET "
                    strSQL = strSQL & " 만상_카드구분=?"
                    strSQL = strSQL & ", 만상_카드번호=?"
                    strSQL = strSQL & ", 만상_카드명=?"
                    strSQL = strSQL & ", 만상_거래은행코드=?"
                    strSQL = strSQL & ", 만상_거래개설번호=?"
                    strSQL = strSQL & ", 만상_거래계좌번호=?"
                    strSQL = strSQL & ", 만상_거래은행명=?"
                    strSQL = strSQL & ", 만상_거래계좌명=?"
                    strSQL = strSQL & " WHERE 카드명=?"
                    strSQL = strSQL & " AND 카드번호=?"
                    Call addParam(odbcCmd, 만상_카드구분)
                    Call addParam(odbcCmd, 만상_카드번호)
                    Call addParam(odbcCmd, 만상_카드명)
                    Call addParam(odbcCmd, 만상_거래은행코드)
                    Call addParam(odbcCmd, 만상_거래개설번호)
                    Call addParam(odbcCmd, 만상_거래계좌번호)
                    Call addParam(odbcCmd, 만상_거래은행명)
                    Call addParam(odbcCmd, 만상_거래계좌명)
                    ' Key parameters go last to match the WHERE clause, after the eight SET
                    ' values.
                    Call addParam(odbcCmd, 카드명)
                    Call addParam(odbcCmd, 카드번호)

				End If
			End If

			odbcCmd.CommandText = strSQL
			Call odbcCmd.ExecuteNonQuery()

			bOK = True

		Catch ex As Exception
			bOK = False
			Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDR)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
		End Try

		Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDR)

		Return bOK

	End Function

    ''' <summary>
    ''' Writes 매칭여부 and every 만상_ field of the row with this key. The affected row count is not
    ''' checked, so a key with no row changes nothing and still returns True.
    ''' </summary>
    Public Function update만상카드정보() As Boolean

		Dim bOK As Boolean

		Dim PGNAME As String
		Dim strSQL As String

		bOK = False

		Dim bNEW As Boolean
		bNEW = False
		
		Dim odbcCmd As Odbc.OdbcCommand
		Dim odbcDR As Odbc.OdbcDataReader

		Try

			Call DatabaseManager.setodbcCmd(odbcCmd, odbcDR)
			PGNAME = scrid
			strSQL = "UPDATE " & TBLNAME_다나와신용카드
			strSQL = strSQL & " SET "
            strSQL = strSQL & "  매칭여부=?"
            strSQL = strSQL & ", 만상_카드구분=?"
            strSQL = strSQL & ", 만상_카드번호=?"
            strSQL = strSQL & ", 만상_카드명=?"
            strSQL = strSQL & ", 만상_거래은행코드=?"
            strSQL = strSQL & ", 만상_거래개설번호=?"
            strSQL = strSQL & ", 만상_거래계좌번호=?"
            strSQL = strSQL & ", 만상_거래은행명=?"
            strSQL = strSQL & ", 만상_거래계좌명=?"
            strSQL = strSQL & " WHERE 카드명=?"
            strSQL = strSQL & " AND 카드번호=?"

			odbcCmd.CommandText = strSQL
			odbcCmd.Parameters.Clear()
			Call addParam(odbcCmd, 매칭여부)
			Call addParam(odbcCmd, 만상_카드구분)
			Call addParam(odbcCmd, 만상_카드번호)
			Call addParam(odbcCmd, 만상_카드명)
			Call addParam(odbcCmd, 만상_거래은행코드)
			Call addParam(odbcCmd, 만상_거래개설번호)
			Call addParam(odbcCmd, 만상_거래계좌번호)
			Call addParam(odbcCmd, 만상_거래은행명)
			Call addParam(odbcCmd, 만상_거래계좌명)
			Call addParam(odbcCmd, 카드명)
			Call addParam(odbcCmd, 카드번호)
			Call odbcCmd.ExecuteNonQuery()

			bOK = True

		Catch ex As Exception
			Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDR)
			bOK = False
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
		End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDR)

		Return bOK

	End Function


	''' <summary>
	''' Returns True whether or not a row was found, and False only when the database call throws.
	''' initData runs first, so a key with no row leaves the 만상_ fields blank and 매칭여부 "N".
	''' </summary>
	Public Function read레코드() As Boolean
		Dim PGNAME As String
		Dim strSQL As String
        Dim bFound As Boolean
		Dim bOK As Boolean
		Dim odbcCmd As Odbc.OdbcCommand
		Dim odbcDR As Odbc.OdbcDataReader

		bOK = False
		bFound = False

		Try

            Call Me.initData()

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcDR)
            PGNAME = scrid
            strSQL = "SELECT * FROM " & TBLNAME_다나와신용카드
            strSQL = strSQL & " WHERE 카드명=?"
            strSQL = strSQL & " AND 카드번호=?"

            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            Call addParam(odbcCmd, 카드명)
            Call addParam(odbcCmd, 카드번호)
            odbcDR = odbcCmd.ExecuteReader()
            If odbcDR.HasRows Then
                odbcDR.Read()
                ' Only the first row is read. The key is the primary key, so there is at most one.
                Id = CLng(cls공통.checknull(odbcDR("id"), "L"))
                매칭여부 = cls공통.checknull(odbcDR("매칭여부"), "S")
                만상_카드구분 = cls공통.checknull(odbcDR("만상_카드구분"), "S")
                만상_카드번호 = cls공통.checknull(odbcDR("만상_카드번호"), "S")
                만상_카드명 = cls공통.checknull(odbcDR("만상_카드명"), "S")
                만상_거래은행코드 = cls공통.checknull(odbcDR("만상_거래은행코드"), "S")
                만상_거래개설번호 = cls공통.checknull(odbcDR("만상_거래개설번호"), "S")
                만상_거래계좌번호 = cls공통.checknull(odbcDR("만상_거래계좌번호"), "S")
                만상_거래은행명 = cls공통.checknull(odbcDR("만상_거래은행명"), "S")
                만상_거래계좌명 = cls공통.checknull(odbcDR("만상_거래계좌명"), "S")
            End If

            odbcDR.Close()
            bOK = True

        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDR)
            bOK = False
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDR)

        Return bOK

	End Function


    ''' <summary>
    ''' Replaces the grid's contents with every card, ordered by card name and number. Each 만상_
    ''' column is filled as text, and 매칭여부 becomes "True" or "False".
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean

		Dim bOK As Boolean

		Dim PGNAME As String
		Dim strSQL As String
		Dim intCount As Integer
		Dim str기타 As String

		Dim r As DataRow
		Dim myDataAdapter As New Odbc.OdbcDataAdapter()
		Dim odbcCmd As Odbc.OdbcCommand
		Dim odbcDR As Odbc.OdbcDataReader
		Dim dt As New DataTable

		Dim i As Integer
		Dim j As Integer
		Dim t As Integer
        Dim nCNT As Integer

		bOK = False
		intCount = 0

		Try

			Call DatabaseManager.setodbcCmd(odbcCmd, odbcDR)

			검색결과_n자료개수 = 0

			With spread
				' Rows are cleared first, so a failed query leaves an empty grid.
				.ActiveSheet.RowCount = 0

                ' The join matches card name to the account table's 은행명. A name that matches
                ' several account rows shows the card once per match. The alias keeps the
                ' account's 매칭여부 apart from A.매칭여부.
                strSQL = "SELECT A.*, B.매칭여부 AS 계좌_매칭여부 FROM " & TBLNAME_다나와신용카드 & " A"
				strSQL = strSQL & " LEFT JOIN " & cls다나와은행계좌.TBLNAME_다나와은행계좌 & " B"
                strSQL = strSQL & "    ON A.카드명=B.은행명"
				strSQL = strSQL & " ORDER BY A.카드명, A.카드번호"

				odbcCmd.CommandText = strSQL
				myDataAdapter.SelectCommand = odbcCmd
				dt.Clear()
				Call myDataAdapter.Fill(dt)

				nCNT = dt.Rows.Count
                검색결과_n자료개수 = nCNT

				With .ActiveSheet
                    .RowCount = nCNT
                    t = 0
					For i = 0 To nCNT - 1
						r = dt.Rows(i)

						If t >= .RowCount Then
                            Call .AddRows(t, 1)
                        End If

                        ' A card whose matching account has 매칭여부 Y is locked and grayed. Its 매칭여부
                        ' cell also shows True.
                        If cls공통.checknull(r("계좌_매칭여부"), "S").ToUpper = "Y" Then
                            .Rows(t).Locked = True
                            .Rows(t).BackColor = Color.LightGray
                        End If

                        For j = COL_LIST.카드명 To COL_LIST.COUNT - 1
							str기타 = ""
                            Select Case j
                                ' Y in either table's 매칭여부 gives "True", and anything else gives
                                ' "False". For example, card 'N' with account 'Y' gives "True".
                                Case COL_LIST.매칭여부
                                    str기타 = Trim$(cls공통.checknull(r(strFieldList(j)), "S"))
                                    If str기타.ToUpper = "Y" Then
                                        str기타 = "True"

                                    Else
                                        str기타 = "False"
                                        If cls공통.checknull(r("계좌_매칭여부"), "S").ToUpper = "Y" Then
                                            str기타 = "True"
                                        End If
                                    End If

                                    .Cells(t, j).Formula = str기타

                                ' Joins four fields with "=", for example 구분 "1", 번호 "1234", 카드명
                                ' "A", 은행명 "B" give "1=1234=A=B". The cell stays empty unless both
                                ' 구분 and 번호 are non-blank after trimming.
                                Case COL_LIST.만상_카드
                                    str기타 = ""
                                    If Trim$(cls공통.checknull(r("만상_카드구분"), "S")) <> "" And Trim$(cls공통.checknull(r("만상_카드번호"), "S")) <> "" Then
                                        str기타 = Trim$(cls공통.checknull(r("만상_카드구분"), "S")) & "=" & Trim$(cls공통.checknull(r("만상_카드번호"), "S")) & "=" & Trim$(cls공통.checknull(r("만상_카드명"), "S")) & "=" & Trim$(cls공통.checknull(r("만상_거래은행명"), "S"))
                                    End If
                                    .Cells(t, j).Text = str기타


								' Other columns copy the row field named in strFieldList. The
								' empty name at 수정여부 writes "".
								Case Else

									If strFieldList(j) <> "" Then
										str기타 = cls공통.checknull(r(strFieldList(j)), "S")
									End If
									.Cells(t, j).Text = str기타

							End Select
						Next j

                        ' t is the sheet row and advances once per data row, so it equals i.
                        t = t + 1

                    Next i

                End With

                dt.Clear()

            End With

            bOK = True

        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDR)
            bOK = False
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDR)

        Return bOK

    End Function

End Class
