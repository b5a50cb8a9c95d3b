' Keeps physical stock-count records of goods in an ODBC table, one row per product code, count
' date and warehouse number. An instance holds one record's fields; the shared create method
' builds the table, write실사재고 saves a count for the instance's product and warehouse, update조정여부
' later stamps the adjustment flag with a transaction date and slip number, and updateAll창고번호
' rewrites the warehouse number of all rows. Callers set 상품코드 and 창고번호 (and 조사일자, 거래일자 and 전표번호
' for update조정여부) on the instance before calling. The database methods get a command from
' setodbcCmd and release it through resetodbcCmd.
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data
Imports System.Data.Odbc
Imports System.Windows.Forms
Imports System.UInt32
Imports System.Runtime.InteropServices
Public Class cls상품실사재고
    ''' <summary>
    ''' Passed to g_canDoQuery by updateAll창고번호; create상품실사재고 and update조정여부 take their own scrid
    ''' argument instead.
    ''' </summary>
    Public scrid As String
    Public 조사일자 As DateTime
    Public 창고번호 As Integer
    Public 상품코드 As String
    Public 상품명 As String
    Public 현재고 As Double
    Public 실사재고 As Double
    Public 조정수량 As Double
    Public 조정여부 As String
    Public 거래일자 As DateTime
    Public 전표번호 As Integer
    Public 폐기여부 As String

    ''' <summary>
    ''' Shared table name used to build every SQL statement in this class.
    ''' </summary>
    Public Shared TBLNAME_상품실사재고 As String = "상품실사재고"

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
    End Sub
    ''' <summary>
    ''' Leaves 창고번호 and scrid unchanged; both dates become 0001-01-01, the smallest DateTime.
    ''' </summary>
    Public Sub initData()
        조사일자 = DateTime.Parse("0001-01-01")
        상품코드 = ""
        상품명 = ""
        현재고 = 0.0
        실사재고 = 0.0
        조정수량 = 0.0
        조정여부 = "N"
        거래일자 = DateTime.Parse("0001-01-01")
        전표번호 = 0
        폐기여부 = "N"
    End Sub
    ''' <summary>
    ''' When g_canDoQuery refuses, it shows a message and returns False. Any exception from CREATE
    ''' TABLE, for example when the table already exists, is swallowed, so the result is still True.
    ''' </summary>
    Public Shared Function create상품실사재고(ByVal scrid As String) As Boolean
        Dim odbccmd As Odbc.OdbcCommand = Nothing
        Dim odbcdr As Odbc.OdbcDataReader = Nothing
        Dim result As Boolean = True
        Try
            If (g_canDoQuery(scrid) = False) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call setodbcCmd(odbccmd, odbcdr)
            Dim strQuery As String = "CREATE TABLE " & cls상품실사재고.TBLNAME_상품실사재고
            strQuery += "("
            strQuery += "사업장코드     VARCHAR (10)  NULL ,"
            strQuery += "창고번호       INTEGER      NOT NULL DEFAULT 1,"
            strQuery += "조사일자       datetime     NOT NULL ,"
            strQuery += "상품코드       VARCHAR (128) NOT NULL ,"
            ' The text from g_strFloatQty is appended with no separator, so it must carry the
            ' column type and its trailing comma before the next column.
            strQuery += "현재고         " & g_strFloatQty
            strQuery += "실사재고       " & g_strFloatQty
            strQuery += "조정수량       " & g_strFloatQty
            strQuery += "조정여부       char (1)     NULL DEFAULT '',"
            strQuery += "거래일자       datetime     NULL ,"
            strQuery += "전표번호       int          NULL DEFAULT 0,"
            strQuery += "폐기여부       char (1)     NULL DEFAULT 'N',"
            ' write실사재고 finds rows by these three keys whatever their 폐기여부, so a row with the same
            ' keys is updated rather than inserted again.
            strQuery += "CONSTRAINT PK_상품실사재고 PRIMARY KEY " & " (상품코드,조사일자,창고번호) "
            ' g_strCHARSET follows the closing parenthesis, so it adds table options after the
            ' column list.
            strQuery += ") " & g_strCHARSET
            odbccmd.CommandText = strQuery
            odbccmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        Call resetodbcCmd(odbccmd, odbcdr)
        Return result
    End Function
    ''' <summary>
    ''' Only the flag comes from the argument; the row is chosen by the instance's 상품코드, 조사일자 and
    ''' 창고번호 and must have 폐기여부='N'. Matching no row is not an error, and the result is still True.
    ''' </summary>
    Public Function update조정여부(ByVal scrid As String, ByVal str조정여부 As String) As Boolean
        Dim result As Boolean = True
        Dim odbccmd As OdbcCommand = Nothing
        Dim odbcdr As OdbcDataReader = Nothing
        Dim strQuery As String
        ' Dates are written into the SQL as ToShortDateString text wrapped in DATE_QT, so their
        ' format follows the current culture.
        Dim adate As String = DATE_QT & 조사일자.ToShortDateString() & DATE_QT
        Dim bdate As String = DATE_QT & 거래일자.ToShortDateString() & DATE_QT
        Try
            Call setodbcCmd(odbccmd, odbcdr)
            strQuery = "UPDATE " & TBLNAME_상품실사재고
            strQuery += " SET 조정여부=?"
            strQuery += ", 거래일자=" & bdate
            strQuery += ", 전표번호=" & Me.전표번호
            strQuery += " WHERE 상품코드=?"
            strQuery += " AND 조사일자=" & adate
            strQuery += " AND 창고번호=" & 창고번호
            strQuery += " AND 폐기여부='N'"
            odbccmd.CommandText = strQuery
            ' ODBC binds ? placeholders by position, so 조정여부 must be added before 상품코드 to match
            ' the text; a Nothing value is sent as an empty string.
            odbccmd.Parameters.Clear()
            odbccmd.Parameters.AddWithValue("조정여부", If(str조정여부, ""))
            odbccmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
            odbccmd.ExecuteNonQuery()
        Catch ex As Exception
            result = False
            ' On an exception resetodbcCmd runs here and again after the Try block.
            Call resetodbcCmd(odbccmd, odbcdr)
            Call Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(odbccmd, odbcdr)
        Return result
    End Function
    ''' <summary>
    ''' The count date comes from dt조사일자, not from the 조사일자 field, which is left unchanged; 현재고 is
    ''' taken from the instance.
    ''' </summary>
    Public Function write실사재고(ByVal dt조사일자 As DateTime, ByVal n실사재고 As Double, ByVal n조정수량 As Double, ByVal str조정여부 As String) As Boolean
        Dim result As Boolean
        Dim bFound As Boolean
        Dim odbccmd As OdbcCommand = Nothing
        Dim odbcdr As OdbcDataReader = Nothing
        Dim adate As String = DATE_QT & dt조사일자.ToShortDateString() & DATE_QT
        result = True
        Try
            Call setodbcCmd(odbccmd, odbcdr)
            With odbccmd
                .CommandText = "select 실사재고 from " & TBLNAME_상품실사재고 & " where 상품코드=?" & " and 조사일자=" & adate & " and 창고번호=" & 창고번호
                .Parameters.Clear()
                .Parameters.AddWithValue("상품코드", If(상품코드, ""))
                odbcdr = .ExecuteReader()
                ' HasRows is read before the reader is closed, so the same command can be reused
                ' for the write.
                bFound = odbcdr.HasRows()
            End With
            odbcdr.Close()
            odbccmd.Parameters.Clear()
            If (bFound = True) Then
                ' Updating also sets 폐기여부 back to 'N', so a row that was marked discarded becomes
                ' active again.
                odbccmd.CommandText = "update " & cls상품실사재고.TBLNAME_상품실사재고 & " set 현재고=" & 현재고 & ", 실사재고=" & n실사재고 & ", 조정수량=" & n조정수량 & ", 조정여부=?" & ", 폐기여부='N'" & _
                    " where 상품코드=?" & " and 조사일자=" & adate & " and 창고번호=" & 창고번호
                odbccmd.Parameters.AddWithValue("조정여부", If(str조정여부, ""))
                odbccmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
            Else
                odbccmd.CommandText = "insert into " & TBLNAME_상품실사재고 & " (상품코드,조사일자,창고번호,현재고,실사재고,조정수량,조정여부,폐기여부)" & _
                                      " values(?" & _
                                      "," & adate & _
                                      "," & 창고번호 & _
                                      "," & 현재고 & _
                                      "," & n실사재고 & _
                                      "," & n조정수량 & _
                                      ",?" & _
                                      ",'N'" & _
                                      ")"
                ' The insert's placeholders run 상품코드 then 조정여부, the reverse of the update branch,
                ' so the parameters are added in that order.
                odbccmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
                odbccmd.Parameters.AddWithValue("조정여부", If(str조정여부, ""))
            End If
            odbccmd.ExecuteNonQuery()
            odbccmd.Dispose()

        Catch ex As Exception
            result = False
            ' Any failure shows the full exception text and returns False.
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
        End Try
        Call resetodbcCmd(odbccmd, odbcdr)
        Return result
    End Function
    ''' <summary>
    ''' The UPDATE has no WHERE clause, so every row gets the new warehouse number.
    ''' </summary>
    Public Function updateAll창고번호(ByVal n창고번호 As Integer) As Boolean
        Dim odbccmd As Odbc.OdbcCommand = Nothing
        Dim odbcdr As Odbc.OdbcDataReader = Nothing
        Dim result As Boolean = True
        Try
            If (g_canDoQuery(scrid) = False) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                ' A refused query reports failure.
                result = False
                Exit Try
            End If
            Call setodbcCmd(odbccmd, odbcdr)
            Dim strQuery As String = "UPDATE " & TBLNAME_상품실사재고
            strQuery += " SET 창고번호=" & n창고번호
            odbccmd.CommandText = strQuery
            odbccmd.ExecuteNonQuery()
        Catch ex As Exception
            result = False
            Call resetodbcCmd(odbccmd, odbcdr)
            ' The error is rethrown as a new exception carrying the original text, so callers get
            ' an exception instead of False.
            Throw New Exception(ex.ToString())
        End Try
        Call resetodbcCmd(odbccmd, odbcdr)
        Return result
    End Function
End Class
