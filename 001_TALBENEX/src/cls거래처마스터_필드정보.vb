' Holds the active row of the 거래처마스터_필드정보 settings table. That row maps each standard
' customer-master field name to a column name in an external table located by DB명, DB소유자 and 테이블명.
' get사용레코드 reads the row whose 사용여부 is 'Y' into the public fields and composes the qualified
' external table name in str테이블명. getSelectFields거래처마스터 turns the shared instance
' g_작업환경.m_cls거래처마스터_필드정보 into a SELECT column list that renames each mapped column to its
' standard name and substitutes a default where none is mapped, so its result depends on get사용레코드
' having been run on that shared instance. loadSpread shows the settings row in a grid with one
' field per grid row, and update필드값 writes a single field back.
Imports System.Data.Odbc
Imports System.Data

Public Class cls거래처마스터_필드정보
    ''' <summary>
    ''' Most string fields hold the name of the column in the external table that supplies the field
    ''' of the same name. An empty string means no column is mapped, and getSelectFields거래처마스터 then
    ''' emits a constant in its place.
    ''' </summary>
    Public ID As Long
    Public 사용여부 As String
    ''' <summary>
    ''' DB명, DB소유자 and 테이블명 locate the external table rather than naming a column; get사용레코드 joins
    ''' them into str테이블명.
    ''' </summary>
    Public DB명 As String
    Public DB소유자 As String
    Public 테이블명 As String
    Public 거래처구분 As String
    Public 거래처구분명 As String
    Public 거래처코드 As String
    Public 거래처명 As String
    Public 주민등록번호 As String
    Public 전화 As String
    Public 긴급전화 As String
    Public 팩스 As String
    Public 우편번호 As String
    Public 주소 As String
    Public 상가명_동 As String
    Public 전자우편 As String
    Public 사용자아이디 As String
    Public 사용자암호 As String
    Public 암호힌트1 As String
    Public 암호힌트2 As String
    Public 메일수신여부 As String
    Public 적립포인트 As String
    Public 고객등급 As String
    Public 고객등급유효시작일자 As String
    Public 고객등급유효종료일자 As String
    Public 상태 As String
    Public 탈퇴일자 As String
    Public 고객담당자 As String
    Public 상호 As String
    Public 사업자번호 As String
    Public 대표자명 As String
    Public 대표자내선번호 As String
    Public 대표자긴급전화 As String
    Public 대표자전자우편 As String
    Public 사업장우편번호 As String
    Public 사업장주소 As String
    Public 사업장상가명_동 As String
    Public 업태 As String
    Public 업종 As String
    Public 담당자명 As String
    Public 담당자내선번호 As String
    Public 담당자긴급전화 As String
    Public 담당자전자우편 As String
    Public 주거래품목 As String
    Public 상품dc율 As String
    Public 홈페이지 As String
    Public 비고 As String
    Public 폐기여부 As String
    Public 등록일자 As String
    Public 등록자 As String
    Public 최종수정일자 As String
    Public 최종수정자 As String
    ''' <summary>
    ''' SEQ names the external column that getSelectFields거래처마스터 exposes under the alias ID; when it
    ''' is empty the alias gets the constant 0.
    ''' </summary>
    Public SEQ As String

    ''' <summary>
    ''' Qualified external table name built by get사용레코드. It is reset to an empty string at the start
    ''' of each call, so it stays empty when no active row exists.
    ''' </summary>
    Public str테이블명 As String = ""
    ''' <summary>
    ''' Grid column indexes used by loadSpread: column 0 receives a field's value and column 1 the
    ''' settings-table column name it came from.
    ''' </summary>
    Public Const COL_대상 As Integer = 0
    Public Const COL_원본 As Integer = 1

    ''' <summary>
    ''' Shared name of the settings table. update필드값 and loadSpread use it unqualified, and get사용레코드
    ''' uses it after an optional prefix.
    ''' </summary>
    Public Shared TBLNAME_거래처마스터_필드정보 As String = "거래처마스터_필드정보"
    ''' <summary>
    ''' Writes one value into the column named str필드명 of every settings row whose 사용여부 is 'Y', and
    ''' returns False after reporting any exception through disErrMsg. str필드명 is spliced into the
    ''' SQL text as an identifier, so it must be an existing column name; only the value travels as
    ''' a parameter.
    ''' </summary>
    Public Function update필드값(ByVal scrid As String, ByVal str필드명 As String, ByVal str필드값 As String) As Boolean
        Dim bolRtn As Boolean = True
        Dim dbCmd1 As Odbc.OdbcCommand
        Dim dbReader1 As Odbc.OdbcDataReader
        Dim strsql As String
        Try
            ' Prepares the command and reader pair through DatabaseManager; resetodbcCmd after the
            ' Try releases them on both the success and the error path.
            Call DatabaseManager.setodbcCmd(dbCmd1, dbReader1)

            strsql = "UPDATE " & TBLNAME_거래처마스터_필드정보
            ' ODBC binds '?' placeholders by position, so the parameter name added below plays no
            ' part in matching. Exactly one parameter must be added for this single placeholder.
            strsql &= " SET " & str필드명 & "=?"
            strsql &= " WHERE 사용여부='Y'"

            dbCmd1.CommandText = strsql
            dbCmd1.Parameters.Clear()
            ' A Nothing value is stored as an empty string rather than as database NULL.
            dbCmd1.Parameters.AddWithValue("@필드값", If(str필드값, ""))
            ' The affected-row count is ignored, so a call that matches no active row still
            ' returns True.
            dbCmd1.ExecuteNonQuery()

        Catch ex As Exception
            bolRtn = False
            Call DatabaseManager.resetodbcCmd(dbCmd1, dbReader1)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
        Call DatabaseManager.resetodbcCmd(dbCmd1, dbReader1)
        Return bolRtn
    End Function


    ''' <summary>
    ''' Loads the first settings row with 사용여부 'Y' into this instance and builds str테이블명. strDB명 is
    ''' prepended to the table name exactly as given, so the caller must include any separator: 'X.'
    ''' gives 'select * from X.거래처마스터_필드정보 where ...'. Returns False and shows the exception text if
    ''' the query fails.
    ''' </summary>
    Public Function get사용레코드(Optional ByVal strDB명 As String = "") As Boolean
        Dim bolRtn As Boolean = True
        Dim odCmd As OdbcCommand
        Dim dbReader1 As OdbcDataReader = Nothing

        Try
            str테이블명 = ""

            ' Uses the global connection directly instead of the DatabaseManager command pair, so
            ' the reader and command are cleaned up by hand at the end of the method.
            odCmd = g_odbcConnection.CreateCommand
            odCmd.CommandText = "select * from " & strDB명 & TBLNAME_거래처마스터_필드정보 & " where 사용여부='Y'"
            dbReader1 = odCmd.ExecuteReader

            ' With no active row, the mapping fields keep whatever values they held before; only
            ' str테이블명 has been reset. If several rows are active, only the first one read is used.
            If dbReader1.HasRows Then
                dbReader1.Read()
                ' Each column is read by name, passed through checknull with mode 'S' and trimmed.
                ' ID, 사용여부 and 거래처구분명 are not loaded here.
                Me.DB명 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("DB명")), "S"))
                Me.DB소유자 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("DB소유자")), "S"))
                Me.테이블명 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("테이블명")), "S"))
                Me.거래처구분 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("거래처구분")), "S"))
                Me.거래처코드 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("거래처코드")), "S"))
                Me.거래처명 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("거래처명")), "S"))
                Me.주민등록번호 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("주민등록번호")), "S"))
                Me.전화 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("전화")), "S"))
                Me.긴급전화 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("긴급전화")), "S"))
                Me.팩스 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("팩스")), "S"))
                Me.우편번호 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("우편번호")), "S"))
                Me.주소 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("주소")), "S"))
                Me.상가명_동 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("상가명_동")), "S"))
                Me.전자우편 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("전자우편")), "S"))
                Me.사용자아이디 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("사용자아이디")), "S"))
                Me.사용자암호 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("사용자암호")), "S"))
                Me.암호힌트1 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("암호힌트1")), "S"))
                Me.암호힌트2 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("암호힌트2")), "S"))
                Me.메일수신여부 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("메일수신여부")), "S"))
                Me.적립포인트 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("적립포인트")), "S"))
                Me.고객등급 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("고객등급")), "S"))
                Me.고객등급유효시작일자 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("고객등급유효시작일자")), "S"))
                Me.고객등급유효종료일자 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("고객등급유효종료일자")), "S"))
                Me.상태 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("상태")), "S"))
                Me.탈퇴일자 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("탈퇴일자")), "S"))
                Me.고객담당자 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("고객담당자")), "S"))
                Me.상호 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("상호")), "S"))
                Me.사업자번호 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("사업자번호")), "S"))
                Me.대표자명 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("대표자명")), "S"))
                Me.대표자내선번호 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("대표자내선번호")), "S"))
                Me.대표자긴급전화 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("대표자긴급전화")), "S"))
                Me.대표자전자우편 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("대표자전자우편")), "S"))
                Me.사업장우편번호 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("사업장우편번호")), "S"))
                Me.사업장주소 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("사업장주소")), "S"))
                Me.사업장상가명_동 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("사업장상가명_동")), "S"))
                Me.업태 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("업태")), "S"))
                Me.업종 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("업종")), "S"))
                Me.담당자명 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("담당자명")), "S"))
                Me.담당자내선번호 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("담당자내선번호")), "S"))
                Me.담당자긴급전화 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("담당자긴급전화")), "S"))
                Me.담당자전자우편 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("담당자전자우편")), "S"))
                Me.주거래품목 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("주거래품목")), "S"))
                Me.상품dc율 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("상품dc율")), "S"))
                Me.홈페이지 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("홈페이지")), "S"))
                Me.비고 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("비고")), "S"))
                Me.폐기여부 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("폐기여부")), "S"))
                Me.등록일자 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("등록일자")), "S"))
                Me.등록자 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("등록자")), "S"))
                Me.최종수정일자 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("최종수정일자")), "S"))
                Me.최종수정자 = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("최종수정자")), "S"))
                Me.SEQ = Trim(checknull(dbReader1.GetValue(dbReader1.GetOrdinal("SEQ")), "S"))

                ' Builds DB명[.DB소유자].테이블명. For example, DB명 'A', DB소유자 'dbo' and 테이블명 'T' give
                ' 'A.dbo.T', while an empty DB소유자 gives 'A.T'.
                Me.str테이블명 = Me.DB명
                If Me.DB소유자 <> "" Then
                    Me.str테이블명 &= "." & Me.DB소유자
                End If
                Me.str테이블명 &= "." & Me.테이블명
            End If
            ' Closes on the success path. The block after the Try repeats the cleanup, guarded by
            ' IsNot Nothing and IsClosed, so the reader and command are also released when an
            ' exception skips these lines.
            dbReader1.Close()
            odCmd.Dispose()
        Catch ex As Exception
            bolRtn = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        If dbReader1 IsNot Nothing Then
            If dbReader1.IsClosed = False Then
                dbReader1.Close()
            End If
        End If
        dbReader1 = Nothing
        If odCmd IsNot Nothing Then
            odCmd.Dispose()
        End If
        odCmd = Nothing

        Return bolRtn
    End Function

    ''' <summary>
    ''' Builds the column list for a SELECT on the external customer table. It reads the mapping
    ''' from the shared g_작업환경.m_cls거래처마스터_필드정보 instance rather than from Me. strPrefix is prepended
    ''' to each mapped column: strPrefix 'A.' with 거래처코드 'CUST_CD' yields 'A.CUST_CD as 거래처코드'.
    ''' Returns an empty string when DB분리여부_거래처마스터 is not True or when an exception occurs.
    ''' </summary>
    Public Function getSelectFields거래처마스터(ByVal strPrefix As String) As String
        Dim strSelectFields As String = ""

        Try

            ' Only when the customer master is flagged as a separate database is anything
            ' appended; otherwise the result stays empty.
            If g_작업환경.DB분리여부_거래처마스터 = True Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    strSelectFields = ""

                    ' ID is always emitted first and without a leading comma, and every later
                    ' branch starts with a comma. The output therefore has a fixed order and 48
                    ' columns, whether or not each field is mapped.
                    If .SEQ <> "" Then
                        strSelectFields &= strPrefix & .SEQ & " as ID"
                    Else
                        ' An unmapped SEQ yields the constant 0, so every row then carries the
                        ' same ID.
                        strSelectFields &= "0 AS ID"
                    End If

                    If .거래처구분 <> "" Then
                        strSelectFields &= "," & strPrefix & .거래처구분 & " as 거래처구분"
                    Else
                        ' Text fields default to an empty string literal, keeping the alias
                        ' present so callers can read every standard column by name.
                        strSelectFields &= ",'' AS 거래처구분"
                    End If


                    If .거래처코드 <> "" Then
                        strSelectFields &= "," & strPrefix & .거래처코드 & " as 거래처코드"
                    Else
                        strSelectFields &= ",'' AS 거래처코드"
                    End If

                    If .거래처명 <> "" Then
                        strSelectFields &= "," & strPrefix & .거래처명 & " as 거래처명"
                    Else
                        strSelectFields &= ",'' AS 거래처명"
                    End If

                    If .주민등록번호 <> "" Then
                        strSelectFields &= "," & strPrefix & .주민등록번호 & " as 주민등록번호"
                    Else
                        strSelectFields &= ",'' AS 주민등록번호"
                    End If

                    If .전화 <> "" Then
                        strSelectFields &= "," & strPrefix & .전화 & " as 전화"
                    Else
                        strSelectFields &= ",'' AS 전화"
                    End If

                    If .긴급전화 <> "" Then
                        strSelectFields &= "," & strPrefix & .긴급전화 & " as 긴급전화"
                    Else
                        strSelectFields &= ",'' AS 긴급전화"
                    End If

                    If .팩스 <> "" Then
                        strSelectFields &= "," & strPrefix & .팩스 & " as 팩스"
                    Else
                        strSelectFields &= ",'' AS 팩스"
                    End If

                    If .우편번호 <> "" Then
                        strSelectFields &= "," & strPrefix & .우편번호 & " as 우편번호"
                    Else
                        strSelectFields &= ",'' AS 우편번호"
                    End If

                    If .주소 <> "" Then
                        strSelectFields &= "," & strPrefix & .주소 & " as 주소"
                    Else
                        strSelectFields &= ",'' AS 주소"
                    End If

                    If .상가명_동 <> "" Then
                        strSelectFields &= "," & strPrefix & .상가명_동 & " as 상가명_동"
                    Else
                        strSelectFields &= ",'' AS 상가명_동"
                    End If

                    If .전자우편 <> "" Then
                        strSelectFields &= "," & strPrefix & .전자우편 & " as 전자우편"
                    Else
                        strSelectFields &= ",'' AS 전자우편"
                    End If

                    If .사용자아이디 <> "" Then
                        strSelectFields &= "," & strPrefix & .사용자아이디 & " as 사용자아이디"
                    Else
                        strSelectFields &= ",'' AS 사용자아이디"
                    End If

                    If .사용자암호 <> "" Then
                        strSelectFields &= "," & strPrefix & .사용자암호 & " as 사용자암호"
                    Else
                        strSelectFields &= ",'' AS 사용자암호"
                    End If

                    If .암호힌트1 <> "" Then
                        strSelectFields &= "," & strPrefix & .암호힌트1 & " as 암호힌트1"
                    Else
                        strSelectFields &= ",'' AS 암호힌트1"
                    End If

                    If .암호힌트2 <> "" Then
                        strSelectFields &= "," & strPrefix & .암호힌트2 & " as 암호힌트2"
                    Else
                        strSelectFields &= ",'' AS 암호힌트2"
                    End If

                    If .메일수신여부 <> "" Then
                        strSelectFields &= "," & strPrefix & .메일수신여부 & " as 메일수신여부"
                    Else
                        strSelectFields &= ",'' AS 메일수신여부"
                    End If

                    If .적립포인트 <> "" Then
                        strSelectFields &= "," & strPrefix & .적립포인트 & " as 적립포인트"
                    Else
                        ' The numeric-looking fields 적립포인트 and 상품dc율 default to 0 rather than to
                        ' an empty string.
                        strSelectFields &= ",0 AS 적립포인트"
                    End If

                    If .고객등급 <> "" Then
                        strSelectFields &= "," & strPrefix & .고객등급 & " as 고객등급"
                    Else
                        strSelectFields &= ",'' AS 고객등급"
                    End If

                    If .고객등급유효시작일자 <> "" Then
                        strSelectFields &= "," & strPrefix & .고객등급유효시작일자 & " as 고객등급유효시작일자"
                    Else
                        ' The date fields 고객등급유효시작일자, 고객등급유효종료일자, 등록일자 and 최종수정일자 default to NULL,
                        ' while 탈퇴일자 defaults to an empty string.
                        strSelectFields &= ",NULL AS 고객등급유효시작일자"
                    End If

                    If .고객등급유효종료일자 <> "" Then
                        strSelectFields &= "," & strPrefix & .고객등급유효종료일자 & " as 고객등급유효종료일자"
                    Else
                        strSelectFields &= ",NULL AS 고객등급유효종료일자"
                    End If

                    If .상태 <> "" Then
                        strSelectFields &= "," & strPrefix & .상태 & " as 상태"
                    Else
                        ' An unmapped 상태 becomes the value of g_작업환경.거래처상태_활성, inserted as a
                        ' quoted literal, so every row gets that same status.
                        strSelectFields &= ",'" & g_작업환경.거래처상태_활성 & "' AS 상태"
                    End If

                    If .탈퇴일자 <> "" Then
                        strSelectFields &= "," & strPrefix & .탈퇴일자 & " as 탈퇴일자"
                    Else
                        strSelectFields &= ",'' AS 탈퇴일자"
                    End If

                    If .고객담당자 <> "" Then
                        strSelectFields &= "," & strPrefix & .고객담당자 & " as 고객담당자"
                    Else
                        strSelectFields &= ",'' AS 고객담당자"
                    End If

                    If .상호 <> "" Then
                        strSelectFields &= "," & strPrefix & .상호 & " as 상호"
                    Else
                        strSelectFields &= ",'' AS 상호"
                    End If

                    If .사업자번호 <> "" Then
                        strSelectFields &= "," & strPrefix & .사업자번호 & " as 사업자번호"
                    Else
                        strSelectFields &= ",'' AS 사업자번호"
                    End If

                    If .대표자명 <> "" Then
                        strSelectFields &= "," & strPrefix & .대표자명 & " as 대표자명"
                    Else
                        strSelectFields &= ",'' AS 대표자명"
                    End If

                    If .대표자내선번호 <> "" Then
                        strSelectFields &= "," & strPrefix & .대표자내선번호 & " as 대표자내선번호"
                    Else
                        strSelectFields &= ",'' AS 대표자내선번호"
                    End If

                    If .대표자긴급전화 <> "" Then
                        strSelectFields &= "," & strPrefix & .대표자긴급전화 & " as 대표자긴급전화"
                    Else
                        strSelectFields &= ",'' AS 대표자긴급전화"
                    End If

                    If .대표자전자우편 <> "" Then
                        strSelectFields &= "," & strPrefix & .대표자전자우편 & " as 대표자전자우편"
                    Else
                        strSelectFields &= ",'' AS 대표자전자우편"
                    End If

                    If .사업장우편번호 <> "" Then
                        strSelectFields &= "," & strPrefix & .사업장우편번호 & " as 사업장우편번호"
                    Else
                        strSelectFields &= ",'' AS 사업장우편번호"
                    End If

                    If .사업장주소 <> "" Then
                        strSelectFields &= "," & strPrefix & .사업장주소 & " as 사업장주소"
                    Else
                        strSelectFields &= ",'' AS 사업장주소"
                    End If

                    If .사업장상가명_동 <> "" Then
                        strSelectFields &= "," & strPrefix & .사업장상가명_동 & " as 사업장상가명_동"
                    Else
                        strSelectFields &= ",'' AS 사업장상가명_동"
                    End If

                    If .업태 <> "" Then
                        strSelectFields &= "," & strPrefix & .업태 & " as 업태"
                    Else
                        strSelectFields &= ",'' AS 업태"
                    End If

                    If .업종 <> "" Then
                        strSelectFields &= "," & strPrefix & .업종 & " as 업종"
                    Else
                        strSelectFields &= ",'' AS 업종"
                    End If

                    If .담당자명 <> "" Then
                        strSelectFields &= "," & strPrefix & .담당자명 & " as 담당자명"
                    Else
                        strSelectFields &= ",'' AS 담당자명"
                    End If

                    If .담당자내선번호 <> "" Then
                        strSelectFields &= "," & strPrefix & .담당자내선번호 & " as 담당자내선번호"
                    Else
                        strSelectFields &= ",'' AS 담당자내선번호"
                    End If

                    If .담당자긴급전화 <> "" Then
                        strSelectFields &= "," & strPrefix & .담당자긴급전화 & " as 담당자긴급전화"
                    Else
                        strSelectFields &= ",'' AS 담당자긴급전화"
                    End If

                    If .담당자전자우편 <> "" Then
                        strSelectFields &= "," & strPrefix & .담당자전자우편 & " as 담당자전자우편"
                    Else
                        strSelectFields &= ",'' AS 담당자전자우편"
                    End If

                    If .주거래품목 <> "" Then
                        strSelectFields &= "," & strPrefix & .주거래품목 & " as 주거래품목"
                    Else
                        strSelectFields &= ",'' AS 주거래품목"
                    End If

                    If .상품dc율 <> "" Then
                        strSelectFields &= "," & strPrefix & .상품dc율 & " as 상품dc율"
                    Else
                        strSelectFields &= ",0 AS 상품dc율"
                    End If

                    If .홈페이지 <> "" Then
                        strSelectFields &= "," & strPrefix & .홈페이지 & " as 홈페이지"
                    Else
                        strSelectFields &= ",'' AS 홈페이지"
                    End If

                    If .비고 <> "" Then
                        strSelectFields &= "," & strPrefix & .비고 & " as 비고"
                    Else
                        strSelectFields &= ",'' AS 비고"
                    End If

                    If .폐기여부 <> "" Then
                        strSelectFields &= "," & strPrefix & .폐기여부 & " as 폐기여부"
                    Else
                        ' An unmapped 폐기여부 defaults to 'N'.
                        strSelectFields &= ",'N' AS 폐기여부"
                    End If

                    If .등록일자 <> "" Then
                        strSelectFields &= "," & strPrefix & .등록일자 & " as 등록일자"
                    Else
                        strSelectFields &= ",NULL AS 등록일자"
                    End If

                    If .등록자 <> "" Then
                        strSelectFields &= "," & strPrefix & .등록자 & " as 등록자"
                    Else
                        strSelectFields &= ",'' AS 등록자"
                    End If

                    If .최종수정일자 <> "" Then
                        strSelectFields &= "," & strPrefix & .최종수정일자 & " as 최종수정일자"
                    Else
                        strSelectFields &= ",NULL AS 최종수정일자"
                    End If

                    If .최종수정자 <> "" Then
                        ' 거래처구분명 is never added, so the list ends with 최종수정자.
                        strSelectFields &= "," & strPrefix & .최종수정자 & " as 최종수정자"
                    Else
                        strSelectFields &= ",'' AS 최종수정자"
                    End If
                End With
            End If
        Catch ex As Exception
            ' On failure the empty string is returned, the same result as when the database is not
            ' separated, so the return value alone does not distinguish the two cases.
            strSelectFields = ""
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        Finally
        End Try

        Return strSelectFields
    End Function
    ''' <summary>
    ''' Shows the first active settings row in the grid, transposed: each column except ID becomes
    ''' one grid row, with the value in COL_대상 and the column name in COL_원본. Returns False after
    ''' reporting an exception through disErrMsg.
    ''' </summary>
    Public Function loadSpread(ByVal scrid As String, ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim dadapter As New Odbc.OdbcDataAdapter
        Dim bolRtn As Boolean = True
        Dim dbCmd As Odbc.OdbcCommand
        Dim i As Integer
        Dim rowData As DataRow
        Dim dt As New DataTable
        Dim R As Integer
        Dim intCOUNT As Integer
        Dim dbReader As Odbc.OdbcDataReader
        Dim sRow As Integer
        Dim strsql As String
        Try
            With spread.ActiveSheet
                ' Clears the grid first, so rows from an earlier load are never reused and every
                ' row below is newly added.
                .RowCount = 0
                Call DatabaseManager.setodbcCmd(dbCmd, dbReader)

                ' Selects all columns, so the grid shows every settings column in the table's
                ' order, including any not declared as fields on this class.
                strsql = "SELECT * FROM " & TBLNAME_거래처마스터_필드정보
                strsql &= " WHERE 사용여부='Y'"


                dbCmd.CommandText = strsql
                ' The adapter runs the prepared command, and Fill loads all matching rows into dt
                ' before the grid is touched.
                dadapter.SelectCommand = dbCmd

                dt.Clear()
                dadapter.Fill(dt)
                sRow = 0
                intCOUNT = dt.Rows.Count
                ' Caps the loop at one row, so only the first active row is shown even if several
                ' are marked 'Y'. With no rows the grid stays empty and the method still returns
                ' True.
                If intCOUNT > 1 Then
                    intCOUNT = 1
                End If
                For R = 0 To intCOUNT - 1
                    rowData = dt.Rows(R)

                    For i = 0 To dt.Columns.Count - 1
                        ' ID is skipped without advancing sRow, so grid rows stay contiguous: with
                        ' columns ID, 사용여부 and DB명, the grid gets 사용여부 at row 0 and DB명 at row 1.
                        If Trim(checknull(dt.Columns(i).ColumnName, "S")) = "ID" Then
                            Continue For
                        End If
                        ' A row is appended only when sRow reaches the current row count, which
                        ' after the reset above happens for every column shown.
                        If sRow >= .RowCount Then
                            .AddRows(sRow, 1)
                        End If

                        .Cells(sRow, COL_대상).Text = checknull(rowData.Item(i), "S")
                        .Cells(sRow, COL_원본).Text = checknull(dt.Columns(i).ColumnName, "S")

                        ' Locks the value cell of the 사용여부 row so the active flag cannot be edited
                        ' in the grid; all other value cells keep their default lock state.
                        If .Cells(sRow, COL_원본).Text = "사용여부" Then
                            .Cells(sRow, COL_대상).Locked = True
                        End If

                        sRow = sRow + 1
                    Next
                Next
                dt.Clear()
            End With
        Catch ex As Exception
            bolRtn = False
            Call DatabaseManager.resetodbcCmd(dbCmd, dbReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
        Call DatabaseManager.resetodbcCmd(dbCmd, dbReader)
        Return bolRtn
    End Function
End Class
