Imports System.Data.Odbc
Imports FarPoint.Win
Imports FarPoint.Win.Spread

''' <summary>
''' Product-only listing over the account table. It adds a zero-stock filter and orders by
''' search code before name.
''' </summary>
Public Class cls장돌상품재고장
    Inherits cls장돌통합계정

    ''' <summary>
    ''' Shadows the base class's clsName, so code that reaches this object through a cls장돌상품재고장
    ''' reference sees this value.
    ''' </summary>
    Public Shadows Const clsName As String = "상품재고장"

    '조건
    Public Shadows 조건_계정분류 As String '"품목", "단일상품", "조립상품"
    ''' <summary>
    ''' When False, loadSpread leaves out rows whose current balance is exactly zero, and
    ''' loadSpread_DOS passes the flag on to cls장돌단일상품정보.
    ''' </summary>
    Public 조건_b수량0포함 As Boolean


    '생성자
    Public Sub New(ByVal a장돌환경 As cls장돌환경, Optional ByVal scr_id As String = "")
        ' The defaults list both product kinds, including zero stock.
        MyBase.New(a장돌환경, scr_id)
        조건_계정분류 = "품목"
        조건_b수량0포함 = True
    End Sub

    ''' <summary>
    ''' For "품목" no 조건_품목구분 is set, so cls장돌단일상품정보 keeps its own default.
    ''' </summary>
    Public Function loadSpread_DOS(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        ' The whole load goes to a separate cls장돌단일상품정보 that shares this object's environment and
        ' screen id.
        Dim a단일상품정보 As cls장돌단일상품정보 = New cls장돌단일상품정보(m_환경, scrid)

        ' Only "단일상품" and "조립상품" set a 품목구분; "품목" and any other value fall through unchanged.
        Select Case 조건_계정분류
            Case "단일상품"
                a단일상품정보.조건_품목구분 = cls장돌품목구분.단일품목
            Case "조립상품"
                a단일상품정보.조건_품목구분 = cls장돌품목구분.조립품목
        End Select
        ' Both filters are copied across, so this path honours the zero-stock flag and search text
        ' as loadSpread does.
        a단일상품정보.조건_b수량0포함 = 조건_b수량0포함
        a단일상품정보.조건_검색어 = 조건_검색어

        Return a단일상품정보.loadSpread(spread)
    End Function

    ''' <summary>
    ''' Returns True once every row is written, and False when canDoQuery refuses; any failure is
    ''' rethrown as a new Exception carrying the original's text.
    ''' </summary>
    Public Shadows Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim cmd As OdbcCommand = Nothing
        Dim reader As OdbcDataReader = Nothing

        ' Version "D" is handed off before this method empties the grid or checks canDoQuery.
        If m_환경.m_str버전종류 = "D" Then
            Return loadSpread_DOS(spread)
        End If

        Dim b자료있음 As Boolean = False
        Dim objAdapter As OdbcDataAdapter = New OdbcDataAdapter()

        Dim read레코드개수 As Integer
        Dim row As DataRow
        Dim dt As DataTable = New DataTable()

        Dim i행 As Integer = 0
        Dim j열 As Integer = 0

        Try
            ' Clearing first means a refused or failed query leaves an empty grid, not the
            ' previous results.
            spread.ActiveSheet.RowCount = 0

            If m_환경.canDoQuery() = False Then
                GoTo quit
            End If

            m_환경.setcmd(cmd, reader)
            ' ODBC binds ? markers by position, so parameters must be added in the order their
            ' markers appear in strSQL.
            cmd.Parameters.Clear()

            Dim strSQL As String = "SELECT A.* FROM " + cls장돌통합계정.TBLNAME_통합계정 + " A"

            ' "품목" matches both product kinds with literals and binds nothing; any other value
            ' binds one parameter, and a Nothing value is sent as "".
            Select Case 조건_계정분류
                Case "품목"
                    strSQL += " WHERE (A." + fld계정분류 + "='단일상품'"
                    strSQL += "    OR A." + fld계정분류 + "='조립상품'"
                    strSQL += ")"
                Case Else
                    strSQL += " WHERE A." + fld계정분류 + "=?"
                    cmd.Parameters.AddWithValue("@계정분류", If(조건_계정분류, ""))
            End Select

            ' Only exactly zero stock is dropped; negative stock is still listed.
            If 조건_b수량0포함 = False Then
                strSQL += " AND A." + fld현잔액 + " <> 0"
            End If

            ' In VB a Nothing string compares equal to "", so it skips the search as well.
            ' Otherwise the same pattern is bound six times, once per column; for example "AB"
            ' becomes "%AB%".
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

            ' The search code sorts first, and the name only breaks ties.
            strSQL += " ORDER BY A." + fld검색코드 + ", A." + fld계정명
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

                ' The sheet starts at zero rows, so each fetched record appends exactly one row.
                If i행 >= spread.ActiveSheet.RowCount Then
                    spread.ActiveSheet.AddRows(i행, 1)
                End If

                ' Column index j열 selects both the COL_LIST column and the matching field name in
                ' strFieldList.
                For j열 = 0 To COL_LIST.COUNT - 1
                    str = ""

                    Select Case j열
                        Case COL_LIST.계정명

                            str = cls공통.checknull(row(strFieldList(j열)), "S")

                            ' An account classed as "은행" shows its bank account name after the
                            ' name, as in "name (account)".
                            If cls공통.checknull(row(fld계정분류), "S") = "은행" Then
                                str += " (" + cls공통.checknull(row(fld계좌명), "S") + ")"
                            End If

                        Case Else

                            str = cls공통.checknull(row(strFieldList(j열)), "S")

                    End Select

                    ' Every cell is stored as a string produced by checknull with "S".
                    spread.ActiveSheet.SetValue(i행, j열, str)
                Next

                i행 += 1
            Next

            b자료있음 = True
        Catch excp As Exception
            b자료있음 = False
            ' The command is reset here because the rethrow skips the quit label.
            m_환경.resetCmd(cmd, reader)
            Throw New System.Exception(excp.ToString())
        End Try

' Both the canDoQuery refusal and the normal path end here, so the command is reset once on each.
quit:
        m_환경.resetCmd(cmd, reader)
        Return b자료있음
    End Function
End Class
