' Builds and runs SQL against the product master table, using column names taken from a
' configurable field map (g_작업환경.m_cls상품마스터_필드정보) wherever that map is consulted. The two private
' builders turn one cls상품마스터 into either an INSERT column list with a matching value list, or an
' UPDATE SET fragment. Both return empty text unless DB분리여부_상품마스터 is True, and both skip every
' column whose mapped name is empty. Each public update method prepares a command through
' setodbcCmd, runs one statement or delegates to cls매입매출장, and calls resetodbcCmd on both the
' success and failure paths. Failures are either shown through disErrMsg or rethrown, depending on
' the method.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Partial Public Class cls상품마스터
    ''2012. 10. 2 : 단가조정 2차 작업 - 도매/소매출가격 분리 관리

#Region "멤버변수(CLASS Property) 및 기본메소드(생성자, 소멸자)"



#End Region

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a single-quoted SQL literal, and turns
    ''' Nothing into an empty string; for example, O'K becomes O''K.
    ''' </summary>
    Private Shared Function 따옴표처리(ByVal str As String) As String
        If str Is Nothing Then Return ""
        Return str.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds two parallel comma-separated lists: the return value holds column names and str값
    ''' receives the values in the same order, so the Nth column pairs with the Nth value. Text
    ''' fields are quoted and escaped, numeric fields are appended unquoted, and dates are wrapped
    ''' in DATE_QT. Example: with only 상품코드 and 상품명 mapped to CODE and NAME, and values A1 and O'K,
    ''' it returns "CODE,NAME" and sets str값 to "'A1','O''K'".
    ''' </summary>
    Private Function get상품마스터필드(ByVal 상품 As cls상품마스터, ByRef str값 As String) As String
        Try
            ' Both outputs are cleared first, so an early exit or a map with no columns leaves the
            ' caller two empty strings instead of stale text.
            get상품마스터필드 = ""
            str값 = ""

            ' When the product master is not kept in a separate database, nothing is built and
            ' both outputs stay empty.
            If g_작업환경.DB분리여부_상품마스터 = False Then Exit Function

            With g_작업환경.m_cls상품마스터_필드정보
                If .상품분류코드 <> "" Then
                    ' A comma is added only once something is already in the list, so skipped
                    ' columns never leave a leading or doubled comma; every column block below
                    ' repeats this pattern for both lists.
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품분류코드

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & 따옴표처리(상품.상품분류코드) & "'"
                End If

                If .상품코드 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품코드

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & 따옴표처리(상품.상품코드) & "'"
                End If

                If .상품제조사 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품제조사

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & 따옴표처리(상품.상품제조사) & "'"
                End If

                If .상품모델명 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품모델명

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & 따옴표처리(상품.상품모델명) & "'"
                End If

                If .상품명 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품명

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & 따옴표처리(상품.상품명) & "'"
                End If

                If .상품규격 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품규격

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & 따옴표처리(상품.상품규격) & "'"
                End If

                If .상품단위 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품단위

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & 따옴표처리(상품.상품단위) & "'"
                End If

                If .상품설명 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품설명

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & 따옴표처리(상품.상품설명) & "'"
                End If

                If .상품검색키워드 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품검색키워드

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & 따옴표처리(상품.상품검색키워드) & "'"
                End If


                If .상품매출계정코드 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품매출계정코드

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & 따옴표처리(상품.상품매출계정코드) & "'"
                End If

                If .상품카드부가율 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품카드부가율

                    If str값 <> "" Then str값 = str값 & ","
                    ' Numeric fields are concatenated through implicit conversion to text, without
                    ' quotes or escaping.
                    str값 = str값 & 상품.상품카드부가율
                End If

                If .상품최대주문허용수량 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품최대주문허용수량

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & 상품.상품최대주문허용수량
                End If

                If .상품도매출가격 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품도매출가격

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & 상품.상품도매출가격
                End If

                If .상품소매출가격 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품소매출가격

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & 상품.상품소매출가격
                End If


                If .상품등록자 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품등록자

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & 따옴표처리(상품.상품등록자) & "'"
                End If

                If .상품등록일자 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품등록일자

                    If str값 <> "" Then str값 = str값 & ","
                    ' The "u" format gives a date and time followed by a literal Z; stripping the
                    ' Z leaves a plain date-time text, which DATE_QT then wraps on both sides. The
                    ' time itself is written as stored.
                    str값 = str값 & DATE_QT & 상품.상품등록일자.ToString("u").Replace("Z", "") & DATE_QT
                End If

                If .상품단종여부 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품단종여부

                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & 따옴표처리(상품.상품단종여부) & "'"
                End If

                ' The discontinuation date and the person who discontinued the item are emitted
                ' only when the 단종여부 column is mapped and the product's flag is exactly "Y",
                ' case-sensitive; otherwise those columns are left out of the INSERT entirely.
                If .상품단종여부 <> "" And 상품.상품단종여부 = "Y" Then
                    If .상품단종일자 <> "" Then
                        If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                        get상품마스터필드 = get상품마스터필드 & .상품단종일자

                        If str값 <> "" Then str값 = str값 & ","
                        str값 = str값 & DATE_QT & 상품.상품단종일자.ToString("u").Replace("Z", "") & DATE_QT
                    End If

                    If .상품단종자 <> "" Then
                        If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                        get상품마스터필드 = get상품마스터필드 & .상품단종자

                        If str값 <> "" Then str값 = str값 & ","
                        str값 = str값 & "'" & 따옴표처리(상품.상품단종자) & "'"
                    End If
                End If
            End With
        Catch err As Exception
            ' On any exception both outputs are reset together, so a caller never receives lists
            ' whose column and value counts differ.
            get상품마스터필드 = ""
            str값 = ""
            MsgBox(err.ToString, vbOKOnly + vbCritical)
        End Try
    End Function

    ''' <summary>
    ''' Produces a SET fragment such as CODECLS='x',QTY=5. 상품코드 is left out because it identifies
    ''' the row, and 최종수정자/최종수정일자 are written instead of 등록자/등록일자. Passing False for b단가갱신 omits
    ''' both price columns, so the stored prices survive the update.
    ''' </summary>
    Private Function get상품마스터갱신필드(ByVal 상품 As cls상품마스터, Optional ByVal b단가갱신 As Boolean = True) As String
        Try
            get상품마스터갱신필드 = ""

            If g_작업환경.DB분리여부_상품마스터 = False Then Exit Function

            With g_작업환경.m_cls상품마스터_필드정보
                If .상품분류코드 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품분류코드 & "='" & 따옴표처리(상품.상품분류코드) & "'"
                End If

                If .상품제조사 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품제조사 & "='" & 따옴표처리(상품.상품제조사) & "'"
                End If

                If .상품모델명 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품모델명 & "='" & 따옴표처리(상품.상품모델명) & "'"
                End If

                If .상품명 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품명 & "='" & 따옴표처리(상품.상품명) & "'"
                End If

                If .상품규격 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품규격 & "='" & 따옴표처리(상품.상품규격) & "'"
                End If

                If .상품단위 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품단위 & "='" & 따옴표처리(상품.상품단위) & "'"
                End If

                If .상품설명 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품설명 & "='" & 따옴표처리(상품.상품설명) & "'"
                End If

                If .상품검색키워드 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품검색키워드 & "='" & 따옴표처리(상품.상품검색키워드) & "'"
                End If

                If .상품매출계정코드 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품매출계정코드 & "='" & 따옴표처리(상품.상품매출계정코드) & "'"
                End If

                If .상품카드부가율 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품카드부가율 & "=" & 상품.상품카드부가율
                End If

                If .상품최대주문허용수량 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품최대주문허용수량 & "=" & 상품.상품최대주문허용수량
                End If


                ' Both the wholesale and the retail price depend on this single flag; the two
                ' cannot be skipped independently.
                If b단가갱신 Then
                    If .상품도매출가격 <> "" Then
                        If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                        get상품마스터갱신필드 = get상품마스터갱신필드 & .상품도매출가격 & "=" & 상품.상품도매출가격
                    End If

                    If .상품소매출가격 <> "" Then
                        If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                        get상품마스터갱신필드 = get상품마스터갱신필드 & .상품소매출가격 & "=" & 상품.상품소매출가격
                    End If

                End If

                If .상품최종수정자 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품최종수정자 & "='" & 따옴표처리(상품.상품최종수정자) & "'"
                End If

                If .상품최종수정일자 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품최종수정일자 & "=" & DATE_QT & 상품.상품최종수정일자.ToString("u").Replace("Z", "") & DATE_QT
                End If

                If .상품단종여부 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품단종여부 & "='" & 따옴표처리(상품.상품단종여부) & "'"
                End If

                ' As in the INSERT builder, the discontinuation columns are set only when the flag
                ' is exactly "Y". Any other value leaves the existing date and person untouched,
                ' even though the flag column itself is rewritten.
                If .상품단종여부 <> "" And 상품.상품단종여부 = "Y" Then
                    If .상품단종일자 <> "" Then
                        If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                        get상품마스터갱신필드 = get상품마스터갱신필드 & .상품단종일자 & "=" & DATE_QT & 상품.상품단종일자.ToString("u").Replace("Z", "") & DATE_QT
                    End If

                    If .상품단종자 <> "" Then
                        If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                        get상품마스터갱신필드 = get상품마스터갱신필드 & .상품단종자 & "='" & 따옴표처리(상품.상품단종자) & "'"
                    End If
                End If
            End With
        Catch err As Exception
            get상품마스터갱신필드 = ""
            MsgBox(err.ToString, vbOKOnly + vbCritical)
        End Try
    End Function

    ''' <summary>
    ''' Fills every row whose classification code is empty or NULL with the first six characters of
    ''' its product code; for example, product code ABC123456 yields ABC123. Mapped column names are
    ''' used when the master is in a separate database, and fixed Korean column names are used
    ''' otherwise.
    ''' </summary>
    Public Function update분류코드(ByVal scrid As String) As Boolean
        Dim bOK As Boolean = True

        Dim odbcCmd As OdbcCommand, odbcDR As OdbcDataReader
        Dim strSql As String
        Try
            ' The command and reader prepared here are released by resetodbcCmd after the Try
            ' block, and also inside the Catch, so cleanup runs on both paths.
            Call setodbcCmd(odbcCmd, odbcDR)
            If g_작업환경.DB분리여부_상품마스터 = True Then
                With g_작업환경.m_cls상품마스터_필드정보
                    strSql = "UPDATE " & TBLNAME_상품마스터 & " SET " _
                        & .상품분류코드 & "=SUBSTRING(" & .상품코드 & ",1,6)" _
                        & " WHERE " & .상품분류코드 & " = '' OR " & .상품분류코드 & " IS NULL"
                End With
            Else
                strSql = "UPDATE " & TBLNAME_상품마스터 _
                    & " SET 상품분류코드=SUBSTRING(상품코드, 1, 6)" _
                    & " WHERE 상품분류코드 = '' OR 상품분류코드 IS NULL"
            End If
            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            ' On failure the method shows the message through disErrMsg, then falls through to the
            ' cleanup below and returns False instead of throwing.
            bOK = False
            Call resetodbcCmd(odbcCmd, odbcDR)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDR)
        Return bOK
    End Function


    ''' <summary>
    ''' Writes this instance's wholesale price to the row with the matching 상품코드. The price is put
    ''' into the SQL text with CStr, while the code is bound to the ODBC "?" placeholder. If the
    ''' column is not mapped, no statement runs and the method returns True.
    ''' </summary>
    Public Function update상품도매출가격(ByVal scrid As String) As Boolean
        Dim bOK As Boolean = True

        Dim odbcCmd As OdbcCommand, odbcDR As OdbcDataReader
        Dim strSql As String
        Try
            Call setodbcCmd(odbcCmd, odbcDR)

            With g_작업환경.m_cls상품마스터_필드정보
                If .상품도매출가격 <> "" Then
                    strSql = "UPDATE " & TBLNAME_상품마스터 & " SET " _
                        & .상품도매출가격 & "=" & CStr(Me.상품도매출가격) _
                        & " WHERE " & .상품코드 & "=?"
                    ' ODBC placeholders are positional, so the parameter name is ignored; only the
                    ' single parameter's position matters here.
                    odbcCmd.Parameters.Clear()
                    ' A Nothing product code is sent as an empty string rather than as a null
                    ' value.
                    odbcCmd.Parameters.AddWithValue("@상품코드", If(Me.상품코드, ""))

                    odbcCmd.CommandText = strSql
                    odbcCmd.ExecuteNonQuery()
                End If
            End With

        Catch ex As Exception
            bOK = False
            Call resetodbcCmd(odbcCmd, odbcDR)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDR)
        Return bOK
    End Function

    ''' <summary>
    ''' Same as the wholesale update, but for the retail price column: the price is inlined as text,
    ''' the code is bound as a parameter, and nothing runs when the column is unmapped.
    ''' </summary>
    Public Function update상품소매출가격(ByVal scrid As String) As Boolean
        Dim bOK As Boolean = True

        Dim odbcCmd As OdbcCommand, odbcDR As OdbcDataReader
        Dim strSql As String
        Try
            Call setodbcCmd(odbcCmd, odbcDR)

            With g_작업환경.m_cls상품마스터_필드정보
                If .상품소매출가격 <> "" Then
                    strSql = "UPDATE " & TBLNAME_상품마스터 & " SET " _
                        & .상품소매출가격 & "=" & CStr(Me.상품소매출가격) _
                        & " WHERE " & .상품코드 & "=?"
                    odbcCmd.Parameters.Clear()
                    odbcCmd.Parameters.AddWithValue("@상품코드", If(Me.상품코드, ""))

                    odbcCmd.CommandText = strSql
                    odbcCmd.ExecuteNonQuery()
                End If
            End With

            bOK = True
        Catch ex As Exception
            bOK = False
            Call resetodbcCmd(odbcCmd, odbcDR)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDR)
        Return bOK
    End Function

    ''' <summary>
    ''' Records opening stock as a purchase-type entry through cls매입매출장.write기초재고, taking the unit
    ''' price from 기초매입가격 and the quantity from 상품기초재고. The result of that call becomes this
    ''' method's result. Exceptions are rethrown as a new Exception carrying the original text,
    ''' instead of being shown.
    ''' </summary>
    Public Function update상품기초재고(ByVal scrid As String) As Boolean
        Dim odbcCmd As OdbcCommand, odbcDR As OdbcDataReader
        Dim bOK As Boolean = True
        Try
            Call setodbcCmd(odbcCmd, odbcDR)

            Dim cls As New cls매입매출장("")
            cls.상품코드 = Me.상품코드
            cls.창고번호 = Me.창고번호
            cls.단가 = Me.기초매입가격

            If Me.매입가격세액포함여부 = "Y" Then
                ' Removes VAT from a tax-inclusive price: price / ((rate + 100) / 100), then
                ' round_internal. Example: 11000 at a rate of 10 gives 11000 / 1.1 = 10000.
                cls.단가 = cls작업환경.round_internal(cls.단가 / ((g_작업환경.d부가세율 + 100) / 100))
            End If

            cls.수량 = Me.상품기초재고

            bOK = cls.write기초재고(cls전표종류.매입)
            ' A False result from the write jumps to the done label, where the command is released
            ' and False is returned.
            If bOK = False Then GoTo done

        Catch err As Exception
            bOK = False
            Call resetodbcCmd(odbcCmd, odbcDR)
            Throw New Exception(err.ToString)
        End Try

done:
        Call resetodbcCmd(odbcCmd, odbcDR)
        Return bOK
    End Function

    ''' <summary>
    ''' Sets the disposal flag for this product to the given value. Both the flag and the code are
    ''' bound as parameters. When the disposal column is unmapped, nothing runs and True is
    ''' returned; any error is rethrown instead of shown.
    ''' </summary>
    Public Function update폐기여부(ByVal scrid As String, ByVal str폐기여부 As String) As Boolean
        Dim bOK As Boolean = True

        Dim odbcCmd As OdbcCommand, odbcDR As OdbcDataReader
        Dim strSql As String
        Try
            Call setodbcCmd(odbcCmd, odbcDR)

            strSql = ""
            With g_작업환경.m_cls상품마스터_필드정보
                If .상품폐기여부 <> "" Then
                    strSql = "UPDATE " & TBLNAME_상품마스터
                    strSql = strSql & " SET " & .상품폐기여부 & "=?"
                    strSql = strSql & " WHERE " & .상품코드 & "=?"

                    odbcCmd.CommandText = strSql
                    ' Parameters are added in the same order as their "?" placeholders appear: the
                    ' flag first, then the product code.
                    odbcCmd.Parameters.Clear()
                    odbcCmd.Parameters.AddWithValue("@폐기여부", If(str폐기여부, ""))
                    odbcCmd.Parameters.AddWithValue("@상품코드", If(Me.상품코드, ""))
                    odbcCmd.ExecuteNonQuery()
                End If
            End With

        Catch ex As Exception
            bOK = False
            Call resetodbcCmd(odbcCmd, odbcDR)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDR)
        Return bOK
    End Function

    ''' <summary>
    ''' Sets the discontinuation flag. When the flag is Y, it also stamps the current time into 단종일자
    ''' and the worker name into 단종자, for whichever of those columns are mapped. Example: flag y
    ''' with both columns mapped binds three parameters (flag, worker, code); flag N binds two and
    ''' leaves the existing date and person unchanged.
    ''' </summary>
    Public Function update단종여부(ByVal scrid As String, ByVal str단종여부 As String) As Boolean
        Dim bOK As Boolean = True

        Dim odbcCmd As OdbcCommand, odbcDR As OdbcDataReader
        Dim strSql As String
        Try
            Call setodbcCmd(odbcCmd, odbcDR)

            strSql = ""
            With g_작업환경.m_cls상품마스터_필드정보
                If .상품단종여부 <> "" Then
                    odbcCmd.Parameters.Clear()
                    strSql = "UPDATE " & TBLNAME_상품마스터
                    strSql = strSql & " SET " & .상품단종여부 & "=?"
                    odbcCmd.Parameters.AddWithValue("@단종여부", If(str단종여부, ""))

                    ' The flag is compared after ToUpper, so y counts as well, unlike the exact
                    ' "Y" test in the field builders.
                    If (cls공통.checknull(str단종여부, "S").ToUpper = "Y") Then
                        ' The date is placed directly into the SQL text rather than bound, so no
                        ' placeholder is added and the parameter order stays aligned.
                        If (.상품단종일자 <> "") Then strSql = strSql & ", " & .상품단종일자 & "=" & cls공통.getStrDateFull(Now, True)
                        If (.상품단종자 <> "") Then
                            strSql = strSql & ", " & .상품단종자 & "=?"
                            odbcCmd.Parameters.AddWithValue("@단종자", If(g_작업환경.작업자명, ""))
                        End If
                    End If
                    ' The WHERE clause is appended last so its placeholder matches the
                    ' product-code parameter, which is always added last.
                    strSql = strSql & " WHERE " & .상품코드 & "=?"
                    odbcCmd.Parameters.AddWithValue("@상품코드", If(Me.상품코드, ""))

                    odbcCmd.CommandText = strSql
                    odbcCmd.ExecuteNonQuery()
                End If
            End With

        Catch ex As Exception
            bOK = False
            Call resetodbcCmd(odbcCmd, odbcDR)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDR)
        Return bOK
    End Function

End Class
