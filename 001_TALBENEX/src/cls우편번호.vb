' Searches a postal-code table for addresses that contain a keyword, and fills a spread grid with
' the postal code and address of each match. The caller sets 검색조건_검색어 and then calls loadSpread.
' loadSpread first uses canDoQuery to make sure the shared basic-data connection is usable, then
' runs a parameterized LIKE query ordered by address and writes one grid row per record. The
' number of rows written is left in 검색결과_자료개수. The public record fields are only reset by
' initData; the search writes straight from the reader to the grid.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Public Class cls우편번호
    '------------------------------------------------------------------------------
    '   우편번호 데이타
    '------------------------------------------------------------------------------
#Region "변수 선언부"

    Public Const clsName As String = "우편번호"

    Public scrid As String = ""

    Public 우편번호 As String '우편번호
    Public 일련번호 As String
    Public 주소시도 As String
    Public 주소시군구 As String
    Public 주소읍면동 As String
    Public 주소리 As String
    Public 주소도서 As String
    Public 산번지 As String
    Public 시작번지주 As String
    Public 시작번지부 As String
    Public 끝번지주 As String
    Public 끝번지부 As String
    Public 아파트건물 As String
    Public 동범위시작 As String
    Public 동범위끝 As String
    Public 변경일 As String
    Public 주소 As String

    Public cmd As OleDbCommand
    Public _reader As OleDbDataReader

    ''' <summary>
    ''' Sets the grid's column order. COUNT equals the number of columns and bounds the column loop
    ''' in loadSpread, so it must stay in step with strFieldList.
    ''' </summary>
    Public Enum COL_LIST
        우편번호
        주소
        COUNT
    End Enum

    ''' <summary>
    ''' Maps each grid column index to a reader field name. Index 0 uses clsName, "우편번호", as the
    ''' field name, and index 1 uses "주소". An empty entry would leave that column blank.
    ''' </summary>
    Public strFieldList() As String = {clsName, "주소"}

#End Region
#Region "속성"
    Public 검색조건_검색어 As String = ""
    Public 검색결과_자료개수 As Integer = 0
#End Region

#Region "메서드"
    Public Sub New(Optional ByVal scr_id As String = "")
        MyBase.New()
        scrid = scr_id
        Call initKey()
        Call initData()
    End Sub
    Public Sub initKey()
        With Me
        End With '<- WITHEND
    End Sub
    Public Sub initData()
        With Me


            '   -------------------   '
            .우편번호 = ""
            .일련번호 = ""
            .주소시도 = ""
            .주소시군구 = ""
            .주소읍면동 = ""
            .주소리 = ""
            .주소도서 = ""
            .산번지 = ""
            .시작번지주 = ""
            .시작번지부 = ""
            .끝번지주 = ""
            .끝번지부 = ""
            .아파트건물 = ""
            .동범위시작 = ""
            .동범위끝 = ""
            .변경일 = ""
            .주소 = ""
        End With '<- WITHEND


    End Sub
    ''' <summary>
    ''' Returns True only when the shared connection ends up open. If no connection object exists
    ''' yet, it returns the result of opening one. Otherwise it checks the state up to three times
    ''' and reopens when the connection is closed or broken. Busy states wait one second and check
    ''' again, so three busy readings in a row give False after two waits.
    ''' </summary>
    Public Function canDoQuery() As Boolean
        canDoQuery = False
        Try

            If DatabaseManager.g_conn기본자료 Is Nothing Then
                canDoQuery = DatabaseManager.openDB기본자료(DatabaseManager.g_conn기본자료)
                Exit Function
            End If

            '   이전에 이미 연결이 되어 있는 경우.

            Dim i As Integer = 0

            ' The loop has no exit condition of its own; it ends only through one of the Exit
            ' Function statements.
            While 1

                Select Case DatabaseManager.g_conn기본자료.State

                    Case ConnectionState.Open   '   정상임.
                        canDoQuery = True
                        Exit Function
                    Case ConnectionState.Connecting, ConnectionState.Executing, ConnectionState.Fetching
                        '   조회어려운상태.
                    Case ConnectionState.Closed, ConnectionState.Broken
                        '   다시 연결.
                        canDoQuery = DatabaseManager.openDB기본자료(DatabaseManager.g_conn기본자료)
                        Exit Function
                End Select

                i += 1

                If i >= 3 Then '   3번까지만 시도.
                    Exit Function
                End If

                Call cls공통.waitSeconds(1)

            End While

        Catch ex As Exception
            canDoQuery = False
        End Try
        Return canDoQuery
    End Function

    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread = False

        Dim sql As String
        Dim buf As String
        Dim rCnt As Integer '읽은 행수
        Dim row As Integer
        Dim col As Integer

        Try


            ' Clearing the grid first means that a rejected or failed search leaves the grid empty
            ' rather than showing stale rows.
            spread.ActiveSheet.RowCount = 0

            검색결과_자료개수 = 0

            ' Validation failures are thrown and land in the Catch, so the method returns False.
            ' The length check applies to the trimmed text, so a single character surrounded by
            ' spaces is still rejected.
            If Trim(검색조건_검색어) = "" Then Throw New Exception("검색어가 지정되지 않았습니다.")
            If Trim(검색조건_검색어).Length < 2 Then Throw New Exception("검색어 길이는 2문자 이상으로 지정해야 합니다.")
            ' Without a usable connection the method returns False with an empty grid and
            ' 검색결과_자료개수 still 0.
            If canDoQuery() = False Then Exit Try
            Call DatabaseManager.setOleCmd(DatabaseManager.g_conn기본자료, DatabaseManager.g_trans기본자료, cmd, _reader)


            sql = "SELECT * FROM " & _
                    TBLNAME_우편번호

            '조건문.
            sql += " WHERE 주소 LIKE ?"

            '정렬
            sql += " ORDER BY 주소"

            cmd.CommandText = sql
            cmd.Parameters.Clear()
            ' OleDb matches parameters to ? placeholders by position, not by name. The keyword is
            ' wrapped in % so that any address containing it matches, not only addresses starting
            ' with it.
            cmd.Parameters.AddWithValue("@검색어", "%" & 검색조건_검색어 & "%")
            _reader = cmd.ExecuteReader()


            rCnt = 0
            Do Until _reader.Read = False


                With spread.ActiveSheet


                    '   행 지정.

                    row = rCnt
                    ' RowCount was reset to 0, so the sheet grows by one row for each record read.
                    If row >= .RowCount Then .AddRows(row, 1)


                    '   열단위 작업.
                    For col = 0 To COL_LIST.COUNT - 1

                        buf = ""
                        If strFieldList(col) <> "" Then

                            buf = cls공통.checknull(_reader(strFieldList(col)), "S")

                            Select Case col '가공요소.
                                Case COL_LIST.우편번호

                                    ' Formats the stored code as three digits, a hyphen, then the
                                    ' next three: "123456" becomes "123-456". A shorter value such
                                    ' as "12" becomes "12-".
                                    buf = Mid(buf, 1, 3) & "-" & Mid(buf, 4, 3)

                            End Select

                        Else
                            'do nothing
                        End If

                        '표시 설정.
                        .SetValue(row, col, buf)

                    Next '열단위작업.




                End With '<- WITHEND


                '행 증가.
                rCnt = rCnt + 1


            Loop

            _reader.Close()

            검색결과_자료개수 = rCnt

            loadSpread = True

        Catch ex As Exception
            loadSpread = False
            ' After a failure, resetOleCmd runs here and again below the Try block.
            Call DatabaseManager.resetOleCmd(cmd, _reader)
        Finally
        End Try

        ' Runs on every path, including the early exit when no connection is available.
        Call DatabaseManager.resetOleCmd(cmd, _reader)

    End Function
#End Region

#Region "DB작업부"
    ''' <summary>
    ''' Table name used in the FROM clause of loadSpread.
    ''' </summary>
    Public Shared TBLNAME_우편번호 As String = "우편번호"


#End Region


End Class
