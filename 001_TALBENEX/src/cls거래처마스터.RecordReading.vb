' Loads one customer master record into the current object, either by customer code
' (get레코드_internal) or by business number (read레코드by사업자번호). Both methods follow the same sequence.
' They reset the fields with initData and build an ODBC select whose column list depends on
' g_작업환경.DB분리여부_거래처마스터. They copy the first matching row into the properties and close the reader.
' They then load the opening balance, the credit balance and the credit limit for the found
' customer code. Command and reader are prepared by DatabaseManager.setodbcCmd and must be
' released with resetodbcCmd on every exit path.
Imports System.Data.odbc

Partial Public Class cls거래처마스터



    ''' <summary>
    ''' Returns True even when no row matches the code: the fields keep their initData values and
    ''' only the three follow-up loads can turn the result to False. Any exception is rethrown as a
    ''' new Exception that carries only the original message, so callers lose the original exception
    ''' type and stack trace.
    ''' </summary>
    Private Function get레코드_internal(ByRef g_odbcConnection As System.Data.odbc.OdbcConnection, ByRef g_odbcTrans As System.Data.odbc.OdbcTransaction, ByVal str거래처코드 As String) As Boolean
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim Reader As System.Data.Odbc.OdbcDataReader
        Dim sql As String
        Dim wherecause As String
        get레코드_internal = True
        Try

            ' The requested code is stored before initData runs, so callers can see which code was
            ' asked for.
            If (Me.거래처코드 <> str거래처코드) Then
                Me.거래처코드 = str거래처코드
            End If
            Me.initData()    '이필드 들이 초기화 되지 않은채 저장되면 데이타 손상 위험.
            ' From here on cmd and Reader are live, so every exit path below must reach
            ' resetodbcCmd, either in the Catch block or after End Try.
            Call DatabaseManager.setodbcCmd(cmd, Reader)

            ' In split mode, both the select list and the key column name come from the field-info
            ' object. The fixed column name 거래처코드 is used only when the table is not split.
            If g_작업환경.DB분리여부_거래처마스터 Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    sql = .getSelectFields거래처마스터("")
                    sql = "select " & sql & " from " & TBLNAME_거래처마스터 & " where " & wherecause & .거래처코드 & "=?"
                End With
            Else
                sql = "select * from " & TBLNAME_거래처마스터 & " where 거래처코드=?"
            End If
            cmd.CommandText = sql
            cmd.Parameters.Clear()
            ' The code is bound as a parameter rather than concatenated into the SQL text. The
            ' single ? placeholder is filled positionally by ODBC.
            cmd.Parameters.AddWithValue("@거래처코드", str거래처코드)
            Reader = cmd.ExecuteReader
            ' Only the first row is read. If the code matches several rows, the rest are ignored.
            If (Reader.HasRows) Then
                Reader.Read()
                Me.ID = CType(cls공통.checknull(Reader("id"), "S"), Integer)

                Me.거래처구분 = cls공통.checknull(Reader("거래처구분"), "S")
                Me.거래처코드 = cls공통.checknull(Reader("거래처코드"), "S")
                Me.거래처명 = cls공통.checknull(Reader("거래처명"), "S")
                Me.주민등록번호 = cls공통.checknull(Reader("주민등록번호"), "S")
                Me.전화 = cls공통.checknull(Reader("전화"), "S")
                Me.긴급전화 = cls공통.checknull(Reader("긴급전화"), "S")
                Me.팩스 = cls공통.checknull(Reader("팩스"), "S")
                Me.우편번호 = cls공통.checknull(Reader("우편번호"), "S")
                Me.주소 = cls공통.checknull(Reader("주소"), "S")
                Me.상가명_동 = cls공통.checknull(Reader("상가명_동"), "S")
                Me.전자우편 = cls공통.checknull(Reader("전자우편"), "S")
                Me.사용자아이디 = cls공통.checknull(Reader("사용자아이디"), "S")
                Me.사용자암호 = cls공통.checknull(Reader("사용자암호"), "S")
                Me.암호힌트1 = cls공통.checknull(Reader("암호힌트1"), "S")
                Me.암호힌트2 = cls공통.checknull(Reader("암호힌트2"), "S")
                Me.메일수신여부 = cls공통.checknull(Reader("메일수신여부"), "S")
                Me.적립포인트 = cls공통.checknull(Reader("적립포인트"), "N")
                Me.고객등급 = cls공통.checknull(Reader("고객등급"), "S")
                Dim 날자문자 As String
                Dim 비교일자 As Date
                날자문자 = cls공통.checknull(Reader("고객등급유효시작일자"), "S")
                ' A parsed date whose year is 1 is DateTime.MinValue, the value an unset Date
                ' produces. It is treated like an empty column and stored as Nothing. For example,
                ' a column holding a year-1 date becomes Nothing, while a column holding a real
                ' date in 2020 is kept. The same three-way rule is repeated for the end date and
                ' the withdrawal date.
                If 날자문자 <> "" Then
                    비교일자 = DateTime.Parse(날자문자)
                    If 비교일자.Year <> 1 Then
                        Me.고객등급유효시작일자 = DateTime.Parse(날자문자)
                    Else
                        Me.고객등급유효시작일자 = Nothing
                    End If
                Else
                    Me.고객등급유효시작일자 = Nothing
                End If
                날자문자 = cls공통.checknull(Reader("고객등급유효종료일자"), "S")
                If 날자문자 <> "" Then
                    비교일자 = DateTime.Parse(날자문자)
                    If 비교일자.Year <> 1 Then
                        Me.고객등급유효종료일자 = DateTime.Parse(날자문자)
                    Else
                        Me.고객등급유효종료일자 = Nothing
                    End If
                Else
                    Me.고객등급유효종료일자 = Nothing
                End If
                Me.상태 = cls공통.checknull(Reader("상태"), "S")

                날자문자 = cls공통.checknull(Reader("탈퇴일자"), "S")
                If 날자문자 <> "" Then
                    비교일자 = DateTime.Parse(날자문자)
                    If 비교일자.Year <> 1 Then
                        Me.탈퇴일자 = DateTime.Parse(날자문자)
                    Else
                        Me.탈퇴일자 = Nothing
                    End If
                Else
                    Me.탈퇴일자 = Nothing
                End If


                Me.상호 = cls공통.checknull(Reader("상호"), "S")
                ' The stored business number is passed through cls공통.get사업자번호 here. read레코드by사업자번호
                ' stores the raw column value instead.
                Me.사업자번호 = cls공통.get사업자번호(cls공통.checknull(Reader("사업자번호"), "S"))
                Me.대표자명 = cls공통.checknull(Reader("대표자명"), "S")
                Me.대표자내선번호 = cls공통.checknull(Reader("대표자내선번호"), "S")
                Me.대표자긴급전화 = cls공통.checknull(Reader("대표자긴급전화"), "S")
                Me.대표자전자우편 = cls공통.checknull(Reader("대표자전자우편"), "S")
                Me.사업장우편번호 = cls공통.checknull(Reader("사업장우편번호"), "S")
                Me.사업장주소 = cls공통.checknull(Reader("사업장주소"), "S")
                Me.사업장상가명_동 = cls공통.checknull(Reader("사업장상가명_동"), "S")
                Me.업태 = cls공통.checknull(Reader("업태"), "S")
                Me.업종 = cls공통.checknull(Reader("업종"), "S")

                Me.담당자명 = cls공통.checknull(Reader("담당자명"), "S")
                Me.담당자내선번호 = cls공통.checknull(Reader("담당자내선번호"), "S")
                Me.담당자긴급전화 = cls공통.checknull(Reader("담당자긴급전화"), "S")
                Me.담당자전자우편 = cls공통.checknull(Reader("담당자전자우편"), "S")

                Me.주거래품목 = cls공통.checknull(Reader("주거래품목"), "S")
                Me.상품dc율 = cls공통.checknull(Reader("상품DC율"), "D")
                Me.홈페이지 = cls공통.checknull(Reader("홈페이지"), "S")
                Me.비고 = cls공통.checknull(Reader("비고"), "S")

                날자문자 = cls공통.checknull(Reader("등록일자"), "S")
                ' The registration and last-modified pairs are assigned only when the date column
                ' is non-empty. Otherwise both the date and the user name keep whatever initData
                ' set.
                If 날자문자 <> "" Then
                    Me.등록일자 = DateTime.Parse(날자문자)
                    Me.등록자 = cls공통.checknull(Reader("등록자"), "S")
                End If
                날자문자 = cls공통.checknull(Reader("최종수정일자"), "S")
                If 날자문자 <> "" Then
                    Me.최종수정일자 = DateTime.Parse(날자문자)
                    Me.최종수정자 = cls공통.checknull(Reader("최종수정자"), "S")
                End If

                Me.폐기여부 = cls공통.checknull(Reader("폐기여부"), "S")

                Me.고객담당자 = cls공통.checknull(Reader("고객담당자"), "S")
                ' 상호 and 거래처명 fill each other when exactly one is blank after trimming. For
                ' example, 상호 = "" and 거래처명 = "A상회" gives 상호 = "A상회". When both are blank, or both
                ' are filled, they are left unchanged.
                If Trim(Me.상호) = "" And Trim(Me.거래처명) <> "" Then
                    Me.상호 = Me.거래처명
                End If
                If (Trim(Me.상호) <> "" And Trim(Me.거래처명) = "") Then
                    Me.거래처명 = Me.상호
                End If

            End If

            ' The reader is closed before the follow-up loads run. Those loads go through their
            ' own objects and do not use this reader.
            Reader.Close()


            '기초잔액을 가져온다.
            기초잔액.거래처코드 = str거래처코드
            ' The opening balance, credit balance and credit limit are loaded for the requested
            ' code even when no master row was found. A failure in either of the first two sets
            ' the result to False. Exit Try then skips the remaining loads but still reaches
            ' resetodbcCmd after End Try.
            If 기초잔액.get기초잔액() = False Then
                get레코드_internal = False
                Exit Try
            End If

            If 외상잔액.get거래처외상잔액(str거래처코드) = False Then
                get레코드_internal = False
                Exit Try
            End If

            With 여신한도
                .거래처코드 = str거래처코드
                ' The credit-limit record supplies 고객담당자 only when the field-info object gives no
                ' column name for it. In that case the value read from the master row is replaced.
                If 여신한도.read레코드() Then
                    If g_작업환경.m_cls거래처마스터_필드정보.고객담당자 = "" Then
                        Me.고객담당자 = .고객담당자
                    End If
                End If
            End With

        Catch e As Exception
            ' Resources are released here because Throw leaves the method before the cleanup call
            ' after End Try.
            get레코드_internal = False
            Call DatabaseManager.resetodbcCmd(cmd, Reader)
            Throw (New Exception(e.Message))
        End Try

        ' This cleanup runs on the normal path and after Exit Try. The exception path has already
        ' released the resources in the Catch block.
        Call DatabaseManager.resetodbcCmd(cmd, Reader)

    End Function

    ''' <summary>
    ''' Looks up a customer by the business number currently held in Me.사업자번호 and refills the object
    ''' from the first matching row. It returns False when the query pre-check fails, when split
    ''' mode has no business-number column, or when a balance load fails. It returns True with reset
    ''' fields when no row matches. Unlike get레코드_internal, the follow-up loads use the customer
    ''' code taken from the found row.
    ''' </summary>
    Function read레코드by사업자번호() As Boolean
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim Reader As System.Data.Odbc.OdbcDataReader
        Dim sql As String
        Dim wherecause As String
        read레코드by사업자번호 = True

        Dim temp사업자번호 As String
        ' The search key is copied before initData runs, so the value the caller set survives the
        ' field reset and can still be bound as the parameter.
        temp사업자번호 = Me.사업자번호
        Try

            ' This check runs before setodbcCmd. Returning here directly therefore needs no
            ' resetodbcCmd.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("DB 서버에 연결을 시도하였으나 실패하였습니다." & vbCrLf & "네트웍에 문제가 발생되었거나 DB서버가 응답이 없을 수 있습니다." & vbCrLf & "네트웍에 문제가 없는지 점검하신 후 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
                Return False
            End If

            initData()
            Call DatabaseManager.setodbcCmd(cmd, Reader)
            If g_작업환경.DB분리여부_거래처마스터 Then
                sql = g_작업환경.m_cls거래처마스터_필드정보.getSelectFields거래처마스터("")
                With g_작업환경.m_cls거래처마스터_필드정보
                    ' With no mapped business-number column, no query can be built. Exit Try
                    ' leaves with False and still reaches the cleanup after End Try.
                    If (.사업자번호 = "") Then read레코드by사업자번호 = False : Exit Try
                    sql = "select " & sql & " from " & TBLNAME_거래처마스터 & " where " & wherecause & .사업자번호 & "=?"
                End With
            Else
                sql = "select * from " & TBLNAME_거래처마스터 & " where 사업자번호=?"
            End If
            cmd.CommandText = sql
            cmd.Parameters.Clear()
            ' The parameter is the saved key, not Me.사업자번호, which initData may already have
            ' changed.
            cmd.Parameters.AddWithValue("@사업자번호", temp사업자번호)
            Reader = cmd.ExecuteReader

            If (Reader.HasRows) Then
                Reader.Read()

                Me.ID = CType(cls공통.checknull(Reader("id"), "S"), Integer)
                Me.거래처구분 = cls공통.checknull(Reader("거래처구분"), "S")
                Me.거래처코드 = cls공통.checknull(Reader("거래처코드"), "S")
                Me.거래처명 = cls공통.checknull(Reader("거래처명"), "S")
                Me.주민등록번호 = cls공통.checknull(Reader("주민등록번호"), "S")
                Me.전화 = cls공통.checknull(Reader("전화"), "S")
                Me.긴급전화 = cls공통.checknull(Reader("긴급전화"), "S")
                Me.팩스 = cls공통.checknull(Reader("팩스"), "S")
                Me.우편번호 = cls공통.checknull(Reader("우편번호"), "S")
                Me.주소 = cls공통.checknull(Reader("주소"), "S")
                Me.상가명_동 = cls공통.checknull(Reader("상가명_동"), "S")
                Me.전자우편 = cls공통.checknull(Reader("전자우편"), "S")
                Me.사용자아이디 = cls공통.checknull(Reader("사용자아이디"), "S")
                Me.사용자암호 = cls공통.checknull(Reader("사용자암호"), "S")
                Me.암호힌트1 = cls공통.checknull(Reader("암호힌트1"), "S")
                Me.암호힌트2 = cls공통.checknull(Reader("암호힌트2"), "S")
                Me.메일수신여부 = cls공통.checknull(Reader("메일수신여부"), "S")
                Me.적립포인트 = cls공통.checknull(Reader("적립포인트"), "N")
                Me.고객등급 = cls공통.checknull(Reader("고객등급"), "S")
                Dim 날자문자 As String
                Dim 비교일자 As Date
                날자문자 = cls공통.checknull(Reader("고객등급유효시작일자"), "S")
                If 날자문자 <> "" Then
                    비교일자 = DateTime.Parse(날자문자)
                    If 비교일자.Year <> 1 Then
                        Me.고객등급유효시작일자 = DateTime.Parse(날자문자)
                    Else
                        Me.고객등급유효시작일자 = Nothing
                    End If
                Else
                    Me.고객등급유효시작일자 = Nothing
                End If
                날자문자 = cls공통.checknull(Reader("고객등급유효종료일자"), "S")
                If 날자문자 <> "" Then
                    비교일자 = DateTime.Parse(날자문자)
                    If 비교일자.Year <> 1 Then
                        Me.고객등급유효종료일자 = DateTime.Parse(날자문자)
                    Else
                        Me.고객등급유효종료일자 = Nothing
                    End If
                Else
                    Me.고객등급유효종료일자 = Nothing
                End If
                Me.상태 = cls공통.checknull(Reader("상태"), "S")

                날자문자 = cls공통.checknull(Reader("탈퇴일자"), "S")
                If 날자문자 <> "" Then
                    비교일자 = DateTime.Parse(날자문자)
                    If 비교일자.Year <> 1 Then
                        Me.탈퇴일자 = DateTime.Parse(날자문자)
                    Else
                        Me.탈퇴일자 = Nothing
                    End If
                Else
                    Me.탈퇴일자 = Nothing
                End If

                Me.상호 = cls공통.checknull(Reader("상호"), "S")
                ' The business number is stored exactly as read, without the get사업자번호 conversion
                ' used in get레코드_internal.
                Me.사업자번호 = cls공통.checknull(Reader("사업자번호"), "S")
                Me.대표자명 = cls공통.checknull(Reader("대표자명"), "S")
                Me.대표자내선번호 = cls공통.checknull(Reader("대표자내선번호"), "S")
                Me.대표자긴급전화 = cls공통.checknull(Reader("대표자긴급전화"), "S")
                Me.대표자전자우편 = cls공통.checknull(Reader("대표자전자우편"), "S")
                Me.사업장우편번호 = cls공통.checknull(Reader("사업장우편번호"), "S")
                Me.사업장주소 = cls공통.checknull(Reader("사업장주소"), "S")
                Me.사업장상가명_동 = cls공통.checknull(Reader("사업장상가명_동"), "S")
                Me.업태 = cls공통.checknull(Reader("업태"), "S")
                Me.업종 = cls공통.checknull(Reader("업종"), "S")

                Me.담당자명 = cls공통.checknull(Reader("담당자명"), "S")
                Me.담당자내선번호 = cls공통.checknull(Reader("담당자내선번호"), "S")
                Me.담당자긴급전화 = cls공통.checknull(Reader("담당자긴급전화"), "S")
                Me.담당자전자우편 = cls공통.checknull(Reader("담당자전자우편"), "S")

                Me.주거래품목 = cls공통.checknull(Reader("주거래품목"), "S")
                Me.상품dc율 = cls공통.checknull(Reader("상품DC율"), "D")
                Me.홈페이지 = cls공통.checknull(Reader("홈페이지"), "S")
                Me.비고 = cls공통.checknull(Reader("비고"), "S")

                날자문자 = cls공통.checknull(Reader("등록일자"), "S")
                If 날자문자 <> "" Then
                    Me.등록일자 = DateTime.Parse(날자문자)
                    Me.등록자 = cls공통.checknull(Reader("등록자"), "S")
                End If
                날자문자 = cls공통.checknull(Reader("최종수정일자"), "S")
                If 날자문자 <> "" Then
                    Me.최종수정일자 = DateTime.Parse(날자문자)
                    Me.최종수정자 = cls공통.checknull(Reader("최종수정자"), "S")
                End If

                Me.폐기여부 = cls공통.checknull(Reader("폐기여부"), "S")

                Me.고객담당자 = cls공통.checknull(Reader("고객담당자"), "S")
                If Trim(Me.상호) = "" And Trim(Me.거래처명) <> "" Then
                    Me.상호 = Me.거래처명
                End If
                If (Trim(Me.상호) <> "" And Trim(Me.거래처명) = "") Then
                    Me.거래처명 = Me.상호
                End If
            End If

            Reader.Close()


            '기초잔액을 가져온다.
            기초잔액.거래처코드 = Me.거래처코드
            ' Me.거래처코드 comes from the matched row. If nothing matched, it is whatever initData
            ' left, and the balances are loaded for that value.
            If 기초잔액.get기초잔액() = False Then
                read레코드by사업자번호 = False
                Exit Try
            End If

            If 외상잔액.get거래처외상잔액(Me.거래처코드) = False Then
                read레코드by사업자번호 = False
                Exit Try
            End If

            With 여신한도
                .거래처코드 = Me.거래처코드
                If .read레코드() Then
                    ' As in get레코드_internal, the credit-limit record's 고객담당자 replaces the master
                    ' value only when no 고객담당자 column is mapped.
                    If g_작업환경.m_cls거래처마스터_필드정보.고객담당자 = "" Then
                        Me.고객담당자 = .고객담당자
                    End If
                End If
            End With

        Catch e As Exception
            ' Same failure handling as get레코드_internal: release first, then rethrow a new
            ' Exception carrying only the original message.
            read레코드by사업자번호 = False
            Call DatabaseManager.resetodbcCmd(cmd, Reader)
            Throw (New Exception(e.Message))
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, Reader)

    End Function

End Class
