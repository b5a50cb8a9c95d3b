' Reads single-product rows from an ODBC table either into public fields or into a FarPoint spread
' sheet. The table and column names sit in Shared variables. check버전종류 rewrites them from
' m_환경.m_str버전종류 before each query, so every instance uses whichever set was chosen last.
' loadSpread and loadSpread_선택 build a SELECT from the 조건_ fields, fill a DataTable, copy it cell
' by cell into the active sheet and store the row count in 결과_자료개수. read레코드 fetches the row whose
' key equals 품번 and copies its columns into the public fields, and each method hands its command
' back through resetCmd on both the success and the error path.
Imports System.Data.Odbc
Public Class cls장돌단일상품정보
    Public Const clsName As String = "단일상품정보"

#Region "DB Table 컬럼정보"
    ''' <summary>
    ''' These are Shared variables, not constants, because check버전종류 overwrites this name and every
    ''' fld name below. A change made through one instance is therefore seen by all instances, and
    ''' the starting values are the same as the "W" branch.
    ''' </summary>
    Public Shared TBLNAME_단일상품정보 As String = "BDANI"
    Public Shared fld품번 As String = "FCDAIDNO"
    Public Shared fld분류명 As String = "FCDASORT"
    Public Shared fld품명 As String = "FCDANAME"
    Public Shared fld모델명 As String = "FCDAMODEL"
    Public Shared fld매입단가 As String = "FNDADOIB1"
    Public Shared fld도매가격 As String = "FNDADOCH1"
    Public Shared fld소매가격 As String = "FNDASOCH1"
    Public Shared fld현재고 As String = "FNDACUJG"
    Public Shared fld현재고금액 As String = "FNDACUJGM"

#End Region

#Region "멤버변수"
    Protected scrid As String = ""
    Protected m_환경 As cls장돌환경    '// 공통객체

    '>> Data Columns
    Public 품번 As String
    Public 분류명 As String
    Public 품명 As String
    Public 모델명 As String
    Public 매입단가 As Double
    Public 도매가격 As Double
    Public 소매가격 As Double
    Public 현재고 As Double
    Public 현재고금액 As Double

#End Region

#Region "초기화"

    '// 생성자
    Public Sub New(ByVal a장돌환경 As cls장돌환경, Optional ByVal scr_id As String = "")
        scrid = scr_id
        m_환경 = a장돌환경


    End Sub

    '//해당 테이블의 모든 값을 초기화 한다.
    Public Sub initAll()
        ' Clears the key before the other columns, leaving every string empty and every number
        ' zero.
        Call initKey()
        Call initData()
    End Sub

    '//키값을 초기화 한다.
    Public Sub initKey()

        With Me
            ' 품번 is the only key and is the value read레코드 searches by, so a caller sets it after
            ' initKey and before reading.
            .품번 = ""
        End With

    End Sub

    '//일반데이터를 초기화 한다.
    Public Sub initData()

        ' 품번 is not touched here, which lets read레코드 clear the old data without losing the key it
        ' looks up.
        With Me
            .분류명 = ""
            .품명 = ""
            .모델명 = ""
            .매입단가 = 0
            .도매가격 = 0
            .소매가격 = 0
            .현재고 = 0
            .현재고금액 = 0
        End With

    End Sub

    '//버전 종류에 따라 다른 필드명을 지정한다.
    Private Sub check버전종류()
        '>> 버전 체크 
        Dim Str버전종류 As String = m_환경.m_str버전종류

        '> 만상 W 인경우
        If (Str버전종류 = "W") Then
            ' These are the same names the fields start with, so switching back from the other set
            ' restores the original names.
            TBLNAME_단일상품정보 = "BDANI"
            fld품번 = "FCDAIDNO"
            fld분류명 = "FCDASORT"
            fld품명 = "FCDANAME"
            fld모델명 = "FCDAMODEL"
            fld매입단가 = "FNDADOIB1"
            fld도매가격 = "FNDADOCH1"
            fld소매가격 = "FNDASOCH1"
            fld현재고 = "FNDACUJG"
            fld현재고금액 = "FNDACUJGM"

            '>ixdalix 만상 DBF 인경우
        Else
            ' Any value other than exactly "W", an empty one included, selects this second set of
            ' table and column names.
            TBLNAME_단일상품정보 = "ADANI"
            fld품번 = "FACBUN"
            fld분류명 = "FACCODE"
            fld품명 = "FACNAME"
            fld모델명 = "FMODELNA"
            fld매입단가 = "FDOIBGA"
            fld도매가격 = "FDOCHGA"
            fld소매가격 = "FSOCHGA"
            fld현재고 = "FCJAEGO"
            fld현재고금액 = "FJAEMNY"
        End If

    End Sub


#End Region


#Region "Spread Control 자료로딩"
    '//Spread Control에 자료를 로드 재고장용
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread = False

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim da As New OdbcDataAdapter

        Dim dataRow As DataRow = Nothing
        Dim table As New DataTable

        Dim i As Int32 '//loop index variable
        Dim row As Int32 = 0
        Dim col As Int32 = 0

        '>> 버전 체크 
        Call check버전종류()

        ' The array is built after check버전종류 so it holds the current names. Its positions must
        ' match COL_LIST_재고장: the empty entries at 4 and 5 line up with 비고 and 기초재고 and leave
        ' those columns blank, and index 6 reads 현재고.
        Dim fields() As String = { _
            fld품번, _
            fld분류명, _
            fld품명, _
            fld모델명, _
            "", _
            "", _
            fld현재고}

        Try
            With spread.ActiveSheet
                ' The sheet is emptied before the connection check, so it is left blank even when
                ' no query runs.
                .RowCount = 0
            End With

            ' Exit Function skips the resetCmd after the Try, so the command is released here. The
            ' result stays False and 결과_자료개수 keeps its previous value.
            If Not m_환경.canDoQuery Then
                Call m_환경.resetCmd(cmd, dr)
                Exit Function
            End If
            '>> 접속정보 가져오기
            Call m_환경.setcmd(cmd, dr)


            '>> Query문 조합
            Dim set_Query As String = ""

            Dim where조건 As String = ""
            '>> 조건절 - 수량 0 포함 필터
            If 조건_b수량0포함 = False Then
                If where조건 <> "" Then where조건 &= " AND "
                where조건 &= " A." & fld현재고 & " <> 0"
            End If
            '>> 조건절 - 검색어
            If 조건_검색어 <> "" Then
                ' ODBC placeholders are positional, so each ? takes the parameter added in the
                ' same order below. All four get the same pattern, so the order of the columns
                ' here does not change the result.
                If where조건 <> "" Then where조건 &= " AND "
                where조건 &= " ("
                where조건 &= " A." & fld품번 & " LIKE ?"
                where조건 &= " OR A." & fld품명 & " LIKE ?"
                where조건 &= " OR A." & fld분류명 & " LIKE ?"
                where조건 &= " OR A." & fld모델명 & " LIKE ?"
                where조건 &= ")"
            End If


            If where조건 <> "" Then
                set_Query &= " WHERE " & where조건
            End If


            Dim sql As String = "SELECT A.* FROM " & TBLNAME_단일상품정보 & " A"

            sql &= set_Query

            sql &= " ORDER BY A." & fld분류명 & ", " & "A." & fld품명

            cmd.CommandText = sql

            cmd.Parameters.Clear()
            If 조건_검색어 <> "" Then
                ' For 조건_검색어 "AB" each parameter is "%AB%", so a row matches when any of the four
                ' columns contains AB. The "@p" names are not matched to the SQL text.
                For i = 1 To 4
                    cmd.Parameters.AddWithValue("@p" & i, "%" & 조건_검색어 & "%")
                Next
            End If

            table.Clear()
            da.SelectCommand = cmd
            ' Fill runs the SELECT through the command from setcmd and loads every row into table
            ' before the sheet is written.
            da.Fill(table)

            Dim r, c, dr_cnt As Int32
            Dim str_value As String = ""
            Dim s_qty As Double = 0.0
            Dim s_uprc As Double = 0.0
            Dim s_amt As Double = 0.0

            dr_cnt = table.Rows.Count
            결과_자료개수 = dr_cnt

            row = 0
            For r = 0 To dr_cnt - 1

                dataRow = table.Rows(r)

                ' RowCount was set to 0 above, so this adds one new sheet row for each record.
                If row >= spread.ActiveSheet.RowCount Then
                    spread.ActiveSheet.AddRows(row, 1)
                End If

                c = 0
                ' Visits column indexes 0 through COUNT-1 (0 to 6). Case Else covers every one of
                ' them, and an empty field name yields an empty cell.
                Do
                    str_value = ""
                    Select Case c
                        Case Else
                            If Not (fields(c) = "") Then
                                str_value = cls공통.checknull(dataRow(fields(c)), "S")
                            End If
                    End Select
                    spread.ActiveSheet.SetValue(row, c, str_value)
                    c = c + 1
                Loop Until c > COL_LIST_재고장.COUNT - 1

                row = row + 1
            Next

            loadSpread = True

        Catch ex As System.Exception
            loadSpread = False
            Call m_환경.resetCmd(cmd, dr)
            ' The rethrown error is a plain Exception whose message is the original ex.ToString,
            ' so callers get the inner type and stack trace only as text.
            Throw New System.Exception(ex.ToString)
        End Try

        '//DB 연결종료
        Call m_환경.resetCmd(cmd, dr)
    End Function

    '//Spread Control에 자료를 로드 조회용
    Public Function loadSpread_선택(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean

        loadSpread_선택 = False

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim da As New OdbcDataAdapter

        Dim dataRow As DataRow = Nothing
        Dim table As New DataTable

        Dim table_name As String = ""

        Dim i As Int32 '//loop index variable
        Dim row As Int32 = 0
        Dim col As Int32 = 0

        '>> 버전 체크 
        Call check버전종류()

        ' The array has the same layout as in loadSpread, and its indexes must match COL_LIST_선택.
        Dim fields() As String = { _
            fld품번, _
            fld분류명, _
            fld품명, _
            fld모델명, _
            "", _
            "", _
            fld현재고}

        ' Unlike loadSpread, 결과_자료개수 is reset to 0 before the connection check, so a refused query
        ' reports 0 rows. This method also ignores 조건_b수량0포함.
        Try
            결과_자료개수 = 0

            With spread.ActiveSheet
                .RowCount = 0
            End With

            If Not m_환경.canDoQuery Then
                Call m_환경.resetCmd(cmd, dr)
                Exit Function
            End If


            '>> 접속정보 가져오기
            Call m_환경.setcmd(cmd, dr)

            table_name = TBLNAME_단일상품정보

            Dim sql As String = "SELECT A.* FROM " & table_name & " A"


            ' Without a search term the query returns every row of the table, ordered by 분류명 and
            ' then 품명.
            If 조건_검색어 <> "" Then
                sql &= " WHERE "
                sql &= "("
                sql &= " A." & fld품번 & " LIKE ?"
                sql &= " OR A." & fld분류명 & " LIKE ?"
                sql &= " OR A." & fld품명 & " LIKE ?"
                sql &= " OR A." & fld모델명 & " LIKE ?"
                sql &= ")"
            End If

            sql &= " ORDER BY A." & fld분류명 & " ASC, " & "A." & fld품명 & " ASC"

            cmd.CommandText = sql

            cmd.Parameters.Clear()
            If 조건_검색어 <> "" Then
                For i = 1 To 4
                    cmd.Parameters.AddWithValue("@p" & i, "%" & 조건_검색어 & "%")
                Next
            End If

            table.Clear()
            da.SelectCommand = cmd
            da.Fill(table)

            Dim r, c, dr_cnt As Int32
            Dim str_value As String = ""
            Dim s_qty As Double = 0.0
            Dim s_uprc As Double = 0.0
            Dim s_amt As Double = 0.0

            dr_cnt = table.Rows.Count

            row = 0
            결과_자료개수 = dr_cnt
            For r = 0 To dr_cnt - 1

                dataRow = table.Rows(r)

                If row >= spread.ActiveSheet.RowCount Then
                    spread.ActiveSheet.AddRows(row, 1)
                End If

                c = 0
                Do
                    str_value = ""
                    Select Case c
                        ' The value from checknull is assigned to the Double s_qty by implicit
                        ' conversion and then formatted. A stored -3 gives s_qty = -3, so the cell
                        ' turns blue; zero or positive stock keeps the default color.
                        Case COL_LIST_선택.현재고
                            If Not (fields(c) = "") Then
                                s_qty = cls공통.checknull(dataRow(fields(c)), "S")
                                str_value = cls작업환경.format_internal_qty(s_qty)

                                If s_qty < 0 Then
                                    spread.ActiveSheet.Cells(row, c).ForeColor = Color.Blue
                                End If
                            End If

                        Case Else
                            If Not (fields(c) = "") Then
                                str_value = cls공통.checknull(dataRow(fields(c)), "S")
                            End If

                    End Select
                    spread.ActiveSheet.SetValue(row, c, str_value)
                    c = c + 1
                Loop Until c > COL_LIST_선택.COUNT - 1

                row = row + 1
            Next

            loadSpread_선택 = True

        Catch ex As System.Exception
            loadSpread_선택 = False
            Call m_환경.resetCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        '//DB 연결종료
        Call m_환경.resetCmd(cmd, dr)
    End Function

#End Region

#Region "엔터티 관련 Method"

    '//Update할 자료 읽기
    Public Function read레코드() As Boolean

        ' Precondition: 품번 already holds the key to look up.
        read레코드 = False

        '>> 버전 체크 
        Call check버전종류()

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Dim sql As String
        Dim table_name As String

        table_name = TBLNAME_단일상품정보

        Try
            '>> 접속정보 가져오기
            Call m_환경.setcmd(cmd, dr)

            '>>변수 초기화
            Call initData()

            '>>query문
            sql = "SELECT * FROM " & table_name
            ' This matches on equality, unlike the LIKE search used by the load methods.
            sql &= " WHERE " & fld품번 & "=?"

            cmd.CommandText = sql

            cmd.Parameters.Clear()
            ' 품번 & "" turns an unset 품번 (Nothing) into an empty string, so the parameter always
            ' has a string value.
            cmd.Parameters.AddWithValue("@p1", 품번 & "")

            '>>sql문 실행
            dr = cmd.ExecuteReader()

            ' When no row matches, the data fields stay as initData left them and the method still
            ' returns True. True therefore means the query ran, not that a record was found.
            If dr.HasRows = True Then
                ' Only the first row is read, and any further rows with the same key are ignored.
                dr.Read()

                With Me
                    ' 품번 is rewritten from the row, so after the call it holds the database value.
                    .품번 = cls공통.checknull(dr(fld품번), "S")
                    .분류명 = cls공통.checknull(dr(fld분류명), "S")
                    .품명 = cls공통.checknull(dr(fld품명), "S")
                    .모델명 = cls공통.checknull(dr(fld모델명), "S")
                    .매입단가 = cls공통.checknull(dr(fld매입단가), "D")
                    .도매가격 = cls공통.checknull(dr(fld도매가격), "D")
                    .소매가격 = cls공통.checknull(dr(fld소매가격), "D")
                    .현재고 = cls공통.checknull(dr(fld현재고), "D")
                    .현재고금액 = cls공통.checknull(dr(fld현재고금액), "D")
                End With

            End If


            dr.Close()
            read레코드 = True

        Catch ex As System.Exception
            read레코드 = False
            Call m_환경.resetCmd(cmd, dr)
            Throw New System.Exception(ex.ToString)
        End Try

        '//DB 연결종료
        Call m_환경.resetCmd(cmd, dr)

    End Function

#End Region

#Region "조회조건"
    Public 조건_품목구분 As Int32 = 0
    ''' <summary>
    ''' This defaults to True, so loadSpread keeps zero-stock rows unless a caller sets it to False.
    ''' </summary>
    Public 조건_b수량0포함 As Boolean = True
    Public 조건_검색어 As String = ""
#End Region


    ''' <summary>
    ''' Both load methods set this to the number of rows fetched, and read레코드 leaves it alone.
    ''' </summary>
    Public 결과_자료개수 As Int32 = 0

#Region "필드 구분"

    '//조회시 리스트 컬럼
    Public Enum COL_LIST_재고장
        품번
        분류명
        품명
        모델명
        비고
        기초재고
        현재고

        ''' <summary>
        ''' COUNT is not a column; its value, 7, is the number of entries above it and bounds the
        ''' fill loop. A new column must go before COUNT, with a matching entry added to the fields
        ''' array at the same index.
        ''' </summary>
        COUNT
    End Enum

    '//조회시 리스트 컬럼
    Public Enum COL_LIST_선택
        품번
        분류명
        품명
        모델명
        비고
        기초재고
        현재고

        ''' <summary>
        ''' Same role as COUNT in COL_LIST_재고장: it bounds the loop in loadSpread_선택 and must stay
        ''' equal to the length of that method's fields array.
        ''' </summary>
        COUNT
    End Enum


#End Region


End Class
