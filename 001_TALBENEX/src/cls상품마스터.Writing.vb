' Inserts, updates and deletes product master rows over ODBC. Every SQL statement is built from
' physical column names held in g_작업환경.m_cls상품마스터_필드정보, where an empty name means the column is
' not present. write상품마스터레코드 first looks for an existing row by code or by name, which decides
' between insert and update, and then stamps the user and the time. After an insert it reads back
' the generated key, and it may go on to write a purchase price record and opening stock entries
' through other classes. Both write methods get their command from setodbcCmd and release it with
' resetodbcCmd on the normal path and the error path. getSelectionFields상품마스터 builds a SELECT list
' whose aliases are the logical names, and stopLoadSpread상품마스터 cancels a load that is running.
Imports System.Data.Odbc

Partial Public Class cls상품마스터

    ''' <summary>
    ''' Deletes the row whose mapped code column equals this instance's own 상품코드. It returns True
    ''' when no row matches, and also when the code column is unmapped, because then no statement is
    ''' executed. On any failure the command is released and the error is rethrown wrapped in a new
    ''' Exception, so callers get an exception rather than False.
    ''' </summary>
    Public Function delete레코드(ByVal scrid As String) As Boolean
        delete레코드 = True
        Dim odbcCmd As OdbcCommand
        Dim odbcDataReader As OdbcDataReader
        Dim strSql As String
        Try
            setodbcCmd(odbcCmd, odbcDataReader)

            strSql = ""
            With g_작업환경.m_cls상품마스터_필드정보
                ' An empty mapped name means the table has no code column, so the step is skipped
                ' instead of sending SQL with a missing column.
                If .상품코드 <> "" Then
                    strSql = "DELETE FROM " & TBLNAME_상품마스터 & _
                                    " WHERE " & .상품코드 & "=?"
                    odbcCmd.CommandText = strSql
                    odbcCmd.Parameters.Clear()
                    ' ODBC binds ? placeholders by position, so the parameter name is only a
                    ' label. A Nothing code is sent as "" so the parameter value is never null.
                    odbcCmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
                    odbcCmd.ExecuteNonQuery()
                End If
            End With

        Catch ex As Exception
            delete레코드 = False
            resetodbcCmd(odbcCmd, odbcDataReader)
            Throw New Exception(ex.ToString)
        End Try

        ' Releases the command on the success path; the Catch block releases it separately before
        ' rethrowing.
        resetodbcCmd(odbcCmd, odbcDataReader)

    End Function

    ''' <summary>
    ''' Saves 상품 as a new or an existing row. strMethod equal to cls기록종류.추가 means the caller expects
    ''' a new row. b상품명비교 switches the lookup from code to name and copies the found row's code and
    ''' details into 상품, which is ByRef, so the caller sees them. b오류표시 controls the duplicate
    ''' message, b단가갱신 is passed to the update field list and also gates the purchase price record,
    ''' and b기초재고기록 controls the opening stock writes. The method returns False on a shown duplicate
    ''' or when a later write fails.
    ''' </summary>
    Public Function write상품마스터레코드(ByRef 상품 As cls상품마스터, ByVal strMethod As String, Optional ByVal b기초재고기록 As Boolean = True, Optional ByVal b상품명비교 As Boolean = False, Optional ByVal b오류표시 As Boolean = True, Optional ByVal b단가갱신 As Boolean = True) As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcDataReader As OdbcDataReader
        Dim strSql As String
        Dim str상품필드들 As String
        Dim str등록일자 As String
        Dim str수정일자 As String
        Dim str값들 As String
        Dim str검색값 As String
        Dim bNewRecord As Boolean

        write상품마스터레코드 = True
        Try
            '단위, 창고가 비면 default로 1을 입력한다.
            check필드값()

            setodbcCmd(odbcCmd, odbcDataReader)

            With g_작업환경.m_cls상품마스터_필드정보
                ' Code lookup is the default. Name lookup needs the name column to be mapped,
                ' otherwise the method returns False without writing anything.
                If b상품명비교 = False Then
                    strSql = "select * from " & TBLNAME_상품마스터 & _
                                    " where " & .상품코드 & "=?"
                    str검색값 = 상품.상품코드
                Else
                    If .상품명 = "" Then
                        write상품마스터레코드 = False
                        ' Exit Try jumps past End Try, so resetodbcCmd at the end of the method
                        ' still runs.
                        Exit Try
                    End If
                    strSql = "select * from " & TBLNAME_상품마스터 & _
                                    " where " & .상품명 & "=?"
                    str검색값 = 상품.상품명
                End If
                odbcCmd.CommandText = strSql
                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("@검색값", If(str검색값, ""))
                odbcDataReader = odbcCmd.ExecuteReader
                bNewRecord = True
                ' HasRows alone decides whether the row already exists. In name mode only the
                ' first matching row is read, so when several rows share a name, the first row's
                ' code is used.
                If odbcDataReader.HasRows Then
                    bNewRecord = False
                    If b상품명비교 = True Then
                        '동일 품명에 해당하는 값읽어옴
                        odbcDataReader.Read()
                        상품.상품코드 = cls공통.checknull(odbcDataReader.Item(.상품코드), "S")
                        ' Optional columns are copied only when mapped. They overwrite the values
                        ' in 상품, so a later update targets the existing row's code.
                        If .상품제조사 <> "" Then 상품.상품제조사 = cls공통.checknull(odbcDataReader.Item(.상품제조사), "S")
                        If .상품모델명 <> "" Then 상품.상품모델명 = cls공통.checknull(odbcDataReader.Item(.상품모델명), "S")
                        If .상품규격 <> "" Then 상품.상품규격 = cls공통.checknull(odbcDataReader.Item(.상품규격), "S")
                        If .상품단위 <> "" Then 상품.상품단위 = cls공통.checknull(odbcDataReader.Item(.상품단위), "S")
                    End If
                End If
                ' The reader is closed before the same command runs its next statement.
                odbcDataReader.Close()
            End With

            ' Handles adding a row that already exists. In name mode, or when b오류표시 is False, the
            ' method leaves with its current True result and writes nothing. Only code mode with
            ' b오류표시 set shows the message and returns False.
            If strMethod = cls기록종류.추가 And bNewRecord = False Then
                If b상품명비교 Then Exit Try
                If b오류표시 Then
                    strSql = "같은 품번 또는 품명이 이미 존해합니다." & vbCrLf + vbCrLf _
                    & "품번 [" & 상품.상품코드 & "]" & vbCrLf _
                    & "품명 [" & 상품.상품명 & "]" & vbCrLf + vbCrLf
                    If b상품명비교 Then
                        strSql = strSql & "품명"
                    Else
                        strSql = strSql & "품번"
                    End If
                    strSql = strSql & "을 확인하여 주십시오."
                    MsgBox(strSql, MsgBoxStyle.Critical)
                    write상품마스터레코드 = False
                    Exit Try
                Else
                    write상품마스터레코드 = True
                    Exit Try
                End If
            End If
            ' An empty discard flag defaults to "N" before the field lists are built, so both
            ' insert and update store a value.
            If 상품.상품폐기여부 = "" Then 상품.상품폐기여부 = "N"

            ' The registrant and the time are set on 상품 before get상품마스터필드 runs, so the generated
            ' column and value lists include them.
            If bNewRecord = True Then
                상품.상품등록자 = g_str직원아이디
                상품.상품등록일자 = Now()
                ' The "u" format gives year-month-day hour:minute:second followed by Z. Removing
                ' the Z and wrapping the text in DATE_QT turns it into a quoted date literal.
                str등록일자 = DATE_QT & 상품.상품등록일자.ToString("u").Replace("Z", "") & DATE_QT
                strSql = ""
                ' Returns the column list, and str값들 carries the matching VALUES text. An empty
                ' list ends the method with True and nothing inserted.
                str상품필드들 = get상품마스터필드(상품, str값들)
                If str상품필드들 = "" Then Exit Try

                ' The values are embedded in the SQL text, so the insert uses no parameters, which
                ' is why Parameters is only cleared.
                strSql = "insert into " & TBLNAME_상품마스터 & " (" & str상품필드들 & ")" & _
                           " values (" & str값들 & ")"
                odbcCmd.CommandText = strSql
                odbcCmd.Parameters.Clear()
            Else
                상품.상품최종수정자 = g_str직원아이디
                상품.상품최종수정일자 = Now()
                str수정일자 = DATE_QT & 상품.상품최종수정일자.ToString("u").Replace("Z", "") & DATE_QT
                ' Which columns go into SET depends on b단가갱신.
                str상품필드들 = get상품마스터갱신필드(상품, b단가갱신)
                If str상품필드들 = "" Then Exit Try

                ' The key is 상품.상품코드. In name mode that is the code copied from the row that was
                ' found.
                strSql = "update " & TBLNAME_상품마스터 & " set " & _
                                str상품필드들 & _
                                " where " & g_작업환경.m_cls상품마스터_필드정보.상품코드 & "=?"
                odbcCmd.CommandText = strSql
                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("@상품코드", If(상품.상품코드, ""))
            End If
            ' Executes either the insert or the update built above.
            odbcCmd.ExecuteNonQuery()

            ' After an insert, the row is queried by code to load its generated key into 상품.ID.
            If bNewRecord = True Then
                ' With a separate product database, the key comes from the mapped SEQ column.
                ' Otherwise the fixed column names ID and 상품코드 are used.
                If g_작업환경.DB분리여부_상품마스터 Then
                    With g_작업환경.m_cls상품마스터_필드정보
                        ' When SEQ is unmapped, 상품.ID keeps its previous value.
                        If .SEQ <> "" Then
                            odbcCmd.CommandText = "select " & .SEQ & " from " & TBLNAME_상품마스터 _
                                                      & " where " & .상품코드 & "=?"
                            odbcCmd.Parameters.Clear()
                            odbcCmd.Parameters.AddWithValue("@상품코드", If(상품.상품코드, ""))

                            odbcDataReader = odbcCmd.ExecuteReader
                            If odbcDataReader.HasRows Then
                                odbcDataReader.Read()
                                상품.ID = CInt(cls공통.checknull(odbcDataReader.Item(.SEQ), "N"))
                            End If
                            odbcDataReader.Close()
                        End If
                    End With
                Else
                    odbcCmd.CommandText = "select ID from " & TBLNAME_상품마스터 & " where 상품코드=?"
                    odbcCmd.Parameters.Clear()
                    odbcCmd.Parameters.AddWithValue("@상품코드", If(상품.상품코드, ""))
                    odbcDataReader = odbcCmd.ExecuteReader
                    ' If no row is found, ID is left as it was.
                    If odbcDataReader.HasRows Then
                        odbcDataReader.Read()
                        상품.ID = CInt(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("ID")), "N"))
                    End If
                    odbcDataReader.Close()
                End If
            End If

            '매입단가변동기록여부가 true이면 cls상품매입가격에 값을 쓴다.
            If g_작업환경.b매입단가_변경가능여부 And b단가갱신 Then
                ' The price record is written only when purchase price changes are allowed and
                ' b단가갱신 is True. Its result becomes this method's result.
                Dim cls상품매입가격 As New cls상품매입가격("")
                With cls상품매입가격
                    .상품코드 = 상품.상품코드
                    .매입가격 = 상품.매입가격
                    .매입가격세액포함 = 상품.매입가격세액포함여부
                    write상품마스터레코드 = .write레코드()
                    ' A False result stops the method here, before any opening stock is written.
                    If write상품마스터레코드 = False Then Exit Try
                End With
            End If

            ' Writes six opening stock entries, one per voucher kind, each with the same product,
            ' warehouse and unit price but its own quantity. The first failure stops the sequence,
            ' and entries already written are not undone here.
            If (b기초재고기록 = True) Then
                Dim cls매입매출장 As New cls매입매출장("")
                With 상품
                    cls매입매출장.상품코드 = .상품코드
                    cls매입매출장.창고번호 = .창고번호
                    cls매입매출장.단가 = .기초매입가격
                    If .매입가격세액포함여부 = "Y" Then
                        ' Removes VAT from a tax-inclusive price. With d부가세율 = 10 and 기초매입가격 =
                        ' 11000, the price is 11000 / (110 / 100) = 10000, which round_internal
                        ' then rounds.
                        cls매입매출장.단가 = cls작업환경.round_internal(cls매입매출장.단가 / ((g_작업환경.d부가세율 + 100) / 100))
                    End If
                    cls매입매출장.수량 = .상품기초재고
                    write상품마스터레코드 = cls매입매출장.write기초재고(cls전표종류.매입)
                    If write상품마스터레코드 = False Then Exit Try

                    ' The same cls매입매출장 instance is reused, so only 수량 and the voucher kind change
                    ' between calls.
                    cls매입매출장.수량 = .AS상품기초재고
                    write상품마스터레코드 = cls매입매출장.write기초재고(cls전표종류.AS입고)
                    If write상품마스터레코드 = False Then Exit Try

                    cls매입매출장.수량 = .데모상품기초재고
                    write상품마스터레코드 = cls매입매출장.write기초재고(cls전표종류.데모수탁)
                    If write상품마스터레코드 = False Then Exit Try

                    cls매입매출장.수량 = .수탁상품기초재고
                    write상품마스터레코드 = cls매입매출장.write기초재고(cls전표종류.판매수탁)
                    If write상품마스터레코드 = False Then Exit Try

                    cls매입매출장.수량 = .데모상품출고기초수량
                    write상품마스터레코드 = cls매입매출장.write기초재고(cls전표종류.데모위탁)
                    If write상품마스터레코드 = False Then Exit Try

                    cls매입매출장.수량 = .위탁상품출고기초수량
                    write상품마스터레코드 = cls매입매출장.write기초재고(cls전표종류.판매위탁)
                    If write상품마스터레코드 = False Then Exit Try
                End With
            End If
        Catch e As Exception
            ' Any exception, including one from a called write, marks the result False, releases
            ' the command and rethrows the wrapped exception.
            write상품마스터레코드 = False
            resetodbcCmd(odbcCmd, odbcDataReader)
            Throw New Exception(e.ToString)
        End Try

        ' Also runs after every Exit Try, so the command is released on every path that returns
        ' normally.
        resetodbcCmd(odbcCmd, odbcDataReader)
    End Function

    ''' <summary>
    ''' Builds a comma-separated SELECT list with one entry per logical field in a fixed order. A
    ''' mapped column is written as strPrefix plus its physical name, with "AS logical name" added
    ''' only when the two names differ. An unmapped field becomes a constant '' or 0 under its
    ''' logical alias, so the result set always has the same column names. For example, with prefix
    ''' "A." and 상품코드 mapped to CODE, the entry is " A.CODE AS 상품코드". On an exception it shows the
    ''' error and returns "".
    ''' </summary>
    Private Function getSelectionFields상품마스터(ByVal strPrefix As String) As String
        Try
            Dim fields As cls상품마스터_필드정보
            fields = g_작업환경.m_cls상품마스터_필드정보
            getSelectionFields상품마스터 = ""

            ' The result is still "" here, so no comma comes before the first column. Each later
            ' check is reached with text already present, so a comma separates every pair of
            ' entries.
            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If

            If fields.상품분류코드 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품분류코드
                If fields.상품분류코드 <> "상품분류코드" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품분류코드"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품분류코드"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품코드 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품코드
                If fields.상품코드 <> "상품코드" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품코드"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품코드"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품제조사 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품제조사
                If fields.상품제조사 <> "상품제조사" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품제조사"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품제조사"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품모델명 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품모델명
                If fields.상품모델명 <> "상품모델명" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품모델명"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품모델명"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품명 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품명
                If fields.상품명 <> "상품명" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품명"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품명"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품규격 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품규격
                If fields.상품규격 <> "상품규격" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품규격"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품규격"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품단위 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품단위
                If fields.상품단위 <> "상품단위" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품단위"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품단위"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품설명 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품설명
                If fields.상품설명 <> "상품설명" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품설명"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품설명"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품검색키워드 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품검색키워드
                If fields.상품검색키워드 <> "상품검색키워드" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품검색키워드"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품검색키워드"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품도매출가격 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품도매출가격
                If fields.상품도매출가격 <> "상품도매출가격" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품도매출가격"
                End If
            Else
                ' This constant uses an implicit alias with no AS keyword. The other constants use
                ' AS.
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " 0 상품도매출가격"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품소매출가격 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품소매출가격
                If fields.상품소매출가격 <> "상품소매출가격" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품소매출가격"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " 0 as 상품소매출가격"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품참고링크 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품참고링크
                If fields.상품참고링크 <> "상품참고링크" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품참고링크"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " ''as 상품참고링크"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품제조사상품링크 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품제조사상품링크
                If fields.상품제조사상품링크 <> "상품제조사상품링크" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품제조사상품링크"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품제조사상품링크"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품제조사링크 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품제조사링크
                If fields.상품제조사링크 <> "상품제조사링크" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품제조사링크"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품제조사링크"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품매출계정코드 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품매출계정코드
                If fields.상품매출계정코드 <> "상품매출계정코드" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품매출계정코드"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품매출계정코드"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품카드부가율 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품카드부가율
                If fields.상품카드부가율 <> "상품카드부가율" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품카드부가율"
                End If
            Else
                ' Unmapped numeric fields get 0 rather than '', so readers can treat them as
                ' numbers.
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " 0 as 상품카드부가율"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품등록자 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품등록자
                If fields.상품등록자 <> "상품등록자" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품등록자"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품등록자"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품등록일자 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품등록일자
                If fields.상품등록일자 <> "상품등록일자" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품등록일자"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품등록일자"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품최종수정자 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품최종수정자
                If fields.상품최종수정자 <> "상품최종수정자" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품최종수정자"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품최종수정자"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품최종수정일자 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품최종수정일자
                If fields.상품최종수정일자 <> "상품최종수정일자" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품최종수정일자"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품최종수정일자"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품단종여부 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품단종여부
                If fields.상품단종여부 <> "상품단종여부" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품단종여부"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품단종여부"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품단종일자 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품단종일자
                If fields.상품단종일자 <> "상품단종일자" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품단종일자"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품단종일자"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품단종자 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품단종자
                If fields.상품단종자 <> "상품단종자" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품단종자"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품단종자"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품폐기여부 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품폐기여부
                If fields.상품폐기여부 <> "상품폐기여부" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품폐기여부"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품폐기여부"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            If fields.상품최대주문허용수량 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.상품최대주문허용수량
                If fields.상품최대주문허용수량 <> "상품최대주문허용수량" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품최대주문허용수량"
                End If
            Else
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " 0 as 상품최대주문허용수량"
            End If

            If getSelectionFields상품마스터 <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
            End If
            ' SEQ is always exposed under the alias ID, so readers can look the key up by the name
            ' ID whatever the physical column is called.
            If fields.SEQ <> "" Then
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & fields.SEQ
                If fields.SEQ <> "ID" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS ID"
                End If
            Else
                ' Without a SEQ mapping, ID comes back as an empty string rather than a number.
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as ID"
            End If

        Catch ex As Exception
            ' Callers receive "" and must treat it as a failure to build the list.
            getSelectionFields상품마스터 = ""
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    ''' <summary>
    ''' Sets the shared bCmdCancel2 flag, then asks the load command to cancel if one has been
    ''' assigned. The Nothing check lets this be called when no load has started.
    ''' </summary>
    Public Sub stopLoadSpread상품마스터()
        bCmdCancel2 = True
        If Not _loadCommand Is Nothing Then _loadCommand.Cancel()
    End Sub
End Class
