' Loads one voucher row, identified by its trade date and voucher number, together with names
' looked up from related tables, and copies every column into a cls전표 instance. A second method
' re-reads only the two print flags for the current instance. Both methods build their SQL by
' string concatenation. Each calls DatabaseManager.setodbcCmd before querying and resetodbcCmd on
' both the success and the error path, and wraps any failure in a new Exception carrying the
' original text. A True result means only that no exception occurred: an unset key or a missing
' row also returns True.
Partial Public Class cls전표

    '==========================================================================================
    '
    '   변수 및 상수 선언 부분:
    '
    '==========================================================================================

    '==========================================================================================
    '
    '   매서드 선언 부분:
    '
    '==========================================================================================

    '==========================================================================================
    '   Public SELECT 매서드: 
    '==========================================================================================

    Public Function get전표레코드(ByRef 전표 As cls전표) As Boolean
        ' Fills the ByRef 전표 from the database using its 거래일자 and 전표번호 as the key; on a matching
        ' row nearly every property is overwritten, on no row the instance is left as it was.
        Dim objCmd As Odbc.OdbcCommand
        Dim objReader As Odbc.OdbcDataReader
        Dim result As Boolean = True
        Dim strSQL As String
        Dim stemp As String
        Dim sWhere As String
        Dim sSource As String
        ' Builds the qualifier placed before table names: DB명 "A" with owner "B" gives "A.B.", "A"
        ' alone gives "A.", and an empty DB명 gives "" even when an owner is set.
        Dim DB명과소유자 As String = ""
        If DB명 <> "" Then
            DB명과소유자 = DB명
            If DB소유자 <> "" Then
                DB명과소유자 = DB명과소유자 & "." & DB소유자
            End If
            DB명과소유자 = DB명과소유자 & "."
        End If

        Try
            ' Paired with resetodbcCmd below, which runs whether the query succeeds or throws.
            DatabaseManager.setodbcCmd(objCmd, objReader)
            ' Number 0 or year 1 (the default Date) means the key is unset; the instance is reset
            ' with initData and the Try is left, so no query runs and True is returned.
            If 전표.전표번호 = 0 Or 전표.거래일자.Year = 1 Then
                전표.initData()
                Exit Try
            End If
            stemp = ""
            sWhere = ""
            ' The key filter sits inside a derived table aliased 전표, so the outer left joins only
            ' see the matching voucher rows. The date literal comes from ToShortDateString, so its
            ' format follows the current culture, wrapped in DatabaseManager.DATE_QT.
            sSource = " (select * from " & DB명과소유자 & TBLNAME_전표 & " 전표"
            sSource = sSource & " where 전표.거래일자=" & DatabaseManager.DATE_QT & 전표.거래일자.ToShortDateString & DatabaseManager.DATE_QT
            sSource = sSource & " and 전표.전표번호=" & CStr(전표.전표번호)
            sSource = sSource & " )"

            ' Customer master column names come from configuration. An empty mapping selects an
            ' empty literal under the expected alias, so the reader lookups below always find the
            ' column. The alias is dropped when the configured name already equals it: 전화 mapped
            ' to "전화" gives ", 거래처.전화", while "TEL" gives ", 거래처.TEL as 전화".
            With Common.g_작업환경.m_cls거래처마스터_필드정보
                If .거래처명 <> "" Then
                    stemp = ",거래처." & .거래처명 & " as 거래처명"
                Else
                    stemp = ", '' as 거래처명"
                End If
                If .전화 <> "" Then
                    stemp = stemp & ", 거래처." & .전화
                    If .전화 <> "전화" Then stemp = stemp & " as 전화"
                Else
                    stemp = stemp & ", '' as 전화"
                End If
                If .긴급전화 <> "" Then
                    stemp = stemp & ", 거래처." & .긴급전화
                    If .긴급전화 <> "긴급전화" Then stemp = stemp & " as 긴급전화"
                Else
                    stemp = stemp & ", '' as 긴급전화"
                End If
                If .사업자번호 <> "" Then
                    stemp = stemp & ", 거래처." & .사업자번호
                    If .사업자번호 <> "사업자번호" Then stemp = stemp & " as 사업자번호"
                Else
                    stemp = stemp & ", '' as 사업자번호"
                End If
                If .팩스 <> "" Then
                    stemp = stemp & ", 거래처." & .팩스
                    If .팩스 <> "팩스" Then stemp = stemp & " as 팩스"
                Else
                    stemp = stemp & ", '' as 팩스"
                End If
                If .대표자명 <> "" Then
                    stemp = stemp & ", 거래처." & .대표자명
                    If .대표자명 <> "대표자명" Then stemp = stemp & " as 대표자명"
                Else
                    stemp = stemp & ", '' as 대표자명"
                End If
                If .담당자명 <> "" Then
                    stemp = stemp & ", 거래처." & .담당자명
                    If .담당자명 <> "담당자명" Then stemp = stemp & " as 담당자명"
                Else
                    stemp = stemp & ", '' as 담당자명"
                End If
                If .전자우편 <> "" Then
                    stemp = stemp & ", 거래처." & .전자우편
                    If .전자우편 <> "전자우편" Then stemp = stemp & " as 전자우편"
                Else
                    stemp = stemp & ", '' as 전자우편"
                End If
                If .담당자전자우편 <> "" Then
                    stemp = stemp & ", 거래처." & .담당자전자우편
                    If .담당자전자우편 <> "담당자전자우편" Then stemp = stemp & " as 담당자전자우편"
                Else
                    stemp = stemp & ", '' as 담당자전자우편"
                End If

                ' The customer join is only stored here and spliced in after the bank join. When
                ' the customer master is kept in a separate database, no DB prefix is put in front
                ' of its table name.
                sWhere = " left join " & If(Common.g_작업환경.DB분리여부_거래처마스터, "", DB명과소유자) & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 전표.거래처코드=거래처." & .거래처코드
            End With

            ' The account table is joined twice (계정 and 상대계정) and the bank table twice (은행 and
            ' 은행2), so the second copies are aliased in the select list to keep the column names
            ' distinct.
            strSQL = "select 전표.*, 종류.전표종류명,계정.계정명,상대계정.계정명 as 상대계정명"
            strSQL = strSQL & ", 계좌.계좌명, 은행.은행명"
            strSQL = strSQL & ", 카드.카드명, 카드.거래은행코드, 카드.거래개설번호, 은행2.은행명 as 카드은행명" & stemp
            strSQL = strSQL & ", 창고.창고명, 창고2.창고명 as 창고명2"
            strSQL = strSQL & " from " & sSource & " as 전표"
            strSQL = strSQL & " left join " & DB명과소유자 & cls전표종류.TBLNAME_전표종류 & " as 종류 on 전표.전표종류=종류.전표종류"
            strSQL = strSQL & " left join " & DB명과소유자 & cls계정과목.TBLNAME_계정과목 & " as 계정 on 전표.계정코드=계정.계정코드"
            strSQL = strSQL & " left join " & DB명과소유자 & cls계정과목.TBLNAME_계정과목 & " as 상대계정 on 전표.상대계정코드=상대계정.계정코드"
            strSQL = strSQL & " left join " & DB명과소유자 & cls은행계좌.TBLNAME_은행계좌 & " as 계좌 on 전표.계좌번호=계좌.계좌번호"
            strSQL = strSQL & " left join " & DB명과소유자 & cls은행.TBLNAME_은행 & " as 은행 on 계좌.은행코드=은행.은행코드"
            ' Position of the customer join built above; the empty concatenation on the next line
            ' adds nothing.
            strSQL = strSQL & sWhere
            strSQL = strSQL & ""
            ' Cards match on both 카드구분 and 카드번호, and the card's own bank name comes through the
            ' second bank alias 은행2.
            strSQL = strSQL & " left join " & DB명과소유자 & cls신용카드.TBLNAME_신용카드 & " as 카드 on 전표.카드구분=카드.카드구분 and 전표.카드번호=카드.카드번호"
            strSQL = strSQL & " left join " & DB명과소유자 & cls은행.TBLNAME_은행 & " as 은행2 on 카드.거래은행코드=은행2.은행코드"

            strSQL = strSQL & " left join " & DB명과소유자 & cls창고정보.TBLNAME_창고정보 & " as 창고 on 전표.창고번호=창고.창고번호"
            strSQL = strSQL & " left join " & DB명과소유자 & cls창고정보.TBLNAME_창고정보 & " as 창고2 on 전표.창고번호2=창고2.창고번호"

            objCmd.CommandText = strSQL
            objReader = objCmd.ExecuteReader
            ' Only the first returned row is read.
            If objReader.HasRows Then
                objReader.Read()
                With 전표
                    .ID = CInt(cls공통.checknull(objReader("id"), "S"))
                    ' A parsed year of 1 is treated as no date and stored as Nothing, the same
                    ' rule the key check above applies.
                    stemp = cls공통.checknull(objReader("거래일자"), "S")
                    If stemp <> "" Then
                        Dim d As Date = Date.Parse(stemp)
                        If d.Year <> 1 Then
                            .거래일자 = Date.Parse(stemp)
                        Else
                            .거래일자 = Nothing
                        End If
                    Else
                        .거래일자 = Nothing
                    End If

                    .전표번호 = CInt(cls공통.checknull(objReader("전표번호"), "N"))
                    .전표종류 = cls공통.checknull(objReader("전표종류"), "S")
                    .전표종류명 = cls공통.checknull(objReader("전표종류명"), "S")
                    stemp = cls공통.checknull(objReader("이전거래일자"), "S")
                    If stemp <> "" Then
                        Dim d As Date = Date.Parse(stemp)
                        If d.Year <> 1 Then
                            .이전거래일자 = Date.Parse(stemp)
                        Else
                            .이전거래일자 = Nothing
                        End If
                    Else
                        .이전거래일자 = Nothing
                    End If
                    .이전전표번호 = CInt(cls공통.checknull(objReader("이전전표번호"), "N"))
                    .이전전표종류 = cls공통.checknull(objReader("이전전표종류"), "S")
                    .거래처코드 = cls공통.checknull(objReader("거래처코드"), "S")
                    .거래처명 = cls공통.checknull(objReader("거래처명"), "S")
                    .전화 = cls공통.checknull(objReader("전화"), "S")
                    .긴급전화 = cls공통.checknull(objReader("긴급전화"), "S")
                    .사업자번호 = cls공통.checknull(objReader("사업자번호"), "S")
                    .팩스 = cls공통.checknull(objReader("팩스"), "S")
                    .대표자 = cls공통.checknull(objReader("대표자명"), "S")
                    .담당자 = cls공통.checknull(objReader("담당자명"), "S")
                    .이메일 = cls공통.checknull(objReader("전자우편"), "S")
                    ' The general e-mail falls back to the contact person's e-mail when it is
                    ' empty.
                    If .이메일 = "" Then
                        .이메일 = cls공통.checknull(objReader("담당자전자우편"), "S")
                    End If

                    .지불방법 = CInt(cls공통.checknull(objReader("지불방법"), "N"))
                    .계정코드 = cls공통.checknull(objReader("계정코드"), "S")
                    .계정명 = cls공통.checknull(objReader("계정명"), "S")
                    .적요 = cls공통.checknull(objReader("적요"), "S")

                    ' This column is read only when its patch flag is on; otherwise the property
                    ' keeps whatever value it had.
                    If Common.g_작업환경.패치_전표_운반비부담 = True Then
                        .운반비부담 = cls공통.checknull(objReader("운반비부담"), "S")
                    End If

                    .운반비 = CDbl(cls공통.checknull(objReader("운반비"), "D"))
                    .매출원가 = CDbl(cls공통.checknull(objReader("매출원가"), "D"))
                    .공급가액 = CDbl(cls공통.checknull(objReader("공급가액"), "D"))
                    .부가세 = CDbl(cls공통.checknull(objReader("부가세"), "D"))
                    .합계금액 = CDbl(cls공통.checknull(objReader("합계금액"), "D"))
                    ' Profits are derived rather than read: 공급가액 1000, 매출원가 700 and 합계금액 1100 give
                    ' 매출이익 300 and 매출이익2 400.
                    .매출이익 = .공급가액 - .매출원가
                    .매출이익2 = .합계금액 - .매출원가

                    .외상금액 = CDbl(cls공통.checknull(objReader("외상금액"), "D"))
                    .현금금액 = CDbl(cls공통.checknull(objReader("현금금액"), "D"))

                    .은행금액 = CDbl(cls공통.checknull(objReader("은행금액"), "D"))
                    .계좌번호 = cls공통.checknull(objReader("계좌번호"), "S")
                    .계좌명 = cls공통.checknull(objReader("계좌명"), "S")
                    .은행명 = cls공통.checknull(objReader("은행명"), "S")
                    .은행코드 = cls공통.checknull(objReader("은행코드"), "S")
                    .개설번호 = cls공통.checknull(objReader("개설번호"), "S")
                    ' Not selected by this query, so it is cleared.
                    .계좌계정코드 = ""
                    .카드거래종류 = cls공통.checknull(objReader("카드거래종류"), "S")

                    .카드금액 = CDbl(cls공통.checknull(objReader("카드금액"), "D"))
                    .카드구분 = cls공통.checknull(objReader("카드구분"), "S")
                    .카드번호 = cls공통.checknull(objReader("카드번호"), "S")
                    .카드명 = cls공통.checknull(objReader("카드명"), "S")
                    .카드은행명 = cls공통.checknull(objReader("카드은행명"), "S")

                    ' For bank-transfer vouchers the bank code and opening number come from the
                    ' instance's get입금계좌 methods, called after the fields above are filled,
                    ' instead of from the card join columns.
                    If .전표종류 = cls전표종류.계좌이체 Then
                        .카드은행코드 = .get입금계좌은행코드()
                        .카드개설번호 = .get입금계좌개설번호()
                    Else
                        .카드은행코드 = cls공통.checknull(objReader("거래은행코드"), "S")
                        .카드개설번호 = cls공통.checknull(objReader("거래개설번호"), "S")
                    End If

                    .카드계좌명 = ""
                    .카드수수료율 = CDbl(cls공통.checknull(objReader("카드수수료율"), "D"))
                    .카드수수료 = CDbl(cls공통.checknull(objReader("카드수수료"), "D"))
                    ' Deducts the card fee from 매출이익2: 매출이익2 400, 카드금액 1100 and rate 3 give 400 −
                    ' 1100 × 3 / 100 = 367.
                    .매출이익3 = .매출이익2 - .카드금액 * .카드수수료율 / 100

                    .어음금액 = CDbl(cls공통.checknull(objReader("어음금액"), "D"))
                    .어음번호 = cls공통.checknull(objReader("어음번호"), "S")

                    .부가세율 = CDbl(cls공통.checknull(objReader("부가세율"), "D"))
                    .상대계정코드 = cls공통.checknull(objReader("상대계정코드"), "S")
                    .상대계정명 = cls공통.checknull(objReader("상대계정명"), "S")
                    .상대계정금액 = CDbl(cls공통.checknull(objReader("상대계정금액"), "D"))

                    .비고 = cls공통.checknull(objReader("비고"), "S")
                    ' The registration date defaults to 0001-01-01 and is parsed only when a
                    ' registrant is recorded; the last-modified date below follows the same rule.
                    .등록자 = Trim(cls공통.checknull(objReader("등록자"), "S"))
                    .등록일자 = Date.Parse("0001-01-01")
                    If .등록자 <> "" Then
                        stemp = cls공통.checknull(objReader("등록일자"), "S")
                        If stemp <> "" Then
                            .등록일자 = Date.Parse(stemp)
                        End If
                    End If
                    .최종수정자 = cls공통.checknull(objReader("최종수정자"), "S")
                    .최종수정일자 = Date.Parse("0001-01-01")
                    If .최종수정자 <> "" Then
                        stemp = cls공통.checknull(objReader("최종수정일자"), "S")
                        If stemp <> "" Then
                            .최종수정일자 = Date.Parse(stemp)
                        End If
                    End If
                    ' Same year-1 rule as the trade date: year 1 or an empty value becomes
                    ' Nothing.
                    stemp = cls공통.checknull(objReader("관련일자"), "S")
                    If stemp <> "" Then
                        If Date.Parse(stemp).Year <> 1 Then
                            .관련일자 = Date.Parse(stemp)
                        Else
                            .관련일자 = Nothing
                        End If
                    Else
                        .관련일자 = Nothing
                    End If
                    .관련전표번호 = CInt(cls공통.checknull(objReader("관련전표번호"), "N"))
                    .관련전표종류 = cls공통.checknull(objReader("관련전표종류"), "S")

                    .폐기여부 = cls공통.checknull(objReader("폐기여부"), "S")
                    .폐기자 = ""
                    .폐기일자 = Date.Parse("0001-01-01")
                    ' The discard date and discarding user are read only when 폐기여부 is exactly "Y";
                    ' otherwise they stay at "" and 0001-01-01.
                    If .폐기여부 = "Y" Then
                        stemp = cls공통.checknull(objReader("폐기일자"), "S")
                        If stemp <> "" Then
                            .폐기일자 = Date.Parse(stemp)
                        End If
                        .폐기자 = cls공통.checknull(objReader("폐기자"), "S")
                    End If

                    .내부전달사항 = cls공통.checknull(objReader("내부전달사항"), "S")
                    .고객담당자 = cls공통.checknull(objReader("고객담당자"), "S")

                    .명세서출력여부 = cls공통.checknull(objReader("명세서출력여부"), "S")
                    .계산서출력여부 = cls공통.checknull(objReader("계산서출력여부"), "S")
                    .창고번호 = CInt(cls공통.checknull(objReader("창고번호"), "N"))
                    .창고명 = cls공통.checknull(objReader("창고명"), "S")
                    .창고번호2 = CInt(cls공통.checknull(objReader("창고번호2"), "N"))
                    .창고명2 = cls공통.checknull(objReader("창고명2"), "S")
                    .타사업장전표번호 = CInt(cls공통.checknull(objReader("타사업장전표번호"), "N"))
                    ' Read only when this patch flag is on, like 운반비부담 above.
                    If Common.g_작업환경.패치_전표_미처리여부 = True Then
                        .미처리여부 = cls공통.checknull(objReader("미처리여부"), "S")
                    End If
                End With
            End If
            ' The reader is closed before the follow-up call. 전표종류 is taken from the instance, so
            ' the call below also runs when no row was found but the instance already held that
            ' kind.
            objReader.Close()
            Dim 전표종류 As String
            전표종류 = 전표.전표종류
            Select Case 전표종류
                Case cls전표종류.계좌이체
                    ' Passes 어음번호 together with 카드계좌명 (cleared to "" above) and 카드은행명 and the DB
                    ' prefix; this is the only step after the main query.
                    cls은행계좌.get계좌명(전표.어음번호, 전표.카드계좌명, 전표.카드은행명, DB명과소유자)
            End Select

        Catch ex As Exception
            ' Resets the command and reader, then rethrows. Because the new Exception gets only
            ' ex.ToString, the original type and stack trace survive as message text and the
            ' original exception is not attached as the inner exception.
            result = False
            DatabaseManager.resetodbcCmd(objCmd, objReader)
            Throw New Exception(ex.ToString)
        End Try
        ' Reached on success and after the early Exit Try for an unset key.
        DatabaseManager.resetodbcCmd(objCmd, objReader)
        get전표레코드 = result
    End Function

    ''' <summary>
    ''' Refreshes 명세서출력여부 and 계산서출력여부 on this instance from the stored voucher row with the same
    ''' date and number.
    ''' </summary>
    Public Function get출력여부() As Boolean
        Dim objCmd As Odbc.OdbcCommand
        Dim objReader As Odbc.OdbcDataReader
        Dim result As Boolean = True
        Dim strSQL As String

        Try
            DatabaseManager.setodbcCmd(objCmd, objReader)
            명세서출력여부 = "N"
            계산서출력여부 = "N"
            ' Both flags are reset to "N" first. They stay "N" when the print-flag patch is off,
            ' when the number is 0 or when the date is year 1, and no query runs in those cases.
            If Common.g_작업환경.패치_전표_명세서출력여부 = False Or 전표번호 = 0 Or 거래일자.Year = 1 Then
                Exit Try
            End If
            ' Uses the bare table name with no DB name or owner prefix, unlike get전표레코드.
            strSQL = "SELECT 명세서출력여부, 계산서출력여부 FROM " & TBLNAME_전표
            strSQL = strSQL & " WHERE 거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString & DatabaseManager.DATE_QT
            strSQL = strSQL & " AND 전표번호=" & CStr(전표번호)

            objCmd.CommandText = strSQL
            objReader = objCmd.ExecuteReader
            ' When no row matches, both flags remain "N".
            If objReader.HasRows Then
                objReader.Read()
                명세서출력여부 = cls공통.checknull(objReader("명세서출력여부"), "S")
                계산서출력여부 = cls공통.checknull(objReader("계산서출력여부"), "S")
            End If
            objReader.Close()
        Catch ex As Exception
            ' Same cleanup and rethrow as in get전표레코드.
            result = False
            DatabaseManager.resetodbcCmd(objCmd, objReader)
            Throw New Exception(ex.ToString)
        End Try
        ' Runs on success and after the early exit.
        DatabaseManager.resetodbcCmd(objCmd, objReader)
        get출력여부 = result

    End Function
End Class
