' Reads and writes the active row (사용여부='Y') of the table named by
' cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기. get사용레코드 copies that row's columns into the same-named
' public string fields. loadSpread lays the same row out vertically in a spread sheet, one sheet
' row per column. update필드값 writes one column back. Each method gets its command from
' DatabaseManager.setodbcCmd, releases it through resetodbcCmd, and reports failure by returning
' False instead of throwing.
Option Explicit On

Imports System.Data.Odbc

Public Class cls상품마스터_필드정보_가져오기
    ''' <summary>
    ''' Defaults to "N"; get사용레코드 never assigns this field, so it keeps whatever the caller set.
    ''' </summary>
    Public 사용여부 As String = "N"
    ''' <summary>
    ''' Filled only by get사용레코드: each value passes through cls공통.checknull with "S" and then Trim,
    ''' so values never carry leading or trailing spaces.
    ''' </summary>
    Public DB명 As String
    Public DB소유자 As String
    Public 테이블명 As String
    Public 상품분류코드 As String
    Public 상품분류명 As String
    Public 상품코드 As String
    Public 상품제조사 As String
    Public 상품모델명 As String
    Public 상품명 As String
    Public 상품규격 As String
    Public 상품단위 As String
    Public 상품설명 As String
    Public 상품검색키워드 As String
    Public 상품도매출가격 As String
    Public 상품소매출가격 As String
    Public 상품기초재고 As String
    Public 상품참고링크 As String
    Public 상품제조사상품링크 As String
    Public 상품제조사링크 As String
    Public 상품매출계정코드 As String
    Public 상품카드부가율 As String
    Public 상품등록자 As String
    Public 상품등록일자 As String
    Public 상품최종수정자 As String
    Public 상품최종수정일자 As String
    Public 상품단종여부 As String
    Public 상품단종자 As String
    Public 상품단종일자 As String
    Public 상품폐기여부 As String
    Public 상품최대주문허용수량 As String
    Public 상품현재고 As String
    Public SEQ As String


    ''' <summary>
    ''' The column name is concatenated into the SQL text, so it must name an existing column; only
    ''' the value is sent as an ODBC parameter. Every row with 사용여부='Y' is updated, so if several
    ''' rows are active they all change. Returns False after showing the error through
    ''' Common.disErrMsg.
    ''' </summary>
    Public Function update필드값(ByVal scrid As String, _
                            ByVal str필드명 As String, _
                            ByVal str필드값 As String) As Boolean
        Dim bln상품마스터_필드정보_등록 As Boolean = True
        Dim odcmd상품마스터_필드정보_등록 As OdbcCommand
        Dim odrd상품마스터_필드정보_등록 As OdbcDataReader

        Dim sql상품마스터_필드정보_등록 As String
        Try

            DatabaseManager.setodbcCmd(odcmd상품마스터_필드정보_등록, odrd상품마스터_필드정보_등록)

            sql상품마스터_필드정보_등록 = "UPDATE " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기
            sql상품마스터_필드정보_등록 = sql상품마스터_필드정보_등록 & " SET " & str필드명 & "=?"
            sql상품마스터_필드정보_등록 = sql상품마스터_필드정보_등록 & " WHERE 사용여부='Y'"

            odcmd상품마스터_필드정보_등록.CommandText = sql상품마스터_필드정보_등록
            ' Clears any parameters already on the command so the single ? placeholder receives
            ' only this value.
            odcmd상품마스터_필드정보_등록.Parameters.Clear()
            ' ODBC binds ? placeholders by position, not by name, so this parameter must stay the
            ' only one and stay first.
            odcmd상품마스터_필드정보_등록.Parameters.AddWithValue("@필드값", str필드값)
            odcmd상품마스터_필드정보_등록.ExecuteNonQuery()
        Catch ex As Exception

            bln상품마스터_필드정보_등록 = False

            ' On the error path resetodbcCmd runs here and again after the Try block.
            DatabaseManager.resetodbcCmd(odcmd상품마스터_필드정보_등록, odrd상품마스터_필드정보_등록)

            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(odcmd상품마스터_필드정보_등록, odrd상품마스터_필드정보_등록)

        Return bln상품마스터_필드정보_등록
    End Function

    ''' <summary>
    ''' Returns True even when no active row exists; in that case every field keeps its previous
    ''' value. Errors are shown in a MsgBox, unlike the other methods, which use Common.disErrMsg.
    ''' </summary>
    Public Function get사용레코드() As Boolean
        Dim bln상품마스터_필드정보_가져오기 As Boolean = True
        Dim odcmd As OdbcCommand
        Dim odrd As OdbcDataReader
        Try
            DatabaseManager.setodbcCmd(odcmd, odrd)
            odcmd.CommandText = "select * from " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기 & " where 사용여부='Y'"
            odrd = odcmd.ExecuteReader()
            If odrd.HasRows Then
                ' Only the first active row is read; any further 'Y' rows are ignored.
                odrd.Read()
                ' GetOrdinal throws if a column is missing, so the method returns False with the
                ' fields read so far already overwritten.
                DB명 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("DB명")), "S"))
                DB소유자 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("DB소유자")), "S"))
                테이블명 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("테이블명")), "S"))
                상품분류코드 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품분류코드")), "S"))
                상품분류명 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품분류명")), "S"))
                상품코드 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품코드")), "S"))
                상품제조사 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품제조사")), "S"))
                상품모델명 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품모델명")), "S"))
                상품명 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품명")), "S"))
                상품규격 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품규격")), "S"))
                상품단위 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품단위")), "S"))
                상품설명 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품설명")), "S"))
                상품검색키워드 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품검색키워드")), "S"))
                상품도매출가격 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품도매출가격")), "S"))
                상품소매출가격 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품소매출가격")), "S"))
                상품기초재고 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품기초재고")), "S"))
                상품참고링크 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품참고링크")), "S"))
                상품제조사상품링크 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품제조사상품링크")), "S"))
                상품제조사링크 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품제조사링크")), "S"))
                상품매출계정코드 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품매출계정코드")), "S"))
                상품카드부가율 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품카드부가율")), "S"))
                상품등록자 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품등록자")), "S"))
                상품등록일자 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품등록일자")), "S"))
                상품최종수정자 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품최종수정자")), "S"))
                상품최종수정일자 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품최종수정일자")), "S"))
                상품단종여부 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품단종여부")), "S"))
                상품단종일자 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품단종일자")), "S"))
                상품단종자 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품단종자")), "S"))
                상품폐기여부 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품폐기여부")), "S"))
                상품최대주문허용수량 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품최대주문허용수량")), "S"))
                상품현재고 = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("상품현재고")), "S"))
                SEQ = Trim(cls공통.checknull(odrd.GetValue(odrd.GetOrdinal("SEQ")), "S"))
            End If
            ' The reader and command are closed here on success, and resetodbcCmd still runs
            ' afterwards on both paths.
            odrd.Close()
            odcmd.Dispose()
        Catch ex As Exception
            bln상품마스터_필드정보_가져오기 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Call DatabaseManager.resetodbcCmd(odcmd, odrd)
        Return bln상품마스터_필드정보_가져오기
    End Function

    ''' <summary>
    ''' Sheet column indexes: column 0 holds the stored value and column 1 holds the table column
    ''' name it came from.
    ''' </summary>
    Public Const COL_대상 As Integer = 0
    Public Const COL_원본 As Integer = 1

    ''' <summary>
    ''' Empties the active sheet, fills a DataTable with the active rows, and writes one sheet row
    ''' per table column except ID. Returns False after Common.disErrMsg on error, possibly with a
    ''' partly filled sheet.
    ''' </summary>
    Public Function loadSpread(ByVal scrid As String, _
                             ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim odad As New OdbcDataAdapter
        Dim bln상품마스터_필드정보_조회 As Boolean = True

        Dim odcmd As OdbcCommand
        Dim odrd As OdbcDataReader

        Dim colid As Integer
        Dim icnt As Integer
        Dim dr As DataRow
        Dim dt As New DataTable
        Dim rowid As Integer
        Dim sql As String
        Try
            Dim sheet As FarPoint.Win.Spread.SheetView = spread.ActiveSheet
            sheet.RowCount = 0
            DatabaseManager.setodbcCmd(odcmd, odrd)

            sql = "SELECT * FROM " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기
            sql = sql & " WHERE 사용여부='Y'"
            odcmd.CommandText = sql
            odad.SelectCommand = odcmd
            dt.Clear()
            odad.Fill(dt)

            rowid = 0
            icnt = dt.Rows.Count
            ' Caps the count at one, so only the first active row is shown; with no rows the loop
            ' is skipped and the sheet stays empty.
            If icnt > 1 Then icnt = 1
            For ridx As Integer = 0 To icnt - 1
                dr = dt.Rows(ridx)

                For colid = 0 To dt.Columns.Count - 1
                    ' Skips the ID column. For example, table columns ID, DB명 and 사용여부 produce two
                    ' sheet rows, at rowid 0 and 1.
                    If Trim(cls공통.checknull(dt.Columns(colid).ColumnName, "S")) <> "ID" Then
                        ' RowCount was reset to 0, so a row is added each time rowid reaches the
                        ' current end of the sheet.
                        If rowid >= sheet.RowCount Then
                            sheet.AddRows(rowid, 1)
                        End If
                        sheet.Cells(rowid, COL_대상).Text = cls공통.checknull(dr.Item(colid), "S")
                        sheet.Cells(rowid, COL_원본).Text = cls공통.checknull(dt.Columns(colid).ColumnName, "S")
                        ' The 사용여부 value cell is marked Locked because that column selects the
                        ' active row that every query here filters on.
                        If sheet.Cells(rowid, COL_원본).Text = "사용여부" Then
                            sheet.Cells(rowid, COL_대상).Locked = True
                        End If
                        rowid = rowid + 1
                    End If
                Next
            Next

            dt.Clear()
            sheet = Nothing
        Catch ex As Exception
            bln상품마스터_필드정보_조회 = False
            DatabaseManager.resetodbcCmd(odcmd, odrd)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call DatabaseManager.resetodbcCmd(odcmd, odrd)

        Return bln상품마스터_필드정보_조회
    End Function
End Class

''' <summary>
''' Holds two fixed item-name strings as constants.
''' </summary>
Public Class cls품명
    Public Const 수리비 As String = "수리비"
    Public Const 운반비 As String = "운반비"
End Class
