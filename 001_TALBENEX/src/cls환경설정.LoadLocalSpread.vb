' Loads configuration variables from the 환경설정 table into a FarPoint spread so they can be viewed
' and edited. loadSpread환경변수FromLocal builds combo-box cell types for known variable names and
' clears the sheet. It then reads rows through an OleDb command prepared by
' DatabaseManager.setOleCmd on the shared oleConn and oleTrans fields. Each record fills one row,
' with name, value, isitlocal and can_modify in columns 0 to 3. For some names a non-empty result
' from getConfigString폴더별 replaces the stored value, and the command and reader go to
' DatabaseManager.resetOleCmd after reading ends or fails.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Partial Public Class cls환경설정
    Public scrid As String
    Public var_name As String
    Public var_value As String
    ''' <summary>
    ''' Passed with oleTrans to DatabaseManager.setOleCmd, which builds the command and reader used
    ''' for the query.
    ''' </summary>
    Public oleConn As OleDbConnection
    Public oleTrans As OleDbTransaction

    'DB에 있는 환경변수를 스프레드에 LOAD
    Function loadSpread환경변수FromLocal(ByVal scrid As String, ByRef spread환경변수 As FpSpread, Optional ByVal strWhere As String = " WHERE isitlocal='True'") As Boolean
        ' ret stays True unless an exception is caught; the early Exit Function below skips the
        ' Return, so that path yields the function's default value False.
        Dim ret As Boolean = True
        Dim flg_readonly As Boolean
        Dim cmd As OleDbCommand
        Dim rd As OleDbDataReader
        Try
            Dim i As Integer
            Dim sql As String
            Dim r_var_name As String, r_var_value As String, flg_modify As String
            Dim cbt As FarPoint.Win.Spread.CellType.ComboBoxCellType

            ' Combo items for the flag variables matched by the second Case below.
            Dim is_it_local() As String = {"True", "False"}
            cbt = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            cbt.Clear()
            cbt.Items = is_it_local

            Dim db_sel() As String = {"MYSQL", "MSSQL", "ORACLE", "TIBERO"}
            Dim cbt_db As FarPoint.Win.Spread.CellType.ComboBoxCellType
            cbt_db = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            cbt_db.Clear()
            cbt_db.Items = db_sel

            Dim 매출단가_선택 As String() = {"1=매출단가", "2=매출단가/요율"}
            Dim cbt_매출단가 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            cbt_매출단가.Clear()
            cbt_매출단가.Items = 매출단가_선택

            Dim 거래명세서_출력양식 As String() = {"백지", "양식지", "양식지_가로형", "양식지_2012"}
            Dim cbt_거래명세서_출력양식 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            cbt_거래명세서_출력양식.Clear()
            cbt_거래명세서_출력양식.Items = 거래명세서_출력양식

            Dim 라벨프린터리스트() As String = {""}
            Dim cbt_라벨프린터리스트 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ' The printer combo takes whatever the array holds after cls인쇄.load프린터리스트 runs, and it
            ' serves every printer-name variable, not only the label one.
            cls인쇄.load프린터리스트(라벨프린터리스트)
            cbt_라벨프린터리스트.Items = 라벨프린터리스트

            Dim find_types As String() = {"첫문자부터", "임의문자"}
            Dim cbt_find_type As FarPoint.Win.Spread.CellType.ComboBoxCellType
            cbt_find_type = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            cbt_find_type.Clear()
            cbt_find_type.Items = find_types


            Dim 화면잠금암호_입력 As FarPoint.Win.Spread.CellType.TextCellType
            Dim 화면잠금암호_입력_CutType As FarPoint.Win.Spread.CellType.MaskCellType
            화면잠금암호_입력 = New FarPoint.Win.Spread.CellType.TextCellType
            화면잠금암호_입력_CutType = New FarPoint.Win.Spread.CellType.MaskCellType
            화면잠금암호_입력_CutType.Mask = "####"
            화면잠금암호_입력_CutType.MaskChar = "_"c

            ' Setting RowCount to 0 discards earlier rows and formatting, and 100 rows are then
            ' pre-created; the loop adds rows only beyond that, e.g. the 101st record (i = 100)
            ' triggers AddRows.
            spread환경변수.ActiveSheet.RowCount = 0
            spread환경변수.Refresh()
            spread환경변수.ActiveSheet.RowCount = 100

            ' Exits before the query and before resetOleCmd, so the spread is left with 100 empty
            ' rows and False is returned.
            If checkDB기본자료() = False Then
                Exit Function
            End If

            Call DatabaseManager.setOleCmd(oleConn, Me.oleTrans, cmd, rd)
            ' strWhere is concatenated unchanged, so a caller's value must carry its own leading
            ' WHERE; ordering by var_name keeps row positions stable across loads.
            sql = "SELECT * FROM 환경설정 " & strWhere & " ORDER BY var_name"
            cmd.CommandText = sql
            rd = cmd.ExecuteReader()
            i = 0

            While rd.Read
                flg_modify = Trim(cls공통.checknull(rd.Item("can_modify"), "S"))
                flg_readonly = False
                ' The comparison ignores case, so "True" and "TRUE" both set the flag.
                If (flg_modify.ToLower = "true") Then flg_readonly = True

                With spread환경변수.ActiveSheet
                    If i >= .RowCount Then
                        .AddRows(i, 1)
                    End If

                    ' When can_modify is not true the value cell is locked and the row shaded
                    ' gray; e.g. can_modify "False" gives a locked gray row, while "True" leaves
                    ' the value cell editable.
                    If flg_readonly = False Then
                        .Cells(i, 1).Locked = True
                        .Rows(i).BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                    Else
                        .Cells(i, 1).Locked = False
                    End If

                    r_var_name = Trim(cls공통.checknull(rd.Item("var_name"), "S"))
                    r_var_value = Trim(cls공통.checknull(rd.Item("var_value"), "S"))

                    .Cells(i, 0).CellType = 화면잠금암호_입력
                    .Cells(i, 0).Text = r_var_name
                    ' Columns 2 and 3 echo the raw isitlocal and can_modify text, so the table's
                    ' flags are visible next to each value.
                    .Cells(i, 2).Text = Trim(cls공통.checknull(rd.Item("isitlocal"), "S"))
                    .Cells(i, 3).Text = Trim(cls공통.checknull(rd.Item("can_modify"), "S"))

                    Dim str_testing_name As String
                    str_testing_name = r_var_name
                    Select Case str_testing_name
                        Case "DB종류"
                            .Cells(i, 1).CellType = cbt_db
                            Dim t As String
                            ' A non-empty folder-specific setting overrides the table value, so
                            ' the spread shows the DB type actually in effect; an empty result
                            ' keeps the table value.
                            t = Trim(getConfigString폴더별(r_var_name, ""))
                            If t <> "" Then
                                r_var_value = t
                            End If
                            .Cells(i, 1).Text = r_var_value

                        Case "처음실행여부", "환경설정여부", "환경재설정여부", "거래명세서_미리보기여부", "장돌뷰어_사용여부", "발주서_라벨출력여부", "매출단가선택화면_사용여부", "발주서_라벨출력여부_상품부착용", "화면보호기_사용여부", "접수증AS_미리보기여부", "지정품목_가격적용여부", "견적서_미리보기여부", "창최대화"
                            .Cells(i, 1).CellType = cbt
                            .Cells(i, 1).Text = r_var_value

                        Case "거래명세서_출력양식종류"
                            .Cells(i, 1).CellType = cbt_거래명세서_출력양식
                            .Cells(i, 1).Text = r_var_value

                        Case "발주서_라벨프린터명", "거래명세서_프린터명", "거래명세서_프린터명2", "세금계산서_프린터명", "일반보고서_프린터명", "접수증AS_프린터명", "견적서_프린터명"
                            .Cells(i, 1).CellType = cbt_라벨프린터리스트
                            .Cells(i, 1).Text = r_var_value

                        Case "계정과목_검색방법"
                            .Cells(i, 1).CellType = cbt_find_type
                            .Cells(i, 1).Text = r_var_value

                        ' Names without a dedicated combo get a text cell and the same
                        ' folder-specific override as DB종류.
                        Case Else
                            .Cells(i, 1).CellType = 화면잠금암호_입력
                            Dim t As String
                            t = Trim(getConfigString폴더별(r_var_name, ""))
                            If t <> "" Then
                                r_var_value = t
                            End If
                            .Cells(i, 1).Text = r_var_value
                    End Select
                End With
                i = i + 1
            End While
            rd.Close()
        Catch ex As Exception
            ret = False
            ' The error is shown to the user rather than rethrown, so callers see only the False
            ' result.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        ' Runs after both success and a caught exception; on error the reader may still be open
        ' when handed over here.
        Call DatabaseManager.resetOleCmd(cmd, rd)
        Return ret

    End Function ' 환경설정_DB에서읽기


End Class
