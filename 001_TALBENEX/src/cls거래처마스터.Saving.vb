' Saves one customer master record, choosing between insert and update by whether a matching row
' already exists. write거래처마스터레코드 looks the record up by its code, or by its name when the code is
' blank, then builds either an insert through getInsertFields거래처마스터 or an update whose SET clause
' comes from getUpdateFields거래처마스터. The update builder and add갱신값 share m_갱신값목록: each assignment
' appends its value to that list and emits a "?" marker, and the writer binds the list in that
' same order before adding the WHERE parameter. Column names come from g_작업환경.m_cls거래처마스터_필드정보,
' and in the update any column whose mapped name is blank is left out. After an insert the stored
' key is read back into the record's ID.
#Region "IMPORTS 부분"

Imports System.Collections.Generic
Imports System.Data.Odbc

#End Region

Partial Public Class cls거래처마스터

#Region "멤버변수 선언 부분"

    '개인
    '사업자

    '공통


#End Region

#Region "Shared 변수 선언 부분"
#End Region

#Region "Function 선언 부분"

#Region "거래처마스터 필수 입력"
    ''' <summary>
    ''' Values for the "?" markers of the SET clause, in the order the markers appear. It is filled
    ''' by getUpdateFields거래처마스터 and then read by write거래처마스터레코드, so the two must run one after the
    ''' other on the same instance.
    ''' </summary>
    Private m_갱신값목록 As New List(Of Object)

    ''' <summary>
    ''' Returns the placeholder so a call can sit inline in the string concatenation while the value
    ''' goes to the list. One call yields exactly one marker and one list entry, which keeps
    ''' positions matched for ODBC's positional parameters.
    ''' </summary>
    Private Function add갱신값(ByVal 값 As String) As String
        ' A Nothing value is stored as an empty string, so the bound parameter is never Nothing.
        m_갱신값목록.Add(If(값, ""))
        Return "?"
    End Function

    ''' <summary>
    ''' Builds the SET clause as comma-joined "column=?" pairs and leaves the matching values in
    ''' m_갱신값목록. If the mapped names are "A" and "B" and both are nonblank, the result is "A=?,B=?"
    ''' and the list holds the two record values in that order. The return variable starts as ""
    ''' inside the branch, so the comma test on each block adds a separator only after the first
    ''' pair.
    ''' </summary>
    Private Function getUpdateFields거래처마스터(ByVal 거래처 As cls거래처마스터) As String

        Try
            ' Cleared first so values from an earlier call never shift the placeholder positions
            ' of this one.
            m_갱신값목록.Clear()

            ' When this flag is not True, no pair is built, the function returns Nothing and the
            ' list stays empty.
            If g_작업환경.DB분리여부_거래처마스터 = True Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    getUpdateFields거래처마스터 = ""

                    ' Each block below follows the same pattern: skip the column if its mapped
                    ' name is blank, otherwise add a comma when something is already written, then
                    ' append the pair.
                    If .거래처구분 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .거래처구분 & "=" & add갱신값(거래처.거래처구분)
                    End If

                    If .거래처명 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .거래처명 & "=" & add갱신값(거래처.거래처명)
                    End If
                    If .주민등록번호 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .주민등록번호 & "=" & add갱신값(거래처.주민등록번호)
                    End If
                    If .전화 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .전화 & "=" & add갱신값(거래처.전화)
                    End If
                    If .긴급전화 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .긴급전화 & "=" & add갱신값(거래처.긴급전화)
                    End If
                    If .팩스 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .팩스 & "=" & add갱신값(거래처.팩스)
                    End If
                    If .우편번호 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .우편번호 & "=" & add갱신값(거래처.우편번호)
                    End If
                    If .주소 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .주소 & "=" & add갱신값(거래처.주소)
                    End If
                    If .상가명_동 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .상가명_동 & "=" & add갱신값(거래처.상가명_동)
                    End If
                    If .전자우편 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .전자우편 & "=" & add갱신값(거래처.전자우편)
                    End If
                    If .사용자아이디 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .사용자아이디 & "=" & add갱신값(거래처.사용자아이디)
                    End If
                    If .사용자암호 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .사용자암호 & "=" & add갱신값(거래처.사용자암호)
                    End If
                    If .암호힌트1 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .암호힌트1 & "=" & add갱신값(거래처.암호힌트1)
                    End If
                    If .암호힌트2 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .암호힌트2 & "=" & add갱신값(거래처.암호힌트2)
                    End If
                    If .메일수신여부 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .메일수신여부 & "=" & add갱신값(거래처.메일수신여부)
                    End If
                    If .적립포인트 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        ' The points value is concatenated into the SQL as text, not bound, so no
                        ' list entry is added here and the marker count stays in step with the
                        ' list.
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .적립포인트 & " = " & 거래처.적립포인트
                    End If
                    If .고객등급 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .고객등급 & "=" & add갱신값(거래처.고객등급)
                    End If
                    ' A Date left at its default has Year 1, so an unset date is skipped rather
                    ' than written. The value goes into the SQL as a quoted literal, not a
                    ' parameter.
                    If .고객등급유효시작일자 <> "" And 거래처.고객등급유효시작일자.Year <> 1 Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        If g_작업환경.DB종류 = "MYSQL" Then
                            getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .고객등급유효시작일자 & "=" & DatabaseManager.DATE_QT & 거래처.고객등급유효시작일자.ToShortDateString & DatabaseManager.DATE_QT
                        Else
                            ' ToString("u") gives the pattern "yyyy-MM-dd HH:mm:ssZ"; removing "Z"
                            ' leaves a plain date-time literal. The MYSQL branch uses
                            ' ToShortDateString instead, whose form follows the current culture.
                            getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .고객등급유효시작일자 & "=" & DatabaseManager.DATE_QT & 거래처.고객등급유효시작일자.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                        End If
                    End If

                    If .고객등급유효종료일자 <> "" And 거래처.고객등급유효종료일자.Year <> 1 Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        If g_작업환경.DB종류 = "MYSQL" Then
                            getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .고객등급유효종료일자 & "=" & DatabaseManager.DATE_QT & 거래처.고객등급유효종료일자.ToShortDateString & DatabaseManager.DATE_QT
                        Else
                            getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .고객등급유효종료일자 & "=" & DatabaseManager.DATE_QT & 거래처.고객등급유효종료일자.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                        End If
                    End If

                    If .상태 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .상태 & "=" & add갱신값(거래처.상태)
                    End If

                    If .탈퇴일자 <> "" And 거래처.탈퇴일자.Year <> 1 Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        If g_작업환경.DB종류 = "MYSQL" Then
                            getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .탈퇴일자 & "=" & DatabaseManager.DATE_QT & 거래처.탈퇴일자.ToShortDateString & DatabaseManager.DATE_QT
                        Else
                            getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .탈퇴일자 & "=" & DatabaseManager.DATE_QT & 거래처.탈퇴일자.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                        End If
                    End If

                    If .고객담당자 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .고객담당자 & "=" & add갱신값(거래처.고객담당자)
                    End If

                    If .폐기여부 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .폐기여부 & "=" & add갱신값(거래처.폐기여부)
                    End If

                    ' When the trade-name column maps to the same name as the customer-name
                    ' column, it is skipped so that column is not assigned twice in one SET
                    ' clause.
                    If .상호 <> "" And .상호 <> .거래처명 Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .상호 & "=" & add갱신값(거래처.상호)
                    End If

                    If .사업자번호 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .사업자번호 & "=" & add갱신값(거래처.사업자번호)
                    End If

                    ' Same duplicate-column guard as for the trade name: the business-site
                    ' postcode, address and building columns are left out when they map to the
                    ' same column as the personal ones.
                    If .사업장우편번호 <> "" And .사업장우편번호 <> .우편번호 Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .사업장우편번호 & "=" & add갱신값(거래처.사업장우편번호)
                    End If

                    If .사업장주소 <> "" And .사업장주소 <> .주소 Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .사업장주소 & "=" & add갱신값(거래처.사업장주소)
                    End If

                    If .사업장상가명_동 <> "" And .사업장상가명_동 <> .상가명_동 Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .사업장상가명_동 & "=" & add갱신값(거래처.사업장상가명_동)
                    End If

                    If .업태 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .업태 & "=" & add갱신값(거래처.업태)
                    End If

                    If .업종 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .업종 & "=" & add갱신값(거래처.업종)
                    End If

                    If .주거래품목 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .주거래품목 & "=" & add갱신값(거래처.주거래품목)
                    End If


                    If .상품dc율 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        ' Like the points value, the discount rate is written as literal text and
                        ' adds no list entry.
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .상품dc율 & "=" & 거래처.상품dc율
                    End If

                    If .홈페이지 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .홈페이지 & "=" & add갱신값(거래처.홈페이지)
                    End If

                    If .비고 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .비고 & "=" & add갱신값(거래처.비고)
                    End If


                    If .대표자명 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .대표자명 & "=" & add갱신값(거래처.대표자명)
                    End If
                    If .대표자내선번호 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .대표자내선번호 & "=" & add갱신값(거래처.대표자내선번호)
                    End If
                    If .대표자긴급전화 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .대표자긴급전화 & "=" & add갱신값(거래처.대표자긴급전화)
                    End If

                    If .대표자전자우편 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .대표자전자우편 & "=" & add갱신값(거래처.대표자전자우편)
                    End If

                    If .담당자명 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .담당자명 & "=" & add갱신값(거래처.담당자명)
                    End If

                    If .담당자내선번호 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .담당자내선번호 & "=" & add갱신값(거래처.담당자내선번호)
                    End If

                    If .담당자긴급전화 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .담당자긴급전화 & "=" & add갱신값(거래처.담당자긴급전화)
                    End If

                    If .담당자전자우편 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .담당자전자우편 & "=" & add갱신값(거래처.담당자전자우편)
                    End If

                    '********************************************
                    '최종수정일자 최종수정자
                    '********************************************
                    If .최종수정일자 <> "" And 거래처.최종수정일자.Year <> 1 Then
                        ' The caller sets this date to the current time before an update, so it is
                        ' normally included whenever its column is mapped.
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        If g_작업환경.DB종류 = "MYSQL" Then
                            getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .최종수정일자 & "=" & DatabaseManager.DATE_QT & 거래처.최종수정일자.ToShortDateString & DatabaseManager.DATE_QT
                        Else
                            getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .최종수정일자 & "=" & DatabaseManager.DATE_QT & 거래처.최종수정일자.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                        End If
                    End If

                    If .최종수정자 <> "" Then
                        If getUpdateFields거래처마스터 <> "" Then getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & ","
                        getUpdateFields거래처마스터 = getUpdateFields거래처마스터 & .최종수정자 & "=" & add갱신값(거래처.최종수정자)
                    End If

                    '********************************************
                End With
            End If
        Catch ex As Exception
            ' Errors are shown, not rethrown; the caller receives whatever part of the clause was
            ' built before the failure.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Function
#End Region

#End Region


#Region "거래처마스터 기본정보"
    ''' <summary>
    ''' Returns True when the record was written or an existing record was silently skipped, and
    ''' False when a duplicate add was reported or an error occurred. 거래처 is ByRef because its code,
    ''' audit fields, dates and ID are filled in here and seen by the caller.
    ''' </summary>
    Public Function write거래처마스터레코드(ByRef 거래처 As cls거래처마스터, ByVal strMethod As String, Optional ByVal b오류표시 As Boolean = True) As Boolean
        Dim cmd As OdbcCommand
        Dim drec As OdbcDataReader
        Dim blnInsert As Boolean = True
        Dim strIQstmt As String
        Dim strODBCQstmt As String

        Dim strFiledValues As String

        ' Starts as True so that every path not setting a result, including the silent duplicate
        ' skip, reports success.
        write거래처마스터레코드 = True   '초기값을 True로

        Try
            ' Runs the record's own field check before any SQL text or parameter is taken from it.
            Call 거래처.check필드값()

            ' cmd and drec are used right after this call, and both exit paths hand them to
            ' resetodbcCmd.
            Call setodbcCmd(cmd, drec)

            cmd.Parameters.Clear()
            With g_작업환경.m_cls거래처마스터_필드정보
                ' Existence lookup: only the key column is selected, since the query is needed
                ' just to see whether a row exists.
                strODBCQstmt = "select " & .거래처코드 & " from " & TBLNAME_거래처마스터
                ' A blank or whitespace code falls back to matching by name, with a Nothing name
                ' bound as "".
                If Trim(거래처.거래처코드) <> "" Then
                    strODBCQstmt = strODBCQstmt & " where " & .거래처코드 & "=?"
                    cmd.Parameters.AddWithValue("?", 거래처.거래처코드)
                Else
                    strODBCQstmt = strODBCQstmt & " where " & .거래처명 & "=?"
                    cmd.Parameters.AddWithValue("?", If(거래처.거래처명, ""))
                End If
            End With

            cmd.CommandText = strODBCQstmt
            drec = cmd.ExecuteReader
            ' Any row found turns the save into an update; otherwise it becomes an insert even
            ' when strMethod is not the add method.
            If drec.HasRows = True Then blnInsert = False
            drec.Close()

            ' In add mode an existing row is never overwritten. With b오류표시 the user is told and
            ' False is returned; without it the call quietly returns True having written nothing.
            If strMethod = DatabaseManager.cls기록종류.추가 And blnInsert = False Then
                If b오류표시 = True Then
                    MsgBox("알림글!" & vbCrLf & vbCrLf & _
                           "거래처코드를 중복하여 추가할 수 없습니다." & vbCrLf & _
                           "거래처정보를 수정하려면 거래처수정 작업을" & vbCrLf & _
                           "이용하십시오.", MsgBoxStyle.Information)
                    write거래처마스터레코드 = False
                Else
                    write거래처마스터레코드 = True
                End If

                ' Skips all writing and goes straight to release of the command and reader.
                GoTo CleanUp
            End If

            If blnInsert = True Then

                ' A new code is assigned only when none was given, so a caller-supplied code is
                ' kept as the new key.
                If Trim(거래처.거래처코드) = "" Then
                    거래처.거래처코드 = get신규거래처코드()
                End If

                거래처.등록자 = g_str직원아이디
                거래처.등록일자 = Date.Now

                '추가 취소 등의 필드 NULL 오류 방지
                거래처.탈퇴일자 = Date.Now

                With g_작업환경.m_cls거래처마스터_필드정보
                    ' strFiledValues is used as the VALUES list, so getInsertFields거래처마스터 must
                    ' fill it alongside the returned column list.
                    strIQstmt = getInsertFields거래처마스터("", 거래처, strFiledValues)
                    strODBCQstmt = "insert into " & TBLNAME_거래처마스터 & "(" & strIQstmt & ")" & _
                                                " values (" & strFiledValues & ")"
                End With
                ' The insert runs with no bound parameters, so the lookup's parameter is removed
                ' first.
                cmd.Parameters.Clear()
                cmd.CommandText = strODBCQstmt
            Else
                거래처.최종수정자 = g_str직원아이디
                거래처.최종수정일자 = Date.Now

                '추가 취소 등의 필드 NULL 오류 방지
                If 거래처.탈퇴일자.Year = 1 Then 거래처.탈퇴일자 = Date.Now
                ' Unset dates (Year 1) are replaced with the current time so each of these columns
                ' gets a value in the SET clause.
                If 거래처.고객등급유효시작일자.Year = 1 Then 거래처.고객등급유효시작일자 = Date.Now
                If 거래처.고객등급유효종료일자.Year = 1 Then 거래처.고객등급유효종료일자 = Date.Now

                cmd.Parameters.Clear()
                With g_작업환경.m_cls거래처마스터_필드정보
                    ' This call refills m_갱신값목록, so the loop below must come after it and before
                    ' the WHERE parameter is added.
                    strODBCQstmt = "update " & TBLNAME_거래처마스터 & " set " & getUpdateFields거래처마스터(거래처)
                    ' Values are bound in list order, matching the "?" markers in the SET clause
                    ' one for one.
                    For Each 갱신값 As Object In m_갱신값목록
                        cmd.Parameters.AddWithValue("?", 갱신값)
                    Next
                    ' The WHERE parameter is added last because its "?" is the last marker in the
                    ' statement; it uses the same code-or-name rule as the lookup.
                    If Trim(거래처.거래처코드) <> "" Then
                        strODBCQstmt = strODBCQstmt & " where " & .거래처코드 & "=?"
                        cmd.Parameters.AddWithValue("?", 거래처.거래처코드)
                    Else
                        strODBCQstmt = strODBCQstmt & " where " & .거래처명 & "=?"
                        cmd.Parameters.AddWithValue("?", If(거래처.거래처명, ""))
                    End If
                End With
                cmd.CommandText = strODBCQstmt
            End If

            ' Runs whichever statement was prepared; the same command object serves the lookup,
            ' the write and the ID read-back.
            Call cmd.ExecuteNonQuery()

            If blnInsert = True Then

                cmd.Parameters.Clear()
                With g_작업환경.m_cls거래처마스터_필드정보
                    ' Reads back the stored sequence column for the new row by its code, aliased
                    ' as ID.
                    If .SEQ <> "" Then
                        strODBCQstmt = "select " & .SEQ & " as ID from " & TBLNAME_거래처마스터
                    Else
                        ' Without a mapped sequence column the query still yields an ID column,
                        ' selecting a literal 0.
                        strODBCQstmt = "select ID=0  from " & TBLNAME_거래처마스터
                    End If

                    strODBCQstmt = strODBCQstmt & " where " & .거래처코드 & "=?"
                    cmd.Parameters.AddWithValue("?", If(거래처.거래처코드, ""))
                End With

                cmd.CommandText = strODBCQstmt
                drec = cmd.ExecuteReader

                ' Only the first row is used; if none is found, 거래처.ID keeps its earlier value.
                If drec.HasRows = True Then
                    drec.Read()
                    거래처.ID = CInt(cls공통.checknull(drec.GetValue(drec.GetOrdinal("ID")), "N"))
                Else
                    '처리없음
                End If
                drec.Close()

            Else
                '처리없음
            End If

        Catch ex As Exception
            ' On failure the result is set to False, the command and reader are released here, and
            ' a new exception carrying only the message is thrown, so CleanUp is not reached on
            ' this path.
            write거래처마스터레코드 = False
            Call resetodbcCmd(cmd, drec)
            Throw New Exception(ex.Message)
        End Try

' Reached on both the normal end and the duplicate-add skip; releases the command and reader
' through resetodbcCmd.
CleanUp:

        Call resetodbcCmd(cmd, drec)

    End Function
#End Region


End Class
