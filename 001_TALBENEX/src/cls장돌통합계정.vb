' Works with the account master table BTOACC. loadSpread lists accounts filtered by category and
' keyword into a FarPoint spreadsheet, and read레코드 loads one account by its code into the public
' fields. Table and column names are constants, and the instance array strFieldList maps each
' display column to its column name in COL_LIST order. Callers set 조건_계정분류 and 조건_검색어 before
' loadSpread, or 계정코드 before read레코드. Both methods take an ODBC command from the environment
' object and reset it on success and on error.
Imports System.Data.Odbc

Public Class cls장돌통합계정
    Public Const clsName As String = "통합계정"

    'table
    Public Const TBLNAME_통합계정 As String = "BTOACC"

    'field
    Public Const fld계정코드 As String = "FCIDNO"
    Public Const fld이전코드 As String = "FCOIDNO"
    Public Const fld계좌명 As String = "FCSORT"
    Public Const fld검색코드 As String = "FCCODE"
    Public Const fld계정명 As String = "FCNAME"
    Public Const fld계정분류 As String = "FCACCSORT"
    Public Const fld비고 As String = "FCBIGO"
    Public Const fld등록일 As String = "FCRESDATE"
    Public Const fld삭제일 As String = "FCDELDATE"
    Public Const fld기초잔액 As String = "FNBEGJAN"
    Public Const fld현잔액 As String = "FNCURJAN"

    'SpreadView 출력 항목 리스트
    Public Enum COL_LIST
        계정코드 = 0
        검색코드
        계정명
        계정분류
        비고
        기초잔액
        현잔액
        등록일
        삭제일
        ''' <summary>
        ''' COUNT must stay last because it is the column count that bounds the fill loop. Any new
        ''' column also needs an entry at the same position in strFieldList.
        ''' </summary>
        COUNT
    End Enum


    '프로퍼티
    Public 계정코드 As String
    Public 이전코드 As String
    Public 계좌명 As String
    Public 검색코드 As String
    Public 계정명 As String
    Public 계정분류 As String
    Public 비고 As String
    Public 등록일 As String
    Public 삭제일 As String
    Public 기초잔액 As Double
    Public 현잔액 As Double


    '멤버변수
    Protected scrid As String = ""
    Protected m_환경 As cls장돌환경
    ''' <summary>
    ''' Element order must match COL_LIST, since the fill loop indexes this array by column number.
    ''' 이전코드 is not displayed.
    ''' </summary>
    Public strFieldList As String() = New String() {fld계정코드,
                                                  fld검색코드,
                                                  fld계정명,
                                                  fld계정분류,
                                                  fld비고,
                                                  fld기초잔액,
                                                  fld현잔액,
                                                  fld등록일,
                                                  fld삭제일
                                                }
    '조건
    Public 조건_계정분류 As String = "" '"전체", ...
    ''' <summary>
    ''' Nothing or an empty string skips the keyword filter, because VB's string &lt;&gt; treats
    ''' Nothing as equal to "".
    ''' </summary>
    Public 조건_검색어 As String

    '결과
    Public 결과_자료개수 As Integer = 0


    '생성자
    Public Sub New(ByVal a장돌환경 As cls장돌환경, Optional ByVal scr_id As String = "")
        scrid = scr_id
        m_환경 = a장돌환경
    End Sub

#Region "공통"

    ''' <summary>
    ''' Resets the key before the data. read레코드 calls only initData, so the code it searches for is
    ''' kept.
    ''' </summary>
    Public Sub initAll()
        initKey()
        initData()
    End Sub

    Public Sub initKey()
        계정코드 = ""
    End Sub

    Public Sub initData()
        이전코드 = ""
        계좌명 = ""
        검색코드 = ""
        계정명 = ""
        계정분류 = ""
        비고 = ""
        등록일 = ""
        삭제일 = ""
        기초잔액 = 0
        현잔액 = 0
    End Sub

#End Region

    ''' <summary>
    ''' Clears the active sheet, queries BTOACC with the category and keyword conditions, orders by
    ''' account name and writes every row as strings. Returns False when the environment refuses
    ''' queries. Returns True after any successful query, even with zero rows, and 결과_자료개수 holds the
    ''' count. Errors are rethrown as a plain Exception with the original text.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim b자료있음 As Boolean = False
        Dim objAdapter As OdbcDataAdapter = New OdbcDataAdapter()

        Dim read레코드개수 As Integer
        Dim row As DataRow
        Dim dt As DataTable = New DataTable()

        Dim i행 As Integer = 0
        Dim j열 As Integer = 0

        Dim cmd As OdbcCommand = Nothing
        Dim reader As OdbcDataReader = Nothing

        Try
            spread.ActiveSheet.RowCount = 0

            If m_환경.canDoQuery() = False Then
                GoTo quit
            End If

            m_환경.setcmd(cmd, reader)
            cmd.Parameters.Clear()

            Dim strSQL As String = "SELECT A.* FROM " + TBLNAME_통합계정 + " A"

            ' "품목" is written as two literals with no parameter. Empty, Nothing or "전체" adds no
            ' filter. Any other value is bound.
            Select Case 조건_계정분류
                Case "", "전체"
                    ' WHERE 1=1 lets the keyword block start with AND, whichever category branch
                    ' ran.
                    strSQL += " WHERE 1=1"
                Case "품목"
                    strSQL += " WHERE (A." + fld계정분류 + "='단일상품' OR A." + fld계정분류 + "='조립상품')"
                Case Else
                    strSQL += " WHERE A." + fld계정분류 + "=?"
                    ' This is the only category branch that binds a parameter. It is added before
                    ' the keyword parameters, matching the positional ? order in the text.
                    cmd.Parameters.AddWithValue("@계정분류", If(조건_계정분류, ""))
            End Select

            ' The keyword is matched as a contains pattern against six columns, each with its own
            ' marker. For example, "12" is bound six times as "%12%", in the same order as the
            ' markers.
            If 조건_검색어 <> "" Then
                strSQL += " AND ("
                strSQL += " A." + fld계정코드 + " LIKE ?"
                cmd.Parameters.AddWithValue("@검색어1", "%" + 조건_검색어 + "%")
                strSQL += " OR A." + fld계좌명 + " LIKE ?"
                cmd.Parameters.AddWithValue("@검색어2", "%" + 조건_검색어 + "%")
                strSQL += " OR A." + fld검색코드 + " LIKE ?"
                cmd.Parameters.AddWithValue("@검색어3", "%" + 조건_검색어 + "%")
                strSQL += " OR A." + fld계정명 + " LIKE ?"
                cmd.Parameters.AddWithValue("@검색어4", "%" + 조건_검색어 + "%")
                strSQL += " OR A." + fld계정분류 + " LIKE ?"
                cmd.Parameters.AddWithValue("@검색어5", "%" + 조건_검색어 + "%")
                strSQL += " OR A." + fld비고 + " LIKE ?"
                cmd.Parameters.AddWithValue("@검색어6", "%" + 조건_검색어 + "%")
                strSQL += ")"
            End If

            strSQL += " ORDER BY A." + fld계정명
            cmd.CommandText = strSQL

            dt.Clear()
            objAdapter.SelectCommand = cmd
            objAdapter.Fill(dt)

            read레코드개수 = 0
            Dim readCnt As Integer = dt.Rows.Count
            Dim str As String = ""

            결과_자료개수 = readCnt

            i행 = 0
            For read레코드개수 = 0 To readCnt - 1
                row = dt.Rows(read레코드개수)

                ' RowCount was zeroed above, so one row is added per record.
                If i행 >= spread.ActiveSheet.RowCount Then
                    spread.ActiveSheet.AddRows(i행, 1)
                End If

                For j열 = 0 To COL_LIST.COUNT - 1
                    str = ""

                    Select Case j열
                        Case COL_LIST.계정명

                            str = cls공통.checknull(row(strFieldList(j열)), "S")

                            ' Bank accounts show the account name followed by 계좌명 in parentheses.
                            ' Name "Main" with 계좌명 "001" is shown as "Main (001)", while other
                            ' categories show the name alone.
                            If cls공통.checknull(row(fld계정분류), "S") = "은행" Then
                                str += " (" + cls공통.checknull(row(fld계좌명), "S") + ")"
                            End If

                        Case Else

                            ' The remaining columns, including the balances and dates, are shown
                            ' as strings.
                            str = cls공통.checknull(row(strFieldList(j열)), "S")

                    End Select

                    spread.ActiveSheet.SetValue(i행, j열, str)
                Next

                i행 += 1
            Next

            b자료있음 = True
        Catch excp As Exception
            b자료있음 = False
            m_환경.resetCmd(cmd, reader)
            Throw New System.Exception(excp.ToString())
        End Try

quit:
        m_환경.resetCmd(cmd, reader)
        Return b자료있음
    End Function


    ''' <summary>
    ''' Loads the account whose code equals 계정코드 into the public fields, reading only the first
    ''' matching row. initData runs first, so when no row matches, the fields stay blank and the
    ''' function still returns True. True therefore means the query ran, not that a row was found.
    ''' 계정코드 itself is left unchanged.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim bReadOK As Boolean = False

        Dim strTableName As String = TBLNAME_통합계정

        Dim objCmd As OdbcCommand = Nothing
        Dim objRd As OdbcDataReader = Nothing

        Try
            m_환경.setcmd(objCmd, objRd)
            objCmd.Parameters.Clear()


            '변수 초기화
            initData()

            '쿼리문 실행
            Dim strSQL As String = "SELECT * FROM " + strTableName
            strSQL += " WHERE " + fld계정코드 + "=?"
            ' A Nothing code is sent as an empty string.
            objCmd.Parameters.AddWithValue("@계정코드", If(계정코드, ""))
            objCmd.CommandText = strSQL
            objRd = objCmd.ExecuteReader()

            '결과 읽기
            If objRd.HasRows Then
                objRd.Read()

                이전코드 = cls공통.checknull(objRd(fld이전코드), "S")
                계좌명 = cls공통.checknull(objRd(fld계좌명), "S")
                검색코드 = cls공통.checknull(objRd(fld검색코드), "S")
                계정명 = cls공통.checknull(objRd(fld계정명), "S")
                계정분류 = cls공통.checknull(objRd(fld계정분류), "S")
                비고 = cls공통.checknull(objRd(fld비고), "S")
                기초잔액 = CDbl(cls공통.checknull(objRd(fld기초잔액), "D"))
                현잔액 = CDbl(cls공통.checknull(objRd(fld현잔액), "D"))
                등록일 = cls공통.checknull(objRd(fld등록일), "S")
                삭제일 = cls공통.checknull(objRd(fld삭제일), "S")
            End If
            ' On the normal path the reader is closed before resetCmd, and on error only resetCmd
            ' runs.
            objRd.Close()
            bReadOK = True
        Catch excp As Exception
            bReadOK = False
            m_환경.resetCmd(objCmd, objRd)
            Throw New System.Exception(excp.ToString())
        End Try

        m_환경.resetCmd(objCmd, objRd)

        Return bReadOK
    End Function

End Class
