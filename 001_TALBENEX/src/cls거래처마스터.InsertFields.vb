Partial Public Class cls거래처마스터

 ''' <summary>
 ''' Turns a value into a quoted SQL string literal: Nothing becomes '' and each single quote is
 ''' doubled, so O'Neil becomes 'O''Neil'. Every text column in the insert builder goes through
 ''' here, so a change affects all of them.
 ''' </summary>
 Private Function ToSqlText(ByVal value As String) As String
  Dim text As String = If(value, "")
  ' MySQL treats backslash as an escape character in string literals by default, so it is doubled
  ' only for that database type. For example, a\b is sent as 'a\\b' and is stored as a\b.
  If g_작업환경.DB종류 = "MYSQL" Then text = text.Replace("\", "\\")
  Return "'" & text.Replace("'", "''") & "'"
 End Function

 ''' <summary>
 ''' Builds two parallel comma lists for an INSERT: the column names are returned, and the matching
 ''' literals go into strValues. Both lists gain an entry in the same step, so the Nth column always
 ''' pairs with the Nth value. strPrefix is put in front of every column name but never in front of
 ''' a value. The declared type is Object, but a String is always returned.
 ''' </summary>
 Private Function getInsertFields거래처마스터(ByVal strPrefix As String, ByRef 거래처 As cls거래처마스터, ByRef strValues As String) As Object
  Dim strReturn As String = ""
  Try
   ' The field-info object from the global environment maps each property to a column name. An
   ' empty name means the property has no column, so it is left out of both lists.
   Dim 필드 As cls거래처마스터_필드정보
   필드 = g_작업환경.m_cls거래처마스터_필드정보

   ' strValues is ByRef, so it is cleared here to keep text from the caller's earlier use out of
   ' the value list.
   strReturn = ""
   strValues = ""

   ' Each block adds a comma only when its list already has content, so the first mapped column
   ' gets no leading comma. With prefix "t." and only columns c1 and c2 mapped, the result is
   ' "t.c1,t.c2" and strValues is "'x','y'".
   If 필드.거래처구분 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.거래처구분

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.거래처구분)
   End If

   If 필드.거래처코드 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.거래처코드

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.거래처코드)
   End If

   If 필드.거래처명 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.거래처명

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.거래처명)
   End If

   If 필드.주민등록번호 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.주민등록번호

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.주민등록번호)
   End If

   If 필드.전화 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.전화

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.전화)
   End If

   If 필드.긴급전화 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.긴급전화

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.긴급전화)
   End If
   If 필드.팩스 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.팩스

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.팩스)
   End If
   If 필드.우편번호 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.우편번호

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.우편번호)
   End If
   If 필드.주소 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.주소

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.주소)
   End If
   If 필드.상가명_동 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.상가명_동

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.상가명_동)
   End If
   If 필드.전자우편 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.전자우편

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.전자우편)
   End If
   If 필드.사용자아이디 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.사용자아이디

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.사용자아이디)
   End If

   If 필드.사용자암호 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.사용자암호

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.사용자암호)
   End If
   If 필드.암호힌트1 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.암호힌트1

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.암호힌트1)
   End If
   If 필드.암호힌트2 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.암호힌트2

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.암호힌트2)
   End If
   If 필드.메일수신여부 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.메일수신여부

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.메일수신여부)
   End If
   ' Points are not quoted through ToSqlText. The value text comes from cls공통.checknull called
   ' with the "N" flag.
   If 필드.적립포인트 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.적립포인트

    If strValues <> "" Then strValues &= ","
    strValues &= cls공통.checknull(거래처.적립포인트, "N")
   End If
   If 필드.고객등급 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.고객등급

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.고객등급)
   End If
   ' Year 1 is the default DateTime value, which is taken here as "no date set". In that case the
   ' column and its value are both left out, so the INSERT does not supply them. Because And does
   ' not short-circuit, the date is read even when no column is mapped.
   If 필드.고객등급유효시작일자 <> "" And 거래처.고객등급유효시작일자.Year <> 1 Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.고객등급유효시작일자

    If strValues <> "" Then strValues &= ","
    ' ToShortDateString follows the current culture's short date format, wrapped in
    ' DatabaseManager.DATE_QT on both sides.
    strValues &= DatabaseManager.DATE_QT & 거래처.고객등급유효시작일자.ToShortDateString & DatabaseManager.DATE_QT
   End If
   If 필드.고객등급유효종료일자 <> "" And 거래처.고객등급유효종료일자.Year <> 1 Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.고객등급유효종료일자

    If strValues <> "" Then strValues &= ","
    strValues &= DatabaseManager.DATE_QT & 거래처.고객등급유효종료일자.ToShortDateString & DatabaseManager.DATE_QT
   End If
   If 필드.상태 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.상태

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.상태)
   End If
   ' Only set dates are written, using the same Year 1 test as the grade validity dates.
   If 필드.탈퇴일자 <> "" And 거래처.탈퇴일자.Year <> 1 Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.탈퇴일자

    If strValues <> "" Then strValues &= ","
    ' MySQL gets the culture short date, which has no time part. Other databases get the "u"
    ' sortable format, "yyyy-MM-dd HH:mm:ss" followed by Z. The Z is stripped so the text reads as
    ' a plain date-time, and the time is kept without any time zone conversion.
    If g_작업환경.DB종류 = "MYSQL" Then
     strValues &= DatabaseManager.DATE_QT & 거래처.탈퇴일자.ToShortDateString & DatabaseManager.DATE_QT
    Else
     strValues &= DatabaseManager.DATE_QT & 거래처.탈퇴일자.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
    End If
   End If
   If 필드.고객담당자 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.고객담당자

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.고객담당자)
   End If
   ' 폐기여부 is written as quoted text like the other flag columns, not as a number.
   If 필드.폐기여부 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.폐기여부

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.폐기여부)
   End If
   ' 상호 is skipped when it maps to the same column as 거래처명, so that column is not named twice in
   ' the INSERT. In that case the 거래처명 value is the one written.
   If 필드.상호 <> "" And (필드.거래처명 = 필드.상호) = False Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.상호

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.상호)
   End If
   If 필드.사업자번호 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.사업자번호

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.사업자번호)
   End If
   ' The same duplicate-column guard is used here: when the business postal code shares the 우편번호
   ' column, only the 우편번호 value is written.
   If 필드.사업장우편번호 <> "" And (필드.사업장우편번호 = 필드.우편번호) = False Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.사업장우편번호

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.사업장우편번호)
   End If
   ' The business address is dropped when it maps to the same column as 주소.
   If 필드.사업장주소 <> "" And (필드.사업장주소 = 필드.주소) = False Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.사업장주소

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.사업장주소)
   End If
   ' The business building or unit name is dropped when it maps to the same column as 상가명_동.
   If 필드.사업장상가명_동 <> "" And (필드.사업장상가명_동 = 필드.상가명_동) = False Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.사업장상가명_동

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.사업장상가명_동)
   End If
   If 필드.업태 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.업태

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.업태)
   End If
   If 필드.업종 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.업종

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.업종)
   End If
   If 필드.주거래품목 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.주거래품목

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.주거래품목)
   End If
   ' The discount rate is numeric like 적립포인트. It goes through cls공통.checknull with "N" instead of
   ' being quoted.
   If 필드.상품dc율 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.상품dc율

    If strValues <> "" Then strValues &= ","
    strValues &= cls공통.checknull(거래처.상품dc율, "N")
   End If
   If 필드.홈페이지 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.홈페이지

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.홈페이지)
   End If
   If 필드.비고 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.비고

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.비고)
   End If
   If 필드.대표자명 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.대표자명

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.대표자명)
   End If
   If 필드.대표자내선번호 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.대표자내선번호

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.대표자내선번호)
   End If
   If 필드.대표자긴급전화 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.대표자긴급전화

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.대표자긴급전화)
   End If
   If 필드.대표자전자우편 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.대표자전자우편

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.대표자전자우편)
   End If
   If 필드.담당자명 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.담당자명

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.담당자명)
   End If
   If 필드.담당자내선번호 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.담당자내선번호

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.담당자내선번호)
   End If
   If 필드.담당자긴급전화 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.담당자긴급전화

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.담당자긴급전화)
   End If
   If 필드.담당자전자우편 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.담당자전자우편

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.담당자전자우편)
   End If
   ' The registration date uses the same unset-date test and the same per-database formatting as
   ' 탈퇴일자.
   If 필드.등록일자 <> "" And 거래처.등록일자.Year <> 1 Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.등록일자

    If strValues <> "" Then strValues &= ","
    If g_작업환경.DB종류 = "MYSQL" Then
     strValues &= DatabaseManager.DATE_QT & 거래처.등록일자.ToShortDateString & DatabaseManager.DATE_QT
    Else
     strValues &= DatabaseManager.DATE_QT & 거래처.등록일자.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
    End If
   End If
   If 필드.등록자 <> "" Then
    If strReturn <> "" Then strReturn &= ","
    strReturn &= strPrefix & 필드.등록자

    If strValues <> "" Then strValues &= ","
    strValues &= ToSqlText(거래처.등록자)
   End If
   필드 = Nothing
  Catch ex As Exception
   ' On any exception the column list is returned empty, and callers can check for that. strValues
   ' is not reset and may hold the literals built before the failure.
   strReturn = ""

   ' The full exception text, including the stack trace, is shown in a modal critical message box
   ' before returning.
   MsgBox(ex.ToString, MsgBoxStyle.Critical)
  End Try
  ' The returned column list and strValues hold the same number of comma-separated entries.
  Return strReturn
 End Function
 
End Class
